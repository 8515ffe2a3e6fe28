' Lets the user save automatic-backup settings, run a backup at once, restore a database from a
' file, or run a third-tab process that is handed to the service. InitializeField decides which
' tab pages stay, from SQLType, a server-name comparison and an action code, and records the
' result in Plat. MainTab_SelectedIndexChanged records the chosen tab in Tab. The button handlers
' validate input and then open a WaitingForm on this form. The actual backup or restore sits in
' the ProcessWithWaitingForm override, which branches on Tab and Plat, so both fields must be set
' before that work runs.
Imports C1.C1Zip
Imports Byd.Connection
Imports jp.pelrora.LabelPrintClient
Imports jp.pelrora.LabelPrintClient.Z01I01V01

''' <summary>
''' データベースバックアップ処理
''' </summary>
''' <remarks></remarks>
Partial Public Class BackupRestoreForm
    Inherits Z01I01V01.Forms.BaseSubForm

#Region "定数定義"
    ''' <summary>
    ''' 画面ID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const FORM_ID As String = "420107B01P01V01"

    ''' <summary>
    ''' ヘッダーに表示する画面名
    ''' </summary>
    ''' <remarks></remarks>
    Public Const FORM_NM As String = "バックアップ／リストア"
#End Region

#Region "変数定義"

    ''' <summary>
    ''' Created in New and again in Initialize. It supplies the server name, the action code, the
    ''' connection check, the restore itself and the post-restore resets.
    ''' </summary>
    Private service As BackupRestoreService = Nothing
    ''' <summary>
    ''' Created only in New. GetCondition builds the settings that are saved to the backup table and
    ''' passed to BackUpDatabase.
    ''' </summary>
    Private fnc As BackupRestoreFunctions = Nothing
    ''' <summary>
    ''' Defaults to MDB and is overwritten by InitializeField. It chooses between two restore paths:
    ''' a single .bak file, or the fixed list of database files. It also sets the file-dialog
    ''' filter. If the action code is neither "0" nor "1" on a non-server machine, Plat keeps its
    ''' previous value.
    ''' </summary>
    Private Plat As Plat_Status = Plat_Status.MDB
    ''' <summary>
    ''' Set from the tab index in MainTab_SelectedIndexChanged and read by ProcessWithWaitingForm to
    ''' choose between backup and restore.
    ''' </summary>
    Private Tab As Tab_Status = Tab_Status.Tab01Selected
    ''' <summary>
    ''' Platform kinds, numbered 0 to 3 in declaration order.
    ''' </summary>
    Public Enum Plat_Status As Integer
        ClientOnLine
        ClientOffLine
        Server
        MDB
    End Enum
    ''' <summary>
    ''' Matched to MainTab.SelectedIndex 0, 1 and 2, not to particular TabPage objects.
    ''' </summary>
    Public Enum Tab_Status As Integer
        Tab01Selected
        Tab02Selected
        Tab03Selected
    End Enum
#End Region

    ''' <summary>
    ''' 初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize()
        ' The base initialization runs first, then the service is rebuilt with this form as its
        ' owner.
        MyBase.Initialize()
        service = New BackupRestoreService(Me)

        ' Only the controls added here are collected in m_Controls. txtHojiDate is not among them.
        m_Controls.Add(chkSystemStartBackup) 'システム起動時バックアップする
        m_Controls.Add(chkSystemEndBackup) 'システム終了時バックアップする
        m_Controls.Add(txtFolder) '出力先フォルダ
        m_Controls.Add(btnReference) '参照
        m_Controls.Add(btnJikou)
        m_Controls.Add(txtListFolder)
        m_Controls.Add(btnListAReference)
        m_Controls.Add(txtListBdmpPath)
        m_Controls.Add(txtListBFolder)
        m_Controls.Add(btnListBReference)
        m_Controls.Add(btnLogin)
        m_Controls.Add(btnExit)

        ' Each label keeps its designer text as a prefix, and the context value is appended to it.
        lblMemberID.Text = lblMemberID.Text & Configuration.SystemContext.ComMemberID
        ' With no group ID, or a blank one, the group label is hidden and the user-name label
        ' moves up 15 pixels into its place.
        If Configuration.SystemContext.LoginGroupID Is Nothing OrElse Configuration.SystemContext.LoginGroupID.Trim = String.Empty Then
            lblGroup.Visible = False
            lblUserNM.Location = New System.Drawing.Point(lblUserNM.Location.X, lblUserNM.Location.Y - 15)
        Else
            lblGroup.Text = lblGroup.Text & Configuration.SystemContext.LoginGroupNM
        End If

        Me.Text = FORM_NM
        lblUserNM.Text = lblUserNM.Text & Configuration.SystemContext.LoginUserNM
    End Sub

    ''' <summary>
    ''' 画面初期化します
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitializeForm()
        MyBase.InitializeForm()
        ' Controls are cleared before InitializeField fills them, so values loaded from the table
        ' are not overwritten.
        Me.ClearControlsValue()

        InitializeField()
    End Sub

    ''' <summary>
    ''' 画面の初期値を設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitializeField()
        Me.TabPage1.Show()
        ' SQLType 0 means the file-database platform. There the third page is removed and only
        ' backup and restore remain.
        If 0 = Configuration.SystemContext.SysInfo.SQLType Then
            Me.MainTab.Controls.Remove(Me.TabPage3)
            Plat = Plat_Status.MDB
        Else
            Dim strServer As String = String.Empty
            Dim strKbn As String = String.Empty
            ' With no ComMemberID, the server name is set to this machine's own ID, so the
            ' comparison below always matches and Plat becomes Server. TabPage1 is also removed,
            ' so only the restore page is left.
            If Configuration.SystemContext.ComMemberID Is Nothing Then
                strServer = Configuration.SystemContext.MachineId
                Me.MainTab.Controls.Remove(TabPage1)
            Else
                ' With a member ID, the server name and the action code are both fetched through
                ' the service.
                strServer = service.GetServerName()
                strKbn = service.GetActionKbn()
            End If
            ' On the server machine the third page is dropped. On any other machine the restore
            ' page is dropped, and the action code chooses between online ("0", notes hidden) and
            ' offline ("1", notes shown).
            If strServer = Configuration.SystemContext.MachineId Then
                Me.MainTab.Controls.Remove(Me.TabPage3)
                Plat = Plat_Status.Server
            Else
                Me.MainTab.Controls.Remove(Me.TabPage2)
                Select Case strKbn
                    Case "0"
                        lblComment01.Visible = False
                        lblComment02.Visible = False
                        lblComment03.Visible = False
                        Plat = Plat_Status.ClientOnLine
                    Case "1"
                        lblComment01.Visible = True
                        lblComment02.Visible = True
                        lblComment03.Visible = True
                        Plat = Plat_Status.ClientOffLine
                End Select
            End If
        End If
        ' The settings row is read only when a member ID exists. Otherwise the defaults below
        ' apply.
        Dim Drow As DataRow = Nothing
        If Configuration.SystemContext.ComMemberID IsNot Nothing Then
            Drow = Entity.T070MstBkupRestore.FindByPrimaryKey
        End If

        If Not Drow Is Nothing Then
            ' Any value other than "0", including a null that becomes "", leaves the box checked.
            If Utility.Core.ReplaceNullValueAsString(Drow.Item("startup_backup_kbn"), "") = "0" Then
                Me.chkSystemStartBackup.Checked = False
            Else
                Me.chkSystemStartBackup.Checked = True
            End If
            If Utility.Core.ReplaceNullValueAsString(Drow.Item("exit_backup_kbn"), "") = "0" Then
                Me.chkSystemEndBackup.Checked = False
            Else
                Me.chkSystemEndBackup.Checked = True
            End If
            Me.txtFolder.Text = Utility.Core.ReplaceNullValueAsString(Drow.Item("backup_path"), "")
            ' A null or 0 in hoji_date becomes 5. For example, null gives 0 and then 5, while 7
            ' stays 7.
            If Utility.Core.ReplaceNullValueAsInteger(Drow.Item("hoji_date"), 0).Equals(0) Then
                Me.txtHojiDate.Value = 5
            Else
                Me.txtHojiDate.Value = Utility.Core.ReplaceNullValueAsInteger(Drow.Item("hoji_date"), 0)
            End If
            lblDateTime.Text = Utility.Core.ReplaceNullValueAsString(Drow.Item("last_backup_ymd"), "")
        Else
            ' With no row, the default folder is "dbbak" under the application directory on
            ' SQLType 0. Otherwise it sits under ApplicationDrive; for example, "D:" gives
            ' "D:\dbbak".
            Me.txtFolder.Text = String.Empty
            If Configuration.SystemContext.SysInfo.SQLType = 0 Then
                Me.txtFolder.Text = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "dbbak")
            Else
                Me.txtFolder.Text = System.IO.Path.Combine(Configuration.SystemContext.SysInfo.ApplicationDrive & "\", "dbbak")
            End If
            Me.txtHojiDate.Value = 5
            lblDateTime.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' 画面ロード
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        InitializeComponent()
        ' Without a member ID, settings come straight from the XML file. With one, a failed
        ' Initialize returns before service and fnc are created.
        If Configuration.SystemContext.ComMemberID Is Nothing Then
            Configuration.SystemContext.SysInfo = Configuration.SystemContext.GetSettings("Configuration\Settings.XML")
        Else
            If Not Configuration.SystemContext.Initialize() Then Return
        End If
        service = New BackupRestoreService(Me)
        fnc = New BackupRestoreFunctions(Me)
    End Sub

    ''' <summary>
    ''' コントロールの値を取得する
    ''' </summary>
    ''' <param name="control">コントロール</param>
    ''' <returns>コントロールの値</returns>
    ''' <remarks></remarks>
    Private Function ControlComGetter(ByVal control As Z01I01V01.Controls.IControlEx) As String
        ' Types are compared exactly with Equals, so a subclass of these controls falls through
        ' and returns "".
        If control.[GetType].Equals(GetType(Controls.EditText)) Then
            Return DirectCast(control, Controls.EditText).Text
        ElseIf control.[GetType].Equals(GetType(Controls.EditNumber)) Then
            Return DirectCast(control, Controls.EditNumber).Text
        ElseIf control.[GetType].Equals(GetType(Controls.EditDate)) Then
            Return DirectCast(control, Controls.EditDate).Text
        ElseIf control.[GetType].Equals(GetType(Controls.DropDown)) Then
            If DirectCast(control, Controls.DropDown).SelectedValue Is Nothing Then
                Return ""
            Else
                Return DirectCast(control, Controls.DropDown).SelectedValue.ToString
            End If
        ElseIf control.[GetType].Equals(GetType(Controls.CheckBoxEx)) Then
            ' Check boxes map to "1" or "0", the same coding that InitializeField reads back from
            ' the backup table.
            If DirectCast(control, Controls.CheckBoxEx).Checked Then
                Return "1"
            Else
                Return "0"
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' 各項目のチェック処理を行います
    ''' </summary>
    ''' <param name="argControl">チェックするコントロール</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Protected Overrides Function CheckItem(ByVal argControl As Controls.IControlEx) As Boolean
        ' Only txtFolder is checked. Every other control passes.
        Select Case argControl.Id
            Case Me.txtFolder.Id
                ' A blank folder is rejected only while the backup page is shown and at least one
                ' automatic-backup box is ticked. With both boxes clear, a blank folder is
                ' accepted.
                If Me.TabPage1.CanFocus Then
                    If Me.chkSystemStartBackup.Checked = True OrElse Me.chkSystemEndBackup.Checked = True Then
                        If Me.txtFolder.Text.Trim = String.Empty Then
                            MessageBox.Show(Utility.MessageManger.GetMessage("E0742019001", "出力先フォルダ"), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return False
                        End If
                    End If
                End If
        End Select
        Return True
    End Function

    ''' <summary>
    ''' 終了するボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 適用ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        ' Kept outside the Try so that Finally can close the waiting form only if one was opened.
        Dim waitingForm As Z01I01V01.WaitingForm = Nothing
        If Not CheckGroup() Then Exit Sub
        Try
            ' The page being shown is found through CanFocus, not through Tab. A tab page that is
            ' not selected is not visible and cannot take focus.
            If Me.TabPage1.CanFocus Then
                '問題ないな？
                If Windows.Forms.MessageBox.Show(Utility.MessageManger.GetMessage("I0742010208", "バックアップ"), "情報", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
                ' Saving is an upsert: the existing row is updated, or a new row is inserted, each
                ' from the same fnc.GetCondition() values. No backup runs on this path.
                Dim Drow As DataRow = Entity.T070MstBkupRestore.FindByPrimaryKey
                If Not Drow Is Nothing Then
                    Entity.T070MstBkupRestore.UpdateData(fnc.GetCondition())
                Else
                    Entity.T070MstBkupRestore.InsertData(fnc.GetCondition())
                End If

            ElseIf Me.TabPage2.CanFocus Then
                'Tab02Selected
                'restore
                If Plat <> Plat_Status.MDB Then
                    'サーバー？クライアント？
                    If Not Configuration.SystemContext.ComMemberID Is Nothing AndAlso service.GetDBConnectionMeOnly() = BackupRestoreService.Connection_Status.AnyConnection Then
                        ' With another terminal connected, restore is refused before any file
                        ' checks.
                        MessageBox.Show("他の端末が接続しているのでリストアできません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
                ' txtListFolder holds the full path of the backup file chosen in
                ' btnListAReference. It is checked for a blank value first and then for existence.
                Dim strFileName As String = Me.txtListFolder.Text.Trim
                If strFileName = String.Empty Then
                    MessageBox.Show("入力元フォルダが入力されていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If (Not (System.IO.File.Exists(strFileName))) Then
                    MessageBox.Show("サーバー端末の入力元ファイルが存在しません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' The active connection is closed before the waiting form starts the restore.
                If Not Configuration.SystemContext.ComMemberID = Nothing Then
                    '生きているDBがあれば関連切断する
                    DataAccess.GetInstance.Close()
                End If
                '表示名称
                waitingForm = New Z01I01V01.WaitingForm(Me)
                waitingForm.SetMessage("データベースをリストア中")
                waitingForm.HideFunctionButton()
                waitingForm.ShowDialog()
            Else
                ' The third page's work is done entirely by the service, with no waiting form.
                service.ListBProcess()
            End If
        Catch ex As Exception
            MessageBox.Show("処理失敗しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The cursor is reset only when a waiting form was created. Early exits before that
            ' point leave the cursor untouched.
            If Not waitingForm Is Nothing Then
                waitingForm.Close()
                waitingForm.Dispose()
                Me.Cursor = Cursors.Default
            End If
        End Try
    End Sub

    ''' <summary>
    '''すぐにバックアップを実行ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnJikou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJikou.Click
        ' The folder is read before the Try, so a blank value exits with the same message that
        ' CheckItem uses.
        Dim strFileName As String = Me.txtFolder.Text.Trim
        Dim waitingForm As Z01I01V01.WaitingForm = Nothing
        Try
            If strFileName = String.Empty Then
                MessageBox.Show(Utility.MessageManger.GetMessage("E0742019001", "出力先フォルダ"), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor

            waitingForm = New Z01I01V01.WaitingForm(Me)
            waitingForm.SetMessage("データベースをバックアップ中")
            waitingForm.HideFunctionButton()
            ' The dialog is modal, so the row below is re-read only after the backup has finished.
            ' This refreshes the last-backup time label.
            waitingForm.ShowDialog()
            Dim Drow As DataRow = Entity.T070MstBkupRestore.FindByPrimaryKey
            If Not Drow Is Nothing Then
                Me.lblDateTime.Text = Utility.Core.ReplaceNullValueAsString(Drow.Item("last_backup_ymd"), "")
            End If
        Catch ex As Exception
            MessageBox.Show(Utility.MessageManger.GetMessage("E0742019013", "データベースバックアップ／リストア"), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not waitingForm Is Nothing Then
                waitingForm.Close()
                waitingForm.Dispose()
                Me.Cursor = Cursors.Default
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs the backup or restore chosen by Tab. A backup returns True after a success message. A
    ''' successful restore ends the process instead of returning. Any exception shows a generic
    ''' error and returns False.
    ''' </summary>
    Public Overrides Function ProcessWithWaitingForm(ByVal argWaitingForm As Z01I01V01.WaitingForm) As Boolean
        Try
            ' Without a member ID only the restore page remains, at index 0, which would otherwise
            ' map to Tab01Selected. So restore is forced here.
            If Configuration.SystemContext.ComMemberID Is Nothing Then Tab = Tab_Status.Tab02Selected
            If Tab = Tab_Status.Tab01Selected Then
                ' A failed backup returns False without a message at this level.
                If Not Biz.BizCommon.BackUpDatabase(fnc.GetCondition()) Then Return False

            ElseIf Tab = Tab_Status.Tab02Selected Then 'リストア

                Dim strFileName As String = Me.txtListFolder.Text.Trim
                Dim fileinfo As New IO.FileInfo(strFileName)

                ' Files lists the names to pick out of a zip and to restore. On a server platform
                ' it is the selected file's name with its extension swapped for .bak, so
                ' "backup.zip" gives "backup.bak". On MDB it is the seven fixed database file
                ' names.
                Dim Files() As String = Nothing
                If Plat <> Plat_Status.MDB Then
                    Dim strTemp(0) As String
                    strTemp(0) = fileinfo.Name.Replace(fileinfo.Extension, ".bak")
                    Files = strTemp
                Else
                    Dim strTemp(6) As String
                    strTemp(0) = "labelprint.accdb"
                    strTemp(1) = "labelprint01.accdb"
                    strTemp(2) = "labelprint02.accdb"
                    strTemp(3) = "labelprint03.accdb"
                    strTemp(4) = "labelprint01.mdb"
                    strTemp(5) = "labelprint02.mdb"
                    strTemp(6) = "labelprint03.mdb"
                    Files = strTemp
                End If


                ' Only zip entries whose names match an entry in Files, ignoring case, are
                ' extracted. The later steps look for those files beside the selected zip.
                If fileinfo.Extension.ToUpper = ".ZIP" Then

                    Dim c1z As New C1ZipFile
                    c1z.Open(strFileName)

                    For i As Integer = 0 To c1z.Entries.Count - 1
                        Dim flgExtract As Boolean = False
                        For Each FileName As String In Files
                            If FileName.ToUpper = c1z.Entries(i).FileName.ToUpper Then
                                flgExtract = True
                                Exit For
                            End If
                        Next

                        If Not flgExtract Then Continue For

                        ' Extraction is retried until it succeeds. nWaitCnt starts at 1, and the
                        ' 100th failure logs the error, closes the zip and rethrows, so there are
                        ' at most 100 attempts with 99 pauses of 100 ms, about 9.9 seconds.
                        Dim nWaitCnt As Integer = 1
                        Do
                            Try
                                c1z.Entries.Extract(i)
                                Exit Do
                            Catch ex As Exception
                                If 100 <= nWaitCnt Then
                                    Utility.WriteErrLog.WriteErrLog(ex, False)
                                    c1z.Close()
                                    Throw ex
                                End If
                                nWaitCnt += 1
                                System.Threading.Thread.Sleep(100)
                            End Try
                        Loop
                    Next
                    c1z.Close()
                End If
                ' The .bak path is built beside the selected file. If a .bak file was chosen
                ' directly, the path is unchanged and the file is kept. Only a .bak extracted from
                ' a zip is deleted after the restore.
                If Plat <> Plat_Status.MDB Then
                    strFileName = System.IO.Path.Combine(fileinfo.DirectoryName, fileinfo.Name.Replace(fileinfo.Extension, ".bak"))
                    If strFileName <> String.Empty Then
                        If Not service.RestoreDatabase(strFileName) Then
                            MessageBox.Show("処理失敗しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return False
                        End If
                        If fileinfo.Extension.ToUpper = ".ZIP" Then
                            If System.IO.File.Exists(strFileName) Then Utility.Core.DeleteFile(strFileName)
                        End If
                    End If
                Else
                    ' All connections are closed before the files are replaced. Each listed name
                    ' found beside the source overwrites the copy in the application directory.
                    ' Names missing from the source leave the existing copies untouched. Extracted
                    ' copies are deleted afterwards.
                    DataAccess.CloseAll()
                    For Each dbfileName As String In Files
                        If System.IO.File.Exists(System.IO.Path.Combine(fileinfo.DirectoryName, dbfileName)) Then
                            If System.IO.File.Exists(System.IO.Path.Combine(My.Application.Info.DirectoryPath, dbfileName)) Then
                                Utility.Core.DeleteFile(System.IO.Path.Combine(My.Application.Info.DirectoryPath, dbfileName))
                            End If
                            Utility.Core.CopyFile(System.IO.Path.Combine(fileinfo.DirectoryName, dbfileName), System.IO.Path.Combine(My.Application.Info.DirectoryPath, dbfileName))
                            If fileinfo.Extension.ToUpper = ".ZIP" Then
                                Utility.Core.DeleteFile(System.IO.Path.Combine(fileinfo.DirectoryName, dbfileName))
                            End If
                        End If
                    Next
                    ' RTBTOOL.exe in the application directory is run with the argument "100". The
                    ' code waits in 100 ms steps until the process exits.
                    Dim strLINK_DB_EXE_Path As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "RTBTOOL.exe")
                    Dim LINK_DB_process As Process = Nothing
                    Try
                        LINK_DB_process = New Process()
                        'EXEに渡す引数を記述
                        LINK_DB_process.StartInfo.FileName = strLINK_DB_EXE_Path
                        LINK_DB_process.StartInfo.Arguments = "100"
                        If LINK_DB_process.Start = True Then

                            'プロセスが終了するまで待機
                            Do While LINK_DB_process.HasExited = False
                                LINK_DB_process.WaitForExit(100)
                            Loop

                            'プロセスの終了コードを確認します
                            If LINK_DB_process.ExitCode <> 0 Then
                                ' A nonzero exit code, or a failed start, raises an exception. It
                                ' is logged and replaced by a generic link-failure exception,
                                ' which is also logged and rethrown to the outer Catch.
                                Throw New System.ApplicationException(String.Format("{0} がエラーを通知しました。 ExitCode: {1}", strLINK_DB_EXE_Path, LINK_DB_process.ExitCode))
                            End If

                        Else
                            Throw New System.ApplicationException(String.Format("{0} の起動に失敗しました。", strLINK_DB_EXE_Path))
                        End If

                    Catch ex As Exception
                        Utility.WriteErrLog.WriteErrLog(ex, False)
                        Dim strMsg As String = String.Empty
                        strMsg &= "データベースのリンクに失敗しました。"
                        Dim exLink As New Exception(strMsg)
                        Utility.WriteErrLog.WriteErrLog(exLink, False)
                        Throw exLink
                    Finally
                        If Not LINK_DB_process Is Nothing Then LINK_DB_process.Dispose()
                    End Try

                End If

                ' The same post-restore steps follow both paths. The context is reloaded from the
                ' restored data, and an empty user table aborts with an error.
                If Not (Configuration.SystemContext.Initialize) Then Return False
                Dim usrdt As DataTable = Entity.T070UsrLinMst.GetUserLinMstData()
                If usrdt.Rows.Count = 0 Then
                    MessageBox.Show(Utility.MessageManger.GetMessage("E0742019014"), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                ' The member and PC IDs are taken from the first user row. A null value becomes an
                ' empty string.
                Configuration.SystemContext.ComMemberID = Utility.Core.ReplaceNullValueAsString(usrdt.Rows(0).Item("com_member_id"), String.Empty)
                Configuration.SystemContext.ComPcID = Utility.Core.ReplaceNullValueAsString(usrdt.Rows(0).Item("com_pc_id"), String.Empty)
                ' The PC code stored in the member dictionary is reset when it differs from this
                ' PC's code.
                If Not Configuration.SystemContext.MemberDic.pc_discrm_cd = Configuration.SystemContext.PCCode Then
                    Entity.T070MemberDic.ResetPcHanbetsuCD()
                End If
                service.ResetVerInf()
                service.SetTsuisekiNo()
                MessageBox.Show("リストアが終了しました。ゆうプリＲを再起動してください。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The process exits here, so the success message below is reached only after a
                ' backup.
                Environment.Exit(Environment.ExitCode)

            End If
            MessageBox.Show(Utility.MessageManger.GetMessage("I0742010205", "データベースバックアップ／リストア"), "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        Catch ex As Exception
            MessageBox.Show(Utility.MessageManger.GetMessage("E0742019013", "データベースバックアップ／リストア"), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function
    ''' <summary>
    '''参照ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReference.Click
        ' The dialog opens at the current output folder, and the text box changes only when the
        ' user confirms.
        Dim Folder_Dialog As New FolderBrowserDialog
        Folder_Dialog.SelectedPath = Me.txtFolder.Text
        If Folder_Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtFolder.Text = Folder_Dialog.SelectedPath
        End If
    End Sub


    ''' <summary>
    ''' tab選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MainTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainTab.SelectedIndexChanged
        ' Positions count only the pages left after InitializeField. Once a page is removed, the
        ' pages after it move down one index, and the button text and Tab follow the position.
        If Me.MainTab.SelectedIndex = 1 Then
            btnLogin.Text = "リストアを実行"
            btnLogin.Width = 110
            ' Clearing the tab index resets both the button label and its width.
            Tab = Tab_Status.Tab02Selected
        ElseIf Me.MainTab.SelectedIndex = 2 Then
            btnLogin.Text = "バッチファイルを出力"
            btnLogin.Width = 110
            Tab = Tab_Status.Tab03Selected
        Else
            btnLogin.Text = "適用"
            btnLogin.Width = 85
            Tab = Tab_Status.Tab01Selected
        End If
    End Sub

    ''' <summary>
    ''' 参照ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnListAReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListAReference.Click
        Dim File_Dialog As New OpenFileDialog
        ' The dialog starts in the backup output folder unless a file has already been chosen, in
        ' which case that text is used as the starting point.
        File_Dialog.InitialDirectory = Me.txtFolder.Text
        If Not Me.txtListFolder.Text.Equals(String.Empty) Then
            File_Dialog.InitialDirectory = Me.txtListFolder.Text
        End If

        ' Server platforms accept zip, .bak or any file. MDB accepts a zip or only the exact file
        ' name labelprint.accdb.
        If Plat <> Plat_Status.MDB Then
            File_Dialog.Filter = "ZIPファイル (*.zip)|*.zip|バックアップファイル (*.bak)|*.bak|全てのファイル (*.*)|*.*"
        Else
            File_Dialog.Filter = "ZIPファイル (*.zip)|*.zip|バックアップファイル (labelprint.accdb)|labelprint.accdb"
        End If

        If File_Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtListFolder.Text = File_Dialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' 参照ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnListBReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListBReference.Click
        Dim Folder_Dialog As New FolderBrowserDialog
        ' The dialog starts at the backup output folder unless txtListBFolder already holds a
        ' path.
        Folder_Dialog.SelectedPath = Me.txtFolder.Text
        If Not Me.txtListBFolder.Text.Equals(String.Empty) Then
            Folder_Dialog.SelectedPath = Me.txtListBFolder.Text
        End If

        If Folder_Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtListBFolder.Text = Folder_Dialog.SelectedPath
        End If
    End Sub

End Class
