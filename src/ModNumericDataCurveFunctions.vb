''' <summary>
''' Fills gaps in depth-indexed curves and shifts curves by a true-vertical-depth curve.
''' InterpolateData walks a curve from BottomDepth up to TopDepth, pairing each point that holds
''' data with the next one and writing straight-line values onto the grid depths between them.
''' Values of -999 or below count as no data. CreateTVDLog reads the TVD curve one depth step at a
''' time and passes the whole-number offset between that value and the step's depth to MoveData of
''' every other curve.
''' </summary>
Module ModNumericDataCurveFunctions
    Public Sub InterpolateData(ByRef Curve As clsDataCurve, ByVal StepSize As Double)
        Dim y, y1, y2, d, m As Double
        Dim StepSizeErr As Double = StepSize * 0.1
        Dim I As Double
        Dim BottomDepth, TopDepth As Double

        Curve.FindDepthLimits(TopDepth, BottomDepth)
        y1 = BottomDepth
        While (y1 <= TopDepth + 0.001)
            y = -999.25
            'Find y1 where where y1 is the first point with data
            For I = y1 To TopDepth Step StepSizeErr
                If Curve.ContainsDepth(I) Then
                    If CType(Curve.Item(I), Double) > -999 Then
                        y = CType(Curve.Item(I), Double)
                        y1 = I
                        Exit For
                    Else

                    End If
                Else

                End If
            Next

            If y = -999.25 Then
                'there are no points with data at the end of the hole, 
                'so we cannot interpolate at all
                Exit Sub
            Else
            End If

            d = -999.25
            'Find y2 where y2 is the first point with data
            For I = y1 + StepSizeErr To TopDepth Step StepSizeErr
                If Curve.ContainsDepth(I) Then
                    If CType(Curve.Item(I), Double) > -999 Then
                        d = CType(Curve.Item(I), Double)
                        y2 = I
                        Exit For
                    Else

                    End If
                Else

                End If

            Next

            If d = -999.25 Then
                'there are no more points with data, so interpolation is finished
                Exit Sub
            ElseIf y2 < y1 Then
                Return
            Else
            End If

            'found point with data
            m = (d - y) / (y2 - y1)

            ' y and d are values, and y1 and y2 are their depths. Snapping with Fix plus 0.001
            ' absorbs rounding drift: 100.4999 with step 0.5 gives 201 steps, so 100.5. Example:
            ' 10 at 100.0 and 20 at 101.0 give slope 10, so 15 is written at 100.5.
            For I = y1 To y2 Step 10.0 * StepSizeErr
                Dim a As Double = Fix(I / StepSize + 0.001) * StepSize
                If Curve.ContainsDepth(a) Then
                    Curve.Item(a) = (a - y1) * m + y

                Else


                End If
            Next
            y1 = y2
        End While
    End Sub
    Public Sub CreateTVDLog(ByRef Curves() As clsDataCurve, ByRef TVDCurve As clsDataCurve, ByVal StepSize As Double)
        Dim y, y1, y2, d, m, Now, Dif As Double
        Dim StepSizeErr As Double = StepSize * 0.1
        Dim I, DepthValue As Double
        Dim BottomDepth, TopDepth As Double
        Dim Curve As clsDataCurve

        TVDCurve.FindDepthLimits(TopDepth, BottomDepth)

        For DepthValue = BottomDepth To TopDepth Step StepSize

            y1 = -9999
            ' y1 starts at -9999 and keeps the largest TVD value among the ten probes of this
            ' step, so a step with no TVD data keeps -9999.
            For I = DepthValue To DepthValue + 0.9 * StepSize Step 0.1 * StepSize
                If TVDCurve.ContainsDepth(I) Then
                    If CType(TVDCurve.Item(I), Double) > y1 Then
                        y1 = CType(TVDCurve.Item(I), Double)
                    End If
                End If
            Next
            Select Case y1
                Case BottomDepth To TopDepth
                    ' Fix truncates toward zero: a step at 1000 with a TVD of 987.6 gives a Dif of
                    ' -12. Curves that share the TVD curve's DataName are skipped.
                    Dif = Fix(y1 - DepthValue)
                    For Each Curve In Curves
                        If Not Curve Is Nothing Then
                            If Not Curve.DataName = TVDCurve.DataName Then
                                Curve.MoveData(DepthValue, DepthValue + 0.9 * StepSize, StepSize, Dif)

                            End If
                        End If
                    Next

                Case Else

            End Select


        Next
    End Sub
End Module
