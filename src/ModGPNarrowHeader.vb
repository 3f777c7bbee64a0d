''' <summary>
''' Draws a well-log report header onto an IGraphicsObject canvas from form values held in an
''' IControlLookUp, and can split it over several printed pages. RenderGPNarrowHeader sets up the
''' canvas in inches and then draws a fixed sequence of boxed blocks, starting with the logo and
''' identity block. Each block receives the current y, draws its rows, frames them in a rectangle
''' 7.98 wide and returns the y where the next block starts. After every block PageDone compares y
''' with the page height and, when the page is full, writes a new vertical offset back into
''' HeaderData so that the next call redraws the header shifted up by one page.
''' RenderGPNarrowCoreHeader is a separate entry point that draws a short per-core summary stacked
''' upward from the bottom of the canvas. Both entry points rely on the "Hdr_Done" and
''' "Rndr_Trans_Y" keys that the caller reads and writes between pages.
''' </summary>
Module ModGPNarrowHeader
    ''' <summary>
    ''' Vertical gap left above each block's box and the usual height of a one-line text layout box.
    ''' A block puts its box top this far below the incoming y, and when it reverts it steps back by
    ''' the same amount.
    ''' </summary>
    Const HEADER_BOXSPACING As Double = 0.25
    ''' <summary>
    ''' Pen width for box outlines. It is set once before the blocks are drawn and set again just
    ''' before the rectangles of the symbol and legend blocks, which draw their own symbols first.
    ''' </summary>
    Const HEADER_BOX_WIDTH As Integer = 6
    ''' <summary>
    ''' Line step used by RenderGPNarrowCoreHeader. It has the same value as the Dy field that the
    ''' main header blocks use.
    ''' </summary>
    Const HEADER_LINESPACING As Double = 0.4063
    Const HEADER_TEXT_LEFT As Double = 0.1875

    ''' <summary>
    ''' These sizes are evaluated once, when the module is initialised: HeaderSize 13.5, Legend 8,
    ''' Caption 13.5, Index5 36 and Small 8. Labels are drawn at Caption size and most values at
    ''' HeaderSize.
    ''' </summary>
    Private HeaderSize As Double = GetFontSizeByIndexInPoints(1)
    Private Legend As Double = GetFontSizeByIndexInPoints(2)
    Private Caption As Double = GetFontSizeByIndexInPoints(3)
    Private Index5 As Double = GetFontSizeByIndexInPoints(5)
    Private Small As Double = GetFontSizeByIndexInPoints(6)
    ''' <summary>
    ''' Left margin of the label column and the standard row advance, in inches once DrawingUnits is
    ''' set to Inch.
    ''' </summary>
    Private Left As Double = 0.1875
    Private Dy As Double = 0.4063
    ''' <summary>
    ''' Running vertical position that RenderGPNarrowHeader carries from block to block. The block
    ''' functions take a parameter also named y that shadows this field, so each block works on its
    ''' own copy and hands back the new value.
    ''' </summary>
    Dim y As Double = 0.0


    ''' <summary>
    ''' Renders the full header for one printed page. HeaderData carries the form values and the
    ''' paging state: Rndr_Scale, Rndr_Trans_X and Rndr_Trans_Y are read here, and Hdr_Done,
    ''' Rndr_Trans_Y and Hrd_LastY are written back through PageDone and at the end.
    ''' </summary>
    Public Sub RenderGPNarrowHeader(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal HeaderData As IControlLookUp, ByVal Canvas As IGraphicsObject)
        Dim Rndr_Scale As Double = HeaderData.Item("Rndr_Scale")
        Dim Rndr_Trans_X As Double = HeaderData.Item("Rndr_Trans_X")
        Dim Rndr_Trans_Y As Double = HeaderData.Item("Rndr_Trans_Y")
        Canvas.RenderInColor = True

        ' A scale below 10 draws nothing and leaves every HeaderData key untouched, so Hdr_Done
        ' keeps whatever value an earlier call left there.
        If Rndr_Scale < 10 Then

        Else
            Canvas.Scale = Rndr_Scale
            ' From here on every coordinate in the module is in inches; 7.98 is the right edge of
            ' every box, and text x positions are offsets from Left.
            Canvas.DrawingUnits = Drawing.GraphicsUnit.Inch

            'Translate offset to fit with ELMERIA Reports
            Rndr_Trans_X = 1 / 4

            ' The X offset taken from HeaderData is discarded in favour of a quarter inch. Y is
            ' the page offset that PageDone set on a previous call (for example -11 on the second
            ' page of an 11-inch page), so the whole header is drawn again but shifted up.
            Canvas.Translate(Rndr_Trans_X, Rndr_Trans_Y)

            ''Init and clear variables
            y = 0.0
            ' The pen set here carries over into every block; only LineWidth is reset later,
            ' inside the symbol blocks.
            Canvas.PenColor = Drawing.Color.Black
            Canvas.LineStyle = Drawing2D.DashStyle.Solid
            Canvas.LineWidth = HEADER_BOX_WIDTH

            ' The logo block must come first because its logos are placed at absolute y 0.1 rather
            ' than relative to the incoming y.
            y = NarrowHeaderLogoBlock(Canvas, HeaderData, y)

            ' The page is checked only between blocks, so a block that crosses the page bottom is
            ' drawn in full on this pass. On the next pass it is drawn again with the new shift,
            ' which continues it at the top of the following page.
            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock2(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock3(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock4(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock5(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock6(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock7(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock8(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock9(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock10(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock11(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock12(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock13(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock14(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub
            y = GPNarrowHeaderBlock15(Canvas, HeaderData, y)

            If PageDone(y, Canvas.Height, HeaderData) Then Exit Sub

            ' Reached only when every block fits on this page. The end position is stored in
            ' unshifted header coordinates, before the page translation, under this key name as it
            ' stands.
            HeaderData.Add("Hrd_LastY", y.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the header has run off the current page and, if it has, prepares the offset
    ''' for the next page. The next call reads Rndr_Trans_Y back through Item, so the scheme depends
    ''' on Add replacing the earlier value for the key.
    ''' </summary>
    Private Function PageDone(ByVal y As Double, ByVal Height As Double, ByVal HeaderData As IControlLookUp) As Boolean
        Dim marginImportable As Double = HeaderData.Item("Rndr_Trans_Y")
        ' marginImportable is the current, zero or negative, page shift. With Height 11 and shift
        ' 0 the limit is 11; on the second page the shift is -11 and the limit becomes 22.
        If y > (Height - marginImportable) Then
            HeaderData.Add("Hdr_Done", "1")
            ' The new shift is the old shift minus one page height: 0 becomes -11 on the first
            ' overflow and -22 on the second. That moves the next pass's drawing up by one more
            ' page.
            HeaderData.Add("Rndr_Trans_Y", (marginImportable - Height).ToString)
            Return True
        Else
            ' Cleared on every check that fits, so after a complete header the caller sees "0".
            HeaderData.Add("Hdr_Done", "0")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds the location text shared by the logo block and the core header.
    ''' </summary>
    Function WellLocation(ByVal HeaderData As IControlLookUp) As String
        ' Only the latitude degrees decide which form is used. When they are present, empty
        ' minutes or seconds still produce their marks, giving for example "49° ' ''".
        If HeaderData.Item("txtLatDeg") = "" Then
            Return (HeaderData.Item("txtLocation"))
        Else
            ' A degree sign (ChrW(176), whatever the code page) follows each degree value.
            ' Example: 49, 12, 30 / 110, 5, 0 gives "49° 12' 30'', 110° 5' 0''".
            Dim loc As String = HeaderData.Item("txtLatDeg") + ChrW(176) + " "
            loc = loc + HeaderData.Item("txtLatMin") + "' "
            loc = loc + HeaderData.Item("txtLatSec") + "'', "
            loc = loc + HeaderData.Item("txtLongDeg") + ChrW(176) + " "
            loc = loc + HeaderData.Item("txtLongMin") + "' "
            loc = loc + HeaderData.Item("txtLongSec") + "''"

            Return (loc)
        End If
    End Function

    'Return Font's size by pts
    Private Function GetFontSizeByIndexInPoints(ByVal index As Integer) As Double
        ' Index 1 and index 3 both give 13.5, index 4 gives 31.5 and index 5 gives 36; any index
        ' not listed, including 0 or a negative, falls back to 10.
        Select Case index
            Case 1
                Return 13.5 '18*0.75
            Case 2
                Return 8
            Case 3
                Return 13.5 '18*0.75
            Case 4
                Return 31.5 '42*0.75
            Case 5
                Return 36
            Case 6
                Return 8
            Case Else
                Return 10
        End Select
    End Function

#Region "Narrow Report"
    ''' <summary>
    ''' Draws the first block: the client logo on the right, the contractor logo (or "SAMPLE LOG")
    ''' on the left, then the well identity rows, all in one box that starts at the incoming y with
    ''' no gap above it.
    ''' </summary>
    Private Function NarrowHeaderLogoBlock(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        'Draws the box around the graphics logo
        Dim box_top As Double
        'GET DATA FROM THE FORM

        Dim WellName As String = HeaderData.Item("txtWellName")
        Dim Location As String = WellLocation(HeaderData)
        Dim BottomHole As String = HeaderData.Item("txtBottomHoleLocation")
        Dim Company As String = HeaderData.Item("txtCompany")
        Dim UWI As String = HeaderData.Item("txtUWI")
        Dim License As String = HeaderData.Item("txtLicense")
        Dim AFE As String = HeaderData.Item("txtAFE")
        Dim Field As String = HeaderData.Item("txtField")
        Dim Welltype As String = HeaderData.Item("cmbWellType")
        Dim Country As String = HeaderData.Item("txtCountry")
        Dim WellComments As String = HeaderData.Item("txtWellComments")
        Dim CLFileNo As String = HeaderData.Item("txtCLFileNo")

        ' No HEADER_BOXSPACING gap is added here, unlike the later blocks, so the box starts
        ' exactly at y, which is 0 on the first page.
        box_top = y

        Dim ClientLogo As String = HeaderData.Item("hdrClientname")
        Dim Contractor As String = HeaderData.Item("hdrContractor")
        Dim dir As String = My.Application.Info.DirectoryPath + "\"


        'Default settings
        Dim LogoWidth As Double = 1.75

        'Name size calculation
        Dim wLenghFactor As Double
        ' Scales the well name font so that names longer than 20 characters shrink in proportion.
        ' A 40-character name gives 20 / 40 = 0.5; a name of 20 characters or fewer, or an empty
        ' one, keeps 1.
        If WellName.Length > 0 Then
            wLenghFactor = 20 / WellName.Length
        Else
            wLenghFactor = 1.0
        End If
        If wLenghFactor > 1 Then wLenghFactor = 1
        Dim loc As Double
        If Location.Length > 0 Then
            loc = 20 / Location.Length
        Else
            loc = 1
        End If
        If loc > 1 Then loc = 1

        ' Any failure loading or drawing a logo is swallowed, so a bad image file only loses that
        ' logo. A Bitmap takes the path with the system's separator: libgdiplus opens the file
        ' itself, where MONO_IOMAP doesn't reach.
        Try
            ' The logo is fitted to a height of 1 inch, and its width follows from the aspect
            ' ratio, capped at 3.25. For an 800 x 200 image the width is 4, which exceeds the cap,
            ' so it becomes 3.25 and the height 3.25 * 200 / 800 = 0.8125.
            If My.Computer.FileSystem.FileExists(dir + "\ClientLogos\" + ClientLogo) Then
                Dim lBit As Bitmap = New Bitmap((dir + "\ClientLogos\" + ClientLogo).Replace("\"c, IO.Path.DirectorySeparatorChar))
                Dim lHeigh As Double = 1
                LogoWidth = lHeigh * lBit.Width / lBit.Height
                If LogoWidth > 3.25 Then
                    LogoWidth = 3.25
                    lHeigh = LogoWidth * lBit.Height / lBit.Width
                End If
                ' Right-aligned with a 0.1-inch inset from the 7.98 box edge, at the fixed y 0.1.
                objgraphics.DrawImage(CType(lBit, Object), 7.98 - LogoWidth - 0.1, 0.1, LogoWidth, lHeigh)
            End If
        Catch e As Exception
        End Try

        Try
            ' Same sizing rule as the client logo, anchored at the left with a 0.1 inset. When the
            ' file exists but fails to load, the exception skips both the logo and the "SAMPLE
            ' LOG" text.
            If My.Computer.FileSystem.FileExists(dir + "\Contractor\" + Contractor) Then
                Dim lBit As Bitmap = New Bitmap((dir + "\Contractor\" + Contractor).Replace("\"c, IO.Path.DirectorySeparatorChar))
                Dim lHeigh As Double = 1
                LogoWidth = lHeigh * lBit.Width / lBit.Height
                If LogoWidth > 3.25 Then
                    LogoWidth = 3.25
                    lHeigh = LogoWidth * lBit.Height / lBit.Width
                End If
                objgraphics.DrawImage(CType(lBit, Object), 0.1, 0.1, LogoWidth, lHeigh)
            Else
                ' Drawn only when no contractor logo file is found, which includes an empty
                ' hdrContractor value. Its text box runs from (4, 0.25) to (8, 1.25) at size 36.
                objgraphics.DrawString(4, HEADER_BOXSPACING, 4 + 4, 1000 / 800, "SAMPLE LOG", 36)
            End If
        Catch e As Exception
        End Try

        ' Reserves a 1.5-inch band for the logos before the first text row.
        y = y + 1.5

        ' WellName
        objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "WELL NAME:", Caption)
        ' With a shrink factor f, the font is 36 * f points, and the top moves down by the points
        ' lost, 36 * (1 - f), divided by 72 to give inches. For f = 0.5 that is 0.25, so the name
        ' sits at y - 0.04 instead of y - 0.29, keeping the smaller text nearer the label's
        ' baseline.
        objgraphics.DrawString(Left + 1.9, y - 0.29 + Index5 * (1 - wLenghFactor) / 72, Left + 8, y + 0.5, WellName, Index5 * wLenghFactor)
        y = y + Dy
        ' Extra space below the well name row, which is taller than the others because of its
        ' larger font.
        y = y + 0.2


        'Location
        objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "LOCATION:", Caption)
        objgraphics.DrawString(Left + 2, y, Left + 8, y + 0.5, Location, Caption)
        y = y + Dy

        'BOTTOM HOLE LOCATION:
        If BottomHole.Trim <> "" Then
            ' The bottom-hole pair and the UWI pair below share one row; y does not advance inside
            ' this If, so that row exists even when there is no bottom-hole location.
            objgraphics.DrawString(Left, y, Left + 2.75 + 0.25, y + HEADER_BOXSPACING, "BOTTOM HOLE LOCATION:", Caption)
            objgraphics.DrawString(Left + 3 - 0.375, y, Left + 7, y + HEADER_BOXSPACING, BottomHole, HeaderSize)
        End If

        'UWI
        objgraphics.DrawString(Left + 4.5 + 0.5, y, Left + 2.5 + 4.5, y + HEADER_BOXSPACING, "UWI:", Caption)
        ' UWI sits in the right half of the same row, starting at x = Left + 5.
        objgraphics.DrawString(Left + 4.5 + 1, y, Left + 5.5 + 4.5, y + HEADER_BOXSPACING, UWI, HeaderSize)

        y = y + Dy
        'Company
        objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "COMPANY:", Caption)
        objgraphics.DrawString(Left + 2, y, Left + 7, y + HEADER_BOXSPACING, Company, HeaderSize)
        y = y + Dy

        'License
        objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "WELL LICENCE:", Caption)
        objgraphics.DrawString(Left + 2, y, Left + 5.5, y + HEADER_BOXSPACING, License, HeaderSize)
        y = y + Dy

        'Field
        Dim valEnterFieldPool As Boolean = False
        ' Field/pool and well type share one row.
        If Field.Trim <> "" Then
            valEnterFieldPool = True
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "FIELD/POOL:", Caption)
            objgraphics.DrawString(Left + 2, y, Left + 5.5, y + HEADER_BOXSPACING, Field, HeaderSize)
        End If
        If Welltype.Trim <> "" Then
            valEnterFieldPool = True
            'Well Type
            objgraphics.DrawString(Left + 4.5 + 0.5, y, Left + 2.5 + 4.5, y + HEADER_BOXSPACING, "WELLTYPE:", Caption)
            objgraphics.DrawString(Left + 4.5 + 2.5 - 0.875, y, Left + 5.5 + 4.5, y + HEADER_BOXSPACING, Welltype, HeaderSize)
        End If

        ' The row is consumed only when at least one of field or well type was drawn, so a well
        ' with neither closes up the gap.
        If valEnterFieldPool Then
            y = y + Dy
        End If

        'Country
        objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "COUNTRY:", Caption)
        objgraphics.DrawString(Left + 2, y, Left + 5.5, y + HEADER_BOXSPACING, Country, HeaderSize)


        ' FILE# sits in the right half of the country row, starting at x = Left + 5.
        objgraphics.DrawString(Left + 5, y, Left + 2.5 + 5, y + HEADER_BOXSPACING, "FILE#:", Caption)
        objgraphics.DrawString(Left + 5 + 2.5 / 5, y, Left + 5 + 5, y + HEADER_BOXSPACING, CLFileNo, HeaderSize)
        y = y + Dy

        'comment
        objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "COMMENTS:", Caption)
        ' The comments layout box is HEADER_BOXSPACING * 5 = 1.25 inches tall, so longer comments
        ' can wrap inside it.
        objgraphics.DrawString(Left + 2, y, Left + 2.25 + 3.25, y + HEADER_BOXSPACING * 5, WellComments, HeaderSize)
        ' draw Box
        y = y + Dy
        ' The box extends 1 inch below the last row to cover the wrapped comments. The function
        ' returns that same bottom edge, so the next block's gap is measured from the box and not
        ' from the text.
        objgraphics.Rectangle(0, box_top, 7.98, y + 1.0, False)

        Return (y + 1)
    End Function

    ''' <summary>
    ''' Block of ELMERIA's Narrow report header.
    ''' </summary>
    ''' <param name="objgraphics">Graphic device.</param>
    ''' <param name="HeaderData">The inner data storage.</param>
    ''' <param name="y">The start point on Canvas.</param>
    ''' <returns>The end point along Y axis.</returns>
    ''' <remarks></remarks>
    Private Function GPNarrowHeaderBlock2(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim box_top As Double

        'GET DATA FROM THE FORM
        Dim GL As String = HeaderData.Item("txtGL")
        Dim KBCSG As String = HeaderData.Item("txtKBCSG")
        Dim KBDF As String = HeaderData.Item("txtKB")
        Dim RTDF As String = HeaderData.Item("txtRT")

        ' Elevation block. It places up to four values in two columns, 0 and 3.5 inches from Left,
        ' using xValue as the column and banwaiFlag to signal that a row has just filled.
        box_top = y + HEADER_BOXSPACING
        Dim xValue As Double = 0.0

        Dim label As String = HeaderData.Item("hdrUnit")
        ' The match is case-insensitive on "meter"; any other value, including an empty one, is
        ' shown as feet.
        If label.ToLower = "meter" Then 'mUnit
            label = "m"
        Else 'ftUnit
            label = "ft"
        End If


        ' The first text row begins one HEADER_BOXSPACING below box_top, which leaves a margin
        ' inside the box.
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING
        ' Trace with GL, KBCSG and KB present and RT empty: GL at column 0 sets xValue to 3.5;
        ' KBCSG at 3.5 switches back to 0 and sets the flag, so y advances; KB then goes at 0,
        ' moves xValue to 3.5 and clears the flag. The final y + Dy below closes the half-filled
        ' row.
        Dim banwaiFlag As Boolean = False

        ' GL
        If GL.Trim <> "" Then
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "G.L.:", Caption)
            objgraphics.DrawString(Left + 1.5, y, Left + 5.5, y + HEADER_BOXSPACING, GL.Trim + " " + label, HeaderSize)
            ' GL always occupies the first cell, so it sets the column directly instead of
            ' toggling.
            xValue = 3.5
        End If

        ' KBCSG
        If KBCSG.Trim <> "" Then
            objgraphics.DrawString(Left + xValue, y, Left + xValue + 2, y + HEADER_BOXSPACING, "K.B.-CSG:", Caption)
            objgraphics.DrawString(Left + xValue + 1.5, y, Left + xValue + 4, y + HEADER_BOXSPACING, KBCSG.Trim + " " + label, HeaderSize)
            If xValue < 0.1 Then
                xValue = 3.5
                banwaiFlag = False
            Else
                xValue = 0.0
                banwaiFlag = True
            End If

        End If
        ' The flag is true only when the value just drawn was in the right column, so this
        ' advances y exactly when a row of two is complete.
        If banwaiFlag Then y = y + Dy

        ' KB
        banwaiFlag = False
        If KBDF.Trim <> "" Then
            objgraphics.DrawString(Left + xValue, y, Left + xValue + 2.5, y + HEADER_BOXSPACING, "K.B.:", Caption)
            objgraphics.DrawString(Left + xValue + 1.5, y, Left + xValue + 5.5, y + HEADER_BOXSPACING, KBDF.Trim + " " + label, HeaderSize)
            If xValue < 0.1 Then
                xValue = 3.5
                banwaiFlag = False
            Else
                xValue = 0.0
                banwaiFlag = True
            End If

        End If
        If banwaiFlag Then y = y + Dy

        ' RT
        banwaiFlag = False
        If RTDF.Trim <> "" Then
            objgraphics.DrawString(Left + xValue, y, Left + xValue + 2.25 + 3.25, y + HEADER_BOXSPACING, "RT:", Caption)
            objgraphics.DrawString(Left + xValue + 1.5, y, Left + xValue + 5.5 + 2, y + HEADER_BOXSPACING, RTDF.Trim + " " + label, HeaderSize)
            If xValue < 0.1 Then
                xValue = 3.5
                banwaiFlag = False
            Else
                xValue = 0.0
                banwaiFlag = True
            End If

        End If

        ''Draw the Box around the Header block
        y = y + Dy
        ' A box is drawn only when the block is taller than 0.3 inch. Otherwise y goes back to the
        ' value the caller passed in, so an empty block leaves no gap.
        If y - box_top > 3 / 10 Then
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If
        Return y


    End Function

    ''' <summary>
    ''' Depth block: top of data and top of samples share a row, and the two total depths get one
    ''' row each, labelled SAMPLES and LOGS.
    ''' </summary>
    Private Function GPNarrowHeaderBlock3(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim box_top As Double

        'GET DATA FROM THE FORM
        Dim mdstr As String
        Dim bDF As Boolean

        Dim TODMD As String
        Dim TODTVD As String
        Dim TOSMD As String
        Dim TOSTVD As String
        Dim TotalDepth1MD As String
        Dim TotalDepth1TVD As String
        Dim TotalDepth2MD As String
        Dim TotalDepth2TVD As String

        Dim label As String = HeaderData.Item("hdrUnit")
        If label.ToLower = "meter" Then 'mUnit
            label = "m"
        Else 'ftUnit
            label = "ft"
        End If

        ' MD and TVD suffixes include the unit, for example " m MD" and " m TVD".
        mdstr = " " + label + " MD"

        Dim tvd As String = " " + label + " TVD"

        TODMD = HeaderData.Item("txtTOD_MD")
        TOSMD = HeaderData.Item("txtTOS_MD")
        TODTVD = HeaderData.Item("txtTOD_TVD")
        TOSTVD = HeaderData.Item("txtTOS_TVD")
        TotalDepth1MD = HeaderData.Item("txtTDMD1")
        TotalDepth1TVD = HeaderData.Item("txtTDTVD1")
        TotalDepth2MD = HeaderData.Item("txtTDMD2")
        TotalDepth2TVD = HeaderData.Item("txtTDTVD2")


        bDF = False
        ' The box top is one gap below the incoming y. When nothing is drawn, y - box_top is
        ' exactly 0.25, which is below the 0.3 threshold at the end, so the block reverts to the
        ' incoming y.
        box_top = y + HEADER_BOXSPACING

        'Block 3 of ELMERIA Narrow Layout
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING

        ' TOD
        bDF = False
        ' A trimmed value must be longer than one character to count, so a single-character depth
        ' such as "5" is treated as absent. The TVD on this row gets no unit suffix.
        If TODMD.Trim.Length > 1 Then
            TODMD = TODMD + mdstr
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Top of Data:", Caption)
            objgraphics.DrawString(Left + 1.2, y, Left + 5.5, y + HEADER_BOXSPACING, TODMD + " " + TODTVD, HeaderSize)
            bDF = True
        End If
        ' TOS
        If TOSMD.Trim.Length > 1 Then
            ' Top of samples goes in the right half of the same row, starting at x = Left + 4.
            TOSMD = TOSMD + mdstr
            objgraphics.DrawString(Left + 4, y, Left + 2.5 + 4, y + HEADER_BOXSPACING, "Top of Samples:", Caption)
            objgraphics.DrawString(Left + 4 + 1.5, y, Left + 4 + 5.5, y + HEADER_BOXSPACING, TOSMD + " " + TOSTVD, HeaderSize)
            bDF = True
        End If
        ' One row advance covers both TOD and TOS, whichever of them were drawn.
        If bDF Then y = y + Dy
        ' Total Depth 1
        bDF = False
        If TotalDepth1MD.Trim.Length > 1 Then
            TotalDepth1MD = TotalDepth1MD + mdstr
            ' The TVD suffix is added only when a TVD value exists. With meters, "1500" and "1450"
            ' give "1500 m MD 1450 m TVD SAMPLES", and with no TVD the text is "1500 m MD
            ' SAMPLES".
            If TotalDepth1TVD.Trim <> "" Then
                TotalDepth1TVD = TotalDepth1TVD + tvd
            End If
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Total Depth:", Caption)
            objgraphics.DrawString(Left + 1.2, y, Left + 5.5, y + HEADER_BOXSPACING, TotalDepth1MD + " " + TotalDepth1TVD + " SAMPLES", HeaderSize)
            y = y + Dy
        End If
        'TOTAL DEPTH 2
        If TotalDepth2MD.Trim.Length > 1 Then
            TotalDepth2MD = TotalDepth2MD + mdstr
            If TotalDepth2TVD.Trim <> "" Then
                TotalDepth2TVD = TotalDepth2TVD + tvd
            End If
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Total Depth:", Caption)
            objgraphics.DrawString(Left + 1.2, y, Left + 5.5, y + HEADER_BOXSPACING, TotalDepth2MD + " " + TotalDepth2TVD + " LOGS", HeaderSize)
            y = y + Dy
        End If


        ''Draw the Box around the Header block
        If y - box_top > 3 / 10 Then
            ' For a block with no rows, y - box_top is 0.25, so y falls back to box_top - 0.25,
            ' which is the caller's y.
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If

        Return y
    End Function

    ''' <summary>
    ''' Coordinate block. Each of the well and bottom-hole coordinates has two text lines; the first
    ''' line is a labelled row and the second sits beside it without a label.
    ''' </summary>
    Private Function GPNarrowHeaderBlock4(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim box_top As Double

        'GET DATA FROM THE FORM
        Dim WC1 As String
        Dim WC2 As String
        Dim BC1 As String
        Dim BC2 As String

        WC1 = HeaderData.Item("txtWC1")
        WC2 = HeaderData.Item("txtWC2")
        BC1 = HeaderData.Item("txtBC1")
        BC2 = HeaderData.Item("txtBC2")

        box_top = y + HEADER_BOXSPACING

        'Surface Location Coordinates:
        'Block 4 of ELMERIA Narrow Layout
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING

        ' Well Location
        If WC1.Trim <> "" Then
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Well Location Coordinates:", Caption)
            objgraphics.DrawString(Left + 3, y, Left + 2.25 + 5.25, y + HEADER_BOXSPACING, WC1, HeaderSize)
            ' Only a quarter-inch step after the first coordinate line, so the second line sits
            ' tight under it. If the second line is empty, the next row begins only 0.25 lower.
            y = y + HEADER_BOXSPACING
        End If

        If WC2.Trim <> "" Then
            objgraphics.DrawString(Left + 3, y, Left + 2.25 + 5.25, y + HEADER_BOXSPACING, WC2, HeaderSize)
            y = y + Dy
        End If

        ' Bottom Location
        If BC1.Trim <> "" Then
            objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Bottom Hole Coordinates:", Caption)
            objgraphics.DrawString(Left + 3, y, Left + 2.25 + 5.25, y + HEADER_BOXSPACING, BC1, HeaderSize)
            y = y + HEADER_BOXSPACING
        End If

        If BC2.Trim <> "" Then
            objgraphics.DrawString(Left + 3, y, Left + 2.25 + 5.25, y + HEADER_BOXSPACING, BC2, HeaderSize)
            y = y + Dy
        End If

        ''Draw the Box around the Header block
        If y - box_top > 3 / 10 Then
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If

        Return y
    End Function

    ''' <summary>
    ''' Mud block. It is drawn only when a mud company is given and lists up to three mud types with
    ''' their intervals.
    ''' </summary>
    Private Function GPNarrowHeaderBlock5(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim box_top As Double

        'GET DATA FROM THE FORM
        Dim MudCompany As String
        Dim MudType As String
        Dim MudFrom As String
        Dim MudTo As String

        Dim label As String = HeaderData.Item("hdrUnit")
        If label.ToLower = "meter" Then 'mUnit
            label = " m"
        Else 'ftUnit
            label = " ft"
        End If


        MudCompany = HeaderData.Item("txtMudCompany")

        box_top = y + HEADER_BOXSPACING

        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING

        ' An empty mud company skips the whole block. Returning box_top - HEADER_BOXSPACING gives
        ' back the caller's y, so nothing is drawn and no space is used.
        If MudCompany.Trim = "" Then
            Return (box_top - HEADER_BOXSPACING)
        End If

        'Mud Type Summary
        'Block 5 of ELMERIA Narrow Layout

        'MUD TYPE SUMMARY
        objgraphics.DrawString(2 + 0.5 + 0.75, y, 7.5, y + HEADER_BOXSPACING, "Mud Type Summary", Caption)
        y = y + Dy


        ' Mud Company
        objgraphics.DrawString(Left, y, 7.5, y + HEADER_BOXSPACING, "Mud Company:", Caption)
        objgraphics.DrawString(Left + 2 - 0.75, y, 7.5, y + HEADER_BOXSPACING, MudCompany, HeaderSize)
        y = y + Dy


        ' only read if Mudtype it populated
        Dim b As Integer = 1
        Dim maxLoop As Integer = 3

        ' Slots 1 to 3 are read by suffixing the index to each key. A slot is shown only when its
        ' type is not blank, and an empty slot in the middle does not stop the loop.
        While b <= maxLoop
            MudType = HeaderData.Item("txtMudType" & b.ToString().Trim())

            ' The unit is appended even to an empty from or to value, which then shows as just "
            ' m" or " ft".
            MudFrom = HeaderData.Item("txtMudFrom" & b.ToString().Trim()) + label
            MudTo = HeaderData.Item("txtMudTo" & b.ToString().Trim()) + label

            If MudType.Trim() <> "" Then
                'Mud Type
                objgraphics.DrawString(Left, y, Left + 2, y + HEADER_BOXSPACING, "Mud Type:", Caption)
                objgraphics.DrawString(Left + 2 - 0.75, y, Left + 7.5, y + HEADER_BOXSPACING, MudType + " " + MudFrom + " " + MudTo, HeaderSize)

                y = y + Dy
            End If
            b = b + 1
        End While

        ''Draw the Box around the Header block
        If y - box_top > 3 / 10 Then
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If

        Return y
    End Function

    ''' <summary>
    ''' Dates and intervals block. It draws spud and TD dates, up to two consulting periods, and
    ''' sample, gas and sample-quality intervals packed two per row.
    ''' </summary>
    Private Function GPNarrowHeaderBlock6(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim box_top As Double

        'GET DATA FROM THE FORM
        Dim label As String = HeaderData.Item("hdrUnit")
        If label.ToLower = "meter" Then 'mUnit
            label = " m"
        Else 'ftUnit
            label = " ft"
        End If

        ' Dates and Times

        Dim SpudDate As String
        Dim SpudTime As String
        Dim TotalDepthDate As String
        Dim TotalDepthTime As String

        SpudDate = HeaderData.Item("dtpSpudDate1")
        SpudTime = HeaderData.Item("dtpSpudTime1")
        TotalDepthDate = HeaderData.Item("dtpTDDate1")
        TotalDepthTime = HeaderData.Item("dtpTDTime1")

        Dim TempService1 As String = ""
        Dim bBool As Boolean = True
        Dim TempService2 As String = ""
        box_top = y + HEADER_BOXSPACING

        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING

        'Block 6 of ELMERIA Narrow Layout

        'Spud Date

        If SpudDate.Trim <> "" Then
            objgraphics.DrawString(Left, y, Left + 2, y + HEADER_BOXSPACING, "Spud Date:", Caption)
            objgraphics.DrawString(Left + 2, y, Left + 5.5 + 2, y + HEADER_BOXSPACING, SpudDate + " " + SpudTime, HeaderSize)
            y = y + Dy
        End If

        'TD Date
        If TotalDepthDate.Trim <> "" Then
            objgraphics.DrawString(Left, y, Left + 2, y + HEADER_BOXSPACING, "TD Date:", Caption)
            objgraphics.DrawString(Left + 2, y, Left + 5.5 + 2, y + HEADER_BOXSPACING, TotalDepthDate + " " + TotalDepthTime, HeaderSize)
            y = y + Dy
        End If

        'Consulting Service
        bBool = True
        ' Keys seen so far are the raw "from" values, so a second consulting period with the same
        ' start text as the first is skipped. Two empty starts are also collapsed, and an empty
        ' start is not drawn anyway.
        Dim tHashtable As Hashtable = New Hashtable()
        For t As Integer = 1 To 2
            TempService1 = HeaderData.Item("dtServiceFrom" + t.ToString().Trim())
            If Not tHashtable.ContainsKey(TempService1) Then
                tHashtable.Add(TempService1, "1")

                TempService1 = TempService1 & " to " & HeaderData.Item("dtServiceTo" & t.ToString().Trim())


                ' The label is printed only beside the first consulting row; later rows are
                ' indented under it.
                If HeaderData.Item("dtServiceFrom" & t.ToString().Trim()).Trim() <> "" Then
                    If bBool Then
                        objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Consulting From:", Caption)
                    End If
                    bBool = False
                    objgraphics.DrawString(Left + 2, y, Left + 5.5 + 2, y + HEADER_BOXSPACING, TempService1, HeaderSize)
                    y = y + Dy
                End If
            End If
        Next
        tHashtable.Clear()

        'Sample data and his interval
        bBool = True
        For f As Integer = 1 To 6
            Dim DataFrom As String = HeaderData.Item("txtDataFrom" & f.ToString().Trim())
            Dim DataTo As String = HeaderData.Item("txtDataTo" & f.ToString().Trim())
            Dim DataInterval As String = HeaderData.Item("txtDataInterval" & f.ToString().Trim())
            ' Entries are gathered into TempService2 only when the "from" value is numeric. After
            ' every second index the pending text is drawn as one row and cleared. With entries 1,
            ' 2 and 3 numeric, row one holds 1 and 2 at f = 2, and row two holds 3 alone at f = 4;
            ' f = 6 finds nothing pending.
            If IsNumeric(DataFrom) Then
                If TempService2 <> "" Then
                    TempService2 = TempService2 + "; "
                End If
                TempService2 = TempService2 + DataFrom + label + " to " + DataTo + label + " " + DataInterval + " "
            End If

            If f Mod 2 = 0 And TempService2 <> "" Then
                If bBool Then
                    objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Sample Data:", Caption)
                End If
                bBool = False
                objgraphics.DrawString(Left + 2, y, Left + 5.5 + 2, y + HEADER_BOXSPACING, TempService2, HeaderSize)
                TempService2 = ""
                y = y + Dy
            End If
        Next
        TempService2 = ""

        'Gas Data
        bBool = True
        ' Same pairing rule for four gas intervals, giving at most two rows.
        For gas As Integer = 1 To 4
            Dim GasFrom As String = HeaderData.Item("txtGasFrom" & gas.ToString().Trim())
            Dim GasTo As String = HeaderData.Item("txtGasTo" & gas.ToString().Trim())

            If IsNumeric(GasFrom) Then

                If TempService2 <> "" Then
                    TempService2 = TempService2 & "; "
                End If
                TempService2 = TempService2 + GasFrom + label + " to " + GasTo + label
            End If

            If gas Mod 2 = 0 And TempService2 <> "" Then
                If bBool Then
                    objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Gas Data:", Caption)
                End If
                bBool = False
                objgraphics.DrawString(Left + 2, y, Left + 5.5 + 2, y + HEADER_BOXSPACING, TempService2, HeaderSize)
                TempService2 = ""
                y = y + Dy
            End If
        Next
        TempService2 = ""

        'Sample Quality
        bBool = True
        ' Same pairing rule for four sample-quality intervals, each followed by its quality text.
        For sq As Integer = 1 To 4
            Dim SQFrom As String = HeaderData.Item("txtSQFrom" & sq.ToString().Trim())
            Dim SQTo As String = HeaderData.Item("txtSQTo" & sq.ToString().Trim())
            Dim SQText As String = HeaderData.Item("txtSQ" & sq.ToString().Trim())


            If IsNumeric(SQFrom) Then

                If TempService2 <> "" Then
                    TempService2 = TempService2 + "; "
                End If
                TempService2 = TempService2 + SQFrom + label + " to " + SQTo + label + " " + SQText
            End If

            If sq Mod 2 = 0 And TempService2 <> "" Then
                If bBool Then
                    objgraphics.DrawString(Left, y, Left + 2.5, y + HEADER_BOXSPACING, "Sample Quality:", Caption)
                End If
                bBool = False
                objgraphics.DrawString(Left + 2, y, Left + 5.5 + 2, y + HEADER_BOXSPACING, TempService2, HeaderSize)
                TempService2 = ""
                y = y + Dy
            End If
        Next
        ''Draw the Box around the Header block
        If y - box_top > 3 / 10 Then
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If

        Return y
    End Function


    ''' <summary>
    ''' Consulting firm block. It is drawn only when a firm is named and lists up to four wellsite
    ''' geologists with their depth ranges, followed by remarks.
    ''' </summary>
    Private Function GPNarrowHeaderBlock7(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim box_top As Double

        'GET DATA FROM THE FORM
        Dim ConsultingFirm As String
        Dim Personnel As String
        Dim PersonnelFrom As String
        Dim PersonnelTo As String
        Dim PersonnelComments As String


        Dim label As String = HeaderData.Item("hdrUnit")
        If label.ToLower = "meter" Then 'mUnit
            label = " m"
        Else 'ftUnit
            label = " ft"
        End If

        ConsultingFirm = HeaderData.Item("txtConsultingFirm")
        PersonnelComments = HeaderData.Item("txtPersonnelComments")

        Dim bDF As Boolean = True
        Dim TempService1 As String = ""

        box_top = y + HEADER_BOXSPACING


        'Block 7 of ELMERIA Narrow Layout

        If ConsultingFirm.Trim() = "" Then
            ' With no firm name the whole block is skipped, including personnel and remarks, and
            ' the caller's y is returned unchanged.
            Return (box_top - HEADER_BOXSPACING)
        End If
        ' Unlike the other blocks, the first row starts a full Dy below the incoming y, which is
        ' 0.1563 inch inside the box.
        y = y + Dy

        ' Company
        objgraphics.DrawString(Left, y, Left + 2 + 3.5, y + HEADER_BOXSPACING, "Wellsite Consulting Firm:", Caption)
        objgraphics.DrawString(Left + 2 + 1, y, Left + 7.5, y + HEADER_BOXSPACING, ConsultingFirm, Caption)
        y = y + Dy

        TempService1 = ""
        bDF = True

        ' personnel 
        For jj As Integer = 1 To 4
            Personnel = HeaderData.Item("txtPersonnel" & jj.ToString().Trim())
            PersonnelFrom = HeaderData.Item("txtPersonnelFrom" & jj.ToString().Trim()) + label
            PersonnelTo = HeaderData.Item("txtPersonnelTo" & jj.ToString().Trim()) + label

            If Personnel.Trim() <> "" Then

                If bDF Then
                    objgraphics.DrawString(Left, y, Left + 2 + 3.5, y + HEADER_BOXSPACING, "Wellsite Geologist:", Caption)
                End If
                bDF = False

                ' Entries are numbered by slot, not by count, so a geologist entered only in slot
                ' 3 appears as "3) ...".
                TempService1 = jj.ToString().Trim() & ") " & Personnel
                objgraphics.DrawString(Left + 2.2, y, Left + 7.5, y + HEADER_BOXSPACING, TempService1, Caption)

                TempService1 = "From " + PersonnelFrom + " to " + PersonnelTo + " MD"
                objgraphics.DrawString(Left + 4.5, y, Left + 3 + 4.5, y + HEADER_BOXSPACING, TempService1, Caption)
                y = y + Dy
            End If

        Next
        If PersonnelComments.Trim() <> "" Then
            objgraphics.DrawString(Left, y, Left + 5, y + HEADER_BOXSPACING, "Remarks:", Caption)
            objgraphics.DrawString(Left + 2, y, Left + 7.5, y + HEADER_BOXSPACING, PersonnelComments, Caption)
            y = y + Dy
        End If


        ''Draw the Box around the Header block
        If y - box_top > 3 / 10 Then
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If
        Return y

    End Function

    ''' <summary>
    ''' Hole size and casing block, with up to eight entries of each; every entry is one row with
    ''' its size and depth range.
    ''' </summary>
    Private Function GPNarrowHeaderBlock8(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim box_top As Double

        'GET DATA FROM THE FORM
        Dim SubUnit As String = " " + HeaderData.Item("hdrSubUnit")
        Dim CasingFrom As String
        Dim CasingTo As String
        Dim CasingSize As String
        Dim HoleSizeFrom As String
        Dim HoleSizeTo As String
        Dim HoleSize As String
        Dim TempService1 As String

        Dim label As String = HeaderData.Item("hdrUnit")
        If label.ToLower = "meter" Then 'mUnit
            label = " m"
        Else 'ftUnit
            label = " ft"
        End If


        box_top = y + HEADER_BOXSPACING

        'Block 8 of ELMERIA Narrow Layout
        y = y + 0.25 + HEADER_BOXSPACING

        Dim bBool As Boolean = True

        For i As Integer = 1 To 8

            HoleSize = HeaderData.Item("txtHoleSize" + i.ToString().Trim())
            HoleSizeFrom = HeaderData.Item("txtHoleSizeFrom" & i.ToString().Trim())
            HoleSizeTo = HeaderData.Item("txtHoleSizeTo" & i.ToString().Trim())

            ' Only numeric sizes are listed; blank or text entries are skipped without stopping
            ' the loop.
            If IsNumeric(HoleSize) Then
                If bBool Then
                    objgraphics.DrawString(Left, y, Left + 5, y + HEADER_BOXSPACING, "Hole Size:", Caption)
                End If
                bBool = False
                objgraphics.DrawString(Left + 2, y, Left + 7.5, y + HEADER_BOXSPACING, HoleSize + SubUnit, Caption)
                TempService1 = "From: " + HoleSizeFrom + label + " to " + HoleSizeTo + label + " MD"
                objgraphics.DrawString(Left + 3 + 0.5, y, Left + 7.5, y + HEADER_BOXSPACING, TempService1, Caption)
                y = y + Dy
            End If
        Next

        bBool = True

        For i As Integer = 1 To 8
            CasingSize = HeaderData.Item("txtCasingSize" + i.ToString().Trim())
            CasingFrom = HeaderData.Item("txtCasingFrom" & i.ToString().Trim())
            CasingTo = HeaderData.Item("txtCasingTo" & i.ToString().Trim())
            If IsNumeric(CasingSize) Then
                If bBool Then
                    objgraphics.DrawString(Left, y, Left + 5, y + HEADER_BOXSPACING, "Casing:", Caption)
                End If
                bBool = False
                objgraphics.DrawString(Left + 2, y, Left + 7.5, y + HEADER_BOXSPACING, CasingSize + SubUnit, Caption)
                TempService1 = "From: " + CasingFrom + label + " to " + CasingTo + label + " MD"
                objgraphics.DrawString(Left + 3 + 0.5, y, Left + 7.5, y + HEADER_BOXSPACING, TempService1, Caption)
                y = y + Dy
            End If
        Next

        ''Draw the Box around the Header block
        If y - box_top > 3 / 10 Then
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If
        Return y


    End Function

    ''' <summary>
    ''' Bottom formation, well status and producing zones block.
    ''' </summary>
    Private Function GPNarrowHeaderBlock9(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim box_top As Double

        'GET DATA FROM THE FORM
        Dim WellStatus As String = "", TempService1 As String
        Dim BottomFormation As String = HeaderData.Item("txtBF")
        Dim BottomAge As String = HeaderData.Item("cmbAge1")
        Dim ZoneFormation1 As String = HeaderData.Item("txtPD1")
        Dim ZoneAge1 As String = HeaderData.Item("cmbAge2")
        Dim ZoneFormation2 As String = HeaderData.Item("txtPD2")
        Dim ZoneAge2 As String = HeaderData.Item("cmbAge3")
        Dim ZoneFormation3 As String = HeaderData.Item("txtPD3")
        Dim ZoneAge3 As String = HeaderData.Item("cmbAge4")
        Dim j As Integer
        WellStatus = HeaderData.Item("cmbWS")

        Dim bBool As Boolean = True

        'Block 9 of ELMERIA Narrow Layout
        box_top = y + HEADER_BOXSPACING
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING

        ' Bottom Formation
        If BottomFormation.Trim <> "" Then
            objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Bottom Formation:", Caption)
            TempService1 = BottomFormation + " (" + BottomAge + ")"
            objgraphics.DrawString(Left + 2, y, Left + 7.5, y + HEADER_BOXSPACING, TempService1, HeaderSize)
        End If

        If WellStatus.Trim <> "" Then
            objgraphics.DrawString(Left + 4.5, y, Left + 7.5, y + HEADER_BOXSPACING, "Well Status:", Caption)
            TempService1 = WellStatus
            objgraphics.DrawString(Left + 4.5 + 1, y, Left + 7.75, y + HEADER_BOXSPACING, TempService1, HeaderSize)
        End If

        ' Bottom formation and well status share one row, which is consumed if either of them was
        ' drawn.
        If WellStatus.Trim <> "" Or BottomFormation.Trim <> "" Then
            y = y + Dy
        End If


        'ProduceZoneFormation1
        If ZoneFormation1.Trim <> "" Then
            If bBool Then
                objgraphics.DrawString(Left, y, (Left + 5 + 2.5), y + HEADER_BOXSPACING, "Producing zones/formations:", Caption)
            End If
            bBool = False
            ' j starts at 0 and counts only the zones actually drawn. With zone 1 empty and zones
            ' 2 and 3 given, they appear as "1)" and "2)", unlike the slot numbering used for
            ' geologists.
            j = j + 1
            TempService1 = j.ToString() + ") " + ZoneFormation1 + " (" + ZoneAge1 + ")"
            objgraphics.DrawString(Left + 3, y, Left + 4.5 + 3, y + HEADER_BOXSPACING, TempService1, HeaderSize)
            y = y + Dy
        End If

        'ProduceZoneFormation2
        If ZoneFormation2.Trim <> "" Then
            If bBool Then
                objgraphics.DrawString(Left, y, (Left + 5 + 2.5), y + HEADER_BOXSPACING, "Producing zones/formations:", Caption)
            End If
            bBool = False
            j = j + 1
            TempService1 = j.ToString() + ") " + ZoneFormation2 + " (" + ZoneAge2 + ")"
            objgraphics.DrawString(Left + 3, y, Left + 4.5 + 3, y + HEADER_BOXSPACING, TempService1, HeaderSize)
            y = y + Dy
        End If

        'ProduceZoneFormation3
        If ZoneFormation3.Trim <> "" Then
            If bBool Then
                objgraphics.DrawString(Left, y, (Left + 5 + 2.5), y + HEADER_BOXSPACING, "Producing zones/formations:", Caption)
            End If
            bBool = False

            j = j + 1
            TempService1 = j.ToString() + ") " + ZoneFormation3 + " (" + ZoneAge3 + ")"
            objgraphics.DrawString(Left + 3, y, Left + 4.5 + 3, y + HEADER_BOXSPACING, TempService1, HeaderSize)
            y = y + Dy
        End If
        ''Draw the Box around the Header block
        If y - box_top > 3 / 10 Then
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If
        Return y
    End Function

    ''' <summary>
    ''' Core summary block. Each core takes four rows: type, formation with interval, cut and
    ''' recovered, and comments.
    ''' </summary>
    Private Function GPNarrowHeaderBlock10(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim box_top As Double

        'GET DATA FROM THE FORM
        Dim CoreCut As String
        Dim CoreRecovered As String
        Dim CoreComments As String
        Dim CoreFormation As String
        Dim CoreTo As String
        Dim CoreFrom As String
        Dim i As Integer
        Dim TempService As String
        Dim CoreType As String


        Dim label As String = HeaderData.Item("hdrUnit")
        If label.ToLower = "meter" Then 'mUnit
            label = " m"
        Else 'ftUnit
            label = " ft"
        End If

        box_top = y + HEADER_BOXSPACING
        Dim bBool As Boolean = True

        'Block 10 of ELMERIA Narrow Layout
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING

        For i = 1 To 20
            CoreType = HeaderData.Item("txtCoreType" & i.ToString().Trim())
            CoreFormation = HeaderData.Item("txtCoreFormation" & i.ToString().Trim())
            CoreFrom = HeaderData.Item("txtCoreFrom" & i.ToString().Trim())
            CoreTo = HeaderData.Item("txtCoreTo" & i.ToString().Trim())
            CoreCut = HeaderData.Item("txtCoreCut" & i.ToString().Trim())
            CoreRecovered = HeaderData.Item("txtCoreRecovered" & i.ToString().Trim())
            CoreComments = HeaderData.Item("txtCoreComments" & i.ToString().Trim())
            ' A core is listed only while its formation is filled in. The first empty formation
            ' ends the loop, so cores after a gap are never shown here.
            If CoreFormation.Trim() <> "" Then
                If bBool Then
                    objgraphics.DrawString(Left + 3 + 0.25, y, Left + 7.5, y + HEADER_BOXSPACING, "Core Summary:", Caption)
                    bBool = False
                    y = y + Dy
                End If
                'Core Type
                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Core Type:", Caption)
                objgraphics.DrawString(Left + 2, y, Left + 7.5, y + HEADER_BOXSPACING, CoreType, HeaderSize)
                y = y + Dy

                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Formation:", Caption)
                TempService = i.ToString() + ") " + CoreFormation + " From " + CoreFrom + label + " To " + CoreTo + label
                objgraphics.DrawString(Left + 2, y, Left + 7.5, y + HEADER_BOXSPACING, TempService, HeaderSize)
                y = y + Dy

                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Cut:", Caption)
                objgraphics.DrawString(Left + 2, y, Left + 7.5, y + HEADER_BOXSPACING, CoreCut + label, HeaderSize)
                objgraphics.DrawString(Left + 3 + 0.5, y, Left + 7.5, y + HEADER_BOXSPACING, "Recovered:", Caption)
                objgraphics.DrawString(Left + 5, y, Left + 7.5, y + HEADER_BOXSPACING, CoreRecovered + label, HeaderSize)
                y = y + Dy

                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, "Comments:", Caption)
                ' The comments box is 0.5 tall, leaving room for a wrapped second line, although y
                ' still advances by only Dy.
                objgraphics.DrawString(Left + 2, y, Left + 7.5, y + 0.5, CoreComments, HeaderSize)
                y = y + Dy

            Else
                Exit For
            End If
        Next

        ''Draw the Box around the Header block
        If y - box_top > 3 / 10 Then
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If

        Return y
    End Function

    ''' <summary>
    ''' Drill stem test block, covering up to ten tests. A test is shown when its trimmed "from"
    ''' depth is numeric, and blank slots in between are skipped.
    ''' </summary>
    Private Function GPNarrowHeaderBlock11(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim box_top As Double

        'GET DATA FROM THE FORM
        Dim DSTCompany As String
        Dim DSTType As String
        Dim DSTFormation As String
        Dim DSTFrom As String
        Dim DSTTo As String
        Dim FlowGPH As String
        Dim Recovery As String

        Dim label As String = HeaderData.Item("hdrUnit")
        If label.ToLower = "meter" Then 'mUnit
            label = " m"
        Else 'ftUnit
            label = " ft"
        End If

        Dim TempService As String
        box_top = y + HEADER_BOXSPACING
        Dim bBool As Boolean = True

        'Block 11 of ELMERIA Narrow Layout
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING
        'DST Summary:

        For i As Integer = 1 To 10
            DSTFrom = HeaderData.Item("txtDSTFrom" & i.ToString().Trim())
            DSTTo = HeaderData.Item("txtDSTTo" & i.ToString().Trim())
            DSTCompany = HeaderData.Item("txtDSTCompany" & i.ToString().Trim())
            DSTType = HeaderData.Item("txtDSTType" & i.ToString().Trim())
            DSTFormation = HeaderData.Item("txtDSTFormation" & i.ToString().Trim())
            FlowGPH = HeaderData.Item("txtDSTFlow" & i.ToString().Trim())
            Recovery = HeaderData.Item("txtDSTRecovery" & i.ToString().Trim())

            If IsNumeric(DSTFrom.Trim()) Then
                If bBool Then
                    objgraphics.DrawString(Left + 1 + 1.5, y, Left + 7.5, y + HEADER_BOXSPACING, "Drill Stem Test Summary", Caption)
                    bBool = False
                    y = y + Dy
                End If

                TempService = "Company:"

                objgraphics.DrawString(Left, y, Left + 5 + 2.5, y + HEADER_BOXSPACING, TempService, Caption)
                TempService = DSTCompany
                objgraphics.DrawString(Left + 2, y, Left + 5 + 2.5, y + HEADER_BOXSPACING, TempService, HeaderSize)
                y = y + Dy
                TempService = "Type:"
                objgraphics.DrawString(Left, y, Left + 5 + 2.5, y + HEADER_BOXSPACING, TempService, Caption)
                TempService = DSTType
                objgraphics.DrawString(Left + 2, y, Left + 5 + 2.5, y + HEADER_BOXSPACING, TempService, HeaderSize)
                y = y + Dy

                TempService = "Formation:"
                objgraphics.DrawString(Left, y, Left + 5 + 2.5, y + HEADER_BOXSPACING, TempService, Caption)
                TempService = DSTFormation & "  From:" & DSTFrom & label + " To: " & DSTTo & label

                objgraphics.DrawString(Left + 2, y, Left + 5 + 2.5, y + HEADER_BOXSPACING, TempService, HeaderSize)
                y = y + Dy

                TempService = "Flow:"
                ' The flow and recovery rows each advance 0.5 instead of Dy, giving their longer
                ' texts room for a second line.
                objgraphics.DrawString(Left, y, Left + 5 + 2.5, y + 0.5, TempService, Caption)
                TempService = FlowGPH
                objgraphics.DrawString(Left + 2, y, Left + 5 + 2.5, y + HEADER_BOXSPACING, TempService, HeaderSize)
                y = y + 0.5

                TempService = "Recovery:"
                objgraphics.DrawString(Left, y, Left + 5 + 2.5, y + HEADER_BOXSPACING, TempService, Caption)
                TempService = Recovery
                objgraphics.DrawString(Left + 2, y, Left + 5 + 2.5, y + 0.5, TempService, HeaderSize)
                y = y + 0.5
            End If
        Next
        ''Draw the Box around the Header block
        If y - box_top > 3 / 10 Then
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If
        Return y
    End Function

    ''' <summary>
    ''' Wireline log block, covering up to twenty runs. A run is shown when its log suite is filled
    ''' in; the other fields may be empty, and blank slots do not stop the loop.
    ''' </summary>
    Private Function GPNarrowHeaderBlock12(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim box_top As Double

        'GET DATA FROM THE FORM
        Dim RunFrom As String
        Dim RunTo As String
        Dim RunCompany As String
        Dim RunLogSuite As String
        Dim RunComment As String
        Dim i As Integer
        Dim TempString As String

        Dim label As String = HeaderData.Item("hdrUnit")
        If label.ToLower = "meter" Then 'mUnit
            label = " m"
        Else 'ftUnit
            label = " ft"
        End If


        box_top = y + HEADER_BOXSPACING
        Dim bBool As Boolean = True

        'Block 12 of ELMERIA Narrow Layout
        y = y + HEADER_BOXSPACING + HEADER_BOXSPACING

        For i = 1 To 20
            RunCompany = HeaderData.Item("txtRunCompany" & i.ToString().Trim())
            RunFrom = HeaderData.Item("txtRunFrom" & i.ToString().Trim())
            RunTo = HeaderData.Item("txtRunTo" & i.ToString().Trim())
            RunLogSuite = HeaderData.Item("txtRunLogSuite" & i.ToString().Trim())
            RunComment = HeaderData.Item("txtRunComment" & i.ToString().Trim())
            If RunLogSuite.Trim <> "" Then
                If bBool Then
                    objgraphics.DrawString(Left + 3, y, Left + 7.5, y + HEADER_BOXSPACING, "Wireline Log Summary", Caption)
                    bBool = False
                    y = y + Dy
                End If

                TempString = "Company:"

                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, TempString, Caption)
                TempString = RunCompany
                objgraphics.DrawString(Left + 2, y, Left + 7.5, y + HEADER_BOXSPACING, TempString, HeaderSize)
                y = y + Dy

                TempString = "Interval:"
                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, TempString, Caption)
                TempString = "From: " & RunFrom & label & " To: " & RunTo & label
                objgraphics.DrawString(Left + 2, y, Left + 7.5, y + HEADER_BOXSPACING, TempString, HeaderSize)
                y = y + Dy

                TempString = "Log Suite:"
                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, TempString, Caption)
                TempString = RunLogSuite
                objgraphics.DrawString(Left + 2, y, Left + 7.5, y + HEADER_BOXSPACING, TempString, HeaderSize)
                y = y + Dy

                TempString = "Remarks:"
                objgraphics.DrawString(Left, y, Left + 7.5, y + HEADER_BOXSPACING, TempString, Caption)
                TempString = RunComment
                objgraphics.DrawString(Left + 2, y, Left + 7.5, y + HEADER_BOXSPACING, TempString, HeaderSize)
                y = y + Dy

            End If
        Next

        ''Draw the Box around the Header block
        If y - box_top > 3 / 10 Then
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If
        Return y

    End Function

    ''' <summary>
    ''' Lithology legend: 43 symbols in three columns, with each symbol drawn by DefLithoNET and its
    ''' returned name printed beside it.
    ''' </summary>
    Private Function GPNarrowHeaderBlock13(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double

        Dim legendNumber As String, k As Integer
        Dim hatch_color As Boolean

        Dim box_top As Double = y + HEADER_BOXSPACING
        hatch_color = True
        ' This block starts its heading a full Dy plus a gap below the incoming y, leaving more
        ' space above the title than the data blocks do.
        y = y + Dy + HEADER_BOXSPACING
        objgraphics.DrawString(Left + 2.75, y, Left + 7.5, y + HEADER_BOXSPACING, "LITHOLOGY SYMBOLS", HeaderSize)
        y = y + Dy

        Do
            'legend number and legend name
            legendNumber = (k + 1).ToString().Trim()
            ' Columns sit at 0.625, 2.925 and 5.225 inches for k mod 3 equal to 0, 1 and 2.
            Dim legend_x As Double = (k Mod 3) * 2.3 + 0.625
            ' The legend number is passed for two arguments. The returned text becomes the label,
            ' placed 1 inch right of the symbol; a blank result draws no label.
            Dim legend_name As String = DefLithoNET(objgraphics, legendNumber, legendNumber, y, 0.16404, legend_x, objgraphics.RenderInColor)

            If legend_name.Trim() <> "" Then
                objgraphics.DrawString(legend_x + 1, y, legend_x + 2.5, y + HEADER_BOXSPACING, legend_name, Legend)
            End If

            k = k + 1
            ' y advances after every third symbol, so 43 symbols take 14 full rows plus one
            ' partial row.
            If k Mod 3 = 0 Then
                y = y + Dy
            End If

            ' k is 43 after legend 43 is drawn, so the loop ends there; this covers legends 1 to
            ' 43.
            If (k + 1) = 44 Then
                Exit Do
            End If
        Loop 'next k

        y = y + Dy

        If y - box_top > 3 / 10 Then
            ' Set again so the outline uses HEADER_BOX_WIDTH whatever line width the symbol
            ' drawing left on the canvas.
            objgraphics.LineWidth = HEADER_BOX_WIDTH
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If

        Return y
    End Function

    ''' <summary>
    ''' Accessory legend in three numbered ranges, 1–36, 51–67 and 101–127, four symbols per row.
    ''' Each range after the first has its own heading.
    ''' </summary>
    Private Function GPNarrowHeaderBlock14(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim legendNumber As String
        Dim new_legend As Integer = 0
        Dim accessory_name As String
        Dim start_acc_x As Double
        Dim box_top As Double = y + HEADER_BOXSPACING
        Dim hatch_color As Boolean = True

        Dim loop_step As Integer
        Dim acc_spacing As Double = 0.2
        y = y + Dy + HEADER_BOXSPACING
        objgraphics.DrawString(Left + 2.75, y, Left + 7.5, y + HEADER_BOXSPACING, "ACCESSORY SYMBOLS", HeaderSize)
        y = y + Dy

        ' Stops once legend 127 has been drawn. The number is incremented before drawing, so the
        ' first legend is 1.
        While new_legend < 127
            ' A new row starts whenever the column counter wraps to 0, including right after each
            ' section heading resets it. The rows are only 0.2 apart.
            If loop_step Mod 4 = 0 Then
                y = y + acc_spacing
            End If


            ' Columns sit at 0.625, 2.375, 4.125 and 5.875 inches for loop_step mod 4 equal to 0
            ' to 3.
            start_acc_x = (loop_step Mod 4) * (1.5 + 0.25) + 0.625
            new_legend = new_legend + 1
            loop_step = loop_step + 1

            legendNumber = new_legend.ToString().Trim()

            accessory_name = DefAccsNET(objgraphics, legendNumber, "0", "0", "0", "0", "0", start_acc_x, y - 0.03, HEADER_BOXSPACING, objgraphics.RenderInColor)

            ' The printed label comes from ReturnAccessoryText, which replaces the value
            ' DefAccsNET returned; the symbol itself is still drawn by DefAccsNET.
            accessory_name = ReturnAccessoryText(new_legend)

            ' writing Accessory name
            objgraphics.DrawString(start_acc_x + 0.325, y - 0.2, start_acc_x + 1 + 1.5, y + HEADER_BOXSPACING, accessory_name, Legend)

            ' After legend 36 the counter jumps to 50, so the next symbol is 51; after 67 it jumps
            ' to 100, so the next is 101. The column is reset each time so that every section
            ' begins at the left.
            Select Case new_legend
                Case 36
                    y = y + Dy
                    objgraphics.DrawString(Left + 2.5, y, Left + 7.5, y + HEADER_BOXSPACING, "STRINGERS AND TEXTURES", HeaderSize)

                    loop_step = 0
                    new_legend = 50
                    y = y + Dy
                Case 67
                    y = y + Dy
                    objgraphics.DrawString(Left + 2.9, y, Left + 7.5, y + HEADER_BOXSPACING, "FOSSIL SYMBOLS", HeaderSize)
                    loop_step = 0
                    new_legend = 100
                    y = y + Dy
            End Select

        End While

        y = y + Dy
        ''Draw the Box around the Header block
        If y - box_top > 3 / 10 Then
            objgraphics.LineWidth = HEADER_BOX_WIDTH

            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If

        Return y
    End Function

    ''' <summary>
    ''' Fixed legend of abbreviations (porosity, grain size, sorting, oil stain, texture, rock
    ''' index) and of the other log symbols. It ignores HeaderData.
    ''' </summary>
    Private Function GPNarrowHeaderBlock15(ByVal objgraphics As IGraphicsObject, ByVal HeaderData As IControlLookUp, ByVal y As Double) As Double
        Dim box_top As Double

        box_top = y + HEADER_BOXSPACING

        y = y + Dy + HEADER_BOXSPACING
        objgraphics.DrawString(0.5, y, 1.5, y + HEADER_BOXSPACING, "POROSITY", 12)
        objgraphics.DrawString(2.5, y, 3.5, y + HEADER_BOXSPACING, "GRAINSIZE", 12)
        objgraphics.DrawString(0.5 + 3.625, y, 5.1, y + HEADER_BOXSPACING, "SORTING", 12)
        objgraphics.DrawString(0.75 + 5, y, 1.75 + 6, y + HEADER_BOXSPACING, "OTHER SYMBOLS", 12)
        ' z keeps the y of the first heading row; the "other symbols" column on the right is
        ' positioned from z, so it runs independently of the y advances for the left-hand columns.
        Dim z As Double = y
        y = y + HEADER_BOXSPACING
        ' Entries in a column are spaced 0.125 apart; HEADER_BOXSPACING stands in for the 0.25
        ' offset of the third entry.
        objgraphics.DrawString(0.375, y, 1.5, y + HEADER_BOXSPACING, "ig - intergranular", Small)
        objgraphics.DrawString(0.375, y + 0.125, 1.5, y + 0.125 + HEADER_BOXSPACING, "x - intercrystalline", Small)
        objgraphics.DrawString(0.375, y + HEADER_BOXSPACING, 1.5, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "v - vuggy", Small)
        objgraphics.DrawString(0.375, y + 0.375, 1.5, y + 0.375 + HEADER_BOXSPACING, "o - organic", Small)
        objgraphics.DrawString(0.375, y + 0.5, 1.5, y + 0.5 + HEADER_BOXSPACING, "fn- fenestral", Small)

        objgraphics.DrawString(0.375 + 0.9, y, 1.5 + 0.375, y + HEADER_BOXSPACING, "p - pinpoint", Small)
        objgraphics.DrawString(0.375 + 0.9, y + 0.125, 1.5 + 0.375, y + 0.125 + HEADER_BOXSPACING, "f - fracture", Small)
        objgraphics.DrawString(0.375 + 0.9, y + HEADER_BOXSPACING, 1.5 + 0.375, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "m - moldic", Small)
        objgraphics.DrawString(0.375 + 0.9, y + 0.375, 1.5 + 0.375, y + 0.375 + HEADER_BOXSPACING, "e - earthy", Small)
        objgraphics.DrawString(0.375 + 0.9, y + 0.5, 1.5 + 1.375, y + 0.5 + HEADER_BOXSPACING, "io- interoolitic", Small)

        objgraphics.DrawString(0.375 + 1.875, y, 1.5 + 2.25, y + HEADER_BOXSPACING, "slt - silt", Small)
        objgraphics.DrawString(0.375 + 1.875, y + 0.125, 1.5 + 2.25, y + 0.125 + HEADER_BOXSPACING, "vf - very fine", Small)
        objgraphics.DrawString(0.375 + 1.875, y + HEADER_BOXSPACING, 1.5 + 2.25, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "f - fine", Small)
        objgraphics.DrawString(0.375 + 1.875, y + 0.375, 1.5 + 2.25, y + 0.375 + HEADER_BOXSPACING, "m - medium", Small)

        objgraphics.DrawString(0.375 + 2.875, y, 2 + 2, y + HEADER_BOXSPACING, "c - coarse", Small)
        objgraphics.DrawString(0.375 + 2.875, y + 0.125, 2 + 2, y + 0.125 + HEADER_BOXSPACING, "vc - very coarse", Small)

        objgraphics.DrawString(0.375 + 3.875, y, 2 + 3, y + HEADER_BOXSPACING, "p - poorly", Small)
        objgraphics.DrawString(0.375 + 3.875, y + 0.125, 2 + 3, y + 0.125 + HEADER_BOXSPACING, "m - moderately", Small)
        objgraphics.DrawString(0.375 + 3.875, y + HEADER_BOXSPACING, 2 + 3, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "w - well", Small)

        ' Skips the five-entry height of the columns above, which is 0.5 plus a margin, before the
        ' second set of headings.
        y = y + 0.75
        objgraphics.DrawString(0.5, y, 1.5, y + HEADER_BOXSPACING, "OILSTAIN", 12)
        objgraphics.DrawString(2.5, y, 3.5, y + HEADER_BOXSPACING, "TEXTURE", 12)
        objgraphics.DrawString(0.25 + 3.875, y, 6, y + HEADER_BOXSPACING, "ROCK INDEX", 12)
        y = y + HEADER_BOXSPACING

        ' The four oil-stain symbols step down by 0.15 (0.025 * 6, 0.05 * 6 and so on), sitting at
        ' y + 0.01, 0.16, 0.31 and 0.46, each beside its text.
        DefOSNet(objgraphics, 2 / 25, 0.425, y + 0.01, 0.08, "1")
        objgraphics.DrawString(0.425 + 0.1, y - 0.05, 2.5, y + HEADER_BOXSPACING, "- dead", Small)

        DefOSNet(objgraphics, 2 / 25, 0.425, y + 0.025 * 6 + 0.01, 0.08, "2")
        objgraphics.DrawString(0.425 + 0.1, y + 0.1, 0.425 + 3.075, y + 0.35, "- questionable (no fluorescence in solvent)", Small)

        DefOSNet(objgraphics, 2 / 25, 0.425, y + 0.05 * 6 + 0.01, 0.08, "3")
        objgraphics.DrawString(0.425 + 0.1, y + HEADER_BOXSPACING, 0.425 + 2.075, y + 0.45, "- spotty (fluorescense in solvent)", Small)

        DefOSNet(objgraphics, 2 / 25, 0.425, y + 0.075 * 6 + 0.01, 0.08, "4")
        objgraphics.DrawString(0.425 + 0.1, y + 0.4, 0.425 + 2.075, y + 0.55, "- live", Small)

        objgraphics.DrawString(0.45 + 2.15, y - 0.05, 0.225 + 3.875, y + HEADER_BOXSPACING, "C - chalky", Small)
        objgraphics.DrawString(0.45 + 2.15, y + 0.1, 0.225 + 3.875, y + 0.125 + HEADER_BOXSPACING, "cx - cryptocrystalline", Small)
        objgraphics.DrawString(0.45 + 2.15, y + HEADER_BOXSPACING, 0.225 + 3.875, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "e - earthy", Small)
        objgraphics.DrawString(0.45 + 2.15, y + 0.4, 0.225 + 3.875, y + 0.375 + HEADER_BOXSPACING, "L - lithographic", Small)

        objgraphics.DrawString(3.875, y - 0.05, 1.5 + 3.875, y + HEADER_BOXSPACING, "IA > 100md", Small)
        objgraphics.DrawString(3.875, y + 0.1, 1.5 + 3.875, y + 0.125 + HEADER_BOXSPACING, "IB 10md - 100md", Small)
        objgraphics.DrawString(3.875, y + HEADER_BOXSPACING, 1.375 + 4, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "IC 1md - 10md", Small)

        objgraphics.DrawString(4.875, y - 0.05, 1.5 + 4.875, y + HEADER_BOXSPACING, "ID 0.5md - 1md", Small)
        objgraphics.DrawString(4.875, y + 0.1, 1.5 + 4.875, y + 0.125 + HEADER_BOXSPACING, "II 0.07md - 0.5md", Small)
        objgraphics.DrawString(4.875, y + HEADER_BOXSPACING, 1.5 + 4.875, y + HEADER_BOXSPACING + HEADER_BOXSPACING, "III < 0.07md", Small)

        ' The code strings are passed to DefLSNet and DefRSNet as they stand; the symbols go in
        ' the right-hand column, and their texts are offset from z.
        DefLSNet(objgraphics, 5.3 + 0.3, z + 0.4, 0.15, 0.15, 0, "NF")
        objgraphics.DrawString(5.6 + 0.4, z + HEADER_BOXSPACING, 5.6 + 0.625 + 2 + 0.175, z + 0.5, "Normal Fault", Small)

        DefLSNet(objgraphics, 5.3 + 0.3, z + 0.6, 0.15, 0.15, 0, "RF")
        objgraphics.DrawString(5.6 + 0.4, z + 0.45, 5.6 + 0.625 + 2 + 0.175, z + 0.9, "Reverse Fault", Small)

        DefLSNet(objgraphics, 5.3 + 0.3, z + 0.65, 0.15, 0.15, 0.15, "CO1111122223")
        objgraphics.DrawString(5.6 + 0.4, z + 0.65, 5.6 + 0.625 + 2 + 0.175, z + 0.65 + 0.45, "Cores", Small)

        DefLSNet(objgraphics, 5.3 + 0.3, z + 1, 0.15, 0.15, 0, "SI")
        objgraphics.DrawString(5.6 + 0.4, z + 0.85, 5.6 + 0.625 + 2 + 0.175, z + 0.85 + 0.45, "Sidewall Core", Small)

        DefRSNet(objgraphics, 6.625 + 0.375, z + 0.4, 0.15, 0.15, 0, "C")
        objgraphics.DrawString(6.85 + 0.3, z + HEADER_BOXSPACING, 6.85 + 3.05, z + 0.5, "Casing", Small)

        DefRSNet(objgraphics, 6.25 + 0.6, z + 0.6, 0.15, 0.15, 0.15, "D122222223")
        objgraphics.DrawString(6.85 + 0.3, z + 0.45, 6.85 + 3.05, z + 0.9, "DST", Small)

        DefLSNet(objgraphics, 6.25 + 0.6, z + 0.8, 0.15, 0.15, 0.15, "SL1111111111")
        objgraphics.DrawString(6.85 + 0.3, z + 0.65, 6.85 + 3.05, z + 0.65 + 0.45, "Slide", Small)

        DefRSNet(objgraphics, 6.375 + 0.575, z + 1, 0.15, 0.15, 0, "W")
        objgraphics.DrawString(6.85 + 0.3, z + 0.85, 6.85 + 3.05, z + 0.85 + 0.45, "RTF", Small)


        DefRSNet(objgraphics, 6.25 + 0.6, (z + 1.2), 0.15, 0.15, 0.0, "P")
        objgraphics.DrawString(6.85 + 0.3, z + 1.05, 6.85 + 3.05, z + 1.05 + 0.65, "Perforated", Small)

        ' The lowest "other symbols" entry sits at z + 1.3, still above the final y of about z +
        ' 2.16, so it stays inside the box.
        objgraphics.DrawString(6.15, z + 1.3, 6.85 + 3.05, z + 1.3 + 0.8, "P - MDT Pressure Point", Small)
        ' Room for the four oil-stain rows, then a row gap before the box closes.
        y = y + 0.5

        y = y + Dy

        'The end of header: a box around the header
        If y - box_top > 3 / 10 Then
            objgraphics.LineWidth = HEADER_BOX_WIDTH
            objgraphics.Rectangle(0, box_top, 7.98, y, False)
        Else
            ' Revert
            y = box_top - HEADER_BOXSPACING
        End If
        Return y
    End Function

    ''' <summary>
    ''' Draws a compact header for a single core, anchored at the bottom of the canvas. HeaderData
    ''' must hold CoreNumber, and the core fields are read from the keys suffixed with that number.
    ''' </summary>
    Public Sub RenderGPNarrowCoreHeader(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal HeaderData As IControlLookUp, ByVal Canvas As IGraphicsObject)
        Dim CoreType As String = ""
        Dim CoreFormation As String = ""
        Dim CoreFrom As String = ""
        Dim CoreTo As String = ""
        Dim CoreCut As String = ""
        Dim CoreRecovered As String = ""
        Dim CoreComments As String = ""

        Dim rndrScale As Double = HeaderData.Item("Rndr_Scale")
        Dim rndrTrans_X As Double = HeaderData.Item("Rndr_Trans_X")
        Dim rndrTrans_Y As Double = HeaderData.Item("Rndr_Trans_Y")

        ' CoreNumber is converted to Integer here and then picks the core slot, so for example 2
        ' reads txtCoreFormation2.
        Dim CoreNum As Integer = HeaderData.Item("CoreNumber")
        Dim canvasHeight As Double = Canvas.Height
        Dim otherText As String = ""
        Dim WellName As String
        Dim Location As String
        Dim GL As String
        Dim KB As String

        WellName = HeaderData.Item("txtWellName")
        Location = WellLocation(HeaderData)
        GL = HeaderData.Item("txtGL")
        KB = HeaderData.Item("txtKB")

        Dim tOText As Double = 0.0
        Dim unit As String = HeaderData.Item("hdrUnit")
        If unit.ToLower = "meter" Then
            unit = " m"
        Else
            unit = " ft"
        End If

        CoreType = HeaderData.Item("txtCoreType" & CoreNum.ToString().Trim())
        CoreFormation = HeaderData.Item("txtCoreFormation" & CoreNum.ToString().Trim())
        CoreFrom = HeaderData.Item("txtCoreFrom" & CoreNum.ToString().Trim())
        CoreTo = HeaderData.Item("txtCoreTo" & CoreNum.ToString().Trim())
        CoreCut = HeaderData.Item("txtCoreCut" & CoreNum.ToString().Trim())
        CoreRecovered = HeaderData.Item("txtCoreRecovered" & CoreNum.ToString().Trim())
        CoreComments = HeaderData.Item("txtCoreComments" & CoreNum.ToString().Trim())

        Canvas.RenderInColor = True

        ' As in the main header, a scale below 10 draws nothing; Hdr_Done is then not written.
        If rndrScale < 10 Then

        Else
            Canvas.Scale = rndrScale
            Canvas.DrawingUnits = Drawing.GraphicsUnit.Inch

            ' Unlike RenderGPNarrowHeader, the X offset from HeaderData is used as given.
            Canvas.Translate(rndrTrans_X, rndrTrans_Y)

            ' Resets the shared module field although this method positions its text with tOText.
            y = 0.0
            Canvas.PenColor = Drawing.Color.Black
            Canvas.BrushColor = Drawing.Color.Black
            Canvas.LineStyle = Drawing2D.DashStyle.Solid
            Canvas.LineWidth = HEADER_BOX_WIDTH

            'GET DATA FROM THE FORM
            tOText = canvasHeight - HEADER_BOXSPACING - HEADER_LINESPACING


            ' The core line is the lowest text line. With a canvas 11 high it starts at 11 - 0.25
            ' - 0.4063 = 10.3437.
            otherText = "CORE#" & CoreNum.ToString().Trim() & "   -   Formation: " & CoreFormation.Trim() & "  Cut: " & CoreCut.Trim() + unit + "  Recovered: " & CoreRecovered.Trim() + unit
            Canvas.DrawString(HEADER_BOXSPACING, tOText, 8, tOText + 0.5, otherText, 18)

            ' Each present value moves up one line spacing before drawing, so the lines read top
            ' to bottom as Wellname, Location, K.B., G.L. and then the core line; empty values
            ' leave no gap.
            If GL.Trim <> "" Then
                tOText = tOText - HEADER_LINESPACING
                Canvas.DrawString(HEADER_BOXSPACING, tOText, 2, tOText + 0.5, "G.L.:", 18)
                Canvas.DrawString(2, tOText, 8, tOText + 0.5, GL + unit, 18)

            End If

            If KB.Trim <> "" Then
                tOText = tOText - HEADER_LINESPACING
                Canvas.DrawString(HEADER_BOXSPACING, tOText, 2, tOText + 0.5, "K.B.:", 18)
                Canvas.DrawString(2, tOText, 8, tOText + 0.5, KB + unit, 18)
            End If

            If Location.Trim <> "" Then
                tOText = tOText - HEADER_LINESPACING
                Canvas.DrawString(HEADER_BOXSPACING, tOText, 2, tOText + 0.5, "Location:", 18)
                Canvas.DrawString(2, tOText, 8, tOText + 0.5, Location, 18)
            End If

            If WellName.Trim <> "" Then
                tOText = tOText - HEADER_LINESPACING
                Canvas.DrawString(HEADER_BOXSPACING, tOText, 2, tOText + 0.5, "Wellname:", 18)
                Canvas.DrawString(2, tOText, 8, tOText + 0.5, WellName, 18)
            End If

            ' The box runs from 0.1 above the topmost line drawn down to a quarter inch above the
            ' canvas bottom. With all four values present on an 11-high canvas, its top is 10.3437
            ' - 4 * 0.4063 - 0.1 = 8.6185.
            Canvas.Rectangle(0, tOText - 0.1, 7.98, canvasHeight - HEADER_BOXSPACING, False)

            ' The core header always fits on one page, so it reports the header as done.
            HeaderData.Add("Hdr_Done", "0")
        End If
    End Sub


#End Region

End Module
