' Abstract serializable base; subclasses implement Render to draw a clsDataCurve between FromDepth
' and EndDepth onto an IGraphicsObject.
Imports System.Drawing.Drawing2D
<Serializable()> _
Public MustInherit Class clsTypeRenderData

    Public MustOverride Sub Render(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)

End Class
