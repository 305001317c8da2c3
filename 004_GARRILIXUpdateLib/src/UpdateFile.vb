Imports System.Collections.Generic
Imports System.IO

''' <summary>
''' Acts as its own comparer, as in SyncFiles' Except calls, with equality on FullName and Hash
''' together.
''' </summary>
Public Class UpdateFile
    Implements IEquatable(Of UpdateFile)
    Implements IEqualityComparer(Of UpdateFile)
    Implements IComparer(Of UpdateFile)

    Public Property FullName As String
    Public Property Hash As String
    Public ReadOnly Property FileName As String
        Get
            Return Path.GetFileName(FullName)
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return FullName
    End Function

    Public Overloads Function Equals(other As UpdateFile) As Boolean Implements IEquatable(Of UpdateFile).Equals
        Return (FullName & Hash = other.FullName & other.Hash)
    End Function

    Public Overloads Function Equals(x As UpdateFile, y As UpdateFile) As Boolean Implements IEqualityComparer(Of UpdateFile).Equals
        Return ((x.FullName = y.FullName) AndAlso (x.Hash = y.Hash))
    End Function

    Public Overloads Function GetHashCode(obj As UpdateFile) As Integer Implements IEqualityComparer(Of UpdateFile).GetHashCode
        ' Entries with an empty name or hash all hash to 0; equality is still decided by Equals.
        If (String.IsNullOrEmpty(obj.FullName) Or String.IsNullOrEmpty(obj.Hash)) Then Return 0
        Return (obj.Hash & obj.FullName).GetHashCode
    End Function

    Public Function GetUniqueFileKey() As String
        ' The folder is ignored, so identical files with the same name in different folders share
        ' a key.
        Return Path.GetFileName(FullName) & Hash
    End Function

    Public Function Compare(x As UpdateFile, y As UpdateFile) As Integer Implements IComparer(Of UpdateFile).Compare
        ' Orders by FullName using the culture-sensitive String.Compare.
        Return String.Compare(x.FullName, y.FullName)
    End Function
End Class
