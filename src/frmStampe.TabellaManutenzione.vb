Partial Public Class frmStampe
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the rows of the maintenance manual for every building. Subsystems flagged fl_st go to
    ''' Stampa_Sub. Everything else goes to Stampa_Temp as one row per printed item, told apart by
    ''' IDBottoni. For each subsystem the rows come in this order: requirements (bot4), then
    ''' numbered components (com1, com2, ...). Each component then gets its "comp" row, bot2 items,
    ''' bot3 technical data and numbered sheets (sche1, sche2, ...). Each sheet then gets its "sche"
    ''' row, B_diag, bot4 requirements, B_anom, user and firm content, user and firm interventions,
    ''' and B_note. A failed insert shows its message, is skipped, and the run goes on.
    ''' </summary>
    Private Sub Crea_Tabella_MM()

        ' Set from the subsystem Codice at the top of each subsystem pass and left unchanged until
        ' the next subsystem is read. Every component, sheet and requirement row written inside
        ' that pass takes its first path segment from it, so it must not be reassigned inside the
        ' nested loops.
        Dim nomesub As String
        ' Set from the component Codice in both component passes. In the detail pass it is the
        ' value the sheet rows read when they build ncompo and nscheda, so it must match the
        ' component under rdCOMPO at that moment.
        Dim nomecomp As String
        ' cade holds the raw Cadenza text of the current content or intervention row, with null
        ' turned into "" by the concatenation. rev holds what ControllaCadenza returns for that
        ' text. It is a String, and it is used only as the multiplier in the day count.
        Dim cade, rev As String
        ' Declared as Date. When Scadenza is null it is filled from Today.ToString, so the date
        ' goes out as text under the current culture and VB converts it straight back into a Date
        ' before it reaches the insert.
        Dim mydata As Date
        ' Holds the idtabbot of the current user content row. It is passed to CreaTotale twice,
        ' once for the requirement total and once for the anomaly total.
        Dim myIDbot As Object
        ' Holds the text of whichever INSERT is about to run. Each insert block assigns it again
        ' just before building its command, so no block depends on what an earlier block left in
        ' it.
        Dim sql_Str As String = Nothing
        ' Reused for the per-level reads: first the subsystem query, then the bot2 and bot3
        ' lookups and the per-sheet Tab_Bottoni queries. Each one is rebuilt just before use.
        Dim sql_Str1 As String = Nothing
        ' Built once per subsystem and kept unchanged for the whole subsystem. It is both the
        ' argument to Crea_Elenco_Requisiti and the text of cmdcompo, so both component passes and
        ' the requirement step see the same filtered and ordered components.
        Dim sql_Str2 As String = Nothing
        ' Holds the Stampa_RP_Schede read and, inside the sheet loop, the B_cont and B_inma
        ' queries for the user and firm rows.
        Dim sql_Str3 As String = Nothing
        ' Holds the Codice of the sheet being processed. It is the third segment of nscheda and,
        ' at sheet level, the first segment of every NBottone.
        Dim myprog As String
        ' Holds the firm name from TrovaNome, or "" when the row has no Ditta. It is reassigned
        ' for every content and intervention row, so no name carries over from the previous row.
        Dim myditta As String
        ' Holds the requirement class used to look up its text. It is recomputed for each
        ' Des_componenti row, with class 0 mapped to 1 first.
        Dim mycl As Integer
        ' Holds the anomaly Codice, joined after the sheet code to form NBottone for B_anom rows.
        Dim myanom As String

        ' Nothing in this method deletes or updates rows; every write is an append. Anything
        ' already in Stampa_Sub or Stampa_Temp before the first insert therefore prints along with
        ' the new rows.
        PulisciTabelle()

        ' There is no WHERE clause, so every building in Fabbricati is visited. A building with no
        ' flagged subsystems writes nothing.
        Dim sqlfab As String = "select * from Fabbricati order by IDFabbricato"
        ' Every command in this method runs on the shared connection pconn. The building reader
        ' stays open while all the nested reads and inserts for that building run.
        Dim cmdfab As New OleDb.OleDbCommand(sqlfab, pconn)
        ' Buildings are read in IDFabbricato order. Each building's IDOpera is copied onto every
        ' row that carries building columns.
        Dim rdFABB As OleDb.OleDbDataReader = cmdfab.ExecuteReader

        ' Outer loop: one pass per building. The subsystem reader opened inside it is closed
        ' before the next building is read.
        While rdFABB.Read
            ' Only subsystems with fl_st set are printed, in IDInserimento order.
            sql_Str1 = "select * from Subsistemi where idfabbricato=? and fl_st=true order by IDInserimento"
            ' The ? placeholder takes the building ID bound on the next line.
            Dim cmdsub As New OleDb.OleDbCommand(sql_Str1, pconn)
            ' OleDb binds ? placeholders by position, so the "@..." names passed to AddWithValue
            ' throughout this method are labels only. What matters is that the calls come in the
            ' same order as the placeholders in the SQL text.
            cmdsub.Parameters.AddWithValue("@IDFabbricato", rdFABB!IDFabbricato)
            ' The subsystem reader stays open for the whole subsystem pass. It is closed normally
            ' at the end of its building, or through ChiudiLettori when the run is cancelled.
            Dim rdSub As OleDb.OleDbDataReader = cmdsub.ExecuteReader
            ' One pass per flagged subsystem. Each pass writes a Stampa_Sub row, then the
            ' subsystem requirements, then both component passes with all the detail under them.
            While rdSub.Read
                ' Codice is converted to String here, outside any Try, so an exception from this
                ' conversion goes straight to the caller of Crea_Tabella_MM.
                nomesub = rdSub!Codice
                ' Stampa_Sub gets exactly one row per flagged subsystem, written before any
                ' Stampa_Temp row for that subsystem.
                sql_Str = "INSERT INTO Stampa_Sub ([IDFabbricato],[IDOpera],[IDInserimento],[NomeSub]) VALUES (?,?,?,?)"
                Try
                    ' STcmd is a form-level field, not a local, and every insert in this method
                    ' replaces it with a new command.
                    STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                    With STcmd
                        ' The where clause ties the subsystem to the current building, so the
                        ' subsystem's IDFabbricato equals the building's ID.
                        .Parameters.AddWithValue("@IDFabbricato", rdSub!IDFabbricato)
                        .Parameters.AddWithValue("@IDOpera", rdFABB!IDOpera)
                        ' The subsystem Codice, not the subsystem's own IDInserimento value, fills
                        ' the IDInserimento column. The same code prefixes every path key written
                        ' below.
                        .Parameters.AddWithValue("@IDInserimento", nomesub)
                        .Parameters.AddWithValue("@NomeSub", rdSub!NomeSubsistema) '4
                        ' If this insert fails, the Catch shows the message and the run still goes
                        ' on to the requirements and components of this subsystem.
                        .ExecuteNonQuery()
                        ' The total number of rows is not known in advance, so the bar wraps back
                        ' to 1 when it reaches Maximum. It shows that work is going on, not how
                        ' much is left. The same wrap follows every insert below.
                        With ProgressBarStampe
                            .PerformStep()
                            ' PerformStep adds Step to Value and stops at Maximum, so reaching
                            ' Maximum exactly is the wrap signal. With Maximum 100, Step 10 and
                            ' Value 95, PerformStep sets Value to 100, and this test then sets it
                            ' back to 1.
                            If .Value = .Maximum Then
                                .Value = 1
                            End If
                        End With
                    End With
                Catch myerror As Exception
                    ' MsgBox is modal, so the run pauses until the message is dismissed and then
                    ' goes on with the next step.
                    MsgBox(myerror.Message)
                End Try

                ' Cancellation is checked after each row, here and after every insert below.
                ' Leaving returns at once, and the rows written so far stay in the tables.
                If Com_Esci_C Then ChiudiLettori(rdSub, rdFABB) : Exit Sub

                ' IDSubsistema is concatenated into the text. This one string feeds both
                ' Crea_Elenco_Requisiti and the component reader further down, so both see the
                ' same components.
                sql_Str2 = "select * from Componenti where IDSubsistema = " & rdSub!IDSubsistema & " and fl_st=true order by idinserimento"
                ' The second argument is "descompo" here and "tabbottoni" at sheet level. The call
                ' must come before Stampa_RP_Schede is read below, because the rows read there are
                ' the ones printed under this subsystem.
                Crea_Elenco_Requisiti(sql_Str2, "descompo")

                'richiamo la tab_RP_schede
                sql_Str3 = "select * from Stampa_RP_Schede order by Codice"
                ' Ordering by Codice fixes the order in which the requirement rows of this
                ' subsystem are printed.
                Dim cmdRP As New OleDb.OleDbCommand(sql_Str3, pconn)
                ' If this read returns no rows, no bot4 rows are written for the subsystem and the
                ' run goes straight to the components.
                Dim rdRP As OleDb.OleDbDataReader = cmdRP.ExecuteReader

                ' Stampa_RP_Schede is read whole, with no filter on building or subsystem, so
                ' every row it holds at this point is printed under the current subsystem. The
                ' Crea_Elenco_Requisiti call just above is the step that runs before it for each
                ' subsystem.
                If rdRP.HasRows Then
                    ' Each Stampa_RP_Schede row gives a KeyID, which is matched against the
                    ' PrimaryKey of Des_componenti to reach the requirement itself.
                    While rdRP.Read
                        'compilazion della tabella di supporto per la conversione della classe del requisito prevalente
                        Dim sqlDesc As String = "select * from Des_componenti where PrimaryKey=?"
                        Dim Cmddesc As New OleDb.OleDbCommand(sqlDesc, pconn)
                        Cmddesc.Parameters.AddWithValue("@KeyID", rdRP!KeyID)
                        ' When no Des_componenti row has that PrimaryKey, this loop runs zero
                        ' times and the key prints nothing.
                        Dim rdDesc As OleDb.OleDbDataReader = Cmddesc.ExecuteReader
                        While rdDesc.Read
                            ' A requirement class of 0 is read as class 1 when looking up its
                            ' text. The class text comes from Tab_CL_Requisiti. If no row there
                            ' has that ID_Req, the inner loop runs zero times and the requirement
                            ' is left out of the print. If several rows share the ID_Req, the
                            ' requirement prints once per row.
                            If rdDesc!classe_req = 0 Then
                                ' Example: classe_req 0 gives mycl 1, and the query below reads
                                ' "ID_Req=1".
                                mycl = 1
                            Else
                                ' Example: classe_req 3 gives mycl 3, and the query below reads
                                ' "ID_Req=3".
                                mycl = rdDesc!classe_req
                            End If
                            ' The class number is concatenated into the text, not bound as a
                            ' parameter.
                            Dim sqlRP As String = "select * from Tab_CL_Requisiti where ID_Req=" & mycl
                            Dim cmdcl As New OleDb.OleDbCommand(sqlRP, pconn)
                            Dim rdcl As OleDb.OleDbDataReader = cmdcl.ExecuteReader
                            While rdcl.Read
                                ' Subsystem-level requirement rows carry the building and
                                ' subsystem columns but no ncompo or nscheda. The sheet-level
                                ' requirement insert has no building columns at all.
                                sql_Str = "INSERT INTO Stampa_Temp ([IDFabbricato],[IDOpera],[nsubsistema],[nomesubsistema],[Descrizione_Sub], [IDBottoni],[NBottone],[titolo],[descrizione],[classe_req],[prestazioni],[Livello_minimo],[Normativa]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                Try
                                    STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                                    With STcmd
                                        .Parameters.AddWithValue("@IDFabbricato", rdSub!IDFabbricato)
                                        .Parameters.AddWithValue("@IDOpera", rdFABB!IDOpera)
                                        .Parameters.AddWithValue("@nsubsistema", nomesub) '2
                                        .Parameters.AddWithValue("@nomesubsistema", rdSub!NomeSubsistema) '3
                                        .Parameters.AddWithValue("@Descrizione_Sub", rdSub!Descrizione)
                                        ' bot4 tags requirement rows. At subsystem level, NBottone
                                        ' is subsystem code and requirement code joined by "/".
                                        .Parameters.AddWithValue("@IDBottoni", "bot4")
                                        ' Example: subsystem code S1 and requirement code R5 give
                                        ' "S1/R5".
                                        .Parameters.AddWithValue("@NBottone", nomesub & "/" & rdDesc!codice)
                                        .Parameters.AddWithValue("@titolo", rdDesc!titolo)
                                        ' The requirement description and Normativa print only
                                        ' when their checkboxes are set; otherwise empty strings
                                        ' are stored, not nulls.
                                        If Ck_mm_rq_des.Checked Then
                                            .Parameters.AddWithValue("@descrizione", rdDesc!descrizione)
                                        Else
                                            .Parameters.AddWithValue("@descrizione", "")
                                        End If
                                        ' classe_req is filled with the class description from
                                        ' Tab_CL_Requisiti, not the number stored in
                                        ' Des_componenti.
                                        .Parameters.AddWithValue("@classe_req", rdcl!descrizione)
                                        ' prestazioni and livelli_minimi go in as read, nulls
                                        ' included. No checkbox controls them, unlike descrizione
                                        ' and Normativa.
                                        .Parameters.AddWithValue("@prestazioni", rdDesc!prestazioni)
                                        .Parameters.AddWithValue("@Livello_minimo", rdDesc!livelli_minimi)
                                        If Ck_mm_rq_nor.Checked Then
                                            .Parameters.AddWithValue("@Normativa", rdDesc!Normativa)
                                        Else
                                            .Parameters.AddWithValue("@Normativa", "")
                                        End If
                                        .ExecuteNonQuery()
                                    End With
                                    With ProgressBarStampe
                                        .PerformStep()
                                        If .Value = .Maximum Then
                                            .Value = 1
                                        End If
                                    End With
                                Catch myerror As Exception
                                    MsgBox(myerror.Message)
                                End Try

                                ' On cancel, all five open readers are closed, innermost first,
                                ' before leaving.
                                If Com_Esci_C Then ChiudiLettori(rdcl, rdDesc, rdRP, rdSub, rdFABB) : Exit Sub

                            End While
                            ' The class reader is closed for each Des_componenti row before the
                            ' next class lookup opens a new one.
                            rdcl.Close()
                        End While
                        rdDesc.Close()
                    End While
                End If
                ' Closed whether or not it had rows, because the HasRows test only guards the read
                ' loop.
                rdRP.Close()

                ' The same component query is executed twice. This first pass writes one numbered
                ' row per component ("com" & n). The second pass writes the un-numbered "comp" row
                ' and all the detail under each component. Both passes order by idinserimento, so
                ' n matches the position of the component in the detail pass. n restarts at 0 for
                ' each subsystem: a subsystem with three components gives com1, com2 and com3.
                Dim cmdcompo As New OleDb.OleDbCommand(sql_Str2, pconn)
                ' First component pass. It runs the same text as the Crea_Elenco_Requisiti call,
                ' sql_Str2.
                Dim rdCOMPO As OleDb.OleDbDataReader = cmdcompo.ExecuteReader
                ' With no flagged components, both passes are skipped and this reader is closed
                ' further down, after the If.
                If rdCOMPO.HasRows Then
                    ' Declared inside the subsystem loop, so numbering starts again for each
                    ' subsystem.
                    Dim n As Integer = 0
                    While rdCOMPO.Read
                        nomecomp = rdCOMPO!Codice
                        n = n + 1
                        ' The com rows carry only the building, subsystem and component columns
                        ' plus the numbered tag. No detail is written in this pass.
                        sql_Str = "INSERT INTO Stampa_Temp ([IDFabbricato],[IDOpera],[nsubsistema],[nomesubsistema],[Descrizione_Sub], [ncompo],[nomecomponente],[Descrizione_Com],[IDBottoni]) VALUES (?,?,?,?,?,?,?,?,?)"
                        Try
                            STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                            With STcmd
                                .Parameters.AddWithValue("@IDFabbricato", rdSub!IDFabbricato)
                                .Parameters.AddWithValue("@IDOpera", rdFABB!IDOpera)
                                .Parameters.AddWithValue("@nsubsistema", nomesub) '2
                                .Parameters.AddWithValue("@nomesubsistema", rdSub!NomeSubsistema) '3
                                .Parameters.AddWithValue("@Descrizione_Sub", rdSub!Descrizione)
                                ' ncompo is subsystem code and component code joined by "/", for
                                ' example "S1/C2". All rows for this component repeat it.
                                .Parameters.AddWithValue("@ncompo", nomesub & "/" & nomecomp) '5
                                .Parameters.AddWithValue("@nomecomponente", rdCOMPO!NomeComponente) '6
                                .Parameters.AddWithValue("@Descrizione_Com", rdCOMPO!Descrizione)
                                ' Example: the third component in idinserimento order gets "com3".
                                .Parameters.AddWithValue("@IDBottoni", "com" & n)
                                .ExecuteNonQuery()
                                With ProgressBarStampe
                                    .PerformStep()
                                    If .Value = .Maximum Then
                                        .Value = 1
                                    End If
                                End With
                            End With
                        Catch myerror As Exception
                            MsgBox(myerror.Message)
                        End Try

                        ' On cancel, the component reader and the two outer readers are closed
                        ' before leaving.
                        If Com_Esci_C Then ChiudiLettori(rdCOMPO, rdSub, rdFABB) : Exit Sub


                    End While
                    ' The first reader is closed before cmdcompo runs again for the detail pass.
                    rdCOMPO.Close()

                    'ripeto l'operazione x il bottone "componenti" però senza la distinzione del numero progressivo
                    rdCOMPO = cmdcompo.ExecuteReader
                    ' Detail pass over the same components. HasRows was checked only on the first
                    ' reader, and this one sees the same rows.
                    While rdCOMPO.Read
                        ' Reassigned here so that the bot2, bot3 and sheet rows below all use this
                        ' component's code.
                        nomecomp = rdCOMPO!Codice
                        ' The column list matches the com rows. Only the IDBottoni value, the
                        ' plain "comp", tells this row apart.
                        sql_Str = "INSERT INTO Stampa_Temp ([IDFabbricato],[IDOpera],[nsubsistema],[nomesubsistema],[Descrizione_Sub], [ncompo],[nomecomponente],[Descrizione_Com],[IDBottoni]) VALUES (?,?,?,?,?,?,?,?,?)"
                        Try
                            STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                            With STcmd
                                .Parameters.AddWithValue("@IDFabbricato", rdSub!IDFabbricato)
                                .Parameters.AddWithValue("@IDOpera", rdFABB!IDOpera) '8
                                .Parameters.AddWithValue("@nsubsistema", nomesub) '2
                                .Parameters.AddWithValue("@nomesubsistema", rdSub!NomeSubsistema) '3
                                .Parameters.AddWithValue("@Descrizione_Sub", rdSub!Descrizione)
                                .Parameters.AddWithValue("@ncompo", nomesub & "/" & nomecomp) '5
                                .Parameters.AddWithValue("@nomecomponente", rdCOMPO!NomeComponente) '6
                                .Parameters.AddWithValue("@Descrizione_Com", rdCOMPO!Descrizione)
                                .Parameters.AddWithValue("@IDBottoni", "comp")
                                .ExecuteNonQuery()
                                With ProgressBarStampe
                                    .PerformStep()
                                    If .Value = .Maximum Then
                                        .Value = 1
                                    End If
                                End With
                            End With
                        Catch myerror As Exception
                            MsgBox(myerror.Message)
                        End Try

                        ' A cancel here leaves the tables with the comp row of this component but
                        ' none of its detail.
                        If Com_Esci_C Then ChiudiLettori(rdCOMPO, rdSub, rdFABB) : Exit Sub

                        '15 bottone con ITEMC
                        sql_Str1 = "select * from Des_componenti where IDComponente='" & rdCOMPO!IDComponente & "' " _
                        & "and bottone ='bot2' order by IDComponente, codice"
                        ' IDComponente is put inside quotes in the text, so it is compared as
                        ' text. With IDComponente fixed by the filter, the ordering reduces to
                        ' codice.
                        Dim cmdDesC As New OleDb.OleDbCommand(sql_Str1, pconn)
                        Dim rdDESC As OleDb.OleDbDataReader = cmdDesC.ExecuteReader
                        ' An error while reading the bot2 items ends that list for this component
                        ' only. The bot3 data and the sheets still follow.
                        Try
                            ' Each Des_componenti row of this component tagged bot2 is a candidate
                            ' item, filtered by the test below.
                            While rdDESC.Read
                                ' A bot2 item is printed only when it has a description or an
                                ' image. DBNull.ToString gives "", so a null field counts as
                                ' empty, and items with only a title are dropped.
                                If rdDESC!descrizione.ToString <> "" Or rdDESC!immagine.ToString <> "" Then
                                    ' NBottone at component level is component code and item code,
                                    ' without the subsystem code. Example: component C2 and item
                                    ' A1 give "C2/A1".
                                    Dim miocodice As String = rdDESC!Codice
                                    ' bot2 and bot3 rows add repertorio, luogo and Immagine to the
                                    ' component columns.
                                    sql_Str = "INSERT INTO Stampa_Temp ([IDFabbricato],[IDOpera],[nsubsistema],[nomesubsistema],[Descrizione_Sub],[ncompo],[nomecomponente],[Descrizione_Com],[IDBottoni],[NBottone],[titolo],[descrizione],[repertorio],[luogo],[Immagine]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                    Try
                                        STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                                        With STcmd
                                            .Parameters.AddWithValue("@IDFabbricato", rdSub!IDFabbricato)
                                            .Parameters.AddWithValue("@IDOpera", rdFABB!IDOpera)
                                            .Parameters.AddWithValue("@nsubsistema", nomesub) '2
                                            .Parameters.AddWithValue("@nomesubsistema", rdSub!NomeSubsistema) '3
                                            .Parameters.AddWithValue("@Descrizione_Sub", rdSub!Descrizione)
                                            .Parameters.AddWithValue("@ncompo", nomesub & "/" & nomecomp) '5
                                            .Parameters.AddWithValue("@nomecomponente", rdCOMPO!NomeComponente) '6
                                            .Parameters.AddWithValue("@Descrizione_Com", rdCOMPO!Descrizione)
                                            .Parameters.AddWithValue("@IDBottoni", "bot2")
                                            .Parameters.AddWithValue("@NBottone", nomecomp & "/" & miocodice) '16
                                            .Parameters.AddWithValue("@titolo", rdDESC!titolo)
                                            .Parameters.AddWithValue("@descrizione", rdDESC!descrizione)
                                            .Parameters.AddWithValue("@repertorio", rdDESC!repertorio)
                                            .Parameters.AddWithValue("@luogo", rdDESC!luogo)
                                            ' The item image is stored as read. Ck_mm_imm does not
                                            ' apply to it, because that box gates only the sheet
                                            ' image.
                                            .Parameters.AddWithValue("@Immagine", rdDESC!Immagine)
                                            .ExecuteNonQuery()
                                            With ProgressBarStampe
                                                .PerformStep()
                                                If .Value = .Maximum Then
                                                    .Value = 1
                                                End If
                                            End With
                                        End With
                                    Catch myerror As Exception
                                        MsgBox(myerror.Message)
                                    End Try

                                    ' On cancel, the item reader is closed together with the
                                    ' component, subsystem and building readers.
                                    If Com_Esci_C Then ChiudiLettori(rdDESC, rdCOMPO, rdSub, rdFABB) : Exit Sub

                                End If
                            End While
                        Catch myerror As Exception
                            ' This handler catches errors from reading the item list. Errors from
                            ' the inserts themselves are caught by the inner Try and do not stop
                            ' the list.
                            MsgBox(myerror.Message)
                        End Try

                        ' Closed after the Try, so it is closed both when the list ends normally
                        ' and when a read error ended it early.
                        rdDESC.Close()

                        '15 bottone con CARATTERISTICHE tecniche e immagini
                        sql_Str1 = "select * from Des_componenti where IDComponente='" & rdCOMPO!IDComponente & "' " _
                        & "and bottone ='bot3' order by IDComponente, codice"
                        ' Same lookup as for bot2, with the bot3 tag.
                        Dim cmdDesC1 As New OleDb.OleDbCommand(sql_Str1, pconn)
                        ' rdDESC is reused for the bot3 reader, which works because the bot2
                        ' reader was closed just above.
                        rdDESC = cmdDesC1.ExecuteReader

                        ' This read loop has no Try of its own around it, unlike the bot2 loop, so
                        ' an exception from Read is not turned into a message here.
                        While rdDESC.Read
                            ' For bot3, any one of description, repertorio, luogo or image is
                            ' enough for the item to print. Items with only a title are dropped,
                            ' as with bot2.
                            If rdDESC!descrizione.ToString <> "" Or rdDESC!repertorio.ToString <> "" Or rdDESC!luogo.ToString <> "" Or rdDESC!immagine.ToString <> "" Then
                                ' The item code becomes the second segment of NBottone, after the
                                ' component code.
                                Dim miocodice As String = rdDESC!Codice
                                sql_Str = "INSERT INTO Stampa_Temp ([IDFabbricato],[IDOpera],[nsubsistema],[nomesubsistema],[Descrizione_Sub],[ncompo],[nomecomponente],[Descrizione_Com],[IDBottoni],[NBottone],[titolo],[descrizione],[repertorio],[luogo],[Immagine]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                Try
                                    STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                                    With STcmd
                                        .Parameters.AddWithValue("@IDFabbricato", rdSub!IDFabbricato)
                                        .Parameters.AddWithValue("@IDOpera", rdFABB!IDOpera)
                                        .Parameters.AddWithValue("@nsubsistema", nomesub) '2
                                        .Parameters.AddWithValue("@nomesubsistema", rdSub!NomeSubsistema) '3
                                        .Parameters.AddWithValue("@Descrizione_Sub", rdSub!Descrizione)
                                        .Parameters.AddWithValue("@ncompo", nomesub & "/" & nomecomp) '5
                                        .Parameters.AddWithValue("@nomecomponente", rdCOMPO!NomeComponente) '6
                                        .Parameters.AddWithValue("@Descrizione_Com", rdCOMPO!Descrizione)
                                        .Parameters.AddWithValue("@IDBottoni", "bot3")
                                        ' Example: component C2 and technical item T3 give
                                        ' "C2/T3".
                                        .Parameters.AddWithValue("@NBottone", nomecomp & "/" & miocodice) '16
                                        .Parameters.AddWithValue("@titolo", rdDESC!titolo)
                                        .Parameters.AddWithValue("@descrizione", rdDESC!descrizione)
                                        .Parameters.AddWithValue("@repertorio", rdDESC!repertorio)
                                        .Parameters.AddWithValue("@luogo", rdDESC!luogo)
                                        .Parameters.AddWithValue("@Immagine", rdDESC!Immagine)
                                        .ExecuteNonQuery()
                                        With ProgressBarStampe
                                            .PerformStep()
                                            If .Value = .Maximum Then
                                                .Value = 1
                                            End If
                                        End With
                                    End With
                                Catch myerror As Exception
                                    MsgBox(myerror.Message)
                                End Try

                                ' On cancel, the same four readers are closed as for the bot2
                                ' list.
                                If Com_Esci_C Then ChiudiLettori(rdDESC, rdCOMPO, rdSub, rdFABB) : Exit Sub

                            End If
                        End While
                        ' Must be closed before the sheet reader below is opened for this
                        ' component.
                        rdDESC.Close()

                        'creo il ciclo per le schede
                        Dim sql_Str4 As String = "select * from Schede where IDComponente = ? and fl_st=true order by idinserimento"
                        ' Only sheets with fl_st set are printed, in idinserimento order. The same
                        ' command is run twice, once for the numbered rows and once for the
                        ' detail.
                        Dim cmdScheda As New OleDb.OleDbCommand(sql_Str4, pconn)
                        ' The component ID is bound as a parameter here, while the Des_componenti
                        ' lookups above concatenate it into the text.
                        cmdScheda.Parameters.AddWithValue("@IDComponente", rdCOMPO!IDComponente)
                        Dim rdSche As OleDb.OleDbDataReader = cmdScheda.ExecuteReader
                        ' m counts the sheets of this component only, so the tags restart at sche1
                        ' for each component.
                        Dim m As Integer = 0
                        ' First sheet pass. Each sheet gets one numbered row that carries the full
                        ' building, subsystem and component context.
                        While rdSche.Read
                            ' The sheet code is read again in the detail pass below, so myprog is
                            ' always set from the reader currently in use.
                            myprog = rdSche!Codice
                            ' Example: a component with three flagged sheets gives sche1, sche2
                            ' and sche3.
                            m = m + 1
                            sql_Str = "INSERT INTO Stampa_Temp ([IDFabbricato],[IDOpera],[nsubsistema],[nomesubsistema],[Descrizione_Sub],[ncompo],[nomecomponente],[Descrizione_Com],[nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?)"
                            Try
                                STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                                With STcmd
                                    .Parameters.AddWithValue("@IDFabbricato", rdSub!IDFabbricato)
                                    .Parameters.AddWithValue("@IDOpera", rdFABB!IDOpera)
                                    .Parameters.AddWithValue("@nsubsistema", nomesub) '2
                                    .Parameters.AddWithValue("@nomesubsistema", rdSub!NomeSubsistema) '3
                                    .Parameters.AddWithValue("@Descrizione_Sub", rdSub!Descrizione)
                                    .Parameters.AddWithValue("@ncompo", nomesub & "/" & nomecomp) '5
                                    .Parameters.AddWithValue("@nomecomponente", rdCOMPO!NomeComponente) '6
                                    .Parameters.AddWithValue("@Descrizione_Com", rdCOMPO!Descrizione)
                                    ' This is the same three-part key the detail rows of the
                                    ' second pass write, so numbered rows and detail rows for one
                                    ' sheet share one nscheda.
                                    .Parameters.AddWithValue("@nscheda", nomesub & "/" & nomecomp & "/" & myprog) '8
                                    .Parameters.AddWithValue("@NomeScheda", rdSche!NomeSchede) '9
                                    .Parameters.AddWithValue("@Descrizione_Sche", rdSche!Descrizione)
                                    .Parameters.AddWithValue("@IDBottoni", "sche" & m)
                                    .ExecuteNonQuery()
                                End With
                                With ProgressBarStampe
                                    .PerformStep()
                                    If .Value = .Maximum Then
                                        .Value = 1
                                    End If
                                End With
                            Catch myerror As Exception
                                MsgBox(myerror.Message)
                            End Try

                            ' On cancel, the sheet reader is closed together with the component,
                            ' subsystem and building readers.
                            If Com_Esci_C Then ChiudiLettori(rdSche, rdCOMPO, rdSub, rdFABB) : Exit Sub

                        End While
                        ' The first sheet reader is closed before cmdScheda runs again for the
                        ' detail pass.
                        rdSche.Close()

                        ' Anything that throws between here and the end of the sheet loop, but
                        ' outside the inner Try blocks, lands in the handler below. Examples are a
                        ' name lookup, a cadence product that cannot be computed, or a missing
                        ' column in a reader. The remaining sheets of this component are then
                        ' dropped, and the loop moves on to the next component of the subsystem.
                        Dim rdBot As OleDb.OleDbDataReader = Nothing
                        Try 'qua
                            ' This is the second pass over the same sheets. Each sheet gets its
                            ' "sche" row, followed by the rows of all its buttons. None of these
                            ' rows carry the building, subsystem or component columns. They are
                            ' tied back only by the nscheda path. For example, subsystem code S1,
                            ' component C2 and sheet 4 give "S1/C2/4".
                            rdSche = cmdScheda.ExecuteReader
                            ' Per-sheet order: sche row, B_diag, bot4 requirements, B_anom, user
                            ' content, firm content, user interventions, firm interventions, and
                            ' last B_note.
                            While rdSche.Read
                                ' Reassigned for each sheet so every key written in this pass
                                ' carries this sheet's code.
                                myprog = rdSche!Codice

                                'scrivo la stampa della scheda
                                sql_Str = "INSERT INTO Stampa_Temp ([nscheda],[NomeScheda],[Descrizione_Sche],[Immagine],[IDBottoni]) VALUES (?,?,?,?,?)"
                                ' A failed sche insert is reported, and the sheet's button rows
                                ' are still written after it.
                                Try
                                    STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                                    With STcmd

                                        ' Example: subsystem S1, component C2 and sheet code 4
                                        ' give "S1/C2/4".
                                        .Parameters.AddWithValue("@nscheda", nomesub & "/" & nomecomp & "/" & myprog)
                                        .Parameters.AddWithValue("@NomeScheda", rdSche!NomeSchede)
                                        .Parameters.AddWithValue("@Descrizione_Sche", rdSche!Descrizione)
                                        ' The sheet image prints only when Ck_mm_imm is checked;
                                        ' otherwise an empty string is stored.
                                        If Ck_mm_imm.Checked Then
                                            .Parameters.AddWithValue("@Immagine", rdSche!Immagine)
                                        Else
                                            .Parameters.AddWithValue("@Immagine", "")
                                        End If
                                        ' The plain "sche" tag marks the detail header row, where
                                        ' the first pass used the numbered "sche" & m tags.
                                        .Parameters.AddWithValue("@IDBottoni", "sche")
                                        .ExecuteNonQuery()
                                    End With
                                    With ProgressBarStampe
                                        .PerformStep()
                                        If .Value = .Maximum Then
                                            .Value = 1
                                        End If
                                    End With
                                Catch myerror As Exception
                                    MsgBox(myerror.Message)
                                End Try

                                If Com_Esci_C Then ChiudiLettori(rdSche, rdCOMPO, rdSub, rdFABB) : Exit Sub

                                '18 bnottone schede
                                sql_Str1 = "select * from Tab_Bottoni where IDBottoni='B_diag' and IDSchede = ?"
                                ' B_diag rows, and the B_note rows further down, are printed for
                                ' every sheet; no checkbox controls them.
                                Dim cmdBot As New OleDb.OleDbCommand(sql_Str1, pconn)
                                ' The sheet ID read from the current sheet row is bound to the
                                ' single placeholder.
                                cmdBot.Parameters.AddWithValue("@IDSchede", rdSche!idschede)
                                rdBot = cmdBot.ExecuteReader
                                ' Each B_diag row of the sheet becomes one printed row, with no
                                ' content test, unlike the bot2 and bot3 items.
                                While rdBot.Read
                                    ' B_diag and B_note rows share this six-column layout: sheet
                                    ' key, sheet name and description, tag, title and description.
                                    sql_Str = "INSERT INTO Stampa_Temp ([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[titolo],[descrizione]) VALUES (?,?,?,?,?,?)"
                                    Try
                                        STcmd = New OleDb.OleDbCommand(sql_Str, pconn)

                                        With STcmd
                                            .Parameters.AddWithValue("@nscheda", nomesub & "/" & nomecomp & "/" & myprog)
                                            .Parameters.AddWithValue("@NomeScheda", rdSche!NomeSchede)
                                            .Parameters.AddWithValue("@Descrizione_Sche", rdSche!Descrizione)
                                            ' IDBottoni is copied from the button row, which the
                                            ' where clause limits to B_diag.
                                            .Parameters.AddWithValue("@IDBottoni", rdBot!IDBottoni)
                                            .Parameters.AddWithValue("@titolo", rdBot!titolo)
                                            .Parameters.AddWithValue("@descrizione", rdBot!descrizione)
                                            .ExecuteNonQuery()
                                        End With

                                        With ProgressBarStampe
                                            .PerformStep()
                                            If .Value = .Maximum Then
                                                .Value = 1
                                            End If
                                        End With
                                    Catch myerror As Exception
                                        MsgBox(myerror.Message)
                                    End Try

                                    ' On cancel, the button reader is closed first, then the
                                    ' sheet, component, subsystem and building readers.
                                    If Com_Esci_C Then ChiudiLettori(rdBot, rdSche, rdCOMPO, rdSub, rdFABB) : Exit Sub

                                End While
                                ' Closed before rdBot is reassigned to the anomaly reader further
                                ' down.
                                rdBot.Close()

                                'bottone contenuto
                                sql_Str1 = "select * from Tab_Bottoni where IDBottoni='B_cont' and IDSchede = " & CStr(rdSche!IDSchede) & " order by Titolo"
                                ' This repeats the subsystem pattern at sheet level.
                                ' Crea_Elenco_Requisiti runs with this sheet's B_cont query, and
                                ' then all of Stampa_RP_Schede is printed as bot4 rows under the
                                ' sheet. IDSchede is concatenated into the text here, while the
                                ' queries around it use parameters.
                                Crea_Elenco_Requisiti(sql_Str1, "tabbottoni")

                                'richiamo la tab_RP_schede
                                sql_Str3 = "select * from Stampa_RP_Schede order by Codice"
                                ' Stampa_RP_Schede is read again right after Crea_Elenco_Requisiti
                                ' ran with this sheet's B_cont query.
                                Dim cmdRP1 As New OleDb.OleDbCommand(sql_Str3, pconn)
                                ' rdRP is reused here because the subsystem-level reader was
                                ' closed before the component passes began.
                                rdRP = cmdRP1.ExecuteReader

                                ' A sheet whose Stampa_RP_Schede read returns nothing gets no bot4
                                ' rows, and the run goes on to its anomalies.
                                If rdRP.HasRows Then
                                    While rdRP.Read

                                        'compilazione della tabella di supporto per la conversione della classe del requisito prevalente
                                        Dim sqlDesc As String = "select * from Des_componenti where PrimaryKey=?"
                                        Dim Cmddesc2 As New OleDb.OleDbCommand(sqlDesc, pconn)
                                        Cmddesc2.Parameters.AddWithValue("@KeyID", rdRP!KeyID)
                                        ' Same KeyID-to-PrimaryKey lookup as at subsystem level,
                                        ' with its own command and reader.
                                        Dim rdDesc2 As OleDb.OleDbDataReader = Cmddesc2.ExecuteReader

                                        While rdDesc2.Read
                                            ' Same class mapping as at subsystem level: 0 is read
                                            ' as class 1, any other value is used as it is.
                                            If rdDesc2!classe_req = 0 Then
                                                mycl = 1
                                            Else
                                                mycl = rdDesc2!classe_req
                                            End If

                                            ' The class number is concatenated into the text, as
                                            ' in the subsystem-level lookup.
                                            Dim sqlRP As String = "select * from Tab_CL_Requisiti where ID_Req=" & mycl
                                            Dim cmdcl As New OleDb.OleDbCommand(sqlRP, pconn)
                                            Dim rdcl As OleDb.OleDbDataReader = cmdcl.ExecuteReader
                                            ' Each matching class row gives one printed
                                            ' requirement, so a missing class drops the
                                            ' requirement and a duplicate class prints it twice.
                                            While rdcl.Read
                                                ' Sheet-level requirement rows carry only the sheet
                                                ' columns, so they are tied to their sheet by
                                                ' nscheda alone.
                                                sql_Str = "INSERT INTO Stampa_Temp ([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[NBottone],[titolo],[descrizione],[classe_req],[prestazioni],[Livello_minimo],[Normativa]) VALUES (?,?,?,?,?,?,?,?,?,?,?)"
                                                Try
                                                    STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                                                    With STcmd
                                                        .Parameters.AddWithValue("@nscheda", nomesub & "/" & nomecomp & "/" & myprog)
                                                        .Parameters.AddWithValue("@NomeScheda", rdSche!NomeSchede)
                                                        .Parameters.AddWithValue("@Descrizione_Sche", rdSche!Descrizione)
                                                        .Parameters.AddWithValue("@IDBottoni", "bot4")
                                                        ' At sheet level, NBottone is sheet code and
                                                        ' requirement code, where at subsystem level it is
                                                        ' subsystem code and requirement code.
                                                        .Parameters.AddWithValue("@NBottone", myprog & "/" & rdDesc2!codice)
                                                        ' Title, prestazioni and livelli_minimi print
                                                        ' unconditionally, while descrizione and Normativa
                                                        ' follow the same checkboxes as at subsystem level.
                                                        .Parameters.AddWithValue("@titolo", rdDesc2!titolo)
                                                        If Ck_mm_rq_des.Checked Then
                                                            .Parameters.AddWithValue("@descrizione", rdDesc2!descrizione)
                                                        Else
                                                            .Parameters.AddWithValue("@descrizione", "")
                                                        End If
                                                        ' As at subsystem level, the class text from
                                                        ' Tab_CL_Requisiti fills classe_req.
                                                        .Parameters.AddWithValue("@classe_req", rdcl!descrizione)
                                                        .Parameters.AddWithValue("@prestazioni", rdDesc2!prestazioni)
                                                        .Parameters.AddWithValue("@Livello_minimo", rdDesc2!livelli_minimi)
                                                        If Ck_mm_rq_nor.Checked Then
                                                            .Parameters.AddWithValue("@Normativa", rdDesc2!Normativa)
                                                        Else
                                                            .Parameters.AddWithValue("@Normativa", "")
                                                        End If
                                                        .ExecuteNonQuery()
                                                    End With
                                                    With ProgressBarStampe
                                                        .PerformStep()
                                                        If .Value = .Maximum Then
                                                            .Value = 1
                                                        End If
                                                    End With
                                                Catch myerror As Exception
                                                    MsgBox(myerror.Message)
                                                End Try
                                                ' This cancel closes seven readers, the deepest
                                                ' nesting in the method.
                                                If Com_Esci_C Then ChiudiLettori(rdcl, rdDesc2, rdRP, rdSche, rdCOMPO, rdSub, rdFABB) : Exit Sub
                                            End While
                                            ' Closed for each Des_componenti row before the next
                                            ' class lookup opens a new reader.
                                            rdcl.Close()
                                        End While
                                        ' Closed for each Stampa_RP_Schede row before the next
                                        ' KeyID lookup.
                                        rdDesc2.Close()
                                    End While
                                End If
                                ' Closed here, so the outer Catch finds it already closed, and
                                ' ChiudiLettori skips it.
                                rdRP.Close()

                                '17 bottoni anomalie
                                sql_Str1 = "select * from Tab_Bottoni where IDBottoni = 'B_anom' and IDSchede = ? order by Titolo"
                                Dim cmdBot1 As New OleDb.OleDbCommand(sql_Str1, pconn)
                                ' The sheet ID is bound by position to the single placeholder.
                                cmdBot1.Parameters.AddWithValue("@IDSchede", rdSche!idschede)

                                ' Anomalies are always listed. Ck_mm_an_des decides only whether
                                ' their description prints.
                                rdBot = cmdBot1.ExecuteReader
                                ' Anomalies are listed in Titolo order, as the query sets.
                                While rdBot.Read
                                    ' Read before the insert so it can form the second segment of
                                    ' NBottone.
                                    myanom = rdBot!Codice
                                    ' Anomaly rows add NBottone to the B_diag column layout.
                                    sql_Str = "INSERT INTO Stampa_Temp ([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[NBottone],[titolo],[descrizione]) VALUES (?,?,?,?,?,?,?)"
                                    Try
                                        STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                                        With STcmd
                                            .Parameters.AddWithValue("@nscheda", nomesub & "/" & nomecomp & "/" & myprog)
                                            .Parameters.AddWithValue("@NomeScheda", rdSche!NomeSchede)
                                            .Parameters.AddWithValue("@Descrizione_Sche", rdSche!Descrizione)
                                            .Parameters.AddWithValue("@IDBottoni", rdBot!IDBottoni)
                                            ' Example: sheet code 4 and anomaly code A1 give
                                            ' "4/A1".
                                            .Parameters.AddWithValue("@NBottone", myprog & "/" & myanom) '8
                                            .Parameters.AddWithValue("@titolo", rdBot!titolo)
                                            If Ck_mm_an_des.Checked Then
                                                .Parameters.AddWithValue("@descrizione", rdBot!descrizione)
                                            Else
                                                .Parameters.AddWithValue("@descrizione", "")
                                            End If
                                            .ExecuteNonQuery()
                                        End With
                                        With ProgressBarStampe
                                            .PerformStep()
                                            If .Value = .Maximum Then
                                                .Value = 1
                                            End If
                                        End With
                                    Catch myerror As Exception
                                        MsgBox(myerror.Message)
                                    End Try

                                    ' On cancel, the anomaly reader is closed first, then the
                                    ' outer readers.
                                    If Com_Esci_C Then ChiudiLettori(rdBot, rdSche, rdCOMPO, rdSub, rdFABB) : Exit Sub

                                End While
                                ' Closed before rdBot is reused for the content and intervention
                                ' readers.
                                rdBot.Close()

                                '1 bottoni contenuto utente
                                If Ck_mm_co.Checked Then
                                    ' User content (B_cont with Utente true) is printed only when
                                    ' both Ck_mm_co and Ck_mm_co_ut are checked. Its description
                                    ' is always printed; no checkbox removes it.
                                    If Ck_mm_co_ut.Checked Then
                                        '1 bnottone
                                        sql_Str3 = "select * from Tab_Bottoni where IDBottoni='B_cont' and IDSchede = ? and Utente=true  order by Titolo"
                                        ' Reads the sheet's B_cont rows with Utente true, ordered
                                        ' by Titolo.
                                        Dim cmdCont As New OleDb.OleDbCommand(sql_Str3, pconn)
                                        cmdCont.Parameters.AddWithValue("@IDSchede", rdSche!idschede)
                                        rdBot = cmdCont.ExecuteReader
                                        ' One printed row per user content entry, after the names,
                                        ' totals, period and due date below are worked out.
                                        While rdBot.Read
                                            ' The content code is joined after the sheet code to
                                            ' form NBottone.
                                            Dim miocodice As String = rdBot!Codice

                                            ' VB's & turns a null Cadenza into "", so cade is
                                            ' never Nothing.
                                            cade = "" & rdBot!Cadenza
                                            ' ControllaCadenza is called for every row. Its result
                                            ' is used only when cade is neither of the two fixed
                                            ' texts.
                                            rev = ControllaCadenza(cade)

                                            If rdBot!Ditta Is DBNull.Value Then
                                                myditta = ""
                                            Else
                                                ' TrovaNome gets the table name and the Ditta value;
                                                ' its result fills the Ditta column.
                                                myditta = TrovaNome("Tab_Ditte", rdBot!Ditta)
                                            End If

                                            ' From here on, sql_Str4 holds the procedure name
                                            ' found in Tab_Controllo, not a query. It feeds the
                                            ' Procedura column of the insert below. Both Ditta and
                                            ' Procedura fall back to an empty string when null, so
                                            ' TrovaNome is called only with a value.
                                            If rdBot!Procedura Is DBNull.Value Then
                                                sql_Str4 = ""
                                            Else
                                                ' For content rows, the Procedura value is turned
                                                ' into text with "" & before it is passed to
                                                ' TrovaNome.
                                                sql_Str4 = TrovaNome("Tab_Controllo", "" & rdBot!Procedura)
                                            End If

                                            ' idtabbot is the key passed to both CreaTotale calls
                                            ' below.
                                            myIDbot = rdBot!idtabbot
                                            ' Requisiti and Anomalie come from CreaTotale and are
                                            ' filled only for content rows. Intervention rows
                                            ' leave those columns unset.
                                            Dim myreqq As String = CreaTotale("Tab_Con_RP", myIDbot)
                                            ' Same lookup as the requirement total, run against
                                            ' Tab_Con_AN for the anomalies linked to this content
                                            ' row.
                                            Dim myanomm As String = CreaTotale("Tab_Con_AN", myIDbot)

                                            Dim myperiod As String = Nothing
                                            ' "A guasto" and "Quando occorre" are matched as whole
                                            ' strings and printed as they are. Any other text,
                                            ' including an empty cadence, goes to the
                                            ' multiplication branch.
                                            If cade = "A guasto" Then
                                                myperiod = "A guasto"
                                            ElseIf cade = "Quando occorre" Then
                                                myperiod = "Quando occorre"
                                            Else
                                                ' Any cadence other than the two fixed texts is read
                                                ' as a multiplier: Periodicita times the value from
                                                ' ControllaCadenza, printed as days. With
                                                ' Periodicita 3 and a multiplier of 30, the column
                                                ' reads "90 giorni". The product is computed outside
                                                ' the inner Try, so a non-numeric multiplier or a
                                                ' null Periodicita raises into the outer handler of
                                                ' the sheet loop and ends this component's sheets.
                                                myperiod = rdBot!Periodicita * rev
                                                ' The product is turned into text as it is stored in
                                                ' myperiod, then " giorni" is appended. Example:
                                                ' product 90 gives "90 giorni".
                                                myperiod = myperiod & " giorni"
                                            End If

                                            ' A due date missing in Tab_Bottoni prints as the date
                                            ' of the run. Nothing marks it as a default.
                                            If rdBot!Scadenza Is DBNull.Value Then
                                                ' Today's date is used only when Scadenza is null.
                                                ' The date is formatted and parsed back under the
                                                ' current culture.
                                                mydata = System.DateTime.Today.ToString
                                            Else
                                                ' A non-null Scadenza is converted to Date here,
                                                ' outside the inner Try. A failure therefore goes to
                                                ' the sheet loop's handler.
                                                mydata = rdBot!Scadenza
                                            End If

                                            ' The user and firm content rows share this
                                            ' sixteen-column layout, and they are the only rows
                                            ' that fill Requisiti and Anomalie.
                                            sql_Str = "INSERT INTO Stampa_Temp ([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[NBottone],[titolo],[Utente],[descrizione],[Procedura],[Ditta],[Periodicita],[Requisiti],[Anomalie],[Cadenza],[durata],[Scadenza]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                            Try
                                                STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                                                With STcmd
                                                    .Parameters.AddWithValue("@nscheda", nomesub & "/" & nomecomp & "/" & myprog)
                                                    .Parameters.AddWithValue("@NomeScheda", rdSche!NomeSchede)
                                                    .Parameters.AddWithValue("@Descrizione_Sche", rdSche!Descrizione)
                                                    .Parameters.AddWithValue("@IDBottoni", rdBot!IDBottoni)
                                                    .Parameters.AddWithValue("@NBottone", myprog & "/" & miocodice) '8
                                                    .Parameters.AddWithValue("@titolo", rdBot!titolo)
                                                    ' Utente receives fixed wording, "dall'utente" here
                                                    ' and "dal personale specializzato" for firm rows,
                                                    ' not the boolean value of the field.
                                                    .Parameters.AddWithValue("@Utente", "dall'utente")
                                                    .Parameters.AddWithValue("@descrizione", rdBot!descrizione)
                                                    .Parameters.AddWithValue("@Procedura", sql_Str4 & "")
                                                    .Parameters.AddWithValue("@Ditta", myditta & "")
                                                    ' Periodicita goes in as stored, while Cadenza holds
                                                    ' the computed text, so both the raw number and the
                                                    ' day count reach the print.
                                                    .Parameters.AddWithValue("@Periodicita", rdBot!Periodicita)
                                                    .Parameters.AddWithValue("@Requisiti", myreqq & "")
                                                    .Parameters.AddWithValue("@Anomalie", myanomm & "")
                                                    .Parameters.AddWithValue("@Cadenza", myperiod)

                                                    ' durata goes in as read, null included, with no
                                                    ' conversion.
                                                    .Parameters.AddWithValue("@durata", rdBot!durata)

                                                    ' mydata is either the stored due date or the date
                                                    ' of the run, depending on the test above.
                                                    .Parameters.AddWithValue("@Scadenza", mydata)

                                                    .ExecuteNonQuery()
                                                End With

                                                With ProgressBarStampe
                                                    .PerformStep()
                                                    If .Value = .Maximum Then
                                                        .Value = 1
                                                    End If
                                                End With

                                            Catch myerror As Exception
                                                ' A failed content insert is reported and skipped,
                                                ' and the next content row of the same sheet is
                                                ' still processed.
                                                MsgBox(myerror.Message)
                                            End Try

                                            ' On cancel, the content reader and the four outer
                                            ' readers are closed.
                                            If Com_Esci_C Then ChiudiLettori(rdBot, rdSche, rdCOMPO, rdSub, rdFABB) : Exit Sub

                                        End While
                                        ' Closed only inside the two checkbox tests, since the
                                        ' reader is opened only when both boxes are checked.
                                        rdBot.Close()

                                    End If
                                End If

                                ' Firm content (B_cont with Utente false) is gated by
                                ' Ck_mm_in_dit, the same box that gates firm interventions further
                                ' down. Its description prints only when Ck_mm_co_des is checked.
                                If Ck_mm_in_dit.Checked Then
                                    '1 bnottone contute ditta
                                    sql_Str3 = "select * from Tab_Bottoni where IDBottoni='B_cont' and IDSchede = ? and Utente=false  order by Titolo"
                                    ' Same query as for user content except for Utente=false.
                                    Dim cmdCont As New OleDb.OleDbCommand(sql_Str3, pconn)
                                    cmdCont.Parameters.AddWithValue("@IDSchede", rdSche!idschede)
                                    rdBot = cmdCont.ExecuteReader
                                    ' One printed row per firm content entry. The firm name,
                                    ' procedure, totals, period and due date are worked out as for
                                    ' user content.
                                    While rdBot.Read
                                        Dim miocodice As String = rdBot!Codice

                                        cade = "" & rdBot!Cadenza
                                        rev = ControllaCadenza(cade)

                                        If rdBot!Ditta Is DBNull.Value Then
                                            myditta = ""
                                        Else
                                            ' A null Ditta is kept out of TrovaNome by the test
                                            ' above; otherwise its value is looked up in
                                            ' Tab_Ditte.
                                            myditta = TrovaNome("Tab_Ditte", rdBot!Ditta)
                                        End If

                                        If rdBot!Procedura Is DBNull.Value Then
                                            sql_Str4 = ""
                                        Else
                                            ' As for user content, the Procedura value is made
                                            ' text with "" & before the lookup in Tab_Controllo.
                                            sql_Str4 = TrovaNome("Tab_Controllo", "" & rdBot!Procedura)
                                        End If

                                        myIDbot = rdBot!idtabbot
                                        ' Firm content rows also get the requirement and anomaly
                                        ' totals, keyed by their own idtabbot.
                                        Dim myreqq As String = CreaTotale("Tab_Con_RP", myIDbot)
                                        Dim myanomm As String = CreaTotale("Tab_Con_AN", myIDbot)

                                        Dim myperiod As String = Nothing
                                        If cade = "A guasto" Then
                                            myperiod = "A guasto"
                                        ElseIf cade = "Quando occorre" Then
                                            myperiod = "Quando occorre"
                                        Else
                                            ' rev is a String, so VB converts it to a number at
                                            ' run time for this product. Example: Periodicita 2
                                            ' and rev "15" give "30 giorni".
                                            myperiod = rdBot!Periodicita * rev
                                            myperiod = myperiod & " giorni"
                                        End If

                                        ' Declared inside the loop, so each row starts with a
                                        ' fresh Date and no due date carries over from the
                                        ' previous row.
                                        Dim mydata1 As Date
                                        If rdBot!Scadenza Is DBNull.Value Then
                                            ' As for user content, a missing due date prints as
                                            ' the date of the run.
                                            mydata1 = System.DateTime.Today.ToString
                                        Else
                                            mydata1 = rdBot!Scadenza
                                        End If

                                        ' Same sixteen-column layout as the user content insert.
                                        ' The Utente text and the description gate differ.
                                        sql_Str = "INSERT INTO Stampa_Temp ([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[NBottone],[titolo],[Utente],[descrizione],[Procedura],[Ditta],[Periodicita],[Requisiti],[Anomalie],[Cadenza],[durata],[Scadenza]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                        Try
                                            STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                                            With STcmd

                                                .Parameters.AddWithValue("@nscheda", nomesub & "/" & nomecomp & "/" & myprog)
                                                .Parameters.AddWithValue("@NomeScheda", rdSche!NomeSchede)
                                                .Parameters.AddWithValue("@Descrizione_Sche", rdSche!Descrizione)
                                                .Parameters.AddWithValue("@IDBottoni", rdBot!IDBottoni)
                                                .Parameters.AddWithValue("@NBottone", myprog & "/" & miocodice) '8

                                                .Parameters.AddWithValue("@titolo", rdBot!titolo)
                                                ' Fixed wording marks firm rows, in the same Utente
                                                ' column that user rows fill with "dall'utente".
                                                .Parameters.AddWithValue("@Utente", "dal personale specializzato")
                                                ' Ck_mm_co_des gates the firm content description
                                                ' only; the user content description above is always
                                                ' written.
                                                If Ck_mm_co_des.Checked Then
                                                    .Parameters.AddWithValue("@descrizione", rdBot!descrizione)
                                                Else
                                                    .Parameters.AddWithValue("@descrizione", "")
                                                End If

                                                .Parameters.AddWithValue("@Procedura", sql_Str4 & "")
                                                .Parameters.AddWithValue("@Ditta", myditta & "")

                                                ' Raw Periodicita goes in next to the computed
                                                ' Cadenza text, as for user content.
                                                .Parameters.AddWithValue("@Periodicita", rdBot!Periodicita)

                                                .Parameters.AddWithValue("@Requisiti", myreqq & "")
                                                .Parameters.AddWithValue("@Anomalie", myanomm & "")

                                                .Parameters.AddWithValue("@Cadenza", myperiod)

                                                .Parameters.AddWithValue("@durata", rdBot!durata)

                                                ' mydata1 is either the stored due date or the date
                                                ' of the run.
                                                .Parameters.AddWithValue("@Scadenza", mydata1)

                                                .ExecuteNonQuery()

                                            End With
                                            With ProgressBarStampe
                                                .PerformStep()
                                                If .Value = .Maximum Then
                                                    .Value = 1
                                                End If
                                            End With
                                        Catch myerror As Exception
                                            ' A failed firm content insert is reported and
                                            ' skipped, and the loop moves on to the next entry.
                                            MsgBox(myerror.Message)
                                        End Try

                                        ' On cancel, the firm content reader and the outer readers
                                        ' are closed.
                                        If Com_Esci_C Then ChiudiLettori(rdBot, rdSche, rdCOMPO, rdSub, rdFABB) : Exit Sub

                                    End While
                                    ' Closed only when Ck_mm_in_dit opened it.
                                    rdBot.Close()
                                End If

                                '1 bnottone interv utente
                                If Ck_mm_in_ut.Checked Then
                                    ' User interventions (B_inma with Utente true) print
                                    ' procedure, firm, period, duration and due date. Their
                                    ' description follows Ck_mm_in_des, as it does for firm
                                    ' interventions.
                                    sql_Str3 = "select * from Tab_Bottoni where IDBottoni='B_inma' and IDSchede = ? and Utente=true  order by Titolo"
                                    ' Reads the sheet's B_inma rows with Utente true, ordered by
                                    ' Titolo.
                                    Dim cmdInma As New OleDb.OleDbCommand(sql_Str3, pconn)
                                    cmdInma.Parameters.AddWithValue("@IDSchede", rdSche!idschede)
                                    rdBot = cmdInma.ExecuteReader

                                    ' One printed row per user intervention, with the same firm,
                                    ' procedure, period and due date steps as the content rows but
                                    ' no CreaTotale calls.
                                    While rdBot.Read
                                        ' The intervention code is joined after the sheet code to
                                        ' form NBottone.
                                        Dim miocodice As String = rdBot!Codice

                                        cade = "" & rdBot!Cadenza
                                        ' Called for every row; the value matters only in the
                                        ' multiplication branch below.
                                        rev = ControllaCadenza(cade)

                                        If rdBot!Ditta Is DBNull.Value Then
                                            myditta = ""
                                        Else
                                            ' A null Ditta is handled by the test above, so
                                            ' TrovaNome gets only a present value.
                                            myditta = TrovaNome("Tab_Ditte", rdBot!Ditta)
                                        End If

                                        If rdBot!Procedura Is DBNull.Value Then
                                            sql_Str4 = ""
                                        Else
                                            ' For interventions, Procedura is passed to TrovaNome
                                            ' as read, without the "" & used for the content rows.
                                            sql_Str4 = TrovaNome("Tab_Controllo", rdBot!Procedura)
                                        End If
                                        ' The same three-way rule as for content: two fixed texts,
                                        ' otherwise Periodicita times rev in days.
                                        Dim myperiod As String = Nothing
                                        If cade = "A guasto" Then
                                            myperiod = "A guasto"
                                        ElseIf cade = "Quando occorre" Then
                                            myperiod = "Quando occorre"
                                        Else
                                            ' A cadence such as "A guasto" skips this product, so
                                            ' a null Periodicita raises only for rows that reach
                                            ' this branch.
                                            myperiod = rdBot!Periodicita * rev
                                            myperiod = myperiod & " giorni"
                                        End If

                                        Dim mydata1 As Date
                                        If rdBot!Scadenza Is DBNull.Value Then
                                            ' Same fallback to the date of the run as for content
                                            ' rows.
                                            mydata1 = System.DateTime.Today.ToString
                                        Else
                                            mydata1 = rdBot!Scadenza
                                        End If

                                        ' Fourteen columns: the content layout without Requisiti
                                        ' and Anomalie.
                                        sql_Str = "INSERT INTO Stampa_Temp ([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[NBottone],[titolo],[Utente],[descrizione],[Procedura],[Ditta],[Periodicita],[Cadenza],[durata],[Scadenza]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                        Try
                                            STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                                            With STcmd
                                                .Parameters.AddWithValue("@nscheda", nomesub & "/" & nomecomp & "/" & myprog)
                                                .Parameters.AddWithValue("@NomeScheda", rdSche!NomeSchede)
                                                .Parameters.AddWithValue("@Descrizione_Sche", rdSche!Descrizione)
                                                .Parameters.AddWithValue("@IDBottoni", rdBot!IDBottoni)
                                                .Parameters.AddWithValue("@NBottone", myprog & "/" & miocodice) '8
                                                .Parameters.AddWithValue("@titolo", rdBot!titolo)
                                                ' User interventions get the same fixed
                                                ' "dall'utente" text as user content.
                                                .Parameters.AddWithValue("@Utente", "dall'utente")
                                                ' Ck_mm_in_des gates the description of both user
                                                ' and firm interventions.
                                                If Ck_mm_in_des.Checked Then
                                                    .Parameters.AddWithValue("@descrizione", rdBot!descrizione)
                                                Else
                                                    .Parameters.AddWithValue("@descrizione", "")
                                                End If

                                                ' Procedura holds the name found in Tab_Controllo,
                                                ' or "" when the row had none.
                                                .Parameters.AddWithValue("@Procedura", sql_Str4 & "")
                                                .Parameters.AddWithValue("@Ditta", myditta & "")
                                                ' Periodicita is stored raw, next to the computed
                                                ' day text in Cadenza.
                                                .Parameters.AddWithValue("@Periodicita", rdBot!Periodicita)
                                                .Parameters.AddWithValue("@Cadenza", myperiod)

                                                .Parameters.AddWithValue("@durata", rdBot!durata)

                                                .Parameters.AddWithValue("@Scadenza", mydata1)

                                                ' A failure here is caught below and does not stop
                                                ' the rest of the sheet.
                                                .ExecuteNonQuery()
                                            End With
                                            With ProgressBarStampe
                                                .PerformStep()
                                                If .Value = .Maximum Then
                                                    .Value = 1
                                                End If
                                            End With
                                        Catch myerror As Exception
                                            ' The message is shown and the next intervention row
                                            ' is processed.
                                            MsgBox(myerror.Message)
                                        End Try

                                        ' On cancel, the intervention reader and the outer readers
                                        ' are closed.
                                        If Com_Esci_C Then ChiudiLettori(rdBot, rdSche, rdCOMPO, rdSub, rdFABB) : Exit Sub

                                    End While
                                    ' Closed only when Ck_mm_in_ut opened it.
                                    rdBot.Close()
                                End If

                                '1 bnottone interv ditta
                                If Ck_mm_in_dit.Checked Then
                                    ' Firm interventions use the same checkbox as firm content, so
                                    ' one box shows or hides both.
                                    sql_Str3 = "select * from Tab_Bottoni where IDBottoni='B_inma' and IDSchede = ? and Utente=false  order by Titolo"
                                    Dim cmdInma As New OleDb.OleDbCommand(sql_Str3, pconn)
                                    cmdInma.Parameters.AddWithValue("@IDSchede", rdSche!idschede)
                                    rdBot = cmdInma.ExecuteReader

                                    ' One printed row per firm intervention, built the same way as
                                    ' the user intervention rows.
                                    While rdBot.Read
                                        Dim miocodice As String = rdBot!Codice

                                        cade = "" & rdBot!Cadenza
                                        rev = ControllaCadenza(cade)

                                        If rdBot!Ditta Is DBNull.Value Then
                                            myditta = ""
                                        Else
                                            ' Firm name looked up in Tab_Ditte, or "" when Ditta
                                            ' is null.
                                            myditta = TrovaNome("Tab_Ditte", rdBot!Ditta)
                                        End If

                                        If rdBot!Procedura Is DBNull.Value Then
                                            sql_Str4 = ""
                                        Else
                                            ' The Procedura value is passed to TrovaNome as read,
                                            ' as for user interventions.
                                            sql_Str4 = TrovaNome("Tab_Controllo", rdBot!Procedura)
                                        End If

                                        Dim myperiod As String = Nothing
                                        If cade = "A guasto" Then
                                            myperiod = "A guasto"
                                        ElseIf cade = "Quando occorre" Then
                                            myperiod = "Quando occorre"
                                        Else
                                            ' Example: Periodicita 4 and rev "7" give "28 giorni".
                                            myperiod = rdBot!Periodicita * rev
                                            myperiod = myperiod & " giorni"
                                        End If

                                        Dim mydata1 As Date
                                        If rdBot!Scadenza Is DBNull.Value Then
                                            ' Missing due date prints as the date of the run.
                                            mydata1 = System.DateTime.Today.ToString
                                        Else
                                            mydata1 = rdBot!Scadenza
                                        End If

                                        ' Same fourteen-column layout as the user intervention
                                        ' insert.
                                        sql_Str = "INSERT INTO Stampa_Temp ([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[NBottone],[titolo],[Utente],[descrizione],[Procedura],[Ditta],[Periodicita],[Cadenza],[durata],[Scadenza]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                        Try
                                            STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                                            With STcmd
                                                .Parameters.AddWithValue("@nscheda", nomesub & "/" & nomecomp & "/" & myprog)
                                                .Parameters.AddWithValue("@NomeScheda", rdSche!NomeSchede)
                                                .Parameters.AddWithValue("@Descrizione_Sche", rdSche!Descrizione)
                                                .Parameters.AddWithValue("@IDBottoni", rdBot!IDBottoni)
                                                .Parameters.AddWithValue("@NBottone", myprog & "/" & miocodice) '8
                                                .Parameters.AddWithValue("@titolo", rdBot!titolo)
                                                ' Firm interventions get the same fixed text as firm
                                                ' content.
                                                .Parameters.AddWithValue("@Utente", "dal personale specializzato")

                                                ' The same checkbox gates both intervention
                                                ' descriptions.
                                                If Ck_mm_in_des.Checked Then
                                                    .Parameters.AddWithValue("@descrizione", rdBot!descrizione)
                                                Else
                                                    .Parameters.AddWithValue("@descrizione", "")
                                                End If

                                                .Parameters.AddWithValue("@Procedura", sql_Str4 & "")
                                                .Parameters.AddWithValue("@Ditta", myditta & "")

                                                .Parameters.AddWithValue("@Periodicita", rdBot!Periodicita)
                                                .Parameters.AddWithValue("@Cadenza", myperiod)

                                                .Parameters.AddWithValue("@durata", rdBot!durata)

                                                .Parameters.AddWithValue("@Scadenza", mydata1)
                                                ' A failure here is reported by the Catch just
                                                ' below.
                                                .ExecuteNonQuery()
                                            End With
                                        Catch myerror As Exception
                                            MsgBox(myerror.Message)
                                        End Try
                                        ' Unlike the other loops, the progress step here comes
                                        ' after the Try, so the bar advances even when the insert
                                        ' for a firm intervention fails.
                                        With ProgressBarStampe
                                            .PerformStep()
                                            If .Value = .Maximum Then
                                                .Value = 1
                                            End If
                                        End With
                                        ' On cancel, the firm intervention reader and the outer
                                        ' readers are closed.
                                        If Com_Esci_C Then ChiudiLettori(rdBot, rdSche, rdCOMPO, rdSub, rdFABB) : Exit Sub

                                    End While
                                    ' Closed only when Ck_mm_in_dit opened it.
                                    rdBot.Close()
                                End If

                                'note
                                sql_Str1 = "select * from Tab_Bottoni where IDBottoni='B_note' and IDSchede = ?"
                                ' B_note rows are read last for each sheet, with no ordering in
                                ' the query.
                                Dim cmdBot4 As New OleDb.OleDbCommand(sql_Str1, pconn)
                                cmdBot4.Parameters.AddWithValue("@IDSchede", rdSche!idschede)
                                ' rdBot is free here because every earlier button reader on this
                                ' sheet was closed before this point.
                                rdBot = cmdBot4.ExecuteReader
                                ' Each note becomes one printed row, with no content test.
                                While rdBot.Read
                                    ' Same six-column layout as the B_diag rows.
                                    sql_Str = "INSERT INTO Stampa_Temp ([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[titolo],[descrizione]) VALUES (?,?,?,?,?,?)"
                                    Try
                                        STcmd = New OleDb.OleDbCommand(sql_Str, pconn)
                                        With STcmd
                                            .Parameters.AddWithValue("@nscheda", nomesub & "/" & nomecomp & "/" & myprog)
                                            .Parameters.AddWithValue("@NomeScheda", rdSche!NomeSchede)
                                            .Parameters.AddWithValue("@Descrizione_Sche", rdSche!Descrizione)
                                            .Parameters.AddWithValue("@IDBottoni", rdBot!IDBottoni)
                                            .Parameters.AddWithValue("@titolo", rdBot!titolo)
                                            ' The note description is written as read; no checkbox
                                            ' gates it.
                                            .Parameters.AddWithValue("@descrizione", rdBot!descrizione)
                                            .ExecuteNonQuery()
                                        End With
                                        With ProgressBarStampe
                                            .PerformStep()
                                            If .Value = .Maximum Then
                                                .Value = 1
                                            End If
                                        End With
                                    Catch myerror As Exception
                                        MsgBox(myerror.Message)
                                    End Try

                                    ' On cancel, the note reader and the outer readers are closed.
                                    If Com_Esci_C Then ChiudiLettori(rdBot, rdSche, rdCOMPO, rdSub, rdFABB) : Exit Sub

                                End While
                                ' Closed before the next sheet's B_diag reader reuses rdBot.
                                rdBot.Close()
                            End While
                            ' Closed after the last sheet. This leaves cmdScheda free for the next
                            ' component's own command.
                            rdSche.Close()
                        Catch myerror As Exception
                            ' Reached for errors outside the inner Try blocks. The message is
                            ' shown and the rest of this component's sheets are dropped.
                            MsgBox(myerror.Message)
                            ' Closes only the readers still open. Already-closed ones and a
                            ' Nothing rdBot are skipped by ChiudiLettori.
                            ChiudiLettori(rdBot, rdRP, rdSche)
                        End Try 'qua

                    End While
                End If
                ' Closes the detail-pass reader, or the first reader when HasRows was false and no
                ' detail pass ran.
                rdCOMPO.Close()
            End While
            ' Closed before the next building's subsystem query runs.
            rdSub.Close()
        End While
        ' Closed after the last building. A normal end reaches here with no reader left open.
        rdFABB.Close()

    End Sub

    ''' <summary>
    ''' Accepts any number of readers, Nothing included, so each caller can list every reader in
    ''' scope without checking which ones are open. Readers are closed in the order given, innermost
    ''' first at every call site above.
    ''' </summary>
    Private Sub ChiudiLettori(ByVal ParamArray lettori() As OleDb.OleDbDataReader)
        ' An empty argument list makes this loop run zero times.
        For Each lettore As OleDb.OleDbDataReader In lettori
            ' The test skips Nothing and already-closed readers, so closing a reader a second time
            ' here has no effect.
            If lettore IsNot Nothing AndAlso Not lettore.IsClosed Then lettore.Close()
        Next
    End Sub

End Class
