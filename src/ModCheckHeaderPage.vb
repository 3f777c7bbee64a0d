''' <summary>
''' Flags depth entries on a header tab page by colouring their usrRegexControl boxes. A first pass
''' resets every box to white, collects the non-empty ones by Tag, and flags depth-tagged values
''' outside MinDepth to MaxDepth. A second pass pairs each From box with its To partner and flags
''' values that are out of range or in the wrong order.
''' </summary>
Module ModCheckHeaderPage
    Public Sub CheckHeaderPage(ByRef Header As IControlLookUp, ByRef Page As TabPage, MaxDepth As Double, MinDepth As Double)
        Dim ColList As New Hashtable
        Dim c As Control
        Dim d As DictionaryEntry
        Dim wob As Double
        Dim Errcolor As Color = System.Drawing.Color.FromArgb(255, 128, 128)
        Dim ts As String
        Dim t1 As usrRegexControl
        Dim t2 As usrRegexControl
        Dim d4, d5 As Double

        For Each c In Page.Controls
            If TypeOf c Is usrRegexControl Then
                t1 = CType(c, usrRegexControl)
                t1.SignalError = Color.White
                If Not t1.Text.Trim = "" Then
                    ' Tags are Hashtable keys, so two non-empty boxes with the same Tag make Add
                    ' throw.
                    ColList.Add(t1.Tag, t1)
                    ' Val reads only the leading number, so "1200m" gives 1200 and text that does
                    ' not start with a number counts as 0.
                    wob = CDbl(Val(CStr(t1.Text)))
                    If CheckForDepthRange(t1.Tag.ToString) Then
                        If wob < MinDepth Or wob > MaxDepth Then t1.SignalError = Errcolor
                    End If
                End If
            End If
        Next
        If ColList.Count = 0 Then
            Exit Sub
        Else
            For Each d In ColList
                ts = d.Key.ToString
                If InStr(ts, "From") > 0 Then
                    t1 = CType(d.Value, usrRegexControl)
                    ' The partner is found by swapping the substring; for example, TopFrom becomes
                    ' TopTo.
                    ts = CStr(d.Key.ToString.Replace("From", "To"))
                    If ColList.ContainsKey(ts) Then
                        t2 = CType(ColList(ts), usrRegexControl)
                        d4 = 0
                        d5 = 0
                        If IsNumeric(t1.Text) Then d4 = CDbl(t1.Text)
                        If IsNumeric(t2.Text) Then d5 = CDbl(t2.Text)
                        ' Zero is treated as blank here and is not flagged, and non-numeric text
                        ' also leaves the value at 0.
                        If d4 <> 0 And (d4 < 0 Or d4 < MinDepth Or d4 > MaxDepth) Then t1.SignalError = Errcolor
                        If d5 <> 0 And (d5 < 0 Or d5 < MinDepth Or d5 > MaxDepth) Then t2.SignalError = Errcolor

                        ' The pair is flagged only when both values are positive and From exceeds
                        ' To; equal values pass.
                        If d4 > d5 And d4 > 0 And d5 > 0 Then
                            t1.SignalError = Errcolor
                            t2.SignalError = Errcolor
                        End If
                    End If
                End If

            Next
            ColList.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Uses a substring match, so any tag containing one of these four markers counts as a depth
    ''' field.
    ''' </summary>
    Private Function CheckForDepthRange(ByVal arg As String) As Boolean
        If InStr(arg, "From") > 0 Then Return True
        If InStr(arg, "To") > 0 Then Return True
        If InStr(arg, "MD") > 0 Then Return True
        If InStr(arg, "TVD") > 0 Then Return True
        Return False
    End Function

End Module
