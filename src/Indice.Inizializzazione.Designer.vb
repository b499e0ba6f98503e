Partial Class Indice
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Indice))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSPAddOpera = New System.Windows.Forms.ToolStripButton()
        Me.TSPAddSub = New System.Windows.Forms.ToolStripButton()
        Me.TSPAddCompo = New System.Windows.Forms.ToolStripButton()
        Me.TSPAddScheda = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPSu = New System.Windows.Forms.ToolStripButton()
        Me.TSPGiu = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPEsp = New System.Windows.Forms.ToolStripButton()
        Me.TSPComprimi = New System.Windows.Forms.ToolStripButton()
        Me.TSPCheck = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPStrutt_on = New System.Windows.Forms.ToolStripButton()
        Me.TSPStrutt_off = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPCerca = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPEsci = New System.Windows.Forms.ToolStripButton()
        Me.SplitContOpera = New System.Windows.Forms.SplitContainer()
        Me.TVIndice = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TLPOpera = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStripOperaDown = New System.Windows.Forms.ToolStrip()
        Me.TSPOperaEsci = New System.Windows.Forms.ToolStripButton()
        Me.LabelOperaDes = New System.Windows.Forms.Label()
        Me.TBTitolo = New System.Windows.Forms.TextBox()
        Me.LabelOperaNome = New System.Windows.Forms.Label()
        Me.TSLCar = New System.Windows.Forms.Label()
        Me.RTBOperaDes = New System.Windows.Forms.RichTextBox()
        Me.TLPCompo = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStripCompoDown = New System.Windows.Forms.ToolStrip()
        Me.TSPCompoAdd = New System.Windows.Forms.ToolStripButton()
        Me.TSPCompoDel = New System.Windows.Forms.ToolStripButton()
        Me.TSPCompoImm = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPCompoEsp = New System.Windows.Forms.ToolStripButton()
        Me.TSPCompoComprimi = New System.Windows.Forms.ToolStripButton()
        Me.TSPCompoCheck = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPCompoEsci = New System.Windows.Forms.ToolStripButton()
        Me.LabelCompoNome = New System.Windows.Forms.Label()
        Me.TVCompoI = New System.Windows.Forms.TreeView()
        Me.TSCompoLabel = New System.Windows.Forms.Label()
        Me.SplitContCompo = New System.Windows.Forms.SplitContainer()
        Me.TLPIndice = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelIndice = New System.Windows.Forms.Label()
        Me.TLPBot1 = New System.Windows.Forms.TableLayoutPanel()
        Me.BTNRight1 = New System.Windows.Forms.Button()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.LabelBot1Titolo = New System.Windows.Forms.Label()
        Me.TBBot1Nome = New System.Windows.Forms.TextBox()
        Me.LabelBot1Des = New System.Windows.Forms.Label()
        Me.RTBBot1Des = New System.Windows.Forms.RichTextBox()
        Me.LabelBot1Nome = New System.Windows.Forms.Label()
        Me.SplitContBottoni = New System.Windows.Forms.SplitContainer()
        Me.TLPBot2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RTBBot2Pro = New System.Windows.Forms.RichTextBox()
        Me.RTBBot2Luogo = New System.Windows.Forms.RichTextBox()
        Me.BTNLeft2 = New System.Windows.Forms.Button()
        Me.LabelBot2Nome = New System.Windows.Forms.Label()
        Me.TLPBot3 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelBot3Nome = New System.Windows.Forms.Label()
        Me.LabelBot3Titolo = New System.Windows.Forms.Label()
        Me.LabelBot3Des = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox3ClReq = New System.Windows.Forms.ComboBox()
        Me.BTNRight3 = New System.Windows.Forms.Button()
        Me.BTNReq = New System.Windows.Forms.Button()
        Me.CheckBBot3Man = New System.Windows.Forms.CheckBox()
        Me.RTBBot3Des = New System.Windows.Forms.RichTextBox()
        Me.TBBot3Nome = New System.Windows.Forms.TextBox()
        Me.TLPBot4 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelBot4Nome = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.RTBBot4Prest = New System.Windows.Forms.RichTextBox()
        Me.RTBBot4Liv = New System.Windows.Forms.RichTextBox()
        Me.RTBBot4Norm = New System.Windows.Forms.RichTextBox()
        Me.BTNLeft4 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TLPSchede = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelSchedeNome = New System.Windows.Forms.Label()
        Me.LabelSchedeDes = New System.Windows.Forms.Label()
        Me.LabelSchedeUso = New System.Windows.Forms.Label()
        Me.TBTitoloS = New System.Windows.Forms.TextBox()
        Me.RTBSchedeDes = New System.Windows.Forms.RichTextBox()
        Me.RTBSchedeUso = New System.Windows.Forms.RichTextBox()
        Me.TLPBot5 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelBot5Titolo = New System.Windows.Forms.Label()
        Me.LabelBot5Des = New System.Windows.Forms.Label()
        Me.LabelBot5Pro = New System.Windows.Forms.Label()
        Me.LabelBot5Ditta = New System.Windows.Forms.Label()
        Me.LabelBot5Costo = New System.Windows.Forms.Label()
        Me.LabelBot5Per = New System.Windows.Forms.Label()
        Me.LabelBot5Cad = New System.Windows.Forms.Label()
        Me.LabelBot5Dur = New System.Windows.Forms.Label()
        Me.TBBot5Euro = New System.Windows.Forms.TextBox()
        Me.ComboBox5Pro = New System.Windows.Forms.ComboBox()
        Me.ComboBox5Ditta = New System.Windows.Forms.ComboBox()
        Me.CheckBBot5Utente = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown5Per = New System.Windows.Forms.NumericUpDown()
        Me.ComboBox5Cad = New System.Windows.Forms.ComboBox()
        Me.BTN5Ditte = New System.Windows.Forms.Button()
        Me.BTN5An = New System.Windows.Forms.Button()
        Me.LabelBot5Nome = New System.Windows.Forms.Label()
        Me.BTNRight5 = New System.Windows.Forms.Button()
        Me.NumericUpDown5Dur = New System.Windows.Forms.NumericUpDown()
        Me.TBBot5Nome = New System.Windows.Forms.TextBox()
        Me.RTBBot5Des = New System.Windows.Forms.RichTextBox()
        Me.LabelBot5Sca = New System.Windows.Forms.Label()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.TBBot5Sca = New System.Windows.Forms.TextBox()
        Me.Label5Euro = New System.Windows.Forms.Label()
        Me.TLPBot6 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelBot6Nome = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ListView6An = New System.Windows.Forms.ListView()
        Me.ListView6Req = New System.Windows.Forms.ListView()
        Me.ComboBox6Req = New System.Windows.Forms.ComboBox()
        Me.ComboBox6An = New System.Windows.Forms.ComboBox()
        Me.BTNLeft6 = New System.Windows.Forms.Button()
        Me.BTN6DelReq = New System.Windows.Forms.Button()
        Me.BTN6DelAn = New System.Windows.Forms.Button()
        Me.ToolTipIndice = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContOpera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContOpera.SuspendLayout()
        Me.TLPOpera.SuspendLayout()
        Me.ToolStripOperaDown.SuspendLayout()
        Me.TLPCompo.SuspendLayout()
        Me.ToolStripCompoDown.SuspendLayout()
        CType(Me.SplitContCompo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContCompo.SuspendLayout()
        Me.TLPIndice.SuspendLayout()
        Me.TLPBot1.SuspendLayout()
        CType(Me.SplitContBottoni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContBottoni.SuspendLayout()
        Me.TLPBot2.SuspendLayout()
        Me.TLPBot3.SuspendLayout()
        Me.TLPBot4.SuspendLayout()
        Me.TLPSchede.SuspendLayout()
        Me.TLPBot5.SuspendLayout()
        CType(Me.NumericUpDown5Per, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5Dur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLPBot6.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSPAddOpera, Me.TSPAddSub, Me.TSPAddCompo, Me.TSPAddScheda, Me.ToolStripSeparator2, Me.TSPDel, Me.ToolStripSeparator3, Me.TSPSu, Me.TSPGiu, Me.ToolStripSeparator4, Me.TSPEsp, Me.TSPComprimi, Me.TSPCheck, Me.ToolStripSeparator1, Me.TSPStrutt_on, Me.TSPStrutt_off, Me.ToolStripSeparator5, Me.TSPCerca, Me.ToolStripSeparator6, Me.TSPEsci})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(3009, 48)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSPAddOpera
        '
        Me.TSPAddOpera.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPAddOpera.Image = My.Resources.Resources.fabbricati
        Me.TSPAddOpera.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPAddOpera.Name = "TSPAddOpera"
        Me.TSPAddOpera.Size = New System.Drawing.Size(24, 45)
        Me.TSPAddOpera.Text = "Nuova Opera"
        '
        'TSPAddSub
        '
        Me.TSPAddSub.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPAddSub.Image = My.Resources.Resources.subsistema
        Me.TSPAddSub.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPAddSub.Name = "TSPAddSub"
        Me.TSPAddSub.Size = New System.Drawing.Size(24, 45)
        Me.TSPAddSub.Text = "Nuovo Subsistema"
        '
        'TSPAddCompo
        '
        Me.TSPAddCompo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPAddCompo.Image = My.Resources.Resources.compo
        Me.TSPAddCompo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPAddCompo.Name = "TSPAddCompo"
        Me.TSPAddCompo.Size = New System.Drawing.Size(24, 45)
        Me.TSPAddCompo.Text = "Nuovo Componente"
        '
        'TSPAddScheda
        '
        Me.TSPAddScheda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPAddScheda.Image = My.Resources.Resources.scheda
        Me.TSPAddScheda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPAddScheda.Name = "TSPAddScheda"
        Me.TSPAddScheda.Size = New System.Drawing.Size(24, 45)
        Me.TSPAddScheda.Text = "Nuova Scheda"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 48)
        '
        'TSPDel
        '
        Me.TSPDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPDel.Image = My.Resources.Resources.btndel
        Me.TSPDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPDel.Name = "TSPDel"
        Me.TSPDel.Size = New System.Drawing.Size(24, 45)
        Me.TSPDel.Text = "Cancella"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 48)
        '
        'TSPSu
        '
        Me.TSPSu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPSu.Image = My.Resources.Resources.su_w
        Me.TSPSu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPSu.Name = "TSPSu"
        Me.TSPSu.Size = New System.Drawing.Size(24, 45)
        Me.TSPSu.Text = "Sposta Su"
        '
        'TSPGiu
        '
        Me.TSPGiu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPGiu.Image = My.Resources.Resources.giu_w
        Me.TSPGiu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPGiu.Name = "TSPGiu"
        Me.TSPGiu.Size = New System.Drawing.Size(24, 45)
        Me.TSPGiu.Text = "Sposta Giù"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 48)
        '
        'TSPEsp
        '
        Me.TSPEsp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPEsp.Image = My.Resources.Resources.espandi
        Me.TSPEsp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPEsp.Name = "TSPEsp"
        Me.TSPEsp.Size = New System.Drawing.Size(24, 45)
        Me.TSPEsp.Text = "Espandi"
        '
        'TSPComprimi
        '
        Me.TSPComprimi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPComprimi.Image = My.Resources.Resources.comprimi
        Me.TSPComprimi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPComprimi.Name = "TSPComprimi"
        Me.TSPComprimi.Size = New System.Drawing.Size(24, 45)
        Me.TSPComprimi.Text = "Comprimi"
        '
        'TSPCheck
        '
        Me.TSPCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPCheck.Image = My.Resources.Resources.check
        Me.TSPCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPCheck.Name = "TSPCheck"
        Me.TSPCheck.Size = New System.Drawing.Size(24, 45)
        Me.TSPCheck.Text = "Visualizza Check"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 48)
        '
        'TSPStrutt_on
        '
        Me.TSPStrutt_on.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPStrutt_on.Image = My.Resources.Resources.strutture
        Me.TSPStrutt_on.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPStrutt_on.Name = "TSPStrutt_on"
        Me.TSPStrutt_on.Size = New System.Drawing.Size(24, 45)
        Me.TSPStrutt_on.Text = "Strutturale On/Off"
        Me.TSPStrutt_on.ToolTipText = "Strutturale On"
        '
        'TSPStrutt_off
        '
        Me.TSPStrutt_off.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPStrutt_off.Image = My.Resources.Resources.strutture_no
        Me.TSPStrutt_off.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPStrutt_off.Name = "TSPStrutt_off"
        Me.TSPStrutt_off.Size = New System.Drawing.Size(24, 45)
        Me.TSPStrutt_off.Text = "Strutturale off"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 48)
        '
        'TSPCerca
        '
        Me.TSPCerca.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPCerca.Image = My.Resources.Resources.trova_W
        Me.TSPCerca.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPCerca.Name = "TSPCerca"
        Me.TSPCerca.Size = New System.Drawing.Size(24, 45)
        Me.TSPCerca.Text = "Cerca"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 48)
        '
        'TSPEsci
        '
        Me.TSPEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPEsci.Image = My.Resources.Resources.esci_w
        Me.TSPEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPEsci.Name = "TSPEsci"
        Me.TSPEsci.Size = New System.Drawing.Size(24, 45)
        Me.TSPEsci.Text = "ESCI"
        '
        'SplitContOpera
        '
        Me.SplitContOpera.Location = New System.Drawing.Point(24, 55)
        Me.SplitContOpera.Margin = New System.Windows.Forms.Padding(5)
        Me.SplitContOpera.Name = "SplitContOpera"
        '
        'SplitContOpera.Panel1
        '
        Me.SplitContOpera.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.SplitContOpera.Size = New System.Drawing.Size(331, 234)
        Me.SplitContOpera.SplitterDistance = 130
        Me.SplitContOpera.SplitterWidth = 8
        Me.SplitContOpera.TabIndex = 3
        '
        'TVIndice
        '
        Me.TVIndice.AllowDrop = True
        Me.TVIndice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVIndice.HideSelection = False
        Me.TVIndice.Indent = 19
        Me.TVIndice.Location = New System.Drawing.Point(5, 62)
        Me.TVIndice.Margin = New System.Windows.Forms.Padding(5)
        Me.TVIndice.Name = "TVIndice"
        Me.TVIndice.Size = New System.Drawing.Size(460, 357)
        Me.TVIndice.TabIndex = 4
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "indice.ico")
        Me.ImageList1.Images.SetKeyName(1, "folder_fab.ico")
        Me.ImageList1.Images.SetKeyName(2, "folder_fab.ico")
        Me.ImageList1.Images.SetKeyName(3, "folder_sub.ico")
        Me.ImageList1.Images.SetKeyName(4, "folder_compo.ico")
        Me.ImageList1.Images.SetKeyName(5, "scheda.ico")
        Me.ImageList1.Images.SetKeyName(6, "fabbricati.ico")
        Me.ImageList1.Images.SetKeyName(7, "compo.bmp")
        Me.ImageList1.Images.SetKeyName(8, "folder_libro.ico")
        Me.ImageList1.Images.SetKeyName(9, "libro.ico")
        Me.ImageList1.Images.SetKeyName(10, "folder_pag.ico")
        Me.ImageList1.Images.SetKeyName(11, "pagina.ico")
        Me.ImageList1.Images.SetKeyName(12, "folder_sch.ico")
        '
        'TLPOpera
        '
        Me.TLPOpera.ColumnCount = 1
        Me.TLPOpera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPOpera.Controls.Add(Me.ToolStripOperaDown, 0, 5)
        Me.TLPOpera.Controls.Add(Me.LabelOperaDes, 0, 3)
        Me.TLPOpera.Controls.Add(Me.TBTitolo, 0, 2)
        Me.TLPOpera.Controls.Add(Me.LabelOperaNome, 0, 1)
        Me.TLPOpera.Controls.Add(Me.TSLCar, 0, 0)
        Me.TLPOpera.Controls.Add(Me.RTBOperaDes, 0, 4)
        Me.TLPOpera.Location = New System.Drawing.Point(629, 55)
        Me.TLPOpera.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPOpera.Name = "TLPOpera"
        Me.TLPOpera.RowCount = 6
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPOpera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TLPOpera.Size = New System.Drawing.Size(331, 515)
        Me.TLPOpera.TabIndex = 5
        '
        'ToolStripOperaDown
        '
        Me.ToolStripOperaDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.ToolStripOperaDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripOperaDown.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStripOperaDown.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSPOperaEsci})
        Me.ToolStripOperaDown.Location = New System.Drawing.Point(0, 458)
        Me.ToolStripOperaDown.Name = "ToolStripOperaDown"
        Me.ToolStripOperaDown.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ToolStripOperaDown.Size = New System.Drawing.Size(441, 57)
        Me.ToolStripOperaDown.TabIndex = 5
        Me.ToolStripOperaDown.Text = "ToolStrip2"
        '
        'TSPOperaEsci
        '
        Me.TSPOperaEsci.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TSPOperaEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPOperaEsci.Image = My.Resources.Resources.esci_w
        Me.TSPOperaEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPOperaEsci.Name = "TSPOperaEsci"
        Me.TSPOperaEsci.Size = New System.Drawing.Size(24, 54)
        Me.TSPOperaEsci.Text = "Esci"
        '
        'LabelOperaDes
        '
        Me.LabelOperaDes.AutoSize = True
        Me.LabelOperaDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelOperaDes.Location = New System.Drawing.Point(5, 172)
        Me.LabelOperaDes.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelOperaDes.Name = "LabelOperaDes"
        Me.LabelOperaDes.Size = New System.Drawing.Size(431, 57)
        Me.LabelOperaDes.TabIndex = 2
        Me.LabelOperaDes.Text = "Descrizione"
        Me.LabelOperaDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TBTitolo
        '
        Me.TBTitolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBTitolo.Location = New System.Drawing.Point(5, 117)
        Me.TBTitolo.Margin = New System.Windows.Forms.Padding(5)
        Me.TBTitolo.Name = "TBTitolo"
        Me.TBTitolo.Size = New System.Drawing.Size(431, 38)
        Me.TBTitolo.TabIndex = 3
        '
        'LabelOperaNome
        '
        Me.LabelOperaNome.AutoSize = True
        Me.LabelOperaNome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelOperaNome.Location = New System.Drawing.Point(5, 57)
        Me.LabelOperaNome.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelOperaNome.Name = "LabelOperaNome"
        Me.LabelOperaNome.Size = New System.Drawing.Size(431, 55)
        Me.LabelOperaNome.TabIndex = 1
        Me.LabelOperaNome.Text = "Titolo"
        Me.LabelOperaNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TSLCar
        '
        Me.TSLCar.AutoSize = True
        Me.TSLCar.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TSLCar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TSLCar.ForeColor = System.Drawing.Color.White
        Me.TSLCar.Location = New System.Drawing.Point(5, 0)
        Me.TSLCar.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.TSLCar.Name = "TSLCar"
        Me.TSLCar.Size = New System.Drawing.Size(431, 57)
        Me.TSLCar.TabIndex = 6
        Me.TSLCar.Text = "TLPOpera"
        Me.TSLCar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RTBOperaDes
        '
        Me.RTBOperaDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBOperaDes.Location = New System.Drawing.Point(5, 234)
        Me.RTBOperaDes.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBOperaDes.Name = "RTBOperaDes"
        Me.RTBOperaDes.Size = New System.Drawing.Size(431, 219)
        Me.RTBOperaDes.TabIndex = 7
        Me.RTBOperaDes.Text = ""
        '
        'TLPCompo
        '
        Me.TLPCompo.ColumnCount = 1
        Me.TLPCompo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPCompo.Controls.Add(Me.ToolStripCompoDown, 0, 3)
        Me.TLPCompo.Controls.Add(Me.LabelCompoNome, 0, 1)
        Me.TLPCompo.Controls.Add(Me.TVCompoI, 0, 2)
        Me.TLPCompo.Controls.Add(Me.TSCompoLabel, 0, 0)
        Me.TLPCompo.Location = New System.Drawing.Point(29, 744)
        Me.TLPCompo.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPCompo.Name = "TLPCompo"
        Me.TLPCompo.RowCount = 4
        Me.TLPCompo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPCompo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPCompo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPCompo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPCompo.Size = New System.Drawing.Size(571, 515)
        Me.TLPCompo.TabIndex = 6
        '
        'ToolStripCompoDown
        '
        Me.ToolStripCompoDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.ToolStripCompoDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripCompoDown.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStripCompoDown.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSPCompoAdd, Me.TSPCompoDel, Me.TSPCompoImm, Me.ToolStripSeparator8, Me.TSPCompoEsp, Me.TSPCompoComprimi, Me.TSPCompoCheck, Me.ToolStripSeparator7, Me.TSPCompoEsci})
        Me.ToolStripCompoDown.Location = New System.Drawing.Point(0, 458)
        Me.ToolStripCompoDown.Name = "ToolStripCompoDown"
        Me.ToolStripCompoDown.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ToolStripCompoDown.Size = New System.Drawing.Size(571, 57)
        Me.ToolStripCompoDown.TabIndex = 1
        Me.ToolStripCompoDown.Text = "ToolStrip2"
        '
        'TSPCompoAdd
        '
        Me.TSPCompoAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPCompoAdd.Image = My.Resources.Resources.recadd
        Me.TSPCompoAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPCompoAdd.Name = "TSPCompoAdd"
        Me.TSPCompoAdd.Size = New System.Drawing.Size(24, 54)
        Me.TSPCompoAdd.Text = "Aggiungi"
        '
        'TSPCompoDel
        '
        Me.TSPCompoDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPCompoDel.Image = My.Resources.Resources.btndel
        Me.TSPCompoDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPCompoDel.Name = "TSPCompoDel"
        Me.TSPCompoDel.Size = New System.Drawing.Size(24, 54)
        Me.TSPCompoDel.Text = "Cancella"
        '
        'TSPCompoImm
        '
        Me.TSPCompoImm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPCompoImm.Image = My.Resources.Resources.imma
        Me.TSPCompoImm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPCompoImm.Name = "TSPCompoImm"
        Me.TSPCompoImm.Size = New System.Drawing.Size(24, 54)
        Me.TSPCompoImm.Text = "Immagine"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 57)
        '
        'TSPCompoEsp
        '
        Me.TSPCompoEsp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPCompoEsp.Image = My.Resources.Resources.espandi
        Me.TSPCompoEsp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPCompoEsp.Name = "TSPCompoEsp"
        Me.TSPCompoEsp.Size = New System.Drawing.Size(24, 54)
        Me.TSPCompoEsp.Text = "Espandi"
        '
        'TSPCompoComprimi
        '
        Me.TSPCompoComprimi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPCompoComprimi.Image = My.Resources.Resources.comprimi
        Me.TSPCompoComprimi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPCompoComprimi.Name = "TSPCompoComprimi"
        Me.TSPCompoComprimi.Size = New System.Drawing.Size(24, 54)
        Me.TSPCompoComprimi.Text = "Comprimi"
        '
        'TSPCompoCheck
        '
        Me.TSPCompoCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPCompoCheck.Image = My.Resources.Resources.check
        Me.TSPCompoCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPCompoCheck.Name = "TSPCompoCheck"
        Me.TSPCompoCheck.Size = New System.Drawing.Size(24, 54)
        Me.TSPCompoCheck.Text = "Attiva Check"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 57)
        '
        'TSPCompoEsci
        '
        Me.TSPCompoEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPCompoEsci.Image = My.Resources.Resources.esci_w
        Me.TSPCompoEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPCompoEsci.Name = "TSPCompoEsci"
        Me.TSPCompoEsci.Size = New System.Drawing.Size(24, 54)
        Me.TSPCompoEsci.Text = "Esci"
        '
        'LabelCompoNome
        '
        Me.LabelCompoNome.AutoSize = True
        Me.LabelCompoNome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelCompoNome.Location = New System.Drawing.Point(5, 57)
        Me.LabelCompoNome.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelCompoNome.Name = "LabelCompoNome"
        Me.LabelCompoNome.Size = New System.Drawing.Size(561, 57)
        Me.LabelCompoNome.TabIndex = 2
        Me.LabelCompoNome.Text = "Titolo"
        Me.LabelCompoNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TVCompoI
        '
        Me.TVCompoI.AllowDrop = True
        Me.TVCompoI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVCompoI.Location = New System.Drawing.Point(5, 119)
        Me.TVCompoI.Margin = New System.Windows.Forms.Padding(5)
        Me.TVCompoI.Name = "TVCompoI"
        Me.TVCompoI.Size = New System.Drawing.Size(561, 334)
        Me.TVCompoI.TabIndex = 3
        '
        'TSCompoLabel
        '
        Me.TSCompoLabel.AutoSize = True
        Me.TSCompoLabel.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TSCompoLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TSCompoLabel.ForeColor = System.Drawing.Color.White
        Me.TSCompoLabel.Location = New System.Drawing.Point(5, 0)
        Me.TSCompoLabel.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.TSCompoLabel.Name = "TSCompoLabel"
        Me.TSCompoLabel.Size = New System.Drawing.Size(561, 57)
        Me.TSCompoLabel.TabIndex = 4
        Me.TSCompoLabel.Text = "TLPCompo"
        Me.TSCompoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContCompo
        '
        Me.SplitContCompo.Location = New System.Drawing.Point(24, 358)
        Me.SplitContCompo.Margin = New System.Windows.Forms.Padding(5)
        Me.SplitContCompo.Name = "SplitContCompo"
        '
        'SplitContCompo.Panel1
        '
        Me.SplitContCompo.Size = New System.Drawing.Size(227, 203)
        Me.SplitContCompo.SplitterDistance = 66
        Me.SplitContCompo.SplitterWidth = 8
        Me.SplitContCompo.TabIndex = 7
        '
        'TLPIndice
        '
        Me.TLPIndice.ColumnCount = 1
        Me.TLPIndice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPIndice.Controls.Add(Me.TVIndice, 0, 1)
        Me.TLPIndice.Controls.Add(Me.LabelIndice, 0, 0)
        Me.TLPIndice.Location = New System.Drawing.Point(397, 55)
        Me.TLPIndice.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPIndice.Name = "TLPIndice"
        Me.TLPIndice.RowCount = 2
        Me.TLPIndice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPIndice.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPIndice.Size = New System.Drawing.Size(203, 424)
        Me.TLPIndice.TabIndex = 8
        '
        'LabelIndice
        '
        Me.LabelIndice.AutoSize = True
        Me.LabelIndice.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LabelIndice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelIndice.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIndice.ForeColor = System.Drawing.Color.White
        Me.LabelIndice.Location = New System.Drawing.Point(5, 0)
        Me.LabelIndice.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelIndice.Name = "LabelIndice"
        Me.LabelIndice.Size = New System.Drawing.Size(460, 57)
        Me.LabelIndice.TabIndex = 5
        Me.LabelIndice.Text = "PROGETTO"
        Me.LabelIndice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TLPBot1
        '
        Me.TLPBot1.ColumnCount = 2
        Me.TLPBot1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPBot1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TLPBot1.Controls.Add(Me.BTNRight1, 1, 1)
        Me.TLPBot1.Controls.Add(Me.LabelBot1Titolo, 0, 2)
        Me.TLPBot1.Controls.Add(Me.TBBot1Nome, 0, 3)
        Me.TLPBot1.Controls.Add(Me.LabelBot1Des, 0, 4)
        Me.TLPBot1.Controls.Add(Me.RTBBot1Des, 0, 5)
        Me.TLPBot1.Controls.Add(Me.LabelBot1Nome, 0, 1)
        Me.TLPBot1.Location = New System.Drawing.Point(1021, 55)
        Me.TLPBot1.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPBot1.Name = "TLPBot1"
        Me.TLPBot1.RowCount = 7
        Me.TLPBot1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TLPBot1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPBot1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot1.Size = New System.Drawing.Size(328, 506)
        Me.TLPBot1.TabIndex = 9
        '
        'BTNRight1
        '
        Me.BTNRight1.AutoSize = True
        Me.BTNRight1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.BTNRight1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BTNRight1.ImageIndex = 4
        Me.BTNRight1.ImageList = Me.ImageList2
        Me.BTNRight1.Location = New System.Drawing.Point(259, 57)
        Me.BTNRight1.Margin = New System.Windows.Forms.Padding(0)
        Me.BTNRight1.Name = "BTNRight1"
        Me.BTNRight1.Size = New System.Drawing.Size(69, 67)
        Me.BTNRight1.TabIndex = 4
        Me.BTNRight1.UseVisualStyleBackColor = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "controlli.ico")
        Me.ImageList2.Images.SetKeyName(1, "requisiti.ico")
        Me.ImageList2.Images.SetKeyName(2, "ditte.ico")
        Me.ImageList2.Images.SetKeyName(3, "btndel.ico")
        Me.ImageList2.Images.SetKeyName(4, "btndx.ico")
        Me.ImageList2.Images.SetKeyName(5, "btnsx.ico")
        '
        'LabelBot1Titolo
        '
        Me.LabelBot1Titolo.AutoSize = True
        Me.TLPBot1.SetColumnSpan(Me.LabelBot1Titolo, 2)
        Me.LabelBot1Titolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot1Titolo.Location = New System.Drawing.Point(5, 124)
        Me.LabelBot1Titolo.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot1Titolo.Name = "LabelBot1Titolo"
        Me.LabelBot1Titolo.Size = New System.Drawing.Size(318, 57)
        Me.LabelBot1Titolo.TabIndex = 1
        Me.LabelBot1Titolo.Text = "Titolo"
        Me.LabelBot1Titolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TBBot1Nome
        '
        Me.TLPBot1.SetColumnSpan(Me.TBBot1Nome, 2)
        Me.TBBot1Nome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBBot1Nome.Location = New System.Drawing.Point(5, 186)
        Me.TBBot1Nome.Margin = New System.Windows.Forms.Padding(5)
        Me.TBBot1Nome.Name = "TBBot1Nome"
        Me.TBBot1Nome.Size = New System.Drawing.Size(318, 38)
        Me.TBBot1Nome.TabIndex = 3
        '
        'LabelBot1Des
        '
        Me.LabelBot1Des.AutoSize = True
        Me.TLPBot1.SetColumnSpan(Me.LabelBot1Des, 2)
        Me.LabelBot1Des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot1Des.Location = New System.Drawing.Point(5, 238)
        Me.LabelBot1Des.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot1Des.Name = "LabelBot1Des"
        Me.LabelBot1Des.Size = New System.Drawing.Size(318, 57)
        Me.LabelBot1Des.TabIndex = 2
        Me.LabelBot1Des.Text = "Descrizione"
        Me.LabelBot1Des.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RTBBot1Des
        '
        Me.TLPBot1.SetColumnSpan(Me.RTBBot1Des, 2)
        Me.RTBBot1Des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBBot1Des.Location = New System.Drawing.Point(5, 300)
        Me.RTBBot1Des.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBBot1Des.Name = "RTBBot1Des"
        Me.RTBBot1Des.Size = New System.Drawing.Size(318, 144)
        Me.RTBBot1Des.TabIndex = 0
        Me.RTBBot1Des.Text = ""
        '
        'LabelBot1Nome
        '
        Me.LabelBot1Nome.AutoSize = True
        Me.LabelBot1Nome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot1Nome.Location = New System.Drawing.Point(5, 57)
        Me.LabelBot1Nome.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot1Nome.Name = "LabelBot1Nome"
        Me.LabelBot1Nome.Size = New System.Drawing.Size(249, 67)
        Me.LabelBot1Nome.TabIndex = 5
        Me.LabelBot1Nome.Text = "NomeTitolo"
        Me.LabelBot1Nome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContBottoni
        '
        Me.SplitContBottoni.Location = New System.Drawing.Point(24, 591)
        Me.SplitContBottoni.Margin = New System.Windows.Forms.Padding(5)
        Me.SplitContBottoni.Name = "SplitContBottoni"
        '
        'SplitContBottoni.Panel1
        '
        Me.SplitContBottoni.Size = New System.Drawing.Size(227, 129)
        Me.SplitContBottoni.SplitterDistance = 66
        Me.SplitContBottoni.SplitterWidth = 8
        Me.SplitContBottoni.TabIndex = 10
        '
        'TLPBot2
        '
        Me.TLPBot2.ColumnCount = 2
        Me.TLPBot2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPBot2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TLPBot2.Controls.Add(Me.Label1, 0, 2)
        Me.TLPBot2.Controls.Add(Me.Label2, 0, 4)
        Me.TLPBot2.Controls.Add(Me.RTBBot2Pro, 0, 3)
        Me.TLPBot2.Controls.Add(Me.RTBBot2Luogo, 0, 5)
        Me.TLPBot2.Controls.Add(Me.BTNLeft2, 1, 1)
        Me.TLPBot2.Controls.Add(Me.LabelBot2Nome, 0, 1)
        Me.TLPBot2.Location = New System.Drawing.Point(1016, 572)
        Me.TLPBot2.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPBot2.Name = "TLPBot2"
        Me.TLPBot2.RowCount = 7
        Me.TLPBot2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TLPBot2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPBot2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPBot2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot2.Size = New System.Drawing.Size(325, 506)
        Me.TLPBot2.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.TLPBot2.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(5, 124)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(315, 57)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "N° Progetto/Repertorio"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.TLPBot2.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(5, 286)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(315, 57)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Luogo Deposito Progetto"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RTBBot2Pro
        '
        Me.TLPBot2.SetColumnSpan(Me.RTBBot2Pro, 2)
        Me.RTBBot2Pro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBBot2Pro.Location = New System.Drawing.Point(5, 186)
        Me.RTBBot2Pro.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBBot2Pro.Name = "RTBBot2Pro"
        Me.RTBBot2Pro.Size = New System.Drawing.Size(315, 95)
        Me.RTBBot2Pro.TabIndex = 3
        Me.RTBBot2Pro.Text = ""
        '
        'RTBBot2Luogo
        '
        Me.TLPBot2.SetColumnSpan(Me.RTBBot2Luogo, 2)
        Me.RTBBot2Luogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBBot2Luogo.Location = New System.Drawing.Point(5, 348)
        Me.RTBBot2Luogo.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBBot2Luogo.Name = "RTBBot2Luogo"
        Me.RTBBot2Luogo.Size = New System.Drawing.Size(315, 95)
        Me.RTBBot2Luogo.TabIndex = 4
        Me.RTBBot2Luogo.Text = ""
        '
        'BTNLeft2
        '
        Me.BTNLeft2.AutoSize = True
        Me.BTNLeft2.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.BTNLeft2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BTNLeft2.ImageIndex = 5
        Me.BTNLeft2.ImageList = Me.ImageList2
        Me.BTNLeft2.Location = New System.Drawing.Point(256, 57)
        Me.BTNLeft2.Margin = New System.Windows.Forms.Padding(0)
        Me.BTNLeft2.Name = "BTNLeft2"
        Me.BTNLeft2.Size = New System.Drawing.Size(69, 67)
        Me.BTNLeft2.TabIndex = 0
        Me.BTNLeft2.UseVisualStyleBackColor = False
        '
        'LabelBot2Nome
        '
        Me.LabelBot2Nome.AutoSize = True
        Me.LabelBot2Nome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot2Nome.Location = New System.Drawing.Point(5, 57)
        Me.LabelBot2Nome.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot2Nome.Name = "LabelBot2Nome"
        Me.LabelBot2Nome.Size = New System.Drawing.Size(246, 67)
        Me.LabelBot2Nome.TabIndex = 5
        Me.LabelBot2Nome.Text = "NomeTitolo"
        Me.LabelBot2Nome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TLPBot3
        '
        Me.TLPBot3.ColumnCount = 2
        Me.TLPBot3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPBot3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TLPBot3.Controls.Add(Me.LabelBot3Nome, 0, 1)
        Me.TLPBot3.Controls.Add(Me.LabelBot3Titolo, 0, 2)
        Me.TLPBot3.Controls.Add(Me.LabelBot3Des, 0, 4)
        Me.TLPBot3.Controls.Add(Me.Label6, 0, 6)
        Me.TLPBot3.Controls.Add(Me.ComboBox3ClReq, 0, 7)
        Me.TLPBot3.Controls.Add(Me.BTNRight3, 1, 1)
        Me.TLPBot3.Controls.Add(Me.BTNReq, 1, 7)
        Me.TLPBot3.Controls.Add(Me.CheckBBot3Man, 0, 8)
        Me.TLPBot3.Controls.Add(Me.RTBBot3Des, 0, 5)
        Me.TLPBot3.Controls.Add(Me.TBBot3Nome, 0, 3)
        Me.TLPBot3.Location = New System.Drawing.Point(1373, 55)
        Me.TLPBot3.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPBot3.Name = "TLPBot3"
        Me.TLPBot3.RowCount = 10
        Me.TLPBot3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TLPBot3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPBot3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TLPBot3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot3.Size = New System.Drawing.Size(325, 668)
        Me.TLPBot3.TabIndex = 12
        '
        'LabelBot3Nome
        '
        Me.LabelBot3Nome.AutoSize = True
        Me.LabelBot3Nome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot3Nome.Location = New System.Drawing.Point(5, 57)
        Me.LabelBot3Nome.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot3Nome.Name = "LabelBot3Nome"
        Me.LabelBot3Nome.Size = New System.Drawing.Size(246, 67)
        Me.LabelBot3Nome.TabIndex = 0
        Me.LabelBot3Nome.Text = "NomeTitolo"
        Me.LabelBot3Nome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelBot3Titolo
        '
        Me.LabelBot3Titolo.AutoSize = True
        Me.TLPBot3.SetColumnSpan(Me.LabelBot3Titolo, 2)
        Me.LabelBot3Titolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot3Titolo.Location = New System.Drawing.Point(5, 124)
        Me.LabelBot3Titolo.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot3Titolo.Name = "LabelBot3Titolo"
        Me.LabelBot3Titolo.Size = New System.Drawing.Size(315, 57)
        Me.LabelBot3Titolo.TabIndex = 1
        Me.LabelBot3Titolo.Text = "Titolo"
        Me.LabelBot3Titolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelBot3Des
        '
        Me.LabelBot3Des.AutoSize = True
        Me.TLPBot3.SetColumnSpan(Me.LabelBot3Des, 2)
        Me.LabelBot3Des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot3Des.Location = New System.Drawing.Point(5, 238)
        Me.LabelBot3Des.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot3Des.Name = "LabelBot3Des"
        Me.LabelBot3Des.Size = New System.Drawing.Size(315, 57)
        Me.LabelBot3Des.TabIndex = 2
        Me.LabelBot3Des.Text = "Descrizione"
        Me.LabelBot3Des.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.TLPBot3.SetColumnSpan(Me.Label6, 2)
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(5, 430)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(315, 57)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Classe Requisito"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox3ClReq
        '
        Me.ComboBox3ClReq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox3ClReq.FormattingEnabled = True
        Me.ComboBox3ClReq.Location = New System.Drawing.Point(5, 492)
        Me.ComboBox3ClReq.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox3ClReq.Name = "ComboBox3ClReq"
        Me.ComboBox3ClReq.Size = New System.Drawing.Size(246, 39)
        Me.ComboBox3ClReq.TabIndex = 4
        '
        'BTNRight3
        '
        Me.BTNRight3.AutoSize = True
        Me.BTNRight3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BTNRight3.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.BTNRight3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BTNRight3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BTNRight3.ImageIndex = 4
        Me.BTNRight3.ImageList = Me.ImageList2
        Me.BTNRight3.Location = New System.Drawing.Point(256, 57)
        Me.BTNRight3.Margin = New System.Windows.Forms.Padding(0)
        Me.BTNRight3.Name = "BTNRight3"
        Me.BTNRight3.Size = New System.Drawing.Size(69, 67)
        Me.BTNRight3.TabIndex = 5
        Me.BTNRight3.UseVisualStyleBackColor = False
        '
        'BTNReq
        '
        Me.BTNReq.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BTNReq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BTNReq.ImageIndex = 1
        Me.BTNReq.ImageList = Me.ImageList2
        Me.BTNReq.Location = New System.Drawing.Point(261, 492)
        Me.BTNReq.Margin = New System.Windows.Forms.Padding(5)
        Me.BTNReq.Name = "BTNReq"
        Me.BTNReq.Size = New System.Drawing.Size(59, 57)
        Me.BTNReq.TabIndex = 6
        Me.BTNReq.Tag = "Apri Classe Requisiti"
        Me.BTNReq.UseVisualStyleBackColor = True
        '
        'CheckBBot3Man
        '
        Me.CheckBBot3Man.AutoSize = True
        Me.TLPBot3.SetColumnSpan(Me.CheckBBot3Man, 2)
        Me.CheckBBot3Man.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBBot3Man.Location = New System.Drawing.Point(5, 559)
        Me.CheckBBot3Man.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBBot3Man.Name = "CheckBBot3Man"
        Me.TLPBot3.SetRowSpan(Me.CheckBBot3Man, 2)
        Me.CheckBBot3Man.Size = New System.Drawing.Size(315, 104)
        Me.CheckBBot3Man.TabIndex = 7
        Me.CheckBBot3Man.Text = "Manutenzione"
        Me.CheckBBot3Man.UseVisualStyleBackColor = True
        '
        'RTBBot3Des
        '
        Me.TLPBot3.SetColumnSpan(Me.RTBBot3Des, 2)
        Me.RTBBot3Des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBBot3Des.Location = New System.Drawing.Point(5, 300)
        Me.RTBBot3Des.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBBot3Des.Name = "RTBBot3Des"
        Me.RTBBot3Des.Size = New System.Drawing.Size(315, 125)
        Me.RTBBot3Des.TabIndex = 8
        Me.RTBBot3Des.Text = ""
        '
        'TBBot3Nome
        '
        Me.TLPBot3.SetColumnSpan(Me.TBBot3Nome, 2)
        Me.TBBot3Nome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBBot3Nome.Location = New System.Drawing.Point(5, 186)
        Me.TBBot3Nome.Margin = New System.Windows.Forms.Padding(5)
        Me.TBBot3Nome.Name = "TBBot3Nome"
        Me.TBBot3Nome.Size = New System.Drawing.Size(315, 38)
        Me.TBBot3Nome.TabIndex = 9
        '
        'TLPBot4
        '
        Me.TLPBot4.ColumnCount = 2
        Me.TLPBot4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPBot4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TLPBot4.Controls.Add(Me.LabelBot4Nome, 0, 1)
        Me.TLPBot4.Controls.Add(Me.Label7, 0, 2)
        Me.TLPBot4.Controls.Add(Me.Label9, 0, 6)
        Me.TLPBot4.Controls.Add(Me.RTBBot4Prest, 0, 3)
        Me.TLPBot4.Controls.Add(Me.RTBBot4Liv, 0, 5)
        Me.TLPBot4.Controls.Add(Me.RTBBot4Norm, 0, 7)
        Me.TLPBot4.Controls.Add(Me.BTNLeft4, 1, 1)
        Me.TLPBot4.Controls.Add(Me.Label8, 0, 4)
        Me.TLPBot4.Location = New System.Drawing.Point(1736, 55)
        Me.TLPBot4.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPBot4.Name = "TLPBot4"
        Me.TLPBot4.RowCount = 9
        Me.TLPBot4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TLPBot4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TLPBot4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TLPBot4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TLPBot4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot4.Size = New System.Drawing.Size(323, 665)
        Me.TLPBot4.TabIndex = 13
        '
        'LabelBot4Nome
        '
        Me.LabelBot4Nome.AutoSize = True
        Me.LabelBot4Nome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot4Nome.Location = New System.Drawing.Point(5, 57)
        Me.LabelBot4Nome.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot4Nome.Name = "LabelBot4Nome"
        Me.LabelBot4Nome.Size = New System.Drawing.Size(244, 67)
        Me.LabelBot4Nome.TabIndex = 0
        Me.LabelBot4Nome.Text = "NomeTitolo"
        Me.LabelBot4Nome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.TLPBot4.SetColumnSpan(Me.Label7, 2)
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(5, 124)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(313, 57)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Prestazioni"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.TLPBot4.SetColumnSpan(Me.Label9, 2)
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(5, 446)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(313, 57)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Normativa"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RTBBot4Prest
        '
        Me.TLPBot4.SetColumnSpan(Me.RTBBot4Prest, 2)
        Me.RTBBot4Prest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBBot4Prest.Location = New System.Drawing.Point(5, 186)
        Me.RTBBot4Prest.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBBot4Prest.Name = "RTBBot4Prest"
        Me.RTBBot4Prest.Size = New System.Drawing.Size(313, 94)
        Me.RTBBot4Prest.TabIndex = 4
        Me.RTBBot4Prest.Text = ""
        '
        'RTBBot4Liv
        '
        Me.TLPBot4.SetColumnSpan(Me.RTBBot4Liv, 2)
        Me.RTBBot4Liv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBBot4Liv.Location = New System.Drawing.Point(5, 347)
        Me.RTBBot4Liv.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBBot4Liv.Name = "RTBBot4Liv"
        Me.RTBBot4Liv.Size = New System.Drawing.Size(313, 94)
        Me.RTBBot4Liv.TabIndex = 5
        Me.RTBBot4Liv.Text = ""
        '
        'RTBBot4Norm
        '
        Me.TLPBot4.SetColumnSpan(Me.RTBBot4Norm, 2)
        Me.RTBBot4Norm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBBot4Norm.Location = New System.Drawing.Point(5, 508)
        Me.RTBBot4Norm.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBBot4Norm.Name = "RTBBot4Norm"
        Me.RTBBot4Norm.Size = New System.Drawing.Size(313, 94)
        Me.RTBBot4Norm.TabIndex = 6
        Me.RTBBot4Norm.Text = ""
        '
        'BTNLeft4
        '
        Me.BTNLeft4.AutoSize = True
        Me.BTNLeft4.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.BTNLeft4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BTNLeft4.ImageIndex = 5
        Me.BTNLeft4.ImageList = Me.ImageList2
        Me.BTNLeft4.Location = New System.Drawing.Point(254, 57)
        Me.BTNLeft4.Margin = New System.Windows.Forms.Padding(0)
        Me.BTNLeft4.Name = "BTNLeft4"
        Me.BTNLeft4.Size = New System.Drawing.Size(69, 67)
        Me.BTNLeft4.TabIndex = 7
        Me.BTNLeft4.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.TLPBot4.SetColumnSpan(Me.Label8, 2)
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(5, 285)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(313, 57)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Livelli Minimi Prestazionali"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TLPSchede
        '
        Me.TLPSchede.ColumnCount = 1
        Me.TLPSchede.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPSchede.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLPSchede.Controls.Add(Me.LabelSchedeNome, 0, 1)
        Me.TLPSchede.Controls.Add(Me.LabelSchedeDes, 0, 3)
        Me.TLPSchede.Controls.Add(Me.LabelSchedeUso, 0, 5)
        Me.TLPSchede.Controls.Add(Me.TBTitoloS, 0, 2)
        Me.TLPSchede.Controls.Add(Me.RTBSchedeDes, 0, 4)
        Me.TLPSchede.Controls.Add(Me.RTBSchedeUso, 0, 6)
        Me.TLPSchede.Location = New System.Drawing.Point(672, 572)
        Me.TLPSchede.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPSchede.Name = "TLPSchede"
        Me.TLPSchede.RowCount = 8
        Me.TLPSchede.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSchede.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSchede.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSchede.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSchede.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPSchede.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSchede.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPSchede.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSchede.Size = New System.Drawing.Size(317, 494)
        Me.TLPSchede.TabIndex = 14
        '
        'LabelSchedeNome
        '
        Me.LabelSchedeNome.AutoSize = True
        Me.LabelSchedeNome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSchedeNome.Location = New System.Drawing.Point(5, 57)
        Me.LabelSchedeNome.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelSchedeNome.Name = "LabelSchedeNome"
        Me.LabelSchedeNome.Size = New System.Drawing.Size(796, 57)
        Me.LabelSchedeNome.TabIndex = 1
        Me.LabelSchedeNome.Text = "Titolo"
        Me.LabelSchedeNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSchedeDes
        '
        Me.LabelSchedeDes.AutoSize = True
        Me.LabelSchedeDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSchedeDes.Location = New System.Drawing.Point(5, 171)
        Me.LabelSchedeDes.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelSchedeDes.Name = "LabelSchedeDes"
        Me.LabelSchedeDes.Size = New System.Drawing.Size(796, 57)
        Me.LabelSchedeDes.TabIndex = 2
        Me.LabelSchedeDes.Text = "Descrizione"
        Me.LabelSchedeDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSchedeUso
        '
        Me.LabelSchedeUso.AutoSize = True
        Me.LabelSchedeUso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSchedeUso.Location = New System.Drawing.Point(5, 304)
        Me.LabelSchedeUso.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelSchedeUso.Name = "LabelSchedeUso"
        Me.LabelSchedeUso.Size = New System.Drawing.Size(796, 57)
        Me.LabelSchedeUso.TabIndex = 3
        Me.LabelSchedeUso.Text = "Modalità d'uso corretto"
        Me.LabelSchedeUso.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TBTitoloS
        '
        Me.TBTitoloS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBTitoloS.Location = New System.Drawing.Point(5, 119)
        Me.TBTitoloS.Margin = New System.Windows.Forms.Padding(5)
        Me.TBTitoloS.Name = "TBTitoloS"
        Me.TBTitoloS.Size = New System.Drawing.Size(796, 38)
        Me.TBTitoloS.TabIndex = 7
        '
        'RTBSchedeDes
        '
        Me.RTBSchedeDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBSchedeDes.Location = New System.Drawing.Point(5, 233)
        Me.RTBSchedeDes.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBSchedeDes.Name = "RTBSchedeDes"
        Me.RTBSchedeDes.Size = New System.Drawing.Size(796, 66)
        Me.RTBSchedeDes.TabIndex = 4
        Me.RTBSchedeDes.Text = ""
        '
        'RTBSchedeUso
        '
        Me.RTBSchedeUso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBSchedeUso.Location = New System.Drawing.Point(5, 366)
        Me.RTBSchedeUso.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBSchedeUso.Name = "RTBSchedeUso"
        Me.RTBSchedeUso.Size = New System.Drawing.Size(796, 66)
        Me.RTBSchedeUso.TabIndex = 5
        Me.RTBSchedeUso.Text = ""
        '
        'TLPBot5
        '
        Me.TLPBot5.ColumnCount = 5
        Me.TLPBot5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
        Me.TLPBot5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPBot5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
        Me.TLPBot5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPBot5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TLPBot5.Controls.Add(Me.LabelBot5Titolo, 0, 2)
        Me.TLPBot5.Controls.Add(Me.LabelBot5Des, 0, 4)
        Me.TLPBot5.Controls.Add(Me.LabelBot5Pro, 0, 6)
        Me.TLPBot5.Controls.Add(Me.LabelBot5Ditta, 0, 9)
        Me.TLPBot5.Controls.Add(Me.LabelBot5Costo, 0, 11)
        Me.TLPBot5.Controls.Add(Me.LabelBot5Per, 0, 12)
        Me.TLPBot5.Controls.Add(Me.LabelBot5Cad, 1, 12)
        Me.TLPBot5.Controls.Add(Me.LabelBot5Dur, 2, 12)
        Me.TLPBot5.Controls.Add(Me.TBBot5Euro, 3, 11)
        Me.TLPBot5.Controls.Add(Me.ComboBox5Pro, 0, 7)
        Me.TLPBot5.Controls.Add(Me.ComboBox5Ditta, 0, 10)
        Me.TLPBot5.Controls.Add(Me.CheckBBot5Utente, 0, 8)
        Me.TLPBot5.Controls.Add(Me.NumericUpDown5Per, 0, 13)
        Me.TLPBot5.Controls.Add(Me.ComboBox5Cad, 1, 13)
        Me.TLPBot5.Controls.Add(Me.BTN5Ditte, 4, 10)
        Me.TLPBot5.Controls.Add(Me.BTN5An, 4, 7)
        Me.TLPBot5.Controls.Add(Me.LabelBot5Nome, 0, 1)
        Me.TLPBot5.Controls.Add(Me.BTNRight5, 4, 1)
        Me.TLPBot5.Controls.Add(Me.NumericUpDown5Dur, 2, 13)
        Me.TLPBot5.Controls.Add(Me.TBBot5Nome, 0, 3)
        Me.TLPBot5.Controls.Add(Me.RTBBot5Des, 0, 5)
        Me.TLPBot5.Controls.Add(Me.LabelBot5Sca, 3, 12)
        Me.TLPBot5.Controls.Add(Me.DateTimePicker5, 4, 13)
        Me.TLPBot5.Controls.Add(Me.TBBot5Sca, 3, 13)
        Me.TLPBot5.Controls.Add(Me.Label5Euro, 2, 11)
        Me.TLPBot5.Location = New System.Drawing.Point(2099, 55)
        Me.TLPBot5.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPBot5.Name = "TLPBot5"
        Me.TLPBot5.RowCount = 15
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TLPBot5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot5.Size = New System.Drawing.Size(843, 1023)
        Me.TLPBot5.TabIndex = 15
        '
        'LabelBot5Titolo
        '
        Me.LabelBot5Titolo.AutoSize = True
        Me.TLPBot5.SetColumnSpan(Me.LabelBot5Titolo, 4)
        Me.LabelBot5Titolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot5Titolo.Location = New System.Drawing.Point(5, 124)
        Me.LabelBot5Titolo.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot5Titolo.Name = "LabelBot5Titolo"
        Me.LabelBot5Titolo.Size = New System.Drawing.Size(758, 57)
        Me.LabelBot5Titolo.TabIndex = 0
        Me.LabelBot5Titolo.Text = "Titolo"
        Me.LabelBot5Titolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelBot5Des
        '
        Me.LabelBot5Des.AutoSize = True
        Me.TLPBot5.SetColumnSpan(Me.LabelBot5Des, 5)
        Me.LabelBot5Des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot5Des.Location = New System.Drawing.Point(5, 238)
        Me.LabelBot5Des.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot5Des.Name = "LabelBot5Des"
        Me.LabelBot5Des.Size = New System.Drawing.Size(833, 57)
        Me.LabelBot5Des.TabIndex = 1
        Me.LabelBot5Des.Text = "Descrizione"
        Me.LabelBot5Des.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelBot5Pro
        '
        Me.LabelBot5Pro.AutoSize = True
        Me.TLPBot5.SetColumnSpan(Me.LabelBot5Pro, 5)
        Me.LabelBot5Pro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot5Pro.Location = New System.Drawing.Point(5, 487)
        Me.LabelBot5Pro.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot5Pro.Name = "LabelBot5Pro"
        Me.LabelBot5Pro.Size = New System.Drawing.Size(833, 57)
        Me.LabelBot5Pro.TabIndex = 2
        Me.LabelBot5Pro.Text = "Procedura"
        Me.LabelBot5Pro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelBot5Ditta
        '
        Me.LabelBot5Ditta.AutoSize = True
        Me.TLPBot5.SetColumnSpan(Me.LabelBot5Ditta, 5)
        Me.LabelBot5Ditta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot5Ditta.Location = New System.Drawing.Point(5, 668)
        Me.LabelBot5Ditta.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot5Ditta.Name = "LabelBot5Ditta"
        Me.LabelBot5Ditta.Size = New System.Drawing.Size(833, 57)
        Me.LabelBot5Ditta.TabIndex = 3
        Me.LabelBot5Ditta.Text = "Tipologia Ditta"
        Me.LabelBot5Ditta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelBot5Costo
        '
        Me.LabelBot5Costo.AutoSize = True
        Me.TLPBot5.SetColumnSpan(Me.LabelBot5Costo, 2)
        Me.LabelBot5Costo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot5Costo.Location = New System.Drawing.Point(5, 792)
        Me.LabelBot5Costo.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot5Costo.Name = "LabelBot5Costo"
        Me.LabelBot5Costo.Size = New System.Drawing.Size(374, 57)
        Me.LabelBot5Costo.TabIndex = 4
        Me.LabelBot5Costo.Text = "Costo Totale del Controllo"
        Me.LabelBot5Costo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelBot5Per
        '
        Me.LabelBot5Per.AutoSize = True
        Me.LabelBot5Per.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot5Per.Location = New System.Drawing.Point(5, 849)
        Me.LabelBot5Per.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot5Per.Name = "LabelBot5Per"
        Me.LabelBot5Per.Size = New System.Drawing.Size(150, 62)
        Me.LabelBot5Per.TabIndex = 5
        Me.LabelBot5Per.Text = "Periodicità"
        Me.LabelBot5Per.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelBot5Cad
        '
        Me.LabelBot5Cad.AutoSize = True
        Me.LabelBot5Cad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot5Cad.Location = New System.Drawing.Point(165, 849)
        Me.LabelBot5Cad.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot5Cad.Name = "LabelBot5Cad"
        Me.LabelBot5Cad.Size = New System.Drawing.Size(214, 62)
        Me.LabelBot5Cad.TabIndex = 6
        Me.LabelBot5Cad.Text = "Cadenza"
        Me.LabelBot5Cad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelBot5Dur
        '
        Me.LabelBot5Dur.AutoSize = True
        Me.LabelBot5Dur.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot5Dur.Location = New System.Drawing.Point(389, 849)
        Me.LabelBot5Dur.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot5Dur.Name = "LabelBot5Dur"
        Me.LabelBot5Dur.Size = New System.Drawing.Size(150, 62)
        Me.LabelBot5Dur.TabIndex = 7
        Me.LabelBot5Dur.Text = "Durata(gg)"
        Me.LabelBot5Dur.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TBBot5Euro
        '
        Me.TLPBot5.SetColumnSpan(Me.TBBot5Euro, 2)
        Me.TBBot5Euro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBBot5Euro.Location = New System.Drawing.Point(549, 797)
        Me.TBBot5Euro.Margin = New System.Windows.Forms.Padding(5)
        Me.TBBot5Euro.Name = "TBBot5Euro"
        Me.TBBot5Euro.Size = New System.Drawing.Size(289, 38)
        Me.TBBot5Euro.TabIndex = 10
        Me.TBBot5Euro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ComboBox5Pro
        '
        Me.TLPBot5.SetColumnSpan(Me.ComboBox5Pro, 4)
        Me.ComboBox5Pro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox5Pro.FormattingEnabled = True
        Me.ComboBox5Pro.Location = New System.Drawing.Point(5, 549)
        Me.ComboBox5Pro.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox5Pro.Name = "ComboBox5Pro"
        Me.ComboBox5Pro.Size = New System.Drawing.Size(758, 39)
        Me.ComboBox5Pro.TabIndex = 15
        '
        'ComboBox5Ditta
        '
        Me.TLPBot5.SetColumnSpan(Me.ComboBox5Ditta, 4)
        Me.ComboBox5Ditta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox5Ditta.FormattingEnabled = True
        Me.ComboBox5Ditta.Location = New System.Drawing.Point(5, 730)
        Me.ComboBox5Ditta.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox5Ditta.Name = "ComboBox5Ditta"
        Me.ComboBox5Ditta.Size = New System.Drawing.Size(758, 39)
        Me.ComboBox5Ditta.TabIndex = 16
        '
        'CheckBBot5Utente
        '
        Me.CheckBBot5Utente.AutoSize = True
        Me.CheckBBot5Utente.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TLPBot5.SetColumnSpan(Me.CheckBBot5Utente, 5)
        Me.CheckBBot5Utente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBBot5Utente.Location = New System.Drawing.Point(5, 616)
        Me.CheckBBot5Utente.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBBot5Utente.Name = "CheckBBot5Utente"
        Me.CheckBBot5Utente.Size = New System.Drawing.Size(833, 47)
        Me.CheckBBot5Utente.TabIndex = 17
        Me.CheckBBot5Utente.Text = "Controllo eseguibile dall'utente"
        Me.CheckBBot5Utente.UseVisualStyleBackColor = True
        '
        'NumericUpDown5Per
        '
        Me.NumericUpDown5Per.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumericUpDown5Per.Location = New System.Drawing.Point(5, 916)
        Me.NumericUpDown5Per.Margin = New System.Windows.Forms.Padding(5)
        Me.NumericUpDown5Per.Name = "NumericUpDown5Per"
        Me.NumericUpDown5Per.Size = New System.Drawing.Size(150, 38)
        Me.NumericUpDown5Per.TabIndex = 19
        '
        'ComboBox5Cad
        '
        Me.ComboBox5Cad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox5Cad.FormattingEnabled = True
        Me.ComboBox5Cad.Location = New System.Drawing.Point(165, 916)
        Me.ComboBox5Cad.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox5Cad.Name = "ComboBox5Cad"
        Me.ComboBox5Cad.Size = New System.Drawing.Size(214, 39)
        Me.ComboBox5Cad.TabIndex = 21
        '
        'BTN5Ditte
        '
        Me.BTN5Ditte.AutoSize = True
        Me.BTN5Ditte.BackColor = System.Drawing.SystemColors.Control
        Me.BTN5Ditte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BTN5Ditte.ImageIndex = 2
        Me.BTN5Ditte.ImageList = Me.ImageList2
        Me.BTN5Ditte.Location = New System.Drawing.Point(768, 725)
        Me.BTN5Ditte.Margin = New System.Windows.Forms.Padding(0)
        Me.BTN5Ditte.Name = "BTN5Ditte"
        Me.BTN5Ditte.Size = New System.Drawing.Size(75, 67)
        Me.BTN5Ditte.TabIndex = 24
        Me.BTN5Ditte.Tag = "Apri Ditte"
        Me.BTN5Ditte.UseVisualStyleBackColor = False
        '
        'BTN5An
        '
        Me.BTN5An.AutoSize = True
        Me.BTN5An.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BTN5An.ImageIndex = 0
        Me.BTN5An.ImageList = Me.ImageList2
        Me.BTN5An.Location = New System.Drawing.Point(768, 544)
        Me.BTN5An.Margin = New System.Windows.Forms.Padding(0)
        Me.BTN5An.Name = "BTN5An"
        Me.BTN5An.Size = New System.Drawing.Size(75, 67)
        Me.BTN5An.TabIndex = 23
        Me.BTN5An.Tag = "Apri Controlli"
        Me.BTN5An.UseVisualStyleBackColor = True
        '
        'LabelBot5Nome
        '
        Me.LabelBot5Nome.AutoSize = True
        Me.TLPBot5.SetColumnSpan(Me.LabelBot5Nome, 4)
        Me.LabelBot5Nome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot5Nome.Location = New System.Drawing.Point(5, 57)
        Me.LabelBot5Nome.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot5Nome.Name = "LabelBot5Nome"
        Me.LabelBot5Nome.Size = New System.Drawing.Size(758, 67)
        Me.LabelBot5Nome.TabIndex = 25
        Me.LabelBot5Nome.Text = "Nome Titolo"
        Me.LabelBot5Nome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTNRight5
        '
        Me.BTNRight5.AutoSize = True
        Me.BTNRight5.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.BTNRight5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BTNRight5.ImageIndex = 4
        Me.BTNRight5.ImageList = Me.ImageList2
        Me.BTNRight5.Location = New System.Drawing.Point(768, 57)
        Me.BTNRight5.Margin = New System.Windows.Forms.Padding(0)
        Me.BTNRight5.Name = "BTNRight5"
        Me.BTNRight5.Size = New System.Drawing.Size(75, 67)
        Me.BTNRight5.TabIndex = 26
        Me.BTNRight5.UseVisualStyleBackColor = False
        '
        'NumericUpDown5Dur
        '
        Me.NumericUpDown5Dur.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumericUpDown5Dur.Location = New System.Drawing.Point(389, 916)
        Me.NumericUpDown5Dur.Margin = New System.Windows.Forms.Padding(5)
        Me.NumericUpDown5Dur.Name = "NumericUpDown5Dur"
        Me.NumericUpDown5Dur.Size = New System.Drawing.Size(150, 38)
        Me.NumericUpDown5Dur.TabIndex = 20
        '
        'TBBot5Nome
        '
        Me.TLPBot5.SetColumnSpan(Me.TBBot5Nome, 5)
        Me.TBBot5Nome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBBot5Nome.Location = New System.Drawing.Point(5, 186)
        Me.TBBot5Nome.Margin = New System.Windows.Forms.Padding(5)
        Me.TBBot5Nome.Name = "TBBot5Nome"
        Me.TBBot5Nome.Size = New System.Drawing.Size(833, 38)
        Me.TBBot5Nome.TabIndex = 9
        '
        'RTBBot5Des
        '
        Me.TLPBot5.SetColumnSpan(Me.RTBBot5Des, 5)
        Me.RTBBot5Des.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBBot5Des.Location = New System.Drawing.Point(5, 300)
        Me.RTBBot5Des.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBBot5Des.Name = "RTBBot5Des"
        Me.RTBBot5Des.Size = New System.Drawing.Size(833, 182)
        Me.RTBBot5Des.TabIndex = 14
        Me.RTBBot5Des.Text = ""
        '
        'LabelBot5Sca
        '
        Me.LabelBot5Sca.AutoSize = True
        Me.TLPBot5.SetColumnSpan(Me.LabelBot5Sca, 2)
        Me.LabelBot5Sca.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot5Sca.Location = New System.Drawing.Point(549, 849)
        Me.LabelBot5Sca.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot5Sca.Name = "LabelBot5Sca"
        Me.LabelBot5Sca.Size = New System.Drawing.Size(289, 62)
        Me.LabelBot5Sca.TabIndex = 8
        Me.LabelBot5Sca.Text = "Scadenza"
        Me.LabelBot5Sca.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker5.Location = New System.Drawing.Point(773, 916)
        Me.DateTimePicker5.Margin = New System.Windows.Forms.Padding(5)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(44, 38)
        Me.DateTimePicker5.TabIndex = 18
        '
        'TBBot5Sca
        '
        Me.TBBot5Sca.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBBot5Sca.Location = New System.Drawing.Point(549, 916)
        Me.TBBot5Sca.Margin = New System.Windows.Forms.Padding(5)
        Me.TBBot5Sca.Name = "TBBot5Sca"
        Me.TBBot5Sca.Size = New System.Drawing.Size(214, 38)
        Me.TBBot5Sca.TabIndex = 27
        '
        'Label5Euro
        '
        Me.Label5Euro.AutoSize = True
        Me.Label5Euro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5Euro.Location = New System.Drawing.Point(392, 792)
        Me.Label5Euro.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label5Euro.Name = "Label5Euro"
        Me.Label5Euro.Size = New System.Drawing.Size(144, 57)
        Me.Label5Euro.TabIndex = 29
        Me.Label5Euro.Text = "€"
        Me.Label5Euro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TLPBot6
        '
        Me.TLPBot6.ColumnCount = 2
        Me.TLPBot6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPBot6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TLPBot6.Controls.Add(Me.LabelBot6Nome, 0, 1)
        Me.TLPBot6.Controls.Add(Me.Label21, 0, 2)
        Me.TLPBot6.Controls.Add(Me.Label22, 0, 5)
        Me.TLPBot6.Controls.Add(Me.ListView6An, 0, 7)
        Me.TLPBot6.Controls.Add(Me.ListView6Req, 0, 4)
        Me.TLPBot6.Controls.Add(Me.ComboBox6Req, 0, 3)
        Me.TLPBot6.Controls.Add(Me.ComboBox6An, 0, 6)
        Me.TLPBot6.Controls.Add(Me.BTNLeft6, 1, 1)
        Me.TLPBot6.Controls.Add(Me.BTN6DelReq, 1, 3)
        Me.TLPBot6.Controls.Add(Me.BTN6DelAn, 1, 6)
        Me.TLPBot6.Location = New System.Drawing.Point(1379, 749)
        Me.TLPBot6.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPBot6.Name = "TLPBot6"
        Me.TLPBot6.RowCount = 9
        Me.TLPBot6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TLPBot6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TLPBot6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPBot6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TLPBot6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPBot6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPBot6.Size = New System.Drawing.Size(453, 558)
        Me.TLPBot6.TabIndex = 16
        '
        'LabelBot6Nome
        '
        Me.LabelBot6Nome.AutoSize = True
        Me.LabelBot6Nome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelBot6Nome.Location = New System.Drawing.Point(5, 57)
        Me.LabelBot6Nome.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelBot6Nome.Name = "LabelBot6Nome"
        Me.LabelBot6Nome.Size = New System.Drawing.Size(374, 67)
        Me.LabelBot6Nome.TabIndex = 0
        Me.LabelBot6Nome.Text = "NomeTitolo"
        Me.LabelBot6Nome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.TLPBot6.SetColumnSpan(Me.Label21, 2)
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.Location = New System.Drawing.Point(5, 124)
        Me.Label21.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(443, 57)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Elenco Requisiti e Prestazioni"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.TLPBot6.SetColumnSpan(Me.Label22, 2)
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.Location = New System.Drawing.Point(5, 312)
        Me.Label22.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(443, 57)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Elenco Anomalie"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListView6An
        '
        Me.TLPBot6.SetColumnSpan(Me.ListView6An, 2)
        Me.ListView6An.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView6An.Location = New System.Drawing.Point(5, 441)
        Me.ListView6An.Margin = New System.Windows.Forms.Padding(5)
        Me.ListView6An.Name = "ListView6An"
        Me.ListView6An.Size = New System.Drawing.Size(443, 54)
        Me.ListView6An.TabIndex = 4
        Me.ListView6An.UseCompatibleStateImageBehavior = False
        '
        'ListView6Req
        '
        Me.TLPBot6.SetColumnSpan(Me.ListView6Req, 2)
        Me.ListView6Req.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView6Req.Location = New System.Drawing.Point(5, 253)
        Me.ListView6Req.Margin = New System.Windows.Forms.Padding(5)
        Me.ListView6Req.Name = "ListView6Req"
        Me.ListView6Req.Size = New System.Drawing.Size(443, 54)
        Me.ListView6Req.TabIndex = 3
        Me.ListView6Req.UseCompatibleStateImageBehavior = False
        '
        'ComboBox6Req
        '
        Me.ComboBox6Req.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox6Req.FormattingEnabled = True
        Me.ComboBox6Req.Location = New System.Drawing.Point(5, 186)
        Me.ComboBox6Req.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox6Req.Name = "ComboBox6Req"
        Me.ComboBox6Req.Size = New System.Drawing.Size(374, 39)
        Me.ComboBox6Req.TabIndex = 5
        '
        'ComboBox6An
        '
        Me.ComboBox6An.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox6An.FormattingEnabled = True
        Me.ComboBox6An.Location = New System.Drawing.Point(5, 374)
        Me.ComboBox6An.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox6An.Name = "ComboBox6An"
        Me.ComboBox6An.Size = New System.Drawing.Size(374, 39)
        Me.ComboBox6An.TabIndex = 6
        '
        'BTNLeft6
        '
        Me.BTNLeft6.AutoSize = True
        Me.BTNLeft6.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.BTNLeft6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BTNLeft6.ImageKey = "btnsx.ico"
        Me.BTNLeft6.ImageList = Me.ImageList2
        Me.BTNLeft6.Location = New System.Drawing.Point(384, 57)
        Me.BTNLeft6.Margin = New System.Windows.Forms.Padding(0)
        Me.BTNLeft6.Name = "BTNLeft6"
        Me.BTNLeft6.Size = New System.Drawing.Size(69, 67)
        Me.BTNLeft6.TabIndex = 7
        Me.BTNLeft6.UseVisualStyleBackColor = False
        '
        'BTN6DelReq
        '
        Me.BTN6DelReq.AutoSize = True
        Me.BTN6DelReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.BTN6DelReq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BTN6DelReq.ImageIndex = 3
        Me.BTN6DelReq.ImageList = Me.ImageList2
        Me.BTN6DelReq.Location = New System.Drawing.Point(384, 181)
        Me.BTN6DelReq.Margin = New System.Windows.Forms.Padding(0)
        Me.BTN6DelReq.Name = "BTN6DelReq"
        Me.BTN6DelReq.Size = New System.Drawing.Size(69, 67)
        Me.BTN6DelReq.TabIndex = 8
        Me.BTN6DelReq.UseVisualStyleBackColor = False
        '
        'BTN6DelAn
        '
        Me.BTN6DelAn.AutoSize = True
        Me.BTN6DelAn.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.BTN6DelAn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BTN6DelAn.ImageIndex = 3
        Me.BTN6DelAn.ImageList = Me.ImageList2
        Me.BTN6DelAn.Location = New System.Drawing.Point(384, 369)
        Me.BTN6DelAn.Margin = New System.Windows.Forms.Padding(0)
        Me.BTN6DelAn.Name = "BTN6DelAn"
        Me.BTN6DelAn.Size = New System.Drawing.Size(69, 67)
        Me.BTN6DelAn.TabIndex = 9
        Me.BTN6DelAn.UseVisualStyleBackColor = False
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "indice.ico")
        Me.ImageList3.Images.SetKeyName(1, "folder_fab.ico")
        Me.ImageList3.Images.SetKeyName(2, "folder_fab.ico")
        Me.ImageList3.Images.SetKeyName(3, "folder_sub.ico")
        Me.ImageList3.Images.SetKeyName(4, "folder_compo.ico")
        Me.ImageList3.Images.SetKeyName(5, "scheda.ico")
        Me.ImageList3.Images.SetKeyName(6, "fabbricati.ico")
        Me.ImageList3.Images.SetKeyName(7, "compo.bmp")
        Me.ImageList3.Images.SetKeyName(8, "folder_libro.ico")
        Me.ImageList3.Images.SetKeyName(9, "libro.ico")
        Me.ImageList3.Images.SetKeyName(10, "folder_pag.ico")
        Me.ImageList3.Images.SetKeyName(11, "pagina.ico")
        Me.ImageList3.Images.SetKeyName(12, "folder_sch.ico")
        '
        'ImageList4
        '
        Me.ImageList4.ImageStream = CType(resources.GetObject("ImageList4.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList4.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList4.Images.SetKeyName(0, "controlli.ico")
        Me.ImageList4.Images.SetKeyName(1, "requisiti.ico")
        Me.ImageList4.Images.SetKeyName(2, "ditte.ico")
        Me.ImageList4.Images.SetKeyName(3, "btndel.ico")
        Me.ImageList4.Images.SetKeyName(4, "btndx.ico")
        Me.ImageList4.Images.SetKeyName(5, "btnsx.ico")
        '
        'Indice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(3009, 1340)
        Me.Controls.Add(Me.TLPBot6)
        Me.Controls.Add(Me.TLPBot5)
        Me.Controls.Add(Me.TLPSchede)
        Me.Controls.Add(Me.TLPBot4)
        Me.Controls.Add(Me.TLPBot3)
        Me.Controls.Add(Me.TLPBot2)
        Me.Controls.Add(Me.SplitContBottoni)
        Me.Controls.Add(Me.TLPBot1)
        Me.Controls.Add(Me.TLPIndice)
        Me.Controls.Add(Me.SplitContCompo)
        Me.Controls.Add(Me.TLPCompo)
        Me.Controls.Add(Me.TLPOpera)
        Me.Controls.Add(Me.SplitContOpera)
        Me.Controls.Add(Me.ToolStrip1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "Indice"
        Me.ShowInTaskbar = False
        Me.Text = "INDICE DELL'OPERA"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.SplitContOpera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContOpera.ResumeLayout(False)
        Me.TLPOpera.ResumeLayout(False)
        Me.TLPOpera.PerformLayout()
        Me.ToolStripOperaDown.ResumeLayout(False)
        Me.ToolStripOperaDown.PerformLayout()
        Me.TLPCompo.ResumeLayout(False)
        Me.TLPCompo.PerformLayout()
        Me.ToolStripCompoDown.ResumeLayout(False)
        Me.ToolStripCompoDown.PerformLayout()
        CType(Me.SplitContCompo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContCompo.ResumeLayout(False)
        Me.TLPIndice.ResumeLayout(False)
        Me.TLPIndice.PerformLayout()
        Me.TLPBot1.ResumeLayout(False)
        Me.TLPBot1.PerformLayout()
        CType(Me.SplitContBottoni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContBottoni.ResumeLayout(False)
        Me.TLPBot2.ResumeLayout(False)
        Me.TLPBot2.PerformLayout()
        Me.TLPBot3.ResumeLayout(False)
        Me.TLPBot3.PerformLayout()
        Me.TLPBot4.ResumeLayout(False)
        Me.TLPBot4.PerformLayout()
        Me.TLPSchede.ResumeLayout(False)
        Me.TLPSchede.PerformLayout()
        Me.TLPBot5.ResumeLayout(False)
        Me.TLPBot5.PerformLayout()
        CType(Me.NumericUpDown5Per, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5Dur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLPBot6.ResumeLayout(False)
        Me.TLPBot6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
