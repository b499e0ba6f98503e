' Builds the maintenance cost report by walking buildings, then their subsystems, components and
' cards (Schede), and finally the Tab_Bottoni rows of each card that carry a non-empty Costo. It
' writes one Stampa_Temp row per control (B_cont) and then one per intervention (B_inma), and at
' the end writes a single Stampa_Costi row with the period dates and the formatted CostoMan total.
' All readers stay open in nesting order on the shared pconn connection while inner commands and
' inserts run on it. Setting Com_Esci_C makes the walk stop after the current insert.
Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class frmStampe
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in a fixed order: clear via PulisciTabelle, reset CostoMan, run the nested walk with
    ''' its inserts, then write the totals row. Jumping to chiudi on cancel skips the totals row,
    ''' but the Stampa_Temp rows already inserted stay.
    ''' </summary>
    Private Sub Crea_Tabella_Costi()
        Dim Cerca As String = Nothing, Cerca1 As String = Nothing, Cerca2 As String = Nothing
        Dim cercaSchede As String = Nothing, cercaComp As String = Nothing, IntSubs As String = Nothing
        Dim cercabutt As String = Nothing, tipoman As String = Nothing, intDitta As String = Nothing
        Dim IntProc As String = Nothing, IntcostoI As String = Nothing, volteSubs As Integer, volteComp As Integer
        Dim IntCadenza As String = Nothing, IntTipoSca As String = Nothing, IntScheda As String = Nothing, intNbottone As String = Nothing
        Dim volteSchede As Integer, Periodicita As Integer, Durata As Integer
        Dim CostoT As String = Nothing

        PulisciTabelle()

        ' CostoMan is zeroed here and is only read again at the end. Nothing in this method adds
        ' to it directly, so the total it holds at the end comes from what runs during the walk.
        CostoMan = 0

        'SCORRO TUTTI I FABBRICATI
        Cerca = "select * from Fabbricati order by IDFabbricato"

        ' The building reader rLoc remains open for the whole walk, because its IDOpera is read
        ' again at every insert.
        Dim cmd As New OleDbCommand(Cerca, pconn)
        Dim rLoc As OleDbDataReader = cmd.ExecuteReader()
        While rLoc.Read()
            'SCORRO TUTTI I SUBSISTEMI
            Cerca1 = "select * from Subsistemi where idfabbricato=? and fl_st=true order by IDInserimento"
            Dim cmd1 As New OleDbCommand(Cerca1, pconn)
            cmd1.Parameters.AddWithValue("@idfabbricato", rLoc.Item("IDFabbricato"))
            Dim rLoc1 As OleDbDataReader = cmd1.ExecuteReader()
            ' volteSubs counts subsystems within the current building and is reset only here, not
            ' per component or card. Every row under the building's first subsystem, across all
            ' its components, cards and buttons, gets IDOpera and IDFabbricato; rows under later
            ' subsystems get "". Example: in a building with two subsystems, only the rows of
            ' subsystem 1 carry the building keys, so the building is labelled once per group.
            volteSubs = 0
            While rLoc1.Read()
                IntSubs = rLoc1.Item("Codice")

                volteSubs = volteSubs + 1
                cercaComp = "select * from Componenti where IDSubsistema = ? and fl_st=true order by idinserimento"
                Dim cmd2 As New OleDbCommand(cercaComp, pconn)
                cmd2.Parameters.AddWithValue("@IDSubsistema", rLoc1.Item("IDSubsistema"))
                Dim rLoc2 As OleDbDataReader = cmd2.ExecuteReader()
                volteComp = 0
                ' Whether or not the component query returns rows, rLoc2 is still closed after the
                ' If block.
                If rLoc2.HasRows = True Then
                    While rLoc2.Read()
                        IntcostoI = rLoc2.Item("Codice")

                        volteComp = volteComp + 1
                        cercaSchede = "select * from Schede where IDComponente = ? and fl_st=true order by idinserimento"
                        Dim cmd3 As New OleDbCommand(cercaSchede, pconn)
                        cmd3.Parameters.AddWithValue("@IDComponente", rLoc2.Item("IDComponente"))
                        Dim rLoc3 As OleDbDataReader = cmd3.ExecuteReader()
                        volteSchede = 0
                        While rLoc3.Read()
                            IntScheda = rLoc3.Item("Codice")


                            volteSchede = volteSchede + 1
                            'Prima leggo tutti i controlli aventi IDBottoni=B_cont
                            cercabutt = "select * from Tab_Bottoni where IDBottoni='B_cont' and IDSchede = ? and Costo <> """" order by IDSchede, Titolo"
                            Dim cmd4 As New OleDbCommand(cercabutt, pconn)
                            cmd4.Parameters.AddWithValue("@IDSchede", rLoc3.Item("idschede"))
                            Dim rLoc4 As OleDbDataReader = cmd4.ExecuteReader()
                            Dim Tipo As String, ScadenzaValore As Date
                            While rLoc4.Read()
                                intNbottone = rLoc4.Item("Codice")
                                ' ToString turns a DBNull cadence into "", so the Select Case
                                ' below falls to Case Else for it. ControllaCadenza turns the
                                ' cadence text into the string multiplier IntTipoSca.
                                IntCadenza = rLoc4.Item("Cadenza").ToString
                                IntTipoSca = ControllaCadenza(IntCadenza)
                                ' Periodicita and durata go straight into Integer variables
                                ' outside the Try, so these columns must hold numbers; a DBNull
                                ' here throws and stops the whole method.
                                Periodicita = rLoc4.Item("Periodicita")
                                Durata = rLoc4.Item("durata")
                                CostoT = rLoc4.Item("Costo")
                                ' In Visual Basic, comparing a string with Nothing treats Nothing
                                ' as "", so both an empty Ditta and a DBNull Ditta take the Else
                                ' branch.
                                If rLoc4.Item("Ditta").ToString <> Nothing Then
                                    intDitta = TrovaNome("Tab_Ditte", rLoc4.Item("Ditta"))
                                Else
                                    intDitta = ""
                                End If
                                If rLoc4.Item("Procedura") IsNot DBNull.Value Then
                                    IntProc = TrovaNome("Tab_Controllo", "" & rLoc4.Item("Procedura"))
                                Else
                                    IntProc = ""
                                End If

                                ' Select Case matches text exactly with binary comparison, which
                                ' is why each month spelling is listed on its own. "A guasto" and
                                ' "Quando occorre" are stored as they are. Other cadences become a
                                ' day count written as text.
                                Select Case IntCadenza
                                    Case "A guasto"
                                        Tipo = "A guasto"
                                    Case "Quando occorre"
                                        Tipo = "Quando occorre"
                                    Case "Mesi", "Mese", "mesi", "mese", "MESI", "MESE"
                                        ' Twelve months is written as "365 giorni" instead of 12
                                        ' times the multiplier. For example, if the multiplier
                                        ' were "30", that product would give 360.
                                        If Periodicita = 12 Then
                                            Tipo = "365 giorni"
                                        Else
                                            Tipo = Periodicita * IntTipoSca
                                            Tipo = Tipo + " " + "giorni"
                                        End If
                                    Case Else
                                        Tipo = rLoc4.Item("Periodicita") * IntTipoSca
                                        Tipo = Tipo + " " + "giorni"
                                End Select

                                ' ToString = Nothing is true for both DBNull and an empty value.
                                If rLoc4.Item("Scadenza").ToString = Nothing Then
                                    ' With no due date on the row, the end of the cost period is
                                    ' used.
                                    ScadenzaValore = CostiDataFin.Date
                                Else
                                    ScadenzaValore = rLoc4.Item("Scadenza")
                                End If

                                ' CalcolaCosto receives the parsed cadence, multiplier, period,
                                ' duration, due date and cost text. Its result is stored unchanged
                                ' as CostoTot.
                                tipoman = CalcolaCosto(IntCadenza, IntTipoSca, Periodicita, Durata, ScadenzaValore, CostoT)

                                ' OLE DB placeholders are positional, so the twenty AddWithValue
                                ' calls below must follow the column order of this list exactly;
                                ' the parameter names are ignored.
                                Cerca2 = "INSERT INTO Stampa_Temp ([IDOpera],[IDFabbricato],[nsubsistema],[nomesubsistema],[ncompo],[nomecomponente]," &
                                    "[nscheda],[NomeScheda],[IDBottoni],[NBottone],[titolo],[descrizione],[Procedura],[Ditta],[Periodicita],[Costo]," &
                                    "[Cadenza],[durata],[Scadenza],[CostoTot]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                                ' Only the insert and the progress update are guarded. A failure
                                ' shows the message and the loop moves on to the next button, so
                                ' that row is simply missing from the report.
                                Try
                                    STcmd = New OleDbCommand(Cerca2, pconn)
                                    With STcmd
                                        If volteSubs = 1 Then
                                            .Parameters.AddWithValue("@IDOpera", rLoc.Item("IDOpera"))
                                            .Parameters.AddWithValue("@IDFabbricato", rLoc1.Item("IDFabbricato"))
                                        Else
                                            .Parameters.AddWithValue("@IDOpera", "")
                                            .Parameters.AddWithValue("@IDFabbricato", "")
                                        End If
                                        .Parameters.AddWithValue("@nsubsistema", IntSubs)
                                        .Parameters.AddWithValue("@nomesubsistema", rLoc1.Item("NomeSubsistema"))
                                        .Parameters.AddWithValue("@ncompo", IntcostoI)
                                        .Parameters.AddWithValue("@nomecomponente", rLoc2.Item("NomeComponente"))
                                        .Parameters.AddWithValue("@nscheda", IntScheda)
                                        .Parameters.AddWithValue("@NomeScheda", rLoc3.Item("NomeSchede"))
                                        .Parameters.AddWithValue("@IDBottoni", rLoc4.Item("IDBottoni"))
                                        ' NBottone joins the card code and the button code with a
                                        ' slash. Example: card "S1" with button "5" gives "S1/5".
                                        .Parameters.AddWithValue("@NBottone", IntScheda & "/" & intNbottone)
                                        .Parameters.AddWithValue("@titolo", "Controllo: " & rLoc4.Item("Titolo"))
                                        .Parameters.AddWithValue("@descrizione", rLoc4.Item("Descrizione"))
                                        .Parameters.AddWithValue("@Procedura", IntProc & "")
                                        .Parameters.AddWithValue("@Ditta", intDitta & "")
                                        .Parameters.AddWithValue("@Periodicita", rLoc4.Item("Periodicita"))
                                        .Parameters.AddWithValue("@Costo", rLoc4.Item("Costo"))
                                        .Parameters.AddWithValue("@Cadenza", Tipo)
                                        .Parameters.AddWithValue("@durata", rLoc4.Item("durata"))
                                        .Parameters.AddWithValue("@Scadenza", ScadenzaValore)
                                        .Parameters.AddWithValue("@CostoTot", tipoman)
                                        .ExecuteNonQuery()
                                    End With
                                    ' The total number of rows is not known in advance, so the bar
                                    ' resets to 1 when it reaches Maximum and keeps cycling
                                    ' instead of stopping full.
                                    With ProgressBarStampe
                                        .PerformStep()
                                        If .Value = .Maximum Then
                                            .Value = 1
                                        End If
                                    End With
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                                ' On cancel, every open reader (this one plus the card, component,
                                ' subsystem and building readers) is closed before jumping to
                                ' chiudi, which bypasses the Close calls that would otherwise run.
                                If Com_Esci_C = True Then ChiudiLettori(rLoc4, rLoc3, rLoc2, rLoc1, rLoc) : GoTo chiudi
                            End While
                            ' The control reader is closed before the intervention query for the
                            ' same card is run.
                            rLoc4.Close()

                            'Poi leggo tutti gli interventi aventi IDBottoni=B_inma
                            cercabutt = "select * from Tab_Bottoni where IDBottoni='B_inma' and IDSchede = ? and Costo <> """" order by IDSchede, Titolo"
                            Dim cmd5 As New OleDbCommand(cercabutt, pconn)
                            cmd5.Parameters.AddWithValue("@IDSchede", rLoc3.Item("idschede"))
                            Dim rLoc5 As OleDbDataReader = cmd5.ExecuteReader()
                            While rLoc5.Read()
                                intNbottone = rLoc5.Item("Codice")
                                IntCadenza = "" & rLoc5.Item("Cadenza")
                                IntTipoSca = ControllaCadenza(IntCadenza)
                                Periodicita = rLoc5.Item("Periodicita")
                                Durata = rLoc5.Item("durata")
                                CostoT = rLoc5.Item("Costo")
                                If rLoc5.Item("Ditta").ToString <> Nothing Then
                                    intDitta = TrovaNome("Tab_Ditte", rLoc5.Item("Ditta"))
                                Else
                                    intDitta = ""
                                End If
                                If rLoc5.Item("Procedura") IsNot DBNull.Value Then
                                    IntProc = TrovaNome("Tab_Controllo", "" & rLoc5.Item("Procedura"))
                                Else
                                    IntProc = ""
                                End If

                                Select Case IntCadenza
                                    Case "A guasto"
                                        Tipo = "A guasto"
                                    Case "Quando occorre"
                                        Tipo = "Quando occorre"
                                    Case "Mesi", "Mese", "mesi", "mese", "MESI", "MESE"
                                        If Periodicita = 12 Then
                                            Tipo = "365 giorni"
                                        Else
                                            Tipo = Periodicita * IntTipoSca
                                            Tipo = Tipo + " " + "giorni"
                                        End If
                                    Case Else
                                        ' When ControllaCadenza gives an empty multiplier, Tipo
                                        ' becomes "0" with no " giorni" suffix, so no
                                        ' multiplication is attempted on empty text.
                                        If IntTipoSca.ToString <> Nothing Then
                                            Tipo = rLoc5.Item("Periodicita") * IntTipoSca
                                            Tipo = Tipo + " " + "giorni"
                                        Else
                                            Tipo = "0"
                                        End If
                                End Select

                                ' A missing due date falls back to the end of the cost period, as
                                ' for controls.
                                If rLoc5.Item("Scadenza").ToString = Nothing Then
                                    ScadenzaValore = CostiDataFin.Date
                                Else
                                    ScadenzaValore = rLoc5.Item("Scadenza")
                                End If

                                tipoman = CalcolaCosto(IntCadenza, IntTipoSca, Periodicita, Durata, ScadenzaValore, CostoT)

                                Cerca2 = "INSERT INTO Stampa_Temp ([IDOpera],[IDFabbricato],[nsubsistema],[nomesubsistema],[ncompo],[nomecomponente]," &
                                    "[nscheda],[NomeScheda],[IDBottoni],[NBottone],[titolo],[descrizione],[Procedura],[Ditta],[Periodicita],[Costo]," &
                                    "[Cadenza],[durata],[Scadenza],[CostoTot]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                                Try
                                    STcmd = New OleDbCommand(Cerca2, pconn)
                                    With STcmd
                                        If volteSubs = 1 Then
                                            .Parameters.AddWithValue("@IDOpera", rLoc.Item("IDOpera"))
                                            .Parameters.AddWithValue("@IDFabbricato", rLoc1.Item("IDFabbricato"))
                                        Else
                                            .Parameters.AddWithValue("@IDOpera", "")
                                            .Parameters.AddWithValue("@IDFabbricato", "")
                                        End If
                                        .Parameters.AddWithValue("@nsubsistema", IntSubs)
                                        .Parameters.AddWithValue("@nomesubsistema", rLoc1.Item("NomeSubsistema"))
                                        .Parameters.AddWithValue("@ncompo", IntcostoI)
                                        .Parameters.AddWithValue("@nomecomponente", rLoc2.Item("NomeComponente"))
                                        .Parameters.AddWithValue("@nscheda", IntScheda)
                                        .Parameters.AddWithValue("@NomeScheda", rLoc3.Item("NomeSchede"))
                                        .Parameters.AddWithValue("@IDBottoni", rLoc5.Item("IDBottoni"))
                                        .Parameters.AddWithValue("@NBottone", IntScheda & "/" & intNbottone)
                                        .Parameters.AddWithValue("@titolo", "Intervento: " & rLoc5.Item("Titolo"))
                                        .Parameters.AddWithValue("@descrizione", rLoc5.Item("Descrizione"))
                                        .Parameters.AddWithValue("@Procedura", IntProc & "")
                                        .Parameters.AddWithValue("@Ditta", intDitta & "")
                                        .Parameters.AddWithValue("@Periodicita", rLoc5.Item("Periodicita"))
                                        .Parameters.AddWithValue("@Costo", rLoc5.Item("Costo"))
                                        .Parameters.AddWithValue("@Cadenza", Tipo)
                                        .Parameters.AddWithValue("@durata", rLoc5.Item("durata"))
                                        .Parameters.AddWithValue("@Scadenza", ScadenzaValore)
                                        .Parameters.AddWithValue("@CostoTot", tipoman)
                                        .ExecuteNonQuery()
                                    End With
                                    With ProgressBarStampe
                                        .PerformStep()
                                        If .Value = .Maximum Then
                                            .Value = 1
                                        End If
                                    End With
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                                ' Same cancel path as for controls, closing the intervention
                                ' reader in place of the control reader.
                                If Com_Esci_C = True Then ChiudiLettori(rLoc5, rLoc3, rLoc2, rLoc1, rLoc) : GoTo chiudi
                            End While
                            rLoc5.Close()
                        End While
                        ' Each card reader is closed before the next component row is read.
                        rLoc3.Close()
                    End While
                End If
                rLoc2.Close()
            End While
            rLoc1.Close()
        End While
        rLoc.Close()
        'Scrivo il costo totale annuo manutenzione
        Dim costoPulito As String = CostoMan.ToString("N2")

        Cerca2 = "INSERT INTO Stampa_Costi ([DataIn],[DataFin],[CostoTotale]) VALUES (?,?,?)"

        ' This insert runs only when the walk finishes without a cancel. A failure shows the
        ' message and leaves no totals row.
        Try
            STcmd = New OleDbCommand(Cerca2, pconn)
            With STcmd
                ' The dates are written as fixed dd/MM/yyyy text with the invariant culture, so
                ' the stored strings do not depend on the machine's locale, unlike the total.
                .Parameters.AddWithValue("@DataIn", CostiDataIn.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
                .Parameters.AddWithValue("@DataFin", CostiDataFin.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
                .Parameters.AddWithValue("@CostoTotale", costoPulito)
                .ExecuteNonQuery()
            End With
            With ProgressBarStampe
                .PerformStep()
                If .Value = .Maximum Then
                    .Value = 1
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
' Reached either after the totals insert or directly from a cancel; nothing follows it, so the
' method ends here in both cases.
chiudi:

    End Sub

End Class
