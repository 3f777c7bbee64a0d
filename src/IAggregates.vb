''' <summary>
''' Keyed object collection: add by string key, remove by string or integer key, count, clear.
''' </summary>
Public Interface IAggregates
    Sub Add(ByVal key As String, ByVal value As Object)
    Sub Remove(ByVal key As String)
    Sub Remove(ByVal key As Integer)
    ReadOnly Property Count() As Integer
    Sub Clear()
End Interface
