' Copies maintenance data (subsystems, components and sheets) from the database on aconn into the
' project database on pconn, in one of two modes chosen at load by fl_Keynote. In ACR mode each
' value of the maintpro column in the ACR project's Elenco table is split into entries, and each
' entry gives a source ID plus the kind "compo" or "sche". In keynote mode the codes in a Revit
' text file are matched against a complete keynote file to get lists of sheet IDs. Either way
' ImportadaElencoAcr looks up the source rows and then calls AddSubsistema, AddCompo and AddScheda
' in that order, each passing its new ID to the next. The Add methods re-run the SQL text that
' ImportadaElencoAcr left in the shared Subsql/Composql/Schedesql fields, so that order of calls
' has to be kept.
Imports System.Data.OleDb

Public Class frmACRLegge_ELE
    ''' <summary>
    ''' Set once by AddOpera at load and written into IDFabbricato of every subsystem, component and
    ''' sheet row inserted afterwards.
    ''' </summary>
    Dim ID_IdFabb As Integer  'conta gli ID degli immobili dalla tabella fabbricati
    Dim Id_Opera_New As Integer  'Conta gli ID delle Opere dalla tabella SottoOpere

    'valorizza le variabili per le SQL e gli inserimenti
    Dim Subsql As String
    ''' <summary>
    ''' The query texts in these fields are set by ImportadaElencoAcr and executed again on aconn by
    ''' AddSubsistema, AddCompo and AddScheda to copy the columns of the same source row, so those
    ''' methods rely on ImportadaElencoAcr having set them first.
    ''' </summary>
    Dim Subcmd As OleDb.OleDbCommand
    Dim Subreader As OleDb.OleDbDataReader

    Dim Composql As String
    Dim Compocmd As OleDb.OleDbCommand
    Dim Comporeader As OleDb.OleDbDataReader

    Dim Schedesql As String
    Dim Schedecmd As OleDb.OleDbCommand
    Dim Schedereader As OleDb.OleDbDataReader

    ''' <summary>
    ''' Both the first upper bound of MatKeyProgetto's second dimension and the step by which it
    ''' grows.
    ''' </summary>
    Dim MaxRow As Integer = 999 'area per numero massimo di righe dello schema in Revit
    Dim DatiRevitTxt As String = Nothing  'nome del file Txt relativo a Revit
    ''' <summary>
    ''' Row 0 holds each keynote code read from the Revit file, and row 1 holds the sheet list found
    ''' for that code in the complete keynote file, with one column per data row.
    ''' </summary>
    Dim MatKeyProgetto(,) As String  'Area temporanea per leggere i dati del progetto salvato in Revit

#Region "Legge Keynote"

    ''' <summary>
    ''' In keynote mode the database is replaced by the template before anything is imported.
    ''' AddOpera always runs before either import path because every inserted row takes ID_IdFabb.
    ''' </summary>
    Private Sub frmACRLegge_ELE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With MDIMaint.TSProgressBar
            .Visible = True
            .ForeColor = Color.CadetBlue
            .Maximum = 0
            ' Range 0–100 with step 1. AddScheda steps it once for each sheet it inserts and wraps
            ' it back to 1, so it keeps cycling during long imports.
            .Maximum = 100
            .Step = 1
            .Style = ProgressBarStyle.Continuous
            .PerformStep()
        End With
        If (fl_Keynote = True) Then
            ' Se è un progetto di Revit chiede di aprire il file keynote
            Dim apri As New OpenFileDialog
            apri.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            apri.Title = "Apri Progetto Revit"
            apri.Filter = "File Dati (*.txt)|*.txt|Tutti i file (*.*)|*.*"
            If apri.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                DatiRevitTxt = apri.FileName
            End If
            apri = Nothing

            ' A cancelled dialog leaves DatiRevitTxt as Nothing, and the load stops before the
            ' database is touched.
            If DatiRevitTxt = Nothing Then Exit Sub
            If MessageBox.Show("Vuoi cancellare il Progetto corrente?", "MaintPro", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = vbNo Then
                Exit Sub
            End If

            ' The connection is closed before the template is copied over NomeDataBase, which
            ' discards the current project, and pconn is then rebuilt on the same path so the
            ' later Add methods write into the fresh copy.
            pconn.Close()
            FileCopy(AppPath & "template\default.set", NomeDataBase)
            pconn = New System.Data.OleDb.OleDbConnection(ConnIndice & NomeDataBase)
            pconn.Open()
        End If

        MDIMaint.TSSLabel.Text = "Importazione Schede in corso ..."
        ' If a Fabbricati row with IDFabbricato 1 already exists, nothing is added and 1 is
        ' returned, so every row inserted later gets IDFabbricato 1.
        ID_IdFabb = AddOpera()
        If fl_Keynote = False Then
            ' Declares indices 0 to 10. It is filled by Legge_DatiGeneraliAcr_new and then handed
            ' to RiempiFabbricati.
            Dim arrayProgetto(10)
            Legge_DatiGeneraliAcr_new(PathAcr & ProgettoAcr, arrayProgetto)
            LEGGE_ACR(PathAcr & ProgettoAcr)   '(legge progetto_ACR_Prg)
            RiempiAnagrafica() 'riempie la maschera dati generali
            RiempiFabbricati(arrayProgetto)
        Else
            Legge_Keynote()
        End If
        ' Resetting the flag makes the next load default to ACR mode unless fl_Keynote is set
        ' again.
        fl_Keynote = False

        MDIMaint.TSProgressBar.Visible = False
        MDIMaint.TSSLabel.Text = Nothing
    End Sub

    ''' <summary>
    ''' Returns the Fabbricati ID to use for this import. When a row with IDFabbricato 1 exists it
    ''' returns 1 without changes. Otherwise it inserts a row with only IDOpera set and returns the
    ''' highest IDFabbricato after reading the table again. Any error is shown and 0 is returned.
    ''' </summary>
    Private Function AddOpera() As Integer
        Dim Id_Opera As Integer = 0
        Dim SSql As String
        SSql = "select * from Fabbricati"
        Dim Adapter As New OleDbDataAdapter(SSql, pconn)
        Dim bind As New OleDbCommandBuilder(Adapter)
        Dim dt As New DataTable
        Dim bs As New BindingSource

        Adapter.Fill(dt)
        bs.DataSource = dt

        Try
            bs.Filter = "IDFabbricato = '" & 1 & "'"
            If bs.Count = 0 Then
                With dt
                    Dim row As DataRow = .Rows.Add()
                    If fl_Keynote Then
                        row.Item("IDOpera") = "- Progetto Keynote -"
                    Else
                        row.Item("IDOpera") = "- Progetto ACR -"
                    End If

                    ' The command builder generates the INSERT for the new row. Fill then reads
                    ' the table again so the IDFabbricato assigned by the database is present when
                    ' MAX is computed.
                    Adapter.Update(dt)
                    Adapter.Fill(dt)
                    Id_Opera = .Compute("MAX(IDFabbricato)", "")
                End With
            Else
                Id_Opera = 1
            End If
        Catch ex As Exception
            MsgBox("AddSubsistema " & ex.Message)
        Finally
            Adapter.Dispose()
            dt.Dispose()
            bind.Dispose()
            bs.Dispose()
        End Try
        Return Id_Opera
    End Function

    ''' <summary>
    ''' For "compo" it walks component → subsystem, and for "sche" it walks sheet → component →
    ''' subsystem, reading from aconn. It then recreates the chain top-down in pconn. If any lookup
    ''' finds no row it returns without inserting anything. Any other CompoScheda value does
    ''' nothing.
    ''' </summary>
    Private Sub ImportadaElencoAcr(ByVal id_arc As Integer, ByVal CompoScheda As String)
        'Inserisce sia i componenti sia le schede

        Dim subsistema_arc As String = Nothing
        Dim Id_Subsiste_new As Integer
        Dim compo As String = Nothing
        Dim Id_Compo_arc As Integer
        Dim Id_Subsiste_arc As Integer
        Dim scheda_arc As String = Nothing
        Dim Id_Scheda_arc As Integer
        Dim id_idcompo_new_arc As Integer

        Select Case CompoScheda
            Case "compo"
                Try

                    ' passaggio2 
                    Composql = "select * from Componenti where IDComponente = " & id_arc
                    ' Composql stays in the field after this method returns, and AddCompo
                    ' re-executes it to copy this component's columns.
                    Compocmd = New OleDb.OleDbCommand(Composql, aconn)
                    Comporeader = Compocmd.ExecuteReader
                    With Comporeader
                        If .HasRows = False Then .Close() : Exit Sub
                        ' If several rows matched, the values from the last row read are the ones
                        ' kept.
                        Do While ( .Read() = True)
                            compo = .Item("NomeComponente")
                            Id_Compo_arc = .Item("IDComponente")
                            Id_Subsiste_arc = .Item("IDSubsistema")
                        Loop
                        .Close()

                        ' AddSubsistema runs Subsql again to fill the new subsystem row, so it
                        ' must hold this subsystem's query when AddSubsistema is called.
                        Subsql = "select * from Subsistemi where IDSubsistema = " & Id_Subsiste_arc
                        Subcmd = New OleDb.OleDbCommand(Subsql, aconn)
                        Subreader = Subcmd.ExecuteReader
                        With Subreader
                            If .HasRows = False Then .Close() : Exit Sub
                            Do While ( .Read() = True)
                                subsistema_arc = .Item("NomeSubsistema")
                            Loop
                            .Close()

                            ' The subsystem comes first because its project ID is both part of
                            ' AddCompo's name match and the parent written into the new component.
                            Id_Subsiste_new = AddSubsistema(subsistema_arc)
                            AddCompo(Id_Subsiste_new, compo, Id_Compo_arc)
                        End With
                    End With

                Catch ex As Exception
                    MsgBox("compo" & ex.Message)
                End Try
            Case "sche"
                Try
                    ' passaggio 3
                    Schedesql = "select * from Schede where IDSchede = " & id_arc
                    ' Schedesql is kept for AddScheda, which reads the same sheet again to copy
                    ' its description, image and usage text.
                    Schedecmd = New OleDb.OleDbCommand(Schedesql, aconn)
                    Schedereader = Schedecmd.ExecuteReader
                    With Schedereader
                        If .HasRows = False Then .Close() : Exit Sub
                        Do While ( .Read() = True)
                            scheda_arc = .Item("NomeSchede")
                            ' Turns a vowel followed by an apostrophe into the accented vowel,
                            ' e.g. "Attivita' di verifica" becomes "Attività di verifica".
                            ' AddScheda uses the converted name both for its lookup and as the
                            ' stored nomeschede.
                            scheda_arc = Replace(scheda_arc, "a'", "à")
                            scheda_arc = Replace(scheda_arc, "e'", "è")
                            scheda_arc = Replace(scheda_arc, "o'", "ò")
                            scheda_arc = Replace(scheda_arc, "i'", "ì")
                            scheda_arc = Replace(scheda_arc, "u'", "ù")
                            Id_Scheda_arc = .Item("IDSchede")
                            ' The sheet's own IDComponente drives the component lookup that
                            ' follows, so the component is taken from the sheet and not from the
                            ' caller.
                            Id_Compo_arc = .Item("IDComponente")
                        Loop
                        .Close()
                        'passaggio 4
                        Composql = "select * from Componenti where IDComponente = " & Id_Compo_arc
                        Compocmd = New OleDb.OleDbCommand(Composql, aconn)
                        Comporeader = Compocmd.ExecuteReader
                        With Comporeader
                            If .HasRows = False Then .Close() : Exit Sub
                            Do While ( .Read() = True)
                                compo = .Item("NomeComponente")
                                Id_Subsiste_arc = .Item("IDSubsistema")
                            Loop
                            .Close()
                            ' passaggio 5
                            Subsql = "select * from Subsistemi Where IDSubsistema = " & Id_Subsiste_arc
                            Subcmd = New OleDb.OleDbCommand(Subsql, aconn)
                            Subreader = Subcmd.ExecuteReader
                            With Subreader
                                If .HasRows = False Then .Close() : Exit Sub
                                Do While ( .Read() = True)
                                    subsistema_arc = .Item("NomeSubsistema")
                                Loop
                                .Close()
                                'passaggio 6
                                Id_Subsiste_new = AddSubsistema(subsistema_arc)  'se non viene trovato lo stesso nome (in quanto più Immobili possono avere lo stesso Subsistema)
                                ' The component ID returned here, which is 0 on AddCompo's error
                                ' path, becomes the parent of the sheet.
                                id_idcompo_new_arc = AddCompo(Id_Subsiste_new, compo, Id_Compo_arc)
                                AddScheda(id_idcompo_new_arc, Id_Scheda_arc, scheda_arc)
                            End With
                        End With


                    End With

                Catch ex As Exception
                    MsgBox("sche " & ex.Message)
                End Try
        End Select
    End Sub


    ''' <summary>
    ''' Looks up a subsystem by name in pconn. The first match is reused whatever building it
    ''' belongs to. When there is no match, it inserts a copy of the source row read through Subsql
    ''' and returns the new highest IDSubsistema. That ID is also written into IDInserimento, and
    ''' the Update in Finally saves it. The method returns 0 on error or when the source query has
    ''' no rows.
    ''' </summary>
    Private Function AddSubsistema(ByVal id_subsis_new As String) As Integer
        Dim Id_SubSis As Integer
        Dim SSubSistema As String
        SSubSistema = "select * from Subsistemi where nomesubsistema = ?"
        Dim AdapterSubsistema As New OleDbDataAdapter(SSubSistema, pconn)
        ' OleDb binds ? placeholders by position, so the parameter name is only a label. A Nothing
        ' name is sent as an empty string.
        AdapterSubsistema.SelectCommand.Parameters.AddWithValue("@nomesubsistema", If(id_subsis_new, ""))
        Dim bind As New OleDbCommandBuilder(AdapterSubsistema)
        Dim dt As New DataTable
        Dim bs As New BindingSource

        AdapterSubsistema.Fill(dt)
        bs.DataSource = dt
        Try
            With dt
                If .Rows.Count = 0 Then 'se non esiste lo stesso sistema come per esempio cartongesso sia in soffitto che in pareti
                    Dim row As DataRow = .Rows.Add()
                    ' Subsql holds the query ImportadaElencoAcr ran for this same subsystem.
                    ' Running it again on aconn gives the source values to copy into the added
                    ' row.
                    Subcmd = New OleDb.OleDbCommand(Subsql, aconn)
                    Subreader = Subcmd.ExecuteReader
                    With Subreader
                        ' Jumping to fine returns 0. Leaving the Try this way still runs the
                        ' Finally block.
                        If .HasRows = False Then GoTo fine
                        Do While ( .Read() = True)
                            row.Item("IDFabbricato") = ID_IdFabb
                            row.Item("nomesubsistema") = .Item("nomesubsistema")
                            ' Concatenating with "" turns a DBNull description into an empty
                            ' string, so the column never receives DBNull from here.
                            row.Item("descrizione") = "" & .Item("descrizione")
                            row.Item("Vuoto") = .Item("Vuoto")
                        Loop
                        .Close()
                    End With
                    AdapterSubsistema.Update(dt)
                    ' Fill after Update makes the database-assigned IDSubsistema visible to
                    ' Compute. The highest ID is taken as the row just inserted.
                    AdapterSubsistema.Fill(dt)
                    Id_SubSis = .Compute("MAX(IDSubsistema)", "")
                    ' Every row carrying the new ID gets IDInserimento equal to it (e.g. new ID 42
                    ' gives IDInserimento 42). This change is saved by the Update in the Finally
                    ' block, not here.
                    Dim row1 As DataRow() = .Select("IDSubsistema = '" & Id_SubSis & "'")
                    Dim altroTrovato As DataRow
                    For Each altroTrovato In row1
                        altroTrovato.Item("IDInserimento") = Id_SubSis
                    Next
                Else
                    Id_SubSis = dt.Rows(0).Item("IDSubsistema")
                    bs.Filter = ""
                End If
                bs.Filter = ""
            End With
            Return Id_SubSis
        Catch ex As Exception
            MsgBox("AddSubsistema " & ex.Message)
            GoTo fine
        Finally
            ' It runs on every exit, including Return and the jumps to fine, so the IDInserimento
            ' changes made above are always sent to the database.
            AdapterSubsistema.Update(dt)
            AdapterSubsistema.Dispose()
            dt.Dispose()
            bind.Dispose()
            bs.Dispose()
        End Try
fine:
        Return 0
    End Function

    ''' <summary>
    ''' Same pattern as AddSubsistema, but the match is on component name and project subsystem
    ''' together. A new component also gets its IDInserimento set. Indice.AddDesCompo is then called
    ''' with the building ID, the source component ID and the new ID. The method returns 0 on error
    ''' or when the source query has no rows.
    ''' </summary>
    Private Function AddCompo(ByVal id_idsub As Integer, ByVal idcompo As String, ByVal id_idcompo_arc As Integer) As Integer
        Dim Id_Compo As Integer
        Dim SCompo As String
        SCompo = "select * from Componenti where nomecomponente = ? and IDSubsistema = ?"
        Dim AdapterCompo As New OleDbDataAdapter(SCompo, pconn)
        ' The parameters must be added in the same order as the two ? in SCompo. Swapping these
        ' two lines would bind the name to IDSubsistema.
        AdapterCompo.SelectCommand.Parameters.AddWithValue("@nomecomponente", If(idcompo, ""))
        AdapterCompo.SelectCommand.Parameters.AddWithValue("@IDSubsistema", id_idsub)
        Dim bind As New OleDbCommandBuilder(AdapterCompo)
        Dim dt As New DataTable
        Dim bs As New BindingSource

        AdapterCompo.Fill(dt)
        bs.DataSource = dt
        Try
            With dt
                ' The match is on the name within subsystem id_idsub. An existing component
                ' with this name is reused only when it sits under the same subsystem.
                If .Rows.Count = 0 Then 'se non esiste lo stesso Componente nello stesso Impianto
                    Dim row As DataRow = .Rows.Add()
                    ' Composql still holds the query for this component from ImportadaElencoAcr,
                    ' so the copied model, description and usage text come from the same source
                    ' row.
                    Compocmd = New OleDb.OleDbCommand(Composql, aconn)
                    Comporeader = Compocmd.ExecuteReader
                    With Comporeader
                        If .HasRows = False Then GoTo fine
                        Do While ( .Read() = True)
                            row.Item("IDFabbricato") = ID_IdFabb
                            ' The parent is the project subsystem ID passed in, not the
                            ' IDSubsistema of the source row.
                            row.Item("IDSubsistema") = id_idsub
                            row.Item("nomecomponente") = .Item("nomecomponente")
                            row.Item("IDModello") = .Item("IDModello")
                            row.Item("descrizione") = "" & .Item("descrizione")
                            row.Item("usocorretto") = "" & .Item("usocorretto")
                        Loop
                        .Close()
                    End With

                    AdapterCompo.Update(dt)
                    AdapterCompo.Fill(dt) ' Per forzare Aggiornamento
                    Id_Compo = .Compute("MAX(IDComponente)", "")

                    Dim rowGuida As DataRow() = .Select("IDComponente = '" & Id_Compo & "'")
                    Dim altroTrovato As DataRow
                    For Each altroTrovato In rowGuida
                        altroTrovato.Item("IDInserimento") = Id_Compo
                    Next

                    ' CopyConn and MyConn are shared variables set just for the duration of
                    ' Indice.AddDesCompo and cleared right after, so they hold these connections
                    ' only during that call.
                    CopyConn = aconn    ' Setta le Variabili per TabContainerCaratteristiche

                    MyConn = pconn      ' per copiare il nuovo Componente dalla Guida a RevitFile
                    Indice.AddDesCompo(ID_IdFabb, id_idcompo_arc, Id_Compo)
                    CopyConn = Nothing
                    MyConn = Nothing
                Else   ' Esiste il Componente
                    ' With several matches, the first row in the default view is reused.
                    Id_Compo = .DefaultView(0)("IDComponente")
                    bs.Filter = ""
                End If
                bs.Filter = ""
            End With
            ' A Return inside Try still runs Finally, so the Update happens before the ID reaches
            ' the caller.
            Return Id_Compo
        Catch ex As Exception
            MsgBox("AddCompo " & ex.Message)
            GoTo fine
        Finally
            AdapterCompo.Update(dt)
            AdapterCompo.Dispose()
            dt.Dispose()
            bind.Dispose()
            bs.Dispose()
        End Try
fine:
        Return 0
    End Function

    ' carica SCHEDE 
    Private Function AddScheda(ByVal id_idcompo As Integer, ByVal id_idscheda_arc As Integer, ByVal idscheda_arc As String) As Integer
        ' Sheets are looked up by name only, and only the first match's IDComponente is compared.
        ' A new sheet is inserted when the name is absent or that first match belongs to another
        ' component. For example, "Pulizia" stored under component 7 is reused for component 7 but
        ' added again for component 9. A new sheet also gets IDInserimento and a call to
        ' Indice.AddTabBottoni. The method returns the sheet ID, or 0 on error.
        Dim id_idscheda As Integer = 0
        Dim conta_col_idschede As Integer = 0
        Dim id_idcompo_table_schede As Integer

        Dim SScheda As String
        SScheda = "select * from Schede where nomeschede = ?" ' dovevano essere tutte le schede "ATTUATORE"
        Dim AdapterScheda As New OleDbDataAdapter(SScheda, pconn)
        AdapterScheda.SelectCommand.Parameters.AddWithValue("@nomeschede", If(idscheda_arc, ""))
        Dim bind As New OleDbCommandBuilder(AdapterScheda)
        Dim dt As New DataTable
        Dim bs As New BindingSource

        AdapterScheda.Fill(dt)
        bs.DataSource = dt
        Try
            With dt
                Dim count As Integer = .Rows.Count
                If count <> 0 Then
                    id_idcompo_table_schede = .Rows(0).Item("IDComponente")
                Else
                    id_idcompo_table_schede = 0
                End If
                Schedecmd = New OleDb.OleDbCommand(Schedesql, aconn)
                ' The source reader is opened before the branch in both cases and is closed in
                ' Finally whichever branch runs.
                Schedereader = Schedecmd.ExecuteReader
                If count = 0 Or (count <> 0 And id_idcompo_table_schede <> id_idcompo) Then 'se non esiste lo stesso Componente nello stesso Impianto
                    Dim row As DataRow = .Rows.Add()

                    With Schedereader
                        If .HasRows = False Then GoTo fine
                        Do While ( .Read() = True)
                            row.Item("IDFabbricato") = ID_IdFabb
                            row.Item("IDComponente") = id_idcompo
                            ' The name comes from the argument, already converted to accented
                            ' vowels by ImportadaElencoAcr, not from the source row.
                            row.Item("nomeschede") = idscheda_arc
                            row.Item("descrizione") = "" & .Item("descrizione")
                            row.Item("Immagine") = "" & .Item("Immagine")
                            row.Item("usocorretto") = "" & .Item("usocorretto")
                        Loop
                        .Close()
                    End With
                    With MDIMaint.TSProgressBar '
                        .PerformStep()
                        ' Resetting to 1 at the maximum makes the bar start over, so it shows
                        ' activity rather than a percentage of the work.
                        If .Value = .Maximum Then .Value = 1
                    End With

                    AdapterScheda.Update(dt)
                    AdapterScheda.Fill(dt)
                    conta_col_idschede = .Compute("MAX(IDSchede)", "")
                    Dim rowGuida As DataRow() = .Select("IDSchede = '" & conta_col_idschede & "'")
                    Dim altroTrovato As DataRow
                    For Each altroTrovato In rowGuida
                        altroTrovato.Item("IDInserimento") = conta_col_idschede
                    Next

                    CopyConn = aconn
                    MyConn = pconn
                    ' The call receives the source sheet ID and the new project sheet ID while
                    ' CopyConn and MyConn point at the two databases, and both are cleared right
                    ' after.
                    Indice.AddTabBottoni(id_idscheda_arc, conta_col_idschede) ' per copiare i bottoni attivi >SistPro<
                    CopyConn = Nothing
                    MyConn = Nothing
                Else
                    ' With several matches, the first row's ID is reused.
                    conta_col_idschede = .DefaultView(0)("idschede")
                    bs.Filter = ""
                End If
                bs.Filter = ""
            End With
            id_idscheda = conta_col_idschede
            ' The value is set here because every exit path runs through Finally and then reaches
            ' fine. If an error comes earlier, id_idscheda stays 0.
            GoTo fine
        Catch ex As Exception
            MsgBox("AddSchede " & ex.Message)
            GoTo fine

        Finally
            If Schedereader IsNot Nothing Then Schedereader.Close()
            AdapterScheda.Update(dt)
            AdapterScheda.Dispose()
            dt.Dispose()
            bind.Dispose()
            bs.Dispose()
        End Try
fine:
        Return id_idscheda
    End Function

    ''' <summary>
    ''' Opens the ACR file as a database using the ConnIndice prefix and reads every non-empty
    ''' maintpro value. Each value is split into lines, and each line becomes one ImportadaElencoAcr
    ''' call. MaxCompoSche counts those calls, and a count of 0 triggers the message below.
    ''' </summary>
    Sub LEGGE_ACR(ByVal PROGETTO_ACR As String)
        On Error GoTo Err_Form_Legge_ACR

        Dim paconn As New OleDb.OleDbConnection 'connessione database
        paconn.ConnectionString = ConnIndice & PROGETTO_ACR
        paconn.Open()

        Dim NUMERO As Integer
        Dim OP As String
        Dim CAMPO_appo As String = Nothing
        Dim CAMPO As String = Nothing
        Dim CAMPORES As String = Nothing
        Dim SQL As String

        MaxCompoSche = 0  ' azzera il contatore di ciclo del do

        ' The doubled quotes put maintpro <> "" into the SQL, so rows with an empty-string value
        ' are skipped.
        SQL = "select maintpro from Elenco where maintpro <> """""
        Schedecmd = New OleDb.OleDbCommand(SQL, paconn)
        Schedereader = Schedecmd.ExecuteReader
        With Schedereader
            If .HasRows = False Then .Close() : paconn.Close() : Exit Sub
            Do While ( .Read() = True)
                CAMPO_appo = .Item("maintpro")
                ' Each pass takes one line and keeps the rest. For example, "12" CRLF "|34" gives
                ' component 12 first, then sheet 34, after which CAMPORES is Nothing and the loop
                ' ends.
                Do
                    LeggiCampoReturn(CAMPO_appo, CAMPORES, CAMPO)
                    LeggiCampo(CAMPO, NUMERO, OP)
                    If OP <> "" Then
                        ImportadaElencoAcr(NUMERO, OP)
                        ' The shared counter is zeroed at the start of this method and incremented
                        ' once per entry handed to ImportadaElencoAcr.
                        MaxCompoSche = MaxCompoSche + 1
                    End If
                    CAMPO_appo = CAMPORES
                Loop Until CAMPORES = Nothing
            Loop
            .Close()
        End With
        If MaxCompoSche = 0 Then
            MsgBox("Il progetto ACR non contiene dati per MaintPRO", vbCritical)
        End If

        paconn.Close()
        Exit Sub

Err_Form_Legge_ACR:
        ' Any error is shown and execution resumes at the statement after the one that failed, so
        ' one bad entry does not stop the rest of the import.
        MsgBox(Err.Description, vbCritical)
        If MaxCompoSche = 0 Then
            Resume Next
        End If
        Resume Next
    End Sub

    ''' <summary>
    ''' Splits CAMPO at its first CRLF. B gets the text before it, and CampoRes gets the remaining
    ''' Len(CAMPO) - Len(B) - 2 characters. For example, "12" CRLF "|34" (7 characters) gives B "12"
    ''' and CampoRes "|34". Without a CRLF, B is the whole text and CampoRes is Nothing.
    ''' </summary>
    Private Sub LeggiCampoReturn(ByVal CAMPO As String, ByRef CampoRes As String, ByRef B As String)
        'Legge una stringa tra due ritorno carrello
        B = Nothing
        CampoRes = Nothing
        If InStr(CAMPO, vbCrLf) > 0 Then
            B = MyLeft(CAMPO, InStr(CAMPO, vbCrLf) - 1)
            'Togli da CAMPO B e anche il Carattere Fine Linea, cioè 2 caratteri (-2 DOPO il LEN) 
            CampoRes = MyRight(CAMPO, Len(CAMPO) - Len(B) - 2)
        Else
            B = CAMPO
            CampoRes = Nothing
        End If
    End Sub

    ''' <summary>
    ''' "|34" gives ID 34 and "sche". A line without "|", such as "12", gives ID 12 and "compo". Val
    ''' reads only the leading number, so "34.1" yields 34.1 and CInt turns it into 34. Text that
    ''' starts with a letter gives 0.
    ''' </summary>
    Private Sub LeggiCampo(ByVal CAMPO As String, ByRef ID As Integer, ByRef CompoSche As String)
        Dim SCHEDEA As String = Nothing
        If InStr(CAMPO, "|") > 0 Then
            'Gestisce struttura DA PROGETTISTI  |A1.2
            SCHEDEA = MyRight(CAMPO, Len(CAMPO) - InStr(CAMPO, "|"))
            ID = CInt(Val(SCHEDEA))
            CompoSche = "sche"
        Else
            ID = CInt(Val(CAMPO))
            CompoSche = "compo"
        End If
    End Sub

    ''' <summary>
    ''' Loads the project codes, fills in their sheet lists from the complete keynote file, and
    ''' imports every listed sheet. Entries are separated by "|", and the number before each entry's
    ''' first "." is used as the source IDSchede. For example, "12.1 | 15.3" imports sheet 12 and
    ''' then sheet 15.
    ''' </summary>
    Private Sub Legge_Keynote()
        'Array per i componenti (proveniente da Revit)
        Dim Idx As Integer = 0
        Dim Max As Integer = 0
        Dim RevQuadro As String = Nothing
        Dim Max_IDArchiv_Rev As Integer = 0

        Max = LeggiKeynoteProgetto()
        'Accoda Il File Keynote_Completo May4_2010.txt
        LeggiKeynoteCompleto(Max)

        For Idx = 0 To Max
            RevQuadro = MatKeyProgetto(1, Idx)
            ' Codes not found in the complete file have no sheet list and are skipped.
            If RevQuadro <> Nothing Then
                If InStr(RevQuadro, "|") > 0 Then ' Ci sono più Schede per lo stesso codice
                    Do Until RevQuadro = Nothing

                        ' Each entry must contain a "." because only the text before it is taken
                        ' and converted to the Integer ID.
                        Max_IDArchiv_Rev = MyLeft(RevQuadro, InStr(RevQuadro, ".") - 1)
                        ImportadaElencoAcr(Max_IDArchiv_Rev, "sche")

                        If InStr(RevQuadro, "|") > 0 Then
                            RevQuadro = Trim(MyRight(RevQuadro, Len(RevQuadro) - InStr(RevQuadro, "|")))
                        Else
                            RevQuadro = Nothing
                        End If

                    Loop
                Else  ' C'è solo una Scheda per Quel codice
                    Max_IDArchiv_Rev = MyLeft(RevQuadro, InStr(RevQuadro, ".") - 1)
                    ImportadaElencoAcr(Max_IDArchiv_Rev, "sche")
                End If
            End If
        Next Idx
    End Sub

    ''' <summary>
    ''' Reads DatiRevitTxt, removes double quotes, skips the first 3 lines and stores the trimmed
    ''' text before the first tab of each later line in row 0. It returns the number of data rows.
    ''' For example, 3 header lines plus 5 data lines return 5.
    ''' </summary>
    Private Function LeggiKeynoteProgetto() As Integer
        ' The array starts with MaxRow + 1 = 1000 slots and grows when more data rows are read.
        ReDim MatKeyProgetto(1, MaxRow)
        Dim FileNo As Integer = FreeFile()
        FileOpen(FileNo, DatiRevitTxt, OpenMode.Input)
        Dim AppoIdx As Integer = 0
        Dim AppoRigaLetta As String
        Dim ContaPerRigheIntestazione As Integer = 1
        ' lettura riga con ritorno a capo
        Do While EOF(FileNo) = False
            AppoRigaLetta = FileSystem.LineInput(FileNo)
            AppoRigaLetta = Replace(AppoRigaLetta, """", "")
            If ContaPerRigheIntestazione > 3 Then
                ' When the index passes the upper bound, the array grows by MaxRow. At index 1000
                ' the bound goes from 999 to 1999.
                If AppoIdx > UBound(MatKeyProgetto, 2) Then ReDim Preserve MatKeyProgetto(1, AppoIdx + MaxRow)
                ' Each data line is expected to contain a tab, because only the text before the
                ' first tab is kept as the code.
                MatKeyProgetto(0, AppoIdx) = Trim(MyLeft(AppoRigaLetta, InStr(AppoRigaLetta, Chr(9)) - 1))
                AppoRigaLetta = Nothing
                AppoIdx += 1
            End If
            ContaPerRigheIntestazione += 1
        Loop
        FileClose(FileNo)
        ' The final resize keeps indices 0 to AppoIdx, one more than the number of data rows, and
        ' Legge_Keynote loops up to that index.
        ReDim Preserve MatKeyProgetto(1, AppoIdx)
        Return AppoIdx
    End Function

    ' Carica dal File Keynote_Completo May4_2010.txt solo le colonne Codice e Schede (ALLINEATA ALLA COLONNA Q di REVIT)
    Private Sub LeggiKeynoteCompleto(ByVal maxRowPro As Integer)
        ' Cerca se il FILE e' presente, altrimenti lo crea (attraverso gli array dell'ACR) --------------------
        Dim PathAcc As String = AppPath & "\Resources\RevitKeynotes_UNI8290_Completo.TXT"
        ' Only lines containing "|" are parsed. Fields 0–2 are cut at successive tabs, and field 3
        ' is the remaining text minus its last character. Each field is taken only while the
        ' remaining text still contains "|". Codice gets field 0 and Schede gets field 3. If the
        ' file is missing, row 1 of MatKeyProgetto stays empty and Legge_Keynote imports nothing.
        If EsisteFile(PathAcc) = True Then
            Dim appoRow() As String
            Dim dtCompleto As New DataTable
            Dim rowCompl As DataRow
            Dim dvCompleto As DataView
            Dim ColumnCod As New DataColumn("Codice", Type.GetType("System.String"))
            Dim ColumnSche As New DataColumn("Schede", Type.GetType("System.String"))
            dtCompleto.Columns.Add(ColumnCod)
            dtCompleto.Columns.Add(ColumnSche)

            Dim FileNo As Integer = FreeFile()
            FileOpen(FileNo, PathAcc, OpenMode.Input)
            Do While EOF(FileNo) = False
                Dim FileStr As String
                Dim i As Integer
                FileStr = FileSystem.LineInput(FileNo)
                If InStr(FileStr, "|") > 0 Then
                    ReDim appoRow(3)
                    For i = 0 To 3
                        If InStr(FileStr, "|") > 0 Then
                            If i <> 3 Then
                                appoRow(i) = Trim(MyLeft(FileStr, InStr(FileStr, Chr(9)) - 1))
                                FileStr = Trim(MyRight(FileStr, Len(FileStr) - InStr(FileStr, Chr(9))))
                            Else
                                appoRow(i) = Trim(MyLeft(FileStr, Len(FileStr) - 1))
                            End If
                        End If
                    Next i
                    rowCompl = dtCompleto.NewRow
                    rowCompl("Codice") = appoRow(0)
                    rowCompl("Schede") = appoRow(3)
                    dtCompleto.Rows.Add(rowCompl)
                End If
                FileStr = Nothing
            Loop
            FileClose(FileNo)
            'FINE array completo
            dvCompleto = New DataView(dtCompleto)
            ' Find needs this sort on Codice. It returns -1 when the code is absent, and one of
            ' the matching rows when a code appears more than once.
            dvCompleto.Sort = "Codice"
            Dim ric As Integer
            For i As Integer = 0 To maxRowPro
                ric = dvCompleto.Find(MatKeyProgetto(0, i)) ' Cerca la stringa ad esempio A

                If ric <> -1 Then
                    ' Copies the sheet list into row 1 of the same column as the code, which is
                    ' where Legge_Keynote reads it.
                    MatKeyProgetto(1, i) = dvCompleto(ric)("Schede").ToString
                End If
            Next
        Else
            MsgBox("Il file non è presente nella directory del programma!", vbCritical)
        End If
    End Sub


#End Region

End Class
