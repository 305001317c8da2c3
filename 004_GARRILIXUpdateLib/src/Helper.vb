Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports GARRILIX.ExtensionLib

''' <summary>
''' Dateiliste, Prüfsummen und Versionsdatei des Update-Baums.
''' </summary>
Public Class Helper

    ''' <summary>
    ''' Speichert die Liste nach FullName sortiert als XML und gibt ihre Prüfsumme zurück.
    ''' </summary>
    Public Shared Function SaveFileList(list As List(Of UpdateFile), fileName As String) As String
        Dim sorted = New List(Of UpdateFile)(list)
        sorted.Sort(New UpdateFile())
        Dim dir = Path.GetDirectoryName(fileName)
        If Not String.IsNullOrEmpty(dir) AndAlso Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
        Using fs As New FileStream(fileName, FileMode.Create)
            Dim ser As New XmlSerializer(GetType(List(Of UpdateFile)))
            ser.Serialize(fs, sorted)
        End Using
        Return GetHashFromFile(fileName)
    End Function

    ''' <summary>
    ''' Schreibt &lt;root&gt;&lt;checksum&gt; nach Version.xml im Verzeichnis.
    ''' </summary>
    Public Shared Sub SaveFileVersion(checksum As String, dir As String)
        If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
        Dim doc = <root><checksum><%= checksum %></checksum></root>
        doc.Save(Path.Combine(dir, "Version.xml"))
    End Sub

    ''' <summary>
    ''' MD5 der Datei als Hex-String ohne Trennzeichen.
    ''' </summary>
    Public Shared Function GetMd5Hash(fileName As String) As String
        Using md5 = System.Security.Cryptography.MD5.Create(), fs = File.OpenRead(fileName)
            Return md5.ComputeHash(fs).ToShortHex()
        End Using
    End Function

    ''' <summary>
    ''' Prüfsumme einer Dateiliste, gleich dem Rückgabewert von SaveFileList.
    ''' </summary>
    Public Shared Function GetHashFromFile(fileName As String) As String
        Return GetMd5Hash(fileName)
    End Function
End Class
