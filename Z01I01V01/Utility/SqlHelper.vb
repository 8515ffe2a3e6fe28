Namespace Utility

    ''' <summary>SQL文字列作成の補助</summary>
    Public NotInheritable Class SqlHelper

        ''' <summary>文字列を SQL の文字列リテラルにします（Nothing は NULL）。</summary>
        Public Shared Function GetSqlCharForString(ByVal argValue As String) As String
            ' Nothing becomes the unquoted keyword NULL, not the text 'NULL'.
            If argValue Is Nothing Then Return "NULL"
            ' Each quote is doubled, so a'b becomes 'a''b'.
            Return "'" & argValue.Replace("'", "''") & "'"
        End Function

        ''' <summary>本日を適用開始・終了年月日と同じ yyyyMMdd の数値で返します。</summary>
        Public Shared Function ConvertSqlDataToLng() As String
            ' The value is a String, despite the method's name; it matches the yyyyMMdd form of
            ' the applicable date columns.
            Return Today.ToString("yyyyMMdd")
        End Function

    End Class

End Namespace
