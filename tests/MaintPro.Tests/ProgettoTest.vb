Imports System.Reflection
Imports Mono.Data.Sqlite

''' <summary>
''' Project data, people, deadlines and the Gantt chart: the Anagrafica and Progetto windows and
''' Archivi > Soggetti on a new project, each opened through its menu item. A drop and a node click raise
''' the controls' own events.
''' </summary>
Public Class ProgettoTest

    ' A card with a control every 6 months from 15 March 2025 (gg/mm/aaaa, as the date boxes take it) lasting
    ' 2 days, an anomaly, and a card with a yearly intervention without a date and a control on failure.
    Private Shared ReadOnly Schede As String =
        "INSERT INTO Schede (IDSchede, IDFabbricato, IDComponente, NomeSchede) VALUES (1, 1, 1, 'Pilastro'), (2, 1, 1, 'Caldaia');" &
        "INSERT INTO Tab_Bottoni (IDSchede, IDBottoni, titolo, Durata, Periodicita, Cadenza, Scadenza) VALUES " &
        "(1, 'B_cont', 'Controllo fessure', 2, 6, 'Mesi', '15/03/2025'), (1, 'B_anom', 'Fessure', 0, 0, NULL, NULL), " &
        "(2, 'B_inma', 'Pulizia', 1, 1, 'Anni', NULL), (2, 'B_cont', 'Perdite', NULL, NULL, 'A guasto', NULL)"

    ''' <summary>
    ''' Returns the first column of the first row as text, so a COUNT(*) is compared as "5" rather
    ''' than 5. A query that returns no rows throws at Rows(0), which is why the queries passed to
    ''' it are aggregates or match exactly one row.
    ''' </summary>
    Private Shared Function Valore(file As String, sql As String) As String
        Return Ambiente.Righe(file, sql).Rows(0)(0).ToString()
    End Function

    ''' <summary>
    ''' Returns the first open MDI child of type T. If the menu click did not open that window,
    ''' First throws and the test fails here rather than at a later assert.
    ''' </summary>
    Private Shared Function Figlia(Of T As Form)(amb As Ambiente) As T
        Return amb.Principale.MdiChildren.OfType(Of T)().First()
    End Function

    ''' <summary>
    ''' Calls the control's protected On... method through reflection, picking the overload whose
    ''' single parameter is exactly the runtime type of e. The control's own handlers then run as if
    ''' Windows had sent the event. If no such overload exists, GetMethod returns Nothing and the
    ''' Invoke call throws.
    ''' </summary>
    Private Shared Sub Solleva(c As Control, metodo As String, e As EventArgs)
        c.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Types into a grid cell as a user does, leaving the cell in edit.</summary>
    Private Shared Sub Scrive(griglia As DataGridView, riga As Integer, testo As String)
        ' The grid must have focus and a current cell before BeginEdit, which only edits the
        ' current cell.
        griglia.Focus()
        griglia.CurrentCell = griglia.Rows(riga).Cells("Risposta")
        griglia.BeginEdit(True)
        ' The text goes only into the editing control and not into the cell's Value. Tests that
        ' use this helper therefore check that closing the window commits the pending edit.
        ' EditingControl is Nothing if BeginEdit did not start, for example on a read-only cell.
        griglia.EditingControl.Text = testo
    End Sub

    <Fact>
    Public Sub DatiGenerali_SalvaSulPrimoFabbricato()
        Using amb As New Ambiente()
            amb.Principale.TSMAnagraficaDatiGenerali.PerformClick()
            Dim f = Figlia(Of frmGenerale)(amb)
            ' A height above zero shows that the rich text box is laid out with a visible size
            ' when the window opens.
            Assert.True(f.RTBOpera.Height > 0)
            f.TBCitta.Text = "Trento"
            f.RTBOpera.Text = "Villa Rossi"
            f.TSButtonEsci.PerformClick()
            ' Closing with Esci is the only save step in this test, so the values are read
            ' straight from the first building's row.
            Dim r = Ambiente.Righe(amb.FileProgetto, "SELECT citta, Topera FROM Fabbricati WHERE IDFabbricato = 1").Rows(0)
            Assert.Equal("Trento", r("citta"))
            Assert.Equal("Villa Rossi", r("Topera"))
        End Using
    End Sub

    <Fact>
    Public Sub Fabbricati_LePagineHannoLeDomandeELeRisposteSalvate()
        Using amb As New Ambiente()
            amb.Principale.TSMAnagraficaFabbricati.PerformClick()
            Dim f = Figlia(Of frmFabbricati)(amb)
            Assert.Equal("Denominazione del fabbricato", f.DGViewFab.Rows(0).Cells("Domanda").Value)
            f.DGViewFab.Rows(0).Cells("Risposta").Value = "Villa"
            ' The building count is set before moving to tab index 2, which is the third tab and
            ' holds the ISTAT code, the acquisition date and the DGVFab grid.
            f.NumTotale.Value = 2
            f.TabControlFab.SelectedIndex = 2
            f.TBIstatFab.Text = "022205"
            ' The acquisition date picked with the calendar button beside its box.
            f.DateTimePickerFab.Value = New Date(2025, 3, 15)
            Scrive(f.DGVFab, 1, "123")
            f.TabControlFab.SelectedIndex = 6
            ' Tab index 6 is the seventh tab. The pertinence grid must already hold three rows
            ' without any input.
            Assert.Equal(3, f.DGVPertinenza.Rows.Count)
            f.TSButtonEsci.PerformClick()

            Dim p = amb.FileProgetto
            Assert.Equal("Villa", Valore(p, "SELECT Risposta FROM Anagrafica WHERE IDFabbricato = 1 AND IDUnita = 1 AND IDPagina = 'P_dage' AND Domanda = 'Denominazione del fabbricato'"))
            ' Unit 2 of page P_dage gets the same five question rows that DGViewFab shows for unit
            ' 1. The add-row test expects six rows only after TSButtonNew.
            Assert.Equal("5", Valore(p, "SELECT COUNT(*) FROM Anagrafica WHERE IDFabbricato = 1 AND IDUnita = 2 AND IDPagina = 'P_dage'"))
            Assert.Equal("123", Valore(p, "SELECT Risposta FROM Anagrafica WHERE IDFabbricato = 1 AND IDFabbr = 1 AND IDUnita = 1 AND IDPagina = 'P_immo' AND Domanda = 'Particella'"))
            ' The three columns are joined with "|". The date comes back as dd/MM/yyyy text, the
            ' same form the date boxes take.
            Assert.Equal("2|022205|15/03/2025", String.Join("|", Ambiente.Righe(p, "SELECT numfabbr, f_istat, f_acquisizione FROM Fabbricati WHERE IDFabbricato = 1").Rows(0).ItemArray))

            ' Opened again, the pages keep their rows: none is made twice.
            Dim righe = Valore(p, "SELECT COUNT(*) FROM Anagrafica")
            ' The window is reopened and the same tab visited again, so any code that creates page
            ' rows runs a second time.
            amb.Principale.TSMAnagraficaFabbricati.PerformClick()
            f = Figlia(Of frmFabbricati)(amb)
            f.TabControlFab.SelectedIndex = 2
            f.TSButtonEsci.PerformClick()
            Assert.Equal(righe, Valore(p, "SELECT COUNT(*) FROM Anagrafica"))
        End Using
    End Sub

    <Fact>
    Public Sub Fabbricati_IlNumeroDiUnitaDelFabbricatoESalvato()
        Using amb As New Ambiente()
            amb.Principale.TSMAnagraficaFabbricati.PerformClick()
            Dim f = Figlia(Of frmFabbricati)(amb)
            f.NumTotale.Value = 2
            f.TabControlFab.SelectedIndex = 2
            ' The unit count is set for the first building, then CBFab switches to the second
            ' building before its own count is set, so each value must be kept for its own
            ' building.
            f.NumericUpDownUni.Value = 3
            f.CBFab.SelectedIndex = 1
            f.NumericUpDownUni.Value = 2
            f.TSButtonEsci.PerformClick()
            ' Tab_Unita keys buildings as text '1' and '2'. The inner ORDER BY puts them in order
            ' before group_concat joins them as "id:units".
            Assert.Equal("1:3 2:2", Valore(amb.FileProgetto, "SELECT group_concat(IDNumfabbr || ':' || Numunita, ' ') FROM (SELECT * FROM Tab_Unita WHERE IDNumfabbr IN ('1', '2') ORDER BY IDNumfabbr)"))
        End Using
    End Sub

    <Fact>
    Public Sub Fabbricati_ElencaIFabbricatiDelProgettoEUnoSeIlNumeroManca()
        Using amb As New Ambiente()
            ' The imports (ACR, Revit, keynotes) write the Fabbricati row with no count.
            For Each numero In {"NULL", "2"}
                Ambiente.Esegue(amb.FileProgetto, "UPDATE Fabbricati SET numfabbr = " & numero & " WHERE IDFabbricato = 1")
                amb.Principale.TSMAnagraficaFabbricati.PerformClick()
                Dim f = Figlia(Of frmFabbricati)(amb)
                ' Each pass closes the window, so the next pass reopens it with the new count.
                ' NULL gives "1: 1" (one building, listed once), and 2 gives "2: 1|2".
                Assert.Equal(If(numero = "2", "2: 1|2", "1: 1"), f.NumTotale.Text & ": " & String.Join("|", f.ComboBoxFab.Items.Cast(Of String)))
                f.TSButtonEsci.PerformClick()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Fabbricati_OgniLinguettaEInteraNellaSuaRiga()
        Using amb As New Ambiente()
            amb.Principale.TSMAnagraficaFabbricati.PerformClick()
            Dim t = Figlia(Of frmFabbricati)(amb).TabControlFab
            ' For each tab, the width it can show is its rectangle clipped at the control's right
            ' edge. For example, a tab from X 300 to Right 380 on a control 350 wide shows 50
            ' pixels, so a title measuring 60 is listed as cut.
            Dim corte = Enumerable.Range(0, t.TabCount).Where(Function(i) Math.Min(t.GetTabRect(i).Right, t.Width) - t.GetTabRect(i).X < TextRenderer.MeasureText(t.TabPages(i).Text, t.Font).Width)
            ' Asserting on the titles rather than a count makes a failure name each cut tab.
            Assert.Empty(corte.Select(Function(i) t.TabPages(i).Text))
        End Using
    End Sub

    <Fact>
    Public Sub Fabbricati_AggiungiECancellaUnaRiga()
        Using amb As New Ambiente()
            amb.Principale.TSMAnagraficaFabbricati.PerformClick()
            Dim f = Figlia(Of frmFabbricati)(amb)
            f.TSButtonNew.PerformClick()
            ' Six rows after TSButtonNew: the five questions plus the new empty row at index 5.
            Assert.Equal(6, f.DGViewFab.Rows.Count)
            Scrive(f.DGViewFab, 5, "Note")
            f.DGViewFab.Rows(0).Selected = True
            f.TSButtonDel.PerformClick()
            f.TSButtonEsci.PerformClick()
            ' Four questions left, the first gone, and the added row with its answer.
            Dim p = amb.FileProgetto
            ' COUNT(Domanda) skips NULLs and group_concat skips NULL answers. So "4|Note" means
            ' the added row has no question, and no other row on the page has an answer.
            Assert.Equal("4|Note", String.Join("|", Ambiente.Righe(p, "SELECT COUNT(Domanda), group_concat(Risposta) FROM Anagrafica WHERE IDFabbricato = 1 AND IDUnita = 1 AND IDPagina = 'P_dage'").Rows(0).ItemArray))
            Assert.Equal("0", Valore(p, "SELECT COUNT(*) FROM Anagrafica WHERE IDFabbricato = 1 AND Domanda = 'Denominazione del fabbricato'"))
        End Using
    End Sub

    <Fact>
    Public Sub GestioneSoggetti_AggiungeUnaPersonaLAssegnaELaRimuove()
        Using amb As New Ambiente()
            Ambiente.Esegue(amb.FileProgetto, "INSERT INTO Persone (IDPersona, cognome, nome) VALUES (1, 'Rossi', 'Mario')")
            amb.Principale.TSMProGestioneSoggetti.PerformClick()
            Dim f = Figlia(Of frmGesSoggetti)(amb)
            ' When the new-person window opens modally, the action types the surname "Verdi" and
            ' closes it, all inside the Modali timer tick.
            Using m As New Modali(New Action(Of Form)(Sub(d)
                                                          CType(d, frmTABSoggetti).TBCognome.Text = "Verdi"
                                                          d.Close()
                                                      End Sub))
                f.TSBAddSogg.PerformClick()
            End Using
            ' "Verdi " ends with a space because each item shows the surname, a space and the
            ' first name, which was left empty.
            Assert.Equal("Rossi Mario|Verdi ", String.Join("|", f.LVSog.Items.Cast(Of ListViewItem).Select(Function(i) i.Text)))

            f.LVSog.Items(1).Selected = True
            ' The fifth child of the root node is the role that this test expects stored as
            ' 'prog'.
            Dim progettista = f.TVProf.Nodes(0).Nodes(4)
            ' DragEventArgs carries screen coordinates, so a point a few pixels inside the node's
            ' bounds is converted from tree coordinates.
            Dim punto = f.TVProf.PointToScreen(New Drawing.Point(progettista.Bounds.X + 5, progettista.Bounds.Y + 3))
            Solleva(f.TVProf, "OnDragDrop", New DragEventArgs(New DataObject(f.LVSog.SelectedItems), 0, punto.X, punto.Y, DragDropEffects.Move, DragDropEffects.Move))
            ' IDPersona 2 is the person just added, since Rossi already holds ID 1.
            Assert.Equal("prog|2", String.Join("|", Ambiente.Righe(amb.FileProgetto, "SELECT IDSoggetti, IDPersona FROM Tab_Soggetti").Rows(0).ItemArray))

            ' The assigned person appears as the first child of the role node, and it is both
            ' clicked through the control's event and made the selected node before TSBDel.
            Dim nodo = progettista.Nodes(0)
            Solleva(f.TVProf, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(nodo, MouseButtons.Left, 1, 0, 0))
            f.TVProf.SelectedNode = nodo
            f.TSBDel.PerformClick()
            f.TSBEsci.PerformClick()
            Assert.Equal("0", Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Tab_Soggetti"))
        End Using
    End Sub

    <Fact>
    Public Sub GestioneSoggetti_UnaPersonaAggiuntaVuotaNonResta()
        Using amb As New Ambiente()
            Ambiente.Esegue(amb.FileProgetto, "INSERT INTO Persone (IDPersona, cognome, nome) VALUES (1, 'Rossi', 'Mario')")
            amb.Principale.TSMProGestioneSoggetti.PerformClick()
            Dim f = Figlia(Of frmGesSoggetti)(amb)
            ' Leaving the new-person window with Esci, without typing anything, must not add a
            ' person.
            Using m As New Modali(New Action(Of Form)(Sub(d) CType(d, frmTABSoggetti).TSBEsci.PerformClick()))
                f.TSBAddSogg.PerformClick()
            End Using
            Assert.Equal("Rossi Mario", String.Join("|", f.LVSog.Items.Cast(Of ListViewItem).Select(Function(i) i.Text)))
            f.TSBEsci.PerformClick()
            amb.Principale.TSMArchiviSoggetti.PerformClick()
            Dim s = Figlia(Of frmTABSoggetti)(amb)
            ' Archivi > Soggetti must open on Rossi and report a total of 1, so no empty person
            ' was saved.
            Assert.Equal("Rossi|1", s.TBCognome.Text & "|" & s.LabelSoggettiTot.Text)
            s.TSBEsci.PerformClick()
            Assert.Equal("1", Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Persone"))
        End Using
    End Sub

    <Fact>
    Public Sub Soggetti_NuovoImportaECancellaConISuoiRuoli()
        Using amb As New Ambiente()
            Dim altro = Path.Combine(amb.Cartella, "Altro.mnp")
            ' The second project is copied from the default template and then given its own
            ' person, Neri, for the import.
            File.Copy(AppPath & "template/default.set", altro)
            Ambiente.Esegue(altro, "INSERT INTO Persone (cognome, nome, citta) VALUES ('Neri', 'Paolo', 'Rovereto')")
            ' Bianchi (ID 1) holds the roles comm and dire, while prog belongs to person 2, so
            ' deleting Bianchi should leave only prog.
            Ambiente.Esegue(amb.FileProgetto, "INSERT INTO Persone (IDPersona, cognome) VALUES (1, 'Bianchi');" &
                   "INSERT INTO Tab_Soggetti (IDSoggetti, IDPersona) VALUES ('comm', 1), ('dire', 1), ('prog', 2)")
            amb.Principale.TSMArchiviSoggetti.PerformClick()
            Dim f = Figlia(Of frmTABSoggetti)(amb)
            Assert.True(f.TBCognome.Width > 0)
            f.TSBAdd.PerformClick()
            f.TBCognome.Text = "Rossi"
            f.TBCitta.Text = "Trento"
            f.CheckBoxEnte.Checked = True
            ' A person added and deleted before the window closes is not kept.
            f.TSBAdd.PerformClick()
            f.TBCognome.Text = "Gialli"
            ' DialogResult.Yes answers the delete confirmation for Gialli.
            Using m As New Modali(DialogResult.Yes)
                f.TSBDel.PerformClick()
            End Using
            ' The path is typed into the file dialog's name box and the dialog's accept button is
            ' clicked.
            Using m As New Modali(altro)
                f.TSBImporta.PerformClick()
            End Using
            f.TSBPrimo.PerformClick()
            Assert.Equal("Bianchi", f.TBCognome.Text)
            Using m As New Modali(DialogResult.Yes)
                f.TSBDel.PerformClick()
            End Using
            f.TSBEsci.PerformClick()

            ' Bianchi and Gialli are gone, Rossi was saved with its city, and Neri arrived by
            ' import with Rovereto.
            Assert.Equal("Neri Rovereto|Rossi Trento", String.Join("|", Ambiente.Righe(amb.FileProgetto, "SELECT cognome || ' ' || citta FROM Persone ORDER BY cognome").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
            Assert.Equal("prog", Valore(amb.FileProgetto, "SELECT group_concat(IDSoggetti) FROM Tab_Soggetti"))
            ' Only Rossi was marked with CheckBoxEnte, so only Rossi has giuridica set.
            Assert.Equal("Rossi", Valore(amb.FileProgetto, "SELECT group_concat(cognome) FROM Persone WHERE giuridica"))
        End Using
    End Sub

    <Fact>
    Public Sub Scadenze_DaiControlliEDagliInterventiDelleSchede()
        Using amb As New Ambiente()
            Ambiente.Esegue(amb.FileProgetto, Schede)
            ' The list is opened twice and shows three rows both times. So reopening adds no rows,
            ' and the anomaly button never appears among the deadlines.
            For volta = 1 To 2
                amb.Principale.TSMProScadenze.PerformClick()
                Dim f = Figlia(Of frmScadenze)(amb)
                Assert.Equal(3, f.DGVScadenze.Rows.Count)
                f.TSBEsci.PerformClick()
            Next
            Dim oggi = Today.ToShortDateString()
            ' Worked rows: Controllo fessure starts on 15/03/2025 and, lasting 2 days, ends on
            ' 17/03/2025, with 6 Mesi giving 180. Pulizia has no date, so it starts today, ends
            ' tomorrow, and 1 Anni gives 365. Perdite, on failure with NULL values, gives today,
            ' today, 0 and 0. The literal dates assume a short-date format of dd/MM/yyyy.
            Assert.Equal({"Caldaia|Controllo|Perdite|" & oggi & "|" & oggi & "|0|0",
                          "Caldaia|Intervento|Pulizia|" & oggi & "|" & Today.AddDays(1).ToShortDateString() & "|1|365",
                          "Pilastro|Controllo|Controllo fessure|15/03/2025|17/03/2025|2|180"},
                         Ambiente.Righe(amb.FileProgetto, "SELECT * FROM Scadenze").Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)))
        End Using
    End Sub

    <Fact>
    Public Sub Scadenze_UnaScadenzaCheNonEUnaDataContaComeOggi()
        Using amb As New Ambiente()
            ' Schede ends inside a VALUES list, so the added text appends a fifth button to the
            ' same INSERT.
            Ambiente.Esegue(amb.FileProgetto, Schede & ", (2, 'B_cont', 'Tenuta', 1, 1, 'Anni', '31/02/2025')")
            amb.Principale.TSMProScadenze.PerformClick()
            Assert.Equal(4, Figlia(Of frmScadenze)(amb).DGVScadenze.Rows.Count)
            Figlia(Of frmScadenze)(amb).TSBEsci.PerformClick()
            Assert.Equal(Today.ToShortDateString(), Valore(amb.FileProgetto, "SELECT DataInizio FROM Scadenze WHERE Titolo = 'Tenuta'"))
        End Using
    End Sub

    <Fact>
    Public Sub Gantt_SenzaAnnoChiudeEConLAnnoScriveIlFileDelleScadenze()
        Using amb As New Ambiente()
            Ambiente.Esegue(amb.FileProgetto, Schede)
            Dim gantt = Path.Combine(amb.Cartella, "1.GNT")
            Dim aperto = Function() Application.OpenForms.OfType(Of frmGantt)().Any(Function(g) Not g.IsDisposed)
            ' Cancel on the year box must close the Gantt window without writing the 1.GNT file.
            Using m As New Modali(DialogResult.Cancel)
                amb.Principale.TSMProGantt.PerformClick()
            End Using
            Assert.False(aperto())
            Assert.False(File.Exists(gantt))

            ' "2030" is typed into the year box and confirmed, with OK if the box has no accept
            ' button.
            Using m As New Modali("2030")
                amb.Principale.TSMProGantt.PerformClick()
            End Using
            ' The message loop is pumped for up to 5 seconds until no undisposed Gantt window is
            ' left.
            Modali.Attende(Function() Not aperto())
            Assert.False(aperto())
            Dim righe = File.ReadAllLines(gantt)
            Assert.Equal("AnnoFinale" & vbTab & "2030", righe(0))
            ' Four lines: the AnnoFinale header and one line for each of the three deadlines.
            Assert.Equal(4, righe.Length)
            Assert.Contains("Pilastro" & vbTab & "0" & vbTab & "0" & vbTab & "15/03/2025" & vbTab & "17/03/2025" & vbTab & "2" & vbTab & "180" & vbTab & "Controllo" & vbTab & "Controllo fessure", righe)
        End Using
    End Sub

End Class
