' Draws the lithology track grid. DrawGrid draws only the outline: both long edges, ten equal
' dividers, and solid cross lines from DepthLines. DrawLithoTrack instead lays out nine column
' boundaries from fixed proportional widths and stores them in cols for GridColumn. It also adds
' dotted sub-dividers and cross lines inside two of the columns, and cols stays all zeros until it
' runs.
Imports System.Drawing.Drawing2D
<Serializable()> Public Class clsDrawLitho
    Implements IDraw

    Private wdthOS As Double
    Private wdthPOR As Double
    Private wdthPerPOR As Double
    Private wdthLitho As Double
    Private wdthGRNSZ As Double
    Private wdthRND As Double
    Private wdthSRT As Double
    Private wdthSNDR As Double
    ''' <summary>
    ''' Indices run from 0 to 10. DrawLithoTrack fills 1 through 9, so cols(0) and cols(10) stay 0,
    ''' and GridColumn throws for any column outside 0 to 10.
    ''' </summary>
    Private cols(10) As Double
    Public Sub DrawGrid(ByVal Dest As IGraphicsObject, ByVal StartY As Double, ByVal Track As clsTrackItem) Implements IDraw.DrawGrid
        Dest.PenColor = Color.Black
        Dest.LineWidth = 1
        Dest.LineStyle = DashStyle.Solid

        DrawLithoBorders(Dest, StartY, Track)
    End Sub

    Private Sub DrawLithoBorders(ByVal objgraphics As IGraphicsObject, ByVal y As Double, ByVal Track As clsTrackItem)
        Dim left As Double = Track.Item("Left")
        Dim w As Double = Track.Item("Width")
        Dim maxright As Double = objgraphics.Width
        Dim inc As Double = w / 10.0
        Dim right As Double = left + w
        Dim maxbottom As Double

        objgraphics.PenColor = Color.Black
        objgraphics.LineWidth = 1
        objgraphics.Line(y, left, maxright, left)
        objgraphics.Line(y, left + w, maxright, left + w)
        ' The right edge is also drawn explicitly above, so nothing is lost if rounding ends this
        ' loop one step short. These dividers start at 0.0 rather than at y.
        For x As Double = left To left + w Step inc
            objgraphics.Line(0.0, x, maxright, x)
        Next
        ' These cross lines span from the track's left edge to the surface's Width.
        DepthLines(objgraphics, left, maxright, Track.Item("UnitHeight"), y, Track.StepSize)
    End Sub

    Private Sub DrawLithoTrack(ByVal objgraphics As IGraphicsObject, ByVal y As Double, ByVal Track As clsTrackItem)
        Dim left As Double = Track.Item("Left")
        Dim width As Double = Track.Item("Width")
        Dim count As Integer
        Dim right As Double
        Dim maxbottom As Double = objgraphics.Height
        Dim w As Double
        Dim LithoFactor As Double
        Dim inc As Double

        count = 0
        wdthOS = 0.125
        wdthPOR = 0.125
        wdthPerPOR = 5 / 16.0
        wdthLitho = 25 / 32.0
        wdthGRNSZ = 5 / 16.0
        wdthRND = 0.125
        wdthSRT = 0.125
        wdthSNDR = 0.125
        ' The eight widths sum to 2.03125. The wdthLitho column keeps its fixed width and only the
        ' others stretch, so LithoFactor = (width − 0.78125) / 1.25; a width of 2.03125 gives 1,
        ' and 3.28125 gives 2.
        inc = wdthOS + wdthPOR + wdthPerPOR + wdthLitho + wdthGRNSZ + _
        wdthRND + wdthSRT + wdthSNDR
        LithoFactor = (width - wdthLitho) / (inc - wdthLitho)
        right = left

        ' now draw the log grid
        count += 1
        ' count is raised before each store, so the nine boundaries land in cols(1) through
        ' cols(9), from left to right.
        cols(count) = right
        objgraphics.Line(right, y, right, maxbottom)

        right += wdthOS * LithoFactor
        count += 1
        cols(count) = right
        objgraphics.Line(right, y, right, maxbottom)


        right += wdthPOR * LithoFactor
        count += 1
        cols(count) = right
        objgraphics.Line(right, y, right, maxbottom)

        objgraphics.LineStyle = DashStyle.Dot
        ' The 0.01 trim keeps the column's far edge out of the dotted pass, giving five dotted
        ' lines that start at its left edge; the grain-size column below gets six lines the same
        ' way.
        For x As Double = right To right + wdthPerPOR * LithoFactor - 0.01 Step wdthPerPOR * LithoFactor / 5.0
            objgraphics.Line(x, y, x, maxbottom)
        Next
        DepthLines(objgraphics, right, right + wdthPerPOR * LithoFactor - 0.01, Track.Item("UnitHeight"), y, Track.StepSize)
        objgraphics.LineStyle = DashStyle.Solid
        right += wdthPerPOR * LithoFactor
        count += 1
        cols(count) = right
        objgraphics.Line(right, y, right, maxbottom)

        right += wdthLitho
        count += 1
        cols(count) = right
        objgraphics.Line(right, y, right, maxbottom)

        objgraphics.LineStyle = DashStyle.Dot
        For x As Double = right To right + wdthGRNSZ * LithoFactor - 0.01 Step wdthGRNSZ * LithoFactor / 6.0
            objgraphics.Line(x, y, x, maxbottom)
        Next
        DepthLines(objgraphics, right, right + wdthGRNSZ * LithoFactor - 0.01, Track.Item("UnitHeight"), y, Track.StepSize)
        objgraphics.LineStyle = DashStyle.Solid
        right += wdthGRNSZ * LithoFactor
        count += 1
        cols(count) = right
        objgraphics.Line(right, y, right, maxbottom)

        right += wdthRND * LithoFactor
        count += 1
        cols(count) = right
        objgraphics.Line(right, y, right, maxbottom)

        right += wdthSRT * LithoFactor
        count += 1
        cols(count) = right
        objgraphics.Line(right, y, right, maxbottom)

        right += wdthSNDR * LithoFactor
        count += 1
        cols(count) = right
        objgraphics.Line(right, y, right, maxbottom)

    End Sub

    Public ReadOnly Property GridColumn(ByVal Column As Integer) As Double Implements IDraw.GridColumn
        Get
            Return cols(Column)
        End Get
    End Property

    Private Sub DepthLines(ByVal objgraphics As IGraphicsObject, _
                           ByVal Left As Double, ByVal Right As Double, _
                           ByVal Inc As Double, ByVal y As Double, _
                           ByVal StepSize As Double)
        Dim count As Long
        Dim x As Double

        count = 0L
        x = y
        objgraphics.PenColor = Color.Black
        ' Unlike the other grids, a large UnitHeight draws only every fifth line, all solid, while
        ' a small one draws every CLng(50 × StepSize)-th line. The Width test comes before the
        ' increment, so one line past Width can still be drawn before the loop exits.
        For count = 0L To 5000L
            If Inc >= 0.05 Then
                If count Mod 5 = 0 Then
                    objgraphics.LineWidth = 1
                    objgraphics.LineStyle = DashStyle.Solid
                    objgraphics.Line(x, Left, x, Right)
                End If
            Else
                If count Mod CLng(50 * StepSize) = 0 Then
                    objgraphics.LineWidth = 1
                    objgraphics.LineStyle = DashStyle.Solid
                    objgraphics.Line(x, Left, x, Right)
                End If
            End If
            If x > objgraphics.Width Then
                Exit For
            End If
            x += Inc
        Next

    End Sub
End Class
