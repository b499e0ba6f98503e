' Stand-in for JRO's JetEngine (Jet Replication Objects), which compacts an Access database.
' Jet can't be had here: the databases are SQLite files (see OleDb.vb), and the compacted copy is
' made with SQLite's VACUUM INTO.
Imports System.Data.OleDb
Imports System.IO
Imports Mono.Data.Sqlite

Namespace JRO

    Public Class JetEngine

        ''' <summary>
        ''' Writes a compacted copy of the database of SourceConnection at the file of Destconnection
        ''' (both ConnIndice &amp; file). As with Jet, the destination must not exist yet.
        ''' </summary>
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim destinazione As String = OleDbConnection.PercorsoFile(Destconnection)
            If File.Exists(destinazione) Then Throw New IOException("Il database esiste già: " & destinazione)
            Dim sorgente As New OleDbConnection(SourceConnection)
            sorgente.Open()
            Try
                Using cmd As New SqliteCommand("VACUUM INTO @f", sorgente.Interno)
                    cmd.Parameters.AddWithValue("@f", destinazione)
                    cmd.ExecuteNonQuery()
                End Using
            Finally
                sorgente.Close()
            End Try
        End Sub

    End Class

End Namespace
