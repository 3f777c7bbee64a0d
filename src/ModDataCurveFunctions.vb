Option Strict Off

''' <summary>
''' Hit-tests the mouse against a track's data curves. It turns the pixel position into inches using
''' the screen DPI and the track's stored render scale and offsets. It then asks each curve, through
''' a Graphics translated by the same offsets, whether that point selects it. The first curve that
''' answers yes is returned; otherwise the result is Nothing.
''' </summary>
Module ModDataCurveFunctions
    Public Function DataCurveAtMouse(ByVal frm As Form1, ByVal x As Integer, ByVal y As Integer, ByVal Track As clsTrackItem, _
                                     ByVal e As System.Windows.Forms.MouseEventArgs) As clsDataCurve

        'Find Datacurve at coordinates
        'Of track

        Dim Curve As clsDataCurve

        'Scale is used at Paint functions
        Dim TransAtScale As Double = CDbl(Track("Rndr_Scale")) / 100
        Dim TransY As Double = CDbl(Track("Rndr_Trans_Y"))
        Dim transX As Double = CDbl(Track("Rndr_Trans_X"))
        Dim width As Double = CDbl(Track("Width"))

        'Make Graphics object
        Dim g As Graphics = frm.PictureBox1.CreateGraphics

        'Graphics
        Dim allDataCurves() As clsDataCurve = Track.GetAllDataCurves

        'Equations To verify X and Y aare in screen coordinates
        Dim locationx As Double = x / (g.DpiX * TransAtScale)

        ' Pixels become inches at the render scale, then the vertical offset is removed. At 96
        ' dpi, Rndr_Scale 100 and Rndr_Trans_Y 0.5, y = 192 gives 2 - 0.5 = 1.5.
        Dim locationy As Double = (y / (g.DpiY * TransAtScale)) - (TransY)

        Dim relativetransY As Double = locationy - width

        'Check All curves


        Dim ReturnCurve As clsDataCurve
        ReturnCurve = Nothing

        g.PageUnit = GraphicsUnit.Inch
        g.TranslateTransform(CSng(transX), CSng(TransY))
        g.ScaleTransform(1, 1)

        For Each Curve In allDataCurves


            If Not Curve Is Nothing Then


                ' Each curve is tried twice, the second time with both the transform and the point
                ' shifted down by the track width. The Graphics is disposed before the early
                ' return.
                For trackCounter As Integer = 0 To 1

                    'Initialize

                    g.ResetTransform()
                    'required or else it multiplies all the time
                    g.PageUnit = GraphicsUnit.Inch
                    g.TranslateTransform(CSng(transX), CSng(TransY + (trackCounter * width)))
                    g.ScaleTransform(1, 1)
                    If Curve.IsCurveSelected(g, locationx, locationy - (trackCounter * width)) = True Then
                        ReturnCurve = Curve
                        g.Dispose()
                        Return ReturnCurve
                    End If

                Next

            End If

        Next
        g.Dispose()

        Return ReturnCurve

    End Function


End Module
