Namespace Utility

    ''' <summary>メッセージIDからメッセージ文を作ります。</summary>
    Public NotInheritable Class MessageManger

        ''' <summary>
        ''' The two completion IDs share the same text.
        ''' </summary>
        Private Shared ReadOnly m_Messages As New Dictionary(Of String, String) From {
            {"E0742019001", "{0}は必須です。"},
            {"E0742019013", "{0}に失敗しました。"},
            {"E0742019014", "リストアしたデータに利用者情報が存在しません。"},
            {"E0742019210", "{0}が存在しません。"},
            {"I0742010205", "{0}が完了しました。"},
            {"I0742010208", "{0}の設定を適用します。よろしいですか？"},
            {"I0742010214", "{0}が完了しました。"}}

        Public Shared Function GetMessage(ByVal argId As String, ByVal ParamArray argValues() As Object) As String
            ' An unknown ID throws KeyNotFoundException; for example, GetMessage("I0742010205",
            ' "バックアップ") gives "バックアップが完了しました。".
            Return String.Format(m_Messages(argId), argValues)
        End Function

    End Class

End Namespace
