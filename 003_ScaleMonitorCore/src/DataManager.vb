' Wraps an OLE DB connection string to run SQL statements against either an Access file or a SQL
' provider, opening a fresh connection for each call and closing it before returning. The provider
' in the connection string decides how the database name is read. Errors are swallowed and turned
' into a False, Nothing or unset result, optionally shown in a message box when ShowMessage is
' set. Callers can change ConnectionString at any time, and the next call uses the new value.
Imports System.Data.OleDb
Imports System.IO

Public Class DataManager
    Implements IDisposable

    Private _connectionString As String = String.Empty
    Public Property ConnectionString As String
        Get
            Return _connectionString
        End Get
        Set(ByVal value As String)
            _connectionString = value
        End Set
    End Property

    Private _showMessage As Boolean = False
    Public Property ShowMessage As Boolean
        Get
            Return _showMessage
        End Get
        Set(ByVal value As Boolean)
            _showMessage = value
        End Set
    End Property

    Public ReadOnly Property Database As String
        Get
            ' A blank or whitespace-only connection string yields an empty name without parsing.
            If _connectionString.Trim.Length > 0 Then
                Dim connStringBuilder As OleDbConnectionStringBuilder = New OleDbConnectionStringBuilder(_connectionString)
                ' For Access the name is the data source file path, returned only when that file
                ' exists on disk; other providers use the Initial Catalog key.
                If Me.isAccess() Then
                    If File.Exists(connStringBuilder.DataSource) Then Return connStringBuilder.DataSource Else Return String.Empty
                Else
                    Return CStr(connStringBuilder("Initial Catalog"))
                End If
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Sub New(ByVal ConnectionString As String)
        _connectionString = ConnectionString
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose

    End Sub

    ''' <summary>
    ''' Classifies the provider by a case-insensitive search for "SQL", so "SQLOLEDB" gives False
    ''' while "Microsoft.ACE.OLEDB.12.0" gives True.
    ''' </summary>
    Public Function isAccess() As Boolean
        ' A blank connection string defaults to Access.
        Dim access As Boolean = True
        If _connectionString.Trim.Length > 0 Then
            Dim connStringBuilder As OleDbConnectionStringBuilder = New OleDbConnectionStringBuilder(_connectionString)
            access = Not connStringBuilder.Provider.ToUpper.Contains("SQL")
        Else

        End If
        Return access
    End Function

    ''' <summary>
    ''' Returns True only when ExecuteNonQuery finishes without an exception; the affected row count
    ''' is discarded.
    ''' </summary>
    Public Function ExecuteQueryNon(ByVal query As String) As Boolean
        Dim result As Boolean = False
        Try
            Using connection As OleDbConnection = New OleDbConnection(_connectionString)
                Using cmd As OleDbCommand = New OleDbCommand(query, connection)
                    ' Open is inside this inner block, so a failure to reach the database is
                    ' reported as a query error, not a connection error.
                    Try
                        connection.Open()
                        cmd.ExecuteNonQuery()
                        result = True
                    Catch ex As Exception
                        If _showMessage Then MsgBox("QUERY ERROR:" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, NomeProgramma)
                    End Try
                    If Not connection.State = ConnectionState.Closed Then
                        connection.Close()
                    End If
                End Using
            End Using
        Catch ex As Exception
            If _showMessage Then MsgBox("CONNECTION ERROR:" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, NomeProgramma)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' True means the connection could be opened with the current string; it is closed again at
    ''' once.
    ''' </summary>
    Public Function CheckConnection() As Boolean
        Dim result As Boolean = False
        Try
            Using connection As OleDbConnection = New OleDbConnection(_connectionString)
                connection.Open()
                If connection.State <> ConnectionState.Closed Then
                    result = True
                    connection.Close()
                End If
            End Using
        Catch ex As Exception
            If _showMessage Then MsgBox("CONNECTION ERROR:" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, NomeProgramma)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Has no outer handler, unlike the other methods, so an exception from constructing the
    ''' connection reaches the caller. Query failures return Nothing.
    ''' </summary>
    Public Function ExecuteScalar(ByVal query As String) As Object
        Dim result As Object = Nothing
        Using connection As OleDbConnection = New OleDbConnection(_connectionString)
            Using cmd As OleDbCommand = New OleDbCommand(query, connection)
                Try
                    connection.Open()
                    result = cmd.ExecuteScalar()
                Catch ex As Exception
                    If _showMessage Then MsgBox("QUERY ERROR:" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, NomeProgramma)
                End Try
                If connection.State <> ConnectionState.Closed Then
                    connection.Close()
                End If
            End Using
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Returns Nothing on any failure but an empty table when the query succeeds with zero rows, so
    ''' callers can tell the two cases apart.
    ''' </summary>
    Public Function ExecuteQuery(ByVal query As String) As DataTable
        Dim result As DataTable = Nothing
        Try
            Using connection As OleDbConnection = New OleDbConnection(_connectionString)
                Using adapter As OleDbDataAdapter = New OleDbDataAdapter(query, connection)
                    Try
                        connection.Open()
                        result = New DataTable
                        adapter.Fill(result)
                    Catch ex As Exception
                        ' Discards a table that Fill may have partly loaded before the error.
                        result = Nothing
                        If _showMessage Then MsgBox("QUERY ERROR:" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, NomeProgramma)
                    End Try
                    If Not connection.State = ConnectionState.Closed Then
                        connection.Close()
                    End If
                End Using
            End Using
        Catch ex As Exception
            If _showMessage Then MsgBox("CONNECTION ERROR:" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, NomeProgramma)
        End Try
        Return result
    End Function

End Class
