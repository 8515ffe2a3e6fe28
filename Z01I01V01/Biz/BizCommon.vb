Imports C1.C1Zip

Namespace Biz

    ''' <summary>画面共通の業務処理</summary>
    Public NotInheritable Class BizCommon

        ''' <summary>リストアが戻す、プログラムのフォルダのデータベースファイル</summary>
        Private Shared ReadOnly DB_FILES() As String = {"labelprint.accdb", "labelprint01.accdb", "labelprint02.accdb", "labelprint03.accdb", "labelprint01.mdb", "labelprint02.mdb", "labelprint03.mdb"}

        ''' <summary>
        ''' データベースを backup_path に yyyyMMdd_コンピューター名.zip としてバックアップし、
        ''' hoji_date 日より古い同名形式の zip を削除して、前回バックアップ日時を記録します。
        ''' </summary>
        Public Shared Function BackUpDatabase(ByVal argCondition As Hashtable) As Boolean
            ' The whole argCondition is later inserted as columns when no settings row exists, so
            ' every key in it, including backup_path and hoji_date, must be a column name of
            ' T070MstBkupRestore.
            Dim folder As String = CStr(argCondition("backup_path"))
            ' The name is eight date digits, an underscore and the machine name; the file pattern
            ' and the date comparison in the cleanup loop both depend on this layout.
            Dim name As String = Now.ToString("yyyyMMdd") & "_" & Configuration.SystemContext.MachineId
            Directory.CreateDirectory(folder)

            Dim files As New List(Of String)
            Dim bakFile As String = Path.Combine(folder, name & ".bak")
            ' SQLType 0 is file mode: the connection is closed first, so the database files beside
            ' the program are not held open while they are zipped.
            If Configuration.SystemContext.SysInfo.SQLType = 0 Then
                DataAccess.CloseAll()
                ' Only the listed files that exist in the program folder are added, so a missing
                ' one is skipped silently.
                files.AddRange(DB_FILES.Select(Function(file) Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file)).Where(AddressOf File.Exists))
            Else
                ' In server mode the server writes the backup to bakFile, and that single file
                ' becomes the zip's only entry.
                Using query As PreparedQuery = DataAccess.GetInstance.CreatePreparedQuery("BACKUP DATABASE [" & Configuration.SystemContext.SysInfo.SqlServerCatalog & "] TO DISK = @path")
                    query.AddParameter("@path", bakFile)
                    query.ExecuteNoQuery()
                End Using
                files.Add(bakFile)
            End If

            Dim zip As New C1ZipFile
            zip.Create(Path.Combine(folder, name & ".zip"))
            ' Each collected path becomes one entry of the new zip.
            files.ForEach(AddressOf zip.Entries.Add)
            zip.Close()
            ' The .bak is removed once it is inside the zip; in file mode none was made and
            ' DeleteFile does nothing.
            Utility.DeleteFile(bakFile)

            ' For example, with hoji_date 7 the cutoff is the date seven days back; a zip named
            ' for that day compares greater (its name is longer than the cutoff) and is kept,
            ' while one from eight days back sorts lower and is deleted.
            Dim oldest As String = Today.AddDays(-CInt(argCondition("hoji_date"))).ToString("yyyyMMdd")
            ' Only this machine's zips match, so backups from other computers in a shared folder
            ' are left alone.
            For Each zipFile As String In Directory.GetFiles(folder, "????????_" & Configuration.SystemContext.MachineId & ".zip")
                If String.CompareOrdinal(Path.GetFileName(zipFile), oldest) < 0 Then File.Delete(zipFile)
            Next

            ' Without a logged-in member no settings row is written, though the backup has still
            ' been made.
            If Configuration.SystemContext.ComMemberID IsNot Nothing Then
                Dim lastBackup As String = Now.ToString("yyyy年MM月dd日　HH:mm:ss")
                If Entity.T070MstBkupRestore.FindByPrimaryKey() Is Nothing Then
                    argCondition("last_backup_ymd") = lastBackup
                    Entity.T070MstBkupRestore.InsertData(argCondition)
                Else
                    ' An existing row gets only its last backup time updated; the other settings
                    ' are left unchanged.
                    Entity.T070MstBkupRestore.UpdateData(New Hashtable From {{"last_backup_ymd", lastBackup}})
                End If
            End If
            ' Errors surface as exceptions, so any return from this method is True.
            Return True
        End Function

    End Class

End Namespace
