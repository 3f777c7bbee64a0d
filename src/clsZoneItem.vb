''' <summary>
''' Describes one zone over the depth interval ZoneMDStart to ZoneMDEnd, with a TVD top and bottom
''' at each end. GetTVDTop and GetTVDBottom interpolate linearly between those end values,
''' IsInDepthRange tests the interval inclusively, and the ToString property gives the label shown
''' when clsZoneObject fills a ListBox.
''' </summary>
<Serializable()> _
Public Class clsZoneItem

    Private m_ZoneMDStart As Double
    Private m_ZoneTVDStartTop As Double
    Private m_ZoneTVDStartBottom As Double
    Private m_ZoneMDEnd As Double
    Private m_ZoneTVDEndTop As Double
    Private m_ZoneTVDEndBottom As Double

    Public Property ZoneMDStart() As Double
        Get
            Return m_ZoneMDStart
        End Get
        Set(ByVal Value As Double)
            m_ZoneMDStart = Value
        End Set
    End Property

    Public Property ZoneTVDStartTop() As Double
        Get
            Return m_ZoneTVDStartTop
        End Get
        Set(ByVal Value As Double)
            m_ZoneTVDStartTop = Value
        End Set
    End Property

    Public Property ZoneTVDStartBottom() As Double
        Get
            Return m_ZoneTVDStartBottom
        End Get
        Set(ByVal Value As Double)
            m_ZoneTVDStartBottom = Value
        End Set
    End Property

    Public Property ZoneMDEnd() As Double
        Get
            Return m_ZoneMDEnd
        End Get
        Set(ByVal Value As Double)
            m_ZoneMDEnd = Value
        End Set
    End Property

    Public Property ZoneTVDEndTop() As Double
        Get
            Return m_ZoneTVDEndTop
        End Get
        Set(ByVal Value As Double)
            m_ZoneTVDEndTop = Value
        End Set
    End Property

    Public Property ZoneTVDEndBottom() As Double
        Get
            Return m_ZoneTVDEndBottom
        End Get
        Set(ByVal Value As Double)
            m_ZoneTVDEndBottom = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared as a property, this hides Object.ToString, and FillListBox binds DisplayMember to
    ''' it by name; with start 1000 and end 1250.26 it gives "1000.0 - 1250.3".
    ''' </summary>
    Public ReadOnly Property ToString() As String
        Get

            Dim BeginNum As String = ""

            Dim endNum As String = ""

            BeginNum = Format(Me.m_ZoneMDStart, "####0.0")
            endNum = Format(Me.m_ZoneMDEnd, "####0.0")

            ToString = BeginNum & " - " & endNum

        End Get

    End Property

    Public Function GetTVDTop(ByVal Depth As Double) As Double

        Dim dblTemp As Double

        ' Straight-line interpolation: start 1000, end 2000 and a TVD top running from 900 to 1500
        ' give 900 + 250 * 600 / 1000 = 1050 at depth 1250. Depths outside the interval
        ' extrapolate, and equal start and end depths give Infinity or NaN rather than an
        ' exception.
        dblTemp = m_ZoneTVDStartTop + ((Depth - m_ZoneMDStart) * (m_ZoneTVDEndTop - m_ZoneTVDStartTop) / (m_ZoneMDEnd - m_ZoneMDStart))
        Return dblTemp

    End Function


    Public Function GetTVDBottom(ByVal Depth As Double) As Double

        Dim dblTemp As Double

        dblTemp = m_ZoneTVDStartBottom + ((Depth - m_ZoneMDStart) * (ZoneTVDEndBottom - m_ZoneTVDStartBottom) / (m_ZoneMDEnd - m_ZoneMDStart))
        Return dblTemp

    End Function

    Public Function IsInDepthRange(ByVal Depth As Double) As Boolean
        ' Both ends are inclusive, and if ZoneMDStart exceeds ZoneMDEnd no depth matches.
        If Depth >= m_ZoneMDStart AndAlso Depth <= m_ZoneMDEnd Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
