Namespace Configuration

    ''' <summary>Configuration\Settings.XML の設定値</summary>
    Public Class SystemInfo
        ''' <summary>0 = 端末内のデータベースファイル（MDB）、それ以外 = SQL Server</summary>
        Public Property SQLType As Integer
        ''' <summary>
        ''' These settings start as String.Empty, but GetSettings assigns Nothing to any whose
        ''' element is missing from the XML.
        ''' </summary>
        Public Property SqlServerDataSource As String = String.Empty
        Public Property SqlServerUserID As String = String.Empty
        Public Property SqlServerPass As String = String.Empty
        ''' <summary>
        ''' The catalog goes into the connection string, the BACKUP statement and the sysdatabases
        ''' file lookups.
        ''' </summary>
        Public Property SqlServerCatalog As String = String.Empty
        Public Property ApplicationDrive As String = String.Empty
        ''' <summary>この端末のPC判別コード</summary>
        Public Property PCCode As String = String.Empty
    End Class

End Namespace
