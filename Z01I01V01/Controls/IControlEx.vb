Namespace Controls

    ''' <summary>画面の入力チェック対象となるコントロール</summary>
    Public Interface IControlEx
        ''' <summary>コントロールの識別子（コントロール名）</summary>
        ReadOnly Property Id As String
    End Interface

End Namespace
