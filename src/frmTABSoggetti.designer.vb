<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTABSoggetti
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTABSoggetti))
        Me.TLPSoggetti = New System.Windows.Forms.TableLayoutPanel()
        Me.TSTABSoggetti = New System.Windows.Forms.ToolStrip()
        Me.TSBPrimo = New System.Windows.Forms.ToolStripButton()
        Me.TSBIndietro = New System.Windows.Forms.ToolStripButton()
        Me.TSBAvanti = New System.Windows.Forms.ToolStripButton()
        Me.TSBUltimo = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBAdd = New System.Windows.Forms.ToolStripButton()
        Me.TSBDel = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBImporta = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBEsci = New System.Windows.Forms.ToolStripButton()
        Me.LabelSoggetto = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LabelNRSoggetti = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TBCognome = New System.Windows.Forms.TextBox()
        Me.TBData = New System.Windows.Forms.TextBox()
        Me.TBVia = New System.Windows.Forms.TextBox()
        Me.TBCitta = New System.Windows.Forms.TextBox()
        Me.TBTel = New System.Windows.Forms.TextBox()
        Me.TBMobile = New System.Windows.Forms.TextBox()
        Me.TBPIVA = New System.Windows.Forms.TextBox()
        Me.TBNome = New System.Windows.Forms.TextBox()
        Me.TBNumero = New System.Windows.Forms.TextBox()
        Me.TBProv = New System.Windows.Forms.TextBox()
        Me.TBFax = New System.Windows.Forms.TextBox()
        Me.TBEmail = New System.Windows.Forms.TextBox()
        Me.RTBRagione = New System.Windows.Forms.RichTextBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBoxEnte = New System.Windows.Forms.CheckBox()
        Me.CBSesso = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TBCap = New System.Windows.Forms.TextBox()
        Me.LabelSoggettiTot = New System.Windows.Forms.Label()
        Me.TLPSoggetti.SuspendLayout()
        Me.TSTABSoggetti.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLPSoggetti
        '
        Me.TLPSoggetti.ColumnCount = 10
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 240.0!))
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 240.0!))
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TLPSoggetti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.TLPSoggetti.Controls.Add(Me.TSTABSoggetti, 0, 0)
        Me.TLPSoggetti.Controls.Add(Me.LabelSoggetto, 0, 1)
        Me.TLPSoggetti.Controls.Add(Me.Label2, 1, 2)
        Me.TLPSoggetti.Controls.Add(Me.Label3, 1, 3)
        Me.TLPSoggetti.Controls.Add(Me.Label4, 1, 4)
        Me.TLPSoggetti.Controls.Add(Me.Label5, 1, 5)
        Me.TLPSoggetti.Controls.Add(Me.Label6, 1, 6)
        Me.TLPSoggetti.Controls.Add(Me.Label7, 1, 7)
        Me.TLPSoggetti.Controls.Add(Me.Label8, 1, 8)
        Me.TLPSoggetti.Controls.Add(Me.LabelNRSoggetti, 0, 10)
        Me.TLPSoggetti.Controls.Add(Me.Label12, 4, 2)
        Me.TLPSoggetti.Controls.Add(Me.Label13, 4, 3)
        Me.TLPSoggetti.Controls.Add(Me.Label14, 4, 4)
        Me.TLPSoggetti.Controls.Add(Me.Label15, 4, 5)
        Me.TLPSoggetti.Controls.Add(Me.Label16, 4, 6)
        Me.TLPSoggetti.Controls.Add(Me.Label17, 4, 7)
        Me.TLPSoggetti.Controls.Add(Me.Label18, 4, 8)
        Me.TLPSoggetti.Controls.Add(Me.Label10, 1, 9)
        Me.TLPSoggetti.Controls.Add(Me.TBCognome, 2, 2)
        Me.TLPSoggetti.Controls.Add(Me.TBData, 2, 3)
        Me.TLPSoggetti.Controls.Add(Me.TBVia, 2, 4)
        Me.TLPSoggetti.Controls.Add(Me.TBCitta, 2, 5)
        Me.TLPSoggetti.Controls.Add(Me.TBTel, 2, 6)
        Me.TLPSoggetti.Controls.Add(Me.TBMobile, 2, 7)
        Me.TLPSoggetti.Controls.Add(Me.TBPIVA, 2, 8)
        Me.TLPSoggetti.Controls.Add(Me.TBNome, 5, 2)
        Me.TLPSoggetti.Controls.Add(Me.TBNumero, 5, 4)
        Me.TLPSoggetti.Controls.Add(Me.TBProv, 5, 5)
        Me.TLPSoggetti.Controls.Add(Me.TBFax, 5, 6)
        Me.TLPSoggetti.Controls.Add(Me.TBEmail, 5, 7)
        Me.TLPSoggetti.Controls.Add(Me.RTBRagione, 2, 9)
        Me.TLPSoggetti.Controls.Add(Me.DateTimePicker1, 3, 3)
        Me.TLPSoggetti.Controls.Add(Me.CheckBoxEnte, 8, 8)
        Me.TLPSoggetti.Controls.Add(Me.CBSesso, 5, 3)
        Me.TLPSoggetti.Controls.Add(Me.Label19, 6, 5)
        Me.TLPSoggetti.Controls.Add(Me.TBCap, 7, 5)
        Me.TLPSoggetti.Controls.Add(Me.LabelSoggettiTot, 8, 10)
        Me.TLPSoggetti.Location = New System.Drawing.Point(56, 52)
        Me.TLPSoggetti.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPSoggetti.Name = "TLPSoggetti"
        Me.TLPSoggetti.RowCount = 11
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPSoggetti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPSoggetti.Size = New System.Drawing.Size(1605, 944)
        Me.TLPSoggetti.TabIndex = 0
        '
        'TSTABSoggetti
        '
        Me.TSTABSoggetti.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TLPSoggetti.SetColumnSpan(Me.TSTABSoggetti, 10)
        Me.TSTABSoggetti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TSTABSoggetti.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.TSTABSoggetti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBPrimo, Me.TSBIndietro, Me.TSBAvanti, Me.TSBUltimo, Me.TSSeparator1, Me.TSBAdd, Me.TSBDel, Me.TSSeparator2, Me.TSBImporta, Me.TSSeparator3, Me.TSBEsci})
        Me.TSTABSoggetti.Location = New System.Drawing.Point(0, 0)
        Me.TSTABSoggetti.Name = "TSTABSoggetti"
        Me.TSTABSoggetti.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.TSTABSoggetti.Size = New System.Drawing.Size(1605, 27)
        Me.TSTABSoggetti.TabIndex = 0
        Me.TSTABSoggetti.Text = "ToolStrip1"
        '
        'TSBPrimo
        '
        Me.TSBPrimo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBPrimo.Image = My.Resources.Resources.recprimo
        Me.TSBPrimo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBPrimo.Name = "TSBPrimo"
        Me.TSBPrimo.Size = New System.Drawing.Size(24, 24)
        Me.TSBPrimo.Text = "Primo Soggetto"
        '
        'TSBIndietro
        '
        Me.TSBIndietro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBIndietro.Image = My.Resources.Resources.btnsx
        Me.TSBIndietro.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBIndietro.Name = "TSBIndietro"
        Me.TSBIndietro.Size = New System.Drawing.Size(24, 24)
        Me.TSBIndietro.Text = "Indietro"
        '
        'TSBAvanti
        '
        Me.TSBAvanti.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBAvanti.Image = My.Resources.Resources.btndx
        Me.TSBAvanti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBAvanti.Name = "TSBAvanti"
        Me.TSBAvanti.Size = New System.Drawing.Size(24, 24)
        Me.TSBAvanti.Text = "Avanti"
        '
        'TSBUltimo
        '
        Me.TSBUltimo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBUltimo.Image = My.Resources.Resources.recultimo
        Me.TSBUltimo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBUltimo.Name = "TSBUltimo"
        Me.TSBUltimo.Size = New System.Drawing.Size(24, 24)
        Me.TSBUltimo.Text = "Ultimo Soggetto"
        '
        'TSSeparator1
        '
        Me.TSSeparator1.Name = "TSSeparator1"
        Me.TSSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'TSBAdd
        '
        Me.TSBAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBAdd.Image = My.Resources.Resources.recadd
        Me.TSBAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBAdd.Name = "TSBAdd"
        Me.TSBAdd.Size = New System.Drawing.Size(24, 24)
        Me.TSBAdd.Text = "Nuovo Soggetto"
        '
        'TSBDel
        '
        Me.TSBDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBDel.Image = My.Resources.Resources.btndel
        Me.TSBDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBDel.Name = "TSBDel"
        Me.TSBDel.Size = New System.Drawing.Size(24, 24)
        Me.TSBDel.Text = "Cancella Soggetto"
        '
        'TSSeparator2
        '
        Me.TSSeparator2.Name = "TSSeparator2"
        Me.TSSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'TSBImporta
        '
        Me.TSBImporta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBImporta.Image = My.Resources.Resources.soggettiadd
        Me.TSBImporta.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBImporta.Name = "TSBImporta"
        Me.TSBImporta.Size = New System.Drawing.Size(24, 24)
        Me.TSBImporta.Text = "Importa Soggetti"
        '
        'TSSeparator3
        '
        Me.TSSeparator3.Name = "TSSeparator3"
        Me.TSSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'TSBEsci
        '
        Me.TSBEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBEsci.Image = My.Resources.Resources.esci_w
        Me.TSBEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBEsci.Name = "TSBEsci"
        Me.TSBEsci.Size = New System.Drawing.Size(24, 24)
        Me.TSBEsci.Text = "ESCI"
        '
        'LabelSoggetto
        '
        Me.LabelSoggetto.AutoSize = True
        Me.TLPSoggetti.SetColumnSpan(Me.LabelSoggetto, 8)
        Me.LabelSoggetto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSoggetto.Location = New System.Drawing.Point(5, 27)
        Me.LabelSoggetto.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelSoggetto.Name = "LabelSoggetto"
        Me.LabelSoggetto.Size = New System.Drawing.Size(1485, 57)
        Me.LabelSoggetto.TabIndex = 1
        Me.LabelSoggetto.Text = "Soggetto n° "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(45, 84)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(230, 57)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Cognome/Ente:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(45, 141)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(230, 57)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Data di Nascita:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(45, 198)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(230, 57)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Via:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(45, 255)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(230, 57)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Città:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(45, 312)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(230, 57)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Telefono:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(45, 369)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(230, 57)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Cellulare:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(45, 426)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(230, 57)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "C.F./P.IVA:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNRSoggetti
        '
        Me.LabelNRSoggetti.AutoSize = True
        Me.TLPSoggetti.SetColumnSpan(Me.LabelNRSoggetti, 8)
        Me.LabelNRSoggetti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelNRSoggetti.Location = New System.Drawing.Point(5, 887)
        Me.LabelNRSoggetti.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelNRSoggetti.Name = "LabelNRSoggetti"
        Me.LabelNRSoggetti.Size = New System.Drawing.Size(1485, 57)
        Me.LabelNRSoggetti.TabIndex = 9
        Me.LabelNRSoggetti.Text = "Soggetti inseriti n°:"
        Me.LabelNRSoggetti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(722, 84)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(230, 57)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Nome:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Location = New System.Drawing.Point(722, 141)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(230, 57)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Sesso:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Location = New System.Drawing.Point(722, 198)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(230, 57)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Numero:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Location = New System.Drawing.Point(722, 255)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(230, 57)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "Provincia:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Location = New System.Drawing.Point(722, 312)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(230, 57)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "Fax:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Location = New System.Drawing.Point(722, 369)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(230, 57)
        Me.Label17.TabIndex = 17
        Me.Label17.Text = "E-mail:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.TLPSoggetti.SetColumnSpan(Me.Label18, 4)
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Location = New System.Drawing.Point(722, 426)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(768, 57)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = "Soggetto/Ente Giuridico:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(45, 483)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(230, 404)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Ragione Sociale:"
        '
        'TBCognome
        '
        Me.TBCognome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBCognome.Location = New System.Drawing.Point(285, 89)
        Me.TBCognome.Margin = New System.Windows.Forms.Padding(5)
        Me.TBCognome.Name = "TBCognome"
        Me.TBCognome.Size = New System.Drawing.Size(368, 38)
        Me.TBCognome.TabIndex = 1
        '
        'TBData
        '
        Me.TBData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBData.Location = New System.Drawing.Point(285, 146)
        Me.TBData.Margin = New System.Windows.Forms.Padding(5)
        Me.TBData.Name = "TBData"
        Me.TBData.Size = New System.Drawing.Size(368, 38)
        Me.TBData.TabIndex = 3
        '
        'TBVia
        '
        Me.TBVia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBVia.Location = New System.Drawing.Point(285, 203)
        Me.TBVia.Margin = New System.Windows.Forms.Padding(5)
        Me.TBVia.Name = "TBVia"
        Me.TBVia.Size = New System.Drawing.Size(368, 38)
        Me.TBVia.TabIndex = 5
        '
        'TBCitta
        '
        Me.TBCitta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBCitta.Location = New System.Drawing.Point(285, 260)
        Me.TBCitta.Margin = New System.Windows.Forms.Padding(5)
        Me.TBCitta.Name = "TBCitta"
        Me.TBCitta.Size = New System.Drawing.Size(368, 38)
        Me.TBCitta.TabIndex = 7
        '
        'TBTel
        '
        Me.TBTel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBTel.Location = New System.Drawing.Point(285, 317)
        Me.TBTel.Margin = New System.Windows.Forms.Padding(5)
        Me.TBTel.Name = "TBTel"
        Me.TBTel.Size = New System.Drawing.Size(368, 38)
        Me.TBTel.TabIndex = 10
        '
        'TBMobile
        '
        Me.TBMobile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBMobile.Location = New System.Drawing.Point(285, 374)
        Me.TBMobile.Margin = New System.Windows.Forms.Padding(5)
        Me.TBMobile.Name = "TBMobile"
        Me.TBMobile.Size = New System.Drawing.Size(368, 38)
        Me.TBMobile.TabIndex = 12
        '
        'TBPIVA
        '
        Me.TBPIVA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBPIVA.Location = New System.Drawing.Point(285, 431)
        Me.TBPIVA.Margin = New System.Windows.Forms.Padding(5)
        Me.TBPIVA.Name = "TBPIVA"
        Me.TBPIVA.Size = New System.Drawing.Size(368, 38)
        Me.TBPIVA.TabIndex = 14
        '
        'TBNome
        '
        Me.TBNome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBNome.Location = New System.Drawing.Point(962, 89)
        Me.TBNome.Margin = New System.Windows.Forms.Padding(5)
        Me.TBNome.Name = "TBNome"
        Me.TBNome.Size = New System.Drawing.Size(179, 38)
        Me.TBNome.TabIndex = 2
        '
        'TBNumero
        '
        Me.TBNumero.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBNumero.Location = New System.Drawing.Point(962, 203)
        Me.TBNumero.Margin = New System.Windows.Forms.Padding(5)
        Me.TBNumero.Name = "TBNumero"
        Me.TBNumero.Size = New System.Drawing.Size(179, 38)
        Me.TBNumero.TabIndex = 6
        '
        'TBProv
        '
        Me.TBProv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBProv.Location = New System.Drawing.Point(962, 260)
        Me.TBProv.Margin = New System.Windows.Forms.Padding(5)
        Me.TBProv.Name = "TBProv"
        Me.TBProv.Size = New System.Drawing.Size(179, 38)
        Me.TBProv.TabIndex = 8
        '
        'TBFax
        '
        Me.TBFax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBFax.Location = New System.Drawing.Point(962, 317)
        Me.TBFax.Margin = New System.Windows.Forms.Padding(5)
        Me.TBFax.Name = "TBFax"
        Me.TBFax.Size = New System.Drawing.Size(179, 38)
        Me.TBFax.TabIndex = 11
        '
        'TBEmail
        '
        Me.TBEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBEmail.Location = New System.Drawing.Point(962, 374)
        Me.TBEmail.Margin = New System.Windows.Forms.Padding(5)
        Me.TBEmail.Name = "TBEmail"
        Me.TBEmail.Size = New System.Drawing.Size(179, 38)
        Me.TBEmail.TabIndex = 13
        '
        'RTBRagione
        '
        Me.TLPSoggetti.SetColumnSpan(Me.RTBRagione, 7)
        Me.RTBRagione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTBRagione.Location = New System.Drawing.Point(285, 488)
        Me.RTBRagione.Margin = New System.Windows.Forms.Padding(5)
        Me.RTBRagione.Name = "RTBRagione"
        Me.RTBRagione.Size = New System.Drawing.Size(1264, 394)
        Me.RTBRagione.TabIndex = 16
        Me.RTBRagione.Text = ""
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DateTimePicker1.Location = New System.Drawing.Point(663, 146)
        Me.DateTimePicker1.Margin = New System.Windows.Forms.Padding(5)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(49, 38)
        Me.DateTimePicker1.TabIndex = 36
        '
        'CheckBoxEnte
        '
        Me.CheckBoxEnte.AutoSize = True
        Me.CheckBoxEnte.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBoxEnte.Location = New System.Drawing.Point(1500, 431)
        Me.CheckBoxEnte.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBoxEnte.Name = "CheckBoxEnte"
        Me.CheckBoxEnte.Size = New System.Drawing.Size(34, 33)
        Me.CheckBoxEnte.TabIndex = 15
        Me.CheckBoxEnte.UseVisualStyleBackColor = True
        '
        'CBSesso
        '
        Me.CBSesso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBSesso.FormattingEnabled = True
        Me.CBSesso.Location = New System.Drawing.Point(962, 146)
        Me.CBSesso.Margin = New System.Windows.Forms.Padding(5)
        Me.CBSesso.Name = "CBSesso"
        Me.CBSesso.Size = New System.Drawing.Size(179, 39)
        Me.CBSesso.TabIndex = 4
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.Location = New System.Drawing.Point(1151, 255)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(150, 57)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "CAP:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TBCap
        '
        Me.TBCap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBCap.Location = New System.Drawing.Point(1311, 260)
        Me.TBCap.Margin = New System.Windows.Forms.Padding(5)
        Me.TBCap.Name = "TBCap"
        Me.TBCap.Size = New System.Drawing.Size(179, 38)
        Me.TBCap.TabIndex = 9
        '
        'LabelSoggettiTot
        '
        Me.LabelSoggettiTot.AutoSize = True
        Me.LabelSoggettiTot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSoggettiTot.Location = New System.Drawing.Point(1500, 887)
        Me.LabelSoggettiTot.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelSoggettiTot.Name = "LabelSoggettiTot"
        Me.LabelSoggettiTot.Size = New System.Drawing.Size(49, 57)
        Me.LabelSoggettiTot.TabIndex = 42
        Me.LabelSoggettiTot.Text = "X"
        Me.LabelSoggettiTot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmTABSoggetti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1744, 1061)
        Me.Controls.Add(Me.TLPSoggetti)
        Me.ForeColor = System.Drawing.Color.DarkBlue
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "frmTABSoggetti"
        Me.Text = "Soggetti"
        Me.TLPSoggetti.ResumeLayout(false)
        Me.TLPSoggetti.PerformLayout
        Me.TSTABSoggetti.ResumeLayout(false)
        Me.TSTABSoggetti.PerformLayout
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents TLPSoggetti As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TSTABSoggetti As System.Windows.Forms.ToolStrip
    Friend WithEvents LabelSoggetto As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LabelNRSoggetti As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TBCognome As System.Windows.Forms.TextBox
    Friend WithEvents TBData As System.Windows.Forms.TextBox
    Friend WithEvents TBVia As System.Windows.Forms.TextBox
    Friend WithEvents TBCitta As System.Windows.Forms.TextBox
    Friend WithEvents TBTel As System.Windows.Forms.TextBox
    Friend WithEvents TBMobile As System.Windows.Forms.TextBox
    Friend WithEvents TBPIVA As System.Windows.Forms.TextBox
    Friend WithEvents TBNome As System.Windows.Forms.TextBox
    Friend WithEvents TBNumero As System.Windows.Forms.TextBox
    Friend WithEvents TBProv As System.Windows.Forms.TextBox
    Friend WithEvents TBFax As System.Windows.Forms.TextBox
    Friend WithEvents TBEmail As System.Windows.Forms.TextBox
    Friend WithEvents RTBRagione As System.Windows.Forms.RichTextBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBoxEnte As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TSBPrimo As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBIndietro As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBAvanti As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBUltimo As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents CBSesso As System.Windows.Forms.ComboBox
    Friend WithEvents TBCap As System.Windows.Forms.TextBox
    Friend WithEvents LabelSoggettiTot As System.Windows.Forms.Label
    Friend WithEvents TSSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBImporta As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSSeparator3 As System.Windows.Forms.ToolStripSeparator
End Class
