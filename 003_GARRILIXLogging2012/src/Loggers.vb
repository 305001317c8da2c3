''' <summary>
''' Die Ausgaben eines Moduls neben LoggerFile: jede umhüllt ihren LoggerWorker.
''' CreateInstance gibt Nothing, wenn die Ausgabe abgeschaltet ist oder nicht starten kann.
''' </summary>
Class LoggerConsole
    Inherits LoggerBase

    Sub New(ByVal parent As ModulLogger)
        ' The worker is created inside the argument list, before the base class picks the level.
        ' "Console" must match the attribute prefix that ModuleElement.GetLevel appends "_Level"
        ' to.
        MyBase.New(parent, "Console", Logger.Config.Loggers.Console, LoggerWorkerConsole.CreateInstance())
    End Sub

    Public Shared Function CreateInstance(ByVal parent As ModulLogger) As LoggerConsole
        ' A disabled output returns Nothing without building anything; an exception from the
        ' constructor or worker creation is also swallowed into Nothing.
        Return CreateIfEnabled(Logger.Config.Loggers.Console, Function() New LoggerConsole(parent))
    End Function
End Class

Class LoggerDB
    Inherits LoggerBase

    Sub New(ByVal parent As ModulLogger)
        ' "DB" selects DB_Level from the module entry and Loggers.DB as the output element.
        MyBase.New(parent, "DB", Logger.Config.Loggers.DB, LoggerWorkerDB.CreateInstance())
    End Sub

    Public Shared Function CreateInstance(ByVal parent As ModulLogger) As LoggerDB
        Return CreateIfEnabled(Logger.Config.Loggers.DB, Function() New LoggerDB(parent))
    End Function
End Class

Class LoggerEventLog
    Inherits LoggerBase

    Sub New(ByVal parent As ModulLogger)
        ' The EventLog worker is the only one built with the parent module.
        MyBase.New(parent, "EventLog", Logger.Config.Loggers.EventLog, LoggerWorkerEventLog.CreateInstance(parent))
    End Sub

    Public Shared Function CreateInstance(ByVal parent As ModulLogger) As LoggerEventLog
        Return CreateIfEnabled(Logger.Config.Loggers.EventLog, Function() New LoggerEventLog(parent))
    End Function
End Class

Class LoggerMail
    Inherits LoggerBase

    Sub New(ByVal parent As ModulLogger)
        ' "Mail" resolves to Mail_Level in the module entry.
        MyBase.New(parent, "Mail", Logger.Config.Loggers.Mail, LoggerWorkerMail.CreateInstance())
    End Sub

    Public Shared Function CreateInstance(ByVal parent As ModulLogger) As LoggerMail
        Return CreateIfEnabled(Logger.Config.Loggers.Mail, Function() New LoggerMail(parent))
    End Function
End Class

Class LoggerMailXML
    Inherits LoggerBase

    Sub New(ByVal parent As ModulLogger)
        ' "MailXML" resolves to MailXML_Level, which is distinct from the Mail level.
        MyBase.New(parent, "MailXML", Logger.Config.Loggers.MailXML, LoggerWorkerMailXML.CreateInstance())
    End Sub

    Public Shared Function CreateInstance(ByVal parent As ModulLogger) As LoggerMailXML
        Return CreateIfEnabled(Logger.Config.Loggers.MailXML, Function() New LoggerMailXML(parent))
    End Function
End Class

Class LoggerTCP
    Inherits LoggerBase

    Sub New(ByVal parent As ModulLogger)
        ' "TCP" resolves to TCP_Level.
        MyBase.New(parent, "TCP", Logger.Config.Loggers.TCP, LoggerWorkerTCP.CreateInstance())
    End Sub

    Public Shared Function CreateInstance(ByVal parent As ModulLogger) As LoggerTCP
        Return CreateIfEnabled(Logger.Config.Loggers.TCP, Function() New LoggerTCP(parent))
    End Function
End Class
