''' <summary>
''' Asks the user for a new start depth, end depth or template depth range through modal dialogs,
''' snaps the values down to a multiple of five depth steps, checks them against the track object's
''' current depth limits, and passes them to the track object. Each routine sets the dialog's
''' request text before ShowDialog and reads the dialog's properties only after it returns. It quits
''' without a message when PressedOK is False. A start or end change is refused unless it extends
''' the existing range outward and keeps the whole span within 30000.
''' </summary>
Module ModAddDepth
    Sub NewStartDepth(ByVal MyTracks As clsTrackObject)
        Dim dblMaxDepth As Double
        Dim dblMinDepth As Double
        Dim dblStepSize As Double
        Dim dblDepth As Double

        dblStepSize = MyTracks.StepSize

        MyTracks.FindDepthLimits(dblMinDepth, dblMaxDepth)
        FrmNewDepth.IWant = "New start Depth"
        FrmNewDepth.ShowDialog()
        If FrmNewDepth.PressedOK = False Then Exit Sub
        dblDepth = FrmNewDepth.NewDepth
        ' Snaps down to a multiple of five steps; the added 0.001 keeps a value already on the
        ' grid from dropping a cell through floating error. With StepSize 0.5 the grid is 2.5, so
        ' 1003.7 gives Fix(401.481) * 2.5 = 1002.5.
        dblDepth = Fix(dblDepth / (5 * dblStepSize) + 0.001) * 5 * dblStepSize

        ' The new start must be positive and strictly shallower than the current minimum depth.
        If dblDepth > 0 And dblDepth < dblMinDepth Then
            'ok so far
        Else
            MsgBox("Invalid start depth")
            Exit Sub
        End If

        If dblMaxDepth - dblDepth > 30000 Then
            MsgBox("Maximum depth range of " & 30000.ToString.Trim & " exceeded")
            Exit Sub
        End If
        ' Only the whole-number part is passed on, so a snapped 1002.5 becomes 1002.
        MyTracks.MakeMyStartDepth(Fix(dblDepth + 0.001))
    End Sub

    Sub NewEndDepth(ByVal MyTracks As clsTrackObject)
        Dim dblMaxDepth As Double
        Dim dblMinDepth As Double
        Dim dblStepSize As Double
        Dim dblDepth As Double

        dblStepSize = MyTracks.StepSize

        MyTracks.FindDepthLimits(dblMinDepth, dblMaxDepth)
        FrmNewDepth.IWant = "New end Depth"
        FrmNewDepth.ShowDialog()
        If FrmNewDepth.PressedOK = False Then Exit Sub
        dblDepth = FrmNewDepth.NewDepth

        dblDepth = Fix(dblDepth / (5 * dblStepSize) + 0.001) * 5 * dblStepSize
        ' An end equal to the current maximum is refused too; the new end has to lie strictly
        ' beyond it.
        If Not (dblDepth > dblMaxDepth) Then
            MsgBox("Invalid end depth")
            Exit Sub
        End If

        If dblMinDepth + 30000 < dblDepth Then
            MsgBox("Maximum depth range of " & 30000.ToString.Trim & " exceeded")
            Exit Sub
        End If
        MyTracks.MakeMyEndDepth(Fix(dblDepth + 0.001))
    End Sub

    Sub InitTemplate(ByVal MyTracks As clsTrackObject)
        Dim dblStepSize As Double
        Dim dblMaxDepth As Double
        Dim dblMinDepth As Double
        dblStepSize = MyTracks.StepSize

        frmEnterDepthRange.DepthItemToEdit = "Initialize Template"
        frmEnterDepthRange.ShowDialog()

        If frmEnterDepthRange.PressedOK = False Then Exit Sub

        ' Entries are truncated to whole numbers before snapping. A negative start or a
        ' non-positive end ends the routine without a message.
        dblMinDepth = Fix(frmEnterDepthRange.StartDepth)
        dblMaxDepth = Fix(frmEnterDepthRange.StopDepth)
        If dblMinDepth < 0 Then
            Exit Sub
        End If

        If dblMaxDepth <= 0 Then
            Exit Sub
        End If

        dblMinDepth = Fix(dblMinDepth / (5 * dblStepSize) + 0.001) * 5 * dblStepSize
        dblMaxDepth = Fix(dblMaxDepth / (5 * dblStepSize) + 0.001) * 5 * dblStepSize

        MyTracks.InitTemplate(dblMinDepth, dblMaxDepth)

    End Sub


    Sub InitTemplate(ByVal MyTracks As clsTrackObject, ByVal StartDepth As Double, ByVal EndDepth As Double)
        Dim dblStepSize As Double
        dblStepSize = MyTracks.StepSize

        If StartDepth < 0 Then
            Exit Sub
        End If

        If EndDepth <= 0 Then
            Exit Sub
        End If
        ' The parameters are ByVal, so the snapping here does not change the caller's values.
        StartDepth = Fix(StartDepth / (5 * dblStepSize) + 0.001) * 5 * dblStepSize
        EndDepth = Fix(EndDepth / (5 * dblStepSize) + 0.001) * 5 * dblStepSize

        MyTracks.InitTemplate(StartDepth, EndDepth)

    End Sub

    ''' <summary>
    ''' Leaves MinDepth and MaxDepth untouched on cancel or invalid input, so callers must preset
    ''' them. Values are truncated but not snapped, and an end of 0 or an end equal to the start is
    ''' accepted.
    ''' </summary>
    Sub InputDepthRange(ByRef MinDepth As Double, ByRef MaxDepth As Double)
        Dim dblMaxDepth As Double
        Dim dblMinDepth As Double

        frmEnterDepthRange.DepthItemToEdit = "Initialize Template"
        frmEnterDepthRange.ShowDialog()

        If frmEnterDepthRange.PressedOK = False Then Exit Sub

        dblMinDepth = Fix(frmEnterDepthRange.StartDepth)
        dblMaxDepth = Fix(frmEnterDepthRange.StopDepth)
        If dblMinDepth < 0 Then
            Exit Sub
        End If
        If dblMaxDepth < 0 Then
            Exit Sub
        End If
        If dblMaxDepth < dblMinDepth Then
            Exit Sub
        End If
        MinDepth = dblMinDepth
        MaxDepth = dblMaxDepth

    End Sub


End Module
