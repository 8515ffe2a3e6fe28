' Looks up the T070MemberDic rows for the member and PC held in SystemContext whose validity
' period covers today. The SQL is built as text, with the IDs turned into SQL literals by
' SqlHelper and today's date given as the SQL expression from SqlHelper.ConvertSqlDataToLng. It is
' run through a PreparedQuery from the shared DataAccess instance, which is disposed afterwards,
' and the rows are returned as a DataTable.
Imports Byd.Connection
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Configuration
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Utility

Public Class EntT070MemberDic
    Inherits jp.pelrora.LabelPrintClient.Z01I01V01.Entity.T070MemberDic

#Region "定数"
#End Region 'End 定数

#Region "変数"

#End Region 'End 変数


#Region "プロパティ"
#End Region 'End プロパティ

#Region "関数"

    ''' <summary>
    ''' 1.会員情報を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetMemberData() As DataTable

        Dim result As New DataTable

        Dim accessor As PreparedQuery = Nothing
        Dim sql As Text.StringBuilder = New Text.StringBuilder

        Try
            ' SQL作成
            Dim wkTodaySql As String = SqlHelper.ConvertSqlDataToLng()

            sql.Append(" SELECT                            ")
            sql.Append("	    com_member_id	      	      ")
            sql.Append(",	com_pc_id	      	      	  ")
            sql.Append(",	apl_stt_ymd	      	      	  ")
            sql.Append(",	apl_tmt_ymd	      	      	  ")
            sql.Append(",	pc_discrm_cd	      	      ")
            sql.Append(",	trd_stop_kbn	      	      ")
            sql.Append(",	platform_id	      	      	  ")
            sql.Append(",	db_sbt	      	      	      ")
            sql.Append(",	env_kbn	      	      	      ")
            sql.Append(",	acd_status_lbk_xst	          ")
            sql.Append(",	tel_dic_use_kbn	              ")
            sql.Append(",	mlt_add_mode_kbn	          ")
            sql.Append(",	cst_xst	                      ")
            sql.Append(",	cst_biko	                  ")
            sql.Append(",	toroku_ymd	                  ")
            sql.Append(",	koshin_ymd                    ")
            sql.Append(",	koshin_login_group_id	      ")
            sql.Append(",	koshin_login_user_id	      ")
            sql.Append(" FROM T070MemberDic                ")

            ' The 1=1 condition lets every following filter begin with AND.
            sql.Append(" WHERE 1=1                         ")
            ' Rows must match both the member ID and the PC ID of the current context.
            sql.Append(" AND com_member_id = " & SqlHelper.GetSqlCharForString(SystemContext.ComMemberID))
            sql.Append(" AND com_pc_id = " & SqlHelper.GetSqlCharForString(SystemContext.ComPcID))
            ' Both period bounds are inclusive, so a row whose apl_stt_ymd and apl_tmt_ymd both
            ' equal today is still returned.
            sql.Append(" AND T070MemberDic.apl_stt_ymd <=" & wkTodaySql & "")
            sql.Append(" AND T070MemberDic.apl_tmt_ymd >=" & wkTodaySql & "")

            ' SQL実行・結果返却
            accessor = DataAccess.GetInstance.CreatePreparedQuery(sql.ToString)
            ' The result may hold several rows when periods overlap, or none when nothing is valid
            ' today.
            accessor.Fill(result)
        Catch ex As Exception
            Throw ex
        Finally
            ' Disposal happens in Finally, so the query is released even when Fill throws.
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
