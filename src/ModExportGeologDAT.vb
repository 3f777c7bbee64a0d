''' <summary>
''' Builds each DAT section in its own buffer, then writes the header and all sections to one file
''' in a fixed order. The buffers and depths are module-level. The run trackers of the run
''' writers are also module-level; their last runs are written and they are cleared at the end
''' of each lithology section.
''' </summary>
Module ModExportGeologDAT

    ''' <summary>
    ''' Bounds of every depth loop in the module. ExportGeologDAT passes both to
    ''' LithoData.FindDepthLimits, end variable first, and then formats them for the DEPTH_RANGE
    ''' line and for the depth column of every track definition line.
    ''' </summary>
    Private m_StartDepth As Double
    Private m_EndDepth As Double
    Private m_Units As String
    ''' <summary>
    ''' Set to zero by CreateAllText before the tracks are walked.
    ''' </summary>
    Private m_textCounter As Integer

    ''' <summary>
    ''' Run trackers for the three sections that merge equal neighbouring codes: percent porosity,
    ''' lithology and grain size. Each pairs the code of the open run with the depth where that run
    ''' began. A start depth of -1 means no run is open, and the next Append call then opens one
    ''' instead of writing.
    ''' </summary>
    Private LastPPor As String
    Private PPorStartDepth As Double = -1
    Private LastRock As String
    Private RockStartDepth As Double = -1
    Private LastVal As String
    Private GrnStartDepth As Double = -1

    ''' <summary>
    ''' One buffer per output section. ExportGeologDAT creates each buffer and seeds it with its
    ''' track definition line. The builders then append records, SaveAll writes the buffers in its
    ''' own fixed order, and ReleaseResources empties them and sets them to Nothing, so a builder
    ''' called outside an export finds Nothing here.
    ''' </summary>
    Private m_DATHeader As System.Text.StringBuilder
    Private m_DATNumber As System.Text.StringBuilder
    Private m_DATEng As System.Text.StringBuilder
    Private m_DATDepthColumn As System.Text.StringBuilder
    Private m_DATSideWallCore As System.Text.StringBuilder
    Private m_DATPorosity As System.Text.StringBuilder
    Private m_DATPerCntPor As System.Text.StringBuilder
    Private m_DATLitho As System.Text.StringBuilder
    Private m_DATFossil As System.Text.StringBuilder
    Private m_DATMineral As System.Text.StringBuilder
    Private m_DATStringer As System.Text.StringBuilder
    Private m_DATTextures As System.Text.StringBuilder
    Private m_DATGrainsize As System.Text.StringBuilder
    Private m_DATRounding As System.Text.StringBuilder
    Private m_DATOilStain As System.Text.StringBuilder
    Private m_DATLithoText As System.Text.StringBuilder
    Private m_DATSorting As System.Text.StringBuilder

    ''' <summary>
    ''' Keywords that follow the depth column of a record. Every record line starts with a
    ''' 10-character depth field, then three spaces, then one of these keywords; the null value
    ''' declared here matches the starting value used for curve data.
    ''' </summary>
    Private Const m_MyHeader As String = "HEADER_DATUM       TEXT   "
    Private Const m_MyDepthUnit As String = "DEPTH_UNIT   "
    Private Const m_MyDepthRange As String = "DEPTH_RANGE   "
    Private Const m_MyDepthScale As String = "DEPTH_SCALE   "
    Private Const m_MyNull As String = "NULL_NUMBER   -999.25"
    Private Const m_MySource As String = "SOURCE          WELTALIA"

    Private Const m_MyCurve As String = "CURVE_TRACK   "
    Private Const m_MyCurveScale As String = "CURVE_SCALE   "
    Private Const m_MyCurveData As String = "CURVE_DATUM   "

    Private Const m_MyText As String = "TEXT_TRACK   "
    Private Const m_MyTextData As String = "TEXT_DATUM   "

    Private Const m_MyChoice As String = "CHOICE_TRACK   "
    Private Const m_MyChoiceData As String = "CHOICE_DATUM   "

    ''' <summary>
    ''' Track ids. A track's CHOICE_TRACK or TEXT_TRACK definition and each of its CHOICE_DATUM or
    ''' TEXT_DATUM records carry the same id, which is what ties the records to the track.
    ''' </summary>
    Private Const m_MyEngID As String = "4404   "
    Private Const m_MyDepthColID As String = "4428   "
    Private Const m_MySideWallID As String = "4429   "
    Private Const m_MyPorTypeID As String = "4406   "
    Private Const m_MyPorPerCntID As String = "4407   "
    Private Const m_MyLithoID As String = "4408   "
    Private Const m_MyFossilID As String = "4410   "
    Private Const m_MyMineralID As String = "4411   "
    Private Const m_MyStringerID As String = "4412   "
    Private Const m_MyTextureID As String = "4413   "
    Private Const m_MyGrainSizeID As String = "4414   "
    Private Const m_MyRoundingID As String = "4416   "
    Private Const m_MyOilStainID As String = "4417   "
    Private Const m_MyLithoTextID As String = "4418   "
    Private Const m_MySortingID As String = "4415   "

    ''' <summary>
    ''' Track definitions. In each choice definition, the second number after DEPTH or RANGE equals
    ''' the count of value=label pairs that follow, for example 24 for the lithology codes 1200 to
    ''' 1223 and 3 for sorting. The codes written by the datum records below are drawn from these
    ''' lists.
    ''' </summary>
    Private Const m_MyEngHdr As String = "Eng.  Data    DEPTH"
    Private Const m_MyDpthColHdr As String = "Intervals  RANGE  1   3   2800=NONE   2801=CORE  2802=DST"
    Private Const m_MyEventHdr As String = "Events  DEPTH  1   2    3000=RFT   3001=SIDEWALL"
    Private Const m_MyPorTypeHdr As String = "Porosity Type  DEPTH 1   9   1000=EARTHY  1001=FENEST  1002=FRACTURE  1003=INTER  1004=MOLDIC  1005=ORGANIC  1006=PINPOINT  1007=VUGGY   1008=OOL"
    Private Const m_MyPorPerCntHdr As String = "Porosity RANGE 1   9   24=24%   21=21%   18=18%   15=15%   12=12%   9=9%   6=6%   3=3%   0=0%"
    Private Const m_MyLithoHdr As String = "Lithology RANGE 1   24  1200=ANHY   1201=BENT   1202=BREC   1203=CHT   1204=CLYST   1205=COAL   1206=CONGL  1207=DOL   1208=GYP   1209=IGNE   1210=LMST   1211=META   1212=MRLST   1213=SALT   1214=SHALE   1215=SHCOL   1216=SHGY   1217=SLTST   1218=SS   1219=TILL   1220=BLANK   1221=SID   1222=TUFF   1223=KARST"
    Private Const m_MyFossilHdr As String = "Fossil    DEPTH 1   28 1400=ALGEA   1401=AMPH   1402=BELM   1403=BIOCLST   1404=BRACH   1405=BRYOZOA   1406=CEPHAL   1407=CORAL   1408=CRIN   1409=ECHIN   1410=FISH   1411=FORAM   1412=FOSSIL  1413=GASTRO   1414=OOLITE   1415=OSTRA   1416=PELEC   1417=PELLET   1418=PISOLITE   1419=PLANT   1420=STROM   1421=INTRA   1422=OOT   1423=SCAPH   1424=SKEL   1425=NONDESC   1426=LAM   1427=PLSP"
    Private Const m_MyMineralHdr As String = "Mineral  DEPTH  1   35  1600=ANHY   1601=ARGGRN   1602=ARG   1603=BENT   1604=BIT   1605=BRECFRAC  1606=CALC   1607=CARB  1608=CHTDK   1609=CHTLT   1610=DOL   1611=FELDSPAR   1612=FERRPEL   1613=FERR   1614=GLAU   1615=GYP   1616=HVYMIN   1617=KAOL   1618=MARL   1619=MINXL   1620=NODULE   1621=PHOS   1622=PYR   1623=SALT   1624=SANDY   1625=SILT   1626=SIL   1627=SULPHUR    1628=TUFF   1629=LAMSH   1630=PEBB   1631=COAL   1632=SID   1633=MICA   1634=QUARTZ"
    Private Const m_MyStringerHdr As String = "Stringer   DEPTH  1    11   1800=ANHY   1801=ARG   1802=BENT   1803=COAL   1804=DOL   1805=GYP   1806=LS   1807=MRST   1808=SLTSTRG   1809=SSSTRG   1810=SIDSTRG"
    Private Const m_MyTextureHdr As String = "Texture   DEPTH  1    11   2000=ROUNDST   2001=CHALKY   2002=CRYXLN   2003=EARTHY   2004=FINEXLN   2005=GRAINST   2006=LITHOGR   2007=MICROXLN   2008=MUDST   2009=PACKST   2010=WACKST"
    Private Const m_MyGrnSzHdr As String = "GrainSize  RANGE  1   5   1=1mm   2=1/2mm   4=1/4mm   8=1/8mm   16=1/16mm"
    Private Const m_MyRoundingHdr As String = "Rounding   DEPTH  1   4   2600=ROUNDED   2601=SUBRND   2602=SUBANG   2603=ANGULAR"
    Private Const m_MyOilStHdr As String = "Oil Shows   DEPTH  1   4  2200=EVEN   2201=SPOTTED   2202=QUES   2203=DEAD"
    Private Const m_MyLithoTxtHdr As String = "Geol.  Descrs.     DEPTH"
    Private Const m_MySortingHdr As String = "Sorting DEPTH   1   3   2400=WELL   2401=MODERATE   2402=POOR"

    ''' <summary>
    ''' Separator placed between the depth column and the value fields of most records.
    ''' </summary>
    Private Const m_Spacing As String = "   "
    ''' <summary>
    ''' Right-aligns a depth in a 10-character field with two decimals: 1500 gives "   1500.00" and
    ''' 12.345 gives "     12.35". Format uses the current culture's decimal separator, and a value
    ''' whose text is wider than 10 characters keeps only its last 10.
    ''' </summary>
    Private Function FormatDepth(ByVal arg As Double) As String
        Return (Space(14) + Format(arg, "####0.00")).Substring(Len(Space(14) + Format(arg, "####0.00")) - 10, 10)
    End Function
    ''' <summary>
    ''' Uses the same padding as FormatDepth but is 14 characters wide, for curve values; the null
    ''' value -999.25 becomes seven spaces followed by "-999.25".
    ''' </summary>
    Private Function FormatNumber(ByVal arg As Double) As String
        Return (Space(14) + Format(arg, "####0.00")).Substring(Len(Space(14) + Format(arg, "####0.00")) - 14, 14)
    End Function
    ''' <summary>
    ''' Runs one export from start to end. It sets the depth limits, fills the code tables and
    ''' creates the section buffers with their track lines. It then runs the accessory, lithology,
    ''' curve, text, sidewall and core/DST builders, saves twice and releases the buffers. Build
    ''' order does not set file order; SaveAll does. RootDir and SaveCopyTo are joined to "Well.dat"
    ''' with no separator, so each must already end with one.
    ''' </summary>
    Public Sub ExportGeologDAT(ByVal RootDir As String, _
                                ByVal SaveCopyTo As String, _
                                ByVal Header As IControlLookUp, _
                                ByVal LithoData As clsDataCurve, _
                                ByVal GrainSizeData As clsDataCurve, _
                                ByVal PercentPorData As clsDataCurve, _
                                ByVal SNDRData As clsDataCurve, _
                                ByVal CurvesToExport() As clsDataCurve, _
                                ByVal Tracks() As clsTrackItem, _
                                ByVal StepSize As Double, _
                                ByVal PointsPerLine As Integer)

        Dim sDepthFrom As String
        Dim sDepthTo As String

        ' Every depth range and every stepping loop depends on these two values, so this call must
        ' come before anything else that reads them.
        LithoData.FindDepthLimits(m_EndDepth, m_StartDepth)
        sDepthFrom = FormatDepth(m_StartDepth)
        sDepthTo = FormatDepth(m_EndDepth)

        ' Must run before the builders, which turn names into codes through the tables filled
        ' here. The tables are cleared first, so every export starts from the same content.
        InitDATCodes()

        m_DATHeader = New System.Text.StringBuilder()

        ' Every header line carries the start depth in its depth column. Header values are
        ' concatenated exactly as Header.Item returns them, with no formatting or checks, and the
        ' depth unit is written as M whatever the data holds.
        With m_DATHeader
            .AppendLine(sDepthFrom + "   SOURCE GP.NET")
            .AppendLine(sDepthFrom + "   HEADER_DATUM       TEXT   Well name           " + Header.Item("txtWellName"))
            .AppendLine(sDepthFrom + "   HEADER_DATUM       TEXT   Location            " + WellLocation(Header))
            .AppendLine(sDepthFrom + "   HEADER_DATUM       TEXT   Licence Number      " + Header.Item("txtLicense"))
            .AppendLine(sDepthFrom + "   HEADER_DATUM       TEXT   Spud Date           " + Header.Item("dtpSpudDate1") + " " + Header.Item("dtpSpudTime1"))
            .AppendLine(sDepthFrom + "   HEADER_DATUM       TEXT   Drilling Completed  " + Header.Item("dtpTDDate1") + " " + Header.Item("dtpTDTime1"))
            .AppendLine(sDepthFrom + "   HEADER_DATUM       TEXT   Surface Coordinates " + Header.Item("txtWC1") + " " + Header.Item("txtWC2"))
            .AppendLine(sDepthFrom + "   HEADER_DATUM       TEXT   Ground Elevation    " + Header.Item("txtGL"))
            .AppendLine(sDepthFrom + "   HEADER_DATUM       TEXT   K.B. Elevation      " + Header.Item("txtKB"))
            .AppendLine(sDepthFrom + "   HEADER_DATUM       TEXT   Total Depth         " + Header.Item("txtTDMD1"))
            .AppendLine(sDepthFrom + "   DEPTH_UNIT    M                 ")
            ' Example: limits of 1000 and 1250 give a range whose two fields read 1000.00 and
            ' 1250.00, each right-aligned in 10 characters.
            .AppendLine(sDepthFrom + "   DEPTH_RANGE   " + sDepthFrom + "  " + sDepthTo)
            .AppendLine(sDepthFrom + "   DEPTH_SCALE    240")
            .AppendLine(sDepthFrom + "   NULL_NUMBER   -999.25")
        End With

        ' No definition line is written here, because CreateNumericalDataBase writes a CURVE_TRACK
        ' line for each curve it exports.
        m_DATNumber = New System.Text.StringBuilder()
        m_DATEng = New System.Text.StringBuilder()
        ' Each definition line becomes the first line of its buffer, so it comes before that
        ' track's data in the file. Its id and code list are the same as those in the constants
        ' above.
        m_DATEng.AppendLine(sDepthFrom + "   TEXT_TRACK   4404   Eng.  Data    DEPTH")
        m_DATDepthColumn = New System.Text.StringBuilder()
        ' Interval records are RANGE records with a from depth and a to depth, and
        ' CreateCORE_DST_Intervals fills them. The events track below holds single-depth records
        ' written by CreateSideWallCores.
        m_DATDepthColumn.AppendLine(sDepthFrom + "   CHOICE_TRACK   4428   Intervals  RANGE  1   3   2800=NONE   2801=CORE  2802=DST")
        m_DATSideWallCore = New System.Text.StringBuilder()
        m_DATSideWallCore.AppendLine(sDepthFrom + "   CHOICE_TRACK   4429   Events  DEPTH  1   2    3000=RFT   3001=SIDEWALL")
        m_DATPorosity = New System.Text.StringBuilder()
        m_DATPorosity.AppendLine(sDepthFrom + "   CHOICE_TRACK   4406   Porosity Type  DEPTH 1   9   1000=EARTHY  1001=FENEST  1002=FRACTURE  1003=INTER  1004=MOLDIC  1005=ORGANIC  1006=PINPOINT  1007=VUGGY   1008=OOL")
        m_DATPerCntPor = New System.Text.StringBuilder()
        m_DATPerCntPor.AppendLine(sDepthFrom + "   CHOICE_TRACK   4407   Porosity RANGE 1   9   24=24%   21=21%   18=18%   15=15%   12=12%   9=9%   6=6%   3=3%   0=0%")
        m_DATLitho = New System.Text.StringBuilder()
        m_DATLitho.AppendLine(sDepthFrom + "   CHOICE_TRACK   4408   Lithology RANGE 1   24  1200=ANHY   1201=BENT   1202=BREC   1203=CHT   1204=CLYST   1205=COAL   1206=CONGL  1207=DOL   1208=GYP   1209=IGNE   1210=LMST   1211=META   1212=MRLST   1213=SALT   1214=SHALE   1215=SHCOL   1216=SHGY   1217=SLTST   1218=SS   1219=TILL   1220=BLANK   1221=SID   1222=TUFF   1223=KARST")
        m_DATFossil = New System.Text.StringBuilder()
        m_DATFossil.AppendLine(sDepthFrom + "   CHOICE_TRACK   4410   Fossil    DEPTH 1   28 1400=ALGEA   1401=AMPH   1402=BELM   1403=BIOCLST   1404=BRACH   1405=BRYOZOA   1406=CEPHAL   1407=CORAL   1408=CRIN   1409=ECHIN   1410=FISH   1411=FORAM   1412=FOSSIL  1413=GASTRO   1414=OOLITE   1415=OSTRA   1416=PELEC   1417=PELLET   1418=PISOLITE   1419=PLANT   1420=STROM   1421=INTRA   1422=OOT   1423=SCAPH   1424=SKEL   1425=NONDESC   1426=LAM   1427=PLSP")
        m_DATMineral = New System.Text.StringBuilder()
        m_DATMineral.AppendLine(sDepthFrom + "   CHOICE_TRACK   4411   Mineral  DEPTH  1   35  1600=ANHY   1601=ARGGRN   1602=ARG   1603=BENT   1604=BIT   1605=BRECFRAC  1606=CALC   1607=CARB  1608=CHTDK   1609=CHTLT   1610=DOL   1611=FELDSPAR   1612=FERRPEL   1613=FERR   1614=GLAU   1615=GYP   1616=HVYMIN   1617=KAOL   1618=MARL   1619=MINXL   1620=NODULE   1621=PHOS   1622=PYR   1623=SALT   1624=SANDY   1625=SILT   1626=SIL   1627=SULPHUR    1628=TUFF   1629=LAMSH   1630=PEBB   1631=COAL   1632=SID   1633=MICA   1634=QUARTZ")
        m_DATStringer = New System.Text.StringBuilder()
        m_DATStringer.AppendLine(sDepthFrom + "   CHOICE_TRACK   4412   Stringer   DEPTH  1    11   1800=ANHY   1801=ARG   1802=BENT   1803=COAL   1804=DOL   1805=GYP   1806=LS   1807=MRST   1808=SLTSTRG   1809=SSSTRG   1810=SIDSTRG")
        m_DATTextures = New System.Text.StringBuilder()
        m_DATTextures.AppendLine(sDepthFrom + "   CHOICE_TRACK   4413   Texture   DEPTH  1    11   2000=ROUNDST   2001=CHALKY   2002=CRYXLN   2003=EARTHY   2004=FINEXLN   2005=GRAINST   2006=LITHOGR   2007=MICROXLN   2008=MUDST   2009=PACKST   2010=WACKST")
        m_DATGrainsize = New System.Text.StringBuilder()
        m_DATGrainsize.AppendLine(sDepthFrom + "   CHOICE_TRACK   4414   GrainSize  RANGE  1   5   1=1mm   2=1/2mm   4=1/4mm   8=1/8mm   16=1/16mm")
        m_DATRounding = New System.Text.StringBuilder()
        m_DATRounding.AppendLine(sDepthFrom + "   CHOICE_TRACK   4416   Rounding   DEPTH  1   4   2600=ROUNDED   2601=SUBRND   2602=SUBANG   2603=ANGULAR")
        m_DATSorting = New System.Text.StringBuilder()
        m_DATSorting.AppendLine(sDepthFrom + "   CHOICE_TRACK   4415   Sorting DEPTH   1   3   2400=WELL   2401=MODERATE   2402=POOR")
        m_DATOilStain = New System.Text.StringBuilder()
        m_DATOilStain.AppendLine(sDepthFrom + "   CHOICE_TRACK   4417   Oil Shows   DEPTH  1   4  2200=EVEN   2201=SPOTTED   2202=QUES   2203=DEAD")
        m_DATLithoText = New System.Text.StringBuilder()
        m_DATLithoText.AppendLine(sDepthFrom + "   TEXT_TRACK   4418   Geol.  Descrs.     DEPTH")

        ' Do Accessories
        CreateAccessorySection(LithoData, StepSize)

        ' Do Lithology and Grain size
        CreateLithologySection(LithoData, GrainSizeData, PercentPorData, SNDRData, StepSize)

        'Do numerical data
        CreateNumericalDataBase(CurvesToExport, StepSize, PointsPerLine)

        'Do all the Text
        CreateAllText(Tracks)

        ' Both calls read only Header and write only their own buffers. They can run anywhere
        ' after the buffers are created, as long as they come before SaveAll.
        CreateSideWallCores(Header)
        CreateCORE_DST_Intervals(Header)
        ' The first save overwrites any existing file, and the second writes an identical copy
        ' under SaveCopyTo. Both read the same buffers, so the release must wait until both saves
        ' are done.
        SaveAll(RootDir + "Well.dat")
        SaveAll(SaveCopyTo + "Well.dat")
        ReleaseResources()
    End Sub
    ''' <summary>
    ''' Scans the header keys txtSideWallCoreDepth0 to txtSideWallCoreDepth60 and writes one
    ''' SIDEWALL event (3001) for each usable depth. Keys that return Nothing, text that is not
    ''' numeric and depths of zero or below are skipped. Example: "1523.4" gives a record whose two
    ''' depth fields both read 1523.40.
    ''' </summary>
    Private Sub CreateSideWallCores(ByVal Header As IControlLookUp)
        Dim Depth As Double
        Dim DPT As String
        Dim sArg As String

        For i2 As Integer = 0 To 60
            If Not Header.Item("txtSideWallCoreDepth" + i2.ToString.Trim) Is Nothing Then
                sArg = Header.Item("txtSideWallCoreDepth" + i2.ToString.Trim)
                If IsNumeric(sArg) Then
                    Depth = CDbl(sArg)
                    If Depth > 0 Then
                        DPT = FormatDepth(Depth) + m_Spacing
                        DPT = DPT + "CHOICE_DATUM   4429   " + FormatDepth(Depth) + "   3001"
                        m_DATSideWallCore.AppendLine(DPT)
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Runs the same scan for cores (txtCoreFrom/txtCoreTo 0 to 20, code 2801) and for drill stem
    ''' tests (txtDSTFrom/txtDSTTo 0 to 20, code 2802), writing into the Intervals track. Only the
    ''' From value is tested for presence and sign; the To depth is never compared with the From
    ''' depth.
    ''' </summary>
    Private Sub CreateCORE_DST_Intervals(ByVal header As IControlLookUp)
        Dim DepthFrom As Double
        Dim DepthTo As Double
        Dim sArg1, sArg2 As String
        Dim sArgs() As String

        For i2 As Integer = 0 To 20
            If Not header.Item("txtCoreFrom" + i2.ToString.Trim) Is Nothing Then
                sArg1 = header.Item("txtCoreFrom" + i2.ToString.Trim)
                sArg2 = header.Item("txtCoreTo" + i2.ToString.Trim)
                If IsNumeric(sArg1) Then
                    DepthFrom = CDbl(sArg1)
                    ' Only the From value is checked. A To value that is not numeric gives a
                    ' zero-length interval at the From depth.
                    If IsNumeric(sArg2) Then DepthTo = CDbl(sArg2) Else DepthTo = DepthFrom
                    If DepthFrom > 0 Then
                        With m_DATDepthColumn
                            ' Field order is depth column, keyword and id, from depth, spacing, to
                            ' depth, code. Example: a core from 1500 to 1518 gives "   1500.00
                            ' CHOICE_DATUM   4428         1500.00      1518.00   2801".
                            sArgs = New String(5) {FormatDepth(DepthFrom), _
                                                  "   CHOICE_DATUM   4428      ", _
                                                  FormatDepth(DepthFrom), _
                                                  m_Spacing, _
                                                  FormatDepth(DepthTo), _
                                                  "   2801"}
                            .AppendLine(String.Concat(sArgs))
                        End With
                    End If
                End If
            End If
        Next
        ' Mirrors the core loop with the DST keys and code 2802. Because the two loops run one
        ' after the other, every DST record follows all core records in the buffer.
        For i2 As Integer = 0 To 20
            If Not header.Item("txtDSTFrom" + i2.ToString.Trim) Is Nothing Then
                sArg1 = header.Item("txtDSTFrom" + i2.ToString.Trim)
                sArg2 = header.Item("txtDSTTo" + i2.ToString.Trim)
                If IsNumeric(sArg1) Then
                    DepthFrom = CDbl(sArg1)
                    If IsNumeric(sArg2) Then DepthTo = CDbl(sArg2) Else DepthTo = DepthFrom
                    If DepthFrom > 0 Then
                        With m_DATDepthColumn
                            sArgs = New String(5) {FormatDepth(DepthFrom), _
                                                  "   CHOICE_DATUM   4428      ", _
                                                  FormatDepth(DepthFrom), _
                                                  m_Spacing, _
                                                  FormatDepth(DepthTo), _
                                                  "   2802"}
                            .AppendLine(String.Concat(sArgs))
                        End With
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Walks Tracks from index 0 and stops at the first Nothing entry, so the array needs a Nothing
    ''' after its last track, and entries past that gap are never read. Only tracks whose
    ''' CanAcceptText is true are passed on, and each appends to the Eng. Data or the Geol. Descrs.
    ''' buffer.
    ''' </summary>
    Private Sub CreateAllText(ByVal Tracks() As clsTrackItem)
        Dim iCounter As Integer = 0
        m_textCounter = 0

        While Not Tracks(iCounter) Is Nothing
            DoEvents()
            If Tracks(iCounter).CanAcceptText Then
                CreateTextFromTrack(Tracks(iCounter))
            End If
            iCounter += 1

        End While
    End Sub
    ''' <summary>
    ''' Turns the text objects of one track into text records. Tracks with FixedTextBoxWidth set go
    ''' to the Geol. Descrs. track (4418), placed at the first number of the item's Interval when
    ''' there is one, or else at its Depth. Other tracks go to the Eng. Data track (4404) at Depth.
    ''' Items without a usable positive depth are dropped.
    ''' </summary>
    Private Sub CreateTextFromTrack(ByVal track As clsTrackItem)
        Dim TextCollection As clsTextObject
        Dim TextItems() As clsTextItem
        Dim Myargs() As String
        Dim iCounter As Integer
        Dim depth As Double
        Dim sText As String
        Dim Strng1 As String
        Dim sInterval As String
        Dim sDepth As String
        Dim sXX As String
        Dim DPT() As String
        Dim Fix As Boolean
        Dim UseDepth As Boolean

        ' A track without an "objText" entry contributes nothing.
        TextCollection = track("objText")

        If TextCollection Is Nothing Then
            Exit Sub
        End If

        TextItems = TextCollection.RenderToLabel(0, 99999)

        iCounter = 0
        ' Characters used to split Interval text: the two brackets and the hyphen. Example:
        ' "[1500.0-1502.5]" splits into "1500.0" and "1502.5", and only the first part is used.
        sXX = "[]-"
        Fix = track.FixedTextBoxWidth

        If TextItems Is Nothing Then Exit Sub

        For iCounter = 0 To UBound(TextItems)
            ' Each text is wrapped in single quotes here, and CreateOneLine later turns its CR LF
            ' pairs into \n.
            sText = "'" + CStr(TextItems(iCounter).Item("Text")) + "'"
            sInterval = TextItems(iCounter).Item("Interval")
            sDepth = TextItems(iCounter).Item("Depth")
            ' A Depth that is not numeric becomes -1, which the depth > 0 tests below reject, just
            ' as they reject a depth of zero.
            If IsNumeric(sDepth) Then
                depth = CDbl(sDepth)
            Else
                depth = -1
            End If

            If Fix Then
                If sInterval <> "" Then
                    ' RemoveEmptyEntries drops the empty part that a leading "[" would leave, so
                    ' Myargs(0) is the first number. If that part is not numeric, CDbl raises an
                    ' error and ends the export.
                    Myargs = sInterval.Split(sXX.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
                    With m_DATLithoText
                        ' When an Interval is present, the item's own Depth is not consulted, and
                        ' the record carries the interval's top in both depth fields.
                        DPT = {FormatDepth(CDbl(Myargs(0))), "   TEXT_DATUM   4418   ", FormatDepth(CDbl(Myargs(0))), m_Spacing, CreateOneLine(sText)}
                        .AppendLine(String.Concat(DPT))
                    End With
                Else
                    If depth > 0 Then
                        With m_DATLithoText
                            DPT = {FormatDepth(depth), "   TEXT_DATUM   4418   ", FormatDepth(depth), m_Spacing, CreateOneLine(sText)}
                            .AppendLine(String.Concat(DPT))
                        End With
                    End If
                End If
            Else
                If depth > 0 Then
                    With m_DATEng
                        DPT = {FormatDepth(depth), "   TEXT_DATUM   4404   ", FormatDepth(depth), m_Spacing, CreateOneLine(sText)}
                        .AppendLine(String.Concat(DPT))
                    End With
                End If

            End If
        Next


    End Sub
    ''' <summary>
    ''' Keeps a text record on one line by turning each CR LF pair into the two characters backslash
    ''' and n. A lone CR or LF is left as it is.
    ''' </summary>
    Private Function CreateOneLine(ByVal arg As String) As String
        Dim sb As String

        sb = arg.Replace(ControlChars.CrLf, "\n")

        Return sb
    End Function
    ''' <summary>
    ''' Writes point records for accessories. Each step has three upper slots, placed at the step's
    ''' top, and three lower slots, placed half a step down; with StepSize 1 at 1500 they land at
    ''' 1500.00 and 1500.50. StepSize must be positive, because a zero step never advances the
    ''' Double counter.
    ''' </summary>
    Private Sub CreateAccessorySection(ByVal Database As clsDataCurve, ByVal StepSize As Double)
        Dim iCounter As Double
        Dim DBRec As clsLithoData
        Dim SecondHalfDepth As Double

        If Database Is Nothing Then Exit Sub

        For iCounter = m_StartDepth To m_EndDepth Step StepSize
            DoEvents()
            DBRec = Database.Item(iCounter)

            ' Names missing from the accessory table give an empty code, which matches no range in
            ' ParseAccessories and is dropped. An accessory repeated in several slots is written
            ' once for each slot.
            ParseAccessories(GetAccessoryCode(CStr(DBRec("Uac1"))).Trim(), iCounter)
            ParseAccessories(GetAccessoryCode(CStr(DBRec("Uac2"))).Trim(), iCounter)
            ParseAccessories(GetAccessoryCode(CStr(DBRec("Uac3"))).Trim(), iCounter)

            SecondHalfDepth = iCounter + 0.5 * StepSize

            ParseAccessories(GetAccessoryCode(CStr(DBRec("Lac1"))).Trim(), SecondHalfDepth)
            ParseAccessories(GetAccessoryCode(CStr(DBRec("Lac2"))).Trim(), SecondHalfDepth)
            ParseAccessories(GetAccessoryCode(CStr(DBRec("Lac3"))).Trim(), SecondHalfDepth)
        Next

    End Sub
    ''' <summary>
    ''' For each curve, writes a CURVE_TRACK line and then one CURVE_DATUM record every
    ''' StepSize/PointsPerLine from the start depth to the end depth. Wherever a new scale begins, a
    ''' CURVE_SCALE record comes before the datum. Curve ids are "4401" followed by the two-digit
    ''' curve index, so the first curve is 440100.
    ''' </summary>
    Private Sub CreateNumericalDataBase(ByVal Curves() As clsDataCurve, ByVal StepSize As Double, ByVal PointsPerLine As Integer)
        Dim iCounter As Integer = 0
        Dim sForb As String
        Dim DepthLabel As String
        Dim CurveLabel As String
        Dim sCategory As String
        Dim CurveNumber As String
        Dim ScaleSet As clsScaleObject
        Dim Scale As clsScaleItem
        Dim DFTStep As Double
        Dim ScaleStep As Double
        Dim T1 As Double
        Dim T2 As Double
        Dim DepthThis As Double
        Dim ValueHere As Double
        Dim sValueHere As String
        ' Spacing of the datum records. Example: StepSize 1 and PointsPerLine 4 give 0.25, which
        ' means four records per step.
        Dim LineStep As Double = CDbl(StepSize / PointsPerLine)
        Dim DepthSTR As String
        Dim S3 As String
        Dim DPT() As String

        ' With PointsPerLine 4 this value is 2.5; it sets how far above each datum the value
        ' window starts (see T1).
        ScaleStep = CDbl(10 / PointsPerLine)
        ' This starting value matches the NULL_NUMBER declared in the header.
        ValueHere = -999.25
        ' Track lines and scale lines carry the start depth in their depth column, while datum
        ' records carry their own depth.
        DepthSTR = FormatDepth(m_StartDepth)

        S3 = m_Spacing

        If Curves Is Nothing Then
            Exit Sub
        End If

        For iCounter = 0 To UBound(Curves)
            DoEvents()
            CurveLabel = CStr(Curves(iCounter).CurveAttributes("Label")).ToUpper.Trim
            sCategory = CStr(Curves(iCounter).CurveAttributes("Unit")).ToUpper.Trim

            ' Index 3 gives "03"; from index 100 on, the text grows to three digits.
            CurveNumber = FormatCurve(iCounter)

            ScaleSet = Curves(iCounter).Scales

            With m_DATNumber
                DPT = {DepthSTR, S3, m_MyCurve, "4401", CurveNumber, S3}
                .Append(String.Concat(DPT))
                ' Second half of the track line: the label and unit, both upper-cased and trimmed,
                ' then the record spacing, for example "0.25".
                DPT = {CurveLabel, S3, sCategory, S3, Format(LineStep, "##0.00"), vbCrLf}
                .Append(String.Concat(DPT))
            End With

            For DepthThis = m_StartDepth To m_EndDepth Step LineStep

                ' The value window runs from StepSize*(ScaleStep-1)/10 above the datum depth to
                ' 0.0005 past it. Example: StepSize 1, PointsPerLine 4 and depth 1500.25 give T1 =
                ' 1500.25 - 1.5/10 = 1500.10 and T2 = 1500.2505.
                T1 = DepthThis - StepSize * (ScaleStep - 1) / 10
                T2 = DepthThis + 0.0005

                ' Whatever ExportNumber returns for this window is written as the datum value,
                ' padded to 14 characters by FormatNumber.
                ValueHere = Curves(iCounter).ExportNumber(T1, T2)

                Scale = ScaleSet.ScaleAtDepth(DepthThis)
                DepthLabel = FormatDepth(DepthThis)

                If Not Scale Is Nothing Then
                    ' A scale record is written only at the depth where IsScaleFromDepth reports a
                    ' scale starting. Each scale change therefore appears once, just before that
                    ' depth's datum, and carries the scale's low and high limits.
                    If Scale.IsScaleFromDepth(DepthThis) Then
                        With m_DATNumber
                            DPT = {DepthSTR, S3, m_MyCurveScale, "4401", CurveNumber, S3}
                            .Append(String.Concat(DPT))
                        End With

                        m_DATNumber.Append(DepthLabel + S3 + FormatScales(Scale) + vbCrLf)
                    End If
                End If

                With m_DATNumber
                    ' The datum record holds the depth twice: once in the depth column and again
                    ' just before the value.
                    DPT = {DepthLabel, S3, m_MyCurveData, "4401", CurveNumber, S3}
                    .Append(String.Concat(DPT))
                End With
                m_DATNumber.Append(DepthLabel + S3 + FormatNumber(ValueHere) + vbCrLf)

            Next
        Next

    End Sub

    ''' <summary>
    ''' Joins the low and high limits with one space, using Double.ToString, which follows the
    ''' current culture.
    ''' </summary>
    Private Function FormatScales(ByVal arg As clsScaleItem) As String
        Return arg.ScaleLow.ToString + " " + arg.ScaleHigh.ToString
    End Function
    Private Function FormatCurve(ByVal arg As Integer) As String
        Return Format(arg, "00")
    End Function

    ''' <summary>
    ''' Builds the run-merged tracks for percent porosity, lithology and grain size, and the
    ''' half-step point tracks for porosity type, rounding, sorting and oil show. At each step all
    ''' four curves are read at the same depth. Only Database is checked for Nothing; the other
    ''' three curves are read on every step.
    ''' </summary>
    Private Sub CreateLithologySection(ByVal Database As clsDataCurve, ByVal GrainSizeData As clsDataCurve, ByVal PercentPorData As clsDataCurve, ByVal SNDRData As clsDataCurve, ByVal StepSize As Double)
        Dim iCounter As Double
        Dim LithoDatabaseRecord As clsLithoData
        Dim GrainSizeRecord As clsGrainSizeData
        Dim PercentPorRecord As clsPercentPorosityData
        Dim SNDRRecord As clsRNDSRTSNDRData

        If Database Is Nothing Then Exit Sub
        ' Clearing the trackers first ensures that no run left open by an earlier export carries
        ' over into this one.
        PPorStartDepth = -1
        RockStartDepth = -1
        GrnStartDepth = -1

        ' Example: start 1000, end 1002 and StepSize 1 visit 1000, 1001 and 1002. On exit the
        ' counter is 1003, the bottom of the last step, and that value becomes the end of every
        ' run still open.
        For iCounter = m_StartDepth To m_EndDepth Step StepSize
            DoEvents()
            LithoDatabaseRecord = Database.Item(iCounter)
            GrainSizeRecord = GrainSizeData.Item(iCounter)
            PercentPorRecord = PercentPorData.Item(iCounter)
            SNDRRecord = SNDRData.Item(iCounter)

            WriteDBLine(LithoDatabaseRecord, GrainSizeRecord, PercentPorRecord, SNDRRecord, iCounter, iCounter + StepSize, StepSize)

        Next
        ' After the loop iCounter holds the end of the last step.
        FlushRuns(iCounter)

    End Sub
    ''' <summary>
    ''' Run records put the run's top in the depth column, then the keyword and id, then the from
    ''' and to depths back to back, separated only by each field's padding, and finally the spacing
    ''' and the code.
    ''' </summary>
    Private Sub FlushRuns(ByVal EndDepth As Double)
        ' Writes the run still open in each run writer, ending at EndDepth, and clears the trackers.
        If PPorStartDepth >= 0 Then
            ' Example: a run of "18 " from 1500 to 1503 gives "   1500.00   CHOICE_DATUM   4407
            ' 1500.00   1503.00   18".
            m_DATPerCntPor.AppendLine(FormatDepth(PPorStartDepth) + "   CHOICE_DATUM   4407   " + FormatDepth(PPorStartDepth) + FormatDepth(EndDepth) + m_Spacing + LastPPor.Trim)
        End If
        If RockStartDepth >= 0 Then
            m_DATLitho.AppendLine(FormatDepth(RockStartDepth) + "   CHOICE_DATUM   4408   " + FormatDepth(RockStartDepth) + FormatDepth(EndDepth) + m_Spacing + LastRock.Trim)
        End If
        If GrnStartDepth >= 0 Then
            m_DATGrainsize.AppendLine(FormatDepth(GrnStartDepth) + "   CHOICE_DATUM   4414   " + FormatDepth(GrnStartDepth) + FormatDepth(EndDepth) + m_Spacing + LastVal)
        End If
        PPorStartDepth = -1
        RockStartDepth = -1
        GrnStartDepth = -1
    End Sub
    ''' <summary>
    ''' Splits one step into an upper half, which takes the upper rock and upper grain size, and a
    ''' lower half, which takes the lower rock and lower grain size. Both halves receive the upper
    ''' percent porosity value, UPerPor.
    ''' </summary>
    Private Sub WriteDBLine(ByVal Record As clsLithoData, _
                            ByVal GrainSizeRecord As clsGrainSizeData, _
                            ByVal PercentPorRecord As clsPercentPorosityData, _
                            ByVal SNDRRecord As clsRNDSRTSNDRData, _
                            ByVal StartDepth As Double, _
                            ByVal EndDepth As Double, _
                            ByVal StepSize As Double)

        Dim URock, LRock, RND, SRT, OS As String
        Dim Por As String
        Dim UGrn, LGRn As Byte
        Dim UPPor As Byte

        ' Fields are read by name. The three Byte variables take numeric fields by implicit
        ' conversion, so a value outside 0 to 255 raises an overflow.
        URock = Record("ULitho")
        LRock = Record("LLitho")
        UPPor = PercentPorRecord("UPerPor")
        LGRn = GrainSizeRecord("Lgrnsz")
        UGrn = GrainSizeRecord("Ugrnsz")
        OS = Record("OS")
        Por = Record("POR")
        RND = SNDRRecord("Round")
        SRT = SNDRRecord("Sort")

        ' Only the rock type and grain size differ between the two half-steps. Rounding, sorting,
        ' oil show and both porosities come from the same records and are written at both
        ' the top and the midpoint. Example: StepSize 1 at 1500 writes them at 1500.00 and
        ' 1500.50.
        AppendSingleLine(StartDepth, StartDepth + 0.5 * StepSize, URock, RND, SRT, OS, UPPor, Por, UGrn)
        AppendSingleLine(StartDepth + 0.5 * StepSize, EndDepth, LRock, RND, SRT, OS, UPPor, Por, LGRn)


    End Sub

    ''' <summary>
    ''' Converts the raw values to codes and hands each code to its writer at StartDepth. Rock,
    ''' grain size and percent porosity go to run writers that write only when the code changes.
    ''' Rounding, sorting, oil show and porosity type are written as point records whenever their
    ''' code is not empty.
    ''' </summary>
    Private Sub AppendSingleLine(ByVal StartDepth As Double, _
                                 ByVal EndDepth As Double, _
                                 ByVal RockType As String, _
                                 ByVal RND As String, _
                                 ByVal SRT As String, _
                                 ByVal OS As String, _
                                 ByVal PPor As Byte, _
                                 ByVal Por As String, _
                                 ByVal GrnSz As Byte)

        AppendRockType(GetLithoCode(RockType), StartDepth)
        AppendGrainsize(GetGrainsizeCode(GrnSz), StartDepth)
        AppendRounding(GetRNDCode(RND), StartDepth)
        AppendSorting(GetSRTCode(SRT), StartDepth)
        AppendOilStain(GetOSCode(OS), StartDepth)
        AppendPercentPorosity(GetPercentPorosityCode(PPor), StartDepth)
        AppendPorosity(GetPORCode(Por), StartDepth)

    End Sub
    Private Sub AppendPercentPorosity(ByVal PPor As String, ByVal StartDepth As Double)
        Dim PPorRun As String
        ' LastPPor and PPorStartDepth are module-level, so they keep their values between calls
        ' within one export. A run is written only when a different code arrives, and it
        ' spans from the depth where it began to the depth of the change.

        PPorRun = ""

        ' The first call of an export only opens a run, so the comparison below finds the codes
        ' equal and writes nothing.
        If PPorStartDepth < 0 Then
            PPorStartDepth = StartDepth
            LastPPor = PPor
        End If

        ' Example: codes "18 " at 1500 and 1500.5 followed by "24 " at 1501 write a run from 1500
        ' to 1501 with code 18, then open a new run at 1501. The comparison is trimmed, so padding
        ' differences never split a run.
        If LastPPor.Trim <> PPor.Trim Then
            PPorRun = FormatDepth(PPorStartDepth) + "   CHOICE_DATUM   4407   "
            PPorRun = PPorRun + FormatDepth(PPorStartDepth) + FormatDepth(StartDepth) + m_Spacing + LastPPor.Trim
            m_DATPerCntPor.AppendLine(PPorRun)
            PPorStartDepth = StartDepth
            LastPPor = PPor
        End If
    End Sub
    Private Sub AppendRockType(ByVal RockType As String, ByVal StartDepth As Double)
        Dim sRockRun As String
        ' Module-level, as in AppendPercentPorosity: the current rock run and its top depth survive
        ' between calls within one export.

        sRockRun = ""

        ' An empty code, which GetLithoCode gives for an unknown or missing name, becomes 1220,
        ' listed as BLANK in the lithology definition. Gaps therefore form BLANK runs rather than
        ' empty ones.
        If RockType Is Nothing Or RockType.Trim = "" Then RockType = "1220" ' if it is nothing then set it to blank

        If RockStartDepth < 0 Then
            RockStartDepth = StartDepth
            LastRock = RockType
        End If

        ' Uses the same change rule as the porosity writer: a run's bottom is the top of the
        ' half-step where the new rock begins.
        If LastRock.Trim <> RockType.Trim Then
            sRockRun = FormatDepth(RockStartDepth) + "   CHOICE_DATUM   4408   "
            sRockRun = sRockRun + FormatDepth(RockStartDepth) + FormatDepth(StartDepth) + m_Spacing + LastRock.Trim
            m_DATLitho.AppendLine(sRockRun)
            RockStartDepth = StartDepth
            LastRock = RockType
        End If
    End Sub
    ''' <summary>
    ''' Routes a code to its track by code band. The ranges compare strings, which agrees with
    ''' numeric order for the four-digit codes of the accessory table. An empty code, or any code
    ''' outside every band, is ignored. Example: "1412" falls in the fossil band.
    ''' </summary>
    Private Sub ParseAccessories(ByVal Acc As String, ByVal Depth As Double)
        Select Case Acc
            Case "1600" To "1634" 'Mineral
                AppendMineral(Acc, Depth)
            Case "1800" To "1810" 'stringers
                AppendStringer(Acc, Depth)
            Case "2000" To "2010" 'Texture
                AppendTexture(Acc, Depth)
            Case "1400" To "1427" 'Fossil
                AppendFossil(Acc, Depth)
        End Select

    End Sub
    ''' <summary>
    ''' The accessory writers write one point record per call with no run merging: depth column,
    ''' keyword and id, depth, spacing, then the code.
    ''' </summary>
    Private Sub AppendFossil(ByVal Fos As String, ByVal Depth As Double)
        Dim str As String
        str = FormatDepth(Depth) + "   CHOICE_DATUM   4410   "
        str = str + FormatDepth(Depth) + m_Spacing + Fos
        m_DATFossil.AppendLine(str)
    End Sub
    Private Sub AppendMineral(ByVal Min As String, ByVal Depth As Double)
        Dim str As String
        str = FormatDepth(Depth) + "   CHOICE_DATUM   4411   "
        str = str + FormatDepth(Depth) + m_Spacing + Min
        m_DATMineral.AppendLine(str)
    End Sub
    Private Sub AppendStringer(ByVal str As String, ByVal Depth As Double)
        Dim str1 As String
        str1 = FormatDepth(Depth) + "   CHOICE_DATUM   4412   "
        str1 = str1 + FormatDepth(Depth) + m_Spacing + str
        m_DATStringer.AppendLine(str1)
    End Sub

    Private Sub AppendTexture(ByVal txt As String, ByVal Depth As Double)
        Dim str As String
        str = FormatDepth(Depth) + "   CHOICE_DATUM   4413   "
        str = str + FormatDepth(Depth) + m_Spacing + txt
        m_DATTextures.AppendLine(str)

    End Sub
    ''' <summary>
    ''' Example: a grain size byte of 20 at the top and 5 at the midpoint gives codes "1  " and "4
    ''' ", so the "1  " run closes at the midpoint.
    ''' </summary>
    Private Sub AppendGrainsize(ByVal Grnsz As String, ByVal Depth As Double)
        Dim str As String
        ' Module-level run tracking, as in AppendRockType. Here LastVal is written untrimmed, so the
        ' three-character padding appears in the file.

        If GrnStartDepth < 0 Then
            GrnStartDepth = Depth
            LastVal = Grnsz
        End If

        If LastVal.Trim() <> Grnsz.Trim() Then
            str = FormatDepth(GrnStartDepth) + "   CHOICE_DATUM   4414   "
            str = str + FormatDepth(GrnStartDepth) + FormatDepth(Depth) + m_Spacing + LastVal
            m_DATGrainsize.AppendLine(str)
            LastVal = Grnsz
            GrnStartDepth = Depth
        End If
    End Sub
    ''' <summary>
    ''' The four point writers skip empty codes. Codes from the Get…Code helpers carry a trailing
    ''' space, so an unknown name arrives as a single space, trims to empty and is skipped, while
    ''' known codes are written with that trailing space.
    ''' </summary>
    Private Sub AppendPorosity(ByVal por As String, ByVal Depth As Double)
        Dim str As String
        If por.Trim() = "" Then Exit Sub
        str = FormatDepth(Depth) + "   CHOICE_DATUM   4406   "
        str = str + FormatDepth(Depth) + m_Spacing + por
        m_DATPorosity.AppendLine(str)
    End Sub
    Private Sub AppendRounding(ByVal rnd As String, ByVal Depth As Double)
        Dim str As String
        If rnd.Trim() = "" Then Exit Sub
        str = FormatDepth(Depth) + "   CHOICE_DATUM   4416   "
        str = str + FormatDepth(Depth) + m_Spacing + rnd
        m_DATRounding.AppendLine(str)
    End Sub
    Private Sub AppendSorting(ByVal srt As String, ByVal Depth As Double)
        Dim str As String
        If srt.Trim() = "" Then Exit Sub
        str = FormatDepth(Depth) + "   CHOICE_DATUM   4415   "
        str = str + FormatDepth(Depth) + m_Spacing + srt
        m_DATSorting.AppendLine(str)
    End Sub

    Private Sub AppendOilStain(ByVal OS As String, ByVal Depth As Double)
        Dim str As String
        If OS.Trim() = "" Then Exit Sub
        str = FormatDepth(Depth) + "   CHOICE_DATUM   4417   "
        str = str + FormatDepth(Depth) + m_Spacing + OS
        m_DATOilStain.AppendLine(str)
    End Sub
    ''' <summary>
    ''' Fills the name-to-code tables. Hashtable keys compare case-sensitively by default, so record
    ''' values must match these keys exactly, including the trailing dot of names such as
    ''' "LimestoneMud.". Several names share one code; for example, every shale name except
    ''' ShaleColored maps to 1214.
    ''' </summary>
    Private Sub InitDATCodes()
        m_LookupRockType.Clear()
        m_LookupAccessory.Clear()
        m_LookupOS.Clear()
        m_LookupPOR.Clear()
        m_LookupRND.Clear()
        m_LookupSRT.Clear()

        With m_LookupRockType
            .Item("Breccia") = "1202"
            .Item("Conglomerate") = "1206"
            .Item("Sandstone") = "1218"
            .Item("Siltstone") = "1217"
            .Item("ShaleMedium") = "1214"
            .Item("ShaleBlack") = "1214"
            .Item("ShaleLight") = "1214"
            .Item("ShaleDark") = "1214"
            .Item("ShaleColored") = "1215"
            .Item("ShaleBrown") = "1214"
            .Item("ShaleRed") = "1214"
            .Item("ClaystoneGrey") = "1204"
            .Item("ClaystoneColored") = "1204"
            .Item("ClaystoneBrown") = "1204"
            .Item("Bentonite") = "1201"
            .Item("ChertLight") = "1203"
            .Item("ChertDark") = "1203"
            .Item("MarlstoneCalcareous") = "1212"
            .Item("MarlstoneDolomitic") = "1212"
            .Item("LimestoneMud.") = "1210"
            .Item("LimestoneGrain.") = "1210"
            .Item("DolomitePrimary") = "1207"
            .Item("DolomiteSecondary") = "1207"
            .Item("Siderite") = "1221"
            .Item("AnhydritePrimary") = "1200"
            .Item("AnhydriteSecondary") = "1200"
            .Item("Gypsum") = "1208"
            .Item("Salt") = "1213"
            .Item("Sylvite") = "1213"
            .Item("Carnallite") = "1213"
            .Item("Halite") = "1213"
            .Item("Coal") = "1205"
            .Item("CoalIbd.") = "1205"
            .Item("IgneousBasic") = "1209"
            .Item("IgneousAcidic") = "1209"
            .Item("Tuff") = "1222"
            .Item("WeldedTuff") = "1222"
            .Item("Metamorphic") = "1211"
            .Item("Karst") = "1223"
            .Item("NoSample") = "1220"
            .Item("NotInterpretable") = "1220"
            .Item("Questionable") = "1220"
            .Item("Unconformity") = "1220"
        End With

        ' One table serves four tracks: mineral (16xx), stringer (18xx), texture (20xx) and fossil
        ' (14xx) codes sit together, and ParseAccessories separates them by range.
        With m_LookupAccessory
            .Item("anhy") = "1600"
            .Item("argillite") = "1601"
            .Item("arg") = "1602"
            .Item("bent") = "1603"
            .Item("CemBitSub") = "1604"
            .Item("brecc") = "1605"
            .Item("calc") = "1606"
            .Item("carb") = "1607"
            .Item("chertDK") = "1608"
            .Item("chertLT") = "1609"
            .Item("chertTP") = "1608"
            .Item("dol") = "1610"
            .Item("feld") = "1611"
            .Item("ferrpell") = "1612"
            .Item("ferr") = "1613"
            .Item("glau") = "1614"
            .Item("gypsum") = "1615"
            .Item("hvymin") = "1616"
            .Item("kao") = "1617"
            .Item("minxl") = "1619"
            .Item("nodules") = "1620"
            .Item("phos") = "1621"
            .Item("pyr") = "1622"
            .Item("salt") = "1623"
            .Item("sdygrns") = "1624"
            .Item("sdy") = "1624"
            .Item("shllam") = "1629"
            .Item("sil") = "1626"
            .Item("slty") = "1625"
            .Item("tuff") = "1628"
            .Item("pbls") = "1630"
            .Item("coal") = "1631"
            .Item("sid") = "1632"
            .Item("mica") = "1633"
            .Item("chttrpdk") = "1608"
            .Item("qtz") = "1634"

            .Item("anhys") = "1800"
            .Item("dols") = "1804"
            .Item("gyps") = "1805"
            .Item("lss") = "1806"
            .Item("cmrls") = "1807"
            .Item("dmrls") = "1807"
            .Item("sdys") = "1809"
            .Item("slts") = "1808"
            .Item("sids") = "1810"

            .Item("earthy") = "2003"
            .Item("chalky") = "2001"
            .Item("lithograph.") = "2006"
            .Item("crypto") = "2002"

            .Item("amph") = "1401"
            .Item("belm") = "1402"
            .Item("biocl") = "1403"
            .Item("brac") = "1404"
            .Item("bryoz") = "1405"
            .Item("coral") = "1407"
            .Item("crin") = "1408"
            .Item("echin") = "1409"
            .Item("fsrem") = "1410"
            .Item("pellets") = "1417"
            .Item("fos") = "1412"
            .Item("gast") = "1413"
            .Item("intcl") = "1421"
            .Item("ool") = "1414"
            .Item("ootoid") = "1422"
            .Item("ostr") = "1415"
            .Item("plcy") = "1416"
            .Item("pel") = "1417"
            .Item("pis") = "1418"
            .Item("plrem") = "1419"
            .Item("scaph") = "1423"
            .Item("skelet") = "1424"
            .Item("strom") = "1420"
            .Item("ceph") = "1406"
            .Item("n.desc") = "1425"
            .Item("lamin") = "1426"
            .Item("plspores") = "1427"
        End With

        With m_LookupRND
            .Item("Angular") = "2603"
            .Item("Subangular") = "2602"
            .Item("Rounded") = "2600"
            .Item("Subrounded") = "2601"
        End With

        ' These names differ from the labels in the oil show definition; "live" maps to 2200,
        ' which is listed there as EVEN.
        With m_LookupOS
            .Item("dead") = "2203"
            .Item("ques") = "2202"
            .Item("spot") = "2201"
            .Item("live") = "2200"
        End With

        With m_LookupSRT
            .Item("Well") = "2400"
            .Item("Moderate") = "2401"
            .Item("Poor") = "2402"
        End With

        ' Porosity type keys are one- or two-letter abbreviations, matched against the POR field
        ' with no trimming. Example: "v" gives 1007, listed as VUGGY in the definition.
        With m_LookupPOR
            .Item("x") = "1003"
            .Item("io") = "1008"
            .Item("v") = "1007"
            .Item("p") = "1006"
            .Item("m") = "1004"
            .Item("o") = "1005"
            .Item("f") = "1002"
            .Item("e") = "1000"
            .Item("fn") = "1001"
        End With

    End Sub

    ''' <summary>
    ''' Unlike the other lookups, this one adds no trailing space; its caller trims the result
    ''' anyway.
    ''' </summary>
    Private Function GetAccessoryCode(ByVal Acc As String) As String

        If Acc Is Nothing Then Return "" ' No code here
        Return FromDB(m_LookupAccessory, Acc)

    End Function
    ''' <summary>
    ''' The trailing space pads every known code. An unknown name returns a single space, which the
    ''' rock writer treats as empty.
    ''' </summary>
    Private Function GetLithoCode(ByVal Lith As String) As String

        If Lith Is Nothing Then Return "" ' NO code
        Return FromDB(m_LookupRockType, Lith) + " "

    End Function
    Private Function GetPORCode(ByVal POR As String) As String
        If POR Is Nothing Then Return ""
        Return FromDB(m_LookupPOR, POR) + " "
    End Function
    Private Function GetSRTCode(ByVal SRT As String) As String
        If SRT Is Nothing Then Return ""
        Return FromDB(m_LookupSRT, SRT) + " "
    End Function
    Private Function GetOSCode(ByVal OS As String) As String
        If OS Is Nothing Then Return ""
        Return FromDB(m_LookupOS, OS) + " "
    End Function
    Private Function GetRNDCode(ByVal Roundness As String) As String

        If Roundness Is Nothing Then Return ""
        Return FromDB(m_LookupRND, Roundness) + " "

    End Function
    ''' <summary>
    ''' Maps the raw byte by bands: 16 to 31 give 24, 8 to 15 give 18, 4 to 7 give 12, 2 or 3 give
    ''' 6, and 1 gives 3. Zero and values from 32 up fall to "0  ". Example: 10 gives "18 ". Every
    ''' code is padded to three characters.
    ''' </summary>
    Private Function GetPercentPorosityCode(ByVal PercentPorosity As Byte) As String
        Select Case PercentPorosity
            Case 16 To 31
                Return "24 "
            Case 8 To 15
                Return "18 "
            Case 4 To 7
                Return "12 "
            Case 2 To 3
                Return "6  "
            Case 1
                Return "3  "
            Case Else
                Return "0  "
        End Select
    End Function
    ''' <summary>
    ''' Bands of the raw grain size byte: 16 to 63 give "1  ", 8 to 15 give "2  ", 4 to 7 give "4
    ''' ", 2 or 3 give "8  ", and 1 gives "16 ". Zero and values of 64 or more give "0  ". Example:
    ''' 12 gives "2  ".
    ''' </summary>
    Private Function GetGrainsizeCode(ByVal GrainSize As Byte) As String
        Select Case GrainSize
            Case 32 To 63
                Return "1  "
            Case 16 To 31
                Return "1  "
            Case 8 To 15
                Return "2  "
            Case 4 To 7
                Return "4  "
            Case 2 To 3
                Return "8  "
            Case 1
                Return "16 "
            Case Else
                Return "0  "
        End Select

    End Function
    ''' <summary>
    ''' Sets the file layout. The header comes first and overwrites the file, and each section is
    ''' then appended in this order, which differs from the order in which the sections were built.
    ''' </summary>
    Private Sub SaveAll(ByVal FileName As String)
        WriteOutData(FileName, m_DATHeader, False)
        WriteOutData(FileName, m_DATNumber, True)
        WriteOutData(FileName, m_DATEng, True)
        WriteOutData(FileName, m_DATDepthColumn, True)
        WriteOutData(FileName, m_DATSideWallCore, True)
        WriteOutData(FileName, m_DATPorosity, True)
        WriteOutData(FileName, m_DATPerCntPor, True)
        WriteOutData(FileName, m_DATLitho, True)
        WriteOutData(FileName, m_DATFossil, True)
        WriteOutData(FileName, m_DATMineral, True)
        WriteOutData(FileName, m_DATStringer, True)
        WriteOutData(FileName, m_DATTextures, True)
        WriteOutData(FileName, m_DATGrainsize, True)
        WriteOutData(FileName, m_DATRounding, True)
        WriteOutData(FileName, m_DATSorting, True)
        WriteOutData(FileName, m_DATOilStain, True)
        WriteOutData(FileName, m_DATLithoText, True)
    End Sub
    ''' <summary>
    ''' Empties every section buffer and drops it, so the next export starts from the new buffers
    ''' that ExportGeologDAT creates. The run trackers and the lookup tables are left as they are.
    ''' </summary>
    Private Sub ReleaseResources()
        m_DATHeader.Remove(0, m_DATHeader.Length)
        m_DATNumber.Remove(0, m_DATNumber.Length)
        m_DATEng.Remove(0, m_DATEng.Length)
        m_DATDepthColumn.Remove(0, m_DATDepthColumn.Length)
        m_DATSideWallCore.Remove(0, m_DATSideWallCore.Length)
        m_DATPorosity.Remove(0, m_DATPorosity.Length)
        m_DATPerCntPor.Remove(0, m_DATPerCntPor.Length)
        m_DATLitho.Remove(0, m_DATLitho.Length)
        m_DATFossil.Remove(0, m_DATFossil.Length)
        m_DATMineral.Remove(0, m_DATMineral.Length)
        m_DATStringer.Remove(0, m_DATStringer.Length)
        m_DATTextures.Remove(0, m_DATTextures.Length)
        m_DATGrainsize.Remove(0, m_DATGrainsize.Length)
        m_DATRounding.Remove(0, m_DATRounding.Length)
        m_DATSorting.Remove(0, m_DATSorting.Length)
        m_DATOilStain.Remove(0, m_DATOilStain.Length)
        m_DATLithoText.Remove(0, m_DATLithoText.Length)
        m_DATHeader = Nothing
        m_DATNumber = Nothing
        m_DATEng = Nothing
        m_DATDepthColumn = Nothing
        m_DATSideWallCore = Nothing
        m_DATPorosity = Nothing
        m_DATPerCntPor = Nothing
        m_DATLitho = Nothing
        m_DATFossil = Nothing
        m_DATMineral = Nothing
        m_DATStringer = Nothing
        m_DATTextures = Nothing
        m_DATGrainsize = Nothing
        m_DATRounding = Nothing
        m_DATSorting = Nothing
        m_DATOilStain = Nothing
        m_DATLithoText = Nothing
    End Sub
    ''' <summary>
    ''' Opens the file once per section: Append False creates or truncates the file, while True adds
    ''' to its end. Encoding.Default is the platform's default encoding, and the writer's buffer
    ''' holds 1,000,000 characters. Application.DoEvents lets pending window messages run before and
    ''' after each write.
    ''' </summary>
    Private Sub WriteOutData(ByVal FileName As String, ByVal Data As System.Text.StringBuilder, ByVal Append As Boolean)

        Dim DATFile As System.IO.StreamWriter

        Application.DoEvents()

        DATFile = New System.IO.StreamWriter(FileName, Append, System.Text.Encoding.Default, 1000000)

        DATFile.Write(Data.ToString)
        DATFile.Flush()
        DATFile.Close()


        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Returns "" for a Nothing argument or for a key the table lacks, so callers never receive
    ''' Nothing. Values that are found are converted with CStr.
    ''' </summary>
    Private Function FromDB(ByVal db As Hashtable, ByVal arg As String) As String

        If arg Is Nothing Then Return ""

        If db.ContainsKey(arg) Then
            Return CStr(db.Item(arg))
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' These tables are created once with the module and kept across exports; InitDATCodes clears
    ''' and refills them at the start of each export. The numbers are initial capacities only.
    ''' </summary>
    Private m_LookupRockType As New Hashtable(200)
    Private m_LookupAccessory As New Hashtable(200)
    Private m_LookupOS As New Hashtable(10)
    Private m_LookupRND As New Hashtable(10)
    Private m_LookupPOR As New Hashtable(10)
    Private m_LookupSRT As New Hashtable(10)

End Module
