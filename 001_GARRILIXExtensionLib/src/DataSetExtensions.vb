Imports System.Collections.Generic
Imports System.Data
Imports System.IO
Imports System.IO.Compression
Imports System.Linq
Imports System.Reflection
Imports System.Text

Public Module DataSetExtensions
    ''' <summary>
    ''' Builds one table per runtime type name, so a sequence that mixes derived types yields
    ''' several tables, and an empty sequence yields a DataSet with no tables.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> _
    Public Function EntityToDataSet(Of TEntity)(entities As IEnumerable(Of TEntity)) As DataSet
        Dim ds = New DataSet

        For Each entity In entities
            Dim pInfo As PropertyInfo() = entity.[GetType]().GetProperties()

            Dim properties = pInfo.Where(Function(a) a.CanRead).ToArray()

            Dim tableName = entity.[GetType]().Name

            ' Columns are defined only when the table is first created, from the first entity of
            ' that type, and later entities of that type reuse them.
            If Not ds.Tables.Contains(tableName) Then
                ds.Tables.Add(tableName)
                For Each p In properties
                    If Not ds.Tables(tableName).Columns.Contains(p.Name) Then

                        ' A DataColumn cannot take a Nullable type, so a Nullable(Of Integer)
                        ' property becomes an Integer column that accepts DBNull.
                        If Nullable.GetUnderlyingType(p.PropertyType) IsNot Nothing Then
                            ds.Tables(tableName).Columns.Add(p.Name, p.PropertyType.GetGenericArguments().First())
                            ds.Tables(tableName).Columns(p.Name).AllowDBNull = True
                        Else
                            ds.Tables(tableName).Columns.Add(p.Name, p.PropertyType)
                        End If
                    End If
                Next
            End If

            Dim ditm = ds.Tables(tableName).NewRow()
            For Each p In properties
                Dim value = p.GetValue(entity, Nothing)

                If value Is Nothing Then
                    ditm(p.Name) = DBNull.Value
                Else
                    ditm(p.Name) = value
                End If
            Next
            ds.Tables(tableName).Rows.Add(ditm)
        Next

        Return ds
    End Function

    ''' <summary>
    ''' Joins each table's constraint report, each under a header line with the table name.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> _
    Public Function GetConstraintException(ds As DataSet) As String
        Dim builder As StringBuilder = New StringBuilder()

        For Each table As DataTable In ds.Tables
            builder.AppendLine($"{table.TableName}:")
            builder.Append(table.GetConstraintException())
        Next

        Return builder.ToString()


    End Function

    ''' <summary>
    ''' A table Orders with one faulty row gives "1 constraint errors in DataTable: Orders", then
    ''' the row error, then one tab-indented "column: error" line for each column in error.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> _
    Public Function GetConstraintException(dt As DataTable) As String
        Dim results As DataRow() = dt.GetErrors()
        Dim builder As StringBuilder = New StringBuilder()
        builder.AppendLine(results.Length & " constraint errors in DataTable: " & dt.TableName)

        For Each dr As DataRow In results
            builder.AppendLine(dr.RowError)
            Dim columnsInError = dr.GetColumnsInError()

            For Each column As DataColumn In columnsInError
                builder.Append(ControlChars.Tab)
                builder.Append(column.ColumnName)
                builder.Append(": ")
                builder.Append(dr.GetColumnError(column))
                builder.Append(Environment.NewLine)
            Next
        Next

        Return builder.ToString()
    End Function

    ''' <summary>
    ''' Komprimiert ein DataSet und liefert das Ergebnis mittels GZip als Byte-Array zurück
    ''' </summary>
    ''' <param name="ds">Das zu komprimierende DataSet</param>
    ''' <returns>Das komprimierte Byte-Array</returns>
    <Runtime.CompilerServices.Extension()> _
    Public Function CompressToArray(ds As DataSet) As Byte()
        Dim comp As New MemoryStream()

        ' leaveOpen is True so comp stays usable after the GZipStream is disposed; disposing
        ' writes the GZip trailer, so ToArray must come after the Using block.
        Using compressor As New GZipStream(comp, CompressionMode.Compress, True)
            ' DiffGram keeps row states and original values but carries no schema, so the DataSet
            ' that reads it needs matching tables already.
            ds.WriteXml(compressor, XmlWriteMode.DiffGram)
            compressor.Flush()
        End Using

        Return comp.ToArray()
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Sub LoadCompressedArray(ds As DataSet, data As Byte())
        ' Null or empty input leaves ds unchanged.
        If data Is Nothing OrElse data.Length = 0 Then
            Exit Sub
        End If

        Dim result As New MemoryStream()
        Using frm As New MemoryStream(data)
            Using unzip As New GZipStream(frm, CompressionMode.Decompress)
                unzip.CopyTo(result)
            End Using
        End Using
        result.Flush()

        ' CopyTo leaves the position at the end, so without this rewind ReadXml would find no
        ' data.
        result.Seek(0, SeekOrigin.Begin)

        ds.ReadXml(result, XmlReadMode.DiffGram)
    End Sub

    ''' <summary>
    ''' Adds one row whose IdentifierName column, which must exist, gets IdentifierID, with the
    ''' other columns taken from same-named properties of the declared type T.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> _
    Public Sub FillDataTableWithIdentifier(Of T, TX As DataTable)(dt As TX, daten As T, IdentifierName As String, IdentifierID As Integer)
        Dim dataRow As DataRow = dt.NewRow()
        ' This is set before the loop, so a property of T with the same name overwrites it: with
        ' IdentifierName "Id", IdentifierID 5 and daten.Id = 9, the row holds 9.
        dataRow(IdentifierName) = IdentifierID

        Dim properties As PropertyInfo() = GetType(T).GetProperties()
        For Each info As PropertyInfo In properties
            If Not dataRow.Table.Columns.Contains(info.Name) Then
                Continue For
            End If

            Dim val = info.GetValue(daten, Nothing)

            If val Is Nothing Then
                dataRow(info.Name) = DBNull.Value
            Else
                dataRow(info.Name) = val
            End If
        Next

        dt.Rows.Add(dataRow)
    End Sub
End Module
