''' <summary>
''' Codes stored in a curve's attributes: "PlotFreq" is the number of points plotted per line and
''' "PlotType" is 1 for point to point and 2 for block, as frmCurveAttributes stores them. The
''' annotation types are the indexes of frmEditAnnotations' type list.
''' </summary>
Module Global_constants

    Public Enum PlotFrequency
        All = 1
        midcm = 2
        fivecm = 5
        tencm = 10
    End Enum

    Public Enum PlotFrequencies
        Every = 1
        Every_3 = 2
        Every_5 = 5
        Every_10 = 10
    End Enum

    Public Enum PlotType
        WiggleOrFill = 1
        ReserveBlank = 2
    End Enum

    Public Enum CurveTypes
        Linear = 1
        LogCurve = 2
    End Enum

    Public Enum eAnnotationType
        anInclude = 0
        anExclude = 1
        anAlwaysInclude = 2
    End Enum

End Module
