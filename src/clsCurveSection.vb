' Holds a curve section as points sorted by depth, each with a plotting position and codes for the
' lithology above and below it. SelectByDepth and MouseDown walk consecutive point pairs to find
' the segment that holds a depth, and MouseDown also checks Y against the hot band. RenderSection
' uses CollectItems to get the distinct codes. For each code it gathers bands above and below
' every segment whose start point carries that code, removes ExcludeRegion and fills the result
' with a texture. One overload paints the pattern into a bitmap through DefLithoNET, and the other
' takes a brush from MakeLithoSectionsBrush.
Option Strict Off
Option Explicit On 
Imports System.Drawing.Drawing2D
Public Class clsCurveSection
    ''' <summary>
    ''' Keyed by the string from Key, so enumeration and the Integer indexer follow depth order.
    ''' </summary>
    Private m_DataPoints As SortedList
    Dim m_DataName As String
    Dim m_ExcludeRegion As Region
    ''' <summary>
    ''' The hot section values are used twice: as the Y tolerance above and below a point in
    ''' MouseDown, and as the height of the bands drawn above and below each segment in
    ''' RenderSection.
    ''' </summary>
    Dim m_HotSectionYUpper As Double
    Dim m_HotSectionYLower As Double

    Public Sub New()
        m_DataPoints = New SortedList
    End Sub

    Public Property HotSectionLower() As Double
        Get
            Return m_HotSectionYLower
        End Get
        Set(ByVal Value As Double)
            m_HotSectionYLower = Value
        End Set
    End Property

    Public Property HotSectionUpper() As Double
        Get
            Return m_HotSectionYUpper
        End Get
        Set(ByVal Value As Double)
            m_HotSectionYUpper = Value
        End Set
    End Property

    Public Property ExcludeRegion() As Region
        Get
            Return m_ExcludeRegion
        End Get
        Set(ByVal Value As Region)
            m_ExcludeRegion = Value
        End Set
    End Property

    Public Property DataName() As String
        Get
            Return m_DataName
        End Get
        Set(ByVal Value As String)
            m_DataName = Value
        End Set
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return m_DataPoints.Count
        End Get
    End Property

    Public Sub Clear()
        m_DataPoints.Clear()
    End Sub

    ''' <summary>
    ''' Returns the start point of the first segment whose depth span, widened by 0.01 at both ends,
    ''' holds Depth. At a shared boundary the earlier segment wins, and fewer than two points give
    ''' Nothing.
    ''' </summary>
    Public Function SelectByDepth(ByVal Depth As Double) As clsCurveSectionDataPoint
        Dim i As Integer
        Dim nCols As Integer
        Dim DP1 As clsCurveSectionDataPoint = Nothing
        Dim DP2 As clsCurveSectionDataPoint = Nothing

        nCols = 0
        For i = 0 To Me.Count - 2
            DP1 = Me(i)
            DP2 = Me(i + 1)
            If Depth >= DP1.Depth - 0.01 And Depth <= DP2.Depth + 0.01 Then
                Return DP1
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Finds a segment that holds Depth exactly, with no tolerance, where y lies in the hot band of
    ''' either end point, from Y minus HotSectionUpper to Y plus HotSectionLower. For example, Y 5
    ''' with upper 1 and lower 2 accepts 4 to 7. Returns that segment's start point, or Nothing.
    ''' </summary>
    Public Function MouseDown(ByVal Depth As Double, ByVal y As Double) As clsCurveSectionDataPoint
        Dim i As Integer
        Dim nCols As Integer
        Dim DP1 As clsCurveSectionDataPoint = Nothing
        Dim DP2 As clsCurveSectionDataPoint = Nothing

        nCols = 0
        For i = 0 To Me.Count - 2
            DP1 = Me(i)
            DP2 = Me(i + 1)
            If Depth >= DP1.Depth And Depth <= DP2.Depth Then
                If y >= DP1.Y - m_HotSectionYUpper And y <= DP1.Y + m_HotSectionYLower Then nCols = nCols + 1
                If y >= DP2.Y - m_HotSectionYUpper And y <= DP2.Y + m_HotSectionYLower Then nCols = nCols + 1
                ' A segment that holds Depth but misses in Y does not end the search, so a later
                ' segment sharing that boundary depth can still match.
                If nCols <> 0 Then Exit For
                nCols = 0
            End If
        Next

        If nCols <> 0 Then
            Return DP1
        End If

        Return Nothing
    End Function

    Public Sub AddDataPoint(ByVal Depth As Double, ByVal x As Double, ByVal y As Double, ByVal ULitho As String, ByVal LLitho As String)
        Dim CurveSectionDataPoint As New clsCurveSectionDataPoint
        CurveSectionDataPoint.Depth = Depth
        CurveSectionDataPoint.X = x
        CurveSectionDataPoint.Y = y

        CurveSectionDataPoint.LLitho = LLitho
        CurveSectionDataPoint.ULitho = ULitho

        ' SortedList.Add throws if the key already exists, so two depths that are equal after
        ' formatting to two decimals cannot both be stored.
        m_DataPoints.Add(Key(Depth), CurveSectionDataPoint)
    End Sub

    ''' <summary>
    ''' Zero-padding keeps the string order equal to the numeric order for non-negative depths. For
    ''' example, 12.3 becomes 00012.30 and sorts before 00100.00.
    ''' </summary>
    Public Function Key(ByVal Depth As Double) As String
        Return Format(Depth, "00000.00")
    End Function

    ''' <summary>
    ''' A Double argument to Me(...) resolves to this depth lookup, while an Integer argument picks
    ''' the positional overload below, which is the one the loops in this class use.
    ''' </summary>
    Default Public Property DataPoint(ByVal Depth As Double) As clsCurveSectionDataPoint
        Get
            If m_DataPoints.ContainsKey(Key(Depth)) Then
                Return m_DataPoints.Item(Key(Depth))
            End If
            Return Nothing
        End Get
        Set(ByVal Value As clsCurveSectionDataPoint)
            ' Adds rather than replaces, so assigning to a depth that is already present throws.
            m_DataPoints.Add(Key(Depth), Value)
        End Set
    End Property
    Default Public ReadOnly Property DataPoint(ByVal Index As Integer) As clsCurveSectionDataPoint
        Get
            Return m_DataPoints.GetByIndex(Index)
        End Get
    End Property

    Public Sub RenderSection(ByVal gr As IGraphicsObject)
        Dim Items As Hashtable
        Dim X As Integer, i As Integer, DP1 As clsCurveSectionDataPoint, DP2 As clsCurveSectionDataPoint, item As DictionaryEntry
        Dim SectionPath As Drawing2D.GraphicsPath
        Dim Lithology As String
        Dim BitmapProcess As Bitmap
        Dim objGr As Graphics
        Dim objGrOut As clsGraphicOutput
        Dim TextureRegion As Region
        Dim BitmapBrush As TextureBrush
        Dim rpRedPen As New Pen(Color.Red, 0.01)
       
        Items = New Hashtable
        ' The tile is 0.78 by 0.1 of the DPI in pixels, for example 75 by 10 at 96 DPI. The 1/DPI
        ' brush scale later maps it back to 0.78 by 0.1 units of gr's coordinates.
        BitmapProcess = New Bitmap(CInt(0.7777777777777778 * gr.DPIx), CInt(0.1 * gr.DPIy))
        Lithology = "S"
        X = 0
        BitmapProcess.SetResolution(gr.DPIx, gr.DPIy)

        Items = CollectItems()

        ' Makes one fill per distinct code. Where bands overlap, a code drawn later covers earlier
        ' ones, and the Hashtable order decides which comes later.
        For Each item In Items
            Lithology = item.Value
            SectionPath = New Drawing2D.GraphicsPath
            For i = 0 To Me.Count - 2
                DP1 = Me(i)
                DP2 = Me(i + 1)

                ' Only the segment's start point decides its lithology: ULitho sets the band above
                ' (negative dy) and LLitho sets the band below.
                If DP1.ULitho = Lithology Then SectionPath.AddPolygon(GetPolygon(DP1.X, DP1.Y, DP2.X, DP2.Y, -m_HotSectionYUpper))
                If DP1.LLitho = Lithology Then SectionPath.AddPolygon(GetPolygon(DP1.X, DP1.Y, DP2.X, DP2.Y, m_HotSectionYLower))
            Next

            TextureRegion = New Region(SectionPath)
            ' ExcludeRegion, when set, is cut from every code's fill.
            If Not m_ExcludeRegion Is Nothing Then TextureRegion.Exclude(m_ExcludeRegion)
            If Not Lithology Is Nothing Then
                If Lithology.Trim <> "" Then
                    objGr = Graphics.FromImage(BitmapProcess)
                    objGrOut = New clsGraphicOutput(objGr)

                    ' The same bitmap is cleared and repainted for each code before the brush
                    ' copies it.
                    Call objGrOut.Clear(Color.White)
                    Call DefLithoNET(objGrOut, Lithology, Lithology, 0, 0.2, 0, True)
                    objGr.Dispose()
                    BitmapBrush = New TextureBrush(BitmapProcess)
                    BitmapBrush.WrapMode = Drawing2D.WrapMode.Tile
                    BitmapBrush.TranslateTransform(0, 0)
                    BitmapBrush.ScaleTransform(1 / gr.DPIx, 1 / gr.DPIy)
                    gr.FillRegion(TextureRegion, BitmapBrush)
                    BitmapBrush.Dispose()
                End If
            End If
            TextureRegion.Dispose()
            SectionPath.Dispose()
        Next
        rpRedPen.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the bands the same way as the other overload. Only the brush differs: it comes from
    ''' MakeLithoSectionsBrush with the given transparency.
    ''' </summary>
    Public Sub RenderSection(ByVal gr As IGraphicsObject, ByVal TransParency As Single)
        Dim Items As Hashtable
        Dim X As Integer, i As Integer, DP1 As clsCurveSectionDataPoint, DP2 As clsCurveSectionDataPoint, item As DictionaryEntry
        Dim SectionPath As Drawing2D.GraphicsPath
        Dim Lithology As String
        Dim BitmapProcess As Bitmap
        Dim objGrOut As clsGraphicOutput
        Dim TextureRegion As Region
        Dim BitmapBrush As TextureBrush
        Dim rpRedPen As New Pen(Color.Red, 0.01)

        Items = New Hashtable
        BitmapProcess = New Bitmap(CInt(0.7777777777777778 * gr.DPIx), CInt(0.1 * gr.DPIy))
        objGrOut = Nothing
        Lithology = "S"
        X = 0
        BitmapProcess.SetResolution(gr.DPIx, gr.DPIy)
        BitmapProcess.Dispose()

        Items = CollectItems()

        For Each item In Items
            Lithology = item.Value
            SectionPath = New Drawing2D.GraphicsPath
            For i = 0 To Me.Count - 2
                DP1 = Me(i)
                DP2 = Me(i + 1)

                If DP1.ULitho = Lithology Then SectionPath.AddPolygon(GetPolygon(DP1.X, DP1.Y, DP2.X, DP2.Y, -m_HotSectionYUpper))
                If DP1.LLitho = Lithology Then SectionPath.AddPolygon(GetPolygon(DP1.X, DP1.Y, DP2.X, DP2.Y, m_HotSectionYLower))
            Next

            TextureRegion = New Region(SectionPath)
            If Not m_ExcludeRegion Is Nothing Then TextureRegion.Exclude(m_ExcludeRegion)
            If Not Lithology Is Nothing Then
                If Lithology.Trim <> "" Then
                    BitmapBrush = MakeLithoSectionsBrush(gr, Lithology, TransParency)

                    gr.FillRegion(TextureRegion, BitmapBrush)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a closed quadrilateral from the segment to its copy shifted dy in Y. The fifth point
    ''' repeats the first.
    ''' </summary>
    Private Function GetPolygon(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal dy As Double) As PointF()
        Dim pts(4) As PointF
        pts(0).X = x1
        pts(0).Y = y1
        pts(1).X = x1
        pts(1).Y = y1 + dy
        pts(2).X = x2
        pts(2).Y = y2 + dy
        pts(3).X = x2
        pts(3).Y = y2
        pts(4).X = x1
        pts(4).Y = y1

        Return pts
    End Function

    ''' <summary>
    ''' Returns each distinct non-empty code once, under keys 1, 2 and so on. ContainsValue scans
    ''' all values, so the cost grows with points times codes. A Nothing code compares equal to ""
    ''' in VB and is skipped as well.
    ''' </summary>
    Private Function CollectItems() As Hashtable
        Dim ItemsDict As Hashtable
        Dim curveSectionDataPoint As clsCurveSectionDataPoint
        Dim i As Integer
        Dim nItems As Integer

        ItemsDict = New Hashtable
        nItems = 0

        For i = 0 To Me.Count - 1
            curveSectionDataPoint = Me(i)
            If curveSectionDataPoint.ULitho <> "" Then
                If Not ItemsDict.ContainsValue(curveSectionDataPoint.ULitho) Then
                    nItems = nItems + 1
                    ItemsDict.Add(nItems, curveSectionDataPoint.ULitho)
                End If
            End If
            If curveSectionDataPoint.LLitho <> "" Then
                If Not ItemsDict.ContainsValue(curveSectionDataPoint.LLitho) Then
                    nItems = nItems + 1
                    ItemsDict.Add(nItems, curveSectionDataPoint.LLitho)
                End If
            End If
        Next
        Return ItemsDict
    End Function
End Class
