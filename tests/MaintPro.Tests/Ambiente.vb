Imports Mono.Data.Sqlite

''' <summary>
''' The main window started as a user starts it, with a new archive and a new project in a folder of their
''' own, opened through the File menu; and a reading of the files on disk that does not go through the program.
''' </summary>
Public Class Ambiente
    Implements IDisposable

    Public ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), "maintpro-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Principale As MDIMaint

    Public Sub New(Optional conArchivio As Boolean = True, Optional conProgetto As Boolean = True)
        Directory.CreateDirectory(Cartella)
        ' Documents opened by the program go to the desktop's opener, which hands them to $BROWSER: here one that only returns.
        Environment.SetEnvironmentVariable("BROWSER", "true")
        File.Delete(AppPath & "MaintPro.ini")
        Using m As New Modali()
            ' The default instance, as the program's start form is: the windows reach it by the name MDIMaint.
            Principale = Global.MaintPro.My.MyProject.Forms.MDIMaint
            Principale.Show()
        End Using
        ' Under the test host Command() holds the host's own arguments, which the start takes for a CDS file:
        ' the print flag that run leaves is put back as a start with no file leaves it.
        flstampa_CDS = False
        If conArchivio Then
            File.Copy(AppPath & "Archivio/Archivio.mpd", FileArchivio)
            Using m As New Modali(FileArchivio)
                Principale.TSMFileArchivio.PerformClick()
            End Using
        End If
        If conProgetto Then
            Using m As New Modali(FileProgetto)
                Principale.TSMFileNew.PerformClick()
            End Using
        End If
    End Sub

    Public ReadOnly Property FileArchivio As String
        Get
            Return Path.Combine(Cartella, "Archivio.mpd")
        End Get
    End Property

    Public ReadOnly Property FileProgetto As String
        Get
            Return Path.Combine(Cartella, "Villa.mnp")
        End Get
    End Property

    ''' <summary>The rows a query gives on a database file, read with SQLite directly.</summary>
    Public Shared Function Righe(file As String, sql As String) As DataTable
        Dim tabella As New DataTable
        Using conn As New SqliteConnection("Data Source=" & file), da As New SqliteDataAdapter(sql, conn)
            da.Fill(tabella)
        End Using
        Return tabella
    End Function

    ''' <summary>Runs SQL on a database file with SQLite directly (test data the program then reads).</summary>
    Public Shared Sub Esegue(file As String, sql As String)
        Using conn As New SqliteConnection("Data Source=" & file), cmd As New SqliteCommand(sql, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Adds the picture file foto to the card as a user does: the Immagine button, Aggiungi, the window closed.</summary>
    Public Shared Sub AggiungeImmagine(bottone As ToolStripItem, foto As String)
        Dim nessuna As Action(Of Form) = Sub(x) Return
        Using m As New Modali(New Action(Of Form)(Sub(x)
                                                      Using New Modali(nessuna, foto)
                                                          CType(x, frmImmagine).TSPImmAdd.PerformClick()
                                                      End Using
                                                      x.Close()
                                                  End Sub))
            bottone.PerformClick()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Using m As New Modali()
            Principale.Close()
            Principale.Dispose()
        End Using
        If aconn IsNot Nothing Then aconn.Close()
        NomeArchivio = Nothing
        NomeDataBase = Nothing
        Directory.Delete(Cartella, True)
    End Sub
End Class
