' Draws a circle symbol for one state code centred on x and y, and returns the state name. It
' returns an empty string when the code is unknown or the row is under 0.05 inches tall. Each
' state has a word code and a numeric alias.
Imports System.Drawing
Module ModOS
    Public Function DefOSNet(ByVal objGraphics As IGraphicsObject, _
    ByVal Width As Double, ByVal x As Double, _
    ByVal y As Double, ByVal dy As Double, _
    ByVal OS As String) As String

        Dim r As Double
        Dim OSState As String = ""

        r = 0.5 * Width
        objGraphics.DrawingUnits = Drawing.GraphicsUnit.Inch
        objGraphics.BrushColor = Drawing.Color.Black
        objGraphics.PenColor = Drawing.Color.Black
        objGraphics.LineWidth = 1.0
        objGraphics.LineStyle = Drawing.Drawing2D.DashStyle.Solid

        ' The radius is half the width, or half the row height when that is smaller, so the symbol
        ' fits the row.
        If dy < Width Then
            r = 0.5 * dy
        End If
        If dy < 0.05 Then
            Return ""
        End If

        Select Case OS
            Case "dead", "1"
                OSState = "dead"
                objGraphics.Circle(x - r, y - r, x + r, y + r, 270, 180, False) 'half circle
                objGraphics.Line(x, y - r, x, y + r) ' line
            Case "ques", "2"
                OSState = "ques"
                objGraphics.Circle(x - r, y - r, x + r, y + r, 0, 360, False) 'full circle
            Case "spot", "3"
                OSState = "spot"
                objGraphics.Circle(x - r, y - r, x + r, y + r, 270, 180, True) 'half fill circle
                objGraphics.Circle(x - r, y - r, x + r, y + r, 90, 180, False) 'half circle outline
            Case "live", "4"
                OSState = "live" 'full fill circle
                objGraphics.Circle(x - r, y - r, x + r, y + r, 0, 360, True)
            Case Else
                OSState = ""
        End Select

        Return OSState
    End Function
End Module
