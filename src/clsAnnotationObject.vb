''' <summary>
''' Keeps annotation items in a SortedList under their Key strings, so AllItems lists them in
''' start-depth order. Add checks for a repeated key first and then for overlap with any existing
''' item, and throws in either case. RetrieveByDepth tests its cached m_LastItem first. Remove
''' clears that cache so a removed item is not served from it.
''' </summary>
<Serializable()> Public Class clsAnnotationObject
    Private m_AnnotationItems As New SortedList

    Public Sub Add(ByVal arg As clsAnnotationItem)
        If Not m_AnnotationItems.ContainsKey(arg.Key) Then
            If ValidItem(arg) Then
                m_AnnotationItems.Add(arg.Key, arg)
            Else
                Throw New Exception("Overlapping Annotations error.")
            End If
        Else
            Throw New Exception("Duplicate starting depth error.")
        End If
    End Sub

    ''' <summary>
    ''' Matches by Key alone, so it removes any item with the same rounded start depth, even when
    ''' that item is a different object.
    ''' </summary>
    Public Sub Remove(ByRef arg As clsAnnotationItem)
        If m_AnnotationItems.ContainsKey(arg.Key) Then
            m_AnnotationItems.Remove(arg.Key)
            m_LastItem = Nothing
        End If
    End Sub

    Public ReadOnly Property AllItems() As SortedList
        Get
            Return m_AnnotationItems
        End Get
    End Property

    Private m_LastItem As clsAnnotationItem

    Public Function RetrieveByDepth(ByVal LookUpDepth As Double) As clsAnnotationItem
        If m_AnnotationItems.Count = 0 Then Return Nothing
        If Not m_LastItem Is Nothing Then
            If InDepth(m_LastItem, LookUpDepth) Then Return m_LastItem
        End If
        Dim enumerator As IDictionaryEnumerator = m_AnnotationItems.GetEnumerator
        Dim entry As DictionaryEntry
        ' Each visited item becomes m_LastItem, so after a miss the cache holds the last item in
        ' the list. Both bounds are inclusive, so where two items touch, the cached one wins, and
        ' otherwise the earlier one does.
        While enumerator.MoveNext
            entry = CType(enumerator.Current, DictionaryEntry)
            m_LastItem = CType(entry.Value, clsAnnotationItem)
            If InDepth(m_LastItem, LookUpDepth) Then Return m_LastItem
        End While
        Return Nothing
    End Function

    Private Function InDepth(ByVal Arg As clsAnnotationItem, ByVal LookupDepth As Double) As Boolean
        Dim v As Double = LookupDepth
        If v >= Arg.StartDepth And v <= Arg.EndDepth Then Return True
        Return False
    End Function

    Private Function ValidItem(ByVal Arg As clsAnnotationItem) As Boolean
        Dim enumerator As IDictionaryEnumerator = m_AnnotationItems.GetEnumerator
        Dim entry As DictionaryEntry
        Dim t As clsAnnotationItem
        While enumerator.MoveNext
            entry = CType(enumerator.Current, DictionaryEntry)
            t = CType(entry.Value, clsAnnotationItem)
            If t.Intersects(Arg) Then Return False
        End While
        Return True
    End Function
End Class
