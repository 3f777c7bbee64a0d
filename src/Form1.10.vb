' Adds the main window's menu commands for export, import, sample descriptions, image insertion,
' opening files by extension, the ruler line, WITS polling, background printing and a few toggles.
' The export handler checks that the well has been saved and collects placeholder curves. It then
' runs three wizard pages and writes each ticked format twice through strmWrtrAllText, with
' DoExport deciding which formats run. Several import and edit handlers share one pattern:
' AddToUndo, hand AllTracks and Updater to a form, AddOwnedWindow, show it, then UpdateScreen.
' m_LastSavedFileName is shared state: export, sample-description expansion and the WITS test all
' stop while it is blank.
Imports System.Xml
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System
Imports System.Runtime.InteropServices
Imports System.drawing
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "ImportExportText"

#Region "Press Print Button"
    ''' <summary>
    ''' Collects options through three wizard pages and writes every format the user ticked. Each
    ''' file goes both to the chosen folder and to the ExportData folder beside the saved well. A
    ''' failure in any format is reported through ErrorEvent and ends the export there, so later
    ''' formats are not written. The Finally block hides the progress form on every exit inside the
    ''' Try.
    ''' </summary>
    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem.Click
        Dim AllNullData() As clsDataCurve
        Dim d2, d1 As Double
        Dim xsd As String
        ' Both the track collection and the header are needed, and AllDataCurves is called on
        ' AllTracks just below.
        If AllTracks Is Nothing OrElse Header Is Nothing Then
            Exit Sub
        End If
        AllNullData = AllTracks.AllDataCurves()

        Dim DataIndex As Integer
        Dim WellLocation As String

#Region "Init & Error Checking"
        ' xsd and WellLocation are only passed on to the GEOLOG ASCII writer.
        xsd = Header.Item("txtUWI")
        WellLocation = ModGPNarrowHeader.WellLocation(Header)
        Dim AllTracksTracks() As clsTrackItem
        AllTracksTracks = AllTracks.AllTrackItems
        ' Val returns 0 for non-numeric text, so a missing or bad step size reaches the
        ' placeholder curves and both GEOLOG writers as 0.
        Dim WellStepSizeX As Double = Val(Header.Item("hdrWellStepSize"))
        Dim ExportDirRoot As String = ""

        Try
            ' Exports are anchored to the saved well file: a well saved as Wells\A.gpx gives
            ' Wells\ExportData\. The trailing separator lets file names be appended directly.
            If m_LastSavedFileName <> "" Then
                ExportDirRoot = My.Computer.FileSystem.GetParentPath(m_LastSavedFileName) & "\ExportData\"
            Else
                MsgBox("Save your well first")
                Exit Sub
            End If

            If AllTracks Is Nothing Then
                Exit Sub
            End If
            If Header Is Nothing Then
                Exit Sub
            End If

            If Not My.Computer.FileSystem.DirectoryExists(ExportDirRoot) Then
                My.Computer.FileSystem.CreateDirectory(ExportDirRoot)
            End If

            RemoveOwnedWindows()
#End Region
#Region "Setup Dummy Curves"
            ' FindDepthLimits fills d2 and d1, which bound the placeholder curves below; d2 later
            ' becomes hdrWellStart and d1 hdrWellEnd.
            AllTracks.FindDepthLimits(d2, d1)

            ' Each of the four curve kinds starts from InitNullDataCurve over the well's depth
            ' range and step size. The scan below replaces it with the well's own curve of that
            ' kind when one exists.
            Dim dummyLithoData As clsDataCurve = InitNullDataCurve(d2, d1, WellStepSizeX, New clsLithoData)
            Dim dummyGrainData As clsDataCurve = InitNullDataCurve(d2, d1, WellStepSizeX, New clsGrainSizeData)
            Dim dummyPercentPorosityData As clsDataCurve = InitNullDataCurve(d2, d1, WellStepSizeX, New clsPercentPorosityData)
            Dim rndsrtsndrData As clsDataCurve = InitNullDataCurve(d2, d1, WellStepSizeX, New clsRNDSRTSNDRData)
            ' LASForDratara is called with Nothing for both arguments before the scan, and again
            ' with the porosity and grain curves after it, so the second call sees the well's own
            ' curves where they exist.
            LASForDratara(Nothing, Nothing)
            ' The scan stops at the first Nothing entry of AllNullData, so such an entry must mark
            ' the end. Curves are matched by the type of their NullData, and when several share a
            ' type the last one found is kept.
            While Not AllNullData(DataIndex) Is Nothing
                If (TypeOf AllNullData(DataIndex).NullData Is clsLithoData) Then
                    dummyLithoData = AllNullData(DataIndex)
                ElseIf (TypeOf AllNullData(DataIndex).NullData Is clsGrainSizeData) Then
                    dummyGrainData = AllNullData(DataIndex)
                ElseIf (TypeOf AllNullData(DataIndex).NullData Is clsPercentPorosityData) Then
                    dummyPercentPorosityData = AllNullData(DataIndex)
                ElseIf (TypeOf AllNullData(DataIndex).NullData Is clsRNDSRTSNDRData) Then
                    rndsrtsndrData = AllNullData(DataIndex)
                End If
                DataIndex = DataIndex + 1
            End While
            LASForDratara(dummyPercentPorosityData, dummyGrainData)


#End Region
#Region "Output Files"

#Region "Get Options"
            ' Each wizard page can cancel the whole export. Page 1 yields the format labels, page
            ' 2 the curves and points per line, and page 3 the file prefix and folder.
            frmExportWizardPage1.ShowDialog()
            If Not frmExportWizardPage1.PressedNext Then
                Exit Sub
            End If
            Dim DestinationDatabases() As String = frmExportWizardPage1.DatabasesToExport

            frmExportWizardPage2.AllTracks = AllTracks
            frmExportWizardPage2.Updater = Updater
            frmExportWizardPage2.ShowDialog()
            If Not frmExportWizardPage2.PressedNext Then
                Exit Sub
            End If
            Dim SelectedTracks() As clsDataCurve

            SelectedTracks = frmExportWizardPage2.SelectedCurves
            Dim PointsPerLine As Integer
            PointsPerLine = frmExportWizardPage2.PointsPerLine

            frmExportWizardPage3.FilePrefix = m_LastSavedFileName
            frmExportWizardPage3.ShowDialog()
            If Not frmExportWizardPage3.PressedOK Then
                Exit Sub
            End If

            Dim prefix, DestinationPath As String
            Dim StatusAnswer As Boolean
            prefix = frmExportWizardPage3.FilePrefix
            DestinationPath = frmExportWizardPage3.FilePath

            ' A destination that is blank or names a missing folder falls back to ExportDirRoot.
            ' Names are formed by plain concatenation, so a chosen folder must end in a separator:
            ' Out\ with prefix Well1 gives Out\Well1.LAS.
            If DestinationPath.Trim <> "" And Not My.Computer.FileSystem.DirectoryExists(DestinationPath) Then
                DestinationPath = ExportDirRoot
            End If
            If DestinationPath.Trim = "" Then
                DestinationPath = ExportDirRoot
            End If
            AllTracks.FindDepthLimits(d2, d1)
            ' The depth range is stored in Header as text so that it is part of the header handed
            ' to the writers below.
            Header.Add("hdrWellStart", d2.ToString())
            Header.Add("hdrWellEnd", d1.ToString())

#End Region
            ' Centres the progress form over the main window: a window 800 wide at Left 100 and a
            ' form 300 wide give Left = 100 + 250 = 350.
            FrmProgress.Show(Me)
            FrmProgress.Left = Me.Left + ((Me.Width - FrmProgress.Width) / 2)
            FrmProgress.Top = Me.Top + ((Me.Height - FrmProgress.Height) / 2)
            FrmProgress.ProgressBar1.Value = 0
            FrmProgress.lblprogress.Text = ""

#Region "Synopsis"
            If DoExport(DestinationDatabases, "Synopsis") Then
                'Export Header Information
                Try
                    ExportSynopsis(DestinationPath, Header, prefix, ExportDirRoot)
                Catch ex As Exception
                    ErrorEvent(ex)
                    Exit Sub
                End Try
            End If
#End Region
            ' Each of the eight format steps up to WITSML 1.3 adds 11 whether or not it ran, so
            ' the bar ends at 88. The "###" format drops leading zeros, so the first step shows
            ' 11%.
            FrmProgress.ProgressBar1.Value = FrmProgress.ProgressBar1.Value + 11
            FrmProgress.lblprogress.Text = Format(FrmProgress.ProgressBar1.Value, "###") & "%"

#Region "LAS2.0"
            If DoExport(DestinationDatabases, "LAS 2.0") Then
                ' LAS3 and LASProject keep their values after the export, so each LAS block sets
                ' both before building; when LAS 3.0 also runs, they are left at the LAS 3.0
                ' values.
                LAS3 = False
                LASProject = Nothing 'dont output new LAS 3.0 features
                Dim LASFile As String
                LASFile = CreateLASHeader(Header, SelectedTracks, PointsPerLine)
                LASFile = LASFile & CreateLASData(Header, SelectedTracks, PointsPerLine)

                Try
                    strmWrtrAllText(DestinationPath.Trim & prefix.Trim & ".LAS", LASFile)
                    strmWrtrAllText(ExportDirRoot & prefix.Trim & ".LAS", LASFile)
                Catch ex As Exception
                    ErrorEvent(ex)
                    Exit Sub
                End Try
            End If
#End Region
            FrmProgress.ProgressBar1.Value = FrmProgress.ProgressBar1.Value + 11
            FrmProgress.lblprogress.Text = Format(FrmProgress.ProgressBar1.Value, "###") & "%"

#Region "LAS3.0"
            If DoExport(DestinationDatabases, "LAS 3.0") Then

                LAS3 = True
                LASProject = AllTracks
                Dim LASFile As String
                ' LAS 3.0 uses a fixed 2 where LAS 2.0 passes the user's PointsPerLine. Its header
                ' comes from CreateLAS3Header, while the data section comes from the same
                ' CreateLASData.
                LASFile = CreateLAS3Header(Header, SelectedTracks, 2)
                LASFile = LASFile & CreateLASData(Header, SelectedTracks, 2)

                Try
                    strmWrtrAllText(DestinationPath.Trim & prefix.Trim & ".LAS3", LASFile)
                    strmWrtrAllText(ExportDirRoot & prefix.Trim & ".LAS3", LASFile)
                Catch ex As Exception
                    ErrorEvent(ex)
                    Exit Sub
                End Try
            End If
#End Region
            FrmProgress.ProgressBar1.Value = FrmProgress.ProgressBar1.Value + 11
            FrmProgress.lblprogress.Text = Format(FrmProgress.ProgressBar1.Value, "###") & "%"

#Region "XML"
            If DoExport(DestinationDatabases, "XML") Then
                Dim XMLExport As String
                XMLExport = ExportXML(AllTracks, Header, SelectedTracks, PointsPerLine)
                Try
                    strmWrtrAllText(DestinationPath.Trim & prefix.Trim & ".XML", XMLExport)
                    strmWrtrAllText(ExportDirRoot & prefix.Trim & ".XML", XMLExport)
                Catch ex As Exception
                    ErrorEvent(ex)
                    Exit Sub
                End Try
            End If
#End Region
            FrmProgress.ProgressBar1.Value = FrmProgress.ProgressBar1.Value + 11
            FrmProgress.lblprogress.Text = Format(FrmProgress.ProgressBar1.Value, "###") & "%"

#Region "Geolog ASCII"
            If DoExport(DestinationDatabases, "GEOLOG ASCII") Then

                Try
                    ' Unlike the LAS and XML blocks, the GEOLOG and WITSML writers receive base
                    ' paths ending in the prefix (plus "_" for GEOLOG) and complete the names
                    ' themselves; these paths are built without Trim.
                    ExportGEOLOGAscii(xsd, WellLocation, DestinationPath & prefix & "_", ExportDirRoot & prefix & "_", dummyLithoData, dummyGrainData, dummyPercentPorosityData, rndsrtsndrData, SelectedTracks, AllTracksTracks, WellStepSizeX, PointsPerLine)
                Catch ex As Exception
                    ErrorEvent(ex)
                    Exit Sub
                End Try
            End If
#End Region
            FrmProgress.ProgressBar1.Value = FrmProgress.ProgressBar1.Value + 11
            FrmProgress.lblprogress.Text = Format(FrmProgress.ProgressBar1.Value, "###") & "%"

#Region "Geolog DAT"
            If DoExport(DestinationDatabases, "GEOLOG DAT") Then
                Try
                    ExportGeologDAT(DestinationPath & prefix & "_", ExportDirRoot & prefix & "_", Header, dummyLithoData, dummyGrainData, dummyPercentPorosityData, rndsrtsndrData, SelectedTracks, AllTracksTracks, WellStepSizeX, PointsPerLine)
                Catch ex As Exception
                    ErrorEvent(ex)
                    Exit Sub
                End Try
            End If
#End Region
            FrmProgress.ProgressBar1.Value = FrmProgress.ProgressBar1.Value + 11
            FrmProgress.lblprogress.Text = Format(FrmProgress.ProgressBar1.Value, "###") & "%"

#Region "WITSML 1.2"
            If DoExport(DestinationDatabases, "WITSML 1.2") Then
                ' The WITSML writers signal failure by returning False, not by throwing. False
                ' stops the remaining formats with no message from this method, and the Finally
                ' block still hides the progress form.
                StatusAnswer = CreateWITSML120(AllTracks, Header, SelectedTracks, PointsPerLine, DestinationPath & prefix, ExportDirRoot & prefix)
                If Not StatusAnswer Then
                    Exit Sub
                End If

            End If
#End Region
            FrmProgress.ProgressBar1.Value = FrmProgress.ProgressBar1.Value + 11
            FrmProgress.lblprogress.Text = Format(FrmProgress.ProgressBar1.Value, "###") & "%"

#Region "WITSML 1.3"
            If DoExport(DestinationDatabases, "WITSML 1.3") Then
                StatusAnswer = CreateWITSML131(AllTracks, Header, SelectedTracks, PointsPerLine, DestinationPath & prefix, ExportDirRoot & prefix)
                If Not StatusAnswer Then
                    Exit Sub
                End If

            End If
#End Region
            FrmProgress.ProgressBar1.Value = FrmProgress.ProgressBar1.Value + 11
            FrmProgress.lblprogress.Text = Format(FrmProgress.ProgressBar1.Value, "###") & "%"

#Region "GPNETXML"
            Dim gp_netxml As New System.text.StringBuilder
            ' One GPNETXML root wraps the header record and the track data, each indented by a
            ' tab. There is no inner Try, so a write failure, or a Header that is not a
            ' clsGPXHeader, goes to the outer handler.
            If DoExport(DestinationDatabases, "GPNETXML") Then
                gp_netxml.AppendLine("<?xml version='1.0' standalone='yes' ?>")
                gp_netxml.AppendLine("<GPNETXML>")
                gp_netxml.Append(CType(Header, clsGPXHeader).ExportXMLRecord(vbTab, "GPNET_Header"))
                gp_netxml.Append(AllTracks.ExportXMLData(vbTab))
                gp_netxml.AppendLine("</GPNETXML>")
                strmWrtrAllText(DestinationPath.Trim & prefix.Trim & ".GXML", gp_netxml.ToString)
                strmWrtrAllText(ExportDirRoot & prefix.Trim & ".GXML", gp_netxml.ToString)
            End If
#End Region

            FrmProgress.Hide()
            ' Reached only when every chosen format has finished without stopping the export.
            MsgBox("Done")
#End Region

        Catch ex As Exception
            ErrorEvent(ex)
        Finally
            FrmProgress.Hide()
        End Try

    End Sub

    Private t As Integer
    ''' <summary>
    ''' Overwrites Filename with Data in Encoding.Default through a 3,000,000-character buffer. The
    ''' DoEvents calls before and after let the window and progress form repaint around each
    ''' blocking write.
    ''' </summary>
    Sub strmWrtrAllText(ByVal Filename As String, ByVal Data As String)
        Application.DoEvents()
        Dim sw As New System.IO.StreamWriter(Filename, False, System.Text.Encoding.Default, 3000000)
        sw.Write(Data)
        sw.Flush()
        sw.Close()
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Looks for an exact match of DB among the labels chosen on page 1, such as "LAS 2.0". An
    ''' empty array gives UBound -1, so the loop never runs and the result is False.
    ''' </summary>
    Private Function DoExport(ByVal args() As String, ByVal DB As String) As Boolean
        For t As Integer = 0 To UBound(args)
            If args(t) = DB Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The undo snapshot is taken before the modal import dialog receives AllTracks, and the screen
    ''' is redrawn after the dialog closes so imported curves appear.
    ''' </summary>
    Private Sub AsciiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AsciiToolStripMenuItem.Click
        AddToUndo(AllTracks)
        frmImportAscii.AllTracks = AllTracks
        frmImportAscii.Updater = Updater
        AddOwnedWindow(frmImportAscii)
        frmImportAscii.ShowDialog()
        UpdateScreen()
    End Sub
    ''' <summary>
    ''' DisableZoom and EnableZoom switch the zoom box and its update button together.
    ''' </summary>
    Private Sub DisableZoom()
        btnUpdate.Enabled = False
        txtZoom.Enabled = False

    End Sub
    Private Sub EnableZoom()
        btnUpdate.Enabled = True
        txtZoom.Enabled = True
    End Sub

#End Region

#End Region
#Region "Edit Data"
    ''' <summary>
    ''' Unlike the import handlers, this opens the edit window modeless and does not call
    ''' UpdateScreen.
    ''' </summary>
    Private Sub EditData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditData.Click
        If AllTracks Is Nothing Then
            Exit Sub
        End If
        AddToUndo(AllTracks)

        frmMultipleEdits.Let_AllTracks(AllTracks)
        frmMultipleEdits.DPIx = DPIx
        AddOwnedWindow(frmMultipleEdits)
        frmMultipleEdits.Show()
    End Sub
    Private Sub ImportLAS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportLAS.Click
        AddToUndo(AllTracks)
        ' Show followed by Visible = False loads the form once before its properties are set. It
        ' must be hidden again because ShowDialog throws on a form that is already visible.
        frmImportLAS.Show()
        frmImportLAS.Visible = False
        frmImportLAS.AllTracks = AllTracks
        frmImportLAS.Updater = Updater
        AddOwnedWindow(frmImportLAS)
        frmImportLAS.ShowDialog()
        UpdateScreen()
    End Sub

    Private Sub ImportSurveys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportSurveys.Click
        AddToUndo(AllTracks)
        ' Opens modeless with no redraw here; an undo snapshot is still taken first.
        frmImportSurvey.Show()
        frmImportSurvey.AllTracks = AllTracks
        frmImportSurvey.Updater = Updater
        AddOwnedWindow(frmImportSurvey)

    End Sub

    Private Sub MnuDictionary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDictionary.Click
        RemoveOwnedWindows()
        frmDictionary.Show()
        AddOwnedWindow(frmDictionary)

    End Sub
#End Region

    ''' <summary>
    ''' Needs a saved well. It creates SampleDesc beside the well file and sets the automatic copy
    ''' to the well file's own name there, so Wells\A.gpx gives Wells\SampleDesc\A.gpx. Both the
    ''' track choice and the reused wizard page 3, prefilled with SampleDesc, can cancel.
    ''' </summary>
    Private Sub ExpandSampleDescriptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandSampleDescriptionsToolStripMenuItem.Click
        Dim OutputFile As String
        Dim OutputAutoCopy As String = ""
        Dim DictDir As String

        If m_LastSavedFileName = "" Then
            MsgBox("Save your well first.")
            Exit Sub
        End If

        DictDir = My.Computer.FileSystem.GetParentPath(m_LastSavedFileName) & "\SampleDesc"
        If Not My.Computer.FileSystem.DirectoryExists(DictDir) Then
            My.Computer.FileSystem.CreateDirectory(DictDir)
        End If

        OutputAutoCopy = DictDir & "\" & My.Computer.FileSystem.GetName(m_LastSavedFileName)
        RemoveOwnedWindows()

        frmSelectTrack.AllTracks = AllTracks
        frmSelectTrack.Updater = Updater
        AddOwnedWindow(frmSelectTrack)
        frmSelectTrack.ShowDialog()
        If Not frmSelectTrack.PressedNext Then
            Exit Sub
        End If
        AddOwnedWindow(frmExportWizardPage3)
        frmExportWizardPage3.FilePrefix = m_LastSavedFileName
        frmExportWizardPage3.FilePath = DictDir
        frmExportWizardPage3.ShowDialog()
        If Not frmExportWizardPage3.PressedOK Then
            Exit Sub
        End If

        ' The folder and prefix from page 3 are joined exactly as entered, then ".txt" is added.
        OutputFile = frmExportWizardPage3.FilePath + frmExportWizardPage3.FilePrefix + ".txt"

        Dim SelectedTrack As clsTrackItem = frmSelectTrack.SelectedTrack
        Try
            ' The chosen track and both paths go to frmDictionaryEntry, which runs modally. Errors
            ' during setup or inside the dialog are reported through ErrorEvent.
            RemoveOwnedWindows()
            frmDictionaryEntry.OutputFile = OutputFile
            frmDictionaryEntry.SaveCopy = OutputAutoCopy
            frmDictionaryEntry.Track = SelectedTrack

            AddOwnedWindow(frmDictionaryEntry)
            frmDictionaryEntry.ShowDialog()
        Catch ex As Exception
            ErrorEvent(ex)
        End Try

    End Sub





    ''' <summary>
    ''' ImageMode is cleared first, so a cancelled dialog, an oversized file or an unsupported
    ''' format all leave image mode off. The limit is 1024 * 1000 = 1,024,000 bytes, a little under
    ''' 1,048,576, and a file of exactly 1,024,000 bytes is rejected.
    ''' </summary>
    Private Sub InsertImageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertImageToolStripMenuItem.Click
        Dim answer As Integer
        ImageMode = False
        answer = dlgOpenImage.ShowDialog
        If answer = System.Windows.Forms.DialogResult.OK Then
            If My.Computer.FileSystem.GetFileInfo(dlgOpenImage.FileName).Length < (1024 * 1000) Then
                If Not LegalImage(dlgOpenImage.FileName) Then
                    MsgBox("Unsupported Image file format")
                    Exit Sub
                End If
                ImageMode = True
                DrawPictureCursor(Image.FromFile(dlgOpenImage.FileName), Cursor)
                Cursor = GetValidCursor()

            Else
                MsgBox("File too big to import", vbCritical)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Tries .hbin, then .zip, then .enc files in the top level of SourceDirectory and returns the
    ''' first file picked. An empty group, or a cancelled pick list, passes on to the next
    ''' extension. For example, no .hbin and a single .zip returns that .zip without any dialog.
    ''' </summary>
    Private Function SelectFileToOpen(ByVal SourceDirectory As String) As String
        Dim CurrentFile As String
        Dim AllFiles As New Collection
        For Each CurrentFile In My.Computer.FileSystem.GetFiles(SourceDirectory, FileIO.SearchOption.SearchTopLevelOnly, "*.hbin")
            AllFiles.Add(CurrentFile)
        Next
        Dim SelectedFile As String
        If AllFiles.Count > 0 Then
            SelectedFile = PromptForFile(AllFiles, SourceDirectory)
            If SelectedFile.Trim <> "" Then Return SelectedFile
        End If
        ' Clearing the collection lets the next extension's search start from an empty list.
        AllFiles.Clear()

        If AllFiles.Count = 0 Then
            For Each CurrentFile In My.Computer.FileSystem.GetFiles(SourceDirectory, FileIO.SearchOption.SearchTopLevelOnly, "*.zip")
                AllFiles.Add(CurrentFile)
            Next
        End If
        If AllFiles.Count > 0 Then
            SelectedFile = PromptForFile(AllFiles, SourceDirectory)
            If SelectedFile.Trim <> "" Then Return SelectedFile
        End If
        AllFiles.Clear()

        If AllFiles.Count = 0 Then
            For Each CurrentFile In My.Computer.FileSystem.GetFiles(SourceDirectory, FileIO.SearchOption.SearchTopLevelOnly, "*.enc")
                AllFiles.Add(CurrentFile)
            Next
        End If

        If AllFiles.Count > 0 Then
            SelectedFile = PromptForFile(AllFiles, SourceDirectory)
            If SelectedFile.Trim <> "" Then Return SelectedFile
        End If

        MsgBox("No data selected or found")
        Return ""
    End Function
    ''' <summary>
    ''' A single file is returned as the full path GetFiles gave, with no dialog. For several files,
    ''' SelectedFile is joined to SourceDirectory with a backslash, so it is treated as a name
    ''' inside that folder. Collection indexes start at 1, and a blank pick after OK also gives "".
    ''' </summary>
    Private Function PromptForFile(ByVal AllFiles As Collection, ByVal SourceDirectory As String) As String
        'Return File or ""
        If AllFiles.Count <= 0 Then
            Return ""
        ElseIf AllFiles.Count = 1 Then
            Return AllFiles.Item(1)
        Else
            'show files to pick from
            Dim FileName As String
            RemoveOwnedWindows()
            frmSelectFileToOpen.AllFiles = AllFiles
            AddOwnedWindow(frmSelectFileToOpen)
            frmSelectFileToOpen.ShowDialog()
            If frmSelectFileToOpen.PressedOK Then
                FileName = frmSelectFileToOpen.SelectedFile
                If FileName.Trim <> "" Then Return SourceDirectory & "\" & FileName
            Else
                Return "" ' exit
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Takes an undo snapshot, edits annotations modally, then redraws.
    ''' </summary>
    Private Sub MnuAnnotations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAnnotations.Click
        AddToUndo(AllTracks)
        frmEditAnnotations.Messages = Updater
        frmEditAnnotations.Tracks = AllTracks
        AddOwnedWindow(frmEditAnnotations)
        frmEditAnnotations.ShowDialog()
        UpdateScreen()
    End Sub

#Region "Ruler routines"
    Private Sub DisableRuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisableRuler.Click
        ' Both states leave pctRuler2 with the default cursor; only the menu caption changes,
        ' naming what the next click will do.
        RulerEnable = Not RulerEnable
        SetRulerState()
    End Sub
    Private Sub SetRulerState()
        If RulerEnable Then
            DisableRuler.Text = "Disable"
            pctRuler2.Cursor = System.Windows.Forms.Cursors.Default
        Else
            DisableRuler.Text = "Enable"
            pctRuler2.Cursor = System.Windows.Forms.Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' Screen-coordinate ends of the line now drawn on the ruler, kept so the next call can erase
    ''' it.
    ''' </summary>
    Private LastRulerPtFrom, LastRulerPtTo As Point
    ''' <summary>
    ''' Reversible lines invert screen pixels, so drawing the same line twice erases it. The
    ''' previous line is redrawn first to remove it, then a new one is drawn across the full ruler
    ''' width at p1.Y. A Y of -1 in LastRulerPtFrom means there is no line to erase.
    ''' </summary>
    Private Sub DrawRulerLine(ByVal p1 As Point)
        Dim g_p1, g_p2 As Point
        If LastRulerPtFrom.Y <> -1 Then
            g_p1 = LastRulerPtFrom
            g_p2 = LastRulerPtTo
            ControlPaint.DrawReversibleLine(g_p1, g_p2, Color.Red)
        End If

        'convert to screen
        p1.X = 0
        ' DrawReversibleLine takes screen coordinates, so both ends are converted from the ruler's
        ' client area: a ruler 40 wide with p1.Y 100 gives client points (0,100) and (40,100).
        g_p1 = pctRuler2.PointToScreen(p1)
        p1.X = pctRuler2.Width
        g_p2 = pctRuler2.PointToScreen(p1)

        ControlPaint.DrawReversibleLine(g_p1, g_p2, Color.Red)

        LastRulerPtFrom = g_p1
        LastRulerPtTo = g_p2
    End Sub

#End Region
    ''' <summary>
    ''' Windows API returning the system double-click interval in milliseconds.
    ''' </summary>
    Public Declare Function GetDoubleClickTime Lib "user32" () As Integer

#Region "WITS"

    ''' <summary>
    ''' Under On Error Resume Next a failing port setup or Open is reported and the timer is
    ''' switched off again. Nothing happens until the well has been saved.
    ''' </summary>
    Private Sub TestWitsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestWitsToolStripMenuItem.Click
        On Error Resume Next
        If m_LastSavedFileName = "" Then Exit Sub
        RemoveOwnedWindows()
        Call ModWitsInterface.AssignWitsChannels(AllTracks)
        ' PressedOK is read from the channel dialog after AssignWitsChannels. OK starts the port
        ' and polling; any other result stops the timer and closes the port, so cancelling also
        ' ends a running feed.
        If frmSetWitsDataCurves.PressedOK Then
            ' Clears errors that were ignored earlier, so the check after Open reflects only
            ' InitWitsCommPort and Open.
            Err.Clear()
            InitWitsCommPort(WitsPortInterface)
            tmrWits.Enabled = True

            WitsPortInterface.Open()
            If Err.Number <> 0 Then
                tmrWits.Enabled = False
                MsgBox(Err.Description)
                Err.Clear()
            End If

        Else
            tmrWits.Enabled = False
            WitsPortInterface.Close()
        End If
    End Sub

    Private Sub tmrWits_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrWits.Tick
        ' Errors from the serial read are ignored, so they do not raise out of the handler on each
        ' tick. The flag is cleared before the redraw, and curves are redrawn only while it is
        ' set, so ticks without it do no drawing.
        On Error Resume Next
        GetDataFromSerialPort()

        If UpdatedWitsInformation Then
            UpdatedWitsInformation = False
            UpdateCurvesOnly()
        End If
    End Sub
#End Region

#Region "Background Printing..."
    Private Sub BackgroundPrinting_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundPrinting.DoWork
        ' DoWork runs on a thread-pool thread, so printing does not block the UI thread.
        GPPrintDocument.Print()

    End Sub

#End Region

    Private Sub EMailErrorlogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EMailErrorlogToolStripMenuItem.Click
        MailErrorLog()
    End Sub

    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Every resize redraws the whole screen.
        UpdateScreen()
    End Sub

    Private Sub EditArrowsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditArrowsToolStripMenuItem.Click
        EditArrow()
    End Sub
    ''' <summary>
    ''' DrawArrow, the menu check and toolbar button 18 (zero-based, the nineteenth) are kept in
    ''' step, so this depends on the toolbar's button order.
    ''' </summary>
    Private Sub EditArrow()
        DrawArrow = Not DrawArrow
        EditArrowsToolStripMenuItem.Checked = DrawArrow
        GPToolBar.Buttons(18).Pushed = DrawArrow
    End Sub

    ''' <summary>
    ''' The four hidden items differ only in the category passed with "LithologyType": Lithology,
    ''' Accessory, Fossil or Stringer. Each then turns MultiSelect off.
    ''' </summary>
    Private Sub Hidden1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hidden1ToolStripMenuItem.Click
        AddSelectedSymbol("LithologyType", "Lithology")
        MultiSelect = False
    End Sub

    Private Sub Hidden2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hidden2ToolStripMenuItem.Click
        AddSelectedSymbol("LithologyType", "Accessory")
        MultiSelect = False
    End Sub

    Private Sub Hidden3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hidden3ToolStripMenuItem.Click
        AddSelectedSymbol("LithologyType", "Fossil")
        MultiSelect = False
    End Sub

    Private Sub Hidden4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hidden4ToolStripMenuItem.Click
        AddSelectedSymbol("LithologyType", "Stringer")
        MultiSelect = False
    End Sub
End Class
