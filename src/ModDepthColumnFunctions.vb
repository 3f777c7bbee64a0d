''' <summary>
''' Turns depth ranges that the user enters in dialogs into rows of ten-character block strings and
''' writes them into the depth column's first data curve. Each function splits every depth step into
''' ten blocks and classifies each block's depth against the entered range. It appends the resulting
''' digit to a running string and, where the curve holds that depth, stores the row with a prefix:
''' "CO" merged into Depth_LS for cores, "SL" overwriting Depth_LS for slide/rotate, and "D"
''' overwriting Depth_RS for DST. Each function returns all generated digits concatenated, including
''' rows the curve lacks.
''' </summary>
Module ModDepthColumnFunctions
    Public Function GetCoreData(DepthTrack As clsTrackItem) As String

        Dim coredepth As Double ' Depth in meters
        ' Each depth step is cut into ten blocks, so a step of 1 gives 0.1 m per block; a zero
        ' step falls back to 0.1 below.
        Dim MetersPerBlock As Double = 0.1 * DepthTrack.StepSize
        Dim sb As New System.Text.StringBuilder
        Dim CoreString As String = ""
        Dim CoreChar As String = "" ' Single core characters CO0, CO1, CO2, CO3, CO4  and END COC
        Dim Recovered_meters As Double
        Dim InterpDepth As Double
        Dim i As Integer
        Dim DepthValue As Double
        ' These flags make "4" and "3" appear at most once per call, even across several depth
        ' rows.
        Dim AlreadyPrinted4 As Boolean = False
        Dim BottomDepthPrinted As Boolean = False
        Dim AllCurves() As clsDataCurve
        Dim AddCoreField As String = ""
        Dim DepthStepSize As Double ' general step size for tracks


        AllCurves = DepthTrack.GetAllDataCurves
        DepthStepSize = DepthTrack.StepSize

        ' Cancelling the dialog returns an empty string and leaves the curve untouched.
        frmEnterCore.ShowDialog()
        If frmEnterCore.PressedOK = False Then
            Return ""
        End If
        InterpDepth = frmEnterCore.FromDepth
        DepthValue = frmEnterCore.EndDepth
        Recovered_meters = frmEnterCore.Recovered


        If MetersPerBlock = 0 Then MetersPerBlock = 0.1
        If DepthStepSize = 0 Then DepthStepSize = 1


        ' Example: from 100.3, recovered 0.4, end 101, step 1 gives row 100 as "0001111223"
        ' (blocks 100.4–100.7 recovered, 100.8–100.9 after recovery, 101.0 bottom), then row 101
        ' as all zeros before the loop exits.
        For coredepth = Fix(InterpDepth) To DepthValue Step DepthStepSize
            For i = 1 To 10
                ' Cases are tested in order, so a depth on a shared boundary takes the earlier
                ' case; the 0.005 margins absorb floating-point drift from adding block sizes.
                Select Case coredepth + i * MetersPerBlock
                    Case InterpDepth + MetersPerBlock - 0.005 To InterpDepth + Recovered_meters + 0.005
                        If Recovered_meters <= 0 And AlreadyPrinted4 = False Then
                            AlreadyPrinted4 = True
                            CoreChar = "4"
                        Else
                            CoreChar = "1"
                        End If
                    Case InterpDepth + Recovered_meters - 0.005 To DepthValue - MetersPerBlock + 0.005
                        If Recovered_meters <= 0 And AlreadyPrinted4 = False Then
                            AlreadyPrinted4 = True
                            CoreChar = "4"
                        Else
                            CoreChar = "2"
                        End If
                    ' A "3" marks the first block after a 1, 2 or 4 block that is still above the
                    ' end depth; later such blocks become "0".
                    Case Is < DepthValue + 0.005
                        If (CoreChar = "4" Or CoreChar = "1" Or CoreChar = "2") And BottomDepthPrinted = False Then
                            BottomDepthPrinted = True
                            CoreChar = "3"
                        Else
                            CoreChar = "0"
                        End If
                    Case Else
                        CoreChar = "0"
                End Select
                sb.Append(CoreChar)
                CoreString = CoreString & CoreChar
            Next
            ' Dividing by the step, adding 0.001 and truncating snaps the depth onto the step
            ' grid, so a value like 99.9999 still finds row 100.
            If AllCurves(0).ContainsDepth(Fix((coredepth / DepthStepSize) + 0.001) * DepthStepSize) Then
                'Merge core strings.
                AddCoreField = CStr(CType(AllCurves(0).Item(Fix((coredepth / DepthStepSize) + 0.001) * DepthStepSize), clsDepthData).Item("Depth_LS"))
                ' Merging keeps any block already marked in the stored core string instead of
                ' overwriting it.
                CType(AllCurves(0).Item(Fix((coredepth / DepthStepSize) + 0.001) * DepthStepSize), clsDepthData).Item("Depth_LS") = MergeCores(AddCoreField, "CO" & CoreString)


            End If

            CoreString = ""
            If coredepth >= DepthValue Then Exit For
        Next
        Return sb.ToString
    End Function
    Private Function MergeCores(ByVal OldCore As String, ByVal NewCore As String) As String
        Dim i As Integer
        If OldCore Is Nothing Then OldCore = ""
        ' A row holding "X" or only blanks is treated as a core row with all ten blocks empty.
        If OldCore = "X" Then OldCore = "CO0000000000"
        If OldCore.Trim = "" Then OldCore = "CO0000000000"
        MergeCores = OldCore
        ' Positions 3 to 12 are the ten blocks after the two-letter prefix; only "0" blocks take
        ' the new value, so old "CO0300000000" and new "CO1111000000" give "CO1311000000".
        For i = 3 To 12
            If Mid(OldCore, i, 1) = "0" Then
                Mid(MergeCores, i, 1) = Mid(NewCore, i, 1)
            End If
        Next
    End Function
    Public Function GetDSTData(DepthTrack As clsTrackItem) As String

        Dim coredepth As Double ' Depth in meters
        Dim MetersPerBlock As Double = 0.1 * DepthTrack.StepSize
        Dim sb As New System.Text.StringBuilder
        Dim DSTChar As String
        Dim DSTString As String = ""
        Dim i As Integer
        Dim FromDepth As Double
        Dim DepthValue As Double
        Dim AllCurves() As clsDataCurve
        Dim DepthStepSize As Double ' general step size for tracks

        AllCurves = DepthTrack.GetAllDataCurves
        DepthStepSize = DepthTrack.StepSize

        frmEnterDepthRange.DepthItemToEdit = "DST"
        frmEnterDepthRange.ShowDialog()
        FromDepth = frmEnterDepthRange.StartDepth
        DepthValue = frmEnterDepthRange.StopDepth
        ' "XXX" signals a cancelled dialog or a non-positive depth; the start and stop values are
        ' read before this check but are not used on that path.
        If frmEnterDepthRange.PressedOK = False Then Return "XXX"

        If FromDepth <= 0 Or DepthValue <= 0 Then Return "XXX"
        If MetersPerBlock = 0 Then MetersPerBlock = 0.1
        If DepthStepSize = 0 Then DepthStepSize = 1

        ' The 0.001 added to both bounds keeps rounding from dropping the first or last row.
        For coredepth = Fix(FromDepth + 0.001) To DepthValue + 0.001 Step DepthStepSize
            For i = 1 To 10
                Select Case coredepth + i * MetersPerBlock
                    ' The block just past the start depth gets "1" and the block at the stop depth
                    ' gets "3"; the first case also catches the block on the stop depth when start
                    ' and stop are one block apart.
                    Case FromDepth + MetersPerBlock - 0.005 To FromDepth + MetersPerBlock + 0.005
                        DSTChar = "1"
                    Case DepthValue - 0.005 To DepthValue + 0.005
                        DSTChar = "3"
                    Case FromDepth + (2 * MetersPerBlock) - 0.005 To DepthValue + 0.005
                        DSTChar = "2"
                    Case Else
                        DSTChar = "0"
                End Select

                sb.Append(DSTChar)
                DSTString = DSTString & DSTChar

            Next
            If AllCurves(0).ContainsDepth(Fix((coredepth / DepthStepSize) + 0.001) * DepthStepSize) Then
                ' Unlike cores, the DST row overwrites Depth_RS outright.
                CType(AllCurves(0).Item(Fix((coredepth / DepthStepSize) + 0.001) * DepthStepSize), clsDepthData).Item("Depth_RS") = "D" & DSTString
            End If
            DSTString = ""
            ' Stopping 0.05 short of the end ends the loop on the row containing the stop depth
            ' rather than one step later.
            If coredepth >= DepthValue - 0.05 Then Exit For
        Next
        Return sb.ToString

    End Function
    Public Function GetSlideData(DepthTrack As clsTrackItem) As String

        Dim coredepth As Double ' Depth in meters
        Dim MetersPerBlock As Double = 0.1 * DepthTrack.StepSize
        Dim sb As New System.Text.StringBuilder
        Dim SlideChar As String
        Dim SlideString As String = ""
        Dim i As Integer
        Dim InterpDepth As Double
        Dim DepthValue As Double
        Dim AllCurves() As clsDataCurve
        Dim DepthStepSize As Double ' general step size for tracks

        AllCurves = DepthTrack.GetAllDataCurves
        DepthStepSize = DepthTrack.StepSize

        frmEnterDepthRange.DepthItemToEdit = "Slide/Rotate"
        frmEnterDepthRange.ShowDialog()
        InterpDepth = frmEnterDepthRange.StartDepth
        DepthValue = frmEnterDepthRange.StopDepth
        If frmEnterDepthRange.PressedOK = False Then Return "XXX"


        If InterpDepth <= 0 Or DepthValue <= 0 Then Return "XXX"
        If MetersPerBlock = 0 Then MetersPerBlock = 0.1
        If DepthStepSize = 0 Then DepthStepSize = 1
        For coredepth = Fix(InterpDepth) To DepthValue Step DepthStepSize
            For i = 1 To 10
                Select Case coredepth + i * MetersPerBlock
                    ' Every block from the first one past the start depth through the stop depth
                    ' is marked "1".
                    Case InterpDepth + MetersPerBlock - 0.005 To DepthValue + 0.005
                        SlideChar = "1"
                    Case Else
                        SlideChar = "0"
                End Select
                sb.Append(SlideChar)
                SlideString = SlideString & SlideChar
            Next
            If AllCurves(0).ContainsDepth(Fix((coredepth / DepthStepSize) + 0.001) * DepthStepSize) Then
                ' This overwrites Depth_LS, so a slide row replaces any core string stored at the
                ' same depth.
                CType(AllCurves(0).Item(Fix((coredepth / DepthStepSize) + 0.001) * DepthStepSize), clsDepthData).Item("Depth_LS") = "SL" & SlideString
            End If
            SlideString = ""
            If coredepth >= DepthValue - 0.05 Then Exit For
        Next
        Return sb.ToString

    End Function
End Module
