''' <summary>
''' Opens a PDF kept in the program's template folder, using whatever application Windows associates
''' with it, as soon as the form loads. The Load handler builds the path and hands it to
''' LanciaEseguibileAssociato. That function asks FindExecutable for the associated program. On a
''' failure code it shows an error box and returns False; otherwise it starts that program through
''' Shell with the quoted file name as its argument and returns True.
''' </summary>
Public Class frmPDFLancia
    Private Const ERROR_FILE_NOT_FOUND As Long = 2
    Private Const ERROR_PATH_NOT_FOUND As Long = 3
    Private Const ERROR_BAD_FORMAT As Long = 11

    Private Sub frmPDFLancia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim filepdf As String = AppPath & "template" & IO.Path.DirectorySeparatorChar & "maintpro.pdf"
        Call LanciaEseguibileAssociato(filepdf)
    End Sub
    Private Function LanciaEseguibileAssociato(ByVal Nomefile) As Boolean
        'Dichiarazioni di variabili 
        Dim Risultato As Long
        Dim Ret
        Dim Lunghezza As Long
        Dim Stringa As String
        Dim sDummy As String
        'Inizializzazione
        sDummy = Space(500)
        '
        Risultato = FindExecutable(CStr(Nomefile), "", sDummy)
        '
        If Risultato = 0 Then
            MsgBox("Errore: out of memory or resource in FindExecutable!", vbCritical)
            LanciaEseguibileAssociato = False
            Exit Function
        ElseIf Risultato = ERROR_FILE_NOT_FOUND Then
            MsgBox("Errore: Il File " & Nomefile & " non e' stato trovato dalla FindExecutable.", vbCritical)
            LanciaEseguibileAssociato = False
            Exit Function
        ElseIf Risultato = ERROR_PATH_NOT_FOUND Then
            MsgBox("Errore: Il path specificato nel parametro " & Nomefile & " della FindExecutable non esiste.", vbCritical)
            LanciaEseguibileAssociato = False
            Exit Function
        ElseIf Risultato = ERROR_BAD_FORMAT Then
            MsgBox("Errore: Il programma collegato al file " & Nomefile & " non e' un eseguibile valido.", vbCritical)
            LanciaEseguibileAssociato = False
            Exit Function
        ElseIf Risultato = 31 Then
            ' Only a file name whose last 14 characters are HELPONLINE.PDF, compared without
            ' regard to case, gets the reader-installation message.
            If UCase(MyRight(Nomefile, 14)) = UCase("HELPONLINE.PDF") Then
                MsgBox("Errore: Mancata installazione di Acrobat Reader, installare dal Cd RALRANOR.", vbCritical)
                LanciaEseguibileAssociato = False
            Else
                MsgBox("Errore: Nessun eseguibile associato al file " & Nomefile, vbCritical)
                LanciaEseguibileAssociato = False
            End If

            Exit Function
        Else
            'Esiste un eseguibile associato, lancia l'eseguibile.
            If Risultato < 32 Then  'ritorna un codice d'errore hInstance minore di 32 esprimenti il codice 
                MsgBox("Errore non definito nel Lanciare il Reader PDF", vbCritical)
                LanciaEseguibileAssociato = False
                Exit Function
            End If
            ' Keeps the text before the first null character; if the program path fills 40
            ' characters, InStr finds the null at 41 and Lunghezza is 40.
            Lunghezza = InStr(1, sDummy, vbNullChar) - 1
            Stringa = LTrim(RTrim(MyLeft(sDummy, Lunghezza)))
            ' Quotes the file name so that a path containing spaces reaches the program as a
            ' single argument.
            Stringa = Stringa & " """ & Nomefile & """"
            Ret = Shell(Stringa, AppWinStyle.NormalFocus)
            LanciaEseguibileAssociato = True
            Exit Function
        End If
    End Function
End Class
