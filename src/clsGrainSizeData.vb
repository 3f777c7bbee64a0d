''' <summary>
''' Stores grain-size attributes in a Hashtable keyed by string or integer and draws the grain-size
''' symbol for one depth interval from the "Ugrnsz" entry. The IGUIEvents handlers have empty
''' bodies, so mouse and paint events change nothing. RenderLitho reads the track's Left and Width
''' and hands the interval to ModGRNSZ.DefGRNSZNet.
''' </summary>
<Serializable()> Public Class clsGrainSizeData
    Implements IAggregates, IGUIEvents
    Private m_GrainSizeData As Hashtable

    Public Sub New()
        m_GrainSizeData = New Hashtable(20)
    End Sub
    ''' <summary>
    ''' Hashtable.Add raises ArgumentException on a duplicate key, whereas the Item setter silently
    ''' replaces the value.
    ''' </summary>
    Public Sub Add(ByVal key As String, ByVal value As Object) Implements IAggregates.Add
        m_GrainSizeData.Add(key, value)
    End Sub

    Public Sub Clear() Implements IAggregates.Clear
        m_GrainSizeData.Clear()
    End Sub

    Public ReadOnly Property Count() As Integer Implements IAggregates.Count
        Get
            Return m_GrainSizeData.Count

        End Get
    End Property

    ''' <summary>
    ''' Integer and string keys are separate Hashtable keys, so Item(1) and Item("1") are different
    ''' entries. Reading a missing key gives Nothing.
    ''' </summary>
    Default Public Overloads Property Item(ByVal key As Integer) As Object
        Get
            If m_GrainSizeData.ContainsKey(key) Then
                Return m_GrainSizeData(key)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Object)
            m_GrainSizeData(key) = value
        End Set
    End Property

    Default Public Overloads Property Item(ByVal key As String) As Object
        Get
            If m_GrainSizeData.ContainsKey(key) Then
                Return m_GrainSizeData(key)
            Else
                Return Nothing

            End If
        End Get
        Set(ByVal value As Object)

            m_GrainSizeData(key) = value
        End Set
    End Property

    Public Sub Remove(ByVal key As Integer) Implements IAggregates.Remove
        If m_GrainSizeData.ContainsKey(key) Then m_GrainSizeData.Remove(key)

    End Sub

    Public Sub Remove(ByVal key As String) Implements IAggregates.Remove
        If m_GrainSizeData.ContainsKey(key) Then m_GrainSizeData.Remove(key)

    End Sub
    Public Sub MouseDblClick(ByVal sender As System.Windows.Forms.PictureBox, ByVal e As System.EventArgs) Implements WeltaLia.IGUIEvents.MouseDblClick

    End Sub

    Public Sub MouseDown(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) Implements WeltaLia.IGUIEvents.MouseDown

    End Sub

    Public Sub MouseMove(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) Implements WeltaLia.IGUIEvents.MouseMove

    End Sub

    Public Sub MouseUp(ByVal sender As System.Windows.Forms.PictureBox, ByVal e As System.Windows.Forms.MouseEventArgs) Implements WeltaLia.IGUIEvents.MouseUp

    End Sub

    Public Sub Paint(ByVal sender As System.Windows.Forms.PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs) Implements WeltaLia.IGUIEvents.Paint

    End Sub

    Public Sub RenderLitho(ByVal objgraphics As IGraphicsObject, ByVal y As Double, ByVal dy As Double, ByVal Track As clsTrackItem)
        Const Byte0 As Byte = 0
        Dim Byte1, Byte2 As Byte
        Dim dblLeft As Double
        Dim dblWidth As Double

        ' A missing entry gives CByte(Nothing), which is 0. A value that is not numeric or falls
        ' outside 0 to 255 raises a conversion error.
        Byte1 = CByte(Item("Ugrnsz"))
        Byte2 = Byte0
        dblWidth = CDbl(Track.Item("Width"))
        dblLeft = CDbl(Track.Item("Left"))
        ' The track's right edge (Left plus Width) is passed as the position, followed by the
        ' width, the interval and the two bytes, the second of which is always 0.
        Call ModGRNSZ.DefGRNSZNet(objgraphics, y, dblLeft + dblWidth, dblWidth, dy, Byte1, Byte2)
    End Sub
End Class
