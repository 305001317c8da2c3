Imports System.IO
Imports System.Reflection

''' <summary>
''' Extensions für System.Reflection.Assembly
''' </summary>
''' <remarks>Einbinden übers Namespace GARRILIX.ExtensionLib</remarks>
Public Module AssemblyExtension
    ''' <summary>
    ''' Liefert den Compilationszeitpunkt eines Assemblies
    ''' </summary>
    ''' <param name="assembly">Das abzufragende Assembly</param>
    ''' <param name="target">Zu ermittelnde Zeitzone, Default ist die aktuelle</param>
    ''' <returns>Datum/Zeit der Compilierung</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetLinkerTime(assembly As Assembly, Optional target As TimeZoneInfo = Nothing) As DateTime
        Const PeHeaderOffset As Integer = 60
        Const LinkerTimestampOffset As Integer = 8

        Dim b As Byte() = New Byte(3) {}

        Using s As New FileStream(assembly.Location, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            s.Position = PeHeaderOffset
            s.Read(b, 0, 4)
            s.Position = BitConverter.ToInt32(b, 0) + LinkerTimestampOffset
            s.Read(b, 0, 4)
        End Using

        Dim i As Integer = BitConverter.ToInt32(b, 0)

        Dim dt As New DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)
        dt = dt.AddSeconds(i)

        Dim tz = If(target, TimeZoneInfo.Local)

        Return TimeZoneInfo.ConvertTimeFromUtc(dt, tz)
    End Function

End Module
