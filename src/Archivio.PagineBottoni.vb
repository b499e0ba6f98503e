' Drives the component-editing pane of the Archivio form. A click on a TVCompoA node rebuilds the
' detail area from the node's Tag and the table row its Name points to. Controls are bound to a
' row of CompoDesBS or TabBottoniBS, and groups of TLPBot1 to TLPBot6 panels are placed in
' SplitContCompo, either alone or as two pages inside SplitContBottoni that the arrow buttons flip
' between. The LostFocus and selection handlers copy edits back into the tree node, the heading
' labels and the rows, and the lookup combos are filled from Tab_CL_Requisiti, Tab_Ditte and
' Tab_Controllo through aconn. NodeBotClick and TabRow are set on each click and are what those
' later handlers write through, so a node must have been clicked first.
Imports System
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class Archivio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every click in TVCompoA, including a click on the node already shown, so the whole
    ''' pane is rebuilt each time. Componente and Scheda nodes hand GbNodeArc to ModificaCompo and
    ''' ModificaSchede. The CBottoni and SBottoni group nodes only enable adding. CTitoli and
    ''' STitoli item nodes bind one row whose key is the node's Name.
    ''' </summary>
    Private Sub TVCompo_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVCompoA.NodeMouseClick


        ' Runs while NodeBotClick still refers to the previously shown node, before anything on
        ' screen is changed for the new one.
        Call AggiornaDataBase()
        ' Kept for the LostFocus handlers and ComboBox3ClReq_SelectionChangeCommitted, which write
        ' the edited title back to this node's Text and use its Name as the row key.
        NodeBotClick = e.Node

        ' DataBindings.Add throws when a control already binds the same property, and the item
        ' branches below add bindings to controls reused on every click, so this call must come
        ' before any of them.
        Call DissociaBindigs()
        ' Removes whatever the previous click placed in the right-hand panel; each branch below
        ' adds back only the panels it needs.
        SplitContCompo.Panel2.Controls.Clear()

        '=============SPLITCONTAINER DI SECONDO LIVELLO=========
        TLPBot1.Visible = False
        ' All six button panels start hidden and a branch makes visible only those it places, so a
        ' panel left from the previous node cannot show through.
        TLPBot2.Visible = False
        TLPBot3.Visible = False
        TLPBot4.Visible = False
        TLPBot5.Visible = False
        TLPBot6.Visible = False
        '=======================================================

        If e.Node.Tag = "CTitoli" Then
        Else
            ' Every tag except CTitoli hides the right-hand panel and the two-page splitter. The
            ' STitoli branches show them again, while Componente, Scheda and the group nodes leave
            ' them hidden.
            SplitContCompo.Panel2.Visible = False
            SplitContBottoni.Visible = False
        End If
        '=======================================================

        Select Case e.Node.Tag
            Case "Componente"
                Call ModificaCompo(GbNodeArc)
                TSLCar.Visible = False
            Case "Scheda"
                Call ModificaSchede(GbNodeArc)
            Case "CBottoni"

                ' A group node only names its component and allows adding a child; nothing is
                ' bound, and deleting stays off because no item is selected.
                LabelCompoNome.Text = e.Node.Text.ToString
                TSPCompoAdd.Enabled = True
                TSPCompoDel.Enabled = False

            Case "SBottoni"
                LabelCompoNome.Text = e.Node.Text.ToString
                TSPCompoAdd.Enabled = True
                TSPCompoDel.Enabled = False

            Case "CTitoli"
                With CompoDesBS
                    '--------------MI SERVE PER ISTUNARE LE CLUSSOLE--------
                    Dim MyPk As Double
                    ' Val reads the leading number of the node's Name, so a Name of 42 gives the
                    ' filter PrimaryKey = '42'; a Name with no leading digits gives 0.
                    MyPk = Val(e.Node.Name)
                    .Filter = "PrimaryKey = " & "'" & MyPk & "'"
                    ' The same expression is applied to the table's DefaultView, from which
                    ' Item(0) takes the first matching row, so the node's Name must match a
                    ' PrimaryKey present in CompoDesTable.
                    CompoDesTable.DefaultView.RowFilter = .Filter
                    Dim myRoWView As DataRowView = CompoDesTable.DefaultView.Item(0)
                    '--------------------------------------------------------

                    Dim myClassReq As Integer = myRoWView("classe_req")

                    ' The row's bottone value picks the layout. bot2 shows a single page, while
                    ' bot3 and bot4 show two pages inside SplitContBottoni with the second one
                    ' collapsed. Any other value binds nothing and places no panel.
                    Select Case myRoWView("bottone")

                        Case "bot2"
                            ' With OnPropertyChanged each keystroke in the title or description
                            ' goes straight into the filtered row rather than waiting for
                            ' validation.
                            TBBot1Nome.DataBindings.Add("Text", DirectCast(CompoDesBS, Object), "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot1Des.DataBindings.Add("Text", DirectCast(CompoDesBS, Object), "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)

                            With SplitContCompo
                                .Panel2.Controls.Add(TLPBot1)
                                .Panel2Collapsed = False
                                .Panel2.Visible = True
                                .Visible = True
                                .Dock = DockStyle.Fill
                                ' Me.Width / 3 is a Double that is rounded to Integer on
                                ' assignment, so a 1000-pixel form puts the splitter at 333.
                                .SplitterDistance = Me.Width / 3
                            End With

                            With TLPBot1

                                .Visible = True
                                .Dock = DockStyle.Fill

                            End With

                            BTNRight1.Visible = False
                            LabelCompoNome.Text = e.Node.Parent.Text.ToString
                            ' The headings copy the title as the binding above has just filled it;
                            ' later edits reach them through TBBot1Nome_LostFocus.
                            LabelBot1Nome.Text = TBBot1Nome.Text
                            LabelBot2Nome.Text = TBBot1Nome.Text
                        Case "bot3"
                            TBBot1Nome.DataBindings.Add("Text", DirectCast(CompoDesBS, Object), "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot1Des.DataBindings.Add("Text", DirectCast(CompoDesBS, Object), "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)

                            With SplitContCompo
                                .Panel2.Controls.Add(SplitContBottoni)
                                .Panel2Collapsed = False
                                .Panel2.Visible = True
                                .Visible = True
                                .Dock = DockStyle.Fill
                                .SplitterDistance = Me.Width / 3
                            End With

                            With SplitContBottoni
                                .Panel1.Controls.Add(TLPBot1)
                                .Panel2.Controls.Add(TLPBot2)
                                .Dock = DockStyle.Fill
                                ' Only page one shows at first, and the BTNRight and BTNLeft
                                ' handlers swap which panel is collapsed to move between the
                                ' pages.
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
                            BTNRight1.Visible = False
                            LabelBot1Nome.Text = TBBot1Nome.Text
                            LabelBot2Nome.Text = TBBot1Nome.Text

                        Case "bot4"
                            ' bot4 binds the wider TLPBot3 field set, including the mm column
                            ' bound to the checkbox's CheckState rather than its text.
                            TBBot3Nome.DataBindings.Add("Text", DirectCast(CompoDesBS, Object), "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot3Des.DataBindings.Add("Text", DirectCast(CompoDesBS, Object), "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot4Prest.DataBindings.Add("Text", DirectCast(CompoDesBS, Object), "prestazioni", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot4Liv.DataBindings.Add("Text", DirectCast(CompoDesBS, Object), "livelli_minimi", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot4Norm.DataBindings.Add("Text", DirectCast(CompoDesBS, Object), "normativa", True, DataSourceUpdateMode.OnPropertyChanged)
                            CheckBBot3Man.DataBindings.Add("CheckState", DirectCast(CompoDesBS, Object), "mm", True, DataSourceUpdateMode.OnPropertyChanged)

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

                            ' Rebuilds the requirement list and sets its Text to the description
                            ' whose ID_Req equals the row's classe_req, which selects that entry;
                            ' with no match the text is empty.
                            ComboBox3ClReq.Text = Riembi_ComboBox_Requisiti(myClassReq)
                    End Select

                End With

                ' A selected item can be deleted but not given children, the reverse of the group
                ' nodes.
                TSPCompoAdd.Enabled = False
                TSPCompoDel.Enabled = True

            Case "STitoli"

                With TabBottoniBS
                    '--------------MI SERVE PER ISTUNARE LE CLUSSOLE--------

                    Dim MyPk As Double
                    MyPk = Val(e.Node.Name)
                    ' Same lookup as for CTitoli but on IDTabBot, so a Name of 15 gives IDTabBot =
                    ' '15'.
                    .Filter = "IDTabBot = " & "'" & MyPk & "'"
                    TabBottoniTable.DefaultView.RowFilter = .Filter
                    ' TabRow is a class field. ComboBox5Pro and ComboBox5Ditta write Procedura and
                    ' Ditta into this row when a value is picked or they lose focus, so it must be
                    ' the row of the node last clicked.
                    TabRow = TabBottoniTable.DefaultView.Item(0)
                    '--------------------------------------------------------


                    Select Case TabRow("IDBottoni")

                        Case "B_anom"
                            ' B_anom, B_diag and B_note share the single-page layout of bot2,
                            ' bound to titolo and Descrizione of the TabBottoni row.
                            TBBot1Nome.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot1Des.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)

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

                            ' Ditta and Procedura default to 0. A DBNull field gives an empty
                            ' string, which VB counts as equal to Nothing, so the default stays; a
                            ' stored 7 is converted from its text to the Integer 7.
                            Dim MyDitta As Integer = 0
                            Dim MyProc As Integer = 0

                            If TabRow("Ditta").ToString <> Nothing Then
                                MyDitta = TabRow("Ditta").ToString
                            End If

                            If TabRow("Procedura").ToString <> Nothing Then
                                MyProc = TabRow("Procedura").ToString
                            End If

                            ' B_cont and B_inma share the TLPBot5 controls, so this branch
                            ' switches on the procedure combo and both page buttons that B_inma
                            ' hides, and sets the checkbox caption each time.
                            LabelBot5Pro.Visible = True
                            ComboBox5Pro.Visible = True

                            BTN5An.Visible = True
                            BTNRight5.Visible = True
                            CheckBBot5Utente.Text = "Controllo eseguibile dall'utente"
                            LabelBot5Costo.Text = "Costo Totale"

                            ' The cadence list is filled before ComboBox5Cad is bound, so the
                            ' bound Cadenza text replaces the first item that the fill selects.
                            Call AddItemsCMB_Cadenza(ComboBox5Cad)

                            TBBot5Nome.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot5Des.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
                            NumericUpDown5Dur.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Durata", True, DataSourceUpdateMode.OnPropertyChanged)
                            NumericUpDown5Per.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Periodicita", True, DataSourceUpdateMode.OnPropertyChanged)
                            CheckBBot5Utente.DataBindings.Add("CheckState", DirectCast(TabBottoniBS, Object), "Utente", True, DataSourceUpdateMode.OnPropertyChanged)
                            TBBot5Euro.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Costo", True, DataSourceUpdateMode.OnPropertyChanged)
                            ComboBox5Cad.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Cadenza", True, DataSourceUpdateMode.OnPropertyChanged)
                            TBBot5Sca.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Scadenza", True, DataSourceUpdateMode.OnPropertyChanged)


                            ' When the user can carry the task out, no contractor is shown. This
                            ' is repeated after the combo is refilled below, because setting its
                            ' Text there would otherwise select the stored contractor again.
                            If CheckBBot5Utente.CheckState = CheckState.Checked Then
                                ComboBox5Ditta.Text = ""
                            End If

                            ' A guasto and Quando occorre have no duration, so the field is
                            ' cleared and locked; every other cadence unlocks it.
                            If ComboBox5Cad.Text = "A guasto" Or ComboBox5Cad.Text = "Quando occorre" Then
                                NumericUpDown5Dur.Text = Nothing
                                NumericUpDown5Dur.Enabled = False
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
                                ' SplitContBottoni gets its own splitter at a third of the form
                                ' width as well.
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

                            ' Tab_Ditte is reloaded on every click. The returned description for
                            ' MyDitta becomes the Text, which selects that entry, and an ID of 0
                            ' or one not in the table gives an empty Text.
                            ComboBox5Ditta.Text = AddItemsCMB("select * from Tab_Ditte order by Descrizione", ComboBox5Ditta, MyDitta)
                            If CheckBBot5Utente.CheckState = CheckState.Checked Then ComboBox5Ditta.Text = ""

                            ' Same for procedures from Tab_Controllo, selected by MyProc.
                            ComboBox5Pro.Text = AddItemsCMB("select * from Tab_Controllo order by Descrizione", ComboBox5Pro, MyProc)

                            LabelCompoNome.Text = e.Node.Parent.Text.ToString

                            LabelBot5Nome.Text = TBBot5Nome.Text
                            LabelBot6Nome.Text = TBBot5Nome.Text

                        Case "B_diag"
                            TBBot1Nome.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot1Des.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)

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

                            ' B_inma reads only Ditta. The procedure controls and both page
                            ' buttons are hidden, and TLPBot5 goes straight into SplitContCompo
                            ' without the two-page splitter.
                            Dim MyDitta As Integer = 0

                            If TabRow("Ditta").ToString <> Nothing Then
                                MyDitta = TabRow("Ditta").ToString
                            End If

                            LabelBot5Pro.Visible = False
                            ComboBox5Pro.Visible = False

                            BTN5An.Visible = False

                            BTNRight5.Visible = False

                            CheckBBot5Utente.Text = "Intervento eseguibile dall'utente"
                            LabelBot5Costo.Text = "Costo Totale"

                            Call AddItemsCMB_Cadenza(ComboBox5Cad)

                            TBBot5Nome.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot5Des.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
                            NumericUpDown5Dur.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Durata", True, DataSourceUpdateMode.OnPropertyChanged)
                            NumericUpDown5Per.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Periodicita", True, DataSourceUpdateMode.OnPropertyChanged)
                            CheckBBot5Utente.DataBindings.Add("CheckState", DirectCast(TabBottoniBS, Object), "Utente", True, DataSourceUpdateMode.OnPropertyChanged)
                            TBBot5Euro.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Costo", True, DataSourceUpdateMode.OnPropertyChanged)
                            ComboBox5Cad.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Cadenza", True, DataSourceUpdateMode.OnPropertyChanged)
                            TBBot5Sca.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Scadenza", True, DataSourceUpdateMode.OnPropertyChanged)


                            If CheckBBot5Utente.CheckState = CheckState.Checked Then
                                ComboBox5Ditta.Text = ""
                            End If

                            If ComboBox5Cad.Text = "A guasto" Or ComboBox5Cad.Text = "Quando occorre" Then
                                NumericUpDown5Dur.Text = Nothing
                                NumericUpDown5Dur.Enabled = False
                            Else
                                NumericUpDown5Dur.Enabled = True
                            End If

                            With SplitContCompo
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

                            LabelBot6Nome.Text = TBBot5Nome.Text

                        Case "B_note"
                            TBBot1Nome.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "titolo", True, DataSourceUpdateMode.OnPropertyChanged)
                            RTBBot1Des.DataBindings.Add("Text", DirectCast(TabBottoniBS, Object), "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)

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
                ' As with CTitoli, a selected item can be deleted but not given children.
                TSPCompoAdd.Enabled = False
                TSPCompoDel.Enabled = True

        End Select

    End Sub

    ''' <summary>
    ''' Reads all of Tab_CL_Requisiti in description order over aconn, which has to be open for
    ''' ExecuteReader to run. Each ID_Req and descrizione pair goes into a dictionary that becomes
    ''' ComboBox3ClReq's list. The function returns the description of the row matching myClassReq,
    ''' or an empty string when none matches.
    ''' </summary>
    Private Function Riembi_ComboBox_Requisiti(ByVal myClassReq As Integer) As String
        Dim sqlSelect As String
        sqlSelect = "Select * from Tab_CL_Requisiti Order by descrizione"
        Dim MyCommand As New OleDbCommand(sqlSelect, aconn)
        Dim reader As IDataReader = MyCommand.ExecuteReader

        Dim myDescr As String
        myDescr = ""
        Dim MyDictionary As New Dictionary(Of String, String)
        Dim myCounter As Integer = 0
        With reader


            While .Read

                myCounter = myCounter + 1
                ' Dictionary.Add throws on a repeated key, so each ID_Req may appear only once in
                ' the table.
                MyDictionary.Add(.Item("ID_Req").ToString, .Item("descrizione").ToString)

                ' Late-bound comparison of the field with the Integer argument, so a stored ID_Req
                ' of 3 matches a myClassReq of 3; if several rows match, the last one read wins.
                If .Item("ID_Req") = myClassReq Then
                    myDescr = .Item("descrizione").ToString
                End If

            End While
        End With

        With Me.ComboBox3ClReq
            ' A BindingSource over the Dictionary's KeyValuePair items, hence the Value and Key
            ' member names; given as a list, which Mono's BindingSource takes also when empty.
            .DataSource = New BindingSource(MyDictionary.ToList(), Nothing)
            .DisplayMember = "Value"
            ' SelectedValue therefore returns the ID as text, such as "3", and that value is what
            ' ComboBox3ClReq_SelectionChangeCommitted writes into classe_req.
            .ValueMember = "Key"
        End With
        ' Closed only after the loop, since the dictionary keeps the ToString results and the
        ' combo's list no longer needs the reader.
        reader.Close()
        Return myDescr
    End Function

    ''' <summary>
    ''' Works like Riembi_ComboBox_Requisiti for any query whose rows have ID and descrizione
    ''' columns. It binds the pairs to MyCombo and returns the description whose ID equals MyID.
    ''' Callers assign the result to the combo's Text, which selects the matching entry, and an
    ''' absent ID returns an empty string.
    ''' </summary>
    Private Function AddItemsCMB(ByVal sqlAdd As String, ByVal MyCombo As ComboBox, ByVal MyID As Integer) As String
        Dim MyCommand As New OleDbCommand(sqlAdd, aconn)
        Dim reader As IDataReader = MyCommand.ExecuteReader
        Dim myDescr As String
        myDescr = ""
        Dim MyDictionary As New Dictionary(Of String, String)
        With reader


            While .Read

                MyDictionary.Add(.Item("ID").ToString, .Item("descrizione").ToString)

                ' Late-bound comparison of the ID field with the Integer MyID; a repeated ID fails
                ' earlier, at Dictionary.Add.
                If .Item("ID") = MyID Then
                    myDescr = .Item("descrizione").ToString
                End If

            End While
        End With

        With MyCombo
            .DataSource = New BindingSource(MyDictionary.ToList(), Nothing)
            .DisplayMember = "Value"
            .ValueMember = "Key"
        End With
        reader.Close()
        Return myDescr
    End Function

    ''' <summary>
    ''' Replaces the items instead of appending to them, so repeated node clicks do not duplicate
    ''' entries. Index 0 selects Giorni until a binding supplies the stored cadence.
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
        MyComboC.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Clears the second panel of SplitContOpera and collapses it, then calls AggiornaDataBase
    ''' after the panel is gone.
    ''' </summary>
    Private Sub TSPOperaEsci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSPOperaEsci.Click

        With SplitContOpera
            .Panel2.Controls.Clear()
            .Panel2Collapsed = True
        End With

        Call AggiornaDataBase()

    End Sub

#Region "Click_Bottoni"

    ''' <summary>
    ''' On two-page layouts the right arrow hides page one and shows page two, and the left arrows
    ''' do the reverse. Setting both flags leaves exactly one page visible whatever the previous
    ''' state.
    ''' </summary>
    Private Sub BTNRight1_Click(sender As Object, e As System.EventArgs) Handles BTNRight1.Click
        With SplitContBottoni
            .Panel1Collapsed = True
            .Panel2Collapsed = False
        End With
    End Sub

    Private Sub BTNLeft2_Click(sender As Object, e As EventArgs) Handles BTNLeft2.Click
        With SplitContBottoni
            .Panel1Collapsed = False
            .Panel2Collapsed = True
        End With
    End Sub

    Private Sub BTNRight3_Click(sender As Object, e As EventArgs) Handles BTNRight3.Click
        With SplitContBottoni
            .Panel1Collapsed = True
            .Panel2Collapsed = False
        End With
    End Sub

    Private Sub BTNLeft4_Click(sender As Object, e As EventArgs) Handles BTNLeft4.Click
        With SplitContBottoni
            .Panel1Collapsed = False
            .Panel2Collapsed = True
        End With
    End Sub

    ''' <summary>
    ''' The page-six combos are filled each time page six is opened, so their lists reflect the
    ''' tables at that moment rather than at the node click.
    ''' </summary>
    Private Sub BTNRight5_Click(sender As Object, e As EventArgs) Handles BTNRight5.Click

        With SplitContBottoni
            .Panel1Collapsed = True
            .Panel2Collapsed = False
        End With

        Call RiempiComboBox6AN()
        Call RiempiComboBox6Req()
    End Sub

    Private Sub BTNLeft6_Click(sender As Object, e As EventArgs) Handles BTNLeft6.Click
        With SplitContBottoni
            .Panel1Collapsed = False
            .Panel2Collapsed = True
        End With
    End Sub

#End Region

#Region "ValidatoriBot"

    ''' <summary>
    ''' Copies the edited title to GbNodeArc and to the status label for the node's Tag. For
    ''' Componenti the root of TVCompoA is renamed too, and for any other tag only the node text
    ''' changes.
    ''' </summary>
    Private Sub TBTitolo_LostFocus(sender As Object, e As EventArgs) Handles TBTitolo.LostFocus

        With Me.TBTitolo
            GbNodeArc.Text = .Text
            '----------------------IMPOSTO LA BARRA DI STATO----------------
            Select Case GbNodeArc.Tag
                Case "Opera"

                    TSLCar.Text = "CORPO D'OPERA: " & .Text

                Case "Subsistemi"

                    TSLCar.Text = "SUBSISTEMA: " & .Text

                Case Is = "Componenti"

                    TSCompoLabel.Text = "COMPONENTE: " & .Text
                    ' Nodes(0) is the root of the component tree, so it takes the component's
                    ' title.
                    TVCompoA.Nodes(0).Text = TBTitolo.Text

            End Select
            '---------------------------------------------------------------
        End With

    End Sub

    ''' <summary>
    ''' A scheda title is always mirrored to GbNodeArc, the status label and the root of TVCompoA.
    ''' </summary>
    Private Sub TBTitoloS_LostFocus(sender As Object, e As EventArgs) Handles TBTitoloS.LostFocus

        With Me.TBTitoloS
            GbNodeArc.Text = .Text
            TSCompoLabel.Text = "SCHEDA: " & .Text
            TVCompoA.Nodes(0).Text = .Text
        End With

    End Sub

    ''' <summary>
    ''' Writes the title back to the clicked tree node and to both page headings. TBBot1Nome is
    ''' shared by bot2, bot3 and the single-page TabBottoni layouts, so this covers all of them.
    ''' </summary>
    Private Sub TBBot1Nome_LostFocus(sender As Object, e As EventArgs) Handles TBBot1Nome.LostFocus

        With Me.TBBot1Nome
            NodeBotClick.Text = .Text
            LabelBot1Nome.Text = .Text
            LabelBot2Nome.Text = .Text
        End With
    End Sub

    Private Sub TBBot3Nome_LostFocus(sender As Object, e As EventArgs) Handles TBBot3Nome.LostFocus

        With Me.TBBot3Nome
            NodeBotClick.Text = .Text
            LabelBot3Nome.Text = .Text
            LabelBot4Nome.Text = .Text
        End With
    End Sub

    ''' <summary>
    ''' Finds the clicked CTitoli row by its key with DataTable.Select and gives every match the
    ''' chosen requirement ID.
    ''' </summary>
    Private Sub ComboBox3ClReq_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox3ClReq.SelectionChangeCommitted

        ' Val of a Name of 42 gives PrimaryKey = 42 here, without the quotes the node-click
        ' filters put around the number.
        Dim dr1() As DataRow = CompoDesTable.Select("PrimaryKey = " & Val(NodeBotClick.Name.ToString) & "")
        Dim myIndex As Integer
        For myIndex = 0 To dr1.Length - 1
            dr1(myIndex)("classe_req") = ComboBox3ClReq.SelectedValue

        Next

    End Sub

    Private Sub TBBot5Nome_LostFocus(sender As Object, e As EventArgs) Handles TBBot5Nome.LostFocus

        With TBBot5Nome
            NodeBotClick.Text = .Text
            LabelBot5Nome.Text = .Text
            LabelBot6Nome.Text = .Text
        End With

    End Sub

    ''' <summary>
    ''' Handles both SelectionChangeCommitted and LostFocus, so one pick followed by leaving the
    ''' combo writes the row and calls AggiornaDataBase twice. The value goes into TabRow, the row
    ''' of the last clicked STitoli node.
    ''' </summary>
    Private Sub ComboBox5Pro_LostFocus(sender As Object, e As EventArgs) Handles ComboBox5Pro.LostFocus, ComboBox5Pro.SelectionChangeCommitted

        Dim MyValue As Integer
        ' SelectedValue is a String key converted to Integer outside the Try. Only the row write
        ' and the save are guarded, and their exceptions are shown to the user.
        MyValue = ComboBox5Pro.SelectedValue
        Try
            ' The message box shows exceptions from this write and from AggiornaDataBase instead
            ' of letting them escape the event handler.
            TabRow("Procedura") = MyValue
            Call AggiornaDataBase()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern for the contractor: the chosen ID goes into the Ditta column of TabRow, then
    ''' AggiornaDataBase runs, and any exception from either is shown in a message box.
    ''' </summary>
    Private Sub ComboBox5Dittao_LostFocus(sender As Object, e As EventArgs) Handles ComboBox5Ditta.LostFocus, ComboBox5Ditta.SelectionChangeCommitted

        Dim MyValue As Integer
        ' A String key such as "7" converts to 7, and a Nothing SelectedValue converts to 0.
        MyValue = ComboBox5Ditta.SelectedValue
        Try
            TabRow("Ditta") = MyValue
            Call AggiornaDataBase()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' TBBot5Sca is bound to Scadenza with OnPropertyChanged, so the picked date reaches the row as
    ''' a short-date string in the current culture's format.
    ''' </summary>
    Private Sub DateTimePicker5_TextChanged(sender As Object, e As EventArgs) Handles DateTimePicker5.TextChanged
        TBBot5Sca.Text = DateTimePicker5.Value.ToShortDateString
    End Sub

    ''' <summary>
    ''' Unlike the check made on a node click, switching to A guasto or Quando occorre clears and
    ''' locks Periodicita as well as Durata. Nothing converts to 0 for the Decimal Value.
    ''' </summary>
    Private Sub ComboBox5Cad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5Cad.SelectedIndexChanged

        If ComboBox5Cad.Text = "A guasto" Or ComboBox5Cad.Text = "Quando occorre" Then
            NumericUpDown5Dur.Value = Nothing
            NumericUpDown5Dur.Enabled = False
            NumericUpDown5Per.Value = Nothing
            NumericUpDown5Per.Enabled = False
        Else
            NumericUpDown5Dur.Enabled = True
            NumericUpDown5Per.Enabled = True
        End If

    End Sub


#End Region

End Class
