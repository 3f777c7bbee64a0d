' Mouse press, move and release callbacks that receive a Graphics surface and coordinates.
Imports System.Drawing
Public Interface IEvents
    Sub MouseDown(ByVal e As Graphics, ByVal x As Double, ByVal y As Double)
    Sub MouseMove(ByVal e As Graphics, ByVal x As Double, ByVal y As Double)
    Sub MouseUp(ByVal e As Graphics, ByVal x As Double, ByVal y As Double)
End Interface
