Imports System.Reflection

''' <summary>
''' Hauptklasse für das Logging eines Moduls.
''' Nach der Instanzierung, sollte man Namespace z.B. auf die Assembly setzen. 
''' Zusätzlich sollte man die Ausgabe mit den Loggern verbinden.
''' Beispiele finden sich in den Applikationen.
''' </summary>
Public Class ModulLogger
    Implements IDisposable


    ''' <summary>
    ''' Kann vom Modul verändert werden, dann wird die geänderte Bezeichnung zur Identifizierung genommen.
    ''' Bei Übergabe des Modules wird der Namespace verkürzt und als ModulNameShort gesetzt
    ''' </summary>
    Public Property ModulNameShort As String
    Private _modul As System.Reflection.Assembly
    Private _modulNameCoded As String

    ''' <summary>
    ''' Sammlung der Logger. Grundsätzlich gehört dort jeder Logger rein.
    ''' Man kann aber auch einige rausnehmen. Dazu reicht es, sie dem Item
    ''' nicht bekanntzugeben.
    ''' </summary>
    Private _loggers As New List(Of LoggerBase)


    Friend Event OnNewEntry(i As LogItem)

    ''' <summary>
    ''' Leaves the assembly unset; GetModuleNameFull then returns "?".
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Konstruktur, NICHT parameterlos. Der Logger muss mit der zugeordneten Methode versehen sein, damit im Log ein Module angezeigt werden kann.
    ''' CreateInstance wird aufgerufen und die Ausgabemodule werden registriert.
    ''' </summary>
    ''' <param name="modul"></param>
    Public Sub New(ByVal modul As Assembly)
        'Passed Module Assembly
        _modul = modul
        'Get Short Name
        ModulNameShort = _modul.FullName.Split(","c)(0)
        'Get coded Module-Name to prevent mis interpretation
        _modulNameCoded = CreateModulNameCoded(ModulNameShort)

        ' Shares the instance lock with DistributeLogEntry, so the list is not read while outputs
        ' are added.
        SyncLock _synclock
            'fill logger table
            TryAddLogger(LoggerConsole.CreateInstance(Me))
            TryAddLogger(LoggerDB.CreateInstance(Me))
            TryAddLogger(LoggerEventLog.CreateInstance(Me))
            TryAddLogger(LoggerFile.CreateInstance(Me))
            TryAddLogger(LoggerMail.CreateInstance(Me))
            TryAddLogger(LoggerMailXML.CreateInstance(Me))
            TryAddLogger(LoggerTCP.CreateInstance(Me))
        End SyncLock

        'Send the default log entry... 
        WriteProtocolEntry("=== Start Logging for Module " & ModulNameShort & "===")

    End Sub

    ''' <summary>
    ''' CreateInstance may return Nothing; such outputs are left out.
    ''' </summary>
    Private Sub TryAddLogger(Log As LoggerBase)
        If Log IsNot Nothing Then _loggers.Add(Log)
    End Sub

    Private Sub WriteProtocolEntry(ByVal msg As String)
        Dim li As New LogItem() With {.ModulLog = Me, .Level = eLevel.Protocol, .Msg = msg}
        DistributeLogEntry(li)
    End Sub

    ''' <summary>
    ''' Schreibt den LogEintrag an alle Logger. 
    ''' Diese Überprüfen, ob das Log angezeigt werden muss.
    ''' Das geschieht auf den jeweiligen Platforme, denn ModulName und Level kann von Platform zu Plattform anders konfiguriert werden.
    ''' </summary>
    ''' <param name="item"></param>
    Public Sub DistributeLogEntry(ByVal item As LogItem)
        SyncLock _synclock
            For Each logg In _loggers
                Try
                    ' Exceptions are swallowed so one failing output neither stops the others nor
                    ' reaches the caller.
                    logg.OnNewEntry(item)
                Catch
                    'Do nothing on Logger Exceptions....
                End Try
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Gibt den Modulnamen, wenn er vorliegt
    ''' </summary>
    Public Function GetModuleNameFull() As String
        If _modul IsNot Nothing Then
            Return _modul.FullName
        Else
            Return "?"
        End If

    End Function


    ''' <summary>
    ''' Gibt einen kurze Beschreibung des Moduls
    ''' </summary>
    Public Function GetModulNameCoded() As String

        Return _modulNameCoded
    End Function

    ''' <summary>
    ''' Builds a fixed 12-character label in brackets so log columns line up. Example:
    ''' "GARRILIX.Logging2012" becomes "~.Logging2012" (13 chars), then "[~.Log..g2012]".
    ''' </summary>
    Friend Shared Function CreateModulNameCoded(ByVal name As String) As String
        Dim n As String = name.Replace("GARRILIX", "~")
        ' Shorter names are right-padded with spaces to exactly 12.
        If (n.Length <= 12) Then
            n += New String(" "c, 12 - n.Length)
        Else
            ' Keeps the first five and last five characters; Length - 6 + 1 starts five from the
            ' end.
            n = n.Substring(0, 5) & ".." & n.Substring(n.Length - 6 + 1, 5)
        End If
        n = "[" & n & "]"
        Return n
    End Function


    Private _synclock As New Object


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                For Each log In _loggers
                    log.Dispose()
                Next
            End If

        End If
        Me.disposedValue = True
    End Sub


    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
