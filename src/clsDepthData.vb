''' <summary>
''' Holds depth display settings in a Hashtable keyed by name and draws them into a track.
''' RenderDepth and RenderBitOrientation read the "Depth_LS", "Depth_RS" and "Depth_Bit" entries
''' from this store, and the track's "Left" and "Width" from the clsTrackItem. The IGUIEvents
''' handlers all do nothing, so the object ignores mouse and paint events.
''' </summary>
<Serializable()> Public Class clsDepthData
    Implements IAggregates
    Implements IGUIEvents

    Private m_DepthData As Hashtable

    Public Sub New()
        m_DepthData = New Hashtable(10)
    End Sub

    Public Sub MouseDblClick(ByVal sender As PictureBox, ByVal e As System.EventArgs) _
            Implements IGUIEvents.MouseDblClick
        'do nothing
    End Sub
    Public Sub MouseDown(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) _
            Implements IGUIEvents.MouseDown
        'do nothing
    End Sub
    Public Sub MouseMove(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) _
            Implements IGUIEvents.MouseMove
        'do nothing
    End Sub
    Public Sub MouseUp(ByVal sender As PictureBox, ByVal e As MouseEventArgs) _
            Implements IGUIEvents.MouseUp
        'do nothing
    End Sub
    Public Sub Paint(ByVal sender As PictureBox, ByVal e As PaintEventArgs) _
            Implements IGUIEvents.Paint
        'do nothing
    End Sub

    ''' <summary>
    ''' Unlike a plain Hashtable.Add, this ignores a Nothing key or value and overwrites an existing
    ''' key instead of throwing.
    ''' </summary>
    Public Sub Add(ByVal key As String, ByVal value As Object) _
        Implements IAggregates.Add
        If key Is Nothing Then
            Exit Sub
        Else
            If value Is Nothing Then
                Exit Sub
            Else
                If m_DepthData.ContainsKey(key) Then
                    m_DepthData(key) = value
                Else
                    m_DepthData.Add(key, value)
                End If
            End If
        End If
    End Sub
    Public Sub Clear() _
        Implements IAggregates.Clear
        m_DepthData.Clear()
    End Sub
    Public ReadOnly Property Count() As Integer _
        Implements IAggregates.Count
        Get
            Count = m_DepthData.Count
        End Get
    End Property
    ''' <summary>
    ''' The setter goes through the Hashtable indexer, which adds or replaces the entry; an integer
    ''' key never matches a string key such as "1".
    ''' </summary>
    Public Property Item(ByVal key As Integer) As Object
        Get
            If m_DepthData.ContainsKey(key) Then
                Item = m_DepthData(key)
            Else
                Item = Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            m_DepthData(key) = Value
        End Set
    End Property
    ''' <summary>
    ''' A Nothing key reads as Nothing and is ignored on write. Unlike Add, the setter will store a
    ''' Nothing value, after which the key exists but reads as Nothing.
    ''' </summary>
    Public Property Item(ByVal key As String) As Object
        Get
            If key Is Nothing Then Return Nothing

            If m_DepthData.ContainsKey(key) Then
                Return m_DepthData(key)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            If key IsNot Nothing Then
                m_DepthData(key) = Value
            End If
        End Set
    End Property
    Public Sub Remove(ByVal key As Integer) _
        Implements IAggregates.Remove
        If m_DepthData.ContainsKey(key) Then
            m_DepthData.Remove(key)
        End If
    End Sub
    Public Sub Remove(ByVal key As String) _
        Implements IAggregates.Remove
        If key Is Nothing Then
            Exit Sub
        Else
            If m_DepthData.ContainsKey(key) Then
                m_DepthData.Remove(key)
            End If
        End If
    End Sub

    Public Sub RenderDepth(ByVal objgraphics As IGraphicsObject, ByVal y As Double, _
                           ByVal dy As Double, ByVal Track As clsTrackItem)
        ' Missing settings come back as Nothing and are passed on unchanged. Offsets scale with
        ' track width: for width 2 the left setting is placed at left + 0.45 with the arguments
        ' 0.48 and 0.4, and the right setting is anchored at left + 2 with 0.48 and a fixed 0.1.
        Dim DepthLS As String = Item("Depth_LS")
        Dim DepthRS As String = Item("Depth_RS")
        Dim left As Double = Track.Item("Left")
        Dim width As Double = Track.Item("Width")
        Dim right As Double = left + width

        '
        'depth: left setting
        '
        ModLS.DefLSNet(objgraphics, y, left + 0.225 * width, 0.24 * width, 0.2 * width, dy, DepthLS)
        '
        'depth: right setting
        '
        ModRS.DefRSNet(objgraphics, y, right, 0.24 * width, 0.1, dy, DepthRS)
    End Sub

    Public Sub RenderBitOrientation(ByVal objgraphics As IGraphicsObject, ByVal y As Double, _
                                    ByVal dy As Double, ByVal Track As clsTrackItem)
        Dim mnemonic As String = Item("Depth_Bit")
        Dim left As Double = Track.Item("Left")
        Dim width As Double = Track.Item("Width")
        Dim right As Double = left + width

        ' Nothing and an empty string both end the call without drawing anything.
        If mnemonic Is Nothing Then
            Exit Sub
        Else
            If mnemonic = "" Then
                Exit Sub
            End If
        End If
        ' The label is drawn in white between y and y + 1, and between left - 0.01 and left +
        ' 0.25.
        objgraphics.BrushColor = Color.White
        objgraphics.PenColor = Color.White
        objgraphics.DrawString(y, left - 0.01, _
        y + 1, left + 0.25, mnemonic, 8)
    End Sub
End Class
