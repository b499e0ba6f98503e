<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmACRLegge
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACRLegge))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStripACR = New System.Windows.Forms.ToolStrip()
        Me.TSBCerca = New System.Windows.Forms.ToolStripButton()
        Me.TSBAvanti = New System.Windows.Forms.ToolStripButton()
        Me.TSBEsci = New System.Windows.Forms.ToolStripButton()
        Me.PanelLabel = New System.Windows.Forms.Panel()
        Me.TextPro = New System.Windows.Forms.TextBox()
        Me.PanelTesto = New System.Windows.Forms.Panel()
        Me.LabelACR = New System.Windows.Forms.Label()
        Me.LabelPro = New System.Windows.Forms.Label()
        Me.TSBApri = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStripACR.SuspendLayout()
        Me.PanelLabel.SuspendLayout()
        Me.PanelTesto.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStripACR, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelLabel, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelTesto, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelPro, 1, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1107, 835)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ToolStripACR
        '
        Me.ToolStripACR.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TableLayoutPanel1.SetColumnSpan(Me.ToolStripACR, 3)
        Me.ToolStripACR.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStripACR.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBApri, Me.TSBAvanti, Me.ToolStripSeparator1, Me.TSBCerca, Me.TSBEsci})
        Me.ToolStripACR.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripACR.Name = "ToolStripACR"
        Me.ToolStripACR.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ToolStripACR.Size = New System.Drawing.Size(1107, 27)
        Me.ToolStripACR.TabIndex = 0
        Me.ToolStripACR.Text = "ToolStrip1"
        '
        'TSBCerca
        '
        Me.TSBCerca.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBCerca.Image = My.Resources.Resources.trova_B
        Me.TSBCerca.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBCerca.Name = "TSBCerca"
        Me.TSBCerca.Size = New System.Drawing.Size(24, 24)
        Me.TSBCerca.Text = "ToolStripButton1"
        Me.TSBCerca.ToolTipText = "Cerca Progetto ACR"
        '
        'TSBAvanti
        '
        Me.TSBAvanti.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBAvanti.Image = My.Resources.Resources.btndx
        Me.TSBAvanti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBAvanti.Name = "TSBAvanti"
        Me.TSBAvanti.Size = New System.Drawing.Size(24, 24)
        Me.TSBAvanti.ToolTipText = "Importa"
        '
        'TSBEsci
        '
        Me.TSBEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBEsci.Image = My.Resources.Resources.esci_w
        Me.TSBEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBEsci.Name = "TSBEsci"
        Me.TSBEsci.Size = New System.Drawing.Size(24, 24)
        Me.TSBEsci.ToolTipText = "Esci"
        '
        'PanelLabel
        '
        Me.PanelLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelLabel.Controls.Add(Me.TextPro)
        Me.PanelLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLabel.Location = New System.Drawing.Point(45, 308)
        Me.PanelLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.PanelLabel.Name = "PanelLabel"
        Me.PanelLabel.Size = New System.Drawing.Size(1017, 484)
        Me.PanelLabel.TabIndex = 3
        '
        'TextPro
        '
        Me.TextPro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextPro.Location = New System.Drawing.Point(0, 0)
        Me.TextPro.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TextPro.Multiline = True
        Me.TextPro.Name = "TextPro"
        Me.TextPro.Size = New System.Drawing.Size(1015, 482)
        Me.TextPro.TabIndex = 2
        '
        'PanelTesto
        '
        Me.PanelTesto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelTesto.Controls.Add(Me.LabelACR)
        Me.PanelTesto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTesto.Location = New System.Drawing.Point(45, 70)
        Me.PanelTesto.Margin = New System.Windows.Forms.Padding(5)
        Me.PanelTesto.Name = "PanelTesto"
        Me.PanelTesto.Size = New System.Drawing.Size(1017, 90)
        Me.PanelTesto.TabIndex = 4
        '
        'LabelACR
        '
        Me.LabelACR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelACR.AutoSize = True
        Me.LabelACR.BackColor = System.Drawing.Color.White
        Me.LabelACR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelACR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelACR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.LabelACR.Location = New System.Drawing.Point(235, 19)
        Me.LabelACR.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelACR.Name = "LabelACR"
        Me.LabelACR.Size = New System.Drawing.Size(506, 48)
        Me.LabelACR.TabIndex = 0
        Me.LabelACR.Text = "IMPORTAZIONE DA ACR"
        Me.LabelACR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPro
        '
        Me.LabelPro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPro.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.LabelPro.Location = New System.Drawing.Point(45, 203)
        Me.LabelPro.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelPro.Name = "LabelPro"
        Me.LabelPro.Size = New System.Drawing.Size(1017, 100)
        Me.LabelPro.TabIndex = 5
        Me.LabelPro.Text = "Progetto collegato:"
        Me.LabelPro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TSBApri
        '
        Me.TSBApri.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBApri.Image = My.Resources.Resources.apri
        Me.TSBApri.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBApri.Name = "TSBApri"
        Me.TSBApri.Size = New System.Drawing.Size(24, 24)
        Me.TSBApri.Text = "Apri"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'frmACRLegge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1107, 835)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmACRLegge"
        Me.Text = "frmACRLegge"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ToolStripACR.ResumeLayout(False)
        Me.ToolStripACR.PerformLayout()
        Me.PanelLabel.ResumeLayout(False)
        Me.PanelLabel.PerformLayout()
        Me.PanelTesto.ResumeLayout(False)
        Me.PanelTesto.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ToolStripACR As ToolStrip
    Friend WithEvents TSBAvanti As ToolStripButton
    Friend WithEvents TSBEsci As ToolStripButton
    Friend WithEvents PanelLabel As Panel
    Friend WithEvents PanelTesto As Panel
    Friend WithEvents LabelACR As Label
    Friend WithEvents TSBCerca As ToolStripButton
    Friend WithEvents LabelPro As Label
    Friend WithEvents TextPro As TextBox
    Friend WithEvents TSBApri As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
End Class
