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
    ''' Eine Ausgabe mit ihrem Worker; ihr Level ist der des Moduls für die Ausgabe, sonst der Level der Ausgabe,
    ''' sonst der globale Level. NotSet gibt an den nächsten weiter.
    ''' </summary>
    Protected Sub New(ByVal parent As ModulLogger, ByVal outputName As String, ByVal output As OutputElement, ByVal worker As LoggerWorkerBase)
        _worker = worker
        Dim modul = Logger.Config.Modules.Item(parent.ModulNameShort)
        If modul IsNot Nothing AndAlso modul.GetLevel(outputName) <> eLevel.NotSet Then
            _level = modul.GetLevel(outputName)
        ElseIf output.Level <> eLevel.NotSet Then
            _level = output.Level
        Else
            _level = Logger.Config.Level
        End If
    End Sub

    ''' <summary>
    ''' Die Ausgabe, wenn sie eingeschaltet ist und starten kann, sonst Nothing.
    ''' </summary>
    Protected Shared Function CreateIfEnabled(Of T As LoggerBase)(ByVal output As OutputElement, ByVal create As Func(Of T)) As T
        Try
            Return If(output.Enabled, create(), Nothing)
        Catch
            Return Nothing
        End Try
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
