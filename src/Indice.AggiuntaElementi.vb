' Copies components, their cards and their descriptions from the CopyConn source into the tables
' saved through MyConn, CompoDA and SchedeDA, and adds matching nodes to TVIndice. AddCompoMul
' walks the source components of one subsystem, inserts or reuses each by name, then calls
' AddDesCompo and AddSchedaMul. AddSchedaMul does the same for cards and calls AddTabBottoni. The
' methods share state through form fields: id_idcompo_arc and id_idscheda_arc hold the source
' keys, and id_idcompo and id_idscheda hold the target keys. Each of these fields must be set
' before the next call reads it. New keys are taken as the column maximum after each save and
' reload.
Imports System.Data.OleDb
Partial Public Class Indice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up a component by building and name. On a miss it inserts, saves and reloads the
    ''' component and sets the form field id_idcompo to the new key. On a hit it sets id_idcompo to
    ''' the existing key, so callers can read id_idcompo after either outcome.
    ''' </summary>
    Private Function AddCompo(ByRef idfab As Object, ByVal idsub As Object, ByVal idcompo As Object) As Boolean

        ' Returns True only when a new row is inserted. An existing match or any error returns
        ' False, and errors are shown.
        AddCompo = False
        Try
            ' Single quotes in the name are doubled so the filter expression stays valid. For
            ' example, "l'asse" becomes "l''asse".
            CompoBS.Filter = "idfabbricato = '" & idfab & "' and nomecomponente = '" & Replace(idcompo, "'", "''") & "'"
            With CompoTable
                ' The same filter goes onto the table's DefaultView, and its Count decides whether
                ' to insert or reuse.
                .DefaultView.RowFilter = CompoBS.Filter
                If .DefaultView.Count = 0 Then
                    ' Rows.Add() with no values appends a row with default values, and the columns
                    ' are then filled one by one.
                    Dim NewRow As DataRow = .Rows.Add()
                    NewRow.Item("IDFabbricato") = idfab
                    NewRow.Item("IDSubsistema") = idsub
                    NewRow.Item("nomecomponente") = idcompo
                    NewRow.Item("IDModello") = id_idmodello
                    ' The & "" turns a Nothing description into an empty string.
                    NewRow.Item("descrizione") = descrizione_compo_arc & ""
                    ' Update writes the row, and Fill reloads it so the key assigned by the
                    ' database appears. The new key is then read as MAX(IDComponente), which is
                    ' correct only if keys grow with each insert.
                    CompoDA.Update(CompoTable)
                    CompoDA.Fill(CompoTable)
                    id_idcompo = .Compute("MAX(IDComponente)", "")
                    ' IDInserimento is set to the new key on the in-memory row only, and this
                    ' method does not save that change.
                    Dim StrIDCom As DataRow() = .Select("IDComponente = '" & id_idcompo & "'")
                    Dim dr As DataRow
                    For Each dr In StrIDCom
                        dr("IDInserimento") = id_idcompo
                    Next
                    AddCompo = True
                    ' With fl_addcompo False, the descriptions of source component id_idcompo_arc
                    ' are copied to the new component. A reused component gets no copy.
                    If fl_addcompo = False Then
                        Call AddDesCompo(idfab, id_idcompo_arc, id_idcompo)
                    End If
                Else
                    ' Only the first matching row is used when several share the building and
                    ' name.
                    id_idcompo = .DefaultView(0).Item("IDComponente")
                    CompoBS.Filter = ""
                End If
                CompoBS.Filter = ""
            End With
        Catch ex As Exception
            ' After an error the return value stays False.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Function
    ''' <summary>
    ''' Copies every component of source subsystem id_idsubsistema_arc into building idfab. The
    ''' idsub parameter is only written into new rows and does not choose the source. A tree node is
    ''' added under newSubNode for each inserted component, and each component's cards are then
    ''' copied.
    ''' </summary>
    Private Sub AddCompoMul(ByRef idfab As Object, ByVal idsub As Object, ByVal newSubNode As Object)
        Dim newNode As System.Windows.Forms.TreeNode = Nothing
        Dim sql_arcsub As String
        sql_arcsub = "select * from Componenti where IDSubsistema = ?"
        Dim cmdarcsub As OleDbCommand = New OleDbCommand(sql_arcsub, CopyConn)
        cmdarcsub.Parameters.AddWithValue("?", id_idsubsistema_arc)
        Dim Reader_arcsub As OleDbDataReader = cmdarcsub.ExecuteReader()
        With Reader_arcsub
            If .HasRows = False Then
                Reader_arcsub.Close()
                Exit Sub
            End If
            While .Read
                ' id_idcompo_arc is set on each row before AddDesCompo and AddSchedaMul run,
                ' because both read it to find the source descriptions and cards.
                id_idcompo_arc = .Item("IDComponente")
                ' An error on one row is dropped by the empty Catch, so the loop moves on to the
                ' next source component.
                Try
                    ' Matching uses building and name only, so a same-named component already
                    ' under another subsystem is reused, not copied.
                    CompoBS.Filter = "idfabbricato = '" & idfab & "' And nomecomponente = '" & Replace(.Item("nomecomponente"), "'", "''") & "'"
                    CompoTable.DefaultView.RowFilter = CompoBS.Filter
                    If CompoTable.DefaultView.Count = 0 Then
                        Dim NewRow As DataRow = CompoTable.Rows.Add()
                        NewRow.Item("IDFabbricato") = idfab
                        NewRow.Item("IDSubsistema") = idsub
                        NewRow.Item("nomecomponente") = .Item("nomecomponente")
                        NewRow.Item("IDModello") = .Item("IDModello")
                        NewRow.Item("descrizione") = .Item("descrizione")
                        CompoDA.Update(CompoTable)
                        CompoDA.Fill(CompoTable)
                        id_idcompo = CompoTable.Compute("MAX(IDComponente)", "")
                        Dim StrIDCom As DataRow() = CompoTable.Select("IDComponente = '" & id_idcompo & "'")
                        Dim dr As DataRow
                        For Each dr In StrIDCom
                            dr("IDInserimento") = id_idcompo
                        Next
                        Call AddDesCompo(idfab, id_idcompo_arc, id_idcompo)
                        ' When Key_Bit, Key_Stampe and Key_Trial are all False and the tree holds
                        ' more than 20 nodes, the whole method returns here. The current component
                        ' is already saved, but it gets no node and no cards.
                        If Key_Bit = False And Key_Stampe = False And Key_Trial = False Then
                            If TVIndice.Nodes.Count > 20 Then
                                Exit Sub
                            End If
                        End If
                        ' The node key is the new id followed by " IDComp"; for example, 15
                        ' becomes "15 IDComp". Image index 4 is used for both the normal and the
                        ' selected state.
                        newNode = newSubNode.Nodes.Add(id_idcompo & " IDComp", .Item("nomecomponente").ToString, 4, 4)
                        newNode.Tag = "Componenti"
                        newSubNode.Expand()
                    Else
                        id_idcompo = CompoTable.DefaultView(0).Item("IDComponente")
                        ' For a reused component, its existing node is found by that same key so
                        ' that cards can be attached to it.
                        newNode = getNodeByVal(newSubNode, id_idcompo & " IDComp")
                        CompoBS.Filter = ""
                    End If
                    CompoBS.Filter = ""
                    ' Cards are copied for both new and reused components, using the id_idcompo
                    ' and id_idcompo_arc values just set.
                    Call AddSchedaMul(idfab, newNode)
                Catch ex As Exception
                End Try
            End While
        End With
        Reader_arcsub.Close()
        Reader_arcsub = Nothing
    End Sub
    ''' <summary>
    ''' Runs sqlarc on CopyConn and returns field campo from the last row read. With no rows it
    ''' returns "", and the "" &amp; converts the value to a string, turning DBNull into "".
    ''' </summary>
    Private Function AssegnaCampoArc(ByVal sqlarc As String, ByVal campo As String) As String
        Dim elencolegame As String = ""
        Dim cmdArc As OleDbCommand = New OleDbCommand(sqlarc, CopyConn)
        Dim ReaderArc As IDataReader = cmdArc.ExecuteReader()
        While ReaderArc.Read()
            elencolegame = "" & ReaderArc.Item(campo)
        End While
        ReaderArc.Close()
        Return elencolegame
    End Function
    ''' <summary>
    ''' Returns 0 when fl_addcompo or fl_addscheda is set. Otherwise it looks up source components
    ''' by name and returns the IDModello of the last matching row, or 0 when none match.
    ''' </summary>
    Private Function AssegnaIDModello(ByRef idcompo As Object) As Integer
        AssegnaIDModello = 0
        If fl_addcompo = True Or fl_addscheda = True Then
            Exit Function
        End If
        Dim sql_arccompo As String
        sql_arccompo = "select * from Componenti where nomecomponente = ?"
        Dim cmdarccompo As OleDbCommand = New OleDbCommand(sql_arccompo, CopyConn)
        cmdarccompo.Parameters.AddWithValue("?", "" & idcompo)
        Dim Reader_arccompo As OleDbDataReader = cmdarccompo.ExecuteReader()
        While Reader_arccompo.Read()
            AssegnaIDModello = Reader_arccompo.Item("IDModello")
        End While
        Reader_arccompo.Close()
    End Function
    Public Sub AddDesCompo(ByVal idfab As Object, ByVal descom_a As Object, ByVal descom_p As Object)

        Dim sql_AddDesC As String
        sql_AddDesC = "select * from Des_componenti where IDComponente = ?"
        Dim cmdDesC As OleDbCommand = New OleDbCommand(sql_AddDesC, CopyConn)
        ' descom_a is the source component whose descriptions are read from CopyConn.
        cmdDesC.Parameters.AddWithValue("?", "" & descom_a)
        Dim ReaderDesC As OleDbDataReader = cmdDesC.ExecuteReader()

        Dim sqlDesC As String

        sqlDesC = "select * from Des_componenti where IDComponente = ?"
        Dim daDesC As OleDbDataAdapter
        ' The target component's existing MyConn rows are loaded so that the adapter has a schema
        ' and the command builder can generate the insert.
        daDesC = New OleDbDataAdapter(sqlDesC, MyConn)
        daDesC.SelectCommand.Parameters.AddWithValue("?", "" & descom_p)
        Dim CmdDesC_bld As OleDbCommandBuilder = New OleDbCommandBuilder(daDesC)
        Dim TblDesC As DataTable = New DataTable()
        Dim bsDesC As BindingSource = New BindingSource()
        daDesC.Fill(TblDesC)
        bsDesC.DataSource = TblDesC
        Try
        With ReaderDesC
            While .Read
                Dim NewRow As DataRow = TblDesC.Rows.Add()
                ' KeyCtrl records the PrimaryKey of the source description row.
                NewRow.Item("KeyCtrl") = .Item("PrimaryKey")
                NewRow.Item("IDComponente") = descom_p
                NewRow.Item("IDFabbricato") = idfab
                NewRow.Item("bottone") = .Item("bottone")
                NewRow.Item("titolo") = .Item("titolo")
                NewRow.Item("descrizione") = .Item("descrizione")
                NewRow.Item("pm") = .Item("pm")
                NewRow.Item("mm") = .Item("mm")
                NewRow.Item("mt") = .Item("mt")
                NewRow.Item("mu") = .Item("mu")
                NewRow.Item("prestazioni") = .Item("prestazioni")
                NewRow.Item("livelli_minimi") = .Item("livelli_minimi")
                NewRow.Item("Normativa") = .Item("Normativa")
                ' classe_req points into Tab_CL_Requisiti. TrovaNomeCopia maps the source id to a
                ' MyConn id, inserting a new requirement class when needed. A null classe_req is
                ' left unset.
                If .Item("classe_req") IsNot DBNull.Value Then NewRow.Item("classe_req") = TrovaNomeCopia("Tab_CL_Requisiti", .Item("classe_req"))
            End While
        End With
        Finally
            ' The Finally closes the reader even when a column copy fails. With no Catch in this
            ' block, that exception reaches the caller.
            ReaderDesC.Close()
        End Try

        Try
            ' Validate commits pending control edits before the save. Errors in this block are
            ' shown.
            Me.Validate()
            bsDesC.EndEdit()
            ' Update inserts every row added in the loop. When the source component has no
            ' descriptions, nothing is written.
            daDesC.Update(TblDesC)
            daDesC.Dispose()
            CmdDesC_bld.Dispose()
            TblDesC.Dispose()
            bsDesC.Dispose()

        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try


    End Sub
    ''' <summary>
    ''' Maps an id from source lookup table Table to an id in MyConn. If the same id has the same
    ''' Descrizione, it is reused. Otherwise a new row is inserted with the source values and its
    ''' new id is returned.
    ''' </summary>
    Private Function TrovaNomeCopia(ByVal Table As String, ByVal am_ID_A As Integer) As Integer

        Dim appo_desc As String = ""
        Dim desc_trovato As String = ""
        ' The whole MyConn table is loaded, both to compare descriptions and to receive the
        ' insert.
        Dim sqlIDCmd_app As String = "select * from " & Table
        Dim daIDCmd_app As OleDbDataAdapter
        daIDCmd_app = New OleDbDataAdapter(sqlIDCmd_app, MyConn)
        Dim IDCmd_bld_app As OleDbCommandBuilder = New OleDbCommandBuilder(daIDCmd_app)
        Dim bsIDCmd_app As BindingSource = New BindingSource()
        Dim tbIDCmd_app As DataTable = New DataTable
        daIDCmd_app.Fill(tbIDCmd_app)
        bsIDCmd_app.DataSource = tbIDCmd_app
        ' The value 1 is returned when nothing else is assigned. This happens when the source has
        ' no row for the id but MyConn has one with a description: the descriptions differ, the
        ' re-read finds no rows, and 1 is returned.
        Dim ID_cmd_a As Integer = 1

        ' Tab_CL_Requisiti is keyed by ID_Req and copies DescrizioneEstesa and ClEsigenza. Every
        ' other table is keyed by ID and copies Codice and Specifica.
        Select Case Table
            Case "Tab_CL_Requisiti"
                Dim sql_cmd_app As String = "select * from " & Table & " where ID_Req = " _
                                                 & am_ID_A & ""
                Dim cmd_app As OleDbCommand = New OleDbCommand(sql_cmd_app, CopyConn)
                Dim Reader_cmd_app As OleDbDataReader = cmd_app.ExecuteReader()
                With Reader_cmd_app
                    If .HasRows Then
                        While .Read
                            ' If several source rows match, the last Descrizione read wins.
                            appo_desc = .Item("Descrizione")
                        End While
                    End If
                End With
                Dim foundRows_old() As DataRow
                foundRows_old = tbIDCmd_app.Select("ID_Req = '" & am_ID_A & "'")
                If foundRows_old.Count <> 0 Then
                    desc_trovato = foundRows_old(0).Item("Descrizione")
                End If
                ' For example, if source 7 is "Sicurezza" and MyConn 7 is also "Sicurezza", the
                ' result is 7. If MyConn 7 is "Comfort" or missing, a row is inserted and the new
                ' maximum is returned, say 12. If both are missing, "" equals "" and the result is
                ' 7.
                If appo_desc = desc_trovato Then 'non esiste una copia
                    ID_cmd_a = am_ID_A
                Else
                    ' The first reader pass is exhausted, so the command is executed again to read
                    ' the source row's other columns.
                    Reader_cmd_app.Close()
                    Reader_cmd_app = cmd_app.ExecuteReader()
                    While Reader_cmd_app.Read
                        With tbIDCmd_app
                            Dim NewRow As DataRow = .Rows.Add()
                            NewRow.Item("Descrizione") = appo_desc
                            NewRow.Item("DescrizioneEstesa") = Reader_cmd_app("DescrizioneEstesa")
                            NewRow.Item("ClEsigenza") = Reader_cmd_app("ClEsigenza")
                            ' Each inserted row is saved and reloaded at once, so MAX(ID_Req)
                            ' already includes its database key.
                            daIDCmd_app.Update(tbIDCmd_app)
                            daIDCmd_app.Fill(tbIDCmd_app)
                            ID_cmd_a = .Compute("MAX(ID_Req)", "")
                        End With
                    End While
                End If
                Reader_cmd_app.Close()

            Case Else
                Dim sql_cmd_app As String = "select * from " & Table & " where ID = " _
                                                 & am_ID_A & ""
                Dim cmd_app As OleDbCommand = New OleDbCommand(sql_cmd_app, CopyConn)
                Dim Reader_cmd_app As OleDbDataReader = cmd_app.ExecuteReader()
                With Reader_cmd_app
                    If .HasRows Then
                        While .Read
                            appo_desc = .Item("Descrizione")
                        End While
                    End If
                End With
                Dim foundRows_old As DataRow() = tbIDCmd_app.Select("ID = '" & am_ID_A & "'")
                If foundRows_old.Count <> 0 Then
                    desc_trovato = foundRows_old(0).Item("Descrizione")
                End If
                ' This follows the same rule as the Tab_CL_Requisiti branch, with ID as the key
                ' column.
                If appo_desc = desc_trovato Then 'non esiste una copia
                    ID_cmd_a = am_ID_A
                Else
                    Reader_cmd_app.Close()
                    Reader_cmd_app = cmd_app.ExecuteReader()
                    While Reader_cmd_app.Read
                        With tbIDCmd_app
                            Dim NewRow As DataRow = .Rows.Add()
                            NewRow.Item("Descrizione") = appo_desc
                            NewRow.Item("Codice") = Reader_cmd_app("Codice")
                            NewRow.Item("Specifica") = Reader_cmd_app("Specifica")
                            daIDCmd_app.Update(tbIDCmd_app)
                            daIDCmd_app.Fill(tbIDCmd_app)
                            ' The new key is read as the maximum ID after the save and reload.
                            ID_cmd_a = .Compute("MAX(ID)", "")
                        End With
                    End While
                End If
                Reader_cmd_app.Close()
        End Select
        ' A failure in this final save is ignored, and the id found above is still returned.
        Me.Validate()
        Try
            bsIDCmd_app.EndEdit()
            daIDCmd_app.Update(tbIDCmd_app)
        Catch ex As System.Exception
        End Try
        daIDCmd_app.Dispose()
        IDCmd_bld_app.Dispose()
        bsIDCmd_app.Dispose()
        tbIDCmd_app.Dispose()
        Return ID_cmd_a

    End Function
    ''' <summary>
    ''' Finds a card by building and name in SchedeTable. It returns True only when a row is
    ''' inserted, and it leaves the card's key in id_idscheda.
    ''' </summary>
    Private Function AddScheda(ByRef idfab As Object, ByVal idscheda As Object) As Boolean

        AddScheda = False
        ' The empty Catch drops any error, and the method then returns False.
        Try
            SchedeBS.Filter = "idfabbricato = '" & idfab & "' and nomeschede = '" & Replace(idscheda, "'", "''") & "'"
            With SchedeTable
                .DefaultView.RowFilter = SchedeBS.Filter
                ' With a match present and the Ctrl key held, the method returns False at once,
                ' without updating id_idscheda or copying buttons.
                If .DefaultView.Count <> 0 And My.Computer.Keyboard.CtrlKeyDown = True Then
                    Exit Function
                End If
                If .DefaultView.Count = 0 Then
                    Dim NewRow As DataRow = .Rows.Add()
                    NewRow.Item("IDFabbricato") = idfab
                    NewRow.Item("IDComponente") = id_idcompo
                    ' The name stored comes from the form field id_scheda, while the filter above
                    ' uses the parameter idscheda.
                    NewRow.Item("nomeschede") = id_scheda
                    NewRow.Item("descrizione") = descrizione_sche_arc & ""
                    NewRow.Item("Immagine") = immagine_sche_arc & ""
                    NewRow.Item("usocorretto") = usocorretto_sche_arc & ""
                    SchedeDA.Update(SchedeTable)
                    SchedeDA.Fill(SchedeTable)
                    id_idscheda = .Compute("MAX(IDSchede)", "")
                    Dim StrIDSche As DataRow() = .Select("IDSchede = '" & id_idscheda & "'")
                    Dim dr As DataRow
                    For Each dr In StrIDSche
                        dr("IDInserimento") = id_idscheda
                    Next
                    AddScheda = True
                ElseIf Not (.DefaultView(0).Item("IDComponente") = id_idcompo) Then

                    Dim NewRow As DataRow = .Rows.Add()
                    NewRow.Item("IDFabbricato") = idfab
                    NewRow.Item("IDComponente") = id_idcompo
                    NewRow.Item("nomeschede") = id_scheda
                    NewRow.Item("descrizione") = descrizione_sche_arc & ""
                    NewRow.Item("Immagine") = immagine_sche_arc & ""
                    NewRow.Item("usocorretto") = usocorretto_sche_arc & ""
                    SchedeDA.Update(SchedeTable)
                    SchedeDA.Fill(SchedeTable)
                    id_idscheda = .Compute("MAX(IDSchede)", "")
                    Dim StrIDSche As DataRow() = .Select("IDSchede = '" & id_idscheda & "'")
                    Dim dr As DataRow
                    For Each dr In StrIDSche
                        dr("IDInserimento") = id_idscheda
                    Next
                    AddScheda = True
                Else
                    ' Otherwise the existing card's key is reused.
                    id_idscheda = .DefaultView(0).Item("idschede")
                    SchedeBS.Filter = ""
                End If
                SchedeBS.Filter = ""
            End With
            ' Unless fl_addscheda is set, buttons are copied from source card id_idscheda_arc to
            ' id_idscheda in all three branches, including when a card is reused.
            If fl_addscheda = False Then
                Call AddTabBottoni(id_idscheda_arc, id_idscheda)
            End If
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Copies every card of source component id_idcompo_arc into target component id_idcompo for
    ''' building idfab, adding nodes under NodeCompo. The caller must set both fields first, as
    ''' AddCompoMul does.
    ''' </summary>
    Private Sub AddSchedaMul(ByRef idfab As Object, ByVal NodeCompo As Object)
        Dim sql_arcsche As String
        sql_arcsche = "select * from Schede where IDComponente= ?"
        Dim cmdarcsche As OleDbCommand = New OleDbCommand(sql_arcsche, CopyConn)
        cmdarcsche.Parameters.AddWithValue("?", id_idcompo_arc)
        Dim Reader_arcsche As OleDbDataReader = cmdarcsche.ExecuteReader()
        With Reader_arcsche
            If .HasRows = False Then
                Reader_arcsche.Close()
                Exit Sub
            End If
            While .Read
                id_idscheda_arc = .Item("IDSchede")
                ' An error on one card is dropped, and the loop goes on with the next one.
                Try
                    Dim PipoSche As String
                    PipoSche = Replace(.Item("nomeschede"), "'", "''")
                    ' The filter includes the component, so a same-named card under another
                    ' component gets its own row here.
                    SchedeBS.Filter = "idfabbricato = '" & idfab & "' And IDComponente = '" & id_idcompo & "' And nomeschede = '" & PipoSche & "'"
                    SchedeTable.DefaultView.RowFilter = SchedeBS.Filter
                    If SchedeTable.DefaultView.Count = 0 Then
                        Dim NewRow As DataRow = SchedeTable.Rows.Add()
                        NewRow.Item("IDFabbricato") = idfab
                        NewRow.Item("IDComponente") = id_idcompo
                        NewRow.Item("nomeschede") = .Item("nomeschede")
                        NewRow.Item("descrizione") = .Item("descrizione")
                        NewRow.Item("Immagine") = .Item("Immagine")
                        NewRow.Item("usocorretto") = .Item("usocorretto")
                        SchedeDA.Update(SchedeTable)
                        SchedeDA.Fill(SchedeTable)
                        id_idscheda = SchedeTable.Compute("MAX(IDSchede)", "")
                        Dim StrIDSche As DataRow() = SchedeTable.Select("IDSchede = '" & id_idscheda & "'")
                        Dim dr As DataRow
                        For Each dr In StrIDSche
                            dr("IDInserimento") = id_idscheda
                        Next
                        ' Buttons are copied only for newly inserted cards. The node key is the
                        ' new id followed by " IDSche", with image index 5. Existing cards get
                        ' neither a node nor buttons.
                        Call AddTabBottoni(id_idscheda_arc, id_idscheda)
                        NodeCompo.Nodes.Add(id_idscheda & " IDSche", .Item("nomeschede"), 5, 5).Tag = "Schede"
                        NodeCompo.Expand()
                        SchedeBS.Filter = ""
                    End If
                Catch ex As Exception
                End Try
            End While
        End With
        Reader_arcsche.Close()
        Reader_arcsche = Nothing
    End Sub
End Class
