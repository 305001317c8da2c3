Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection

''' <summary>
''' Erlaubt das Abfragen eigener Attribute (RegEx, Min/Max Values etc.)
''' </summary>
''' <remarks></remarks>
Public Class DataAnnotations
    Private _key As Boolean

    Public ReadOnly Property Key() As Boolean
        Get
            Return _key
        End Get
    End Property

    ''' <summary>
    ''' Stays False unless an EditableAttribute is present, in which case it takes that attribute's
    ''' AllowEdit.
    ''' </summary>
    Private _editable As Boolean
    Public ReadOnly Property Editable() As Boolean
        Get
            Return _editable
        End Get
    End Property

    Private _nullable As Boolean
    Public ReadOnly Property Nullable() As Boolean
        Get
            Return _nullable
        End Get
    End Property

    ''' <summary>
    ''' Nothing when the property has no StringLengthAttribute, otherwise its MaximumLength.
    ''' </summary>
    Private _stringLength As Integer?
    Public ReadOnly Property StringLength() As Integer?
        Get
            Return _stringLength
        End Get
    End Property

    Private _visible As Boolean = True
    ''' <summary>
    ''' Sichtbarkeit von Eigenschaften, die vom Eigenschaftenfenster komplett
    ''' verborgen werden sollen. Dies wird mit dem Attribut <see cref="NoDisplayAttribute"/> markiert.
    ''' </summary>
    Public ReadOnly Property Visible As Boolean
        Get
            Return _visible
        End Get
    End Property

    ''' <summary>
    ''' Private, so instances come only from the shared factory methods below, which set the fields.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Reads the property's type and its attributes, inherited ones included, into a new instance;
    ''' the order of the attributes does not matter because each attribute type sets only its own
    ''' field.
    ''' </summary>
    Public Shared Function FromPropertyInfo(info As PropertyInfo) As DataAnnotations
        info.ThrowIfNull("info")

        Dim underlyingType = System.Nullable.GetUnderlyingType(info.PropertyType)
        Dim isNullable = underlyingType IsNot Nothing

        Dim result As New DataAnnotations()

        ' For example, Integer gives False, Integer? gives True through its underlying type, and
        ' String gives True as a reference type; a RequiredAttribute in the loop then forces
        ' False.
        result._nullable = isNullable Or Not info.PropertyType.IsValueType

        Dim itms = info.GetCustomAttributes(True)
        For Each itm As Object In itms
            If TypeOf (itm) Is KeyAttribute Then
                result._key = True
                Continue For
            End If

            If TypeOf (itm) Is EditableAttribute Then
                result._editable = DirectCast(itm, EditableAttribute).AllowEdit
                Continue For
            End If

            If TypeOf (itm) Is RequiredAttribute Then
                result._nullable = False
                Continue For
            End If

            If TypeOf (itm) Is StringLengthAttribute Then
                result._stringLength = New Integer?(DirectCast(itm, StringLengthAttribute).MaximumLength)
                Continue For
            End If

            If TypeOf (itm) Is NoDisplayAttribute Then
                result._visible = False
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Looks the property up on the runtime type of obj, so a property declared only on a subclass
    ''' is still found; GetProperty matches the name case-sensitively among public members and
    ''' throws AmbiguousMatchException if more than one matches.
    ''' </summary>
    Public Shared Function FromObject(propertyName As String, obj As Object) As DataAnnotations
        propertyName.ThrowIfEmpty("propertyName")

        Dim info As PropertyInfo = obj.[GetType]().GetProperty(propertyName)
        If info Is Nothing Then
            Throw New ArgumentException("Ungültiger Property Name", "propertyName")
        End If

        Return FromPropertyInfo(info)
    End Function

    ''' <summary>
    ''' Does the same lookup against the compile-time type T, so no instance is needed.
    ''' </summary>
    Public Shared Function FromType(Of T)(propertyName As String) As DataAnnotations
        propertyName.ThrowIfEmpty("propertyName")

        Dim info As PropertyInfo = GetType(T).GetProperty(propertyName)
        If info Is Nothing Then
            Throw New ArgumentException("Ungültiger Property Name", "propertyName")
        End If

        Return FromPropertyInfo(info)
    End Function
End Class
