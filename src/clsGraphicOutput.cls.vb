' Wraps a System.Drawing Graphics for a printer page, preview or screen behind IGraphicsObject.
' Callers draw lines, arcs, shapes, text, images and regions using a current pen colour, brush
' colour, dash style, line width and hatch held in fields rather than passed on each call. Scale,
' Stretch, Translate and RotateDegrees compose onto the Graphics' world transform, which
' ResetTransform clears, so the order in which callers set them decides the final mapping. Width
' and Height report the page size through PageBounds, adjusted for preview, landscape and the
' StartY offset. PenWidth, FillString and FillDeviceRegion convert pen widths, text and region
' fills so Mono's libgdiplus draws them the same way in inch page units.
Imports System.Drawing.Drawing2D

Public Class clsGraphicOutput
    Implements IGraphicsObject

#Region " Private Members "
    ''' <summary>
    ''' The caller's Graphics: every drawing call and transform in this class goes to it, and
    ''' DrawArrow hands it on directly.
    ''' </summary>
    Private m_OutputTo As Graphics
    Private m_BrushColor As Color
    Private m_PenColor As Color
    Private m_Units As GraphicsUnit
    Private m_LineStyle As DashStyle
    ''' <summary>
    ''' The LineWidth setter keeps this between 1 and 10. Most pens take it divided by 100, so width
    ''' 4 gives a 0.04 inch pen when DrawingUnits is Inch.
    ''' </summary>
    Private m_LineWidth As Double
    Private m_HatchStyle As HatchStyle
    ''' <summary>
    ''' A percentage. The Scale setter also applies it to the transform, and Line, Polygon and Curve
    ''' read it back as m_Scale / 100.
    ''' </summary>
    Private m_Scale As Double
    Private m_DPIx As Single
    Private m_DPIy As Single
    Private m_RotateDegrees As Integer
    Private m_Factor As Double
    Private m_dx As Double
    Private m_dy As Double
    Private m_IsColor As Boolean
    ''' <summary>
    ''' Set by StartY and cleared by ResetTransform. When positive it is added to Height, and to
    ''' Width in landscape, but only for non-preview pages.
    ''' </summary>
    Private m_YOffset As Double
    ''' <summary>
    ''' Preview pages are measured from the bounds taken at construction, and Width and Height
    ''' divide them by 100.
    ''' </summary>
    Private m_IsPreview As Boolean
    Private m_Landscape As Boolean
    ' The page as the Graphics first shows it. mono's visible bounds follow each track's clip, so a
    ' preview page is measured from these.
    Private m_PageBounds As RectangleF
    ' libgdiplus gives visible bounds in pixels whatever the page unit.
    Private m_BoundsInPixels As Boolean
    ' Looked up once: PenWidth runs for every pen.
    Friend Shared ReadOnly OnMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
#End Region

#Region " Constructor "
    Public Sub New(ByRef objGraphics As Graphics)
        Me.m_OutputTo = objGraphics
        Me.m_DPIx = m_OutputTo.DpiX
        m_DPIy = m_OutputTo.DpiY
        ' Taken before the page unit is touched, so these bounds are in the unit the Graphics
        ' arrived with.
        m_PageBounds = m_OutputTo.VisibleClipBounds
        Dim Unit As GraphicsUnit = m_OutputTo.PageUnit
        ' Switching to inches and comparing widths shows whether visible bounds follow the page
        ' unit. If the width stays the same and is not zero, the bounds are in pixels, and
        ' PageBounds converts them itself.
        m_OutputTo.PageUnit = GraphicsUnit.Inch
        m_BoundsInPixels = m_PageBounds.Width > 0 And m_OutputTo.VisibleClipBounds.Width = m_PageBounds.Width
        ' Restored so the probe leaves the caller's page unit as it was.
        m_OutputTo.PageUnit = Unit

        ' Speed is chosen over antialiasing for everything drawn through this object.
        m_OutputTo.CompositingQuality = CompositingQuality.HighSpeed
        m_OutputTo.SmoothingMode = SmoothingMode.HighSpeed
    End Sub
#End Region

#Region " BrushColor "
    Public Property BrushColor() As Color Implements IGraphicsObject.BrushColor
        Get
            Return Me.m_BrushColor
        End Get
        Set(ByVal Value As Color)
            Me.m_BrushColor = Value
        End Set
    End Property
#End Region

#Region " Clear "
    Public Sub Clear()
        Me.m_OutputTo.Clear(Color.White)
    End Sub

    Public Sub Clear(ByVal ClearColor As Color)
        Me.m_OutputTo.Clear(ClearColor)
    End Sub
#End Region

#Region " Circle "
    ''' <summary>
    ''' The ellipse is the box from (x1,y1) to (x2,y2). Angle1 is the start and Angle2 the sweep, in
    ''' degrees clockwise from the x axis, as FillPie and DrawArc take them.
    ''' </summary>
    Public Sub Circle(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, _
                ByVal Angle1 As Double, ByVal Angle2 As Double, ByVal Fill As Boolean) Implements IGraphicsObject.Circle

        Dim penCircle As Pen

        ' The filled pie goes down first so the arc outline is drawn over its edge.
        If Fill = True Then
            Dim objBrush As SolidBrush = New SolidBrush(m_BrushColor)
            Me.m_OutputTo.FillPie(objBrush, CSng(x1), CSng(y1), CSng(x2 - x1), CSng(y2 - y1), CSng(Angle1), CSng(Angle2))
            objBrush.Dispose()
        End If

        ' This pen divides the width by DpiX rather than 100, so width 2 on a 96 dpi surface gives
        ' about 0.021 units before PenWidth adjusts it.
        penCircle = New Pen(m_PenColor, PenWidth(m_OutputTo, CSng(m_LineWidth / m_DPIx)))
        Me.m_OutputTo.DrawArc(penCircle, CSng(x1), CSng(y1), CSng(x2 - x1), CSng(y2 - y1), CSng(Angle1), CSng(Angle2))
        penCircle.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' A pen width in page units as the Graphics draws it. libgdiplus takes a pen's width in
    ''' device pixels, applying the world transform but not the page unit, so there a width in
    ''' inches is made pixels.
    ''' </summary>
    Public Shared Function PenWidth(ByVal Output As Graphics, ByVal Width As Single) As Single
        ' On Mono with inch units, DpiX 600 and PageScale 1, a 0.04 inch pen becomes 24 pixels.
        ' Anywhere else the width comes back unchanged.
        If Not OnMono Or Output.PageUnit <> GraphicsUnit.Inch Then Return Width
        Return Width * Output.DpiX * Output.PageScale
    End Function

#Region " Drawing Units "
    Public Property DrawingUnits() As GraphicsUnit Implements IGraphicsObject.DrawingUnits
        Get
            Return Me.m_Units
        End Get
        Set(ByVal Value As System.Drawing.GraphicsUnit)
            ' The unit goes to the Graphics at once. It governs every later coordinate and pen
            ' width, and the bounds PageBounds reads.
            Me.m_Units = Value
            Me.m_OutputTo.PageUnit = Value
        End Set
    End Property
#End Region

#Region " Line "
    Public Sub Line(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) Implements IGraphicsObject.Line
        Dim LineWidth As Double
        Dim PenLine As Pen
        Dim tS As Single

        tS = CSng(Me.m_Scale) / 100
        ' Width 4 becomes a 0.04 unit pen, passed through PenWidth for Mono.
        PenLine = New Pen(m_PenColor, PenWidth(m_OutputTo, CSng(m_LineWidth / 100)))

        ' MyDashPatern turns every style into an explicit pattern, Solid included, so the pen is
        ' always Custom.
        PenLine.DashStyle = DashStyle.Custom
        ' Dash multiplier: the width cubed times m_Scale / 100. Width 2 at Scale 100 gives 8, so a
        ' Dash line is 0.16 on and 0.16 off. GDI+ measures these lengths in multiples of the pen
        ' width.
        LineWidth = tS * CSng(m_LineWidth ^ 3)
        PenLine.DashPattern = MyDashPatern(m_LineStyle, LineWidth)

        Me.m_OutputTo.DrawLine(PenLine, CSng(x1), CSng(y1), CSng(x2), CSng(y2))
        PenLine.Dispose()
    End Sub
#End Region

#Region " LineStyle "
    Public Property LineStyle() As System.Drawing.Drawing2D.DashStyle Implements IGraphicsObject.LineStyle
        Get
            Return Me.m_LineStyle
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.DashStyle)
            Me.m_LineStyle = Value
        End Set
    End Property
#End Region

#Region " LineWidth "
    Public Property LineWidth() As Double Implements IGraphicsObject.LineWidth
        Get
            Return Me.m_LineWidth
        End Get
        Set(ByVal Value As Double)
            Dim dLineWidth As Double
            dLineWidth = Value
            If dLineWidth = 0 Then dLineWidth = 1
            ' Zero and anything outside 1 to 10 become 1, so 12 and 0.5 both give 1, while 2.5 is
            ' kept.
            If dLineWidth >= 1 And dLineWidth <= 10 Then
            Else
                dLineWidth = 1
            End If
            Me.m_LineWidth = dLineWidth
        End Set
    End Property
#End Region

#Region " PenColor "
    Public Property PenColor() As Color Implements IGraphicsObject.PenColor
        Get
            Return Me.m_PenColor
        End Get
        Set(ByVal Value As Color)
            Me.m_PenColor = Value
        End Set
    End Property
#End Region

#Region " PSet "
    Public Sub PSet(ByVal x1 As Double, ByVal y1 As Double) Implements IGraphicsObject.PSet
        Dim objBrush As Brush

        objBrush = New SolidBrush(Me.m_PenColor)
        ' A point is a 0.02 by 0.02 dot in the current page units, with its top-left corner, not
        ' its centre, at (x1, y1).
        Me.m_OutputTo.FillEllipse(objBrush, CSng(x1), CSng(y1), 0.02F, 0.02F)
        objBrush.Dispose()
    End Sub
#End Region

#Region " Rectangle "
    Public Sub Rectangle(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, _
                            ByVal Fill As Boolean) Implements IGraphicsObject.Rectangle
        Dim objBrush As Brush
        Dim penTrace As Pen
        ' Fill and outline are exclusive: a filled rectangle gets no border, and only the outline
        ' uses the pen and line width.
        If Fill = True Then
            objBrush = New SolidBrush(Me.m_BrushColor)
            Me.m_OutputTo.FillRectangle(objBrush, CSng(x1), CSng(y1), CSng(x2 - x1), CSng(y2 - y1))
            objBrush.Dispose()
        Else
            penTrace = New Pen(m_PenColor, PenWidth(m_OutputTo, CSng(m_LineWidth / 100)))
            Me.m_OutputTo.DrawRectangle(penTrace, CSng(x1), CSng(y1), CSng(x2 - x1), CSng(y2 - y1))
            penTrace.Dispose()
        End If

    End Sub
#End Region

#Region " Stretch "
    Public Sub Stretch(ByVal sx As Double, ByVal sy As Double) Implements IGraphicsObject.Stretch

        ' Values are percentages, so 50 halves that axis. Prepend applies the stretch to
        ' coordinates before the scale, rotation and offset the transform already holds.
        Me.m_OutputTo.ScaleTransform(CSng(sx / 100), CSng(sy / 100), Drawing2D.MatrixOrder.Prepend)

    End Sub
#End Region

#Region "Scale"
    Public Property Scale() As Double Implements IGraphicsObject.Scale
        Get
            Return Me.m_Scale
        End Get
        Set(ByVal Value As Double)
            ' Each set multiplies the existing transform. Setting 200 twice leaves a 4x scale
            ' while the property reads 200, until ResetTransform clears it.
            Me.m_Scale = Value
            Me.m_OutputTo.ScaleTransform(CSng(Value / 100), CSng(Value / 100))
        End Set
    End Property
#End Region

#Region " Rotate"
    Public Property Rotate() As Integer Implements IGraphicsObject.Rotate
        Get
            Return Me.m_RotateDegrees
        End Get
        Set(ByVal Value As Integer)
            ' Only stored here; RotateDegrees is what turns the page. Mod keeps the sign, so 370
            ' gives 10 and -370 gives -10.
            Me.m_RotateDegrees = Value Mod 360
        End Set
    End Property
#End Region

#Region " HatchStyle  "
    Public Property HatchStyle() As System.Drawing.Drawing2D.HatchStyle Implements IGraphicsObject.HatchStyle
        Get
            Return Me.m_HatchStyle
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.HatchStyle)
            Me.m_HatchStyle = Value
        End Set
    End Property
#End Region

#Region " DrawString "
    Public Sub DrawString(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal txt As String, ByVal FontSize As Double) Implements IGraphicsObject.DrawString

        Dim objDrawingRect As RectangleF
        Dim b As System.Drawing.SolidBrush
        Dim objDrawingFont As Font


        ' The layout box runs from (x1,y1) to (x2,y2). The text is Times New Roman at FontSize
        ' points, in the pen colour.
        objDrawingRect = New RectangleF(CSng(x1), CSng(y1), CSng(x2 - x1), CSng(y2 - y1))
        objDrawingFont = Nothing

        b = New SolidBrush(Me.m_PenColor)
        objDrawingFont = New Font("times new roman", CSng(FontSize))

        FillString(txt, objDrawingFont, b, objDrawingRect, StringFormat.GenericDefault)
        objDrawingFont.Dispose()
        b.Dispose()

    End Sub
#End Region

#Region " Polygon "
    Public Sub Polygon(ByVal ptsArray() As PointF, ByVal Fill As Boolean) Implements IGraphicsObject.Polygon
        Dim objBrushhatch As HatchBrush
        Dim objpen As Pen
        Dim Factor As Single
        Dim tS As Single

        tS = CSng(Me.m_Scale) / 100
        ' The hatch lines take the pen colour over a fully transparent background, so what lies
        ' beneath shows between the lines.
        objBrushhatch = New HatchBrush(Me.m_HatchStyle, Me.m_PenColor, Color.FromArgb(0, 255, 255, 255))
        objpen = New Pen(Me.m_PenColor, PenWidth(m_OutputTo, CSng(Me.m_LineWidth / 100)))

        objpen.DashStyle = DashStyle.Custom
        ' The dash multiplier here is only Scale / 100, so at Scale 100 a Dash outline is 0.02 on
        ' and 0.02 off in pen widths.
        Factor = tS
        objpen.DashPattern = MyDashPatern(Me.m_LineStyle, Factor)
        ' Fill and outline are exclusive: a filled polygon gets no outline.
        If Fill Then
            Me.m_OutputTo.FillPolygon(objBrushhatch, ptsArray)
        Else
            Me.m_OutputTo.DrawPolygon(objpen, ptsArray)
        End If
        objpen.Dispose()
    End Sub

    Public Sub Curve(ByVal ptsarray() As PointF) Implements IGraphicsObject.Curve
        Dim PenLine As Pen
        Dim tS As Single
        Dim Factor As Double

        tS = CSng(Me.m_Scale) / 100
        ' The pen is one width step wider than in Line, so width 1 gives a 0.02 unit pen.
        PenLine = New Pen(Me.m_PenColor, PenWidth(m_OutputTo, CSng((Me.m_LineWidth + 1) / 100)))

        PenLine.DashStyle = DashStyle.Custom
        ' The multiplier comes from MyFactor's table: width 2 gives 48, so a Dash curve is 0.96 on
        ' and 0.96 off.
        Factor = MyFactor(CInt(Me.m_LineWidth))
        PenLine.DashPattern = MyDashPatern(Me.m_LineStyle, Factor)

        ' Tension 0 joins the points with straight segments, so the line never swings past a data
        ' point.
        Me.m_OutputTo.DrawCurve(PenLine, ptsarray, 0.0F)

        PenLine.Dispose()
    End Sub
#End Region

#Region " Draw a polygon "
    ''' <summary>
    ''' A solid fill in the given colour with no outline; the brush and pen fields are not used.
    ''' </summary>
    Public Sub Polygon1(ByVal ptsarray() As PointF, ByVal FillColor As Color) Implements IGraphicsObject.Polygon
        Dim objBrush As SolidBrush

        objBrush = New SolidBrush(FillColor)

        Me.m_OutputTo.FillPolygon(objBrush, ptsarray)
        objBrush.Dispose()

    End Sub
#End Region

#Region " translate "
    Public Sub Translate(ByVal dx As Double, ByVal dy As Double) Implements IGraphicsObject.Translate
        Me.m_dx = dx
        Me.m_dy = dy
        ' Prepended like Stretch, so the shift is in the current world units. The fields keep only
        ' the latest pair, while the transform accumulates every call's shift.
        Me.m_OutputTo.TranslateTransform(CSng(Me.m_dx), CSng(Me.m_dy))
    End Sub
#End Region

    ''' <summary>
    ''' The bounds a page is measured from: for a preview, those it had when it was made.
    ''' </summary>
    Private ReadOnly Property PageBounds() As RectangleF
        Get
            ' A preview always uses the bounds captured at construction.
            If Me.m_IsPreview Then Return Me.m_PageBounds
            ' Where the bounds come in pixels, and follow each track's clip, an inch page is
            ' measured from the bounds it had when made, its resolution and its scale.
            If m_BoundsInPixels And Me.m_OutputTo.PageUnit = GraphicsUnit.Inch Then
                ' The length of the transform's first column is its x scale, even under rotation.
                ' For example, 5100 pixels at 600 dpi with no world scale and PageScale 1 give 8.5
                ' inches; a world scale of 2 gives 4.25.
                Dim Elements() As Single = Me.m_OutputTo.Transform.Elements
                Dim PageScale As Double = Math.Sqrt(Elements(0) ^ 2 + Elements(1) ^ 2) * Me.m_OutputTo.PageScale
                Return New RectangleF(0, 0, CSng(m_PageBounds.Width / Me.m_OutputTo.DpiX / PageScale), CSng(m_PageBounds.Height / Me.m_OutputTo.DpiY / PageScale))
            End If
            ' Otherwise the visible bounds are already in world units and reflect the current
            ' transform and clip.
            Return Me.m_OutputTo.VisibleClipBounds
        End Get
    End Property

    Public ReadOnly Property Height() As Double Implements IGraphicsObject.Height
        Get
            Dim PageHeight As Double

            ' In landscape only a preview swaps axes and takes the width; a non-preview page keeps
            ' its height.
            If m_Landscape = False Then
                PageHeight = Me.PageBounds.Height
            Else
                If Me.m_IsPreview = True Then
                    PageHeight = Me.PageBounds.Width
                Else
                    PageHeight = Me.PageBounds.Height
                End If
            End If

            ' Preview bounds are divided by 100, so 1100 becomes 11.
            If Me.m_IsPreview = True Then PageHeight = PageHeight / 100
            ' A positive StartY offset lengthens only non-preview pages.
            If Me.m_YOffset > 0 And Me.m_IsPreview = False Then
                PageHeight += Me.m_YOffset
            End If

            ' A fixed 0.001 is always added, so an 11 inch page reports 11.001.
            Return PageHeight + 0.001
        End Get
    End Property

#Region " private function "
    ''' <summary>
    ''' Lengths scale linearly with MultFactor. DashDot with factor 8 gives 0.32 on, 0.24 off, 0.08
    ''' on, 0.24 off, in pen widths.
    ''' </summary>
    Private Function MyDashPatern(ByVal LineStyle As DashStyle, ByVal MultFactor As Double) As Single()
        Dim DashPattern() As Single
        Select Case LineStyle
            ' Dash and Dot build the same equal on/off pair.
            Case DashStyle.Dash
                ReDim DashPattern(1)
                DashPattern(0) = CSng(MultFactor * 0.02)
                DashPattern(1) = CSng(MultFactor * 0.02)
                Return DashPattern
            Case DashStyle.DashDot
                ReDim DashPattern(3)
                DashPattern(0) = CSng(MultFactor * 0.04)
                DashPattern(1) = CSng(MultFactor * 0.03)
                DashPattern(2) = CSng(MultFactor * 0.01)
                DashPattern(3) = CSng(MultFactor * 0.03)
                Return DashPattern
            Case DashStyle.DashDotDot
                ReDim DashPattern(5)
                DashPattern(0) = CSng(MultFactor * 0.04)
                DashPattern(1) = CSng(MultFactor * 0.03)
                DashPattern(2) = CSng(MultFactor * 0.01)
                DashPattern(3) = CSng(MultFactor * 0.03)
                DashPattern(4) = CSng(MultFactor * 0.01)
                DashPattern(5) = CSng(MultFactor * 0.03)
                Return DashPattern
            Case DashStyle.Dot
                ReDim DashPattern(1)
                DashPattern(0) = CSng(MultFactor * 0.02)
                DashPattern(1) = CSng(MultFactor * 0.02)
                Return DashPattern

            ' Solid and every other style get a dash of 1 with a 0.0001 gap, which draws as a
            ' continuous line; MultFactor has no effect here.
            Case Else
                ReDim DashPattern(0 To 1)
                DashPattern(0) = 1.0!
                DashPattern(1) = 0.0001!
                Return DashPattern

        End Select
    End Function

    ''' <summary>
    ''' Widths are clamped to 1 to 10 before indexing the eleven-entry table. Width 1 gives 8, width
    ''' 2 gives 48, widths 3 to 9 give 64, and width 10 gives 16.
    ''' </summary>
    Private Function MyFactor(ByVal LineWidth As Integer) As Double
        Dim d() As Double = {2, 8, 48, 64, 64, 64, 64, 64, 64, 64, 16}
        If LineWidth < 1 Then LineWidth = 1
        If LineWidth > 10 Then LineWidth = 10
        Return d(LineWidth)
    End Function

#End Region

#Region " SetClippingRegion "

    Sub SetClippingRegion(ByVal x1 As Double, ByVal y1 As Double, ByVal Width As Double, ByVal Height As Double) Implements IGraphicsObject.SetClippingRegion
        Dim rect As RectangleF
        Dim rgn As Region


        ' The rectangle is in world coordinates and replaces any earlier clip rather than
        ' intersecting with it. ClearRegion removes it.
        rect = New RectangleF(CSng(x1), CSng(y1), CSng(Width), CSng(Height))

        rgn = New Region(rect)
        Me.m_OutputTo.Clip = rgn
    End Sub

    Sub ClearRegion() Implements IGraphicsObject.ClearRegion
        Me.m_OutputTo.ResetClip()
    End Sub
#End Region

#Region " RenderInColor "
    Public Property RenderInColor() As Boolean Implements IGraphicsObject.RenderInColor
        Get
            Return Me.m_IsColor
        End Get
        Set(ByVal Value As Boolean)
            Me.m_IsColor = Value
        End Set
    End Property
#End Region

#Region " DRwString For Text "
    Public Sub DrawString(ByVal MyFont As Font, ByVal txt As String, ByVal x As Double, ByVal y As Double, ByVal Width As Double, ByVal Height As Double, ByVal just As HorizontalAlignment) Implements IGraphicsObject.DrawString
        Dim objDrawingRect As RectangleF
        Dim objBrush As SolidBrush
        Dim objDrawingFormat As StringFormat

        ' Width and height arrive in 96-per-inch units and are divided by 96, so 192 becomes 2. x
        ' and y are used as given.
        objDrawingRect = New RectangleF(CSng(x), CSng(y), CSng(Width / 96), CSng(Height / 96))
        objBrush = New SolidBrush(Me.m_PenColor)
        objDrawingFormat = New StringFormat
        objDrawingFormat.Alignment = cnvStringAlignment(just)
        objDrawingFormat.LineAlignment = StringAlignment.Near
        ' Text wraps inside the box, and any overflow is cut at a word boundary.
        objDrawingFormat.Trimming = StringTrimming.Word

        FillString(txt, MyFont, objBrush, objDrawingRect, objDrawingFormat)
        objBrush.Dispose()
        objDrawingFormat.Dispose()
    End Sub

    ''' <summary>
    ''' Mono's libgdiplus places DrawString text in pixels whatever the page unit, so the text is
    ''' filled as a path in page units instead, built a hundred times larger and scaled down.
    ''' </summary>
    Private Sub FillString(ByVal txt As String, ByVal MyFont As Font, ByVal objBrush As Brush, ByVal Rect As RectangleF, ByVal Format As StringFormat)
        Dim TextPath As New GraphicsPath
        Dim UnitsPerInch As Single

        ' Units per inch for the current page unit. Pixel, Display and World fall through to DpiX.
        Select Case Me.m_OutputTo.PageUnit
            Case GraphicsUnit.Inch
                UnitsPerInch = 1
            Case GraphicsUnit.Point
                UnitsPerInch = 72
            Case GraphicsUnit.Millimeter
                UnitsPerInch = 25.4F
            Case GraphicsUnit.Document
                UnitsPerInch = 300
            Case Else
                UnitsPerInch = Me.m_OutputTo.DpiX
        End Select
        ' A larger PageScale makes each unit bigger, so fewer fit in an inch: PageScale 2 with
        ' inch units gives 0.5.
        UnitsPerInch = UnitsPerInch / Me.m_OutputTo.PageScale
        ' A 12 point font with inch units and PageScale 1 gives an em of 12 / 72 * 1 * 100 = 16.67
        ' in the path, which becomes 0.1667 inch after the 0.01 matrix. The layout box is enlarged
        ' by the same 100 so wrapping matches.
        TextPath.AddString(txt, MyFont.FontFamily, CInt(MyFont.Style), MyFont.SizeInPoints / 72 * UnitsPerInch * 100, New RectangleF(0, 0, Rect.Width * 100, Rect.Height * 100), Format)
        ' The matrix shrinks the path back and moves it from the origin to the box's corner.
        TextPath.Transform(New Matrix(0.01F, 0, 0, 0.01F, Rect.X, Rect.Y))
        Me.m_OutputTo.FillPath(objBrush, TextPath)
        TextPath.Dispose()
    End Sub

    Private Function cnvStringAlignment(ByVal txtAlign As HorizontalAlignment) As StringAlignment
        Select Case txtAlign
            Case HorizontalAlignment.Left
                Return StringAlignment.Near
            Case HorizontalAlignment.Right
                Return StringAlignment.Far
            Case HorizontalAlignment.Center
                Return StringAlignment.Center
        End Select
        ' Any value outside the three handled cases falls back to Near.
        Return StringAlignment.Near
    End Function
#End Region

#Region " StartY "
    Sub StartY(ByVal y As Double) Implements IGraphicsObject.StartY
        Me.m_YOffset = y
    End Sub
#End Region

#Region " Reset Transform  "
    Sub ResetTransform() Implements IGraphicsObject.ResetTransform
        ' Clears the whole world transform, including Scale, Stretch, Translate and RotateDegrees,
        ' together with the StartY offset.
        Me.m_OutputTo.ResetTransform()
        Me.m_YOffset = 0
    End Sub
#End Region

#Region " IsPreview "
    Public Property IsPreview() As Boolean Implements IGraphicsObject.IsPreview
        Get
            Return Me.m_IsPreview
        End Get
        Set(ByVal Value As Boolean)
            Me.m_IsPreview = Value

        End Set
    End Property
#End Region

#Region "Draw Image (BaseVelocity)"
    Public Sub DrawImage(ByVal BaseImage As Bitmap, ByVal x As Double, ByVal y As Double, ByVal Width As Double, ByVal Height As Double) Implements IGraphicsObject.DrawImage
        ' The bitmap is stretched to fill the given box in the current page units.
        Me.m_OutputTo.DrawImage(BaseImage, CSng(x), CSng(y), CSng(Width), CSng(Height))
    End Sub

#End Region

#Region " Fill region with color having a certain transparency setting "
    Public Sub FillRegion(ByVal rgn As Region, ByVal FillColor As Color, ByVal Transparancy As Double) Implements IGraphicsObject.FillRegion
        Dim objBrush As SolidBrush
        Dim objFillColor As Color
        Dim TransPercent As Double

        ' The argument is an opacity percentage clamped to 5 to 100, and it replaces the colour's
        ' own alpha. For example, 50 gives alpha CInt(127.5) = 128, 0 gives 13, and 150 gives 255.
        TransPercent = (Transparancy / 100)
        If TransPercent < 0.05 Then TransPercent = 0.05
        If TransPercent > 1 Then TransPercent = 1
        objFillColor = Color.FromArgb(CInt(TransPercent * 255), FillColor.R, FillColor.G, FillColor.B)

        objBrush = New SolidBrush(objFillColor)

        FillDeviceRegion(rgn, objBrush)
    End Sub

    ''' <summary>
    ''' Mono's libgdiplus rasterises a path region in its own units, so at inch scale it loses all
    ''' but what lies near the origin: the region is filled in device pixels, the world transform
    ''' followed by the inch-to-pixel scale, and a texture's tile and the clip are placed by the
    ''' same transform.
    ''' </summary>
    Private Sub FillDeviceRegion(ByVal rgn As Region, ByVal objBrush As Brush)
        ' Cloned so that transforming it leaves the caller's region untouched. The Clip property
        ' already returns a copy.
        Dim DeviceRegion As Region = rgn.Clone
        Dim DeviceClip As Region = Me.m_OutputTo.Clip
        ' Saved before the transform, page unit and clip change, so Restore brings back all three.
        Dim State As Drawing2D.GraphicsState = Me.m_OutputTo.Save
        ' Read before ResetTransform. For inch pages the scale is appended after the world
        ' transform, so a point one inch in on a 600 dpi page with PageScale 1 lands at pixel 600.
        Dim ToDevice As Matrix = Me.m_OutputTo.Transform
        If Me.m_OutputTo.PageUnit = GraphicsUnit.Inch Then ToDevice.Scale(Me.m_OutputTo.DpiX * Me.m_OutputTo.PageScale, Me.m_OutputTo.DpiY * Me.m_OutputTo.PageScale, MatrixOrder.Append)
        DeviceRegion.Transform(ToDevice)
        DeviceClip.Transform(ToDevice)
        If TypeOf objBrush Is TextureBrush Then
            ' The clone keeps the caller's brush transform intact. Its tile moves to device space
            ' the same way the region does.
            objBrush = CType(objBrush.Clone, TextureBrush)
            CType(objBrush, TextureBrush).MultiplyTransform(ToDevice, MatrixOrder.Append)
        End If
        Me.m_OutputTo.ResetTransform()
        Me.m_OutputTo.PageUnit = GraphicsUnit.Pixel
        ' libgdiplus keeps a clip's numbers when the page unit changes: it is set again in pixels.
        Me.m_OutputTo.Clip = DeviceClip
        Me.m_OutputTo.FillRegion(objBrush, DeviceRegion)
        Me.m_OutputTo.Restore(State)
    End Sub
#End Region

    Public ReadOnly Property Width() As Double Implements IGraphicsObject.Width
        Get
            Dim PageWidth As Double
            ' In portrait the bounds width is returned, divided by 100 for a preview; unlike
            ' Height, StartY is not added.
            PageWidth = Me.PageBounds.Width
            If m_Landscape = False Then
                If Me.m_IsPreview = True Then PageWidth = PageWidth / 100
                Return PageWidth
            Else ' flipped for landscape orientation
                ' A landscape preview swaps axes and takes the bounds height over 100. A landscape
                ' non-preview keeps its width and adds a positive StartY offset.
                If Me.m_IsPreview = True Then
                    PageWidth = Me.PageBounds.Height
                    PageWidth = PageWidth / 100
                End If
                If Me.m_YOffset > 0 And Me.m_IsPreview = False Then
                    PageWidth += Me.m_YOffset
                End If
                Return PageWidth
            End If

        End Get
    End Property

    Public ReadOnly Property DPIx() As Double Implements IGraphicsObject.DPIx
        Get
            Return Me.m_OutputTo.DpiX
        End Get
    End Property

    Public ReadOnly Property DPIy() As Double Implements IGraphicsObject.DPIy
        Get
            Return Me.m_OutputTo.DpiY
        End Get
    End Property

    Public Sub DrawArrow(ByVal arg As clsArrowItem, ByVal StartDepth As Double, ByVal LeftMargin As Double, ByVal TrackWidth As Double, ByVal StepSize As Double, ByVal Inc As Double, ByVal StartY As Double) Implements IGraphicsObject.DrawArrow
        ' The arrow draws on the raw Graphics. It works in the current page unit, transform and
        ' clip, and ignores the pen and brush fields.
        arg.DrawArrow(Me.m_OutputTo, StartDepth, LeftMargin, TrackWidth, StepSize, Inc, StartY)
    End Sub

    Public Sub FillRegion(ByVal rgn As Region, ByVal brush As TextureBrush) Implements IGraphicsObject.FillRegion
        ' Texture fills take the same device-pixel route as colour fills, where the brush is
        ' cloned before its transform changes.
        FillDeviceRegion(rgn, brush)
    End Sub

    Public Property Landscape() As Boolean Implements IGraphicsObject.Landscape
        Get
            Return Me.m_Landscape
        End Get
        Set(ByVal Value As Boolean)
            Me.m_Landscape = Value
        End Set
    End Property

    Public WriteOnly Property RotateDegrees() As Double Implements IGraphicsObject.RotateDegrees
        Set(ByVal AngleOfRotationValue As Double)            'page units is in inches
            ' Inch units are forced first, so Width and Height, read before the rotation, come out
            ' in inches.
            Me.DrawingUnits = GraphicsUnit.Inch
            Dim w As Double = Me.Width
            Dim h As Double = Me.Height
            ' Both steps are appended, so the rotation and then the shift by the pre-rotation
            ' width and height apply after the existing transform.
            Me.m_OutputTo.RotateTransform(CSng(AngleOfRotationValue), MatrixOrder.Append)
            Me.m_OutputTo.TranslateTransform(CSng(w), CSng(h), Drawing2D.MatrixOrder.Append)
        End Set
    End Property
End Class
