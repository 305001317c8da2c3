Imports System.Configuration

''' <summary>
''' Konfigurationsabschnitt "Logging". Ohne Abschnitt gelten die Vorgaben: Datei an, Ausgaben mit Server (DB, Mail, MailXML, TCP) aus.
''' </summary>
Public Class LoggingConfigSection
    Inherits ConfigurationSection

    ''' <summary>
    ''' The global level is the last fallback in LoggerBase, used when both the module level and the
    ''' output level are NotSet.
    ''' </summary>
    <ConfigurationProperty("Level", DefaultValue:=eLevel.Info)>
    Public ReadOnly Property Level As eLevel
        Get
            Return CType(Me("Level"), eLevel)
        End Get
    End Property

    ''' <summary>
    ''' Looked up in LoggerBase by the module's short name.
    ''' </summary>
    <ConfigurationProperty("Modules")>
    Public ReadOnly Property Modules As ModuleElementCollection
        Get
            Return CType(Me("Modules"), ModuleElementCollection)
        End Get
    End Property

    ''' <summary>
    ''' Holds the per-output elements, one property per output type.
    ''' </summary>
    <ConfigurationProperty("Loggers")>
    Public ReadOnly Property Loggers As LoggersElement
        Get
            Return CType(Me("Loggers"), LoggersElement)
        End Get
    End Property
End Class

''' <summary>
''' Loglevel einzelner Module (add Name=...), je Ausgabe.
''' </summary>
Public Class ModuleElementCollection
    Inherits ConfigurationElementCollection

    ''' <summary>
    ''' BaseGet returns Nothing for an unlisted module name, and LoggerBase checks for that before
    ''' reading levels. Shadows hides the base indexer for string keys.
    ''' </summary>
    Default Public Shadows ReadOnly Property Item(ByVal name As String) As ModuleElement
        Get
            Return CType(BaseGet(name), ModuleElement)
        End Get
    End Property

    ''' <summary>
    ''' Called by the configuration system for each entry added under Modules.
    ''' </summary>
    Protected Overrides Function CreateNewElement() As ConfigurationElement
        Return New ModuleElement()
    End Function

    ''' <summary>
    ''' Entries are keyed by Name, which is why Item can look them up by module name.
    ''' </summary>
    Protected Overrides Function GetElementKey(ByVal element As ConfigurationElement) As Object
        Return CType(element, ModuleElement).Name
    End Function
End Class

''' <summary>
''' Ein Modul (Kurzname der Assembly) mit seinen Loglevels je Ausgabe; NotSet übernimmt den Level der Ausgabe.
''' </summary>
Public Class ModuleElement
    Inherits ConfigurationElement

    ''' <summary>
    ''' Required and used as the collection key.
    ''' </summary>
    <ConfigurationProperty("Name", IsKey:=True, IsRequired:=True)>
    Public ReadOnly Property Name As String
        Get
            Return CType(Me("Name"), String)
        End Get
    End Property

    ''' <summary>
    ''' NotSet lets LoggerBase fall through to the output's own level.
    ''' </summary>
    <ConfigurationProperty("File_Level", DefaultValue:=eLevel.NotSet)>
    Public ReadOnly Property File_Level As eLevel
        Get
            Return CType(Me("File_Level"), eLevel)
        End Get
    End Property

    ''' <summary>
    ''' Same NotSet fallback as File_Level, for the console output.
    ''' </summary>
    <ConfigurationProperty("Console_Level", DefaultValue:=eLevel.NotSet)>
    Public ReadOnly Property Console_Level As eLevel
        Get
            Return CType(Me("Console_Level"), eLevel)
        End Get
    End Property

    ''' <summary>
    ''' NotSet falls through to Loggers.DB.Level, then to the global level.
    ''' </summary>
    <ConfigurationProperty("DB_Level", DefaultValue:=eLevel.NotSet)>
    Public ReadOnly Property DB_Level As eLevel
        Get
            Return CType(Me("DB_Level"), eLevel)
        End Get
    End Property

    ''' <summary>
    ''' Read through GetLevel with the name "EventLog".
    ''' </summary>
    <ConfigurationProperty("EventLog_Level", DefaultValue:=eLevel.NotSet)>
    Public ReadOnly Property EventLog_Level As eLevel
        Get
            Return CType(Me("EventLog_Level"), eLevel)
        End Get
    End Property

    ''' <summary>
    ''' Separate from MailXML_Level, so the two mail outputs can differ.
    ''' </summary>
    <ConfigurationProperty("Mail_Level", DefaultValue:=eLevel.NotSet)>
    Public ReadOnly Property Mail_Level As eLevel
        Get
            Return CType(Me("Mail_Level"), eLevel)
        End Get
    End Property

    ''' <summary>
    ''' Read through GetLevel with the name "MailXML".
    ''' </summary>
    <ConfigurationProperty("MailXML_Level", DefaultValue:=eLevel.NotSet)>
    Public ReadOnly Property MailXML_Level As eLevel
        Get
            Return CType(Me("MailXML_Level"), eLevel)
        End Get
    End Property

    ''' <summary>
    ''' Read through GetLevel with the name "TCP".
    ''' </summary>
    <ConfigurationProperty("TCP_Level", DefaultValue:=eLevel.NotSet)>
    Public ReadOnly Property TCP_Level As eLevel
        Get
            Return CType(Me("TCP_Level"), eLevel)
        End Get
    End Property

    ''' <summary>
    ''' Builds the attribute name from the output name, for example "Mail" gives "Mail_Level".
    ''' Output names passed in must therefore match one of the properties above.
    ''' </summary>
    Friend Function GetLevel(ByVal outputName As String) As eLevel
        Return CType(Me(outputName & "_Level"), eLevel)
    End Function
End Class

''' <summary>
''' Die Ausgaben.
''' </summary>
Public Class LoggersElement
    Inherits ConfigurationElement

    ''' <summary>
    ''' Typed as FileElement, because file output carries extra settings beyond Enabled and Level.
    ''' </summary>
    <ConfigurationProperty("File")>
    Public ReadOnly Property File As FileElement
        Get
            Return CType(Me("File"), FileElement)
        End Get
    End Property

    ''' <summary>
    ''' Console has only Enabled and Level.
    ''' </summary>
    <ConfigurationProperty("Console")>
    Public ReadOnly Property Console As OutputElement
        Get
            Return CType(Me("Console"), OutputElement)
        End Get
    End Property

    ''' <summary>
    ''' EventLog has only Enabled and Level, like Console.
    ''' </summary>
    <ConfigurationProperty("EventLog")>
    Public ReadOnly Property EventLog As OutputElement
        Get
            Return CType(Me("EventLog"), OutputElement)
        End Get
    End Property

    ''' <summary>
    ''' Reached by LoggerDB through Logger.Config.Loggers.DB.
    ''' </summary>
    <ConfigurationProperty("DB")>
    Public ReadOnly Property DB As DBElement
        Get
            Return CType(Me("DB"), DBElement)
        End Get
    End Property

    <ConfigurationProperty("Mail")>
    Public ReadOnly Property Mail As MailElement
        Get
            Return CType(Me("Mail"), MailElement)
        End Get
    End Property

    <ConfigurationProperty("MailXML")>
    Public ReadOnly Property MailXML As MailXMLElement
        Get
            Return CType(Me("MailXML"), MailXMLElement)
        End Get
    End Property

    <ConfigurationProperty("TCP")>
    Public ReadOnly Property TCP As TCPElement
        Get
            Return CType(Me("TCP"), TCPElement)
        End Get
    End Property
End Class

''' <summary>
''' Eine Ausgabe: an/aus und ihr Level (NotSet übernimmt den globalen Level).
''' </summary>
Public Class OutputElement
    Inherits ConfigurationElement

    ''' <summary>
    ''' Outputs are off unless configured; FileElement overrides this default.
    ''' </summary>
    <ConfigurationProperty("Enabled", DefaultValue:=False)>
    Public ReadOnly Property Enabled As Boolean
        Get
            Return CType(Me("Enabled"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' NotSet makes LoggerBase use the global Level.
    ''' </summary>
    <ConfigurationProperty("Level", DefaultValue:=eLevel.NotSet)>
    Public ReadOnly Property Level As eLevel
        Get
            Return CType(Me("Level"), eLevel)
        End Get
    End Property
End Class

''' <summary>
''' Dateiausgabe: Verzeichnis (relativ zum Programm), Dateiname (leer = Programmname), automatische Levelsenkung in Stunden (0 = aus), Dateigröße in KB, Größe des Fehlerlogs in MB, Aufbewahrung des Archivs in Tagen.
''' </summary>
Public Class FileElement
    Inherits OutputElement

    ''' <summary>
    ''' Shadows reads the same "Enabled" attribute but declares True as its default, so file output
    ''' is on by default.
    ''' </summary>
    <ConfigurationProperty("Enabled", DefaultValue:=True)>
    Public Shadows ReadOnly Property Enabled As Boolean
        Get
            Return CType(Me("Enabled"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' Default directory name "Log".
    ''' </summary>
    <ConfigurationProperty("Dir", DefaultValue:="Log")>
    Public ReadOnly Property Dir As String
        Get
            Return CType(Me("Dir"), String)
        End Get
    End Property

    <ConfigurationProperty("Filename", DefaultValue:="")>
    Public ReadOnly Property Filename As String
        Get
            Return CType(Me("Filename"), String)
        End Get
    End Property

    ''' <summary>
    ''' The default 0 leaves automatic level lowering switched off.
    ''' </summary>
    <ConfigurationProperty("AutoLevelChangeTime", DefaultValue:=0)>
    Public ReadOnly Property AutoLevelChangeTime As Integer
        Get
            Return CType(Me("AutoLevelChangeTime"), Integer)
        End Get
    End Property

    ''' <summary>
    ''' The default 1024 KB is 1 MB per file.
    ''' </summary>
    <ConfigurationProperty("FileSize", DefaultValue:=1024)>
    Public ReadOnly Property FileSize As Integer
        Get
            Return CType(Me("FileSize"), Integer)
        End Get
    End Property

    ''' <summary>
    ''' Measured in megabytes, unlike FileSize, which is in kilobytes.
    ''' </summary>
    <ConfigurationProperty("MaxErrorlogSizeMB", DefaultValue:=5)>
    Public ReadOnly Property MaxErrorlogSizeMB As Integer
        Get
            Return CType(Me("MaxErrorlogSizeMB"), Integer)
        End Get
    End Property

    ''' <summary>
    ''' Archive files are kept for 30 days by default.
    ''' </summary>
    <ConfigurationProperty("FileKeepDays", DefaultValue:=30)>
    Public ReadOnly Property FileKeepDays As Integer
        Get
            Return CType(Me("FileKeepDays"), Integer)
        End Get
    End Property
End Class

''' <summary>
''' Datenbankausgabe (SQL Server): Verbindungszeichenfolge oder Name eines connectionStrings-Eintrags.
''' </summary>
Public Class DBElement
    Inherits OutputElement

    ''' <summary>
    ''' Empty by default; per the summary it may hold a connection string or the name of a
    ''' connectionStrings entry.
    ''' </summary>
    <ConfigurationProperty("Connect", DefaultValue:="")>
    Public ReadOnly Property Connect As String
        Get
            Return CType(Me("Connect"), String)
        End Get
    End Property

    ''' <summary>
    ''' Database entries are kept for 90 days by default.
    ''' </summary>
    <ConfigurationProperty("EntriesKeepDays", DefaultValue:=90)>
    Public ReadOnly Property EntriesKeepDays As Integer
        Get
            Return CType(Me("EntriesKeepDays"), Integer)
        End Get
    End Property
End Class

''' <summary>
''' Mailausgabe über SMTP.
''' </summary>
Public Class MailElement
    Inherits OutputElement

    ''' <summary>
    ''' Empty by default, like every mail setting below.
    ''' </summary>
    <ConfigurationProperty("Server", DefaultValue:="")>
    Public ReadOnly Property Server As String
        Get
            Return CType(Me("Server"), String)
        End Get
    End Property

    <ConfigurationProperty("User", DefaultValue:="")>
    Public ReadOnly Property User As String
        Get
            Return CType(Me("User"), String)
        End Get
    End Property

    <ConfigurationProperty("Password", DefaultValue:="")>
    Public ReadOnly Property Password As String
        Get
            Return CType(Me("Password"), String)
        End Get
    End Property

    <ConfigurationProperty("FromMail", DefaultValue:="")>
    Public ReadOnly Property FromMail As String
        Get
            Return CType(Me("FromMail"), String)
        End Get
    End Property

    ''' <summary>
    ''' Recipient address; empty by default.
    ''' </summary>
    <ConfigurationProperty("ToMail", DefaultValue:="")>
    Public ReadOnly Property ToMail As String
        Get
            Return CType(Me("ToMail"), String)
        End Get
    End Property
End Class

''' <summary>
''' Statusmail als XML mit Kundennummer.
''' </summary>
Public Class MailXMLElement
    Inherits MailElement

    ''' <summary>
    ''' MailXMLElement inherits Server, User, Password and the addresses from MailElement and adds
    ''' only this value.
    ''' </summary>
    <ConfigurationProperty("CustomerID", DefaultValue:="")>
    Public ReadOnly Property CustomerID As String
        Get
            Return CType(Me("CustomerID"), String)
        End Get
    End Property
End Class

''' <summary>
''' TCP-Ausgabe auf dem ersten freien Port im Bereich.
''' </summary>
Public Class TCPElement
    Inherits OutputElement

    ''' <summary>
    ''' Together with PortMax, the default range runs from 4711 up to 4720.
    ''' </summary>
    <ConfigurationProperty("PortMin", DefaultValue:=4711)>
    Public ReadOnly Property PortMin As Integer
        Get
            Return CType(Me("PortMin"), Integer)
        End Get
    End Property

    ''' <summary>
    ''' Upper end of the port range searched for a free port.
    ''' </summary>
    <ConfigurationProperty("PortMax", DefaultValue:=4720)>
    Public ReadOnly Property PortMax As Integer
        Get
            Return CType(Me("PortMax"), Integer)
        End Get
    End Property
End Class
