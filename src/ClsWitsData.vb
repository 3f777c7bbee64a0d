''' <summary>
''' Holds four Double values, Gas, Rop, HoleDepth and LagDepth, each behind a plain get/set property
''' with no validation or conversion.
''' </summary>
Public Class ClsWitsData

    Private m_Gas As Double
    Private m_ROP As Double
    Private m_HoleDepth As Double
    Private m_LagDepth As Double

    Public Sub New()
        ' All four start at -9999 rather than 0, so a property that was never assigned reads back
        ' as -9999 and can be told apart from a real zero.
        m_Gas = -9999
        m_ROP = -9999
        m_LagDepth = -9999
        m_HoleDepth = -9999

    End Sub


    Public Property Gas() As Double
        Get
            Return m_Gas
        End Get
        Set(ByVal Value As Double)
            m_Gas = Value
        End Set
    End Property
    Public Property Rop() As Double
        Get
            Return m_ROP
        End Get
        Set(ByVal Value As Double)
            m_ROP = Value
        End Set
    End Property
    Public Property HoleDepth() As Double
        Get
            Return m_HoleDepth
        End Get
        Set(ByVal Value As Double)
            m_HoleDepth = Value
        End Set
    End Property
    Public Property LagDepth() As Double
        Get
            Return m_LagDepth
        End Get
        Set(ByVal Value As Double)
            m_LagDepth = Value
        End Set
    End Property
End Class
