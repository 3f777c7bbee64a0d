' Turns depth-track annotation codes into labels and drawings. GetDepthStatus and
' FindDepthItemToEdit both split a track, given by its Left and Width, into a left half for the LS
' code and a right half for the RS code. The first reports the code under the mouse, and the
' second writes the selected codes into a depth record. DefLSNet draws the symbol for one code in
' inch units and returns its label, matching either a two-letter code or its numeric alias.
Option Strict On
Module ModLS
    'Depth functions
    Dim Symbols() As String = {"NF", "RF", "CO", "SI", "C", "D", "W", "P"}
    ''' <summary>
    ''' Expand is index-matched to Symbols: a code's position in Symbols picks its long name here,
    ''' so both arrays must keep the same order and length.
    ''' </summary>
    Dim Expand() As String = {"Normal Fault", "Reverse Fault", "Core", "Sidewall Core", "Casing", "DST", "Wireline", "Perforated"}
    Public Function GetDepthStatus(ByVal x As Double, _
    ByVal SelectedItems As clsAllSelectedItems, _
    ByVal TrackToMonitor As clsTrackItem) As String

        Dim Left, Width, MousePositionVal As Double
        Dim LS, RS As String

        Left = CType(TrackToMonitor("Left"), Double)
        Width = CType(TrackToMonitor("Width"), Double)
        RS = CType(SelectedItems.Item("Depth_RS"), String)
        LS = CType(SelectedItems.Item("Depth_LS"), String)
        If Not LS Is Nothing Then
            If LS.Trim <> "" Then
                ' A non-blank code must appear in Symbols, because its position there picks the
                ' Expand entry; a missing or blank code is returned unchanged.
                LS = Expand(Array.IndexOf(Symbols, LS))
            End If
        End If
        If Not RS Is Nothing Then
            If RS.Trim <> "" Then
                RS = Expand(Array.IndexOf(Symbols, RS))
            End If
        End If
        MousePositionVal = x
        ' The midpoint passes both tests and the first wins, so it reports LS. Example: Left 1 and
        ' Width 2 give LS for x from 1 to 2, RS for x above 2 up to 3, and an empty string outside
        ' the track.
        If MousePositionVal >= Left AndAlso MousePositionVal <= Left + 0.5 * Width Then
            Return LS
        ElseIf MousePositionVal >= Left + 0.5 * Width AndAlso MousePositionVal <= Left + Width Then
            Return RS
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Only the half of the track under x is edited: the left half takes the LS code and the bit
    ''' code, the right half only the RS code.
    ''' </summary>
    Public Sub FindDepthItemToEdit(ByVal x As Double, ByVal Depth As Double, _
    ByVal DepthToEdit As clsDepthData, _
    ByVal SelectedItems As clsAllSelectedItems, _
    ByVal TrackToEdit As clsTrackItem)
        Dim Left, Width, MousePositionVal As Double
        Dim RS, LS, BS As String

        Left = CType(TrackToEdit("Left"), Double)
        Width = CType(TrackToEdit("Width"), Double)
        RS = CType(SelectedItems.Item("Depth_RS"), String)
        LS = CType(SelectedItems.Item("Depth_LS"), String)
        BS = CType(SelectedItems.Item("Depth_Bit"), String)
        'Set BS
        If CBool(SelectedItems.Item("Menu_Delete")) = True Then
            ' X marks a delete: for the bit it clears both the record and the selection, while LS
            ' and RS store X itself in the record.
            RS = "X"
            LS = "X"
            BS = "X"
        End If
        Console.WriteLine(LS)
        MousePositionVal = x
        If MousePositionVal >= Left AndAlso MousePositionVal <= Left + 0.5 * Width Then
            ' A missing code comes back as Nothing, which VB treats as equal to an empty string,
            ' so the record is left as it was.
            If LS <> "" Then

                DepthToEdit.Item("Depth_LS") = LS
            End If
            If BS <> "" Then
                If BS = "X" Then
                    DepthToEdit.Item("Depth_Bit") = ""
                    SelectedItems.Item("Depth_Bit") = ""
                Else
                    DepthToEdit.Item("Depth_Bit") = BS
                End If
            End If
        ElseIf MousePositionVal >= Left + 0.5 * Width AndAlso MousePositionVal <= Left + Width Then

            If RS <> "" Then

                DepthToEdit.Item("Depth_RS") = RS
            End If
        End If

    End Sub
    Public Function DefLSNet(ByVal objgraphics As IGraphicsObject, _
    ByVal x As Double, ByVal y As Double, ByVal w As Double, _
    ByVal inc As Double, ByVal dy As Double, ByVal LSTAT As String) As String

        'this function draws the LSTAT in gridded fashion
        Dim indexrow As Integer
        Dim x1, yi As Double
        Dim label As String = ""
        Dim optchar, Prevoptchar As String
        Dim por_val As Single
        Dim drawcrit As Double
        Dim lstatSlide As String

        If LSTAT Is Nothing Then
            Return ""
        End If

        objgraphics.DrawingUnits = Drawing.GraphicsUnit.Inch
        objgraphics.LineStyle = Drawing.Drawing2D.DashStyle.Solid
        objgraphics.LineWidth = 1.0
        objgraphics.PenColor = Drawing.Color.Black
        objgraphics.BrushColor = Drawing.Color.Black

        Prevoptchar = LSTAT
        ' Padding turns one-character numeric codes such as "1" into "1 " so they match the Case
        ' aliases. An empty LSTAT pads to two blanks and matches no Case.
        Prevoptchar = (Prevoptchar + "  ").Substring(0, 2)

        ' Only the first two characters choose the symbol; for CO and SL, the characters after
        ' them carry per-cell grid states.
        Select Case Prevoptchar
            Case "NF", "1 "

                objgraphics.Line(x + 0.02, y, x + w + 0.02, y - inc)
                objgraphics.Line(x + w / 3 + 0.02, y, x + w + w / 3 + 0.02, y - inc)
                objgraphics.Line(x + 2 * w / 3 + 0.02, y, x + w + 2 * w / 3 + 0.02, y - inc)

                'normal fault
                objgraphics.Line(x + w + 2 * w / 3 + 0.02, y - inc, x + w + 2 * w / 3 + 0.02, y - inc + 0.05)
                objgraphics.Line(x + 0.02, y, x + 0.02, y - 0.05)
                Return "Normal Fault"
            Case "RF", "2 "

                'reverse fault
                objgraphics.Line(x + 0.02, y, x + w + 0.02, y - inc)
                objgraphics.Line(x + w / 3 + 0.02, y, x + w + w / 3 + 0.02, y - inc)
                objgraphics.Line(x + 2 * w / 3 + 0.02, y, x + w + 2 * w / 3 + 0.02, y - inc)
                objgraphics.Line(x + 2 * w / 3 + 0.02, y, x + 0.05 + 2 * w / 3 + 0.02, y)
                objgraphics.Line(x + w + 0.02, y - inc, x + w - 0.05 + 0.02, y - inc)
                Return "Reverse Fault"

            Case "CO", "3 "

                indexrow = 2
                If Prevoptchar = "CO" Then
                    ' Each character from the third onward is one cell dy/10 wide, with x1 as its
                    ' right edge. Example: CO102 fills the cell from x to x + dy/10, leaves the
                    ' next blank, and draws only the bottom edge of the third; 3 and 4 also draw
                    ' the right edge.
                    x1 = x + dy / 10
                    While indexrow < LSTAT.Length
                        optchar = LSTAT.Substring(indexrow, 1)
                        Select Case optchar
                            Case "0"
                            Case "1"
                                objgraphics.Rectangle(x1 - dy / 10, y + 0.01, x1, y + w, True)
                            Case "2"
                                objgraphics.Line(x1 - dy / 10, y + w, x1, y + w)
                            Case "3"
                                objgraphics.Line(x1 - dy / 10, y + w, x1, y + w)
                                objgraphics.Line(x1, y + 0.01, x1, y + w)
                            Case "4"
                                objgraphics.Line(x1 - dy / 10, y + w, x1, y + w)
                                objgraphics.Line(x1, y + 0.01, x1, y + w)

                        End Select
                        indexrow = indexrow + 1
                        x1 = x1 + dy / 10
                    End While
                Else

                    objgraphics.DrawString(x + 0.01, 0, x + 0.15, 0.14, "I", 10)
                End If
                Return "Core"


            Case "SI", "4 "
                por_val = 0.0F
                yi = 0.0
                drawcrit = inc / 2
                While (yi <= drawcrit)
                    objgraphics.Line((x + yi), (y - inc / 2 + yi), (x + (inc - yi)), (y - inc / 2 + yi))
                    yi = yi + 0.005
                End While

                Return "Sidewall core"
            Case "SL", "5 " 'Slide Rotate
                ' Cells start at the second character, but its L matches no case, so the first
                ' drawn cell spans x to x + dy/10 like the core grid, on the other side of y, from
                ' y - w to y + 0.01.
                indexrow = 1
                If Not IsNumeric(Prevoptchar) Then

                    x1 = x
                    While indexrow < LSTAT.Length
                        lstatSlide = LSTAT.Substring(indexrow, 1)
                        Select Case lstatSlide
                            Case "0"
                            Case "1"
                                objgraphics.Rectangle(x1 - dy / 10, y - w, x1, y + 0.01, True)
                        End Select
                        indexrow = indexrow + 1
                        x1 = x1 + dy / 10
                    End While

                ElseIf (IsNumeric(Prevoptchar)) Then

                    'Draw Slide
                    objgraphics.Rectangle(x, y - 0.1, x + 0.05, y, True)
                    objgraphics.Rectangle(x + 0.05, y - 0.1, x + 0.1, y - 0.01, False)

                End If
                Return "Slide/Rotate"
            Case "BO", "6 "
                objgraphics.Circle(x + 0.05, y - inc, x + inc + 0.05, y, 0.0, 360.0, False)
                objgraphics.Line(x + 0.05, y - inc, x + inc + 0.05, y)
                Return "Bit Orientation"

            Case Else
                Return ""
        End Select
    End Function
End Module
