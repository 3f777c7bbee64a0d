' Keeps clsBitmapItem objects in a hashtable under integer keys. AddImage assigns each key and
' writes it back into the item, so RemoveImage can find the item again by the Key it carries.
' ImageItems returns the items whose Depth falls in a given range.
Option Strict Off
Option Explicit On 

<Serializable()> Public Class clsBitmapObject
    Dim m_ImageItems As Hashtable
    ''' <summary>
    ''' Last key handed out. ClearBitmaps leaves it alone, so keys keep rising after a clear and are
    ''' not reused.
    ''' </summary>
    Dim m_Key As Integer
    Public Sub New()
        m_ImageItems = New Hashtable(50)
    End Sub

    Public Sub ClearBitmaps()
        m_ImageItems.Clear()
    End Sub
    Public Sub AddImage(ByVal ImageData As clsBitmapItem)
        m_Key = m_Key + 1
        ImageData.Key = m_Key
        m_ImageItems.Add(m_Key, ImageData)
    End Sub

    Public Sub RemoveImage(ByVal ImageData As clsBitmapItem)
        Dim ImageKey As Integer
        ImageKey = ImageData.Key
        m_ImageItems.Remove(ImageKey)
    End Sub
    ''' <summary>
    ''' Counts the matches first so the array can be sized exactly, then fills it. Both bounds are
    ''' inclusive, and a range with FromDepth above ToDepth matches nothing. The result follows
    ''' hashtable order, not depth order.
    ''' </summary>
    Public Function ImageItems(ByVal FromDepth As Double, ByVal ToDepth As Double) As clsBitmapItem()
        Dim item As DictionaryEntry
        Dim id As Integer
        Dim ItemsFound As Integer
        Dim Depth As Double
        Dim ReturnArray() As clsBitmapItem

        ItemsFound = 0
        For Each item In m_ImageItems
            If TypeOf item.Value Is clsBitmapItem Then
                Depth = CType(item.Value, clsBitmapItem).Depth
                Select Case Depth
                    Case FromDepth To ToDepth
                        ItemsFound = ItemsFound + 1
                End Select
            End If
        Next
        ' No match gives Nothing rather than an empty array, so callers must test for it.
        If ItemsFound = 0 Then Return Nothing

        ReDim ReturnArray(ItemsFound - 1)
        id = 0
        For Each item In m_ImageItems
            If TypeOf item.Value Is clsBitmapItem Then
                Depth = CType(item.Value, clsBitmapItem).Depth
                Select Case Depth
                    Case FromDepth To ToDepth
                        ReturnArray(id) = item.Value
                        id = id + 1
                End Select
            End If
        Next
        Return ReturnArray
    End Function
End Class
