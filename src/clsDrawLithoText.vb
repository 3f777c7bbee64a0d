' Draws the lithology text track's grid as just two solid black lines at its left and right edges,
' running from StartY to the track's "Height" item. DrawGrid records the left edge, and GridColumn
' returns that value for any column number, or 0 before the first draw.
Imports System.Drawing.Drawing2D
<Serializable()> Public Class clsDrawLithoText
    Implements IDraw

    Private m_Col As Double

    Public Sub DrawGrid(ByVal Dest As IGraphicsObject, ByVal StartY As Double, ByVal Track As clsTrackItem) Implements IDraw.DrawGrid
        Dest.PenColor = Color.Black
        Dest.LineStyle = DashStyle.Solid
        Dest.LineWidth = 1
        DrawLithoText(Dest, StartY, Track)
    End Sub

    Private Sub DrawLithoText(ByVal objgraphics As IGraphicsObject, ByVal y As Double, ByVal Track As clsTrackItem)
        Dim left As Double = Track.Item("Left")
        Dim w As Double = Track.Item("Width")
        Dim maxbottom As Double = Track.Item("Height")
        Dim right As Double = left + w

        m_Col = left
        objgraphics.Line(y, left, maxbottom, left)
        objgraphics.Line(y, left + w, maxbottom, left + w)
    End Sub

    Public ReadOnly Property GridColumn(ByVal Column As Integer) As Double Implements IDraw.GridColumn
        Get
            Return m_Col
        End Get
    End Property
End Class
