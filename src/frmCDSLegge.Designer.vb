<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDSLegge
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCDSLegge))
        Me.TLPCds = New System.Windows.Forms.TableLayoutPanel()
        Me.TSCds = New System.Windows.Forms.ToolStrip()
        Me.TSPEspandi = New System.Windows.Forms.ToolStripButton()
        Me.TSPComprimi = New System.Windows.Forms.ToolStripButton()
        Me.Cmd_CDS_OK = New System.Windows.Forms.Button()
        Me.Cmd_CDS_NO = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tvwCDS = New System.Windows.Forms.TreeView()
        Me.ImageListCDS = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListCDS1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TLPCds.SuspendLayout()
        Me.TSCds.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLPCds
        '
        Me.TLPCds.ColumnCount = 2
        Me.TLPCds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPCds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPCds.Controls.Add(Me.TSCds, 0, 0)
        Me.TLPCds.Controls.Add(Me.Cmd_CDS_OK, 0, 3)
        Me.TLPCds.Controls.Add(Me.Cmd_CDS_NO, 1, 3)
        Me.TLPCds.Controls.Add(Me.Label1, 0, 2)
        Me.TLPCds.Controls.Add(Me.tvwCDS, 0, 1)
        Me.TLPCds.Location = New System.Drawing.Point(155, 138)
        Me.TLPCds.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPCds.Name = "TLPCds"
        Me.TLPCds.RowCount = 4
        Me.TLPCds.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPCds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TLPCds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TLPCds.Size = New System.Drawing.Size(1128, 875)
        Me.TLPCds.TabIndex = 0
        '
        'TSCds
        '
        Me.TSCds.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TLPCds.SetColumnSpan(Me.TSCds, 2)
        Me.TSCds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TSCds.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.TSCds.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSPEspandi, Me.TSPComprimi})
        Me.TSCds.Location = New System.Drawing.Point(0, 0)
        Me.TSCds.Name = "TSCds"
        Me.TSCds.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.TSCds.Size = New System.Drawing.Size(1128, 27)
        Me.TSCds.TabIndex = 1
        Me.TSCds.Text = "ToolStrip1"
        '
        'TSPEspandi
        '
        Me.TSPEspandi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPEspandi.Image = My.Resources.Resources.espandi
        Me.TSPEspandi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPEspandi.Name = "TSPEspandi"
        Me.TSPEspandi.Size = New System.Drawing.Size(24, 24)
        Me.TSPEspandi.Text = "ToolStripButton1"
        Me.TSPEspandi.ToolTipText = "Espandi"
        '
        'TSPComprimi
        '
        Me.TSPComprimi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPComprimi.Image = My.Resources.Resources.comprimi
        Me.TSPComprimi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPComprimi.Name = "TSPComprimi"
        Me.TSPComprimi.Size = New System.Drawing.Size(24, 24)
        Me.TSPComprimi.Text = "ToolStripButton2"
        Me.TSPComprimi.ToolTipText = "Comprimi"
        '
        'Cmd_CDS_OK
        '
        Me.Cmd_CDS_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cmd_CDS_OK.Location = New System.Drawing.Point(5, 804)
        Me.Cmd_CDS_OK.Margin = New System.Windows.Forms.Padding(5)
        Me.Cmd_CDS_OK.Name = "Cmd_CDS_OK"
        Me.Cmd_CDS_OK.Size = New System.Drawing.Size(554, 66)
        Me.Cmd_CDS_OK.TabIndex = 0
        Me.Cmd_CDS_OK.Text = "Button1"
        Me.Cmd_CDS_OK.UseVisualStyleBackColor = True
        '
        'Cmd_CDS_NO
        '
        Me.Cmd_CDS_NO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cmd_CDS_NO.Location = New System.Drawing.Point(569, 804)
        Me.Cmd_CDS_NO.Margin = New System.Windows.Forms.Padding(5)
        Me.Cmd_CDS_NO.Name = "Cmd_CDS_NO"
        Me.Cmd_CDS_NO.Size = New System.Drawing.Size(554, 66)
        Me.Cmd_CDS_NO.TabIndex = 1
        Me.Cmd_CDS_NO.Text = "Button2"
        Me.Cmd_CDS_NO.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.TLPCds.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(5, 682)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1118, 117)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tvwCDS
        '
        Me.TLPCds.SetColumnSpan(Me.tvwCDS, 2)
        Me.tvwCDS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwCDS.HideSelection = False
        Me.tvwCDS.Location = New System.Drawing.Point(5, 32)
        Me.tvwCDS.Margin = New System.Windows.Forms.Padding(5)
        Me.tvwCDS.Name = "tvwCDS"
        Me.tvwCDS.Size = New System.Drawing.Size(1118, 645)
        Me.tvwCDS.TabIndex = 3
        '
        'ImageListCDS
        '
        Me.ImageListCDS.ImageStream = CType(resources.GetObject("ImageListCDS.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListCDS.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListCDS.Images.SetKeyName(0, "folder_fab.ico")
        Me.ImageListCDS.Images.SetKeyName(1, "folder_sub.ico")
        Me.ImageListCDS.Images.SetKeyName(2, "folder_compo.ico")
        Me.ImageListCDS.Images.SetKeyName(3, "scheda.ico")
        '
        'ImageListCDS1
        '
        Me.ImageListCDS1.ImageStream = CType(resources.GetObject("ImageListCDS1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListCDS1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListCDS1.Images.SetKeyName(0, "folder_fab.ico")
        Me.ImageListCDS1.Images.SetKeyName(1, "folder_sub.ico")
        Me.ImageListCDS1.Images.SetKeyName(2, "folder_compo.ico")
        Me.ImageListCDS1.Images.SetKeyName(3, "scheda.ico")
        '
        'frmCDSLegge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1472, 1061)
        Me.Controls.Add(Me.TLPCds)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "frmCDSLegge"
        Me.Text = "Importa Progetto da CDS"
        Me.TLPCds.ResumeLayout(False)
        Me.TLPCds.PerformLayout()
        Me.TSCds.ResumeLayout(False)
        Me.TSCds.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPCds As TableLayoutPanel
    Friend WithEvents Cmd_CDS_OK As Button
    Friend WithEvents Cmd_CDS_NO As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents tvwCDS As TreeView
    Friend WithEvents ImageListCDS As ImageList
    Friend WithEvents TSCds As ToolStrip
    Friend WithEvents TSPEspandi As ToolStripButton
    Friend WithEvents TSPComprimi As ToolStripButton
    Friend WithEvents ImageListCDS1 As ImageList
End Class
