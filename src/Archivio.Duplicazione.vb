' Duplicates archive entries inside the form's data: a whole component with all its sheets, or a
' single sheet onto another component, and for each copied sheet its button rows with their RP and
' AN link rows. Source rows are read through CopyConn while copies are written through aconn,
' using adapters whose Update is followed by Fill so the new autonumber key can be taken as the
' column maximum. That key is kept in form fields such as id_idcompo and id_idscheda, which later
' steps read, so DuplicaComponente must run before CopiaSchedaMul and each sheet must be inserted
' before AddTabBottoni copies its buttons. Link keys are remapped either through the KeyCtrl
' column, which holds the origin key of a copied row, or by matching titles between the mDragg and
' mDropp nodes, chosen by flAnRp and flCopiaSchedaSingola. Each copied item also gets a tree node
' keyed by its new id plus a suffix such as " IDComp" or " IDSche".
Imports System.Data.OleDb

Partial Public Class Archivio
    Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Subsystem id parsed with Val from GbNodeArc.Name; used as IDSubsistema of the copied
        ''' component and to find its parent node by the key id &amp; " IDSub".
        ''' </summary>
        Private id_idsubsistema As Object
        ''' <summary>
        ''' id_idcompo_arc is the source component id read from GbCopyNode; id_idcompo is the new
        ''' component's key, set by DuplicaComponente and read by CopiaSchedaMul and AssegnaID.
        ''' </summary>
        Private id_idcompo, id_idcompo_arc As Object
        ''' <summary>
        ''' id_idscheda holds the newest copied sheet's key, which AssegnaID uses to find AN
        ''' targets; id_idscheda_arc is the source sheet id of the row being copied in
        ''' CopiaSchedaMul.
        ''' </summary>
        Private id_idscheda, id_idscheda_arc As Object

        ''' <summary>
        ''' Copies the component chosen in GbCopyNode under the subsystem of GbNodeArc, then copies
        ''' its sheets. Description and model are read from the source Componenti row before the
        ''' copy, and the tree changes only when DuplicaComponente reports a new row.
        ''' </summary>
        Private Sub DuplicaCompoSchede()
            Dim SqlCmdText As String

            ' COMPONENTI ---
            If ControlloChiave(TVArchivio) Then
                ' A True result from ControlloChiave on the archive tree stops here, before any
                ' form field or table is changed.
                MsgBox("Sono stati inseriti già 20 elementi!", MsgBoxStyle.Exclamation, "Attenzione")
                Exit Sub
            End If

            Dim nodo As TreeNode = Nothing

            ' Val reads only the leading number of the node name, so a name such as "7 IDSub"
            ' gives 7.
            id_idsubsistema = Val(GbNodeArc.Name) ' id subsistema
            id_idcompo_arc = Val(GbCopyNode.Name) ' id del componente
            id_compo = GbCopyNode.Text ' nome del componente

            ' The same query feeds both AssegnaCampoArc calls, once for each field.
            SqlCmdText = "select * from Componenti where IDComponente= " & id_idcompo_arc & ""
            descrizione_compo_arc = AssegnaCampoArc(SqlCmdText, "descrizione")
            id_idmodello = AssegnaCampoArc(SqlCmdText, "IDModello")

            If DuplicaComponente(id_idsubsistema, id_compo) = True Then
                ' The parent is found by a key built the same way nodes are named, so subsystem 7
                ' is looked up as "7 IDSub" in NodX_OP.
                Dim NodoCompo = getNodeByVal(NodX_OP, id_idsubsistema & " IDSub")
                ' The key joins the new id with " IDComp", so key 153 gives "153 IDComp"; image
                ' index 4 is used both unselected and selected.
                nodo = NodoCompo.Nodes.Add(id_idcompo & " IDComp", id_compo & " - copia", 4, 4)
                nodo.Tag = "Componenti"
                NodoCompo.Expand()
                ' SCHEDE ---
                CopiaSchedaMul(nodo)
            End If
        End Sub

        ''' <summary>
        ''' Inserts the copy row into CompoTable and returns True once its key is known. The copy is
        ''' made only when a row with the source id is in CompoTable's view and the user answers
        ''' Yes; otherwise it returns False and nothing is written.
        ''' </summary>
        Private Function DuplicaComponente(ByRef idsub As Object, ByVal idcompo As Object) As Boolean
            DuplicaComponente = False
            Try
                Dim pRow() As DataRow
                ' The filter is built on the binding source and then pushed onto the table's
                ' default view, so the existence check reads CompoTable directly.
                CompoBS.Filter = "IDComponente = '" & id_idcompo_arc & "'"
                With CompoTable
                    .DefaultView.RowFilter() = CompoBS.Filter
                    If .DefaultView.Count <> 0 Then
                        If MsgBox("ATTENZIONE! il componente è già esistente vuoi creare una copia?" & vbCrLf & vbCrLf, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = vbYes Then
                            Dim pRigaC As DataRow = .Rows.Add()
                            pRigaC("IDSubsistema") = idsub
                            pRigaC("nomecomponente") = idcompo & " - copia"
                            pRigaC("IDModello") = id_idmodello
                            ' If() replaces a Nothing description with an empty string.
                            pRigaC("descrizione") = If(descrizione_compo_arc, "")
                            CompoDA.Update(CompoTable)
                            'messo un fill per avere il valore di IDComponente dell'ultima riga appena building e update
                            CompoDA.Fill(CompoTable)
                            ' The new key is taken as the highest IDComponente after the reload,
                            ' which relies on the inserted row having the largest key; with keys
                            ' up to 152 already present, the copy becomes 153.
                            id_idcompo = .Compute("MAX(IDComponente)", "")
                            ' The copy exists from here on: the caller adds its node and sheets.
                            DuplicaComponente = True
                            ' The copy is found again by its new key so IDInserimento can be set
                            ' equal to it, the same convention used for sheets.
                            pRow = .Select("IDComponente = '" & id_idcompo & "'")
                            For Each pRigaC In pRow
                                pRigaC("IDInserimento") = id_idcompo
                            Next
                            ' AddDesCompo receives the source id first and the new id second.
                            AddDesCompo(id_idcompo_arc, id_idcompo)
                        End If
                    End If
                    ' The filter is cleared on every path that reaches this line, the No answer
                    ' included; after an exception it stays set.
                    CompoBS.Filter = ""
                End With
            Catch ex As Exception
                ' The return value stays as last assigned, so it is already True if the error came
                ' after the new key was read.
                MsgBox(ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Copies every sheet of the source component, in IDInserimento order, onto id_idcompo,
        ''' adding a child node under NodeCompo for each. NodeCompo is typed Object, so the Nodes
        ''' and Expand calls are late bound.
        ''' </summary>
        Private Sub CopiaSchedaMul(ByRef NodeCompo As Object)
            ' copy Schede
            Dim SqlCmdText As String = "select * from Schede where IDComponente= " & id_idcompo_arc & " Order by IDInserimento"
            ' Source sheets come through CopyConn, while the copies go through SchedeDA.
            Dim commSchA As New OleDbCommand(SqlCmdText, CopyConn)
            Dim SchAReader As OleDbDataReader = commSchA.ExecuteReader()

            ' With no source sheets the reader is closed and the new component node gets no
            ' children.
            If Not SchAReader.HasRows Then
                SchAReader.Close()
                Exit Sub
            End If

            Do While SchAReader.Read()
                ' Kept in the form field so that the button copy for this sheet reads from the
                ' matching source sheet.
                id_idscheda_arc = SchAReader("IDSchede")
                ' Each sheet has its own Try, so a failure on one is reported and the loop moves
                ' on to the next.
                Try
                    Dim pRigaS As DataRow = SchedeTable.Rows.Add()
                    pRigaS("IDComponente") = id_idcompo
                    pRigaS("nomeschede") = SchAReader("nomeschede")
                    pRigaS("descrizione") = SchAReader("descrizione")
                    pRigaS("Immagine") = SchAReader("Immagine")
                    pRigaS("usocorretto") = SchAReader("usocorretto")
                    SchedeDA.Update(SchedeTable)
                    'messo un fill per avere il valore di IDSchede dell'ultima riga appena building e update
                    SchedeDA.Fill(SchedeTable)

                    ' As for components, the new sheet key is the table maximum after the reload.
                    id_idscheda = SchedeTable.Compute("MAX(IDSchede)", "")
                    Dim pRow() As DataRow = SchedeTable.Select("IDSchede = '" & id_idscheda & "'")
                    For Each pRigaS In pRow
                        pRigaS("IDInserimento") = id_idscheda
                    Next
                    ' The second Update stores IDInserimento, which could not be set before the
                    ' first Update because the key was not known yet.
                    SchedeDA.Update(SchedeTable)
                    ' Node keys follow id & " IDSche" with image 5, the same pattern
                    ' CopiaSchedaSingola uses.
                    NodeCompo.Nodes.Add(id_idscheda & " IDSche", SchAReader("nomeschede"), 5, 5).Tag = "Schede"
                    NodeCompo.Expand()
                    ' Buttons are copied only after the sheet key exists, because each copied
                    ' button row is written with it.
                    AddTabBottoni(id_idscheda_arc, id_idscheda)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Loop
            SchAReader.Close()
            SchAReader = Nothing
        End Sub

        ''' <summary>
        ''' Copies the sheet selected in GbNodeArc onto the component of NodoCompo, refusing when
        ''' that component already has a sheet with the same name. Returns True only when the new
        ''' row was written; the button copy and the tree node follow from that.
        ''' </summary>
        Private Function CopiaSchedaSingola(ByVal NodoCompo As TreeNode) As Boolean
            ' Val takes the leading digits of the node name, so "12 IDComp" gives 12.
            Dim idcompo As Integer = Val(NodoCompo.Name)
            Dim idscheda As Integer = Val(GbNodeArc.Name)

            CopiaSchedaSingola = False
            Try
                Dim nomescheda As String
                Dim idschede_a As Integer
                Dim pRow() As DataRow
                SchedeBS.Filter = "IDSchede = " & idscheda
                With SchedeTable

                    .DefaultView.RowFilter() = SchedeBS.Filter
                    ' DefaultView(0) is the source row; if the filter matched nothing, this throws
                    ' and the Catch shows the message.
                    With .DefaultView(0)
                        nomescheda = .Item("nomeschede")
                        idschede_a = .Item("IDSchede")
                    End With
                    ' Single quotes in the name are doubled so the filter expression stays valid,
                    ' so it's becomes it''s.
                    Dim result = .Select("nomeschede = '" & Replace(nomescheda, "'", "''") & "' And idcomponente = '" & idcompo & "'").Count

                    If result = 0 Then
                        ' The view row still points at the source sheet while the new row is added
                        ' to the table, so its fields can be copied across.
                        With .DefaultView(0)
                            Dim pRigaS As DataRow = SchedeTable.Rows.Add()
                            pRigaS("IDComponente") = idcompo
                            pRigaS("nomeschede") = .Item("nomeschede")
                            pRigaS("descrizione") = .Item("descrizione")
                            pRigaS("Immagine") = .Item("Immagine")
                            pRigaS("usocorretto") = .Item("usocorretto")
                            SchedeDA.Update(SchedeTable)
                            SchedeDA.Fill(SchedeTable)
                            id_idscheda = SchedeTable.Compute("MAX(IDSchede)", "")
                            pRow = SchedeTable.Select("IDSchede = '" & id_idscheda & "'")
                            For Each pRigaS In pRow
                                pRigaS("IDInserimento") = id_idscheda
                            Next
                            CopiaSchedaSingola = True
                        End With
                    Else
                        MsgBox("Scheda già esistente!", MsgBoxStyle.Exclamation)
                    End If
                    SchedeBS.Filter = ""
                End With

                If CopiaSchedaSingola = True Then
                    ' CopyConn points at aconn only for the button copy, so source buttons are
                    ' read from the same database the copy goes to; it is cleared right after.
                    CopyConn = aconn
                    ' The flag makes AddTabANRP map RP keys by title through AssegnaIDByTitolo_RP
                    ' instead of through KeyCtrl.
                    flCopiaSchedaSingola = True
                    AddTabBottoni(idschede_a, id_idscheda)
                    CopyConn = Nothing
                    ' The node tag is taken from the source node rather than set to a fixed value.
                    NodoCompo.Nodes.Add(id_idscheda & " IDSche", nomescheda, 5, 5).Tag = GbNodeArc.Tag
                    NodoCompo.Expand()
                End If
                ' NodX_OP and the flag are reset whether or not a copy was made.
                NodX_OP = Nothing
                flCopiaSchedaSingola = False
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Copies every button row of sheet tab_schede_a, read through CopyConn, onto sheet
        ''' tab_schede_b through aconn. The local adapter, table and binding source hide the form
        ''' members of the same names, so only rows of the target sheet are loaded here. Each copy
        ''' keeps its source IDTabbot in KeyCtrl, which AssegnaID later uses to find AN targets.
        ''' </summary>
        Private Sub AddTabBottoni(ByVal tab_schede_a As Object, ByVal tab_schede_b As Object)
            Dim id_tabButA As Integer

            Dim SqlCmdText As String

            SqlCmdText = "select * from Tab_Bottoni where IDSchede = " & tab_schede_a & " Order by IDBottoni"
            Dim commAr As New OleDbCommand(SqlCmdText, CopyConn)
            Dim ReaderAr As IDataReader = commAr.ExecuteReader()

            SqlCmdText = "select * from Tab_Bottoni where IDSchede = " & tab_schede_b & " Order by IDBottoni"
            Dim SchedeDA As New OleDbDataAdapter(SqlCmdText, aconn)
            Dim SchedeCB As New OleDbCommandBuilder(SchedeDA)
            Dim SchedeTable As New DataTable
            Dim SchedeBS As New BindingSource
            SchedeDA.Fill(SchedeTable)
            SchedeBS.DataSource = SchedeTable

            ' One Try wraps the whole loop, so an error stops the copy of this sheet's remaining
            ' buttons.
            Try
                With ReaderAr
                    Do While .Read()

                        Dim pRigaCa As DataRow = SchedeTable.Rows.Add()
                        pRigaCa("KeyCtrl") = ReaderAr("IDTabbot")
                        pRigaCa("idschede") = tab_schede_b
                        pRigaCa("IDBottoni") = ReaderAr("IDBottoni")
                        pRigaCa("titolo") = ReaderAr("titolo")
                        pRigaCa("descrizione") = ReaderAr("descrizione")
                        If ReaderAr("Procedura") Is DBNull.Value = False Then
                            ' Procedura and Ditta are passed through TrovaNomeCopia with their
                            ' lookup table name; null values are left unset.
                            pRigaCa("Procedura") = TrovaNomeCopia("Tab_Controllo", ReaderAr("Procedura"))
                        End If
                        pRigaCa("Utente") = ReaderAr("Utente")
                        If ReaderAr("Ditta") Is DBNull.Value = False Then
                            pRigaCa("Ditta") = TrovaNomeCopia("Tab_Ditte", ReaderAr("Ditta"))
                        End If
                        pRigaCa("Periodicita") = ReaderAr("Periodicita")
                        pRigaCa("Cadenza") = ReaderAr("Cadenza")
                        pRigaCa("Durata") = ReaderAr("Durata")
                        pRigaCa("Scadenza") = ReaderAr("Scadenza")
                        pRigaCa("Costo") = ReaderAr("Costo")
                        SchedeDA.Update(SchedeTable)
                        'messo un fill per avere il valore di IDchede dell'ultima riga appena building e update
                        SchedeDA.Fill(SchedeTable)
                        ' The new button key is the largest IDTabbot among the target sheet's rows
                        ' after the reload.
                        id_tabButA = SchedeTable.Compute("MAX(IDTabbot)", "")
                        ' Only buttons whose IDBottoni is "B_cont" carry RP and AN link rows,
                        ' which are copied from the source button id to the new one.
                        If ReaderAr("IDBottoni") = "B_cont" Then
                            AddTabANRP(ReaderAr("IDTabbot"), id_tabButA, "Tab_Con_RP")
                            AddTabANRP(ReaderAr("IDTabbot"), id_tabButA, "Tab_Con_AN")
                        End If
                    Loop
                End With
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' Errors during cleanup are ignored; the final Update writes any row still pending.
            Try
                Validate()
                ReaderAr.Close()
                SchedeBS.EndEdit()
                SchedeDA.Update(SchedeTable)
                SchedeDA.Dispose()
                SchedeCB.Dispose()
                SchedeTable.Dispose()
                SchedeBS.Dispose()
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Copies the link rows of one button from Tab_Con_RP or Tab_Con_AN, read through CopyConn,
        ''' onto button id_rp_an_b. Each source KeyID is translated to a key that is valid in the
        ''' target, and a translation that gives 0 drops that row.
        ''' </summary>
        Private Sub AddTabANRP(ByRef id_rp_an_a As Object, ByVal id_rp_an_b As Object, ByVal table As Object)
            Dim SqlCmdText As String
            Dim KeyId As Object
            Dim NewKeyId As Integer
            Dim flStampa As Boolean = False

            SqlCmdText = "select * from " & table & " where IDTabBot = " & id_rp_an_a
            Dim comm As New OleDbCommand(SqlCmdText, CopyConn)
            Dim Reader As OleDbDataReader = comm.ExecuteReader

            If Reader.HasRows Then
                Try
                    With Reader
                        Do While .Read()
                            If table = "Tab_Con_RP" Then
                                ' RP keys are remapped when the source is the archive or the project
                                ' and flAnRp is set: by title for a single-sheet copy, otherwise
                                ' through KeyCtrl. Otherwise the source key is kept as is.
                                If (CopyConn Is aconn Or CopyConn Is pconn) And flAnRp = True Then
                                    If flCopiaSchedaSingola Then
                                        KeyId = Reader("KeyID")
                                        NewKeyId = AssegnaIDByTitolo_RP(KeyId)
                                    Else
                                        KeyId = Reader("KeyID")
                                        NewKeyId = AssegnaID(KeyId, table)
                                    End If
                                ElseIf Not CopyConn Is pconn Then
                                    NewKeyId = CInt(Reader("KeyID"))
                                End If
                                ' fl_stampa exists only on RP rows and is passed on with them; AN
                                ' rows never use flStampa.
                                flStampa = Reader("fl_stampa")
                            Else
                                ' AN keys are button ids: without flAnRp they are matched by title
                                ' on the mDropp sheet, and with it through the KeyCtrl of buttons
                                ' already copied.
                                If flAnRp = False Then
                                    KeyId = Reader("KeyID")
                                    NewKeyId = AssegnaIDByTitolo_AN(KeyId)

                                Else
                                    KeyId = Reader("KeyID")
                                    NewKeyId = AssegnaID(KeyId, table)
                                End If

                            End If
                            ' A key of 0 means no match was found, so that link is left out of the
                            ' copy.
                            If NewKeyId <> 0 Then
                                ' aggiunge alla tabella di arrivo che è une delle due connessioni in cui è messa la scheda arrivo
                                ' la chiave della copia e si crea una nuova chiave
                                AddInTargetTabANRP(id_rp_an_b, table, NewKeyId, flStampa)
                            End If
                        Loop

                    End With
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
            Reader.Close()
            Reader = Nothing
        End Sub

        ''' <summary>
        ''' Writes one link row for button IdRpAnPro into Table on aconn, first loading that
        ''' button's existing rows so the command builder has the schema. fl_stampa is set only for
        ''' Tab_Con_RP.
        ''' </summary>
        Private Sub AddInTargetTabANRP(ByRef IdRpAnPro As Object, ByVal Table As Object, ByVal KeyID As Object, ByVal MyFlSt As Object)
            Dim SqlCmdText As String
            SqlCmdText = "select * from " & Table & " where IDTabBot = " & IdRpAnPro
            Dim RpAnDA As New OleDbDataAdapter(SqlCmdText, aconn)
            Dim RpAnCB As New OleDbCommandBuilder(RpAnDA)
            Dim RpAnTable As New DataTable
            Dim RpAnBS As New BindingSource
            RpAnDA.Fill(RpAnTable)
            RpAnBS.DataSource = RpAnTable

            Dim pRigaA As DataRow = RpAnTable.Rows.Add()
            pRigaA("idtabbot") = IdRpAnPro
            pRigaA("KeyID") = KeyID
            If Table = "Tab_Con_RP" Then
                pRigaA("fl_stampa") = MyFlSt
            End If

            Try
                Validate()
                RpAnBS.EndEdit()
                ' Update inserts the added row through the command generated by the command
                ' builder.
                RpAnDA.Update(RpAnTable)
                RpAnDA.Dispose()
                RpAnCB.Dispose()
                RpAnTable.Dispose()
                RpAnBS.Dispose()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Finds the target key for source key Keyid through the KeyCtrl column: for RP in
        ''' Des_Componenti of component id_idcompo, for AN in Tab_Bottoni of sheet id_idscheda.
        ''' Returns 0 when nothing matches, and with several matches the last row read wins. For AN
        ''' only buttons already copied onto the current sheet can match, so KeyID 40 maps to the
        ''' new button whose KeyCtrl is 40.
        ''' </summary>
        Private Function AssegnaID(ByRef Keyid As Object, ByVal Table As Object) As Integer
            Dim SqlCmdText As String = Nothing

            AssegnaID = 0
            Try
                If Table = "Tab_Con_RP" Then
                    SqlCmdText = "select * from Des_Componenti where KeyCtrl = " & Keyid & " And IDComponente = '" & id_idcompo & "'"
                ElseIf Table = "Tab_Con_AN" Then
                    SqlCmdText = "select * from Tab_Bottoni where KeyCtrl = " & Keyid & " And IDSchede = " & id_idscheda
                End If

                Dim Comando As New OleDbCommand(SqlCmdText, aconn)
                Dim ANRPReader As IDataReader = Comando.ExecuteReader
                Do While ANRPReader.Read()
                    Select Case Table
                        Case "Tab_Con_RP"
                            AssegnaID = ANRPReader("PrimaryKey")
                        Case "Tab_Con_AN"
                            AssegnaID = ANRPReader("IDTabBot")
                    End Select

                Loop
                ANRPReader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Exit Function
        End Function

    ''' <summary>
    ''' Maps a source RP key to the target component by title. It reads the title of the
    ''' Des_Componenti row with that PrimaryKey on the component named by mDragg's parent, then
    ''' returns the PrimaryKey of the row with the same title on the component named by mDropp.
    ''' Returns 0 when the match finds nothing; errors are ignored and also give 0.
    ''' </summary>
    Private Function AssegnaIDByTitolo_RP(ByRef Keyid As Object) As Integer
        Dim SqlCmdText As String = Nothing
        Dim Titolo As String = Nothing

        Dim ANRPReader As IDataReader
        ' Both ids come from node names through Val, so only their leading numbers count.
        Dim idcompo_c As Integer = Val(mDropp.Name)
        Dim idcompo_a As Integer = Val(mDragg.Parent.Name)

        AssegnaIDByTitolo_RP = 0
        Try
            ' cerca il test dalla scheda arc chaive già aggiunta in precedenza attraverso l'id componente e la pk
            SqlCmdText = "select * from Des_Componenti where PrimaryKey = " & Keyid & " And IDComponente = '" & idcompo_a & "'"

            Dim Comando As New OleDbCommand(SqlCmdText, aconn)
            ANRPReader = Comando.ExecuteReader
            Do While ANRPReader.Read()
                ' aprende il titolo del test
                Titolo = ANRPReader("Titolo")
            Loop
            ANRPReader.Close()

            ' cerca un test con lo stesso titolo nella scheda target e fa tornare la pk
            SqlCmdText = "select * from Des_Componenti where Titolo = '" & Replace(Titolo, "'", "''") & "' And IDComponente = '" & idcompo_c & "'"

            Dim Comando2 As New OleDbCommand(SqlCmdText, aconn)
            ANRPReader = Comando2.ExecuteReader
            Do While ANRPReader.Read()
                ' If more than one row has that title, the last one read is returned.
                AssegnaIDByTitolo_RP = ANRPReader("PrimaryKey")
            Loop
            ANRPReader.Close()

        Catch ex As Exception
        End Try

        Exit Function
    End Function

    ''' <summary>
    ''' Same title matching for AN links: it reads the title of source button Keyid, then returns
    ''' the IDTabBot of the button with that title on the sheet named by mDropp. Returns 0 when the
    ''' match finds nothing or on any error.
    ''' </summary>
    Private Function AssegnaIDByTitolo_AN(ByRef Keyid As Object) As Integer
        Dim SqlCmdText As String = Nothing
        Dim Titolo As String = Nothing

        Dim ANRPReader As IDataReader
        Dim idsch_c As Integer = Val(mDropp.Name)
        Dim idsch_a As Integer = Val(mDragg.Name)

        AssegnaIDByTitolo_AN = 0
        Try
            ' cerca il test dalla scheda arc chaive già aggiunta in precedenza attraverso l'id componente e la pk
            SqlCmdText = "select * from Tab_Bottoni where IDTabBot = " & Keyid

            Dim Comando As New OleDbCommand(SqlCmdText, aconn)
            ANRPReader = Comando.ExecuteReader
            Do While ANRPReader.Read()
                ' aprende il titolo della connessione
                Titolo = ANRPReader("Titolo")
            Loop
            ANRPReader.Close()

            ' cerca un test con lo stesso titolo nella scheda target e fa tornare la pk
            SqlCmdText = "select * from Tab_Bottoni where Titolo = '" & Replace(Titolo, "'", "''") & "' And IDSchede = " & idsch_c

            Dim Comando2 As New OleDbCommand(SqlCmdText, aconn)
            ANRPReader = Comando2.ExecuteReader
            Do While ANRPReader.Read()
                AssegnaIDByTitolo_AN = ANRPReader("IDTabBot")
            Loop
            ANRPReader.Close()

        Catch ex As Exception
        End Try

        Exit Function

    End Function
    ''' <summary>
    ''' Returns the PrimaryKey of the Des_Componenti row whose KeyCtrl equals Keyid on the given
    ''' connection, with no component filter, so the last match read wins and 0 means none. It has
    ''' no Try, so errors reach the caller.
    ''' </summary>
    Private Function AssegnaID_Req(ByRef Keyid As Object, ByVal ReqConn As Object) As Integer
        ' aggiunta perchè funzioni il riannodamento delle RP quando si trasporta la scheda
            Dim SqlCmdText As String = Nothing

            AssegnaID_Req = 0
            SqlCmdText = "select * from Des_Componenti where KeyCtrl = " & Keyid
            Dim Comando As New OleDbCommand(SqlCmdText, ReqConn)
            Dim ANRPReader As IDataReader = Comando.ExecuteReader

            Do While ANRPReader.Read()
                AssegnaID_Req = ANRPReader("PrimaryKey")
            Loop
            ANRPReader.Close()

            Exit Function

        End Function


    End Class
