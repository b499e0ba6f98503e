-- MaintPro empty archive (*.mpd); the build makes Archivio/Archivio.mpd (beside MaintPro.exe) from it.
-- SQLite dialect, read through the Access stand-in (stubs/OleDb.vb). The catalogue tables have the same
-- definitions as in progetto.sql (the code copies rows both ways); Access types as written there.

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

-- Print work table of Stampa Archivio (frmStampaArc empties it before it creates it when missing)

CREATE TABLE Stampa_Archivio (NSub TEXT, DSub MEMO, NComp TEXT, DComp MEMO, NSche TEXT, DSche MEMO);

-- Seed rows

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
