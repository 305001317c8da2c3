Imports System.Collections.Generic
Imports System.Data
Imports System.Reflection

Public Class CollectionExtensions
    ''' <summary>
    ''' Appends one row per item of collection to the table named dataTableName, which must already
    ''' exist in ds with its columns defined.
    ''' </summary>
    Public Shared Sub ToDataSet(Of T, X As DataSet)(collection As IEnumerable(Of T), ByRef ds As X, dataTableName As String)
        If collection Is Nothing Then
            Throw New ArgumentNullException("collection")
        End If
        If String.IsNullOrEmpty(dataTableName) Then
            Throw New ArgumentNullException("dataTableName")
        End If

        FillDataTable(dataTableName, ds.Tables(dataTableName), collection)
    End Sub

    Private Shared Sub FillDataTable(Of T, X As DataTable)(tableName As String, ByRef dt As X, collection As IEnumerable(Of T))
        ' Properties come from the declared type T, so properties that exist only on a derived
        ' runtime type of an item are not copied.
        Dim properties As PropertyInfo() = GetType(T).GetProperties()
        Dim enumer = collection.GetEnumerator()

        While enumer.MoveNext()
            dt.Rows.Add(FillDataRow(dt.NewRow(), enumer.Current, properties))
        End While
    End Sub

    Private Shared Function FillDataRow(Of T)(dataRow As DataRow, item As T, properties As PropertyInfo()) As DataRow
        For Each info As PropertyInfo In properties
            ' A property with no column of the same name is skipped, and
            ' DataColumnCollection.Contains matches names without regard to case.
            If Not dataRow.Table.Columns.Contains(info.Name) Then
                Continue For
            End If

            Dim val As Object

            ' A getter that throws, or an indexed property that needs arguments, yields DBNull for
            ' that column instead of stopping the whole fill.
            Try
                val = info.GetValue(item, Nothing)
            Catch
                val = DBNull.Value
            End Try

            If val Is Nothing OrElse val Is DBNull.Value Then
                dataRow(info.Name) = DBNull.Value
            Else
                dataRow(info.Name) = val
            End If
        Next

        Return dataRow
    End Function
End Class
