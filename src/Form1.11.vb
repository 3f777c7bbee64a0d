' Handles a group of Form1 menu, mouse and system events: editing the curve held in
' MouseSelectedDataCurve, drag-resizing tracks from the pctRuler2 ruler, opening fill, zone,
' interpolation and planning tools, importing XML, opening report and manual files, and saving
' when power or the session ends. Most tools act on the shared AllTracks object: an undo snapshot
' is taken first, and any change made by a modeless tool comes back through the Updater.Update
' event, which replaces AllTracks. Modal curve editors first close every other owned window, then
' become the only owned form while they run, and the curve display is refreshed after they return.
' The ruler drag shares MouseDownEvent, LastRulerPtFrom and ClickedTrackResizing across MouseDown,
' MouseMove and MouseUp, so these must run in that order. The lithology, accessory and fossil
' context menus share one MultiSelect flag, which the Ctrl key sets and each menu's Closing event
' clears.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Track read right after SelectTrackToResize on each ruler mouse move to decide the resize
    ''' cursor; MouseDown clears it when the ruler is disabled.
    ''' </summary>
    Private ClickedTrackResizing As clsTrackItem


    ''' <summary>
    ''' Curve acted on by the Edit, Properties and Scales menu items; while it is Nothing, those
    ''' three handlers return without opening anything.
    ''' </summary>
    Private MouseSelectedDataCurve As clsDataCurve

    ''' <summary>
    ''' Delegate type with the same shape as Updater_Update, taking the track set that should become
    ''' current.
    ''' </summary>
    Public Delegate Sub UndoDelegate(ByVal Tracks As clsTrackObject)

    ''' <summary>
    ''' Closes other owned tool windows first, so the data-entry dialog is the only owned form while
    ''' it is modal; the resolution box is reset to its first entry each time it opens.
    ''' </summary>
    Private Sub EditCurveToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EditCurveToolStripMenuItem1.Click

        If MouseSelectedDataCurve Is Nothing Then
            Exit Sub
        End If

        RemoveOwnedWindows()

        frmDataEntry.EditThisDataCurve = MouseSelectedDataCurve
        frmDataEntry.cmbResolution.SelectedIndex = 0
        frmDataEntry.SetDepth = EditDataCurveAtDepth

        AddOwnedWindow(frmDataEntry)

        frmDataEntry.ShowDialog()

        UpdateCurvesOnly()
    End Sub

    ''' <summary>
    ''' Calling Show and then hiding the form runs its first load before DataCurve is assigned, and
    ''' hiding it is needed because ShowDialog cannot be called on a form that is already visible.
    ''' </summary>
    Private Sub PropertiesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PropertiesToolStripMenuItem.Click

        If MouseSelectedDataCurve Is Nothing Then
            Exit Sub
        End If

        RemoveOwnedWindows()

        frmCurveAttributes.Show()
        frmCurveAttributes.Visible = False
        frmCurveAttributes.DataCurve = MouseSelectedDataCurve

        AddOwnedWindow(frmCurveAttributes)
        frmCurveAttributes.ShowDialog()

        UpdateCurvesOnly()
    End Sub


    Private Sub ScalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScalesToolStripMenuItem.Click
        If MouseSelectedDataCurve Is Nothing Then
            Exit Sub
        End If

        RemoveOwnedWindows()

        frmScales.CurveToEdit = MouseSelectedDataCurve

        AddOwnedWindow(frmScales)

        frmScales.ShowDialog()

        UpdateCurvesOnly()
    End Sub

    ''' <summary>
    ''' MultiSelect is handed to MenuClosing before it is reset, so the Ctrl state gathered while
    ''' this menu was open is used once and does not carry over to the next menu.
    ''' </summary>
    Private Sub LithologyContextMenu_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles LithologyContextMenu.Closing
        MenuClosing(MultiSelect, LithologyContextMenu, e)
        MultiSelect = False
    End Sub

    ''' <summary>
    ''' Only the Ctrl key itself turns on multi-select; any other key leaves the flags unchanged.
    ''' </summary>
    Private Sub LithologyContextMenu_KeyDown(sender As Object, e As KeyEventArgs) Handles LithologyContextMenu.KeyDown
        EnableMultiSelect(e.KeyValue)
    End Sub

    ''' <summary>
    ''' Releasing Ctrl clears only MenuCntrlDown, so MultiSelect stays set until the menu closes.
    ''' </summary>
    Private Sub LithologyContextMenu_KeyUp(sender As Object, e As KeyEventArgs) Handles LithologyContextMenu.KeyUp
        CancelMultiSelect(e.KeyValue)
    End Sub

    Private Sub LithologyContextMenu_Opened(sender As Object, e As EventArgs) Handles LithologyContextMenu.Opened
        MenuOpened(MultiSelect, LithologyContextMenu)
    End Sub

    Private Sub AccessoryContextMenu_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles AccessoryContextMenu.Closing
        MenuClosing(MultiSelect, AccessoryContextMenu, e)
        MultiSelect = False
    End Sub

    Private Sub AccessoryContextMenu_KeyDown(sender As Object, e As KeyEventArgs) Handles AccessoryContextMenu.KeyDown
        EnableMultiSelect(e.KeyValue)
    End Sub

    Private Sub AccessoryContextMenu_KeyUp(sender As Object, e As KeyEventArgs) Handles AccessoryContextMenu.KeyUp
        CancelMultiSelect(e.KeyValue)
    End Sub

    Private Sub AccessoryContextMenu_Opened(sender As Object, e As EventArgs) Handles AccessoryContextMenu.Opened
        MenuOpened(MultiSelect, AccessoryContextMenu)
    End Sub

    Private Sub FossilContextMenu_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles FossilContextMenu.Closing
        MenuClosing(MultiSelect, FossilContextMenu, e)
        MultiSelect = False
    End Sub

    Private Sub FossilContextMenu_KeyDown(sender As Object, e As KeyEventArgs) Handles FossilContextMenu.KeyDown
        EnableMultiSelect(e.KeyValue)
    End Sub

    Private Sub FossilContextMenu_KeyUp(sender As Object, e As KeyEventArgs) Handles FossilContextMenu.KeyUp
        CancelMultiSelect(e.KeyValue)
    End Sub

    Private Sub FossilContextMenu_Opened(sender As Object, e As EventArgs) Handles FossilContextMenu.Opened
        MenuOpened(MultiSelect, FossilContextMenu)
    End Sub

    ''' <summary>
    ''' An undo snapshot is taken before the modeless tool opens, and because it receives Updater,
    ''' its results come back through Updater_Update instead of through a return value.
    ''' </summary>
    Private Sub InterpolateACurveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InterpolateACurveToolStripMenuItem.Click
        AddToUndo(AllTracks)
        frmInterpolateData.EditTracks = AllTracks
        frmInterpolateData.Updater = Updater
        frmInterpolateData.Show()
        AddOwnedWindow(frmInterpolateData)
    End Sub

    ''' <summary>
    ''' Same pattern as interpolation: the undo snapshot is taken first, the tool works on the
    ''' shared AllTracks, and its result returns through the Updater event.
    ''' </summary>
    Private Sub CreateTVDLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateTVDLogToolStripMenuItem.Click
        AddToUndo(AllTracks)
        frmCreateTVDLog.AllTracks = AllTracks
        frmCreateTVDLog.Updater = Updater
        frmCreateTVDLog.Show()
        AddOwnedWindow(frmCreateTVDLog)
    End Sub

    ''' <summary>
    ''' The track object raised by a tool window replaces the form's AllTracks outright, so later
    ''' menu actions and redraws use that object.
    ''' </summary>
    Private Sub Updater_Update(ByVal Tracks As clsTrackObject) Handles Updater.Update
        Console.WriteLine("main update")
        AllTracks = Tracks
    End Sub

    ''' <summary>
    ''' Sets both flags together; CancelMultiSelect clears only MenuCntrlDown, which lets
    ''' MenuCntrlDown follow the key while MultiSelect records that Ctrl was pressed at some point.
    ''' </summary>
    Private Sub EnableMultiSelect(ByVal KeyValue As Integer)
        If KeyValue = Keys.ControlKey Then
            MenuCntrlDown = True
            MultiSelect = True
        End If
    End Sub

    Private Sub CancelMultiSelect(ByVal KeyValue As Integer)
        If KeyValue = Keys.ControlKey Then
            MenuCntrlDown = False
        End If
    End Sub

    Private Sub txtDescriptionUndo_Click(sender As Object, e As EventArgs) Handles txtDescriptionUndo.Click
        txtDescription.Undo()
    End Sub

    Private Sub txtDescriptionCut_Click(sender As Object, e As EventArgs) Handles txtDescriptionCut.Click
        txtDescription.Cut()
    End Sub

    Private Sub txtDescriptionCopy_Click(sender As Object, e As EventArgs) Handles txtDescriptionCopy.Click
        txtDescription.Copy()
    End Sub

    Private Sub txtDescriptionPaste_Click(sender As Object, e As EventArgs) Handles txtDescriptionPaste.Click
        txtDescription.Paste()
    End Sub

    ''' <summary>
    ''' Replacing the selection with an empty string removes the selected text, and the textbox can
    ''' still undo it, unlike clearing the whole Text.
    ''' </summary>
    Private Sub txtDescriptionDelete_Click(sender As Object, e As EventArgs) Handles txtDescriptionDelete.Click
        txtDescription.SelectedText = ""
    End Sub

    Private Sub txtDescriptionSelectAll_Click(sender As Object, e As EventArgs) Handles txtDescriptionSelectAll.Click
        txtDescription.SelectAll()
    End Sub

    ''' <summary>
    ''' The depth limits come from the current AllTracks on every call and are passed on with bottom
    ''' before top, the order the module routine takes them in.
    ''' </summary>
    Public Sub CheckHeaderPage(ByRef Header As IControlLookUp, ByVal Page As TabPage)
        Dim BottomDepth, TopDepth As Double
        AllTracks.FindDepthLimits(TopDepth, BottomDepth)
        ModCheckHeaderPage.CheckHeaderPage(Header, Page, BottomDepth, TopDepth)
    End Sub

    Private Sub AddOwnedWindow(ByVal frm As Form)
        AddOwnedForm(frm)
    End Sub

    ''' <summary>
    ''' OwnedForms returns an array, so forms can be closed and disowned inside the loop; a form
    ''' whose Name matches this form's is skipped and stays owned.
    ''' </summary>
    Private Sub RemoveOwnedWindows()
        For Each frm As Form In Me.OwnedForms
            If frm.Name = Me.Name Then Continue For
            frm.Close()
            RemoveOwnedForm(frm)
        Next
    End Sub

    ''' <summary>
    ''' QueryPageSettings is raised before each page, so the orientation follows PrintLandscape
    ''' unless no header is printed, in which case every page is forced to landscape.
    ''' </summary>
    Private Sub GPPrintDocument_QueryPageSettings(sender As Object, e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles GPPrintDocument.QueryPageSettings
        e.PageSettings.Landscape = PrintLandscape
        If Not m_PrintHeader Then
            e.PageSettings.Landscape = True
        End If
    End Sub


    ''' <summary>
    ''' A drag starts only with the left button while MouseMove has already shown the SizeNS cursor;
    ''' setting LastRulerPtFrom.Y to -1 marks that no reversible line is on screen yet.
    ''' </summary>
    Private Sub pctRuler2_MouseDown(sender As Object, e As MouseEventArgs) Handles pctRuler2.MouseDown
        Dim OnPoint As Point

        If RulerEnable = False Then
            ClickedTrackResizing = Nothing
            Exit Sub
        End If

        If e.Button = Windows.Forms.MouseButtons.Left And pctRuler2.Cursor = Cursors.SizeNS Then
            OnPoint.X = e.X
            OnPoint.Y = e.Y
            LastRulerPtFrom.Y = -1
            DrawRulerLine(OnPoint)
            MouseDownEvent = True
        End If

    End Sub

    ''' <summary>
    ''' While dragging, the guide line follows the mouse and the cursor test is skipped; otherwise
    ''' the cursor position is turned into inches down the log to choose the cursor shape.
    ''' </summary>
    Private Sub pctRuler2_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles pctRuler2.MouseMove
        Dim OnPoint As Point
        Dim TrackWidth As Double
        Dim CursorInch As Double

        If RulerEnable = False Then
            Exit Sub
        End If
        If e.Button = Windows.Forms.MouseButtons.Left And MouseDownEvent = True Then
            OnPoint.X = e.X - 9
            OnPoint.Y = e.Y
            DrawRulerLine(OnPoint)
            Exit Sub
        End If
        ' Scroll value counts tenths of an inch, and the pixel offset is undone for zoom and
        ' screen DPI: scroll 20, Y 96, zoom 100 and 96 DPI give 2 + 1 = 3 inches.
        CursorInch = VScrollBar1.Value * 0.1 + (e.Y * 100 / GetZoom(txtZoom.Text)) / DPIy
        SelectTrackToResize(CursorInch)
        If ClickedTrackResizing IsNot Nothing Then
            TrackWidth = ClickedTrackResizing("Left") + ClickedTrackResizing("Width")
            ' The resize cursor appears within 0.2 inch of the track's far edge, Left plus Width,
            ' and beyond it: with Left 1.0 and Width 2.0, any position over 2.8 shows SizeNS.
            If CursorInch > (TrackWidth - 0.2) Then
                pctRuler2.Cursor = Cursors.SizeNS
            Else
                pctRuler2.Cursor = Cursors.Default
            End If
        Else
            pctRuler2.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Right-button releases and releases without the resize cursor end here, so only a drag begun
    ''' in MouseDown reaches ResizeTracks.
    ''' </summary>
    Private Sub pctRuler2_MouseUp(sender As Object, e As MouseEventArgs) Handles pctRuler2.MouseUp
        If RulerEnable = False Then
            Exit Sub
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        If pctRuler2.Cursor <> Cursors.SizeNS Then
            Exit Sub
        End If

        ' Drawing the same reversible line a second time restores the pixels under it, which
        ' erases the last guide line before the screen is redrawn; -1 then marks that nothing is
        ' drawn.
        If LastRulerPtFrom.Y <> -1 Then
            ControlPaint.DrawReversibleLine(LastRulerPtFrom, LastRulerPtTo, Color.Red)
            LastRulerPtFrom.Y = -1
        End If

        If MouseDownEvent = True Then
            MouseDownEvent = False
            ' The release point is passed as a pixel Y divided by the zoom factor, and
            ' MouseDownEvent is cleared first so a second MouseUp does not resize again.
            ResizeTracks((e.Y * 100 / GetZoom(txtZoom.Text)))
            UpdateScreen()
        End If

    End Sub

    ''' <summary>
    ''' An undo snapshot is taken before the search, so one is added even when no lithology grid is
    ''' found and no dialog opens.
    ''' </summary>
    Private Sub ZonesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZonesToolStripMenuItem.Click
        Dim ZoneData As clsTrackItem
        Dim HaveLitho As Boolean

        Dim AllTrackItems() As clsTrackItem = AllTracks.AllTrackItems
        HaveLitho = False
        AddToUndo(AllTracks)
        For Each ZoneData In AllTrackItems
            If ZoneData Is Nothing Then
                Continue For
            End If
            ' The first track item whose grid is a lithology drawer enables the zone dialog; the
            ' form is set up and the search stops at that item.
            If TypeOf ZoneData.Grid Is clsDrawLitho Then
                frmZoneEntry.Visible = False
                frmZoneEntry.Updater = Updater
                frmZoneEntry.AllTracks = AllTracks
                HaveLitho = True
                Exit For
            End If
        Next
        If HaveLitho = True Then
            frmZoneEntry.ShowDialog()
            UpdateScreen()
        End If
    End Sub

    ''' <summary>
    ''' With String comparison, = Nothing is also true for an empty string, so both Nothing and ""
    ''' take the empty first branch and nothing happens; the import runs only once a log file name
    ''' is set.
    ''' </summary>
    Private Sub GPXMLImport_Click(sender As Object, e As EventArgs) Handles GPXMLImport.Click
        Dim Filename As String
        Dim RetVal As DialogResult
        Dim AllDataCurves() As clsDataCurve
        Dim AllTracksItems() As clsTrackItem
        If m_LastSavedFileName = Nothing Then
        ElseIf m_LastSavedFileName = "" Then
            Exit Sub
        Else
            AllDataCurves = AllTracks.AllDataCurves()
            AllTracksItems = AllTracks.AllTrackItems

            OpenGenericFileDialog.Filter = "XML files (*.xml)|*.xml"
            OpenGenericFileDialog.FileName = ""
            RetVal = OpenGenericFileDialog.ShowDialog
            If RetVal = Windows.Forms.DialogResult.OK Then
                Filename = OpenGenericFileDialog.FileName
                ' The curve and track arrays are taken before the dialog opens and are passed with
                ' the header to the reader, and the screen is redrawn only after a file has been
                ' chosen.
                ReadGPXML(Filename, AllDataCurves, AllTracksItems, Header)
                Me.Focus()
                UpdateScreen()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the XML import, but for .gxml files and read by ReadGPNETXML.
    ''' </summary>
    Private Sub GPNETXMLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GPNETXMLToolStripMenuItem.Click
        Dim Filename As String
        Dim RetVal As DialogResult
        Dim AllDataCurves() As clsDataCurve
        Dim AllTracksItems() As clsTrackItem
        If m_LastSavedFileName = Nothing Then
        ElseIf m_LastSavedFileName = "" Then
            Exit Sub
        Else
            AllDataCurves = AllTracks.AllDataCurves()
            AllTracksItems = AllTracks.AllTrackItems

            OpenGenericFileDialog.Filter = "GXML files (*.gxml)|*.gxml"
            OpenGenericFileDialog.FileName = ""
            RetVal = OpenGenericFileDialog.ShowDialog
            If RetVal = Windows.Forms.DialogResult.OK Then
                Filename = OpenGenericFileDialog.FileName
                ReadGPNETXML(Filename, AllDataCurves, AllTracksItems, Header)
                Me.Focus()
                UpdateScreen()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The manual is expected as Manual.doc in a Manual folder beside the executable, and InitWord
    ''' receives that full path.
    ''' </summary>
    Private Sub GPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GPToolStripMenuItem.Click
        Dim FileName As String
        Dim TemplatesDirName As String

        TemplatesDirName = My.Application.Info.DirectoryPath & "\Manual\"

        FileName = My.Application.Info.DirectoryPath & "\Manual\Manual.doc"

        InitWord(FileName)

    End Sub

    ''' <summary>
    ''' Copies a blank Excel report from the Blanks folder beside the executable into a Reports
    ''' folder next to the open log, then opens the copy.
    ''' </summary>
    Private Sub MorningReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MorningReportToolStripMenuItem.Click
        Dim Path As String

        If m_LastSavedFileName.Trim() = "" Then
            Exit Sub
        End If

        Dim DestinationDirectory As String
        Dim BlanksDirectory As String

        Dim Res As MsgBoxResult

        Dim ReportName As String
        Dim DestinationName As String

        Dim ReportBlank As String


        DestinationDirectory = My.Computer.FileSystem.GetParentPath(m_LastSavedFileName) & "\Reports"
        BlanksDirectory = My.Application.Info.DirectoryPath & "\Blanks"

        DestinationName = ""

        If Not My.Computer.FileSystem.DirectoryExists(DestinationDirectory) Then
            My.Computer.FileSystem.CreateDirectory(DestinationDirectory)
        End If

        If Not My.Computer.FileSystem.DirectoryExists(BlanksDirectory) Then
            My.Computer.FileSystem.CreateDirectory(BlanksDirectory)
        End If

        ' Yes chooses the hub blank, No the fax blank, and Cancel stops before any file is copied.
        Res = MsgBox("Do you want a hub report?", MsgBoxStyle.YesNoCancel)

        If Res = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        If Res = MsgBoxResult.Yes Then
            ReportBlank = "Report.blank.hub.xls"
        Else
            ReportBlank = "Report.blank.fax.xls"
        End If

        ' The new name keeps the blank's suffix: Report.blank.hub.xls becomes Report followed by
        ' day-month-year, a space, and the last two characters of the short time, such as AM or PM
        ' where that is how short times end.
        Dim TimePart As String = Microsoft.VisualBasic.Right(Now.ToShortTimeString, 2)
        DestinationName = ReportBlank.Replace("Report", "Report" & (Now.Day).ToString.Trim & "-" & _
                                              (Now.Month).ToString.Trim & "-" & _
                                              (Now.Year).ToString.Trim & " " & TimePart)

        ReportName = BlanksDirectory & "\" & ReportBlank

        Path = DestinationDirectory & "\" & DestinationName

        If Not My.Computer.FileSystem.FileExists(ReportName) Then
            Exit Sub
        End If

        ' An existing report with the same name is not overwritten, so a second request in the
        ' same naming period opens the existing copy.
        If Not My.Computer.FileSystem.FileExists(Path) Then
            My.Computer.FileSystem.CopyFile(ReportName, Path)
        End If

        InitMorningReport(Path)

    End Sub

    ''' <summary>
    ''' Dir returns an empty string for a missing path, which is reported before Excel is asked to
    ''' open it; the workbook is left open in a visible Excel instance for the user.
    ''' </summary>
    Private Sub InitMorningReport(ByVal Report)
        Dim XL_Report As New Excel.Application
        Dim WB_Report As Excel.Workbook

        If Dir(Report.ToString) = "" Then
            MsgBox(Report.ToString & " Not Found")
            Exit Sub
        End If

        WB_Report = XL_Report.Workbooks.Open(Report.ToString)
        XL_Report.Visible = True
    End Sub

    ''' <summary>
    ''' Curve kinds are told apart by the runtime type of their NullData; the first non-Nothing
    ''' curve whose NullData is a T is returned, or Nothing when none match.
    ''' </summary>
    Private Function FindDataCurve(Of T)(ByRef Curves() As clsDataCurve) As clsDataCurve
        For Each Curve As clsDataCurve In Curves
            If Curve Is Nothing Then
                Continue For
            End If
            If TypeOf Curve.NullData Is T Then
                Return Curve
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Only the first percent-porosity curve is filled, and the screen is redrawn after the dialog
    ''' closes.
    ''' </summary>
    Private Sub FillRangePercentPorosityToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FillRangePercentPorosityToolStripMenuItem.Click
        Dim Curves() As clsDataCurve = AllTracks.AllDataCurves()
        Dim Curve As clsDataCurve = FindDataCurve(Of clsPercentPorosityData)(Curves)
        If Curve IsNot Nothing Then
            frmFillPercentPorosity.PercentPorosity = Curve
            frmFillPercentPorosity.ShowDialog()
            UpdateScreen()
        Else
            MsgBox("No percent porosity available")
        End If

    End Sub

    Private Sub FillRangeGrainsizeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FillRangeGrainsizeToolStripMenuItem.Click
        Dim Curves() As clsDataCurve = AllTracks.AllDataCurves()
        Dim Curve As clsDataCurve = FindDataCurve(Of clsGrainSizeData)(Curves)
        If Curve IsNot Nothing Then
            frmFillGrainsize.GrainSize = Curve
            frmFillGrainsize.ShowDialog()
            UpdateScreen()
        Else
            MsgBox("No Grainsize available")
        End If
    End Sub

    Private Sub FillRangeLithologyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FillRangeLithologyToolStripMenuItem.Click
        Dim Curves() As clsDataCurve = AllTracks.AllDataCurves()
        Dim Curve As clsDataCurve = FindDataCurve(Of clsLithoData)(Curves)
        If Curve IsNot Nothing Then
            frmFillLitho.Lithology = Curve
            frmFillLitho.AllTracks = AllTracks
            frmFillLitho.ShowDialog()
            UpdateScreen()
        Else
            MsgBox("No lithology data available")
        End If
    End Sub

    Private Sub FillRangeSNDRRNDSRTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FillRangeSNDRRNDSRTToolStripMenuItem.Click
        Dim Curves() As clsDataCurve = AllTracks.AllDataCurves()
        Dim Curve As clsDataCurve = FindDataCurve(Of clsRNDSRTSNDRData)(Curves)
        If Curve IsNot Nothing Then
            frmFillSNDRRNDSRT.SNDRRNDSRTData = Curve
            frmFillSNDRRNDSRT.ShowDialog()
            UpdateScreen()
        Else
            MsgBox("No Sneider/Sorting/Rounding available")
        End If
    End Sub

    ''' <summary>
    ''' The current log is saved before the backup prompt, so the backup includes the latest edits;
    ''' Restore does the same before restoring.
    ''' </summary>
    Private Sub BackupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BackupToolStripMenuItem.Click

        SaveLast()

        PromptToBackup()
    End Sub

    Private Sub RestoreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RestoreToolStripMenuItem.Click
        SaveLast()

        PromptToRestore()
    End Sub

    ''' <summary>
    ''' Select Case matches exact values, so a battery status that combines flags, such as Critical
    ''' together with Charging, matches neither case.
    ''' </summary>
    Private Sub PowerModeChanged(ByVal Sender As Object, ByVal e As Microsoft.Win32.PowerModeChangedEventArgs)
        Select Case SystemInformation.PowerStatus.BatteryChargeStatus
            Case BatteryChargeStatus.Low
                MsgBox("Battery is running low", MsgBoxStyle.Critical)
            Case BatteryChargeStatus.Critical
                MsgBox("Battery is critically low,program will exit", MsgBoxStyle.Critical)
                SaveLast()
                Me.Close()
        End Select

        ' A suspend also saves and closes, even when the battery check above has already done so.
        Select Case e.Mode
            Case Microsoft.Win32.PowerModes.Suspend
                SaveLast()
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' The log is saved before the form closes so that unsaved work survives a logoff or shutdown.
    ''' </summary>
    Private Sub SessionEnding(ByVal Sender As Object, ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        SaveLast()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Depth is turned into a scroll position by dividing by the track step and rounding: step 0.5
    ''' and depth 100.25 give 200.505, which is stored as 201.
    ''' </summary>
    Private Sub btnGoToDepth_Click(sender As Object, e As EventArgs) Handles btnGoToDepth.Click
        ' Locate at this depth
        Dim Increment As Double
        Dim Depth As Double
        Dim ScrollValue As Integer

        If m_LastSavedFileName = "" Then
            MsgBox("Please open a log")
            Exit Sub
        End If

        Increment = AllTracks.StepSize

        Depth = Val(InputBox("Enter Depth to go to."))

        ScrollValue = Depth / Increment + 0.005

        ' Values are clamped to the range that the scrollbar UI can reach, Minimum up to Maximum
        ' minus LargeChange, and a clamped value ends the handler.
        If ScrollValue < HScrollBar1.Minimum Then
            HScrollBar1.Value = HScrollBar1.Minimum
            Exit Sub
        End If
        If ScrollValue > (HScrollBar1.Maximum - HScrollBar1.LargeChange) Then
            HScrollBar1.Value = HScrollBar1.Maximum - HScrollBar1.LargeChange
            Exit Sub
        End If

        HScrollBar1.Value = ScrollValue

    End Sub

    Private Sub FormationLookupWizardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FormationLookupWizardToolStripMenuItem.Click
        frmFormationWizard.ShowDialog()
    End Sub

    ''' <summary>
    ''' Looks for the first curve named TVD, ignoring case; with no open log, no tracks or no such
    ''' curve, it returns without a message.
    ''' </summary>
    Private Sub TVDBorePlannerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TVDBorePlannerToolStripMenuItem.Click
        Dim Curves() As clsDataCurve
        Dim Data As clsDataCurve
        Dim TVDCurve As clsDataCurve = Nothing
        Dim Units As String

        If m_LastSavedFileName = "" Then
            Exit Sub
        End If

        If AllTracks Is Nothing Then
            Exit Sub
        End If

        Curves = AllTracks.AllDataCurves()
        ' Unit text is taken from the header's hdrUnit entry and trimmed before it is handed to
        ' the planner.
        Units = Header.Item("hdrUnit").Trim()
        For Each Data In Curves
            If Not Data Is Nothing Then
                If Data.DataName.ToUpper = "TVD" Then
                    TVDCurve = Data
                    Exit For
                End If
            End If
        Next

        If TVDCurve Is Nothing Then
            Exit Sub
        End If

        frmTVDPlanner.CurveToSearch = TVDCurve
        frmTVDPlanner.Units = Units
        frmTVDPlanner.Show()

    End Sub

    ''' <summary>
    ''' Imports every file from the TestXMLs folder beside the executable and writes the elapsed
    ''' time to the console.
    ''' </summary>
    Private Sub XMLBatchImportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles XMLBatchImportToolStripMenuItem.Click

        Dim TestDir As String
        Dim StartTime As Long = Now.Ticks
        Dim StopTime As Long

        TestDir = My.Application.Info.DirectoryPath & "\TestXMLs"

        BatchImport(TestDir)

        StopTime = Now.Ticks

        ' A tick is 100 nanoseconds, so dividing by 10,000,000 gives seconds: 25,000,000 ticks
        ' prints 2.5.
        Console.WriteLine("Elapsed=" & ((StopTime - StartTime) / 10000000).ToString)

    End Sub


End Class
