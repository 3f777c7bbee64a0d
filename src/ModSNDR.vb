' Supports a track split into three columns for rounding, sorting and Sneider class. One function
' reports which column a horizontal position falls in, together with that column's selected value.
' The other draws a Sneider class label in a depth cell and returns the label.
Imports System.Drawing.Drawing2D

Module ModSNDR
    Function GetRNDSRTSNDRStatus(ByVal x As Double, ByVal SelectedItems As clsAllSelectedItems, ByVal TrackToMonitor As clsTrackItem) As String
        Dim Left As Double = CType(TrackToMonitor.Item("Left"), Double)
        Dim Width As Double = CType(TrackToMonitor.Item("Width"), Double)
        ' Columns are equal thirds of Width from Left, and a value on a boundary falls in the
        ' earlier column because it is tested first. With Left 1 and Width 0.9, x = 1.5 gives
        ' Sorting and x = 2 gives an empty string.
        If x >= Left And x <= Left + Width / 3 Then
            Return "Rounding " & CType(SelectedItems.Item("Round"), String)
        ElseIf x >= Left + Width / 3 And x <= Left + 2 * Width / 3 Then
            Return "Sorting " & CType(SelectedItems.Item("Sort"), String)
        ElseIf x >= Left + 2 * Width / 3 And x <= Left + Width Then
            Return "Sneider " & CType(SelectedItems.Item("Sneider"), String)
        Else
            Return ""
        End If
    End Function

    Function DefSNDRNet(ByVal objGraphics As IGraphicsObject, _
 ByVal Width As Double, ByVal x As Double, ByVal y As Double, _
 ByVal dy As Double, ByVal Sneider As String) As String
        Dim sSymbol As String = ""
        Dim aOptions() As String = {"IA", "IB", "IC", "ID", "II", "III"}
        If Sneider Is Nothing Or dy < 0.05 Then Return ""
        ' Clamping keeps the label's base width no larger than the cell height.
        If Width > dy Then Width = dy
        objGraphics.DrawingUnits = GraphicsUnit.Inch
        objGraphics.LineStyle = DashStyle.Solid
        objGraphics.LineWidth = 1
        objGraphics.PenColor = Color.Black
        objGraphics.BrushColor = Color.Black
        Select Case Sneider
            Case "IA", "IB", "IC", "ID", "II", "III"
                sSymbol = Sneider
                ' The box is 0.15 inch wider than Width and starts 0.2 of dy below y, while the
                ' font size still follows Width at 0.8 * Width * 72 points.
                objGraphics.DrawString(x, y + 0.2 * dy, x + Width + 0.15, y + dy, Sneider, 0.8 * Width * 72)
            Case "1", "2", "3", "4", "5", "6"
                ' Digits 1 to 6 index aOptions, so "5" becomes "II"; codes matching neither case
                ' return an empty string.
                sSymbol = DefSNDRNet(objGraphics, Width, x, y, dy, aOptions(CInt(Sneider) - 1))
        End Select
        Return sSymbol
    End Function
End Module
