' Builds one XML document for a well: a comment header taken from header values, lookup tables of
' the code hashtables, sampled numeric curve tables, free-text track tables and lithology records.
' ExportXML is the only public member. It stores its arguments in module-level fields, rebuilds
' the hashtables, then calls the writer routines in a fixed order, each appending to one shared
' StringBuilder. The helpers read those module fields instead of taking parameters, so they only
' work after ExportXML has set them. Lithology fields become codes through the same hashtables
' written in the lookup section, and byte-valued porosity and grain size are grouped by range.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module ModExportXML
    ''' <summary>
    ''' Header values looked up by control name; set by ExportXML and read by GetHeaderInfo,
    ''' OutputNumericalData and OutputLithology, so it must not be Nothing when they run.
    ''' </summary>
    Private XMLHeader As IControlLookUp
    ''' <summary>
    ''' Project supplying depth limits, track items, data curves and step size to the comment
    ''' header, text and lithology sections.
    ''' </summary>
    Private XMLProject As clsTrackObject
    Private XMLDataToExport() As clsDataCurve
    ''' <summary>
    ''' Number of output rows per header step; OutputNumericalData divides by it, so zero makes the
    ''' integer division there throw.
    ''' </summary>
    Private XMLPointsPerLine As Integer

    ''' <summary>
    ''' Each hashtable maps an upper-case name to a numeric code string; InitXMLCodes fills them and
    ''' HashTableField reads them.
    ''' </summary>
    Private XMLLookupRockType As New Hashtable
    Private XMLLookupAccessory As New Hashtable
    Private XMLLookupOilStain As New Hashtable
    Private XMLLookupSneider As New Hashtable
    Private XMLLookupPorType As New Hashtable
    Private XMLLookupRounding As New Hashtable
    Private XMLLookupSorting As New Hashtable

    Private XMLComment As String = "<!--"
    Private XMLEndComment As String = "-->"
    ''' <summary>
    ''' The XML declaration written as the first line of every export.
    ''' </summary>
    Private XMLOpenHeader As String = "<?xml version='1.0'  standalone='yes' ?>"

    ''' <summary>
    ''' Clears and refills every lookup on each export, so the tables hold exactly these entries
    ''' whatever ran before. Keys are upper case because HashTableField upper-cases its argument
    ''' before the lookup, so a key containing a lower-case letter could never match. Values are
    ''' code strings, for example SANDSTONE maps to "3".
    ''' </summary>
    Private Sub InitXMLCodes()
        XMLLookupRockType.Clear()
        XMLLookupAccessory.Clear()
        XMLLookupOilStain.Clear()
        XMLLookupSneider.Clear()
        XMLLookupPorType.Clear()
        XMLLookupRounding.Clear()
        XMLLookupSorting.Clear()

        With XMLLookupRockType
            .Item("BRECCIA") = "1"
            .Item("CONGLOMERATE") = "2"
            .Item("SANDSTONE") = "3"
            .Item("SILTSTONE") = "4"
            .Item("SHALEMEDIUM") = "5"
            .Item("SHALEBLACK") = "6"
            .Item("SHALELIGHT") = "7"
            .Item("SHALEDARK") = "8"
            .Item("SHALECOLORED") = "9"
            .Item("SHALEBROWN") = "10"
            .Item("SHALERED") = "11"
            .Item("CLAYSTONEGREY") = "12"
            .Item("CLAYSTONECOLORED") = "13"
            .Item("CLAYSTONEBROWN") = "14"
            .Item("BENTONITE") = "15"
            .Item("CHERTLIGHT") = "16"
            .Item("CHERTDARK") = "17"
            .Item("MARLSTONECALCAREOUS") = "18"
            .Item("MARLSTONEDOLOMITIC") = "19"
            ' The trailing dots in LIMESTONEMUD. and LIMESTONEGRAIN. are part of the key, so a
            ' stored value must include the dot to match.
            .Item("LIMESTONEMUD.") = "20"
            .Item("LIMESTONEGRAIN.") = "21"
            .Item("DOLOMITEPRIMARY") = "22"
            .Item("DOLOMITESECONDARY") = "23"
            .Item("SIDERITE") = "24"
            .Item("ANHYDRITEPRIMARY") = "25"
            .Item("ANHYDRITESECONDARY") = "26"
            .Item("GYPSUM") = "27"
            .Item("SALT") = "28"
            .Item("SYLVITE") = "29"
            .Item("CARNALLITE") = "30"
            .Item("HALITE") = "31"
            .Item("COAL") = "32"
            .Item("COALIBD.") = "33"
            .Item("IGNEOUSBASIC") = "34"
            .Item("IGNEOUSACIDIC") = "35"
            .Item("TUFF") = "36"
            .Item("WELDEDTUFF") = "37"
            .Item("METAMORPHIC") = "38"
            .Item("KARST") = "39"
            .Item("NOSAMPLE") = "40"
            .Item("NOTINTERPRETABLE") = "41"
            .Item("QUESTIONABLE") = "42"
            .Item("UNCONFORMITY") = "43"
        End With


        With XMLLookupAccessory
            .Item("ANHY") = "1"
            .Item("ARGILLITE") = "2"
            .Item("ARG") = "3"
            .Item("BENT") = "4"
            .Item("CEMBITSUB") = "5"
            .Item("BRECC") = "6"
            .Item("CALC") = "7"
            .Item("CARB") = "8"
            .Item("CHERTDK") = "9"
            .Item("CHERTLT") = "10"
            .Item("CHERTTP") = "11"
            .Item("DOL") = "12"
            .Item("FELD") = "13"
            .Item("FERRPELL") = "14"
            .Item("FERR") = "15"
            .Item("GLAU") = "16"
            .Item("GYPSUM") = "17"
            .Item("HVYMIN") = "18"
            .Item("KAO") = "19"
            .Item("MINXL") = "20"
            .Item("NODULES") = "21"
            .Item("PHOS") = "22"
            .Item("PYR") = "23"
            .Item("SALT") = "24"
            .Item("SDYGRNS") = "25"
            .Item("SDY") = "26"
            .Item("SHLLAM") = "27"
            .Item("SIL") = "28"
            .Item("SLTY") = "29"
            .Item("TUFF") = "30"
            .Item("PBLS") = "31"
            .Item("COAL") = "32"
            .Item("SID") = "33"
            .Item("MICA") = "34"
            .Item("CHTTRPDK") = "35"
            .Item("QTZ") = "36"

            ' Accessory codes sit in separate ranges: 1 to 36, 60 to 68, 80 to 83 and 100 to 126.
            ' The numbers between these ranges have no entries.
            .Item("ANHYS") = "60"
            .Item("DOLS") = "61"
            .Item("GYPS") = "62"
            .Item("LSS") = "63"
            .Item("CMRLS") = "64"
            .Item("DMRLS") = "65"
            .Item("SDYS") = "66"
            .Item("SLTS") = "67"
            .Item("SIDS") = "68"

            .Item("EARTHY") = "80"
            .Item("CHALKY") = "81"
            .Item("LITHOGRAPH.") = "82"
            .Item("CRYPTO") = "83"

            .Item("AMPH") = "100"
            .Item("BELM") = "101"
            .Item("BIOCL") = "102"
            .Item("BRAC") = "103"
            .Item("BRYOZ") = "104"
            .Item("CORAL") = "105"
            .Item("CRIN") = "106"
            .Item("ECHIN") = "107"
            .Item("FSREM") = "108"
            .Item("PELLETS") = "109"
            .Item("FOS") = "110"
            .Item("GAST") = "111"
            .Item("INTCL") = "112"
            .Item("OOL") = "113"
            .Item("OOTOID") = "114"
            .Item("OSTR") = "115"
            .Item("PLCY") = "116"
            .Item("PEL") = "117"
            .Item("PIS") = "118"
            .Item("PLREM") = "119"
            .Item("SCAPH") = "120"
            .Item("SKELET") = "121"
            .Item("STROM") = "122"
            .Item("CEPH") = "123"
            .Item("N.DESC") = "124"
            .Item("LAMIN") = "125"
            .Item("PLSPORES") = "126"


        End With


        With XMLLookupOilStain
            .Item("DEAD") = "1"
            .Item("QUES") = "2"
            .Item("SPOT") = "3"
            .Item("LIVE") = "4"
        End With

        With XMLLookupSneider
            .Item("IA") = "1"
            .Item("IB") = "2"
            .Item("IC") = "3"
            .Item("ID") = "4"
            .Item("II") = "5"
            .Item("III") = "6"
        End With

        With XMLLookupPorType
            .Item("X") = "1"
            .Item("IO") = "2"
            .Item("V") = "3"
            .Item("P") = "4"
            .Item("M") = "5"
            .Item("O") = "6"
            .Item("F") = "7"
            .Item("E") = "8"
            .Item("FN") = "9"

        End With

        With XMLLookupRounding
            .Item("SUBROUNDED") = "1"
            .Item("ROUNDED") = "2"
            .Item("SUBANGULAR") = "3"
            .Item("ANGULAR") = "4"
        End With

        With XMLLookupSorting
            .Item("WELL") = "1"
            .Item("MODERATE") = "2"
            .Item("POOR") = "3"
        End With


    End Sub

    ''' <summary>
    ''' Reads txtLocation straight from the given header instead of going through GetHeaderInfo, so
    ''' a missing entry is not replaced by an empty string before ToUpper.
    ''' </summary>
    Private Function GetLocationFromHeader(ByVal hdr As IControlLookUp) As String
        Dim txtLocation As String = hdr.Item("txtLocation")
        Return txtLocation.ToUpper
    End Function

    ''' <summary>
    ''' Maps a byte to a percent-porosity label by ranges that double each time: 1 gives "6", 2 to 3
    ''' give "12", 4 to 7 give "18", 8 to 15 give "24", and 16 to 31 give "&gt;24". Zero and
    ''' anything from 32 to 255 fall to "0". For example, 10 lands in 8 To 15 and returns "24".
    ''' </summary>
    Private Function cnvPPER(ByVal arg As Byte) As String
        Select Case arg

            Case 16 To 31
                Return ">24"

            Case 8 To 15
                Return "24"

            Case 4 To 7
                Return "18"

            Case 2, 3
                Return "12"

            Case 1
                Return "6"

            Case Else
                Return "0"

        End Select
    End Function

    ''' <summary>
    ''' Maps a byte to a grain-size label using the same doubling ranges, shifted one step higher
    ''' than cnvPPER: 1 gives "SLT" and 32 to 63 give "VC". Zero and 64 or more return a single
    ''' space, so an unset size still fills the element.
    ''' </summary>
    Private Function cnvGRNSZ(ByVal arg As Byte) As String
        Select Case arg
            Case 32 To 63
                Return "VC"

            Case 16 To 31
                Return "C"

            Case 8 To 15
                Return "M"

            Case 4 To 7
                Return "F"

            Case 2, 3
                Return "VF"

            Case 1
                Return "SLT"

            Case Else
                Return " "

        End Select
    End Function

    ''' <summary>
    ''' Writes the header block as XML comments, one value per comment line. The depth range comes
    ''' from the project's depth limits and stays at 0.00 0.00 when there is no project.
    ''' </summary>
    Private Sub AddXMLCommentHeader(ByVal txtData As Text.StringBuilder)
        Dim tdmd As Double
        Dim hmd As Double

        If Not XMLProject Is Nothing Then
            XMLProject.FindDepthLimits(hmd, tdmd)
        End If
        txtData.AppendLine(XMLComment & "Wellname " & GetHeaderInfo("txtWellName") & XMLEndComment)
        txtData.AppendLine(XMLComment & "Location " & GetHeaderInfo("txtLocation") & XMLEndComment)
        txtData.AppendLine(XMLComment & "Licence  " & GetHeaderInfo("txtLicense") & XMLEndComment)
        txtData.AppendLine(XMLComment & "Spud Date " & GetHeaderInfo("dtpSpudDate1") & XMLEndComment)
        txtData.AppendLine(XMLComment & "Drilling Completed " & GetHeaderInfo("dtpTDDate1") & XMLEndComment)
        txtData.AppendLine(XMLComment & "Surface Coordinates " & GetHeaderInfo("txtWC1") & " " _
         & GetHeaderInfo("txtWC2") & XMLEndComment)
        txtData.AppendLine(XMLComment & "Ground Elevation " & GetHeaderInfo("txtGL") & XMLEndComment)
        txtData.AppendLine(XMLComment & "K.B. Elevation " & GetHeaderInfo("txtKB") & XMLEndComment)
        txtData.AppendLine(XMLComment & "Total Depth " & GetHeaderInfo("txtTDMD1") & XMLEndComment)
        txtData.AppendLine(XMLComment & "Units " & GetHeaderInfo("hdrUnit") & XMLEndComment)
        ' Both depth limits go through FormatXMLNumber, so they use the same two-decimal format as
        ' the DEPTH elements further on.
        txtData.AppendLine(XMLComment & "Depth Range " _
            & FormatXMLNumber(hmd) & " " _
            & FormatXMLNumber(tdmd) & XMLEndComment)
        ' Depth scale and null value are fixed text here, not read from the header or from the
        ' data.
        txtData.AppendLine(XMLComment & "Depth Scale 240" & XMLEndComment)
        txtData.AppendLine(XMLComment & "Null -999.25 " & XMLEndComment)
    End Sub

    ''' <summary>
    ''' Returns the header value for a control name, or an empty string when the name is Nothing or
    ''' the header has no value for it. Item is called a second time to fetch the value after the
    ''' check.
    ''' </summary>
    Private Function GetHeaderInfo(ByVal Arg As String) As String
        If Arg Is Nothing Then
            Return ""
        ElseIf XMLHeader.Item(Arg) IsNot Nothing Then
            Return XMLHeader.Item(Arg)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds and returns the whole document. Every call overwrites the module fields, so
    ''' concurrent exports would share the same state. The root element is closed only after all
    ''' five sections have been appended, so each section must leave its own tags balanced.
    ''' </summary>
    Public Function ExportXML(ByVal Project As clsTrackObject, ByVal Header As IControlLookUp, _
            ByVal Data() As clsDataCurve, ByVal PointsPerLine As Integer) As String
        Dim txtData As New Text.StringBuilder
        Dim Indent As String = "   "
        Dim UWI As String
        XMLHeader = Header
        XMLProject = Project
        XMLDataToExport = Data
        XMLPointsPerLine = PointsPerLine

        ' Runs before any section is written because OutputDictionary and OutputLithoRecord both
        ' read the hashtables.
        Call InitXMLCodes()
        UWI = XMLHeader.Item("txtUWI")
        If UWI Is Nothing Then UWI = ""
        txtData.AppendLine(XMLOpenHeader)

        ' A slash cannot appear in an XML element name, so slashes become underscores before the
        ' UWI is used in the root tag; for example "1/2" gives <GPNET_1_2>. Any other character
        ' passes through unchanged, and an empty UWI gives <GPNET_>.
        UWI = UWI.Replace("/", "_")
        txtData.AppendLine("<GPNET_" & UWI & ">")
        ' Section order in the output: comment header, lookups, numeric curves, text tracks, then
        ' lithology.
        Call AddXMLCommentHeader(txtData)
        Call OutputDictionary(Indent, txtData)
        Call OutputNumericalData(Indent, XMLDataToExport, txtData)
        Call OutputAllText(Indent, txtData)
        Call DoLitho(Indent, txtData)
        txtData.AppendLine("</GPNET_" & UWI & ">")


        Return txtData.ToString
    End Function

#Region "Lookup Data"

    ''' <summary>
    ''' Writes each hashtable as a LOOKUP_ block with one entry element per pair. Hashtable
    ''' enumeration order depends on hashing, not on the order InitXMLCodes added the entries, so
    ''' entry order in the file can vary.
    ''' </summary>
    Private Sub OutputDictionary(ByVal Indent As String, ByVal txtData As Text.StringBuilder)
        Dim ht As DictionaryEntry
        Dim enma As IDictionaryEnumerator


        txtData.AppendLine(Indent & "<LOOKUP_LITHO>")
        ' The rock-type table uses For Each, and the others walk an explicit enumerator; both
        ' visit every DictionaryEntry once.
        For Each ht In XMLLookupRockType
            txtData.AppendLine(Indent & Indent & "<LITHO_DATA>")
            ' The _ID element takes the hashtable key, which is the name, and the inner element
            ' takes the value, which is the numeric code; for example, LITHO_ID SANDSTONE and
            ' LITHO 3.
            txtData.AppendLine(Indent & Indent & Indent & "<LITHO_ID>" _
                & ht.Key.ToString.Trim & "</LITHO_ID>")

            txtData.AppendLine(Indent & Indent & Indent & "<LITHO>" _
                & ht.Value.ToString.Trim & "</LITHO>")
            txtData.AppendLine(Indent & Indent & "</LITHO_DATA>")

        Next
        txtData.AppendLine(Indent & "</LOOKUP_LITHO>")

        txtData.AppendLine(Indent & "<LOOKUP_ACCESSORY>")
        enma = XMLLookupAccessory.GetEnumerator
        Do While enma.MoveNext
            ht = enma.Current
            txtData.AppendLine(Indent & Indent & "<ACC_DATA>")
            txtData.AppendLine(Indent & Indent & Indent & "<ACC_ID>" _
                & ht.Key.ToString.Trim & "</ACC_ID>")

            txtData.AppendLine(Indent & Indent & Indent & "<ACC>" _
                & ht.Value.ToString.Trim & "</ACC>")
            txtData.AppendLine(Indent & Indent & "</ACC_DATA>")

        Loop
        txtData.AppendLine(Indent & "</LOOKUP_ACCESSORY>")

        txtData.AppendLine(Indent & "<LOOKUP_OS>")
        enma = XMLLookupOilStain.GetEnumerator
        Do While enma.MoveNext
            ht = enma.Current
            txtData.AppendLine(Indent & Indent & "<OS_DATA>")
            txtData.AppendLine(Indent & Indent & Indent & "<OS_ID>" _
                & ht.Key.ToString.Trim & "</OS_ID>")

            txtData.AppendLine(Indent & Indent & Indent & "<OS>" _
                & ht.Value.ToString.Trim & "</OS>")
            txtData.AppendLine(Indent & Indent & "</OS_DATA>")

        Loop
        txtData.AppendLine(Indent & "</LOOKUP_OS>")

        txtData.AppendLine(Indent & "<LOOKUP_POR_TYPE>")
        enma = XMLLookupPorType.GetEnumerator
        Do While enma.MoveNext
            ht = enma.Current
            txtData.AppendLine(Indent & Indent & "<POR_T_DATA>")
            txtData.AppendLine(Indent & Indent & Indent & "<POR_TYPE_ID>" _
                & ht.Key.ToString.Trim & "</POR_TYPE_ID>")

            txtData.AppendLine(Indent & Indent & Indent & "<POR_TYPE>" _
                & ht.Value.ToString.Trim & "</POR_TYPE>")
            txtData.AppendLine(Indent & Indent & "</POR_T_DATA>")

        Loop
        txtData.AppendLine(Indent & "</LOOKUP_POR_TYPE>")
        txtData.AppendLine(Indent & "<LOOKUP_ROUNDING>")
        enma = XMLLookupRounding.GetEnumerator
        Do While enma.MoveNext
            ht = enma.Current
            txtData.AppendLine(Indent & Indent & "<RND_DATA>")
            txtData.AppendLine(Indent & Indent & Indent & "<RND_ID>" _
                & ht.Key.ToString.Trim & "</RND_ID>")

            txtData.AppendLine(Indent & Indent & Indent & "<RND>" _
                & ht.Value.ToString.Trim & "</RND>")
            txtData.AppendLine(Indent & Indent & "</RND_DATA>")

        Loop
        txtData.AppendLine(Indent & "</LOOKUP_ROUNDING>")

        txtData.AppendLine(Indent & "<LOOKUP_SORTING>")
        enma = XMLLookupSorting.GetEnumerator
        Do While enma.MoveNext
            ht = enma.Current
            txtData.AppendLine(Indent & Indent & "<SRT_DATA>")
            txtData.AppendLine(Indent & Indent & Indent & "<SRT_ID>" _
                & ht.Key.ToString.Trim & "</SRT_ID>")

            txtData.AppendLine(Indent & Indent & Indent & "<SRT>" _
                & ht.Value.ToString.Trim & "</SRT>")
            txtData.AppendLine(Indent & Indent & "</SRT_DATA>")

        Loop
        txtData.AppendLine(Indent & "</LOOKUP_SORTING>")

        txtData.AppendLine(Indent & "<LOOKUP_SNEIDER>")
        enma = XMLLookupSneider.GetEnumerator
        Do While enma.MoveNext
            ht = enma.Current
            txtData.AppendLine(Indent & Indent & "<SNDR_DATA>")
            txtData.AppendLine(Indent & Indent & Indent & "<SNDR_ID>" _
                & ht.Key.ToString.Trim & "</SNDR_ID>")

            txtData.AppendLine(Indent & Indent & Indent & "<SNDR>" _
                & ht.Value.ToString.Trim & "</SNDR>")
            txtData.AppendLine(Indent & Indent & "</SNDR_DATA>")

        Loop
        txtData.AppendLine(Indent & "</LOOKUP_SNEIDER>")
    End Sub
#End Region

#Region "Code to output numerical data - the Routines CoreXYZ is elsewhere"
    ''' <summary>
    ''' Writes one TABLE element per non-Nothing curve, sampling the curve at a fixed spacing
    ''' between its depth limits. Table and row names come from the curve name with spaces made
    ''' underscores and then upper-cased, for example "Gamma Ray" gives GAMMA_RAY_TABLE and
    ''' GAMMA_RAY_RECORD.
    ''' </summary>
    Private Sub OutputNumericalData(ByVal Indent As String, _
                                    ByVal CurvesToExport() As clsDataCurve, _
                                    ByVal txtData As Text.StringBuilder)
        Dim Suffix As String = "_TABLE"
        Dim Suffix1 As String = "_RECORD"
        Dim HMD As Double
        Dim TDMD As Double
        Dim nDepth As Double
        Dim D As Double
        Dim Depth As Double
        Dim ThisCurve As clsDataCurve
        Dim LongerIndentA As String
        Dim LongerIndentB As String
        Dim TableName As String
        Dim RowName As String
        Dim StepSize As Double
        Dim MySpacing As Double
        Dim MyRow As Integer
        Dim MyData As Double


        ' The header value is converted implicitly under Option Strict Off, so it must be numeric
        ' text or a number.
        StepSize = XMLHeader.Item("hdrWellStepSize")
        MySpacing = XMLHeader.Item("hdrWellStepSize") / XMLPointsPerLine
        ' Integer division. For PointsPerLine 5, MyRow is 2; for PointsPerLine 20, MyRow is 0; for
        ' PointsPerLine 0, this line throws.
        MyRow = 10 \ XMLPointsPerLine

        LongerIndentA = Indent & Indent
        LongerIndentB = LongerIndentA & Indent
        For Each ThisCurve In CurvesToExport
            If Not ThisCurve Is Nothing Then

                TableName = (ThisCurve.DataName.Replace(" ", "_") & Suffix).ToUpper
                RowName = (ThisCurve.DataName.Replace(" ", "_") & Suffix1).ToUpper
                txtData.AppendLine(Indent & "<" & TableName & ">")

                Call ThisCurve.FindDepthLimits(HMD, TDMD)

                ' With a positive spacing the loop runs only when the second depth limit is not
                ' larger than the first. Repeated floating-point addition can make the last row
                ' fall just short of HMD.
                For Depth = TDMD To HMD Step MySpacing
                    ' The lower bound of the sample window is shifted by a tenth of the step times
                    ' MyRow - 1. Example: step 1 and PointsPerLine 5 give spacing 0.2 and MyRow 2,
                    ' so at depth 100 the window is 99.9 to 100.0005. With MyRow 0 the shift is
                    ' positive, giving Depth + step/10.
                    D = Depth - (StepSize * (MyRow - 1)) / 10
                    nDepth = Depth + 0.0005
                    txtData.AppendLine(LongerIndentA & "<" & RowName & ">")
                    ' The value is taken over the window from D to nDepth, while the DEPTH element
                    ' reports the loop depth itself.
                    MyData = ThisCurve.ExportNumber(D, nDepth)
                    txtData.AppendLine(LongerIndentB & "<DEPTH>" _
                        & FormatXMLNumber(Depth) & "</DEPTH>")
                    txtData.AppendLine(LongerIndentB & "<DATA>" _
                        & FormatXMLNumber(MyData) & "</DATA>")
                    txtData.AppendLine(LongerIndentA & "</" & RowName & ">")
                Next
                txtData.AppendLine(Indent & "</" & TableName & ">")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Two fixed decimals with no grouping; for example, 1234.5 gives "1234.50" and -999.25 gives
    ''' "-999.25". Format follows the current culture, so the decimal separator can be a comma.
    ''' </summary>
    Private Function FormatXMLNumber(ByVal arg As Double) As String
        Return Format(arg, "####0.00")
    End Function

#End Region

#Region "Routines to detcet text items for output"

    ''' <summary>
    ''' Writes one TEXT_TABLE for a track holding text. Nothing is written when the track has no
    ''' objText or no labels are rendered, but an empty label array still produces an empty table
    ''' element.
    ''' </summary>
    Private Sub OutputTrack(ByVal Indent As String, _
            ByVal Track As clsTrackItem, ByVal txtData As Text.StringBuilder)
        Dim Suffix As String = "_TEXT_TABLE"
        Dim Suffix1 As String = "_TEXT_RECORD"


        Dim LongerIndentA As String
        Dim LongerIndentB As String
        Dim Labels() As clsTextItem
        Dim D As clsTextItem
        Dim Depth As Double
        Dim Text As String
        Dim TableName As String
        Dim RowName As String
        LongerIndentA = Indent & Indent
        LongerIndentB = LongerIndentA & Indent
        TableName = (Track.Name.Replace(" ", "_") & Suffix).ToUpper
        RowName = (Track.Name.Replace(" ", "_") & Suffix1).ToUpper
        Dim txtObj As clsTextObject = Track("objText")
        If txtObj Is Nothing Then Exit Sub
        ' Renders labels over depths 0 to 99999, so labels outside that range are not exported.
        Labels = txtObj.RenderToLabel(0, 99999)
        If Labels Is Nothing Then Exit Sub
        txtData.AppendLine(Indent & "<" & TableName & ">")
        For Each D In Labels
            If Not D Is Nothing Then
                Depth = D.Item("Depth")
                ' Text is trimmed here, then escaped by GetText before being placed inside the
                ' TEXT element.
                Text = CStr(D.Item("Text")).Trim
                txtData.AppendLine(LongerIndentA & "<" & RowName & ">")
                txtData.AppendLine(LongerIndentB & "<DEPTH>" _
                    & FormatXMLNumber(Depth) & "</DEPTH>")
                txtData.AppendLine(LongerIndentB & "<TEXT>" _
                    & GetText(Text) & "</TEXT>")
                txtData.AppendLine(LongerIndentA & "</" & RowName & ">")
            End If
        Next
        txtData.AppendLine(Indent & "</" & TableName & ">")
    End Sub

    ''' <summary>
    ''' CR+LF pairs become the two characters "\r" and tabs become "\t". A lone LF is left
    ''' unchanged. Double quotes become single quotes, and &amp;, &lt; and &gt; become entities.
    ''' </summary>
    Private Function GetText(ByVal arg As String) As String
        Dim Arg1 As String
        Arg1 = arg.Replace(ControlChars.CrLf, "\r")
        Arg1 = Arg1.Replace(ControlChars.Tab, "\t")
        Arg1 = Arg1.Replace(ControlChars.Quote, "'")
        ' The ampersand is replaced before the angle brackets; in the other order, the ampersands
        ' inside &lt; and &gt; would be escaped again into &amp;lt; and &amp;gt;.
        Arg1 = Arg1.Replace("&", "&amp;")
        Arg1 = Arg1.Replace("<", "&lt;")
        Arg1 = Arg1.Replace(">", "&gt;")
        Return Arg1
    End Function
    ''' <summary>
    ''' Writes a text table for every non-Nothing track whose CanAcceptText is true, in the order
    ''' AllTrackItems returns them.
    ''' </summary>
    Private Sub OutputAllText(ByVal Indent As String, ByVal txtdata As Text.StringBuilder)
        Dim MyTracks() As clsTrackItem
        Dim Track As clsTrackItem

        MyTracks = XMLProject.AllTrackItems
        For Each Track In MyTracks
            If Not Track Is Nothing Then
                If Track.CanAcceptText Then
                    Call OutputTrack(Indent, Track, txtdata)
                End If
            End If
        Next
    End Sub
#End Region

#Region "Code to do litho data"
    ''' <summary>
    ''' Collects the four curves that lithology records need. It starts from blank curves spanning
    ''' the project's depth limits, so OutputLithology always receives four objects, then replaces
    ''' each blank with a project curve whose NullData has the matching type.
    ''' </summary>
    Private Sub DoLitho(ByVal Indent As String, ByVal txtData As Text.StringBuilder)
        Dim LithoDataArray() As clsDataCurve
        Dim ThisCurve As clsDataCurve
        Dim NewLithoData As clsDataCurve
        Dim NewGrainSizeData As clsDataCurve
        Dim NewPercentPorData As clsDataCurve
        Dim NewSNDRData As clsDataCurve

        Dim EndDepth As Double
        Dim BaseDepth As Double
        Dim StepSize As Double


        LithoDataArray = XMLProject.AllDataCurves
        StepSize = XMLProject.StepSize
        If LithoDataArray Is Nothing Then Exit Sub


        XMLProject.FindDepthLimits(BaseDepth, EndDepth)
        ' Blank curves use the project StepSize, whereas OutputLithology steps by the header's
        ' hdrWellStepSize.
        NewLithoData = InitNullDataCurve(BaseDepth, EndDepth, StepSize, New clsLithoData)
        NewGrainSizeData = InitNullDataCurve(BaseDepth, EndDepth, StepSize, New clsGrainSizeData)
        NewPercentPorData = InitNullDataCurve(BaseDepth, EndDepth, StepSize, New clsPercentPorosityData)
        NewSNDRData = InitNullDataCurve(BaseDepth, EndDepth, StepSize, New clsRNDSRTSNDRData)
        ' If several curves share a NullData type, the last one in AllDataCurves wins.
        For Each ThisCurve In LithoDataArray
            If Not ThisCurve Is Nothing Then
                If TypeOf ThisCurve.NullData Is clsLithoData Then
                    NewLithoData = ThisCurve
                ElseIf TypeOf ThisCurve.NullData Is clsGrainSizeData Then
                    NewGrainSizeData = ThisCurve
                ElseIf TypeOf ThisCurve.NullData Is clsPercentPorosityData Then
                    NewPercentPorData = ThisCurve
                ElseIf TypeOf ThisCurve.NullData Is clsRNDSRTSNDRData Then
                    NewSNDRData = ThisCurve
                End If
            End If
        Next
        OutputLithology(Indent, NewLithoData, NewGrainSizeData, NewPercentPorData, NewSNDRData, txtData)
    End Sub

    ''' <summary>
    ''' Writes one LITHOLOGY_TABLE for each curve on the lithology curve's track whose name contains
    ''' TVD. If that track has no such curve, no lithology output is written at all.
    ''' </summary>
    Private Sub OutputLithology(ByVal Indent As String, ByVal LithoData As clsDataCurve, ByVal GrainSizeDataData As clsDataCurve, ByVal PercentPorData As clsDataCurve, ByVal SNDRData As clsDataCurve, ByVal txtData As Text.StringBuilder)
        Dim StartDepth As Double, SDepth As Double, EndDepth As Double, Depth As Double
        Dim StepSize As Double
        Dim MyLithoData As clsLithoData = Nothing
        Dim MyGrainSizeData As clsGrainSizeData = Nothing
        Dim MyPercentPorData As clsPercentPorosityData = Nothing
        Dim MySNDRData As clsRNDSRTSNDRData = Nothing
        Dim Suffix As String = ""
        Dim DepthOk As Boolean
        Dim c As clsDataCurve
        StepSize = XMLHeader.Item("hdrWellStepSize")

        LithoData.FindDepthLimits(StartDepth, EndDepth)

        ' A curve named exactly TVD, in any case, gives no suffix. Any other name containing TVD
        ' gives "_" plus the name as stored; for example, "TVD2" gives LITHOLOGY_TABLE_TVD2, and
        ' records then read keys such as ULitho_TVD2.
        For Each c In LithoData.Track.GetAllDataCurves()
            If Not c Is Nothing Then
                If c.DataName.ToUpper = "TVD" Then
                    Suffix = ""
                    DepthOk = True
                ElseIf c.DataName.ToUpper.Contains("TVD") Then
                    Suffix = "_" & c.DataName
                    DepthOk = True
                Else
                    DepthOk = False
                End If
                If DepthOk Then

                    txtData.AppendLine(Indent & "<LITHOLOGY_TABLE" & Suffix & ">")


                    ' Runs from the second depth limit to the first, so with a positive header
                    ' step size nothing is written when the second limit is larger.
                    For SDepth = EndDepth To StartDepth Step StepSize
                        ' The four record variables are updated only when the curve test passes at
                        ' this depth. At any other depth, the previous record's values are written
                        ' again, and this carries over from one TVD table to the next. Depths
                        ' before the first hit are written with all objects set to Nothing.
                        If LithoData(SDepth) Then MyLithoData = LithoData.Item(SDepth)
                        If GrainSizeDataData(SDepth) Then MyGrainSizeData = GrainSizeDataData.Item(SDepth)
                        If PercentPorData(SDepth) Then MyPercentPorData = PercentPorData.Item(SDepth)
                        If SNDRData(SDepth) Then MySNDRData = SNDRData.Item(SDepth)
                        Call OutputLithoRecord(Indent & Indent, SDepth, MyLithoData, _
                                               MyGrainSizeData, MyPercentPorData, MySNDRData, _
                                               txtData, Suffix)
                    Next
                    txtData.AppendLine(Indent & "</LITHOLOGY_TABLE" & Suffix & ">")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one LITHO_RECORD with fields read under suffixed names. String fields are turned into
    ''' codes through the hashtables, and byte fields through cnvPPER and cnvGRNSZ. When an object
    ''' is Nothing, its strings stay Nothing, which gives empty elements, and its bytes stay 0,
    ''' which gives "0" for porosity and a space for grain size.
    ''' </summary>
    Private Sub OutputLithoRecord(ByVal Indent As String, _
                ByVal Depth As Double, ByVal Litho As clsLithoData, _
                ByVal GrainSize As clsGrainSizeData, _
                ByVal PercentPor As clsPercentPorosityData, _
                ByVal SNDR As clsRNDSRTSNDRData, ByVal txtData As Text.StringBuilder, _
                ByVal Suffix As String)
        Dim nIndent As String
        Dim UOil As String
        Dim LOil As String
        Dim UPerPor As Byte
        Dim LPerPor As Byte
        Dim UGrnsz As Byte
        Dim LGrnsz As Byte
        Dim OS As String
        Dim POR As String
        Dim RND As String
        Dim SRT As String
        Dim SNDR1 As String

        Dim uac1 As String
        Dim uac2 As String
        Dim uac3 As String
        Dim lac1 As String
        Dim lac2 As String
        Dim lac3 As String


        If Not Litho Is Nothing Then
            ' The suffix is appended to every field name, so each TVD table reads its own set of
            ' values from the same object.
            UOil = Litho.Item("ULitho" & Suffix)
            LOil = Litho.Item("LLitho" & Suffix)
            OS = Litho.Item("OS" & Suffix)
            POR = Litho.Item("POR" & Suffix)
            uac1 = Litho.Item("Uac1" & Suffix)
            uac2 = Litho.Item("Uac2" & Suffix)
            uac3 = Litho.Item("Uac3" & Suffix)
            lac1 = Litho.Item("Lac1" & Suffix)
            lac2 = Litho.Item("Lac2" & Suffix)
            lac3 = Litho.Item("Lac3" & Suffix)
        End If
        If Not PercentPor Is Nothing Then
            ' Under Option Strict Off the item is converted to Byte, so a numeric value outside 0
            ' to 255 throws an OverflowException.
            UPerPor = PercentPor.Item("UPerPor" & Suffix)
            LPerPor = PercentPor.Item("LPerPor" & Suffix)
        End If
        If Not GrainSize Is Nothing Then
            UGrnsz = GrainSize.Item("Ugrnsz" & Suffix)
            LGrnsz = GrainSize.Item("Lgrnsz" & Suffix)
        End If
        If Not SNDR Is Nothing Then
            RND = SNDR.Item("Round" & Suffix)
            SRT = SNDR.Item("Sort" & Suffix)
            SNDR1 = SNDR.Item("Sneider" & Suffix)
        End If

        ' The Indent passed in is already doubled by OutputLithology, so fields sit at four times
        ' the base indent; with a three-space base, records are at 6 spaces and fields at 12.
        nIndent = Indent & Indent
        txtData.AppendLine(Indent & "<LITHO_RECORD" & Suffix & ">")

        txtData.AppendLine(nIndent & "<DEPTH>" _
            & FormatXMLNumber(Depth) & "</DEPTH>")

        txtData.AppendLine(nIndent & "<ULITHO>" _
            & HashTableField(XMLLookupRockType, UOil) & "</ULITHO>")

        txtData.AppendLine(nIndent & "<LLITHO>" _
            & HashTableField(XMLLookupRockType, LOil) & "</LLITHO>")

        txtData.AppendLine(nIndent & "<UAC1>" _
            & HashTableField(XMLLookupAccessory, uac1) & "</UAC1>")

        txtData.AppendLine(nIndent & "<UAC2>" _
            & HashTableField(XMLLookupAccessory, uac2) & "</UAC2>")

        txtData.AppendLine(nIndent & "<UAC3>" _
            & HashTableField(XMLLookupAccessory, uac3) & "</UAC3>")

        txtData.AppendLine(nIndent & "<LAC1>" _
            & HashTableField(XMLLookupAccessory, lac1) & "</LAC1>")

        txtData.AppendLine(nIndent & "<LAC2>" _
            & HashTableField(XMLLookupAccessory, lac2) & "</LAC2>")

        txtData.AppendLine(nIndent & "<LAC3>" _
            & HashTableField(XMLLookupAccessory, lac3) & "</LAC3>")

        txtData.AppendLine(nIndent & "<UPERPOR>" _
            & cnvPPER(UPerPor) & "</UPERPOR>")

        txtData.AppendLine(nIndent & "<LPERPOR>" _
            & cnvPPER(LPerPor) & "</LPERPOR>")

        txtData.AppendLine(nIndent & "<UGRNSZ>" _
            & cnvGRNSZ(UGrnsz) & "</UGRNSZ>")

        txtData.AppendLine(nIndent & "<LGRNSZ>" _
            & cnvGRNSZ(LGrnsz) & "</LGRNSZ>")

        txtData.AppendLine(nIndent & "<OS>" _
            & HashTableField(XMLLookupOilStain, OS) & "</OS>")

        txtData.AppendLine(nIndent & "<POR>" _
            & HashTableField(XMLLookupPorType, POR) & "</POR>")

        txtData.AppendLine(nIndent & "<RND>" _
            & HashTableField(XMLLookupRounding, RND) & "</RND>")

        txtData.AppendLine(nIndent & "<SRT>" _
            & HashTableField(XMLLookupSorting, SRT) & "</SRT>")

        txtData.AppendLine(nIndent & "<SNDR>" _
            & HashTableField(XMLLookupSneider, SNDR1) & "</SNDR>")

        txtData.AppendLine(Indent & "</LITHO_RECORD" & Suffix & ">")
    End Sub

#End Region

    ''' <summary>
    ''' Looks up the value upper-cased but not trimmed, so "sandstone" finds "3" while "Sandstone "
    ''' with a trailing space does not. A Nothing or unmatched value returns an empty string instead
    ''' of throwing.
    ''' </summary>
    Private Function HashTableField(ByVal db As Hashtable, ByVal arg As String) As String
        If arg Is Nothing Then
            Return ""
        ElseIf db.ContainsKey(arg.ToUpper) Then
            Return CStr(db(arg.ToUpper))
        Else
            Return ""
        End If
    End Function

End Module
