''' <summary>
''' Holds program-wide names, fixed settings and, above all, the string keys under which tracks,
''' text boxes, legends, lithology, curve attributes, render state and header fields keep their
''' values. Code elsewhere looks values up by these strings, so a key must match exactly what was
''' used when the item was stored. Several groups share one string, such as "Text", "Color", "Width"
''' and "TrackID". Some track and render keys also appear as literals in other files:
''' clsPictureBrush reads "UnitWidth", and DataCurveAtMouse reads "Rndr_Scale", "Rndr_Trans_X",
''' "Rndr_Trans_Y" and "Width". Changing a value here therefore does not change those lookups.
''' </summary>
Module ModConstants

    'Constant for using on all forms

    'Font Name
    Public Const FONT_NAME As String = "Arial"

    ''' <summary>
    ''' Declared as Integer, so code using it as a size receives three million with no conversion.
    ''' </summary>
    Public Const STREAM_BUFFER_SIZE As Integer = 3000000

    'Used for the grid lines in the picture box control
    Public GRID_COLOR As Color = System.Drawing.Color.FromArgb(200, 200, 200)

    ''' <summary>
    ''' Only the string value goes into a collection, so renaming a constant is harmless, but
    ''' changing its value breaks lookups of anything stored under the old string.
    ''' </summary>
    Public Const POR_SET As String = "Por_Set"
    Public Const GRNZ_SET As String = "Grn_Set"

    ''' <summary>
    ''' A Double of 80; this module does not fix its scale, so check the code that applies it before
    ''' changing it.
    ''' </summary>
    Public Const ANNOT_TRANSPARANCY As Double = 80

    ''' <summary>
    ''' The value ends with a space, so text appended directly after the program name is already
    ''' separated from it.
    ''' </summary>
    Public Const PROGRAM_NAME As String = "WeltaLia "
    Public Const PROGRAM_DB_REFERENCE As String = "WELTALIA" 'Used for the pictures and Tops database. Must be compatible with LMark.
    Public Const PROGRAM_PREFIX As String = "GP"
    ''' <summary>
    ''' Because this is a Const, any test on it is settled when the program is built, so changing it
    ''' needs a rebuild rather than a setting.
    ''' </summary>
    Public Const PROGRAM_WELLFILE_HELP As Boolean = True

    ''' <summary>
    ''' Inches is also the unit DataCurveAtMouse converts mouse positions into before asking each
    ''' curve's IsCurveSelected whether it is hit.
    ''' </summary>
    Public Const CURVE_HOT_REGION As Double = 0.075 'In inches

    'Text boxes
    Public Const TXT_TEXT As String = "Text"
    Public Const TXT_FONT As String = "Font"
    ''' <summary>
    ''' TXT_LEFT, TXT_WIDTH and TXT_HEIGHT hold the same strings as TRK_LEFT, TRK_WIDTH and
    ''' TRK_HEIGHT, and TXT_COLOR equals LGND_COLOR and ATTR_COLOR. The prefixes tell these groups
    ''' apart only in code, not in the stored keys.
    ''' </summary>
    Public Const TXT_LEFT As String = "Left"
    Public Const TXT_TOP As String = "Top"
    Public Const TXT_BOLD As String = "Bold"
    Public Const TXT_UNDERLINE As String = "Underline"
    Public Const TXT_ITALIC As String = "Italic"
    Public Const TXT_COLOR As String = "Color"
    Public Const TXT_JUSTIFY As String = "Justify"
    Public Const TXT_DEPTH As String = "Depth"
    Public Const TXT_KEY As String = "Key"
    Public Const TXT_WIDTH As String = "Width"
    Public Const TXT_HEIGHT As String = "Height"
    Public Const TXT_INTERVAL As String = "Interval"
    Public Const TXT_SURVEYTEXT As String = "Survey"

    'Legends
    Public Const LGND_TEXT As String = "Text"
    Public Const LGND_LINESTYLE As String = "LineStyle"
    Public Const LGND_COLOR As String = "Color"

    'Wells
    Public Const WELL_HEADER As String = "objHeader"
    Public Const WELL_TRACKS As String = "objTrack"

    'Track
    'TrackItem keys
    Public Const TRK_TEXTOBJECT As String = "objText"
    ''' <summary>
    ''' The object keys here carry an obj prefix, like the WELL_ and DATA_ object keys, which keeps
    ''' them distinct from plain keys such as Left or Type.
    ''' </summary>
    Public Const TRK_LEGENDOBJECT As String = "objLegend"
    Public Const TRK_IMAGEOBJECT As String = "objImage"
    Public Const TRK_ZONEOBJECT As String = "objZone" 'A zone at given depths
    'Track Items
    Public Const TRK_LEFT As String = "Left"
    Public Const TRK_WIDTH As String = "Width"
    Public Const TRK_HEIGHT As String = "Height"
    Public Const TRK_TYPE As String = "Type"
    ''' <summary>
    ''' UnitWidth is the key clsPictureBrush reads, as a literal, for the pixel width of its tiled
    ''' bitmap and of each tile drawn into it.
    ''' </summary>
    Public Const TRK_UNITWIDTH As String = "UnitWidth"
    Public Const TRK_UNITHEIGHT As String = "UnitHeight"
    ''' <summary>
    ''' Same value as DATA_TRACKID, so track entries and data entries store their track id under one
    ''' identical key.
    ''' </summary>
    Public Const TRK_TRACKID As String = "TrackID"
    Public Const TRK_TRACKKEY As String = "TrackKey"
    Public Const TRK_STARTDPTH As String = "StartDepth"
    Public Const TRK_ENDDEPTH As String = "EndDepth"
    'Arrows
    Public Const TRK_ARROWOBJECT As String = "objArrows"     ' A track arrows at given depth

    'Data
    Public Const DATA_TRACKID As String = "TrackID"
    Public Const DATA_SCALES As String = "objScales"
    Public Const DATA_ATTRIBUTES As String = "objAttributes"
    Public Const DATA_ANNOTATIONS As String = "objAnnotation"
    ''' <summary>
    ''' DATA_ARROWS and TRK_ARROWOBJECT both hold "objArrows", so arrows are keyed by the same
    ''' string in track and data collections.
    ''' </summary>
    Public Const DATA_ARROWS As String = "objArrows"

    'Litho
    Public Const LITH_UPPER As String = "ULitho"
    Public Const LITH_LOWER As String = "LLitho"
    ''' <summary>
    ''' Uac1 to Uac3 and Lac1 to Lac3 form two sets of three numbered keys. The numbers exist only
    ''' inside the strings, so code handling a set must name each value explicitly.
    ''' </summary>
    Public Const LITH_UAC1 As String = "Uac1"
    Public Const LITH_UAC2 As String = "Uac2"
    Public Const LITH_UAC3 As String = "Uac3"
    Public Const LITH_LAC1 As String = "Lac1"
    Public Const LITH_LAC2 As String = "Lac2"
    Public Const LITH_LAC3 As String = "Lac3"
    Public Const LITH_OS As String = "OS"
    Public Const LITH_POR As String = "POR"
    Public Const LITH_UPERPOR As String = "UPerPor"
    Public Const LITH_LPERPOR As String = "LPerPor"
    Public Const LITH_UGRNSZ As String = "Ugrnsz"
    Public Const LITH_LGRNSZ As String = "Lgrnsz"
    Public Const LITH_SORTING As String = "Sort"
    Public Const LITH_ROUNDING As String = "Round"
    Public Const LITH_SNEIDER As String = "Sneider"
    Public Const LITH_PERCENTLITHO As String = "Plitho" 'THis must be added in sneider coll with collection
    Public Const LITH_TSE As String = "TSE"
    Public Const LITH_FOSSIL As String = "Fossil"
    Public Const LITH_STRINGER As String = "Stringer"
    Public Const LITH_ACCESSORY As String = "Accessory"
    Public Const LITH_LITHOLOGY As String = "Lithology"
    Public Const LITH_TYPE_EDIT As String = "LithologyType"

    ''' <summary>
    ''' Each of TOZ, BOZ and TOF here has its own pair of keys below, formed by appending _Start and
    ''' _End, as does TVD. For example, TOZ gives TOZ_Start and TOZ_End, so each range lives under
    ''' two separate keys.
    ''' </summary>
    Public Const LITH_TOZ As String = "TOZ"
    Public Const LITH_BOZ As String = "BOZ"
    Public Const LITH_TOF As String = "TOF"
    Public Const LITH_BOF As String = "BOF"

    Public Const LITH_TVD_START As String = "TVD_Start"
    Public Const LITH_TVD_END As String = "TVD_End"
    Public Const LITH_TOZ_START As String = "TOZ_Start"
    Public Const LITH_TOZ_END As String = "TOZ_End"
    Public Const LITH_TOF_START As String = "TOF_Start"
    Public Const LITH_TOF_END As String = "TOF_End"
    Public Const LITH_BOZ_START As String = "BOZ_Start"
    Public Const LITH_BOZ_END As String = "BOZ_End"
    Public Const LITH_BOF_START As String = "BOF_Start"
    Public Const LITH_BOF_END As String = "BOF_End"

    'Datacurve
    Public Const ATTR_CURVEID As String = "CurveID"
    ''' <summary>
    ''' ATTR_COLOR and ATTR_LINESTYLE repeat the legend values Color and LineStyle, so curve
    ''' attributes and legends name these properties with identical keys.
    ''' </summary>
    Public Const ATTR_COLOR As String = "Color"
    Public Const ATTR_LINESTYLE As String = "LineStyle"
    Public Const ATTR_LINEWIDTH As String = "LineWidth"
    Public Const ATTR_HATCHSTYLE As String = "HatchStyle"
    Public Const ATTR_PLOTTHISCURVE As String = "PlotThisCurve"
    Public Const ATTR_WRAP As String = "Wrap"
    Public Const ATTR_PLOTANNOT As String = "PlotAnnotation"
    Public Const ATTR_SCALING As String = "Scaling"
    Public Const ATTR_LABEL As String = "Label"
    Public Const ATTR_UNITS As String = "Unit"
    Public Const ATTR_PLOTTYPE As String = "PlotType"
    Public Const ATTR_PLOTWHICH As String = "PlotWhich"
    Public Const ATTR_PLOTFREQ As String = "PlotFreq"

    'Renders saved in datacurve collection for storing values
    Public Const RENDER_STARTDEPTH As String = "Rndr_startdepth"
    ''' <summary>
    ''' The start depth, stop depth and unit height render keys carry an Rndr_ prefix, which keeps
    ''' them distinct from the track keys StartDepth, EndDepth and UnitHeight.
    ''' </summary>
    Public Const RENDER_STOPDEPTH As String = "Rndr_stopdepth"
    Public Const RENDER_UNITHEIGHT As String = "Rndr_UnitHeight"
    ''' <summary>
    ''' Read back as a percentage: DataCurveAtMouse divides the stored Rndr_Scale by 100, so 150
    ''' means 1.5 times and 100 means one-to-one inches.
    ''' </summary>
    Public Const RENDER_ATSCALE As String = "Rndr_Scale"
    'This should be kept constant for every well
    Public Const RENDER_FAST As String = "Rndr_Fast"
    ''' <summary>
    ''' Rndr_Trans_X and Rndr_Trans_Y hold the offsets DataCurveAtMouse reads from the track and
    ''' passes to TranslateTransform, in inches since it sets PageUnit to Inch first. Rndr_Trans_Y
    ''' is also subtracted from the mouse y.
    ''' </summary>
    Public Const RENDER_TRANSLATE_X As String = "Rndr_Trans_X"
    Public Const RENDER_TRANSLATE_Y As String = "Rndr_Trans_Y"

    'Depth
    Public Const DEPTH_LEFTSIDE As String = "Depth_LS"
    Public Const DEPTH_RIGHTSIDE As String = "Depth_RS"
    Public Const DEPTH_BITORIENTATION As String = "Depth_Bit"

    'Menus
    Public Const MAIN_MENU_DELETE As String = "Menu_Delete"

    'Header
    Public Const HEADER_DONE As String = "Hdr_Done"
    Public Const HEADER_LASTY As String = "Hrd_LastY"
    Public Const HEADER_PRINTHEADERTYPE As String = "Hdr_PrintType"
    ''' <summary>
    ''' From here to HEADER_WIRELINE_COMMENT the values carry txt, cmb, dt or dtp prefixes, apart
    ''' from CoreNumber. The prefix is part of the key, so it must be kept when looking fields up.
    ''' </summary>
    Public Const HEADER_COMPANY As String = "txtCompany"
    Public Const HEADER_WELLNAME As String = "txtWellName"
    Public Const HEADER_LOCATION As String = "cmbLocation"
    Public Const HEADER_BOTTOM_HOLE_LOCATION As String = "txtBottomHoleLocation"
    Public Const HEADER_LAT_DEG As String = "txtLatDeg"
    Public Const HEADER_LAT_MIN As String = "txtLatMin"
    Public Const HEADER_LAT_SEC As String = "txtLatSec"
    Public Const HEADER_PROVINCE As String = "txtProvince"
    Public Const HEADER_LONGITUDE_DEG As String = "txtLongDeg"
    Public Const HEADER_LONGITUDE_MIN As String = "txtLongMin"
    Public Const HEADER_LONGITUDE_SEC As String = "txtLongSec"
    Public Const HEADER_LOCATION2 As String = "txtLocation"
    Public Const HEADER_COUNTRY As String = "txtCountry"
    Public Const HEADER_WELLTYPE As String = "cmbWellType"
    Public Const HEADER_FIELD As String = "txtField"
    Public Const HEADER_LICENSE As String = "txtLicense"
    Public Const HEADER_AFE As String = "txtAFE"
    Public Const HEADER_UWI As String = "txtUWI"
    Public Const HEADER_KB As String = "txtKB"
    Public Const HEADER_KBCSG As String = "txtKBCSG"
    Public Const HEADER_GL As String = "txtGL"
    Public Const HEADER_RT As String = "txtRT"
    Public Const HEADER_TOD_MD As String = "txtTOD_MD"
    Public Const HEADER_TOS_MD As String = "txtTOS_MD"
    Public Const HEADER_TOD_TVD As String = "txtTOD_TVD"
    Public Const HEADER_TOS_TVD As String = "txtTOS_TVD"
    Public Const HEADER_WELLCOMMENTS As String = "txtWellComments"
    Public Const HEADER_CLFILE As String = "txtCLFileNo"
    Public Const HEADER_SAMPLEQUALITYFROM As String = "txtSQFrom"
    Public Const HEADER_SAMPLEQUALITYTO As String = "txtSQTo"
    Public Const HEADER_SAMPLEQUALITY As String = "txtSQ"
    Public Const HEADER_TD_MD1 As String = "txtTDMD1"
    Public Const HEADER_TD_TVD1 As String = "txtTDTVD1"
    Public Const HEADER_TD_MD2 As String = "txtTDMD2"
    Public Const HEADER_TD_TVD2 As String = "txtTDTVD2"
    Public Const HEADER_BOTTOMFORMATION As String = "txtBF"
    ''' <summary>
    ''' The age digits run one ahead of the constant names. The bottom formation age is cmbAge1, and
    ''' producing formation ages 1 to 3 are cmbAge2 to cmbAge4, so HEADER_PRODUCINGFORMATION_AGE1
    ''' stores under cmbAge2.
    ''' </summary>
    Public Const HEADER_BOTTOMFORMATION_AGE As String = "cmbAge1"
    Public Const HEADER_PRODUCINGFORMATION1 As String = "txtPD1"
    Public Const HEADER_PRODUCINGFORMATION_AGE1 As String = "cmbAge2"
    Public Const HEADER_PRODUCINGFORMATION2 As String = "txtPD2"
    Public Const HEADER_PRODUCINGFORMATION_AGE2 As String = "cmbAge3"
    Public Const HEADER_PRODUCINGFORMATION3 As String = "txtPD3"
    Public Const HEADER_PRODUCINGFORMATION_AGE3 As String = "cmbAge4"
    Public Const HEADER_WELLSTATUS As String = "cmbWS"
    Public Const HEADER_WELLCOORDINATES1 As String = "txtWC1"
    Public Const HEADER_WELLCOORDINATES2 As String = "txtWC2"
    Public Const HEADER_BOTTOMCOORDINATES1 As String = "txtBC1"
    Public Const HEADER_BOTTOMCOORDINATES2 As String = "txtBC2"
    Public Const HEADER_SERVICE_FROM As String = "dtServiceFrom"
    Public Const HEADER_SERVICE_TO As String = "dtServiceTo"
    Public Const HEADER_SAMPLEDATA_FROM As String = "txtDataFrom"
    Public Const HEADER_SAMPLEDATA_TO As String = "txtDataTo"
    Public Const HEADER_SAMPLEDATA_INTERVAL As String = "txtDataInterval"
    Public Const HEADER_GASDATA_FROM As String = "txtGasFrom"
    Public Const HEADER_GASDATA_TO As String = "txtGasTo"
    Public Const HEADER_SPUDDATE1 As String = "dtpSpudDate1"
    Public Const HEADER_SPUDTIME1 As String = "dtpSpudTime1"
    Public Const HEADER_TDDATE1 As String = "dtpTDDate1"
    Public Const HEADER_TDTIME1 As String = "dtpTDTime1"
    Public Const HEADER_CONSULTING_FIRM As String = "txtConsultingFirm"
    Public Const HEADER_PERSONNEL As String = "txtPersonnel"
    Public Const HEADER_PERSONNEL_FROM As String = "txtPersonnelFrom"
    Public Const HEADER_PERSONNEL_TO As String = "txtPersonnelTo"
    Public Const HEADER_PERSONNEL_REMARKS As String = "txtPersonnelComments"
    Public Const HEADER_HOLESIZE_UNITS As String = "txtHoleSizeUnits"
    Public Const HEADER_HOLESIZE As String = "txtHoleSize"
    Public Const HEADER_HOLESIZE_FROM As String = "txtHoleSizeFrom"
    Public Const HEADER_HOLESIZE_TO As String = "txtHoleSizeTo"
    Public Const HEADER_CASING_UNITS As String = "txtCasingUnits"
    Public Const HEADER_CASING_SIZE As String = "txtCasingSize"
    Public Const HEADER_CASING_FROM As String = "txtCasingFrom"
    Public Const HEADER_CASING_TO As String = "txtCasingTo"
    Public Const HEADER_MUDCOMPANY As String = "txtMudCompany"
    Public Const HEADER_MUDTYPE As String = "txtMudType"
    Public Const HEADER_MUDFROM As String = "txtMudFrom"
    Public Const HEADER_MUDTO As String = "txtMudTo"
    Public Const HEADER_CORETYPE As String = "txtCoreType"
    Public Const HEADER_COREFORMATION As String = "txtCoreFormation"
    Public Const HEADER_COREFROM As String = "txtCoreFrom"
    Public Const HEADER_CORETO As String = "txtCoreTo"
    Public Const HEADER_CORECUT As String = "txtCoreCut"
    Public Const HEADER_CORERECOVERED As String = "txtCoreRecovered"
    Public Const HEADER_CORECOMMENTS As String = "txtCoreComments"
    Public Const HEADER_CORENUMBER As String = "CoreNumber"
    Public Const HEADER_SIDEWALLCORE_FORMATION As String = "txtSideWallFormation"
    Public Const HEADER_SIDEWALLCORE_DEPTH As String = "txtSideWallCoreDepth"
    Public Const HEADER_SIDEWALLCORE_COMMENTS As String = "txtSideWallComments"
    Public Const HEADER_DSTFROM As String = "txtDSTFrom"
    Public Const HEADER_DSTTO As String = "txtDSTTo"
    Public Const HEADER_DSTCOMPANY As String = "txtDSTCompany"
    Public Const HEADER_DSTTYPE As String = "txtDSTType"
    Public Const HEADER_DSTFORMATION As String = "txtDSTFormation"
    Public Const HEADER_DSTFLOW As String = "txtDSTFlow"
    Public Const HEADER_DSTRECOVERY As String = "txtDSTRecovery"
    Public Const HEADER_PPDEPTH As String = "txtPPDepth"
    Public Const HEADER_PPFORMATION As String = "txtPPFormation"
    Public Const HEADER_PPPRESSURE As String = "txtPPPressure"
    Public Const HEADER_PPCOMMENTS As String = "txtPPComments"
    Public Const HEADER_WIRELINE_COMPANY As String = "txtRunCompany"
    Public Const HEADER_WIRELINE_FROM As String = "txtRunFrom"
    Public Const HEADER_WIRELINE_TO As String = "txtRunTo"
    Public Const HEADER_WIRELINE_LOGSUITE As String = "txtRunLogSuite"
    Public Const HEADER_WIRELINE_COMMENT As String = "txtRunComment"

    'Main Form
    Public Const HEADER_STEPSIZE As String = "hdrWellStepSize"
    ''' <summary>
    ''' The main-form keys use an hdr prefix, distinct from the header state keys near HEADER_DONE
    ''' and from the prefixed field keys above.
    ''' </summary>
    Public Const HEADER_SCALE As String = "hdrWellScale"
    Public Const HEADER_STARTDEPTH As String = "hdrWellStart"
    Public Const HEADER_ENDDEPTH As String = "hdrWellEnd"

    Public Const HEADER_UNIT As String = "hdrUnit"
    Public Const HEADER_SUBUNIT As String = "hdrSubUnit"

    Public Const HEADER_CLIENTNAME As String = "hdrClientname"
    Public Const HEADER_CONTRACTOR As String = "hdrContractor"

    'Paperwidth
    Public Const HEADER_FITWIDTH As String = "hdrFitToWidth"
    ''' <summary>
    ''' hdrFitToWidth and hdrWidth are separate keys, so the fit-to-width choice and the width value
    ''' are stored independently.
    ''' </summary>
    Public Const HEADER_WIDTH As String = "hdrWidth"

    ''' <summary>
    ''' Declared as Double, so comparing or subtracting it against Double depths needs no
    ''' conversion.
    ''' </summary>
    Public Const DEMO_DEPTH_RANGE As Double = 30000

End Module
