''' <summary>
''' Keeps legend entries under string keys, together with a header, and draws them through
''' IGraphicsObject. DrawLegend sets black solid lines in inches, draws a three-sided frame and the
''' header, then passes each entry to PlaceLegend. PlaceLegend gets the next slot from
''' CurveLegendPlacement, using a counter that DrawLegend resets each time. Slots fill a left column
''' of four and then a right column of four. Entries come in the Hashtable's own order, not the
''' order they were added.
''' </summary>
<Serializable()> _
Public Class clsLegendObject

#Region " Private Members "
    Dim m_LegendItems As Hashtable
    Dim m_LegendHeader As String
    Dim m_LegendCurveCount As Integer
#End Region

#Region " Constructor "
    Public Sub New()
        m_LegendItems = New Hashtable(20)
    End Sub
#End Region

#Region " Methods/ Functions "
    Public Sub Add(ByVal key As String, ByVal value As clsLegendItem)
        ' A duplicate key throws ArgumentException; the Item setter instead replaces or adds.
        Me.m_LegendItems.Add(key, value)
    End Sub

    Public Sub Remove(ByVal key As String)
        ' A missing key is silently ignored.
        If Me.m_LegendItems.ContainsKey(key) = True Then
            m_LegendItems.Remove(key)
        End If
    End Sub

    Default Public Property Item(ByVal key As String) As clsLegendItem
        Get
            ' A missing key returns Nothing rather than throwing.
            If Me.m_LegendItems.ContainsKey(key) = True Then
                Return CType(Me.m_LegendItems(key), clsLegendItem)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As clsLegendItem)
            Me.m_LegendItems(key) = value
        End Set
    End Property

    Public Property LegendHeader() As String
        Get
            Return Me.m_LegendHeader
        End Get
        Set(ByVal value As String)
            Me.m_LegendHeader = value
        End Set
    End Property

    Private Sub ReleaseResources()
        Me.m_LegendItems.Clear()
    End Sub
#End Region

#Region " Draw Legend Items on Figure Page "
    Public Sub DrawLegend(ByVal objgraphics As IGraphicsObject, ByVal LeftMargin As Double, ByVal y As Double, ByVal wdth As Double)
        objgraphics.PenColor = Color.Black
        objgraphics.BrushColor = Color.Black
        objgraphics.DrawingUnits = GraphicsUnit.Inch
        objgraphics.LineStyle = Drawing2D.DashStyle.Solid
        objgraphics.LineWidth = 1
        'Draw a box
        objgraphics.Line(LeftMargin, y + 2, LeftMargin, y - 2)
        objgraphics.Line(LeftMargin, y - 2, LeftMargin + wdth, y - 2)
        objgraphics.Line(LeftMargin + wdth, y - 2, LeftMargin + wdth, y + 2)
        objgraphics.LineWidth = 4
        'Draw the Header Center
        DrawLegendHeader(objgraphics, LeftMargin, y - 1.75, wdth)
        ' Reset so every drawing starts from the first slot.
        m_LegendCurveCount = 0
        Dim objLegendItem As clsLegendItem

        Dim objEnum As IDictionaryEnumerator = m_LegendItems.GetEnumerator
        Do While (objEnum.MoveNext)
            objLegendItem = CType(objEnum.Value, clsLegendItem)
            PlaceLegend(objgraphics, objLegendItem, LeftMargin, y, wdth)
        Loop
    End Sub

    Private Sub DrawLegendHeader(ByVal objGraphics As IGraphicsObject, ByVal LeftMargin As Double, ByVal StartY As Double, ByVal wdth As Double)
        ' The header sits in a 0.3 high box across the full width, at 3 points.
        objGraphics.DrawString(LeftMargin, StartY, LeftMargin + wdth, StartY + 0.3, m_LegendHeader, 3)
    End Sub

    Private Sub PlaceLegend(ByVal objgraphics As IGraphicsObject, ByVal Item As clsLegendItem, _
                            ByVal LeftMargin As Double, ByVal StartY As Double, ByVal wdth As Double)
        Dim LegendSpaceX As Double
        Dim LegendSpaceY As Double
        Dim sStr As String

        CurveLegendPlacement(LegendSpaceX, LegendSpaceY, LeftMargin, StartY, wdth)

        objgraphics.PenColor = Item.Color
        objgraphics.LineStyle = Item.LineStyle
        objgraphics.LineWidth = 4
        'draw line that represnts the line
        objgraphics.Line(LegendSpaceX + 0.4, LegendSpaceY, LegendSpaceX + 0.8, LegendSpaceY)
        'Text for Label
        sStr = Item.Item
        objgraphics.DrawString(LegendSpaceX, LegendSpaceY, LegendSpaceX + 0.5, LegendSpaceY + 0.1, sStr, 2)
    End Sub

    Private Sub CurveLegendPlacement(ByRef x As Double, ByRef y As Double, ByVal LeftMargin As Double, _
                                        ByVal StartY As Double, ByVal wdth As Double)
        m_LegendCurveCount = m_LegendCurveCount + 1

        ' The third entry lands at LeftMargin + 0.1, StartY + 0.84. The sixth lands at LeftMargin
        ' + wdth / 2 + 0.1, StartY + 0.67. From the ninth entry on, x and y keep the zero
        ' PlaceLegend starts them at.
        Select Case m_LegendCurveCount
            Case 1 To 4
                x = LeftMargin + 0.1
            Case 5 To 8
                x = LeftMargin + (wdth / 2) + 0.1
        End Select

        Select Case m_LegendCurveCount
            Case 1 To 4
                y = StartY + (0.17 * m_LegendCurveCount) + 0.33
            Case 5 To 8
                y = StartY + (0.17 * (m_LegendCurveCount - 4)) + 0.33
        End Select
    End Sub
#End Region


End Class
