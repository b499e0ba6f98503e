<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScadenze
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScadenze))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBEsci = New System.Windows.Forms.ToolStripButton()
        Me.DGVScadenze = New System.Windows.Forms.DataGridView()
        Me.TLPScadenze = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DGVScadenze, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLPScadenze.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBEsci})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(207, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSBEsci
        '
        Me.TSBEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBEsci.Image = My.Resources.Resources.esci_w
        Me.TSBEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBEsci.Name = "TSBEsci"
        Me.TSBEsci.Size = New System.Drawing.Size(23, 22)
        Me.TSBEsci.Text = "TSBEsci"
        Me.TSBEsci.ToolTipText = "ESCI"
        '
        'DGVScadenze
        '
        Me.DGVScadenze.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVScadenze.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGVScadenze.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVScadenze.Location = New System.Drawing.Point(2, 27)
        Me.DGVScadenze.Margin = New System.Windows.Forms.Padding(2)
        Me.DGVScadenze.Name = "DGVScadenze"
        Me.DGVScadenze.RowHeadersWidth = 30
        Me.DGVScadenze.RowTemplate.Height = 24
        Me.DGVScadenze.Size = New System.Drawing.Size(203, 130)
        Me.DGVScadenze.TabIndex = 1
        '
        'TLPScadenze
        '
        Me.TLPScadenze.ColumnCount = 1
        Me.TLPScadenze.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPScadenze.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.TLPScadenze.Controls.Add(Me.DGVScadenze, 0, 1)
        Me.TLPScadenze.Location = New System.Drawing.Point(0, 0)
        Me.TLPScadenze.Name = "TLPScadenze"
        Me.TLPScadenze.RowCount = 2
        Me.TLPScadenze.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPScadenze.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPScadenze.Size = New System.Drawing.Size(207, 193)
        Me.TLPScadenze.TabIndex = 2
        '
        'frmScadenze
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 416)
        Me.Controls.Add(Me.TLPScadenze)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmScadenze"
        Me.Text = "Scadenze"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DGVScadenze, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLPScadenze.ResumeLayout(False)
        Me.TLPScadenze.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents TSBEsci As ToolStripButton
    Friend WithEvents DGVScadenze As DataGridView
    Friend WithEvents TLPScadenze As TableLayoutPanel
End Class
