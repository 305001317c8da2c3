' Holds one log entry and renders it for several outputs. The constructor stamps the creation time
' and the creating thread's managed id, and the caller then sets Msg, Level and ModulLog. The text
' methods build a header (timestamp, coded module name, thread id, three-letter level) and a
' level-dependent indent, and pad continuation lines so that multi-line messages line up. The
' remaining methods map Level to a console colour, a drawing colour, an ANSI sequence and an
' event-log entry type.
Imports System.Threading

<Serializable()>
Public Class LogItem
    Public ReadOnly LogDate As DateTime
    Public Property Msg As String
    Public Property Level As eLevel
    Public Property ThreadID As Integer
    Public Property ModulLog As ModulLogger
    ''' <summary>
    ''' Placed between the header and the indent in error-dump lines so they stand apart from normal
    ''' lines; its three characters are also counted in the continuation padding.
    ''' </summary>
    Private Const LogDumpLinePrefix As String = "## "


    ''' <summary>
    ''' LogDate and ThreadID are captured here, so they record the thread and moment that created
    ''' the item, not the later thread that writes it out.
    ''' </summary>
    Public Sub New()
        LogDate = DateTime.Now()
        ThreadID = Thread.CurrentThread.ManagedThreadId()
    End Sub

    Public Overrides Function ToString() As String
        ' Unlike GetTextForLogfile, continuation lines are not padded here.
        Return GetHeader() & GetIndent() & Msg
    End Function

    Private Function GetHeader() As String
        Dim modStr As String
        If ModulLog Is Nothing Then
            ' With no module logger attached, the header uses the coded form of an empty name so
            ' the column layout stays the same.
            modStr = ModulLogger.CreateModulNameCoded("")
        Else
            modStr = ModulLog.GetModulNameCoded()
        End If
        ' Module text is padded to at least 8 characters, the thread id is right-aligned in 4 and
        ' the level code is right-aligned in 3. For example, thread 7 at Error gives "  7 ERR "
        ' after the module column; longer values widen the line rather than being cut.
        Return String.Format("{0:dd.MM.yy HH:mm:ss.fff} {1,-8:s}{2,4:d} {3,3:s} ",
                             LogDate, modStr, ThreadID, GetShortLevel())
    End Function

    ''' <summary>
    ''' Builds the key Logger uses to pair a function's entry with its exit. It includes the thread
    ''' id, so the same function running on two threads is timed separately; items with no module
    ''' share "?".
    ''' </summary>
    Public Function GetCallingID(functionName As String) As String
        Dim modName As String = "?"
        If ModulLog IsNot Nothing Then
            modName = ModulLog.GetModuleNameFull()
        End If
        Return String.Format("Mod={0} Func={1} Thread={2}", modName, functionName, ThreadID)
    End Function

    Public Function GetTextForLogfile() As String
        Dim msgText As String = Msg
        Dim header As String = GetHeader() & GetIndent()
        ' Each Environment.NewLine gains as many spaces as the header is long, so every
        ' continuation line starts under the first message character. A 40-character header gives
        ' 40 spaces. Msg must not be Nothing here, or Replace throws.
        msgText = msgText.Replace(Environment.NewLine, Environment.NewLine & String.Empty.PadLeft(header.Length))
        Return header & msgText
    End Function

    Public Function GetTextForLogfileErrorDump() As String
        Dim msgText As String = Msg
        ' The padding width includes the "## " marker, so dump continuation lines align with the
        ' dump message text.
        Dim header As String = GetHeader() & LogDumpLinePrefix & GetIndent()
        msgText = msgText.Replace(Environment.NewLine, Environment.NewLine & String.Empty.PadLeft(header.Length))
        Return header & msgText
    End Function

    ''' <summary>
    ''' eLevel.None has no case here, so it shows as "???" like any unknown value.
    ''' </summary>
    Public Function GetShortLevel() As String
        Dim flag As String
        Select Case Level
            Case eLevel.Verbose
                flag = "VER"
            Case eLevel.Debug
                flag = "DBG"
            Case eLevel.Error
                flag = "ERR"
            Case eLevel.Info
                flag = "INF"
            Case eLevel.Log
                flag = "LOG"
            Case eLevel.Protocol
                flag = "PRT"
            Case eLevel.SystemError
                flag = "SYS"
            Case eLevel.Warning
                flag = "WAR"
            Case Else
                flag = "???"
        End Select
        Return flag
    End Function

    ''' <summary>
    ''' More detailed levels get deeper indents: 0 for SystemError and None, up to 6 for Verbose.
    ''' For example, Debug gets 5 spaces, so levels form visible columns.
    ''' </summary>
    Public Function GetIndent() As String
        Dim anzBlank As Integer
        Select Case Level
            Case eLevel.None
                anzBlank = 0
            Case eLevel.SystemError
                anzBlank = 0
            Case eLevel.Error
                anzBlank = 1
            Case eLevel.Protocol
                anzBlank = 1
            Case eLevel.Warning
                anzBlank = 2
            Case eLevel.Info
                anzBlank = 3
            Case eLevel.Log
                anzBlank = 4
            Case eLevel.Debug
                anzBlank = 5
            Case eLevel.Verbose
                anzBlank = 6
            Case Else
                anzBlank = 0
        End Select
        Return New String(" "c, anzBlank)
    End Function

    ''' <summary>
    ''' None, Log and unknown levels all return White, so they look the same on the console.
    ''' </summary>
    Public Function GetColorConsole() As ConsoleColor
        Dim col As ConsoleColor
        Select Case Level
            Case eLevel.None
                col = ConsoleColor.White
            Case eLevel.SystemError
                col = ConsoleColor.DarkRed
            Case eLevel.Error
                col = ConsoleColor.Red
            Case eLevel.Protocol
                col = ConsoleColor.DarkYellow
            Case eLevel.Warning
                col = ConsoleColor.Yellow
            Case eLevel.Info
                col = ConsoleColor.DarkGreen
            Case eLevel.Log
                col = ConsoleColor.White
            Case eLevel.Debug
                col = ConsoleColor.Gray
            Case eLevel.Verbose
                col = ConsoleColor.DarkGray
            Case Else
                col = ConsoleColor.White
        End Select
        Return col
    End Function

    ''' <summary>
    ''' Drawing colours for a graphical display; None gets its own colour here, unlike the console
    ''' mapping.
    ''' </summary>
    Public Function GetColorDebugWin() As Drawing.Color
        Dim col As Drawing.Color
        Select Case Level
            Case eLevel.None
                col = Drawing.Color.BlanchedAlmond
            Case eLevel.SystemError
                col = Drawing.Color.DarkRed
            Case eLevel.Error
                col = Drawing.Color.Red
            Case eLevel.Protocol
                col = Drawing.Color.Orange
            Case eLevel.Warning
                col = Drawing.Color.Yellow
            Case eLevel.Info
                col = Drawing.Color.Green
            Case eLevel.Log
                col = Drawing.Color.White
            Case eLevel.Debug
                col = Drawing.Color.Gray
            Case eLevel.Verbose
                col = Drawing.Color.DarkGray
            Case Else
                col = Drawing.Color.White
        End Select
        Return col
    End Function

    Public Function GetColorTelnet() As String
        ' These are ANSI escape sequences. "1m" selects bold, "0m" resets to normal, and "3xm" sets
        ' the foreground colour. Each result sets the attribute before the colour.
        Dim esc As String = Convert.ToChar(27) & "["
        Dim bold As String = esc & "1m"
        Dim normal As String = esc & "0m"
        Dim red As String = esc & "31m"
        Dim green As String = esc & "32m"
        Dim yellow As String = esc & "33m"
        Dim blue As String = esc & "34m"
        Dim magenta As String = esc & "35m"
        Dim cyan As String = esc & "36m"
        Dim white As String = esc & "37m"

        ' None returns only the colour code with no attribute code before it. Debug, Verbose and
        ' any unknown level all give the same normal white.
        Dim col As String
        Select Case Level
            Case eLevel.None
                col = white
            Case eLevel.SystemError
                col = normal & red
            Case eLevel.Error
                col = bold & red
            Case eLevel.Protocol
                col = normal & yellow
            Case eLevel.Warning
                col = bold & yellow
            Case eLevel.Info
                col = normal & green
            Case eLevel.Log
                col = bold & white
            Case eLevel.Debug
                col = normal & white
            Case eLevel.Verbose
                col = normal & white
            Case Else
                col = normal & white
        End Select
        Return col
    End Function

    ''' <summary>
    ''' Protocol is reported as Warning, and SystemError as Error. None and unknown levels fall
    ''' through to FailureAudit.
    ''' </summary>
    Public Function GetLevelEventLog() As EventLogEntryType
        Dim ellv As EventLogEntryType
        Select Case Level
            Case eLevel.Verbose
                ellv = EventLogEntryType.Information
            Case eLevel.Debug
                ellv = EventLogEntryType.Information
            Case eLevel.Info
                ellv = EventLogEntryType.Information
            Case eLevel.Log
                ellv = EventLogEntryType.Information
            Case eLevel.Warning
                ellv = EventLogEntryType.Warning
            Case eLevel.Protocol
                ellv = EventLogEntryType.Warning
            Case eLevel.Error
                ellv = EventLogEntryType.Error
            Case eLevel.SystemError
                ellv = EventLogEntryType.Error
            Case Else
                ellv = EventLogEntryType.FailureAudit
        End Select
        Return ellv
    End Function
End Class
