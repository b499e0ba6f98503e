''' <summary>
''' Edits the Tab_Controllo table. Rows are loaded through an OleDb adapter into a DataTable and
''' shared by one BindingSource that feeds the grid, the name textbox and the rich-text description,
''' so selecting a grid row shows that row in both editors. New rows, edits and removals stay in the
''' DataTable until AggiornaDataBase sends them to the database. That happens both on the exit
''' button and when the form closes, using the insert, update and delete commands the command
''' builder derives from the select query.
''' </summary>
Public Class frmControlli
    Private ControlliDA As OleDb.OleDbDataAdapter
    Private ControlliTable As DataTable
    Private ControlliCB As OleDb.OleDbCommandBuilder
    Private ControlliBS As BindingSource
    Private myRTBcmenu As New RenvevikContextMenu.RtbContextMenu

    Private Sub frmControlli_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim CurrentQuery As String
        CurrentQuery = "select * FROM Tab_Controllo Order by Descrizione"
        ' The larger 40x40 toolbar icons are used only when ScaleForm returns more than 2.
        If ModuleMaint.ScaleForm(Me) > 2 Then Me.TSControlli.ImageScalingSize = New Size(40, 40)
        Me.ControlliDA = New OleDb.OleDbDataAdapter(CurrentQuery, MyConn)
        Me.ControlliCB = New OleDb.OleDbCommandBuilder(Me.ControlliDA)
        Me.ControlliTable = New DataTable
        Me.ControlliDA.Fill(Me.ControlliTable)

        Me.ControlliBS = New BindingSource
        Me.ControlliBS.DataSource = Me.ControlliTable

        '' setto data-bindings.
        Me.TBControllo.DataBindings.Add("Text", Me.ControlliBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
        ' OnPropertyChanged writes each keystroke into the bound row right away, so the grid's
        ' name column changes while the user types.
        Me.RTBDes.DataBindings.Add("Text", Me.ControlliBS, "Specifica", True, DataSourceUpdateMode.OnPropertyChanged)
        ''formatto layout pannelli:
        Me.TSControlli.Dock = DockStyle.Fill
        Me.TLPControlli.Dock = DockStyle.Fill

        With Me.DGViewControlli
            .Dock = DockStyle.Fill
            .DataSource = Me.ControlliBS
        End With
        DisegnaDataGrid()
    End Sub
    Private Sub DisegnaDataGrid()
        With Me.DGViewControlli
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
                    .HeaderText = "Controllo"
                    ' The width is 100 pixels less than the form's width, so this single visible
                    ' column fills most of the grid.
                    .Width = Me.Width - 100
                End With
                .Item("Codice").Visible = False
                .Item("Specifica").Visible = False
            End With
        End With
    End Sub
    Private Sub AggiornaDataBase()
        ' Validate commits the focused control's value and EndEdit closes the pending row edit, so
        ' the last change is not left out of Update. A failure is only shown in a message box, and
        ' the rows stay marked as changed.
        Me.Validate()
        Try
            Me.ControlliBS.EndEdit()
            Me.ControlliDA.Update(Me.ControlliTable)
        Catch myException As Exception
            MsgBox(myException.Message)
        End Try
    End Sub
    Private Sub frmControlli_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        AggiornaDataBase()
    End Sub
#Region "   BUTTONS"
    Private Sub TSButtonNew_Click(sender As Object, e As EventArgs) Handles TSButtonNew.Click
        ' The BindingSource has no sort, so the new row appears last. Moving the current cell
        ' there also moves the binding position, so the textbox shows the new row with its
        ' placeholder text selected for overwriting.
        Dim myRow As DataRow = Me.ControlliTable.Rows.Add()
        myRow.Item("Codice") = "Null"
        myRow.Item("Descrizione") = "* Nuovo Controllo *"
        With Me.DGViewControlli
            .CurrentCell = .Rows(.Rows.Count - 1).Cells("Descrizione")
            Call TBControllo.Show()
            TBControllo.SelectAll()
        End With
    End Sub

    Private Sub TSButtonDel_Click(sender As Object, e As EventArgs) Handles TSButtonDel.Click
        With Me.DGViewControlli
            ' Removing the binding source's current row marks it deleted, so the delete is sent on save.
            If .CurrentRow IsNot Nothing Then Me.ControlliBS.RemoveCurrent()
        End With
    End Sub
    Private Sub TSButtonEsci_Click(sender As Object, e As EventArgs) Handles TSButtonEsci.Click
        AggiornaDataBase()
        ' Update accepts the changes only when it succeeds, so GetChanges returns Nothing only
        ' then. After a failed save the form stays open for correction.
        If ControlliTable.GetChanges() Is Nothing Then Me.Close()
    End Sub
#End Region
#Region "   RICH TEXTBOX"

    Private Sub RTBDes_MouseDown(sender As Object, e As MouseEventArgs) Handles RTBDes.MouseDown
        myRTBcmenu.Display(RTBDes, e)
    End Sub
#End Region
End Class
