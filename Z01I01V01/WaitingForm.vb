''' <summary>
''' 処理中画面。表示されると呼び出し元画面の ProcessWithWaitingForm を実行し、終われば閉じます。
''' </summary>
Public Class WaitingForm
    Inherits Form

    ''' <summary>
    ''' The screen whose ProcessWithWaitingForm runs while this form is displayed.
    ''' </summary>
    Private ReadOnly m_Owner As Forms.BaseSubForm
    Private ReadOnly lblMessage As New Label
    Private ReadOnly btnCancel As New Controls.FunctionButton

    Public Sub New(ByVal argOwner As Forms.BaseSubForm)
        m_Owner = argOwner
        Me.Text = "処理中"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ControlBox = False
        Me.ClientSize = New Size(320, 100)
        lblMessage.SetBounds(12, 20, 296, 24)
        btnCancel.SetBounds(120, 60, 80, 26)
        btnCancel.Text = "中止"
        ' Clicking the cancel button closes the form.
        AddHandler btnCancel.Click, Sub() Me.Close()
        Me.Controls.Add(lblMessage)
        Me.Controls.Add(btnCancel)
    End Sub

    Public Sub SetMessage(ByVal argMessage As String)
        lblMessage.Text = argMessage
    End Sub

    ''' <summary>
    ''' Lets the owner's processing hide the cancel button.
    ''' </summary>
    Public Sub HideFunctionButton()
        btnCancel.Visible = False
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        ' Painting first makes the form and its message visible before the processing call blocks
        ' the UI thread.
        Me.Refresh()
        ' Processing runs synchronously on the UI thread and its result is ignored; if it throws,
        ' the Close below is not reached.
        m_Owner.ProcessWithWaitingForm(Me)
        Me.Close()
    End Sub

End Class
