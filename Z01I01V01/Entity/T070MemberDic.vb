Namespace Entity

    ''' <summary>T070MemberDic（会員辞書）</summary>
    Public Class T070MemberDic

        ''' <summary>PC判別コード</summary>
        Public Property pc_discrm_cd As String

        ''' <summary>PC判別コードを初期化する SQL。osql -Q "..." に入るため二重引用符を含めません。</summary>
        Public Shared ReadOnly Property ResetPcHanbetsuCDSQL As String
            Get
                ' The statement has no WHERE clause, so it clears the code for every member and PC
                ' in the table.
                Return "UPDATE T070MemberDic SET pc_discrm_cd = NULL"
            End Get
        End Property

        ''' <summary>PC判別コードを初期化します。</summary>
        Public Shared Sub ResetPcHanbetsuCD()
            ' Runs on the shared connection, which opens first if nothing has opened it yet.
            Using query As PreparedQuery = DataAccess.GetInstance.CreatePreparedQuery(ResetPcHanbetsuCDSQL)
                query.ExecuteNoQuery()
            End Using
        End Sub

        ''' <summary>ログイン中の会員・PCの、本日有効な行を返します（なければ空）。</summary>
        Friend Shared Function FindValid() As T070MemberDic
            ' A fresh object is returned even when nothing matches, so callers get an empty
            ' pc_discrm_cd instead of Nothing.
            Dim dic As New T070MemberDic
            Using query As PreparedQuery = DataAccess.GetInstance.CreatePreparedQuery(
                "SELECT pc_discrm_cd FROM T070MemberDic WHERE com_member_id = @member AND com_pc_id = @pc" &
                " AND apl_stt_ymd <= @today AND apl_tmt_ymd >= @today")
                query.AddParameter("@member", Configuration.SystemContext.ComMemberID)
                query.AddParameter("@pc", Configuration.SystemContext.ComPcID)
                ' Today is passed as yyyyMMdd and both bounds are inclusive, so a row whose
                ' apl_tmt_ymd equals today's digits still matches.
                query.AddParameter("@today", Utility.SqlHelper.ConvertSqlDataToLng())
                Dim row As DataRow = query.GetFirstRow()
                ' A NULL column becomes an empty string; without a matching row, the field stays
                ' Nothing.
                If row IsNot Nothing Then dic.pc_discrm_cd = Utility.ReplaceNullValueAsString(row("pc_discrm_cd"), String.Empty)
            End Using
            Return dic
        End Function

    End Class

End Namespace
