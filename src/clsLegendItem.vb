''' <summary>
''' Holds one legend entry: the caption, colour and dash style that clsLegendObject uses to draw a
''' sample line with its label. Being serializable, it can be saved with the legend that holds it.
''' </summary>
<Serializable()> _
Public Class clsLegendItem


#Region " Private Members "
    Dim m_Item As String
    Dim m_ItemColor As Color
    ''' <summary>
    ''' Copied to the output's LineStyle before the sample line is drawn.
    ''' </summary>
    Dim m_ItemLineStyle As Drawing2D.DashStyle
#End Region

#Region " Properties "
    Public Property Item() As String
        Get
            Return m_Item
        End Get
        Set(ByVal value As String)
            Me.m_Item = value
        End Set
    End Property

    Public Property Color() As Color
        Get
            Return m_ItemColor
        End Get
        Set(ByVal value As Color)
            Me.m_ItemColor = value
        End Set
    End Property

    Public Property LineStyle() As Drawing2D.DashStyle
        Get
            Return m_ItemLineStyle
        End Get
        Set(ByVal value As Drawing2D.DashStyle)
            Me.m_ItemLineStyle = value
        End Set
    End Property
#End Region

End Class
