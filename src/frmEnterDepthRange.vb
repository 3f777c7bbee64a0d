''' <summary>
''' Dialog that collects a start and stop depth. The caller can preload the text boxes through
''' DepthInterval and set the group caption through DepthItemToEdit, then show the form. OK runs
''' ValidData, which stores the parsed depths, and hides the form with PressedOK set only if every
''' check passes. Cancel hides it with PressedOK cleared. Because the form is hidden rather than
''' closed, the caller can still read StartDepth, StopDepth and PressedOK afterwards.
''' </summary>
Public Class frmEnterDepthRange
    Private m_pressedOK As Boolean
    Private m_StartDepth As Double
    Private m_StopDepth As Double
    Private m_Interval As String
    ''' <summary>
    ''' Holds the message from the last failing ValidData check, which btnOK_Click shows.
    ''' </summary>
    Private m_Error As String

    Public WriteOnly Property DepthInterval() As String
        Set(ByVal value As String)
            m_Interval = value

            'Parse the string ie [2000-4000]
            ParseDepthInterval()
        End Set
    End Property

    Public WriteOnly Property DepthItemToEdit() As String
        Set(ByVal value As String)
            GroupBox1.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Set only once ValidData gets past its numeric checks, so read it after PressedOK is True.
    ''' </summary>
    Public ReadOnly Property StartDepth() As Double
        Get
            Return m_StartDepth
        End Get
    End Property

    Public ReadOnly Property StopDepth() As Double
        Get
            Return m_StopDepth
        End Get
    End Property

    Public ReadOnly Property PressedOK() As Boolean
        Get
            Return m_pressedOK
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If ValidData() = True Then
            m_pressedOK = True
            Hide()
        Else
            MsgBox(m_Error)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_pressedOK = False
        Hide()
    End Sub

    Private Sub ParseDepthInterval()
        ' Five elements by default, so a Nothing or blank interval skips the two-element branch
        ' and leaves the text boxes as they were.
        Dim DepthArray(4) As String
        Dim DepthDelimiters() As String = New String(2) {"[", "]", "-"}

        'Split the string
        If Not m_Interval Is Nothing Then
            If m_Interval.Trim <> "" Then
                ' Removing empty entries drops the pieces around the brackets: "[2000-4000]"
                ' becomes {"2000", "4000"}.
                DepthArray = m_Interval.Split(DepthDelimiters, StringSplitOptions.RemoveEmptyEntries)
            End If
        End If


        ' Any other piece count, such as a single number, leaves the boxes untouched.
        If DepthArray.Length = 2 Then
            txtStartDepth.Text = DepthArray(0)
            txtStopDepth.Text = DepthArray(1)
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, focusing the box at fault. Equal start
    ''' and stop depths pass, because only a start greater than the stop is rejected. For example,
    ''' start 3000 and stop 2000 fail here before the positivity checks run.
    ''' </summary>
    Private Function ValidData() As Boolean
        If IsNumeric(txtStartDepth.Text) = False Then
            m_Error = "Start depth must be a number."
            txtStartDepth.Focus()
            Return False
        End If

        If IsNumeric(txtStopDepth.Text) = False Then
            m_Error = "Stop depth must be a number."
            txtStopDepth.Focus()
            Return False
        End If


        m_StartDepth = CDbl(txtStartDepth.Text)
        m_StopDepth = CDbl(txtStopDepth.Text)

        If m_StartDepth > m_StopDepth Then
            m_Error = "Start depth must be less than stop depth"
            txtStartDepth.Focus()
            Return False
        End If

        If m_StartDepth <= 0 Then
            m_Error = "Depth must be positive"
            txtStartDepth.Focus()
            Return False
        End If

        If m_StopDepth <= 0 Then
            m_Error = "Depth must be positive"
            txtStopDepth.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub txtStartDepth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartDepth.KeyPress
        ' Character 13 is Enter, which moves on to the stop depth. In the stop box, Enter moves to
        ' OK.
        If Asc(e.KeyChar) = 13 Then txtStopDepth.Focus()
    End Sub

    ''' <summary>
    ''' Selecting all on focus lets typing replace the whole value, including after ValidData
    ''' refocuses a box.
    ''' </summary>
    Private Sub HighLightText(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtStartDepth.GotFocus, txtStopDepth.GotFocus
        Dim txtInput As TextBox = CType(Sender, TextBox)
        txtInput.SelectAll()
    End Sub

    Private Sub txtStopDepth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStopDepth.KeyPress
        If Asc(e.KeyChar) = 13 Then btnOK.Focus()
    End Sub

    Private Sub txtStartDepth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartDepth.TextChanged

    End Sub
End Class
