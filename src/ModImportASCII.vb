''' <summary>
''' Loads delimited text into depth-indexed curves, and turns survey listings into track labels
''' plus, when Word is available, a filled Word table. ImportASCII reads the file itself and
''' ImportLAS takes text already loaded. Both take the depth window from Curves(0), round each
''' line's depth to a tenth and write the value from the 1-based column Fields(i) into Curves(i).
''' ImportSurvey adds MD, inclination, azimuth and TVD labels to the track's text object, using
''' DuplicateSurvey and CreateNewSurveyTextItem. It also collects every row as tab-separated text
''' for the second table of an optional Word template. DoEvents keeps the forms responsive during
''' the loops.
''' </summary>
Module ModImportASCII

    ''' <summary>
    ''' Fields(i) is the 1-based column for Curves(i), so Fields needs at least as many entries as
    ''' Curves; DepthIndex is the 1-based depth column and StartLine the 1-based first line read.
    ''' </summary>
    Public Sub ImportASCII(ByVal Curves() As clsDataCurve, ByVal Fields() As Integer, ByVal DepthIndex As Integer, ByVal StartLine As Integer, ByVal FileName As String)

        If Curves Is Nothing Then Exit Sub
        ' Curves(0) supplies the depth window for every curve, so nothing is imported without it.
        If Curves(0) Is Nothing Then Exit Sub

        Dim FileContent As String
        Dim IntArray() As String
        Dim FieldValue As Double
        Dim CurveIndex As Integer
        Dim ArrayItem As Integer
        Dim Delimiter As String
        Dim ValuesArray() As String
        Dim ArrayLast As Integer
        Dim FieldCount As Integer
        Dim CurveLast As Integer

        Dim MinDepth As Double, MaxDepth As Double
        Dim Rex As New System.Text.RegularExpressions.Regex("\s+")

        ' Arguments come back as maximum then minimum; only lines whose rounded depth lies inside
        ' this inclusive range are written.
        Curves(0).FindDepthLimits(MaxDepth, MinDepth)

        ' Space, comma and tab each act as a separator; runs of separators collapse because empty
        ' entries are removed when splitting.
        Delimiter = " ," & vbTab

        frmImportAscii.lblStatus.Text = "Status: Loading"
        frmImportAscii.lblStatus.Refresh()

        ' The bar starts at the zero-based index of the first line read, matching the loop's
        ' start.
        frmImportAscii.prgImport.Minimum = StartLine - 1
        frmImportAscii.prgImport.Value = StartLine - 1

        Try
            ' A read failure is reported through ErrorEvent and the import stops before any curve
            ' is touched.
            FileContent = My.Computer.FileSystem.ReadAllText(FileName)
        Catch ex As Exception
            ErrorEvent(ex)
            Exit Sub
        End Try


        frmImportAscii.lblStatus.Text = "Status: Parsing"
        frmImportAscii.lblStatus.Refresh()


        ' Splits on CRLF, LFCR, lone CR or lone LF, so files with any line ending give one entry
        ' per line; the two-character pairs are listed first so they count as one break.
        ValuesArray = System.Text.RegularExpressions.Regex.Split(FileContent, "\r\n|\n\r|\r|\n")

        ArrayLast = UBound(ValuesArray)
        CurveLast = UBound(Curves)

        frmImportAscii.prgImport.Maximum = ArrayLast
        frmImportAscii.lblStatus.Text = "Status: Importing"
        frmImportAscii.lblStatus.Refresh()
        ' StartLine is 1-based, so StartLine 3 begins at index 2 and skips two header lines.
        For ArrayItem = StartLine - 1 To ArrayLast
            ' Every 100th line index updates the bar and pumps messages so the form stays
            ' responsive on long files.
            If ArrayItem Mod 100 = 0 Then
                frmImportAscii.prgImport.Value = ArrayItem
                frmImportAscii.prgImport.Refresh()
                DoEvents()
            End If

            If ValuesArray(ArrayItem).Trim <> "" Then

                ' At most 20 pieces are produced; on a wider line the 20th piece holds the rest of
                ' the line, so only columns 1 to 19 can be read singly.
                IntArray = ValuesArray(ArrayItem).Split(Delimiter.ToCharArray, 20, System.StringSplitOptions.RemoveEmptyEntries)

                ' FieldCount is the last zero-based index, one less than the number of columns.
                FieldCount = UBound(IntArray)

                ' Lines whose depth column is missing or not numeric, such as text headers, are
                ' skipped.
                If DepthIndex - 1 <= FieldCount AndAlso IsNumeric(IntArray(DepthIndex - 1)) Then
                    FieldValue = CDbl(IntArray(DepthIndex - 1))

                    ' Rounds to one decimal by adding half a unit before truncating: 1234.56
                    ' becomes Fix(12346.1)/10 = 1234.6.
                    FieldValue = Fix(FieldValue * 10 + 0.5) / 10

                    If FieldValue >= MinDepth AndAlso FieldValue <= MaxDepth Then
                        For CurveIndex = 0 To CurveLast
                            ' Column numbers are 1-based, so valid values run from 1 to FieldCount
                            ' + 1; 0 marks a curve that takes no column.
                            If Fields(CurveIndex) > 0 And Fields(CurveIndex) <= FieldCount + 1 Then
                                ' The curve's existing Item value at this depth is the first
                                ' condition and the column text must be numeric; And evaluates
                                ' both sides before the value is stored.
                                If Curves(CurveIndex).Item(FieldValue) And IsNumeric(IntArray(Fields(CurveIndex) - 1)) Then Curves(CurveIndex).Item(FieldValue) = CDbl(IntArray(Fields(CurveIndex) - 1))
                            End If
                        Next
                    End If
                End If
            End If
        Next


        frmImportAscii.lblStatus.Text = "Status: Done"
        frmImportAscii.lblStatus.Refresh()
        frmImportAscii.prgImport.Value = ArrayLast
        frmImportAscii.prgImport.Refresh()
    End Sub

    ''' <summary>
    ''' Unlike ImportASCII, this receives text already read, starts at zero-based line StartIndex
    ''' and always takes depth from the first column; Fields(i) is again the 1-based column for
    ''' Curves(i).
    ''' </summary>
    Public Sub ImportLAS(ByVal Curves() As clsDataCurve, ByVal Fields() As Integer, ByVal FileContent As String, ByVal Delimiter As String, ByVal Slider As ProgressBar, ByVal StartIndex As Integer)
        Dim CurrentDepth As New Double
        Dim IntArray() As String
        Dim FieldValue As Double
        Dim CurveIndex As Integer
        Dim ArrayLast As Integer
        Dim LineIndex As Integer
        Dim CurveLast As Integer
        Dim ValueCount As Integer
        Dim ValuesArray() As String
        Dim Delims As Char()
        Dim MinDepth As New Double, MaxDepth As New Double
        Dim Depth As Double

        ' Only CRLF ends a line here, so text using other line endings stays in a single entry.
        ValuesArray = Split(FileContent, vbCrLf, -1, vbBinaryCompare)
        ArrayLast = UBound(ValuesArray)

        LineIndex = 0
        ValueCount = StartIndex  '# of line to scan for actually data (starts at VERSION INFO data)
        CurveIndex = 0
        CurveLast = UBound(Curves)

        ' No split limit is given, so every column is reachable, unlike the 20-piece limit in
        ' ImportASCII.
        Delims = New Char() {",", vbTab, " "}

        If Curves Is Nothing Then Exit Sub

        If Curves(0) Is Nothing Then Exit Sub

        ' Arguments come back as maximum then minimum, as in ImportASCII.
        Curves(0).FindDepthLimits(MaxDepth, MinDepth)

        Slider.Minimum = 0
        Slider.Maximum = ArrayLast
        Slider.Value = 0

        While ValueCount <= ArrayLast

            If ValuesArray(ValueCount).Trim <> "" Then
                IntArray = ValuesArray(ValueCount).Split(Delims, StringSplitOptions.RemoveEmptyEntries)


                ' The bar moves only on non-blank lines whose index is a multiple of 100, because
                ' this check sits inside the blank-line test.
                If ValueCount Mod 100 = 0 Then
                    Slider.Value = ValueCount
                    Slider.Refresh()
                    DoEvents()
                End If

                If IsNumeric(IntArray(0)) = True Then  'make sure that the line starts with the depth number
                    ' LineIndex is the last zero-based column index, used for the column bounds
                    ' check below.
                    LineIndex = UBound(IntArray)

                    'Get this lines depth

                    CurrentDepth = IntArray(0)
                    ' The first token is converted implicitly to Double and then rounded to a
                    ' tenth: 512.25 gives Fix(5123.0)/10 = 512.3.
                    FieldValue = Fix(CurrentDepth * 10 + 0.5) / 10

                    'Make sure the depth is within the defined interval
                    Depth = FieldValue

                    ' The depth window is inclusive at both ends.
                    If Depth >= MinDepth AndAlso Depth <= MaxDepth Then
                        For CurveIndex = 0 To CurveLast
                            'Make sure the fieldindex is inside the length of the delimited string
                            If Fields(CurveIndex) > 0 And Fields(CurveIndex) <= LineIndex + 1 Then
                                ' As in ImportASCII, the curve's existing Item at this depth gates
                                ' the write; the column text is converted with CDbl.
                                If Curves(CurveIndex).Item(Depth) Then Curves(CurveIndex).Item(Depth) = CDbl(IntArray(Fields(CurveIndex) - 1))
                            End If
                        Next
                    End If

                End If

            End If
            ValueCount = ValueCount + 1


        End While

        ' Forces the bar to full, since the periodic update may have stopped short of the last
        ' line.
        Slider.Value = ArrayLast
        Slider.Refresh()

    End Sub

    ''' <summary>
    ''' Fields needs at least eight 1-based columns in the order MD, Inc, Azi, TVD, North, East,
    ''' vertical section, dogleg; Fields(0) must be set or no line is used. WellFile is an optional
    ''' Word template.
    ''' </summary>
    Public Sub ImportSurvey(ByVal AllTracks As clsTrackObject, ByVal Track As clsTrackItem, ByVal Fields() As Integer, ByVal FileContent As String, ByVal Delimiter As String, ByVal Slider As ProgressBar, ByVal WellFile As String)


        'Releif items MD, Inc, Azi, TVD, Nort, East, vSect, D'leg
        'DMG items MD/M, TVD/M, Incl/D, Azi/D, N/S+, E/W+, V.Sect

        Dim CurrentDepth As New Double
        Dim IntArray() As String
        ' Names appended after each of the first four values in a track label.
        Dim FieldNames() As String = {"MD", "Inc", "AZI", "TVD", "North", "East", "V'sect", "D'Leg"}
        Dim FieldValue As Double
        Dim AttributeStr As String
        ' Separator after each of the first four values: a space after MD, a line break after Inc,
        ' then spaces, giving a two-line label.
        Dim Attributes() As String = {" ", vbCrLf, " ", " "}
        Dim TextItems() As clsTextItem
        Dim ArrayLast As Integer
        Dim LineIndex As Integer
        Dim CurveIndex As Integer
        Dim FieldLast As Integer
        Dim ValueCount As Integer
        Dim ValuesArray() As String
        Dim TextBoxWidth As Double
        Dim BottomDepth As Double, TopDepth As Double

        Dim ReleifString As System.Text.StringBuilder

        Dim TrackTextObject As clsTextObject


        'Word stuff
        Dim MyWord As Word.Application
        'Word Document that will be the template when creating a new document
        Dim MyDoc As Word.Document
        'Word Range objects to select table and/or text
        'Range objects to do transfer of table itms
        Dim MyRange As Word.Range
        Dim MyRange1 As Word.Range
        Dim MyRangeStart2 As Word.Range
        Dim MyRangeEnd2 As Word.Range

        'path and filename for saving document
        Dim FileName As String
        'Dialog to select the file for saving.
        Dim FileBox As SaveFileDialog
        Dim MsgReturn As MsgBoxResult
        Dim RowIndex As Integer = 3
        ' Each character of Delimiter acts as a separate separator.
        Dim LineDelim As Char() = Delimiter.ToCharArray
        Dim WordConverted As Boolean

        ValuesArray = Split(FileContent, vbCrLf, -1, vbBinaryCompare)
        ArrayLast = UBound(ValuesArray)

        LineIndex = 0
        ValueCount = 0

        Dim CurrentSurveyCount As Integer

        TrackTextObject = Nothing
        TextItems = Nothing
        WordConverted = True
        ' -1 means no fixed width; CreateNewSurveyTextItem treats any value at or below 0 as its
        ' default width.
        TextBoxWidth = -1
        FileBox = New SaveFileDialog
        ReleifString = New System.Text.StringBuilder
        MyWord = Nothing
        MyDoc = Nothing

        ' Without a track nothing is imported and Word is never started.
        If Track Is Nothing = False Then

            ' Only surveys whose MD lies between these depths, inclusive, get a label.
            AllTracks.FindDepthLimits(TopDepth, BottomDepth)

            If Track.FixedTextBoxWidth = True Then
                TextBoxWidth = CDbl(Track.Item("Width"))
            Else
                TextBoxWidth = -1
            End If


            ' The track keeps its text object under objText; one is created and stored on first
            ' use so the new labels stay with the track.
            TrackTextObject = Track.Item("objText")

            If TrackTextObject Is Nothing Then
                TrackTextObject = New clsTextObject
                Track.Item("objText") = TrackTextObject

            End If
            ' Snapshot of the existing labels used by DuplicateSurvey; labels added later in this
            ' call are not part of it.
            TextItems = TrackTextObject.RenderToLabel(0, 99999)

        Else
            Exit Sub
        End If
        'Attributes are spacer 1, newline, spacer 1, and divider "&" (comment if neccisary)
        'This is a really lame system, so it might be changeed in later versions for something
        ' more reliable.

        'Create array of Text Objects to Build on after plotting Survey data
        'Begin Word Conversion / Formating
        Try
            ' If Word cannot start, WordConverted is cleared and WellFile emptied, so every Word
            ' step is skipped and only labels are built.
            MyWord = New Word.ApplicationClass
        Catch excep As Exception
            WordConverted = False
            WellFile = ""
        End Try

        ' Any exception escaping this block is handled by the Catch at its end, which closes the
        ' document unsaved, quits Word and rethrows.
        Try


        If WordConverted = True Then

            'Start with creating a new document based on template file: WELLFILE.DOC
            'NOTE: This is an absolutely attrocious way of doing this 
            'however I could not figure out VBA to do this, and the formating was made much easier in "layout" view
            If WellFile Is Nothing Then WellFile = ""

            If WellFile.Trim <> "" Then
                ' A named but missing file is treated as no file.
                If My.Computer.FileSystem.FileExists(WellFile) = 0 Then WellFile = ""
            End If

            If WellFile.Trim = "" Then
                ' Answering No quits Word and ends the import before any label is built.
                MsgReturn = MsgBox("Well file is unavailable, do you want to continue?", vbYesNo)
                If MsgReturn = vbNo Then
                    MyWord.Quit()
                    Exit Sub
                End If
            End If

            If WellFile.Trim <> "" Then

                Try
                    ' If opening fails, Word is quit and WellFile cleared, so the table steps and
                    ' the save offer are skipped.
                    MyDoc = MyWord.Documents.Open(WellFile)
                    MyDoc.Activate()
                Catch exep As Exception
                    MsgBox("There was an error reading the wellfile. " & vbCrLf & "Continuing without a wellfile")
                    MyWord.Quit()
                    WellFile = ""
                End Try

                If WellFile.Trim <> "" Then
                    ' Alerts are suppressed so Word dialogs do not stop the automation.
                    MyWord.DisplayAlerts = Word.WdAlertLevel.wdAlertsNone
                    MyWord.WindowState = Word.WdWindowState.wdWindowStateMinimize 'Minimizes the word program so that we don't have to see the worthless thing.
                    MyWord.Visible = True
                    MyWord.Activate()

                    'Now add rows to the second table in the document.
                    frmImportSurvey.Text = "Formatting table"
                    frmImportSurvey.Refresh()
                    ' Grows table 2 until it has ArrayLast + 2 rows, e.g. 101 rows for a 100-line
                    ' input where ArrayLast is 99.
                    While MyDoc.Tables.Item(2).Rows.Count < ArrayLast + 2
                        DoEvents()
                        Try
                            MyDoc.Tables.Item(2).Rows.Add()
                        Catch excep As Exception
                            ' A failed row add clears WellFile, which skips the paste and the save
                            ' offer later.
                            MsgBox("There is an error in the wellfile, cannot modify survey table." & vbCrLf & "Continuing without wellfile.")
                            WellFile = ""
                            Exit While
                        End Try
                        LineIndex = LineIndex + 1
                        ' The Word screen is refreshed every 25 added rows.
                        If LineIndex Mod 25 = 0 Then
                            MyWord.ScreenUpdating = True
                            MyWord.ScreenRefresh()

                        End If
                    End While
                    ' Accepts all tracked revisions in the template before data is pasted.
                    MyDoc.AcceptAllRevisions()

                End If
            End If

        End If

        Slider.Minimum = 0
        Slider.Maximum = ArrayLast


        'Begin loop construct.
        frmImportSurvey.Text = "Completed 0%"

        CurrentSurveyCount = 0


        ' CurrentSurveyCount is the zero-based line index; each line is visited once.
        While CurrentSurveyCount <= ArrayLast
            'Display current line in text box ;-)
            DoEvents()
            If CurrentSurveyCount Mod 20 = 0 Then
                frmImportSurvey.Focus()
                ' The percentage uses ArrayLast as the total: index 50 with ArrayLast 100 shows
                ' 50%.
                frmImportSurvey.Text = "Completed " & Format(CurrentSurveyCount / ArrayLast * 100, "##0") & "%"
                Slider.Value = CurrentSurveyCount
                Slider.Refresh()
            End If
            'If Option is selected, start formating.
            If Fields(0) > 0 And ValuesArray(CurrentSurveyCount).Trim <> "" Then

                IntArray = ValuesArray(CurrentSurveyCount).Split(LineDelim, StringSplitOptions.RemoveEmptyEntries)

                FieldLast = UBound(IntArray)
                ' The MD column must exist on this line and be numeric, which skips header and
                ' unit lines.
                If Fields(0) - 1 <= FieldLast AndAlso IsNumeric(IntArray(Fields(0) - 1)) Then
                    'this is where we stop.
                    AttributeStr = ""
                    'MD value is being parsed into the intarray's .(Option1-1)
                    'depth is checked against line.
                    For CurveIndex = 0 To 7
                        ' A column that is 0 or missing from this line still adds a tab (except
                        ' for the last column), so each Word row keeps eight aligned cells.
                        If Fields(CurveIndex) > 0 And Fields(CurveIndex) - 1 <= FieldLast Then
                            FieldValue = CDbl(IntArray(Fields(CurveIndex) - 1))

                            ' The raw text, not the parsed value, goes into the Word row; the
                            ' dogleg column ends the row without a trailing tab.
                            If CurveIndex <> 7 Then ReleifString.Append(IntArray(Fields(CurveIndex) - 1) & vbTab) Else ReleifString.Append(IntArray(Fields(CurveIndex) - 1))

                            If CurveIndex = 0 Then CurrentDepth = FieldValue

                            Select Case CurveIndex
                                ' Only MD, Inc, Azi and TVD enter the label, each as two decimals
                                ' plus its name and separator: 1234.5, 2.25, 180, 1234.4 gives
                                ' "1234.50MD 2.25Inc", a line break, then "180.00AZI 1234.40TVD ".
                                Case 0, 1, 2, 3
                                    'This section has to find every single one of the options, and this is a bit of a bear
                                    AttributeStr = AttributeStr & Format(FieldValue, "####0.00") & FieldNames(CurveIndex) & Attributes(CurveIndex)

                            End Select
                        Else
                            If CurveIndex <> 7 Then ReleifString.Append(vbTab)
                        End If
                    Next
                    ' Each accepted line becomes one CRLF-terminated row in the clipboard text.
                    ReleifString.Append(vbCrLf)

                    ' CurrentDepth was set from MD in this pass, since the check above requires
                    ' that column.
                    If CurrentDepth >= TopDepth AndAlso CurrentDepth <= BottomDepth Then
                        If TextItems Is Nothing = False Then
                            ' An existing survey label within 2 whole units of the truncated depth
                            ' blocks a new one; non-survey labels never do.
                            If Not DuplicateSurvey(CurrentDepth, TextItems) Then TrackTextObject.Add(CreateNewSurveyTextItem(CurrentDepth, AttributeStr, TextBoxWidth))
                        Else
                            TrackTextObject.Add(CreateNewSurveyTextItem(CurrentDepth, AttributeStr, TextBoxWidth))
                        End If
                    End If
                    RowIndex = RowIndex + 1

                End If

            End If

            CurrentSurveyCount = CurrentSurveyCount + 1
        End While

        ' The table is filled only when Word is running and a usable well file survived every
        ' earlier step.
        If WellFile.Trim <> "" And WordConverted = True Then
            ' Rows go through the clipboard so Word splits each tab-separated line into table
            ' cells when pasting; this replaces the clipboard's content.
            My.Computer.Clipboard.SetText(ReleifString.ToString)
            If WordConverted = True Then
                Try
                    ' The paste target runs from row 3, column 1 to column 8 of row ArrayLast - 3.
                    MyRange = MyDoc.Tables.Item(2).Cell(3, 1).Range
                    MyRange1 = MyDoc.Tables.Item(2).Cell(ArrayLast - 3, 8).Range

                    MyRange = MyDoc.Range(MyRange.Start, MyRange1.End)

                    MyRange.Select()
                    MyRange.Paste()
                    frmImportSurvey.Text = "Formatting rows"
                    frmImportSurvey.Refresh()
                    ' Rows 3 through ArrayLast are right-aligned.
                    MyRangeStart2 = MyDoc.Tables.Item(2).Rows.Item(3).Range
                    MyRangeEnd2 = MyDoc.Tables.Item(2).Rows.Item(ArrayLast).Range
                    MyRangeStart2 = MyDoc.Range(MyRangeStart2.Start, MyRangeEnd2.End)
                    MyRangeStart2.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight

                Catch excep As Exception
                    ' A paste or format failure is reported and clears WellFile, which suppresses
                    ' the save prompt.
                    ErrorEvent(excep)
                    WellFile = ""
                End Try
            End If
        End If

        frmImportSurvey.Text = "Completed 100%"

        Slider.Value = ArrayLast
        Slider.Refresh()
        frmImportSurvey.WindowState = FormWindowState.Normal

        If WellFile.Trim <> "" And WordConverted = True Then
            MsgReturn = MsgBox("Do you want to save this wellfile?", vbYesNo)
            If MsgReturn = vbYes Then
                ' The bare default template name gets a "Copy of " prefix so the suggested name
                ' differs from the template; a full path never matches this test.
                If WellFile.ToUpper = "WELLFILE.DOC" Then
                    WellFile = "Copy of " & WellFile
                End If
                FileBox.FileName = WellFile
                If FileBox.ShowDialog() = DialogResult.OK Then
                    FileName = FileBox.FileName
                    Try
                        ' An existing file at the chosen path is deleted before saving, and save
                        ' errors are reported.
                        If My.Computer.FileSystem.FileExists(FileName) Then My.Computer.FileSystem.DeleteFile(FileName)
                        If WordConverted = True Then MyDoc.SaveAs(FileName)
                    Catch Exepp As Exception
                        ErrorEvent(Exepp)
                    End Try
                End If
            End If
        End If
        Catch
            ' Cleanup errors are swallowed so the original exception is the one rethrown.
            If WordConverted = True Then
                Try
                    If MyDoc IsNot Nothing Then MyDoc.Close(False)
                    MyWord.Quit()
                Catch
                End Try
            End If
            Throw
        End Try
        ' Changes not saved above are discarded; Word is quit even when no document was opened,
        ' and errors here are ignored.
        If WordConverted = True Then
            Try
                If MyDoc IsNot Nothing Then MyDoc.Close(False)
                MyWord.Quit()
            Catch excep As Exception
            End Try
        End If
        ' Clearing the references lets the Word objects be released.
        MyDoc = Nothing
        MyWord = Nothing
        ValuesArray = Nothing
    End Sub

    ''' <summary>
    ''' Processes pending window messages so forms repaint and accept input; the import loops call
    ''' it periodically rather than on every line.
    ''' </summary>
    Public Sub DoEvents()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns True when any survey-flagged item lies less than 2 from the truncated depth: 1234.7
    ''' becomes 1234, so an item at 1235 (difference 1) matches and one at 1236 (difference 2) does
    ''' not. An empty array returns False.
    ''' </summary>
    Private Function DuplicateSurvey(ByVal Depth As Double, ByVal TextItems() As clsTextItem) As Boolean
        Dim ty As clsTextItem
        Dim IsSurvey As Boolean
        Dim TextDepth As Double
        Dim Intdepth As Double
        Intdepth = Fix(Depth)
        For Each ty In TextItems
            TextDepth = CDbl(ty.Item("Depth"))
            IsSurvey = CBool(ty.Item("Survey"))
            If IsSurvey = True Then
                If Math.Abs(TextDepth - Intdepth) < 2 Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Depth is truncated to a whole number, the same truncation DuplicateSurvey applies. A
    ''' FixedWidth at or below 0 gives Left 0.25 and Width 168; otherwise Left is 0 and Width is
    ''' FixedWidth times 96, so 1.5 gives 144.
    ''' </summary>
    Private Function CreateNewSurveyTextItem(ByVal Depth As Double, ByVal SurveyText As String, ByVal FixedWidth As Double) As clsTextItem
        Dim NewValue As New clsTextItem
        NewValue.Item("Survey") = True
        NewValue.Item("Depth") = Fix(Depth)
        NewValue.Item("Text") = SurveyText
        NewValue.Item("Font") = New System.Drawing.Font("Arial", 10, FontStyle.Regular)

        If FixedWidth <= 0 Then
            NewValue.Item("Left") = 0.25
            NewValue.Item("Width") = 168
        Else
            NewValue.Item("Left") = 0
            NewValue.Item("Width") = FixedWidth * 96
        End If

        ' Height, black colour and left justification are the same for every survey label.
        NewValue.Item("Height") = 48
        NewValue.Item("Color") = Color.FromArgb(0, 0, 0)
        NewValue.Item("Justify") = System.Windows.Forms.HorizontalAlignment.Left
        Return NewValue

    End Function

End Module
