<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenerale
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenerale))
        Me.TLPOpera = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TBCos = New System.Windows.Forms.TextBox()
        Me.TBRis = New System.Windows.Forms.TextBox()
        Me.TBCitta = New System.Windows.Forms.TextBox()
        Me.TBProvincia = New System.Windows.Forms.TextBox()
        Me.RTBOpera = New System.Windows.Forms.RichTextBox()
        Me.RTBStudio = New System.Windows.Forms.RichTextBox()
        Me.DTPCos = New System.Windows.Forms.DateTimePicker()
        Me.DTPRis = New System.Windows.Forms.DateTimePicker()
        Me.TBIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RTBDes = New System.Windows.Forms.RichTextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSButtonEsci = New System.Windows.Forms.ToolStripButton()
        Me.TLPGenerale = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPOpera.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TLPGenerale.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLPOpera
        '
        Me.TLPOpera.ColumnCount = 6
        Me.TLPOpera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TLPOpera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 53.0!))
        Me.TLPOpera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TLPOpera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 53.0!))
        Me.TLPOpera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TLPOpera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TLPOpera.Controls.Add(Me.Label1, 0, 0)
        Me.TLPOpera.Controls.Add(Me.Label2, 2, 2)
        Me.TLPOpera.Controls.Add(Me.Label3, 4, 2)
        Me.TLPOpera.Controls.Add(Me.Label5, 0, 6)
        Me.TLPOpera.Controls.Add(Me.Label6, 2, 6)
        Me.TLPOpera.Controls.Add(Me.Label7, 4, 6)
        Me.TLPOpera.Controls.Add(Me.Label8, 0, 8)
        Me.TLPOpera.Controls.Add(Me.TBCos, 2, 3)
        Me.TLPOpera.Controls.Add(Me.TBRis, 4, 3)
        Me.TLPOpera.Controls.Add(Me.TBCitta, 0, 7)
        Me.TLPOpera.Controls.Add(Me.TBProvincia, 2, 7)
        Me.TLPOpera.Controls.Add(Me.RTBOpera, 0, 1)
        Me.TLPOpera.Controls.Add(Me.RTBStudio, 0, 9)
        Me.TLPOpera.Controls.Add(Me.DTPCos, 3, 3)
        Me.TLPOpera.Controls.Add(Me.DTPRis, 5, 3)
        Me.TLPOpera.Controls.Add(Me.TBIndirizzo, 4, 7)
        Me.TLPOpera.Controls.Add(Me.Label4, 0, 4)
        Me.TLPOpera.Controls.Add(Me.RTBDes, 0, 5)
        Me.TLPOpera.Location = New System.Drawing.Point(5, 53)
        Me.TLPOpera.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPOpera.Name = "TLPOpera"
        Me.TLPOpera.RowCount = 10
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPOpera.Size = New System.Drawing.Size(936, 715)
        Me.TLPOpera.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.TLPOpera.SetColumnSpan(Me.Label1, 6)
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(5, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(926, 57)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Titolo Opera:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(289, 215)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(221, 57)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Data Costruzione:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(573, 215)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(228, 57)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Data Ristrutturazione:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(5, 465)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(221, 57)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Città:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(289, 465)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(221, 57)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Provincia:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(573, 465)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(228, 57)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Indirizzo:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.TLPOpera.SetColumnSpan(Me.Label8, 6)
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(5, 579)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(926, 57)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Studio Tecnico:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TBCos
        '
        Me.TBCos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBCos.Location = New System.Drawing.Point(289, 277)
        Me.TBCos.Margin = New System.Windows.Forms.Padding(5)
        Me.TBCos.Name = "TBCos"
        Me.TBCos.Size = New System.Drawing.Size(221, 38)
        Me.TBCos.TabIndex = 2
        '
        'TBRis
        '
        Me.TBRis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBRis.Location = New System.Drawing.Point(573, 277)
        Me.TBRis.Margin = New System.Windows.Forms.Padding(5)
        Me.TBRis.Name = "TBRis"
        Me.TBRis.Size = New System.Drawing.Size(228, 38)
        Me.TBRis.TabIndex = 4
        '
        'TBCitta
        '
        Me.TBCitta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBCitta.Location = New System.Drawing.Point(5, 527)
        Me.TBCitta.Margin = New System.Windows.Forms.Padding(5)
        Me.TBCitta.Name = "TBCitta"
        Me.TBCitta.Size = New System.Drawing.Size(221, 38)
        Me.TBCitta.TabIndex = 7
        '
        'TBProvincia
        '
        Me.TBProvincia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBProvincia.Location = New System.Drawing.Point(289, 527)
        Me.TBProvincia.Margin = New System.Windows.Forms.Padding(5)
        Me.TBProvincia.Name = "TBProvincia"
        Me.TBProvincia.Size = New System.Drawing.Size(221, 38)
        Me.TBProvincia.TabIndex = 8
        '
        'RTBOpera
        '
        Me.TLPOpera.SetColumnSpan(Me.RTBOpera, 6)
        Me.RTBOpera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBOpera.Location = New System.Drawing.Point(5, 62)
        Me.RTBOpera.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBOpera.Name = "RTBOpera"
        Me.RTBOpera.Size = New System.Drawing.Size(926, 148)
        Me.RTBOpera.TabIndex = 1
        Me.RTBOpera.Text = ""
        '
        'RTBStudio
        '
        Me.TLPOpera.SetColumnSpan(Me.RTBStudio, 6)
        Me.RTBStudio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBStudio.Location = New System.Drawing.Point(5, 641)
        Me.RTBStudio.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBStudio.Name = "RTBStudio"
        Me.RTBStudio.Size = New System.Drawing.Size(926, 69)
        Me.RTBStudio.TabIndex = 10
        Me.RTBStudio.Text = ""
        '
        'DTPCos
        '
        Me.DTPCos.Location = New System.Drawing.Point(520, 277)
        Me.DTPCos.Margin = New System.Windows.Forms.Padding(5)
        Me.DTPCos.Name = "DTPCos"
        Me.DTPCos.Size = New System.Drawing.Size(36, 38)
        Me.DTPCos.TabIndex = 3
        '
        'DTPRis
        '
        Me.DTPRis.Location = New System.Drawing.Point(811, 277)
        Me.DTPRis.Margin = New System.Windows.Forms.Padding(5)
        Me.DTPRis.Name = "DTPRis"
        Me.DTPRis.Size = New System.Drawing.Size(41, 38)
        Me.DTPRis.TabIndex = 5
        '
        'TBIndirizzo
        '
        Me.TBIndirizzo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBIndirizzo.Location = New System.Drawing.Point(573, 527)
        Me.TBIndirizzo.Margin = New System.Windows.Forms.Padding(5)
        Me.TBIndirizzo.Name = "TBIndirizzo"
        Me.TBIndirizzo.Size = New System.Drawing.Size(228, 38)
        Me.TBIndirizzo.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.TLPOpera.SetColumnSpan(Me.Label4, 6)
        Me.Label4.Location = New System.Drawing.Point(5, 329)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(301, 32)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Descrizione dell'Opera"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RTBDes
        '
        Me.TLPOpera.SetColumnSpan(Me.RTBDes, 6)
        Me.RTBDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBDes.Location = New System.Drawing.Point(5, 391)
        Me.RTBDes.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBDes.Name = "RTBDes"
        Me.RTBDes.Size = New System.Drawing.Size(926, 69)
        Me.RTBDes.TabIndex = 6
        Me.RTBDes.Text = ""
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSButtonEsci})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1200, 48)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSButtonEsci
        '
        Me.TSButtonEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSButtonEsci.Image = My.Resources.Resources.esci_w
        Me.TSButtonEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSButtonEsci.Name = "TSButtonEsci"
        Me.TSButtonEsci.Size = New System.Drawing.Size(24, 45)
        Me.TSButtonEsci.Text = "Esci"
        '
        'TLPGenerale
        '
        Me.TLPGenerale.ColumnCount = 1
        Me.TLPGenerale.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPGenerale.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.TLPGenerale.Controls.Add(Me.TLPOpera, 0, 1)
        Me.TLPGenerale.Location = New System.Drawing.Point(0, 0)
        Me.TLPGenerale.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TLPGenerale.Name = "TLPGenerale"
        Me.TLPGenerale.RowCount = 2
        Me.TLPGenerale.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPGenerale.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPGenerale.Size = New System.Drawing.Size(1200, 789)
        Me.TLPGenerale.TabIndex = 2
        '
        'frmGenerale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1219, 827)
        Me.Controls.Add(Me.TLPGenerale)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "frmGenerale"
        Me.Text = "DATI GENERALI"
        Me.TLPOpera.ResumeLayout(False)
        Me.TLPOpera.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TLPGenerale.ResumeLayout(False)
        Me.TLPGenerale.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPOpera As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSButtonEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TBCos As System.Windows.Forms.TextBox
    Friend WithEvents TBRis As System.Windows.Forms.TextBox
    Friend WithEvents TBCitta As System.Windows.Forms.TextBox
    Friend WithEvents TBProvincia As System.Windows.Forms.TextBox
    Friend WithEvents RTBOpera As System.Windows.Forms.RichTextBox
    Friend WithEvents RTBStudio As System.Windows.Forms.RichTextBox
    Friend WithEvents DTPCos As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPRis As System.Windows.Forms.DateTimePicker
    Friend WithEvents TBIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RTBDes As System.Windows.Forms.RichTextBox
    Friend WithEvents TLPGenerale As System.Windows.Forms.TableLayoutPanel
End Class
