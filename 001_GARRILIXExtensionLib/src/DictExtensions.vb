Imports System.Collections.Generic

''' <summary>
''' Extensions für System.Collections.Generic.IDictionary
''' </summary>
''' <remarks>Einbinden übers Namespace GARRILIX.ExtensionLib</remarks>
Public Module DictExtensions
    <Runtime.CompilerServices.Extension()> _
    Public Function GetDateTimeOrNothing(data As IDictionary(Of String, Object), [field] As String) As Date?
        If Not data.ContainsKey([field]) Then
            Return Nothing
        End If

        Dim val As Object = data([field])

        If val Is Nothing OrElse val Is DBNull.Value Then
            Return Nothing
        Else
            Return CDate(val)
        End If
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function GetDoubleOrNothing(data As IDictionary(Of String, Object), [field] As String) As Double?
        If Not data.ContainsKey([field]) Then
            Return Nothing
        End If

        Dim val As Object = data([field])

        If val Is Nothing OrElse val Is DBNull.Value Then
            Return Nothing
        Else
            Return CDbl(val)
        End If
    End Function

    ''' <summary>
    ''' Liefert den Wert aus einem System.String abhängig
    ''' von einem System.Object zurück
    ''' </summary>
    ''' <param name="data">Die Ergebnis-Liste mit System.Object als Values</param>
    ''' <param name="field">Der zurückzuliefernde System.String</param>
    ''' <returns>Der System.String oder System.Int32</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function GetIntOrNothing(data As IDictionary(Of String, Object), [field] As String) As Integer?
        If Not data.ContainsKey([field]) Then
            Return Nothing
        End If

        Dim val As Object = data([field])

        If val Is Nothing OrElse val Is DBNull.Value Then
            Return Nothing
        Else
            Return CInt(val)
        End If
    End Function

    ''' <summary>
    ''' Liefert den Wert aus einem System.String abhängig
    ''' von einem System.Object zurück
    ''' </summary>
    ''' <param name="data">Die Ergebnis-Liste mit System.Object als Values</param>
    ''' <param name="field">Der zurückzuliefernde System.String</param>
    ''' <returns>Der System.String</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function GetStringOrEmpty(data As IDictionary(Of String, Object), [field] As String) As String
        If Not data.ContainsKey([field]) Then
            Return String.Empty
        End If

        Dim val As Object = data([field])

        If val Is Nothing Then
            Return String.Empty
        Else
            Return val.ToString()
        End If
    End Function
End Module
