' A user control for viewing and editing a curve's values by depth. Thirteen text boxes show
' consecutive depths, and a vertical scroll bar moves that window; scroll bar positions are depths
' times SCROLLBAR_SCALE, stored as integers. The host first passes in the scroll bar, the
' resolution combo and the OK button, then calls Let_DataCurve, which sets the depth range and
' applies the selected resolution. Whenever the window moves, edits in the boxes are written back
' to the curve at the old position (CurrentPosition) before the boxes are refilled for the new
' position. The resolution index divides the curve's step by 1, 2, 5 or 10, which sets both the
' snapping of the scroll bar and the depth spacing between the boxes.
Option Explicit On

Public Class usrDataEntry

    Private Const SCROLLBAR_SCALE As Integer = 100
    Private WithEvents ScrlData As VScrollBar
    Private WithEvents cmbResolution As ComboBox
    Private WithEvents btnOK As Button

    ''' <summary>
    ''' Scroll bar value whose depths the boxes currently show. Zero means there are no displayed
    ''' values to write back.
    ''' </summary>
    Private CurrentPosition As Integer
    ''' <summary>
    ''' Snap size in scroll units; each scroll bar value is rounded to a multiple of it.
    ''' </summary>
    Private Resolution As Integer
    Private MaxDepth As Double
    Private MinDepth As Double

    Private m_CurveData As clsDataCurve
    Private m_StepSize As Double
    ''' <summary>
    ''' Number of subdivisions per step. Box k shows depth StartDepth + (k-1) * m_StepSize / m_Inc.
    ''' </summary>
    Private m_Inc As Double
    ''' <summary>
    ''' -1 until the scroll bar has first moved; the resolution handler only restores a depth when
    ''' this is not -1.
    ''' </summary>
    Private m_LastDepth As Double

    Private WriteOnly Property SetDepth() As Double
        Set(ByVal Value As Double)
            ' Snaps the depth down to a whole step before scaling; the +0.001 absorbs floating
            ' error such as 2.9999 becoming 2. Example: step 0.5 and depth 10.3 give 20.6, then
            ' Fix gives 20, so the value is 10.0, or 1000 in scroll units.
            ScrlData.Value = Fix(Value / m_StepSize + 0.001) * m_StepSize * SCROLLBAR_SCALE
        End Set
    End Property

    Public WriteOnly Property DataScrollBar() As VScrollBar
        Set(ByVal Value As VScrollBar)
            Me.ScrlData = Value
        End Set
    End Property

    Public WriteOnly Property DataResolution() As ComboBox
        Set(ByVal Value As ComboBox)
            Me.cmbResolution = Value
        End Set
    End Property

    Public Sub Let_DataOKButton(ByRef value As Button)
        Me.btnOK = value
    End Sub

    ''' <summary>
    ''' cmbResolution must already be assigned, because InitGui and SetResolution both read it.
    ''' </summary>
    Public Sub Let_DataCurve(ByRef value As clsDataCurve)

        Me.m_CurveData = value
        Me.m_StepSize = Me.m_CurveData.Track.StepSize
        ' A zero step would cause division by zero in every depth and resolution calculation, so 1
        ' is used instead.
        If Me.m_StepSize = 0 Then Me.m_StepSize = 1
        Me.m_LastDepth = -1

        'Init the screen
        Call Me.InitGui()
        Call Me.SetResolution(Me.cmbResolution.SelectedIndex)

    End Sub

    Private Sub InitGui()

        ' Get DepthLimits
        Me.m_CurveData.FindDepthLimits(Me.MaxDepth, Me.MinDepth)

        ' Only the lower limit is set from the curve; SetScrollBarMaximumValue sets the upper
        ' limit.
        ScrlData.Minimum = Fix(MinDepth * SCROLLBAR_SCALE)
        SetScrollBarMaximumValue((MaxDepth - 2.1 * m_StepSize) * SCROLLBAR_SCALE)
        ' LargeChange is ten steps and SmallChange one step, in scroll units. Example: step 0.5
        ' gives 500 and 50.
        ScrlData.LargeChange = 10 * m_StepSize * SCROLLBAR_SCALE + 0.0001
        ScrlData.SmallChange = 10 * m_StepSize * SCROLLBAR_SCALE / 10 + 0.0001
        ScrlData.Value = ScrlData.Minimum
        cmbResolution.SelectedIndex = 0
        Resolution = SCROLLBAR_SCALE

        Me.lblItemToEdit.Text = Me.m_CurveData.DataName

        'Update Screen
        Call UpdateScreen(ScrlData.Value / SCROLLBAR_SCALE)

    End Sub

    Private Function TextBoxText(ByVal Value As Double) As String
        TextBoxText = Format(Value, "####0.00")
    End Function

    '
    'Update data fields
    '
    Private Sub UpdateData(ByVal StartDepth As Double)

        Dim o As Control
        Dim TextBoxIndex As Integer

        For Each o In Me.Controls
            If TypeOf o Is TextBox Then
                ' An untagged box converts to 0, so the > 0 test below skips it.
                TextBoxIndex = CType(o.Tag, Integer)
                If IsNumeric(o.Text) And TextBoxIndex > 0 Then
                    ' Only values that SetDataMD accepts are stored. Example: StartDepth 100, step
                    ' 0.5, m_Inc 2 and tag 4 give depth 100 + 3 * 0.25 = 100.75.
                    If Me.m_CurveData.SetDataMD((StartDepth + (TextBoxIndex - 1) * Me.m_StepSize / Me.m_Inc), o.Text) Then
                        Me.m_CurveData.Item(StartDepth + (TextBoxIndex - 1) * Me.m_StepSize / Me.m_Inc) = CType(o.Text, Double)
                    End If
                End If
            End If
        Next o

    End Sub

    Private Sub UpdateScreen(ByVal StartDepth As Double)

        Dim o As Object
        Dim TextBoxIndex As Integer

        For Each o In Me.Controls
            If TypeOf o Is TextBox Then
                TextBoxIndex = o.Tag
                If TextBoxIndex > 0 Then
                    ' Boxes whose depth the curve does not contain are left with their current
                    ' text.
                    If Me.m_CurveData.ContainsDepth(StartDepth + (TextBoxIndex - 1) * Me.m_StepSize / Me.m_Inc) Then
                        o.Text = TextBoxText(CType(Me.m_CurveData.Item((StartDepth + (TextBoxIndex - 1) * Me.m_StepSize / Me.m_Inc)), Double))
                    End If
                End If
            End If
        Next o

    End Sub

    Private Sub HighlightText(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtValue1.GotFocus, txtValue2.GotFocus, txtValue3.GotFocus, txtValue4.GotFocus, txtValue5.GotFocus, txtValue6.GotFocus, txtValue7.GotFocus, txtValue8.GotFocus, txtValue9.GotFocus, txtValue10.GotFocus, txtValue11.GotFocus, txtValue12.GotFocus, txtValue13.GotFocus

        Dim tb As TextBox

        tb = CType(Sender, TextBox)
        ' Selects the whole text so that typing replaces the value.
        tb.SelectAll()

    End Sub

    Private Sub GotoNextItem(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValue1.KeyPress, txtValue2.KeyPress, txtValue3.KeyPress, txtValue4.KeyPress, txtValue5.KeyPress, txtValue6.KeyPress, txtValue7.KeyPress, txtValue8.KeyPress, txtValue9.KeyPress, txtValue10.KeyPress, txtValue11.KeyPress, txtValue12.KeyPress, txtValue13.KeyPress

        Dim tb As TextBox
        Dim TextBoxTag As Integer

        tb = CType(sender, TextBox)

        ' Only the Enter key (character 13) acts; every other key passes through unchanged.
        If Asc(e.KeyChar) <> 13 Then
            GoTo EndProc
        End If


        TextBoxTag = CType(tb.Tag, Integer)
        If TextBoxTag > 0 And TextBoxTag < 13 Then
            ' Boxes 1 to 12 pass focus to the next box.
            Call SetFocusToItem(TextBoxTag + 1)
        ElseIf TextBoxTag = 13 Then
            ' At last data point.  If metainterval selected disable down key.
            If Me.ScrlData.Value = (Me.ScrlData.Maximum - Me.ScrlData.LargeChange) Then
                Exit Sub
            End If
            ' Moving one Resolution step raises ValueChanged, which saves the boxes and shifts the
            ' values up by one row.
            Me.ScrlData.Value = Me.ScrlData.Value + Me.Resolution
            tb.SelectAll()
        Else
        End If

EndProc:
    End Sub

    Private Sub SetFocusToItem(ByVal IndexTo As Integer)

        Dim o As Control
        Dim TextBoxTag As Integer

        For Each o In Me.Controls
            If TypeOf o Is TextBox Then
                TextBoxTag = CType(o.Tag, Integer)
                If TextBoxTag = IndexTo Then
                    o.Focus()
                    Exit Sub
                End If
            End If
        Next o

    End Sub

    ''' <summary>
    ''' Keeps the order save-then-refill. If the boxes were refilled before UpdateData ran, the
    ''' user's edits at the old position would be lost.
    ''' </summary>
    Private Sub ScrlData_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScrlData.ValueChanged

        If Me.Resolution = 0 Then
            SetResolution(cmbResolution.SelectedIndex)
        End If

        ' CInt rounds to the nearest multiple. Example: Resolution 50 and value 1230 give 24.6,
        ' which rounds to 25, so the value becomes 1250.
        Me.ScrlData.Value = CInt(Me.ScrlData.Value / Me.Resolution) * Me.Resolution

        If Me.CurrentPosition > 0 Then
            Call UpdateData(CurrentPosition / SCROLLBAR_SCALE)
        End If

        Me.m_LastDepth = ScrlData.Value / SCROLLBAR_SCALE
        Call UpdateScreen(ScrlData.Value / SCROLLBAR_SCALE)
        Me.CurrentPosition = Me.ScrlData.Value

    End Sub

    Private Sub cmbResolution_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbResolution.SelectedIndexChanged
        Dim OldDepth As Double

        ' The depth is captured before SetResolution runs, because SetResolution resets the scroll
        ' bar to its minimum, and that raises ValueChanged and overwrites m_LastDepth.
        OldDepth = Me.m_LastDepth
        SetResolution(cmbResolution.SelectedIndex)
        If OldDepth <> -1 Then
            ' The restored depth is snapped down to a whole step, not to the new finer resolution.
            SetDepth = OldDepth
        End If

    End Sub


    Private Sub SetResolution(ByVal Index As Integer)
        ' Edits are flushed first, and CurrentPosition is cleared so that the ValueChanged raised
        ' by the range reset does not write the boxes to the wrong depths.
        If CurrentPosition > 0 Then
            Call UpdateData(Me.CurrentPosition / SCROLLBAR_SCALE)
            CurrentPosition = 0
        End If

        Select Case Index
            Case 0
                ' Each case lowers the maximum by twelve spacings, so box 13 never goes past
                ' MaxDepth. Example: step 0.5 with index 1 gives Resolution 25, m_Inc 2 and a
                ' window of 3 depth units.
                Me.Resolution = SCROLLBAR_SCALE * m_StepSize
                SetScrollBarMaximumValue((MaxDepth - 12 * m_StepSize) * SCROLLBAR_SCALE)
                Me.m_Inc = 1

            Case 1
                Me.Resolution = SCROLLBAR_SCALE * m_StepSize / 2
                SetScrollBarMaximumValue((MaxDepth - 12 * m_StepSize / 2) * SCROLLBAR_SCALE)
                Me.m_Inc = 2
            Case 2
                Me.Resolution = SCROLLBAR_SCALE * m_StepSize / 5
                SetScrollBarMaximumValue((MaxDepth - 12 * m_StepSize / 5) * SCROLLBAR_SCALE)
                Me.m_Inc = 5
            Case 3
                Me.Resolution = SCROLLBAR_SCALE * m_StepSize / 10
                SetScrollBarMaximumValue((MaxDepth - 12 * m_StepSize / 10) * SCROLLBAR_SCALE)
                Me.m_Inc = 10
            ' An unknown index uses whole steps but leaves m_Inc at its previous value.
            Case Else
                Me.Resolution = SCROLLBAR_SCALE * m_StepSize
                SetScrollBarMaximumValue((MaxDepth - 12 * m_StepSize) * SCROLLBAR_SCALE)
        End Select

        Me.ScrlData.Value = CInt(Me.ScrlData.Value / Me.Resolution) * Me.Resolution
        Call UpdateScreen(ScrlData.Value / SCROLLBAR_SCALE)
        Me.CurrentPosition = Me.ScrlData.Value

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' If no position is recorded, the current scroll bar value is used, so edits made after a
        ' resolution change are still saved.
        If Me.CurrentPosition = 0 Then Me.CurrentPosition = Me.ScrlData.Value
        If Me.CurrentPosition > 0 Then Call UpdateData(CurrentPosition / SCROLLBAR_SCALE)

    End Sub

    Private Sub SetScrollBarMaximumValue(ByVal Arg As Double)

        ' Resets to the minimum before the range changes, so every range change restarts the view
        ' at the top; callers reposition afterwards.
        ScrlData.Value = ScrlData.Minimum
        ' Adding LargeChange makes Arg the deepest value the user can scroll to.
        ScrlData.Maximum = Arg + ScrlData.LargeChange

    End Sub

    ''' <summary>
    ''' Fills gaps by linear interpolation between pairs of positive numeric boxes. Zero, negative
    ''' and non-numeric boxes count as gaps to overwrite. Each found point becomes the start of the
    ''' next pair, and the loop stops when no further pair exists.
    ''' </summary>
    Private Sub Interpolate()

        Dim I1 As Double
        Dim I2 As Double
        Dim I3 As Double

        Dim D1 As Double
        Dim D2 As Double
        Dim D3 As Double

        Dim NumDataPoints As Integer
        Dim StartIndex As Integer
        Dim CurrentIndex As Integer
        Dim EndIndex As Integer

        Dim Data(13) As TextBox

        Dim TextBoxIndex As Integer

        NumDataPoints = 0
        StartIndex = 1
        EndIndex = 0
        CurrentIndex = 0
        TextBoxIndex = 0

        Data(1) = txtValue1
        Data(2) = txtValue2
        Data(3) = txtValue3
        Data(4) = txtValue4
        Data(5) = txtValue5
        Data(6) = txtValue6
        Data(7) = txtValue7
        Data(8) = txtValue8
        Data(9) = txtValue9
        Data(10) = txtValue10
        Data(11) = txtValue11
        Data(12) = txtValue12
        Data(13) = txtValue13

        While True
            ' Finds first data point.
            For TextBoxIndex = StartIndex To 13
                If IsNumeric(Data(TextBoxIndex).Text) Then
                    ' The text is compared with a number through late binding, so this depends on
                    ' Option Strict being off.
                    If Data(TextBoxIndex).Text > 0 Then
                        D1 = Data(TextBoxIndex).Text
                        I1 = TextBoxIndex
                        NumDataPoints = NumDataPoints + 1
                        EndIndex = TextBoxIndex + 1
                        Exit For
                    End If
                End If
            Next TextBoxIndex

            ' Exit
            If NumDataPoints = 0 Then
                Exit While
            End If

            ' Finds second data point.
            If EndIndex < 13 Then
                For CurrentIndex = EndIndex To 13
                    If IsNumeric(Data(CurrentIndex).Text) Then
                        If Data(CurrentIndex).Text > 0 Then
                            NumDataPoints = NumDataPoints + 1
                            D2 = Data(CurrentIndex).Text
                            I2 = CurrentIndex
                            ' The second point becomes the StartIndex of the next pass, so
                            ' consecutive segments share their end points.
                            StartIndex = CurrentIndex
                            Exit For
                        End If
                    End If
                Next CurrentIndex
            End If

            ' First two data points exist 
            If NumDataPoints = 2 Then
                For I3 = I1 + 1 To I2 - 1
                    ' Example: box 2 holds 10 and box 5 holds 16, so boxes 3 and 4 get 12 and 14.
                    D3 = (D1) + (I3 - I1) * (D2 - D1) / (I2 - I1)
                    Data(CInt(I3)).Text = Format(D3, "#####0.00")
                Next I3

                ' Writes the filled values to the curve after each segment.
                Call UpdateInterpolate()
                NumDataPoints = 0

            Else
                Exit While
            End If

        End While

    End Sub

    ''' <summary>
    ''' Runs the same snap-and-save steps as the first half of ScrlData_ValueChanged, but does not
    ''' refill the boxes, so the interpolated text stays on screen.
    ''' </summary>
    Private Sub UpdateInterpolate()

        If Me.Resolution = 0 Then
            SetResolution(cmbResolution.SelectedIndex)
        End If

        Me.ScrlData.Value = CInt(Me.ScrlData.Value / Me.Resolution) * Me.Resolution

        If Me.CurrentPosition > 0 Then
            Call UpdateData(CurrentPosition / SCROLLBAR_SCALE)
        End If
    End Sub

    Private Sub btnInterpolate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInterpolate.Click
        Call Interpolate()
    End Sub

    Private Sub TextBoxMouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtValue1.MouseWheel, txtValue2.MouseWheel, txtValue3.MouseWheel, txtValue4.MouseWheel, txtValue5.MouseWheel, txtValue6.MouseWheel, txtValue7.MouseWheel, txtValue8.MouseWheel, txtValue9.MouseWheel, txtValue10.MouseWheel, txtValue11.MouseWheel, txtValue12.MouseWheel, txtValue13.MouseWheel
        Dim MaxVal As Double
        Dim MinVal As Double
        Dim CurVal As Double
        Dim tb As TextBox

        MaxVal = Me.ScrlData.Maximum - Me.ScrlData.LargeChange

        MinVal = Me.ScrlData.Minimum
        CurVal = Me.ScrlData.Value

        tb = CType(sender, TextBox)
        ' A negative delta (wheel turned down) moves one SmallChange deeper. The new value is
        ' clamped to the reachable range, and ValueChanged then snaps it to Resolution.
        If e.Delta < 0 Then
            CurVal = CurVal + Me.ScrlData.SmallChange
        Else
            CurVal = CurVal - Me.ScrlData.SmallChange
        End If

        If CurVal >= MaxVal Then CurVal = MaxVal
        If CurVal <= MinVal Then CurVal = MinVal
        Me.ScrlData.Value = CurVal
        ' Returns focus to the box, so the wheel keeps scrolling while the cursor rests there.
        tb.Focus()
    End Sub

End Class
