''' <summary>
''' Builds a clsDataCurve over a depth range and step from one of four data types, with the overload
''' chosen by the declared type of obj. Each overload creates a new curve and calls DataFill only
''' when obj is not Nothing, so a missing source still returns a curve, just one DataFill never
''' touched.
''' </summary>
Module ModInitNullDataCurves
    ''' <summary>
    ''' Because the curve is created with New before the guard, the result is never Nothing.
    ''' </summary>
    Public Function InitNullDataCurve(ByVal MinDepth As Double, ByVal MaxDepth As Double, ByVal StepSize As Double, ByVal obj As clsLithoData) As clsDataCurve
        Dim DataCurve As New clsDataCurve
        If obj IsNot Nothing Then
            DataCurve.DataFill(MinDepth, MaxDepth, StepSize, obj)
        End If
        Return DataCurve
    End Function

    ''' <summary>
    ''' Same guard as the clsLithoData overload; the depth bounds and step are passed to DataFill
    ''' unchanged.
    ''' </summary>
    Public Function InitNullDataCurve(ByVal MinDepth As Double, ByVal MaxDepth As Double, ByVal StepSize As Double, ByVal obj As clsGrainSizeData) As clsDataCurve
        Dim DataCurve As New clsDataCurve
        If obj IsNot Nothing Then
            DataCurve.DataFill(MinDepth, MaxDepth, StepSize, obj)
        End If
        Return DataCurve
    End Function

    Public Function InitNullDataCurve(ByVal MinDepth As Double, ByVal MaxDepth As Double, ByVal StepSize As Double, ByVal obj As clsPercentPorosityData) As clsDataCurve
        Dim DataCurve As New clsDataCurve
        If obj IsNot Nothing Then
            DataCurve.DataFill(MinDepth, MaxDepth, StepSize, obj)
        End If
        Return DataCurve
    End Function

    ''' <summary>
    ''' A Nothing argument of this type is still dispatched here at compile time when the argument's
    ''' declared type is clsRNDSRTSNDRData.
    ''' </summary>
    Public Function InitNullDataCurve(ByVal MinDepth As Double, ByVal MaxDepth As Double, ByVal StepSize As Double, ByVal obj As clsRNDSRTSNDRData) As clsDataCurve
        Dim DataCurve As New clsDataCurve
        If obj IsNot Nothing Then
            DataCurve.DataFill(MinDepth, MaxDepth, StepSize, obj)
        End If
        Return DataCurve
    End Function

End Module
