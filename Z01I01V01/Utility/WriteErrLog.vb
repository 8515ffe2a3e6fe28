Namespace Utility

    ''' <summary>エラーログ出力</summary>
    Public NotInheritable Class WriteErrLog

        ''' <summary>例外をプログラムのフォルダの Log\yyyyMMdd.log に追記します。argShowMessage が True なら画面にも表示します。</summary>
        Public Shared Sub WriteErrLog(ByVal argException As Exception, ByVal argShowMessage As Boolean)
            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log")
            ' The Log folder is created if it is missing, so the first entry of a day never fails
            ' for lack of a folder.
            Directory.CreateDirectory(folder)
            ' There is one file per day, and each entry is the time followed by the full exception
            ' text, including the stack trace.
            File.AppendAllText(Path.Combine(folder, Now.ToString("yyyyMMdd") & ".log"), Now.ToString("yyyy/MM/dd HH:mm:ss ") & argException.ToString() & Environment.NewLine)
            ' The message box shows only the exception's Message, not the logged details.
            If argShowMessage Then MessageBox.Show(argException.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

    End Class

End Namespace
