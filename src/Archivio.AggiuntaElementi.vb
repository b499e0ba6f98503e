' Copies a building's subsistemi, componenti and schede, with their descriptor rows and lookup
' values, from the database reached through CopyConn into the main archive. The main archive is
' held in SubsisTable, CompoTable and SchedeTable with their adapters and in aconn. Every add
' follows one pattern: filter the target table by parent and name, insert a row only when nothing
' matches, save with Update, reload with Fill, then take the new key as the MAX of the key column.
' Form-level fields such as id_idsubsistema, id_idcompo and id_idscheda, and their _arc
' counterparts for source IDs, carry IDs from one call to the next. Callers must therefore set
' them in hierarchy order: subsistema, then componente, then scheda. AddCompoMul and AddSchedaMul
' walk the source rows and also add TreeView nodes for what they insert.
Imports System
Imports System.IO
Imports System.Data.OleDb


Partial Public Class Archivio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when a new subsistema row is inserted. In both branches the resulting ID
    ''' is left in id_idsubsistema. Any exception is swallowed, which leaves the result False.
    ''' </summary>
    Private Function AddSubsistema(ByRef idfab, ByVal idsub) As Boolean
        AddSubsistema = False
        Try
            ' Single quotes in the name are doubled so the filter expression stays valid: the name
            ' L'ala becomes L''ala inside the quotes.
            SubsisBS.Filter = "idfabbricato = '" & idfab & "' and nomesubsistema = '" & Replace("" & idsub, "'", "''") & "'"
            With SubsisTable
                ' The count of matches is read from the table's default view, which is given the
                ' same expression as the binding source.
                .DefaultView.RowFilter = SubsisBS.Filter
                If .DefaultView.Count = 0 Then
                    'Aggiunta del subsistema
                    Dim row As DataRow = SubsisTable.Rows.Add()
                    row("IDFabbricato") = idfab
                    row("nomesubsistema") = idsub
                    row("descrizione") = descrizione_sub_arc & ""
                    ' Update writes the new row, and Fill reloads the table so that the key
                    ' assigned by the database becomes visible. MAX(IDSubsistema) then gives the
                    ' new row's ID, provided the new row received the highest key.
                    SubsisDA.Update(SubsisTable)
                    SubsisDA.Fill(SubsisTable)
                    id_idsubsistema = .Compute("MAX(IDSubsistema)", "")
                    ' IDInserimento is set to the row's own ID only in memory; this function calls
                    ' no Update afterwards, so the value is stored by a later save.
                    Dim rows() As DataRow = SubsisTable.Select("IDSubsistema = '" & id_idsubsistema & "'")
                    For Each row In rows
                        row("IDInserimento") = id_idsubsistema
                    Next
                    AddSubsistema = True
                Else 'Subsistema gia' esistente
                    ' When the name already exists under this building, the ID of the first match
                    ' is reused and nothing is written.
                    id_idsubsistema = .DefaultView(0)("IDSubsistema")
                    SubsisBS.Filter = ""
                End If
                SubsisBS.Filter = ""
            End With
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as AddSubsistema, keyed by parent subsistema ID and component name. It takes
    ''' IDModello from id_idmodello and the description from descrizione_compo_arc, and leaves the
    ''' resulting ID in id_idcompo.
    ''' </summary>
    Private Function AddCompo(ByRef idsub, ByVal idcompo) As Boolean
        AddCompo = False
        Try
            CompoBS.Filter = "IDSubsistema = '" & idsub & "' and nomecomponente = '" & Replace("" & idcompo, "'", "''") & "'"
            With CompoTable
                .DefaultView.RowFilter = CompoBS.Filter
                If .DefaultView.Count = 0 Then
                    'Aggiunta del componente
                    Dim row As DataRow = .Rows.Add()
                    row("IDSubsistema") = idsub
                    row("nomecomponente") = idcompo
                    row("IDModello") = id_idmodello
                    row("descrizione") = descrizione_compo_arc & ""
                    CompoDA.Update(CompoTable)
                    CompoDA.Fill(CompoTable)
                    id_idcompo = .Compute("MAX(IDComponente)", "")
                    Dim rows() As DataRow = CompoTable.Select("IDComponente = '" & id_idcompo & "'")
                    For Each row In rows
                        row("IDInserimento") = id_idcompo
                    Next
                    AddCompo = True
                    ' Descriptor rows are copied from the source component id_idcompo_arc only
                    ' after an insert and only when fl_addcompo is False; an existing component
                    ' gets none.
                    If Not fl_addcompo Then AddDesCompo(id_idcompo_arc, id_idcompo)
                Else 'Componente gia' inserito
                    id_idcompo = .DefaultView(0)("IDComponente")
                    CompoBS.Filter = ""
                End If
                CompoBS.Filter = ""
            End With
        Catch ex As Exception
        End Try
    End Function

    ' Aggiunta dei componenti al subsistema
    Private Sub AddCompoMul(ByVal AddNode, ByRef idsub)
        ' The source query uses id_idsubsistema_arc, not idsub. Each source component is matched
        ' by name under idsub in the main archive, inserted if missing, and then has its schede
        ' copied through AddSchedaMul, whether it was new or already present.
        Dim sqlstr As String = "select * from Componenti where IDSubsistema = ?"
        Dim comando As New OleDbCommand(sqlstr, CopyConn)
        ' id_idsubsistema_arc must convert to an Integer, otherwise CInt throws before any row is
        ' read.
        comando.Parameters.AddWithValue("IDSubsistema", CInt(id_idsubsistema_arc))
        Dim reader As OleDbDataReader = comando.ExecuteReader()
        Dim nodo As TreeNode = Nothing
        With reader
            If Not .HasRows Then .Close() : Exit Sub
            Do While .Read
                'scandisce i Compomentis
                id_idcompo_arc = !IDComponente
                Try
                    Dim appcompo As String = Replace("" & !nomecomponente, "'", "''")
                    CompoBS.Filter = "IDSubsistema = '" & idsub & "' And nomecomponente = '" & appcompo & "'"
                    CompoTable.DefaultView.RowFilter = CompoBS.Filter
                    ' A row is inserted only when no component with this name exists under idsub;
                    ' otherwise the existing one is reused.
                    If CompoTable.DefaultView.Count = 0 Then
                        Dim row As DataRow = CompoTable.Rows.Add()
                        row("IDSubsistema") = idsub
                        row("nomecomponente") = !nomecomponente
                        row("IDModello") = !IDModello
                        row("descrizione") = !descrizione
                        CompoDA.Update(CompoTable)
                        CompoDA.Fill(CompoTable)
                        id_idcompo = CompoTable.Compute("MAX(IDComponente)", "")
                        Dim rows() As DataRow = CompoTable.Select("IDComponente = '" & id_idcompo & "'")
                        For Each row In rows
                            row("IDInserimento") = id_idcompo
                        Next
                        AddDesCompo(id_idcompo_arc, id_idcompo)
                        ' The node key joins the new ID and a marker, so ID 57 gives "57 IDComp";
                        ' image index 4 is used for both states.
                        nodo = AddNode.Nodes.Add("" & id_idcompo & " IDComp" & "", !nomecomponente.ToString, 4, 4)
                        nodo.Tag = "Componenti"
                        AddNode.Expand()
                    Else
                        id_idcompo = CompoTable.DefaultView(0)("IDComponente")
                        ' An existing component is found in the tree by the same key format, so
                        ' that its schede nodes go under it.
                        nodo = getNodeByVal(AddNode, "" & id_idcompo & " IDComp" & "")
                        CompoBS.Filter = ""
                    End If
                    CompoBS.Filter = ""
                    ' A failure on one source row is swallowed and the loop moves on to the next
                    ' component.
                    AddSchedaMul(nodo)
                Catch ex As Exception
                End Try
            Loop
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Runs the given SQL on CopyConn and returns the named field of the last row read. It returns
    ''' an empty string when there are no rows, and concatenation with "" turns DBNull into an empty
    ''' string too.
    ''' </summary>
    Private Function AssegnaCampoArc(ByVal sqlarc As String, ByVal campo As String) As String
        AssegnaCampoArc = ""
        Dim comando As New OleDbCommand(sqlarc, CopyConn)
        Dim reader As IDataReader = comando.ExecuteReader()
        While reader.Read
            AssegnaCampoArc = "" & reader.Item(campo)
        End While
        reader.Close()
    End Function

    ''' <summary>
    ''' Returns the IDModello of the last source component with this name. It returns 0 when none is
    ''' found, and also when fl_addcompo or fl_addscheda is set, since it then exits before
    ''' querying.
    ''' </summary>
    Private Function AssegnaIDModello(ByRef idcompo) As Integer
        AssegnaIDModello = 0
        If fl_addcompo Or fl_addscheda Then Exit Function
        Dim sqlstr As String = "select * from Componenti where nomecomponente = ?"
        Dim comando As New OleDbCommand(sqlstr, CopyConn)
        comando.Parameters.AddWithValue("nomecomponente", "" & idcompo)
        Dim reader As IDataReader = comando.ExecuteReader()
        While reader.Read
            AssegnaIDModello = reader.Item("IDModello")
        End While
        reader.Close()
    End Function

    ''' <summary>
    ''' Copies every Des_componenti row of source component descom_a into aconn under component
    ''' descom_p. The target's current rows are loaded through an adapter whose command builder
    ''' supplies the INSERT used by Update.
    ''' </summary>
    Private Sub AddDesCompo(ByVal descom_a, ByVal descom_p)
        Dim sqlstr As String = "select * from Des_componenti where IDComponente = ?"
        Dim comando As New OleDbCommand(sqlstr, CopyConn)
        comando.Parameters.AddWithValue("IDComponente", "" & descom_a)
        Dim reader As IDataReader = comando.ExecuteReader()

        Dim myadoSelectQuerystring As String = "select * from Des_componenti where IDComponente = ?"
        Dim myadoConn As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(myadoSelectQuerystring, aconn)
        ' Both IDs are passed as strings, so the provider converts them to the column's type.
        myadoConn.SelectCommand.Parameters.AddWithValue("IDComponente", "" & descom_p)
        Dim myadoCmd As System.Data.OleDb.OleDbCommandBuilder = New System.Data.OleDb.OleDbCommandBuilder(myadoConn)
        Dim table As DataTable = New System.Data.DataTable()
        Dim bs As BindingSource = New BindingSource
        myadoConn.Fill(table)
        bs.DataSource = table

        With reader
            While .Read
                Dim row As DataRow = table.Rows.Add()
                ' KeyCtrl keeps the source PrimaryKey, which links each copy back to the row it
                ' came from; IDFabbricato is fixed at 0.
                row("KeyCtrl") = reader.Item("PrimaryKey")
                row("IDComponente") = descom_p
                row("IDFabbricato") = 0
                row("bottone") = reader.Item("bottone")
                row("titolo") = reader.Item("titolo")
                row("descrizione") = reader.Item("descrizione")
                row("pm") = reader.Item("pm")
                row("mm") = reader.Item("mm")
                row("mt") = reader.Item("mt")
                row("mu") = reader.Item("mu")
                row("prestazioni") = reader.Item("prestazioni")
                row("livelli_minimi") = reader.Item("livelli_minimi")
                row("Normativa") = reader.Item("Normativa")
                ' A null classe_req is left unset; any other value is translated into the matching
                ' ID in the main archive's Tab_CL_Requisiti.
                If reader.Item("classe_req") IsNot DBNull.Value Then row("classe_req") = TrovaNomeCopia("Tab_CL_Requisiti", reader.Item("classe_req"))
            End While
        End With
        Try
            Me.Validate()
            ' Save errors are shown to the user. The adapter, table and binding source are
            ' disposed in either case.
            reader.Close()
            bs.EndEdit()
            ' Only the rows added in the loop are in the Added state, so Update sends only those
            ' as inserts.
            myadoConn.Update(table)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myadoConn.Dispose()
            myadoCmd.Dispose()
            table.Dispose()
            bs.Dispose()
        End Try

    End Sub

    ' Ricerca il nome nellìarchivio principale (aconn) e restituisce il nuovo numero ID del nome trovato o appena aggiuto, 
    ' restituisce lo stesso valore se non deve subire modifiche. 
    Private Function TrovaNomeCopia(ByVal Table As String, am_ID_A As Integer) As Integer
        ' Loads the whole lookup table from aconn and reads the source description for am_ID_A
        ' from CopyConn. The two are compared by ID only: if the main row with the same ID has the
        ' same description, the ID is kept. Example: source 3 "A" and main 3 "A" returns 3; source
        ' 3 "A" with main 3 "B" appends "A" and returns the new MAX key.
        Dim sql_str, am_des_A, am_des_p As String

        am_des_A = ""
        am_des_p = ""
        sql_str = "select * from " & Table
        Dim myadoConn As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(sql_str, aconn)
        Dim myadoCmd As System.Data.OleDb.OleDbCommandBuilder = New System.Data.OleDb.OleDbCommandBuilder(myadoConn)
        Dim bs As BindingSource = New BindingSource
        Dim tabella = New DataTable
        myadoConn.Fill(tabella)
        bs.DataSource = tabella

        ' 1 is returned when the source has no row for am_ID_A but the main table does, because
        ' the descriptions then differ and the re-read finds nothing to copy.
        TrovaNomeCopia = 1
        ' Tab_CL_Requisiti uses the key ID_Req and the extra columns DescrizioneEstesa and
        ' ClEsigenza. Any other table name is assumed to have ID, Codice and Specifica.
        Select Case Table
            Case "Tab_CL_Requisiti" '************ Classe di Requisiti ************
                Dim sqlstr As String = "select * from " & Table & " where ID_Req = " & am_ID_A & ""
                Dim comando As New OleDbCommand(sqlstr, CopyConn)
                Dim reader As OleDbDataReader = comando.ExecuteReader()
                Dim row As DataRow

                With reader
                    If .HasRows Then
                        Do While .Read
                            am_des_A = reader("Descrizione")
                        Loop
                    End If
                End With

                ' Returns an empty array when the ID is absent from the main table, and am_des_p
                ' then stays empty.
                Dim rows() As DataRow = tabella.Select("ID_Req = '" & am_ID_A & "'") 'Ricerca della descrizione principale
                If rows.Count <> 0 Then am_des_p = rows(0).Item("Descrizione")

                If am_des_A = am_des_p Then
                    TrovaNomeCopia = am_ID_A
                Else
                    'inserisce la Classsereq nel file principale se non trovata
                    reader.Close()
                    ' The source row is read again because the first reader has already been
                    ' consumed; the extra columns are copied from this second pass.
                    reader = comando.ExecuteReader()
                    Do While reader.Read
                        row = tabella.Rows.Add()
                        row("Descrizione") = am_des_A
                        row("DescrizioneEstesa") = reader("DescrizioneEstesa")
                        row("ClEsigenza") = reader("ClEsigenza")
                        ' Saved and reloaded, so that the new row's autonumber is the MAX.
                        myadoConn.Update(tabella)
                        myadoConn.Fill(tabella)
                        TrovaNomeCopia = tabella.Compute("MAX(ID_Req)", "")
                    Loop
                End If
                reader.Close()
            Case Else
                ' Both the table name and the ID are placed directly into the SQL text, so Table
                ' must be a valid table name in the source database.
                Dim sqlstr As String = "select * from " & Table & " where ID = " & am_ID_A & ""
                Dim comando As New OleDbCommand(sqlstr, CopyConn)
                Dim reader As OleDbDataReader = comando.ExecuteReader()
                Dim row As DataRow
                With reader
                    If .HasRows Then
                        Do While .Read
                            am_des_A = reader("Descrizione")
                        Loop
                    End If
                End With

                Dim rows() As DataRow = tabella.Select("ID = '" & am_ID_A & "'") 'Ricerca della descrizione principale
                If rows.Count <> 0 Then am_des_p = rows(0).Item("Descrizione")

                If am_des_A = am_des_p Then
                    TrovaNomeCopia = am_ID_A
                Else
                    'inserisce la sigla nel file principale se non trovata
                    reader.Close()
                    reader = comando.ExecuteReader()
                    Do While reader.Read
                        row = tabella.Rows.Add()
                        row("Descrizione") = am_des_A
                        row("Codice") = reader("Codice")
                        row("Specifica") = reader("Specifica")
                        myadoConn.Update(tabella)
                        myadoConn.Fill(tabella)
                        TrovaNomeCopia = tabella.Compute("MAX(ID)", "")
                    Loop
                End If
                reader.Close()
        End Select
        ' The final Update saves any pending rows; here errors are ignored, whereas AddDesCompo
        ' shows them to the user.
        Me.Validate()
        Try
            bs.EndEdit()
            myadoConn.Update(tabella)
        Catch ex As Exception
        End Try

        myadoConn.Dispose()
        myadoCmd.Dispose()
        bs.Dispose()
        tabella.Dispose()

    End Function

    ''' <summary>
    ''' Looks up the scheda by name alone, across every component. When Ctrl is held and the name
    ''' exists, it exits with False and leaves id_idscheda unchanged. Otherwise it inserts when the
    ''' name is absent, or when the first match belongs to a component other than id_idcompo, and
    ''' reuses the ID only when that match belongs to id_idcompo.
    ''' </summary>
    Private Function AddScheda(ByRef idscheda) As Boolean
        AddScheda = False
        Try
            SchedeBS.Filter = "nomeschede = '" & Replace("" & idscheda, "'", "''") & "'"
            With SchedeTable
                .DefaultView.RowFilter = SchedeBS.Filter
                If .DefaultView.Count <> 0 And My.Computer.Keyboard.CtrlKeyDown Then Exit Function
                If .DefaultView.Count = 0 Then
                    'Aggiunta della scheda
                    Dim row As DataRow = .Rows.Add()
                    row("IDComponente") = id_idcompo
                    ' The stored name comes from the field id_scheda, while the filter above uses
                    ' the idscheda parameter.
                    row("nomeschede") = id_scheda
                    row("descrizione") = descrizione_sche_arc & ""
                    row("Immagine") = immagine_sche_arc & ""
                    row("usocorretto") = usocorretto_sche_arc & ""
                    SchedeDA.Update(SchedeTable)
                    SchedeDA.Fill(SchedeTable)
                    id_idscheda = .Compute("MAX(IDSchede)", "")
                    Dim rows() As DataRow = SchedeTable.Select("IDSchede = '" & id_idscheda & "'")
                    For Each row In rows
                        row("IDInserimento") = id_idscheda
                    Next
                    AddScheda = True
                ElseIf Not (.DefaultView(0)("IDComponente") = id_idcompo) Then
                    'Copiare la scheda
                    Dim row As DataRow = .Rows.Add()
                    row("IDComponente") = id_idcompo
                    row("nomeschede") = id_scheda
                    row("descrizione") = descrizione_sche_arc & ""
                    row("Immagine") = immagine_sche_arc & ""
                    row("usocorretto") = usocorretto_sche_arc & ""
                    SchedeDA.Update(SchedeTable)
                    SchedeDA.Fill(SchedeTable)
                    id_idscheda = .Compute("MAX(IDSchede)", "")
                    Dim rows() As DataRow = SchedeTable.Select("IDSchede = '" & id_idscheda & "'")
                    For Each row In rows
                        row("IDInserimento") = id_idscheda
                    Next
                    AddScheda = True
                Else
                    'Scheda gia' esistente
                    id_idscheda = .DefaultView(0)("idschede")
                    SchedeBS.Filter = ""
                End If
                SchedeBS.Filter = ""
                ' Button tables are copied from the source scheda id_idscheda_arc only when a row
                ' was inserted and fl_addscheda is False.
                If Not fl_addscheda And AddScheda Then
                    AddTabBottoni(id_idscheda_arc, id_idscheda)
                End If
            End With
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Reads the schede of source component id_idcompo_arc in IDInserimento order, so insertions
    ''' follow the source order. Each one is matched by name under id_idcompo, which AddCompoMul
    ''' sets first; existing schede are skipped and get no node.
    ''' </summary>
    Private Sub AddSchedaMul(ByRef NodeCompo)
        Dim sqlstr As String = "select * from Schede where IDComponente= ? Order by IDInserimento"
        Dim comando As New OleDbCommand(sqlstr, CopyConn)
        ' id_idcompo_arc must convert to an Integer for the parameter.
        comando.Parameters.AddWithValue("IDComponente", CInt(id_idcompo_arc))
        Dim reader As OleDbDataReader = comando.ExecuteReader

        With reader
            If Not .HasRows Then .Close() : Exit Sub
            Do While .Read
                'scandisce le schede
                id_idscheda_arc = !IDSchede
                Try
                    Dim appscheda As String = Replace(!nomeschede, "'", "''")
                    SchedeBS.Filter = "IDComponente = '" & id_idcompo & "' And nomeschede = '" & appscheda & "'"
                    SchedeTable.DefaultView.RowFilter = SchedeBS.Filter
                    If SchedeTable.DefaultView.Count = 0 Then
                        Dim row As DataRow = SchedeTable.Rows.Add()
                        row("IDComponente") = id_idcompo
                        row("nomeschede") = !nomeschede
                        row("descrizione") = !descrizione
                        row("Immagine") = !Immagine
                        row("usocorretto") = !usocorretto
                        SchedeDA.Update(SchedeTable)
                        SchedeDA.Fill(SchedeTable)
                        id_idscheda = SchedeTable.Compute("MAX(IDSchede)", "")
                        Dim rows() As DataRow = SchedeTable.Select("IDSchede = '" & id_idscheda & "'")
                        For Each row In rows
                            row("IDInserimento") = id_idscheda
                        Next
                        AddTabBottoni(id_idscheda_arc, id_idscheda)
                        ' The node key follows the same pattern as components, for example "88
                        ' IDSche", with image index 5 and Tag "Schede".
                        NodeCompo.Nodes.Add("" & id_idscheda & " IDSche" & "", !nomeschede, 5, 5).Tag = "Schede"
                        NodeCompo.Expand()
                        SchedeBS.Filter = ""
                    End If
                    SchedeBS.Filter = ""
                    ' AggiornaDataBase runs after every source row, whether or not a scheda was
                    ' inserted.
                    AggiornaDataBase()
                Catch ex As Exception
                    ' An error on one scheda is shown and the loop continues with the next row.
                    MsgBox(ex.Message)
                End Try
            Loop
            .Close()
        End With
    End Sub

End Class
