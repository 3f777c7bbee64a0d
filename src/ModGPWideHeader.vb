' Draws the wide header of a well log page onto an IGraphicsObject, in inches, after applying the
' scale and translation stored in the HeaderData lookup. RenderGPWideHeader runs a fixed chain
' that starts with the logo block and continues through blocks 2 to 15. Each block takes the
' current y, draws its rows, frames them with a box out to BoxRight, and returns the y where the
' next block starts, or its incoming y if it printed nothing. After every block PageDone compares
' that y with the page bottom; once y passes it, PageDone records Hdr_Done and lowers Rndr_Trans_Y
' by one page height, so a later render that translates by that key draws the header shifted up
' one page. The lookup also carries the final header y out as Hrd_LastY, and
' RenderGPWideCoreHeader draws a separate single-core header stacked upward from the canvas
' bottom.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Module ModGPWideHeader

    ''' <summary>
    ''' Line width put on the canvas before the blocks draw; blocks 13, 14 and 15 set it again just
    ''' before their rectangles, so each of their borders also gets this width.
    ''' </summary>
    Private Const HEADER_BOX_WIDTH As Integer = 6
    Private Const HEADER_TEXT_LEFT As Double = 0.1875
    ''' <summary>
    ''' In inches, since every render sets DrawingUnits to Inch before drawing; it becomes dy below
    ''' and is the normal advance after a text row.
    ''' </summary>
    Private Const HEADER_LINESPACING As Double = 0.4063 ' add this to y to move down one line
    ''' <summary>
    ''' Besides the gap above each box's text, this is the height given to most text boxes and the
    ''' offset from a block's incoming y to its box top. An empty block ends with y only 0.25 past
    ''' its box top, so the blocks' test y - ystart &gt; 0.3 tells an empty block from one that
    ''' printed at least one row.
    ''' </summary>
    Private Const HEADER_BOXSPACING As Double = 0.25 ' leave this much space between box & text

    ''' <summary>
    ''' Font sizes in points, computed once when the module initialises: HeaderSize 13.5 for values,
    ''' Legend 8 for symbol labels, Caption 13.5 for row labels, Index5 36 for well name and
    ''' location, and Small 8 for the abbreviations in block 15.
    ''' </summary>
    Private HeaderSize As Double = GetFontSizeByIndexInPoints(1)
    Private Legend As Double = GetFontSizeByIndexInPoints(2)
    Private Caption As Double = GetFontSizeByIndexInPoints(3)
    Private Index5 As Double = GetFontSizeByIndexInPoints(5)
    Private Small As Double = GetFontSizeByIndexInPoints(6)

    'Final Calculated Variables
    Private Left As Double = HEADER_TEXT_LEFT ' Left margin for header info
    ''' <summary>
    ''' Left (0.1875 in) is the x of row labels, and values sit at fixed offsets from it such as
    ''' Left + 2.0; dy is the row advance of 0.4063 in.
    ''' </summary>
    Private dy As Double = HEADER_LINESPACING ' Line Spacing
    ''' <summary>
    ''' Module-level, so it keeps its value between calls and each render resets it to 0 first; the
    ''' block functions and PageDone take their own y parameter, which hides this field inside them.
    ''' </summary>
    Private y As Double = 0 ' Y is the loop variable for subroutines below
    ''' <summary>
    ''' Right edge in inches of every block's box and the anchor for the client logo; block 15
    ''' divides it by 7.98 to get its column unit.
    ''' </summary>
    Private BoxRight As Double = 10.4

    ''' <summary>
    ''' Entry point for the header on one printed page; sender and e are not read, and everything
    ''' comes from HeaderData. The nesting below stops the chain at the first block whose returned y
    ''' passes the page bottom, and only a header whose every block fits reaches the final Add.
    ''' </summary>
    Public Sub RenderGPWideHeader(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                                  ByVal HeaderData As WeltaLia.IControlLookUp, _
                                  ByVal Canvas As IGraphicsObject)

        ' Under Option Strict Off these lookups are converted to Double at run time, so a value
        ' that can't be converted throws here, before anything is drawn.
        Dim scale As Double = HeaderData.item("Rndr_Scale")
        Dim transx As Double = HeaderData.item("Rndr_Trans_X")
        Dim transy As Double = HeaderData.item("Rndr_Trans_Y")

        ' Colour is switched on even when the scale check below exits early.
        Canvas.RenderInColor = True
        ' A scale under 10 ends the call with nothing drawn and neither Hdr_Done nor Hrd_LastY
        ' written, so the lookup keeps whatever those keys held before.
        If scale < 10 Then
            Exit Sub
        End If

        'Setup the scale and Translations
        Canvas.Scale = scale
        ' From here on every coordinate is in inches, which is what all the layout constants and
        ' offsets in the blocks assume.
        Canvas.DrawingUnits = GraphicsUnit.Inch
        Canvas.Translate(transx, transy)
        'Begin Rendering in inches.

        'Start at the top
        y = 0
        'Write the header details
        Canvas.PenColor = System.Drawing.Color.Black
        ' Solid black pen at the box width; blocks 2 to 12 draw their boxes without setting the
        ' pen again, so they depend on this setup.
        Canvas.LineStyle = Drawing2D.DashStyle.Solid
        Canvas.LineWidth = HEADER_BOX_WIDTH
        ' The logo block draws its logos and caption at fixed positions near the top whatever y it
        ' is given, so it has to run first, with y at 0.
        y = NarrowHeaderLogoBlock(Canvas, HeaderData, y)
        ' Each block draws all its rows before this check, so a block that crosses the page bottom
        ' is drawn in full and the chain stops after it. Example: with Height 11 and Rndr_Trans_Y
        ' 0, a returned y of 11.2 stops the chain here.
        If PageDone(y, Canvas.Height, HeaderData) Then
            Exit Sub
        Else
            y = GPNarrowHeaderBlock2(Canvas, HeaderData, y)
            If PageDone(y, Canvas.Height, HeaderData) Then
                Exit Sub
            Else
                ' Order matters for layout: each block's top is the y the previous one returned,
                ' and a collapsed block returns its incoming y, so empty blocks leave no gap
                ' between their neighbours.
                y = GPNarrowHeaderBlock3(Canvas, HeaderData, y)
                If PageDone(y, Canvas.Height, HeaderData) Then
                    Exit Sub
                Else
                    y = GPNarrowHeaderBlock4(Canvas, HeaderData, y)
                    If PageDone(y, Canvas.Height, HeaderData) Then
                        Exit Sub
                    Else
                        y = GPNarrowHeaderBlock5(Canvas, HeaderData, y)
                        If PageDone(y, Canvas.Height, HeaderData) Then
                            Exit Sub
                        Else
                            y = GPNarrowHeaderBlock6(Canvas, HeaderData, y)
                            If PageDone(y, Canvas.Height, HeaderData) Then
                                Exit Sub
                            Else
                                y = GPNarrowHeaderBlock7(Canvas, HeaderData, y)
                                If PageDone(y, Canvas.Height, HeaderData) Then
                                    Exit Sub
                                Else
                                    y = GPNarrowHeaderBlock8(Canvas, HeaderData, y)
                                    If PageDone(y, Canvas.Height, HeaderData) Then
                                        Exit Sub
                                    Else
                                        y = GPNarrowHeaderBlock9(Canvas, HeaderData, y)
                                        If PageDone(y, Canvas.Height, HeaderData) Then
                                            Exit Sub
                                        Else
                                            y = GPNarrowHeaderBlock10(Canvas, HeaderData, y)
                                            If PageDone(y, Canvas.Height, HeaderData) Then
                                                Exit Sub
                                            Else
                                                y = GPNarrowHeaderBlock11(Canvas, HeaderData, y)
                                                If PageDone(y, Canvas.Height, HeaderData) Then
                                                    Exit Sub
                                                Else
                                                    y = GPNarrowHeaderBlock12(Canvas, HeaderData, y)
                                                    If PageDone(y, Canvas.Height, HeaderData) Then
                                                        Exit Sub
                                                    Else
                                                        y = GPNarrowHeaderBlock13(Canvas, HeaderData, y)
                                                        If PageDone(y, Canvas.Height, HeaderData) Then
                                                            Exit Sub
                                                        Else
                                                            y = GPNarrowHeaderBlock14(Canvas, HeaderData, y)
                                                            If PageDone(y, Canvas.Height, HeaderData) Then
                                                                Exit Sub
                                                            Else
                                                                y = GPNarrowHeaderBlock15(Canvas, HeaderData, y)
                                                                If PageDone(y, Canvas.Height, HeaderData) Then
                                                                    Exit Sub
                                                                Else
                                                                    'Store Last Header Y to pick up the column details below
                                                                    HeaderData.Add("Hrd_LastY", y.ToString)
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Height - TransY is the page bottom in header coordinates: Height 11 with TransY 0 gives 11,
    ''' and after one overflow TransY -11 gives 22. Past that bottom, Hdr_Done becomes 1 and
    ''' Rndr_Trans_Y drops by Height (0 to -11), moving the next render's translation up one page;
    ''' otherwise Hdr_Done is 0 and the translation is left alone.
    ''' </summary>
    Private Function PageDone(ByVal y As Double, ByVal Height As Double, ByVal HeaderData As IControlLookUp) As Boolean

        ' Read from the lookup, the same key the render passed to Translate, so both use the same
        ' translation.
        Dim TransY As Double = HeaderData.item("Rndr_Trans_Y")
        ' Strictly greater, so a y exactly on the bottom still counts as fitting.
        If y > (Height - TransY) Then
            HeaderData.Add("Hdr_Done", "1")
            HeaderData.Add("Rndr_Trans_Y", (TransY - (Height)).ToString)
            PageDone = True
        Else
            HeaderData.Add("Hdr_Done", "0")
            PageDone = False
        End If

    End Function

#Region "Block 4 Basic Information"

    ''' <summary>
    ''' Prints well location and bottom hole coordinates as two lines each, labels at Left and
    ''' values at Left + 3.0. The first line of a pair advances 0.25 and the second advances dy, so
    ''' a full pair takes 0.6563 in; a lone second line prints in the value column with no label.
    ''' </summary>
    Private Function GPNarrowHeaderBlock4(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim bhc As String
        Dim daccheck As Boolean

        Dim WC1 As String = HeaderData.item("txtWC1")
        Dim WC2 As String = HeaderData.item("txtWC2")
        bhc = HeaderData.item("txtBC1")
        Dim bhc2 As String = HeaderData.item("txtBC2")

        ' ystart is the box top, one gap below the previous block, and text begins one further gap
        ' lower, at y + 0.5.
        Dim ystart As Double = y + HEADER_BOXSPACING
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING ' Give a space between the box and the beginning of the text

        'Write the coordinates
        If WC1.Trim() <> "" Then
            ' The label is drawn only with the first coordinate line, so WC2 and bhc2 read as
            ' continuations of the line above.
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Well Location Coordinates:", Caption)
            objgraphics.DrawString(Left + 3.0, y, Left + 7.5, y + HEADER_BOXSPACING, WC1, HeaderSize)
            y = y + HEADER_BOXSPACING
        End If
        If WC2.Trim() <> "" Then
            objgraphics.DrawString(Left + 3.0, y, Left + 7.5, y + HEADER_BOXSPACING, WC2, HeaderSize)
            y = y + dy
        End If

        If bhc.Trim() <> "" Then
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Bottom Hole Coordinates:", Caption)
            objgraphics.DrawString(Left + 3.0, y, Left + 7.5, y + HEADER_BOXSPACING, bhc, HeaderSize)
            y = y + HEADER_BOXSPACING
        End If
        If bhc2.Trim() <> "" Then
            objgraphics.DrawString(Left + 3.0, y, Left + 7.5, y + HEADER_BOXSPACING, bhc2, HeaderSize)
            y = y + dy
        End If

        ' With nothing printed, y - ystart is 0.25; one row gives at least 0.5 (WC1 alone: 0.25 +
        ' 0.25). The box is therefore drawn only when some text was printed.
        daccheck = ((y - ystart) > 0.3)

        If daccheck Then
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            ' With no text the block returns its incoming y (ystart - 0.25), taking no vertical
            ' space, so the next block's box sits where this one would have been.
            y = ystart - HEADER_BOXSPACING
        End If

        Return y

    End Function

#End Region

#Region "Block 5 Mud Summary"

    ''' <summary>
    ''' Prints a mud summary only when a mud company is given; without one it returns its incoming y
    ''' even if mud types are filled in. Once the heading and company rows print, the block is
    ''' always boxed. Up to three mud types follow, one row each.
    ''' </summary>
    Private Function GPNarrowHeaderBlock5(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim i As Integer, mudfrom As String, mudto As String, mudtype As String, daccheck As Boolean

        Dim unit As String = HeaderData.item("hdrUnit")
        ' hdrUnit equal to meter in any letter case gives m; any other value, empty included,
        ' gives ft. The suffix keeps its leading space so it can be appended straight after a
        ' depth.
        If unit.ToLower = "meter" Then
            unit = " m"
        Else
            unit = " ft"
        End If

        Dim mudcompany As String = HeaderData.item("txtMudCompany")

        Dim ystart As Double = y + HEADER_BOXSPACING
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING ' Give a space between the box and the beginning of the text

        'Write the mud summary
        If mudcompany.Trim() = "" Then Return ystart - HEADER_BOXSPACING

        ' Heading drawn once at x 4.31, followed by the company row; both always print here, so
        ' the box test below always passes from this point.
        objgraphics.DrawString(4.31, y, 8.31, y + HEADER_BOXSPACING, "Mud Type Summary", Caption)
        y = y + dy
        objgraphics.DrawString(Left, y, 7.5, y + HEADER_BOXSPACING, "Mud Company:", Caption)
        ' In this block the value column is Left + 1.25, closer to the label than the Left + 2.0
        ' used in most other blocks.
        objgraphics.DrawString(Left + 2.0 - 0.75, y, 7.5, y + HEADER_BOXSPACING, mudcompany, HeaderSize)
        y = y + dy
        For i = 1 To 3
            mudtype = HeaderData.item("txtMudType" & i.ToString.Trim())
            ' The unit is appended even to an empty depth, so an empty From shows just ft.
            ' Example: type Gel, From 1200, To 1500 in feet prints Gel 1200 ft 1500 ft.
            mudfrom = HeaderData.item("txtMudFrom" & i.ToString.Trim()) & unit
            mudto = HeaderData.item("txtMudTo" & i.ToString.Trim()) & unit
            ' Only the type decides whether a row prints; the depths are not checked.
            If mudtype.Trim() <> "" Then
                objgraphics.DrawString(Left, y, Left + 2.0, y + HEADER_BOXSPACING, "Mud Type:", Caption)
                objgraphics.DrawString(Left + 2.0 - 0.75, y, Left + 7.5, y + HEADER_BOXSPACING, mudtype & " " & mudfrom & " " & mudto, HeaderSize)
                y = y + dy
            End If
        Next

        daccheck = ((y - ystart) > 0.3)

        If daccheck Then
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            y = ystart - HEADER_BOXSPACING
        End If

        Return y

    End Function

#End Region

#Region "Block 6 Well Summary"

    ''' <summary>
    ''' Prints spud and TD dates, then consulting periods, sample, gas and sample-quality intervals.
    ''' In each interval group the label is drawn only beside the group's first printed row, tracked
    ''' by justadateQ, and the intervals are packed two to a row.
    ''' </summary>
    Private Function GPNarrowHeaderBlock6(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double

        Dim unit As String = HeaderData.item("hdrUnit")
        If unit.ToLower = "meter" Then
            unit = " m"
        Else
            unit = " ft"
        End If

        'Declare a few variables
        Dim count As Integer
        Dim getline, getlineto, interval, washedcorequality As String
        Dim justadateQ As Boolean
        Dim ivalhash As Hashtable
        Dim daccheck As Boolean

        'get the spud dates and total depths
        Dim SpudDate As String = HeaderData.item("dtpSpudDate1")
        Dim SpudTime As String = HeaderData.item("dtpSpudTime1")
        Dim TDDate As String = HeaderData.item("dtpTDDate1")
        Dim TDTime As String = HeaderData.item("dtpTDTime1")
        getline = ""
        justadateQ = True
        Dim datestring As String = ""

        Dim ystart As Double = y + HEADER_BOXSPACING
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING ' Give a space between the box and the beginning of the text

        'Write the dates.
        If SpudDate.Trim() <> "" Then
            objgraphics.DrawString(Left, y, Left + 2.0, y + HEADER_BOXSPACING, "Spud Date:", Caption)
            ' Date and time are joined with a space even when the time is empty.
            objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, SpudDate & " " & SpudTime, HeaderSize)
            y = y + dy
        End If
        If TDDate.Trim() <> "" Then
            objgraphics.DrawString(Left, y, Left + 2.0, y + HEADER_BOXSPACING, "TD Date:", Caption)
            objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, TDDate & " " & TDTime, HeaderSize)
            y = y + dy
        End If

        justadateQ = True
        ' Keyed on the From text, so when both service periods have the same From only the first
        ' prints. An empty From is also added as a key, but the check below skips its row.
        ivalhash = New Hashtable
        For count = 1 To 2
            'get the dates to check
            getline = HeaderData.item("dtServiceFrom" & count.ToString.Trim())
            If Not ivalhash.ContainsKey(getline) Then
                ivalhash.Add(getline, "1")
                getline = getline & " to " & HeaderData.item("dtServiceTo" & count.ToString.Trim())
                ' Reads the From value again because getline now has " to ..." appended.
                If HeaderData.item("dtServiceFrom" & count.ToString.Trim()).Trim() <> "" Then
                    If justadateQ Then
                        'write the consulting from label
                        objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Consulting From:", Caption)
                    End If
                    justadateQ = False
                    'write the info
                    objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, getline, HeaderSize)
                    y = y + dy
                End If
            End If
        Next
        ivalhash.Clear()

        'write the sample data
        justadateQ = True
        ' Six sample intervals pair into up to three rows: 1 and 2 share a row joined by "; ",
        ' then 3 and 4, then 5 and 6. A numeric From admits an interval; the To and interval text
        ' are not checked.
        For count = 1 To 6
            'get the intervals to check
            getline = HeaderData.item("txtDataFrom" & count.ToString.Trim())
            getlineto = HeaderData.item("txtDataTo" & count.ToString.Trim())
            interval = HeaderData.item("txtDataInterval" & count.ToString.Trim())
            If IsNumeric(getline) Then
                If datestring <> "" Then datestring = datestring & "; "
                ' Example in feet: From 100, To 200, interval 10 adds "100 ft to 200 ft 10 ". A
                ' second such interval makes the row "100 ft to 200 ft 10 ; 300 ft to 400 ft 5 ".
                datestring = datestring & getline & unit & " to " & getlineto & unit & " " & interval & " "
            End If
            ' Flushes only on even counts, so the buffer holds at most two intervals, and a pair
            ' where neither From is numeric prints no row.
            If count Mod 2 = 0 And datestring <> "" Then
                If justadateQ Then
                    'write the sample data label
                    objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Sample Data:", Caption)
                End If
                justadateQ = False
                'write the info
                objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, datestring, HeaderSize)
                datestring = ""
                y = y + dy
            End If
        Next

        'write the gas data
        datestring = ""
        justadateQ = True
        ' Gas intervals pair the same way, four of them into at most two rows, without any
        ' interval text.
        For count = 1 To 4
            'get the intervals to check
            getline = HeaderData.item("txtGasFrom" & count.ToString.Trim())
            getlineto = HeaderData.item("txtGasTo" & count.ToString.Trim())
            If IsNumeric(getline) Then
                If datestring <> "" Then datestring = datestring & "; "
                datestring = datestring & getline & unit & " to " & getlineto & unit
            End If
            If count Mod 2 = 0 And datestring <> "" Then
                If justadateQ Then
                    'write the gas data label
                    objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Gas Data:", Caption)
                End If
                justadateQ = False
                'write the info
                objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, datestring, HeaderSize)
                datestring = ""
                y = y + dy
            End If
        Next

        'Write the sample quality.
        datestring = ""
        justadateQ = True
        ' Sample quality uses the same pairing, with the quality text after each To depth.
        For count = 1 To 4
            'get the intervals to check
            getline = HeaderData.item("txtSQFrom" & count.ToString.Trim())
            getlineto = HeaderData.item("txtSQTo" & count.ToString.Trim())
            washedcorequality = HeaderData.item("txtSQ" & count.ToString.Trim())
            If IsNumeric(getline) Then
                If datestring <> "" Then datestring = datestring & "; "
                datestring = datestring & getline & unit & " to " & getlineto & unit & " " & washedcorequality
            End If
            If count Mod 2 = 0 And datestring <> "" Then
                If justadateQ Then
                    'write the sample quality label
                    objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Sample Quality:", Caption)
                End If
                justadateQ = False
                'write the info
                objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, datestring, HeaderSize)
                datestring = ""
                y = y + dy
            End If
        Next

        daccheck = ((y - ystart) > 0.3)

        If daccheck Then
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            y = ystart - HEADER_BOXSPACING
        End If

        Return y

    End Function

#End Region

#Region "Block 7 Wellsite personnel"

    ''' <summary>
    ''' Prints the wellsite consulting firm, up to four geologists with their depth ranges, and
    ''' remarks, but only when a firm is given. Unlike the other text blocks, text starts one dy
    ''' below the incoming y rather than two gaps below it.
    ''' </summary>
    Private Function GPNarrowHeaderBlock7(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double

        Dim unit As String = HeaderData.item("hdrUnit")
        If unit.ToLower = "meter" Then
            unit = " m"
        Else
            unit = " ft"
        End If

        'Declare a few variables
        Dim count As Integer, WSG As Boolean, TheDate, TD, TName As String, daccheck As Boolean

        Dim Firm As String, supername, Comments As String
        Firm = HeaderData.item("txtConsultingFirm")
        Comments = HeaderData.item("txtPersonnelComments")

        WSG = True

        Dim ystart As Double = y + HEADER_BOXSPACING

        ' With no firm, the geologists and remarks are skipped as well and the incoming y is
        ' returned.
        If Firm.Trim() = "" Then Return ystart - HEADER_BOXSPACING

        ' Text starts 0.4063 below the incoming y, 0.1563 inside the box top. The firm row then
        ' makes y - ystart 0.5626, so the box is always drawn once this point is reached.
        y = y + dy
        'WellSite Geologist
        objgraphics.DrawString(Left, y, Left + 5.5, y + HEADER_BOXSPACING, "Wellsite Consulting Firm:", Caption)
        objgraphics.DrawString(Left + 3.0, y, Left + 7.5, y + HEADER_BOXSPACING, Firm, Caption)
        y = y + dy
        supername = ""
        WSG = True
        For count = 1 To 4
            'Determine if a wellsite geologist was entered
            TName = HeaderData.item("txtPersonnel" & count.ToString.Trim())
            TheDate = HeaderData.item("txtPersonnelFrom" & count.ToString.Trim()) & unit
            TD = HeaderData.item("txtPersonnelTo" & count.ToString.Trim()) & unit
            If TName.Trim() <> "" Then
                If WSG Then
                    objgraphics.DrawString(Left, y, Left + 5.5, y + HEADER_BOXSPACING, "Wellsite Geologist:", Caption)
                End If
                WSG = False
                ' Numbering follows the slot, so a geologist entered only in slot 3 prints as 3)
                ' followed by the name.
                supername = count.ToString.Trim() & ") " & TName
                objgraphics.DrawString(Left + 2.2, y, Left + 7.5, y + HEADER_BOXSPACING, supername, Caption) 'Name of the wellsite geologist
                ' The unit is appended to both depths even when they are empty; 500 and 900 in
                ' feet read From 500 ft to 900 ft MD.
                supername = "From " & TheDate & " to " & TD & " MD"
                objgraphics.DrawString(Left + 4.5, y, Left + 7.5, y + HEADER_BOXSPACING, supername, Caption)
                y = y + dy
            End If
        Next


        If Comments.Trim() <> "" Then
            objgraphics.DrawString(Left, y, Left + 5.0, y + HEADER_BOXSPACING, "Remarks:", Caption)
            objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, Comments, Caption)
            y = y + dy
        End If

        daccheck = ((y - ystart) > 0.3)

        If daccheck Then
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            y = ystart - HEADER_BOXSPACING
        End If

        Return y

    End Function

#End Region

#Region "Block 8 Hole and Casing sizes"

    ''' <summary>
    ''' Lists up to eight hole sizes, then up to eight casing sizes, each row with size, subunit and
    ''' a From/To MD range. A row prints only when its size is numeric. daccheck first acts as the
    ''' first-row flag for each label and only afterwards holds the box test.
    ''' </summary>
    Private Function GPNarrowHeaderBlock8(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim i As Integer, holecasfrom As String, holecasTo As String, unit As String, daccheck As Boolean

        Dim holecasingsize As String
        Dim subunit As String

        ' The subunit is used as entered, with a leading space, while the depth unit is reduced to
        ' m or ft.
        subunit = " " & HeaderData.item("hdrSubUnit")
        unit = HeaderData.item("hdrUnit")

        If unit.ToLower = "meter" Then
            unit = " m"
        Else
            unit = " ft"
        End If

        Dim ystart As Double = y + HEADER_BOXSPACING
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING ' Give a space between the box and the beginning of the text

        'Write the hole and casing sizes
        daccheck = True
        For i = 1 To 8
            holecasingsize = HeaderData.item("txtHoleSize" & i.ToString.Trim())
            holecasfrom = HeaderData.item("txtHoleSizeFrom" & i.ToString.Trim())
            holecasTo = HeaderData.item("txtHoleSizeTo" & i.ToString.Trim())
            If IsNumeric(holecasingsize) Then
                If daccheck Then
                    objgraphics.DrawString(Left, y, Left + 5.0, y + HEADER_BOXSPACING, "Hole Size:", Caption)
                End If
                daccheck = False
                objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, holecasingsize & subunit, Caption)
                ' Example: size 8.5, subunit in, From 0 To 1200 in feet shows 8.5 in, then From: 0
                ' ft to 1200 ft MD beside it.
                holecasingsize = "From: " & holecasfrom & unit & " to " & holecasTo & unit & " MD"
                objgraphics.DrawString(Left + 3.5, y, Left + 7.5, y + HEADER_BOXSPACING, holecasingsize, Caption)
                y = y + dy
            End If
        Next

        ' Reset so the Casing label prints before the first casing row even when hole rows were
        ' printed.
        daccheck = True
        For i = 1 To 8
            holecasingsize = HeaderData.item("txtCasingSize" & i.ToString.Trim())
            holecasfrom = HeaderData.item("txtCasingFrom" & i.ToString.Trim())
            holecasTo = HeaderData.item("txtCasingTo" & i.ToString.Trim())
            If IsNumeric(holecasingsize) Then
                If daccheck Then
                    objgraphics.DrawString(Left, y, Left + 5.0, y + HEADER_BOXSPACING, "Casing:", Caption)
                End If
                daccheck = False
                objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, holecasingsize & subunit, Caption)
                holecasingsize = "From: " & holecasfrom & unit & " to " & holecasTo & unit & " MD"
                objgraphics.DrawString(Left + 3.5, y, Left + 7.5, y + HEADER_BOXSPACING, holecasingsize, Caption)
                y = y + dy
            End If
        Next

        daccheck = ((y - ystart) > 0.3)

        If daccheck Then
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            y = ystart - HEADER_BOXSPACING
        End If

        Return y

    End Function

#End Region

#Region "Block 9 Bottom formation and producing zones"

    ''' <summary>
    ''' Prints the bottom formation with its age, the well status, and up to three producing zones
    ''' with their ages. Zones are numbered consecutively among those present, so zones in slots 1
    ''' and 3 print as 1) and 2).
    ''' </summary>
    Private Function GPNarrowHeaderBlock9(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim bottomF, bottomFAge As String
        Dim WellStatQ As Boolean
        Dim BottomFormationStatement As String

        bottomF = HeaderData.item("txtBF")
        bottomFAge = HeaderData.item("cmbAge1")

        WellStatQ = True 'Monitors that the producing zones label was written previously
        ' count starts at 0 by default, so the first zone printed is numbered 1.
        Dim count As Integer
        Dim PZ1 As String = HeaderData.item("txtPD1")
        Dim PZ2 As String = HeaderData.item("txtPD2")
        Dim PZ3 As String = HeaderData.item("txtPD3")

        Dim PZA1 As String = HeaderData.item("cmbAge2")
        Dim PZA2 As String = HeaderData.item("cmbAge3")
        Dim PZA3 As String = HeaderData.item("cmbAge4")

        Dim WS As String


        WS = HeaderData.item("cmbWS")

        Dim ystart As Double = y + HEADER_BOXSPACING
        WellStatQ = True
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING ' Give a space between the box and the beginning of the text

        'Write the bottom formation
        If bottomF.Trim() <> "" Then
            objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Bottom Formation:", Caption)
            ' The age is wrapped in parentheses even when it is empty, so formation X with no age
            ' prints as X ().
            BottomFormationStatement = bottomF & " (" & bottomFAge & ")"
            objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, BottomFormationStatement, HeaderSize)
            y = y + dy
        End If
        If WS.Trim() <> "" Then
            objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Well Status:", Caption)
            BottomFormationStatement = WS
            objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, BottomFormationStatement, HeaderSize)
            y = y + dy
        End If

        'Write the producing zones
        If PZ1.Trim() <> "" Then
            ' WellStatQ ties the label to the first zone row; later zones sit under it in the
            ' value column at Left + 3.0.
            If WellStatQ Then
                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Producing zones/formations:", Caption)
            End If
            WellStatQ = False
            count = count + 1
            BottomFormationStatement = count.ToString & ") " & PZ1 & " (" & PZA1 & ")"
            objgraphics.DrawString(Left + 3.0, y, Left + 7.5, y + HEADER_BOXSPACING, BottomFormationStatement, HeaderSize)
            y = y + dy
        End If
        If PZ2.Trim() <> "" Then
            If WellStatQ Then
                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Producing zones/formations:", Caption)
            End If
            WellStatQ = False
            count = count + 1
            BottomFormationStatement = count.ToString & ") " & PZ2 & " (" & PZA2 & ")"
            objgraphics.DrawString(Left + 3.0, y, Left + 7.5, y + HEADER_BOXSPACING, BottomFormationStatement, HeaderSize)
            y = y + dy
        End If
        If PZ3.Trim() <> "" Then
            If WellStatQ Then
                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Producing zones/formations:", Caption)
            End If
            WellStatQ = False
            count = count + 1
            BottomFormationStatement = count.ToString & ") " & PZ3 & " (" & PZA3 & ")"
            objgraphics.DrawString(Left + 3.0, y, Left + 7.5, y + HEADER_BOXSPACING, BottomFormationStatement, HeaderSize)
            y = y + dy
        End If


        If y - ystart > 0.3 Then
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            y = ystart - HEADER_BOXSPACING
        End If

        Return y

    End Function

#End Region

#Region "block 10 Core Block"

    ''' <summary>
    ''' Prints up to 20 cores, four rows each (type, formation with depths, cut and recovered,
    ''' comments), under a Core Summary heading drawn once. Slots are read in order and the list
    ''' ends at the first slot with an empty formation, so a core entered after an empty slot is not
    ''' printed.
    ''' </summary>
    Private Function GPNarrowHeaderBlock10(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim Coreinrecovered, corerecovered, coreNo, cutfrom, CoreTo, Coringfrom2, comments As String
        Dim daccheck As Boolean
        Dim FirstCore As Boolean
        Dim coreheader As String

        Dim unit As String = HeaderData.item("hdrUnit")
        If unit.ToLower = "meter" Then
            unit = " m"
        Else
            unit = " ft"
        End If

        Dim ystart As Double = y + HEADER_BOXSPACING
        FirstCore = True
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING ' Give a space between the box and the beginning of the text

        'write the Core Information
        Dim count As Integer
        For count = 1 To 20
            coreNo = HeaderData.item("txtCoreType" & count.ToString.Trim())
            Coringfrom2 = HeaderData.item("txtCoreFormation" & count.ToString.Trim())
            cutfrom = HeaderData.item("txtCoreFrom" & count.ToString.Trim())
            CoreTo = HeaderData.item("txtCoreTo" & count.ToString.Trim())
            Coreinrecovered = HeaderData.item("txtCoreCut" & count.ToString.Trim())
            corerecovered = HeaderData.item("txtCoreRecovered" & count.ToString.Trim())
            comments = HeaderData.item("txtCoreComments" & count.ToString.Trim())
            ' The formation, not the type, decides whether a slot holds a core.
            If Coringfrom2.Trim() <> "" Then
                If FirstCore Then
                    objgraphics.DrawString(Left + 4.3, y, Left + 8.5, y + HEADER_BOXSPACING, "Core Summary:", Caption)
                    FirstCore = False
                    y = y + dy
                End If

                'First Row
                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Core Type:", Caption)
                objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, coreNo, HeaderSize)
                y = y + dy

                'Second Row
                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Formation:", Caption)
                ' Example: core 2 in Shale from 1500 to 1530 in feet gives 2) Shale From 1500 ft
                ' To 1530 ft.
                coreheader = count.ToString & ") " & Coringfrom2 & " From " & cutfrom & unit & " To " & CoreTo & unit
                objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, coreheader, HeaderSize)
                y = y + dy

                'Third Row
                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Cut:", Caption)
                objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + HEADER_BOXSPACING, Coreinrecovered & unit, HeaderSize)
                objgraphics.DrawString(Left + 3.5, y, Left + 7.5, y + HEADER_BOXSPACING, "Recovered:", Caption)
                objgraphics.DrawString(Left + 5.0, y, Left + 7.5, y + HEADER_BOXSPACING, corerecovered & unit, HeaderSize)
                y = y + dy

                'fourth row
                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Comments:", Caption)
                objgraphics.DrawString(Left + 2.0, y, Left + 7.5, y + 0.5, comments, HeaderSize)
                ' Each core adds 4 × 0.4063 = 1.6252 in, and the first core also adds one dy for
                ' the heading.
                y = y + dy 'leave a little space after the core info
            Else
                Exit For
            End If
        Next

        daccheck = ((y - ystart) > 0.3)

        If daccheck Then
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            y = ystart - HEADER_BOXSPACING
        End If

        Return y
    End Function

#End Region

#Region "Block 11 DST Summary"

    ''' <summary>
    ''' Prints up to ten drill stem tests in two columns, five rows per test: company, type,
    ''' formation with depths, flow and recovery. A test prints only when its From depth is numeric,
    ''' and the first test printed also draws the heading one row above itself.
    ''' </summary>
    Private Function GPNarrowHeaderBlock11(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim FirstDST As Boolean, count As Integer, DSTFrom, DSTTo, flow As String, Recovery As String, Firm, testtype As String, FormationName As String
        Dim daccheck As Boolean

        Dim unit As String = HeaderData.item("hdrUnit")
        If unit.ToLower = "meter" Then
            unit = " m"
        Else
            unit = " ft"
        End If

        Dim leftstart As Double
        Dim ystart As Double = y + HEADER_BOXSPACING
        FirstDST = True
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING ' Give a space between the box and the beginning of the text

        ' Two-column layout. Odd-numbered tests go at the left edge and even-numbered ones 5 in to
        ' the right. Every test starts from ystoreDST, which moves after an even test or below an
        ' unpaired odd test, so an odd test and the following even test share a row.
        Dim ystoreDST As Double = y
        'Write the DST Information
        For count = 1 To 10
            DSTFrom = HeaderData.item("txtDSTFrom" & count.ToString.Trim())
            DSTTo = HeaderData.item("txtDSTTo" & count.ToString.Trim())
            Firm = HeaderData.item("txtDSTCompany" & count.ToString.Trim())
            testtype = HeaderData.item("txtDSTType" & count.ToString.Trim())
            FormationName = HeaderData.item("txtDSTFormation" & count.ToString.Trim())
            flow = HeaderData.item("txtDSTFlow" & count.ToString.Trim())
            Recovery = HeaderData.item("txtDSTRecovery" & count.ToString.Trim())
            ' Worked trace from start row y0: test 1 draws the heading, then its rows from y0 + dy
            ' down to y0 + dy + 2.2189 (three dy rows plus two 0.5 rows). Test 2 returns to y0,
            ' adds the dy below, and ends at the same y, which becomes ystoreDST for tests 3 and
            ' 4.
            If IsNumeric(DSTFrom.Trim()) Then
                If count Mod 2 = 1 Then ystoreDST = Math.Max(ystoreDST, y)
                y = ystoreDST ' get back to original starting line
                If count Mod 2 = 0 Then
                    ' Test 1 pushed its rows down by the heading's dy, so test 2 adds the same dy
                    ' to line up with it. When test 1 is absent, test 2 draws the heading itself
                    ' and this step is skipped.
                    If count = 2 And FirstDST = False Then
                        y = y + dy
                    End If
                    ' The right column starts 5 in right of Left; in either column the values sit
                    ' 1.5 in right of their labels.
                    leftstart = 5
                Else
                    leftstart = 0
                End If

                If FirstDST Then
                    objgraphics.DrawString(Left + 3.7, y, Left + 7.5, y + HEADER_BOXSPACING, "Drill Stem Test Summary", Caption)
                    FirstDST = False
                    y = y + dy
                End If

                'first row
                objgraphics.DrawString(Left + leftstart, y, BoxRight, y + HEADER_BOXSPACING, "Company:", Caption)
                objgraphics.DrawString(Left + 1.5 + leftstart, y, BoxRight, y + HEADER_BOXSPACING, Firm, HeaderSize)
                y = y + dy

                'Second Row
                objgraphics.DrawString(Left + leftstart, y, BoxRight, y + HEADER_BOXSPACING, "Type:", Caption)
                objgraphics.DrawString(Left + 1.5 + leftstart, y, BoxRight, y + HEADER_BOXSPACING, testtype, HeaderSize)
                y = y + dy

                'Third Row
                objgraphics.DrawString(Left + leftstart, y, BoxRight, y + HEADER_BOXSPACING, "Formation:", Caption)
                objgraphics.DrawString(Left + 1.5 + leftstart, y, BoxRight, y + HEADER_BOXSPACING, _
                                        FormationName & "  From:" & DSTFrom & unit & " To: " & DSTTo & unit, HeaderSize)
                y = y + dy

                'Fourth row
                objgraphics.DrawString(Left + leftstart, y, BoxRight, y + 0.5, "Flow:", Caption)
                objgraphics.DrawString(Left + 1.5 + leftstart, y, BoxRight, y + HEADER_BOXSPACING, flow, HeaderSize)
                y = y + 0.5 'leave a little space after the Flow

                'Fifth row
                objgraphics.DrawString(Left + leftstart, y, BoxRight, y + HEADER_BOXSPACING, "Recovery:", Caption)
                objgraphics.DrawString(Left + 1.5 + leftstart, y, BoxRight, y + 0.5, Recovery, HeaderSize)
                y = y + 0.5
                If count Mod 2 = 0 Then
                    ystoreDST = y
                End If
            End If
        Next

        ' The box bottom is the y of the last test drawn; after a full pair this is the pair's
        ' shared bottom.
        daccheck = ((y - ystart) > 0.3)

        If daccheck Then
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            y = ystart - HEADER_BOXSPACING
        End If

        Return y

    End Function

#End Region

#Region "Block 12 Wireline Summary"

    ''' <summary>
    ''' Prints up to twenty wireline runs in the same two-column layout as the drill stem tests,
    ''' with four dy rows per run: company, interval, log suite and remarks. A run prints only when
    ''' its log suite is non-empty; its depths are not checked.
    ''' </summary>
    Private Function GPNarrowHeaderBlock12(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double

        Dim unit As String = HeaderData.item("hdrUnit")
        If unit.ToLower = "meter" Then
            unit = " m"
        Else
            unit = " ft"
        End If
        Dim L12label As String, L12from As String, L12to As String, L12LogSuite As String, L12comments As String
        Dim L12leftstart As Double
        Dim daccheck As Boolean


        Dim ystart As Double = y + HEADER_BOXSPACING
        Dim FirstLog As Boolean = True
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING ' Give a space between the box and the beginning of the text

        Dim ystoreWL As Double = y

        'Write the wireline Information
        Dim count As Integer
        For count = 1 To 20
            L12label = HeaderData.item("txtRunCompany" & count.ToString.Trim())  'company
            L12from = HeaderData.item("txtRunFrom" & count.ToString.Trim()) 'interval top
            L12to = HeaderData.item("txtRunTo" & count.ToString.Trim()) 'interval base
            L12LogSuite = HeaderData.item("txtRunLogSuite" & count.ToString.Trim()) 'log suite
            L12comments = HeaderData.item("txtRunComment" & count.ToString.Trim()) 'comments
            If L12LogSuite.Trim() <> "" Then
                ' Same row logic as block 11. With runs in slots 1 and 2, both start on the same
                ' row, run 2 adding the dy for the heading run 1 drew, and both end 4 × 0.4063 =
                ' 1.6252 in lower; slot 3 then starts at that y.
                If count Mod 2 = 1 Then ystoreWL = Math.Max(ystoreWL, y)
                y = ystoreWL
                If count Mod 2 = 0 Then
                    If count = 2 And FirstLog = False Then
                        y = y + dy
                    End If
                    L12leftstart = 5
                Else
                    L12leftstart = 0
                End If

                If FirstLog Then
                    objgraphics.DrawString(Left + 4.2, y, BoxRight, y + HEADER_BOXSPACING, "Wireline Log Summary", Caption)
                    FirstLog = False
                    y = y + dy
                End If

                'first row
                objgraphics.DrawString(Left + L12leftstart, y, BoxRight, y + HEADER_BOXSPACING, "Company:", Caption)
                objgraphics.DrawString(Left + 1.5 + L12leftstart, y, BoxRight, y + HEADER_BOXSPACING, L12label, HeaderSize)
                y = y + dy
                'Second row
                L12label = "Interval:"
                objgraphics.DrawString(Left + L12leftstart, y, BoxRight, y + HEADER_BOXSPACING, L12label, Caption)
                ' Example: From 300 To 2500 in metres gives From: 300 m To: 2500 m.
                L12label = "From: " & L12from & unit & " To: " & L12to & unit
                objgraphics.DrawString(Left + 1.5 + L12leftstart, y, BoxRight, y + HEADER_BOXSPACING, L12label, HeaderSize)
                y = y + dy
                'third row
                L12label = "Log Suite:"
                objgraphics.DrawString(Left + L12leftstart, y, BoxRight, y + HEADER_BOXSPACING, L12label, Caption)
                L12label = L12LogSuite
                objgraphics.DrawString(Left + 1.5 + L12leftstart, y, BoxRight, y + HEADER_BOXSPACING, L12label, HeaderSize)
                y = y + dy
                'fourth row
                L12label = "Remarks:"
                objgraphics.DrawString(Left + L12leftstart, y, BoxRight, y + HEADER_BOXSPACING, L12label, Caption)
                L12label = L12comments
                objgraphics.DrawString(Left + 1.5 + L12leftstart, y, BoxRight, y + HEADER_BOXSPACING, L12label, HeaderSize)
                y = y + dy

                If count Mod 2 = 0 Then
                    ystoreWL = y
                End If
            End If
        Next

        daccheck = ((y - ystart) > 0.3)

        If daccheck Then
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            y = ystart - HEADER_BOXSPACING
        End If

        Return y

    End Function


#End Region

#Region "Block 13 Lithologic Symbols"

    ''' <summary>
    ''' Draws the fixed lithology legend: 43 entries numbered 1 to 43, each symbol drawn through
    ''' ModLithologies.DefLithoNET with its returned text printed beside it. HeaderData is not read;
    ''' the block always prints and is always boxed.
    ''' </summary>
    Private Function GPNarrowHeaderBlock13(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        'Lays out the lithology symbols with their text in 4 columns
        'Spacing between lines is one line spacing

        'Declare a few variables
        Dim i As Integer, LineNo As Integer, temp As String
        Dim First As Boolean, daccheck As Boolean
        Dim ColNo As Double
        Dim tln As String

        'first open a block, with a rectangle around the lithology symbols

        Dim ystart As Double = y + HEADER_BOXSPACING
        First = True
        ' The heading row sits dy + 0.25 below the incoming y, which is dy below the box top.
        y = y + dy + HEADER_BOXSPACING
        objgraphics.DrawString(Left + 4.14, y, BoxRight, y + HEADER_BOXSPACING, "LITHOLOGY SYMBOLS", HeaderSize)
        y = y + dy

        ' i starts at 0 by default and the loop runs until i + 1 reaches 44, so i takes 0 to 42,
        ' giving 43 calls.
        Do
            ' Four column positions: 0.825, 3.025, 5.225 and 7.425 in, with each label box
            ' starting 1 in to the right.
            ColNo = ((i Mod 4) * 2.2) + 0.825
            LineNo = i + 1
            tln = LineNo.ToString.Trim()
            ' The entry number is passed as both identifier arguments, followed by y, 0.16404, the
            ' column and the canvas colour flag. The returned string is the label, and an empty
            ' one prints no text.
            temp = ModLithologies.DefLithoNET(objgraphics, tln, tln, y, 0.16404, ColNo, objgraphics.RenderInColor)
            If temp.Trim() <> "" Then
                objgraphics.DrawString(ColNo + 1, y, ColNo + 2.5, y + HEADER_BOXSPACING, temp, Legend)
            End If
            i = i + 1
            ' y moves down after every fourth entry. The 43 entries make ten full rows and a last
            ' row of three, and the dy after the loop moves past that last row.
            If i Mod 4 = 0 Then
                y = y + dy
            End If
        Loop Until i + 1 = 44
        'Now end the block
        y = y + dy
        daccheck = ((y - ystart) > 0.3)
        If daccheck Then
            ' Line width is set again before the box in case the symbol calls changed it on the
            ' shared canvas.
            objgraphics.LineWidth = HEADER_BOX_WIDTH
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            y = ystart - HEADER_BOXSPACING
        End If

        Return y

    End Function

#End Region

#Region "Block 14 Accessory Symbols"

    ''' <summary>
    ''' Draws the fixed accessory legend, five entries per row, in three sections: entries 1 to 36,
    ''' entries 51 to 67 under STRINGERS AND TEXTURES, and entries 101 to 127 under FOSSIL SYMBOLS,
    ''' 80 in all. Symbols come from ModAccessories.DefAccsNET and labels from
    ''' ModAccessories.ReturnAccessoryText; HeaderData is not read and the block is always boxed.
    ''' </summary>
    Private Function GPNarrowHeaderBlock14(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        'Declare a few variables
        Dim i As Integer, LineNo As Integer, temp As String, Ltop As Double
        Dim First As Boolean, daccheck As Boolean
        Dim ColNo As Double
        Dim LegendText As String

        'First open a block, with a rectangle around the accessory symbols
        Dim ystart As Double = y + HEADER_BOXSPACING
        First = True
        Ltop = 0.2
        y = y + dy + HEADER_BOXSPACING
        objgraphics.DrawString(Left + 3.95, y, Left + 10.0, y + HEADER_BOXSPACING, "ACCESSORY SYMBOLS", HeaderSize)
        y = y + dy
        ' The check runs before each entry while LineNo holds the last number drawn, so the loop
        ' stops right after entry 127.
        Do While LineNo < 127
            ' Before the first entry of each row, y moves down 0.2, less than dy. Because i is set
            ' back to 0 at each section change, the first row of a section also gets this drop
            ' after the heading's dy.
            If i Mod 5 = 0 Then
                y = y + Ltop
            End If
            ' Five column positions: 0.625, 2.325, 4.025, 5.725 and 7.425 in, with each label
            ' starting 0.325 in to the right.
            ColNo = ((i Mod 5) * 1.7) + 0.625
            LineNo = LineNo + 1 'the line no for the label
            i = i + 1 'the number of the def call

            'Defines the symbology

            temp = LineNo.ToString.Trim()

            ' The symbol is placed at y - 0.035 and the label box starts 0.2 above y, so both sit
            ' on the same row y.
            LegendText = ModAccessories.DefAccsNET(objgraphics, temp, "0", "0", "0", "0", "0", ColNo, y - 0.035, HEADER_BOXSPACING, objgraphics.RenderInColor)

            LegendText = ModAccessories.ReturnAccessoryText(LineNo)

            objgraphics.DrawString(ColNo + 0.325, y - 0.2, ColNo + 2.5, y + HEADER_BOXSPACING, LegendText, Legend)

            ' Section breaks: after entry 36 the numbering jumps to 51, and after entry 67 it
            ' jumps to 101. Each break adds dy, a heading row and another dy, and resets i so the
            ' next entry starts a new row in the first column.
            Select Case LineNo
                Case 36
                    y = y + dy
                    objgraphics.DrawString(Left + 3.75, y, Left + 8.45, y + HEADER_BOXSPACING, "STRINGERS AND TEXTURES", HeaderSize)
                    i = 0
                    LineNo = 50
                    y = y + dy
                Case 67
                    y = y + dy
                    objgraphics.DrawString(Left + 4.2, y, Left + 10.0, y + HEADER_BOXSPACING, "FOSSIL SYMBOLS", HeaderSize)
                    i = 0
                    LineNo = 100
                    y = y + dy
            End Select
        Loop

        ' The sections use 8, 4 and 6 rows (36, 17 and 27 entries); this dy clears the last row
        ' before the box closes.
        y = y + dy
        'Now end the block
        daccheck = ((y - ystart) > 0.3)
        If daccheck Then
            objgraphics.LineWidth = HEADER_BOX_WIDTH
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            y = ystart - HEADER_BOXSPACING
        End If

        Return y

    End Function

#End Region

#Region "Block 15 Symbols"

    ''' <summary>
    ''' Draws a fixed legend of abbreviations and small symbols in columns measured in COLBOX units:
    ''' porosity, grain size, sorting and other symbols, then oilstain, texture and rock index.
    ''' Symbols come from ModOS.DefOSNet, ModLS.DefLSNet and ModRS.DefRSNet with the codes written
    ''' here; HeaderData is not read and the block is always boxed.
    ''' </summary>
    Private Function GPNarrowHeaderBlock15(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double

        'Columns: porosity 0.5 - 1.5, grainsize 2.5 - 3.5, sorting 4.125 - 5.1, other symbols 5.75 - 7.75
        Dim StartPage2Block As Double = y + HEADER_BOXSPACING
        ' With BoxRight at 10.4, COLBOX is about 1.3033 in, so the POROSITY heading spans about
        ' 0.65 to 1.95 in. Every x in this block scales with BoxRight.
        Dim COLBOX As Double = BoxRight / 7.98
        Dim oilstainstart As Double
        y = y + dy + HEADER_BOXSPACING
        ' Headings here use a literal 12 pt rather than the module's font fields.
        objgraphics.DrawString(COLBOX * 0.5, y, 1.5 * COLBOX, y + HEADER_BOXSPACING, "POROSITY", 12)
        objgraphics.DrawString(COLBOX * 2.5, y, 3.5 * COLBOX, y + HEADER_BOXSPACING, "GRAINSIZE", 12)
        objgraphics.DrawString(COLBOX * 4.125, y, 5.1 * COLBOX, y + HEADER_BOXSPACING, "SORTING", 12)
        objgraphics.DrawString(COLBOX * 5.75, y, 7.75 * COLBOX, y + HEADER_BOXSPACING, "OTHER SYMBOLS", 12)
        ' oilstainstart keeps the first heading row's y. The OTHER SYMBOLS entries are placed from
        ' it, beside both heading rows, while the other columns follow y.
        oilstainstart = y
        y = y + HEADER_BOXSPACING
        ' Abbreviation rows step 0.125 in, so an offset of HEADER_BOXSPACING (0.25) is the third
        ' row, and 0.375 and 0.5 are the fourth and fifth.
        objgraphics.DrawString(COLBOX * 0.375, y, 1.5 * COLBOX, y + HEADER_BOXSPACING, "ig - intergranular", Small)
        objgraphics.DrawString(COLBOX * 0.375, y + 0.125, 1.5 * COLBOX, y + 0.125 + HEADER_BOXSPACING, "x - intercrystalline", Small)
        objgraphics.DrawString(COLBOX * 0.375, y + HEADER_BOXSPACING, 1.5 * COLBOX, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "v - vuggy", Small)
        objgraphics.DrawString(COLBOX * 0.375, y + 0.375, 1.5 * COLBOX, y + 0.375 + HEADER_BOXSPACING, "o - organic", Small)
        objgraphics.DrawString(COLBOX * 0.375, y + 0.5, 1.5 * COLBOX, y + 0.5 + HEADER_BOXSPACING, "fn- fenestral", Small)

        objgraphics.DrawString(COLBOX * 1.275, y, 1.875 * COLBOX, y + HEADER_BOXSPACING, "p - pinpoint", Small)
        objgraphics.DrawString(COLBOX * 1.275, y + 0.125, 1.875 * COLBOX, y + 0.125 + HEADER_BOXSPACING, "f - fracture", Small)
        objgraphics.DrawString(COLBOX * 1.275, y + HEADER_BOXSPACING, 1.875 * COLBOX, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "m - moldic", Small)
        objgraphics.DrawString(COLBOX * 1.275, y + 0.375, 1.875 * COLBOX, y + 0.375 + HEADER_BOXSPACING, "e - earthy", Small)
        objgraphics.DrawString(COLBOX * 1.275, y + 0.5, 2.875 * COLBOX, y + 0.5 + HEADER_BOXSPACING, "io- interoolitic", Small)


        objgraphics.DrawString(COLBOX * 2.25, y, 3.75 * COLBOX, y + HEADER_BOXSPACING, "slt - silt", Small)
        objgraphics.DrawString(COLBOX * 2.25, y + 0.125, 3.75 * COLBOX, y + 0.125 + HEADER_BOXSPACING, "vf - very fine", Small)
        objgraphics.DrawString(COLBOX * 2.25, y + HEADER_BOXSPACING, 3.75 * COLBOX, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "f - fine", Small)
        objgraphics.DrawString(COLBOX * 2.25, y + 0.375, 3.75 * COLBOX, y + 0.375 + HEADER_BOXSPACING, "m - medium", Small)

        objgraphics.DrawString(COLBOX * 3.25, y, 4 * COLBOX, y + HEADER_BOXSPACING, "c - coarse", Small)
        objgraphics.DrawString(COLBOX * 3.25, y + 0.125, 4 * COLBOX, y + 0.125 + HEADER_BOXSPACING, "vc - very coarse", Small)

        objgraphics.DrawString(COLBOX * 4.25, y, 5 * COLBOX, y + HEADER_BOXSPACING, "p - poorly", Small)
        objgraphics.DrawString(COLBOX * 4.25, y + 0.125, 5 * COLBOX, y + 0.125 + HEADER_BOXSPACING, "m - moderately", Small)
        objgraphics.DrawString(COLBOX * 4.25, y + HEADER_BOXSPACING, 5 * COLBOX, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "w - well", Small)

        ' Three gaps (0.75 in) clear the five 0.125 in rows of the first group before the second
        ' heading row.
        y = y + (HEADER_BOXSPACING * 3)
        objgraphics.DrawString(COLBOX * 0.5, y, 1.5 * COLBOX, y + HEADER_BOXSPACING, "OILSTAIN", 12)
        objgraphics.DrawString(COLBOX * 2.5, y, 3.5 * COLBOX, y + HEADER_BOXSPACING, "TEXTURE", 12)
        objgraphics.DrawString(COLBOX * 4.125, y, 6 * COLBOX, y + HEADER_BOXSPACING, "ROCK INDEX", 12)
        y = y + HEADER_BOXSPACING
        'Oilstain's are NET symbols


        ModOS.DefOSNet(objgraphics, 0.08, COLBOX * 0.425, y + 0.01, 0.08, "1")
        ' The four oilstain symbols sit 0.15 in apart, starting 0.01 below y, and each label
        ' starts 0.06 higher than its symbol.
        objgraphics.DrawString(COLBOX * 0.525, y - 0.05, 2.5 * COLBOX, y + HEADER_BOXSPACING, "- dead", Small)
        ModOS.DefOSNet(objgraphics, 0.08, COLBOX * 0.425, y + 0.15 + 0.01, 0.08, "2")
        objgraphics.DrawString(COLBOX * 0.525, y + 0.1, 3.5 * COLBOX, y + 0.35, "- questionable (no fluorescence in solvent)", Small)
        ModOS.DefOSNet(objgraphics, 0.08, COLBOX * 0.425, y + 0.3 + 0.01, 0.08, "3")
        objgraphics.DrawString(COLBOX * 0.525, y + HEADER_BOXSPACING, 2.5 * COLBOX, y + 0.45, "- spotty (fluorescense in solvent)", Small)
        ModOS.DefOSNet(objgraphics, 0.08, COLBOX * 0.425, y + 0.45 + 0.01, 0.08, "4")
        objgraphics.DrawString(COLBOX * 0.525, y + 0.4, 2.5 * COLBOX, y + 0.55, "- live", Small)

        objgraphics.DrawString(COLBOX * 2.6, y - 0.05, 4.1 * COLBOX, y + HEADER_BOXSPACING, "C - chalky", Small)
        objgraphics.DrawString(COLBOX * 2.6, y + 0.1, 4.1 * COLBOX, y + 0.125 + HEADER_BOXSPACING, "cx - cryptocrystalline", Small)
        objgraphics.DrawString(COLBOX * 2.6, y + HEADER_BOXSPACING, 4.1 * COLBOX, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "e - earthy", Small)
        objgraphics.DrawString(COLBOX * 2.6, y + 0.4, 4.1 * COLBOX, y + 0.375 + HEADER_BOXSPACING, "L - lithographic", Small)

        objgraphics.DrawString(COLBOX * 3.875, y - 0.05, 5.375 * COLBOX, y + HEADER_BOXSPACING, "IA > 100md", Small)
        objgraphics.DrawString(COLBOX * 3.875, y + 0.1, 5.375 * COLBOX, y + 0.125 + HEADER_BOXSPACING, "IB 10md - 100md", Small)
        objgraphics.DrawString(COLBOX * 3.875, y + HEADER_BOXSPACING, 5.375 * COLBOX, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "IC 1md - 10md", Small)

        objgraphics.DrawString(COLBOX * 4.875, y - 0.05, 6.375 * COLBOX, y + HEADER_BOXSPACING, "ID 0.5md - 1md", Small)
        objgraphics.DrawString(COLBOX * 4.875, y + 0.1, 6.375 * COLBOX, y + 0.125 + HEADER_BOXSPACING, "II 0.07md - 0.5md", Small)
        objgraphics.DrawString(COLBOX * 4.875, y + HEADER_BOXSPACING, 6.375 * COLBOX, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "III < 0.07md", Small)

        ' Right-hand symbols step 0.2 in from oilstainstart + 0.4, and each label starts 0.15
        ' higher than its symbol. The fault, core and sidewall entries are at 5.6 COLBOX; the next
        ' five are at 7.0 COLBOX.
        ModLS.DefLSNet(objgraphics, 5.6 * COLBOX, oilstainstart + 0.4, 0.15, 0.15, 0, "NF")
        objgraphics.DrawString(6 * COLBOX, oilstainstart + HEADER_BOXSPACING, 8.4 * COLBOX, oilstainstart + 0.5, "Normal Fault", Small)

        ModLS.DefLSNet(objgraphics, 5.6 * COLBOX, oilstainstart + 0.6, 0.15, 0.15, 0, "RF")
        objgraphics.DrawString(6 * COLBOX, oilstainstart + 0.45, 8.4 * COLBOX, oilstainstart + 0.9, "Reverse Fault", Small)

        ModLS.DefLSNet(objgraphics, 5.6 * COLBOX, oilstainstart + 0.8, 0.15, 0.15, 0, "CO1111122223")
        objgraphics.DrawString(6 * COLBOX, oilstainstart + 0.65, 8.4 * COLBOX, oilstainstart + 1.1, "Cores", Small)

        ModLS.DefLSNet(objgraphics, 5.6 * COLBOX, oilstainstart + 1.0, 0.15, 0.15, 0, "SI")
        objgraphics.DrawString(6 * COLBOX, oilstainstart + 0.85, 8.4 * COLBOX, oilstainstart + 1.3, "Sidewall Core", Small)

        ' Second column of right-hand symbols, drawn by ModRS.DefRSNet with the same 0.2 in step
        ' and label offset.
        ModRS.DefRSNet(objgraphics, 7.0 * COLBOX, oilstainstart + 0.4, 0.15, 0.15, 0, "C")
        objgraphics.DrawString(7.15 * COLBOX, oilstainstart + HEADER_BOXSPACING, 9.9 * COLBOX, oilstainstart + 0.5, "Casing", Small)

        ModRS.DefRSNet(objgraphics, 7.0 * COLBOX, oilstainstart + 0.6, 0.15, 0.15, 0, "DST122222223")
        objgraphics.DrawString(7.15 * COLBOX, oilstainstart + 0.45, 9.9 * COLBOX, oilstainstart + 0.9, "DST", Small)

        ModRS.DefRSNet(objgraphics, 7.0 * COLBOX, oilstainstart + 0.8, 0.15, 0.15, 0, "S1111111")
        objgraphics.DrawString(7.15 * COLBOX, oilstainstart + 0.65, 9.9 * COLBOX, oilstainstart + 1.1, "Slide", Small)

        ModRS.DefRSNet(objgraphics, 7.0 * COLBOX, oilstainstart + 1.0, 0.15, 0.15, 0, "W")
        objgraphics.DrawString(7.15 * COLBOX, oilstainstart + 0.85, 9.9 * COLBOX, oilstainstart + 1.3, "RTF", Small)

        ModRS.DefRSNet(objgraphics, 7.0 * COLBOX, oilstainstart + 1.2, 0.15, 0.15, 0, "P")
        objgraphics.DrawString(7.15 * COLBOX, oilstainstart + 1.05, 9.9 * COLBOX, oilstainstart + 1.7, "Perforated", Small)

        ' Text-only entry placed below Perforated, starting at 6.15 COLBOX.
        objgraphics.DrawString(6.15 * COLBOX, oilstainstart + 1.3, 9.9 * COLBOX, oilstainstart + 2.1, "P - MDT Pressure Point", Small)
        ' From the box top the block spans 0.4063 + 0.25 + 0.75 + 0.25 + 0.5 + 0.4063 = 2.5626 in,
        ' so the > 0.3 test always passes here.
        y = y + (HEADER_BOXSPACING * 2)
        y = y + dy
        If y - StartPage2Block > 0.3 Then
            objgraphics.LineWidth = HEADER_BOX_WIDTH
            objgraphics.Rectangle(0, StartPage2Block, BoxRight, y, False)
        Else
            y = StartPage2Block - HEADER_BOXSPACING
        End If

        Return y

    End Function

#End Region

#Region "Block 3 Summary of data"

    ''' <summary>
    ''' Prints top of data and top of samples on one row, then one row for each total depth (samples
    ''' and logs), each with MD and TVD. A value prints only when its trimmed text is longer than
    ''' one character, so a one-character entry such as 5 is treated as empty.
    ''' </summary>
    Private Function GPNarrowHeaderBlock3(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double

        Dim unit As String = HeaderData.item("hdrUnit")
        If unit.ToLower = "meter" Then
            ' No leading space here; LeftCol and RightCol add it, giving " ft MD" and " ft TVD".
            unit = "m"
        Else
            unit = "ft"
        End If

        Dim LeftCol As String = " " & unit & " MD"
        Dim RightCol As String = " " & unit & " TVD"

        Dim TOD, TOS, SAMR, SAMTVD, TDSAM, TDLOG, TDLOGTVD, LOGTVD As String

        TOD = HeaderData.item("txtTOD_MD")
        TOS = HeaderData.item("txtTOS_MD")
        SAMR = HeaderData.item("txtTOD_TVD")
        SAMTVD = HeaderData.item("txtTOS_TVD")
        TDSAM = HeaderData.item("txtTDMD1")
        TDLOGTVD = HeaderData.item("txtTDTVD1")
        TDLOG = HeaderData.item("txtTDMD2")
        LOGTVD = HeaderData.item("txtTDTVD2")

        Dim daccheck As Boolean

        Dim ystart As Double = y + HEADER_BOXSPACING
        Dim linecheck As Boolean = False
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING
        'Begin Write the Data
        '============================

        linecheck = False
        If TOD.Trim().Length > 1 Then
            TOD = TOD & LeftCol
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Top of Data:", Caption)
            ' The TVD value follows the MD value as entered, with no unit or TVD suffix.
            objgraphics.DrawString(Left + 1.2, y, Left + 5.5, y + HEADER_BOXSPACING, TOD & " " & SAMR, HeaderSize)
            linecheck = True
        End If
        If TOS.Trim().Length > 1 Then
            TOS = TOS & LeftCol
            ' Top of samples shares the row, shifted 4.5 in to the right; linecheck advances y
            ' once if either value printed.
            objgraphics.DrawString(Left + 4.5, y, Left + 4.5 + 2.5, y + HEADER_BOXSPACING, "Top of Samples:", Caption)
            objgraphics.DrawString(Left + 4.5 + 1.5, y, Left + 4.5 + 5.5, y + HEADER_BOXSPACING, TOS & " " & SAMTVD, HeaderSize)
            linecheck = True
        End If
        If linecheck Then y = y + dy
        'End Write the Data the have MD and TVD
        '======================================

        'Begin Write the total depths
        '==========================================================
        linecheck = False
        If TDSAM.Trim().Length > 1 Then
            TDSAM = TDSAM & LeftCol
            ' The TVD suffix is added only when a TVD exists. In feet, MD 2500 and TVD 2400 print
            ' 2500 ft MD 2400 ft TVD SAMPLES; with no TVD the row reads 2500 ft MD  SAMPLES.
            If TDLOGTVD.Trim() <> "" Then TDLOGTVD = TDLOGTVD & RightCol
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Total Depth:", Caption)
            objgraphics.DrawString(Left + 1.2, y, Left + 5.5, y + HEADER_BOXSPACING, TDSAM & " " & TDLOGTVD & " SAMPLES", HeaderSize)
            y = y + dy
        End If
        If TDLOG.Trim().Length > 1 Then
            TDLOG = TDLOG & LeftCol
            If LOGTVD.Trim() <> "" Then LOGTVD = LOGTVD & RightCol
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Total Depth:", Caption)
            objgraphics.DrawString(Left + 1.2, y, Left + 5.5, y + HEADER_BOXSPACING, TDLOG & " " & LOGTVD & " LOGS", HeaderSize)
            y = y + dy
        End If

        daccheck = ((y - ystart) > 0.3)

        If daccheck Then
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            y = ystart - HEADER_BOXSPACING
        End If

        Return y

    End Function

#End Region

#Region "Block 2 Coordinates and Dimentions"

    ''' <summary>
    ''' Prints G.L., K.B.-CSG, K.B. and RT elevations two to a row. addleft 0 sends the next item to
    ''' the left column and 3.5 to the right column, and newline records that a right-column item
    ''' just filled a row. Empty items leave no hole, so the items present pack in order.
    ''' </summary>
    Private Function GPNarrowHeaderBlock2(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double

        Dim GL, KB, RT, KBCSGPJ As String
        GL = HeaderData.item("txtGL")
        KBCSGPJ = HeaderData.item("txtKBCSG")
        KB = HeaderData.item("txtKB")
        RT = HeaderData.item("txtRT")

        Dim daccheck As Boolean
        Dim newline As Boolean 'determines if the block needs to sit on a new line

        Dim ystart As Double = y + HEADER_BOXSPACING
        Dim addleft As Double = 0.0 'this var will move the left column over if the G.L. is filled in
        Dim unit As String = HeaderData.item("hdrUnit")

        If unit.ToLower = "meter" Then
            unit = "m"
        Else
            unit = "ft"
        End If

        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING ' Give a space between the line
        newline = False
        ' begin printing items
        '==========================================

        If GL.Trim() <> "" Then
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "G.L.:", Caption)
            objgraphics.DrawString(Left + 1.5, y, Left + 5.5, y + HEADER_BOXSPACING, GL.Trim() & " " & unit, HeaderSize)
            addleft = 3.5
        End If

        If KBCSGPJ.Trim() <> "" Then
            objgraphics.DrawString(Left + addleft, y, Left + addleft + 2.0, y + HEADER_BOXSPACING, "K.B.-CSG:", Caption)
            objgraphics.DrawString(Left + addleft + 1.5, y, Left + addleft + 4.0, y + HEADER_BOXSPACING, KBCSGPJ.Trim() & " " & unit, HeaderSize)
            ' K.B.-CSG in the left column (G.L. empty) leaves the row open; in the right column it
            ' completes the row and sends the next item to the left.
            If addleft < 0.1 Then
                addleft = 3.5
                newline = False
            Else
                addleft = 0.0
                newline = True
            End If
        End If
        If newline Then y = y + dy
        newline = False

        If KB.Trim() <> "" Then
            objgraphics.DrawString(Left + addleft, y, Left + addleft + 2.5, y + HEADER_BOXSPACING, "K.B.:", Caption)
            objgraphics.DrawString(Left + addleft + 1.5, y, Left + addleft + 5.5, y + HEADER_BOXSPACING, KB.Trim() & " " & unit, HeaderSize)
            If addleft < 0.1 Then
                addleft = 3.5
                newline = False
            Else
                addleft = 0.0
                newline = True
            End If
        End If
        If newline Then y = y + dy
        newline = False

        If RT.Trim() <> "" Then
            objgraphics.DrawString(Left + addleft, y, Left + addleft + 5.5, y + HEADER_BOXSPACING, "RT:", Caption)
            objgraphics.DrawString(Left + addleft + 1.5, y, Left + addleft + 7.5, y + HEADER_BOXSPACING, RT.Trim() & " " & unit, HeaderSize)
            ' After RT the row ends whichever column RT used, since both branches set newline.
            If addleft < 0.1 Then
                addleft = 3.5
                newline = True
            Else
                addleft = 0.0
                newline = True
            End If
        End If
        ' Also moves down when the last row is half full (addleft 3.5). G.L. alone ends with
        ' addleft 3.5 and one dy; all four items give two rows and two dy; all empty leave y
        ' unchanged, so the block collapses.
        If newline Or addleft > 0.1 Then y = y + dy
        ' End printing items
        '=============================

        daccheck = ((y - ystart) > 0.3)
        If daccheck Then
            objgraphics.Rectangle(0, ystart, BoxRight, y, False)
        Else
            y = ystart - HEADER_BOXSPACING
        End If

        Return y

    End Function

#End Region

#Region "LogoBlock"

    ''' <summary>
    ''' Draws the top block: contractor logo at the top left, client logo at the top right, then
    ''' well name, location, bottom hole location and UWI, company, licence, field and well type,
    ''' country and file number, and comments. Unlike the other blocks it is always boxed, and it
    ''' reserves 1 in below the comments row for the comments text.
    ''' </summary>
    Private Function NarrowHeaderLogoBlock(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim UWI, UWINo, Opco, WX, AFE, Wellstat, Block, Cntry, Remark, FileNO As String
        Dim ystartPage As Double 'Log start on page

        Dim Wellname As String = HeaderData.item("txtWellName")
        ' The location text comes from ModGPNarrowHeader.WellLocation, the same call the core
        ' header uses.
        Block = ModGPNarrowHeader.WellLocation(HeaderData)

        UWI = HeaderData.item("txtBottomHoleLocation")
        Opco = HeaderData.item("txtCompany")
        UWINo = HeaderData.item("txtUWI")
        ' AFE holds the licence value printed under WELL LICENCE, and UWI holds the bottom hole
        ' location; UWINo is the value printed under UWI.
        AFE = HeaderData.item("txtLicense")
        WX = HeaderData.item("txtAFE")

        Wellstat = HeaderData.item("txtField")
        Dim WellType As String = HeaderData.item("cmbWellType")
        Cntry = HeaderData.item("txtCountry")

        Remark = HeaderData.item("txtWellComments")
        FileNO = HeaderData.item("txtCLFileNo")

        ystartPage = y

        Dim clname As String = HeaderData.item("hdrClientname")
        Dim LogCo As String = HeaderData.item("hdrContractor")

        Dim GraphicsScaleFactor As Double
        Dim Logoellsceenamepath As String = My.Application.Info.DirectoryPath & "\"
        Dim bmp As System.Drawing.Bitmap
        ' Default width; every logo that loads replaces it with its own.
        Dim LogoWidth As Double = 1.75

        'Load Client Logo if Exists
        Try
            ' A logo that fails to load is skipped silently and drawing continues. A Bitmap takes
            ' the path with the system's separator: libgdiplus opens the file itself, where
            ' MONO_IOMAP doesn't reach.
            If My.Computer.FileSystem.FileExists(Logoellsceenamepath & "\ClientLogos\" & clname) Then
                bmp = New System.Drawing.Bitmap((Logoellsceenamepath & "\ClientLogos\" & clname).Replace("\"c, IO.Path.DirectorySeparatorChar))
                GraphicsScaleFactor = 1.0
                ' The logo is drawn 1 in tall with its width from the aspect ratio, capped at 3.25
                ' in; when capped, the height is scaled to match. An 800 × 200 bitmap has ratio 4,
                ' so it is drawn 3.25 wide and 0.8125 tall, while a 300 × 200 one is 1.5 wide and
                ' 1 tall.
                LogoWidth = GraphicsScaleFactor * (bmp.Width / bmp.Height)
                If LogoWidth > 3.25 Then
                    LogoWidth = 3.25
                    GraphicsScaleFactor = LogoWidth * (bmp.Height / bmp.Width)
                End If
                ' Right-aligned 0.1 in inside BoxRight, at a fixed 0.1 from the top whatever y is.
                objgraphics.DrawImage(bmp, BoxRight - LogoWidth - 0.1, 0.1, LogoWidth, GraphicsScaleFactor)
                bmp.Dispose()
            End If

        Catch ex As Exception

        End Try

        'Load LogCo if Exists
        Try
            ' The contractor logo uses the same sizing at the top left. When its file is missing,
            ' a SAMPLE LOG caption is printed in its place at 36 pt.
            If My.Computer.FileSystem.FileExists(Logoellsceenamepath & "\Contractor\" & LogCo) Then
                bmp = New System.Drawing.Bitmap((Logoellsceenamepath & "\Contractor\" & LogCo).Replace("\"c, IO.Path.DirectorySeparatorChar))
                GraphicsScaleFactor = 1.0
                LogoWidth = GraphicsScaleFactor * (bmp.Width / bmp.Height)
                If LogoWidth > 3.25 Then
                    LogoWidth = 3.25
                    GraphicsScaleFactor = LogoWidth * (bmp.Height / bmp.Width)
                End If
                objgraphics.DrawImage(bmp, 0.1, 0.1, LogoWidth, GraphicsScaleFactor)
                bmp.Dispose()
            Else
                objgraphics.DrawString(5.25, HEADER_BOXSPACING, 10.0, 1.25, "SAMPLE LOG", 36)
            End If

        Catch ex As Exception

        End Try

        ' Moves 1.5 in down past the logos, which end at most 1.1 in from the top because they are
        ' at most 1 in tall.
        y = y + 1.5
        objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "WELL NAME:", Caption)
        ' Well name and location use the 36 pt Index5 font, drawn from 0.27 above their label row
        ' in a box 1.27 tall.
        objgraphics.DrawString((Left + 2.0), y - 0.27, (Left + 10.0), y + 1.0, Wellname, Index5)

        y = y + dy
        ' The well name row gets an extra 0.2 on top of dy.
        y = y + 0.2
        objgraphics.DrawString(Left, y, (Left + 2.5), y + HEADER_BOXSPACING, "LOCATION:", Caption)
        objgraphics.DrawString((Left + 2.0), y - 0.27, (Left + 10.0), y + 1.0, Block, Index5)
        y = y + dy


        '========================================================================================
        objgraphics.DrawString(Left, y, (Left + 3.0), y + HEADER_BOXSPACING, "BOTTOM HOLE LOCATION:", Caption)
        objgraphics.DrawString((Left + 3.0 - 0.375), y, (Left + 7.0), y + HEADER_BOXSPACING, UWI, HeaderSize)
        objgraphics.DrawString((Left + 4.5 + 0.5), y, (Left + 2.5 + 4.5), y + HEADER_BOXSPACING, "UWI:", Caption)
        objgraphics.DrawString(Left + 4.5 + 1.0, y, (Left + 5.5 + 4.5), y + HEADER_BOXSPACING, UWINo, HeaderSize)
        y = y + dy
        '========================================================================================
        objgraphics.DrawString((Left), y, (Left + 2.5), y + HEADER_BOXSPACING, "COMPANY:", Caption)
        objgraphics.DrawString((Left + 2.0), y, (Left + 5.5), y + HEADER_BOXSPACING, Opco, HeaderSize)

        y = y + dy
        '========================================================================================
        objgraphics.DrawString(Left, y, (Left + 2.5), y + HEADER_BOXSPACING, "WELL LICENCE:", Caption)
        objgraphics.DrawString(Left + 2.0, y, Left + 5.5, y + HEADER_BOXSPACING, AFE, HeaderSize)
        y = y + dy
        '========================================================================================
        objgraphics.DrawString((Left), y, (Left + 2.5), y + HEADER_BOXSPACING, "FIELD/POOL:", Caption)
        objgraphics.DrawString(Left + 2.0, y, Left + 5.5, y + HEADER_BOXSPACING, Wellstat, HeaderSize)
        objgraphics.DrawString(Left + 4.5 + 0.5, y, (Left + 4.5 + 2.5), y + HEADER_BOXSPACING, "WELLTYPE:", Caption)
        objgraphics.DrawString((Left + 4.5 + 2.5 - 0.875), y, Left + 4.5 + 5.5, y + HEADER_BOXSPACING, WellType, HeaderSize)
        y = y + dy
        '========================================================================================
        objgraphics.DrawString((Left), y, (Left + 2.5), y + HEADER_BOXSPACING, "COUNTRY:", Caption)
        objgraphics.DrawString((Left + 2.0), y, (Left + 5.5), y + HEADER_BOXSPACING, Cntry, HeaderSize)
        objgraphics.DrawString(Left + 4.5 + 0.5, y, (Left + 2.5 + 4.5), y + HEADER_BOXSPACING, "FILE#:", Caption)
        objgraphics.DrawString(Left + 4.5 + 1.0, y, (Left + 10.0), y + HEADER_BOXSPACING, FileNO, HeaderSize)

        y = y + dy

        objgraphics.DrawString(Left, y, (Left + 2.5), y + HEADER_BOXSPACING, "COMMENTS:", Caption)
        objgraphics.DrawString(Left + 2.0, y, Left + 5.5, y + 1.25, Remark, HeaderSize)

        y = y + dy
        '============================
        'End Of Block
        objgraphics.Rectangle(0, ystartPage, BoxRight, y + 1.0, False)

        ' Returns the frame's bottom. The comments box starts one dy higher and is 1.25 tall, so
        ' it ends inside this frame.
        Return y + 1.0

    End Function

#End Region

    'Converts a list index to font size
    Private Function GetFontSizeByIndexInPoints(ByVal index As Integer) As Double
        Dim dret As Double
        ' Indices are 1-based: 1 gives 13.5, 2 gives 8, 3 gives 13.5, 4 gives 31.5, 5 gives 36 and
        ' 6 gives 8; any other index, including 0, gives 10.
        Select Case index - 1
            Case 0
                dret = 13.5
            Case 1
                dret = 8
            Case 2
                dret = 13.5
            Case 3
                dret = 31.5
            Case 4
                dret = 36
            Case 5
                dret = 8
            Case Else
                dret = 10
        End Select

        Return dret
    End Function

    'RenderGPWideCoreHeader
    'Renders the header for a single core.
    Public Sub RenderGPWideCoreHeader(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                                  ByVal HeaderData As WeltaLia.IControlLookUp, _
                                  ByVal Canvas As IGraphicsObject)
        '***********************************
        'Initialize Variables
        Dim scale As Double = HeaderData.item("Rndr_Scale")
        Dim Wellname As String
        Dim rtdf As String
        Dim gl As String
        Dim trans_x As Double = HeaderData.item("Rndr_Trans_X")
        Dim trans_y As Double = HeaderData.item("Rndr_Trans_Y")

        ' The core number selects the key suffix, so CoreNumber 3 reads txtCoreFormation3,
        ' txtCoreCut3 and so on; it is converted to Integer at run time.
        Dim i As Integer = HeaderData.item("CoreNumber")

        Dim Coringfrom2 As String = ""
        Dim CutFrom As String = ""
        Dim corerecovered As String = ""
        Dim cutinterval As String = ""
        Dim FormationName As String = ""
        Dim corefrom As String = ""
        Dim coreto As String = ""
        ' limit is the canvas height, read before the scale and translation are set; the core
        ' header is laid out upward from it.
        Dim limit As Double = Canvas.Height

        'Do Startup stuff
        Wellname = HeaderData.item("txtWellName")
        Dim block As String = ModGPNarrowHeader.WellLocation(HeaderData)
        gl = HeaderData.item("txtGL")
        rtdf = HeaderData.item("txtKB")
        Dim ystore As Double = 0
        Dim coreheader As String = ""
        Dim unit As String = HeaderData.item("hdrUnit")

        If unit.ToLower = "meter" Then
            unit = " m"
        Else
            unit = " ft"
        End If

        'Core Specific Variables
        Coringfrom2 = HeaderData.item("txtCoreType" & i.ToString.Trim())
        FormationName = HeaderData.item("txtCoreFormation" & i.ToString.Trim())
        corefrom = HeaderData.item("txtCoreFrom" & i.ToString.Trim())
        coreto = HeaderData.item("txtCoreTo" & i.ToString.Trim())
        CutFrom = HeaderData.item("txtCoreCut" & i.ToString.Trim())
        corerecovered = HeaderData.item("txtCoreRecovered" & i.ToString.Trim())
        cutinterval = HeaderData.item("txtCoreComments" & i.ToString.Trim())

        Canvas.RenderInColor = True

        'Verify Page Width
        If scale < 10 Then
            ' Same early exit as the page header for scales under 10; here it also comes before
            ' Hdr_Done is written.
            Exit Sub
        End If

        'Setup the scale and Translations
        Canvas.Scale = scale
        Canvas.DrawingUnits = GraphicsUnit.Inch
        Canvas.Translate(trans_x, trans_y)
        'Begin Rendering in inches.


        y = 0

        'Write the header details
        Canvas.PenColor = System.Drawing.Color.Black
        Canvas.BrushColor = System.Drawing.Color.Black
        Canvas.LineStyle = Drawing2D.DashStyle.Solid
        Canvas.LineWidth = HEADER_BOX_WIDTH
        Dim yLine As Double
        'gather the core info

        yLine = limit - HEADER_BOXSPACING - HEADER_LINESPACING
        ' yLine starts at limit - 0.6563. With limit 11 the core line is at 10.3437, and each
        ' further line moves up 0.4063, so from the top the stack reads well name, location, K.B.,
        ' G.L., then the core line.
        coreheader = "CORE#" & i.ToString.Trim() & "   -   Formation: " & FormationName.Trim() & "  Cut: " & CutFrom.Trim() & unit & "  Recovered: " & corerecovered.Trim() & unit

        ' Example: core 2 in Shale, cut 18, recovered 17.5, in feet gives CORE#2   -   Formation:
        ' Shale  Cut: 18 ft  Recovered: 17.5 ft.
        Canvas.DrawString(HEADER_BOXSPACING, yLine, 10, yLine + 0.5, coreheader, 18)
        If gl.Trim() <> "" Then
            yLine = yLine - HEADER_LINESPACING
            Canvas.DrawString(HEADER_BOXSPACING, yLine, 2, yLine + 0.5, "G.L.:", 18)
            Canvas.DrawString(2, yLine, 10, yLine + 0.5, gl & unit, 18)
        End If

        If rtdf.Trim() <> "" Then
            yLine = yLine - HEADER_LINESPACING
            Canvas.DrawString(HEADER_BOXSPACING, yLine, 2, yLine + 0.5, "K.B.:", 18)
            Canvas.DrawString(2, yLine, 10, yLine + 0.5, rtdf & unit, 18)
        End If

        If block.Trim() <> "" Then
            yLine = yLine - HEADER_LINESPACING
            Canvas.DrawString(HEADER_BOXSPACING, yLine, 2, yLine + 0.5, "Location:", 18)
            Canvas.DrawString(2, yLine, 10, yLine + 0.5, block, 18)
        End If

        If Wellname.Trim() <> "" Then
            yLine = yLine - HEADER_LINESPACING
            Canvas.DrawString(HEADER_BOXSPACING, yLine, 2, yLine + 0.5, "Wellname:", 18)
            Canvas.DrawString(2, yLine, 10, yLine + 0.5, Wellname, 18)
        End If

        ' The frame runs from 0.1 above the highest line drawn down to 0.25 above the canvas
        ' bottom, with a right edge of 10.4, the same as BoxRight.
        Canvas.Rectangle(0, yLine - 0.1, 10.4, limit - HEADER_BOXSPACING, False)

        ' Always reports 0 for Hdr_Done; this routine never calls PageDone and leaves Rndr_Trans_Y
        ' as it was.
        HeaderData.Add("Hdr_Done", "0")
    End Sub

End Module
