<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGesSoggetti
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGesSoggetti))
        Me.TLPSoggetti = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStripProf = New System.Windows.Forms.ToolStrip()
        Me.TSBDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBEspandi = New System.Windows.Forms.ToolStripButton()
        Me.TSBComprimi = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBAddSogg = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBEsci = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TVProf = New System.Windows.Forms.TreeView()
        Me.LVSog = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.TLPSoggetti.SuspendLayout()
        Me.ToolStripProf.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLPSoggetti
        '
        Me.TLPSoggetti.ColumnCount = 4
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TLPSoggetti.Controls.Add(Me.ToolStripProf, 0, 0)
        Me.TLPSoggetti.Controls.Add(Me.Label1, 1, 1)
        Me.TLPSoggetti.Controls.Add(Me.Label2, 2, 1)
        Me.TLPSoggetti.Controls.Add(Me.TVProf, 1, 2)
        Me.TLPSoggetti.Controls.Add(Me.LVSog, 2, 2)
        Me.TLPSoggetti.Location = New System.Drawing.Point(77, 0)
        Me.TLPSoggetti.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPSoggetti.Name = "TLPSoggetti"
        Me.TLPSoggetti.RowCount = 4
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TLPSoggetti.Size = New System.Drawing.Size(888, 985)
        Me.TLPSoggetti.TabIndex = 0
        '
        'ToolStripProf
        '
        Me.ToolStripProf.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TLPSoggetti.SetColumnSpan(Me.ToolStripProf, 4)
        Me.ToolStripProf.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStripProf.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBDel, Me.ToolStripSeparator1, Me.TSBEspandi, Me.TSBComprimi, Me.ToolStripSeparator2, Me.TSBAddSogg, Me.ToolStripSeparator3, Me.TSBEsci})
        Me.ToolStripProf.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripProf.Name = "ToolStripProf"
        Me.ToolStripProf.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ToolStripProf.Size = New System.Drawing.Size(888, 48)
        Me.ToolStripProf.TabIndex = 0
        Me.ToolStripProf.Text = "ToolStrip1"
        '
        'TSBDel
        '
        Me.TSBDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBDel.Image = Global.MaintPro.My.Resources.Resources.btndel
        Me.TSBDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBDel.Name = "TSBDel"
        Me.TSBDel.Size = New System.Drawing.Size(24, 45)
        Me.TSBDel.Text = "Cancella Soggetto"
        Me.TSBDel.ToolTipText = "Cancella Professionista"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 48)
        '
        'TSBEspandi
        '
        Me.TSBEspandi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBEspandi.Image = Global.MaintPro.My.Resources.Resources.espandi
        Me.TSBEspandi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBEspandi.Name = "TSBEspandi"
        Me.TSBEspandi.Size = New System.Drawing.Size(24, 45)
        Me.TSBEspandi.Text = "Espandi"
        '
        'TSBComprimi
        '
        Me.TSBComprimi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBComprimi.Image = Global.MaintPro.My.Resources.Resources.comprimi
        Me.TSBComprimi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBComprimi.Name = "TSBComprimi"
        Me.TSBComprimi.Size = New System.Drawing.Size(24, 45)
        Me.TSBComprimi.Text = "Comprimi"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 48)
        '
        'TSBAddSogg
        '
        Me.TSBAddSogg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBAddSogg.Image = Global.MaintPro.My.Resources.Resources.personeadd
        Me.TSBAddSogg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBAddSogg.Name = "TSBAddSogg"
        Me.TSBAddSogg.Size = New System.Drawing.Size(24, 45)
        Me.TSBAddSogg.Text = "Aggiungi Soggetto"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 48)
        '
        'TSBEsci
        '
        Me.TSBEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBEsci.Image = Global.MaintPro.My.Resources.Resources.esci_w
        Me.TSBEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBEsci.Name = "TSBEsci"
        Me.TSBEsci.Size = New System.Drawing.Size(24, 45)
        Me.TSBEsci.Text = "ESCI"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(45, 48)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(470, 57)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "PROFESSIONISTI"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(525, 48)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(310, 57)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "ELENCO SOGGETTI"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TVProf
        '
        Me.TVProf.AllowDrop = True
        Me.TVProf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVProf.HideSelection = False
        Me.TVProf.Location = New System.Drawing.Point(45, 110)
        Me.TVProf.Margin = New System.Windows.Forms.Padding(5)
        Me.TVProf.Name = "TVProf"
        Me.TVProf.Size = New System.Drawing.Size(470, 832)
        Me.TVProf.TabIndex = 3
        '
        'LVSog
        '
        Me.LVSog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LVSog.Location = New System.Drawing.Point(525, 110)
        Me.LVSog.Margin = New System.Windows.Forms.Padding(5)
        Me.LVSog.Name = "LVSog"
        Me.LVSog.Size = New System.Drawing.Size(310, 832)
        Me.LVSog.TabIndex = 4
        Me.LVSog.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folder_p_c.ico")
        Me.ImageList1.Images.SetKeyName(1, "persone.ico")
        Me.ImageList1.Images.SetKeyName(2, "persona.ico")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "folder_p_c.ico")
        Me.ImageList2.Images.SetKeyName(1, "persone.ico")
        Me.ImageList2.Images.SetKeyName(2, "persona.ico")
        '
        'frmGesSoggetti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1099, 1061)
        Me.Controls.Add(Me.TLPSoggetti)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "frmGesSoggetti"
        Me.Text = "Gestione Profesionisti"
        Me.TLPSoggetti.ResumeLayout(False)
        Me.TLPSoggetti.PerformLayout()
        Me.ToolStripProf.ResumeLayout(False)
        Me.ToolStripProf.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPSoggetti As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStripProf As System.Windows.Forms.ToolStrip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TVProf As System.Windows.Forms.TreeView
    Friend WithEvents LVSog As System.Windows.Forms.ListView
    Friend WithEvents TSBDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBEspandi As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBComprimi As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBAddSogg As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
End Class
