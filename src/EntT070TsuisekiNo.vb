' Resets the current tracking number in T070TsuisekiNo to one past its stop value and records the
' login group and user from SystemContext as the last updater. The statement runs through a
' PreparedQuery from the shared DataAccess instance.
Imports Byd.Connection
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Configuration
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Utility

Public Class EntT070TsuisekiNo
    Inherits jp.pelrora.LabelPrintClient.Z01I01V01.Entity.T070TsuisekiNo

#Region "定数"
#End Region 'End 定数

#Region "変数"

#End Region 'End 変数

#Region "プロパティ"
#End Region 'End プロパティ

#Region "関数"

    ''' <summary>
    ''' 1.追跡No更新処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateTsuisekiNo()

        Dim accessor As PreparedQuery = Nothing
        Dim sql As Text.StringBuilder = New Text.StringBuilder

        ' The statement has no WHERE clause, so it updates every row in the table.
        sql.Append("UPDATE T070TsuisekiNo SET ")                                        ' 更新
        ' For example, tsuisekinoto 500 sets tsuiseki_no_now to 501.
        sql.Append("  tsuiseki_no_now = tsuisekinoto + 1 ")                             ' 追跡No.(現在）= 追跡No.(止め)+ 1
        sql.Append(" ,koshin_login_group_id = " & SqlHelper.GetSqlCharForString(SystemContext.LoginGroupID))    ' ログイングループID
        sql.Append(" ,koshin_login_user_id = " & SqlHelper.GetSqlCharForString(SystemContext.LoginUserID))      ' ログインユーザーID

        Try

            ' SQL実行
            accessor = DataAccess.GetInstance.CreatePreparedQuery(sql.ToString)
            ' The number of affected rows is not returned to the caller.
            accessor.ExecuteNoQuery()
        Catch ex As Exception
            Throw ex
        Finally
            If accessor IsNot Nothing Then
                accessor.Dispose()
            End If
        End Try

    End Sub

#End Region 'End 関数

#Region "コンストラクタ"

#End Region 'End コンストラクタ

End Class
