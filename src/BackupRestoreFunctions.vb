Imports jp.pelrora.LabelPrintClient.Z01I01V01.Utility
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Configuration
Imports C1.C1Zip

''' <summary>
''' Reads the backup settings from the form's controls and runs shell commands for the screen.
''' </summary>
Public Class BackupRestoreFunctions

#Region "定数"
#End Region 'End 定数

#Region "変数"
    ''' <summary>画面メンバ</summary>
    ''' <remarks></remarks>
    Private frm As BackupRestoreForm
#End Region 'End 変数

#Region "プロパティ"
#End Region 'End プロパティ

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="argfrm">フォームのインスタンス</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal argfrm As BackupRestoreForm)
        frm = argfrm
    End Sub
#End Region 'End コンストラクタ

#Region "Public関数"
    ''' <summary>検索条件設定処理</summary>
    ''' <returns>検索条件</returns>
    ''' <remarks></remarks>
    Public Function GetCondition() As Hashtable

        ' The keys below become the backup settings; both backup flags are "1" when checked
        ' and "0" otherwise.
        Dim parameter As New Hashtable

        '起動時バックアップの有無
        Dim backupKbn As String = String.Empty
        If frm.chkSystemStartBackup.Checked Then
            backupKbn = "1"
        Else
            backupKbn = "0"
        End If
        parameter.Item("startup_backup_kbn") = backupKbn

        '終了時バックアップの有無
        If frm.chkSystemEndBackup.Checked Then
            backupKbn = "1"
        Else
            backupKbn = "0"
        End If
        parameter.Item("exit_backup_kbn") = backupKbn

        'バックアップ先パス
        parameter.Item("backup_path") = frm.txtFolder.Text.Trim()

        '保持日数
        parameter.Item("hoji_date") = frm.txtHojiDate.Value

        ' backup_path is trimmed, while hoji_date holds the control's Value unconverted.
        Return parameter

    End Function

    ''' <summary>
    ''' コマンドを実行し、標準出力を返す
    ''' </summary>
    ''' <param name="argCommand">実行するコマンド</param>
    ''' <param name="argSeconds">待機時間(0の場合は終了まで待機)</param>
    ''' <returns>標準出力</returns>
    ''' <remarks>WaitForExitを引数で利用するとコマンドプロンプトが閉じなくなる問題がある</remarks>
    Public Function Execute(ByVal argCommand As String, ByVal argSeconds As Integer) As String

        Dim stdOut As String = String.Empty

        ' An empty command starts no process and returns "".
        If (argCommand <> String.Empty) Then

            Dim prc As New Process()
            Dim psi As New ProcessStartInfo()
            psi.FileName = "cmd.exe"
            ' /C makes cmd exit after the command; argCommand is passed unchanged, so any
            ' quoting must be done by the caller.
            psi.Arguments = "/C " & argCommand
            psi.UseShellExecute = False
            psi.RedirectStandardInput = True
            psi.RedirectStandardOutput = True
            psi.CreateNoWindow = True

            prc.StartInfo = psi

            Try
                If (prc.Start() = True) Then
                    ' The output is read while waiting, so a command that writes more than the
                    ' pipe holds is not blocked.
                    Dim output As Task(Of String) = prc.StandardOutput.ReadToEndAsync()
                    '終了するまで待機する
                    If (argSeconds = 0) Then
                        prc.WaitForExit()
                        stdOut = output.Result
                    ElseIf output.Wait(argSeconds * 1000) Then
                        ' The output is returned only when it ends within argSeconds seconds.
                        stdOut = output.Result
                    End If
                End If
            Catch ex As Exception
            End Try
            prc.Dispose()

        End If

        ' Returns "" when the process fails to start, its output does not end in time, or any
        ' exception occurs, because the Catch block discards the error.
        Return stdOut

    End Function
#End Region 'End Public関数

#Region "Private関数"
#End Region 'End Private関数

End Class
