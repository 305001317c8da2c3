Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Security.Cryptography
Imports System.Web
Imports GARRILIX.Logging2012

''' <summary>
''' Keeps a local copy of one product's files in step with an HTTP server, and reads the server's
''' and the local version checksums.
''' </summary>
Public Class UpdateClient
    Implements IDisposable

    ''' <summary>
    ''' Holds the synced product files themselves, beneath the product root.
    ''' </summary>
    Private ReadOnly _pathDownloadFiles As String
    ''' <summary>
    ''' Equals pathDownloadRoot\product and holds Version.xml, Config.txt and both file lists.
    ''' </summary>
    Private ReadOnly _pathDownloadRoot As String
    Private ReadOnly _httpURL As String
    Private ReadOnly _httpUser As String
    Private ReadOnly _httpPass As String
    Private ReadOnly _product As String
    Private ReadOnly _progress As IProgress

    ''' <summary>
    ''' Proxy settings stay at "no proxy" until SetProxySettings runs; every download reads them
    ''' again when it builds its WebClient.
    ''' </summary>
    Private _useSystemProxy As Boolean = False
    Private _proxyAddress As String
    Private _proxyPort As Int32?
    Private _useProxyStandardAuthorization As Boolean = False
    Private _proxyUser As String
    Private _proxyPassword As String

    Public Sub New(product As String, pathDownloadRoot As String, httpUrl As String, httpUser As String, httpPass As String, progress As IProgress)
        _product = product
        _pathDownloadRoot = IO.Path.Combine(pathDownloadRoot, product)
        _pathDownloadFiles = Path.Combine(_pathDownloadRoot, "Files")
        _httpPass = httpPass
        _httpURL = httpUrl
        _httpUser = httpUser
        _progress = progress

        ' CreateDirectory also creates missing parents, so creating the Files folder first also
        ' creates the product root.
        If Not Directory.Exists(_pathDownloadFiles) Then Directory.CreateDirectory(_pathDownloadFiles)
        If Not Directory.Exists(_pathDownloadRoot) Then Directory.CreateDirectory(_pathDownloadRoot)
    End Sub

    Public Sub New(product As String, pathDownloadRoot As String, httpUrl As String, httpUser As String, httpPass As String)
        ' With no progress sink, ReportProgress does nothing.
        Me.New(product, pathDownloadRoot, httpUrl, httpUser, httpPass, Nothing)
    End Sub

    Public Sub SetProxySettings(useSystemProxy As Boolean, proxyAddress As String, proxyPort As Int32?, useProxyStandardAuthorization As Boolean, proxyUser As String, proxyPassword As String)
        _useSystemProxy = useSystemProxy
        _proxyAddress = proxyAddress
        _proxyPort = proxyPort
        _useProxyStandardAuthorization = useProxyStandardAuthorization
        _proxyUser = proxyUser
        _proxyPassword = proxyPassword
    End Sub

    ''' <summary>
    ''' Lädt die Datei-Lsite vom via HTTP-Update-Server.
    ''' <br />Synchronisiert die lokalen und remote-Versionen.
    ''' <br />Aus der Anzahl der geänderten Dateien kann erkannt werden, ob Aktualiserungen vorlagen.
    ''' </summary>
    ''' <returns>Anzahl der geänderten Dateien oder negativer Wert im Falle eines Fehlerns.</returns>
    Public Function DownloadAndSync() As Integer
        ' Progress runs 0 and 10 here, 10 to 90 inside SyncFiles, then 99.
        Try
            Dim tempVersionFileName = Path.Combine(_pathDownloadRoot, "Version.xml")
            Logging2012.Logger.FunctionEntry("Produkt={0}", _product)
            ReportProgress(0, "Versionsdatei aufbauen...")
            Try
                ' Removing Version.xml makes GetPreparedVersion return an empty string until
                ' something writes the file again; a failed delete is ignored.
                IO.File.Delete(tempVersionFileName)
            Catch ex As Exception
            End Try
            Dim localFileList = Path.Combine(_pathDownloadRoot, "UpdateFileList_Local.xml")
            ' The list reflects what is on disk before syncing; the returned hash is not needed
            ' here.
            GenerateLocalFileList(localFileList)
            ReportProgress(10, "Versionsdatei aktualisieren...")
            Dim updateFileList = Path.Combine(_pathDownloadRoot, "UpdateFileList.xml")
            Logger.Message("Downloading Filelist UpdateFileList.xml", Logging2012.eLevel.Info)
            ' PrepareURLPathName gives "/product/./" for a bare name, so the URL is httpURL &
            ' "/product/./UpdateFileList.xml", saved into the product root.
            DownloadFileViaHTTP(_pathDownloadRoot, ".", "UpdateFileList.xml")
            ' SyncFiles catches its own errors and returns -1, so the local list below is rebuilt
            ' even after a failed sync.
            Dim changedFiles = SyncFiles(localFileList, updateFileList)
            ' Lokale Dateiversion auf aktuellen Stand bringen.
            Helper.SaveFileVersion(GenerateLocalFileList(localFileList), _pathDownloadRoot)
            ReportProgress(99, "Abschluss...")
            Return changedFiles
        Catch ex As Exception
            Logger.Message(ex, Logging2012.eLevel.Error)
            Return -1
        Finally
            Logging2012.Logger.FunctionExit()
        End Try
    End Function

    Public Sub DownloadConfigFile()
        Try
            Dim configFileName = Path.Combine(_pathDownloadRoot, "Config.txt")
            Try
                ' Deleting first means a failed download leaves no Config.txt rather than the
                ' previous one; the local file is only created once the server stream opens.
                If File.Exists(configFileName) Then File.Delete(configFileName)
                DownloadFileViaHTTP(_pathDownloadRoot, ".", "Config.txt")
            Catch ex As Exception
                Logger.Message("Konfigurationsdatei {0} nicht gefunden", Logging2012.eLevel.Verbose, "Config.txt")
            End Try
        Catch ex As Exception
            Logger.Message("Config-File konnte nicht geladen werden", Logging2012.eLevel.Info)
        End Try
    End Sub

    Public Function GetServerVersion() As String
        Try
            ' The slash after _httpURL matches the leading slash that PrepareURLPathName adds, so
            ' both URL forms need _httpURL without a trailing slash.
            Dim url = String.Format("{0}/{1}/{2}", _httpURL, _product, "Version.xml")
            Using client = New WebClient()
                SetWebClientProxySettings(client, _useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword)
                client.Credentials = New NetworkCredential(_httpUser, _httpPass)
                Dim versionFile = XDocument.Parse(client.DownloadString(url))
                ' If the XML parses but lacks root/checksum, the Value axis yields Nothing rather
                ' than an empty string.
                Return versionFile.<root>.<checksum>.Value
            End Using
        Catch ex As WebException
            Return String.Empty
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' The debugger steps over this method, including the exception that occurs when Version.xml is
    ''' absent.
    ''' </summary>
    <DebuggerStepThrough>
    Public Function GetPreparedVersion() As String
        Try
            ' Reads the same root/checksum element as GetServerVersion, so equal results mean both
            ' sides hold the same checksum.
            Dim versionFile = XDocument.Parse(File.ReadAllText(Path.Combine(_pathDownloadRoot, "Version.xml")))
            Return versionFile.<root>.<checksum>.Value
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Example: fullFileName "sub\a b.dll", serverPath "Files", isCompressed True gives URL httpURL
    ''' &amp; "/product/Files/sub/a%20b.dll.gz", saved as targetPath\sub\a b.dll.
    ''' </summary>
    Private Sub DownloadFileViaHTTP(targetPath As String, serverPath As String, fullFileName As String, Optional isCompressed As Boolean = False)
        Dim url = String.Empty
        Try
            Using client = New WebClient()
                Dim serverfile = HttpUtility.UrlPathEncode(Path.GetFileName(fullFileName)) + If(isCompressed, ".gz", "")
                Dim url4server = PrepareURLPathName(fullFileName, serverPath)
                ' Throws for names such as "..\x" that resolve outside targetPath, before any
                ' directory is created.
                Dim targetfile = EnsureInsideFolder(targetPath, Path.Combine(targetPath, fullFileName))
                If Not Directory.Exists(Path.GetDirectoryName(targetfile)) Then Directory.CreateDirectory(Path.GetDirectoryName(targetfile))
                url = _httpURL & url4server & serverfile

                Logger.Message("Download File via HTTP {0}.", Logging2012.eLevel.Info, url)
                SetWebClientProxySettings(client, _useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword)
                client.Credentials = New NetworkCredential(_httpUser, _httpPass)

                Dim datenstrom As Stream
                If isCompressed Then
                    ' Server files are stored gzipped; decompressing while streaming leaves the
                    ' plain bytes on disk.
                    datenstrom = New GZipStream(client.OpenRead(url), CompressionMode.Decompress)
                Else
                    datenstrom = client.OpenRead(url)
                End If

                ' FileMode.Create overwrites an existing target, and disposing the source stream
                ' also closes the underlying response stream.
                Using quelle = datenstrom, datei As New FileStream(targetfile, FileMode.Create)
                    quelle.CopyTo(datei)
                End Using
            End Using
            Logger.Message(String.Format("  Download {0} beendet", fullFileName), Logging2012.eLevel.Verbose)
        Catch ex As Exception
            Logger.Message(ex, Logging2012.eLevel.Error)
            ' Errors are logged and rethrown so callers decide: DownloadAndSync returns -1,
            ' SyncFiles returns -1, DownloadConfigFile only logs.
            Throw
        End Try
    End Sub

    Private Function GenerateLocalFileList(localFileList As String) As String
        Dim ul = New FileList()
        ' Writes the list for the Files folder to localFileList and returns the hash of that list
        ' file.
        ul.GenerateFileList(_pathDownloadFiles, localFileList)
        Return Helper.GetHashFromFile(localFileList)
    End Function

    Private Function PrepareURLPathName(fullFileName As String, serverPath As String) As String
        Try
            Dim tmpPath = IO.Path.GetDirectoryName(fullFileName)
            tmpPath = HttpUtility.UrlPathEncode(tmpPath)
            ' Example: "sub\a.dll" with serverPath "Files" gives "/product/Files/sub/"; a bare
            ' name gives "/product/Files/".
            tmpPath = "/" + _product + "/" + serverPath + "/" + tmpPath.Replace("\", "/")
            If Not tmpPath.EndsWith("/") Then tmpPath &= "/"
            Return tmpPath
        Catch ex As Exception
            Logger.Message(ex, Logging2012.eLevel.Error)
            Return Nothing
        End Try
    End Function

    Private Function SyncFiles(localFileList As String, serverFileList As String) As Integer
        Dim changes = 0
        Try
            Logger.FunctionEntry()
            Dim updateClientList = New FileList(localFileList)
            Dim updateServerList = New FileList(serverFileList)
            ' Entries compare on FullName and Hash, so a changed file appears in both sets: its
            ' old version is deleted and the new one fetched.
            Dim filesToDelete = updateClientList.FileListDetail.Except(updateServerList.FileListDetail, New UpdateFile())
            Dim filesToUpdate = updateServerList.FileListDetail.Except(updateClientList.FileListDetail, New UpdateFile())
            ' When nothing differs, both loops are skipped and the progress division never runs.
            Dim countChanges = filesToDelete.Count() + filesToUpdate.Count()

            For Each fileToDelete In filesToDelete
                Logger.Message("Deleting " & fileToDelete.FullName, Logging2012.eLevel.Verbose)
                changes += 1
                ' Example with 4 changes: the first step reports 1/4*80+10 = 30 and the last
                ' reports 90.
                ReportProgress(changes / countChanges * 80 + 10, String.Format("Entfernen von {0}", fileToDelete.FileName))
                ' Deletions run before updates, so a changed file's old copy is gone before
                ' File.Copy, which does not overwrite, writes the new one.
                Dim fullDeleteFilename = EnsureInsideFolder(_pathDownloadFiles, _pathDownloadFiles & Path.DirectorySeparatorChar & fileToDelete.FullName)
                File.Delete(fullDeleteFilename)
                ' A file moved on the server can no longer be copied from here; it is downloaded.
                updateClientList.FileListUnique.Remove(fileToDelete.GetUniqueFileKey)
                Dim di = New DirectoryInfo(Path.GetDirectoryName(fullDeleteFilename))
                ' Only the deleted file's own folder is checked; emptied folders above it remain.
                If (di.EnumerateFiles().Count = 0 AndAlso di.EnumerateDirectories().Count = 0) Then
                    ' Empty directory
                    di.Delete()
                End If
            Next fileToDelete

            For Each fileToUpdate In filesToUpdate
                changes += 1
                ReportProgress(changes / countChanges * 80 + 10, String.Format("Aktualisierung von {0}", fileToUpdate.FileName))
                ' The key is the bare file name plus hash, so "sub1\a.dll" and "sub2\a.dll" with
                ' the same hash share one key.
                Dim uniqueFileKey = fileToUpdate.GetUniqueFileKey
                Dim fullTargetFileName = EnsureInsideFolder(_pathDownloadFiles, _pathDownloadFiles & Path.DirectorySeparatorChar & fileToUpdate.FullName)
                ' Identical content already present locally under another folder is copied instead
                ' of downloaded.
                If updateClientList.FileListUnique.ContainsKey(uniqueFileKey) Then
                    Logger.Message("Copying " & fileToUpdate.FullName, Logging2012.eLevel.Verbose)
                    If Not Directory.Exists(Path.GetDirectoryName(fullTargetFileName)) Then Directory.CreateDirectory(Path.GetDirectoryName(fullTargetFileName))
                    File.Copy(EnsureInsideFolder(_pathDownloadFiles, _pathDownloadFiles & Path.DirectorySeparatorChar & updateClientList.FileListUnique(uniqueFileKey)), fullTargetFileName)
                Else
                    Logger.Message("Downloading " & fileToUpdate.FullName, Logging2012.eLevel.Verbose)
                    DownloadFileViaHTTP(_pathDownloadFiles, "Files", fileToUpdate.FullName, True)
                    ' Registering the download lets later entries with the same key be copied from
                    ' it.
                    updateClientList.FileListUnique.Add(uniqueFileKey, fileToUpdate.FullName)
                End If
            Next fileToUpdate
            Return changes
        Catch ex As Exception
            Logger.Message(ex, Logging2012.eLevel.Error)
            ' Changes already applied stay on disk; the Finally block still logs how many were
            ' counted.
            Return -1
        Finally
            Logger.FunctionExit("{0} files changed", changes)
        End Try
    End Function

    Private Shared Function EnsureInsideFolder(basePath As String, fullName As String) As String
        Dim baseFull = Path.GetFullPath(basePath)
        ' The trailing separator prevents "C:\Files2\x" from passing as inside "C:\Files".
        If Not baseFull.EndsWith(Path.DirectorySeparatorChar.ToString()) Then baseFull &= Path.DirectorySeparatorChar
        Dim targetFull = Path.GetFullPath(fullName)
        If Not targetFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase) Then
            Throw New InvalidDataException(String.Format("Pfad {0} liegt außerhalb von {1}", fullName, basePath))
        End If
        ' The check compares full paths case-insensitively, but the caller gets its original,
        ' unnormalised name back.
        Return fullName
    End Function

    Private Sub ReportProgress(percent As Integer, message As String)
        If _progress IsNot Nothing Then
            _progress.ReportProgress(percent, message)
        End If
    End Sub

    Private Sub SetWebClientProxySettings(client As WebClient, useSystemProxy As Boolean, proxyAddress As String, proxyPort As Int32?, useProxyStandardAuthorization As Boolean, proxyUser As String, proxyPassword As String)
        Dim proxy As IWebProxy = Nothing
        ' The system proxy takes precedence over an explicit address; with neither set,
        ' client.Proxy becomes Nothing and no proxy is used.
        If useSystemProxy Then
            proxy = WebRequest.GetSystemWebProxy
        ElseIf Not String.IsNullOrWhiteSpace(proxyAddress) Then
            proxy = If(proxyPort.HasValue, New WebProxy(proxyAddress, proxyPort.Value), New WebProxy(proxyAddress))
        End If
        If proxy IsNot Nothing Then
            ' For proxy credentials, default Windows credentials win over a user name; an empty
            ' user name sends no credentials.
            If useProxyStandardAuthorization Then
                proxy.Credentials = CredentialCache.DefaultCredentials()
            ElseIf Not String.IsNullOrEmpty(proxyUser) Then
                proxy.Credentials = New NetworkCredential(proxyUser, proxyPassword)
            Else
                proxy.Credentials = Nothing
            End If
        End If
        client.Proxy = proxy
    End Sub

#Region "IDisposable Support"
    ''' <summary>
    ''' The class holds no unmanaged resources, so Dispose only sets this flag.
    ''' </summary>
    Private disposedValue As Boolean ' Dupler Aufruf ermitteln

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie oben in Dispose(ByVal disposing As Boolean) Code zum Bereinigen ein.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
