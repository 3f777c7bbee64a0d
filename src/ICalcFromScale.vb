''' <summary>
''' One function returning a Double from Left, Width, UnitWidth, ScaleHigh, ScaleLow and a value.
''' </summary>
Public Interface ICalcFromScale
    Function CalcScale(ByVal Left As Double, ByVal Width As Double, ByVal UnitWidth As Double, ByVal ScaleHigh As Double, ByVal ScaleLow As Double, ByVal Value As Double) As Double
End Interface
