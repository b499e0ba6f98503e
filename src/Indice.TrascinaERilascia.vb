' Copies characteristics and requisites between records by drag and drop on the form's tree views,
' and keeps a list of recently used files for the menus. When a drag starts in a tree, the dragged
' node is stored in mDragg. DragOver stores the node under the pointer in mDropp. DragDrop reads
' both, along with the modifier keys, and then sets the shared globals (GbNodePro, GbNodeBottone,
' CopyConn, NodX_OP) that the copy routines read. DoDragDrop blocks until the drop ends, so mDragg
' stays set through GiveFeedback and DragDrop and is cleared only afterwards. IniMRUFileList keeps
' paths in array slots from 1 up and saves them through ini keys.
Imports System.Data.OleDb
Imports MaintPro.RenvevikContextMenu
Imports System.IO

Partial Public Class Indice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the Tab_bottoni row whose key is the dragged node's name through CopyConn, and inserts
    ''' a copy into the scheda named by GbNodePro through MyConn. The copy is skipped, with a
    ''' warning, when that scheda already has a row with the same IDBottoni and Titolo.
    ''' GbNodeBottone must be set whenever GbNodePro is.
    ''' </summary>
    Private Sub CopiaBottone()
        'Copia una Caratteristica da un altra Scheda

        Dim idbot As Integer
        Dim idpro As Integer
        Dim KeyBot As Integer
        Dim IdBottone As String
        Dim KeyBot1 As Integer
        Dim Titolo As String

        If Not GbNodePro Is Nothing Then
            ' Node names hold numeric keys; Val gives 0 for text that does not start with a
            ' number, so the query then matches no row.
            idbot = Val(GbNodeBottone.Name)
            idpro = Val(GbNodePro.Name)

            Dim myAdapter As New OleDb.OleDbDataAdapter
            Dim myBuilder As New OleDb.OleDbCommandBuilder
            Dim myTable As New DataTable
            Dim myBindingSource As New BindingSource
            Dim Sql As String
            Sql = "select * from Tab_bottoni where IDTabBot =" & idbot
            Dim myCommand = New OleDbCommand(Sql, CopyConn)

            Dim myReader = myCommand.ExecuteReader
            Try
            With myReader
                Do While .Read
                    KeyBot1 = !IDTabbot
                    IdBottone = !IDBottoni
                    Titolo = !Titolo
                    ' Quotes are doubled so the title can sit inside a SQL literal, e.g. Dell'arte
                    ' becomes Dell''arte.
                    Titolo = Replace(Titolo, "'", "''")
                    Sql = "select * from Tab_bottoni where IDSchede =" & idpro _
                            & " and IDBottoni ='" & Replace(![IDBottoni] & "", "'", "''") & "' and Titolo ='" & Titolo & "'"
                    myAdapter = New OleDb.OleDbDataAdapter(Sql, MyConn)
                    myBuilder = New OleDb.OleDbCommandBuilder(myAdapter)
                    ' Fill appends to the same myTable on every pass, so the count check below
                    ' also sees rows filled on earlier passes.
                    myAdapter.Fill(myTable)
                    myBindingSource.DataSource = myTable
                    If myBindingSource.Count = 0 Then
                        ' Rows.Add with no values creates a row with column defaults; columns left
                        ' unassigned, such as Procedura when the source is DBNull, keep them.
                        Dim myRow As DataRow = myTable.Rows.Add
                        myRow("KeyCtrl") = 0
                        myRow("idschede") = idpro
                        myRow("IDBottoni") = ![IDBottoni]
                        myRow("titolo") = ![titolo]
                        myRow("descrizione") = ![descrizione]
                        If Not ![Procedura] Is DBNull.Value Then
                            ' The source value is passed through TrovaNomeCopia with the lookup
                            ' table name before it is stored.
                            myRow("Procedura") = TrovaNomeCopia("Tab_Controllo", ![Procedura])
                        End If
                        myRow("Utente") = ![Utente]
                        If Not ![Ditta] Is DBNull.Value Then
                            myRow("Ditta") = TrovaNomeCopia("Tab_Ditte", ![Ditta])
                        End If
                        myRow("Periodicita") = ![Periodicita]
                        myRow("Cadenza") = ![Cadenza]
                        myRow("Durata") = ![Durata]
                        myRow("Scadenza") = ![Scadenza]
                        myRow("Costo") = ![Costo]
                        ' Update inserts the new row through the builder's generated INSERT. Fill
                        ' then re-reads the rows, so the database-assigned IDTabbot becomes
                        ' visible and MAX takes it as the new key.
                        myAdapter.Update(myTable)
                        myAdapter.Fill(myTable)
                        KeyBot = myTable.Compute("MAX(IDTabbot)", "")
                        ' DragDrop sets flAnRp to False before calling this method, so a drop
                        ' never copies the Tab_Con_RP and Tab_Con_AN rows. Only other callers with
                        ' the flag set copy them from key KeyBot1 to KeyBot for B_cont buttons.
                        If flAnRp Then
                            If IdBottone = "B_cont" Then
                                'Copiare Tab_Ripristini
                                AddTabANRP(KeyBot1, KeyBot, "Tab_Con_RP", True)
                                'Copiare Tab_Anomalie 
                                AddTabANRP(KeyBot1, KeyBot, "Tab_Con_AN", True)
                            End If
                        End If
                    Else
                        MsgBox("Carattarestica già presente!", MsgBoxStyle.Exclamation)
                    End If
                Loop
            End With
            Finally
                ' The reader is closed in Finally, so CopyConn is freed even if a row copy throws.
                myReader.Close()
            End Try

            ' Flushes pending edits through the last adapter created in the loop, then disposes
            ' the objects; any exception here is swallowed.
            Try
                Me.Validate()
                myBindingSource.EndEdit()
                myAdapter.Update(myTable)
                myAdapter.Dispose()
                myBuilder.Dispose()
                myTable.Dispose()
                myBindingSource.Dispose()
            Catch ex As Exception
                ' Do nothing
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Works like CopiaBottone but on Des_componenti, matching on Bottone and Titolo. It also
    ''' stamps IDFabbricato, taken from the grandparent of the drop node.
    ''' </summary>
    Private Sub CopiaRequisito()
        'Copia un Requisito da un altra Scheda

        Dim idreq As Integer
        Dim idpro As Integer
        Dim Titolo As String
        Dim idfab As Integer
        Dim RiCont As Integer

        If Not GbNodePro Is Nothing Then
            idreq = Val(GbNodeBottone.Name)
            idpro = Val(GbNodePro.Name)
            ' Stops without copying when the drop node is not at least two levels deep, since
            ' IDFabbricato comes from its grandparent.
            If GbNodePro.Parent Is Nothing OrElse GbNodePro.Parent.Parent Is Nothing Then Exit Sub
            idfab = Val(GbNodePro.Parent.Parent.Name)

            Dim myAdapter As New OleDb.OleDbDataAdapter
            Dim myBuilder As New OleDb.OleDbCommandBuilder
            Dim myTable As New DataTable
            Dim myBindingSource As New BindingSource
            Dim Sql As String
            Sql = "Select * from Des_componenti where PrimaryKey =" & idreq
            Dim myCommand = New OleDbCommand(Sql, CopyConn)

            Dim myReader = myCommand.ExecuteReader
            Try
            With myReader
                Do While .Read
                    Titolo = !Titolo
                    Titolo = Replace(Titolo, "'", "''")
                    ' Here idpro is compared as a quoted text literal, unlike the numeric key in
                    ' the first query.
                    Sql = "select * from Des_componenti where IDComponente ='" & idpro _
                            & "' and Bottone ='" & Replace(![Bottone] & "", "'", "''") & "' and Titolo ='" & Titolo & "'"
                    myAdapter = New OleDb.OleDbDataAdapter(Sql, MyConn)
                    myBuilder = New OleDb.OleDbCommandBuilder(myAdapter)
                    myAdapter.Fill(myTable)
                    myBindingSource.DataSource = myTable
                    If myBindingSource.Count = 0 Then
                        Dim myRow As DataRow = myTable.Rows.Add
                        ' This count is overwritten at the MAX below; only the new key is used
                        ' afterwards.
                        RiCont = RiCont + 1

                        myRow("IDComponente") = idpro
                        myRow("IDFabbricato") = idfab
                        myRow("bottone") = ![bottone]
                        myRow("titolo") = ![titolo]
                        myRow("descrizione") = ![descrizione]
                        myRow("pm") = ![pm]
                        myRow("mm") = ![mm]
                        myRow("mt") = ![mt]
                        myRow("mu") = ![mu]
                        myRow("prestazioni") = ![prestazioni]
                        myRow("livelli_minimi") = ![livelli_minimi]
                        myRow("Normativa") = ![Normativa]
                        If ![classe_req] IsNot DBNull.Value Then
                            myRow("classe_req") = TrovaNomeCopia("Tab_CL_Requisiti", ![classe_req])
                        End If
                        myAdapter.Update(myTable)
                        myAdapter.Fill(myTable)
                        ' After the refill, the largest PrimaryKey is taken as the inserted row.
                        ' Rows with that key get KeyCtrl set to the same number, e.g. new key 812
                        ' gives KeyCtrl 812. That edit is saved by the next Update.
                        RiCont = myTable.Compute("MAX(PrimaryKey)", "")
                        Dim rows() As DataRow = myTable.Select("PrimaryKey = '" & RiCont & "'")
                        For i As Integer = 0 To rows.Length - 1
                            rows(i)("KeyCtrl") = RiCont
                        Next
                    Else
                        MsgBox("Carattarestica già presente!", MsgBoxStyle.Exclamation)
                    End If
                Loop
            End With
            Finally
                myReader.Close()
            End Try

            Try
                Me.Validate()
                myBindingSource.EndEdit()
                ' Saves the KeyCtrl values set for the last inserted row, which no later Update
                ' inside the loop covered.
                myAdapter.Update(myTable)
                myAdapter.Dispose()
                myBuilder.Dispose()
                myTable.Dispose()
                myBindingSource.Dispose()
            Catch ex As Exception
                ' Do nothing
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Only characteristic (STitoli) and requisite (CTitoli) nodes start a drag. DoDragDrop returns
    ''' only after the drop or cancel, so mDragg is valid for the feedback and drop handlers and is
    ''' cleared here afterwards.
    ''' </summary>
    Private Sub TVCompo_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TVCompoI.ItemDrag
        mDragg = e.Item
        If mDragg.Tag = "STitoli" Or mDragg.Tag = "CTitoli" Then
            TVCompoI.AllowDrop = True
            TVCompoI.DoDragDrop("", DragDropEffects.All)
        End If
        mDragg = Nothing
    End Sub

    ''' <summary>
    ''' WinForms raises GiveFeedback repeatedly during a drag; each call redraws the text cursor and
    ''' turns off the default drag cursors.
    ''' </summary>
    Private Sub TVCompo_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles TVCompoI.GiveFeedback
        'Richiamo la funzione di "feedback" personalizzata
        If Not mDragg Is Nothing Then
            CreaFeedback()
            e.UseDefaultCursors = False
        End If
    End Sub

    ''' <summary>
    ''' Any TVIndice node except the Opera root can be dragged, and its drop is handled by
    ''' TVIndice_DragDrop.
    ''' </summary>
    Private Sub TVIndice_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TVIndice.ItemDrag
        'Continua la procedura per gli altri Nodi

        mDragg = e.Item
        If Not mDragg.Tag = "Opera" Then
            TVIndice.AllowDrop = True
            TVIndice.DoDragDrop("", DragDropEffects.All)
        End If
        mDragg = Nothing

    End Sub

    Private Sub TVIndice_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TVIndice.DragEnter
        ' Only drags that started in this form's trees set mDragg, so other drags keep Effect None
        ' and are refused.
        If Not mDragg Is Nothing Then e.Effect = DragDropEffects.Move
    End Sub

    Private Sub TVIndice_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles TVIndice.GiveFeedback
        'Richiamo la funzione di "feedback" personalizzata
        If Not mDragg Is Nothing Then
            CreaFeedback()
            e.UseDefaultCursors = False
        End If
    End Sub

    ''' <summary>
    ''' Holds the cursor and icon handle from the previous CreaFeedback call, so the next call can
    ''' release them before storing the new ones.
    ''' </summary>
    Private mFeedbackCursor As Cursor
    Private mFeedbackIcon As IntPtr = IntPtr.Zero
    Private Declare Function DestroyIcon Lib "user32" (ByVal hIcon As IntPtr) As Boolean

    ''' <summary>
    ''' Turns the dragged node's text into a cursor. The text is measured, drawn in bold dark cyan
    ''' on a white bitmap of that size, the white is made transparent, and the bitmap becomes an
    ''' icon handle. The font is 20 points when ScaleForm(Me) is at most 1, otherwise 10.
    ''' </summary>
    Private Sub CreaFeedback()
        'Crea un cursore personalizzato col nome dell'elemento trascinato
        Dim MyText As String = mDragg.Text
        Dim myGraphics As Graphics = Me.CreateGraphics()
        Dim myFont As Font
        Dim f As Integer = 10
        If ScaleForm(Me) <= 1 Then f = 20
        myFont = New Font("Microsoft Sans Serif", f, FontStyle.Bold)
        Dim myStringSize As SizeF = myGraphics.MeasureString(MyText, myFont)
        Dim myBitmap As New Bitmap(CInt(myStringSize.Width), CInt(myStringSize.Height))
        myGraphics.Dispose()
        Dim myNewGraphics As Graphics = Graphics.FromImage(myBitmap)
        myNewGraphics.Clear(Color.White)
        myNewGraphics.DrawString(MyText, myFont, Brushes.DarkCyan, 0, 0)
        myNewGraphics.Dispose()
        myFont.Dispose()
        myBitmap.MakeTransparent(Color.White)
        Dim hIcon As IntPtr = myBitmap.GetHicon
        Dim newCursor As New Cursor(hIcon)
        ' Cursor.Current lasts only until the next mouse message, which is why it is set again on
        ' every GiveFeedback.
        Cursor.Current = newCursor
        If Not mFeedbackCursor Is Nothing Then mFeedbackCursor.Dispose()
        ' DestroyIcon is in user32, which exists only on Windows: under Mono the call throws.
        If mFeedbackIcon <> IntPtr.Zero AndAlso Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(mFeedbackIcon)
        ' The newest cursor and icon stay alive until the next call replaces them.
        mFeedbackCursor = newCursor
        mFeedbackIcon = hIcon
        myBitmap.Dispose()

    End Sub

    ''' <summary>
    ''' Builds a 40 by 40 cursor from the dragged node's image in CurrentImmageList.
    ''' </summary>
    Private Sub CreaFeedback1()
        'Crea cursore con immagine
        Dim iPicture As System.Drawing.Image = CurrentImmageList.Images(mDragg.ImageIndex)
        Dim bmpPicture As New Bitmap(iPicture, 40, 40)
        Cursor.Current = New Cursor(bmpPicture.GetHicon)
        bmpPicture.Dispose()
    End Sub

    ''' <summary>
    ''' e.X and e.Y are screen coordinates, so they are converted to tree coordinates before the hit
    ''' test. The hovered node is selected as visible drop feedback. Over empty space mDropp becomes
    ''' Nothing, which DragDrop treats as a drop on no node.
    ''' </summary>
    Private Sub TVIndice_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TVIndice.DragOver
        Dim p As Point, tp As Point

        ' Assegna al nodo trascinato il nodo selezionato 
        ' nella posizione corrispondente al cursore del mouse
        p = New Point(e.X, e.Y)
        tp = CType(sender, TreeView).PointToClient(p)
        mDropp = CType(sender, TreeView).GetNodeAt(tp)
        If Not mDropp Is Nothing Then
            TVIndice.SelectedNode = mDropp
        End If
    End Sub

    Private Sub TVIndice_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TVIndice.DragDrop
        Dim GbCopinode As TreeNode = Nothing
        Dim MyTreeView As TreeView = CType(sender, TreeView)

        ' flcopyMul is True for the drop unless Shift is held, and is reset to False at exitsub.
        flcopyMul = True

        If My.Computer.Keyboard.ShiftKeyDown = True Then
            flcopyMul = False
        End If
        ' A drop from TVArchivio onto empty space is accepted only when OperaBS holds exactly one
        ' record; the tree root is then the target Opera. Otherwise the method exits before the
        ' cleanup at exitsub.
        If mDropp Is Nothing And mDragg.TreeView.Name = "TVArchivio" Then
            If OperaBS.Count = 1 Then
                NodX_OP = TVIndice.Nodes(0)
            Else
                MsgBox("Nessun Corpo d'Opera scelto!", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        ' Climbs from the drop node to its Opera ancestor by level: Subsistemi is one step up,
        ' Componenti two, Schede three. Any other tag leaves NodX_OP as it was.
        If Not mDropp Is Nothing And mDragg.TreeView.Name = "TVArchivio" Then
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
        End If

        'Verifica sorgente di provenienza
        Select Case mDragg.TreeView.Name
            ' Inserts the archive node into the index, reading through aconn with GbCopyNode as
            ' the source.
            Case "TVArchivio"
                'Aggiunge una Opera da Archivio se era rimasta orfana
                GbNodeArc = mDragg
                GbNodePro = mDropp
                CopyConn = aconn
                GbCopyNode = GbNodeArc
                InserisciNuovoElementoTVIndice("Archivio")
                GoTo exitsub

            ' flAnRp is cleared around the copy so CopiaBottone skips the Tab_Con_RP and
            ' Tab_Con_AN copy, and is set back to True afterwards.
            Case "TVCompoI"
                'Trascinamento da archivio dei Bottoni e dei Requisiti sugli elmenti dell'Indice
                'aggiorna il tab Des_componenti e Tab_Bottoni con le informazino del comp o scheda
                CopyConn = pconn
                GbNodePro = mDropp
                GbNodeBottone = mDragg
                flAnRp = False
                Select Case GbNodeBottone.Tag
                    Case "CTitoli"
                        'Requisiti
                        CopiaRequisito()

                    Case "STitoli"
                        'Bottoni
                        CopiaBottone()

                End Select
                flAnRp = True
                GoTo exitsub

            ' Same tag means the same level, so a Schede node dropped on any other Schede node is
            ' also refused. This exit skips the cleanup and refresh at exitsub.
            Case "TVIndice"
                'Non accetta trascinamento su se stesso
                If mDropp Is Nothing OrElse mDragg.Tag = mDropp.Tag Then Exit Sub

                'Aggiunge un elemento da un area dello stesso Indice alla stessa area
                'Ctrl e trascino <copia> in un area
                'Shift e trascino <copia> scheda in un nuovo Componente

                If My.Computer.Keyboard.CtrlKeyDown Then
                    CopyConn = pconn
                    GbNodePro = mDropp
                    GbCopyNode = mDragg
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
                    InserisciNuovoElementoTVIndice("Indice")
                ElseIf My.Computer.Keyboard.ShiftKeyDown Then
                    If Not mDropp Is Nothing Then
                        ' Only a Schede dropped on a Componenti is handled. Here GbNodePro is the
                        ' dragged node and the target is passed as the argument, the reverse of
                        ' the other branches.
                        If mDragg.Tag = "Schede" And mDropp.Tag = "Componenti" Then
                            GbNodePro = mDragg
                            GbCopinode = mDropp
                            CopiaSchedaProgetto(GbCopinode)
                        End If
                    End If
                End If
        End Select
' Every branch that reaches here clears the shared copy state, reselects the dragged node (still
' set, since DoDragDrop has not yet returned), and reloads the database.
exitsub:
        GbCopinode = Nothing
        CopyConn = Nothing : GbCopyNode = Nothing
        flcopyMul = False
        mDragg.EnsureVisible()
        MyTreeView.SelectedNode = mDragg
        AggiornaDataBase()
        ApriDatabase()

    End Sub

    ''' <summary>
    ''' The selected node is painted light blue whether or not the tree has focus; the others in
    ''' their own back colour (the search's yellow) where they have one.
    ''' </summary>
    Private Sub TVIndice_DrawNode(sender As Object, e As DrawTreeNodeEventArgs) Handles TVIndice.DrawNode

        If (e.State And TreeNodeStates.Selected) <> 0 Then
            e.Graphics.FillRectangle(Brushes.LightBlue, e.Bounds)
            ' Nodes without their own NodeFont are drawn in the tree's font.
            TextRenderer.DrawText(e.Graphics, e.Node.Text, If(e.Node.NodeFont, TVIndice.Font), e.Bounds, Color.Black, Color.Empty, TextFormatFlags.VerticalCenter)
        Else
            Using sfondo As New SolidBrush(If(e.Node.BackColor.IsEmpty, SystemColors.Window, e.Node.BackColor))
                e.Graphics.FillRectangle(sfondo, e.Bounds)
            End Using
            TextRenderer.DrawText(e.Graphics, e.Node.Text, If(e.Node.NodeFont, TVIndice.Font), e.Bounds, SystemColors.WindowText, Color.Empty, TextFormatFlags.VerticalCenter)
        End If

    End Sub

    ''' <summary>
    ''' Each rich text box forwards its mouse down, with itself as the target, to the shared
    ''' myRTBcmenu, which gets the event to decide what to show.
    ''' </summary>
    Private Sub RTBBot1Des_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBBot1Des.MouseDown
        myRTBcmenu.Display(RTBBot1Des, e)
    End Sub

    Private Sub RTBBot2Luogo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBBot2Luogo.MouseDown
        myRTBcmenu.Display(RTBBot2Luogo, e)

    End Sub

    Private Sub RTBBot2Pro_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBBot2Pro.MouseDown
        myRTBcmenu.Display(RTBBot2Pro, e)

    End Sub

    Private Sub RTBBot3Des_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBBot3Des.MouseDown
        myRTBcmenu.Display(RTBBot3Des, e)

    End Sub

    Private Sub RTBBot4Liv_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBBot4Liv.MouseDown
        myRTBcmenu.Display(RTBBot4Liv, e)
    End Sub

    Private Sub RTBBot4Norm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBBot4Norm.MouseDown
        myRTBcmenu.Display(RTBBot4Norm, e)

    End Sub

    Private Sub RTBBot4Prest_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBBot4Prest.MouseDown
        myRTBcmenu.Display(RTBBot4Prest, e)

    End Sub

    Private Sub RTBBot5Des_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBBot5Des.MouseDown
        myRTBcmenu.Display(RTBBot5Des, e)
    End Sub

    Private Sub RTBOperaDes_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBOperaDes.MouseDown
        myRTBcmenu.Display(RTBOperaDes, e)
    End Sub

    Private Sub RTBSchedeDes_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBSchedeDes.MouseDown
        myRTBcmenu.Display(RTBSchedeDes, e)

    End Sub

    Private Sub RTBSchedeUso_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBSchedeUso.MouseDown
        myRTBcmenu.Display(RTBSchedeUso, e)

    End Sub

End Class


''' <summary>
''' Paths are kept in m_sFiles from slot 1, most recent first, and slot 0 is unused. FileCount
''' counts the slots in use and MaxFileCount is the array's upper bound.
''' </summary>
Public Class IniMRUFileList
    ' Generic class that can be used to save and
    ' read Most Recently Used lists (list of file paths
    ' in recentversed order).

    Private m_lMaxCount As Long
    Private m_lFileCount As Long
    Private m_sFiles() As String

    ''' <summary>
    ''' ReDim to upper bound n gives slots 0 to n, so slot n is usable. The array stays unallocated
    ''' until this setter runs with a new value, and Load changes m_lMaxCount without resizing it.
    ''' </summary>
    Public Property MaxFileCount() As Long
        Get
            MaxFileCount = m_lMaxCount
        End Get
        Set(ByVal lMaxCount As Long)
            If m_lMaxCount <> lMaxCount Then
                ReDim Preserve m_sFiles(lMaxCount)
                m_lMaxCount = lMaxCount
            End If
        End Set
    End Property
    ''' <summary>
    ''' The count is stored unchecked against MaxFileCount or the array size.
    ''' </summary>
    Public Property FileCount() As Long
        Get
            FileCount = m_lFileCount
        End Get
        Set(ByVal lFileCount As Long)
            m_lFileCount = lFileCount
        End Set
    End Property
    Default Public Property file(ByVal iIndex As Long) As String
        Get
            file = m_sFiles(iIndex)
        End Get
        Set(ByVal sFileName As String)
            m_sFiles(iIndex) = sFileName
        End Set
    End Property
    ''' <summary>
    ''' A slot counts as filled when its string is not empty.
    ''' </summary>
    Public Property FileExists(ByVal iIndex As Long) As Boolean
        Get
            FileExists = (m_sFiles(iIndex) <> "")
        End Get

        Set(ByVal bExists As Boolean)
            bExists = (m_sFiles(iIndex) <> "")
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the full stored path. The setter scans backslashes from the end, keeping
    ''' in lTempMax the leftmost one whose tail is at most 32 characters. For
    ''' C:\Progetti\Manutenzione\Edificio\scheda.mdb (44 characters) the kept backslash is at 12,
    ''' giving C:\...\Manutenzione\Edificio\scheda.mdb, which is left in sNewCaption as &amp;1)
    ''' plus that text for index 1.
    ''' </summary>
    Public Property MenuCaption(ByVal iIndex As Long) As String
        Get
            MenuCaption = m_sFiles(iIndex)
        End Get
        Set(ByVal sNewCaption As String)
            Dim lLen As Long
            Dim sCaption As String
            Dim lTemp As Long
            Dim lTempMax As Long

            sCaption = m_sFiles(iIndex)
            lLen = Len(m_sFiles(iIndex))
            If lLen > 32 Then
                ' Too long to fit in menu; shorten
                For lTemp = lLen To 1 Step -1
                    If Mid(m_sFiles(iIndex), lTemp, 1) = "\" Then
                        ' Found a backslash. Everything from here
                        ' to the end of the string has to fit
                        ' into the menu (about 32 characters).
                        ' Check the length:
                        If (lLen - lTemp) > 32 Then
                            ' Still too long to fit into the menu
                            If lTempMax = 0 Then
                                ' Only found one backslash. This must
                                ' be the drive spec and first backslash
                                ' (e.g. c:\) Take the whole rest of the
                                ' string:
                                sCaption = Left(m_sFiles(iIndex), 3) _
                                & "..." & Mid(m_sFiles(iIndex), _
                                lTemp)
                            Else
                                sCaption = Left(m_sFiles(iIndex), 3) _
                                & "..." & Mid(m_sFiles(iIndex), _
                                lTempMax)
                            End If
                        Else
                            ' This is already short enough to fit:
                            lTempMax = lTemp
                        End If
                    End If
                Next lTemp
            End If

            sNewCaption = "&" & iIndex & ")  " & sCaption
        End Set
    End Property
    ''' <summary>
    ''' Only files that EsisteFile accepts are added. The duplicate search ignores case. A new path
    ''' grows the count up to MaxFileCount, and once the list is full the last entry is pushed out,
    ''' e.g. A,B,C plus D with a maximum of 3 gives D,A,B. An existing path moves to the top and
    ''' only the entries above it shift down, e.g. adding B to A,B,C gives B,A,C.
    ''' </summary>
    Public Sub AddFile(ByVal sfileName As String)
        Dim lTemp As Long
        Dim lFound As Long
        Dim lStartPosn As Long

        If EsisteFile(sfileName) Then
            ' Check the file exists
            For lTemp = 1 To m_lFileCount
                If UCase(m_sFiles(lTemp)) = UCase(sfileName) Then
                    ' Dont want to add duplicates; it just messes up
                    ' the list
                    lFound = lTemp
                    Exit For
                End If
            Next lTemp
            If lFound = 0 Then
                ' File is not already in the list; add it to
                ' the top of the list
                ' (unshift the list, basically).
                If m_lFileCount < MaxFileCount Then
                    ' List is expanding
                    m_lFileCount = m_lFileCount + 1
                End If
                lStartPosn = m_lFileCount
            Else
                ' File is in the list; move it to the top
                ' (shunt the list down to it's current posn,
                ' then put this one at the top).
                lStartPosn = lFound
            End If
            For lTemp = lStartPosn - 1 To 1 Step -1
                m_sFiles(lTemp + 1) = m_sFiles(lTemp)
            Next lTemp
            m_sFiles(1) = sfileName
        End If
    End Sub
    ''' <summary>
    ''' Writes MaxCount, Count and one nomefileN key per entry from 1 up. On an error it jumps to
    ''' the label and returns False.
    ''' </summary>
    Public Function Save() As Boolean
        On Error GoTo Save_error
        Dim lTemp As Long

        ScriveFileIni("MaxCount", MaxFileCount)
        ScriveFileIni("Count", m_lFileCount)

        For lTemp = 1 To m_lFileCount
            ScriveFileIni("nomefile" & lTemp, m_sFiles(lTemp))
        Next lTemp
        Save = True

        Exit Function
Save_error:
    End Function
    ''' <summary>
    ''' Entries that Dir no longer finds are skipped and the rest are packed down, e.g. Count 3 with
    ''' the second path gone leaves the first and third in slots 1 and 2 and a count of 2. Errors
    ''' return False.
    ''' </summary>
    Public Function Load() As Boolean 'Di default è tutto a 0
        Dim lTemp As Long
        Dim lLevel As Long
        Dim sTempFile As String

        On Error GoTo Load_error

        m_lMaxCount = LeggeFileIni("MaxCount")

        m_lFileCount = LeggeFileIni("Count")

        For lTemp = 1 To m_lFileCount
            sTempFile = LeggeFileIni("nomefile" & lTemp)

            ' Check it could still be found (we'll do the
            ' actual processing to put it in the list)
            If Dir(sTempFile, vbNormal) <> "" Then
                lLevel = lLevel + 1

                m_sFiles(lLevel) = sTempFile

            End If
        Next lTemp

        ' Update the file count
        m_lFileCount = lLevel

        Load = True

        Exit Function

Load_error:
    End Function

    ''' <summary>
    ''' Removes slot 1, the most recent entry, by moving every slot up one and clearing the last;
    ''' the count is decremented without a lower bound.
    ''' </summary>
    Public Sub DelFile()
        Dim lTemp As Long

        m_lFileCount = m_lFileCount - 1
        ' Move all the list levels down a notch
        For lTemp = 1 To m_lMaxCount - 1
            m_sFiles(lTemp) = m_sFiles(lTemp + 1)
        Next lTemp
        ' Clear the last spot
        m_sFiles(m_lMaxCount) = Nothing
    End Sub

End Class
