''' <summary>
''' Writes a bit-flag byte, built from five checkboxes, into the "UPerPor" and "LPerPor" items of
''' each sample of the assigned curve between two typed depths. PercentPorosity must be set first:
''' its setter caches the track's step size, which the fill button uses to snap both depths to the
''' sampling grid and to step through them.
''' </summary>
Public Class frmFillPercentPorosity
    Private m_PercentPorosity As clsDataCurve

    Private m_FillValue As Byte

    Private m_StepSize As Double

    Public Property PercentPorosity() As clsDataCurve
        Get
            Return m_PercentPorosity
        End Get
        Set(ByVal value As clsDataCurve)
            m_PercentPorosity = value
            If Not value Is Nothing Then
                m_StepSize = value.Track.StepSize
            End If
        End Set
    End Property

    Private Sub SetFillValue()
        ' Each checked box adds its own power of two, so the byte records which ranges are chosen;
        ' chk6 and chk18 together give 1 + 4 = 5.
        m_FillValue = 0

        If chk6.Checked Then
            m_FillValue += 1
        End If

        If chk12.Checked Then
            m_FillValue += 2
        End If

        If chk18.Checked Then
            m_FillValue += 4
        End If

        If chk24.Checked Then
            m_FillValue += 8
        End If

        If chkOver24.Checked Then
            m_FillValue += 16
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click
        Dim Depth As Double = 0.0
        Dim PercentPorosityData As clsPercentPorosityData
        Dim StartDepth As Double = 0.0
        Dim EndDepth As Double = 0.0

        PercentPorosityData = Nothing

        If Not m_PercentPorosity Is Nothing Then
            SetFillValue()
        Else
            Return
        End If

        If IsNumeric(txtStartDepth.Text) Then
            StartDepth = Val(txtStartDepth.Text)
            ' Snaps down to a multiple of the step, and the 0.001 absorbs floating-point error;
            ' with step 0.5, a start of 1000.7 becomes 1000.5.
            StartDepth = Fix((StartDepth / m_StepSize) + 0.001) * m_StepSize
        Else
            MsgBox("Start depth must be a number")
            Return
        End If

        If IsNumeric(txtEndDepth.Text) Then
            EndDepth = Val(txtEndDepth.Text)
            ' Snaps down, then backs off one step so the end depth itself is not filled; the 0.005
            ' keeps the last wanted depth inside the inclusive bound. With step 0.5, an end of
            ' 1010 gives 1009.505, so the loop stops at 1009.5.
            EndDepth = (Fix((EndDepth / m_StepSize) + 0.001) * m_StepSize) - m_StepSize + 0.005
        Else
            MsgBox("End Depth must be a number")
            Return
        End If

        For Depth = StartDepth To EndDepth Step m_StepSize
            ' Depths the curve lacks are skipped without notice.
            If m_PercentPorosity.ContainsDepth(Depth) Then
                PercentPorosityData = m_PercentPorosity.Item(Depth)
                PercentPorosityData.Item("UPerPor") = m_FillValue
                PercentPorosityData.Item("LPerPor") = m_FillValue
            End If
        Next

        MsgBox("Done", MsgBoxStyle.OkOnly)

    End Sub

End Class
