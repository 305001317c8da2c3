''' <summary>
''' FileLogger, der mit der Konfigurartion die Loglevel aller Module mitlauscht.
''' </summary>
Class LoggerFile
    Inherits GARRILIX.Logging2012.LoggerBase

    ''' <summary>
    ''' Builds a file logger for one module; all modules share the single file worker, but each
    ''' keeps its own threshold in _level.
    ''' </summary>
    Sub New(ByVal parent As GARRILIX.Logging2012.ModulLogger)
        MyBase.New(parent)

        _worker = LoggerWorkerFile.CreateInstance()

        ' Level precedence: the module's own File_Level, then the file logger's level, then the
        ' global level; NotSet falls through to the next source.
        If Logger.Config.Modules.Item(parent.ModulNameShort) IsNot Nothing AndAlso Logger.Config.Modules.Item(parent.ModulNameShort).File_Level <> eLevel.NotSet Then
            _level = Logger.Config.Modules.Item(parent.ModulNameShort).File_Level
        ElseIf Logger.Config.Loggers.File.Level <> eLevel.NotSet Then
            _level = Logger.Config.Loggers.File.Level
        Else
            _level = Logger.Config.Level
        End If

    End Sub

    ''' <summary>
    ''' Erstellt einen Logger oder null
    ''' </summary>
    Public Overloads Shared Function CreateInstance(ByVal parent As GARRILIX.Logging2012.ModulLogger) As Logging2012.LoggerFile
        ' Returns Nothing when file logging is disabled or when reading the configuration or
        ' constructing the logger throws.
        Try
            If Logger.Config.Loggers.File.Enabled = False Then
                Return Nothing
            Else
                Return New LoggerFile(parent)
            End If
        Catch
            Return Nothing
        End Try
    End Function

    Protected Friend Overloads Overrides Sub OnNewEntry(ByVal item As LogItem)
        ' Passes this module's level along, because the shared worker must see every item (for its
        ' error ring buffer) and filters per call.
        CType(_worker, LoggerWorkerFile).OnNewEntry(item, _level)
    End Sub

End Class
