Imports System
Imports System.Diagnostics
Imports System.Security.Principal

Class LoggerWorkerEventLog
    Inherits GARRILIX.Logging2012.LoggerWorkerBase

    Private Shared _appName As String
    Private Shared _instance As GARRILIX.Logging2012.LoggerWorkerBase
    Private Shared _syncRootSingleton As New Object ' für SyncLock

    ''' <summary>
    ''' One worker serves all modules; the event source of each calling module is registered.
    ''' </summary>
    Public Shared Function CreateInstance(ByVal modul As ModulLogger) As Logging2012.LoggerWorkerEventLog
        If _instance Is Nothing Then
            SyncLock _syncRootSingleton
                If _instance Is Nothing Then
                    _instance = New LoggerWorkerEventLog
                End If
            End SyncLock
        End If

        EnsureEventSourceIsThere(GetSourceName(modul.ModulNameShort))

        Return _instance
    End Function

    Public Sub New()
        ' ".vshost" and ".exe" are stripped so the source names use the bare application name.
        _appName = AppDomain.CurrentDomain.FriendlyName.Replace(".vshost", "").Replace(".exe", "")
    End Sub

    Protected Friend Overrides Sub OnNewEntry(ByVal item As LogItem)
        Try
            ' A new EventLog object is created and disposed for every entry.
            Using el As New EventLog
                el.Source = GetSourceName(item.ModulLog.ModulNameShort)
                el.WriteEntry(item.GetShortLevel & ": " & item.Msg, item.GetLevelEventLog, 0)
            End Using
        Catch
            ' Irgendwas bei GetLevel oder EventEntry kann schief gehen... in einer anonymen App...
        End Try
    End Sub

    ''' <summary>
    ''' A module named like the application uses that name alone. Otherwise the name is
    ''' app.module, e.g. "Tool" and "DB" give "Tool.DB".
    ''' </summary>
    Private Shared Function GetSourceName(ByVal modulName As String) As String
        Select Case modulName
            Case _appName
                Return modulName
            Case Else
                Return _appName & "." & modulName
        End Select
    End Function

    Public Shared Sub EnsureEventSourceIsThere(ByVal sourceName As String)
        Try
            ' The source is created in the "GARRILIX" log unless both the log and the source
            ' already exist. Errors here are swallowed, and later write failures are caught in
            ' OnNewEntry.
            If EventLog.Exists("GARRILIX") AndAlso EventLog.SourceExists(sourceName) Then Exit Sub
            EventLog.CreateEventSource(sourceName, "GARRILIX")
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
End Class
