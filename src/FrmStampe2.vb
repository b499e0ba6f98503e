' Builds the RTF content and handles the label and checkbox behaviour of the print form.
' SostituisciCR escapes plain text so it can be placed inside RTF. Estrae_DVT reads the field name
' from a table row descriptor. Immagine takes an image either from a file path or from a field
' value written to a temporary file, scales it with FattoreScala and inserts it in place of a tag
' through the clipboard. The remaining handlers open the generated RTF files, keep the unico,
' preview and PDF options consistent, and show the path of each file as a tooltip.
#Region "Imports"

Imports System.IO
Imports System.Drawing.Printing

Imports DLLRTF1
#End Region

Partial Public Class frmStampe
    Inherits Form

#Region "Dichiarazioni"
#Region "Dichiarazioni 2017 "
    ''' <summary>
    ''' A single ToolTip is shared by every label hover handler, so each handler resets its delays
    ''' before assigning its own text.
    ''' </summary>
    Private ReadOnly Tip_etichette As New ToolTip()

#End Region
#End Region

#Region "Controlli"

#End Region

#Region "Controllo Caratteri Speciali"
    ''' <summary>
    ''' Converts raw text into RTF-safe text. The order of the replacements matters. Backslashes
    ''' become "/" before any escape is added, so the later "\par", "\'xx" and "\{" sequences are
    ''' not altered. Chr(1) is first turned into CRLF and then into "\par ". For example, "a\b{c}"
    ''' becomes "a/b\{c\}".
    ''' </summary>
    Public Function SostituisciCR(A As String) As String
        Dim NuovoCR As String = vbCrLf
        A = Replace(A, Chr(1), NuovoCR)
        A = Replace(A, Chr(2), Space(8))
        A = Replace(A, "|", "")
        A = Replace(A, "\", "/")
        A = Replace(A, NuovoCR, "\par ")
        ' Accented letters become RTF hex escapes holding their Windows-1252 code, for example "à"
        ' becomes "\'e0".
        A = Replace(A, "à", "\'e0")
        A = Replace(A, "ò", "\'f2")
        A = Replace(A, "ù", "\'f9")
        A = Replace(A, "§", "\'a7")
        A = Replace(A, "è", "\'e8")
        A = Replace(A, "é", "\'e9")
        A = Replace(A, "£", "\'a3")
        A = Replace(A, "{", "\{")
        A = Replace(A, "}", "\}")
        SostituisciCR = A
    End Function
#End Region

    ''' <summary>
    ''' Returns the field-name part of a table row descriptor. Because Stringa is ByRef, the
    ''' caller's variable is also replaced with the trimmed, uppercased name. A row without "=" is
    ''' returned unchanged.
    ''' </summary>
    Private Function Estrae_DVT(ByRef Stringa As String) As String

        'Estra la dimensione verticale o trasversale da una riga della tabella
        Dim strTemp As String
        Dim DVT As Integer

        If InStr(Stringa, "=") = 0 Then
            Estrae_DVT = Stringa
            Exit Function
        End If
        ' Both pieces are taken from the original text, so strTemp must be read before Stringa is
        ' overwritten on the next line.
        strTemp = Trim(UCase(Estrae_Stringa(Stringa, "=", "")))
        Stringa = UCase(Trim(Estrae_Stringa(Stringa, "", "=")))
        If InStr(Stringa, ">") > 0 Then Stringa = Replace(Stringa, ">", "") 'Elimina l'indicazione che è un campo PRIMARIO della tabella


        'Se è necessario modificare le dimensioni di una IMMAGINE
        If Val(strTemp) > 0 Then
            DVT = Val(strTemp)
        ElseIf InStr(strTemp, "V") > 0 Then    'Variabile
            If InStr(UCase(strTemp), "L") > 0 Then    'Lunghezza
            End If

        ElseIf MyLeft(strTemp, 1) = "R" Then    'Variabile
            If InStr(strTemp, "{") > 0 Then
                ' This pauses execution only when a debugger is attached, and has no effect
                ' otherwise.
                If Debugger.IsAttached Then Debugger.Break()
            End If
            If InStr(strTemp, ">") > 0 Then strTemp = Replace(strTemp, ">", "") 'Elimina l'indicazione che è un campo PRIMARIO della tabella
            DVT = Val(Mid(strTemp, 2))
        End If

        Estrae_DVT = Stringa

    End Function


    ''' <summary>
    ''' Returns Nothing for a null array, and also when decoding throws, because that error is
    ''' swallowed.
    ''' </summary>
    Private Function GetImageFromByteArray(ByVal picData() As Byte) As Drawing.Image

        If picData Is Nothing Then
            Return Nothing
        End If
        ' When the data starts with bytes 21 and 28, the first 78 bytes are skipped before
        ' decoding. Otherwise decoding starts at byte 0.
        Dim offSet As Integer = IIf(picData(0) = 21 AndAlso picData(1) = 28, 78, 0)
        Dim imageTmp As Drawing.Image = Nothing
        Try
            imageTmp = System.Drawing.Image.FromStream(New MemoryStream(picData, offSet, (picData.Length - offSet)))
        Catch
        End Try

        Return (imageTmp)

    End Function


    ''' <summary>
    ''' Replaces the image tag Tag1 with a picture. Errors jump to Errore_Immagine, where Resume
    ''' Next continues with the statement after the failing one, so a failure does not end the whole
    ''' print run.
    ''' </summary>
    Private Sub Immagine(ByRef Tag1 As Object, ByRef Tabella As Object, ByRef CAMPO As Object, ByRef ValueCampo As Object, ByRef Contesto As Object, ByRef ns As Object)

        Dim TempFile As String
        Dim Estrazione As Integer
        Dim Errore As Integer
        Dim WidthI As Long
        Dim HeightI As Long

        On Error GoTo Errore_Immagine

        TempFile = TempFileImmagine()

        If Errore <> 0 Then
            OggettoRTFTag.SostituisciStrTagRigaCorrenteTabella(Tag1, "")
            Exit Sub
        End If

        'Controllo se è tornato un percorso oppure il binario
        If Tabella <> "" And CAMPO = "" Then
            CAMPO = Replace$(Tabella, "\\", "\")
            CAMPO = Replace$(CAMPO, "DATI$", MyPath)
            CAMPO = Replace$(CAMPO, "PROG$", AppPath)
        Else
            ' This loop runs exactly once. It writes ValueCampo as a string to the temporary file,
            ' and that file then becomes the image source.
            For Estrazione = 1 To 1
                Dim nf As Short = CShort(FreeFile())
                FileOpen(nf, TempFile, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
                Dim sa As String = "" & ValueCampo
                FilePut(nf, sa)
                sa = ""
                FileClose(nf)
                nf = Nothing
                CAMPO = TempFile
            Next
        End If

        ' A missing or zero-length file leaves the tag replaced with an empty string instead of a
        ' picture.
        If EsisteFile(CAMPO) And FileLen(CAMPO) > 0 Then
            Dim myBitmap As Drawing.Bitmap
            myBitmap = Drawing.Bitmap.FromFile(CAMPO)

            Clipboard.Clear()
            Clipboard.SetImage(myBitmap)
            ' WidthI and HeightI are still 0 here, so FattoreScala applies the bitmap's natural
            ' size times 15.
            FattoreScala(myBitmap, WidthI, HeightI)

            'Sostituisce il tag con la bitmap contenuta nella
            'clipboard mantenendo le dimensioni trovate
            Select Case Contesto
                Case "TABELLA"
                    OggettoRTFTag.SostituisciTagRigaCorrente_Metafile_ClipB(CStr(Tag1), CInt(WidthI), CInt(HeightI))
                Case "TABELLA FISSA"
                    OggettoRTFTag.SostituisciTagTabFissa_Metafile_ClipB(CStr(Tag1), CInt(WidthI), CInt(HeightI))
                Case "CELLA"
                    OggettoRTFTag.SostituisciTag_Metafile_ClipB(CStr(Tag1), CInt(WidthI), CInt(HeightI))
            End Select
            myBitmap.Dispose()

        Else
            OggettoRTFTag.SostituisciStrTagRigaCorrenteTabella(CStr(Tag1), "")
        End If

        Clipboard.Clear()
        Exit Sub
Errore_Immagine:
        Dim NumeroErrore As Integer = Err.Number
        Resume Next
    End Sub

    ''' <summary>
    ''' Computes the output size. With no requested size, the bitmap's pixel size is multiplied by
    ''' 15, so a 200x100 bitmap gives 3000x1500. Otherwise the factor is the smaller of the two
    ''' requested/actual ratios.
    ''' </summary>
    Private Sub FattoreScala(ByRef FSBitmap As Object, ByRef WidthI As Object, ByRef HeightI As Object)

        Dim Fattore As Double
        'Fattore di scala della Bitmap
        If WidthI = 0 Or HeightI = 0 Then
            WidthI = FSBitmap.Width * 15
            HeightI = FSBitmap.Height * 15
        Else
            Fattore = WidthI / FSBitmap.Width
            If HeightI / FSBitmap.Height < Fattore Then
                Fattore = HeightI / FSBitmap.Height
            End If
            ' A factor above 1 enlarges the bitmap while keeping its aspect ratio. For a 100x50
            ' bitmap with a 400x400 request, the factor is min(4,8)=4, giving 400x200. Otherwise
            ' the requested sizes themselves are multiplied by the factor.
            If Fattore > 1 Then
                WidthI = FSBitmap.Width * Fattore
                HeightI = FSBitmap.Height * Fattore
            Else
                WidthI = WidthI * Fattore
                HeightI = HeightI * Fattore
            End If
        End If

    End Sub


#Region "Etichette"
    Private Sub Lab_gen_Click(sender As Object, e As EventArgs) Handles Lab_gen.Click
        Apri_WordProcessor(nome_gen)
    End Sub

    Private Sub Lab_Costi_Click(sender As Object, e As EventArgs) Handles Lab_Costi.Click
        Apri_WordProcessor(nome_cost)
    End Sub

    Private Sub Lab_si_Click(sender As Object, e As EventArgs) Handles Lab_si.Click
        Apri_WordProcessor(nome_sint)
    End Sub

    Private Sub Lab_sc_Click(sender As Object, e As EventArgs) Handles Lab_sc.Click
        Apri_WordProcessor(nome_scon)
    End Sub

    Private Sub Lab_sp_Click(sender As Object, e As EventArgs) Handles Lab_sp.Click
        Apri_WordProcessor(nome_spre)
    End Sub

    Private Sub Lab_mm_Click(sender As Object, e As EventArgs) Handles Lab_mm.Click
        Apri_WordProcessor(nome_man)
    End Sub

    Private Sub Lab_InStampa_Click(sender As Object, e As EventArgs) Handles Lab_InStampa.Click
        ' The combined file MyPath & Opera_Stampa & "_tot.RTF" is opened only when the unico
        ' option is checked.
        If Check_unico.Checked = True Then
            Apri_WordProcessor(MyPath & Opera_Stampa & "_tot.RTF")
        End If
    End Sub
#End Region

#Region "Check"
    ''' <summary>
    ''' Turning unico off also clears preview and PDF, because both options depend on it.
    ''' </summary>
    Private Sub Check_unico_CheckedChanged(sender As Object, e As EventArgs) Handles Check_unico.CheckedChanged
        If Check_unico.Checked = False Then
            Check_pdf.Checked = False
            Check_preview.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Preview and PDF exclude each other, and each one forces unico on. Setting Check_pdf here
    ''' triggers its handler. That handler keeps unico checked because preview is already on.
    ''' </summary>
    Private Sub Check_preview_CheckedChanged(sender As Object, e As EventArgs) Handles Check_preview.CheckedChanged
        If Check_preview.Checked = True Then
            Check_unico.Checked = True
            Check_pdf.Checked = False
        Else
            ' Unico is cleared only when neither output option remains checked.
            If Not Check_pdf.Checked Then Check_unico.Checked = False
        End If
    End Sub

    Private Sub Check_pdf_CheckedChanged(sender As Object, e As EventArgs) Handles Check_pdf.CheckedChanged
        If Check_pdf.Checked = True Then
            Check_unico.Checked = True
            Check_preview.Checked = False
        Else
            If Not Check_preview.Checked Then Check_unico.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Any change to Ck_gen blanks Lab_gen's caption.
    ''' </summary>
    Private Sub Ck_gen_CheckedChanged(sender As Object, e As EventArgs) Handles Ck_gen.CheckedChanged
        Lab_gen.Text = Nothing
    End Sub

#End Region

    Private Sub Lab_mu_Click(sender As Object, e As EventArgs) Handles Lab_mu.Click
        Apri_WordProcessor(nome_uso)
    End Sub

#Region "Tooltip"
    Private Sub Lab_gen_MouseHover(sender As Object, e As EventArgs) Handles Lab_gen.MouseHover
        ' The same shared ToolTip is reconfigured on every hover. The label's tooltip text is
        ' assigned each time, so it reflects the current file name.
        Dim Tip_test As ToolTip = Tip_etichette
        Tip_test.AutoPopDelay = 5000
        Tip_test.InitialDelay = 500
        Tip_test.ReshowDelay = 0
        Tip_test.UseAnimation = False
        Tip_test.ShowAlways = True
        Tip_test.SetToolTip(Lab_gen, "Apri: " & nome_gen)
    End Sub

    Private Sub Lab_Costi_MouseHover(sender As Object, e As EventArgs) Handles Lab_Costi.MouseHover
        Dim Tip_test As ToolTip = Tip_etichette
        Tip_test.AutoPopDelay = 5000
        Tip_test.InitialDelay = 500
        Tip_test.ReshowDelay = 0
        Tip_test.UseAnimation = False
        Tip_test.ShowAlways = True
        Tip_test.SetToolTip(Lab_Costi, "Apri: " & nome_cost)
    End Sub

    Private Sub Lab_si_MouseHover(sender As Object, e As EventArgs) Handles Lab_si.MouseHover
        Dim Tip_test As ToolTip = Tip_etichette
        Tip_test.AutoPopDelay = 5000
        Tip_test.InitialDelay = 500
        Tip_test.ReshowDelay = 0
        Tip_test.UseAnimation = False
        Tip_test.ShowAlways = True
        Tip_test.SetToolTip(Lab_si, "Apri: " & nome_sint)
    End Sub

    Private Sub Lab_sc_MouseHover(sender As Object, e As EventArgs) Handles Lab_sc.MouseHover
        Dim Tip_test As ToolTip = Tip_etichette
        Tip_test.AutoPopDelay = 5000
        Tip_test.InitialDelay = 500
        Tip_test.ReshowDelay = 0
        Tip_test.UseAnimation = False
        Tip_test.ShowAlways = True
        Tip_test.SetToolTip(Lab_sc, "Apri: " & nome_scon)
    End Sub

    Private Sub Lab_sp_MouseHover(sender As Object, e As EventArgs) Handles Lab_sp.MouseHover
        Dim Tip_test As ToolTip = Tip_etichette
        Tip_test.AutoPopDelay = 5000
        Tip_test.InitialDelay = 500
        Tip_test.ReshowDelay = 0
        Tip_test.UseAnimation = False
        Tip_test.ShowAlways = True
        Tip_test.SetToolTip(Lab_sp, "Apri: " & nome_spre)
    End Sub

    Private Sub Lab_mm_MouseHover(sender As Object, e As EventArgs) Handles Lab_mm.MouseHover
        Dim Tip_test As ToolTip = Tip_etichette
        Tip_test.AutoPopDelay = 5000
        Tip_test.InitialDelay = 500
        Tip_test.ReshowDelay = 0
        Tip_test.UseAnimation = False
        Tip_test.ShowAlways = True
        Tip_test.SetToolTip(Lab_mm, "Apri: " & nome_man)
    End Sub

    Private Sub Lab_mu_MouseHover(sender As Object, e As EventArgs) Handles Lab_mu.MouseHover
        Dim Tip_test As ToolTip = Tip_etichette
        Tip_test.AutoPopDelay = 5000
        Tip_test.InitialDelay = 500
        Tip_test.ReshowDelay = 0
        Tip_test.UseAnimation = False
        Tip_test.ShowAlways = True
        Tip_test.SetToolTip(Lab_mu, "Apri: " & nome_uso)
    End Sub

    Private Sub Lab_InStampa_MouseHover(sender As Object, e As EventArgs) Handles Lab_InStampa.MouseHover
        ' The hand cursor and the tooltip appear only when the combined file is produced without
        ' preview or PDF, which is the only state in which clicking opens something useful.
        If Check_unico.Checked = True And Check_preview.Checked = False And Check_pdf.Checked = False Then
            Lab_InStampa.Cursor = Cursors.Hand
            Dim Tip_test As ToolTip = Tip_etichette
            Tip_test.AutoPopDelay = 5000
            Tip_test.InitialDelay = 500
            Tip_test.ReshowDelay = 0
            Tip_test.UseAnimation = False
            Tip_test.ShowAlways = True
            Tip_test.SetToolTip(Lab_InStampa, "Apri: " & MyPath & Opera_Stampa & "_tot.RTF")
        End If
    End Sub

    Private Sub Lab_InStampa_MouseLeave(sender As Object, e As EventArgs) Handles Lab_InStampa.MouseLeave
        ' Restores the normal cursor that the hover handler may have changed to a hand.
        Lab_InStampa.Cursor = Cursors.Default
    End Sub

#End Region

End Class
