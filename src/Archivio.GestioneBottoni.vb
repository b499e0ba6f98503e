' Runs the archive form's toolbar and tree actions: a text search, closing with a database save,
' adding and deleting title rows under button nodes of TVCompoA, copying button and requirement
' records onto a component, and drag-and-drop cursors. Adding goes through AggiungiBottone, which
' saves a new row and returns its key, so the caller can name the new tree node "<id> IDBot".
' Deleting reads the target from NodeBotClick, so it must be set before EliminaBottone runs. The
' copy routines read the source row on CopyConn and write through a fresh adapter on aconn. The
' drag handlers keep the dragged node in mDragg and the node under the pointer in mDropp.
Imports System.Data.OleDb

Partial Public Class Archivio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the search window as a non-modal MDI child of MDIMaint and raises MDIMaint's
    ''' child-form count. TVCerca_A is pointed at TVArchivio first, and Fchiamante hands this form
    ''' to the search window.
    ''' </summary>
    Private Sub TSPCerca_Click(sender As System.Object, e As System.EventArgs) Handles TSPCerca.Click
        Dim Cerca As New frmCercaTesto
        TVCerca_A = TVArchivio
        Cerca.MdiParent = MDIMaint
        MDIMaint.m_ChildFormNumber += 1
        Cerca.Text = "Cerca testo in Archivio"
        Cerca.Fchiamante = Me
        Cerca.Show()
    End Sub

    Private Sub TSPEsci_Click(sender As System.Object, e As System.EventArgs) Handles TSPEsci.Click
        ' The database is saved before the form closes.
        AggiornaDataBase()
        Me.Close()
    End Sub

#Region "Gestione Bottoni"

    ''' <summary>
    ''' tipoBot picks the table. "CTitoli" adds a Des_componenti-style row for the component named
    ''' by GbNodeArc, taking IDFabbricato from its parent node. "STitoli" adds a row to
    ''' TabBottoniTable with IDSchede from GbNodeArc. Any other value returns 0, which the caller
    ''' reads as nothing added. Node names go through Val, which reads only the leading number, so
    ''' "42 IDBot" gives 42.
    ''' </summary>
    Private Function AggiungiBottone(tipoBot As String, myAddBot As String) As Integer
        Dim AddID As Integer = 0
        Select Case tipoBot


            Case "CTitoli"
                With CompoDesTable
                    ' The DataRow array that Select returns is discarded, so it does not narrow
                    ' the table the row is added to.
                    .Select("IDComponente = " & Val(GbNodeArc.Name.ToString))

                    Dim myAddRow As DataRow = .Rows.Add
                    myAddRow("IDFabbricato") = Val(GbNodeArc.Parent.Name.ToString)
                    myAddRow("bottone") = myAddBot
                    myAddRow("IDComponente") = Val(GbNodeArc.Name.ToString)
                    myAddRow("titolo") = "Titolo"
                    myAddRow("classe_req") = 0
                    ' Update writes the row, and Fill reloads the table so the database-assigned
                    ' key shows up. The new row's id is then taken as the highest PrimaryKey,
                    ' which holds only if the database gave it the largest key.
                    CompoDesDA.Update(CompoDesTable)
                    CompoDesDA.Fill(CompoDesTable)
                    AddID = .Compute("MAX(PrimaryKey)", "")
                End With
            Case "STitoli"
                With TabBottoniTable
                    .Select("IDSchede = " & Val(GbNodeArc.Name.ToString))

                    Dim myAddRow As DataRow = .Rows.Add
                    myAddRow("IDBottoni") = myAddBot
                    myAddRow("IDSchede") = Val(GbNodeArc.Name.ToString)
                    myAddRow("titolo") = "Titolo"
                    myAddRow("Ditta") = 0
                    myAddRow("Procedura") = 0
                    myAddRow("Periodicita") = 0
                    myAddRow("Durata") = 0
                    ' Same save, reload and take-the-highest-key sequence as the CTitoli branch,
                    ' here on IDTabBot.
                    TabBottoniDA.Update(TabBottoniTable)
                    TabBottoniDA.Fill(TabBottoniTable)
                    AddID = .Compute("MAX(IDTabBot)", "")
                End With

        End Select
        Return AddID
    End Function
    ''' <summary>
    ''' The clicked node's Tag picks the branch. For "CBottoni" the button code is "bot" plus the
    ''' node name's number, so node "5" gives "bot5". For "SBottoni" the node name is used as it is.
    ''' The new child is keyed "&lt;id&gt; IDBot", so later Val(Name) returns the row key. Images 9
    ''' and 11 mark the two kinds of title.
    ''' </summary>
    Private Sub TSPCompoAdd_Click(sender As System.Object, e As System.EventArgs) Handles TSPCompoAdd.Click
        Select Case NodeBotClick.Tag
            Case "CBottoni"
                Dim myAddBot As String = "bot" & Val(NodeBotClick.Name)
                Dim idADD As Integer = AggiungiBottone("CTitoli", myAddBot)
                If idADD <> 0 Then
                    Dim myNode As TreeNode = NodeBotClick.Nodes.Add(idADD & " IDBot", "Titolo", 9, 9)
                    myNode.Tag = "CTitoli"
                    myNode.Expand()
                End If
            Case "SBottoni"
                Dim myAddBot As String = NodeBotClick.Name
                Dim idADD As Integer = AggiungiBottone("STitoli", myAddBot)
                If idADD <> 0 Then
                    Dim myNode As TreeNode = NodeBotClick.Nodes.Add(idADD & " IDBot", "Titolo", 11, 11)
                    myNode.Tag = "STitoli"
                    myNode.Expand()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' When TVCompoA has checked nodes, each one becomes NodeBotClick in turn and is deleted with
    ''' its own confirmation. Otherwise only the clicked node is deleted. After the loop,
    ''' NodeBotClick is left on the last checked node.
    ''' </summary>
    Private Sub EliminaBottoneMultiplo()
        Dim myArcNodes As New List(Of TreeNode)
        CountCheckNodes(TVCompoA, myArcNodes)
        If myArcNodes.Count <> 0 Then
            For Each nod As TreeNode In myArcNodes
                NodeBotClick = nod
                EliminaBottone()
            Next
        ElseIf NodeBotClick IsNot Nothing Then
            EliminaBottone()
        End If

    End Sub
    ''' <summary>
    ''' Filtering the binding source on the key from the node name leaves the matching row as
    ''' current, so RemoveCurrent deletes that row. The tree node is removed only when the user
    ''' answers Yes. A Tag other than CTitoli or STitoli deletes nothing and only clears the
    ''' selection.
    ''' </summary>
    Private Sub EliminaBottone()
        If NodeBotClick Is Nothing Then Exit Sub
        Try
            Select Case NodeBotClick.Tag
                Case "CTitoli"
                    Dim XID As Integer = Val(NodeBotClick.Name)
                    With CompoDesBS
                        .Filter = "PrimaryKey = " & XID
                        ' The message reads the parent's text, so a node with no parent throws
                        ' here and ends up in the Catch.
                        If MsgBox("ATTENZIONE!                    " & vbCrLf & _
                                  "Vuoi eliminare l'elemento:" & vbCrLf & vbCrLf & _
                                  NodeBotClick.Parent.Text.ToString & ": " & vbCrLf & _
                                  NodeBotClick.Text.ToString & "?" & vbCrLf & vbCrLf, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = vbYes Then
                            .RemoveCurrent()
                            NodeBotClick.Remove()
                        End If
                    End With
                Case "STitoli"
                    Dim XID As Integer = Val(NodeBotClick.Name)
                    With TabBottoniBS
                        .Filter = "IDTabBot = " & XID
                        If MsgBox("ATTENZIONE!                    " & vbCrLf & _
                                  "Vuoi eliminare l'elemento " & vbCrLf & vbCrLf & _
                                  NodeBotClick.Parent.Text.ToString & ": " & _
                                  NodeBotClick.Text.ToString & "?" & vbCrLf & vbCrLf, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = vbYes Then
                            .RemoveCurrent()

                            NodeBotClick.Remove()
                        End If
                    End With

            End Select
            TVCompoA.SelectedNode = Nothing
        Catch ex As Exception
            ' Every exception, not only a missing selection, shows this same message.
            MsgBox("Non è stato selezionato alcuna proprietà da cancellare", MsgBoxStyle.Exclamation, "Attenzione")
        Finally
            ' The delete button is switched off whatever the outcome, errors included.
            TSPCompoDel.Enabled = False
        End Try
    End Sub

    Private Sub TSPCompoDel_Click(sender As System.Object, e As System.EventArgs) Handles TSPCompoDel.Click
        EliminaBottoneMultiplo()

    End Sub

#End Region

    Private Sub TSPCompoImm_Click(sender As System.Object, e As System.EventArgs) Handles TSPCompoImm.Click
        Dim myImmFrm As New frmImmagine
        ' The current archive node is passed to the image dialog through GbImmNode before the
        ' dialog opens modally.
        GbImmNode = GbNodeArc
        myImmFrm.ShowDialog()
    End Sub

    Private Sub TSPCompoEsp_Click(sender As System.Object, e As System.EventArgs) Handles TSPCompoEsp.Click
        TVCompoA.ExpandAll()
    End Sub

    Private Sub TSPCompoComprimi_Click(sender As System.Object, e As System.EventArgs) Handles TSPCompoComprimi.Click
        TVCompoA.CollapseAll()
    End Sub

    ''' <summary>
    ''' CBool("True") and CBool("False") are plain True and False, so the Select only flips
    ''' CheckBoxes. Expanding Nodes(0) afterwards throws if the tree is empty.
    ''' </summary>
    Private Sub TSPCompoCheck_Click(sender As System.Object, e As System.EventArgs) Handles TSPCompoCheck.Click
        With TVCompoA
            Select Case .CheckBoxes
                Case CBool("True")
                    .CheckBoxes = False
                Case CBool("False")
                    .CheckBoxes = True
            End Select
            .Nodes(0).Expand()
        End With
    End Sub

    ''' <summary>
    ''' Empties and collapses the side panel, then saves the database.
    ''' </summary>
    Private Sub TSPCompoEsci_Click(sender As System.Object, e As System.EventArgs) Handles TSPCompoEsci.Click
        With SplitContOpera
            .Panel2.Controls.Clear()
            .Panel2Collapsed = True
            AggiornaDataBase()
        End With

    End Sub

#Region "Copy paste"

    ''' <summary>
    ''' Copies the Tab_bottoni row whose IDTabBot is GbNodeBottone's number onto the component
    ''' GbNodeArc. The copy is skipped with a message when the target already has a row with the
    ''' same IDBottoni and Titolo. Procedura and Ditta are remapped through TrovaNomeCopia. After
    ''' saving, KeyCtrl is set to the new row's own key. Rows of type "B_cont" also have their
    ''' Tab_Con_RP and Tab_Con_AN links copied from the old id to the new one.
    ''' </summary>
    Private Sub CopiaBottone()
        ' Only GbNodeArc is checked for Nothing; GbNodeBottone is used as it is.
        If GbNodeArc Is Nothing Then Exit Sub
        ' carica nodo da copiare in copytree
        Dim IDBottone As Integer = Val(GbNodeBottone.Name)
        Dim IDComponente As Integer = Val(GbNodeArc.Name)
        'apre e copia i campi di BOT
        Dim DB_Copy As New OleDbDataAdapter
        Dim DBCB_Copy As New OleDbCommandBuilder
        Dim DT_Copy As New DataTable
        Dim BS_Copy As New BindingSource
        Dim MyBottone As String
        Dim Mynewcollegamento As Integer
        Dim CopyCMD As String = ("select * from Tab_bottoni where IDTabBot =" & IDBottone)
        Dim Cmdcp As New OleDb.OleDbCommand(CopyCMD, CopyConn)
        Dim CopyRd As OleDbDataReader = Cmdcp.ExecuteReader
        ' carica dati in DT COPY che sono le proprieta ovvero bottoni e dati schede
        With CopyRd
            While .Read
                'scrive array che sono le proprietà nelle tabelle : tab_bottoni e tab_schede quindi array CB --> Tab_schede
                Dim ctrCNome As String = .Item("Titolo")
                ' OleDb parameters are positional, so the two "?" marks are filled in the order of
                ' the AddWithValue calls: IDBottoni first, then Titolo.
                MyBottone = "select * from Tab_bottoni where IDSchede =" & IDComponente & " and IDBottoni = ? and Titolo = ?"
                DB_Copy = New OleDbDataAdapter(MyBottone, aconn)
                DB_Copy.SelectCommand.Parameters.AddWithValue("IDBottoni", .Item("IDBottoni").ToString)
                DB_Copy.SelectCommand.Parameters.AddWithValue("Titolo", ctrCNome)
                DBCB_Copy = New OleDbCommandBuilder(DB_Copy)
                ' DT_Copy is shared by every pass of the loop, so Fill adds to whatever rows
                ' earlier passes left in it.
                DB_Copy.Fill(DT_Copy)
                BS_Copy.DataSource = DT_Copy
                If BS_Copy.Count = 0 Then
                    Dim myAddRow As DataRow = DT_Copy.Rows.Add
                    ' KeyCtrl first holds the source row's id, then is overwritten with the new
                    ' key after the save below.
                    myAddRow("KeyCtrl") = .Item("IDTabbot")
                    myAddRow("idschede") = IDComponente
                    myAddRow("IDBottoni") = .Item("IDBottoni")
                    myAddRow("titolo") = .Item("titolo")
                    myAddRow("descrizione") = .Item("descrizione")
                    If .Item("Procedura") IsNot DBNull.Value Then
                        myAddRow("Procedura") = TrovaNomeCopia("Tab_Controllo", .Item("Procedura"))
                    End If
                    myAddRow("Utente") = .Item("Utente")
                    If .Item("Ditta") IsNot DBNull.Value Then
                        myAddRow("Ditta") = TrovaNomeCopia("Tab_Ditte", .Item("Ditta"))
                    End If
                    myAddRow("Periodicita") = .Item("Periodicita")
                    myAddRow("Cadenza") = .Item("Cadenza")
                    myAddRow("Durata") = .Item("Durata")
                    myAddRow("Scadenza") = .Item("Scadenza")
                    myAddRow("Costo") = .Item("Costo")
                    DB_Copy.Update(DT_Copy)
                    DB_Copy.Fill(DT_Copy)
                    ' The highest IDTabbot after the reload is taken as the new row. For example,
                    ' if the table held keys 10 and 12 and the insert received 13,
                    ' Mynewcollegamento is 13.
                    Mynewcollegamento = DT_Copy.Compute("MAX(IDTabbot)", "")
                    Dim myModRowKey As DataRow() = DT_Copy.Select("IDTabbot = " & Mynewcollegamento)
                    For Each ElementoCompo As DataRow In myModRowKey
                        ' This KeyCtrl change is only in memory; the Update in the closing Try
                        ' writes it.
                        ElementoCompo("KeyCtrl") = Mynewcollegamento
                    Next
                    If .Item("IDBottoni") = "B_cont" Then
                        AddTabANRP(.Item("IDTabbot"), Mynewcollegamento, "Tab_Con_RP")
                        AddTabANRP(.Item("IDTabbot"), Mynewcollegamento, "Tab_Con_AN")

                    End If

                Else
                    MsgBox("Carattarestica già presente!", MsgBoxStyle.Exclamation)
                End If
            End While
        End With
        ' Closes the reader, commits edits, saves the KeyCtrl changes and disposes the helpers.
        ' Any exception here is swallowed, and the steps after it are skipped.
        Try
            Me.Validate()
            CopyRd.Close()
            BS_Copy.EndEdit()
            DB_Copy.Update(DT_Copy)
            DB_Copy.Dispose()
            DBCB_Copy.Dispose()
            DT_Copy.Dispose()
            BS_Copy.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same copy pattern for Des_componenti, keyed by PrimaryKey. IDFabbricato comes from the
    ''' grandparent of GbNodeArc, and classe_req is remapped through Tab_CL_Requisiti. A duplicate
    ''' is a row with the same Bottone and Titolo on the target component, and no linked tables are
    ''' copied.
    ''' </summary>
    Private Sub CopiaRequisito()
        If GbNodeArc Is Nothing Then Exit Sub
        ' carica nodo da copiare in copytree
        Dim IDBottone As Integer = Val(GbNodeBottone.Name)
        Dim IDComponente As Integer = Val(GbNodeArc.Name)
        Dim IDFabricato As Integer = Val(GbNodeArc.Parent.Parent.Name)
        'apre e copia i campi di BOT
        Dim DB_Copy As New OleDbDataAdapter
        Dim DBCB_Copy As New OleDbCommandBuilder
        Dim DT_Copy As New DataTable
        Dim BS_Copy As New BindingSource
        Dim MyBottone As String
        Dim Mynewcollegamento As Integer
        Dim CopyCMD As String = ("select * from Des_componenti where PrimaryKey =" & IDBottone)
        Dim Cmdcp As New OleDb.OleDbCommand(CopyCMD, CopyConn)
        Dim CopyRd As OleDbDataReader = Cmdcp.ExecuteReader
        ' carica dati in DT COPY che sono le proprieta ovvero bottoni e dati schede
        With CopyRd
            While .Read
                'scrive array che sono le proprietà nelle tabelle : tab_bottoni e tab_schede quindi array CB --> Tab_schede
                Dim ctrCNome As String = .Item("Titolo")
                ' Unlike the Tab_bottoni query, IDComponente is compared here as a quoted text
                ' literal.
                MyBottone = "select * from Des_componenti where IDComponente ='" & IDComponente & "' and Bottone = ? and Titolo = ?"
                DB_Copy = New OleDbDataAdapter(MyBottone, aconn)
                DB_Copy.SelectCommand.Parameters.AddWithValue("Bottone", .Item("Bottone").ToString)
                DB_Copy.SelectCommand.Parameters.AddWithValue("Titolo", ctrCNome)
                DBCB_Copy = New OleDbCommandBuilder(DB_Copy)
                DB_Copy.Fill(DT_Copy)
                BS_Copy.DataSource = DT_Copy
                If BS_Copy.Count = 0 Then
                    Dim myAddRow As DataRow = DT_Copy.Rows.Add
                    myAddRow("IDComponente") = IDComponente
                    myAddRow("IDFabbricato") = IDFabricato
                    myAddRow("bottone") = .Item("bottone")
                    myAddRow("titolo") = .Item("titolo")
                    myAddRow("descrizione") = .Item("descrizione")
                    myAddRow("pm") = .Item("pm")
                    myAddRow("mm") = .Item("mm")
                    myAddRow("mt") = .Item("mt")
                    myAddRow("mu") = .Item("mu")
                    myAddRow("prestazioni") = .Item("prestazioni")
                    myAddRow("livelli_minimi") = .Item("livelli_minimi")
                    myAddRow("Normativa") = .Item("Normativa")
                    If .Item("classe_req") IsNot DBNull.Value Then
                        myAddRow("classe_req") = TrovaNomeCopia("Tab_CL_Requisiti", .Item("classe_req"))
                    End If

                    DB_Copy.Update(DT_Copy)
                    DB_Copy.Fill(DT_Copy)
                    Mynewcollegamento = DT_Copy.Compute("MAX(PrimaryKey)", "")
                    ' The new key is compared as a quoted literal, matching how this table's keys
                    ' are filtered above.
                    Dim myModRowKey As DataRow() = DT_Copy.Select("PrimaryKey = '" & Mynewcollegamento & "'")
                    For Each ElementoCompo As DataRow In myModRowKey
                        ElementoCompo("KeyCtrl") = Mynewcollegamento
                    Next
                Else
                    MsgBox("Carattarestica già presente!", MsgBoxStyle.Exclamation)

                End If
            End While
        End With
        ' Same closing sequence as in CopiaBottone: errors are dropped silently and the steps
        ' after them are skipped.
        Try
            Me.Validate()
            CopyRd.Close()
            BS_Copy.EndEdit()
            DB_Copy.Update(DT_Copy)
            DB_Copy.Dispose()
            DBCB_Copy.Dispose()
            DT_Copy.Dispose()
            BS_Copy.Dispose()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Drag drop"

    ''' <summary>
    ''' mDragg is set for every drag attempt, but only title nodes (STitoli or CTitoli) start a
    ''' drag. The drag data is an empty string; the real node travels in mDragg.
    ''' </summary>
    Private Sub TVCompo_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles TVCompoA.ItemDrag
        mDragg = CType(e.Item, TreeNode)
        If mDragg.Tag = "STitoli" Or mDragg.Tag = "CTitoli" Then
            TVCompoA.AllowDrop = True
            TVCompoA.DoDragDrop("", DragDropEffects.All)
        End If
    End Sub

    ''' <summary>
    ''' Shows a text cursor when checkboxes are off and the node's icon when they are on.
    ''' UseDefaultCursors is set to False so the custom cursor is not replaced by the system one.
    ''' </summary>
    Private Sub TVCompo_GiveFeedback(sender As Object, e As System.Windows.Forms.GiveFeedbackEventArgs) Handles TVCompoA.GiveFeedback
        If mDragg IsNot Nothing Then
            If TVCompoA.CheckBoxes = False Then
                CreaFeedback()
            Else
                CreaFeedback1()
            End If
            e.UseDefaultCursors = False
        End If
    End Sub

    ''' <summary>
    ''' Any archive node except the one tagged "Archivio" can be dragged.
    ''' </summary>
    Private Sub TVArchivio_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles TVArchivio.ItemDrag
        mDragg = CType(e.Item, TreeNode)
        If Not (mDragg.Tag = "Archivio") Then
            TVArchivio.AllowDrop = True
            TVArchivio.DoDragDrop("", DragDropEffects.All)
        End If
    End Sub

    ''' <summary>
    ''' Move is offered only while a dragged node is recorded in mDragg.
    ''' </summary>
    Private Sub TVArchivio_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TVArchivio.DragEnter
        If mDragg Is Nothing Then Exit Sub
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub TVArchivio_GiveFeedback(sender As Object, e As System.Windows.Forms.GiveFeedbackEventArgs) Handles TVArchivio.GiveFeedback
        If mDragg IsNot Nothing Then
            CreaFeedback()
            e.UseDefaultCursors = False
        End If
    End Sub
    ''' <summary>
    ''' Builds a cursor showing the node text. The text is measured, a bitmap of that size is made,
    ''' the text is drawn in dark green on white, and white is then made transparent so only the
    ''' letters show. The font is 20 when ScaleForm(Me) is at most 1 and 10 otherwise.
    ''' </summary>
    Private Sub CreaFeedback()
        Dim newCurs As System.Windows.Forms.Cursor
        Dim newCursImage As Image
        Dim newCursImgBmp As Bitmap
        Dim displayText As String = mDragg.Text
        Dim textImageGraphics As Graphics = CreateGraphics()
        Dim FontSize As Integer = 10
        If ScaleForm(Me) <= 1 Then FontSize = 20
        Dim textFont As New Font("Microsoft Sans Serif", FontSize, FontStyle.Bold)
        'Size the image based on the size of the text.
        Dim textSize As SizeF = textImageGraphics.MeasureString(displayText, textFont)
        newCursImage = New Bitmap(CInt(textSize.Width), CInt(textSize.Height))
        textImageGraphics.Dispose()
        'Draw the text onto the image, and load that into the cursor.
        Dim textDrawingGraphics As Graphics = Graphics.FromImage(newCursImage)
        textDrawingGraphics.Clear(Color.White)
        textDrawingGraphics.DrawString(displayText, textFont, Brushes.DarkGreen, 0, 0)
        textDrawingGraphics.Dispose()
        newCursImgBmp = CType(newCursImage, Bitmap)
        newCursImgBmp.MakeTransparent(Color.White)
        ' GetHicon creates an unmanaged icon handle. RilasciaCursore frees it when the next cursor
        ' replaces this one.
        newCurs = New Cursor(newCursImgBmp.GetHicon())
        newCursImgBmp.Dispose()
        Cursor.Current = newCurs
        RilasciaCursore(newCurs)
        textFont.Dispose()
    End Sub

    ''' <summary>
    ''' Holds the current drag cursor so the next feedback call can free it. The last one stays
    ''' alive until it is replaced.
    ''' </summary>
    Private mFeedbackCurs As System.Windows.Forms.Cursor

    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' The handle is read before Dispose, because after Dispose it can no longer be taken from the
    ''' cursor. DestroyIcon then frees the icon that GetHicon created.
    ''' </summary>
    Private Sub RilasciaCursore(ByVal nuovo As System.Windows.Forms.Cursor)
        If mFeedbackCurs IsNot Nothing Then
            Dim vecchioHandle As IntPtr = mFeedbackCurs.Handle
            mFeedbackCurs.Dispose()
            ' DestroyIcon is in user32, which exists only on Windows: under Mono the call throws.
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(vecchioHandle)
        End If
        mFeedbackCurs = nuovo
    End Sub
    ''' <summary>
    ''' Uses the dragged node's image from CurrentImmageList, scaled to 40×40, as the cursor. Its
    ''' icon handle is freed the same way through RilasciaCursore.
    ''' </summary>
    Private Sub CreaFeedback1()
        Dim newCurs As System.Windows.Forms.Cursor
        Dim newCursImgBmp As Bitmap

        Dim newImage As Image
        newImage = CurrentImmageList.Images(mDragg.ImageIndex)
        newCursImgBmp = New Bitmap(newImage, 40, 40)
        newCurs = New Cursor(newCursImgBmp.GetHicon())

        newCursImgBmp.Dispose()
        Cursor.Current = newCurs
        RilasciaCursore(newCurs)
    End Sub

    Private Sub TVArchivio_DragOver(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles TVArchivio.DragOver
        ' e.X and e.Y are screen coordinates, so they are converted to the tree's client
        ' coordinates before GetNodeAt. mDropp becomes Nothing when the pointer is over empty
        ' space.
        Dim DropPoint As Point = New Point(e.X, e.Y)
        DropPoint = CType(sender, TreeView).PointToClient(DropPoint)
        mDropp = CType(sender, TreeView).GetNodeAt(DropPoint)
        ' While Ctrl is held the target node is still recorded but not selected. Without Ctrl the
        ' node under the pointer is highlighted.
        If My.Computer.Keyboard.CtrlKeyDown Then Exit Sub
        If mDropp IsNot Nothing Then
            TVArchivio.SelectedNode = mDropp
        End If


    End Sub

#End Region

End Class
