''' <summary>
''' Maps a position across a track's width onto six grain-size bands and keeps, per item, a six-bit
''' mask with one bit per band that a drag sets or clears and that SetGRNSZ draws as filled cells.
''' Band 1, bit value 1, is the rightmost sixth in both the lookup and the update. A stroke starts
''' when Grn_Set is "1"; the first band it touches decides, through blDraw, whether the whole stroke
''' adds or removes bands.
''' </summary>
Module ModGRNSZ

    Private blDraw As Boolean

    Public Function GetGrainSizeStatus(ByVal x As Double, ByVal SelectedItems As clsAllSelectedItems, ByVal TrackToMonitor As clsTrackItem) As String

        Dim Left As Double = TrackToMonitor.Item("Left")
        Dim TrackWidth As Double = TrackToMonitor.Item("Width")
        Dim Half_GRNWIDTH As Double = TrackWidth / 6
        Dim tmpGRNSZ As Integer
        Dim GRNSZ() As String

        GRNSZ = {"Silty", "Very Fine", "Fine", _
                 "Medium", "Coarse", "Very Coarse"}
        ' Whole sixths are counted leftward from the right edge. With Left 10, width 6 and x 15.5
        ' this gives 0.5, truncated to 0, which is Silty; x at Left gives 6 and so an empty
        ' string.
        tmpGRNSZ = Fix((Left + TrackWidth - x) / Half_GRNWIDTH)
        Select Case tmpGRNSZ
            Case 0 To 5
                Return GRNSZ(tmpGRNSZ)
            Case Else
                Return ""
        End Select

    End Function

    Public Sub UpdateGrainSize(ByVal LithoItem As clsGrainSizeData, _
                               ByVal Depth As Double, _
                               ByVal x As Double, _
                               ByVal Left As Double, _
                               ByVal Width As Double, _
                               ByVal StepSize As Double, _
                               ByVal SelectedItems As clsAllSelectedItems)

        Dim SelValue As Byte
        Dim GrainScale As Byte
        Dim GrainAbbrev As String
        Dim tmpBits As Byte
        Dim DrawInDirection As Integer
        ' Keeps the previous pointer position between calls, and each call sweeps from it to x.
        Static FirstX As Double
        Dim SetUnSet As Byte
        Dim CheckBox As Byte
        Dim tmpDepth As Double
        Dim GrnSet As String
        Dim tmpX As Double
        Dim tmpLeft As Double

        If StepSize = 0 Then
            StepSize = 1
        End If
        tmpDepth = (Fix(Depth / StepSize + 0.001)) * StepSize

        GrainAbbrev = ""

        'SetUnSet commands
        '0 = Unset the polygon value
        '1 = Set the polygon to selected value
        SetUnSet = 0
        GrainScale = 1
        CheckBox = 2

        GrnSet = SelectedItems.Item("Grn_Set")
        If GrnSet = "1" Then
            FirstX = x
        End If

        ' A zero move counts as rightward so the sweep still runs once.
        DrawInDirection = Math.Sign(x - FirstX)
        If DrawInDirection = 0 Then
            DrawInDirection = 1
        End If

        GrainAbbrev = "Ugrnsz"

        For I = 1 To 6

            ' The half-band steps make sure a fast drag samples every band it crossed, and Exit
            ' For changes each band at most once per call.
            For tmpX = FirstX To x Step DrawInDirection * Width / 12

                tmpLeft = tmpX

                If tmpLeft >= Left + Width - I * Width / 6 And _
                   tmpLeft <= Left + Width - (I - 1) * Width / 6 Then

                    SelValue = LithoItem.Item(GrainAbbrev)
                    ' Only the stroke's first hit reaches this. Clearing Grn_Set stops later calls
                    ' from repeating it, and an already set bit switches the stroke to removing.
                    If GrnSet = "1" Then
                        SelectedItems.Item("Grn_Set") = "0"
                        GrnSet = "0"
                        tmpBits = SelValue Or GrainScale
                        If tmpBits = SelValue Then
                            blDraw = False
                        Else
                            blDraw = True
                        End If
                    End If

                    If blDraw = False Then
                        ' Xor runs only on a set bit, so removing leaves clear bands clear.
                        If (SelValue And GrainScale) <> 0 Then
                            SelValue = SelValue Xor GrainScale
                        End If
                    Else
                        SelValue = SelValue Or GrainScale
                    End If
                    LithoItem.Item(GrainAbbrev) = SelValue
                    Exit For
                End If
            Next

            GrainScale = GrainScale * CheckBox

        Next

        FirstX = x

    End Sub

    Private Sub SetGRNSZ(ByVal objgraphics As IGraphicsObject, _
                         ByVal x As Double, _
                         ByVal y As Double, _
                         ByVal w As Double, _
                         ByVal inc As Double, _
                         ByVal GRNSZ As Byte)

        ' Each set bit fills a cell inc long from x and w/6 tall, stacked from y toward smaller y,
        ' with bit 1 nearest y.
        Dim Checker As Integer = 1
        Dim I As Integer = 1
        Do While I <= 6
            If (GRNSZ And Checker) <> 0 Then
                objgraphics.Rectangle(x, y - I * w / 6, x + inc, y - (I - 1) * w / 6, True)
            End If
            Checker = Checker * 2
            I = I + 1
        Loop

    End Sub

    Public Sub DefGRNSZNet(ByVal objgraphics As IGraphicsObject, _
                           ByVal x As Double, _
                           ByVal y As Double, _
                           ByVal w As Double, _
                           ByVal inc As Double, _
                           ByVal UGRN As Byte, _
                           ByVal LGRN As Byte)

        objgraphics.LineStyle = Drawing2D.DashStyle.Solid
        objgraphics.LineWidth = 1
        objgraphics.PenColor = Color.Black
        objgraphics.BrushColor = Color.Black

        SetGRNSZ(objgraphics, x, y, w, inc, UGRN)

    End Sub

End Module
