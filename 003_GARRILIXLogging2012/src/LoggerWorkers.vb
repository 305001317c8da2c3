Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Net.Mail
Imports System.IO.MemoryMappedFiles
Imports System.Threading
Imports System.Net.Sockets

''' <summary>
''' Mails a summary of warnings and errors. The latest item for each module is kept, and a mail is
''' sent at most once every two hours. It is triggered both by each new warning or error and by the
''' hourly seldom task.
''' </summary>
Friend Class LoggerWorkerMail
    Inherits LoggerWorkerBase

#Region "Felder"
    ''' <summary>
    ''' SMTP host passed to SmtpClient. CreateInstance refuses to build the worker when this is
    ''' empty.
    ''' </summary>
    Protected Friend _server As String

    ''' <summary>
    ''' An empty or Nothing user means the mail is sent without credentials; see DoSendMail.
    ''' </summary>
    Protected Friend _user As String
    Protected Friend _pwd As String
    Protected Friend _mailFrom As String
    Protected Friend _mailTo As String
    Protected Friend _isReady As Boolean

    ''' <summary>
    ''' Keyed by the module's short name. A later item from the same module overwrites the earlier
    ''' one, so each module shows up at most once in a mail. Reads and writes happen under _synclock
    ''' because items arrive on logging threads while mails are built on pool threads.
    ''' </summary>
    Protected Friend _dictErrors As Dictionary(Of String, LogItem)
    'letztes error item für jedes modul

    Protected Friend _synclock As New Object
    ''' <summary>
    ''' UTC time of the last send attempt. It starts at Date.MinValue, so the first call always
    ''' passes the two-hour throttle.
    ''' </summary>
    Protected Friend _lastSend As Date

    ''' <summary>
    ''' Typed as the base class and cast on return. LoggerWorkerMailXML declares its own _instance,
    ''' so the two singletons are independent.
    ''' </summary>
    Private Shared _instance As LoggerWorkerBase
    Private Shared _syncRootSingleton As Object = New Object()
#End Region

    ''' <summary>
    ''' With a one-hour seldom interval, errors held back by the throttle are still reported about
    ''' an hour after the two-hour window ends, even if no new error arrives.
    ''' </summary>
    Public Sub New()
        TaskIntervalSeldom = TimeSpan.FromHours(1)
        _isReady = True
    End Sub

    ''' <summary>
    ''' Double-checked locking. The outer test avoids taking the lock once the instance exists, and
    ''' the inner test stops two racing threads from both building one.
    ''' </summary>
    Public Shared Function CreateInstance() As LoggerWorkerMail
        If _instance Is Nothing Then
            SyncLock _syncRootSingleton
                If _instance Is Nothing Then
                    Dim inst As New LoggerWorkerMail
                    With inst
                        .GetMailConfigData(Logger.Config.Loggers.Mail)
                        ._dictErrors = New Dictionary(Of String, LogItem)

                        ' The half-built worker is disposed before throwing. The base constructor
                        ' has already hooked TimerTick to the shared logger timer, and disposing
                        ' unhooks it, so no orphan keeps firing.
                        If String.IsNullOrEmpty(._server) Or String.IsNullOrEmpty(._mailFrom) Or String.IsNullOrEmpty(._mailTo) Then
                            .Dispose()
                            Throw New Exception("Maileinstellungen sind nicht vollständig hinterlegt für MAIL (nicht MailXML!)")
                        End If
                    End With
                    _instance = inst
                End If
            End SyncLock
        End If
        Return CType(_instance, LoggerWorkerMail)
    End Function

    ''' <summary>
    ''' Copies the five connection settings. It is shared with LoggerWorkerMailXML, which passes its
    ''' own config section.
    ''' </summary>
    Protected Sub GetMailConfigData(mailConfigSection As MailElement)
        With mailConfigSection
            _server = .Server
            _user = .User
            _pwd = .Password
            _mailFrom = .FromMail
            _mailTo = .ToMail
        End With
    End Sub

    ''' <summary>
    ''' Every exception is swallowed, so a mail problem never breaks the caller that is logging.
    ''' </summary>
    Protected Friend Overrides Sub OnNewEntry(item As LogItem)
        'errorFile immer update
        Try
            ' Only levels numerically at or below Warning are collected. Lower enum values are the
            ' more severe ones here.
            If item.Level <= eLevel.Warning Then
                SyncLock _synclock
                    If _dictErrors.ContainsKey(item.ModulLog.ModulNameShort) Then
                        _dictErrors(item.ModulLog.ModulNameShort) = item
                    Else
                        _dictErrors.Add(item.ModulLog.ModulNameShort, item)
                    End If
                End SyncLock

                ' The mail is built on a pool thread so the logging call does not wait on file
                ' checks or SMTP. True marks the call as triggered by an error.
                ThreadPool.QueueUserWorkItem(AddressOf PrepareAndSendMail, True)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Wird einmal pro Tag ausgelöst cron-like
    ''' Dient dazu, Daemons zu überprüfen und anzumailen, wenn kein Error aufgetreten ist
    ''' </summary>
    ''' <remarks></remarks>
    Protected Friend Overrides Sub DoSeldomTask()
        MyBase.DoSeldomTask()
        ThreadPool.QueueUserWorkItem(AddressOf PrepareAndSendMail, False)
    End Sub

    ''' <summary>
    ''' hasError is not read in this class. Both triggers produce the same mail.
    ''' </summary>
    Protected Overridable Sub PrepareAndSendMail(hasError As Object)
        ' _isReady is set to True in the constructor and checked here as a gate.
        If Not _isReady Then Exit Sub

        'evtl. ist seit >= 2h ein neuer Beitrag aufgelaufen, der zuwschenzeitlich an einen anderen Thread gemeldet wurde
        If (Date.UtcNow - _lastSend).TotalHours < 2 Then Exit Sub
        ' The timestamp is set before it is known whether anything will be sent. Example: errors
        ' at 10:00 are mailed; an error at 11:00 stays in _dictErrors; the next call at or after
        ' 12:00 mails it.
        _lastSend = Date.UtcNow

        Dim mess As String = ""
        Dim hasErrDetails As Boolean = False

        mess = "Running since " & Logger.AppStart.ToString & Environment.NewLine

        ' An existing error file on its own is enough to send a mail, even when no items were
        ' collected.
        Dim fiErrFile As New FileInfo(LoggerWorkerFile.GetErrorFileName)
        If fiErrFile.Exists Then
            mess &= String.Format("Error-File '{0}' existiert. ", LoggerWorkerFile.GetErrorFileName()) & Environment.NewLine
            hasErrDetails = True
        End If

        'Wenn hasError gesetzt ist, wurden Fehler gemeldet
        SyncLock _synclock
            ' The dictionary is read and cleared under one lock. An item added during this loop
            ' therefore goes either into this mail or into the next one, and is never lost between
            ' the read and the Clear.
            For Each errItem As KeyValuePair(Of String, LogItem) In _dictErrors
                If Not errItem.Value Is Nothing Then
                    mess &= String.Format("{0} Modul {1} {2} {3} ", errItem.Value.LogDate, errItem.Key, errItem.Value.Level, errItem.Value.Msg) & Environment.NewLine
                    hasErrDetails = True
                End If
            Next
            _dictErrors.Clear()
        End SyncLock

        ' Nothing is sent when there is neither an error file nor a collected item. Base mails are
        ' always flagged as errors.
        If hasErrDetails Then DoSendMail(mess, True)
    End Sub

    ''' <summary>
    ''' The base subject is always "machine\process: Error". LoggerWorkerMailXML overrides it to
    ''' include OK/Error and the customer ID.
    ''' </summary>
    Protected Overridable Function GetSubject(isError As Boolean) As String
        Return Environment.MachineName & "\" & Process.GetCurrentProcess.ProcessName & ": Error"
    End Function

    Protected Sub DoSendMail(message As String, isError As Boolean)
        'Nachricht per Mail senden

        Dim msg As New MailMessage()

        ' Any failure, such as a bad address, an unreachable host or a rejected login, is
        ' swallowed, and the mail is dropped without a retry.
        Try
            msg.IsBodyHtml = False
            msg.Subject = GetSubject(isError)
            msg.Body = message
            msg.From = New MailAddress(_mailFrom)
            msg.To.Add(New MailAddress(_mailTo))
            msg.Priority = If(isError, MailPriority.High, MailPriority.Normal)

            Using smtp As New SmtpClient(_server)
                smtp.Credentials = Nothing
                ' VB string comparison treats Nothing as "", so credentials are only attached for
                ' a non-empty user name.
                If _user > "" Then
                    smtp.Credentials = New System.Net.NetworkCredential(_user, _pwd)
                End If

                ' Default Windows credentials are turned off, so the server sees either the
                ' configured account or no login at all.
                smtp.UseDefaultCredentials = False
                smtp.Send(msg)
            End Using

        Catch
        Finally
            Try
                ' The message is disposed whether or not Send succeeded.
                If msg IsNot Nothing Then msg.Dispose()
            Catch
            End Try
        End Try
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
End Class

''' <summary>
''' Streams log items live to local TCP clients, for example a telnet session, on a loopback port. A
''' listener thread accepts connections, and each ClientConnection has its own reader thread for
''' single-character commands. OnNewEntry fans each item out to all clients. Dead clients mark
''' themselves KillMe and are removed by the 60-second often task.
''' </summary>
Friend Class LoggerWorkerTCP
    Inherits LoggerWorkerBase

    ''' <summary>
    ''' One threshold for the whole worker. A level command from any client changes what every
    ''' client receives.
    ''' </summary>
    Private _level As eLevel = eLevel.Debug
    'Aktuell eingestellter Level
    Private _lsnr As TcpListener
    Private _lsnrThread As Thread
    ''' <summary>
    ''' Added by the listener thread and pruned by DoOftenTask. Both, and the fan-out in OnNewEntry,
    ''' lock _syncLockItem.
    ''' </summary>
    Private _clients As List(Of ClientConnection)
    Private _port As Integer
    Private _evtStop As ManualResetEventSlim
    Private _syncLockItem As New Object

    Private Shared _instance As LoggerWorkerTCP
    Private Shared _syncRootSingleton As Object = New Object()


    Public Sub New()
        Dim port As Integer
        ' Tries each port in the configured range and keeps the first one that can be bound on
        ' loopback. Binding fails if another process already holds that port.
        For port = Logger.Config.Loggers.TCP.PortMin To Logger.Config.Loggers.TCP.PortMax
            Try
                _lsnr = New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, port)
                _lsnr.Start()
                Exit For
            Catch ex As Exception

            End Try
        Next
        ' When every Start fails, the For loop runs out with the counter one past the end.
        ' Example: PortMin 5000 and PortMax 5002 leave port = 5003.
        If port = Logger.Config.Loggers.TCP.PortMax + 1 Then
            Throw New ApplicationException("No free TCP port found, Logging cannot be startet.")
        End If
        _port = port

        _evtStop = New ManualResetEventSlim(False)

        ' Publishes the chosen port in shared memory so that other processes and the "?" command
        ' can list it.
        SharedMemory.RegisterNewLogger(_port)

        _clients = New List(Of ClientConnection)
        _lsnrThread = New Thread(AddressOf ListenerProc)
        _lsnrThread.IsBackground = True
        _lsnrThread.Start()

        ' The often task only prunes disconnected clients, so a dead connection can stay in the
        ' list for up to about a minute.
        TaskIntervalOften = TimeSpan.FromSeconds(60)
    End Sub

    Public Shared Function CreateInstance() As LoggerWorkerTCP
        If _instance Is Nothing Then
            SyncLock _syncRootSingleton
                If _instance Is Nothing Then
                    _instance = New LoggerWorkerTCP
                End If
            End SyncLock
        End If
        Return _instance
    End Function

    ''' <summary>
    ''' Runs on the logging thread. Each client's write is bounded by its 500 ms send timeout, so
    ''' one stalled client can delay logging by that much per item.
    ''' </summary>
    Protected Friend Overrides Sub OnNewEntry(item As LogItem)
        SyncLock _syncLockItem
            For Each cli In _clients
                cli.WriteData(item)
            Next
        End SyncLock
    End Sub

    Protected Friend Overrides Sub DoOftenTask()
        SyncLock _syncLockItem
            _clients.RemoveAll(Function(x) x.KillMe)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Reads Count without the lock, so the value is only a snapshot.
    ''' </summary>
    Public Function GetClientCount() As Integer
        Return _clients.Count
    End Function

    ''' <summary>
    ''' Polls Pending every 100 ms instead of blocking in AcceptTcpClient. This lets the loop notice
    ''' _evtStop and end on its own, so Dispose can join it.
    ''' </summary>
    Public Sub ListenerProc()
        Try
            Do
                If _lsnr.Pending Then
                    ' The constructor starts the client's reader thread before the client is added
                    ' to the list.
                    Dim cli As New ClientConnection(Me, _lsnr.AcceptTcpClient)

                    SyncLock _syncLockItem
                        _clients.Add(cli)
                    End SyncLock

                End If
            Loop Until _evtStop.Wait(100)
            _lsnr.Stop()
        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Clients are closed first. Their reader threads then exit and set KillMe on their own.
        If Not disposedValue Then
            If disposing Then
                For Each cli In _clients
                    cli.Dispose()
                Next
                If _evtStop IsNot Nothing Then
                    ' The listener thread stops the listening socket before the event goes away.
                    _evtStop.Set()
                    _lsnrThread.Join()
                    _evtStop.Dispose()
                End If
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' One accepted socket. It is written to by OnNewEntry and read by its own background thread.
    ''' KillMe is set only when that thread ends.
    ''' </summary>
    Private Class ClientConnection
        Implements IDisposable

        Public Property KillMe As Boolean

        Private _tcp As TcpClient
        Private _sendXML As Boolean
        'Sendet Logs als XML?

        Private _stopMe As ManualResetEventSlim
        Private _parent As LoggerWorkerTCP
        Private _name As String
        ''' <summary>
        ''' WriteData sends nothing until ten seconds after this time. The "x" and "a" commands move
        ''' it a day back to lift that delay at once.
        ''' </summary>
        Private _connectTime As Date = Date.Now
        Private disposedValue As Boolean

        Public Sub New(parent As LoggerWorkerTCP, tcp As TcpClient)
            _stopMe = New ManualResetEventSlim(False)
            _sendXML = False
            _tcp = tcp
            _parent = parent
            _name = tcp.Client.RemoteEndPoint.ToString
            ' Writes that block longer than 500 ms throw. WriteData then signals _stopMe, and the
            ' connection winds down.
            _tcp.SendTimeout = 500
            Dim rd As New Thread(AddressOf ReaderThreadTCP)
            rd.IsBackground = True
            rd.Start()
        End Sub

        ''' <summary>
        ''' Reads at most one byte per 500 ms pass. Several characters sent together are handled one
        ''' per half second.
        ''' </summary>
        Private Sub ReaderThreadTCP(state As Object)
            Try
                Do
                    If _tcp.Available > 0 Then
                        Dim c As Integer = _tcp.GetStream.ReadByte

                        CheckCommand(Convert.ToChar(c))
                    End If
                Loop Until _stopMe.Wait(500)

            Catch ex As Exception
            Finally
                ' Closing here and setting KillMe lets DoOftenTask drop this connection. This
                ' happens after "q", after a write failure, or after any read exception.
                _tcp.Close()
                KillMe = True
            End Try
        End Sub

        ''' <summary>
        ''' Line endings are ignored, so commands can be typed followed by Enter.
        ''' </summary>
        Private Sub CheckCommand(cmd As Char)
            Select Case cmd
                'New-Line
                Case vbLf
                Case vbCr
                    'Nothing
                Case "1"
                    'Error
                    _instance._level = eLevel.Info
                Case "2"
                    'Warn
                    _instance._level = eLevel.Debug
                Case "3"
                    'Info
                    _instance._level = eLevel.Verbose
                ' Replies with the slot list from the shared memory. Any exception text is sent
                ' back in its place.
                Case "?"
                    'Daemon-List
                    Dim tx As String = ""
                    Try
                        tx = SharedMemory.GetRegisteredLoggers() & Environment.NewLine
                    Catch ex As Exception
                        tx = ex.ToString
                    End Try

                    ' ASCII encoding turns any non-ASCII character into "?".
                    Dim arr() As Byte = System.Text.Encoding.ASCII.GetBytes(tx)
                    Try
                        _tcp.GetStream.Write(arr, 0, arr.Length)
                        _tcp.GetStream.Flush()
                    Catch ex As Exception
                    End Try
                ' XML mode and the one-day backdate take effect from the next item onward.
                Case "x"
                    'XML
                    _sendXML = True
                    _connectTime = Date.Now.AddDays(-1)
                Case "a"
                    'XML aus
                    _sendXML = False
                    _connectTime = Date.Now.AddDays(-1)
                ' Only signals the reader loop. That loop closes the socket and sets KillMe in its
                ' Finally block.
                Case "q"
                    'Connection schliessen
                    _stopMe.Set()
                Case Else
                    'Invalid
            End Select
        End Sub

        ''' <summary>
        ''' Applies three filters in order before any formatting work: the level threshold, the
        ''' KillMe flag and the ten-second quiet period.
        ''' </summary>
        Public Sub WriteData(item As LogItem)
            Try
                If item.Level > _instance._level Then
                    Exit Sub
                End If
                If KillMe Then Exit Sub

                'Nicht senden in den ersten 10 Sekunden (wenn der Client als letztes die Verbindung getrennt hat)
                If (Date.Now - _connectTime).TotalSeconds < 10 Then Exit Sub

                Dim tx As String
                If _sendXML Then
                    'XML-Ausgabe
                    Dim ser As New XmlSerializer(GetType(LogItem))

                    Using ms As New MemoryStream()
                        ser.Serialize(ms, item)
                        ms.Seek(0, SeekOrigin.Begin)
                        ' Form feed (ChrW 12) ends each XML document so that a client can split
                        ' the stream into separate items.
                        tx = New StreamReader(ms).ReadToEnd & ChrW(12)
                    End Using

                Else
                    tx = item.ToString() & Environment.NewLine
                    ' The telnet colour prefix comes before the text line.
                    tx = item.GetColorTelnet & tx
                End If

                Dim arr() As Byte = System.Text.Encoding.ASCII.GetBytes(tx)
                ' A write failure or a lost connection both end in _stopMe. Removal then follows
                ' through the reader thread and DoOftenTask.
                If _tcp IsNot Nothing AndAlso _tcp.Connected Then
                    Try
                        _tcp.GetStream.Write(arr, 0, arr.Length)
                    Catch ex As Exception
                        _stopMe.Set()
                    End Try
                Else
                    _stopMe.Set()
                End If

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Closing the socket makes the reader thread's next socket call throw, so the thread ends
        ''' through its Catch and Finally.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                    ' freie ressourcen freigeben, z.b. festplatte, netzwerkverbindung, datenbank
                    Try
                        If _tcp IsNot Nothing Then
                            _tcp.Close()
                        End If
                        If _stopMe IsNot Nothing Then
                            _stopMe.Dispose()
                        End If
                    Catch
                    End Try
                End If
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Nicht ändern. Code nur in der obigen Dispose(ByVal disposing As Boolean)-Überladung einfügen.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class
End Class

''' <summary>
''' Lists logger processes on the same machine through named memory-mapped files "MemoryFile$1" to
''' "MemoryFile$250". Each process claims the first free name and writes a short ASCII line holding
''' its TCP port, exe name and version.
''' </summary>
Friend Class SharedMemory
    Const MAX_PROCESSES As Integer = 250
    Const MAX_LEN As Integer = 255
    ''' <summary>
    ''' Kept in a shared field so this process holds its mapping open, and its entry stays visible
    ''' to other processes.
    ''' </summary>
    Private Shared _file As MemoryMappedFile
    Private Shared _syncLock As New Object()

    Public Shared Sub RegisterNewLogger(port As Integer)
        'Name of first instance whose name is not already taken
        Try
            ' Entry assembly Nothing is taken as a web host. Registration and listing are then
            ' skipped.
            If IsWebAnwendung() Then Exit Sub

            For i As Integer = 1 To MAX_PROCESSES
                Try
                    ' CreateNew fails with IOException when the name already exists, so the loop
                    ' moves on to the next slot. Example: if slots 1 and 2 are taken, this process
                    ' takes "MemoryFile$3".
                    _file = MemoryMappedFile.CreateNew("MemoryFile$" & i.ToString, MAX_LEN, MemoryMappedFileAccess.ReadWriteExecute)
                    Using view As MemoryMappedViewAccessor = _file.CreateViewAccessor(0, MAX_LEN)
                        ' The text has the form "port 'file.exe' version". Text longer than
                        ' MAX_LEN bytes fails the write, and that exception is swallowed too.
                        Dim bytes() As Byte = ASCIIEncoding.ASCII.GetBytes(String.Format("{0} '{1}' {2}", port.ToString, Path.GetFileName(Reflection.Assembly.GetEntryAssembly.Location), My.Application.Info.Version.ToString))
                        view.WriteArray(0, bytes, 0, bytes.Length)
                    End Using
                    Exit For
                Catch ex As System.IO.IOException
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Function GetRegisteredLoggers() As String
        Try
            If IsWebAnwendung() Then Return Nothing

            ' VB sizes the array by its upper bound, so it has MAX_LEN + 1 bytes. Only MAX_LEN
            ' bytes are read, and the last byte stays zero.
            Dim bytes(MAX_LEN) As Byte
            Dim str As New Text.StringBuilder
            SyncLock _syncLock
                For i As Integer = 1 To MAX_PROCESSES
                    Try
                        ' Missing slots throw FileNotFoundException and are skipped silently.
                        ' Every slot is probed, even after gaps.
                        Using file As MemoryMappedFile = MemoryMappedFile.OpenExisting("MemoryFile$" & i.ToString, System.IO.MemoryMappedFiles.MemoryMappedFileRights.FullControl)
                            Using view As MemoryMappedViewAccessor = file.CreateViewAccessor(0, MAX_LEN)
                                view.ReadArray(0, bytes, 0, MAX_LEN)

                            End Using
                        End Using
                        Dim sval As String = System.Text.ASCIIEncoding.ASCII.GetString(bytes)
                        ' Trims the zero padding of the unused mapped bytes. Each entry is
                        ' followed by "|".
                        sval = sval.Trim(ChrW(0))
                        str.Append(sval & "|")

                    Catch ex As System.IO.FileNotFoundException
                    Catch ex As Exception
                        str.Append(ex.Message)
                    End Try
                Next

            End SyncLock
            Return str.ToString

        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Private Shared Function IsWebAnwendung() As Boolean
        Return (Reflection.Assembly.GetEntryAssembly Is Nothing)
    End Function
End Class

''' <summary>
''' Sends a machine-readable XML status mail instead of an error list. It is sent on errors, around
''' local midnight, and on the very first run, still limited to once every two hours. It reuses the
''' base class's config loading, error dictionary, throttle and SMTP sending.
''' </summary>
Friend Class LoggerWorkerMailXML
    Inherits LoggerWorkerMail

#Region "Felder"
    Private _customerID As String

    Private Shared _instance As LoggerWorkerBase
    Private Shared _syncRootSingleton As Object = New Object()
#End Region

    ''' <summary>
    ''' Shadows rather than overrides, because shared methods cannot be overridden. It has its own
    ''' _instance and lock, so it does not conflict with the plain mail singleton.
    ''' </summary>
    Public Shared Shadows Function CreateInstance() As LoggerWorkerMailXML
        If _instance Is Nothing Then
            SyncLock _syncRootSingleton
                If _instance Is Nothing Then
                    ' Returning inside SyncLock still releases the lock. Callers get Nothing when
                    ' this worker is turned off.
                    If Not Logger.Config.Loggers.MailXML.Enabled Then Return Nothing

                    Dim inst As New LoggerWorkerMailXML
                    With inst
                        .GetMailConfigData(Logger.Config.Loggers.MailXML)

                        ._customerID = Logger.Config.Loggers.MailXML.CustomerID

                        ._dictErrors = New Dictionary(Of String, LogItem)

                        If String.IsNullOrEmpty(._server) Or String.IsNullOrEmpty(._mailFrom) Or String.IsNullOrEmpty(._mailTo) Then
                            .Dispose()
                            Throw New Exception("Maileinstellungen sind nicht vollständig hinterlegt für MAIL (nicht MailXML!)")
                        End If
                    End With
                    _instance = inst
                End If
            End SyncLock
        End If
        Return CType(_instance, LoggerWorkerMailXML)
    End Function

    Protected Overrides Sub PrepareAndSendMail(hasError As Object)
        If Not _isReady Then Exit Sub

        If (Date.UtcNow - _lastSend).TotalHours < 2 Then Exit Sub
        ' After the throttle, a mail is sent only for an error trigger, during local hour 0, or
        ' when nothing has been sent yet. Example: the hourly seldom task at 00:15 sends an OK
        ' status, while the one at 14:15 with no errors sends nothing.
        If Not (CBool(hasError) OrElse (Date.Now.Hour = 0 OrElse _lastSend = Date.MinValue)) Then Exit Sub

        _lastSend = Date.UtcNow

        Dim mess As String = StatusXML()

        ' The subject says Error or OK from the global error count, not from what triggered the
        ' call.
        DoSendMail(mess, Logger.ErrorCount > 0)

        SyncLock _synclock
            _dictErrors.Clear()
        End SyncLock
        ' The global counter is reset after sending, so the next status reports only new errors.
        Logger.ErrorCount = 0
    End Sub

    Protected Overrides Function GetSubject(isError As Boolean) As String
        Return "SSEXML - " & If(isError, "Error", "OK") & " - " & _customerID & " - " & Logger.AppName
    End Function

    Private Function StatusXML() As String
        Try
            Dim result As New StringBuilder

            ' XmlWriter over a StringBuilder writes a utf-16 encoding declaration in the header.
            Dim xw As XmlWriter = XmlWriter.Create(result)

            xw.WriteStartDocument()
            xw.WriteStartElement("root")
            xw.WriteAttributeString("version", "1.1")
            xw.WriteElementString("time", Date.Now.ToString)
            xw.WriteElementString("customer", _customerID)
            xw.WriteElementString("computername", My.Computer.Name)
            xw.WriteElementString("username", Environment.UserName)
            xw.WriteElementString("appname", Logger.AppName)
            xw.WriteElementString("version", My.Application.Info.Version.ToString)
            xw.WriteElementString("path", Logger.AppDir)
            xw.WriteElementString("start", Logger.AppStart.ToString)

            ' "error" contains "count", "last" and a "log" element. "log" holds at most one entry,
            ' the last error item, and is empty when there has been none.
            xw.WriteStartElement("error")
            xw.WriteElementString("count", Logger.ErrorCount.ToString)
            xw.WriteElementString("last", Logger.ErrorLastTime.ToString)

            xw.WriteStartElement("log")
            If Logger.ErrorLastItem IsNot Nothing Then
                xw.WriteElementString("entry", Logger.ErrorLastItem.ToString)
            End If
            xw.WriteEndElement() 'log
            xw.WriteEndElement() 'error

            xw.WriteEndElement() 'root

            xw.WriteEndDocument()
            xw.Flush()
            xw.Close()

            Return result.ToString
        Catch ex As Exception
            ' The exception text becomes the mail body, so a failed status still produces a mail.
            Return "StatusXML-Exception: " & ex.Message
        End Try
    End Function
End Class

''' <summary>
''' Base for all log workers. Each worker receives every log item through OnNewEntry. Each also
''' hooks the logger's shared timer, which runs DoOftenTask and DoSeldomTask on pool threads
''' whenever their intervals have passed. A zero interval turns that task off.
''' </summary>
Friend MustInherit Class LoggerWorkerBase
    Implements IDisposable

    ''' <summary>
    ''' Both start at Date.MinValue, so the first timer tick after construction runs each enabled
    ''' task once.
    ''' </summary>
    Private _lastTimeOften As Date
    Private _lastTimeSeldom As Date
    Private _TaskIntervalOften As TimeSpan
    Private _TaskIntervalSeldom As TimeSpan

    ''' <summary>
    ''' Zeitintervall für DoOftenTask
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Friend Property TaskIntervalOften As TimeSpan
        Get
            Return _TaskIntervalOften
        End Get
        Set(value As TimeSpan)
            _TaskIntervalOften = value
        End Set
    End Property

    ''' <summary>
    ''' Zeitintervall für DoSeldomTask
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Friend Property TaskIntervalSeldom As TimeSpan
        Get
            Return _TaskIntervalSeldom
        End Get
        Set(value As TimeSpan)
            _TaskIntervalSeldom = value
        End Set
    End Property

    Public Sub New()
        ' Every instance subscribes to the shared timer. Dispose must run to unsubscribe it, or
        ' the worker keeps getting ticks.
        AddHandler Logger._timTick.Elapsed, AddressOf TimerTick
    End Sub

    Protected Friend MustOverride Sub OnNewEntry(item As LogItem)
    'An jeden Worker wird jeder Log-Eintrag weitergereicht

    ''' <summary>
    ''' Wird ausgelöst, wenn TaskIntervalOften überschritten wurde
    ''' </summary>
    ''' <remarks></remarks>
    Protected Friend Overridable Sub DoOftenTask()
        'Überschreiben
    End Sub

    ''' <summary>
    ''' Wird ausgelöst, wenn TaskIntervalSeldom überschritten wurde
    ''' </summary>
    ''' <remarks></remarks>
    Protected Friend Overridable Sub DoSeldomTask()
        'Überschreiben
    End Sub

    Private Sub TimerTick(sender As Object, e As System.Timers.ElapsedEventArgs)
        ' The time is stored right after queuing, not when the task finishes. Example: with 60 s
        ' and the last run at 10:00:00, a tick at 10:01:00.5 queues the task again. The queued
        ' task's exceptions are swallowed.
        If TaskIntervalOften <> TimeSpan.Zero AndAlso _lastTimeOften + TaskIntervalOften < Date.UtcNow Then
            ThreadPool.QueueUserWorkItem(
                Sub(x)
                    Try
                        DoOftenTask()
                    Catch
                    End Try
                End Sub)
            _lastTimeOften = Date.UtcNow
        End If

        ' Same scheme for the seldom task. For the mail workers, one hour means about one run per
        ' hour after the first tick.
        If TaskIntervalSeldom <> TimeSpan.Zero AndAlso _lastTimeSeldom + TaskIntervalSeldom < Date.UtcNow Then
            ThreadPool.QueueUserWorkItem(
                Sub(x)
                    Try
                        DoSeldomTask()
                    Catch
                    End Try
                End Sub)
            _lastTimeSeldom = Date.UtcNow
        End If
    End Sub

    Protected Function GetThread() As String
        ' Gives a suffix such as " [12]" for tagging output with the current managed thread ID.
        Return " [" & Thread.CurrentThread.ManagedThreadId.ToString & "]"
    End Function

    Protected Friend disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The disposedValue guard makes repeated Dispose calls harmless. Derived classes check the
        ' same field before their own cleanup.
        If Not disposedValue Then
            If disposing Then
                ' freie ressourcen freigeben, z.b. festplatte, netzwerkverbindung, datenbank
                RemoveHandler Logger._timTick.Elapsed, AddressOf TimerTick
            End If
        End If
        disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Nicht ändern. Code nur in der obigen Dispose(ByVal disposing As Boolean)-Überladung einfügen.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
