Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Dateiliste eines Update-Baums: jede Datei mit ihrem relativen Namen (Trenner "\") und ihrem Hash.
''' </summary>
Public Class FileList
    Private _files As New List(Of UpdateFile)
    Private ReadOnly _unique As New Dictionary(Of String, String)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Lädt eine gespeicherte Liste.
    ''' </summary>
    Public Sub New(listFileName As String)
        Using fs = File.OpenRead(listFileName)
            _files = CType(New XmlSerializer(GetType(List(Of UpdateFile))).Deserialize(fs), List(Of UpdateFile))
        End Using
        FillUnique()
    End Sub

    ''' <summary>
    ''' Erfasst jede Datei unterhalb des Verzeichnisses mit Hash und speichert die Liste.
    ''' </summary>
    Public Sub GenerateFileList(dir As String, listFileName As String)
        _files = New List(Of UpdateFile)
        Dim root = Path.GetFullPath(dir).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        If Directory.Exists(root) Then
            For Each f In Directory.GetFiles(root, "*", SearchOption.AllDirectories)
                _files.Add(New UpdateFile With {.FullName = f.Substring(root.Length).Replace(Path.DirectorySeparatorChar, "\"c), .Hash = Helper.GetMd5Hash(f)})
            Next
        End If
        Helper.SaveFileList(_files, listFileName)
        FillUnique()
    End Sub

    Public ReadOnly Property FileListDetail As List(Of UpdateFile)
        Get
            Return _files
        End Get
    End Property

    ''' <summary>
    ''' Dateiname und Hash (UpdateFile.GetUniqueFileKey) auf den relativen Namen.
    ''' </summary>
    Public ReadOnly Property FileListUnique As Dictionary(Of String, String)
        Get
            Return _unique
        End Get
    End Property

    Private Sub FillUnique()
        _unique.Clear()
        For Each f In _files
            _unique(f.GetUniqueFileKey()) = f.FullName
        Next
    End Sub
End Class
