' Sizes the form to 80% of its MDI parent on load, switches the tab control to owner-drawn
' fixed-size tabs, docks the layout panels, and then loads the Fabbricati and Anagrafica tables
' into data tables behind binding sources. The DrawItem handler paints each tab header.
' ApriBindingSource can be called again later: it writes pending edits back before rereading both
' tables. AggiornaAnagrafica narrows the Anagrafica rows with a filter string.
Partial Public Class frmFabbricati
    Inherits System.Windows.Forms.Form

    Private Sub frmFabbricati_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = CInt(Me.MdiParent.Width * 0.8)
        With TabControlFab
            .DrawMode = TabDrawMode.OwnerDrawFixed
            .Multiline = True
            .SizeMode = TabSizeMode.Fixed
            If ScaleForm(Me) > 2 Then
                ToolStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
                ' Fits four tabs per row in the form width less 50. A width of 850 gives 200-pixel
                ' tabs, 50 high when ScaleForm returns more than 2 and 30 otherwise.
                .ItemSize = New System.Drawing.Size(CInt((Me.Width - 50) / 4), 50)
            Else
                .ItemSize = New System.Drawing.Size(CInt((Me.Width - 50) / 4), 30)
            End If
        End With
        ' None of the four spinners can go below 1.
        NumTotale.Minimum = 1
        NumericUpDownPer.Minimum = 1
        NumericUpDownTer.Minimum = 1
        NumericUpDownUni.Minimum = 1
        TLPFab.Dock = DockStyle.Fill
        TLP1.Dock = DockStyle.Fill
        TLP2.Dock = DockStyle.Fill
        TLP3.Dock = DockStyle.Fill
        TLP4.Dock = DockStyle.Fill
        TLP5.Dock = DockStyle.Fill
        TLP6.Dock = DockStyle.Fill
        TLP7.Dock = DockStyle.Fill
        TLP8.Dock = DockStyle.Fill
        ScalaTabelle(Me, Me)
        ' The tab widths again, now that the tab control has its docked width.
        frmFabbricati_Resize(Me, EventArgs.Empty)
        ApriBindingSource()
        TabControlFab.TabPages(0).Select()
        SettaFabbricati()
    End Sub

    Private Sub TabControlFab_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControlFab.DrawItem
        Dim tPage As TabPage = TabControlFab.TabPages(e.Index)
        Dim sRect As Rectangle = TabControlFab.GetTabRect(e.Index)
        Dim backBrush As New SolidBrush(Color.FromArgb(46, 96, 206))
        Dim foreBrush As New SolidBrush(Color.White)
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        ' The selected tab is drawn in inverted colours, white with blue text, and grows by 2
        ' pixels on each side.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            backBrush.Color = Color.White
            foreBrush.Color = Color.FromArgb(46, 96, 206)
            sRect.Inflate(2, 2)
        End If
        If TabControlFab.Alignment = TabAlignment.Left Or TabControlFab.Alignment = TabAlignment.Right Then
            Dim fRotateAngle As Single = 90
            If TabControlFab.Alignment = TabAlignment.Left Then fRotateAngle = 270
            ' For tabs on the left or right, the origin moves to the tab's centre and is rotated
            ' by 270 or 90 degrees.
            Dim pt As New PointF(sRect.Left + (sRect.Width \ 2), sRect.Top + (sRect.Height \ 2))
            e.Graphics.TranslateTransform(pt.X, pt.Y)
            e.Graphics.RotateTransform(fRotateAngle)
            ' Width and height swap and the rectangle is centred on the new origin, so the text
            ' runs along the rotated tab.
            sRect = New Rectangle(-(sRect.Height \ 2), -(sRect.Width \ 2), sRect.Height, sRect.Width)
        End If
        e.Graphics.FillRectangle(backBrush, sRect)
        e.Graphics.DrawString(tPage.Text, e.Font, foreBrush, sRect, sf)
        ' Without this reset, the rotation would carry over into the drawing of the next tab.
        e.Graphics.ResetTransform()
        backBrush.Dispose()
        foreBrush.Dispose()
        sf.Dispose()
    End Sub

    Private Sub ApriBindingSource()
        ' Le modifiche non ancora salvate andrebbero perse nella nuova lettura.
        If FabbriBS IsNot Nothing Then
            FabbriBS.EndEdit()
            ' Update uses the commands the command builder made from the earlier select.
            FabbriDA.Update(FabbriTable)
            AnagraficaBS.EndEdit()
            AnagraficaDA.Update(AnagraficaTable)
        End If
        Dim sql As String = "select * FROM Fabbricati"
        ' Only Anagrafica rows with a nonzero IDFabbricato are loaded.
        Dim sqlA As String = "select * FROM Anagrafica WHERE IDFabbricato <> 0"
        FabbriDA = New OleDb.OleDbDataAdapter(sql, MyConn)
        FabbriCB = New OleDb.OleDbCommandBuilder(FabbriDA)
        FabbriTable = New DataTable
        FabbriDA.Fill(FabbriTable)
        ' The controls stay bound to the same binding sources, which show the new tables.
        If FabbriBS Is Nothing Then FabbriBS = New BindingSource
        FabbriBS.DataSource = FabbriTable
        AnagraficaDA = New OleDb.OleDbDataAdapter(sqlA, MyConn)
        AnagraficaCB = New OleDb.OleDbCommandBuilder(AnagraficaDA)
        AnagraficaTable = New DataTable
        AnagraficaDA.Fill(AnagraficaTable)
        If AnagraficaBS Is Nothing Then AnagraficaBS = New BindingSource
        AnagraficaBS.DataSource = AnagraficaTable
    End Sub

    Private Sub AggiornaAnagrafica(ByVal myFilter As String)
        ' Does nothing while unita is zero or before the binding source exists.
        If unita <> 0 Then
            If AnagraficaBS IsNot Nothing Then
                Try
                    With AnagraficaBS
                        .Filter = myFilter
                        .Sort = "IDTabPagina"
                        ' The table's default view gets the same filter, so code that reads
                        ' DefaultView sees the same rows.
                        AnagraficaTable.DefaultView.RowFilter = .Filter
                    End With
                Catch ex As Exception
                    ' An invalid filter expression ends up here, and its message is shown with the
                    ' method name.
                    MsgBox(ex.Message & "AggiornaAnagrafica")
                End Try
            End If
        End If
    End Sub

End Class
