-- MaintPro project database (*.mnp); the build makes the empty template template/default.set from it.
-- SQLite dialect, read through the Access stand-in (stubs/OleDb.vb). Access types as written here:
--   AutoNumber  INTEGER PRIMARY KEY AUTOINCREMENT
--   Long        INT
--   Text        TEXT
--   Memo        MEMO
--   Yes/No      BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0   (never Null: a Null written is stored as No)
-- The catalogue tables (Subsistemi .. Bottoni) have the same definitions in archivio.sql.

CREATE TABLE Versione (Versione INT);

CREATE TABLE Fabbricati (
  IDFabbricato INTEGER PRIMARY KEY AUTOINCREMENT, IDOpera TEXT, descrizione MEMO, numfabbr INT DEFAULT 1,
  cod_istat TEXT, annoprgc TEXT, immobile TEXT, cat_a TEXT, cat_b TEXT, cat_c TEXT, cat_d TEXT,
  f_istat TEXT, f_intestazione TEXT, f_acquisizione TEXT, f_zona TEXT, f_partita TEXT, f_censuaria TEXT,
  t_istat TEXT, t_intestazione TEXT, t_acquisizione TEXT, t_zona TEXT, t_partita TEXT, t_censuaria TEXT,
  numterreni INT, numpertin INT, citta TEXT, via TEXT, prov TEXT, datacostru TEXT, dataristru TEXT,
  Topera MEMO, Dopera MEMO, Studio MEMO,
  committente TEXT, respup TEXT, coosp TEXT, coose TEXT, progettisti TEXT, direttori TEXT,
  collaudatori TEXT, redattori TEXT, staapp TEXT, impr_esecutrici TEXT);

CREATE TABLE Anagrafica (
  IDTabPagina INTEGER PRIMARY KEY AUTOINCREMENT, IDFabbricato INT, IDUnita INT, IDFabbr INT,
  IDPagina TEXT, Domanda MEMO, Risposta MEMO);

CREATE TABLE Tab_Unita (ID INTEGER PRIMARY KEY AUTOINCREMENT, IDNumfabbr TEXT, Numunita INT);

CREATE TABLE Persone (
  IDPersona INTEGER PRIMARY KEY AUTOINCREMENT, cognome TEXT, nome TEXT, nascita TEXT, prov TEXT, cap TEXT,
  citta TEXT, via TEXT, email TEXT, fax TEXT, cell TEXT, nr TEXT, codfisc TEXT, tel TEXT, ragionesoc MEMO,
  sesso TEXT, giuridica BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0);

CREATE TABLE Tab_Soggetti (ID INTEGER PRIMARY KEY AUTOINCREMENT, IDSoggetti TEXT, IDPersona INT);

CREATE TABLE Scadenze (
  NomeSchede TEXT, Controllo TEXT, Titolo TEXT, DataInizio TEXT, DataFine TEXT, Durata INT, Periodo INT);

-- Catalogue

CREATE TABLE Subsistemi (
  IDSubsistema INTEGER PRIMARY KEY AUTOINCREMENT, IDFabbricato INT, NomeSubsistema TEXT, Descrizione MEMO,
  Vuoto BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0, IDInserimento INT, Codice TEXT,
  fl_st BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0);

CREATE TABLE Componenti (
  IDComponente INTEGER PRIMARY KEY AUTOINCREMENT, IDFabbricato INT, IDSubsistema INT, NomeComponente TEXT,
  IDModello INT, Descrizione MEMO, usocorretto MEMO, IDInserimento INT, Codice TEXT,
  fl_st BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0);

CREATE TABLE Schede (
  IDSchede INTEGER PRIMARY KEY AUTOINCREMENT, IDFabbricato INT, IDComponente INT, NomeSchede TEXT,
  Descrizione MEMO, UsoCorretto MEMO, Immagine MEMO, IDInserimento INT, Codice TEXT,
  fl_st BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0);

CREATE TABLE Des_componenti (
  PrimaryKey INTEGER PRIMARY KEY AUTOINCREMENT, IDComponente TEXT, IDFabbricato INT, bottone TEXT, titolo TEXT,
  Descrizione MEMO, luogo MEMO, repertorio MEMO, prestazioni MEMO, livelli_minimi MEMO, normativa MEMO,
  pm BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0, mm BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
  mt BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0, mu BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
  classe_req INT DEFAULT 0, KeyCtrl INT, Codice TEXT, immagine MEMO);

CREATE TABLE Tab_Bottoni (
  IDTabBot INTEGER PRIMARY KEY AUTOINCREMENT, IDSchede INT, IDBottoni TEXT, titolo TEXT, Descrizione MEMO,
  Durata INT, Periodicita INT, Utente BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0, Costo TEXT, Cadenza TEXT,
  Scadenza TEXT, Procedura INT, Ditta INT, KeyCtrl INT, Codice TEXT);

CREATE TABLE Tab_Con_RP (
  ID INTEGER PRIMARY KEY AUTOINCREMENT, IDTabBot INT, KeyID INT,
  fl_stampa BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0);

CREATE TABLE Tab_Con_AN (ID INTEGER PRIMARY KEY AUTOINCREMENT, IDTabBot INT, KeyID INT);

CREATE TABLE Tab_CL_Requisiti (
  ID_Req INTEGER PRIMARY KEY AUTOINCREMENT, Descrizione TEXT, DescrizioneEstesa MEMO, ClEsigenza TEXT);

CREATE TABLE Tab_Controllo (ID INTEGER PRIMARY KEY AUTOINCREMENT, Descrizione TEXT, Codice TEXT, Specifica MEMO);

CREATE TABLE Tab_Ditte (ID INTEGER PRIMARY KEY AUTOINCREMENT, Descrizione TEXT, Codice TEXT, Specifica MEMO);

CREATE TABLE Modelli (
  PrimaryKey INT PRIMARY KEY, NomeModello TEXT,
  bottone1 TEXT, bottone2 TEXT, bottone3 TEXT, bottone4 TEXT, bottone5 TEXT, bottone6 TEXT,
  bottone7 TEXT, bottone8 TEXT, bottone9 TEXT, bottone10 TEXT, bottone11 TEXT, bottone12 TEXT);

CREATE TABLE Bottoni (IDBottoni TEXT PRIMARY KEY, NomeBottoni TEXT, TipoModello TEXT);

-- Print work tables

CREATE TABLE Stampa_Temp (
  IDKey INTEGER PRIMARY KEY AUTOINCREMENT, IDOpera TEXT, IDFabbricato TEXT, nsubsistema TEXT, nomesubsistema TEXT,
  Descrizione_Sub MEMO, ncompo TEXT, nomecomponente TEXT, Descrizione_Com MEMO, nscheda TEXT, NomeScheda TEXT,
  Descrizione_Sche MEMO, usocorretto MEMO, Immagine MEMO, IDBottoni TEXT, NBottone TEXT, titolo TEXT,
  descrizione MEMO, Procedura TEXT, Ditta TEXT, Utente TEXT, Periodicita INT, durata INT, Cadenza TEXT,
  Scadenza TEXT, Costo TEXT, CostoTot TEXT, classe_req TEXT, prestazioni MEMO, Livello_minimo MEMO,
  Normativa MEMO, repertorio MEMO, luogo MEMO, Requisiti MEMO, Anomalie MEMO, Diagnostica_T TEXT,
  Diagnostica_D MEMO, Req_N TEXT, Requisito_T TEXT, Requisito_D MEMO);

CREATE TABLE Stampa_Sub (IDFabbricato INT, IDOpera TEXT, IDInserimento TEXT, NomeSub TEXT);

CREATE TABLE Stampa_Gen (
  IDKey INTEGER PRIMARY KEY AUTOINCREMENT, IDFabbricato INT, IDPagina TEXT, IDFabbr INT, IDUnita INT, ndom INT,
  Domanda MEMO, Risposta MEMO, istat TEXT, intestazione TEXT, partita TEXT, censuaria TEXT, zona TEXT,
  acquisizione TEXT);

CREATE TABLE Stampa_Sog (
  IDKey INTEGER PRIMARY KEY AUTOINCREMENT, IDFabbricato INT, soggetto TEXT, cognome TEXT, nome TEXT, via TEXT,
  nr TEXT, cap TEXT, citta TEXT, prov TEXT, ragionesoc MEMO);

CREATE TABLE Stampa_Testata (
  IDKey INTEGER PRIMARY KEY AUTOINCREMENT, des_committente MEMO, des_redattore MEMO, citta TEXT, prov TEXT,
  Topera MEMO, studio MEMO);

CREATE TABLE Stampa_Elenco (
  IDKey INTEGER PRIMARY KEY AUTOINCREMENT, IDFabbricato INT, IDOpera TEXT, Tipo TEXT, Ordine INT,
  CSub TEXT, NSub TEXT, CComp TEXT, NComp TEXT, NSche TEXT);

CREATE TABLE Stampa_Costi (DataIn TEXT, DataFin TEXT, CostoTotale TEXT);

CREATE TABLE Stampa_RP_Schede (IDTabBot INT, KeyID INT, Codice TEXT);

-- Seed rows

INSERT INTO Versione (Versione) VALUES (6);

INSERT INTO Bottoni (IDBottoni, NomeBottoni) VALUES
  ('B_anom', 'Anomalie'),
  ('B_cont', 'Controlli'),
  ('B_diag', 'Diagnostica'),
  ('B_inma', 'Interventi di manutenzione'),
  ('B_note', 'Note');

-- Unused button slots hold the text 'Null'. Model 8 is the one new components get.
INSERT INTO Modelli VALUES
  (8, 'Componente', 'B_anom', 'B_cont', 'B_diag', 'B_inma', 'B_note', 'Null', 'Null', 'Null', 'Null', 'Null', 'Null', 'Null');

INSERT INTO Tab_CL_Requisiti (ID_Req, Descrizione, ClEsigenza) VALUES (1, 'Requisiti generali', '00000');

-- One unit for each building number the form's counter allows (1 to 100).
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 100)
INSERT INTO Tab_Unita (IDNumfabbr, Numunita) SELECT i, 1 FROM n;

-- The model questions of the building registry, one set a page (IDFabbricato 0: the form never shows
-- them); AggiornaCampi copies them for each building, unit, plot or appurtenance.
INSERT INTO Anagrafica (IDFabbricato, IDUnita, IDPagina, Domanda) VALUES
  (0, 0, 'P_dage', 'Denominazione del fabbricato'),
  (0, 0, 'P_dage', 'Destinazione d''uso'),
  (0, 0, 'P_dage', 'Numero di piani fuori terra'),
  (0, 0, 'P_dage', 'Numero di piani interrati'),
  (0, 0, 'P_dage', 'Tipologia strutturale'),
  (0, 0, 'P_immo', 'Foglio'),
  (0, 0, 'P_immo', 'Particella'),
  (0, 0, 'P_immo', 'Subalterno'),
  (0, 0, 'P_immo', 'Categoria catastale'),
  (0, 0, 'P_immo', 'Rendita catastale'),
  (0, 0, 'P_terr', 'Foglio'),
  (0, 0, 'P_terr', 'Particella'),
  (0, 0, 'P_terr', 'Qualità'),
  (0, 0, 'P_terr', 'Superficie (mq)'),
  (0, 0, 'P_uimm', 'Destinazione d''uso'),
  (0, 0, 'P_uimm', 'Piano'),
  (0, 0, 'P_uimm', 'Superficie utile (mq)'),
  (0, 0, 'P_uimm', 'Numero di vani'),
  (0, 0, 'P_cons', 'Superficie coperta (mq)'),
  (0, 0, 'P_cons', 'Superficie lorda complessiva (mq)'),
  (0, 0, 'P_cons', 'Volume (mc)'),
  (0, 0, 'P_cons', 'Altezza massima (m)'),
  (0, 0, 'P_pert', 'Tipologia della pertinenza'),
  (0, 0, 'P_pert', 'Superficie (mq)'),
  (0, 0, 'P_pert', 'Ubicazione'),
  (0, 0, 'P_loca', 'Zona urbanistica'),
  (0, 0, 'P_loca', 'Vincoli'),
  (0, 0, 'P_loca', 'Accessibilità');
