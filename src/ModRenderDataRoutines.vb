Imports System.Drawing.Drawing2D

Module ModRenderDataRoutines

    ''' <summary>
    ''' Keys are the distinct curve names containing "TVD". The Hashtable compares keys
    ''' case-sensitively, so "Tvd1" and "TVD1" count twice. The count goes to RenderSections and is
    ''' cleared at the end of RenderLithoData, so the names must be added again before each render.
    ''' </summary>
    Dim NumberOfTVDs As New Hashtable
    Private Function GetHatchBrushByIndex(ByVal HatchByIndex As Integer) As HatchStyle
        Select Case HatchByIndex
            Case 0
                GetHatchBrushByIndex = HatchStyle.BackwardDiagonal
            Case 1
                GetHatchBrushByIndex = HatchStyle.Vertical
            Case 2
                GetHatchBrushByIndex = HatchStyle.ForwardDiagonal
            Case 3
                GetHatchBrushByIndex = HatchStyle.Horizontal
            Case 4
                GetHatchBrushByIndex = HatchStyle.Cross
            Case 5
                GetHatchBrushByIndex = HatchStyle.DiagonalCross
            ' Any index outside 0 to 5, including negatives, falls back to DiagonalCross.
            Case Else
                GetHatchBrushByIndex = HatchStyle.DiagonalCross
        End Select
    End Function
    ''' <summary>
    ''' Estimates 0.11 per character at 12 pt and scales linearly with size. Leading and trailing
    ''' spaces are not counted. For example, "ABCD" at 6 pt gives 4 * 0.11 * 6 / 12 = 0.22.
    ''' </summary>
    Private Function StringWidth(ByVal txt As String, ByVal Size As Double) As Double
        Return txt.Trim.Length * 0.11 * Size / 12
    End Function

    ''' <summary>
    ''' Only names containing "TVD" in any case are kept. A repeated name is ignored.
    ''' </summary>
    Public Sub AddToTVDnames(ByVal CurveName As String)
        If CurveName.ToUpper.Contains("TVD") = False Then Exit Sub
        If NumberOfTVDs.ContainsKey(CurveName) Then
            Exit Sub
        Else
            NumberOfTVDs.Add(CurveName, "1")
        End If
    End Sub
    ''' <summary>
    ''' Draws a numeric curve, PlotFreq points to each depth step, each point the curve's PlotWhich
    ''' value over its part of the step (ExportNumber), placed across the track by the scale range
    ''' that holds the depth, linear or logarithmic as "Scaling" says. PlotType 2 draws blocks, any
    ''' other type point to point; points without a value (-999.25) or a scale are left out. Wrap
    ''' redraws the curve one track width over, PlotAnnotation fills the curve's annotations, and
    ''' each scale range starts with its high and low values. On a lithology track the points also
    ''' make the section that RenderLithoData fills with the rocks above and below the curve, and
    ''' the TVD curve the outline of each zone.
    ''' </summary>
    Public Sub RenderData(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)
        Dim Attributes As clsAttributes = DataToRender.CurveAttributes
        Dim Left As Double = CDbl(DataToRender.Track.Item("Left"))
        Dim Width As Double = CDbl(DataToRender.Track.Item("Width"))
        Dim UnitWidth As Double = CDbl(DataToRender.Track.Item("UnitWidth"))
        Dim RecWt As Double = objgraphics.Width
        Dim Annotations As New Hashtable
        Dim Annotation As clsAnnotationItem
        Dim ThisScale As clsScaleItem
        Dim Section As clsCurveSection = Nothing
        Dim Zones As clsZoneObject = Nothing
        Dim ThisZone As clsZoneItem
        Dim LastZone As clsZoneItem = Nothing
        Dim LastY As Double
        Dim Curve As IPlotType
        Dim PlotFreq As Integer
        Dim Wrap As Boolean
        Dim Top, Bottom, CurDepth, CurY, Value As Double

        DataToRender.ClearRegions()
        DataToRender.LastDepthRendered = -99999
        If Attributes Is Nothing Or DataToRender.Scales Is Nothing Then Exit Sub
        If Not CBool(Attributes.Item("PlotThisCurve")) Then Exit Sub
        PlotFreq = CInt(Attributes.Item("PlotFreq"))
        If PlotFreq < 1 Then PlotFreq = 1
        Wrap = CBool(Attributes.Item("Wrap"))
        If CInt(Attributes.Item("PlotType")) = 2 Then Curve = New clsBlock Else Curve = New clsPointToPoint
        If CBool(Attributes.Item("Scaling")) Then DataToRender.Scaling = New clsCalcLinear Else DataToRender.Scaling = New clsCalcLog
        With objgraphics
            .PenColor = CType(Attributes.Item("Color"), Color)
            .LineStyle = CType(Attributes.Item("LineStyle"), DashStyle)
            .LineWidth = CInt(Attributes.Item("LineWidth"))
            .HatchStyle = GetHatchBrushByIndex(CInt(Attributes.Item("HatchStyle")))
        End With

        If TypeOf DataToRender.Track.Grid Is clsDrawLitho Then
            Section = New clsCurveSection
            Section.DataName = DataToRender.DataName
            Section.HotSectionUpper = 0.25
            Section.HotSectionLower = 0.25
            AddToTVDnames(DataToRender.DataName)
            ' The TVD curve places the track's zones, which RenderLithoData fills.
            If Section.DataName.ToUpper = "TVD" Then
                ClearZones()
                Zones = CType(DataToRender.Track.Item("objZone"), clsZoneObject)
            End If
        End If

        DataToRender.Track.FindDepthLimits(Top, Bottom)
        CurY = y
        ' Depths are counted from FromDepth rather than summed, so 0.1 steps do not drift below
        ' a scale range's start.
        For Point As Integer = 0 To CInt(Fix((Top - FromDepth) / inc * PlotFreq + 0.001))
            CurDepth = Math.Round(FromDepth + Point * inc / PlotFreq, 6)
            ThisScale = DataToRender.Scales.ScaleAtDepth(CurDepth)
            Value = -999.25
            If ThisScale IsNot Nothing Then Value = DataToRender.ExportNumber(CurDepth, CurDepth + inc / PlotFreq - 0.1 * inc)
            If Value > -999 Then
                Curve.AddPoint(DataToRender.Scaling.CalcScale(Left, Width, UnitWidth, ThisScale.ScaleHigh, ThisScale.ScaleLow, Value), CurY)
                ' A section point takes the rocks of the record one step below its depth, so each
                ' point is named one step above the depth it is drawn at.
                If Section IsNot Nothing Then Section.AddDataPoint(CurDepth - inc, CurY, DataToRender.Scaling.CalcScale(Left, Width, UnitWidth, ThisScale.ScaleHigh, ThisScale.ScaleLow, Value), "", "")
                If Zones IsNot Nothing Then
                    ThisZone = Zones.RetrieveZoneItemByDepth(CurDepth)
                    ' RenderZones joins each point to the one before: a point of no height at the
                    ' X of each end of a zone keeps the gap to the next zone unfilled.
                    If ThisZone IsNot LastZone Then
                        If LastZone IsNot Nothing Then AddZoneRegion(LastY + 0.0001, New clsZoneCoordinates With {.X = LastY})
                        If ThisZone IsNot Nothing Then AddZoneRegion(CurY - 0.0001, New clsZoneCoordinates With {.X = CurY})
                        LastZone = ThisZone
                    End If
                    LastY = CurY
                    If ThisZone IsNot Nothing Then AddZoneRegion(CurY, New clsZoneCoordinates With {.X = CurY, _
                        .YTop = DataToRender.Scaling.CalcScale(Left, Width, UnitWidth, ThisScale.ScaleHigh, ThisScale.ScaleLow, ThisZone.GetTVDTop(CurDepth)), _
                        .YBottom = DataToRender.Scaling.CalcScale(Left, Width, UnitWidth, ThisScale.ScaleHigh, ThisScale.ScaleLow, ThisZone.GetTVDBottom(CurDepth))})
                End If
                If ThisScale.IsScaleFromDepth(CurDepth) Then
                    objgraphics.DrawString(CurY, Left, CurY + StringWidth(ThisScale.ScaleHigh.ToString, 7) + 0.1, Left + 0.2, ThisScale.ScaleHigh.ToString, 7)
                    objgraphics.DrawString(CurY, Left + Width - 0.2, CurY + StringWidth(ThisScale.ScaleLow.ToString, 7) + 0.1, Left + Width, ThisScale.ScaleLow.ToString, 7)
                End If
                If CBool(Attributes.Item("PlotAnnotation")) And DataToRender.Annotations IsNot Nothing Then
                    Annotation = DataToRender.Annotations.RetrieveByDepth(CurDepth)
                    If Annotation IsNot Nothing AndAlso Not Annotations.ContainsKey(Annotation.Key) Then
                        Annotation.x1 = y + (Annotation.StartDepth - FromDepth) / inc * dy
                        Annotation.x2 = y + (Annotation.EndDepth - FromDepth) / inc * dy
                        Annotation.y1 = DataToRender.Scaling.CalcScale(Left, Width, UnitWidth, ThisScale.ScaleHigh, ThisScale.ScaleLow, Annotation.ValueLow)
                        Annotation.y2 = DataToRender.Scaling.CalcScale(Left, Width, UnitWidth, ThisScale.ScaleHigh, ThisScale.ScaleLow, Annotation.ValueHigh)
                        Annotations.Add(Annotation.Key, Annotation)
                    End If
                End If
            End If
            If CurY > RecWt Then Exit For
            CurY += dy / PlotFreq
        Next Point
        ' The wrap and the annotations go first, since Plot empties the points. The curve's band
        ' becomes the region a click selects it by.
        If Wrap Then Curve.WrapCurve(objgraphics, Width)
        Curve.PlotAnnotations(objgraphics, Annotations)
        Curve.Plot(objgraphics)
        If Curve.GetCurveRegion IsNot Nothing Then DataToRender.AddRegion(Curve.GetCurveRegion)
        ' The last point once more, named just short of the depth it is drawn at: the last step
        ' then has a later point, which a click in it needs (clsCurveSection.MouseDown).
        If Section IsNot Nothing AndAlso Section.Count > 0 Then
            With Section(Section.Count - 1)
                Section.AddDataPoint(.Depth + inc - 0.01, .X, .Y, "", "")
            End With
        End If
        If Section IsNot Nothing Then AddSection(Section)
        DataToRender.LastDepthRendered = CurDepth
        DataToRender.LastYRendered = CurY
    End Sub
    Public Sub RenderLithoData(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)
        Dim ThisLithoData As clsLithoData = Nothing
        Dim CurY As Double = y
        Dim RecHt As Double = dy
        Dim RecWt As Double = objgraphics.Width
        Dim aSection As clsCurveSection = Nothing
        Dim ThisCurveData As clsCurveSectionDataPoint = Nothing
        Dim AllSections As Dictionary(Of Integer, clsCurveSection) = Nothing
        Dim aKeyvalue As KeyValuePair(Of Integer, clsCurveSection) = New KeyValuePair(Of Integer, clsCurveSection)
        Dim CheckCurveName As String
        Dim Trackitem As clsTrackItem = DataToRender.Track
        Dim objZone As clsZoneObject = CType(Trackitem.Item("objZone"), clsZoneObject)
        Dim iIteration As Integer = 0
        Dim UppercaseCurveName As String = ""
        Dim Depth As Double

        If objZone IsNot Nothing Then
            If objZone.PlotZones = True Then
                RenderZones(objgraphics, objZone)
            End If
        End If
        'First iteration render the TVD curve and then the other TVD data curves.
        iIteration = 1
        ' Two passes over the same rows. In pass 1 (iIteration = 1) the curve named exactly "TVD"
        ' is drawn. In pass 2 the other curves whose names contain "TVD" are drawn over it.
        For looper As Integer = iIteration To 2
            ' Each pass restarts at the first row so both passes line up on the same depths.
            CurY = y
            '*************************************************************************************************************************
            'Render the various sections first
            ModRenderLitho.RenderSections(objgraphics, DataToRender, iIteration, NumberOfTVDs.Count)
            '*************************************************************************************************************************
            DataToRender.LastDepthRendered = -99999

            '*************************************************************************************************************************
            'Find the top and bottom of the data available for this track item.
            Dim Top As Double
            Dim Bottom As Double
            DataToRender.Track.FindDepthLimits(Top, Bottom)
            '*************************************************************************************************************************
            'Loop through and put out the curve data
            For Depth = FromDepth To Top Step inc
                ' Depths with no point still advance CurY below, so every row stays at its depth
                ' position.
                If DataToRender(Depth) Then
                    ModRenderLitho.SelectSectionByDepth(AllSections, Depth)
                    If AllSections.Count > 0 Then
                        For Each aKeyvalue In AllSections
                            UppercaseCurveName = aKeyvalue.Value.DataName.ToUpper.Trim()
                            ' And binds tighter than Or here. The test reads as (name is "TVD" in
                            ' pass 1) or (name contains "TVD" but is not "TVD" in pass 2).
                            If UppercaseCurveName = "TVD" And iIteration = 1 Or UppercaseCurveName <> "TVD" And UppercaseCurveName.Contains("TVD") And iIteration = 2 Then
                                ThisCurveData = aKeyvalue.Value.DataPoint(Depth)
                                If ThisCurveData IsNot Nothing Then
                                    ThisLithoData = CType(DataToRender.Item(Depth), clsLithoData)
                                    If ThisLithoData IsNot Nothing Then ThisLithoData.RenderLitho(objgraphics, ThisCurveData.Y, CurY, RecHt, aKeyvalue.Value.DataName)
                                Else
                                    'skip this one too
                                End If
                            End If
                        Next
                    End If
                Else
                    'This point not there
                End If
                ' CurY is passed as the first drawing coordinate, so depth runs along the page
                ' width. The row is drawn before this check, so the last row drawn may start past
                ' the width.
                If CurY > RecWt Then Exit For
                CurY += RecHt
            Next Depth
            iIteration += 1
        Next looper
        ' After a full loop, Depth is one inc past Top. After Exit For, it is the depth of the
        ' last row drawn. Only the second pass sets these values.
        DataToRender.LastDepthRendered = Depth
        DataToRender.LastYRendered = CurY
        ' Emptied so the next render collects its TVD names afresh.
        NumberOfTVDs.Clear()
    End Sub
    Public Sub RenderDepth(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)
        Dim Top As Double
        Dim Bottom As Double


        Dim CurDepth As Double
        Dim CurY As Double = y
        Dim RecHt As Double = dy
        Dim RecWt As Double = objgraphics.Width
        Dim Left As Double = CDbl(DataToRender.Track.Item("Left"))
        Dim Stepsize As Double = DataToRender.Track.StepSize
        Dim ThisDepthData As clsDepthData

        '*************************************************************************************************************************
        'Find the top and bottom of the data available for this track item.
        DataToRender.Track.FindDepthLimits(Top, Bottom)
        DataToRender.LastDepthRendered = -99999

        ' With a zero Stepsize, CDbl / 0 gives Infinity and CInt would overflow; Mod 0 would also
        ' throw.
        If Stepsize = 0 Then Stepsize = 1
        For CurDepth = FromDepth To Top Step inc
            If DataToRender(CurDepth) Then
                ThisDepthData = CType(DataToRender.Item(CurDepth), clsDepthData)
                If ThisDepthData IsNot Nothing Then
                    ThisDepthData.RenderDepth(objgraphics, CurY, dy, DataToRender.Track)
                End If
            End If
            'draw the label based on the depth
            If dy >= 0.05 Then
                ' Rows at least 0.05 high get a label every 25 steps, thinner rows every 50. Both
                ' the index and the modulus scale with Stepsize. With Stepsize 1, 1250 is
                ' labelled; with Stepsize 2, only multiples of 100 are labelled. The +0.0001 makes
                ' exact halves round up instead of to even.
                If CInt(CurDepth / Stepsize + 0.0001) Mod CLng(25 * Stepsize) = 0 Then
                    ' "####0" prints a whole number without grouping separators.
                    objgraphics.DrawString(CurY, Left + 0.25, CurY + 1, Left + 1, Format(CurDepth, "####0"), 10.8)
                End If
            Else
                If CInt(CurDepth / Stepsize + 0.0001) Mod CLng(50 * Stepsize) = 0 Then
                    objgraphics.DrawString(CurY, Left + 0.25, CurY + 1, Left + 1, Format(CurDepth, "####0"), 10.8)
                End If
            End If
            If CurY > RecWt Then Exit For
            CurY += dy
        Next CurDepth
        ' Bit orientation is drawn in a second pass after all depth data and labels, so it lies on
        ' top. It is skipped when rows are thinner than 0.05.
        If dy >= 0.05 Then
            CurY = y
            For CurDepth = FromDepth To Top Step inc
                If DataToRender(CurDepth) Then
                    ThisDepthData = CType(DataToRender.Item(CurDepth), clsDepthData)
                    If ThisDepthData IsNot Nothing Then
                        ThisDepthData.RenderBitOrientation(objgraphics, CurY, dy, DataToRender.Track)
                    End If
                End If
                If CurY > RecWt Then Exit For
                CurY += dy
            Next CurDepth
        End If

        ' This holds the second loop's depth when it ran, else the first loop's.
        DataToRender.LastDepthRendered = CurDepth
        DataToRender.LastYRendered = CurY
    End Sub
    ''' <summary>
    ''' This routine and the next two walk rows the same way as RenderDepth and hand each present
    ''' point to its own RenderLitho.
    ''' </summary>
    Public Sub RenderPercentPorosityData(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)
        Dim ThisData As clsPercentPorosityData


        Dim CurDepth As Double
        Dim CurY As Double = y
        Dim RecHt As Double = dy
        Dim RecWt As Double = objgraphics.Width
        Dim Top As Double
        Dim Bottom As Double
        '*************************************************************************************************************************
        'Find the top and bottom of the data available for this track item.
        DataToRender.LastDepthRendered = -99999
        DataToRender.Track.FindDepthLimits(Top, Bottom)

        '*************************************************************************************************************************
        'Loop through and put out the curve data
        For CurDepth = FromDepth To Top Step inc
            If DataToRender(CurDepth) Then
                ThisData = CType(DataToRender.Item(CurDepth), clsPercentPorosityData)
                If ThisData IsNot Nothing Then
                    ThisData.RenderLitho(objgraphics, CurY, dy, DataToRender.Track)
                End If
            End If
            If CurY > RecWt Then Exit For
            CurY += dy
        Next CurDepth
    End Sub
    Public Sub RenderGrainSizeData(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)
        Dim ThisData As clsGrainSizeData


        Dim CurDepth As Double
        Dim CurY As Double = y
        Dim RecHt As Double = dy
        Dim RecWt As Double = objgraphics.Width
        Dim Top As Double
        Dim Bottom As Double
        '*************************************************************************************************************************
        'Find the top and bottom of the data available for this track item.
        DataToRender.LastDepthRendered = -99999
        DataToRender.Track.FindDepthLimits(Top, Bottom)

        '*************************************************************************************************************************
        'Loop through and put out the curve data
        For CurDepth = FromDepth To Top Step inc
            If DataToRender(CurDepth) Then
                ThisData = CType(DataToRender.Item(CurDepth), clsGrainSizeData)
                If ThisData IsNot Nothing Then
                    ThisData.RenderLitho(objgraphics, CurY, dy, DataToRender.Track)
                End If
            End If
            If CurY > RecWt Then Exit For
            CurY += dy
        Next CurDepth
    End Sub
    ''' <summary>
    ''' Inside ModRenderLegends, the call with this name resolves to that module's private legend
    ''' routine, not this one.
    ''' </summary>
    Public Sub RenderRNDSRTSNDR(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)
        Dim ThisData As clsRNDSRTSNDRData


        Dim CurDepth As Double
        Dim CurY As Double = y
        Dim RecHt As Double = dy
        Dim RecWt As Double = objgraphics.Width
        Dim Top As Double
        Dim Bottom As Double
        '*************************************************************************************************************************
        'Find the top and bottom of the data available for this track item.
        DataToRender.LastDepthRendered = -99999
        DataToRender.Track.FindDepthLimits(Top, Bottom)

        '*************************************************************************************************************************
        'Loop through and put out the curve data
        For CurDepth = FromDepth To Top Step inc
            If DataToRender(CurDepth) Then
                ThisData = CType(DataToRender.Item(CurDepth), clsRNDSRTSNDRData)
                If ThisData IsNot Nothing Then
                    ThisData.RenderLitho(objgraphics, CurY, dy, DataToRender.Track)
                End If
            End If
            If CurY > RecWt Then Exit For
            CurY += dy
        Next CurDepth
    End Sub
End Module
