' Form1 handles the toolbar and menu commands of the well-log editor: new, open, save, print,
' depth-range edits, opening a Word well file, font and colour choices, and the floating text
' editor txtDescription. Tracks run across the picture box and depth runs along it, so a track's
' "Left" and "Width" in inches map to pixel rows through DPIy and the zoom from txtZoom. Text
' entry runs in a fixed order: a double-click on a track opens the editor and locks zoom and both
' scroll bars, KeyUp resizes the box as the user types, and a second double-click stores the text
' and unlocks the view. CurrentFont keeps the unzoomed font and CurrentColor the colour; each text
' box gets a copy scaled by the current zoom.
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reset to zero on each left-button drag over an editable track.
    ''' </summary>
    Private FastScrollTimer As Integer
    ''' <summary>
    ''' Depth step taken from the template dialog in FileNew; InitWellGlobals copies it to
    ''' AllTracks.StepSize.
    ''' </summary>
    Private m_StepSize As Double
    ''' <summary>
    ''' Multiplies the fixed point sizes 8, 10, 12 and 14 in the font-size menu; a ratio of 1.5
    ''' makes Medium 18 pt.
    ''' </summary>
    Private m_UnitRatio As Double
    ''' <summary>
    ''' The "objText" item of ClickedTrackToEdit, which GetCurrentTextObject creates if it is
    ''' missing.
    ''' </summary>
    Private CurrentTextObject As clsTextObject
    ''' <summary>
    ''' Depth of the text item behind a label that was double-clicked.
    ''' </summary>
    Private txtX As Double
    ''' <summary>
    ''' Top of that label in inches (pixels divided by DPIy).
    ''' </summary>
    Private txtY As Double
    ''' <summary>
    ''' Track under the pointer, set by MouseMovesOverTrack; it drives the status line and the
    ''' image-mode cursor.
    ''' </summary>
    Private MouseOverTrack As clsTrackItem
    ''' <summary>
    ''' When true, the cursor shows whether the track under the pointer has a fixed text box width.
    ''' </summary>
    Private ImageMode As Boolean
    ''' <summary>
    ''' Pixels per inch, used to turn inch positions into pixels together with the zoom percentage.
    ''' </summary>
    Private DPIx As Double
    Private DPIy As Double



    ''' <summary>
    ''' Actions depend on each button's position in GPToolBar, so reordering the buttons changes
    ''' what they do; SetBoldFont, SetItalicFont and SetUnderLineFont also update buttons 9 to 11 by
    ''' index. Index 5, index 6 and any index above 18 have no case and do nothing.
    ''' </summary>
    Private Sub ProcessToolBar(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)

        Dim intButtonIndex As Integer
        intButtonIndex = Me.GPToolBar.Buttons.IndexOf(e.Button)

        Select Case intButtonIndex
            Case 0
                ' The current project is saved and its name cleared before New or Open. If the new
                ' file is not created, the name stays empty, and Save, Print and the Wellfile
                ' command then do nothing.
                SaveLast()
                m_LastSavedFileName = ""
                FileNew()
            Case 1
                SaveLast()
                m_LastSavedFileName = ""
                OpenFile()
            Case 2 ' Save
                SaveLast()
            Case 3 ' Print Preview
                PrintPreview()
            Case 4
                PrintDocument()
            Case 7 ' Delete Mode
                SetDeleteMode()
            Case 8 ' Undo
                UndoMenu()


            Case 9 ' Bold
                SetBoldFont()
            Case 10 ' Italic
                SetItalicFont()
            Case 11 ' Underline
                SetUnderLineFont()

            Case 12
                txtDescription.TextAlign = HorizontalAlignment.Left
            Case 13
                txtDescription.TextAlign = HorizontalAlignment.Right


            Case 14
                ' Each symbol button calls ToggleLithoSelect and then forces its own button down.
                ' The second argument of AddSelectedSymbol picks the symbol category.
                ToggleLithoSelect()
                Me.GPToolBar.Buttons(14).Pushed = True
                AddSelectedSymbol("LithologyType", "Lithology")


            Case 15
                ToggleLithoSelect()
                Me.GPToolBar.Buttons(15).Pushed = True
                AddSelectedSymbol("LithologyType", "Accessory")


            Case 16
                ToggleLithoSelect()
                Me.GPToolBar.Buttons(16).Pushed = True
                AddSelectedSymbol("LithologyType", "Fossil")
            Case 17
                ToggleLithoSelect()
                Me.GPToolBar.Buttons(17).Pushed = True
                AddSelectedSymbol("LithologyType", "Stringer")

            Case 18
                EditArrow()

        End Select

    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        ' The menu path closes the owned tool windows and forces portrait before the shared print
        ' routine runs.
        RemoveOwnedWindows()
        PrintLandscape = False
        PrintDocument()
    End Sub

    Private Sub PrintDocument()
        ' Printing needs a saved project, a setup that PrintingSetupOK accepts, and the Print
        ' button pressed in frmPrintOptions. If any check fails, the method returns without a
        ' message.
        If m_LastSavedFileName.Trim = "" Then Exit Sub
        PrintLandscape = False
        If Not PrintingSetupOK() Then Exit Sub
        If Not frmPrintOptions.PressedPrint Then Exit Sub

        If Not MyPrinterSettings Is Nothing Then
            GPPrintDocument.PrinterSettings = MyPrinterSettings
            ' A TIFF's pages are drawn into bitmaps, not printed: mono can't cancel a started print.
            If CreateTIFFBitmap Then GPPrintDocument.PrintController = New PreviewPrintController Else GPPrintDocument.PrintController = New StandardPrintController
            GPPrintDocument.Print()
            ' The status text is set only after Print returns.
            lblStatus.Text = "Printing"
        Else
            MsgBox("Setup printer first")
        End If

    End Sub

    ''' <summary>
    ''' Scroll positions are counted in depth steps, not depth units. For example, top 100, bottom
    ''' 350 and step 0.5 give Minimum 200, Maximum 700 and Value 200. The added 0.0001 pushes an
    ''' exact .5 quotient past CInt's round-to-even, so 2.5 becomes 3 and not 2. If the bottom is
    ''' not below the top, the scroll bar is left unchanged.
    ''' </summary>
    Public Sub InitLogSideGui(ByVal MyTracks As clsTrackObject)

        Dim LDepthTop As Double
        Dim LDepthBottom As Double

        Dim StepSize As Double


        StepSize = MyTracks.StepSize

        MyTracks.FindDepthLimits(LDepthTop, LDepthBottom)
        If LDepthBottom > LDepthTop Then
            HScrollBar1.Minimum = CInt(LDepthTop / StepSize + 0.0001)
            HScrollBar1.Maximum = CInt(LDepthBottom / StepSize + 0.0001)
            HScrollBar1.Value = CInt(LDepthTop / StepSize + 0.0001)
        End If
    End Sub


    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove



        Dim ptData As Double = 0
        Dim LDepth As Double
        Dim TempStr As String

        ' Events outside the picture box are ignored; while a button is held, a captured mouse can
        ' report such coordinates.
        If e.Y < 0 Or e.Y > PictureBox1.Height Then Exit Sub
        If e.X < 0 Or e.X > PictureBox1.Width Then Exit Sub

        ' Across-track position in inches: the vertical scroll value in tenths of an inch plus the
        ' pointer row divided by zoom and DPI. For example, VScroll 25, e.Y 192, zoom 200 and DPIy
        ' 96 give 2.5 + 192*100/200/96 = 3.5.
        ptData = VScrollBar1.Value * 0.1 + e.Y * 100 / GetZoom(txtZoom.Text) / DPIy
        LDepth = GetDepthFromScreen(HScrollBar1.Value, e.X)


        ' The status line is the track's own status plus, when GetLineIndex finds a column at the
        ' pointer, that column's data value.
        MouseMovesOverTrack(ptData)
        If Not MouseOverTrack Is Nothing Then
            TempStr = MouseOverTrack.GetStatus(ptData, SelectedSymbols)

            If GetLineIndex(e.X) >= 0 Then TempStr = TempStr & MouseOverTrack.DataValues(GetLineIndex(e.X))
            lblTrackStatus.Text = TempStr
        End If

        If ImageMode Then
            If Not MouseOverTrack Is Nothing Then
                If MouseOverTrack.FixedTextBoxWidth Then
                    Me.Cursor = ModMakeCustomCursor.GetValidCursor
                Else
                    Me.Cursor = ModMakeCustomCursor.GetInvalidCursor()
                End If
            End If
        End If

        ' Editing goes on only while the left button is down over a track that was clicked. In
        ' arrow mode the move goes to the arrow module; otherwise the track is edited and the
        ' picture is repainted.
        If Not e.Button = Windows.Forms.MouseButtons.Left Then Exit Sub
        If ClickedTrackToEdit Is Nothing Then Exit Sub
        If DrawArrow Then
            ModArrowEntry.ArrowMouseMove(Me, ClickedTrackToEdit, e.X, e.Y)
        Else
            TrackMouseMove(LDepth, ptData)
            FastScrollTimer = 0
            PictureBox1.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Exceptions from the track's own MouseMove go to ErrorEvent so that they do not escape the
    ''' mouse event.
    ''' </summary>
    Private Sub TrackMouseMove(ByVal x As Double, ByVal y As Double)
        If Not ClickedTrackToEdit Is Nothing Then
            Try
                ClickedTrackToEdit.MouseMove(x, y, SelectedSymbols)
            Catch ex As Exception
                ErrorEvent(ex)
            End Try
        End If
    End Sub

    Private Sub InsertDepthAtTopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertDepthAtTopToolStripMenuItem.Click
        ' An undo snapshot is taken before the depth change. The scroll bars are rebuilt
        ' afterwards because the depth limits have moved.
        AddToUndo(AllTracks)
        NewStartDepth(AllTracks)
        InitLogSideGui(AllTracks)
    End Sub

    Private Sub ExtendDepthToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtendDepthToolStripMenuItem.Click
        AddToUndo(AllTracks)
        NewEndDepth(AllTracks)
        InitLogSideGui(AllTracks)
    End Sub

    Private Sub MoveCurveUpDownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveCurveUpDownToolStripMenuItem.Click
        ' The undo snapshot is taken before the modeless dialog opens, so an undo entry exists
        ' even if the dialog changes nothing. The dialog is registered with AddOwnedWindow, and
        ' the print menu calls RemoveOwnedWindows before printing.
        AddToUndo(AllTracks)
        frmMoveData.EditTracks = AllTracks
        frmMoveData.Updater = Updater
        frmMoveData.Show()
        AddOwnedWindow(frmMoveData)
    End Sub

    Private Sub DeleteRangeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRangeToolStripMenuItem.Click
        AddToUndo(AllTracks)
        frmDeleteRange.EditTracks = AllTracks
        frmDeleteRange.Updater = Updater
        frmDeleteRange.Show()
        AddOwnedWindow(frmDeleteRange)
    End Sub

    ''' <summary>
    ''' WellFile is untyped and is used through ToString. Dir returns an empty string when the path
    ''' does not exist. Otherwise the document opens at 100 % zoom and Word is made visible for the
    ''' user.
    ''' </summary>
    Private Sub InitWord(ByVal WellFile)
        Dim appWord As New Word.Application
        Dim doc As Word.Document


        If Dir(WellFile.ToString) = "" Then
            MsgBox(WellFile.ToString & " Not found")
            Exit Sub
        End If


        ' Open document
        doc = appWord.Documents.Open(WellFile)
        doc.ActiveWindow.View.Zoom.Percentage = 100

        ' Make Word visible
        appWord.Visible = True

    End Sub
    ''' <summary>
    ''' A "Blanks" folder is made next to the project file, and the program's blank WellFile.doc is
    ''' copied there once. An existing copy is kept, so edits to it survive later runs; that copy is
    ''' then opened in Word.
    ''' </summary>
    Private Sub WellfileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WellfileToolStripMenuItem.Click
        Dim BlankFiles As String
        Dim wellfileBlank As String
        Dim WellFileProduced As String

        If m_LastSavedFileName.Trim = "" Then
            Exit Sub
        End If

        WellFileProduced = My.Computer.FileSystem.GetParentPath(m_LastSavedFileName) & "\Blanks"
        wellfileBlank = My.Application.Info.DirectoryPath & "\Blanks\WellFile.doc"
        If Not My.Computer.FileSystem.DirectoryExists(WellFileProduced) Then
            My.Computer.FileSystem.CreateDirectory(WellFileProduced)
        End If
        BlankFiles = WellFileProduced + "\WellFile.doc"

        If Not My.Computer.FileSystem.FileExists(wellfileBlank) Then
            MsgBox("Wellfile in blanks directory does not exist")
            Exit Sub
        End If


        If Not My.Computer.FileSystem.FileExists(BlankFiles) Then
            My.Computer.FileSystem.CopyFile(wellfileBlank, BlankFiles, True)
        End If

        InitWord(BlankFiles)


    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        SaveLast()
        m_LastSavedFileName = ""
        FileNew()
    End Sub

    ''' <summary>
    ''' If the template dialog is cancelled, both template depths get -9999. On OK, the depths must
    ''' be non-negative with start strictly below end, and the template file must exist; otherwise
    ''' the method returns with no project name. For example, start 1000 and end 1000 is rejected.
    ''' The template depths keep whatever values were entered, even when rejected.
    ''' </summary>
    Private Sub FileNew()
        Dim TempFileName As String

        frmGetTemplate.ShowDialog()

        If Not frmGetTemplate.PressedOK Then
            m_TemplateEnd = -9999
            m_TemplateStart = -9999

        Else
            m_TemplateStart = frmGetTemplate.StartDepth
            m_TemplateEnd = frmGetTemplate.EndDepth
            m_StepSize = frmGetTemplate.PlotStepSize
            TempFileName = frmGetTemplate.Template
            If m_TemplateEnd < 0 Then Exit Sub
            If m_TemplateStart < 0 Then Exit Sub
            If m_TemplateStart > m_TemplateEnd Then Exit Sub
            If m_TemplateEnd = m_TemplateStart Then Exit Sub
            If Not My.Computer.FileSystem.FileExists(TempFileName) Then Exit Sub
            LoadData(TempFileName)
            m_LastSavedFileName = frmGetTemplate.ProjectFileName
            ' The new project is written to disk at once, so that SaveLast later finds an existing
            ' file.
            SaveWell(m_LastSavedFileName)
        End If
    End Sub

    ''' <summary>
    ''' Scale and step go into the header as trimmed strings. AllTracks.StepSize comes from
    ''' m_StepSize, which FileNew sets, so FileNew must run first.
    ''' </summary>
    Private Sub InitWellGlobals()

        Header.Add("hdrWellScale", frmGetTemplate.PlotScale.ToString.Trim)
        Header.Add("hdrWellStepSize", frmGetTemplate.PlotStepSize.ToString.Trim)


        Header.Add("hdrUnit", frmGetTemplate.PlotUnits)
        Header.Add("hdrSubUnit", frmGetTemplate.PlotSubUnit)
        AllTracks.StepSize = m_StepSize
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        SaveLast()
    End Sub


    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' End stops the whole process right after the form closes.
        Me.Close()
        End
    End Sub

    ''' <summary>
    ''' Saving happens only when a project name is set and that file still exists. A missing file is
    ''' reported and not recreated; an empty name saves nothing and shows nothing. Exceptions go to
    ''' ErrorEvent.
    ''' </summary>
    Private Sub SaveLast()
        Try
            If m_LastSavedFileName.Trim <> "" Then

                Dim FileName As String

                FileName = My.Computer.FileSystem.GetName(m_LastSavedFileName)
                If My.Computer.FileSystem.FileExists(m_LastSavedFileName) Then
                    SaveWell(m_LastSavedFileName)
                    Me.lblStatus.Text = "Saved " & m_LastSavedFileName
                Else
                    MsgBox("Cannot locate " & FileName & vbCrLf & "Please save your file to an existing location or drive.")
                End If
            Else
            End If

        Catch ex As Exception
            ErrorEvent(ex)
        End Try
    End Sub

    Private Sub ResizeTextBox()
        Dim TextHeight As Integer
        Dim SizeObject As SizeF

        ' One line height in pixels: points / 72 * DPI. For example, 12 pt at 96 DPI gives 16.
        TextHeight = CInt(txtDescription.Font.SizeInPoints / 72 * DPIy)

        If ClickedTrackToEdit Is Nothing Then
            Exit Sub
        End If

        ' A free-width track sizes the box from lblTrimText plus margins. A fixed-width track
        ' makes the box as tall as the track at the current zoom and wraps the text at that size;
        ' for example, Width 1.5, DPI 96 and zoom 200 give 288 px.
        If Not ClickedTrackToEdit.FixedTextBoxWidth Then
            txtDescription.Width = lblTrimText.Width + 48
            txtDescription.Height = lblTrimText.Height + TextHeight
        Else
            Dim FontZoom As Double
            Dim TrackWidth As Double

            FontZoom = GetZoom(txtZoom.Text) / 100


            TrackWidth = ClickedTrackToEdit.Item("Width")
            txtDescription.Height = CInt(TrackWidth * DPIx * FontZoom)

            Using TextGraphics As Graphics = txtDescription.CreateGraphics
                ' The "[#####.#-#####.#] " prefix is measured with the text so that the box leaves
                ' room for a depth-range label.
                SizeObject = TextGraphics.MeasureString("[#####.#-#####.#] " & txtDescription.Text, CType(txtDescription.Font, System.Drawing.Font), CInt(TrackWidth * FontZoom * DPIx))
            End Using

            txtDescription.Width = CInt(SizeObject.Width + TextHeight)

        End If

    End Sub

    Private Sub ReInitTextBoxes()
        Dim NewSize As Double
        Dim MyFont As Drawing.Font

        NewSize = GetZoom(txtZoom.Text)

        ' The displayed font is CurrentFont scaled by zoom; for example, 10 pt at zoom 150 becomes
        ' 15 pt. CurrentFont itself stays unzoomed.
        MyFont = New System.Drawing.Font(CurrentFont.Name, CSng(CurrentFont.SizeInPoints * NewSize / 100), CurrentFont.Style)
        lblTrimText.Font = MyFont
        txtDescription.Font = MyFont
        txtDescription.ForeColor = CurrentColor
        ResizeTextBox()

    End Sub

    Private Sub VerySmallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerySmallToolStripMenuItem.Click
        SetVerySmallfont()
    End Sub

    Private Sub SmallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmallToolStripMenuItem.Click
        SetSmallFont()
    End Sub

    Private Sub MediumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MediumToolStripMenuItem.Click
        SetMediumFont()
    End Sub

    Private Sub LargeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LargeToolStripMenuItem.Click
        SetLargeFont()
    End Sub

    Private Sub SetVerySmallfont()
        ' The new size uses m_UnitRatio while keeping the current name and style; ReInitTextBoxes
        ' then shows it at the current zoom.
        CurrentFont = New System.Drawing.Font(CurrentFont.Name, CSng(8 * m_UnitRatio), CurrentFont.Style)
        ReInitTextBoxes()
    End Sub

    Private Sub SetSmallFont()
        CurrentFont = New System.Drawing.Font(CurrentFont.Name, CSng(10 * m_UnitRatio), CurrentFont.Style)
        ReInitTextBoxes()
    End Sub

    Private Sub SetMediumFont()
        CurrentFont = New System.Drawing.Font(CurrentFont.Name, CSng(12 * m_UnitRatio), CurrentFont.Style)
        ReInitTextBoxes()
    End Sub

    Private Sub SetLargeFont()
        CurrentFont = New System.Drawing.Font(CurrentFont.Name, CSng(14 * m_UnitRatio), CurrentFont.Style)
        ReInitTextBoxes()
    End Sub

    Private Sub BoldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoldToolStripMenuItem.Click
        SetBoldFont()
    End Sub

    Private Sub ItalicToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItalicToolStripMenuItem.Click
        SetItalicFont()
    End Sub

    Private Sub UnderlineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnderlineToolStripMenuItem.Click
        SetUnderLineFont()
    End Sub

    Private Sub SetUnderLineFont()

        ' Xor flips only the underline bit, so Bold|Italic becomes Bold|Italic|Underline and back
        ' again. The And test then sets the toolbar button to match the result.
        CurrentFont = New Font(CurrentFont.Name, CurrentFont.SizeInPoints, CurrentFont.Style Xor FontStyle.Underline)

        If (CurrentFont.Style And FontStyle.Underline) Then
            GPToolBar.Buttons(11).Pushed = True
        Else
            GPToolBar.Buttons(11).Pushed = False
        End If
        ReInitTextBoxes()
    End Sub

    Private Sub SetItalicFont()
        CurrentFont = New Font(CurrentFont.Name, CurrentFont.SizeInPoints, CurrentFont.Style Xor FontStyle.Italic)

        If (CurrentFont.Style And FontStyle.Italic) Then
            GPToolBar.Buttons(10).Pushed = True
        Else
            GPToolBar.Buttons(10).Pushed = False
        End If
        ReInitTextBoxes()
    End Sub

    Private Sub SetBoldFont()

        CurrentFont = New Font(CurrentFont.Name, CurrentFont.SizeInPoints, CurrentFont.Style Xor FontStyle.Bold)

        If (CurrentFont.Style And FontStyle.Bold) Then
            GPToolBar.Buttons(9).Pushed = True
        Else
            GPToolBar.Buttons(9).Pushed = False
        End If
        ReInitTextBoxes()
    End Sub

    Private Sub SetDefaultFont()
        ' Resets to 10 pt regular and releases buttons 9 to 11. ReInitTextBoxes is not called, so
        ' open text boxes keep their font until the next refresh.
        CurrentFont = New Font(CurrentFont.Name, 10, FontStyle.Regular)
        GPToolBar.Buttons(9).Pushed = False
        GPToolBar.Buttons(10).Pushed = False
        GPToolBar.Buttons(11).Pushed = False

    End Sub


    Private Sub txtDescription_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.KeyDown

    End Sub

    Private Sub txtDescription_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDescription.KeyPress

    End Sub

    ''' <summary>
    ''' Resizes the editor after each key. AreaTop and AreaBottom are the track's edges in inches;
    ''' times DPIy and zoom they become pixel rows.
    ''' </summary>
    Private Sub txtDescription_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.KeyUp
        Dim TrackWidth As Double
        Dim AreaBottom As Double

        Dim AreaTop As Double
        Dim TextHeight As Integer
        Dim SizeObject As SizeF
        Dim FontSizeZoom As Double
        Dim txt As TextBox

        ' The track recorded when editing began takes the place of ClickedTrackToEdit, so the
        ' bounds come from the track that owns the text.
        If Not EditTextInCurrentTrack Is Nothing Then ClickedTrackToEdit = EditTextInCurrentTrack
        AreaBottom = ClickedTrackToEdit.Item("Left") + ClickedTrackToEdit.Item("Width")
        AreaTop = ClickedTrackToEdit.Item("Left")

        TrackWidth = ClickedTrackToEdit.Item("Width")
        FontSizeZoom = GetZoom(txtZoom.Text) / 100

        TextHeight = CInt(txtDescription.Font.SizeInPoints / 72.0 * DPIy)

        ' Free-width track: Enter adds one line of height. If the box would run past the track's
        ' bottom edge and it already sits at the top, the text is taller than the track, so the
        ' box is pinned 3 px inside the top, made 6 px shorter than the track, and wrapped.
        ' Otherwise the box is moved up so that its bottom sits 14 px above the track's edge. A
        ' box that fits just follows the label size.
        If Not ClickedTrackToEdit.FixedTextBoxWidth Then
            lblTrimText.Text = txtDescription.Text
            lblTrimText.Font = txtDescription.Font
            If e.KeyCode = Keys.Enter Then
                txt = txtDescription
                txt.Height += CInt(txtDescription.Font.SizeInPoints / 72.0 * DPIy)
            Else
                If txtDescription.Top + lblTrimText.Height + 16 >= AreaBottom * DPIy * FontSizeZoom Then

                    If txtDescription.Top - 3 <= AreaTop * DPIy * FontSizeZoom Then
                        txtDescription.Top = CInt(AreaTop * DPIy * FontSizeZoom + 3)
                        TrackWidth = ClickedTrackToEdit.Item("Width")
                        txtDescription.Height = CInt(TrackWidth * DPIy * FontSizeZoom - 6)

                        Using TextGraphics As Graphics = txtDescription.CreateGraphics
                            SizeObject = TextGraphics.MeasureString(txtDescription.Text, CType(txtDescription.Font, System.Drawing.Font), CInt(TrackWidth * FontSizeZoom * DPIy - 6))
                        End Using
                        txtDescription.Width = CInt(SizeObject.Width + TextHeight)
                    Else
                        txtDescription.Top = CInt(AreaBottom * DPIy * FontSizeZoom - lblTrimText.Height - 14)
                        txtDescription.Width = lblTrimText.Width + 12
                    End If

                Else
                    txtDescription.Width = lblTrimText.Width + 12
                    txtDescription.Height = lblTrimText.Height + TextHeight
                End If
            End If
            Exit Sub
        End If

        ' Fixed-width track: the box height is the full track height at zoom, and the width is
        ' measured in a layout area as wide as the label and as tall as the track. Enter leaves
        ' the size as it is.
        lblTrimText.Text = "[#####.#-#####.#] " & txtDescription.Text
        lblTrimText.Font = txtDescription.Font

        If Not e.KeyCode = Keys.Enter Then
            TrackWidth = ClickedTrackToEdit.Item("Width")
            txtDescription.Height = CInt(TrackWidth * DPIy * FontSizeZoom)
            Dim MySize As SizeF
            MySize = New Drawing.SizeF(lblTrimText.Width, TrackWidth * DPIy * FontSizeZoom)
            Using TextGraphics As Graphics = txtDescription.CreateGraphics
                SizeObject = TextGraphics.MeasureString("[#####.#-#####.#] " & txtDescription.Text, CType(txtDescription.Font, System.Drawing.Font), MySize)
            End Using
            txtDescription.Width = CInt(SizeObject.Width + TextHeight)
        End If

        Exit Sub


    End Sub


    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        UpdateScreen()
        ReInitTextBoxes()
    End Sub

    ''' <summary>
    ''' The track's text object is created on first use and stored back into the track, so later
    ''' calls get the same object.
    ''' </summary>
    Private Sub GetCurrentTextObject()
        CurrentTextObject = ClickedTrackToEdit.Item("objText")
        If CurrentTextObject Is Nothing Then
            ClickedTrackToEdit.Item("objText") = New clsTextObject
            CurrentTextObject = ClickedTrackToEdit.Item("objText")
        Else
        End If

    End Sub

    ''' <summary>
    ''' No text is opened when no track is clicked, in arrow mode, or when the track refuses text.
    ''' Text still open in the editor is stored first, so double-clicking again moves on to new text
    ''' without losing the old.
    ''' </summary>
    Private Sub PictureBox1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDoubleClick
        Dim LDepth As Double
        Dim LBottom As Double



        If ClickedTrackToEdit Is Nothing Then Exit Sub
        If DrawArrow Then Exit Sub

        If Not ClickedTrackToEdit.CanAcceptText Then Exit Sub


        If txtDescription.Visible Then
            txtDescriptionMouseDoubleClick()
        End If


        lblTrimText.Text = ""
        txtDescription.Visible = False

        GetCurrentTextObject()
        MoveTextEditor()
        UpdateCurvesOnly()
        txtDescription.Tag = Nothing

        txtDescription.Visible = True

        ' The editor font is CurrentFont scaled by zoom, the same rule ReInitTextBoxes uses.
        txtDescription.Font = New System.Drawing.Font(CurrentFont.Name, CSng(CurrentFont.Size * GetZoom(txtZoom.Text) / 100), CurrentFont.Style)
        txtDescription.ForeColor = CurrentColor
        txtDescription.Text = ""

        LDepth = ClickedTrackToEdit.Item("Left")
        EditTextInCurrentTrack = ClickedTrackToEdit
        LBottom = ClickedTrackToEdit.Item("Left") + ClickedTrackToEdit.Item("Width")

        ' The box is moved up so that it ends at the track's bottom edge. For example, bottom 2.0
        ' in at 96 DPI and zoom 100 gives row 192, and a box at Top 180 with height 20 moves to
        ' 172. The height used here is the old one, from before the reset below.
        If txtDescription.Top + txtDescription.Height > LBottom * DPIy * GetZoom(txtZoom.Text) / 100 Then
            txtDescription.Top = CInt(LBottom * DPIy * GetZoom(txtZoom.Text) / 100 - txtDescription.Height)
        End If


        ' Starting height is half an inch at the current zoom; at 96 DPI and zoom 100 that is 48
        ' px.
        txtDescription.Height = CInt(0.5 * DPIy * GetZoom(txtZoom.Text) / 100)

        ' Zoom and scrolling stay locked until the text is committed, so the box stays in line
        ' with the view it was placed in.
        DisableZoom()
        HScrollBar1.Enabled = False
        VScrollBar1.Enabled = False

    End Sub

    Private Sub txtDescription_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDescription.MouseDoubleClick


        txtDescriptionMouseDoubleClick()
    End Sub

    ''' <summary>
    ''' Commits the editor. Non-blank text is stored with the current scroll positions, zoom and
    ''' DPI, and the screen is redrawn. Blank text is dropped and the box is only hidden. In both
    ''' cases zoom, Redraw and the scroll bars are restored.
    ''' </summary>
    Private Sub txtDescriptionMouseDoubleClick()


        EnableZoom()
        If txtDescription.Text.Trim <> "" Then
            StoreTextBox(PictureBox1, txtDescription.Font, VScrollBar1.Value, HScrollBar1.Value, txtDescription, EditTextInCurrentTrack, GetZoom(txtZoom.Text) / 100, DPIx, DPIy)
            Redraw = 0
            HScrollBar1.Enabled = True
            VScrollBar1.Enabled = True
            UpdateScreen()

        Else
            Redraw = 0
            HScrollBar1.Enabled = True
            VScrollBar1.Enabled = True
            txtDescription.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Opens an existing label in the editor. The label's Tag holds a clsLabelClass that links it
    ''' to its track and text item. As with new text, zoom and scrolling are locked; the trim label
    ''' is then set from the loaded text so that ResizeTextBox can size the box.
    ''' </summary>
    Private Sub GenericLabelDoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim LabelHolder As System.Windows.Forms.Label
        Dim TextHandler As clsLabelClass

        LabelHolder = CType(sender, Windows.Forms.Label)
        TextHandler = LabelHolder.Tag
        ClickedTrackToEdit = TextHandler.TrackItem
        txtX = TextHandler.TextItem.Item("Depth")
        txtY = CDbl(TextHandler.Setlabel.Top / DPIy)
        HScrollBar1.Enabled = False
        VScrollBar1.Enabled = False
        DisableZoom()
        LabelDoubleClick(sender, e, txtDescription, PictureBox1, VScrollBar1.Value, HScrollBar1.Value, GetZoom(txtZoom.Text) / 100)
        lblTrimText.Text = txtDescription.Text
        lblTrimText.Font = txtDescription.Font

        ResizeTextBox()
    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        ' LabelMenu.SourceControl tells which control opened the context menu: a Label deletes
        ' text and a PictureBox deletes an image, each after an undo snapshot. The screen is
        ' redrawn in every case.
        If LabelMenu.SourceControl Is Nothing Then Exit Sub

        If TypeOf (LabelMenu.SourceControl) Is Windows.Forms.Label Then
            AddToUndo(AllTracks)
            DeleteTextbox(LabelMenu)
        End If

        If TypeOf (LabelMenu.SourceControl) Is Windows.Forms.PictureBox Then
            AddToUndo(AllTracks)
            DeleteImage(LabelMenu)
        End If

        UpdateScreen()
    End Sub

    Private Sub LeftJusitifcationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeftJusitifcationToolStripMenuItem.Click
        txtDescription.TextAlign = HorizontalAlignment.Left
    End Sub

    Private Sub RightJustificationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RightJustificationToolStripMenuItem.Click
        txtDescription.TextAlign = HorizontalAlignment.Right
    End Sub

    Private Sub ColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorToolStripMenuItem.Click

        Dim rc As System.Windows.Forms.DialogResult = dlgTextColor.ShowDialog

        ' Cancel keeps the old colour. OK sets both the open editor and CurrentColor, which later
        ' text uses.
        If rc = DialogResult.Cancel Then Exit Sub

        txtDescription.ForeColor = dlgTextColor.Color
        CurrentColor = dlgTextColor.Color

    End Sub
End Class
