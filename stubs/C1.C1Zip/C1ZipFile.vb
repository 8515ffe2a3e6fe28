' Stand-in for the ComponentOne zip library (C1.C1Zip), written for this project: it hands the
' work on to System.IO.Compression.
Imports System.IO
Imports System.IO.Compression

Public Class C1ZipFile

    Private m_Archive As ZipArchive
    Private m_Entries As C1ZipEntryCollection

    ''' <summary>Opens an existing zip to read and extract its entries.</summary>
    Public Sub Open(ByVal fileName As String)
        Close()
        m_Archive = ZipFile.Open(fileName, ZipArchiveMode.Read)
        m_Entries = New C1ZipEntryCollection(m_Archive, Path.GetDirectoryName(Path.GetFullPath(fileName)))
    End Sub

    ''' <summary>Makes a new, empty zip, replacing one of the same name.</summary>
    Public Sub Create(ByVal fileName As String)
        Close()
        If File.Exists(fileName) Then File.Delete(fileName)
        m_Archive = ZipFile.Open(fileName, ZipArchiveMode.Create)
        m_Entries = New C1ZipEntryCollection(m_Archive, Path.GetDirectoryName(Path.GetFullPath(fileName)))
    End Sub

    Public ReadOnly Property Entries As C1ZipEntryCollection
        Get
            Return m_Entries
        End Get
    End Property

    Public Sub Close()
        If m_Archive IsNot Nothing Then m_Archive.Dispose()
        m_Archive = Nothing
        m_Entries = Nothing
    End Sub

End Class

Public Class C1ZipEntryCollection

    Private ReadOnly m_Archive As ZipArchive
    Private ReadOnly m_Folder As String

    Friend Sub New(ByVal archive As ZipArchive, ByVal folder As String)
        m_Archive = archive
        m_Folder = folder
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return m_Archive.Entries.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As C1ZipEntry
        Get
            Return New C1ZipEntry(m_Archive.Entries(index).FullName)
        End Get
    End Property

    ''' <summary>Adds a file under its own name.</summary>
    Public Sub Add(ByVal fileName As String)
        m_Archive.CreateEntryFromFile(fileName, Path.GetFileName(fileName))
    End Sub

    ''' <summary>Extracts an entry into the zip's folder, replacing a file of the same name.</summary>
    Public Sub Extract(ByVal index As Integer)
        Dim entry As ZipArchiveEntry = m_Archive.Entries(index)
        entry.ExtractToFile(Path.Combine(m_Folder, Path.GetFileName(entry.FullName)), True)
    End Sub

End Class

Public Class C1ZipEntry

    Private ReadOnly m_FileName As String

    Friend Sub New(ByVal fileName As String)
        m_FileName = fileName
    End Sub

    Public ReadOnly Property FileName As String
        Get
            Return m_FileName
        End Get
    End Property

End Class
