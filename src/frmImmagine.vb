' Shows, replaces or erases the image held in the "immagine" column of the database row picked by
' the GbImmNode tree node. On load the row is read through an OleDb adapter into TempTable, and
' the column text is written to a temporary file from TempFileImmagine, which the picture box then
' loads. Adding reads a chosen file back as a string, and deleting stores an empty string. Both
' write that value into every row of TempTable and then call AggiornaDataBase, which depends on
' the adapter and command builder created at load.
Imports System.Data.OleDb

Public Class frmImmagine

    Private MyFileIni As String
    Private Tempsql As String = Nothing

    Private TempDA As Object = New OleDbDataAdapter
    Private TempCB As Object = New OleDbCommandBuilder
    Private TempTable As New DataTable
    Private TempBS As New BindingSource
    Private NodeImm As TreeNode
    Private Immconn As OleDbConnection

    Private Sub frmImmagine_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If ScaleForm(Me) > 2 Then ToolStripImm.ImageScalingSize = New Size(40, 40)

        '  =================   settaggi componenti form aperto ====================================
        TLPImmagine.Dock = DockStyle.Fill
        PictureBox.Dock = DockStyle.Fill
        NodeImm = GbImmNode
        ' Nodes from the tree named TVArchivio use aconn, and nodes from any other tree use pconn.
        If NodeImm.TreeView.Name = "TVArchivio" Then Immconn = aconn Else Immconn = pconn
        ' The node Tag picks the table and key column. Val reads the leading number of the node
        ' Name, so "12abc" gives 12 and a non-numeric name gives 0. Any other Tag leaves Tempsql
        ' as Nothing, and no data is loaded.
        Select Case NodeImm.Tag                ' imposta il testo per la select in base al tipo di nodo
            Case "CBottoni"
                Tempsql = "select * from Des_Componenti where PrimaryKey = " & Val(NodeImm.Name)
            Case "Schede"
                Tempsql = "select * from Schede where IDSchede = " & Val(NodeImm.Name)
        End Select
        '  ====================================================================
        If Tempsql <> Nothing Then
            TempDA = New OleDb.OleDbDataAdapter(Tempsql, Immconn)
            ' The builder derives update commands from the select, and TempDA.Update in
            ' AggiornaDataBase needs them.
            TempCB = New OleDb.OleDbCommandBuilder(TempDA)
            TempDA.Fill(TempTable)
            TempBS.DataSource = TempTable
            Try
                ' When several rows match, each one overwrites the same temporary file, so the
                ' last row is shown. Any exception here is swallowed and leaves the box as it was.
                For Each row As Object In TempTable.Rows
                    If row("immagine") IsNot DBNull.Value Then
                        Dim ImmFromDb As String = row("immagine").ToString
                        MyFileIni = TempFileImmagine()
                        Dim FileInFF As Short = FreeFile()            ' Get the next file number

                        FileOpen(FileInFF, MyFileIni, OpenMode.Binary)

                        ' Writes the stored text as a file so that PictureBox.Load can read it as
                        ' an image.
                        FilePut(FileInFF, ImmFromDb)
                        FileClose(FileInFF)
                        ImmFromDb = Nothing
                        PictureBox.Load(MyFileIni)
                    End If
                Next row
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub TSPImmAdd_Click(sender As Object, e As EventArgs) Handles TSPImmAdd.Click
        Dim MyFile As String = Nothing

        Dim MyDialog As New OpenFileDialog()

        MyDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        MyDialog.CheckFileExists = True
        MyDialog.Title = "Inserisce Immagine"
        MyDialog.Filter = "Immagini (*.bmp;*.gif;*.jpg;*.ico)|*.bmp;*.gif;*.jpg;*.ico"
        If MyDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            MyFile = MyDialog.FileName
            With PictureBox
                ' The preview is loaded only when the path contains no asterisk.
                If InStr(MyFile, "*") = 0 Then .Load(MyFile)
            End With
            MyFileIni = TempFileImmagine()
            ' copia l'immagine da utilizzare sulla root temporanea 
            FileCopy(MyFile, MyFileIni)
            Dim FileInFF As Short = FreeFile()
            FileOpen(FileInFF, MyFileIni, OpenMode.Binary)
            ' Space(LOF(...)) sizes the string to the file length, so FileGet reads the whole file
            ' into it.
            Dim FileContents As String = Space(LOF(FileInFF))
            FileGet(FileInFF, FileContents)
            FileClose(FileInFF)
            ' porta l'immagine alla routine che riscrive il file nel DATABASE  *****

            For Each R As Object In TempTable.Rows
                ' Stores the file in the same string form that the load step writes back to disk.
                R("immagine") = FileContents
            Next R
            FileContents = Nothing
            AggiornaDataBase()
        End If
        MyDialog = Nothing

    End Sub

    Private Sub TSPImmDel_Click(sender As Object, e As EventArgs) Handles TSPImmDel.Click

        ' Any answer other than No goes on to delete.
        If MsgBox("Vuoi eliminare definitivamente l'immagine?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
            For Each R As Object In TempTable.Rows
                R("immagine") = ""
            Next R
            AggiornaDataBase()
            PictureBox.Image = Nothing
        End If

    End Sub

    Private Sub TSPImmEsci_Click(sender As Object, e As EventArgs) Handles TSPImmEsci.Click
        Me.Close()
    End Sub

    Private Sub AggiornaDataBase()
        Try
            ' Validate and EndEdit commit pending edits to TempTable so that Update sends them.
            Validate()
            TempBS.EndEdit()
            TempDA.Update(TempTable)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub frmImmagine_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the adapter, builder, table and binding source created for this form.
        TempDA.Dispose()
        TempCB.Dispose()
        TempTable.Dispose()
        TempBS.Dispose()
    End Sub
End Class
