Namespace Entity

    ''' <summary>T070MstBkupRestore（ログイン中の会員・PCのバックアップ設定）</summary>
    Public NotInheritable Class T070MstBkupRestore

        ''' <summary>
        ''' Every statement is limited to the logged-in member and PC, so each of them has at most
        ''' the one row these key columns identify.
        ''' </summary>
        Private Const KEY_CONDITION As String = " WHERE com_member_id = @com_member_id AND com_pc_id = @com_pc_id"

        Public Shared Function FindByPrimaryKey() As DataRow
            ' An empty hashtable adds only the two key parameters; the result is Nothing when no
            ' row exists.
            Using query As PreparedQuery = CreateQuery("SELECT * FROM T070MstBkupRestore" & KEY_CONDITION, New Hashtable)
                Return query.GetFirstRow()
            End Using
        End Function

        ''' <summary>キー（列名）と値の行を登録します。</summary>
        Public Shared Sub InsertData(ByVal argData As Hashtable)
            ' Columns and placeholders come from the same Keys enumeration, so they line up; a key
            ' named com_member_id or com_pc_id would repeat a column already listed.
            Dim columns As String = String.Join(", ", argData.Keys.Cast(Of String))
            Dim values As String = String.Join(", ", argData.Keys.Cast(Of String).Select(Function(key) "@" & key))
            Execute("INSERT INTO T070MstBkupRestore (com_member_id, com_pc_id, " & columns & ") VALUES (@com_member_id, @com_pc_id, " & values & ")", argData)
        End Sub

        ''' <summary>キー（列名）の値を更新します。</summary>
        Public Shared Sub UpdateData(ByVal argData As Hashtable)
            ' For example, {last_backup_ymd} gives SET last_backup_ymd = @last_backup_ymd,
            ' followed by the key condition.
            Dim columns As String = String.Join(", ", argData.Keys.Cast(Of String).Select(Function(key) key & " = @" & key))
            Execute("UPDATE T070MstBkupRestore SET " & columns & KEY_CONDITION, argData)
        End Sub

        Private Shared Sub Execute(ByVal argSql As String, ByVal argData As Hashtable)
            Using query As PreparedQuery = CreateQuery(argSql, argData)
                ' The query is disposed as soon as it has run.
                query.ExecuteNoQuery()
            End Using
        End Sub

        ''' <summary>
        ''' The caller owns the returned query and must dispose of it.
        ''' </summary>
        Private Shared Function CreateQuery(ByVal argSql As String, ByVal argData As Hashtable) As PreparedQuery
            Dim query As PreparedQuery = DataAccess.GetInstance.CreatePreparedQuery(argSql)
            query.AddParameter("@com_member_id", Configuration.SystemContext.ComMemberID)
            query.AddParameter("@com_pc_id", Configuration.SystemContext.ComPcID)
            For Each key As String In argData.Keys
                ' Each data key becomes an @key parameter, added after the two key parameters.
                query.AddParameter("@" & key, argData(key))
            Next
            Return query
        End Function

    End Class

End Namespace
