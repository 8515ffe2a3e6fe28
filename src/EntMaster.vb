' Reads SQL Server system information through the shared DataAccess instance. getDBServer returns
' the server's machine name, and GetDBConnection counts the processes attached to the current
' connection's database, grouped by client host. Each method builds its SQL text, wraps it in a
' PreparedQuery from DataAccess.GetInstance and releases that query once it has been read. Any
' error is passed on to the caller.
Imports Byd.Connection
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Utility

Public Class EntMaster

#Region "定数"
#End Region 'End 定数

#Region "変数"
#End Region 'End 変数

#Region "プロパティ"
#End Region 'End プロパティ

#Region "関数"

    ''' <summary>
    ''' 1.データベースサーバー名を取得する(master)
    ''' </summary>
    ''' <remarks></remarks>
    Public Function getDBServer() As String

        Dim dr As DataRow

        Dim sql As New Text.StringBuilder()

        ' SERVERPROPERTY returns a sql_variant, so it is converted to sysname to give the srvname
        ' column a plain string type.
        sql.Append(" SELECT CONVERT(sysname, SERVERPROPERTY('MachineName')) as srvname ")

        Try
            Using accessor As PreparedQuery = DataAccess.GetInstance.CreatePreparedQuery(sql.ToString)

                dr = accessor.GetFirstRow()
                If Not dr Is Nothing Then
                    ' The value goes through ReplaceNullValueAsString with "" as the fallback for
                    ' a DBNull column.
                    Return ReplaceNullValueAsString(dr("srvname"), "")
                End If

                ' When the query yields no row, an empty string is returned.
                Return ""

            End Using
        Catch ex As Exception
            Throw ex
        Finally
            dr = Nothing
        End Try

    End Function

    ''' <summary>
    ''' バックアップ前にデータベース接続状況を確認する
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetDBConnection() As DataTable

        Dim result As New DataTable
        Dim accessor As PreparedQuery = Nothing
        Dim sql As New Text.StringBuilder


        Try

            Dim dbAccess As DataAccess = DataAccess.GetInstance

            sql.Append("  SELECT ")
            sql.Append("      p.hostname as hostname , ")
            sql.Append("      d.name as name , ")
            sql.Append("      count(*)  as CNT ")
            sql.Append("  FROM ")
            sql.Append("      master.dbo.sysprocesses as p, ")
            sql.Append("      master.dbo.sysdatabases as d ")
            sql.Append("  WHERE ")
            sql.Append("      p.dbid = d.dbid AND ")
            ' Single quotes in the database name are doubled so the name stays inside the literal,
            ' e.g. O'Brien becomes 'O''Brien'.
            sql.Append("      d.name = '" & Replace(dbAccess.Connection.Database, "'", "''") & "' AND ")
            ' Processes with an empty hostname are left out of the count.
            sql.Append("      hostname <> '' ")
            sql.Append("  GROUP BY ")
            sql.Append("      p.hostname, ")
            sql.Append("      d.name ")

            'SQLを作成する
            accessor = dbAccess.CreatePreparedQuery(sql.ToString)

            ' The table gets one row per host, with CNT as its process count; it stays empty when
            ' no process matches.
            accessor.Fill(result)
        Catch ex As Exception
            Throw ex
        Finally
            If accessor IsNot Nothing Then
                accessor.Dispose()
            End If
        End Try

        Return result

    End Function
#End Region 'End 関数

#Region "コンストラクタ"

#End Region 'End コンストラクタ

End Class
