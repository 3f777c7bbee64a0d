''' <summary>
''' Draws a percent-porosity grid for one track through IGraphicsObject. The track's Left and Width
''' are positions across the track, and the canvas Width is the length along it. DrawGrid sets a
''' default pen, and the private routine then draws solid black edges, dashed lines splitting the
''' track into five equal bands, and cross lines spaced by UnitHeight. GridColumn reports 0 for
''' every column.
''' </summary>
<Serializable()> Public Class clsDrawPercentPOR
    Implements IDraw


    Public Sub DrawGrid(ByVal Dest As IGraphicsObject, ByVal StartY As Double, ByVal Track As clsTrackItem) Implements IDraw.DrawGrid
        Dest.PenColor = Color.Black
        Dest.LineWidth = 1.0#
        Dest.LineStyle = Drawing2D.DashStyle.Dash
        DrawGridPercentPorosity(Dest, StartY, Track)
    End Sub


    Public ReadOnly Property GridColumn(ByVal Column As Integer) As Double Implements IDraw.GridColumn
        Get
            Return 0.0#
        End Get
    End Property

    Private Sub DrawGridPercentPorosity(ByVal objgraphics As IGraphicsObject, ByVal StartY As Double, ByVal Track As clsTrackItem)
        Dim dblNumberOfFrames As Double
        Dim dblScaleNew As Double
        Dim dblY As Double
        Dim X As Double
        Dim Y As Double
        Dim dblTrackWidth As Double
        Dim dblTrackHeight As Double
        Dim intCounter As Integer

        ' put in the right hand location of items
        X = CDbl(Track.Item("Left"))
        Y = CDbl(Track.Item("Width"))
        dblY = CDbl(Track.Item("UnitHeight"))

        dblTrackWidth = objgraphics.Width
        ' Band spacing is one fifth of the width: a width of 100 gives 20, so inner lines fall at
        ' Left+20, 40, 60 and 80.
        dblScaleNew = Y / 5.0#
        intCounter = 0

        ' Do the black outline
        objgraphics.LineStyle = Drawing2D.DashStyle.Solid
        objgraphics.PenColor = Color.Black

        objgraphics.Line(0.0#, X, dblTrackWidth, X)
        objgraphics.Line(0.0#, X + Y, dblTrackWidth, X + Y)
        objgraphics.LineStyle = Drawing2D.DashStyle.Dash
        objgraphics.PenColor = GRID_COLOR

        ' The 0.005 margin keeps the last inner line from being dropped when repeated Double steps
        ' land just past the limit.
        For dblNumberOfFrames = X + dblScaleNew To X + Y - dblScaleNew + 0.005 Step dblScaleNew
            objgraphics.Line(0.0#, dblNumberOfFrames, dblTrackWidth, dblNumberOfFrames)
        Next dblNumberOfFrames

        ' Cross lines start at StartY and run to the canvas Width, one per UnitHeight step.
        For dblNumberOfFrames = StartY To dblTrackWidth Step dblY
            ' With wide spacing every line is drawn and every fifth one (counter 0, 5, 10) is
            ' solid black. With spacing of 0.05 or less, only every fiftieth line is drawn, which
            ' stops the lines from merging.
            If dblY > 0.05 Then
                If intCounter Mod 5 = 0 Then
                    objgraphics.LineStyle = Drawing2D.DashStyle.Solid
                    objgraphics.LineWidth = 1.0#
                    objgraphics.PenColor = Color.Black
                Else
                    objgraphics.LineStyle = Drawing2D.DashStyle.Dash
                    objgraphics.LineWidth = 1.0#
                    objgraphics.PenColor = GRID_COLOR
                End If
                objgraphics.Line(dblNumberOfFrames, X, dblNumberOfFrames, X + Y)
            Else
                If intCounter Mod 50 = 0 Then
                    objgraphics.LineStyle = Drawing2D.DashStyle.Solid
                    objgraphics.LineWidth = 1.0#
                    objgraphics.PenColor = Color.Black
                    objgraphics.Line(dblNumberOfFrames, X, dblNumberOfFrames, X + Y)
                End If
            End If
            intCounter = intCounter + 1
        Next
        ' Leaves the pen black for whatever draws next.
        objgraphics.PenColor = Color.Black
    End Sub

End Class
