Namespace Forms

    ''' <summary>
    ''' サブ画面の基底クラス。ロード時に Initialize、InitializeForm の順に呼び出します。
    ''' </summary>
    Public Class BaseSubForm
        Inherits Form

        ''' <summary>入力チェックと値クリアの対象コントロール</summary>
        Protected m_Controls As New List(Of Controls.IControlEx)

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            ' Both initialisation steps run before the base OnLoad raises Load, so Load handlers
            ' see a form that is already set up.
            Initialize()
            InitializeForm()
            MyBase.OnLoad(e)
        End Sub

        ''' <summary>初期設定（派生画面で実装）</summary>
        Protected Overridable Sub Initialize()
        End Sub

        ''' <summary>画面初期化（派生画面で実装）</summary>
        Protected Overridable Sub InitializeForm()
        End Sub

        ''' <summary>m_Controls の入力値をクリアします。</summary>
        Protected Sub ClearControlsValue()
            For Each control As Controls.IControlEx In m_Controls
                ' Only TextBox and CheckBox types are cleared; any other control in the list keeps
                ' its value.
                If TypeOf control Is TextBox Then
                    DirectCast(control, TextBox).Text = String.Empty
                ElseIf TypeOf control Is CheckBox Then
                    DirectCast(control, CheckBox).Checked = False
                End If
            Next
        End Sub

        ''' <summary>項目チェック（派生画面で実装）</summary>
        Protected Overridable Function CheckItem(ByVal argControl As Controls.IControlEx) As Boolean
            ' The default accepts every control, so CheckGroup returns True unless a derived
            ' screen overrides this method.
            Return True
        End Function

        ''' <summary>m_Controls の各項目をチェックし、最初のエラーで False を返します。</summary>
        Protected Function CheckGroup() As Boolean
            For Each control As Controls.IControlEx In m_Controls
                ' Controls are checked in list order and checking stops at the first failure; an
                ' empty list passes.
                If Not CheckItem(control) Then Return False
            Next
            Return True
        End Function

        ''' <summary>WaitingForm の表示中に行う処理（派生画面で実装）</summary>
        Public Overridable Function ProcessWithWaitingForm(ByVal argWaitingForm As WaitingForm) As Boolean
            ' WaitingForm calls this from OnShown and ignores the result, then closes itself.
            Return True
        End Function

    End Class

End Namespace
