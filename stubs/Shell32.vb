' Stand-in for the desktop shell's FindExecutable (shell32.dll), which tells the program that opens a file.
' shell32 can't be had here: this machine's opener (xdg-open) answers instead, with FindExecutable's codes.
Public Module Shell32

    Private Const Apritore As String = "/usr/bin/xdg-open"

    ''' <summary>
    ''' Writes into Risultato the program that opens the file, ended by a null character, and returns a
    ''' value above 32; 2 when the file does not exist, 31 when no program opens it.
    ''' </summary>
    Public Function FindExecutable(ByVal NomeFile As String, ByVal Cartella As String, ByRef Risultato As String) As Long
        If Not IO.File.Exists(IO.Path.Combine(If(Cartella, ""), NomeFile)) Then Return 2
        If Not IO.File.Exists(Apritore) Then Return 31
        Risultato = Apritore & vbNullChar
        Return 42
    End Function

End Module
