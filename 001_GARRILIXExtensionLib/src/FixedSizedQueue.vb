Imports System.Collections.Concurrent

Public Class FixedSizedQueue(Of T)
    Inherits ConcurrentQueue(Of T)

    Private _maxSize As Integer

    Public Property Size() As Integer
        Get
            Return _maxSize
        End Get
        Private Set(value As Integer)
            _maxSize = value
        End Set
    End Property

    Public Sub New(size As Integer)
        'This does not respect another module enqueing elements in the possibly large amount of time beween get and dequeue.
        _maxSize = size
    End Sub

    ''' <summary>
    ''' This shadows rather than overrides the base method, so calls through a ConcurrentQueue
    ''' reference skip trimming. Count can briefly exceed Size, because trimming runs after the add,
    ''' outside the lock.
    ''' </summary>
    Public Sub Enqueue(obj As T)
        MyBase.Enqueue(obj)

        SyncLock Me
            While Count > _maxSize
                Dim outObj As T
                If Not MyBase.TryDequeue(outObj) Then
                    Exit While
                End If
            End While
        End SyncLock
    End Sub
End Class
