Imports System.IO.Compression
Imports BackupRestoreScreens

''' <summary>すぐにバックアップを実行 on the backup tab.</summary>
Public Class BackupTests

    ''' <summary>
    ''' Matches the name the backup gives its files: today's date as yyyyMMdd, an underscore and the
    ''' machine name. The tests add .zip for the archive or .bak for the catalog copy inside it.
    ''' </summary>
    Private ReadOnly ZipName As String = Today.ToString("yyyyMMdd") & "_" & Environment.MachineName

    ''' <summary>Extracts one entry of the zip and reads its users back.</summary>
    Private Function UsersIn(ByVal zip As String, ByVal entry As String) As DataTable
        ' Extracts into a new temporary folder, so no earlier file of the same name can get in the
        ' way of ExtractToFile, which does not overwrite.
        Dim file As String = Path.Combine(NewFolder(), entry)
        Using archive As ZipArchive = ZipFile.OpenRead(zip)
            archive.GetEntry(entry).ExtractToFile(file)
        End Using
        ' Opening the extracted entry through SQLite shows that the zipped file is a usable
        ' database that still holds the sample user.
        Return Sql(file, "SELECT com_member_id FROM T070UsrLinMst")
    End Function

    <Fact>
    Public Sub MdbBackupZipsTheDatabaseFilesAndShowsTheTime()
        SetUp(0)
        Menu.Login({"U01", "山田"})
        ' The dbbak subfolder does not exist yet, so this success also shows that the backup
        ' creates its target folder.
        Dim folder As String = Path.Combine(NewFolder(), "dbbak")
        Dim lastBackup As String = Nothing
        Assert.Equal({"データベースバックアップ／リストアが完了しました。"}, BackUp(folder, lastBackup))
        Dim zip As String = Path.Combine(folder, ZipName & ".zip")
        Assert.Equal("M0001", UsersIn(zip, "labelprint.accdb").Rows(0)(0))
        ' lastBackup is the label text read after the click, so the screen must update the label
        ' before the message box closes.
        Assert.StartsWith(Today.ToString("yyyy年MM月dd日"), lastBackup)
    End Sub

    <Fact>
    Public Sub ServerBackupZipsACopyOfTheCatalog()
        Dim database As String = SetUp(1)
        Menu.Login({"U01", "山田"})
        Dim folder As String = NewFolder()
        BackUp(folder)
        ' Exactly one file is left, so the .bak copy goes into the zip and is not left beside it.
        Assert.Equal({ZipName & ".zip"}, Directory.GetFiles(folder).Select(AddressOf Path.GetFileName))
        Assert.Equal("M0001", UsersIn(Path.Combine(folder, ZipName & ".zip"), ZipName & ".bak").Rows(0)(0))
        ' The folder typed for the backup is written back to the settings table.
        Assert.Equal(folder, Sql(database, "SELECT backup_path FROM T070MstBkupRestore").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub BackupWithoutFolderOrIntoAFileFails()
        SetUp(0)
        Menu.Login({"U01", "山田"})
        Assert.Equal({"出力先フォルダは必須です。"}, BackUp(""))
        Dim file As String = Path.Combine(NewFolder(), "file")
        ' A path naming an existing file passes the required-folder check, but the backup itself
        ' fails on it.
        IO.File.WriteAllText(file, "")
        Assert.Equal({"データベースバックアップ／リストアに失敗しました。"}, BackUp(file))
    End Sub

    <Fact>
    Public Sub ZipsOlderThanTheRetentionAreDeleted()
        SetUp(0)
        Menu.Login({"U01", "山田"})
        Dim folder As String = NewFolder()
        ' The retention from the sample settings is 5 days. A zip dated 6 days back is deleted,
        ' one dated 5 days back is kept, and a zip with another machine's name is left alone
        ' whatever its date.
        Dim old As String = Today.AddDays(-6).ToString("yyyyMMdd") & "_" & Environment.MachineName & ".zip"
        Dim kept As String = Today.AddDays(-5).ToString("yyyyMMdd") & "_" & Environment.MachineName & ".zip"
        For Each name As String In {old, kept, "20000101_OTHERPC.zip"}
            File.WriteAllText(Path.Combine(folder, name), "")
        Next
        BackUp(folder)
        ' Sorts by name so the check does not depend on the order in which the directory is
        ' listed.
        Assert.Equal({"20000101_OTHERPC.zip", kept, ZipName & ".zip"}, Directory.GetFiles(folder).Select(AddressOf Path.GetFileName).OrderBy(Function(name) name))
    End Sub

End Class
