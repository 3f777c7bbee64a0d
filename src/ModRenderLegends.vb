' Draws a legend box for every track of a log, each box LEGEND_HEIGHT deep from StartY and
' spanning the track from its Left to Left + Width. RenderAllLegends picks the routine for each
' track: numeric tracks first, then by the type of the track's grid. A track matching none gets no
' legend. Each routine first resets the shared pen on objgraphics, because the routine before it
' may leave a curve's colour, dash style and width there. StartY is never moved here, so all
' legends line up side by side in one band.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Color

Module ModRenderLegends
    Public m_Drawlegend As Boolean
    ''' <summary>
    ''' Depth of every legend box along the axis StartY runs on, so each box ends at StartY + 1.5.
    ''' </summary>
    Public Const LEGEND_HEIGHT As Double = 1.5
    ''' <summary>
    ''' Length of the sample line drawn in a curve's style ahead of its label, measured along the
    ''' same axis as StartY.
    ''' </summary>
    Public Const LEGEND_START As Double = 0.25
    ''' <summary>
    ''' Step across the track from one curve entry to the next in RenderDataTrackLegend.
    ''' </summary>
    Public Const LEGEND_SPACING As Double = 0.167
    ''' <summary>
    ''' Passes the same StartY to each legend routine and skips Nothing entries in AllTrackItems.
    ''' </summary>
    Public Sub RenderAllLegends(ByVal objgraphics As IGraphicsObject, ByVal AllTracks As clsTrackObject, ByRef StartY As Double)
        Dim AllItems() As clsTrackItem = AllTracks.AllTrackItems
        Dim dy As Double = StartY
        For Each aTrackItem As clsTrackItem In AllItems
            If aTrackItem IsNot Nothing Then
                ' IsNumeric is tested before the grid type, so a numeric track gets the curve
                ' legend whatever its grid is.
                If aTrackItem.IsNumeric Then
                    RenderDataTrackLegend(objgraphics, aTrackItem, dy)
                ElseIf TypeOf (aTrackItem.Grid) Is clsDrawLitho Then
                    RenderLithologyTrackLegend(objgraphics, aTrackItem, dy)
                ElseIf TypeOf (aTrackItem.Grid) Is clsDrawTextColumn Then
                    RenderTextTrackLegend(objgraphics, aTrackItem, dy)
                ElseIf TypeOf (aTrackItem.Grid) Is clsDrawDepthColumn Then
                    RenderDepthTrackLegend(objgraphics, aTrackItem, dy)
                ElseIf TypeOf (aTrackItem.Grid) Is clsDrawPercentPOR Then
                    RenderPercentPorosityLegend(objgraphics, aTrackItem, dy)
                ElseIf TypeOf (aTrackItem.Grid) Is clsDrawGrainSize Then
                    RenderGrainSizeLegend(objgraphics, aTrackItem, dy)
                ElseIf TypeOf (aTrackItem.Grid) Is clsDrawRNDSRTSNDR Then
                    ' Resolves to this module's private legend routine, which takes a
                    ' clsTrackItem, rather than to the data routine of the same name in
                    ' ModRenderDataRoutines.
                    RenderRNDSRTSNDR(objgraphics, aTrackItem, dy)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Labels three equal columns across the track, Rounding, Sorting and Sneider, each placed from
    ''' its column's left edge.
    ''' </summary>
    Private Sub RenderRNDSRTSNDR(ByVal objgraphics As IGraphicsObject, ByVal Track As clsTrackItem, ByRef StartY As Double)
        Dim TrackName As String
        Dim Left As Double = CDbl(Track.Item("Left"))
        Dim AutoWidth As Double = CDbl(Track.Item("Width"))
        Dim FontSize As Single
        TrackName = Track.Name.Trim
        Dim ColWidth As Double
        ' With a track Width of 1.5 the columns start at Left, Left + 0.5 and Left + 1.0.
        ColWidth = AutoWidth / 3
        FontSize = 9
        '**********************************************************************************************
        'Set up using some constants so that it is easy to control them....
        With objgraphics
            .PenColor = Drawing.Color.Black
            .BrushColor = Drawing.Color.Black
            .LineStyle = DashStyle.Solid
            .LineWidth = 1
        End With
        ' Box corners are given as (StartY, Left) and (StartY + LEGEND_HEIGHT, Left + Width), with
        ' the StartY axis first, as in every legend here.
        objgraphics.Rectangle(StartY, Left, StartY + LEGEND_HEIGHT, Left + AutoWidth, False)
        objgraphics.DrawString(New Font("Arial", CSng(FontSize), FontStyle.Regular), "Rounding", StartY, Left, 144, 48, HorizontalAlignment.Right)
        objgraphics.DrawString(New Font("Arial", CSng(FontSize), FontStyle.Regular), "Sorting", StartY, Left + ColWidth, 144, 48, HorizontalAlignment.Right)
        objgraphics.DrawString(New Font("Arial", CSng(FontSize), FontStyle.Regular), "Sneider", StartY, Left + 2 * ColWidth, 144, 48, HorizontalAlignment.Right)
    End Sub
    ''' <summary>
    ''' Draws the track name as a title and six grain size labels, VC through S, one at the left
    ''' edge of each column of Width / 6.
    ''' </summary>
    Private Sub RenderGrainSizeLegend(ByVal objgraphics As IGraphicsObject, ByVal Track As clsTrackItem, ByRef StartY As Double)
        Dim TrackName As String
        Dim Left As Double = CDbl(Track.Item("Left"))
        Dim AutoWidth As Double = CDbl(Track.Item("Width"))
        Dim FontSize As Single
        TrackName = Track.Name.Trim
        Dim ColWidth As Double
        ' A Width of 1.2 gives columns 0.2 wide, so VC sits at Left and S at Left + 1.0.
        ColWidth = AutoWidth / 6
        FontSize = 6
        '**********************************************************************************************
        'Set up using some constants so that it is easy to control them....
        With objgraphics
            .PenColor = Drawing.Color.Black
            .BrushColor = Drawing.Color.Black
            .LineStyle = DashStyle.Solid
            .LineWidth = 1
        End With
        objgraphics.Rectangle(StartY, Left, StartY + LEGEND_HEIGHT, Left + AutoWidth, False)
        ' Using disposes each font once its strings are drawn, and all six labels share one
        ' 6-point font.
        Using TitleFont As New Font("Arial", 12, FontStyle.Regular)
            objgraphics.DrawString(TitleFont, TrackName, StartY, Left, 144, 48, HorizontalAlignment.Center)
        End Using

        Using LabelFont As New Font("Arial", CSng(FontSize), FontStyle.Regular)
            objgraphics.DrawString(LabelFont, "VC", StartY, Left, 144, 48, HorizontalAlignment.Right)
            objgraphics.DrawString(LabelFont, "C", StartY, Left + ColWidth, 144, 48, HorizontalAlignment.Right)
            objgraphics.DrawString(LabelFont, "M", StartY, Left + 2 * ColWidth, 144, 48, HorizontalAlignment.Right)
            objgraphics.DrawString(LabelFont, "F", StartY, Left + 3 * ColWidth, 144, 48, HorizontalAlignment.Right)
            objgraphics.DrawString(LabelFont, "VF", StartY, Left + 4 * ColWidth, 144, 48, HorizontalAlignment.Right)
            objgraphics.DrawString(LabelFont, "S", StartY, Left + 5 * ColWidth, 144, 48, HorizontalAlignment.Right)
        End Using

    End Sub
    ''' <summary>
    ''' Titles the track and marks its scale ends, with "&gt;24%" at the left edge and "6%" 0.15 in
    ''' from the right edge, so the labels read from high porosity at the left to low at the right.
    ''' </summary>
    Private Sub RenderPercentPorosityLegend(ByVal objgraphics As IGraphicsObject, ByVal Track As clsTrackItem, ByRef StartY As Double)
        Dim Left As Double = CDbl(Track.Item("Left"))
        Dim TrackName As String
        Dim AutoWidth As Double = CDbl(Track.Item("Width"))

        TrackName = Track.Name.Trim

        With objgraphics
            .PenColor = Drawing.Color.Black
            .BrushColor = Drawing.Color.Black
            .LineStyle = DashStyle.Solid
            .LineWidth = 1
        End With

        '**********************************************************************************************
        'Draw a rectangle around the legend with the title and the lower and upper numbers
        objgraphics.Rectangle(StartY, Left, StartY + LEGEND_HEIGHT, Left + AutoWidth, False)
        objgraphics.DrawString(New Font("Arial", 12, FontStyle.Regular), TrackName, StartY, Left, 144, 48, HorizontalAlignment.Center)

        objgraphics.DrawString(New Font("Arial", 8, FontStyle.Regular), "6%", StartY, Left + AutoWidth - 0.15, 144, 48, HorizontalAlignment.Right)
        objgraphics.DrawString(New Font("Arial", 8, FontStyle.Regular), ">24%", StartY, Left, 144, 48, HorizontalAlignment.Right)
    End Sub
    ''' <summary>
    ''' Lists each plotted numeric curve of the track as a sample line in the curve's own colour,
    ''' dash style and width, followed by "Label(Unit)" in 10-point text.
    ''' </summary>
    Private Sub RenderDataTrackLegend(ByVal objgraphics As IGraphicsObject, ByVal Track As clsTrackItem, ByRef StartY As Double)
        Dim Left As Double = CDbl(Track.Item("Left"))
        Dim TrackName As String
        Dim AutoWidth As Double = CDbl(Track.Item("Width"))
        Dim Color As Color
        Dim LineStyle As DashStyle
        Dim LineLabel As String
        Dim Thickness As Integer
        Dim LineUnit As String
        Dim dy As Double
        TrackName = Track.Name.Trim
        dy = StartY
        Dim dEachCurve As Double = LEGEND_SPACING
        Dim dCurveWidth As Double = AutoWidth / 2
        ' Entries fill a column across the track, starting 0.5 from Left and stepping by
        ' LEGEND_SPACING. A full column moves the next entries half the track Width further along
        ' the StartY axis, with the first column beginning 0.1 past StartY.
        Dim dCurveLeft As Double = StartY + 0.1
        Dim TopCurveLineStart As Double = 0.5
        Dim CurvePlotted As Boolean
        Dim aCurve As clsDataCurve

        Dim AllCurves() As clsDataCurve = Track.GetAllDataCurves

        '**********************************************************************************************
        'Set up using some constants so that it is easy to control them....
        With objgraphics
            ' Reset here because the curve entries below leave the last curve's pen on
            ' objgraphics.
            .PenColor = Drawing.Color.Black
            .BrushColor = Drawing.Color.Black
            .LineStyle = DashStyle.Solid
            .LineWidth = 1
        End With

        '**********************************************************************************************
        'Draw a rectangle around the legend with the title and the lower and upper numbers
        objgraphics.Rectangle(StartY, Left, StartY + LEGEND_HEIGHT, Left + AutoWidth, False)
        objgraphics.DrawString(New Font("Arial", 12, FontStyle.Regular), TrackName, StartY, Left, 144, 48, HorizontalAlignment.Center)

        '*****************************************************************************************************************
        'Output the legend here for this rectangle
        If AllCurves Is Nothing Then
            ' With no curves, the box and title are still drawn.
            Exit Sub
        End If

        For Each aCurve In AllCurves
            If aCurve IsNot Nothing Then
                ' Non-numeric curves and those with PlotThisCurve off take no slot, so the next
                ' entry moves into their place.
                If aCurve.IsDataNumeric Then
                    objgraphics.PenColor = CType(aCurve.CurveAttributes.Item("Color"), System.Drawing.Color)

                    objgraphics.LineStyle = CType(aCurve.CurveAttributes.Item("LineStyle"), DashStyle)
                    objgraphics.LineWidth = CInt(aCurve.CurveAttributes.Item("LineWidth"))
                    LineLabel = CStr(aCurve.CurveAttributes.Item("Label")).Trim
                    LineUnit = CStr(aCurve.CurveAttributes.Item("Unit")).Trim
                    CurvePlotted = CBool(aCurve.CurveAttributes.Item("PlotThisCurve"))

                    '**********************************************************************************************
                    'Increment everytime we plot a line legend label
                    '   Only print those curves that need to be plotted in the track, if NOT, then skip it
                    If CurvePlotted = True Then
                        ' The sample line runs LEGEND_START along the StartY axis at the entry's
                        ' fixed offset across the track.
                        objgraphics.Line(dCurveLeft, Left + TopCurveLineStart, dCurveLeft + LEGEND_START, Left + TopCurveLineStart)
                        ' The label begins 0.4 past the line's start, and its box spans from 0.1
                        ' before to LEGEND_START after the line's offset across the track, so the
                        ' text lies alongside the line.
                        objgraphics.DrawString(dCurveLeft + 0.4, Left + TopCurveLineStart - 0.1, (dCurveLeft + 0.5) + 2 - 0.07, Left + TopCurveLineStart + LEGEND_START, LineLabel + "(" + LineUnit + ")", 10.0)
                        TopCurveLineStart += dEachCurve
                        ' Wraps once the next entry would fall within 0.2 of AutoWidth. With
                        ' AutoWidth 2, entries start at 0.5, 0.667, and so on, so 8 fit before the
                        ' wrap, which restarts at 0.5.
                        If TopCurveLineStart > AutoWidth - 0.2 Then
                            ' With a Width of 2, the second column starts at StartY + 1.1, still
                            ' inside the 1.5-deep box.
                            dCurveLeft += dCurveWidth
                            TopCurveLineStart = 0.5
                        End If
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Draws the box, then hands over to RenderDataTrackLegend, which draws the box again with the
    ''' title and lists the track's plotted numeric curves.
    ''' </summary>
    Private Sub RenderLithologyTrackLegend(ByVal objgraphics As IGraphicsObject, ByVal Track As clsTrackItem, ByRef StartY As Double)
        Dim Left As Double = CDbl(Track.Item("Left"))
        Dim TrackName As String
        Dim AutoWidth As Double = CDbl(Track.Item("Width"))
        Dim dy As Double
        TrackName = Track.Name.Trim
        dy = StartY

        '**********************************************************************************************
        'Set up using some constants so that it is easy to control them....
        With objgraphics
            .PenColor = Drawing.Color.Black
            .BrushColor = Drawing.Color.Black
            .LineStyle = DashStyle.Solid
            .LineWidth = 1
        End With

        '**********************************************************************************************
        'Draw a rectangle around the legend with the title and the lower and upper numbers
        objgraphics.Rectangle(StartY, Left, StartY + LEGEND_HEIGHT, Left + AutoWidth, False)
        RenderDataTrackLegend(objgraphics, Track, StartY)

    End Sub
    ''' <summary>
    ''' Draws only the box and the track name as a title.
    ''' </summary>
    Private Sub RenderTextTrackLegend(ByVal objgraphics As IGraphicsObject, ByVal Track As clsTrackItem, ByRef StartY As Double)
        Dim Left As Double = CDbl(Track.Item("Left"))
        Dim TrackName As String
        Dim AutoWidth As Double = CDbl(Track.Item("Width"))
        Dim dy As Double
        TrackName = Track.Name.Trim
        dy = StartY
        '**********************************************************************************************
        'Set up using some constants so that it is easy to control them....
        With objgraphics
            .PenColor = Drawing.Color.Black
            .LineStyle = DashStyle.Solid
            .LineWidth = 1
        End With

        '**********************************************************************************************
        'Draw a rectangle around the legend with the title and the lower and upper numbers
        objgraphics.Rectangle(StartY, Left, StartY + LEGEND_HEIGHT, Left + AutoWidth, False)
        objgraphics.DrawString(New Font("Arial", 12, FontStyle.Regular), TrackName, StartY, Left, 144, 48, HorizontalAlignment.Center)
    End Sub
    ''' <summary>
    ''' Draws only the box, so a depth track gets no title or labels.
    ''' </summary>
    Private Sub RenderDepthTrackLegend(ByVal objgraphics As IGraphicsObject, ByVal Track As clsTrackItem, ByRef StartY As Double)
        Dim Left As Double = CDbl(Track.Item("Left"))
        Dim TrackName As String
        Dim AutoWidth As Double = CDbl(Track.Item("Width"))
        Dim dy As Double
        TrackName = Track.Name.Trim
        dy = StartY
        '**********************************************************************************************
        'Set up using some constants so that it is easy to control them....
        With objgraphics
            .PenColor = Drawing.Color.Black
            .LineStyle = DashStyle.Solid
            .LineWidth = 1
        End With

        '**********************************************************************************************
        'Draw a rectangle around the legend
        objgraphics.Rectangle(StartY, Left, StartY + LEGEND_HEIGHT, Left + AutoWidth, False)
    End Sub

End Module
