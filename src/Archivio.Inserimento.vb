' Links requirement ("RP") and anomaly ("AN") records to the selected button node, and copies
' archive tree nodes into the tree rooted at NodX_OP. Each fill routine reads candidate rows
' through aconn and checks its link table (Tab_Con_RP or Tab_Con_AN): linked rows go into a
' ListView and unlinked rows into a ComboBox bound to a dictionary. Picking a combo entry writes a
' link and refills, the delete buttons remove a link and refill, and leaving the requirement list
' saves each checkbox into fl_stampa. Node copying walks the subsystem, component and sheet levels
' by node Tag, adding missing rows and mirroring them as tree nodes. All routines share form-level
' state such as NodeBotClick, GbNodeArc, GbCopyNode, CopyConn, MyConn and the id_* fields.
Imports System.Data.OleDb
Partial Public Class Archivio
    Inherits System.Windows.Forms.Form

    'comodato Sub
    'comodato Compo
    'comodato Sche
    'comodato Ricambi

    Private Sub BTN5An_Click(sender As Object, e As EventArgs) Handles BTN5An.Click
        Dim MyFrmControlli As New frmControlli
        ' ShowDialog is modal, so MyConn points at aconn exactly while the dialog is open and goes
        ' back to pconn once it closes.
        MyConn = aconn
        MyFrmControlli.ShowDialog()
        MyFrmControlli.WindowState = FormWindowState.Normal
        MyConn = pconn
    End Sub

    Private Sub BTN5Ditte_Click(sender As Object, e As EventArgs) Handles BTN5Ditte.Click
        Dim MyFrmDitte As New frmDitte
        ' Same connection swap as the previous handler: aconn for the dialog's lifetime, then
        ' pconn again.
        MyConn = aconn
        MyFrmDitte.ShowDialog()
        MyFrmDitte.WindowState = FormWindowState.Normal
        MyConn = pconn
    End Sub
    ''' <summary>
    ''' Rebuilds both requirement controls for the button in NodeBotClick. The candidate descriptors
    ''' belong to the parent of GbNodeArc. Val returns 0 for a non-numeric node Name, so the queries
    ''' then match id 0.
    ''' </summary>
    Private Sub RiempiComboBox6Req()
        Dim nbot = Val(NodeBotClick.Name)
        Dim nparent As Double = Val(GbNodeArc.Parent.Name)
        With ListView6Req
            .SuspendLayout()
            .LargeImageList = CurrentImmageList
            .SmallImageList = CurrentImmageList
            .Clear()
            .View = View.List
            .CheckBoxes = True
            .Sorting = SortOrder.Ascending
            .ResumeLayout()
        End With
        ' IDComponente is compared as quoted text here, while the link-table query below compares
        ' numbers.
        Dim mysql As String = "select * from Des_componenti where bottone = 'bot4' and IDComponente = '" & nparent & "' order by titolo"
        Dim cmd As OleDbCommand = New OleDbCommand(mysql, aconn)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        Dim dictionary As New Dictionary(Of String, String)
        With dr
            If .HasRows Then
                Do While .Read()
                    ' For each candidate descriptor, this looks for link rows that tie it to the
                    ' current button through its PrimaryKey.
                    Dim mysql1 As String = "select * from Tab_Con_RP where IDTabBot = " & nbot & " and KeyID = " & dr("PrimaryKey")
                    Dim cmd1 As OleDbCommand = New OleDbCommand(mysql1, aconn)
                    Dim dr1 As OleDbDataReader = cmd1.ExecuteReader()
                    If dr1.HasRows Then
                        ListView6Req.SuspendLayout()
                        While dr1.Read()
                            ' The item key is PrimaryKey, which lets BTN6DelReq_Click and
                            ' ListView6Req_LostFocus read it back from the item's Name. Each
                            ' matching link row adds its own item, so two link rows for one
                            ' descriptor give two entries.
                            Dim nitem As ListViewItem = ListView6Req.Items.Add(dr("PrimaryKey"), dr("Titolo").ToString, 9) 'index con check positive
                            ' The stored print flag becomes the checkbox state, and
                            ' ListView6Req_LostFocus writes it back.
                            If dr1("fl_stampa") = True Then
                                nitem.Checked = True
                            End If
                        End While
                        ListView6Req.ResumeLayout()
                        dr1.Close()
                    Else
                        dr1.Close()
                        ' Unlinked descriptors become combo choices. Dictionary.Add throws on a
                        ' repeated key, so PrimaryKey must be unique within the result.
                        dictionary.Add(dr("PrimaryKey").ToString, dr("Titolo").ToString)
                    End If
                Loop
            End If
        End With
        ' The blank entry keeps the binding non-empty so SelectedIndex = 0 is valid. The
        ' SelectionChangeCommitted handlers ignore an empty value.
        If dictionary.Count = 0 Then dictionary.Add("", "")
        With ComboBox6Req
            .DataSource = New BindingSource(dictionary, Nothing)
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .SelectedIndex = 0
            ' Clearing Text after selecting index 0 leaves the combo showing nothing until the
            ' user picks an entry.
            .Text = ""
        End With
        dr.Close()
    End Sub
    ''' <summary>
    ''' Works like RiempiComboBox6Req, but the candidates are 'B_anom' rows of Tab_Bottoni under
    ''' GbNodeArc itself, keyed by IDTabBot. The links come from Tab_Con_AN, and the list has no
    ''' checkboxes.
    ''' </summary>
    Private Sub RiempiComboBox6AN()
        Dim nbot = Val(NodeBotClick.Name)
        Dim nparent As Double = Val(GbNodeArc.Name)
        With ListView6An
            .LargeImageList = CurrentImmageList
            .SmallImageList = CurrentImmageList
            .Clear()
            .View = View.List
            .Sorting = SortOrder.Ascending
        End With
        Dim mysql As String = "select * from Tab_Bottoni where IDBottoni = 'B_anom' and IDSchede = " & nparent & " order by titolo"
        Dim cmd As OleDbCommand = New OleDbCommand(mysql, aconn)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        Dim dictionary As New Dictionary(Of String, String)
        With dr
            If .HasRows Then
                Do While .Read()
                    Dim mysql1 As String = "select * from Tab_Con_AN where IDTabBot = " & nbot & " and KeyID = " & dr("IDTabBot")
                    Dim cmd1 As OleDbCommand = New OleDbCommand(mysql1, aconn)
                    Dim dr1 As OleDbDataReader = cmd1.ExecuteReader()
                    If dr1.HasRows Then
                        While dr1.Read()
                            ' Keyed by IDTabBot so BTN6DelAn_Click can read the link key back from
                            ' the item's Name.
                            ListView6An.Items.Add(dr("IDTabBot"), dr("Titolo").ToString, 11)
                        End While
                        dr1.Close()
                    Else
                        dr1.Close()
                        dictionary.Add(dr("IDTabBot").ToString, dr("Titolo").ToString)
                    End If
                Loop
            End If
        End With
        If dictionary.Count = 0 Then dictionary.Add("", "")
        With ComboBox6An
            .DataSource = New BindingSource(dictionary, Nothing)
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .SelectedIndex = 0
            .Text = ""
        End With
        dr.Close()
    End Sub

    ''' <summary>
    ''' Stores a link for the chosen requirement and refills. RiempiComboBox6Req clears
    ''' ListView6Req, so the item added first is replaced by what the database then returns, and the
    ''' chosen entry leaves the combo.
    ''' </summary>
    Private Sub ComboBox6Req_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox6Req.SelectionChangeCommitted
        Dim nbot As Double = Val(NodeBotClick.Name)
        With ComboBox6Req
            If .Items.Count <> 0 AndAlso CStr(.SelectedValue) <> "" Then
                ListView6Req.Items.Add(nbot.ToString, .SelectedItem.value, 11)
                ' CopyConn is set to aconn only for the AddInTargetTabANRP call and is cleared
                ' afterwards. The final False argument is passed unchanged.
                CopyConn = aconn
                AddInTargetTabANRP(nbot, "Tab_Con_RP", Val(.SelectedValue), False)
                CopyConn = Nothing
            End If
        End With
        RiempiComboBox6Req()
    End Sub

    ''' <summary>
    ''' Same flow as the requirement handler, using Tab_Con_AN and RiempiComboBox6AN.
    ''' </summary>
    Private Sub ComboBox6An_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox6An.SelectionChangeCommitted
        Dim nbot As Double = Val(NodeBotClick.Name)
        With ComboBox6An
            If .Items.Count <> 0 AndAlso CStr(.SelectedValue) <> "" Then
                ListView6An.Items.Add(nbot.ToString, .SelectedItem.value, 11)
                CopyConn = aconn
                AddInTargetTabANRP(nbot, "Tab_Con_AN", Val(.SelectedValue), False)
                CopyConn = Nothing
            End If
        End With
        RiempiComboBox6AN()

    End Sub

    ''' <summary>
    ''' The selected item's Name holds the descriptor key set during the fill. The select statement
    ''' identifies the link rows RemovedaTabCon_ANRP works on, and the refill moves the record back
    ''' into the combo.
    ''' </summary>
    Private Sub BTN6DelReq_Click(sender As Object, e As EventArgs) Handles BTN6DelReq.Click
        Dim nbot As Double = Val(NodeBotClick.Name)
        If ListView6Req.SelectedItems.Count = 0 Then Exit Sub
        Dim nkey As Integer = Val(ListView6Req.SelectedItems(0).Name)
        Dim mysql As String = "select * from Tab_Con_RP where IDTabBot = " & nbot & "and KeyID = " & nkey
        RemovedaTabCon_ANRP(mysql)
        RiempiComboBox6Req()
    End Sub

    ''' <summary>
    ''' Same removal flow as the requirement side, but against Tab_Con_AN with the item key taken
    ''' from IDTabBot.
    ''' </summary>
    Private Sub BTN6DelAn_Click(sender As Object, e As EventArgs) Handles BTN6DelAn.Click
        Dim nbot As Double = Val(NodeBotClick.Name)
        If ListView6An.SelectedItems.Count = 0 Then Exit Sub
        Dim nkey As Integer = Val(ListView6An.SelectedItems(0).Name)
        Dim mysql As String = "select * from Tab_Con_AN where IDTabBot = " & nbot & "and KeyID = " & nkey
        RemovedaTabCon_ANRP(mysql)
        RiempiComboBox6AN()
    End Sub
    ''' <summary>
    ''' Saves every item's checkbox when the list loses focus, not just the changed ones. Each item
    ''' costs one select and one update, so three items mean three round trips.
    ''' </summary>
    Private Sub ListView6Req_LostFocus(sender As Object, e As EventArgs) Handles ListView6Req.LostFocus
        Dim nitem As Integer = ListView6Req.Items.Count
        If nitem = 0 Then Exit Sub
        Dim nbot As Double = Val(NodeBotClick.Name)
        For i As Integer = 0 To nitem - 1
            Dim nkey As Integer = Val(ListView6Req.Items(i).Name)
            Dim flch As Boolean = ListView6Req.Items(i).Checked
            Dim mysql As String = "select * from Tab_Con_RP where IDTabBot = " & nbot & "and KeyID = " & nkey
            ChangeChechReq(mysql, flch)
        Next
    End Sub
    ''' <summary>
    ''' Loads the rows matched by checksql, sets fl_stampa on every row, and writes them back. The
    ''' OleDbCommandBuilder derives the UPDATE from the select, so the selected table needs a
    ''' primary key for Update to work. Any exception is caught and dropped; the dispose calls run
    ''' only when the update succeeds.
    ''' </summary>
    Private Sub ChangeChechReq(ByVal checksql As String, ByVal myFl As Boolean)
        Dim SQLdaREQ As New OleDbDataAdapter(checksql, aconn)
        Dim SQLCBReq As New OleDbCommandBuilder(SQLdaREQ)
        Dim SQLDTReq As New DataTable
        Dim dataSource As New BindingSource()
        SQLdaREQ.Fill(SQLDTReq)
        dataSource.DataSource = SQLDTReq
        For Each row In SQLDTReq.Rows
            row("fl_stampa") = myFl
        Next
        Try
            Me.Validate()
            dataSource.EndEdit()
            SQLdaREQ.Update(SQLDTReq)
            SQLdaREQ.Dispose()
            SQLCBReq.Dispose()
            SQLDTReq.Dispose()
            dataSource.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reformats the typed amount with the current culture, for example 1234.5 becomes "1,234.50"
    ''' where comma groups thousands. Text that does not convert throws, the exception is caught,
    ''' and the text stays as typed.
    ''' </summary>
    Private Sub TBBot5Euro_LostFocus(sender As Object, e As EventArgs) Handles TBBot5Euro.LostFocus
        Try
            Dim price As Single = Convert.ToSingle(TBBot5Euro.Text)
            TBBot5Euro.Text = price.ToString("##,##0.00")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies the node chosen by sender into the tree under NodX_OP, creating missing subsystem,
    ''' component and sheet rows level by level. "Archivio" with fl_addsub uses NodX_OP itself,
    ''' "Indice" uses GbCopyNode, and anything else uses GbNodeArc. A False result from
    ''' AddSubsistema, AddCompo or AddScheda is handled as "already present", and the matching
    ''' existing node is looked up by key instead.
    ''' </summary>
    Private Sub InserisciNuovoElementoTVArchivio(ByVal sender As String) 'Inserisci nuovo elemento al TVIndici
        'sender viene valorizzato quando si richiama Inserisci da Arhivio o da Inserisci, quando è selezionata l'opzione multipla
        Dim NodParent As TreeNode = Nothing
        Dim NodChield As TreeNode = Nothing
        Dim CatenaNode As TreeNode = Nothing
        Dim NodeFather As TreeNode

        ' NodX_OP is the target root; its Name supplies the numeric id passed to AddSubsistema.
        If NodX_OP Is Nothing Then
            MsgBox("Nessun Corpo d'Opera scelto!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim numOp As Integer = Val(NodX_OP.Name)
        NodeFather = GbNodeArc
        Select Case sender
            Case "Archivio"
                If fl_addsub = True Then NodeFather = NodX_OP
            Case "Indice"
                NodeFather = GbCopyNode 'cliccato con il tasto dx sul TVIndici
        End Select
        ' The source is the archive root, so a placeholder subsystem is created rather than a
        ' copy, with an empty description.
        If NodeFather.Tag = "Archivio" Then
            id_subsistema = "- Nuovo Sub Sistema -"
            descrizione_sub_arc = ""

            ' A True result from ControlloChiave stops the insert with the 20-element message
            ' before anything is added.
            If ControlloChiave(TVArchivio) = True Then
                MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                Exit Sub
            End If
            If AddSubsistema(numOp, id_subsistema) = True Then
                ' The key is the id read from id_idsubsistema after AddSubsistema plus " IDSub".
                ' getNodeByVal finds existing nodes by this same pattern, for example 42 gives "42
                ' IDSub".
                NodParent = NodX_OP.Nodes.Add(id_idsubsistema & " IDSub", id_subsistema, 3, 3)
                NodParent.Tag = "Subsistemi"
                NodX_OP.Expand()
            Else
                If flcopyMul = False Then 'se la copia è multipla non messaggio
                    NodParent = getNodeByVal(NodX_OP, id_idsubsistema & " IDSub")
                    MsgBox("Subsistema già inserito", MsgBoxStyle.Information)
                End If
            End If
            ' In multiple-copy mode the components are copied by AddCompoMul, and the duplicate
            ' message is suppressed.
            If flcopyMul = True Then 'se la copia è multipla 
                AddCompoMul(NodParent, id_subsistema)
            End If
        ElseIf NodeFather.Tag = "Subsistemi" Then
            CatenaNode = NodeFather
            id_subsistema = NodeFather.Text
            If fl_addcompo = True Then
                id_compo = "- Nuovo Componente -"
                id_idmodello = 8
            End If
            ' In a plain copy, the source subsystem's description is read through its id in
            ' GbCopyNode, into descrizione_sub_arc.
            If fl_addsub = False And fl_addcompo = False Then
                id_idsubsistema_arc = Val(GbCopyNode.Name)
                Dim mysql As String = "select * from Subsistemi where IDSubsistema = " & id_idsubsistema_arc & ""
                descrizione_sub_arc = AssegnaCampoArc(mysql, "descrizione")
            End If
            If ControlloChiave(TVArchivio) = True Then
                MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                Exit Sub
            End If
            If AddSubsistema(numOp, id_subsistema) = True Then
                NodParent = NodX_OP.Nodes.Add(id_idsubsistema & " IDSub", CatenaNode.Text, 3, 3)
                NodParent.Tag = "Subsistemi"
                NodX_OP.Expand()
            ElseIf fl_addcompo = False Then
                NodParent = getNodeByVal(NodX_OP, id_idsubsistema & " IDSub")
                MsgBox("Subsistema già inserito", MsgBoxStyle.Information)
            Else
                NodParent = getNodeByVal(NodX_OP, id_idsubsistema & " IDSub")
            End If
            If flcopyMul = False Then 'se la copia è multipla non messaggio
                If AddCompo(id_idsubsistema, id_compo) = True Then
                    NodChield = NodParent.Nodes.Add(id_idcompo & " IDComp", id_compo, 4, 4)
                    NodChield.Tag = "Componenti"
                    NodeFather.Expand()
                Else
                    MsgBox("Componente già inserito", MsgBoxStyle.Information)
                End If
            Else 'se la copia è multipla 
                AddCompoMul(NodParent, id_idsubsistema)
            End If
            ' Resetting the flag makes the next call a plain copy unless a caller sets it again.
            fl_addcompo = False
        ElseIf NodeFather.Tag = "Componenti" Then
            CatenaNode = NodeFather.Parent
            NodChield = NodeFather
            id_subsistema = CatenaNode.Text
            id_compo = NodChield.Text
            id_idmodello = AssegnaIDModello(id_compo)
            If fl_addscheda = True Then id_scheda = "- Nuova Scheda -"
            ' The source subsystem and component descriptions are read through GbCopyNode and its
            ' parent before the inserts that follow.
            If fl_addcompo = False And fl_addscheda = False Then
                id_idsubsistema_arc = Val(GbCopyNode.Parent.Name)
                id_idcompo_arc = Val(GbCopyNode.Name)
                Dim mysql As String = "select * from Subsistemi where IDSubsistema = " & id_idsubsistema_arc & ""
                descrizione_sub_arc = AssegnaCampoArc(mysql, "descrizione")
                Dim mysqlC As String = "select * from Componenti where IDComponente= " & id_idcompo_arc & ""
                descrizione_compo_arc = AssegnaCampoArc(mysqlC, "descrizione")
            End If
            If ControlloChiave(TVArchivio) = True Then
                MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                Exit Sub
            End If
            If AddSubsistema(numOp, id_subsistema) = True Then
                NodParent = NodX_OP.Nodes.Add(id_idsubsistema & " IDSub", CatenaNode.Text, 3, 3)
                NodParent.Tag = "Subsistemi"
            Else
                NodParent = getNodeByVal(NodX_OP, id_idsubsistema & " IDSub")
            End If
            If ControlloChiave(TVArchivio) = True Then
                MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                Exit Sub
            End If
            If AddCompo(id_idsubsistema, id_compo) = True Then
                ' NodChield still refers to the source component here, so its text becomes the new
                ' node's text before the variable is reassigned.
                NodChield = NodParent.Nodes.Add(id_idcompo & " IDComp", NodChield.Text, 4, 4)
                NodChield.Tag = "Componenti"
                NodParent.Expand()
            ElseIf fl_addscheda = False Then
                NodChield = getNodeByVal(NodParent, id_idcompo & " IDComp")
                MsgBox("Componente già inserito", MsgBoxStyle.Information)
            Else
                NodChield = getNodeByVal(NodParent, id_idcompo & " IDComp")
            End If
            If ControlloChiave(TVArchivio) = True Then
                MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                Exit Sub
            End If
            ' A single sheet starts with an empty description. In multiple mode, AddSchedaMul
            ' copies the sheets under the component.
            If flcopyMul = False Then
                descrizione_sche_arc = ""
                If AddScheda(id_scheda) = True Then
                    Dim NodSon As TreeNode = NodChield.Nodes.Add(id_idscheda & " IDSche", id_scheda, 5, 5)
                    NodSon.Tag = "Schede"
                    NodChield.Expand()
                Else
                    MsgBox("Scheda già inserita", MsgBoxStyle.Information)
                End If
            Else
                AddSchedaMul(NodChield)
            End If
            fl_addscheda = False
        ElseIf NodeFather.Tag = "Schede" Then
            CatenaNode = NodeFather.Parent.Parent
            NodParent = NodeFather.Parent
            NodChield = NodeFather
            id_subsistema = CatenaNode.Text
            id_compo = NodParent.Text
            id_scheda = NodChield.Text
            id_idmodello = AssegnaIDModello(id_compo)
            ' In a copy, the source sheet's description, image and usocorretto fields are stored
            ' in the *_arc fields before the inserts below.
            If fl_addscheda = False Then
                id_idsubsistema_arc = Val(GbCopyNode.Parent.Parent.Name)
                id_idcompo_arc = Val(GbCopyNode.Parent.Name)
                id_idscheda_arc = Val(GbCopyNode.Name)
                Dim mysql As String = "select * from Subsistemi where IDSubsistema = " & id_idsubsistema_arc & ""
                descrizione_sub_arc = AssegnaCampoArc(mysql, "descrizione")
                Dim mysqlC As String = "select * from Componenti where IDComponente= " & id_idcompo_arc & ""
                descrizione_compo_arc = AssegnaCampoArc(mysqlC, "descrizione")
                Dim mysqlSche As String = "select * from Schede where IDSchede = " & id_idscheda_arc & ""
                descrizione_sche_arc = AssegnaCampoArc(mysqlSche, "descrizione")
                immagine_sche_arc = AssegnaCampoArc(mysqlSche, "immagine")
                usocorretto_sche_arc = AssegnaCampoArc(mysqlSche, "usocorretto")
            End If
            If ControlloChiave(TVArchivio) = True Then
                MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                Exit Sub
            End If
            If AddSubsistema(numOp, id_subsistema) = True Then
                NodParent = NodX_OP.Nodes.Add(id_idsubsistema & " IDSub", CatenaNode.Text, 3, 3)
                NodParent.Tag = "Subsistemi"
            Else
                NodParent = getNodeByVal(NodX_OP, id_idsubsistema & " IDSub")
            End If
            If ControlloChiave(TVArchivio) = True Then
                MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                Exit Sub
            End If
            If AddCompo(id_idsubsistema, id_compo) = True Then
                NodChield = NodParent.Nodes.Add(id_idcompo & " IDComp", NodChield.Text, 4, 4)
                NodChield.Tag = "Componenti"
                NodParent.Expand()
            Else
                NodChield = getNodeByVal(NodParent, id_idcompo & " IDComp")
            End If
            If ControlloChiave(TVArchivio) = True Then
                MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                Exit Sub
            End If
            If AddScheda(id_scheda) = True Then
                ' The new sheet node reuses the source sheet's text, keyed as id plus " IDSche".
                Dim NodSon As TreeNode = NodChield.Nodes.Add(id_idscheda & " IDSche", NodeFather.Text, 5, 5)
                NodSon.Tag = "Schede"
                NodChield.Expand()
            Else
                MsgBox("Scheda già inserita", MsgBoxStyle.Information)
            End If
        End If
        ' Reached only when no limit check exited early; the index table is updated and the
        ' database reopened.
        AggiornaDataBase() 'inserisci nella tab Indice
        ApriDatabase()
    End Sub
    ''' <summary>
    ''' Copies every leaf node gathered by CountCheckNodes from TVArchivio. For each leaf it points
    ''' GbNodeArc and GbCopyNode at it, sets CopyConn to aconn, and runs the Indice form's insert
    ''' with "Archivio". The leaves are handled one at a time, in list order.
    ''' </summary>
    Private Sub InserisciMultiplo()
        Dim leafNodes As New List(Of TreeNode)
        CountCheckNodes(TVArchivio, leafNodes)
        For Each leafnode In leafNodes
            GbNodeArc = leafnode
            CopyConn = aconn
            GbCopyNode = GbNodeArc
            Indice.InserisciNuovoElementoTVIndice("Archivio")
        Next
    End Sub

End Class
