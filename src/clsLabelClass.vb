''' <summary>
''' Ties a WinForms Label to a text item on a track so the user can drag and resize it. A left press
''' records the grab point, the label's left edge and whether the press began in the right-hand 30
''' pixels. Moving with the button held then drags or resizes the label, and releasing writes its
''' position and size back into the text item in track units. Vertical drags stay inside the track's
''' Left to Left plus Width span, converted with DPIy, Zoom and the scroll value. TrackItem, the DPI
''' values, Zoom, PixelsPerMeter and the label must be set before mouse events arrive. CleanUp drops
''' all four held references.
''' </summary>
Public Class clsLabelClass
    Implements ICleanUp

#Region " Private Members "
    Private WithEvents m_TextLabel As Label
    Dim m_labelX As Integer
    Dim m_labelY As Integer
    Dim m_Font As Font
    Dim m_Depth As Double
    Dim m_Deleg As ModDelegates.LabelToText
    ''' <summary>
    ''' Created from the label and used only to measure wrapped text while resizing; this class
    ''' disposes it.
    ''' </summary>
    Dim m_Graphics As Graphics
    Dim m_TextItem As clsTextItem
    Dim m_PixelsPerMeter As Double
    Dim m_Left As Double
    Dim m_Zoom As Double
    Dim m_VscrollValue As Integer
    Dim m_TrackItem As clsTrackItem
    Dim m_DPIx As Double
    Dim m_DPIy As Double
    ''' <summary>
    ''' Once set by a press in the resize strip, resize mode lasts for the whole drag, even after
    ''' the pointer leaves the strip, until the release.
    ''' </summary>
    Dim m_ResizeBox As Boolean
#End Region

#Region " Properties "
    Public Property DPIy() As Double
        Get
            Return m_DPIy
        End Get
        Set(ByVal value As Double)
            m_DPIy = value
        End Set
    End Property

    Public Property DPIx() As Double
        Get
            Return m_DPIx
        End Get
        Set(ByVal value As Double)
            m_DPIx = value
        End Set
    End Property
    Public Property TrackItem() As clsTrackItem
        Get
            Return m_TrackItem
        End Get
        Set(ByVal value As clsTrackItem)
            Me.m_TrackItem = value
        End Set
    End Property

    Public Property PixelsPerMeter() As Double
        Get
            Return m_PixelsPerMeter
        End Get
        Set(ByVal value As Double)
            m_PixelsPerMeter = value
        End Set
    End Property
    Public Property Zoom() As Double
        Get
            Return m_Zoom
        End Get
        Set(ByVal value As Double)
            m_Zoom = value
        End Set
    End Property
    Public Property VScrollValue() As Integer
        Get
            Return m_VscrollValue
        End Get
        Set(ByVal value As Integer)
            m_VscrollValue = value
        End Set
    End Property

    Public Property TextItem() As clsTextItem
        Get
            Return m_TextItem
        End Get
        Set(ByVal value As clsTextItem)
            Me.m_TextItem = value
        End Set
    End Property

    Public Property LabelToText() As [Delegate]
        Get
            Return m_Deleg
        End Get
        Set(ByVal value As [Delegate])
            ' A value of another delegate type throws InvalidCastException; Nothing is accepted.
            m_Deleg = CType(value, ModDelegates.LabelToText)
        End Set
    End Property

    Public Property Setlabel() As Label
        Get
            Return m_TextLabel
        End Get
        Set(ByVal value As Label)
            m_TextLabel = value
            ' The old Graphics is disposed before a new one is made. Setting Nothing only releases
            ' it, which CleanUp relies on.
            If m_Graphics IsNot Nothing Then
                m_Graphics.Dispose()
                m_Graphics = Nothing
            End If
            If value Is Nothing Then
            Else
                m_Graphics = m_TextLabel.CreateGraphics
            End If
        End Set
    End Property

    Public Property Font() As Font
        Get
            Return m_Font
        End Get
        Set(ByVal value As Font)
            m_Font = value
            ' The label must already be set, or this line throws.
            m_TextLabel.Font = m_Font
        End Set
    End Property
#End Region

#Region " Label Events "
    Private Sub m_TextLabel_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_TextLabel.MouseDoubleClick
        ' Forwards the label and the mouse arguments to the delegate. With no delegate set, this
        ' throws.
        m_Deleg.DynamicInvoke(sender, e)
    End Sub

    Private Sub m_TextLabel_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_TextLabel.MouseDown
        Dim objLabel As Label
        objLabel = CType(sender, Label)
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        m_labelX = e.X
        m_labelY = e.Y
        m_Left = objLabel.Left
        ' For a label 200 pixels wide, a press at X 175 starts a resize and a press at X 160
        ' starts a move.
        If e.X > objLabel.Width - 30 Then
            m_ResizeBox = True
        Else
            m_ResizeBox = False
        End If
    End Sub

    Private Sub m_TextLabel_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_TextLabel.MouseMove
        Dim curTop As Double
        Dim objLabel As Label
        Dim LabelDepth As Double
        Dim LabelEnd As Double
        Dim VScrollValue As Double
        Dim TextSize As SizeF
        objLabel = CType(sender, Label)
        LabelDepth = CDbl(m_TrackItem.Item("Left"))
        LabelEnd = LabelDepth + CDbl(m_TrackItem.Item("Width"))
        ' Scroll steps are tenths of a track unit. Scroll 50 at DPIy 96 and Zoom 1 is 480 pixels
        ' of content above the view.
        VScrollValue = m_VscrollValue * 0.1 * m_DPIy * m_Zoom

        ' The cursor is updated on every move, with or without a button held.
        If e.X > objLabel.Width - 30 Or m_ResizeBox = True Then
            objLabel.Cursor = Windows.Forms.Cursors.SizeWE
        Else
            objLabel.Cursor = Windows.Forms.Cursors.SizeAll
        End If

        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        If m_ResizeBox = False Then
            If m_TrackItem.FixedTextBoxWidth = False Then
                curTop = objLabel.Top + VScrollValue + (e.Y - m_labelY)
                ' The new top, in scrolled content pixels, must stay more than 3 pixels inside
                ' both ends of the span. For Left 1, Width 2, DPIy 96 and Zoom 1, the top must be
                ' above 99 and its bottom below 285.
                If curTop > LabelDepth * m_DPIy * m_Zoom + 3 And (curTop + objLabel.Height) < LabelEnd * m_DPIy * m_Zoom - 3 Then
                    objLabel.Top = objLabel.Top + (e.Y - m_labelY)
                End If
            End If
            ' Horizontal drags are never constrained.
            objLabel.Left = objLabel.Left + (e.X - m_labelX)
        Else
            ' This sets the width to e.X, so the right edge follows the pointer.
            objLabel.Width += (e.X - objLabel.Width)
            If m_TrackItem.FixedTextBoxWidth = False Then
                TextSize = m_Graphics.MeasureString(objLabel.Text, objLabel.Font, objLabel.Width)
                ' A free box grows to fit its wrapped text plus 15 pixels, while a fixed box takes
                ' the track's width in pixels.
                objLabel.Height = CInt(TextSize.Height) + 15
            Else
                objLabel.Height = CInt(CDbl(m_TrackItem.Item("Width")) * m_DPIy * m_Zoom)
            End If
            ' The parent repaints so that traces of the old size are cleared.
            objLabel.Parent.Refresh()
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_TextLabel.DoubleClick

    End Sub

    Private Sub m_TextLabel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_TextLabel.MouseUp
        Dim objLabel As Label
        Dim dblDepth As Double
        Dim StepSize As Double

        objLabel = CType(sender, Label)
        StepSize = m_TrackItem.StepSize
        ' A zero step is treated as 1 so the depth snap below never divides by zero.
        If StepSize = 0 Then StepSize = 1
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        m_ResizeBox = False

        If m_TextItem IsNot Nothing Then
            ' The inverse of the drag conversion, stored relative to the track's Left. Top 150 at
            ' DPIy 96, Zoom 1, scroll 0 and Left 1 gives 0.5625.
            m_TextItem.Item("Top") = (objLabel.Top / (m_DPIy * m_Zoom)) + (m_VscrollValue * 0.1) - CDbl(m_TrackItem.Item("Left"))
            m_TextItem.Item("Width") = objLabel.Width
            m_TextItem.Item("Height") = objLabel.Height

            dblDepth = CDbl(m_TextItem.Item("Depth"))
            ' The horizontal distance since the press moves the depth. Fix truncates toward zero
            ' to a StepSize multiple, and the 0.001 absorbs rounding: 10.2499 with step 0.25 snaps
            ' to 10.25.
            dblDepth = dblDepth + ((objLabel.Left - m_Left) / m_PixelsPerMeter)
            m_TextItem.Item("Depth") = Fix((dblDepth / StepSize) + 0.001) * StepSize
        End If
    End Sub
#End Region

#Region " Clean Up "
    Public Sub CleanUp() Implements ICleanUp.CleanUp
        ' Assigning Nothing to the WithEvents label also unhooks its event handlers.
        Me.Setlabel = Nothing
        Me.TextItem = Nothing
        Me.LabelToText = Nothing
        Me.TrackItem = Nothing
    End Sub
#End Region

End Class
