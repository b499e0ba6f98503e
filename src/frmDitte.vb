''' <summary>
''' Edits the Tab_Ditte table. A data adapter fills an in-memory table, and one binding source links
''' it to the grid, the text box and the rich text box, so the row selected in the grid supplies
''' Descrizione and Specifica for editing. New and delete change only the in-memory table.
''' AggiornaDataBase writes pending changes back when the exit button is pressed and when the form
''' closes.
''' </summary>
Public Class frmDitte

    Private DitteDA As OleDb.OleDbDataAdapter
    Private DitteTable As DataTable
    Private DitteCB As OleDb.OleDbCommandBuilder
    Private DitteBS As BindingSource
    Dim myRTBcmenu As New RenvevikContextMenu.RtbContextMenu
    Private Sub frmDitte_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim MyQuery As String = "select * FROM Tab_Ditte Order by Descrizione"

        If ScaleForm(Me) > 2 Then TSDitte.ImageScalingSize = New Size(40, 40)

        DitteDA = New OleDb.OleDbDataAdapter(MyQuery, MyConn)
        ' The command builder derives from the select query the insert, update and delete commands
        ' that DitteDA.Update runs.
        DitteCB = New OleDb.OleDbCommandBuilder(DitteDA)
        DitteTable = New DataTable
        DitteDA.Fill(DitteTable)
        DitteBS = New BindingSource
        DitteBS.DataSource = DitteTable
        ' OnPropertyChanged copies each keystroke into the current row instead of waiting for the
        ' control to lose focus.
        TBDitte.DataBindings.Add("Text", DitteBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
        RTBDes.DataBindings.Add("Text", DitteBS, "Specifica", True, DataSourceUpdateMode.OnPropertyChanged)
        TSDitte.Dock = DockStyle.Fill
        TLPDitte.Dock = DockStyle.Fill
        With DGViewDitte
            .Dock = DockStyle.Fill
            .DataSource = DitteBS
        End With
        DisegnaDataGrid()

    End Sub
    Private Sub DisegnaDataGrid()
        With DGViewDitte
            .ColumnHeadersVisible = False
            .RowHeadersWidth = 30
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            With .Columns
                .Item("ID").Visible = False
                With .Item("Descrizione")
                    .Visible = True
                    .ReadOnly = True
                    .HeaderText = "Ditta Specializzata"
                    .Width = Me.Width - 100
                End With
                .Item("Codice").Visible = False
                .Item("Specifica").Visible = False
            End With
        End With
    End Sub
    Private Sub AggiornaDataBase()
        Me.Validate()
        Try
            ' EndEdit commits the row still being edited, so its last change is among the rows
            ' Update sends.
            DitteBS.EndEdit()
            DitteDA.Update(DitteTable)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub frmDitte_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        AggiornaDataBase()
    End Sub

    Private Sub TSButtonNew_Click(sender As Object, e As EventArgs) Handles TSButtonNew.Click
        ' The other columns of the new row start empty. As the last row of the table, it is also
        ' the grid's last row, which the next lines select.
        Dim NewRow As DataRow = DitteTable.Rows.Add
        NewRow("Codice") = "Null"
        NewRow("Descrizione") = "* Nuova Ditta *"
        With DGViewDitte
            .Refresh()

            .CurrentCell = .Rows(.Rows.Count - 1).Cells("Descrizione")
            TBDitte.Show()
        End With
    End Sub

    Private Sub TSButtonDel_Click(sender As Object, e As EventArgs) Handles TSButtonDel.Click
        With DGViewDitte
            ' RemoveCurrent only marks the row as deleted, and the database row goes at the next
            ' update.
            If .CurrentRow IsNot Nothing Then DitteBS.RemoveCurrent()
        End With
    End Sub

    Private Sub TSButtonEsci_Click(sender As Object, e As EventArgs) Handles TSButtonEsci.Click
        AggiornaDataBase()
        ' A failed update leaves changes pending, so the form stays open after the error message.
        If DitteTable.GetChanges() Is Nothing Then Me.Close()
    End Sub

    Private Sub RTBDes_MouseDown(sender As Object, e As MouseEventArgs) Handles RTBDes.MouseDown
        myRTBcmenu.Display(RTBDes, e)
    End Sub

End Class
