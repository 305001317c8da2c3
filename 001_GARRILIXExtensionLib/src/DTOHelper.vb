Imports System.Reflection

''' <summary>
'''    Using Entity framework 5 for reporting, I have some great flexibility I can pull
'''    all fields from a record from in an IENumable of a desired type. This tool will let
'''    me copy those into another dto of a different type. In this case the view item
'''    has the same properties, but exports a human readable name instead of the id of the
'''    record being referenced.
''' </summary>
Public Class DTOHelper

    ''' <summary>
    ''' With IgnoreCase, "id" and "Id" find the same property. If a type has two public properties
    ''' whose names differ only by case, GetProperty throws AmbiguousMatchException.
    ''' </summary>
    Private Const BindingFlagsForLookup As BindingFlags = BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public

    ''' <summary>
    '''     object <see cref="row"/> whose property <see cref="columnName"/> value is set to <see cref="newValue"/>.
    ''' </summary>
    ''' <typeparam name="T">object who has properties</typeparam>
    ''' <param name="row">object whose property needs to be set</param>
    ''' <param name="columnName">property name</param>
    ''' <param name="newValue">value to be set to the property</param>
    Public Shared Sub SetValue(Of T)(ByVal row As T, ByVal columnName As String, ByVal newValue As Object)
        ' row must not be Nothing. An unknown columnName is ignored silently and nothing is set.
        Dim PropertyInfo As PropertyInfo = row.[GetType]().GetProperty(columnName, BindingFlagsForLookup)

        ' in case property info doesn't exists
        If Not PropertyInfo Is Nothing Then
            ' Convert.ChangeType cannot target Nullable(Of X) directly, so it converts to the
            ' underlying type instead. For example, "42" becomes 42 for an Integer? property.
            If PropertyInfo.PropertyType.IsGenericType AndAlso PropertyInfo.PropertyType.GetGenericTypeDefinition() Is GetType(Nullable(Of )) Then
                If newValue Is Nothing Then
                    ' New Value is null. So set the nothing.
                    PropertyInfo.SetValue(row, Nothing, Nothing)
                Else
                    ' Convert the Non Null Value to Nullable
                    ' and then set it.
                    PropertyInfo.SetValue(row, Convert.ChangeType(newValue, Nullable.GetUnderlyingType(PropertyInfo.PropertyType)), Nothing)
                End If
            Else
                ' Here Nothing into a value-type property throws InvalidCastException, and
                ' unconvertible text such as "abc" into Integer throws FormatException.
                PropertyInfo.SetValue(row, Convert.ChangeType(newValue, PropertyInfo.PropertyType), Nothing)
            End If
        End If
    End Sub


    ''' <summary>
    ''' gets property value from given object
    ''' </summary>
    ''' <typeparam name="T">type of data object</typeparam>
    ''' <param name="row">data object</param>
    ''' <param name="columnName">property name</param>
    ''' <returns>property value</returns>
    Public Shared Function GetValue(Of T)(ByVal row As T, ByVal columnName As String) As Object
        ' The lookup uses the runtime type of row, not T, so properties declared only on a derived
        ' class are found.
        Return DTOHelper.GetValueFromObject(row, columnName)
    End Function

    ''' <summary>
    ''' Returns Nothing both for a missing property and for a property whose value is Nothing. Use
    ''' ContainsProperty to tell these apart.
    ''' </summary>
    Public Shared Function GetValueFromObject(ByVal obj As Object, ByVal columnName As String) As Object
        Dim PropertyInfo As PropertyInfo = obj.[GetType]().GetProperty(columnName, BindingFlagsForLookup)

        ' in case property info doesn't exists
        If Not PropertyInfo Is Nothing Then
            Return PropertyInfo.GetValue(obj, Nothing)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' checks writable property.
    ''' </summary>
    ''' <param name="obj">object to be checked</param>
    ''' <param name="columnName">property name</param>
    Public Shared Function ContainsWriteableProperty(ByVal obj As Object, ByVal columnName As String) As Boolean
        Dim PropertyInfo As PropertyInfo = obj.[GetType]().GetProperty(columnName, BindingFlagsForLookup)

        ' in case property info doesn't exists
        Return Not PropertyInfo Is Nothing AndAlso PropertyInfo.CanWrite
    End Function

    ''' <summary>
    ''' check whether the object conatins given column.
    ''' </summary>
    Public Shared Function ContainsProperty(ByVal obj As Object, ByVal columnName As String) As Boolean
        Dim PropertyInfo As PropertyInfo = obj.[GetType]().GetProperty(columnName, BindingFlagsForLookup)

        ' in case property info doesn't exists
        Return Not PropertyInfo Is Nothing
    End Function

    ''' <summary>
    ''' check whether the type conatins given column.
    ''' </summary>
    Public Shared Function ContainsProperty(Of T)(ByVal columnName As String) As Boolean
        ' Checks the declared type T only. Properties that exist only on a runtime subclass are
        ' not seen.
        Dim PropertyInfo As PropertyInfo = GetType(T).GetProperty(columnName, BindingFlagsForLookup)

        ' in case property info doesn't exists
        Return Not PropertyInfo Is Nothing
    End Function

    ''' <summary>
    ''' returns the names of the properties of a type
    ''' </summary>
    Public Shared Function GetPropertyNames(Of T)() As IEnumerable(Of String)
        ' Default GetProperties returns public static properties as well as instance ones, with
        ' names as declared.
        Return GetType(T).GetProperties().Select(Function(prop) prop.Name).ToList()
    End Function

    Public Shared Function GetDictionaryFromObject(Of T)(ByVal obj As T) As Dictionary(Of String, Object)
        ' Uses GetType(T), not the runtime type. An indexed property makes GetValue throw here.
        Return GetType(T).GetProperties().ToDictionary(Function(p) p.Name, Function(p) p.GetValue(obj, Nothing))
    End Function
End Class
