' The tests share the screen's static login and one database: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A restore ends its process, so its tests run it here, in a process of its own: リストアを実行 on
''' the screen with the file of the first argument, logged in through the menu when a second
''' argument is given. Each message shown is printed; exit code 3 means the job returned.
''' </summary>
Module ChildProcess

    Sub Main(ByVal args() As String)
        Console.OutputEncoding = Text.Encoding.UTF8
        If args.Length > 1 Then Menu.Login({"U01", "山田"})
        Using form As BackupRestoreScreens.BackupRestoreForm = OpenForm(), answerer As New DialogAnswerer
            form.MainTab.SelectedTab = form.TabPage2
            form.txtListFolder.Text = args(0)
            form.btnLogin.PerformClick()
        End Using
        Environment.Exit(3)
    End Sub

    ''' <summary>Runs the restore of a file in a child process; returns its exit code and printed messages.</summary>
    Friend Function Restore(ByVal file As String, ByVal login As Boolean) As Tuple(Of Integer, String)
        Byd.Connection.DataAccess.CloseAll()
        Dim start As New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}""{2}", Reflection.Assembly.GetExecutingAssembly().Location, file, If(login, " login", ""))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        Using child As Process = Process.Start(start)
            Dim output As Task(Of String) = child.StandardOutput.ReadToEndAsync()
            If Not child.WaitForExit(60000) Then child.Kill()
            child.WaitForExit()
            Return Tuple.Create(child.ExitCode, output.Result)
        End Using
    End Function

End Module
