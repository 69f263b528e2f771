Imports System.Data.OleDb

''' <summary> The licence kept in a database (OLE DB) instead of License.lic: one value in one column. </summary>
Public Class DataManager

    Public Shared strCnn As String = String.Empty
    Public Shared DBtarget As String = String.Empty
    Public Shared TableTarget As String = String.Empty
    Public Shared columnTarget As String = String.Empty

    ''' <summary> Writes the licence: updates the row, or inserts it when there is none. </summary>
    Public Shared Sub InsUpd(ByVal value As String)
        Using connection As New OleDbConnection(strCnn)
            connection.Open()
            Using update As New OleDbCommand(String.Format("UPDATE [{0}] SET [{1}] = ?", TableTarget, columnTarget), connection)
                update.Parameters.AddWithValue("value", value)
                If update.ExecuteNonQuery() > 0 Then Return
            End Using
            Using insert As New OleDbCommand(String.Format("INSERT INTO [{0}] ([{1}]) VALUES (?)", TableTarget, columnTarget), connection)
                insert.Parameters.AddWithValue("value", value)
                insert.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary> The licence, or an empty text. </summary>
    Public Shared Function Retrieve() As String
        Using connection As New OleDbConnection(strCnn), command As New OleDbCommand(String.Format("SELECT [{0}] FROM [{1}]", columnTarget, TableTarget), connection)
            connection.Open()
            Dim value As Object = command.ExecuteScalar()
            Return If(value Is Nothing OrElse IsDBNull(value), String.Empty, value.ToString())
        End Using
    End Function

End Class
