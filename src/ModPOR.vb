' Draws one porosity symbol in black at (x, y), given either as a code from 1 to 10 or as the
' symbol itself, and returns the drawn symbol, or an empty string when nothing is drawn.
Imports System.Drawing.Drawing2D
Module ModPOR
    Public Function DefPORNet(ByVal objgraphics As IGraphicsObject, ByVal Width As Double, ByVal x As Double, ByVal y As Double, ByVal dy As Double, ByVal PORType As String) As String
        Dim DriverSymbol() As String = {"", "ig", "x", "io", "v", "p", "m", "o", "f", "e", "fn"}
        Dim DriverDesc() As String = {"", "Intergr", "Cryst", "InterX", "Vuggy", "Pinpoint", "Moldic", "Organic", "Fracture", "Earthy", "Fenestral"}
        Dim i As Integer
        Dim Convert2MintoSym As Boolean = False
        Dim StrToWrite As String = ""

        ' Caps Width at the row height dy, since Width sets the symbol's font size below.
        If (Width > dy) Then Width = dy
        If PORType Is Nothing Or dy < 0.05 Then Return ""
        With objgraphics
            .DrawingUnits = GraphicsUnit.Inch
            .LineStyle = DashStyle.Solid
            .LineWidth = 1.0
            .PenColor = Drawing.Color.Black
            .BrushColor = Drawing.Color.Black
        End With
        If (PORType.Trim = "") Then
            StrToWrite = ""
        Else
            ' A value in neither list, such as "11", draws nothing and returns an empty string.
            Select Case PORType
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"
                    ' A code indexes DriverSymbol, so "3" draws "x"; the size is 0.8 × Width × 72,
                    ' which gives 14.4 for a Width of 0.25.
                    objgraphics.DrawString(x, y, x + 0.4, y + 0.4, DriverSymbol(CInt(PORType)), 0.8 * Width * 72)
                    StrToWrite = DriverSymbol(CInt(PORType))
                Case "ig", "x", "io", "v", "p", "m", "o", "f", "e", "fn"
                    objgraphics.DrawString(x, y, x + 0.4, y + 0.4, PORType, 0.8 * Width * 72)
                    StrToWrite = PORType
            End Select
        End If
        Return StrToWrite
    End Function

End Module
