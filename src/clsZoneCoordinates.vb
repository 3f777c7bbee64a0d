''' <summary>
''' Holds one X position and a vertical span given by YTop and YBottom, and nothing checks which of
''' the two is larger.
''' </summary>
Public Class clsZoneCoordinates

    Private m_X As Double
    Private m_YTop As Double
    Private m_YBottom As Double

    Public Property YBottom() As Double
        Get
            Return m_YBottom
        End Get
        Set(ByVal Value As Double)
            m_YBottom = Value
        End Set
    End Property

    Public Property YTop() As Double
        Get
            Return m_YTop
        End Get
        Set(ByVal Value As Double)
            m_YTop = Value
        End Set
    End Property
    Public Property X() As Double
        Get
            Return m_X
        End Get
        Set(ByVal Value As Double)
            m_X = Value
        End Set
    End Property
End Class
