Partial Class frmFabbricati
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFabbricati))
        Me.TabControlFab = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TLP1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelFab = New System.Windows.Forms.Label()
        Me.LabelNumFab = New System.Windows.Forms.Label()
        Me.ComboBoxFab = New System.Windows.Forms.ComboBox()
        Me.DGViewFab = New System.Windows.Forms.DataGridView()
        Me.NumTotale = New System.Windows.Forms.NumericUpDown()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TLP2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TBIstat = New System.Windows.Forms.TextBox()
        Me.CBImmo = New System.Windows.Forms.ComboBox()
        Me.TBPRGC = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.CBCatC = New System.Windows.Forms.ComboBox()
        Me.CBCatB = New System.Windows.Forms.ComboBox()
        Me.CBCatA = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CBCatD = New System.Windows.Forms.ComboBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TLP3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPDatiFab1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TBIstatFab = New System.Windows.Forms.TextBox()
        Me.TBIntFab = New System.Windows.Forms.TextBox()
        Me.TBDataFab = New System.Windows.Forms.TextBox()
        Me.TBZonaFab = New System.Windows.Forms.TextBox()
        Me.TBParFab = New System.Windows.Forms.TextBox()
        Me.TBSezFab = New System.Windows.Forms.TextBox()
        Me.DateTimePickerFab = New System.Windows.Forms.DateTimePicker()
        Me.TLPDatiFab2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.NumericUpDownUni = New System.Windows.Forms.NumericUpDown()
        Me.CBFab = New System.Windows.Forms.ComboBox()
        Me.CBUni = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.DGVFab = New System.Windows.Forms.DataGridView()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TLP4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TBIstatTer = New System.Windows.Forms.TextBox()
        Me.TBIntTer = New System.Windows.Forms.TextBox()
        Me.TBDataTer = New System.Windows.Forms.TextBox()
        Me.TBZonaTer = New System.Windows.Forms.TextBox()
        Me.TBParTer = New System.Windows.Forms.TextBox()
        Me.TBSezTer = New System.Windows.Forms.TextBox()
        Me.DateTimePickerTer = New System.Windows.Forms.DateTimePicker()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.NumericUpDownTer = New System.Windows.Forms.NumericUpDown()
        Me.CBTerreno = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.DGVTerreno = New System.Windows.Forms.DataGridView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TLP5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.CBFabUnita = New System.Windows.Forms.ComboBox()
        Me.CBUnita = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.DGVUnita = New System.Windows.Forms.DataGridView()
        Me.TBFabUnita = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TLP6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.DGVConsistenza = New System.Windows.Forms.DataGridView()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TLP7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.NumericUpDownPer = New System.Windows.Forms.NumericUpDown()
        Me.CBPer = New System.Windows.Forms.ComboBox()
        Me.DGVPertinenza = New System.Windows.Forms.DataGridView()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TLP8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.DGVLocalizzazione = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSButtonNew = New System.Windows.Forms.ToolStripButton()
        Me.TSButtonDel = New System.Windows.Forms.ToolStripButton()
        Me.TSSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSButtonEsci = New System.Windows.Forms.ToolStripButton()
        Me.TLPFab = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControlFab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TLP1.SuspendLayout()
        CType(Me.DGViewFab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTotale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TLP2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TLP3.SuspendLayout()
        Me.TLPDatiFab1.SuspendLayout()
        Me.TLPDatiFab2.SuspendLayout()
        CType(Me.NumericUpDownUni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVFab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.TLP4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.NumericUpDownTer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVTerreno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.TLP5.SuspendLayout()
        CType(Me.DGVUnita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.TLP6.SuspendLayout()
        CType(Me.DGVConsistenza, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.TLP7.SuspendLayout()
        CType(Me.NumericUpDownPer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVPertinenza, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        Me.TLP8.SuspendLayout()
        CType(Me.DGVLocalizzazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.TLPFab.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlFab
        '
        Me.TabControlFab.Controls.Add(Me.TabPage1)
        Me.TabControlFab.Controls.Add(Me.TabPage2)
        Me.TabControlFab.Controls.Add(Me.TabPage3)
        Me.TabControlFab.Controls.Add(Me.TabPage4)
        Me.TabControlFab.Controls.Add(Me.TabPage5)
        Me.TabControlFab.Controls.Add(Me.TabPage6)
        Me.TabControlFab.Controls.Add(Me.TabPage7)
        Me.TabControlFab.Controls.Add(Me.TabPage8)
        Me.TabControlFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlFab.ItemSize = New System.Drawing.Size(165, 30)
        Me.TabControlFab.Location = New System.Drawing.Point(5, 32)
        Me.TabControlFab.Margin = New System.Windows.Forms.Padding(5)
        Me.TabControlFab.Multiline = True
        Me.TabControlFab.Name = "TabControlFab"
        Me.TabControlFab.SelectedIndex = 0
        Me.TabControlFab.Size = New System.Drawing.Size(1569, 876)
        Me.TabControlFab.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControlFab.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TLP1)
        Me.TabPage1.Location = New System.Drawing.Point(10, 70)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage1.Size = New System.Drawing.Size(1549, 796)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "DATI FABBRICATI"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TLP1
        '
        Me.TLP1.BackColor = System.Drawing.Color.LightGray
        Me.TLP1.ColumnCount = 4
        Me.TLP1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TLP1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TLP1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TLP1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLP1.Controls.Add(Me.LabelFab, 0, 0)
        Me.TLP1.Controls.Add(Me.LabelNumFab, 2, 0)
        Me.TLP1.Controls.Add(Me.ComboBoxFab, 2, 1)
        Me.TLP1.Controls.Add(Me.DGViewFab, 0, 2)
        Me.TLP1.Controls.Add(Me.NumTotale, 0, 1)
        Me.TLP1.Location = New System.Drawing.Point(27, 33)
        Me.TLP1.Margin = New System.Windows.Forms.Padding(5)
        Me.TLP1.Name = "TLP1"
        Me.TLP1.RowCount = 3
        Me.TLP1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLP1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLP1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLP1.Size = New System.Drawing.Size(867, 544)
        Me.TLP1.TabIndex = 0
        '
        'LabelFab
        '
        Me.LabelFab.AutoSize = True
        Me.LabelFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelFab.Location = New System.Drawing.Point(5, 0)
        Me.LabelFab.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelFab.Name = "LabelFab"
        Me.LabelFab.Size = New System.Drawing.Size(190, 57)
        Me.LabelFab.TabIndex = 0
        Me.LabelFab.Text = "Fabbricati:"
        Me.LabelFab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNumFab
        '
        Me.LabelNumFab.AutoSize = True
        Me.LabelNumFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelNumFab.Location = New System.Drawing.Point(253, 0)
        Me.LabelNumFab.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelNumFab.Name = "LabelNumFab"
        Me.LabelNumFab.Size = New System.Drawing.Size(190, 57)
        Me.LabelNumFab.TabIndex = 1
        Me.LabelNumFab.Text = "Fabbricato:"
        Me.LabelNumFab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBoxFab
        '
        Me.ComboBoxFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxFab.FormattingEnabled = True
        Me.ComboBoxFab.Location = New System.Drawing.Point(253, 62)
        Me.ComboBoxFab.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBoxFab.Name = "ComboBoxFab"
        Me.ComboBoxFab.Size = New System.Drawing.Size(190, 39)
        Me.ComboBoxFab.TabIndex = 3
        '
        'DGViewFab
        '
        Me.DGViewFab.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TLP1.SetColumnSpan(Me.DGViewFab, 4)
        Me.DGViewFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGViewFab.Location = New System.Drawing.Point(5, 119)
        Me.DGViewFab.Margin = New System.Windows.Forms.Padding(5)
        Me.DGViewFab.Name = "DGViewFab"
        Me.DGViewFab.RowTemplate.Height = 24
        Me.DGViewFab.Size = New System.Drawing.Size(857, 420)
        Me.DGViewFab.TabIndex = 4
        '
        'NumTotale
        '
        Me.TLP1.SetColumnSpan(Me.NumTotale, 2)
        Me.NumTotale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumTotale.Location = New System.Drawing.Point(5, 62)
        Me.NumTotale.Margin = New System.Windows.Forms.Padding(5)
        Me.NumTotale.Name = "NumTotale"
        Me.NumTotale.Size = New System.Drawing.Size(238, 38)
        Me.NumTotale.TabIndex = 5
        Me.NumTotale.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TLP2)
        Me.TabPage2.Location = New System.Drawing.Point(10, 70)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage2.Size = New System.Drawing.Size(1549, 796)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "DATI URBANISTICI"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TLP2
        '
        Me.TLP2.BackColor = System.Drawing.Color.LightGray
        Me.TLP2.ColumnCount = 5
        Me.TLP2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLP2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLP2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TLP2.Controls.Add(Me.TableLayoutPanel3, 1, 1)
        Me.TLP2.Controls.Add(Me.TableLayoutPanel4, 3, 1)
        Me.TLP2.Location = New System.Drawing.Point(11, 12)
        Me.TLP2.Margin = New System.Windows.Forms.Padding(5)
        Me.TLP2.Name = "TLP2"
        Me.TLP2.RowCount = 3
        Me.TLP2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TLP2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TLP2.Size = New System.Drawing.Size(1517, 703)
        Me.TLP2.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.LightGray
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TBIstat, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.CBImmo, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.TBPRGC, 1, 4)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(45, 43)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 9
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(686, 617)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(676, 76)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Dati Immobile"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(5, 498)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(333, 80)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Immobile:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(5, 268)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(333, 76)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Anno Riferimento PRGC:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(5, 114)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(333, 76)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Codice Istat:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TBIstat
        '
        Me.TBIstat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBIstat.Location = New System.Drawing.Point(348, 119)
        Me.TBIstat.Margin = New System.Windows.Forms.Padding(5)
        Me.TBIstat.Name = "TBIstat"
        Me.TBIstat.Size = New System.Drawing.Size(333, 38)
        Me.TBIstat.TabIndex = 1
        '
        'CBImmo
        '
        Me.CBImmo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBImmo.FormattingEnabled = True
        Me.CBImmo.Location = New System.Drawing.Point(348, 503)
        Me.CBImmo.Margin = New System.Windows.Forms.Padding(5)
        Me.CBImmo.Name = "CBImmo"
        Me.CBImmo.Size = New System.Drawing.Size(333, 39)
        Me.CBImmo.TabIndex = 3
        '
        'TBPRGC
        '
        Me.TBPRGC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBPRGC.Location = New System.Drawing.Point(348, 273)
        Me.TBPRGC.Margin = New System.Windows.Forms.Padding(5)
        Me.TBPRGC.Name = "TBPRGC"
        Me.TBPRGC.Size = New System.Drawing.Size(333, 38)
        Me.TBPRGC.TabIndex = 2
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.LightGray
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.CBCatC, 1, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.CBCatB, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.CBCatA, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label8, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.Label7, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label9, 0, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.CBCatD, 1, 8)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(781, 43)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 10
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(686, 617)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'CBCatC
        '
        Me.CBCatC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBCatC.FormattingEnabled = True
        Me.CBCatC.Location = New System.Drawing.Point(245, 407)
        Me.CBCatC.Margin = New System.Windows.Forms.Padding(5)
        Me.CBCatC.Name = "CBCatC"
        Me.CBCatC.Size = New System.Drawing.Size(230, 39)
        Me.CBCatC.TabIndex = 6
        '
        'CBCatB
        '
        Me.CBCatB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBCatB.FormattingEnabled = True
        Me.CBCatB.Location = New System.Drawing.Point(245, 282)
        Me.CBCatB.Margin = New System.Windows.Forms.Padding(5)
        Me.CBCatB.Name = "CBCatB"
        Me.CBCatB.Size = New System.Drawing.Size(230, 39)
        Me.CBCatB.TabIndex = 5
        '
        'CBCatA
        '
        Me.CBCatA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBCatA.FormattingEnabled = True
        Me.CBCatA.Location = New System.Drawing.Point(245, 157)
        Me.CBCatA.Margin = New System.Windows.Forms.Padding(5)
        Me.CBCatA.Name = "CBCatA"
        Me.CBCatA.Size = New System.Drawing.Size(230, 39)
        Me.CBCatA.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(5, 402)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(230, 49)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Categoria C:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(5, 277)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(230, 49)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Categoria B:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(5, 152)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(230, 49)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Categoria A:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label2, 3)
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(676, 76)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Destinazione Immobile"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(5, 527)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(230, 49)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Categoria D:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CBCatD
        '
        Me.CBCatD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBCatD.FormattingEnabled = True
        Me.CBCatD.Location = New System.Drawing.Point(245, 532)
        Me.CBCatD.Margin = New System.Windows.Forms.Padding(5)
        Me.CBCatD.Name = "CBCatD"
        Me.CBCatD.Size = New System.Drawing.Size(230, 39)
        Me.CBCatD.TabIndex = 7
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TLP3)
        Me.TabPage3.Location = New System.Drawing.Point(10, 70)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage3.Size = New System.Drawing.Size(1549, 796)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "DATI CATASTALI - Fabbricati"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TLP3
        '
        Me.TLP3.BackColor = System.Drawing.Color.LightGray
        Me.TLP3.ColumnCount = 1
        Me.TLP3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP3.Controls.Add(Me.TLPDatiFab1, 0, 0)
        Me.TLP3.Controls.Add(Me.TLPDatiFab2, 0, 1)
        Me.TLP3.Location = New System.Drawing.Point(136, 69)
        Me.TLP3.Margin = New System.Windows.Forms.Padding(5)
        Me.TLP3.Name = "TLP3"
        Me.TLP3.RowCount = 2
        Me.TLP3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 310.0!))
        Me.TLP3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP3.Size = New System.Drawing.Size(1227, 601)
        Me.TLP3.TabIndex = 0
        '
        'TLPDatiFab1
        '
        Me.TLPDatiFab1.ColumnCount = 4
        Me.TLPDatiFab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TLPDatiFab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TLPDatiFab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TLPDatiFab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 159.0!))
        Me.TLPDatiFab1.Controls.Add(Me.Label10, 0, 0)
        Me.TLPDatiFab1.Controls.Add(Me.Label11, 1, 0)
        Me.TLPDatiFab1.Controls.Add(Me.Label12, 2, 0)
        Me.TLPDatiFab1.Controls.Add(Me.Label13, 0, 2)
        Me.TLPDatiFab1.Controls.Add(Me.Label14, 1, 2)
        Me.TLPDatiFab1.Controls.Add(Me.Label15, 2, 2)
        Me.TLPDatiFab1.Controls.Add(Me.TBIstatFab, 0, 1)
        Me.TLPDatiFab1.Controls.Add(Me.TBIntFab, 1, 1)
        Me.TLPDatiFab1.Controls.Add(Me.TBDataFab, 2, 1)
        Me.TLPDatiFab1.Controls.Add(Me.TBZonaFab, 0, 3)
        Me.TLPDatiFab1.Controls.Add(Me.TBParFab, 1, 3)
        Me.TLPDatiFab1.Controls.Add(Me.TBSezFab, 2, 3)
        Me.TLPDatiFab1.Controls.Add(Me.DateTimePickerFab, 3, 1)
        Me.TLPDatiFab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPDatiFab1.Location = New System.Drawing.Point(5, 5)
        Me.TLPDatiFab1.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPDatiFab1.Name = "TLPDatiFab1"
        Me.TLPDatiFab1.RowCount = 4
        Me.TLPDatiFab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TLPDatiFab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TLPDatiFab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TLPDatiFab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TLPDatiFab1.Size = New System.Drawing.Size(1217, 300)
        Me.TLPDatiFab1.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(5, 0)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(339, 76)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Codice ISTAT:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(354, 0)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(339, 76)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Intestazione:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.TLPDatiFab1.SetColumnSpan(Me.Label12, 2)
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(703, 0)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(509, 76)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Data Acquisizione:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Location = New System.Drawing.Point(5, 152)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(339, 76)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Zona Censuaria:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Location = New System.Drawing.Point(354, 152)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(339, 76)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Partita:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.TLPDatiFab1.SetColumnSpan(Me.Label15, 2)
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Location = New System.Drawing.Point(703, 152)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(509, 76)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Sezione Censuaria:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TBIstatFab
        '
        Me.TBIstatFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBIstatFab.Location = New System.Drawing.Point(5, 81)
        Me.TBIstatFab.Margin = New System.Windows.Forms.Padding(5)
        Me.TBIstatFab.Name = "TBIstatFab"
        Me.TBIstatFab.Size = New System.Drawing.Size(339, 38)
        Me.TBIstatFab.TabIndex = 6
        '
        'TBIntFab
        '
        Me.TBIntFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBIntFab.Location = New System.Drawing.Point(354, 81)
        Me.TBIntFab.Margin = New System.Windows.Forms.Padding(5)
        Me.TBIntFab.Name = "TBIntFab"
        Me.TBIntFab.Size = New System.Drawing.Size(339, 38)
        Me.TBIntFab.TabIndex = 7
        '
        'TBDataFab
        '
        Me.TBDataFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBDataFab.Location = New System.Drawing.Point(703, 81)
        Me.TBDataFab.Margin = New System.Windows.Forms.Padding(5)
        Me.TBDataFab.Name = "TBDataFab"
        Me.TBDataFab.Size = New System.Drawing.Size(349, 38)
        Me.TBDataFab.TabIndex = 8
        '
        'TBZonaFab
        '
        Me.TBZonaFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBZonaFab.Location = New System.Drawing.Point(5, 233)
        Me.TBZonaFab.Margin = New System.Windows.Forms.Padding(5)
        Me.TBZonaFab.Name = "TBZonaFab"
        Me.TBZonaFab.Size = New System.Drawing.Size(339, 38)
        Me.TBZonaFab.TabIndex = 9
        '
        'TBParFab
        '
        Me.TBParFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBParFab.Location = New System.Drawing.Point(354, 233)
        Me.TBParFab.Margin = New System.Windows.Forms.Padding(5)
        Me.TBParFab.Name = "TBParFab"
        Me.TBParFab.Size = New System.Drawing.Size(339, 38)
        Me.TBParFab.TabIndex = 10
        '
        'TBSezFab
        '
        Me.TLPDatiFab1.SetColumnSpan(Me.TBSezFab, 2)
        Me.TBSezFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBSezFab.Location = New System.Drawing.Point(703, 233)
        Me.TBSezFab.Margin = New System.Windows.Forms.Padding(5)
        Me.TBSezFab.Name = "TBSezFab"
        Me.TBSezFab.Size = New System.Drawing.Size(509, 38)
        Me.TBSezFab.TabIndex = 11
        '
        'DateTimePickerFab
        '
        Me.DateTimePickerFab.Location = New System.Drawing.Point(1062, 81)
        Me.DateTimePickerFab.Margin = New System.Windows.Forms.Padding(5)
        Me.DateTimePickerFab.Name = "DateTimePickerFab"
        Me.DateTimePickerFab.Size = New System.Drawing.Size(44, 38)
        Me.DateTimePickerFab.TabIndex = 12
        '
        'TLPDatiFab2
        '
        Me.TLPDatiFab2.ColumnCount = 4
        Me.TLPDatiFab2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TLPDatiFab2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TLPDatiFab2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TLPDatiFab2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPDatiFab2.Controls.Add(Me.Label16, 0, 0)
        Me.TLPDatiFab2.Controls.Add(Me.Label17, 1, 0)
        Me.TLPDatiFab2.Controls.Add(Me.Label18, 2, 0)
        Me.TLPDatiFab2.Controls.Add(Me.NumericUpDownUni, 1, 1)
        Me.TLPDatiFab2.Controls.Add(Me.CBFab, 0, 1)
        Me.TLPDatiFab2.Controls.Add(Me.CBUni, 2, 1)
        Me.TLPDatiFab2.Controls.Add(Me.Label19, 0, 2)
        Me.TLPDatiFab2.Controls.Add(Me.DGVFab, 0, 3)
        Me.TLPDatiFab2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPDatiFab2.Location = New System.Drawing.Point(5, 315)
        Me.TLPDatiFab2.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPDatiFab2.Name = "TLPDatiFab2"
        Me.TLPDatiFab2.RowCount = 4
        Me.TLPDatiFab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPDatiFab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPDatiFab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLPDatiFab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPDatiFab2.Size = New System.Drawing.Size(1217, 281)
        Me.TLPDatiFab2.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Location = New System.Drawing.Point(5, 0)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(190, 57)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Fabbricato:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Location = New System.Drawing.Point(205, 0)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(190, 57)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Nr. Unità:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Location = New System.Drawing.Point(405, 0)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(190, 57)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Unità:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDownUni
        '
        Me.NumericUpDownUni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumericUpDownUni.Location = New System.Drawing.Point(205, 62)
        Me.NumericUpDownUni.Margin = New System.Windows.Forms.Padding(5)
        Me.NumericUpDownUni.Name = "NumericUpDownUni"
        Me.NumericUpDownUni.Size = New System.Drawing.Size(190, 38)
        Me.NumericUpDownUni.TabIndex = 3
        '
        'CBFab
        '
        Me.CBFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBFab.FormattingEnabled = True
        Me.CBFab.Location = New System.Drawing.Point(5, 62)
        Me.CBFab.Margin = New System.Windows.Forms.Padding(5)
        Me.CBFab.Name = "CBFab"
        Me.CBFab.Size = New System.Drawing.Size(190, 39)
        Me.CBFab.TabIndex = 4
        '
        'CBUni
        '
        Me.CBUni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBUni.FormattingEnabled = True
        Me.CBUni.Location = New System.Drawing.Point(405, 62)
        Me.CBUni.Margin = New System.Windows.Forms.Padding(5)
        Me.CBUni.Name = "CBUni"
        Me.CBUni.Size = New System.Drawing.Size(190, 39)
        Me.CBUni.TabIndex = 5
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.TLPDatiFab2.SetColumnSpan(Me.Label19, 4)
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(5, 114)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(1207, 57)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Caratteristiche del Fabbricato"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGVFab
        '
        Me.DGVFab.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TLPDatiFab2.SetColumnSpan(Me.DGVFab, 4)
        Me.DGVFab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVFab.Location = New System.Drawing.Point(5, 176)
        Me.DGVFab.Margin = New System.Windows.Forms.Padding(5)
        Me.DGVFab.Name = "DGVFab"
        Me.DGVFab.RowTemplate.Height = 24
        Me.DGVFab.Size = New System.Drawing.Size(1207, 100)
        Me.DGVFab.TabIndex = 7
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TLP4)
        Me.TabPage4.Location = New System.Drawing.Point(10, 70)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage4.Size = New System.Drawing.Size(1549, 796)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "DATI CATASTALI - Terreni"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TLP4
        '
        Me.TLP4.BackColor = System.Drawing.Color.LightGray
        Me.TLP4.ColumnCount = 1
        Me.TLP4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP4.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TLP4.Controls.Add(Me.TableLayoutPanel5, 0, 1)
        Me.TLP4.Location = New System.Drawing.Point(163, 72)
        Me.TLP4.Margin = New System.Windows.Forms.Padding(5)
        Me.TLP4.Name = "TLP4"
        Me.TLP4.RowCount = 2
        Me.TLP4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 310.0!))
        Me.TLP4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP4.Size = New System.Drawing.Size(1227, 601)
        Me.TLP4.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 159.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label20, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label21, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label22, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label23, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label24, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label25, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TBIstatTer, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TBIntTer, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TBDataTer, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TBZonaTer, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TBParTer, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TBSezTer, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.DateTimePickerTer, 3, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1217, 300)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.Location = New System.Drawing.Point(5, 0)
        Me.Label20.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(339, 76)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Codice ISTAT:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.Location = New System.Drawing.Point(354, 0)
        Me.Label21.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(339, 76)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Intestazione:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label22, 2)
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.Location = New System.Drawing.Point(703, 0)
        Me.Label22.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(509, 76)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Data Acquisizione:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label23.Location = New System.Drawing.Point(5, 152)
        Me.Label23.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(339, 76)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "Zona Censuaria:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.Location = New System.Drawing.Point(354, 152)
        Me.Label24.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(339, 76)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Partita:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label25, 2)
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label25.Location = New System.Drawing.Point(703, 152)
        Me.Label25.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(509, 76)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "Sezione Censuaria:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TBIstatTer
        '
        Me.TBIstatTer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBIstatTer.Location = New System.Drawing.Point(5, 81)
        Me.TBIstatTer.Margin = New System.Windows.Forms.Padding(5)
        Me.TBIstatTer.Name = "TBIstatTer"
        Me.TBIstatTer.Size = New System.Drawing.Size(339, 38)
        Me.TBIstatTer.TabIndex = 6
        '
        'TBIntTer
        '
        Me.TBIntTer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBIntTer.Location = New System.Drawing.Point(354, 81)
        Me.TBIntTer.Margin = New System.Windows.Forms.Padding(5)
        Me.TBIntTer.Name = "TBIntTer"
        Me.TBIntTer.Size = New System.Drawing.Size(339, 38)
        Me.TBIntTer.TabIndex = 7
        '
        'TBDataTer
        '
        Me.TBDataTer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBDataTer.Location = New System.Drawing.Point(703, 81)
        Me.TBDataTer.Margin = New System.Windows.Forms.Padding(5)
        Me.TBDataTer.Name = "TBDataTer"
        Me.TBDataTer.Size = New System.Drawing.Size(349, 38)
        Me.TBDataTer.TabIndex = 8
        '
        'TBZonaTer
        '
        Me.TBZonaTer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBZonaTer.Location = New System.Drawing.Point(5, 233)
        Me.TBZonaTer.Margin = New System.Windows.Forms.Padding(5)
        Me.TBZonaTer.Name = "TBZonaTer"
        Me.TBZonaTer.Size = New System.Drawing.Size(339, 38)
        Me.TBZonaTer.TabIndex = 9
        '
        'TBParTer
        '
        Me.TBParTer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBParTer.Location = New System.Drawing.Point(354, 233)
        Me.TBParTer.Margin = New System.Windows.Forms.Padding(5)
        Me.TBParTer.Name = "TBParTer"
        Me.TBParTer.Size = New System.Drawing.Size(339, 38)
        Me.TBParTer.TabIndex = 10
        '
        'TBSezTer
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.TBSezTer, 2)
        Me.TBSezTer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBSezTer.Location = New System.Drawing.Point(703, 233)
        Me.TBSezTer.Margin = New System.Windows.Forms.Padding(5)
        Me.TBSezTer.Name = "TBSezTer"
        Me.TBSezTer.Size = New System.Drawing.Size(509, 38)
        Me.TBSezTer.TabIndex = 11
        '
        'DateTimePickerTer
        '
        Me.DateTimePickerTer.Location = New System.Drawing.Point(1062, 81)
        Me.DateTimePickerTer.Margin = New System.Windows.Forms.Padding(5)
        Me.DateTimePickerTer.Name = "DateTimePickerTer"
        Me.DateTimePickerTer.Size = New System.Drawing.Size(44, 38)
        Me.DateTimePickerTer.TabIndex = 12
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label27, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label28, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.NumericUpDownTer, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.CBTerreno, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label29, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.DGVTerreno, 0, 3)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(5, 315)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1217, 281)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label27.Location = New System.Drawing.Point(5, 0)
        Me.Label27.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(190, 57)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "Nr.Terreni:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label28.Location = New System.Drawing.Point(205, 0)
        Me.Label28.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(190, 57)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Terreno:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDownTer
        '
        Me.NumericUpDownTer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumericUpDownTer.Location = New System.Drawing.Point(5, 62)
        Me.NumericUpDownTer.Margin = New System.Windows.Forms.Padding(5)
        Me.NumericUpDownTer.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownTer.Name = "NumericUpDownTer"
        Me.NumericUpDownTer.Size = New System.Drawing.Size(190, 38)
        Me.NumericUpDownTer.TabIndex = 3
        Me.NumericUpDownTer.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CBTerreno
        '
        Me.CBTerreno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBTerreno.FormattingEnabled = True
        Me.CBTerreno.Location = New System.Drawing.Point(205, 62)
        Me.CBTerreno.Margin = New System.Windows.Forms.Padding(5)
        Me.CBTerreno.Name = "CBTerreno"
        Me.CBTerreno.Size = New System.Drawing.Size(190, 39)
        Me.CBTerreno.TabIndex = 5
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.TableLayoutPanel5.SetColumnSpan(Me.Label29, 4)
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(5, 114)
        Me.Label29.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(1207, 57)
        Me.Label29.TabIndex = 6
        Me.Label29.Text = "Caratteristiche del Terreno"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGVTerreno
        '
        Me.DGVTerreno.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel5.SetColumnSpan(Me.DGVTerreno, 4)
        Me.DGVTerreno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVTerreno.Location = New System.Drawing.Point(5, 176)
        Me.DGVTerreno.Margin = New System.Windows.Forms.Padding(5)
        Me.DGVTerreno.Name = "DGVTerreno"
        Me.DGVTerreno.RowTemplate.Height = 24
        Me.DGVTerreno.Size = New System.Drawing.Size(1207, 100)
        Me.DGVTerreno.TabIndex = 7
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TLP5)
        Me.TabPage5.Location = New System.Drawing.Point(10, 70)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage5.Size = New System.Drawing.Size(1549, 796)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "UNITA' IMMOBILIARI"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TLP5
        '
        Me.TLP5.BackColor = System.Drawing.Color.LightGray
        Me.TLP5.ColumnCount = 4
        Me.TLP5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TLP5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TLP5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TLP5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP5.Controls.Add(Me.Label26, 0, 0)
        Me.TLP5.Controls.Add(Me.Label30, 1, 0)
        Me.TLP5.Controls.Add(Me.Label31, 2, 0)
        Me.TLP5.Controls.Add(Me.CBFabUnita, 1, 1)
        Me.TLP5.Controls.Add(Me.CBUnita, 2, 1)
        Me.TLP5.Controls.Add(Me.Label32, 0, 2)
        Me.TLP5.Controls.Add(Me.DGVUnita, 0, 3)
        Me.TLP5.Controls.Add(Me.TBFabUnita, 0, 1)
        Me.TLP5.Location = New System.Drawing.Point(69, 72)
        Me.TLP5.Margin = New System.Windows.Forms.Padding(5)
        Me.TLP5.Name = "TLP5"
        Me.TLP5.RowCount = 4
        Me.TLP5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLP5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLP5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLP5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP5.Size = New System.Drawing.Size(1213, 279)
        Me.TLP5.TabIndex = 2
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label26.Location = New System.Drawing.Point(5, 0)
        Me.Label26.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(190, 57)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Fabbricati:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label30.Location = New System.Drawing.Point(205, 0)
        Me.Label30.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(190, 57)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "Fabbricato:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label31.Location = New System.Drawing.Point(405, 0)
        Me.Label31.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(190, 57)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Unità:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CBFabUnita
        '
        Me.CBFabUnita.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBFabUnita.FormattingEnabled = True
        Me.CBFabUnita.Location = New System.Drawing.Point(205, 62)
        Me.CBFabUnita.Margin = New System.Windows.Forms.Padding(5)
        Me.CBFabUnita.Name = "CBFabUnita"
        Me.CBFabUnita.Size = New System.Drawing.Size(190, 39)
        Me.CBFabUnita.TabIndex = 4
        '
        'CBUnita
        '
        Me.CBUnita.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBUnita.FormattingEnabled = True
        Me.CBUnita.Location = New System.Drawing.Point(405, 62)
        Me.CBUnita.Margin = New System.Windows.Forms.Padding(5)
        Me.CBUnita.Name = "CBUnita"
        Me.CBUnita.Size = New System.Drawing.Size(190, 39)
        Me.CBUnita.TabIndex = 5
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.TLP5.SetColumnSpan(Me.Label32, 4)
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(5, 114)
        Me.Label32.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(1203, 57)
        Me.Label32.TabIndex = 6
        Me.Label32.Text = "Caratteristiche Unità"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGVUnita
        '
        Me.DGVUnita.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TLP5.SetColumnSpan(Me.DGVUnita, 4)
        Me.DGVUnita.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVUnita.Location = New System.Drawing.Point(5, 176)
        Me.DGVUnita.Margin = New System.Windows.Forms.Padding(5)
        Me.DGVUnita.Name = "DGVUnita"
        Me.DGVUnita.RowTemplate.Height = 24
        Me.DGVUnita.Size = New System.Drawing.Size(1203, 98)
        Me.DGVUnita.TabIndex = 7
        '
        'TBFabUnita
        '
        Me.TBFabUnita.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.TBFabUnita.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBFabUnita.Enabled = False
        Me.TBFabUnita.Location = New System.Drawing.Point(5, 62)
        Me.TBFabUnita.Margin = New System.Windows.Forms.Padding(5)
        Me.TBFabUnita.Name = "TBFabUnita"
        Me.TBFabUnita.Size = New System.Drawing.Size(190, 38)
        Me.TBFabUnita.TabIndex = 8
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TLP6)
        Me.TabPage6.Location = New System.Drawing.Point(10, 70)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage6.Size = New System.Drawing.Size(1549, 796)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "CONSISTENZA DELL'OPERA"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TLP6
        '
        Me.TLP6.ColumnCount = 1
        Me.TLP6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLP6.Controls.Add(Me.Label33, 0, 0)
        Me.TLP6.Controls.Add(Me.DGVConsistenza, 0, 1)
        Me.TLP6.Location = New System.Drawing.Point(163, 88)
        Me.TLP6.Margin = New System.Windows.Forms.Padding(5)
        Me.TLP6.Name = "TLP6"
        Me.TLP6.RowCount = 2
        Me.TLP6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TLP6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP6.Size = New System.Drawing.Size(1064, 517)
        Me.TLP6.TabIndex = 0
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(5, 0)
        Me.Label33.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(1054, 76)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Caratteristiche dell'Opera"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGVConsistenza
        '
        Me.DGVConsistenza.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVConsistenza.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVConsistenza.Location = New System.Drawing.Point(5, 81)
        Me.DGVConsistenza.Margin = New System.Windows.Forms.Padding(5)
        Me.DGVConsistenza.Name = "DGVConsistenza"
        Me.DGVConsistenza.RowTemplate.Height = 24
        Me.DGVConsistenza.Size = New System.Drawing.Size(1054, 431)
        Me.DGVConsistenza.TabIndex = 1
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.TLP7)
        Me.TabPage7.Location = New System.Drawing.Point(10, 70)
        Me.TabPage7.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage7.Size = New System.Drawing.Size(1549, 796)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "PERTINENZE"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TLP7
        '
        Me.TLP7.BackColor = System.Drawing.Color.LightGray
        Me.TLP7.ColumnCount = 4
        Me.TLP7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 240.0!))
        Me.TLP7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 240.0!))
        Me.TLP7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TLP7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP7.Controls.Add(Me.Label34, 0, 0)
        Me.TLP7.Controls.Add(Me.Label35, 1, 0)
        Me.TLP7.Controls.Add(Me.NumericUpDownPer, 0, 1)
        Me.TLP7.Controls.Add(Me.CBPer, 1, 1)
        Me.TLP7.Controls.Add(Me.DGVPertinenza, 0, 2)
        Me.TLP7.Location = New System.Drawing.Point(53, 74)
        Me.TLP7.Margin = New System.Windows.Forms.Padding(5)
        Me.TLP7.Name = "TLP7"
        Me.TLP7.RowCount = 3
        Me.TLP7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLP7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TLP7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP7.Size = New System.Drawing.Size(1213, 279)
        Me.TLP7.TabIndex = 2
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label34.Location = New System.Drawing.Point(5, 0)
        Me.Label34.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(230, 57)
        Me.Label34.TabIndex = 1
        Me.Label34.Text = "Nr. Pertinenze:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label35.Location = New System.Drawing.Point(245, 0)
        Me.Label35.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(230, 57)
        Me.Label35.TabIndex = 2
        Me.Label35.Text = "Pertinenza:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDownPer
        '
        Me.NumericUpDownPer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumericUpDownPer.Location = New System.Drawing.Point(5, 62)
        Me.NumericUpDownPer.Margin = New System.Windows.Forms.Padding(5)
        Me.NumericUpDownPer.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownPer.Name = "NumericUpDownPer"
        Me.NumericUpDownPer.Size = New System.Drawing.Size(230, 38)
        Me.NumericUpDownPer.TabIndex = 3
        Me.NumericUpDownPer.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CBPer
        '
        Me.CBPer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBPer.FormattingEnabled = True
        Me.CBPer.Location = New System.Drawing.Point(245, 62)
        Me.CBPer.Margin = New System.Windows.Forms.Padding(5)
        Me.CBPer.Name = "CBPer"
        Me.CBPer.Size = New System.Drawing.Size(230, 39)
        Me.CBPer.TabIndex = 5
        '
        'DGVPertinenza
        '
        Me.DGVPertinenza.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TLP7.SetColumnSpan(Me.DGVPertinenza, 4)
        Me.DGVPertinenza.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVPertinenza.Location = New System.Drawing.Point(5, 119)
        Me.DGVPertinenza.Margin = New System.Windows.Forms.Padding(5)
        Me.DGVPertinenza.Name = "DGVPertinenza"
        Me.DGVPertinenza.RowTemplate.Height = 24
        Me.DGVPertinenza.Size = New System.Drawing.Size(1203, 155)
        Me.DGVPertinenza.TabIndex = 7
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TLP8)
        Me.TabPage8.Location = New System.Drawing.Point(10, 70)
        Me.TabPage8.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage8.Size = New System.Drawing.Size(1549, 796)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "LOCALIZZAZIONE DELL'OPERA"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TLP8
        '
        Me.TLP8.ColumnCount = 1
        Me.TLP8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLP8.Controls.Add(Me.Label36, 0, 0)
        Me.TLP8.Controls.Add(Me.DGVLocalizzazione, 0, 1)
        Me.TLP8.Location = New System.Drawing.Point(243, 114)
        Me.TLP8.Margin = New System.Windows.Forms.Padding(5)
        Me.TLP8.Name = "TLP8"
        Me.TLP8.RowCount = 2
        Me.TLP8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TLP8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP8.Size = New System.Drawing.Size(1064, 517)
        Me.TLP8.TabIndex = 1
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(5, 0)
        Me.Label36.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(1054, 76)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Caratteristiche dell'Opera"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGVLocalizzazione
        '
        Me.DGVLocalizzazione.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVLocalizzazione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVLocalizzazione.Location = New System.Drawing.Point(5, 81)
        Me.DGVLocalizzazione.Margin = New System.Windows.Forms.Padding(5)
        Me.DGVLocalizzazione.Name = "DGVLocalizzazione"
        Me.DGVLocalizzazione.RowTemplate.Height = 24
        Me.DGVLocalizzazione.Size = New System.Drawing.Size(1054, 431)
        Me.DGVLocalizzazione.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSButtonNew, Me.TSButtonDel, Me.TSSeparator1, Me.TSButtonEsci})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1579, 27)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSButtonNew
        '
        Me.TSButtonNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSButtonNew.Image = My.Resources.Resources.recadd
        Me.TSButtonNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSButtonNew.Name = "TSButtonNew"
        Me.TSButtonNew.Size = New System.Drawing.Size(24, 24)
        Me.TSButtonNew.Text = "Aggiungi Fabbricato"
        Me.TSButtonNew.ToolTipText = "Aggiungi Caratteristica"
        '
        'TSButtonDel
        '
        Me.TSButtonDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSButtonDel.Image = My.Resources.Resources.btndel
        Me.TSButtonDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSButtonDel.Name = "TSButtonDel"
        Me.TSButtonDel.Size = New System.Drawing.Size(24, 24)
        Me.TSButtonDel.Text = "Cancella Fabbricato"
        Me.TSButtonDel.ToolTipText = "Cancella Caratteristica"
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
        Me.TSButtonEsci.Text = "ESCI"
        '
        'TLPFab
        '
        Me.TLPFab.ColumnCount = 1
        Me.TLPFab.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPFab.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.TLPFab.Controls.Add(Me.TabControlFab, 0, 1)
        Me.TLPFab.Location = New System.Drawing.Point(24, 24)
        Me.TLPFab.Margin = New System.Windows.Forms.Padding(5)
        Me.TLPFab.Name = "TLPFab"
        Me.TLPFab.RowCount = 2
        Me.TLPFab.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPFab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPFab.Size = New System.Drawing.Size(1579, 913)
        Me.TLPFab.TabIndex = 2
        '
        'frmFabbricati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1699, 959)
        Me.Controls.Add(Me.TLPFab)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "frmFabbricati"
        Me.Text = "Anagrafica"
        Me.TabControlFab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TLP1.ResumeLayout(False)
        Me.TLP1.PerformLayout()
        CType(Me.DGViewFab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTotale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TLP2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TLP3.ResumeLayout(False)
        Me.TLPDatiFab1.ResumeLayout(False)
        Me.TLPDatiFab1.PerformLayout()
        Me.TLPDatiFab2.ResumeLayout(False)
        Me.TLPDatiFab2.PerformLayout()
        CType(Me.NumericUpDownUni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVFab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TLP4.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.NumericUpDownTer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVTerreno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TLP5.ResumeLayout(False)
        Me.TLP5.PerformLayout()
        CType(Me.DGVUnita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TLP6.ResumeLayout(False)
        Me.TLP6.PerformLayout()
        CType(Me.DGVConsistenza, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TLP7.ResumeLayout(False)
        Me.TLP7.PerformLayout()
        CType(Me.NumericUpDownPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVPertinenza, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.TLP8.ResumeLayout(False)
        Me.TLP8.PerformLayout()
        CType(Me.DGVLocalizzazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TLPFab.ResumeLayout(False)
        Me.TLPFab.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
