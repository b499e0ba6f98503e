Partial Public Class MDIMaint
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in "Progettazione Windows Form".  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIMaint))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.TSMenuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFileCerca = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFileChiudiProgetto = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFileDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMFileArchivio = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFileSaveArchivio = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFileSaveAsArchivio = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMFileMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFileMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFileMenu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFileMenu4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMModificaCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMModificaCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMModificaPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMModificaSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuArchivi = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMArchiviClasseRequisiti = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMArchiviElencoDitte = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMArchiviControlli = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMArchiviSoggetti = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMArchiviArchivio = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMArchiviStampa = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuAnagrafica = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMAnagraficaDatiGenerali = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMAnagraficaFabbricati = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuProgetto = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMProGestioneSoggetti = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMProIndice = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMProScadenze = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMProGantt = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuUtilità = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMUtilityBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMUtilityRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMUtilityCompattaArchivio = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMUtilityCompattaProgetto = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMUtilityCollegaACR = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMUtilityImportaDaACR = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMUtilityImportaDaCDS = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMUtilityImportaDaRevit = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMViewToolBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMViewStatusBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuWindows = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFinestreCascade = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFinestreTileVertical = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFinestreTileHorizontal = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMFinestreCloseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMHelpManuale = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMHelpInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.TSPNew = New System.Windows.Forms.ToolStripButton()
        Me.TSPOpen = New System.Windows.Forms.ToolStripButton()
        Me.TSPCerca = New System.Windows.Forms.ToolStripButton()
        Me.TSPSave = New System.Windows.Forms.ToolStripButton()
        Me.TSPSalvaNome = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPPrint = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPTaglia = New System.Windows.Forms.ToolStripButton()
        Me.TSPCopia = New System.Windows.Forms.ToolStripButton()
        Me.TSPIncolla = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPArchivio = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPDatiGen = New System.Windows.Forms.ToolStripButton()
        Me.TSPFabbricati = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPSoggetti = New System.Windows.Forms.ToolStripButton()
        Me.TSPIndice = New System.Windows.Forms.ToolStripButton()
        Me.TSPScadenze = New System.Windows.Forms.ToolStripButton()
        Me.TSPGantt = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPImportaDaACR = New System.Windows.Forms.ToolStripButton()
        Me.TSPImportaDaCDS = New System.Windows.Forms.ToolStripButton()
        Me.TSPImportaDaRevit = New System.Windows.Forms.ToolStripButton()
        Me.TSDropRALRANOR = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TSPLanciaACR = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSPLanciaWinSafe = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSPKeyNote = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPChiudi = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSLProgetto = New System.Windows.Forms.ToolStripLabel()
        Me.TSPAssistenza = New System.Windows.Forms.ToolStripButton()
        Me.TSPEmail = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.TSLArchivio = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.TSSLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMenuFile, Me.TSMenuEdit, Me.TSMenuArchivi, Me.TSMenuAnagrafica, Me.TSMenuProgetto, Me.TSMenuUtilità, Me.TSMenuView, Me.TSMenuWindows, Me.TSMenuTools})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.TSMenuWindows
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(16, 5, 0, 5)
        Me.MenuStrip.Size = New System.Drawing.Size(1925, 55)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'TSMenuFile
        '
        Me.TSMenuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMFileNew, Me.TSMFileOpen, Me.TSMFileCerca, Me.ToolStripSeparator3, Me.TSMFileSave, Me.TSMFileSaveAs, Me.TSMFileChiudiProgetto, Me.TSMFileDel, Me.ToolStripSeparator4, Me.TSMFilePrint, Me.ToolStripSeparator5, Me.TSMFileArchivio, Me.TSMFileSaveArchivio, Me.TSMFileSaveAsArchivio, Me.ToolStripSeparator13, Me.TSMFileMenu1, Me.TSMFileMenu2, Me.TSMFileMenu3, Me.TSMFileMenu4, Me.ToolStripSeparator14, Me.TSMFileExit})
        Me.TSMenuFile.ForeColor = System.Drawing.Color.White
        Me.TSMenuFile.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.TSMenuFile.Name = "TSMenuFile"
        Me.TSMenuFile.Size = New System.Drawing.Size(75, 45)
        Me.TSMenuFile.Text = "&File"
        '
        'TSMFileNew
        '
        Me.TSMFileNew.BackColor = System.Drawing.SystemColors.Control
        Me.TSMFileNew.ForeColor = System.Drawing.Color.Black
        Me.TSMFileNew.Image = My.Resources.Resources.new_ico
        Me.TSMFileNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSMFileNew.Name = "TSMFileNew"
        Me.TSMFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.TSMFileNew.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileNew.Text = "&Nuovo Progetto"
        '
        'TSMFileOpen
        '
        Me.TSMFileOpen.Image = My.Resources.Resources.apri
        Me.TSMFileOpen.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSMFileOpen.Name = "TSMFileOpen"
        Me.TSMFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.TSMFileOpen.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileOpen.Text = "&Apri Progetto"
        '
        'TSMFileCerca
        '
        Me.TSMFileCerca.Image = My.Resources.Resources.trova_B
        Me.TSMFileCerca.Name = "TSMFileCerca"
        Me.TSMFileCerca.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileCerca.Text = "Ce&rca Progetto"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(471, 6)
        '
        'TSMFileSave
        '
        Me.TSMFileSave.Image = My.Resources.Resources.save
        Me.TSMFileSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSMFileSave.Name = "TSMFileSave"
        Me.TSMFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.TSMFileSave.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileSave.Text = "&Salva Progetto"
        '
        'TSMFileSaveAs
        '
        Me.TSMFileSaveAs.Image = My.Resources.Resources.saveas
        Me.TSMFileSaveAs.Name = "TSMFileSaveAs"
        Me.TSMFileSaveAs.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileSaveAs.Text = "Salva con &Nome"
        '
        'TSMFileChiudiProgetto
        '
        Me.TSMFileChiudiProgetto.Image = My.Resources.Resources.chiudi
        Me.TSMFileChiudiProgetto.Name = "TSMFileChiudiProgetto"
        Me.TSMFileChiudiProgetto.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileChiudiProgetto.Text = "&Chiudi Progetto"
        '
        'TSMFileDel
        '
        Me.TSMFileDel.Name = "TSMFileDel"
        Me.TSMFileDel.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileDel.Text = "Cancella &Progetto"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(471, 6)
        '
        'TSMFilePrint
        '
        Me.TSMFilePrint.Image = My.Resources.Resources.stampa
        Me.TSMFilePrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSMFilePrint.Name = "TSMFilePrint"
        Me.TSMFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.TSMFilePrint.Size = New System.Drawing.Size(474, 46)
        Me.TSMFilePrint.Text = "&Stampa"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(471, 6)
        '
        'TSMFileArchivio
        '
        Me.TSMFileArchivio.Image = My.Resources.Resources.Archivio_blu
        Me.TSMFileArchivio.Name = "TSMFileArchivio"
        Me.TSMFileArchivio.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileArchivio.Text = "Apri Archi&vio"
        '
        'TSMFileSaveArchivio
        '
        Me.TSMFileSaveArchivio.Image = My.Resources.Resources.save_arc
        Me.TSMFileSaveArchivio.Name = "TSMFileSaveArchivio"
        Me.TSMFileSaveArchivio.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileSaveArchivio.Text = "Salva Arc&hivio"
        '
        'TSMFileSaveAsArchivio
        '
        Me.TSMFileSaveAsArchivio.Image = My.Resources.Resources.saveas_arc
        Me.TSMFileSaveAsArchivio.Name = "TSMFileSaveAsArchivio"
        Me.TSMFileSaveAsArchivio.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileSaveAsArchivio.Text = "Salva Archivio con &Nome"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(471, 6)
        '
        'TSMFileMenu1
        '
        Me.TSMFileMenu1.Name = "TSMFileMenu1"
        Me.TSMFileMenu1.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileMenu1.Tag = ""
        Me.TSMFileMenu1.Text = "TsFileMenu1"
        '
        'TSMFileMenu2
        '
        Me.TSMFileMenu2.Name = "TSMFileMenu2"
        Me.TSMFileMenu2.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileMenu2.Text = "TsFileMenu2"
        '
        'TSMFileMenu3
        '
        Me.TSMFileMenu3.Name = "TSMFileMenu3"
        Me.TSMFileMenu3.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileMenu3.Text = "TsFileMenu3"
        '
        'TSMFileMenu4
        '
        Me.TSMFileMenu4.Name = "TSMFileMenu4"
        Me.TSMFileMenu4.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileMenu4.Text = "TsFileMenu4"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(471, 6)
        '
        'TSMFileExit
        '
        Me.TSMFileExit.Image = My.Resources.Resources.esci
        Me.TSMFileExit.Name = "TSMFileExit"
        Me.TSMFileExit.Size = New System.Drawing.Size(474, 46)
        Me.TSMFileExit.Text = "E&sci"
        '
        'TSMenuEdit
        '
        Me.TSMenuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator6, Me.TSMModificaCut, Me.TSMModificaCopy, Me.TSMModificaPaste, Me.ToolStripSeparator7, Me.TSMModificaSelectAll})
        Me.TSMenuEdit.ForeColor = System.Drawing.Color.White
        Me.TSMenuEdit.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TSMenuEdit.Name = "TSMenuEdit"
        Me.TSMenuEdit.Size = New System.Drawing.Size(145, 45)
        Me.TSMenuEdit.Text = "&Modifica"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(453, 6)
        '
        'TSMModificaCut
        '
        Me.TSMModificaCut.BackColor = System.Drawing.SystemColors.Control
        Me.TSMModificaCut.Image = My.Resources.Resources.taglia
        Me.TSMModificaCut.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSMModificaCut.Name = "TSMModificaCut"
        Me.TSMModificaCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.TSMModificaCut.Size = New System.Drawing.Size(456, 46)
        Me.TSMModificaCut.Text = "&Taglia"
        '
        'TSMModificaCopy
        '
        Me.TSMModificaCopy.Image = My.Resources.Resources.copia
        Me.TSMModificaCopy.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSMModificaCopy.Name = "TSMModificaCopy"
        Me.TSMModificaCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.TSMModificaCopy.Size = New System.Drawing.Size(456, 46)
        Me.TSMModificaCopy.Text = "&Copia"
        '
        'TSMModificaPaste
        '
        Me.TSMModificaPaste.Image = My.Resources.Resources.incolla
        Me.TSMModificaPaste.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSMModificaPaste.Name = "TSMModificaPaste"
        Me.TSMModificaPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.TSMModificaPaste.Size = New System.Drawing.Size(456, 46)
        Me.TSMModificaPaste.Text = "&Incolla"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(453, 6)
        '
        'TSMModificaSelectAll
        '
        Me.TSMModificaSelectAll.Name = "TSMModificaSelectAll"
        Me.TSMModificaSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.TSMModificaSelectAll.Size = New System.Drawing.Size(456, 46)
        Me.TSMModificaSelectAll.Text = "Seleziona &tutto"
        '
        'TSMenuArchivi
        '
        Me.TSMenuArchivi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMArchiviClasseRequisiti, Me.TSMArchiviElencoDitte, Me.TSMArchiviControlli, Me.ToolStripSeparator10, Me.TSMArchiviSoggetti, Me.ToolStripSeparator11, Me.TSMArchiviArchivio, Me.TSMArchiviStampa})
        Me.TSMenuArchivi.ForeColor = System.Drawing.Color.White
        Me.TSMenuArchivi.Name = "TSMenuArchivi"
        Me.TSMenuArchivi.Size = New System.Drawing.Size(118, 45)
        Me.TSMenuArchivi.Text = "&Archivi"
        '
        'TSMArchiviClasseRequisiti
        '
        Me.TSMArchiviClasseRequisiti.Image = My.Resources.Resources.requisiti
        Me.TSMArchiviClasseRequisiti.Name = "TSMArchiviClasseRequisiti"
        Me.TSMArchiviClasseRequisiti.Size = New System.Drawing.Size(345, 46)
        Me.TSMArchiviClasseRequisiti.Text = "Classe Requisiti"
        '
        'TSMArchiviElencoDitte
        '
        Me.TSMArchiviElencoDitte.Image = My.Resources.Resources.ditte
        Me.TSMArchiviElencoDitte.Name = "TSMArchiviElencoDitte"
        Me.TSMArchiviElencoDitte.Size = New System.Drawing.Size(345, 46)
        Me.TSMArchiviElencoDitte.Text = "Elenco Ditte"
        Me.TSMArchiviElencoDitte.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TSMArchiviControlli
        '
        Me.TSMArchiviControlli.Image = My.Resources.Resources.controlli
        Me.TSMArchiviControlli.Name = "TSMArchiviControlli"
        Me.TSMArchiviControlli.Size = New System.Drawing.Size(345, 46)
        Me.TSMArchiviControlli.Text = "Elenco Controlli"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(342, 6)
        '
        'TSMArchiviSoggetti
        '
        Me.TSMArchiviSoggetti.Image = My.Resources.Resources.persona
        Me.TSMArchiviSoggetti.Name = "TSMArchiviSoggetti"
        Me.TSMArchiviSoggetti.Size = New System.Drawing.Size(345, 46)
        Me.TSMArchiviSoggetti.Text = "Soggetti"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(342, 6)
        '
        'TSMArchiviArchivio
        '
        Me.TSMArchiviArchivio.Image = My.Resources.Resources.Archivio_new
        Me.TSMArchiviArchivio.Name = "TSMArchiviArchivio"
        Me.TSMArchiviArchivio.Size = New System.Drawing.Size(345, 46)
        Me.TSMArchiviArchivio.Text = "Archivio"
        '
        'TSMArchiviStampa
        '
        Me.TSMArchiviStampa.Image = My.Resources.Resources.stampa_A_w
        Me.TSMArchiviStampa.Name = "TSMArchiviStampa"
        Me.TSMArchiviStampa.Size = New System.Drawing.Size(345, 46)
        Me.TSMArchiviStampa.Text = "Stampa Archivio"
        Me.TSMArchiviStampa.Visible = False
        '
        'TSMenuAnagrafica
        '
        Me.TSMenuAnagrafica.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMAnagraficaDatiGenerali, Me.TSMAnagraficaFabbricati})
        Me.TSMenuAnagrafica.ForeColor = System.Drawing.Color.White
        Me.TSMenuAnagrafica.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TSMenuAnagrafica.Name = "TSMenuAnagrafica"
        Me.TSMenuAnagrafica.Size = New System.Drawing.Size(169, 45)
        Me.TSMenuAnagrafica.Text = "A&nagrafica"
        '
        'TSMAnagraficaDatiGenerali
        '
        Me.TSMAnagraficaDatiGenerali.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TSMAnagraficaDatiGenerali.Image = My.Resources.Resources.generale
        Me.TSMAnagraficaDatiGenerali.Name = "TSMAnagraficaDatiGenerali"
        Me.TSMAnagraficaDatiGenerali.Size = New System.Drawing.Size(407, 46)
        Me.TSMAnagraficaDatiGenerali.Text = "&Dati Generali"
        '
        'TSMAnagraficaFabbricati
        '
        Me.TSMAnagraficaFabbricati.Image = My.Resources.Resources.fabbricati
        Me.TSMAnagraficaFabbricati.Name = "TSMAnagraficaFabbricati"
        Me.TSMAnagraficaFabbricati.Size = New System.Drawing.Size(407, 46)
        Me.TSMAnagraficaFabbricati.Text = "&Anagrafica Fabbricati"
        '
        'TSMenuProgetto
        '
        Me.TSMenuProgetto.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMProGestioneSoggetti, Me.TSMProIndice, Me.TSMProScadenze, Me.TSMProGantt})
        Me.TSMenuProgetto.ForeColor = System.Drawing.Color.White
        Me.TSMenuProgetto.Name = "TSMenuProgetto"
        Me.TSMenuProgetto.Size = New System.Drawing.Size(147, 45)
        Me.TSMenuProgetto.Text = "&Progetto"
        '
        'TSMProGestioneSoggetti
        '
        Me.TSMProGestioneSoggetti.Image = My.Resources.Resources.soggetti
        Me.TSMProGestioneSoggetti.Name = "TSMProGestioneSoggetti"
        Me.TSMProGestioneSoggetti.Size = New System.Drawing.Size(371, 46)
        Me.TSMProGestioneSoggetti.Text = "&Gestione Soggetti"
        '
        'TSMProIndice
        '
        Me.TSMProIndice.Image = My.Resources.Resources.indice
        Me.TSMProIndice.Name = "TSMProIndice"
        Me.TSMProIndice.Size = New System.Drawing.Size(371, 46)
        Me.TSMProIndice.Text = "Indice dell'&Opera"
        '
        'TSMProScadenze
        '
        Me.TSMProScadenze.Image = My.Resources.Resources.scadenze
        Me.TSMProScadenze.Name = "TSMProScadenze"
        Me.TSMProScadenze.Size = New System.Drawing.Size(371, 46)
        Me.TSMProScadenze.Text = "&Scadenze"
        '
        'TSMProGantt
        '
        Me.TSMProGantt.Image = My.Resources.Resources.gantt
        Me.TSMProGantt.Name = "TSMProGantt"
        Me.TSMProGantt.Size = New System.Drawing.Size(371, 46)
        Me.TSMProGantt.Text = "&Crea Gantt"
        '
        'TSMenuUtilità
        '
        Me.TSMenuUtilità.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMUtilityBackup, Me.TSMUtilityRestore, Me.ToolStripSeparator2, Me.TSMUtilityCompattaArchivio, Me.ToolStripSeparator9, Me.TSMUtilityCompattaProgetto, Me.ToolStripSeparator12, Me.TSMUtilityCollegaACR, Me.TSMUtilityImportaDaACR, Me.TSMUtilityImportaDaCDS, Me.TSMUtilityImportaDaRevit})
        Me.TSMenuUtilità.ForeColor = System.Drawing.Color.White
        Me.TSMenuUtilità.Name = "TSMenuUtilità"
        Me.TSMenuUtilità.Size = New System.Drawing.Size(107, 45)
        Me.TSMenuUtilità.Text = "&Utilità"
        '
        'TSMUtilityBackup
        '
        Me.TSMUtilityBackup.Image = My.Resources.Resources.utbackup
        Me.TSMUtilityBackup.Name = "TSMUtilityBackup"
        Me.TSMUtilityBackup.Size = New System.Drawing.Size(420, 46)
        Me.TSMUtilityBackup.Text = "&Backup"
        '
        'TSMUtilityRestore
        '
        Me.TSMUtilityRestore.Image = My.Resources.Resources.utrestore
        Me.TSMUtilityRestore.Name = "TSMUtilityRestore"
        Me.TSMUtilityRestore.Size = New System.Drawing.Size(420, 46)
        Me.TSMUtilityRestore.Text = "&Restore"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(417, 6)
        '
        'TSMUtilityCompattaArchivio
        '
        Me.TSMUtilityCompattaArchivio.Image = My.Resources.Resources.utcomparc
        Me.TSMUtilityCompattaArchivio.Name = "TSMUtilityCompattaArchivio"
        Me.TSMUtilityCompattaArchivio.Size = New System.Drawing.Size(420, 46)
        Me.TSMUtilityCompattaArchivio.Text = "Compatta l'&Archivio"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(417, 6)
        '
        'TSMUtilityCompattaProgetto
        '
        Me.TSMUtilityCompattaProgetto.Image = My.Resources.Resources.utcompatta
        Me.TSMUtilityCompattaProgetto.Name = "TSMUtilityCompattaProgetto"
        Me.TSMUtilityCompattaProgetto.Size = New System.Drawing.Size(420, 46)
        Me.TSMUtilityCompattaProgetto.Text = "Compatta il &Progetto"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(417, 6)
        '
        'TSMUtilityCollegaACR
        '
        Me.TSMUtilityCollegaACR.Image = My.Resources.Resources.acr
        Me.TSMUtilityCollegaACR.Name = "TSMUtilityCollegaACR"
        Me.TSMUtilityCollegaACR.Size = New System.Drawing.Size(420, 46)
        Me.TSMUtilityCollegaACR.Text = "&Collega Progetto ACR"
        '
        'TSMUtilityImportaDaACR
        '
        Me.TSMUtilityImportaDaACR.Image = My.Resources.Resources.importa_da_ACR
        Me.TSMUtilityImportaDaACR.Name = "TSMUtilityImportaDaACR"
        Me.TSMUtilityImportaDaACR.Size = New System.Drawing.Size(420, 46)
        Me.TSMUtilityImportaDaACR.Text = "Importa da &ACR"
        '
        'TSMUtilityImportaDaCDS
        '
        Me.TSMUtilityImportaDaCDS.Image = My.Resources.Resources.cds
        Me.TSMUtilityImportaDaCDS.Name = "TSMUtilityImportaDaCDS"
        Me.TSMUtilityImportaDaCDS.Size = New System.Drawing.Size(420, 46)
        Me.TSMUtilityImportaDaCDS.Text = "Importa da &CDS"
        '
        'TSMUtilityImportaDaRevit
        '
        Me.TSMUtilityImportaDaRevit.Image = My.Resources.Resources.Revit
        Me.TSMUtilityImportaDaRevit.Name = "TSMUtilityImportaDaRevit"
        Me.TSMUtilityImportaDaRevit.Size = New System.Drawing.Size(420, 46)
        Me.TSMUtilityImportaDaRevit.Text = "Importa da Revit"
        '
        'TSMenuView
        '
        Me.TSMenuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMViewToolBar, Me.TSMViewStatusBar})
        Me.TSMenuView.ForeColor = System.Drawing.Color.White
        Me.TSMenuView.Name = "TSMenuView"
        Me.TSMenuView.Size = New System.Drawing.Size(158, 45)
        Me.TSMenuView.Text = "&Visualizza"
        Me.TSMenuView.Visible = False
        '
        'TSMViewToolBar
        '
        Me.TSMViewToolBar.Checked = True
        Me.TSMViewToolBar.CheckOnClick = True
        Me.TSMViewToolBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TSMViewToolBar.Name = "TSMViewToolBar"
        Me.TSMViewToolBar.Size = New System.Drawing.Size(407, 46)
        Me.TSMViewToolBar.Text = "&Barra degli strumenti"
        '
        'TSMViewStatusBar
        '
        Me.TSMViewStatusBar.Checked = True
        Me.TSMViewStatusBar.CheckOnClick = True
        Me.TSMViewStatusBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TSMViewStatusBar.Name = "TSMViewStatusBar"
        Me.TSMViewStatusBar.Size = New System.Drawing.Size(407, 46)
        Me.TSMViewStatusBar.Text = "Barra di &stato"
        '
        'TSMenuWindows
        '
        Me.TSMenuWindows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMFinestreCascade, Me.TSMFinestreTileVertical, Me.TSMFinestreTileHorizontal, Me.TSMFinestreCloseAll})
        Me.TSMenuWindows.ForeColor = System.Drawing.Color.White
        Me.TSMenuWindows.Name = "TSMenuWindows"
        Me.TSMenuWindows.Size = New System.Drawing.Size(134, 45)
        Me.TSMenuWindows.Text = "&Finestre"
        '
        'TSMFinestreCascade
        '
        Me.TSMFinestreCascade.Image = My.Resources.Resources.Fin_title
        Me.TSMFinestreCascade.Name = "TSMFinestreCascade"
        Me.TSMFinestreCascade.Size = New System.Drawing.Size(460, 46)
        Me.TSMFinestreCascade.Text = "&Sovrapponi"
        '
        'TSMFinestreTileVertical
        '
        Me.TSMFinestreTileVertical.BackColor = System.Drawing.SystemColors.Control
        Me.TSMFinestreTileVertical.Image = My.Resources.Resources.Fin_ver
        Me.TSMFinestreTileVertical.Name = "TSMFinestreTileVertical"
        Me.TSMFinestreTileVertical.Size = New System.Drawing.Size(460, 46)
        Me.TSMFinestreTileVertical.Text = "Affianca &verticalmente"
        '
        'TSMFinestreTileHorizontal
        '
        Me.TSMFinestreTileHorizontal.Image = My.Resources.Resources.Fin_or
        Me.TSMFinestreTileHorizontal.Name = "TSMFinestreTileHorizontal"
        Me.TSMFinestreTileHorizontal.Size = New System.Drawing.Size(460, 46)
        Me.TSMFinestreTileHorizontal.Text = "Affianca &orizzontalmente"
        '
        'TSMFinestreCloseAll
        '
        Me.TSMFinestreCloseAll.Image = My.Resources.Resources.Fin_close
        Me.TSMFinestreCloseAll.Name = "TSMFinestreCloseAll"
        Me.TSMFinestreCloseAll.Size = New System.Drawing.Size(460, 46)
        Me.TSMFinestreCloseAll.Text = "C&hiudi tutte"
        '
        'TSMenuTools
        '
        Me.TSMenuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMHelpManuale, Me.TSMHelpInfo})
        Me.TSMenuTools.ForeColor = System.Drawing.Color.White
        Me.TSMenuTools.Name = "TSMenuTools"
        Me.TSMenuTools.Size = New System.Drawing.Size(101, 45)
        Me.TSMenuTools.Text = "A&iuto"
        '
        'TSMHelpManuale
        '
        Me.TSMHelpManuale.Name = "TSMHelpManuale"
        Me.TSMHelpManuale.Size = New System.Drawing.Size(365, 46)
        Me.TSMHelpManuale.Text = "&Manuale"
        '
        'TSMHelpInfo
        '
        Me.TSMHelpInfo.Name = "TSMHelpInfo"
        Me.TSMHelpInfo.Size = New System.Drawing.Size(365, 46)
        Me.TSMHelpInfo.Text = "&Informazioni su ..."
        '
        'ToolStrip
        '
        Me.ToolStrip.AutoSize = False
        Me.ToolStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSPNew, Me.TSPOpen, Me.TSPCerca, Me.TSPSave, Me.TSPSalvaNome, Me.TSSeparator1, Me.TSPPrint, Me.TSSeparator2, Me.TSPTaglia, Me.TSPCopia, Me.TSPIncolla, Me.TSSeparator3, Me.TSPArchivio, Me.TSSeparator4, Me.TSPDatiGen, Me.TSPFabbricati, Me.TSSeparator5, Me.TSPSoggetti, Me.TSPIndice, Me.TSPScadenze, Me.TSPGantt, Me.TSSeparator6, Me.TSPImportaDaACR, Me.TSPImportaDaCDS, Me.TSPImportaDaRevit, Me.TSDropRALRANOR, Me.TSSeparator7, Me.TSPChiudi, Me.TSSeparator8, Me.TSLProgetto, Me.TSPAssistenza, Me.TSPEmail})
        Me.ToolStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip.Location = New System.Drawing.Point(0, 55)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ToolStrip.Size = New System.Drawing.Size(1925, 64)
        Me.ToolStrip.Stretch = True
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'TSPNew
        '
        Me.TSPNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPNew.Image = My.Resources.Resources.new_ico
        Me.TSPNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSPNew.Name = "TSPNew"
        Me.TSPNew.Size = New System.Drawing.Size(24, 61)
        Me.TSPNew.Text = "Nuovo"
        '
        'TSPOpen
        '
        Me.TSPOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPOpen.Image = My.Resources.Resources.apri
        Me.TSPOpen.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSPOpen.Name = "TSPOpen"
        Me.TSPOpen.Size = New System.Drawing.Size(24, 61)
        Me.TSPOpen.Text = "Apri"
        '
        'TSPCerca
        '
        Me.TSPCerca.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPCerca.Image = My.Resources.Resources.trova_W
        Me.TSPCerca.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSPCerca.Name = "TSPCerca"
        Me.TSPCerca.Size = New System.Drawing.Size(24, 61)
        Me.TSPCerca.Text = "Cerca"
        '
        'TSPSave
        '
        Me.TSPSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPSave.Image = My.Resources.Resources.save
        Me.TSPSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSPSave.Name = "TSPSave"
        Me.TSPSave.Size = New System.Drawing.Size(24, 61)
        Me.TSPSave.Text = "Salva"
        '
        'TSPSalvaNome
        '
        Me.TSPSalvaNome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPSalvaNome.Image = My.Resources.Resources.saveas
        Me.TSPSalvaNome.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSPSalvaNome.Name = "TSPSalvaNome"
        Me.TSPSalvaNome.Size = New System.Drawing.Size(24, 61)
        Me.TSPSalvaNome.Text = "Salva con Nome"
        '
        'TSSeparator1
        '
        Me.TSSeparator1.Name = "TSSeparator1"
        Me.TSSeparator1.Size = New System.Drawing.Size(6, 64)
        '
        'TSPPrint
        '
        Me.TSPPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPPrint.Image = My.Resources.Resources.stampa
        Me.TSPPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSPPrint.Name = "TSPPrint"
        Me.TSPPrint.Size = New System.Drawing.Size(24, 61)
        Me.TSPPrint.Text = "Stampa"
        '
        'TSSeparator2
        '
        Me.TSSeparator2.Name = "TSSeparator2"
        Me.TSSeparator2.Size = New System.Drawing.Size(6, 64)
        '
        'TSPTaglia
        '
        Me.TSPTaglia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPTaglia.Image = My.Resources.Resources.taglia
        Me.TSPTaglia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPTaglia.Name = "TSPTaglia"
        Me.TSPTaglia.Size = New System.Drawing.Size(24, 61)
        Me.TSPTaglia.Text = "Taglia"
        '
        'TSPCopia
        '
        Me.TSPCopia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPCopia.Image = My.Resources.Resources.copia
        Me.TSPCopia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPCopia.Name = "TSPCopia"
        Me.TSPCopia.Size = New System.Drawing.Size(24, 61)
        Me.TSPCopia.Text = "Copia"
        '
        'TSPIncolla
        '
        Me.TSPIncolla.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPIncolla.Image = My.Resources.Resources.incolla
        Me.TSPIncolla.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPIncolla.Name = "TSPIncolla"
        Me.TSPIncolla.Size = New System.Drawing.Size(24, 61)
        Me.TSPIncolla.Text = "Incolla"
        '
        'TSSeparator3
        '
        Me.TSSeparator3.Name = "TSSeparator3"
        Me.TSSeparator3.Size = New System.Drawing.Size(6, 64)
        '
        'TSPArchivio
        '
        Me.TSPArchivio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPArchivio.Image = My.Resources.Resources.Archivio_new
        Me.TSPArchivio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPArchivio.Name = "TSPArchivio"
        Me.TSPArchivio.Size = New System.Drawing.Size(24, 61)
        Me.TSPArchivio.Text = "Archivio"
        '
        'TSSeparator4
        '
        Me.TSSeparator4.Name = "TSSeparator4"
        Me.TSSeparator4.Size = New System.Drawing.Size(6, 64)
        '
        'TSPDatiGen
        '
        Me.TSPDatiGen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPDatiGen.Image = My.Resources.Resources.generale
        Me.TSPDatiGen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPDatiGen.Name = "TSPDatiGen"
        Me.TSPDatiGen.Size = New System.Drawing.Size(24, 61)
        Me.TSPDatiGen.Text = "Dati Generali"
        '
        'TSPFabbricati
        '
        Me.TSPFabbricati.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPFabbricati.Image = My.Resources.Resources.fabbricati
        Me.TSPFabbricati.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPFabbricati.Name = "TSPFabbricati"
        Me.TSPFabbricati.Size = New System.Drawing.Size(24, 61)
        Me.TSPFabbricati.Text = "Anagrafica Fabbricati"
        '
        'TSSeparator5
        '
        Me.TSSeparator5.Name = "TSSeparator5"
        Me.TSSeparator5.Size = New System.Drawing.Size(6, 64)
        '
        'TSPSoggetti
        '
        Me.TSPSoggetti.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPSoggetti.Image = My.Resources.Resources.soggetti
        Me.TSPSoggetti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPSoggetti.Name = "TSPSoggetti"
        Me.TSPSoggetti.Size = New System.Drawing.Size(24, 61)
        Me.TSPSoggetti.Text = "Gestione Soggetti"
        '
        'TSPIndice
        '
        Me.TSPIndice.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPIndice.Image = My.Resources.Resources.indice
        Me.TSPIndice.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPIndice.Name = "TSPIndice"
        Me.TSPIndice.Size = New System.Drawing.Size(24, 61)
        Me.TSPIndice.Text = "Indice dell'opera"
        '
        'TSPScadenze
        '
        Me.TSPScadenze.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPScadenze.Image = My.Resources.Resources.scadenze
        Me.TSPScadenze.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPScadenze.Name = "TSPScadenze"
        Me.TSPScadenze.Size = New System.Drawing.Size(24, 61)
        Me.TSPScadenze.Text = "TSPScadenze"
        Me.TSPScadenze.ToolTipText = "Scadenze"
        '
        'TSPGantt
        '
        Me.TSPGantt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPGantt.Image = My.Resources.Resources.gantt
        Me.TSPGantt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPGantt.Name = "TSPGantt"
        Me.TSPGantt.Size = New System.Drawing.Size(24, 61)
        Me.TSPGantt.Text = "TSPGantt"
        Me.TSPGantt.ToolTipText = "Gantt"
        '
        'TSSeparator6
        '
        Me.TSSeparator6.Name = "TSSeparator6"
        Me.TSSeparator6.Size = New System.Drawing.Size(6, 64)
        '
        'TSPImportaDaACR
        '
        Me.TSPImportaDaACR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPImportaDaACR.Image = My.Resources.Resources.importa_da_ACR
        Me.TSPImportaDaACR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPImportaDaACR.Name = "TSPImportaDaACR"
        Me.TSPImportaDaACR.Size = New System.Drawing.Size(24, 61)
        Me.TSPImportaDaACR.ToolTipText = "Importa da ACR"
        '
        'TSPImportaDaCDS
        '
        Me.TSPImportaDaCDS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPImportaDaCDS.Image = My.Resources.Resources.cds
        Me.TSPImportaDaCDS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPImportaDaCDS.Name = "TSPImportaDaCDS"
        Me.TSPImportaDaCDS.Size = New System.Drawing.Size(24, 61)
        Me.TSPImportaDaCDS.Text = "Importa da CDS"
        '
        'TSPImportaDaRevit
        '
        Me.TSPImportaDaRevit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPImportaDaRevit.Image = My.Resources.Resources.Revit
        Me.TSPImportaDaRevit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPImportaDaRevit.Name = "TSPImportaDaRevit"
        Me.TSPImportaDaRevit.Size = New System.Drawing.Size(24, 61)
        Me.TSPImportaDaRevit.Text = "Importa da Revit"
        '
        'TSDropRALRANOR
        '
        Me.TSDropRALRANOR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSDropRALRANOR.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSPLanciaACR, Me.TSPLanciaWinSafe, Me.TSPKeyNote})
        Me.TSDropRALRANOR.Image = My.Resources.Resources.ralranor
        Me.TSDropRALRANOR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSDropRALRANOR.Name = "TSDropRALRANOR"
        Me.TSDropRALRANOR.Size = New System.Drawing.Size(46, 61)
        Me.TSDropRALRANOR.Text = "ToolStripDropDownButton1"
        Me.TSDropRALRANOR.ToolTipText = "Avvia Applicativi RALRANOR"
        '
        'TSPLanciaACR
        '
        Me.TSPLanciaACR.Image = My.Resources.Resources.acr
        Me.TSPLanciaACR.Name = "TSPLanciaACR"
        Me.TSPLanciaACR.Size = New System.Drawing.Size(246, 46)
        Me.TSPLanciaACR.Text = "ACR"
        '
        'TSPLanciaWinSafe
        '
        Me.TSPLanciaWinSafe.Image = My.Resources.Resources.WinSafe
        Me.TSPLanciaWinSafe.Name = "TSPLanciaWinSafe"
        Me.TSPLanciaWinSafe.Size = New System.Drawing.Size(246, 46)
        Me.TSPLanciaWinSafe.Text = "WinSafe"
        '
        'TSPKeyNote
        '
        Me.TSPKeyNote.Name = "TSPKeyNote"
        Me.TSPKeyNote.Size = New System.Drawing.Size(246, 46)
        Me.TSPKeyNote.Text = "KeyNote"
        Me.TSPKeyNote.Visible = False
        '
        'TSSeparator7
        '
        Me.TSSeparator7.Name = "TSSeparator7"
        Me.TSSeparator7.Size = New System.Drawing.Size(6, 64)
        '
        'TSPChiudi
        '
        Me.TSPChiudi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPChiudi.Image = My.Resources.Resources.esci
        Me.TSPChiudi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPChiudi.Name = "TSPChiudi"
        Me.TSPChiudi.Size = New System.Drawing.Size(24, 61)
        Me.TSPChiudi.Text = "Chiudi Tutto"
        '
        'TSSeparator8
        '
        Me.TSSeparator8.Name = "TSSeparator8"
        Me.TSSeparator8.Size = New System.Drawing.Size(6, 64)
        '
        'TSLProgetto
        '
        Me.TSLProgetto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSLProgetto.ForeColor = System.Drawing.Color.White
        Me.TSLProgetto.Name = "TSLProgetto"
        Me.TSLProgetto.Size = New System.Drawing.Size(0, 61)
        '
        'TSPAssistenza
        '
        Me.TSPAssistenza.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSPAssistenza.ForeColor = System.Drawing.Color.White
        Me.TSPAssistenza.Image = My.Resources.Resources.Supremo
        Me.TSPAssistenza.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPAssistenza.Name = "TSPAssistenza"
        Me.TSPAssistenza.Size = New System.Drawing.Size(282, 61)
        Me.TSPAssistenza.Text = "Assistenza remota"
        '
        'TSPEmail
        '
        Me.TSPEmail.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSPEmail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPEmail.Image = My.Resources.Resources.email
        Me.TSPEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPEmail.Name = "TSPEmail"
        Me.TSPEmail.Size = New System.Drawing.Size(24, 61)
        Me.TSPEmail.Text = "ToolStripButton1"
        Me.TSPEmail.ToolTipText = "Email, Sito Web, Aggiornamenti"
        '
        'StatusStrip
        '
        Me.StatusStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSLArchivio, Me.TSProgressBar, Me.TSSLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 982)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Padding = New System.Windows.Forms.Padding(3, 0, 37, 0)
        Me.StatusStrip.Size = New System.Drawing.Size(1925, 48)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'TSLArchivio
        '
        Me.TSLArchivio.Name = "TSLArchivio"
        Me.TSLArchivio.Size = New System.Drawing.Size(214, 43)
        Me.TSLArchivio.Text = "Nome Archivio"
        '
        'TSProgressBar
        '
        Me.TSProgressBar.Name = "TSProgressBar"
        Me.TSProgressBar.Size = New System.Drawing.Size(200, 42)
        '
        'TSSLabel
        '
        Me.TSSLabel.Name = "TSSLabel"
        Me.TSSLabel.Size = New System.Drawing.Size(148, 43)
        Me.TSSLabel.Text = "Info Label"
        '
        'MDIMaint
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.maintpro2023
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(1925, 1030)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.Name = "MDIMaint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MaintPro 2023"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
