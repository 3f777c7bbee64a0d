' Draws a grain-sorting code as a single letter inside a depth cell and returns the full sorting
' name, translating digit codes into letters through a recursive call.
Imports System.Drawing.Drawing2D

Module ModSRT
    Const MICRO_Y As Double = 0.1
    Function DefSRTNet(ByVal objgraphics As IGraphicsObject, ByVal Width As Double, ByVal x As Double, _
                       ByVal y As Double, _
                       ByVal dy As Double, ByVal Sorting As String) As String
        Dim sSymbol As String = ""
        Dim aOptions() As String = {"W", "M", "P"}

        ' A missing code or a cell under 0.05 inch draws nothing, and wide cells are clamped so
        ' the letter box is no wider than dy.
        If Sorting Is Nothing Or dy < 0.05 Then Return ""
        If Width > dy Then Width = dy
        objgraphics.DrawingUnits = GraphicsUnit.Inch
        objgraphics.LineStyle = DashStyle.Solid
        objgraphics.LineWidth = 1
        objgraphics.PenColor = Color.Black
        objgraphics.BrushColor = Color.Black
        Select Case Sorting
            Case "W", "Well"
                sSymbol = "Well"
                ' The box starts 10 percent of dy below y; with dy 0.3 and Width 0.2 the font is
                ' 0.8 * 0.2 * 72 = 11.52 points.
                objgraphics.DrawString(x, y + MICRO_Y * dy, x + Width, y + dy, aOptions(0), 0.8 * Width * 72)
            Case "M", "Moderate"
                sSymbol = "Moderate"
                objgraphics.DrawString(x, y + MICRO_Y * dy, x + Width, y + dy, aOptions(1), 0.8 * Width * 72)
            Case "P", "Poor"
                sSymbol = "Poor"
                objgraphics.DrawString(x, y + MICRO_Y * dy, x + Width, y + dy, aOptions(2), 0.8 * Width * 72)
            Case "1", "2", "3"
                ' "2" selects aOptions(1) = "M", which the recursive call draws and reports as
                ' Moderate; any other code returns an empty string.
                sSymbol = DefSRTNet(objgraphics, Width, x, y, dy, aOptions(CType(Sorting, Integer) - 1))
            Case Else
                sSymbol = ""
        End Select
        Return sSymbol
    End Function
End Module
