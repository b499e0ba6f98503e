' Copies a sheet under another component and deletes tree entries level by level, keeping the
' form's in-memory tables and the database in step. The copy path runs CopiaSchedaProgetto, then
' AddTabBottoni, then AddTabANRP, AssegnaID and AddInTargetTabANRP: it clones the sheet row, its
' buttons and each button's RP/AN link rows. The delete path runs EliminaMultiplo and
' EliminaClick, then cascades from building to subsystem, component and sheet, asking for a Yes/No
' per row. GbNodePro is the node being worked on and fl_delpro records whether anything was
' deleted. id_idscheda carries the new sheet key, and CopyConn is the source connection; both are
' set before the helpers that read them.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb

Partial Public Class Indice
    Inherits Form

    ''' <summary>
    ''' Returns True only when a new sheet row was written; a duplicate or an exception leaves
    ''' False.
    ''' </summary>
    Private Function CopiaSchedaProgetto(ByVal NodoCompo As TreeNode) As Boolean
        Dim MyScheda As String
        ' Node keys begin with the numeric id, so Val keeps only the leading number: a key "57
        ' IDSche" gives 57.
        Dim idcompo As Integer = CInt(Val(NodoCompo.Name))
        Dim idsch As Integer = CInt(Val(GbNodePro.Name))
        Dim id_sch As Integer
        CopiaSchedaProgetto = False
        Try
            ' The BindingSource filter is reused as the view's RowFilter, and row 0 of that view
            ' is the sheet being copied.
            SchedeBS.Filter = "IDSchede = " & idsch
            With SchedeTable
                .DefaultView.RowFilter = SchedeBS.Filter
                Dim SchRow As DataRowView = .DefaultView(0)
                MyScheda = SchRow!nomeschede
                id_sch = SchRow!IDSchede
                ' Single quotes in the name are doubled for the Select expression, so a name such
                ' as L'Aquila becomes L''Aquila. A sheet with the same name already on the target
                ' component is not copied again.
                If .Select("nomeschede = '" & Replace(MyScheda, "'", "''") & "' And idcomponente = '" & idcompo & "'").Count = 0 Then
                    Dim NewSC_Row As DataRow = .Rows.Add
                    NewSC_Row("IDFabbricato") = SchRow!IDFabbricato
                    NewSC_Row("IDComponente") = idcompo
                    NewSC_Row("nomeschede") = SchRow!nomeschede
                    NewSC_Row("descrizione") = SchRow!descrizione
                    NewSC_Row("Immagine") = SchRow!Immagine
                    NewSC_Row("usocorretto") = SchRow!usocorretto
                    ' The row is saved and the table refilled so the database-assigned IDSchede is
                    ' loaded. The highest IDSchede is then taken as the new row's key.
                    SchedeDA.Update(SchedeTable)
                    SchedeDA.Fill(SchedeTable)
                    id_idscheda = .Compute("MAX(IDSchede)", "")
                    ' The new row's IDInserimento is set to its own IDSchede.
                    Dim swmx() As DataRow = .Select("IDSchede = '" & id_idscheda & "'")
                    For Each rd As DataRow In swmx
                        rd("IDInserimento") = id_idscheda
                    Next
                    CopiaSchedaProgetto = True
                Else
                    MsgBox("Scheda già esistente!", MsgBoxStyle.Exclamation)
                End If
                SchedeBS.Filter = ""
            End With
            ' Buttons are copied only after the sheet row exists, because they need its key.
            ' CopyConn points at MyConn for the copy, so source and target are read from the same
            ' database, and it is cleared afterwards.
            If CopiaSchedaProgetto Then
                CopyConn = MyConn
                AddTabBottoni(id_sch, id_idscheda)
                CopyConn = Nothing
                ' The node key is built as "<id> IDSche", matching the Val parsing used on node
                ' names.
                NodoCompo.Nodes.Add(id_idscheda & " IDSche", MyScheda, 5, 5).Tag = GbNodePro.Tag
                NodoCompo.Expand()
            End If
            NodX_OP = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Copies every button of sheet tab_schede_a into sheet tab_schede_b, in IDBottoni order. Only
    ''' buttons whose IDBottoni is "B_cont" also get their RP and AN link rows copied.
    ''' </summary>
    Public Sub AddTabBottoni(ByVal tab_schede_a, ByVal tab_schede_b)
        Dim mybot, Newidtabbot As Integer
        Dim cBot As String
        Dim cmdopen As String
        cmdopen = "select * from Tab_Bottoni where IDSchede = ? Order by IDBottoni"
        Dim CmdReader As New OleDbCommand(cmdopen, CopyConn)
        CmdReader.Parameters.AddWithValue("?", tab_schede_a)
        Dim Reader As OleDbDataReader = CmdReader.ExecuteReader
        ' The target adapter loads the target sheet's current buttons so the command builder has a
        ' schema to generate the INSERT from.
        Dim selComm As String = "select * from Tab_Bottoni where IDSchede = ? Order by IDBottoni"
        Dim DaBot As New OleDbDataAdapter(selComm, MyConn)
        DaBot.SelectCommand.Parameters.AddWithValue("?", tab_schede_b)
        Dim cb As New OleDbCommandBuilder(DaBot)
        Dim TBBot As New DataTable
        Dim bsBot As New BindingSource
        DaBot.Fill(TBBot)
        bsBot.DataSource = TBBot
        Dim AN_ID As DataRow
        With Reader
            Do While .Read
                AN_ID = TBBot.Rows.Add
                mybot = !IDTabbot
                cBot = !IDBottoni
                ' KeyCtrl stores the source button's IDTabbot. AssegnaID later finds the copy by
                ' matching on this column.
                AN_ID("KeyCtrl") = mybot
                AN_ID("idschede") = tab_schede_b
                AN_ID("IDBottoni") = !IDBottoni
                AN_ID("titolo") = !titolo
                AN_ID("descrizione") = !descrizione
                If !Procedura IsNot System.DBNull.Value Then
                    AN_ID("Procedura") = TrovaNomeCopia("Tab_Controllo", !Procedura)
                End If
                AN_ID("Utente") = !Utente
                If !Ditta IsNot System.DBNull.Value Then
                    AN_ID("Ditta") = TrovaNomeCopia("Tab_Ditte", !Ditta)
                End If
                AN_ID("Periodicita") = !Periodicita
                AN_ID("Cadenza") = !Cadenza
                AN_ID("Durata") = !Durata
                AN_ID("Scadenza") = !Scadenza
                AN_ID("Costo") = !Costo
                ' Each button is saved and the table refilled at once, so the highest IDTabbot
                ' read afterwards is the key of the button just inserted. The link copies below
                ' need that key.
                DaBot.Update(TBBot)
                DaBot.Fill(TBBot)
                Newidtabbot = TBBot.Compute("MAX(IDTabbot)", "")
                If cBot = "B_cont" Then
                    AddTabANRP(mybot, Newidtabbot, "Tab_Con_RP", False)
                    AddTabANRP(mybot, Newidtabbot, "Tab_Con_AN", False)
                End If
            Loop
        End With
        ' The final save repeats the per-row Update; any exception here is caught without a
        ' message.
        Try
            Me.Validate()
            Reader.Close()
            bsBot.EndEdit()
            DaBot.Update(TBBot)
            DaBot.Dispose()
            cb.Dispose()
            TBBot.Dispose()
            bsBot.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the link rows of one table (Tab_Con_RP or Tab_Con_AN) from the source button
    ''' id_rp_an_a to the new button id_rp_an_p. Each row's KeyID is translated into the copied
    ''' target first.
    ''' </summary>
    Private Sub AddTabANRP(ByRef id_rp_an_a, ByVal id_rp_an_p, ByVal table, ByVal flStampa)
        Dim NewKeyID As Integer
        Dim cmdopen As String
        cmdopen = "select * from " & table & " where IDTabBot = ?"
        Dim CmdReader As New OleDbCommand(cmdopen, CopyConn)
        CmdReader.Parameters.AddWithValue("?", id_rp_an_a)
        Dim Reader As OleDbDataReader = CmdReader.ExecuteReader
        Dim flStampaRp As Boolean
        If Reader.HasRows Then
            With Reader
                Do While .Read
                    ' AssegnaID maps the source KeyID to the matching row under the new button's
                    ' sheet or component.
                    NewKeyID = AssegnaID(!KeyID, table, id_rp_an_p)
                    If table = "Tab_Con_RP" Then
                        ' fl_stampa is read only for RP rows; for AN rows flStampaRp keeps its
                        ' initial False.
                        flStampaRp = !fl_stampa
                    End If
                    ' A zero from AssegnaID means no copied counterpart was found, and that link
                    ' row is skipped.
                    If NewKeyID <> 0 Then
                        AddInTargetTabANRP(id_rp_an_p, table, NewKeyID, flStampaRp)
                    End If
                Loop
            End With
        End If
        Reader.Close()
    End Sub

    ''' <summary>
    ''' Inserts one link row for button IdRpAnPro with the given KeyID. fl_stampa is set only when
    ''' Table is Tab_Con_RP.
    ''' </summary>
    Private Sub AddInTargetTabANRP(ByRef IdRpAnPro, ByVal Table, ByVal KeyID, ByVal MyFlSt)
        Dim selComm As String = "select * from " & Table & " where IDTabBot = ?"
        Dim DaAN As New OleDbDataAdapter(selComm, MyConn)
        ' The fill loads the button's existing link rows, giving the command builder the table
        ' schema for its INSERT.
        DaAN.SelectCommand.Parameters.AddWithValue("?", IdRpAnPro)
        Dim cb As New OleDbCommandBuilder(DaAN)
        Dim TbAN As New DataTable
        Dim bsAN As New BindingSource
        DaAN.Fill(TbAN)
        bsAN.DataSource = TbAN
        Dim AN_ID As DataRow
        AN_ID = TbAN.Rows.Add
        AN_ID("idtabbot") = IdRpAnPro
        AN_ID("KeyID") = KeyID
        If Table = "Tab_Con_RP" Then
            AN_ID("fl_stampa") = MyFlSt
        End If
        Try
            Me.Validate()
            bsAN.EndEdit()
            DaAN.Update(TbAN)
            DaAN.Dispose()
            cb.Dispose()
            TbAN.Dispose()
            bsAN.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps a source key to its copy through KeyCtrl: Des_Componenti.PrimaryKey of the component
    ''' for Tab_Con_RP, Tab_Bottoni.IDTabBot of the sheet for Tab_Con_AN, where the copied button
    ''' IdTabBot belongs. Returns 0 when nothing matches, and when several rows match the last one
    ''' read wins. Any other table name leaves the command text empty.
    ''' </summary>
    Private Function AssegnaID(ByRef Keyid, ByVal Table, ByVal IdTabBot) As Integer
        Dim Comando2 As String = Nothing
        Dim ReadConn2 As IDataReader
        Dim CmdCnt2 As OleDbCommand
        AssegnaID = 0
        Select Case Table
            Case "Tab_Con_RP"
                Comando2 = "select * from Des_Componenti where KeyCtrl = ? and IDComponente = (select IDComponente from Schede where IDSchede = (select IDSchede from Tab_Bottoni where IDTabBot = ?))"
            Case "Tab_Con_AN"
                Comando2 = "select * from Tab_Bottoni where KeyCtrl = ? and IDSchede = (select IDSchede from Tab_Bottoni where IDTabBot = ?)"
        End Select
        ' OleDb parameters are positional, so KeyCtrl must be added before IdTabBot to match the
        ' order of the ? marks.
        CmdCnt2 = New OleDbCommand(Comando2, MyConn)
        CmdCnt2.Parameters.AddWithValue("?", Keyid)
        CmdCnt2.Parameters.AddWithValue("?", IdTabBot)
        ReadConn2 = CmdCnt2.ExecuteReader
        Do While ReadConn2.Read
            Select Case Table
                Case "Tab_Con_RP"
                    AssegnaID = ReadConn2("PrimaryKey")
                Case "Tab_Con_AN"
                    AssegnaID = ReadConn2("IDTabBot")
            End Select
        Loop
        ReadConn2.Close()
    End Function

    ''' <summary>
    ''' Deletes every checked node, or the current node when none is checked.
    ''' </summary>
    Private Sub EliminaMultiplo()
        Dim NodeList As New List(Of TreeNode)
        CountCheckNodes(TVIndice, NodeList)
        If NodeList.Count Then
            For Each Node As TreeNode In NodeList
                ' EliminaClick reads only GbNodePro, so each checked node is assigned there before
                ' the call.
                GbNodePro = Node
                EliminaClick()
            Next
        ElseIf GbNodePro IsNot Nothing Then
            EliminaClick()
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the node's Tag to the matching Remove routine; the numeric id comes from the
    ''' node name through Val.
    ''' </summary>
    Private Sub EliminaClick()
        ' The flag is cleared first so the node is removed only if this call confirmed at least
        ' one deletion.
        fl_delpro = False
        Select Case GbNodePro.Tag
            Case "Opera"
                Dim myidfab As Object = Val(GbNodePro.Name)
                RemoveOpera(myidfab)
            Case "Subsistemi"
                Dim myids As Object = Val(GbNodePro.Name)
                RemoveSubsistema("IDSubsistema", myids)
            Case "Componenti"
                Dim myidc As Object = Val(GbNodePro.Name)
                RemoveCompo("IDComponente", myidc)
            Case "Schede"
                Dim myid_sc As Object = Val(GbNodePro.Name)
                RemoveScheda("IDSchede", myid_sc)
        End Select
        If fl_delpro Then
            With TVIndice
                ' Removed through the node itself: under Mono the tree's own collection removes
                ' only its root nodes.
                GbNodePro.Remove()
                .Refresh()
                .SelectedNode = Nothing
            End With
        End If
    End Sub

    ''' <summary>
    ''' Deletes a building after confirmation, together with its subsystems. The rows are only
    ''' marked deleted in OperaTable; nothing here calls Update on that table.
    ''' </summary>
    Private Sub RemoveOpera(ByRef myidfab)
        Dim vrow As DataRow()
        vrow = OperaTable.Select("IDFabbricato = '" & myidfab & "'")
        If vrow.Count Then
            For Each rw As DataRow In vrow
                ' The building with the lowest IDFabbricato gets a stronger warning; Yes then
                ' deletes it with its subsystems, as for any other building. No ends the loop.
                If myidfab = OperaTable.Compute("MIN(IDFabbricato)", "") Then
                    If MsgBox("ATTENZIONE!                      " & vbCrLf & "eliminando questo Corpo d'Opera  " & vbCrLf & "verranno eliminati tutti i dati  " & vbCrLf & "nell'Anagrafica!                 " & vbCrLf & vbCrLf & "Vuoi procedere comunque?         ", MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = vbYes Then
                        RemoveSubsistema("IDFabbricato", rw("IDFabbricato"))
                        rw.Delete()
                        fl_delpro = True
                    Else
                        Exit For
                    End If
                ElseIf MsgBox("ATTENZIONE!                    " & vbCrLf & "Vuoi eliminare il Corpo d'Opera:      " & vbCrLf & vbCrLf & rw("IDOpera").ToString & "?" & vbCrLf & vbCrLf, MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = vbYes Then
                    RemoveSubsistema("IDFabbricato", rw("IDFabbricato"))
                    rw.Delete()
                    fl_delpro = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' campo chooses the key to match: IDSubsistema for one subsystem, IDFabbricato for every
    ''' subsystem of a building. Each match gets its own confirmation.
    ''' </summary>
    Private Sub RemoveSubsistema(ByRef campo, ByVal myids)
        Dim vrow As DataRow()
        vrow = SubsisTable.Select(campo & " = '" & myids & "'")
        If vrow.Count Then
            For Each rw As DataRow In vrow
                If MsgBox("ATTENZIONE!                    " & vbCrLf & "Vuoi eliminare il Sub Sistema:      " & vbCrLf & vbCrLf & rw("nomesubsistema").ToString & "?" & vbCrLf & vbCrLf, MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = vbYes Then
                    RemoveCompo("IDSubsistema", rw("IDSubsistema"))
                    ' The subsystem goes only when none of its components was kept.
                    If CompoTable.Select("IDSubsistema = '" & rw("IDSubsistema") & "'").Count = 0 Then
                        rw.Delete()
                        fl_delpro = True
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' campo is IDSubsistema or IDComponente. Each confirmed component first loses its
    ''' Des_componenti rows and its sheets, and only then is marked deleted.
    ''' </summary>
    Private Sub RemoveCompo(ByRef campo, ByVal myid)
        Dim vrow As DataRow()
        vrow = CompoTable.Select(campo & " = '" & myid & "'")
        If vrow.Count Then
            For Each rw As DataRow In vrow
                If MsgBox("ATTENZIONE!                    " & vbCrLf & "Vuoi eliminare il Componente:      " & vbCrLf & vbCrLf & rw("nomecomponente").ToString & "?" & vbCrLf & vbCrLf, MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = vbYes Then
                    ' Des_componenti rows are deleted in the database at once, through their own
                    ' adapter, before any other confirmation for this component.
                    RemoveCompoDaDescomponenti(rw("idcomponente"))
                    RemoveScheda("IDComponente", rw("idcomponente"))
                    rw.Delete()
                    fl_delpro = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' For each confirmed sheet, its buttons and their link rows are deleted from the database
    ''' first. The sheet row itself is only marked deleted in SchedeTable.
    ''' </summary>
    Private Sub RemoveScheda(ByRef mycampo, ByVal myid)
        Dim vrow As DataRow()
        vrow = SchedeTable.Select(mycampo & " = '" & myid & "'")
        If vrow.Count Then
            For Each rw As DataRow In vrow
                If MsgBox("ATTENZIONE!                    " & vbCrLf & "Vuoi eliminare la Scheda:      " & vbCrLf & vbCrLf & rw("nomeschede").ToString & "?" & vbCrLf & vbCrLf, MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = vbYes Then
                    RemoveSchedaDaTabBottoni(rw("idschede"))
                    rw.Delete()
                    fl_delpro = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Deletes every Des_componenti row of the component straight in the database. The id is passed
    ''' as a string parameter.
    ''' </summary>
    Private Sub RemoveCompoDaDescomponenti(ByRef my_idcomp)
        Dim SelComm As String = "select * from Des_componenti where IDComponente = ?"
        Dim Da As New OleDbDataAdapter(SelComm, MyConn)
        Da.SelectCommand.Parameters.AddWithValue("?", Convert.ToString(my_idcomp))
        Dim Cb As New OleDbCommandBuilder(Da)
        Dim DT As New DataTable
        Dim BS As New BindingSource
        Da.Fill(DT)
        BS.DataSource = DT
        ' BS.Count is used as a Boolean: zero rows skip the loop, and the Update that follows then
        ' has nothing to send.
        If BS.Count Then
            BS.MoveFirst()
            For Each dr As Object In DT.Rows
                dr.Delete()
            Next
        End If
        Try
            Me.Validate()
            BS.EndEdit()
            Da.Update(DT)
            Da.Dispose()
            Cb.Dispose()
            DT.Dispose()
            BS.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every button of the sheet, clearing each button's Tab_Con_RP and Tab_Con_AN rows
    ''' before the button row is marked deleted. A single Update at the end then sends all the
    ''' button deletions.
    ''' </summary>
    Private Sub RemoveSchedaDaTabBottoni(ByRef my_idsh)
        Dim SelComm As String = "select * from Tab_Bottoni where IDSchede = ?"
        Dim Da As New OleDbDataAdapter(SelComm, MyConn)
        Da.SelectCommand.Parameters.AddWithValue("?", my_idsh)
        Dim Cb As New OleDbCommandBuilder(Da)
        Dim DT As New DataTable
        Dim BS As New BindingSource
        Dim Mysql As String
        Da.Fill(DT)
        BS.DataSource = DT
        If BS.Count Then
            BS.MoveFirst()
            For Each dr As Object In DT.Rows
                Mysql = "select * from Tab_Con_RP where IDTabBot = ?"
                ' Link rows are removed while their button still exists, since they are found
                ' through IDTabBot.
                RemovedaTabCon_ANRP(Mysql, dr("idtabbot"))
                Mysql = "select * from Tab_Con_AN where IDTabBot = ?"
                RemovedaTabCon_ANRP(Mysql, dr("idtabbot"))
                dr.Delete()
            Next
        End If
        Try
            Me.Validate()
            BS.EndEdit()
            Da.Update(DT)
            Da.Dispose()
            Cb.Dispose()
            DT.Dispose()
            BS.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' mysql must contain exactly one ? mark, which receives idtabbot. All rows it selects are
    ''' deleted in the database, and any exception is caught without a message.
    ''' </summary>
    Private Sub RemovedaTabCon_ANRP(ByVal mysql As String, Optional ByVal idtabbot As Object = Nothing)
        Dim da As New OleDbDataAdapter(mysql, MyConn)
        da.SelectCommand.Parameters.AddWithValue("?", idtabbot)
        Dim cb As New OleDbCommandBuilder(da)
        Dim tb As New DataTable
        Dim bs As New BindingSource
        da.Fill(tb)
        bs.DataSource = tb
        If bs.Count Then
            bs.MoveFirst()
            For Each dr As Object In tb.Rows
                dr.Delete()
            Next
        End If
        Try
            Me.Validate()
            bs.EndEdit()
            da.Update(tb)
            da.Dispose()
            cb.Dispose()
            tb.Dispose()
            bs.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the whole table and returns the largest value in col; for example, ids 3, 9 and 4 give
    ''' 9.
    ''' </summary>
    Private Function TrovaMaxId(ByVal table As String, ByVal col As String) As Integer
        Dim NewNum As Integer = 0
        Dim sql As String = "select * from " & table
        Dim da As New OleDbDataAdapter(sql, MyConn)
        Dim cb As New OleDbCommandBuilder(da)
        Dim tb As New DataTable
        Dim bs As New BindingSource
        da.Fill(tb)
        bs.DataSource = tb
        ' On an empty table MAX returns DBNull, and NewNum stays 0.
        If tb.Rows.Count Then NewNum = tb.Compute("MAX(" & col & ")", "")
        da.Dispose()
        cb.Dispose()
        tb.Dispose()
        bs.Dispose()
        Return NewNum
    End Function

End Class
