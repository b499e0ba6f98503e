' Handles the form's archive tree view. Drops and Ctrl+C/Ctrl+V copy nodes from the index tree,
' the component tree or the archive tree itself into the archive. The copy routine is chosen by
' the source tree's name and by the Tag levels of the nodes (Archivio or Opera, Subsistemi,
' Componenti, Schede). Drag and drop run through form-level fields: mDragg is the source node and
' mDropp the target, and the handler loads GbNodeArc, GbCopyNode, NodX_OP, CopyConn and the flags
' before each copy routine, then clears them and calls the database routines. The remaining
' handlers paint selected nodes, swap root node images on expand and collapse, pass check marks
' on, and open the shared context menu over each rich text box.
Option Explicit On
Option Infer Off
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports MaintPro.RenvevikContextMenu
Partial Public Class Archivio
    Inherits System.Windows.Forms.Form

#Region "Variabili ed Enumerazioni Private"
#End Region

#Region "Controlli"
#End Region

#Region "Tree View Archivio Events"


    Private Sub TVArchivio_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TVArchivio.DragDrop
        Dim treeV As TreeView = CType(sender, TreeView)
        Dim NodeRif As TreeNode = Nothing
        Dim ListaNodes As List(Of TreeNode)
        ' flcopyMul starts True on each drop and is forced False while Shift is held, so the Shift
        ' duplicate branch below always runs with it False; the end of the handler sets it back to
        ' False.
        flcopyMul = True

        If My.Computer.Keyboard.ShiftKeyDown Then flcopyMul = False

        ' For a drop from the index tree, NodX_OP climbs from the target to its top node by Tag
        ' depth: a Schede target sits three levels down, so three Parent steps reach it. A tag
        ' outside the four cases leaves NodX_OP unchanged. And evaluates both sides, so mDragg
        ' must be set even when mDropp is Nothing.
        If mDropp IsNot Nothing And mDragg.TreeView.Name = "TVIndice" Then
            Select Case mDropp.Tag
                Case "Archivio"
                    NodX_OP = mDropp
                Case "Subsistemi"
                    NodX_OP = mDropp.Parent
                Case "Componenti"
                    NodX_OP = mDropp.Parent.Parent
                Case "Schede"
                    NodX_OP = mDropp.Parent.Parent.Parent
            End Select
        End If

        Select Case mDragg.TreeView.Name
            ' The index node is inserted under the drop target through pconn, while the other two
            ' sources use aconn; GbNodePro and GbCopyNode both point at the dragged index node.
            Case "TVIndice"
                'Inseriamo un membro dell'Indice Generale 
                GbNodeArc = mDropp
                GbNodePro = mDragg
                CopyConn = pconn
                GbCopyNode = GbNodePro
                InserisciNuovoElementoTVArchivio("Indice")
            Case "TVCompoA"
                CopyConn = aconn
                GbNodeArc = mDropp
                ListaNodes = New List(Of TreeNode)()
                ' When TVCompoA shows check boxes, CountCheckNodes fills ListaNodes with the
                ' ticked nodes and each one is copied in turn. With no boxes, or none ticked,
                ' Count is 0 and only the dragged node is copied.
                If TVCompoA.CheckBoxes Then
                    CountCheckNodes(TVCompoA, ListaNodes)

                End If
                If ListaNodes.Count Then
                    For Each NodeRif In ListaNodes
                        GbNodeBottone = NodeRif
                        ' flAnRp is False only while one copy routine runs and returns to True
                        ' after it, for each node; tags other than CTitoli and STitoli are
                        ' skipped.
                        flAnRp = False
                        Select Case GbNodeBottone.Tag
                            Case "CTitoli"
                                'Inseriscimo un titolo con tutti i suoi bottoni
                                CopiaRequisito()
                            Case "STitoli"
                                CopiaBottone()
                        End Select
                        flAnRp = True
                    Next
                Else
                    GbNodeBottone = mDragg
                    flAnRp = False
                    Select Case GbNodeBottone.Tag
                        Case "CTitoli"
                            'Inseriscimo un titolo con tutti i suoi bottoni
                            CopiaRequisito()
                        Case "STitoli"
                            CopiaBottone()
                    End Select
                    flAnRp = True
                End If
            Case "TVArchivio"
                ' Dropping onto a node with the same Tag is refused, and Exit Sub leaves before
                ' the reset and database calls at the end.
                If mDropp IsNot Nothing AndAlso mDragg.Tag = mDropp.Tag Then Exit Sub
                ' Ctrl replicates only when the target belongs to a tree view named differently
                ' from the source's tree; a drop on no node, or within the same tree, does
                ' nothing.
                If My.Computer.Keyboard.CtrlKeyDown Then
                    'Replica il Componente se compatibile
                    If mDropp Is Nothing OrElse mDropp.TreeView.Name = mDragg.TreeView.Name Then Exit Sub
                    CopyConn = aconn
                    'L'ultimo Nodo Padre è stato selezionato quindi la copia deve andare ad aggiungersi
                    'al Treeview Target 
                    GbNodeArc = mDropp 'il nodo sotto cui verrà inserito
                    GbCopyNode = mDragg 'la Scheda selezionata
                    ' Here the top level Tag is Opera, not Archivio as in the index case above;
                    ' Subsistemi, Componenti and Schede climb one, two and three parents.
                    Select Case mDropp.Tag
                        Case "Opera"
                            NodX_OP = mDropp
                        Case "Subsistemi"
                            NodX_OP = mDropp.Parent
                        Case "Componenti"
                            NodX_OP = mDropp.Parent.Parent
                        Case "Schede"
                            NodX_OP = mDropp.Parent.Parent.Parent
                    End Select


                    InserisciNuovoElementoTVArchivio("Archivio")
                ElseIf My.Computer.Keyboard.ShiftKeyDown Then
                    ' With Shift held and no target, Exit Select still falls through to the
                    ' cleanup below.
                    If mDropp Is Nothing Then Exit Select

                    Select Case mDragg.Tag
                        Case "Componenti"

                            ' A component is duplicated only onto a sub-system node, and GbNodeArc
                            ' and GbCopyNode are cleared as soon as DuplicaCompoSchede returns.
                            If mDropp.Tag = "Subsistemi" Then
                                CopyConn = aconn
                                'L'ultimo Nodo Padre è stato selezionato quindi la copia deve andare ad aggiungersi
                                'al Treeview Target 

                                GbNodeArc = mDropp 'il nodo sotto cui verrà inserito
                                GbCopyNode = mDragg 'la Scheda selezionata
                                NodX_OP = mDropp.Parent
                                DuplicaCompoSchede()
                                GbNodeArc = Nothing
                                GbCopyNode = Nothing
                            End If
                        Case "Schede"
                            If mDropp.Tag = "Componenti" Then
                                ' For a sheet dropped on a component, GbNodeArc holds the source
                                ' sheet and the target component goes in as the argument, the same
                                ' convention TVArchivio_KeyUp uses for Ctrl+V.
                                GbNodeArc = mDragg
                                NodeRif = mDropp

                                CopiaSchedaSingola(NodeRif)

                            End If
                    End Select
                End If
        End Select
        '------------------------------------FINE----------------------------------  
        NodeRif = Nothing
        CopyConn = Nothing
        GbCopyNode = Nothing
        flcopyMul = False
        ' On every path except the early Exit Sub lines, the dragged node is scrolled into view
        ' and selected in the tree that raised the drop; then AggiornaDataBase and ApriDatabase
        ' run in that order.
        mDragg.EnsureVisible()
        treeV.SelectedNode = mDragg
        AggiornaDataBase()
        ApriDatabase()
    End Sub

    Private Sub TVArchivio_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TVArchivio.KeyUp

        ' Ctrl+C only records the selected node in mDragg. Modifiers must equal Control exactly,
        ' so Ctrl+Shift+C is ignored. mDragg is overwritten before the check, so after copying a
        ' non-sheet a later Ctrl+V does nothing.
        If e.KeyCode = Keys.C AndAlso e.Modifiers = Keys.Control Then
            mDragg = TVArchivio.SelectedNode
            If mDragg Is Nothing OrElse mDragg.Tag <> "Schede" Then
                MsgBox("Non è stata selezionata una Scheda da copiare!", MsgBoxStyle.Exclamation, "Attenzione")
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control Then
            ' Ctrl+V needs a Componenti node selected and a sheet still in mDragg; if mDragg is
            ' not a sheet, nothing happens and no message is shown.
            mDropp = TVArchivio.SelectedNode
            If mDropp Is Nothing OrElse mDropp.Tag <> "Componenti" Then
                MsgBox("Non è stato selezionato alcun Componente!", MsgBoxStyle.Exclamation, "Attenzione")
                Exit Sub
            End If
            If mDropp.Tag = "Componenti" AndAlso mDragg IsNot Nothing AndAlso mDragg.Tag = "Schede" Then
                ' The source is whatever the last Ctrl+C or drag left in mDragg, and it must be a
                ' sheet.
                GbNodeArc = mDragg
                CopiaSchedaSingola(mDropp)
            End If

        End If

    End Sub

    Private Sub TVArchivio_DrawNode(ByVal sender As Object, ByVal e As DrawTreeNodeEventArgs) Handles TVArchivio.DrawNode

        ' Only the Selected bit of e.State is tested, so focused or hot nodes draw like unselected
        ' ones. NodeFont is Nothing unless set on the node, and then the tree's font is used.
        If (e.State And TreeNodeStates.Selected) <> 0 Then
            'Draw the background and node text for a selected node.
            e.Graphics.FillRectangle(Brushes.LightGreen, e.Bounds)
            'Use TextRenderer to draw text so that it is consistent with other controls.
            TextRenderer.DrawText(e.Graphics, e.Node.Text, If(e.Node.NodeFont, TVArchivio.Font), e.Bounds, Color.Black, Color.Empty, TextFormatFlags.VerticalCenter)
        Else
            'Draw the background, in the node's own colour where it has one, and node text for an unselected node.
            Using sfondo As New SolidBrush(If(e.Node.BackColor.IsEmpty, System.Drawing.SystemColors.Window, e.Node.BackColor))
                e.Graphics.FillRectangle(sfondo, e.Bounds)
            End Using
            'Use TextRenderer to draw text so that it is consistent with other controls.
            TextRenderer.DrawText(e.Graphics, e.Node.Text, If(e.Node.NodeFont, TVArchivio.Font), e.Bounds, System.Drawing.SystemColors.WindowText, Color.Empty, TextFormatFlags.VerticalCenter)
        End If

    End Sub

    ''' <summary>
    ''' Only the root node that was expanded or collapsed changes image: image 1 when expanded,
    ''' image 2 when collapsed.
    ''' </summary>
    Private Sub TVArchivio_AfterExpand(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TVArchivio.AfterExpand
        Dim tv As TreeView = TVArchivio
        For i As Integer = 0 To tv.Nodes.Count() - 1
            If tv.Nodes(i) Is e.Node Then tv.Nodes(i).ImageIndex = 1
        Next i

    End Sub

    ''' <summary>
    ''' Mirrors AfterExpand: the loop is a reference search among the root nodes, so collapsing a
    ''' child node leaves every image as it is.
    ''' </summary>
    Private Sub TVArchivio_AfterCollapse(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TVArchivio.AfterCollapse
        Dim tv As TreeView = TVArchivio
        For i As Integer = 0 To tv.Nodes.Count() - 1
            If tv.Nodes(i) Is e.Node Then tv.Nodes(i).ImageIndex = 2
        Next i

    End Sub


    Private Sub TVArchivio_AfterCheck(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TVArchivio.AfterCheck
        ' The node and its new check state go to CheckNodes.
        CheckNodes(e.Node, e.Node.Checked)
    End Sub


    Private Sub TVCompoA_AfterCheck(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TVCompoA.AfterCheck
        ' Check marks set in TVCompoA are what CountCheckNodes collects when TVArchivio_DragDrop
        ' copies several nodes at once.
        CheckNodes(e.Node, e.Node.Checked)
    End Sub


#End Region
#Region "Tree View Indice Events"

    '---------------------------- INIZIO RTB MOUSE DOWN --------------------------------------------------
    Private Sub RTBBot1Des_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RTBBot1Des.MouseDown
        ' Each rich text box in this region forwards the same way: it passes itself and the mouse
        ' event arguments to myRTBcmenu.Display, so Display receives the button and cursor
        ' position of the click.
        myRTBcmenu.Display(RTBBot1Des, e)
    End Sub
    Private Sub RTBBot2Luogo_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RTBBot2Luogo.MouseDown
        myRTBcmenu.Display(RTBBot2Luogo, e)
    End Sub

    Private Sub RTBBot2Pro_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RTBBot2Pro.MouseDown
        myRTBcmenu.Display(RTBBot2Pro, e)
    End Sub

    Private Sub RTBBot3Des_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RTBBot3Des.MouseDown
        myRTBcmenu.Display(RTBBot3Des, e)
    End Sub
    Private Sub RTBBot4Liv_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RTBBot4Liv.MouseDown
        myRTBcmenu.Display(RTBBot4Liv, e)
    End Sub
    Private Sub RTBBot4Norm_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RTBBot4Norm.MouseDown
        myRTBcmenu.Display(RTBBot4Norm, e)
    End Sub

    Private Sub RTBBot4Prest_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RTBBot4Prest.MouseDown
        myRTBcmenu.Display(RTBBot4Prest, e)
    End Sub

    Private Sub RTBBot5Des_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RTBBot5Des.MouseDown
        myRTBcmenu.Display(RTBBot5Des, e)
    End Sub

    ''' <summary>
    ''' Same forwarding for the work description box as for the button boxes above.
    ''' </summary>
    Private Sub RTBOperaDes_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RTBOperaDes.MouseDown
        myRTBcmenu.Display(RTBOperaDes, e)
    End Sub
    Private Sub RTBSchedeDes_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RTBSchedeDes.MouseDown
        myRTBcmenu.Display(RTBSchedeDes, e)
    End Sub

    ''' <summary>
    ''' Same forwarding as the other boxes; a new rich text box needs its own MouseDown handler like
    ''' these to get the menu.
    ''' </summary>
    Private Sub RTBSchedeUso_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RTBSchedeUso.MouseDown
        myRTBcmenu.Display(RTBSchedeUso, e)
    End Sub
    '---------------------------- FINE RTB MOUSE DOWN -------------------------------------------------- 
#End Region
End Class
