''' <summary>
''' Places each track's text items on a PictureBox as Labels and lets the user edit, store, delete
''' and print them. UpdateScreen asks a track's text object for the items in the visible depth
''' range, then maps each item's depth to x and its stored top to y, scaled by DPI, zoom and scroll.
''' StoreTextBox runs the same mapping backwards from an edit TextBox, and UpdateTextToPrinter
''' repeats it at 96 units per inch on a graphics object. A double-click moves an item into the
''' editor and puts the Label's clsLabelClass in the editor's Tag, so the next StoreTextBox updates
''' that item; PositionEditor clears the Tag so a new item is added instead. Labels are only ever
''' added, and ClearLabelsFromScreen is what removes them and frees their fonts.
''' </summary>
Module ModTextEntry
    ''' <summary>
    ''' Set by LabelDoubleClick to the track of the label being edited; nothing in this module
    ''' clears it.
    ''' </summary>
    Public EditTextInCurrentTrack As clsTrackItem
    ''' <summary>
    ''' Tears down every Label in the box, whoever made it, and leaves other controls alone. Each
    ''' Label's Tag is cast to ICleanUp and its CleanUp runs before the Label is detached, hidden
    ''' and disposed.
    ''' </summary>
    Public Sub ClearLabelsFromScreen(ByVal pict As PictureBox)
        Dim ctrl As Control
        Dim blnDone As Boolean
        blnDone = False
        ' Passes repeat until one finds no Label, so a Label missed because the collection shrank
        ' during the For Each is caught on a later pass.
        While blnDone = False
            blnDone = True
            For Each ctrl In pict.Controls
                If TypeOf (ctrl) Is Label Then
                    CType(ctrl.Tag, ICleanUp).CleanUp()
                    ctrl.ContextMenuStrip = Nothing
                    ctrl.Tag = Nothing
                    ctrl.Parent = Nothing
                    ctrl.Visible = False
                    pict.Controls.Remove(ctrl)
                    ' The label and the font that UpdateScreen made for it are freed.
                    ctrl.Font.Dispose()
                    ctrl.Dispose()
                    blnDone = False
                End If
            Next
        End While
    End Sub
    ''' <summary>
    ''' Adds one Label per text item of the track in the visible depth range; Labels already in the
    ''' box are left in place.
    ''' </summary>
    Public Sub UpdateScreen(ByVal Canvas As IGraphicsObject, ByVal pict As PictureBox, ByVal Deleg As [Delegate], ByVal VscrollValue As Integer, ByVal HScrollValue As Integer, ByVal Zoom As Double, ByVal Track As clsTrackItem, ByRef menu As ContextMenuStrip)
        Dim Textobject As clsTextObject
        Dim TextItem As clsTextItem
        Dim TextToAdd As Label
        Dim LabelSubClass As clsLabelClass
        Dim ScreenWidth As Double
        Dim TrackLeft As Double
        Dim TrackID As String
        Dim TextArray() As clsTextItem
        Dim TrackStep As Double
        Dim TrackWidth As Double
        Dim FontToUse As Font
        Dim WidthWorkValue As Double
        Dim HightWorkValue As Double
        Dim AreaOfTextbox As Double
        Dim DpiYProportion As Double

        ' Visible width in quarter-inch columns, one depth step per column at zoom 1, plus one for
        ' a partly shown column. For example, 960 pixels at 96 DPI gives 960/96/0.25+1 = 41.
        ScreenWidth = ((pict.Width / Canvas.DPIx) / 0.25) + 1.0#
        ' Stored Width and Height are in units of 96 per inch, so this ratio rescales them to the
        ' device DPI.
        DpiYProportion = Canvas.DPIy / 96.0#

        If Track Is Nothing Then Exit Sub
        If Not Track.CanAcceptText Then Exit Sub
        TrackStep = Track.StepSize

        ' A zero step would divide by zero in the depth-to-pixel mapping, so it is treated as 1.
        If TrackStep = 0 Then TrackStep = 1.0#

        ' Track Width is in inches; this converts it to device pixels at the current zoom.
        TrackWidth = CDbl(Track("Width")) * (Canvas.DPIy * Zoom)

        Textobject = CType(Track.Item("objText"), clsTextObject)
        If Textobject Is Nothing Then Exit Sub ' Track can't have text
        ' The range starts 11 steps left of the view, so items anchored just off the left edge are
        ' still made, with a negative Left.
        TextArray = Textobject.RenderToLabel((HScrollValue * TrackStep) - 11 * TrackStep, ((HScrollValue * TrackStep) + (ScreenWidth * TrackStep)))
        TrackLeft = CDbl(Track("Left"))
        TrackID = CStr(Track("TrackID"))
        If TextArray Is Nothing Then Exit Sub
        For Each TextItem In TextArray
            TextToAdd = New Label
            TextToAdd.Visible = False
            TextToAdd.Parent = pict
            TextToAdd.BackColor = Color.Transparent
            TextToAdd.ContextMenuStrip = menu
            ' Each Label's Tag carries the DPI, zoom, scroll and track that LabelDoubleClick and
            ' DeleteTextbox read back later.
            LabelSubClass = New clsLabelClass
            LabelSubClass.DPIx = Canvas.DPIx
            LabelSubClass.DPIy = Canvas.DPIy
            LabelSubClass.Setlabel = TextToAdd
            LabelSubClass.LabelToText = Deleg
            LabelSubClass.TextItem = TextItem
            LabelSubClass.PixelsPerMeter = (Canvas.DPIx * 0.25) * Zoom / TrackStep
            LabelSubClass.Zoom = Zoom
            LabelSubClass.TrackItem = Track
            LabelSubClass.VScrollValue = VscrollValue
            TextToAdd.Tag = LabelSubClass
            ' An empty Interval leaves only a space, which LTrim drops, so the text gets no
            ' leading blank.
            TextToAdd.Text = LTrim(CStr(TextItem("Interval")) & " ") & CStr(TextItem("Text"))
            TextToAdd.TextAlign = cnvTextAlign(CType(TextItem("Justify"), HorizontalAlignment))
            TextToAdd.ForeColor = (CType(TextItem("Color"), Color))
            TextToAdd.BorderStyle = BorderStyle.FixedSingle
            FontToUse = CType(TextItem("Font"), Font)
            ' Each Label gets its own zoomed Font, which ClearLabelsFromScreen disposes.
            TextToAdd.Font = New Font(FontToUse.Name, CSng(FontToUse.SizeInPoints * Zoom), FontToUse.Style)
            ' Top is inches below the track's Left, less 0.1 inch per vertical scroll unit. For
            ' example, Top 0.5, track Left 2 and VScroll 10 at 96 DPI and zoom 1 give (2.5-1)*96 =
            ' 144.
            TextToAdd.Top = CInt(((((CDbl(TextItem("Top")) + TrackLeft) - (VscrollValue * 0.1)) * (Canvas.DPIy * Zoom))))
            ' One depth step is a quarter inch at zoom 1. For example, Depth 120, HScroll 100 and
            ' step 1 at 96 DPI give (120-100)*0.25*96 = 480.
            TextToAdd.Left = CInt(((CDbl(TextItem("Depth")) - (HScrollValue * TrackStep)) * 0.25 * Canvas.DPIx) / TrackStep * (Zoom))
            WidthWorkValue = CInt(CDbl(TextItem("Width")) * Zoom)
            HightWorkValue = CInt(CDbl(TextItem("Height")) * Zoom)
            ' The area is kept so that a box squeezed in height can be widened to hold the same
            ' text.
            AreaOfTextbox = WidthWorkValue * HightWorkValue
            If Track.FixedTextBoxWidth Then
                TextToAdd.Height = CInt(TrackWidth)
                ' The extra 96/dpix fudge factor at the end was empirically determined from priting test pages on the color printer 4
                TextToAdd.Width = CInt((AreaOfTextbox * Canvas.DPIx / 96) / TrackWidth * (Canvas.DPIx) / 96)
            Else
                ' A box that would run past the track's bottom edge is clipped 10 pixels short of
                ' it, kept at least half an inch high, and widened to keep its area. For example,
                ' with the track spanning 192 to 288, Top 250 and a 200 by 100 box at 96 DPI, the
                ' height is 28, raised to 48, and the width becomes 20000/48, about 417.
                If TextToAdd.Top + (HightWorkValue * DpiYProportion) > ((TrackLeft - (VscrollValue * 0.1)) * Canvas.DPIy * Zoom) + TrackWidth Then
                    TextToAdd.Height = CInt((((TrackLeft - (VscrollValue * 0.1)) * Canvas.DPIy * Zoom) + TrackWidth) - TextToAdd.Top - 10)
                    If TextToAdd.Height <= 0.5 * Canvas.DPIy Then TextToAdd.Height = CInt(0.5 * Canvas.DPIy)
                    TextToAdd.Width = CInt(AreaOfTextbox * DpiYProportion * DpiYProportion / (TextToAdd.Height))
                Else
                    ' Otherwise the stored size is only rescaled from 96 per inch to the device
                    ' DPI.
                    TextToAdd.Width = CInt(WidthWorkValue * Canvas.DPIx / 96)
                    TextToAdd.Height = CInt(HightWorkValue * Canvas.DPIy / 96)
                End If
            End If
            TextToAdd.Visible = True
        Next
    End Sub

    ''' <summary>
    ''' Saves the editor's text, style and geometry into a text item of the given track, converting
    ''' pixels back to the units UpdateScreen reads, then hides the editor.
    ''' </summary>
    Public Sub StoreTextBox(ByVal pict As PictureBox, ByVal txtFont As Font, ByVal VscrollValue As Integer, ByVal HscrollValue As Integer, ByVal Editor As TextBox, ByVal Track As clsTrackItem, ByVal Zoom As Double, ByVal DPIx As Double, ByVal DPIy As Double)

        Dim CurrentTextItem As clsTextItem = Nothing
        Dim WorkDepth As Double
        Dim WorkTop As Double
        Dim [TextObject] As clsTextObject
        Dim NewDepth As Double
        Dim WorkLeft As Double
        Dim Direction As String
        Dim LabelSubClass As clsLabelClass
        Dim RawDepth As Double
        Dim TrackStep As Double
        Dim WorkKey As Long

        If Track Is Nothing Then Exit Sub
        If Not Track.CanAcceptText Then Exit Sub

        TextObject = CType(Track.Item("objText"), clsTextObject)

        WorkLeft = CDbl(Track.Item("Left"))

        TrackStep = Track.StepSize
        If TrackStep = 0 Then TrackStep = 1.0#

        If TextObject Is Nothing Then Exit Sub
        ' A Tag means LabelDoubleClick opened the editor on an existing item; blank text then
        ' deletes that item by its Key instead of saving it.
        If Not Editor.Tag Is Nothing Then
            LabelSubClass = CType(Editor.Tag, clsLabelClass)
            CurrentTextItem = LabelSubClass.TextItem
            If Editor.Text.Trim = "" Then
                WorkKey = CLng(CurrentTextItem("Key"))
                TextObject.Remove(WorkKey.ToString)
                CurrentTextItem = Nothing
                Editor.Visible = False
                Exit Sub
            End If
        End If
        Direction = ""
        ' Fixed-width tracks also ask for a depth range, seeded with the item's current Interval.
        ' A cancelled dialog keeps that Interval, or an empty one for a new item.
        If CBool(Track.FixedTextBoxWidth) Then
            If Not CurrentTextItem Is Nothing Then Direction = CStr(CurrentTextItem("Interval"))
            frmEnterDepthRange.DepthInterval = Direction
            frmEnterDepthRange.DepthItemToEdit = "Lithology Interval"
            frmEnterDepthRange.ShowDialog()
            If frmEnterDepthRange.PressedOK Then
                WorkDepth = CDbl(frmEnterDepthRange.StartDepth)
                WorkTop = CDbl(frmEnterDepthRange.StopDepth)
                ' A start or stop of zero or below abandons the save, stores nothing and leaves
                ' the editor visible.
                If WorkDepth <= 0 Then Exit Sub
                If WorkTop <= 0 Then Exit Sub
                ' The range is written in brackets with one decimal, so 12.34 and 15 give
                ' [12.3-15.0].
                Direction = "[" & Format(WorkDepth, "####0.0") & "-" & Format(WorkTop, "####0.0") & "]"
            End If
        End If
        If CurrentTextItem Is Nothing Then
            CurrentTextItem = New clsTextItem
            TextObject.Add(CurrentTextItem)
        End If
        CurrentTextItem("Interval") = CStr(Direction)
        CurrentTextItem("Text") = Editor.Text
        CurrentTextItem("Font") = txtFont
        CurrentTextItem("Left") = Editor.Left
        ' This inverts UpdateScreen's Top. pict.Top is taken off because PositionEditor and
        ' LabelDoubleClick place the editor in the picture box parent's coordinates.
        CurrentTextItem("Top") = (((Editor.Top - pict.Top) / (DPIy * Zoom)) + (VscrollValue * 0.1)) - WorkLeft
        ' Stored without DPI or zoom, in units of 96 per inch.
        CurrentTextItem("Width") = CInt(Editor.Width * (96 / DPIx) / Zoom)
        CurrentTextItem("Height") = CInt(Editor.Height * (96 / DPIy) / Zoom)
        CurrentTextItem("Justify") = Editor.TextAlign
        CurrentTextItem("Color") = Editor.ForeColor
        ' Converts pixel Left back to depth, truncated to whole steps with a 0.01 tolerance
        ' against rounding. For example, Left 480 at 96 DPI, zoom 1, step 1 and HScroll 100 gives
        ' 480/24+100+0.01, so 120.
        RawDepth = Fix((CInt(CurrentTextItem("Left")) / (0.25 * DPIx * Zoom) * TrackStep + HscrollValue * TrackStep + 0.01) / TrackStep + 0.01) * TrackStep
        NewDepth = Fix(RawDepth / TrackStep + 0.01) * TrackStep
        CurrentTextItem("Depth") = NewDepth

        CurrentTextItem = Nothing
        Editor.Visible = False
    End Sub

    ''' <summary>
    ''' Opens an empty editor at the mouse point, offset by pict.Top into the parent's coordinates.
    ''' Clearing Tag makes the next StoreTextBox add a new item.
    ''' </summary>
    Public Sub PositionEditor(ByVal Editor As TextBox, ByVal pict As PictureBox, ByVal e As MouseEventArgs)

        Editor.Left = e.X
        Editor.Top = e.Y + pict.Top
        Editor.Tag = Nothing
        Editor.Visible = True
    End Sub

    ''' <summary>
    ''' Removes, by its Key, the item behind the Label the context menu was opened on, from that
    ''' Label's own track; the Label itself is not removed here.
    ''' </summary>
    Public Sub DeleteTextbox(ByVal Menu As ContextMenuStrip)
        Dim SourceLabel As Label
        Dim TextItem As clsTextItem
        Dim SCONTROL As Control
        Dim LabelSubClass As clsLabelClass
        Dim TextObjectList As clsTextObject
        Dim WorkKey As Long
        Dim Track As clsTrackItem

        SCONTROL = Menu.SourceControl
        SourceLabel = CType(SCONTROL, Label)
        LabelSubClass = CType(SourceLabel.Tag, clsLabelClass)
        TextItem = LabelSubClass.TextItem
        Track = LabelSubClass.TrackItem ' to delete, must be in active track
        TextObjectList = CType(Track("objText"), clsTextObject)
        WorkKey = CLng(TextItem("Key"))
        TextObjectList.Remove(WorkKey.ToString)
    End Sub

    ''' <summary>
    ''' Swaps a double-clicked Label for the edit TextBox, placed where UpdateScreen put the Label.
    ''' The Label's clsLabelClass goes into the editor's Tag so that StoreTextBox updates the same
    ''' item.
    ''' </summary>
    Public Sub LabelDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs, ByVal Editor As TextBox, ByVal pict As PictureBox, ByVal VscrollValue As Integer, ByVal HscrollValue As Integer, ByVal Zoom As Double)

        Dim LabelSubClass As clsLabelClass
        Dim SourceLabel As Label
        Dim FontToUse As Font
        Dim CurrentTextItem As clsTextItem
        Dim Track As clsTrackItem
        Dim WorkLabel As New Label
        Dim TrackStep As Double

        SourceLabel = CType(sender, Label)
        LabelSubClass = CType(SourceLabel.Tag, clsLabelClass)
        CurrentTextItem = LabelSubClass.TextItem
        Track = LabelSubClass.TrackItem
        EditTextInCurrentTrack = Track
        TrackStep = Track.StepSize
        If TrackStep = 0 Then TrackStep = 1.0#

        FontToUse = CType(CurrentTextItem("Font"), Font)

        ' The work label only builds the zoomed font the editor uses.
        WorkLabel.AutoSize = True
        WorkLabel.Text = CStr(CurrentTextItem("Text"))
        WorkLabel.Font = New Font(FontToUse.Name, CSng(FontToUse.SizeInPoints * Zoom), FontToUse.Style)
        Editor.Text = CStr(CurrentTextItem("Text"))
        Editor.Font = WorkLabel.Font
        Editor.ForeColor = (CType(CurrentTextItem("Color"), Color))
        ' Same vertical mapping as UpdateScreen, offset by the picture box top as in PositionEditor.
        Editor.Top = CInt(((((CDbl(CurrentTextItem("Top")) + CDbl(Track.Item("Left"))) - (VscrollValue * 0.1)) * LabelSubClass.DPIy * Zoom))) + pict.Top
        ' On fixed-width tracks the editor gets the full track height and the stored width, not
        ' the area-based width UpdateScreen draws.
        If CBool(Track.FixedTextBoxWidth) Then
            Editor.Left = CInt(((CDbl(CurrentTextItem("Depth")) - (HscrollValue * TrackStep)) * LabelSubClass.DPIx * 0.25) / TrackStep * Zoom)
            Editor.Height = CInt((CDbl(Track.Item("Width")) * LabelSubClass.DPIy * Zoom))
            Editor.Width = CInt(CDbl(CurrentTextItem("Width")) * Zoom * LabelSubClass.DPIx / 96)
        Else
            Editor.Left = CInt(((CDbl(CurrentTextItem("Depth")) - (HscrollValue * TrackStep)) * LabelSubClass.DPIx * 0.25) / TrackStep * Zoom)
            Editor.Width = CInt(CDbl(CurrentTextItem("Width")) * Zoom * LabelSubClass.DPIx / 96)
            Editor.Height = CInt(CDbl(CurrentTextItem("Height")) * Zoom * LabelSubClass.DPIy / 96)
        End If
        Editor.TextAlign = CType(CurrentTextItem("Justify"), HorizontalAlignment)
        Editor.Visible = True
        Editor.Tag = LabelSubClass
        Editor.SelectionStart = 0
        Editor.SelectionLength = 0
        Editor.Focus()
        WorkLabel.Refresh()
        ' The Label is only removed from the box, not disposed; the editor now stands in its
        ' place.
        pict.Controls.Remove(SourceLabel)
        SourceLabel = Nothing
        CurrentTextItem = Nothing
    End Sub

    ''' <summary>
    ''' Calls UpdateScreen on each track in order; no Labels are cleared first.
    ''' </summary>
    Public Sub UpdateTextInAllTracks(ByVal Canvas As IGraphicsObject, ByVal pict As PictureBox, ByVal Deleg As [Delegate], ByVal VscrollValue As Integer, ByVal HScrollValue As Integer, ByVal Zoom As Double, ByVal Tracks() As clsTrackItem, ByRef menu As ContextMenuStrip)
        Dim Track As clsTrackItem
        For Each Track In Tracks
            UpdateScreen(Canvas, pict, Deleg, VscrollValue, HScrollValue, Zoom, Track, menu)
        Next
    End Sub

    ''' <summary>
    ''' Draws each text item of the track that falls in the printed range onto a graphics object, at
    ''' 96 units per inch, with no scroll and no zoom.
    ''' </summary>
    Public Sub UpdateTextToPrinter(ByVal objGraphics As IGraphicsObject, ByVal Track As clsTrackItem, ByVal inc As Double, ByVal StartY As Double)
        Dim Textobject As clsTextObject
        Dim FontToUse As Font
        Dim color1 As Object
        Dim YValue As Double
        Dim TopVal As Double
        Dim Height As Double
        Dim Width As Double
        Dim ScreenWidth As Double

        ScreenWidth = objGraphics.Width
        Dim AreaOfTextbox As Double
        Dim TrackLeft As Double
        Dim TrackWidth As Double
        Dim TextItem As clsTextItem
        Dim TextArray() As clsTextItem
        Dim TrackStep As Double
        Dim WorkJustify As HorizontalAlignment
        Dim WorkInterval As Double
        Dim WorkText As String
        Dim RenderStartDepth As Double

        If Track Is Nothing Then Exit Sub
        If Not Track.CanAcceptText Then Exit Sub

        Textobject = CType(Track.Item("objText"), clsTextObject)
        If Textobject Is Nothing Then Exit Sub
        TrackStep = Track.StepSize
        If TrackStep = 0 Then TrackStep = 1.0#

        RenderStartDepth = CDbl(Track("Rndr_startdepth"))

        TrackLeft = CDbl(Track("Left"))
        ' Track height in units of 96 per inch, the same units as the stored Width and Height.
        TrackWidth = CDbl(Track("Width")) * 96

        ' hollow hack here to get those numbers off the right side. it seems to work, and i have no idea why.
        TextArray = Textobject.RenderToLabel(RenderStartDepth - 11 * TrackStep, RenderStartDepth + (ScreenWidth / inc * TrackStep) + 11 * TrackStep)
        If TextArray Is Nothing Then Exit Sub
        ' Ratio of the printed width per step to the quarter inch used on screen; inc 0.5 gives 2.
        WorkInterval = inc / 0.25
        If inc <= 0.05 Then Exit Sub

        For Each TextItem In TextArray
            If Not TextItem Is Nothing Then
                ' Maps depth to horizontal position. For example, Depth 120, start 100, inc 0.5,
                ' step 1 and StartY 1 give 20*0.5+1+0.002 = 11.002.
                YValue = ((CDbl(TextItem("Depth")) - RenderStartDepth) * inc / TrackStep) + StartY + 0.002
                TopVal = CDbl(TextItem("Top"))
                Width = CDbl(TextItem("Width"))
                Height = CDbl(TextItem("Height"))
                FontToUse = CType(TextItem("Font"), Font)
                WorkText = LTrim(CStr(TextItem("Interval")) & " ") & CStr(TextItem("Text"))
                WorkJustify = CType(TextItem("Justify"), HorizontalAlignment)
                AreaOfTextbox = Width * Height
                color1 = TextItem("Color")
                ' An item with no colour prints in black.
                If color1 Is Nothing Then
                    objGraphics.PenColor = Color.Black
                Else
                    objGraphics.PenColor = CType(color1, Color)
                End If
                ' Uses the same fit rules as UpdateScreen at 96 DPI and zoom 1, except that
                ' fixed-width tracks keep the stored width.
                If Track.FixedTextBoxWidth Then
                    Height = TrackWidth
                Else
                    If ((TopVal + TrackLeft) * 96 + Height) > ((TrackLeft * 96 + TrackWidth)) Then
                        Height = (((TrackLeft * 96 + TrackWidth)) - ((TopVal + TrackLeft) * 96)) - 10
                        If Height <= 48 Then Height = 48
                        Width = AreaOfTextbox / Height
                    End If
                End If
                ' The item's x is divided by the same WorkInterval that is passed here as a
                ' percentage, and the later call passes the reciprocal percentage. For example,
                ' inc 0.5 gives 200 here and 50 after.
                objGraphics.Stretch(WorkInterval * 100, 100)
                objGraphics.DrawString(FontToUse, WorkText, (YValue / WorkInterval), (TopVal + TrackLeft), Width, Height, WorkJustify)
                objGraphics.Stretch(100 / WorkInterval, 100)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Only the horizontal part of the alignment is carried over; every result sits on the top row.
    ''' </summary>
    Private Function cnvTextAlign(ByVal arg As HorizontalAlignment) As System.Drawing.ContentAlignment
        ' Left, Center and Right are mapped; any other value falls to TopLeft.
        Select Case arg
            Case HorizontalAlignment.Left
                Return ContentAlignment.TopLeft
            Case HorizontalAlignment.Center
                Return ContentAlignment.TopCenter
            Case HorizontalAlignment.Right
                Return ContentAlignment.TopRight
            Case Else
                Return ContentAlignment.TopLeft
        End Select
    End Function

End Module
