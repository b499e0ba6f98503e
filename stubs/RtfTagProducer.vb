' Stand-in for the maker's DLLRTF1.RtfTagProducer (COM, ProgID "DLLRTF1.RtfTagProducer"), the RTF template
' engine every print rests on. It can't be had here: this replacement does the same work on the RTF text.
'
' Tags: text between two '#' in the document, a name and at least one "/" part, no spaces, e.g.
' #STAMPA_TEMP/NOMESUBSISTEMA#, #TABELLA/D/STAMPA_TEMP#, #IMMAGINE/STAMPA_TEMP/IMMAGINE#.
' A dynamic table is an RTF table (consecutive \trowd ... \row rows) that holds a #TABELLA/D/...# tag: its
' rows are the model rows, numbered from 1; its other tags are read row by row, not with the document's.
' Values come from the print code already in RTF form (SostituisciCR: \par, \'xx, \{ \}), so \ { } pass as they
' are; line breaks still left become \par and characters beyond ASCII become \'xx or \uN? escapes.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Namespace DLLRTF1

    <ProgId("DLLRTF1.RtfTagProducer")>
    Public Class RtfTagProducer

        Private Shared ReadOnly RegTag As New Regex("#[A-Za-z_][A-Za-z0-9_.=>-]*(?:/[A-Za-z0-9_.=>-]*)+#")
        Private Shared ReadOnly Latino As Encoding = Encoding.GetEncoding("iso-8859-1")
        Private Const Segno As String = ChrW(0) & "TABELLA" & ChrW(0)

        Private Testo As String
        Private FileUscita As String
        Private TagsDocumento As New List(Of String)

        ' Dynamic table opened by ApriTabellaTag: it is cut out of Testo and Segno stands in its place.
        Private TagTabella As String
        Private TestoTabella As String
        Private RigheModello As New List(Of String)
        Private RigheScritte As New StringBuilder
        Private RigaCorrente As String
        Private TagsRiga As New List(Of String)

        Private TagsFissa As Integer

        ''' <summary>Reads the RTF file Origine; ChiudiFile writes it to Destinazione. False if it is no RTF file.</summary>
        Public Function NuovoFileXML(ByVal Origine As String, ByVal Destinazione As String) As Boolean
            If Not File.Exists(Origine) Then Return False
            Testo = Latino.GetString(File.ReadAllBytes(Origine))
            If Not Testo.StartsWith("{\rtf") Then Return False
            FileUscita = Destinazione
            TagTabella = Nothing
            Return True
        End Function

        ''' <summary>Writes the document (a table left open goes back as it was). Returns 0.</summary>
        Public Function ChiudiFile(ByVal Salva As Boolean) As Integer
            If TagTabella IsNot Nothing Then Testo = Testo.Replace(Segno, TestoTabella) : TagTabella = Nothing
            If Salva Then File.WriteAllBytes(FileUscita, Latino.GetBytes(Testo))
            Return 0
        End Function

        ''' <summary>Lists the document's tags in order (those inside dynamic tables only by their #TABELLA/D tag).</summary>
        Public Function TrovaTagsCancellettoCancelletto() As Long
            Dim Modelli = TabelleModello()
            TagsDocumento.Clear()
            For Each m As Match In RegTag.Matches(Testo)
                If Not DentroA(Modelli, m.Index) OrElse TipoTabella(m.Value) = "D" Then TagsDocumento.Add(m.Value)
            Next
            Return TagsDocumento.Count
        End Function

        Public Function TagCancellettoCancelletto(ByVal Indice As Long) As String
            If Indice < 1 Or Indice > TagsDocumento.Count Then Return ""
            Return TagsDocumento(CInt(Indice) - 1)
        End Function

        ''' <summary>Replaces the first occurrence of the tag outside the dynamic tables.</summary>
        Public Sub SostituisciStrTag(ByVal Tag As String, ByVal Valore As String)
            SostituisciNelDocumento(Tag, Codifica(Valore))
        End Sub

        ''' <summary>Opens the dynamic table holding the tag and returns its number of model rows (0 if none).</summary>
        Public Function ApriTabellaTag(ByVal Tag As String) As Long
            If TagTabella IsNot Nothing Then
                If TagTabella = Tag Then Return RigheModello.Count
                Testo = Testo.Replace(Segno, TestoTabella) : TagTabella = Nothing
            End If
            Dim pos As Integer = Testo.IndexOf(Tag, StringComparison.Ordinal)
            Do While pos >= 0
                For Each t In Tabelle()
                    If pos >= t(0) And pos < t(1) Then
                        TestoTabella = Testo.Substring(t(0), t(1) - t(0))
                        RigheModello.Clear()
                        For Each r In Righe(TestoTabella)
                            RigheModello.Add(TestoTabella.Substring(r(0), r(1) - r(0)).Replace(Tag, ""))
                        Next
                        Testo = Testo.Substring(0, t(0)) & Segno & Testo.Substring(t(1))
                        TagTabella = Tag
                        RigheScritte.Clear()
                        RigaCorrente = Nothing
                        TagsRiga.Clear()
                        Return RigheModello.Count
                    End If
                Next
                pos = Testo.IndexOf(Tag, pos + 1, StringComparison.Ordinal)
            Loop
            SostituisciNelDocumento(Tag, "")
            Return 0
        End Function

        ''' <summary>Makes a fresh copy of model row Riga (1-based) the current row.</summary>
        Public Sub TipoRigaTabellaCorrente(ByVal Riga As Long)
            TagsRiga.Clear()
            RigaCorrente = Nothing
            If TagTabella Is Nothing Or Riga < 1 Or Riga > RigheModello.Count Then Exit Sub
            RigaCorrente = RigheModello(CInt(Riga) - 1)
            For Each m As Match In RegTag.Matches(RigaCorrente)
                TagsRiga.Add(m.Value)
            Next
        End Sub

        Public Function NumeroTagsCancCancRigaCorrenteTabella() As Long
            Return TagsRiga.Count
        End Function

        Public Function TagCancCancRigaCorrenteTabella(ByVal Indice As Long) As String
            If Indice < 1 Or Indice > TagsRiga.Count Then Return ""
            Return TagsRiga(CInt(Indice) - 1)
        End Function

        Public Sub SostituisciStrTagRigaCorrenteTabella(ByVal Tag As String, ByVal Valore As String)
            SostituisciNellaRiga(Tag, Codifica(Valore))
        End Sub

        ''' <summary>Appends the current row, as filled, to the rows the table will hold.</summary>
        Public Sub SalvaRigaTabellaCorrente()
            If RigaCorrente IsNot Nothing Then RigheScritte.Append(RigaCorrente)
        End Sub

        ''' <summary>Puts the appended rows in place of the model table and closes it.</summary>
        Public Sub SalvaTabellaCorrente()
            If TagTabella Is Nothing Then Exit Sub
            Testo = Testo.Replace(Segno, RigheScritte.ToString)
            TagTabella = Nothing
        End Sub

        ''' <summary>Removes the model table from the document and closes it.</summary>
        Public Sub EliminaChiudiTabella()
            If TagTabella Is Nothing Then Exit Sub
            Testo = Testo.Replace(Segno, "")
            TagTabella = Nothing
        End Sub

        ''' <summary>A fixed table keeps its rows; its tags are the document's. Only the #TABELLA/F tag goes.</summary>
        Public Sub ApriTabellaFissa(ByVal Tag As String)
            TagsFissa = 0
            Dim pos As Integer = Testo.IndexOf(Tag, StringComparison.Ordinal)
            If pos < 0 Then Exit Sub
            For Each t In Tabelle()
                If pos >= t(0) And pos < t(1) Then TagsFissa = RegTag.Matches(Testo.Substring(t(0), t(1) - t(0))).Count - 1
            Next
            SostituisciNelDocumento(Tag, "")
        End Sub

        Public Function NumeroTagsTabellaFissa() As Long
            Return TagsFissa
        End Function

        ''' <summary>The value followed by an index entry (XE field) for Voce.</summary>
        Public Function FormattaComeVoceIndice(ByVal Valore As String, ByVal Voce As String) As String
            If Valore = "" Then Return ""
            Voce = Replace(Replace(Voce, "\par ", " "), """", "'")
            Return Valore & "{\field{\*\fldinst XE """ & Voce & """}{\fldrslt }}"
        End Function

        Public Sub SostituisciTag_Metafile_ClipB(ByVal Tag As String, ByVal Larghezza As Integer, ByVal Altezza As Integer)
            SostituisciNelDocumento(Tag, ImmagineAppunti(Larghezza, Altezza))
        End Sub

        Public Sub SostituisciTagRigaCorrente_Metafile_ClipB(ByVal Tag As String, ByVal Larghezza As Integer, ByVal Altezza As Integer)
            SostituisciNellaRiga(Tag, ImmagineAppunti(Larghezza, Altezza))
        End Sub

        Public Sub SostituisciTagTabFissa_Metafile_ClipB(ByVal Tag As String, ByVal Larghezza As Integer, ByVal Altezza As Integer)
            SostituisciNelDocumento(Tag, ImmagineAppunti(Larghezza, Altezza))
        End Sub

        ' The clipboard's image as an RTF \pict; "" when the clipboard holds none. Mono's X11 clipboard gives
        ' no image back (GetImage is Nothing): the image the program put there is taken from Mono's own store.
        Private Function ImmagineAppunti(ByVal Larghezza As Integer, ByVal Altezza As Integer) As String
            Try
                If Not Clipboard.ContainsImage() Then Return ""
                Using img As Image = If(Clipboard.GetImage(), GetType(Clipboard).Assembly.GetType("System.Windows.Forms.XplatUIX11").
                        GetField("Clipboard", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing).GetImage().Clone())
                    Return Pict(img, Larghezza, Altezza)
                End Using
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ' The image as a PNG \pict, Larghezza x Altezza twips (15 twips a pixel when either is 0).
        Private Shared Function Pict(ByVal img As Image, ByVal Larghezza As Integer, ByVal Altezza As Integer) As String
            If Larghezza <= 0 Or Altezza <= 0 Then Larghezza = img.Width * 15 : Altezza = img.Height * 15
            Dim sb As New StringBuilder("{\pict\pngblip\picw" & img.Width & "\pich" & img.Height &
                                        "\picwgoal" & Larghezza & "\pichgoal" & Altezza & " ")
            Using ms As New MemoryStream
                img.Save(ms, Imaging.ImageFormat.Png)
                For Each b As Byte In ms.ToArray()
                    sb.Append(b.ToString("x2"))
                Next
            End Using
            Return sb.Append("}").ToString
        End Function

        Private Sub SostituisciNellaRiga(ByVal Tag As String, ByVal Rtf As String)
            If RigaCorrente Is Nothing Then Exit Sub
            Dim pos As Integer = RigaCorrente.IndexOf(Tag, StringComparison.Ordinal)
            If pos >= 0 Then RigaCorrente = RigaCorrente.Substring(0, pos) & Rtf & RigaCorrente.Substring(pos + Tag.Length)
        End Sub

        Private Sub SostituisciNelDocumento(ByVal Tag As String, ByVal Rtf As String)
            Dim Modelli = TabelleModello()
            Dim pos As Integer = Testo.IndexOf(Tag, StringComparison.Ordinal)
            Do While pos >= 0 AndAlso DentroA(Modelli, pos)
                pos = Testo.IndexOf(Tag, pos + 1, StringComparison.Ordinal)
            Loop
            If pos >= 0 Then Testo = Testo.Substring(0, pos) & Rtf & Testo.Substring(pos + Tag.Length)
        End Sub

        ' Line breaks become \par, tabs \tab, characters beyond ASCII \'xx (Latin-1) or \uN?.
        Private Shared Function Codifica(ByVal Valore As String) As String
            If Valore Is Nothing Then Return ""
            Dim sb As New StringBuilder
            Dim Valori = Valore.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
            For Each c As Char In Valori
                Dim n As Integer = AscW(c)
                If c = vbLf Then
                    sb.Append("\par ")
                ElseIf c = vbTab Then
                    sb.Append("\tab ")
                ElseIf n >= 160 And n <= 255 Then
                    sb.Append("\'" & n.ToString("x2"))
                ElseIf n > 127 Or n < 0 Then
                    sb.Append("\u" & CShort(If(n > 32767, n - 65536, n)) & "?")
                Else
                    sb.Append(c)
                End If
            Next
            Return sb.ToString
        End Function

        ' "D" or "F" for a #TABELLA/x/...# tag, "" for any other.
        Private Shared Function TipoTabella(ByVal Tag As String) As String
            Dim s As String = UCase(Tag)
            If Not s.StartsWith("#TABELLA/") Then Return ""
            Return s.Substring(9).Split("/"c, "#"c)(0)
        End Function

        Private Shared Function DentroA(ByVal Campi As List(Of Integer()), ByVal pos As Integer) As Boolean
            Return Campi.Any(Function(t) pos >= t(0) And pos < t(1))
        End Function

        ' Start and end of each table of the document that holds a #TABELLA/D tag.
        Private Function TabelleModello() As List(Of Integer())
            Return Tabelle().Where(Function(t) RegTag.Matches(Testo.Substring(t(0), t(1) - t(0))).Cast(Of Match).Any(Function(m) TipoTabella(m.Value) = "D")).ToList
        End Function

        ' Start and end of each table: rows with nothing but blanks (or "}{" between rows in groups of their own) between them.
        Private Function Tabelle() As List(Of Integer())
            Dim Risultato As New List(Of Integer())
            For Each r In Righe(Testo)
                If Risultato.Count > 0 AndAlso Regex.IsMatch(Testo.Substring(Risultato.Last()(1), r(0) - Risultato.Last()(1)), "^\s*(\}\s*\{\s*)*$") Then
                    Risultato.Last()(1) = r(1)
                Else
                    Risultato.Add(New Integer() {r(0), r(1)})
                End If
            Next
            Return Risultato
        End Function

        ' Start and end of each row: from \trowd to \row and its space, with the "}" that closes a group opened in the row.
        Private Shared Function Righe(ByVal s As String) As List(Of Integer())
            Dim Risultato As New List(Of Integer())
            Dim i As Integer = s.IndexOf("\trowd", StringComparison.Ordinal)
            Do While i >= 0
                Dim j As Integer = s.IndexOf("\row", i + 6, StringComparison.Ordinal)
                Do While j >= 0 AndAlso j + 4 < s.Length AndAlso Char.IsLetter(s(j + 4))
                    j = s.IndexOf("\row", j + 4, StringComparison.Ordinal)
                Loop
                If j < 0 Then Exit Do
                Dim fine As Integer = j + 4
                If fine < s.Length AndAlso s(fine) = " "c Then fine += 1
                Dim aperte As Integer = Regex.Matches(s.Substring(i, fine - i), "(?<!\\)\{").Count - Regex.Matches(s.Substring(i, fine - i), "(?<!\\)\}").Count
                Do While aperte > 0 AndAlso fine < s.Length AndAlso s(fine) = "}"c
                    fine += 1 : aperte -= 1
                Loop
                Risultato.Add(New Integer() {i, fine})
                i = s.IndexOf("\trowd", fine, StringComparison.Ordinal)
            Loop
            Return Risultato
        End Function

    End Class

End Namespace
