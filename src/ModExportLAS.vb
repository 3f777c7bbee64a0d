''' <summary>
''' Exports textual track data to a LAS log. This includes the log header so that the user doesn't have to figure out what to 
''' type in to make unique mnemonics etc.
''' </summary>
''' <remarks>
''' Exporting of textual track data according to the specifications extrapolated from the CWLS
''' </remarks>
''' <history>
''' 3/2005 - Created based upon LAS 2.0 specifications - never executed; was only tested to see if it could be implemented.
''' 14/7/05 CreateLASData - Cleaned depth sampling process. exports sampled data at exactly the right step interval.
''' </history>
Module ModExportLAS

    ''' <summary>
    ''' retain a local copy of the log being exported so that all functions can get at the data
    ''' </summary>
    Public LASProject As clsTrackObject
    ''' <summary>
    ''' These four curves are shared with CreateLASData. ExtractTextTracks replaces them on each LAS
    ''' 3 header, and LASForDratara sets two of them. When one is Nothing, the data writer
    ''' substitutes an empty record.
    ''' </summary>
    Private LASLithoData As clsDataCurve
    Private LASGrainSizeData As clsDataCurve
    Private LASPercentPorosity As clsDataCurve
    Private LASRNDSRTSNDR As clsDataCurve
    Private LookupRockType As New Hashtable
    Private LookupAccessory As New Hashtable
    Private LookupOilStain As New Hashtable
    Private LookupPorosity As New Hashtable

    '21/4/2007 - lookup tables for translating DB values to LAS3 defined macros and texts

    Public LAS3 As Boolean = False
    ''' <summary>
    ''' Holds the text tracks packed from index 0, followed by at least one empty slot. Every reader
    ''' stops at the first Nothing, so no gaps may be left.
    ''' </summary>
    Private LASTextTracks(10) As clsTrackItem

    ''' <summary>
    ''' Supplies the porosity and grain size curves for a LAS 2 export. CreateLAS3Header overwrites
    ''' both through ExtractTextTracks.
    ''' </summary>
    Public Sub LASForDratara(PPor As clsDataCurve, GrainSz As clsDataCurve)

        LASPercentPorosity = PPor
        LASGrainSizeData = GrainSz
    End Sub

    ''' - Now there are some differences between valid values in the database and those used in the LAS 3 spec, 
    ''' this generic translation table wasn't going to work.  So I've broken it up into separate tables for all
    ''' columns which have the text field as a large list of values,

    Public Sub InitLAS3Codes()

        ' Cleared before refilling so each export starts from exactly the pairs below.
        LookupRockType.Clear()
        LookupAccessory.Clear()
        LookupOilStain.Clear()
        LookupPorosity.Clear()

        ' The rock classfication types need to be abreviated - nearly all
        ' labelled using the value in the database except for those already short enough to use without translation

        With LookupRockType
            ' Keys must be upper case because FromDB upper-cases the database value before lookup,
            ' so a mixed-case key would never match. Some keys end in a dot, which the database
            ' value must carry too.
            .Item("BRECCIA") = "BR"
            .Item("CONGLOMERATE") = "CG"
            .Item("SANDSTONE") = "SS"
            .Item("SILTSTONE") = "SLT"
            .Item("SHALEMEDIUM") = "SH G"
            .Item("SHALEBLACK") = "SH BL"
            .Item("SHALELIGHT") = "SH LT"
            .Item("SHALEDARK") = "SH DK"
            .Item("SHALECOLORED") = "SH C"
            .Item("SHALEBROWN") = "SH B"
            .Item("SHALERED") = "SH R"
            .Item("CLAYSTONEGREY") = "C G"
            .Item("CLAYSTONECOLORED") = "C C"
            .Item("CLAYSTONEBROWN") = "C B"
            .Item("BENTONITE") = "B"
            .Item("CHERTLIGHT") = "CH LT"
            .Item("CHERTDARK") = "CH DK"
            .Item("MARLSTONECALCAREOUS") = "MRL CAL"
            .Item("MARLSTONEDOLOMITIC") = "MRL DOL"
            .Item("LIMESTONEMUD.") = "LS M"
            .Item("LIMESTONEGRAIN.") = "LS G"
            .Item("DOLOMITEPRIMARY") = "DOL P"
            .Item("DOLOMITESECONDARY") = "DOL S"
            .Item("SIDERITE") = "SD"
            .Item("ANHYDRITEPRIMARY") = "ANHY P"
            .Item("ANHYDRITESECONDARY") = "ANHY S"
            .Item("GYPSUM") = "GYP"
            ' Salt, sylvite, carnallite and halite all export as "S", so they cannot be told apart
            ' in the LAS file.
            .Item("SALT") = "S"
            .Item("SYLVITE") = "S"
            .Item("CARNALLITE") = "S"
            .Item("HALITE") = "S"
            .Item("COAL") = "COAL"
            .Item("COALIBD.") = "COAL I"
            .Item("IGNEOUSBASIC") = "IGN B"
            .Item("IGNEOUSACIDIC") = "IGN A"
            .Item("TUFF") = "TUFF"
            .Item("WELDEDTUFF") = "W TUFF"
            .Item("METAMORPHIC") = "META"
            .Item("KARST") = "KARST"
            .Item("NOSAMPLE") = "NS"
            .Item("NOTINTERPRETABLE") = "N/I"
            .Item("QUESTIONABLE") = "Q"
            .Item("UNCONFORMITY") = "UN"

        End With

        With LookupAccessory
            .Item("ANHY") = "ANTIC"
            .Item("ARGILLITE") = "ARGILLITE"
            .Item("ARG") = "ARGILLACEOUS"
            .Item("BENT") = "BENT"
            .Item("CEMBITSUB") = "CEM BIT SUBST"
            .Item("BRECC") = "BREC"
            .Item("CALC") = "CALCA"
            .Item("CARB") = "CARBO"
            .Item("CHERTDK") = "CH D"
            .Item("CHERTLT") = "CH L"
            .Item("CHERTTP") = "CH T"
            .Item("DOL") = "DOL"
            .Item("FELD") = "FELD"
            .Item("FERRPELL") = "FERR PELL"
            .Item("FERR") = "FERR"
            .Item("GLAU") = "GLAU"
            .Item("GYPSUM") = "GYPS"
            .Item("HVYMIN") = "HVY MIN"
            .Item("KAO") = "KAO"
            .Item("MINXL") = "MIN"
            .Item("NODULES") = "NOD"
            .Item("PHOS") = "PHOS"
            .Item("PYR") = "PYR"
            .Item("SALT") = "SALT"
            .Item("SDYGRNS") = "SDY GRNS"
            .Item("SDY") = "SDY"
            .Item("SHLLAM") = "LAM SH"
            .Item("SIL") = "SIL"
            .Item("SLTY") = "SILTY"
            .Item("TUFF") = "TUFF"
            .Item("PBLS") = "PEBB"
            .Item("COAL") = "COAL"
            .Item("SID") = "SID"
            .Item("MICA") = "MIC"
            .Item("CHTTRPDK") = "CH T DK."
            .Item("QTZ") = "QTZ"
            .Item("ANHYS") = "ANHY STR"
            .Item("DOLS") = "DOL STR"
            .Item("GYPS") = "GYP STR"
            .Item("LSS") = "LIME STR"
            .Item("CMRLS") = "MARL CAL STR"
            .Item("DMRLS") = "MARL DOL STR"
            .Item("SDYS") = "SAND STR"
            .Item("SLTS") = "SILT STR"
            .Item("SIDS") = "SID STR"
            .Item("EARTHY") = "EARTHY"
            .Item("CHALKY") = "CHALKY"
            .Item("LITHOGRAPH.") = "LITHOGRAPHIC"
            .Item("CRYPTO") = "CRYPTOCRYSTALLINE"
            .Item("AMPH") = "AMPH"
            .Item("BELM") = "BELEM"
            .Item("BIOCL") = "BIO"
            .Item("BRAC") = "BRACH"
            .Item("BRYOZ") = "BRYOZOA"
            .Item("CORAL") = "CORAL"
            .Item("CRIN") = "CRIN"
            .Item("ECHIN") = "ECHI"
            .Item("FSREM") = "FISH REM"
            .Item("PELLETS") = "PELLET"
            .Item("FOS") = "FOSSIL"
            .Item("GAST") = "GASTRO"
            .Item("INTCL") = "INTRA"
            .Item("OOL") = "OOL"
            .Item("OOTOID") = "OOT"
            .Item("OSTR") = "OSTR"
            .Item("PLCY") = "PELE"
            .Item("PEL") = "PELLET"
            .Item("PIS") = "PISO"
            .Item("PLREM") = "PL REM"
            .Item("SCAPH") = "SCAPH"
            .Item("SKELET") = "SKEL"
            .Item("STROM") = "STROM"
            .Item("CEPH") = "CEPH"
            .Item("N.DESC") = "NON DES"
            .Item("LAMIN") = "LAM"
            .Item("PLSPORES") = "PL SP"
        End With

        With LookupOilStain
            .Item("DEAD") = "DEAD"
            .Item("QUES") = "QUEST"
            .Item("SPOT") = "SPOTTY"
            .Item("LIVE") = "LIVE"
        End With

        With LookupPorosity
            ' Not every porosity type code is copied as is: IO becomes L, O becomes R and FN
            ' becomes H.
            .Item("X") = "X"
            .Item("IO") = "L"
            .Item("V") = "V"
            .Item("P") = "P"
            .Item("M") = "M"
            .Item("O") = "R"
            .Item("F") = "F"
            .Item("E") = "E"
            .Item("FN") = "H"
        End With
    End Sub


    Private Sub ExtractTextTracks()
        Dim dMinDepth As Double
        Dim dMaxDepth As Double
        Dim iTrk As Integer = 0
        Dim db As clsDataCurve
        Dim ndb() As clsDataCurve
        Dim trk As clsTrackItem
        Dim trks() As clsTrackItem
        Dim dStep As Double

        trks = LASProject.AllTrackItems
        ndb = LASProject.AllDataCurves
        dStep = LASProject.StepSize
        LASProject.FindDepthLimits(dMinDepth, dMaxDepth)

        ' Re-created empty, one slot longer than the track list, so that tracks from an earlier
        ' export cannot follow the new ones and an empty slot always ends the list.
        ReDim LASTextTracks(trks.Length)
        For Each trk In trks
            If Not trk Is Nothing AndAlso trk.CanAcceptText Then
                LASTextTracks(iTrk) = trk
                iTrk += 1
            End If
        Next

        ' Placeholders spanning the log's depth range, so the lookups in CreateLASData have a
        ' curve even when the project holds none of that type. A matching curve found below
        ' replaces each one.
        LASLithoData = InitNullDataCurve(dMinDepth, dMaxDepth, dStep, New clsLithoData)
        LASGrainSizeData = InitNullDataCurve(dMinDepth, dMaxDepth, dStep, New clsGrainSizeData)
        LASPercentPorosity = InitNullDataCurve(dMinDepth, dMaxDepth, dStep, New clsPercentPorosityData)
        LASRNDSRTSNDR = InitNullDataCurve(dMinDepth, dMaxDepth, dStep, New clsRNDSRTSNDRData)

        ' the four main curves of LITHO, GRNSZ, PPOR & RND
        ' are placed into this data block.
        For Each db In ndb
            If Not db Is Nothing Then
                ' A curve's role is recognised by the type of its NullData. If several curves
                ' share a type, the last one in AllDataCurves wins.
                If TypeOf (db.NullData) Is clsLithoData Then
                    LASLithoData = db
                ElseIf TypeOf (db.NullData) Is clsGrainSizeData Then
                    LASGrainSizeData = db
                ElseIf TypeOf (db.NullData) Is clsPercentPorosityData Then
                    LASPercentPorosity = db
                ElseIf TypeOf (db.NullData) Is clsRNDSRTSNDRData Then
                    LASRNDSRTSNDR = db
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Creates a string containing a LAS 2.0 header suitable for use in a LAS 2.0 file.
    ''' IControlLookup is a simple interface which simply returns an item from a list of items.
    ''' In the original project, it is implemented through a Word 2002 dictionary object and 
    ''' returns a string for a given key from fields in a table inside a word document.
    ''' It doesn't really care how the objected is implemented.
    ''' </summary>
    ''' <param name="hdr">
    ''' IControlLookUp containing information to be placed into the heading sections of the
    ''' LAS file
    ''' </param>
    ''' <param name="Curves">
    ''' array of clsDataCurve containing the data curves being placed into the LAS file
    ''' </param>
    ''' <param name="PointsPerLine">
    ''' if we are writing only 1 sample per line, this value will be 1. If it's Horizontal.DOC
    ''' In the project these controls lines can be up to 10 data points per line, so it's up
    ''' to us to control how many, so long as the sampling rate required by the Log is inserted
    ''' in the control lines.
    ''' </param>
    ''' <returns>String containing the LAS header</returns>
    ''' <remarks>
    ''' Created 11/7/2005 to meet new CWLS LAS 2 specifications
    ''' </remarks>
    Public Function CreateLASHeader(ByVal hdr As IControlLookUp, ByVal Curves() As clsDataCurve, ByVal PointsPerLine As Integer) As String
        Dim N As Integer
        Dim dMinDepth As Double
        Dim dMaxDepth As Double
        Dim sbHeader As New System.Text.StringBuilder()
        Dim I As Integer
        Dim hdrUnit As String = hdr.Item("hdrUnit")
        Dim u As Integer = UBound(Curves)
        Dim sLine As String = ""
        Dim sLabel As String
        Dim sUnit As String
        Dim sAPI As String
        ' The header step is the well step divided by PointsPerLine, e.g. 1.0 / 4 = 0.25.
        Dim dStepSize As Double = CType(hdr.Item("hdrWellStepSize"), Double) / PointsPerLine
        Dim sLocation As String
        ' Depth limits come only from Curves(0). A Nothing in that slot gives an empty header even
        ' if later slots hold curves.
        If Curves(0) Is Nothing Then Return ""

        Curves(0).FindDepthLimits(dMinDepth, dMaxDepth)

        sbHeader.AppendLine("~VERSION INFORMATION")
        sbHeader.AppendLine(" VERS.                    2.0:      CWLS LOG ASCII STANDARD  - VERSION 2.0")
        sbHeader.AppendLine(" WRAP.                     NO:      ONE LINE PER DEPTH STEP ")
        sbHeader.AppendLine("~WELL INFORMATION BLOCK")
        sbHeader.AppendLine("#MNEM.UNIT          DATA                DESCRIPTION OF MNEMONIC")
        sbHeader.AppendLine("#---------      ------------            -----------------------")
        sbHeader.AppendLine("STRT." & hdrUnit & "      " & FormatLASNumber(dMaxDepth) & vbTab & vbTab & ":START DEPTH")
        sbHeader.AppendLine("STOP." & hdrUnit & "      " & FormatLASNumber(dMinDepth) & vbTab & vbTab & ":STOP DEPTH  ")
        sbHeader.AppendLine("STEP." & hdrUnit & "      " & FormatLASNumber(dStepSize) & vbTab & vbTab & ":STEPVALUE")
        sbHeader.AppendLine("NULL.                -999.25            :NULL VALUE")
        sbHeader.AppendLine("COMP.     " & FormatLASHeaderString(hdr.Item("txtCompany")) & ":COMPANY NAME")
        sbHeader.AppendLine("WELL.     " & FormatLASHeaderString(hdr.Item("txtWellName")) & ":WELLNAME")
        sbHeader.AppendLine("FLD.      " & FormatLASHeaderString(hdr.Item("txtField")) & ":FIELDNAME")
        sLocation = GetLocationFromHeader(hdr)
        sbHeader.AppendLine("LOC.      " & FormatLASHeaderString(sLocation) & ":LOCATION")
        sbHeader.AppendLine("PROV.     " & FormatLASHeaderString(hdr.Item("txtProvince")) & ":PROVINCE")
        sbHeader.AppendLine("SRVC.     " & FormatLASHeaderString(hdr.Item("txtConsultingFirm")) & ":SERVICE COMPANY NAME")
        sbHeader.AppendLine("DATE.     " & FormatLASHeaderString(hdr.Item("dtpTDDate1")) & ":DATE")
        sbHeader.AppendLine("UWI.      " & FormatLASHeaderString(hdr.Item("txtUWI")) & ":UNIQUE WELL IDENTIFIER")
        sbHeader.AppendLine("LIC .     " & FormatLASHeaderString(hdr.Item("txtLicense")) & ":WELL LICENCE")
        sbHeader.AppendLine("~CURVE INFORMATION")
        sbHeader.AppendLine("#MNEM.UNIT           APICODE             CURVE DESCRIPTION")
        sbHeader.AppendLine("#---------         -----------           ------------------")
        sbHeader.AppendLine("DEPT." & hdrUnit & vbTab & vbTab & vbTab & vbTab & ": 1 DEPTH")
        ' Column numbers start at 2 because DEPT is column 1.
        N = 2
        For I = 0 To u
            If Not Curves(I) Is Nothing Then
                ' Each curve must carry string Label and Unit attributes, because Trim on Nothing
                ' throws.
                sLabel = CType(Curves(I).CurveAttributes.Item("Label"), String).Trim
                sUnit = CType(Curves(I).CurveAttributes.Item("Unit"), String).Trim
                sAPI = Curves(I).DataName.Trim
                ' sLine collects each label right-aligned in 12 characters for the ~A column line.
                sLine = sLine & FormatImperialData(sLabel.Trim)
                sbHeader.AppendLine(sLabel & "." & sUnit & vbTab & vbTab & vbTab & vbTab & ": " & N.ToString & " " & sAPI)
                N = N + 1
            End If
        Next
        ' PPOR and GRSZ are added only for one point per line. This matches CreateLASData, which
        ' appends the porosity and then the grain size column under the same condition.
        If PointsPerLine = 1 Then
            sbHeader.AppendLine("PPOR.%" & vbTab & vbTab & vbTab & vbTab & ": " & N.ToString & " PERCENT POROSITY")
            sLine = sLine & FormatImperialData("POR%")
            N += 1
            sbHeader.AppendLine("GRSZ.#" & vbTab & vbTab & vbTab & vbTab & ": " & N.ToString & " GRAINSIZE")
            sLine = sLine & FormatImperialData("GRSZ")
            N += 1
        End If

        sbHeader.AppendLine("~A Depth  " & sLine)
        Return sbHeader.ToString
    End Function

    ''' <summary>
    ''' create a LAS3 header based upon the contents of the control line
    ''' in the template, the current track project and PointsPerLine (namelys 1)
    ''' This function strictly implements the CWLS LAS3 API specifications
    ''' </summary>
    ''' <returns>a LAS3 header as a string</returns>
    ''' <remarks>
    ''' 18/09/2006 - Added HDR Corrections
    ''' 14/7/2005 (used in create las 2.0 file)
    ''' Created 3/2005
    ''' </remarks>
    Public Function CreateLAS3Header(ByVal hdr As IControlLookUp, ByVal Curves() As clsDataCurve, ByVal PointsPerLine As Integer) As String
        Dim N As Integer
        Dim dMinDepth As Double
        Dim dMaxDepth As Double
        Dim sbHeader As New System.Text.StringBuilder()
        Dim I As Integer
        Dim sLabel As String
        Dim sUnit As String
        Dim sAPI As String
        Dim sMnemHd As String
        Dim sTxt, sMnem As String
        Dim u As Integer
        Dim sLoc As String
        Dim iTrk As Integer
        Dim hdrUnit As String = hdr.Item("hdrUnit")
        u = UBound(Curves)
        ' Collects the tab-separated column names in the same order as the curve definitions.
        ' WriteLAS3Text must write LITHO, AC1 to AC3, GRNSZ, RND, SRT, OS, PPOR, PORT and SNDR in
        ' this order.
        sMnemHd = "~A DEPTH" & vbTab
        Dim sDepthFormat As String
        iTrk = 0
        Dim dStepSize As Double = CType(hdr.Item("hdrWellStepSize"), Double) / PointsPerLine

        sDepthFormat = vbTab & vbTab & vbTab & vbTab
        If Curves(0) Is Nothing Then Return ""
        Curves(0).FindDepthLimits(dMinDepth, dMaxDepth)

        ' Both calls must run before CreateLASData in a LAS 3 export. They fill the lookup tables
        ' and the module-level text tracks and curves that WriteLAS3Text and AppendLAS3Text read.
        InitLAS3Codes()
        ExtractTextTracks()

        sbHeader.AppendLine("~VERSION INFORMATION")
        sbHeader.AppendLine(" VERS.                    3.0:      CWLS LOG ASCII STANDARD  - VERSION 3.0")
        sbHeader.AppendLine(" WRAP.                     NO:      ONE LINE PER DEPTH STEP ")
        sbHeader.AppendLine(" DLM .                    TAB:      DELIMITING CHARACTER BETWEEN DATA COLUMNS")
        sbHeader.AppendLine("~WELL INFORMATION BLOCK")
        sbHeader.AppendLine("#MNEM.UNIT          DATA                DESCRIPTION OF MNEMONIC")
        sbHeader.AppendLine("#---------      ------------            -----------------------")
        ' One full well step (dStepSize * PointsPerLine) is added so STRT matches the first depth
        ' CreateLASData writes when LAS3 is set, e.g. a limit of 1200 and a step of 0.5 give
        ' 1200.50.
        sbHeader.AppendLine("STRT." & hdrUnit & "      " & FormatLASNumber(dMaxDepth + dStepSize * PointsPerLine) & vbTab & vbTab & ":START DEPTH")
        sbHeader.AppendLine("STOP." & hdrUnit & "      " & FormatLASNumber(dMinDepth) & vbTab & vbTab & ":STOP DEPTH  ")
        sbHeader.AppendLine("STEP." & hdrUnit & "      " & FormatLASNumber(dStepSize) & vbTab & vbTab & ":STEPVALUE")
        sbHeader.AppendLine("NULL.                -999.25            :NULL VALUE")
        sbHeader.AppendLine("COMP.     " & FormatLASHeaderString(hdr.Item("txtCompany")) & ":COMPANY NAME")
        sbHeader.AppendLine("WELL.     " & FormatLASHeaderString(hdr.Item("txtWellName")) & ":WELLNAME")
        sbHeader.AppendLine("FLD .     " & FormatLASHeaderString(hdr.Item("txtField")) & ":FIELDNAME")
        sLoc = GetLocationFromHeader(hdr)
        sbHeader.AppendLine("LOC .     " & FormatLASHeaderString(sLoc) & ":LOCATION")
        sbHeader.AppendLine("SRVC.     " & FormatLASHeaderString(hdr.Item("txtConsultingFirm")) & ":SERVICE COMPANY NAME")
        sbHeader.AppendLine("DATE.     " & FormatLASHeaderString(hdr.Item("dtpTDDate1")) & ":DATE")
        sbHeader.AppendLine("PROV.     " & FormatLASHeaderString(hdr.Item("txtProvince")) & ":PROVINCE")
        sbHeader.AppendLine("CTRY.     " & FormatLASHeaderString(hdr.Item("txtCountry")) & ":COUNTRY")
        sbHeader.AppendLine("UWI .     " & FormatLASHeaderString(hdr.Item("txtUWI")) & ":UNIQUE WELL IDENTIFIER")
        sbHeader.AppendLine("LIC .     " & FormatLASHeaderString(hdr.Item("txtLicense")) & ":WELL LICENCE")
        ' These well items are written with blank data; FormatLASHeaderString turns the single
        ' space into 30 spaces.
        sbHeader.AppendLine("API .     " & FormatLASHeaderString(" ") & ":API NUMBER")
        sbHeader.AppendLine("LATI.DEG  " & FormatLASHeaderString(" ") & ":LATITUDE")
        sbHeader.AppendLine("LONG.DEG  " & FormatLASHeaderString(" ") & ":LONGITUDE")
        sbHeader.AppendLine("GDAT.     " & FormatLASHeaderString(" ") & ":GEODETIC DATUM")

        sbHeader.AppendLine("~CURVE INFORMATION")
        sbHeader.AppendLine("#MNEM.UNIT           APICODE             CURVE DESCRIPTION")
        sbHeader.AppendLine("#---------         -----------           ------------------")
        sbHeader.AppendLine("DEPT." & hdrUnit & sDepthFormat & ": 1 DEPTH")

        N = 2
        For I = 0 To u
            If Not Curves(I) Is Nothing Then
                sLabel = CType(Curves(I).CurveAttributes.Item("Label"), String).Trim
                sUnit = CType(Curves(I).CurveAttributes.Item("Unit"), String).Trim
                sAPI = Curves(I).DataName.Trim
                sMnemHd = sMnemHd & sLabel.Trim & vbTab
                sbHeader.AppendLine(sLabel & "." & sUnit & vbTab & vbTab & vbTab & vbTab & ": " & N.ToString & " " & sAPI)
                N = N + 1
            End If
        Next
        ' {S} marks these as string columns, which is why WriteLAS3Text wraps every value in
        ' double quotes.
        sbHeader.AppendLine("LITHO  ." & sDepthFormat & ": " & N.ToString & " LITHOLOGY               {S}")
        sMnemHd = sMnemHd & "LITHO" & vbTab
        N = N + 1
        sbHeader.AppendLine("AC1    ." & sDepthFormat & ": " & N.ToString & " ACCESSORY 1             {S}")
        sMnemHd = sMnemHd & "AC1" & vbTab
        N = N + 1
        sbHeader.AppendLine("AC2    ." & sDepthFormat & ": " & N.ToString & " ACCESSORY 2             {S}")
        sMnemHd = sMnemHd & "AC2" & vbTab
        N = N + 1
        sbHeader.AppendLine("AC3    ." & sDepthFormat & ": " & N.ToString & " ACCESSORY 3             {S}")
        sMnemHd = sMnemHd & "AC3" & vbTab
        N = N + 1
        sbHeader.AppendLine("GRNSZ  ." & sDepthFormat & ": " & N.ToString & " GRAINSIZE               {S}")
        sMnemHd = sMnemHd & "GRNSZ" & vbTab
        N = N + 1
        sbHeader.AppendLine("RND    ." & sDepthFormat & ": " & N.ToString & " ROUNDNESS               {S}")
        sMnemHd = sMnemHd & "RND" & vbTab
        N = N + 1
        sbHeader.AppendLine("SRT    ." & sDepthFormat & ": " & N.ToString & " SORTING                 {S}")
        sMnemHd = sMnemHd & "SRT" & vbTab
        N = N + 1
        sbHeader.AppendLine("OS     ." & sDepthFormat & ": " & N.ToString & " OIL STAIN               {S}")
        sMnemHd = sMnemHd & "OS" & vbTab
        N = N + 1
        sbHeader.AppendLine("PPOR   ." & sDepthFormat & ": " & N.ToString & " PERCENT POROSITY        {S}")
        sMnemHd = sMnemHd & "PPOR" & vbTab
        N = N + 1
        sbHeader.AppendLine("PORT   ." & sDepthFormat & ": " & N.ToString & " POROSITY TYPE           {S}")
        sMnemHd = sMnemHd & "PORT" & vbTab
        N = N + 1
        sbHeader.AppendLine("SNDR   ." & sDepthFormat & ": " & N.ToString & " SNEIDER ROCK INDEX      {S}")
        sMnemHd = sMnemHd & "SNDR" & vbTab

        ' Writes one TXT column per text track, in LASTextTracks order. AppendLAS3Text writes the
        ' data columns in that same order. N is bumped first because it was not advanced after
        ' SNDR.
        Do Until LASTextTracks(iTrk) Is Nothing
            sTxt = LASTextTracks(iTrk).Name.ToUpper & "TXT."
            sMnem = " " & LASTextTracks(iTrk).Name.ToUpper & "  {S}"
            N = N + 1
            iTrk = iTrk + 1
            sbHeader.AppendLine(sTxt & sDepthFormat & ": " & N.ToString & sMnem)
            sMnemHd = sMnemHd & sTxt & vbTab
        Loop
        ' Trim drops the tab left after the last column name.
        sbHeader.AppendLine(sMnemHd.Trim)
        Return sbHeader.ToString
    End Function

    ''' <summary>
    ''' create the data section of the LAS file.
    ''' </summary>
    ''' <returns>string containing LAS data set</returns>
    ''' <remarks>
    ''' 14/7/05 - data sampling was a bit off, I've reorganised the code so that
    ''' we take the bottom of the log and keep stepping upwards.  I always referenced the 
    ''' step from the top of the log so got confused when entering this code.  I also
    ''' removed the minimum millimetre from the top of the "slice" to renter the step
    ''' sequence into an exact sequence. The result is a spreadsheet which looks like Palynologist.
    ''' In idata statement in later loop, index HAS to be an integer, therefore I use
    ''' the VB6 command fix.  In the statement fix(2.7)=2, it truncates not rounds, example
    ''' fix(-4.7)=-4, again truncating.
    ''' 16/3/05 - was limiting write to lithology (boolean flag) which medged 
    ''' the whole data line as it would limit the conditional writing to only first column in the
    ''' data set.  Rather than 5 10 1 3 1 1  5 we got only 5.  removed - so we will always write
    ''' dack, DK, V, 7, 1 ,4 etc .....
    ''' </remarks>
    Public Function CreateLASData(ByVal hdr As IControlLookUp, ByVal Curves() As clsDataCurve, ByVal PointsPerLine As Integer) As String
        Dim sbLog As New System.Text.StringBuilder
        Dim u As Integer = UBound(Curves)
        Dim I As Integer
        Dim dTop As Double
        Dim dBase As Double
        Dim dDepth As Double
        Dim dSliceBase As Double
        Dim dCurveGrainSzTop As Double
        Dim dCurveVal As Double
        ' Integer division: 1 point per line gives 10, 2 gives 5, 3 gives 3, and more than 10
        ' gives 0. A PointsPerLine of zero throws DivideByZeroException here.
        Dim dStepNudge As Integer = 10 \ PointsPerLine
        Dim gsr As clsGrainSizeData
        Dim ppr As clsPercentPorosityData
        Dim LithoType As Byte
        Dim GrainSize As Byte
        ' dSelStep is the sample step, and dSelStepSize multiplies it back to the well step, e.g.
        ' 1.0 / 4 = 0.25 and 0.25 * 4 = 1.0.
        Dim dSelStep As Double = CType(hdr.Item("hdrWellStepSize"), Double) / PointsPerLine
        Dim dSelStepSize As Double = dSelStep * PointsPerLine
        Dim prr As clsRNDSRTSNDRData
        Dim Counter As Integer
        Counter = 1
        Dim dWellStep As Double = CType(hdr.Item("hdrWellStepSize"), Double)
        Dim dTempTop As Double
        Dim rec As clsLithoData
        If Curves(0) Is Nothing Then Return ""
        Curves(0).FindDepthLimits(dTop, dBase)
        ' In LAS 3 the loop starts one full well step beyond the base. CreateLAS3Header writes
        ' STRT with the same offset, so the two must change together.
        If LAS3 Then dBase = dBase + dSelStepSize
        ' The loop runs from the second depth FindDepthLimits returns towards the first, by one
        ' sample step. STRT and STOP in both headers are taken from the same two values.
        For dDepth = dBase To dTop Step dSelStep
            ' dStepNudge tenths of a well step back from dDepth give the top of the slice passed
            ' to ExportNumber. With a well step of 1 and one point per line, 1200 - 1 * 9 / 10
            ' gives a slice from 1199.1 down to 1200.0005. With two points per line the nudge is 5
            ' and the slice starts 0.4 above.
            dTempTop = dDepth - dWellStep * (dStepNudge - 1) / 10
            ' The extra half-thousandth lets a record lying exactly on dDepth fall inside the
            ' slice despite floating-point rounding.
            dSliceBase = dDepth + 1 / 2000
            ' Snaps the sample depth down to a whole multiple of the well step. The extra
            ' thousandth stops a quotient like 1202.9999999 from truncating to 1202, and Fix
            ' truncates toward zero. With step 0.5 and dDepth 601.25, 1202.501 truncates to 1202
            ' and gives 601.0.
            dCurveGrainSzTop = Fix((dDepth / dWellStep) + 1 / 1000) * dWellStep
            If Not LAS3 Then
                sbLog.Append(FormatLASDepth(dDepth))
            Else
                ' LAS 3 depths are not padded because the columns are tab-delimited.
                sbLog.Append(Format(dDepth, "####0.00") & vbTab)
            End If
            For I = 0 To u
                If Not Curves(I) Is Nothing Then

                    dCurveVal = Curves(I).ExportNumber(dTempTop, dSliceBase)
                    If Not LAS3 Then
                        sbLog.Append(FormatLASNumber(dCurveVal))
                    Else
                        sbLog.Append(Format(dCurveVal, "#####0.00") & vbTab)
                    End If
                End If
            Next

            If LAS3 Then
                If LASLithoData Is Nothing Then
                    rec = New clsLithoData
                ElseIf LASLithoData(Fix(dDepth - 0.5 * dSelStepSize + 1 / 1000)) Then
                    rec = CType(LASLithoData.Item(Fix(dDepth - 0.5 * dSelStepSize + 1 / 1000)), clsLithoData)
                Else
                    rec = New clsLithoData
                End If
                If LASGrainSizeData Is Nothing Then
                    gsr = New clsGrainSizeData
                ElseIf LASGrainSizeData(dCurveGrainSzTop - dSelStep) Then
                    gsr = CType(LASGrainSizeData.Item(dCurveGrainSzTop - dSelStep), clsGrainSizeData)
                Else
                    gsr = New clsGrainSizeData
                End If

                If LASPercentPorosity Is Nothing Then
                    ppr = New clsPercentPorosityData
                ElseIf LASPercentPorosity(dCurveGrainSzTop - dSelStep) Then
                    ppr = CType(LASPercentPorosity.Item(dCurveGrainSzTop - dSelStep), clsPercentPorosityData)
                Else
                    ppr = New clsPercentPorosityData
                End If

                If LASRNDSRTSNDR Is Nothing Then
                    prr = New clsRNDSRTSNDRData
                ElseIf LASRNDSRTSNDR(dCurveGrainSzTop - dSelStep) Then
                    prr = CType(LASRNDSRTSNDR.Item(dCurveGrainSzTop - dSelStep), clsRNDSRTSNDRData)
                Else
                    prr = New clsRNDSRTSNDRData
                End If
                sbLog.Append(WriteLAS3Text(dDepth - 0.5 * dSelStepSize + 1 / 1000, rec, gsr, ppr, prr, Counter))
                ' Counter alternates 1, 0, 1, ... from its start value. The first data line
                ' therefore takes the lower (L) lithology fields, and the next one the upper (U)
                ' fields.
                Counter = 1 - Counter
            Else
                If PointsPerLine = 1 Then
                    'does nothing if there are multiple lines per sample
                    'BUT because of the first FOR/TO loop above
                    'I'm asumming that the grain size for the start of the data loop
                    'extracts the correct record or the most previous. 
                    'This works under the scheme where the sample is taken at the top
                    'of the range from top to base of step based on the assumption that
                    'an event happens at the top of the base.  If the event (eg geological 
                    'change) happens the data sample represents the data enclosed within
                    'that curve
                    If LASGrainSizeData Is Nothing Then
                        gsr = New clsGrainSizeData
                    ElseIf LASGrainSizeData(dCurveGrainSzTop - dSelStep) Then
                        gsr = CType(LASGrainSizeData.Item(dCurveGrainSzTop - dSelStep), clsGrainSizeData)
                    Else
                        gsr = New clsGrainSizeData
                    End If
                    If LASPercentPorosity Is Nothing Then
                        ppr = New clsPercentPorosityData
                    ElseIf LASPercentPorosity(dCurveGrainSzTop - dSelStep) Then
                        ppr = CType(LASPercentPorosity.Item(dCurveGrainSzTop - dSelStep), clsPercentPorosityData)
                    Else
                        ppr = New clsPercentPorosityData
                    End If
                    ' LithoType here carries the percent porosity byte and GrainSize the grain
                    ' size byte. The Byte conversion throws OverflowException for values outside 0
                    ' to 255.
                    LithoType = CType(ppr.Item("UPerPor"), Byte)
                    GrainSize = CType(gsr.Item("Ugrnsz"), Byte)
                    sbLog.Append(FormatImperialData(cnvImperialPPER(LithoType)))
                    sbLog.Append(FormatImperialData(cnvImperialGRNSZ(GrainSize)))
                End If
            End If
            sbLog.Append(vbCrLf)
        Next
        ' Trim removes the CrLf after the last line.
        Return sbLog.ToString.Trim
    End Function

    ''' <summary>
    ''' extract the least significant 12 characters from the string padded out
    ''' by 12 spaces to the left
    ''' </summary>
    ''' <param name="arg">string</param>
    Private Function FormatImperialData(ByVal arg As String) As String
        Dim temp As String
        Dim L As Integer
        ' Right-aligns in 12 characters. Longer text keeps its last 12, so a 15-character label
        ' loses its first 3.
        temp = Space(12) & arg
        L = temp.Length
        FormatImperialData = temp.Substring(L - 12)
    End Function
    Private Function FormatLASNumber(ByVal arg As Double) As String
        Dim temp As String
        Dim L As Integer
        ' Two decimals, right-aligned in 12 characters, e.g. 1234.5 gives "     1234.50". Format
        ' follows the current culture's decimal separator.
        temp = Space(12) & Format(arg, "####0.00")
        L = temp.Length
        FormatLASNumber = temp.Substring(L - 12)
    End Function
    Private Function FormatLASHeaderString(ByVal arg As String) As String
        Dim temp As String
        Dim L As Integer
        ' Right-aligns in 30 characters. Nothing gives 30 spaces, and longer text keeps its last
        ' 30.
        temp = Space(30) & arg
        L = temp.Length
        FormatLASHeaderString = temp.Substring(L - 30)
    End Function
    Private Function FormatLASDepth(ByVal arg As Double) As String
        Dim temp As String
        Dim L As Integer
        ' Left-aligned and cut to 10 characters, so a depth wider than 10 loses its rightmost
        ' digits.
        temp = Format(arg, "####0.00") & Space(12)
        L = temp.Length
        FormatLASDepth = Left(temp, 10)
    End Function
    Private Function GetLocationFromHeader(ByVal hdr As IControlLookUp) As String
        Dim sLatDeg As String
        Dim sLatMin As String
        Dim sLatSec As String
        Dim sLongDeg As String
        Dim sLongMin As String
        Dim sLongSec As String
        Dim sLocation As String

        sLatDeg = hdr.Item("txtLatDeg")
        sLatMin = hdr.Item("txtLatMin")
        sLatSec = hdr.Item("txtLatSec")
        sLongDeg = hdr.Item("txtLongDeg")
        sLongMin = hdr.Item("txtLongMin")
        sLongSec = hdr.Item("txtLongSec")
        sLocation = hdr.Item("txtLocation")
        ' A blank latitude degree falls back to the free-text location. Otherwise the six parts
        ' are joined as "DEG MIN SEC / DEG MIN SEC", e.g. "49 30 15 / 110 5 0", and txtLocation is
        ' ignored. txtLatDeg must not be Nothing.
        If sLatDeg.Trim = "" Then
            Return sLocation.ToUpper
        Else
            Return (sLatDeg & " " & sLatMin & " " & sLatSec & " / " & sLongDeg & " " & sLongMin & " " & sLongSec).ToUpper
        End If

    End Function

    ''' <summary>
    ''' extract a LAS 3 data line from the various strip logs available and return it as a string
    ''' </summary>
    ''' <param name="Depth">depth value for which data is located</param>
    ''' <param name="LithoRecord">lithology record</param>
    ''' <param name="GrainSizeRecord">grainsize record</param>
    ''' <param name="PercentPorosityRecord">percent porosity record</param>
    ''' <param name="RNDRecord">roundness record</param>
    ''' <returns>returns a line of LAS data</returns>
    ''' <remarks>
    ''' 21/4/2007 - Did a complete rewrite so it outputs a LAS3 file data line
    ''' 12/10/2006 - Needed to remove some NULL references before deprecation exception
    '''  which stopped write to LAS file when "I" curve value tried  as a word
    '''  single character when returning CHAR over the 16 database table 
    '''  is a datatype 
    ''' </remarks>
    Private Function WriteLAS3Text(ByVal Depth As Double, ByVal LithoRecord As clsLithoData,
                                  ByVal GrainSizeRecord As clsGrainSizeData,
                                  ByVal PercentPorosityRecord As clsPercentPorosityData,
                                  ByVal RNDRecord As clsRNDSRTSNDRData, ByVal UL As Integer) As String
        Dim LithoType As String
        Dim Accessory(3) As String
        Dim I As Integer
        Dim ULitho As String
        Dim sbData As New System.Text.StringBuilder()
        ' A lookup miss writes a quoted single space, so the column count stays fixed. Round, Sort
        ' and Snedier instead write empty quotes when Nothing.
        Dim sNull As String = """ """ & vbTab
        Dim GrainSize As Byte
        Dim Sort As String
        Dim Round As String
        Dim OilStain As String
        Dim PPor As Byte
        Dim POR As String
        Dim Snedier As String


        ' UL 0 takes the upper fields (ULitho, Uac1 to Uac3) and the oil stain from RNDRecord. Any
        ' other value takes the lower fields and the oil stain from LithoRecord. Grain size,
        ' roundness, sorting, porosity and Sneider come from the same fields either way.
        If UL = 0 Then
            ULitho = LithoRecord.Item("ULitho")
            Accessory(1) = LithoRecord.Item("Uac1")
            Accessory(2) = LithoRecord.Item("Uac2")
            Accessory(3) = LithoRecord.Item("Uac3")
            GrainSize = CType(GrainSizeRecord.Item("Ugrnsz"), Byte)
            Round = RNDRecord.Item("Round")
            Sort = RNDRecord.Item("Sort")
            OilStain = RNDRecord.Item("OS")
            PPor = CType(PercentPorosityRecord.Item("UPerPor"), Byte)
            POR = LithoRecord.Item("POR")
            Snedier = RNDRecord.Item("Sneider")
        Else
            ULitho = LithoRecord.Item("LLitho")
            Accessory(1) = LithoRecord.Item("Lac1")
            Accessory(2) = LithoRecord.Item("Lac2")
            Accessory(3) = LithoRecord.Item("Lac3")
            GrainSize = CType(GrainSizeRecord.Item("Ugrnsz"), Byte)
            Round = RNDRecord.Item("Round")
            Sort = RNDRecord.Item("Sort")
            OilStain = LithoRecord.Item("OS")
            PPor = CType(PercentPorosityRecord.Item("UPerPor"), Byte)
            POR = LithoRecord.Item("POR")
            Snedier = RNDRecord.Item("Sneider")
        End If

        LithoType = FromDB(LookupRockType, ULitho)
        If LithoType <> "" Then
            sbData.Append(ChrW(34) & LithoType & ChrW(34) & vbTab)
        Else
            sbData.Append(sNull)
        End If
        For I = 1 To 3
            LithoType = FromDB(LookupAccessory, Accessory(I))
            If LithoType <> "" Then
                sbData.Append(ChrW(34) & LithoType & ChrW(34) & vbTab)
            Else
                sbData.Append(sNull)
            End If
        Next
        sbData.Append(ChrW(34) & cnvGRNSZ(GrainSize) & ChrW(34) & vbTab)
        If Round Is Nothing Then Round = ""
        sbData.Append(ChrW(34) & Round & ChrW(34) & vbTab)
        If Sort Is Nothing Then Sort = ""
        sbData.Append(ChrW(34) & Sort & ChrW(34) & vbTab)
        LithoType = FromDB(LookupOilStain, OilStain)
        If LithoType <> "" Then
            sbData.Append(ChrW(34) & LithoType & ChrW(34) & vbTab)
        Else
            sbData.Append(sNull)
        End If
        sbData.Append(ChrW(34) & cnvPPER(PPor) & ChrW(34) & vbTab)
        LithoType = FromDB(LookupPorosity, POR)
        If LithoType <> "" Then
            sbData.Append(ChrW(34) & LithoType & ChrW(34) & vbTab)
        Else
            sbData.Append(sNull)
        End If
        If Snedier Is Nothing Then Snedier = ""
        sbData.Append(ChrW(34) & Snedier & ChrW(34) & vbTab)
        AppendLAS3Text(Depth, sbData)
        ' Trim removes the tab after the last column, and CreateLASData ends the line with CrLf.
        Return sbData.ToString.Trim
    End Function
    Private Sub AppendLAS3Text(ByVal Depth As Double, ByVal txtData As System.Text.StringBuilder)
        Dim I As Integer
        Dim tTrk As clsTextObject
        Dim sTrack() As clsTextItem
        Dim tTXT As clsTextItem
        Dim sItem As String
        I = 0
        Do Until LASTextTracks(I) Is Nothing
            tTrk = CType(LASTextTracks(I).Item("objText"), clsTextObject)
            If Not tTrk Is Nothing Then
                ' Text is taken from a window 0.05 either side of the depth. CreateLASData passes
                ' that depth as the midpoint half a step above the sample.
                sTrack = tTrk.RenderToLabel(Depth - 0.05, Depth + 0.05)
                If sTrack Is Nothing Then
                    ' Every track yields exactly one quoted column, even when nothing is rendered
                    ' or the track has no objText, so the data stays aligned with the header.
                    txtData.Append(ChrW(34) & ChrW(34) & vbTab)
                Else
                    sItem = ""
                    For Each tTXT In sTrack
                        If Not tTXT Is Nothing Then
                            sItem = sItem & GetText(CType(tTXT.Item("Text"), String)) & " "
                        End If
                    Next
                    txtData.Append(ChrW(34) & sItem.Trim & ChrW(34) & vbTab)
                End If
            Else
                txtData.Append(ChrW(34) & ChrW(34) & vbTab)  ' null text track
            End If
            I = I + 1
        Loop
    End Sub

    Private Function GetText(ByVal arg As String) As String
        Dim rc As String
        ' Tabs delimit columns and double quotes delimit values, so both are escaped, and CrLf
        ' becomes a literal \r. A lone CR or LF is left as is.
        rc = arg.Replace(vbCrLf, "\r")
        rc = rc.Replace(vbTab, "\t")
        rc = rc.Replace(ChrW(34), "'")
        Return rc
    End Function

#Region " conversion medthods "

    ''' <summary>
    ''' Buckets by the highest bit set: 1 gives 1, 2 to 3 give 2, 4 to 7 give 3, 8 to 15 give 4, and
    ''' 16 to 31 give 5. Zero and anything from 32 up give 0.
    ''' </summary>
    Private Function cnvImperialPPER(ByVal arg As Byte) As String
        Dim rc As String
        Select Case arg
            Case 16 To 31
                rc = "5"
            Case 8 To 15
                rc = "4"
            Case 4 To 7
                rc = "3"
            Case 2 To 3
                rc = "2"
            Case 1
                rc = "1"
            Case Else
                rc = "0"
        End Select
        Return rc
    End Function

    ''' <summary>
    ''' Uses the same buckets as cnvImperialPPER but with the codes 1, 2, 4, 7 and 8. Zero and
    ''' values from 32 up give a single space, which is written as a quoted blank.
    ''' </summary>
    Private Function cnvPPER(ByVal arg As Byte) As String
        Dim rc As String
        Select Case arg
            Case 16 To 31
                rc = "8"
            Case 8 To 15
                rc = "7"
            Case 4 To 7
                rc = "4"
            Case 2 To 3
                rc = "2"
            Case 1
                rc = "1"
            Case Else
                rc = " "
        End Select
        Return rc
    End Function

    ''' <summary>
    ''' Numeric form of cnvGRNSZ: 1 (SLT) through 6 (VC), and 0 for zero or 64 and above.
    ''' </summary>
    Private Function cnvImperialGRNSZ(ByVal arg As Byte) As String
        Dim rc As String
        Select Case arg
            Case 32 To 63
                rc = "6"
            Case 16 To 31
                rc = "5"
            Case 8 To 15
                rc = "4"
            Case 4 To 7
                rc = "3"
            Case 2 To 3
                rc = "2"
            Case 1
                rc = "1"
            Case Else
                rc = "0"
        End Select
        Return rc
    End Function

    ''' <summary>
    ''' Grain size by highest bit set, e.g. 12 falls in 8 to 15 and gives M. Zero and values from 64
    ''' up give a single space.
    ''' </summary>
    Private Function cnvGRNSZ(ByVal arg As Byte) As String
        Dim rc As String
        Select Case arg
            Case 32 To 63
                rc = "VC"
            Case 16 To 31
                rc = "C"
            Case 8 To 15
                rc = "M"
            Case 4 To 7
                rc = "F"
            Case 2 To 3
                rc = "VF"
            Case 1
                rc = "SLT"
            Case Else
                rc = " "
        End Select
        Return rc
    End Function

#End Region

    ''' <summary>
    ''' Case-insensitive only by upper-casing the argument. Nothing and unknown values both give "",
    ''' which callers write as a quoted blank.
    ''' </summary>
    Private Function FromDB(ByVal db As Hashtable, ByVal arg As String) As String

        If arg Is Nothing Then Return ""
        If db.ContainsKey(arg.ToUpper) Then Return CStr(db.Item(arg.ToUpper))
        Return ""
    End Function

End Module
