' Exports the current tracks and data curves as two WITSML 1.2.0 XML documents: a depth-indexed
' numeric log and a mud log of geology intervals. CreateWITSML120 stores its arguments and header
' values in module fields, picks out the lithology-related curves and the description text object,
' and fills the code lookup tables. It then builds the log document in one StringBuilder and the
' mud log in a second, and writes each to two files. Every helper appends to whichever builder is
' current, so the log helpers need m_WITSML120File set and the mud-log helpers need
' m_WITSML120MudFile set. ClearData120 drops the tables and builders at the end, so the helpers
' only work inside a CreateWITSML120 call.
Imports System.Collections
Imports System.Text

Module ModExportWITSML120

    ''' <summary>
    ''' Lookup tables from upper-case source codes to WITSML output words; FromDB upper-cases its
    ''' key before looking up, and ClearData120 sets all eight back to Nothing.
    ''' </summary>
    Private m_WITSML120LookupRockType As Hashtable
    Private m_WITSML120LookupAccessories As Hashtable
    Private m_WITSML120LookupOilStain As Hashtable
    Private m_WITSML120LookupPorosity As Hashtable
    Private m_WITSML120LookupRounding As Hashtable
    Private m_WITSML120LookupSorting As Hashtable
    Private m_WITSML120LookupTexture As Hashtable
    Private m_WITSML120LookupFossil As Hashtable

    ''' <summary>
    ''' Caller's tracks, header and curves, kept for the helpers for the length of one
    ''' CreateWITSML120 call.
    ''' </summary>
    Private m_WITSML120Tracks As clsTrackObject
    Private m_WITSML120Header As IControlLookUp
    ''' <summary>
    ''' Number of numeric rows per header step; it divides the step for both the header's
    ''' stepIncrement and the row spacing, and must be positive because ExportWITSMLCurves does an
    ''' integer division by it.
    ''' </summary>
    Private m_WITSML120PointsPerLine As Integer
    Private m_WITSML120Curves() As clsDataCurve

    ' Conversion data
    Private m_WITSML120WellUnits As String
    ''' <summary>
    ''' Header step size (hdrWellStepSize); the mud log walks depth in whole steps of this size and
    ''' splits each step into two half-step geology intervals.
    ''' </summary>
    Private m_WITSML120StepSize As Double
    ''' <summary>
    ''' Written unchanged into the numeric log's description element.
    ''' </summary>
    Private m_WITSML120Description As String = ""

    ''' <summary>
    ''' Source of the per-depth description text; stays the empty object made in
    ''' InitTextAndLithoTracks unless a lithology-drawing track supplies its objText item.
    ''' </summary>
    Private m_WITSML120DescriptionObject As clsTextObject

    ' Mudlog data
    Private m_WITSML120Lithology As clsDataCurve
    ''' <summary>
    ''' Curves read at each depth by ExportWITSMLLithology; InitTextAndLithoTracks sets each to a
    ''' track curve whose null data has the matching type, or else to a null curve over the track
    ''' depth range, so each field holds a curve even when the tracks have none of that type.
    ''' </summary>
    Private m_WITSML120PercentPorosity As clsDataCurve
    Private m_WITSML120GrainSize As clsDataCurve
    Private m_WITSML120SNDR As clsDataCurve   ' Sorting,Rounding,Sneider

    ''' <summary>
    ''' Builder for the numeric log document; set to Nothing once both copies are written.
    ''' </summary>
    Private m_WITSML120File As StringBuilder	' Stream for the WITSML
    ''' <summary>
    ''' Builder for the mud log document, created only after the numeric log has been saved.
    ''' </summary>
    Private m_WITSML120MudFile As StringBuilder	' Stream for the WITSML

    ' Creates the WITSML file
    Public Function CreateWITSML120(ByVal Tracks As clsTrackObject, ByVal Header As IControlLookUp, ByVal Curves() As clsDataCurve, ByVal PointsPerLine As Integer, ByVal File As String, ByVal SaveCopyTo As String) As Boolean
        Dim SaveFileName As String
        Dim StartDepth As Double
        Dim EndDepth As Double
        Dim Stepsize As Double
        Dim loUWI As String

        loUWI = Header.Item("txtUWI")

        m_WITSML120File = New StringBuilder()
        m_WITSML120Tracks = Tracks
        m_WITSML120Header = Header
        m_WITSML120PointsPerLine = PointsPerLine
        m_WITSML120Curves = Curves
        m_WITSML120WellUnits = Header.Item("hdrUnit")
        ' CDbl throws if the header step is not numeric; this happens before the Try blocks, so
        ' the exception reaches the caller rather than ErrorEvent.
        m_WITSML120StepSize = CDbl(Header.Item("hdrWellStepSize"))

        ' Must run before either export: it sets the description object and the four curves the
        ' mud log reads.
        InitTextAndLithoTracks()
        ' Row spacing of the numeric log; for example a step of 1 with 2 points per line gives
        ' 0.5.
        Stepsize = m_WITSML120StepSize / m_WITSML120PointsPerLine
        ' The tracks supply the depth range shared by both documents.
        Tracks.FindDepthLimits(StartDepth, EndDepth)
        ' The lookup tables must exist before the mud log is built, since FromDB uses them
        ' directly.
        InitWITSML120LithoCodes()
        InitWITSML120AccessoryCodes()
        InitWITSML120OilStainCodes()
        InitWITSML120PorosityCodes()
        InitWITSML120RoundingCodes()
        InitWITSML120SortingCodes()

        ' The numeric log starts one row spacing below the top depth, e.g. top 100 with spacing
        ' 0.5 gives a first row at 100.5; the Stepsize passed as Increment is recomputed from the
        ' header inside anyway.
        CreateWITSMLNumericHeader("   ", StartDepth + Stepsize, EndDepth, Stepsize, loUWI, "logid1")
        ' Passes the full header step rather than the row spacing; ExportWITSMLCurves divides it
        ' by PointsPerLine itself.
        ExportWITSMLCurves(Curves, StartDepth + Stepsize, EndDepth, m_WITSML120StepSize, m_WITSML120PointsPerLine)

        ' Save the file
        SaveFileName = File & "_log120.xml"
        Try
            ' If this write fails, the copy is not attempted and the mud log is never built.
            WriteOutData(SaveFileName, m_WITSML120File.ToString(), False)
            WriteOutData(SaveCopyTo + "_log120.xml", m_WITSML120File.ToString(), False)    'Write out to save file.
        Catch ex As Exception
            ClearData120()
            ErrorEvent(ex)
            Return False
        End Try
        ' Releases the numeric document before the mud log is assembled.
        m_WITSML120File = Nothing

        ' The mud log builder exists only from here on, so the mud-log helpers cannot run earlier.
        m_WITSML120MudFile = New StringBuilder()
        CreateMudLogDataHeader("    ", StartDepth, EndDepth)
        ' Ends one step short because each visited depth X emits intervals reaching X plus one
        ' step, so the last interval ends at EndDepth.
        ExportWITSMLLithology("    ", StartDepth, EndDepth - m_WITSML120StepSize)

        ' Save the file
        SaveFileName = File & "_MudLog120.xml"
        Try
            WriteOutData(SaveFileName, m_WITSML120MudFile.ToString(), False)
            WriteOutData(SaveCopyTo + "_MudLog120.xml", m_WITSML120MudFile.ToString(), False) 'Write out to save file.
        Catch ex As Exception
            ClearData120()
            ErrorEvent(ex)
            Return False
        End Try

        ' The success path also drops the tables and builders, so no export state survives between
        ' calls.
        ClearData120()
        Return True
    End Function

	' Writes the data to the disk
	Private Sub WriteOutData(ByVal FileName As String, ByVal Data As String, ByVal Append As Boolean)
		Dim f As IO.StreamWriter

		' DoEvents before and after lets the UI process pending messages around a possibly large
		' write.
		Application.DoEvents()
		' Append is False at every call site here, so an existing file is overwritten; the
		' 1,000,000-character buffer lets large documents go out in few chunks.
		f = New IO.StreamWriter(FileName, Append, System.Text.Encoding.Default, 1000000)
		f.Write(Data)
		f.Flush()
		f.Close()
		Application.DoEvents()
	End Sub

	' Find a text track for the Stratcol and a detailed litho track 
	Private Sub InitTextAndLithoTracks()
		Dim tracks() As clsTrackItem
		Dim loDetLitho As clsTrackItem
		Dim loStart, loStop, loStepSize As Double
        Dim curves() As clsDataCurve
		Dim curve As clsDataCurve

		tracks = m_WITSML120Tracks.AllTrackItems
		curves = m_WITSML120Tracks.AllDataCurves()

		m_WITSML120DescriptionObject = Nothing
		m_WITSML120Lithology = Nothing
		' locate text drawing object
		m_WITSML120DescriptionObject = New clsTextObject()

		For Each loDetLitho In tracks
			If Not (loDetLitho Is Nothing) Then
				' Only the first track whose grid is a clsDrawLitho is used.
				If TypeOf (loDetLitho.Grid) Is clsDrawLitho Then
					m_WITSML120DescriptionObject = loDetLitho.Item("objText")
					Exit For
				End If
			End If
        Next

        ' The fallback curves take their depth range and step from the tracks rather than from the
        ' header.
        m_WITSML120Tracks.FindDepthLimits(loStart, loStop)
		loStepSize = m_WITSML120Tracks.StepSize
		' Fallback curves are built before the scan so each field has a value when no matching
		' curve is found.
		m_WITSML120Lithology = InitNullDataCurve(loStart, loStop, loStepSize, New clsLithoData)
		m_WITSML120GrainSize = InitNullDataCurve(loStart, loStop, loStepSize, New clsGrainSizeData)
		m_WITSML120PercentPorosity = InitNullDataCurve(loStart, loStop, loStepSize, New clsPercentPorosityData)
		m_WITSML120SNDR = InitNullDataCurve(loStart, loStop, loStepSize, New clsRNDSRTSNDRData)

		' Curves are classified by the type of their NullData; when several share a type, the last
		' one in AllDataCurves wins because the loop never exits early.
		For Each curve In curves
			If Not (curve Is Nothing) Then
				If TypeOf (curve.NullData) Is clsLithoData Then
					m_WITSML120Lithology = curve
				ElseIf TypeOf (curve.NullData) Is clsGrainSizeData Then
					m_WITSML120GrainSize = curve
				ElseIf TypeOf (curve.NullData) Is clsPercentPorosityData Then
					m_WITSML120PercentPorosity = curve
				ElseIf TypeOf (curve.NullData) Is clsRNDSRTSNDRData Then
					m_WITSML120SNDR = curve
				End If
			End If
		Next
	End Sub

	''' <summary>
	''' Resets every lookup table and both builders; called on both failure paths and on success.
	''' </summary>
	Private Sub ClearData120()
		m_WITSML120LookupRockType = Nothing
		m_WITSML120LookupAccessories = Nothing
		m_WITSML120LookupOilStain = Nothing
		m_WITSML120LookupPorosity = Nothing
		m_WITSML120LookupRounding = Nothing
		m_WITSML120LookupSorting = Nothing
		m_WITSML120LookupTexture = Nothing
		m_WITSML120LookupFossil = Nothing

		m_WITSML120File = Nothing
		m_WITSML120MudFile = Nothing
	End Sub

	' Initializes the codes to the WITSML rock types
	Private Sub InitWITSML120LithoCodes()

		' Several source codes fold into one WITSML word (every shale colour becomes shale); keys
		' must match the upper-cased source code exactly, trailing periods included, as in
		' LIMESTONEMUD. and COALIBD.
		m_WITSML120LookupRockType = New Hashtable()
		With m_WITSML120LookupRockType
			.Item("BRECCIA") = "breccia"
			.Item("CONGLOMERATE") = "conglomerate"
			.Item("SANDSTONE") = "sandstone"
			.Item("SILTSTONE") = "siltstone"

			.Item("SHALEMEDIUM") = "shale"
			.Item("SHALEBLACK") = "shale"
			.Item("SHALELIGHT") = "shale"
			.Item("SHALEDARK") = "shale"
			.Item("SHALECOLORED") = "shale"
			.Item("SHALEBROWN") = "shale"
			.Item("SHALERED") = "shale"

			.Item("CLAYSTONEGREY") = "claystone"
			.Item("CLAYSTONECOLORED") = "claystone"
			.Item("CLAYSTONEBROWN") = "claystone"
			.Item("BENTONITE") = "bentonite"

			.Item("CHERTLIGHT") = "chert"
			.Item("CHERTDARK") = "chert"
			.Item("MARLSTONECALCAREOUS") = "marl"
			.Item("MARLSTONEDOLOMITIC") = "marl"

			.Item("LIMESTONEMUD.") = "limestone"
			.Item("LIMESTONEGRAIN.") = "limestone"

			.Item("DOLOMITEPRIMARY") = "dolomite"
			.Item("DOLOMITESECONDARY") = "dolomite"
			.Item("SIDERITE") = "siderite"
			.Item("ANHYDRITEPRIMARY") = "anhydrite"
			.Item("ANHYDRITESECONDARY") = "anhydrite"
			.Item("GYPSUM") = "gypsum"
			.Item("SALT") = "salt"
			.Item("SYLVITE") = "salt"
			.Item("CARNALLITE") = "salt"
			.Item("HALITE") = "salt"

			.Item("COAL") = "coal"
			.Item("COALIBD.") = "coal"

			.Item("IGNEOUSBASIC") = "igneous"
			.Item("IGNEOUSACIDIC") = "igneous"
			.Item("TUFF") = "tuff"
            .Item("WELDEDTUFF") = "tuff"
            .Item("METAMORPHIC") = "metamorphic"
            .Item("KARST") = "karst"
            .Item("NOSAMPLE") = "no sample"
            .Item("NOTINTERPRETABLE") = "not interpretable"
            .Item("QUESTIONABLE") = "questionable"
            .Item("UNCONFORMITY") = "unconformity"
		End With
	End Sub

	' Initialize Accessory, Texture and Fossil codes
	Private Sub InitWITSML120AccessoryCodes()

		' Also creates the texture and fossil tables that AssembleTextures and AssembleFossils
		' read.
		m_WITSML120LookupAccessories = New Hashtable()
		m_WITSML120LookupTexture = New Hashtable()
		m_WITSML120LookupFossil = New Hashtable()

		' Different codes can share a word (CHERTDK, CHERTLT, CHERTTP and CHTTRPDK all give
		' chert); AssembleAccessories then drops the repeats.
		With m_WITSML120LookupAccessories
			.Item("ANHY") = "anhydritic"
			.Item("ARGILLITE") = "argillaceous"
			.Item("ARG") = "argillaceous"
			.Item("BENT") = "bentonic"
			.Item("CEMBITSUB") = "bituminous"
			.Item("BRECC") = "brecc"
			.Item("CALC") = "calcareous"
			.Item("CARB") = "carbonaceous"
			.Item("CHERTDK") = "chert"
			.Item("CHERTLT") = "chert"
			.Item("CHERTTP") = "chert"
			.Item("DOL") = "dolomitic"
			.Item("FELD") = "feldspar"
			.Item("FERRPELL") = "ferruginous"
			.Item("FERR") = "ferruginous"
			.Item("GLAU") = "glauconitic"
			.Item("GYPSUM") = "gypsiferous"
			.Item("HVYMIN") = "minerals"
			.Item("KAO") = "kaolinite"
			.Item("MINXL") = "minerals"
			.Item("NODULES") = "nodules"
			.Item("PHOS") = "phosphate"
			.Item("PYR") = "pyrite"
			.Item("SALT") = "salty"

			.Item("SDYGRNS") = "sandy"
			.Item("SDY") = "sandy"
			.Item("SHLLAM") = "shale"
			.Item("SIL") = "silty"
			.Item("SLTY") = "silty"
			.Item("TUFF") = "tuffaceous"
			.Item("PBLS") = "pebbly"
			.Item("COAL") = "coal"
			.Item("SID") = "siderite"
			.Item("MICA") = "mica"
			.Item("CHTTRPDK") = "chert"

			.Item("QTZ") = "quartz"
			.Item("ANHYS") = "anhydrite stringers"
			.Item("DOLS") = "dolomite stringers"
			.Item("GYPS") = "gypsum stringers"
			.Item("LSS") = "limestone stringers"
			.Item("CMRLS") = "marlstone stringers"
			.Item("DMRLS") = "marlstone stringers"
			.Item("SDYS") = "sandstone stringers"
			.Item("SLTS") = "siltstone stringers"
			.Item("SIDS") = "siderite stringers"
		End With
		With m_WITSML120LookupTexture
			.Item("EARTHY") = "earthy"
			.Item("CHALKY") = "chalky"
			.Item("LITHOGRAPH.") = "lithographic"
			.Item("CRYPTO") = "cryptocrystalline"
		End With
		With m_WITSML120LookupFossil
			.Item("AMPH") = "amph"
			.Item("BELM") = "belemnitic"
			.Item("BIOCL") = "bioclastic"
			.Item("BRAC") = "brac"
			.Item("BRYOZ") = "bryozoans"
			.Item("CORAL") = "coral"
			.Item("CRIN") = "crinoids"
			.Item("ECHIN") = "echin"
			.Item("FSREM") = "fish remains"
			.Item("PELLETS") = "pellet"
			.Item("FOS") = "fossils undifferentiated"
			.Item("GAST") = "gast"
			.Item("INTCL") = "intcl"
			.Item("OOL") = "oolith"
			.Item("OOTOID") = "ootoid"
			.Item("OSTR") = "ostracods"
			.Item("PLCY") = "plcy"
			.Item("PEL") = "pellet"
			.Item("PIS") = "pisolite"
			.Item("PLREM") = "plant remains"
			.Item("SCAPH") = "scaph"
			.Item("SKELET") = "skelet"
			.Item("STROM") = "strom"
			.Item("CEPH") = "ceph"
			.Item("N.DESC") = "non descript"
			.Item("LAMIN") = "lamin"
			.Item("PLSPORES") = "plant spores"
		End With
	End Sub

	' Initialize the Oil Stain codes
	Private Sub InitWITSML120OilStainCodes()

		m_WITSML120LookupOilStain = New Hashtable()
		' Maps the stored oil-stain code to the showRat word, e.g. SPOT gives Fair.
		With m_WITSML120LookupOilStain
			.Item("DEAD") = "None"
			.Item("QUES") = "Poor"
			.Item("SPOT") = "Fair"
			.Item("LIVE") = "Good"
		End With
	End Sub

	' Initialize Rounding codes
	Private Sub InitWITSML120RoundingCodes()

		m_WITSML120LookupRounding = New Hashtable()
		' Keys match the roundness code read from the Round field of the SNDR record.
		With m_WITSML120LookupRounding
			.Item("SUBROUNDED") = "sub rounded"
			.Item("ROUNDED") = "rounded"
			.Item("SUBANGULAR") = "sub angular"
			.Item("ANGULAR") = "angular"
		End With
	End Sub

	' Initialize the Sorting codes
	Private Sub InitWITSML120SortingCodes()

		m_WITSML120LookupSorting = New Hashtable()
		' Keys match the Sort field of the SNDR record.
		With m_WITSML120LookupSorting
			.Item("WELL") = "well"
			.Item("MODERATE") = "moderate"
			.Item("POOR") = "poor"
		End With
	End Sub

	' Initialize Porosity codes
	Private Sub InitWITSML120PorosityCodes()

		m_WITSML120LookupPorosity = New Hashtable()
		' One- or two-letter visible porosity codes from the lithology record's POR field, written
		' out as porosityVis.
		With m_WITSML120LookupPorosity
			.Item("X") = "int(x)(g)(f)"
			.Item("IO") = "interoolitic"
			.Item("V") = "vuggy"
			.Item("P") = "pinpoint"
			.Item("M") = "moldic"
			.Item("O") = "organic"
			.Item("F") = "fracture"
			.Item("E") = "earthy"
			.Item("FN") = "fenestral"
		End With
	End Sub

	''' <summary>
	''' Puts description text on one line inside an XML element: double quotes become apostrophes,
	''' and tabs and CRLF pairs become the literal two-character sequences \t and \n. A text of Ss
	''' "fine", CRLF, tight becomes Ss 'fine'\ntight; a lone LF is left as it is.
	''' </summary>
	Private Function TransformText(ByVal tmp As String) As String
		Dim newDescription As String
		newDescription = tmp.Clone()
		' Transform Description for XML 1.0 Compliance
		newDescription = newDescription.Replace("""", "'")
		newDescription = newDescription.Replace(vbTab, "\t")
		newDescription = newDescription.Replace(vbCrLf, "\n")
		Return (newDescription)
	End Function

	' Converts the Porosity WITSML code to Pe/Walls string
	Private Function GetPercentPorosity(ByVal arg As Byte) As String
		' Picks the band by the highest set bit: 1 gives 6, 2-3 give 12, 4-7 give 18, 8-15 give 24
		' and 16-31 give >24, while 0 and anything from 32 up give 0. For example 20 (bits 16 and
		' 4) gives >24.
		Select Case arg
            Case 16 To 31
                Return (">24")
            Case 8 To 15
                Return ("24")
            Case 4 To 7
                Return ("18")
            Case 2 To 3
                Return ("12")
            Case 1
                Return ("6")
            Case Else
                Return ("0")
		End Select
	End Function

	' Converts the Grain Size WITSML code to Pe/Walls string
	Private Function GetGrainSize(ByVal arg As Byte) As String
		' Same highest-bit banding as GetPercentPorosity with one more band: 40 gives very coarse
		' and 5 gives fine. Both 0 and values of 64 or more return a single space, which AddField
		' trims to empty, so no sizeGrain element is written.
		Select Case arg
            Case 32 To 63
                Return ("very coarse")
            Case 16 To 31
                Return ("coarse")
            Case 8 To 15
                Return ("medium")
            Case 4 To 7
                Return ("fine")
            Case 2 To 3
                Return ("very fine")
            Case 1
                Return ("silty")
            Case Else
                Return (" ")
		End Select
	End Function

	' Create the wellbore, log, and curve definitions
	Private Sub CreateWITSMLNumericHeader(ByVal Indent As String, ByVal StartIndex As Double, ByVal EndIndex As Double, ByVal Increment As Double, ByVal uidWB As String, ByVal uidLog As String)
		Dim loUWI As String
		Dim loWellName As String
		Dim loCompany As String
		Dim loQuote As String
		Dim lnCurveIdx As Integer
		Dim lcCurveIDX As clsExportWITSMLCurveInfo
		Dim loIndent As String

		' uidWell comes from the header, while the wellbore and log uids come from the arguments;
		' CreateWITSML120 passes the UWI as the wellbore uid too.
		loUWI = m_WITSML120Header.Item("txtUWI")
		loWellName = m_WITSML120Header.Item("txtWellName")
		loCompany = m_WITSML120Header.Item("txtCompany")

		loQuote = Chr(34)
		loIndent = Indent & "  "
		lnCurveIdx = 0
		lcCurveIDX = Nothing
		' Overwrites the Increment argument, so stepIncrement always shows the header step over
		' PointsPerLine, e.g. 1 / 4 gives 0.25.
		Increment = CDbl(m_WITSML120Header.Item("hdrWellStepSize")) / m_WITSML120PointsPerLine

		' Put in the WITSML log header for the Numeric section
		GetWITSMLLogHeader()
		With m_WITSML120File
			.AppendLine(Indent & "<log uidWell=" & loQuote & loUWI & loQuote & " uidWellbore=" & loQuote & uidWB & loQuote & " uidLog=" & loQuote & uidLog & loQuote & ">")
			.AppendLine(loIndent & "<nameWell>" & loWellName & "</nameWell>")
			.AppendLine(loIndent & "<nameWellbore>bore1</nameWellbore>")
			.AppendLine(loIndent & "<nameLog>L001</nameLog>")
            .AppendLine(loIndent & "  <logHeader>")
			.AppendLine(loIndent & "     <serviceCompany>" & loCompany & "</serviceCompany>")
			.AppendLine(loIndent & "     <runNumber />")
            ' Local time of the export, written without a time zone.
            .AppendLine(loIndent & "     <creationDate>" & Format(Now, "yyyy-MM-ddTHH:mm:ss") & "</creationDate>")
			.AppendLine(loIndent & "     <description>" & m_WITSML120Description & "</description>")
			.AppendLine(loIndent & "     <indexType>Depth</indexType>")
			' The ####0.00 format keeps two decimals, e.g. 1234.5 becomes 1234.50.
			.AppendLine(loIndent & "     <startIndex>" & Format(StartIndex, "####0.00") & "</startIndex>")
			.AppendLine(loIndent & "     <endIndex>" & Format(EndIndex, "####0.00") & "</endIndex>")
			.AppendLine(loIndent & "     <direction>Increasing</direction>")
			.AppendLine(loIndent & "     <indexCurve>Depth</indexCurve>")
			.AppendLine(loIndent & "     <stepIncrement>" & Format(Increment, "###0.00") & "</stepIncrement>")
			.AppendLine(loIndent & "     <indexUnits>" & m_WITSML120WellUnits & "</indexUnits>")

		End With

		' Define the DEPTH parameter
		InitCurveInfo(loIndent & "      ", lnCurveIdx, lcCurveIDX, "Depth", "Measured depth of hole", m_WITSML120WellUnits, "md", "-999.25",
					  Format(StartIndex, "####0.00"), Format(EndIndex, "####0.00"), "measured depth", "Double")

		' Define the remaining parameters
		InitNumericsHeader(loIndent & "      ", lnCurveIdx, StartIndex, EndIndex)

		m_WITSML120File.AppendLine(loIndent & "  </logHeader>")
	End Sub

	''' <summary>
	''' Appends one logCurveInfo for each exported curve after the Depth entry. CurveCount is passed
	''' by reference so columns continue from 2 in array order, which is the order
	''' ExportWITSMLCurves writes values in each row.
	''' </summary>
	Private Sub InitNumericsHeader(ByVal Indent As String, ByRef CurveCount As Integer, ByVal StartIndex As Double, ByVal EndIndex As Double)
		Dim lcCurveIDX As clsExportWITSMLCurveInfo
		Dim lcCurve As clsDataCurve
		Dim lcSymbol As String
		Dim lcUnit As String

		lcUnit = ""
		lcSymbol = ""
		lcCurveIDX = Nothing

		' Without curves, only the Depth column is declared.
		If m_WITSML120Curves Is Nothing Then Exit Sub

		' Get curves to export
		For Each lcCurve In m_WITSML120Curves
			' The curve's Label serves as the mnemonic, and its upper-case form as the alias.
			lcSymbol = lcCurve.CurveAttributes.Item("Label")
			lcUnit = lcCurve.CurveAttributes.Item("Unit")

			InitCurveInfo(Indent, CurveCount, lcCurveIDX, lcSymbol, "", lcUnit, lcSymbol.ToUpper(), "-999.25",
						  Format(StartIndex, "####0.00"), Format(EndIndex, "####0.00"), "", "Double")
		Next lcCurve
	End Sub

	''' <summary>
	''' Builds one curve description, hands it back through clsCurveInfo and appends its record
	''' between logCurveInfo tags. CurveCount is raised before use, so the first call gives column
	''' index 1, which the Depth entry takes.
	''' </summary>
	Private Sub InitCurveInfo(ByVal Indent As String, ByRef CurveCount As Integer, ByRef clsCurveInfo As clsExportWITSMLCurveInfo, ByVal Symbol As String, ByVal WITSMLClass As String, ByVal Unit As String, ByVal NumAlias As String, ByVal NullValue As String, ByVal StartIndex As String, ByVal EndIndex As String, ByVal Description As String, ByVal DataType As String)
		Dim loQuote As String
		Dim lcTmp As clsExportWITSMLCurveInfo

		loQuote = Chr(34)
		' A fresh object on each call replaces whatever the caller passed in.
		clsCurveInfo = New clsExportWITSMLCurveInfo()
		CurveCount += 1

		With clsCurveInfo
			lcTmp = clsCurveInfo
			lcTmp.Add(clsExportWITSMLCurveInfo.CurveInfoFields.cifMnemonic, Symbol)
			lcTmp.Add(clsExportWITSMLCurveInfo.CurveInfoFields.cifUnit, Unit)
			lcTmp.Add(clsExportWITSMLCurveInfo.CurveInfoFields.cifMnemAlias, NumAlias)
			lcTmp.Add(clsExportWITSMLCurveInfo.CurveInfoFields.cifNullValue, NullValue)
			lcTmp.Add(clsExportWITSMLCurveInfo.CurveInfoFields.cifMinIndex, StartIndex)
			lcTmp.Add(clsExportWITSMLCurveInfo.CurveInfoFields.cifMaxIndex, EndIndex)
			lcTmp.Add(clsExportWITSMLCurveInfo.CurveInfoFields.cifColumnIndex, CurveCount.ToString().Trim())
			lcTmp.Add(clsExportWITSMLCurveInfo.CurveInfoFields.cifCurveDescription, Description)
			' Sensor offset and trace state are fixed values for every curve.
			lcTmp.Add(clsExportWITSMLCurveInfo.CurveInfoFields.cifSensorOffset, "0")
			lcTmp.Add(clsExportWITSMLCurveInfo.CurveInfoFields.cifTraceState, "Raw")
			lcTmp.Add(clsExportWITSMLCurveInfo.CurveInfoFields.cifTypeLogData, DataType)
		End With

		With m_WITSML120File
			.AppendLine(Indent & "<logCurveInfo>")
            .Append(clsCurveInfo.CurveRecord120(Indent))
			.AppendLine(Indent & "</logCurveInfo>")
		End With
	End Sub

	''' <summary>
	''' Numeric-log prolog with the WITSML 1.2.0 obj_log schema; it must be the first text in
	''' m_WITSML120File.
	''' </summary>
	Private Sub GetWITSMLLogHeader()
		Dim loQuote As String
		loQuote = Chr(34)

		' Put in the WITSML log header for the Numeric section
		With m_WITSML120File
			.AppendLine("<?xml version=" & loQuote & "1.0" & loQuote & " encoding=" & loQuote & "UTF-8" & loQuote & " ?>")
			.AppendLine("<!--                 Example of Log Data")
            .AppendLine("-->")
            .AppendLine("<logs xmlns=" & loQuote & "http://www.witsml.org/schemas/120" & loQuote & " xmlns:xsi=" & loQuote & "http://www.w3.org/2001/XMLSchema-instance" & loQuote & " xsi:schemaLocation=" & loQuote & "http://www.witsml.org/schemas/120 WITSML/obj_log.xsd" & loQuote & " version=" & loQuote & "1.2.0" & loQuote & ">")

		End With
	End Sub

	' Exports the curve data
	Private Sub ExportWITSMLCurves(ByVal Curves() As clsDataCurve, ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal Stepsize As Double, ByVal PointsPerLine As Integer)
		Dim loCurve As clsDataCurve
		Dim lnPointCount As Integer
		Dim lnPointDepth As Integer
		Dim lnScalingFactor As Integer
		Dim lnValue As Double
		Dim lcName As String
		Dim X As Double
		Dim X0 As Double
		Dim X1 As Double
		Dim lnDecimationStep As Double
		Dim lcSeparator As String
		Dim loQuote As String

		lcName = "data"
		lcSeparator = ","
		loQuote = Chr(34)
		lnPointCount = 0
		lnPointDepth = 0
		' Row spacing, e.g. a step of 1 with 2 points per line gives 0.5.
		lnDecimationStep = Stepsize / PointsPerLine
		' Integer division: 2 points per line gives 5, 4 gives 2, and 0 throws
		' DivideByZeroException.
		lnScalingFactor = 10 \ PointsPerLine

        ' Nothing is appended when there are no curves, including the closing tags below.
        If Curves Is Nothing Then Exit Sub

        m_WITSML120File.AppendLine("      <logData>")

		' Double-valued loop; each row's depth X advances by the row spacing from StartDepth
		' through EndDepth.
		For X = StartDepth To EndDepth Step lnDecimationStep
			lnPointCount = 0
			' The index attribute is the 1-based row number.
			lnPointDepth += 1

			' Get the min/max values for this data interval
			X0 = X - Stepsize * (lnScalingFactor - 1) / 10
			X1 = X + (1 / 2000)

            ' Open string
            m_WITSML120File.Append("       <" & lcName & " index=" & loQuote & lnPointDepth.ToString().Trim() & loQuote & ">" & Format(X, "####0.00"))

            ' Store Curve Data
            For Each loCurve In Curves
                ' One value per curve, in the same order their logCurveInfo columns were declared.
                lnValue = loCurve.ExportNumber(X0, X1)
                m_WITSML120File.Append(lcSeparator & Format(lnValue, "#####0.00"))
            Next loCurve

            ' Close Line
            m_WITSML120File.AppendLine("</" & lcName & ">")
		Next X

		' Closes logData, then the log element from CreateWITSMLNumericHeader and the logs root
		' from GetWITSMLLogHeader.
		m_WITSML120File.AppendLine("      </logData>")
		m_WITSML120File.AppendLine("    </log>")
		m_WITSML120File.AppendLine("</logs>")
	End Sub

	' Creates the lithology export
	Private Sub ExportWITSMLLithology(ByVal StartIndent As String, ByVal StartDepth As Double, ByVal EndDepth As Double)
		Dim loStepSize As Double
		Dim lnUnitCount, lnGeoCount As Integer
		Dim loLithoRecord As clsLithoData
		Dim loGrainSizeRecord As clsGrainSizeData
		Dim loPercentPorRecord As clsPercentPorosityData
		Dim loSNDRRecord As clsRNDSRTSNDRData
		Dim X As Double

		loStepSize = m_WITSML120StepSize
		lnUnitCount = 0
		lnGeoCount = 0

        ' Walks whole steps, and each visited depth yields two half-step geology intervals: with a
        ' step of 1 at X = 100, 100.00-100.50 uses the upper fields and 100.50-101.00 uses the
        ' lower fields.
        For X = StartDepth To EndDepth Step loStepSize
            ' Get the data records
            If m_WITSML120Lithology(X) Then
                ' All four records are taken at the same depth X and shared by both halves.
                loLithoRecord = m_WITSML120Lithology.Item(X)
                loGrainSizeRecord = m_WITSML120GrainSize.Item(X)
                loPercentPorRecord = m_WITSML120PercentPorosity.Item(X)
                loSNDRRecord = m_WITSML120SNDR.Item(X)

                ' First Half Foot
                Call GetMudLogGeologyInterval(StartIndent, lnUnitCount, lnGeoCount, X, X + 0.5 * loStepSize, loLithoRecord, loGrainSizeRecord, loPercentPorRecord, loSNDRRecord, 0)
                ' Second Half Foot
                Call GetMudLogGeologyInterval(StartIndent, lnUnitCount, lnGeoCount, X + 0.5 * loStepSize, X + loStepSize, loLithoRecord, loGrainSizeRecord, loPercentPorRecord, loSNDRRecord, 1)
            End If
        Next

		' Closes the mudLog element opened in CreateMudLogDataHeader and the mudLogs root from
		' GetWITSMLMudLogHeader.
		With m_WITSML120MudFile
			.AppendLine(StartIndent & "</mudLog>")
			.AppendLine("</mudLogs>")
		End With

	End Sub

	''' <summary>
	''' Writes one show element holding the oil-stain rating. Blank or Nothing stain codes write
	''' nothing, while an unknown code still writes an empty showRat.
	''' </summary>
	Private Sub GetMudLogGeologyShow(ByVal StartIndent As String, ByVal MyShow As String)
		Dim Indent As String

		Indent = StartIndent & "  "
		If MyShow Is Nothing Then Exit Sub
		If (MyShow.Trim() = "") Then Exit Sub

		With m_WITSML120MudFile
			.AppendLine(StartIndent & "<show>")
			.AppendLine(Indent & "<showRat>" & FromDB(m_WITSML120LookupOilStain, MyShow) & "</showRat>")
			.AppendLine(StartIndent & "</show>")
		End With
	End Sub

	''' <summary>
	''' Writes a qualifier for one accessory code under a running uid: QID 0 becomes 1 and gives
	''' MLQ-001.
	''' </summary>
	Private Sub GetMudLogLithologyQualifier(ByVal StartIndent As String, ByVal mdTop As Double, ByVal ACC As String, ByRef QID As Integer)
		Dim loQuote As String
		Dim Indent As String
		Dim wellUnits As String
		Dim QualID As String

		loQuote = Chr(34)
		Indent = StartIndent & "  "
		wellUnits = m_WITSML120WellUnits

		If (ACC.Trim() = "") Then Exit Sub

		QID += 1
		QualID = "MLQ-" & Format(QID, "000")

		With m_WITSML120MudFile
			.AppendLine(StartIndent & "<qualifier uid=" & loQuote & QualID & loQuote & ">")
			.AppendLine(Indent & "<type>" & FromDB(m_WITSML120LookupAccessories, ACC) & "</type>")
			.AppendLine(Indent & "<mdTop uom=" & loQuote & wellUnits & loQuote & ">" & Format(mdTop, "####0.00") & "</mdTop>")
			.AppendLine(StartIndent & "</qualifier>")
		End With
	End Sub

	''' <summary>
	''' Looks up description text in a half-unit window centred on Start, e.g. 100.25 to 100.75 for
	''' Start 100.5, and returns the first item's Text after TransformText.
	''' </summary>
	Private Function GetMudLogLithologyDescription(ByVal Start As Double) As String
		Dim lcDescription As String
		Dim lnTrackItems() As clsTextItem

		' InitTextAndLithoTracks leaves this Nothing when a lithology track's objText item is
		' Nothing.
		If (m_WITSML120DescriptionObject) Is Nothing Then
			Return ("")
		End If

		lnTrackItems = m_WITSML120DescriptionObject.RenderToLabel(Start - 0.25, Start + 0.25)
		If lnTrackItems Is Nothing Then
			Return ("")
		End If

		' Only the first rendered item is used; any other labels in the window are ignored.
		lcDescription = lnTrackItems(0).Item("Text")

		Return (TransformText(lcDescription))
	End Function

	' Render the Lithology Interval
	Private Sub GetMudLogLithologyInterval(ByVal StartIndent As String, ByVal mdTop As Double, ByVal UL As Integer, ByVal LithoRecord As clsLithoData, ByVal GrainSizeRecord As clsGrainSizeData, ByVal PercentPorRecord As clsPercentPorosityData, ByVal SNDRRecord As clsRNDSRTSNDRData, ByRef LithID As Integer, ByRef QID As Integer)
		Dim lcLitho As String
		Dim lcLLitho As String
		Dim lcUAC1, lcUAC2, lcUAC3 As String
		Dim lcLAC1, lcLAC2, lcLAC3 As String
		Dim lcSorting, lcSneider, lcRounding As String
        Dim lcPercentPorosity As Byte
		Dim lcAcc As String
		Dim lcPorosity As String
		Dim lcGrainSize As Byte
		Dim lcOilStain As String
		Dim AC1, AC2, AC3 As String
        Dim AC As Byte
		Dim Indent As String
		Dim loQuote As String

		' Get the records
		lcLitho = LithoRecord.Item("ULitho")
		lcLLitho = LithoRecord.Item("LLitho")
		' Porosity percent and grain size come from the upper fields for both halves; only the
		' lithology code and the accessory codes switch with UL.
		lcPercentPorosity = PercentPorRecord.Item("UPerPor")
		lcGrainSize = GrainSizeRecord.Item("Ugrnsz")
		lcOilStain = LithoRecord.Item("OS")
		lcPorosity = LithoRecord.Item("POR")
		lcRounding = SNDRRecord.Item("Round")
		lcSorting = SNDRRecord.Item("Sort")
		lcSneider = SNDRRecord.Item("Sneider")
		lcUAC1 = LithoRecord.Item("Uac1")
		lcUAC2 = LithoRecord.Item("Uac2")
		lcUAC3 = LithoRecord.Item("Uac3")
		lcLAC1 = LithoRecord.Item("Lac1")
		lcLAC2 = LithoRecord.Item("Lac2")
		lcLAC3 = LithoRecord.Item("Lac3")
		Indent = StartIndent & "  "
		loQuote = Chr(34)

		' UL 0 selects the upper lithology and Uac codes and 1 the lower ones; any other value
		' writes nothing.
		If UL = 0 Then
			lcAcc = lcLitho
			lcPercentPorosity = lcPercentPorosity
			AC = lcGrainSize
			AC1 = lcUAC1
			AC2 = lcUAC2
			AC3 = lcUAC3
		ElseIf UL = 1 Then
			lcAcc = lcLLitho
			lcPercentPorosity = lcPercentPorosity
			AC = lcGrainSize
			AC1 = lcLAC1
			AC2 = lcLAC2
			AC3 = lcLAC3
		Else
			Exit Sub
		End If

		' A blank lithology code means no lithology element and no show, although the caller has
		' already written the enclosing geologyInterval.
		If lcAcc Is Nothing Then Exit Sub
		If lcAcc.Trim() = "" Then Exit Sub

        ' One counter runs across the whole mud log and gives uids Lith00001, Lith00002 and so on;
        ' ByRef keeps it going between calls.
        LithID += 1

		With m_WITSML120MudFile
			.AppendLine(StartIndent & "<lithology uidLithName=" & loQuote & "Lith" & Format(LithID, "00000") & loQuote & ">")

			' Unknown rock codes map to an empty string, so AddField omits codeLith.
			AddField(Indent, "codeLith", FromDB(m_WITSML120LookupRockType, lcAcc))
			.AppendLine(Indent & "<lithPc>100</lithPc>")
			AddField(Indent, "description", GetMudLogLithologyDescription(mdTop))
			' The same three codes go to the texture, accessory and fossil assemblers, and each
			' keeps only the codes found in its own table.
			AssembleTextures(Indent, AC1, AC2, AC3)
			AddField(Indent, "sizeGrain", GetGrainSize(AC))
			AddField(Indent, "roundness", FromDB(m_WITSML120LookupRounding, lcRounding))
			AddField(Indent, "sorting", FromDB(m_WITSML120LookupSorting, lcSorting))

			AddField(Indent, "porosityVis", FromDB(m_WITSML120LookupPorosity, lcPorosity))

			AssembleAccessories(Indent, AC1, AC2, AC3)
			AssembleFossils(Indent, AC1, AC2, AC3)

			.AppendLine(StartIndent & "</lithology>")
		End With

		' The show follows the lithology element inside the same geology interval, so an oil stain
		' repeats in both halves of a step.
		GetMudLogGeologyShow(StartIndent, lcOilStain)
	End Sub

	''' <summary>
	''' Writes one geologyInterval with its top, bottom and length, then the lithology for the
	''' chosen half; GeoID is passed on as the qualifier counter.
	''' </summary>
	Private Sub GetMudLogGeologyInterval(ByVal StartIndent As String, ByRef LithID As Integer, ByRef GeoID As Integer, ByVal mdTop As Double, ByVal mdBottom As Double, ByVal LithoRecord As clsLithoData, ByVal GrainSizeRecord As clsGrainSizeData, ByVal PercentPorRecord As clsPercentPorosityData, ByVal SNDRRecord As clsRNDSRTSNDRData, ByVal UL As Integer)
		Dim Indent As String
		Dim wellUnits As String
		Dim stepSize As Double
		Dim loQuote As String

		loQuote = Chr(34)
		Indent = StartIndent & "  "
		wellUnits = m_WITSML120WellUnits
		stepSize = m_WITSML120StepSize

		With m_WITSML120MudFile
            .AppendLine(StartIndent & "<geologyInterval>")
            .AppendLine(Indent & "<mdTop uom=" & loQuote & wellUnits & loQuote & ">" & Format(mdTop, "####0.00") & "</mdTop>")
            .AppendLine(Indent & "<mdBottom uom=" & loQuote & wellUnits & loQuote & ">" & Format(mdBottom, "####0.00") & "</mdBottom>")
            ' Bottom minus top, which is half a step for both calls from ExportWITSMLLithology,
            ' e.g. 0.50 for a step of 1.
            .AppendLine(Indent & "<lenInterval uom=" & loQuote & wellUnits & loQuote & ">" & Format(mdBottom - mdTop, "####0.00") & "</lenInterval>")
            Call GetMudLogLithologyInterval(Indent, mdTop, UL, LithoRecord, GrainSizeRecord, PercentPorRecord, SNDRRecord, LithID, GeoID)
            .AppendLine(StartIndent & "</geologyInterval>")
		End With
	End Sub

	' Assembles the Texture Adjectives and places them in Distinct Space
	Private Sub AssembleTextures(ByVal StartIndent As String, ByVal ac1 As String, ByVal ac2 As String, ByVal ac3 As String)
		' Four slots are declared, but only indices 0 to 2 are used.
		Dim lcAccessories(3) As String
		Dim lcAssembledAccessories As String
		Dim lcCount, lcStart As Integer

		lcAssembledAccessories = ""
		lcAccessories(0) = FromDB(m_WITSML120LookupTexture, ac1)
		lcAccessories(1) = FromDB(m_WITSML120LookupTexture, ac2)
		lcAccessories(2) = FromDB(m_WITSML120LookupTexture, ac3)


		' Scan for overlaps
		For lcCount = 0 To 1
			' Comparing the pairs (0,1), (0,2) and (1,2) blanks later repeats; codes earthy,
			' CHALKY and EARTHY give earthy, chalky and a blank, because FromDB upper-cases each
			' code.
			For lcStart = lcCount + 1 To 2
				If (lcAccessories(lcCount) = lcAccessories(lcStart)) Then lcAccessories(lcStart) = ""
			Next
		Next

		' Assemble
		For lcCount = 0 To 2
			' Skips blanks and joins the rest with commas, so nothing is written when all three
			' codes are blank or unknown.
			If (lcAccessories(lcCount).Trim() <> "") Then
				If (lcAssembledAccessories.Trim() <> "") Then lcAssembledAccessories += ","
				lcAssembledAccessories += lcAccessories(lcCount).Trim()
			End If
		Next

		If (lcAssembledAccessories.Trim() <> "") Then
            AddField(StartIndent, "texture", lcAssembledAccessories)
		End If

	End Sub

	' Assembles the Fossils and places them in Distinct Space
	Private Sub AssembleFossils(ByVal StartIndent As String, ByVal ac1 As String, ByVal ac2 As String, ByVal ac3 As String)
		Dim lcAccessories(3) As String
		Dim lcAssembledAccessories As String
		Dim lcCount, lcStart As Integer

		lcAssembledAccessories = ""
		' PEL and PELLETS both give pellet, so the overlap scan below collapses them into one
		' entry.
		lcAccessories(0) = FromDB(m_WITSML120LookupFossil, ac1)
		lcAccessories(1) = FromDB(m_WITSML120LookupFossil, ac2)
		lcAccessories(2) = FromDB(m_WITSML120LookupFossil, ac3)


		' Scan for overlaps
		For lcCount = 0 To 1
			For lcStart = lcCount + 1 To 2
				If (lcAccessories(lcCount) = lcAccessories(lcStart)) Then lcAccessories(lcStart) = ""
			Next
		Next

		' Assemble
		For lcCount = 0 To 2
			If (lcAccessories(lcCount).Trim() <> "") Then
				If (lcAssembledAccessories.Trim() <> "") Then lcAssembledAccessories += ","
				lcAssembledAccessories += lcAccessories(lcCount).Trim()
			End If
		Next

		If (lcAssembledAccessories.Trim() <> "") Then
			AddField(StartIndent, "fossil", lcAssembledAccessories)
		End If

	End Sub

	' Assembles the accessories and places them in Distinct Space
	Private Sub AssembleAccessories(ByVal StartIndent As String, ByVal ac1 As String, ByVal ac2 As String, ByVal ac3 As String)
		Dim lcAccessories(3) As String
		Dim lcAssembledAccessories As String
		Dim lcCount, lcStart As Integer

		lcAssembledAccessories = ""
		' CHERTDK, CHERTLT and PYR map to chert, chert and pyrite; the scan blanks the second
		' chert, and the result is chert,pyrite.
		lcAccessories(0) = FromDB(m_WITSML120LookupAccessories, ac1)
		lcAccessories(1) = FromDB(m_WITSML120LookupAccessories, ac2)
        lcAccessories(2) = FromDB(m_WITSML120LookupAccessories, ac3)

        ' Scan for overlaps
        For lcCount = 0 To 1
            For lcStart = lcCount + 1 To 2
                If (lcAccessories(lcCount) = lcAccessories(lcStart)) Then lcAccessories(lcStart) = ""
            Next
        Next

		' Assemble
		For lcCount = 0 To 2
			If (lcAccessories(lcCount).Trim() <> "") Then
				If (lcAssembledAccessories.Trim() <> "") Then lcAssembledAccessories += ","
				lcAssembledAccessories += lcAccessories(lcCount).Trim()
			End If
		Next

        If (lcAssembledAccessories.Trim() <> "") Then
            AddField(StartIndent, "accessories", lcAssembledAccessories)
        End If

    End Sub

    ' Fills out the data field
    Private Sub AddField(ByVal StartIndent As String, ByVal Field As String, ByVal Value As String)
        ' Blank values produce no element, which is how unknown codes and missing descriptions
        ' drop out; Value must not be Nothing, because Trim is called on it.
        If (Value.Trim() = "") Then Exit Sub
		m_WITSML120MudFile.AppendLine(StartIndent & "<" & Field & ">" & Value & "</" & Field & ">")
	End Sub

	''' <summary>
	''' Opens the mud log document with its prolog and a mudLog element whose wellbore and mudLog
	''' uids come from the AFE and licence header fields. ExportWITSMLLithology must follow to add
	''' the intervals and the closing tags.
	''' </summary>
	Private Sub CreateMudLogDataHeader(ByVal Indent As String, ByVal StartDepth As Double, ByVal EndDepth As Double)
		Dim loUWI As String
		Dim loAFE As String
		Dim loLicense As String
		Dim loWellName As String
		Dim loWellUnits As String
		Dim loIndent As String
		Dim loQuote As String

		loUWI = m_WITSML120Header.Item("txtUWI")
		loAFE = m_WITSML120Header.Item("txtAFE")
		loLicense = m_WITSML120Header.Item("txtLicense")
		loWellName = m_WITSML120Header.Item("txtWellName")
		loWellUnits = m_WITSML120WellUnits

		loIndent = Indent & "  "
		loQuote = Chr(34)

		' Put in the WITSML log header for the MudLog Data section
		GetWITSMLMudLogHeader()
		With m_WITSML120MudFile
			.AppendLine(Indent & "<mudLog uidWell=" & loQuote & loUWI & loQuote & " uidWellbore=" & loQuote & loAFE & loQuote & " uidMudLog=" & loQuote & loLicense & loQuote & ">")
			.AppendLine(loIndent & "<nameWell>" & loWellName & "</nameWell>")
			.AppendLine(loIndent & "<nameWellbore>bore1</nameWellbore>")
			.AppendLine(loIndent & "<nameMudLog>L001</nameMudLog>")
            .AppendLine(loIndent & "<dTim>" & Format(Now, "yyyy-MM-ddTHH:mm:ss") & "</dTim>")
			.AppendLine(loIndent & "<mudLogCompany>Anonymous</mudLogCompany>")
			.AppendLine(loIndent & "<startMd uom=" & loQuote & loWellUnits & loQuote & ">" & Format(StartDepth, "####0.00") & "</startMd>")
			.AppendLine(loIndent & "<endMd uom=" & loQuote & loWellUnits & loQuote & ">" & Format(EndDepth, "####0.00") & "</endMd>")
		End With
	End Sub

	''' <summary>
	''' Mud-log prolog with the WITSML 1.2.0 obj_mudLog schema; it must be the first text in
	''' m_WITSML120MudFile.
	''' </summary>
	Private Sub GetWITSMLMudLogHeader()
		Dim loQuote As String

		loQuote = Chr(34)

		' Put in the WITSML log header for the MudLog section
		With m_WITSML120MudFile
			.AppendLine("<?xml version=" & loQuote & "1.0" & loQuote & " encoding=" & loQuote & "UTF-8" & loQuote & " ?>")
			.AppendLine("<!--                 Example of MudLog Data")
            .AppendLine("-->")
            .AppendLine("<mudLogs xmlns=" & loQuote & "http://www.witsml.org/schemas/120" & loQuote & " xmlns:xsi=" & loQuote & "http://www.w3.org/2001/XMLSchema-instance" & loQuote & " xsi:schemaLocation=" & loQuote & "http://www.witsml.org/schemas/120 WITSML/obj_mudLog.xsd" & loQuote & " version=" & loQuote & "1.2.0" & loQuote & ">")

		End With
	End Sub

	''' <summary>
	''' Hashtable keys are case-sensitive and the tables hold upper-case keys, so upper-casing the
	''' code makes the lookup case-insensitive. Nothing, empty or unknown codes return an empty
	''' string, and the table passed in must already be initialised.
	''' </summary>
	Private Function FromDB(ByVal db As Hashtable, ByVal arg As String) As String
		If arg Is Nothing Then Return ("")
		If db.ContainsKey(arg.ToUpper()) = True Then
			Return (db(arg.ToUpper()))

		Else
			Return ("")
		End If
	End Function
End Module
