' Writes log items to a text file and keeps a per-process error log, through one lazily created
' worker shared by all modules. Callers must use the overload that takes a module level; items
' that pass both that level and the worker's current level are collected and flushed to disk every
' 10 seconds. While the hourly task has lowered the current level below the default, every item
' also goes into a 200-entry ring buffer. An error flushes the pending items, dumps that buffer
' framed by border lines, appends the error to the error log and restores the default level. The
' often task also archives the log file once it exceeds the size limit, and the seldom task
' deletes old archives.
Imports System
Imports System.Collections.Generic
Imports System.IO
Imports System.Security

Class LoggerWorkerFile
    Inherits GARRILIX.Logging2012.LoggerWorkerBase

    ''' <summary>
    ''' Capacity of the error ring buffer; the oldest item is dropped beyond 200.
    ''' </summary>
    Private Const _cacheDumpItems As Integer = 200

    ''' <summary>
    ''' _defaultLevel is the configured level; _actualLevel is the threshold in force, lowered step
    ''' by step over time and reset on an error.
    ''' </summary>
    Private _defaultLevel As eLevel
    Private _actualLevel As eLevel

    Private _syncLock As Object
    Private _itemsForLogFile As List(Of LogItem)

    Private _directoryArchiv As String
    Private _fileName As String
    Private _pathLog As String
    Private _pathError As String
    Private _lastStart As DateTime
    Private _lastLevelChange As DateTime

    Private _directoryLog As String
    Private _autoLevelChangeTime As Integer
    Private _fileSize As Integer
    Private _fileKeepDays As Integer
    Private _fileSizeError As Integer
    Private _itemsForErrorDump As List(Of LogItem)

    Private Const LogDumpBorder As String = "########################################## "

    Private Shared _instance As GARRILIX.Logging2012.LoggerWorkerBase
    Private Shared _syncRootSingleton As New Object ' für SyncLock

    Public Shared Function CreateInstance() As LoggerWorkerFile
        If _instance IsNot Nothing Then Return _instance

        SyncLock _syncRootSingleton
            If _instance Is Nothing Then
                _instance = New LoggerWorkerFile()
            End If
        End SyncLock

        Return _instance
    End Function

    Private Sub New()
        _syncLock = New Object
        _itemsForLogFile = New List(Of LogItem)
        _itemsForErrorDump = New List(Of LogItem)

        _lastLevelChange = Date.UtcNow

        _directoryLog = GetLogDir(Logger.Config.Loggers.File.Dir)
        _directoryArchiv = IO.Path.Combine(_directoryLog, "Archiv")
        If Not Directory.Exists(_directoryLog) Then Directory.CreateDirectory(_directoryLog)
        If Not Directory.Exists(_directoryArchiv) Then Directory.CreateDirectory(_directoryArchiv)

        _autoLevelChangeTime = Logger.Config.Loggers.File.AutoLevelChangeTime
        ' FileSize is configured in KB; for example, 2048 gives 2,097,152 bytes before the file is
        ' archived.
        _fileSize = Logger.Config.Loggers.File.FileSize * 1024
        ' The error log limit is configured in MB; for example, 5 gives 5,242,880 bytes.
        _fileSizeError = Logger.Config.Loggers.File.MaxErrorlogSizeMB * 1024 * 1024
        _fileKeepDays = Logger.Config.Loggers.File.FileKeepDays

        _fileName = GetFilename()
        _pathLog = IO.Path.Combine(_directoryLog, _fileName & ".log")
        _pathError = IO.Path.Combine(_directoryLog, GetErrorFileName())
        _lastStart = DateTime.Now

        ' Takes the numerically larger of the global and file logger levels as the default.
        _defaultLevel = Math.Max(Logger.Config.Level, Logger.Config.Loggers.File.Level)
        _actualLevel = _defaultLevel

        ' Dump alle 10 sec
        TaskIntervalOften = TimeSpan.FromSeconds(10)
        ' Levelanpassung und Aufräumen jede Stunde
        TaskIntervalSeldom = TimeSpan.FromHours(1)
    End Sub

    Public Shared Function GetErrorFileName() As String
        Return GetFilename() & ".error.log"
    End Function

    Protected Friend Overrides Sub OnNewEntry(ByVal item As LogItem)
        ' The single-argument entry point always throws, so items must come through the overload
        ' that carries the module level.
        Throw New Exception("File Logger immer mit Überladung Item,Level aufrufen. Jedes Modul hat seinen eigenen Loglevel aber alle Items müssen wegen Ringspeicher weitergeleitet werden")
    End Sub

    Friend Overloads Sub OnNewEntry(ByVal item As LogItem, ByVal level As eLevel)
        Try
            ' An item is written only if its level is at or below both the module threshold and
            ' the current worker threshold.
            If item.Level <= Math.Min(level, _actualLevel) Then
                SyncLock _syncLock
                    _itemsForLogFile.Add(item)
                End SyncLock
            End If

            ' Kein Error aktiv, Errorspeicher mit Element auffüllen
            If _actualLevel < _defaultLevel Then
                ' The ring buffer is filled only while the level is lowered, so the dump can show
                ' what the lowered level hid.
                SyncLock _syncLock
                    _itemsForErrorDump.Add(item)
                    ' Keeps at most _cacheDumpItems entries by removing the oldest one.
                    If _itemsForErrorDump.Count > _cacheDumpItems Then _itemsForErrorDump.RemoveAt(0)
                End SyncLock
            End If

            If item.Level <= eLevel.Error Then
                ' An item at Error level or below triggers the dump, whatever the module
                ' threshold.
                DumpErrorLog(item)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub DumpErrorLog(ByVal item As LogItem)
        ' Flushes pending items first so the dump appears after them in the file.
        DoFlushLog(_itemsForLogFile, _actualLevel)

        If _actualLevel < _defaultLevel Then
            SyncLock _syncLock
                ' Frames the buffered items between Start and End border lines at Protocol level.
                _itemsForErrorDump.Insert(0, New LogItem() With {
                                      .Level = eLevel.Protocol,
                                      .ModulLog = item.ModulLog,
                                      .Msg = LogDumpBorder & "Start Logdump " & LogDumpBorder})
                _itemsForErrorDump.Add(New LogItem() With {
                                       .Level = eLevel.Protocol,
                                       .ModulLog = item.ModulLog,
                                       .Msg = LogDumpBorder & "End Logdump " & LogDumpBorder})
            End SyncLock
            ' DoFlushLog clears the buffer afterwards, so each dump contains only items collected
            ' since the previous one.
            DoFlushLog(_itemsForErrorDump, eLevel.Debug)
        End If

        WriteErrorLogItem(item)

        If _actualLevel < _defaultLevel Then
            ' Restores the default level and logs the change; that note goes into the pending list
            ' and is written on the next flush.
            _actualLevel = _defaultLevel
            _lastLevelChange = Date.UtcNow
            OnNewEntry(New LogItem() With {.Msg = String.Format("Auto Loglevel Change on Error back to {0}", _defaultLevel), .Level = eLevel.Protocol}, eLevel.Protocol)
        End If
    End Sub

    Private Sub WriteErrorLogItem(ByVal item As LogItem)
        Dim maxSizeItem As LogItem = Nothing
        SyncLock _syncLock
            Dim fi As New FileInfo(_pathError)
            ' Once the error log reaches its limit it is deleted and restarted, with a note as the
            ' first new line.
            If fi.Exists AndAlso fi.Length >= _fileSizeError Then
                File.Delete(_pathError)
                maxSizeItem = New LogItem() With {
                       .Level = eLevel.Protocol,
                       .ModulLog = item.ModulLog,
                       .Msg = "*** Errorlog wurde wegen Größenüberschreitung gelöscht ***"}
            End If

            Dim sw As IO.StreamWriter = File.AppendText(_pathError)
            If maxSizeItem IsNot Nothing Then sw.WriteLine(maxSizeItem)
            sw.WriteLine(item)
            sw.Close()
        End SyncLock
    End Sub

    Private Sub DoFlushLog(ByVal items As List(Of LogItem), ByVal belowLevel As eLevel)
        SyncLock _syncLock
            ' Nothing to write, so no file is touched.
            If items.Count = 0 Then Exit Sub

            Try
                If Not Directory.Exists(_directoryLog) Then Directory.CreateDirectory(_directoryLog)

                Using sw As IO.StreamWriter = File.AppendText(_pathLog)
                    For Each item As LogItem In items
                        ' Special for Message Dumps....
                        If items Is _itemsForErrorDump Then
                            sw.WriteLine(item.GetTextForLogfileErrorDump)
                        Else
                            sw.WriteLine(item.GetTextForLogfile)
                        End If
                    Next
                    sw.Close()
                End Using
            Finally
                ' The list is cleared even if writing fails, so a failed batch is dropped rather
                ' than retried.
                items.Clear()
            End Try
        End SyncLock
    End Sub

    Protected Friend Overrides Sub DoOftenTask()
        MyBase.DoOftenTask()

        Me.DoFlushLog(_itemsForLogFile, _actualLevel)

        ' Kontrolle, ob die LogDatei zu groß geworden ist.
        Dim fi As New FileInfo(_pathLog)
        SyncLock _syncLock
            If fi.Exists AndAlso fi.Length >= _fileSize Then
                ' The archive name is the file name plus the start and end times of the period the
                ' file covered, in yyyyMMdd_HHmmss format.
                Dim fn As String = IO.Path.Combine(_directoryLog, "Archiv", String.Format("{0}_{1:yyyyMMdd_HHmmss}-{2:yyyyMMdd_HHmmss}.log", _fileName, _lastStart, DateTime.Now))
                If Not Directory.Exists(_directoryArchiv) Then Directory.CreateDirectory(_directoryArchiv)
                File.Move(_pathLog, fn)
                ' The next archived file starts its period here.
                _lastStart = DateTime.Now
            End If
        End SyncLock
    End Sub

    Protected Friend Overrides Sub DoSeldomTask()
        MyBase.DoSeldomTask()

        If _autoLevelChangeTime > 0 Then
            ' After _autoLevelChangeTime hours without a change, the level is lowered one step
            ' unless it is already at Warning or below.
            If _lastLevelChange.AddHours(_autoLevelChangeTime) < Date.UtcNow Then
                If _actualLevel > eLevel.Warning Then
                    _actualLevel -= 1
                    Dim li As New LogItem
                    li.Msg = "Auto Loglevel Change to " & _actualLevel.ToString
                    li.Level = eLevel.Protocol
                    Me.OnNewEntry(li, eLevel.Protocol)
                End If
                ' The timer restarts even when no step was taken, so the next check waits a full
                ' period again.
                _lastLevelChange = Date.UtcNow
            End If
        End If

        ' CleanUP
        For Each f As String In Directory.GetFiles(_directoryArchiv)
            Dim fi As New FileInfo(f)
            ' Archives whose last write is older than _fileKeepDays are deleted.
            If fi.LastWriteTime.AddDays(_fileKeepDays) < DateTime.Now Then fi.Delete()
        Next
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                DoFlushLog(_itemsForLogFile, _actualLevel)
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

    Private Function GetLogDir(ByVal dir As String) As String
        Dim s As String = dir
        ' An empty or "." directory becomes "Log" under the application directory.
        If String.IsNullOrEmpty(s) OrElse s = "." Then s = "Log"
        ' man hätte gerne einen Variablen %AppName% - hier für den Notnagel daß die
        ' Environment Variable in Leben gerufen wird.
        Environment.SetEnvironmentVariable("AppName", Logger.AppName)
        s = Environment.ExpandEnvironmentVariables(s)
        ' Path.Combine returns s unchanged when s is already an absolute path.
        Return IO.Path.Combine(Logger.AppDir, s)
    End Function

    Private Shared Function GetFilename() As String
        Dim fn As String = Logger.Config.Loggers.File.Filename
        ' With no configured file name, the application name is used, and GetErrorFileName derives
        ' its name from the same value.
        If fn = String.Empty Then
            Return Logger.AppName
        Else
            Return Environment.ExpandEnvironmentVariables(fn)
        End If
    End Function
End Class
