''' <summary>
''' Builds a GEOLOG ASCII dump of one well and writes the same text to two files. ExportGEOLOGAscii
''' reads the depth range from the lithology curve and refills the lookup tables, then four builders
''' each fill a module-level StringBuilder: lithology, accessories, numeric curves and text
''' comments. It joins them after a fixed header and writes the result. The builders share
''' m_StartDepth, m_EndDepth and the lookup tables, so FindDepthLimits and InitGEOLOGCodes must run
''' before any of them. Each section is a *CONSTANTS / *NAMES / *DATA block whose data rows must
''' follow the column order declared under *NAMES.
''' </summary>
Module ModExportGeologASCII
    ''' <summary>
    ''' One accessory run that is still open: the depth where it first appeared and its most recent
    ''' summed percentage.
    ''' </summary>
    Private Structure AccessoryFields
        Dim Depth As Double
        Dim Percent As Double
    End Structure

    ''' <summary>
    ''' Filled by LithData.FindDepthLimits, which takes m_EndDepth as its first argument and
    ''' m_StartDepth as its second; every depth loop here steps upward from m_StartDepth to
    ''' m_EndDepth.
    ''' </summary>
    Private m_StartDepth As Double
    Private m_EndDepth As Double
    Private m_Units As String

    ''' <summary>
    ''' Map names from the data records to GEOLOG codes. They are cleared and refilled by
    ''' InitGEOLOGCodes on each export; the capacities are only initial sizes.
    ''' </summary>
    Private m_LookupRockType As New System.Collections.Hashtable(200)
    Private m_LookupAccessory As New System.Collections.Hashtable(200)
    Private m_LookupOS As New System.Collections.Hashtable(10)
    Private m_LookupRND As New System.Collections.Hashtable(10)
    Private m_LookupPOR As New System.Collections.Hashtable(10)

    ''' <summary>
    ''' Suffix for DRILL_COMMENTS sets, so that the non-interval text tracks get distinct set and
    ''' column names: 0, 1, 2 and so on.
    ''' </summary>
    Private m_textCounter As Integer
    ''' <summary>
    ''' Section buffers. Each one is created by its builder and released at the end of
    ''' ExportGEOLOGAscii, so every export starts from fresh buffers.
    ''' </summary>
    Private m_Lithology As System.Text.StringBuilder
    Private m_Text As System.Text.StringBuilder
    Private m_Numbers As System.Text.StringBuilder
    Private m_Accessories As System.Text.StringBuilder

    Public Sub ExportGEOLOGAscii(ByVal UWI As String, ByVal WellLocation As String, ByVal RootDir As String, _
                               ByVal SaveCopyTo As String, ByVal LithData As clsDataCurve, _
                               ByVal GrainSizeData As clsDataCurve, ByVal PercentPor As clsDataCurve, _
                               ByVal RNDSRT As clsDataCurve, ByVal Curves() As clsDataCurve, _
                               ByVal Tracks() As clsTrackItem, ByVal StepSize As Double, ByVal PointsPerLine As Integer)

        Dim Buffer As New System.Text.StringBuilder

        LithData.FindDepthLimits(m_EndDepth, m_StartDepth)

        ' The section builders resolve codes through these tables, so they must be filled before
        ' the builders run.
        InitGEOLOGCodes()

        m_Units = "M"

        ' The builders can run in any order, because the file order is fixed by the Append calls
        ' that follow: lithology, accessories, numbers, then text.
        CreateLithologySection(LithData, GrainSizeData, PercentPor, RNDSRT, StepSize)
        CreateAccessorySection(LithData, StepSize)
        CreateNumericalDataBase(Curves, StepSize, PointsPerLine)
        CreateAllText(Tracks)

        Buffer.AppendLine("HEADER GEOLOG LOG GEOLOG DUMP FILE")
        Buffer.AppendLine("*CONSTANTS")
        Buffer.AppendLine("HOLE = " & WellLocation)
        Buffer.AppendLine("PROJECT = OPERATIONS")
        Buffer.AppendLine("UWI = " & UWI)

        Buffer.Append(m_Lithology.ToString)
        Buffer.Append(m_Accessories.ToString)
        Buffer.Append(m_Numbers.ToString)
        Buffer.Append(m_Text.ToString)

        ' The file name is concatenated directly onto each directory string, so both must end with
        ' a path separator. Each target file is replaced, not appended to.
        WriteOutData(RootDir & "Well.gasc", Buffer, False)
        WriteOutData(SaveCopyTo & "Well.gasc", Buffer, False)

        ' The buffers are emptied and dropped once written, so the next call must rebuild every
        ' section.
        m_Lithology.Remove(0, m_Lithology.Length)
        m_Accessories.Remove(0, m_Accessories.Length)
        m_Numbers.Remove(0, m_Numbers.Length)
        m_Text.Remove(0, m_Text.Length)
        Buffer.Remove(0, Buffer.Length)

        m_Lithology = Nothing
        m_Accessories = Nothing
        m_Numbers = Nothing
        m_Text = Nothing
        Buffer = Nothing
    End Sub

    ''' <summary>
    ''' Emits one text set per track that accepts text. The scan stops at the first Nothing entry,
    ''' so the array needs a Nothing after its last track.
    ''' </summary>
    Private Sub CreateAllText(ByVal Tracks() As clsTrackItem)
        Dim Counter As Integer = 0
        ' Restarts the DRILL_COMMENTS numbering at 0 for each export.
        m_textCounter = 0
        m_Text = New System.Text.StringBuilder

        While Tracks(Counter) IsNot Nothing
            DoEvents()
            If Tracks(Counter).CanAcceptText Then
                CreateTextFromTrack(Tracks(Counter))
            End If
            Counter += 1
        End While
    End Sub

    ''' <summary>
    ''' Renders the track's text object over depths 0 to 99999 and writes one data row per text
    ''' item. Tracks with a fixed text box width become LITH_COMMENTS interval rows; all other
    ''' tracks become single-depth DRILL_COMMENTSn rows.
    ''' </summary>
    Private Sub CreateTextFromTrack(ByVal Track As clsTrackItem)
        Dim tmp() As String

        Dim textObj As clsTextObject = Track.Item("objText")
        If textObj Is Nothing Then Exit Sub

        Dim textitems() As clsTextItem = textObj.RenderToLabel(0, 99999)
        Dim Counter As Integer = 0
        Dim Interval As String
        Dim Depth As String
        ' Split characters for the Interval string. For example, "[100]-[105]" splits into "100"
        ' and "105", because RemoveEmptyEntries discards the empty pieces between the brackets and
        ' the dash.
        Dim UseIntervalArg As String = "[]-"
        Dim dDepth As Double
        Dim Text As String
        Dim DoIntervals As Boolean = Track.FixedTextBoxWidth

        If textitems Is Nothing Then Exit Sub

        ' Every fixed-width track emits a set named LITH_COMMENTS, while only the other branch
        ' advances m_textCounter.
        If DoIntervals Then
            m_Text.AppendLine("*CONSTANTS")
            m_Text.AppendLine("SET = LITH_COMMENTS")
            m_Text.AppendLine("*NAMES")
            m_Text.AppendLine("DEPTH_FROM          DECMAL   Real")
            m_Text.AppendLine("DEPTH_TO            DECMAL   Real")
            m_Text.AppendLine("LITH_COMMENTS       Text     Alpha*1024")
            m_Text.AppendLine("*DATA")
        Else
            m_Text.AppendLine("*CONSTANTS")
            m_Text.AppendLine("SET = DRILL_COMMENTS" & m_textCounter.ToString.Trim)
            m_Text.AppendLine("*NAMES")
            m_Text.AppendLine("DEPTH_FROM          DECMAL   Real")
            m_Text.AppendLine("DRILL_COMMENTS" & m_textCounter.ToString.Trim & "        Text   Alpha*1024")
            m_Text.AppendLine("*DATA")
            m_textCounter += 1
        End If

        For Counter = 0 To UBound(textitems)
            ' The text is wrapped in single quotes; CreateOneLine later turns any double quotes
            ' inside it into single quotes as well.
            Text = "'" & CStr(textitems(Counter).Item("Text")) & "'"
            Interval = textitems(Counter).Item("Interval")
            Depth = textitems(Counter).Item("Depth")
            ' A non-numeric depth becomes -1, which the dDepth > 0 tests below drop. A depth of
            ' exactly 0 is dropped as well.
            If IsNumeric(Depth) Then
                dDepth = CDbl(Depth)
            Else
                dDepth = -1
            End If
            If DoIntervals Then
                If Interval <> "" Then
                    ' The first two pieces become DEPTH_FROM and DEPTH_TO.
                    tmp = Interval.Split(UseIntervalArg.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                    m_Text.AppendLine(tmp(0) & "  " & tmp(1) & "  " & CreateOneLine(Text))
                Else
                    ' Without an interval, the row spans 5 depth units from the item's depth. For
                    ' example, 1234.56 is written as "1234.6  1239.6".
                    If dDepth > 0 Then
                        m_Text.AppendLine(Format(dDepth, "####0.0") & "  " & Format(dDepth + 5, "####0.0") & "  " & CreateOneLine(Text))
                    End If
                End If
            Else
                If dDepth > 0 Then
                    m_Text.AppendLine(Format(dDepth, "####0.0") & "  " & CreateOneLine(Text))
                End If
            End If
        Next Counter

    End Sub

    ''' <summary>
    ''' Escapes text so that each comment fits on one data line: tabs become \t, double quotes
    ''' become single quotes, and CR+LF pairs become \n. A lone CR or LF is left as it is.
    ''' </summary>
    Private Function CreateOneLine(ByVal arg As String) As String
        arg = arg.Replace(vbTab, "\t")
        arg = arg.Replace(Chr(34), "'")
        Return arg.Replace(Chr(13) & Chr(10), "\n")
    End Function

    ''' <summary>
    ''' Writes one set per curve, named LITH_ plus the curve's DataName. Each set has a DEPTH column
    ''' and a value column named from the curve's Label attribute, sampled PointsPerLine times per
    ''' StepSize.
    ''' </summary>
    Private Sub CreateNumericalDataBase(ByVal Curves() As clsDataCurve, ByVal StepSize As Double, ByVal PointsPerLine As Integer)
        Dim Counter As Integer = 0
        Dim Colname As String
        Dim UnitName As String
        Dim CurrentDepth As Double
        Dim CurrentStartDepth As Double
        Dim TopTick As Double
        ' Sub-step between samples. For example, StepSize 1 with PointsPerLine 5 gives 0.2.
        Dim NewStepSize As Double = StepSize / PointsPerLine
        Dim TickCount As Double
        Dim Value As Double

        ' With PointsPerLine 5 this gives 2; with PointsPerLine 10 it gives 1.
        TickCount = 10 / PointsPerLine

        m_Numbers = New System.Text.StringBuilder

        ' The buffer is created before this test, so a missing curve array still yields an empty
        ' section rather than a Nothing buffer.
        If Curves Is Nothing Then Exit Sub

        For Counter = 0 To UBound(Curves)
            DoEvents()
            m_Numbers.AppendLine("*CONSTANTS")
            m_Numbers.AppendLine("SET = LITH_" & ReplaceSpacesWithUnderLine(Curves(Counter).DataName.ToUpper.Trim))
            m_Numbers.AppendLine("*NAMES")
            m_Numbers.AppendLine("DEPTH          DECMAL   Real")
            Colname = ReplaceSpacesWithUnderLine(CStr(Curves(Counter).CurveAttributes.Item("Label")).ToUpper.Trim)
            UnitName = ReplaceSpacesWithUnderLine(CStr(Curves(Counter).CurveAttributes.Item("Unit")).ToUpper.Trim)

            ' The label is cut to 24 characters so that Space(25 - length) is at least 1 and the
            ' type column lines up after a 25-character name field.
            Colname = Left(Colname, 24)

            m_Numbers.AppendLine(Colname & Space(25 - Colname.Length) & "DECMAL   Real")
            m_Numbers.AppendLine("*DATA")

            For CurrentDepth = m_StartDepth To m_EndDepth Step NewStepSize
                ' Sampling window for ExportNumber. With StepSize 1 and TickCount 2, the window
                ' starts 0.1 above CurrentDepth; with TickCount 1 it starts at CurrentDepth. The
                ' top is nudged 0.0005 past the depth.
                CurrentStartDepth = CurrentDepth - (StepSize * (TickCount - 1) / 10)
                TopTick = CurrentDepth + 0.0005
                Value = Curves(Counter).ExportNumber(CurrentStartDepth, TopTick)
                m_Numbers.AppendLine(Format(CurrentDepth, "####0.00") & "  " & Format(Value, "####0.00"))
            Next CurrentDepth
        Next Counter
    End Sub

    ''' <summary>
    ''' Makes set and column names single tokens, for example "GAMMA RAY" becomes "GAMMA_RAY".
    ''' </summary>
    Private Function ReplaceSpacesWithUnderLine(ByVal arg As String) As String
        Return arg.Replace(" ", "_")
    End Function

    ''' <summary>
    ''' Each step is split into an upper and a lower half. Accessory percentages are summed per
    ''' lithology in Dic, and open runs are tracked in AccDic. When an open accessory no longer
    ''' appears in Dic, a row is written from its start depth to the depth of the current half.
    ''' </summary>
    Private Sub CreateAccessorySection(ByVal Database As clsDataCurve, ByVal StepSize As Double)
        'Accessories are sampled at StepSize rate - unlike DB litho-unit
        Dim Lithologies(1) As String
        Dim CurrentDepth As Double
        Dim CurrentUnit As Integer
        Dim Counter As Integer
        Dim TestCode As String = ""
        Dim AccCode As String
        ' The first index selects the unit (0 upper, 1 lower); the second selects one of its three
        ' accessory slots.
        Dim Accessories(1, 2) As String
        Dim DB As clsLithoData
        ' Dic maps an accessory code to its summed percent for the current lithology. AccDic maps
        ' a code to its open AccessoryFields run.
        Dim Dic As New System.Collections.Hashtable(200)
        Dim AccDic As New System.Collections.Hashtable(200)
        Dim Value As Object
        Dim AccItem As AccessoryFields

        If Database Is Nothing Then Exit Sub

        m_Accessories = New System.Text.StringBuilder
        m_Accessories.AppendLine("*CONSTANTS")
        m_Accessories.AppendLine("SET = LITH_ACCESSORY")
        m_Accessories.AppendLine("*NAMES")
        m_Accessories.AppendLine("DEPTH_FROM          DECMAL   Real")
        m_Accessories.AppendLine("DEPTH_TO            DECMAL   Real")
        m_Accessories.AppendLine("ACCESSORY           Text     Alpha*12")
        m_Accessories.AppendLine("ACCESSORY_PERCENT   DECMAL   Real")
        m_Accessories.AppendLine("*DATA")

        'We ultimately want one unique accessory for every depth - even though the accessory percentage will vary with each step
        For CurrentDepth = m_StartDepth To m_EndDepth Step StepSize
            DoEvents()
            DB = Database.Item(CurrentDepth)
            Lithologies(0) = GetLithoCode(DB.Item("ULitho"))
            Lithologies(1) = GetLithoCode(DB.Item("LLitho"))
            Accessories(0, 0) = GetAccessoryCode(DB.Item("Uac1"))
            Accessories(0, 1) = GetAccessoryCode(DB.Item("Uac2"))
            Accessories(0, 2) = GetAccessoryCode(DB.Item("Uac3"))
            Accessories(1, 0) = GetAccessoryCode(DB.Item("Lac1"))
            Accessories(1, 1) = GetAccessoryCode(DB.Item("Lac2"))
            Accessories(1, 2) = GetAccessoryCode(DB.Item("Lac3"))

            'For each unit - be it upper or lower - the accessories found are summed in the dictionary for the same lithology
            For CurrentUnit = 0 To 1
                ' TestCode persists across halves and steps, so Dic is cleared only when the
                ' lithology changes; while the same lithology continues, the percentages keep
                ' growing.
                If TestCode <> Lithologies(CurrentUnit) Then Dic.Clear()
                TestCode = Lithologies(CurrentUnit)

                If Accessories(CurrentUnit, 0).Trim <> "" Or Accessories(CurrentUnit, 1).Trim <> "" Or Accessories(CurrentUnit, 2).Trim <> "" Then
                    For Counter = 0 To 2
                        If Accessories(CurrentUnit, Counter).Trim <> "" Then
                            If Dic.ContainsKey(Accessories(CurrentUnit, Counter)) Then
                                ' Each slot adds 12.5 times the code's multiplier. For example,
                                ' "AY1" in one slot of two consecutive halves of the same
                                ' lithology gives 12.5 and then 25.0; "BY2" adds 25 per slot.
                                Dic(Accessories(CurrentUnit, Counter)) = CDbl(Dic(Accessories(CurrentUnit, Counter))) + (0.125) * (100) * GetAccessoryMultiplier(Accessories(CurrentUnit, Counter))
                            Else
                                Dic(Accessories(CurrentUnit, Counter)) = (0.125) * (100) * GetAccessoryMultiplier(Accessories(CurrentUnit, Counter))
                            End If
                        End If
                    Next Counter
                End If
                'Now we collect the entered non zero accessories and assign them a depth
                For Each AccCode In m_LookupAccessory.Values
                    If AccCode.Trim <> "" Then
                        If Dic.ContainsKey(AccCode) Then
                            If AccDic.ContainsKey(AccCode) Then
                                Value = AccDic(AccCode)
                                AccItem = Value
                            Else
                                AccItem = New AccessoryFields
                            End If
                            ' A new AccessoryFields has Depth 0, so the start is recorded once per
                            ' run, unless that start lies at or below 0.1. For example, depth 100,
                            ' StepSize 1, lower half gives 100.5.
                            If AccItem.Depth <= 0.1 Then AccItem.Depth = CurrentDepth + CurrentUnit * 0.5 * StepSize
                            ' AccessoryFields is a structure, so AccItem is a copy; storing it
                            ' back on the next line is what keeps the update.
                            AccItem.Percent = CDbl(Dic(AccCode))
                            AccDic(AccCode) = AccItem
                        Else
                            ' The accessory is missing in this half, so its run closes here. For
                            ' example, a run started at 100.5 and absent at the upper half of 102
                            ' is written as "100.50  102.00".
                            If AccDic.ContainsKey(AccCode) Then
                                Value = AccDic(AccCode)
                                AccItem = Value
                                m_Accessories.Append(Format(AccItem.Depth, "#####.00") & "  " & Format(CurrentDepth + CurrentUnit * 0.5 * StepSize, "#####.00") & " ")
                                ' Drops the trailing multiplier digit, so "BY2" is written as
                                ' 'BY'.
                                m_Accessories.Append("'" & AccCode.Substring(0, AccCode.Length - 1) & "' ")
                                m_Accessories.Append(Format(AccItem.Percent, "###.0") & vbCrLf)
                                AccDic.Remove(AccCode)
                            End If
                        End If
                    End If
                Next
            Next CurrentUnit
        Next CurrentDepth

        ' Accessories still open after the last step run to the bottom of that step.
        For Each AccCode In AccDic.Keys
            ' After the loop, CurrentDepth holds the first value past the last step. These rows
            ' follow all the closed rows and keep each run's last summed percent.
            Value = AccDic(AccCode)
            AccItem = Value
            m_Accessories.Append(Format(AccItem.Depth, "#####.00") & "  " & Format(CurrentDepth, "#####.00") & " ")
            m_Accessories.Append("'" & AccCode.Substring(0, AccCode.Length - 1) & "' ")
            m_Accessories.Append(Format(AccItem.Percent, "###.0") & vbCrLf)
        Next
    End Sub

    ''' <summary>
    ''' Writes two rows per StepSize from m_StartDepth to m_EndDepth. Only the lithology curve is
    ''' checked for Nothing; the grain size, porosity and roundness/sorting curves are read at the
    ''' same depths.
    ''' </summary>
    Private Sub CreateLithologySection(ByVal Database As clsDataCurve, ByVal GrainSizeData As clsDataCurve, ByVal PercentPorData As clsDataCurve, ByVal SNDRData As clsDataCurve, ByVal StepSize As Double)
        Dim CurrentDepth As Double, LithData As clsLithoData, GrainData As clsGrainSizeData, PorData As clsPercentPorosityData, SNDR As clsRNDSRTSNDRData

        If Database Is Nothing Then Exit Sub

        m_Lithology = New System.Text.StringBuilder
        m_Lithology.AppendLine("*CONSTANTS")
        m_Lithology.AppendLine("SET = LITH")
        m_Lithology.AppendLine("*NAMES")
        m_Lithology.AppendLine("DEPTH_FROM       DECMAL  Real")
        m_Lithology.AppendLine("DEPTH_TO         DECMAL  Real")
        m_Lithology.AppendLine("ROCK_TYPE        Text    Alpha*12")
        m_Lithology.AppendLine("GRAIN_SIZE       DECMAL  Real")
        m_Lithology.AppendLine("ROUNDNESS        Text    Alpha*5")
        m_Lithology.AppendLine("SORTING          Text    Alpha*5")
        m_Lithology.AppendLine("OILSTAIN         Text    Alpha*5")
        m_Lithology.AppendLine("POROS_GRADE      DECMAL  Real")
        m_Lithology.AppendLine("POROS_TYPE       Text    Alpha*12")
        m_Lithology.AppendLine("*DATA")

        For CurrentDepth = m_StartDepth To m_EndDepth Step StepSize
            DoEvents()
            LithData = Database.Item(CurrentDepth)
            GrainData = GrainSizeData.Item(CurrentDepth)
            PorData = PercentPorData.Item(CurrentDepth)
            SNDR = SNDRData.Item(CurrentDepth)
            WriteDBLine(LithData, GrainData, PorData, SNDR, CurrentDepth, CurrentDepth + StepSize, StepSize)
        Next CurrentDepth
    End Sub

    ''' <summary>
    ''' Only the rock type differs between the two halves. Porosity grade, grain size, roundness,
    ''' sorting, oil stain and porosity type all come from the record's single or upper values and
    ''' are reused for the lower row. For example, StartDepth 100 and StepSize 1 give rows
    ''' 100.00–100.50 and 100.50–101.00.
    ''' </summary>
    Private Sub WriteDBLine(ByVal LithoRecord As clsLithoData, ByVal GrainSizeRecord As clsGrainSizeData, _
                            ByVal PercentPorData As clsPercentPorosityData, ByVal SNDRRecord As clsRNDSRTSNDRData, _
                            ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal StepSize As Double)
        'Each step is written as two lines: the upper and the lower half of the interval

        Dim ULithologyCode As String = GetLithoCode(LithoRecord.Item("ULitho"))
        Dim LLithologyCode As String = GetLithoCode(LithoRecord.Item("LLitho"))
        Dim UPerPor As Byte = PercentPorData.Item("UPerPor")
        Dim LPerPor As Byte = UPerPor
        Dim UGrainSize As Byte = GrainSizeRecord.Item("Ugrnsz")
        Dim LGrainSize As Byte = UGrainSize
        Dim OilStain As String = LithoRecord.Item("OS")
        Dim Porosity As String = LithoRecord.Item("POR")
        Dim URND As String = SNDRRecord.Item("Round")
        Dim USRT As String = SNDRRecord.Item("Sort")

        AppendSingleLine(StartDepth, StartDepth + (0.5 * StepSize), _
                         ULithologyCode, URND, USRT, OilStain, UPerPor, Porosity, UGrainSize)
        AppendSingleLine(StartDepth + (0.5 * StepSize), EndDepth, _
                         LLithologyCode, URND, USRT, OilStain, LPerPor, Porosity, LGrainSize)
    End Sub

    ''' <summary>
    ''' Returns the code quoted, with a trailing space: "Sandstone" becomes "'SS' ". An unknown or
    ''' unmapped name becomes "'' ". The accessory section compares these quoted strings to detect a
    ''' change of lithology.
    ''' </summary>
    Private Function GetLithoCode(ByVal Litho As String) As String
        If Litho Is Nothing Then
            Return "'' "
        Else
            Return "'" & FromDB(m_LookupRockType, Litho) & "' "
        End If
    End Function

    ''' <summary>
    ''' Returns the raw code including its multiplier digit, for example "bent" becomes "BY2". A
    ''' name that is Nothing, unknown or unmapped gives "", which the accessory section skips.
    ''' </summary>
    Private Function GetAccessoryCode(ByVal Acc As String) As String
        If Acc Is Nothing Then
            Return ""
        Else
            Return FromDB(m_LookupAccessory, Acc)
        End If
    End Function

    ''' <summary>
    ''' Parses the last character of a code as the multiplier: "AS2" gives 2 and "earthy1" gives 1.
    ''' Every non-empty code in the accessory table ends in 1 or 2; a blank code gives 0.
    ''' </summary>
    Private Function GetAccessoryMultiplier(ByVal Acc As String) As Double
        Dim Arg As String
        If Acc Is Nothing Then
            Arg = ""
        Else
            Arg = Acc
        End If

        If Arg.Trim = "" Then
            Return 0
        Else
            Return CDbl(Arg.Substring(Arg.Length - 1, 1))
        End If
    End Function

    ''' <summary>
    ''' The append order must match the *NAMES order in CreateLithologySection: rock type, grain
    ''' size, roundness, sorting, oil stain, porosity grade, porosity type. The last call ends the
    ''' row.
    ''' </summary>
    Private Sub AppendSingleLine(ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal RockType As String, _
                                ByVal RND As String, ByVal SRT As String, ByVal OS As String, _
                                ByVal PPor As Byte, ByVal Por As String, ByVal GrnSz As Byte)
        'Note that the rounding values - as well as the sorting, oilstain, and porosity type values are constant over the depth ranging from 
        'Top of Drilling to Bottom of Drilling.

        AppendRockType(RockType, StartDepth, EndDepth)
        AppendGrainsize(GrnSz)
        AppendRounding(RND)
        AppendSorting(SRT)
        AppendOilStain(OS)
        AppendPercentPorosity(PPor)
        AppendPorosityType(Por)

    End Sub

    Private Sub AppendRockType(ByVal RockType As String, ByVal StartDepth As Double, ByVal EndDepth As Double)
        ' Writes the depth pair and the rock type. RockType arrives quoted from GetLithoCode; Trim
        ' removes its trailing space before one separator is added.
        m_Lithology.Append(Format(StartDepth, "#####.00") & "  " & Format(EndDepth, "#####.00") & " " & RockType.Trim & " ")
    End Sub

    Private Sub AppendGrainsize(ByVal GrainSize As Byte)
        'Translates the grain size into the nearest GEOLOG grain size value, "-" when unknown
        Dim Str As String
        ' Maps the value's range to a grade. For example, 20 gives 9 and 5 gives 6; 0 and values
        ' above 63 give "-". Every branch yields non-blank text, so the test below always appends.
        Select Case GrainSize
            Case 32 To 63
                Str = "10 "
            Case 16 To 31
                Str = "9  "
            Case 8 To 15
                Str = "8  "
            Case 4 To 7
                Str = "6  "
            Case 2 To 3
                Str = "4  "
            Case 1
                Str = "2  "
            Case Else
                Str = "-  "
        End Select

        If Str.Trim <> "" Then m_Lithology.Append(Str)

    End Sub

    Private Sub AppendRounding(ByVal Rounding As String)
        ' Looked up case-sensitively, so "Subangular" gives 'a' and "Angular" gives 'A'. An
        ' unknown value gives ''.
        m_Lithology.Append(If(Rounding Is Nothing, "'' ", "'" & FromDB(m_LookupRND, Rounding) & "' "))
    End Sub

    Private Sub AppendSorting(ByVal Sorting As String)
        'sorting, porosity type, and oil-stain are stored in one-off varchar(x) fields
        If Sorting Is Nothing Then
            m_Lithology.Append("'' ")
        Else
            ' Sorting is not looked up: only its first character is written, so a value starting
            ' with "W" becomes 'W'.
            If Sorting.Length > 0 Then
                m_Lithology.Append("'" & Sorting.Substring(0, 1) & "' ")
            Else
                m_Lithology.Append("'' ")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the four names in m_LookupOS produce a code; any other value is written as ''.
    ''' </summary>
    Private Sub AppendOilStain(ByVal OilStain As String)
        'sorting, porosity type, and oil-stain are stored in one-off varchar(x) fields
        m_Lithology.Append(If(OilStain Is Nothing, "'' ", "'" & FromDB(m_LookupOS, OilStain) & "' "))
    End Sub

    Private Sub AppendPercentPorosity(ByVal PercentPorosity As Byte)
        'Translates the porosity value into the GEOLOG porosity grade, "-" when unknown
        Dim Str As String
        ' For example, 10 gives grade 7 and 3 gives 2; 0 and values of 32 or more give "-".
        Select Case PercentPorosity
            Case 16 To 31
                Str = "8  "
            Case 8 To 15
                Str = "7  "
            Case 4 To 7
                Str = "4  "
            Case 2 To 3
                Str = "2  "
            Case 1
                Str = "1  "
            Case Else
                Str = "-  "
        End Select

        m_Lithology.Append(Str)
    End Sub

    ''' <summary>
    ''' Ends the lithology row with CRLF. For example, "fn" gives 'H'.
    ''' </summary>
    Private Sub AppendPorosityType(ByVal Porosity As String)
        'sorting, porosity type, and oil-stain are stored in one-off varchar(x) fields
        m_Lithology.Append((If(Porosity Is Nothing, "'' ", "'" & FromDB(m_LookupPOR, Porosity) & "' ")) & vbCrLf)
    End Sub

    ''' <summary>
    ''' Clears and refills every lookup table, so repeated exports never keep stale entries. Keys
    ''' are matched case-sensitively, and several keys can share a code. An empty value means there
    ''' is no GEOLOG code: rock types then print '' and accessories are skipped.
    ''' </summary>
    Private Sub InitGEOLOGCodes()
        'Lets create the look-up tables here

        'Rock types
        m_LookupRockType.Clear()

        ' The local name refers to the same table, so these assignments fill m_LookupRockType
        ' itself.
        Dim Rock1 As Hashtable = m_LookupRockType
        Rock1("Breccia") = "BR"
        Rock1("Conglomerate") = "CG"
        Rock1("Sandstone") = "SS"
        Rock1("Siltstone") = "ST"
        Rock1("ShaleMedium") = "SH"
        Rock1("ShaleBlack") = "SH"
        Rock1("ShaleLight") = "SH"
        Rock1("ShaleDark") = "SH"
        Rock1("ShaleColored") = "SH"
        Rock1("ShaleBrown") = "SH"
        Rock1("ShaleRed") = "SH"
        Rock1("ClaystoneGrey") = "C"
        Rock1("ClaystoneColored") = "C"
        Rock1("ClaystoneBrown") = "C"
        Rock1("Bentonite") = "B"
        Rock1("ChertLight") = "CH"
        Rock1("ChertDark") = "CH"
        Rock1("MarlstoneCalcareous") = "M"
        Rock1("MarlstoneDolomitic") = "M"
        Rock1("LimestoneMud.") = "LS"
        Rock1("LimestoneGrain.") = "LS"
        Rock1("DolomitePrimary") = "DOL"
        Rock1("DolomiteSecondary") = "DOL"
        Rock1("Siderite") = "SD"
        Rock1("AnhydritePrimary") = "ANHY"
        Rock1("AnhydriteSecondary") = "ANHY"
        Rock1("Gypsum") = "GYP"
        Rock1("Salt") = "HAL"
        Rock1("Sylvite") = "HAL"
        Rock1("Carnallite") = "HAL"
        Rock1("Halite") = "HAL"
        Rock1("Coal") = "CO"
        Rock1("CoalIbd.") = "CO"
        Rock1("IgneousBasic") = "X"
        Rock1("IgneousAcidic") = "X"
        Rock1("Tuff") = "VR"
        Rock1("WeldedTuff") = "VR"
        Rock1("Metamorphic") = ""
        Rock1("Karst") = ""
        Rock1("NoSample") = ""
        Rock1("NotInterpretable") = ""
        Rock1("Questionable") = ""
        Rock1("Unconformity") = ""

        'Accessories - the last character of each code is its multiplier
        m_LookupAccessory.Clear()

        ' Codes ending in 2 add 25 percent per slot and codes ending in 1 add 12.5 percent.
        Dim Access As Hashtable = m_LookupAccessory
        Access("anhy") = "AY1"
        Access("argillite") = "AG1"
        Access("arg") = "AR1"
        Access("bent") = "BY2"
        Access("CemBitSub") = "I1"
        Access("brecc") = ""
        Access("calc") = "LY1"
        Access("carb") = ""
        Access("chertDK") = "HY1"
        Access("chertLT") = "HY1"
        Access("chertTP") = "HY1"
        Access("dol") = "DY1"
        Access("feld") = "FG1"
        Access("ferrpell") = "NF1"
        Access("ferr") = ""
        Access("glau") = "GL1"
        Access("gypsum") = "GY1"
        Access("hvymin") = "QC1"
        Access("kao") = "KY1"
        Access("minxl") = "QC1"
        Access("nodules") = ""
        Access("phos") = "P1"
        Access("pyr") = "PR1"
        Access("salt") = "TC1"
        Access("sdygrns") = ""
        Access("sdy") = "JY1"
        Access("shllam") = "$A1"
        Access("sil") = "SL1"
        Access("slty") = "IY1"
        Access("tuff") = "VY1"
        Access("pbls") = "PB1"
        Access("coal") = "PC1"
        Access("sid") = "RY1"
        Access("mica") = "M1"
        Access("chttrpdk") = "HY1"
        Access("qtz") = "QZ1"
        Access("anhys") = "AS2"
        Access("dols") = "DS2"
        Access("gyps") = "GS2"
        Access("lss") = "LS2"
        Access("cmrls") = "MY1"
        Access("dmrls") = "MY1"
        Access("sdys") = "JS2"
        Access("slts") = "IS2"
        Access("sids") = "RS2"
        Access("earthy") = "earthy1"
        Access("chalky") = "chalk1"
        Access("lithograph.") = "litho1"
        Access("crypto") = "crypto1"
        Access("amph") = "%A1"
        Access("belm") = "S1"
        Access("biocl") = "%B1"
        Access("brac") = "B1"
        Access("bryoz") = "%Y1"
        Access("coral") = "%R1"
        Access("crin") = "%C1"
        Access("echin") = "*1"
        Access("fsrem") = "21"
        Access("pellets") = "%F1"
        Access("fos") = "F1"
        Access("gast") = "G1"
        Access("intcl") = "%I1"
        Access("ool") = "%L1"
        Access("ootoid") = "$L1"
        Access("ostr") = "R1"
        Access("plcy") = "P1"
        Access("pel") = "%P1"
        Access("pis") = "%K1"
        Access("plrem") = "Q1"
        Access("scaph") = "A1"
        Access("skelet") = ""
        Access("strom") = "%S1"
        Access("ceph") = "@1"
        Access("n.desc") = ""
        Access("lamin") = "$A1"
        Access("plspores") = "K1"

        'Roundness
        m_LookupRND.Clear()
        ' Upper-case codes mark the full grade and lower-case codes the "sub" grade.
        Dim rnd As Hashtable = m_LookupRND
        rnd("Angular") = "A"
        rnd("Subangular") = "a"
        rnd("Rounded") = "R"
        rnd("Subrounded") = "r"

        'Oil stain
        m_LookupOS.Clear()
        Dim os As Hashtable = m_LookupOS
        os("dead") = "D"
        os("ques") = "Q"
        os("spot") = "M"
        os("live") = "G"

        'Porosity type
        m_LookupPOR.Clear()
        Dim por As Hashtable = m_LookupPOR
        por("x") = "X"
        por("io") = "L"
        por("v") = "V"
        por("p") = "P"
        por("m") = "M"
        por("o") = "R"
        por("f") = "F"
        por("e") = "E"
        por("fn") = "H"


    End Sub

    ''' <summary>
    ''' Lets the application process pending window messages during the long export loops.
    ''' </summary>
    Private Sub DoEvents()
        Application.DoEvents()
    End Sub

    Private Sub WriteOutData(ByVal FileName As String, ByVal Data As System.Text.StringBuilder, ByVal Append As Boolean)
        Application.DoEvents()
        ' Opens the file with the system's default encoding and a 1,000,000-character buffer; with
        ' Append False any existing file is replaced.
        Dim FStream As New System.IO.StreamWriter(FileName, Append, System.Text.Encoding.Default, 1000000)
        FStream.Write(Data.ToString)
        FStream.Flush()
        FStream.Close()
        Application.DoEvents()
    End Sub

    Private Function FromDB(ByVal db As Hashtable, ByVal arg As String) As String
        'Quick way to find values in the lookup tables
        If arg Is Nothing Then Return ""

        ' A missing key or a Nothing argument gives "", which callers turn into '' or skip.
        If db.ContainsKey(arg) Then
            Return db(arg)
        Else
            Return ""
        End If
    End Function

End Module
