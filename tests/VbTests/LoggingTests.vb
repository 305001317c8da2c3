Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports GARRILIX.Logging2012

''' <summary>
''' Umgebung der Logging-Ausgaben aus App.config: lokales Ereignisprotokoll und ein SMTP-Empfänger auf 127.0.0.1:47199,
''' beide bereit, bevor der erste Eintrag dieses Testprozesses verteilt wird.
''' </summary>
Public Module LogTestUmgebung
  ''' <summary>
  ''' Collects the body of each mail the fake SMTP receiver accepts; it also serves as the lock
  ''' object in Init.
  ''' </summary>
  Public ReadOnly Mails As New ConcurrentQueue(Of String)
  ''' <summary>
  ''' Set once the environment is prepared, so later calls to Init return without doing anything.
  ''' </summary>
  Private _gestartet As Boolean

  ''' <summary>
  ''' Both test classes call this from their constructors, and the runner creates one instance per
  ''' test; the lock plus flag make sure the listener on port 47199 is bound only once, since a
  ''' second bind to the same port would throw.
  ''' </summary>
  Public Sub Init()
    SyncLock Mails
      If _gestartet Then Return
      _gestartet = True
      Dim dir = Path.Combine(Path.GetTempPath(), "VbTestsEventLog")
      Directory.CreateDirectory(dir)
      ' Mono reads this variable to keep event log entries in a local directory; it has to be set
      ' before any EventLog is used.
      Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" & dir)
      Dim lsnr As New TcpListener(IPAddress.Loopback, 47199)
      lsnr.Start()
      ' A background thread does not keep the test process alive after the run.
      Dim t As New Thread(Sub() SmtpEmpfang(lsnr)) With {.IsBackground = True}
      t.Start()
    End SyncLock
  End Sub

  ''' <summary>
  ''' Serves one client at a time: greets with 220, answers DATA with 354 and QUIT with 221, and
  ''' acknowledges every other line with 250; lines after DATA are buffered until a lone "." and
  ''' then queued as one mail.
  ''' </summary>
  Private Sub SmtpEmpfang(lsnr As TcpListener)
    Do
      Using cli = lsnr.AcceptTcpClient(), rd As New StreamReader(cli.GetStream()), wr As New StreamWriter(cli.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
        wr.WriteLine("220 localhost")
        Dim daten As New Text.StringBuilder()
        Dim imText = False
        Do
          Dim zeile = rd.ReadLine()
          ' The client closed without QUIT; leaving the loop disposes the connection, and the
          ' receiver goes back to accepting.
          If zeile Is Nothing Then Exit Do
          If imText Then
            If zeile = "." Then
              imText = False
              Mails.Enqueue(daten.ToString())
              wr.WriteLine("250 OK")
            Else
              daten.AppendLine(zeile)
            End If
          ElseIf zeile.StartsWith("DATA") Then
            imText = True
            wr.WriteLine("354 weiter")
          ElseIf zeile.StartsWith("QUIT") Then
            wr.WriteLine("221 tschuess")
            Exit Do
          Else
            wr.WriteLine("250 OK")
          End If
        Loop
      End Using
    Loop
  End Sub

  ''' <summary>
  ''' Polls every 100 ms until the deadline; with the default 20 seconds that is about 200 checks,
  ''' plus a last check after the deadline so a condition that became true during the final sleep
  ''' still counts.
  ''' </summary>
  Public Function WarteAuf(bedingung As Func(Of Boolean), Optional sekunden As Integer = 20) As Boolean
    Dim ende = DateTime.Now.AddSeconds(sekunden)
    While DateTime.Now < ende
      If bedingung() Then Return True
      Thread.Sleep(100)
    End While
    Return bedingung()
  End Function
End Module

Public Class LoggingTests
  Public Sub New()
    LogTestUmgebung.Init()
  End Sub

  Private Shared ReadOnly Property LogDatei As String
    Get
      Return Path.Combine(Logger.AppDir, "Log", "VbTests.log")
    End Get
  End Property

  Private Shared Function Lesen(pfad As String) As String
    ' Sharing ReadWrite and Delete lets the logger keep the file open, or move it to the archive,
    ' while the test reads.
    Using fs As New FileStream(pfad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete), rd As New StreamReader(fs)
      Return rd.ReadToEnd()
    End Using
  End Function

  <Fact>
  Public Sub Datei_NimmtEintraegeInnerhalbDesLevelsAuf_ModulVorAusgabeVorGlobal()
    ' A fresh id per run stops entries from earlier runs in the same log file from satisfying the
    ' assertions.
    Dim id = Guid.NewGuid().ToString("N")
    ' Modul ohne eigenen Eintrag: Level der Dateiausgabe (Info)
    Using fremd As New ModulLogger(GetType(Object).Assembly)
      ' The test expects the Info entry in the file and the Log entry filtered out.
      fremd.DistributeLogEntry(New LogItem With {.ModulLog = fremd, .Level = eLevel.Info, .Msg = "FremdInfo" & id})
      fremd.DistributeLogEntry(New LogItem With {.ModulLog = fremd, .Level = eLevel.Log, .Msg = "FremdLog" & id})
    End Using
    ' Ein Modul ohne Assembly hat keine Ausgaben
    Using ohneModul As New ModulLogger()
      ohneModul.DistributeLogEntry(New LogItem With {.ModulLog = ohneModul, .Level = eLevel.Error, .Msg = "OhneModul" & id})
    End Using
    ' Modul VbTests: eigener Level Warning
    Logger.Message("EigenWarnung" & id, eLevel.Warning)
    Logger.Message("EigenInfo" & id, eLevel.Info)
    Logger.Info("HelferInfo" & id)
    Logger.Message("EigenFehler" & id, eLevel.Error)

    ' Waits for the entry logged last; the earlier entries are then checked without waiting again.
    Assert.True(WarteAuf(Function() File.Exists(LogDatei) AndAlso Lesen(LogDatei).Contains("EigenFehler" & id)))
    Dim text = Lesen(LogDatei)
    Assert.Contains("FremdInfo" & id, text)
    Assert.DoesNotContain("FremdLog" & id, text)
    Assert.Contains("EigenWarnung" & id, text)
    Assert.DoesNotContain("EigenInfo" & id, text)
    Assert.DoesNotContain("HelferInfo" & id, text)
    ' The error entry is also expected in a separate error log next to the main file.
    Assert.Contains("EigenFehler" & id, Lesen(Path.Combine(Logger.AppDir, "Log", "VbTests.error.log")))
  End Sub

  <Fact>
  Public Sub Datei_WirdBeiGroesseArchiviertUndAlteArchiveGeloescht()
    Dim worker = LoggerWorkerFile.CreateInstance()
    Dim archiv = Path.Combine(Logger.AppDir, "Log", "Archiv")
    Dim alt = Path.Combine(archiv, "alt.log")
    Directory.CreateDirectory(archiv)
    File.WriteAllText(alt, "alt")
    ' Backdated three days, so the seldom task is expected to treat it as an old archive.
    File.SetLastWriteTime(alt, DateTime.Now.AddDays(-3))
    ' The archive directory persists between runs, so the test counts relative to what is already
    ' there.
    Dim vorher = Directory.GetFiles(archiv, "VbTests_*").Length

    ' A 70,000-character error entry passed with threshold Verbose is meant to push the file past
    ' its size limit, so that the often task produces exactly one new archive.
    worker.OnNewEntry(New LogItem With {.Level = eLevel.Error, .Msg = New String("x"c, 70000)}, eLevel.Verbose)
    worker.DoOftenTask()
    Assert.Equal(vorher + 1, Directory.GetFiles(archiv, "VbTests_*").Length)

    ' Expected to delete only the backdated file and keep the archive just created.
    worker.DoSeldomTask()
    Assert.False(File.Exists(alt))
    Assert.Equal(vorher + 1, Directory.GetFiles(archiv, "VbTests_*").Length)
  End Sub

  <Fact>
  Public Sub Konsole_ZeigtDenEintrag()
    Dim id = Guid.NewGuid().ToString("N")
    Dim alt = Console.Out
    Dim sw As New StringWriter()
    ' The synchronized wrapper guards the writer, because log output can arrive from another
    ' thread while the test calls ToString.
    Console.SetOut(TextWriter.Synchronized(sw))
    Try
      Logger.Message("Konsole" & id, eLevel.Info)
      Assert.True(WarteAuf(Function() sw.ToString().Contains("Konsole" & id)))
    Finally
      ' Restored in Finally so later tests write to the real console even when the assertion
      ' fails.
      Console.SetOut(alt)
    End Try
  End Sub

  <Fact>
  Public Sub Ereignisprotokoll_ErhaeltDenEintrag()
    Dim id = Guid.NewGuid().ToString("N")
    Logger.Message("Ereignis" & id, eLevel.Warning)
    ' Ein weiteres Modul bekommt seine Quelle ebenfalls in "GARRILIX"
    Dim weiteres As New ModulLogger(GetType(Assert).Assembly)
    weiteres.DistributeLogEntry(New LogItem With {.ModulLog = weiteres, .Level = eLevel.Warning, .Msg = "Weiteres" & id})
    ' Re-reads the log on each poll and requires exactly two entries with this id: one from each
    ' module.
    Assert.True(WarteAuf(Function() New EventLog("GARRILIX").Entries.Cast(Of EventLogEntry)().Count(Function(e) e.Message.Contains(id)) = 2))
  End Sub

  <Fact>
  Public Sub Mail_GehtBeiWarnungAnDenSmtpServer()
    Logger.Message("Mailwarnung", eLevel.Warning)
    Dim mail As String = Nothing
    ' The lambda captures mail, so TryPeek fills the variable read below; peeking leaves the queue
    ' intact, so any queued mail satisfies the wait, including one from another test.
    Assert.True(WarteAuf(Function() Mails.TryPeek(mail)))
    Assert.Contains("Subject:", mail)
    Assert.Contains("Running since", mail)
  End Sub

  <Fact>
  Public Sub Tcp_StreamtDieZeileAnEinenClient()
    Dim cli As TcpClient = Nothing
    ' Connects to the first port in 47110 to 47130 that accepts; if none does, cli stays Nothing
    ' and the assertion fails.
    For port = 47110 To 47130
      Try
        cli = New TcpClient("127.0.0.1", port)
        Exit For
      Catch ex As SocketException
      End Try
    Next
    Assert.NotNull(cli)
    Using cli
      Dim stream = cli.GetStream()
      ' Sends a one-character line, then pauses so the server has handled it before the entry is
      ' logged.
      stream.Write({AscW("a"c), 10}, 0, 2)
      Thread.Sleep(1200)
      Dim id = Guid.NewGuid().ToString("N")
      Logger.Message("Tcp" & id, eLevel.Warning)
      Dim empfangen As New Text.StringBuilder()
      Dim buf(4095) As Byte
      ' If nothing arrives within 20 seconds, Read throws and the test fails instead of hanging.
      stream.ReadTimeout = 20000
      Do
        Dim n = stream.Read(buf, 0, buf.Length)
        If n <= 0 Then Exit Do
        empfangen.Append(Text.Encoding.ASCII.GetString(buf, 0, n))
      Loop Until empfangen.ToString().Contains("Tcp" & id)
      Assert.Contains("Tcp" & id, empfangen.ToString())
    End Using
  End Sub

  <Fact>
  Public Sub LimitedDictionary_VerdraengtDieAeltestenUndDuldetWiederholteSchluessel()
    ' Trace with capacity 2: a and b are added, then a again with value 3, which is tolerated;
    ' adding c then evicts b. So b is gone, a yields 3 once, and c is still present.
    Dim d As New LimitedDictionary(Of String, Integer)(2)
    d.Add("a", 1)
    d.Add("b", 2)
    d.Add("a", 3)
    d.Add("c", 4)
    Dim wert As Integer
    Assert.False(d.TryRemove("b", wert))
    Assert.True(d.TryRemove("a", wert))
    Assert.Equal(3, wert)
    Assert.False(d.TryRemove("a", wert))
    Assert.True(d.TryRemove("c", wert))
  End Sub
End Class
