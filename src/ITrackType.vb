''' <summary>
''' Four read-write Double properties: Left, Right, Width and UnitWidth.
''' </summary>
Public Interface ITrackType
    Property Left() As Double
    Property Right() As Double
    Property Width() As Double
    Property UnitWidth() As Double
End Interface
