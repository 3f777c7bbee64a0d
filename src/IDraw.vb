''' <summary>
''' Single drawing contract; callers supply the surface, the start offset and the track.
''' </summary>
Public Interface IDraw
    Sub DrawGrid(ByVal Dest As IGraphicsObject, ByVal StartY As Double, ByVal Track As clsTrackItem) ' Draws Aggregate in Passed Grid System
    ReadOnly Property GridColumn(ByVal Column As Integer) As Double

End Interface
