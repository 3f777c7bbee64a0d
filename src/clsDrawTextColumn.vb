''' <summary>
''' Draws only the two solid black edges of a text track, from StartY to the canvas Width, with no
''' interior grid; GridColumn reports 0.
''' </summary>
<Serializable()> Public Class clsDrawTextColumn
    Implements IDraw

    Public Sub DrawGrid(ByVal Dest As IGraphicsObject, ByVal StartY As Double, ByVal Track As clsTrackItem) Implements IDraw.DrawGrid
        DrawBorders(Dest, StartY, Dest.Width, Track)
    End Sub

    Public ReadOnly Property GridColumn(ByVal Column As Integer) As Double Implements IDraw.GridColumn
        Get
            Return 0.0#
        End Get
    End Property

    Private Sub DrawBorders(ByVal out As IGraphicsObject, ByVal y As Double, ByVal height As Double, ByVal Track As clsTrackItem)
        Dim scale As Double

        Dim trackleft As Double
        Dim trackwidth As Double

        trackleft = CDbl(Track.Item("Left"))
        trackwidth = CDbl(Track.Item("Width"))
        scale = 0.25 * trackwidth
        out.LineWidth = 1.0#
        out.LineStyle = Drawing2D.DashStyle.Solid
        out.PenColor = Color.Black
        ' The first and third arguments span StartY to the canvas Width; the second and fourth fix
        ' the line at the track's left or right edge.
        out.Line(y, trackleft, height, trackleft)
        out.Line(y, trackleft + trackwidth, height, trackleft + trackwidth)
        out.LineWidth = 1.0#
    End Sub
End Class
