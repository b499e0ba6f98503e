' Loads four tables (Fabbricati, Subsistemi, Componenti, Schede) into DataTables behind
' BindingSources, then drives an editor from the TVIndice tree. A single click stores the clicked
' node in GbNodePro and its top-level ancestor in NodX_OP. A double click clears the panels and
' bindings, then rebuilds the layout for the node's level. It filters that level's BindingSource
' by the id parsed from the node's Name and binds the title and description boxes to the matching
' row. For components and schede it also fills TVCompoI with button nodes and their titled
' entries, read from further tables over MyConn.
Partial Public Class Indice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each table gets its own adapter, command builder, DataTable and BindingSource, kept in form
    ''' fields so the edit methods below can filter and bind to them later.
    ''' </summary>
    Private Sub ApriDatabase()
        Dim sql, subsis, compo, schede As String
        sql = "select * from Fabbricati order by IDFabbricato"
        subsis = "select * from Subsistemi order by IDSubsistema"
        compo = "select * from Componenti order by IDComponente"
        schede = "select * from Schede order by IDSchede"

        ' The OleDbCommandBuilder derives insert, update and delete commands from the select, so
        ' edits made through the bound controls can be written back with this adapter; it needs a
        ' key column in the selected table.
        OperaDA = New OleDb.OleDbDataAdapter(sql, MyConn)
        OperaCB = New OleDb.OleDbCommandBuilder(OperaDA)
        OperaTable = New DataTable
        OperaDA.Fill(OperaTable)

        OperaBS = New BindingSource
        OperaBS.DataSource = OperaTable

        'Imposta Tabella SUBSISTEMI
        SubsisDA = New OleDb.OleDbDataAdapter(subsis, MyConn)
        SubsisCB = New OleDb.OleDbCommandBuilder(SubsisDA)
        SubsisTable = New DataTable
        SubsisBS = New BindingSource
        SubsisDA.Fill(SubsisTable)

        SubsisBS.DataSource = SubsisTable

        'Imposta Tabella COMPONENTI
        CompoDA = New OleDb.OleDbDataAdapter(compo, MyConn)
        CompoCB = New OleDb.OleDbCommandBuilder(CompoDA)
        CompoTable = New DataTable
        CompoBS = New BindingSource

        CompoDA.Fill(CompoTable)
        CompoBS.DataSource = CompoTable

        'Imposta Tabella SCHEDE
        SchedeDA = New OleDb.OleDbDataAdapter(schede, MyConn)
        SchedeCB = New OleDb.OleDbCommandBuilder(SchedeDA)
        SchedeTable = New DataTable
        SchedeBS = New BindingSource

        SchedeDA.Fill(SchedeTable)
        SchedeBS.DataSource = SchedeTable


    End Sub

    ''' <summary>
    ''' Runs the copy only when the first subsystem in IDSubsistema order has no IDInserimento; then
    ''' every subsystem, component and scheda gets its own ID copied into IDInserimento and the
    ''' changes go to AggiornaDataBase. Any error is only shown in a message box.
    ''' </summary>
    Private Sub VerificaIDInserimento()
        Try
            SubsisBS.Sort = "IDSubsistema"
            ' Only the first row decides: a value there leaves the sub at once, and a null jumps
            ' to the copy. With no subsystem rows the loop never runs and execution falls through
            ' to the copy.
            For Each Subriga In SubsisBS
                If Subriga("IDInserimento") Is DBNull.Value Then
                    GoTo continua
                Else
                    Exit Sub
                End If
            Next
continua:
            SubsisBS.MoveFirst()

            For Each Subriga In SubsisBS
                Subriga("IDInserimento") = Subriga("IDSubsistema")
            Next

            CompoBS.MoveFirst()
            For Each CompoRiga In CompoBS
                CompoRiga("IDInserimento") = CompoRiga("IDComponente")
            Next

            SchedeBS.MoveFirst()
            For Each SchedeR In SchedeBS
                SchedeR("IDInserimento") = SchedeR("IDSchede")
            Next

            ' Called once, after all three tables have been updated in memory.
            AggiornaDataBase()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Ends any component editing first, then keeps the clicked node for the double-click handler,
    ''' which reads GbNodePro.
    ''' </summary>
    Private Sub TVIndice_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVIndice.NodeMouseClick
        TSPCompoEsci_Click(TSPCompoEsci, New EventArgs)

        GbNodePro = e.Node

        ' Each level sits one step deeper than the one before, so NodX_OP always becomes the Opera
        ' node. For example, a Schede node climbs three parents. Tags other than these four leave
        ' NodX_OP as it was.
        Select Case GbNodePro.Tag

            Case "Opera"
                NodX_OP = GbNodePro

            Case "Subsistemi"
                NodX_OP = GbNodePro.Parent

            Case "Componenti"
                NodX_OP = GbNodePro.Parent.Parent

            Case "Schede"
                NodX_OP = GbNodePro.Parent.Parent.Parent


        End Select

    End Sub


    ''' <summary>
    ''' Tears down the previous layout and bindings before building the one for GbNodePro's level,
    ''' then expands that node.
    ''' </summary>
    Private Sub TVIndice_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVIndice.NodeMouseDoubleClick
        DissociaBindigs()
        TSPCompoImm.Visible = False
        TSPCompoCheck.Visible = True

        With SplitContOpera
            .Panel2.Controls.Clear()
            .Panel2Collapsed = True
        End With

        With SplitContCompo
            .Panel1.Controls.Clear()
            .Panel2.Controls.Clear()
            .Visible = False

        End With

        ' The Modifica methods add a new Text binding on every double click; binding the same
        ' property twice raises an exception, so the old bindings must go first.
        TBTitolo.DataBindings.Clear()
        RTBOperaDes.DataBindings.Clear()
        With TVCompoI
            .ImageList = CurrentImmageList
            .Nodes.Clear()
            .CheckBoxes = False
        End With


        ' Opera and Subsistemi show TSLCar, Componenti hides it, and Schede leaves it as it was
        ' but shows TSPCompoImm.
        Select Case GbNodePro.Tag
            Case "Opera"
                ModificaOpera(GbNodePro)
                TSLCar.Visible = True
            Case "Subsistemi"
                ModificaSubsistema(GbNodePro)
                TSLCar.Visible = True
            Case "Componenti"
                ModificaCompo(GbNodePro)
                TSLCar.Visible = False

            Case "Schede"
                ModificaSchede(GbNodePro)
                TSPCompoImm.Visible = True

        End Select


        GbNodePro.Expand()
    End Sub

    ''' <summary>
    ''' Puts TLPOpera in the right panel of SplitContOpera and binds the title and description to
    ''' the Fabbricati row whose id is the node's Name.
    ''' </summary>
    Private Sub ModificaOpera(ByVal OperaNode As TreeNode)
        ToolStripOperaDown.Visible = True
        With SplitContOpera

            .Panel2.Controls.Add(TLPOpera)
            .Panel2Collapsed = False
            ' The splitter starts at half the form width (1000 pixels gives 500); the next resize
            ' moves it back to a third.
            .SplitterDistance = Width / 2
            RTBOperaDes.Dock = DockStyle.Fill
        End With
        TLPOpera.Visible = True

        TLPOpera.Dock = DockStyle.Fill
        TSLCar.Text = "CARATTERISTICHE OPERA"

        Dim My_IdFabbricato As Double
        ' Val reads the leading number of the Name, so "12" gives 12 and a Name with no leading
        ' digits gives 0. The filter then becomes idfabbricato = '12'.
        My_IdFabbricato = Val(OperaNode.Name)
        OperaBS.Filter = "idfabbricato = '" & My_IdFabbricato & "'"

        TBTitolo.DataBindings.Add("Text", OperaBS, "IDOpera", True, DataSourceUpdateMode.OnPropertyChanged)
        RTBOperaDes.DataBindings.Add("Text", OperaBS, "descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
        ' Built from the title box after the binding is added, so it shows the bound row's IDOpera
        ' in place of the caption set above.
        TSLCar.Text = "CORPO D'OPERA: " & TBTitolo.Text.ToString
    End Sub


    ''' <summary>
    ''' Same layout as ModificaOpera, but bound to Subsistemi; here the bindings are added before
    ''' the filter, and the filter then narrows them to the chosen subsystem.
    ''' </summary>
    Private Sub ModificaSubsistema(ByVal SubNode As TreeNode)
        ToolStripOperaDown.Visible = True
        With SplitContOpera

            .Panel2.Controls.Add(TLPOpera)
            .Panel2Collapsed = False
            .SplitterDistance = Width / 2
            RTBOperaDes.Dock = DockStyle.Fill
        End With
        TLPOpera.Visible = True

        TLPOpera.Dock = DockStyle.Fill

        TBTitolo.DataBindings.Add("Text", SubsisBS, "NomeSubsistema", True, DataSourceUpdateMode.OnPropertyChanged)
        RTBOperaDes.DataBindings.Add("Text", SubsisBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)

        Dim My_IdSubsis As Double
        My_IdSubsis = Val(SubNode.Name)
        SubsisBS.Filter = "IDSubsistema = '" & My_IdSubsis & "'"

        TSLCar.Text = "SUBSISTEMA: " & TBTitolo.Text.ToString
    End Sub


    ''' <summary>
    ''' Nests SplitContCompo inside the right panel of SplitContOpera, with TLPCompo on its left and
    ''' TLPOpera on its right. Both splitters are set to a third of the form width, and the
    ''' component's detail tree is filled last.
    ''' </summary>
    Private Sub ModificaCompo(ByVal CompoNode As TreeNode)
        'SplitContainer originale uno
        ToolStripOperaDown.Visible = False
        With SplitContOpera
            .Dock = DockStyle.Fill

            .Panel2.Controls.Add(SplitContCompo)
            .Panel2Collapsed = False
            .SplitterDistance = Me.Width / 3
        End With

        'SplitContainer secondario
        With SplitContCompo

            .Visible = True
            .Dock = DockStyle.Fill
            .Panel1.Controls.Add(TLPCompo)
            TLPCompo.Dock = DockStyle.Fill
            .Panel2.Controls.Add(TLPOpera)
            .Panel2Collapsed = False
            .Panel2.Visible = True

            .SplitterDistance = Me.Width / 3

            With TLPOpera
                .Dock = DockStyle.Fill
                .Visible = True
            End With

            With TLPCompo
                .Visible = True
                .Dock = DockStyle.Fill
            End With
        End With

        RTBOperaDes.Dock = DockStyle.Fill

        'Trova id Componente con il parametro name del treeNode
        Dim My_IdCompo As Double
        ' The Double from Val is converted to Integer when passed to Riempi_TVCompo_Compo, so the
        ' same id drives both the filter and the query.
        My_IdCompo = Val(CompoNode.Name)
        With CompoBS
            .Filter = "IDComponente = '" & My_IdCompo & "'"
            TBTitolo.DataBindings.Add("Text", CompoBS, "NomeComponente", True, DataSourceUpdateMode.OnPropertyChanged)
            RTBOperaDes.DataBindings.Add("Text", CompoBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
            CompoTable.DefaultView.RowFilter = .Filter
            TSCompoLabel.Text = "COMPONENTE: " & TBTitolo.Text.ToString
        End With

        ' Adding and deleting are switched off while a component is open.
        TSPCompoAdd.Enabled = False
        TSPCompoDel.Enabled = False

        Riempi_TVCompo_Compo(My_IdCompo)
    End Sub


    ''' <summary>
    ''' Like ModificaCompo, but the right panel holds TLPSchede with three fields bound to the
    ''' scheda, and the tree is built from its buttons.
    ''' </summary>
    Private Sub ModificaSchede(ByVal SchedaNode As TreeNode)
        'SplitContainer originale uno
        ToolStripOperaDown.Visible = False
        With SplitContOpera
            .Dock = DockStyle.Fill

            .Panel2.Controls.Add(SplitContCompo)
            .Panel2Collapsed = False
            .SplitterDistance = Me.Width / 3
        End With

        'SplitContainer secondario
        With SplitContCompo

            .Visible = True
            .Dock = DockStyle.Fill
            .Panel1.Controls.Add(TLPCompo)
            TLPCompo.Dock = DockStyle.Fill
            TLPSchede.Dock = DockStyle.Fill
            .Panel2.Controls.Add(TLPSchede)
            .Panel2Collapsed = False
            .Panel2.Visible = True

            .SplitterDistance = Me.Width / 3
        End With
        TLPCompo.Visible = True
        TLPSchede.Visible = True

        Dim My_IdSchede As Double
        My_IdSchede = Val(SchedaNode.Name) 'trova id Scheda con parametro nodo
        With SchedeBS
            .Filter = "IDSchede = '" & My_IdSchede & "'"
            TBTitoloS.DataBindings.Add("Text", SchedeBS, "NomeSchede", True, DataSourceUpdateMode.OnPropertyChanged)
            RTBSchedeDes.DataBindings.Add("Text", SchedeBS, "Descrizione", True, DataSourceUpdateMode.OnPropertyChanged)
            RTBSchedeUso.DataBindings.Add("Text", SchedeBS, "UsoCorretto", True, DataSourceUpdateMode.OnPropertyChanged)
            SchedeTable.DefaultView.RowFilter = .Filter
            TSCompoLabel.Text = "SCHEDA: " & TBTitoloS.Text.ToString
        End With

        ' Cleared because a scheda has no component name to show.
        LabelCompoNome.Text = ""

        TSPCompoAdd.Enabled = False
        TSPCompoDel.Enabled = False

        Riempi_TVCompo_Schede(My_IdSchede)
    End Sub


    ''' <summary>
    ''' Loads the Des_componenti rows of one component and builds TVCompoI. The root node is keyed
    ''' by the id and carries the clicked node's text. Beneath it sit three fixed button nodes, each
    ''' holding the rows whose bottone column matches.
    ''' </summary>
    Private Sub Riempi_TVCompo_Compo(ByVal My_IdCompo As Integer)

        Dim sql As String
        sql = "select * from Des_componenti where IDComponente = '" & My_IdCompo.ToString & "'"

        CompoDesDA = New OleDb.OleDbDataAdapter(sql, MyConn)
        CompoDesCB = New OleDb.OleDbCommandBuilder(CompoDesDA)
        CompoDesTable = New DataTable
        CompoDesDA.Fill(CompoDesTable)

        CompoDesBS = New BindingSource
        CompoDesBS.DataSource = CompoDesTable

        With TVCompoI

            .ImageList = CurrentImmageList
            .Nodes.Clear()
        End With

        Dim NodCompo As TreeNode
        NodCompo = TVCompoI.Nodes.Add(My_IdCompo.ToString, GbNodePro.Text.ToString, 4, 4)
        NodCompo.Tag = "Componente"
        NodCompo.Expand()

        'Riempie i bottoni e i titoli
        Dim Numbot, voce As String
        Numbot = "bot"
        voce = ""

        Dim ReturnVal As Integer = 2
        ' ReturnVal takes 2, 3 and 4, giving "bot2" Ubicazione, "bot3" Documentazione and "bot4"
        ' Requisiti e Prestazioni; the "bot1" case is never reached.
        Do Until ReturnVal >= 5
            Numbot = "bot" & ReturnVal
            Select Case Numbot
                Case "bot1"
                Case "bot2"
                    voce = "Ubicazione"
                Case "bot3"
                    voce = "Documentazione"
                Case "bot4"
                    voce = "Requisiti e Prestazioni"
            End Select

            Dim NodeBottone As TreeNode
            ' Node key is the number plus " IDBot", for example "3 IDBot"; image 8 marks button
            ' nodes.
            NodeBottone = NodCompo.Nodes.Add(ReturnVal & " IDBot", voce.ToString, 8, 8)
            NodeBottone.Tag = "CBottoni"
            NodeBottone.Expand()

            With CompoDesBS
                .Filter = "bottone = '" & Numbot & "'"
                .Sort = "titolo"
                ' The filter is copied to DefaultView because the loop below reads rows from that
                ' view.
                CompoDesTable.DefaultView.RowFilter = CompoDesBS.Filter
                'Sort nella tabella virtuale contente tutte le righe filtrate
                Dim VirtualRow As Object
                For Each VirtualRow In CompoDesTable.DefaultView
                    Dim NodeTitolo As TreeNode
                    NodeTitolo = NodeBottone.Nodes.Add(VirtualRow("PrimaryKey"), VirtualRow("titolo").ToString, 9, 9)
                    NodeTitolo.Tag = "CTitoli"

                Next
            End With
            ReturnVal += 1
        Loop

        With TVCompoI
            ' Sorting orders every level by node text, so the buttons end up alphabetical
            ' (Documentazione, Requisiti e Prestazioni, Ubicazione) whatever the view's sort.
            .Sort()
            .Nodes(0).Expand()
        End With


    End Sub

    ''' <summary>
    ''' BotSrc row k (1 to 12) holds a button's id, name and TipoModello, with "Null" marking an
    ''' unused slot; row 0 is never filled. The model comes from the scheda's component, its
    ''' bottone1..12 columns give the ids, and Bottoni supplies names. Tab_Bottoni rows become the
    ''' titles under each button node.
    ''' </summary>
    Private Sub Riempi_TVCompo_Schede(ByVal My_IdSchede As Integer)
        Dim BotSrc(12, 2) As String
        Dim i, k As Integer

        For i = 0 To 12
            For k = 0 To 2
                BotSrc(i, k) = "Null"
            Next
        Next

        'Ricava Modello
        Dim Mod_SchedeRows() As DataRow
        Dim Mod_SchedeSql As String
        Dim MyMod As Integer


        Mod_SchedeRows = SchedeTable.Select("IDSchede = '" & My_IdSchede & "'")

        For Each Rig0 As DataRow In Mod_SchedeRows


            Dim Mod_CompoRows() As DataRow
            ' If several component rows match, the last one's IDModello wins; with no match MyMod
            ' stays 0 and the model query asks for PrimaryKey = 0.
            Mod_CompoRows = CompoTable.Select("IDComponente = " & Val(Rig0("IDComponente").ToString) & "")
            For Each Rig1 As DataRow In Mod_CompoRows

                MyMod = Val(Rig1("IDModello").ToString)
            Next
        Next

        Mod_SchedeSql = "select * from Modelli where PrimaryKey =" & MyMod.ToString
        Dim Cmd_CompoSql As New OleDb.OleDbCommand(Mod_SchedeSql, MyConn)
        ' Unlike Fill, ExecuteReader does not open the connection itself, so MyConn must already
        ' be open here.
        Dim dr As OleDb.OleDbDataReader = Cmd_CompoSql.ExecuteReader()
        Dim nomemod As String
        Dim contarighe As Integer = 0

        While dr.Read()
            nomemod = CType(dr, System.Data.IDataRecord)("NomeModello")

            'ForzaValori di BotSrc
            For k = 1 To 12
                ' Only a column holding the text "Null" stops the copy, and Exit While also ends
                ' the row loop. The filled slots are therefore contiguous from 1 up to the first
                ' "Null".
                If CType(dr, System.Data.IDataRecord)("bottone" & k.ToString).ToString = "Null" Then
                    Exit While
                Else
                    BotSrc(k, 0) = CType(dr, System.Data.IDataRecord)("bottone" & k.ToString).ToString
                End If

            Next

        End While
        dr.Close()


        Dim icmd As New OleDb.OleDbCommand

        With icmd
            .Connection = MyConn

            For k = 1 To 12
                ' Empty slots are skipped; each filled one is looked up by parameter in Bottoni.
                If BotSrc(k, 0) = "Null" Then
                Else
                    .CommandText = "select * from Bottoni where IDBottoni = ?"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("?", BotSrc(k, 0))
                    Dim rd As OleDb.OleDbDataReader
                    rd = .ExecuteReader
                    With rd
                        While rd.Read
                            If rd.FieldCount = 0 Then
                            Else
                                BotSrc(k, 1) = CType(rd, System.Data.IDataRecord)("NomeBottoni").ToString
                                BotSrc(k, 2) = CType(rd, System.Data.IDataRecord)("TipoModello").ToString
                            End If

                        End While
                    End With
                    rd.Close()
                End If

            Next
        End With

        Dim sql As String
        sql = "select * from Tab_Bottoni where IDSchede = " & My_IdSchede & ""


        TabBottoniDA = New OleDb.OleDbDataAdapter(sql, MyConn)
        TabBottoniCB = New OleDb.OleDbCommandBuilder(TabBottoniDA)
        TabBottoniTable = New DataTable
        TabBottoniDA.Fill(TabBottoniTable)

        TabBottoniBS = New BindingSource
        TabBottoniBS.DataSource = TabBottoniTable

        'Ora riempie i bottoni e i titoli
        Dim NodCompo As TreeNode
        With TVCompoI

            .ImageList = CurrentImmageList
            .Nodes.Clear()
            NodCompo = TVCompoI.Nodes.Add(My_IdSchede.ToString, GbNodePro.Text.ToString, 12, 12)
        End With

        NodCompo.Tag = "Scheda"
        NodCompo.Expand()

        'Riempie i bottoni e i titoli

        Dim j As Integer
        j = 0
        ' Stops at the first unused slot, which matches the contiguous filling above. A button
        ' with no Bottoni row keeps "Null" as its node text.
        For cc = 1 To 12

            If BotSrc(cc, 0) = "Null" Then
                Exit For
            Else
                j = j + 1

                Dim NodeBottone As TreeNode
                NodeBottone = NodCompo.Nodes.Add(BotSrc(cc, 0).ToString, BotSrc(cc, 1).ToString, 10, 10)
                NodeBottone.Tag = "SBottoni"
                NodeBottone.Expand()

                With TabBottoniBS

                    .Filter = "IDBottoni = '" & BotSrc(cc, 0).ToString & "'"
                    .Sort = "IDTabBot"
                    TabBottoniTable.DefaultView.RowFilter = TabBottoniBS.Filter
                    ' A button with no Tab_Bottoni rows keeps its node without children.
                    If TabBottoniTable.DefaultView.Count = 0 Then
                    Else

                        Dim VirtualRow As Object
                        For Each VirtualRow In TabBottoniTable.DefaultView
                            Dim NodeTitolo As TreeNode
                            NodeTitolo = NodeBottone.Nodes.Add(VirtualRow("idtabbot"), VirtualRow("titolo").ToString, 11, 11)
                            NodeTitolo.Tag = "STitoli"

                        Next
                    End If
                End With


            End If
        Next

        With TVCompoI
            ' As in the component tree, Sort reorders all nodes by text after building.
            .Sort()
            .Nodes(0).Expand()
        End With

    End Sub

    ''' <summary>
    ''' Keeps the main splitter at a third of the width (900 pixels gives 300). A distance outside
    ''' the allowed range raises an exception, which is ignored here.
    ''' </summary>
    Private Sub Indice_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            SplitContOpera.SplitterDistance = Me.Width / 3
        Catch ex As Exception

        End Try

    End Sub
End Class
