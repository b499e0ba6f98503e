' Loads the index form and builds its tree of buildings, subsystems, components and schede. The
' load handler picks larger or smaller image lists from the ScaleForm result, hides every panel
' except the index tree, opens the database and fills the tree. Filling walks the rows of
' OperaTable, adding one root per building. Under each root it filters SubsisBS, CompoBS and
' SchedeBS by the parent's ID, so each level's filter must be set before its rows are read. Every
' added subsystem, component and scheda is followed by a ControlloChiave check, and a True result
' stops the filling.
Imports System.Data.OleDb

Partial Public Class Indice
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Private Sub Indice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()
        Dim obj As Object
        ' A ScaleForm result above 2 switches to 40x40 toolbar images with ImageList3 and
        ' ImageList4; otherwise ImageList1 and ImageList2 are used. CurrentImmageList must be set
        ' here, because both fill routines later assign it to the tree.
        If ScaleForm(Me) > 2 Then
            ToolStrip1.ImageScalingSize = New Size(40, 40)
            ToolStripCompoDown.ImageScalingSize = New Size(40, 40)
            ToolStripOperaDown.ImageScalingSize = New Size(40, 40)
            CurrentImmageList = ImageList3
            ' Only the form's direct child controls are visited, so buttons nested inside
            ' containers keep their image list. The assignment is late-bound through Object.
            For Each obj In Me.Controls
                If TypeOf (obj) Is Button Then
                    obj.imagelist = ImageList4
                End If
            Next
        Else
            CurrentImmageList = ImageList1
            For Each obj In Me.Controls
                If TypeOf (obj) Is Button Then
                    obj.imagelist = ImageList2
                End If
            Next
        End If
        TLPOpera.Visible = False
        TLPCompo.Visible = False
        TLPSchede.Visible = False
        TLPBot1.Visible = False
        TLPBot2.Visible = False
        TLPBot3.Visible = False
        TLPBot4.Visible = False
        TLPBot5.Visible = False
        TLPBot6.Visible = False
        SplitContCompo.Visible = False
        SplitContBottoni.Visible = False
        ' The form is half as wide as the MDI parent: a parent 1600 wide gives 800, and a splitter
        ' distance of 780. Panel2 stays collapsed until another view opens it.
        Width = CInt(MdiParent.Width / 2)
        With SplitContOpera
            .Dock = DockStyle.Fill
            .TabIndex = 1
            .SplitterWidth = 4
            .Orientation = Orientation.Vertical
            .Panel1.Controls.Add(TLPIndice)
            .SplitterDistance = Width - 20
            .Panel2Collapsed = True
        End With
        TLPIndice.Dock = DockStyle.Fill
        ScalaTabelle(Me, Me)
        ToolTipIndice.SetToolTip(BTN5Ditte, "Apri Ditte")
        ToolTipIndice.SetToolTip(BTNReq, "Apri Classe Requisiti")
        ToolTipIndice.SetToolTip(BTN5An, "Apri Controlli")
        Me.ResumeLayout()
        ' Layout is finished before the database is opened and the ID check runs. The tree is
        ' filled last.
        ApriDatabase()
        VerificaIDInserimento()
        RiempiTreeViewIndice()

    End Sub

    Private Sub RiempiTreeViewIndice()
        ''AGGIUNGO I FABBRICATI NEL TV ALLA LORO CREAZIONE 
        ''VADO A VEDERE CHI SONO I FABBRICATI INSERITI

        Dim tv As TreeView
        tv = TVIndice
        tv.SuspendLayout()
        tv.Dock = DockStyle.Fill
        tv.ImageList = CurrentImmageList
        tv.ImageIndex = 0
        tv.SelectedImageIndex = 1
        tv.AllowDrop = True
        tv.DrawMode = TreeViewDrawMode.OwnerDrawText
        tv.Nodes.Clear()
        tv.BeginUpdate()
        Dim indice As Integer
        Dim idopera As Integer


        ' When fl_Cds is set, the tree is filled from CDS instead. An empty OperaTable calls
        ' AddOpera rather than building roots.
        If fl_Cds = True Then
            InserisciInTVIndiceDaCDS()
        Else
            If OperaTable.Rows.Count = 0 Then
                AddOpera()
            Else
                For Each reader In OperaTable.Rows
                    idopera = reader.item("IDFabbricato")
                    ' SubsisBS must be filtered to this building before VisualizzaIndiceProgetto
                    ' runs, since that method iterates SubsisBS. The same filter is copied to the
                    ' table's default view.
                    SubsisBS.Filter = "idfabbricato = '" & idopera & "'"
                    SubsisBS.Sort = "IDInserimento"
                    SubsisTable.DefaultView.RowFilter = SubsisBS.Filter
                    indice = AddNodeI_Progetto(reader.item("IDFabbricato"), reader.item("IDOpera"))
                    VisualizzaIndiceProgetto(indice)

                Next
            End If
        End If
        tv.EndUpdate()
        tv.ExpandAll()
        ' Selecting the first root requires at least one root node after filling.
        tv.SelectedNode = tv.Nodes(0)
        tv.ResumeLayout()
        tv = Nothing

    End Sub

    ''' <summary>
    ''' Variant of the fill that adds a building only if it has subsystems with Vuoto=true.
    ''' </summary>
    Private Sub RiempiTreeViewIndiceStrutture()
        ''AGGIUNGO I FABBRICATI NEL TV ALLA LORO CREAZIONE 
        ''VADO A VEDERE CHI SONO I FABBRICATI INSERITI

        Me.SuspendLayout()
        Dim tv As TreeView
        tv = TVIndice
        tv.SuspendLayout()
        tv.Dock = DockStyle.Fill
        tv.StateImageList = CurrentImmageList
        tv.ImageList = CurrentImmageList
        tv.ImageIndex = 0
        tv.SelectedImageIndex = 1
        tv.AllowDrop = True
        tv.DrawMode = TreeViewDrawMode.OwnerDrawText
        tv.Nodes.Clear()
        tv.BeginUpdate()
        Dim indice As Integer
        Dim idopera As Integer

        If OperaTable.Rows.Count = 0 Then
            AddOpera()
        Else
            For Each reader In OperaTable.Rows
                idopera = reader.item("IDFabbricato")
                SubsisBS.Filter = "idfabbricato = '" & idopera & "' and Vuoto=true"
                SubsisBS.Sort = "IDInserimento"
                SubsisTable.DefaultView.RowFilter = SubsisBS.Filter
                ' Buildings with no matching subsystem get no root node.
                If SubsisBS.Count <> 0 Then
                    indice = AddNodeI_Progetto(reader.item("IDFabbricato"), reader.item("IDOpera"))
                    VisualizzaIndiceProgetto(indice)
                End If
            Next

        End If
        tv.EndUpdate()
        tv.ExpandAll()
        ' With no roots, the user is warned, flStrutture is set and the off-toggle handler is
        ' called directly, as if the button had been clicked.
        If tv.Nodes.Count = 0 Then
            MessageBox.Show("Il progetto non contiene elementi strutturali!", "MaintPro", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            flStrutture = True
            TSPStrutt_off_Click(TSPStrutt_off, New System.EventArgs)
        Else
            tv.SelectedNode = tv.Nodes(0)
        End If
        tv.ResumeLayout()

        tv = Nothing
        Me.ResumeLayout()
    End Sub

    Private Function AddNodeI_Progetto(ByVal id_op As Integer, ByVal op_des As String) As Integer
        Dim myindex As Integer
        ' Keys carry a level suffix, so equal numbers on different levels stay distinct: building
        ' 7 gets "7 IDOpera", while a subsystem 7 gets "7 IDSub".
        Dim id_op_rel As String = id_op & " IDOpera"

        Dim tv As TreeView
        tv = TVIndice

        With tv.Nodes
            Dim thisnode As TreeNode = TVIndice.Nodes.Add(id_op_rel, op_des, 1, 2)

            thisnode.Tag = "Opera"
            thisnode.Expand()
            ' The node's position among the roots is returned; VisualizzaIndiceProgetto uses it to
            ' find the parent node.
            myindex = thisnode.Index
        End With

        Return myindex
    End Function

    Private Sub VisualizzaIndiceProgetto(ByVal n_fab As Integer)
        ' Subsystems are read in IDInserimento order under the caller's filter, while the MDI
        ' progress bar shows a marquee.
        SubsisBS.MoveFirst()
        With MDIMaint.TSProgressBar
            .Style = ProgressBarStyle.Marquee
            .MarqueeAnimationSpeed = 30
            .Visible = True
        End With
        For Each reader In SubsisBS
            Dim id_ss_rel As String
            id_ss_rel = reader.item("IDSubsistema") & " IDSub"
            ''Qui si espande il singolo fabbricato (nodo)
            Dim cit As TreeNode
            cit = TVIndice.Nodes(n_fab).Nodes.Add(id_ss_rel, reader.item("nomesubsistema").ToString, 3, 3)
            cit.Tag = "Subsistemi"

            cit.Expand()

            ''Aggiunge i componenti
            GetCompoProgetto(cit, reader.item("IDSubsistema"))

            ' The check follows each subsystem and its subtree. On True, the progress bar is
            ' hidden and this building is abandoned.
            If ControlloChiave(TVIndice) = True Then
                MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                MDIMaint.TSProgressBar.Visible = False
                Exit Sub
            End If
        Next
        MDIMaint.TSProgressBar.Visible = False
    End Sub

    ''' <summary>
    ''' Returns True only when components exist and the loop completes. It returns False when there
    ''' are none, when ControlloChiave stops the loop, or when an exception is swallowed. The filter
    ''' is reset only on completion.
    ''' </summary>
    Private Function GetCompoProgetto(ByRef subnode As Object, ByVal idSS As Object) As Boolean
        GetCompoProgetto = False
        'Espande l'elenco dei componenti
        Try
            CompoBS.Filter = "idsubsistema = '" & idSS & "'"
            CompoBS.Sort = "IDInserimento"
            CompoTable.DefaultView.RowFilter = CompoBS.Filter
            If CompoBS.Count = 0 Then Exit Function
            CompoBS.MoveFirst()
            ' Each component node (image 4) immediately receives its schede before the next
            ' component is added.
            For Each reader In CompoBS
                Dim ss_cmp As Object
                ss_cmp = subnode.Nodes.Add(reader.item("IDComponente") & " IDComp", reader.item("nomecomponente").ToString, 4, 4)
                ss_cmp.Tag = "Componenti"
                GetSchedaProgetto(ss_cmp, reader.item("IDComponente"))
                If ControlloChiave(TVIndice) = True Then
                    Return False
                End If
            Next

            GetCompoProgetto = True
            CompoBS.Filter = ""
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Same pattern one level lower, except here the ControlloChiave check runs before each scheda
    ''' is added rather than after.
    ''' </summary>
    Private Function GetSchedaProgetto(ByRef componode As Object, ByVal idCMP As Object) As Boolean
        GetSchedaProgetto = False
        'Espande l'elenco delle schede
        Try
            SchedeBS.Filter = "IDComponente = '" & idCMP & "'"
            SchedeBS.Sort = "IDInserimento"
            SchedeTable.DefaultView.RowFilter = SchedeBS.Filter
            If SchedeBS.Count = 0 Then Exit Function
            SchedeBS.MoveFirst()
            For Each reader In SchedeBS
                If ControlloChiave(TVIndice) = True Then
                    Return False
                End If
                ' A scheda 12 becomes key "12 IDSche" with image 5 and tag "Schede"; these are the
                ' tree's leaves.
                componode.Nodes.Add(reader.item("idschede") & " IDSche", reader.item("nomeschede").ToString, 5, 5).Tag = "Schede"
            Next

            GetSchedaProgetto = True
            SchedeBS.Filter = ""
        Catch ex As Exception
        End Try
    End Function

End Class
