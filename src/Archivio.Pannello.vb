' Rearranges the Archivio form's split panels and data bindings so a subsystem, component or card
' chosen in a tree can be edited, and rebuilds the TVCompoA tree with that component's or card's
' buttons and titles. Each Modifica routine takes the record ID from the tree node's Name, filters
' the matching BindingSource and binds the title and description boxes to it. The component and
' card routines then call their Riempi routine when TVCompoA has no checkboxes. The Riempi
' routines load rows through OleDb adapters on the shared connection aconn and build a three-level
' tree: a root, button nodes, and title nodes, each tagged with its kind.
Imports System.Data
Imports System.Data.OleDb

Partial Public Class Archivio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows only the description editor TLPOpera in the right pane of SplitContOpera and splits
    ''' the form in half. The bindings are added before the filter, so the label set at the end
    ''' reads the title of the filtered subsystem row.
    ''' </summary>
    Private Sub ModificaSubsistema(SubNode As TreeNode)
        ToolStripOperaDown.Visible = True
        With SplitContOpera
            .Panel2.Controls.Add(TLPOpera)
            .Panel2Collapsed = False
            ' Width / 2 is a Double that is rounded to Integer on assignment, so a form 1001
            ' pixels wide gives 500.5, which rounds to 500.
            .SplitterDistance = Width / 2
        End With
        RTBOperaDes.Dock = DockStyle.Fill

        TLPOpera.Visible = True
        TLPOpera.Dock = DockStyle.Fill

        TBTitolo.DataBindings.Add("Text", SubsisBS, "NomeSubsistema", True, DataSourceUpdateMode.OnPropertyChanged)
        RTBOperaDes.DataBindings.Add("Text", SubsisBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)

        ' Val reads the leading number of the node Name, so "15" gives 15 and a Name with no
        ' leading digits gives 0.
        Dim My_IdSubsistema As Double = Val(SubNode.Name)
        SubsisBS.Filter = "IDSubsistema = '" & My_IdSubsistema & "'"

        TSLCar.Text = "SUBSISTEMA: " & TBTitolo.Text.ToString


    End Sub
    ''' <summary>
    ''' Nests SplitContCompo inside the right pane of SplitContOpera. Its left side holds the
    ''' component panel TLPCompo and its right side holds the description editor TLPOpera, and both
    ''' splitters sit at a third of the form width.
    ''' </summary>
    Private Sub ModificaCompo(CompoNode As TreeNode)
        ToolStripOperaDown.Visible = False
        With SplitContOpera
            .Dock = DockStyle.Fill
            .Panel2.Controls.Add(SplitContCompo)
            .Panel2Collapsed = False
            .SplitterDistance = Width / 3
        End With
        With SplitContCompo
            .Visible = True
            .Dock = DockStyle.Fill
            .Panel1.Controls.Add(TLPCompo)
            TLPCompo.Dock = DockStyle.Fill
            .Panel2.Controls.Add(TLPOpera)
            .Panel2Collapsed = False
            .Panel2.Visible = True
            .SplitterDistance = Width / 3
        End With
        With TLPOpera
            .Dock = DockStyle.Fill
            .Visible = True
        End With
        With TLPCompo
            .Visible = True
            .Dock = DockStyle.Fill
        End With

        RTBOperaDes.Dock = DockStyle.Fill

        Dim My_IdCompo As Double = Val(CompoNode.Name)
        With CompoBS
            ' Here the filter is set before the bindings are added, so the bound boxes first show
            ' the selected component's row.
            .Filter = "IDComponente = '" & My_IdCompo & "'"

            TBTitolo.DataBindings.Add("Text", CompoBS, "NomeComponente", True, DataSourceUpdateMode.OnPropertyChanged)
            RTBOperaDes.DataBindings.Add("Text", CompoBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)

            ' The same filter string is applied to CompoTable's default view, so code that reads
            ' that view sees the same component.
            CompoTable.DefaultView.RowFilter = .Filter

            TSCompoLabel.Text = "COMPONENTE: " & TBTitolo.Text.ToString
        End With

        TSPCompoAdd.Enabled = False
        TSPCompoDel.Enabled = False

        ' With checkboxes off, the tree is rebuilt for this component. The Double ID becomes an
        ' Integer for the call, so 7.0 is passed as 7.
        If TVCompoA.CheckBoxes = False Then Riempi_TVCompo_Compo(My_IdCompo)

    End Sub
    ''' <summary>
    ''' Uses the same nested layout as ModificaCompo, but the right side holds the card panel
    ''' TLPSchede with three bound fields: name, description and correct use.
    ''' </summary>
    Private Sub ModificaSchede(SchedaNode As TreeNode)

        ToolStripOperaDown.Visible = False

        With SplitContOpera
            .Dock = DockStyle.Fill
            .Panel2.Controls.Add(SplitContCompo)
            .Panel2Collapsed = False
            .SplitterDistance = Width / 3
        End With
        With SplitContCompo
            .Visible = True
            .Dock = DockStyle.Fill
            .Panel1.Controls.Add(TLPCompo)
            TLPCompo.Dock = DockStyle.Fill
            .Panel2.Controls.Add(TLPSchede)
            .Panel2Collapsed = False
            .Panel2.Visible = True
            .SplitterDistance = Width / 3
        End With
        With TLPSchede
            .Visible = True
            .Dock = DockStyle.Fill
        End With
        With TLPCompo
            .Visible = True
            .Dock = DockStyle.Fill
        End With

        Dim My_IdSchede As Double = Val(SchedaNode.Name)
        With SchedeBS
            .Filter = "IDSchede = '" & My_IdSchede & "'"

            TBTitoloS.DataBindings.Add("Text", SchedeBS, "NomeSchede", True, DataSourceUpdateMode.OnPropertyChanged)
            RTBSchedeDes.DataBindings.Add("Text", SchedeBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
            RTBSchedeUso.DataBindings.Add("Text", SchedeBS, "UsoCorretto", True, DataSourceUpdateMode.OnPropertyChanged)
            SchedeTable.DefaultView.RowFilter = .Filter

            TSCompoLabel.Text = "SCHEDA: " & TBTitoloS.Text.ToString
        End With

        LabelCompoNome.Text = ""
        TSPCompoAdd.Enabled = False
        TSPCompoDel.Enabled = False

        If TVCompoA.CheckBoxes = False Then Riempi_TVCompo_Schede(My_IdSchede)

    End Sub

    ''' <summary>
    ''' Loads one component's descriptive rows from Des_componenti and builds TVCompoA as a root,
    ''' three fixed button groups, and under each group one node per row whose bottone column
    ''' matches it.
    ''' </summary>
    Private Sub Riempi_TVCompo_Compo(My_IdCompo As Integer)

        Dim StrSQL As String = "select * from Des_componenti where IDComponente = '" & My_IdCompo.ToString & "'"
        ' Create an OleDbDataAdapter for "Des_Componenti" DataTable
        CompoDesDA = New OleDbDataAdapter(StrSQL, aconn)
        ' Create an OleDbCommandBuilder to handle automatically INSERT,
        ' UPDATE and DELETE SQL statements
        CompoDesCB = New OleDbCommandBuilder(CompoDesDA)
        ' Fill the DataTable using an OleDbDataAdapter
        CompoDesTable = New DataTable
        CompoDesDA.Fill(CompoDesTable)

        ' Bind the BindingSource to the DataTable
        CompoDesBS = New BindingSource
        CompoDesBS.DataSource = CompoDesTable

        With TVCompoA
            .ImageList = CurrentImmageList

            .Nodes.Clear()
            Dim GbNodeCompo As String = GbNodeArc.Text.ToString
            ' The root is keyed by the component ID, shows GbNodeArc's text and uses image 4.
            Dim new_node As TreeNode = .Nodes.Add(My_IdCompo.ToString, GbNodeCompo, 4, 4)

            new_node.Tag = "Componente"
            new_node.Expand()

            Dim Val_bot As String = "bot"
            Dim NomeBottone As String = ""
            ' Row runs from 2 to 4, so the group codes are bot2, bot3 and bot4, and each group
            ' node gets a key such as "3 IDBot".
            For Row As Integer = 2 To 4
                Val_bot = "bot" & Row

                Select Case Val_bot
                    Case "bot1"
                    Case "bot2" : NomeBottone = "Ubicazione"
                    Case "bot3" : NomeBottone = "Documentazione"
                    Case "bot4" : NomeBottone = "Requisiti e Prestazioni"
                End Select

                Dim new_nodeB As TreeNode = new_node.Nodes.Add(Row & " IDBot", NomeBottone.ToString, 8, 8)
                new_nodeB.Tag = "CBottoni"
                new_nodeB.Expand()

                With CompoDesBS
                    ' This selects the rows of the current group. The next line puts the same
                    ' filter on CompoDesTable's default view, which is the view the loop reads.
                    .Filter = "bottone = '" & Val_bot & "'"
                    .Sort = "titolo"

                    ' Set a RowFilter for the DataView
                    CompoDesTable.DefaultView.RowFilter = CompoDesBS.Filter
                    ' Loop through the DataView to fill the new nodes
                    For Each DV As Object In CompoDesTable.DefaultView
                        ' Each row view gives a node keyed by PrimaryKey with titolo as its text,
                        ' image 9 and the tag CTitoli.
                        Dim IDTitolo As String = DV("PrimaryKey")
                        Dim NomeTitolo As String = DV("titolo").ToString
                        Dim NodePrimaryKey As String = IDTitolo
                        Dim NewNodeT As TreeNode = new_nodeB.Nodes.Add(NodePrimaryKey, NomeTitolo, 9, 9)
                        NewNodeT.Tag = "CTitoli"

                    Next

                End With

            Next

            ' TreeView.Sort orders nodes alphabetically by text at every level, so the groups show
            ' as Documentazione, Requisiti e Prestazioni, Ubicazione, whatever order they were
            ' added in.
            .Sort()
            .Nodes(0).Expand()

        End With

    End Sub
    ''' <summary>
    ''' Follows the path card → component → model to find the model's button list, names each button
    ''' from Bottoni, then builds TVCompoA as a root, one node per button, and the card's
    ''' Tab_Bottoni titles under each button.
    ''' </summary>
    Private Sub Riempi_TVCompo_Schede(My_IdSchede As Integer)

        ' Array a uses rows 1 to 12 for the model's buttons, with row 0 unused. Its columns hold
        ' the button ID, NomeBottoni and TipoModello, and the text "Null" marks an empty slot.
        Dim a(12, 2) As String
        Dim i As Integer
        Dim j As Integer
        For i = 0 To 12
            For j = 0 To 2
                a(i, j) = "Null"
            Next
        Next

        'Ricerca delle Scheda per selezionare il modello da prendere come schede
        Dim dr() As Data.DataRow
        ' If several rows match, the last component's IDModello wins. With no match, My_IdModello
        ' stays 0.
        dr = SchedeTable.Select("IDSchede = '" & My_IdSchede & "'")
        Dim drrow As DataRow
        Dim My_IdModello As Integer
        For Each drrow In dr
            Dim Dr2() As Data.DataRow
            Dr2 = CompoTable.Select("IDComponente = " & Val(drrow("IDComponente").ToString) & "")
            Dim drrow2 As DataRow
            For Each drrow2 In Dr2
                My_IdModello = Val(drrow2("IDModello").ToString)
            Next
        Next

        Dim strsql As String
        'Ricerca del modello nella Tab_Modelli
        strsql = "select * from Modelli where PrimaryKey =" & My_IdModello.ToString
        Dim acmdmode As OleDbCommand = New OleDbCommand(strsql, aconn)
        Dim adrmode As IDataReader = acmdmode.ExecuteReader
        Dim k As Integer = 0
        Try
        ' Copies bottone1 to bottone12 into column 0. Exit While leaves both loops at the first
        ' column whose text is "Null", so the slots after it keep their "Null" marker.
        While adrmode.Read
            Dim NomeModello As String = adrmode("NomeModello")
            i = 1
            Do
                If adrmode("bottone" & i.ToString).ToString = "Null" Then
                    Exit While
                Else
                    a(i, 0) = adrmode("bottone" & i.ToString).ToString
                End If
                i = i + 1
            Loop While i <= 12
        End While

        Finally
            ' The reader is closed even when a column read throws, so the next command on aconn
            ' never runs while this reader is still open.
            adrmode.Close()
        End Try

        'Ricerca dei nome dei bottoni con do_bottoni
        Dim cmdBottoni As New OleDbCommand
        cmdBottoni.Connection = aconn
        ' One command is reused for every slot. Its parameters are cleared on each pass so that
        ' exactly one positional ? value is bound, and only filled slots are looked up.
        For i = 1 To 12
            If a(i, 0) <> "Null" Then
                cmdBottoni.CommandText = "select * from Bottoni where IDBottoni = ?"
                cmdBottoni.Parameters.Clear()
                cmdBottoni.Parameters.AddWithValue("?", a(i, 0))
                Dim drd As IDataReader = cmdBottoni.ExecuteReader()
                With drd
                    While .Read
                        ' A nonzero FieldCount counts as True.
                        If .FieldCount Then
                            a(i, 1) = .Item("NomeBottoni").ToString
                            a(i, 2) = .Item("TipoModello").ToString
                        End If
                    End While
                End With
                drd.Close()
            End If
        Next

        ' StrSQL is the same variable as strsql, because VB names ignore case. All Tab_Bottoni
        ' rows for the card are loaded once here and then filtered for each button below.
        StrSQL = "select * from Tab_Bottoni where IDSchede = " & My_IdSchede & ""
        ' Create an OleDbDataAdapter for "Tab_Bottoni" DataTable
        TabBottoniDA = New OleDbDataAdapter(StrSQL, aconn)
        ' Create an OleDbCommandBuilder to handle automatically INSERT,
        ' UPDATE and DELETE SQL statements
        TabBottoniCB = New OleDbCommandBuilder(TabBottoniDA)
        ' Fill the DataTable using an OleDbDataAdapter
        TabBottoniTable = New DataTable
        TabBottoniDA.Fill(TabBottoniTable)
        ' Bind the BindingSource to the DataTable
        TabBottoniBS = New BindingSource
        TabBottoniBS.DataSource = TabBottoniTable

        With TVCompoA
            .ImageList = CurrentImmageList

            .Nodes.Clear()
            Dim new_node As TreeNode = .Nodes.Add(My_IdSchede.ToString, GbNodeArc.Text.ToString, 12, 12)

            new_node.Tag = "Scheda"
            new_node.Expand()
            Dim h As Integer = 0

            ' Adds one button node per filled slot, stopping at the first "Null" slot. Each node
            ' is keyed by the button ID and shows the name found in Bottoni.
            For i = 1 To 12
                If a(i, 0) = "Null" Then Exit For
                h = h + 1
                Dim IDBottoni As String = a(i, 0).ToString
                Dim NomeBottoni As String = a(i, 1).ToString
                Dim new_nodeB As TreeNode = new_node.Nodes.Add(IDBottoni, NomeBottoni.ToString, 10, 10)
                new_nodeB.Tag = "SBottoni"
                new_nodeB.Expand()

                With TabBottoniBS
                    ' This narrows the card's rows to this button, sorted by IDTabBot. The title
                    ' nodes are keyed by idtabbot and use image 11.
                    .Filter = "IDBottoni = '" & IDBottoni & "'"
                    .Sort = "IDTabBot"

                    ' Set a RowFilter for the DataView
                    TabBottoniTable.DefaultView.RowFilter = TabBottoniBS.Filter

                    ' When the view is empty, the button node is left with no title children.
                    If TabBottoniTable.DefaultView.Count = 0 Then
                    Else
                        ' Loop through the DataView to fill the new nodes
                        For Each DV As Object In TabBottoniTable.DefaultView
                            Dim IDDati As String = DV("idtabbot")
                            Dim NomeTitolo As String = DV("titolo").ToString
                            Dim NodePrimaryKey As String = IDDati
                            Dim NewNodeT As TreeNode = new_nodeB.Nodes.Add(NodePrimaryKey, NomeTitolo, 11, 11)
                            NewNodeT.Tag = "STitoli"
                        Next
                    End If

                End With
            Next

            .Sort()
            .Nodes(0).Expand()

        End With

    End Sub

    ''' <summary>
    ''' Keeps the outer splitter at a third of the form width, so a 900-pixel form gives 300. Any
    ''' exception from a distance the splitter rejects, such as one on a very narrow form, is caught
    ''' and ignored.
    ''' </summary>
    Private Sub Archivio_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Try
            SplitContOpera.SplitterDistance = Width / 3
        Catch ex As Exception

        End Try
    End Sub
End Class
