''' <summary>
''' Basis der Ausgaben eines Moduls: hält den Worker und den Loglevel des Moduls für diese Ausgabe.
''' Ein Eintrag innerhalb des Levels geht an den Worker.
''' </summary>
Friend MustInherit Class LoggerBase
    Implements IDisposable

    Protected _worker As LoggerWorkerBase
    Protected _level As eLevel

    Protected Sub New(ByVal parent As ModulLogger)
    End Sub

    ''' <summary>
    ''' Level des Moduls für die Ausgabe, sonst der Level der Ausgabe, sonst der globale Level. NotSet gibt an den nächsten weiter.
    ''' </summary>
    Protected Shared Function GetLevel(ByVal parent As ModulLogger, ByVal outputName As String, ByVal outputLevel As eLevel) As eLevel
        Dim modul = Logger.Config.Modules.Item(parent.ModulNameShort)
        If modul IsNot Nothing AndAlso modul.GetLevel(outputName) <> eLevel.NotSet Then
            Return modul.GetLevel(outputName)
        ElseIf outputLevel <> eLevel.NotSet Then
            Return outputLevel
        Else
            Return Logger.Config.Level
        End If
    End Function

    Protected Friend Overridable Sub OnNewEntry(ByVal item As LogItem)
        If _worker IsNot Nothing AndAlso item.Level <= _level Then
            _worker.OnNewEntry(item)
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _worker IsNot Nothing Then _worker.Dispose()
        GC.SuppressFinalize(Me)
    End Sub
End Class
