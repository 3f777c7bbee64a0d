''' <summary>
''' Asks for the password that encrypts or decrypts a .henc well.
''' </summary>
Public Class frmPassword
    Private m_pressedOK As Boolean

    Public ReadOnly Property PressedOK() As Boolean
        Get
            Return m_pressedOK
        End Get
    End Property

    Public ReadOnly Property Password() As String
        Get
            Return txtPassword.Text
        End Get
    End Property

    Public Sub ClearPassword()
        txtPassword.Text = ""
        m_pressedOK = False
    End Sub

    ''' <summary>
    ''' Hide keeps the form alive, so the caller can still read Password and PressedOK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_pressedOK = True
        Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_pressedOK = False
        Hide()
    End Sub

End Class
