' Draws a linear-scale track grid in three passes on the shared pen: first ten equal vertical
' divisions, then cross lines down the depth range, and last the two edge borders, drawn over the
' divisions. GridColumn returns the track's left edge, which the last DrawGrid call recorded in
' m_col, for any column number.
Imports System.Drawing.Drawing2D
<Serializable()> Public Class clsDrawLinear
    Implements IDraw

    Private m_col As Double

    Private Sub DrawLinear(ByVal out As IGraphicsObject, _
                           ByVal y As Double, _
                           ByVal height As Double, ByVal Track As clsTrackItem)

        Dim left As Double = Track.Item("Left")
        Dim w As Double = Track.Item("Width")
        Dim bottom As Double = y + height

        m_col = left
        out.PenColor = Color.Black
        out.LineStyle = DashStyle.Solid
        Dim cntr As Integer = 0
        Dim inc As Double = w / 10
        ' Steps of w/10 give eleven lines, and the 0.01 slack keeps the right edge despite
        ' rounding. Counters 0, 5 and 10 give solid black lines at the left edge, the centre and
        ' the right edge; for w = 2 these fall at left, left + 1 and left + 2.
        For x As Double = left To left + w + 0.01 Step inc
            If cntr Mod 5 = 0 Then
                out.LineStyle = DashStyle.Solid
                out.LineWidth = 1
                out.PenColor = Color.Black
            Else : out.LineStyle = DashStyle.Dash
                out.LineWidth = 1
                out.PenColor = GRID_COLOR
            End If
            cntr += 1
            out.Line(y, x, height + 0.1, x)
        Next
        DepthLines(out, Track, y, height)
        DrawBorders(out, y, height, Track)
    End Sub

    Private Sub DrawBorders(ByVal out As IGraphicsObject, ByVal y As Double, _
                            ByVal height As Double, ByVal Track As clsTrackItem)
        Dim left As Double = Track.Item("Left")
        Dim w As Double = Track.Item("Width")
        Dim right As Double = left + w
        Dim bottom As Double = y + height

        out.LineStyle = DashStyle.Solid
        out.PenColor = Color.Black

        out.Line(y, left, height, left)
        out.Line(y, right, height, right)
        out.LineWidth = 1
    End Sub

    Private Sub DepthLines( _
        ByVal objgraphics As IGraphicsObject, _
        ByVal Track As clsTrackItem, _
        ByVal y As Double, ByVal height As Double)
        Dim inc As Double = Track.Item("UnitHeight")
        Dim left As Double = Track.Item("Left")
        Dim width As Double = Track.Item("Width")
        Dim count As Long = 0L
        Dim x As Double = y
        Dim stepSize As Double = Track.StepSize
        objgraphics.PenColor = Color.Black
        ' The 5000 cap ends the loop even if UnitHeight is zero or negative. Otherwise the loop
        ' stops once x passes height, which is an end coordinate counted from y.
        While count <= 5000L
            If inc >= 0.05 Then
                If count Mod 5L = 0L Then
                    objgraphics.LineWidth = 1.0!
                    objgraphics.LineStyle = DashStyle.Solid
                    objgraphics.PenColor = Color.Black
                Else
                    objgraphics.LineWidth = 1.0!
                    objgraphics.LineStyle = DashStyle.Dash
                    objgraphics.PenColor = GRID_COLOR
                End If
                objgraphics.Line(x, left, x, left + width)
            ElseIf count Mod CLng(50.0 * stepSize) = 0L Then
                objgraphics.LineWidth = 1.0!
                objgraphics.LineStyle = DashStyle.Solid
                objgraphics.PenColor = Color.Black
                objgraphics.Line(x, left, x, left + width)
            End If
            x = x + inc
            If x > height Then
                Exit While
            End If
            count = count + 1L
        End While
    End Sub

    Public Sub DrawGrid(ByVal Dest As IGraphicsObject, ByVal StartY As Double, ByVal Track As clsTrackItem) Implements IDraw.DrawGrid
        Dim height As Double = Dest.Width
        DrawLinear(Dest, StartY, height, Track)
    End Sub

    Public ReadOnly Property GridColumn(ByVal Column As Integer) As Double Implements IDraw.GridColumn
        Get
            Return m_col
        End Get
    End Property
End Class
