''' <summary>
''' String values stored and fetched by string key, with remove and clear.
''' </summary>
Public Interface IControlLookUp
    Sub Add(ByVal key As String, ByVal Value As String)
    Sub Clear()
    Sub Remove(ByVal key As String)
    Function Item(ByVal key As String) As String
End Interface
