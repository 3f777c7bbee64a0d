''' <summary>
''' Turns positions on a log track into text or stored values and draws lithology symbols.
''' GetLithologyStatus maps an x coordinate to one of eight column bands bounded by
''' TrackToMonitor.GridColumn(1..9) and returns the text for that band. The FindLithoItemToEdit
''' overloads, chosen by the record type passed in, pick the field under the cursor and either store
''' the value currently chosen in SelectedItems or blank it when "Menu_Delete" is set. Several of
''' them delegate to UpdatePercentPorosity, UpdateGrainSize, UpdateAccessories or UpdateLithology.
''' DefLithoNET draws an upper and a lower lithology symbol in inch units and returns a name. The
''' module keeps no state of its own; everything flows through the parameters.
''' </summary>
Module ModLithologies
    ''' <summary>
    ''' Returns the text for the column band that contains x, or "" when x lies outside every band.
    ''' Bands are read left to right from GridColumn(1) through GridColumn(9), so the track object
    ''' must expose at least those nine boundaries in rising order.
    ''' </summary>
    Public Function GetLithologyStatus(ByVal x As Double, ByVal SelectedItems As clsAllSelectedItems, ByVal TrackToMonitor As clsTrackItem) As String
        Dim PorLimit(4) As String
        Dim LiteralPorLimit As String = "24%"
        Dim StepPorLimit As Double = 6
        Dim imod As Double
        Dim textitem As String
        Dim LithologyTextImage(5) As String
        Dim LithologyTypeSelected As String


        ' The array literals replace the sized declarations above. Porosity labels run from lowest
        ' to highest because the porosity band is indexed from its right edge (see below).
        PorLimit = {"6%", "12%", "18%", "24%", ">24%"}
        LithologyTextImage = {"Silty", "Very Fine", "Fine", "Medium", "Coarse", "Very Coarse"}

        ' VB tests the Case ranges in order and takes the first match. A value exactly on a shared
        ' boundary, such as GridColumn(3), therefore lands in the earlier band. A range whose
        ' bounds are reversed never matches.
        Select Case x
            ' The leftmost band echoes the "OS" value currently selected rather than anything
            ' computed from x.
            Case TrackToMonitor.GridColumn(1) To TrackToMonitor.GridColumn(2)
                Return SelectedItems.Item("OS")

            Case TrackToMonitor.GridColumn(2) To TrackToMonitor.GridColumn(3)
                Return SelectedItems.Item("POR")

            Case TrackToMonitor.GridColumn(3) To TrackToMonitor.GridColumn(4)
                ' The porosity band is split into five equal steps measured leftward from
                ' GridColumn(4). Example: columns 100 and 150 give a step of 10. For x = 125, imod
                ' = (150 - 125) / 10 = 2.5, Fix gives 2, and the result is "18%".
                StepPorLimit = (TrackToMonitor.GridColumn(4) - TrackToMonitor.GridColumn(3)) / 5
                imod = (TrackToMonitor.GridColumn(4) - x) / StepPorLimit
                ' Because x = GridColumn(3) is already taken by the previous Case, x here lies in
                ' (GridColumn(3), GridColumn(4)]. That keeps imod in [0, 5) and the index in 0..4.
                ' Points near the right edge read "6%"; points near the left edge read ">24%".
                Return PorLimit(Fix(imod))

            Case TrackToMonitor.GridColumn(4) To TrackToMonitor.GridColumn(5)
                ' When the active lithology type is plain "Lithology", the selected lithology
                ' itself is shown.
                If SelectedItems.Item("LithologyType") = "Lithology" Then
                    Return SelectedItems.Item("Lithology")
                Else
                    LithologyTypeSelected = SelectedItems.Item("LithologyType")
                    ' For any other type, the LithologyType value is used as a key into
                    ' SelectedItems. With type "Fossil", for example, the text comes from
                    ' SelectedItems.Item("Fossil").
                    textitem = SelectedItems.Item(LithologyTypeSelected)
                    Return textitem
                End If

            Case TrackToMonitor.GridColumn(5) To TrackToMonitor.GridColumn(6)
                ' The grain-size band is split into six equal steps counted rightward from
                ' GridColumn(5). Example: columns 200 and 260 give a step of 10. For x = 233, imod
                ' = 3.3, Fix gives 3, and the result is "Medium".
                StepPorLimit = (TrackToMonitor.GridColumn(6) - TrackToMonitor.GridColumn(5)) / 6
                imod = (x - TrackToMonitor.GridColumn(5)) / StepPorLimit
                ' x can equal GridColumn(6), which makes imod exactly 6. Math.Min clamps that to
                ' index 5, "Very Coarse", so the right edge stays within the six labels.
                Return LithologyTextImage(Math.Min(Fix(imod), 5))

            ' The last three bands return the selected roundness, sorting and "Sneider" values
            ' unchanged, whatever x is within the band.
            Case TrackToMonitor.GridColumn(6) To TrackToMonitor.GridColumn(7)
                Return SelectedItems.Item("Round")

            Case TrackToMonitor.GridColumn(7) To TrackToMonitor.GridColumn(8)
                Return SelectedItems.Item("Sort")

            Case TrackToMonitor.GridColumn(8) To TrackToMonitor.GridColumn(9)
                Return SelectedItems.Item("Sneider")

        End Select

        ' This point is reached when x is left of GridColumn(1), right of GridColumn(9), or inside
        ' a band whose bounds are reversed.
        Return ""

    End Function

    ''' <summary>
    ''' Overload for porosity records. It reads the track's "Left", "Width" and StepSize and passes
    ''' them, together with the depth and cursor x, to UpdatePercentPorosity, which does all the
    ''' editing.
    ''' </summary>
    Public Sub FindLithoItemToEdit(ByVal x As Double, ByVal Depth As Double, ByVal LithoToEdit As clsPercentPorosityData, ByVal SelectedItems As clsAllSelectedItems, ByVal TrackToEdit As clsTrackItem)
        Dim imod As Double
        Dim TrackWidth As Double = TrackToEdit.Item("Width")
        Dim TextItemSelected As String = ""
        Dim TextItem As String = ""
        Dim TrackLeft As Double
        Dim TrackStepSize As Double

        TrackLeft = TrackToEdit.Item("Left")
        TrackStepSize = TrackToEdit.StepSize

        ' The argument order here (record, depth, x, left, width, step size, selections) matches
        ' the grain-size overload's call to UpdateGrainSize.
        UpdatePercentPorosity(LithoToEdit, Depth, x, TrackLeft, TrackWidth, TrackStepSize, SelectedItems)

    End Sub

    ''' <summary>
    ''' Overload for grain-size records. It collects the same track geometry as the porosity
    ''' overload and delegates the edit to UpdateGrainSize.
    ''' </summary>
    Public Sub FindLithoItemToEdit(ByVal x As Double, ByVal Depth As Double, ByVal LithoToEdit As clsGrainSizeData, ByVal SelectedItems As clsAllSelectedItems, ByVal TrackToEdit As clsTrackItem)
        Dim imod As Double
        Dim TrackWidth As Double = TrackToEdit.Item("Width")
        Dim TextItemSelected As String = ""
        Dim TextItem As String = ""
        Dim TrackLeft As Double
        Dim TrackStepSize As Double

        TrackLeft = TrackToEdit.Item("Left")
        TrackStepSize = TrackToEdit.StepSize

        UpdateGrainSize(LithoToEdit, Depth, x, TrackLeft, TrackWidth, TrackStepSize, SelectedItems)
    End Sub

    ''' <summary>
    ''' Overload for roundness/sorting/"Sneider" records. The track is divided into three equal
    ''' vertical strips, and the strip under x decides which of the three fields is written or
    ''' blanked. Depth is not consulted.
    ''' </summary>
    Public Sub FindLithoItemToEdit(ByVal x As Double, ByVal Depth As Double, ByVal LithoToEdit As clsRNDSRTSNDRData, ByVal SelectedItems As clsAllSelectedItems, ByVal TrackToEdit As clsTrackItem)
        Dim imod As Double
        Dim TrackWidth As Double = TrackToEdit.Item("Width")
        Dim TextItemSelected As String = ""
        Dim TextItem As String = ""
        Dim TrackLeft As Double

        Dim DeleteItem As Boolean
        TrackLeft = TrackToEdit.Item("Left")
        ' The delete flag is read once so every branch below either copies the selected value or
        ' writes "". Blanking removes the value while keeping the key.
        If SelectedItems.Item("Menu_Delete") Then DeleteItem = True Else DeleteItem = False

        ' Example: Left 2.0 and Width 0.9 put the strip boundaries at 2.3, 2.6 and 2.9. x = 2.45
        ' edits "Sort", and x = 2.3 goes to "Round" because the first matching Case wins. x
        ' outside 2.0–2.9 changes nothing.
        Select Case x
            Case TrackLeft To TrackLeft + 1 / 3 * TrackWidth
                If DeleteItem Then
                    LithoToEdit.Item("Round") = ""
                Else
                    LithoToEdit.Item("Round") = SelectedItems.Item("Round")
                End If

            Case TrackLeft + 1 / 3 * TrackWidth To TrackLeft + 2 / 3 * TrackWidth
                If DeleteItem Then
                    LithoToEdit.Item("Sort") = ""
                Else
                    LithoToEdit.Item("Sort") = SelectedItems.Item("Sort")
                End If

            Case TrackLeft + 2 / 3 * TrackWidth To TrackLeft + TrackWidth
                If DeleteItem Then
                    LithoToEdit.Item("Sneider") = ""
                Else
                    LithoToEdit.Item("Sneider") = SelectedItems.Item("Sneider")
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Overload for the main lithology record. LithoField names the target column set, and TVDLine
    ''' is the dividing coordinate passed on to UpdateLithology and UpdateAccessories. Only two
    ''' kinds of edit proceed past the first test: a whole-column lithology edit on a non-TVD field,
    ''' or any edit on a field whose name contains "TVD" in any letter case.
    ''' </summary>
    Public Sub FindLithoItemToEdit(ByVal x As Double, ByVal TVDLine As Double, ByVal Depth As Double, ByVal LithoToEdit As clsLithoData, ByVal SelectedItems As clsAllSelectedItems, ByVal TrackToEdit As clsTrackItem, ByVal LithoField As String)
        Dim imod As Double
        Dim TrackWidth As Double = TrackToEdit.Item("Width")
        Dim TextItemSelected As String = ""
        Dim TextItem As String = ""
        Dim TrackLeft As Double
        Dim LithoFieldSuffix As String = ""
        Dim DeleteItem As Boolean
        Dim WidthChoice As String = ""
        Dim tsuffix As String
        ' The delete flag is computed before any branch, so clearing works the same way on every
        ' path below.
        If SelectedItems.Item("Menu_Delete") Then DeleteItem = True Else DeleteItem = False


        ' For a non-TVD field with type "Lithology", the same value goes into both the upper and
        ' the lower key. With LithoField "A", both "ULitho_A" and "LLitho_A" are set, so the whole
        ' interval shows one lithology. Every other non-TVD combination leaves the record
        ' untouched.
        If Not LithoField.ToUpper.Contains("TVD") And (SelectedItems.Item("LithologyType") = "Lithology") Then
            If DeleteItem Then
                LithoToEdit.Item("ULitho_" & LithoField) = ""
                LithoToEdit.Item("LLitho_" & LithoField) = ""
            Else
                LithoToEdit.Item("ULitho_" & LithoField) = SelectedItems.Item("Lithology")
                LithoToEdit.Item("LLitho_" & LithoField) = SelectedItems.Item("Lithology")
            End If
            Exit Sub
        Else
            'do for all the TVDFields and the rest of the items
            If LithoField.ToUpper.Contains("TVD") = False Then Exit Sub
        End If

        ' The comparison is case-sensitive, unlike the Contains test above. Exactly "TVD" maps to
        ' the bare keys ("OS", "POR", "ULitho"); "TVD2" maps to "OS_TVD2" and similar; "tvd" would
        ' produce the suffix "_tvd".
        If LithoField = "TVD" Then
            LithoFieldSuffix = ""
        Else
            LithoFieldSuffix = "_" & LithoField
        End If

        ' The selected lithology type picks which field family is edited. Any type other than OS,
        ' POR, Lithology, Fossil, Stringer or Accessory ends the call without a change.
        tsuffix = SelectedItems.Item("LithologyType")
        Select Case tsuffix

            ' Show and porosity marks are stored per TVD field as a single value, with no
            ' upper/lower split.
            Case "OS"
                If DeleteItem Then
                    LithoToEdit.Item("OS" & LithoFieldSuffix) = ""
                Else
                    LithoToEdit.Item("OS" & LithoFieldSuffix) = SelectedItems.Item("OS")
                End If

            ' Same pattern as "OS": the key is "POR" plus the suffix, either copied from the
            ' selection or blanked.
            Case "POR"
                If DeleteItem Then
                    LithoToEdit.Item("POR" & LithoFieldSuffix) = ""
                Else
                    LithoToEdit.Item("POR" & LithoFieldSuffix) = SelectedItems.Item("POR")
                End If

            ' A lithology edit on a TVD field goes through UpdateLithology. The cursor x is passed
            ' as its y argument and compared with TVDLine, which decides whether the upper or the
            ' lower key is written.
            Case "Lithology"
                If SelectedItems.Item("LithologyType") = "Lithology" Then
                    If DeleteItem Then
                        ' An empty string as the value clears whichever half UpdateLithology
                        ' chooses, so deleting uses the same path as setting.
                        UpdateLithology(LithoToEdit, TVDLine, x, TrackToEdit.StepSize, "", LithoFieldSuffix)
                    Else
                        UpdateLithology(LithoToEdit, TVDLine, x, TrackToEdit.StepSize, SelectedItems.Item("Lithology"), LithoFieldSuffix)
                    End If
                End If

            Case Else  'For Accessories
                ' Only these three accessory types reach UpdateAccessories. The empty Then branch
                ' lets them fall through to the code below.
                If tsuffix = "Fossil" OrElse tsuffix = "Stringer" OrElse tsuffix = "Accessory" Then

                Else
                    Exit Sub
                End If

                Dim TrackStepSize As Double

                TrackLeft = TrackToEdit.Item("Left")
                ' TrackStepSize here holds the track's "Width". It is passed in the slot after
                ' TrackLeft, and the track's own StepSize follows it in the call.
                TrackStepSize = TrackToEdit.Item("Width")

                TextItemSelected = SelectedItems.Item("LithologyType")
                ' As in GetLithologyStatus, the type name is used as the key of the selected
                ' accessory text. Deletion then replaces it with "".
                TextItem = SelectedItems.Item(TextItemSelected)
                If DeleteItem Then TextItem = ""

                ' The accessory text, cleared or not, is handed to UpdateAccessories with the same
                ' suffix rule as the other TVD fields.
                UpdateAccessories(LithoToEdit, TVDLine, x, TrackLeft, TrackStepSize, TrackToEdit.StepSize, TextItem, LithoFieldSuffix)


        End Select

    End Sub

    ''' <summary>
    ''' Writes Value into the upper or lower lithology key of the record, decided by which side of
    ''' TVDLine the coordinate y falls on. Suffix must already carry its leading underscore (or be
    ''' ""), because it is appended directly to "ULitho"/"LLitho". "_TVD2" therefore gives
    ''' "ULitho_TVD2", the same key form used for whole-column edits.
    ''' </summary>
    Public Sub UpdateLithology(ByVal LithoItem As clsLithoData, ByVal TVDLine As Double, ByVal y As Double, ByVal Stepsize As Double, ByVal Value As String, ByVal Suffix As String)

        ' A zero step size is replaced with 1 before the comparison below.
        If Stepsize = 0 Then
            Stepsize = 1
        End If

        ' The test is strict, so a y exactly on TVDLine goes to the lower key. Example: TVDLine
        ' 5.0 with y 4.9 writes "ULitho" plus the suffix; y 5.0 writes "LLitho" plus the suffix.
        If y < TVDLine Then
            LithoItem.Item("ULitho" & Suffix) = Value
        Else
            LithoItem.Item("LLitho" & Suffix) = Value
        End If
    End Sub

    ''' <summary>
    ''' Draws two lithology symbols, ULitho above LLitho, each in a box of height dy/2 and width
    ''' 140/180 inch starting at Margin. Both names and their numeric codes ("1".."44") are
    ''' accepted. Returns the LithoText of the last row processed: the lower row's name, "" when
    ''' that name is unrecognised, or the upper row's name when LLitho is Nothing.
    ''' </summary>
    Function DefLithoNET(ByVal objGraphics As IGraphicsObject, ByVal ULitho As String, ByVal LLitho As String, ByVal y1 As Double, ByVal dy As Double, ByVal Margin As Double, ByVal incolor As Boolean) As String
        Dim y3 As Double
        Dim w, TempItem As Double
        Dim ixx As Integer
        Dim ix As Integer
        Dim i As Double
        Dim LithoNumber, litho, litho2 As String
        Dim Xpoint, LitSize As Double
        Dim acolor As Integer
        Dim GrainSize As Double
        Dim LithoText As String = ""
        Dim imod, Aswitch As Double
        Dim HShift As Double

        ' All coordinates below are in inches. Horizontal offsets are written as n/180, so the
        ' symbol box 0..140/180 is about 0.78 inch wide.
        objGraphics.DrawingUnits = System.Drawing.GraphicsUnit.Inch

        ' Pass 1 draws the upper lithology and pass 2 the lower one. Each row's box spans y3 - dy
        ' to y3 - dy/2.
        For ixx = 1 To 2
            Select Case ixx
                Case 1
                    ' For the upper row, y3 = y1 + dy, so its box spans y1 to y1 + dy/2. Example:
                    ' y1 = 1.0 and dy = 0.2 give 1.0–1.1.
                    y3 = y1 + dy
                    litho = ULitho

                Case 2
                    litho = LLitho
                    ' For the lower row, y3 is half a dy further down, so its box spans y1 + dy/2
                    ' to y1 + dy (1.1–1.2 in the example above). The two rows together fill one
                    ' dy-tall cell.
                    y3 = y1 + dy + dy / 2

            End Select

            ' A Nothing name skips drawing and leaves LithoText unchanged. If both names are
            ' Nothing, the function returns the initial "".
            If litho Is Nothing Then GoTo NextLitho

            ' Pen and brush are reset for every row because several cases change LineWidth or
            ' BrushColor. Without this, the lower symbol would inherit the upper one's settings.
            objGraphics.LineWidth = 1
            objGraphics.LineStyle = Drawing.Drawing2D.DashStyle.Solid
            objGraphics.BrushColor = System.Drawing.Color.White
            objGraphics.PenColor = System.Drawing.Color.Black

            ' HShift is only set by the conglomerate case. It is reset so that case always starts
            ' from zero.
            HShift = 0

            ' Matching is exact and case-sensitive. Names with a trailing dot, such as
            ' "LimestoneMud.", must include it.
            Select Case litho
                ' The breccia glyph is built from closed outlines traced as line segments. Heights
                ' are multiples of w = dy/2 measured up from y3, and widths are fixed steps in
                ' 180ths of an inch.
                Case "Breccia", "1"
                    LithoText = "Breccia"
                    Xpoint = Margin + 1 / 180
                    w = dy / 2
                    objGraphics.Line((Xpoint) + 20 / 180, y3 - w * 1.75, (Xpoint) + 15 / 180, y3 - w * 1.75)
                    objGraphics.Line((Xpoint) + 15 / 180, y3 - w * 1.75, (Xpoint) + 15 / 180, y3 - w * 1.65)       'Draw box 1
                    objGraphics.Line((Xpoint) + 15 / 180, y3 - w * 1.65, (Xpoint) + 10 / 180, y3 - w * 1.65)
                    objGraphics.Line((Xpoint) + 10 / 180, y3 - w * 1.65, (Xpoint) + 10 / 180, y3 - w * 1.5)
                    objGraphics.Line((Xpoint) + 10 / 180, y3 - w * 1.5, (Xpoint) + 13 / 180, y3 - w * 1.5)
                    objGraphics.Line((Xpoint) + 13 / 180, y3 - w * 1.5, (Xpoint) + 13 / 180, y3 - w * 1.25)
                    objGraphics.Line((Xpoint) + 13 / 180, y3 - w * 1.25, (Xpoint) + 20 / 180, y3 - w * 1.25)
                    objGraphics.Line((Xpoint) + 20 / 180, y3 - w * 1.25, (Xpoint) + 20 / 180, y3 - w * 1.75)

                    objGraphics.Line((Xpoint) + 45 / 180, y3 - w * 1.66, (Xpoint) + 43 / 180, y3 - w * 1.5)     'draw the arrow
                    objGraphics.Line((Xpoint) + 43 / 180, y3 - w * 1.5, (Xpoint) + 45 / 180, y3 - w * 1.5)
                    objGraphics.Line((Xpoint) + 45 / 180, y3 - w * 1.5, (Xpoint) + 45 / 180, y3 - w * 1.3)
                    objGraphics.Line((Xpoint) + 45 / 180, y3 - w * 1.3, (Xpoint) + 47 / 180, y3 - w * 1.4)
                    objGraphics.Line((Xpoint) + 47 / 180, y3 - w * 1.4, (Xpoint) + 52 / 180, y3 - w * 1.3)
                    objGraphics.Line((Xpoint) + 52 / 180, y3 - w * 1.3, (Xpoint) + 50 / 180, y3 - w * 1.4)
                    objGraphics.Line((Xpoint) + 50 / 180, y3 - w * 1.4, (Xpoint) + 52 / 180, y3 - w * 1.5)
                    objGraphics.Line((Xpoint) + 52 / 180, y3 - w * 1.5, (Xpoint) + 45 / 180, y3 - w * 1.66)

                    objGraphics.Line((Xpoint) + 85 / 180, y3 - w * 1.75, (Xpoint) + 80 / 180, y3 - w * 2)
                    objGraphics.Line((Xpoint) + 80 / 180, y3 - w * 2, (Xpoint) + 75 / 180, y3 - w * 1.5)   'draw small trianges
                    objGraphics.Line((Xpoint) + 75 / 180, y3 - w * 1.5, (Xpoint) + 83 / 180, y3 - w * 1.5)
                    objGraphics.Line((Xpoint) + 83 / 180, y3 - w * 1.5, (Xpoint) + 85 / 180, y3 - w * 1.6)
                    objGraphics.Line((Xpoint) + 85 / 180, y3 - w * 1.6, (Xpoint) + 87 / 180, y3 - w * 1.4)
                    objGraphics.Line((Xpoint) + 87 / 180, y3 - w * 1.4, (Xpoint) + 91 / 180, y3 - w * 1.6)
                    objGraphics.Line((Xpoint) + 91 / 180, y3 - w * 1.6, (Xpoint) + 85 / 180, y3 - w * 1.75)

                    objGraphics.Line((Xpoint) + 120 / 180, y3 - w * 1.7, (Xpoint) + 115 / 180, y3 - w * 1.75)
                    objGraphics.Line((Xpoint) + 115 / 180, y3 - w * 1.75, (Xpoint) + 115 / 180, y3 - w * 1.5)   'box
                    objGraphics.Line((Xpoint) + 115 / 180, y3 - w * 1.5, (Xpoint) + 120 / 180, y3 - w * 1.5)
                    objGraphics.Line((Xpoint) + 120 / 180, y3 - w * 1.5, (Xpoint) + 120 / 180, y3 - w * 1.4)
                    objGraphics.Line((Xpoint) + 120 / 180, y3 - w * 1.4, (Xpoint) + 125 / 180, y3 - w * 1.4)
                    objGraphics.Line((Xpoint) + 125 / 180, y3 - w * 1.4, (Xpoint) + 128 / 180, y3 - w * 1.6)
                    objGraphics.Line((Xpoint) + 128 / 180, y3 - w * 1.6, (Xpoint) + 120 / 180, y3 - w * 1.7)

                ' Conglomerate draws four circles of radius dy/4, centred at 16, 50, 84 and 118
                ' /180 inch on the box midline (y3 - 3/4 dy), each with a small interior mark.
                Case "Conglomerate", "2"
                    LithoText = "Conglomerate"
                    HShift = -7 / 180

                    ' The lower row is shifted right, and the upper left, by different amounts, so
                    ' the pebbles of the two rows do not line up vertically.
                    If ixx = 2 Then HShift = 10 / 180   'Adjust the text value

                    objGraphics.LineWidth = 1
                    objGraphics.PenColor = System.Drawing.Color.Black
                    objGraphics.BrushColor = System.Drawing.Color.White

                    ' The first circle (centre 50/180) is drawn with the white brush set above. In
                    ' colour mode, the brush changes below apply to the circles drawn after them.
                    objGraphics.Circle(Margin + HShift + (50 / 180) - 0.25 * dy, y3 - 3 / 4 * dy - 0.25 * dy, Margin + HShift + (50 / 180) + 0.25 * dy, y3 - 3 / 4 * dy + 0.25 * dy, 0, 360, True)
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.Yellow
                    End If
                    objGraphics.Circle(Margin + HShift + (16 / 180) - 0.25 * dy, y3 - 3 / 4 * dy - 0.25 * dy, Margin + HShift + (16 / 180) + 0.25 * dy, y3 - 3 / 4 * dy + 0.25 * dy, 0, 360, True)
                    If incolor Then

                        objGraphics.BrushColor = System.Drawing.Color.Red

                    End If
                    objGraphics.Circle(Margin + HShift + (84 / 180) - 0.25 * dy, y3 - 3 / 4 * dy - 0.25 * dy, Margin + HShift + (84 / 180) + 0.25 * dy, y3 - 3 / 4 * dy + 0.25 * dy, 0, 360, True)
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.Cyan
                    End If
                    objGraphics.Circle(Margin + HShift + (118 / 180) - 0.25 * dy, y3 - 3 / 4 * dy - 0.25 * dy, Margin + HShift + (118 / 180) + 0.25 * dy, y3 - 3 / 4 * dy + 0.25 * dy, 0, 360, True)
                    objGraphics.LineWidth = 2

                    ' These five segments draw a small arch inside the 50/180 circle, spanning
                    ' ±dy/10 around its centre.
                    objGraphics.Line(Margin + HShift + (50 / 180) - dy / 10, y3 - 3 / 4 * dy + dy / 10, Margin + HShift + (50 / 180) - dy / 10, y3 - dy * 3 / 4)
                    objGraphics.Line(Margin + HShift + (50 / 180) - dy / 10, y3 - dy * 3 / 4, Margin + HShift + (50 / 180) - dy / 20, y3 - dy * 3 / 4 - dy / 10)
                    objGraphics.Line(Margin + HShift + (50 / 180) - dy / 20, y3 - dy * 3 / 4 - dy / 10, Margin + HShift + (50 / 180) + dy / 20, y3 - dy * 3 / 4 - dy / 10)
                    objGraphics.Line(Margin + HShift + (50 / 180) + dy / 20, y3 - dy * 3 / 4 - dy / 10, Margin + HShift + (50 / 180) + dy / 10, y3 - dy * 3 / 4)
                    objGraphics.Line(Margin + HShift + (50 / 180) + dy / 10, y3 - dy * 3 / 4, Margin + HShift + (50 / 180) + dy / 10, y3 - dy * 3 / 4 + dy / 10)
                    ' Two single points mark the 16/180 circle. The line after them is a diagonal
                    ' stroke through the 84/180 circle, and the last line is a vertical stroke in
                    ' the 118/180 circle.
                    objGraphics.PSet(Margin + HShift + (16 / 180), y3 - dy * 3 / 4 - dy / 10)
                    objGraphics.PSet(Margin + HShift + (16 / 180) - dy / 10, y3 - dy * 3 / 4 - 0.2 * dy / 10)

                    objGraphics.Line(Margin + HShift + (84 / 180) - dy / 10, y3 - dy * 3 / 4 + dy / 8, Margin + HShift + (84 / 180) + dy / 10, y3 - dy * 3 / 4 - dy / 8)

                    objGraphics.Line(Margin + HShift + (118 / 180) - dy / 15, y3 - dy * 3 / 4 + dy / 8, Margin + HShift + (118 / 180) - dy / 15, y3 - dy * 3 / 4 - dy / 8)

                Case "Sandstone", "3"
                    LithoText = "Sandstone"
                    ' GrainSize is set only on the lower pass. The lower row's dots are therefore
                    ' offset by 17/180, half of the 34/180 spacing, giving a staggered pattern.
                    If ixx = 2 Then
                        GrainSize = 17
                    End If

                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.Yellow
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    objGraphics.LineWidth = 2

                    ' Example: the upper row puts dots at i = 15, 49, 83, 117. The lower row
                    ' starts at 32 and gets 32, 66, 100, since 134 exceeds 117.
                    For i = (15 + GrainSize) To 117 Step 34             '15 to 117 picked to fit within pics drawn box Step distance 17 for two pics 34
                        objGraphics.PSet(Margin + i / 180, y3 - dy * 3 / 4)
                    Next

                Case "Siltstone", "4"
                    LithoText = "Siltstone"
                    ' Same half-step stagger as sandstone, so the lower row starts 17/180 further
                    ' right.
                    If ixx = 2 Then
                        GrainSize = 17
                    End If

                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 250, 131, 17)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    objGraphics.LineWidth = 2

                    ' Each step draws two close pairs of points (i, i+1 and i+6, i+7). Upper
                    ' starts are 12, 46, 80, 114; lower starts are 29, 63, 97.
                    For i = (12 + GrainSize) To 114 Step 34             '12 to 114 picked to fit within pics drawn box Step distance 17 for two pics 34
                        objGraphics.PSet(Margin + i / 180, y3 - dy * 3 / 4)
                        objGraphics.PSet(Margin + (i + 1) / 180, y3 - dy * 3 / 4)
                        objGraphics.PSet(Margin + (i + 6) / 180, y3 - dy * 3 / 4)
                        objGraphics.PSet(Margin + (i + 7) / 180, y3 - dy * 3 / 4)
                    Next

                Case "ShaleMedium", "5"
                    LithoText = "ShaleMedium"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 197, 197, 197)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    ' Shale symbols are a single dash 1/8 dy below the box top. The shades differ
                    ' only in fill colour and in the dash length or position; this dash runs
                    ' 72/180 = 0.4 inch from the margin.
                    objGraphics.Line(Margin, y3 - dy * 7 / 8, Margin + (72 / 180), y3 - dy * 7 / 8)

                Case "ShaleBlack", "6"
                    LithoText = "ShaleBlack"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 185, 185, 185)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    ' Black shale breaks its dash at different places on the two rows: near 0.53
                    ' inch on the upper row and near 0.11 inch on the lower.
                    If ixx = 1 Then

                        objGraphics.Line(Margin, y3 - dy * 7 / 8, Margin + 0.533, y3 - dy * 7 / 8)
                        objGraphics.Line(Margin + 0.6, y3 - dy * 7 / 8, Margin + 0.77, y3 - dy * 7 / 8)

                    Else
                        objGraphics.Line(Margin, y3 - dy * 7 / 8, Margin + 0.11, y3 - dy * 7 / 8)
                        objGraphics.Line(Margin + 0.2, y3 - dy * 7 / 8, Margin + 0.77, y3 - dy * 7 / 8)
                    End If

                Case "ShaleLight", "7"
                    LithoText = "ShaleLight"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 210, 210, 210)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    ' This variant's dash runs 0.288 inch from the margin.
                    objGraphics.Line(Margin, y3 - dy * 7 / 8, Margin + 0.288, y3 - dy * 7 / 8)

                Case "ShaleDark", "8"
                    LithoText = "ShaleDark"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 197, 197, 197)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    objGraphics.Line(Margin, y3 - dy * 7 / 8, Margin + 0.58, y3 - dy * 7 / 8)

                ' The colored, brown and red shales share the same right-hand dash from 0.4 to
                ' 0.77 inch and differ only in colour mode.
                Case "ShaleColored", "9"
                    LithoText = "ShaleColored"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.Green
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    objGraphics.Line(Margin + 0.4, y3 - dy * 7 / 8, Margin + 0.77, y3 - dy * 7 / 8)

                Case "ShaleBrown", "10"
                    LithoText = "ShaleBrown"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 160, 100, 0)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    objGraphics.Line(Margin + 0.4, y3 - dy * 7 / 8, Margin + 0.77, y3 - dy * 7 / 8)

                Case "ShaleRed", "11"
                    LithoText = "ShaleRed"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.Red
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If
                    objGraphics.Line(Margin + 0.4, y3 - dy * 7 / 8, Margin + 0.77, y3 - dy * 7 / 8)

                Case "ClaystoneGrey", "12"
                    LithoText = "ClaystoneGrey"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 128, 128, 255)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)

                    End If

                    ' Claystones draw three rows of short dashes at dy/8, 2dy/8 and 3dy/8 below
                    ' the box top. All three rows stay inside the dy/2-tall box.
                    w = dy / 8
                    For ix = 1 To 3
                        ' Grey claystone places its three dashes, each 15/180 long, at 12, 32 and
                        ' 52 /180 on the left side of the box.
                        For i = 12 To 62 Step 20
                            objGraphics.Line(Margin + i / 180, y3 - dy + ix * w, Margin + (i + 15) / 180, y3 - dy + ix * w)
                        Next
                    Next

                Case "ClaystoneColored", "13"
                    LithoText = "ClaystoneColored"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.Green
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    w = dy / 8
                    For ix = 1 To 3
                        ' Colored claystone uses the right side of the box, at 82, 102 and 122
                        ' /180, with the same three rows.
                        For i = 82 To 132 Step 20
                            objGraphics.Line(Margin + i / 180, y3 - dy + ix * w, Margin + (i + 15) / 180, y3 - dy + ix * w)
                        Next
                    Next

                Case "ClaystoneBrown", "14"
                    LithoText = "ClaystoneBrown"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 160, 100, 0)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    ' Brown claystone repeats the colored pattern and differs only in fill colour.
                    w = dy / 8
                    For ix = 1 To 3
                        For i = 82 To 132 Step 20
                            objGraphics.Line(Margin + i / 180, y3 - dy + ix * w, Margin + (i + 15) / 180, y3 - dy + ix * w)
                        Next
                    Next

                Case "Bentonite", "15"
                    LithoText = "Bentonite"
                    ' TempItem holds the previous sample of the wave. Each segment joins the
                    ' previous height to the current one, and the first segment starts from zero.
                    TempItem = 0
                    For i = 5 To 141
                        ' The amplitude is dy/6, and the period is 135/180 = 0.75 inch along i.
                        ' Example: at i = 34, sin(2π·34/135) ≈ 1 and the wave peaks.
                        w = dy / 6 * Math.Sin(2 * 3.141592 * i / (9 * 15))
                        ' Two identical waves are drawn dy/6 apart, centred 2dy/6 and dy/6 above
                        ' the box's lower edge line y3 - dy/2.
                        objGraphics.Line(Margin + i / 180, y3 - (dy / 2) - dy * 2 / 6 + TempItem, Margin + (i + 1) / 180, y3 - (dy / 2) - dy * 2 / 6 + w)
                        objGraphics.Line(Margin + i / 180, (y3) - dy / 2 - dy * 1 / 6 + TempItem, Margin + (i + 1) / 180, (y3) - dy / 2 - dy * 1 / 6 + w)
                        ' i is a whole-valued Double here, so Mod 10 picks every tenth step. At
                        ' those points a vertical tick joins the two waves at the previous
                        ' sample's height.
                        If i Mod 10 = 0 Then
                            objGraphics.Line(Margin + (i) / 180, (y3) - dy / 2 - dy * 2 / 6 + TempItem, Margin + (i) / 180, (y3) - dy / 2 - dy * 1 / 6 + TempItem)
                        End If

                        TempItem = w
                    Next

                Case "ChertLight", "16"
                    LithoText = "ChertLight"
                    If ixx = 2 Then
                        GrainSize = 0.075
                    End If

                    ' Chert offsets are in inches, not 180ths, so the lower row's 0.075 stagger is
                    ' half the 0.15 step. Upper triangles start at 0.05, 0.20, 0.35, 0.50, 0.65;
                    ' lower ones at 0.125, 0.275, 0.425, 0.575.
                    For i = (0.05 + GrainSize) To 0.7 Step 0.15
                        ' Each outlined triangle has a 0.05-inch base at y3 - dy + 0.05 and its
                        ' apex on the box top. The fixed size does not scale with dy.
                        objGraphics.Line(Margin + i, y3 - (dy) + 0.05, Margin + i + 0.05, y3 - (dy) + 0.05)
                        objGraphics.Line(Margin + i + 0.05, y3 - (dy) + 0.05, Margin + i + 0.025, y3 - (dy))
                        objGraphics.Line(Margin + i + 0.025, y3 - (dy), Margin + i, y3 - (dy) + 0.05)
                    Next

                Case "ChertDark", "17"
                    LithoText = "ChertDark"
                    If ixx = 2 Then
                        GrainSize = 0.075
                    End If

                    ' Here i already includes Margin, so the line calls below use i directly.
                    For i = (0.05 + Margin + GrainSize) To (0.7 + Margin) Step 0.15
                        ' w = 0.2/72 inch, so the 18 steps of w span exactly 0.05 inch, the same
                        ' footprint as a light-chert triangle.
                        w = 0.2 / 72
                        For ix = 0 To 9
                            ' Mirrored vertical strokes whose height grows by 2w per step fill the
                            ' triangle solid. At ix = 9 both strokes meet at the centre with
                            ' height 18w, which is 0.05 inch.
                            objGraphics.Line(i + ix * w, y3 - (dy) - 2 * ix * w + 0.05, i + ix * w, y3 - (dy) + 0.05)
                            objGraphics.Line(i + (18 - ix) * w, y3 - (dy) - 2 * ix * w + 0.05, i + (18 - ix) * w, y3 - (dy) + 0.05)
                        Next
                    Next

                Case "MarlstoneCalcareous", "18"
                    LithoText = "MarlstoneCalcareous"
                    objGraphics.BrushColor = System.Drawing.Color.White
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 197, 197, 197)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    If ixx = 2 Then
                        GrainSize = 17
                    End If

                    ' Each marlstone mark is a 15/180 bar 0.02 inch below the box top, with two
                    ' legs down to the box bottom. The lower row is staggered by 17/180, as with
                    ' sandstone.
                    For i = (9 + GrainSize) To 111 Step 34       '9 to 111 picked to fit within pics drawn box Step distance 17 for two pics 34
                        objGraphics.Line(Margin + i / 180, y3 - dy + 0.02, Margin + (i + 15) / 180, y3 - dy + 0.02)
                        objGraphics.Line(Margin + (i + 5) / 180, y3 - dy + 0.02, Margin + (i + 5) / 180, y3 - dy / 2)
                        objGraphics.Line(Margin + (i + 10) / 180, y3 - dy + 0.02, Margin + (i + 10) / 180, y3 - dy / 2)
                    Next

                Case "MarlstoneDolomitic", "19"
                    LithoText = "MarlstoneDolomitic"
                    objGraphics.BrushColor = System.Drawing.Color.White
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 197, 197, 197)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    If ixx = 2 Then
                        GrainSize = 17
                    End If

                    For i = (9 + GrainSize) To 111 Step 34       '9 to 111 picked to fit within pics drawn box Step distance 17 for two pics 34
                        objGraphics.Line(Margin + i / 180, y3 - dy + 0.02, Margin + (i + 15) / 180, y3 - dy + 0.02)
                        ' The dolomitic variant slants its legs 5/180 to the left at the bottom
                        ' instead of dropping them straight down.
                        objGraphics.Line(Margin + (i + 5) / 180, y3 - dy + 0.02, Margin + (i + 0) / 180, y3 - dy / 2)
                        objGraphics.Line(Margin + (i + 10) / 180, y3 - dy + 0.02, Margin + (i + 5) / 180, y3 - dy / 2)

                    Next


                Case "LimestoneMud.", "20"
                    LithoText = "LimestoneMud."
                    objGraphics.BrushColor = System.Drawing.Color.White
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 0, 195, 195)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    If ixx = 2 Then
                        GrainSize = 17
                    End If

                    ' The vertical joints of the brick pattern come at 4, 38, 72, 106 on the upper
                    ' row and 21, 55, 89, 123 on the lower row. The top and bottom rules below
                    ' close the courses.
                    For i = (4 + GrainSize) To 137 Step 34    '4 to 137 picked to fit within pics drawn box Step distance 17 for two pics 34
                        objGraphics.Line(Margin + i / 180, (y3) - dy / 2, Margin + i / 180, (y3) - dy)
                    Next

                    objGraphics.Line(Margin + (1 / 180), (y3) - dy / 2, Margin + (140 / 180), (y3) - dy / 2)
                    objGraphics.Line(Margin + (1 / 180), (y3) - dy, Margin + (140 / 180), (y3) - dy)

                Case "LimestoneGrain.", "21"
                    LithoText = "LimestoneGrain."
                    objGraphics.BrushColor = System.Drawing.Color.White
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 100, 255, 255)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    If ixx = 2 Then
                        GrainSize = 17
                    End If

                    ' Grain limestone repeats the mud pattern exactly and differs only in colour
                    ' mode.
                    For i = (4 + GrainSize) To 137 Step 34    '4 to 137 picked to fit within pics drawn box Step distance 17 for two pics 34
                        objGraphics.Line(Margin + i / 180, (y3) - dy / 2, Margin + i / 180, (y3) - dy)
                    Next

                    objGraphics.Line(Margin + (1 / 180), (y3) - dy / 2, Margin + (140 / 180), (y3) - dy / 2)
                    objGraphics.Line(Margin + (1 / 180), (y3) - dy, Margin + (140 / 180), (y3) - dy)

                Case "DolomitePrimary", "22"
                    LithoText = "DolomitePrimary"
                    objGraphics.BrushColor = System.Drawing.Color.White
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 255, 128, 255)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    If ixx = 2 Then
                        GrainSize = 17
                    End If

                    For i = (4 + GrainSize) To 137 Step 34     ' 4 to 137 picked to fit within pics drawn box Step distance 17 for two pics 34
                        ' The dolomite joints lean, running from i-3 at the bottom to i+3 at the
                        ' top, with the same stagger as limestone.
                        objGraphics.Line(Margin + (i - 3) / 180, y3 - dy / 2, Margin + (i + 3) / 180, y3 - dy)
                    Next

                    objGraphics.Line(Margin + (1 / 180), (y3) - dy / 2, Margin + (140 / 180), (y3) - dy / 2)
                    objGraphics.Line(Margin + (1 / 180), (y3) - dy, Margin + (140 / 180), (y3) - dy)

                Case "DolomiteSecondary", "23"
                    LithoText = "DolomiteSecondary"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 127, 64, 127)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    'assume no adjusted grain size
                    For i = 27 To 127 Step 68
                        ' With a step of 68, only i = 27 and 95 are drawn, giving two long slanted
                        ' strokes per row.
                        objGraphics.Line(Margin + i / 180, y3 - dy / 2, Margin + (i + 20) / 180, y3 - dy)
                    Next

                    objGraphics.Line(Margin + 1 / 180, (y3) - dy / 2, Margin + (140 / 180), (y3) - dy / 2)
                    objGraphics.Line(Margin + 1 / 180, (y3) - dy, Margin + (140 / 180), (y3) - dy)

                Case "Siderite", "24"
                    LithoText = "Siderite"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 128, 64, 0)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    'assume no adjusted grain size
                    For i = 7 To 127 Step 53
                        ' Siderite strokes come at 7, 60 and 113 and slant the opposite way to
                        ' dolomite.
                        objGraphics.Line(Margin + i / 180, y3 - dy, Margin + (i + 15) / 180, y3 - dy / 2)
                    Next

                    objGraphics.Line(Margin + 1 / 180, (y3) - dy / 2, Margin + (140 / 180), (y3) - dy / 2)
                    objGraphics.Line(Margin + 1 / 180, (y3) - dy, Margin + (140 / 180), (y3) - dy)

                Case "AnhydritePrimary", "25"
                    LithoText = "AnhydritePrimary"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 140, 80, 0)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    ' Nine diagonal strokes at 2, 17, …, 122, each 15/180 wide, rise from the
                    ' bottom left to the top right of the box.
                    For i = 2 To 122 Step 15
                        objGraphics.Line(Margin + i / 180, y3 - dy / 2, Margin + (i + 15) / 180, y3 - dy)
                    Next

                Case "AnhydriteSecondary", "26"
                    LithoText = "AnhydriteSecondary"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 140, 80, 0)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    ' Six wider strokes at 7, 27, …, 107 span 20/180 each. 127 exceeds the bound
                    ' of 126.
                    For i = 7 To 126 Step 20
                        objGraphics.Line(Margin + i / 180, y3 - dy / 2, Margin + (i + 20) / 180, y3 - dy)
                    Next

                Case "Gypsum", "27"
                    LithoText = "Gypsum"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 0, 0, 175)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    ' Gypsum uses the anhydrite spacing, but each stroke runs from the top left
                    ' down to the bottom right.
                    For i = 2 To 122 Step 15
                        objGraphics.Line(Margin + i / 180, y3 - dy, Margin + (i + 15) / 180, y3 - dy / 2)
                    Next
                Case "Salt", "28"
                    LithoText = "Salt"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 0, 128, 0)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    objGraphics.Line(Margin + (1 / 180), (y3) - dy / 2, Margin + (140 / 180), (y3) - dy / 2)
                    objGraphics.Line(Margin + (1 / 180), (y3) - dy, Margin + (140 / 180), (y3) - dy)

                    ' The salt-type evaporites share one pattern: top and bottom rules plus 20
                    ' vertical lines every 7/180 from 1 to 134. Only the fill colour distinguishes
                    ' Salt, Sylvite, Carnallite and Halite.
                    For i = 1 To 140 Step 7
                        objGraphics.Line(Margin + i / 180, y3 - dy, Margin + (i) / 180, y3 - dy / 2)
                    Next

                Case "Sylvite", "29"
                    LithoText = "Sylvite"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 255, 0, 255)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    objGraphics.Line(Margin + (1 / 180), (y3) - dy / 2, Margin + (140 / 180), (y3) - dy / 2)
                    objGraphics.Line(Margin + (1 / 180), (y3) - dy, Margin + (140 / 180), (y3) - dy)

                    For i = 1 To 140 Step 7
                        objGraphics.Line(Margin + i / 180, y3 - dy, Margin + (i) / 180, y3 - dy / 2)
                    Next

                Case "Carnallite", "30"
                    LithoText = "Carnallite"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 255, 0, 0)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    objGraphics.Line(Margin + (1 / 180), (y3) - dy / 2, Margin + (140 / 180), (y3) - dy / 2)
                    objGraphics.Line(Margin + (1 / 180), (y3) - dy, Margin + (140 / 180), (y3) - dy)

                    For i = 1 To 140 Step 7
                        objGraphics.Line(Margin + i / 180, y3 - dy, Margin + (i) / 180, y3 - dy / 2)
                    Next

                Case "Halite", "31"
                    LithoText = "Halite"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 128, 255, 128)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    objGraphics.Line(Margin + (1 / 180), (y3) - dy / 2, Margin + (140 / 180), (y3) - dy / 2)
                    objGraphics.Line(Margin + (1 / 180), (y3) - dy, Margin + (140 / 180), (y3) - dy)

                    For i = 1 To 140 Step 7
                        objGraphics.Line(Margin + i / 180, y3 - dy, Margin + (i) / 180, y3 - dy / 2)
                    Next

                Case "Coal", "32"
                    LithoText = "Coal"
                    ' Coal is filled black even when incolor is False.
                    objGraphics.BrushColor = System.Drawing.Color.Black
                    objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)

                Case "CoalIbd.", "33"
                    LithoText = "CoalIbd."
                    objGraphics.BrushColor = System.Drawing.Color.Black
                    ' Interbedded coal draws two thin black bars, each dy/6 tall, near the top of
                    ' the box with a gap between 52/180 and 82/180.
                    objGraphics.Rectangle(Margin + (7 / 180), y3 - dy + 0.5 * dy / 6, Margin + (52 / 180), y3 - dy + 1.5 * dy / 6, True)
                    objGraphics.Rectangle(Margin + (82 / 180), y3 - dy + 0.5 * dy / 6, Margin + (140 / 180), y3 - dy + 1.5 * dy / 6, True)
                Case "IgneousBasic", "34"
                    LithoText = "IgneousBasic"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 210, 0, 0)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    ' Twelve X marks, each 10/180 wide, at i = 1, 12, …, 122.
                    For i = 1 To 132 Step 11
                        objGraphics.Line(Margin + i / 180, y3 - dy / 2, Margin + (i + 10) / 180, y3 - dy)
                        objGraphics.Line(Margin + i / 180, y3 - dy, Margin + (i + 10) / 180, y3 - dy / 2)
                    Next

                Case "IgneousAcidic", "35"
                    LithoText = "IgneousAcidic"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 210, 0, 0)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    ' Acidic igneous uses six wider X marks (20/180) at 10..110, with a horizontal
                    ' rule through the box middle and seven small filled blocks at 14..134.
                    For i = 10 To 120 Step 20
                        objGraphics.Line(Margin + i / 180, y3 - dy / 2, Margin + (i + 20) / 180, y3 - dy)
                        objGraphics.Line(Margin + i / 180, y3 - dy, Margin + (i + 20) / 180, y3 - dy / 2)
                    Next

                    objGraphics.Line(Margin + (8 / 180), (y3) - 3 * dy / 4, Margin + (140 / 180), (y3) - 3 * dy / 4)

                    For i = 14 To 134 Step 20
                        objGraphics.Rectangle(Margin + i / 180, (y3) - 5 * dy / 6, Margin + (i + 7) / 180, (y3) - 4 * dy / 6, True)
                    Next


                Case "Tuff", "36"
                    LithoText = "Tuff"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 210, 0, 0)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    If ixx = 2 Then
                        GrainSize = 15
                    End If

                    ' Tuff draws V shapes 10/180 wide. The upper row has them at 8, 38, 68, 98,
                    ' 128; the lower row, shifted by 15/180, has them at 23, 53, 83, 113.
                    For i = (8 + GrainSize) To 140 Step 30                  '8 to 140 picked to fit within pics drawn box Step distance 15 for two pics 30
                        objGraphics.Line(Margin + i / 180, y3 - dy, Margin + (i + 5) / 180, y3 - dy / 2)
                        objGraphics.Line(Margin + (i + 5) / 180, y3 - dy / 2, Margin + (i + 10) / 180, y3 - dy)
                    Next

                Case "WeldedTuff", "37"
                    LithoText = "WeldedTuff"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 210, 0, 0)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    If ixx = 2 Then
                        GrainSize = 15
                    End If

                    For i = (8 + GrainSize) To 140 Step 30                  '8 to 140 picked to fit within pics drawn box Step distance 15 for two pics 30
                        objGraphics.Line(Margin + i / 180, y3 - dy, Margin + (i + 5) / 180, y3 - dy / 2)
                        objGraphics.Line(Margin + (i + 5) / 180, y3 - dy / 2, Margin + (i + 10) / 180, y3 - dy)
                        ' Welded tuff adds a vertical stroke through the centre of each V.
                        objGraphics.Line(Margin + (i + 5) / 180, y3 - dy, Margin + (i + 5) / 180, y3 - dy / 2)
                    Next

                Case "Metamorphic", "38"
                    LithoText = "Metamorphic"
                    If incolor Then
                        objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 210, 0, 0)
                        objGraphics.Rectangle(Margin + 0, y3 - dy, Margin + (140 / 180), y3 - dy / 2, True)
                    End If

                    ' Steps in inches give arc groups at 0.05, 0.20, 0.35, 0.50, 0.65. Each group
                    ' has two concentric arcs, of radius 0.04 and 0.02, centred on the box bottom,
                    ' plus a matching pair 0.08 to the right centred on the box top.
                    For i = (0.05) To (0.75) Step 0.15
                        objGraphics.Circle(Margin + 0 + i - 0.04, y3 - dy / 2 - 0.04, Margin + 0 + i + 0.04, y3 - dy / 2 + 0.04, 180, 180, False)
                        objGraphics.Circle(Margin + 0 + i - 0.02, y3 - dy / 2 - 0.02, Margin + 0 + i + 0.02, y3 - dy / 2 + 0.02, 180, 180, False)
                        objGraphics.Circle(Margin + 0 + i + 0.08 - 0.04, y3 - dy - 0.04, Margin + 0 + i + 0.08 + 0.04, y3 - dy + 0.04, 360, 180, False)
                        objGraphics.Circle(Margin + 0 + i + 0.08 - 0.02, y3 - dy - 0.02, Margin + 0 + i + 0.08 + 0.02, y3 - dy + 0.02, 360, 180, False)
                    Next

                Case "Karst", "39"
                    LithoText = "Karst"
                    ' Karst uses a vertical unit of dy/10 above the box's lower edge and a
                    ' horizontal unit of 14/180, so ten units plus the 1/180 start reach 141/180.
                    TempItem = dy / 10
                    LitSize = 14 / 180
                    'adjusted 140 / 9 = 15
                    objGraphics.Line(Margin + (1) / 180, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + LitSize, y3 - dy / 2 - 6 * TempItem)
                    ' This polyline continues the outline started on the line above and ends at
                    ' ten units across.
                    objGraphics.Line(Margin + (1) / 180 + LitSize, y3 - dy / 2 - 6 * TempItem, Margin + (1) / 180 + 2 * LitSize, y3 - dy / 2 - 5 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 2 * LitSize, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + 3 * LitSize, y3 - dy / 2 - 5 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 3 * LitSize, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + 4 * LitSize, y3 - dy / 2 - 5 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 4 * LitSize, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + 5 * LitSize, y3 - dy / 2 - 5 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 5 * LitSize, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + 6 * LitSize, y3 - dy / 2 - 5 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 6 * LitSize, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + 6 * LitSize, y3 - dy / 2 - 2 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 6 * LitSize, y3 - dy / 2 - 2 * TempItem, Margin + (1) / 180 + 7 * LitSize, y3 - dy / 2 - 3 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 7 * LitSize, y3 - dy / 2 - 3 * TempItem, Margin + (1) / 180 + 8 * LitSize, y3 - dy / 2 - 4 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 8 * LitSize, y3 - dy / 2 - 4 * TempItem, Margin + (1) / 180 + 9 * LitSize, y3 - dy / 2 - 5 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 9 * LitSize, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + 10 * LitSize, y3 - dy / 2 - 5 * TempItem)

                    ' Two partial horizontal rules sit 4 units up, with a gap between 6 and 7.5
                    ' units where the outline dips.
                    objGraphics.Line(Margin + (1) / 180, y3 - dy / 2 - 4 * TempItem, Margin + (1) / 180 + 6 * LitSize, y3 - dy / 2 - 4 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 7.5 * LitSize, y3 - dy / 2 - 4 * TempItem, Margin + (1) / 180 + 10 * LitSize, y3 - dy / 2 - 4 * TempItem)

                    ' The bottom rule and a rule 2 units up form a course, and the short verticals
                    ' at 3, 5, 8 and 10 units divide it into blocks.
                    objGraphics.Line(Margin + 1 / 180, (y3) - dy / 2, Margin + (1) / 180 + 10 * LitSize, (y3) - dy / 2)
                    objGraphics.Line(Margin + 1 / 180, (y3) - dy / 2 - 2 * TempItem, Margin + (1) / 180 + 10 * LitSize, (y3) - dy / 2 - 2 * TempItem)
                    objGraphics.Line(Margin + (1 / 180) + 3 * LitSize, (y3) - dy / 2 - 2 * TempItem, Margin + (1 / 180) + 3 * LitSize, (y3) - dy / 2 - 4 * TempItem)
                    objGraphics.Line(Margin + (1 / 180) + 5 * LitSize, (y3) - dy / 2, Margin + (1 / 180) + 5 * LitSize, (y3) - dy / 2 - 2 * TempItem)
                    objGraphics.Line(Margin + (1 / 180) + 8 * LitSize, (y3) - dy / 2 - 2 * TempItem, Margin + (1 / 180) + 8 * LitSize, (y3) - dy / 2 - 4 * TempItem)
                    objGraphics.Line(Margin + (1 / 180) + 10 * LitSize, (y3) - dy / 2, Margin + (1 / 180) + 10 * LitSize, (y3) - dy / 2 - 2 * TempItem)

                Case "NoSample", "40"
                    LithoText = "NoSample"
                    ' The crossed diagonals over the box read as an X.
                    objGraphics.Line(Margin + (1) / 180, y3 - dy, Margin + (137) / 180, y3 - dy / 2)
                    objGraphics.Line(Margin + (1) / 180, y3 - dy / 2, Margin + (137) / 180, y3 - dy)

                Case "NotInterpretable", "41"
                    LithoText = "NotInterpretable"
                    ' The font size dy/2·72 converts the box height from inches to points, at 72
                    ' points per inch, so the text matches the row height.
                    objGraphics.DrawString(Margin + (58 / 180), y3 - dy, Margin + (162 / 180), y3 - dy / 2, "\?/", dy / 2 * 72)

                Case "Questionable", "42"
                    LithoText = "Questionable"
                    ' Same sizing as above, with the text starting further right at 120/180.
                    objGraphics.DrawString(Margin + (120 / 180), y3 - dy, Margin + (162 / 180), y3 - dy / 2, "\?", dy / 2 * 72)

                Case "Unconformity", "43"
                    LithoText = "Unconformity"

                    'intial vertical offset (TempItem), grain size (LitSize)
                    TempItem = dy / 14
                    ' Unconformity reuses the karst outline with a vertical unit of dy/14. Its
                    ' highest point, 6·dy/14, therefore stays within the dy/2 box.
                    LitSize = 14 / 180
                    'adjusted 140 / 9 = 15
                    objGraphics.Line(Margin + (1) / 180, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + LitSize, y3 - dy / 2 - 6 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + LitSize, y3 - dy / 2 - 6 * TempItem, Margin + (1) / 180 + 2 * LitSize, y3 - dy / 2 - 5 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 2 * LitSize, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + 3 * LitSize, y3 - dy / 2 - 5 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 3 * LitSize, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + 4 * LitSize, y3 - dy / 2 - 5 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 4 * LitSize, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + 5 * LitSize, y3 - dy / 2 - 5 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 5 * LitSize, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + 6 * LitSize, y3 - dy / 2 - 5 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 6 * LitSize, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + 6 * LitSize, y3 - dy / 2 - 2 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 6 * LitSize, y3 - dy / 2 - 2 * TempItem, Margin + (1) / 180 + 7 * LitSize, y3 - dy / 2 - 3 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 7 * LitSize, y3 - dy / 2 - 3 * TempItem, Margin + (1) / 180 + 8 * LitSize, y3 - dy / 2 - 4 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 8 * LitSize, y3 - dy / 2 - 4 * TempItem, Margin + (1) / 180 + 9 * LitSize, y3 - dy / 2 - 5 * TempItem)
                    objGraphics.Line(Margin + (1) / 180 + 9 * LitSize, y3 - dy / 2 - 5 * TempItem, Margin + (1) / 180 + 10 * LitSize, y3 - dy / 2 - 5 * TempItem)

                Case "Delete", "44"
                    LithoText = "Delete"
                    ' Delete paints an opaque white box over the row, blanking any symbol drawn
                    ' there earlier.
                    objGraphics.BrushColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
                    objGraphics.Rectangle(Margin + (1) / 180, y3 - dy, Margin + 140 / 180, y3 - dy / 2, True)


                ' An unrecognised name draws nothing and clears LithoText, so it wins over an
                ' upper-row name if it comes on the lower row.
                Case Else
                    LithoText = ""

            End Select

' This is the jump target for a Nothing name. It skips straight to the next row without resetting
' the pen or drawing anything.
NextLitho:
        Next

        ' Only the last processed row's name is returned. The upper row's name is lost whenever
        ' the lower row is processed.
        Return LithoText

    End Function

End Module
