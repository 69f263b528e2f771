' Runs OLE DB commands against the database named by a connection string held in the instance.
' Each Execute method builds its own connection and command from the current string, then opens,
' runs and closes them within that one call, so no connection is shared between calls and the
' string can be changed between them. Failures are caught and reported only through the return
' value, False or Nothing, plus a message box when ShowMessage is on. isAccess and Database parse
' the same string and tell a file data source from a server catalog by whether the provider name
' contains SQL.
Imports System.Data.OleDb
Public Class DataManager
    Implements IDisposable

    ''' <summary>
    ''' The string is only stored here; it is not parsed or checked until Database, isAccess or an
    ''' Execute method reads it.
    ''' </summary>
    Public Sub New(ConnectionString As String)
        _connectionString = ConnectionString
    End Sub

    Private _connectionString As String = String.Empty
    ''' <summary>
    ''' Read on every call, so setting it redirects the next Execute call without building a new
    ''' instance.
    ''' </summary>
    Public Property ConnectionString As String
        Get
            Return _connectionString
        End Get
        Set(ByVal value As String)
            _connectionString = value
        End Set
    End Property

    Private _showMessage As Boolean = False
    ''' <summary>
    ''' Off by default, so failures are silent and callers must check the False or Nothing result to
    ''' detect them.
    ''' </summary>
    Public Property ShowMessage As Boolean
        Get
            Return _showMessage
        End Get
        Set(ByVal value As Boolean)
            _showMessage = value
        End Set
    End Property

    Public ReadOnly Property Database() As String
        Get
            ' A blank or whitespace-only string gives an empty result without building a parser.
            If _connectionString.Trim.Length > 0 Then
                Dim OleD As New OleDbConnectionStringBuilder(_connectionString)
                If isAccess() Then
                    ' For a non-SQL provider the data source is a file path, returned only when
                    ' that file exists; a path to a missing file also gives an empty string.
                    If System.IO.File.Exists(OleD.DataSource) Then
                        Return OleD.DataSource
                    Else
                        Return String.Empty
                    End If
                Else
                    ' For a SQL provider the catalog key is read instead, so Initial Catalog=Sales
                    ' gives Sales.
                    Return CStr(OleD("Initial Catalog"))
                End If
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose

    End Sub
    Public Function isAccess() As Boolean
        ' Starts as True, so an empty connection string counts as a non-SQL source.
        Dim acc As Boolean = True
        If _connectionString.Trim.Length > 0 Then
            Dim OleD As New OleDbConnectionStringBuilder(_connectionString)
            ' The test ignores case: a provider of MySqlProv upper-cases to MYSQLPROV, contains
            ' SQL, and gives False.
            acc = Not OleD.Provider.ToUpper.Contains("SQL")
        End If
        Return acc
    End Function
    Public Function ExecuteQuery(query As String) As Boolean
        Dim result As Boolean = False
        Using conn As OleDbConnection = New OleDbConnection(_connectionString)
            Using cmd As OleDbCommand = New OleDbCommand(query, conn)
                Try
                    conn.Open()
                    cmd.ExecuteNonQuery()
                    ' Reached only when ExecuteNonQuery returns without throwing; the affected-row
                    ' count is discarded, so an update matching zero rows still gives True.
                    result = True
                Catch ex As Exception
                    If _showMessage Then MsgBox("QUERY ERROR:" & vbCrLf & query & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try 'END TRY
                ' Closed here whether or not the command failed; the Using blocks then dispose the
                ' command and the connection.
                If conn.State <> ConnectionState.Closed Then conn.Close()
            End Using
        End Using
        Return result
    End Function
    Public Function ExecuteScalar(query As String) As Object
        Dim result As Object = Nothing
        Using conn As OleDbConnection = New OleDbConnection(_connectionString)
            Using cmd As OleDbCommand = New OleDbCommand(query, conn)
                Try
                    conn.Open()
                    ' Gives the first column of the first row; an empty result set leaves Nothing,
                    ' the same value returned on failure.
                    result = cmd.ExecuteScalar
                Catch ex As Exception
                    ' Unlike ExecuteQuery, this message leaves out the query text.
                    If _showMessage Then MsgBox("QUERY ERROR:" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try 'END TRY
                If conn.State <> ConnectionState.Closed Then conn.Close()
            End Using
        End Using
        Return result
    End Function
    Public Function ExecuteQueryDatatable(query As String) As DataTable
        Dim _datatable As DataTable = Nothing
        Using conn As OleDbConnection = New OleDbConnection(_connectionString)
            Using dataadapter As OleDbDataAdapter = New OleDbDataAdapter(query, conn)
                Try
                    conn.Open()
                    _datatable = New DataTable
                    dataadapter.Fill(_datatable)
                Catch ex As Exception
                    ' Reset so a table partly filled before the error is never returned; callers
                    ' get Nothing on any failure.
                    _datatable = Nothing
                    If _showMessage Then MsgBox("QUERY ERROR:" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try 'END TRY
                If conn.State <> ConnectionState.Closed Then conn.Close()
            End Using
        End Using
        Return _datatable
    End Function
    Public Function ExecuteQueryParameters(query As String, params As OleDbParameter()) As Boolean
        Dim result As Boolean = False
        Using conn As OleDbConnection = New OleDbConnection(_connectionString)
            Using cmd As OleDbCommand = New OleDbCommand(query, conn)
                Try
                    conn.Open()
                    ' OLE DB text commands bind parameters by position, so the array order must
                    ' match the order of the ? placeholders in the query.
                    For Each p As OleDbParameter In params
                        cmd.Parameters.Add(p)
                    Next
                    cmd.ExecuteNonQuery()
                    result = True
                Catch ex As Exception
                    If _showMessage Then MsgBox("QUERY ERROR:" & vbCrLf & query & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                Finally
                    ' Runs on success and failure alike; emptying the collection detaches the
                    ' parameter objects so the caller can pass them to another command.
                    cmd.Parameters.Clear()
                End Try 'END TRY
                If conn.State <> ConnectionState.Closed Then conn.Close()
            End Using
        End Using
        Return result
    End Function
End Class
