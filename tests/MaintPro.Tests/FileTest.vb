Imports System.Reflection

''' <summary>
''' The project and archive jobs of the File and Utilità menus, on files made by the test, checked on disk.
''' </summary>
Public Class FileTest

    ''' <summary>Leaves free pages in the file (a row written and deleted), so compaction makes it smaller.</summary>
    Private Shared Sub Gonfia(file As String)
        ' zeroblob(200000) grows the file by 200000 bytes of pages. The DELETE frees them, but
        ' SQLite keeps them on its free list, so the length on disk stays large until a compaction
        ' rewrites the file. The later Length comparisons rely on this.
        Ambiente.Esegue(file, "INSERT INTO Tab_Ditte (Descrizione, Specifica) VALUES ('Gonfia', zeroblob(200000))")
        Ambiente.Esegue(file, "DELETE FROM Tab_Ditte WHERE Descrizione = 'Gonfia'")
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row, and throws if the query returns no rows. The
    ''' value comes back as Object, so Assert.Equal compares type as well as value, hence Long
    ''' literals such as 6L for integer columns.
    ''' </summary>
    Private Shared Function Valore(file As String, sql As String) As Object
        Return Ambiente.Righe(file, sql).Rows(0)(0)
    End Function

    <Fact>
    Public Sub NuovoProgetto_CopiaIlModelloELoApre()
        Using amb As New Ambiente()
            ' A fresh Ambiente must already have made its project current: NomeDataBase names its
            ' file and the Progetto menu is available.
            Assert.Equal(amb.FileProgetto, NomeDataBase)
            Assert.True(amb.Principale.TSMenuProgetto.Available)
            ' The new project is at version 6, and its work 1 is named Villa.
            Assert.Equal(6L, Valore(amb.FileProgetto, "SELECT Versione FROM Versione"))
            Assert.Equal("Villa", Valore(amb.FileProgetto, "SELECT IDOpera FROM Fabbricati WHERE IDFabbricato = 1"))
            ' Work 1, unit 1 must hold as many P_dage rows in Anagrafica as there are P_dage rows
            ' with IDFabbricato 0.
            Assert.Equal(Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Anagrafica WHERE IDFabbricato = 0 AND IDPagina = 'P_dage'"),
                         Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Anagrafica WHERE IDFabbricato = 1 AND IDUnita = 1 AND IDPagina = 'P_dage'"))
        End Using
    End Sub

    <Fact>
    Public Sub NuovoProgetto_Annullato_LasciaIlProgettoAperto()
        Using amb As New Ambiente(conArchivio:=False)
            ' The change is written straight to disk so that a replaced project would not show it;
            ' Villa Rossi surviving proves the cancelled New left the file alone.
            Ambiente.Esegue(amb.FileProgetto, "UPDATE Fabbricati SET descrizione = 'Villa Rossi'")
            Using m As New Modali(DialogResult.Cancel)
                ' Cancel answers the dialog that New opens, so no new project is made.
                amb.Principale.TSMFileNew.PerformClick()
            End Using
            Assert.Equal("Villa Rossi", Valore(amb.FileProgetto, "SELECT descrizione FROM Fabbricati"))
            Assert.Equal(amb.FileProgetto, NomeDataBase)
        End Using
    End Sub

    <Fact>
    Public Sub ApriProgetto_DalDialogo_RiapreSenzaDoppioniEPrendeVuotoDallArchivio()
        Using amb As New Ambiente()
            ' Closing first makes File > Open a real reopening of the same file.
            amb.Principale.TSMFileChiudiProgetto.PerformClick()
            ' Counted while the project is closed, to show below that reopening adds no Anagrafica
            ' rows.
            Dim domande = Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Anagrafica")
            ' The archive marks Strutture as Vuoto and the project does not; after opening, the
            ' project's row must read True, taken from the archive.
            Ambiente.Esegue(amb.FileArchivio, "INSERT INTO Subsistemi (NomeSubsistema, Vuoto) VALUES ('Strutture', 1)")
            Ambiente.Esegue(amb.FileProgetto, "INSERT INTO Subsistemi (NomeSubsistema, Vuoto) VALUES ('Strutture', 0)")
            Using m As New Modali(amb.FileProgetto)
                amb.Principale.TSMFileOpen.PerformClick()
            End Using
            Assert.Equal(amb.FileProgetto, NomeDataBase)
            ' MyPath holds the folder with a trailing slash.
            Assert.Equal(amb.Cartella & "/", MyPath)
            Assert.True(amb.Principale.TSMenuProgetto.Available)
            ' Still one work and the same question count: reopening a project that already has its
            ' rows does not add them again.
            Assert.Equal(1L, Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Fabbricati"))
            Assert.Equal(domande, Valore(amb.FileProgetto, "SELECT COUNT(*) FROM Anagrafica"))
            Assert.Equal(True, Valore(amb.FileProgetto, "SELECT Vuoto FROM Subsistemi"))
        End Using
    End Sub

    <Fact>
    Public Sub ProgettiRecenti_LeQuattroVociRiaprono()
        Using amb As New Ambiente()
            ' Three new projects, B, C and D, are made in turn; each New is given its path and
            ' becomes the current project.
            For Each nome In {"B", "C", "D"}
                Using m As New Modali(Path.Combine(amb.Cartella, nome & ".mnp"))
                    amb.Principale.TSMFileNew.PerformClick()
                End Using
            Next
            With amb.Principale
                ' The recent list is newest first: D is item 1, and Villa, made before the three,
                ' has been pushed down to item 4.
                Assert.Equal("1) " & Path.Combine(amb.Cartella, "D.mnp"), .TSMFileMenu1.Text)
                Assert.Equal("4) " & amb.FileProgetto, .TSMFileMenu4.Text)
                ' Reopening item 4 makes Villa current and moves it to the top of the list.
                .TSMFileMenu4.PerformClick()
                Assert.Equal(amb.FileProgetto, NomeDataBase)
                Assert.Equal("1) " & amb.FileProgetto, .TSMFileMenu1.Text)
                ' Leaving D for Villa closes D, and the close leaves D's first backup, D_01.bkm,
                ' in the folder.
                Assert.True(File.Exists(Path.Combine(amb.Cartella, "D_01.bkm")))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub CercaProgetto_TrovaIlProgettoELoApre_CancellaProgettoPoiLoCancellaConIBackup()
        Using amb As New Ambiente()
            amb.Principale.TSMFileChiudiProgetto.PerformClick()
            ' frmCerca opens modally, so the PerformClick below does not return until it closes.
            ' The window is therefore driven from a timer whose Tick runs inside that modal loop
            ' every 50 ms.
            Dim t As New Timer With {.Interval = 50}
            AddHandler t.Tick,
                Sub()
                    Dim f = Application.OpenForms.OfType(Of frmCerca)().FirstOrDefault()
                    ' A tick that comes before the window is shown does nothing; the next tick
                    ' tries again.
                    If f Is Nothing OrElse Not f.Visible Then Exit Sub
                    ' The timer is stopped at once so the steps below run only one time, even
                    ' while they show further windows.
                    t.Stop()
                    ' The tree's top nodes are keyed by path root, so the root of the test folder
                    ' is clicked first.
                    Dim nodo As TreeNode = f.TVExplorer.Nodes(Path.GetPathRoot(amb.Cartella))
                    Chiama(f, "TVExplorer_NodeMouseClick", Nothing, New TreeNodeMouseClickEventArgs(nodo, MouseButtons.Left, 1, 0, 0))
                    ' The folder is walked one name at a time from the root. Splitting '/tmp/x' on
                    ' '/' gives '', 'tmp', 'x', and Skip(1) drops the empty part before the root.
                    ' Each child is found by its text and clicked, as a user would.
                    For Each parte In amb.Cartella.Split("/"c).Skip(1)
                        nodo = nodo.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = parte)
                        Chiama(f, "TVExplorer_NodeMouseClick", Nothing, New TreeNodeMouseClickEventArgs(nodo, MouseButtons.Left, 1, 0, 0))
                    Next
                    ' Searches the chosen folder, picks the first file found, opens it with a
                    ' click, then leaves the window.
                    f.TSCerca.PerformClick()
                    f.ListBoxFile.SelectedIndex = 0
                    Chiama(f, "ListBoxFile_MouseClick", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                    f.TSEsci.PerformClick()
                End Sub
            t.Start()
            amb.Principale.TSMFileCerca.PerformClick()
            ' Reached only after frmCerca has closed.
            t.Dispose()
            ' The path comes back with backslashes, so they are turned into slashes before the
            ' comparison.
            Assert.Equal(amb.FileProgetto, Replace(NomeDataBase, "\", "/"))
            Assert.True(amb.Principale.TSMenuProgetto.Available)
            Assert.Equal(ConnectionState.Open, pconn.State)
            ' Yes confirms the delete; afterwards nothing starting with Villa, whether project or
            ' backup, is left in the folder.
            Using m As New Modali(DialogResult.Yes)
                amb.Principale.TSMFileDel.PerformClick()
            End Using
            Assert.Empty(Directory.GetFiles(amb.Cartella, "Villa*"))
        End Using
    End Sub

    <Fact>
    Public Sub CercaProgetto_Annullato_LasciaIlProgettoApertoNellaSuaCartella()
        Using amb As New Ambiente(conArchivio:=False)
            ' Here the window is handled by an action given the form: it clicks the root and then
            ' Annulla, without choosing a file.
            Using m As New Modali(New Action(Of Form)(
                Sub(f)
                    Dim c = CType(f, frmCerca)
                    Chiama(c, "TVExplorer_NodeMouseClick", Nothing, New TreeNodeMouseClickEventArgs(c.TVExplorer.Nodes(Path.GetPathRoot(amb.Cartella)), MouseButtons.Left, 1, 0, 0))
                    c.TSAnnulla.PerformClick()
                End Sub))
                amb.Principale.TSMFileCerca.PerformClick()
            End Using
            ' After Annulla, the project opened at the start is still the current one.
            Assert.Equal(amb.FileProgetto, NomeDataBase)
            Using m As New Modali(DialogResult.Yes)
                amb.Principale.TSMFileDel.PerformClick()
            End Using
            Assert.Empty(Directory.GetFiles(amb.Cartella, "Villa*"))
        End Using
    End Sub

    ''' <summary>
    ''' Runs a non-public instance handler of the form by reflection, so the tests can raise events
    ''' the form keeps private. A wrong name makes GetMethod return Nothing and the call fail with
    ''' NullReferenceException; exceptions from the handler arrive wrapped in
    ''' TargetInvocationException.
    ''' </summary>
    Private Shared Sub Chiama(f As Object, metodo As String, ParamArray argomenti() As Object)
        f.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, argomenti)
    End Sub

    <Fact>
    Public Sub SalvaProgetto_LoChiudeERuotaIBackup()
        Using amb As New Ambiente()
            ' Backups sit next to the project, named after it with a two-digit number.
            Dim bk1 = Path.Combine(amb.Cartella, "Villa_01.bkm"), bk2 = Path.Combine(amb.Cartella, "Villa_02.bkm")
            ' Save also closes the project: NomeDataBase goes to Nothing, and only the first
            ' backup exists.
            amb.Principale.TSMFileSave.PerformClick()
            Assert.Null(NomeDataBase)
            Assert.False(amb.Principale.TSMenuProgetto.Available)
            Assert.True(File.Exists(bk1))
            Assert.False(File.Exists(bk2))
            ' Each round adds a person, reopens the project from recent item 1 (the save closed
            ' it) and saves again.
            For Each nome In {"Secondo", "Terzo"}
                Ambiente.Esegue(amb.FileProgetto, "INSERT INTO Persone (cognome) VALUES ('" & nome & "')")
                amb.Principale.TSMFileMenu1.PerformClick()
                amb.Principale.TSMFileSave.PerformClick()
            Next
            ' Three saves keep the last two states: Villa_01 now holds the second save (Secondo)
            ' and Villa_02 the third (Secondo,Terzo). The first, empty state is gone.
            Assert.Equal("Secondo", String.Join(",", Ambiente.Righe(bk1, "SELECT cognome FROM Persone").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
            Assert.Equal("Secondo,Terzo", String.Join(",", Ambiente.Righe(bk2, "SELECT cognome FROM Persone").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
        End Using
    End Sub

    <Fact>
    Public Sub SalvaConNome_CopiaIlProgettoERestaSulVecchio()
        Using amb As New Ambiente()
            Dim copia = Path.Combine(amb.Cartella, "Copia.mnp")
            Using m As New Modali(copia)
                amb.Principale.TSMFileSaveAs.PerformClick()
            End Using
            ' The copy holds the same data, while NomeDataBase and the open connection stay on the
            ' old file.
            Assert.Equal("Villa", Valore(copia, "SELECT IDOpera FROM Fabbricati"))
            Assert.Equal(amb.FileProgetto, NomeDataBase)
            Assert.Equal(ConnectionState.Open, pconn.State)
        End Using
    End Sub

    <Fact>
    Public Sub ChiudiProgetto_LoChiudeESalvaIRecenti()
        Using amb As New Ambiente()
            ' Closing clears NomeDataBase, closes pconn, hides the Progetto menu, writes the file
            ' as nomefile1 in the settings and leaves a first backup.
            amb.Principale.TSMFileChiudiProgetto.PerformClick()
            Assert.Null(NomeDataBase)
            Assert.Equal(ConnectionState.Closed, pconn.State)
            Assert.False(amb.Principale.TSMenuProgetto.Available)
            Assert.Equal(amb.FileProgetto, LeggeFileIni("nomefile1"))
            Assert.True(File.Exists(Path.Combine(amb.Cartella, "Villa_01.bkm")))
        End Using
    End Sub

    <Fact>
    Public Sub CancellaProgetto_SoloSeConfermato_CancellaProgettoEBackup()
        Using amb As New Ambiente()
            ' Saving and reopening first makes a Villa_01.bkm backup exist for the delete to
            ' remove.
            amb.Principale.TSMFileSave.PerformClick()
            amb.Principale.TSMFileMenu1.PerformClick()
            ' No to the confirmation leaves the file in place.
            Using m As New Modali(DialogResult.No)
                amb.Principale.TSMFileDel.PerformClick()
            End Using
            Assert.True(File.Exists(amb.FileProgetto))
            Using m As New Modali(DialogResult.Yes)
                amb.Principale.TSMFileDel.PerformClick()
            End Using
            ' After Yes, only the archive and its backup are left. The names are sorted ignoring
            ' case, so archivio.bka comes before Archivio.mpd.
            Assert.Equal({"archivio.bka", "Archivio.mpd"}, Directory.GetFiles(amb.Cartella).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f.ToLower()))
            ' The deleted project also leaves the recent list, so item 1 is hidden.
            Assert.False(amb.Principale.TSMFileMenu1.Available)
            Assert.False(amb.Principale.TSMenuProgetto.Available)
        End Using
    End Sub

    <Fact>
    Public Sub ApriArchivio_LoCompattaEMostraIlMenuArchivi()
        ' The test starts with no archive and no project; the archive is copied in from the
        ' program's folder and bloated here.
        Using amb As New Ambiente(False, False)
            File.Copy(AppPath & "Archivio/Archivio.mpd", amb.FileArchivio)
            Gonfia(amb.FileArchivio)
            Dim prima = New FileInfo(amb.FileArchivio).Length
            Using m As New Modali(amb.FileArchivio)
                ' Opening the archive compacts it and leaves archivio.bka beside it.
                amb.Principale.TSMFileArchivio.PerformClick()
            End Using
            Assert.True(New FileInfo(amb.FileArchivio).Length < prima)
            Assert.True(File.Exists(Path.Combine(amb.Cartella, "archivio.bka")))
            Assert.True(amb.Principale.TSMenuArchivi.Available)
            ' The archive path is kept in the settings under PathArchivio.
            Assert.Equal(amb.FileArchivio, LeggeFileIni("PathArchivio"))
            Assert.Equal(ConnectionState.Open, aconn.State)
        End Using
    End Sub

    <Fact>
    Public Sub SalvaArchivio_LoRiapre()
        Using amb As New Ambiente(True, False)
            ' Saving the archive ends with it open again and its 5 Bottoni rows unchanged.
            amb.Principale.TSMFileSaveArchivio.PerformClick()
            Assert.Equal(ConnectionState.Open, aconn.State)
            Assert.Equal(5L, Valore(amb.FileArchivio, "SELECT COUNT(*) FROM Bottoni"))
        End Using
    End Sub

    <Fact>
    Public Sub SalvaArchivioConNome_CopiaLArchivio()
        Using amb As New Ambiente(True, False)
            Dim copia = Path.Combine(amb.Cartella, "Copia.mpd")
            Using m As New Modali(copia)
                amb.Principale.TSMFileSaveAsArchivio.PerformClick()
            End Using
            Assert.Equal(5L, Valore(copia, "SELECT COUNT(*) FROM Bottoni"))
            ' Save As writes the copy, but NomeArchivio and the open connection stay on the
            ' original.
            Assert.Equal(amb.FileArchivio, NomeArchivio)
            Assert.Equal(ConnectionState.Open, aconn.State)
        End Using
    End Sub

    <Fact>
    Public Sub CompattaArchivio_RiscriveLArchivioCompattato()
        Using amb As New Ambiente(True, False)
            Gonfia(amb.FileArchivio)
            Dim prima = New FileInfo(amb.FileArchivio).Length
            Using m As New Modali(DialogResult.Yes)
                ' Yes to the question starts compaction; the confirming message must be among the
                ' dialog texts.
                amb.Principale.TSMUtilityCompattaArchivio.PerformClick()
                Assert.Contains("Archivio compattato", m.Tutto)
            End Using
            ' The file is smaller than the bloated one, with the same rows and the connection open
            ' again.
            Assert.True(New FileInfo(amb.FileArchivio).Length < prima)
            Assert.Equal(5L, Valore(amb.FileArchivio, "SELECT COUNT(*) FROM Bottoni"))
            Assert.Equal(ConnectionState.Open, aconn.State)
        End Using
    End Sub

    <Fact>
    Public Sub CompattaProgetto_TieneLaCopiaOldERiapre()
        Using amb As New Ambiente()
            Gonfia(amb.FileProgetto)
            Dim prima = New FileInfo(amb.FileProgetto).Length
            ' Compacting the project asks nothing; only the completion message is expected.
            Using m As New Modali()
                amb.Principale.TSMUtilityCompattaProgetto.PerformClick()
                Assert.Contains("Progetto compattato", m.Tutto)
            End Using
            Assert.True(New FileInfo(amb.FileProgetto).Length < prima)
            ' The pre-compaction file is kept as Villa_Old.bkm, with exactly the bloated length.
            Assert.Equal(prima, New FileInfo(Path.Combine(amb.Cartella, "Villa_Old.bkm")).Length)
            Assert.Equal("Villa", Valore(amb.FileProgetto, "SELECT IDOpera FROM Fabbricati"))
            Assert.Equal(ConnectionState.Open, pconn.State)
        End Using
    End Sub

    <Fact>
    Public Sub Esci_ChiudeLaFinestraEIlProgetto()
        Using amb As New Ambiente()
            ' Exit disposes the main window and closes the project with it, so the backup and the
            ' recent entry are written as on a close.
            amb.Principale.TSMFileExit.PerformClick()
            Assert.True(amb.Principale.IsDisposed)
            Assert.Null(NomeDataBase)
            Assert.True(File.Exists(Path.Combine(amb.Cartella, "Villa_01.bkm")))
            Assert.Equal(amb.FileProgetto, LeggeFileIni("nomefile1"))
        End Using
    End Sub

    <Fact>
    Public Sub ProgettoVersione5_ConvertitoAllApertura()
        Using amb As New Ambiente()
            amb.Principale.TSMFileChiudiProgetto.PerformClick()
            ' A version 5 project with one person in it, opened through File > Open.
            Ambiente.Esegue(amb.FileProgetto, "UPDATE Versione SET Versione = 5")
            Ambiente.Esegue(amb.FileProgetto, "INSERT INTO Persone (cognome) VALUES ('Rossi')")
            Using m As New Modali(amb.FileProgetto)
                amb.Principale.TSMFileOpen.PerformClick()
            End Using
            ' It is converted to version 6 with its data kept, and the version 5 file is left as
            ' Villa.old.
            Assert.Equal(6L, Valore(amb.FileProgetto, "SELECT Versione FROM Versione"))
            Assert.Equal("Rossi", Valore(amb.FileProgetto, "SELECT cognome FROM Persone"))
            Assert.Equal(5L, Valore(Path.Combine(amb.Cartella, "Villa.old"), "SELECT Versione FROM Versione"))
            Assert.True(amb.Principale.TSMenuProgetto.Available)
        End Using
    End Sub

    <Fact>
    Public Sub ProgettoVersioneSconosciuta_NonVieneAperto()
        Using amb As New Ambiente()
            amb.Principale.TSMFileChiudiProgetto.PerformClick()
            ' The program does not recognise version 9, so opening shows a message and the project
            ' stays closed.
            Ambiente.Esegue(amb.FileProgetto, "UPDATE Versione SET Versione = 9")
            Using m As New Modali(amb.FileProgetto)
                amb.Principale.TSMFileOpen.PerformClick()
                Assert.Contains("versione riconosciuta", m.Tutto)
            End Using
            Assert.False(amb.Principale.TSMenuProgetto.Available)
        End Using
    End Sub

End Class
