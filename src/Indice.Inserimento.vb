' Builds the index tree TVIndice of a work, together with its database rows, from three sources:
' blank elements added on this form, nodes copied from the archive, and a CDS selection held in
' the MatCDS_C and MatCDS_S matrices. Each insertion starts at the source node's level and first
' recreates any missing ancestor under the selected work node NodX_OP. AddSubsistema returns True
' only when it created a row; AddCompo and AddScheda are used the same way, and on False the
' existing tree node is found by its key instead. Shared variables such as descrizione_sub_arc are
' filled before those calls, and id_idsubsistema is read back after them to build keys like "12
' IDSub". The flags fl_addsub, fl_addcompo, fl_addscheda and flcopyMul choose between adding a
' blank element, copying one element and copying a whole package.
Partial Public Class Indice
    Inherits System.Windows.Forms.Form

    'Subsistema

    'componente

    Public Sub InserisciNuovoElementoTVIndice(ByVal sender As String)
        'prendo nodo
        Dim NodoComp As TreeNode = Nothing
        Dim NodoSub As TreeNode = Nothing
        Dim NodoScheda As TreeNode = Nothing
        Dim NodoX As TreeNode
        Dim NodoY As TreeNode
        Dim NodoV As TreeNode = Nothing
        Dim IdFabb As Integer

        If NodX_OP Is Nothing Then
            MsgBox("Nessun Corpo d'Opera scelto!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Work node names start with the work's IDFabbricato, so Val keeps only that leading
        ' number, e.g. "7 IDOpera" gives 7.
        IdFabb = Val(NodX_OP.Name)

        ' The source node defaults to the copied node. Adding from this form starts instead from
        ' the work node when adding a subsystem, or from GbNodePro when adding a component or
        ' sheet.
        NodoV = GbCopyNode

        Select Case sender
            Case "Indice" 'dal Form Indice
                If fl_addsub Then
                    'se aggiunta sub da NodX_OP
                    NodoV = NodX_OP
                ElseIf fl_addcompo Or fl_addscheda Then
                    'se aggiunta compo da nodoPro
                    NodoV = GbNodePro
                End If

            Case "Archivio" 'dal Form Archivio
                NodoV = GbCopyNode

        End Select

        ' The source node's level sets how many ancestors must exist. Opera adds only a subsystem,
        ' Subsistemi adds a subsystem and possibly a component, Componenti goes down to a sheet,
        ' and Schede recreates the subsystem and component before copying the sheet.
        Select Case NodoV.Tag
            Case "Opera"
                ' A blank subsystem gets an empty description and Vuoto "False". AddSubsistema
                ' writes both into the new row.
                descrizione_sub_arc = ""
                struttura_vuoto_arc = "False"
                id_subsistema = "- Nuovo Sub Sistema -"
                'inserimento nuovo sub su Indice
                If ControlloChiave(TVIndice) Then
                    ' A True result from ControlloChiave is treated as a full index. The method
                    ' exits before this level is written, but ancestors written earlier in the
                    ' same call stay.
                    MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                    Exit Sub
                End If

                ' Whether the subsystem is new or already exists, AddSubsistema leaves its id in
                ' id_idsubsistema, so keys built afterwards on either branch point at the right
                ' node.
                If AddSubsistema(IdFabb, id_subsistema) Then
                    NodoSub = NodX_OP.Nodes.Add(id_idsubsistema & " IDSub", id_subsistema, 3, 3)
                    NodoSub.Tag = "Subsistemi"
                    NodX_OP.Expand()
                Else
                    ' During a package copy a name clash is not an error. The existing node is
                    ' reused so the package's components can still be attached under it.
                    If Not flcopyMul Then
                        MsgBox("Subsistema già inserito", MsgBoxStyle.Information)
                    Else
                        NodoSub = getNodeByVal(NodX_OP, id_idsubsistema & " IDSub")
                    End If
                End If
                If flcopyMul Then
                    'aggiunta pacchetto di subsistemi da Gestpro
                    AddCompoMul(IdFabb, id_idsubsistema, NodoSub)
                End If

            Case "Subsistemi"
                NodoX = NodoV
                id_subsistema = NodoV.Text
                ' The placeholder name is used only when adding from the form. Otherwise id_compo
                ' is not assigned in this branch and keeps its current shared value.
                If fl_addcompo Then id_compo = "- Nuovo Componente -" : id_idmodello = 8

                ' When copying (neither add flag set), the archive subsystem's description and
                ' Vuoto are loaded first, because AddSubsistema stores them in the new row. The
                ' archive id is the leading number of GbCopyNode.Name.
                If Not fl_addsub And Not fl_addcompo Then
                    id_idsubsistema_arc = Val(GbCopyNode.Name)
                    Dim sqlsub As String = "select * from Subsistemi where IDSubsistema = " & id_idsubsistema_arc & ""
                    descrizione_sub_arc = AssegnaCampoArc(sqlsub, "descrizione")
                    struttura_vuoto_arc = AssegnaCampoArc(sqlsub, "Vuoto")
                End If

                'inserimento Subsistema
                If ControlloChiave(TVIndice) Then
                    MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                    Exit Sub
                End If
                If AddSubsistema(IdFabb, id_subsistema) Then
                    NodoSub = NodX_OP.Nodes.Add(id_idsubsistema & " IDSub", NodoX.Text, 3, 3)
                    NodoSub.Tag = "Subsistemi"
                    NodX_OP.Expand()
                Else
                    ' The existing subsystem is always looked up here, because a component may
                    ' still be added beneath it.
                    NodoSub = getNodeByVal(NodX_OP, id_idsubsistema & " IDSub")
                    If Not fl_addcompo Then
                        MsgBox("Subsistema già inserito", MsgBoxStyle.Information)
                    End If
                End If

                ' A single copy from the archive (Shift) of a subsystem or component recreates only
                ' the missing ancestors; a multiple copy also brings its children; the new child
                ' element is added only from this form.
                If sender <> "Archivio" Or flcopyMul Then
                    If Not flcopyMul Then
                        'inserimento Componente
                        If AddCompo(IdFabb, id_idsubsistema, id_compo) Then
                            NodoComp = NodoSub.Nodes.Add(id_idcompo & " IDComp", id_compo, 4, 4)
                            NodoComp.Tag = "Componenti"
                            NodoV.Expand()
                        Else
                            MsgBox("Componennte già inserito", MsgBoxStyle.Information)
                        End If
                    Else ' selezione Pacchetto in GestPro
                        'aggiunta pacchetto di componenti
                        AddCompoMul(IdFabb, id_idsubsistema, NodoSub)
                    End If
                End If
                ' Cleared so that a later call is not treated as adding a new component.
                fl_addcompo = False
            Case "Componenti"
                ' The copied component's parent supplies the subsystem name. AssegnaIDModello
                ' derives the model id from the component name.
                NodoX = NodoV.Parent
                NodoY = NodoV
                id_subsistema = NodoX.Text
                id_compo = NodoY.Text
                id_idmodello = AssegnaIDModello(id_compo)
                If fl_addscheda Then id_scheda = "- Nuova Scheda -"

                If Not fl_addcompo And Not fl_addscheda Then
                    ' Archive ids come from the copied node and its parent; for example, names "12
                    ' IDSub" and "40 IDComp" give 12 and 40.
                    id_idsubsistema_arc = Val(GbCopyNode.Parent.Name)
                    id_idcompo_arc = Val(GbCopyNode.Name)
                    Dim sqlsub As String = "select * from Subsistemi where IDSubsistema = " & id_idsubsistema_arc & ""
                    descrizione_sub_arc = AssegnaCampoArc(sqlsub, "descrizione")
                    struttura_vuoto_arc = AssegnaCampoArc(sqlsub, "Vuoto")
                    Dim sqlcompo As String = "select * from Componenti where IDComponente= " & id_idcompo_arc & ""
                    descrizione_compo_arc = AssegnaCampoArc(sqlcompo, "descrizione")
                End If

                'inserimento Subsistema
                If ControlloChiave(TVIndice) Then
                    MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                    Exit Sub
                End If
                If AddSubsistema(IdFabb, id_subsistema) Then
                    NodoSub = NodX_OP.Nodes.Add(id_idsubsistema & " IDSub", NodoX.Text, 3, 3)
                    NodoSub.Tag = "Subsistemi"
                Else
                    NodoSub = getNodeByVal(NodX_OP, id_idsubsistema & " IDSub")
                End If

                ' On a full index the component step is skipped without a message. The check after
                ' it then reports the limit and exits before NodoComp would be used.
                If ControlloChiave(TVIndice) Then
                Else
                    'inserimento Componente
                    If AddCompo(IdFabb, id_idsubsistema, id_compo) Then
                        NodoComp = NodoSub.Nodes.Add(id_idcompo & " IDComp", NodoY.Text, 4, 4)
                        NodoComp.Tag = "Componenti"
                        NodoSub.Expand()
                    Else
                        ' An existing component is found by its key so that the sheet can go under
                        ' it. The duplicate message is suppressed while a sheet is being added.
                        NodoComp = getNodeByVal(NodoSub, id_idcompo & " IDComp")
                        If Not fl_addscheda Then
                            MsgBox("Componennte già inserito", MsgBoxStyle.Information)
                        End If
                    End If
                End If
                If ControlloChiave(TVIndice) Then
                    MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                    Exit Sub
                End If
                If sender <> "Archivio" Or flcopyMul Then
                    If Not flcopyMul Then
                        ' A blank sheet starts with no archive description.
                        descrizione_sche_arc = ""
                        'inserimento scheda
                        If AddScheda(IdFabb, id_scheda) Then
                            NodoComp.Nodes.Add(id_idscheda & " IDSche", id_scheda, 5, 5).Tag = "Schede"
                            NodoComp.Expand()
                        Else
                            MsgBox("Scheda già inserita", MsgBoxStyle.Information)
                        End If
                    Else ' selezione Pacchetto in GestPro
                        'aggiunta pacchetto di componenti
                        AddSchedaMul(IdFabb, NodoComp)
                    End If
                End If
                ' Cleared so that a later call is not treated as adding a new sheet.
                fl_addscheda = False
            Case "Schede"
                ' Copying a sheet needs both ancestors: the grandparent supplies the subsystem and
                ' the parent supplies the component.
                NodoX = NodoV.Parent.Parent
                NodoY = NodoV.Parent
                NodoScheda = NodoV
                id_subsistema = NodoX.Text
                id_compo = NodoY.Text
                id_scheda = NodoScheda.Text
                id_idmodello = AssegnaIDModello(id_compo)

                If Not fl_addscheda Then
                    ' The three archive ids are read from the copied sheet node and its two
                    ' ancestors, each by the leading number of its Name.
                    id_idsubsistema_arc = Val(GbCopyNode.Parent.Parent.Name)
                    id_idcompo_arc = Val(GbCopyNode.Parent.Name)
                    id_idscheda_arc = Val(GbCopyNode.Name)
                    Dim sqlsub As String = "select * from Subsistemi where IDSubsistema = " & id_idsubsistema_arc & ""
                    descrizione_sub_arc = AssegnaCampoArc(sqlsub, "descrizione")
                    struttura_vuoto_arc = AssegnaCampoArc(sqlsub, "Vuoto")
                    Dim sqlcompo As String = "select * from Componenti where IDComponente= " & id_idcompo_arc & ""
                    descrizione_compo_arc = AssegnaCampoArc(sqlcompo, "descrizione")
                    Dim sqlscheda As String = "select * from Schede where IDSchede = " & id_idscheda_arc & ""
                    descrizione_sche_arc = AssegnaCampoArc(sqlscheda, "descrizione")
                    immagine_sche_arc = AssegnaCampoArc(sqlscheda, "immagine")
                    usocorretto_sche_arc = AssegnaCampoArc(sqlscheda, "usocorretto")
                End If

                'inserimento Subsistema
                If ControlloChiave(TVIndice) Then
                    MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                    Exit Sub
                End If
                If AddSubsistema(IdFabb, id_subsistema) Then
                    NodoSub = NodX_OP.Nodes.Add(id_idsubsistema & " IDSub", NodoX.Text, 3, 3)
                    NodoSub.Tag = "Subsistemi"
                Else
                    NodoSub = getNodeByVal(NodX_OP, id_idsubsistema & " IDSub")
                End If

                'inserimento Componente
                If ControlloChiave(TVIndice) Then
                    MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                    Exit Sub
                End If
                If AddCompo(IdFabb, id_idsubsistema, id_compo) Then
                    NodoComp = NodoSub.Nodes.Add(id_idcompo & " IDComp", NodoY.Text, 4, 4)
                    NodoComp.Tag = "Componenti"
                    NodoSub.Expand()
                Else
                    ' A duplicate component reuses the existing node during a plain copy. When
                    ' adding a component it only shows a message, and when adding a sheet nothing
                    ' is done here.
                    If Not fl_addscheda Then
                        'in caso di copia uso sempre mai riscrivere nella lista dell'indice
                        If Not fl_addcompo Then
                            NodoComp = getNodeByVal(NodoSub, id_idcompo & " IDComp")
                        Else
                            MsgBox("Componennte già inserito", MsgBoxStyle.Information)
                        End If
                    End If
                End If
                If ControlloChiave(TVIndice) Then
                    MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                    Exit Sub
                End If
                'inserimento scheda
                If AddScheda(IdFabb, id_scheda) Then
                    NodoComp.Nodes.Add(id_idscheda & " IDSche", NodoScheda.Text, 5, 5).Tag = "Schede"
                    NodoComp.Expand()
                Else
                    MsgBox("Scheda già inserita", MsgBoxStyle.Information)
                End If
        End Select
        ' Saving and reopening run only when a branch reaches the end. Every early exit skips
        ' both.
        AggiornaDataBase()
        ApriDatabase()
    End Sub

    ''' <summary>
    ''' Imports a CDS selection into the index. It adds the work named after the database file, one
    ''' archive subsystem picked by TipoFileCDS, and each flagged component with its flagged sheets,
    ''' all attached under TVIndice.Nodes(0).
    ''' </summary>
    Private Sub InserisciInTVIndiceDaCDS()
        Dim idfab As Integer
        Dim NomeOpera As String
        Dim i, j As Integer
        Dim strsql As String
        Dim NodoTemp As TreeNode = Nothing
        Dim NodoComp As TreeNode = Nothing

        ' CopyConn holds aconn for the length of the import and is cleared at the end.
        CopyConn = aconn
        ' The work name is the database file name without folder or extension, e.g.
        ' "C:\dati\Ponte.mdb" gives "Ponte.mdb" and then "Ponte". Slashes are turned into
        ' backslashes first so either separator works.
        NomeOpera = MyRight(NomeDataBase, Len(NomeDataBase) - InStrRev(Replace(NomeDataBase, "/", "\"), "\"))
        NomeOpera = MyLeft(NomeOpera, (InStr(NomeOpera, ".") - 1))
        ' If several rows match, the last one's IDFabbricato is used; if none match, idfab stays
        ' 0.
        For Each row As DataRow In OperaTable.Select("idopera = '" & Replace(NomeOpera, "'", "''") & "'")
            idfab = row.Item("IDFabbricato")
        Next
        AddNodeI_Progetto(idfab, NomeOpera)
        ' The file type picks the archive subsystem to copy: 1 for "cds", 43 for any other type.
        Select Case TipoFileCDS
            Case "cds"
                id_idsubsistema_arc = 1
            Case Else
                id_idsubsistema_arc = 43
        End Select
        strsql = "select * from Subsistemi where IDSubsistema = " & id_idsubsistema_arc & ""
        descrizione_sub_arc = AssegnaCampoArc(strsql, "descrizione")
        struttura_vuoto_arc = AssegnaCampoArc(strsql, "Vuoto")
        id_subsistema = AssegnaCampoArc(strsql, "nomesubsistema")
        If AddSubsistema(idfab, id_subsistema) Then
            NodoComp = TVIndice.Nodes(0).Nodes.Add(id_idsubsistema & " IDSub", id_subsistema, 3, 3)
            NodoComp.Tag = "Subsistemi"
        Else
            NodoComp = getNodeByVal(TVIndice.Nodes(0), id_idsubsistema & " IDSub")
        End If

        ' Matrix rows start at 1. Column 2 equal to 1 marks a selected row, and column 1 holds the
        ' archive id.
        For i = 1 To MaxNumCompo
            If MatCDS_C(i, 2) = 1 Then
                id_idcompo_arc = MatCDS_C(i, 1)
                Dim sqlcompo As String = "select * from Componenti where IDComponente= " & id_idcompo_arc & ""
                descrizione_compo_arc = AssegnaCampoArc(sqlcompo, "descrizione")
                id_compo = AssegnaCampoArc(sqlcompo, "nomecomponente")
                id_idmodello = AssegnaCampoArc(sqlcompo, "IDModello")
                'inserimento Componente
                fl_addcompo = False
                If AddCompo(idfab, id_idsubsistema, id_compo) Then
                    NodoTemp = NodoComp.Nodes.Add(id_idcompo & " IDComp", id_compo, 4, 4)
                    NodoTemp.Tag = "Componenti"
                    NodoComp.Expand()
                Else
                    NodoTemp = getNodeByVal(NodoComp, id_idcompo & " IDComp")
                End If
                For j = 1 To MaxNumSchede
                    If MatCDS_S(j, 2) = 1 Then
                        id_idscheda_arc = MatCDS_S(j, 1)
                        Dim sqlscheda As String = "select * from Schede where IDSchede = " & id_idscheda_arc & ""
                        ' A sheet is placed only under the component its archive row belongs to,
                        ' so every flagged sheet is checked against each flagged component.
                        If AssegnaCampoArc(sqlscheda, "IDComponente") = id_idcompo_arc Then
                            descrizione_sche_arc = AssegnaCampoArc(sqlscheda, "descrizione")
                            immagine_sche_arc = AssegnaCampoArc(sqlscheda, "immagine")
                            usocorretto_sche_arc = AssegnaCampoArc(sqlscheda, "usocorretto")
                            'trovo scheda
                            id_scheda = AssegnaCampoArc(sqlscheda, "nomeschede")
                            'inserimento scheda
                            fl_addscheda = False
                            ' A sheet that already exists is skipped without a message.
                            If AddScheda(idfab, id_scheda) Then
                                NodoTemp.Nodes.Add(id_idscheda & " IDSche", id_scheda, 5, 5).Tag = "Schede"
                                NodoTemp.Expand()
                            End If
                        End If
                    End If
                Next
            End If
        Next
        fl_Cds = False
        ' Both matrices are replaced by single-element arrays so the next import starts with no
        ' selection.
        MatCDS_C = New Object(0, 0) {}
        MatCDS_S = New Object(0, 0) {}
        CopyConn = Nothing

        ' Save errors are reported to the user.
        Try
            AggiornaDataBase()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Creates an empty work row, saves it to obtain its database id, and adds a root tree node
    ''' keyed by that id.
    ''' </summary>
    Private Sub AddOpera()
        Dim nuova As DataRow = Nothing
        Try
            With OperaTable
                nuova = .Rows.Add()
                OperaDA.Update(OperaTable)
                OperaDA.Fill(OperaTable)
                ' After the reload, the new work's id is taken as the highest IDFabbricato, which
                ' relies on the database giving the new row the largest id.
                Dim nnn As Integer = .Compute("MAX(IDFabbricato)", "")
                Dim DR As DataRow() = .Select("IDFabbricato = '" & nnn & "'")
                Dim r As DataRow
                For Each r In DR
                    ' The placeholder name is set only in the DataTable; this method does not save
                    ' it.
                    r.Item("IDOpera") = "- Nuova Opera -"
                Next
                ' Image 1 is the normal icon and image 2 the selected icon. The Tag "Opera" is
                ' what InserisciNuovoElementoTVIndice switches on.
                TVIndice.Nodes.Add(nnn & " IDOpera", "- Nuova Opera -", 1, 2).Tag = "Opera"
            End With
        Catch ex As Exception
            ' If the save failed, RejectChanges on the still-Added row removes it from the table.
            If nuova IsNot Nothing AndAlso nuova.RowState = DataRowState.Added Then nuova.RejectChanges()
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when it inserted a new subsystem row for this work. In every case that
    ''' does not throw, id_idsubsistema ends up as the new or existing row's id. An exception is
    ''' swallowed, so the result is False and id_idsubsistema keeps its previous value.
    ''' </summary>
    Private Function AddSubsistema(ByRef idfab As Object, ByVal idsub As Object) As Boolean
        Dim DV As DataView
        Dim DR As DataRow()
        Dim r As DataRow
        AddSubsistema = False

        Try
            ' Matching is by work id and subsystem name. Single quotes in the name are doubled for
            ' the filter syntax, e.g. d'arte becomes 'd''arte'.
            SubsisBS.Filter = "idfabbricato = " & "'" & idfab & "' and nomesubsistema = " & "'" & Replace(idsub, "'", "''") & "'"
            With SubsisTable
                'filtro dataview
                .DefaultView.RowFilter = SubsisBS.Filter
                DV = .DefaultView
                ' No match means the subsystem is new for this work. A duplicate name under the
                ' same work is never inserted twice.
                If DV.Count = 0 Then
                    r = SubsisTable.Rows.Add()
                    r.Item("IDFabbricato") = idfab
                    r.Item("nomesubsistema") = idsub
                    ' A Nothing description is stored as an empty string.
                    r.Item("descrizione") = If(descrizione_sub_arc, "")
                    r.Item("Vuoto") = struttura_vuoto_arc
                    SubsisDA.Update(SubsisTable)
                    SubsisDA.Fill(SubsisTable)
                    ' The new id is taken as the highest IDSubsistema after the reload, the same
                    ' rule AddOpera uses.
                    id_idsubsistema = .Compute("MAX(IDSubsistema)", "")
                    DR = .Select("IDSubsistema = '" & id_idsubsistema & "'")

                    For Each r In DR
                        ' IDInserimento is set to the row's own id in memory only; this method
                        ' does not save it.
                        r.Item("IDInserimento") = id_idsubsistema
                    Next
                    AddSubsistema = True
                Else
                    id_idsubsistema = DV.Item(0).Item("IDSubsistema")
                    SubsisBS.Filter = ""
                End If
                ' Only the binding source filter is cleared on both paths. The table's DefaultView
                ' keeps its RowFilter.
                SubsisBS.Filter = ""
            End With
        Catch ex As Exception
        End Try

    End Function

End Class
