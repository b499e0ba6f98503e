' Lets the user assign people from a list to ten professional roles shown in a tree, by dragging
' list items onto role nodes. Each assignment is stored as a Tab_Soggetti row that pairs a short
' role code with an IDPersona. On load the form makes sure a Fabbricati row exists for Opera,
' loads Tab_Soggetti behind a BindingSource, fills the ListView from Persone and builds the tree.
' The adapter, command builder, table and binding source fields are shared by every method.
' Changes go back through the command builder in AggiornaDataBase, which runs after each drop,
' before each removal and on close.
Imports System.Data.OleDb

Public Class frmGesSoggetti
    ''' <summary>
    ''' Shared by AggiornaSoggetti, ApriSoggetti, ChiudiSoggetti and every later method;
    ''' ApriSoggetti's assignment is the one the form works with after loading.
    ''' </summary>
    Private GSoggettiDA As OleDbDataAdapter
    Private GSoggettiTable As DataTable
    Private GSoggettiCB As OleDbCommandBuilder
    Private GSoggettiBS As BindingSource

    Private Soggetticmd As OleDb.OleDbCommand
    ''' <summary>
    ''' Holds whatever ApriPersone last opened; each caller must close it before the next
    ''' ApriPersone call replaces the field.
    ''' </summary>
    Private Soggettireader As OleDb.OleDbDataReader
    ''' <summary>
    ''' Role code such as "prog" or "dire", set by AddSoggetti, cmdAddToTreeView or TSBDel_Click
    ''' just before they use it.
    ''' </summary>
    Dim mysogge As String
    Private nodX_S As TreeNode

    ''' <summary>
    ''' Image index 0 is the root, 1 a role node and 2 a person node, both in the tree and in the
    ''' list.
    ''' </summary>
    Private CurrentImmageList As New ImageList

    Private Sub frmGesSoggetti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When ScaleForm returns more than 2, ImageList1 is used and the toolstrip images are
        ' scaled to 40 by 40 pixels; otherwise ImageList2 is used.
        If ScaleForm(Me) > 2 Then
            ToolStripProf.ImageScalingSize = New Size(40, 40)
            CurrentImmageList = ImageList1
        Else
            CurrentImmageList = ImageList2
        End If

        ' AggiornaSoggetti reassigns and then disposes the shared data fields, so ApriSoggetti
        ' must follow it to leave them open for the rest of the form's life.
        AggiornaSoggetti()
        ApriSoggetti()
        TLPSoggetti.Dock = DockStyle.Fill
        ' TSBAddSogg_Click sets my_person to 1 before opening frmTABSoggetti, while the
        ' double-click handler uses 0 together with a chosen IDPersona.
        my_person = 0
        my_IDPersona = 0
        ' Two thirds of the MDI parent's width, for example 1200 gives 800, so the form must be
        ' opened with MdiParent already set.
        Me.Width = (MdiParent.Width / 1.5)
        ' Delete stays disabled until a person node is clicked in the tree.
        TSBDel.Enabled = False
        DisegnaLista()
        AddNodeSoggetti()
    End Sub

    Private Sub ApriSoggetti()
        ' The command builder derives the insert, update and delete commands from this select, so
        ' AggiornaDataBase can write back added and deleted rows.
        Dim myselect As String = "SELECT * from Tab_Soggetti"
        GSoggettiDA = New OleDbDataAdapter(myselect, MyConn)
        GSoggettiCB = New OleDbCommandBuilder(GSoggettiDA)
        GSoggettiTable = New DataTable
        GSoggettiDA.Fill(GSoggettiTable)
        GSoggettiBS = New BindingSource()
        GSoggettiBS.DataSource = GSoggettiTable
    End Sub

    ''' <summary>
    ''' Leaves the four fields disposed; ApriSoggetti must run before anything else touches them, as
    ''' RemoveSoggetto does.
    ''' </summary>
    Private Sub ChiudiSoggetti()
        GSoggettiBS.Dispose()
        GSoggettiCB.Dispose()
        GSoggettiDA.Dispose()
        GSoggettiTable.Dispose()
    End Sub

    ''' <summary>
    ''' Makes sure Fabbricati has a row for Opera, inserting one with a placeholder code in each
    ''' role column when none exists. Any error from the update is swallowed, and all four objects
    ''' are disposed at the end.
    ''' </summary>
    Private Sub AggiornaSoggetti()
        Dim myselect As String = "SELECT * FROM Fabbricati WHERE IDFabbricato = ?;"
        GSoggettiDA = New OleDbDataAdapter(myselect, MyConn)
        ' OleDb binds parameters by position to the ? markers, so the name here is only a label.
        GSoggettiDA.SelectCommand.Parameters.AddWithValue("@IDFabbricato", Opera)
        GSoggettiCB = New OleDbCommandBuilder(GSoggettiDA)
        GSoggettiTable = New DataTable

        GSoggettiDA.Fill(GSoggettiTable)
        GSoggettiBS = New BindingSource()
        GSoggettiBS.DataSource = GSoggettiTable

        With GSoggettiTable
            If .Rows.Count = 0 Then
                Dim newRow As DataRow = .Rows.Add()
                newRow("IDFabbricato") = Opera
                newRow("committente") = "comm"
                newRow("respup") = "resu"
                newRow("coosp") = "cosp"
                newRow("coose") = "coose"
                newRow("progettisti") = "prog"
                newRow("direttori") = "dire"
                newRow("collaudatori") = "coll"
                newRow("redattori") = "reda"
                newRow("staapp") = "stap"
                newRow("impr_esecutrici") = "impe"
            End If
        End With

        ' Validate and EndEdit commit pending edits before Update sends the possibly added row.
        Me.Validate()
        Try
            GSoggettiBS.EndEdit()
            GSoggettiDA.Update(GSoggettiTable)
        Catch ex As Exception
        End Try
        GSoggettiDA.Dispose()
        GSoggettiBS.Dispose()
        GSoggettiCB.Dispose()
        GSoggettiTable.Dispose()

    End Sub

    ''' <summary>
    ''' Rows with a null or empty surname are skipped. A null first name becomes an empty subitem, so
    ''' SubItems(3) always holds IDPersona.
    ''' </summary>
    Private Sub DisegnaLista()
        ' Rows arrive ordered by surname, but the list's ascending Sorting then re-sorts them by
        ' item text, "cognome nome".
        Dim myselect As String = "SELECT IDPersona, cognome, nome FROM Persone Order by cognome"
        If ApriPersone(myselect) = True Then
            With LVSog
                .SmallImageList = CurrentImmageList
                .Clear()
                .View = View.List
                .Sorting = Windows.Forms.SortOrder.Ascending
                Dim nitem As Integer = 0
                With Soggettireader
                    While .Read
                        If .Item("cognome").ToString <> "" Then
                            ' The key is the running count plus one, so the third item added gets
                            ' the key "3".
                            nitem = LVSog.Items.Count + 1
                            Dim myloi As ListViewItem = LVSog.Items.Add(nitem.ToString, .Item("cognome") & " " & .Item("nome"), 2)
                            ' SubItems(0) is the item text itself, so after these three adds
                            ' indexes 1, 2 and 3 hold cognome, nome and IDPersona, which
                            ' cmdAddToTreeView and the double-click handler read.
                            myloi.SubItems.Add(.Item("cognome"))
                            If .Item("nome") IsNot DBNull.Value Then
                                myloi.SubItems.Add(.Item("nome"))
                            Else
                                myloi.SubItems.Add("")
                            End If
                            myloi.SubItems.Add(.Item("IDPersona"))
                        End If
                    End While
                    .Close()
                End With
            End With
        Else
            ' When there are no rows, ApriPersone has still left the reader open, so it is closed
            ' here.
            Soggettireader.Close()
        End If
    End Sub


    ''' <summary>
    ''' Runs sqlper on MyConn and keeps the reader in Soggettireader. It returns HasRows and leaves
    ''' the reader open in both cases.
    ''' </summary>
    Private Function ApriPersone(ByVal sqlper As String) As Boolean
        Soggetticmd = New OleDb.OleDbCommand(sqlper, MyConn)
        Soggettireader = Soggetticmd.ExecuteReader
        If Soggettireader.HasRows Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub AddNodeSoggetti()
        Dim MySogArray(9) As String
        Dim idSoggetti As Integer

        MySogArray(0) = "Committente"
        MySogArray(1) = "Responsabile Unico del Procedimento"
        MySogArray(2) = "Coordinatore Sicurezza nella Progettazione"
        MySogArray(3) = "Coordinatore Sicurezza in Esecuzione"
        MySogArray(4) = "Progettista"
        MySogArray(5) = "Direttore dei Lavori"
        MySogArray(6) = "Collaudatore"
        MySogArray(7) = "Redattore Piano di Manutenzione"
        MySogArray(8) = "Stazione Appaltante"
        MySogArray(9) = "Impresa Esecutrice"
        With TVProf
            .SuspendLayout()
            .ImageList = CurrentImmageList
            .ImageIndex = 0
            .SelectedImageIndex = 1
            .AllowDrop = True
            ' Node text is painted by TVProf_DrawNode.
            .DrawMode = TreeViewDrawMode.OwnerDrawText
            .Nodes.Clear()
            .BeginUpdate()


            ' The root node is named "1 MySog" and tagged "Professioni". The drop, click and
            ' delete handlers act only on "Tiposoggetto" and "Soggetto" tags.
            Dim nP As TreeNode = .Nodes.Add(1 & " " & "MySog", "PROFESSIONISTI", 0, 0)    ' Aggiunge il Tipo Soggetto al FILE
            nP.Tag = "Professioni"
            Dim i As Integer
            Dim nS As TreeNode
            For i = 0 To 9
                idSoggetti = i + 1
                ' Role nodes are named "1 Sog" to "10 Sog" in MySogArray order. idSoggetti runs
                ' from 1 to 10 to match the cases in AddSoggetti, while cmdAddToTreeView maps the
                ' same order by node Index 0 to 9.
                nS = nP.Nodes.Add(idSoggetti & " " & "Sog", MySogArray(i), 1) 'AGGIUNGE IL NODE DEL TIPOSOGGETTO
                nS.Tag = "Tiposoggetto"
                AddSoggetti(nS, idSoggetti)
            Next i
            .ExpandAll()
            .EndUpdate()
            .SelectedNode = Nothing
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Adds a child node for each Tab_Soggetti row with the role's code, looking up each person in
    ''' Persone. It returns True if at least one lookup found a row.
    ''' </summary>
    Private Function AddSoggetti(ByVal PNode As TreeNode, ByVal idSS As Integer) As Boolean
        Dim myselect As String
        Dim myname As String
        Dim mysurname As String
        Dim mycomplessivo As String

        Dim AddFlag As Boolean = False

        ' Person nodes get no children; only role nodes are filled.
        If Not PNode.Tag = "Soggetto" Then
            Select Case idSS
                Case 1
                    mysogge = "comm"
                Case 2
                    mysogge = "resu"
                Case 3
                    mysogge = "cosp"
                Case 4
                    mysogge = "cose"
                Case 5
                    mysogge = "prog"
                Case 6
                    mysogge = "dire"
                Case 7
                    mysogge = "coll"
                Case 8
                    mysogge = "reda"
                Case 9
                    mysogge = "stap"
                Case 10
                    mysogge = "impe"
            End Select

            ' For example, idSS 6 gives the filter "IDSoggetti = 'dire'".
            GSoggettiBS.Filter = "IDSoggetti = " & "'" & mysogge & "'"
            With GSoggettiTable
                .DefaultView.RowFilter = GSoggettiBS.Filter
                ' A non-zero count converts to True.
                If .DefaultView.Count Then
                    For Each itm As Object In .DefaultView
                        myselect = "select * from Persone where IDPersona=" & itm.Item("IDPersona").ToString
                        If ApriPersone(myselect) = True Then
                            While Soggettireader.Read
                                ' Concatenating with "" turns a DBNull column into an empty string
                                ' instead of failing.
                                myname = "" & Soggettireader.Item("cognome")
                                mysurname = "" & Soggettireader.Item("nome")
                                mycomplessivo = myname & " " & mysurname
                                ' The node name is "IDPersona code", for example "12 dire", which
                                ' TSBDel_Click splits back into the id and the code.
                                Dim NodeT As TreeNode = PNode.Nodes.Add(itm.Item("IDPersona") & " " & mysogge, mycomplessivo, 2)
                                NodeT.Tag = "Soggetto"
                                PNode.Expand()
                            End While
                            AddFlag = True
                        End If
                        ' Closed on every pass so the next ApriPersone can open a new reader.
                        Soggettireader.Close()
                    Next

                End If
            End With
            GSoggettiBS.Filter = ""
        End If
        Return AddFlag
    End Function

    ''' <summary>
    ''' Returns True when Tab_Soggetti already holds a row with this role code and person, using a
    ''' filter such as "IDSoggetti = 'prog' and IDPersona = '7'".
    ''' </summary>
    Private Function Duplicati(ByVal dub_soggetto As String, ByVal dup_persona As Integer) As Boolean
        Duplicati = False
        With GSoggettiBS
            .Filter = "IDSoggetti = " & "'" & dub_soggetto & "'" & " and IDPersona = " & "'" & dup_persona & "'"

            If .Count Then
                .MoveFirst()
                Duplicati = True
                .Filter = ""
            End If
        End With
    End Function

    Private Sub cmdAddToTreeView(ByVal AddNode As TreeNode, ByVal dragNode As ListViewItem)
        '------------------------------------------------------------
        ' Method routine to add a node to the treeview control.
        '------------------------------------------------------------
        Dim idpersona As String
        Dim myname As String
        Dim mysurname As String

        ' Only role nodes accept a person. TVProf_DragDrop already redirects drops on person nodes
        ' to their parent, and a drop on the root exits here.
        If AddNode.Tag = "Tiposoggetto" Then
            ' Index is the role's position under the root, so index 4 gives "prog", the same order
            ' as MySogArray.
            Select Case Val(AddNode.Index)
                Case 0
                    mysogge = "comm"
                Case 1
                    mysogge = "resu"
                Case 2
                    mysogge = "cosp"
                Case 3
                    mysogge = "cose"
                Case 4
                    mysogge = "prog"
                Case 5
                    mysogge = "dire"
                Case 6
                    mysogge = "coll"
                Case 7
                    mysogge = "reda"
                Case 8
                    mysogge = "stap"
                Case 9
                    mysogge = "impe"
            End Select
        Else
            Exit Sub
        End If
        If Duplicati(mysogge, Val(dragNode.SubItems(3).Text)) = False Then
            idpersona = Val(dragNode.SubItems(3).Text)
            myname = dragNode.SubItems(1).Text
            mysurname = dragNode.SubItems(2).Text
            ' Uses the same "IDPersona code" name format as AddSoggetti, so delete can parse nodes
            ' added by dragging.
            Dim Nodex As TreeNode = AddNode.Nodes.Add(idpersona & " " & mysogge, dragNode.Text, 2)
            Nodex.Tag = "Soggetto"
            Nodex.Expand()
            ' The new row sets only the role code and the person, and is saved at once.
            Dim newRow As DataRow = GSoggettiTable.Rows.Add()
            newRow("IDSoggetti") = mysogge
            newRow("IDPersona") = idpersona
            AggiornaDataBase()
        Else
            MsgBox("Soggetto già esistente", MsgBoxStyle.Exclamation)
        End If
    End Sub


    ''' <summary>
    ''' Validate and EndEdit commit pending edits, then Update sends added and deleted rows; any
    ''' error is shown to the user.
    ''' </summary>
    Private Sub AggiornaDataBase()
        Me.Validate()
        Try
            GSoggettiBS.EndEdit()
            GSoggettiDA.Update(GSoggettiTable)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    '//////Gestione Pulsanti///////////////////////////
    Private Sub TSBDel_Click(sender As Object, e As EventArgs) Handles TSBDel.Click
        Dim mynode As TreeNode
        Dim nID As Integer

        mynode = TVProf.SelectedNode
        If mynode Is Nothing OrElse mynode.Tag = "Tiposoggetto" Then
            MsgBox("Nessun Soggetto selezionato", MsgBoxStyle.Information)
            Exit Sub
        End If
        If mynode.Tag = "Soggetto" Then
            ' For the name "12 dire", InStr finds the space at 3, the length is 7, and MyRight
            ' takes the last 4 characters, "dire"; Val then reads the leading 12.
            mysogge = MyRight(mynode.Name, Len(mynode.Name) - InStr(mynode.Name, " "))
            nID = Val(mynode.Name)
            Try
                RemoveSoggetto(mysogge, Val(mynode.Name))
                ' The tree node is removed only when RemoveSoggetto completes; an exception leaves
                ' it in place and is ignored.
                mynode.Remove()
                Exit Sub
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves pending changes, then reloads the table so rows added in this session are current, and
    ''' marks the matching rows deleted. The deletion reaches the database on the next
    ''' AggiornaDataBase, at the latest when the form closes.
    ''' </summary>
    Private Sub RemoveSoggetto(ByRef mysog As Object, ByVal myid As Object)
        AggiornaDataBase()
        ChiudiSoggetti()
        ApriSoggetti()
        Dim rowSoggetto() As DataRow = GSoggettiTable.Select("IDSoggetti = " & "'" & mysog & "' and IDPersona" & " = '" & myid & "'")
        If rowSoggetto.Count Then
            GSoggettiBS.MoveFirst()
            For Each row As DataRow In rowSoggetto
                row.Delete()
            Next
        End If
        TSBDel.Enabled = False
    End Sub


    Private Sub TSBEspandi_Click(sender As Object, e As EventArgs) Handles TSBEspandi.Click
        TVProf.ExpandAll()
    End Sub

    Private Sub TSBComprimi_Click(sender As Object, e As EventArgs) Handles TSBComprimi.Click
        TVProf.CollapseAll()
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the editor closes; the tree and list are then rebuilt so a newly
    ''' entered person appears.
    ''' </summary>
    Private Sub TSBAddSogg_Click(sender As Object, e As EventArgs) Handles TSBAddSogg.Click
        my_person = 1
        Dim mynewsogg As New frmTABSoggetti
        mynewsogg.ShowDialog()
        mynewsogg.WindowState = FormWindowState.Normal
        mynewsogg.Location = New Point(0, 0)
        mynewsogg.Dispose()
        AddNodeSoggetti()
        DisegnaLista()
    End Sub

    Private Sub TSBEsci_Click(sender As Object, e As EventArgs) Handles TSBEsci.Click
        Me.Close()

    End Sub

    Private Sub LVSog_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles LVSog.ItemDrag
        With LVSog
            ' The selected item collection is the drag data whose type DragEnter and DragDrop
            ' check.
            .DoDragDrop(.SelectedItems, DragDropEffects.Move)
        End With
    End Sub

    Private Sub LVSog_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs) Handles LVSog.GiveFeedback
        e.UseDefaultCursors = False
        If ((e.Effect And DragDropEffects.Move) = DragDropEffects.Move) Then
            ' While a move is allowed, the form's own icon is used as the drag cursor.
            Cursor.Current = New Cursor(Icon.Handle)
        Else
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub TVProf_DragEnter(ByVal sender As Object, _
                ByVal e As DragEventArgs) Handles TVProf.DragEnter
        'Are we dragging ListView items?
        If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
            ' We want a move
            e.Effect = DragDropEffects.Move
        End If
    End Sub
    Private Sub TVProf_DragDrop(ByVal sender As Object, _
              ByVal e As DragEventArgs) Handles TVProf.DragDrop

        Dim screenPointTV As Point
        Dim nodeX As TreeNode
        Dim retObjCollection As ListView.SelectedListViewItemCollection

        '------------------------------------------------------------
        ' Affect the node being dropped onto.
        ' and the node being dragged.
        '------------------------------------------------------------
        If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection).ToString, False) Then


            ' DragEventArgs gives screen coordinates, so they are converted to client coordinates
            ' before the hit test.
            screenPointTV = CType(sender, TreeView).PointToClient( _
                                            New Point(e.X, e.Y))
            nodeX = CType(sender, TreeView).GetNodeAt(screenPointTV)

            '------------------------------------------------------------
            ' Get each item that is being dragged, since multiple items
            ' can be selected so therefore we are dragging more than one item.
            '------------------------------------------------------------
            retObjCollection = e.Data.GetData(GetType(ListView.SelectedListViewItemCollection))
            ' Each selected list item is added in turn; a drop on empty space ends the handler
            ' without adding anything.
            For Each SelectedNode As ListViewItem In retObjCollection
                If nodeX Is Nothing Then
                    Exit Sub
                Else
                    ' A drop on a person node is treated as a drop on that person's role.
                    If nodeX.Tag = "Soggetto" Then nodeX = nodeX.Parent
                    'QUI RICICLO CHIAMATA cmdAddToLV DOPO MODIFICHE
                    cmdAddToTreeView(nodeX, SelectedNode)
                End If
            Next
            '------------------------------------------------------------
            ' Expand the node being dropped on
            '------------------------------------------------------------
            nodeX.Expand()
        End If
    End Sub


    ''' <summary>
    ''' Selects the role node under the pointer during the drag, so the target shows the aquamarine
    ''' highlight.
    ''' </summary>
    Private Sub TVProf_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles TVProf.DragOver
        Dim screenPointTreeView As Point
        Dim nodeX As TreeNode
        screenPointTreeView = Me.TVProf.PointToClient(Cursor.Position)
        nodeX = Me.TVProf.GetNodeAt(screenPointTreeView)
        If nodeX IsNot Nothing Then
            If nodeX.Tag = "Tiposoggetto" Then
                TVProf.SelectedNode = nodeX
            End If
        End If
    End Sub

    Private Sub frmGesSoggetti_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' Writes any deletions still pending from RemoveSoggetto.
        AggiornaDataBase()
    End Sub

    Private Sub TVProf_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TVProf.NodeMouseClick
        Dim nodex As TreeNode
        nodex = e.Node
        ' Delete is enabled only while a person node has been clicked.
        If nodex.Tag = "Tiposoggetto" Then
            nodex.SelectedImageIndex = 1            ' l'icona selezionta sara la icona "1"
            TSBDel.Enabled = False
        ElseIf nodex.Tag = "Soggetto" Then
            nodex.SelectedImageIndex = 2            ' l'icona selezionta sara la icona "2"
            TSBDel.Enabled = True
        End If
        nodex = Nothing
    End Sub

    Private Sub TVProf_DrawNode(sender As Object, e As DrawTreeNodeEventArgs) Handles TVProf.DrawNode
        ' Modify the node color.
        If (e.State And TreeNodeStates.Selected) <> 0 Then
            ' Selected nodes get an aquamarine background with black text; the others use the
            ' system window colors.
            e.Graphics.FillRectangle(Brushes.Aquamarine, e.Bounds)
            TextRenderer.DrawText(e.Graphics, e.Node.Text, e.Node.NodeFont, e.Bounds, Color.Black, Color.Empty, TextFormatFlags.[VerticalCenter])
        Else
            e.Graphics.FillRectangle(SystemBrushes.Window, e.Bounds)
            TextRenderer.DrawText(e.Graphics, e.Node.Text, e.Node.NodeFont, e.Bounds, SystemColors.WindowText, Color.Empty, TextFormatFlags.[VerticalCenter])
        End If
    End Sub

    Private Sub LVSog_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles LVSog.MouseDoubleClick
        ' The id comes from SubItems(3) of the first selected item. my_IDPersona is set before the
        ' editor is created and shown as an MDI child, and reset to 0 right after Show returns.
        my_IDPersona = Val(LVSog.SelectedItems(0).SubItems(3).Text)
        my_person = 0
        Dim MyEditPersona As New frmTABSoggetti()
        MyEditPersona.MdiParent = My.Forms.MDIMaint
        MyEditPersona.Show()
        MyEditPersona.WindowState = FormWindowState.Normal
        MyEditPersona.Location = New Point(0, 0)
        my_IDPersona = 0
        Me.Close()
    End Sub

    Private Sub LVSog_MouseClick(sender As Object, e As MouseEventArgs) Handles LVSog.MouseClick
        ' Clicking the list disables delete; it is enabled again only by clicking a person node in
        ' the tree.
        TSBDel.Enabled = False
    End Sub
End Class
