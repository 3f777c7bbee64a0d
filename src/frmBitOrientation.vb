''' <summary>
''' Edits a drill bit orientation string written either verbosely as degrees, a degree sign and
''' Left, Right or HS, or briefly as degrees followed by L, R or HS. Setting BitOrientation parses
''' the string into the degrees box, the verbose checkbox and the direction buttons. Each key or
''' mouse release rebuilds the string from those controls and shows it as a sample. OK and Cancel
''' only hide the form, so the caller reads PressedOK and BitOrientation afterwards; m_Orientation
''' is the state all of these share.
''' </summary>
Public Class frmBitOrientation

    'Good Bit Orientations

    '90°Left
    '45°Left
    '45L
    '35R
    '90HS

    'Bad Bit Orientations
    '90L
    'N/A
    'RH
    '45
    '35.98
    '0
    '35.f
    '35°
    's Left
    '10Left
    '10L 10R
    '45°right
    '45°Left
    '45L Nose Up
    '45 Right

    'Control Panel - Regional and Language
    'Formats/Customize Format Time Separator = °
    Private m_Orientation As String
    ''' <summary>
    ''' Stays False unless OK passed validation, so Cancel and a rejected OK both report no
    ''' acceptance.
    ''' </summary>
    Private m_pressedOK As Boolean

    Public ReadOnly Property PressedOK() As Boolean
        Get
            Return m_pressedOK
        End Get
    End Property

    Public Property BitOrientation() As String
        Get
            ' Any value containing 180 collapses to exactly "180" and the field is overwritten
            ' too, so "180°Left" and "-180L" both come back as "180".
            If m_Orientation.Contains("180") Then
                m_Orientation = "180"
            End If
            Return m_Orientation
        End Get
        Set(ByVal value As String)
            m_Orientation = value
            ' Setting the text must come before showing the form, because the controls only
            ' reflect m_Orientation after this parse.
            InitGui()
        End Set
    End Property

    Private Sub InitGui()
        Dim NumericPart As String = ""
        Dim ModifyPart As String = ""
        ' InStr is 1-based while Substring is 0-based: for "90°Left" the degree sign is at 3, so
        ' Substring(0, 2) gives "90" and Substring(3) gives "Left".
        If InStr(m_Orientation, "°") > 0 Then
            chkVerbose.Checked = True

            NumericPart = m_Orientation.Substring(0, (InStr(m_Orientation, "°") - 1))
            txtDegrees.Text = NumericPart.ToUpper

            ModifyPart = m_Orientation.Substring(InStr(m_Orientation, "°"))

            ' L is tested before R and HS, which is safe because "LEFT", "RIGHT" and "HS" share no
            ' tested letter; an unrecognised suffix falls back to Left.
            If InStr(ModifyPart.ToUpper, "L") > 0 Then
                optLeft.Checked = True
            ElseIf InStr(ModifyPart.ToUpper, "R") > 0 Then
                OptRight.Checked = True
            ElseIf InStr(ModifyPart.ToUpper, "HS") > 0 Then
                optHS.Checked = True
            Else
                optLeft.Checked = True
            End If

        Else
            chkVerbose.Checked = False
            ' For "45L" InStr returns 3 and the numeric part is "45"; a string with no L, R or HS
            ' leaves the direction buttons unchanged and the degrees box empty.
            If InStr(m_Orientation.ToUpper, "L") > 0 Then
                ''LS
                optLeft.Checked = True
                NumericPart = m_Orientation.Substring(0, (InStr(m_Orientation.ToUpper, "L") - 1))
            ElseIf InStr(m_Orientation.ToUpper, "R") > 0 Then
                ''R
                OptRight.Checked = True
                NumericPart = m_Orientation.Substring(0, (InStr(m_Orientation.ToUpper, "R") - 1))
            ElseIf InStr(m_Orientation.ToUpper, "HS") > 0 Then
                ''HS
                optHS.Checked = True
                NumericPart = m_Orientation.Substring(0, (InStr(m_Orientation.ToUpper, "HS") - 1))
            End If
            txtDegrees.Text = NumericPart.ToUpper
        End If
    End Sub
    Private Sub InitSample()
        Dim newBitOrientation As String

        ' Produces the same two notations InitGui reads, so a string built here parses back to the
        ' same control states.
        If chkVerbose.Checked Then
            newBitOrientation = txtDegrees.Text.Trim & "°"
            If optLeft.Checked Then
                newBitOrientation += "Left"
            ElseIf OptRight.Checked Then
                newBitOrientation += "Right"
            ElseIf optHS.Checked Then
                newBitOrientation += "HS"
            End If
        Else
            newBitOrientation = txtDegrees.Text.Trim
            If optLeft.Checked Then
                newBitOrientation += "L"
            ElseIf OptRight.Checked Then
                newBitOrientation += "R"
            ElseIf optHS.Checked Then
                newBitOrientation += "HS"
            End If

        End If
        ' Overwrites the stored orientation, so BitOrientation now returns the controls' text
        ' rather than the value originally set.
        m_Orientation = newBitOrientation
        lblSampleOrientation.Text = m_Orientation
    End Sub
    Private Function ValidOrientation() As Boolean
        Dim Degrees As Double
        ' HS needs no degree check; otherwise the text must be numeric and within -180 to 180
        ' inclusive, so 200 is rejected with a message.
        If optHS.Checked Then
            Return True
        Else
            If Not IsNumeric(txtDegrees.Text) Then
                MsgBox("Degrees must be a number")
                Return False
            Else
                Degrees = CDbl(txtDegrees.Text)
                Select Case Degrees
                    Case -180 To 180
                        Return True
                    Case Else
                        MsgBox("Degrees must be between -180 to +180")
                        Return False
                End Select
            End If
        End If
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If ValidOrientation() Then
            m_pressedOK = True
            ' Valid input hides the form; invalid input leaves it open for correction.
            Me.Hide()
        Else
            m_pressedOK = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_pressedOK = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Rebuilding on each key up keeps the sample label and the stored orientation in step with
    ''' typing.
    ''' </summary>
    Private Sub txtDegrees_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDegrees.KeyUp
        InitSample()
    End Sub

    Private Sub chkVerbose_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkVerbose.MouseUp
        InitSample()
    End Sub

    Private Sub optLeft_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optLeft.MouseUp
        InitSample()
    End Sub

    Private Sub OptRight_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OptRight.MouseUp
        InitSample()
    End Sub

    Private Sub optHS_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optHS.MouseUp
        InitSample()
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        ' Static keeps the counter across clicks, cycling through three verbose and three short
        ' samples.
        Static testCount As Long
        Dim newOrientation As String = ""
        Select Case testCount
            Case Is = 0
                newOrientation = "90°Left"
            Case Is = 1
                newOrientation = "90°Right"
            Case Is = 2
                newOrientation = "90°HS"
            Case Is = 3
                newOrientation = "90L"
            Case Is = 4
                newOrientation = "90R"
            Case Is = 5
                newOrientation = "90HS"
            ' On the seventh click the string stays empty, so InitGui clears the degrees box and
            ' unchecks verbose; the increment below resets the count to 0.
            Case Else
                testCount = -1
        End Select


        m_Orientation = newOrientation
        InitGui()
        testCount += 1
    End Sub
End Class
