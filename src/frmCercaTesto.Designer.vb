<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCercaTesto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCercaTesto))
        Me.TLPCercaTesto = New System.Windows.Forms.TableLayoutPanel()
        Me.TSCerca = New System.Windows.Forms.ToolStrip()
        Me.TSBAvvia = New System.Windows.Forms.ToolStripButton()
        Me.TSBEsci = New System.Windows.Forms.ToolStripButton()
        Me.TLPTesto = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TBCerca = New System.Windows.Forms.TextBox()
        Me.TLBScelta = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RBSub = New System.Windows.Forms.RadioButton()
        Me.RBCompo = New System.Windows.Forms.RadioButton()
        Me.RBSchede = New System.Windows.Forms.RadioButton()
        Me.RBTutti = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TLPCercaTesto.SuspendLayout()
        Me.TSCerca.SuspendLayout()
        Me.TLPTesto.SuspendLayout()
        Me.TLBScelta.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLPCercaTesto
        '
        Me.TLPCercaTesto.ColumnCount = 3
        Me.TLPCercaTesto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TLPCercaTesto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPCercaTesto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TLPCercaTesto.Controls.Add(Me.TSCerca, 0, 0)
        Me.TLPCercaTesto.Controls.Add(Me.TLPTesto, 1, 1)
        Me.TLPCercaTesto.Controls.Add(Me.TLBScelta, 1, 3)
        Me.TLPCercaTesto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPCercaTesto.Location = New System.Drawing.Point(0, 0)
        Me.TLPCercaTesto.Margin = New System.Windows.Forms.Padding(1)
        Me.TLPCercaTesto.Name = "TLPCercaTesto"
        Me.TLPCercaTesto.RowCount = 5
        Me.TLPCercaTesto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCercaTesto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TLPCercaTesto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TLPCercaTesto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.TLPCercaTesto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TLPCercaTesto.Size = New System.Drawing.Size(351, 347)
        Me.TLPCercaTesto.TabIndex = 0
        '
        'TSCerca
        '
        Me.TSCerca.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TLPCercaTesto.SetColumnSpan(Me.TSCerca, 3)
        Me.TSCerca.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TSCerca.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.TSCerca.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBAvvia, Me.TSBEsci})
        Me.TSCerca.Location = New System.Drawing.Point(0, 0)
        Me.TSCerca.Name = "TSCerca"
        Me.TSCerca.Padding = New System.Windows.Forms.Padding(0)
        Me.TSCerca.Size = New System.Drawing.Size(351, 27)
        Me.TSCerca.TabIndex = 0
        Me.TSCerca.Text = "ToolStrip1"
        '
        'TSBAvvia
        '
        Me.TSBAvvia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBAvvia.Image = My.Resources.Resources.trova_W
        Me.TSBAvvia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBAvvia.Name = "TSBAvvia"
        Me.TSBAvvia.Size = New System.Drawing.Size(24, 24)
        Me.TSBAvvia.Text = "Avvia"
        Me.TSBAvvia.ToolTipText = "Avvia ricerca"
        '
        'TSBEsci
        '
        Me.TSBEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBEsci.Image = My.Resources.Resources.esci_w
        Me.TSBEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBEsci.Name = "TSBEsci"
        Me.TSBEsci.Size = New System.Drawing.Size(24, 24)
        Me.TSBEsci.Text = "Esci"
        '
        'TLPTesto
        '
        Me.TLPTesto.BackColor = System.Drawing.Color.White
        Me.TLPTesto.ColumnCount = 1
        Me.TLPTesto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPTesto.Controls.Add(Me.Label1, 0, 0)
        Me.TLPTesto.Controls.Add(Me.TBCerca, 0, 1)
        Me.TLPTesto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPTesto.Location = New System.Drawing.Point(9, 28)
        Me.TLPTesto.Margin = New System.Windows.Forms.Padding(1)
        Me.TLPTesto.Name = "TLPTesto"
        Me.TLPTesto.RowCount = 2
        Me.TLPTesto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPTesto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPTesto.Size = New System.Drawing.Size(333, 58)
        Me.TLPTesto.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(1, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(331, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Testo da cercare:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TBCerca
        '
        Me.TBCerca.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBCerca.Location = New System.Drawing.Point(1, 30)
        Me.TBCerca.Margin = New System.Windows.Forms.Padding(1)
        Me.TBCerca.Multiline = True
        Me.TBCerca.Name = "TBCerca"
        Me.TBCerca.Size = New System.Drawing.Size(331, 27)
        Me.TBCerca.TabIndex = 1
        '
        'TLBScelta
        '
        Me.TLBScelta.BackColor = System.Drawing.Color.White
        Me.TLBScelta.ColumnCount = 3
        Me.TLBScelta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TLBScelta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLBScelta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TLBScelta.Controls.Add(Me.Label2, 0, 0)
        Me.TLBScelta.Controls.Add(Me.RBSub, 1, 1)
        Me.TLBScelta.Controls.Add(Me.RBCompo, 1, 2)
        Me.TLBScelta.Controls.Add(Me.RBSchede, 1, 3)
        Me.TLBScelta.Controls.Add(Me.RBTutti, 1, 5)
        Me.TLBScelta.Controls.Add(Me.Label3, 1, 4)
        Me.TLBScelta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLBScelta.Location = New System.Drawing.Point(9, 96)
        Me.TLBScelta.Margin = New System.Windows.Forms.Padding(1)
        Me.TLBScelta.Name = "TLBScelta"
        Me.TLBScelta.RowCount = 6
        Me.TLBScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TLBScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLBScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLBScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLBScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.TLBScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLBScelta.Size = New System.Drawing.Size(333, 241)
        Me.TLBScelta.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.TLBScelta.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(1, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(316, 25)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Cerca in:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RBSub
        '
        Me.RBSub.AutoSize = True
        Me.RBSub.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RBSub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RBSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.900001!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBSub.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.RBSub.Location = New System.Drawing.Point(16, 26)
        Me.RBSub.Margin = New System.Windows.Forms.Padding(1)
        Me.RBSub.Name = "RBSub"
        Me.RBSub.Size = New System.Drawing.Size(301, 51)
        Me.RBSub.TabIndex = 1
        Me.RBSub.TabStop = True
        Me.RBSub.Text = "Subsistemi"
        Me.RBSub.UseVisualStyleBackColor = True
        '
        'RBCompo
        '
        Me.RBCompo.AutoSize = True
        Me.RBCompo.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RBCompo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RBCompo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.900001!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBCompo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.RBCompo.Location = New System.Drawing.Point(16, 79)
        Me.RBCompo.Margin = New System.Windows.Forms.Padding(1)
        Me.RBCompo.Name = "RBCompo"
        Me.RBCompo.Size = New System.Drawing.Size(301, 51)
        Me.RBCompo.TabIndex = 2
        Me.RBCompo.TabStop = True
        Me.RBCompo.Text = "Componenti"
        Me.RBCompo.UseVisualStyleBackColor = True
        '
        'RBSchede
        '
        Me.RBSchede.AutoSize = True
        Me.RBSchede.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RBSchede.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RBSchede.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.900001!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBSchede.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.RBSchede.Location = New System.Drawing.Point(16, 132)
        Me.RBSchede.Margin = New System.Windows.Forms.Padding(1)
        Me.RBSchede.Name = "RBSchede"
        Me.RBSchede.Size = New System.Drawing.Size(301, 51)
        Me.RBSchede.TabIndex = 3
        Me.RBSchede.TabStop = True
        Me.RBSchede.Text = "Schede"
        Me.RBSchede.UseVisualStyleBackColor = True
        '
        'RBTutti
        '
        Me.RBTutti.AutoSize = True
        Me.RBTutti.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RBTutti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RBTutti.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.900001!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBTutti.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.RBTutti.Location = New System.Drawing.Point(16, 189)
        Me.RBTutti.Margin = New System.Windows.Forms.Padding(1)
        Me.RBTutti.Name = "RBTutti"
        Me.RBTutti.Size = New System.Drawing.Size(301, 51)
        Me.RBTutti.TabIndex = 4
        Me.RBTutti.TabStop = True
        Me.RBTutti.Text = "Tutto l'indice"
        Me.RBTutti.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label3.Location = New System.Drawing.Point(16, 184)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(301, 4)
        Me.Label3.TabIndex = 5
        '
        'frmCercaTesto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(351, 347)
        Me.ControlBox = False
        Me.Controls.Add(Me.TLPCercaTesto)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(1)
        Me.Name = "frmCercaTesto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cerca Testo"
        Me.TLPCercaTesto.ResumeLayout(False)
        Me.TLPCercaTesto.PerformLayout()
        Me.TSCerca.ResumeLayout(False)
        Me.TSCerca.PerformLayout()
        Me.TLPTesto.ResumeLayout(False)
        Me.TLPTesto.PerformLayout()
        Me.TLBScelta.ResumeLayout(False)
        Me.TLBScelta.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPCercaTesto As TableLayoutPanel
    Friend WithEvents TSCerca As ToolStrip
    Friend WithEvents TSBAvvia As ToolStripButton
    Friend WithEvents TSBEsci As ToolStripButton
    Friend WithEvents TLPTesto As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents TBCerca As TextBox
    Friend WithEvents TLBScelta As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents RBSub As RadioButton
    Friend WithEvents RBCompo As RadioButton
    Friend WithEvents RBSchede As RadioButton
    Friend WithEvents RBTutti As RadioButton
    Friend WithEvents Label3 As Label
End Class
