Imports System.Data.OleDb

Namespace Global.DataManager

    Public Module Common

        Public Enum enAlertType
            ''' <summary> Errors are kept quiet (the caller checks the result). </summary>
            None
            ''' <summary> Errors are shown to the user. </summary>
            Normal
        End Enum

    End Module

    ''' <summary> The label database (OLE DB): queries, scalars and commands. </summary>
    Public Class DataManager

        Public Property ConnectionString As String = String.Empty
        Public Property ShowAlerts As Common.enAlertType = Common.enAlertType.Normal

        ''' <summary> The rows of the query, or Nothing when it fails. </summary>
        Public Function ExecuteQuery(ByVal query As String) As DataTable
            Try
                Using connection As New OleDbConnection(ConnectionString), adapter As New OleDbDataAdapter(query, connection)
                    Dim table As New DataTable
                    adapter.Fill(table)
                    Return table
                End Using
            Catch ex As Exception
                Alert(ex)
                Return Nothing
            End Try
        End Function

        Public Function ExecuteScalar(ByVal query As String) As Object
            Try
                Using connection As New OleDbConnection(ConnectionString), command As New OleDbCommand(query, connection)
                    connection.Open()
                    Return command.ExecuteScalar()
                End Using
            Catch ex As Exception
                Alert(ex)
                Return Nothing
            End Try
        End Function

        Public Function ExecuteCommand(ByVal query As String) As Boolean
            Return Execute(query, Nothing, Nothing)
        End Function

        ''' <summary> Runs the command with one binary parameter (the label's content). </summary>
        Public Function ExecuteCommand(ByVal query As String, ByVal parameterName As String, ByVal value As Byte()) As Boolean
            Return Execute(query, parameterName, value)
        End Function

        Private Function Execute(ByVal query As String, ByVal parameterName As String, ByVal value As Byte()) As Boolean
            Try
                Using connection As New OleDbConnection(ConnectionString), command As New OleDbCommand(query, connection)
                    If parameterName IsNot Nothing Then command.Parameters.Add(parameterName, OleDbType.LongVarBinary).Value = value
                    connection.Open()
                    command.ExecuteNonQuery()
                    Return True
                End Using
            Catch ex As Exception
                Alert(ex)
                Return False
            End Try
        End Function

        Private Sub Alert(ex As Exception)
            If ShowAlerts = Common.enAlertType.Normal Then MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Sub

    End Class

End Namespace
