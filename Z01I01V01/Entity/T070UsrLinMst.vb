Namespace Entity

    ''' <summary>T070UsrLinMst（利用者）</summary>
    Public NotInheritable Class T070UsrLinMst

        ''' <summary>利用者の会員ID・PC IDの一覧</summary>
        Public Shared Function GetUserLinMstData() As DataTable
            ' With no users the table is empty rather than Nothing, so callers check Rows.Count.
            Dim result As New DataTable
            ' Every row is read without a filter or an ORDER BY, so which row comes first is not
            ' fixed here.
            Using query As PreparedQuery = DataAccess.GetInstance.CreatePreparedQuery("SELECT com_member_id, com_pc_id FROM T070UsrLinMst")
                query.Fill(result)
            End Using
            Return result
        End Function

    End Class

End Namespace
