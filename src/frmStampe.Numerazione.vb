' Assigns sequential codes to the records of a hierarchy of tables (Fabbricati, Subsistemi,
' Componenti, Des_componenti, Schede, Tab_Bottoni) and produces the RTF documents of the print
' form. Crea_Numerazione walks buildings, subsystems, components and schede with nested readers on
' the shared connection pconn. It writes zero-padded Codice values and sets fl_st through the
' shared command STcmd. For each subsystem it fills the scratch table Stampa_RP_Schede and then
' calls CreaNumerazioneRequisiti, which turns those rows into Re- codes. Each click handler copies
' a template chosen by flstampa_CDS into an output file under MyPath, records the path and the
' fl_stampa tag, then calls a table-building routine and MIANORtfTag on the copy.
Imports System.Data.OleDb

Partial Public Class frmStampe
    Inherits System.Windows.Forms.Form

    '------------------------------------
    '------------------------------------

    Private Sub Crea_Numerazione()
        ' Errors show their description, and Resume Next continues with the statement after the
        ' failing one, so a failed query does not end the numbering.
        On Error GoTo Errore
        Dim sSQL1 As String, sSQL2 As String, sSQL3 As String, sSQL4 As String, sSQL5 As String
        Dim IDSUB_ As Integer, IDCOMP_ As Integer, IDSC_ As Integer
        Dim IDTB_ As Integer
        Dim id_sub, id_comp, id_sc, id_tb, bot_ As Integer
        Dim Ncomp, NSc, Re, ST As String
        ' Slots 1 to 4 hold IDBottoni values; the Tab_Bottoni loop below reads slots 1 to 3 and
        ' maps each one to a code prefix.
        Dim ST1 As String() = New String(0 To 4) {}
        Dim ind As Integer
        Dim Nom As String = Nothing, Nom1 As String = Nothing
        Dim ind_tab As Integer
        Dim Nom_tb As String = Nothing, Nom4 As String = Nothing

        ' ctr_stampe counts the records flagged with fl_st in this run and drives the limit of 20
        ' applied when no key flag is set.
        Pulisci_flag_stampa()
        ctr_stampe = 0
        ' These counters are reset only here, so subsystem, component and scheda codes run on
        ' across all buildings instead of restarting under each parent.
        id_sub = 0
        id_comp = 0
        id_sc = 0
        ST1(1) = "B_anom"
        ST1(2) = "B_cont"
        ST1(3) = "B_inma"
        ST1(4) = "B_note"

        sSQL1 = "select * from Fabbricati order by IDFabbricato"
        Dim dbFAfound1 As New OleDbCommand(sSQL1, pconn)
        Dim dbFBfabb1 As OleDbDataReader = dbFAfound1.ExecuteReader
        If dbFBfabb1.HasRows = True Then
            While dbFBfabb1.Read = True
                ' With flstampa_CDS set, only subsystems whose Vuoto field is true are numbered;
                ' ordering by IDInserimento fixes the numbering order.
                If flstampa_CDS = False Then
                    sSQL2 = "select * from Subsistemi where idfabbricato = " & dbFBfabb1!IDFabbricato & " order by IDInserimento "
                Else
                    sSQL2 = "select * from Subsistemi where idfabbricato = " & dbFBfabb1!IDFabbricato & " and Vuoto = true order by IDInserimento "
                End If
                Dim dbSBfound1 As New OleDbCommand(sSQL2, pconn)
                Dim dbSBfabb1 As OleDbDataReader = dbSBfound1.ExecuteReader
                If dbSBfabb1.HasRows = True Then
                    While dbSBfabb1.Read = True
                        IDSUB_ = dbSBfabb1!IDSubsistema


                        ' The bar advances once per record and jumps back to 1 on reaching
                        ' Maximum, so it cycles instead of stopping when there are more records
                        ' than its range.
                        ProgressBarStampe.PerformStep()
                        If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then
                            ProgressBarStampe.Value = 1
                        End If

                        id_sub = id_sub + 1
                        ' Stampa_RP_Schede is emptied for each subsystem, so when
                        ' CreaNumerazioneRequisiti runs at the end of this iteration it sees only
                        ' the bot4 rows of this subsystem's components.
                        STcmd = New OleDbCommand("Delete * from Stampa_RP_Schede", pconn)
                        STcmd.ExecuteNonQuery()
                        If id_sub < 10 Then
                            ST = "Su_00" & id_sub
                        ElseIf id_sub < 100 Then
                            ST = "Su-0" & id_sub
                        Else
                            ST = "Su-" & id_sub
                        End If
                        STcmd.CommandText = "UPDATE Subsistemi SET Codice = '" & ST & "' WHERE IDSubsistema=" & IDSUB_ & ";"
                        STcmd.ExecuteNonQuery()
                        ' When Key_Bit, Key_Stampe and Key_Trial are all False, only 20 records
                        ' get fl_st; the 21st raises ctr_stampe to 21 and leaves the sub after its
                        ' Codice has already been written.
                        If Key_Bit = False And Key_Stampe = False And Key_Trial = False Then
                            ctr_stampe += 1
                            If ctr_stampe > 20 Then
                                Exit Sub
                            Else
                                ' True concatenates as the text True, which the SQL reads as the
                                ' boolean literal.
                                STcmd.CommandText = "UPDATE Subsistemi SET fl_st = " & True & " WHERE IDSubsistema=" & IDSUB_ & ";"
                                STcmd.ExecuteNonQuery()
                            End If
                        Else
                            STcmd.CommandText = "UPDATE Subsistemi SET fl_st = " & True & " WHERE IDSubsistema=" & IDSUB_ & ";"
                            STcmd.ExecuteNonQuery()
                        End If

                        ' There is no ORDER BY here, so component codes follow the order in which
                        ' the provider returns the rows.
                        sSQL2 = "select * from Componenti where IDSubsistema = " & IDSUB_
                        Dim dbSCfound1 As New OleDbCommand(sSQL2, pconn)
                        Dim dbSCfabb1 As OleDbDataReader = dbSCfound1.ExecuteReader
                        If dbSCfabb1.HasRows = True Then
                            While dbSCfabb1.Read = True
                                IDCOMP_ = dbSCfabb1!IDComponente

                                ProgressBarStampe.PerformStep()
                                If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then
                                    ProgressBarStampe.Value = 1
                                End If

                                id_comp = id_comp + 1
                                ' Example: id_comp 7 gives Co-007, 42 gives Co-042 and 150 gives
                                ' Co-150; from 1000 on, the code simply grows to four digits.
                                If id_comp < 10 Then
                                    Ncomp = "Co-00" & id_comp
                                ElseIf id_comp < 100 Then
                                    Ncomp = "Co-0" & id_comp
                                Else
                                    Ncomp = "Co-" & id_comp
                                End If

                                STcmd.CommandText = "UPDATE Componenti SET Codice = '" & Ncomp & "' WHERE IDComponente=" & IDCOMP_ & ";"
                                STcmd.ExecuteNonQuery()
                                ' The limit counter is shared with subsystems and schede, so the
                                ' 20 records are counted across all three levels together.
                                If Key_Bit = False And Key_Stampe = False And Key_Trial = False Then
                                    ctr_stampe += 1
                                    If ctr_stampe > 20 Then
                                        Exit Sub
                                    Else
                                        STcmd.CommandText = "UPDATE Componenti SET fl_st = " & True & " WHERE IDComponente=" & IDCOMP_ & ";"
                                        STcmd.ExecuteNonQuery()
                                    End If
                                Else
                                    STcmd.CommandText = "UPDATE Componenti SET fl_st = " & True & " WHERE IDComponente=" & IDCOMP_ & ";"
                                    STcmd.ExecuteNonQuery()
                                End If
                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                '   CONTROLLO TASTO REQUISITI PRESTAZIONALI                         '
                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                For bot_ = 1 To 4
                                    ' The four buttons bot1 to bot4 are handled in turn; ind
                                    ' restarts at 0 for each button, so codes restart for every
                                    ' button of every component.
                                    Nom = "bot" & bot_
                                    ind = 0
                                    ' IDComponente is compared as a quoted value here, unlike the
                                    ' numeric comparisons on the other tables; ordering by Titolo
                                    ' makes codes follow the titles.
                                    sSQL4 = "select * from Des_componenti where IDComponente='" & IDCOMP_ & "' and bottone='" & Nom & "' order by Titolo"
                                    Dim dbDCfound1 As New OleDbCommand(sSQL4, pconn)
                                    Dim dbDCfabb1 As OleDbDataReader = dbDCfound1.ExecuteReader
                                    If dbDCfabb1.HasRows = True Then
                                        While dbDCfabb1.Read = True
                                            Dim Iddescomp As Integer = dbDCfabb1("PrimaryKey")
                                            ProgressBarStampe.PerformStep()
                                            If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then
                                                ProgressBarStampe.Value = 1
                                            End If
                                            Nom_tb = dbDCfabb1!titolo
                                            ' Only bot4 titles go into an SQL literal below, so
                                            ' only they get single quotes doubled; a title L'uso
                                            ' becomes L''uso in the INSERT.
                                            If Nom = "bot4" Then
                                                Nom_tb = Replace(Nom_tb, "'", "''")
                                            End If
                                            ind = ind + 1
                                            ' bot2 and bot3 give the Ub and Do prefixes. bot4 rows
                                            ' are not coded here; instead they are copied to
                                            ' Stampa_RP_Schede, with the subsystem id in IDTabBot,
                                            ' the Des_componenti key in KeyID and the title as
                                            ' Codice, so that CreaNumerazioneRequisiti can number
                                            ' them across the whole subsystem.
                                            Select Case Nom
                                                Case "bot1"
                                                Case "bot2"
                                                    Nom4 = "Ub"
                                                Case "bot3"
                                                    Nom4 = "Do"
                                                Case "bot4"
                                                    STcmd.CommandText = "INSERT INTO Stampa_RP_Schede (IDTabBot , KeyID, Codice) Values ('" & IDSUB_ & "', " & Iddescomp & ",  '" & Nom_tb & "')"

                                                    STcmd.ExecuteNonQuery()
                                            End Select
                                            ' Example: the third bot3 row of a component gets
                                            ' Do-003 on its Des_componenti row.
                                            If Nom <> "bot4" Then
                                                If ind < 10 Then
                                                    Nom1 = Nom4 & "-00" & ind
                                                ElseIf ind < 100 Then
                                                    Nom1 = Nom4 & "-0" & ind
                                                Else
                                                    Nom1 = Nom4 & "-" & ind
                                                End If
                                                STcmd.CommandText = "UPDATE Des_componenti SET Codice = '" & Nom1 & "' WHERE PrimaryKey=" & Iddescomp & ";"
                                                STcmd.ExecuteNonQuery()
                                            End If
                                        End While
                                    End If
                                    ' Each button's reader is closed before the next button's
                                    ' query opens a new one on pconn.
                                    dbDCfabb1.Close()
                                Next bot_

                                ' Schede are ordered by IDSchede, and id_sc keeps counting across
                                ' components, so the first scheda of the second component
                                ' continues from the last code of the first.
                                sSQL3 = "select * from Schede where IDComponente = " & IDCOMP_ & " order by IDSchede"
                                Dim dbSCfound2 As New OleDbCommand(sSQL3, pconn)
                                Dim dbSCfabb2 As OleDbDataReader = dbSCfound2.ExecuteReader
                                If dbSCfabb2.HasRows = True Then
                                    While dbSCfabb2.Read = True
                                        IDSC_ = dbSCfabb2!IDSchede

                                        ProgressBarStampe.PerformStep()
                                        If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then
                                            ProgressBarStampe.Value = 1
                                        End If
                                        id_sc = id_sc + 1

                                        If id_sc < 10 Then
                                            NSc = "Sc-00" & id_sc
                                        ElseIf id_sc < 100 Then
                                            NSc = "Sc-0" & id_sc
                                        Else
                                            NSc = "Sc-" & id_sc
                                        End If

                                        STcmd.CommandText = "UPDATE Schede SET Codice = '" & NSc & "' WHERE IDSchede=" & IDSC_ & ";"
                                        STcmd.ExecuteNonQuery()
                                        If Key_Bit = False And Key_Stampe = False And Key_Trial = False Then
                                            ctr_stampe += 1
                                            If ctr_stampe > 20 Then
                                                Exit Sub
                                            Else
                                                STcmd.CommandText = "UPDATE Schede SET fl_st = " & True & " WHERE IDSchede=" & IDSC_ & ";"
                                                STcmd.ExecuteNonQuery()
                                            End If
                                        Else
                                            STcmd.CommandText = "UPDATE Schede SET fl_st = " & True & " WHERE IDSchede=" & IDSC_ & ";"
                                            STcmd.ExecuteNonQuery()
                                        End If


                                        ' Only slots 1 to 3 of ST1 are visited, so B_anom, B_cont
                                        ' and B_inma rows are numbered; id_tb restarts for each
                                        ' group within each scheda.
                                        For ind_tab = 1 To 3

                                            sSQL5 = "select * from Tab_Bottoni where IDSchede= " & IDSC_ & " and IDBottoni='" & ST1(ind_tab) & "' ORDER by Titolo"
                                            Dim dbTBfound1 As New OleDbCommand(sSQL5, pconn)
                                            Dim dbTBfabb1 As OleDbDataReader = dbTBfound1.ExecuteReader
                                            If dbTBfabb1.HasRows = True Then
                                                id_tb = 0
                                                While dbTBfabb1.Read = True
                                                    IDTB_ = dbTBfabb1!IDTabBot

                                                    ' Prefixes are B_anom to An, B_cont to Cn and B_inma
                                                    ' to In; the second B_cont row of a scheda, by
                                                    ' Titolo order, gets Cn-002.
                                                    Select Case ST1(ind_tab)
                                                        Case "B_anom"
                                                            Re = "An"
                                                        Case "B_cont"
                                                            Re = "Cn"
                                                        Case "B_inma"
                                                            Re = "In"
                                                    End Select
                                                    id_tb = id_tb + 1
                                                    If id_tb < 10 Then
                                                        Nom_tb = Re & "-00" & id_tb
                                                    ElseIf id_tb < 100 Then
                                                        Nom_tb = Re & "-0" & id_tb
                                                    Else
                                                        Nom_tb = Re & "-" & id_tb
                                                    End If
                                                    ' Com_Esci_C is checked once per Tab_Bottoni row;
                                                    ' when it is True, all five open readers are passed
                                                    ' to ChiudiLettori and the numbering ends without
                                                    ' writing this row's code.
                                                    If Com_Esci_C = True Then
                                                        ChiudiLettori(dbTBfabb1, dbSCfabb2, dbSCfabb1, dbSBfabb1, dbFBfabb1)
                                                        Exit Sub
                                                    End If

                                                    STcmd.CommandText = "UPDATE Tab_Bottoni SET Codice = '" & Nom_tb & "' WHERE IDTabBot=" & IDTB_ & ";"
                                                    STcmd.ExecuteNonQuery()
                                                End While
                                            End If
                                            dbTBfabb1.Close()
                                        Next ind_tab

                                    End While
                                End If
                                dbSCfabb2.Close()
                            End While
                        End If
                        dbSCfabb1.Close()

                        ' This runs after every component of the subsystem has added its bot4
                        ' rows, so requisite codes are numbered per subsystem, not per component.
                        Call CreaNumerazioneRequisiti(IDSUB_)


                    End While
                End If
                dbSBfabb1.Close()
            End While
        End If
        ' Exit Sub keeps the normal path from falling through into the error handler.
        dbFBfabb1.Close()
        Exit Sub
Errore: MsgBox(Err.Description) : Resume Next
    End Sub

    ''' <summary>
    ''' Loads this subsystem's Stampa_RP_Schede rows sorted by codice (the copied title) and gives
    ''' each distinct title a Re- code, written back to the Des_componenti row named by KeyID. Equal
    ''' titles share a code: titles A, A, B get Re-001, Re-001, Re-002. The parameter is
    ''' concatenated into the SQL as it is.
    ''' </summary>
    Private Sub CreaNumerazioneRequisiti(ByRef id_idsub)
        Dim sSql As String = "select * from Stampa_RP_Schede where IDTabBot = " & id_idsub & " order by codice"

        Dim dbDAschi As New OleDbDataAdapter(sSql, pconn)
        Dim schi_ds As New DataTable
        Dim schi_Cb As New OleDbCommandBuilder(dbDAschi)
        Dim schi_bs As New BindingSource
        Dim c As Integer = 0
        Dim Num As String = Nothing


        dbDAschi.Fill(schi_ds)
        schi_bs.DataSource = schi_ds
        Try

            ' With no rows, nothing is written.
            If schi_ds.Rows.Count = 0 Then
            Else


                Dim Lastvalue As Object
                Dim i As Object
                ' Lastvalue starts as the first title, so the first row matches it and c is lifted
                ' from 0 to 1; each later change of title adds one.
                Lastvalue = schi_ds.Rows(0).Item("codice")
                For Each schirow As DataRow In schi_ds.Rows
                    i = schirow.Item("codice")
                    ' Rows are sorted by codice, so equal titles are adjacent and a comparison
                    ' with the previous title alone finds every repeat.
                    If i = Lastvalue Then
                        If c = 0 Then c = 1
                    Else
                        Lastvalue = schirow.Item("codice")
                        c = c + 1
                    End If
                    If c < 10 Then
                        Num = "Re-00" & c
                    ElseIf c < 100 Then
                        Num = "Re-0" & c
                    Else
                        Num = "Re-" & c
                    End If

                    ' KeyID holds the Des_componenti PrimaryKey stored by Crea_Numerazione, so the
                    ' code lands on the original description row; STcmd is the command last
                    ' created in Crea_Numerazione.
                    STcmd.CommandText = "UPDATE Des_componenti SET Codice = '" & Num & "' WHERE PrimaryKey=" & schirow.Item("KeyID") & ";"
                    STcmd.ExecuteNonQuery()
                Next
            End If


        Catch ex As Exception
            ' The message is shown and the sub ends; Finally still disposes the adapter, table,
            ' command builder and binding source.
            MsgBox(Err.Description) : Exit Sub
        Finally
            dbDAschi.Dispose()
            schi_bs.Dispose()
            schi_Cb.Dispose()
            schi_ds.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Generates the gen document. It picks the NTC or RTF template according to flstampa_CDS and
    ''' copies it over Opera_Stampa_gen.RTF in MyPath. It records the path in nome_gen and sets
    ''' fl_stampa to gen, then runs Crea_Tabella_GEN and MIANORtfTag on the copy. The other handlers
    ''' follow the same order with their own suffix, path variable and table routine.
    ''' </summary>
    Private Sub cmd_gen_Click()
        On Error GoTo Errore
        ' CreateObject binds late to a registered COM class; if it cannot be created, the handler
        ' jumps to Errore before any file is touched.
        OggettoRTFTag = CreateObject("DLLRTF1.RtfTagProducer")
        If flstampa_CDS = False Then
            NomefileIN = AppPath & "Template\stampaRTF_gen.RTF"
        Else
            NomefileIN = AppPath & "Template\stampaNTC_gen.RTF"
        End If
        Nomefile = MyPath & Opera_Stampa & "_gen.RTF"

        Lab_InStampa.Text = "File in stampa: ... gen.rtf"
        ' DoEvents lets the label repaint before the copy and table work hold the UI thread.
        Application.DoEvents()


        ' FileCopy overwrites an existing output; when that file is held open the copy fails,
        ' which is why the error text asks for the RTF file to be closed.
        FileCopy(NomefileIN, Nomefile)
        nome_gen = Nomefile
        fl_stampa = "gen"
        Call Crea_Tabella_GEN()

        ' MIANORtfTag receives the copied output path, so it works on the new file and never on
        ' the template under AppPath.
        Call MIANORtfTag(Nomefile)

        Lab_gen.Text = MyLeft(Nomefile, 3) & " ... \" & Opera_Stampa & "_gen.RTF"
        Lab_gen.Visible = True

        Exit Sub
Errore:
        ' Unlike the other handlers, this message also shows Err.Description.
        MsgBox(Err.Description & " Chiudere il file RTF prima di rigenerarlo!", MsgBoxStyle.Critical)
    End Sub
    ''' <summary>
    ''' mm variant: template suffix _mm, path kept in nome_man, tag mm and table from
    ''' Crea_Tabella_MM; OggettoRTFTag is released at the end.
    ''' </summary>
    Private Sub cmd_mm_Click()
        On Error GoTo Errore
        OggettoRTFTag = CreateObject("DLLRTF1.RtfTagProducer")
        If flstampa_CDS = False Then
            NomefileIN = AppPath & "Template\stampaRTF_mm.RTF"
        Else
            NomefileIN = AppPath & "Template\stampaNTC_mm.RTF"
        End If
        Nomefile = MyPath & Opera_Stampa & "_mm.RTF"

        Lab_InStampa.Text = "File in stampa: ... mm.rtf"
        Application.DoEvents()
        FileCopy(NomefileIN, Nomefile)
        nome_man = Nomefile
        fl_stampa = "mm"
        Call Crea_Tabella_MM()

        Call MIANORtfTag(Nomefile)

        Lab_mm.Text = MyLeft(Nomefile, 3) & " ... \" & Opera_Stampa & "_mm.RTF"
        Lab_mm.Visible = True

        ' Setting OggettoRTFTag to Nothing drops this form's reference to the COM object once the
        ' file has been written.
        OggettoRTFTag = Nothing
        Application.DoEvents()
        Exit Sub
Errore:
        ' Any failure, including a copy error, shows only the close-file message; the label update
        ' is skipped, so Lab_mm keeps its previous state.
        MsgBox("Chiudere il file RTF prima di rigenerarlo!", MsgBoxStyle.Critical) : Exit Sub
    End Sub
    ''' <summary>
    ''' mu variant: path kept in nome_uso, tag mu and table from Crea_Tabella_MU, with the same
    ''' error handling as mm.
    ''' </summary>
    Private Sub cmd_mu_Click()
        On Error GoTo Errore
        OggettoRTFTag = CreateObject("DLLRTF1.RtfTagProducer")
        If flstampa_CDS = False Then
            NomefileIN = AppPath & "Template\stampaRTF_mu.RTF"
        Else
            NomefileIN = AppPath & "Template\stampaNTC_mu.RTF"
        End If
        Nomefile = MyPath & Opera_Stampa & "_mu.RTF"

        Lab_InStampa.Text = "File in stampa: ... mu.rtf"
        Application.DoEvents()

        FileCopy(NomefileIN, Nomefile)
        nome_uso = Nomefile
        fl_stampa = "mu"
        Call Crea_Tabella_MU()

        Call MIANORtfTag(Nomefile)

        Lab_mu.Text = MyLeft(Nomefile, 3) & " ... \" & Opera_Stampa & "_mu.RTF"
        Lab_mu.Visible = True

        OggettoRTFTag = Nothing
        Application.DoEvents()
        Exit Sub
Errore:
        MsgBox("Chiudere il file RTF prima di rigenerarlo!", MsgBoxStyle.Critical) : Exit Sub
    End Sub
    ''' <summary>
    ''' pc variant: path kept in nome_scon, tag pc and table from Crea_Tabella_PC; its label may be
    ''' shortened.
    ''' </summary>
    Private Sub cmd_pc_Click()
        On Error GoTo Errore
        OggettoRTFTag = CreateObject("DLLRTF1.RtfTagProducer")
        If flstampa_CDS = False Then
            NomefileIN = AppPath & "Template\stampaRTF_pc.RTF"
        Else
            NomefileIN = AppPath & "Template\stampaNTC_pc.RTF"
        End If

        Nomefile = MyPath & Opera_Stampa & "_pc.RTF"

        Lab_InStampa.Text = "File in stampa: ... pc.rtf"
        Application.DoEvents()

        FileCopy(NomefileIN, Nomefile)
        nome_scon = Nomefile
        fl_stampa = "pc"
        Call Crea_Tabella_PC()

        Call MIANORtfTag(Nomefile)

        ' The length test counts Opera_Stampa plus seven characters, so a 14-character name gives
        ' 21 and switches to the shortened label built with MyLeft and MyRight, while a
        ' 13-character name gives 20 and shows the full name.
        If Len(Opera_Stampa & "_pp.RTF") > 20 Then
            Lab_sc.Text = MyLeft(Nomefile, 3) & " ... " & MyRight(Opera_Stampa & "_pc.RTF", 7)
        Else
            Lab_sc.Text = MyLeft(Nomefile, 3) & " ... \" & Opera_Stampa & "_pc.RTF"
        End If
        Lab_sc.Visible = True

        OggettoRTFTag = Nothing
        Application.DoEvents()
        Exit Sub
Errore:
        MsgBox("Chiudere il file RTF prima di rigenerarlo!", MsgBoxStyle.Critical) : Exit Sub
    End Sub

    ''' <summary>
    ''' pi variant: path kept in nome_sint, tag pi and table from Crea_Tabella_PI; its label follows
    ''' the same 20-character rule as pc.
    ''' </summary>
    Private Sub cmd_pi_Click()
        On Error GoTo Errore
        OggettoRTFTag = CreateObject("DLLRTF1.RtfTagProducer")
        If flstampa_CDS = False Then
            NomefileIN = AppPath & "Template\stampaRTF_pi.RTF"
        Else
            NomefileIN = AppPath & "Template\stampaNTC_pi.RTF"
        End If
        Nomefile = MyPath & Opera_Stampa & "_pi.RTF"

        Lab_InStampa.Text = "File in stampa: ... pi.rtf"
        Application.DoEvents()

        FileCopy(NomefileIN, Nomefile)
        nome_sint = Nomefile
        fl_stampa = "pi"
        Call Crea_Tabella_PI()

        Call MIANORtfTag(Nomefile)

        ' Same threshold as in cmd_pc_Click: Opera_Stampa longer than 13 characters selects the
        ' shortened label.
        If Len(Opera_Stampa & "_pp.RTF") > 20 Then
            Lab_si.Text = MyLeft(Nomefile, 3) & " ... " & MyRight(Opera_Stampa & "_pi.RTF", 7)
        Else
            Lab_si.Text = MyLeft(Nomefile, 3) & " ... \" & Opera_Stampa & "_pi.RTF"
        End If
        Lab_si.Visible = True

        OggettoRTFTag = Nothing
        Application.DoEvents()
        Exit Sub
Errore:
        MsgBox("Chiudere il file RTF prima di rigenerarlo!", MsgBoxStyle.Critical) : Exit Sub
    End Sub
    ''' <summary>
    ''' pp variant: path kept in nome_spre, tag pp and table from Crea_Tabella_PP; the label rule
    ''' matches pc and pi.
    ''' </summary>
    Private Sub cmd_pp_Click()
        On Error GoTo Errore
        OggettoRTFTag = CreateObject("DLLRTF1.RtfTagProducer")
        If flstampa_CDS = False Then
            NomefileIN = AppPath & "Template\stampaRTF_pp.RTF"
        Else
            NomefileIN = AppPath & "Template\stampaNTC_pp.RTF"
        End If
        Nomefile = MyPath & Opera_Stampa & "_pp.RTF"
        Lab_InStampa.Text = "File in stampa: ... pp.rtf"
        Application.DoEvents()

        FileCopy(NomefileIN, Nomefile)
        nome_spre = Nomefile
        fl_stampa = "pp"
        Call Crea_Tabella_PP()

        Call MIANORtfTag(Nomefile)

        ' Here the tested name and the displayed name use the same _pp suffix, and the shortened
        ' form keeps only the result of MyRight with a 7-character count.
        If Len(Opera_Stampa & "_pp.RTF") > 20 Then
            Lab_sp.Text = MyLeft(Nomefile, 3) & " ... " & MyRight(Opera_Stampa & "_pp.RTF", 7)
        Else
            Lab_sp.Text = MyLeft(Nomefile, 3) & " ... \" & Opera_Stampa & "_pp.RTF"
        End If
        Lab_sp.Visible = True

        OggettoRTFTag = Nothing
        Application.DoEvents()
        Exit Sub
Errore:
        MsgBox("Chiudere il file RTF prima di rigenerarlo!", MsgBoxStyle.Critical) : Exit Sub
    End Sub

End Class
