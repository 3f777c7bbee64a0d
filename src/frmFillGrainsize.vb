''' <summary>
''' Fills every sample of a curve within a typed depth range with one chosen grain-size code,
''' written to both Ugrnsz and Lgrnsz. GrainSize must be set before filling, and that setter also
''' caches the track's step size. The fill button uses this step size to snap the start and stop
''' depths onto sample depths.
''' </summary>
Public Class frmFillGrainsize
    Private m_Grainsize As clsDataCurve
    Private m_StepSize As Double
    ''' <summary>
    ''' Sum of the checked classes: silt 1, very fine 2, fine 4, medium 8, coarse 16, very coarse
    ''' 32, so fine plus medium gives 12.
    ''' </summary>
    Private m_FillValue As Byte

    Public Property GrainSize() As clsDataCurve
        Get
            Return m_Grainsize
        End Get
        Set(ByVal Value As clsDataCurve)
            m_Grainsize = Value
            If Not Value Is Nothing Then m_StepSize = m_Grainsize.Track.StepSize
        End Set
    End Property

    Private Sub SetFillValue()
        m_FillValue = 0

        If chkSilt.Checked Then m_FillValue = m_FillValue + 1
        If chkVeryFine.Checked Then m_FillValue = m_FillValue + 2
        If chkFine.Checked Then m_FillValue = m_FillValue + 4
        If chkMedium.Checked Then m_FillValue = m_FillValue + 8
        If chkCoarse.Checked Then m_FillValue = m_FillValue + 16
        If chkVeryCoarse.Checked Then m_FillValue = m_FillValue + 32

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click
        Dim i As Double = 0
        Dim StartIndex As Double = 0
        Dim StopIndex As Double = 0
        Dim StepSize As Double
        Dim gs As clsGrainSizeData = Nothing

        If m_Grainsize Is Nothing Then Exit Sub

        SetFillValue()

        If IsNumeric(Me.txtStartDepth.Text) Then
            StartIndex = Val(Me.txtStartDepth.Text)
            ' Snaps down to a step multiple, with 0.005 allowance for float error; 10.27 at step
            ' 0.5 gives Fix(20.545)=20, so 10.0.
            StartIndex = Fix((StartIndex / m_StepSize) + 0.005) * m_StepSize
        Else
            MsgBox("Start Depth must be a number.")
            Exit Sub
        End If

        If IsNumeric(Me.txtStopDepth.Text) Then
            StopIndex = Val(Me.txtStopDepth.Text)
            ' Pulls back one step, so the snapped stop depth itself is not filled; 12 at step 0.5
            ' gives 11.505, last filled 11.5.
            StopIndex = Fix((StopIndex / m_StepSize) + 0.005) * m_StepSize - m_StepSize + 0.005
        Else
            MsgBox("End Depth must be a number")
            Exit Sub
        End If

        StepSize = m_StepSize
        For i = StartIndex To StopIndex Step StepSize

            ' Depths with no sample are skipped, not created.
            If m_Grainsize.ContainsDepth(i) Then
                gs = m_Grainsize.Item(i)
                gs.Item("Ugrnsz") = m_FillValue
                gs.Item("Lgrnsz") = m_FillValue
            End If
        Next i

        MsgBox("Done")
    End Sub

End Class
