Imports System.Data.SqlTypes
Imports System.Globalization

''' <summary>
''' Ergänzt die .NET Basisfunktionalität um nützliche Methoden
''' </summary>
''' <remarks>Einbinden übers Namespace GARRILIX.ExtensionLib</remarks>
Public Module DatetimeExtensions
    ''' <summary>
    ''' Konvertiert einen Datetime-String nach dem SQL Format Statement
    ''' 
    ''' CONVERT (varchar(18), xyz, 104) -> 30.04.2012 14:11
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToDateTimeString(value As DateTime) As String
        Return value.ToString("dd.MM.yyyy HH:mm")
    End Function

    ''' <summary>
    ''' Konvertiert einen Datetime-String nach dem SQL Format Statement
    ''' 
    ''' CONVERT (varchar(18), xyz, 108) -> 30.04.2012 14:11:21
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToDateTimeStringWithSeconds(value As DateTime) As String
        Return value.ToString("dd.MM.yyyy HH:mm:ss")
    End Function

    ''' <summary>
    ''' Konvertiert einen .NET Datetime Wert in einen Unix-Timestamp
    ''' </summary>
    ''' <param name="value">Der Zeitpunkt</param>
    ''' <returns>Unix Timestamp int32</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ToUnixTimestamp(value As DateTime) As Integer
        Dim unixStartTime As DateTime = New DateTime(1970, 1, 1)
        Dim timestampSpan As TimeSpan = New TimeSpan(value.ToUniversalTime().Ticks - unixStartTime.Ticks)

        Return CInt(Math.Floor(timestampSpan.TotalSeconds))
    End Function

    ''' <summary>
    ''' Ermittelt anhand des Kalenders der aktuellen Kultur,
    ''' welche Kalenderwoche für den 
    ''' angegebenen Zeitpunkt gilt.
    ''' </summary>
    ''' <param name="value">Der Zeitpunkt</param>
    ''' <returns>Kalender Woche</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function WeekOfYear(value As DateTime) As Integer
        Dim ci = CultureInfo.CurrentCulture
        Return ci.Calendar.GetWeekOfYear(value, ci.DateTimeFormat.CalendarWeekRule, ci.DateTimeFormat.FirstDayOfWeek)
    End Function

    ''' <summary>
    ''' Validiert, ob der ausgewählt Zeitpunkt in das Schema es MS SQL Server paßt
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension> _
    Public Sub ThrowIfOutOfSQLDateRange(value As Date)
        If value < CDate(SqlDateTime.MinValue) Then
            Throw New ArgumentOutOfRangeException("Datetime too small for SQL Server", innerException:=Nothing)
        ElseIf value > CDate(SqlDateTime.MaxValue) Then
            Throw New ArgumentOutOfRangeException("Datetime too big for SQL Server", innerException:=Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Validiert, ob der ausgewählt Zeitpunkt in das Schema es MS SQL Server paßt
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="paramName">Parameter Name, der in der Exception gesetzt wird</param>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension> _
    Public Sub ThrowIfOutOfSQLDateRange(value As Date, paramName As String)
        If value < CDate(SqlDateTime.MinValue) Then
            Throw New ArgumentOutOfRangeException(paramName, "Datetime too small for SQL Server")
        ElseIf value > CDate(SqlDateTime.MaxValue) Then
            Throw New ArgumentOutOfRangeException(paramName, "Datetime too big for SQL Server")
        End If
    End Sub
End Module
