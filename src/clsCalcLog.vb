' Maps a positive value on a base-10 scale, with ScaleLow at the right edge and each decade
' UnitWidth further left.
Option Strict Off
Option Explicit On 

<Serializable()> Public Class clsCalcLog
	Implements ICalcFromScale

	
	Public Function CalcScale(ByVal Left As Double, ByVal Width As Double, ByVal UnitWidth As Double, ByVal ScaleHigh As Double, ByVal ScaleLow As Double, ByVal Value As Double) As Double Implements ICalcFromScale.CalcScale
        If Value <= 0 Then
            CalcScale = Left + Width
            Exit Function
        End If
        If ScaleLow <= 0 Then
            ScaleLow = 1
        End If
        ' 2.302585093 is ln 10, so this takes log10 of Value/ScaleLow. For example, Value 100,
        ' ScaleLow 1, UnitWidth 10, Width 100 and Left 0 give 80.
        CalcScale = Width - ((Math.Log(Value / ScaleLow) / 2.302585093) * UnitWidth) + Left
        If CalcScale > Left + Width Then CalcScale = Left + Width
    End Function
End Class
