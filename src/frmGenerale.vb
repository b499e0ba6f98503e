' Loads every row of the Fabbricati table through an OLE DB adapter into a DataTable, binds the
' form's text boxes and rich text boxes to its columns through a BindingSource, and writes edits
' back through AggiornaDataBase when the user exits or the form closes. Date pickers copy their
' value into the bound date text boxes, so picked dates reach the table through the same bindings.
Option Explicit On
Imports System.Data.OleDb

Public Class frmGenerale

    ' DataSet TABLEADAPTER.DATABASE
    'costruzione e innesco del dataset 
    Dim FabbriDA As OleDbDataAdapter
    Dim FabbriTable As DataTable
    Dim FabbriCB As OleDbCommandBuilder
    Dim FabbriBS As BindingSource

    'Menu contestuale
    Dim myRTBcmenu As New RenvevikContextMenu.RtbContextMenu

    Private Sub frmGenerale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim scalature As Double
        scalature = ScaleForm(Me)

        ' When ScaleForm reports a factor above 2, toolbar icons are enlarged to 40 by 40 pixels.
        If scalature > 2 Then
            ToolStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
        End If

        TLPGenerale.Dock = DockStyle.Fill
        TLPOpera.Dock = DockStyle.Fill
        ScalaTabelle(Me, Me)

        FabbriDA = New OleDbDataAdapter("select *  FROM Fabbricati", MyConn)
        ' The builder derives insert, update and delete commands from the select text; it needs a
        ' primary key in the table for updates and deletes.
        FabbriCB = New OleDbCommandBuilder(FabbriDA)
        FabbriTable = New DataTable
        FabbriDA.Fill(FabbriTable)
        FabbriBS = New BindingSource

        FabbriBS.DataSource = FabbriTable
        ' OnPropertyChanged pushes every keystroke into the current row, and the True argument
        ' enables formatting between column values and text.
        TBCitta.DataBindings.Add("Text", Me.FabbriBS, "citta", True, DataSourceUpdateMode.OnPropertyChanged)
        TBIndirizzo.DataBindings.Add("Text", Me.FabbriBS, "via", True, DataSourceUpdateMode.OnPropertyChanged)
        TBProvincia.DataBindings.Add("Text", Me.FabbriBS, "prov", True, DataSourceUpdateMode.OnPropertyChanged)
        TBCos.DataBindings.Add("Text", Me.FabbriBS, "datacostru", True, DataSourceUpdateMode.OnPropertyChanged)
        TBRis.DataBindings.Add("Text", Me.FabbriBS, "dataristru", True, DataSourceUpdateMode.OnPropertyChanged)
        RTBOpera.DataBindings.Add("Text", Me.FabbriBS, "Topera", True, DataSourceUpdateMode.OnPropertyChanged)
        RTBDes.DataBindings.Add("Text", Me.FabbriBS, "Dopera", True, DataSourceUpdateMode.OnPropertyChanged)
        RTBStudio.DataBindings.Add("Text", Me.FabbriBS, "Studio", True, DataSourceUpdateMode.OnPropertyChanged)
    End Sub

    Private Sub DTPCos_TextChanged(sender As Object, e As System.EventArgs) Handles DTPCos.TextChanged
        ' Setting the text fires the binding, so the chosen date is stored in datacostru.
        TBCos.Text = DTPCos.Value.ToShortDateString
    End Sub

    Private Sub DTPRis_TextChanged(sender As Object, e As System.EventArgs) Handles DTPRis.TextChanged
        TBRis.Text = DTPRis.Value.ToShortDateString
    End Sub

    Private Sub AggiornaDataBase()
        ' Validate and EndEdit commit the focused control's pending value into the DataTable
        ' first; otherwise the last edit would not be sent by Update.
        Me.Validate()
        Try
            FabbriBS.EndEdit()
            FabbriDA.Update(FabbriTable)
        Catch ex As Exception
            ' On error the message is shown and the changes stay pending.
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub frmGenerale_Closed(sender As Object, e As System.EventArgs) Handles MyBase.Closed
        ' After an exit through TSButtonEsci this runs a second time, normally with nothing left
        ' to send.
        AggiornaDataBase()
    End Sub

    Private Sub TSButtonEsci_Click(sender As System.Object, e As System.EventArgs) Handles TSButtonEsci.Click
        'Esce
        AggiornaDataBase()
        ' GetChanges returns Nothing only when every edit was saved, so a failed update keeps the
        ' form open.
        If FabbriTable.GetChanges() Is Nothing Then Me.Close()
    End Sub


    Private Sub RTBOpera_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RTBOpera.MouseDown
        myRTBcmenu.Display(RTBOpera, e)
    End Sub

    Private Sub RTBDes_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RTBDes.MouseDown
        myRTBcmenu.Display(RTBDes, e)
    End Sub

    Private Sub RTBStudio_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RTBStudio.MouseDown
        myRTBcmenu.Display(RTBStudio, e)
    End Sub

    Private Sub TBCos_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TBCos.MouseClick
        'TOOLTIP
        Static TippoTx As New ToolTip()
        TippoTx.AutoPopDelay = 5000
        TippoTx.InitialDelay = 100
        TippoTx.ReshowDelay = 0
        TippoTx.UseAnimation = False
        TippoTx.ShowAlways = True
        TippoTx.SetToolTip(Me.TBCos, "Inserire la Data nel formato 'gg/mm/aaaa'")
    End Sub
    Private Sub TBRis_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TBRis.MouseClick
        'TOOLTIP
        Static TippoTx As New ToolTip()
        TippoTx.AutoPopDelay = 5000
        TippoTx.InitialDelay = 100
        TippoTx.ReshowDelay = 0
        TippoTx.UseAnimation = False
        TippoTx.ShowAlways = True
        TippoTx.SetToolTip(Me.TBRis, "Inserire la Data nel formato 'gg/mm/aaaa'")
    End Sub
End Class
