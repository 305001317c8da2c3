' Buffers log items in memory and writes them as rows of a SQL Server table named Log, creating
' the table and its indexes when missing. OnNewEntry only enqueues under the queue lock. Once a
' minute the often task hands WriteQueueToDB to the thread pool, which drains the queue row by row
' through WriteLogEntry and Execute. Once a day the seldom task deletes rows older than the
' keep-days setting. Every command runs on a fresh connection inside the DB access lock, and
' failures in writing rows and cleanup are swallowed rather than passed to callers.
Imports System
Imports System.Data.SqlClient
Imports System.Threading

''' <summary>
''' Worker der alle Items in eine Datenbanktabelle schreibt.
''' </summary>
Class LoggerWorkerDB
    Inherits GARRILIX.Logging2012.LoggerWorkerBase

    Private ReadOnly _dbConn As String
    Private ReadOnly _keepDays As Integer
    Private ReadOnly _computer As String
    Private ReadOnly _appname As String
    Private ReadOnly _user As String
    Private ReadOnly _version As String
    ''' <summary>
    ''' Two locks: the queue lock is held only for an enqueue or dequeue, while the DB lock
    ''' serialises every database command.
    ''' </summary>
    Private ReadOnly _synclockQueue As Object
    Private ReadOnly _synclockDBAccess As Object
    Private ReadOnly _itemsForDB As Queue(Of LogItem)

    Private Shared _instance As GARRILIX.Logging2012.LoggerWorkerBase
    Private Shared _syncRootSingleton As New Object ' für SyncLock

    ''' <summary>
    ''' Double-checked locking: the unlocked test is the fast path, and the test under the lock
    ''' ensures one instance.
    ''' </summary>
    Public Shared Function CreateInstance() As Logging2012.LoggerWorkerDB
        If _instance IsNot Nothing Then Return _instance

        SyncLock _syncRootSingleton
            If _instance Is Nothing Then
                _instance = New LoggerWorkerDB
            End If
        End SyncLock

        Return _instance
    End Function

    Public Sub New()
        _synclockQueue = New Object
        _synclockDBAccess = New Object
        _itemsForDB = New Queue(Of LogItem)
        ' The configured value is first treated as the name of a connection string in the
        ' application config; if no such entry exists, the value itself is used as the connection
        ' string.
        If Configuration.ConfigurationManager.ConnectionStrings.Item(Logger.Config.Loggers.DB.Connect) Is Nothing Then
            _dbConn = Logger.Config.Loggers.DB.Connect
        Else
            _dbConn = Configuration.ConfigurationManager.ConnectionStrings.Item(Logger.Config.Loggers.DB.Connect).ConnectionString
        End If

        ' With an empty connection string the worker stays idle: no DB check runs and the task
        ' intervals keep the base class values.
        If Not String.IsNullOrEmpty(_dbConn) Then
            _keepDays = Logger.Config.Loggers.DB.EntriesKeepDays
            ' Zero or negative keep-days falls back to 90.
            If _keepDays < 1 Then _keepDays = 90

            ' Values are cut to the column widths of the Log table (NVARCHAR(90); Version is
            ' NVARCHAR(15)), so inserts are not rejected for length.
            _computer = Substring2(Environment.MachineName, 90)
            _appname = Substring2(Logger.AppName, 90)
            _user = Substring2(Environment.UserName, 90)
            Try
                ' The version is read from the running executable in the base directory; any
                ' failure yields "k/A".
                _version = Substring2(FileVersionInfo.GetVersionInfo(AppDomain.CurrentDomain.BaseDirectory & AppDomain.CurrentDomain.FriendlyName).FileVersion, 15)
            Catch
                _version = "k/A"
            End Try

            If String.IsNullOrEmpty(_user) Then _user = "?"

            ' CheckDB opens a real connection, so an unreachable database throws out of New and
            ' out of CreateInstance.
            CheckDB()

            TaskIntervalOften = TimeSpan.FromSeconds(60)
            TaskIntervalSeldom = TimeSpan.FromDays(1)
        End If
    End Sub

    Protected Friend Overrides Sub DoOftenTask()
        MyBase.DoOftenTask()
        Try
            ' Runs the drain on a pool thread so the caller of the often task is not blocked by
            ' database I/O.
            ThreadPool.QueueUserWorkItem(New WaitCallback(AddressOf WriteQueueToDB))
        Catch
        End Try
    End Sub

    Protected Friend Overrides Sub DoSeldomTask()
        MyBase.DoSeldomTask()
        Try
            ThreadPool.QueueUserWorkItem(New WaitCallback(AddressOf CleanupOldEntries))
        Catch
        End Try
    End Sub

    Private Sub WriteQueueToDB(ByVal state As Object)
        Try
            Dim [next] As LogItem
            ' Loops until the queue is empty, taking the queue lock only for each dequeue so
            ' OnNewEntry is not held up during inserts.
            Do
                [next] = Nothing
                SyncLock _synclockQueue
                    If _itemsForDB.Count > 0 Then
                        [next] = _itemsForDB.Dequeue
                    End If
                End SyncLock

                If [next] IsNot Nothing Then
                    ' WriteLogEntry swallows its own exceptions, so a failed insert drops that one
                    ' item and the loop continues.
                    WriteLogEntry([next].LogDate, [next].ModulLog.ModulNameShort, [next].Level, [next].ThreadID, [next].Msg)
                End If
            Loop While [next] IsNot Nothing
        Catch
        End Try
    End Sub

    Private Sub CheckDB()
        Dim s As String
        Using conn As SqlConnection = GetConnection()
            Using cmd As New SqlCommand("SELECT Object_id('LOG')", conn)
                ' Object_id returns NULL when the table is missing; ExecuteScalar then gives
                ' DBNull, whose ToString is an empty string, which triggers creation.
                s = cmd.ExecuteScalar.ToString()
            End Using
        End Using
        If String.IsNullOrEmpty(s) Then CreateDBStructure()
    End Sub

    Private Sub CleanupOldEntries(ByVal obj As Object)
        Try
            SyncLock _synclockDBAccess
                ' Example: with _keepDays = 90, rows whose dt is more than 90 days before now are
                ' deleted.
                Execute("DELETE FROM Log WHERE dt<@dt", New SqlParameter("@dt", DateTime.Now.AddDays(-_keepDays)))
            End SyncLock
        Catch
        End Try
    End Sub

    Private Sub CreateDBStructure()
        Dim sqlFirst As String
        sqlFirst = "CREATE TABLE Log (" &
                    "LogID INT IDENTITY PRIMARY KEY," &
                    "dt DATETIME DEFAULT CURRENT_TIMESTAMP," &
                    "Computer NVARCHAR(90)," &
                    "[User] NVARCHAR(90)," &
                    "Application NVARCHAR(90)," &
                    "Version NVARCHAR(15)," &
                    "Modul NVARCHAR(15)," &
                    "Level INT," &
                    "Thread INT," &
                    "[Text] NVARCHAR(1500))"

        ' The table must exist before the indexes, and the first log row is written only after
        ' both.
        Execute(sqlFirst)
        Execute("CREATE INDEX IX_Log_dt ON Log(dt)")
        Execute("CREATE INDEX IX_Log_User ON Log([User])")
        Execute("CREATE INDEX IX_Log_Computer ON Log(Computer)")
        Execute("CREATE INDEX IX_Log_Application ON Log([Application])")
        WriteLogEntry(DateTime.Now, "LOGGING", eLevel.None, 0, "Table LOG created automatically.")
    End Sub

    Private Sub Execute(ByVal sql As String, ByVal ParamArray params() As SqlParameter)
        ' SyncLock is reentrant on the same thread, so CleanupOldEntries, which already holds this
        ' lock, can call Execute without deadlocking.
        SyncLock _synclockDBAccess
            Using conn As SqlConnection = GetConnection()
                Using cmd As New SqlCommand(sql, conn)
                    ' ParamArray may be empty, as for the DDL statements; the loop then adds
                    ' nothing.
                    For Each p As SqlParameter In params
                        cmd.Parameters.Add(p)
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End SyncLock
    End Sub

    Private Sub WriteLogEntry(ByVal dt As DateTime, ByVal modul As String, ByVal level As eLevel, ByVal thread As Integer, ByVal text As String)
        Try
            Dim sqlWriteLogEntry As String = "INSERT INTO Log (dt,Computer,[User],Application,Version,Modul,Level,Thread,Text) VALUES (@dt,@Computer,@User,@Application,@Version,@Modul,@Level,@Thread,@Text)"
            ' Only modul and text are truncated here (to 15 and 1500); the machine, user,
            ' application and version fields were truncated once in New.
            Execute(sqlWriteLogEntry,
                    New SqlParameter("@dt", dt),
                    New SqlParameter("@Computer", _computer),
                    New SqlParameter("@User", _user),
                    New SqlParameter("@Application", _appname),
                    New SqlParameter("@Version", _version),
                    New SqlParameter("@Modul", Substring2(modul, 15)),
                    New SqlParameter("@Level", level),
                    New SqlParameter("@Thread", thread),
                    New SqlParameter("@Text", Substring2(text, 1500)))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns an already opened connection that the caller must dispose; if opening fails, the
    ''' half-built connection is disposed and the exception is rethrown.
    ''' </summary>
    Private Function GetConnection() As SqlConnection
        Dim conn As SqlConnection = Nothing
        Try
            conn = New SqlConnection(_dbConn)
            conn.Open()
            Return conn
        Catch
            If conn IsNot Nothing Then
                Try
                    conn.Dispose()
                Catch
                End Try
            End If
            Throw
        End Try
    End Function

    Private Function Substring2(ByVal value As String, ByVal length As Integer) As String
        Return Substring2(value, 0, length)
    End Function

    ''' <summary>
    ''' Null or empty input, zero length, or a start beyond the end give "". Examples with "abcdef":
    ''' (0,4) gives "abcd", (0,10) is clipped to "abcdef", and (0,-2) takes from the right, giving
    ''' "ef".
    ''' </summary>
    Private Function Substring2(ByVal value As String, ByVal startIndex As Integer, ByVal length As Integer) As String
        If String.IsNullOrEmpty(value) Then Return String.Empty

        If length = 0 Then Return String.Empty
        ' Startindex größer als value -> nothing
        If startIndex >= value.Length Then Return String.Empty

        ' Positive länge, von links nach rechts
        If length > 0 Then
            ' Clips the length so the substring ends at the last character instead of throwing.
            If startIndex + length > value.Length Then length = value.Length - startIndex
            Return value.Substring(startIndex, length)
        Else
            ' negative länge, von rechts nach links
            If value.Length + length < startIndex Then
                Return value.Substring(startIndex)
            Else
                ' A negative length counts from the end: Length + length is the start of the tail.
                Return value.Substring(value.Length + length)
            End If
        End If
    End Function

    Protected Friend Overrides Sub OnNewEntry(ByVal item As LogItem)
        SyncLock _synclockQueue
            _itemsForDB.Enqueue(item)
        End SyncLock
    End Sub
End Class
