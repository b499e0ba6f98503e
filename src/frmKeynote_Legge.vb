' Lets the user pick a text file of keynotes, parses each line that contains a pipe into a
' four-field string matrix, and shows three of those fields in the DGKeynote grid. The Load
' handler sets the order of steps. It stores the chosen path in DatiRevitTxt. Legge_Keynote then
' fills MatKeynote through LeggiKeynoteTxt. RiempiDG has to run after that, because it reads the
' matrix left behind. Records sit in the second dimension of MatKeynote because ReDim Preserve can
' only resize the last dimension of an array.
Imports System.Windows.Forms

Public Class frmKeynote_Legge
    ''' <summary>
    ''' The matrix is sized to record indexes 0..999 before reading, and it grows by this amount
    ''' whenever more accepted lines are read.
    ''' </summary>
    Dim MaxRow As Integer = 999
    ''' <summary>
    ''' Path chosen in the open dialog; it stays Nothing when the dialog is cancelled, and then
    ''' nothing is read.
    ''' </summary>
    Dim DatiRevitTxt As String = Nothing
    ''' <summary>
    ''' The first index is the field (0 to 3) and the second is the record; after LeggiKeynoteTxt
    ''' the upper record bound equals the record count, so the slot at that index holds no data.
    ''' </summary>
    Private MatKeynote(,) As String

    Private Sub frmKeynote_Legge_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '
        Dim openFileDialog1 As OpenFileDialog = New OpenFileDialog()

        'open the file dialog
        openFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        openFileDialog1.Title = "Apri Progetto Revit"
        'filtro dei file da visualizzare
        openFileDialog1.Filter = "File Dati (*.txt)|*.txt|Tutti i file (*.*)|*.*"
        '
        If openFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            'nome file 
            DatiRevitTxt = openFileDialog1.FileName
        End If

        '
        TLPKeynote.Dock = DockStyle.Fill
        ' Reading and grid filling happen only when a file was chosen; otherwise the grid gets no
        ' columns at all.
        If DatiRevitTxt IsNot Nothing Then
            Legge_Keynote()
            RiempiDG()
        End If

    End Sub
    ''' <summary>
    ''' Parses the fixed keynote file in the AppPath folder into MatKeynote with the same field
    ''' rules as LeggiKeynoteTxt, and shows an error box instead when EsisteFile reports the file
    ''' missing.
    ''' </summary>
    Private Sub LeggiKeynoteCompletoTxt()
        Dim NomeKeynoteTxt As String = AppPath & "\" & "RevitKeynotes_UNI8290_Completo.TXT"
        ReDim MatKeynote(3, MaxRow)

        If (EsisteFile(NomeKeynoteTxt)) Then
            'Libero canale di comunicazione
            Dim inputFile As Int32 = FreeFile()
            'Apre file dati
            FileOpen(inputFile, NomeKeynoteTxt, OpenMode.Input)
            Dim stringa As String
            Dim intRec As Integer = 0
            Dim Indice As Integer

            'Leggo file riga per riga fino a fine file testo
            Do While Not EOF(inputFile)
                'Leggo una riga del file
                stringa = LineInput(inputFile)
                'Cerchiamo il delimitatore
                If InStr(stringa, "|") > 0 Then
                    ' Fields 0 to 2 are cut at the first tab of the current remainder; for "A" tab
                    ' "B"..., InStr finds the tab at 2, so MyLeft gets 1 character for the field
                    ' and MyRight gets Len minus 2 for what is left.
                    For Indice = 0 To 3 'Cerchiamo il delimitatore
                        ' The pipe test runs again on the shrinking remainder, so once the text
                        ' holding the pipe has been cut away, the later fields of that record stay
                        ' Nothing.
                        If InStr(stringa, "|") > 0 Then
                            If Indice <> 3 Then
                                MatKeynote(Indice, intRec) = Trim(MyLeft(stringa, InStr(stringa, vbTab) - 1))
                                stringa = Trim(MyRight(stringa, Len(stringa) - InStr(stringa, vbTab)))
                            Else
                                ' Field 3 takes the rest of the line, with MyLeft given the
                                ' remainder's length minus one.
                                MatKeynote(Indice, intRec) = Trim(MyLeft(stringa, Len(stringa) - 1))
                            End If
                        End If
                    Next
                    intRec = intRec + 1
                End If
                stringa = Nothing
            Loop
            'Chiudo file import
            FileClose(inputFile)
            ' Sets the record bound to intRec, which leaves index intRec as an empty slot after
            ' the last record.
            ReDim Preserve MatKeynote(3, intRec)
        Else
            MsgBox("Il file non è presente nella directory del programma!", vbCritical)
        End If
    End Sub
    Private Function LeggiKeynoteTxt() As Integer
        '
        ReDim MatKeynote(3, MaxRow)
        'Libero canale di comunicazione
        Dim inputFile As Int32 = FreeFile()
        'Apre file dati
        FileOpen(inputFile, DatiRevitTxt, OpenMode.Input)
        Dim stringa As String
        Dim intRec As Integer = 0
        Dim Indice As Integer
        ' Finally releases the file number from FreeFile even when a read or a parse step throws.
        Try

        'Leggo file riga per riga fino a fine file testo
        Do While Not EOF(inputFile)
            'Leggo una riga del file
            stringa = LineInput(inputFile)
            'Cerchiamo il delimitatore
            If InStr(stringa, "|") > 0 Then
                ' The matrix grows by MaxRow once the next record would fall past the current
                ' bound: at record 1000, with a bound of 999, the new bound becomes 1999.
                If intRec > UBound(MatKeynote, 2) Then ReDim Preserve MatKeynote(3, intRec + MaxRow)
                For Indice = 0 To 3 'Cerchiamo il delimitatore
                    If InStr(stringa, "|") > 0 Then
                        If Indice <> 3 Then
                            MatKeynote(Indice, intRec) = Trim(MyLeft(stringa, InStr(stringa, vbTab) - 1))
                            stringa = Trim(MyRight(stringa, Len(stringa) - InStr(stringa, vbTab)))
                        Else
                            MatKeynote(Indice, intRec) = Trim(MyLeft(stringa, Len(stringa) - 1))
                        End If
                    End If
                Next
                intRec = intRec + 1
            End If
            stringa = Nothing
        Loop
        Finally
        'Chiudo file import
        FileClose(inputFile)
        End Try
        ' Shrinks the record bound to the count; index intRec stays as one empty record, and
        ' Legge_Keynote and RiempiDG use it as their end.
        ReDim Preserve MatKeynote(3, intRec)
        ' Returns the number of accepted lines, which is one more than the index of the last
        ' filled record.
        LeggiKeynoteTxt = intRec
    End Function
    ''' <summary>
    ''' Walks field 3 of every record. When it holds pipe-separated parts, each pass puts the text
    ''' before the first dot of the current value into NomeTxt, then drops everything up to and
    ''' including the first pipe, and stops after the last part.
    ''' </summary>
    Private Sub Legge_Keynote()
        Dim riga As Integer = 0
        Dim TestoCella As String = Nothing, NomeTxt As String
        ' iRow is the record count, so the loop also visits the empty slot at that index, which
        ' the final ReDim Preserve in LeggiKeynoteTxt keeps in range.
        Dim iRow As Integer = LeggiKeynoteTxt()
        '
        For riga = 0 To iRow
            '
            TestoCella = MatKeynote(3, riga)
            'Trattiamo solo le celle che contengono stringhe
            If TestoCella <> Nothing Then
                If InStr(TestoCella, "|") > 0 Then
                    Do While TestoCella <> Nothing
                        'Cerchiamo il delimitatore
                        NomeTxt = MyLeft(TestoCella, InStr(TestoCella, ".") - 1)
                        '
                        If InStr(TestoCella, "|") > 0 Then
                            TestoCella = Trim(MyRight(TestoCella, Len(TestoCella) - InStr(TestoCella, "|")))
                        Else
                            TestoCella = Nothing
                        End If
                    Loop

                Else
                    NomeTxt = MyLeft(TestoCella, InStr(TestoCella, ".") - 1)
                End If
            End If
        Next riga
    End Sub
    ''' <summary>
    ''' Creates three text columns, then copies each record into a grid row in the order field 1,
    ''' field 0, field 3; field 2 is not shown.
    ''' </summary>
    Private Sub RiempiDG()
        Dim NomeColonna(2) As String
        Dim intestazione(2) As String
        Dim indice As Integer
        Dim iRow As Integer

        NomeColonna(0) = "Column1"
        NomeColonna(1) = "Column2"
        NomeColonna(2) = "Column3"

        intestazione(0) = "Descrizione Keynote"
        intestazione(1) = "Codice Keynote"
        intestazione(2) = "Scheda MaintPro"

        Try
            For indice = 1 To 3
                Dim newCol As New DataGridViewTextBoxColumn
                With newCol
                    .HeaderText = intestazione(indice - 1)
                    .Name = NomeColonna(indice - 1)
                    ' The code column (Column2) sizes itself to its header, and the other two
                    ' share the remaining width.
                    If indice = 2 Then
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader 'fissa la sua larghezza in base all'intestazione della colonna
                    Else
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    End If
                End With
                DGKeynote.Columns.Add(newCol)

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        DGKeynote.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGKeynote.Columns("Column2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Dim riga(2) As String
        '
        Try
            iRow = 0
            ' Stops at the first record whose field 0 is Nothing or empty; at the latest this is
            ' the trailing empty slot, but a blank field 0 earlier in the file ends the listing at
            ' that point.
            Do While MatKeynote(0, iRow) <> Nothing
                If MatKeynote(0, iRow) IsNot Nothing Then
                    riga(0) = MatKeynote(1, iRow)
                    riga(1) = MatKeynote(0, iRow)
                    riga(2) = MatKeynote(3, iRow)
                    DGKeynote.Rows.Add(riga)

                End If
                iRow = iRow + 1
            Loop

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub DGKeynote_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DGKeynote.CellPainting
    End Sub
End Class
