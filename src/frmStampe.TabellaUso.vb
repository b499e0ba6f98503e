' Fills the print staging tables for the maintenance report by walking the stored hierarchy of
' buildings, subsystems, components and sheets, and copying each level into Stampa_Sub and
' Stampa_Temp as flat rows. Slash-joined codes such as "sub/comp/sheet" link each row back to its
' place in the hierarchy. One OleDb reader is opened per level on the shared connection pconn, and
' each outer reader stays open while the inner ones run. Every row is written through the
' form-level command STcmd. Ck_mu_imm, Ck_mu_des, ProgressBarStampe and the Com_Esci_C flag steer
' the output, progress display and early exit.
Partial Public Class frmStampe
    Inherits System.Windows.Forms.Form

#Region " Crea Tabelle "

#Region " Manutenzioni "

    ''' <summary>
    ''' Inserts rows in a fixed order for each subsystem. First comes one Stampa_Sub row, then one
    ''' Stampa_Temp row per component. For each component come its sheet rows, and for each sheet a
    ''' detail row followed by its diagnosis, anomaly, user control, user instruction and note rows.
    ''' Moving one of the blocks below changes the order in which rows are inserted. Each insert has
    ''' its own Try, so a failing row shows a message box and the walk continues.
    ''' </summary>
    Private Sub Crea_Tabella_MU()
        Dim SSQL As String = Nothing
        Dim SSQL2 As String = Nothing
        Dim SSQL3 As String = Nothing
        Dim SSQL5 As String = Nothing
        Dim SSQL6 As String = Nothing
        Dim SSQL11 As String = Nothing
        Dim SSQL12 As String = Nothing
        Dim SSQL13 As String = Nothing
        Dim i, j As Integer
        Dim cod_compo As String = Nothing
        Dim cod_sche As String = Nothing
        Dim cadenza As String = Nothing
        Dim durata As String = Nothing
        Dim Ditta As String = Nothing
        Dim Procedura As String = Nothing
        Dim req As String = Nothing
        Dim ana As String = Nothing
        Dim SStringa_comando As String = Nothing


        ' Called before any reader is opened on pconn. The code below only inserts and never
        ' deletes, so anything still in the staging tables stays alongside the new rows.
        PulisciTabelle()

        ' Buildings are read in IDFabbricato order. This outermost reader stays open for the whole
        ' routine, because its IDOpera value is copied into every subsystem, component and sheet
        ' row beneath it.
        SSQL = "select * from Fabbricati order by IDFabbricato"

        Dim cmd As New OleDb.OleDbCommand(SSQL, pconn)
        Dim myreader As OleDb.OleDbDataReader
        ' pconn must already be open. Unlike the inserts, the queries in this routine are not
        ' wrapped in Try, so a failing read propagates to the caller.
        myreader = cmd.ExecuteReader()

        Do While myreader.Read
            ' Only subsystems flagged fl_st are included, in IDInserimento order. The current
            ' building's id is the single parameter.
            SSQL2 = "select * from Subsistemi where idfabbricato=? and fl_st=true order by IDInserimento"

            Dim cmd1 As New OleDb.OleDbCommand(SSQL2, pconn)
            ' OleDb matches parameters by position, not by name. The "@..." labels here and below
            ' are only descriptive, and each AddWithValue sequence must follow the order of the
            ' question marks in its SQL text.
            cmd1.Parameters.AddWithValue("@IDFabbricato", myreader.Item("IDFabbricato"))
            Dim myreader1 As OleDb.OleDbDataReader
            myreader1 = cmd1.ExecuteReader()

            Do While myreader1.Read

                ' The subsystem Codice is the first segment of every hierarchical code built
                ' below. It is converted to String once and reused for all component and sheet
                ' rows of this subsystem.
                Dim cod_sub As String = myreader1.Item("Codice")


                ' One Stampa_Sub row per subsystem, written before any of its components. Its
                ' IDInserimento column receives the subsystem Codice, not the source IDInserimento
                ' value.
                SStringa_comando = "INSERT INTO Stampa_Sub " & _
                 "([IDFabbricato],[IDOpera],[IDInserimento],[NomeSub]) " & _
                "VALUES (?,?,?,?)"


                Try
                    ' STcmd is a form-level field that is replaced by a new command for every
                    ' insert in this routine.
                    STcmd = New OleDb.OleDbCommand(SStringa_comando, pconn)


                    With STcmd
                        .Parameters.AddWithValue("@IDFabbricato", myreader1.Item("IDFabbricato"))
                        ' IDOpera comes from the building reader, not from the subsystem, so all
                        ' subsystems of one building share it.
                        .Parameters.AddWithValue("@IDOpera", myreader.Item("IDOpera"))
                        .Parameters.AddWithValue("@IDInserimento", cod_sub)
                        .Parameters.AddWithValue("@NomeSub", myreader1.Item("NomeSubsistema"))
                        .ExecuteNonQuery()
                        ' The bar is never sized to the real number of rows. Each successful
                        ' insert steps it, and on reaching Maximum it is set back to 1, so it
                        ' cycles to show activity rather than the fraction done. When
                        ' ExecuteNonQuery throws, the step is skipped because it follows the
                        ' insert inside the same Try.
                        ProgressBarStampe.PerformStep()
                        If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then ProgressBarStampe.Value = 1

                    End With
                Catch ex As Exception
                    ' The provider's message is shown and the loop carries on. That row is absent
                    ' from the staging table while later rows are still written.
                    MsgBox(ex.Message)
                End Try


                ' Com_Esci_C is polled after each insert. When it is set, every reader open at
                ' that depth is passed to ChiudiLettori, innermost first, and the routine returns.
                ' Each exit point below lists exactly the readers open there, so adding a nested
                ' reader means adding it to every exit inside its loop.
                If Com_Esci_C Then ChiudiLettori(myreader1, myreader) : Exit Sub

                ' The same component query runs twice per subsystem. The first pass writes all
                ' component rows together, and the second walks the components again to write
                ' their sheets. As a result, every component row of a subsystem is inserted before
                ' any of its sheet rows.
                SSQL3 = "select * from Componenti where IDSubsistema = ? and fl_st=true order by idinserimento"

                Dim cmd2 As New OleDb.OleDbCommand(SSQL3, pconn)
                cmd2.Parameters.AddWithValue("@IDSubsistema", myreader1.Item("IDSubsistema"))
                Dim myreader2 As OleDb.OleDbDataReader
                myreader2 = cmd2.ExecuteReader()
                ' j numbers components from 1 within this subsystem, giving IDBottoni values
                ' "com1", "com2" and so on. It restarts at 0 for every subsystem.
                j = 0

                If myreader2.HasRows Then
                    Do While myreader2.Read

                        cod_compo = myreader2.Item("Codice")
                        j += 1

                        SStringa_comando = "INSERT INTO Stampa_Temp " & _
                 "([IDFabbricato],[IDOpera],[nsubsistema],[nomesubsistema],[Descrizione_Sub], [ncompo],[nomecomponente],[Descrizione_Com],[IDBottoni]) " & _
                "VALUES (?,?,?,?,?,?,?,?,?)"


                        Try
                            STcmd = New OleDb.OleDbCommand(SStringa_comando, pconn)


                            With STcmd
                                .Parameters.AddWithValue("@IDFabbricato", myreader1.Item("IDFabbricato"))
                                .Parameters.AddWithValue("@IDOpera", myreader.Item("IDOpera"))
                                .Parameters.AddWithValue("@nsubsistema", cod_sub)
                                .Parameters.AddWithValue("@nomesubsistema", myreader1.Item("NomeSubsistema"))
                                .Parameters.AddWithValue("@Descrizione_Sub", myreader1.Item("Descrizione"))
                                ' ncompo joins the subsystem and component codes with a slash. For
                                ' example, codes "02" and "05" give "02/05".
                                .Parameters.AddWithValue("@ncompo", cod_sub & "/" & cod_compo)
                                .Parameters.AddWithValue("@nomecomponente", myreader2.Item("NomeComponente"))
                                .Parameters.AddWithValue("@Descrizione_Com", myreader2.Item("Descrizione"))
                                .Parameters.AddWithValue("@IDBottoni", "com" & j)
                                .ExecuteNonQuery()
                                ProgressBarStampe.PerformStep()
                                If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then ProgressBarStampe.Value = 1

                            End With
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try

                        If Com_Esci_C Then ChiudiLettori(myreader2, myreader1, myreader) : Exit Sub

                    Loop
                End If
                ' The first component reader is closed before the second pass opens a fresh reader
                ' over the same query with cmd12.
                myreader2.Close()

                Dim cmd12 As New OleDb.OleDbCommand(SSQL3, pconn)
                cmd12.Parameters.AddWithValue("@IDSubsistema", myreader1.Item("IDSubsistema"))
                myreader2 = cmd12.ExecuteReader()
                j = 0

                If myreader2.HasRows Then
                    Do While myreader2.Read

                        cod_compo = myreader2.Item("Codice")

                        ' Sheets of the current component, limited to fl_st rows in idinserimento
                        ' order. They are read twice: the first pass lists every sheet of the
                        ' component, and the second writes each sheet's details and buttons.
                        SSQL5 = "select * from Schede where IDComponente = ? and fl_st=true order by idinserimento"

                        Dim cmd3 As New OleDb.OleDbCommand(SSQL5, pconn)
                        cmd3.Parameters.AddWithValue("@IDComponente", myreader2.Item("IDComponente"))
                        Dim myreader3 As OleDb.OleDbDataReader
                        myreader3 = cmd3.ExecuteReader()
                        ' i numbers the sheets from 1 within each component, so first-pass rows
                        ' are tagged "sche1", "sche2" and so on. Second-pass detail rows use plain
                        ' "sche", which tells the two kinds of sheet rows apart.
                        i = 0

                        Do While myreader3.Read


                            ' The sheet code completes the three-part path. For example, subsystem
                            ' "02", component "05" and sheet "03" give nscheda "02/05/03".
                            cod_sche = myreader3.Item("Codice")
                            i = i + 1

                            SStringa_comando = "INSERT INTO Stampa_Temp " & _
                     "([IDFabbricato],[IDOpera],[nsubsistema],[nomesubsistema],[Descrizione_Sub],[ncompo],[nomecomponente],[Descrizione_Com],[nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni]) " & _
                    "VALUES (?,?,?,?,?,?,?,?,?,?,?,?)"


                            Try
                                STcmd = New OleDb.OleDbCommand(SStringa_comando, pconn)


                                With STcmd
                                    .Parameters.AddWithValue("@IDFabbricato", myreader1.Item("IDFabbricato"))
                                    .Parameters.AddWithValue("@IDOpera", myreader.Item("IDOpera"))
                                    .Parameters.AddWithValue("@nsubsistema", cod_sub)
                                    .Parameters.AddWithValue("@nomesubsistema", myreader1.Item("NomeSubsistema"))
                                    .Parameters.AddWithValue("@Descrizione_Sub", myreader1.Item("Descrizione"))
                                    .Parameters.AddWithValue("@ncompo", cod_sub & "/" & cod_compo)
                                    .Parameters.AddWithValue("@nomecomponente", myreader2.Item("NomeComponente"))
                                    .Parameters.AddWithValue("@Descrizione_Com", myreader2.Item("Descrizione"))
                                    .Parameters.AddWithValue("@nscheda", cod_sub & "/" & cod_compo & "/" & cod_sche)
                                    .Parameters.AddWithValue("@NomeScheda", myreader3.Item("NomeSchede"))
                                    .Parameters.AddWithValue("@Descrizione_Sche", myreader3.Item("Descrizione"))
                                    .Parameters.AddWithValue("@IDBottoni", "sche" & i)
                                    .ExecuteNonQuery()
                                End With
                                ' Unlike the component inserts, the step here sits after End With
                                ' but still inside the Try, so it is likewise skipped when the
                                ' insert fails.
                                ProgressBarStampe.PerformStep()
                                If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then ProgressBarStampe.Value = 1
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try

                            ' Four readers are open at this depth, and all four are closed on
                            ' abort.
                            If Com_Esci_C Then ChiudiLettori(myreader3, myreader2, myreader1, myreader) : Exit Sub

                        Loop
                        myreader3.Close()

                        Dim cmd7 As New OleDb.OleDbCommand(SSQL5, pconn)
                        cmd7.Parameters.AddWithValue("@IDComponente", myreader2.Item("IDComponente"))
                        Dim myreader4 As OleDb.OleDbDataReader
                        ' Second pass over the same sheets. For each sheet, a detail row is
                        ' written, followed in turn by its diagnosis, anomaly, user control, user
                        ' instruction and note rows from Tab_Bottoni, so those rows come right
                        ' after their sheet's detail row.
                        myreader4 = cmd7.ExecuteReader()

                        Do While myreader4.Read


                            cod_sche = myreader4.Item("Codice")

                            ' The detail row sets only sheet-level columns. Building, subsystem
                            ' and component columns are not set, so nscheda is the only link back
                            ' to the hierarchy for this row and for every button row below.
                            SStringa_comando = "INSERT INTO Stampa_Temp " & _
                     "([nscheda],[NomeScheda],[Descrizione_Sche],[usocorretto],[Immagine],[IDBottoni]) " & _
                    "VALUES (?,?,?,?,?,?)"


                            Try
                                STcmd = New OleDb.OleDbCommand(SStringa_comando, pconn)


                                With STcmd
                                    .Parameters.AddWithValue("@nscheda", cod_sub & "/" & cod_compo & "/" & cod_sche)
                                    .Parameters.AddWithValue("@NomeScheda", myreader4.Item("NomeSchede"))
                                    .Parameters.AddWithValue("@Descrizione_Sche", myreader4.Item("Descrizione"))
                                    .Parameters.AddWithValue("@usocorretto", myreader4.Item("usocorretto"))
                                    ' With Ck_mu_imm unchecked, an empty string is stored instead
                                    ' of the sheet's Immagine value, so no image is carried into
                                    ' the staging row.
                                    If Ck_mu_imm.Checked Then
                                        .Parameters.AddWithValue("@Immagine", myreader4.Item("Immagine"))
                                    Else
                                        .Parameters.AddWithValue("@Immagine", "")
                                    End If
                                    ' The literal "sche", with no counter, marks this as a detail
                                    ' row rather than a first-pass list row.
                                    .Parameters.AddWithValue("@IDBottoni", "sche")
                                    .ExecuteNonQuery()
                                End With
                                ProgressBarStampe.PerformStep()
                                If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then ProgressBarStampe.Value = 1
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try

                            ' Diagnosis rows ('B_diag') for this sheet are read with no ORDER BY.
                            ' Their description is copied whether or not Ck_mu_des is checked.
                            SSQL6 = "select * from Tab_Bottoni where IDBottoni='B_diag' and IDSchede = ?"

                            Dim cmd11 As New OleDb.OleDbCommand(SSQL6, pconn)
                            cmd11.Parameters.AddWithValue("@IDSchede", myreader4.Item("idschede"))
                            Dim myreaderD As OleDb.OleDbDataReader
                            myreaderD = cmd11.ExecuteReader()

                            Do While myreaderD.Read

                                SStringa_comando = "INSERT INTO Stampa_Temp " & _
                         "([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[titolo],[descrizione]) " & _
                        "VALUES (?,?,?,?,?,?)"


                                Try
                                    STcmd = New OleDb.OleDbCommand(SStringa_comando, pconn)


                                    With STcmd
                                        .Parameters.AddWithValue("@nscheda", cod_sub & "/" & cod_compo & "/" & cod_sche)
                                        .Parameters.AddWithValue("@NomeScheda", myreader4.Item("NomeSchede"))
                                        .Parameters.AddWithValue("@Descrizione_Sche", myreader4.Item("Descrizione"))
                                        ' IDBottoni is copied from the button record, so these
                                        ' rows carry the button-type code ('B_diag' here) instead
                                        ' of a "com" or "sche" tag.
                                        .Parameters.AddWithValue("@IDBottoni", myreaderD.Item("IDBottoni"))
                                        .Parameters.AddWithValue("@titolo", myreaderD.Item("Titolo"))
                                        .Parameters.AddWithValue("@descrizione", myreaderD.Item("Descrizione"))
                                        .ExecuteNonQuery()
                                    End With
                                    ProgressBarStampe.PerformStep()
                                    If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then ProgressBarStampe.Value = 1
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try

                                If Com_Esci_C Then ChiudiLettori(myreaderD, myreader4, myreader2, myreader1, myreader) : Exit Sub

                            Loop
                            myreaderD.Close()

                            'Anomalie 
                            SSQL11 = "select * from Tab_Bottoni where IDBottoni = 'B_anom' and IDSchede = ? order by Titolo"

                            ' Anomaly rows ('B_anom') are ordered by Titolo, with no Utente
                            ' filter.
                            Dim cmd8 As New OleDb.OleDbCommand(SSQL11, pconn)
                            cmd8.Parameters.AddWithValue("@IDSchede", myreader4.Item("idschede"))
                            Dim myreader8 As OleDb.OleDbDataReader
                            myreader8 = cmd8.ExecuteReader()

                            Do While myreader8.Read

                                Dim cod_anom As String = myreader8.Item("Codice")

                                SStringa_comando = "INSERT INTO Stampa_Temp " & _
                         "([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[NBottone],[titolo],[descrizione]) " & _
                        "VALUES (?,?,?,?,?,?,?)"

                                Try
                                    STcmd = New OleDb.OleDbCommand(SStringa_comando, pconn)


                                    With STcmd
                                        .Parameters.AddWithValue("@nscheda", cod_sub & "/" & cod_compo & "/" & cod_sche)
                                        .Parameters.AddWithValue("@NomeScheda", myreader4.Item("NomeSchede"))
                                        .Parameters.AddWithValue("@Descrizione_Sche", myreader4.Item("Descrizione"))
                                        .Parameters.AddWithValue("@IDBottoni", myreader8.Item("IDBottoni"))
                                        ' NBottone joins the sheet code and the anomaly code. For
                                        ' example, sheet "03" and anomaly "01" give "03/01". The
                                        ' component and subsystem codes are not part of it.
                                        .Parameters.AddWithValue("@NBottone", cod_sche & "/" & cod_anom)
                                        .Parameters.AddWithValue("@titolo", myreader8.Item("Titolo"))
                                        ' Ck_mu_des decides whether long descriptions are copied
                                        ' for anomaly, user control and user instruction rows.
                                        ' When it is unchecked, an empty string is stored.
                                        If Ck_mu_des.Checked Then
                                            .Parameters.AddWithValue("@descrizione", myreader8.Item("Descrizione"))
                                        Else
                                            .Parameters.AddWithValue("@descrizione", "")
                                        End If
                                        .ExecuteNonQuery()
                                    End With
                                    ProgressBarStampe.PerformStep()
                                    If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then ProgressBarStampe.Value = 1
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try

                                If Com_Esci_C Then ChiudiLettori(myreader8, myreader4, myreader2, myreader1, myreader) : Exit Sub

                            Loop
                            myreader8.Close()

                            'Controlli utente
                            SSQL12 = "select * from Tab_Bottoni where IDBottoni='B_cont' and IDSchede = ? and Utente=true " & " order by Titolo"

                            ' Only controls flagged Utente are read, ordered by Titolo. Each one
                            ' becomes a single row with resolved firm and procedure names,
                            ' requirement and anomaly texts, a readable cadence and a due date.
                            Dim cmd9 As New OleDb.OleDbCommand(SSQL12, pconn)
                            cmd9.Parameters.AddWithValue("@IDSchede", myreader4.Item("idschede"))
                            Dim myreader9 As OleDb.OleDbDataReader
                            myreader9 = cmd9.ExecuteReader()

                            Do While myreader9.Read

                                Dim cod_cont_u As String = myreader9.Item("Codice")

                                ' Prefixing "" turns a DBNull Cadenza into an empty string, so
                                ' ControllaCadenza and the text comparisons below always receive a
                                ' String.
                                cadenza = "" & myreader9.Item("Cadenza")

                                ' This local durata is the result of ControllaCadenza and is used
                                ' only to build cadenza_testo. The row's durata column below gets
                                ' the record's own durata field instead.
                                durata = ControllaCadenza(cadenza)

                                ' TrovaNome is called only when an id is present. A null Ditta or
                                ' Procedura yields an empty name without any lookup.
                                If Not myreader9.Item("Ditta") Is DBNull.Value Then
                                    Ditta = TrovaNome("Tab_Ditte", myreader9.Item("Ditta"))
                                Else
                                    Ditta = ""
                                End If

                                If Not myreader9.Item("Procedura") Is DBNull.Value Then
                                    ' Here Procedura is passed to TrovaNome with a "" prefix, so
                                    ' the lookup receives a String.
                                    Procedura = TrovaNome("Tab_Controllo", "" & myreader9.Item("Procedura"))
                                Else
                                    Procedura = ""
                                End If

                                Dim idtabbot As Object = myreader9.Item("idtabbot")

                                ' CreaTotale is called for Tab_Con_RP and Tab_Con_AN with the same
                                ' button id. The results fill Requisiti and Anomalie, which only
                                ' control rows carry; instruction rows below do not write these
                                ' columns.
                                req = CreaTotale("Tab_Con_RP", idtabbot)

                                ana = CreaTotale("Tab_Con_AN", idtabbot)

                                Dim cadenza_testo As String = Nothing

                                ' The two literal cadences "A guasto" and "Quando occorre" are
                                ' copied unchanged. Otherwise, a null Periodicita gives an empty
                                ' text. Any other case multiplies Periodicita by durata under late
                                ' binding and appends " giorni", so Periodicita 3 with a durata of
                                ' "30" gives "90 giorni".
                                If cadenza = "A guasto" Then
                                    cadenza_testo = "A guasto"
                                ElseIf cadenza = "Quando occorre" Then
                                    cadenza_testo = "Quando occorre"
                                ElseIf IsDBNull(myreader9.Item("Periodicita")) Then
                                    cadenza_testo = ""
                                Else
                                    cadenza_testo = myreader9.Item("Periodicita") * durata
                                    cadenza_testo = cadenza_testo & " giorni"
                                End If


                                Dim Data_scad As Date
                                ' A missing Scadenza falls back to today's date.
                                ' Date.Today.ToString is converted back to a Date under the
                                ' current culture, so the stored value is today with a midnight
                                ' time part.
                                If myreader9.Item("Scadenza") Is DBNull.Value Then
                                    Data_scad = Date.Today.ToString
                                Else
                                    Data_scad = myreader9.Item("Scadenza")
                                End If


                                SStringa_comando = "INSERT INTO Stampa_Temp " & _
                         "([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[NBottone],[titolo],[Utente],[descrizione],[Procedura],[Ditta],[Periodicita],[Requisiti],[Anomalie],[Cadenza],[durata],[Scadenza]) " & _
                        "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                                Try
                                    STcmd = New OleDb.OleDbCommand(SStringa_comando, pconn)


                                    With STcmd
                                        .Parameters.AddWithValue("@nscheda", cod_sub & "/" & cod_compo & "/" & cod_sche)
                                        .Parameters.AddWithValue("@NomeScheda", myreader4.Item("NomeSchede"))
                                        .Parameters.AddWithValue("@Descrizione_Sche", myreader4.Item("Descrizione"))
                                        .Parameters.AddWithValue("@IDBottoni", myreader9.Item("IDBottoni"))
                                        .Parameters.AddWithValue("@NBottone", cod_sche & "/" & cod_cont_u)
                                        .Parameters.AddWithValue("@titolo", myreader9.Item("Titolo"))
                                        ' The Utente column always gets the fixed text
                                        ' "dall'utente", since the query only returns rows with
                                        ' Utente true.
                                        .Parameters.AddWithValue("@Utente", "dall'utente")
                                        If Ck_mu_des.Checked Then
                                            .Parameters.AddWithValue("@descrizione", myreader9.Item("Descrizione"))
                                        Else
                                            .Parameters.AddWithValue("@descrizione", "")
                                        End If
                                        .Parameters.AddWithValue("@Procedura", "" & Procedura)
                                        .Parameters.AddWithValue("@Ditta", "" & Ditta)
                                        ' Periodicita and durata are stored as raw column values,
                                        ' DBNull included, next to the computed Cadenza text.
                                        .Parameters.AddWithValue("@Periodicita", myreader9.Item("Periodicita"))
                                        .Parameters.AddWithValue("@Requisiti", "" & req)
                                        .Parameters.AddWithValue("@Anomalie", "" & ana)
                                        .Parameters.AddWithValue("@Cadenza", cadenza_testo)
                                        .Parameters.AddWithValue("@durata", myreader9.Item("durata"))
                                        .Parameters.AddWithValue("@Scadenza", Data_scad)
                                        .ExecuteNonQuery()
                                    End With
                                    ProgressBarStampe.PerformStep()
                                    If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then ProgressBarStampe.Value = 1
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                                If Com_Esci_C Then ChiudiLettori(myreader9, myreader4, myreader2, myreader1, myreader) : Exit Sub

                            Loop
                            myreader9.Close()

                            'Istruzioni
                            SSQL11 = "select * from Tab_Bottoni where IDBottoni='B_inma' and IDSchede = ? and Utente=true " & " order by Titolo"

                            ' Instruction rows ('B_inma') follow the same Utente filter, Titolo
                            ' order and cadence, firm, procedure and due-date rules as the control
                            ' rows. They write no Requisiti or Anomalie columns. SSQL11 is reused
                            ' here because the anomaly reader built from it is already closed.
                            Dim cmd13 As New OleDb.OleDbCommand(SSQL11, pconn)
                            cmd13.Parameters.AddWithValue("@IDSchede", myreader4.Item("idschede"))
                            Dim myreader13 As OleDb.OleDbDataReader
                            myreader13 = cmd13.ExecuteReader()

                            Do While myreader13.Read

                                Dim cod_inst_u As String = myreader13.Item("Codice")

                                cadenza = "" & myreader13.Item("Cadenza")

                                durata = ControllaCadenza(cadenza)

                                If Not myreader13.Item("Ditta") Is DBNull.Value Then
                                    Ditta = TrovaNome("Tab_Ditte", myreader13.Item("Ditta"))
                                Else
                                    Ditta = ""
                                End If

                                If Not myreader13.Item("Procedura") Is DBNull.Value Then
                                    ' Unlike the control block, the raw Procedura value is passed
                                    ' to TrovaNome here, without the "" prefix.
                                    Procedura = TrovaNome("Tab_Controllo", myreader13.Item("Procedura"))
                                Else
                                    Procedura = ""
                                End If

                                Dim cadenza_testo As String = Nothing

                                If cadenza = "A guasto" Then
                                    cadenza_testo = "A guasto"
                                ElseIf cadenza = "Quando occorre" Then
                                    cadenza_testo = "Quando occorre"
                                ElseIf IsDBNull(myreader13.Item("Periodicita")) Then
                                    cadenza_testo = ""
                                Else
                                    cadenza_testo = myreader13.Item("Periodicita") * durata
                                    cadenza_testo = cadenza_testo & " giorni"
                                End If

                                Dim Data_scad As Date
                                If myreader13.Item("Scadenza") Is DBNull.Value Then
                                    ' Same fallback as for controls: a null Scadenza becomes
                                    ' today's date.
                                    Data_scad = Date.Today.ToString
                                Else
                                    Data_scad = myreader13.Item("Scadenza")
                                End If

                                SStringa_comando = "INSERT INTO Stampa_Temp " & _
                         "([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[NBottone],[titolo],[Utente],[descrizione],[Procedura],[Ditta],[Periodicita],[Cadenza],[durata],[Scadenza]) " & _
                        "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                                Try
                                    STcmd = New OleDb.OleDbCommand(SStringa_comando, pconn)


                                    With STcmd
                                        .Parameters.AddWithValue("@nscheda", cod_sub & "/" & cod_compo & "/" & cod_sche)
                                        .Parameters.AddWithValue("@NomeScheda", myreader4.Item("NomeSchede"))
                                        .Parameters.AddWithValue("@Descrizione_Sche", myreader4.Item("Descrizione"))
                                        .Parameters.AddWithValue("@IDBottoni", myreader13.Item("IDBottoni"))
                                        ' NBottone again has the form "sheet/instruction", for
                                        ' example "03/02".
                                        .Parameters.AddWithValue("@NBottone", cod_sche & "/" & cod_inst_u)
                                        .Parameters.AddWithValue("@titolo", myreader13.Item("Titolo"))
                                        .Parameters.AddWithValue("@Utente", "dall'utente")
                                        If Ck_mu_des.Checked Then
                                            .Parameters.AddWithValue("@descrizione", myreader13.Item("Descrizione"))
                                        Else
                                            .Parameters.AddWithValue("@descrizione", "")
                                        End If
                                        .Parameters.AddWithValue("@Procedura", "" & Procedura)
                                        .Parameters.AddWithValue("@Ditta", "" & Ditta)
                                        .Parameters.AddWithValue("@Periodicita", myreader13.Item("Periodicita"))
                                        .Parameters.AddWithValue("@Cadenza", cadenza_testo)
                                        .Parameters.AddWithValue("@durata", myreader13.Item("durata"))
                                        .Parameters.AddWithValue("@Scadenza", Data_scad)
                                        .ExecuteNonQuery()
                                    End With
                                    ProgressBarStampe.PerformStep()
                                    If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then ProgressBarStampe.Value = 1
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try

                                If Com_Esci_C Then ChiudiLettori(myreader13, myreader4, myreader2, myreader1, myreader) : Exit Sub

                            Loop
                            myreader13.Close()

                            'Note 
                            SSQL13 = "select * from Tab_Bottoni where IDBottoni='B_note' and IDSchede = ?"

                            ' Note rows ('B_note') copy title and description unchanged, with no
                            ' Ck_mu_des check, no Utente filter and no ordering.
                            Dim cmd10 As New OleDb.OleDbCommand(SSQL13, pconn)
                            cmd10.Parameters.AddWithValue("@IDSchede", myreader4.Item("idschede"))
                            Dim myreader12 As OleDb.OleDbDataReader
                            myreader12 = cmd10.ExecuteReader()

                            Do While myreader12.Read

                                SStringa_comando = "INSERT INTO Stampa_Temp " & _
                         "([nscheda],[NomeScheda],[Descrizione_Sche],[IDBottoni],[titolo],[descrizione]) " & _
                        "VALUES (?,?,?,?,?,?)"


                                Try
                                    STcmd = New OleDb.OleDbCommand(SStringa_comando, pconn)


                                    With STcmd
                                        .Parameters.AddWithValue("@nscheda", cod_sub & "/" & cod_compo & "/" & cod_sche)
                                        .Parameters.AddWithValue("@NomeScheda", myreader4.Item("NomeSchede"))
                                        .Parameters.AddWithValue("@Descrizione_Sche", myreader4.Item("Descrizione"))
                                        .Parameters.AddWithValue("@IDBottoni", myreader12.Item("IDBottoni"))
                                        .Parameters.AddWithValue("@titolo", myreader12.Item("Titolo"))
                                        .Parameters.AddWithValue("@descrizione", myreader12.Item("Descrizione"))
                                        .ExecuteNonQuery()
                                    End With
                                    ProgressBarStampe.PerformStep()
                                    If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then ProgressBarStampe.Value = 1
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try

                                If Com_Esci_C Then ChiudiLettori(myreader12, myreader4, myreader2, myreader1, myreader) : Exit Sub

                            Loop
                            myreader12.Close()

                        Loop
                        ' Each reader is closed right after its loop ends and before the next
                        ' outer row is read. Inner readers from one parent therefore never stay
                        ' open while the next parent's queries run.
                        myreader4.Close()

                    Loop
                End If
                myreader2.Close()

            Loop
            myreader1.Close()

        Loop
        ' The outer reader is closed here only when the walk completes. The abort exits above
        ' close it through ChiudiLettori instead.
        myreader.Close()

    End Sub


#End Region

#End Region

End Class
