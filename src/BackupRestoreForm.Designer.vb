Imports jp.pelrora.LabelPrintClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BackupRestoreForm
    Inherits Z01I01V01.Forms.BaseSubForm

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim lblPGNM As System.Windows.Forms.Label
        Me.CollapsePanel2 = New Z01I01V01.Controls.CollapsePanel
        Me.btnLogin = New Z01I01V01.Controls.FunctionButton
        Me.btnExit = New Z01I01V01.Controls.FunctionButton
        Me.MainTab = New Z01I01V01.Controls.TabControlEx
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtHojiDate = New Z01I01V01.Controls.EditNumber
        Me.lblDateTime = New Z01I01V01.Controls.LabelEx
        Me.LabelEx20 = New Z01I01V01.Controls.LabelEx
        Me.LabelEx19 = New Z01I01V01.Controls.LabelEx
        Me.LabelEx9 = New Z01I01V01.Controls.LabelEx
        Me.btnJikou = New Z01I01V01.Controls.FunctionButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnReference = New Z01I01V01.Controls.FunctionButton
        Me.txtFolder = New Z01I01V01.Controls.EditText
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkSystemEndBackup = New Z01I01V01.Controls.CheckBoxEx
        Me.chkSystemStartBackup = New Z01I01V01.Controls.CheckBoxEx
        Me.LabelEx3 = New Z01I01V01.Controls.LabelEx
        Me.LabelEx1 = New Z01I01V01.Controls.LabelEx
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.LabelEx8 = New Z01I01V01.Controls.LabelEx
        Me.btnListAReference = New Z01I01V01.Controls.FunctionButton
        Me.txtListFolder = New Z01I01V01.Controls.EditText
        Me.LabelEx7 = New Z01I01V01.Controls.LabelEx
        Me.LabelEx4 = New Z01I01V01.Controls.LabelEx
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lblComment03 = New Z01I01V01.Controls.LabelEx
        Me.lblComment02 = New Z01I01V01.Controls.LabelEx
        Me.lblComment01 = New Z01I01V01.Controls.LabelEx
        Me.txtListBdmpPath = New Z01I01V01.Controls.EditText
        Me.btnListBReference = New Z01I01V01.Controls.FunctionButton
        Me.txtListBFolder = New Z01I01V01.Controls.EditText
        Me.LabelEx18 = New Z01I01V01.Controls.LabelEx
        Me.LabelEx17 = New Z01I01V01.Controls.LabelEx
        Me.LabelEx16 = New Z01I01V01.Controls.LabelEx
        Me.LabelEx15 = New Z01I01V01.Controls.LabelEx
        Me.LabelEx14 = New Z01I01V01.Controls.LabelEx
        Me.LabelEx13 = New Z01I01V01.Controls.LabelEx
        Me.LabelEx12 = New Z01I01V01.Controls.LabelEx
        Me.LabelEx10 = New Z01I01V01.Controls.LabelEx
        Me.LabelEx11 = New Z01I01V01.Controls.LabelEx
        Me.lblUserNM = New System.Windows.Forms.Label
        Me.lblGroup = New System.Windows.Forms.Label
        Me.lblMemberID = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        lblPGNM = New System.Windows.Forms.Label
        Me.CollapsePanel2.SuspendLayout()
        CType(Me.btnLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnExit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.txtHojiDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDateTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnJikou, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.btnReference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.LabelEx3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.LabelEx8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnListAReference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtListFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.lblComment03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblComment02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblComment01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtListBdmpPath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnListBReference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtListBFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelEx11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPGNM
        '
        lblPGNM.AutoSize = True
        lblPGNM.Font = New System.Drawing.Font("MS UI Gothic", 19.0!)
        lblPGNM.Location = New System.Drawing.Point(15, 21)
        lblPGNM.Name = "lblPGNM"
        lblPGNM.Size = New System.Drawing.Size(221, 26)
        lblPGNM.TabIndex = 15
        lblPGNM.Text = Me.FORM_NM
        '
        'CollapsePanel2
        '
        Me.CollapsePanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CollapsePanel2.Controls.Add(Me.btnLogin)
        Me.CollapsePanel2.Controls.Add(Me.btnExit)
        Me.CollapsePanel2.Location = New System.Drawing.Point(13, 636)
        Me.CollapsePanel2.Name = "CollapsePanel2"
        Me.CollapsePanel2.Size = New System.Drawing.Size(990, 49)
        Me.CollapsePanel2.TabIndex = 3
        '
        'btnLogin
        '
        Me.btnLogin.Assembly = ""
        Me.btnLogin.CanCustomilze = True
        Me.btnLogin.Group = CType(0, Short)
        Me.btnLogin.GuideText = Nothing
        Me.btnLogin.Location = New System.Drawing.Point(875, 11)
        Me.btnLogin.Method = ""
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Parameter = ""
        Me.btnLogin.Size = New System.Drawing.Size(85, 26)
        Me.btnLogin.TabIndex = 1
        Me.btnLogin.Text = "適用"
        Me.btnLogin.UseVisualStyleBackColor = True
        Me.btnLogin.Value = Nothing
        '
        'btnExit
        '
        Me.btnExit.Assembly = ""
        Me.btnExit.CanCustomilze = True
        Me.btnExit.Group = CType(0, Short)
        Me.btnExit.GuideText = Nothing
        Me.btnExit.Location = New System.Drawing.Point(22, 11)
        Me.btnExit.Method = ""
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Parameter = ""
        Me.btnExit.Size = New System.Drawing.Size(85, 26)
        Me.btnExit.TabIndex = 0
        Me.btnExit.Text = "戻る"
        Me.btnExit.UseVisualStyleBackColor = True
        Me.btnExit.Value = Nothing
        '
        'MainTab
        '
        Me.MainTab.Controls.Add(Me.TabPage1)
        Me.MainTab.Controls.Add(Me.TabPage2)
        Me.MainTab.Controls.Add(Me.TabPage3)
        Me.MainTab.Group = CType(0, Short)
        Me.MainTab.GuideText = Nothing
        Me.MainTab.Location = New System.Drawing.Point(12, 107)
        Me.MainTab.Name = "MainTab"
        Me.MainTab.SelectedIndex = 0
        Me.MainTab.Size = New System.Drawing.Size(994, 522)
        Me.MainTab.TabIndex = 14
        Me.MainTab.Value = ""
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtHojiDate)
        Me.TabPage1.Controls.Add(Me.lblDateTime)
        Me.TabPage1.Controls.Add(Me.LabelEx20)
        Me.TabPage1.Controls.Add(Me.LabelEx19)
        Me.TabPage1.Controls.Add(Me.LabelEx9)
        Me.TabPage1.Controls.Add(Me.btnJikou)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.LabelEx3)
        Me.TabPage1.Controls.Add(Me.LabelEx1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(986, 496)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "バックアップ"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtHojiDate
        '
        Me.txtHojiDate.AllowMinus = False
        Me.txtHojiDate.BackColor = System.Drawing.Color.White
        Me.txtHojiDate.BgColor = System.Drawing.Color.White
        Me.txtHojiDate.CanCustomilze = True
        Me.txtHojiDate.DecMaxValue = CType(30, Long)
        Me.txtHojiDate.DecMinValue = CType(1, Long)
        Me.txtHojiDate.DecPlaces = 2
        Me.txtHojiDate.FocusColor = System.Drawing.Color.LightBlue
        Me.txtHojiDate.ForeColor = System.Drawing.Color.Black
        Me.txtHojiDate.Format = Nothing
        Me.txtHojiDate.Group = CType(0, Short)
        Me.txtHojiDate.GuideText = Nothing
        Me.txtHojiDate.HighLightText = True
        Me.txtHojiDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtHojiDate.IsRequired = False
        Me.txtHojiDate.LinkLabelControl = Nothing
        Me.txtHojiDate.Location = New System.Drawing.Point(671, 191)
        Me.txtHojiDate.Name = "txtHojiDate"
        Me.txtHojiDate.Sign = False
        Me.txtHojiDate.Size = New System.Drawing.Size(62, 19)
        Me.txtHojiDate.TabIndex = 1
        Me.txtHojiDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHojiDate.Value = ""
        Me.txtHojiDate.Visible = False
        '
        'lblDateTime
        '
        Me.lblDateTime.AutoSize = True
        Me.lblDateTime.Group = CType(0, Short)
        Me.lblDateTime.GuideText = Nothing
        Me.lblDateTime.Location = New System.Drawing.Point(220, 411)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(157, 12)
        Me.lblDateTime.TabIndex = 48
        Me.lblDateTime.Text = "YYYY年MM月DD日　hh:mm:ss"
        Me.lblDateTime.Value = "YYYY年MM月DD日　hh:mm:ss"
        '
        'LabelEx20
        '
        Me.LabelEx20.AutoSize = True
        Me.LabelEx20.Group = CType(0, Short)
        Me.LabelEx20.GuideText = Nothing
        Me.LabelEx20.Location = New System.Drawing.Point(739, 194)
        Me.LabelEx20.Name = "LabelEx20"
        Me.LabelEx20.Size = New System.Drawing.Size(17, 12)
        Me.LabelEx20.TabIndex = 47
        Me.LabelEx20.Text = "日"
        Me.LabelEx20.Value = "日"
        Me.LabelEx20.Visible = False
        '
        'LabelEx19
        '
        Me.LabelEx19.AutoSize = True
        Me.LabelEx19.Group = CType(0, Short)
        Me.LabelEx19.GuideText = Nothing
        Me.LabelEx19.Location = New System.Drawing.Point(561, 194)
        Me.LabelEx19.Name = "LabelEx19"
        Me.LabelEx19.Size = New System.Drawing.Size(103, 12)
        Me.LabelEx19.TabIndex = 47
        Me.LabelEx19.Text = "バックアップ保持期間"
        Me.LabelEx19.Value = "バックアップ保持期間"
        Me.LabelEx19.Visible = False
        '
        'LabelEx9
        '
        Me.LabelEx9.AutoSize = True
        Me.LabelEx9.Group = CType(0, Short)
        Me.LabelEx9.GuideText = Nothing
        Me.LabelEx9.Location = New System.Drawing.Point(111, 411)
        Me.LabelEx9.Name = "LabelEx9"
        Me.LabelEx9.Size = New System.Drawing.Size(103, 12)
        Me.LabelEx9.TabIndex = 47
        Me.LabelEx9.Text = "前回バックアップ日時"
        Me.LabelEx9.Value = "前回バックアップ日時"
        '
        'btnJikou
        '
        Me.btnJikou.Assembly = ""
        Me.btnJikou.CanCustomilze = True
        Me.btnJikou.Group = CType(0, Short)
        Me.btnJikou.GuideText = Nothing
        Me.btnJikou.Location = New System.Drawing.Point(640, 350)
        Me.btnJikou.Method = ""
        Me.btnJikou.Name = "btnJikou"
        Me.btnJikou.Parameter = ""
        Me.btnJikou.Size = New System.Drawing.Size(134, 23)
        Me.btnJikou.TabIndex = 3
        Me.btnJikou.Text = "すぐにバックアップを実行"
        Me.btnJikou.UseVisualStyleBackColor = True
        Me.btnJikou.Value = Nothing
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnReference)
        Me.GroupBox2.Controls.Add(Me.txtFolder)
        Me.GroupBox2.Location = New System.Drawing.Point(96, 254)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(688, 74)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "出力先フォルダ"
        '
        'btnReference
        '
        Me.btnReference.Assembly = ""
        Me.btnReference.CanCustomilze = True
        Me.btnReference.Group = CType(0, Short)
        Me.btnReference.GuideText = Nothing
        Me.btnReference.Location = New System.Drawing.Point(603, 26)
        Me.btnReference.Method = ""
        Me.btnReference.Name = "btnReference"
        Me.btnReference.Parameter = ""
        Me.btnReference.Size = New System.Drawing.Size(75, 23)
        Me.btnReference.TabIndex = 2
        Me.btnReference.Text = "参照"
        Me.btnReference.UseVisualStyleBackColor = True
        Me.btnReference.Value = Nothing
        '
        'txtFolder
        '
        Me.txtFolder.AllowSpace = False
        Me.txtFolder.BackColor = System.Drawing.Color.White
        Me.txtFolder.BgColor = System.Drawing.Color.White
        Me.txtFolder.CanCustomilze = True
        Me.txtFolder.FocusColor = System.Drawing.Color.LightBlue
        Me.txtFolder.Format = Nothing
        Me.txtFolder.Group = CType(0, Short)
        Me.txtFolder.GuideText = Nothing
        Me.txtFolder.HighLightText = True
        Me.txtFolder.IsRequired = False
        Me.txtFolder.LinkLabelControl = Nothing
        Me.txtFolder.Location = New System.Drawing.Point(20, 28)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(577, 19)
        Me.txtFolder.TabIndex = 1
        Me.txtFolder.Value = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSystemEndBackup)
        Me.GroupBox1.Controls.Add(Me.chkSystemStartBackup)
        Me.GroupBox1.Location = New System.Drawing.Point(96, 121)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(288, 100)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "スケジュール"
        '
        'chkSystemEndBackup
        '
        Me.chkSystemEndBackup.AutoSize = True
        Me.chkSystemEndBackup.CanCustomilze = True
        Me.chkSystemEndBackup.Group = CType(0, Short)
        Me.chkSystemEndBackup.GuideText = Nothing
        Me.chkSystemEndBackup.Location = New System.Drawing.Point(23, 57)
        Me.chkSystemEndBackup.Name = "chkSystemEndBackup"
        Me.chkSystemEndBackup.Size = New System.Drawing.Size(175, 16)
        Me.chkSystemEndBackup.TabIndex = 1
        Me.chkSystemEndBackup.Text = "システム終了時バックアップする。"
        Me.chkSystemEndBackup.UseVisualStyleBackColor = True
        Me.chkSystemEndBackup.Value = False
        '
        'chkSystemStartBackup
        '
        Me.chkSystemStartBackup.AutoSize = True
        Me.chkSystemStartBackup.CanCustomilze = True
        Me.chkSystemStartBackup.Group = CType(0, Short)
        Me.chkSystemStartBackup.GuideText = Nothing
        Me.chkSystemStartBackup.Location = New System.Drawing.Point(23, 29)
        Me.chkSystemStartBackup.Name = "chkSystemStartBackup"
        Me.chkSystemStartBackup.Size = New System.Drawing.Size(175, 16)
        Me.chkSystemStartBackup.TabIndex = 0
        Me.chkSystemStartBackup.Text = "システム起動時バックアップする。"
        Me.chkSystemStartBackup.UseVisualStyleBackColor = True
        Me.chkSystemStartBackup.Value = False
        '
        'LabelEx3
        '
        Me.LabelEx3.AutoSize = True
        Me.LabelEx3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx3.Group = CType(0, Short)
        Me.LabelEx3.GuideText = Nothing
        Me.LabelEx3.Location = New System.Drawing.Point(94, 75)
        Me.LabelEx3.Name = "LabelEx3"
        Me.LabelEx3.Size = New System.Drawing.Size(807, 16)
        Me.LabelEx3.TabIndex = 44
        Me.LabelEx3.Text = "すぐにバックアップを実行する場合は、バックアップファイルの出力先フォルダを指定し" & _
            "て、【すぐにバックアップを実行】を押して下さい。"
        Me.LabelEx3.Value = "すぐにバックアップを実行する場合は、バックアップファイルの出力先フォルダを指定して、" & _
            "【すぐにバックアップを実行】を押して下さい。"
        '
        'LabelEx1
        '
        Me.LabelEx1.AutoSize = True
        Me.LabelEx1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx1.Group = CType(0, Short)
        Me.LabelEx1.GuideText = Nothing
        Me.LabelEx1.Location = New System.Drawing.Point(94, 49)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(627, 16)
        Me.LabelEx1.TabIndex = 43
        Me.LabelEx1.Text = "自動でバックアップを行う場合は、スケジュールと出力先フォルダを指定し" & _
            "て、【登録】を押して下さい。"
        Me.LabelEx1.Value = "自動でバックアップを行う場合は、スケジュールと出力先フォルダを指定して、【登録】" & _
            "を押して下さい。"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.LabelEx8)
        Me.TabPage2.Controls.Add(Me.btnListAReference)
        Me.TabPage2.Controls.Add(Me.txtListFolder)
        Me.TabPage2.Controls.Add(Me.LabelEx7)
        Me.TabPage2.Controls.Add(Me.LabelEx4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(986, 508)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "リストア"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'LabelEx8
        '
        Me.LabelEx8.AutoSize = True
        Me.LabelEx8.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx8.Group = CType(0, Short)
        Me.LabelEx8.GuideText = Nothing
        Me.LabelEx8.Location = New System.Drawing.Point(113, 108)
        Me.LabelEx8.Name = "LabelEx8"
        Me.LabelEx8.Size = New System.Drawing.Size(94, 15)
        Me.LabelEx8.TabIndex = 4
        Me.LabelEx8.Text = "入力元ファイル"
        Me.LabelEx8.Value = "入力元ファイル"
        '
        'btnListAReference
        '
        Me.btnListAReference.Assembly = ""
        Me.btnListAReference.CanCustomilze = True
        Me.btnListAReference.Group = CType(0, Short)
        Me.btnListAReference.GuideText = Nothing
        Me.btnListAReference.Location = New System.Drawing.Point(796, 100)
        Me.btnListAReference.Method = ""
        Me.btnListAReference.Name = "btnListAReference"
        Me.btnListAReference.Parameter = ""
        Me.btnListAReference.Size = New System.Drawing.Size(75, 23)
        Me.btnListAReference.TabIndex = 1
        Me.btnListAReference.Text = "参照"
        Me.btnListAReference.UseVisualStyleBackColor = True
        Me.btnListAReference.Value = Nothing
        '
        'txtListFolder
        '
        Me.txtListFolder.AllowSpace = False
        Me.txtListFolder.BackColor = System.Drawing.Color.White
        Me.txtListFolder.BgColor = System.Drawing.Color.White
        Me.txtListFolder.CanCustomilze = True
        Me.txtListFolder.FocusColor = System.Drawing.Color.LightBlue
        Me.txtListFolder.Format = Nothing
        Me.txtListFolder.Group = CType(0, Short)
        Me.txtListFolder.GuideText = Nothing
        Me.txtListFolder.HighLightText = True
        Me.txtListFolder.IsRequired = False
        Me.txtListFolder.LinkLabelControl = Nothing
        Me.txtListFolder.Location = New System.Drawing.Point(213, 104)
        Me.txtListFolder.Name = "txtListFolder"
        Me.txtListFolder.Size = New System.Drawing.Size(577, 19)
        Me.txtListFolder.TabIndex = 0
        Me.txtListFolder.Value = ""
        '
        'LabelEx7
        '
        Me.LabelEx7.AutoSize = True
        Me.LabelEx7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx7.Group = CType(0, Short)
        Me.LabelEx7.GuideText = Nothing
        Me.LabelEx7.Location = New System.Drawing.Point(93, 77)
        Me.LabelEx7.Name = "LabelEx7"
        Me.LabelEx7.Size = New System.Drawing.Size(317, 12)
        Me.LabelEx7.TabIndex = 1
        Me.LabelEx7.Text = "※リストアするためのバックアップファイルは自端末に用意して下さい。"
        Me.LabelEx7.Value = "※リストアするためのバックアップファイルは自端末に用意して下さい。"
        '
        'LabelEx4
        '
        Me.LabelEx4.AutoSize = True
        Me.LabelEx4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx4.Group = CType(0, Short)
        Me.LabelEx4.GuideText = Nothing
        Me.LabelEx4.Location = New System.Drawing.Point(63, 51)
        Me.LabelEx4.Name = "LabelEx4"
        Me.LabelEx4.Size = New System.Drawing.Size(579, 16)
        Me.LabelEx4.TabIndex = 0
        Me.LabelEx4.Text = "リストアを実行する場合は、バックアップファイルを指定して、【リストアを実行】を押" & _
            "して下さい。"
        Me.LabelEx4.Value = "リストアを実行する場合は、バックアップファイルを指定して、【リストアを実行】を押し" & _
            "て下さい。"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lblComment03)
        Me.TabPage3.Controls.Add(Me.lblComment02)
        Me.TabPage3.Controls.Add(Me.lblComment01)
        Me.TabPage3.Controls.Add(Me.txtListBdmpPath)
        Me.TabPage3.Controls.Add(Me.btnListBReference)
        Me.TabPage3.Controls.Add(Me.txtListBFolder)
        Me.TabPage3.Controls.Add(Me.LabelEx18)
        Me.TabPage3.Controls.Add(Me.LabelEx17)
        Me.TabPage3.Controls.Add(Me.LabelEx16)
        Me.TabPage3.Controls.Add(Me.LabelEx15)
        Me.TabPage3.Controls.Add(Me.LabelEx14)
        Me.TabPage3.Controls.Add(Me.LabelEx13)
        Me.TabPage3.Controls.Add(Me.LabelEx12)
        Me.TabPage3.Controls.Add(Me.LabelEx10)
        Me.TabPage3.Controls.Add(Me.LabelEx11)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(986, 508)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "リストア"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lblComment03
        '
        Me.lblComment03.AutoSize = True
        Me.lblComment03.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblComment03.ForeColor = System.Drawing.Color.Red
        Me.lblComment03.Group = CType(0, Short)
        Me.lblComment03.GuideText = Nothing
        Me.lblComment03.Location = New System.Drawing.Point(145, 461)
        Me.lblComment03.Name = "lblComment03"
        Me.lblComment03.Size = New System.Drawing.Size(403, 16)
        Me.lblComment03.TabIndex = 59
        Me.lblComment03.Text = "リストア処理の実行の前に、弊社担当窓口までご連絡ください。"
        Me.lblComment03.Value = "リストア処理の実行の前に、弊社担当窓口までご連絡ください。"
        '
        'lblComment02
        '
        Me.lblComment02.AutoSize = True
        Me.lblComment02.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblComment02.ForeColor = System.Drawing.Color.Red
        Me.lblComment02.Group = CType(0, Short)
        Me.lblComment02.GuideText = Nothing
        Me.lblComment02.Location = New System.Drawing.Point(145, 440)
        Me.lblComment02.Name = "lblComment02"
        Me.lblComment02.Size = New System.Drawing.Size(289, 16)
        Me.lblComment02.TabIndex = 58
        Me.lblComment02.Text = "送り状番号枠を再取得する必要があります。"
        Me.lblComment02.Value = "送り状番号枠を再取得する必要があります。"
        '
        'lblComment01
        '
        Me.lblComment01.AutoSize = True
        Me.lblComment01.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblComment01.ForeColor = System.Drawing.Color.Red
        Me.lblComment01.Group = CType(0, Short)
        Me.lblComment01.GuideText = Nothing
        Me.lblComment01.Location = New System.Drawing.Point(145, 420)
        Me.lblComment01.Name = "lblComment01"
        Me.lblComment01.Size = New System.Drawing.Size(586, 16)
        Me.lblComment01.TabIndex = 57
        Me.lblComment01.Text = "リストア処理を実行すると、重複事故防止のためご利用可能な送り状番号枠をクリアするので"
        Me.lblComment01.Value = "リストア処理を実行すると、重複事故防止のためご利用可能な送り状番号枠をクリアするので" & _
            ""
        '
        'txtListBdmpPath
        '
        Me.txtListBdmpPath.AllowSpace = False
        Me.txtListBdmpPath.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.txtListBdmpPath.BackColor = System.Drawing.Color.White
        Me.txtListBdmpPath.BgColor = System.Drawing.Color.White
        Me.txtListBdmpPath.CanCustomilze = True
        Me.txtListBdmpPath.FocusColor = System.Drawing.Color.LightBlue
        Me.txtListBdmpPath.Format = Nothing
        Me.txtListBdmpPath.Group = CType(0, Short)
        Me.txtListBdmpPath.GuideText = Nothing
        Me.txtListBdmpPath.HighLightText = True
        Me.txtListBdmpPath.IsRequired = False
        Me.txtListBdmpPath.LinkLabelControl = Nothing
        Me.txtListBdmpPath.Location = New System.Drawing.Point(148, 230)
        Me.txtListBdmpPath.Name = "txtListBdmpPath"
        Me.txtListBdmpPath.Size = New System.Drawing.Size(577, 19)
        Me.txtListBdmpPath.TabIndex = 0
        Me.txtListBdmpPath.Value = ""
        '
        'btnListBReference
        '
        Me.btnListBReference.Assembly = ""
        Me.btnListBReference.CanCustomilze = True
        Me.btnListBReference.Group = CType(0, Short)
        Me.btnListBReference.GuideText = Nothing
        Me.btnListBReference.Location = New System.Drawing.Point(731, 327)
        Me.btnListBReference.Method = ""
        Me.btnListBReference.Name = "btnListBReference"
        Me.btnListBReference.Parameter = ""
        Me.btnListBReference.Size = New System.Drawing.Size(75, 23)
        Me.btnListBReference.TabIndex = 2
        Me.btnListBReference.Text = "参照"
        Me.btnListBReference.UseVisualStyleBackColor = True
        Me.btnListBReference.Value = Nothing
        '
        'txtListBFolder
        '
        Me.txtListBFolder.AllowSpace = False
        Me.txtListBFolder.BackColor = System.Drawing.Color.White
        Me.txtListBFolder.BgColor = System.Drawing.Color.White
        Me.txtListBFolder.CanCustomilze = True
        Me.txtListBFolder.FocusColor = System.Drawing.Color.LightBlue
        Me.txtListBFolder.Format = Nothing
        Me.txtListBFolder.Group = CType(0, Short)
        Me.txtListBFolder.GuideText = Nothing
        Me.txtListBFolder.HighLightText = True
        Me.txtListBFolder.IsRequired = False
        Me.txtListBFolder.LinkLabelControl = Nothing
        Me.txtListBFolder.Location = New System.Drawing.Point(148, 331)
        Me.txtListBFolder.Name = "txtListBFolder"
        Me.txtListBFolder.Size = New System.Drawing.Size(577, 19)
        Me.txtListBFolder.TabIndex = 1
        Me.txtListBFolder.Value = ""
        '
        'LabelEx18
        '
        Me.LabelEx18.AutoSize = True
        Me.LabelEx18.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx18.Group = CType(0, Short)
        Me.LabelEx18.GuideText = Nothing
        Me.LabelEx18.Location = New System.Drawing.Point(128, 381)
        Me.LabelEx18.Name = "LabelEx18"
        Me.LabelEx18.Size = New System.Drawing.Size(393, 16)
        Me.LabelEx18.TabIndex = 53
        Me.LabelEx18.Text = "③出力されたバッチファイルをサーバー端末で実行して下さい。"
        Me.LabelEx18.Value = "③出力されたバッチファイルをサーバー端末で実行して下さい。"
        '
        'LabelEx17
        '
        Me.LabelEx17.AutoSize = True
        Me.LabelEx17.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx17.Group = CType(0, Short)
        Me.LabelEx17.GuideText = Nothing
        Me.LabelEx17.Location = New System.Drawing.Point(145, 315)
        Me.LabelEx17.Name = "LabelEx17"
        Me.LabelEx17.Size = New System.Drawing.Size(84, 13)
        Me.LabelEx17.TabIndex = 52
        Me.LabelEx17.Text = "出力先フォルダ"
        Me.LabelEx17.Value = "出力先フォルダ"
        '
        'LabelEx16
        '
        Me.LabelEx16.AutoSize = True
        Me.LabelEx16.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx16.Group = CType(0, Short)
        Me.LabelEx16.GuideText = Nothing
        Me.LabelEx16.Location = New System.Drawing.Point(128, 280)
        Me.LabelEx16.Name = "LabelEx16"
        Me.LabelEx16.Size = New System.Drawing.Size(598, 16)
        Me.LabelEx16.TabIndex = 51
        Me.LabelEx16.Text = "②リストアバッチファイルの出力先フォルダを指定して、【バッチファイルを出力】を実" & _
            "行して下さい。"
        Me.LabelEx16.Value = "②リストアバッチファイルの出力先フォルダを指定して、【バッチファイルを出力】を実行し" & _
            "て下さい。"
        '
        'LabelEx15
        '
        Me.LabelEx15.AutoSize = True
        Me.LabelEx15.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx15.Group = CType(0, Short)
        Me.LabelEx15.GuideText = Nothing
        Me.LabelEx15.Location = New System.Drawing.Point(145, 214)
        Me.LabelEx15.Name = "LabelEx15"
        Me.LabelEx15.Size = New System.Drawing.Size(164, 13)
        Me.LabelEx15.TabIndex = 50
        Me.LabelEx15.Text = "サーバー端末の入力元ファイル"
        Me.LabelEx15.Value = "サーバー端末の入力元ファイル"
        '
        'LabelEx14
        '
        Me.LabelEx14.AutoSize = True
        Me.LabelEx14.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx14.Group = CType(0, Short)
        Me.LabelEx14.GuideText = Nothing
        Me.LabelEx14.Location = New System.Drawing.Point(145, 184)
        Me.LabelEx14.Name = "LabelEx14"
        Me.LabelEx14.Size = New System.Drawing.Size(781, 13)
        Me.LabelEx14.TabIndex = 49
        Me.LabelEx14.Text = "例）サーバー端末のCドライブにバックアップファイルがある場合、バックアップファイル" & _
            "の入力元ファイルは「C:\20130401_PC-NAME.bak」と指定して下さい。"
        Me.LabelEx14.Value = "例）サーバー端末のCドライブにバックアップファイルがある場合、バックアップファイルの入" & _
            "力元ファイルは「C:\20130401_PC-NAME.bak」と指定して下さい。"
        '
        'LabelEx13
        '
        Me.LabelEx13.AutoSize = True
        Me.LabelEx13.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx13.Group = CType(0, Short)
        Me.LabelEx13.GuideText = Nothing
        Me.LabelEx13.Location = New System.Drawing.Point(128, 158)
        Me.LabelEx13.Name = "LabelEx13"
        Me.LabelEx13.Size = New System.Drawing.Size(625, 16)
        Me.LabelEx13.TabIndex = 48
        Me.LabelEx13.Text = "①リストアするバックアップファイルが保存されているサーバー端末の入力元ファイルを指" & _
            "定して下さい。"
        Me.LabelEx13.Value = "①リストアするバックアップファイルが保存されているサーバー端末の入力元ファイルを指定" & _
            "して下さい。"
        '
        'LabelEx12
        '
        Me.LabelEx12.AutoSize = True
        Me.LabelEx12.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx12.Group = CType(0, Short)
        Me.LabelEx12.GuideText = Nothing
        Me.LabelEx12.Location = New System.Drawing.Point(91, 118)
        Me.LabelEx12.Name = "LabelEx12"
        Me.LabelEx12.Size = New System.Drawing.Size(187, 16)
        Me.LabelEx12.TabIndex = 47
        Me.LabelEx12.Text = "サーバー端末で実行します。"
        Me.LabelEx12.Value = "サーバー端末で実行します。"
        '
        'LabelEx10
        '
        Me.LabelEx10.AutoSize = True
        Me.LabelEx10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx10.Group = CType(0, Short)
        Me.LabelEx10.GuideText = Nothing
        Me.LabelEx10.Location = New System.Drawing.Point(91, 91)
        Me.LabelEx10.Name = "LabelEx10"
        Me.LabelEx10.Size = New System.Drawing.Size(808, 16)
        Me.LabelEx10.TabIndex = 46
        Me.LabelEx10.Text = "サーバー端末にゆうプリRのソフトがインストールされてなく、データベースのみの場合は、以下の手順でリストアバッチファイルを作成し"
        Me.LabelEx10.Value = "サーバー端末にゆうプリRのソフトがインストールされてなく、データベースのみの場合は、以下の手順でリストアバッチファイルを作成し"
        '
        'LabelEx11
        '
        Me.LabelEx11.AutoSize = True
        Me.LabelEx11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx11.Group = CType(0, Short)
        Me.LabelEx11.GuideText = Nothing
        Me.LabelEx11.Location = New System.Drawing.Point(91, 46)
        Me.LabelEx11.Name = "LabelEx11"
        Me.LabelEx11.Size = New System.Drawing.Size(662, 16)
        Me.LabelEx11.TabIndex = 45
        Me.LabelEx11.Text = "サーバー端末にゆうプリRのソフトをインストールしている場合は、サーバー端末でリスト" & _
            "アを実行して下さい。"
        Me.LabelEx11.Value = "サーバー端末にゆうプリRのソフトをインストールしている場合は、サーバー端末でリストア" & _
            "を実行して下さい。"
        '
        'lblUserNM
        '
        Me.lblUserNM.AutoSize = True
        Me.lblUserNM.Location = New System.Drawing.Point(28, 86)
        Me.lblUserNM.Name = "lblUserNM"
        Me.lblUserNM.Size = New System.Drawing.Size(51, 12)
        Me.lblUserNM.TabIndex = 18
        Me.lblUserNM.Text = "ユーザー："
        '
        'lblGroup
        '
        Me.lblGroup.AutoSize = True
        Me.lblGroup.Location = New System.Drawing.Point(28, 71)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(49, 12)
        Me.lblGroup.TabIndex = 17
        Me.lblGroup.Text = "グループ："
        '
        'lblMemberID
        '
        Me.lblMemberID.AutoSize = True
        Me.lblMemberID.Location = New System.Drawing.Point(28, 55)
        Me.lblMemberID.Name = "lblMemberID"
        Me.lblMemberID.Size = New System.Drawing.Size(46, 12)
        Me.lblMemberID.TabIndex = 16
        Me.lblMemberID.Text = "会員ID："
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'BackupRestoreForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(1014, 687)
        Me.Controls.Add(Me.lblUserNM)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblMemberID)
        Me.Controls.Add(lblPGNM)
        Me.Controls.Add(Me.MainTab)
        Me.Controls.Add(Me.CollapsePanel2)
        Me.Name = "Frm420107B01P01V01"
        Me.Text = Me.FORM_NM
        Me.CollapsePanel2.ResumeLayout(False)
        CType(Me.btnLogin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnExit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.txtHojiDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDateTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnJikou, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.btnReference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.LabelEx3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.LabelEx8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnListAReference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtListFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.lblComment03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblComment02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblComment01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtListBdmpPath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnListBReference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtListBFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelEx11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlHead As Z01I01V01.Controls.CollapsePanel
    Friend WithEvents EditText4 As Z01I01V01.Controls.EditText
    Friend WithEvents LabelEx6 As Z01I01V01.Controls.LabelEx
    Friend WithEvents EditText3 As Z01I01V01.Controls.EditText
    Friend WithEvents LabelEx5 As Z01I01V01.Controls.LabelEx
    Friend WithEvents EditText2 As Z01I01V01.Controls.EditText
    Friend WithEvents LabelEx2 As Z01I01V01.Controls.LabelEx
    Friend WithEvents CheckBoxEx2 As Z01I01V01.Controls.CheckBoxEx
    Friend WithEvents CheckBoxEx1 As Z01I01V01.Controls.CheckBoxEx
    Friend WithEvents chkGomi As Z01I01V01.Controls.CheckBoxEx
    Friend WithEvents txtKiji_cd As Z01I01V01.Controls.EditText
    Friend WithEvents lblYubinBango As Z01I01V01.Controls.LabelEx
    Friend WithEvents txtKiji_nm As Z01I01V01.Controls.EditText
    Friend WithEvents lblKokyaku As Z01I01V01.Controls.LabelEx
    Friend WithEvents btnClear As Z01I01V01.Controls.FunctionButton
    Friend WithEvents pnlGrid As Z01I01V01.Controls.CollapsePanel
    Friend WithEvents grpDetail As Z01I01V01.Controls.CollapseGroupBox
    Friend WithEvents lblTodofuken As Z01I01V01.Controls.LabelEx
    Friend WithEvents chkBunrui_kbn As Z01I01V01.Controls.DropDown
    Friend WithEvents btnSearch As Z01I01V01.Controls.FunctionButton
    Friend WithEvents CollapsePanel2 As Z01I01V01.Controls.CollapsePanel
    Friend WithEvents btnLogin As Z01I01V01.Controls.FunctionButton
    Friend WithEvents btnExit As Z01I01V01.Controls.FunctionButton
    Friend WithEvents MainTab As Z01I01V01.Controls.TabControlEx
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lblUserNM As System.Windows.Forms.Label
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents lblMemberID As System.Windows.Forms.Label
    Friend WithEvents chkSystemStartBackup As Z01I01V01.Controls.CheckBoxEx
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblDateTime As Z01I01V01.Controls.LabelEx
    Friend WithEvents LabelEx9 As Z01I01V01.Controls.LabelEx
    Friend WithEvents btnJikou As Z01I01V01.Controls.FunctionButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnReference As Z01I01V01.Controls.FunctionButton
    Friend WithEvents txtFolder As Z01I01V01.Controls.EditText
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSystemEndBackup As Z01I01V01.Controls.CheckBoxEx
    Friend WithEvents LabelEx3 As Z01I01V01.Controls.LabelEx
    Friend WithEvents LabelEx1 As Z01I01V01.Controls.LabelEx
    Friend WithEvents LabelEx4 As Z01I01V01.Controls.LabelEx
    Friend WithEvents LabelEx8 As Z01I01V01.Controls.LabelEx
    Friend WithEvents btnListAReference As Z01I01V01.Controls.FunctionButton
    Friend WithEvents txtListFolder As Z01I01V01.Controls.EditText
    Friend WithEvents LabelEx7 As Z01I01V01.Controls.LabelEx
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents LabelEx10 As Z01I01V01.Controls.LabelEx
    Friend WithEvents LabelEx11 As Z01I01V01.Controls.LabelEx
    Friend WithEvents txtListBdmpPath As Z01I01V01.Controls.EditText
    Friend WithEvents btnListBReference As Z01I01V01.Controls.FunctionButton
    Friend WithEvents txtListBFolder As Z01I01V01.Controls.EditText
    Friend WithEvents LabelEx18 As Z01I01V01.Controls.LabelEx
    Friend WithEvents LabelEx17 As Z01I01V01.Controls.LabelEx
    Friend WithEvents LabelEx16 As Z01I01V01.Controls.LabelEx
    Friend WithEvents LabelEx15 As Z01I01V01.Controls.LabelEx
    Friend WithEvents LabelEx14 As Z01I01V01.Controls.LabelEx
    Friend WithEvents LabelEx13 As Z01I01V01.Controls.LabelEx
    Friend WithEvents LabelEx12 As Z01I01V01.Controls.LabelEx
    Friend WithEvents lblComment03 As Z01I01V01.Controls.LabelEx
    Friend WithEvents lblComment02 As Z01I01V01.Controls.LabelEx
    Friend WithEvents lblComment01 As Z01I01V01.Controls.LabelEx
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtHojiDate As Z01I01V01.Controls.EditNumber
    Friend WithEvents LabelEx20 As Z01I01V01.Controls.LabelEx
    Friend WithEvents LabelEx19 As Z01I01V01.Controls.LabelEx
End Class
