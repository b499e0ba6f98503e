' Stand-in for the Access (Jet) database engine reached through System.Data.OleDb.
' Mono's own OleDb is not implemented and Jet can't be had here: these classes take the place of
' System.Data's OleDb types and hand the work on to SQLite (Mono.Data.Sqlite). The file named by
' "Data Source=" in the connection string is a SQLite database. The program's SQL is passed on as it
' is, except for the Jet forms SQLite lacks, which Traduci rewrites.
Imports System.IO
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private mConnectionString As String
        Friend Interno As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return mConnectionString
            End Get
            Set(ByVal value As String)
                mConnectionString = value
                ' Like Jet, opening a file that is not there is an error, not a new empty database.
                Dim csb As New SqliteConnectionStringBuilder
                csb.DataSource = PercorsoFile(value)
                csb.FailIfMissing = True
                Interno = New SqliteConnection(csb.ToString)
            End Set
        End Property

        ''' <summary>
        ''' The file named by "Data Source=" (the rest of the string), with "\" turned into the
        ''' platform's separator.
        ''' </summary>
        Friend Shared Function PercorsoFile(ByVal connectionString As String) As String
            Dim chiave As String = "Data Source="
            Dim p As Integer = connectionString.IndexOf(chiave, StringComparison.OrdinalIgnoreCase)
            If p < 0 Then Throw New ArgumentException("Data Source mancante: " & connectionString)
            Return connectionString.Substring(p + chiave.Length).Trim.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        Public ReadOnly Property State As ConnectionState
            Get
                Return Interno.State
            End Get
        End Property

        Public Sub Open()
            Interno.Open()
        End Sub

        Public Sub Close()
            Interno.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Interno.Dispose()
        End Sub

        ''' <summary>
        ''' Only OleDbSchemaGuid.Tables: one row per user table, with the restrictions
        ''' (catalog, schema, name, type) on name and type.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim dt As New DataTable("Tables")
            dt.Columns.Add("TABLE_CATALOG", GetType(String))
            dt.Columns.Add("TABLE_SCHEMA", GetType(String))
            dt.Columns.Add("TABLE_NAME", GetType(String))
            dt.Columns.Add("TABLE_TYPE", GetType(String))
            Dim nome As Object = Nothing, tipo As Object = Nothing
            If restrictions IsNot Nothing AndAlso restrictions.Length > 2 Then nome = restrictions(2)
            If restrictions IsNot Nothing AndAlso restrictions.Length > 3 Then tipo = restrictions(3)
            If tipo IsNot Nothing AndAlso Not String.Equals(CStr(tipo), "TABLE", StringComparison.OrdinalIgnoreCase) Then Return dt
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite!_%' ESCAPE '!' AND (@n IS NULL OR name = @n COLLATE NOCASE) ORDER BY name", Interno)
                cmd.Parameters.AddWithValue("@n", If(nome, DBNull.Value))
                Using rd As SqliteDataReader = cmd.ExecuteReader
                    While rd.Read
                        dt.Rows.Add(Nothing, Nothing, rd.GetString(0), "TABLE")
                    End While
                End Using
            End Using
            Return dt
        End Function

    End Class

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly Lista As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Lista.Add(p)
            Return p
        End Function

        Public Sub Clear()
            Lista.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Lista.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return Lista(index)
            End Get
        End Property
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        ''' <summary>
        ''' Gives cmd the translated text and binds the parameters to the placeholders by position,
        ''' as Jet does (names are not matched; parameters beyond the placeholders are ignored).
        ''' Returns the file of an "IN '&lt;file&gt;'" clause, or Nothing.
        ''' </summary>
        Friend Function Prepara(ByVal cmd As SqliteCommand) As String
            Dim n As Integer
            Dim esterno As String = Nothing
            cmd.CommandText = Traduci(CommandText, n, esterno)
            cmd.Parameters.Clear()
            If Parameters.Count < n Then Throw New InvalidOperationException("No value given for one or more required parameters.")
            For i As Integer = 0 To n - 1
                Dim v As Object = Parameters(i).Value
                If v Is Nothing Then v = DBNull.Value
                ' Jet writes a date into a Text column as the short date text of the locale.
                If TypeOf v Is Date Then v = CStr(v)
                cmd.Parameters.AddWithValue("@p" & i, SenzaNul(v))
            Next
            Return esterno
        End Function

        ''' <summary>
        ''' Jet's Memo holds any character (the program keeps pictures in it as text), but SQLite gives a
        ''' text back only up to its first NUL: a NUL is stored as U+FFFF, a code no text uses, and the
        ''' reader and the adapter's Fill turn it back (ConNul).
        ''' </summary>
        Friend Shared Function SenzaNul(ByVal v As Object) As Object
            If TypeOf v Is String Then Return CStr(v).Replace(ChrW(0), ChrW(&HFFFF))
            Return v
        End Function

        Friend Shared Function ConNul(ByVal v As Object) As Object
            If TypeOf v Is String Then Return CStr(v).Replace(ChrW(&HFFFF), ChrW(0))
            Return v
        End Function

        Friend Shared Sub SenzaNulNeiParametri(ByVal sender As Object, ByVal e As Common.RowUpdatingEventArgs)
            If e.Command Is Nothing Then Exit Sub
            For Each p As IDataParameter In e.Command.Parameters
                p.Value = SenzaNul(p.Value)
            Next
        End Sub

        Private Function Crea() As SqliteCommand
            Dim cmd As New SqliteCommand(Connection.Interno)
            Prepara(cmd)
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As New SqliteCommand(Connection.Interno)
                Dim esterno As String = Prepara(cmd)
                If esterno Is Nothing Then Return cmd.ExecuteNonQuery()
                ' Jet's "FROM T IN '<file>'" reads T from another database: the file is attached as
                ' jetin for the length of the command.
                Using att As New SqliteCommand("ATTACH DATABASE @f AS jetin", Connection.Interno)
                    att.Parameters.AddWithValue("@f", esterno.Replace("\"c, Path.DirectorySeparatorChar))
                    att.ExecuteNonQuery()
                End Using
                Try
                    Return cmd.ExecuteNonQuery()
                Finally
                    Using det As New SqliteCommand("DETACH DATABASE jetin", Connection.Interno)
                        det.ExecuteNonQuery()
                    End Using
                End Try
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using cmd As SqliteCommand = Crea()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Crea().ExecuteReader())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>
        ''' Rewrites the Jet forms that SQLite lacks; n receives the number of parameter placeholders
        ''' (? and @name, renamed @p0, @p1, ...), esterno the file of an "IN '&lt;file&gt;'" clause.
        ''' String literals and [names] are kept as they are.
        ''' </summary>
        Friend Shared Function Traduci(ByVal sql As String, ByRef n As Integer, ByRef esterno As String) As String
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            Dim ultima As String = ""          ' the last word written, "" once something else follows
            Dim inizioUltima As Integer = 0    ' where it starts in sb
            n = 0
            esterno = Nothing
            While i < sql.Length
                Dim c As Char = sql(i)
                If c = "'"c OrElse c = """"c Then
                    Dim j As Integer = FineLetterale(sql, i)
                    If c = "'"c Then
                        sb.Append(sql, i, j - i)
                    Else
                        ' "text" is a string in Jet: written as 'text'
                        sb.Append("'" & sql.Substring(i + 1, j - i - 2).Replace("""""", """").Replace("'", "''") & "'")
                    End If
                    ultima = ""
                    i = j
                ElseIf c = "["c Then
                    Dim j As Integer = sql.IndexOf("]"c, i)
                    If j < 0 Then j = sql.Length - 1
                    inizioUltima = sb.Length
                    sb.Append(sql, i, j + 1 - i)
                    ultima = sql.Substring(i, j + 1 - i)
                    i = j + 1
                ElseIf c = "?"c OrElse c = "@"c Then
                    i += 1
                    If c = "@"c Then
                        While i < sql.Length AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c)
                            i += 1
                        End While
                    End If
                    sb.Append("@p" & n)
                    n += 1
                    ultima = ""
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim j As Integer = i
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                        j += 1
                    End While
                    Dim parola As String = sql.Substring(i, j - i)
                    Dim k As Integer = j
                    While k < sql.Length AndAlso Char.IsWhiteSpace(sql(k))
                        k += 1
                    End While
                    If parola.Equals("IN", StringComparison.OrdinalIgnoreCase) AndAlso k < sql.Length AndAlso sql(k) = "'"c AndAlso ultima <> "" Then
                        ' FROM T IN '<file>': T is read from the attached file
                        Dim f As Integer = FineLetterale(sql, k)
                        esterno = sql.Substring(k + 1, f - k - 2).Replace("''", "'")
                        sb.Insert(inizioUltima, "jetin.")
                        ultima = ""
                        i = f
                        Continue While
                    ElseIf parola.Equals("True", StringComparison.OrdinalIgnoreCase) Then
                        sb.Append("1")
                        ultima = ""
                    ElseIf parola.Equals("False", StringComparison.OrdinalIgnoreCase) Then
                        sb.Append("0")
                        ultima = ""
                    Else
                        inizioUltima = sb.Length
                        sb.Append(parola)
                        ultima = parola
                    End If
                    i = j
                ElseIf Char.IsDigit(c) Then
                    Dim j As Integer = i
                    While j < sql.Length AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c)
                        j += 1
                    End While
                    sb.Append(sql, i, j - i)
                    ' Jet reads "5and" as "5 and"
                    If j < sql.Length AndAlso (Char.IsLetter(sql(j)) OrElse sql(j) = "_"c) Then sb.Append(" ")
                    ultima = ""
                    i = j
                ElseIf c = "*"c AndAlso ultima.Equals("DELETE", StringComparison.OrdinalIgnoreCase) Then
                    ' "Delete * from T" is "DELETE FROM T"
                    i += 1
                Else
                    sb.Append(c)
                    If Not Char.IsWhiteSpace(c) Then ultima = ""
                    i += 1
                End If
            End While
            Return sb.ToString
        End Function

        ' The position after the closing quote of the literal opening at i (a doubled quote stays inside).
        Private Shared Function FineLetterale(ByVal sql As String, ByVal i As Integer) As Integer
            Dim q As Char = sql(i)
            Dim j As Integer = i + 1
            While j < sql.Length
                If sql(j) = q Then
                    If j + 1 < sql.Length AndAlso sql(j + 1) = q Then
                        j += 2
                        Continue While
                    End If
                    Return j + 1
                End If
                j += 1
            End While
            Return sql.Length
        End Function

    End Class

    ''' <summary>
    ''' The rows of ExecuteReader: every member hands on to SQLite's reader.
    ''' </summary>
    Public Class OleDbDataReader
        Inherits Common.DbDataReader

        Private ReadOnly Interno As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Interno = reader
        End Sub

        Public Overrides Function Read() As Boolean
            Return Interno.Read()
        End Function

        Public Overrides Sub Close()
            Interno.Close()
        End Sub

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return OleDbCommand.ConNul(Interno(name))
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return OleDbCommand.ConNul(Interno(ordinal))
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return Interno.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return Interno.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return Interno.Depth
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return Interno.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return Interno.RecordsAffected
            End Get
        End Property

        Public Overrides Function NextResult() As Boolean
            Return Interno.NextResult()
        End Function

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return Interno.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Return Interno.GetOrdinal(name)
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return OleDbCommand.ConNul(Interno.GetValue(ordinal))
        End Function

        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Return Interno.GetValues(values)
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return Interno.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return Interno.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return Interno.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return Interno.GetBoolean(ordinal)
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return Interno.GetByte(ordinal)
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return Interno.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return Interno.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return Interno.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            Return Interno.GetDateTime(ordinal)
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return Interno.GetDecimal(ordinal)
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return Interno.GetDouble(ordinal)
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return Interno.GetFloat(ordinal)
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return Interno.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return Interno.GetInt16(ordinal)
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return Interno.GetInt32(ordinal)
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return Interno.GetInt64(ordinal)
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return CStr(OleDbCommand.ConNul(Interno.GetString(ordinal)))
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return Interno.GetEnumerator()
        End Function

    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Friend ReadOnly Interno As New SqliteDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        ' The inner adapter keeps one select command (the command builder works from it); its
        ' text and parameters are set again before each Fill and Update.
        Private Sub PreparaSelect()
            If Interno.SelectCommand Is Nothing Then Interno.SelectCommand = New SqliteCommand
            Interno.SelectCommand.Connection = SelectCommand.Connection.Interno
            SelectCommand.Prepara(Interno.SelectCommand)
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            PreparaSelect()
            Dim n As Integer = Interno.Fill(dataTable)
            For Each riga As DataRow In dataTable.Rows
                If riga.RowState = DataRowState.Deleted Then Continue For
                For Each colonna As DataColumn In dataTable.Columns
                    If TypeOf riga(colonna) Is String AndAlso CStr(riga(colonna)).Contains(ChrW(&HFFFF)) Then
                        Dim invariata As Boolean = riga.RowState = DataRowState.Unchanged
                        riga(colonna) = OleDbCommand.ConNul(riga(colonna))
                        If invariata Then riga.AcceptChanges()
                    End If
                Next
            Next
            Return n
        End Function

        Public Function Update(ByVal dataTable As DataTable) As Integer
            PreparaSelect()
            Return Interno.Update(dataTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Interno.Dispose()
        End Sub

    End Class

    ''' <summary>
    ''' Makes the INSERT, UPDATE and DELETE of the adapter's Update from its select, as OleDb's does.
    ''' </summary>
    Public Class OleDbCommandBuilder
        Implements IDisposable

        Private ReadOnly Interno As SqliteCommandBuilder

        Public Sub New()
        End Sub

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            If adapter IsNot Nothing Then Interno = New SqliteCommandBuilder(adapter.Interno)
            ' After the builder's own handler, which gives the command its values.
            If adapter IsNot Nothing Then AddHandler adapter.Interno.RowUpdating, AddressOf OleDbCommand.SenzaNulNeiParametri
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Interno IsNot Nothing Then Interno.Dispose()
        End Sub

    End Class

End Namespace
