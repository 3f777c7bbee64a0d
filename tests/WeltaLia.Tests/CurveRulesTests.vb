''' <summary>
''' Checks how a data curve answers depths, with its default property telling whether a depth lies
''' in its filled range and Item holding the value, and how a track is read by string keys, where
''' Left 1.5 and Width 2 take in 3.0 but not 3.6.
''' </summary>
Public Class CurveRulesTests

    ''' <summary>
    ''' The curve is filled between depths 100 and 110 with its null value -999.25, so depth 120
    ''' lies outside it.
    ''' </summary>
    Private Function NumericCurve() As clsDataCurve
        Dim Track As New clsTrackItem(New clsDrawLinear)
        Dim Curve As New clsDataCurve
        Track.StepSize = 1
        Curve.Track = Track
        Curve.NullData = -999.25
        Curve.DataFill(100, 110, 0.1, -999.25)
        Return Curve
    End Function

    <Fact>
    Public Sub DefaultPropertyAsksForTheDepthAndItemHoldsTheValue()
        Dim Curve As clsDataCurve = NumericCurve()
        Curve.Item(105.3) = 42.0
        Assert.True(Curve(105.3))
        Assert.False(Curve(120))
        Assert.Equal(42.0, CDbl(Curve.Item(105.3)))
        Assert.True(Curve.SetDataMD(105.4, "7.5"))
        Assert.Equal(7.5, CDbl(Curve.Item(105.4)))
        ' Writing outside the range returns False and adds no depth, as the next line shows.
        Assert.False(Curve.SetDataMD(120, "7.5"))
        Assert.False(Curve(120))
    End Sub

    <Fact>
    Public Sub TrackIsIndexedByItsStringKeys()
        Dim Track As New clsTrackItem(New clsDrawLinear)
        Track("Left") = 1.5
        Track("Width") = 2.0
        Assert.Equal(1.5, CDbl(Track("Left")))
        Assert.True(Track.IsInTrack(3.0))
        Assert.False(Track.IsInTrack(3.6))
    End Sub

End Class
