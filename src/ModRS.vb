' Draws a reservoir stimulation symbol chosen by the first character of the status code, as a
' letter or a digit, and returns the symbol's name, or an empty string for an empty or unknown
' code. Each branch first sets a solid black pen of width 1 in inch units, then anchors its shape
' at x and y, with w, inc and dy sizing it as that branch uses them.
Imports System.Drawing.Drawing2D

Module ModRS
#Region "Reservoir Stimulation Track"
    Function DefRSNet(ByVal objgraphics As IGraphicsObject, ByVal x As Double, ByVal y As Double, ByVal w As Double, ByVal inc As Double, ByVal dy As Double, ByVal RSTAT As String) As String
        Dim l_perfs As Integer
        Dim sSymbol As String = ""
        Dim sind As String
        Dim i As Integer
        Dim X2 As Double
        Const MICRO_CASING As Double = 0.005
        Const MICRO_MICRO_Y As Double = 0.005
        Dim P As Double

        If String.IsNullOrEmpty(RSTAT) Then Return ""

        objgraphics.DrawingUnits = GraphicsUnit.Inch
        objgraphics.LineStyle = DashStyle.Solid
        objgraphics.LineWidth = 1
        objgraphics.PenColor = Color.Black
        objgraphics.BrushColor = Color.Black

        ' Only the first character selects the branch; the DST branch reads the characters after
        ' it.
        sind = RSTAT.Substring(0, 1)

        Select Case sind
            Case "C", "1"
                sSymbol = "Casing"
                '         Set Casing symbol header
                P = 0
                X2 = x - w
                For X2 = X2 To x Step MICRO_CASING    '0.005
                    objgraphics.Line(X2 + dy, y - P, X2 + dy, y)
                    P = P + MICRO_MICRO_Y    '0.005
                Next X2
            Case "D", "2"
                sSymbol = "DST"
                '           Set Tool Face symbol
                i = 1
                ' Codes longer than five characters after trimming are read as a pattern, one cell
                ' of width dy/10 per character after the first; shorter codes draw a fixed marker.
                If RSTAT.Trim.Length > 5 Then
                    X2 = x + dy / 10
                    Do While i < RSTAT.Length
                        sind = RSTAT.Substring(i, 1)
                        Select Case sind
                            Case "0"
                            Case "1"
                                objgraphics.Line(X2 - dy / 10, y - w, X2 - dy / 10, y)
                                objgraphics.Line(X2 - dy / 10, y - w, X2, y - w)
                            Case "2"
                                objgraphics.Line(X2 - dy / 10, y - w, X2, y - w)
                                ' l_perfs counts the "2" cells, starting at zero on each call, so
                                ' dots fall on the second and fourth of every five, at y - 2w/3
                                ' and y - w/3.
                                l_perfs = l_perfs + 1
                                If l_perfs Mod 5 = 2 Then
                                    objgraphics.PSet(X2, y - w * 2 / 3)
                                ElseIf l_perfs Mod 5 = 4 Then
                                    objgraphics.PSet(X2, y - w / 3)
                                End If
                            Case "3"
                                objgraphics.Line(X2 - dy / 10, y - w, X2, y - w)
                                objgraphics.Line(X2, y - w, X2, y)
                        End Select
                        i = i + 1
                        X2 = X2 + dy / 10
                    Loop
                Else
                    ' This tests the first character, so the two short 0.1 inch lines at x - 0.05
                    ' and x + 0.05 appear for a short code starting with "2" but not for one
                    ' starting with "D".
                    If IsNumeric(sind) Then
                        objgraphics.Line(x - MICRO_MICRO_Y * 10, y - 0.1, x - MICRO_MICRO_Y * 10, y)
                        objgraphics.Line(x + MICRO_MICRO_Y * 10, y - 0.1, x + MICRO_MICRO_Y * 10, y)

                    End If
                End If
            Case "W", "3"
                sSymbol = "Wireline"
                'Set Wireline header
                Dim ADD_X, ADD_Y As Single
                ADD_X = 0.03
                ADD_Y = 0.01
                ' Three lines join a point at y - 0.01 to two corners inc/2 further along y and
                ' inc/2 to either side, centred at x + dy/2 - 0.03.
                objgraphics.Line(x + dy / 2 - ADD_X, y - ADD_Y, x + dy / 2 + inc / 2 - ADD_X, y - inc / 2 - ADD_Y)
                objgraphics.Line(x + dy / 2 + inc / 2 - ADD_X, y - inc / 2 - ADD_Y, x + dy / 2 - inc / 2 - ADD_X, y - inc / 2 - ADD_Y)
                objgraphics.Line(x + dy / 2 - inc / 2 - ADD_X, y - inc / 2 - ADD_Y, x + dy / 2 - ADD_X, y - ADD_Y)
                ' The dot is drawn with pen width 3, and that width is still set when the function
                ' returns.
                objgraphics.LineWidth = 3
                objgraphics.PSet(x + dy / 2 - 1.5 * inc / 4, y - 1.3 * inc / 2 + 0.015)
            Case "P", "4"
                sSymbol = "Perforated"
                'Set Perforated header
                For P = 0 To inc / 2 Step MICRO_CASING
                    objgraphics.Line(x + P, y - inc / 2 + P, x + (inc - P), y - inc / 2 + P)
                Next P
            Case Else
                sSymbol = ""
        End Select
        Return sSymbol
    End Function
#End Region

End Module
