' Holds one point of a curve section. It stores the Depth that clsCurveSection turns into the sort
' key, the plotting position X and Y, and the lithology codes for the bands above (ULitho) and
' below (LLitho) the segment that starts here.
Option Strict Off
Option Explicit On 
Public Class clsCurveSectionDataPoint
    ''' <summary>
    ''' Changing Depth after the point is stored does not move it in clsCurveSection, whose key was
    ''' fixed when the point was added.
    ''' </summary>
    Dim m_Depth As Double
    Dim m_x As Double
    Dim m_y As Double
    Dim m_ULitho As String
    Dim m_LLitho As String

    Public Property Depth() As Double
        Get
            Return m_Depth
        End Get
        Set(ByVal Value As Double)
            m_Depth = Value
        End Set
    End Property

    Public Property X() As Double
        Get
            Return m_x
        End Get
        Set(ByVal Value As Double)
            m_x = Value
        End Set
    End Property

    Public Property Y() As Double
        Get
            Return m_y
        End Get
        Set(ByVal Value As Double)
            m_y = Value
        End Set
    End Property

    Public Property ULitho() As String
        Get
            Return m_ULitho
        End Get
        Set(ByVal Value As String)
            m_ULitho = Value
        End Set
    End Property

    Public Property LLitho() As String
        Get
            Return m_LLitho
        End Get
        Set(ByVal Value As String)
            m_LLitho = Value
        End Set
    End Property

End Class
