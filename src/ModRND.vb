' Draws a grain-rounding code as a single letter inside a depth cell and returns the full rounding
' name, or an empty string when nothing is drawn. Numeric codes are turned into their letter and
' passed back through a recursive call, so every accepted form ends in the same drawing path.
Imports System.Drawing.Drawing2D

Module ModRND
    Const MICRO_Y As Double = 0.1
    Function DefRNDNet(ByVal objgraphics As IGraphicsObject, ByVal Width As Double, ByVal x As Double, ByVal y As Double, _
 ByVal dy As Double, ByVal Rounding As String) As String
        Dim sSymbol As String = ""
        Dim aOptions() As String = {"R", "r", "A", "a"}

        ' A missing code or a cell shorter than 0.05 inch draws nothing and returns an empty
        ' string.
        If Rounding Is Nothing Or dy < 0.05 Then Return ""
        ' Clamping keeps the letter box no wider than the cell is tall, which also caps the font
        ' size.
        If Width > dy Then Width = dy
        objgraphics.DrawingUnits = GraphicsUnit.Inch
        objgraphics.LineStyle = DashStyle.Solid
        objgraphics.LineWidth = 1
        objgraphics.PenColor = Color.Black
        objgraphics.BrushColor = Color.Black
        Select Case Rounding
            Case "R", "Rounded"
                sSymbol = "Rounded"
                ' The box starts 10 percent of dy below y. Font size 0.8 * Width * 72 turns inches
                ' into points, so a 0.25 inch width gives 14.4 points.
                objgraphics.DrawString(x, y + MICRO_Y * dy, x + Width, y + dy, aOptions(0), 0.8 * Width * 72)
            Case "r", "Subrounded"
                sSymbol = "Subrounded"
                objgraphics.DrawString(x, y + MICRO_Y * dy, x + Width, y + dy, aOptions(1), 0.8 * Width * 72)
            Case "A", "Angular"
                sSymbol = "Angular"
                objgraphics.DrawString(x, y + MICRO_Y * dy, x + Width, y + dy, aOptions(2), 0.8 * Width * 72)
            Case "a", "Subangular"
                sSymbol = "Subangular"
                objgraphics.DrawString(x, y + MICRO_Y * dy, x + Width, y + dy, aOptions(3), 0.8 * Width * 72)
            Case "1", "2", "3", "4"
                ' For example "3" selects aOptions(2) = "A", so the recursive call draws A and
                ' returns Angular.
                sSymbol = DefRNDNet(objgraphics, Width, x, y, dy, aOptions(CType(Rounding, Integer) - 1))
            Case Else
                sSymbol = ""
        End Select
        Return sSymbol
    End Function
End Module
