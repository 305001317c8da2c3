' Prints each log item to the console in the item's console colour. One shared worker is created
' lazily with double-checked locking, so every module writes through the same instance.
Imports System

''' <summary>
''' Worker der Alle Items kommentarlos auf dem Console ausgibt
''' </summary>
Class LoggerWorkerConsole
    Inherits LoggerWorkerBase

    Private Shared _instance As LoggerWorkerBase
    Private Shared _syncRootSingleton As New Object ' für SyncLock

    Public Shared Function CreateInstance() As LoggerWorkerConsole
        ' Fast path without the lock; the check inside the SyncLock keeps two racing callers from
        ' each creating an instance.
        If _instance IsNot Nothing Then Return _instance

        SyncLock _syncRootSingleton
            If _instance Is Nothing Then
                _instance = New LoggerWorkerConsole
            End If
        End SyncLock

        Return _instance
    End Function

    Protected Friend Overrides Sub OnNewEntry(ByVal item As LogItem)
        Console.ForegroundColor = item.GetColorConsole
        Console.WriteLine(item.ToString)
        ' Resets the colour after every line so later console output does not inherit the item's
        ' colour.
        Console.ResetColor()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Console.WriteLine("Disposing CONSOLELOGGER")
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
