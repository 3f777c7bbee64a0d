''' <summary>
''' Draws four solid lines along the full canvas Width, at a track's left edge, its one-third point,
''' its two-thirds point and its right edge; GridColumn reports 0 for every column.
''' </summary>
<Serializable()> Public Class clsDrawRNDSRTSNDR
    Implements IDraw


    Public Sub DrawGrid(ByVal Dest As IGraphicsObject, ByVal StartY As Double, ByVal Track As clsTrackItem) Implements IDraw.DrawGrid
        Dest.PenColor = Color.Black
        Dest.LineWidth = 1.0#
        Dest.LineStyle = Drawing2D.DashStyle.Solid
        DrawGridRoundingSortingSneider(Dest, StartY, Track)
    End Sub

    Public ReadOnly Property GridColumn(ByVal Column As Integer) As Double Implements IDraw.GridColumn
        Get
            Return 0.0#
        End Get
    End Property

    Private Sub DrawGridRoundingSortingSneider(ByVal objgraphics As IGraphicsObject, ByVal StartY As Double, ByVal Track As clsTrackItem)
        Dim dblTargetLine As Double
        Dim dblScaleNew As Double
        Dim dblTrackLeft As Double
        Dim dblTrackWidth As Double
        Dim dblTrackHeight As Double

        dblTrackLeft = CDbl(Track.Item("Left"))
        dblTrackWidth = CDbl(Track.Item("Width"))
        dblTrackHeight = objgraphics.Width
        dblScaleNew = dblTrackWidth / 3.0#
        ' The loop runs 0 to 3 inclusive, so Left 10 and Width 30 give lines at 10, 20, 30 and 40.
        For dblTargetLine = 0.0# To 3.0#
            objgraphics.Line(0.0#, dblTrackLeft + dblTargetLine * dblScaleNew, dblTrackHeight, dblTrackLeft + dblTargetLine * dblScaleNew)
        Next dblTargetLine
    End Sub
End Class
