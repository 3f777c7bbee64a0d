''' <summary>
''' Keeps one module-wide collection of curve sections that callers fill with AddSection, draw with
''' RenderSections and query by depth or mouse position, with each call handed on to that shared
''' collection. Sections stay in it between renders until ClearSections empties it.
''' MakeLithoSectionsBrush is separate: it draws a lithology pattern into a small bitmap and turns
''' it into a tiled brush with scaled opacity, sized for inch drawing units.
''' </summary>
Module ModRenderLitho

    ''' <summary>
    ''' A single instance shared by every method here; nothing in this module replaces it, and only
    ''' Clear empties it.
    ''' </summary>
    Private m_Sections As New clsAllCurveSections

#Region "Source for selecting section"
    ''' <summary>
    ''' Used to add sections to the collection of Sections
    ''' </summary>
    ''' <param name="arg">Section to add</param>
    ''' <remarks></remarks>
    Sub AddSection(ByVal arg As clsCurveSection)
        ' Sections with no points are dropped instead of stored.
        If arg.Count > 0 Then
            m_Sections.AddSection(arg)
        End If
    End Sub

    ''' <summary>
    ''' Renders all the sections stored in Sections collection
    ''' </summary>
    ''' <param name="objgraphics"></param>
    ''' <param name="LithoDataCurve"></param>
    ''' <param name="Pass"></param>
    ''' <param name="TVDCount"></param>
    ''' <remarks></remarks>
    Sub RenderSections(ByVal objgraphics As IGraphicsObject, ByVal LithoDataCurve As clsDataCurve, ByVal Pass As Integer, ByVal TVDCount As Integer)
        ' Lithology is read from the curve passed in on every call, just before drawing, so each
        ' render uses that curve's data.
        m_Sections.InitCurveSectionLithology(LithoDataCurve)
        m_Sections.RenderAllSections(objgraphics, Pass, TVDCount)
    End Sub

    ''' <summary>
    ''' Clears all the sections out
    ''' </summary>
    ''' <remarks></remarks>
    Sub ClearSections()
        m_Sections.Clear()
    End Sub

    ''' <summary>
    ''' Section and SectionItem are passed ByRef so the collection can hand back what it finds at
    ''' that depth and position.
    ''' </summary>
    Sub SelectSectionWithMouseDown(ByRef Section As clsCurveSection, ByRef SectionItem As clsCurveSectionDataPoint, ByVal Depth As Double, ByVal y As Double)
        m_Sections.SelectSectionWithMouseDown(Section, SectionItem, Depth, y)
    End Sub

    Sub SelectSectionByDepth(ByRef Section As clsCurveSection, ByRef SectionDataPoint As clsCurveSectionDataPoint, ByVal Depth As Double)
        m_Sections.SelectSectionByDepth(Section, SectionDataPoint, Depth)
    End Sub

    Sub SelectSectionByDepth(ByRef Sections As Collections.Generic.Dictionary(Of Integer, clsCurveSection), ByVal Depth As Double)
        m_Sections.SelectSectionByDepth(Sections, Depth)
    End Sub
#End Region

#Region "Sections Lithology information"
    ''' <summary>
    ''' Adds the section with its lithology information
    ''' </summary>
    ''' <param name="gr"></param>
    ''' <param name="LithoItem"></param>
    ''' <param name="Transparancy"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function MakeLithoSectionsBrush(ByVal gr As IGraphicsObject, ByVal LithoItem As String, ByVal Transparancy As Single) As System.Drawing.TextureBrush
        ' The tile is 7/9 inch by 0.1 inch in device pixels; at 96 DPI CInt rounds 74.67 and 9.6
        ' to a 75 by 10 pixel bitmap.
        Dim bmpLitho As New System.Drawing.Bitmap(CInt(7 / 9 * gr.DPIx), CInt(0.1 * gr.DPIy))
        Dim objLithographicGraphicsObject As clsGraphicOutput
        Dim objTexturebrush As System.Drawing.TextureBrush = Nothing
        Dim objItemAttributes As System.Drawing.Imaging.ImageAttributes
        Dim objcolormatrix As System.Drawing.Imaging.ColorMatrix

        ' This is the identity matrix except for the alpha entry, which multiplies each pixel's
        ' alpha by Transparancy; 0.5 halves the opacity and 1 leaves it unchanged.
        Dim clrMatrix As Single()() = _
        {New Single() {1, 0, 0, 0, 0}, _
        New Single() {0, 1, 0, 0, 0}, _
         New Single() {0, 0, 1, 0, 0}, _
         New Single() {0, 0, 0, Transparancy, 0}, _
         New Single() {0, 0, 0, 0, 1}}

        objcolormatrix = New System.Drawing.Imaging.ColorMatrix(clrMatrix)

        objItemAttributes = New System.Drawing.Imaging.ImageAttributes()

        objItemAttributes.SetColorMatrix(objcolormatrix, System.Drawing.Imaging.ColorMatrixFlag.Default, System.Drawing.Imaging.ColorAdjustType.Bitmap)

        ' Setting the bitmap resolution to the target's DPI keeps the inch-based drawing in
        ' DefLithoNET at the same scale as on the target.
        bmpLitho.SetResolution(gr.DPIx, gr.DPIy)

        Dim objLithoGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmpLitho)
        objLithographicGraphicsObject = New clsGraphicOutput(objLithoGraphics)

        ' The tile gets a white background before the pattern is drawn over it.
        objLithographicGraphicsObject.Clear(System.Drawing.Color.White)

        DefLithoNET(objLithographicGraphicsObject, LithoItem, LithoItem, 0, 0.2, 0, True)
        objLithoGraphics.Dispose()

        ' The attributes passed here apply the alpha scaling to the tile image the brush uses.
        objTexturebrush = New System.Drawing.TextureBrush(bmpLitho, bmpLitho.GetBounds(System.Drawing.GraphicsUnit.Pixel), objItemAttributes)
        bmpLitho.Dispose()
        objItemAttributes.Dispose()

        objTexturebrush.WrapMode = System.Drawing.Drawing2D.WrapMode.Tile

        objTexturebrush.TranslateTransform(0, 0)

        ' Scaling by 1/DPI makes one bitmap pixel span 1/DPI of a unit, so at 96 DPI the 75 pixel
        ' tile repeats about every 0.78 units, matching inch drawing units.
        objTexturebrush.ScaleTransform(CSng(1 / gr.DPIx), CSng(1 / gr.DPIy))

        Return objTexturebrush

    End Function
#End Region

End Module
