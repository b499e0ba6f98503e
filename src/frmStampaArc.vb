' Builds an RTF printout of the archive: it copies an RTF template to a fixed output file,
' flattens the Subsistemi, Componenti and Schede tables into the work table Stampa_Archivio, then
' walks the template's ## tags through the DLLRTF1.RtfTagProducer COM object and fills dynamic
' tables from that work table. Control runs TSBGo_Click → StampaArchivio → CreaTabArchivio →
' MIANORtfTag → Ciclo_Sui_Tag → DecodeTag → RiempiTabella → ColonneRiga → RiempiTag and
' SostituisciCR. The fields OggettoRTFTag, ANA and Nomefile are shared across these calls. The
' work table must be filled before the tags are processed, and it is emptied before each run and
' again when the form closes.
Imports System.Data.OleDb
Public Class frmStampaArc
    ''' <summary>
    ''' Tag producer shared by the fill routines; ColonneRiga reads this field directly while
    ''' RiempiTabella receives the same object as an argument, and it is set to Nothing after the
    ''' file is closed and on form close.
    ''' </summary>
    Private OggettoRTFTag As DLLRTF1.RtfTagProducer
    ''' <summary>
    ''' Grid filled by Carico_167 with field n of line m at ANA(n, m), both 1-based; DecodeTag
    ''' redims it on every call, so values read from it must be used before the next decode.
    ''' </summary>
    Private ANA(,) As String
    ''' <summary>
    ''' Full path of the generated RTF; StampaArchivio sets it, and TSBGo_Click shows it on the
    ''' label while the label click opens it.
    ''' </summary>
    Private Nomefile As String

    Private Sub frmStampaArc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()
        If ModuleMaint.ScaleForm(Me) > 2 Then Me.ToolStrip1.ImageScalingSize = New Size(40, 40)
        Me.TLPStampaArc.Dock = DockStyle.Fill
        With Me.ProgressBarStampeArc
            .Refresh()
            .Visible = False
            .ForeColor = Color.FromArgb(60, 120, 0)
            ' With Step 1 the bar advances once per inserted row and once per emitted template
            ' row, and wraps back to 1 at 2000, so it shows activity rather than a percentage.
            .Maximum = 0
            .Maximum = 2000
            .Step = 1
            .Style = ProgressBarStyle.Continuous
            .PerformStep()
        End With
        Me.Lab_InStampaArc.Text = "Premere il bottone GO, per avviare la stampa."
        Me.Lab_FileStampaArc.Text = Nothing
        Me.ResumeLayout()
    End Sub

    Private Sub StampaArchivio()
        On Error GoTo ET_Errore
        ' This instance is replaced when MIANORtfTag creates its own producer.
        Me.OggettoRTFTag = CreateObject("DLLRTF1.RtfTagProducer")
        Dim Q As String = AppPath & "Template\stampaArc.RTF"
        Me.Nomefile = AppPath & "Archivio" & IO.Path.DirectorySeparatorChar & "Stampa Archivio.RTF"
        ' Lets the "Stampa in corso ..." label repaint before the long work starts.
        Application.DoEvents()
        ' Overwrites the previous output, so every run starts from the clean template; if the old
        ' RTF is held open, the copy fails and ET_Errore asks the user to close it.
        FileCopy(Q, Nomefile)
        CreaTabArchivio()
        MIANORtfTag(Me.Nomefile)
        Exit Sub
ET_Errore:
        MsgBox(Err.Description & " Chiudere il file RTF prima di rigenerarlo!", MsgBoxStyle.Critical)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes one work-table row per card: for each subsystem (ordered by name) it reads its
    ''' components, and for each component its cards. A subsystem with no components, or a component
    ''' with no cards, produces no row. Three readers stay open on the same connection while the
    ''' inserts run.
    ''' </summary>
    Private Sub CreaTabArchivio()
        '[NSub],[DSub],[NComp],[DComp],[NSche],[DSche]
        If tableExists(aconn, "Stampa_Archivio") = False Then
            Try
                ' Names are TEXT and descriptions LONGTEXT; a failure here is only reported, and
                ' the code goes on to the inserts.
                Dim cmdstr As String = "CREATE TABLE Stampa_Archivio (NSub TEXT, DSub LONGTEXT, NComp TEXT, DComp LONGTEXT, NSche TEXT, DSche LONGTEXT)"
                Dim cmd2 As New OleDbCommand(cmdstr, aconn)
                cmd2.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        Try
            Dim cmdstr As String = "Select * from Subsistemi order by NomeSubsistema"
            Dim cmdSub As New OleDbCommand(cmdstr, aconn)
            Dim readersub As OleDbDataReader = cmdSub.ExecuteReader
            Dim READERComp, READERschede As OleDbDataReader
            Dim cmdComp, cmdschede As OleDbCommand
            While readersub.Read
                'Aggiungi prima Subsistemi Componenti,schede
                Dim stringsql = "Select * from Componenti where IDSubsistema = ?"
                cmdComp = New OleDbCommand(stringsql, aconn)
                ' OleDb binds ? placeholders by position, so the parameter names are labels only
                ' and the order of AddWithValue calls must match the SQL.
                cmdComp.Parameters.AddWithValue("@IDSubsistema", readersub.Item("IDSubsistema"))
                READERComp = cmdComp.ExecuteReader
                While READERComp.Read
                    Dim mysql = "Select * from Schede where IDComponente = ?"
                    cmdschede = New OleDbCommand(mysql, aconn)
                    cmdschede.Parameters.AddWithValue("@IDComponente", READERComp.Item("IDComponente"))
                    READERschede = cmdschede.ExecuteReader
                    While READERschede.Read
                        ' Example: subsystem A with component C1 (two cards) and C2 (no cards)
                        ' gives two rows, both with NSub A and NComp C1.
                        Dim Q2 As String = "INSERT INTO Stampa_Archivio ([NSub],[DSub],[NComp],[DComp],[NSche],[DSche]) VALUES (?,?,?,?,?,?)"
                        Try
                            Dim cmdC As New OleDbCommand(Q2, aconn)
                            cmdC.Parameters.AddWithValue("@NSub", readersub.Item("NomeSubsistema"))
                            cmdC.Parameters.AddWithValue("@DSub", readersub.Item("Descrizione"))
                            cmdC.Parameters.AddWithValue("@NComp", READERComp.Item("NomeComponente"))
                            cmdC.Parameters.AddWithValue("@DComp", READERComp.Item("Descrizione"))
                            cmdC.Parameters.AddWithValue("@NSche", READERschede.Item("NomeSchede"))
                            cmdC.Parameters.AddWithValue("@DSche", READERschede.Item("Descrizione"))
                            cmdC.ExecuteNonQuery()
                            With Me.ProgressBarStampeArc
                                .PerformStep()
                                If .Value = .Maximum Then .Value = 1
                            End With
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End While
                    ' The card reader is closed before the component reader advances, so the next
                    ' component can open a new one.
                    READERschede.Close()
                End While
                READERComp.Close()
            End While
            readersub.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the OleDb schema for tables using the four-slot restriction array catalog, schema,
    ''' name, type; the empty slots 0 and 1 impose no restriction, and type "TABLE" excludes views
    ''' and system tables.
    ''' </summary>
    Private Function tableExists(ByVal objConn As OleDbConnection, ByVal strTableName As String) As Boolean
        Dim result As Boolean = False
        Dim schemaTable As DataTable
        Dim restrictions(3) As String
        restrictions(2) = strTableName
        restrictions(3) = "TABLE"
        schemaTable = objConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, restrictions)
        If (schemaTable.Rows.Count > 0) Then
            result = True
        End If
        Return result
    End Function

    Private Sub MIANORtfTag(ByVal Nome As String)
        Me.OggettoRTFTag = CreateObject("DLLRTF1.RtfTagProducer")
        ' The same path is passed as both arguments to NuovoFileXML; if that call fails, the tags
        ' are not processed and the output stays an unfilled copy of the template.
        If Not Me.OggettoRTFTag.NuovoFileXML(Nome, Nome) Then
            Me.OggettoRTFTag = Nothing
            Beep()
            ' Nome is ByVal, so clearing it affects only this local copy.
            Nome = ""
            Exit Sub
        End If
        Dim cad As String = UCase(Nome)
        Call Ciclo_Sui_Tag()
        Me.OggettoRTFTag.ChiudiFile(True)
        Me.OggettoRTFTag = Nothing
    End Sub

    Private Sub Ciclo_Sui_Tag()
        Dim TrovatiTag As Long
        Dim I As Long
        Dim TabOn As Integer
        Dim Tabella, Num As String
        Dim Tag, CAMPO, posi As String
        Dim WidthI, HeightI As Long
        Num = ""
        Tabella = ""
        Tag = ""
        CAMPO = ""
        posi = ""
        ' Tags are counted first and then fetched by 1-based index.
        TrovatiTag = Me.OggettoRTFTag.TrovaTagsCancellettoCancelletto()
        For I = 1 To TrovatiTag
            Tag = Me.OggettoRTFTag.TagCancellettoCancelletto(I)
            ' Num receives the table type that DecodeTag extracts; every non-empty tag decodes
            ' successfully, but RiempiTabella acts only on types D and F.
            If DecodeTag(Tag, TabOn, Num, Tabella, CAMPO, posi, WidthI, HeightI) Then
                RiempiTabella(Me.OggettoRTFTag, Tag, Num, Tabella)
            End If
        Next I
    End Sub

    '****************************************************************************************************

    Private Sub RiempiTag(ByVal OggettoRTFTag As DLLRTF1.RtfTagProducer, _
                          ByRef Tag1 As String, _
                          ByRef Tabella As String, _
                          ByRef CAMPO As String, _
                          ByRef ValueCampo As String, _
                          ByRef posi As String, _
                          ByRef Riga As Integer)
        ' Puts the replacement text for one tag into CAMPO (ByRef). A non-empty value with a
        ' positive numeric posi is split into a grid by Carico_167, and column posi of row Riga is
        ' taken; posi becomes "-1" when the next row also has text. Other values are escaped
        ' whole. Error 3265 (bad field name) warns, error 94 (null) is ignored, and any other
        ' error is shown; all of them resume at the next statement.
        Dim N_Cmp As String
        Dim Sost As String
        Dim Big As String

        On Error GoTo Errore
        N_Cmp = ""
        Sost = ""
        Big = Tag1
        ' And binds tighter than Or, so the test reads Tabella = "" Or (tag equals #Tabella# And
        ' CAMPO = "").
        If Tabella = "" Or "#" & Tabella & "#" = [Replace](Big, " ", "") And CAMPO = "" Then
            If CAMPO = "" Then CAMPO = Tabella
            CAMPO = Estrae_DVT(CAMPO)
            Sost = SostituisciCR(Sost)
            CAMPO = Sost
            Exit Sub
        End If
        Sost = ValueCampo
        If Sost <> "" Then
            If Val(posi) > 0 Then    ' Se la parte è variabile!!!
                ReDim ANA(20, 10)
                Sost = Replace(Sost, N_Cmp, "|") & "|" & N_Cmp
                Call Carico_167(Sost, ANA, 1)
                ' Example: posi "2" and Riga 1 take ANA(2, 1).
                Sost = ANA(Val(posi), Riga)
                Sost = SostituisciCR(Sost)
                ' The bound check keeps the peek at row Riga + 1 inside the grid.
                If UBound(ANA, 2) > Riga Then
                    If ANA(Val(posi), Riga + 1) <> "" Then
                        posi = "-1"
                    End If
                End If
                Erase ANA
            Else
                Sost = SostituisciCR(Sost)
            End If
        End If
        CAMPO = Sost
        Exit Sub
Errore:
        If Err.Number = 3265 Then ' Item cannot be found in the collection corresponding to the requested name or ordinal.
            MsgBox("Attenzione campo " & Tag1 & " non corretto !", MsgBoxStyle.Critical)
            Resume Next
        End If
        If Err.Number = 94 Then ' "Invalid use of Null"
            Resume Next
        End If
        MsgBox(Err.Description)
        Resume Next
    End Sub

    ''' <summary>
    ''' Works only when flag is 1. The grid is cleared to its current bounds, and the input must
    ''' contain a '|'. Lines end at CRLF, and any text after the last CRLF is ignored, which is why
    ''' DecodeTag appends one. Fields end at '|': a leading '|' adds no column, and text after the
    ''' last '|' is dropped. Example: "A|B|" &amp; CRLF &amp; "C|" &amp; CRLF gives ANA(1,1)="A",
    ''' ANA(2,1)="B", ANA(1,2)="C".
    ''' </summary>
    Public Sub Carico_167(ByRef Compo As String, ByRef ANA(,) As String, ByRef flag As Integer)
        Dim k, ToCmp, Pos2 As Integer
        Dim Partz As String
        Dim Esiste As Object

        On Error GoTo Errore
        Dim cr As String = vbCrLf
        If flag = 1 Then
            k = 0
            ToCmp = 0
            ' A ReDim without Preserve empties the grid; the column bound stays whatever the
            ' caller set (20 or 10).
            ReDim ANA(UBound(ANA, 1), UBound(ANA, 2))
            If Compo = "" Or InStr(Compo, "|") = 0 Then Exit Sub
            If MyLeft(Compo, 2) = cr Then
                Compo = Mid(Compo, 3)
            End If
            Do
                Esiste = InStr(k + 1, Compo, cr)
                If Esiste = 0 Then Exit Sub
                Partz = Mid(Compo, k + 1, Esiste - k - 1)
                Dim Pos1 As Integer = 0
                ToCmp += 1
                ' Only the row dimension grows, ten rows at a time, and Preserve keeps the lines
                ' already read.
                If ToCmp > UBound(ANA, 2) Then 'Voglio allocare solo le partite
                    ReDim Preserve ANA(UBound(ANA, 1), ToCmp + 10)
                End If
                Dim NCol As Integer = 0
                Do
                    Pos2 = InStr(Pos1 + 1, Partz, "|")
                    If Pos2 > Pos1 And Pos2 > 1 Then
                        NCol += 1
                        ANA(NCol, ToCmp) = Mid(Partz, Pos1 + 1, Pos2 - Pos1 - 1) 'Inserisci le info
                        ' A Chr(1) inside a field stands for a line break and becomes CRLF.
                        If InStr(ANA(NCol, ToCmp), Chr(1)) > 0 Then
                            ANA(NCol, ToCmp) = Replace(ANA(NCol, ToCmp), Chr(1), cr)
                        End If
                        Pos1 = Pos2
                    Else
                        Pos1 = Pos2
                    End If
                Loop While Pos2 > 0
                k = Esiste + 1
            Loop Until k >= Len(Compo)
            Partz = "" 'Chiudi Tutto
        End If
        Exit Sub
Errore:
        MsgBox(Err.Description)
        Resume Next
    End Sub

    ''' <summary>
    ''' Turns plain text into RTF body text. Backslashes become '/' before any RTF escape is
    ''' inserted; otherwise the backslashes of \par, \' and \{ would be rewritten too. Chr(1) line
    ''' breaks become \par, Chr(2) becomes eight spaces, '|' is removed, and accented letters become
    ''' \'hh escapes. Example: "a\b{c}" becomes "a/b\{c\}".
    ''' </summary>
    Public Function SostituisciCR(ByVal A As String) As String
        Dim cr As String = vbCrLf
        A = Replace(A, Chr(1), cr)
        A = Replace(A, Chr(2), Space(8))
        A = Replace(A, "|", "")
        A = Replace(A, "\", "/")
        A = Replace(A, cr, "\par ")
        A = Replace(A, "à", "\'e0")
        A = Replace(A, "ò", "\'f2")
        A = Replace(A, "ù", "\'f9")
        A = Replace(A, "§", "\'a7")
        A = Replace(A, "è", "\'e8")
        A = Replace(A, "é", "\'e9")
        A = Replace(A, "£", "\'a3")
        'aggiunto 05-09-2005
        A = Replace(A, "{", "\{")
        A = Replace(A, "}", "\}")
        SostituisciCR = A
    End Function

    '***************************************************************************
    Private Function Estrae_DVT(ByRef Stringa As String) As String
        ' Es.    Null = "Data"
        ' Es.    3 = Valore
        ' Es.    1V = Valore
        ' Es.    R24C4 = Valore della coordinata
        Dim Tipo As String
        ' Without '=' the text is returned unchanged; otherwise the function returns the trimmed,
        ' uppercased part from the second Estrae_Stringa call with '>' removed, and because
        ' Stringa is ByRef the caller's variable changes as well.
        If InStr(Stringa, "=") = 0 Then
            Estrae_DVT = Stringa
            Exit Function
        End If
        Tipo = Trim(UCase(Estrae_Stringa(Stringa, "=", "")))
        Stringa = UCase(Trim(Estrae_Stringa(Stringa, "", "=")))
        If InStr(Stringa, ">") > 0 Then Stringa = Replace(Stringa, ">", "")
        If Val(Tipo) > 0 Then   ' E' un Numero  3 = Valore
            Dim k As Integer
            k = Val(Tipo)
            GoTo ET_Fine
        End If
        If InStr(Tipo, "V") > 0 Then    ' E' un Valore  1V = Valore
            If InStr(UCase(Tipo), "L") > 0 Then
            End If
            GoTo ET_Fine
        End If
        If MyLeft(Tipo, 1) = "R" Then    ' E' una coordinata R24C4 = Valore è una costante
            Dim Pr24C4 As String
            If InStr(Tipo, "{") > 0 And Debugger.IsAttached Then Stop
            If InStr(Tipo, ">") > 0 Then Tipo = Replace(Tipo, ">", "")
            Dim R As Integer
            Pr24C4 = Mid(Tipo, 2) '24C4
            R = Val(Pr24C4)
        End If
ET_Fine:
        Estrae_DVT = Stringa
    End Function
    '***************************************************************************

    Private Function DecodeTag(ByRef Tag1 As String, _
                               ByRef TabOn As Integer, _
                               ByRef TipoTab As String, _
                               ByRef Tabella As String, _
                               ByRef CAMPO As String, _
                               ByRef posi As String, _
                               ByRef WidthI As Long, _
                               ByRef HeightI As Long) As Long

        ' Clears every output and returns 0 for an empty tag, otherwise True (-1). The tag is
        ' uppercased, its spaces are removed, and # and / become '|' separators that Carico_167
        ' splits into row 1 of ANA. A #TABELLA tag sets TabOn to True, which VB stores as -1 and
        ' which the test below matches; its first field is the table type. For #IMMAGINE, fields 3
        ' and 4 give width and height. Example: "#X#nsub#" gives Tabella "X", CAMPO "NSUB" and
        ' posi empty.
        TabOn = 0
        TipoTab = ""
        Tabella = ""
        CAMPO = ""
        posi = ""
        Dim StringaTemp As String
        Dim Inizio As Integer
        DecodeTag = 0
        WidthI = 0
        HeightI = 0
        If Tag1 = "" Then Exit Function
        StringaTemp = UCase(Tag1)
        StringaTemp = Replace(StringaTemp, " ", "")
        If InStr(StringaTemp, "#TABELLA") > 0 Then
            TabOn = True
            StringaTemp = Estrae_Stringa(StringaTemp, "#TABELLA", "")
        ElseIf InStr(StringaTemp, "#IMMAGINE") > 0 Then
            TabOn = -2
            StringaTemp = Estrae_Stringa(StringaTemp, "#IMMAGINE", "")
        End If
        StringaTemp = Replace(StringaTemp, "#", "|")
        StringaTemp = Replace(StringaTemp, "/", "|") & vbCrLf
        ReDim ANA(10, 1)
        Call Carico_167(StringaTemp, ANA, 1)
        Inizio = 0
        If TabOn = -1 Then
            TipoTab = Trim(ANA(1, 1))
            Inizio = 1
        End If
        If TabOn = -2 Then
            WidthI = Val(ANA(3, 1))
            HeightI = Val(ANA(4, 1))
        End If
        ' Inizio moves past the type field, so in table tags the table name, the field and the
        ' position all sit one column further right.
        Tabella = Trim(ANA(1 + Inizio, 1))
        CAMPO = Trim(ANA(2 + Inizio, 1))
        posi = ANA(3 + Inizio, 1)
        DecodeTag = True
    End Function

    '****************************************************************************************************
    Private Sub RiempiTabella(ByVal OggettoRTFTag As DLLRTF1.RtfTagProducer, _
                              ByVal TagTabella As String, _
                              ByVal TipoTab As String, _
                              ByVal Tabella As String)
        ' Handles type "D" by loading the whole named table and emitting template rows per record.
        ' Row 1 is saved once, each record emits rows Btotal to TrovatiTagTab-1, and the last row
        ' is saved once at the end. Btotal is 3 for the first record, 8 when subsystem and
        ' component repeat, 6 when only the subsystem repeats, and 2 otherwise. Example: records
        ' (A,C1),(A,C1),(A,C2),(B,C3) start at 3, 8, 6 and 2.
        Dim Col, TabOnRiga As Integer
        Dim RigaTab As Integer
        Dim TrovatiTagTab, Total, Btotal As Long
        Dim Query As String
        Dim IdSub As String = ""
        Dim temp As String = ""
        Dim IdComp As String = ""
        Dim tot As String = ""
        Dim DADAO As New OleDbDataAdapter
        Dim DTADAO As New DataTable
        Dim CB As New System.Data.OleDb.OleDbCommandBuilder(DADAO)
        Dim DBSou As New BindingSource
        Dim vTipoTab As String = ""
        Dim vTabella As String = ""
        Dim vCAMPO As String = ""
        Dim vPosi As String = ""
        Dim TrovatiTagRiga As Long
        Dim WidthI As Long = 0
        Dim HeightI As Long = 0

        ' This decode also refills ANA; vCAMPO and vPosi are only starting values, because
        ' ColonneRiga overwrites them.
        DecodeTag(TagTabella, Col, vTipoTab, vTabella, vCAMPO, vPosi, WidthI, HeightI)
        RigaTab = 1
        Try
            Select Case TipoTab
                Case "D" ' Dinamica
                    TrovatiTagTab = OggettoRTFTag.ApriTabellaTag(TagTabella)
                    ' A table name cannot be bound as an OleDb parameter, so it is concatenated
                    ' into the query.
                    Query = "Select * from " & Tabella
                    DADAO = New OleDbDataAdapter(Query, aconn)
                    DADAO.Fill(DTADAO)
                    DBSou.DataSource = DTADAO
                    OggettoRTFTag.TipoRigaTabellaCorrente(1)
                    OggettoRTFTag.SalvaRigaTabellaCorrente()
                    ' Neither "0" seed matches a real key, so the first record always keeps its
                    ' Btotal of 3.
                    temp = "0"
                    tot = "0"
                    If DBSou.Count <> 0 Then
                        DBSou.MoveFirst()
                        ' The binding source position selects the current DataTable row, and
                        ' MoveNext at the end of each pass advances it.
                        Dim riga = DTADAO.Rows(DBSou.Position)
                        Dim rowCount = DBSou.Count
                        For K As Integer = 1 To rowCount
                            If K = 1 Then
                                Btotal = 3
                            Else
                                Btotal = 2
                            End If
                            riga = DTADAO.Rows(DBSou.Position)
                            With riga
                                IdSub = .Item("Nsub").ToString
                                IdComp = .Item("Ncomp").ToString
                                Call .Item("Nsche").ToString()
                            End With
                            If IdSub = temp Then
                                If IdComp = tot Then
                                    Btotal = 8
                                Else
                                    Btotal = 6
                                End If
                            End If

                            ' Each template row is selected and passed to ColonneRiga, which fills
                            ' its tags and decides whether the row is saved.
                            For RigaTab = Btotal To TrovatiTagTab - 1
                                OggettoRTFTag.TipoRigaTabellaCorrente(RigaTab)
                                TrovatiTagRiga = OggettoRTFTag.NumeroTagsCancCancRigaCorrenteTabella()
                                If TrovatiTagRiga > 0 And RigaTab > 3 And RigaTab < TrovatiTagTab Then
                                    OggettoRTFTag.TipoRigaTabellaCorrente(RigaTab)
                                    ColonneRiga(TrovatiTagRiga, riga, TabOnRiga, TipoTab, Tabella, vCAMPO, vPosi)
                                Else
                                    ColonneRiga(TrovatiTagRiga, riga, TabOnRiga, TipoTab, Tabella, vCAMPO, vPosi)
                                End If
                                With Me.ProgressBarStampeArc
                                    .PerformStep()
                                    If .Value = .Maximum Then .Value = 1
                                End With
                            Next
                            temp = IdSub
                            tot = IdComp
                            DBSou.MoveNext()
                        Next
                        ' The closing template row is emitted only once, after all records.
                        OggettoRTFTag.TipoRigaTabellaCorrente(TrovatiTagTab)
                        OggettoRTFTag.SalvaRigaTabellaCorrente()
                        OggettoRTFTag.SalvaTabellaCorrente()
                    Else
                        ' When there are no records, the table is opened and removed from the
                        ' document.
                        TrovatiTagTab = OggettoRTFTag.ApriTabellaTag(TagTabella)
                        OggettoRTFTag.EliminaChiudiTabella()
                    End If
                    DBSou.Dispose()
                    DADAO.Dispose()
                    DTADAO.Dispose()
                    CB.Dispose()

                Case "F" ' Fissa
                    OggettoRTFTag.ApriTabellaFissa(TagTabella)
                    ' A fixed table is only opened and its tag count read.
                    Total = OggettoRTFTag.NumeroTagsTabellaFissa()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '****************************************************************************************************
    Private Sub ColonneRiga(ByRef cTagTab, _
                            ByRef CurrentColumn, ByRef TabOn, ByRef TipoTab, ByRef Tabella, ByRef CAMPO, ByRef posi)
        ' CurrentColumn is the current DataRow. Every argument is ByRef, so each decode here
        ' overwrites the caller's TipoTab, Tabella, vCAMPO and vPosi. A row is saved when any tag
        ' yields text other than "", or when it has no tags; a row whose tags all resolve empty is
        ' dropped, which is how the header rows of repeated groups disappear.
        Dim RigaTrattata As Boolean = False
        Dim ColRig As String = Nothing  'Nome ColonnaTabella
        Dim CurrTableName As String = Tabella
        Dim WidthI, HeightI As Long
        Dim DecodedTag As Long
        Dim TagRiga As String
        Try
            Dim i As Long
            For i = 1 To cTagTab   'TrovatiTagRiga tot tag della riga
                With OggettoRTFTag
                    TagRiga = .TagCancCancRigaCorrenteTabella(i)
                    DecodedTag = DecodeTag(TagRiga, TabOn, TipoTab, Tabella, CAMPO, posi, WidthI, HeightI)
                End With
                ' A tag that names no table inherits the table passed in.
                If Tabella = "" Then Tabella = CurrTableName
                ColRig = Nothing
                'Scandische le colonne cercando il nome del campo nella colonna tabella
                Try
                    ' CAMPO is already uppercase from DecodeTag, so only the column name is
                    ' uppercased; a matched null or empty value gives "", and no match leaves
                    ' ColRig as Nothing.
                    For Each campolista As DataColumn In CurrentColumn.Table.Columns
                        If UCase(campolista.ColumnName) = CAMPO Then
                            If CurrentColumn.Item(campolista.Ordinal).ToString <> Nothing Then
                                ColRig = CurrentColumn.Item(campolista.Ordinal)
                                Exit For
                            End If
                            ColRig = ""
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                If DecodedTag <> 0 Then
                    With OggettoRTFTag
                        ' Row index 1 is always passed, so a multi-line value gives only its first
                        ' line here.
                        RiempiTag(OggettoRTFTag, TagRiga, Tabella, CAMPO, ColRig, posi, 1) ' Sostituisci il cancelletto
                        .SostituisciStrTagRigaCorrenteTabella(TagRiga, CAMPO)
                    End With
                End If
                ' VB's string = treats Nothing and "" as equal, so an empty result does not mark
                ' the row.
                If Not (CAMPO = Nothing) Then RigaTrattata = True
            Next i
            If RigaTrattata Then
                OggettoRTFTag.SalvaRigaTabellaCorrente()
            ElseIf cTagTab = 0 Then
                OggettoRTFTag.SalvaRigaTabellaCorrente()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmStampaArc_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Releases the COM reference, then empties the work table so the next opening starts
        ' without old rows.
        OggettoRTFTag = Nothing
        If tableExists(aconn, "Stampa_Archivio") Then
            Dim cmd1 As New OleDbCommand("Delete * from Stampa_Archivio", aconn)
            cmd1.ExecuteNonQuery()
        End If
        Dispose()
    End Sub

    Private Sub Apri_WordProcessor(ByVal Nome)
        Dim CommandLine As String
        ' A 600-space buffer receives the executable path; null characters are then turned into
        ' spaces and trimmed away.
        CommandLine = Space(600) 'Set up buffer area
        Dim cmt As String = Nome
        Dim cmt2 As String = ""
        FindExecutable(cmt, cmt2, CommandLine)

        CommandLine = Trim(Replace(CommandLine, vbNullChar, " ")) 'Remove extra whitespace

        'If a file type is found with an associated program then shell that program ...
        If CommandLine = "" Then
            ' MyLeft(WindowsPath, 2) gives the drive part, so the fallback editor is taken from
            ' the STS folder on that drive.
            CommandLine = MyLeft(ModuleMaint.WindowsPath, 2) & "\STS\wineditor.exe  """ & Nome & """"
        End If
        If CommandLine <> "" Then
            ' When the association does not already mention the file, everything after ".EXE" is
            ' dropped and both the program and the file are quoted; for example "C:\P\ed.exe /x"
            ' becomes "C:\P\ed.EXE" followed by the quoted file name.
            If InStr(UCase(CommandLine), UCase(Nome)) = 0 Then
                Dim NewPos As Integer
                NewPos = InStr(UCase(CommandLine), ".EXE")
                If NewPos > 0 Then
                    CommandLine = MyLeft(CommandLine, NewPos) & "EXE"
                End If
                Dim Nome2 As String
                Nome2 = """" & Nome & """"
                CommandLine = """" & CommandLine & """" & " " & Nome2
            End If
            CallWordProcessor(CommandLine, 1)
        Else
            MsgBox("Attenzione nessun eseguibile associato a questo tipo di file testo !", MsgBoxStyle.Critical)
        End If

        CommandLine = ""
    End Sub

    Public Sub CallWordProcessor(ByVal cmdline As String, ByVal Stile As Long)
        Dim ShellCode As Long
        ' Shell starts the program without waiting; style 1 is AppWinStyle.NormalFocus.
        ShellCode = Shell(cmdline, Math.Abs(Stile))
    End Sub

    Public Sub WaitForProcessToEnd(ByVal cmdline As String, ByVal Stile As Long)
        Dim ShellCode As Long
        ShellCode = Shell(cmdline, Math.Abs(Stile))
    End Sub

    Private Sub Lab_FileStampaArc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lab_FileStampaArc.Click
        Apri_WordProcessor(Me.Nomefile)
    End Sub

    Private Sub TSBGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBGo.Click
        ' Clears rows left by an earlier run in the same session so that records are not
        ' duplicated.
        If tableExists(aconn, "Stampa_Archivio") Then
            Dim cmd1 As New OleDbCommand("Delete * from Stampa_Archivio", aconn)
            cmd1.ExecuteNonQuery()
        End If
        Me.Lab_FileStampaArc.Text = Nothing
        With Me.ProgressBarStampeArc
            .Visible = True
            Me.Lab_InStampaArc.Text = "Stampa in corso ..."
            Call Me.StampaArchivio()
            Me.Lab_InStampaArc.Text = "Stampa completa!"
            ' Shows the first three characters and the file name after the last separator; for
            ' example "C:\App\Archivio\Stampa Archivio.RTF" shows "C:\ ... \Stampa Archivio.RTF".
            Me.Lab_FileStampaArc.Text = MyLeft(Me.Nomefile, 3) & " ... \" & MyRight(Me.Nomefile, Len(Me.Nomefile) - InStrRev(Replace(Me.Nomefile, "/", "\"), "\"))
            .Visible = False
        End With
    End Sub

    Private Sub TSBEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBEsci.Click
        ' Closing raises the Closed handler, which empties the work table.
        Me.Close()
    End Sub
End Class
