' Writes a well's depth data as two WITSML 1.3.1 XML files. The first is a log whose rows hold a
' depth and one value per exported curve. The second is a mudLog of geology intervals built from
' lithology, grain size, porosity and rounding/sorting curves. CreateWITSML131 is the only public
' entry: it stores its arguments in module fields, picks the description and lithology sources
' from the tracks and fills the code lookup tables. It then builds each document in a
' StringBuilder and writes it both to File and to SaveCopyTo. Each document is built as header,
' then body, with closing tags appended by the last body step, so the calls must run in that
' order. Curve codes become WITSML terms through upper-case Hashtable lookups, and ClearData131
' drops the builders and tables after writing or after a write failure.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Globalization
Imports WeltaLia.clsDataCurve
Imports WeltaLia.clsExportWITSMLCurveInfo

Module ModExportWITSML131
    ''' <summary>
    ''' Builder for the log document; created by CreateWITSML131 and appended to by the header,
    ''' curve-info and data-row methods until it is written out.
    ''' </summary>
    Private m_WITSML131File As System.Text.StringBuilder
    ''' <summary>
    ''' Builder for the mudLog document; it is only created once the log file has been written.
    ''' </summary>
    Private m_WITSML131MudFile As System.Text.StringBuilder

    ''' <summary>
    ''' Lookup tables are keyed by upper-case codes, because FromDB upper-cases its argument before
    ''' looking up; each is filled by an Init...Codes method and set to Nothing by ClearData131.
    ''' </summary>
    Private m_WITSML131LookupRockType As Hashtable                '   lithology data type
    Private m_WITSML131LookupAccessories As Hashtable
    Private m_WITSML131LookupOilStain As Hashtable
    Private m_WITSML131LookupPorosity As Hashtable
    Private m_WITSML131LookupRounding As Hashtable
    Private m_WITSML131LookupSorting As Hashtable
    ''' <summary>
    ''' The texture table is filled inside InitWITSML131AccessoryCodes rather than by a method of
    ''' its own, and it is read with the same accessory codes as the accessories table.
    ''' </summary>
    Private m_WITSML131LookupTexture As Hashtable

    Private m_WITSML131Tracks As clsTrackObject
    Private m_WITSML131Header As IControlLookUp
    ''' <summary>
    ''' Samples per header step; it divides the step size to give the log row spacing, so it must
    ''' not be zero.
    ''' </summary>
    Private m_WITSML131PointsPerLine As Integer
    Private m_WITSML131Curves() As clsDataCurve
    Private m_WITSML131WellUnits As String
    ''' <summary>
    ''' Header step size: the spacing of the mudLog geology loop and the numerator of the log row
    ''' spacing.
    ''' </summary>
    Private m_WITSML131StepSize As Double
    ''' <summary>
    ''' Text track whose rendered text becomes each lithology description; set by
    ''' InitTextAndLithoTracks.
    ''' </summary>
    Private m_WITSML131DescriptionObject As clsTextObject
    ''' <summary>
    ''' The lithology, grain size, porosity and rounding/sorting curves are read at each mudLog
    ''' depth; InitTextAndLithoTracks gives each a placeholder curve before looking for a real one
    ''' in the tracks.
    ''' </summary>
    Private m_WITSML131Lithology As clsDataCurve
    Private m_WITSML131GrainSize As clsDataCurve
    Private m_WITSML131PercentPor As clsDataCurve
    Private m_WITSML131SNDR As clsDataCurve
    Private m_WITSML131Description As String = ""

    ''' <summary>
    ''' Runs the whole export and returns True when both files were written to both locations, or
    ''' False after a write throws, having raised ErrorEvent and cleared state. Example: step 1.0
    ''' and PointsPerLine 2 give an increment of 0.5, so with tracks spanning 100 to 102 the log
    ''' rows are 100.5, 101, 101.5 and 102, while the mudLog intervals cover 100 to 102 in half
    ''' steps.
    ''' </summary>
    Public Function CreateWITSML131(ByVal Tracks As clsTrackObject,
                                    ByVal Header As IControlLookUp,
                                    ByVal Curves() As clsDataCurve,
                                    ByVal PointsPerLine As Integer,
                                    ByVal File As String,
                                    ByVal SaveCopyTo As String) As Boolean

        Dim ymin As Double
        Dim ymax As Double
        Dim FilePath As String
        Dim increment As Double
        ' The UWI becomes the uidWell attribute of the log element.
        Dim WellUWI As String = Header.Item("txtUWI")

        m_WITSML131File = New System.Text.StringBuilder()
        m_WITSML131Tracks = Tracks
        m_WITSML131Header = Header
        m_WITSML131PointsPerLine = PointsPerLine
        m_WITSML131Curves = Curves
        m_WITSML131WellUnits = Header.Item("hdrUnit")
        ' CDbl throws if the header step size is not numeric, before any output is built.
        m_WITSML131StepSize = CDbl(Header.Item("hdrWellStepSize"))

        ' Must run before the mudLog export, which reads the curves and description object it
        ' sets; it takes its step from the tracks' own StepSize rather than the header.
        InitTextAndLithoTracks()

        increment = m_WITSML131StepSize / m_WITSML131PointsPerLine
        ' ymin and ymax come back by reference from the tracks.
        Tracks.FindDepthLimits(ymin, ymax)

        ' The lookup tables are only read while writing the mudLog, but all of them are built
        ' before either document.
        InitWITSML131LithoCodes()
        InitWITSML131AccessoryCodes()
        InitWITSML131OilStainCodes()
        InitWITSML131PorosityCodes()
        InitWITSML131RoundingCodes()
        InitWITSML131SortingCodes()
        ' The log starts one increment after ymin, so no row is written at ymin itself; the last
        ' row falls on ymax.
        CreateWITSMLNumericHeader("   ", ymin + increment, ymax, increment, WellUWI, "logid1")
        ' Besides the data rows, this appends the closing log and logs tags that complete the
        ' document.
        ExportWITSMLCurves(Curves, ymin + increment, ymax, m_WITSML131StepSize, m_WITSML131PointsPerLine)

        ' Output names are the given base paths plus a suffix; the same text goes to File and then
        ' to SaveCopyTo.
        FilePath = File + "_log131.xml"
        Try
            ' If the first write succeeds and the copy fails, the first file stays on disk but the
            ' function still returns False.
            WriteOutData(FilePath, m_WITSML131File.ToString, False)
            WriteOutData(SaveCopyTo & "_log131.xml", m_WITSML131File.ToString, False)
        Catch ex As System.Exception
            ClearData131()
            ErrorEvent(ex)
            Return False
        End Try

        ' Because the mudLog builder is created only after the log is written, a log write failure
        ' produces no mudLog output at all.
        m_WITSML131MudFile = New System.Text.StringBuilder()
        ' The mudLog header declares the full range from ymin to ymax.
        CreateMudLogDataHeader("    ", ymin, ymax)
        ' EndDepth is one step less than ymax because each loop depth covers a full step below it,
        ' so the last interval ends at ymax.
        ExportWITSMLLithology("    ", ymin, ymax - m_WITSML131StepSize)
        FilePath = File + "_MudLog131.xml"
        Try
            WriteOutData(FilePath, m_WITSML131MudFile.ToString, False)
            WriteOutData(SaveCopyTo & "_MudLog131.xml", m_WITSML131MudFile.ToString, False)
        Catch ex As System.Exception
            ClearData131()
            ErrorEvent(ex)
            Return False
        End Try

        ClearData131()
        Return True
    End Function


    ''' <summary>
    ''' Writes Data to FileName as UTF-8 without a byte order mark, matching the encoding declared
    ''' in the XML prolog; Append False replaces any existing file. Errors from opening or writing
    ''' propagate to the caller, which catches them.
    ''' </summary>
    Private Sub WriteOutData(ByVal FileName As String,
                                ByVal Data As String,
                                ByVal Append As Boolean)

        ' DoEvents before and after pumps pending Windows Forms messages so the UI keeps
        ' responding around a possibly large write.
        System.Windows.Forms.Application.DoEvents()

        ' The writer's buffer holds 1,000,000 characters.
        Using outfile As New StreamWriter(FileName, Append, New System.Text.UTF8Encoding(False), 1000000)
            outfile.Write(Data)
            outfile.Flush()
            outfile.Close()
        End Using
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Releases the builders and lookup tables; the curve, track and header references stay set
    ''' until the next run replaces them.
    ''' </summary>
    Private Sub ClearData131()
        m_WITSML131LookupRockType = Nothing
        m_WITSML131LookupAccessories = Nothing
        m_WITSML131LookupOilStain = Nothing
        m_WITSML131LookupPorosity = Nothing
        m_WITSML131LookupRounding = Nothing
        m_WITSML131LookupSorting = Nothing
        m_WITSML131LookupTexture = Nothing
        m_WITSML131File = Nothing
        m_WITSML131MudFile = Nothing
    End Sub

    ''' <summary>
    ''' Chooses the sources of mudLog content: the description text object and the four curves read
    ''' at each depth. Each curve first gets a placeholder from InitNullDataCurve over the tracks'
    ''' depth range and step. It is then replaced by a track curve whose NullData is of the matching
    ''' type, so a later matching curve wins over an earlier one.
    ''' </summary>
    Private Sub InitTextAndLithoTracks()
        Dim ymin As Double
        Dim ymax As Double
        Dim increment As Double
        Dim MyCurve As clsDataCurve
        Dim TrackItems() As clsTrackItem = m_WITSML131Tracks.AllTrackItems
        Dim AllDataCurves() As clsDataCurve = m_WITSML131Tracks.AllDataCurves
        Dim TempItem As clsTrackItem

        increment = m_WITSML131Tracks.StepSize

        '1.  get the text track object.
        '2.  get litho, grainsize, percentporosity, and sneider datacurves.
        '3.  roll through datacurves. if null spawn one and dump new text into it.

        m_WITSML131DescriptionObject = Nothing
        m_WITSML131Lithology = Nothing

        ' A new empty text object stands in when no track item uses a lithology grid.
        m_WITSML131DescriptionObject = New clsTextObject
        For Each TempItem In TrackItems
            If Not TempItem Is Nothing Then
                ' The first track item drawn with a lithology grid supplies its objText item;
                ' later ones are ignored.
                If TypeOf (TempItem.Grid) Is clsDrawLitho Then
                    m_WITSML131DescriptionObject = CType(TempItem("objText"), clsTextObject)
                    Exit For
                End If
            End If
        Next

        m_WITSML131Tracks.FindDepthLimits(ymin, ymax)
        ' Placeholders cover the same depth range as the tracks, so depth lookups in
        ' ExportWITSMLLithology have a curve to read even when the tracks lack one.
        m_WITSML131Lithology = InitNullDataCurve(ymin, ymax, increment, New clsLithoData)
        m_WITSML131GrainSize = InitNullDataCurve(ymin, ymax, increment, New clsGrainSizeData)
        m_WITSML131PercentPor = InitNullDataCurve(ymin, ymax, increment, New clsPercentPorosityData)
        m_WITSML131SNDR = InitNullDataCurve(ymin, ymax, increment, New clsRNDSRTSNDRData)
        For Each MyCurve In AllDataCurves
            If Not MyCurve Is Nothing Then
                ' Curves are classified by the type of their null data, not by label.
                If TypeOf (MyCurve.NullData) Is clsLithoData Then
                    m_WITSML131Lithology = MyCurve
                ElseIf TypeOf (MyCurve.NullData) Is clsGrainSizeData Then
                    m_WITSML131GrainSize = MyCurve
                ElseIf TypeOf (MyCurve.NullData) Is clsPercentPorosityData Then
                    m_WITSML131PercentPor = MyCurve
                ElseIf TypeOf (MyCurve.NullData) Is clsRNDSRTSNDRData Then
                    m_WITSML131SNDR = MyCurve
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the XML prolog, the logs root element with its namespace and schema attributes, and a
    ''' documentInfo block; the creation time is local time with no offset.
    ''' </summary>
    Private Sub GetWITSMLLogHeader()
        Dim quote As String

        quote = Chr(34)

        With m_WITSML131File
            .AppendLine("<?xml version=" & quote & "1.0" & quote & " encoding=" & quote & "UTF-8" & quote & " ?>")
            .AppendLine("<!--                 Example of Log Data")
            .AppendLine("-->")
            .AppendLine("<logs xmlns=" & quote & "http://www.witsml.org/schemas/131" & quote &
                        " xmlns:xsi=" & quote & "http://www.w3.org/2001/XMLSchema-instance" & quote &
                        " xsi:schemaLocation=" & quote & "http://www.witsml.org/schemas/131 WITSML/obj_log.xsd" & quote & " version=" & quote & "1.3.1.1" & quote & ">")

            .AppendLine("<documentInfo>")
            .AppendLine("  <DocumentName>Log</DocumentName>")
            .AppendLine("  <FileCreationInformation>")
            .AppendLine("     <FileCreationDate>" & Format(Now(), "yyyy-MM-ddTHH:mm:ss") & "</FileCreationDate>")
            .AppendLine("     <SoftwareName>WELTALIA</SoftwareName>")
            .AppendLine("     <FileCreator>Anonymous</FileCreator>")
            .AppendLine("  </FileCreationInformation>")
            .AppendLine("</documentInfo>")
        End With
    End Sub

    ''' <summary>
    ''' Increments CurveCount first, so the first call gets column index 1 and uid lci-1, matching
    ''' the indexCurve columnIndex written for Depth. The fields are stored in a fresh
    ''' clsExportWITSMLCurveInfo returned through clsCurveInfo, whose CurveRecord131 text is then
    ''' wrapped in a logCurveInfo element.
    ''' </summary>
    Private Sub InitCurveInfo(ByVal Indent As String, ByRef CurveCount As Integer, ByRef clsCurveInfo As clsExportWITSMLCurveInfo, ByVal Symbol As String, ByVal WITSMLClass As String, ByVal Unit As String, ByVal NumAlias As String, ByVal NullValue As String, ByVal StartIndex As String, ByVal EndIndex As String, ByVal Description As String, ByVal DataType As String)
        Dim quot As String = Chr(34)

        clsCurveInfo = New clsExportWITSMLCurveInfo
        CurveCount += 1
        With clsCurveInfo
            .Add(CurveInfoFields.cifMnemonic, Symbol)                           ' should confront with dictionaries
            .Add(CurveInfoFields.cifUnit, Unit)
            .Add(CurveInfoFields.cifMnemAlias, NumAlias)
            .Add(CurveInfoFields.cifNullValue, NullValue)
            .Add(CurveInfoFields.cifMinIndex, StartIndex)
            .Add(CurveInfoFields.cifMaxIndex, EndIndex)
            .Add(CurveInfoFields.cifColumnIndex, CurveCount.ToString.Trim)
            .Add(CurveInfoFields.cifCurveDescription, Description)
            ' Sensor offset and trace state are the same fixed values for each curve.
            .Add(CurveInfoFields.cifSensorOffset, "0")
            .Add(CurveInfoFields.cifTraceState, "raw")
            .Add(CurveInfoFields.cifTypeLogData, DataType)
        End With
        With m_WITSML131File
            .AppendLine(Indent & "<logCurveInfo uid=" & quot & "lci-" & CurveCount.ToString & quot & ">")
            .Append(clsCurveInfo.CurveRecord131(Indent))
            .AppendLine(Indent & "</logCurveInfo>")
        End With
    End Sub

    ''' <summary>
    ''' Writes the document header and the log element's metadata, then the curve info: Depth first
    ''' and then one entry per exported curve, so column indexes follow the data-row order. The log
    ''' element is left open for ExportWITSMLCurves to fill and close.
    ''' </summary>
    Private Sub CreateWITSMLNumericHeader(ByVal Indent As String, ByVal StartIndex As Double, ByVal EndIndex As Double, ByVal Increment As Double, ByVal uidWB As String, ByVal uidLog As String)
        '------------------------------------------------------
        Dim WellUWI As String = m_WITSML131Header.Item("txtUWI")
        Dim WellName As String = m_WITSML131Header.Item("txtWellName")
        Dim Company As String = m_WITSML131Header.Item("txtCompany")
        Dim WellUnit As String = m_WITSML131Header.Item("hdrUnit")
        Dim quote As String = Chr(34)
        Dim count As Integer = 0
        Dim ExportInfo As clsExportWITSMLCurveInfo = Nothing
        Dim I1 As String

        ' #####################################################################################################
        ' initialization of "required" parameters
        ' in case  when they are "empty" 

        I1 = Indent + "  "
        ' The header unit meter is shortened to m for uom attributes; any other unit string passes
        ' through unchanged.
        If WellUnit = "meter" Then WellUnit = "m"
        m_WITSML131Description = "Description of well"
        ' The Increment argument is recomputed from the header, giving the same step size over
        ' PointsPerLine that CreateWITSML131 passes in.
        Increment = CDbl(m_WITSML131Header.Item("hdrWellStepSize")) / m_WITSML131PointsPerLine

        GetWITSMLLogHeader()

        With m_WITSML131File
            .AppendLine(Indent & "<log uidWell=" & quote & WellUWI & quote & " uidWellbore=" & quote & uidWB & quote & ">")
            ' Name, company and description go through SecurityElement.Escape, so characters such
            ' as & and < become entities.
            .AppendLine(I1 & "<nameWell>" & System.Security.SecurityElement.Escape(WellName) & "</nameWell>")       ' parameter asked
            .AppendLine(I1 & "<nameWellbore>bore1</nameWellbore>")          ' parameter
            .AppendLine(I1 & "<name>L001</name>")                           ' parameter
            .AppendLine(I1 & "<serviceCompany>" & System.Security.SecurityElement.Escape(Company) & "</serviceCompany>")               ' parameter
            .AppendLine(I1 & "<creationDate>" & Format(Now(), "yyyy-MM-ddTHH:mm:ss") & "</creationDate>")    ' parameter
            .AppendLine(I1 & "<description>" & System.Security.SecurityElement.Escape(m_WITSML131Description) & "</description>")   ' parameter asked
            .AppendLine(I1 & "<indexType>measured depth</indexType>")       ' parameter
            ' Index values use Format with the current culture; 100.5 is written as 100.50 where
            ' the decimal separator is a point.
            .AppendLine(I1 & "<startIndex uom=" & quote & WellUnit & quote & ">" & Format(StartIndex, "####0.00") & "</startIndex>")
            .AppendLine(I1 & "<endIndex uom=" & quote & WellUnit & quote & ">" & Format(EndIndex, "####0.00") & "</endIndex>")
            .AppendLine(I1 & "<stepIncrement uom=" & quote & WellUnit & quote & ">" & Format(Increment, "###0.00") & "</stepIncrement>")
            .AppendLine(I1 & "<direction>increasing</direction>")
            .AppendLine(I1 & "<indexCurve columnIndex=" & quote & "1" & quote & ">Depth</indexCurve>")
            .AppendLine(I1 & "<nullValue>-999.25</nullValue>")      ' parameter
        End With

        ' Depth is registered before any curve, so it takes column 1.
        InitCurveInfo(I1, count, ExportInfo, "Depth", "Measured depth of hole", WellUnit, "md", "-999.25", Format(StartIndex, "####0.00"), Format(EndIndex, "####0.00"), "measured depth", "double")

        InitNumericsHeader(I1, count, StartIndex, EndIndex)

    End Sub

    ''' <summary>
    ''' Adds one logCurveInfo per curve in m_WITSML131Curves order, giving columns 2, 3 and so on
    ''' after Depth, which is the order ExportWITSMLCurves writes values in. The mnemonic is the
    ''' curve's Label attribute and the alias is that label in upper case. All curves share the
    ''' log's start and end index and the -999.25 null value.
    ''' </summary>
    Private Sub InitNumericsHeader(ByVal Indent As String, ByRef CurveCount As Integer, ByVal StartIndex As Double, ByVal EndIndex As Double)
        Dim units As String = ""
        Dim CurveName As String = ""
        Dim ClassName, TempData As String
        Dim CinfoClass As clsExportWITSMLCurveInfo = Nothing
        Dim CurrentCurve As clsDataCurve

        TempData = ""
        ClassName = ""
        CurveName = ""
        ' With no curve array, only the Depth column is described.
        If m_WITSML131Curves Is Nothing Then Exit Sub
        For Each CurrentCurve In m_WITSML131Curves
            CurveName = CStr(CurrentCurve.CurveAttributes.Item("Label"))
            units = CStr(CurrentCurve.CurveAttributes.Item("Unit"))
            InitCurveInfo(Indent, CurveCount, CinfoClass, CurveName, ClassName, units, CurveName.ToUpper, "-999.25", Format(StartIndex, "####0.00"), Format(EndIndex, "####0.00"), "", "double")
        Next

    End Sub

    ''' <summary>
    ''' Appends the logData block and closes the log and logs elements. Rows are FIncrement apart,
    ''' and each row writes the depth followed by each curve's ExportNumber over a window from low
    ''' to high. Values are comma-separated and formatted with the invariant culture, so the decimal
    ''' point never collides with the delimiter.
    ''' </summary>
    Private Sub ExportWITSMLCurves(ByVal Curves() As clsDataCurve, ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal Stepsize As Double, ByVal PointsPerLine As Integer)
        Dim DataTagBegin As String = "data"
        Dim Delimiter As String = ","
        Dim n As Integer
        Dim CurrentCurve As clsDataCurve
        Dim Count As Integer
        Dim depth As Double
        Dim quote As String = Chr(34)
        Dim NumPointsPerFoot As Integer
        Dim FIncrement As Double

        n = 0
        Count = 0
        FIncrement = Stepsize / PointsPerLine
        ' Integer division: PointsPerLine 2 gives 5 and 3 gives 3; a PointsPerLine of zero throws
        ' DivideByZeroException here.
        NumPointsPerFoot = 10 \ PointsPerLine

        ' With no curves nothing is appended here, including the logData and closing tags.
        If Curves Is Nothing Then Exit Sub

        m_WITSML131File.AppendLine("      <logData>")
        ' The bound is raised by a thousandth of an increment so accumulated floating-point error
        ' in depth does not drop the row at EndDepth.
        For depth = StartDepth To EndDepth + FIncrement / 1000 Step FIncrement
            n = 0
            Count += 1
            Dim low, high As Double
            ' Window example: Stepsize 1 and PointsPerLine 2 give NumPointsPerFoot 5, so the row
            ' at 101.0 passes low 100.6 and high 101.0005. The small margin on high keeps the
            ' row's own depth inside the window despite rounding.
            low = depth - (Stepsize * (NumPointsPerFoot - 1) / 10)

            high = depth + 0.0005
            m_WITSML131File.Append("       <" & DataTagBegin & ">" & depth.ToString("####0.00", CultureInfo.InvariantCulture))

            For Each CurrentCurve In Curves
                Dim value As Double
                value = CurrentCurve.ExportNumber(low, high)
                m_WITSML131File.Append(Delimiter & value.ToString("#####0.00", CultureInfo.InvariantCulture))
            Next

            m_WITSML131File.AppendLine("</" & DataTagBegin & ">")

        Next
        m_WITSML131File.AppendLine("      </logData>")
        With m_WITSML131File
            .AppendLine("    </log>")
            .AppendLine("</logs>")
        End With
    End Sub

    ''' <summary>
    ''' Walks the range one header step at a time and writes two geology intervals per step. The
    ''' upper half uses the records' upper fields (UL 0) and the lower half their lower fields (UL
    ''' 1); step 1 at depth 100 gives 100.00–100.50 and 100.50–101.00. The three ID counters live
    ''' here and are passed by reference, so uids keep counting across the whole document. The
    ''' mudLog and mudLogs closing tags follow the loop.
    ''' </summary>
    Private Sub ExportWITSMLLithology(ByVal StartIndent As String, ByVal StartDepth As Double, ByVal EndDepth As Double)
        Dim depth As Double
        Dim Increment As Double
        Dim GeologyID As Integer = 0
        Dim LithologyID As Integer = 0
        Dim QualifierID As Integer = 0

        Increment = m_WITSML131StepSize

        For depth = StartDepth To EndDepth Step Increment
            If Not (m_WITSML131Lithology Is Nothing) Then
                ' The four records are read once per step and shared by both half-intervals.
                Dim Lithology As clsLithoData = CType(m_WITSML131Lithology.Item(depth), clsLithoData)
                Dim GrainSize As clsGrainSizeData = CType(m_WITSML131GrainSize.Item(depth), clsGrainSizeData)
                Dim PercentPor As clsPercentPorosityData = CType(m_WITSML131PercentPor.Item(depth), clsPercentPorosityData)
                Dim SNDR As clsRNDSRTSNDRData = CType(m_WITSML131SNDR.Item(depth), clsRNDSRTSNDRData)
                GetMudLogGeologyInterval(StartIndent, LithologyID, GeologyID, QualifierID, depth, depth + 0.5 * Increment, Lithology, GrainSize, PercentPor, SNDR, 0)
                GetMudLogGeologyInterval(StartIndent, LithologyID, GeologyID, QualifierID, depth + 0.5 * Increment, depth + Increment, Lithology, GrainSize, PercentPor, SNDR, 1)
            End If
        Next
        With m_WITSML131MudFile
            .AppendLine(StartIndent & "</mudLog>")
            .AppendLine("</mudLogs>")
        End With
    End Sub

    ''' <summary>
    ''' Writes one geologyInterval whose uid is MLGI- plus a five-digit zero-padded count
    ''' (MLGI-00001 first), typed as cuttings, with the given top and bottom, and nests the
    ''' lithology chosen by UL. The interval is written even when the lithology step writes nothing,
    ''' so it may hold only its depths.
    ''' </summary>
    Private Sub GetMudLogGeologyInterval(ByVal StartIndent As String, ByRef LithID As Integer, ByRef GeoID As Integer, ByRef QID As Integer, ByVal mdTop As Double, ByVal mdBottom As Double, ByVal LithoRecord As clsLithoData, ByVal GrainSizeRecord As clsGrainSizeData, ByVal PercentPorRecord As clsPercentPorosityData, ByVal SNDRREcord As clsRNDSRTSNDRData, ByVal UL As Integer)
        Dim quote As String = Chr(34)
        Dim Indent As String = StartIndent & "  "
        Dim WellUnit As String = m_WITSML131WellUnits

        If WellUnit = "meter" Then WellUnit = "m"
        GeoID += 1
        With m_WITSML131MudFile
            .AppendLine(StartIndent & "<geologyInterval uid=" & quote & "MLGI-" & Format(GeoID, "00000") & quote & ">")
            .AppendLine(Indent & "<typeLithology>cuttings</typeLithology>")
            .AppendLine(Indent & "<mdTop uom=" & quote & WellUnit & quote & ">" & Format(mdTop, "####0.00") & "</mdTop>")
            .AppendLine(Indent & "<mdBottom uom=" & quote & WellUnit & quote & ">" & Format(mdBottom, "####0.00") & "</mdBottom>")
            GetMudLogLithologyInterval(Indent, mdTop, UL, LithoRecord, GrainSizeRecord, PercentPorRecord, SNDRREcord, LithID, QID)
            .AppendLine(StartIndent & "</geologyInterval>")
        End With

    End Sub

    ''' <summary>
    ''' Picks the upper (UL 0) or lower (UL 1) lithology, grain size and accessory fields; any other
    ''' UL writes nothing. Overall show, porosity type, roundness and sorting come from single
    ''' fields shared by both halves. A blank or missing lithology code skips the lithology element
    ''' and its show.
    ''' </summary>
    Private Sub GetMudLogLithologyInterval(ByVal StartIndent As String, ByVal mdTop As Double, ByVal UL As Integer, ByVal LithoRecord As clsLithoData, ByVal GrainSizeRecord As clsGrainSizeData, ByVal PercentPorRecord As clsPercentPorosityData, ByVal SNDRRecord As clsRNDSRTSNDRData, ByRef LithID As Integer, ByRef QID As Integer)
        Dim lith1 As String = LithoRecord.Item("ULitho")
        Dim lith2 As String = LithoRecord.Item("LLitho")
        ' CByte converts both halves before the UL choice, so an out-of-range or non-numeric value
        ' in either half throws even when writing the other.
        Dim por1 As Byte = CByte(PercentPorRecord.Item("UPerPor"))
        Dim por2 As Byte = CByte(PercentPorRecord.Item("LPerPor"))
        Dim grnsz1 As Byte = CByte(GrainSizeRecord.Item("Ugrnsz"))
        Dim grnsz2 As Byte = CByte(GrainSizeRecord.Item("Lgrnsz"))
        Dim overallshowstr As String = LithoRecord.Item("OS")
        Dim porosity As String = LithoRecord.Item("POR")
        Dim rnd As String = SNDRRecord.Item("Round")
        Dim srt As String = SNDRRecord.Item("Sort")
        Dim snd As String = SNDRRecord.Item("Sneider")
        Dim ac1a As String = LithoRecord.Item("Uac1")
        Dim ac2a As String = LithoRecord.Item("Uac2")
        Dim ac3a As String = LithoRecord.Item("Uac3")
        Dim ac1b As String = LithoRecord.Item("Lac1")
        Dim ac2b As String = LithoRecord.Item("Lac2")
        Dim ac3b As String = LithoRecord.Item("Lac3")
        Dim Indent As String = StartIndent & "  "
        Dim quote As String = Chr(34)
        Dim Litho As String
        Dim ac1 As String
        Dim ac2 As String
        Dim ac3 As String
        Dim por As Byte
        Dim grnsz As Byte

        If UL = 0 Then
            Litho = lith1
            por = por1
            grnsz = grnsz1
            ac1 = ac1a
            ac2 = ac2a
            ac3 = ac3a
        ElseIf UL = 1 Then
            Litho = lith2
            por = por2
            grnsz = grnsz2
            ac1 = ac1b
            ac2 = ac2b
            ac3 = ac3b
        Else
            Exit Sub
        End If
        If Litho Is Nothing Then Exit Sub
        If Litho.Trim = "" Then Exit Sub        ' no lithotype to write out.

        ' LithID counts only lithology elements actually written; uids look like Lith00001.
        LithID += 1
        With m_WITSML131MudFile
            .AppendLine(StartIndent & "<lithology uid=" & quote & "Lith" & Format(LithID, "00000") & quote & ">")
            ' Child elements follow a fixed order, and any field whose lookup yields nothing is
            ' left out by AddField.
            AddField(Indent, "codeLith", FromDB(m_WITSML131LookupRockType, Litho))
            ' Each lithology is reported as the whole of its interval.
            .AppendLine(Indent & "<lithPc uom=" & quote & "%" & quote & ">100</lithPc>")
            ' The description is the text rendered within 0.25 of the interval top.
            AddField(Indent, "description", GetMudLogLithologyDescription(mdTop))
            AssembleTextures(Indent, ac1, ac2, ac3)                             ' texture
            AddField(Indent, "sizeGrain", GetGrainSize(grnsz))                       ' grainsize
            AddField(Indent, "roundness", FromDB(m_WITSML131LookupRounding, rnd))                    ' roundness
            AddField(Indent, "sorting", FromDB(m_WITSML131LookupSorting, srt))                     ' sorting
            AddField(Indent, "porosityVisible", FromDB(m_WITSML131LookupPorosity, porosity))          ' porosity -> type of porosity
            ' Qualifiers go inside the lithology element and the show after it, still inside the
            ' geology interval.
            AssembleAccessories(Indent, ac1, ac2, ac3, mdTop, QID)
            .AppendLine(StartIndent & "</lithology>")
            GetMudLogGeologyShow(StartIndent, overallshowstr)                'mud log geology show
        End With

    End Sub

    ''' <summary>
    ''' Maps the three accessory codes through the accessory table, blanks any later duplicate of an
    ''' earlier term and writes one qualifier per remaining term. Example: CHERTDK, CHERTLT and PYR
    ''' map to chert, chert and pyrite, so two qualifiers are written, chert then pyrite. Codes
    ''' absent from the table, texture codes included, become empty strings and are skipped.
    ''' </summary>
    Private Sub AssembleAccessories(ByVal StartIndent As String, ByVal ac1 As String, ByVal ac2 As String, ByVal ac3 As String, ByVal mdTop As Double, ByRef QID As Integer)
        Dim acc(3) As String
        Dim secondAccessory As String = ""

        acc(0) = FromDB(m_WITSML131LookupAccessories, ac1)
        acc(1) = FromDB(m_WITSML131LookupAccessories, ac2)
        acc(2) = FromDB(m_WITSML131LookupAccessories, ac3)
        ' Pairwise comparison over indexes 0 to 2 keeps the first occurrence of each term.
        For i As Integer = 0 To 1
            For j As Integer = i + 1 To 2
                If acc(i) = acc(j) Then acc(j) = ""
            Next
        Next
        For i As Integer = 0 To 2
            If Not acc(i).Trim = "" Then
                GetMudLogLithologyQualifier(StartIndent, mdTop, acc(i).Trim, QID)
            End If
        Next i
    End Sub


    ''' <summary>
    ''' Reads the same three accessory codes against the texture table and writes one texture
    ''' element with the distinct terms joined by commas. For example, CHALKY, EARTHY and SDY give
    ''' chalky,earthy because SDY is not a texture code. No element is written when none match.
    ''' </summary>
    Private Sub AssembleTextures(ByVal StartIndent As String, ByVal ac1 As String, ByVal ac2 As String, ByVal ac3 As String)
        Dim acc(3) As String
        Dim Texture As String = ""

        acc(0) = FromDB(m_WITSML131LookupTexture, ac1)
        acc(1) = FromDB(m_WITSML131LookupTexture, ac2)
        acc(2) = FromDB(m_WITSML131LookupTexture, ac3)
        For i As Integer = 0 To 1
            For j As Integer = i + 1 To 2
                If acc(i) = acc(j) Then acc(j) = ""
            Next
        Next
        For i As Integer = 0 To 2
            If Not acc(i).Trim = "" Then
                If Not Texture.Trim = "" Then
                    Texture &= ","
                End If
                Texture &= acc(i).Trim
            End If
        Next i
        If Not Texture.Trim = "" Then
            AddField(StartIndent, "texture", Texture)
        End If
    End Sub

    ''' <summary>
    ''' Maps a grain-size byte to a size class by range: 32–63 very coarse, 16–31 coarse, 8–15
    ''' medium, 4–7 fine, 2–3 very fine and 1 silty, so 20 gives coarse. Zero and 64 or more return
    ''' a single space, which AddField trims to empty, so no sizeGrain is written.
    ''' </summary>
    Private Function GetGrainSize(ByVal arg As Byte) As String
        Select Case arg
            Case 32 To 63
                GetGrainSize = "very coarse"
            Case 16 To 31
                GetGrainSize = "coarse"
            Case 8 To 15
                GetGrainSize = "medium"
            Case 4 To 7
                GetGrainSize = "fine"
            Case 2 To 3
                GetGrainSize = "very fine"
            Case 1
                GetGrainSize = "silty"
            Case Else
                GetGrainSize = " "
        End Select
    End Function

    ''' <summary>
    ''' Takes the description text rendered from 0.25 above to 0.25 below the interval top, keeps
    ''' only the first item and flattens it with TransformText. Returns an empty string when there
    ''' is no text object or RenderToLabel returns Nothing.
    ''' </summary>
    Private Function GetMudLogLithologyDescription(ByVal Start As Double) As String
        If m_WITSML131DescriptionObject Is Nothing Then Return ""
        Dim ds() As clsTextItem = m_WITSML131DescriptionObject.RenderToLabel(Start - 0.25, Start + 0.25)
        If ds Is Nothing Then Return ""
        Dim Description As String = CStr(ds(0).Item("Text"))
        Return TransformText(Description)
    End Function

    ''' <summary>
    ''' Keeps the description on one line and free of double quotes: quotes become apostrophes, tabs
    ''' the two characters \t and CRLF pairs \n; a lone LF is left as it is.
    ''' </summary>
    Private Function TransformText(ByVal tmp As String) As String
        Dim result As String = CStr(tmp.Clone)
        result = result.Replace(Chr(34), "'")
        result = result.Replace(vbTab, "\t")
        result = result.Replace(vbCrLf, "\n")
        Return result
    End Function

    ''' <summary>
    ''' Writes a show element rating the overall show code through the oil-stain table, so SPOT
    ''' gives fair. A blank or missing code writes nothing, but an unknown non-blank code still
    ''' writes the element with an empty showRat.
    ''' </summary>
    Private Sub GetMudLogGeologyShow(ByVal StartIndent As String, ByVal MyShow As String)
        Dim Indent As String = StartIndent & "  "

        If MyShow Is Nothing Then Exit Sub
        If MyShow.Trim = "" Then Exit Sub
        With m_WITSML131MudFile
            .AppendLine(StartIndent & "<show>")
            .AppendLine(Indent & "<showRat>" & FromDB(m_WITSML131LookupOilStain, MyShow) & "</showRat>")
            .AppendLine(StartIndent & "</show>")
        End With
    End Sub

    ''' <summary>
    ''' Writes one qualifier whose uid is MLQ- plus a count padded to at least three digits (7 gives
    ''' MLQ-007, 1234 gives MLQ-1234), with its type term and the interval top. QID is shared by
    ''' reference across all intervals, so numbering runs through the whole document.
    ''' </summary>
    Private Sub GetMudLogLithologyQualifier(ByVal StartIndent As String, ByVal mdTop As Double, ByVal ACC As String, ByRef QID As Integer)
        Dim quote As String = Chr(34)
        Dim Indent As String = StartIndent & "  "
        Dim WellUnit As String = m_WITSML131WellUnits

        If WellUnit = "meter" Then WellUnit = "m"
        If ACC.Trim = "" Then Exit Sub
        QID += 1
        With m_WITSML131MudFile
            .AppendLine(StartIndent & "<qualifier uid=" & quote & "MLQ-" & Format(QID, "000") & quote & ">")
            .AppendLine(Indent & "<type>" & ACC.Trim & "</type>")
            .AppendLine(Indent & "<mdTop uom=" & quote & WellUnit & quote & ">" & Format(mdTop, "####0.00") & "</mdTop>")
            .AppendLine(StartIndent & "</qualifier>")
        End With
    End Sub

    ''' <summary>
    ''' Writes the mudLog prolog and opens the mudLog element with its well identifiers, name,
    ''' timestamp and start and end depths; ExportWITSMLLithology closes the element later. The
    ''' wellbore uid comes from the txtAFE header item.
    ''' </summary>
    Private Sub CreateMudLogDataHeader(ByVal Indent As String, ByVal StartDepth As Double, ByVal EndDepth As Double)
        Dim WellUWI As String = m_WITSML131Header.Item("txtUWI")
        Dim uidWB As String = m_WITSML131Header.Item("txtAFE")
        Dim uidLog As String = m_WITSML131Header.Item("txtLicense")
        Dim WellName As String = m_WITSML131Header.Item("txtWellName")
        Dim WellUnit As String = m_WITSML131WellUnits
        Dim I1 As String = Indent + "  "
        Dim quote As String = Chr(34)

        If WellUnit = "meter" Then WellUnit = "m"
        GetWITSMLMudLogHeader()
        With m_WITSML131MudFile
            .AppendLine(Indent & "<mudLog uidWell=" & quote & WellUWI & quote & " uidWellbore=" & quote & uidWB & quote & ">")
            .AppendLine(I1 & "<nameWell>" & WellName & "</nameWell>")       ' parameter asked

            .AppendLine(I1 & "<nameWellbore>bore1</nameWellbore>")          ' parameter

            .AppendLine(I1 & "<name>L001</name>")                           ' parameter
            .AppendLine(I1 & "<dTim>" & Format(Now(), "yyyy-MM-ddTHH:mm:ss") & "</dTim>")    ' parameter
            .AppendLine(I1 & "<mudLogCompany>Anonymous</mudLogCompany>")
            .AppendLine(I1 & "<startMd uom=" & quote & WellUnit & quote & ">" & Format(StartDepth, "####0.00") & "</startMd>")
            .AppendLine(I1 & "<endMd uom=" & quote & WellUnit & quote & ">" & Format(EndDepth, "####0.00") & "</endMd>")
        End With
    End Sub

    ''' <summary>
    ''' Same structure as the log header, but with the mudLogs root and the mudLog schema.
    ''' </summary>
    Private Sub GetWITSMLMudLogHeader()
        Dim quote As String

        quote = Chr(34)

        With m_WITSML131MudFile
            .AppendLine("<?xml version=" & quote & "1.0" & quote & " encoding=" & quote & "UTF-8" & quote & " ?>")
            .AppendLine("<!--                 Example of MudLog Data")
            .AppendLine("-->")
            .AppendLine("<mudLogs xmlns=" & quote & "http://www.witsml.org/schemas/131" & quote &
                        " xmlns:xsi=" & quote & "http://www.w3.org/2001/XMLSchema-instance" & quote &
                        " xsi:schemaLocation=" & quote & "http://www.witsml.org/schemas/131 WITSML/obj_mudLog.xsd" & quote & " version=" & quote & "1.3.1.1" & quote & ">")

            .AppendLine("<documentInfo>")
            .AppendLine("  <DocumentName>MudLog</DocumentName>")
            .AppendLine("  <FileCreationInformation>")
            .AppendLine("    <FileCreationDate>" & Format(Now(), "yyyy-MM-ddTHH:mm:ss") & "</FileCreationDate>")
            .AppendLine("    <SoftwareName>WELTALIA</SoftwareName>")
            .AppendLine("    <FileCreator>Anonymous</FileCreator>")
            .AppendLine("  </FileCreationInformation>")
            .AppendLine("</documentInfo>")
        End With
    End Sub

    ''' <summary>
    ''' Looks up arg in upper case, so Sandstone matches the SANDSTONE key. Returns an empty string
    ''' rather than Nothing for a Nothing or unknown code, which lets callers trim the result.
    ''' </summary>
    Private Function FromDB(ByVal db As Hashtable, ByVal arg As String) As String
        If arg Is Nothing Then Return ""

        If db.ContainsKey(arg.ToUpper) Then
            Return CStr(db(arg.ToUpper))
        Else
            If Not arg = "" Then
            End If
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Skips blank or whitespace-only values, so optional elements are simply omitted.
    ''' </summary>
    Private Sub AddField(ByVal StartIndent As String, ByVal Field As String, ByVal Value As String)
        If Value.Trim = "" Then Exit Sub
        With m_WITSML131MudFile
            .AppendLine(StartIndent & "<" & Field & ">" & Value & "</" & Field & ">")
        End With
    End Sub

    ''' <summary>
    ''' Several source codes collapse to one term, such as the SHALE variants to shale; keys ending
    ''' in a period match only with the period included.
    ''' </summary>
    Private Sub InitWITSML131LithoCodes()
        m_WITSML131LookupRockType = New Hashtable
        With m_WITSML131LookupRockType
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

    ''' <summary>
    ''' Accessory codes become qualifier types; several codes share a term, and AssembleAccessories
    ''' removes the resulting duplicates.
    ''' </summary>
    Private Sub InitWITSML131AccessoryCodes()
        m_WITSML131LookupAccessories = New Hashtable
        m_WITSML131LookupTexture = New Hashtable
        With m_WITSML131LookupAccessories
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
        ' Texture codes are looked up with the same accessory fields but produce the texture
        ' element instead of qualifiers.
        With m_WITSML131LookupTexture
            .Item("EARTHY") = "earthy"
            .Item("CHALKY") = "chalky"
            .Item("LITHOGRAPH.") = "lithographic"
            .Item("CRYPTO") = "cryptocrystalline"
        End With
    End Sub

    ''' <summary>
    ''' Maps the overall show code to the showRat rating.
    ''' </summary>
    Private Sub InitWITSML131OilStainCodes()
        m_WITSML131LookupOilStain = New Hashtable
        With m_WITSML131LookupOilStain
            .Item("DEAD") = "none"
            .Item("QUES") = "poor"
            .Item("SPOT") = "fair"
            .Item("LIVE") = "good"
        End With
    End Sub

    ''' <summary>
    ''' Keys are whole upper-case words matched against the Round field of the rounding/sorting
    ''' record.
    ''' </summary>
    Private Sub InitWITSML131RoundingCodes()
        m_WITSML131LookupRounding = New Hashtable
        With m_WITSML131LookupRounding
            .Item("SUBROUNDED") = "sub rounded"
            .Item("ROUNDED") = "rounded"
            .Item("SUBANGULAR") = "sub angular"
            .Item("ANGULAR") = "angular"
        End With
    End Sub

    ''' <summary>
    ''' Keys are matched against the Sort field of the rounding/sorting record.
    ''' </summary>
    Private Sub InitWITSML131SortingCodes()
        m_WITSML131LookupSorting = New Hashtable
        With m_WITSML131LookupSorting
            .Item("WELL") = "well"
            .Item("MODERATE") = "moderate"
            .Item("POOR") = "poor"
        End With
    End Sub

    ''' <summary>
    ''' Maps the lithology POR code to porosityVisible; codes are matched whole, so F and FN are
    ''' separate entries.
    ''' </summary>
    Private Sub InitWITSML131PorosityCodes()
        m_WITSML131LookupPorosity = New Hashtable
        With m_WITSML131LookupPorosity
            .Item("X") = "int(x)(g)(f)"          'interporosity is intergranular/intercrystalline/intergrainular= interxgf
            .Item("IO") = "interoolitic"         ' interoolitic is vuggy (w/ part of ptps)
            .Item("V") = "vuggy"
            .Item("P") = "pinpoint"
            .Item("M") = "moldic"
            .Item("O") = "organic"
            .Item("F") = "fracture"
            .Item("E") = "earthy"
            .Item("FN") = "fenestral"
        End With
    End Sub

End Module
