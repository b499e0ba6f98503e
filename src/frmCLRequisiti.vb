' Lets the user view, add, edit and delete the rows of Tab_CL_Requisiti. On load, an OleDb adapter
' fills a DataTable, and one BindingSource links that table to the grid, the short-description
' text box and the extended-description rich text box, so selecting a grid row moves both editors.
' Edits stay in the table until AggiornaDataBase pushes them through the adapter, which happens on
' the exit button and again when the form closes.
Imports System.Data.OleDb
Imports MaintPro.RenvevikContextMenu

Public Class frmCLRequisiti

    Private CLRequisitiDA As OleDbDataAdapter
    Private CLRequisitiTable As DataTable
    Private CLRequisitiCB As OleDbCommandBuilder
    Private CLRequisitiBS As BindingSource
    Private myRTBcmenu As New RtbContextMenu

    Private Sub frmCLRequisiti_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim cmd As String = "select * FROM Tab_CL_Requisiti Order by Descrizione"

        If ScaleForm(Me) > 2 Then TSCLRequisiti.ImageScalingSize = New Size(40, 40)

        CLRequisitiDA = New OleDbDataAdapter(cmd, MyConn)
        ' The command builder generates the insert, update and delete commands from the select, so
        ' Update can save every kind of row change.
        CLRequisitiCB = New OleDbCommandBuilder(CLRequisitiDA)
        CLRequisitiTable = New DataTable
        CLRequisitiDA.Fill(CLRequisitiTable)
        CLRequisitiBS = New BindingSource()
        CLRequisitiBS.DataSource = CLRequisitiTable
        ' OnPropertyChanged writes each keystroke into the current row instead of waiting for the
        ' control to lose focus.
        TBCLReq.DataBindings.Add("Text", CLRequisitiBS, "Descrizione", True, _
                                DataSourceUpdateMode.OnPropertyChanged)
        RTBDes.DataBindings.Add("Text", CLRequisitiBS, "DescrizioneEstesa", True, _
                                DataSourceUpdateMode.OnPropertyChanged)
        TSCLRequisiti.Dock = DockStyle.Fill
        TLPCLRequisiti.Dock = DockStyle.Fill
        With DGViewCLReq
            .Dock = DockStyle.Fill
            .DataSource = CLRequisitiBS
        End With
        DisegnaDataGrid()
    End Sub

    Private Sub DisegnaDataGrid()

        'Impostazione delle proprietà della griglia

        With DGViewCLReq
            .ColumnHeadersVisible = False
            .RowHeadersWidth = 30
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            With .Columns
                .Item("ID_Req").Visible = False

                With .Item("Descrizione")
                    .Visible = True
                    .ReadOnly = True
                    .HeaderText = "Classe Requisito"
                    ' The unqualified Width is the form's, so a 600-pixel form gives a 500-pixel
                    ' column.
                    .Width = Width - 100
                End With

                .Item("DescrizioneEstesa").Visible = False
                .Item("ClEsigenza").Visible = False
            End With
        End With

    End Sub

    Private Sub AggiornaDataBase()

        ' Validate and EndEdit commit edits still pending in the controls and the binding source,
        ' so the last typed change is included in the Update.
        Me.Validate()
        Try
            CLRequisitiBS.EndEdit()
            CLRequisitiDA.Update(CLRequisitiTable)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub frmCLRequisiti_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed

        AggiornaDataBase()

    End Sub

    Private Sub TSButtonNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSButtonNew.Click

        Dim riga As DataRow

        ' The select's sort does not reorder the table, so the added row sits at the end. With no
        ' user add-row in the grid, Rows.Count - 1 selects it.
        riga = CLRequisitiTable.Rows.Add()
        riga("ClEsigenza") = "00000"
        riga("Descrizione") = "* Nuova Classe *"
        With DGViewCLReq
            .Refresh()
            .CurrentCell = .Rows(.Rows.Count - 1).Cells("Descrizione")
        End With
        TBCLReq.Show()

    End Sub

    Private Sub TSButtonDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSButtonDel.Click
        With DGViewCLReq
            If .CurrentRow IsNot Nothing Then
                ' Removing the current row of the binding source marks its DataRow deleted, and the
                ' delete reaches the database only on the next save.
                CLRequisitiBS.RemoveCurrent()
            End If
        End With
    End Sub

    Private Sub TSButtonEsci_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSButtonEsci.Click

        AggiornaDataBase()
        ' GetChanges returns Nothing only when the save succeeded, so a failed save keeps the form
        ' open with the edits intact.
        If CLRequisitiTable.GetChanges() IsNot Nothing Then Exit Sub
        Close()

    End Sub

    Private Sub RTBDes_MouseDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBDes.MouseDown
        ' The shared context menu is shown from the mouse-down event of the extended-description
        ' box.
        myRTBcmenu.Display(RTBDes, e)
    End Sub

End Class
