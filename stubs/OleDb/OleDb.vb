' Stand-in for System.Data.OleDb and the Microsoft Access engine (Jet / ACE), which Mono does not
' run: compiled into AutoETagLite when it is not built on Windows, so datahelper keeps its code. It
' opens the Data Source of the connection string as a SQLite file (Mono.Data.Sqlite) and turns the
' Access SQL that the program sends into SQLite's: #date# literals, True/False, "text" literals,
' AUTOINCREMENT, the Access column types, and index names that only need be unique per table.
' Columns that a join returns from more than one table are named Table.Column, as Access does.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Inner As SqliteConnection

        ''' <summary>
        ''' Unlike the real OleDbConnection, which hands the string to its Provider, this keeps only
        ''' Data Source, turns backslashes into the platform's separator and opens that path as a
        ''' SQLite file.
        ''' </summary>
        Public Sub New(ByVal connectionString As String)
            Dim file As String = ""
            For Each part As String In connectionString.Split(";"c)
                Dim at As Integer = part.IndexOf("="c)
                If at > 0 AndAlso part.Substring(0, at).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    file = part.Substring(at + 1).Trim().Replace("\"c, IO.Path.DirectorySeparatorChar)
                End If
            Next
            Inner = New SqliteConnection("Data Source=" & file)
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly _sql As String
        Private ReadOnly _connection As OleDbConnection
        ''' <summary>
        ''' Never passed on to the SqliteCommand that Prepare builds, so its value has no effect
        ''' here, unlike the real CommandTimeout.
        ''' </summary>
        Public Property CommandTimeout As Integer = 30
        ''' <summary>Values for the ? placeholders, in order.</summary>
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            _sql = sql
            _connection = connection
        End Sub

        Friend Function Prepare() As SqliteCommand
            Dim cmd As New SqliteCommand(AccessSql.ToSqlite(_sql), _connection.Inner)
            For Each value As Object In Parameters
                cmd.Parameters.Add(New SqliteParameter With {.Value = If(value, DBNull.Value)})
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Prepare()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            Add(value)
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Public ReadOnly Property SelectCommand As OleDbCommand

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            SelectCommand = New OleDbCommand(sql, connection)
        End Sub

        Public Sub New(ByVal command As OleDbCommand)
            SelectCommand = command
        End Sub

        ''' <summary>Loads maxRecords rows (0: all) from startRecord on into the table srcTable.</summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal startRecord As Integer, ByVal maxRecords As Integer, ByVal srcTable As String) As Integer
            Dim table As DataTable = If(dataSet.Tables(srcTable), dataSet.Tables.Add(srcTable))
            Dim count As Integer = 0
            Using cmd As SqliteCommand = SelectCommand.Prepare(), reader As SqliteDataReader = cmd.ExecuteReader()
                Dim names(reader.FieldCount - 1) As String
                For i As Integer = 0 To reader.FieldCount - 1
                    names(i) = reader.GetName(i)
                Next
                Dim origins As DataTable = reader.GetSchemaTable()
                For i As Integer = 0 To reader.FieldCount - 1
                    Dim name As String = names(i)
                    If names.Count(Function(n) n.Equals(name, StringComparison.OrdinalIgnoreCase)) > 1 Then
                        name = origins.Rows(i)("BaseTableName").ToString() & "." & name
                    End If
                    If table.Columns.Contains(name) Then Continue For
                    table.Columns.Add(name, reader.GetFieldType(i))
                Next
                Dim index As Integer = 0
                While reader.Read()
                    index += 1
                    If index <= startRecord Then Continue While
                    If maxRecords > 0 AndAlso count >= maxRecords Then Exit While
                    Dim row As DataRow = table.NewRow()
                    ' Values go into the table's columns by position, not by column name as the
                    ' real Fill maps them, so in a table that already has columns in another order
                    ' each value lands in the column at its position.
                    For i As Integer = 0 To Math.Min(reader.FieldCount, table.Columns.Count) - 1
                        row(i) = reader.GetValue(i)
                    Next
                    table.Rows.Add(row)
                    count += 1
                End While
            End Using
            Return count
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Access SQL to SQLite SQL.</summary>
    Friend Module AccessSql
        Private ReadOnly AccessTypes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"YESNO", "BOOLEAN"}, {"LONG", "INTEGER"}, {"MEMO", "TEXT"}, {"COUNTER", "INTEGER PRIMARY KEY AUTOINCREMENT"},
            {"AUTOINCREMENT", "INTEGER PRIMARY KEY AUTOINCREMENT"}}

        Public Function ToSqlite(ByVal sql As String) As String
            Dim isDdl As Boolean = Regex.IsMatch(sql, "^\s*(CREATE|ALTER)\b", RegexOptions.IgnoreCase)
            Dim result As New StringBuilder()
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                ' Only quoted text, #dates#, bracketed names, True/False and, in CREATE or ALTER,
                ' the Access column types are rewritten; everything else passes through as is, so
                ' Access's & string join reaches SQLite, which reads & as bitwise AND.
                If c = "'"c OrElse c = """"c OrElse c = "#"c OrElse c = "["c Then
                    Dim closing As Char = If(c = "["c, "]"c, c)
                    Dim j As Integer = i + 1
                    Dim text As New StringBuilder()
                    While j < sql.Length
                        If sql(j) = closing Then
                            If closing <> "]"c AndAlso j + 1 < sql.Length AndAlso sql(j + 1) = closing Then
                                text.Append(closing)
                                j += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        text.Append(sql(j))
                        j += 1
                    End While
                    Select Case c
                        Case "#"c
                            result.Append("'" & ParseDate(text.ToString()).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'")
                        Case "["c
                            result.Append("[" & text.ToString() & "]")
                        Case Else
                            result.Append("'" & text.ToString().Replace("'", "''") & "'")
                    End Select
                    i = j + 1
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim j As Integer = i
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                        j += 1
                    End While
                    Dim word As String = sql.Substring(i, j - i)
                    If word.Equals("True", StringComparison.OrdinalIgnoreCase) Then
                        word = "1"
                    ElseIf word.Equals("False", StringComparison.OrdinalIgnoreCase) Then
                        word = "0"
                    ElseIf isDdl AndAlso AccessTypes.ContainsKey(word) Then
                        word = AccessTypes(word)
                    End If
                    result.Append(word)
                    i = j
                Else
                    result.Append(c)
                    i += 1
                End If
            End While
            ' Access names an index within its table; SQLite wants one name in the whole file.
            Return Regex.Replace(result.ToString(), "^\s*CREATE\s+INDEX\s+(\w+)\s+ON\s+(\w+)", "CREATE INDEX $2_$1 ON $2", RegexOptions.IgnoreCase)
        End Function

        Private Function ParseDate(ByVal text As String) As Date
            Dim value As Date
            ' Access reads a date literal as US month/day/year.
            If Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, value) Then Return value
            Return Date.Parse(text, CultureInfo.CurrentCulture)
        End Function
    End Module

End Namespace
