Imports System.IO
Imports System.Net

Imports GARRILIX.ExtensionLib

''' <summary>
''' Builds the server side of an update: gzipped copies of the source tree under Files, plus
''' UpdateFileList.xml and the version file.
''' </summary>
Public Class UpdatePreparer
    Implements IDisposable

    ''' <summary>
    ''' Encrypted copies take this suffix, so their list entries and server files end in ".crypt".
    ''' </summary>
    Public Const ExtensionCrypt As String = ".crypt"

    Private _fileListLocal As List(Of UpdateFile)
    Private ReadOnly _pathFrom As String
    Private ReadOnly _share As String
    Private ReadOnly _pathTo As String
    Private ReadOnly _user As String
    Private ReadOnly _pass As String
    Private ReadOnly _encrypt As Boolean
    Private _CopyLogDir As Boolean
    ''' <summary>
    ''' Stays Nothing until PrepareDataForUpdate has saved the file list.
    ''' </summary>
    Private _checksum As String

    Public Property CopyLogDir As Boolean
        Get
            Return _CopyLogDir
        End Get
        Set(ByVal value As Boolean)
            _CopyLogDir = value
        End Set
    End Property
    Public ReadOnly Property Checksum As String
        Get
            Return _checksum
        End Get
    End Property

    Public Sub New(pathSource As String, serverShare As String, serverPath As String, userName As String, password As String, encrypt As Boolean)
        _fileListLocal = New List(Of UpdateFile)
        _share = serverShare
        _pathFrom = pathSource
        _pathTo = IO.Path.Combine(serverShare, serverPath)
        _user = userName
        _pass = password
        _encrypt = encrypt
        ' The trailing separator makes the Replace in ProcessDir yield "bin\a.dll" for source
        ' "C:\src" and file "C:\src\bin\a.dll".
        If Not _pathFrom.EndsWith(Path.DirectorySeparatorChar) Then _pathFrom &= Path.DirectorySeparatorChar
        CopyLogDir = True
    End Sub

    Public Sub PrepareDataForUpdate()
        Console.WriteLine("=== Start")
        ' Begin
        Dim sw = New Stopwatch
        sw.Start()
        Dim nwc As NetworkConnection = Nothing
        ' Only UNC shares get an authenticated connection; local targets are written directly.
        If _share.StartsWith("\\") Then nwc = New NetworkConnection(_share, New NetworkCredential(_user, _pass))
        Console.WriteLine("Zielverzeichnis wird gelöscht")
        ' The target is rebuilt from scratch, so files no longer in the source disappear from the
        ' server.
        If Directory.Exists(_pathTo) Then Directory.Delete(_pathTo, True)
        ' Copy and zip Files
        RecurseDir(_pathFrom)
        ' List
        Console.WriteLine("Dateiliste erzeugen")
        _checksum = Helper.SaveFileList(_fileListLocal, Path.Combine(_pathTo, "UpdateFileList.xml"))
        ' Version
        Console.WriteLine("Versionsfile erzeugen")
        Helper.SaveFileVersion(_checksum, _pathTo)
        ' End
        If nwc IsNot Nothing Then nwc.Dispose()
        sw.Stop()
        Console.WriteLine("=== Ende {0}", sw.Elapsed)
        Console.WriteLine("")
    End Sub

    Private Sub RecurseDir(dir As String)
        Dim di = New DirectoryInfo(dir)
        ' With CopyLogDir False, any folder named "log", in any letter case, is skipped together
        ' with all its subfolders.
        If CopyLogDir OrElse Not di.FullName.ToLower.EndsWith(Path.DirectorySeparatorChar & "log") Then
            ProcessDir(di)
            Dim sd() As DirectoryInfo = di.GetDirectories()
            For Each cdi As DirectoryInfo In sd
                RecurseDir(cdi.FullName)
            Next cdi
        End If
    End Sub

    Private Sub ProcessDir(di As DirectoryInfo)
        Console.WriteLine("  Verzeichnis " & di.Name)
        Dim fileArray() As FileInfo = di.GetFiles()
        For Each f As FileInfo In fileArray
            ' The encrypted copy replaces f, so the listed name, hash and gzip all come from the
            ' ".crypt" file.
            If _encrypt Then f = EncryptFile(f)
            Try
                Dim uf = New UpdateFile
                ' Replace removes every occurrence of the source path, not only the leading one.
                Dim relName = f.FullName.Replace(_pathFrom, "")
                ' Backslash separators are kept because the client's PrepareURLPathName turns them
                ' into slashes.
                uf.FullName = relName.Replace(Path.DirectorySeparatorChar, "\"c)
                ' The hash is taken before compression, so it describes the bytes the client
                ' writes after decompressing.
                uf.Hash = Helper.GetMd5Hash(f.FullName)
                _fileListLocal.Add(uf)
                ' For a top-level file such as "a.dll", GetDirectoryName returns "", so the copy
                ' goes directly into Files.
                Dim fp = IO.Path.Combine(_pathTo, "Files", IO.Path.GetDirectoryName(relName))
                If Not Directory.Exists(fp) Then Directory.CreateDirectory(fp)

                ' The ".gz" suffix matches what DownloadFileViaHTTP appends when it requests a
                ' compressed file.
                Dim toFullName = Path.Combine(fp, f.Name & ".gz")
                ZipSerializer.ZipAndCopyFile(f.FullName, toFullName)
            Finally
                ' The encrypted copy is temporary and leaves the source directory in any case.
                If _encrypt Then f.Delete()
            End Try
        Next
    End Sub

    Private Function EncryptFile(f As FileInfo) As FileInfo
        ' The whole file is read into memory before encrypting.
        Dim ba() As Byte = File.ReadAllBytes(f.FullName)
        Dim fi = New FileInfo(f.FullName & ExtensionCrypt)
        File.WriteAllBytes(fi.FullName, ba.Encrypt)
        Return fi
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Dupler Aufruf ermitteln

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Drops the collected list so it can be garbage-collected.
                _fileListLocal = Nothing
            End If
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
