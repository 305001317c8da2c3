Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Linq
Public Module ListExtensions
    ''' <summary>
    ''' The index advances only when an item is kept, so the item that shifts into slot i after
    ''' RemoveAt is tested too.
    ''' </summary>
    <Extension()>
    Public Sub Delete(Of T)(ByVal list As IList(Of T), shouldRemove As Func(Of T, Boolean))
        Dim i = 0
        Do While i < list.Count
            If shouldRemove(list(i)) Then
                list.RemoveAt(i)
            Else
                i += 1
            End If
        Loop
    End Sub

    ''' <summary>
    '''   Measure of last resort to unify a list without tracking multiple contexts.
    '''   If TList has a single key field of type string it can be easily merged using this method.
    ''' </summary>
    ''' <remarks>
    '''   This still does a rather brute force delete/insert rather than try to compare to values.
    '''   This is even simpler in that it does not check to see if one list exists in the another database
    '''   prior to performing inserts/updates or deletes.
    ''' Presuming the lists are backed by any database table it is expected that the table
    '''  should already have a context that is being monitored and appropriate deletes and inserts should
    '''  be made in as a single transaction.
    ''' </remarks>
    <Extension()>
    Public Sub MergeTypedList(Of T As New)(list As IList(Of T), listToMerge As IEnumerable(Of T))
        'presume an empty list to be merged rather than a null
        listToMerge = If(listToMerge, New List(Of T)())
        ' Matching items are updated in place, new keys are appended as clones, and destination
        ' items whose key never appears are removed. With no Key property, every original item is
        ' removed and the list ends up holding clones of listToMerge.
        Dim keyProperty = GetListKeyProperty(Of T)()
        ' The lookup is built before any appends, so clones added below are never deleted by the
        ' final loop. A duplicate or Nothing key in the destination makes Add throw.
        Dim keyToItem = MakeLookupDictionary(list, keyProperty)

        For Each listItem As T In listToMerge
            Dim target As T = Nothing
            If keyProperty Is Nothing Then
                'handle some lists that have no primary key.
                AddToTypedList(listItem, list)
            Else
                'does this key exist in the destination list
                Dim keyValue = GetListKeyValue(keyProperty, listItem)
                ' A merge item whose key value is Nothing makes TryGetValue throw
                ' ArgumentNullException. A key repeated in listToMerge misses on its second
                ' occurrence, because the first removed it, and is appended as a new item.
                Dim itemFound As Boolean = keyToItem.TryGetValue(keyValue, target)
                If itemFound Then
                    ' Properties are copied onto the existing object, so its reference stays the
                    ' same.
                    CopyListItemProperties(listItem, target)
                    'remove item to determine if a few items in the destination list can be removed
                    keyToItem.Remove(keyValue)
                Else
                    'does not exist
                    AddToTypedList(listItem, list)
                End If
            End If
        Next
        'Presume that anything not found in the merging list os to be deleted.
        For Each itemToBeRemoved As T In keyToItem.Values
            list.Remove(itemToBeRemoved)
        Next
    End Sub

    ''' <summary>
    ''' Converts an IList to a datatable.
    ''' </summary>
    ''' <typeparam name="T">the type of object in the list</typeparam>
    ''' <param name="list">the list to be converted</param>
    ''' <param name="tableName">the name of the table to insert</param>
    ''' <returns>A datatable representing the list</returns>
    <Extension()>
    Public Function AsDataTable(Of T)(list As IList(Of T), tableName As [String]) As DataTable
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetType(T))

        Dim table As DataTable = New DataTable(tableName)
        For Each prop As PropertyDescriptor In props
            ' DataColumn cannot hold Nullable(Of X), so the underlying type is used and Nothing
            ' values are stored as DBNull.
            table.Columns.Add(prop.Name, If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType))
        Next

        For Each item As T In list
            Dim row As DataRow = table.NewRow()
            For Each prop As PropertyDescriptor In props
                row(prop.Name) = If(prop.GetValue(item), DBNull.Value)
                ' Only String values are cut, to the property's StringLength MaximumLength. Other
                ' types pass through unchanged.
                Dim sl As StringLengthAttribute = GetType(T).GetProperty(prop.Name).GetCustomAttributes(GetType(StringLengthAttribute), False).Cast(Of StringLengthAttribute)().SingleOrDefault()
                If sl IsNot Nothing AndAlso TypeOf row(prop.Name) Is String Then
                    row(prop.Name) = StringExtensions.Substring2(row(prop.Name).ToString, sl.MaximumLength)
                End If
            Next

            table.Rows.Add(row)
        Next

        Return table
    End Function

    ''' <summary>
    ''' Only the first property marked Key is used, so a composite key is reduced to one field.
    ''' </summary>
    Private Function GetListKeyProperty(Of T)() As PropertyInfo
        Dim listType As Type = GetType(T)
        Dim props = listType.GetProperties()
        For Each propertyInfo In props
            'activate by convention - most tables have one and only one Key
            If propertyInfo.GetCustomAttributes(GetType(KeyAttribute), False).Count() > 0 Then
                Return propertyInfo
            End If
        Next
        Return Nothing
    End Function

    Private Function MakeLookupDictionary(Of T)(list As IEnumerable(Of T), keyProperty As PropertyInfo) As Dictionary(Of String, T)
        Dim result = New Dictionary(Of String, T)()
        For Each listItem As T In list
            Dim keyValue As String
            If keyProperty IsNot Nothing Then
                keyValue = GetListKeyValue(keyProperty, listItem)
            Else
                ' Without a key the running index serves as the key, so every destination item
                ' still enters the lookup.
                keyValue = result.Count.ToString()
            End If
            result.Add(keyValue, listItem)
        Next
        Return result
    End Function


    ''' <summary>
    ''' Keys are compared as ToString text, so an Integer 1 and a String "1" match.
    ''' </summary>
    Private Function GetListKeyValue(Of T)(keyProperty As PropertyInfo, o As T) As String
        keyProperty.ThrowIfNull("keyProperty")
        Dim value As Object = keyProperty.GetValue(o, Nothing)
        If value IsNot Nothing Then
            Return value.ToString()
        Else
            Return Nothing
        End If
    End Function


    Private Sub AddToTypedList(Of T As New)(thingToAdd As T, destination As IList(Of T))
        Dim clone As T = GetListItemClone(thingToAdd)
        destination.Add(clone)
    End Sub


    ''' <summary>
    ''' The copy is shallow: reference-typed properties point to the same objects as the source.
    ''' </summary>
    Private Function GetListItemClone(Of T As New)(o As T) As T
        Dim result As T = Activator.CreateInstance(Of T)()
        CopyListItemProperties(o, result)
        Return result
    End Function


    ''' <summary>
    ''' Only properties that are both readable and writable are copied, taken from the declared type
    ''' T.
    ''' </summary>
    Private Sub CopyListItemProperties(Of T)(source As T, target As T)
        For Each propertyInfo As PropertyInfo In GetType(T).GetProperties()
            If propertyInfo.CanRead AndAlso propertyInfo.CanWrite Then
                propertyInfo.SetValue(target, propertyInfo.GetValue(source, Nothing), Nothing)
            End If
        Next
    End Sub

End Module
