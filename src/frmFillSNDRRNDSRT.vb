Public Class frmFillSNDRRNDSRT
    Private m_SNDRRDNSRT As clsDataCurve = Nothing
    Private m_SNDRFill As String = ""
    Private m_RNDFill As String = ""
    Private m_SRTFill As String = ""
    Private m_Stepsize As Double
    ''' <summary>
    ''' Holds the curve being edited and caches its track step size, which btnFill_Click uses to
    ''' snap depths and step through them; a null curve falls back to a step of 1.
    ''' </summary>
    Public Property SNDRRNDSRTData() As clsDataCurve
        Get
            Return m_SNDRRDNSRT
        End Get
        Set(ByVal value As clsDataCurve)
            m_SNDRRDNSRT = value
            If value IsNot Nothing Then
                m_Stepsize = value.Track.StepSize
            Else
                m_Stepsize = 1
            End If
        End Set
    End Property
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click

        Dim lngIdx As Integer
        Dim dblIdx As Double = 0.0#

        Dim dblEndDepth As Double = 0.0#
        Dim dblDepth As Double = 0.0#
        Dim intIdxInc As Integer = 0
        Dim clsData As clsRNDSRTSNDRData = Nothing

        If m_SNDRRDNSRT Is Nothing Then Exit Sub
        If cmbRounding.SelectedIndex < 0 Then Exit Sub
        If cmbSorting.SelectedIndex < 0 Then Exit Sub
        If cmbSneider.SelectedIndex < 0 Then Exit Sub
        ' A choice whose text is "EMPTY" writes a blank value; any other choice is stored as its
        ' list index in string form.
        If cmbRounding.Text.ToUpper = "EMPTY" Then
            m_RNDFill = ""
        Else
            m_RNDFill = cmbRounding.SelectedIndex.ToString
        End If
        If cmbSorting.Text.ToUpper = "EMPTY" Then
            m_SRTFill = ""
        Else
            m_SRTFill = cmbSorting.SelectedIndex.ToString
        End If
        If cmbSneider.Text.ToUpper = "EMPTY" Then
            m_SNDRFill = ""
        Else
            m_SNDRFill = cmbSneider.SelectedIndex.ToString
        End If
        If IsNumeric(txtStartDepth.Text) Then
            dblDepth = Val(txtStartDepth.Text)
            ' Snaps the start depth down to a whole step, with a small tolerance for rounding
            ' error. Example: step 0.5 and input 10.3 give Fix(20.6 + 0.005) = 20, so 10.0.
            dblDepth = Fix(dblDepth / m_STEPSIZE + 0.005) * m_STEPSIZE
        Else
            MsgBox("Start Depth must be a number")
            Exit Sub
        End If
        If IsNumeric(txtEndDepth.Text) Then
            dblEndDepth = Val(txtEndDepth.Text)
            ' The end depth is snapped, then pulled back one step, so that step is not filled. The
            ' +0.005 keeps the last intended step inside the loop despite floating-point drift.
            ' Example: step 0.5 and end 12 give 12 - 0.5 + 0.005 = 11.505, so 11.5 is filled but
            ' 12 is not.
            dblEndDepth = Fix(dblEndDepth / m_STEPSIZE + 0.005) * m_STEPSIZE - m_STEPSIZE + 0.005
        Else
            MsgBox("End Depth must be a number")
            Exit Sub
        End If
        ' Maps the interval choice to how many steps apart filled rows are: 1, 2, 5 or 10. No
        ' selection or an unlisted index means every step.
        Select Case cmbDepthInterval.SelectedIndex
            Case Is < 0
                intIdxInc = 1
            Case 0
                intIdxInc = 1
            Case 1
                intIdxInc = 2
            Case 2
                intIdxInc = 5
            Case 3
                intIdxInc = 10
            Case Else
                intIdxInc = 1
        End Select
        lngIdx = 0
        For dblIdx = dblDepth To dblEndDepth Step m_STEPSIZE
            ' lngIdx counts steps from the start depth. Every intIdxInc-th step gets the chosen
            ' values and every other step in the range is cleared. Example: with an increment of
            ' 5, steps 0, 5 and 10 are filled.
            If lngIdx Mod intIdxInc = 0 Then
                ' Depths that have no entry in the curve are skipped and not created.
                If m_SNDRRDNSRT.ContainsDepth(dblIdx) Then
                    clsData = DirectCast(m_SNDRRDNSRT.item(dblIdx), clsRNDSRTSNDRData)
                    clsData.Item("Round") = m_RNDFill
                    clsData.Item("Sort") = m_SRTFill
                    clsData.Item("Sneider") = m_SNDRFill
                End If
            Else
                If m_SNDRRDNSRT.ContainsDepth(dblIdx) Then
                    clsData = DirectCast(m_SNDRRDNSRT.item(dblIdx), clsRNDSRTSNDRData)
                    clsData.Item("Round") = ""
                    clsData.Item("Sort") = ""
                    clsData.Item("Sneider") = ""
                End If

            End If
            lngIdx += 1

        Next dblIdx
        MsgBox("Done")
    End Sub

    ''' <summary>
    ''' Resets the form to the first item of each list and blank depths, so btnFill_Click's
    ''' selection checks pass on first use.
    ''' </summary>
    Private Sub frmFillSNDRRNDSRT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbSorting.SelectedIndex = 0
        cmbRounding.SelectedIndex = 0
        cmbSneider.SelectedIndex = 0
        cmbDepthInterval.SelectedIndex = 0
        txtStartDepth.Text = ""
        txtEndDepth.Text = ""
    End Sub
End Class
