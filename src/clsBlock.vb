' Builds a step-shaped curve from pairs of position and value, with the value on the X axis and
' the position on the Y axis. Each AddPoint adds a horizontal step from the previous value to the
' new one at the given position. Plot draws the buffered points, keeps a thin band around them as
' the curve region and then empties the buffer. WrapCurve and PlotAnnotations read the same
' buffer, so they must run after the AddPoint calls and before Plot. After Plot they find no
' points and return at once.
Option Strict Off
Option Explicit On 

<Serializable()> Public Class clsBlock
	Implements IPlotType
    ''' <summary>
    ''' Points in AddPoint order, two per call. X holds the value and Y holds the position passed as
    ''' x1.
    ''' </summary>
    Dim tmpPtsArray() As PointF
    Dim PtsCounter As Integer
    ''' <summary>
    ''' Value from the previous AddPoint. The starting -3, or anything below -1, means there is none
    ''' yet.
    ''' </summary>
    Dim LastY As Double
    Dim CurveRegion As Region
    Public Sub New()
        MyBase.New()
        ' Buffer of 100001 points, doubled by AddPoint when full. Each AddPoint uses two slots.
        ReDim tmpPtsArray(100000)
        LastY = -3
    End Sub

    Public Sub AddPoint(ByVal x1 As Double, ByVal y1 As Double) Implements IPlotType.AddPoint
        ' On the first point with a non-negative value, the step starts from that same value, so
        ' no jump from the sentinel is drawn.
        If LastY < -1 And y1 >= 0 Then LastY = y1
        ' Grows when fewer than two free slots remain. An upper bound of 100000 becomes 200001.
        If PtsCounter + 1 > UBound(tmpPtsArray) Then ReDim Preserve tmpPtsArray(2 * UBound(tmpPtsArray) + 1)
        ' The first point carries the old value down to this position, and the second moves across
        ' to the new value at the same position, which gives square steps.
        tmpPtsArray(PtsCounter).X = LastY
        tmpPtsArray(PtsCounter).Y = x1
        PtsCounter = PtsCounter + 1

        tmpPtsArray(PtsCounter).X = y1
        tmpPtsArray(PtsCounter).Y = x1
        PtsCounter = PtsCounter + 1

        LastY = y1
    End Sub

    Public Sub Plot(ByVal objGraphics As IGraphicsObject) Implements IPlotType.Plot
        Dim i As Integer
        Dim tmpPts() As PointF
        Dim tmpPtsHelp() As PointF
        Dim rPath As Drawing2D.GraphicsPath


        If PtsCounter <= 0 Then Exit Sub

        ReDim tmpPts(PtsCounter - 1)
        ReDim tmpPtsHelp(2 * PtsCounter - 1)
        rPath = New Drawing2D.GraphicsPath

        If PtsCounter = 0 Then Debugger.Break()

        For i = 0 To PtsCounter - 1
            tmpPts(i) = tmpPtsArray(i)
            tmpPtsHelp(i) = tmpPtsArray(i)
            tmpPtsHelp(i).Y = tmpPtsHelp(i).Y - 0.075
        Next i

        ' The first half holds the points shifted by -0.075 in Y, and this half holds them in
        ' reverse shifted by +0.075, closing a band 0.15 high. With 4 points, index 4 takes point
        ' 3 and index 7 takes point 0.
        For i = PtsCounter To 2 * PtsCounter - 1
            tmpPtsHelp(i) = tmpPtsArray(2 * PtsCounter - 1 - i)
            tmpPtsHelp(i).Y = tmpPtsHelp(i).Y + 0.075
        Next i

        rPath.AddPolygon(tmpPtsHelp)
        ' Kept for GetCurveRegion and replaced on every Plot that has points. It is Nothing before
        ' the first such Plot.
        CurveRegion = New Region(rPath)
        objGraphics.Curve(tmpPts)

        ' Emptying the buffer makes the next AddPoint start a new curve and makes WrapCurve and
        ' PlotAnnotations do nothing until new points arrive.
        PtsCounter = 0
        LastY = -3
    End Sub

    Public Sub WrapCurve(ByVal objGraphics As IGraphicsObject, ByVal TrackWidth As Double) Implements IPlotType.WrapCurve
        Dim tmpPtsOutLine() As PointF
        Dim i As Integer
        Dim tmpPtsCurve() As PointF

        If PtsCounter <= 0 Then Exit Sub

        ' The outline has one extra point before the curve and one after it, at the first and last
        ' X with Y set to 16, so the shape closes along that line.
        ReDim tmpPtsOutLine(PtsCounter + 1)
        ReDim tmpPtsCurve(PtsCounter - 1)

        tmpPtsOutLine(0).X = tmpPtsArray(0).X
        tmpPtsOutLine(0).Y = 16
        For i = 0 To PtsCounter - 1
            tmpPtsOutLine(i + 1).X = tmpPtsArray(i).X
            tmpPtsOutLine(i + 1).Y = tmpPtsArray(i).Y + TrackWidth
        Next
        tmpPtsOutLine((PtsCounter + 1)).X = tmpPtsArray((PtsCounter - 1)).X
        tmpPtsOutLine((PtsCounter + 1)).Y = 16
        objGraphics.Polygon(tmpPtsOutLine, True)
        ' Draws the shifted curve alone, without the two closing points.
        For i = 1 To PtsCounter
            tmpPtsCurve(i - 1) = tmpPtsOutLine(i)
        Next i
        objGraphics.Curve(tmpPtsCurve)
    End Sub

    Public Sub PlotAnnotations(ByVal objgraphics As IGraphicsObject, ByRef Annotations As Hashtable) Implements IPlotType.PlotAnnotations
        Dim SaveColor As Color
        Dim uu As Integer
        Dim entr As DictionaryEntry
        Dim SaveRegion As Region
        Dim saveItem As clsAnnotationItem
        Dim CurveRegion1 As Region

        If PtsCounter <= 0 Then Exit Sub
        If Annotations.Count = 0 Then Exit Sub

        ' Each annotation's rectangle is cut by a region built from the current points. anInclude
        ' keeps the part inside it, anExclude keeps the part outside, and anAlwaysInclude keeps
        ' the whole rectangle.
        For Each entr In Annotations
            saveItem = CType(entr.Value, clsAnnotationItem)
            SaveRegion = saveItem.RectRegion
            SaveColor = saveItem.FillColor
            CurveRegion1 = saveItem.CurveRegion(tmpPtsArray, PtsCounter)
            Select Case saveItem.AnnotationType
                Case eAnnotationType.anInclude
                    SaveRegion.Intersect(CurveRegion1.Clone())
                Case eAnnotationType.anExclude
                    SaveRegion.Exclude(CurveRegion1.Clone())
                Case eAnnotationType.anAlwaysInclude
            End Select
            objgraphics.FillRegion(SaveRegion, SaveColor, 80)
        Next entr

        ' Empties the caller's table, so each annotation is drawn only once.
        Annotations.Clear()
    End Sub

    Public Function GetCurveRegion() As Region Implements IPlotType.GetCurveRegion
        Return CurveRegion
    End Function

End Class
