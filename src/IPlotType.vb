Imports System.Drawing
Public Interface IPlotType
    Sub Plot(ByVal objGraphics As IGraphicsObject)
    Sub AddPoint(ByVal x1 As Double, ByVal y1 As Double)
    Sub WrapCurve(ByVal objGraphics As IGraphicsObject, ByVal TrackWidth As Double)
    ''' <summary>
    ''' Annotations is passed ByRef, so an implementer may replace the caller's Hashtable.
    ''' </summary>
    Sub PlotAnnotations(ByVal objgraphics As IGraphicsObject, ByRef Annotations As Hashtable)
    Function GetCurveRegion() As Region 'Returns the region of the current curve plot ... kind of ugly and breaks encapsulation
End Interface
