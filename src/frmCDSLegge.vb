' Shows a checkable tree of subsystems, components and sheets read through the shared OleDb
' connection, lets the user pick which sheets go into a generated project, and records the picks
' in the shared MatCDS_C and MatCDS_S arrays. Load reads the output name, folder and a flag string
' from the text file NomeInputCDS through LeggeFile, builds NomeDataBase, and fills both arrays
' with ids for the current TipoFileCDS in Riempi_Flag. It then builds the tree, which must come
' after, because GetSchedaProgetto only adds sheets whose ids are in MatCDS_S. Checkbox changes
' update column 2 of the arrays through tvwCDS_AfterCheck. Genera runs Verifica_Componenti and
' sets flgenera_CDS, while any other close clears fl_Cds and flgenera_CDS.
Imports System.Data.OleDb
Public Class frmCDSLegge
    Dim PNode As TreeNode                                   'nodo di livello 1
    Dim NodeBotClick As TreeNode
    ''' <summary>
    ''' Image list given to tvwCDS; Load replaces it with ImageListCDS or ImageListCDS1 depending on
    ''' the screen scale factor.
    ''' </summary>
    Dim CDSImmageList As New ImageList
    ''' <summary>
    ''' Subsystem and component adapters, tables and binding sources are created by
    ''' ApriDatabaseArchivio, read while the tree is built, and disposed by CloseDatasetArchivio, so
    ''' they are only usable during RiempiTreeViewCDS.
    ''' </summary>
    Dim SubsisDA As OleDbDataAdapter
    Dim SubsisTable As DataTable
    Dim SubsisCB As OleDbCommandBuilder
    Dim SubsisBS As BindingSource
    Dim CompoDA As OleDbDataAdapter
    Dim CompoTable As DataTable
    Dim CompoCB As OleDbCommandBuilder
    Dim CompoBS As BindingSource
    ''' <summary>
    ''' Sheet objects are rebuilt and disposed on every GetSchedaProgetto call, so there is one
    ''' query per component.
    ''' </summary>
    Dim SchedeDA As OleDbDataAdapter
    Dim SchedeTable As DataTable
    Dim SchedeCB As OleDbCommandBuilder
    Dim SchedeBS As BindingSource
    Dim CompoDesDA As OleDbDataAdapter
    Dim CompoDesTable As DataTable
    Dim CompoDesCB As OleDbCommandBuilder
    Dim CompoDesBS As BindingSource
    ''' <summary>
    ''' Raw flag string from the input file; Riempi_Flag turns its i-th character into the preset
    ''' state of sheet slot i.
    ''' </summary>
    Dim CompoFlag As String
    ''' <summary>
    ''' Set True by GetSchedaProgetto whenever a sheet comes in preselected.
    ''' </summary>
    Dim fl_componente As Boolean
    ''' <summary>
    ''' Both guards start True so AfterCheck ignores the Checked changes made while Load fills the
    ''' tree. Load clears them at the end, and AfterCheck raises them around its own programmatic
    ''' changes to stop re-entrant handling.
    ''' </summary>
    Dim fl_ArchivioCDS As Boolean = True
    Dim fl_CompoCDS As Boolean = True
    ''' <summary>
    ''' Sizes the form, resolves the output database path, loads the preset flags and builds the
    ''' tree; Riempi_Flag must size and fill the arrays before RiempiTreeViewCDS reads them.
    ''' </summary>
    Private Sub frmCDSLegge_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim w1 As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim h1 As Integer = Screen.PrimaryScreen.Bounds.Height
        Dim majorVersion As String = My.Application.Info.Version.Major     'Major
        Dim minorVersion As String = My.Application.Info.Version.Minor     'Minor
        Dim structureVersion As String = My.Application.Info.Version.Build     'Build
        Dim revisionVersion As String = My.Application.Info.Version.Revision     'Revision
        Dim VersioneAPP As String = majorVersion + "." + minorVersion + "." + structureVersion + "." + revisionVersion

        Me.SuspendLayout()

        Me.CDSImmageList = Me.ImageListCDS
        ' When the factor returned by ScaleForm is above 2, toolbar icons grow to 40x40 and the
        ' larger image list is used so the tree icons match.
        Dim k As Double = ScaleForm(Me)
        If k > 2 Then
            Me.TSCds.ImageScalingSize = New System.Drawing.Size(40, 40)
            Me.CDSImmageList = Me.ImageListCDS1
        End If

        ' Width is 40% and height is 50% of the primary screen, so a 1920x1080 screen gives
        ' 768x540. The Double result is rounded to Integer on assignment.
        Me.Width = w1 / 2.5
        Me.Height = h1 / 2

        Me.Text = "MaintPRO 2022 ® - Norvik (" & Key_Utente & ")" & " - versione " + VersioneAPP + " - Genera progetto da CDS"

        ' Starts as not generating, so closing the form by any route other than Genera runs the
        ' cancel path in FormClosed.
        flgenera_CDS = False
        '-------------------------------------------------------------------------------
        'CREA
        '-------------------------------------------------------------------------------
        Cmd_CDS_OK.Text = "Genera"
        Cmd_CDS_NO.Text = "Annulla"

        TLPCds.Dock = DockStyle.Fill
        '------------------------------------------------------------------------------------------------------------
        Label1.Text = "Prima di generare il progetto di MaintPro, selezionare eventuali schede di altre opere presenti nella struttura."

        '------------------------------------------------------------------------------------------------------------
        Dim CDSFileName, CDSDir As String
        ' Each LeggeFile call reopens the input file and scans it for its [key] line.
        CDSFileName = LeggeFile("nomefile")

        ' Adds the extension unless the name already ends in mnp, in any case: Ponte becomes
        ' Ponte.mnp, and Ponte.MNP stays as it is.
        If UCase(MyRight(CDSFileName, 3)) <> "MNP" Then CDSFileName = CDSFileName + ".mnp"

        CDSDir = LeggeFile("dir")
        ' Guarantees one trailing backslash so the file name can be appended directly.
        If MyRight(CDSDir, 1) <> "\" Then CDSDir = CDSDir + "\"

        ' The existence test uses the folder without its trailing backslash; if the folder is
        ' missing, the file goes under MyPath instead.
        If EsisteDir(MyLeft(CDSDir, Len(CDSDir) - 1)) Then
            NomeDataBase = CDSDir + CDSFileName
        Else
            NomeDataBase = MyPath + CDSFileName
        End If

        ' Flag string consumed by Riempi_Flag, one character per sheet slot.
        CompoFlag = LeggeFile("flag")

        Call Riempi_Flag()

        Call RiempiTreeViewCDS()

        Me.ResumeLayout()

        ' User checkbox clicks only start updating the arrays from here on; every check set before
        ' this line came from the presets.
        fl_ArchivioCDS = False
        fl_CompoCDS = False
    End Sub
    ''' <summary>
    ''' Opens the two tables, rebuilds the tree from scratch and disposes the tables.
    ''' ApriDatabaseArchivio must run first because VisualizzaIndiceArchivio and GetCompoProgetto
    ''' read SubsisBS and CompoBS.
    ''' </summary>
    Private Sub RiempiTreeViewCDS()
        ApriDatabaseArchivio()

        Me.SuspendLayout()
        With Me.tvwCDS
            .SuspendLayout()
            .Nodes.Clear()
            .CheckBoxes = True
            .ImageList = Me.CDSImmageList                           'ImageListCDS

            .BeginUpdate()
            ' AddNodeI_Archivio is evaluated first and returns the root index, which is 0 after
            ' Nodes.Clear; all subsystems are added under that root.
            VisualizzaIndiceArchivio(AddNodeI_Archivio)
            .EndUpdate()

            .ExpandAll()
            .ResumeLayout()
            .SelectedNode = .Nodes(0)
        End With

        Me.ResumeLayout()

        CloseDatasetArchivio()
    End Sub


    ''' <summary>
    ''' Closing with flgenera_CDS still False, including through the window's close box, is treated
    ''' as Annulla so the shared flags are cleared.
    ''' </summary>
    Private Sub frmCDSLegge_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If flgenera_CDS = False Then Call Cmd_CDS_NO_Click(Me.Cmd_CDS_NO, New System.EventArgs)
    End Sub

    Private Sub Cmd_CDS_NO_Click(sender As Object, e As EventArgs) Handles Cmd_CDS_NO.Click
        ' Clearing both shared flags tells the caller that no project is to be generated.
        fl_Cds = False
        flgenera_CDS = False

        Me.Close()
    End Sub

#Region "apri all"
    ''' <summary>
    ''' Asks for confirmation only when NomeDataBase already exists on disk. When it does not exist,
    ''' risp stays Nothing, does not equal vbNo, and generation proceeds.
    ''' </summary>
    Private Sub Cmd_CDS_OK_Click(sender As Object, e As EventArgs) Handles Cmd_CDS_OK.Click
        Dim risp As String = Nothing

        If Dir(NomeDataBase) <> vbNullString Then
            risp = MessageBox.Show("Il progetto di MaintPro esiste già." & vbCrLf & vbCrLf & "   Vuoi generarlo nuovamente?", "Importazione Progetto da CDS", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        End If

        ' Answering No clears the flags as Annulla does. Yes, or no prompt at all, marks
        ' generation and records the component selection before closing.
        If risp = vbNo Then
            fl_Cds = False
            flgenera_CDS = False
        Else
            ' Set before Close so FormClosed does not turn this into a cancel.
            flgenera_CDS = True
            Call Verifica_Componenti()
        End If

        Me.Close()
    End Sub

#Region "FABBRICA - SOTTOSISTEMI E COMPONENTI"
    ''' <summary>
    ''' Builds the two SELECT statements for TipoFileCDS. For cds it selects all components of
    ''' subsystem 1; for the other three types it selects a single component id under subsystem 43.
    ''' Each result is read into its own DataTable through the shared connection aconn.
    ''' </summary>
    Private Sub ApriDatabaseArchivio()
        Dim SQLsub, SQLcompo As String
        Dim idSottosistema, idComponente As Integer

        Select Case TipoFileCDS                                          'TipoFileCDS variabile pubblica
            Case "cds"
                idSottosistema = 1
                SQLcompo = "select * from Componenti where IDSubsistema = " & idSottosistema & " order by IDInserimento"
            Case "cdw"
                idSottosistema = 43
                idComponente = 136
                SQLcompo = "select * from Componenti where IDComponente = " & idComponente & " order by IDInserimento"
            Case "cdb"
                idSottosistema = 43
                idComponente = 137
                SQLcompo = "select * from Componenti where IDComponente = " & idComponente & " order by IDInserimento"
            Case "cdd"
                idSottosistema = 43
                idComponente = 138
                SQLcompo = "select * from Componenti where IDComponente = " & idComponente & " order by IDInserimento"
        End Select
        '-----------------------------------------------------------------------------------
        '       Sottosistemi           
        '-----------------------------------------------------------------------------------
        SQLsub = "select * from Subsistemi where IDSubsistema = " & idSottosistema & " order by IDInserimento"
        SubsisDA = New OleDbDataAdapter(SQLsub, aconn)
        SubsisCB = New OleDbCommandBuilder(SubsisDA)
        SubsisTable = New DataTable
        SubsisBS = New BindingSource

        'Filling data adapter content into DataSet by using Fill Method
        SubsisDA.Fill(SubsisTable)
        SubsisBS.DataSource = SubsisTable
        '-----------------------------------------------------------------------------------
        '       Componenti          
        '-----------------------------------------------------------------------------------
        CompoDA = New OleDbDataAdapter(SQLcompo, aconn)
        CompoCB = New OleDbCommandBuilder(CompoDA)
        CompoTable = New DataTable
        CompoBS = New BindingSource

        'Filling data adapter content into DataSet by using Fill Method
        CompoDA.Fill(CompoTable)
        CompoBS.DataSource = CompoTable
    End Sub

    ''' <summary>
    ''' Adds the root with key 1 and image 0; its Archivio tag lets AfterCollapse recognize it.
    ''' Returns the root's index, which is 0 because the tree was cleared just before.
    ''' </summary>
    Private Function AddNodeI_Archivio() As Integer             'Creazione del Nodo Padre 
        Dim Nod1Sub As TreeNode = Me.tvwCDS.Nodes.Add("1", "Archivio Strutturale", 0, 0)
        Nod1Sub.Tag = "Archivio"
        Dim n_fab As Integer = Nod1Sub.Index
        Return n_fab
    End Function

    ''' <summary>
    ''' Adds one node per subsystem row under the root, keyed as the id plus " IDSub" (for example
    ''' 43 IDSub), then passes each node to GetCompoProgetto for its components.
    ''' </summary>
    Private Sub VisualizzaIndiceArchivio(ByVal n_fab As Integer)
        Dim NodeSubsist As TreeNode = Nothing

        SubsisBS.MoveFirst()
        Dim value As Object
        ' Each item is a DataRowView, so fields are read by column name.
        For Each value In SubsisBS
            NodeSubsist = tvwCDS.Nodes(n_fab).Nodes.Add(value("IDSubsistema") & " IDSub", value("nomesubsistema").ToString, 1, 1)
            NodeSubsist.Tag = "Subsistemi"

            GetCompoProgetto(NodeSubsist, value("IDSubsistema"))

        Next value
    End Sub


    ''' <summary>
    ''' Filters the component rows to the given subsystem and adds a node per component. A node is
    ''' kept only when GetSchedaProgetto attached at least one sheet to it; returns True if any
    ''' component node was kept.
    ''' </summary>
    Private Function GetCompoProgetto(ByRef subnode As Object, ByVal idSS As Object) As Boolean
        Dim NodeCompo As TreeNode = Nothing
        Dim val_c As Boolean = False
        GetCompoProgetto = False

        ' The same filter text is also applied to the table's DefaultView, which is the view
        ' CompoBS lists.
        CompoBS.Filter = "idsubsistema = '" & idSS & "'"
        CompoBS.Sort = "IDInserimento"
        CompoTable.DefaultView.RowFilter = CompoBS.Filter                       'Applico il Filtro
        ' No components for this subsystem: returns False and the subsystem node stays empty.
        If CompoBS.Count = 0 Then Exit Function

        CompoBS.MoveFirst()
        Dim value As Object
        For Each value In CompoBS
            ' Key such as 57 IDComp; Val on this name later yields 57, which is matched against
            ' MatCDS_C(i, 1).
            NodeCompo = subnode.Nodes.Add(value("IDComponente") & " IDComp", value("nomecomponente").ToString, 2, 2)
            NodeCompo.Tag = "Componenti"
            If Not (GetSchedaProgetto(NodeCompo, value("IDComponente"))) Then
                ' A component with no matching sheet is dropped, so the tree only shows components
                ' that carry a selectable sheet.
                NodeCompo.Remove()
            Else
                GetCompoProgetto = True
            End If

        Next value
        ' Clears the filter so the binding source again covers all component rows.
        CompoBS.Filter = ""
    End Function

    ''' <summary>
    ''' Queries the sheets of one component and adds a child node only for sheets whose id appears
    ''' in column 1 of MatCDS_S. A node is checked when that slot's column 2 is 1; returns True when
    ''' at least one node was added.
    ''' </summary>
    Private Function GetSchedaProgetto(ByRef componode As Object, ByVal idCMP As Object) As Boolean
        GetSchedaProgetto = False

        Dim Bronco As Boolean = False

        Dim NodeSchede As TreeNode = Nothing
        Dim sql_schede As String

        sql_schede = "select * from Schede where IDComponente = ? order by IDInserimento"
        Try
            SchedeDA = New OleDb.OleDbDataAdapter(sql_schede, aconn)
            ' OleDb uses positional ? markers, so the parameter name is ignored and only its
            ' position matters.
            SchedeDA.SelectCommand.Parameters.AddWithValue("@IDComponente", idCMP)
            SchedeCB = New OleDbCommandBuilder(SchedeDA)
            SchedeTable = New DataTable
            SchedeBS = New BindingSource

            'Filling data adapter content into DataSet by using Fill Method
            SchedeDA.Fill(SchedeTable)
            SchedeBS.DataSource = SchedeTable
            ' No sheets: returns False, and the caller removes the component node; Finally still
            ' disposes the objects.
            If SchedeBS.Count = 0 Then Exit Function

            SchedeBS.MoveFirst()
            Dim value As Object
            For Each value In SchedeBS
                ' Linear scan of every slot; the ids written by Riempi_Flag are distinct, so each
                ' row adds at most one node.
                For i = 1 To MaxNumSchede
                    If MatCDS_S(i, 1) = value("idschede") Then
                        NodeSchede = componode.Nodes.Add(value("idschede") & " IDSche", value("nomeschede").ToString, 3, 3)
                        NodeSchede.Tag = "Schede"
                        GetSchedaProgetto = True

                        ' Column 2 equal to 1 means preselected. For example, flag string 101 sets
                        ' slots 1 and 3 to 1, so under cds sheets 1 and 3 come in checked.
                        If MatCDS_S(i, 2) = 1 Then
                            Bronco = True
                            fl_componente = True
                        Else
                            Bronco = False
                        End If
                    End If
                Next i

                ' Setting Checked raises AfterCheck, which does nothing here because
                ' fl_ArchivioCDS is still True during Load.
                If Bronco = True Then NodeSchede.Checked = True

                ' Reset for the next row, so a preselected state never carries over to a later
                ' sheet.
                Bronco = False

            Next value
            ' Bronco was reset after the last row, so this component's entry in MatCDS_C ends up 0
            ' here. Verifica_Componenti sets it back to 1 at Genera for each component that has a
            ' checked sheet.
            For i = 1 To MaxNumCompo
                If MatCDS_C(i, 1) = idCMP Then
                    If Bronco = True Then
                        MatCDS_C(i, 2) = 1
                    Else
                        MatCDS_C(i, 2) = 0
                    End If
                End If
            Next i

            SchedeBS.Filter = ""
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            SchedeDA.Dispose()
            SchedeTable.Dispose()
            SchedeCB.Dispose()
            SchedeBS.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Disposes the subsystem and component objects once the tree is built; the nodes keep their
    ''' own text and keys. On an error it shows the message and skips the remaining disposals.
    ''' </summary>
    Private Sub CloseDatasetArchivio()
        On Error GoTo errdb
        '-------------------------------------------------------------------------------------------
        'chiude data set SubSist
        '-------------------------------------------------------------------------------------------
        SubsisDA.Dispose()
        SubsisTable.Dispose()
        SubsisCB.Dispose()
        SubsisBS.Dispose()
        '-------------------------------------------------------------------------------------------
        'chiude data set Compo
        '-------------------------------------------------------------------------------------------
        CompoDA.Dispose()
        CompoTable.Dispose()
        CompoCB.Dispose()
        CompoBS.Dispose()
        Exit Sub
errdb:
        MsgBox(Err.Description)
    End Sub
#End Region
#Region "clicked"
    ''' <summary>
    ''' Mirrors a user's checkbox click into column 2 of the arrays. Programmatic Checked changes
    ''' inside this handler raise the event again, and the guard flags are set first so those nested
    ''' calls fall through.
    ''' </summary>
    Private Sub tvwCDS_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwCDS.AfterCheck
        Dim i As Integer
        If Not fl_ArchivioCDS Then
            If Not fl_CompoCDS Then
                Dim node As TreeNode
                node = e.Node

                ' Dispatches on the Tag set while building: Componenti, Schede, or anything else,
                ' which covers both the root and the subsystem nodes.
                Select Case node.Tag
                    Case "Componenti"
                        fl_CompoCDS = True
                        ' Pushes the component's state onto each child sheet and its MatCDS_S
                        ' slot; Val("967 IDSche") gives 967 for the lookup.
                        For Each child_node As Object In node.Nodes
                            If node.Checked Then
                                child_node.Checked() = True
                            Else
                                child_node.Checked() = False
                            End If

                            For k = 1 To MaxNumSchede
                                If MatCDS_S(k, 1) = Val(child_node.Name) Then
                                    If node.Checked Then
                                        MatCDS_S(k, 2) = 1
                                    Else
                                        MatCDS_S(k, 2) = 0
                                    End If
                                    Exit For
                                End If
                            Next k
                        Next child_node

                        ' Then updates the component's own slot, found through the numeric part of
                        ' its key.
                        For i = 1 To MaxNumCompo
                            If MatCDS_C(i, 1) = Val(node.Name) Then     ' Id Compo
                                If node.Checked Then
                                    MatCDS_C(i, 2) = 1
                                Else
                                    MatCDS_C(i, 2) = 0
                                End If
                                Exit For
                            End If
                        Next i

                    ' A single sheet updates only its own slot; the parent component's checkbox
                    ' and its MatCDS_C entry are left unchanged.
                    Case "Schede"
                        fl_CompoCDS = True
                        For i = 1 To MaxNumSchede
                            If MatCDS_S(i, 1) = Val(node.Name) Then
                                If node.Checked Then
                                    MatCDS_S(i, 2) = 1
                                Else
                                    MatCDS_S(i, 2) = 0
                                End If
                                Exit For
                            End If
                        Next i

                    ' Root or subsystem: the whole tree follows, and every slot of both arrays is
                    ' set, including sheets that have no node in the tree.
                    Case Else
                        fl_ArchivioCDS = True
                        If node.Checked Then
                            With Me.tvwCDS
                                .Nodes(0).Checked() = True
                                For Each arch_node As TreeNode In .Nodes(0).Nodes
                                    arch_node.Checked() = True
                                    For Each arch_subnode As TreeNode In arch_node.Nodes
                                        arch_subnode.Checked() = True
                                        For Each arch_child As TreeNode In arch_subnode.Nodes
                                            arch_child.Checked() = True
                                        Next arch_child
                                    Next arch_subnode
                                Next arch_node
                            End With
                            For i = 1 To MaxNumSchede
                                MatCDS_S(i, 2) = 1
                            Next i

                            For i = 1 To MaxNumCompo
                                MatCDS_C(i, 2) = 1
                            Next i
                        Else
                            With Me.tvwCDS
                                .Nodes(0).Checked() = False
                                For Each arch_node As TreeNode In .Nodes(0).Nodes
                                    arch_node.Checked() = False
                                    For Each arch_subnode As TreeNode In arch_node.Nodes
                                        arch_subnode.Checked() = False
                                        For Each arch_child As TreeNode In arch_subnode.Nodes
                                            arch_child.Checked() = False
                                        Next arch_child
                                    Next arch_subnode
                                Next arch_node
                            End With

                            For i = 1 To MaxNumSchede
                                MatCDS_S(i, 2) = 0
                            Next i

                            For i = 1 To MaxNumCompo
                                MatCDS_C(i, 2) = 0
                            Next i
                        End If
                End Select
                ' Guards are lowered only here, after all nested events have returned.
                node = Nothing
                fl_ArchivioCDS = False
                fl_CompoCDS = False
            End If
        End If
    End Sub

#End Region
#End Region


    ''' <summary>
    ''' Returns the value from the first line of NomeInputCDS that contains "[PathFile]", trimmed,
    ''' with its case kept because the file and folder names are used as paths. Returns "" for an
    ''' empty key or when no line matches.
    ''' </summary>
    Public Function LeggeFile(ByVal PathFile As String) As String
        LeggeFile = ""
        If PathFile <> "" Then
            Dim appoggio As Integer
            ' FreeFile gives an unused file number; the file is closed after the loop, also when a
            ' match ends the loop early.
            appoggio = FreeFile()
            FileOpen(appoggio, NomeInputCDS, OpenMode.Input)

            Do While Not EOF(appoggio)
                Dim linea As String
                linea = LineInput(appoggio)
                Dim a As String = "[" & PathFile & "]"
                ' The marker may sit anywhere in the line. The first matching line wins, so a
                ' repeated key is ignored.
                If InStr(linea, a) > 0 Then
                    linea = Trim(Estrae_Stringa(linea, "[" & PathFile & "]", vbCrLf))
                    LeggeFile = linea
                    Exit Do
                End If
                linea = Nothing
            Loop
            FileClose(appoggio)
        End If
    End Function

    ''' <summary>
    ''' At Genera, walks root, subsystems, components and sheets, and for each checked sheet sets
    ''' its parent component's MatCDS_C slot to 1. For example, a checked sheet under 57 IDComp sets
    ''' MatCDS_C(3, 2) under cds. It never writes 0, so components without a checked sheet keep the
    ''' value earlier steps left.
    ''' </summary>
    Private Sub Verifica_Componenti()
        Dim i As Integer

        With Me.tvwCDS
            For Each arch_node As TreeNode In .Nodes(0).Nodes              '(0)is ArchivioStrutturale
                For Each arch_subnode As TreeNode In arch_node.Nodes
                    For Each arch_child As TreeNode In arch_subnode.Nodes
                        If arch_child.Checked() = True Then
                            For i = 1 To MaxNumCompo
                                If Val(arch_child.Parent.Name) = MatCDS_C(i, 1) Then
                                    MatCDS_C(i, 2) = 1
                                    Exit For
                                End If
                            Next i
                        End If
                    Next arch_child
                Next arch_subnode
            Next arch_node
        End With

    End Sub

    ''' <summary>
    ''' Sizes MatCDS_C and MatCDS_S for TipoFileCDS and writes the ids into column 1 of slots 1 to
    ''' the maximum; ReDim also creates index 0, which is not used. Column 2 holds the selection
    ''' state: components start at 0 for cds and at 1 for the single component of the other types.
    ''' </summary>
    Private Sub Riempi_Flag()
        Dim i As Integer
        Dim conta As String

        Select Case TipoFileCDS
            Case "cds"
                MaxNumCompo = 7
                MaxNumSchede = 50
                ReDim MatCDS_C(MaxNumCompo, 2)
                ReDim MatCDS_S(MaxNumSchede, 2)

                MatCDS_C(1, 1) = 1                          ' Id Compo
                MatCDS_C(1, 2) = 0
                MatCDS_C(2, 1) = 2                          ' Id Compo
                MatCDS_C(2, 2) = 0
                MatCDS_C(3, 1) = 57                         ' Id Compo
                MatCDS_C(3, 2) = 0
                MatCDS_C(4, 1) = 58                         ' Id Compo
                MatCDS_C(4, 2) = 0
                MatCDS_C(5, 1) = 139                        ' Id Compo
                MatCDS_C(5, 2) = 0
                MatCDS_C(6, 1) = 141                        ' Id Compo
                MatCDS_C(6, 2) = 0
                MatCDS_C(7, 1) = 140                        ' Id Compo
                MatCDS_C(7, 2) = 0
                '-------------------------------------------------------------------
                MatCDS_S(1, 1) = 1
                ' Every slot from 1 to 50 gets exactly one id, written out of slot order; the slot
                ' number is the position addressed by the flag string's characters.
                MatCDS_S(2, 1) = 2
                MatCDS_S(3, 1) = 3
                MatCDS_S(50, 1) = 1129                      'ascensore
                MatCDS_S(49, 1) = 967                       'S13
                MatCDS_S(33, 1) = 969                       'MTS
                MatCDS_S(34, 1) = 970                       'Sh1
                MatCDS_S(35, 1) = 983                       'Ascensore1
                MatCDS_S(36, 1) = 984                       'Ascensore2
                MatCDS_S(37, 1) = 985                       'Ascensore3
                MatCDS_S(38, 1) = 986                       'Ascensore4
                MatCDS_S(4, 1) = 4
                MatCDS_S(5, 1) = 5
                MatCDS_S(6, 1) = 6
                MatCDS_S(7, 1) = 7
                MatCDS_S(8, 1) = 8
                MatCDS_S(9, 1) = 9
                MatCDS_S(10, 1) = 10
                MatCDS_S(11, 1) = 11
                MatCDS_S(12, 1) = 12
                MatCDS_S(13, 1) = 13
                MatCDS_S(14, 1) = 14
                MatCDS_S(15, 1) = 26
                MatCDS_S(16, 1) = 27
                MatCDS_S(17, 1) = 28
                MatCDS_S(18, 1) = 871
                MatCDS_S(19, 1) = 15
                MatCDS_S(20, 1) = 16
                MatCDS_S(21, 1) = 17
                MatCDS_S(22, 1) = 18
                MatCDS_S(23, 1) = 19
                MatCDS_S(24, 1) = 20
                MatCDS_S(25, 1) = 832
                MatCDS_S(26, 1) = 852
                MatCDS_S(27, 1) = 994
                MatCDS_S(28, 1) = 21
                MatCDS_S(29, 1) = 22
                MatCDS_S(30, 1) = 23
                MatCDS_S(31, 1) = 24
                MatCDS_S(32, 1) = 25
                MatCDS_S(39, 1) = 971
                MatCDS_S(40, 1) = 972
                MatCDS_S(41, 1) = 973
                MatCDS_S(42, 1) = 974
                MatCDS_S(43, 1) = 975
                MatCDS_S(44, 1) = 976
                MatCDS_S(45, 1) = 978
                MatCDS_S(46, 1) = 980
                MatCDS_S(47, 1) = 981
                MatCDS_S(48, 1) = 982

            Case "cdw"
                MaxNumCompo = 1                                'Quadretto
                MaxNumSchede = 7
                ReDim MatCDS_C(MaxNumCompo, 2)
                ReDim MatCDS_S(MaxNumSchede, 2)

                MatCDS_C(1, 1) = 136
                MatCDS_C(1, 2) = 1

                MatCDS_S(1, 1) = 947
                MatCDS_S(2, 1) = 949
                MatCDS_S(3, 1) = 951                            'Antenna
                MatCDS_S(4, 1) = 948
                MatCDS_S(5, 1) = 952
                MatCDS_S(6, 1) = 960
                MatCDS_S(7, 1) = 995

            Case "cdb"
                MaxNumCompo = 1                                'Quadretto
                MaxNumSchede = 7
                ReDim MatCDS_C(MaxNumCompo, 2)
                ReDim MatCDS_S(MaxNumSchede, 2)

                MatCDS_C(1, 1) = 137
                MatCDS_C(1, 2) = 1

                MatCDS_S(1, 1) = 943
                MatCDS_S(2, 1) = 964
                MatCDS_S(3, 1) = 963
                MatCDS_S(4, 1) = 956
                MatCDS_S(5, 1) = 953
                MatCDS_S(6, 1) = 954
                MatCDS_S(7, 1) = 958

            Case "cdd"
                MaxNumCompo = 1                           'Antenne
                MaxNumSchede = 3
                ReDim MatCDS_C(MaxNumCompo, 2)
                ReDim MatCDS_S(MaxNumSchede, 2)

                MatCDS_C(1, 1) = 138
                MatCDS_C(1, 2) = 1

                MatCDS_S(1, 1) = 959
                MatCDS_S(2, 1) = 961
                MatCDS_S(3, 1) = 966
        End Select

        ' Copies the flag string one character per slot. With CompoFlag 1011, slot 1 gets 1, slot
        ' 2 gets 0, and slots 3 and 4 get 1; at i = 5 the remaining text is empty, so the loop
        ' stops. Slots past the string's length keep the value ReDim gave them, and characters
        ' past MaxNumSchede are ignored.
        For i = 1 To MaxNumSchede
            conta = MyRight(CompoFlag, Len(CompoFlag) + 1 - i)
            If Len(conta) = 0 Then Exit For

            MatCDS_S(i, 2) = MyLeft(conta, 1)
        Next i
    End Sub

    ''' <summary>
    ''' Expands every level and reselects the root; it also switches the tree to owner-drawn text.
    ''' </summary>
    Private Sub TSPEspandi_Click(sender As Object, e As EventArgs) Handles TSPEspandi.Click
        With Me.tvwCDS
            .SuspendLayout()
            .DrawMode = TreeViewDrawMode.OwnerDrawText
            .ExpandAll()

            .SelectedNode = .Nodes(0)                     'Seleziona il primo Campo nel layout
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Collapses everything, then reopens the root and its first subsystem so that subsystem's
    ''' components stay visible.
    ''' </summary>
    Private Sub TSPComprimi_Click(sender As Object, e As EventArgs) Handles TSPComprimi.Click
        With Me.tvwCDS
            .CollapseAll()
            .Nodes(0).Expand()                          'Archivio strutturale
            .Nodes(0).Nodes(0).Expand()                 'Sistemi prefabbracati

            .SelectedNode = .Nodes(0)                    'Seleziona il primo Campo nel layout
        End With
    End Sub

    ''' <summary>
    ''' Index is the position among siblings, so besides the root this also matches any second child
    ''' at any level.
    ''' </summary>
    Private Sub tvwCDS_AfterCollapse(sender As Object, e As TreeViewEventArgs) Handles tvwCDS.AfterCollapse
        If e.Node.Tag = "Archivio" Or e.Node.Index = 1 Then
            e.Node.SelectedImageIndex = 0
        End If
    End Sub

End Class
