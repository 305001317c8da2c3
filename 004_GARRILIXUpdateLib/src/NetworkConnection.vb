Imports System.Net
Imports System.Runtime.InteropServices

''' <summary>
''' Verbindet eine Netzwerkfreigabe \\server\share mit Anmeldedaten über mpr.dll (nur Windows); Dispose trennt sie wieder.
''' </summary>
Public Class NetworkConnection
    Implements IDisposable

    ''' <summary>
    ''' Kept so Dispose can cancel exactly the connection that was opened.
    ''' </summary>
    Private ReadOnly _networkName As String

    Public Sub New(networkName As String, credentials As NetworkCredential)
        _networkName = networkName
        ' Describes the remote share as a disk resource; LocalName stays Nothing, so no drive
        ' letter is mapped.
        Dim res As New NetResource With {.Scope = ResourceScope.GlobalNetwork, .ResourceType = ResourceType.Disk, .DisplayType = ResourceDisplaytype.Share, .RemoteName = networkName}
        Dim userName = If(String.IsNullOrEmpty(credentials.Domain), credentials.UserName, credentials.Domain & "\" & credentials.UserName)
        ' A nonzero result is a Win32 error code, wrapped with its message; the constructor then
        ' throws, so no instance exists to dispose.
        Dim result = WNetAddConnection2(res, credentials.Password, userName, 0)
        If result <> 0 Then Throw New ComponentModel.Win32Exception(result, "Verbindung zu " & networkName & " fehlgeschlagen")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Force True disconnects even with open files; the return code is ignored.
        WNetCancelConnection2(_networkName, 0, True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Sequential layout makes the class marshal as the native NETRESOURCE structure, so field
    ''' order and types must stay as they are.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Class NetResource
        Public Scope As ResourceScope
        Public ResourceType As ResourceType
        Public DisplayType As ResourceDisplaytype
        Public Usage As Integer
        Public LocalName As String
        Public RemoteName As String
        Public Comment As String
        Public Provider As String
    End Class

    ''' <summary>
    ''' CharSet Unicode binds the wide-character entry point and marshals the strings as UTF-16.
    ''' </summary>
    <DllImport("mpr.dll", CharSet:=CharSet.Unicode)>
    Private Shared Function WNetAddConnection2(netResource As NetResource, password As String, username As String, flags As Integer) As Integer
    End Function

    <DllImport("mpr.dll", CharSet:=CharSet.Unicode)>
    Private Shared Function WNetCancelConnection2(name As String, flags As Integer, force As Boolean) As Integer
    End Function
End Class
