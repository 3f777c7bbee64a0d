''' <summary>
''' Holds one annotation over a depth interval: a low and a high value, a fill colour, a type
''' number, and the corners x1, y1, x2 and y2 of its rectangle, which callers set. From the
''' rectangle it builds either a plain region or, through CurveRegion, a region bounded by a curve,
''' for clipping. Key and Intersects serve clsAnnotationObject, which orders items by Key and
''' refuses a new item that intersects an existing one.
''' </summary>
<Serializable()> Public Class clsAnnotationItem
    Private m_StartDepth As Double
    Private m_EndDepth As Double
    Private m_Value1 As Double
    Private m_Value2 As Double
    Private m_Color As Color
    Private m_AnnotationType As Integer

    Private m_y1 As Double
    Private m_y2 As Double
    Private m_x1 As Double
    Private m_x2 As Double

    Public Property StartDepth() As Double
        Get
            Return m_StartDepth
        End Get
        Set(ByVal value As Double)
            m_StartDepth = value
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

    Public Property ValueLow() As Double
        Get
            Return m_Value1
        End Get
        Set(ByVal value As Double)
            m_Value1 = value
        End Set
    End Property

    Public Property ValueHigh() As Double
        Get
            Return m_Value2
        End Get
        Set(ByVal value As Double)
            m_Value2 = value
        End Set
    End Property

    Public Property AnnotationType() As Integer
        Get
            Return m_AnnotationType
        End Get
        Set(ByVal value As Integer)
            m_AnnotationType = value
        End Set
    End Property

    Public Property FillColor() As Color
        Get
            Return m_Color
        End Get
        Set(ByVal value As Color)
            m_Color = value
        End Set
    End Property

    Public Property x1() As Double
        Get
            Return m_x1
        End Get
        Set(ByVal value As Double)
            m_x1 = value
        End Set
    End Property

    Public Property x2() As Double
        Get
            Return m_x2
        End Get
        Set(ByVal value As Double)
            m_x2 = value
        End Set
    End Property

    Public Property y1() As Double
        Get
            Return m_y1
        End Get
        Set(ByVal value As Double)
            m_y1 = value
        End Set
    End Property

    Public Property y2() As Double
        Get
            Return m_y2
        End Get
        Set(ByVal value As Double)
            m_y2 = value
        End Set
    End Property

    ''' <summary>
    ''' Normalises the corners by swapping the stored fields, so reading Rect changes x1, x2, y1 and
    ''' y2. For example, with x1 at 5 and x2 at 2, they become 2 and 5 and the width is 3, so width
    ''' and height are never negative.
    ''' </summary>
    Private ReadOnly Property Rect() As RectangleF
        Get
            Dim rct As RectangleF
            Dim swap As Double
            If m_x2 < m_x1 Then
                swap = m_x2
                m_x2 = m_x1
                m_x1 = swap
            End If

            If m_y2 < m_y1 Then
                swap = m_y2
                m_y2 = m_y1
                m_y1 = swap
            End If
            rct = New RectangleF(CSng(m_x1), CSng(m_y1), CSng(m_x2 - m_x1), CSng(m_y2 - m_y1))
            Return rct
        End Get
    End Property

    Public ReadOnly Property RectRegion() As Region
        Get
            Return New Region(Rect)
        End Get
    End Property

    ''' <summary>
    ''' The region between a curve's points and the far side of the rectangle (y2), over the
    ''' rectangle's depths and one point beyond each end, that the annotation types are clipped
    ''' against. It stays about the size of the rectangle, as libgdiplus fills no region of more
    ''' than about two million device pixels.
    ''' </summary>
    Public Function CurveRegion(ByVal Pts() As PointF, ByVal Count As Integer) As Region
        Dim Bounds As RectangleF = Rect
        Dim Polygon As New List(Of PointF)
        Dim i As Integer
        For i = 0 To Count - 1
            ' Both neighbour indexes are clamped to the array ends, so the first and last points
            ' are tested against themselves.
            If Pts(Math.Min(i + 1, Count - 1)).X >= Bounds.Left And Pts(Math.Max(i - 1, 0)).X <= Bounds.Right Then Polygon.Add(Pts(i))
        Next i
        ' When no point lies near the rectangle, the result is an empty region, and clipping to it
        ' hides everything.
        If Polygon.Count = 0 Then Return New Region(RectangleF.Empty)
        ' Drops edges from the first and last kept points down to Bounds.Bottom, which is y2 after
        ' Rect's swap, to close the shape.
        Polygon.Insert(0, New PointF(Polygon(0).X, Bounds.Bottom))
        Polygon.Add(New PointF(Polygon(Polygon.Count - 1).X, Bounds.Bottom))
        Dim Path As New Drawing2D.GraphicsPath(Drawing2D.FillMode.Winding)
        Path.AddPolygon(Polygon.ToArray)
        CurveRegion = New Region(Path)
        Path.Dispose()
    End Function

    ''' <summary>
    ''' Copies the depths, values, colour and type but not the rectangle corners, which stay as they
    ''' were on this item.
    ''' </summary>
    Public Sub SetEqualTo(ByVal Arg As clsAnnotationItem)
        m_StartDepth = Arg.StartDepth
        m_EndDepth = Arg.EndDepth
        m_Value1 = Arg.ValueLow
        m_Value2 = Arg.ValueHigh
        m_Color = Arg.FillColor
        m_AnnotationType = Arg.AnnotationType
    End Sub

    Public ReadOnly Property Key() As String
        Get
            ' The zero padding makes string order match depth order for depths from 0 to 99999.99,
            ' and the SortedList in clsAnnotationObject depends on this. For example, 123.456
            ' gives 00123.46, so start depths that round to the same hundredth share a key.
            Return Format(m_StartDepth, "00000.00")
        End Get
    End Property

    Public ReadOnly Property [ToString]() As String
        Get
            Dim strResult As String

            strResult = Format(m_StartDepth, "####0.0") & "-"
            ' The type is shown counted from 1. For example, start 100, end 150.2 and type 0 give
            ' 100.0-150.2 Type:1.
            strResult = strResult & Format(m_EndDepth, "####0.0") & " Type:" & (m_AnnotationType + 1).ToString
            Return strResult
        End Get
    End Property

    ''' <summary>
    ''' Arg's start and end are tested against this interval, and an arg that encloses it also
    ''' intersects. The 0.01 margins let intervals
    ''' touch: with this item at 100-150, an arg at 150-200 does not intersect.
    ''' </summary>
    Public Function Intersects(ByVal arg As clsAnnotationItem) As Boolean
        Dim Start As Double
        Start = arg.StartDepth
        If Start >= m_StartDepth And Start <= m_EndDepth - 0.01 Then Return True
        Dim [End] As Double
        [End] = arg.EndDepth
        ' With this item at 100-150, an arg ending at 100 does not intersect here, but one ending
        ' at 120 does.
        If [End] >= m_StartDepth + 0.01 And [End] <= m_EndDepth Then Return True
        If Start <= m_StartDepth And [End] >= m_EndDepth Then Return True
        Return False
    End Function
End Class
