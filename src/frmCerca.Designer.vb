<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCerca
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
    'Non modificarla usando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCerca))
        Me.LabelDir = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.TSCerca = New System.Windows.Forms.ToolStripButton()
        Me.TSAnnulla = New System.Windows.Forms.ToolStripButton()
        Me.TSStop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSEsci = New System.Windows.Forms.ToolStripButton()
        Me.TLPCerca = New System.Windows.Forms.TableLayoutPanel()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.TVExplorer = New System.Windows.Forms.TreeView()
        Me.ListBoxFile = New System.Windows.Forms.ListBox()
        Me.LabelInfo = New System.Windows.Forms.TextBox()
        Me.LabelText = New System.Windows.Forms.TextBox()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip.SuspendLayout()
        Me.TLPCerca.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelDir
        '
        Me.LabelDir.AutoSize = True
        Me.LabelDir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelDir.Location = New System.Drawing.Point(140, 27)
        Me.LabelDir.Name = "LabelDir"
        Me.LabelDir.Size = New System.Drawing.Size(302, 28)
        Me.LabelDir.TabIndex = 7
        Me.LabelDir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip
        '
        Me.ToolStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TLPCerca.SetColumnSpan(Me.ToolStrip, 2)
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSCerca, Me.TSAnnulla, Me.TSStop, Me.ToolStripSeparator1, Me.TSEsci})
        Me.ToolStrip.Location = New System.Drawing.Point(5, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(440, 27)
        Me.ToolStrip.TabIndex = 4
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'TSCerca
        '
        Me.TSCerca.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSCerca.Image = My.Resources.Resources.trova_W
        Me.TSCerca.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSCerca.Name = "TSCerca"
        Me.TSCerca.Size = New System.Drawing.Size(24, 24)
        Me.TSCerca.Text = "&Cerca"
        '
        'TSAnnulla
        '
        Me.TSAnnulla.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSAnnulla.Image = My.Resources.Resources.indietro
        Me.TSAnnulla.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSAnnulla.Name = "TSAnnulla"
        Me.TSAnnulla.Size = New System.Drawing.Size(24, 24)
        Me.TSAnnulla.Text = "&Annulla"
        '
        'TSStop
        '
        Me.TSStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSStop.Image = My.Resources.Resources.stop_ico
        Me.TSStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSStop.Name = "TSStop"
        Me.TSStop.Size = New System.Drawing.Size(24, 24)
        Me.TSStop.Text = "&Interrompi"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'TSEsci
        '
        Me.TSEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSEsci.Image = My.Resources.Resources.esci_w
        Me.TSEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSEsci.Name = "TSEsci"
        Me.TSEsci.Size = New System.Drawing.Size(24, 24)
        Me.TSEsci.Text = "&Esci"
        '
        'TLPCerca
        '
        Me.TLPCerca.ColumnCount = 4
        Me.TLPCerca.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TLPCerca.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TLPCerca.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TLPCerca.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TLPCerca.Controls.Add(Me.ToolStrip, 1, 0)
        Me.TLPCerca.Controls.Add(Me.ProgressBar, 2, 5)
        Me.TLPCerca.Controls.Add(Me.TVExplorer, 1, 1)
        Me.TLPCerca.Controls.Add(Me.ListBoxFile, 2, 2)
        Me.TLPCerca.Controls.Add(Me.LabelDir, 2, 1)
        Me.TLPCerca.Controls.Add(Me.LabelInfo, 2, 4)
        Me.TLPCerca.Controls.Add(Me.LabelText, 2, 3)
        Me.TLPCerca.Location = New System.Drawing.Point(23, 26)
        Me.TLPCerca.Name = "TLPCerca"
        Me.TLPCerca.RowCount = 7
        Me.TLPCerca.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCerca.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TLPCerca.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPCerca.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TLPCerca.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TLPCerca.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TLPCerca.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TLPCerca.Size = New System.Drawing.Size(460, 442)
        Me.TLPCerca.TabIndex = 0
        '
        'ProgressBar
        '
        Me.ProgressBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBar.ForeColor = System.Drawing.Color.DarkBlue
        Me.ProgressBar.Location = New System.Drawing.Point(140, 425)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(302, 9)
        Me.ProgressBar.TabIndex = 11
        '
        'TVExplorer
        '
        Me.TVExplorer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TVExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVExplorer.ForeColor = System.Drawing.Color.DarkBlue
        Me.TVExplorer.Location = New System.Drawing.Point(7, 29)
        Me.TVExplorer.Margin = New System.Windows.Forms.Padding(2)
        Me.TVExplorer.Name = "TVExplorer"
        Me.TLPCerca.SetRowSpan(Me.TVExplorer, 5)
        Me.TVExplorer.ShowPlusMinus = False
        Me.TVExplorer.ShowRootLines = False
        Me.TVExplorer.Size = New System.Drawing.Size(128, 406)
        Me.TVExplorer.TabIndex = 9
        '
        'ListBoxFile
        '
        Me.ListBoxFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListBoxFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBoxFile.ForeColor = System.Drawing.Color.DarkBlue
        Me.ListBoxFile.FormattingEnabled = True
        Me.ListBoxFile.Location = New System.Drawing.Point(140, 58)
        Me.ListBoxFile.Name = "ListBoxFile"
        Me.ListBoxFile.Size = New System.Drawing.Size(302, 313)
        Me.ListBoxFile.TabIndex = 5
        '
        'LabelInfo
        '
        Me.LabelInfo.BackColor = System.Drawing.SystemColors.Control
        Me.LabelInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LabelInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelInfo.Enabled = False
        Me.LabelInfo.ForeColor = System.Drawing.Color.DarkBlue
        Me.LabelInfo.Location = New System.Drawing.Point(140, 401)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(302, 13)
        Me.LabelInfo.TabIndex = 12
        '
        'LabelText
        '
        Me.LabelText.BackColor = System.Drawing.SystemColors.Control
        Me.LabelText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LabelText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelText.Enabled = False
        Me.LabelText.ForeColor = System.Drawing.Color.DarkBlue
        Me.LabelText.Location = New System.Drawing.Point(140, 377)
        Me.LabelText.Name = "LabelText"
        Me.LabelText.Size = New System.Drawing.Size(302, 13)
        Me.LabelText.TabIndex = 13
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "folder_c_b.ico")
        Me.ImageList.Images.SetKeyName(1, "folder_o_r.ico")
        Me.ImageList.Images.SetKeyName(2, "folder_o_b.ico")
        Me.ImageList.Images.SetKeyName(3, "folder_a.ico")
        Me.ImageList.Images.SetKeyName(4, "folder_p.ico")
        Me.ImageList.Images.SetKeyName(5, "folder_a_c.ico")
        Me.ImageList.Images.SetKeyName(6, "folder_p_c.ico")
        '
        'frmCerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(676, 445)
        Me.Controls.Add(Me.TLPCerca)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCerca"
        Me.Text = "frmCerca"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TLPCerca.ResumeLayout(False)
        Me.TLPCerca.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelDir As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents TLPCerca As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ListBoxFile As System.Windows.Forms.ListBox
    Friend WithEvents TSCerca As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSAnnulla As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents TVExplorer As System.Windows.Forms.TreeView
    Friend WithEvents TSStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents LabelInfo As System.Windows.Forms.TextBox
    Friend WithEvents LabelText As System.Windows.Forms.TextBox
End Class
