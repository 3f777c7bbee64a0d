' Draws a logarithmic track grid in three passes. The width is cut into cycles of UnitWidth, each
' with ten log-spaced vertical lines; then come cross lines every UnitHeight, then the edge
' borders. The vertical and cross lines end at the surface's Width, while the borders end at the
' track's "Height" item. GridColumn returns the left edge recorded in m_col for every column.
Imports System.Drawing.Drawing2D
<Serializable()> Public Class clsDrawLog
    Implements IDraw
    Private m_col As Double

    Public Sub DrawGrid(ByVal Dest As IGraphicsObject, ByVal StartY As Double, ByVal Track As clsTrackItem) Implements IDraw.DrawGrid
        Dim maxright As Double = Dest.Width

        DrawLog(Dest, StartY, maxright, Track)
    End Sub

    Private Sub DrawLog(ByVal out As IGraphicsObject, ByVal StartY As Double, _
                        ByVal Height As Double, ByVal Track As clsTrackItem)
        Dim left As Double = Track.Item("Left")
        Dim w As Double = Track.Item("Width")
        Dim inc As Double = Track.Item("UnitWidth")
        Dim right As Double

        m_col = left
        out.PenColor = Color.Black
        ' now draw the log grid
        For x As Double = left To left + w - inc + 0.02 Step inc
            DrawLogCycle(out, x, StartY, Height, Track, w)
        Next
        DepthLines(out, Track, StartY, Height)
        out.PenColor = Color.Black
        DrawBorders(out, StartY, Track)
    End Sub

    Private Sub DrawLogCycle(ByVal out As IGraphicsObject, ByVal x As Double, _
                             ByVal y As Double, ByVal Height As Double, _
                             ByVal Track As clsTrackItem, ByVal Width As Double)
        Dim right As Double
        Dim inc As Double = Track.Item("UnitWidth")

        For i As Double = 1 To 10
            ' Positions run from right to left: with inc 1, i = 1 lies at x + 1, i = 2 at about x
            ' + 0.699, i = 5 at x + 0.301, and i = 10 at x. Only the two decade ends are solid
            ' black.
            right = x + inc - Math.Log(i) / Math.Log(10.0) * inc
            If i = 1 Or i = 10 Then
                out.LineWidth = 1
                out.LineStyle = DashStyle.Solid
                out.PenColor = Color.Black
            Else
                out.LineWidth = 1
                out.LineStyle = DashStyle.Dash
                out.PenColor = GRID_COLOR
            End If
            out.Line(y, right, Height + 0.1, right)
        Next i
    End Sub

    Private Sub DrawBorders(ByVal out As IGraphicsObject, ByVal y As Double, ByVal Track As clsTrackItem)
        Dim left As Double = Track.Item("Left")
        Dim w As Double = Track.Item("Width")
        Dim height As Double = Track.Item("Height")
        Dim right As Double = left + w

        out.LineStyle = DashStyle.Solid
        out.PenColor = Color.Black
        out.Line(y, left, height, left)
        out.Line(y, left + w, height, left + w)
        out.LineWidth = 1
    End Sub

    Private Sub DepthLines(ByVal objgraphics As IGraphicsObject, ByVal Track As clsTrackItem, _
                           ByVal y As Double, ByVal height As Double)
        Dim inc As Double = Track.Item("UnitHeight")
        Dim left As Double = Track.Item("Left")
        Dim width As Double = Track.Item("Width")
        Dim x As Double = y

        objgraphics.PenColor = Color.Black
        ' Every cross line is drawn here, with each fifth one solid and no thinning for a small
        ' UnitHeight; the loop stops after 5001 lines or when x passes height.
        For count As Integer = 0 To 5000
            If count Mod 5 = 0 Then
                objgraphics.LineWidth = 1
                objgraphics.LineStyle = DashStyle.Solid
                objgraphics.PenColor = Color.Black
            Else
                objgraphics.LineWidth = 1
                objgraphics.LineStyle = DashStyle.Dash
                objgraphics.PenColor = GRID_COLOR
            End If
            objgraphics.Line(x, left, x, left + width)
            x += inc
            If x > height Then Exit For
        Next
    End Sub

    Public ReadOnly Property GridColumn(ByVal Column As Integer) As Double Implements IDraw.GridColumn
        Get
            Return m_col
        End Get
    End Property

End Class
