''' <summary>
''' Text items can be fetched by string key or by index; TextObjectCount is read-write rather than
''' read-only.
''' </summary>
Public Interface ITextItem
    'Draw all these objects on each image (encompasses all pages?)

    Sub AddText(ByVal Item As clsTextItem) 'Adds as a text object
    Sub DeleteText(ByVal RecordKey As String) 'keyed deletes text object
    Sub SaveText()
    Sub RetrieveText()
    Function GetTextKey(ByVal RecordKey As String) As clsTextItem 'Returns Text item which has the specified key
    Function GetTextIndex(ByVal RecordIndex As Integer) As clsTextItem 'Returns text item for the specified index
    Property TextObjectCount() As Integer 'Properties = ala ILegendItem, ITubularItems, etc
End Interface
