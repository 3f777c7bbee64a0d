' Draws the grain-size track grid: solid black long edges, five dashed dividers that split the
' width into sixths, and cross lines every UnitHeight from StartY. DrawGridGrainSize overrides the
' dashed pen that DrawGrid sets, and GridColumn always returns 0.
Imports System.Drawing.Drawing2D
<Serializable()> Public Class clsDrawGrainSize
    Implements IDraw

    Public Sub DrawGrid(ByVal Dest As IGraphicsObject, _
                        ByVal StartY As Double, ByVal Track As clsTrackItem) _
        Implements IDraw.DrawGrid
        Dest.PenColor = Color.Black
        Dest.LineWidth = 1
        Dest.LineStyle = DashStyle.Dash
        DrawGridGrainSize(Dest, StartY, Track)
    End Sub

    Public ReadOnly Property GridColumn(ByVal Column As Integer) As Double Implements IDraw.GridColumn
        Get
            Return 0
        End Get
    End Property

    Private Sub DrawGridGrainSize(ByVal objgraphics As IGraphicsObject, ByVal StartY As Double, _
                                  ByVal Track As clsTrackItem)
        Dim left As Double = Track.Item("Left")
        Dim width As Double = Track.Item("Width")
        Dim inc As Double = Track.Item("UnitHeight")
        Dim maxright As Double = objgraphics.Width
        Dim right As Double
        Dim width_4 As Double = width / 6.0
        Dim cntr As Integer = 0


        objgraphics.LineStyle = DashStyle.Solid
        objgraphics.PenColor = Color.Black
        objgraphics.Line(0.0, left, maxright, left)
        objgraphics.Line(0.0, left + width, maxright, left + width)
        objgraphics.LineStyle = DashStyle.Dash
        objgraphics.PenColor = GRID_COLOR
        ' The 0.005 slack stops floating-point steps from dropping the last divider: for width 1.2
        ' the step is 0.2, and lines fall at left + 0.2, 0.4, 0.6, 0.8 and 1.0.
        For x As Double = (left + width_4) To left + width - width_4 + 0.005 Step width_4
            objgraphics.Line(0.0, x, maxright, x)
        Next
        ' UnitHeight must be positive for this loop to advance. Above 0.05 every cross line is
        ' drawn, with each fifth one solid black and the rest dashed; at 0.05 or below only every
        ' fiftieth line is drawn.
        For y As Double = StartY To maxright Step inc
            If inc > 0.05 Then
                If cntr Mod 5 = 0 Then
                    objgraphics.LineStyle = DashStyle.Solid
                    objgraphics.LineWidth = 1
                    objgraphics.PenColor = Color.Black
                Else : objgraphics.LineStyle = DashStyle.Dash
                    objgraphics.LineWidth = 1
                    objgraphics.PenColor = GRID_COLOR
                End If
                objgraphics.Line(y, left, y, left + width)
            ElseIf cntr Mod 50 = 0 Then
                objgraphics.LineStyle = DashStyle.Solid
                objgraphics.LineWidth = 1
                objgraphics.PenColor = Color.Black
                objgraphics.Line(y, left, y, left + width)
            End If
            cntr += 1
        Next
    End Sub
End Class
