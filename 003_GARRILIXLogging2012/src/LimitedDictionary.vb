''' <summary>
''' Threadsicheres Dictionary mit Obergrenze: über der Grenze fallen die ältesten Einträge heraus.
''' Ein wiederholter Schlüssel ersetzt den alten Eintrag, statt eine Ausnahme zu werfen.
''' </summary>
Friend Class LimitedDictionary(Of TKey, TValue)
    Private ReadOnly _limit As Integer
    ''' <summary>
    ''' Maps each key to its node in _order, so a replacement or removal reaches both collections
    ''' without searching. _order runs from oldest to newest.
    ''' </summary>
    Private ReadOnly _items As New Dictionary(Of TKey, LinkedListNode(Of KeyValuePair(Of TKey, TValue)))
    Private ReadOnly _order As New LinkedList(Of KeyValuePair(Of TKey, TValue))

    Public Sub New(ByVal limit As Integer)
        _limit = limit
    End Sub

    Public Sub Add(ByVal key As TKey, ByVal value As TValue)
        ' A single lock on _items guards both collections, so they always stay in step.
        SyncLock _items
            Dim node As LinkedListNode(Of KeyValuePair(Of TKey, TValue)) = Nothing
            ' A repeated key loses its old position and is appended again, so it counts as the
            ' newest entry.
            If _items.TryGetValue(key, node) Then _order.Remove(node)
            _items(key) = _order.AddLast(New KeyValuePair(Of TKey, TValue)(key, value))
            ' Evicts from the oldest end: with limit 2, adding a, b and c drops a. A limit of 0 or
            ' less leaves the dictionary empty after every Add.
            While _items.Count > _limit
                _items.Remove(_order.First.Value.Key)
                _order.RemoveFirst()
            End While
        End SyncLock
    End Sub

    Public Function TryRemove(ByVal key As TKey, ByRef value As TValue) As Boolean
        SyncLock _items
            Dim node As LinkedListNode(Of KeyValuePair(Of TKey, TValue)) = Nothing
            If Not _items.TryGetValue(key, node) Then Return False
            value = node.Value.Value
            _items.Remove(key)
            _order.Remove(node)
            Return True
        End SyncLock
    End Function
End Class
