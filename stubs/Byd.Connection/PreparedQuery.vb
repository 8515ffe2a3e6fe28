' Stand-in for the Byd.Connection data-access library: one SQL statement on the open connection.
Imports Mono.Data.Sqlite

Public Class PreparedQuery
    Implements IDisposable

    Private m_Command As SqliteCommand

    Friend Sub New(ByVal command As SqliteCommand)
        m_Command = command
    End Sub

    ''' <summary>Gives the value of the @name parameter; Nothing is stored as NULL.</summary>
    Public Sub AddParameter(ByVal name As String, ByVal value As Object)
        m_Command.Parameters.Add(New SqliteParameter(name, If(value, DBNull.Value)))
    End Sub

    Public Function GetFirstRow() As DataRow
        Dim table As New DataTable
        Fill(table)
        If table.Rows.Count = 0 Then Return Nothing
        Return table.Rows(0)
    End Function

    Public Sub Fill(ByVal table As DataTable)
        Using adapter As New SqliteDataAdapter(m_Command)
            adapter.Fill(table)
        End Using
    End Sub

    Public Function ExecuteNoQuery() As Integer
        Return m_Command.ExecuteNonQuery()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Command.Dispose()
    End Sub

End Class
