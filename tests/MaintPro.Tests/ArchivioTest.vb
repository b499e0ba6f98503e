Imports System.Drawing
Imports System.Reflection
Imports Mono.Data.Sqlite

''' <summary>
''' The archive window: Archivi > Archivio on a copy of the empty archive, and the lookup lists.
''' Clicks raise the trees' own events; a drag puts the dragged node in mDragg as ItemDrag does, and passes
''' over the target (DragOver finds it under the mouse) before the drop. Shift is held with xdotool.
''' </summary>
Public Class ArchivioTest

    ' Strutture with Pilastri (a requirement; a card with an anomaly and a control tied to both), Travi (a
    ' requirement of the same title) and Solai; Coperture, empty.
    Private Const Esempio As String =
        "INSERT INTO Subsistemi (IDSubsistema, IDFabbricato, NomeSubsistema, IDInserimento) VALUES (1, 0, 'Strutture', 1), (2, 0, 'Coperture', 2);" &
        "INSERT INTO Componenti (IDComponente, IDSubsistema, NomeComponente, IDModello, IDInserimento) VALUES (1, 1, 'Pilastri', 8, 1), (2, 1, 'Travi', 8, 2), (3, 1, 'Solai', 8, 3);" &
        "INSERT INTO Schede (IDSchede, IDComponente, NomeSchede, IDInserimento) VALUES (1, 1, 'Pilastro angolare', 1);" &
        "INSERT INTO Des_componenti (PrimaryKey, IDComponente, bottone, titolo, classe_req) VALUES (1, '1', 'bot4', 'Resistenza', 1), (2, '2', 'bot4', 'Resistenza', 1);" &
        "INSERT INTO Tab_Bottoni (IDTabBot, IDSchede, IDBottoni, titolo) VALUES (1, 1, 'B_anom', 'Fessure'), (2, 1, 'B_cont', 'Verifica fessure');" &
        "INSERT INTO Tab_Con_RP (IDTabBot, KeyID, fl_stampa) VALUES (2, 1, 1); INSERT INTO Tab_Con_AN (IDTabBot, KeyID) VALUES (2, 1);"

    ''' <summary>
    ''' Runs the optional SQL on the archive file before the window reads it, so the seeded rows
    ''' already appear in the tree it builds on opening. An empty string skips this step. Single
    ''' throws if there is no Archivio child or more than one, so any earlier Archivio window must
    ''' be closed first, as TSPEsci does in the first test.
    ''' </summary>
    Private Shared Function Apre(amb As Ambiente, Optional sql As String = "") As Archivio
        If sql <> "" Then
            Using conn As New SqliteConnection("Data Source=" & amb.FileArchivio), cmd As New SqliteCommand(sql, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End If
        ' Opened through the menu, as a user does, so the window loads the archive that Ambiente
        ' opened.
        amb.Principale.TSMArchiviArchivio.PerformClick()
        Return amb.Principale.MdiChildren.OfType(Of Archivio)().Single()
    End Function

    ''' <summary>
    ''' Gives the first column of the first row as text, or Nothing when the query returns no rows,
    ''' which is what Assert.Null checks for a deleted row. A NULL field reads as "", because
    ''' DBNull.ToString returns an empty string.
    ''' </summary>
    Private Shared Function Valore(amb As Ambiente, sql As String) As String
        Dim t = Ambiente.Righe(amb.FileArchivio, sql)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0).ToString())
    End Function

    ''' <summary>
    ''' Searches the whole tree in pre-order and returns the first node whose text matches, so
    ''' duplicate texts resolve to the one nearer the top. For example, after a card is copied to
    ''' Travi, "Pilastro angolare" still finds the original under Pilastri. First throws when no
    ''' node has the text.
    ''' </summary>
    Private Shared Function Nodo(tv As TreeView, testo As String) As TreeNode
        ' Declared as Nothing first so that the lambda on the next line can call itself for each
        ' node's children.
        Dim tutti As Func(Of TreeNodeCollection, IEnumerable(Of TreeNode)) = Nothing
        tutti = Function(nn) nn.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(tutti(n.Nodes)))
        Return tutti(tv.Nodes).First(Function(n) n.Text = testo)
    End Function

    ''' <summary>Adds an element under padre with the toolbar button and names it in its panel.</summary>
    Private Shared Function Nuovo(f As Archivio, padre As TreeNode, bottone As ToolStripButton, nome As String) As TreeNode
        ' Selecting the parent tells the add button where the element goes. The new node is taken
        ' to be the parent's last child, and the double click opens its panel. Card nodes (Tag
        ' "Schede") use a separate title box from the other levels.
        Clicca(padre)
        bottone.PerformClick()
        Dim n = Clicca(padre.Nodes(padre.Nodes.Count - 1), True)
        Dim titolo = If(CStr(n.Tag) = "Schede", f.TBTitoloS, f.TBTitolo)
        titolo.Text = nome
        ' Raising LostFocus commits the typed name, as leaving the field does; setting Text alone
        ' would not.
        Evento(titolo, "OnLostFocus", EventArgs.Empty)
        Return n
    End Function

    ''' <summary>Aggiungi on a section (key "4 IDBot") or button ("B_cont") of the open panel's detail tree.</summary>
    Private Shared Function Aggiunge(f As Archivio, chiave As String) As TreeNode
        ' Nodes(0) is the root of the detail tree, and the section is found by its key. The item
        ' just added is the section's last child.
        Dim sezione = Clicca(f.TVCompoA.Nodes(0).Nodes(chiave))
        f.TSPCompoAdd.PerformClick()
        Return sezione.Nodes(sezione.Nodes.Count - 1)
    End Function

    ''' <summary>Drags the node over su and drops it there, with Shift held when maiuscolo.</summary>
    Private Shared Sub Trascina(n As TreeNode, su As TreeNode, Optional maiuscolo As Boolean = False)
        ' ItemDrag is never raised here, so the dragged node is put where the program looks for
        ' it. The data object carries nothing.
        mDragg = n
        ' Aims two pixels inside the target's top-left corner and converts to screen coordinates,
        ' since DragEventArgs holds screen coordinates and DragOver finds the node from them.
        Dim p = su.TreeView.PointToScreen(su.Bounds.Location + New Size(2, 2))
        Dim e As New DragEventArgs(New DataObject(""), 0, p.X, p.Y, DragDropEffects.All, DragDropEffects.Move)
        ' Moves the real pointer to the drop point and holds Shift. WaitForExit makes sure the key
        ' is down before the program reads it.
        If maiuscolo Then Process.Start("xdotool", "mousemove " & p.X & " " & p.Y & " keydown shift").WaitForExit()
        ' Waits until the keyboard state the program reads matches the wanted Shift. When no Shift
        ' is wanted, this also rules out a key left held by an earlier step.
        Modali.Attende(Function() My.Computer.Keyboard.ShiftKeyDown = maiuscolo)
        Try
            ' The source tree draws its drag cursor again at every move.
            For i = 1 To 2
                Evento(n.TreeView, "OnGiveFeedback", New GiveFeedbackEventArgs(DragDropEffects.Move, True))
            Next
            ' DragOver comes before the drop so the target is found under the mouse, as in a real
            ' drag.
            Evento(su.TreeView, "OnDragOver", e)
            Evento(su.TreeView, "OnDragDrop", e)
        Finally
            ' Shift is released in Finally, so a failed drop cannot leave the key held for later
            ' tests.
            If maiuscolo Then Process.Start("xdotool", "keyup shift").WaitForExit()
            Modali.Attende(Function() Not My.Computer.Keyboard.ShiftKeyDown)
        End Try
    End Sub

    <Fact>
    Public Sub NuoviElementi_ModificatiNeiPannelli_SonoNellArchivioRiaperto()
        ' Only the archive is opened, with no project. The Modali scope lasts for the whole test.
        Using amb As New Ambiente(conProgetto:=False), m As New Modali()
            Dim f = Apre(amb)
            ' Nodes(0) is the tree's root; the subsystem is added under it.
            Dim s = Nuovo(f, f.TVArchivio.Nodes(0), f.TSPAddSub, "Strutture")
            f.RTBOperaDes.Text = "Telaio in c.a."
            Dim c = Nuovo(f, s, f.TSPAddCompo, "Pilastri")
            ' Adds a requirement to the component's requirement section, then clicks it to show
            ' its fields.
            Clicca(Aggiunge(f, "4 IDBot"))
            f.TBBot3Nome.Text = "Resistenza"
            f.RTBBot4Norm.Text = "NTC 2018"
            ' Setting SelectedIndex from code does not raise SelectionChangeCommitted, so the
            ' event is raised by hand. The asserts show that index 0 is saved as classe_req 1.
            f.ComboBox3ClReq.SelectedIndex = 0
            Evento(f.ComboBox3ClReq, "OnSelectionChangeCommitted", EventArgs.Empty)
            Nuovo(f, c, f.TSPAddScheda, "Pilastro angolare")
            f.RTBSchedeUso.Text = "Non forare"
            Clicca(Aggiunge(f, "B_cont"))
            f.TBBot5Nome.Text = "Verifica fessure"
            f.RTBBot5Des.Text = "A vista"
            ' The window is closed before the asserts, which read the file directly, so every edit
            ' must be written by the time it closes.
            f.TSPEsci.PerformClick()

            Assert.Equal("Telaio in c.a.", Valore(amb, "SELECT Descrizione FROM Subsistemi WHERE NomeSubsistema = 'Strutture'"))
            Assert.Equal("Strutture", Valore(amb, "SELECT s.NomeSubsistema FROM Componenti c JOIN Subsistemi s USING (IDSubsistema) WHERE NomeComponente = 'Pilastri'"))
            Assert.Equal("NTC 2018 1", Valore(amb, "SELECT normativa || ' ' || classe_req FROM Des_componenti WHERE bottone = 'bot4' AND titolo = 'Resistenza' AND IDComponente = '1'"))
            Assert.Equal("Non forare", Valore(amb, "SELECT UsoCorretto FROM Schede WHERE NomeSchede = 'Pilastro angolare' AND IDComponente = 1"))
            Assert.Equal("A vista", Valore(amb, "SELECT Descrizione FROM Tab_Bottoni WHERE IDBottoni = 'B_cont' AND titolo = 'Verifica fessure' AND IDSchede = 1"))
            ' Reopens the same archive through File > Archivio, as in the setup, so the asserts
            ' that follow read what was reloaded from disk.
            Using New Modali(amb.FileArchivio)
                amb.Principale.TSMFileArchivio.PerformClick()
            End Using
            f = Apre(amb)
            ' Follows the path Strutture > Pilastri > Pilastro angolare, checking the whole
            ' hierarchy at once.
            Assert.Equal("Pilastro angolare", Nodo(f.TVArchivio, "Strutture").Nodes(0).Nodes(0).Text)
            Clicca(Nodo(f.TVArchivio, "Pilastri"), True)
            Assert.Equal("Resistenza", f.TVCompoA.Nodes(0).Nodes("4 IDBot").Nodes(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub Cancella_LaSchedaPoiISpuntati_ConICollegamenti()
        Using amb As New Ambiente(conProgetto:=False)
            Dim f = Apre(amb, Esempio)
            ' The answers are used in order. The asserts show the first Delete, answered No, keeps
            ' the card, and the second, answered Yes, removes it.
            Using m As New Modali(DialogResult.No, DialogResult.Yes)
                Clicca(Nodo(f.TVArchivio, "Pilastro angolare"))
                f.TSPDel.PerformClick()
                Assert.Equal("1", Valore(amb, "SELECT COUNT(*) FROM Schede"))
                f.TSPDel.PerformClick()
                ' The question asked before deleting names the card.
                Assert.Contains("Pilastro angolare?", m.Tutto)
            End Using
            ' Deleting the card also removes its two buttons and both links, so every count is 0.
            Assert.Equal("0 0 0 0", Valore(amb, "SELECT (SELECT COUNT(*) FROM Schede) || ' ' || (SELECT COUNT(*) FROM Tab_Bottoni) || ' ' || (SELECT COUNT(*) FROM Tab_Con_RP) || ' ' || (SELECT COUNT(*) FROM Tab_Con_AN)"))
            Assert.Equal(0, Nodo(f.TVArchivio, "Pilastri").Nodes.Count)
            ' TSPCheck lets nodes be checked. Deleting the checked Strutture removes all three of
            ' its components and both requirements, leaving only Coperture. Four Yes answers are
            ' supplied.
            Using m As New Modali(DialogResult.Yes, DialogResult.Yes, DialogResult.Yes, DialogResult.Yes)
                f.TSPCheck.PerformClick()
                Nodo(f.TVArchivio, "Strutture").Checked = True
                f.TSPDel.PerformClick()
            End Using
            Assert.Equal("Coperture", Valore(amb, "SELECT group_concat(NomeSubsistema) FROM Subsistemi"))
            Assert.Equal("0 0", Valore(amb, "SELECT (SELECT COUNT(*) FROM Componenti) || ' ' || (SELECT COUNT(*) FROM Des_componenti)"))
            Assert.Equal({"Coperture"}, f.TVArchivio.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        End Using
    End Sub

    <Fact>
    Public Sub CancellaIlSubsistema_UnComponenteTenuto_TieneIlSubsistema()
        Using amb As New Ambiente(conProgetto:=False)
            Dim f = Apre(amb, Esempio)
            ' The assert shows the No falls on Pilastri, so Travi and Solai go while Strutture
            ' stays, because it still has a component.
            Using m As New Modali(DialogResult.Yes, DialogResult.No, DialogResult.Yes, DialogResult.Yes)
                Clicca(Nodo(f.TVArchivio, "Strutture"))
                f.TSPDel.PerformClick()
            End Using
            Assert.Equal("Strutture Pilastri", Valore(amb, "SELECT s.NomeSubsistema || ' ' || group_concat(c.NomeComponente) FROM Subsistemi s JOIN Componenti c USING (IDSubsistema)"))
        End Using
    End Sub

    <Fact>
    Public Sub SpostaSuEGiu_ScambianoLOrdine()
        Using amb As New Ambiente(conProgetto:=False), m As New Modali()
            Dim f = Apre(amb, Esempio)
            ' With no node chosen yet, the three buttons do nothing.
            f.TSPSu.PerformClick()
            f.TSPGiu.PerformClick()
            f.TSPDel.PerformClick()
            ' Order follows IDInserimento. Solai (3) moves up past Travi (2), giving Pilastri
            ' Solai Travi in the database and in the tree.
            Clicca(Nodo(f.TVArchivio, "Solai"))
            f.TSPSu.PerformClick()
            Assert.Equal("Pilastri Solai Travi", Valore(amb, "SELECT group_concat(NomeComponente, ' ') FROM (SELECT NomeComponente FROM Componenti ORDER BY IDInserimento)"))
            Assert.Equal("Solai", Nodo(f.TVArchivio, "Strutture").Nodes(1).Text)
            ' Strutture (IDInserimento 1) moves down past Coperture (2), and the root's children
            ' swap to match.
            Clicca(Nodo(f.TVArchivio, "Strutture"))
            f.TSPGiu.PerformClick()
            Assert.Equal("Coperture Strutture", Valore(amb, "SELECT group_concat(NomeSubsistema, ' ') FROM (SELECT NomeSubsistema FROM Subsistemi ORDER BY IDInserimento)"))
            Assert.Equal("Strutture", f.TVArchivio.Nodes(0).Nodes(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ShiftTrascinaComponente_CreaLaCopiaConSchedeECollegamenti()
        ' The single Yes answers the question asked before copying.
        Using amb As New Ambiente(conProgetto:=False), m As New Modali(DialogResult.Yes)
            Dim f = Apre(amb, Esempio)
            ' With Shift held, dropping Pilastri on Coperture copies it, card included, as
            ' "Pilastri - copia" under IDSubsistema 2.
            Trascina(Nodo(f.TVArchivio, "Pilastri"), Nodo(f.TVArchivio, "Coperture"), True)
            Dim copia = Nodo(f.TVArchivio, "Pilastri - copia")
            Assert.Equal("Coperture", copia.Parent.Text)
            Assert.Equal("Pilastro angolare", copia.Nodes(0).Text)
            ' The copy's new IDs are looked up so the links can be checked against the copy rather
            ' than the original.
            Dim id = Valore(amb, "SELECT IDComponente FROM Componenti WHERE NomeComponente = 'Pilastri - copia' AND IDSubsistema = 2")
            Dim scheda = Valore(amb, "SELECT IDSchede FROM Schede WHERE IDComponente = " & id)
            ' The copied control is tied to the copy's requirement and anomaly, not to the originals.
            Assert.Equal("Resistenza 1", Valore(amb, "SELECT d.titolo || ' ' || r.fl_stampa FROM Tab_Con_RP r JOIN Tab_Bottoni b USING (IDTabBot) JOIN Des_componenti d ON d.PrimaryKey = r.KeyID WHERE b.IDSchede = " & scheda & " AND d.IDComponente = '" & id & "'"))
            ' The anomaly link must point to the Fessure button of the copied card itself, since
            ' a.IDSchede equals the copy's card.
            Assert.Equal("Fessure", Valore(amb, "SELECT a.titolo FROM Tab_Con_AN n JOIN Tab_Bottoni b USING (IDTabBot) JOIN Tab_Bottoni a ON a.IDTabBot = n.KeyID WHERE b.IDSchede = " & scheda & " AND a.IDSchede = " & scheda))
        End Using
    End Sub

    <Fact>
    Public Sub ShiftTrascinaComponente_AllaDomandaNo_NonCopiaNulla()
        ' With No as the answer, the counts ("3 1" from the seed) must not change.
        Using amb As New Ambiente(conProgetto:=False), m As New Modali(DialogResult.No)
            Dim f = Apre(amb, Esempio)
            Dim prima = Valore(amb, "SELECT COUNT(*) || ' ' || (SELECT COUNT(*) FROM Schede) FROM Componenti")
            Trascina(Nodo(f.TVArchivio, "Pilastri"), Nodo(f.TVArchivio, "Coperture"), True)
            Assert.Equal(prima, Valore(amb, "SELECT COUNT(*) || ' ' || (SELECT COUNT(*) FROM Schede) FROM Componenti"))
        End Using
    End Sub

    <Fact>
    Public Sub SchedaECaratteristica_CopiateSuAltriComponenti()
        Using amb As New Ambiente(conProgetto:=False), m As New Modali()
            Dim f = Apre(amb, Esempio)
            f.TSPEsp.PerformClick()
            Trascina(Nodo(f.TVArchivio, "Pilastro angolare"), Nodo(f.TVArchivio, "Travi"), True)
            ' Travi's own requirement of the same title takes the copied control's link.
            Assert.Equal("2", Valore(amb, "SELECT r.KeyID FROM Tab_Con_RP r JOIN Tab_Bottoni b USING (IDTabBot) JOIN Schede s USING (IDSchede) WHERE s.IDComponente = 2"))
            ' Nodo returns the original card under Pilastri, since it comes first in pre-order.
            ' Ctrl+C and Ctrl+V are raised as KeyUp on the selected node.
            f.TVArchivio.SelectedNode = Nodo(f.TVArchivio, "Pilastro angolare")
            Evento(f.TVArchivio, "OnKeyUp", New KeyEventArgs(Keys.C Or Keys.Control))
            f.TVArchivio.SelectedNode = Nodo(f.TVArchivio, "Solai")
            Evento(f.TVArchivio, "OnKeyUp", New KeyEventArgs(Keys.V Or Keys.Control))
            Assert.Equal("Pilastro angolare Pilastro angolare", String.Join(" ", Nodo(f.TVArchivio, "Travi").Nodes(0).Text, Nodo(f.TVArchivio, "Solai").Nodes(0).Text))
            ' The pasted card on Solai (IDComponente 3) has both of the original's buttons, B_anom
            ' and B_cont.
            Assert.Equal("2", Valore(amb, "SELECT COUNT(*) FROM Tab_Bottoni b JOIN Schede s USING (IDSchede) WHERE s.IDComponente = 3"))
            Clicca(Nodo(f.TVArchivio, "Pilastri"), True)
            ' A requirement dragged from the detail tree without Shift becomes a Des_componenti
            ' row of Solai. IDComponente is compared as text ('3').
            Trascina(f.TVCompoA.Nodes(0).Nodes("4 IDBot").Nodes(0), Nodo(f.TVArchivio, "Solai"))
            Assert.Equal("bot4 Resistenza", Valore(amb, "SELECT bottone || ' ' || titolo FROM Des_componenti WHERE IDComponente = '3'"))
        End Using
    End Sub

    <Fact>
    Public Sub CaratteristicheECollegamenti_DellaBarraDeiDettagli()
        Using amb As New Ambiente(conProgetto:=False), m As New Modali(DialogResult.Yes)
            ' The seeded links are deleted so the test builds them through the panel.
            Dim f = Apre(amb, Esempio & "DELETE FROM Tab_Con_RP; DELETE FROM Tab_Con_AN;")
            Clicca(Nodo(f.TVArchivio, "Pilastro angolare"), True)
            Dim nota = Aggiunge(f, "B_note")
            ' The node's Name starts with the new IDTabBot, which Val reads. A new note gets the
            ' title "Titolo".
            Assert.Equal("B_note Titolo", Valore(amb, "SELECT IDBottoni || ' ' || titolo FROM Tab_Bottoni WHERE IDTabBot = " & Val(nota.Name)))
            Clicca(nota)
            f.TSPCompoDel.PerformClick()
            ' Clicking the control shows its panel, where its link lists are.
            Clicca(f.TVCompoA.Nodes(0).Nodes("B_cont").Nodes(0))
            Assert.Null(Valore(amb, "SELECT 1 FROM Tab_Bottoni WHERE IDBottoni = 'B_note'"))
            f.BTNRight5.PerformClick()
            f.ComboBox6Req.SelectedIndex = 0
            Evento(f.ComboBox6Req, "OnSelectionChangeCommitted", EventArgs.Empty)
            f.ComboBox6An.SelectedIndex = 0
            Evento(f.ComboBox6An, "OnSelectionChangeCommitted", EventArgs.Empty)
            ' The requirement list offers Pilastri's "Resistenza" once it has been picked in the
            ' combo.
            Assert.Equal("Resistenza", f.ListView6Req.Items(0).Text)
            f.ListView6Req.Items(0).Checked = True
            ' The check mark is saved when the list loses focus, giving IDTabBot 2 (B_cont), KeyID
            ' 1 (the requirement) and fl_stampa 1.
            Evento(f.ListView6Req, "OnLostFocus", EventArgs.Empty)
            Assert.Equal("2 1 1", Valore(amb, "SELECT IDTabBot || ' ' || KeyID || ' ' || fl_stampa FROM Tab_Con_RP"))
            ' KeyID 1 here is Fessure's IDTabBot, since anomaly links point to another button.
            Assert.Equal("2 1", Valore(amb, "SELECT IDTabBot || ' ' || KeyID FROM Tab_Con_AN"))
            ' Each remove button acts on the selected item, so both tables end empty.
            f.ListView6Req.Items(0).Selected = True
            f.BTN6DelReq.PerformClick()
            f.ListView6An.Items(0).Selected = True
            f.BTN6DelAn.PerformClick()
            Assert.Equal("0 0", Valore(amb, "SELECT (SELECT COUNT(*) FROM Tab_Con_RP) || ' ' || (SELECT COUNT(*) FROM Tab_Con_AN)"))
        End Using
    End Sub

    <Fact>
    Public Sub Immagine_AggiuntaMostrataECancellata()
        Using amb As New Ambiente(conProgetto:=False)
            Dim f = Apre(amb, Esempio)
            Dim foto = Path.Combine(amb.Cartella, "foto.bmp")
            ' A small bitmap with one red pixel gives a known file whose exact bytes can be
            ' compared.
            Using b As New Bitmap(4, 3)
                b.SetPixel(1, 1, Color.Red)
                b.Save(foto, Imaging.ImageFormat.Bmp)
            End Using
            Clicca(Nodo(f.TVArchivio, "Pilastro angolare"), True)
            Ambiente.AggiungeImmagine(f.TSPCompoImm, foto)
            Dim nessuna As Action(Of Form) = Sub(x) Return
            Dim mostrata As Image = Nothing
            ' SQLite keeps a NUL of the picture as U+FFFF (see the stand-in); the bytes are the file's.
            Dim testo = Valore(amb, "SELECT Immagine FROM Schede WHERE IDSchede = 1").Replace(ChrW(&HFFFF), ChrW(0))
            ' The stored text, read as code page 1252, must give back the file's bytes one for
            ' one.
            Assert.Equal(File.ReadAllBytes(foto), System.Text.Encoding.GetEncoding(1252).GetBytes(testo))
            ' The picture window's handler keeps the shown image, answers Yes to its delete
            ' question, then closes.
            Using m As New Modali(New Action(Of Form)(Sub(x)
                                                          mostrata = CType(x, frmImmagine).PictureBox.Image
                                                          Using New Modali(nessuna, DialogResult.Yes)
                                                              CType(x, frmImmagine).TSPImmDel.PerformClick()
                                                          End Using
                                                          x.Close()
                                                      End Sub))
                f.TSPCompoImm.PerformClick()
            End Using
            ' A 4×3 image proves the picture shown was the one loaded from the archive.
            Assert.Equal(New Size(4, 3), mostrata.Size)
            Assert.Equal("", Valore(amb, "SELECT Immagine FROM Schede WHERE IDSchede = 1"))
        End Using
    End Sub

    <Fact>
    Public Sub Cerca_EvidenziaINodiDelLivelloScelto()
        Using amb As New Ambiente(conProgetto:=False), m As New Modali()
            Dim f = Apre(amb, Esempio)
            f.TSPCerca.PerformClick()
            Dim c = amb.Principale.MdiChildren.OfType(Of frmCercaTesto)().Single()
            ' Uppercase text still finds "Pilastro angolare", so the match ignores case. RBSchede
            ' limits the search to card nodes, so the component Pilastri stays unpainted.
            c.TBCerca.Text = "PILASTR"
            c.RBSchede.Checked = True
            c.TSBAvvia.PerformClick()
            ' What the tree paints, not only the colour the search gave the node.
            Assert.Equal(Color.Yellow.ToArgb(), Dipinto(Nodo(f.TVArchivio, "Pilastro angolare")).ToArgb())
            Assert.NotEqual(Color.Yellow.ToArgb(), Dipinto(Nodo(f.TVArchivio, "Pilastri")).ToArgb())
            ' With every level searched, the component Pilastri is painted too.
            c.RBTutti.Checked = True
            c.TSBAvvia.PerformClick()
            Assert.Equal(Color.Yellow.ToArgb(), Dipinto(Nodo(f.TVArchivio, "Pilastri")).ToArgb())
            ' A root node found in "Tutti" has no parent to expand.
            c.TBCerca.Text = f.TVArchivio.Nodes(0).Text
            c.TSBAvvia.PerformClick()
            ' Only BackColor is checked here, since a root node has no parent to expand.
            Assert.Equal(Color.Yellow, f.TVArchivio.Nodes(0).BackColor)
            ' Closing the search removes the highlight.
            c.TSBEsci.PerformClick()
            Assert.NotEqual(Color.Yellow, Nodo(f.TVArchivio, "Pilastro angolare").BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub ElenchiDalMenuArchivi_NuovoCancellaESalvaAllUscita()
        Using amb As New Ambiente(conProgetto:=False), m As New Modali()
            ' The copied archive already holds "Requisiti generali", so the new class gets ID_Req
            ' 2 and, as the assert shows, ClEsigenza "00000".
            amb.Principale.TSMArchiviClasseRequisiti.PerformClick()
            Dim r = amb.Principale.MdiChildren.OfType(Of frmCLRequisiti)().Single()
            r.TSButtonNew.PerformClick()
            r.TBCLReq.Text = "Sicurezza"
            r.RTBDes.Text = "Sicurezza d'uso"
            r.TSButtonEsci.PerformClick()
            amb.Principale.TSMArchiviElencoDitte.PerformClick()
            Dim d = amb.Principale.MdiChildren.OfType(Of frmDitte)().Single()
            d.TSButtonNew.PerformClick()
            d.TBDitte.Text = "Edil Rossi"
            ' The second new firm is deleted before exit, so only "Edil Rossi" remains.
            d.TSButtonNew.PerformClick()
            d.TBDitte.Text = "Edil Verdi"
            d.TSButtonDel.PerformClick()
            d.TSButtonEsci.PerformClick()
            amb.Principale.TSMArchiviControlli.PerformClick()
            Dim c = amb.Principale.MdiChildren.OfType(Of frmControlli)().Single()
            c.TSButtonNew.PerformClick()
            c.TBControllo.Text = "Visivo"
            ' Closed with Close rather than the exit button, and the new entry is still saved.
            c.Close()
            Assert.Equal("Requisiti generali,Sicurezza", Valore(amb, "SELECT group_concat(Descrizione) FROM Tab_CL_Requisiti"))
            Assert.Equal("Sicurezza d'uso 00000", Valore(amb, "SELECT DescrizioneEstesa || ' ' || ClEsigenza FROM Tab_CL_Requisiti WHERE ID_Req = 2"))
            Assert.Equal("Edil Rossi", Valore(amb, "SELECT group_concat(Descrizione) FROM Tab_Ditte"))
            Assert.Equal("Visivo", Valore(amb, "SELECT group_concat(Descrizione) FROM Tab_Controllo"))
        End Using
    End Sub

    <Fact>
    Public Sub ElenchiDalMenuArchivi_ChiusiLIndiceLeggeAncoraIlProgetto()
        ' The default Ambiente also opens a project, so its index can be used.
        Using amb As New Ambiente(), m As New Modali()
            amb.Principale.TSMProIndice.PerformClick()
            Dim indice = amb.Principale.MdiChildren.OfType(Of Indice)().Single()
            ' Each list window is opened and closed, then the index root is double-clicked. The
            ' test fails only if that throws.
            For Each voce In {amb.Principale.TSMArchiviClasseRequisiti, amb.Principale.TSMArchiviElencoDitte, amb.Principale.TSMArchiviControlli}
                voce.PerformClick()
                ' The only other MDI child at this point is the list window just opened.
                amb.Principale.MdiChildren.Single(Function(c) c IsNot indice).Close()
                Clicca(indice.TVIndice.Nodes(0), True)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ElenchiDaiPulsantiDelPannello_ScrivonoNellArchivio()
        Using amb As New Ambiente(conProgetto:=False)
            Dim f = Apre(amb, Esempio)
            Clicca(Nodo(f.TVArchivio, "Pilastri"), True)
            Clicca(f.TVCompoA.Nodes(0).Nodes("4 IDBot").Nodes(0))
            ' The list opened from the panel's button is handled by this action, which adds
            ' "Sicurezza" (ID_Req 2) and exits.
            Using New Modali(New Action(Of Form)(Sub(x)
                                                     Dim l = CType(x, frmCLRequisiti)
                                                     l.TSButtonNew.PerformClick()
                                                     l.TBCLReq.Text = "Sicurezza"
                                                     l.TSButtonEsci.PerformClick()
                                                 End Sub))
                f.BTNReq.PerformClick()
            End Using
            Clicca(Nodo(f.TVArchivio, "Pilastro angolare"), True)
            Clicca(f.TVCompoA.Nodes(0).Nodes("B_cont").Nodes(0))
            ' The actions are used in order: frmDitte for BTN5Ditte, then frmControlli for BTN5An.
            Using New Modali(New Action(Of Form)(Sub(x)
                                                     Dim l = CType(x, frmDitte)
                                                     l.TSButtonNew.PerformClick()
                                                     l.TBDitte.Text = "Edil Rossi"
                                                     l.TSButtonEsci.PerformClick()
                                                 End Sub),
                             New Action(Of Form)(Sub(x)
                                                     Dim l = CType(x, frmControlli)
                                                     l.TSButtonNew.PerformClick()
                                                     l.TBControllo.Text = "Visivo"
                                                     l.TSButtonEsci.PerformClick()
                                                 End Sub))
                f.BTN5Ditte.PerformClick()
                f.BTN5An.PerformClick()
            End Using
            Assert.Equal("Sicurezza Edil Rossi Visivo", Valore(amb, "SELECT (SELECT Descrizione FROM Tab_CL_Requisiti WHERE ID_Req = 2) || ' ' || (SELECT Descrizione FROM Tab_Ditte) || ' ' || (SELECT Descrizione FROM Tab_Controllo)"))
        End Using
    End Sub

    <Fact>
    Public Sub Controllo_ProceduraEDittaSceltaDallaFreccia_SonoSalvate()
        Using amb As New Ambiente(conProgetto:=False), m As New Modali()
            Dim f = Apre(amb, Esempio & "INSERT INTO Tab_Ditte (ID, Descrizione) VALUES (1, 'Edil Rossi'); INSERT INTO Tab_Controllo (ID, Descrizione) VALUES (1, 'Visivo');")
            Clicca(Nodo(f.TVArchivio, "Pilastro angolare"), True)
            Clicca(f.TVCompoA.Nodes(0).Nodes("B_cont").Nodes(0))
            ' The pick made in the open list, with no focus moved (as a click on the arrow under Mono).
            f.ComboBox5Pro.SelectedIndex = 0
            Evento(f.ComboBox5Pro, "OnSelectionChangeCommitted", EventArgs.Empty)
            f.ComboBox5Ditta.SelectedIndex = 0
            Evento(f.ComboBox5Ditta, "OnSelectionChangeCommitted", EventArgs.Empty)
            ' Both saved values are the ID 1 of the rows seeded for this test.
            Assert.Equal("1 1", Valore(amb, "SELECT Procedura || ' ' || Ditta FROM Tab_Bottoni WHERE IDTabBot = 2"))
        End Using
    End Sub

    <Fact>
    Public Sub Controllo_IlPannelloMostraCadenzaScadenzaEPaginaDue()
        Using amb As New Ambiente(conProgetto:=False), m As New Modali()
            Dim f = Apre(amb, Esempio)
            ' Maximized so the layout is checked at full size.
            f.WindowState = FormWindowState.Maximized
            Clicca(Nodo(f.TVArchivio, "Pilastro angolare"), True)
            Clicca(f.TVCompoA.Nodes(0).Nodes("B_cont").Nodes(0))
            Assert.True(f.ComboBox5Cad.Width > 0 AndAlso f.TBBot5Sca.Width > 0, "Cadenza e Scadenza senza larghezza")
            ' Both controls must fit inside the TLPBot5 panel.
            Assert.True(f.NumericUpDown5Per.Bottom <= f.TLPBot5.Height AndAlso f.BTNRight5.Right <= f.TLPBot5.Width, "fuori dal pannello")
        End Using
    End Sub

    <Fact>
    Public Sub SenzaChiave_LArchivioSiFermaA20Elementi()
        ' Twenty-five subsystems are inserted directly into the file, more than the window will
        ' show.
        Dim sql = String.Join(";", Enumerable.Range(1, 25).Select(Function(i) "INSERT INTO Subsistemi (IDFabbricato, NomeSubsistema, IDInserimento) VALUES (0, 'Sub " & i & "', " & i & ")"))
        Using amb As New Ambiente(conProgetto:=False), m As New Modali()
            Dim f = Apre(amb, sql)
            ' On opening, the limit message appears and the tree stops at 19 subsystem nodes.
            Assert.Contains("Sono stati inseriti già 20 elementi!", m.Tutto)
            Assert.Equal(19, f.TVArchivio.Nodes(0).Nodes.Count)
            ' Cleared so that the next Contains proves a new message from the add button.
            m.Testi.Clear()
            Clicca(f.TVArchivio.Nodes(0))
            f.TSPAddSub.PerformClick()
            Assert.Contains("Sono stati inseriti già 20 elementi!", m.Tutto)
            ' The refused add writes nothing, so the file still holds the 25 rows inserted.
            Assert.Equal("25", Valore(amb, "SELECT COUNT(*) FROM Subsistemi"))
        End Using
    End Sub

End Class
