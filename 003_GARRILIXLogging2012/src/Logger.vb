' Provides a process-wide logging facade. Each public call records the calling assembly and
' formats the message. It then builds a LogItem tied to a cached per-assembly ModulLogger and
' queues it under _syncLock. A 200 ms one-shot timer empties the queue on a pool thread. It passes
' each item to its ModulLogger and raises OnNewLogEntry, then rearms itself. Entry and exit calls
' are paired through _pendingCalls to add elapsed time, which can also raise the level. At process
' exit the timers stop, the queue is drained once more and the module loggers are disposed.
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Reflection
Imports System.Configuration
Imports System.Timers
Public NotInheritable Class Logger

    ''' <summary>
    ''' Set once in the shared constructor; it marks when the logger was first used, not when the
    ''' process started.
    ''' </summary>
    Public Shared ReadOnly AppStart As DateTime
    ''' <summary>
    ''' These three are updated together inside AddLogItem under _syncLock, for every item whose
    ''' level compares at or below Protocol.
    ''' </summary>
    Public Shared ErrorCount As Integer
    Public Shared ErrorLastTime As DateTime
    Public Shared ErrorLastItem As LogItem

    ''' <summary>
    ''' Comes from the "Logging" configuration section, or falls back to a default-constructed
    ''' section when that section is absent.
    ''' </summary>
    Friend Shared Config As LoggingConfigSection

    ''' <summary>
    ''' Written by callers and read by Distribute; every access goes through _syncLock.
    ''' </summary>
    Private Shared _itemsQ As Queue(Of LogItem)
    Private Shared ReadOnly _syncLock As New Object
    ''' <summary>
    ''' One ModulLogger per calling assembly, created lazily in CreateLogItem and disposed at
    ''' process exit.
    ''' </summary>
    Private Shared ReadOnly _modules As New Dictionary(Of Assembly, ModulLogger)
    Public Delegate Sub OnNewLogEntryEventHandler(i As LogItem)
    Public Shared Event OnNewLogEntry As OnNewLogEntryEventHandler

    Private Shared WithEvents _timDistribute As Timers.Timer
    Friend Shared WithEvents _timTick As Timers.Timer
    ''' <summary>
    ''' Maps a GetCallingID key to the UTC start time of an open function call; it is constructed
    ''' with the value 1000.
    ''' </summary>
    Private Shared ReadOnly _pendingCalls As LimitedDictionary(Of String, DateTime) = New LimitedDictionary(Of String, DateTime)(1000)

    Shared Sub New()
        ' Registers the exit handler and starts both timers before Config is read. Items queued
        ' this early are still drained by the timer.
        If _itemsQ Is Nothing Then
            _itemsQ = New Queue(Of LogItem)
            AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf AppDomain_ProcessExit
            ' AutoReset is off, so the timer fires once per Start. The Elapsed handler restarts
            ' it, so two timer-driven Distribute passes never overlap.
            _timDistribute = New Timers.Timer(200)
            _timDistribute.AutoReset = False
            _timTick = New Timers.Timer(1000)
            _timDistribute.Start()
            _timTick.Start()
            AppStart = DateTime.Now
            Config = DirectCast(ConfigurationManager.GetSection("Logging"), LoggingConfigSection)
            If Config Is Nothing Then
                Config = New LoggingConfigSection
            End If
            _instance = New Logger
        End If
    End Sub

    ''' <summary>
    ''' The cache lookup and insert happen under the lock, so concurrent first calls from the same
    ''' assembly share one ModulLogger. The item itself is built outside the lock.
    ''' </summary>
    Private Shared Function CreateLogItem(callingModule As Assembly, msg As String, level As eLevel) As LogItem
        Dim m As ModulLogger
        SyncLock _syncLock
            If _modules.ContainsKey(callingModule) = False Then
                m = New ModulLogger(callingModule)
                _modules.Add(callingModule, m)
            Else
                m = _modules(callingModule)
            End If
        End SyncLock
        Dim li As New LogItem
        li.ModulLog = m
        li.Level = level
        li.Msg = msg
        Return li
    End Function

    ''' <summary>
    ''' The timers are stopped first so that no new timer pass begins while the final Distribute
    ''' drains what is left. The module loggers are then disposed.
    ''' </summary>
    Private Shared Sub AppDomain_ProcessExit(sender As Object, e As EventArgs)
        _timDistribute.Stop()
        _timTick.Stop()
        Distribute()
        For Each m As ModulLogger In _modules.Values
            m.Dispose()
        Next
        _modules.Clear()
    End Sub

    Private Shared Sub AddLogItem(li As LogItem)
        If li IsNot Nothing Then
            SyncLock _syncLock
                _itemsQ.Enqueue(li)
                ' Counting happens in the same locked block as the enqueue, so ErrorCount never
                ' runs ahead of the queued items.
                If li.Level <= eLevel.Protocol Then
                    ErrorCount += 1
                    ErrorLastTime = DateTime.Now
                    ErrorLastItem = li
                End If
            End SyncLock
        End If
    End Sub


    ''' <summary>
    ''' Assembly.GetCallingAssembly is called directly in each public method so it reports the
    ''' caller's assembly; moved into a shared helper, it would report this assembly instead. Every
    ''' public entry swallows all exceptions, so logging never throws into the caller.
    ''' </summary>
    Public Shared Sub Message(ex As Exception, Optional level As eLevel = eLevel.Error)
        Try
            Dim msg As String = ExtendException("", ex)
            LogMessage(Assembly.GetCallingAssembly(), msg, level)
        Catch
        End Try
    End Sub

    Public Shared Sub Message(msg As String, level As eLevel, ParamArray p() As Object)
        Try
            ' Formatting runs only when arguments are given, so braces in a plain message are not
            ' treated as placeholders.
            If p.Length > 0 Then
                msg = String.Format(msg, p)
            End If
            LogMessage(Assembly.GetCallingAssembly, msg, level)
        Catch
        End Try
    End Sub

    Public Shared Sub Verbose(msg As String)
        Try
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Verbose)
        Catch
        End Try
    End Sub

    Public Shared Sub Debug(msg As String)
        Try
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Debug)
        Catch
        End Try
    End Sub

    Public Shared Sub Log(msg As String)
        Try
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Log)
        Catch
        End Try
    End Sub

    Public Shared Sub Info(msg As String)
        Try
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Info)
        Catch
        End Try
    End Sub

    Public Shared Sub Warning(msg As String)
        Try
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Warning)
        Catch
        End Try
    End Sub

    Public Shared Sub Protocol(msg As String)
        Try
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Protocol)
        Catch
        End Try
    End Sub

    Public Shared Sub [Error](msg As String)
        Try
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Error)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each entry/exit wrapper passes zero limits; only the performance-limit overloads can raise
    ''' the level of an exit line.
    ''' </summary>
    Public Shared Sub FunctionEntry()
        Try
            LogEntryExit(Assembly.GetCallingAssembly(), True, "", 0, 0)
        Catch
        End Try
    End Sub

    Public Shared Sub FunctionEntry(msg As String, ParamArray p() As Object)
        Try
            LogEntryExit(Assembly.GetCallingAssembly(), True, msg, 0, 0, p)
        Catch
        End Try
    End Sub

    Public Shared Sub FunctionExit()
        Try
            LogEntryExit(Assembly.GetCallingAssembly(), False, "", 0, 0)
        Catch
        End Try
    End Sub

    Public Shared Sub FunctionExit(msg As String, ParamArray p() As Object)
        Try
            LogEntryExit(Assembly.GetCallingAssembly(), False, msg, 0, 0, p)
        Catch
        End Try
    End Sub

    Public Shared Sub FunctionExitWithPerformanceLimits(limitWarningMilliSec As Integer, limitErrorMilliSec As Integer)
        Try
            LogEntryExit(Assembly.GetCallingAssembly(), False, "", limitWarningMilliSec, limitErrorMilliSec)
        Catch
        End Try
    End Sub

    Public Shared Sub FunctionExitWithPerformanceLimits(msg As String, limitWarningMilliSec As Integer, limitErrorMilliSec As Integer, ParamArray p() As Object)
        Try
            LogEntryExit(Assembly.GetCallingAssembly(), False, msg, limitWarningMilliSec, limitErrorMilliSec, p)
        Catch
        End Try
    End Sub

    Private Shared Sub LogMessage(callingModule As Assembly, msg As String, level As eLevel)
        Dim li As LogItem = CreateLogItem(callingModule, msg, level)
        AddLogItem(li)
    End Sub

    Private Shared Sub LogEntryExit(callingModule As Assembly, isEntry As Boolean, format As String, limitWarningMilliSec As Integer,
                                    limitErrorMilliSec As Integer, ParamArray args() As Object)

        ' An entry line starts with ">" and an exit line with "<", followed by the caller's method
        ' name.
        Dim msg As String = If(isEntry, ">", "<")
        Dim li As LogItem = CreateLogItem(callingModule, msg, eLevel.Log)
        If li IsNot Nothing Then
            Dim arg As String = String.Empty
            Dim funcName As String = GetCallerName()
            Dim callingID = li.GetCallingID(funcName)
            If format IsNot Nothing Then
                ' A Nothing format leaves arg empty; without arguments, the format text is used as
                ' it is.
                arg = If(args.Length > 0, String.Format(format, args), format)
            End If
            msg &= funcName

            ' This string comparison is true for any non-empty arg.
            If arg > "" Then
                msg &= ": " & arg
            End If

            ' On entry the start time is stored under the calling id. On exit it is removed, so
            ' each entry is matched by at most one exit.
            If (isEntry) Then
                _pendingCalls.Add(callingID, DateTime.UtcNow)
            Else
                Dim start As DateTime = Nothing
                If (_pendingCalls.TryRemove(callingID, start)) Then
                    Dim elapsedTime As Double = DateTime.UtcNow.Subtract(start).TotalMilliseconds
                    Dim flag As String = String.Empty
                    ' The error limit is checked first and a limit of 0 disables that check. With
                    ' limits 100/500, 620 ms gives Error " [620ms (++)]", 150 ms gives Warning "
                    ' [150ms (+)]", and 80 ms stays Log.
                    If (elapsedTime > limitErrorMilliSec AndAlso limitErrorMilliSec > 0) Then
                        li.Level = eLevel.Error
                        flag = " (++)"
                    ElseIf (elapsedTime > limitWarningMilliSec AndAlso limitWarningMilliSec > 0) Then
                        li.Level = eLevel.Warning
                        flag = " (+)"
                    End If
                    ' "{0:0}" rounds the elapsed milliseconds to a whole number.
                    msg &= String.Format(" [{0:0}ms{1}]", elapsedTime, flag)
                Else
                    ' No stored start for this id, for example when the entry was logged on
                    ' another thread or never logged, gives "[?ms]".
                    msg &= " [?ms]"
                End If
            End If
            li.Msg = msg
            AddLogItem(li)
        End If
    End Sub
    
    ''' <summary>
    ''' Frame 0 is this method, frame 1 is LogEntryExit and frame 2 is the public wrapper. Frames
    ''' whose method name contains FunctionEntry or FunctionExit, in any case, are skipped, so the
    ''' result is the first other frame, as "Type.Method". Only frames 2 to 5 are examined.
    ''' </summary>
    Private Shared Function GetCallerName() As String
        Dim name As String
        Dim trace As StackTrace = New StackTrace()
        Dim ix As Integer = 2
        Do
            Dim frame As StackFrame = trace.GetFrame(ix)
            If (frame Is Nothing) Then
                Return "<undefinedCaller:1>"
            End If

            Dim methode As MethodBase = frame.GetMethod()
            If (methode Is Nothing OrElse methode.Name Is Nothing) Then
                Return "<undefinedMethod>"
            End If

            If (methode.Name.IndexOf("FunctionEntry", 0, StringComparison.InvariantCultureIgnoreCase) >= 0) Then
                ix += 1
            Else
                If (methode.Name.IndexOf("FunctionExit", 0, StringComparison.InvariantCultureIgnoreCase) >= 0) Then
                    ix += 1
                Else
                    If (methode.DeclaringType Is Nothing OrElse methode.DeclaringType.Name Is Nothing) Then
                        Return "<undefinedType>"
                    End If
                    name = methode.DeclaringType.Name & "." & methode.Name
                    Return name
                End If
            End If
        Loop Until ix > 5
        ' Reached when frames 2 to 5 were all skipped.
        Return "<undefinedCaller:2>"
    End Function
    
    Private Shared _instance As Logger

    ''' <summary>
    ''' Instance overloads take format arguments; the shared single-string overloads of the same
    ''' names do not.
    ''' </summary>
    Public Sub Debug(msg As String, ParamArray p() As Object)
        Try
            If p.Length > 0 Then
                msg = String.Format(msg, p)
            End If
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Debug)
        Catch
        End Try
    End Sub

    Public Sub Verbose(msg As String, ParamArray p() As Object)
        Try
            If p.Length > 0 Then
                msg = String.Format(msg, p)
            End If
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Verbose)
        Catch
        End Try
    End Sub

    Public Sub Info(msg As String, ParamArray p() As Object)
        Try
            If p.Length > 0 Then
                msg = String.Format(msg, p)
            End If
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Info)
        Catch
        End Try
    End Sub


    Public Sub Log(msg As String, ParamArray p() As Object)
        Try
            If p.Length > 0 Then
                msg = String.Format(msg, p)
            End If
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Log)
        Catch
        End Try
    End Sub

    Public Sub Warning(msg As String, ParamArray p() As Object)
        Try
            If p.Length > 0 Then
                msg = String.Format(msg, p)
            End If
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Warning)
        Catch
        End Try
    End Sub

    Public Sub Protocol(msg As String, ParamArray p() As Object)
        Try
            If p.Length > 0 Then
                msg = String.Format(msg, p)
            End If
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Protocol)
        Catch
        End Try
    End Sub

    Public Sub SystemError(msg As String, ParamArray p() As Object)
        Try
            If p.Length > 0 Then
                msg = String.Format(msg, p)
            End If
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.SystemError)
        Catch
        End Try
    End Sub

    Public Sub [Error](ex As Exception)
        Try
            Dim msg As String = ExtendException("", ex)
            LogMessage(Assembly.GetCallingAssembly(), msg, eLevel.Error)
        Catch
        End Try
    End Sub

    Public Shared ReadOnly Property AppName As String
        Get
            Dim name As String
            Try
                name = AppDomain.CurrentDomain.FriendlyName
                Dim ix As Integer = name.LastIndexOfAny(New [Char]() {"/"c, "\"c})
                ' A separator at index 0 is not stripped.
                If ix > 0 Then
                    name = name.Substring(ix + 1)
                End If
                ' The ".exe" check ignores case. Any other name loses up to two trailing "-"
                ' segments, so "Tool-a-b" becomes "Tool". A "-" at index 0 stops the trimming, so
                ' the name is never cut to nothing that way.
                If name.EndsWith(".exe", True, Globalization.CultureInfo.InvariantCulture) Then
                    name = name.Substring(0, name.Length - 4)
                Else
                    For i As Integer = 1 To 2
                        Dim jx = name.LastIndexOf("-"c)
                        If jx < 1 Then
                            Exit For
                        End If
                        name = name.Substring(0, jx)
                    Next
                End If
                ' Characters not allowed in file names are removed, so the result can be used in a
                ' file name.
                Dim invalid = Path.GetInvalidFileNameChars()
                For Each ch In invalid
                    name = name.Replace("" & ch, "")
                Next
            Catch
                ' Any failure while deriving the name gives "Unknown".
                name = "Unknown"
            End Try
            Return name
        End Get
    End Property

    Public Shared ReadOnly Property AppDir() As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property

    Private Shared Sub _timDistribute_Elapsed(sender As Object, e As ElapsedEventArgs) Handles _timDistribute.Elapsed
        Try
            Distribute()
        Catch ex As Exception

        Finally
            ' Restarting in Finally rearms the one-shot timer even after a failed pass, so the
            ' next pass begins 200 ms after this one ends.
            _timDistribute.Start()
        End Try
    End Sub

    ''' <summary>
    ''' Items are taken one at a time under the lock and handed on outside it, so slow output does
    ''' not hold up threads that are logging. The pass ends when the queue is empty. An exception
    ''' ends the pass early, and items still queued wait for the next run.
    ''' </summary>
    Private Shared Sub Distribute()
        Try
            Dim li As LogItem
            Do
                li = Nothing
                SyncLock _syncLock
                    If _itemsQ.Count > 0 Then
                        li = _itemsQ.Dequeue
                    End If
                End SyncLock
                If li IsNot Nothing Then
                    ' OnNewLogEntry handlers run on the distributing thread, after the module
                    ' logger has handled the item.
                    li.ModulLog.DistributeLogEntry(li)

                    RaiseEvent OnNewLogEntry(li)
                End If
            Loop Until li Is Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the exception as "! message", then " --&gt; " and its stack trace, with trace
    ''' continuation lines indented 5 spaces. Up to 3 inner exceptions follow, each indented 3 more
    ''' spaces than the last; the second inner one gets a 6-space prefix.
    ''' </summary>
    Private Shared Function ExtendException(msg As String, ex As Exception) As String
        Dim sb As New StringBuilder(msg)
        Dim prefix As String = ""
        If Not String.IsNullOrEmpty(msg) Then
            sb.Append(" ")
        End If
        ' The prefix is still empty here, so the outer message's line breaks are left as they are.
        sb.AppendLine("! " & ex.Message.Replace(Environment.NewLine, Environment.NewLine & prefix))
        If ex.StackTrace IsNot Nothing Then
            sb.Append(" --> ")
            sb.Append(ex.StackTrace.Replace(Environment.NewLine, Environment.NewLine & prefix & "".PadLeft(5)))
        End If
        Dim exnext As Exception = ex.InnerException
        Dim ix As Integer
        ' ix starts at 0, so at most three inner exceptions are written and deeper ones are left
        ' out.
        Do While exnext IsNot Nothing AndAlso ix < 3
            prefix &= "   "
            sb.AppendLine()
            sb.AppendLine(prefix & "! " & exnext.Message.Replace(Environment.NewLine, Environment.NewLine & prefix))
            If exnext.StackTrace IsNot Nothing Then
                sb.Append(prefix & " --> ")
                sb.Append(exnext.StackTrace.Replace(Environment.NewLine, Environment.NewLine & prefix & "".PadLeft(5)))
            End If
            exnext = exnext.InnerException
            ix += 1
        Loop
        Return sb.ToString()
    End Function


End Class
