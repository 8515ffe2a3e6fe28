Imports BackupRestoreScreens

''' <summary>The screen opened by a member logged in through the menu, and saving the backup settings.</summary>
Public Class LoginTests

    ''' <summary>
    ''' Reads the whole settings table: it is empty after SetUp, and each apply either inserts or
    ''' updates its one row.
    ''' </summary>
    Private Function Saved(ByVal database As String) As DataTable
        Return Sql(database, "SELECT * FROM T070MstBkupRestore")
    End Function

    <Fact>
    Public Sub HeaderShowsMemberGroupAndUser()
        SetUp(0)
        ' With four values the login carries a group and a user. With two values at 265 there is
        ' no group, and the group label is hidden.
        Assert.True(Menu.Login({"G01", "営業部", "U01", "山田"}))
        Using form As BackupRestoreForm = OpenForm()
            Assert.Equal("会員ID：M0001", form.lblMemberID.Text)
            Assert.Equal("グループ：営業部", form.lblGroup.Text)
            Assert.Equal("ユーザー：山田", form.lblUserNM.Text)
            ' With no group line, the user label moves up from 86 to 71 to fill the gap.
            Assert.Equal(86, form.lblUserNM.Top)
        End Using
        Menu.Login({"U01", "山田"})
        Using form As BackupRestoreForm = OpenForm()
            Assert.False(form.lblGroup.Visible)
            Assert.Equal(71, form.lblUserNM.Top)
        End Using
    End Sub

    <Fact>
    Public Sub ServerMachineNameChoosesTabsAndEnvironmentTheNotes()
        ' On the server platform, a data source whose host is localhost counts as this machine and
        ' gets the backup and restore tabs. The DBHOST source at 279 gets the backup and
        ' batch-file tabs instead.
        SetUp(1, "localhost\LABELPRINT")
        Menu.Login({"U01", "山田"})
        Using form As BackupRestoreForm = OpenForm()
            Assert.Equal({"TabPage1", "TabPage2"}, form.MainTab.TabPages.Cast(Of TabPage).Select(Function(page) page.Name))
        End Using
        Dim database As String = SetUp(1, "DBHOST\LABELPRINT")
        Menu.Login({"U01", "山田"})
        ' The answerer's Choice is what the folder dialog opened by btnListBReference returns.
        Using form As BackupRestoreForm = OpenForm(), answerer As New DialogAnswerer With {.Choice = AppFolder}
            Assert.Equal({"TabPage1", "TabPage3"}, form.MainTab.TabPages.Cast(Of TabPage).Select(Function(page) page.Name))
            form.MainTab.SelectedIndex = 1
            Assert.True(form.lblComment01.Visible AndAlso form.lblComment02.Visible AndAlso form.lblComment03.Visible)
            form.btnListBReference.PerformClick()
            Assert.Equal(AppFolder, form.txtListBFolder.Text)
        End Using
        ' The three notes follow env_kbn in T070MemberDic. The form is opened again after the
        ' update so that the new value is read.
        Sql(database, "UPDATE T070MemberDic SET env_kbn = '0'")
        Using form As BackupRestoreForm = OpenForm()
            form.MainTab.SelectedIndex = 1
            Assert.False(form.lblComment01.Visible OrElse form.lblComment02.Visible OrElse form.lblComment03.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ApplyInsertsThenUpdatesTheSettingsRow()
        Dim database As String = SetUp(1)
        Menu.Login({"U01", "山田"})
        Dim folder As String = NewFolder()
        Using form As BackupRestoreForm = OpenForm(), answerer As New DialogAnswerer
            ' On this platform the default folder is C:\dbbak, not a folder under AppFolder as on
            ' the file-database platform.
            Assert.Equal("C:\dbbak", form.txtFolder.Text)
            Assert.Equal("5", form.txtHojiDate.Value)
            form.chkSystemStartBackup.Checked = True
            form.txtFolder.Text = folder
            form.btnLogin.PerformClick()
            ' Only the confirmation is shown. The answerer replies OK, so the settings are saved.
            Assert.Equal({"バックアップの設定を適用します。よろしいですか？"}, answerer.Messages)
        End Using
        Using form As BackupRestoreForm = OpenForm(), answerer As New DialogAnswerer
            Assert.True(form.chkSystemStartBackup.Checked)
            Assert.False(form.chkSystemEndBackup.Checked)
            Assert.Equal(folder, form.txtFolder.Text)
            form.chkSystemEndBackup.Checked = True
            form.btnLogin.PerformClick()
        End Using
        ' Single proves that the second apply updated the row rather than inserting another one.
        Dim row As DataRow = Saved(database).Rows.Cast(Of DataRow).Single()
        ' The key columns come from the logged-in member and PC, and each checked box is stored as
        ' "1".
        Assert.Equal({"M0001", "P01", "1", "1", folder}, {row("com_member_id"), row("com_pc_id"), row("startup_backup_kbn"), row("exit_backup_kbn"), row("backup_path")})
        ' hoji_date is read back from SQLite as a Long, so 5L is compared and not the string "5".
        Assert.Equal(5L, row("hoji_date"))
    End Sub

    <Fact>
    Public Sub ApplyWithScheduleAndNoFolderOrCancelledSavesNothing()
        Dim database As String = SetUp(0)
        Menu.Login({"U01", "山田"})
        ' Answer Cancel declines the confirmation on the second click.
        Using form As BackupRestoreForm = OpenForm(), answerer As New DialogAnswerer With {.Answer = DialogResult.Cancel}
            form.chkSystemEndBackup.Checked = True
            ' With a schedule box checked, a folder of one space counts as missing and the check
            ' stops before the confirmation.
            form.txtFolder.Text = " "
            form.btnLogin.PerformClick()
            form.txtFolder.Text = AppFolder
            form.btnLogin.PerformClick()
            Assert.Equal({"出力先フォルダは必須です。", "バックアップの設定を適用します。よろしいですか？"}, answerer.Messages)
        End Using
        ' Neither attempt reached the database: the blank folder was refused and the confirmation
        ' was cancelled.
        Assert.Equal(0, Saved(database).Rows.Count)
    End Sub

    <Fact>
    Public Sub ConnectionStatusCountsSessionsOnTheCatalog()
        SetUp(1)
        Menu.Login({"U01", "山田"})
        ' The service counts sessions in sysprocesses of master.mdf under ServerFolder.
        Dim master As String = Path.Combine(Byd.Connection.DataAccess.ServerFolder, "master.mdf")
        Using form As BackupRestoreForm = OpenForm()
            Dim service As New BackupRestoreService(form)
            ' The starting rows count as the menu's own connection only.
            Assert.Equal(BackupRestoreService.Connection_Status.MenuOnly, service.GetDBConnectionMeOnly())
            ' Inserting the union twice grows n starting rows to 3n, all still from this host,
            ' which counts as MeOnly.
            Sql(master, "INSERT INTO sysprocesses (dbid, hostname) SELECT dbid, hostname FROM sysprocesses UNION ALL SELECT dbid, hostname FROM sysprocesses")
            Assert.Equal(BackupRestoreService.Connection_Status.MeOnly, service.GetDBConnectionMeOnly())
            ' One row per database with another hostname turns the status into AnyConnection.
            Sql(master, "INSERT INTO sysprocesses (dbid, hostname) SELECT dbid, 'OTHERPC' FROM sysdatabases")
            Assert.Equal(BackupRestoreService.Connection_Status.AnyConnection, service.GetDBConnectionMeOnly())
        End Using
    End Sub

End Class
