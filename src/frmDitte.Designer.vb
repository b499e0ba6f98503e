<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDitte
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDitte))
        Me.TLPDitte = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelCLReq = New System.Windows.Forms.Label()
        Me.TSDitte = New System.Windows.Forms.ToolStrip()
        Me.TSButtonNew = New System.Windows.Forms.ToolStripButton()
        Me.TSButtonDel = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSButtonEsci = New System.Windows.Forms.ToolStripButton()
        Me.TBDitte = New System.Windows.Forms.TextBox()
        Me.DGViewDitte = New System.Windows.Forms.DataGridView()
        Me.RTBDes = New System.Windows.Forms.RichTextBox()
        Me.LabelDes = New System.Windows.Forms.Label()
        Me.LabelElenco = New System.Windows.Forms.Label()
        Me.TLPDitte.SuspendLayout()
        Me.TSDitte.SuspendLayout()
        CType(Me.DGViewDitte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TLPDitte
        '
        Me.TLPDitte.ColumnCount = 1
        Me.TLPDitte.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPDitte.Controls.Add(Me.LabelCLReq, 0, 1)
        Me.TLPDitte.Controls.Add(Me.TSDitte, 0, 0)
        Me.TLPDitte.Controls.Add(Me.TBDitte, 0, 2)
        Me.TLPDitte.Controls.Add(Me.DGViewDitte, 0, 6)
        Me.TLPDitte.Controls.Add(Me.RTBDes, 0, 4)
        Me.TLPDitte.Controls.Add(Me.LabelDes, 0, 3)
        Me.TLPDitte.Controls.Add(Me.LabelElenco, 0, 5)
        Me.TLPDitte.Location = New System.Drawing.Point(37, 69)
        Me.TLPDitte.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TLPDitte.Name = "TLPDitte"
        Me.TLPDitte.RowCount = 7
        Me.TLPDitte.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPDitte.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPDitte.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPDitte.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPDitte.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TLPDitte.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPDitte.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TLPDitte.Size = New System.Drawing.Size(712, 899)
        Me.TLPDitte.TabIndex = 0
        '
        'LabelCLReq
        '
        Me.LabelCLReq.AutoSize = True
        Me.LabelCLReq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelCLReq.Location = New System.Drawing.Point(5, 27)
        Me.LabelCLReq.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelCLReq.Name = "LabelCLReq"
        Me.LabelCLReq.Size = New System.Drawing.Size(1249, 57)
        Me.LabelCLReq.TabIndex = 1
        Me.LabelCLReq.Text = "Ditta Specializzata"
        Me.LabelCLReq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TSDitte
        '
        Me.TSDitte.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TSDitte.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.TSDitte.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSButtonNew, Me.TSButtonDel, Me.TSSeparator1, Me.TSButtonEsci})
        Me.TSDitte.Location = New System.Drawing.Point(0, 0)
        Me.TSDitte.Name = "TSDitte"
        Me.TSDitte.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.TSDitte.Size = New System.Drawing.Size(1259, 27)
        Me.TSDitte.TabIndex = 2
        Me.TSDitte.Text = "ToolStrip1"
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
        'TBDitte
        '
        Me.TBDitte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBDitte.Location = New System.Drawing.Point(5, 89)
        Me.TBDitte.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TBDitte.Name = "TBDitte"
        Me.TBDitte.Size = New System.Drawing.Size(1249, 38)
        Me.TBDitte.TabIndex = 3
        '
        'DGViewDitte
        '
        Me.DGViewDitte.AllowUserToOrderColumns = True
        Me.DGViewDitte.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGViewDitte.Location = New System.Drawing.Point(5, 453)
        Me.DGViewDitte.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.DGViewDitte.Name = "DGViewDitte"
        Me.DGViewDitte.RowTemplate.Height = 24
        Me.DGViewDitte.Size = New System.Drawing.Size(395, 293)
        Me.DGViewDitte.TabIndex = 0
        '
        'RTBDes
        '
        Me.RTBDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBDes.Location = New System.Drawing.Point(5, 203)
        Me.RTBDes.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.RTBDes.Name = "RTBDes"
        Me.RTBDes.Size = New System.Drawing.Size(1249, 183)
        Me.RTBDes.TabIndex = 4
        Me.RTBDes.Text = ""
        '
        'LabelDes
        '
        Me.LabelDes.AutoSize = True
        Me.LabelDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelDes.Location = New System.Drawing.Point(5, 141)
        Me.LabelDes.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelDes.Name = "LabelDes"
        Me.LabelDes.Size = New System.Drawing.Size(1249, 57)
        Me.LabelDes.TabIndex = 5
        Me.LabelDes.Text = "Descrizione"
        Me.LabelDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelElenco
        '
        Me.LabelElenco.AutoSize = True
        Me.LabelElenco.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelElenco.Location = New System.Drawing.Point(5, 391)
        Me.LabelElenco.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelElenco.Name = "LabelElenco"
        Me.LabelElenco.Size = New System.Drawing.Size(1249, 57)
        Me.LabelElenco.TabIndex = 6
        Me.LabelElenco.Text = "Elenco Tipologie Ditte Specializzate"
        Me.LabelElenco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDitte
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(928, 1028)
        Me.Controls.Add(Me.TLPDitte)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Name = "frmDitte"
        Me.Text = "TIPOLOGIE DITTE SPECIALIZZATE"
        Me.TLPDitte.ResumeLayout(False)
        Me.TLPDitte.PerformLayout()
        Me.TSDitte.ResumeLayout(False)
        Me.TSDitte.PerformLayout()
        CType(Me.DGViewDitte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPDitte As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DGViewDitte As System.Windows.Forms.DataGridView
    Friend WithEvents LabelCLReq As System.Windows.Forms.Label
    Friend WithEvents TSDitte As System.Windows.Forms.ToolStrip
    Friend WithEvents TBDitte As System.Windows.Forms.TextBox
    Friend WithEvents RTBDes As System.Windows.Forms.RichTextBox
    Friend WithEvents LabelDes As System.Windows.Forms.Label
    Friend WithEvents LabelElenco As System.Windows.Forms.Label
    Friend WithEvents TSButtonNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSButtonDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSButtonEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSSeparator1 As System.Windows.Forms.ToolStripSeparator
End Class
