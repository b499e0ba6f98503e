<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImmagine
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
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImmagine))
        Me.TLPImmagine = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStripImm = New System.Windows.Forms.ToolStrip()
        Me.TSPImmAdd = New System.Windows.Forms.ToolStripButton()
        Me.TSPImmDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPImmEsci = New System.Windows.Forms.ToolStripButton()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.TLPImmagine.SuspendLayout()
        Me.ToolStripImm.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TLPImmagine
        '
        Me.TLPImmagine.ColumnCount = 1
        Me.TLPImmagine.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPImmagine.Controls.Add(Me.ToolStripImm, 0, 0)
        Me.TLPImmagine.Controls.Add(Me.PictureBox, 0, 1)
        Me.TLPImmagine.Location = New System.Drawing.Point(21, 36)
        Me.TLPImmagine.Margin = New System.Windows.Forms.Padding(2)
        Me.TLPImmagine.Name = "TLPImmagine"
        Me.TLPImmagine.RowCount = 2
        Me.TLPImmagine.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPImmagine.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPImmagine.Size = New System.Drawing.Size(315, 310)
        Me.TLPImmagine.TabIndex = 0
        '
        'ToolStripImm
        '
        Me.ToolStripImm.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.ToolStripImm.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStripImm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSPImmAdd, Me.TSPImmDel, Me.ToolStripSeparator1, Me.TSPImmEsci})
        Me.ToolStripImm.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripImm.Name = "ToolStripImm"
        Me.ToolStripImm.Size = New System.Drawing.Size(315, 27)
        Me.ToolStripImm.TabIndex = 0
        Me.ToolStripImm.Text = "ToolStrip1"
        '
        'TSPImmAdd
        '
        Me.TSPImmAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPImmAdd.Image = My.Resources.Resources.imma
        Me.TSPImmAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPImmAdd.Name = "TSPImmAdd"
        Me.TSPImmAdd.Size = New System.Drawing.Size(24, 24)
        Me.TSPImmAdd.Text = "Aggiungi"
        '
        'TSPImmDel
        '
        Me.TSPImmDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPImmDel.Image = My.Resources.Resources.btndel
        Me.TSPImmDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPImmDel.Name = "TSPImmDel"
        Me.TSPImmDel.Size = New System.Drawing.Size(24, 24)
        Me.TSPImmDel.Text = "Cancella"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'TSPImmEsci
        '
        Me.TSPImmEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPImmEsci.Image = My.Resources.Resources.esci_w
        Me.TSPImmEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPImmEsci.Name = "TSPImmEsci"
        Me.TSPImmEsci.Size = New System.Drawing.Size(24, 24)
        Me.TSPImmEsci.Text = "ESCI"
        '
        'PictureBox
        '
        Me.PictureBox.Location = New System.Drawing.Point(2, 29)
        Me.PictureBox.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(129, 173)
        Me.PictureBox.TabIndex = 1
        Me.PictureBox.TabStop = False
        '
        'frmImmagine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(423, 412)
        Me.Controls.Add(Me.TLPImmagine)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmImmagine"
        Me.Text = "Immagine"
        Me.TLPImmagine.ResumeLayout(False)
        Me.TLPImmagine.PerformLayout()
        Me.ToolStripImm.ResumeLayout(False)
        Me.ToolStripImm.PerformLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPImmagine As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStripImm As System.Windows.Forms.ToolStrip
    Friend WithEvents TSPImmAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPImmDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSPImmEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
End Class
