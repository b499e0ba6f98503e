Imports Mono.Data.Sqlite

''' <summary>
''' Project data, people, deadlines and the Gantt chart (issue 7): the Anagrafica and Progetto windows on a
''' new project, opened through their menu items.
''' </summary>
Public Class ProgettoTest

    Private Shared Sub Esegue(file As String, sql As String)
        Using conn As New SqliteConnection("Data Source=" & file), cmd As New SqliteCommand(sql, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function Figlia(Of T As Form)(amb As Ambiente) As T
        Return amb.Principale.MdiChildren.OfType(Of T)().First()
    End Function

    <Fact>
    Public Sub DatiGenerali_SalvaSulPrimoFabbricato()
        Using amb As New Ambiente()
            amb.Principale.TSMAnagraficaDatiGenerali.PerformClick()
            Dim f = Figlia(Of frmGenerale)(amb)
            f.TBCitta.Text = "Trento"
            f.RTBOpera.Text = "Villa Rossi"
            f.TSButtonEsci.PerformClick()
            Dim r = Ambiente.Righe(amb.FileProgetto, "SELECT citta, Topera FROM Fabbricati WHERE IDFabbricato = 1").Rows(0)
            Assert.Equal("Trento", r("citta"))
            Assert.Equal("Villa Rossi", r("Topera"))
        End Using
    End Sub

    <Fact>
    Public Sub Fabbricati_Esplora2()
        Using amb As New Ambiente()
            amb.Principale.TSMAnagraficaFabbricati.PerformClick()
            Dim f = Figlia(Of frmFabbricati)(amb)
            Console.WriteLine("ter " & f.NumericUpDownTer.Value & " per " & f.NumericUpDownPer.Value & " CBT " & f.CBTerreno.Items.Count & " CBP " & f.CBPer.Items.Count)
            f.TabControlFab.SelectedIndex = 6
            Console.WriteLine("tab7 griglia: " & f.DGVPertinenza.Rows.Count & " CBPer " & f.CBPer.Items.Count & " " & f.NumericUpDownPer.Text)
            f.TabControlFab.SelectedIndex = 3
            Console.WriteLine("tab4 griglia: " & f.DGVTerreno.Rows.Count & " CBTerreno " & f.CBTerreno.Items.Count & " " & f.NumericUpDownTer.Text)
            f.TabControlFab.SelectedIndex = 6
            Console.WriteLine("tab7 griglia: " & f.DGVPertinenza.Rows.Count & " CBPer " & f.CBPer.Items.Count & " " & f.NumericUpDownPer.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Fabbricati_Esplora()
        Using amb As New Ambiente()
            amb.Principale.TSMAnagraficaFabbricati.PerformClick()
            Dim f = Figlia(Of frmFabbricati)(amb)
            f.DGViewFab.Rows(0).Cells("Risposta").Value = "Prima"
            f.NumTotale.Value = 2
            Console.WriteLine("griglia dopo conta: " & f.DGViewFab.Rows.Count & " " & f.ComboBoxFab.Text)
            f.DGViewFab.Rows(1).Cells("Risposta").Value = "Dopo"
            f.TabControlFab.SelectedIndex = 2
            Console.WriteLine("tab3 griglia: " & f.DGVFab.Rows.Count & " CBFab " & f.CBFab.Items.Count & " CBUni " & f.CBUni.Items.Count)
            f.TBIstatFab.Text = "022205"
            f.NumericUpDownUni.Value = 3
            Console.WriteLine("tab3 dopo uni: " & f.DGVFab.Rows.Count & " CBUni " & f.CBUni.Items.Count & " " & f.NumericUpDownUni.Value)
            f.TabControlFab.SelectedIndex = 3
            Console.WriteLine("tab4 griglia: " & f.DGVTerreno.Rows.Count & " CBTerreno " & f.CBTerreno.Items.Count)
            f.TBIstatTer.Text = "T1"
            f.NumericUpDownTer.Value = 2
            Console.WriteLine("tab4 dopo: " & f.DGVTerreno.Rows.Count & " CBTerreno " & f.CBTerreno.Items.Count & " " & f.NumericUpDownTer.Value)
            f.TabControlFab.SelectedIndex = 4
            Console.WriteLine("tab5 griglia: " & f.DGVUnita.Rows.Count & " CBUnita " & f.CBUnita.Items.Count)
            f.TabControlFab.SelectedIndex = 5
            Console.WriteLine("tab6 griglia: " & f.DGVConsistenza.Rows.Count)
            f.TabControlFab.SelectedIndex = 6
            Console.WriteLine("tab7 griglia: " & f.DGVPertinenza.Rows.Count & " CBPer " & f.CBPer.Items.Count)
            f.NumericUpDownPer.Value = 2
            Console.WriteLine("tab7 dopo: " & f.DGVPertinenza.Rows.Count & " CBPer " & f.CBPer.Items.Count)
            f.TabControlFab.SelectedIndex = 7
            Console.WriteLine("tab8 griglia: " & f.DGVLocalizzazione.Rows.Count)
            f.TabControlFab.SelectedIndex = 0
            f.NumTotale.Value = 1
            f.TSButtonNew.PerformClick()
            Console.WriteLine("griglia dopo Aggiungi: " & f.DGViewFab.Rows.Count)
            f.TSButtonEsci.PerformClick()
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT * FROM Anagrafica WHERE IDTabPagina > 28 AND (Risposta IS NOT NULL OR Domanda IS NULL)").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT IDPagina, IDFabbr, COUNT(*), COUNT(DISTINCT IDUnita) FROM Anagrafica GROUP BY IDPagina, IDFabbr").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT IDFabbricato, numfabbr, f_istat, t_istat, numterreni, numpertin FROM Fabbricati").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT * FROM Tab_Unita WHERE Numunita <> 1").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
        End Using
    End Sub

    Private Shared Sub Solleva(c As Control, metodo As String, e As EventArgs)
        c.GetType().GetMethod(metodo, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    <Fact>
    Public Sub GestioneSoggetti_Esplora()
        Using amb As New Ambiente()
            Esegue(amb.FileProgetto, "INSERT INTO Persone (IDPersona, cognome, nome) VALUES (1, 'Rossi', 'Mario'), (2, 'Bianchi', 'Anna')")
            amb.Principale.TSMProGestioneSoggetti.PerformClick()
            Dim f = Figlia(Of frmGesSoggetti)(amb)
            Console.WriteLine("lista " & f.LVSog.Items.Count & " ruoli " & f.TVProf.Nodes(0).Nodes.Count)
            Dim persona = f.LVSog.Items.Cast(Of ListViewItem).First(Function(i) i.Text.StartsWith("Rossi"))
            persona.Selected = True
            Dim ruolo = f.TVProf.Nodes(0).Nodes(0)
            Dim punto = f.TVProf.PointToScreen(New Drawing.Point(ruolo.Bounds.X + 5, ruolo.Bounds.Y + 3))
            Solleva(f.TVProf, "OnDragDrop", New DragEventArgs(New DataObject(f.LVSog.SelectedItems), 0, punto.X, punto.Y, DragDropEffects.Move, DragDropEffects.Move))
            Console.WriteLine("dopo drop: " & ruolo.Nodes.Count)
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT * FROM Tab_Soggetti").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
            Dim nodo = ruolo.Nodes(0)
            f.TVProf.SelectedNode = nodo
            Solleva(f.TVProf, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(nodo, MouseButtons.Left, 1, 0, 0))
            f.TSBDel.PerformClick()
            Console.WriteLine("dopo del: " & ruolo.Nodes.Count)
            Using m As New Modali(New Action(Of Form)(Sub(d)
                                                          Dim t = CType(d, frmTABSoggetti)
                                                          t.TBCognome.Text = "Verdi"
                                                          t.TBNome.Text = "Luca"
                                                          t.Close()
                                                      End Sub))
                f.TSBAddSogg.PerformClick()
            End Using
            Console.WriteLine("lista dopo add " & f.LVSog.Items.Count)
            f.TSBEsci.PerformClick()
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT * FROM Tab_Soggetti").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT IDPersona, cognome, nome FROM Persone").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT IDFabbricato, committente, coose FROM Fabbricati").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Soggetti_Esplora()
        Using amb As New Ambiente()
            Dim altro = Path.Combine(amb.Cartella, "Altro.mnp")
            File.Copy(AppPath & "template/default.set", altro)
            Esegue(altro, "INSERT INTO Persone (cognome, nome, citta) VALUES ('Neri', 'Paolo', 'Trento'), ('Gialli', 'Sara', 'Rovereto')")
            amb.Principale.TSMArchiviSoggetti.PerformClick()
            Dim f = Figlia(Of frmTABSoggetti)(amb)
            Console.WriteLine("form " & f.Size.ToString & " tlp " & f.TLPSoggetti.Size.ToString & " cognome " & f.TBCognome.Bounds.ToString & " cols " & String.Join(",", f.TLPSoggetti.GetColumnWidths()))
            f.TBCognome.Text = "Rossi"
            f.TBNome.Text = "Mario"
            f.TBCitta.Text = "Trento"
            Using m As New Modali(altro)
                f.TSBImporta.PerformClick()
            End Using
            Console.WriteLine("tot " & f.LabelSoggettiTot.Text)
            Esegue(amb.FileProgetto, "INSERT INTO Tab_Soggetti (IDSoggetti, IDPersona) VALUES ('comm', 1), ('dire', 1), ('prog', 2)")
            f.TSBPrimo.PerformClick()
            Console.WriteLine("primo " & f.TBCognome.Text)
            f.TSBAvanti.PerformClick()
            Console.WriteLine("avanti " & f.TBCognome.Text & " " & f.LabelSoggetto.Text)
            f.TSBUltimo.PerformClick()
            Console.WriteLine("ultimo " & f.TBCognome.Text)
            f.TSBPrimo.PerformClick()
            Using m As New Modali(DialogResult.Yes)
                f.TSBDel.PerformClick()
                Console.WriteLine(m.Tutto)
            End Using
            f.TSBEsci.PerformClick()
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT * FROM Tab_Soggetti").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT IDPersona, cognome, nome, citta FROM Persone").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Scadenze_Esplora()
        Using amb As New Ambiente()
            Esegue(amb.FileProgetto, "INSERT INTO Schede (IDSchede, IDFabbricato, IDComponente, NomeSchede) VALUES (1, 1, 1, 'Pilastro'), (2, 1, 1, 'Caldaia');" &
                   "INSERT INTO Tab_Bottoni (IDSchede, IDBottoni, titolo, Durata, Periodicita, Cadenza, Scadenza) VALUES " &
                   "(1, 'B_cont', 'Controllo fessure', 2, 6, 'Mesi', '" & New Date(2025, 3, 1).ToShortDateString & "'), (1, 'B_anom', 'Fessure', 0, 0, NULL, NULL), " &
                   "(2, 'B_inma', 'Pulizia', 1, 1, 'Anni', NULL), (2, 'B_cont', 'Perdite', NULL, NULL, 'A guasto', NULL)")
            amb.Principale.TSMProScadenze.PerformClick()
            Dim f = Figlia(Of frmScadenze)(amb)
            Console.WriteLine("griglia " & f.DGVScadenze.Rows.Count)
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT * FROM Scadenze").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Gantt_Esplora()
        Using amb As New Ambiente()
            Esegue(amb.FileProgetto, "INSERT INTO Schede (IDSchede, IDFabbricato, IDComponente, NomeSchede) VALUES (1, 1, 1, 'Pilastro');" &
                   "INSERT INTO Tab_Bottoni (IDSchede, IDBottoni, titolo, Durata, Periodicita, Cadenza, Scadenza) VALUES (1, 'B_cont', 'Controllo fessure', 2, 6, 'Mesi', NULL)")
            Using m As New Modali("2030")
                amb.Principale.TSMProGantt.PerformClick()
                Console.WriteLine(m.Tutto)
            End Using
            Console.WriteLine("MyPath " & MyPath & " Opera " & Opera)
            For Each fi In Directory.GetFiles(amb.Cartella) : Console.WriteLine(fi) : Next
            Console.WriteLine(File.ReadAllText(Path.Combine(amb.Cartella, "1.GNT")))
            Modali.Attende(Function() Not Application.OpenForms.OfType(Of frmGantt)().Any())
            Console.WriteLine("aperte " & Application.OpenForms.OfType(Of frmGantt)().Count())
            For Each fi In Directory.GetFiles(amb.Cartella) : Console.WriteLine(fi) : Next
            Using m As New Modali("")
                amb.Principale.TSMProGantt.PerformClick()
            End Using
            Modali.Attende(Function() Not Application.OpenForms.OfType(Of frmGantt)().Any())
            Console.WriteLine("aperte " & Application.OpenForms.OfType(Of frmGantt)().Count())
            Dim g = Application.OpenForms.OfType(Of frmGantt)().FirstOrDefault()
            If g IsNot Nothing Then Console.WriteLine("visibile " & g.Visible & " disposed " & g.IsDisposed & " " & g.Bounds.ToString)
        End Using
    End Sub

    <Fact>
    Public Sub Soggetti_Esplora2()
        Using amb As New Ambiente()
            Esegue(amb.FileProgetto, "INSERT INTO Persone (IDPersona, cognome, nome) VALUES (1, 'Rossi', 'Mario'), (2, 'Bianchi', 'Anna')")
            amb.Principale.TSMArchiviSoggetti.PerformClick()
            Dim f = Figlia(Of frmTABSoggetti)(amb)
            Dim bs = CType(GetType(frmTABSoggetti).GetField("SoggettiBS", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), BindingSource)
            Console.WriteLine("pos " & bs.Position & " count " & bs.Count & " " & f.TBCognome.Text)
            f.TSBAdd.PerformClick()
            Console.WriteLine("pos " & bs.Position & " count " & bs.Count & " " & f.TBCognome.Text)
            f.TBCognome.Text = "Verdi"
            Console.WriteLine("pos " & bs.Position & " count " & bs.Count & " " & f.TBCognome.Text)
            f.TBNome.Text = "Luca"
            Console.WriteLine("pos " & bs.Position & " count " & bs.Count & " " & f.TBCognome.Text)
            f.TSBEsci.PerformClick()
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT IDPersona, cognome, nome FROM Persone").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Fabbricati_Esplora3()
        Using amb As New Ambiente()
            amb.Principale.TSMAnagraficaFabbricati.PerformClick()
            Dim f = Figlia(Of frmFabbricati)(amb)
            Using m As New Modali()
                f.DGViewFab.Rows(0).Cells("Risposta").Value = "A"
                f.NumTotale.Value = 2
                f.NumTotale.Value = 1
                f.NumTotale.Value = 2
                f.NumTotale.Value = 3
                f.ComboBoxFab.SelectedIndex = 2
                f.DGViewFab.Rows(0).Cells("Risposta").Value = "C"
                f.NumTotale.Value = 2
                Console.WriteLine("msg: " & m.Tutto)
                f.ComboBoxFab.SelectedIndex = 1
                Console.WriteLine("griglia: " & f.DGViewFab.Rows.Count)
                f.DGViewFab.Rows(2).Selected = True
                f.TSButtonDel.PerformClick()
                Console.WriteLine("griglia dopo del: " & f.DGViewFab.Rows.Count)
                f.Close()
                Console.WriteLine("msg: " & m.Tutto)
            End Using
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT IDUnita, COUNT(*), group_concat(Risposta) FROM Anagrafica WHERE IDPagina = 'P_dage' GROUP BY IDUnita").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT IDFabbricato, numfabbr FROM Fabbricati").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Fabbricati_Esplora4()
        Using amb As New Ambiente()
            amb.Principale.TSMAnagraficaFabbricati.PerformClick()
            Dim f = Figlia(Of frmFabbricati)(amb)
            f.DGViewFab.Focus()
            f.DGViewFab.CurrentCell = f.DGViewFab.Rows(1).Cells("Risposta")
            f.DGViewFab.BeginEdit(True)
            f.DGViewFab.EditingControl.Text = "Uffici"
            Console.WriteLine("attivo: " & If(f.ActiveControl Is Nothing, "-", f.ActiveControl.GetType().FullName) & " mdi " & If(amb.Principale.ActiveControl Is Nothing, "-", amb.Principale.ActiveControl.GetType().FullName))
            f.TSButtonEsci.PerformClick()
            For Each r As DataRow In Ambiente.Righe(amb.FileProgetto, "SELECT IDUnita, Domanda, Risposta FROM Anagrafica WHERE Risposta IS NOT NULL").Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
        End Using
    End Sub

    Private Shared Sub Sonda(c As Control)
        For Each figlio As Control In c.Controls
            Dim t = TryCast(figlio, TableLayoutPanel)
            If t IsNot Nothing Then
                Dim w = t.GetColumnWidths()
                For Each x As Control In t.Controls
                    Dim col = t.GetColumn(x)
                    If col >= 0 AndAlso col < w.Length AndAlso w(col) = 0 AndAlso (TypeOf x Is TextBoxBase OrElse TypeOf x Is ComboBox OrElse TypeOf x Is NumericUpDown OrElse TypeOf x Is DataGridView) Then Console.WriteLine("  zero: " & t.Name & "." & x.Name)
                Next
            End If
            Sonda(figlio)
        Next
    End Sub

    <Fact>
    Public Sub Sonde()
        Using amb As New Ambiente()
            For Each voce In {amb.Principale.TSMAnagraficaDatiGenerali, amb.Principale.TSMAnagraficaFabbricati, amb.Principale.TSMProGestioneSoggetti, amb.Principale.TSMArchiviSoggetti, amb.Principale.TSMProScadenze}
                voce.PerformClick()
                For Each f In amb.Principale.MdiChildren
                    Console.WriteLine(f.Name & " " & f.Size.ToString & " asd " & f.AutoScaleDimensions.ToString & " cur " & f.CurrentAutoScaleDimensions.ToString)
                    Sonda(f)
                    f.Close()
                Next
            Next
        End Using
    End Sub

End Class
