' Describes one arrow between two depths, with each end placed across the track as a fraction of
' the track width, and draws it. DrawArrow turns the depths and edges into device points and
' builds a rotated rectangle around the line as the hit region. It then draws the shaft and the
' head. The region is not serialised, and clsArrowObject clears it before each render, so Rgn
' stays Nothing until DrawArrow runs again.
Imports System.Drawing.Drawing2D

<Serializable()> Public Class clsArrowItem
    Private m_ArrowColor As Color = Color.Black
    ''' <summary>
    ''' In DrawArrow, the head is ArrowWidth shaft widths wide and ArrowHeight shaft widths long.
    ''' RotateRectangle also uses ArrowWidth, placing the hit band 0.1 times ArrowWidth on either
    ''' side of the line.
    ''' </summary>
    Private m_ArrowWidth As Double = 2.5
    '' In Inches
    Private m_ArrowHeight As Double = 3.28
    '' In Feet
    Private m_ArrowFill As Boolean = True
    ''' <summary>
    ''' DrawArrow divides this by 100 to get the shaft width, so the default of 2.0 draws a shaft
    ''' 0.02 wide.
    ''' </summary>
    Private m_ArrowThick As Double = 2.0    '' In Points

    Private m_EndDepth As Double
    Private m_StartDepth As Double
    Private m_EdgeStart As Double
    Private m_EdgeEnd As Double
    Private m_Rect(3) As PointF
    <NonSerialized()> Private m_Region As Region
    Private m_StartPoint As PointF
    Private m_EndPoint As PointF

    Public Property Rgn() As Region
        Get
            Return m_Region
        End Get
        Set(ByVal value As Region)
            m_Region = value
        End Set
    End Property

    Public Property ArrowColor() As Color
        Get
            Return m_ArrowColor
        End Get
        Set(ByVal value As Color)
            m_ArrowColor = value
        End Set
    End Property

    Public Property ArrowWidth() As Double
        Get
            Return m_ArrowWidth
        End Get
        Set(ByVal value As Double)
            m_ArrowWidth = value
        End Set
    End Property

    Public Property ArrowHeight() As Double
        Get
            Return m_ArrowHeight
        End Get
        Set(ByVal value As Double)
            m_ArrowHeight = value
        End Set
    End Property

    Public Property ArrowFill() As Boolean
        Get
            Return m_ArrowFill
        End Get
        Set(ByVal value As Boolean)
            m_ArrowFill = value
        End Set
    End Property

    Public Property ArrowThickness() As Double
        Get
            Return m_ArrowThick
        End Get
        Set(ByVal value As Double)
            m_ArrowThick = value
        End Set
    End Property

    Public Property EndEdge() As Double
        Get
            Return m_EdgeEnd
        End Get
        Set(ByVal value As Double)
            m_EdgeEnd = value
        End Set
    End Property

    Public Property StartEdge() As Double
        Get
            Return m_EdgeStart
        End Get
        Set(ByVal value As Double)
            m_EdgeStart = value
        End Set
    End Property

    Public Property EndDepth() As Double
        Get
            Return m_EndDepth
        End Get
        Set(ByVal value As Double)
            m_EndDepth = value
        End Set
    End Property

    Public Property StartDepth() As Double
        Get
            Return m_StartDepth
        End Get
        Set(ByVal value As Double)
            m_StartDepth = value
        End Set
    End Property

    Public ReadOnly Property Rect() As PointF()
        Get
            Return m_Rect
        End Get
    End Property

    Public ReadOnly Property StartPoint() As PointF
        Get
            Return m_StartPoint
        End Get
    End Property

    Public ReadOnly Property EndPoint() As PointF
        Get
            Return m_EndPoint
        End Get
    End Property

    ''' <summary>
    ''' Draws the arrow as frmArrowProperties previews it: a shaft ArrowThickness hundredths of an
    ''' inch wide and a head ArrowWidth shaft widths wide and ArrowHeight long, filled or outlined.
    ''' The shapes are drawn as polygons, which mono's libgdiplus draws where it drops line caps,
    ''' and a hairline along the shaft keeps one thinner than a pixel in sight.
    ''' Depth runs along X from StartY at Inc per StepSize, and the edges across the track from
    ''' LeftMargin. The rotated rectangle around the line becomes the region that ArrowAtMouse
    ''' tests.
    ''' </summary>
    Public Sub DrawArrow(ByVal g As Graphics, ByVal StartDepth As Double, ByVal LeftMargin As Double, ByVal TrackWidth As Double, ByVal StepSize As Double, ByVal Inc As Double, ByVal StartY As Double)
        Dim ShaftWidth As Double = m_ArrowThick / 100
        Dim rPath As New GraphicsPath
        Dim Length, Ux, Uy, HeadX, HeadY As Double
        Dim Brush As New SolidBrush(m_ArrowColor)

        ' Depth maps to X and edge to Y. With a view start depth of 1000, StepSize 0.5, Inc 0.01
        ' and StartY 1, an arrow depth of 1010 lands at X 1.2. With LeftMargin 0.5 and TrackWidth
        ' 2, an edge of 0.25 lands at Y 1.0.
        m_StartPoint = New PointF(CSng((m_StartDepth - StartDepth) / StepSize * Inc + StartY), CSng(LeftMargin + m_EdgeStart * TrackWidth))
        m_EndPoint = New PointF(CSng((m_EndDepth - StartDepth) / StepSize * Inc + StartY), CSng(LeftMargin + m_EdgeEnd * TrackWidth))
        ' The rectangle is built and rotated about the origin first, and only then moved to the
        ' start point. Moving it first would rotate it about the wrong point.
        RotateRectangle(TrackWidth, StepSize, Inc)
        For index As Integer = 0 To 3
            m_Rect(index).X += m_StartPoint.X
            m_Rect(index).Y += m_StartPoint.Y
        Next
        rPath.AddPolygon(m_Rect)
        m_Region = New Region(rPath)

        ' (Ux, Uy) runs along the arrow and (-Uy, Ux) across it; the head starts at (HeadX, HeadY).
        Length = Math.Sqrt((m_EndPoint.X - m_StartPoint.X) ^ 2 + (m_EndPoint.Y - m_StartPoint.Y) ^ 2)
        ' A zero-length arrow keeps its hit region but draws nothing, which also avoids the
        ' division by Length below.
        If Length = 0 Then Exit Sub
        Ux = (m_EndPoint.X - m_StartPoint.X) / Length
        Uy = (m_EndPoint.Y - m_StartPoint.Y) / Length
        ' The head base sits ArrowHeight shaft widths back from the tip. With the defaults, that
        ' is 3.28 times 0.02, or 0.0656.
        HeadX = m_EndPoint.X - Ux * m_ArrowHeight * ShaftWidth
        HeadY = m_EndPoint.Y - Uy * m_ArrowHeight * ShaftWidth
        ' The shaft is a rectangle ShaftWidth wide, centred on the line, running from the start
        ' point to the head base.
        g.FillPolygon(Brush, New PointF() {ArrowPoint(m_StartPoint.X, m_StartPoint.Y, -Uy, Ux, ShaftWidth / 2), ArrowPoint(m_StartPoint.X, m_StartPoint.Y, -Uy, Ux, -ShaftWidth / 2), ArrowPoint(HeadX, HeadY, -Uy, Ux, -ShaftWidth / 2), ArrowPoint(HeadX, HeadY, -Uy, Ux, ShaftWidth / 2)})
        Dim Hairline As New Pen(m_ArrowColor, 0)
        g.DrawLine(Hairline, m_StartPoint, New PointF(CSng(HeadX), CSng(HeadY)))
        Hairline.Dispose()
        ' The head is a triangle from the tip to two base points that are ArrowWidth times
        ' ShaftWidth apart, which is 0.05 with the defaults.
        Dim Head() As PointF = {m_EndPoint, ArrowPoint(HeadX, HeadY, -Uy, Ux, m_ArrowWidth * ShaftWidth / 2), ArrowPoint(HeadX, HeadY, -Uy, Ux, -m_ArrowWidth * ShaftWidth / 2)}
        If m_ArrowFill Then g.FillPolygon(Brush, Head) Else g.DrawPolygon(New Pen(m_ArrowColor, clsGraphicOutput.PenWidth(g, CSng(ShaftWidth))), Head)
        Brush.Dispose()
    End Sub

    ''' <summary>
    ''' Moves the point (X, Y) by Distance along the unit direction (Nx, Ny). DrawArrow passes the
    ''' normal (-Uy, Ux) to step across the line.
    ''' </summary>
    Private Function ArrowPoint(ByVal X As Double, ByVal Y As Double, ByVal Nx As Double, ByVal Ny As Double, ByVal Distance As Double) As PointF
        Return New PointF(CSng(X + Nx * Distance), CSng(Y + Ny * Distance))
    End Function

    Private Sub RotateRectangle(ByVal TrackWidth As Double, ByVal StepSize As Double, ByVal Inc As Double)
        ' X and Y are the arrow's extent in device units, computed as in DrawArrow. For example,
        ' with X 0.3 and Y 0.4, the rectangle is 0.5 long and turned by about 0.927 radians.
        Dim Y As Double = (m_EdgeEnd - m_EdgeStart) * TrackWidth
        Dim X As Double = (m_EndDepth - m_StartDepth) / StepSize * Inc
        Dim length As Double = Math.Sqrt(X * X + Y * Y)
        Dim theta As Double = Math.Atan2(Y, X)

        ' Before rotation, the corners run from 0 to length along X and 0.1 times ArrowWidth
        ' either side across the line, which is 0.25 with the default width.
        m_Rect(0).X = 0.0
        m_Rect(0).Y = 0.1 * m_ArrowWidth
        m_Rect(1).X = 0.0
        m_Rect(1).Y = -0.1 * m_ArrowWidth
        m_Rect(2).X = CSng(length)
        m_Rect(2).Y = -0.1 * m_ArrowWidth
        m_Rect(3).X = CSng(length)
        m_Rect(3).Y = 0.1 * m_ArrowWidth
        For index As Integer = 0 To 3
            RotatePoint(m_Rect(index).X, m_Rect(index).Y, theta)
        Next
    End Sub

    ''' <summary>
    ''' Rotates a point by converting it to polar form and adding Theta to its angle. The origin
    ''' stays where it is because its magnitude is 0.
    ''' </summary>
    Private Sub RotatePoint(ByRef x As Single, ByRef y As Single, ByVal Theta As Double)
        Dim Mag As Double
        Dim Phi As Double = Math.Atan2(y, x)
        Dim newphi As Double = Theta
        Mag = Math.Sqrt(x * x + y * y)
        x = Mag * Math.Cos(Phi + newphi)
        y = Mag * Math.Sin(Phi + newphi)
    End Sub

End Class
