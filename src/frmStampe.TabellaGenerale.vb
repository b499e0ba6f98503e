Imports System.Data.OleDb

Partial Public Class frmStampe
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the print tables from the first building in Fabbricati. People go into Stampa_Sog,
    ''' header data into Stampa_Testata, answered registry questions into Stampa_Gen, and works,
    ''' subsystems, components and sheets into Stampa_Elenco. A failed row write shows a message box
    ''' and the run carries on with the next row.
    ''' </summary>
    Private Sub Crea_Tabella_GEN()
        ' Index 0 of Pagine and P_Elenco is never used, because the loops start at 1.
        Dim Pagine(10) As String
        ' IDsub holds the value MyRight returns for the role row's IDSoggetti and 4. It is
        ' refreshed for each Tab_Soggetti row and written into the soggetto column of every
        ' Stampa_Sog row that role produces.
        Dim IDsub As String
        ' i1 walks the ten role codes, i2 walks the seven registry pages, and ndom numbers the
        ' answered questions inside the page currently being read.
        Dim i1, i2, ndom As Integer
        ' P_Elenco holds the seven page codes matched against Anagrafica.IDPagina. Slots 1 to 7
        ' are filled inside the building loop, just before the page loop reads them.
        Dim P_Elenco(7) As String
        Dim r_istat As String
        ' Despite their names, these two scratch values are shared by both roles: for each comm or
        ' reda person they hold that person's surname and first name, not the client or the editor
        ' as such.
        Dim m_committente As String = ""
        Dim m_redattore As String = ""
        ' strsqlins is reused for every INSERT and UPDATE text built in the role and page stages,
        ' so its content is only meaningful right after it is assigned.
        Dim strsqlins As String
        ' IDKeyGen receives the value NewId gives for Stampa_Gen and IDKey, and is used only as
        ' the WHERE key of the header UPDATE on a page's first answered question.
        Dim IDKeyGen As Object

        ' PulisciTabelle is called before the first query, so whatever it does to the print tables
        ' happens before any row below is written.
        PulisciTabelle()
        ' Committente and Redattore start as Nothing. The join logic below tests that state to
        ' decide whether a separator is needed, and a role with nobody found is written to
        ' Stampa_Testata as "".
        Dim Committente As String = Nothing
        Dim Redattore As String = Nothing
        Dim strsql As String
        ' Buildings are read in IDFabbricato order, so the first row read is the one with the
        ' lowest IDFabbricato.
        strsql = "select * from Fabbricati order by IDFabbricato"
        Dim mycmd As New OleDbCommand(strsql, pconn)
        ' MyReader4 stays open through the role and page stages because its current row supplies
        ' idfabbricato and the t_ and f_ header fields to every write there.
        Dim MyReader4 As OleDbDataReader = mycmd.ExecuteReader
        If MyReader4.HasRows Then
            While MyReader4.Read = True
                ' The role codes are assigned inside the building loop, which makes a single pass.
                Pagine(1) = "comm"
                Pagine(2) = "resu"
                Pagine(3) = "cosp"
                Pagine(4) = "cose"
                Pagine(5) = "prog"
                Pagine(6) = "dire"
                Pagine(7) = "coll"
                Pagine(8) = "reda"
                Pagine(9) = "stap"
                Pagine(10) = "impe"
                ' Roles are read in this fixed order, which is also the order their rows reach
                ' Stampa_Sog.
                For i1 = 1 To 10
                    ' Each role code is embedded in the query as a quoted text key. A role with no
                    ' Tab_Soggetti row adds nothing to Stampa_Sog or to the header names.
                    strsql = "select * from Tab_Soggetti where IDSoggetti = '" & Pagine(i1) & "'"
                    Dim mycmd1 As New OleDbCommand(strsql, pconn)
                    Dim myreader1 As OleDbDataReader = mycmd1.ExecuteReader
                    If myreader1.HasRows Then
                        While myreader1.Read = True
                            ' This is taken for each role row, so every person linked through that
                            ' row is tagged with the same soggetto value.
                            IDsub = MyRight(myreader1("IDSoggetti"), 4)
                            strsql = "select * from Persone where IDPersona = ?"
                            Dim mycmd2 As New OleDbCommand(strsql, pconn)
                            ' The ? marker is bound to the IDPersona of the current role row. Two
                            ' role rows that point to the same person each produce a separate
                            ' Stampa_Sog row.
                            mycmd2.Parameters.AddWithValue("@IDPersona", myreader1("IDPersona"))
                            Dim myreader2 As OleDbDataReader = mycmd2.ExecuteReader
                            If myreader2.HasRows Then
                                While myreader2.Read = True
                                    ' One Stampa_Sog row is written for each person found, tagged
                                    ' with the current building's id and the role.
                                    strsqlins = "INSERT INTO Stampa_Sog ([IDFabbricato],[soggetto],[cognome],[nome],[via],[nr],[cap],[citta],[prov],[ragionesoc]) VALUES (?,?,?,?,?,?,?,?,?,?)"
                                    ' STcmd is a shared field that is replaced with a new command
                                    ' for every write, so no parameters from an earlier statement
                                    ' carry over into this one.
                                    STcmd = New OleDbCommand()
                                    With STcmd
                                        .Connection = pconn
                                        .CommandText = strsqlins
                                        ' The building id comes from the current MyReader4 row, so
                                        ' every Stampa_Sog row carries the first building's id.
                                        .Parameters.AddWithValue("@IDFabbricato", MyReader4.Item("idfabbricato"))
                                        .Parameters.AddWithValue("@soggetto", If(IDsub Is Nothing, "", IDsub))
                                        ' Concatenating with "" turns a DBNull field into an empty
                                        ' string, so every column receives text.
                                        .Parameters.AddWithValue("@cognome", "" & myreader2("cognome"))
                                        .Parameters.AddWithValue("@nome", "" & myreader2("nome"))
                                        .Parameters.AddWithValue("@via", "" & myreader2("via"))
                                        .Parameters.AddWithValue("@nr", "" & myreader2("nr"))
                                        .Parameters.AddWithValue("@cap", "" & myreader2("cap"))
                                        .Parameters.AddWithValue("@citta", "" & myreader2("citta"))
                                        .Parameters.AddWithValue("@prov", "" & myreader2("prov"))
                                        .Parameters.AddWithValue("@ragionesoc", "" & myreader2("ragionesoc"))
                                        ' Unlike the later writes, this insert is not wrapped in
                                        ' Try, so an exception here leaves Crea_Tabella_GEN
                                        ' through its caller instead of showing a message box.
                                        .ExecuteNonQuery()
                                    End With
                                    With Me.ProgressBarStampe
                                        .PerformStep()
                                        ' The number of steps is not known in advance, so the bar
                                        ' restarts at 1 when it reaches Maximum instead of
                                        ' stopping. With Maximum 100 and Step 10 it shows 10, 20
                                        ' ... 100, then 1, 11, 21 ...
                                        If .Value = .Maximum Then .Value = 1
                                    End With
                                    ' Only the comm and reda roles feed the header names. The
                                    ' other eight roles reach Stampa_Sog only.
                                    If Pagine(i1) = "comm" Or Pagine(i1) = "reda" Then
                                        ' For both roles the surname goes into m_committente and
                                        ' the first name into m_redattore, so each person becomes
                                        ' "surname name".
                                        If Not IsDBNull(myreader2("cognome")) Then m_committente = myreader2("cognome") Else m_committente = ""
                                        If Not IsDBNull(myreader2("nome")) Then m_redattore = myreader2("nome") Else m_redattore = ""
                                        ' The role code picks which accumulator receives the
                                        ' "surname name" pair just built.
                                        Select Case Pagine(i1)
                                            Case "comm"
                                                ' With = on strings, Nothing also matches "", so the
                                                ' first person gets no leading separator. Later
                                                ' people are joined with ", ", giving e.g. "A B, C
                                                ' D".
                                                If Committente = Nothing Then
                                                    Committente = m_committente & " " & m_redattore
                                                Else
                                                    Committente = Committente & ", " & m_committente & " " & m_redattore
                                                End If
                                            Case "reda"
                                                ' Redattore is built the same way as Committente.
                                                ' Two reda people "A B" and "C D" give "A B, C D",
                                                ' and one with both fields null adds just " ".
                                                If Redattore = Nothing Then
                                                    Redattore = m_committente & " " & m_redattore
                                                Else
                                                    Redattore = Redattore & ", " & m_committente & " " & m_redattore
                                                End If
                                        End Select
                                    End If
                                End While
                                ' Checked once per Tab_Soggetti row, after all of its people are
                                ' written.
                                If Com_Esci_C = True Then
                                    ' The readers are closed from the innermost outward before the
                                    ' jump, because ChiudiDB sits at the end of the method and
                                    ' nothing after the jump closes them.
                                    myreader2.Close()
                                    myreader1.Close()
                                    MyReader4.Close()
                                    GoTo ChiudiDB
                                End If
                            End If
                            ' Each person reader is closed before the next role row opens a new
                            ' one on the same connection.
                            myreader2.Close()
                        End While
                        myreader1.Close()
                    End If
                    myreader1 = Nothing
                Next
                ' Once every role has been read, the two joined name lists go into Stampa_Testata.
                Dim strsqlmodcom As String = "SELECT * FROM Stampa_Testata"
                Dim myCmdmodcom As New OleDbCommand(strsqlmodcom, pconn)
                Dim MyReadermodcom As OleDbDataReader = myCmdmodcom.ExecuteReader
                Dim StrModCom As String = Nothing
                Dim IDKeyTestata As Object = Nothing
                ' When Stampa_Testata already has rows, the UPDATE targets the IDKey of the last
                ' row read. Otherwise a new row is inserted.
                With MyReadermodcom
                    ' Each row read overwrites IDKeyTestata, so the key of the last row wins. The
                    ' SELECT has no ORDER BY, so last means last in the order the provider returns
                    ' the rows.
                    If .HasRows Then
                        While .Read = True
                            StrModCom = "UPDATE Stampa_Testata SET [des_committente] = @des_committente , [des_redattore] = @des_redattore WHERE IDKey=@IDKey;"
                            IDKeyTestata = .Item("IDKey")
                        End While
                    Else
                        ' With an empty table IDKeyTestata stays Nothing, and that is what keeps
                        ' @IDKey out of the parameter list below.
                        StrModCom = "INSERT INTO Stampa_Testata ([des_committente],[des_redattore]) VALUES (?,?)"
                    End If
                    ' The reader is closed before the write runs on the same connection.
                    .Close()
                    Try
                        STcmd = New OleDbCommand(StrModCom, pconn)
                        With STcmd
                            ' A role with no people is written as "" rather than as a null.
                            .Parameters.AddWithValue("@des_committente", If(Committente Is Nothing, "", Committente))
                            .Parameters.AddWithValue("@des_redattore", If(Redattore Is Nothing, "", Redattore))
                            ' OleDb binds parameters by position, not by name. @IDKey is the third
                            ' marker of the UPDATE and has no place in the two-marker INSERT, so
                            ' it is added only when a row was found and must stay after the other
                            ' two.
                            If IDKeyTestata IsNot Nothing Then .Parameters.AddWithValue("@IDKey", IDKeyTestata)
                            .ExecuteNonQuery()
                        End With
                        With Me.ProgressBarStampe
                            .PerformStep()
                            If .Value = .Maximum Then .Value = 1
                        End With
                    Catch ex As Exception
                        ' A failure here shows the message and moves on to the registry pages;
                        ' Stampa_Testata then lacks the names, or the row itself.
                        MsgBox(ex.Message)
                    End Try
                End With
                ' Pages are processed in this order, so Stampa_Gen rows for P_loca are written
                ' before those for P_cons and so on.
                P_Elenco(1) = "P_loca"
                P_Elenco(2) = "P_cons"
                P_Elenco(3) = "P_terr"
                P_Elenco(4) = "P_immo"
                P_Elenco(5) = "P_dage"
                P_Elenco(6) = "P_uimm"
                P_Elenco(7) = "P_pert"
                For i2 = 1 To 7
                    r_istat = Nothing
                    ' This sort order fixes the ndom numbering within each page.
                    strsql = "select * from Anagrafica where IDPagina = '" & P_Elenco(i2) & "' order by idfabbr, idunita, idtabpagina"
                    Dim mycmd3 As New OleDbCommand(strsql, pconn)
                    Dim myreader3 As OleDbDataReader = mycmd3.ExecuteReader
                    If myreader3.HasRows Then
                        ' ndom restarts for each page and counts only questions with a non-null
                        ' answer, so the numbers stay consecutive. Five questions with the second
                        ' and fourth unanswered give ndom 1, 2, 3.
                        ndom = 0
                        While myreader3.Read = True
                            ' Unanswered questions produce no row and leave ndom unchanged.
                            If Not IsDBNull(myreader3("risposta")) Then
                                ndom = ndom + 1
                                ' Each answered question gives one Stampa_Gen row holding the
                                ' building id, its page, its unit keys, its number, and the
                                ' question and answer texts.
                                strsqlins = "INSERT INTO Stampa_Gen ([IDFabbricato],[IDPagina],[IDFabbr],[IDUnita],[ndom],[Domanda],[Risposta]) VALUES (?,?,?,?,?,?,?)"
                                Try
                                    STcmd = New OleDbCommand(strsqlins, pconn)
                                    With STcmd
                                        ' As in Stampa_Sog, every Stampa_Gen row carries the first
                                        ' building's id.
                                        .Parameters.AddWithValue("@IDFabbricato", MyReader4.Item("idfabbricato"))
                                        .Parameters.AddWithValue("@IDPagina", myreader3("IDPagina"))
                                        .Parameters.AddWithValue("@IDFabbr", myreader3("IDFabbr"))
                                        .Parameters.AddWithValue("@IDUnita", myreader3("IDUnita"))
                                        .Parameters.AddWithValue("@ndom", ndom)
                                        .Parameters.AddWithValue("@Domanda", myreader3("Domanda"))
                                        ' The answer is passed as read; null answers were excluded
                                        ' above.
                                        .Parameters.AddWithValue("@Risposta", myreader3("risposta"))
                                        .ExecuteNonQuery()
                                    End With
                                Catch ex As Exception
                                    ' A failed insert shows its message, but ndom has already
                                    ' advanced. If question 2's insert fails, the rows written are
                                    ' numbered 1 and 3, and the ndom = 1 header step still runs
                                    ' when the very first insert fails.
                                    MsgBox(ex.Message)
                                End Try
                                ' The building's header fields are written once per page, on its
                                ' first answered question. P_terr gets the t_ fields and P_immo
                                ' the f_ fields; the other pages get none.
                                If ndom = 1 Then
                                    Select Case P_Elenco(i2)
                                        Case "P_terr"
                                            ' The key is fetched right after the page's first
                                            ' insert. The UPDATE changes only a row whose IDKey
                                            ' equals it, and changes nothing if no row matches.
                                            IDKeyGen = NewId("Stampa_Gen", "IDKey")
                                            ' The header columns are set on a single Stampa_Gen
                                            ' row of the page rather than on every row.
                                            strsqlins = "UPDATE Stampa_Gen SET [istat] = @istat , [intestazione] = @intestazione , [partita] = @partita , [censuaria] = @censuaria , [zona] = @zona , [acquisizione] = @acquisizione WHERE IDKey = @IDKey;"
                                            Try
                                                STcmd = New OleDbCommand(strsqlins, pconn)
                                                With STcmd
                                                    ' The building's t_ fields are copied as read, nulls
                                                    ' included.
                                                    .Parameters.AddWithValue("@istat", MyReader4.Item("t_istat"))
                                                    .Parameters.AddWithValue("@intestazione", MyReader4.Item("t_intestazione"))
                                                    .Parameters.AddWithValue("@partita", MyReader4.Item("t_partita"))
                                                    .Parameters.AddWithValue("@censuaria", MyReader4.Item("t_censuaria"))
                                                    .Parameters.AddWithValue("@zona", MyReader4.Item("t_zona"))
                                                    .Parameters.AddWithValue("@acquisizione", MyReader4.Item("t_acquisizione"))
                                                    ' The markers appear here as named @ tokens, but
                                                    ' OleDb binds them by position, so @IDKey must be
                                                    ' added last to match its place after the six SET
                                                    ' columns.
                                                    .Parameters.AddWithValue("@IDKey", IDKeyGen)
                                                    .ExecuteNonQuery()
                                                End With
                                            Catch ex As Exception
                                                ' A failure leaves this page's rows without header
                                                ' values and the loop goes on with the next
                                                ' question.
                                                MsgBox(ex.Message)
                                            End Try
                                        ' Same statement as the P_terr branch, filled from the f_
                                        ' fields of the building.
                                        Case "P_immo"
                                            IDKeyGen = NewId("Stampa_Gen", "IDKey")
                                            strsqlins = "UPDATE Stampa_Gen SET [istat] = @istat , [intestazione] = @intestazione , [partita] = @partita , [censuaria] = @censuaria , [zona] = @zona , [acquisizione] = @acquisizione WHERE IDKey = @IDKey;"
                                            Try
                                                STcmd = New OleDbCommand(strsqlins, pconn)
                                                With STcmd
                                                    .Parameters.AddWithValue("@istat", MyReader4.Item("f_istat"))
                                                    .Parameters.AddWithValue("@intestazione", MyReader4.Item("f_intestazione"))
                                                    .Parameters.AddWithValue("@partita", MyReader4.Item("f_partita"))
                                                    .Parameters.AddWithValue("@censuaria", MyReader4.Item("f_censuaria"))
                                                    .Parameters.AddWithValue("@zona", MyReader4.Item("f_zona"))
                                                    .Parameters.AddWithValue("@acquisizione", MyReader4.Item("f_acquisizione"))
                                                    ' Added last for the same positional reason as in
                                                    ' the P_terr branch.
                                                    .Parameters.AddWithValue("@IDKey", IDKeyGen)
                                                    .ExecuteNonQuery()
                                                End With
                                                ' The bar steps here only after a successful P_immo
                                                ' header update; the P_terr branch does not step.
                                                With Me.ProgressBarStampe
                                                    .PerformStep()
                                                    If .Value = .Maximum Then .Value = 1
                                                End With
                                            Catch ex As Exception
                                                MsgBox(ex.Message)
                                            End Try
                                    End Select
                                End If
                                ' Checked after each answered question, so a stop leaves
                                ' Stampa_Gen holding the rows written so far.
                                If Com_Esci_C = True Then
                                    ' myreader1 and myreader2 are already closed at this point, so
                                    ' only the page reader and the building reader remain open.
                                    myreader3.Close()
                                    MyReader4.Close()
                                    GoTo ChiudiDB
                                End If
                            End If
                        End While
                    End If
                    ' The page reader is closed even when the page has no rows, before the next
                    ' page's query opens a new one.
                    myreader3.Close()
                    myreader3 = Nothing
                Next
                ' The loop body runs only once, so only the first building by IDFabbricato is
                ' processed.
                Exit While
            End While
            ' The building reader is closed only after both stages that read its current row are
            ' done.
            MyReader4.Close()
        End If
        ' Reads the first building again, this time for the header text fields.
        strsql = "select * from Fabbricati order by IDFabbricato"
        ' mycmd5 is kept and executed again later to read all buildings for the opera rows of
        ' Stampa_Elenco.
        Dim mycmd5 As New OleDbCommand(strsql, pconn)
        Dim myreader5 As OleDbDataReader = mycmd5.ExecuteReader
        ' These start as Nothing, so a null field, or no building at all, ends up written as "".
        Dim m_citta As String = Nothing
        Dim m_prov As String = Nothing
        Dim m_Topera As String = Nothing
        Dim m_studio As String = Nothing

        With myreader5
            While .Read
                ' Each field is upper-cased. A null field stays Nothing and is written as ""
                ' below.
                If Not IsDBNull(.Item("citta")) Then m_citta = "" + UCase(.Item("citta"))
                If Not IsDBNull(.Item("prov")) Then m_prov = "" + UCase(.Item("prov"))
                If Not IsDBNull(.Item("Topera")) Then m_Topera = "" + UCase(.Item("Topera"))
                If Not IsDBNull(.Item("studio")) Then m_studio = "" + UCase(.Item("studio"))
                ' Only the first building's fields are kept, matching the building handled in the
                ' earlier stages.
                Exit While
            End While
            .Close()
        End With

        ' Stampa_Testata is queried again instead of reusing IDKeyTestata, so a row inserted by
        ' the earlier write is found here.
        Dim StrModCom1 As String = "SELECT * FROM Stampa_Testata"
        Dim myCmdmodcom1 As New OleDbCommand(StrModCom1, pconn)
        Dim MyReadermodcom1 As OleDbDataReader = myCmdmodcom1.ExecuteReader
        Dim StrModCom2 As String = Nothing
        Dim IDKeyTestata1 As Object = Nothing
        With MyReadermodcom1
            ' If the earlier write to Stampa_Testata succeeded, a row exists. This UPDATE then
            ' puts the text fields on the same last row as the names.
            If .HasRows Then
                ' As before, the key of the last row returned is used.
                While .Read = True
                    StrModCom2 = "UPDATE Stampa_Testata SET [citta] = @citta , [prov] = @prov , [Topera] = @Topera , [studio] = @studio WHERE IDKey = @IDKey;"
                    IDKeyTestata1 = .Item("IDKey")
                End While
            Else
                ' If the table is still empty, for instance because the earlier write failed, a
                ' separate row is created holding only the text fields.
                StrModCom2 = "INSERT INTO Stampa_Testata ([citta],[prov],[Topera],[studio]) VALUES (?,?,?,?)"
            End If
            ' The reader is closed before the command below runs on the same connection.
            .Close()
        End With

        Try
            STcmd = New OleDbCommand(StrModCom2, pconn)
            With STcmd
                ' Values still Nothing are written as "".
                .Parameters.AddWithValue("@citta", If(m_citta Is Nothing, "", m_citta))
                .Parameters.AddWithValue("@prov", If(m_prov Is Nothing, "", m_prov))
                .Parameters.AddWithValue("@Topera", If(m_Topera Is Nothing, "", m_Topera))
                .Parameters.AddWithValue("@studio", If(m_studio Is Nothing, "", m_studio))
                ' Positional binding again: @IDKey is added only for the UPDATE and must stay
                ' last, matching its fifth marker.
                If IDKeyTestata1 IsNot Nothing Then .Parameters.AddWithValue("@IDKey", IDKeyTestata1)
                .ExecuteNonQuery()
            End With
            With Me.ProgressBarStampe
                .PerformStep()
                If .Value = .Maximum Then .Value = 1
            End With
        Catch ex As Exception
            ' A failure shows the message and the Stampa_Elenco stages still run.
            MsgBox(ex.Message)
        End Try

        ' strmod holds the Stampa_Elenco insert text for all four row kinds in turn.
        Dim strmod As String = Nothing

        Try
            ' Runs the same building query again; mycmd5 is reused after its first reader was
            ' closed.
            myreader5 = mycmd5.ExecuteReader
            ' Ordine starts at 0, so the first opera row gets 1.
            Dim Ordine As Integer = 0
            ' This loop has no Exit While, so every building gets an opera row, not just the first
            ' one.
            While myreader5.Read = True
                ' One "opera" row per building, numbered from 1 in IDFabbricato order.
                Ordine = Ordine + 1
                strmod = "INSERT INTO Stampa_Elenco ([IDFabbricato],[IDOpera],[Tipo],[Ordine]) VALUES (?,?,?,?)"
                Try
                    STcmd = New OleDbCommand(strmod, pconn)
                    With STcmd
                        .Parameters.AddWithValue("@IDFabbricato", myreader5.Item("IDFabbricato"))
                        .Parameters.AddWithValue("@IDOpera", myreader5.Item("IDOpera"))
                        ' Tipo tells the four kinds of Stampa_Elenco row apart: opera, sub, comp
                        ' and sche.
                        .Parameters.AddWithValue("@Tipo", "opera")
                        ' With three buildings the opera rows get Ordine 1, 2 and 3.
                        .Parameters.AddWithValue("@Ordine", Ordine)
                        .ExecuteNonQuery()
                    End With
                    With Me.ProgressBarStampe
                        .PerformStep()
                        If .Value = .Maximum Then .Value = 1
                    End With
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End While
            ' Closed before mycmd5 is replaced by the per-subsystem lookups below.
            myreader5.Close()

            ' Only subsystems flagged fl_st are listed, in codice order.
            Dim strsqlsub As String = "select * from Subsistemi where fl_st=true order by codice"
            Dim mycmdsub As New OleDbCommand(strsqlsub, pconn)
            ' myreadersub stays open while each subsystem's building lookup and inserts run on the
            ' same connection.
            Dim myreadersub As OleDbDataReader = mycmdsub.ExecuteReader
            Dim Ordinesub As Integer = 0
            With myreadersub
                While .Read = True
                    ' Ordinesub advances once per subsystem even when its building lookup returns
                    ' no row, so Ordine can skip a number. If the second of three subsystems has
                    ' no building, the rows get 1 and 3.
                    Ordinesub = Ordinesub + 1
                    strsql = "select * from Fabbricati where IDFabbricato = ?"
                    ' mycmd5 is replaced by a parameterized lookup of the subsystem's own
                    ' building, and from here on the variable always holds a lookup command.
                    mycmd5 = New OleDbCommand(strsql, pconn)
                    mycmd5.Parameters.AddWithValue("@IDFabbricato", .Item("IDFabbricato"))
                    myreader5 = mycmd5.ExecuteReader
                    ' A subsystem whose IDFabbricato matches no building produces no row. If
                    ' several buildings matched, each would give a row with the same Ordinesub.
                    While myreader5.Read = True
                        strmod = "INSERT INTO Stampa_Elenco ([IDFabbricato],[IDOpera],[CSub],[NSub],[Tipo],[Ordine]) VALUES (?,?,?,?,?,?)"
                        Try
                            STcmd = New OleDbCommand(strmod, pconn)
                            With STcmd
                                ' IDFabbricato comes from the subsystem row and IDOpera from the
                                ' matching building row.
                                .Parameters.AddWithValue("@IDFabbricato", myreadersub.Item("IDFabbricato"))
                                .Parameters.AddWithValue("@IDOpera", myreader5.Item("IDOpera"))
                                ' CSub and NSub come from the subsystem's codice and name.
                                .Parameters.AddWithValue("@CSub", myreadersub.Item("Codice"))
                                .Parameters.AddWithValue("@NSub", myreadersub.Item("NomeSubsistema"))
                                .Parameters.AddWithValue("@Tipo", "sub")
                                .Parameters.AddWithValue("@Ordine", Ordinesub)
                                .ExecuteNonQuery()
                            End With
                            With Me.ProgressBarStampe
                                .PerformStep()
                                If .Value = .Maximum Then .Value = 1
                            End With
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End While
                    ' Each building reader is closed before the next subsystem opens another.
                    myreader5.Close()
                End While
                .Close()
            End With

            ' Components use the same fl_st filter and codice order as subsystems.
            Dim strsqlcomp As String = "select * from Componenti where fl_st=true order by codice"
            Dim mycmdcomp As New OleDbCommand(strsqlcomp, pconn)
            Dim myreadercomp As OleDbDataReader = mycmdcomp.ExecuteReader
            Dim Ordinecomp As Integer = 0
            With myreadercomp
                While .Read = True
                    ' Each component yields one row per matching building and subsystem, and those
                    ' rows share the same Ordinecomp.
                    Ordinecomp = Ordinecomp + 1
                    ' The building is looked up first and the component's subsystem inside it, so
                    ' a comp row needs both a building and a subsystem.
                    strsql = "select * from Fabbricati where IDFabbricato = ?"
                    mycmd5 = New OleDbCommand(strsql, pconn)
                    mycmd5.Parameters.AddWithValue("@IDFabbricato", .Item("IDFabbricato"))
                    myreader5 = mycmd5.ExecuteReader
                    While myreader5.Read = True
                        ' The subsystem is found by the component's IDSubsistema with no fl_st
                        ' filter, so a component can be listed under a subsystem that has no sub
                        ' row.
                        strsqlsub = "select * from Subsistemi where IDSubsistema = ?"
                        Dim mycmdsubc As New OleDbCommand(strsqlsub, pconn)
                        mycmdsubc.Parameters.AddWithValue("@IDSubsistema", myreadercomp.Item("IDSubsistema"))
                        Dim myreadersubc As OleDbDataReader = mycmdsubc.ExecuteReader
                        With myreadersubc
                            While .Read = True
                                strmod = "INSERT INTO Stampa_Elenco ([IDFabbricato],[IDOpera],[CSub],[NSub],[CComp],[NComp],[Tipo],[Ordine]) VALUES (?,?,?,?,?,?,?,?)"
                                Try
                                    STcmd = New OleDbCommand(strmod, pconn)
                                    With STcmd
                                        ' IDFabbricato is taken from the component row and IDOpera
                                        ' from the matched building.
                                        .Parameters.AddWithValue("@IDFabbricato", myreadercomp.Item("IDFabbricato"))
                                        .Parameters.AddWithValue("@IDOpera", myreader5.Item("IDOpera"))
                                        ' CSub and NSub come from the looked-up subsystem, CComp
                                        ' and NComp from the component itself.
                                        .Parameters.AddWithValue("@CSub", myreadersubc.Item("Codice"))
                                        .Parameters.AddWithValue("@NSub", myreadersubc.Item("NomeSubsistema"))
                                        .Parameters.AddWithValue("@CComp", myreadercomp.Item("Codice"))
                                        .Parameters.AddWithValue("@NComp", myreadercomp.Item("NomeComponente"))
                                        .Parameters.AddWithValue("@Tipo", "comp")
                                        .Parameters.AddWithValue("@Ordine", Ordinecomp)
                                        .ExecuteNonQuery()
                                    End With
                                    With Me.ProgressBarStampe
                                        .PerformStep()
                                        If .Value = .Maximum Then .Value = 1
                                    End With
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            End While
                            ' The subsystem reader is closed before the next building row, if any,
                            ' opens another.
                            .Close()
                        End With
                    End While
                    ' Closed before the next component opens its own building lookup.
                    myreader5.Close()
                End While
                .Close()
            End With

            ' Sheets use the same fl_st filter and codice order as subsystems and components.
            Dim strsqlsche As String = "select * from Schede where fl_st=true order by codice"
            Dim mycmdsche As New OleDbCommand(strsqlsche, pconn)
            Dim myreadersche As OleDbDataReader = mycmdsche.ExecuteReader
            Dim Ordinesche As Integer = 0
            With myreadersche
                While .Read = True
                    ' A sheet is listed only when its component, that component's subsystem and
                    ' the building are all found. Its Ordine still counts every flagged sheet,
                    ' listed or not.
                    Ordinesche = Ordinesche + 1
                    strsql = "select * from Fabbricati where IDFabbricato = ?"
                    mycmd5 = New OleDbCommand(strsql, pconn)
                    ' The building is looked up by the sheet's own IDFabbricato.
                    mycmd5.Parameters.AddWithValue("@IDFabbricato", .Item("IDFabbricato"))
                    myreader5 = mycmd5.ExecuteReader
                    While myreader5.Read = True
                        ' The component is found by the sheet's IDComponente with no fl_st filter,
                        ' so a sheet can appear under a component that got no comp row.
                        strsqlcomp = "select * from Componenti where IDComponente = ?"
                        Dim mycmdcompc As New OleDbCommand(strsqlcomp, pconn)
                        mycmdcompc.Parameters.AddWithValue("@IDComponente", myreadersche.Item("IDComponente"))
                        Dim myreadercompc As OleDbDataReader = mycmdcompc.ExecuteReader
                        With myreadercompc
                            While .Read = True
                                strsqlsub = "select * from Subsistemi where IDSubsistema = ?"
                                Dim mycmdsubc As New OleDbCommand(strsqlsub, pconn)
                                ' The subsystem comes from the component's IDSubsistema, not from
                                ' the sheet.
                                mycmdsubc.Parameters.AddWithValue("@IDSubsistema", myreadercompc.Item("IDSubsistema"))
                                Dim myreadersubc As OleDbDataReader = mycmdsubc.ExecuteReader
                                With myreadersubc
                                    While .Read = True
                                        strmod = "INSERT INTO Stampa_Elenco ([IDFabbricato],[IDOpera],[CSub],[NSub],[CComp],[NComp],[NSche],[Tipo],[Ordine]) VALUES (?,?,?,?,?,?,?,?,?)"
                                        Try
                                            STcmd = New OleDbCommand(strmod, pconn)
                                            With STcmd
                                                ' IDFabbricato here comes from the component row,
                                                ' while the building lookup used the sheet's
                                                ' IDFabbricato.
                                                .Parameters.AddWithValue("@IDFabbricato", myreadercompc.Item("IDFabbricato"))
                                                .Parameters.AddWithValue("@IDOpera", myreader5.Item("IDOpera"))
                                                .Parameters.AddWithValue("@CSub", myreadersubc.Item("Codice"))
                                                .Parameters.AddWithValue("@NSub", myreadersubc.Item("NomeSubsistema"))
                                                .Parameters.AddWithValue("@CComp", myreadercompc.Item("Codice"))
                                                .Parameters.AddWithValue("@NComp", myreadercompc.Item("NomeComponente"))
                                                ' Only the sheet's name goes into NSche; its codice
                                                ' is used for ordering but is not written.
                                                .Parameters.AddWithValue("@NSche", myreadersche.Item("NomeSchede"))
                                                .Parameters.AddWithValue("@Tipo", "sche")
                                                ' With four flagged sheets where the third has no
                                                ' matching component, the rows written get Ordine 1,
                                                ' 2 and 4.
                                                .Parameters.AddWithValue("@Ordine", Ordinesche)
                                                .ExecuteNonQuery()
                                            End With
                                            With Me.ProgressBarStampe
                                                .PerformStep()
                                                If .Value = .Maximum Then .Value = 1
                                            End With
                                        Catch ex As Exception
                                            MsgBox(ex.Message)
                                        End Try
                                    End While
                                    ' The subsystem reader is closed before the next component row
                                    ' is read.
                                    .Close()
                                End With
                            End While
                            ' The component reader is closed before the next building row, if any.
                            .Close()
                        End With
                    End While
                    ' Closed before the next sheet opens its own building lookup.
                    myreader5.Close()
                End While
                ' This closes the last reader opened in the method on the normal path.
                .Close()
            End With
        Catch ex As Exception
            ' Reached when an error occurs outside the per-row handlers. It ends the Stampa_Elenco
            ' stages at that point.
            MsgBox(ex.Message)
        End Try
' Target of the stop flag; jumping here skips every remaining stage.
ChiudiDB:
    End Sub

End Class
