''' <summary>
''' Shows the Scadenze table in a grid and closes from the toolbar. On load it docks the controls
''' and calls RiempiScadenze. It then fills a DataTable from the shared connection pconn and binds
''' it to the grid through a BindingSource. DisegnaDataGrid must run after the binding, because it
''' styles the columns that the binding generates. Users cannot add or delete rows in the grid.
''' </summary>
Public Class frmScadenze
    Dim ScadenzeDA As OleDb.OleDbDataAdapter
    Dim ScadenzeTable As DataTable
    Dim ScadenzeCB As OleDb.OleDbCommandBuilder
    Dim ScadenzeBS As BindingSource
    Dim flresize As Boolean = False
    Private Sub frmScadenze_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ScaleForm's return value decides the toolbar icon size: above 2 the icons become 40x40,
        ' otherwise the designer size stays.
        If ModuleMaint.ScaleForm(Me) > 2 Then
            ToolStrip1.ImageScalingSize = New Size(40, 40)
        End If
        DGVScadenze.Dock = DockStyle.Fill
        TLPScadenze.Dock = DockStyle.Fill
        RiempiScadenze()

        ' The column names selected here are the exact names that DisegnaDataGrid matches in its
        ' Select Case. Renaming a field here leaves that column with its raw name as the header.
        Dim strsql As String = "select NomeSchede,Controllo,Titolo,DataInizio,DataFine,Durata,Periodo from Scadenze"

        ScadenzeDA = New OleDb.OleDbDataAdapter(strsql, pconn)
        ' The command builder derives insert, update and delete commands from the adapter's select
        ' text, so it must be created on this same adapter.
        ScadenzeCB = New OleDb.OleDbCommandBuilder(ScadenzeDA)
        ScadenzeTable = New DataTable
        ScadenzeDA.Fill(ScadenzeTable)
        ScadenzeBS = New BindingSource
        ScadenzeBS.DataSource = ScadenzeTable
        With DGVScadenze
            .Dock = DockStyle.Fill
            .DataSource = ScadenzeBS
        End With
        ' The flag is set only once the grid is bound and about to be laid out.
        flresize = True
        DisegnaDataGrid()
    End Sub
    Private Sub DisegnaDataGrid()

        With DGVScadenze
            .RowsDefaultCellStyle.BackColor = Color.LightGray
            .AlternatingRowsDefaultCellStyle.BackColor = Color.DarkGray
            .RowHeadersWidth = 30
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            ' Columns are auto-sized before the header texts below are changed, so the widths fit
            ' the original column names and the loaded data.
            .AutoResizeColumns()

            For Each col As DataGridViewColumn In .Columns
                With col
                    Select Case .Name
                        Case "NomeSchede"
                            .Visible = True
                            .HeaderText = "Schede"
                        Case "Controllo"
                            .Visible = True
                            .HeaderText = "Tipologia Controllo"
                        Case "Titolo"
                            .Visible = True
                            .HeaderText = "Titolo"
                        Case "DataInizio"
                            .Visible = True
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .HeaderText = "Data Inizio"
                        Case "DataFine"
                            .Visible = True
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .HeaderText = "Data Fine"
                        Case "Durata"
                            .Visible = True
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .HeaderText = "Durata"
                        Case "Periodo"
                            .Visible = True
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .HeaderText = "Periodo"
                    End Select
                End With
            Next
        End With
    End Sub


    ''' <summary>
    ''' Closes the form.
    ''' </summary>
    Private Sub TSBEsci_Click(sender As Object, e As EventArgs) Handles TSBEsci.Click
        Me.Close()
    End Sub
End Class
