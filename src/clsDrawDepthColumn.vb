' Draws the depth column grid as three solid black vertical lines: at the track's left edge, a
' quarter of its width in, and at its right edge. Each line runs from StartY to the surface's
' Width, which is passed as the end coordinate rather than as a length. GridColumn reports 0 for
' every column.
Imports System.Drawing.Drawing2D
<Serializable()> Public Class clsDrawDepthColumn
    Implements IDraw

    Public Sub DrawGrid(ByVal Dest As IGraphicsObject, _
                        ByVal StartY As Double, ByVal Track As clsTrackItem) _
        Implements IDraw.DrawGrid
        DrawBorders(Dest, StartY, Dest.Width, Track)
    End Sub

    Public ReadOnly Property GridColumn(ByVal Column As Integer) As Double Implements IDraw.GridColumn
        Get
            Return 0
        End Get
    End Property

    Private Sub DrawBorders(ByVal out As IGraphicsObject, ByVal y As Double, _
                            ByVal height As Double, ByVal Track As clsTrackItem)
        Dim left As Double = Track.Item("Left")
        Dim w As Double = Track.Item("Width")
        Dim middle As Double = 0.25 * w
        Dim right As Double = left + w
        Dim bottom As Double = y + height

        out.LineWidth = 1
        out.LineStyle = DashStyle.Solid
        out.PenColor = Color.Black
        out.Line(y, left, height, left)
        out.Line(y, left + middle, height, left + middle)
        out.Line(y, right, height, right)
        out.LineWidth = 1
    End Sub
End Class
