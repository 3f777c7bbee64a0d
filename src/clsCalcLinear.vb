' Maps a value linearly across a span, with ScaleLow at the right edge Left+Width and ScaleHigh at
' Left.
Option Strict Off
Option Explicit On 

<Serializable()> Public Class clsCalcLinear
	Implements ICalcFromScale
	
	Public Function CalcScale(ByVal Left As Double, ByVal Width As Double, ByVal UnitWidth As Double, ByVal ScaleHigh As Double, ByVal ScaleLow As Double, ByVal Value As Double) As Double Implements ICalcFromScale.CalcScale
		' For example, Left 0, Width 100, ScaleLow 0, ScaleHigh 50 and Value 10 give 100 - 20 =
		' 80.
		CalcScale = Width - (Width * (Value - ScaleLow) / (ScaleHigh - ScaleLow)) + Left
        If CalcScale > Left + Width Then CalcScale = Width + Left
        If Value < -900 Then CalcScale = Width + Left - 0.1
    End Function
End Class
