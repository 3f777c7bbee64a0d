''' <summary>
''' Pairs a bitmap with a depth and an integer key. Setting Image copies the bitmap's size into
''' Width and Height, while setting Nothing keeps the old size. Width and Height can also be set on
''' their own afterwards, so they need not match the current image.
''' </summary>
<Serializable()> Public Class clsBitmapItem
    Private m_Image As Bitmap
    Private m_Width As Integer
    Private m_Height As Integer
    Private m_Depth As Double
    Private m_Key As Integer

    Public Property Key() As Integer
        Get
            Return m_Key
        End Get
        Set(ByVal value As Integer)
            m_Key = value
        End Set
    End Property

    Public Property Image() As Bitmap
        Get
            Return m_Image
        End Get
        Set(ByVal value As Bitmap)
            m_Image = value
            If Not value Is Nothing Then
                m_Width = value.Width
                m_Height = value.Height
            End If
        End Set
    End Property

    Public Property Width() As Integer
        Get
            Return m_Width
        End Get
        Set(ByVal value As Integer)
            m_Width = value
        End Set
    End Property

    Public Property Height() As Integer
        Get
            Return m_Height
        End Get
        Set(ByVal value As Integer)
            m_Height = value
        End Set
    End Property

    Public Property Depth() As Double
        Get
            Return m_Depth
        End Get
        Set(ByVal value As Double)
            m_Depth = value
        End Set
    End Property

End Class
