''' <summary>
''' Asks for one depth; IWant is the prompt, such as "New start Depth".
''' </summary>
Public Class FrmNewDepth
    Private m_pressedOK As Boolean
    Private m_NewDepth As Double

    Public WriteOnly Property IWant() As String
        Set(ByVal value As String)
            lblIWant.Text = value
            Me.Text = value
        End Set
    End Property

    Public ReadOnly Property PressedOK() As Boolean
        Get
            Return m_pressedOK
        End Get
    End Property

    Public ReadOnly Property NewDepth() As Double
        Get
            Return m_NewDepth
        End Get
    End Property

    ''' <summary>
    ''' Hide keeps the form alive, so the caller can still read NewDepth and PressedOK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not IsNumeric(txtNewDepth.Text) Then
            MsgBox("Depth must be a number.")
            txtNewDepth.Focus()
            Exit Sub
        End If
        m_NewDepth = CDbl(txtNewDepth.Text)
        m_pressedOK = True
        Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_pressedOK = False
        Hide()
    End Sub

End Class
