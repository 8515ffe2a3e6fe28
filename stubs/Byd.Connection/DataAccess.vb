' Stand-in for the Byd.Connection data-access library, written for this project on SQLite
' (Mono.Data.Sqlite). It also stands in for the SQL Server instance: a connection string with an
' Initial Catalog opens <ServerFolder>\<catalog>.mdf, a SQLite file, with the server's master
' (master.mdf in the same folder) attached. Each open connection is a row of
' master.dbo.sysprocesses; closing it removes the row.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Class DataAccess

    Private Shared m_Instance As DataAccess
    Private Shared m_ConnectionString As String = String.Empty

    Private m_Sqlite As SqliteConnection
    Private m_Connection As DataConnection
    Private m_Spid As Long = -1

    ''' <summary>The connection string that GetInstance opens; setting it closes the open connection.</summary>
    Public Shared Property ConnectionString As String
        Get
            Return m_ConnectionString
        End Get
        Set(ByVal value As String)
            CloseAll()
            m_ConnectionString = value
        End Set
    End Property

    ''' <summary>The folder of the stand-in server's files: LABELPRINT_SQLSERVER_DIR, else sqlserver beside the program.</summary>
    Public Shared ReadOnly Property ServerFolder As String
        Get
            Dim folder As String = Environment.GetEnvironmentVariable("LABELPRINT_SQLSERVER_DIR")
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sqlserver")
            Return folder
        End Get
    End Property

    Public Shared Function GetInstance() As DataAccess
        If m_Instance Is Nothing Then m_Instance = New DataAccess()
        Return m_Instance
    End Function

    Public Shared Sub CloseAll()
        If m_Instance IsNot Nothing Then m_Instance.Close()
    End Sub

    Private Sub New()
        m_Connection = New DataConnection(m_ConnectionString, GetValue("Initial Catalog"))
    End Sub

    Public ReadOnly Property Connection As DataConnection
        Get
            Return m_Connection
        End Get
    End Property

    Public Function CreatePreparedQuery(ByVal sql As String) As PreparedQuery
        If m_Sqlite Is Nothing Then Open()
        Return New PreparedQuery(New SqliteCommand(Translate(sql), m_Sqlite))
    End Function

    Public Sub Close()
        If m_Sqlite IsNot Nothing Then
            If m_Spid >= 0 Then Execute("DELETE FROM master.sysprocesses WHERE spid = @spid", m_Spid)
            m_Sqlite.Close()
            m_Sqlite = Nothing
        End If
        If m_Instance Is Me Then m_Instance = Nothing
    End Sub

    Private Sub Open()
        Dim catalog As String = m_Connection.Database
        If catalog = String.Empty Then
            m_Sqlite = OpenFile(GetValue("Data Source"))
            Return
        End If
        Dim dataFile As String = Path.Combine(ServerFolder, catalog & ".mdf")
        m_Sqlite = OpenFile(dataFile)
        Execute("ATTACH DATABASE @file AS master", Path.Combine(ServerFolder, "master.mdf"))
        Execute("CREATE TABLE IF NOT EXISTS master.sysdatabases (dbid INTEGER PRIMARY KEY, name TEXT UNIQUE, filename TEXT)")
        Execute("CREATE TABLE IF NOT EXISTS master.sysaltfiles (dbid INTEGER, groupid INTEGER, filename TEXT)")
        Execute("CREATE TABLE IF NOT EXISTS master.sysprocesses (spid INTEGER PRIMARY KEY, dbid INTEGER, hostname TEXT)")
        If Execute("INSERT OR IGNORE INTO master.sysdatabases (name, filename) VALUES (@name, @file)", catalog, dataFile) = 1 Then
            Execute("INSERT INTO master.sysaltfiles SELECT dbid, 1, filename FROM master.sysdatabases WHERE name = @name", catalog)
            Execute("INSERT INTO master.sysaltfiles SELECT dbid, 0, @file FROM master.sysdatabases WHERE name = @name", Path.Combine(ServerFolder, catalog & "_log.ldf"), catalog)
        End If
        Execute("INSERT INTO master.sysprocesses (dbid, hostname) SELECT dbid, @host FROM master.sysdatabases WHERE name = @name", Environment.MachineName, catalog)
        m_Spid = CLng(New SqliteCommand("SELECT last_insert_rowid()", m_Sqlite).ExecuteScalar())
    End Sub

    Private Shared Function OpenFile(ByVal file As String) As SqliteConnection
        If Not System.IO.File.Exists(file) Then Throw New FileNotFoundException("データベースが存在しません。", file)
        Dim connection As New SqliteConnection("Data Source=" & file & ";Default Timeout=30")
        connection.Open()
        Return connection
    End Function

    ''' <summary>Runs a statement of the stand-in itself; its @-parameters take the values in order.</summary>
    Private Function Execute(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Dim names As MatchCollection = Regex.Matches(sql, "@\w+")
        Using query As New PreparedQuery(New SqliteCommand(sql, m_Sqlite))
            For index As Integer = 0 To values.Length - 1
                query.AddParameter(names(index).Value, values(index))
            Next
            Return query.ExecuteNoQuery()
        End Using
    End Function

    ''' <summary>Turns the T-SQL that the program sends into SQLite.</summary>
    Private Function Translate(ByVal sql As String) As String
        sql = Regex.Replace(sql, "master\.dbo\.", "master.", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "CONVERT\(\s*sysname\s*,\s*SERVERPROPERTY\('MachineName'\)\s*\)", "'" & ServerMachineName().Replace("'", "''") & "'", RegexOptions.IgnoreCase)
        Return Regex.Replace(sql, "^\s*BACKUP\s+DATABASE\s+\S+\s+TO\s+DISK\s*=", "VACUUM INTO ", RegexOptions.IgnoreCase)
    End Function

    ''' <summary>The host part of the Data Source; ".", "(local)" and "localhost" are this computer.</summary>
    Private Function ServerMachineName() As String
        Dim host As String = GetValue("Data Source").Split("\"c)(0).Trim()
        Select Case host.ToLower()
            Case ".", "(local)", "localhost", ""
                Return Environment.MachineName
        End Select
        Return host
    End Function

    Private Function GetValue(ByVal key As String) As String
        For Each part As String In m_ConnectionString.Split(";"c)
            Dim pair() As String = part.Split(New Char() {"="c}, 2)
            If pair.Length = 2 AndAlso pair(0).Trim().Equals(key, StringComparison.OrdinalIgnoreCase) Then Return pair(1).Trim()
        Next
        Return String.Empty
    End Function

End Class

''' <summary>What the program reads of the open connection.</summary>
Public Class DataConnection

    Private ReadOnly m_ConnectionString As String
    Private ReadOnly m_Database As String

    Friend Sub New(ByVal connectionString As String, ByVal database As String)
        m_ConnectionString = connectionString
        m_Database = database
    End Sub

    Public ReadOnly Property ConnectionString As String
        Get
            Return m_ConnectionString
        End Get
    End Property

    ''' <summary>The catalog; empty for a database file.</summary>
    Public ReadOnly Property Database As String
        Get
            Return m_Database
        End Get
    End Property

End Class
