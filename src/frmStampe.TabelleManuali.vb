' Fills one table of an RTF report template, either from the rows of a database table or, for
' fixed tables, by opening the template table and reading its tag count. For dynamic tables, the
' rows are loaded through OLE DB into a DataTable and walked with a BindingSource. For each
' record, the code picks a span of template rows from the record's codes and from how it compares
' with its neighbour. Each template row in that span is selected on the RtfTagProducer, and
' ColonneRiga is called to fill its columns. Change detection needs two sets of variables: one is
' set from the record just written, and the other from a lookahead at the next record. Both sets
' are refreshed at the end of every pass.
Imports System.Data.OleDb

Partial Public Class frmStampe
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TipoTab chooses the branch: "D" for a table built from data, "F" for a fixed one, and any
    ''' other value does nothing. Tabella is both the source of the query and the key that picks how
    ''' records are mapped to template rows. TagTabella is parsed and also opens the template table.
    ''' </summary>
    Private Sub RiempiTabella_M(ByVal OggettoRTFTag As DLLRTF1.RtfTagProducer, ByVal TagTabella As String, ByVal TipoTab As String, ByVal Tabella As String)
        '   ------------------------------------------------------------------------
        '   Funzione che riempe le tabelle richieste inserendo le righe desiderate.
        '   Provvede a:
        '       - attribuire lo stile di paragrafo corretto (pari->dispari)
        '       - trasmettere eventuali parametri aggiuntivi alla funzione "ColonneRiga" in modo appropriato
        '   ------------------------------------------------------------------------
        Dim i As Integer, Colonna As Integer
        ' The adapter, table, command builder and binding source are disposed together at the end
        ' of the dynamic branch.
        Dim Da As New OleDbDataAdapter
        Dim DT As New DataTable
        Dim CB As New OleDbCommandBuilder(Da)
        Dim BS As New BindingSource
        Dim Colonne As String = ""
        Dim Operazione As String = ""
        ' Set to True the first time a "bot4" record with no building is met in "mm" mode. It is
        ' never reset, so every later such record starts lower in the template.
        Dim rr As Boolean = False

        Dim Testo As String = ""

        Dim IDFabbricato As String = ""
        Dim Nsubsistema As String = ""
        Dim Ncompo As String = ""
        Dim NBottone As String = ""
        Dim utente As String = ""

        Dim idpagina As String = ""

        Dim IDFabbricato_pre As String = ""
        Dim Nsubsistema_pre As String = ""
        Dim Ncompo_pre As String = ""

        Dim IDUnita As String = ""
        Dim IDUnita_pre As String = ""

        Dim TipoElenco As String = ""
        Dim CSub_pre As String = ""
        Dim CComp_pre As String = ""
        Dim TipoElenco_succ As String = ""
        Dim CSub_succ As String = ""
        Dim CComp_succ As String = ""

        Dim SceltaUtente As String = ""
        Dim SceltaUtente_pre As String = ""

        Dim Colonna_Op As String = ""
        ' Holds the tag count of the template row currently selected. It is passed to ColonneRiga
        ' so the columns of that row can be filled.
        Dim NumColonna As Long
        Dim indice As Integer
        Dim inizio As Long = 0
        Dim fine As Long = 0

        ' Breaks the table tag into its parts. Of these, Operazione and Colonne are forwarded
        ' unchanged to every ColonneRiga call below.
        DecodeTag(TagTabella, Colonna, Colonna_Op, idpagina, Operazione, Colonne, inizio, fine)

        ' Reused as the counter of the inner loop that walks template rows, so this starting value
        ' is overwritten before it is read.
        Dim riservatemp As Integer = 1

        Try
            Select Case TipoTab
                ' In the dynamic case, each database record expands into one or more copies of
                ' template rows.
                Case "D"                                         'la tabella e` di tipo dinamico
                    'apre la tabella dynamica e riceva l'indice a cui fare riferimento per
                    'richiamare le singole funzioni relative.
                    Dim IndiceTabella As Long
                    ' The returned index is used again later. It bounds the row span for tables
                    ' with no mapping, and it selects the row saved after the last record.
                    IndiceTabella = OggettoRTFTag.ApriTabellaTag(TagTabella)

                    'carica la tabella, che deve essere riempita, in un recordset
                    'l'ordine può essere specificato nella stringa relativa
                    Select Case Tabella
                        Case "STAMPA_SOG"
                            Testo = "Select * from " & Tabella & " order by IDKey"
                        Case "STAMPA_GEN"
                            Testo = "Select * from " & Tabella & " order by IDKey"
                        Case "FABBRICATI"
                            ' Only the building with idfabbricato 1 is read for this table.
                            Testo = "Select * from " & Tabella & " where idfabbricato=1"
                        Case "STAMPA_TEMP"
                            Testo = "Select * from " & Tabella & " order by IDKey, nbottone"
                        Case "STAMPA_SUB"
                            Testo = "Select * from " & Tabella & " order by idfabbricato, idinserimento"
                        Case "STAMPA_ELENCO"
                            Testo = "Select * from " & Tabella & " order by IDKey"
                        Case "STAMPA_TESTATA"
                            Testo = "Select * from " & Tabella
                        Case Else
                            Testo = "Select * from " & Tabella & " order by idinserimento"

                    End Select

                    ' The table name is concatenated directly into the SQL text, so Tabella must
                    ' be an existing table name.
                    Da = New OleDbDataAdapter(Testo, pconn)

                    ' Fill loads every matching record at once. The binding source then walks them
                    ' by position, and DT.Rows is indexed by that position.
                    Da.Fill(DT)
                    BS.DataSource = DT
                    'righe necessarie al fine di impostare il corretto stile di paragrafo 
                    'per la prima riga della tabella creata, che e` quella che identifica il riferimento
                    'delle singole colonne
                    OggettoRTFTag.TipoRigaTabellaCorrente(1)
                    OggettoRTFTag.SalvaRigaTabellaCorrente()


                    'attivita` di aggiunta delle singole righe. Oltre a leggere i dati del file
                    'è stabilito il controllo a cui è soggetta l'estrazione dei dati.
                    'Nel caso non ci siano dati, la tabella viene cancellata.
                    Dim rAttoPrecedente As DataRow
                    ' With zero records the table is not kept. The else branch reopens it by tag
                    ' and deletes it.
                    If BS.Count <> 0 Then
                        'riga che mi posiziona sul primo elemento, e quindi sulla prima riga da scrivere
                        'nella tabella
                        BS.MoveFirst()
                        ' The first record seeds the comparison variables before the loop. The
                        ' matching "previous" values are set to "0", so the first record always
                        ' counts as a change from its predecessor.
                        rAttoPrecedente = DT.Rows.Item(BS.Position)

                        'inizializzazione variabili contenenti i valori della riga precedente, quella cioè che si stampera` 
                        'solo dopo la stampa del subalterno che si legge per primo.

                        With rAttoPrecedente
                            Select Case Tabella
                                Case "STAMPA_TEMP"
                                    ' Both print modes seed the same variables. SceltaUtente
                                    ' starts as Nothing, which VB compares as equal to an empty
                                    ' string.
                                    Select Case fl_stampa
                                        Case "mm"
                                            IDFabbricato = .Item("idfabbricato").ToString
                                            Nsubsistema = .Item("nsubsistema").ToString
                                            Ncompo = .Item("ncompo").ToString
                                            utente = .Item("utente").ToString
                                            IDFabbricato_pre = "0"
                                            Nsubsistema_pre = "0"
                                            SceltaUtente = Nothing
                                        Case "mu"

                                            IDFabbricato = .Item("idfabbricato").ToString
                                            Nsubsistema = .Item("nsubsistema").ToString
                                            Ncompo = .Item("ncompo").ToString
                                            utente = .Item("utente").ToString
                                            IDFabbricato_pre = "0"
                                            Nsubsistema_pre = "0"
                                            SceltaUtente = Nothing
                                    End Select



                                Case "STAMPA_GEN"
                                    IDUnita = .Item("idunita").ToString
                                    IDUnita_pre = "0"
                                Case "STAMPA_ELENCO"
                                    ' The IDFabbricato column is what groups list records here.
                                    ' TipoElenco, CSub_pre and CComp_pre hold the record just
                                    ' written, while the _succ variables hold the record being
                                    ' written.
                                    TipoElenco = .Item("IDFabbricato").ToString
                                    CSub_pre = .Item("CSub").ToString
                                    CComp_pre = .Item("CComp").ToString

                                    TipoElenco_succ = "0"
                                    CSub_succ = "0"
                                    CComp_succ = "0"

                            End Select

                        End With
                        ' The counter only fixes the number of passes, one per record. The record
                        ' actually read comes from BS.Position, which is advanced at the end of
                        ' each pass.
                        For indice = 1 To BS.Count
                            rAttoPrecedente = DT.Rows.Item(BS.Position)
                            With rAttoPrecedente
                                ' iniziorighe is reset to 2 on every pass because it has an
                                ' initializer. finerighe has none, so in VB it keeps its value
                                ' from the previous pass. On the very first pass it starts at 0,
                                ' which makes the row loop empty.
                                Dim iniziorighe As Long = 2  'indica la riga iniziale, che e` preceduta da altre due righe che contengono i riferimenti delle colonne
                                Dim finerighe As Long

                                Select Case Tabella
                                    Case "STAMPA_TEMP"  'caso di lettura righe della tabella stampa_temp
                                        Select Case fl_stampa

                                            Case "mu"
                                                ' A test of ".ToString <> Nothing" is true only for
                                                ' non-empty text, because DBNull gives "" and VB
                                                ' treats Nothing as "". The length passed to MyRight
                                                ' is the position of the last "/" minus one. For
                                                ' example, "ab/cd" gives InStrRev 3, so 2 is passed.
                                                If (.Item("nbottone").ToString <> Nothing) Then NBottone = CStr(MyRight(.Item("nbottone"), InStrRev(CStr(.Item("nbottone")), "/") - 1))

                                                ' A record with a building value uses the upper part
                                                ' of the template (rows 2 to 11). A record without
                                                ' one is placed by its button code in rows 12 to 48.
                                                If (.Item("idfabbricato").ToString <> Nothing) Then
                                                    ' On the second and later passes, IDFabbricato holds
                                                    ' the previous record's building and
                                                    ' IDFabbricato_pre holds this record's. When they
                                                    ' match, the span starts one row lower. For example,
                                                    ' two records of building "5" give start 2 for the
                                                    ' first and 3 for the second.
                                                    If IDFabbricato = IDFabbricato_pre Then iniziorighe = iniziorighe + 1   'nuovo fabbricato
                                                    ' When the subsystem matches the previous record and
                                                    ' the button is not "com1", only template row 6 is
                                                    ' emitted. Otherwise the span runs from row 2 or 3
                                                    ' to row 6.
                                                    If Nsubsistema = Nsubsistema_pre And .Item("idbottoni").ToString <> "com1" Then  'nuovo sub

                                                        iniziorighe = 6
                                                        finerighe = 7
                                                    Else
                                                        finerighe = 7


                                                    End If

                                                    ' This check overrides the ones above. "sche1" gives
                                                    ' rows 7 to 11, codes starting with "com" keep the
                                                    ' earlier span, and every other code gives only row
                                                    ' 11.
                                                    If .Item("idbottoni").ToString = "sche1" Then
                                                        iniziorighe = 7
                                                        finerighe = 12
                                                    ElseIf MyLeft(.Item("idbottoni"), 3) = "com" Then

                                                    Else
                                                        iniziorighe = 11
                                                        finerighe = 12

                                                    End If
                                                Else

                                                    ' Records without a building are placed only by
                                                    ' their button code. Codes not listed here reuse the
                                                    ' previous pass's finerighe.
                                                    Select Case .Item("idbottoni")

                                                        Case "sche"
                                                            iniziorighe = 12
                                                            finerighe = 16
                                                        Case "B_diag"
                                                            iniziorighe = 16
                                                            finerighe = 20
                                                        Case "B_anom"
                                                            ' The first anomaly, "An-001", gets rows 20 to 24.
                                                            ' Later anomalies skip the first three rows and get
                                                            ' only 23 and 24.
                                                            If NBottone <> "An-001" Then
                                                                iniziorighe = 23
                                                            Else
                                                                iniziorighe = 20
                                                            End If

                                                            finerighe = 25
                                                        Case "B_cont"
                                                            ' In "mu" mode SceltaUtente is only ever Nothing. So
                                                            ' this test is true only when the previous record's
                                                            ' utente is empty, which gives rows 27 to 34 instead
                                                            ' of 25 to 34.
                                                            If utente = SceltaUtente Then
                                                                iniziorighe = 27
                                                            Else
                                                                iniziorighe = 25
                                                            End If

                                                            finerighe = 35

                                                        Case "B_inma"
                                                            If utente = SceltaUtente Then
                                                                iniziorighe = 38
                                                            Else
                                                                iniziorighe = 35
                                                            End If

                                                            finerighe = 43

                                                        Case "B_note"
                                                            iniziorighe = 43
                                                            finerighe = 49


                                                    End Select
                                                End If
                                            Case "mm"

                                                ' Same extraction of the trailing button number as
                                                ' in "mu" mode. Here it is compared with "Ub-001"
                                                ' and "Do-001" as well as "An-001".
                                                If (.Item("nbottone").ToString <> Nothing) Then NBottone = CStr(MyRight(.Item("nbottone"), InStrRev(CStr(.Item("nbottone")), "/") - 1))

                                                If (.Item("idfabbricato").ToString <> Nothing) Then

                                                    ' A "bot4" record in the same subsystem as the
                                                    ' previous one gives rows 6 to 10. A "bot4" record
                                                    ' in a new subsystem keeps start 2, so it gives rows
                                                    ' 2 to 10.
                                                    If Nsubsistema = Nsubsistema_pre And .Item("idbottoni").ToString = "bot4" Then  'nuovo sub
                                                        iniziorighe = 6
                                                        finerighe = 11

                                                    ElseIf .Item("idbottoni").ToString = "com1" Then
                                                        iniziorighe = 11
                                                        finerighe = 13

                                                    ElseIf .Item("idbottoni").ToString = "bot4" Then
                                                        finerighe = 11

                                                    Else
                                                        ' For other codes, "comp" gives rows 13 and 14.
                                                        ' "bot2" and "bot3" give one row more when they are
                                                        ' the first button ("Ub-001" or "Do-001"). Any other
                                                        ' code starting with "com" gives only row 12.
                                                        Select Case .Item("idbottoni")

                                                            Case "comp"
                                                                iniziorighe = 13
                                                                finerighe = 15

                                                                'caso di inserimento dati relativi all'unita
                                                            Case "bot2"
                                                                If NBottone <> "Ub-001" Then
                                                                    iniziorighe = 16
                                                                Else
                                                                    iniziorighe = 15


                                                                End If

                                                                finerighe = 20
                                                            Case "bot3"


                                                                If NBottone <> "Do-001" Then
                                                                    iniziorighe = 21
                                                                Else
                                                                    iniziorighe = 20

                                                                End If

                                                                finerighe = 25

                                                            Case Else

                                                                If MyLeft(.Item("idbottoni"), 3) = "com" Then

                                                                    iniziorighe = 12
                                                                    finerighe = 13

                                                                End If


                                                        End Select
                                                    End If

                                                    ' This runs after the chain above. "sche1" becomes
                                                    ' rows 25 and 26. Any code not starting with "bot"
                                                    ' or "com" becomes row 26 alone, so it never keeps a
                                                    ' span from the Select.
                                                    If .Item("idbottoni").ToString = "sche1" Then
                                                        iniziorighe = 25
                                                        finerighe = 27

                                                    ElseIf MyLeft(.Item("idbottoni"), 3) <> "bot" And MyLeft(.Item("idbottoni"), 3) <> "com" Then
                                                        iniziorighe = 26
                                                        finerighe = 27

                                                    End If
                                                Else

                                                    Select Case .Item("idbottoni")
                                                        Case "sche"
                                                            iniziorighe = 27
                                                            finerighe = 31

                                                        Case "B_diag"
                                                            iniziorighe = 31
                                                            finerighe = 35
                                                        Case "bot4"

                                                            ' Only the first such record gets the full rows 35
                                                            ' to 40. Every later one gets rows 37 to 40, because
                                                            ' rr stays True for the rest of the table.
                                                            If rr = True Then    'controlla se c'è un idbottone piu' di uno e se c'è ricomincia a scendere

                                                                iniziorighe = 37
                                                            Else

                                                                iniziorighe = 35
                                                                rr = True
                                                            End If

                                                            finerighe = 41

                                                        Case "B_anom"
                                                            If NBottone <> "An-001" Then
                                                                iniziorighe = 44
                                                            Else
                                                                iniziorighe = 41
                                                            End If

                                                            finerighe = 47

                                                        Case "B_cont"
                                                            ' Before this pass, utente was cleared if the button
                                                            ' code changed from the previous record. So the
                                                            ' short span 49 to 57 is used only when the button
                                                            ' and the user both repeat. Otherwise the span runs
                                                            ' from 46.
                                                            If utente = SceltaUtente Then
                                                                iniziorighe = 49
                                                            Else
                                                                iniziorighe = 46

                                                            End If

                                                            finerighe = 58

                                                        Case "B_inma"
                                                            If utente = SceltaUtente Then
                                                                iniziorighe = 60
                                                            Else
                                                                iniziorighe = 57

                                                            End If

                                                            finerighe = 66

                                                        Case "B_note"

                                                            iniziorighe = 66
                                                            finerighe = 71

                                                    End Select


                                                End If

                                        End Select

                                    ' Each subject code maps to its own block of three template
                                    ' rows, from 2 to 31. For example, "resu" emits rows 5, 6 and
                                    ' 7. An unknown code reuses the previous finerighe with start
                                    ' 2.
                                    Case "STAMPA_SOG"   'caso di lettura righe della tabella stampa_sog
                                        '   iniziorighe per la STAMPA_SOG

                                        Select Case .Item("soggetto")
                                            Case "comm"
                                                iniziorighe = 2
                                                finerighe = 5
                                            Case "resu"
                                                iniziorighe = 5
                                                finerighe = 8
                                            Case "cosp"
                                                iniziorighe = 8
                                                finerighe = 11
                                            Case "cose"
                                                iniziorighe = 11
                                                finerighe = 14
                                            Case "prog"
                                                iniziorighe = 14
                                                finerighe = 17
                                            Case "dire"
                                                iniziorighe = 17
                                                finerighe = 20
                                            Case "coll"
                                                iniziorighe = 20
                                                finerighe = 23
                                            Case "reda"
                                                iniziorighe = 23
                                                finerighe = 26
                                            Case "stap"
                                                iniziorighe = 26
                                                finerighe = 29
                                            Case "impe"
                                                iniziorighe = 29
                                                finerighe = 32

                                        End Select

                                    Case "STAMPA_GEN"   'caso di lettura righe della tabella stampa_gen
                                        '   iniziorighe per la STAMPA_GEN
                                        Select Case .Item("IDPagina")

                                            Case "P_loca"
                                                If .Item("ndom") = 1 Then
                                                    iniziorighe = 2
                                                Else
                                                    iniziorighe = 4
                                                End If
                                                finerighe = 5
                                            Case "P_cons"
                                                If .Item("ndom") = 1 Then
                                                    iniziorighe = 6
                                                Else
                                                    iniziorighe = 8
                                                End If
                                                finerighe = 9
                                            Case "P_terr"
                                                If .Item("ndom") = 1 Then
                                                    iniziorighe = 9
                                                Else
                                                    ' IDUnita_pre holds this record's unit and IDUnita
                                                    ' holds the previous record's. A new unit emits two
                                                    ' rows (18 and 19), while a repeated unit emits only
                                                    ' row 19.
                                                    If IDUnita_pre <> IDUnita Then
                                                        iniziorighe = 18
                                                    Else
                                                        iniziorighe = 19
                                                    End If
                                                End If
                                                finerighe = 20

                                            Case "P_immo"
                                                If .Item("ndom") = 1 Then
                                                    iniziorighe = 20
                                                Else
                                                    If IDUnita_pre <> IDUnita Then
                                                        iniziorighe = 29
                                                    Else
                                                        iniziorighe = 30
                                                    End If
                                                End If
                                                finerighe = 31

                                            Case "P_dage"
                                                If .Item("ndom") = 1 Then
                                                    iniziorighe = 31
                                                Else
                                                    If IDUnita_pre <> IDUnita Then
                                                        iniziorighe = 33
                                                    Else
                                                        iniziorighe = 34
                                                    End If
                                                End If
                                                finerighe = 35
                                            Case "P_uimm"
                                                If .Item("ndom") = 1 Then
                                                    iniziorighe = 35
                                                Else
                                                    If IDUnita_pre <> IDUnita Then
                                                        iniziorighe = 37
                                                    Else
                                                        iniziorighe = 38
                                                    End If
                                                End If
                                                finerighe = 39
                                            Case "P_pert"
                                                If .Item("ndom") = 1 Then
                                                    iniziorighe = 39
                                                Else
                                                    If IDUnita_pre <> IDUnita Then
                                                        iniziorighe = 40
                                                    Else
                                                        iniziorighe = 41
                                                    End If
                                                End If
                                                finerighe = 42

                                        End Select
                                    Case "STAMPA_ELENCO"   'caso di lettura righe della tabella stampa_elenco
                                        '   iniziorighe per la STAMPA_ELENCO
                                        Select Case .Item("Tipo")

                                            Case "opera"
                                                If .Item("Ordine") = 1 Then
                                                    iniziorighe = 2
                                                Else
                                                    iniziorighe = 4
                                                End If
                                                finerighe = 5
                                            Case "sub"
                                                If .Item("Ordine") = 1 Then
                                                    iniziorighe = 5
                                                Else
                                                    If TipoElenco <> TipoElenco_succ Then
                                                        iniziorighe = 6
                                                    Else
                                                        iniziorighe = 7
                                                    End If
                                                End If
                                                finerighe = 8
                                            Case "comp"
                                                If .Item("Ordine") = 1 Then
                                                    iniziorighe = 8
                                                Else
                                                    If TipoElenco <> TipoElenco_succ Then
                                                        iniziorighe = 9
                                                    Else
                                                        If CSub_pre <> CSub_succ Then
                                                            iniziorighe = 10
                                                        Else
                                                            iniziorighe = 11
                                                        End If
                                                    End If
                                                End If
                                                finerighe = 12
                                            Case "sche"
                                                If .Item("Ordine") = 1 Then
                                                    iniziorighe = 12
                                                Else
                                                    If TipoElenco <> TipoElenco_succ Then
                                                        iniziorighe = 13
                                                    Else
                                                        If CSub_pre <> CSub_succ Then
                                                            iniziorighe = 14
                                                        Else
                                                            If CComp_pre <> CComp_succ Then
                                                                iniziorighe = 15
                                                            Else
                                                                iniziorighe = 16
                                                            End If

                                                        End If
                                                    End If
                                                End If
                                                finerighe = 17
                                        End Select
                                    ' For tables with no mapping, rows 2 up to one less than the
                                    ' table index are written for every record.
                                    Case Else           'caso di riga non gestita
                                        finerighe = IndiceTabella
                                End Select

                                ' The span is half-open: template rows from iniziorighe to
                                ' finerighe - 1 are written. Each one is selected first so
                                ' ColonneRiga acts on it.
                                For riservatemp = iniziorighe To finerighe - 1

                                    OggettoRTFTag.TipoRigaTabellaCorrente(riservatemp)
                                    'conta il numero di colonne presenti per le singole righe
                                    NumColonna = OggettoRTFTag.NumeroTagsCancCancRigaCorrenteTabella
                                    ' Both paths call ColonneRiga with the same arguments. Rows
                                    ' after row 3 that have tags are selected a second time before
                                    ' the call.
                                    If NumColonna > 0 And riservatemp > 3 And riservatemp < finerighe Then

                                        OggettoRTFTag.TipoRigaTabellaCorrente(riservatemp)

                                        ColonneRiga(NumColonna, rAttoPrecedente, i, TipoTab, Tabella, Operazione, Colonne)
                                    Else
                                        ColonneRiga(NumColonna, rAttoPrecedente, i, TipoTab, Tabella, Operazione, Colonne)
                                    End If

                                Next riservatemp

                                ' Records the values of the record just written, to compare
                                ' against the next one. Building, subsystem, component and list
                                ' codes change only when the field is non-empty, so a blank field
                                ' inherits the last known value.
                                Select Case Tabella
                                    Case "STAMPA_TEMP"
                                        Select Case fl_stampa
                                            Case "mu"
                                                utente = .Item("utente").ToString
                                            Case "mm"
                                                utente = .Item("utente").ToString
                                                ' The button code is kept so the lookahead below can
                                                ' tell whether the next record continues the same
                                                ' button.
                                                SceltaUtente_pre = .Item("idbottoni").ToString
                                        End Select

                                        If (.Item("idfabbricato").ToString <> Nothing) Then IDFabbricato = .Item("idfabbricato")
                                        If (.Item("nsubsistema").ToString <> Nothing) Then Nsubsistema = .Item("nsubsistema")
                                        If (.Item("ncompo").ToString <> Nothing) Then Ncompo = .Item("ncompo")

                                    Case "STAMPA_GEN"
                                        IDUnita = .Item("idunita").ToString

                                    Case "STAMPA_ELENCO"

                                        TipoElenco = .Item("IDFabbricato").ToString
                                        If (.Item("CSub").ToString <> Nothing) Then CSub_pre = .Item("CSub")
                                        If (.Item("CComp").ToString <> Nothing) Then CComp_pre = .Item("CComp")
                                        'altrimenti assume il valore precedente, a seconda dell'unita` e o subalt
                                        'essendo i soliti che si ripetono, se diversi o meno...

                                End Select
                            End With

                            ' Moves to the next record as a lookahead. On the final pass the
                            ' position cannot go past the last row, so the lookahead reads the
                            ' last record again and nothing further is written.
                            BS.MoveNext()
                            rAttoPrecedente = DT.Rows.Item(BS.Position)
                            With rAttoPrecedente

                                'stesso discorso di prima, però la prima info da leggere è in realtà subito sotto,
                                'essendo presenti due linee di riferimento
                                If BS.Position <= BS.Count Then

                                    ' Loads the lookahead values that the next pass compares
                                    ' against the values saved above. In "mm" mode, utente is
                                    ' cleared when the button code changes, so the repeat test on
                                    ' utente fails for a new button unless the new utente is
                                    ' empty.
                                    Select Case Tabella
                                        Case "STAMPA_TEMP"
                                            Select Case fl_stampa
                                                Case "mm"
                                                    If (SceltaUtente_pre <> .Item("idbottoni").ToString) Then
                                                        utente = Nothing
                                                    End If
                                                    SceltaUtente = .Item("utente").ToString
                                            End Select


                                            ' These _pre variables end up holding the upcoming
                                            ' record's values. That is the opposite of the ELENCO
                                            ' names, where _succ plays this role.
                                            If (.Item("idfabbricato").ToString <> Nothing) Then IDFabbricato_pre = (.Item("IDFabbricato"))
                                            If (.Item("nsubsistema").ToString <> Nothing) Then Nsubsistema_pre = .Item("nsubsistema")
                                            If (.Item("ncompo").ToString <> Nothing) Then Ncompo_pre = .Item("ncompo")

                                        Case "STAMPA_GEN"

                                            IDUnita_pre = .Item("idunita").ToString

                                        Case "STAMPA_ELENCO"
                                            'nell'elenco associato gli ordinamenti e non gli id all'interno della stp_elenco
                                            'per cui associati valori significativi per trovare i cambiamenti di interesse per la presentazione

                                            TipoElenco_succ = .Item("IDFabbricato").ToString
                                            If (.Item("CSub").ToString <> Nothing) Then CSub_succ = .Item("CSub")
                                            If (.Item("CComp").ToString <> Nothing) Then CComp_succ = .Item("CComp")
                                    End Select
                                End If
                            End With
                        Next indice
                        ' After the last record, the row at the table's index is selected and
                        ' saved, and then the whole table is saved. Without these calls the
                        ' generated rows would not be committed to the document.
                        OggettoRTFTag.TipoRigaTabellaCorrente(IndiceTabella)
                        OggettoRTFTag.SalvaRigaTabellaCorrente()
                        OggettoRTFTag.SalvaTabellaCorrente()
                    Else
                        ' With no data, the table is reopened by its tag and removed together with
                        ' its placeholder rows, so the report shows no empty table.
                        IndiceTabella = OggettoRTFTag.ApriTabellaTag(TagTabella)
                        OggettoRTFTag.EliminaChiudiTabella()
                    End If
                    ' The objects are released only when the dynamic branch completes. An
                    ' exception skips these calls.
                    BS.Dispose()
                    Da.Dispose()
                    DT.Dispose()
                    CB.Dispose()

                Case "F"                                         'la tabella e` di tipo fisso
                    'riempimento della tabella.
                    'le singole parti che andranno a costituire la tabella sono gia` state riempite
                    'e il loro inserimento nella tabella avviene automaticamente solo nel momento in
                    'cui le si rende visualizzabili.
                    'nel caso l'operazione di visibilita` non sia verificata, la riga viene cancellata.
                    OggettoRTFTag.ApriTabellaFissa(TagTabella)
                    Dim NumRighe As Long
                    NumRighe = OggettoRTFTag.NumeroTagsTabellaFissa
            End Select
        Catch ex As Exception
            ' Any error is shown in a message box and not rethrown, so the method returns normally
            ' even if the table was left half built.
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
