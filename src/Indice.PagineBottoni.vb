' Handles the index form's component tree and the detail pages behind it. A click on a tree node
' first saves pending edits and unbinds the previous page. Then, depending on the node's Tag, it
' either hands off to the component or sheet editors, or filters CompoDesBS or TabBottoniBS to the
' clicked row and binds that row's columns to one of six TableLayoutPanel pages. The page is
' docked into SplitContCompo's right panel, alone or paired inside SplitContBottoni. The clicked
' node and, for sub-component rows, the selected row are kept in NodeBotClick and TabRow, which
' the LostFocus and selection handlers later use to write names and ids back; the arrow buttons
' flip between the two pages of a pair, and the helpers fill combo boxes from OleDb queries on
' MyConn.
Imports System.Data.OleDb
Imports MaintPro.PublicClass
Imports MaintPro.ModuleMaint
Imports System.Collections.Generic
Imports System.Data
Partial Public Class Indice
    Inherits System.Windows.Forms.Form

#Region "Varie"

#Region "TreeView"
    ''' <summary>
    ''' Runs on every node click and rebuilds the right-hand panel from scratch. The order matters:
    ''' pending edits are saved before the bindings are dropped, and bindings are dropped before new
    ''' ones are added, since adding a second binding to the same control property raises an error.
    ''' NodeBotClick must be set here because the LostFocus handlers rename that node and
    ''' ComboBox3ClReq uses its Name as the row key.
    ''' </summary>
    Private Sub TVCompo_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVCompoI.NodeMouseClick
        AggiornaDataBase()
        NodeBotClick = e.Node
        DissociaBindigs()
        ' Removes whichever page the previous click docked; each branch below adds back only the
        ' page it needs, so a page is not hosted twice.
        SplitContCompo.Panel2.Controls.Clear()
        '''''''spegne i Tab
        TLPBot1.Visible = False
        TLPBot2.Visible = False
        TLPBot3.Visible = False
        TLPBot4.Visible = False
        TLPBot5.Visible = False
        TLPBot6.Visible = False
        ' For any tag other than CTitoli, the right panel and the page-pair container are hidden
        ' up front. The STitoli branch shows them again itself, while component, sheet and group
        ' nodes leave them hidden.
        If Not e.Node.Tag = "CTitoli" Then
            SplitContCompo.Panel2.Visible = False
            SplitContBottoni.Visible = False
        End If

        Select Case e.Node.Tag
            Case "Componente"
                ' Component and sheet nodes are edited by ModificaCompo and ModificaSchede through
                ' GbNodePro rather than by a page here, and the first child of the root is
                ' collapsed afterwards.
                ModificaCompo(GbNodePro)
                TSLCar.Visible = False
                TVCompoI.Nodes(0).Nodes(0).Collapse()

            Case "Scheda"
                ModificaSchede(GbNodePro)
                TVCompoI.Nodes(0).Nodes(0).Collapse()

            Case "CBottoni"
                ' Group nodes only allow adding a new entry; delete is enabled for the title nodes
                ' below them instead.
                LabelCompoNome.Text = e.Node.Text.ToString
                TSPCompoAdd.Enabled = True
                TSPCompoDel.Enabled = False

            Case "SBottoni"
                LabelCompoNome.Text = e.Node.Text.ToString
                TSPCompoAdd.Enabled = True
                TSPCompoDel.Enabled = False


            Case "CTitoli"
                '''''corpo d'opera
                With CompoDesBS
                    .Filter = "PrimaryKey = '" & Val(e.Node.Name) & "'"
                    CompoDesTable.DefaultView.RowFilter = .Filter
                    Dim CompoDesRow As DataRowView
                    CompoDesRow = CompoDesTable.DefaultView.Item(0)
                    ' classe_req is converted to Integer here, so the row needs a number in that
                    ' column; the value picks the requirement class description at the end of the
                    ' bot4 branch.
                    Dim MyClasseReq As Integer = CompoDesRow.Item("classe_req")

                    ' The row's bottone value chooses the page layout: bot2 uses one page, while
                    ' bot3 and bot4 use a pair of pages that the arrow buttons switch between. Any
                    ' other value binds nothing and shows no page.
                    Select Case CompoDesRow.Item("bottone")
                        Case "bot2"
                            ' Bindings use OnPropertyChanged, so each keystroke goes straight into
                            ' the current row of CompoDesBS, which AggiornaDataBase later saves.
                            TBBot1Nome.DataBindings.Add("Text", CompoDesBS, "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot1Des.DataBindings.Add("Text", CompoDesBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
                            With SplitContCompo
                                .Panel2.Controls.Add(TLPBot1)
                                .Panel2Collapsed = False
                                .Panel2.Visible = True
                                .Visible = True
                                .Dock = DockStyle.Fill
                                ' The splitter sits at a third of the form width. For example, a
                                ' 900-pixel form gives 300, and 1000 gives 333 once the division
                                ' result is converted to Integer.
                                .SplitterDistance = Me.Width / 3
                            End With
                            With TLPBot1
                                .Visible = True
                                .Dock = DockStyle.Fill
                            End With

                            ' This layout has only one page, so the arrow to a second page is
                            ' hidden.
                            BTNRight1.Visible = False

                            ' The header shows the parent node's text, and the page labels copy
                            ' the title the binding has just placed in TBBot1Nome;
                            ' TBBot1Nome_LostFocus keeps them in step afterwards.
                            LabelCompoNome.Text = e.Node.Parent.Text.ToString
                            LabelBot1Nome.Text = TBBot1Nome.Text
                            LabelBot2Nome.Text = TBBot1Nome.Text

                        Case "bot3"
                            TBBot1Nome.DataBindings.Add("Text", CompoDesBS, "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot1Des.DataBindings.Add("Text", CompoDesBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
                            ' luogo and repertorio go to controls on TLPBot2, the second page of
                            ' the pair.
                            RTBBot2Luogo.DataBindings.Add("Text", CompoDesBS, "luogo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot2Pro.DataBindings.Add("Text", CompoDesBS, "repertorio", True, DataSourceUpdateMode.OnPropertyChanged)
                            With SplitContCompo
                                .Panel2.Controls.Add(SplitContBottoni)
                                .Panel2Collapsed = False
                                .Panel2.Visible = True
                                .Visible = True
                                .Dock = DockStyle.Fill
                                .SplitterDistance = Me.Width / 3
                            End With
                            ' Both pages are hosted in SplitContBottoni with its second panel
                            ' collapsed, so the first page shows and BTNRight1 and BTNLeft2 swap
                            ' between them.
                            With SplitContBottoni
                                .Panel1.Controls.Add(TLPBot1)
                                .Panel2.Controls.Add(TLPBot2)
                                .Dock = DockStyle.Fill
                                .Panel2Collapsed = True
                                .Visible = True
                            End With
                            With TLPBot1
                                .Visible = True
                                .Dock = DockStyle.Fill
                            End With
                            With TLPBot2
                                .Visible = True
                                .Dock = DockStyle.Fill
                            End With
                            LabelCompoNome.Text = e.Node.Parent.Text.ToString
                            BTNRight1.Visible = True
                            LabelBot1Nome.Text = TBBot1Nome.Text
                            LabelBot2Nome.Text = TBBot1Nome.Text

                        Case "bot4"
                            TBBot3Nome.DataBindings.Add("Text", CompoDesBS, "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot3Des.DataBindings.Add("Text", CompoDesBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot4Prest.DataBindings.Add("Text", CompoDesBS, "prestazioni", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot4Liv.DataBindings.Add("Text", CompoDesBS, "livelli_minimi", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot4Norm.DataBindings.Add("Text", CompoDesBS, "normativa", True, DataSourceUpdateMode.OnPropertyChanged)
                            ' mm is bound to the checkbox's CheckState property rather than
                            ' Checked, so the column value is converted to a CheckState.
                            CheckBBot3Man.DataBindings.Add("CheckState", CompoDesBS, "mm", True, DataSourceUpdateMode.OnPropertyChanged)
                            With SplitContCompo
                                .Panel2.Controls.Add(SplitContBottoni)
                                .Panel2Collapsed = False
                                .Panel2.Visible = True
                                .Visible = True
                                .Dock = DockStyle.Fill
                                .SplitterDistance = Me.Width / 3
                            End With
                            With SplitContBottoni
                                .Panel1.Controls.Add(TLPBot3)
                                .Panel2.Controls.Add(TLPBot4)
                                .Dock = DockStyle.Fill
                                .Panel2Collapsed = True
                                .Visible = True
                            End With
                            With TLPBot3
                                .Visible = True
                                .Dock = DockStyle.Fill
                            End With
                            With TLPBot4
                                .Visible = True
                                .Dock = DockStyle.Fill
                            End With

                            LabelCompoNome.Text = e.Node.Parent.Text.ToString
                            LabelBot3Nome.Text = TBBot3Nome.Text
                            LabelBot4Nome.Text = TBBot3Nome.Text
                            ' Refills the requirement class list from Tab_CL_Requisiti and shows
                            ' the description whose ID_Req equals the row's classe_req, or empty
                            ' text if none does.
                            ComboBox3ClReq.Text = Riembi_ComboBox_Requisiti(MyClasseReq)

                    End Select
                End With
                ' A title row is selected, so deleting is allowed and adding is not.
                TSPCompoAdd.Enabled = False
                TSPCompoDel.Enabled = True
                '''''Sottocomponenti
            Case "STitoli"
                ' Same lookup as for CTitoli, but on TabBottoniBS keyed by IDTabBot. The row found
                ' is kept in the shared TabRow field, which ComboBox5Pro_LostFocus and
                ' ComboBox5Dittao_LostFocus write to later, so those handlers act on the last
                ' STitoli row clicked.
                With TabBottoniBS
                    .Filter = "IDTabBot = '" & Val(e.Node.Name) & "'"
                    TabBottoniTable.DefaultView.RowFilter = .Filter
                    TabRow = TabBottoniTable.DefaultView.Item(0)

                    ' IDBottoni picks the page: B_anom, B_diag and B_note use the single TLPBot1
                    ' page, B_cont uses the TLPBot5/TLPBot6 pair, and B_inma uses TLPBot5 alone.
                    ' Other values show no page.
                    Select Case TabRow.Item("IDBottoni")

                        Case "B_anom"
                            TBBot1Nome.DataBindings.Add("Text", TabBottoniBS, "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot1Des.DataBindings.Add("Text", TabBottoniBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
                            With SplitContCompo
                                .Panel2.Controls.Add(TLPBot1)
                                .Panel2Collapsed = False
                                .Panel2.Visible = True
                                .Visible = True
                                .Dock = DockStyle.Fill
                                .SplitterDistance = Me.Width / 3
                            End With
                            With TLPBot1
                                .Visible = True
                                .Dock = DockStyle.Fill
                            End With
                            BTNRight1.Visible = False
                            LabelCompoNome.Text = e.Node.Parent.Text.ToString
                            LabelBot1Nome.Text = TBBot1Nome.Text

                        Case "B_cont"
                            ' Ditta and Procedura hold ids into lookup tables. A null column gives
                            ' an empty string from ToString, which compares equal to Nothing in
                            ' VB, so the id stays 0; a value of "7" gives 7. The ids choose the
                            ' description shown in the combo boxes further down.
                            Dim MyDitta As Integer = 0
                            Dim MyProc As Integer = 0
                            If TabRow.Item("Ditta").ToString <> Nothing Then MyDitta = CInt(TabRow.Item("Ditta").ToString)
                            If TabRow.Item("Procedura").ToString <> Nothing Then MyProc = CInt(TabRow.Item("Procedura").ToString)
                            ' The shared TLPBot5 page is set up for controls: the procedure
                            ' picker, its button and the arrow to the second page are shown, and
                            ' the checkbox caption is set. B_inma hides these same controls.
                            LabelBot5Pro.Visible = True
                            ComboBox5Pro.Visible = True
                            BTN5An.Visible = True
                            BTNRight5.Visible = True
                            CheckBBot5Utente.Text = "Controllo eseguibile dall'utente"
                            LabelBot5Costo.Text = "Costo Totale"
                            ' The cadence list is filled and its first item selected before
                            ' binding, so the bound Cadenza value then replaces that default in
                            ' the combo text.
                            AddItemsCMB_Cadenza(ComboBox5Cad)
                            TBBot5Nome.DataBindings.Add("Text", TabBottoniBS, "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot5Des.DataBindings.Add("Text", TabBottoniBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
                            NumericUpDown5Dur.DataBindings.Add("Text", TabBottoniBS, "Durata", True, DataSourceUpdateMode.OnPropertyChanged)
                            NumericUpDown5Per.DataBindings.Add("Text", TabBottoniBS, "Periodicita", True, DataSourceUpdateMode.OnPropertyChanged)
                            CheckBBot5Utente.DataBindings.Add("CheckState", TabBottoniBS, "Utente", True, DataSourceUpdateMode.OnPropertyChanged)
                            TBBot5Euro.DataBindings.Add("Text", TabBottoniBS, "Costo", True, DataSourceUpdateMode.OnPropertyChanged)
                            ComboBox5Cad.DataBindings.Add("Text", TabBottoniBS, "Cadenza", True, DataSourceUpdateMode.OnPropertyChanged)
                            TBBot5Sca.DataBindings.Add("Text", TabBottoniBS, "Scadenza", True, DataSourceUpdateMode.OnPropertyChanged)
                            ' A task the user can carry out has no contractor, so the contractor
                            ' text is blanked when Utente is checked.
                            If CheckBBot5Utente.CheckState = CheckState.Checked Then ComboBox5Ditta.Text = ""
                            ' Cadences tied to events rather than a period (A guasto, Quando
                            ' occorre) have no duration, so the field is emptied and locked. Any
                            ' other cadence re-enables it, because the control keeps its state
                            ' from the previous node.
                            If ComboBox5Cad.Text = "A guasto" Or ComboBox5Cad.Text = "Quando occorre" Then
                                NumericUpDown5Dur.Text = Nothing : NumericUpDown5Dur.Enabled = False
                            Else
                                NumericUpDown5Dur.Enabled = True
                            End If
                            With SplitContCompo
                                .Panel2.Controls.Add(SplitContBottoni)
                                .Panel2Collapsed = False
                                .Panel2.Visible = True
                                .Visible = True
                                .Dock = DockStyle.Fill
                                .SplitterDistance = Me.Width / 3
                            End With
                            With SplitContBottoni
                                .Panel1.Controls.Add(TLPBot5)
                                .Panel2.Controls.Add(TLPBot6)
                                .Dock = DockStyle.Fill
                                .Panel2Collapsed = True
                                .Visible = True
                                ' Unlike the other layouts, the inner splitter is also placed at a
                                ' third of the form width.
                                .SplitterDistance = Me.Width / 3
                            End With
                            With TLPBot5
                                .Visible = True
                                .Dock = DockStyle.Fill
                            End With
                            With TLPBot6
                                .Visible = True
                                .Dock = DockStyle.Fill
                            End With
                            ' Loads all contractors into the combo and shows the one whose ID
                            ' equals MyDitta; with MyDitta 0 and no row with ID 0, the text is
                            ' empty. Because this sets the text again, the Utente check is
                            ' repeated on the next line to blank it.
                            ComboBox5Ditta.Text = AddItemsCMB("select * from Tab_Ditte order by Descrizione", ComboBox5Ditta, MyDitta)
                            If CheckBBot5Utente.CheckState = CheckState.Checked Then ComboBox5Ditta.Text = ""
                            ' Same for the procedure list from Tab_Controllo, matched on MyProc.
                            ComboBox5Pro.Text = AddItemsCMB("select * from Tab_Controllo order by Descrizione", ComboBox5Pro, MyProc)
                            LabelCompoNome.Text = e.Node.Parent.Text.ToString
                            LabelBot5Nome.Text = TBBot5Nome.Text
                            LabelBot6Nome.Text = TBBot5Nome.Text
                        Case "B_diag"
                            TBBot1Nome.DataBindings.Add("Text", TabBottoniBS, "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot1Des.DataBindings.Add("Text", TabBottoniBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
                            With SplitContCompo
                                .Panel2.Controls.Add(TLPBot1)
                                .Panel2Collapsed = False
                                .Panel2.Visible = True
                                .Visible = True
                                .Dock = DockStyle.Fill
                                .SplitterDistance = Me.Width / 3
                            End With
                            With TLPBot1
                                .Visible = True
                                .Dock = DockStyle.Fill
                            End With
                            BTNRight1.Visible = False
                            LabelCompoNome.Text = e.Node.Parent.Text.ToString
                            LabelBot1Nome.Text = TBBot1Nome.Text
                        Case "B_inma"
                            ' Reads the contractor id as B_cont does; no procedure id is read for
                            ' this layout.
                            Dim MyDitta As Integer = 0
                            If TabRow.Item("Ditta").ToString <> Nothing Then MyDitta = CInt(TabRow.Item("Ditta").ToString)
                            ' The procedure controls and the arrow to TLPBot6 are hidden, since
                            ' this layout shows TLPBot5 on its own.
                            LabelBot5Pro.Visible = False
                            ComboBox5Pro.Visible = False
                            BTN5An.Visible = False
                            BTNRight5.Visible = False
                            CheckBBot5Utente.Text = "Intervento eseguibile dall'utente"
                            LabelBot5Costo.Text = "Costo Totale"
                            AddItemsCMB_Cadenza(ComboBox5Cad)
                            TBBot5Nome.DataBindings.Add("Text", TabBottoniBS, "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot5Des.DataBindings.Add("Text", TabBottoniBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
                            NumericUpDown5Dur.DataBindings.Add("Text", TabBottoniBS, "Durata", True, DataSourceUpdateMode.OnPropertyChanged)
                            NumericUpDown5Per.DataBindings.Add("Text", TabBottoniBS, "Periodicita", True, DataSourceUpdateMode.OnPropertyChanged)
                            CheckBBot5Utente.DataBindings.Add("CheckState", TabBottoniBS, "Utente", True, DataSourceUpdateMode.OnPropertyChanged)
                            TBBot5Euro.DataBindings.Add("Text", TabBottoniBS, "Costo", True, DataSourceUpdateMode.OnPropertyChanged)
                            ComboBox5Cad.DataBindings.Add("Text", TabBottoniBS, "Cadenza", True, DataSourceUpdateMode.OnPropertyChanged)
                            TBBot5Sca.DataBindings.Add("Text", TabBottoniBS, "Scadenza", True, DataSourceUpdateMode.OnPropertyChanged)
                            If CheckBBot5Utente.CheckState = CheckState.Checked Then ComboBox5Ditta.Text = ""
                            If ComboBox5Cad.Text = "A guasto" Or ComboBox5Cad.Text = "Quando occorre" Then
                                NumericUpDown5Dur.Text = Nothing : NumericUpDown5Dur.Enabled = False
                            Else
                                NumericUpDown5Dur.Enabled = True
                            End If
                            With SplitContCompo
                                ' TLPBot5 is docked straight into SplitContCompo rather than into
                                ' SplitContBottoni, which stays hidden from the start of the
                                ' handler.
                                .Panel2.Controls.Add(TLPBot5)
                                .Panel2Collapsed = False
                                .Panel2.Visible = True
                                .Visible = True
                                .Dock = DockStyle.Fill
                                .SplitterDistance = Me.Width / 3
                            End With
                            With TLPBot5
                                .Visible = True
                                .Dock = DockStyle.Fill
                            End With
                            ComboBox5Ditta.Text = AddItemsCMB("select * from Tab_Ditte order by Descrizione", ComboBox5Ditta, MyDitta)
                            If CheckBBot5Utente.CheckState = CheckState.Checked Then ComboBox5Ditta.Text = ""
                            LabelCompoNome.Text = e.Node.Parent.Text.ToString
                            LabelBot5Nome.Text = TBBot5Nome.Text
                            ' LabelBot6Nome is set even though its page is not shown here, in line
                            ' with what TBBot5Nome_LostFocus does.
                            LabelBot6Nome.Text = TBBot5Nome.Text
                        Case "B_note"
                            TBBot1Nome.DataBindings.Add("Text", TabBottoniBS, "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot1Des.DataBindings.Add("Text", TabBottoniBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
                            With SplitContCompo
                                .Panel2.Controls.Add(TLPBot1)
                                .Panel2Collapsed = False
                                .Panel2.Visible = True
                                .Visible = True
                                .Dock = DockStyle.Fill
                                .SplitterDistance = Me.Width / 3
                            End With
                            With TLPBot1
                                .Visible = True
                                .Dock = DockStyle.Fill
                            End With
                            BTNRight1.Visible = False
                            LabelCompoNome.Text = e.Node.Parent.Text.ToString
                            LabelBot1Nome.Text = TBBot1Nome.Text
                    End Select

                End With
                TSPCompoAdd.Enabled = False
                TSPCompoDel.Enabled = True
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Fills ComboBox3ClReq with every requirement class and returns the description for
    ''' myClassReq. Rows go into a dictionary keyed by the ID_Req text and are bound as a list of
    ''' key/value pairs, so the combo shows descrizione and SelectedValue yields the ID as a String.
    ''' A repeated ID_Req makes Dictionary.Add throw. If no row matches, the result is an empty
    ''' string, and MyConn must already be open for ExecuteReader to run.
    ''' </summary>
    Private Function Riembi_ComboBox_Requisiti(ByVal myClassReq As Integer) As String
        Dim MySql As String = "Select * from Tab_CL_Requisiti Order by descrizione"
        Dim MyCmd As New OleDbCommand(MySql, MyConn)
        Dim MyRead1 As IDataReader = MyCmd.ExecuteReader()
        Dim MyDesReq As String = ""
        Dim dictionary As New Dictionary(Of String, String)
        Dim IDX As Integer = 0
        With MyRead1
            While .Read()
                IDX = IDX + 1
                dictionary.Add(.Item("ID_Req").ToString(), .Item("descrizione").ToString)
                ' The reader's Object value is compared late-bound with the Integer, so an ID_Req
                ' of 3 matches a myClassReq of 3.
                If .Item("ID_Req") = myClassReq Then MyDesReq = .Item("descrizione").ToString
            End While
        End With
        With ComboBox3ClReq
            ' Setting DataSource replaces the combo's previous items. ToList gives the binding its
            ' own list, so it does not depend on the reader, which is closed afterwards.
            .DataSource = New BindingSource(dictionary.ToList(), Nothing)
            .DisplayMember = "Value"
            .ValueMember = "Key"
        End With
        MyRead1.Close()
        Return MyDesReq
    End Function

    ''' <summary>
    ''' Generic form of the requirement filler. It runs sqlAdd, which must return ID and descrizione
    ''' columns, binds the rows to MyCombo as key/value pairs, and returns the description for MyID.
    ''' The result is an empty string when no row has that ID, for example MyID 0. Used for
    ''' contractors from Tab_Ditte and control procedures from Tab_Controllo.
    ''' </summary>
    Private Function AddItemsCMB(ByVal sqlAdd As String, ByVal MyCombo As ComboBox, ByVal MyID As Integer) As String
        Dim MySqlCmd As New OleDbCommand(sqlAdd, MyConn)
        Dim myRContr As IDataReader = MySqlCmd.ExecuteReader()
        Dim MyRightDesc As String = ""
        Dim myDict As New Dictionary(Of String, String)
        With myRContr
            While .Read()
                myDict.Add(.Item("ID").ToString(), .Item("descrizione").ToString)
                If .Item("ID") = MyID Then MyRightDesc = .Item("descrizione").ToString
            End While
        End With

        MyCombo.DataSource = New BindingSource(myDict.ToList(), Nothing)
        MyCombo.DisplayMember = "Value"
        MyCombo.ValueMember = "Key"

        myRContr.Close()

        Return (MyRightDesc)
    End Function

    ''' <summary>
    ''' Fills a cadence combo with the fixed list of time units and event-driven options. The last
    ''' two texts are the ones the node-click handler checks to disable the duration, so renaming
    ''' them here means changing those checks too.
    ''' </summary>
    Private Sub AddItemsCMB_Cadenza(ByVal MyComboC As ComboBox)

        With MyComboC.Items
            .Clear()
            .Add("Giorni")
            .Add("Settimane")
            .Add("Mesi")
            .Add("Anni")
            .Add("A guasto")
            .Add("Quando occorre")
        End With

        ' Selecting Giorni gives a defined default before a binding sets the real Cadenza text.
        MyComboC.SelectedIndex = 0

    End Sub

#End Region

#Region "Toolstrip"
    ''' <summary>
    ''' Closes the detail panel of the work: its hosted controls are removed, the panel is
    ''' collapsed, and pending changes are saved.
    ''' </summary>
    Private Sub TSPOperaEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPOperaEsci.Click
        With SplitContOpera
            .Panel2.Controls.Clear()
            .Panel2Collapsed = True
        End With
        AggiornaDataBase()
    End Sub
#End Region

#Region "Compo"

    ''' <summary>
    ''' Arrow buttons of the page pairs in SplitContBottoni: a right arrow collapses the first panel
    ''' and shows the second, and a left arrow does the reverse. They act on whichever pair the
    ''' node-click handler last docked.
    ''' </summary>
    Private Sub BTNRight1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNRight1.Click
        With SplitContBottoni
            .Panel1Collapsed = True
            .Panel2Collapsed = False
        End With
    End Sub

    Private Sub BTNLeft2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNLeft2.Click
        With SplitContBottoni
            .Panel1Collapsed = False
            .Panel2Collapsed = True
        End With
    End Sub

    Private Sub BTNRight3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNRight3.Click
        With SplitContBottoni
            .Panel1Collapsed = True
            .Panel2Collapsed = False
        End With
    End Sub

    Private Sub BTNLeft4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNLeft4.Click
        With SplitContBottoni
            .Panel1Collapsed = False
            .Panel2Collapsed = True
        End With
    End Sub

    Private Sub BTNRight5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNRight5.Click
        With SplitContBottoni
            .Panel1Collapsed = True
            .Panel2Collapsed = False
        End With
        ' The second controls page needs its two lists, which are filled each time that page is
        ' opened rather than when the node is clicked.
        RiempiComboBox6AN()
        RiempiComboBox6Req()
    End Sub

    Private Sub BTNLeft6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNLeft6.Click
        With SplitContBottoni
            .Panel1Collapsed = False
            .Panel2Collapsed = True
        End With
    End Sub
#End Region

#Region "TextBOX"
    ''' <summary>
    ''' Copies the edited title to GbNodePro and to the caption that matches its Tag; for
    ''' Componenti, the root tree node is renamed too. Other tags update only GbNodePro.
    ''' </summary>
    Private Sub TBTitolo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBTitolo.LostFocus
        With TBTitolo
            GbNodePro.Text = .Text
            Select Case GbNodePro.Tag
                Case "Opera"
                    TSLCar.Text = "CORPO D'OPERA: " & .Text
                Case "Subsistemi"
                    TSLCar.Text = "SUBSISTEMA: " & .Text
                Case "Componenti"
                    TSCompoLabel.Text = "COMPONENTE: " & .Text
                    TVCompoI.Nodes(0).Text = TBTitolo.Text
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Sheet title edits rename GbNodePro, the status caption and the root tree node.
    ''' </summary>
    Private Sub TBTitoloS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBTitoloS.LostFocus
        With TBTitoloS
            GbNodePro.Text = .Text
            TSCompoLabel.Text = "SCHEDA: " & .Text
            TVCompoI.Nodes(0).Text = .Text
        End With
    End Sub

    ''' <summary>
    ''' The title already reaches the row through its binding; this handler only renames the clicked
    ''' tree node and the labels of both pages so they show the new name.
    ''' </summary>
    Private Sub TBBot1Nome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBBot1Nome.LostFocus
        With TBBot1Nome
            NodeBotClick.Text = .Text
            LabelBot1Nome.Text = .Text
            LabelBot2Nome.Text = .Text
        End With
    End Sub

    Private Sub TBBot3Nome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBBot3Nome.LostFocus
        With TBBot3Nome
            NodeBotClick.Text = .Text
            LabelBot3Nome.Text = .Text
            LabelBot4Nome.Text = .Text
        End With
    End Sub

    ''' <summary>
    ''' Writes the chosen class ID into classe_req of the CompoDesTable rows whose PrimaryKey equals
    ''' the clicked node's number. SelectedValue is the dictionary key String from
    ''' Riembi_ComboBox_Requisiti and is converted when stored in the column.
    ''' SelectionChangeCommitted fires only on a user choice, so filling the list in code does not
    ''' write to the row.
    ''' </summary>
    Private Sub ComboBox3ClReq_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3ClReq.SelectionChangeCommitted
        Dim rows() As DataRow
        rows = CompoDesTable.Select("PrimaryKey = " & Val(NodeBotClick.Name.ToString) & "")
        Dim MyRow As DataRow
        For Each MyRow In rows
            MyRow.Item("classe_req") = ComboBox3ClReq.SelectedValue
        Next
    End Sub

    ''' <summary>
    ''' Keeps the clicked node and the headers of both controls pages in step with the title edited
    ''' in TBBot5Nome.
    ''' </summary>
    Private Sub TBBot5Nome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBBot5Nome.LostFocus
        With TBBot5Nome
            NodeBotClick.Text = .Text
            LabelBot5Nome.Text = .Text
            LabelBot6Nome.Text = .Text
        End With
    End Sub

    ''' <summary>
    ''' SelectedValue is the ID key String from AddItemsCMB, converted to Integer for the Procedura
    ''' column of TabRow and saved at once. Any error while storing or saving is caught and not
    ''' reported, and the edit is not kept.
    ''' </summary>
    Private Sub ComboBox5Pro_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox5Pro.LostFocus
        Dim id As Integer = ComboBox5Pro.SelectedValue
        Try
            TabRow.Item("Procedura") = id
            AggiornaDataBase()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same for the contractor: the chosen ID goes into the Ditta column of TabRow and is saved
    ''' right away.
    ''' </summary>
    Private Sub ComboBox5Dittao_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox5Ditta.LostFocus
        Dim id As Integer = ComboBox5Ditta.SelectedValue
        Try
            TabRow.Item("Ditta") = id
            AggiornaDataBase()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the picked date as a short date string into TBBot5Sca. That box is bound to Scadenza
    ''' with OnPropertyChanged, so the row's due date follows the picker.
    ''' </summary>
    Private Sub DateTimePicker5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker5.TextChanged
        TBBot5Sca.Text = DateTimePicker5.Value.ToShortDateString
    End Sub
#End Region

End Class
