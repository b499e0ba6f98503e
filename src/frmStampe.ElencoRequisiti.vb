' Builds the list of codes to print in the Stampa_RP_Schede table, and supplies helpers for the
' print form: cadence units turned into days, joined title lists, description lookups, cost per
' period, opening a text file in its associated editor, and splitting pipe-delimited text into a
' grid. All database work goes through the form's shared OleDb connection pconn, and inserts reuse
' the shared command field STcmd. Crea_Elenco_Requisiti works in two passes over Stampa_RP_Schede.
' It fills the table, reads it back sorted by Codice into memory, empties it, and writes back only
' the rows that pass the duplicate check. CalcolaCosto adds each result to the form-level total
' CostoMan, so calling it twice for one row counts that cost twice.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.IO
Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing

Partial Public Class frmStampe
    Inherits Form

    ''' <summary>
    ''' my_control picks the source of the rows. With "tabbottoni", my_sql_RP must return an
    ''' idtabbot column. With "descompo", it must return an IDComponente column. Any other value
    ''' only empties Stampa_RP_Schede and returns.
    ''' </summary>
    Private Sub Crea_Elenco_Requisiti(ByVal my_sql_RP As String, ByVal my_control As String)
        Dim row As DataRow
        Dim sqlMain As String = Nothing
        Dim SqlText As String = Nothing
        Dim sqlRicerca As String
        Dim tbMainAdp As OleDbDataAdapter
        Dim tbMainCmB As OleDbCommandBuilder
        Dim tabella As DataTable
        Dim tab_source As BindingSource
        'Svuoto la tabella di Stampa

        Dim sqlClear As String = "Delete * from Stampa_RP_Schede"
        Dim commClear As New OleDbCommand(sqlClear, pconn)
        Dim i As Integer
        ' The table is emptied first, so the list holds only the rows of this call.
        commClear.ExecuteNonQuery()
        Select Case my_control
            Case "tabbottoni"
                Dim comm2 As New OleDbCommand(my_sql_RP, pconn)
                ' The readers below are nested and stay open on the same connection at the same
                ' time, so the provider must allow several open readers on pconn.
                Dim MyRead2 As OleDbDataReader = comm2.ExecuteReader
                If MyRead2.HasRows Then
                    Do While MyRead2.Read
                        Dim pk As Object = MyRead2.Item("idtabbot")
                        ' Only links flagged fl_stampa are taken. Ordering by KeyID makes the
                        ' first pass insert in KeyID order within each IDTabBot.
                        Dim sql54 As String = "select * from Tab_Con_RP where fl_stampa=true and IDTabBot = ? order by KeyID"
                        Dim comm3 As New OleDbCommand(sql54, pconn)
                        comm3.Parameters.AddWithValue("@IDTabBot", pk)
                        Dim MyRead3 As OleDbDataReader = comm3.ExecuteReader
                        If MyRead3.HasRows Then
                            Do While MyRead3.Read
                                SqlText = "select * from Des_componenti where PrimaryKey = ?"
                                Dim comm4 As New OleDbCommand(SqlText, pconn)
                                comm4.Parameters.AddWithValue("@PrimaryKey", MyRead3.Item("KeyID"))
                                Dim MyRead4 As OleDbDataReader = comm4.ExecuteReader
                                Do While MyRead4.Read
                                    ' Components with a null Codice are skipped, so every row in
                                    ' Stampa_RP_Schede has a code.
                                    If Not MyRead4.Item("Codice") Is System.DBNull.Value Then
                                        ' RP nuovo tabbottoni
                                        sqlMain = "INSERT INTO Stampa_RP_Schede ([IDTabBot],[KeyID],[Codice]) VALUES (?,?,?)"
                                        Try
                                            STcmd = New OleDbCommand(sqlMain, pconn)
                                            With STcmd
                                                .Parameters.AddWithValue("@IDTabBot", MyRead3.Item("IDTabBot"))
                                                .Parameters.AddWithValue("@KeyID", MyRead3.Item("KeyID"))
                                                .Parameters.AddWithValue("@Codice", MyRead4.Item("Codice"))
                                                .ExecuteNonQuery()
                                            End With
                                        Catch ex As Exception
                                            ' An insert that fails is reported and the loop goes
                                            ' on with the next component, so one bad row does not
                                            ' stop the list.
                                            MsgBox(ex.Message)
                                        End Try
                                    End If
                                Loop
                                MyRead4.Close()
                            Loop
                        End If
                        MyRead3.Close()
                    Loop
                End If
                MyRead2.Close()
                MyRead2 = Nothing

                ' ripasso il recordset per controllare eventuali doppioni
                sqlRicerca = "select * from Stampa_RP_Schede order by Codice"
                tabella = New DataTable
                tbMainAdp = New OleDbDataAdapter(sqlRicerca, pconn)
                tbMainCmB = New OleDbCommandBuilder(tbMainAdp)
                tab_source = New BindingSource
                ' The rows are copied into the in-memory DataTable before the delete below; that
                ' copy is the only source for the second pass.
                tbMainAdp.Fill(tabella)
                tab_source.DataSource = tabella

                'Svuoto la tabella di Stampa
                sqlClear = "Delete * from Stampa_RP_Schede"
                commClear = New OleDbCommand(sqlClear, pconn)
                commClear.ExecuteNonQuery()

                Dim SaveKeyID As String

                Try
                    If tab_source.Count <> 0 Then
                        tab_source.MoveFirst()
                        ' SaveKeyID holds the KeyID of the last row written back. Position 0 is
                        ' always written, because the test below also accepts Position = 0.
                        SaveKeyID = tabella.Rows(0).Item("KeyID")

                        For i = 1 To tab_source.Count
                            row = tabella.Rows(tab_source.Position)
                            With row
                                If tab_source.Position + 1 <= tab_source.Count Then
                                    ' A row is dropped only when its KeyID equals that of the last
                                    ' written row. Because the rows are sorted by Codice, only
                                    ' neighbours in that order collapse: (K5,A),(K5,A),(K7,B)
                                    ' gives two rows, while (K5,A),(K7,B),(K5,C) keeps all three.
                                    If Not .Item("KeyID") = SaveKeyID Or tab_source.Position = 0 Then
                                        'StampaRP
                                        Try
                                            ' sqlMain is the INSERT text set during the first
                                            ' pass. The table is non-empty here only if at least
                                            ' one insert ran, so sqlMain is set whenever this line
                                            ' runs.
                                            STcmd = New OleDbCommand(sqlMain, pconn)
                                            With STcmd
                                                .Parameters.AddWithValue("@IDTabBot", row("IDTabBot"))
                                                .Parameters.AddWithValue("@KeyID", row("KeyID"))
                                                .Parameters.AddWithValue("@Codice", row("Codice"))
                                                .ExecuteNonQuery()
                                            End With
                                            SaveKeyID = .Item("KeyID")
                                        Catch ex As Exception
                                            MsgBox(ex.Message)
                                        End Try
                                    End If
                                    ' The loop counts i from 1 to Count but reads the row at
                                    ' Position, so MoveNext is what walks the table one row per
                                    ' turn.
                                    tab_source.MoveNext()
                                End If
                            End With
                        Next
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                Finally
                    tbMainAdp.Dispose()
                    tbMainCmB.Dispose()
                    tabella.Dispose()
                    tab_source.Dispose()
                End Try
                ' The tabbottoni path ends here, so the code after the Select runs only for
                ' "descompo".
                Exit Sub
            ' This case is empty on purpose, so control falls through to the code after End
            ' Select.
            Case "descompo"
            Case Else
                Exit Sub
        End Select
        'Nuovo CODE FOR RP (si basa su tabella Elenco_Schede dove sono riportate solo le schede che deevono stampate)
        Dim comm As New OleDbCommand(my_sql_RP, pconn)
        Dim MyRead As OleDbDataReader = comm.ExecuteReader
        If MyRead.HasRows Then
            Do While MyRead.Read
                SqlText = "select * from Des_componenti " & _
                "where IDComponente=? " & _
                "and bottone ='bot4' and mm=true order by IDComponente, codice"
                Dim Mycomm2 As New OleDbCommand(SqlText, pconn)
                Mycomm2.Parameters.AddWithValue("@IDComponente", MyRead.Item("IDComponente").ToString())
                Dim myread2 As OleDbDataReader = Mycomm2.ExecuteReader
                Do While myread2.Read
                    If Not myread2.Item("Codice") Is System.DBNull.Value Then
                        ' RP nuovo tabbottoni
                        sqlMain = "INSERT INTO Stampa_RP_Schede ([IDTabBot],[KeyID],[Codice]) VALUES (?,?,?)"
                        Try
                            STcmd = New OleDbCommand(sqlMain, pconn)
                            With STcmd
                                ' These rows have no button, so IDTabBot is stored as "0" and
                                ' KeyID takes the component's own PrimaryKey.
                                .Parameters.AddWithValue("@IDTabBot", "0")
                                .Parameters.AddWithValue("@KeyID", myread2.Item("PrimaryKey"))
                                .Parameters.AddWithValue("@Codice", myread2.Item("Codice"))
                                .ExecuteNonQuery()
                            End With
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                Loop
                myread2.Close()
            Loop
        End If
        MyRead.Close()
        MyRead = Nothing

        ' ripasso il recordset per controllare eventuali doppioni
        sqlRicerca = "select * from Stampa_RP_Schede order by Codice"
        tabella = New DataTable
        tbMainAdp = New OleDbDataAdapter(sqlRicerca, pconn)
        tbMainCmB = New OleDbCommandBuilder(tbMainAdp)
        tab_source = New BindingSource
        tbMainAdp.Fill(tabella)
        tab_source.DataSource = tabella

        'Svuoto la tabella di Stampa
        sqlClear = "Delete * from Stampa_RP_Schede"
        commClear = New OleDbCommand(sqlClear, pconn)
        commClear.ExecuteNonQuery()

        Try
            If tab_source.Count <> 0 Then
                tab_source.MoveFirst()
                ' Here the duplicate key is Codice rather than KeyID. The rows are sorted by
                ' Codice, so every repeat of a code sits next to its first row and collapses into
                ' it. For example, A,A,B,B,B gives A and B.
                Dim SaveCodice As String = tabella.Rows(0).Item("Codice")
                For i = 1 To tab_source.Count
                    row = tabella.Rows(tab_source.Position)
                    With row
                        If tab_source.Position + 1 <= tab_source.Count Then
                            If Not .Item("Codice") = SaveCodice Or tab_source.Position = 0 Then
                                'StampaRP
                                Try
                                    STcmd = New OleDbCommand(sqlMain, pconn)
                                    With STcmd
                                        .Parameters.AddWithValue("@IDTabBot", row("IDTabBot"))
                                        .Parameters.AddWithValue("@KeyID", row("KeyID"))
                                        .Parameters.AddWithValue("@Codice", row("Codice"))
                                        .ExecuteNonQuery()
                                    End With
                                    ' SaveCodice is updated only after a successful insert. If an
                                    ' insert fails, the next row with the same code is compared
                                    ' against the older saved code.
                                    SaveCodice = .Item("Codice")
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            End If
                            tab_source.MoveNext()
                        End If
                    End With
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            tbMainAdp.Dispose()
            tbMainCmB.Dispose()
            tabella.Dispose()
            tab_source.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Turns a cadence unit into days, for example "Mesi" gives 30 and "Anno" gives 365. The
    ''' on-failure units and any unlisted text give 0.
    ''' </summary>
    Private Function ControllaCadenza(ByRef f_cad As String) As Integer
        Dim risultato As Integer = 0
        Select Case f_cad
            Case "Giorni", "Giorno"
                risultato = 1
            Case "Settimane", "Settimana"
                risultato = 7
            Case "Mesi", "Mese"
                risultato = 30
            Case "Anni", "Anno"
                risultato = 365
            Case "A guasto", "Quando occorre"
                risultato = 0
        End Select
        ControllaCadenza = risultato
    End Function
    ''' <summary>
    ''' Joins the titles linked to sub_idtabbot as "-T1, -T2". Tab_Con_RP reads titles from
    ''' Des_componenti by PrimaryKey, and Tab_Con_AN reads them from Tab_Bottoni by IDTabBot. Any
    ''' other table name, or no titles found, returns Nothing.
    ''' </summary>
    Private Function CreaTotale(ByRef Tabella, ByVal sub_idtabbot) As String
        Dim Sottocodici As Integer = 0
        Dim SaveTitolo As String = Nothing
        Dim SqlText As String = Nothing
        CreaTotale = Nothing
        Try
            Select Case Tabella
                Case "Tab_Con_RP"
                    Dim sqltextRP As String = "select * from " & Tabella & " where IDtabBot=?"
                    Dim commandeRP As New OleDbCommand(sqltextRP, pconn)
                    commandeRP.Parameters.AddWithValue("@IDtabBot", sub_idtabbot)
                    Dim datareaderRP As OleDbDataReader = commandeRP.ExecuteReader
                    If datareaderRP.HasRows = True Then
                        Do While datareaderRP.Read
                            ' KeyID is read into an Integer before being pasted into the SQL text,
                            ' so a non-numeric KeyID fails here and goes to the Catch instead of
                            ' into the query.
                            Sottocodici = datareaderRP.Item("KeyID")
                            SqlText = "select * from Des_componenti " & _
                                                    "where PrimaryKey = " & Sottocodici & " " & _
                                                    "order by Titolo"
                            Dim Mycomm As New OleDbCommand(SqlText, pconn)
                            Dim MyRead As OleDbDataReader = Mycomm.ExecuteReader
                            If MyRead.HasRows Then
                                Do While MyRead.Read
                                    ' In Visual Basic, comparing a String to Nothing is the same
                                    ' as comparing it to "", so the first title gets no leading ",
                                    ' ".
                                    If SaveTitolo = Nothing Then
                                        SaveTitolo = "-" & MyRead.Item("titolo")
                                    Else
                                        SaveTitolo = SaveTitolo & ", -" & MyRead.Item("titolo")
                                    End If
                                Loop
                            End If
                            MyRead.Close()
                            MyRead = Nothing
                        Loop
                    End If
                    datareaderRP.Close()

                Case "Tab_Con_AN"
                    Dim sqltextAN As String = "select * from " & Tabella & " where IDtabBot=?"
                    Dim commandeAN As New OleDbCommand(sqltextAN, pconn)
                    commandeAN.Parameters.AddWithValue("@IDtabBot", sub_idtabbot)
                    Dim datareaderAN As OleDbDataReader = commandeAN.ExecuteReader
                    If datareaderAN.HasRows Then
                        Do While datareaderAN.Read
                            Sottocodici = datareaderAN.Item("KeyID")
                            SqlText = "select * from Tab_Bottoni " & _
                                                    "where IDTabBot = " & Sottocodici & " " & _
                                                    "order by Titolo"
                            Dim Mycomm As New OleDbCommand(SqlText, pconn)
                            Dim MyRead As OleDbDataReader = Mycomm.ExecuteReader
                            If MyRead.HasRows Then
                                Do While MyRead.Read
                                    If SaveTitolo = Nothing Then
                                        SaveTitolo = "-" & MyRead.Item("titolo")
                                    Else
                                        SaveTitolo = SaveTitolo & ", -" & MyRead.Item("titolo")
                                    End If
                                Loop
                            End If
                            MyRead.Close()
                            MyRead = Nothing
                        Loop
                    End If
                    datareaderAN.Close()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' This runs in Finally, so after an error the titles gathered so far are still
            ' returned.
            If SaveTitolo <> Nothing Then
                CreaTotale = SaveTitolo
            End If
        End Try
    End Function
    ''' <summary>
    ''' Returns the descrizione of the row whose ID equals am_ID. If several rows match, the last
    ''' one read wins. If none match, it returns Nothing.
    ''' </summary>
    Private Function TrovaNome(ByVal Table As String, ByVal am_ID As Integer) As String
        Dim SqlText As String
        Dim MyRead As OleDbDataReader
        TrovaNome = Nothing
        SqlText = "select * from " & Table & " where ID = " & am_ID & ""
        Dim commaTN As New OleDbCommand(SqlText, pconn)
        MyRead = commaTN.ExecuteReader
        Try
            With MyRead
                If .HasRows Then
                    Do While .Read
                        TrovaNome = .Item("descrizione")
                    Loop
                End If
                .Close()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Gives the cost charged in the period CostiDataIn to CostiDataFin. The day count starts at
    ''' costoScadenza when that falls before CostiDataIn. The cost is spread as costo × days /
    ''' (costoPeriodicita × costoCadenza). For example, 100 every 2 "Mesi" (2 × 30 = 60) over 365
    ''' days gives 100 × 365 / 60 = 608.33.
    ''' </summary>
    Private Function CalcolaCosto(ByRef costoCad, ByRef costoCadenza, ByRef costoPeriodicita, ByRef costoDurata, ByRef costoScadenza _
                                  , ByRef costo) As String
        Dim IntervalloOre As Integer
        Dim Moltiplicatore As Integer
        Dim S_Costo As Double
        Select Case costoCad
            Case "A guasto", "Quando occorre", ""
                Moltiplicatore = 1
            Case Else
                ' costoCadenza is expected to be a day count such as the one ControllaCadenza
                ' returns.
                Moltiplicatore = costoPeriodicita * costoCadenza
        End Select
        If costoDurata = 0 Then costoDurata = 1
        If costoScadenza < CostiDataIn Then
            ' IntervalloOre holds days, not hours, because DateDiff uses the "d" interval.
            IntervalloOre = DateDiff("d", costoScadenza, CostiDataFin)
        Else
            IntervalloOre = DateDiff("d", CostiDataIn, CostiDataFin)
        End If
        ' A product of exactly 1, one day, is also charged once, like the on-failure cadences, and so
        ' is a product of 0, a unit that ControllaCadenza gives no days for.
        If Moltiplicatore <= 1 Then
            S_Costo = Convert.ToDecimal(costo)
        Else
            S_Costo = Convert.ToDecimal(costo) * IntervalloOre / Moltiplicatore
        End If
        ' The unrounded amount is added to CostoMan. The returned text is rounded to two decimals
        ' with group separators in the current culture.
        CostoMan += S_Costo
        CalcolaCosto = S_Costo.ToString("N2")
    End Function
    ''' <summary>
    ''' Opens the file Nome in the program that FindExecutable returns into a 600-character buffer.
    ''' The NUL padding is turned into spaces and trimmed before use.
    ''' </summary>
    Private Sub Apri_WordProcessor(ByVal Nome)
        Dim buffer As String = Space$(600)
        Dim Nometo As String = Nome
        FindExecutable(Nometo, vbNullString, buffer)
        buffer = Trim(Replace(buffer, vbNullChar, " "))
        If buffer = "" Then
            ' This fallback command line already contains the file name, quoted, so it is
            ' passed on as it is.
            buffer = MyLeft(WindowsPath, 2) & "\RALRANOR\" & "wineditor.exe  """ & Nome & """"
        End If
        If buffer <> "" Then
            ' When the command does not already contain the file name, anything after ".EXE" is
            ' cut off. Then the program path and the file name are quoted separately. For example,
            ' c:\ed\w.exe /x becomes "c:\ed\w.EXE" "Nome".
            If InStr(UCase(buffer), UCase(Nome)) = 0 Then
                Dim i As Integer
                i = InStr(UCase(buffer), ".EXE")
                If i > 0 Then
                    buffer = MyLeft(buffer, i) & "EXE"
                End If
                Dim cmdline As Object = """" & Nome & """"
                buffer = """" & buffer & """" & " " & cmdline
            End If
            ' Style 1 starts the editor in a normal window with focus.
            CallWordProcessor(buffer, 1)
        Else
            MsgBox("Attenzione nessun eseguibile associato a questo tipo di file testo !", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End If
        buffer = ""
    End Sub
    ''' <summary>
    ''' Starts the command with Shell and returns at once, without waiting. Math.Abs turns a
    ''' negative style into its positive window style.
    ''' </summary>
    Public Sub CallWordProcessor(ByVal cmdline As String, _
     ByVal Stile As Long)
        Dim retval As Long
        retval = Shell(cmdline, CShort(Math.Abs(Stile)))
    End Sub
    ''' <summary>
    ''' Runs Shell exactly as CallWordProcessor does, so it returns as soon as the process is
    ''' started and does not wait for it to end.
    ''' </summary>
    Public Sub WaitForProcessToEnd(ByVal cmdline As String, ByVal Stile As Long)
        Dim retval As Long
        retval = Shell(cmdline, CShort(Math.Abs(Stile)))
    End Sub
    Public Sub Carico_167(ByRef Compo As String, ByRef ANA(,) As String, ByRef flag As Integer)
        ' Analizza la stringa Campo, prelevando le varie sottostringhe separate
        ' da |, e le carica in ANA(numero_sotto_stringa, numero_riga).
        On Error GoTo Error_Handler
        ' CaC is the CR+LF pair that ends each row. Chr(1) inside a field is turned back into CaC
        ' below.
        Const CaC = Chr(13) & Chr(10)
        Dim Posizione As Integer
        Dim RowNumber As Integer
        Dim ColNumber As Integer
        Dim P As Integer
        Dim iP As Integer
        Dim riga As Object
        Dim miaRiga As String
        ' Any flag other than 1 leaves ANA untouched. Indices in ANA start at 1 for both column
        ' and row.
        If flag = 1 Then
            Posizione = 0
            RowNumber = 0
            ReDim Preserve ANA(UBound(ANA, 1), UBound(ANA, 2))
            ' Text without any "|" is treated as empty, and ANA stays as it was.
            If Compo = "" Or InStr(Compo, "|") = 0 Then
                Exit Sub
            End If
            If MyLeft(Compo, 2) = CaC Then Compo = Mid$(Compo, 3)
            ' Il primo CRLF della stringa è obbligatorio e gestito
            Do
                ' Distacca le singole righe
                riga = InStr(Posizione + 1, Compo, CaC)
                ' Only text ended by CR+LF becomes a row, so anything after the last CR+LF is
                ' ignored.
                If riga = 0 Then Exit Sub
                ' For "a|b|" + CR+LF + "c|" + CR+LF, the first row is the 4 characters "a|b|"
                ' (riga = 5). Then Posizione = 6 and the next search starts past the LF.
                miaRiga = Mid$(Compo, Posizione + 1, riga - Posizione - 1)
                ' Va a capo
                P = 0
                RowNumber = RowNumber + 1
                If RowNumber > UBound(ANA, 2) Then
                    ' Rows grow ten at a time beyond the one needed. Columns never grow, so a
                    ' field past UBound(ANA, 1) raises an error that the handler reports before
                    ' going on.
                    ReDim Preserve ANA(UBound(ANA, 1), RowNumber + 10)
                End If
                ' Inizia l'analisi della riga corrente
                ColNumber = 0
                Do
                    iP = InStr(P + 1, miaRiga, "|")
                    ' Each field must end with "|", so text after the last pipe is dropped. A pipe
                    ' at position 1 gives no field, while two pipes in a row give an empty field.
                    If iP > P And iP > 1 Then
                        ColNumber = ColNumber + 1
                        ANA(ColNumber, RowNumber) = Mid$(miaRiga, P + 1, iP - P - 1)
                        If InStr(ANA(ColNumber, RowNumber), Chr(1)) > 0 Then
                            ANA(ColNumber, RowNumber) = Replace(ANA(ColNumber, RowNumber), Chr(1), CaC)
                        End If
                        P = iP
                    Else
                        P = iP
                    End If
                Loop Until iP = 0
                Posizione = riga + 1
            Loop Until Posizione >= Len(Compo)
            miaRiga = ""
        End If
        Exit Sub
Error_Handler:
        MsgBox(Err.Description)
        ' Resume Next reports the error and goes on with the statement after the failing one, so
        ' parsing continues after a field that did not fit.
        Resume Next
    End Sub
End Class
