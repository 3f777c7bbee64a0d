Public Class PlotTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Reset()
    End Sub

    ''' <summary>
    ''' Whether a pixel within two of the point (inches) has the colour.
    ''' </summary>
    Private Function HasColor(ByVal Picture As Bitmap, ByVal X As Double, ByVal Y As Double, ByVal Wanted As Color) As Boolean
        For dx As Integer = -2 To 2
            For dy As Integer = -2 To 2
                If Picture.GetPixel(CInt(X * 96) + dx, CInt(Y * 96) + dy).ToArgb = Wanted.ToArgb Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' GAS (red, 0 to 100, 10 points a step) is drawn across its track by its scale: a value v at
    ''' depth d lies 0.25 in a step from the start and (1 - v / 100) of the width from Left.
    ''' </summary>
    <Fact>
    Public Sub NumericCurveIsDrawnWhereItsValuesLie()
        UI.NewWell(UI.TempFolder)
        Dim Gas As clsDataCurve = UI.Curve("GAS")
        Dim Left As Double = CDbl(UI.Track("LINEARTRACK")("Left"))
        Dim Width As Double = CDbl(UI.Track("LINEARTRACK")("Width"))

        For Depth As Double = 2000 To 2010 Step 0.1
            Gas.Item(Depth) = 20.0
        Next
        For Depth As Double = 2010.1 To 2020 Step 0.1
            Gas.Item(Depth) = 80.0
        Next
        Dim Picture As Bitmap = UI.Plot(2000)

        Assert.True(HasColor(Picture, 0.05, Left + Width * 0.8, Color.Red))
        Assert.True(HasColor(Picture, 1.0, Left + Width * 0.8, Color.Red))
        Assert.True(HasColor(Picture, 4.0, Left + Width * 0.2, Color.Red))
        Assert.False(HasColor(Picture, 4.0, Left + Width * 0.8, Color.Red))
    End Sub

    ''' <summary>
    ''' Sandstone chosen from Symbols>Lithology is painted by a click above the TVD line
    ''' and by a drag below it, and by a click in the line's last step; the record of each depth
    ''' keeps the rock of its half, and the plot fills the band with it in the step that was
    ''' clicked, not in the step above.
    ''' </summary>
    <Fact>
    Public Sub LithologyIsPaintedByClickAndDragAlongTheCurve()
        Dim Main As Form1 = UI.NewWell(UI.TempFolder, "Data/Full.HTGP")
        Dim Line As Double = CDbl(UI.Track("LITHO")("Left")) + 1
        For Depth As Integer = 2000 To 2020
            UI.Curve("TVD").Item(Depth) = 1050.0
        Next
        UI.Repaint()
        CType(Main.LithologyToolStripMenuItem.DropDownItems(2), ToolStripMenuItem).PerformClick()

        UI.Mouse("Down", 2003.5, Line - 0.1)
        UI.Mouse("Up", 2003.5, Line - 0.1)
        UI.Mouse("Down", 2005.5, Line + 0.1)
        For Depth As Double = 2005.8 To 2008.5 Step 0.3
            UI.Mouse("Move", Depth, Line + 0.1)
        Next
        UI.Mouse("Up", 2008.5, Line + 0.1)
        UI.Mouse("Click", 2019.5, Line - 0.1)

        Dim Litho As clsDataCurve = UI.Curve("Lithology")
        Assert.Equal("Sandstone", CStr(Litho.Item(2003)("ULitho")))
        Assert.Null(Litho.Item(2003)("LLitho"))
        Assert.Equal("Sandstone", CStr(Litho.Item(2007)("LLitho")))
        Assert.NotEqual("Sandstone", CStr(Litho.Item(2010)("LLitho")))
        Assert.Equal("Sandstone", CStr(Litho.Item(2019)("ULitho")))
        Dim Picture As Bitmap = UI.Plot(2000)
        Assert.True(HasColor(Picture, 3.5 * 0.25, Line - 0.12, Color.Yellow))
        Assert.False(HasColor(Picture, 2.5 * 0.25, Line - 0.12, Color.Yellow))
    End Sub

    ''' <summary>
    ''' The other symbol families, chosen from their Symbols menus, are clicked into their fields:
    ''' accessories, stringers, fossils, oil stain and porosity along the lithology curve, rounding,
    ''' sorting and Sneider index in the thirds of their track, and the porosity and grain size
    ''' tracks by position.
    ''' </summary>
    <Fact>
    Public Sub EachSymbolFamilyIsClickedIntoItsField()
        Dim Main As Form1 = UI.NewWell(UI.TempFolder, "Data/Full.HTGP")
        Dim Line As Double = CDbl(UI.Track("LITHO")("Left")) + 1
        Dim Srt As Double = CDbl(UI.Track("SRT")("Left"))
        For Depth As Integer = 2000 To 2030
            UI.Curve("TVD").Item(Depth) = 1050.0
        Next
        UI.Repaint()

        Dim Clicks As New List(Of Tuple(Of ToolStripMenuItem, Double, Double)) From {
            Tuple.Create(Main.AccessoryToolStripMenuItem, 2002.5, Line - 0.1),
            Tuple.Create(Main.StringerTextureToolStripMenuItem2, 2003.5, Line + 0.1),
            Tuple.Create(Main.FossilsToolStripMenuItem, 2004.5, Line - 0.1),
            Tuple.Create(Main.mnuOilstainToolStripMenuItem, 2005.5, Line - 0.1),
            Tuple.Create(Main.mnuPorosityToolStripMenuItem, 2006.5, Line - 0.1),
            Tuple.Create(Main.mnuRoundingToolStripMenuItem, 2002.5, Srt + 0.2),
            Tuple.Create(Main.mnuSortingToolStripMenuItem, 2003.5, Srt + 0.7),
            Tuple.Create(Main.mnuSneiderRockIndexToolStripMenuItem, 2004.5, Srt + 1.2)}
        For Each Pick In Clicks
            CType(Pick.Item1.DropDownItems(0), ToolStripMenuItem).PerformClick()
            UI.Mouse("Down", Pick.Item2, Pick.Item3)
            UI.Mouse("Up", Pick.Item2, Pick.Item3)
        Next
        UI.Mouse("Down", 2002.5, CDbl(UI.Track("POR")("Left")) + 0.3)
        UI.Mouse("Down", 2003.5, CDbl(UI.Track("GRAIN")("Left")) + 0.5)

        Dim Litho As clsDataCurve = UI.Curve("Lithology")
        Assert.Equal("anhy", CStr(Litho.Item(2002)("Uac1")))
        Assert.Equal("anhys", CStr(Litho.Item(2003)("Lac1")))
        Assert.Equal("amph", CStr(Litho.Item(2004)("Uac1")))
        Assert.Equal("dead", CStr(Litho.Item(2005)("OS")))
        Assert.Equal("ig", CStr(Litho.Item(2006)("POR")))
        Dim Srts As clsDataCurve = UI.Track("SRT").GetAllDataCurves(0)
        Assert.Equal("Rounded", CStr(CType(Srts.Item(2002), clsRNDSRTSNDRData)("Round")))
        Assert.Equal("Well", CStr(CType(Srts.Item(2003), clsRNDSRTSNDRData)("Sort")))
        Assert.Equal("IA", CStr(CType(Srts.Item(2004), clsRNDSRTSNDRData)("Sneider")))
        Assert.Equal("8", CStr(CType(UI.Curve("PercentPorosity").Item(2002), clsPercentPorosityData)("UPerPor")))
        Assert.Equal("8", CStr(CType(UI.Curve("GrainSize").Item(2003), clsGrainSizeData)("Ugrnsz")))
    End Sub


    ''' <summary>
    ''' A painted rock survives Save and reopen; one painted after it goes with Undo while the
    ''' first stays; in delete mode (Edit>Delete) a click clears the rock.
    ''' </summary>
    <Fact>
    Public Sub PaintSurvivesSaveAndIsTakenBackByUndoAndDeleteMode()
        Dim Folder As String = UI.TempFolder
        Dim Main As Form1 = UI.NewWell(Folder, "Data/Full.HTGP")
        Dim Line As Double = CDbl(UI.Track("LITHO")("Left")) + 1
        For Depth As Integer = 2000 To 2030
            UI.Curve("TVD").Item(Depth) = 1050.0
        Next
        UI.Repaint()
        CType(Main.LithologyToolStripMenuItem.DropDownItems(2), ToolStripMenuItem).PerformClick()
        UI.Mouse("Down", 2003.5, Line - 0.1)
        UI.Mouse("Up", 2003.5, Line - 0.1)
        UI.Choose("SaveToolStripMenuItem_Click")
        UI.Reset()

        Main = UI.MainForm
        UI.CallMember(Main, "OpenFile", IO.Path.Combine(Folder, "well.hbin"))
        UI.Repaint()
        Assert.Equal("Sandstone", CStr(UI.Curve("Lithology").Item(2003)("ULitho")))
        CType(Main.LithologyToolStripMenuItem.DropDownItems(2), ToolStripMenuItem).PerformClick()
        UI.Mouse("Down", 2005.5, Line - 0.1)
        UI.Mouse("Up", 2005.5, Line - 0.1)
        Assert.Equal("Sandstone", CStr(UI.Curve("Lithology").Item(2005)("ULitho")))
        UI.Choose("UndoToolStripMenuItem_Click")
        Assert.Null(UI.Curve("Lithology").Item(2005)("ULitho"))
        Assert.Equal("Sandstone", CStr(UI.Curve("Lithology").Item(2003)("ULitho")))

        UI.Choose("DeleteToolStripMenuItem_Click")
        UI.Mouse("Down", 2003.5, Line - 0.1)
        UI.Mouse("Up", 2003.5, Line - 0.1)
        Assert.NotEqual("Sandstone", CStr(UI.Curve("Lithology").Item(2003)("ULitho")))
    End Sub

    ''' <summary>
    ''' With the ruler enabled (its right-click menu), dragging the end of a track on the side ruler
    ''' resizes it, and the tracks below move down.
    ''' </summary>
    <Fact>
    Public Sub RulerDragResizesTheTrack()
        Dim Main As Form1 = UI.NewWell(UI.TempFolder, "Data/Full.HTGP")
        Dim Dpi As Double = CDbl(UI.GetField(Main, "DPIy"))
        Dim Drag = Sub(Kind As String, Button As MouseButtons, Inch As Double) UI.CallMember(Main.pctRuler2, "OnMouse" & Kind, New MouseEventArgs(Button, 1, 10, CInt(Inch * Dpi), 0))
        UI.Repaint()

        UI.Choose("DisableRuler_Click")
        Drag("Move", MouseButtons.None, 2.9)
        Drag("Down", MouseButtons.Left, 2.9)
        Drag("Move", MouseButtons.Left, 3.5)
        Drag("Up", MouseButtons.Left, 3.5)
        Assert.Equal(2.5, CDbl(UI.Track("LITHO")("Width")), 1)
        Assert.Equal(3.5, CDbl(UI.Track("Text")("Left")), 1)
    End Sub

    ''' <summary>
    ''' The zoom box with Update scales the plot; Go To Depth scrolls to the depth typed in its
    ''' box; the Right, Left and Page Down keys on the plot's scroll bar scroll along the depths,
    ''' Down and Up across the tracks, each once, and the scroll bar keeps the focus.
    ''' </summary>
    <Fact>
    Public Sub ZoomAndGoToDepthMoveTheView()
        Dim Main As Form1 = UI.NewWell(UI.TempFolder)
        Main.txtZoom.Text = "50"
        UI.Click(Main.btnUpdate)
        UI.Repaint()
        Assert.Equal(50.0, CDbl(UI.Tracks.Item("Rndr_Scale")))

        UI.Inputs.Enqueue("2100")
        UI.Click(Main.btnGoToDepth)
        UI.Repaint()
        Assert.Equal(2100.0, Main.HScrollBar1.Value * UI.Tracks.StepSize, 1)
        Assert.Equal((Main.HScrollBar1.Value - 11) * UI.Tracks.StepSize, CDbl(UI.Tracks.Item("Rndr_startdepth")), 3)

        Dim Start As Integer = Main.HScrollBar1.Value
        Dim Across As Integer = Main.VScrollBar1.Value
        Main.VScrollBar1.Select()
        For Each Pressed As Keys In {Keys.Right, Keys.Right, Keys.Left, Keys.PageDown, Keys.Down, Keys.Down, Keys.Up}
            ' As mono's message loop hands a key to the focused control.
            Dim Key As Message = Message.Create(Main.VScrollBar1.Handle, &H100, New IntPtr(Pressed), IntPtr.Zero)
            If Main.VScrollBar1.PreProcessControlMessage(Key) <> PreProcessControlState.MessageProcessed Then UI.CallMember(Main.VScrollBar1, "WndProc", Key)
        Next
        Assert.Equal(Start + 1 + Main.HScrollBar1.LargeChange, Main.HScrollBar1.Value)
        Assert.Equal(Across + Main.VScrollBar1.SmallChange, Main.VScrollBar1.Value)
        Assert.Same(Main.VScrollBar1, Main.ActiveControl)
    End Sub
    ''' <summary>
    ''' Right-clicking the depth column offers its marks: a core (frmEnterCore) writes recovered
    ''' and lost blocks into the left side, a DST (frmEnterDepthRange) into the right side.
    ''' </summary>
    <Fact>
    Public Sub CoreAndDSTAreMarkedInTheDepthColumn()
        Dim Main As Form1 = UI.NewWell(UI.TempFolder, "Data/Full.HTGP")
        Dim Left As Double = CDbl(UI.Track("Depth")("Left"))
        UI.Repaint()

        UI.Mouse("Down", 2003.5, Left + 0.2, MouseButtons.Right)
        UI.OnShown(Of frmEnterCore)(Sub(D)
                                        D.txtFromDepth.Text = "2003"
                                        D.txtEndDepth.Text = "2006"
                                        D.txtRecovered.Text = "2"
                                        UI.Click(D.btnOK)
                                    End Sub)
        Main.LeftSideDepthContextMenu.Items.Cast(Of ToolStripItem).First(Function(I) I.Text = "Core").PerformClick()
        UI.Mouse("Down", 2010.5, Left + 0.6, MouseButtons.Right)
        UI.OnShown(Of frmEnterDepthRange)(Sub(D)
                                              D.txtStartDepth.Text = "2010"
                                              D.txtStopDepth.Text = "2012"
                                              UI.Click(D.btnOK)
                                          End Sub)
        Main.RightSideDepthContextMenu.Items.Cast(Of ToolStripItem).First(Function(I) I.Text = "DST").PerformClick()

        Dim Depths As clsDataCurve = UI.Track("Depth").GetAllDataCurves(0)
        Assert.Equal("CO1111111111", CStr(CType(Depths.Item(2003), clsDepthData).Item("Depth_LS")))
        Assert.Equal("CO2222222223", CStr(CType(Depths.Item(2005), clsDepthData).Item("Depth_LS")))
        Assert.Equal("D1222222222", CStr(CType(Depths.Item(2010), clsDepthData).Item("Depth_RS")))
    End Sub

    ''' <summary>
    ''' A double-click on the text track opens the editor; typed text stored by a double-click on
    ''' the editor becomes a bold label over the interval frmEnterDepthRange gives, and it is kept
    ''' in the well file. A repaint frees the label that it replaces.
    ''' </summary>
    <Fact>
    Public Sub TextLabelIsWrittenOnTheTextTrackAndSaved()
        Dim Folder As String = UI.TempFolder
        Dim Main As Form1 = UI.NewWell(Folder, "Data/Full.HTGP")
        Dim Across As Double = CDbl(UI.Track("Text")("Left")) + 0.5
        UI.Repaint()

        UI.Choose("BoldToolStripMenuItem_Click")
        UI.Mouse("Down", 2005.5, Across)
        UI.Mouse("DoubleClick", 2005.5, Across)
        Assert.True(Main.txtDescription.Visible)
        Main.txtDescription.Text = "Sst, lt gy, f gr"
        UI.OnShown(Of frmEnterDepthRange)(Sub(D)
                                              D.txtStartDepth.Text = "2005"
                                              D.txtStopDepth.Text = "2010"
                                              UI.Click(D.btnOK)
                                          End Sub)
        UI.CallMember(Main, "txtDescription_MouseDoubleClick", Main.txtDescription, New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        UI.Choose("SaveToolStripMenuItem_Click")
        UI.Reset()
        UI.CallMember(UI.MainForm, "OpenFile", IO.Path.Combine(Folder, "well.hbin"))

        Dim Label As clsTextItem = UI.Labels("Text").Single
        Assert.Equal("Sst, lt gy, f gr", CStr(Label("Text")))
        Assert.Equal("[2005.0-2010.0]", CStr(Label("Interval")))
        Assert.True(CType(Label("Font"), Font).Bold)
        UI.Repaint()
        Dim Shown As Label = UI.MainForm.PictureBox1.Controls.OfType(Of Label).Single
        UI.Repaint()
        Assert.True(Shown.IsDisposed)
    End Sub

    ''' <summary>
    ''' Edit>Insert Image takes a picture, and the next click on a text track places it at that
    ''' depth; it shows on the plot once the click is done, and Delete on its menu removes it.
    ''' </summary>
    <Fact>
    Public Sub ImageIsInsertedWhereTheTextTrackIsClicked()
        Dim Main As Form1 = UI.NewWell(UI.TempFolder, "Data/Full.HTGP")
        Dim Picture As String = IO.Path.Combine(UI.TempFolder, "core.jpg")
        Dim Sample As New Bitmap(60, 40)
        Graphics.FromImage(Sample).Clear(Color.Blue)
        Sample.Save(Picture, Imaging.ImageFormat.Jpeg)
        UI.Repaint()

        UI.OnDialog(Of OpenFileDialog)(Sub(D) D.FileName = Picture)
        UI.Choose("InsertImageToolStripMenuItem_Click")
        UI.Mouse("Click", 2012, CDbl(UI.Track("Text")("Left")) + 0.5)

        Dim Images As clsBitmapObject = CType(UI.Track("Text")("objImage"), clsBitmapObject)
        Assert.Equal(2012.0, Images.ImageItems(0, 99999).Single.Depth)
        Dim Shown As PictureBox = Main.PictureBox1.Controls.OfType(Of PictureBox).Single
        Main.LabelMenu.GetType.GetField("source_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Main.LabelMenu, Shown)
        UI.Choose("DeleteToolStripMenuItem1_Click")
        Assert.Null(Images.ImageItems(0, 99999))
    End Sub

    ''' <summary>
    ''' In arrow mode (toolbar Arrow) a drag on a curve track draws an arrow; a right-click on it
    ''' opens frmArrowProperties, whose Delete removes it.
    ''' </summary>
    <Fact>
    Public Sub ArrowIsDrawnByDragAndDeletedFromItsProperties()
        Dim Main As Form1 = UI.NewWell(UI.TempFolder, "Data/Full.HTGP")
        Dim Left As Double = CDbl(UI.Track("GASTRACK")("Left"))
        UI.Repaint()

        UI.CallMember(Main, "EditArrow")
        UI.Mouse("Down", 2004, Left + 0.4)
        UI.Mouse("Move", 2008, Left + 1.0)
        UI.Mouse("Up", 2012, Left + 1.4)
        UI.Repaint()
        Dim Arrow As clsArrowItem = UI.Track("GASTRACK").ArrowAtMouse(Main.PictureBox1.CreateGraphics, 2, Left + 0.9)
        Assert.NotNull(Arrow)
        Assert.Equal(2004.0, Arrow.StartDepth, 1)
        Assert.Equal(2012.0, Arrow.EndDepth, 1)

        ' At thickness 10 (0.1 in, 9.6 pixels) the preview's head, 2.5 shaft widths wide, is 24 pixels
        ' across, with its tip where the line ends at 5/16 in (30 pixels). At thickness 1 the shaft
        ' still shows, half way along the line from 2.08 in (200 pixels).
        Dim Preview As New Bitmap(220, 60), Thin As New Bitmap(220, 60)
        UI.OnShown(Of frmArrowProperties)(Sub(D)
                                              D.LineThickness.Value = 1
                                              D.picArrowBuff.DrawToBitmap(Thin, New Rectangle(0, 0, 220, 60))
                                              D.LineThickness.Value = 10
                                              D.picArrowBuff.DrawToBitmap(Preview, New Rectangle(0, 0, 220, 60))
                                              UI.Click(D.btnDelete)
                                          End Sub)
        UI.Mouse("Down", 2008, Left + 0.9, MouseButtons.Right)
        UI.Repaint()
        Assert.Null(UI.Track("GASTRACK").ArrowAtMouse(Main.PictureBox1.CreateGraphics, 2, Left + 0.9))
        Dim Dark = Function(X As Integer) Enumerable.Range(0, 60).Count(Function(Y) Preview.GetPixel(X, Y).R < 128)
        Assert.InRange(Enumerable.Range(0, 220).Max(Dark), 20, 28)
        Assert.InRange(Enumerable.Range(0, 220).First(Function(X) Dark(X) > 0), 26, 34)
        Assert.True(Enumerable.Range(0, 60).Any(Function(Y) Thin.GetPixel(115, Y).R < 128))
    End Sub

End Class
