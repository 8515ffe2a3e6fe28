Imports System.Reflection
Imports Mono.Data.Sqlite

''' <summary>Prepares the program's folder for a test: settings, a fresh database, the login.</summary>
Friend Module TestSetup

    Friend ReadOnly AppFolder As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Writes Configuration\Settings.XML and makes the database from the schema and the sample rows,
    ''' with nobody logged in. Returns the database file.
    ''' </summary>
    Friend Function SetUp(ByVal sqlType As Integer, Optional ByVal dataSource As String = "localhost\LABELPRINT") As String
        Byd.Connection.DataAccess.CloseAll()
        SystemContext.ComMemberID = Nothing
        SystemContext.ComPcID = Nothing
        SystemContext.LoginGroupID = Nothing
        SystemContext.LoginGroupNM = Nothing
        SystemContext.LoginUserID = Nothing
        SystemContext.LoginUserNM = Nothing
        Dim settings = <Settings><SQLType><%= sqlType %></SQLType><SqlServerDataSource><%= dataSource %></SqlServerDataSource>
                           <SqlServerUserID>sa</SqlServerUserID><SqlServerPass>pw</SqlServerPass><SqlServerCatalog>LabelPrint</SqlServerCatalog>
                           <ApplicationDrive>C:</ApplicationDrive><PCCode>PC01</PCCode></Settings>
        settings.Save(Path.Combine(AppFolder, "Configuration", "Settings.XML"))
        Dim database As String = Path.Combine(AppFolder, "labelprint.accdb")
        If sqlType <> 0 Then
            Environment.SetEnvironmentVariable("LABELPRINT_SQLSERVER_DIR", NewFolder())
            database = Path.Combine(Byd.Connection.DataAccess.ServerFolder, "LabelPrint.mdf")
        End If
        File.Delete(database)
        Sql(database, File.ReadAllText(Path.Combine(AppFolder, "Database", "LabelPrint.sql")) & File.ReadAllText(Path.Combine(AppFolder, "SampleData.sql")))
        Return database
    End Function

    ''' <summary>Runs SQL straight on a database file and returns what it selects.</summary>
    Friend Function Sql(ByVal database As String, ByVal text As String) As DataTable
        Dim table As New DataTable
        Using connection As New SqliteConnection("Data Source=" & database), adapter As New SqliteDataAdapter(text, connection)
            adapter.Fill(table)
        End Using
        Return table
    End Function

    Friend Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "brtest-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Opens the screen as the program does and lets it load.</summary>
    Friend Function OpenForm() As BackupRestoreScreens.BackupRestoreForm
        Dim form As New BackupRestoreScreens.BackupRestoreForm()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Presses すぐにバックアップを実行 with the folder typed in; returns the messages shown.</summary>
    Friend Function BackUp(ByVal folder As String, Optional ByRef lastBackup As String = Nothing) As List(Of String)
        Using form As BackupRestoreScreens.BackupRestoreForm = OpenForm(), answerer As New DialogAnswerer
            form.txtFolder.Text = folder
            form.btnJikou.PerformClick()
            lastBackup = form.lblDateTime.Text
            Return answerer.Messages
        End Using
    End Function

    Friend Function Field(ByVal target As Object, ByVal name As String) As FieldInfo
        Dim type As Type = target.GetType()
        Dim found As FieldInfo = Nothing
        Do While found Is Nothing
            found = type.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
            type = type.BaseType
        Loop
        Return found
    End Function

End Module

''' <summary>
''' Answers, as a user would, each message box and file or folder dialog that the screen shows,
''' and keeps the message texts.
''' </summary>
Friend Class DialogAnswerer
    Implements IDisposable

    Private WithEvents m_Timer As New Timer With {.Interval = 50, .Enabled = True}
    Private ReadOnly m_Answered As New HashSet(Of Form)
    Friend ReadOnly Messages As New List(Of String)
    Friend Property Answer As DialogResult = DialogResult.OK
    ''' <summary>The file or folder chosen in a dialog</summary>
    Friend Property Choice As String

    Private Sub Answer_Dialogs(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not form.Visible OrElse Not m_Answered.Add(form) Then Continue For
            Select Case form.GetType().Name
                Case "MessageBoxForm"
                    Messages.Add(CStr(Field(form, "msgbox_text").GetValue(form)))
                    Console.WriteLine(Messages.Last())
                    form.DialogResult = Answer
                Case "DialogForm"
                    Dim dialog As Object = Field(form, "owner").GetValue(form)
                    If TypeOf dialog Is FolderBrowserDialog Then
                        Field(dialog, "selectedPath").SetValue(dialog, Choice)
                        form.DialogResult = DialogResult.OK
                    Else
                        DirectCast(Field(dialog, "fileNameComboBox").GetValue(dialog), ComboBox).Text = Choice
                        DirectCast(Field(dialog, "openSaveButton").GetValue(dialog), Button).PerformClick()
                    End If
                Case Else
                    m_Answered.Remove(form)
            End Select
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Dispose()
    End Sub

End Class
