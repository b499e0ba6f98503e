Partial Class frmStampe
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStampe))
        Me.TLPStampe = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.TLPScelta = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_stampe = New System.Windows.Forms.Label()
        Me.Option1 = New System.Windows.Forms.RadioButton()
        Me.Option2 = New System.Windows.Forms.RadioButton()
        Me.Check_unico = New System.Windows.Forms.CheckBox()
        Me.Check_preview = New System.Windows.Forms.CheckBox()
        Me.Check_pdf = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TLPGenerale = New System.Windows.Forms.TableLayoutPanel()
        Me.Ck_gen = New System.Windows.Forms.CheckBox()
        Me.Ck_Costi = New System.Windows.Forms.CheckBox()
        Me.Lab_gen = New System.Windows.Forms.Label()
        Me.Lab_Costi = New System.Windows.Forms.Label()
        Me.DTP_DI = New System.Windows.Forms.DateTimePicker()
        Me.DTP_DF = New System.Windows.Forms.DateTimePicker()
        Me.Label_DI = New System.Windows.Forms.Label()
        Me.Label_DF = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TLPProg = New System.Windows.Forms.TableLayoutPanel()
        Me.Ck_pm = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Ck_sp = New System.Windows.Forms.CheckBox()
        Me.Ck_sc_des = New System.Windows.Forms.CheckBox()
        Me.Ck_sc = New System.Windows.Forms.CheckBox()
        Me.Ck_si_des = New System.Windows.Forms.CheckBox()
        Me.Ck_si = New System.Windows.Forms.CheckBox()
        Me.Lab_si = New System.Windows.Forms.Label()
        Me.Lab_sc = New System.Windows.Forms.Label()
        Me.Lab_sp = New System.Windows.Forms.Label()
        Me.Ck_sp_rq_des = New System.Windows.Forms.CheckBox()
        Me.Ck_sp_rq_pre = New System.Windows.Forms.CheckBox()
        Me.Ck_sp_rq_nor = New System.Windows.Forms.CheckBox()
        Me.Ck_sp_co_des = New System.Windows.Forms.CheckBox()
        Me.Ck_sp_co = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TLPManMan = New System.Windows.Forms.TableLayoutPanel()
        Me.Ck_mm = New System.Windows.Forms.CheckBox()
        Me.Ck_mm_rq_des = New System.Windows.Forms.CheckBox()
        Me.Ck_mm_in_des = New System.Windows.Forms.CheckBox()
        Me.Ck_mm_rq_nor = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Ck_mm_co = New System.Windows.Forms.CheckBox()
        Me.Ck_mm_in_ut = New System.Windows.Forms.CheckBox()
        Me.Ck_mm_in_dit = New System.Windows.Forms.CheckBox()
        Me.Ck_mm_an_des = New System.Windows.Forms.CheckBox()
        Me.Ck_mm_imm = New System.Windows.Forms.CheckBox()
        Me.Ck_mm_co_des = New System.Windows.Forms.CheckBox()
        Me.Ck_mm_co_ut = New System.Windows.Forms.CheckBox()
        Me.Ck_mm_co_dit = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Lab_mm = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TLPManUso = New System.Windows.Forms.TableLayoutPanel()
        Me.Ck_mu = New System.Windows.Forms.CheckBox()
        Me.Ck_mu_des = New System.Windows.Forms.CheckBox()
        Me.Ck_mu_imm = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lab_mu = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBGo = New System.Windows.Forms.ToolStripButton()
        Me.TSBStop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBAttiva = New System.Windows.Forms.ToolStripButton()
        Me.TSBDisattiva = New System.Windows.Forms.ToolStripButton()
        Me.ProgressBarStampe = New System.Windows.Forms.ProgressBar()
        Me.Lab_InStampa = New System.Windows.Forms.Label()
        Me.TLPStampe.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TLPScelta.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TLPGenerale.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TLPProg.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TLPManMan.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TLPManUso.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLPStampe
        '
        Me.TLPStampe.ColumnCount = 1
        Me.TLPStampe.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPStampe.Controls.Add(Me.TabControl, 0, 1)
        Me.TLPStampe.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.TLPStampe.Controls.Add(Me.ProgressBarStampe, 0, 3)
        Me.TLPStampe.Controls.Add(Me.Lab_InStampa, 0, 2)
        Me.TLPStampe.Location = New System.Drawing.Point(24, 24)
        Me.TLPStampe.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TLPStampe.Name = "TLPStampe"
        Me.TLPStampe.RowCount = 4
        Me.TLPStampe.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPStampe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPStampe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TLPStampe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TLPStampe.Size = New System.Drawing.Size(1323, 928)
        Me.TLPStampe.TabIndex = 0
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage0)
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage2)
        Me.TabControl.Controls.Add(Me.TabPage3)
        Me.TabControl.Controls.Add(Me.TabPage4)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.ItemSize = New System.Drawing.Size(132, 30)
        Me.TabControl.Location = New System.Drawing.Point(5, 34)
        Me.TabControl.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(1313, 806)
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl.TabIndex = 1
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.TLPScelta)
        Me.TabPage0.Location = New System.Drawing.Point(10, 70)
        Me.TabPage0.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage0.Size = New System.Drawing.Size(1293, 726)
        Me.TabPage0.TabIndex = 4
        Me.TabPage0.Text = "Scelta Stampe"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'TLPScelta
        '
        Me.TLPScelta.ColumnCount = 4
        Me.TLPScelta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLPScelta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPScelta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPScelta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TLPScelta.Controls.Add(Me.lbl_stampe, 1, 0)
        Me.TLPScelta.Controls.Add(Me.Option1, 1, 1)
        Me.TLPScelta.Controls.Add(Me.Option2, 1, 2)
        Me.TLPScelta.Controls.Add(Me.Check_unico, 1, 5)
        Me.TLPScelta.Controls.Add(Me.Check_preview, 1, 6)
        Me.TLPScelta.Controls.Add(Me.Check_pdf, 1, 7)
        Me.TLPScelta.Controls.Add(Me.Label3, 1, 3)
        Me.TLPScelta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPScelta.Location = New System.Drawing.Point(3, 2)
        Me.TLPScelta.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPScelta.Name = "TLPScelta"
        Me.TLPScelta.RowCount = 8
        Me.TLPScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TLPScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TLPScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.TLPScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TLPScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TLPScelta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TLPScelta.Size = New System.Drawing.Size(1287, 722)
        Me.TLPScelta.TabIndex = 1
        '
        'lbl_stampe
        '
        Me.lbl_stampe.AutoSize = True
        Me.TLPScelta.SetColumnSpan(Me.lbl_stampe, 2)
        Me.lbl_stampe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_stampe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_stampe.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.lbl_stampe.Location = New System.Drawing.Point(45, 0)
        Me.lbl_stampe.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbl_stampe.Name = "lbl_stampe"
        Me.lbl_stampe.Size = New System.Drawing.Size(1196, 81)
        Me.lbl_stampe.TabIndex = 2
        Me.lbl_stampe.Text = "Label1"
        Me.lbl_stampe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Option1
        '
        Me.Option1.AutoSize = True
        Me.Option1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TLPScelta.SetColumnSpan(Me.Option1, 2)
        Me.Option1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Option1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Option1.Location = New System.Drawing.Point(45, 86)
        Me.Option1.Margin = New System.Windows.Forms.Padding(5)
        Me.Option1.Name = "Option1"
        Me.Option1.Size = New System.Drawing.Size(1196, 208)
        Me.Option1.TabIndex = 3
        Me.Option1.Text = "RadioButton1"
        Me.Option1.UseVisualStyleBackColor = True
        '
        'Option2
        '
        Me.Option2.AutoSize = True
        Me.Option2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TLPScelta.SetColumnSpan(Me.Option2, 2)
        Me.Option2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Option2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Option2.Location = New System.Drawing.Point(45, 304)
        Me.Option2.Margin = New System.Windows.Forms.Padding(5)
        Me.Option2.Name = "Option2"
        Me.Option2.Size = New System.Drawing.Size(1196, 208)
        Me.Option2.TabIndex = 4
        Me.Option2.Text = "RadioButton2"
        Me.Option2.UseVisualStyleBackColor = True
        '
        'Check_unico
        '
        Me.Check_unico.AutoSize = True
        Me.Check_unico.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TLPScelta.SetColumnSpan(Me.Check_unico, 2)
        Me.Check_unico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Check_unico.Location = New System.Drawing.Point(43, 543)
        Me.Check_unico.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Check_unico.Name = "Check_unico"
        Me.Check_unico.Size = New System.Drawing.Size(1200, 56)
        Me.Check_unico.TabIndex = 5
        Me.Check_unico.Text = "STAMPA IN UNICO FILE"
        Me.Check_unico.UseVisualStyleBackColor = True
        '
        'Check_preview
        '
        Me.Check_preview.AutoSize = True
        Me.Check_preview.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TLPScelta.SetColumnSpan(Me.Check_preview, 2)
        Me.Check_preview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Check_preview.Location = New System.Drawing.Point(43, 603)
        Me.Check_preview.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Check_preview.Name = "Check_preview"
        Me.Check_preview.Size = New System.Drawing.Size(1200, 56)
        Me.Check_preview.TabIndex = 6
        Me.Check_preview.Text = "PREVIEW"
        Me.Check_preview.UseVisualStyleBackColor = True
        '
        'Check_pdf
        '
        Me.Check_pdf.AutoSize = True
        Me.Check_pdf.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TLPScelta.SetColumnSpan(Me.Check_pdf, 2)
        Me.Check_pdf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Check_pdf.Location = New System.Drawing.Point(43, 663)
        Me.Check_pdf.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Check_pdf.Name = "Check_pdf"
        Me.Check_pdf.Size = New System.Drawing.Size(1200, 57)
        Me.Check_pdf.TabIndex = 7
        Me.Check_pdf.Text = "PDF diretto (senza preview)"
        Me.Check_pdf.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TLPScelta.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(43, 517)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(1200, 5)
        Me.Label3.TabIndex = 8
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.GhostWhite
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage1.Controls.Add(Me.TLPGenerale)
        Me.TabPage1.Location = New System.Drawing.Point(10, 70)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TabPage1.Size = New System.Drawing.Size(1293, 726)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Relazione Generale"
        '
        'TLPGenerale
        '
        Me.TLPGenerale.ColumnCount = 3
        Me.TLPGenerale.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33445!))
        Me.TLPGenerale.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33444!))
        Me.TLPGenerale.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3311!))
        Me.TLPGenerale.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLPGenerale.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLPGenerale.Controls.Add(Me.Ck_gen, 0, 0)
        Me.TLPGenerale.Controls.Add(Me.Ck_Costi, 0, 4)
        Me.TLPGenerale.Controls.Add(Me.Lab_gen, 0, 1)
        Me.TLPGenerale.Controls.Add(Me.Lab_Costi, 0, 5)
        Me.TLPGenerale.Controls.Add(Me.DTP_DI, 1, 4)
        Me.TLPGenerale.Controls.Add(Me.DTP_DF, 2, 4)
        Me.TLPGenerale.Controls.Add(Me.Label_DI, 1, 3)
        Me.TLPGenerale.Controls.Add(Me.Label_DF, 2, 3)
        Me.TLPGenerale.Location = New System.Drawing.Point(32, 33)
        Me.TLPGenerale.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TLPGenerale.Name = "TLPGenerale"
        Me.TLPGenerale.RowCount = 6
        Me.TLPGenerale.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TLPGenerale.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 155.0!))
        Me.TLPGenerale.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPGenerale.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPGenerale.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TLPGenerale.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 155.0!))
        Me.TLPGenerale.Size = New System.Drawing.Size(1003, 637)
        Me.TLPGenerale.TabIndex = 1
        '
        'Ck_gen
        '
        Me.Ck_gen.AutoSize = True
        Me.TLPGenerale.SetColumnSpan(Me.Ck_gen, 3)
        Me.Ck_gen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_gen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_gen.Location = New System.Drawing.Point(5, 7)
        Me.Ck_gen.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_gen.Name = "Ck_gen"
        Me.Ck_gen.Size = New System.Drawing.Size(993, 65)
        Me.Ck_gen.TabIndex = 0
        Me.Ck_gen.Text = "Relazione Generale"
        Me.Ck_gen.UseVisualStyleBackColor = True
        '
        'Ck_Costi
        '
        Me.Ck_Costi.AutoSize = True
        Me.Ck_Costi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_Costi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_Costi.Location = New System.Drawing.Point(5, 410)
        Me.Ck_Costi.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_Costi.Name = "Ck_Costi"
        Me.Ck_Costi.Size = New System.Drawing.Size(324, 65)
        Me.Ck_Costi.TabIndex = 1
        Me.Ck_Costi.Text = "Costi"
        Me.Ck_Costi.UseVisualStyleBackColor = True
        '
        'Lab_gen
        '
        Me.Lab_gen.AutoSize = True
        Me.TLPGenerale.SetColumnSpan(Me.Lab_gen, 3)
        Me.Lab_gen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lab_gen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lab_gen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.1!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_gen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Lab_gen.Location = New System.Drawing.Point(5, 79)
        Me.Lab_gen.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Lab_gen.Name = "Lab_gen"
        Me.Lab_gen.Size = New System.Drawing.Size(993, 155)
        Me.Lab_gen.TabIndex = 2
        Me.Lab_gen.Text = "file stampa_gen"
        Me.Lab_gen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_Costi
        '
        Me.Lab_Costi.AutoSize = True
        Me.TLPGenerale.SetColumnSpan(Me.Lab_Costi, 3)
        Me.Lab_Costi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lab_Costi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lab_Costi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.1!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_Costi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Lab_Costi.Location = New System.Drawing.Point(5, 482)
        Me.Lab_Costi.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Lab_Costi.Name = "Lab_Costi"
        Me.Lab_Costi.Size = New System.Drawing.Size(993, 155)
        Me.Lab_Costi.TabIndex = 3
        Me.Lab_Costi.Text = "file stampa_costi"
        Me.Lab_Costi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTP_DI
        '
        Me.DTP_DI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DTP_DI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_DI.Location = New System.Drawing.Point(339, 410)
        Me.DTP_DI.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.DTP_DI.Name = "DTP_DI"
        Me.DTP_DI.Size = New System.Drawing.Size(324, 38)
        Me.DTP_DI.TabIndex = 4
        '
        'DTP_DF
        '
        Me.DTP_DF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DTP_DF.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_DF.Location = New System.Drawing.Point(673, 410)
        Me.DTP_DF.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.DTP_DF.Name = "DTP_DF"
        Me.DTP_DF.Size = New System.Drawing.Size(325, 38)
        Me.DTP_DF.TabIndex = 5
        '
        'Label_DI
        '
        Me.Label_DI.AutoSize = True
        Me.Label_DI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label_DI.Location = New System.Drawing.Point(339, 346)
        Me.Label_DI.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_DI.Name = "Label_DI"
        Me.Label_DI.Size = New System.Drawing.Size(324, 57)
        Me.Label_DI.TabIndex = 6
        Me.Label_DI.Text = "Data Iniziale"
        Me.Label_DI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_DF
        '
        Me.Label_DF.AutoSize = True
        Me.Label_DF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label_DF.Location = New System.Drawing.Point(673, 346)
        Me.Label_DF.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_DF.Name = "Label_DF"
        Me.Label_DF.Size = New System.Drawing.Size(325, 57)
        Me.Label_DF.TabIndex = 7
        Me.Label_DF.Text = "Data Finale"
        Me.Label_DF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.GhostWhite
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.TLPProg)
        Me.TabPage2.Location = New System.Drawing.Point(10, 70)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TabPage2.Size = New System.Drawing.Size(1293, 726)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Programma di Manutenzione"
        '
        'TLPProg
        '
        Me.TLPProg.ColumnCount = 6
        Me.TLPProg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TLPProg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TLPProg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPProg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TLPProg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TLPProg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPProg.Controls.Add(Me.Ck_pm, 0, 0)
        Me.TLPProg.Controls.Add(Me.Label4, 1, 6)
        Me.TLPProg.Controls.Add(Me.Ck_sp, 0, 5)
        Me.TLPProg.Controls.Add(Me.Ck_sc_des, 1, 4)
        Me.TLPProg.Controls.Add(Me.Ck_sc, 0, 3)
        Me.TLPProg.Controls.Add(Me.Ck_si_des, 1, 2)
        Me.TLPProg.Controls.Add(Me.Ck_si, 0, 1)
        Me.TLPProg.Controls.Add(Me.Lab_si, 3, 1)
        Me.TLPProg.Controls.Add(Me.Lab_sc, 3, 3)
        Me.TLPProg.Controls.Add(Me.Lab_sp, 3, 5)
        Me.TLPProg.Controls.Add(Me.Ck_sp_rq_des, 2, 7)
        Me.TLPProg.Controls.Add(Me.Ck_sp_rq_pre, 2, 8)
        Me.TLPProg.Controls.Add(Me.Ck_sp_rq_nor, 2, 9)
        Me.TLPProg.Controls.Add(Me.Ck_sp_co_des, 5, 7)
        Me.TLPProg.Controls.Add(Me.Ck_sp_co, 4, 6)
        Me.TLPProg.Location = New System.Drawing.Point(11, 31)
        Me.TLPProg.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TLPProg.Name = "TLPProg"
        Me.TLPProg.RowCount = 10
        Me.TLPProg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TLPProg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPProg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPProg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPProg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPProg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPProg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPProg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPProg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPProg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPProg.Size = New System.Drawing.Size(1133, 634)
        Me.TLPProg.TabIndex = 0
        '
        'Ck_pm
        '
        Me.Ck_pm.AutoSize = True
        Me.TLPProg.SetColumnSpan(Me.Ck_pm, 6)
        Me.Ck_pm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_pm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_pm.Location = New System.Drawing.Point(5, 7)
        Me.Ck_pm.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_pm.Name = "Ck_pm"
        Me.Ck_pm.Size = New System.Drawing.Size(1123, 65)
        Me.Ck_pm.TabIndex = 0
        Me.Ck_pm.Text = "Programma di Manutenzione "
        Me.Ck_pm.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.TLPProg.SetColumnSpan(Me.Label4, 2)
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.ForeColor = System.Drawing.Color.SeaGreen
        Me.Label4.Location = New System.Drawing.Point(64, 384)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(497, 61)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Requisiti"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Ck_sp
        '
        Me.Ck_sp.AutoSize = True
        Me.TLPProg.SetColumnSpan(Me.Ck_sp, 3)
        Me.Ck_sp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_sp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_sp.Location = New System.Drawing.Point(5, 330)
        Me.Ck_sp.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_sp.Name = "Ck_sp"
        Me.Ck_sp.Size = New System.Drawing.Size(556, 47)
        Me.Ck_sp.TabIndex = 7
        Me.Ck_sp.Text = "Sottoprogramma delle Prestazioni"
        Me.Ck_sp.UseVisualStyleBackColor = True
        '
        'Ck_sc_des
        '
        Me.Ck_sc_des.AutoSize = True
        Me.TLPProg.SetColumnSpan(Me.Ck_sc_des, 2)
        Me.Ck_sc_des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_sc_des.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_sc_des.Location = New System.Drawing.Point(64, 269)
        Me.Ck_sc_des.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_sc_des.Name = "Ck_sc_des"
        Me.Ck_sc_des.Size = New System.Drawing.Size(497, 47)
        Me.Ck_sc_des.TabIndex = 6
        Me.Ck_sc_des.Text = "Descrizioni"
        Me.Ck_sc_des.UseVisualStyleBackColor = True
        '
        'Ck_sc
        '
        Me.Ck_sc.AutoSize = True
        Me.TLPProg.SetColumnSpan(Me.Ck_sc, 3)
        Me.Ck_sc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_sc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_sc.Location = New System.Drawing.Point(5, 208)
        Me.Ck_sc.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_sc.Name = "Ck_sc"
        Me.Ck_sc.Size = New System.Drawing.Size(556, 47)
        Me.Ck_sc.TabIndex = 5
        Me.Ck_sc.Text = "Sottoprogramma dei Controlli"
        Me.Ck_sc.UseVisualStyleBackColor = True
        '
        'Ck_si_des
        '
        Me.Ck_si_des.AutoSize = True
        Me.TLPProg.SetColumnSpan(Me.Ck_si_des, 2)
        Me.Ck_si_des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_si_des.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_si_des.Location = New System.Drawing.Point(64, 147)
        Me.Ck_si_des.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_si_des.Name = "Ck_si_des"
        Me.Ck_si_des.Size = New System.Drawing.Size(497, 47)
        Me.Ck_si_des.TabIndex = 1
        Me.Ck_si_des.Text = "Descrizioni"
        Me.Ck_si_des.UseVisualStyleBackColor = True
        '
        'Ck_si
        '
        Me.Ck_si.AutoSize = True
        Me.TLPProg.SetColumnSpan(Me.Ck_si, 3)
        Me.Ck_si.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_si.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_si.Location = New System.Drawing.Point(5, 86)
        Me.Ck_si.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_si.Name = "Ck_si"
        Me.Ck_si.Size = New System.Drawing.Size(556, 47)
        Me.Ck_si.TabIndex = 10
        Me.Ck_si.Text = "Sottoprogramma degli Interventi"
        Me.Ck_si.UseVisualStyleBackColor = True
        '
        'Lab_si
        '
        Me.Lab_si.AutoSize = True
        Me.TLPProg.SetColumnSpan(Me.Lab_si, 3)
        Me.Lab_si.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lab_si.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lab_si.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.1!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_si.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Lab_si.Location = New System.Drawing.Point(571, 79)
        Me.Lab_si.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Lab_si.Name = "Lab_si"
        Me.Lab_si.Size = New System.Drawing.Size(557, 61)
        Me.Lab_si.TabIndex = 2
        Me.Lab_si.Text = "file stampa_pi"
        Me.Lab_si.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_sc
        '
        Me.Lab_sc.AutoSize = True
        Me.TLPProg.SetColumnSpan(Me.Lab_sc, 3)
        Me.Lab_sc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lab_sc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lab_sc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.1!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_sc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Lab_sc.Location = New System.Drawing.Point(571, 201)
        Me.Lab_sc.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Lab_sc.Name = "Lab_sc"
        Me.Lab_sc.Size = New System.Drawing.Size(557, 61)
        Me.Lab_sc.TabIndex = 3
        Me.Lab_sc.Text = "file stampa_pc"
        Me.Lab_sc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_sp
        '
        Me.Lab_sp.AutoSize = True
        Me.TLPProg.SetColumnSpan(Me.Lab_sp, 3)
        Me.Lab_sp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lab_sp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lab_sp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.1!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_sp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Lab_sp.Location = New System.Drawing.Point(571, 323)
        Me.Lab_sp.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Lab_sp.Name = "Lab_sp"
        Me.Lab_sp.Size = New System.Drawing.Size(557, 61)
        Me.Lab_sp.TabIndex = 4
        Me.Lab_sp.Text = "file stampa_pp"
        Me.Lab_sp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Ck_sp_rq_des
        '
        Me.Ck_sp_rq_des.AutoSize = True
        Me.Ck_sp_rq_des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_sp_rq_des.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_sp_rq_des.Location = New System.Drawing.Point(123, 452)
        Me.Ck_sp_rq_des.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_sp_rq_des.Name = "Ck_sp_rq_des"
        Me.Ck_sp_rq_des.Size = New System.Drawing.Size(438, 47)
        Me.Ck_sp_rq_des.TabIndex = 11
        Me.Ck_sp_rq_des.Text = "Descrizioni"
        Me.Ck_sp_rq_des.UseVisualStyleBackColor = True
        '
        'Ck_sp_rq_pre
        '
        Me.Ck_sp_rq_pre.AutoSize = True
        Me.Ck_sp_rq_pre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_sp_rq_pre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_sp_rq_pre.Location = New System.Drawing.Point(123, 513)
        Me.Ck_sp_rq_pre.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_sp_rq_pre.Name = "Ck_sp_rq_pre"
        Me.Ck_sp_rq_pre.Size = New System.Drawing.Size(438, 47)
        Me.Ck_sp_rq_pre.TabIndex = 12
        Me.Ck_sp_rq_pre.Text = "Livelli minimi prestazionali"
        Me.Ck_sp_rq_pre.UseVisualStyleBackColor = True
        '
        'Ck_sp_rq_nor
        '
        Me.Ck_sp_rq_nor.AutoSize = True
        Me.Ck_sp_rq_nor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_sp_rq_nor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_sp_rq_nor.Location = New System.Drawing.Point(123, 574)
        Me.Ck_sp_rq_nor.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_sp_rq_nor.Name = "Ck_sp_rq_nor"
        Me.Ck_sp_rq_nor.Size = New System.Drawing.Size(438, 53)
        Me.Ck_sp_rq_nor.TabIndex = 13
        Me.Ck_sp_rq_nor.Text = "Normativa"
        Me.Ck_sp_rq_nor.UseVisualStyleBackColor = True
        '
        'Ck_sp_co_des
        '
        Me.Ck_sp_co_des.AutoSize = True
        Me.Ck_sp_co_des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_sp_co_des.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_sp_co_des.Location = New System.Drawing.Point(689, 452)
        Me.Ck_sp_co_des.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_sp_co_des.Name = "Ck_sp_co_des"
        Me.Ck_sp_co_des.Size = New System.Drawing.Size(439, 47)
        Me.Ck_sp_co_des.TabIndex = 14
        Me.Ck_sp_co_des.Text = "Descrizioni"
        Me.Ck_sp_co_des.UseVisualStyleBackColor = True
        '
        'Ck_sp_co
        '
        Me.Ck_sp_co.AutoSize = True
        Me.TLPProg.SetColumnSpan(Me.Ck_sp_co, 2)
        Me.Ck_sp_co.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_sp_co.ForeColor = System.Drawing.Color.SeaGreen
        Me.Ck_sp_co.Location = New System.Drawing.Point(630, 391)
        Me.Ck_sp_co.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_sp_co.Name = "Ck_sp_co"
        Me.Ck_sp_co.Size = New System.Drawing.Size(498, 47)
        Me.Ck_sp_co.TabIndex = 9
        Me.Ck_sp_co.Text = "Controlli"
        Me.Ck_sp_co.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.GhostWhite
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage3.Controls.Add(Me.TLPManMan)
        Me.TabPage3.Location = New System.Drawing.Point(10, 70)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TabPage3.Size = New System.Drawing.Size(1293, 726)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Manuale di Manutenzione"
        '
        'TLPManMan
        '
        Me.TLPManMan.ColumnCount = 6
        Me.TLPManMan.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TLPManMan.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TLPManMan.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPManMan.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TLPManMan.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TLPManMan.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPManMan.Controls.Add(Me.Ck_mm, 0, 0)
        Me.TLPManMan.Controls.Add(Me.Ck_mm_rq_des, 1, 2)
        Me.TLPManMan.Controls.Add(Me.Ck_mm_in_des, 4, 7)
        Me.TLPManMan.Controls.Add(Me.Ck_mm_rq_nor, 1, 3)
        Me.TLPManMan.Controls.Add(Me.Label1, 0, 1)
        Me.TLPManMan.Controls.Add(Me.Label2, 3, 1)
        Me.TLPManMan.Controls.Add(Me.Ck_mm_co, 0, 6)
        Me.TLPManMan.Controls.Add(Me.Ck_mm_in_ut, 4, 8)
        Me.TLPManMan.Controls.Add(Me.Ck_mm_in_dit, 4, 9)
        Me.TLPManMan.Controls.Add(Me.Ck_mm_an_des, 4, 2)
        Me.TLPManMan.Controls.Add(Me.Ck_mm_imm, 3, 4)
        Me.TLPManMan.Controls.Add(Me.Ck_mm_co_des, 1, 7)
        Me.TLPManMan.Controls.Add(Me.Ck_mm_co_ut, 1, 8)
        Me.TLPManMan.Controls.Add(Me.Ck_mm_co_dit, 1, 9)
        Me.TLPManMan.Controls.Add(Me.Label5, 3, 6)
        Me.TLPManMan.Controls.Add(Me.Lab_mm, 0, 10)
        Me.TLPManMan.Location = New System.Drawing.Point(11, 29)
        Me.TLPManMan.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TLPManMan.Name = "TLPManMan"
        Me.TLPManMan.RowCount = 11
        Me.TLPManMan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TLPManMan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPManMan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPManMan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPManMan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPManMan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPManMan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPManMan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPManMan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPManMan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TLPManMan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TLPManMan.Size = New System.Drawing.Size(1179, 658)
        Me.TLPManMan.TabIndex = 1
        '
        'Ck_mm
        '
        Me.Ck_mm.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Ck_mm, 6)
        Me.Ck_mm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_mm.Location = New System.Drawing.Point(5, 7)
        Me.Ck_mm.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mm.Name = "Ck_mm"
        Me.Ck_mm.Size = New System.Drawing.Size(1169, 65)
        Me.Ck_mm.TabIndex = 0
        Me.Ck_mm.Text = "Manuale di Manutenzione "
        Me.Ck_mm.UseVisualStyleBackColor = True
        '
        'Ck_mm_rq_des
        '
        Me.Ck_mm_rq_des.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Ck_mm_rq_des, 2)
        Me.Ck_mm_rq_des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mm_rq_des.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_mm_rq_des.Location = New System.Drawing.Point(64, 141)
        Me.Ck_mm_rq_des.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mm_rq_des.Name = "Ck_mm_rq_des"
        Me.Ck_mm_rq_des.Size = New System.Drawing.Size(520, 41)
        Me.Ck_mm_rq_des.TabIndex = 1
        Me.Ck_mm_rq_des.Text = "Descrizioni"
        Me.Ck_mm_rq_des.UseVisualStyleBackColor = True
        '
        'Ck_mm_in_des
        '
        Me.Ck_mm_in_des.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Ck_mm_in_des, 2)
        Me.Ck_mm_in_des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mm_in_des.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_mm_in_des.Location = New System.Drawing.Point(653, 416)
        Me.Ck_mm_in_des.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mm_in_des.Name = "Ck_mm_in_des"
        Me.Ck_mm_in_des.Size = New System.Drawing.Size(521, 41)
        Me.Ck_mm_in_des.TabIndex = 14
        Me.Ck_mm_in_des.Text = "Descrizioni"
        Me.Ck_mm_in_des.UseVisualStyleBackColor = True
        '
        'Ck_mm_rq_nor
        '
        Me.Ck_mm_rq_nor.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Ck_mm_rq_nor, 2)
        Me.Ck_mm_rq_nor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mm_rq_nor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_mm_rq_nor.Location = New System.Drawing.Point(64, 196)
        Me.Ck_mm_rq_nor.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mm_rq_nor.Name = "Ck_mm_rq_nor"
        Me.Ck_mm_rq_nor.Size = New System.Drawing.Size(520, 41)
        Me.Ck_mm_rq_nor.TabIndex = 13
        Me.Ck_mm_rq_nor.Text = "Normativa"
        Me.Ck_mm_rq_nor.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.ForeColor = System.Drawing.Color.SeaGreen
        Me.Label1.Location = New System.Drawing.Point(5, 79)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(579, 55)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Requisiti"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Label2, 3)
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.ForeColor = System.Drawing.Color.SeaGreen
        Me.Label2.Location = New System.Drawing.Point(594, 79)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(580, 55)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Anomalie"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Ck_mm_co
        '
        Me.Ck_mm_co.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Ck_mm_co, 3)
        Me.Ck_mm_co.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mm_co.ForeColor = System.Drawing.Color.SeaGreen
        Me.Ck_mm_co.Location = New System.Drawing.Point(5, 361)
        Me.Ck_mm_co.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mm_co.Name = "Ck_mm_co"
        Me.Ck_mm_co.Size = New System.Drawing.Size(579, 41)
        Me.Ck_mm_co.TabIndex = 16
        Me.Ck_mm_co.Text = "Controlli"
        Me.Ck_mm_co.UseVisualStyleBackColor = True
        '
        'Ck_mm_in_ut
        '
        Me.Ck_mm_in_ut.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Ck_mm_in_ut, 2)
        Me.Ck_mm_in_ut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mm_in_ut.Location = New System.Drawing.Point(653, 471)
        Me.Ck_mm_in_ut.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mm_in_ut.Name = "Ck_mm_in_ut"
        Me.Ck_mm_in_ut.Size = New System.Drawing.Size(521, 41)
        Me.Ck_mm_in_ut.TabIndex = 17
        Me.Ck_mm_in_ut.Text = "Interventi eseguibili dall'utente"
        Me.Ck_mm_in_ut.UseVisualStyleBackColor = True
        '
        'Ck_mm_in_dit
        '
        Me.Ck_mm_in_dit.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Ck_mm_in_dit, 2)
        Me.Ck_mm_in_dit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mm_in_dit.Location = New System.Drawing.Point(653, 526)
        Me.Ck_mm_in_dit.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mm_in_dit.Name = "Ck_mm_in_dit"
        Me.Ck_mm_in_dit.Size = New System.Drawing.Size(521, 41)
        Me.Ck_mm_in_dit.TabIndex = 18
        Me.Ck_mm_in_dit.Text = "Interventi eseguibili dalle ditte"
        Me.Ck_mm_in_dit.UseVisualStyleBackColor = True
        '
        'Ck_mm_an_des
        '
        Me.Ck_mm_an_des.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Ck_mm_an_des, 2)
        Me.Ck_mm_an_des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mm_an_des.Location = New System.Drawing.Point(653, 141)
        Me.Ck_mm_an_des.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mm_an_des.Name = "Ck_mm_an_des"
        Me.Ck_mm_an_des.Size = New System.Drawing.Size(521, 41)
        Me.Ck_mm_an_des.TabIndex = 19
        Me.Ck_mm_an_des.Text = "Descrizioni"
        Me.Ck_mm_an_des.UseVisualStyleBackColor = True
        '
        'Ck_mm_imm
        '
        Me.Ck_mm_imm.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Ck_mm_imm, 3)
        Me.Ck_mm_imm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mm_imm.ForeColor = System.Drawing.Color.SeaGreen
        Me.Ck_mm_imm.Location = New System.Drawing.Point(594, 251)
        Me.Ck_mm_imm.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mm_imm.Name = "Ck_mm_imm"
        Me.Ck_mm_imm.Size = New System.Drawing.Size(580, 41)
        Me.Ck_mm_imm.TabIndex = 20
        Me.Ck_mm_imm.Text = "Immagini"
        Me.Ck_mm_imm.UseVisualStyleBackColor = True
        '
        'Ck_mm_co_des
        '
        Me.Ck_mm_co_des.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Ck_mm_co_des, 2)
        Me.Ck_mm_co_des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mm_co_des.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_mm_co_des.Location = New System.Drawing.Point(64, 416)
        Me.Ck_mm_co_des.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mm_co_des.Name = "Ck_mm_co_des"
        Me.Ck_mm_co_des.Size = New System.Drawing.Size(520, 41)
        Me.Ck_mm_co_des.TabIndex = 11
        Me.Ck_mm_co_des.Text = "Descrizioni"
        Me.Ck_mm_co_des.UseVisualStyleBackColor = True
        '
        'Ck_mm_co_ut
        '
        Me.Ck_mm_co_ut.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Ck_mm_co_ut, 2)
        Me.Ck_mm_co_ut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mm_co_ut.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_mm_co_ut.Location = New System.Drawing.Point(64, 471)
        Me.Ck_mm_co_ut.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mm_co_ut.Name = "Ck_mm_co_ut"
        Me.Ck_mm_co_ut.Size = New System.Drawing.Size(520, 41)
        Me.Ck_mm_co_ut.TabIndex = 12
        Me.Ck_mm_co_ut.Text = "Controlli eseguibili dall'utente"
        Me.Ck_mm_co_ut.UseVisualStyleBackColor = True
        '
        'Ck_mm_co_dit
        '
        Me.Ck_mm_co_dit.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Ck_mm_co_dit, 2)
        Me.Ck_mm_co_dit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mm_co_dit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Ck_mm_co_dit.Location = New System.Drawing.Point(64, 526)
        Me.Ck_mm_co_dit.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mm_co_dit.Name = "Ck_mm_co_dit"
        Me.Ck_mm_co_dit.Size = New System.Drawing.Size(520, 41)
        Me.Ck_mm_co_dit.TabIndex = 6
        Me.Ck_mm_co_dit.Text = "Controlli eseguibili dalle ditte"
        Me.Ck_mm_co_dit.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Label5, 3)
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.ForeColor = System.Drawing.Color.SeaGreen
        Me.Label5.Location = New System.Drawing.Point(594, 354)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(580, 55)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Interventi"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_mm
        '
        Me.Lab_mm.AutoSize = True
        Me.TLPManMan.SetColumnSpan(Me.Lab_mm, 6)
        Me.Lab_mm.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lab_mm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lab_mm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.1!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_mm.Location = New System.Drawing.Point(5, 574)
        Me.Lab_mm.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Lab_mm.Name = "Lab_mm"
        Me.Lab_mm.Size = New System.Drawing.Size(1169, 84)
        Me.Lab_mm.TabIndex = 22
        Me.Lab_mm.Text = "file stampa_mm"
        Me.Lab_mm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.GhostWhite
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage4.Controls.Add(Me.TLPManUso)
        Me.TabPage4.Location = New System.Drawing.Point(10, 70)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TabPage4.Size = New System.Drawing.Size(1293, 726)
        Me.TabPage4.TabIndex = 2
        Me.TabPage4.Text = "Manuale d'Uso"
        '
        'TLPManUso
        '
        Me.TLPManUso.ColumnCount = 3
        Me.TLPManUso.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TLPManUso.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TLPManUso.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPManUso.Controls.Add(Me.Ck_mu, 0, 0)
        Me.TLPManUso.Controls.Add(Me.Ck_mu_des, 1, 2)
        Me.TLPManUso.Controls.Add(Me.Ck_mu_imm, 0, 3)
        Me.TLPManUso.Controls.Add(Me.Label6, 1, 1)
        Me.TLPManUso.Controls.Add(Me.Lab_mu, 0, 5)
        Me.TLPManUso.Location = New System.Drawing.Point(32, 33)
        Me.TLPManUso.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.TLPManUso.Name = "TLPManUso"
        Me.TLPManUso.RowCount = 6
        Me.TLPManUso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TLPManUso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPManUso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPManUso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPManUso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPManUso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TLPManUso.Size = New System.Drawing.Size(1125, 708)
        Me.TLPManUso.TabIndex = 0
        '
        'Ck_mu
        '
        Me.Ck_mu.AutoSize = True
        Me.TLPManUso.SetColumnSpan(Me.Ck_mu, 3)
        Me.Ck_mu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mu.Location = New System.Drawing.Point(5, 7)
        Me.Ck_mu.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mu.Name = "Ck_mu"
        Me.Ck_mu.Size = New System.Drawing.Size(1115, 65)
        Me.Ck_mu.TabIndex = 0
        Me.Ck_mu.Text = "Manuale d'Uso"
        Me.Ck_mu.UseVisualStyleBackColor = True
        '
        'Ck_mu_des
        '
        Me.Ck_mu_des.AutoSize = True
        Me.TLPManUso.SetColumnSpan(Me.Ck_mu_des, 2)
        Me.Ck_mu_des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mu_des.Location = New System.Drawing.Point(64, 143)
        Me.Ck_mu_des.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mu_des.Name = "Ck_mu_des"
        Me.Ck_mu_des.Size = New System.Drawing.Size(1056, 43)
        Me.Ck_mu_des.TabIndex = 1
        Me.Ck_mu_des.Text = "Descrizioni"
        Me.Ck_mu_des.UseVisualStyleBackColor = True
        '
        'Ck_mu_imm
        '
        Me.Ck_mu_imm.AutoSize = True
        Me.TLPManUso.SetColumnSpan(Me.Ck_mu_imm, 3)
        Me.Ck_mu_imm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ck_mu_imm.Location = New System.Drawing.Point(5, 200)
        Me.Ck_mu_imm.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Ck_mu_imm.Name = "Ck_mu_imm"
        Me.Ck_mu_imm.Size = New System.Drawing.Size(1115, 43)
        Me.Ck_mu_imm.TabIndex = 2
        Me.Ck_mu_imm.Text = "Immagini"
        Me.Ck_mu_imm.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.TLPManUso.SetColumnSpan(Me.Label6, 2)
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.ForeColor = System.Drawing.Color.SeaGreen
        Me.Label6.Location = New System.Drawing.Point(64, 79)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1056, 57)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Anomalie"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_mu
        '
        Me.Lab_mu.AutoSize = True
        Me.TLPManUso.SetColumnSpan(Me.Lab_mu, 3)
        Me.Lab_mu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lab_mu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lab_mu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.1!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_mu.Location = New System.Drawing.Point(5, 629)
        Me.Lab_mu.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Lab_mu.Name = "Lab_mu"
        Me.Lab_mu.Size = New System.Drawing.Size(1115, 79)
        Me.Lab_mu.TabIndex = 4
        Me.Lab_mu.Text = "file stampa_mu"
        Me.Lab_mu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBGo, Me.TSBStop, Me.ToolStripSeparator1, Me.TSBAttiva, Me.TSBDisattiva})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1323, 27)
        Me.ToolStrip1.TabIndex = 0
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
        Me.TSBGo.ToolTipText = "Avvia le stampe"
        '
        'TSBStop
        '
        Me.TSBStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBStop.Image = My.Resources.Resources.stop_ico
        Me.TSBStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBStop.Name = "TSBStop"
        Me.TSBStop.Size = New System.Drawing.Size(24, 24)
        Me.TSBStop.Text = "ToolStripButton2"
        Me.TSBStop.ToolTipText = "Annulla le Stampe"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'TSBAttiva
        '
        Me.TSBAttiva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBAttiva.Image = My.Resources.Resources.espandi
        Me.TSBAttiva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBAttiva.Name = "TSBAttiva"
        Me.TSBAttiva.Size = New System.Drawing.Size(24, 24)
        Me.TSBAttiva.Text = "ToolStripButton3"
        Me.TSBAttiva.ToolTipText = "Attiva Tutto"
        '
        'TSBDisattiva
        '
        Me.TSBDisattiva.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TSBDisattiva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBDisattiva.Image = My.Resources.Resources.comprimi
        Me.TSBDisattiva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBDisattiva.Name = "TSBDisattiva"
        Me.TSBDisattiva.Size = New System.Drawing.Size(24, 24)
        Me.TSBDisattiva.Text = "ToolStripButton4"
        Me.TSBDisattiva.ToolTipText = "Disattiva Tutto"
        '
        'ProgressBarStampe
        '
        Me.ProgressBarStampe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBarStampe.ForeColor = System.Drawing.Color.Yellow
        Me.ProgressBarStampe.Location = New System.Drawing.Point(3, 899)
        Me.ProgressBarStampe.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ProgressBarStampe.Name = "ProgressBarStampe"
        Me.ProgressBarStampe.Size = New System.Drawing.Size(1317, 27)
        Me.ProgressBarStampe.Step = 1
        Me.ProgressBarStampe.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBarStampe.TabIndex = 2
        '
        'Lab_InStampa
        '
        Me.Lab_InStampa.AutoSize = True
        Me.Lab_InStampa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lab_InStampa.Location = New System.Drawing.Point(3, 847)
        Me.Lab_InStampa.Name = "Lab_InStampa"
        Me.Lab_InStampa.Size = New System.Drawing.Size(1317, 50)
        Me.Lab_InStampa.TabIndex = 3
        Me.Lab_InStampa.Text = "in stampa"
        Me.Lab_InStampa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmStampe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1793, 1015)
        Me.Controls.Add(Me.TLPStampe)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStampe"
        Me.Text = "Stampe"
        Me.TLPStampe.ResumeLayout(False)
        Me.TLPStampe.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TLPScelta.ResumeLayout(False)
        Me.TLPScelta.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TLPGenerale.ResumeLayout(False)
        Me.TLPGenerale.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TLPProg.ResumeLayout(False)
        Me.TLPProg.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TLPManMan.ResumeLayout(False)
        Me.TLPManMan.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TLPManUso.ResumeLayout(False)
        Me.TLPManUso.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
