' A dialog that edits an arrow item's head width and height, fill, line thickness and color,
' keeping working copies in fields and redrawing a preview whenever one changes. The caller
' assigns ArrowProperties first, which copies the item's values into the fields and controls.
' After the form hides, the caller checks PressedOK or PressedDelete. Reading ArrowProperties
' writes the edited values back into that same item object.
Imports System.Drawing.Drawing2D

Public Class frmArrowProperties
    Private m_ArrowColor As Color
    ''' <summary>
    ''' Width is only ever taken from the assigned item; no handler here changes it.
    ''' </summary>
    Private m_ArrowWidth As Double = 2.5
    Private m_ArrowHeight As Double = 0.5
    Private m_ArrowFill As Boolean = False
    Private m_ArrowThick As Double = 0.05
    Private m_ArrowClass As clsArrowItem
    Private m_PressedOK As Boolean

    Private m_PressedDelete As Boolean

    ReadOnly Property PressedDelete() As Boolean
        Get
            Return m_PressedDelete
        End Get
    End Property

    ReadOnly Property PressedOK() As Boolean
        Get
            Return m_PressedOK
        End Get
    End Property

    Property ArrowProperties() As clsArrowItem
        Get
            ' Returns Nothing if no item was assigned; otherwise it updates and returns the same
            ' object, with the color read from the button that mirrors m_ArrowColor.
            If Not (m_ArrowClass Is Nothing) Then
                With m_ArrowClass
                    .ArrowWidth = m_ArrowWidth
                    .ArrowHeight = m_ArrowHeight
                    .ArrowFill = m_ArrowFill
                    .ArrowThickness = m_ArrowThick
                    .ArrowColor = btnColor.BackColor
                End With
            End If
            Return m_ArrowClass
        End Get
        Set(ByVal value As clsArrowItem)
            m_ArrowClass = value
            m_ArrowWidth = m_ArrowClass.ArrowWidth
            m_ArrowHeight = m_ArrowClass.ArrowHeight
            m_ArrowFill = m_ArrowClass.ArrowFill
            m_ArrowThick = m_ArrowClass.ArrowThickness
            m_ArrowColor = m_ArrowClass.ArrowColor
            btnColor.BackColor = m_ArrowColor
            LineThickness.Value = m_ArrowThick
            ' The scroll bar stores the height times 25, so a height of 0.4 becomes 10, and the
            ' Scroll handler divides by 25 to get 0.4 back.
            HScrollBar1.Value = m_ArrowHeight * 25
            ChkFill.Checked = m_ArrowFill
            picArrowBuff.Invalidate()
        End Set
    End Property

    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        If dlgSelectArrowColor.ShowDialog() <> DialogResult.OK Then Return
        m_ArrowColor = dlgSelectArrowColor.Color
        btnColor.BackColor = m_ArrowColor
        picArrowBuff.Invalidate()
    End Sub

    Private Sub UpdateArrow(ByVal gr As Graphics)
        ' The page unit becomes inches, so the thickness is read as hundredths of an inch: a value
        ' of 5 draws a 0.05 inch line.
        Dim arPen As Pen = New Pen(m_ArrowColor, CSng(m_ArrowThick) / 100.0F)
        Dim arCap As AdjustableArrowCap = New AdjustableArrowCap(CSng(m_ArrowWidth), CSng(m_ArrowHeight), m_ArrowFill)
        gr.Clear(Color.White)
        gr.PageUnit = GraphicsUnit.Inch
        arCap.WidthScale = 1.0F
        arCap.BaseCap = LineCap.Square
        arCap.BaseInset = 0
        arPen.CustomEndCap = arCap
        If clsGraphicOutput.OnMono Then
            ' libgdiplus sizes a custom cap wrongly, so there the arrow is drawn as the plot draws it.
            Dim Preview As New clsArrowItem With {.ArrowColor = m_ArrowColor, .ArrowWidth = m_ArrowWidth, .ArrowHeight = m_ArrowHeight, .ArrowFill = m_ArrowFill, .ArrowThickness = m_ArrowThick, .StartDepth = 2.0833333, .EndDepth = 5.0 / 16}
            Preview.DrawArrow(gr, 0, 5.0 / 16, 1, 1, 1, 0)
        Else
            ' The line runs right to left, so the end cap (the arrowhead) sits at the left end,
            ' 5/16 inch from the top and left edges.
            gr.DrawLine(arPen, 2.0833333F, 5.0F / 16, 5.0F / 16, 5.0F / 16)
        End If
        arPen.Dispose()
        arCap.Dispose()
        Me.HScrollBar1.Focus()
    End Sub

    Private Sub picArrowBuff_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picArrowBuff.Paint
        UpdateArrow(e.Graphics)
    End Sub

    Private Sub LineThickness_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineThickness.ValueChanged
        m_ArrowThick = LineThickness.Value
        picArrowBuff.Invalidate()
    End Sub

    Private Sub ChkFill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkFill.CheckedChanged
        m_ArrowFill = ChkFill.Checked
        picArrowBuff.Invalidate()
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        ' The / operator divides as floating point, so a value of 13 gives 0.52 rather than a
        ' truncated whole number.
        m_ArrowHeight = HScrollBar1.Value / 25
        picArrowBuff.Invalidate()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_PressedOK = True
        m_PressedDelete = False
        ' The form is hidden, not closed, so the caller can still read the flags and
        ' ArrowProperties afterwards.
        Me.Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_PressedOK = False
        m_PressedDelete = False
        Me.Hide()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        m_PressedOK = False
        m_PressedDelete = True
        Me.Hide()
    End Sub
End Class
