''' <summary>
''' Draws a four-row well summary header (well name, location, UWI, and KB with its unit) in black
''' near the top of a graphics surface. Each value is read from the lookup by its control key.
''' Labels sit at their own x positions to the left of a shared value column, and each row is placed
''' a fixed step below the previous one.
''' </summary>
Module ModGPSummaryHeader

    Public Sub SummaryHeader(ByVal objgraphics As IGraphicsObject, ByVal hdr As IControlLookUp)

        Dim dRowHeight As Double
        Dim dColValue As Double
        Dim dRowTop As Double = 0.0#
        Dim dLineStep As Double = 0.0#
        Dim sWellName, sWellLoc, sWellUWI, sKB, sUnit As String

        dColValue = 4.875                       ' Value Column Start
        dRowHeight = 0.1875                     ' Row Height
        sWellName = hdr.Item("txtWellName")
        sWellLoc = hdr.Item("txtLocation")
        sWellUWI = hdr.Item("txtUWI")
        sKB = hdr.Item("txtKB")
        sUnit = hdr.Item("hdrUnit")
        ' Any unit text other than "meter", compared without regard to case, labels the KB value
        ' as "ft".
        If sUnit.ToLower = "meter" Then
            sUnit = "m"
        Else
            sUnit = "ft"
        End If
        objgraphics.DrawingUnits = GraphicsUnit.Inch
        objgraphics.BrushColor = Color.Black
        objgraphics.PenColor = Color.Black
        ' Rows are placed relative to the surface height minus 8.5 inches, so on an 11-inch-tall
        ' surface the first row starts at 2.5 + 0.5 = 3.0 inches.
        dRowTop = objgraphics.Height - 8.5
        dLineStep = 0.5 + dRowTop

        ' Well name
        objgraphics.DrawString(4.0, dLineStep, 6, dLineStep + 0.25, "Well Name:", 12)
        objgraphics.DrawString(dColValue, dLineStep, 12, dLineStep + 0.25, sWellName, 12)
        ' Each row advances 0.1875 inch while each text box is 0.25 inch tall, so every box
        ' overlaps the top of the next row.
        dLineStep += dRowHeight

        ' Well Location
        objgraphics.DrawString(3.81, dLineStep, 6, dLineStep + 0.25, "Well Location:", 12)
        objgraphics.DrawString(dColValue, dLineStep, 8, dLineStep + 0.25, sWellLoc, 12)
        dLineStep += dRowHeight

        ' Well UWI
        objgraphics.DrawString(4.06, dLineStep, 6, dLineStep + 0.25, "Well UWI:", 12)
        objgraphics.DrawString(dColValue, dLineStep, 8, dLineStep + 0.25, sWellUWI, 12)
        dLineStep += dRowHeight

        'KB
        objgraphics.DrawString(4.53, dLineStep, 6, dLineStep + 0.25, "KB:", 12)
        ' The value and unit are joined with a space, so "1200" with a meter unit draws "1200 m".
        objgraphics.DrawString(dColValue, dLineStep, 8, dLineStep + 0.25, sKB & " " & sUnit, 12)


    End Sub
End Module
