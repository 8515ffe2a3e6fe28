' Builds osql-based restore scripts for a SQL Server catalog and runs or saves them for the form
' passed to the constructor, using entity objects created there for the smaller queries.
' RestoreDatabase and WriteRestoreBatchFile assemble the same five commands in code page 932:
' detach and restore the catalog from a backup with its data and log files moved, set the
' compatibility level, reset the tracking-number counter, reset T070VerInf through ResetVerInfSql,
' and run the member-dictionary reset SQL. ListBProcess checks the form's folder and dump-path
' boxes, then hands a dated file name to WriteRestoreBatchFile. RestoreDatabase continues only
' when this host and the database server resolve to the same first address; it then closes the
' application's programs and starts the script. GetDBConnectionMeOnly classifies the open
' connections by host name.
Option Explicit On
Imports Byd.Connection
Imports jp.pelrora.LabelPrintClient.Z01I01V01

Imports System.Text
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Configuration
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Entity
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Public Class BackupRestoreService

#Region "メンバー変数"

    ''' <summary>
    ''' Entity objects are created once in the constructor and reused by every query method, so each
    ''' call works through the same instances.
    ''' </summary>
    Private daoMD As EntT070MemberDic = Nothing
    Private daoMaster As EntMaster = Nothing
    Private daoTsuisekiNo As EntT070TsuisekiNo = Nothing
    ''' <summary>
    ''' ListBProcess and WriteRestoreBatchFile both read text boxes from this form, so it must be
    ''' set before either runs.
    ''' </summary>
    Private frm As BackupRestoreForm
    Private fnc As BackupRestoreFunctions

#End Region

#Region "コンストラクタ"

    Public Sub New(ByVal argfrm As BackupRestoreForm)
        Me.daoMD = New EntT070MemberDic()
        Me.daoMaster = New EntMaster()
        Me.daoTsuisekiNo = New EntT070TsuisekiNo()
        Me.frm = argfrm
        Me.fnc = New BackupRestoreFunctions(frm)
    End Sub

#End Region

#Region "列挙型"

    ''' <summary>
    ''' 接続ステータス
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum Connection_Status
        ''' <summary>
        ''' These are the values GetDBConnectionMeOnly returns: MenuOnly when this host's row has a
        ''' CNT of 2 or less, MeOnly when it is above 2, AnyConnection as soon as a row for another
        ''' host is met, and CheckError when the query gives Nothing or no rows.
        ''' </summary>
        MenuOnly = 0
        MeOnly = 1
        AnyConnection = 2
        CheckError = 3
    End Enum

#End Region

#Region "機能メソッド"

    ''' <summary>
    ''' 環境区分を取得する処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetActionKbn() As String

        Dim env_kbn As String = String.Empty
        Dim dt As DataTable

        ' Only the first row's env_kbn is read. An empty table and a null value both give an empty
        ' string.
        dt = daoMD.GetMemberData()

        If dt.Rows.Count > 0 Then
            env_kbn = Utility.Core.ReplaceNullValueAsString(dt.Rows(0)("env_kbn"), "")
        End If

        Return env_kbn

    End Function

    ''' <summary>
    ''' サーバー名前取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetServerName() As String
        ' The DAO's server name is passed through unchanged.
        Return Me.daoMaster.getDBServer
    End Function

    ''' <summary>
    ''' DB接続確認(自分のみ)
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetDBConnectionMeOnly() As Connection_Status

        Dim sts As Connection_Status
        Dim dt As DataTable

        ' The status starts as CheckError, so an empty table, where the loop body never runs, also
        ' returns CheckError.
        sts = Connection_Status.CheckError

        dt = daoMaster.GetDBConnection

        If dt Is Nothing Then
            Return Connection_Status.CheckError
        End If

        Dim me_hostname As String = System.Environment.MachineName
        Dim index As Integer = 0
        Try
            For index = 0 To dt.Rows.Count - 1
                ' Host names are compared case-insensitively, with the row value trimmed. Example:
                ' a row for this host with CNT 3 gives MeOnly, and CNT 2 gives MenuOnly. The first
                ' row for any other host returns AnyConnection at once, so later rows are not
                ' read. When several rows name this host, the last one decides.
                If dt.Rows(index)("hostname").ToString.Trim.ToUpper = me_hostname.ToUpper Then
                    ' Convert.ToInt32 throws on a DBNull or non-numeric CNT, and the Catch passes
                    ' that exception on to the caller.
                    If Convert.ToInt32(dt.Rows(index)("CNT")) > 2 Then
                        'MenuScreen(ローカルからは1、サーバからは2)と自分が使用中の画面がvっているときはOK 
                        sts = Connection_Status.MeOnly
                    Else
                        '自分とメニュー画面以外に起動中があれば抜ける
                        sts = Connection_Status.MenuOnly
                    End If
                Else
                    'メニュー画面(クライアント、サーバのみ許可)
                    Return Connection_Status.AnyConnection
                End If
            Next
        Catch ex As Exception
            Throw ex
        Finally
            dt = Nothing
        End Try

        Return sts

    End Function

    ''' <summary>
    ''' T070TsuisekiNoテーブル更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetTsuisekiNo()
        Try
            ' Exceptions from the DAO update reach the caller unchanged in type.
            daoTsuisekiNo.UpdateTsuisekiNo()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' T070VerInfテーブル 印刷データの更新日時を初期値に
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ResetVerInf()

        Dim query As PreparedQuery = Nothing

        Try
            ' This is the same SQL text that the restore scripts embed, run here directly. The
            ' query is disposed in Finally even when execution throws.
            query = DataAccess.GetInstance.CreatePreparedQuery(ResetVerInfSql)
            query.ExecuteNoQuery()
        Catch ex As Exception
            Throw ex
        Finally
            If Not query Is Nothing Then
                query.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' T070VerInfテーブル 印刷データの更新日時を初期値にする為のSQL
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ResetVerInfSql() As String

        Dim sql As New StringBuilder()

        ' All three version columns are set to the same fixed initial value, and only for ver_sbt
        ' '01' and '02'; other rows are untouched. WHERE 1 = 1 lets each condition start with AND.
        ' The text has no double quotes, so it fits inside the double-quoted -Q argument of osql.
        sql.Append("UPDATE T070VerInf SET ")
        sql.Append("  download_ver = '19700101090000' ")
        sql.Append(" ,update_ver = '19700101090000' ")
        sql.Append(" ,before_check_date = '19700101090000' ")
        sql.Append(" WHERE 1 = 1         ")
        sql.Append(" AND ver_sbt IN ('01','02') ")

        Return sql.ToString()

    End Function

    ''' <summary>
    ''' DBバックアップ処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ListBProcess()

        ' Both values are trimmed. Only listPath is checked for existence. WriteRestoreBatchFile
        ' later reads the dump path from the box again rather than taking filePath.
        Dim listPath As String = frm.txtListBFolder.Text.Trim
        Dim filePath As String = frm.txtListBdmpPath.Text.Trim

        ' Both boxes are required; the dump path then goes into the script as typed.
        If listPath = String.Empty Then
            'メッセージエリアにE0742019001(「入力フォルダは必須です。」)を表示する。
            MessageBox.Show(MessageManger.GetMessage("E0742019001", "出力先フォルダ"), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If filePath = String.Empty Then
            MessageBox.Show(MessageManger.GetMessage("E0742019001", "サーバー端末の入力元ファイル"), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The script is named RESTORE plus the yyMMdd date. A second run on the same day
        ' overwrites the earlier file, because the writer opens it without append. Any exception
        ' from writing, such as a bad path or missing access, shows the failure message instead.
        Try
            If Directory.Exists(listPath) = False Then
                'メッセージエリアにE0742019210（「入力フォルダが存在しません。」）を表示する。
                MessageBox.Show(MessageManger.GetMessage("E0742019210", "出力先フォルダ"), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' データベースのバックアップファイルの作成
            Me.WriteRestoreBatchFile(listPath + "\RESTORE" + Now.ToString("yyMMdd") + ".bat")
            'メッセージエリアにI0742010214(「データベースバックアップ ／リストアが完了しました。」)を表示する。
            MessageBox.Show(MessageManger.GetMessage("I0742010214", "データベースバックアップ／リストア"), "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            'E0742019013(「データベースバックアップ ／リストアに失敗しました。」)を表示する
            MessageBox.Show(MessageManger.GetMessage("E0742019013", "データベースバックアップ／リストア"), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    '***************************************************
    'データベースの復元
    '***************************************************
    Public Function RestoreDatabase(ByVal argFilename As String) As Boolean
        ' Works only on the database server host. After confirmation it writes restore.bat
        ' next to the exe and closes the client programs. One of those programs starts the
        ' script as it is killed. Returns True once the programs are closed, False when the
        ' restore is refused, cancelled or fails.
        Try
            '端末名
            Dim strComputerName As String = SystemInformation.ComputerName
            ' argFilename is the backup file. When it lies outside the exe folder, it is copied
            ' there, replacing any file of the same name, and the script then restores from and
            ' deletes that copy.
            Dim fi As New FileInfo(argFilename)

            Dim sqlFileName As String = argFilename
            'exeと違う場所の場合exe側に移す
            Dim SQLtextName As String = "YPRSQL.txt"
            If fi.Directory.FullName.ToUpper.Equals(My.Application.Info.DirectoryPath.ToUpper) = False Then

                sqlFileName = Path.Combine(My.Application.Info.DirectoryPath, fi.Name)

                If File.Exists(sqlFileName) = True Then
                    Utility.Core.DeleteFile(sqlFileName)
                End If
                Utility.Core.CopyFile(argFilename, sqlFileName)

                ' The source is deleted only when a .zip with the same base name sits beside it,
                ' e.g. D:\x\db.bak is removed when D:\x\db.zip exists. A name without an extension
                ' makes Replace throw, which ends in the Catch and returns False.
                If File.Exists(argFilename.Replace(fi.Extension, ".zip")) = True Then
                    Utility.Core.DeleteFile(argFilename)
                End If
            End If

            ' Both this computer's name and the server name are resolved through DNS, and only the
            ' first address of each is compared, as text. A resolution failure throws into the
            ' Catch and returns False.
            Dim OwnIPHostEntry As IPHostEntry = Dns.GetHostEntry(strComputerName)
            Dim OwnIPAddress As IPAddress = OwnIPHostEntry.AddressList(0)

            Dim SqlServerName As String = ""
            Dim strSqlServerUserID As String = String.Empty
            Dim strSqlServerPasswd As String = String.Empty
            Dim strSqlServerCatalog As String = String.Empty
            Dim instancePosition As Integer

            SqlServerName = SystemContext.SysInfo.SqlServerDataSource
            strSqlServerUserID = SystemContext.SysInfo.SqlServerUserID
            strSqlServerPasswd = SystemContext.SysInfo.SqlServerPass
            strSqlServerCatalog = SystemContext.SysInfo.SqlServerCatalog

            ' An instance suffix is cut before resolving, e.g. SRV\INST becomes SRV. The full data
            ' source is still passed to osql -S.
            instancePosition = SqlServerName.IndexOf("\")
            If instancePosition <> -1 Then
                SqlServerName = SqlServerName.Substring(0, instancePosition)
            End If

            Dim DatabaseIPHostEntry As IPHostEntry = Dns.GetHostEntry(SqlServerName)
            Dim DatabaseIPAddress As IPAddress = DatabaseIPHostEntry.AddressList(0)

            'コマンドプロントから実行していた内容をバッチにする
            'net start でSQLを再開
            'コマンドプロントから実行していた内容をバッチにする
            'サーバー側のみ実行できるようにする
            If OwnIPAddress.ToString <> DatabaseIPAddress.ToString Then
                MessageBox.Show("この端末ではリストア処理は出来ません。" & vbNewLine & "サーバ端末で処理を行ってください。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            If MessageBox.Show("リストア処理を行うためには全ての処理を終わらせなければなりません。" & vbNewLine & "全ての画面を終了させてよろしいですか？", "情報", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.OK Then

                Dim RestoreText As String = ""
                Dim AddText1 As String = ""
                Dim AddText2 As String = ""
                Dim AddText3 As String = ""
                Dim AddText4 As String = ""
                Dim SqlServerDBPath As String = ""
                ' Target data and log file paths for the MOVE clauses come from the catalog name.
                ' The detach and restore then run as one osql call from tempdb, and single quotes
                ' in the backup path are doubled so it stays a valid T-SQL literal.
                SqlServerDBPath = SystemContext.SqlServerDBPath(strSqlServerCatalog)
                Dim SqlServerLogPath As String = ""
                SqlServerLogPath = SystemContext.SqlServerDBLogPath(strSqlServerCatalog)

                'まず既存データベースのデタッチ
                '@『DB再構築手順』-1
                RestoreText = "osql -S " + SystemContext.SysInfo.SqlServerDataSource + _
                " -U " + strSqlServerUserID + _
                " -Q " + """USE tempdb " + _
              "EXEC sp_detach_db '" + strSqlServerCatalog + "'" + _
                " RESTORE DATABASE " + strSqlServerCatalog + _
                " FROM DISK = '" + sqlFileName.Trim.Replace("'", "''") + _
                "' WITH MOVE N'LabelPrint' TO '" + SqlServerDBPath + _
                "', MOVE N'LabelPrint_log' TO '" + SqlServerLogPath + _
                "', REPLACE " + """ >> " + SQLtextName + """"

                ' AddText1 sets compatibility level 100 on the database named in the text, not on
                ' strSqlServerCatalog. AddText2 sets tsuiseki_no_now to TsuisekiNoTo + 1 on every
                ' row of T070TsuisekiNo, and conp_ymd gets the date the script is built, not the
                ' date it runs.
                AddText1 = "osql -S " + SystemContext.SysInfo.SqlServerDataSource + _
                 " -U " + strSqlServerUserID + _
                 " -d " + strSqlServerCatalog + _
                 " -Q " + """EXEC sp_dbcmptlevel LabelPrint, 100""" + " >> " + SQLtextName + """"

                'シーケンスの調整（INSERT、UPDATE）  Table: dbo.T070TsuisekiNo column: TsuisekiNoNow
                AddText2 = "osql -S " + SystemContext.SysInfo.SqlServerDataSource + _
                 " -U " + strSqlServerUserID + _
                 " -d " + strSqlServerCatalog + _
                 " -Q " + """update T070TsuisekiNo set tsuiseki_no_now = cast(TsuisekiNoTo AS NUMERIC) + 1 " & _
                  " ,conp_ymd = '" + Now.ToString("yyyyMMdd") + "'""" & _
                  " >> " + SQLtextName + """"
                ' The reset SQL is embedded between double quotes. It contains none itself, so the
                ' -Q argument stays one token.
                AddText3 = "osql -S " + SystemContext.SysInfo.SqlServerDataSource + _
                 " -U " + strSqlServerUserID + _
                 " -d " + strSqlServerCatalog + _
                 " -Q " + """" + ResetVerInfSql() + """" + _
                  " >> " + SQLtextName + """"
                ' The member-dictionary reset text is run in the catalog. Like the other commands,
                ' its output is appended to YPRSQL.txt in the script's working directory.
                AddText4 = "osql -S " + SystemContext.SysInfo.SqlServerDataSource + _
                 " -U " + strSqlServerUserID + _
                 " -d " + strSqlServerCatalog + _
                 " -Q " + """" + T070MemberDic.ResetPcHanbetsuCDSQL + _
                 """ >> " + SQLtextName + """"

                Dim RestoreBatFileName As String = Path.Combine(My.Application.Info.DirectoryPath, "restore.bat")

                ' restore.bat in the exe folder is rebuilt from scratch on each confirmed run.
                If File.Exists(RestoreBatFileName) = True Then
                    File.Delete(RestoreBatFileName)
                End If

                ' Code page 932 (Shift_JIS) holds the Japanese echo text. WriteRestoreBatchFile
                ' uses the same encoding.
                Dim strmw As New StreamWriter(RestoreBatFileName, False, System.Text.Encoding.GetEncoding(932))
                ' The script order is: a 5-second wait, starting the SQL Server service, the
                ' restore, the four follow-up commands, and finally deleting sqlFileName. When the
                ' backup was already in the exe folder, that deleted file is the original backup.
                strmw.Write("echo リストア処理実行中..... && timeout 5 /nobreak >nul" + vbNewLine)
                strmw.Write("net start MSSQL$LABELPRINT" + vbNewLine)
                strmw.Write(RestoreText + vbNewLine)
                strmw.Write(AddText1 + vbNewLine)
                strmw.Write(AddText2 + vbNewLine)
                strmw.Write(AddText3 + vbNewLine)
                strmw.Write(AddText4 + vbNewLine)
                strmw.Write("del """ + sqlFileName.Trim + """")
                ' The writer is closed here so the file is complete before Shell starts it below.
                strmw.Close()
                ' osql takes the password from OSQLPASSWORD, which the started script inherits,
                ' so it is not written into the file.
                Environment.SetEnvironmentVariable("OSQLPASSWORD", strSqlServerPasswd)

                Dim Processes() As System.Diagnostics.Process
                '自分のアプリも含めてEXE一覧を自アプリディレクトリから取得する
                Dim strExeAppIDName As String = ""

                ' Every file in the startup folder is scanned, including this program's own exe.
                Dim di As New System.IO.DirectoryInfo(System.Windows.Forms.Application.StartupPath)
                If Not di.Exists Then
                    di.Create()
                End If

                '直下のフォルダから「FileInfo」オブジェクトの配列を取得する。
                Dim fis() As FileInfo = di.GetFiles()
                Dim fiw As FileInfo
                For Each fiw In fis
                    ' Names containing EXE after the first character are joined with |, e.g.
                    ' A.EXE and B.EXE give |A.EXE|B.EXE. A process matches when its name
                    ' plus .EXE stands between two | in this text.
                    If fiw.Name.ToUpper.IndexOf("EXE") > 0 Then
                        strExeAppIDName = strExeAppIDName & "|" & fiw.Name.ToUpper
                    End If
                Next

                Dim MatchingProcessCount As Integer
                'アプリ本体が終了するまで繰り返し

                Do

                    'アプリケーション一覧を取得
                    Processes = System.Diagnostics.Process.GetProcesses()

                    ' The count is reset on each pass. The loop repeats full scans until one finds
                    ' no matching process.
                    MatchingProcessCount = 0

                    ' ループ処理
                    '各プロセスそれぞれに対する処理
                    Dim Process As System.Diagnostics.Process
                    ' With the " " defaults, every process name without a space passes the
                    ' exclusion test. Without a member ID, this screen is closed together
                    ' with the batch start. With a member ID, this screen is left running
                    ' and the menu is closed instead.
                    Dim strCloseProcessName As String = " "
                    Dim strKeepProcessName As String = " "

                    '終了対象画面の制御
                    If SystemContext.ComMemberID Is Nothing Then
                        strCloseProcessName = BackupRestoreForm.FORM_ID
                    Else
                        strKeepProcessName = BackupRestoreForm.FORM_ID
                        strCloseProcessName = "420107K01P01V01"
                    End If

                    For Each Process In Processes
                        ' The appended trailing | closes the last entry, so each name, including
                        ' the last, can be matched as |NAME.EXE|. A process whose name contains
                        ' the keep name is skipped and not counted.
                        If (strExeAppIDName & "|").IndexOf("|" & Process.ProcessName.ToUpper & ".EXE|") <> -1 AndAlso _
                            Process.ProcessName.ToUpper.IndexOf(strKeepProcessName) = -1 Then
                            MatchingProcessCount = MatchingProcessCount + 1

                            'アプリを落とす
                            Try
                                ' The process matching the close name starts the script and is
                                ' then killed. Shell returns without waiting, and the script's
                                ' 5-second timeout gives the other programs time to close. When
                                ' the member ID is set, this screen is never matched, so the loop
                                ' ends once the others are gone.
                                If Process.ProcessName.ToUpper.IndexOf(strCloseProcessName) <> -1 Then

                                    Shell(RestoreBatFileName, AppWinStyle.MinimizedFocus) '起動
                                    Process.Kill()
                                    Continue For
                                End If
                                ' メインウインドウを閉じる
                                If Not Process.CloseMainWindow() Then
                                    ' 閉じれなかったら強制終了
                                    Try
                                        ' Kill is used when CloseMainWindow returns False, for
                                        ' example when the process has no main window. Exceptions
                                        ' are ignored because the process may already have exited.
                                        Process.Kill()
                                    Catch ex As Exception
                                        'アプリが落ちてる
                                    End Try
                                End If
                            Catch ex As Exception
                                'アプリが落ちてる
                                ' 起動プロセスが取れなかったりする可能性がある
                            End Try

                        End If

                    Next

                Loop While MatchingProcessCount > 0
                ' This line is reached after a scan with no matches. The cancel branch below falls
                ' through to the end of the function and returns the Boolean default, False.
                Return True
            Else
                'restoreをあきらめて終了
                MessageBox.Show("データリカバリーを中止します。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Any failure above, including the DNS lookups and the file copy, is logged, and the
            ' method returns False.
            Utility.WriteErrLog.WriteErrLog(ex, False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the same restore steps to argFilename, without the wait, the backup delete or the
    ''' closing of programs. The backup path comes from the form's dump-path box as typed. The
    ''' script first asks for the password into OSQLPASSWORD, where osql reads it.
    ''' </summary>
    Public Function WriteRestoreBatchFile(ByVal argFilename As String) As Boolean

        ' データベースのバックアップファイルの作成
        Dim RestoreText, AddText1, AddText2, AddText3, AddText4 As String
        Dim strSqlServerCatalog, strSqlServerPasswd, strSqlServerUserID As String
        Dim strSqlServerDataSource, SQLtextName As String

        RestoreText = ""
        AddText1 = ""
        AddText2 = ""
        AddText3 = ""
        AddText4 = ""
        strSqlServerCatalog = ""
        strSqlServerPasswd = ""
        strSqlServerUserID = ""
        strSqlServerDataSource = ""
        Dim instancePosition As Integer
        SQLtextName = "YPRSQL.txt"

        ' Settings come from the same SysInfo source as in RestoreDatabase. The password is never
        ' written into this script.
        strSqlServerDataSource = SystemContext.SysInfo.SqlServerDataSource
        strSqlServerUserID = SystemContext.SysInfo.SqlServerUserID
        strSqlServerPasswd = SystemContext.SysInfo.SqlServerPass
        strSqlServerCatalog = SystemContext.SysInfo.SqlServerCatalog

        'テスト時強制変換
        If strSqlServerPasswd.Equals(String.Empty) = True Then
            strSqlServerPasswd = SystemContext.SysInfo.SqlServerPass
        End If

        instancePosition = strSqlServerDataSource.IndexOf("\")

        If instancePosition <> -1 Then
            strSqlServerDataSource = strSqlServerDataSource.Substring(0, instancePosition)
        End If

        Dim dbpath As String
        dbpath = ""
        Dim dbLogPath As String
        dbLogPath = ""


        ' Paths are derived from the catalog as in RestoreDatabase. In this method, the backup
        ' path in the RESTORE command comes from the form's dump-path box, and quotes in it are
        ' doubled.
        dbpath = SystemContext.SqlServerDBPath(strSqlServerCatalog)
        dbLogPath = SystemContext.SqlServerDBLogPath(strSqlServerCatalog)

        'まず既存データベースのデタッチ
        '@『DB再構築手順』-1
        RestoreText = "osql -S " + SystemContext.SysInfo.SqlServerDataSource + _
        " -U " + strSqlServerUserID + _
        " -Q " + """USE tempdb " + _
      "EXEC sp_detach_db '" + strSqlServerCatalog + "'" + _
        " RESTORE DATABASE " + strSqlServerCatalog + _
        " FROM DISK = '" + frm.txtListBdmpPath.Text.Trim.Replace("'", "''") + _
                "' WITH MOVE N'LabelPrint' TO '" + dbpath + _
                "', MOVE N'LabelPrint_log' TO '" + dbLogPath + _
        "', REPLACE " + """ >> " + SQLtextName + """"

        ' The four follow-up commands match those in RestoreDatabase, including conp_ymd fixed at
        ' the date the file is written.
        AddText1 = "osql -S " + SystemContext.SysInfo.SqlServerDataSource + _
         " -U " + strSqlServerUserID + _
         " -d " + strSqlServerCatalog + _
         " -Q " + """EXEC sp_dbcmptlevel LabelPrint, 100""" + " >> " + SQLtextName + """"

        'シーケンスの調整（INSERT、UPDATE）  Table: dbo.T070TsuisekiNo column: TsuisekiNoNow
        AddText2 = "osql -S " + SystemContext.SysInfo.SqlServerDataSource + _
         " -U " + strSqlServerUserID + _
         " -d " + strSqlServerCatalog + _
         " -Q " + """update T070TsuisekiNo set tsuiseki_no_now = cast(TsuisekiNoTo AS NUMERIC) + 1 " & _
          " ,conp_ymd = '" + Now.ToString("yyyyMMdd") + "'""" & _
          " >> " + SQLtextName + """"
        AddText3 = "osql -S " + SystemContext.SysInfo.SqlServerDataSource + _
         " -U " + strSqlServerUserID + _
         " -d " + strSqlServerCatalog + _
         " -Q " + """" + ResetVerInfSql() + """" + _
          " >> " + SQLtextName + """"
        AddText4 = "osql -S " + SystemContext.SysInfo.SqlServerDataSource + _
         " -U " + strSqlServerUserID + _
         " -d " + strSqlServerCatalog + _
         " -Q " + """" + T070MemberDic.ResetPcHanbetsuCDSQL + _
         """ >> " + SQLtextName + """"

        ' argFilename is overwritten, not appended to, and written in code page 932 so the
        ' Japanese prompt survives.
        Dim strmw As New StreamWriter(argFilename, False, System.Text.Encoding.GetEncoding(932))
        ' set /p stores the typed answer only in the script's own console session, where each
        ' following osql call reads it.
        strmw.Write("set /p OSQLPASSWORD=" + strSqlServerUserID + "のパスワード: " + vbNewLine)
        strmw.Write("net start MSSQL$LABELPRINT" + vbNewLine)
        strmw.Write(RestoreText + vbNewLine)
        strmw.Write(AddText1 + vbNewLine)
        strmw.Write(AddText2 + vbNewLine)
        strmw.Write(AddText3 + vbNewLine)
        strmw.Write(AddText4 + vbNewLine)
        strmw.Close()

        ' The method returns True whenever the writer succeeds. Write errors throw to the caller,
        ' and ListBProcess catches them to show its failure message.
        Return True
    End Function

#End Region

End Class
