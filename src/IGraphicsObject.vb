Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
''' <summary>
''' Drawing surface contract. Positions and sizes are Doubles, with units and scale exposed through
''' DrawingUnits and Scale.
''' </summary>
Public Interface IGraphicsObject

#Region " Graphics Properties "
    Property Scale() As Double ' Drawing scale
    Property Rotate() As Integer ' 0,90,180,270 

    ' Pen Properties
    Property PenColor() As Color
    Property BrushColor() As Color
    Property DrawingUnits() As GraphicsUnit
    Property LineWidth() As Double
    Property LineStyle() As DashStyle
    Property HatchStyle() As HatchStyle
    ''' <summary>
    ''' Height and Width are read-only; this contract never sets the drawing size.
    ''' </summary>
    ReadOnly Property Height() As Double
    ReadOnly Property Width() As Double
    Property RenderInColor() As Boolean
#End Region

    ' Graphics Methods
    Sub Translate(ByVal dx As Double, ByVal dy As Double)
    Sub Line(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) ' Draws a line (since not defined, the default specs are used?)
    Sub Polygon(ByVal ptsarray() As PointF, ByVal FillColor As Color) ' Draws a polygon (ptarray points are rescaled to drawing area)
    ''' <summary>
    ''' The Polygon overloads differ only in the last argument: a fill colour or a fill flag.
    ''' </summary>
    Sub Polygon(ByVal ptsArray() As PointF, ByVal Fill As Boolean)
    Sub Curve(ByVal ptsarray() As PointF)
    Sub Circle(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, _
    ByVal StartAngle As Double, ByVal SweepAngle As Double, ByVal Fill As Boolean)
    Sub PSet(ByVal x1 As Double, ByVal y1 As Double)
    Sub Rectangle(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal Fill As Boolean)
    Sub DrawString(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal txt As String, ByVal FontSize As Double) 'Used to draw scales
    ''' <summary>
    ''' Takes a font, position, box size and alignment, while the other overload takes two corners
    ''' and a font size.
    ''' </summary>
    Sub DrawString(ByVal MyFont As Font, ByVal txt As String, ByVal x As Double, ByVal y As Double, ByVal Width As Double, ByVal Height As Double, ByVal just As HorizontalAlignment)
    ''' <summary>
    ''' Clipping stays in effect until ClearRegion is called.
    ''' </summary>
    Sub SetClippingRegion(ByVal x1 As Double, ByVal y1 As Double, ByVal Width As Double, ByVal Height As Double) ' Clip all drawing to this region
    Sub ClearRegion() ' Clear the clipping region
    Sub Stretch(ByVal sxPercent As Double, ByVal syPercent As Double) ' Stretch image by % in x and y direction
    Sub StartY(ByVal y As Double) ' Translates new origin to y
    Sub ResetTransform() ' and starts over from there (used when drawing each track)
    Property IsPreview() As Boolean ' Configures object for drawing in preview mode
    ' Draws an image (usually a bmp) to the object ... uses current unit's scale.
    Sub DrawImage(ByVal BaseImage As Bitmap, ByVal x As Double, ByVal y As Double, ByVal Width As Double, ByVal Height As Double)
    Sub FillRegion(ByVal rgn As Region, ByVal FillColor As Color, ByVal Transparancy As Double)
    ReadOnly Property DPIx() As Double
    ReadOnly Property DPIy() As Double
    Sub DrawArrow(ByVal arg As clsArrowItem, ByVal StartDepth As Double, ByVal LeftMargin As Double, _
    ByVal TrackWidth As Double, ByVal StepSize As Double, ByVal Inc As Double, ByVal Starty As Double)
    ''' <summary>
    ''' FillRegion overloads take either a colour with transparency or a texture brush.
    ''' </summary>
    Sub FillRegion(ByVal rgn As Region, ByVal brush As TextureBrush)
    Property Landscape() As Boolean
    ''' <summary>
    ''' Write-only, and separate from the integer Rotate property.
    ''' </summary>
    WriteOnly Property RotateDegrees() As Double

End Interface
