' Deletes subsystems, components and cards shown in the TVArchivio tree, reorders them, saves the
' loaded tables, and handles the form's toolbar buttons. The shared node GbNodeArc must be set
' before EliminaClick runs. The removal methods then cascade from subsystem to component to card
' to button to link, and set the shared flag fl_delpro when something is removed. Rows of
' SubsisTable, CompoTable and SchedeTable are only marked deleted in memory and reach the database
' through AggiornaDataBase, which runs on close and after each move. Description, button and link
' rows are deleted in the database at once by their own short-lived adapters. Moving a node swaps
' the IDInserimento values of two sibling rows and then moves the tree node to match.
Imports System.Data.OleDb
Imports System.Math
Imports System.Windows.Forms.Application
Imports System.Runtime.InteropServices
Partial Public Class Archivio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes every checked node when the tree has checked nodes, otherwise only the current node.
    ''' GbNodeArc is overwritten with each checked node in turn and keeps the last one afterwards.
    ''' </summary>
    Private Sub EliminaMultiplo()
        Dim MyTreeNodeListMultiple As New List(Of TreeNode)
        ' CountCheckNodes fills the list that is passed to it; an empty list means nothing was
        ' checked.
        CountCheckNodes(TVArchivio, MyTreeNodeListMultiple)
        If MyTreeNodeListMultiple.Count <> 0 Then
            For Each MyGbNodeArc As TreeNode In MyTreeNodeListMultiple
                GbNodeArc = MyGbNodeArc
                EliminaClick()
            Next
        Else
            If GbNodeArc Is Nothing = False Then
                EliminaClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works on GbNodeArc, which must not be Nothing when this runs. The node's Tag chooses which
    ''' table to delete from, and its Name holds the row id.
    ''' </summary>
    Private Sub EliminaClick()
        ' Reset first, so the node is removed only if this call deleted something. A tag outside
        ' the three cases deletes nothing and leaves the node in place.
        fl_delpro = False
        Dim MyId As Object
        Select Case GbNodeArc.Tag
            Case "Subsistemi"
                ' Val reads the leading number of the name: "12" gives 12, "12x" gives 12, and a
                ' name that is not a number gives 0, which matches no row.
                MyId = Val(GbNodeArc.Name)
                RemoveSubsistema("IDSubsistema", MyId)
            Case "Componenti"
                MyId = Val(GbNodeArc.Name)
                RemoveCompo("IDComponente", MyId)
            Case "Schede"
                ' schede
                MyId = Val(GbNodeArc.Name)
                RemoveScheda("IDSchede", MyId)
        End Select
        ' The node leaves the tree only after at least one row was marked deleted, so answering No
        ' keeps the tree and the tables in step.
        If fl_delpro = True Then
            With TVArchivio
                GbNodeArc.Remove()
                .Refresh()
                .SelectedNode = Nothing
            End With
        End If
    End Sub

    ''' <summary>
    ''' Every row that matches the filter gets its own confirmation. Answering No leaves that row
    ''' and all rows below it untouched.
    ''' </summary>
    Private Sub RemoveSubsistema(ByRef campo As Object, ByVal myids As Object)
        Dim mysql As String
        Dim MyRowArray() As DataRow
        ' The id is quoted, so the DataTable filter compares the column with a string literal that
        ' it converts to the column's type; IDSubsistema and 7 give "IDSubsistema = '7'".
        mysql = campo & " = '" & myids & "'"
        MyRowArray = SubsisTable.Select(mysql)
        If MyRowArray.Count <> 0 Then
            For Each MyRow As DataRow In MyRowArray
                If MsgBox("ATTENZIONE!                    " & vbCrLf & _
                          "Vuoi eliminare il Sub Sistema:      " & vbCrLf & vbCrLf & _
                          MyRow("nomesubsistema").ToString & "?" & vbCrLf & vbCrLf, _
                          MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                    ' Components go first, and each one cascades to its descriptions, cards,
                    ' buttons and their links. The subsystem row is marked deleted only when none
                    ' of its components was kept.
                    RemoveCompo("IDSubsistema", MyRow("IDSubsistema"))

                    ' DataTable.Select returns only current rows by default, so components that
                    ' RemoveCompo just marked deleted are not counted. Only components the user
                    ' chose to keep make the count non-zero.
                    If CompoTable.Select("IDSubsistema = '" & MyRow("IDSubsistema") & "'").Count = 0 Then
                        MyRow.Delete()
                        fl_delpro = True
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each matching component is confirmed on its own. A Yes deletes its description rows and
    ''' cards before the component row itself is marked deleted.
    ''' </summary>
    Private Sub RemoveCompo(ByRef campo As Object, ByVal myid As Object)
        Dim mysql As String
        Dim MyRowArray() As DataRow
        mysql = campo & " = '" & myid & "'"
        MyRowArray = CompoTable.Select(mysql)
        If MyRowArray.Count <> 0 Then
            For Each MyRow As DataRow In MyRowArray
                If MsgBox("ATTENZIONE!                    " & vbCrLf & _
                          "Vuoi eliminare il Componente:      " & vbCrLf & vbCrLf & _
                          MyRow("nomecomponente").ToString & "?" & vbCrLf & vbCrLf, _
                          MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                    ' This deletion goes to the database at once, while the component row stays
                    ' only marked deleted until AggiornaDataBase saves it.
                    RemoveCompoDaDescomponenti(MyRow("idcomponente"))
                    ' GbNodeArc.Tag is not "Schede" here, so RemoveScheda deletes the component's
                    ' cards without asking again; the component's Yes covers them.
                    RemoveScheda("IDComponente", MyRow("idcomponente"))
                    MyRow.Delete()
                    fl_delpro = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' A prompt appears only when the node being deleted is a card itself. During a cascade from a
    ''' component or a subsystem, the cards go silently. Each card loses its button rows before it
    ''' is marked deleted.
    ''' </summary>
    Private Sub RemoveScheda(ByRef mycampo As Object, ByVal myid As Object)
        Dim mysql As String
        Dim MyRowArray() As DataRow
        mysql = mycampo & " = '" & myid & "'"
        MyRowArray = SchedeTable.Select(mysql)
        If MyRowArray.Count <> 0 Then
            For Each MyRow As DataRow In MyRowArray
                If GbNodeArc.Tag = "Schede" Then
                    If MsgBox("ATTENZIONE!                    " & vbCrLf & _
                              "Vuoi eliminare la Scheda:      " & vbCrLf & vbCrLf & _
                              MyRow("nomeschede").ToString & "?" & vbCrLf & vbCrLf, _
                              MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                        RemoveSchedaDaTabBottoni(MyRow("idschede"))
                        MyRow.Delete()
                        fl_delpro = True
                    End If
                Else
                    RemoveSchedaDaTabBottoni(MyRow("idschede"))
                    MyRow.Delete()
                    fl_delpro = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads the component's Des_componenti rows, marks every one deleted and writes the deletions
    ''' to the database through the adapter. Any error is caught and discarded, so the calling
    ''' cascade goes on regardless.
    ''' </summary>
    Private Sub RemoveCompoDaDescomponenti(ByRef my_idcomp As Object)
        Dim mysql As String
        Dim mychild_da As OleDbDataAdapter
        Dim mychild_cb As OleDbCommandBuilder
        Dim mychild_dt As DataTable
        Dim mychild_bs As BindingSource

        ' OleDb parameters are positional: the single ? is filled by the one parameter added
        ' below, whatever name it is given.
        mysql = "select * from Des_componenti where IDComponente = ?"

        mychild_da = New OleDbDataAdapter(mysql, aConn)
        mychild_da.SelectCommand.Parameters.AddWithValue("IDComponente", Convert.ToString(my_idcomp))
        ' The command builder creates the DELETE command that Update needs from this SELECT, so
        ' the table must have a primary key for Update to succeed.
        mychild_cb = New OleDbCommandBuilder(mychild_da)
        mychild_dt = New DataTable
        mychild_bs = New BindingSource
        mychild_da.Fill(mychild_dt)

        mychild_bs.DataSource = mychild_dt
        If mychild_bs.Count <> 0 Then
            mychild_bs.MoveFirst()

            ' Rows fresh from Fill are Unchanged, so Delete only marks them and does not remove
            ' them from Rows, which lets this loop run safely over the collection it changes.
            For Each mychildrow In mychild_dt.Rows
                mychildrow.Delete()
            Next
        End If
        Try
            ' The form's Validate commits a pending edit in the focused control before the rows
            ' are ended and saved.
            Validate()
            mychild_bs.EndEdit()
            ' Update sends one DELETE per marked row; with no rows loaded it has nothing to send.
            mychild_da.Update(mychild_dt)

            mychild_da.Dispose()
            mychild_cb.Dispose()
            mychild_dt.Dispose()
            mychild_bs.Dispose()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Works like RemoveCompoDaDescomponenti on Tab_Bottoni, but first deletes each button's rows
    ''' in the two link tables.
    ''' </summary>
    Private Sub RemoveSchedaDaTabBottoni(ByRef my_idsh As Object)
        Dim mysql As String
        Dim mychild_da As OleDbDataAdapter
        Dim mychild_cb As OleDbCommandBuilder
        Dim mychild_dt As DataTable
        Dim mychild_bs As BindingSource

        mysql = "select * from Tab_Bottoni where IDSchede = ?"
        mychild_da = New OleDbDataAdapter(mysql, aConn)
        mychild_da.SelectCommand.Parameters.AddWithValue("IDSchede", my_idsh)
        mychild_cb = New OleDbCommandBuilder(mychild_da)
        mychild_dt = New DataTable
        mychild_bs = New BindingSource
        mychild_da.Fill(mychild_dt)

        mychild_bs.DataSource = mychild_dt
        If mychild_bs.Count <> 0 Then
            mychild_bs.MoveFirst()

            For Each mychildrow In mychild_dt.Rows
                mysql = "select * from Tab_Con_RP where IDTabBot = ?"
                ' The link rows are deleted in the database inside the loop, before the button
                ' deletions are sent by Update below. The RP table is cleared first, then the AN
                ' table.
                RemovedaTabCon_ANRP(mysql, mychildrow("idtabbot"))
                mysql = "select * from Tab_Con_AN where IDTabBot = ?"
                RemovedaTabCon_ANRP(mysql, mychildrow("idtabbot"))
                mychildrow.Delete()
            Next
        End If
        Try
            Validate()
            mychild_bs.EndEdit()
            mychild_da.Update(mychild_dt)

            mychild_da.Dispose()
            mychild_cb.Dispose()
            mychild_dt.Dispose()
            mychild_bs.Dispose()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The caller passes the full query text, so one method serves both link tables; the query must
    ''' have exactly one ? for the button id.
    ''' </summary>
    Private Sub RemovedaTabCon_ANRP(ByVal mysql As String, Optional ByVal myidtabbot As Object = Nothing)
        Dim mychild_da As OleDbDataAdapter
        Dim mychild_cb As OleDbCommandBuilder
        Dim mychild_dt As DataTable
        Dim mychild_bs As BindingSource

        mychild_da = New OleDbDataAdapter(mysql, aConn)
        mychild_da.SelectCommand.Parameters.AddWithValue("IDTabBot", myidtabbot)
        mychild_cb = New OleDbCommandBuilder(mychild_da)
        mychild_dt = New DataTable
        mychild_bs = New BindingSource
        mychild_da.Fill(mychild_dt)

        mychild_bs.DataSource = mychild_dt
        If mychild_bs.Count <> 0 Then
            mychild_bs.MoveFirst()
            For Each mychildrow In mychild_dt.Rows
                mychildrow.Delete()
            Next
        End If
        Try
            Validate()
            mychild_bs.EndEdit()
            mychild_da.Update(mychild_dt)

            mychild_da.Dispose()
            mychild_cb.Dispose()
            mychild_dt.Dispose()
            mychild_bs.Dispose()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads every row and column of the table just to read one maximum. The table and column names
    ''' are pasted into the SQL text and the Compute expression, so they must be plain names.
    ''' </summary>
    Private Function TrovaMaxId(ByVal table As String, ByVal col As String) As Integer
        Dim outmax As Integer = 0
        Dim maxda As OleDbDataAdapter
        Dim maxcb As OleDbCommandBuilder
        Dim maxdt As DataTable
        Dim maxbs As BindingSource
        Dim mysql As String

        mysql = "select * from " & table
        maxda = New OleDbDataAdapter(mysql, aConn)
        maxcb = New OleDbCommandBuilder(maxda)
        maxdt = New DataTable
        maxbs = New BindingSource
        maxda.Fill(maxdt)

        maxbs.DataSource = maxdt

        ' The maximum is taken over every row the full table returns. Example: ids 3, 7 and 12
        ' give 12. An empty table gives DBNull, and 0 is kept.
        If maxdt.Rows.Count <> 0 Then outmax = maxdt.Compute("MAX(" & col & ")", "")
        maxda.Dispose()
        maxcb.Dispose()
        maxdt.Dispose()
        maxbs.Dispose()

        Return outmax

    End Function


    ''' <summary>
    ''' Removes all bindings from the detail controls. Without this, binding the same property of a
    ''' control again raises an error in Windows Forms.
    ''' </summary>
    Private Sub DissociaBindigs()
        TBTitolo.DataBindings.Clear()
        RTBOperaDes.DataBindings.Clear()
        TBTitoloS.DataBindings.Clear()
        RTBSchedeDes.DataBindings.Clear()
        RTBSchedeUso.DataBindings.Clear()
        TBBot1Nome.DataBindings.Clear()
        RTBBot1Des.DataBindings.Clear()
        RTBBot2Luogo.DataBindings.Clear()
        RTBBot2Pro.DataBindings.Clear()
        TBBot3Nome.DataBindings.Clear()
        RTBBot3Des.DataBindings.Clear()
        RTBBot4Prest.DataBindings.Clear()
        RTBBot4Liv.DataBindings.Clear()
        RTBBot4Norm.DataBindings.Clear()
        CheckBBot3Man.DataBindings.Clear()
        TBBot5Nome.DataBindings.Clear()
        RTBBot5Des.DataBindings.Clear()
        NumericUpDown5Dur.DataBindings.Clear()
        NumericUpDown5Per.DataBindings.Clear()
        CheckBBot5Utente.DataBindings.Clear()
        TBBot5Euro.DataBindings.Clear()
        ComboBox5Cad.DataBindings.Clear()
        TBBot5Sca.DataBindings.Clear()
    End Sub

    ''' <summary>
    ''' Saves each loaded table in turn: Subsis, Compo, Schede, then the two detail tables. Each
    ''' save has its own Try, so a failure is reported with the table's tag, and the tables after it
    ''' are still saved.
    ''' </summary>
    Private Sub AggiornaDataBase()
        Validate()
        Try
            SubsisBS.EndEdit()
            SubsisDA.Update(SubsisTable)
        Catch ex As Exception
            MsgBox(ex.Message + " Subsis")
        End Try
        Try
            CompoBS.EndEdit()
            CompoDA.Update(CompoTable)
        Catch ex As Exception
            MsgBox(ex.Message + " Compo")
        End Try
        Try
            SchedeBS.EndEdit()
            SchedeDA.Update(SchedeTable)
        Catch ex As Exception
            MsgBox(ex.Message + " Schede")
        End Try
        ' The detail tables exist only once a component (CompoDes) or a card (TabBottoni) has been
        ' opened; until then there is nothing of theirs to save.
        If CompoDesBS IsNot Nothing Then
            Try
                CompoDesBS.EndEdit()
                CompoDesDA.Update(CompoDesTable)
            Catch ex As Exception
                MsgBox(ex.Message + " CompoDes")
            End Try
        End If
        If TabBottoniBS IsNot Nothing Then
            Try
                TabBottoniBS.EndEdit()
                TabBottoniDA.Update(TabBottoniTable)
            Catch ex As Exception
                MsgBox(ex.Message + " TabBottoni")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Closing the form is what writes the pending deletions and order changes held in memory.
    ''' </summary>
    Private Sub Archivio_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        AggiornaDataBase()
    End Sub


    Private Sub BTNReq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNReq.Click
        Dim aFrmCLRequisiti As New frmCLRequisiti
        ' MyConn holds aConn only while the modal dialog is open and is set to pConn once it
        ' returns.
        MyConn = aConn
        aFrmCLRequisiti.ShowDialog()
        aFrmCLRequisiti.WindowState = FormWindowState.Normal
        MyConn = pConn
    End Sub

    Private Sub TSPAddSub_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPAddSub.Click
        ' The flag is true only for the length of the insert call, which reads it to know that a
        ' subsystem is being added.
        fl_addsub = True
        InserisciNuovoElementoTVArchivio("Archivio")
        fl_addsub = False
    End Sub

    Private Sub TSPAddCompo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPAddCompo.Click
        ' A component can be added only under a selected subsystem node. Any other selection, or
        ' none, shows the same message.
        If GbNodeArc Is Nothing = True Then
            MsgBox("Non è stato selezionato alcun Sub Sistema", MsgBoxStyle.Critical)
        Else
            If GbNodeArc.Tag = "Subsistemi" Then
                fl_addcompo = True
                InserisciNuovoElementoTVArchivio("Archivio")
                fl_addcompo = False
            Else
                MsgBox("Non è stato selezionato alcun Sub Sistema", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    Private Sub TSPAddScheda_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPAddScheda.Click
        If GbNodeArc Is Nothing = True Then
            MsgBox("Non è stato selezionato alcun Componente", MsgBoxStyle.Critical)
        Else
            ' A card can be added only under a selected component node.
            If GbNodeArc.Tag = "Componenti" Then
                fl_addscheda = True
                InserisciNuovoElementoTVArchivio("Archivio")
                fl_addscheda = False
            Else
                MsgBox("Non è stato selezionato alcun Componente", MsgBoxStyle.Critical)
            End If
        End If

    End Sub

    Private Sub TSPToProg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPToProg.Click
        InserisciMultiplo()
    End Sub

    Private Sub TSPDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPDel.Click
        ' In checkbox mode the checked nodes are deleted; otherwise the current node is, if there
        ' is one.
        If TVArchivio.CheckBoxes = True Then
            EliminaMultiplo()
        ElseIf GbNodeArc Is Nothing = False Then
            EliminaClick()
        End If
        ' The handler is called directly with its own button as sender, then DoEvents processes
        ' the pending window messages.
        TSPCompoEsci_Click(TSPCompoEsci, New EventArgs)
        DoEvents()
    End Sub

    Private Sub TSPSu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPSu.Click
        ' Nothing happens for the first sibling. GbNodeArc must also be the tree's selected node,
        ' because MoveNodeUp moves the selection.
        If GbNodeArc Is Nothing = False AndAlso GbNodeArc.PrevNode Is Nothing = False Then
            Dim myidnext As Integer
            Dim myselected As DataRow()
            Dim mynext As DataRow()
            Select Case GbNodeArc.Tag
                Case "Subsistemi"
                    myselected = SubsisTable.Select("IDsubsistema = '" & Val(GbNodeArc.Name) & "'")
                    mynext = SubsisTable.Select("IDsubsistema = '" & Val(GbNodeArc.PrevNode.Name) & "'")
                    Dim myselectid As Integer = myselected(0).Item("IDsubsistema")
                    Dim myselectidInserimento As Integer = myselected(0).Item("IDInserimento")
                    myidnext = mynext(0).Item("IDInserimento")
                    Dim myselectname As String = myselected(0).Item("nomesubsistema")
                    ' The two rows swap their IDInserimento values: with 5 on the selected row and
                    ' 3 on the one above, the selected row gets 3 and the other 5. Each lookup
                    ' assumes the node's id matches a row.
                    myselected(0).Item("IDInserimento") = myidnext
                    mynext(0).Item("IDInserimento") = myselectidInserimento
                    MoveNodeUp(TVArchivio)
                Case "Componenti"
                    myselected = CompoTable.Select("IDComponente = '" & Val(GbNodeArc.Name) & "'")
                    mynext = CompoTable.Select("IDComponente = '" & Val(GbNodeArc.PrevNode.Name) & "'")
                    Dim myselectid As Integer = myselected(0).Item("IDComponente")
                    Dim myselectidInserimento As Integer = myselected(0).Item("IDInserimento")
                    myidnext = mynext(0).Item("IDInserimento")
                    Dim myselectname As String = myselected(0).Item("nomecomponente")
                    myselected(0).Item("IDInserimento") = myidnext
                    mynext(0).Item("IDInserimento") = myselectidInserimento
                    MoveNodeUp(TVArchivio)
                Case "Schede"
                    myselected = SchedeTable.Select("IDschede = '" & Val(GbNodeArc.Name) & "'")
                    mynext = SchedeTable.Select("IDschede = '" & Val(GbNodeArc.PrevNode.Name) & "'")
                    Dim myselectid As Integer = myselected(0).Item("IDschede")
                    Dim myselectidInserimento As Integer = myselected(0).Item("IDInserimento")
                    myidnext = mynext(0).Item("IDInserimento")
                    Dim myselectname As String = myselected(0).Item("nomeschede")
                    myselected(0).Item("IDInserimento") = myidnext
                    mynext(0).Item("IDInserimento") = myselectidInserimento
                    MoveNodeUp(TVArchivio)

            End Select
            ' Saves every table, so deletions still pending in memory are written now as well.
            AggiornaDataBase()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected node one place up among its siblings, whether they are root nodes or
    ''' share a parent.
    ''' </summary>
    Private Sub MoveNodeUp(ByVal MyTV As TreeView)
        Dim selectedNode As TreeNode = MyTV.SelectedNode
        Dim nodeAbove As TreeNode = selectedNode.PrevNode
        Dim treeViewTemp As TreeView
        If nodeAbove Is Nothing = False Then
            treeViewTemp = MyTV
            treeViewTemp.BeginUpdate()
            selectedNode.Remove()
            If nodeAbove.Parent Is Nothing = True Then
                ' Removing the selected node does not shift the node above, so inserting at that
                ' node's index puts the moved node just before it: positions 3 and 2 become 2 and
                ' 3.
                treeViewTemp.Nodes.Insert(nodeAbove.Index, selectedNode)
            Else
                nodeAbove.Parent.Nodes.Insert(nodeAbove.Index, selectedNode)
            End If
            ' The node was removed and inserted again, so it is selected again here to keep the
            ' selection on it.
            treeViewTemp.SelectedNode = selectedNode
            treeViewTemp.EndUpdate()
            treeViewTemp = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Mirrors TSPSu_Click with the next sibling: the two rows swap IDInserimento values, the node
    ''' moves down, and all tables are saved.
    ''' </summary>
    Private Sub TSPGiu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPGiu.Click
        If GbNodeArc Is Nothing = False AndAlso GbNodeArc.NextNode Is Nothing = False Then
            Dim myidnext As Integer
            Dim myselected As DataRow()
            Dim mynext As DataRow()
            Select Case GbNodeArc.Tag
                Case "Subsistemi"
                    myselected = SubsisTable.Select("IDsubsistema = '" & Val(GbNodeArc.Name) & "'")
                    mynext = SubsisTable.Select("IDsubsistema = '" & Val(GbNodeArc.NextNode.Name) & "'")
                    Dim myselectid As Integer = myselected(0).Item("IDsubsistema")
                    Dim myselectidInserimento As Integer = myselected(0).Item("IDInserimento")
                    myidnext = mynext(0).Item("IDInserimento")
                    Dim myselectname As String = myselected(0).Item("nomesubsistema")
                    myselected(0).Item("IDInserimento") = myidnext
                    mynext(0).Item("IDInserimento") = myselectidInserimento
                    MoveNodeDown(TVArchivio)
                Case "Componenti"
                    myselected = CompoTable.Select("IDComponente = '" & Val(GbNodeArc.Name) & "'")
                    mynext = CompoTable.Select("IDComponente = '" & Val(GbNodeArc.NextNode.Name) & "'")
                    Dim myselectid As Integer = myselected(0).Item("IDComponente")
                    Dim myselectidInserimento As Integer = myselected(0).Item("IDInserimento")
                    myidnext = mynext(0).Item("IDInserimento")
                    Dim myselectname As String = myselected(0).Item("nomecomponente")
                    myselected(0).Item("IDInserimento") = myidnext
                    mynext(0).Item("IDInserimento") = myselectidInserimento
                    MoveNodeDown(TVArchivio)
                Case "Schede"
                    myselected = SchedeTable.Select("IDschede = '" & Val(GbNodeArc.Name) & "'")
                    mynext = SchedeTable.Select("IDschede = '" & Val(GbNodeArc.NextNode.Name) & "'")
                    Dim myselectid As Integer = myselected(0).Item("IDschede")
                    Dim myselectidInserimento As Integer = myselected(0).Item("IDInserimento")
                    myidnext = mynext(0).Item("IDInserimento")
                    Dim myselectname As String = myselected(0).Item("nomeschede")
                    myselected(0).Item("IDInserimento") = myidnext
                    mynext(0).Item("IDInserimento") = myselectidInserimento
                    MoveNodeDown(TVArchivio)
            End Select
            AggiornaDataBase()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected node one place down among its siblings.
    ''' </summary>
    Private Sub MoveNodeDown(ByVal MyTV As TreeView)
        Dim selectedNode As TreeNode = MyTV.SelectedNode
        Dim nodeBelow As TreeNode = selectedNode.NextNode
        Dim treeViewTemp As TreeView
        If nodeBelow Is Nothing = False Then
            treeViewTemp = MyTV
            treeViewTemp.BeginUpdate()
            selectedNode.Remove()
            If nodeBelow.Parent Is Nothing = True Then
                ' After the removal, the node below moves up one index, so inserting at its index
                ' plus one places the moved node after it: with the selected node at 2 and the one
                ' below at 3, the one below drops to 2 and the moved node goes in at 3.
                treeViewTemp.Nodes.Insert(nodeBelow.Index + 1, selectedNode)
            Else
                nodeBelow.Parent.Nodes.Insert(nodeBelow.Index + 1, selectedNode)
            End If
            treeViewTemp.SelectedNode = selectedNode
            treeViewTemp.EndUpdate()
            treeViewTemp = Nothing
        End If
    End Sub

    Private Sub TSPEsp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPEsp.Click
        TVArchivio.ExpandAll()
    End Sub

    Private Sub TSPComprimi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPComprimi.Click
        TVArchivio.CollapseAll()
    End Sub

    Private Sub TSPCheck_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPCheck.Click
        With TVArchivio
            ' The Boolean is compared with the strings "True" and "False", which Visual Basic
            ' converts. Multiple insertion is enabled only while the checkboxes are shown.
            Select Case .CheckBoxes
                Case "True"
                    .CheckBoxes = False
                    TSPToProg.Enabled = False
                Case "False"
                    .CheckBoxes = True
                    TSPToProg.Enabled = True
            End Select

            .CollapseAll()
            ' The tree must have at least one root node, because the first one is expanded again
            ' after everything is collapsed.
            .Nodes(0).Expand()
        End With
    End Sub
End Class
