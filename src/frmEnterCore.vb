' A dialog collects three numbers: a from depth, a to depth and a recovered amount. OK runs
' ValidInput and, on success, sets PressedOK and hides the form. Cancel clears PressedOK and hides
' it. The caller then checks PressedOK and reads the three properties, which parse the text boxes
' at the moment they are read. Pressing Enter moves focus from From to To to Recovered and then to
' OK.
Imports System.Windows.Forms

Public Class frmEnterCore

    ''' <summary>
    ''' True only after OK with valid input; Cancel and failed validation both set it False, so the
    ''' caller can tell whether the properties were accepted.
    ''' </summary>
    Private m_pressedOK As Boolean
    ''' <summary>
    ''' Holds the message from the most recent failed ValidInput call, which btnOK_Click shows in a
    ''' message box.
    ''' </summary>
    Private m_Error As String

    ''' <summary>
    ''' Parses the text on every read rather than caching it, and returns -999.25 when the text is
    ''' not numeric.
    ''' </summary>
    Public ReadOnly Property FromDepth() As Double
        Get
            If IsNumeric(txtFromDepth.Text) Then
                Return CDbl(txtFromDepth.Text)
            Else
                Return -999.25
            End If
        End Get
    End Property

    Public ReadOnly Property EndDepth() As Double
        Get
            If IsNumeric(txtEndDepth.Text) Then
                Return CDbl(txtEndDepth.Text)
            Else
                Return -999.25
            End If
        End Get
    End Property

    Public ReadOnly Property Recovered() As Double
        Get
            If IsNumeric(txtRecovered.Text) Then
                Return CDbl(txtRecovered.Text)
            Else
                Return -999.25
            End If
        End Get
    End Property

    Public ReadOnly Property PressedOK() As Boolean
        Get
            Return m_pressedOK
        End Get
    End Property


    ''' <summary>
    ''' The form is hidden rather than closed, so its text boxes stay readable through the
    ''' properties afterwards.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If ValidInput() Then
            m_pressedOK = True
            Me.Hide()
        Else
            m_pressedOK = False
            MsgBox(m_Error)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_pressedOK = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which sets m_Error and focuses
    ''' the offending box. Example: From 5 and To 3 fail the ordering check before recovery or sign
    ''' are tested.
    ''' </summary>
    Private Function ValidInput() As Boolean
        Dim from As Double
        Dim endD As Double
        Dim Recvd As Double

        If Not IsNumeric(txtFromDepth.Text) Then
            m_Error = "From must be a number"
            txtFromDepth.Focus()
            Return False
        End If

        If Not IsNumeric(txtEndDepth.Text) Then
            m_Error = "To must be a number"
            txtEndDepth.Focus()
            Return False
        End If

        If Not IsNumeric(txtRecovered.Text) Then
            m_Error = "Recovered must be a number"
            txtRecovered.Focus()
            Return False
        End If

        from = CDbl(txtFromDepth.Text)
        endD = CDbl(txtEndDepth.Text)
        Recvd = CDbl(txtRecovered.Text)

        If from > endD Then
            m_Error = "From must be a less than To."
            txtFromDepth.Focus()
            Return False
        End If

        ' Runs before the sign checks, so a bad recovery is reported first. Example: From 10, To
        ' 12.5 gives an interval of 2.5, so Recovered 3 is rejected. The values are compared as
        ' Decimal, so From 1.1 and To 1.3 leave exactly 0.2 for a Recovered of 0.2.
        If CDec(Recvd) > CDec(endD) - CDec(from) Then
            m_Error = "Recovered exceeds depth interval"
            txtRecovered.Focus()
            Return False
        End If

        ' A From of exactly 0 is rejected here.
        If from <= 0 Then
            m_Error = "Depth must be positive"
            txtFromDepth.Focus()
            Return False
        End If

        If endD <= 0 Then
            m_Error = "Depth must be positive"
            txtEndDepth.Focus()
            Return False
        End If

        ' A Recovered of 0 passes.
        If Recvd < 0 Then
            m_Error = "Recovered must be zero or positive"
            txtRecovered.Focus()
            Return False
        End If

        Return True

    End Function


    ''' <summary>
    ''' Selecting all text on focus lets typing replace the old value, including after validation
    ''' refocuses a box.
    ''' </summary>
    Private Sub HighLightText(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtEndDepth.GotFocus, _
                        txtRecovered.GotFocus, txtFromDepth.GotFocus
        Dim txtBox As TextBox
        txtBox = CType(Sender, TextBox)
        txtBox.SelectAll()
    End Sub

    Private Sub txtFromDepth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFromDepth.KeyPress
        ' 13 is the Enter key's character code.
        If Asc(e.KeyChar) = 13 Then
            txtEndDepth.Focus()
        End If
    End Sub

    Private Sub txtEndDepth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEndDepth.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtRecovered.Focus()
        End If
    End Sub

    Private Sub txtRecovered_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRecovered.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btnOK.Focus()
        End If
    End Sub
End Class
