Public Class PlotTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Reset()
    End Sub

    ''' <summary>
    ''' Whether a pixel within two of the point (inches) has the colour.
    ''' </summary>
    Private Function HasColor(ByVal Picture As Bitmap, ByVal X As Double, ByVal Y As Double, ByVal Wanted As Color) As Boolean
        For dx As Integer = -2 To 2
            For dy As Integer = -2 To 2
                If Picture.GetPixel(CInt(X * 96) + dx, CInt(Y * 96) + dy).ToArgb = Wanted.ToArgb Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' GAS (red, 0 to 100, 10 points a step) is drawn across its track by its scale: a value v at
    ''' depth d lies 0.25 in a step from the start and (1 - v / 100) of the width from Left.
    ''' </summary>
    <Fact>
    Public Sub NumericCurveIsDrawnWhereItsValuesLie()
        UI.NewWell(UI.TempFolder)
        Dim Gas As clsDataCurve = UI.Curve("GAS")
        Dim Left As Double = CDbl(UI.Track("LINEARTRACK")("Left"))
        Dim Width As Double = CDbl(UI.Track("LINEARTRACK")("Width"))

        For Depth As Double = 2000 To 2010 Step 0.1
            Gas.Item(Depth) = 20.0
        Next
        For Depth As Double = 2010.1 To 2020 Step 0.1
            Gas.Item(Depth) = 80.0
        Next
        Dim Picture As Bitmap = UI.Plot(2000)

        Assert.True(HasColor(Picture, 0.05, Left + Width * 0.8, Color.Red))
        Assert.True(HasColor(Picture, 1.0, Left + Width * 0.8, Color.Red))
        Assert.True(HasColor(Picture, 4.0, Left + Width * 0.2, Color.Red))
        Assert.False(HasColor(Picture, 4.0, Left + Width * 0.8, Color.Red))
    End Sub

End Class
