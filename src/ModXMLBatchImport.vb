' Batch-converts XML well exports into binary project files. BatchImport walks a folder tree for
' *.xml files, and for each one ParseXML reads the file into a shared DataSet. When a header table
' is present it loads a binary template, then fills the template's data curves and text tracks
' from the matching tables and serializes the result beside the input. Module fields carry state
' between steps: GetWellParameters sets the depth range and step size that LoadData applies, and
' CreateBinProject sets the curve list, numeric-curve map and track references the later parsers
' write into. Lookup arrays filled once by InitCodes turn numeric IDs into descriptor strings, and
' an exception aborts only the current file.
Imports System.Xml
Module ModXMLBatchImport

    ''' <summary>
    ''' Holds every table of the file being parsed; the DataTable fields below are only references
    ''' into it, replaced on each file where that table exists.
    ''' </summary>
    Private m_Data As New DataSet
    ''' <summary>
    ''' Maps a curve name to the template curve it fills. CreateBinProject clears and refills it
    ''' from the template's numeric curves, so its keys are curve DataNames, and ParseXML looks for
    ''' tables named key plus each suffix.
    ''' </summary>
    Private m_NumericTables As New Generic.Dictionary(Of String, clsDataCurve)
    Private m_Header As DataTable
    Private m_Well As DataTable
    Private m_DepthData As DataTable
    Private m_LithoText As DataTable
    Private m_EngText As DataTable
    Private m_ExtraText As DataTable
    Private m_NumAttributes As DataTable
    Private m_NumScales As DataTable
    Private m_NumData As DataTable
	''' <summary>
	''' Set by GetWellParameters from the header and read by LoadData when the template is set up,
	''' so the header parameters must be read before the template loads.
	''' </summary>
	Private m_StartDepth As Double
	Private m_EndDepth As Double
	Private m_Scale As Double
	Private m_Units As String
	Private m_StepSize As Double
    ''' <summary>
    ''' Lookup tables indexed by the numeric IDs in WELL_DATA. Index 0 holds "" so blank or
    ''' non-numeric IDs, which ParseField turns into 0, map to an empty string. Slots the Init
    ''' routines leave unset hold Nothing, and an ID past the declared upper bound throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private LookupLitho(60) As String
    Private LookupAccessories(130) As String
    Private LookupOilStain(10) As String
    Private LookupPorosityTypes(15) As String
    Private LookupRoundness(10) As String
    Private LookupSorting(5) As String
    ''' <summary>
    ''' Header and track tree of the project being built; LoadData fills both from the template and
    ''' SaveData writes both out.
    ''' </summary>
    Private m_GPheader As IControlLookUp
    Private m_GPTracks As clsTrackObject
    ''' <summary>
    ''' All data curves of the loaded template; FindDataCurve picks from it by the run-time type of
    ''' each curve's NullData.
    ''' </summary>
    Private m_DataCurves() As clsDataCurve
    ''' <summary>
    ''' Set by CreateBinProject from tracks named LINEARTRACK and LITHOTRACK in any case; the text
    ''' tables are imported into these two tracks.
    ''' </summary>
    Private m_LinearTrack As clsTrackItem
    Private m_LithoTrack As clsTrackItem
    ''' <summary>
    ''' Names of the DataSet tables ParseXML looks for. Numeric curves use their name plus a suffix,
    ''' e.g. curve "ROP" needs ROP_ATTR_DATA, ROP_SCALE_DATA and ROP_DATA.
    ''' </summary>
    Private Const HEADER_DATA As String = "GP_Header_Data"
    Private Const WELL_DATA As String = "WELL_DATA"
    Private Const LITHOTEXT As String = "LITHOTEXT_DATA"
    Private Const ENGTEXT As String = "ENGTEXT_DATA"
    Private Const EXTRATEXT As String = "EXTRATEXT_DATA"
    Private Const ATTRIB_SUFFIX As String = "_ATTR_DATA"
    Private Const SCALE_SUFFIX As String = "_SCALE_DATA"
    Private Const DATA_SUFFIX As String = "_DATA"
    Private Const DEPTH_DATA As String = "DEPTH_DATA"
    ''' <summary>
    ''' Header field names GetWellParameters needs; all five must be counted or the file is
    ''' rejected.
    ''' </summary>
    Private Const WELL_START As String = "hdrWellStart"
    Private Const WELL_END As String = "hdrWellEnd"
    Private Const WELL_STEPSIZE As String = "hdrWellStepSize"
    Private Const WELL_SCALE As String = "hdrWellScale"
    Private Const WELL_UNIT As String = "hdrUnit"

    ''' <summary>
    ''' Runs the whole batch: lookups are filled once, then every *.xml below StartDir, subfolders
    ''' included, is parsed in turn. Each file is wrapped on its own, so a failure logs the file
    ''' name, message and stack trace and the loop goes on to the next file.
    ''' </summary>
    Public Sub BatchImport(ByVal StartDir As String)
        InitCodes()

        For Each sFile As String In My.Computer.FileSystem.GetFiles(StartDir, _
                                FileIO.SearchOption.SearchAllSubDirectories, "*.xml")

            Try
                ParseXML(sFile)
            Catch pEx As Exception
                ErrorReporting("File=" & My.Computer.FileSystem.GetName(sFile))
                ErrorReporting("Message=" & pEx.Message)
                ErrorReporting(pEx.StackTrace)
            End Try
        Next sFile

    End Sub
    ''' <summary>
    ''' Seeds the numeric-curve map with fixed names and empty curves; CreateBinProject clears the
    ''' map and rebuilds it from the template whenever a header table is read.
    ''' </summary>
    Private Sub InitTableNames()
        m_NumericTables.Add("ROP", New clsDataCurve)
        m_NumericTables.Add("GAS", New clsDataCurve)
        m_NumericTables.Add("GAS2", New clsDataCurve)
        m_NumericTables.Add("GAMMA", New clsDataCurve)
        m_NumericTables.Add("TVD", New clsDataCurve)
    End Sub
    ''' <summary>
    ''' Determine XML File Contents and parse based on Table names
    ''' </summary>
    Private Sub ParseXML(ByVal XMLFile As String)
        Dim WellCurve As clsDataCurve
        Dim GrnSz As clsDataCurve
        Dim PrcntPorosity As clsDataCurve
        Dim rndSRTSNDR As clsDataCurve
        Dim DCurve As clsDataCurve

        ' Reset drops the tables and columns of earlier files too, so ReadXml reads every table
        ' of this file and the Contains checks below see only those.
        m_Data.Reset()

        ' ReadXml infers tables and columns from the XML itself, so the Valid* column checks are
        ' what confirm a table has the expected shape before it is parsed.
        m_Data.ReadXml(XMLFile)

        ' Get the different tables

        If m_Data.Tables.Contains(HEADER_DATA) = True Then
            m_Header = m_Data.Tables(HEADER_DATA)
            GetWellParameters()
            If CreateBinProject() = False Then
                Throw New Exception("Could not create from template")
            End If
            ParseHeader(m_Header)
        End If
        ' The well curves are looked up by type in the template's curve list. Only the lithology
        ' curve is required; the grain-size, porosity and roundness/sorting curves may be Nothing,
        ' and ParseHZWELL_DATA then leaves those fields alone.
        If m_Data.Tables.Contains(WELL_DATA) = True Then
            WellCurve = FindDataCurve(Of clsLithoData)(m_DataCurves)
            GrnSz = FindDataCurve(Of clsGrainSizeData)(m_DataCurves)
            PrcntPorosity = FindDataCurve(Of clsPercentPorosityData)(m_DataCurves)
            rndSRTSNDR = FindDataCurve(Of clsRNDSRTSNDRData)(m_DataCurves)

            m_Well = m_Data.Tables(WELL_DATA)
            If WellCurve Is Nothing = False Then
                ParseHZWELL_DATA(WellCurve, GrnSz, PrcntPorosity, rndSRTSNDR, m_Well)
            End If
        End If
        ' Depth-status rows go into the template curve whose NullData is a clsDepthData; without
        ' such a curve the table is ignored.
        If m_Data.Tables.Contains(DEPTH_DATA) = True Then
            m_DepthData = m_Data.Tables(DEPTH_DATA)
            DCurve = FindDataCurve(Of clsDepthData)(m_DataCurves)
            If DCurve Is Nothing = False Then
                ParseDEPTH_DATA(DCurve, m_DepthData)
            End If
        End If

        ' Lithology text goes to the lithology track, while engineering and extra text both go to
        ' the linear track, so their items end up in one text object.
        If m_Data.Tables.Contains(LITHOTEXT) = True Then
            m_LithoText = m_Data.Tables(LITHOTEXT)
            ImportHZText(m_LithoTrack, m_LithoText)
        End If
        If m_Data.Tables.Contains(ENGTEXT) = True Then
            m_EngText = m_Data.Tables(ENGTEXT)
            ImportHZText(m_LinearTrack, m_EngText)
        End If
        If m_Data.Tables.Contains(EXTRATEXT) = True Then
            m_ExtraText = m_Data.Tables(EXTRATEXT)
            ImportHZText(m_LinearTrack, m_ExtraText)
        End If

        ' Only curves in the map are filled, and only when all three of their tables exist; e.g. a
        ' GAS curve with GAS_DATA and GAS_SCALE_DATA but no GAS_ATTR_DATA is left untouched.
        For Each Item As Generic.KeyValuePair(Of String, clsDataCurve) In m_NumericTables
            If m_Data.Tables.Contains(Item.Key.Trim & ATTRIB_SUFFIX) _
                And m_Data.Tables.Contains(Item.Key.Trim & SCALE_SUFFIX) _
                And m_Data.Tables.Contains(Item.Key.Trim & DATA_SUFFIX) Then

                With Item
                    ParseNUMBERS(.Key, .Value, _
                        m_Data.Tables(Item.Key.Trim & DATA_SUFFIX), _
                        m_Data.Tables(Item.Key.Trim & ATTRIB_SUFFIX), _
                        m_Data.Tables(Item.Key.Trim & SCALE_SUFFIX))
                End With
            End If
        Next

        ' Output sits beside the input with an upper-cased name, e.g. "C:\Logs\well1.xml" becomes
        ' "C:\Logs\WELL1.HBIN"; the folder keeps its case, which paths here do not ignore.
        Dim BinFile = IO.Path.Combine(IO.Path.GetDirectoryName(XMLFile), UCase(IO.Path.GetFileName(XMLFile)).Replace(".XML", ".HBIN"))
        ' SaveData overwrites an existing file of that name and rethrows on failure, which
        ' BatchImport then logs for this file.
        SaveData(BinFile)

    End Sub
	''' <summary>
	''' Scans header rows for the five well parameters and stores them in the module fields,
	''' throwing if the table ends before five are counted. Numbers go through Val, which reads a
	''' leading number and ignores the rest, so "1500.5 m" gives 1500.5 and text with no leading
	''' digits gives 0 rather than an error.
	''' </summary>
	Private Sub GetWellParameters()
		Dim sStandard As String
		Dim sValue As String
		Dim iCount As Integer = 0

		For Each rItem As DataRow In m_Header.Rows
			' These columns are read here before ValidHeader is ever called, so a header table
			' lacking them throws at this point and the file is skipped.
			sStandard = rItem.Item("GP_Header_Field")
			sValue = rItem.Item("GP_Header_Value")
			Select Case sStandard
				Case WELL_START
					iCount += 1
					m_StartDepth = Val(sValue)
				Case WELL_END
					iCount += 1
					m_EndDepth = Val(sValue)
				Case WELL_SCALE
					iCount += 1
					m_Scale = Val(sValue)
				Case WELL_STEPSIZE
					iCount += 1
					m_StepSize = Val(sValue)
				Case WELL_UNIT
					iCount += 1
					m_Units = sValue
			End Select
			' Once five matches are counted, the remaining header rows are not examined.
			If iCount = 5 Then Exit Sub
		Next
		If iCount < 5 Then
			Throw New Exception("Header parameters incomplete")
		End If
	End Sub
    ''' <summary>
    ''' Each Valid* function returns False at the first missing column; callers then skip the whole
    ''' table without raising an error.
    ''' </summary>
    Private Function ValidHeader(ByVal Header As DataTable) As Boolean
        With Header.Columns
            If .Contains("GP_Header_Field") = False Then Return False
            If .Contains("GP_Header_Value") = False Then Return False
        End With
        Return True
    End Function
    ''' <summary>
    ''' Column names are built from the curve root, e.g. Root "GAMMA" needs GAMMA_ATTR_FIELD and
    ''' GAMMA_ATTR_VALUE.
    ''' </summary>
    Private Function ValidAttributes(ByVal Attrib As DataTable, ByVal Root As String) As Boolean
        With Attrib.Columns
            If .Contains(Root & "_ATTR_FIELD") = False Then Return False
            If .Contains(Root & "_ATTR_VALUE") = False Then Return False
        End With
        Return True
    End Function
    ''' <summary>
    ''' Scale rows need start and end depth plus low and high scale columns for the root, e.g.
    ''' GAMMA_STARTDEPTH through GAMMA_SCALEHIGH.
    ''' </summary>
    Private Function ValidScales(ByVal Scales As DataTable, ByVal Root As String) As Boolean
        With Scales.Columns
            If .Contains(Root & "_STARTDEPTH") = False Then Return False
            If .Contains(Root & "_ENDDEPTH") = False Then Return False
            If .Contains(Root & "_SCALELOW") = False Then Return False
            If .Contains(Root & "_SCALEHIGH") = False Then Return False
        End With
        Return True
    End Function
    Private Function ValidNumbers(ByVal Data As DataTable, ByVal Root As String) As Boolean
        With Data.Columns
            If .Contains(Root & "_DEPTH") = False Then Return False
            If .Contains(Root & "_VALUE") = False Then Return False
        End With
        Return True
    End Function
    ''' <summary>
    ''' All eighteen columns must be present; one missing column makes ParseHZWELL_DATA and
    ''' ParseWELL_DATA skip the whole table.
    ''' </summary>
    Private Function ValidWellData(ByVal Well As DataTable) As Boolean
        With Well.Columns
            If .Contains("Depth") = False Then Return False
            If .Contains("Up_lith_ID") = False Then Return False
            If .Contains("Lo_lith_ID") = False Then Return False
            If .Contains("Up_Ac1") = False Then Return False
            If .Contains("Up_Ac2") = False Then Return False
            If .Contains("Up_Ac3") = False Then Return False
            If .Contains("Lo_Ac1") = False Then Return False
            If .Contains("Lo_Ac2") = False Then Return False
            If .Contains("Lo_Ac3") = False Then Return False
            If .Contains("Sn_Index") = False Then Return False
            If .Contains("Up_Grn_Sz") = False Then Return False
            If .Contains("Lo_Grn_Sz") = False Then Return False
            If .Contains("Up_Prcnt_Por") = False Then Return False
            If .Contains("Lo_Prcnt_Por") = False Then Return False
            If .Contains("OS_ID") = False Then Return False
            If .Contains("Por_Type_ID") = False Then Return False
            If .Contains("RND_ID") = False Then Return False
            If .Contains("SRT_ID") = False Then Return False
        End With
        Return True
    End Function
    ''' <summary>
    ''' DEPTH_DEPTH holds the depth, DEPTH_FIELD the kind of entry and DEPTH_VALUE its text;
    ''' ParseDEPTH_DATA needs all three.
    ''' </summary>
    Private Function ValidDepthData(ByVal DepthDat As DataTable) As Boolean
        With DepthDat.Columns
            If .Contains("DEPTH_FIELD") = False Then Return False
            If .Contains("DEPTH_VALUE") = False Then Return False
            If .Contains("DEPTH_DEPTH") = False Then Return False
        End With
        Return True
    End Function
    ''' <summary>
    ''' Find Data based on Generic Type
    ''' </summary>
    ''' <remarks>
    ''' Use nothing data to determine type
    ''' </remarks>
    Private Function FindDataCurve(Of T)(ByRef Curves() As clsDataCurve) As clsDataCurve
        ' Returns the first non-Nothing curve whose NullData is a T or derives from it, so the
        ' order of the template's curves decides which wins when two match; returns Nothing when
        ' none does.
        For Each DataCurve As clsDataCurve In Curves
            If DataCurve Is Nothing = False Then
                If TypeOf DataCurve.NullData Is T Then
                    Return DataCurve
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Initiallize Lithology and Accessory Lists
    ''' </summary>
    Private Sub InitCodes()
        ' Create lookups

        InitSorting()
        ' Each Init routine fills only its own array, so their order is free; a later batch simply
        ' writes the same values again.
        InitRoundness()
        InitPorosityTypes()
        InitOilStain()
        InitAccessories()
        InitRockTypes()


    End Sub
    ''' <summary>
    ''' Sorting IDs 1 to 3 are named; IDs 4 and 5 stay Nothing and anything above 5 throws.
    ''' </summary>
    Private Sub InitSorting()
        LookupSorting(0) = ""
        LookupSorting(1) = "Well"
        LookupSorting(2) = "Moderate"
        LookupSorting(3) = "Poor"
    End Sub
    ''' <summary>
    ''' Roundness IDs 1 to 4 are named; IDs 5 to 10 stay Nothing.
    ''' </summary>
    Private Sub InitRoundness()
        LookupRoundness(0) = ""
        LookupRoundness(1) = "Angular"
        LookupRoundness(2) = "Subangular"
        LookupRoundness(3) = "Rounded"
        LookupRoundness(4) = "Subrounded"
    End Sub
    ''' <summary>
    ''' Porosity-type IDs 1 to 9 are named; IDs 10 to 15 stay Nothing.
    ''' </summary>
    Private Sub InitPorosityTypes()
        LookupPorosityTypes(0) = ""
        LookupPorosityTypes(1) = "x"
        LookupPorosityTypes(2) = "io"
        LookupPorosityTypes(3) = "v"
        LookupPorosityTypes(4) = "p"
        LookupPorosityTypes(5) = "m"
        LookupPorosityTypes(6) = "o"
        LookupPorosityTypes(7) = "f"
        LookupPorosityTypes(8) = "e"
        LookupPorosityTypes(9) = "fn"
    End Sub
    ''' <summary>
    ''' Oil-stain IDs 1 to 4 are named; IDs 5 to 10 stay Nothing.
    ''' </summary>
    Private Sub InitOilStain()
        LookupOilStain(0) = ""
        LookupOilStain(1) = "dead"
        LookupOilStain(2) = "ques"
        LookupOilStain(3) = "spot"
        LookupOilStain(4) = "live"
    End Sub
    ''' <summary>
    ''' Accessory IDs fall in groups 1–36, 51–59, 61–64 and 101–127; IDs in the gaps, e.g. 40 or 80,
    ''' and 128–130 give Nothing, and any ID above 130 throws.
    ''' </summary>
    Private Sub InitAccessories()
        LookupAccessories(0) = ""
        LookupAccessories(1) = "anhy"
        LookupAccessories(2) = "argillite"
        LookupAccessories(3) = "arg"
        LookupAccessories(4) = "bent"
        LookupAccessories(5) = "CemBitSub"
        LookupAccessories(6) = "brecc"
        LookupAccessories(7) = "calc"
        LookupAccessories(8) = "carb"
        LookupAccessories(9) = "chertDK"
        LookupAccessories(10) = "chertLT"
        LookupAccessories(11) = "chertTP"
        LookupAccessories(12) = "dol"
        LookupAccessories(13) = "feld"
        LookupAccessories(14) = "ferrpell"
        LookupAccessories(15) = "ferr"
        LookupAccessories(16) = "glau"
        LookupAccessories(17) = "gypsum"
        LookupAccessories(18) = "hvymin"
        LookupAccessories(19) = "kao"
        LookupAccessories(20) = "minxl"
        LookupAccessories(21) = "nodules"
        LookupAccessories(22) = "phos"
        LookupAccessories(23) = "pyr"
        LookupAccessories(24) = "salt"
        LookupAccessories(25) = "sdygrns"
        LookupAccessories(26) = "sdy"
        LookupAccessories(27) = "shllam"
        LookupAccessories(28) = "sil"
        LookupAccessories(29) = "slty"
        LookupAccessories(30) = "tuff"
        LookupAccessories(31) = "pbls"
        LookupAccessories(32) = "coal"
        LookupAccessories(33) = "sid"
        LookupAccessories(34) = "mica"
        LookupAccessories(35) = "chttrpdk"
        LookupAccessories(36) = "qtz"

        LookupAccessories(51) = "anhys"
        LookupAccessories(52) = "dols"
        LookupAccessories(53) = "gyps"
        LookupAccessories(54) = "lss"
        LookupAccessories(55) = "cmrls"
        LookupAccessories(56) = "dmrls"
        LookupAccessories(57) = "slts"
        LookupAccessories(58) = "sdys"
        LookupAccessories(59) = "sids"

        LookupAccessories(61) = "earthy"
        LookupAccessories(62) = "chalky"
        LookupAccessories(63) = "lithograph."
        LookupAccessories(64) = "crypto"

        LookupAccessories(101) = "amph"
        LookupAccessories(102) = "belm"
        LookupAccessories(103) = "biocl"
        LookupAccessories(104) = "brac"
        LookupAccessories(105) = "bryoz"
        LookupAccessories(106) = "coral"
        LookupAccessories(107) = "crin"
        LookupAccessories(108) = "echin"
        LookupAccessories(109) = "fsrem"
        LookupAccessories(110) = "pellets"
        LookupAccessories(111) = "fos"
        LookupAccessories(112) = "gast"
        LookupAccessories(113) = "intcl"
        LookupAccessories(114) = "ool"
        LookupAccessories(115) = "ootoid"
        LookupAccessories(116) = "ostr"
        LookupAccessories(117) = "plcy"
        LookupAccessories(118) = "pel"
        LookupAccessories(119) = "pis"
        LookupAccessories(120) = "plrem"
        LookupAccessories(121) = "scaph"
        LookupAccessories(122) = "skelet"
        LookupAccessories(123) = "strom"
        LookupAccessories(124) = "ceph"
        LookupAccessories(125) = "n.desc"
        LookupAccessories(126) = "lamin"
        LookupAccessories(127) = "plspores"
    End Sub
    ''' <summary>
    ''' Lithology IDs 1 to 48 are named, several sharing a name (34, 37 and 44 all give "NoSample");
    ''' IDs 49 to 60 stay Nothing.
    ''' </summary>
    Private Sub InitRockTypes()
        LookupLitho(0) = ""
        LookupLitho(1) = "Breccia"
        LookupLitho(2) = "Conglomerate"
        LookupLitho(3) = "Sandstone"
        LookupLitho(4) = "Siltstone"
        LookupLitho(5) = "ShaleMedium"
        LookupLitho(6) = "ShaleBlack"
        LookupLitho(7) = "ShaleLight"
        LookupLitho(8) = "ShaleDark"
        LookupLitho(9) = "ShaleColored"
        LookupLitho(10) = "ClaystoneGrey"
        LookupLitho(11) = "ClaystoneColored"
        LookupLitho(12) = "Bentonite"
        LookupLitho(13) = "ChertLight"
        LookupLitho(14) = "ChertDark"
        LookupLitho(15) = "MarlstoneCalcareous"
        LookupLitho(16) = "MarlstoneDolomitic"
        LookupLitho(17) = "LimestoneMud."
        LookupLitho(18) = "LimestoneGrain."
        LookupLitho(19) = "DolomitePrimary"
        LookupLitho(20) = "DolomiteSecondary"
        LookupLitho(21) = "Siderite"
        LookupLitho(22) = "AnhydritePrimary"
        LookupLitho(23) = "AnhydriteSecondary"
        LookupLitho(24) = "Gypsum"
        LookupLitho(25) = "Salt"
        LookupLitho(26) = "Coal"
        LookupLitho(27) = "CoalIbd."
        LookupLitho(28) = "IgneousBasic"
        LookupLitho(29) = "IgneousAcidic"
        LookupLitho(30) = "Tuff"
        LookupLitho(31) = "WeldedTuff"
        LookupLitho(32) = "Metamorphic"
        LookupLitho(33) = "Karst"
        LookupLitho(34) = "NoSample"
        LookupLitho(35) = "NotInterpretable"
        LookupLitho(36) = "Questionable"
        LookupLitho(37) = "NoSample"
        LookupLitho(38) = "Unconformity"
        LookupLitho(39) = "ShaleColored"
        LookupLitho(40) = "ShaleBrown"
        LookupLitho(41) = "ClaystoneColored"
        LookupLitho(42) = "ClaystoneBrown"
        LookupLitho(43) = "ShaleRed"
        LookupLitho(44) = "NoSample"
        LookupLitho(45) = "Sylvite"
        LookupLitho(46) = "Carnallite"
        LookupLitho(47) = "Halite"
        LookupLitho(48) = "Salt"
    End Sub
    ''' <summary>
    ''' Determine Contents of Header and Interpret
    ''' </summary>
    Private Sub ParseHeader(ByRef hdrData As DataTable)
        Dim iCount As Integer
        Dim iLast As Integer
        Dim iRow As DataRow
        Dim sStandard As String
        Dim sValue As String

        iLast = hdrData.Rows.Count - 1
        iCount = 0
        ' Copies every header row into the fresh project header LoadData created, the five well
        ' parameters included; a table without both columns adds nothing.
        If ValidHeader(hdrData) = True Then
            Do While iCount <= iLast
                iRow = hdrData.Rows.Item(iCount)
                iCount += 1
                sStandard = iRow.Item("GP_Header_Field").ToString
                sValue = iRow.Item("GP_Header_Value").ToString
                ' Field and value are trimmed; a blank value still adds an entry, while a blank
                ' field name skips the row.
                If sStandard.Trim <> "" Then m_GPheader.Add(sStandard.Trim, sValue.Trim)
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Horizontal Class WELL_DATA Object
    ''' </summary>
    ''' <remarks>
    ''' Replaces Sub ParseWELL_DATA
    ''' </remarks>
    Private Sub ParseHZWELL_DATA(ByRef WellCurve As clsDataCurve, ByRef GrnSz As clsDataCurve, ByRef PrcntPor As clsDataCurve, ByRef RNDSRTSNDR As clsDataCurve, ByRef WellTable As DataTable)
        Dim iCount As Integer
        Dim iLast As Integer
        Dim iRow As DataRow
        Dim iLithoRow As clsLithoData
        Dim GrnSzRow As clsGrainSizeData = Nothing
        Dim PrcntPorRow As clsPercentPorosityData = Nothing
        Dim RndSRTSNDRRow As clsRNDSRTSNDRData = Nothing
		Dim Depth As Double

		iLast = WellTable.Rows.Count - 1

        ' Missing optional curves are only reported on the console; their fields are then not
        ' written for any row of this table.
        If GrnSz Is Nothing = True Then Console.WriteLine("No GrainSize")
        If PrcntPor Is Nothing = True Then Console.WriteLine("No percent porosity")
        If RNDSRTSNDR Is Nothing = True Then Console.WriteLine("No sneider")


        ' The column check follows the console notes, so those notes print even when the table is
        ' then skipped.
        If ValidWellData(WellTable) = False Then
            Exit Sub
        End If

        iCount = 0
        With WellTable
            Do While iCount <= iLast
                iRow = .Rows.Item(iCount)
                iCount += 1
                ' A missing or non-numeric Depth gives -999.25, which is then offered to each
                ' curve like any other depth.
                Depth = ParseDepth(iRow.Item("Depth").ToString)
                ' For each optional curve, the row object is fetched only when the curve exists
                ' and its default member, given the depth, yields True; otherwise the variable is
                ' reset to Nothing so an object from an earlier depth is never written again.
                If GrnSz Is Nothing = False Then
                    If GrnSz(Depth) = True Then
                        GrnSzRow = GrnSz.Item(Depth)
                    Else
                        GrnSzRow = Nothing
                    End If
                Else
                    GrnSzRow = Nothing
                End If
                If PrcntPor Is Nothing = False Then
                    If PrcntPor(Depth) = True Then
                        PrcntPorRow = PrcntPor.Item(Depth)
                    Else
                        PrcntPorRow = Nothing
                    End If
                Else
                    PrcntPorRow = Nothing
                End If
                If RNDSRTSNDR Is Nothing = False Then
                    If RNDSRTSNDR(Depth) = True Then
                        RndSRTSNDRRow = RNDSRTSNDR.Item(Depth)
                    Else
                        RndSRTSNDRRow = Nothing
                    End If
                Else
                    RndSRTSNDRRow = Nothing
                End If

                ' Everything is gated on the lithology curve accepting the depth: a depth it
                ' rejects writes nothing, not even the grain-size, porosity or roundness fields of
                ' the other curves.
                If WellCurve(Depth) = True Then
                    iLithoRow = WellCurve.Item(Depth)
                    With iLithoRow
                        ' IDs pass through ParseField, so a blank or non-numeric ID gives index 0
                        ' and an empty string; an ID beyond a lookup's upper bound throws and
                        ' aborts the file.
                        .Item("ULitho") = LookupLitho(ParseField(iRow.Item("Up_lith_ID").ToString))
                        .Item("LLitho") = LookupLitho(ParseField(iRow.Item("Lo_lith_ID").ToString))
                        .Item("Uac1") = LookupAccessories(ParseField(iRow.Item("Up_Ac1").ToString))
                        .Item("Uac2") = LookupAccessories(ParseField(iRow.Item("Up_Ac2").ToString))
                        .Item("Uac3") = LookupAccessories(ParseField(iRow.Item("Up_Ac3").ToString))
                        .Item("Lac1") = LookupAccessories(ParseField(iRow.Item("Lo_Ac1").ToString))
                        .Item("Lac2") = LookupAccessories(ParseField(iRow.Item("Lo_Ac2").ToString))
                        .Item("Lac3") = LookupAccessories(ParseField(iRow.Item("Lo_Ac3").ToString))
                        .Item("OS") = LookupOilStain(ParseField(iRow.Item("OS_ID").ToString))
                        .Item("POR") = LookupPorosityTypes(ParseField(iRow.Item("Por_Type_ID").ToString))
                    End With


                    If GrnSzRow Is Nothing = False Then
                        ' Grain size is stored with its six low bits mirrored, e.g. 6 becomes 24;
                        ' CByte throws OverflowException for a value above 255 or below 0.
                        GrnSzRow.Item("Ugrnsz") = ReverseGrnSzBits(CByte(ParseField(iRow.Item("Up_Grn_Sz").ToString)))
                    End If
                    If PrcntPorRow Is Nothing = False Then
                        ' Percent porosity is stored as the plain byte value, without the
                        ' mirroring applied to grain size.
                        PrcntPorRow.Item("UPerPor") = CByte(ParseField(iRow.Item("Up_Prcnt_Por").ToString))
                    End If
                    If RndSRTSNDRRow Is Nothing = False Then
                        ' The Sneider index is copied as trimmed text rather than looked up.
                        RndSRTSNDRRow.Item("Sneider") = iRow.Item("Sn_Index").ToString.Trim
                        RndSRTSNDRRow.Item("Round") = LookupRoundness(ParseField(iRow.Item("RND_ID").ToString))
                        RndSRTSNDRRow.Item("Sort") = LookupSorting(ParseField(iRow.Item("SRT_ID").ToString))
                    End If
                End If
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Mirrors the low six bits: input bit 0 becomes output bit 5, bit 1 becomes bit 4, and so on.
    ''' E.g. 3 (000011) gives 48 (110000) and 33 (100001) gives 33; bits 6 and 7 of the input are
    ''' dropped, so 64 gives 0.
    ''' </summary>
    Private Function ReverseGrnSzBits(ByVal arg As Byte) As Byte
        ' So export Bits would be 123456
        ' The test was performed with code as a string message would look like numbers in brackets are bit value
        ' (32)VF (16)F (8)M (4)C (2)V? (1)Gran?

        Dim bitVal As Byte
        Dim num As Byte
        Dim bit As Integer
        Dim pBit As Byte

        num = 32
        bitVal = 1
        bit = 0
        pBit = 0
        For bit = 1 To 6

            ' bitVal walks 1, 2, 4 up to 32 through the input while num walks 32, 16, 8 down to 1
            ' through the output; a nonzero And result counts as True.
            If (arg And bitVal) Then
                pBit = pBit Or num
            End If
            num = num \ 2
            bitVal = bitVal * 2
        Next

        Return pBit
    End Function
    ''' <summary>
    ''' Log WELL_DATA Object
    ''' </summary>
	Private Sub ParseWELL_DATA(ByRef WellCurve As clsDataCurve, ByRef WellTable As DataTable)
		Dim iCount As Integer
		Dim iLast As Integer
		Dim iRow As DataRow
		Dim iLithoRow As clsLithoData
		Dim Depth As Double

		' Writes every WELL_DATA field onto the lithology row itself instead of spreading them
		' over separate curves as ParseHZWELL_DATA does; grain sizes are stored as read, without
		' bit mirroring, and both upper and lower grain size and porosity are kept.
		iLast = WellTable.Rows.Count - 1


		If ValidWellData(WellTable) = False Then
			Exit Sub
		End If


		iCount = 0
		With WellTable
			Do While iCount <= iLast
				iRow = .Rows.Item(iCount)
				iCount += 1
				Depth = ParseDepth(iRow.Item("Depth").ToString)

				' Rows at depths the lithology curve rejects are skipped entirely.
				If WellCurve(Depth) = True Then
					iLithoRow = WellCurve.Item(Depth)
					With iLithoRow
						.Item("ULitho") = LookupLitho(ParseField(iRow.Item("Up_lith_ID").ToString))
						.Item("LLitho") = LookupLitho(ParseField(iRow.Item("Lo_lith_ID").ToString))
						.Item("Uac1") = LookupAccessories(ParseField(iRow.Item("Up_Ac1").ToString))
						.Item("Uac2") = LookupAccessories(ParseField(iRow.Item("Up_Ac2").ToString))
						.Item("Uac3") = LookupAccessories(ParseField(iRow.Item("Up_Ac3").ToString))
						.Item("Lac1") = LookupAccessories(ParseField(iRow.Item("Lo_Ac1").ToString))
						.Item("Lac2") = LookupAccessories(ParseField(iRow.Item("Lo_Ac2").ToString))
						.Item("Lac3") = LookupAccessories(ParseField(iRow.Item("Lo_Ac3").ToString))
						.Item("Sneider") = iRow.Item("Sn_Index").ToString.Trim
						' CByte throws OverflowException for values outside 0 to 255, which aborts
						' the file.
						.Item("Ugrnsz") = CByte(ParseField(iRow.Item("Up_Grn_Sz").ToString))
						.Item("Lgrnsz") = CByte(ParseField(iRow.Item("Lo_Grn_Sz").ToString))
						.Item("UPerPor") = CByte(ParseField(iRow.Item("Up_Prcnt_Por").ToString))
						.Item("LPerPor") = CByte(ParseField(iRow.Item("Lo_Prcnt_Por").ToString))
						.Item("OS") = LookupOilStain(ParseField(iRow.Item("OS_ID").ToString))
						.Item("POR") = LookupPorosityTypes(ParseField(iRow.Item("Por_Type_ID").ToString))
						.Item("Round") = LookupRoundness(ParseField(iRow.Item("RND_ID").ToString))
						.Item("Sort") = LookupSorting(ParseField(iRow.Item("SRT_ID").ToString))
					End With
				End If
			Loop
		End With
    End Sub
    ''' <summary>
    ''' Applies depth-status rows to the depth curve one field at a time, so several rows at the
    ''' same depth fill different items of the same row object.
    ''' </summary>
    Private Sub ParseDEPTH_DATA(ByRef DepthCurve As clsDataCurve, ByRef DepthTable As DataTable)
        Dim iCount As Integer
        Dim iLast As Integer
        Dim iRow As DataRow
		Dim Depth As Double
		Dim iDepthRow As clsDepthData
		Dim sField As String
		Dim sValue As String

        iLast = DepthTable.Rows.Count - 1
        iCount = 0
		If ValidDepthData(DepthTable) = False Then
			Exit Sub
		End If

		Do While iCount <= iLast
			iRow = DepthTable.Rows.Item(iCount)
			iCount += 1
			Depth = ParseDepth(iRow.Item("DEPTH_DEPTH").ToString)
			' Only depths the curve accepts are written; an unparseable depth becomes -999.25
			' before this test.
			If DepthCurve(Depth) = True Then
				iDepthRow = DepthCurve.Item(Depth)
				sField = iRow.Item("DEPTH_FIELD").ToString.Trim
				sValue = iRow.Item("DEPTH_VALUE").ToString.Trim
				With iDepthRow
					Select Case sField
						Case "RSTAT"
							' An RSTAT beginning with "S1" or "S0" (case-sensitive) goes to the
							' left status with its first character replaced by "SL", e.g. "S1"
							' becomes "SL1" and "S0A" becomes "SL0A"; any other RSTAT goes to
							' Depth_RS.
							If Left(sValue, 2) = "S1" Or Left(sValue, 2) = "S0" Then
								.Item("Depth_LS") = ("SL" & sValue.Substring(1))
							Else
								.Item("Depth_RS") = (sValue)
							End If
						Case "LSTAT"
							.Item("Depth_LS") = (sValue)
						' FRM rows are matched but store nothing, and any field name not listed
						' here is ignored the same way.
						Case "FRM"

						Case "ROT"
							.Item("Depth_Bit") = (sValue)

					End Select

				End With
			End If
        Loop

    End Sub
    ''' <summary>
    ''' Number Curve Object
    ''' </summary>
    Private Sub ParseNUMBERS(ByVal RootName As String, ByRef NumberedCurve As clsDataCurve, ByRef Data As DataTable, ByRef AttributeTable As DataTable, ByRef ScaleTable As DataTable)
        Dim iRow As DataRow
        Dim iCount As Integer
        Dim iLast As Integer
        Dim sField As String
        Dim sValue As String
        Dim iFrom As Double
        Dim iTo As Double
        Dim dVal As Double
        Dim dFrom As Double
        Dim dTo As Double
        Dim SclItem As clsScaleItem

        ' Data points, then scales, then attributes are applied. A Nothing data table skips all
        ' three even when the other tables exist; ParseXML only calls this after finding all three
        ' tables.
        If Data Is Nothing = False Then
            iCount = 0
            iLast = Data.Rows.Count - 1
            If ValidNumbers(Data, RootName) = True Then
                Do While iCount <= iLast
                    iRow = Data.Rows.Item(iCount)
                    iCount += 1
                    dFrom = ParseDepth(iRow.Item(RootName & "_DEPTH").ToString)
                    dVal = ParseValue(iRow.Item(RootName & "_VALUE").ToString)
                    ' Each value is stored at its depth only where the curve accepts that depth; a
                    ' non-numeric value is stored as -999.25.
                    If NumberedCurve(dFrom) = True Then
                        NumberedCurve.Item(dFrom) = dVal
                    End If
                Loop

            End If
            If ScaleTable Is Nothing = False Then
                iLast = ScaleTable.Rows.Count - 1
                iCount = 0
                ' Existing scales are cleared as soon as the table has rows, before its columns
                ' are checked, so a scale table with wrong column names leaves the curve with no
                ' scales.
                If ScaleTable.Rows.Count > 0 Then
                    NumberedCurve.Scales.Clear()
                End If
                If ValidScales(ScaleTable, RootName) = True Then
                    Do While iCount <= iLast
                        iRow = ScaleTable.Rows.Item(iCount)
                        iCount += 1
                        ' E.g. a row of 1000, 1500, 0 and 150 makes a scale item covering depths
                        ' 1000 to 1500 with a low of 0 and a high of 150.
                        dFrom = ParseDepth(iRow.Item(RootName & "_STARTDEPTH").ToString)
                        dTo = ParseDepth(iRow.Item(RootName & "_ENDDEPTH").ToString)
                        iFrom = ParseValue(iRow.Item(RootName & "_SCALELOW").ToString)
                        iTo = ParseValue(iRow.Item(RootName & "_SCALEHIGH").ToString)
                        SclItem = New clsScaleItem
                        With SclItem
                            .FromDepth = dFrom
                            .ToDepth = dTo
                            .ScaleLow = iFrom
                            .ScaleHigh = iTo
                        End With
                        NumberedCurve.Scales.Add("1", SclItem)
                    Loop
                End If
            End If

            If AttributeTable Is Nothing = False Then
                iLast = AttributeTable.Rows.Count - 1
                iCount = 0
                If ValidAttributes(AttributeTable, RootName) = True Then
                    Do While iCount <= iLast
                        iRow = AttributeTable.Rows.Item(iCount)
                        iCount += 1
                        sField = iRow.Item(RootName & "_ATTR_FIELD").ToString.Trim
                        sValue = iRow.Item(RootName & "_ATTR_VALUE").ToString.Trim

                        ' Field names match case-sensitively and unknown names are ignored. Values
                        ' are already trimmed; PlotType and the boolean fields compare in upper
                        ' case.
                        Select Case sField
                            Case "Color"
                                NumberedCurve.CurveAttributes.Item(sField) = SetColor(sValue)
                            Case "Label", "Unit"
                                NumberedCurve.CurveAttributes.Item(sField) = sValue
                            Case "PlotFreq"
                                ' PlotFreq codes "0" to "3" map to Every, Every_3, Every_5 and
                                ' Every_10; any other text, e.g. "4", falls back to Every.
                                Select Case sValue
                                    Case "0"
                                        NumberedCurve.CurveAttributes.Item(sField) = CType(PlotFrequencies.Every, PlotFrequencies)
                                    Case "1"
                                        NumberedCurve.CurveAttributes.Item(sField) = CType(PlotFrequencies.Every_3, PlotFrequencies)
                                    Case "2"
                                        NumberedCurve.CurveAttributes.Item(sField) = CType(PlotFrequencies.Every_5, PlotFrequencies)
                                    Case "3"
                                        NumberedCurve.CurveAttributes.Item(sField) = CType(PlotFrequencies.Every_10, PlotFrequencies)
                                    Case Else
                                        NumberedCurve.CurveAttributes.Item(sField) = CType(PlotFrequencies.Every, PlotFrequencies)
                                End Select
                            Case "HatchStyle", "LineStyle", "LineWidth", "PlotWhich"
                                ' Val reads the leading number, so "2px" gives 2 and "thin" gives
                                ' 0.
                                NumberedCurve.CurveAttributes.Item(sField) = Val(sValue.Trim)
                            Case "PlotType"
                                ' "TRUE" selects Linear and "FALSE" LogCurve; anything else, an
                                ' empty value included, gives Linear.
                                Select Case UCase(sValue)
                                    Case "TRUE"
                                        NumberedCurve.CurveAttributes.Item(sField) = CType(CurveTypes.Linear, CurveTypes)
                                    Case "FALSE"
                                        NumberedCurve.CurveAttributes.Item(sField) = CType(CurveTypes.LogCurve, CurveTypes)
                                    Case Else
                                        NumberedCurve.CurveAttributes.Item(sField) = CType(CurveTypes.Linear, CurveTypes)
                                End Select
                            Case "PlotAnnotation", "PlotThisCurve", "Scaling", "Wrap"
                                Select Case UCase(sValue)
                                    ' TRUE, 1 and -1 count as True, -1 being the numeric form of
                                    ' True in VB; any other text, e.g. "yes", gives False.
                                    Case "TRUE", "1", "-1"
                                        NumberedCurve.CurveAttributes.Item(sField) = True
                                    Case "FALSE", "0"
                                        NumberedCurve.CurveAttributes.Item(sField) = False
                                    Case Else
                                        NumberedCurve.CurveAttributes.Item(sField) = False
                                End Select
                        End Select
                    Loop
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns 0 for Nothing, for "" (equal to Nothing in a VB string comparison) and for
    ''' non-numeric text. IsNumeric also accepts text such as "2.5", which Integer.Parse then
    ''' rejects with an exception that aborts the file.
    ''' </summary>
    Private Function ParseField(ByVal arg As String) As Integer
        If arg = Nothing Then
            Return 0
        Else
            If IsNumeric(arg) = True Then
                Return Integer.Parse(arg)
            Else
                Return 0
            End If
        End If

    End Function
    ''' <summary>
    ''' Returns -999.25 for Nothing, "" or non-numeric text, otherwise the parsed Double, e.g.
    ''' "1234.5" gives 1234.5.
    ''' </summary>
    Private Function ParseDepth(ByVal arg As String) As Double
        If arg = Nothing Then
            Return -999.25
        Else
            If IsNumeric(arg) = True Then
                Return Double.Parse(arg)
            Else
                Return -999.25
            End If
        End If

    End Function
    ''' <summary>
    ''' Same rules as ParseDepth; ImportHZText tests interval results for &gt; 0, so the -999.25
    ''' default counts as absent there.
    ''' </summary>
    Private Function ParseValue(ByVal arg As String) As Double
        If arg = Nothing Then
            Return -999.25
        Else
            If IsNumeric(arg) = True Then
                Return Double.Parse(arg)
            Else
                Return -999.25
            End If
        End If

    End Function
    ''' <summary>
    ''' Log Text Data Object
    ''' </summary>
    Private Sub ImportHZText(ByRef LithoTrack As clsTrackItem, ByRef LithoTextData As DataTable)
        Dim iCount As Integer
        Dim iLast As Integer
        Dim iRow As DataRow
        Dim TextItem As clsTextItem
        Dim StartInt As Double
        Dim EndInt As Double
        Dim strInterval As String
        Dim blnBold As Boolean
        Dim blnItalic As Boolean
        Dim blnUnderline As Boolean
        Dim blnColBold As Boolean
        Dim blnColItalic As Boolean
        Dim blnColUnderline As Boolean
        Dim fntStyle As FontStyle
        Dim Justify As String
        Dim iTop As Integer
        Dim iLeft As Integer
        Dim iHgt As Integer
        Dim iWdth As Integer
        Dim dFontSize As Double
        Dim dDepth As Double
        Dim TextBox As New Windows.Forms.Label
        Dim fntMeasure As Font = Nothing
        Dim fntOld As Font
        Dim StrText As String
        Dim blnDepth As Boolean
        Dim blnSTARTINTERVAL As Boolean
        Dim blnENDINTERVAL As Boolean
        Dim blnTEXT As Boolean
        Dim blnFONTSIZE As Boolean
        Dim blnJUSTIFY As Boolean
        Dim blnCOLOR As Boolean
        Dim TrackWdth As Double

        ' Turns each usable text row into a clsTextItem on the track's text object, sizing it by
        ' measuring the text in an off-screen Label. The track's Width item scales both the label
        ' limits and the item's Top offset.
        TrackWdth = LithoTrack.Item("Width")
        iCount = 0

        fntStyle = FontStyle.Regular

        Dim iText As clsTextObject
        ' Items are appended to the track's existing text object when it has one, so engineering
        ' and extra text imported into the same track accumulate; otherwise a new object is
        ' attached.
        If LithoTrack.Item("objText") Is Nothing = False Then
            iText = LithoTrack.Item("objText")
        Else
            iText = New clsTextObject
            LithoTrack.Item("objText") = iText

        End If
        ' With Width 2.5 on a track without fixed width, iWdth is 192, iLeft 12, iHgt 240 and iTop
        ' 24, giving a MaximumSize of 240 by 192 and a MinimumSize of 24 by 12; a fixed-width
        ' track gives 240 by 240 and 24 by 240.
        If LithoTrack.FixedTextBoxWidth = True Then
            iWdth = CInt(TrackWdth * 96)
            iHgt = 240
            iLeft = CInt(TrackWdth * 96)
            iTop = 24
        Else
            iWdth = CInt(TrackWdth * 96 * 0.8) '240 '192
            iHgt = 240
            iLeft = CInt(TrackWdth * 96 * 0.05) ' 60 '48
            iTop = 24
        End If

        With TextBox
            .BorderStyle = Windows.Forms.BorderStyle.FixedSingle
            ' AutoSize lets the label work out PreferredWidth and PreferredHeight for its text and
            ' font, which become the item's size.
            .AutoSize = True
            ' Measured as GDI+ draws: only then does mono count the border in the preferred size.
            .UseCompatibleTextRendering = True
            .MaximumSize = New Size(iHgt, iWdth)
            .MinimumSize = New Size(iTop, iLeft)
        End With

        ' This is the textbox
        iLast = LithoTextData.Rows.Count - 1
        iCount = 0

        ' Column presence is tested once per table, so a missing optional column gives the same
        ' default for every row.
        blnColBold = LithoTextData.Columns.Contains("BOLD")
        blnColItalic = LithoTextData.Columns.Contains("ITALIC")
        blnColUnderline = LithoTextData.Columns.Contains("UNDERLINE")
        blnSTARTINTERVAL = LithoTextData.Columns.Contains("STARTINTERVAL")
        blnENDINTERVAL = LithoTextData.Columns.Contains("ENDINTERVAL")
        blnDepth = LithoTextData.Columns.Contains("DEPTH")
        blnFONTSIZE = LithoTextData.Columns.Contains("FONTSIZE")
        blnJUSTIFY = LithoTextData.Columns.Contains("JUSTIFY")
        blnTEXT = LithoTextData.Columns.Contains("TEXT")
        blnCOLOR = LithoTextData.Columns.Contains("COLOR")


        Do While iCount <= iLast
            iRow = LithoTextData.Rows.Item(iCount)
            iCount += 1

            If blnDepth = True Then
                dDepth = ParseDepth(iRow.Item("DEPTH").ToString)
            Else
                dDepth = -9999
            End If
            ' A row needs a depth above 0 and a TEXT column. A missing depth column (-9999) or an
            ' unparseable depth (-999.25) skips the row.
            If dDepth > 0 And blnTEXT = True Then
                If blnFONTSIZE = True Then
                    dFontSize = ParseValue(iRow.Item("FONTSIZE").ToString)
                    ' Font sizes snap to a few values: 6.5–7.1 gives 8, 7.5–8.5 gives 10, 10–12
                    ' gives 12 and 13–15 gives 14; anything else, e.g. 9, 7.3, 16 or the -999.25
                    ' from an unparseable size, gives 10.
                    Select Case dFontSize
                        Case 6.5 To 7.1
                            dFontSize = 8
                        Case 7.5 To 8.5
                            dFontSize = 10
                        Case 10 To 12
                            dFontSize = 12
                        Case 13 To 15
                            dFontSize = 14
                        Case Else
                            dFontSize = 10
                    End Select
                Else
                    dFontSize = 10
                End If

                If blnSTARTINTERVAL = True Then
                    StartInt = ParseValue(iRow.Item("STARTINTERVAL").ToString)
                Else
                    StartInt = -9999
                End If
                If blnENDINTERVAL = True Then
                    EndInt = ParseValue(iRow.Item("ENDINTERVAL").ToString)
                Else
                    EndInt = -9999
                End If
                ' An interval label appears when either end is above 0, e.g. 1234 and 1240.5 give
                ' "[1234.0-1240.5]"; the format writes a value below 1 as "0.5" rather than ".5".
                If StartInt > 0 Or EndInt > 0 Then
                    strInterval = "[" & Format(StartInt, "####0.0") & "-" & Format(EndInt, "####0.0") & "]"
                Else
                    strInterval = ""
                End If

                If blnJUSTIFY = True Then
                    ' Only exact "LEFT" and "RIGHT" are recognised below; other text, lower case
                    ' included, gives left alignment.
                    Justify = iRow.Item("JUSTIFY").ToString
                Else
                    Justify = "LEFT"
                End If
                ' Style and flags are reset for each row before SetFontStyle ORs in each TRUE
                ' column, e.g. BOLD and ITALIC both TRUE give Bold Or Italic.
                fntStyle = FontStyle.Regular
                blnBold = False
                blnItalic = False
                blnUnderline = False
                If blnColBold = True Then
                    SetFontStyle(iRow.Item("BOLD"), FontStyle.Bold, blnBold, fntStyle)
                End If
                If blnColItalic = True Then
                    SetFontStyle(iRow.Item("ITALIC"), FontStyle.Italic, blnItalic, fntStyle)
                End If
                If blnColUnderline = True Then
                    SetFontStyle(iRow.Item("UNDERLINE"), FontStyle.Underline, blnUnderline, fntStyle)
                End If
                If blnTEXT = True Then
                    ' A literal backslash followed by n in the text becomes a real line break.
                    StrText = iRow.Item("TEXT").ToString.Replace("\n", vbNewLine)
                Else
                    StrText = ""
                End If

                ' The previous measuring font is disposed only after the label has taken the new
                ' one, so the label never holds a disposed font; the last one is disposed after
                ' the loop.
                fntOld = fntMeasure
                If fntStyle = FontStyle.Regular Then
                    fntMeasure = New System.Drawing.Font("Arial", CType(dFontSize, Single), FontStyle.Regular)
                Else
                    fntMeasure = New Font("Arial", CType(dFontSize, Single), fntStyle)
                End If
                TextBox.Font = fntMeasure
                If fntOld IsNot Nothing Then fntOld.Dispose()
                ' The measured text is the interval, a space and the text, so the space is counted
                ' even without an interval.
                TextBox.Text = strInterval & " " & StrText
                TextBox.Update()
                TextBox.Refresh()
                ' On a fixed-width track the height is set to iWdth rather than measured; the
                ' width is always the measured preferred width.
                If LithoTrack.FixedTextBoxWidth = True Then
                    TextBox.Height = iWdth
                Else
                    TextBox.Height = TextBox.PreferredHeight
                End If
                TextBox.Width = TextBox.PreferredWidth

                TextItem = New clsTextItem

                TextItem.Item("Bold") = blnBold
                TextItem.Item("Italic") = blnItalic
                TextItem.Item("Underline") = blnUnderline
                TextItem.Item("Color") = Color.Black
                If blnCOLOR = True Then
                    ' COLOR uses the same packed-integer decoding as curve colours, so a blank or
                    ' non-numeric value gives black.
                    TextItem.Item("Color") = SetColor(iRow.Item("COLOR"))
                End If
                TextItem.Item("Depth") = dDepth
                ' The item gets its own Font instance, separate from the measuring font that is
                ' disposed later.
                If fntStyle <> FontStyle.Regular Then
                    TextItem.Item("Font") = New System.Drawing.Font("Arial", CType(dFontSize, Single), fntStyle)
                Else
                    TextItem.Item("Font") = New System.Drawing.Font("Arial", CType(dFontSize, Single), FontStyle.Regular)
                End If
                TextItem.Item("Height") = TextBox.Height
                TextItem.Item("Width") = TextBox.Width
                TextItem.Item("Interval") = strInterval

                Select Case Justify
                    Case "LEFT"
                        TextItem.Item("Justify") = Windows.Forms.HorizontalAlignment.Left
                    Case "RIGHT"
                        TextItem.Item("Justify") = Windows.Forms.HorizontalAlignment.Right
                    Case Else
                        TextItem.Item("Justify") = Windows.Forms.HorizontalAlignment.Left
                End Select
                ' Top offset is 0 on fixed-width tracks, otherwise 10% of the track width, or 30%
                ' when an interval label is shown; e.g. Width 2.5 gives 0.25 or 0.75.
                If LithoTrack.FixedTextBoxWidth = True Then
                    TextItem.Item("Top") = 0
                Else
                    If strInterval.Trim = "" Then
                        TextItem.Item("Top") = 0.1 * TrackWdth
                    Else
                        TextItem.Item("Top") = 0.3 * TrackWdth
                    End If
                End If
                TextItem.Item("Text") = StrText
                ' Rows whose text is blank or whitespace are measured but not added.
                If StrText.Trim <> "" Then
                    iText.Add(TextItem)
                End If

            End If

        Loop

        TextBox.Dispose()
        If fntMeasure IsNot Nothing Then fntMeasure.Dispose()

    End Sub
    ''' <summary>
    ''' Variant of ImportHZText with the same row rules apart from these: depths must lie strictly
    ''' between 0 and 9999, the interval label is built only on fixed-width tracks where
    ''' justification is forced to LEFT, those tracks fix the width instead of the height, and the
    ''' offset is stored as Left rather than Top.
    ''' </summary>
    Private Sub ImportText(ByRef LithoTrack As clsTrackItem, ByRef LithoTextData As DataTable)
        Dim iCount As Integer
        Dim iLast As Integer
        Dim iRow As DataRow
        Dim TextItem As clsTextItem
        Dim StartInt As Double
        Dim EndInt As Double
        Dim strInterval As String
        Dim blnBold As Boolean
        Dim blnItalic As Boolean
        Dim blnUnderline As Boolean
        Dim blnColBold As Boolean
        Dim blnColItalic As Boolean
        Dim blnColUnderline As Boolean
        Dim fntStyle As FontStyle
        Dim Justify As String
        Dim iTop As Integer
        Dim iLeft As Integer
        Dim iHgt As Integer
        Dim iWdth As Integer
        Dim dFontSize As Double
        Dim dDepth As Double
        Dim TextBox As New Windows.Forms.Label
        Dim StrText As String
        Dim blnDepth As Boolean
        Dim blnSTARTINTERVAL As Boolean
        Dim blnENDINTERVAL As Boolean
        Dim blnTEXT As Boolean
        Dim blnFONTSIZE As Boolean
        Dim blnJUSTIFY As Boolean
        Dim blnCOLOR As Boolean
        Dim TrackWdth As Double

        TrackWdth = LithoTrack.Item("Width")
        iCount = 0

        fntStyle = FontStyle.Regular

        Dim iText As clsTextObject
        If LithoTrack.Item("objText") Is Nothing = False Then
            iText = LithoTrack.Item("objText")
        Else
            iText = New clsTextObject
            LithoTrack.Item("objText") = iText

        End If
        ' With Width 2.5 this gives iHgt 240 (192 when not fixed), iWdth 240, iTop 240 (60 when
        ' not fixed) and iLeft 24.
        If LithoTrack.FixedTextBoxWidth = True Then
            iHgt = CInt(TrackWdth * 96)
            iWdth = 240
            iTop = CInt(TrackWdth * 96)
            iLeft = 24
        Else
            iHgt = CInt(TrackWdth * 96 * 0.8) '240 '192
            iWdth = 240
            iTop = CInt(TrackWdth * 96 * 0.25)  ' 60 '48
            iLeft = 24
        End If

        With TextBox
            .BorderStyle = Windows.Forms.BorderStyle.FixedSingle
            .AutoSize = True
            .MaximumSize = New Size(iHgt, iWdth)

            .MinimumSize = New Size(iTop, iLeft)
        End With

        ' This is the textbox
        iLast = LithoTextData.Rows.Count - 1
        iCount = 0

        blnColBold = LithoTextData.Columns.Contains("BOLD")
        blnColItalic = LithoTextData.Columns.Contains("ITALIC")
        blnColUnderline = LithoTextData.Columns.Contains("UNDERLINE")
        blnSTARTINTERVAL = LithoTextData.Columns.Contains("STARTINTERVAL")
        blnENDINTERVAL = LithoTextData.Columns.Contains("ENDINTERVAL")
        blnDepth = LithoTextData.Columns.Contains("DEPTH")
        blnFONTSIZE = LithoTextData.Columns.Contains("FONTSIZE")
        blnJUSTIFY = LithoTextData.Columns.Contains("JUSTIFY")
        blnTEXT = LithoTextData.Columns.Contains("TEXT")
        blnCOLOR = LithoTextData.Columns.Contains("COLOR")

        Do While iCount <= iLast
            iRow = LithoTextData.Rows.Item(iCount)
            iCount += 1

            If blnDepth = True Then
                dDepth = ParseDepth(iRow.Item("DEPTH").ToString)
            Else
                dDepth = -9999
            End If
            ' Rows at a depth of 9999 or more are skipped here, as well as those at 0 or below.
            If dDepth > 0 And dDepth < 9999 And blnTEXT = True Then
                If blnFONTSIZE = True Then
                    dFontSize = ParseValue(iRow.Item("FONTSIZE").ToString)
                    Select Case dFontSize
                        Case 6.5 To 7.1
                            dFontSize = 8
                        Case 7.5 To 8.5
                            dFontSize = 10
                        Case 10 To 12
                            dFontSize = 12
                        Case 13 To 15
                            dFontSize = 14
                        Case Else
                            dFontSize = 10
                    End Select
                Else
                    dFontSize = 10
                End If
                ' Fixed-width tracks show the interval and ignore JUSTIFY; other tracks honour
                ' JUSTIFY but never show an interval.
                If LithoTrack.FixedTextBoxWidth = True Then
                    If blnSTARTINTERVAL = True Then
                        StartInt = ParseValue(iRow.Item("STARTINTERVAL").ToString)
                    Else
                        StartInt = -9999
                    End If
                    If blnENDINTERVAL = True Then
                        EndInt = ParseValue(iRow.Item("ENDINTERVAL").ToString)
                    Else
                        EndInt = -9999
                    End If
                    If StartInt > 0 Or EndInt > 0 Then
                        strInterval = "[" & Format(StartInt, "####0.0") & "-" & Format(EndInt, "####0.0") & "]"
                    Else
                        strInterval = ""
                    End If

                    Justify = "LEFT"

                Else

                    If blnJUSTIFY = True Then
                        Justify = iRow.Item("JUSTIFY").ToString
                    Else
                        Justify = "LEFT"
                    End If
                    strInterval = ""
                End If

                fntStyle = FontStyle.Regular
                blnBold = False
                blnItalic = False
                blnUnderline = False
                If blnColBold = True Then
                    SetFontStyle(iRow.Item("BOLD"), FontStyle.Bold, blnBold, fntStyle)
                End If
                If blnColItalic = True Then
                    SetFontStyle(iRow.Item("ITALIC"), FontStyle.Italic, blnItalic, fntStyle)
                End If
                If blnColUnderline = True Then
                    SetFontStyle(iRow.Item("UNDERLINE"), FontStyle.Underline, blnUnderline, fntStyle)
                End If
                If blnTEXT = True Then
                    StrText = iRow.Item("TEXT").ToString.Replace("\n", vbNewLine)
                Else
                    StrText = ""
                End If

                If fntStyle = FontStyle.Regular Then
                    TextBox.Font = New Font("Arial", CType(dFontSize, Single), FontStyle.Regular)
                Else
                    TextBox.Font = New Font("Arial", CType(dFontSize, Single), fntStyle)
                End If
                TextBox.Text = strInterval & " " & StrText
                TextBox.Update()
                TextBox.Refresh()
                ' Fixed-width tracks take iHgt as their width and measure only the height; other
                ' tracks measure both.
                If LithoTrack.FixedTextBoxWidth = True Then
                    TextBox.Width = iHgt
                Else
                    TextBox.Width = TextBox.PreferredWidth
                End If
                TextBox.Height = TextBox.PreferredHeight

                TextItem = New clsTextItem

                TextItem.Item("Bold") = blnBold
                TextItem.Item("Italic") = blnItalic
                TextItem.Item("Underline") = blnUnderline
                TextItem.Item("Color") = Color.Black
                If blnCOLOR = True Then
                    TextItem.Item("Color") = SetColor(iRow.Item("COLOR"))
                End If
                TextItem.Item("Depth") = dDepth
                If fntStyle <> FontStyle.Regular Then
                    TextItem.Item("Font") = New Font("Arial", CType(dFontSize, Single), fntStyle)
                Else
                    TextItem.Item("Font") = New Font("Arial", CType(dFontSize, Single), FontStyle.Regular)
                End If
                TextItem.Item("Height") = TextBox.Height
                TextItem.Item("Width") = TextBox.Width
                TextItem.Item("Interval") = strInterval

                Select Case Justify
                    Case "LEFT"
                        TextItem.Item("Justify") = Windows.Forms.HorizontalAlignment.Left
                    Case "RIGHT"
                        TextItem.Item("Justify") = Windows.Forms.HorizontalAlignment.Right
                    Case Else
                        TextItem.Item("Justify") = Windows.Forms.HorizontalAlignment.Left
                End Select
                ' Left offset is 0 on fixed-width tracks, otherwise 10% of the track width, e.g.
                ' 0.25 for Width 2.5.
                If LithoTrack.FixedTextBoxWidth = True Then
                    TextItem.Item("Left") = 0
                Else
                    TextItem.Item("Left") = 0.1 * TrackWdth
                End If
                TextItem.Item("Text") = StrText
                If StrText.Trim <> "" Then
                    iText.Add(TextItem)
                End If

            End If

        Loop

    End Sub
    ''' <summary>
    ''' Sets Value to True only when the field's text is "TRUE" in any case, ignoring surrounding
    ''' spaces, and then ORs SetStyle into TotalStyle; Regular is 0, so the first style replaces it.
    ''' A DBNull field gives "" and so False.
    ''' </summary>
    Private Sub SetFontStyle(ByVal Field As Object, ByVal SetStyle As FontStyle, _
                ByRef Value As Boolean, ByRef TotalStyle As FontStyle)

        If Field Is Nothing Then
            Value = False
        Else
            Value = (Field.ToString.ToUpper.Trim = "TRUE")
            If Value = False Then
                Exit Sub
            End If
            If TotalStyle = 0 Then
                TotalStyle = SetStyle
            Else
                TotalStyle = (TotalStyle Or SetStyle)
            End If
        End If

    End Sub
	''' <summary>
	''' Reads a packed integer colour with red in the low byte, green in the next and blue in the
	''' third, e.g. 255 gives red, 65280 green, 16711680 blue and 8421504 gives (128,128,128); the
	''' top byte is ignored. Nothing or non-numeric text gives black.
	''' </summary>
	Private Function SetColor(ByVal arg As Object) As System.Drawing.Color
		Dim iR As Integer
		Dim iG As Integer
		Dim iB As Integer
		Dim iColor As Integer

		If arg Is Nothing Then
			Return Color.Black
		End If
		If IsNumeric(arg.ToString) = False Then
			Return Color.Black
		End If
		iColor = Integer.Parse(arg.ToString)

		iR = iColor And &HFF
		iG = (iColor \ &H100) And &HFF
		iB = (iColor \ &H10000) And &HFF
		Return Color.FromArgb(iR, iG, iB)


	End Function
	''' <summary>
	''' Must set up a template and store as a file with the extension of *.HTGP
	''' This does not deal with data regarding curves.  
	''' 
	''' </summary>
    Private Function CreateBinProject() As Boolean
        Dim SourceFile As String
        Dim TrkList() As clsTrackItem

        ' The template is read from Templates\Batch.HTGP in the application folder; a missing or
        ' unreadable template returns False, ParseXML throws and the file is skipped.
        SourceFile = My.Application.Info.DirectoryPath & "\Templates\Batch.HTGP"
        If My.Computer.FileSystem.FileExists(SourceFile) = False Then
            ' If template does not exist then quit
            Return False
        End If

        If LoadData(SourceFile) = False Then
            Return False
        End If
        ' The numeric-curve map is rebuilt from this template, so ParseXML looks for tables named
        ' after its numeric curves. Dictionary.Add throws on a repeated DataName, which aborts the
        ' file.
        m_NumericTables.Clear()

        m_DataCurves = m_GPTracks.AllDataCurves
        For Each crv As clsDataCurve In m_DataCurves
            If crv Is Nothing = False Then
                If crv.IsDataNumeric = True Then
                    m_NumericTables.Add(crv.DataName, crv)
                End If
            End If
        Next

        ' Track names are compared in upper case, so "LithoTrack" matches; if several tracks share
        ' a name, the last one found is kept.
        TrkList = m_GPTracks.AllTrackItems
        For Each td As clsTrackItem In TrkList
            If td Is Nothing = False Then
                Select Case td.Name.ToUpper
                    Case "LINEARTRACK"
                        m_LinearTrack = td
                    Case "LITHOTRACK"
                        m_LithoTrack = td
                End Select
            End If
        Next
        Return True


    End Function
	''' <summary>
	''' Deserializes a clsWellProject and takes its objTrack and objHeader entries. Any failure
	''' during that read closes the stream, logs the stack trace and returns False. For a .HTGP
	''' template the header is replaced by an empty clsGPXHeader and the track tree is set up from
	''' the well parameters read earlier.
	''' </summary>
	Private Function LoadData(ByVal SourceFile As String) As Boolean
		Dim iFormat As System.Runtime.Serialization.IFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
		' The stream opens before the Try, so a missing or locked file throws straight to the
		' caller instead of returning False.
		Dim hFile As New IO.FileStream(SourceFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)

        m_GPheader = Nothing
        Dim objData As clsWellProject

		Try
			'This is the hook to additional information added in future versions
            iFormat.Binder = New clsGPFileChecker

            objData = iFormat.Deserialize(hFile)
            hFile.Close()
            m_GPTracks = objData.Item("objTrack")
            m_GPheader = CType(objData.Item("objHeader"), clsGPXHeader)

        Catch pEx As Exception
            hFile.Close()
            ErrorReporting(pEx.StackTrace)

            Return False
        End Try

        hFile.Close()

        ' UCase makes the extension test case-insensitive, so ".htgp" qualifies as well.
        If UCase(SourceFile).EndsWith(".HTGP") Then
            m_GPheader = New clsGPXHeader
            m_GPTracks.StepSize = m_StepSize
            ' The depth range is passed only when start is at least 0 and end above 0, e.g. 1200
            ' and 1500; with an end of 0 the template is set up without a range.
            If m_StartDepth >= 0 And m_EndDepth > 0 Then
                ModAddDepth.InitTemplate(m_GPTracks, m_StartDepth, m_EndDepth)
            Else
                ModAddDepth.InitTemplate(m_GPTracks)
            End If
        End If

        Return True

	End Function
	''' <summary>
	''' Writes the header and track tree as a clsWellProject with BinaryFormatter, creating or
	''' overwriting the file with a 3,000,000-byte buffer. On failure the partial file is deleted
	''' and the exception rethrown so the caller's log names the file.
	''' </summary>
	Private Sub SaveData(ByVal DestinationFile As String)
		Dim bFormat As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
		Dim hfile As New IO.FileStream(DestinationFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None, 3000000)
		Dim objData As New clsWellProject

		objData.Add("objHeader", m_GPheader)
		objData.Add("objTrack", m_GPTracks)

		Try
			bFormat.Serialize(hfile, objData)
			hfile.Close()
		Catch ex As Exception
			ErrorReporting(ex.StackTrace)
			hfile.Close()
			My.Computer.FileSystem.DeleteFile(DestinationFile)
			Throw
		End Try

	End Sub
    ''' <summary>
    ''' Appends the message exactly as given to Errors.txt in the application folder, creating the
    ''' file if needed.
    ''' </summary>
    Private Sub ErrorReporting(ByVal message As String)
        Dim Errfile As String = My.Application.Info.DirectoryPath & "\Errors.txt"
        My.Computer.FileSystem.WriteAllText(Errfile, message, True)
    End Sub
End Module
