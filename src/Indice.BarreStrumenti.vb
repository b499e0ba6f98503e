Imports System.Linq
Imports System.Collections.Generic
Imports MaintPro.ModuleMaint

Partial Public Class Indice
    Inherits System.Windows.Forms.Form




#Region "Procedure di Inserimento e modifica dati - Scrittura"

    ''' <summary>
    ''' Clears every data binding on the editor controls. Adding a second binding to a property that
    ''' is already bound throws, so this must run before the controls are bound to another row.
    ''' </summary>
    Private Sub DissociaBindigs()
        TBTitolo.DataBindings.Clear() 'OperaDes
        RTBOperaDes.DataBindings.Clear() 'OperaDes
        TBTitoloS.DataBindings.Clear() 'Descrizione Schede
        RTBSchedeDes.DataBindings.Clear() 'Descrizione Schede
        RTBSchedeUso.DataBindings.Clear() 'Limiti di Impiego
        TBBot1Nome.DataBindings.Clear()
        RTBBot1Des.DataBindings.Clear() 'Descrizione del Bottone
        RTBBot2Luogo.DataBindings.Clear() 'Descrizione Luogo di Sicurezza
        RTBBot2Pro.DataBindings.Clear() 'Descrizione Procedura di Sicurezza
        TBBot3Nome.DataBindings.Clear() 'Titolo Intervento di Manutenzione
        RTBBot3Des.DataBindings.Clear() 'Descrizione Intervento di Manutenzione
        RTBBot4Prest.DataBindings.Clear() 'RTBBot4Prest
        RTBBot4Liv.DataBindings.Clear() 'RTBBot4Liv
        RTBBot4Norm.DataBindings.Clear() 'RTBBot4Norm
        CheckBBot3Man.DataBindings.Clear() 'Manutenzione Straordinaria
        TBBot5Nome.DataBindings.Clear() 'TBBot5Nome
        RTBBot5Des.DataBindings.Clear() 'RTBBot5Des
        NumericUpDown5Dur.DataBindings.Clear() 'Durata
        NumericUpDown5Per.DataBindings.Clear() 'Periodicità
        CheckBBot5Utente.DataBindings.Clear() 'Utente
        TBBot5Euro.DataBindings.Clear() 'Costo
        ComboBox5Cad.DataBindings.Clear() 'Cadenza
        TBBot5Sca.DataBindings.Clear() 'Anno Scadenza 
    End Sub

    ''' <summary>
    ''' Me.Validate runs first so an edit still pending in the focused control is pushed into its
    ''' bound row before EndEdit. Each table is then committed and saved in its own Try, so a
    ''' failure on one table does not stop the others. Every failure is shown
    ''' to the user. ApriDatabase runs after every save.
    ''' </summary>
    Private Sub AggiornaDataBase()
        Me.Validate()

        Try
            OperaBS.EndEdit()
            OperaDA.Update(OperaTable)
        Catch ex As Exception
            MsgBox(ex.Message & " Opera")
        End Try

        Try
            SubsisBS.EndEdit()
            SubsisDA.Update(SubsisTable)
        Catch ex As Exception
            MsgBox(ex.Message & " Subsis")
        End Try


        Try
            CompoBS.EndEdit()
            CompoDA.Update(CompoTable)
        Catch ex As Exception
            MsgBox(ex.Message & " Compo")
        End Try

        Try
            SchedeBS.EndEdit()
            SchedeDA.Update(SchedeTable)
        Catch ex As Exception
            MsgBox(ex.Message & " Schede")
        End Try

        ' The detail tables exist only once a component (CompoDes) or a sheet (TabBottoni) has
        ' been opened; until then there is nothing of theirs to save.
        If CompoDesBS IsNot Nothing Then
            Try
                CompoDesBS.EndEdit()
                CompoDesDA.Update(CompoDesTable)
            Catch ex As Exception
                MsgBox(ex.Message & " CompoDes")
            End Try
        End If

        If TabBottoniBS IsNot Nothing Then
            Try
                TabBottoniBS.EndEdit()
                TabBottoniDA.Update(TabBottoniTable)
            Catch ex As Exception
                MsgBox(ex.Message & " TabBottoni")
            End Try
        End If

        ApriDatabase()

    End Sub

    Private Sub Indice_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        AggiornaDataBase()
    End Sub

#End Region

#Region "Inizializzazione Variabili"
#End Region

#Region "Gestione ToolStripStrutture"

#Region "Gestione file in per bottoni in Toolstrip"
    Private Sub TSPAddOpera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPAddOpera.Click
        AddOpera()
    End Sub

    Private Sub TSPAddSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPAddSub.Click
        ' The flag is True only while the insert call runs and is reset as soon as it returns.
        fl_addsub = True
        InserisciNuovoElementoTVIndice("Indice")
        fl_addsub = False
    End Sub

    Private Sub TSPAddCompo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPAddCompo.Click
        ' A component can be added only while a subsystem node (Tag "Subsistemi") is selected.
        If GbNodePro Is Nothing Then
            MsgBox("Non è stato selezionato alcun Sub Sistema", MsgBoxStyle.Critical)
        ElseIf GbNodePro.Tag = "Subsistemi" Then
            fl_addcompo = True
            flcopyMul = False
            InserisciNuovoElementoTVIndice("Indice")
            fl_addcompo = False
        Else
            MsgBox("Non è stato selezionato alcun Sub Sistema", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub TSPAddScheda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPAddScheda.Click
        ' A data sheet can be added only while a component node (Tag "Componenti") is selected.
        If GbNodePro Is Nothing Then
            MsgBox("Non è stato selezionato alcun Componente", MsgBoxStyle.Critical)
        ElseIf GbNodePro.Tag = "Componenti" Then
            fl_addscheda = True
            flcopyMul = False
            InserisciNuovoElementoTVIndice("Indice")
            fl_addscheda = False
        Else
            MsgBox("Non è stato selezionato alcun Componente", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub TSPDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPDel.Click
        EliminaMultiplo()
    End Sub

#Region "Procedure Movimento Opera"

    ''' <summary>
    ''' The order of siblings is kept in IDInserimento. Moving up swaps that value with the row of
    ''' the previous sibling, then moves the tree node to match. For example, if the selected row
    ''' has 7 and the previous one has 4, they end with 4 and 7. Nothing happens while GbNodePro is Nothing. Its
    ''' Name and its sibling's Name must each match a row, because MoveRow(0) on an empty result
    ''' throws.
    ''' </summary>
    Private Sub TSPSu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPSu.Click

        If GbNodePro Is Nothing OrElse GbNodePro.PrevNode Is Nothing Then
            Exit Sub
        Else
            Dim MoveRow() As DataRow
            Dim NextMoveRow() As DataRow
            Dim IdMove As Integer
            Dim IdPreviousMove As Integer
            Dim IDInserimentoMove As Integer
            Dim IDInserimentoPreviousMove As Integer
            Dim nomeMove As String
            ' A node whose Tag matches none of these cases changes nothing, but the save below
            ' still runs.
            Select Case GbNodePro.Tag
                Case "Subsistemi"
                    MoveRow = SubsisTable.Select("IDsubsistema = '" & Val(GbNodePro.Name) & "'")
                    NextMoveRow = SubsisTable.Select("IDsubsistema = '" & Val(GbNodePro.PrevNode.Name) & "'")

                    IdMove = MoveRow(0)("IDsubsistema")
                    IDInserimentoMove = MoveRow(0)("IDInserimento")
                    IDInserimentoPreviousMove = NextMoveRow(0)("IDInserimento")
                    nomeMove = MoveRow(0)("nomesubsistema")
                    MoveRow(0)("IDInserimento") = IDInserimentoPreviousMove
                    NextMoveRow(0)("IDInserimento") = IDInserimentoMove
                    MoveNodeUp(TVIndice)

                Case "Componenti"
                    MoveRow = CompoTable.Select("IDComponente = '" & Val(GbNodePro.Name) & "'")
                    NextMoveRow = CompoTable.Select("IDComponente = '" & Val(GbNodePro.PrevNode.Name) & "'")

                    IdMove = MoveRow(0)("IDComponente")
                    IDInserimentoMove = MoveRow(0)("IDInserimento")
                    IDInserimentoPreviousMove = NextMoveRow(0)("IDInserimento")
                    nomeMove = MoveRow(0)("nomecomponente")
                    MoveRow(0)("IDInserimento") = IDInserimentoPreviousMove
                    NextMoveRow(0)("IDInserimento") = IDInserimentoMove
                    MoveNodeUp(TVIndice)

                Case "Schede"
                    MoveRow = SchedeTable.Select("IDschede = '" & Val(GbNodePro.Name) & "'")
                    NextMoveRow = SchedeTable.Select("IDschede = '" & Val(GbNodePro.PrevNode.Name) & "'")

                    IdMove = MoveRow(0)("IDschede")
                    IDInserimentoMove = MoveRow(0)("IDInserimento")
                    IDInserimentoPreviousMove = NextMoveRow(0)("IDInserimento")
                    nomeMove = MoveRow(0)("nomeschede")
                    MoveRow(0)("IDInserimento") = IDInserimentoPreviousMove
                    NextMoveRow(0)("IDInserimento") = IDInserimentoMove
                    MoveNodeUp(TVIndice)

            End Select
            AggiornaDataBase()
        End If

    End Sub

    ''' <summary>
    ''' Acts on the tree's SelectedNode, not on GbNodePro. The caller's row swap only matches the
    ''' tree when both are the same node.
    ''' </summary>
    Private Sub MoveNodeUp(ByVal MyTV As TreeView)
        Dim moveNode As TreeNode
        Dim prevNode As TreeNode

        moveNode = MyTV.SelectedNode
        prevNode = moveNode.PrevNode
        If prevNode IsNot Nothing Then
            With MyTV
                ' BeginUpdate and EndUpdate stop the tree from redrawing between the Remove and
                ' the Insert.
                .BeginUpdate()
                ' The node is removed before prevNode.Index is read. Inserting at that index puts
                ' it just ahead of prevNode. For example, with A at 0 and B at 1, removing B
                ' leaves A at 0, and inserting at 0 gives B, A.
                moveNode.Remove()
                If prevNode.Parent Is Nothing Then
                    .Nodes.Insert(prevNode.Index, moveNode)
                Else
                    prevNode.Parent.Nodes.Insert(prevNode.Index, moveNode)
                End If
                ' Removing the node drops the selection, so it is selected again and the next
                ' click moves the same node.
                .SelectedNode = moveNode
                .EndUpdate()
            End With
        End If
    End Sub

    ''' <summary>
    ''' This mirrors TSPSu_Click with the next sibling: the IDInserimento values of the two rows are
    ''' swapped, then the node moves down.
    ''' </summary>
    Private Sub TSPGiu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPGiu.Click
        If GbNodePro Is Nothing OrElse GbNodePro.NextNode Is Nothing Then
            Exit Sub
        Else
            Dim MoveRow() As DataRow
            Dim PreviousMoveRow() As DataRow
            Dim IdMove As Integer
            Dim IdPreviousMove As Integer
            Dim IDInserimentoMove As Integer
            Dim IDInserimentoPreviousMove As Integer
            Dim nomeMove As String
            Select Case GbNodePro.Tag
                Case "Subsistemi"
                    MoveRow = SubsisTable.Select("IDsubsistema = '" & Val(GbNodePro.Name) & "'")
                    PreviousMoveRow = SubsisTable.Select("IDsubsistema = '" & Val(GbNodePro.NextNode.Name) & "'")

                    IdMove = MoveRow(0)("IDsubsistema")
                    IDInserimentoMove = MoveRow(0)("IDInserimento")
                    IDInserimentoPreviousMove = PreviousMoveRow(0)("IDInserimento")
                    nomeMove = MoveRow(0)("nomesubsistema")
                    MoveRow(0)("IDInserimento") = IDInserimentoPreviousMove
                    PreviousMoveRow(0)("IDInserimento") = IDInserimentoMove
                    MoveNodeDown(TVIndice)

                Case "Componenti"
                    MoveRow = CompoTable.Select("IDComponente = '" & Val(GbNodePro.Name) & "'")
                    PreviousMoveRow = CompoTable.Select("IDComponente = '" & Val(GbNodePro.NextNode.Name) & "'")

                    IdMove = MoveRow(0)("IDComponente")
                    IDInserimentoMove = MoveRow(0)("IDInserimento")
                    IDInserimentoPreviousMove = PreviousMoveRow(0)("IDInserimento")
                    nomeMove = MoveRow(0)("nomecomponente")
                    MoveRow(0)("IDInserimento") = IDInserimentoPreviousMove
                    PreviousMoveRow(0)("IDInserimento") = IDInserimentoMove
                    MoveNodeDown(TVIndice)

                Case "Schede"
                    MoveRow = SchedeTable.Select("IDschede = '" & Val(GbNodePro.Name) & "'")
                    PreviousMoveRow = SchedeTable.Select("IDschede = '" & Val(GbNodePro.NextNode.Name) & "'")

                    IdMove = MoveRow(0)("IDschede")
                    IDInserimentoMove = MoveRow(0)("IDInserimento")
                    IDInserimentoPreviousMove = PreviousMoveRow(0)("IDInserimento")
                    nomeMove = MoveRow(0)("nomeschede")
                    MoveRow(0)("IDInserimento") = IDInserimentoPreviousMove
                    PreviousMoveRow(0)("IDInserimento") = IDInserimentoMove
                    MoveNodeDown(TVIndice)

            End Select


            AggiornaDataBase()
        End If

    End Sub

    Private Sub MoveNodeDown(ByVal MyTV As TreeView)
        Dim moveNode As TreeNode
        Dim nextNode As TreeNode

        moveNode = MyTV.SelectedNode
        nextNode = moveNode.NextNode
        If nextNode IsNot Nothing Then
            With MyTV
                .BeginUpdate()
                ' After the removal, nextNode's index drops by one, so Index + 1 places the node
                ' right after it. For example, with B at 1 and C at 2, removing B puts C at 1, and
                ' inserting at 2 gives C, B.
                moveNode.Remove()
                If nextNode.Parent Is Nothing Then
                    .Nodes.Insert(nextNode.Index + 1, moveNode)
                Else
                    nextNode.Parent.Nodes.Insert(nextNode.Index + 1, moveNode)
                End If
                .SelectedNode = moveNode
                .EndUpdate()
            End With
        End If
    End Sub

#End Region

    Private Sub TSPEsp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPEsp.Click
        TVIndice.ExpandAll()
    End Sub

    Private Sub TSPComprimi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPComprimi.Click
        With TVIndice
            .CollapseAll()
            ' Needs at least one root node; Nodes(0) throws on an empty tree.
            .SelectedNode = .Nodes(0)
        End With
    End Sub

    Private Sub TSPCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPCheck.Click
        With TVIndice
            ' This toggles the check boxes. The tree is expanded so that child nodes show their
            ' boxes too.
            Select Case .CheckBoxes
                Case "True"
                    .CheckBoxes = False
                Case "False"
                    .CheckBoxes = True
            End Select
            .ExpandAll()
        End With
    End Sub

#If 1 Then
    Private Sub TSPStrutt_on_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPStrutt_on.Click
        ' The guard and the Enabled pair keep exactly one of the two buttons active, so the tree
        ' is not refilled for a mode it is already in.
        If flStrutture = False Then
            TSPStrutt_on.Enabled = False
            TSPStrutt_off.Enabled = True
            flStrutture = True
            LabelIndice.Text = "PROGETTO (Solo Strutture)"
            RiempiTreeViewIndiceStrutture()
        End If
    End Sub

    Private Sub TSPStrutt_off_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPStrutt_off.Click
        If flStrutture = True Then
            flStrutture = False
            TSPStrutt_off.Enabled = False
            TSPStrutt_on.Enabled = True
            LabelIndice.Text = "PROGETTO"
            RiempiTreeViewIndice()
        End If
    End Sub

    Private Sub TSPCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPCerca.Click
        Dim myCercaTesto As New frmCercaTesto
        ' The tree and this form are handed to the search form before it is shown.
        TVCerca_I = TVIndice
        myCercaTesto.MdiParent = MDIMaint
        MDIMaint.m_ChildFormNumber += 1
        myCercaTesto.Text = "Cerca testo in Progetto"
        myCercaTesto.Fchiamante = Me
        myCercaTesto.Show()
    End Sub
#End If
    Private Sub TSPEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPEsci.Click
        ' Saves before closing. The Closed handler calls AggiornaDataBase again on this path.
        AggiornaDataBase()
        Me.Close()
    End Sub

#End Region

#End Region


#Region "Aggiunta elementi COT"
    ''' <summary>
    ''' Adds one optional-section row for the node in GbNodePro and returns its key. It returns 0
    ''' when tipoBot is neither "CTitoli" nor "STitoli", and callers treat 0 as failure.
    ''' </summary>
    Private Function AggiungiBottone(ByVal tipoBot As String, ByVal myAddBot As String) As Integer
        Dim myMaxRow As Integer
        myMaxRow = 0
        'aggiunge una riga del bottone opzionale corrispondente al titolo del nodo selezionato
        Select Case tipoBot
            Case "CTitoli"
                With CompoDesTable
                    Dim RowSelectDes() As DataRow
                    Dim newrowDes As DataRow
                    'Inserimento descizione composizione nella TabComponentiDes-------------------------------------
                    RowSelectDes = .Select("IDComponente = " & Val(GbNodePro.Name.ToString) & "")
                    'This 'newrow' syntax lets the table create the row with the appropriate columns
                    'for the table, there's no need to even know what those columns are
                    newrowDes = .Rows.Add()
                    'since this is a new row, it is not assigned a primary key until the table is
                    'updated, thus getting a primary key before it gets updated is a bad practice
                    newrowDes("IDFabbricato") = Val(GbNodePro.Parent.Name.ToString)
                    ' For "CTitoli" the caller passes "bot" followed by the number of the clicked
                    ' node.
                    newrowDes("bottone") = myAddBot
                    newrowDes("IDComponente") = Val(GbNodePro.Name.ToString)
                    newrowDes("titolo") = "Titolo"
                    newrowDes("classe_req") = 0
                    'Update table.
                    CompoDesDA.Update(CompoDesTable)
                    'update the dataset based on the update to update any server generated values
                    'such as automatic PKs or AutoEditFields
                    CompoDesDA.Fill(CompoDesTable)
                    ' The key is read back after Update and Fill as the largest PrimaryKey, on the
                    ' assumption that the newest row holds the highest key. For example, if the
                    ' keys are 3, 8 and 12 and the new row is stored as 13, this returns 13.
                    myMaxRow = .Compute("MAX(PrimaryKey)", "")
                End With
            Case "STitoli"
                With TabBottoniTable
                    Dim RowSelect() As DataRow
                    Dim newrow As DataRow
                    'Inserimento Tabella Descrizione Bottoni delle Schede---------------------------
                    RowSelect = .Select("IDSchede = " & Val(GbNodePro.Name.ToString) & "")
                    'This 'newrow' syntax lets the table create the row with the appropriate columns
                    'for the table, there's no need to even know what those columns are
                    newrow = .Rows.Add()
                    'since this is a new row, it is not assigned a primary key until the table is
                    'updated, thus getting a primary key before it gets updated is a bad practice
                    newrow("IDBottoni") = myAddBot
                    newrow("IDSchede") = Val(GbNodePro.Name.ToString)
                    newrow("titolo") = "Titolo"
                    newrow("Ditta") = 0
                    newrow("Procedura") = 0
                    newrow("Periodicita") = 0
                    newrow("Durata") = 0
                    'Update table.
                    TabBottoniDA.Update(TabBottoniTable)
                    'update the dataset based on the update to update any server generated values
                    'such as automatic PKs or AutoEditFields
                    TabBottoniDA.Fill(TabBottoniTable)
                    ' Same read-back as above, on IDTabBot.
                    myMaxRow = .Compute("MAX(IDTabBot)", "")
                End With
        End Select

        Return myMaxRow

    End Function

    ''' <summary>
    ''' NodeBotClick must be set before this runs; the clicked node's Tag selects which table
    ''' receives the row.
    ''' </summary>
    Private Sub TSPCompoAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPCompoAdd.Click
        Select Case NodeBotClick.Tag
            Case "CBottoni"
                Dim addBot As String
                'establishes a new row of data for the new bottone
                addBot = "bot" & Val(NodeBotClick.Name)
                Dim MyMaxRow As Integer = AggiungiBottone("CTitoli", addBot)
                If MyMaxRow Then
                    'If the Table has been created correctly then...
                    Dim myNewTitNode As System.Windows.Forms.TreeNode = NodeBotClick.Nodes.Add(MyMaxRow & " IDBot", "Titolo", 9, 9)
                    'Inserisce l'ultimo elemento nel TreeView
                    myNewTitNode.Tag = "CTitoli"
                    myNewTitNode.Expand()
                End If
            Case "SBottoni"
                Dim addBot As String
                'establishes a new row of data for the new bottone
                addBot = NodeBotClick.Name
                Dim MyMaxRow As Integer = AggiungiBottone("STitoli", addBot)
                If MyMaxRow Then
                    'If the Table has been created correctly then...
                    Dim myNewTitNode As System.Windows.Forms.TreeNode = NodeBotClick.Nodes.Add(MyMaxRow & " IDBot", "Titolo", 11, 11)
                    'Inserisce l'ultimo elemento nel TreeView
                    myNewTitNode.Tag = "STitoli"
                    myNewTitNode.Expand()
                End If
        End Select
    End Sub
#End Region

#Region "Gestione ToolStripCompo"

#Region "Procedure Movimento Componente"

    ''' <summary>
    ''' Checked nodes take priority. Each one is deleted in turn, with its own confirmation. Only
    ''' when none are checked is the last clicked node used. After the loop, NodeBotClick refers to
    ''' the last node processed.
    ''' </summary>
    Private Sub EliminaBottoneMultiplo()
        Dim ListaNodeCancellare As New List(Of TreeNode)
        CountCheckNodes(TVCompoI, ListaNodeCancellare)
        If ListaNodeCancellare.Count Then
            For Each Item As TreeNode In ListaNodeCancellare
                NodeBotClick = Item
                EliminaBottone()
            Next
        Else
            If NodeBotClick IsNot Nothing Then
                EliminaBottone()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rows are removed through the binding sources, so they are only marked as deleted and reach
    ''' the database on the next AggiornaDataBase.
    ''' </summary>
    Private Sub EliminaBottone()
        If NodeBotClick Is Nothing Then
            Exit Sub
        Else
            Try
                Select Case NodeBotClick.Tag
                    Case "CTitoli"
                        Dim myIDPK As Integer
                        'Ricerca del Titolo da Cancellare (CT)
                        myIDPK = Val(NodeBotClick.Name)
                        With CompoDesBS
                            ' The filter leaves only the target row, so it becomes Current and
                            ' RemoveCurrent deletes exactly that row. If no row matches,
                            ' RemoveCurrent throws and the Catch shows the message.
                            .Filter = "PrimaryKey = " & myIDPK
                            If MsgBox("ATTENZIONE!                    " & vbCrLf &
                                "Vuoi eliminare l'elemento:" & vbCrLf & vbCrLf &
                                NodeBotClick.Parent.Text.ToString & ": " & vbCrLf & NodeBotClick.Text.ToString & "?" & vbCrLf & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                .RemoveCurrent()
                                ' The tree node is removed only after the user confirms, so the
                                ' tree and the table stay in step when the user answers No.
                                NodeBotClick.Remove()
                            End If
                        End With
                    Case "STitoli"
                        Dim myIDTabBot As Integer
                        myIDTabBot = Val(NodeBotClick.Name)
                        With TabBottoniBS
                            .Filter = "IDTabBot = " & myIDTabBot
                            If MsgBox("ATTENZIONE!                    " & vbCrLf &
                            "Vuoi eliminare l'elemento " & vbCrLf & vbCrLf & NodeBotClick.Parent.Text.ToString &
                             ": " & NodeBotClick.Text.ToString & "?" & vbCrLf & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                .RemoveCurrent()
                                NodeBotClick.Remove()
                            End If
                        End With
                End Select
                'Trasforma il valore del nodo in nothing in modo che nell'eliminazione multipla non causi problemi
                TVCompoI.SelectedNode = Nothing
            Catch ex As Exception
                MsgBox("Non è stato selezionato alcuna proprietà da cancellare", MsgBoxStyle.Exclamation, "Attenzione")
            Finally
                ' The delete button is disabled after every attempt, whether it succeeded, was
                ' cancelled or failed.
                TSPCompoDel.Enabled = False
            End Try
        End If
    End Sub

    Private Sub TSPCompoDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPCompoDel.Click
        EliminaBottoneMultiplo()
    End Sub
#End Region


    Private Sub TSPCompoImm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPCompoImm.Click
        Dim myImmagine As New frmImmagine
        ' GbImmNode is set before the dialog opens, so the dialog works on the node currently
        ' selected.
        GbImmNode = GbNodePro
        myImmagine.ShowDialog()
    End Sub

    Private Sub TSPCompoEsp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPCompoEsp.Click
        TVCompoI.ExpandAll()
    End Sub

    Private Sub TSPCompoComprimi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPCompoComprimi.Click
        TVCompoI.CollapseAll()
    End Sub

    Private Sub TSPCompoCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPCompoCheck.Click
        With TVCompoI
            Select Case .CheckBoxes
                Case "True"
                    .CheckBoxes = False
                Case "False"
                    .CheckBoxes = True
            End Select
            ' Needs at least one root node in TVCompoI.
            .Nodes(0).Expand()
        End With
    End Sub

    Private Sub TSPCompoEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSPCompoEsci.Click
        With SplitContOpera
            ' The panel is emptied and collapsed before saving, so the editor closes even if the
            ' save fails.
            .Panel2.Controls.Clear()
            .Panel2Collapsed = True
            AggiornaDataBase()
        End With
    End Sub

#End Region

End Class
