''' <summary>
''' Holds arrows in list order. RenderArrows picks the arrows that touch the visible depth range and
''' hands each one to IGraphicsObject.DrawArrow. ArrowsInDepthRange first clears every arrow's
''' region, so an arrow outside the range has no region and ArrowAtMouse skips it. ArrowAtMouse
''' returns the first arrow in list order whose region holds the point.
''' </summary>
<Serializable()> Public Class clsArrowObject
    Private m_ArrowItems As New ArrayList(20)

    Public Sub AddArrow(ByRef arg As clsArrowItem)
        m_ArrowItems.Add(arg)
    End Sub

    Public Sub ClearArrows()
        m_ArrowItems.Clear()
    End Sub

    Public Sub RemoveArrow(ByRef arg As clsArrowItem)
        m_ArrowItems.Remove(arg)
    End Sub

    Private Function ArrowsInDepthRange(ByVal StartDepth As Double, ByVal EndDepth As Double) As clsArrowItem()
        Dim cIdx As Integer = 0

        For Each Item As clsArrowItem In m_ArrowItems
            Item.Rgn = Nothing
            ' An arrow matches when either end lies in the range, bounds inclusive, or when it spans the range.
            If Item.StartDepth >= StartDepth And Item.StartDepth <= EndDepth Then
                cIdx += 1
            ElseIf Item.EndDepth >= StartDepth And Item.EndDepth <= EndDepth Then
                cIdx += 1
            ElseIf Math.Min(Item.StartDepth, Item.EndDepth) < StartDepth And Math.Max(Item.StartDepth, Item.EndDepth) > EndDepth Then
                cIdx += 1
            End If
        Next
        ' Both loops apply the same tests, so the count matches the array size. With no match,
        ' Arr(-1) gives an empty array rather than Nothing, and RenderArrows then draws nothing.
        Dim Arr(cIdx - 1) As clsArrowItem
        cIdx = 0

        For Each Item As clsArrowItem In m_ArrowItems
            If Item.StartDepth >= StartDepth And Item.StartDepth <= EndDepth Then
                Arr(cIdx) = Item
                cIdx += 1
            ElseIf Item.EndDepth >= StartDepth And Item.EndDepth <= EndDepth Then
                Arr(cIdx) = Item
                cIdx += 1
            ElseIf Math.Min(Item.StartDepth, Item.EndDepth) < StartDepth And Math.Max(Item.StartDepth, Item.EndDepth) > EndDepth Then
                Arr(cIdx) = Item
                cIdx += 1
            End If
        Next
        Return Arr
    End Function

    Public Function ArrowAtMouse(ByVal gr As Graphics, ByVal x As Double, ByVal y As Double) As clsArrowItem
        Dim cItem As clsArrowItem = Nothing
        Dim CurrFound As Boolean = False
        ' Each candidate region is set as the clip while it is tested, and the caller's clip is
        ' put back before returning.
        Dim AreaClip As Region = gr.Clip

        For Each cItem In m_ArrowItems
            If Not cItem.Rgn Is Nothing Then
                gr.Clip = cItem.Rgn
                ' Mono's libgdiplus loses path regions at inch scale, so the point is tested against the
                ' region a hundred times larger.
                Dim Scaled As Region = cItem.Rgn.Clone
                Scaled.Transform(New Drawing2D.Matrix(100, 0, 0, 100, 0, 0))
                If Scaled.IsVisible(CSng(x * 100), CSng(y * 100)) Then
                    CurrFound = True
                    Exit For
                End If
            End If
        Next
        gr.Clip = AreaClip
        AreaClip.Dispose()
        ' On a hit, Exit For leaves cItem on the matching arrow.
        If CurrFound Then Return cItem
        Return Nothing
    End Function

    Public Sub RenderArrows(ByVal gr As IGraphicsObject, ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal Leftmargin As Double, ByVal StartY As Double, ByVal TrackWidth As Double, ByVal StepSize As Double, ByVal Inc As Double)
        Dim ArrowArray() As clsArrowItem
        ArrowArray = ArrowsInDepthRange(StartDepth, EndDepth)
        If ArrowArray Is Nothing Then Exit Sub
        For Each Item As clsArrowItem In ArrowArray
            gr.DrawArrow(Item, StartDepth, Leftmargin, TrackWidth, StepSize, Inc, StartY)
        Next
    End Sub
End Class
