' Extension methods that throw ArgumentNullException when a reference-type value is Nothing, plus
' a no-op counterpart.
Imports System.Runtime.CompilerServices
Public Module ObjectExtensions
    <Extension()>
    Public Sub ThrowIfNull(Of T As Class)(value As T, name As String)
        If value Is Nothing Then
            Throw New ArgumentNullException(name)
        End If
    End Sub

    <Extension()>
    Public Sub ThrowIfNull(Of T As Class)(value As T)
        If value Is Nothing Then
            Throw New ArgumentNullException()
        End If
    End Sub

    ''' <summary>
    ''' Has an empty body, so calling it has no runtime effect.
    ''' </summary>
    <Extension()>
    Public Sub CanBeNull(Of T As Class)(value As T)
    End Sub
End Module
