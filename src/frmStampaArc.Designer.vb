<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStampaArc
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

    ' NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    ' Può essere modificata in Progettazione Windows Form.  
    ' Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStampaArc))
        Me.TLPStampaArc = New System.Windows.Forms.TableLayoutPanel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.TSBGo = New System.Windows.Forms.ToolStripButton
        Me.TSBEsci = New System.Windows.Forms.ToolStripButton
        Me.ProgressBarStampeArc = New System.Windows.Forms.ProgressBar
        Me.Lab_InStampaArc = New System.Windows.Forms.Label
        Me.Lab_FileStampaArc = New System.Windows.Forms.Label
        Me.TLPStampaArc.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLPStampaArc
        '
        Me.TLPStampaArc.ColumnCount = 1
        Me.TLPStampaArc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPStampaArc.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.TLPStampaArc.Controls.Add(Me.ProgressBarStampeArc, 0, 3)
        Me.TLPStampaArc.Controls.Add(Me.Lab_InStampaArc, 0, 1)
        Me.TLPStampaArc.Controls.Add(Me.Lab_FileStampaArc, 0, 2)
        Me.TLPStampaArc.Location = New System.Drawing.Point(12, 2)
        Me.TLPStampaArc.Name = "TLPStampaArc"
        Me.TLPStampaArc.RowCount = 4
        Me.TLPStampaArc.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TLPStampaArc.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPStampaArc.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TLPStampaArc.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TLPStampaArc.Size = New System.Drawing.Size(1608, 576)
        Me.TLPStampaArc.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBGo, Me.TSBEsci})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1608, 27)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSBGo
        '
        Me.TSBGo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBGo.Image = My.Resources.Resources.go
        Me.TSBGo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBGo.Name = "TSBGo"
        Me.TSBGo.Size = New System.Drawing.Size(24, 24)
        Me.TSBGo.Text = "Avvia le stampe"
        '
        'TSBEsci
        '
        Me.TSBEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBEsci.Image = My.Resources.Resources.esci
        Me.TSBEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBEsci.Name = "TSBEsci"
        Me.TSBEsci.Size = New System.Drawing.Size(24, 24)
        Me.TSBEsci.Text = "Esci"
        '
        'ProgressBarStampeArc
        '
        Me.ProgressBarStampeArc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBarStampeArc.Location = New System.Drawing.Point(3, 549)
        Me.ProgressBarStampeArc.Name = "ProgressBarStampeArc"
        Me.ProgressBarStampeArc.Size = New System.Drawing.Size(1602, 24)
        Me.ProgressBarStampeArc.TabIndex = 2
        '
        'Lab_InStampaArc
        '
        Me.Lab_InStampaArc.AutoSize = True
        Me.Lab_InStampaArc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lab_InStampaArc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.1!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_InStampaArc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Lab_InStampaArc.Location = New System.Drawing.Point(3, 27)
        Me.Lab_InStampaArc.Name = "Lab_InStampaArc"
        Me.Lab_InStampaArc.Size = New System.Drawing.Size(1602, 459)
        Me.Lab_InStampaArc.TabIndex = 3
        Me.Lab_InStampaArc.Text = "Label1"
        Me.Lab_InStampaArc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_FileStampaArc
        '
        Me.Lab_FileStampaArc.AutoSize = True
        Me.Lab_FileStampaArc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lab_FileStampaArc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lab_FileStampaArc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.1!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_FileStampaArc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Lab_FileStampaArc.Location = New System.Drawing.Point(3, 486)
        Me.Lab_FileStampaArc.Name = "Lab_FileStampaArc"
        Me.Lab_FileStampaArc.Size = New System.Drawing.Size(1602, 60)
        Me.Lab_FileStampaArc.TabIndex = 4
        Me.Lab_FileStampaArc.Text = "Label1"
        Me.Lab_FileStampaArc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmStampaArc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1839, 663)
        Me.Controls.Add(Me.TLPStampaArc)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmStampaArc"
        Me.Text = "Stampa Archivio"
        Me.TLPStampaArc.ResumeLayout(False)
        Me.TLPStampaArc.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPStampaArc As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBGo As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents ProgressBarStampeArc As System.Windows.Forms.ProgressBar
    Friend WithEvents Lab_InStampaArc As System.Windows.Forms.Label
    Friend WithEvents Lab_FileStampaArc As System.Windows.Forms.Label
End Class
