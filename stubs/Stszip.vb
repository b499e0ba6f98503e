' Stand-in for the maker's STSZIP library (class Cls_stszip), which zips and unzips a single file.
' It can't be had here: this replacement does the same work with .NET's zip support.
Imports System.IO
Imports System.IO.Compression

Namespace STSZIP

    Public Class Cls_stszip

        ''' <summary>
        ''' Stores the file NomeFile of the folder Cartella in the zip NomeZip, in the same folder.
        ''' </summary>
        Public Sub CompattaSingoloFileNointerfaccia(ByVal Cartella As String, ByVal NomeFile As String, ByVal NomeZip As String)
            Dim zipPath As String = Path.Combine(Cartella, NomeZip)
            If File.Exists(zipPath) Then File.Delete(zipPath)
            Using zip As ZipArchive = ZipFile.Open(zipPath, ZipArchiveMode.Create)
                zip.CreateEntryFromFile(Path.Combine(Cartella, NomeFile), NomeFile)
            End Using
        End Sub

        ''' <summary>
        ''' Extracts the files of the zip into the folder Cartella, replacing those already there.
        ''' </summary>
        Public Sub DeCompattaSingoloFileNointerfaccia(ByVal Cartella As String, ByVal FileZip As String)
            Using zip As ZipArchive = ZipFile.OpenRead(FileZip)
                For Each voce As ZipArchiveEntry In zip.Entries
                    voce.ExtractToFile(Path.Combine(Cartella, voce.Name), True)
                Next
            End Using
        End Sub

    End Class

End Namespace
