Imports System.Collections

Module ModZonePainting

    Private AllLithos As New ArrayList
    Private ZoneCoordinates As New SortedList

    Public Sub ClearAllLitho()
        AllLithos.Clear()
    End Sub

    Public Sub AddLitho(ByVal Arg As String)
        AllLithos.Add(Arg)
    End Sub

    Public Sub PopulateZoneLithos(ByRef cntrl As ComboBox)

        Dim y As String
        cntrl.Items.Clear()
        For Each y In AllLithos
            cntrl.Items.Add(y)
        Next

    End Sub

    Public Sub ClearZones()
        '   Clears the zone bounds list
        ZoneCoordinates.Clear()
    End Sub

    Public Sub AddZoneRegion(ByVal x As Double, ByVal Item As clsZoneCoordinates)
        ZoneCoordinates.Add(ZoneKey(x), Item)
    End Sub

    Private Function ZoneKey(ByVal x As Double) As String
        ZoneKey = Format(x, "00000.0000")
    End Function

    Public Sub RenderZones(ByVal objgraphics As IGraphicsObject, ByVal ZoneObject As clsZoneObject)
        Dim m_Region As Region
        Dim z As New Drawing2D.GraphicsPath
        Dim rgb As Color
        Dim v(3) As PointF
        Dim ThisCoord As clsZoneCoordinates
        Dim StartCoord As clsZoneCoordinates
        Dim x As Integer
        If ZoneObject Is Nothing Then Exit Sub
        If ZoneCoordinates.Count < 2 Then Exit Sub

        StartCoord = CType(ZoneCoordinates.GetByIndex(0), clsZoneCoordinates)

        For x = 1 To ZoneCoordinates.Count - 1
            ThisCoord = CType(ZoneCoordinates.GetByIndex(x), clsZoneCoordinates)
            v(0).X = StartCoord.X
            v(0).Y = StartCoord.YTop
            v(1).X = ThisCoord.X
            v(1).Y = ThisCoord.YTop
            v(2).X = ThisCoord.X
            v(2).Y = ThisCoord.YBottom
            v(3).X = StartCoord.X
            v(3).Y = StartCoord.YBottom
            ' libgdiplus fills a polygon of no area as a line one pixel wide: such a join, as
            ' at the points of no height that end each zone, is left out.
            If StartCoord.X <> ThisCoord.X AndAlso (StartCoord.YTop <> StartCoord.YBottom OrElse ThisCoord.YTop <> ThisCoord.YBottom) Then z.AddPolygon(v)
            StartCoord = ThisCoord
        Next

        m_Region = New Region(z)

        rgb = ZoneObject.FillColor

        objgraphics.DrawingUnits = GraphicsUnit.Inch
        If ZoneObject.FillSolid Then
            objgraphics.FillRegion(m_Region, Color.FromArgb(rgb.R, rgb.G, rgb.B), 10)
        ElseIf ZoneObject.FillLitho Then
            Using LithoBrush As System.Drawing.TextureBrush = MakeLithoBrush(objgraphics, ZoneObject.FillLithology)
                objgraphics.FillRegion(m_Region, LithoBrush)
            End Using
        Else
            objgraphics.FillRegion(m_Region, Color.FromArgb(180, 180, 180), 10)
        End If

        m_Region.Dispose()
        z.Dispose()

    End Sub

    Private Function MakeLithoBrush(ByVal gr As IGraphicsObject, ByVal LithoItem As String) As System.Drawing.TextureBrush

        Dim MyLithoBitmap As New Bitmap(CInt(0.7777777777777778 * gr.DPIx), CInt(0.1 * gr.DPIy))
        Dim g2 As clsGraphicOutput
        Dim grayScale As Single
        Dim result As System.Drawing.TextureBrush = Nothing
        grayScale = 0.2
        Dim c()() As Single = _
                    {New Single() {1, 0, 0, 0, 0}, _
                     New Single() {0, 1, 0, 0, 0}, _
                     New Single() {0, 0, 1, 0, 0}, _
                     New Single() {0, 0, 0, grayScale, 0}, _
                     New Single() {0, 0, 0, 0, 1}}
        '   Their Red        "Green",       "Blue",       opacity 20%,  unused
        '   They don't need redscale (line), greenscale (hatch) or bluescale (shading)
        '   The values above should be set to the min/max of RGB between BCAD 'L' and GP_Net 'L'
        '   GRAYSCALE IS NOT IMPLLEMENTED, INSTEAD IT IS USING OPACITY VALUE 0.2

        Dim cm As New System.Drawing.Imaging.ColorMatrix(c)
        Dim ia As New System.Drawing.Imaging.ImageAttributes()

        ia.SetColorMatrix(cm, System.Drawing.Imaging.ColorMatrixFlag.Default, System.Drawing.Imaging.ColorAdjustType.Bitmap)

        MyLithoBitmap.SetResolution(CSng(gr.DPIx), CSng(gr.DPIy))
        Dim g2Graphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(MyLithoBitmap)
        g2 = New clsGraphicOutput(g2Graphics)

        '   New code, need to fill canvas with white
        g2.Clear(Color.White)

        ModLithologies.DefLithoNET(g2, LithoItem, LithoItem, 0, 0.2, 0, True)
        g2Graphics.Dispose()

        result = New System.Drawing.TextureBrush(MyLithoBitmap, MyLithoBitmap.GetBounds(Drawing.GraphicsUnit.Pixel), ia)

        result.WrapMode = Drawing2D.WrapMode.Tile
        result.TranslateTransform(0, 0)
        result.ScaleTransform(CSng(1 / gr.DPIx), CSng(1 / gr.DPIy))

        Return result

    End Function

End Module
