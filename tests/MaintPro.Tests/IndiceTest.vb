Imports System.Drawing
Imports System.Reflection
Imports Mono.Data.Sqlite

''' <summary>
''' The project index: the Indice window on the project, and filling it from the Archivio window.
''' Clicks and drops raise the trees' own events; a drag puts the dragged node in mDragg and the node under
''' the mouse in mDropp, as ItemDrag and DragOver do. Shift and Ctrl are held with xdotool.
''' </summary>
Public Class IndiceTest

    ' Two works; Strutture (structural) with Pilastri (a requirement, a location and a card with an anomaly
    ' and a control tied to the requirement) and Travi (a card); Impianti with Caldaia; Garage with Coperture.
    Private Const Progetto As String =
        "INSERT OR REPLACE INTO Fabbricati (IDFabbricato, IDOpera) VALUES (1, 'Villa'), (2, 'Garage');" &
        "INSERT INTO Subsistemi (IDSubsistema, IDFabbricato, NomeSubsistema, Vuoto, IDInserimento) VALUES (1, 1, 'Strutture', 1, 1), (2, 1, 'Impianti', 0, 2), (3, 2, 'Coperture', 0, 3);" &
        "INSERT INTO Componenti (IDComponente, IDFabbricato, IDSubsistema, NomeComponente, IDModello, IDInserimento) VALUES (1, 1, 1, 'Pilastri', 8, 1), (2, 1, 1, 'Travi', 8, 2), (3, 1, 2, 'Caldaia', 8, 3);" &
        "INSERT INTO Schede (IDSchede, IDFabbricato, IDComponente, NomeSchede, IDInserimento) VALUES (1, 1, 1, 'Pilastro angolare', 1), (2, 1, 2, 'Trave di bordo', 2);" &
        "INSERT INTO Des_componenti (PrimaryKey, IDComponente, IDFabbricato, bottone, titolo, classe_req) VALUES (1, '1', 1, 'bot4', 'Resistenza', 1), (2, '1', 1, 'bot2', 'Piano terra', 0);" &
        "INSERT INTO Tab_Bottoni (IDTabBot, IDSchede, IDBottoni, titolo, Procedura, Ditta, Cadenza, Periodicita, Durata) VALUES (1, 1, 'B_anom', 'Fessure', 0, 0, NULL, 0, 0), (2, 1, 'B_cont', 'Controllo fessure', 1, 1, 'Mesi', 6, 1);" &
        "INSERT INTO Tab_Con_RP (IDTabBot, KeyID, fl_stampa) VALUES (2, 1, 0); INSERT INTO Tab_Con_AN (IDTabBot, KeyID) VALUES (2, 1);" &
        "INSERT INTO Tab_Ditte (ID, Descrizione) VALUES (1, 'Edil Rossi'); INSERT INTO Tab_Controllo (ID, Descrizione) VALUES (1, 'Visivo');"

    ' The archive: Strutture with Pilastri (two cards, the first with a control tied to a requirement of
    ' class Sicurezza and to an anomaly, a firm and a check type the project lacks) and Travi (a card).
    Private Const Archivio As String =
        "INSERT INTO Subsistemi (IDSubsistema, IDFabbricato, NomeSubsistema, Descrizione, Vuoto, IDInserimento) VALUES (1, 0, 'Strutture', 'Strutture portanti', 1, 1);" &
        "INSERT INTO Componenti (IDComponente, IDFabbricato, IDSubsistema, NomeComponente, IDModello, Descrizione, IDInserimento) VALUES (1, 0, 1, 'Pilastri', 8, 'In c.a.', 1), (2, 0, 1, 'Travi', 8, 'In legno', 2);" &
        "INSERT INTO Schede (IDSchede, IDFabbricato, IDComponente, NomeSchede, Descrizione, IDInserimento) VALUES (1, 0, 1, 'Pilastro angolare', 'In angolo', 1), (2, 0, 1, 'Pilastro centrale', '', 2), (3, 0, 2, 'Trave di bordo', '', 3);" &
        "INSERT INTO Tab_CL_Requisiti (ID_Req, Descrizione, ClEsigenza) VALUES (2, 'Sicurezza', '00000');" &
        "INSERT INTO Tab_Ditte (ID, Descrizione) VALUES (1, 'Edil Rossi'); INSERT INTO Tab_Controllo (ID, Descrizione) VALUES (1, 'Visivo');" &
        "INSERT INTO Des_componenti (PrimaryKey, IDComponente, IDFabbricato, bottone, titolo, classe_req) VALUES (1, '1', 0, 'bot4', 'Resistenza', 2);" &
        "INSERT INTO Tab_Bottoni (IDTabBot, IDSchede, IDBottoni, titolo, Procedura, Ditta) VALUES (1, 1, 'B_cont', 'Controllo fessure', 1, 1), (2, 1, 'B_anom', 'Fessure', NULL, NULL);" &
        "INSERT INTO Tab_Con_RP (IDTabBot, KeyID, fl_stampa) VALUES (1, 1, 1); INSERT INTO Tab_Con_AN (IDTabBot, KeyID) VALUES (1, 2);"

    ''' <summary>
    ''' Returns the first column of the first row as text, or Nothing when there is no row. ToString
    ''' turns a Boolean into "True" and a NULL into "", so the asserts compare strings throughout.
    ''' </summary>
    Private Shared Function Valore(file As String, sql As String) As String
        Dim t = Ambiente.Righe(file, sql)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0).ToString())
    End Function

    ''' <summary>Progetto > Indice dell'Opera, on a project holding the given rows.</summary>
    Private Shared Function Apre(amb As Ambiente, Optional sql As String = Progetto) As Indice
        ' An empty sql adds nothing. This is used to reopen the index on a project that already
        ' holds the rows, where running the INSERTs again would clash with the existing keys.
        If sql <> "" Then Ambiente.Esegue(amb.FileProgetto, sql)
        amb.Principale.TSMProIndice.PerformClick()
        Return amb.Principale.MdiChildren.OfType(Of Indice)().First()
    End Function

    ''' <summary>Archivi > Archivio, on an archive holding the given rows.</summary>
    Private Shared Function ApreArchivio(amb As Ambiente, sql As String) As Archivio
        If sql <> "" Then Ambiente.Esegue(amb.FileArchivio, sql)
        amb.Principale.TSMArchiviArchivio.PerformClick()
        Return amb.Principale.MdiChildren.OfType(Of Archivio)().First()
    End Function

    Private Shared Function Nodo(tv As TreeView, chiave As String) As TreeNode
        ' Keys join an id and a kind, such as '1 IDSche' or '2 IDOpera', or are a button code such
        ' as B_anom. The search covers all levels, and First throws when no node has the key.
        Return tv.Nodes.Find(chiave, True).First()
    End Function

    ''' <summary>Drags the node and drops it on su (or on the empty part of the tree tv).</summary>
    Private Shared Sub Trascina(n As TreeNode, su As TreeNode, Optional tv As TreeView = Nothing)
        ' The drop handlers read the pair from mDragg and mDropp, not from the event data, which
        ' is Nothing here.
        mDragg = n
        mDropp = su
        ' The source tree draws its drag cursor again at every move.
        For i = 1 To 2
            Evento(n.TreeView, "OnGiveFeedback", New GiveFeedbackEventArgs(DragDropEffects.Move, True))
        Next
        ' The drop goes to tv when it is given, otherwise to the tree holding su; with su Nothing,
        ' tv must be given or If(tv, su.TreeView) fails. The key state is 0, so Shift and Ctrl
        ' come only from Tenendo.
        Evento(If(tv, su.TreeView), "OnDragDrop", New DragEventArgs(Nothing, 0, 0, 0, DragDropEffects.All, DragDropEffects.Move))
    End Sub

    ''' <summary>Runs the action while the key (shift, ctrl) is held down over the control.</summary>
    Private Shared Sub Tenendo(tasto As String, c As Control, azione As Action)
        ' A point five pixels inside the control's top-left corner, in screen coordinates, where
        ' the mouse is moved before the key goes down.
        Dim p = c.PointToScreen(New Point(5, 5))
        Process.Start("xdotool", "mousemove " & p.X & " " & p.Y & " keydown " & tasto).WaitForExit()
        ' xdotool's key press reaches the form asynchronously; waiting until Control.ModifierKeys
        ' reports it makes sure the drop sees the key.
        Modali.Attende(Function() Control.ModifierKeys <> Keys.None)
        Try
            azione()
        Finally
            Process.Start("xdotool", "keyup " & tasto).WaitForExit()
            Modali.Attende(Function() Control.ModifierKeys = Keys.None)
        End Try
    End Sub

    <Fact>
    Public Sub Apertura_MostraLAlberoENumeraGliElementiSenzaOrdine()
        Using amb As New Ambiente(False)
            ' IDInserimento is cleared on subsystems and cards, so opening has to number them.
            Dim f = Apre(amb, Progetto & "UPDATE Subsistemi SET IDInserimento = NULL; UPDATE Schede SET IDInserimento = NULL;")
            Assert.Equal("Pilastro angolare", Nodo(f.TVIndice, "1 IDSche").Text)
            ' Each work lists its own subsystems: Strutture under Villa and Coperture under
            ' Garage.
            Assert.Equal("Strutture", Nodo(f.TVIndice, "1 IDOpera").Nodes(0).Text)
            Assert.Equal("Coperture", Nodo(f.TVIndice, "2 IDOpera").Nodes(0).Text)
            ' Opening filled in the missing numbers: subsystem 3 got 3 and card 2 got 2.
            Assert.Equal("3", Valore(amb.FileProgetto, "SELECT IDInserimento FROM Subsistemi WHERE IDSubsistema = 3"))
            Assert.Equal("2", Valore(amb.FileProgetto, "SELECT IDInserimento FROM Schede WHERE IDSchede = 2"))
        End Using
    End Sub

    <Fact>
    Public Sub Modifica_ScriveIlSubsistemaEResta()
        Using amb As New Ambiente(False)
            Dim f = Apre(amb)
            ' Selecting the subsystem loads it into the title and description boxes; TSPEsci
            ' writes them.
            Clicca(Nodo(f.TVIndice, "2 IDSub"), True)
            f.TBTitolo.Text = "Impianti elettrici"
            f.RTBOperaDes.Text = "Quadri e linee"
            f.TSPEsci.PerformClick()
            Assert.Equal("Quadri e linee", Valore(amb.FileProgetto, "SELECT Descrizione FROM Subsistemi WHERE NomeSubsistema = 'Impianti elettrici'"))
            ' After the project is reopened from disk, a new index shows the saved name.
            Using m As New Modali(amb.FileProgetto)
                amb.Principale.TSMFileOpen.PerformClick()
            End Using
            Assert.Equal("Impianti elettrici", Nodo(Apre(amb, "").TVIndice, "2 IDSub").Text)
        End Using
    End Sub

    <Fact>
    Public Sub NuoviElementi_OperaSubsistemaComponenteScheda()
        Using amb As New Ambiente(False)
            Dim f = Apre(amb)
            ' A third work is added; the new subsystem then goes under Garage, the work clicked
            ' next.
            f.TSPAddOpera.PerformClick()
            Clicca(Nodo(f.TVIndice, "2 IDOpera"))
            f.TSPAddSub.PerformClick()
            ' New elements carry placeholder names; the id read from the project gives the key of
            ' the node to click next.
            Dim idsub = Valore(amb.FileProgetto, "SELECT IDSubsistema FROM Subsistemi WHERE NomeSubsistema = '- Nuovo Sub Sistema -' AND IDFabbricato = 2")
            Clicca(Nodo(f.TVIndice, idsub & " IDSub"))
            f.TSPAddCompo.PerformClick()
            Dim idcompo = Valore(amb.FileProgetto, "SELECT IDComponente FROM Componenti WHERE NomeComponente = '- Nuovo Componente -' AND IDSubsistema = " & idsub)
            Clicca(Nodo(f.TVIndice, idcompo & " IDComp"))
            f.TSPAddScheda.PerformClick()
            Assert.Equal("1", Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Schede WHERE NomeSchede = '- Nuova Scheda -' AND IDComponente = " & idcompo))
            ' Villa and Garage, plus the new work.
            Assert.Equal("3", Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Fabbricati"))
            ' The new component gets IDModello 8, the same value every sample component has.
            Assert.Equal("8", Valore(amb.FileProgetto, "SELECT IDModello FROM Componenti WHERE IDComponente = " & idcompo))
        End Using
    End Sub

    <Fact>
    Public Sub Cancella_NodiSpuntatiConIFigliEILoroLegami()
        Using amb As New Ambiente(False)
            Dim f = Apre(amb)
            ' Check mode is on, so Delete acts on the ticked nodes.
            f.TSPCheck.PerformClick()
            Nodo(f.TVIndice, "1 IDComp").Checked = True
            Nodo(f.TVIndice, "3 IDSub").Checked = True
            Using m As New Modali(DialogResult.Yes, DialogResult.Yes, DialogResult.Yes, DialogResult.Yes)
                f.TSPDel.PerformClick()
            End Using
            Assert.Empty(f.TVIndice.Nodes.Find("3 IDSub", True))
            f.TSPEsci.PerformClick()
            ' ORDER BY 1 sorts on NomeComponente in descending order, so Travi comes before
            ' Caldaia; Pilastri is gone, together with its card.
            Assert.Equal("Travi,Caldaia", String.Join(",", Ambiente.Righe(amb.FileProgetto, "SELECT NomeComponente FROM Componenti ORDER BY 1 DESC").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
            Assert.Equal("Trave di bordo", Valore(amb.FileProgetto, "SELECT group_concat(NomeSchede) FROM Schede"))
            ' Every requirement, button and requirement link in the sample belongs to Pilastri or
            ' its card, so all of them go, as does Coperture's subsystem row.
            Assert.Equal("0", Valore(amb.FileProgetto, "SELECT (SELECT COUNT(*) FROM Des_componenti) + (SELECT COUNT(*) FROM Tab_Bottoni) + (SELECT COUNT(*) FROM Tab_Con_RP) + (SELECT COUNT(*) FROM Subsistemi WHERE IDSubsistema = 3)"))
        End Using
    End Sub

    <Fact>
    Public Sub Cancella_IlPrimoCorpoDOperaAvvisaDellAnagrafica()
        Using amb As New Ambiente(False)
            Dim f = Apre(amb)
            ' Deleting work 1 first warns about the Anagrafica; No stops the delete there.
            Using m As New Modali(DialogResult.No)
                Clicca(Nodo(f.TVIndice, "1 IDOpera"))
                f.TSPDel.PerformClick()
                Assert.Contains("nell'Anagrafica", m.Tutto)
            End Using
            ' Garage takes two Yes answers and goes with Coperture, leaving Villa's two
            ' subsystems.
            Using m As New Modali(DialogResult.Yes, DialogResult.Yes)
                Clicca(Nodo(f.TVIndice, "2 IDOpera"))
                f.TSPDel.PerformClick()
            End Using
            f.TSPEsci.PerformClick()
            Assert.Equal("Villa", Valore(amb.FileProgetto, "SELECT group_concat(IDOpera) FROM Fabbricati"))
            Assert.Equal("2", Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Subsistemi"))
            ' Yes to the warning and to every question: the work goes with all it holds.
            f = Apre(amb, "")
            ' The eight answers are packed as an Object array.
            Using m As New Modali(Enumerable.Repeat(CObj(DialogResult.Yes), 8).ToArray())
                Clicca(Nodo(f.TVIndice, "1 IDOpera"))
                f.TSPDel.PerformClick()
            End Using
            Assert.Empty(f.TVIndice.Nodes.Find("1 IDOpera", True))
            f.TSPEsci.PerformClick()
            ' Works, subsystems, components and cards add up to zero.
            Assert.Equal("0", Valore(amb.FileProgetto, "SELECT (SELECT COUNT(*) FROM Fabbricati) + (SELECT COUNT(*) FROM Subsistemi) + (SELECT COUNT(*) FROM Componenti) + (SELECT COUNT(*) FROM Schede)"))
        End Using
    End Sub

    <Fact>
    Public Sub SpostaSuEGiu_ScambiaLOrdine()
        Using amb As New Ambiente(False)
            Dim f = Apre(amb)
            Clicca(Nodo(f.TVIndice, "2 IDComp"))
            ' Up swaps Travi with Pilastri: Travi's IDInserimento becomes 1 and its node moves to
            ' first place.
            f.TSPSu.PerformClick()
            Assert.Equal("1", Valore(amb.FileProgetto, "SELECT IDInserimento FROM Componenti WHERE IDComponente = 2"))
            Assert.Equal("Travi", Nodo(f.TVIndice, "1 IDSub").Nodes(0).Text)
            f.TSPGiu.PerformClick()
            Assert.Equal("2", Valore(amb.FileProgetto, "SELECT IDInserimento FROM Componenti WHERE IDComponente = 2"))
            ' Down swaps them back, and a reopened index shows Pilastri first again, so the order
            ' is stored in the project.
            Assert.Equal("Pilastri", Apre(amb, "").TVIndice.Nodes(0).Nodes(0).Nodes(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub DallArchivio_TrascinaIlSubsistemaConTuttoEIValoriDiTabella()
        Using amb As New Ambiente()
            ' The project holds only its template rows, while the archive gets the sample.
            Dim f = Apre(amb, "")
            Dim a = ApreArchivio(amb, Archivio)
            Trascina(Nodo(a.TVArchivio, "1 IDSub"), f.TVIndice.Nodes(0))
            Assert.Equal("Pilastro angolare,Pilastro centrale,Trave di bordo", Valore(amb.FileProgetto, "SELECT group_concat(NomeSchede) FROM Schede"))
            ' The copied requirement's classe_req must point at a project Tab_CL_Requisiti row
            ' reading Sicurezza, whatever id that row got.
            Assert.Equal("Sicurezza", Valore(amb.FileProgetto, "SELECT Descrizione FROM Tab_CL_Requisiti WHERE ID_Req = (SELECT classe_req FROM Des_componenti)"))
            ' Firm and check type resolve to rows reading Edil Rossi and Visivo in the project's
            ' own tables.
            Assert.Equal("Edil Rossi Visivo", Valore(amb.FileProgetto, "SELECT d.Descrizione || ' ' || c.Descrizione FROM Tab_Bottoni b, Tab_Ditte d, Tab_Controllo c WHERE b.Ditta = d.ID AND b.Procedura = c.ID"))
            ' The link keeps fl_stampa 1 and points at the copied Resistenza requirement.
            Assert.Equal("Resistenza 1", Valore(amb.FileProgetto, "SELECT d.titolo || ' ' || r.fl_stampa FROM Tab_Con_RP r JOIN Des_componenti d ON d.PrimaryKey = r.KeyID JOIN Tab_Bottoni b ON b.IDTabBot = r.IDTabBot AND b.IDBottoni = 'B_cont'"))
            ' The anomaly link points at the copied Fessure button.
            Assert.Equal("Fessure", Valore(amb.FileProgetto, "SELECT b.titolo FROM Tab_Con_AN r JOIN Tab_Bottoni b ON b.IDTabBot = r.KeyID"))
            ' Strutture, Pilastri, Travi and three cards make six nodes below the work.
            Assert.Equal(6, f.TVIndice.Nodes(0).GetNodeCount(True))
        End Using
    End Sub

    <Fact>
    Public Sub DallArchivio_ConShiftCopiaLaSolaScheda()
        Using amb As New Ambiente()
            Dim f = Apre(amb, "")
            Dim a = ApreArchivio(amb, Archivio)
            Tenendo("shift", f.TVIndice, Sub() Trascina(Nodo(a.TVArchivio, "2 IDSche"), Nothing, f.TVIndice))
            ' Only Pilastro centrale comes in, with its component and subsystem recreated around
            ' it.
            Assert.Equal("Strutture Pilastri Pilastro centrale", Valore(amb.FileProgetto, "SELECT s.NomeSubsistema || ' ' || c.NomeComponente || ' ' || group_concat(h.NomeSchede) FROM Subsistemi s JOIN Componenti c ON c.IDSubsistema = s.IDSubsistema JOIN Schede h ON h.IDComponente = c.IDComponente"))
            ' Vuoto is copied from the archive's subsystem.
            Assert.Equal("True", Valore(amb.FileProgetto, "SELECT Vuoto FROM Subsistemi"))
        End Using
    End Sub

    <Fact>
    Public Sub DallArchivio_UnComponenteGiaNellOpera_RiceveLaSchedaNelSuoNodo()
        Using amb As New Ambiente(), m As New Modali()
            Dim f = Apre(amb)
            Dim a = ApreArchivio(amb, Archivio)
            Trascina(Nodo(a.TVArchivio, "1 IDComp"), Nodo(f.TVIndice, "1 IDOpera"))
            ' The archive's cards join the existing node for component 1.
            Assert.Contains("Pilastro centrale", Nodo(f.TVIndice, "1 IDComp").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        End Using
    End Sub

    <Fact>
    Public Sub CopiaInProgetto_CopiaINodiSpuntati()
        Using amb As New Ambiente()
            Dim f = Apre(amb, "")
            Dim a = ApreArchivio(amb, Archivio)
            ' The work node selected here is the target of the copy.
            Clicca(f.TVIndice.Nodes(0))
            ' Check mode in the archive; Travi is then ticked and copied along with its card.
            a.TSPCheck.PerformClick()
            Nodo(a.TVArchivio, "2 IDComp").Checked = True
            a.TSPToProg.PerformClick()
            Assert.Equal("Travi Trave di bordo", Valore(amb.FileProgetto, "SELECT c.NomeComponente || ' ' || group_concat(h.NomeSchede) FROM Componenti c JOIN Schede h ON h.IDComponente = c.IDComponente"))
        End Using
    End Sub

    <Fact>
    Public Sub VersoLArchivio_TrascinaIlSubsistemaDelProgetto()
        Using amb As New Ambiente()
            Dim f = Apre(amb)
            Dim a = ApreArchivio(amb, "")
            ' Dropped on the archive's root node.
            Trascina(Nodo(f.TVIndice, "1 IDSub"), a.TVArchivio.Nodes(0))
            Assert.Equal("Pilastro angolare,Trave di bordo", Valore(amb.FileArchivio, "SELECT group_concat(NomeSchede) FROM Schede"))
            ' The control and its requirement link travel with the cards.
            Assert.Equal("Controllo fessure", Valore(amb.FileArchivio, "SELECT titolo FROM Tab_Bottoni WHERE IDBottoni = 'B_cont'"))
            Assert.Equal("Resistenza", Valore(amb.FileArchivio, "SELECT d.titolo FROM Tab_Con_RP r JOIN Des_componenti d ON d.PrimaryKey = r.KeyID JOIN Tab_Bottoni b ON b.IDTabBot = r.IDTabBot AND b.IDBottoni = 'B_cont'"))
        End Using
    End Sub

    <Fact>
    Public Sub NelProgetto_ConCtrlCopiaIlSubsistemaInUnAltraOpera()
        Using amb As New Ambiente(False)
            Dim f = Apre(amb)
            ' Ctrl copies instead of moving: Garage gets Strutture as its second child, after
            ' Coperture.
            Tenendo("ctrl", f.TVIndice, Sub() Trascina(Nodo(f.TVIndice, "1 IDSub"), Nodo(f.TVIndice, "2 IDOpera")))
            ' The copied cards carry Garage's IDFabbricato 2.
            Assert.Equal("Pilastro angolare,Trave di bordo", Valore(amb.FileProgetto, "SELECT group_concat(NomeSchede) FROM Schede WHERE IDFabbricato = 2"))
            Assert.Equal("Strutture", Nodo(f.TVIndice, "2 IDOpera").Nodes(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub NelProgetto_ConShiftCopiaLaSchedaSulComponente()
        Using amb As New Ambiente(False)
            ' The requirement was dragged in within the project, so its KeyCtrl is its own key.
            Dim f = Apre(amb, Progetto & "UPDATE Des_componenti SET KeyCtrl = PrimaryKey;")
            Tenendo("shift", f.TVIndice, Sub() Trascina(Nodo(f.TVIndice, "1 IDSche"), Nodo(f.TVIndice, "3 IDComp")))
            ' The copy is found by its component and name; the original card stays under component
            ' 1.
            Dim id = Valore(amb.FileProgetto, "SELECT IDSchede FROM Schede WHERE IDComponente = 3 AND NomeSchede = 'Pilastro angolare'")
            Assert.Equal("Fessure", Valore(amb.FileProgetto, "SELECT b.titolo FROM Tab_Con_AN r JOIN Tab_Bottoni b ON b.IDTabBot = r.KeyID WHERE b.IDSchede = " & id))
            ' Caldaia has no requirement, so the copy is tied to none of Pilastri's.
            Assert.Equal("0", Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Tab_Con_RP r JOIN Tab_Bottoni b ON b.IDTabBot = r.IDTabBot WHERE b.IDSchede = " & id))
            ' Both buttons, the anomaly and the control, are copied.
            Assert.Equal("2", Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Tab_Bottoni WHERE IDSchede = " & id))
        End Using
    End Sub

    <Fact>
    Public Sub NelProgetto_TrascinaLeCaratteristicheDalDettaglio()
        Using amb As New Ambiente(False)
            Dim f = Apre(amb)
            ' Selecting card 1 fills TVCompoI with its buttons; the first child of B_anom is
            ' Fessure.
            Clicca(Nodo(f.TVIndice, "1 IDSche"), True)
            Trascina(Nodo(f.TVCompoI, "B_anom").Nodes(0), Nodo(f.TVIndice, "2 IDSche"))
            Clicca(Nodo(f.TVIndice, "1 IDComp"), True)
            ' Then component 1's detail: the first child of 4 IDBot, the requirement Resistenza,
            ' is dropped on Caldaia.
            Trascina(Nodo(f.TVCompoI, "4 IDBot").Nodes(0), Nodo(f.TVIndice, "3 IDComp"))
            Assert.Equal("Fessure", Valore(amb.FileProgetto, "SELECT titolo FROM Tab_Bottoni WHERE IDSchede = 2"))
            ' IDComponente is compared as text here, hence '3'.
            Assert.Equal("Resistenza", Valore(amb.FileProgetto, "SELECT titolo FROM Des_componenti WHERE IDComponente = '3'"))
        End Using
    End Sub

    <Fact>
    Public Sub Strutturale_MostraSoloISubsistemiVuoto()
        Using amb As New Ambiente(False)
            Dim f = Apre(amb)
            ' The structural view keeps only subsystems with Vuoto set: Villa shows Strutture
            ' alone, and Garage, whose Coperture is not Vuoto, is not shown.
            f.TSPStrutt_on.PerformClick()
            Assert.Equal("Villa/Strutture", String.Join("/", f.TVIndice.Nodes(0).Text, f.TVIndice.Nodes(0).Nodes(0).Text))
            ' One root with one child gives 1 + 1 - 1 = 1.
            Assert.Equal(1, f.TVIndice.Nodes.Count + f.TVIndice.Nodes(0).Nodes.Count - 1)
            f.TSPStrutt_off.PerformClick()
            ' Back in the full view, Villa again has both Strutture and Impianti.
            Assert.Equal(2, f.TVIndice.Nodes(0).Nodes.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Dettaglio_AggiungeECancellaUnaVoce()
        Using amb As New Ambiente(False)
            Dim f = Apre(amb)
            Clicca(Nodo(f.TVIndice, "1 IDComp"), True)
            Clicca(Nodo(f.TVCompoI, "4 IDBot"))
            f.TSPCompoAdd.PerformClick()
            ' The added entry is titled Titolo with bottone bot4; PrimaryKey > 2 skips the two
            ' sample rows.
            Assert.Equal("Titolo", Valore(amb.FileProgetto, "SELECT titolo FROM Des_componenti WHERE bottone = 'bot4' AND PrimaryKey > 2"))
            Clicca(Nodo(f.TVIndice, "1 IDSche"), True)
            Clicca(Nodo(f.TVCompoI, "B_anom"))
            f.TSPCompoAdd.PerformClick()
            ' The new B_anom entry goes after Fessure, so Nodes(0) is Fessure, which is deleted
            ' with Yes.
            Clicca(Nodo(f.TVCompoI, "B_anom").Nodes(0))
            Using m As New Modali(DialogResult.Yes)
                f.TSPCompoDel.PerformClick()
            End Using
            f.TSPCompoEsci.PerformClick()
            ' After TSPCompoEsci, the new Titolo entry is the only B_anom row left.
            Assert.Equal("Titolo", Valore(amb.FileProgetto, "SELECT group_concat(titolo) FROM Tab_Bottoni WHERE IDBottoni = 'B_anom'"))
        End Using
    End Sub

    ''' <summary>Opens the control of the Pilastro angolare card, on its second page (links).</summary>
    Private Shared Function ApreControllo(amb As Ambiente) As Indice
        Dim f = Apre(amb)
        Clicca(Nodo(f.TVIndice, "1 IDSche"), True)
        ' The first child of B_cont is the control Controllo fessure.
        Clicca(Nodo(f.TVCompoI, "B_cont").Nodes(0))
        ' BTNRight5 turns to the second page, where the requirement and anomaly links are listed.
        f.BTNRight5.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub Controllo_LegaRequisitiEAnomalieEStampa()
        Using amb As New Ambiente(False)
            Dim f = ApreControllo(amb)
            f.ListView6Req.Items(0).Checked = True
            ' The tick is saved when the list loses focus: fl_stampa, 0 in the sample, then reads
            ' True.
            Evento(f.ListView6Req, "OnLostFocus", EventArgs.Empty)
            Assert.Equal("True", Valore(amb.FileProgetto, "SELECT fl_stampa FROM Tab_Con_RP"))
            f.ListView6An.Items(0).Selected = True
            ' Removes the only anomaly link.
            f.BTN6DelAn.PerformClick()
            Assert.Equal("0", Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Tab_Con_AN"))
            f.ComboBox6An.SelectedIndex = 0
            Evento(f.ComboBox6An, "OnSelectionChangeCommitted", EventArgs.Empty)
            ' Index 0 links Fessure again: IDTabBot 2 (the control) to KeyID 1 (the anomaly
            ' button).
            Assert.Equal("2 1", Valore(amb.FileProgetto, "SELECT IDTabBot || ' ' || KeyID FROM Tab_Con_AN"))
            Assert.Equal("Fessure", f.ListView6An.Items(0).Text)
            ' Every anomaly is linked: only the empty entry is left, and choosing it links nothing.
            f.ComboBox6An.SelectedIndex = 0
            Evento(f.ComboBox6An, "OnSelectionChangeCommitted", EventArgs.Empty)
            Assert.Equal("1", Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Tab_Con_AN"))
        End Using
    End Sub

    <Fact>
    Public Sub ListeDiTabella_ModificanoQuelleDelProgetto()
        Using amb As New Ambiente(False)
            Dim f = ApreControllo(amb)
            ' Back to the first page, where the firm list button is.
            f.BTNLeft6.PerformClick()
            Using m As New Modali("Edil Verdi")
                f.BTN5Ditte.PerformClick()
            End Using
            ' The project's firm row and the control's firm box both read Edil Verdi.
            Assert.Equal("Edil Verdi", Valore(amb.FileProgetto, "SELECT Descrizione FROM Tab_Ditte"))
            Assert.Equal("Edil Verdi", f.ComboBox5Ditta.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Controllo_NuovoSenzaDitteNeTipiDiControllo()
        Using amb As New Ambiente(False)
            ' Both lookup tables are emptied before opening.
            Dim f = Apre(amb, Progetto & "DELETE FROM Tab_Ditte; DELETE FROM Tab_Controllo;")
            Clicca(Nodo(f.TVIndice, "1 IDSche"), True)
            Clicca(Nodo(f.TVCompoI, "B_cont"))
            f.TSPCompoAdd.PerformClick()
            ' The new control is B_cont's second child; with empty lists, showing it still fills
            ' its name box with Titolo.
            Clicca(Nodo(f.TVCompoI, "B_cont").Nodes(1))
            Assert.Equal("Titolo", f.TBBot5Nome.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Controllo_IlPannelloMostraCadenzaScadenzaEPaginaDue()
        Using amb As New Ambiente(False)
            Dim f = Apre(amb)
            ' Maximized so the panel has its full size when the control is shown.
            f.WindowState = FormWindowState.Maximized
            Clicca(Nodo(f.TVIndice, "1 IDSche"), True)
            Clicca(Nodo(f.TVCompoI, "B_cont").Nodes(0))
            Assert.True(f.ComboBox5Cad.Width > 0 AndAlso f.TBBot5Sca.Width > 0, "Cadenza e Scadenza senza larghezza")
            ' The period box and the page-two button must fit inside TLPBot5.
            Assert.True(f.NumericUpDown5Per.Bottom <= f.TLPBot5.Height AndAlso f.BTNRight5.Right <= f.TLPBot5.Width, "fuori dal pannello")
        End Using
    End Sub

    <Fact>
    Public Sub Immagine_DellaSchedaNelProgetto()
        Using amb As New Ambiente(False)
            Dim f = Apre(amb)
            Dim immagine = Path.Combine(amb.Cartella, "foto.bmp")
            ' A 3 by 2 bitmap with one red pixel at (1,1), saved as BMP.
            Using b As New Bitmap(3, 2)
                b.SetPixel(1, 1, Color.Red)
                b.Save(immagine, Imaging.ImageFormat.Bmp)
            End Using
            Clicca(Nodo(f.TVIndice, "1 IDSche"), True)
            Using m As New Modali(DialogResult.Cancel)
                f.TSPCompoImm.PerformClick()
            End Using
            ' The window as the button opens it, shown without blocking so the file dialog can be answered.
            Using i As New frmImmagine, m As New Modali(immagine)
                i.Show()
                i.TSPImmAdd.PerformClick()
            End Using
            ' The stored blob is exactly as long as the BMP file.
            Assert.Equal(New FileInfo(immagine).Length.ToString(), Valore(amb.FileProgetto, "SELECT length(Immagine) FROM Schede WHERE IDSchede = 1"))
            Using i As New frmImmagine
                i.Show()
                ' A new frmImmagine loads the stored image back, with the red pixel in place.
                Assert.Equal(Color.Red.ToArgb(), CType(i.PictureBox.Image, Bitmap).GetPixel(1, 1).ToArgb())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Cerca_EvidenziaIComponentiTrovati()
        Using amb As New Ambiente(False)
            Dim f = Apre(amb)
            f.TSPCerca.PerformClick()
            ' The search window is found among the main window's MDI children.
            Dim c = amb.Principale.MdiChildren.OfType(Of frmCercaTesto)().First()
            c.TBCerca.Text = "pila"
            c.RBCompo.Checked = True
            c.TSBAvvia.PerformClick()
            ' What the tree paints, not only the colour the search gave the node.
            Assert.Equal(Color.Yellow.ToArgb(), Dipinto(Nodo(f.TVIndice, "1 IDComp")).ToArgb())
            ' Only components are searched, so the card Pilastro angolare, which also contains the
            ' text, stays unmarked.
            Assert.NotEqual(Color.Yellow, Nodo(f.TVIndice, "1 IDSche").BackColor)
            c.TSBEsci.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub SenzaChiave_MostraEAccettaVentiElementi()
        Using amb As New Ambiente(False)
            ' Enumerable.Range(10, 20) gives cards 10 to 29, all under component 3.
            Dim schede = String.Join(",", Enumerable.Range(10, 20).Select(Function(i) "(" & i & ", 1, 3, 'Scheda " & i & "', " & i & ")"))
            Using m As New Modali()
                Dim f = Apre(amb, Progetto & "INSERT INTO Schede (IDSchede, IDFabbricato, IDComponente, NomeSchede, IDInserimento) VALUES " & schede & ";")
                ' With no key, the index warns once 20 elements have been entered.
                Assert.Contains("Sono stati inseriti già 20 elementi!", m.Tutto)
                ' Card 22 is past the limit and is not shown.
                Assert.Empty(f.TVIndice.Nodes.Find("22 IDSche", True))
                Clicca(f.TVIndice.Nodes(0))
                f.TSPAddSub.PerformClick()
            End Using
            ' The new subsystem is refused as well: the count stays at the sample's 3.
            Assert.Equal("3", Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Subsistemi"))
        End Using
    End Sub

End Class
