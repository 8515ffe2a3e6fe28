Imports System.Xml.Linq

Namespace Configuration

    ''' <summary>ログイン情報と設定、データベース接続を保持します。</summary>
    Public NotInheritable Class SystemContext

        ''' <summary>
        ''' Backing field, so that the SysInfo setter can switch the connection whenever a value is
        ''' assigned.
        ''' </summary>
        Private Shared m_SysInfo As SystemInfo

        ''' <summary>
        ''' ComMemberID and ComPcID select the rows read by T070MemberDic and T070MstBkupRestore, so
        ''' they must be set before those queries run.
        ''' </summary>
        Public Shared Property ComMemberID As String
        Public Shared Property ComPcID As String
        Public Shared Property LoginGroupID As String
        Public Shared Property LoginGroupNM As String
        Public Shared Property LoginUserID As String
        Public Shared Property LoginUserNM As String

        ''' <summary>この端末の会員辞書。読むたびに、そのときの会員・PCで取得します（有効な行がなければ空）。</summary>
        Public Shared ReadOnly Property MemberDic As Entity.T070MemberDic
            Get
                ' Runs a new query on each read; the result is never Nothing, and pc_discrm_cd
                ' stays Nothing when no row is valid today.
                Return Entity.T070MemberDic.FindValid()
            End Get
        End Property

        ''' <summary>設定値。設定するとデータベース接続もその設定に切り替わります。</summary>
        Public Shared Property SysInfo As SystemInfo
            Get
                Return m_SysInfo
            End Get
            Set(ByVal value As SystemInfo)
                ' The settings are stored before the connection string changes, so anything that
                ' reads SysInfo after the switch sees the new values.
                m_SysInfo = value
                ' In file mode the connection always uses labelprint.accdb beside the program and
                ' ignores the server settings.
                If value.SQLType = 0 Then
                    ' Assigning DataAccess.ConnectionString closes any open connection, so the
                    ' next query opens with the new string.
                    DataAccess.ConnectionString = "Data Source=" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "labelprint.accdb")
                Else
                    ' The Initial Catalog part is what DataAccess reads to tell server mode from
                    ' file mode.
                    DataAccess.ConnectionString = "Data Source=" & value.SqlServerDataSource & ";Initial Catalog=" & value.SqlServerCatalog &
                        ";User ID=" & value.SqlServerUserID & ";Password=" & value.SqlServerPass
                End If
            End Set
        End Property

        ''' <summary>このコンピューターの名前</summary>
        Public Shared ReadOnly Property MachineId As String
            Get
                Return Environment.MachineName
            End Get
        End Property

        ''' <summary>この端末のPC判別コード（Settings.XML）</summary>
        Public Shared ReadOnly Property PCCode As String
            Get
                ' Throws if SysInfo has not been assigned yet, for example before Initialize has
                ' run.
                Return SysInfo.PCCode
            End Get
        End Property

        ''' <summary>設定ファイル（プログラムのフォルダからの相対パス）を読み込みます。</summary>
        Public Shared Function GetSettings(ByVal argPath As String) As SystemInfo
            ' The path is resolved from the program folder, not the current directory; a missing
            ' file makes XDocument.Load throw.
            Dim settings As XElement = XDocument.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, argPath)).Root
            Dim info As New SystemInfo
            ' A missing SQLType element makes the integer conversion throw, while a missing string
            ' element yields Nothing and replaces the String.Empty default.
            info.SQLType = CInt(settings.Element("SQLType"))
            info.SqlServerDataSource = CStr(settings.Element("SqlServerDataSource"))
            info.SqlServerUserID = CStr(settings.Element("SqlServerUserID"))
            info.SqlServerPass = CStr(settings.Element("SqlServerPass"))
            info.SqlServerCatalog = CStr(settings.Element("SqlServerCatalog"))
            info.ApplicationDrive = CStr(settings.Element("ApplicationDrive"))
            info.PCCode = CStr(settings.Element("PCCode"))
            Return info
        End Function

        ''' <summary>設定を読み込み、データベースに接続して会員辞書を読めることを確かめます。できなければ False。</summary>
        Public Shared Function Initialize() As Boolean
            Try
                ' Assigning SysInfo here also switches the database connection, as the setter
                ' does.
                SysInfo = GetSettings("Configuration\Settings.XML")
                ' The result is discarded; this query only proves that the connection and the
                ' table work, and it throws if they do not.
                Entity.T070MemberDic.FindValid()
                Return True
            Catch ex As Exception
                ' The error is logged without a message box, so the caller decides how to handle
                ' the False result.
                Utility.WriteErrLog.WriteErrLog(ex, False)
                Return False
            End Try
        End Function

        ''' <summary>サーバーが持つ、そのデータベースのデータファイルのパス</summary>
        Public Shared Function SqlServerDBPath(ByVal argCatalog As String) As String
            ' "<>" keeps the sysaltfiles rows whose groupid is not 0 (data files); the log variant
            ' passes "=" to keep groupid 0.
            Return GetServerFilePath(argCatalog, "<>")
        End Function

        ''' <summary>サーバーが持つ、そのデータベースのログファイルのパス</summary>
        Public Shared Function SqlServerDBLogPath(ByVal argCatalog As String) As String
            Return GetServerFilePath(argCatalog, "=")
        End Function

        ''' <summary>
        ''' argLogOperator is placed straight into the SQL text, and only the two literals passed by
        ''' the public wrappers reach it.
        ''' </summary>
        Private Shared Function GetServerFilePath(ByVal argCatalog As String, ByVal argLogOperator As String) As String
            Using query As PreparedQuery = DataAccess.GetInstance.CreatePreparedQuery(
                "SELECT a.filename FROM master.dbo.sysaltfiles a, master.dbo.sysdatabases d " &
                "WHERE a.dbid = d.dbid AND d.name = @name AND a.groupid " & argLogOperator & " 0")
                query.AddParameter("@name", argCatalog)
                ' With no match, GetFirstRow gives Nothing and the result is an empty string; with
                ' several matches, only the first row's path is returned.
                Return Utility.ReplaceNullValueAsString(query.GetFirstRow()?.Item("filename"), String.Empty).Trim()
            End Using
        End Function

    End Class

End Namespace
