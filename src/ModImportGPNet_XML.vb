' Imports a GPNET XML file into the program's data curves, tracks and header, limited to a depth
' range the user chooses. ReadGPNETXML asks for the range and whether to clear existing text and
' scales, loads the file into a DataSet, then handles each table by name. Header, lithology and
' depth tables are parsed at once. Tables that form a numeric-curve triple, or whose names end in
' _TEXTRECORD, are queued in two module-level lookups. SelectCurvesToImport and
' ImportTextIntoTracks then let the user match the queued tables to curves or tracks in one shared
' form, and copy the rows across. ImportStartDepth, ImportEndDepth and ClearData are set once per
' import and read by the parse routines through GetTableDepthRange and the clear checks.
Imports System.Collections.ObjectModel
Imports System.Xml
Imports WeltaLia.ModImportGP_XML
Imports WeltaLia.Global_constants

Module ModImportGPNet_XML
    ''' <summary>
    ''' Tables queued for the numeric matching dialog. Each entry holds a root name whose _RECORD,
    ''' _ATTR_DATA and _SCALE_DATA tables all exist. Both lookups are emptied at the start of each
    ''' ReadGPNETXML call, so entries from an earlier file do not reappear.
    ''' </summary>
    Private NumericCurvesLookup As New Collection(Of ModImportGP_XML.ClsDataCrossReference)
    ''' <summary>
    ''' Tables whose names end in _TEXTRECORD, queued with the full table name, suffix included, as
    ''' the root name for ImportTextIntoTracks.
    ''' </summary>
    Private TextCurvesLookup As New Collection(Of ModImportGP_XML.ClsDataCrossReference)

    ''' <summary>
    ''' The depth bounds are kept as text and spliced directly into the DataTable.Select filter
    ''' expression built by GetTableDepthRange.
    ''' </summary>
    Private ImportStartDepth As String = ""
    Private ImportEndDepth As String = ""

    ''' <summary>
    ''' Set from the Yes/No/Cancel prompt. When True, ImportText empties a track's existing text and
    ''' ParseNUMBERS empties a curve's scales before adding the imported ones.
    ''' </summary>
    Private ClearData As Boolean = False

    ''' <summary>
    ''' Entry point. It gathers the depth range and the clear choice, parses the file, then runs the
    ''' numeric dialog before the text dialog. DataCurves, Tracks and Header are changed in place.
    ''' Any exception from reading or parsing goes to ErrorEvent instead of being thrown, so changes
    ''' made before the failure stay.
    ''' </summary>
    Public Sub ReadGPNETXML(ByVal Filename As String, ByRef DataCurves() As clsDataCurve, ByRef Tracks() As clsTrackItem, ByRef Header As IControlLookUp)
        Dim ds As New DataSet
        Dim NewCrossRef As ClsDataCrossReference

        Dim DepthCurve As clsDataCurve
        Dim LithoCurve As clsDataCurve
        Dim PercentPor As clsDataCurve
        Dim GrainSize As clsDataCurve
        Dim RNDSRTSNDR As clsDataCurve

        'Clear the subscripted curves that we want to import
        NumericCurvesLookup.Clear()
        TextCurvesLookup.Clear()

        ' The dialog is modal. Cancelling it leaves before anything but the two emptied lookups
        ' has been touched.
        frmEnterDepthRange.ShowDialog()
        If Not frmEnterDepthRange.PressedOK Then Exit Sub

        ImportStartDepth = frmEnterDepthRange.StartDepth.ToString
        ImportEndDepth = frmEnterDepthRange.StopDepth.ToString

        ' An empty range, for example start 1000 and stop 1000, counts as nothing to import. The
        ' comparison is on the formatted strings, so values that format identically are treated as
        ' equal.
        If ImportStartDepth = ImportEndDepth Then Exit Sub

        Dim res As MsgBoxResult = MsgBox("Do you want to clear text and scales?", MsgBoxStyle.YesNoCancel)
        If res = MsgBoxResult.Cancel Then Exit Sub

        ' ClearData is reassigned on every run that gets this far, so the choice from a previous
        ' import does not carry over.
        If res = MsgBoxResult.Yes Then ClearData = True Else ClearData = False

        Try

            ' DTDs are ignored and no resolver is set, so the reader does not fetch referenced
            ' external documents while the DataSet infers its schema.
            Dim Settings As New XmlReaderSettings
            Settings.DtdProcessing = DtdProcessing.Ignore
            Settings.XmlResolver = Nothing
            Using Reader As XmlReader = XmlReader.Create(Filename, Settings)
                ' XmlReadMode.Auto lets ReadXml infer tables from the element names. The table
                ' names tested below come from that inference, so the file's element names decide
                ' which branch each table takes.
                Call ds.ReadXml(Reader, XmlReadMode.Auto)
            End Using
            ' Tables are handled in DataSet order. Header, LITHORECORD and DEPTH_DATA tables are
            ' written into the program's objects as they are met; the other tables are only
            ' recorded for the later matching dialogs.
            For Each dt As DataTable In ds.Tables
                Console.WriteLine("Tablename=" & dt.TableName)

                Select Case dt.TableName
                    Case "GPNET_Header_Data"
                        'if they have data in the header, ask user if they want to import it.
                        'I don't think they really want to do this if they are doing more than one data set 
                        'But this routine will be used if they are just using this as an import header routine.

                        res = MsgBox("Do you want to import the header?", MsgBoxStyle.YesNo)
                        If res = MsgBoxResult.Yes Then
                            Call ParseHeader(Header, dt)
                        End If

                    Case "LITHORECORD"
                        ' Each lookup takes the first curve whose NullData is of the given sample
                        ' class. The three companion curves may be Nothing, which ParseWELL_DATA
                        ' checks for, but without a lithology curve the table is skipped.
                        LithoCurve = FindDataCurve(Of clsLithoData)(DataCurves)
                        PercentPor = FindDataCurve(Of clsPercentPorosityData)(DataCurves)
                        GrainSize = FindDataCurve(Of clsGrainSizeData)(DataCurves)
                        RNDSRTSNDR = FindDataCurve(Of clsRNDSRTSNDRData)(DataCurves)
                        If LithoCurve IsNot Nothing Then
                            Console.WriteLine("Parsing Lithology")
                            ParseWELL_DATA(LithoCurve, PercentPor, GrainSize, RNDSRTSNDR, dt)
                        End If

                    Case "DEPTH_DATA"
                        DepthCurve = FindDataCurve(Of clsDepthData)(DataCurves)
                        If DepthCurve IsNot Nothing Then
                            Console.WriteLine("Parsing depth")
                            ParseDEPTH_DATA(DepthCurve, dt)
                        End If
                    Case Else

                        ' For a table named GR, the numeric triple is GR_ATTR_DATA, GR_SCALE_DATA
                        ' and GR_RECORD. The suffixed tables are tested as well, but they qualify
                        ' only if they in turn have suffixed partners of their own name.
                        Dim RootName As String = dt.TableName

                        If ds.Tables.Contains(RootName & "_ATTR_DATA") And _
                            ds.Tables.Contains(RootName & "_SCALE_DATA") And _
                            ds.Tables.Contains(RootName & "_RECORD") Then
                            NewCrossRef = New ClsDataCrossReference
                            NewCrossRef.m_TableRootName = RootName
                            NumericCurvesLookup.Add(NewCrossRef)
                        ElseIf dt.TableName.EndsWith("_TEXTRECORD") Then
                            Console.WriteLine("text")
                            NewCrossRef = New ClsDataCrossReference
                            NewCrossRef.m_TableRootName = dt.TableName
                            TextCurvesLookup.Add(NewCrossRef)
                        End If
                End Select
            Next

            ' Numeric matching runs first, then text matching. Both reuse frmXMLCrossReferences
            ' and empty its lists before filling them. They run even when nothing was queued, so
            ' the user still sees both dialogs.
            Call SelectCurvesToImport(ds, DataCurves)
            Call ImportTextIntoTracks(ds, Tracks)

        Catch ex As Exception
            ErrorEvent(ex)
        End Try


    End Sub
    ''' <summary>
    ''' Copies each header row's field and value, both trimmed, into Header. Rows with a blank field
    ''' are skipped, but a blank value is still added. If either column is missing, nothing is
    ''' imported.
    ''' </summary>
    Private Sub ParseHeader(ByRef Header As IControlLookUp, ByRef hdrData As DataTable)
        Dim i As Integer
        Dim Field As String
        Dim drSelection As DataRow
        Dim Value As String

        If Not ValidHeader(hdrData) Then Exit Sub

        For i = 0 To hdrData.Rows.Count - 1
            drSelection = hdrData.Rows(i)
            Field = drSelection("GPNET_Header_Field").ToString()
            Value = drSelection("GPNET_Header_Value").ToString()
            If Field.Trim <> "" Then Header.Add(Field.Trim, Value.Trim)
        Next i

    End Sub
    ''' <summary>
    ''' Checks columns only; rows are not inspected, so an empty table passes and simply adds
    ''' nothing.
    ''' </summary>
    Private Function ValidHeader(ByVal Header As DataTable) As Boolean
        With Header.Columns
            If Not .Contains("GPNET_Header_Field") Then Return False
            If Not .Contains("GPNET_Header_Value") Then Return False
        End With

        Return True

    End Function
    ''' <summary>
    ''' Returns the rows of dt whose Field, converted to Single, lies between ImportStartDepth and
    ''' ImportEndDepth; the upper bound is included only when InclusiveTheEnd is True. For example,
    ''' with start 1000, end 1010, Field DEPTH and the end excluded, the filter reads
    ''' Convert(DEPTH,'System.Single')&gt;=1000 AND Convert(DEPTH,'System.Single')&lt;1010.
    ''' DataTable.Select returns an empty array when no row matches.
    ''' </summary>
    Private Function GetTableDepthRange(ByVal dt As DataTable, ByVal Field As String, ByVal InclusiveTheEnd As Boolean) As DataRow()
        Dim Expression As String

        Dim convert As String = "Convert(" + Field + ",'System.Single')"
        If InclusiveTheEnd Then
            Expression = convert & ">=" & ImportStartDepth & " AND " & convert & "<=" & ImportEndDepth
        Else
            Expression = convert & ">=" & ImportStartDepth & " AND " & convert & "<" & ImportEndDepth
        End If

        Return dt.Select(Expression)
    End Function
    ''' <summary>
    ''' Fills the shared cross-reference form with the queued text tables and the names of tracks
    ''' that accept text, then shows it modally. On OK, each table is imported into the first track
    ''' whose Name equals the name chosen for it. Entries that lack either a table name or a chosen
    ''' track name are skipped.
    ''' </summary>
    Private Sub ImportTextIntoTracks(ByRef ds As DataSet, ByRef Tracks() As clsTrackItem)
        Dim ChoiceChart As DialogResult
        Dim DataCrossReference As ClsDataCrossReference

        Dim Curve As clsTrackItem

        ' Show loads the default form instance before its lists are filled. Visible is then set
        ' back to False because ShowDialog cannot be called on a form that is already showing.
        frmXMLCrossReferences.Show()
        frmXMLCrossReferences.Visible = False
        frmXMLCrossReferences.lstDataMatch.Items.Clear()
        frmXMLCrossReferences.cmbMatchWith.Items.Clear()

        'load the cross-reference list
        frmXMLCrossReferences.lstDataMatch.DisplayMember = "ToString"
        For Each XREF As ClsDataCrossReference In TextCurvesLookup
            frmXMLCrossReferences.lstDataMatch.Items.Add(XREF)
        Next

        'try to display controls that can match...Numeric curves can match text of type text of course.
        For Each Curve In Tracks
            If Curve IsNot Nothing Then
                ' Only tracks that report CanAcceptText are offered, and they are offered by name.
                If Curve.CanAcceptText Then
                    frmXMLCrossReferences.cmbMatchWith.Items.Add(Curve.Name)
                End If
            End If
        Next

        'ask user to match info together in form.
        ChoiceChart = frmXMLCrossReferences.ShowDialog()

        If ChoiceChart = Windows.Forms.DialogResult.OK Then
            Dim TempObj As Object
            Dim LithoTextData As DataTable

            'Go though list and import (note: fun part is cross references should have table name of _TEXTRECORD) :-)
            For Each TempObj In frmXMLCrossReferences.lstDataMatch.Items
                DataCrossReference = TempObj
                ' An entry is imported only when it has a table name and the form has given it a
                ' track name.
                If DataCrossReference.m_DataCurveName <> "" And DataCrossReference.m_TableRootName <> "" Then
                    For Each Curve In Tracks
                        If Curve IsNot Nothing Then
                            If Curve.Name = DataCrossReference.m_DataCurveName Then
                                ' Text tables were queued under their full names, so this check
                                ' passes for them, and the table is fetched by that same name.
                                If DataCrossReference.m_TableRootName.EndsWith("_TEXTRECORD") Then
                                    Console.WriteLine("Track=" & Curve.Name & " From Table=" & DataCrossReference.m_TableRootName)
                                    LithoTextData = ds.Tables(DataCrossReference.m_TableRootName)
                                    Call ImportText(Curve, LithoTextData)

                                End If
                                ' Stops at the first track with a matching name, so when track
                                ' names are duplicated only one track gets the text.
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
        End If


    End Sub
    ''' <summary>
    ''' Builds clsTextItem entries on the track's text object from the rows of a text table that
    ''' fall in the depth range. Each entry is measured with an off-screen Label to set its width
    ''' and height. Optional columns are probed once per table. Absent ones fall back to a 10 point
    ''' size, left justification, black colour, regular style and no interval. A row is used only
    ''' when its Depth parses above zero and its text is not blank.
    ''' </summary>
    Private Sub ImportText(ByRef LithoTrack As clsTrackItem, ByRef LithoTextData As DataTable)
        Dim bBold As Boolean
        Dim bItalics As Boolean
        Dim bUnderline As Boolean
        Dim i As Integer
        Dim BOOLbBold, BOOLbItalics, BOOLbUnderline, _
            BoolInterval, BoolDepth, BoolFontSize, BoolJustify, BoolText, BoolColor As Boolean
        Dim sInterval As String
        Dim sJustify As String
        Dim Result As DataRow()
        Dim FontStyle As FontStyle
        Dim Text As String
        Dim TextRecord As DataRow
        Dim DataIndex As Double
        Dim dFontSize As Double
        Dim TextItem As clsTextItem
        Dim objText As clsTextObject
        Dim iUboundRec As Integer

        'TrackSection 2005-03
        Dim TrackWidth As Double = CDbl(LithoTrack.Item("Width"))
        Dim TrackLeft As Double = CDbl(LithoTrack.Item("Left"))

        '// - Set Intial position and size for Text Item
        i = 0

        Dim objLabelSizeTester As New Label
        Dim MeasureFont As Drawing.Font = Nothing
        Dim OldMeasureFont As Drawing.Font
        FontStyle = 0

        '// - Get Relevant Text Array
        Result = Nothing
        ' An existing text object is reused and is emptied only when the user chose to clear, so
        ' otherwise new items are added to what is already there. A track without one gets a new
        ' object, stored back under objText.
        If Not LithoTrack.Item("objText") Is Nothing Then
            objText = LithoTrack.Item("objText")
            If ClearData Then objText.ClearText()
        Else
            objText = New clsTextObject
            LithoTrack.Item("objText") = objText
        End If


        Dim SizeCalc As Integer
        Dim SizeLimit As Integer
        Dim MinSizeCalc As Integer
        Dim MinSizeLimit As Integer
        ' A fixed-width track gets a box exactly the track's width: TrackWidth 2.5 gives 240 for
        ' both the maximum and the minimum width. Other tracks allow 25% to 80% of that, here 60
        ' to 192. Height is limited to 24 to 240 in both cases. Assigning the Double products to
        ' Integers rounds them.
        If LithoTrack.FixedTextBoxWidth Then
            ' - try to give the width of the track as the preferred size of the textbox.
            SizeCalc = TrackWidth * 96.0
            SizeLimit = 10.0 * 24
            MinSizeCalc = TrackWidth * 96.0
            MinSizeLimit = 24
        Else
            SizeCalc = TrackWidth * 96.0 * 0.8
            SizeLimit = 10.0 * 24
            MinSizeCalc = TrackWidth * 96.0 * 0.25
            MinSizeLimit = 24
        End If
        'set the maximum size and the minimum size the size of the text object.
        'The font size before putting in the text.
        objLabelSizeTester.BorderStyle = BorderStyle.FixedSingle
        objLabelSizeTester.AutoSize = True
        ' Measured as GDI+ draws: only then does mono count the border in the preferred size.
        objLabelSizeTester.UseCompatibleTextRendering = True
        ' With AutoSize on, these limits bound the label's size while each text is measured.
        objLabelSizeTester.MaximumSize = New System.Drawing.Size(SizeCalc, SizeLimit)
        objLabelSizeTester.MinimumSize = New System.Drawing.Size(MinSizeCalc, MinSizeLimit)

        '- Retrieve Text Data
        If LithoTextData.Columns.Contains("Depth") Then Result = GetTableDepthRange(LithoTextData, "Depth", False)

        If Result Is Nothing Then
            objLabelSizeTester.Dispose()
            Exit Sub
        End If '//- If Nothing, Abort

        'Once Per Well...(get her done :-)
        iUboundRec = UBound(Result)
        i = 0

        'Retrieve Field Indexes at this stage and set indexed
        'colum header booleans
        BOOLbBold = LithoTextData.Columns.Contains("Bold")
        BOOLbItalics = LithoTextData.Columns.Contains("Italic")
        BOOLbUnderline = LithoTextData.Columns.Contains("Underline")
        BoolInterval = LithoTextData.Columns.Contains("Interval")
        BoolDepth = LithoTextData.Columns.Contains("Depth")
        BoolFontSize = LithoTextData.Columns.Contains("FONTSIZE")
        BoolJustify = LithoTextData.Columns.Contains("Justify")
        BoolText = LithoTextData.Columns.Contains("Text")
        BoolColor = LithoTextData.Columns.Contains("Color")

        '// - Loop Through all Text Items
        While i <= iUboundRec

            TextRecord = Result(i)
            i = i + 1
            ' A missing Depth column gives -9999, and an unparsable depth gives -999.25 from
            ' ParseDepth. Both fail the greater-than-zero test below, so the row is skipped.
            If BoolDepth Then DataIndex = ParseDepth(TextRecord("Depth").ToString()) Else DataIndex = -9999
            '//- Continue if this there is a depth and also there is text to put in..
            If DataIndex > 0 And BoolText Then

                'Continue if We have FONTSIZE and ScaleY function is OK
                'and Text is not all "spaces"
                If BoolFontSize Then
                    dFontSize = ParseValue(TextRecord("FONTSIZE").ToString())
                Else
                    dFontSize = 10.0
                End If

                ' Fixed-width tracks put the Interval text before the text and always justify
                ' left. Other tracks use the Justify column and have no interval.
                If LithoTrack.FixedTextBoxWidth Then
                    If BoolInterval Then
                        sInterval = TextRecord("Interval").ToString()
                    Else
                        sInterval = ""
                    End If
                    sJustify = "LEFT"
                Else
                    If BoolJustify Then
                        sJustify = TextRecord("Justify").ToString()
                    Else
                        sJustify = "LEFT"
                    End If

                    sInterval = ""
                End If

                FontStyle = Drawing.FontStyle.Regular
                bBold = False
                bItalics = False
                bUnderline = False

                ' SetFontStyle ORs each flag that is set into FontStyle and sets the matching
                ' Boolean for the text item. For example, Bold TRUE and Underline TRUE give Bold
                ' Or Underline.
                If BOOLbBold Then SetFontStyle(TextRecord("Bold"), Drawing.FontStyle.Bold, bBold, FontStyle)
                If BOOLbItalics Then SetFontStyle(TextRecord("Italic"), Drawing.FontStyle.Italic, bItalics, FontStyle)
                If BOOLbUnderline Then SetFontStyle(TextRecord("Underline"), Drawing.FontStyle.Underline, bUnderline, FontStyle)

                If BoolText Then
                    ' The two-character sequences backslash-n and backslash-t in the stored text
                    ' become a real line break and a real tab.
                    Text = TextRecord("Text").ToString().Replace("\n", vbCrLf)
                    Text = Text.Replace("\t", vbTab)
                Else
                    Text = ""
                End If

                ' The previous measuring font is disposed only after the label holds the new one,
                ' so the label never refers to a disposed font.
                OldMeasureFont = MeasureFont
                If (FontStyle = Drawing.FontStyle.Regular) Then
                    MeasureFont = New Drawing.Font("Arial", CSng(dFontSize), System.Drawing.FontStyle.Regular)
                Else
                    MeasureFont = New Drawing.Font("Arial", CSng(dFontSize), FontStyle)
                End If
                objLabelSizeTester.Font = MeasureFont
                If OldMeasureFont IsNot Nothing Then OldMeasureFont.Dispose()

                ' The interval and a space are measured as a prefix even when the interval is
                ' empty, so the measured size always includes one leading space.
                objLabelSizeTester.Text = sInterval & " " & Text
                objLabelSizeTester.Update()
                objLabelSizeTester.Refresh()


                ' Fixed-width tracks take the full SizeCalc width and the others take the label's
                ' preferred width. Height always comes from the preferred height.
                If LithoTrack.FixedTextBoxWidth Then
                    objLabelSizeTester.Width = SizeCalc
                Else
                    objLabelSizeTester.Width = objLabelSizeTester.PreferredWidth
                End If
                objLabelSizeTester.Height = objLabelSizeTester.PreferredHeight

                '//  - Set up the Text Item
                TextItem = New clsTextItem
                TextItem.Item("Bold") = bBold
                TextItem.Item("Italic") = bItalics
                TextItem.Item("Underline") = bUnderline
                ' Colour defaults to black. It is replaced by the Color column read as a signed
                ' ARGB integer; for example, -16777216 is opaque black.
                TextItem.Item("Color") = Color.Black
                If BoolColor Then TextItem.Item("Color") = Color.FromArgb(CInt(TextRecord("Color")))
                TextItem.Item("Depth") = DataIndex

                ' The text item gets its own Font instance, separate from the measuring font,
                ' which is disposed later.
                If (FontStyle <> Drawing.FontStyle.Regular) Then TextItem.Item("Font") = New Drawing.Font("Arial", CSng(dFontSize), FontStyle) _
                Else TextItem.Item("Font") = New Drawing.Font("Arial", CSng(dFontSize), System.Drawing.FontStyle.Regular)
                TextItem.Item("Height") = objLabelSizeTester.Height
                TextItem.Item("Width") = objLabelSizeTester.Width
                TextItem.Item("Interval") = sInterval
                ' Only LEFT and RIGHT are recognised; any other value falls back to left.
                Select Case sJustify
                    Case "LEFT"
                        TextItem.Item("Justify") = HorizontalAlignment.Left

                    Case "RIGHT"
                        TextItem.Item("Justify") = HorizontalAlignment.Right

                    Case Else
                        TextItem.Item("Justify") = HorizontalAlignment.Left

                End Select
                ' For other tracks, Top takes the text of the Left column, so their text tables
                ' need a Left column. Fixed-width items start at 0.
                If LithoTrack.FixedTextBoxWidth Then
                    TextItem.Item("Top") = 0

                Else
                    TextItem.Item("Top") = TextRecord("Left").ToString()
                End If
                TextItem.Item("Text") = Text

                ' Text that is blank or only whitespace is measured but not added.
                If Not Text.Trim = "" Then objText.Add(TextItem)
            End If 'If DataIndex > 0 Then
        End While 'While i <= iUboundRec

        ' The label and the last measuring font are disposed; the fonts stored on text items are
        ' kept.
        objLabelSizeTester.Dispose()
        If MeasureFont IsNot Nothing Then MeasureFont.Dispose()

    End Sub

    ''' <summary>
    ''' Sets Value to whether Field's text is TRUE, in any case and ignoring surrounding spaces, and
    ''' ORs SetStyle into TotalStyle when it is. A Nothing field gives False. A DBNull field's text
    ''' is empty, so it gives False too.
    ''' </summary>
    Private Sub SetFontStyle(ByVal Field As Object, ByVal SetStyle As FontStyle, ByRef Value As Boolean, ByRef TotalStyle As FontStyle)
        '--- If Null skip this
        If Field Is Nothing Then
            Value = False
            Exit Sub
        End If

        Value = Field.ToString().ToUpper().Trim() = "TRUE"

        ' If Not Value, Skip This and don't change totalstyle
        'exit now.
        If Not Value Then Exit Sub

        '--- Get new total font style
        If (TotalStyle = FontStyle.Regular) Then 'Initialise if needed
            TotalStyle = SetStyle

        Else
            TotalStyle = TotalStyle Or SetStyle

        End If

    End Sub
    'Cross-reference from the arrays to the sub-scripted xml curve names
    Private Sub SelectCurvesToImport(ByRef ds As DataSet, ByRef DataCurves() As clsDataCurve)
        Dim ChoiceChart As DialogResult
        Dim DataCrossReference As ClsDataCrossReference
        Dim Curve As clsDataCurve

        ' Visible is set back to False because ShowDialog cannot be called on a form that is
        ' already showing.
        frmXMLCrossReferences.Show()
        frmXMLCrossReferences.Visible = False
        frmXMLCrossReferences.lstDataMatch.Items.Clear()
        frmXMLCrossReferences.cmbMatchWith.Items.Clear()

        'load the cross-reference list
        frmXMLCrossReferences.lstDataMatch.DisplayMember = "ToString"
        For Each XREF As ClsDataCrossReference In NumericCurvesLookup
            frmXMLCrossReferences.lstDataMatch.Items.Add(XREF)
        Next

        'load the lookup list with all possible data curves including hidden ones
        'so it will CRASH if we forget hidden which we did
        For Each Curve In DataCurves
            If Curve IsNot Nothing Then
                'Import into numeric curves only
                If Curve.IsDataNumeric Then frmXMLCrossReferences.cmbMatchWith.Items.Add(Curve.DataName)
            End If
        Next

        'ask user to match info together in form.
        ChoiceChart = frmXMLCrossReferences.ShowDialog()

        If ChoiceChart = Windows.Forms.DialogResult.OK Then
            Dim TempObj As Object

            'Go though list and import
            For Each TempObj In frmXMLCrossReferences.lstDataMatch.Items
                DataCrossReference = TempObj
                If DataCrossReference.m_DataCurveName <> "" And DataCrossReference.m_TableRootName <> "" Then
                    For Each Curve In DataCurves
                        If Curve IsNot Nothing Then
                            If Curve.DataName = DataCrossReference.m_DataCurveName Then
                                Console.WriteLine("Data=" & Curve.DataName & " From Table=" & DataCrossReference.m_TableRootName)

                                'Table will always have the cross reference name in the same name for the root name.
                                Dim RootName$ = DataCrossReference.m_TableRootName
                                Dim m_RecordTable As DataTable
                                Dim m_AttributeTable As DataTable
                                Dim m_ScaleTable As DataTable

                                ' A table missing from the DataSet comes back as Nothing, and
                                ' ParseNUMBERS checks each table for Nothing before using it.
                                m_RecordTable = ds.Tables(DataCrossReference.m_TableRootName & "_RECORD")
                                m_AttributeTable = ds.Tables(DataCrossReference.m_TableRootName & "_ATTR_DATA")
                                m_ScaleTable = ds.Tables(DataCrossReference.m_TableRootName & "_SCALE_DATA")

                                Call ModImportGPNet_XML.ParseNUMBERS(RootName, Curve, m_RecordTable, m_AttributeTable, m_ScaleTable)


                                ' Stops at the first curve whose DataName matches.
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
        End If


    End Sub
    ''' <summary>
    ''' Writes one numeric curve from three tables. Record rows in the depth range, end included,
    ''' set the value at each depth the curve already contains; depths the curve lacks are ignored.
    ''' Every scale row is appended as a clsScaleItem whatever its depth. Attribute rows set the
    ''' recognised CurveAttributes by name. When Data is Nothing, nothing at all is done, even if
    ''' the other two tables exist.
    ''' </summary>
    Private Sub ParseNUMBERS(ByVal RootName$, ByRef NumberedCurve As clsDataCurve, ByRef Data As DataTable, _
                             ByRef AttributeTable As DataTable, ByRef ScaleTable As DataTable)

        Dim Field As String, Value As String, TotalSamples As Integer, Index As Integer
        Dim ScaleIndex As Double
        Dim TopDepth, BottomDepth, ScaleLow, ScaleHigh, Result As Double
        Dim CurrentRow As DataRow
        Dim CurrentScale As clsScaleItem
        Dim i As Integer
        Dim m_Selection As DataRow()

        Dim Text$

        Index = 0
        TotalSamples = 0
        i = 0
        m_Selection = Nothing

        If Not Data Is Nothing Then

            '- Retrieve Contact Depth Data
            Index = 0

            'Once Per Well...(get her done :-)
            TotalSamples = Data.Rows.Count - 1

            'If no curve exists skip this bit and try the next bit.
            If ValidNumbers(Data, RootName) Then
                ' The end depth is included here, unlike for the text, lithology and depth tables.
                m_Selection = GetTableDepthRange(Data, RootName & "_DEPTH", True)

                If m_Selection Is Nothing Then
                Else
                    TotalSamples = UBound(m_Selection)
                    Index = 0
                    While Index <= TotalSamples
                        CurrentRow = m_Selection(Index)
                        Index = Index + 1
                        '// - Set TOP and BASE
                        ScaleIndex = ParseDepth(CurrentRow(RootName & "_DEPTH").ToString())
                        ' A non-numeric value becomes -999.25 and is stored as such.
                        Result = ParseValue(CurrentRow(RootName & "_VALUE").ToString())
                        If NumberedCurve.ContainsDepth(ScaleIndex) Then
                            NumberedCurve.Item(ScaleIndex) = Result
                        End If
                    End While
                End If
            End If

            'OK so try the scale data now.
            If Not ScaleTable Is Nothing Then
                TotalSamples = ScaleTable.Rows.Count - 1
                Index = 0

                'if the number of rows is greater than 0
                'assume that we should clear the curve scales of the data...
                If ScaleTable.Rows.Count > 0 Then
                    If ClearData Then NumberedCurve.Scales.Clear()
                End If

                If ValidScales(ScaleTable, RootName) Then
                    While Index <= TotalSamples
                        '// - Set TOP and BASE
                        CurrentRow = ScaleTable.Rows(Index)
                        Index = Index + 1
                        TopDepth = ParseDepth(CurrentRow(RootName & "_STARTDEPTH").ToString())
                        BottomDepth = ParseDepth(CurrentRow(RootName & "_ENDDEPTH").ToString())
                        ScaleLow = ParseValue(CurrentRow(RootName & "_SCALELOW").ToString())
                        ScaleHigh = ParseValue(CurrentRow(RootName & "_SCALEHIGH").ToString())

                        CurrentScale = New clsScaleItem
                        CurrentScale.FromDepth = TopDepth
                        CurrentScale.ToDepth = BottomDepth
                        CurrentScale.ScaleLow = ScaleLow
                        CurrentScale.ScaleHigh = ScaleHigh
                        NumberedCurve.Scales.Add("1", CurrentScale)
                    End While
                End If
            End If

            If Not AttributeTable Is Nothing Then
                Index = 0
                TotalSamples = AttributeTable.Rows.Count - 1

                If ValidAttributes(AttributeTable, RootName) Then

                    While Index <= TotalSamples
                        '// - Set TOP and BASE
                        CurrentRow = AttributeTable.Rows(Index)
                        Index = Index + 1

                        'Each attribute
                        Field = CurrentRow(RootName & "_ATTR_FIELD").ToString().Trim()
                        Value = CurrentRow(RootName & "_ATTR_VALUE").ToString().Trim()

                        Select Case Field
                            Case "Color"
                                ' The colour is read as a signed ARGB integer. CInt throws on
                                ' non-numeric text, which ends the whole import in ReadGPNETXML's
                                ' handler.
                                NumberedCurve.CurveAttributes(Field) = Color.FromArgb(CInt(Value))

                            Case "Label", "Unit"
                                NumberedCurve.CurveAttributes(Field) = Value

                            Case "PlotFreq"
                                ' The values 1, 2, 5 and 10 map to the four PlotFrequency members.
                                ' Any other text, including empty, gives All.
                                Select Case Value
                                    Case "1"
                                        NumberedCurve.CurveAttributes(Field) = PlotFrequency.All
                                    Case "2"
                                        NumberedCurve.CurveAttributes(Field) = PlotFrequency.midcm
                                    Case "5"
                                        NumberedCurve.CurveAttributes(Field) = PlotFrequency.fivecm
                                    Case "10"
                                        NumberedCurve.CurveAttributes(Field) = PlotFrequency.tencm
                                    Case Else
                                        NumberedCurve.CurveAttributes(Field) = PlotFrequency.All
                                End Select

                            Case "HatchStyle", "LineStyle"
                                ' Don't know what this is supposed to do?

                            Case "LineWidth", "PlotWhich"
                                ' Val reads a leading number and ignores the rest, so "2.5pt"
                                ' gives 2.5 and non-numeric text gives 0.
                                NumberedCurve.CurveAttributes(Field) = Val(Value.Trim)

                            Case "PlotType"
                                Text = UCase$(Value)

                                ' "FALSE", or the code 2 that the GPNETXML export writes, reserves a
                                ' blank. Any other text, including empty, selects WiggleOrFill.
                                Select Case Text
                                    Case "TRUE"
                                        NumberedCurve.CurveAttributes(Field) = PlotType.WiggleOrFill
                                    Case "FALSE", "2"
                                        NumberedCurve.CurveAttributes(Field) = PlotType.ReserveBlank
                                    Case Else
                                        NumberedCurve.CurveAttributes(Field) = PlotType.WiggleOrFill
                                End Select

                            Case "PlotAnnotation", "PlotThisCurve", "Scaling", "Wrap"
                                Text = UCase$(Value)
                                ' TRUE, 1 and -1 give True. Every other value, including empty,
                                ' gives False, so the FALSE and 0 case has the same result as the
                                ' Else branch.
                                Select Case Text
                                    Case "TRUE", "1", "-1"
                                        NumberedCurve.CurveAttributes(Field) = True
                                    Case "FALSE", "0"
                                        NumberedCurve.CurveAttributes(Field) = False
                                    Case Else
                                        NumberedCurve.CurveAttributes(Field) = False
                                End Select
                        End Select
                    End While
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies depth annotations onto depth samples. Each row in the range, end excluded, names one
    ''' field for one depth, so several rows can address the same depth. Only Depth_RS, Depth_LS and
    ''' Depth_Bit are stored. Rows at depths the curve lacks, and FRM or unknown fields, are
    ''' skipped.
    ''' </summary>
    Private Sub ParseDEPTH_DATA(ByRef DepthCurve As clsDataCurve, ByRef DepthTable As DataTable)
        'Open GP.DEPTH_DATA     : Pointer at Base of File
        Dim ScaleIndex As Integer
        Dim TotalSamples As Integer

        Dim CurrentRow As DataRow
        Dim Field As String
        Dim Value As String
        Dim Depth As Double
        Dim sample As clsDepthData

        TotalSamples = DepthTable.Rows.Count - 1
        ScaleIndex = 0

        '// Retrieve Depth Scale
        If Not ValidDepthData(DepthTable) Then Exit Sub

        Dim m_Selection() As DataRow
        m_Selection = GetTableDepthRange(DepthTable, "DEPTH_DEPTH", False)

        If m_Selection Is Nothing Then
            Exit Sub
        End If

        TotalSamples = UBound(m_Selection)

        While ScaleIndex <= TotalSamples

            CurrentRow = m_Selection(ScaleIndex)
            ScaleIndex = ScaleIndex + 1

            'Need to find the depths (probably we could use a key)...
            Depth = ParseDepth(CurrentRow("DEPTH_DEPTH").ToString())

            If DepthCurve.ContainsDepth(Depth) Then
                sample = DepthCurve.Item(Depth)
                'Each attribute
                Field = CurrentRow("DEPTH_FIELD").ToString().Trim()
                Value = CurrentRow("DEPTH_VALUE").ToString().Trim()

                Select Case Field
                    Case "Depth_RS"
                        ' A Depth_RS value that starts with S is written to Depth_LS instead. Its
                        ' first character is replaced by SL and at most eleven following
                        ' characters are kept, so S12 becomes SL12.
                        If Not Left(Value, 1) = "S" Then sample.Item("Depth_RS") = Value _
                        Else sample.Item("Depth_LS") = "SL" & Mid(Value, 2, 11)

                    Case "Depth_LS"
                        sample.Item("Depth_LS") = Value

                    Case "Depth_Bit"
                        sample.Item("Depth_Bit") = Value

                    Case "FRM"
                        ' Don't Immediately know what FRM is as yet.
                End Select
            End If
        End While
    End Sub

    ''' <summary>
    ''' Fills the lithology, porosity percentage, grain size and round/sort/Sneider samples from one
    ''' LITHORECORD table. All of them are keyed by the DEPTH column within the range, end excluded.
    ''' The table must carry every column ValidWellData checks, even for companion curves that are
    ''' Nothing. Each curve is written only at depths it already contains.
    ''' </summary>
    Private Sub ParseWELL_DATA(ByRef WellCurve As clsDataCurve, ByRef PercentPor As clsDataCurve, ByRef GrainSize As clsDataCurve, _
                               ByVal RNDSRTSNDR As clsDataCurve, ByRef WellTable As DataTable)
        Dim SampleIndex As Integer = 0
        Dim Depth As Double
        Dim LithoA As clsLithoData
        Dim PercentPorA As clsPercentPorosityData
        Dim GrainSizeA As clsGrainSizeData
        Dim RNDSRTSNDRA  As clsRNDSRTSNDRData

        Dim WellRecord As DataRow
        Dim TotalSamples As Integer = WellTable.Rows.Count - 1
        Dim GrainSizeFound As Boolean = False
        Dim LithoFound As Boolean = False
        Dim PercentPorFound As Boolean = False
        Dim RNDSRTSNDRFound As Boolean = False

        Dim Selection() As DataRow = Nothing

        If Not ValidWellData(WellTable) Then Exit Sub

        Selection = GetTableDepthRange(WellTable, "DEPTH", False)

        If Selection Is Nothing Then
            Exit Sub
        End If

        SampleIndex = 0
        TotalSamples = UBound(Selection)

        '// Retrieve Well Data
        While SampleIndex <= TotalSamples

            WellRecord = Selection(SampleIndex)
            SampleIndex = SampleIndex + 1

            'Need to find the depths (probably we could use a key)...
            Depth = ParseDepth(WellRecord("DEPTH").ToString())

            If Not PercentPor Is Nothing Then
                If PercentPor.ContainsDepth(Depth) Then
                    PercentPorA = PercentPor.Item(Depth)

                    ' ParseField rounds, so "12.6" gives 13. CByte then throws for results outside
                    ' 0 to 255, which ends the import in the caller's handler.
                    PercentPorA.Item("UPerPor") = CByte(ParseField(WellRecord("UPerPor").ToString()))
                    PercentPorA.Item("LPerPor") = CByte(ParseField(WellRecord("LPerPor").ToString()))
                End If
            End If

            If Not GrainSize Is Nothing Then
                If GrainSize.ContainsDepth(Depth) Then
                    GrainSizeA = GrainSize.Item(Depth)

                    GrainSizeA.Item("Ugrnsz") = CByte(ParseField(WellRecord("Ugrnsz").ToString()))
                    GrainSizeA.Item("Lgrnsz") = CByte(ParseField(WellRecord("Lgrnsz").ToString()))

                End If
            End If

            If Not RNDSRTSNDR Is Nothing Then
                If RNDSRTSNDR.ContainsDepth(Depth) Then
                    RNDSRTSNDRA = RNDSRTSNDR.Item(Depth)

                    ' Only Sneider is trimmed; Round and Sort are stored as read.
                    RNDSRTSNDRA.Item("Sneider") = WellRecord("Sneider").ToString().Trim()
                    RNDSRTSNDRA.Item("Round") = WellRecord("Round").ToString()
                    RNDSRTSNDRA.Item("Sort") = WellRecord("Sort").ToString()

                End If
            End If

            If WellCurve.ContainsDepth(Depth) Then

                LithoA = WellCurve.Item(Depth)

                With LithoA
                    .Item("ULitho") = WellRecord("ULitho").ToString()
                    .Item("LLitho") = WellRecord("LLitho").ToString()

                    .Item("Uac1") = WellRecord("Uac1").ToString()
                    .Item("Uac2") = WellRecord("Uac2").ToString()
                    .Item("Uac3") = WellRecord("Uac3").ToString()

                    .Item("Lac1") = WellRecord("Lac1").ToString()
                    .Item("Lac2") = WellRecord("Lac2").ToString()
                    .Item("Lac3") = WellRecord("Lac3").ToString()

                    .Item("OS") = WellRecord("OS").ToString()
                    .Item("POR") = WellRecord("POR").ToString()
                End With
            End If
        End While
    End Sub

    ''' <summary>
    ''' Returns 0 for empty or non-numeric text, otherwise the number rounded to an Integer by CInt:
    ''' "7.5" gives 8 and "6.5" gives 6, because halves round to even. Comparing a String with
    ''' Nothing using = is also true for "", so empty text takes the first branch.
    ''' </summary>
    Private Function ParseField(ByVal arg As String) As Integer
        If arg = Nothing Then Return 0
        If IsNumeric(arg) Then Return CInt(Double.Parse(arg)) _
        Else Return 0
    End Function

    ''' <summary>
    ''' Returns the parsed Double, or -999.25 for empty or non-numeric text. IsNumeric and
    ''' Double.Parse both follow the current culture.
    ''' </summary>
    Private Function ParseDepth(ByVal arg As String) As Double
        If arg = Nothing Then Return -999.25
        If IsNumeric(arg) Then Return Double.Parse(arg) _
        Else Return -999.25
    End Function
    ''' <summary>
    ''' Behaves exactly like ParseDepth; it is used for values read from records instead of depths.
    ''' </summary>
    Private Function ParseValue(ByVal arg As String) As Double
        If arg = Nothing Then Return -999.25
        If IsNumeric(arg) Then Return Double.Parse(arg) _
        Else Return -999.25
    End Function

#Region "Validation: check to see if a table has its required columns."
    ''' <summary>
    ''' Requires every column ParseWELL_DATA reads. One missing column makes it skip the whole
    ''' table, not just that field.
    ''' </summary>
    Private Function ValidWellData(ByVal Well As DataTable) As Boolean
        With Well.Columns
            If Not .Contains("DEPTH") Then Return False
            If Not .Contains("ULitho") Then Return False
            If Not .Contains("LLitho") Then Return False
            If Not .Contains("Uac1") Then Return False
            If Not .Contains("Uac2") Then Return False
            If Not .Contains("Uac3") Then Return False
            If Not .Contains("Lac1") Then Return False
            If Not .Contains("Lac2") Then Return False
            If Not .Contains("Lac3") Then Return False
            If Not .Contains("Sneider") Then Return False
            If Not .Contains("Ugrnsz") Then Return False
            If Not .Contains("Lgrnsz") Then Return False
            If Not .Contains("UPerPor") Then Return False
            If Not .Contains("LPerPor") Then Return False
            If Not .Contains("OS") Then Return False
            If Not .Contains("POR") Then Return False
            If Not .Contains("Round") Then Return False
            If Not .Contains("Sort") Then Return False
        End With

        Return True

    End Function
    ''' <summary>
    ''' Requires the three columns ParseDEPTH_DATA reads; if any is missing, the whole depth table
    ''' is skipped.
    ''' </summary>
    Private Function ValidDepthData(ByVal DepthDat As DataTable) As Boolean
        With DepthDat.Columns
            If Not .Contains("DEPTH_FIELD") Then Return False
            If Not .Contains("DEPTH_VALUE") Then Return False
            If Not .Contains("DEPTH_DEPTH") Then Return False
        End With

        Return True

    End Function
    ''' <summary>
    ''' Column names carry the root as a prefix, so root GR needs GR_ATTR_FIELD and GR_ATTR_VALUE.
    ''' </summary>
    Private Function ValidAttributes(ByVal Attrib As DataTable, ByVal Root As String) As Boolean
        Dim ATTR_FIELD As String = Root & "_ATTR_FIELD"
        Dim ATTR_VALUE As String = Root & "_ATTR_VALUE"
        With Attrib.Columns
            If Not .Contains(ATTR_FIELD) Then Return False
            If Not .Contains(ATTR_VALUE) Then Return False
        End With

        Return True

    End Function
    ''' <summary>
    ''' For root GR the table needs GR_STARTDEPTH, GR_ENDDEPTH, GR_SCALELOW and GR_SCALEHIGH. If any
    ''' is missing, no scale is added, though existing scales may already have been cleared.
    ''' </summary>
    Private Function ValidScales(ByVal Scales As DataTable, ByVal Root As String) As Boolean

        Dim ScaleStartDepth As String = Root & "_STARTDEPTH"
        Dim ScaleEndDepth As String = Root & "_ENDDEPTH"
        Dim ScaleLow As String = Root & "_SCALELOW"
        Dim ScaleHigh As String = Root & "_SCALEHIGH"
        With Scales.Columns
            If Not .Contains(ScaleStartDepth) Then Return False
            If Not .Contains(ScaleEndDepth) Then Return False
            If Not .Contains(ScaleLow) Then Return False
            If Not .Contains(ScaleHigh) Then Return False
        End With

        Return True

    End Function
    ''' <summary>
    ''' For root GR the record table needs GR_DEPTH and GR_VALUE. If either is missing, the values
    ''' are skipped but scales and attributes are still read.
    ''' </summary>
    Private Function ValidNumbers(ByVal Data As DataTable, ByVal Root As String) As Boolean
        Dim DataFieldDepth As String = Root & "_DEPTH"
        Dim DataFieldValue As String = Root & "_VALUE"

        With Data.Columns
            If Not .Contains(DataFieldDepth) Then Return False
            If Not .Contains(DataFieldValue) Then Return False
        End With

        Return True

    End Function

#End Region
    ''' <summary>
    ''' Returns the first non-Nothing curve whose NullData is an instance of T, or Nothing if there
    ''' is none. TypeOf ... Is T also matches subclasses of T.
    ''' </summary>
    Private Function FindDataCurve(Of T)(ByRef Curves() As clsDataCurve) As clsDataCurve
        Dim Curve As clsDataCurve

        For Each Curve In Curves
            If Not Curve Is Nothing Then
                If TypeOf Curve.NullData Is T Then
                    Return Curve
                End If
            End If
        Next

        Return Nothing
    End Function
End Module
