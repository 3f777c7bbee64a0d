Public Class EditTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Reset()
    End Sub

    Private Function Shown(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).Single
    End Function

    Private Function Value(ByVal Name As String, ByVal Depth As Double) As Double
        Return CDbl(UI.Curve(Name).Item(Depth))
    End Function

    Private Sub Check(ByVal List As CheckedListBox, ByVal Name As String)
        List.SetItemChecked(List.Items.Cast(Of clsDataCurve).ToList.FindIndex(Function(C) C.DataName = Name), True)
    End Sub

    ''' <summary>
    ''' Edit>Delete range erases the checked curve between the depths; a start depth that is no
    ''' number gets the form's message.
    ''' </summary>
    <Fact>
    Public Sub DeleteRangeErasesTheCheckedCurve()
        UI.NewWell(UI.TempFolder)
        For Depth As Double = 2000 To 2020 Step 0.1
            UI.Curve("GAS").Item(Depth) = 30.0
        Next
        UI.Choose("DeleteRangeToolStripMenuItem_Click")
        Dim Form As frmDeleteRange = Shown(Of frmDeleteRange)()
        Check(Form.chkDataToRangeDelete, "GAS")
        Form.txtStartDepth.Text = "x"
        UI.Click(Form.btnErase)
        Assert.Equal("Invalid starting depth", UI.Messages.Single)
        Form.txtStartDepth.Text = "2005"
        Form.txtEndDepth.Text = "2010"
        UI.Click(Form.btnErase)
        UI.Click(Form.btnOK)
        Assert.Equal(30.0, Value("GAS", 2004.9))
        Assert.NotEqual(30.0, Value("GAS", 2007))
        Assert.Equal(30.0, Value("GAS", 2010.1))
    End Sub

    ''' <summary>
    ''' Edit>Move curve up/down shifts the checked curve by the amount, and moved rocks are drawn
    ''' at their new depths along the TVD line; Edit>Interpolate a curve fills the nulls between
    ''' two values on a line.
    ''' </summary>
    <Fact>
    Public Sub MoveAndInterpolateACurve()
        UI.NewWell(UI.TempFolder)
        For Depth As Integer = 2000 To 2040
            UI.Curve("TVD").Item(Depth) = 1050.0
        Next
        For Depth As Integer = 2000 To 2015
            UI.Curve("Lithology").Item(Depth)("ULitho") = "Sandstone"
        Next
        UI.Curve("GAS").Item(2005.0) = 10.0
        UI.Curve("ROP").Item(2010.0) = 10.0
        UI.Curve("ROP").Item(2012.0) = 30.0

        UI.Choose("MoveCurveUpDownToolStripMenuItem_Click")
        Dim Move As frmMoveData = Shown(Of frmMoveData)()
        Check(Move.chkDataToMove, "GAS")
        Move.txtFromDepth.Text = "2000"
        Move.txtEndDepth.Text = "2010"
        Move.txtAmountToMove.Text = "2"
        UI.Click(Move.btnMoveSelected)
        Move.chkDataToMove.SetItemChecked(Move.chkDataToMove.CheckedIndices(0), False)
        Check(Move.chkDataToMove, "Lithology")
        Move.txtEndDepth.Text = "2015"
        Move.txtAmountToMove.Text = "20"
        UI.Click(Move.btnMoveSelected)
        UI.Click(Move.btnOK)
        Assert.Equal(10.0, Value("GAS", 2007.0))
        Assert.NotEqual(10.0, Value("GAS", 2005.0))
        Assert.Equal("Sandstone", CStr(UI.Curve("Lithology").Item(2035)("ULitho")))
        UI.Repaint()
        Dim Picture As Bitmap = UI.Plot(2000)
        Assert.Equal(Color.Yellow.ToArgb, Picture.GetPixel(CInt(25.5 * 0.25 * 96), CInt(1.9 * 96)).ToArgb)
        Assert.Equal(Color.White.ToArgb, Picture.GetPixel(CInt(10.5 * 0.25 * 96), CInt(1.9 * 96)).ToArgb)

        UI.Choose("InterpolateACurveToolStripMenuItem_Click")
        Dim Interpolate As frmInterpolateData = Shown(Of frmInterpolateData)()
        Check(Interpolate.chkInterpolateData, "ROP")
        UI.Click(Interpolate.btnInterpolate)
        UI.Click(Interpolate.btnExit)
        Assert.Equal(20.0, Value("ROP", 2011.0), 3)
    End Sub

    ''' <summary>
    ''' The Fill Range dialogs write their choice into every step from the start depth up to the
    ''' stop depth: lithology along TVD, percent porosity, grain size and rounding/sorting/Sneider.
    ''' </summary>
    <Fact>
    Public Sub FillRangeDialogsFillTheirCurves()
        UI.NewWell(UI.TempFolder, "Data/Full.HTGP")
        UI.OnShown(Of frmFillLitho)(Sub(D)
                                        D.cmbLithology.SelectedItem = "Sandstone"
                                        D.cmbSelectedCurve.SelectedItem = "TVD"
                                        D.txtStartDepth.Text = "2002"
                                        D.txtStopDepth.Text = "2006"
                                        UI.Click(D.btnFill)
                                        UI.Click(D.btnExit)
                                    End Sub)
        UI.Choose("FillRangeLithologyToolStripMenuItem_Click")
        UI.OnShown(Of frmFillPercentPorosity)(Sub(D)
                                                  D.chk12.Checked = True
                                                  D.txtStartDepth.Text = "2002"
                                                  D.txtEndDepth.Text = "2006"
                                                  UI.Click(D.btnFill)
                                                  UI.Click(D.btnExit)
                                              End Sub)
        UI.Choose("FillRangePercentPorosityToolStripMenuItem_Click")
        UI.OnShown(Of frmFillGrainsize)(Sub(D)
                                            D.chkFine.Checked = True
                                            D.txtStartDepth.Text = "2002"
                                            D.txtStopDepth.Text = "2006"
                                            UI.Click(D.btnFill)
                                            UI.Click(D.btnExit)
                                        End Sub)
        UI.Choose("FillRangeGrainsizeToolStripMenuItem_Click")
        UI.OnShown(Of frmFillSNDRRNDSRT)(Sub(D)
                                             D.cmbRounding.SelectedIndex = 1
                                             D.cmbSorting.SelectedIndex = 2
                                             D.txtStartDepth.Text = "2002"
                                             D.txtEndDepth.Text = "2006"
                                             UI.Click(D.btnFill)
                                             UI.Click(D.btnExit)
                                         End Sub)
        UI.Choose("FillRangeSNDRRNDSRTToolStripMenuItem_Click")

        Assert.Equal(4, UI.Messages.Where(Function(M) M = "Done").Count)
        For Each Depth As Double In {2002.0, 2005.0}
            Assert.Equal("Sandstone", CStr(UI.Curve("Lithology").Item(Depth)("ULitho")))
            Assert.NotEqual("", CStr(CType(UI.Curve("PercentPorosity").Item(Depth), clsPercentPorosityData)("UPerPor")))
            Assert.NotEqual("", CStr(CType(UI.Curve("GrainSize").Item(Depth), clsGrainSizeData)("Ugrnsz")))
            Dim Srt As clsRNDSRTSNDRData = CType(UI.Track("SRT").GetAllDataCurves(0).Item(Depth), clsRNDSRTSNDRData)
            Assert.Equal("1", CStr(Srt("Round")))
            Assert.Equal("2", CStr(Srt("Sort")))
        Next
        Assert.Null(UI.Curve("Lithology").Item(2006.0)("ULitho"))
    End Sub

    ''' <summary>
    ''' Edit>Annotations adds bands to a curve that then show in their colour on the plot: a
    ''' rectangle, a "Gas like" band under the curve up to its low value and a "ROP like" band
    ''' above the curve up to its high value, at zoom 200 too and on a block curve; Delete takes
    ''' one away again. A start depth that is no number gets the form's message.
    ''' </summary>
    <Fact>
    Public Sub AnnotationIsAddedShownAndDeleted()
        UI.NewWell(UI.TempFolder)
        Dim Gas As clsDataCurve = UI.Curve("GAS")
        Dim Left As Double = CDbl(Gas.Track("Left"))
        Dim Width As Double = CDbl(Gas.Track("Width"))
        For Depth As Double = 2000 To 2020 Step 0.1
            Gas.Item(Depth) = 50.0
        Next
        Gas.CurveAttributes("PlotAnnotation") = True
        UI.OnShown(Of frmEditAnnotations)(Sub(Form)
                                              Form.cmbCurveToAnnotate.SelectedItem = Gas
                                              Form.txtStartDepth.Text = "x"
                                              UI.Click(Form.btnAddAnnotation)
                                              For Each Band In {Tuple.Create(2004, 2, Color.Blue), Tuple.Create(2010, 0, Color.Green), Tuple.Create(2016, 1, Color.Blue)}
                                                  Form.txtStartDepth.Text = CStr(Band.Item1)
                                                  Form.txtEndDepth.Text = CStr(Band.Item1 + 4)
                                                  Form.cmbAnnotationType.SelectedIndex = Band.Item2
                                                  Form.txtLowValue.Text = "60"
                                                  Form.txtHighValue.Text = "90"
                                                  Form.btnColor.BackColor = Band.Item3
                                                  UI.Click(Form.btnAddAnnotation)
                                              Next
                                              UI.Click(Form.btnExit)
                                          End Sub)
        UI.Choose("MnuAnnotations_Click")
        Assert.Equal("Needs a numeric start depth", UI.Messages.Single)
        ' As a point-to-point curve, zoomed to 200 and as a block curve.
        Dim PointToPoint As Object = Gas.CurveAttributes("PlotType")
        For Each View In {Tuple.Create(PointToPoint, 100), Tuple.Create(PointToPoint, 200), Tuple.Create(CObj(2), 100)}
            Gas.CurveAttributes("PlotType") = View.Item1
            Dim Dots As Double = 0.96 * View.Item2
            Dim Picture As Bitmap = UI.Plot(2000, View.Item2)
            ' Whether the plot at a depth and a GAS value shows the blue or green of a band.
            Dim Tinted = Function(Depth As Double, Value As Double, Tint As Func(Of Color, Integer))
                             Dim Shade As Color = Picture.GetPixel(CInt((Depth - 2000) * 0.25 * Dots), CInt((Left + Width * (1 - Value / 100)) * Dots))
                             Return Tint(Shade) > Shade.R + 40
                         End Function
            Dim Blue As Func(Of Color, Integer) = Function(C) C.B
            Dim Green As Func(Of Color, Integer) = Function(C) C.G
            Assert.True(Tinted(2005.8, 67, Blue))
            Assert.True(Tinted(2012, 25, Green))
            Assert.False(Tinted(2012, 55, Green))
            Assert.True(Tinted(2017.6, 70, Blue))
            Assert.False(Tinted(2017.6, 25, Blue))
        Next

        UI.OnShown(Of frmEditAnnotations)(Sub(Form)
                                              Form.cmbCurveToAnnotate.SelectedItem = Gas
                                              Form.lstAllAnnotations.SelectedIndex = 0
                                              UI.Click(Form.btnDeleteAnnotation)
                                              UI.Click(Form.btnExit)
                                          End Sub)
        UI.Choose("MnuAnnotations_Click")
        Assert.Equal(2, Gas.Annotations.AllItems.Count)
    End Sub

    ''' <summary>
    ''' Edit>Zone adds a zone to the lithology track; an MD start past its end gets the form's
    ''' message. Filled solid, each zone is drawn between its MDs and its TVDs on the TVD curve's
    ''' scale (1200 to 900 across the track): at MD 2007.5 from TVD 1010 to 1020, and a second
    ''' zone from MD 2030 is not joined to the first. At zooms 75, 100 and 150 nothing of their
    ''' fill lies across the track above them.
    ''' </summary>
    <Fact>
    Public Sub ZoneIsAddedToTheLithologyTrack()
        UI.NewWell(UI.TempFolder, "Data/Full.HTGP")
        For Depth As Integer = 2000 To 2040
            UI.Curve("TVD").Item(Depth) = 1050.0
        Next
        UI.OnDialog(Of ColorDialog)(Sub(C) C.Color = Color.Blue)
        UI.OnShown(Of frmZoneEntry)(Sub(D)
                                        D.txtMDStart.Text = "2010"
                                        D.txtMDEnd.Text = "2005"
                                        D.txtTVDStartTop.Text = "1000"
                                        D.txtTVDStartBottom.Text = "1010"
                                        D.txtTVDEndTop.Text = "1020"
                                        D.txtTVDEndBottom.Text = "1030"
                                        UI.Click(D.btnAdd)
                                        D.txtMDStart.Text = "2005"
                                        D.txtMDEnd.Text = "2010"
                                        UI.Click(D.btnAdd)
                                        D.txtMDStart.Text = "2030"
                                        D.txtMDEnd.Text = "2036"
                                        UI.Click(D.btnAdd)
                                        D.optFillSolid.Checked = True
                                        UI.CallMember(D.optFillSolid, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                                        UI.Click(D.btnSelectColor)
                                        UI.Click(D.btnOK)
                                    End Sub)
        UI.Choose("ZonesToolStripMenuItem_Click")
        Assert.Equal("MD start must be less than MD End.", UI.Messages.Single)
        Dim Zones As clsZoneObject = CType(UI.Track("LITHO")("objZone"), clsZoneObject)
        Assert.Equal(2005.0, Zones.RetrieveZoneItemByDepth(2007).ZoneMDStart)
        Dim Picture As Bitmap = UI.Plot(2000)
        Dim Across As Integer = CInt((1 + 2 * 185 / 300) * 96)
        For Each Md As Double In {7.5, 33.5}
            Dim Inside As Color = Picture.GetPixel(CInt(Md * 0.25 * 96), Across)
            Assert.True(Inside.B > Inside.R + 10, Inside.ToString)
        Next
        Assert.Equal(Color.White.ToArgb, Picture.GetPixel(CInt(12.5 * 0.25 * 96), Across).ToArgb)
        Assert.Equal(Color.White.ToArgb, Picture.GetPixel(CInt(20.5 * 0.25 * 96), Across).ToArgb)
        Assert.Equal(Color.White.ToArgb, Picture.GetPixel(CInt(3.5 * 0.25 * 96), Across).ToArgb)
        For Each Zoom As Double In {75, 100, 150}
            Dim Zoomed As Bitmap = UI.Plot(2000, Zoom)
            Dim Above As Integer = CInt(1.9 * 0.96 * Zoom)
            Dim Tinted = Enumerable.Range(0, Zoomed.Width * Above).Select(Function(I) Zoomed.GetPixel(I Mod Zoomed.Width, I \ Zoomed.Width)).Where(Function(C) C.B > C.R + 10)
            Assert.Equal(0, Tinted.Count)
        Next
    End Sub

    ''' <summary>
    ''' Edit>Extend depth at bottom and Insert depth at top give every curve the new depths; an
    ''' end depth above the bottom gets the program's message.
    ''' </summary>
    <Fact>
    Public Sub DepthIsExtendedAtBottomAndInsertedAtTop()
        Dim Answer = Sub(Depth As String) UI.OnShown(Of FrmNewDepth)(Sub(D)
                                                                         D.txtNewDepth.Text = Depth
                                                                         UI.Click(D.btnOK)
                                                                     End Sub)
        Dim MaxDepth, MinDepth As Double
        UI.NewWell(UI.TempFolder)
        UI.Curve("ROP").Item(2200.0) = 7.0
        Answer("2100")
        UI.Choose("ExtendDepthToolStripMenuItem_Click")
        Assert.Equal("Invalid end depth", UI.Messages.Single)
        Answer("2300")
        UI.Choose("ExtendDepthToolStripMenuItem_Click")
        Answer("1900")
        UI.Choose("InsertDepthAtTopToolStripMenuItem_Click")
        UI.Tracks.FindDepthLimits(MinDepth, MaxDepth)
        Assert.Equal(1900.0, MinDepth)
        Assert.Equal(2300.0, MaxDepth)
        Assert.True(UI.Curve("ROP")(1900.5))
        Assert.True(UI.Curve("ROP")(1999.9))
        Assert.Equal(7.0, Value("ROP", 2200.0))
        Assert.True(UI.Curve("Lithology")(2299))
    End Sub

    ''' <summary>
    ''' Edit>Dictionary lists the shipped GP.dic, refuses a blank shorthand with its message and
    ''' writes an added entry back to GP.dic on Save.
    ''' </summary>
    <Fact>
    Public Sub DictionaryEntryIsAddedToGPdic()
        Dim Dic As String = UI.DataPath("GP.dic")
        Dim Shipped As String = IO.File.ReadAllText(Dic)
        Try
            UI.MainForm()
            UI.Choose("MnuDictionary_Click")
            Dim Form As frmDictionary = Shown(Of frmDictionary)()
            Assert.Contains("Sst,sandstone", Form.ListBox1.Items.Cast(Of String))
            Form.txtLongHand.Text = "very fine"
            UI.Click(Form.btnAdd)
            Assert.Equal("Shorthand text cannot be blank", UI.Messages.Single)
            Form.txtAdd.Text = "vf"
            UI.Click(Form.btnAdd)
            UI.Click(Form.btnExit)
            Assert.Contains("vf,very fine", IO.File.ReadAllLines(Dic))
        Finally
            IO.File.WriteAllText(Dic, Shipped)
        End Try
    End Sub

    ''' <summary>
    ''' Edit>Formation Lookup Wizard finds a shipped frms.txt formation by its abbreviation and
    ''' suggests the closest one for a misspelt name.
    ''' </summary>
    <Fact>
    Public Sub FormationWizardFindsAFormation()
        Dim Results As New List(Of String)
        UI.MainForm()
        UI.OnShown(Of frmFormationWizard)(Sub(D)
                                              D.txtFormation.Text = "CRT"
                                              UI.Click(D.btnFind)
                                              Results.Add(D.lblResult.Text)
                                              D.txtFormation.Text = "Manville Grp"
                                              UI.Click(D.btnFind)
                                              Results.Add(D.lblResult.Text)
                                              UI.Click(D.btnClose)
                                          End Sub)
        UI.Choose("FormationLookupWizardToolStripMenuItem_Click")
        Assert.Equal("Solution=Cretaceous Chalk", Results(0))
        Assert.Contains("Mannville Group", Results(1))
    End Sub

    ''' <summary>
    ''' Calculators>TVD bore planner reads the TVD curve at two measured depths and gives the
    ''' hole angle between them; MD2 above MD1 gets its message.
    ''' </summary>
    <Fact>
    Public Sub TVDPlannerGivesTheAngleBetweenTwoDepths()
        UI.NewWell(UI.TempFolder)
        UI.Curve("TVD").Item(2010.0) = 1000.0
        UI.Curve("TVD").Item(2020.0) = 1005.0
        UI.Choose("TVDBorePlannerToolStripMenuItem_Click")
        Dim Form As frmTVDPlanner = Shown(Of frmTVDPlanner)()
        Form.txtMD1.Text = "2010"
        UI.Click(Form.btnSearch)
        Form.txtMD2.Text = "2000"
        Form.txtTVD2.Text = "990"
        UI.Click(Form.btnCalculate)
        Assert.Equal("MD2 must be greater than or equal to MD1", UI.Messages.Single)
        Form.txtMD2.Text = "2020"
        UI.Click(Form.btnSearch2)
        UI.Click(Form.btnCalculate)
        Assert.Equal("1000.00", Form.txtTVD1.Text)
        Assert.Equal("1005.00", Form.txtTVD2.Text)
        Assert.Equal("116.57", Form.lblAngle.Text)
    End Sub

    ''' <summary>
    ''' Edit>Layout: Add Track (frmTrackProperties) and Add Data Curve (frmCurveAttributes) open
    ''' usable, though the dialog loop gets no Idle event, and make a new track with its curve;
    ''' Delete removes curves and Undo brings the last one back.
    ''' </summary>
    <Fact>
    Public Sub LayoutAddsATrackWithACurveAndDeletes()
        UI.NewWell(UI.TempFolder)
        Dim Node = Function(Tree As TreeView, Name As String) Tree.Nodes.Cast(Of TreeNode).SelectMany(Function(T) T.Nodes.Cast(Of TreeNode)).First(Function(N) N.Text = Name)
        UI.OnShown(Of frmTreeView)(Sub(D)
                                       UI.OnShown(Of frmTrackProperties)(Sub(P)
                                                                             P.txtTrackname.Text = "CHROMA"
                                                                             P.cmbTrackType.SelectedIndex = 0
                                                                             P.txtTrackWidth.Text = "2"
                                                                             UI.Click(P.btnOK)
                                                                         End Sub)
                                       UI.Click(D.btnAddTrack)
                                       D.TreeView1.SelectedNode = D.TreeView1.Nodes.Cast(Of TreeNode).Last
                                       UI.OnShown(Of frmCurveAttributes)(Sub(C)
                                                                             C.txtCurvename.Text = "C1"
                                                                             UI.Click(C.btnOK)
                                                                         End Sub)
                                       UI.Click(D.btnAddDataCurve)
                                       For Each Name As String In {"GAS2", "GAMMA"}
                                           D.TreeView1.SelectedNode = Node(D.TreeView1, Name)
                                           D.DeleteToolStripMenuItem.PerformClick()
                                       Next
                                       D.UndoToolStripMenuItem.PerformClick()
                                       UI.Click(D.btnOK)
                                   End Sub)
        UI.Choose("LayoutToolStripMenuItem_Click")

        Assert.Empty(UI.Messages)
        Assert.Equal(2.0, CDbl(UI.Track("CHROMA")("Width")))
        Assert.Same(UI.Track("CHROMA"), UI.Curve("C1").Track)
        Assert.False(UI.Tracks.AllDataCurves.Any(Function(C) C IsNot Nothing AndAlso C.DataName = "GAS2"))
        Assert.NotNull(UI.Curve("GAMMA"))
    End Sub

    ''' <summary>
    ''' A right-click on a curve opens its menu: Properties (frmCurveAttributes) renames its label
    ''' and widens its line, Edit (frmDataEntry) types a value at the depth and Scales (frmScales)
    ''' sets its range, as Scales in Edit>Layout does, where a value typed that is no number gets
    ''' the form's message and leaves no edit behind when the scales are opened again.
    ''' </summary>
    <Fact>
    Public Sub CurveMenuEditsPropertiesScalesAndValues()
        Dim Main As Form1 = UI.NewWell(UI.TempFolder)
        Dim Gas As clsDataCurve = UI.Curve("GAS")
        For Depth As Double = 2000 To 2020 Step 0.1
            Gas.Item(Depth) = 50.0
        Next
        UI.Repaint()
        Dim RightClick = Sub(Depth As Double) UI.Mouse("Down", Depth, CDbl(Gas.Track("Left")) + CDbl(Gas.Track("Width")) * 0.5, MouseButtons.Right)

        RightClick(2005.0)
        UI.OnShown(Of frmCurveAttributes)(Sub(D)
                                              D.txtLabel.Text = "Total gas"
                                              D.cmbLineWidth.SelectedIndex = 8
                                              UI.Click(D.btnOK)
                                          End Sub)
        Main.PropertiesToolStripMenuItem.PerformClick()
        RightClick(2005.0)
        UI.OnShown(Of frmDataEntry)(Sub(D)
                                        D.UsrDataEntry1.Controls("txtValue1").Text = "77"
                                        UI.Click(D.btnOK)
                                    End Sub)
        Main.EditCurveToolStripMenuItem1.PerformClick()
        RightClick(2010.0)
        UI.OnShown(Of frmScales)(Sub(D)
                                     D.grdScales.Rows(0).Cells(3).Value = 200
                                     UI.Click(D.btnOK)
                                 End Sub)
        Main.ScalesToolStripMenuItem.PerformClick()
        Assert.Equal(200.0, Gas.Scales.ScaleAtDepth(2010).ScaleHigh)
        ' Edit>Layout's Scales, typed into with the X server's keyboard: "abc" in High and Tab get
        ' the form's message on OK; opened again, a click picks the cell it is on. Scales and Edit
        ' come usable and in front in the first Layout and again in a second: their OK takes the X
        ' server's click.
        Dim Keyboard = Sub(At As Point, Keys As String)
                           Dim Typing As Process = Process.Start("xdotool", String.Format("mousemove {0} {1} sleep 0.3 {2} sleep 0.5 mousemove 0 0", At.X, At.Y, Keys))
                           Do Until Typing.HasExited
                               Application.DoEvents()
                               Threading.Thread.Sleep(20)
                           Loop
                       End Sub
        Dim ClickOK = Sub(OK As Button) Keyboard(OK.PointToScreen(New Point(OK.Width \ 2, OK.Height \ 2)), "click 1")
        Dim Picked() As Integer = Nothing
        For Each Session As Integer In {1, 2}
            UI.OnShown(Of frmTreeView)(Sub(D)
                                           D.TreeView1.SelectedNode = D.TreeView1.Nodes.Cast(Of TreeNode).SelectMany(Function(T) T.Nodes.Cast(Of TreeNode)).First(Function(N) N.Text = "GAS")
                                           D.ScalesToolStripMenuItem.PerformClick()
                                           Dim Scales As frmScales = Application.OpenForms.OfType(Of frmScales).Single
                                           If Session = 1 Then
                                               Dim High As Rectangle = Scales.grdScales.GetCellDisplayRectangle(3, 0, True)
                                               Dim At As Point = Scales.grdScales.PointToScreen(New Point(High.X + High.Width \ 2, High.Y + High.Height \ 2))
                                               Keyboard(At, "click 1 sleep 0.3 type abc sleep 0.3 key Tab")
                                               UI.Click(Scales.btnOK)
                                               UI.Click(Scales.btnCancel)
                                               D.ScalesToolStripMenuItem.PerformClick()
                                               Keyboard(At, "click 1")
                                               Picked = {Scales.grdScales.CurrentCell.RowIndex, Scales.grdScales.CurrentCell.ColumnIndex}
                                           End If
                                           Scales.grdScales.Rows(0).Cells(3).Value = 150 * Session
                                           ClickOK(Scales.btnOK)
                                           D.EditToolStripMenuItem.PerformClick()
                                           Dim DataEntry As frmDataEntry = Application.OpenForms.OfType(Of frmDataEntry).Single
                                           DataEntry.UsrDataEntry1.Controls("txtValue1").Text = CStr(Session)
                                           ClickOK(DataEntry.btnOK)
                                           UI.Click(D.btnOK)
                                       End Sub)
            UI.Choose("LayoutToolStripMenuItem_Click")
        Next
        Assert.Equal("Every value must be a number.", UI.Messages.Single)
        Assert.Equal({0, 3}, Picked)

        Assert.Equal("Total gas", CStr(Gas.CurveAttributes("Label")))
        Assert.Equal(300.0, Gas.Scales.ScaleAtDepth(2010).ScaleHigh)
        Assert.Equal(77.0, CDbl(Gas.Item(2005.0)))
        Assert.Equal(2.0, CDbl(Gas.Item(2000.0)))
        ' Line width 8 draws the curve 0.09 in wide, 8 or 9 pixels at 96 an inch (here at 2012).
        Dim Plotted As Bitmap = UI.Plot(2000)
        Assert.InRange(Enumerable.Range(0, Plotted.Height).Count(Function(Y) Plotted.GetPixel(288, Y).ToArgb = Color.Red.ToArgb), 8, 9)
    End Sub

    ''' <summary>
    ''' Edit>Edit Data: a checked curve gets a column of boxes; Go To Depth (an empty list gets its
    ''' message) moves them, and values typed there land in the curve on OK, each at the depth of
    ''' the label beside its box.
    ''' </summary>
    <Fact>
    Public Sub EditDataWritesTypedValuesIntoTheCurve()
        UI.NewWell(UI.TempFolder)
        UI.Choose("EditData_Click")
        Dim Form As frmMultipleEdits = Shown(Of frmMultipleEdits)()
        UI.Click(Form.btnGotoDepth)
        Assert.Equal("Select some curves to edit", UI.Messages.Single)
        Form.chkItemsToEdit.SetItemChecked(Form.chkItemsToEdit.Items.Cast(Of Object).ToList.FindIndex(Function(C) CType(C, clsDataCurve).DataName = "ROP"), True)
        UI.CallMember(Form, "chkItemsToEdit_MouseUp", Form.chkItemsToEdit, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        UI.Inputs.Enqueue("2010")
        UI.Click(Form.btnGotoDepth)
        Dim Column As usrDataEntry = Form.Controls.OfType(Of usrDataEntry).Last
        Column.Controls("txtValue1").Text = "12"
        Dim Label As Label = Form.Controls.OfType(Of Label).Single(Function(L) L.Text = "2018.00")
        Column.Controls.OfType(Of TextBox).Single(Function(T) Math.Abs(Column.Top + T.Top + T.Height / 2 - Label.Top - Label.Height / 2) < 10).Text = "14"
        UI.Click(Form.btnOK)
        Assert.Equal(12.0, Value("ROP", 2010.0))
        Assert.Equal(14.0, Value("ROP", 2018.0))
    End Sub

End Class
