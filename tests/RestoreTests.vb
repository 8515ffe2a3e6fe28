Imports BackupRestoreScreens

''' <summary>リストアを実行 on both platforms, バッチファイルを出力, and Execute.</summary>
Public Class RestoreTests

    Private ReadOnly BackupName As String = Today.ToString("yyyyMMdd") & "_" & Environment.MachineName

    ''' <summary>Backs up through the screen into a new folder and returns the zip.</summary>
    Private Function BackUp() As String
        ' A fresh folder means the zip is its only file, which later checks rely on after a
        ' restore.
        Dim folder As String = NewFolder()
        TestSetup.BackUp(folder)
        Return Path.Combine(folder, BackupName & ".zip")
    End Function

    ''' <summary>
    ''' The exit code defaults to 0, the code a restore ends its process with. Exit code 3 means the
    ''' job returned without ending the process.
    ''' </summary>
    Private Function RestoreMessages(ByVal file As String, Optional ByVal login As Boolean = True, Optional ByVal exitCode As Integer = 0) As String
        Dim result As Tuple(Of Integer, String) = ChildProcess.Restore(file, login)
        Assert.Equal(exitCode, result.Item1)
        Return result.Item2
    End Function

    <Fact>
    Public Sub MdbRestoreFromABackupZipPutsTheRowsBack()
        Dim database As String = SetUp(0)
        Menu.Login({"U01", "山田"})
        Dim zip As String = BackUp()
        ' These changes come after the backup: an extra user row and a changed tracking value,
        ' both of which the restore must undo.
        Sql(database, "INSERT INTO T070UsrLinMst VALUES ('M0002', 'P02'); UPDATE T070TsuisekiNo SET tsuisekinoto = 9000")
        Assert.StartsWith("リストアが終了しました。", RestoreMessages(zip))
        Assert.Equal(1, Sql(database, "SELECT com_member_id FROM T070UsrLinMst").Rows.Count)
        Assert.Equal({"5001", "PC01"}, Sql(database, "SELECT tsuiseki_no_now, pc_discrm_cd FROM T070TsuisekiNo, T070MemberDic").Rows(0).ItemArray.Select(AddressOf Convert.ToString))
        ' After the restore, every T070VerInf row has the same first 14 characters of the three
        ' joined columns, so DISTINCT leaves one value.
        Assert.Equal({"19700101090000"}, Sql(database, "SELECT DISTINCT download_ver || update_ver || before_check_date FROM T070VerInf").Rows.Cast(Of DataRow).Select(Function(row) Left(row(0), 14)))
        ' Files extracted from the zip are removed, leaving the zip alone in its folder.
        Assert.Equal({zip}, Directory.GetFiles(Path.GetDirectoryName(zip)))
    End Sub

    ''' <summary>A chosen labelprint.accdb keeps its PC code only when it is this PC's, logged in or not.</summary>
    <Theory>
    <InlineData(False, True)>
    <InlineData(False, False)>
    <InlineData(True, False)>
    Public Sub MdbRestoreOfAnotherPcsDatabaseResetsItsPcCode(ByVal ownPc As Boolean, ByVal login As Boolean)
        Dim database As String = SetUp(0)
        Dim chosen As String = Path.Combine(NewFolder(), "labelprint.accdb")
        File.Copy(database, chosen)
        ' Giving the copy a different PC code makes it another PC's database. Only then is
        ' pc_discrm_cd reset to NULL by the restore.
        If Not ownPc Then Sql(chosen, "UPDATE T070MemberDic SET pc_discrm_cd = 'PC99'")
        RestoreMessages(chosen, login)
        Assert.Equal(If(ownPc, "PC01", CObj(DBNull.Value)), Sql(database, "SELECT pc_discrm_cd FROM T070MemberDic").Rows(0)(0))
        ' Restoring from a chosen file leaves that file in place.
        Assert.True(File.Exists(chosen))
    End Sub

    <Fact>
    Public Sub ServerRestoreRefusesOtherSessionsAndMissingFiles()
        SetUp(1)
        Menu.Login({"U01", "山田"})
        ' A session from another host makes the restore refuse before anything else is checked.
        Sql(Path.Combine(Byd.Connection.DataAccess.ServerFolder, "master.mdf"), "INSERT INTO sysprocesses (dbid, hostname) SELECT dbid, 'OTHERPC' FROM sysdatabases")
        Using form As BackupRestoreForm = OpenForm(), answerer As New DialogAnswerer
            form.MainTab.SelectedIndex = 1
            form.btnLogin.PerformClick()
            ' Once that session is removed, the empty source box is reported, then a path to a
            ' file that does not exist.
            Sql(Path.Combine(Byd.Connection.DataAccess.ServerFolder, "master.mdf"), "DELETE FROM sysprocesses WHERE hostname = 'OTHERPC'")
            form.btnLogin.PerformClick()
            form.txtListFolder.Text = Path.Combine(AppFolder, "missing.zip")
            form.btnLogin.PerformClick()
            Assert.Equal({"他の端末が接続しているのでリストアできません。", "入力元フォルダが入力されていません。", "サーバー端末の入力元ファイルが存在しません。"}, answerer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ServerRestoreOnAnotherComputerSaysSo()
        ' The host ::1 is not taken as this computer. The child runs without a login and is
        ' expected to return with exit code 3 rather than end the process.
        SetUp(1, "::1\LABELPRINT")
        Menu.Login({"U01", "山田"})
        Dim zip As String = BackUp()
        Dim messages As String = RestoreMessages(zip, False, 3)
        Assert.StartsWith("この端末ではリストア処理は出来ません。", messages)
        Assert.EndsWith("処理失敗しました。" & Environment.NewLine, messages)
        ' Nothing extracted is left beside the zip after the failure.
        Assert.Equal({zip}, Directory.GetFiles(Path.GetDirectoryName(zip)))
    End Sub

    <Fact>
    Public Sub ServerRestoreWritesRestoreBatch()
        ' A data source named after this machine makes the restore write restore.bat in AppFolder.
        SetUp(1, Environment.MachineName & "\LABELPRINT")
        Menu.Login({"U01", "山田"})
        Dim zip As String = BackUp()
        Dim batch As String = Path.Combine(AppFolder, "restore.bat")
        ' Deleting the batch first proves that the text read below was written by this restore.
        File.Delete(batch)
        ChildProcess.Restore(zip, True)
        ' The batch is read as code page 932 (Shift-JIS), the encoding it is expected to be
        ' written in.
        Dim text As String = File.ReadAllText(batch, System.Text.Encoding.GetEncoding(932))
        Dim bak As String = Path.Combine(AppFolder, BackupName & ".bak")
        Dim server As String = Byd.Connection.DataAccess.ServerFolder
        Assert.Contains("RESTORE DATABASE LabelPrint FROM DISK = '" & bak & "' WITH MOVE N'LabelPrint' TO '" & Path.Combine(server, "LabelPrint.mdf") &
                        "', MOVE N'LabelPrint_log' TO '" & Path.Combine(server, "LabelPrint_log.ldf") & "'", text)
        Assert.Contains("-d LabelPrint -Q """ & Entity.T070MemberDic.ResetPcHanbetsuCDSQL & """", text)
        ' The batch ends by deleting the .bak it restored from.
        Assert.EndsWith("del """ & bak & """", text)
        ' The settings hold a password, but the batch passes no -P argument.
        Assert.DoesNotContain(" -P ", text)
    End Sub

    <Fact>
    Public Sub BatchFileOutputOnAClient()
        SetUp(1, "DBHOST\LABELPRINT")
        Menu.Login({"U01", "山田"})
        Dim folder As String = NewFolder()
        Using form As BackupRestoreForm = OpenForm(), answerer As New DialogAnswerer
            form.MainTab.SelectedIndex = 1
            ' The first click has no folder. The second has a folder but no dump path, and writes
            ' no file.
            form.btnLogin.PerformClick()
            form.txtListBFolder.Text = folder
            form.btnLogin.PerformClick()
            Assert.Empty(Directory.GetFiles(folder))
            form.txtListBdmpPath.Text = "D:\backup\20261201_PC.bak"
            ' A folder that does not exist is rejected before any batch is written.
            form.txtListBFolder.Text = Path.Combine(folder, "missing")
            form.btnLogin.PerformClick()
            form.txtListBFolder.Text = folder
            form.btnLogin.PerformClick()
            Assert.Equal({"出力先フォルダは必須です。", "サーバー端末の入力元ファイルは必須です。", "出力先フォルダが存在しません。", "データベースバックアップ／リストアが完了しました。"}, answerer.Messages)
        End Using
        ' The client's batch is named RESTORE, then the date as yyMMdd, then .bat.
        Dim text As String = File.ReadAllText(Path.Combine(folder, "RESTORE" & Today.ToString("yyMMdd") & ".bat"), System.Text.Encoding.GetEncoding(932))
        Assert.Contains("FROM DISK = 'D:\backup\20261201_PC.bak' WITH MOVE N'LabelPrint' TO '" & Path.Combine(Byd.Connection.DataAccess.ServerFolder, "LabelPrint.mdf"), text)
        Assert.DoesNotContain(" -P ", text)
    End Sub

    <Fact>
    Public Sub ExecuteReturnsTheCommandsOutput()
        SetUp(0)
        Using form As BackupRestoreForm = OpenForm()
            Dim functions As New BackupRestoreFunctions(form)
            ' Execute returns the command's standard output, and an empty command gives an empty
            ' string.
            Assert.Equal("hello" & vbLf, functions.Execute("echo hello", 0))
            Assert.Equal("", functions.Execute("", 0))
            ' Runs on a task with a 30-second wait, so a hang on large output fails the test
            ' instead of blocking the run.
            Dim large As Task(Of String) = Task.Run(Function() functions.Execute("seq 20000", 0))
            Assert.True(large.Wait(30000))
            Assert.EndsWith(vbLf & "20000" & vbLf, large.Result)
        End Using
    End Sub

End Class
