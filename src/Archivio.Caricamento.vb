' Reads the subsystem, component and card tables from an Access database over OleDb and shows them
' in TVArchivio as a four-level tree: root, subsystems, their components, then each component's
' cards. On load, the form picks icon lists by screen scale and hides the detail panels. It then
' calls ApriDatabase before RiempiTreeViewArchivio, because the tree is built by walking the
' BindingSources that ApriDatabase creates. Each node's Tag names its level. A single click stores
' the node in GbNodeArc and its root in NodX_OP. A double-click then reads GbNodeArc to open the
' matching editor.
Imports System.Data.OleDb
Imports MaintPro.ModuleMaint
Partial Public Class Archivio
    Inherits System.Windows.Forms.Form

#Region "Load : Estrazione dati da DB Access"
    Private Sub Archivio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SuspendLayout()
        ' When ScaleForm returns more than 2, the larger 40x40 toolbar icons and
        ' ImageList3/ImageList4 are used; otherwise ImageList1/ImageList2.
        If ScaleForm(Me) > 2 Then
            ToolStrip1.ImageScalingSize = New Size(40, 40)
            ToolStripCompoDown.ImageScalingSize = New Size(40, 40)
            ToolStripOperaDown.ImageScalingSize = New Size(40, 40)
            CurrentImmageList = ImageList3
            ' Only the form's direct child controls are scanned, so buttons nested inside
            ' containers keep their own image list.
            For Each X In Controls
                If TypeOf (X) Is Button Then
                    X.imagelist = ImageList4
                End If
            Next
        Else

            CurrentImmageList = ImageList1
            For Each X In Controls
                If TypeOf (X) Is Button Then
                    X.imagelist = ImageList2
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
        TSPToProg.Enabled = False
        ' MdiParent must be set here; for example, a 1600-pixel parent gives an 800-pixel form and
        ' a splitter distance of 780.
        Me.Width = MdiParent.Width / 2
        With SplitContOpera
            .Dock = DockStyle.Fill
            .TabIndex = 1
            .SplitterWidth = 4
            .Orientation = Orientation.Vertical
            .Panel1.Controls.Add(TLPArchivio)
            .SplitterDistance = Me.Width - 20
            .Panel2Collapsed = True

        End With
        TLPArchivio.Dock = DockStyle.Fill
        ScalaTabelle(Me, Me)
        ToolTipArchivio.SetToolTip(Me.BTN5Ditte, "Apri Ditte")
        ToolTipArchivio.SetToolTip(Me.BTNReq, "Apri Classe Requisiti")
        ToolTipArchivio.SetToolTip(Me.BTN5An, "Apri Controlli")
        ResumeLayout()

        'parte procedura
        ApriDatabase()
        ' Depends on SubsisBS, CompoBS and SchedeBS, which ApriDatabase has just filled.
        RiempiTreeViewArchivio()
    End Sub
    Private Sub RiempiTreeViewArchivio()

        ' The marquee bar on the MDI parent shows while the tree fills; the early-exit path in
        ' VisualizzaIndiceArchivio hides it as well.
        With MDIMaint.TSProgressBar
            .Style = ProgressBarStyle.Marquee
            .MarqueeAnimationSpeed = 30
            .Visible = True
        End With
        With TVArchivio
            .SuspendLayout()
            .Dock = DockStyle.Fill
            .ImageList = CurrentImmageList
            .ImageIndex = 0
            .SelectedImageIndex = 1
            .AllowDrop = True
            .DrawMode = TreeViewDrawMode.OwnerDrawText
            .Nodes.Clear()
            ' BeginUpdate holds off redrawing until every node has been added.
            .BeginUpdate()
            VisualizzaIndiceArchivio(AddNodeI_Archivio())
            .EndUpdate()
            ' Nodes(0) is the root just added after Clear, so it exists even when the tables are
            ' empty.
            .SelectedNode = .Nodes(0)
            .ResumeLayout()
        End With
        MDIMaint.TSProgressBar.Visible = False
    End Sub
    ''' <summary>
    ''' Adds the single root with key "0" and Tag "Archivio"; since the nodes were cleared first,
    ''' the returned index is 0.
    ''' </summary>
    Private Function AddNodeI_Archivio() As Integer
        Dim nodelib As TreeNode = TVArchivio.Nodes.Add("0", "Archivio", 1, 1)  '  nodo 0 di primo livello
        nodelib.Tag = "Archivio"
        nodelib.Expand()
        Return nodelib.Index
    End Function

    Private Sub VisualizzaIndiceArchivio(ByVal n_fab As Integer)
        Dim nodo As TreeNode = Nothing
        SubsisBS.MoveFirst()
        For Each row In SubsisBS
            ' The " IDSub", " IDComp" and " IDSche" key suffixes keep equal numeric IDs distinct
            ' across levels; the Tag set next is what the click handlers switch on.
            nodo = TVArchivio.Nodes(n_fab).Nodes.Add(Row("IDSubsistema") & " IDSub", Row("nomesubsistema").ToString, 3, 3)
            nodo.Tag = "Subsistemi"
            GetCompoProgetto(nodo, Row("IDSubsistema"))
            ' Checked after each subsystem and all its children are added; when it is true, the
            ' user is warned, the whole tree is expanded, and the final parent expand is skipped.
            If ControlloChiave(TVArchivio) Then
                MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                MDIMaint.TSProgressBar.Visible = False
                Me.TVArchivio.ExpandAll()
                Exit Sub
            End If
        Next
        ' nodo is still Nothing when there are no subsystem rows.
        If nodo IsNot Nothing Then
            nodo.Parent.Expand()  'espande il nodo padre dell'ultimo subsistema
        End If

    End Sub
    Private Function GetCompoProgetto(ByRef subnode, ByVal idSS) As Boolean
        Dim result As Boolean = False
        ' The ID is compared as a quoted string; the same filter is copied onto the table's
        ' DefaultView, and rows keep insertion order.
        CompoBS.Filter = "idsubsistema = '" & idSS & "'"
        CompoBS.Sort = "IDInserimento"
        CompoTable.DefaultView.RowFilter = CompoBS.Filter
        If CompoBS.Count <> 0 Then
            CompoBS.MoveFirst()
            ' Each component calls GetSchedaProgetto, which resets SchedeBS's filter for that
            ' component.
            For Each row In CompoBS
                Dim n1node = subnode.Nodes.Add(Row("IDComponente") & " IDComp", Row("nomecomponente").ToString, 4, 4)
                n1node.Tag = "Componenti"
                GetSchedaProgetto(n1node, Row("IDComponente"))
                If ControlloChiave(TVArchivio) Then
                    Result = False
                    GoTo uscita
                End If
            Next
            ' Reached only when every component was added without ControlloChiave returning true.
            Result = True
            CompoBS.Filter = ""
        End If
uscita:
        Return result
    End Function
    Private Function GetSchedaProgetto(ByRef componode, ByVal idCMP) As Boolean
        Dim result As Boolean = False
        SchedeBS.Filter = "IDComponente = '" & idCMP & "'"
        SchedeBS.Sort = "IDInserimento"
        SchedeTable.DefaultView.RowFilter = SchedeBS.Filter
        If SchedeBS.Count <> 0 Then
            SchedeBS.MoveFirst()
            For Each row In SchedeBS
                ' Here the check comes before the add, so no card is added once it returns true.
                If ControlloChiave(TVArchivio) Then
                    Result = False
                    GoTo uscita
                End If
                componode.Nodes.Add(Row("idschede") & " IDSche", Row("nomeschede").ToString, 5, 5).Tag = "Schede"
            Next
            Result = True
            SchedeBS.Filter = ""
        End If
uscita:
        Return result
    End Function

    ''' <summary>
    ''' Each table gets an adapter with a command builder, which generates insert, update and delete
    ''' commands from its SELECT; aconn must be a usable connection before this runs.
    ''' </summary>
    Private Sub ApriDatabase()
        Dim sSQLSS As String = "select * from Subsistemi order by IDInserimento"
        Dim sSQLCmp As String = "select * from Componenti order by IDInserimento"
        Dim sSQLSch As String = "select * from Schede order by IDInserimento"

        '***Parte Subsistemi
        SubsisDA = New OleDbDataAdapter(sSQLSS, aconn)
        SubsisCB = New OleDbCommandBuilder(SubsisDA)
        SubsisTable = New DataTable
        SubsisDA.Fill(SubsisTable)
        SubsisBS = New BindingSource
        SubsisBS.DataSource = SubsisTable

        '***Parte Componenti
        CompoDA = New OleDbDataAdapter(sSQLCmp, aconn)
        CompoCB = New OleDbCommandBuilder(CompoDA)
        CompoTable = New DataTable
        CompoDA.Fill(CompoTable)
        CompoBS = New BindingSource
        CompoBS.DataSource = CompoTable

        '***Parte Schede
        SchedeDA = New OleDbDataAdapter(sSQLSch, aconn)
        SchedeCB = New OleDbCommandBuilder(SchedeDA)
        SchedeTable = New DataTable
        SchedeDA.Fill(SchedeTable)
        SchedeBS = New BindingSource
        SchedeBS.DataSource = SchedeTable
    End Sub
#End Region
#Region "Treeview e pannello dettagli"
    Private Sub TVArchivio_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVArchivio.NodeMouseClick
        ' Closes any open component panel before the new selection is recorded.
        TSPCompoEsci_Click(TSPCompoEsci, New EventArgs)

        Application.DoEvents()
        GbNodeArc = e.Node
        ' NodX_OP is always the root: for example, a "Schede" node is three levels down, so three
        ' Parent steps reach "Archivio".
        Select Case GbNodeArc.Tag
            Case "Archivio"
                NodX_OP = GbNodeArc
            Case "Subsistemi"
                NodX_OP = GbNodeArc.Parent
            Case "Componenti"
                NodX_OP = GbNodeArc.Parent.Parent
            Case "Schede"
                NodX_OP = GbNodeArc.Parent.Parent.Parent
        End Select
    End Sub

    ''' <summary>
    ''' Uses GbNodeArc, which the click handler has already set for this node.
    ''' </summary>
    Private Sub TVArchivio_NodeMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVArchivio.NodeMouseDoubleClick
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

        TBTitolo.DataBindings.Clear() 'rimuove le associazioni con la tabella
        RTBOperaDes.DataBindings.Clear()
        With TVCompoA
            .ImageList = CurrentImmageList
            .Nodes.Clear()
            .CheckBoxes = False
        End With
        ' The "Archivio" root has no case here, so double-clicking it only clears the panels and
        ' expands the node.
        Select Case GbNodeArc.Tag
            Case "Subsistemi"
                ModificaSubsistema(GbNodeArc)
                TSLCar.Visible = True
            Case "Componenti"
                ModificaCompo(GbNodeArc)
                TSLCar.Visible = False
            Case "Schede"
                ModificaSchede(GbNodeArc)
                TSPCompoImm.Visible = True
        End Select
        GbNodeArc.Expand()
    End Sub
#End Region
End Class
