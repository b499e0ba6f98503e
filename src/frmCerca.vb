' Lets the user pick a drive or folder in a tree, search it and its non-hidden subfolders for
' files matching MyExten, and pick one result into MyFile. Drive nodes are filled at load; folder
' nodes are read on their first click, and the clicked node's path becomes MyPath. The search runs
' on the UI thread and calls Application.DoEvents at each folder, so Stop and closing act through
' the flags flstop, flcerca and flchiudi instead of interrupting the call. Drive and folder icons
' are cached in one ImageList keyed by path.
Imports System.IO

Public Class frmCerca

    ''' <summary>
    ''' Shared by every tree node; keys are full paths, so each drive or folder icon is fetched only
    ''' once.
    ''' </summary>
    Private WithEvents img1 As New ImageList
    ''' <summary>
    ''' Set by Stop or by closing during a search; checked at the start of each folder visit so the
    ''' recursion unwinds.
    ''' </summary>
    Dim flstop As Boolean = False
    ''' <summary>
    ''' True while a search is running; blocks a second Cerca click that DoEvents could deliver
    ''' mid-search.
    ''' </summary>
    Dim flcerca As Boolean = False
    ''' <summary>
    ''' Records that a close was requested during a search, so the form closes once the search has
    ''' returned.
    ''' </summary>
    Dim flchiudi As Boolean = False

    Private Sub frmCerca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ScaleForm(Me) > 2 Then ToolStrip.ImageScalingSize = New System.Drawing.Size(40, 40)

        '*** Carica la form
        TLPCerca.Dock = DockStyle.Fill
        Me.Text = MiaCaption

        RiempiTVExplorerDrive()
        LabelText.Text = Nothing
        LabelInfo.Text = Nothing

        With ProgressBar
            .Visible = False
            ' Marquee style because the number of folders is not known in advance.
            .Style = ProgressBarStyle.Marquee
            .MarqueeAnimationSpeed = 40 'velocità di scrolling
        End With
    End Sub

    Private Sub RiempiTVExplorerDrive()
        TVExplorer.ImageList = img1

        Dim Drives As DriveInfo() = DriveInfo.GetDrives() ' recupera tutte le unità
        Dim dl As String = Nothing

        ' A drive that is not ready has no readable volume label, so only its name is shown.
        For Each MyDrive As DriveInfo In Drives
            With MyDrive
                If .IsReady = True Then
                    dl = .Name & " " & "[" & .VolumeLabel & "]"
                Else ' rimosso messaggio di errore inutile all'avvio
                    dl = .Name
                End If
            End With

            'caricamento della treeview
            Dim nodoDrive As TreeNode = TVExplorer.Nodes.Add(MyDrive.Name, dl)
            nodoDrive.Tag = "drive"
            nodoDrive.ImageKey = CacheShellIcon(MyDrive.Name)
            nodoDrive.SelectedImageKey = nodoDrive.ImageKey
        Next
    End Sub

    Private Sub TVExplorer_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TVExplorer.MouseMove
        With TVExplorer
            Dim node As TreeNode = .GetNodeAt(.PointToClient(Cursor.Position))
            If node Is Nothing Then
                TVExplorer.Cursor = Cursors.Default
            Else
                TVExplorer.Cursor = Cursors.Hand
            End If
        End With
    End Sub

    Private Sub TVExplorer_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVExplorer.NodeMouseClick
        'espansione dell'unità
        Dim selectnode As TreeNode = e.Node
        RiempiTVExplorerDir(selectnode)
    End Sub

    Private Sub RiempiTVExplorerDir(ByVal selectNode As TreeNode)
        Try
            With selectNode
                'espansione delle directory figlie
                Dim value As String = .FullPath
                ' A drive node's text is its name plus the volume label in brackets, and a folder
                ' node's full path carries that text, so the real path is rebuilt from the drive
                ' part (the text before " [", "C:\" or "/") and what follows the "]".
                Dim dlLeft As String = Split(value, " [")(0)

                Select Case .Tag
                    Case "drive"
                        value = dlLeft
                    Case "dir"
                        ' For a node whose FullPath is "C:\ [OS]\Users", the length is 14 and "]"
                        ' sits at position 8, so 14 - 8 - 1 = 5, the count of characters after
                        ' "]\".
                        value = dlLeft & MyRight(value, Len(value) - InStr(value, "]") - 1)
                End Select

                ' Children are read only on the first click; later clicks reuse them. If reading
                ' fails before any child is added, the node stays empty and the next click
                ' retries.
                If .Nodes.Count = 0 Then
                    .Nodes.Clear()
                    GetDirectory(value, selectNode)
                    .ExpandAll()
                End If

                If .IsExpanded = True Then
                Else
                    .ExpandAll()
                End If

                ' Skipped if anything above throws, so the labels below then show the previous
                ' MyPath.
                MyPath = value

            End With
        Catch ex As Exception

        Finally
            LabelDir.Text = "Ricerca in: " & MyPath
            LabelText.Text = "Premere 'Cerca' per avviare la ricerca in:"
            LabelInfo.Text = MyPath
        End Try
    End Sub

    Private Sub GetDirectory(ByVal targetDirectory As String, ByVal nodeToadd As TreeNode)
        Try
            Dim drNodo As String
            For Each drNodo In Directory.GetDirectories(targetDirectory)
                ' aggiunto filtro per cartelle nascoste
                With My.Computer.FileSystem
                    ' Attributes.ToString gives a comma-separated list of flag names, such as
                    ' "Hidden, Directory", so the hidden test is a substring check.
                    Dim dirAttributes As String = .GetFileInfo(drNodo).Attributes.ToString
                    If Not dirAttributes.Contains(FileAttributes.Hidden.ToString) Then
                        ' Every folder node gets the same key "dir", which TreeNodeCollection
                        ' allows; nodes are found by path text, not by key.
                        Dim nodoDir As TreeNode = nodeToadd.Nodes.Add("dir", IO.Path.GetFileName(drNodo))
                        nodoDir.Tag = "dir"
                        nodoDir.ImageKey = CacheShellIcon(drNodo)
                        nodoDir.SelectedImageKey = nodoDir.ImageKey
                    End If
                End With
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FindFileMeldevex(ByVal Path As String)
        ' Errors such as a folder that can't be read are passed over so the walk goes on with the
        ' next statement.
        On Error Resume Next
        ' Lets Stop, close and repaint events run during the search; flstop may change here.
        Application.DoEvents()
        If flstop Then Exit Sub

        LabelInfo.Text = Path
        Dim dirfiles As String() = Directory.GetFiles(Path, MyExten)
        Dim myfile As String

        ' A nonzero Length counts as True.
        If dirfiles.Length Then  ' verifica se esiastono file nella directory
            For Each myfile In dirfiles ' ciclo per l'analisi dei file e delle subdirectory
                If System.IO.File.Exists(myfile) Then
                    With ListBoxFile
                        .Items.Add(myfile)
                    End With
                End If
            Next
        End If

        ' FindFileMeldevex and ProcessDirectory call each other, giving a depth-first walk of the
        ' tree below Path.
        If My.Computer.FileSystem.DirectoryExists(Path) Then
            ProcessDirectory(Path)
        End If
    End Sub


    Private Sub ProcessDirectory(ByVal targetDirectory As String)
        Dim fileEntries As String() = Directory.GetFiles(targetDirectory, MyExten)
        Dim fileName As String
        Dim i As Integer
        For i = 0 To fileEntries.Length - 1 ' scorrimento dell'elenco file
            fileName = fileEntries(i)
            FindFileMeldevex(fileName)
        Next

        Dim dirEntries As String() = IO.Directory.GetDirectories(targetDirectory)
        Dim subdirectory As String
        For Each subdirectory In dirEntries
            ' aggiunto filtro per cartelle nascoste
            With My.Computer.FileSystem
                Dim dirAttributes As String = .GetFileInfo(subdirectory).Attributes.ToString
                ' Hidden folders are skipped here just as in the tree.
                If Not dirAttributes.Contains(FileAttributes.Hidden.ToString) Then FindFileMeldevex(subdirectory)
            End With
        Next
    End Sub

    '*** inizio metodo per recupero icone di sistema
    Private Function CacheShellIcon(ByVal argPath As String) As String
        Dim Key As String = Nothing

        ' chiave e percorso coincidono
        Key = argPath
        If Not img1.Images.ContainsKey(Key) Then img1.Images.Add(Key, GetShellIconAsImage(argPath))

        Return Key
    End Function
    '*** fine metodo per recupero icone di sistema

    '*** inizio ricerca dell'eseguibile dietro click cartella
    Private Sub TSCerca_Click(sender As Object, e As EventArgs) Handles TSCerca.Click
        ' Guards against re-entry through the DoEvents calls inside the search.
        If flcerca Then Exit Sub
        flcerca = True
        ' Cleared before each search; set by TSStop or by closing the form.
        flstop = False
        Me.Cursor = Cursors.WaitCursor

        ListBoxFile.Items.Clear()
        ProgressBar.Visible = True
        LabelText.Text = "Ricerca in:"

        FindFileMeldevex(MyPath)

        If flstop Then
            LabelText.Text = "Ricerca sospesa."
        Else
            LabelText.Text = "Ricerca completata. Selezionare il Progetto di MaintPro."
        End If
        LabelInfo.Text = Nothing
        ProgressBar.Visible = False
        Me.Cursor = Cursors.Default
        ' Cleared before the close so that FormClosing no longer cancels it.
        flcerca = False
        If flchiudi Then Me.Close()
    End Sub

    Private Sub TSAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSAnnulla.Click
        ' Cancelling clears any chosen file; Esci leaves MyFile as last clicked.
        MyFile = Nothing
        Me.Close()
    End Sub

    Private Sub TSEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSEsci.Click
        Me.Close()
    End Sub

    Private Sub ListBoxFile_MouseClick(sender As Object, e As MouseEventArgs) Handles ListBoxFile.MouseClick
        MyFile = ListBoxFile.SelectedItem
        LabelText.Text = MyFile
        ' Clicking below the last item leaves SelectedItem empty.
        If String.IsNullOrEmpty(MyFile) Then Exit Sub

        Dim previewinfo As New IO.FileInfo(MyFile)
        ' A file written at 9:05 on 3 March 2024 shows as "03/03/2024 (9:05)".
        LabelInfo.Text = "Ultima modifica: " & previewinfo.LastWriteTime.ToString("dd/MM/yyyy (H:mm)") + " - Dimensioni: " + GetFileSize(MyFile)
    End Sub

    Private Sub ListBoxFile_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBoxFile.MouseMove
        With ListBoxFile
            ' With ItemHeight 13 and Y 30, 30 / 13 = 2.3 floors to 2, the third item; with three
            ' items that is within range and the hand cursor shows.
            Dim Entry As Integer = Math.Floor(e.Y / .ItemHeight)
            If Entry > .Items.Count - 1 Then
                .Cursor = Cursors.Default ' puntatore nella casella file
            Else
                .Cursor = Cursors.Hand ' puntatore nella casella file
            End If
        End With
    End Sub

    Private Shared Function GetFileSize(ByVal filePath As String) As String
        ' mostra le dimensioni dei file
        Dim length As Long = 0
        ' An empty path or a missing file is reported as "0 byte".
        If Not String.IsNullOrEmpty(filePath) AndAlso
        IO.File.Exists(filePath) Then
            Dim fileInfo As IO.FileInfo = New IO.FileInfo(filePath)
            length = fileInfo.Length
        End If

        Dim sizefile As String = String.Format("{0} byte", length)
        Dim kbyte As Long = 1024
        Dim mbyte As Long = kbyte * 1024
        Dim gbyte As Long = mbyte * 1024

        Try
            ' Exactly 1024 bytes still shows as bytes. The divisions below yield a Double that is
            ' rounded to the nearest whole number, ties to even, when stored in the Long: 1536
            ' bytes gives 1.5, shown as "2 KB", and 1536000 bytes gives about 1.46, shown as "1
            ' MB".
            If length <= kbyte Then
                sizefile = String.Format("{0} byte", length)
            Else
                If length <= mbyte Then
                    length = length / kbyte
                    sizefile = String.Format("{0} KB", length)
                Else
                    If length < gbyte Then
                        length = length / mbyte
                        sizefile = String.Format("{0} MB", length)
                    Else
                        length = length / gbyte
                        sizefile = String.Format("{0} GB", length)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        Return sizefile
    End Function

    Private Sub TSStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSStop.Click
        ' Takes effect only at the next folder visit, after the current directory listing returns.
        flstop = True
    End Sub

    Private Sub frmCerca_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' While a search runs, it is stopped and the form closes once it has returned.
        If flcerca Then
            flstop = True
            flchiudi = True
            e.Cancel = True
        End If
    End Sub
End Class
