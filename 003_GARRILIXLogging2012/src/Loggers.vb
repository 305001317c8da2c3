''' <summary>
''' Die Ausgaben eines Moduls neben LoggerFile: jede umhüllt ihren LoggerWorker.
''' CreateInstance gibt Nothing, wenn die Ausgabe abgeschaltet ist oder nicht starten kann.
''' </summary>
Class LoggerConsole
    Inherits LoggerBase

    Sub New(ByVal parent As ModulLogger)
        MyBase.New(parent)
        _worker = LoggerWorkerConsole.CreateInstance()
        _level = GetLevel(parent, "Console", Logger.Config.Loggers.Console.Level)
    End Sub

    Public Shared Function CreateInstance(ByVal parent As ModulLogger) As LoggerConsole
        Try
            Return If(Logger.Config.Loggers.Console.Enabled, New LoggerConsole(parent), Nothing)
        Catch
            Return Nothing
        End Try
    End Function
End Class

Class LoggerDB
    Inherits LoggerBase

    Sub New(ByVal parent As ModulLogger)
        MyBase.New(parent)
        _worker = LoggerWorkerDB.CreateInstance()
        _level = GetLevel(parent, "DB", Logger.Config.Loggers.DB.Level)
    End Sub

    Public Shared Function CreateInstance(ByVal parent As ModulLogger) As LoggerDB
        Try
            Return If(Logger.Config.Loggers.DB.Enabled, New LoggerDB(parent), Nothing)
        Catch
            Return Nothing
        End Try
    End Function
End Class

Class LoggerEventLog
    Inherits LoggerBase

    Sub New(ByVal parent As ModulLogger)
        MyBase.New(parent)
        _worker = LoggerWorkerEventLog.CreateInstance(parent)
        _level = GetLevel(parent, "EventLog", Logger.Config.Loggers.EventLog.Level)
    End Sub

    Public Shared Function CreateInstance(ByVal parent As ModulLogger) As LoggerEventLog
        Try
            Return If(Logger.Config.Loggers.EventLog.Enabled, New LoggerEventLog(parent), Nothing)
        Catch
            Return Nothing
        End Try
    End Function
End Class

Class LoggerMail
    Inherits LoggerBase

    Sub New(ByVal parent As ModulLogger)
        MyBase.New(parent)
        _worker = LoggerWorkerMail.CreateInstance()
        _level = GetLevel(parent, "Mail", Logger.Config.Loggers.Mail.Level)
    End Sub

    Public Shared Function CreateInstance(ByVal parent As ModulLogger) As LoggerMail
        Try
            Return If(Logger.Config.Loggers.Mail.Enabled, New LoggerMail(parent), Nothing)
        Catch
            Return Nothing
        End Try
    End Function
End Class

Class LoggerMailXML
    Inherits LoggerBase

    Sub New(ByVal parent As ModulLogger)
        MyBase.New(parent)
        _worker = LoggerWorkerMailXML.CreateInstance()
        _level = GetLevel(parent, "MailXML", Logger.Config.Loggers.MailXML.Level)
    End Sub

    Public Shared Function CreateInstance(ByVal parent As ModulLogger) As LoggerMailXML
        Try
            Return If(Logger.Config.Loggers.MailXML.Enabled, New LoggerMailXML(parent), Nothing)
        Catch
            Return Nothing
        End Try
    End Function
End Class

Class LoggerTCP
    Inherits LoggerBase

    Sub New(ByVal parent As ModulLogger)
        MyBase.New(parent)
        _worker = LoggerWorkerTCP.CreateInstance()
        _level = GetLevel(parent, "TCP", Logger.Config.Loggers.TCP.Level)
    End Sub

    Public Shared Function CreateInstance(ByVal parent As ModulLogger) As LoggerTCP
        Try
            Return If(Logger.Config.Loggers.TCP.Enabled, New LoggerTCP(parent), Nothing)
        Catch
            Return Nothing
        End Try
    End Function
End Class
