<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControlli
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControlli))
        Me.TLPControlli = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelCLReq = New System.Windows.Forms.Label()
        Me.TSControlli = New System.Windows.Forms.ToolStrip()
        Me.TSButtonNew = New System.Windows.Forms.ToolStripButton()
        Me.TSButtonDel = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSButtonEsci = New System.Windows.Forms.ToolStripButton()
        Me.TBControllo = New System.Windows.Forms.TextBox()
        Me.DGViewControlli = New System.Windows.Forms.DataGridView()
        Me.RTBDes = New System.Windows.Forms.RichTextBox()
        Me.LabelDes = New System.Windows.Forms.Label()
        Me.LabelElenco = New System.Windows.Forms.Label()
        Me.TLPControlli.SuspendLayout()
        Me.TSControlli.SuspendLayout()
        CType(Me.DGViewControlli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TLPControlli
        '
        Me.TLPControlli.ColumnCount = 1
        Me.TLPControlli.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPControlli.Controls.Add(Me.LabelCLReq, 0, 1)
        Me.TLPControlli.Controls.Add(Me.TSControlli, 0, 0)
        Me.TLPControlli.Controls.Add(Me.TBControllo, 0, 2)
        Me.TLPControlli.Controls.Add(Me.DGViewControlli, 0, 6)
        Me.TLPControlli.Controls.Add(Me.RTBDes, 0, 4)
        Me.TLPControlli.Controls.Add(Me.LabelDes, 0, 3)
        Me.TLPControlli.Controls.Add(Me.LabelElenco, 0, 5)
        Me.TLPControlli.Location = New System.Drawing.Point(14, 29)
        Me.TLPControlli.Margin = New System.Windows.Forms.Padding(2)
        Me.TLPControlli.Name = "TLPControlli"
        Me.TLPControlli.RowCount = 7
        Me.TLPControlli.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPControlli.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TLPControlli.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TLPControlli.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TLPControlli.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TLPControlli.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TLPControlli.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TLPControlli.Size = New System.Drawing.Size(267, 377)
        Me.TLPControlli.TabIndex = 0
        '
        'LabelCLReq
        '
        Me.LabelCLReq.AutoSize = True
        Me.LabelCLReq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelCLReq.Location = New System.Drawing.Point(2, 27)
        Me.LabelCLReq.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelCLReq.Name = "LabelCLReq"
        Me.LabelCLReq.Size = New System.Drawing.Size(264, 24)
        Me.LabelCLReq.TabIndex = 1
        Me.LabelCLReq.Text = "Controllo"
        Me.LabelCLReq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TSControlli
        '
        Me.TSControlli.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TSControlli.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.TSControlli.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSButtonNew, Me.TSButtonDel, Me.TSSeparator1, Me.TSButtonEsci})
        Me.TSControlli.Location = New System.Drawing.Point(0, 0)
        Me.TSControlli.Name = "TSControlli"
        Me.TSControlli.Size = New System.Drawing.Size(268, 27)
        Me.TSControlli.TabIndex = 2
        Me.TSControlli.Text = "ToolStrip1"
        '
        'TSButtonNew
        '
        Me.TSButtonNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSButtonNew.Image = My.Resources.Resources.recadd
        Me.TSButtonNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSButtonNew.Name = "TSButtonNew"
        Me.TSButtonNew.Size = New System.Drawing.Size(24, 24)
        Me.TSButtonNew.Text = "Nuovo Record"
        '
        'TSButtonDel
        '
        Me.TSButtonDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSButtonDel.Image = My.Resources.Resources.btndel
        Me.TSButtonDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSButtonDel.Name = "TSButtonDel"
        Me.TSButtonDel.Size = New System.Drawing.Size(24, 24)
        Me.TSButtonDel.Text = "Cancella Record"
        '
        'TSSeparator1
        '
        Me.TSSeparator1.Name = "TSSeparator1"
        Me.TSSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'TSButtonEsci
        '
        Me.TSButtonEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSButtonEsci.Image = My.Resources.Resources.esci_w
        Me.TSButtonEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSButtonEsci.Name = "TSButtonEsci"
        Me.TSButtonEsci.Size = New System.Drawing.Size(24, 24)
        Me.TSButtonEsci.Text = "Esci"
        '
        'TBControllo
        '
        Me.TBControllo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBControllo.Location = New System.Drawing.Point(2, 53)
        Me.TBControllo.Margin = New System.Windows.Forms.Padding(2)
        Me.TBControllo.Name = "TBControllo"
        Me.TBControllo.Size = New System.Drawing.Size(264, 20)
        Me.TBControllo.TabIndex = 3
        '
        'DGViewControlli
        '
        Me.DGViewControlli.AllowUserToOrderColumns = True
        Me.DGViewControlli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGViewControlli.Location = New System.Drawing.Point(2, 201)
        Me.DGViewControlli.Margin = New System.Windows.Forms.Padding(2)
        Me.DGViewControlli.Name = "DGViewControlli"
        Me.DGViewControlli.RowTemplate.Height = 24
        Me.DGViewControlli.Size = New System.Drawing.Size(148, 123)
        Me.DGViewControlli.TabIndex = 0
        '
        'RTBDes
        '
        Me.RTBDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBDes.Location = New System.Drawing.Point(2, 101)
        Me.RTBDes.Margin = New System.Windows.Forms.Padding(2)
        Me.RTBDes.Name = "RTBDes"
        Me.RTBDes.Size = New System.Drawing.Size(264, 72)
        Me.RTBDes.TabIndex = 4
        Me.RTBDes.Text = ""
        '
        'LabelDes
        '
        Me.LabelDes.AutoSize = True
        Me.LabelDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelDes.Location = New System.Drawing.Point(2, 75)
        Me.LabelDes.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelDes.Name = "LabelDes"
        Me.LabelDes.Size = New System.Drawing.Size(264, 24)
        Me.LabelDes.TabIndex = 5
        Me.LabelDes.Text = "Descrizione"
        Me.LabelDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelElenco
        '
        Me.LabelElenco.AutoSize = True
        Me.LabelElenco.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelElenco.Location = New System.Drawing.Point(2, 175)
        Me.LabelElenco.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelElenco.Name = "LabelElenco"
        Me.LabelElenco.Size = New System.Drawing.Size(264, 24)
        Me.LabelElenco.TabIndex = 6
        Me.LabelElenco.Text = "Elenco Tipologie Controlli"
        Me.LabelElenco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmControlli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 431)
        Me.Controls.Add(Me.TLPControlli)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmControlli"
        Me.Text = "TIPOLOGIE CONTROLLI"
        Me.TLPControlli.ResumeLayout(False)
        Me.TLPControlli.PerformLayout()
        Me.TSControlli.ResumeLayout(False)
        Me.TSControlli.PerformLayout()
        CType(Me.DGViewControlli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TLPControlli As TableLayoutPanel
    Friend WithEvents DGViewControlli As DataGridView
    Friend WithEvents LabelCLReq As Label
    Friend WithEvents TSControlli As ToolStrip
    Friend WithEvents TBControllo As TextBox
    Friend WithEvents RTBDes As RichTextBox
    Friend WithEvents LabelDes As Label
    Friend WithEvents LabelElenco As Label
    Friend WithEvents TSButtonNew As ToolStripButton
    Friend WithEvents TSButtonDel As ToolStripButton
    Friend WithEvents TSButtonEsci As ToolStripButton
    Friend WithEvents TSSeparator1 As ToolStripSeparator
End Class
