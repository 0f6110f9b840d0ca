' Connects to SQL Server or Access using the login settings held in LoginInfo, then runs queries
' into DataSets, runs statements that return no rows, and tests whether a connection can be
' opened. LoginInfo.DatabaseType decides both the shape of the connection string from
' GetConnectionString and the provider each method creates: OleDb for the two Access types,
' SqlClient for every other type. ExecuteDataset and the first ExecuteNonQuery take the connection
' string as an argument but still choose the provider from LoginInfo, so LoginInfo must be set
' first and must match that string.
Imports System.Data.SqlClient

Public Class datahelper
    ''' <summary>
    ''' Current login settings; its DatabaseType is read on every call to pick the provider and the
    ''' connection string format.
    ''' </summary>
    Private enumLoginInfo As eLoginInfo
    Private intDataBaseType As Integer = eDataBaseType.SQL2K
    ''' <summary>
    ''' Timeout in seconds applied only by ExecuteDataset; ExecuteNonQuery uses its own fixed value.
    ''' </summary>
    Private intCommandTimeOut As Integer = 100


    Public Enum eDataBaseType
        SQL2K = 1
        SQL2005 = 2
        MSACCESS = 3
        ORACLE = 4
        MYSQL = 5
        ACCESS2K7 = 6
    End Enum

    Public Structure eLoginInfo
        Dim Server As String
        Dim Database As String
        Dim UserName As String
        Dim Password As String
        Dim DatabaseType As eDataBaseType
        Dim UseTrustedConnection As Boolean
    End Structure

    Property LoginInfo() As eLoginInfo
        Set(ByVal Value As eLoginInfo)
            enumLoginInfo = Value
        End Set
        Get
            Return enumLoginInfo
        End Get
    End Property

    Property CommandTimeOut() As Integer
        Set(ByVal Value As Integer)
            intCommandTimeOut = Value
        End Set
        Get
            Return intCommandTimeOut
        End Get
    End Property

    ''' <summary>
    ''' Builds the string from LoginInfo, opens and closes a connection, and reports any exception
    ''' as False instead of throwing it.
    ''' </summary>
    Function TestConnection() As Boolean

        Dim conn As Object
        Dim strconn As String

        strconn = GetConnectionString()
        If enumLoginInfo.DatabaseType = eDataBaseType.MSACCESS Or enumLoginInfo.DatabaseType = eDataBaseType.ACCESS2K7 Then
            conn = New System.Data.OleDb.OleDbConnection(strconn)
        Else
            ' Turning pooling off makes Open reach the server each time instead of reusing a
            ' pooled connection.
            strconn += ";pooling=false"
            conn = New System.Data.SqlClient.SqlConnection(strconn)
        End If

        Try
            conn.Open()
            conn.Close()
            conn.Dispose()

            Return True
        Catch ex As Exception
            ' Close is only attempted when Open succeeded before the failure.
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            conn.Dispose()
            Return False
        End Try


    End Function

    ''' <summary>
    ''' A MaxRecords of 0 makes DataAdapter.Fill return every row from StartRecord on, so
    ''' StartRecord 0 gives the whole result.
    ''' </summary>
    Function ExecuteDataset(ByVal connstr As String, ByVal sql As String) As DataSet
        'Returns the full resultset.
        Return ExecuteDataset(connstr, sql, "DefaultDataSetName", 0, 0, "Default")
    End Function

    Function ExecuteDataset(ByVal connstr As String, ByVal sql As String, ByVal StartRecord As Integer, ByVal MaxRecords As Integer) As DataSet
        'Returns only part of the resultset.
        Return ExecuteDataset(connstr, sql, "DefaultDataSetName", StartRecord, MaxRecords, "Default")
    End Function

    Function ExecuteDataset(ByVal connstr As String, ByVal sql As String, ByVal DataSetName As String) As DataSet
        Return ExecuteDataset(connstr, sql, DataSetName, 0, 0, "Default")
    End Function


    ''' <summary>
    ''' Fills table SourceTable in a DataSet named DataSetName; for example StartRecord 20 and
    ''' MaxRecords 10 yields the rows at zero-based positions 20 to 29.
    ''' </summary>
    Function ExecuteDataset(ByVal connstr As String, ByVal sql As String, ByVal DataSetName As String, ByVal StartRecord As Integer, ByVal MaxRecords As Integer, ByVal SourceTable As String) As DataSet
        'Returns a part of a DataSet.

        Dim conn As Object
        Dim da As Object

        ' The provider follows LoginInfo.DatabaseType, not the content of connstr.
        Select Case enumLoginInfo.DatabaseType
            Case eDataBaseType.MSACCESS
                conn = New System.Data.OleDb.OleDbConnection(connstr)
                da = New System.Data.OleDb.OleDbDataAdapter(sql, CType(conn, System.Data.OleDb.OleDbConnection))
                ' Fill leaves an already open connection open, which is why it is closed
                ' explicitly in both paths below.
                conn.Open()
            Case eDataBaseType.ACCESS2K7
                conn = New System.Data.OleDb.OleDbConnection(connstr)
                da = New System.Data.OleDb.OleDbDataAdapter(sql, CType(conn, System.Data.OleDb.OleDbConnection))
                conn.Open()
            Case Else
                conn = New System.Data.SqlClient.SqlConnection(connstr)
                da = New System.Data.SqlClient.SqlDataAdapter(sql, CType(conn, System.Data.SqlClient.SqlConnection))
                conn.Open()
        End Select

        Dim ds As New DataSet(DataSetName)

        'Sets the CommandTimeOut for the DataAdapter
        da.SelectCommand.CommandTimeout = intCommandTimeOut

        Try
            da.Fill(ds, StartRecord, MaxRecords, SourceTable)
            da.Dispose()
            conn.Close()
            conn.Dispose()

            Return ds

        Catch ex As Exception

            da.Dispose()
            conn.Close()
            conn.Dispose()

            Throw ex

        End Try

    End Function

    Sub ExecuteNonQuery(ByVal connstr As String, ByVal sql As String)

        Dim conn As Object
        Dim cmd As Object
        ' Set to Nothing so the Catch block can tell whether a connection was created before the
        ' failure.
        conn = Nothing
        cmd = Nothing

        Try
            Select Case enumLoginInfo.DatabaseType
                Case eDataBaseType.MSACCESS
                    conn = New System.Data.OleDb.OleDbConnection(connstr)
                    cmd = New System.Data.OleDb.OleDbCommand(sql, conn)
                Case eDataBaseType.ACCESS2K7
                    conn = New System.Data.OleDb.OleDbConnection(connstr)
                    cmd = New System.Data.OleDb.OleDbCommand(sql, conn)
                Case Else
                    conn = New System.Data.SqlClient.SqlConnection(connstr)
                    cmd = New System.Data.SqlClient.SqlCommand(sql, conn)
            End Select

            conn.Open()
            ' A fixed 10-second timeout is used here, not the CommandTimeOut property.
            cmd.CommandTimeout = 10
            cmd.ExecuteNonQuery()
            cmd.Dispose()
            conn.Close()
            conn.Dispose()
        Catch
            ' Close is only called on a connection that is not already closed, then the connection
            ' is always disposed.
            If Not IsNothing(conn) Then

                If (conn.State <> System.Data.ConnectionState.Closed) Then
                    conn.close()
                End If

                conn.dispose()
            End If

            ' A bare Throw passes the original exception on with its stack trace.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs a statement against Access in which each ? takes the next of values as a parameter.
    ''' As with the overload above, a failure is thrown to the caller.
    ''' </summary>
    Sub ExecuteNonQuery(ByVal connstr As String, ByVal sql As String, ByVal values() As Object)
        ' OleDb is always used here whatever LoginInfo.DatabaseType is, and Using disposes the
        ' command and connection even when the statement fails.
        Using conn As New System.Data.OleDb.OleDbConnection(connstr), cmd As New System.Data.OleDb.OleDbCommand(sql, conn)
            ' The name "?" is ignored by OleDb, so values must be supplied in the order the
            ' markers appear in sql.
            For Each value As Object In values
                cmd.Parameters.AddWithValue("?", value)
            Next
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Function GetConnectionString() As String
        Select Case enumLoginInfo.DatabaseType
            Case eDataBaseType.SQL2K
                ' Concatenating the Boolean with & writes it as True or False in the string.
                Return "server=" + enumLoginInfo.Server + "; User ID=" + enumLoginInfo.UserName + "; Password=" + enumLoginInfo.Password + "; database=" + enumLoginInfo.Database + "; Trusted_Connection=" & enumLoginInfo.UseTrustedConnection
            Case eDataBaseType.SQL2005
                Return "Data Source=" + enumLoginInfo.Server + ";Initial Catalog=" + enumLoginInfo.Database + ";User ID=" + enumLoginInfo.UserName + ";Password=" + enumLoginInfo.Password + "; Trusted_Connection = " & enumLoginInfo.UseTrustedConnection
            Case eDataBaseType.ORACLE
                ' Oracle gets an empty string, which TestConnection would then pass to SqlClient.
                Return ""
            Case eDataBaseType.MYSQL
                Return "Host=" & enumLoginInfo.Server & ";UserName=" & enumLoginInfo.UserName & ";Password=" & enumLoginInfo.Password & ";Database=" & enumLoginInfo.Database & ";"
            Case eDataBaseType.MSACCESS
                Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & enumLoginInfo.Database & ";User Id=" & enumLoginInfo.UserName & ";Password=" & enumLoginInfo.Password & ";"
            Case eDataBaseType.ACCESS2K7
                ' With an empty password the string omits the database password entry, for example
                ' Database "C:\a.accdb" gives Provider=Microsoft.ACE.OLEDB.12.0;Data
                ' Source=C:\a.accdb;Persist Security Info=False;.
                If (enumLoginInfo.Password = "") Then
                    Return "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                        "Data Source=" & enumLoginInfo.Database & ";" & _
                                        "Persist Security Info=False;"
                Else
                    Return "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                            "Data Source=" & enumLoginInfo.Database & ";" & _
                                            "Jet OLEDB: Database Password=" & enumLoginInfo.Password & ";"
                End If

            ' Any DatabaseType not listed, including the default 0 of a fresh eLoginInfo, returns
            ' an empty string.
            Case Else
                Return ""
        End Select
    End Function

End Class
