<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCLRequisiti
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCLRequisiti))
        Me.TLPCLRequisiti = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelCLReq = New System.Windows.Forms.Label()
        Me.TSCLRequisiti = New System.Windows.Forms.ToolStrip()
        Me.TSButtonNew = New System.Windows.Forms.ToolStripButton()
        Me.TSButtonDel = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSButtonEsci = New System.Windows.Forms.ToolStripButton()
        Me.TBCLReq = New System.Windows.Forms.TextBox()
        Me.DGViewCLReq = New System.Windows.Forms.DataGridView()
        Me.RTBDes = New System.Windows.Forms.RichTextBox()
        Me.LabelDes = New System.Windows.Forms.Label()
        Me.LabelElenco = New System.Windows.Forms.Label()
        Me.TLPCLRequisiti.SuspendLayout()
        Me.TSCLRequisiti.SuspendLayout()
        CType(Me.DGViewCLReq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TLPCLRequisiti
        '
        Me.TLPCLRequisiti.ColumnCount = 1
        Me.TLPCLRequisiti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPCLRequisiti.Controls.Add(Me.LabelCLReq, 0, 1)
        Me.TLPCLRequisiti.Controls.Add(Me.TSCLRequisiti, 0, 0)
        Me.TLPCLRequisiti.Controls.Add(Me.TBCLReq, 0, 2)
        Me.TLPCLRequisiti.Controls.Add(Me.DGViewCLReq, 0, 6)
        Me.TLPCLRequisiti.Controls.Add(Me.RTBDes, 0, 4)
        Me.TLPCLRequisiti.Controls.Add(Me.LabelDes, 0, 3)
        Me.TLPCLRequisiti.Controls.Add(Me.LabelElenco, 0, 5)
        Me.TLPCLRequisiti.Location = New System.Drawing.Point(14, 29)
        Me.TLPCLRequisiti.Margin = New System.Windows.Forms.Padding(2)
        Me.TLPCLRequisiti.Name = "TLPCLRequisiti"
        Me.TLPCLRequisiti.RowCount = 7
        Me.TLPCLRequisiti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCLRequisiti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TLPCLRequisiti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TLPCLRequisiti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TLPCLRequisiti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TLPCLRequisiti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TLPCLRequisiti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TLPCLRequisiti.Size = New System.Drawing.Size(267, 377)
        Me.TLPCLRequisiti.TabIndex = 0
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
        Me.LabelCLReq.Text = "Classe Requisito"
        Me.LabelCLReq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TSCLRequisiti
        '
        Me.TSCLRequisiti.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TSCLRequisiti.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.TSCLRequisiti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSButtonNew, Me.TSButtonDel, Me.TSSeparator1, Me.TSButtonEsci})
        Me.TSCLRequisiti.Location = New System.Drawing.Point(0, 0)
        Me.TSCLRequisiti.Name = "TSCLRequisiti"
        Me.TSCLRequisiti.Size = New System.Drawing.Size(268, 27)
        Me.TSCLRequisiti.TabIndex = 2
        Me.TSCLRequisiti.Text = "ToolStrip1"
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
        'TBCLReq
        '
        Me.TBCLReq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBCLReq.Location = New System.Drawing.Point(2, 53)
        Me.TBCLReq.Margin = New System.Windows.Forms.Padding(2)
        Me.TBCLReq.Name = "TBCLReq"
        Me.TBCLReq.Size = New System.Drawing.Size(264, 20)
        Me.TBCLReq.TabIndex = 3
        '
        'DGViewCLReq
        '
        Me.DGViewCLReq.AllowUserToOrderColumns = True
        Me.DGViewCLReq.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGViewCLReq.Location = New System.Drawing.Point(2, 201)
        Me.DGViewCLReq.Margin = New System.Windows.Forms.Padding(2)
        Me.DGViewCLReq.Name = "DGViewCLReq"
        Me.DGViewCLReq.RowTemplate.Height = 24
        Me.DGViewCLReq.Size = New System.Drawing.Size(148, 123)
        Me.DGViewCLReq.TabIndex = 0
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
        Me.LabelElenco.Text = "Elenco Classi"
        Me.LabelElenco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmCLRequisiti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 431)
        Me.Controls.Add(Me.TLPCLRequisiti)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmCLRequisiti"
        Me.Text = "CLASSI REQUISITI"
        Me.TLPCLRequisiti.ResumeLayout(False)
        Me.TLPCLRequisiti.PerformLayout()
        Me.TSCLRequisiti.ResumeLayout(False)
        Me.TSCLRequisiti.PerformLayout()
        CType(Me.DGViewCLReq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TLPCLRequisiti As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DGViewCLReq As System.Windows.Forms.DataGridView
    Friend WithEvents LabelCLReq As System.Windows.Forms.Label
    Friend WithEvents TSCLRequisiti As System.Windows.Forms.ToolStrip
    Friend WithEvents TBCLReq As System.Windows.Forms.TextBox
    Friend WithEvents RTBDes As System.Windows.Forms.RichTextBox
    Friend WithEvents LabelDes As System.Windows.Forms.Label
    Friend WithEvents LabelElenco As System.Windows.Forms.Label
    Friend WithEvents TSButtonNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSButtonDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSButtonEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSSeparator1 As System.Windows.Forms.ToolStripSeparator
End Class
