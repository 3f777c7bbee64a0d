Public Class ImportTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Reset()
    End Sub

    Private Declare Function XOpenDisplay Lib "libX11" (ByVal Name As IntPtr) As IntPtr
    Private Declare Function XGrabServer Lib "libX11" (ByVal Display As IntPtr) As Integer
    Private Declare Function XSync Lib "libX11" (ByVal Display As IntPtr, ByVal Discard As Boolean) As Integer
    Private Declare Function XCloseDisplay Lib "libX11" (ByVal Display As IntPtr) As Integer

    ''' <summary>
    ''' A LAS file as the program reads it: CR LF lines, ~C for the curves, ~A for the data.
    ''' </summary>
    Private Function WriteLas(ByVal Folder As String, ByVal ParamArray VersionLines() As String) As String
        Dim Lines As New List(Of String) From {"~VERSION INFORMATION"}
        Lines.AddRange(VersionLines)
        Lines.AddRange({" WRAP.   NO:   ONE LINE PER DEPTH STEP", "~WELL INFORMATION", "NULL.   -999.25 :NULL VALUE",
                        "~CURVE INFORMATION", "#MNEM.UNIT   :DESCRIPTION", "DEPT.M   :1 DEPTH", "GR  .API :2 GAMMA", "GAS .U   :3 GAS",
                        "~A DEPTH GR GAS", "2000.0 80 12.5", "2000.1 81 13.5", "2000.2 82 -999.25", "9000.0 83 99", ""})
        Dim Path As String = IO.Path.Combine(Folder, "in.las")
        IO.File.WriteAllText(Path, String.Join(vbCrLf, Lines))
        Return Path
    End Function

    ''' <summary>
    ''' Select File reads the LAS curves; GAS and then GAMMA, each pressed in the GP list, dragged
    ''' and released over a column of the file (as the X server hands mono the mouse), are dropped
    ''' there on the release, also where the drop reaches the list late. GAMMA's column, pressed and
    ''' dragged back, returns GAMMA alone to the GP list, dropped level with GAS's column and below
    ''' the list's last curve. Import writes each column still given a curve at the well's depths.
    ''' </summary>
    <Fact>
    Public Sub LasImportFillsTheDraggedCurve()
        Dim Folder As String = UI.TempFolder
        Dim Drops As Integer
        Dim Rescued As Boolean
        Dim Fields As New List(Of String)
        UI.NewWell(Folder)
        Dim LasFile As String = WriteLas(Folder, " VERS.   2.0:   CWLS LOG ASCII STANDARD - VERSION 2.0")
        UI.OnShown(Of frmImportLAS)(Sub(D)
                                        UI.OnDialog(Of OpenFileDialog)(Sub(F) F.FileName = LasFile)
                                        UI.Click(D.btnSelectFile)
                                        Assert.Equal({"DEPT", "GR", "GAS"}, D.lstLASVariables.Items.Cast(Of clsDataCurveToField).Select(Function(F) F.Mnemonic.Trim))
                                        AddHandler D.lstLASVariables.DragDrop, Sub() Drops += 1
                                        AddHandler D.lstGPVariables.DragDrop, Sub() Drops += 1
                                        ' A busy X server: on the release another client holds it for half a second,
                                        ' so the drop's message reaches the list only after DoDragDrop has returned.
                                        AddHandler D.lstGPVariables.QueryContinueDrag, Sub(Sender As Object, E As QueryContinueDragEventArgs)
                                                                                           If E.Action <> DragAction.Drop Then Return
                                                                                           Dim Display As IntPtr = XOpenDisplay(IntPtr.Zero)
                                                                                           XGrabServer(Display)
                                                                                           XSync(Display, False)
                                                                                           Threading.Tasks.Task.Run(Sub()
                                                                                                                        Threading.Thread.Sleep(500)
                                                                                                                        XCloseDisplay(Display)
                                                                                                                    End Sub)
                                                                                       End Sub
                                        Dim Row = Function(List As ListBox, Index As Integer) List.PointToScreen(New Point(10, List.GetItemHeight(0) * Index + 3))
                                        Dim Curve = Function(Name As String) New Func(Of Point)(Function() Row(D.lstGPVariables, D.lstGPVariables.Items.IndexOf(UI.Curve(Name))))
                                        Dim Field = Function(Index As Integer) New Func(Of Point)(Function() Row(D.lstLASVariables, Index))
                                        Dim LevelWithGas As New Func(Of Point)(Function() Row(D.lstGPVariables, 2))
                                        Dim BelowLast As New Func(Of Point)(Function() Row(D.lstGPVariables, D.lstGPVariables.Items.Count + 1))
                                        For Each Drag In {Tuple.Create(Curve("GAS"), Field(2)), Tuple.Create(Curve("GAMMA"), Field(1)), Tuple.Create(Field(1), LevelWithGas),
                                                          Tuple.Create(Curve("GAMMA"), Field(1)), Tuple.Create(Field(1), BelowLast)}
                                            Dim Expected As Integer = Drops + 1
                                            Dim From As Point = Drag.Item1.Invoke
                                            Dim Onto As Point = Drag.Item2.Invoke
                                            ' The pointer ends in a corner: mono's file dialogs open the place that a resting pointer is on.
                                            Dim Pointer As Process = Process.Start("xdotool", String.Format("mousemove {0} {1} sleep 0.3 mousedown 1 sleep 0.3 mousemove {2} {1} sleep 0.3 mousemove {3} {4} sleep 0.3 mousemove {5} {6} sleep 1 mousemove {5} {7} sleep 1 mouseup 1 sleep 0.5 mousemove 0 0", From.X, From.Y, From.X + 20, (From.X + Onto.X) \ 2, (From.Y + Onto.Y) \ 2, Onto.X, Onto.Y, Onto.Y + 1))
                                            ' A drag still running well after the release is ended by another click.
                                            Threading.Tasks.Task.Run(Sub()
                                                                         Pointer.WaitForExit()
                                                                         Threading.Thread.Sleep(3000)
                                                                         If Drops < Expected Then Process.Start("xdotool", "click 1").WaitForExit() : Rescued = True
                                                                     End Sub)
                                            Do Until Drops >= Expected Or Rescued
                                                Application.DoEvents()
                                                Threading.Thread.Sleep(20)
                                            Loop
                                            Pointer.WaitForExit()
                                            Application.DoEvents()
                                            Fields.Add(String.Join(" ", D.lstLASVariables.Items.Cast(Of clsDataCurveToField).Select(Function(F) If(F.DataCurve Is Nothing, "-", F.DataCurve.DataName))))
                                        Next
                                        Fields.Add(String.Join(" ", D.lstGPVariables.Items.Cast(Of clsDataCurve).Select(Function(C) C.DataName)))
                                        UI.Click(D.btnImport)
                                        UI.Click(D.btnCancel)
                                    End Sub)
        UI.Choose("ImportLAS_Click")
        Assert.False(Rescued, "the drag went on after the release")
        Assert.Equal({"- - GAS", "- GAMMA GAS", "- - GAS", "- GAMMA GAS", "- - GAS"}, Fields.Take(5))
        Assert.Equal("GAS2 ROP GAMMA TVD", Fields.Last)
        Assert.Equal(12.5, CDbl(UI.Curve("GAS").Item(2000.0)))
        Assert.Equal(13.5, CDbl(UI.Curve("GAS").Item(2000.1)))
        Assert.Equal(-999.25, CDbl(UI.Curve("GAS").Item(2000.2)))
        Assert.False(UI.Curve("GAS").ContainsDepth(9000.0))
        Assert.Equal(-999.25, CDbl(UI.Curve("GAMMA").Item(2000.1)))
    End Sub

    ''' <summary>
    ''' The version comes from the VERS line: 3.0 is read like 2.0, while two VERS lines that name
    ''' both versions get the program's message and no curves. Before a file is read, a curve
    ''' dragged over the empty list can't be dropped. A file with bare line feeds, a blank line
    ''' and a # in a description gives each curve its column.
    ''' </summary>
    <Fact>
    Public Sub LasVersionLineIsChecked()
        Dim Folder As String = UI.TempFolder
        UI.NewWell(Folder)
        Dim Las3 As String = WriteLas(Folder, " VERS.   3.0:   CWLS LOG ASCII STANDARD - VERSION 3.0", " DLM .   SPACE:")
        UI.OnShown(Of frmImportLAS)(Sub(D)
                                        Dim Over As Point = D.lstLASVariables.PointToScreen(New Point(10, 50))
                                        Dim Dragged As New DragEventArgs(New DataObject(D.lstGPVariables.SelectedItems), 1, Over.X, Over.Y, DragDropEffects.Move, DragDropEffects.Move)
                                        UI.CallMember(D, "lstLASVariables_DragOver", D.lstLASVariables, Dragged)
                                        Assert.Equal(DragDropEffects.None, Dragged.Effect)
                                        Dim Bare As String = IO.Path.Combine(Folder, "bare.las")
                                        IO.File.WriteAllText(Bare, IO.File.ReadAllText(Las3).Replace(vbCrLf, vbLf).Replace("GR  .API :2 GAMMA", vbLf & "GR  .API :2 GAMMA # ray"))
                                        UI.OnDialog(Of OpenFileDialog)(Sub(F) F.FileName = Bare)
                                        UI.Click(D.btnSelectFile)
                                        Assert.Equal({"DEPT 1", "GR 2", "GAS 3"}, D.lstLASVariables.Items.Cast(Of clsDataCurveToField).Select(Function(F) F.Mnemonic.Trim & " " & F.FieldIndex))
                                        UI.OnDialog(Of OpenFileDialog)(Sub(F) F.FileName = Las3)
                                        UI.Click(D.btnSelectFile)
                                        Assert.Equal(3, D.lstLASVariables.Items.Count)
                                        Dim Twice As String = WriteLas(Folder, " VERS.   2.0:", " VERS.   3.0:")
                                        UI.OnDialog(Of OpenFileDialog)(Sub(F) F.FileName = Twice)
                                        D.lstLASVariables.Items.Clear()
                                        UI.Click(D.btnSelectFile)
                                        UI.Click(D.btnCancel)
                                    End Sub)
        UI.Choose("ImportLAS_Click")
        Assert.Equal("Error: LAS incomplete, coult not detect LAS version.", UI.Messages.Single)
    End Sub

    ''' <summary>
    ''' File>Import>Survey Data with the survey file read, into LINEARTRACK, MD, Inc, Azi and TVD
    ''' in columns 1 to 4, typed into their boxes.
    ''' </summary>
    Public Shared Function SurveyForm(ByVal Survey As String) As frmImportSurvey
        UI.Choose("ImportSurveys_Click")
        Dim Form As frmImportSurvey = Application.OpenForms.OfType(Of frmImportSurvey).Single
        UI.OnDialog(Of OpenFileDialog)(Sub(F) F.FileName = Survey)
        UI.Click(Form.btnSurveyFile)
        Form.lstDestinationTrack.SelectedItem = UI.Track("LINEARTRACK")
        For Each Typed In {Tuple.Create(Form.MDCol, "1"), Tuple.Create(Form.IncCol, "2"), Tuple.Create(Form.AZICol, "3"), Tuple.Create(Form.TVDCol, "4")}
            Typed.Item1.Controls.OfType(Of TextBox).Single.Text = Typed.Item2
        Next
        Return Form
    End Function

    ''' <summary>
    ''' File>Import>Survey Data without a well file: after Yes to going on, each survey line in
    ''' the well's depths becomes a survey label on the chosen track, its first four columns in
    ''' the text.
    ''' </summary>
    <Fact>
    Public Sub SurveyLinesBecomeLabelsOnTheChosenTrack()
        Dim Folder As String = UI.TempFolder
        UI.NewWell(Folder)
        Dim Survey As String = IO.Path.Combine(Folder, "survey.txt")
        IO.File.WriteAllText(Survey, "MD Inc Azi TVD" & vbCrLf & "2010.7 1.5 45 2010.6" & vbCrLf & "9000 2 46 8999" & vbCrLf)
        Dim Form As frmImportSurvey = SurveyForm(Survey)
        Assert.StartsWith("MD Inc Azi TVD", Form.txtSurveyFilePreview.Text)
        UI.Answers.Enqueue(DialogResult.Yes)
        UI.Click(Form.btnImport)
        Assert.Equal("Well file is unavailable, do you want to continue?", UI.Messages.Single)
        Dim Label As clsTextItem = UI.Labels("LINEARTRACK").Single
        Assert.Equal(2010.0, CDbl(Label.Item("Depth")))
        Assert.True(CBool(Label.Item("Survey")))
        Assert.Equal("2010.70MD 1.50Inc" & vbCrLf & "45.00AZI 2010.60TVD ", Label.Item("Text"))
        UI.Click(Form.btnCancel)
    End Sub

    ''' <summary>
    ''' A GPNETXML export imports back into a new well from the same template: the header, the
    ''' lithology, the curve matched in the cross-reference dialog, and its plot frequency and
    ''' plot type codes (10 and 2 as the curve attributes store them).
    ''' </summary>
    <Fact>
    Public Sub GpnetXmlExportImportsBack()
        Dim Target As String = UI.TempFolder
        ExportTests.SampleWell(UI.TempFolder)
        UI.Curve("GAS").CurveAttributes("PlotType") = PlotType.ReserveBlank
        ExportTests.Export(Target, "GPNETXML")
        UI.NewWell(UI.TempFolder)
        UI.Curve("GAS").CurveAttributes("PlotFreq") = PlotFrequency.All
        UI.OnDialog(Of OpenFileDialog)(Sub(F) F.FileName = IO.Path.Combine(Target, "out.GXML"))
        UI.OnShown(Of frmEnterDepthRange)(Sub(D)
                                              D.txtStartDepth.Text = "2000"
                                              D.txtStopDepth.Text = "2100"
                                              UI.Click(D.btnOK)
                                          End Sub)
        UI.Answers.Enqueue(DialogResult.No)
        UI.Answers.Enqueue(DialogResult.Yes)
        UI.OnShown(Of frmXMLCrossReferences)(Sub(D)
                                                 D.lstDataMatch.SelectedItem = D.lstDataMatch.Items.Cast(Of ClsDataCrossReference).Single(Function(X) X.m_TableRootName = "GAS")
                                                 D.cmbMatchWith.Text = "GAS"
                                                 UI.Click(D.btnMoveTo)
                                                 UI.Click(D.btnOK)
                                             End Sub)
        UI.OnShown(Of frmXMLCrossReferences)(Sub(D) UI.Click(D.btnCancel))
        UI.Choose("GPNETXMLToolStripMenuItem_Click")
        Assert.Equal({"Done", "Do you want to clear text and scales?", "Do you want to import the header?"}, UI.Messages)
        Assert.Equal("Test 1", CType(UI.GetField(UI.MainForm, "Header"), IControlLookUp).Item("txtWellName"))
        Assert.Equal(50.0, CDbl(UI.Curve("GAS").Item(2005.0)))
        Assert.Equal(-999.25, CDbl(UI.Curve("GAS").Item(2011.0)))
        Assert.Equal("Sandstone", UI.Curve("Lithology").Item(2003.0)("ULitho"))
        Assert.Equal(PlotFrequency.tencm, CType(UI.Curve("GAS").CurveAttributes("PlotFreq"), PlotFrequency))
        Assert.Equal(PlotType.ReserveBlank, CType(UI.Curve("GAS").CurveAttributes("PlotType"), PlotType))
    End Sub

    ''' <summary>
    ''' File>Import>GP_XML: the header comes in as it is, the lithology codes become names, the
    ''' curve and the text go where the cross-reference dialogs send them, with PlotFreq code 3 as
    ''' 10 and PlotType FALSE as 2.
    ''' </summary>
    <Fact>
    Public Sub GpXmlImportFillsHeaderLithologyCurveAndText()
        UI.NewWell(UI.TempFolder)
        UI.OnDialog(Of OpenFileDialog)(Sub(F) F.FileName = UI.DataPath("Data/GP.xml"))
        UI.OnShown(Of frmXMLCrossReferences)(Sub(D)
                                                 D.lstDataMatch.SelectedIndex = 0
                                                 D.cmbMatchWith.Text = "GAS"
                                                 UI.Click(D.btnMoveTo)
                                                 UI.Click(D.btnOK)
                                             End Sub)
        UI.OnShown(Of frmXMLCrossReferences)(Sub(D)
                                                 D.lstDataMatch.SelectedIndex = 0
                                                 D.cmbMatchWith.Text = "LITHOTRACK"
                                                 UI.Click(D.btnMoveTo)
                                                 UI.Click(D.btnOK)
                                             End Sub)
        UI.Choose("GPXMLImport_Click")
        Assert.Equal("Batch 1", CType(UI.GetField(UI.MainForm, "Header"), IControlLookUp).Item("txtWellName"))
        Assert.Equal("Sandstone", UI.Curve("Lithology").Item(2003.0)("ULitho"))
        Assert.Equal("Siltstone", UI.Curve("Lithology").Item(2003.0)("LLitho"))
        Assert.Equal(35.0, CDbl(UI.Curve("GAS").Item(2002.0)))
        Assert.Equal(10, CInt(UI.Curve("GAS").CurveAttributes("PlotFreq")))
        Assert.Equal(2, CInt(UI.Curve("GAS").CurveAttributes("PlotType")))
        Assert.Equal("Ss fine grained", UI.Labels("LITHOTRACK").Single.Item("Text"))
        Assert.True(UI.LabelShowsText("Ss fine grained"))
    End Sub

    ''' <summary>
    ''' File>XML Batch Import: each GP_XML under TestXMLs beside the program becomes a well file
    ''' made from Templates/Batch.HTGP over the header's depths, which opens with the file's data;
    ''' a second file with other tables (ROP, ENGTEXT) keeps its own.
    ''' </summary>
    <Fact>
    Public Sub XmlBatchImportMakesAWellFileForEachXml()
        Dim Folder As String = UI.DataPath("TestXMLs")
        If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
        IO.Directory.CreateDirectory(Folder)
        IO.File.Copy(UI.DataPath("Data/GP.xml"), IO.Path.Combine(Folder, "gp.xml"))
        IO.File.WriteAllText(IO.Path.Combine(Folder, "gp2.xml"), IO.File.ReadAllText(UI.DataPath("Data/GP.xml")).Replace("Batch 1", "Batch 2").Replace("GAS", "ROP").Replace("LITHOTEXT", "ENGTEXT"))
        Dim Main As Form1 = UI.MainForm
        UI.Choose("XMLBatchImportToolStripMenuItem_Click")
        UI.CallMember(Main, "OpenFile", IO.Path.Combine(Folder, "GP.HBIN"))
        Assert.Equal("Batch 1", CType(UI.GetField(Main, "Header"), IControlLookUp).Item("txtWellName"))
        Dim Max, Min As Double
        UI.Curve("GAS").FindDepthLimits(Max, Min)
        Assert.Equal({2000.0, 2100.0}, {Min, Max})
        Assert.Equal(25.0, CDbl(UI.Curve("GAS").Item(2001.0)))
        Assert.Equal("Siltstone", UI.Curve("Lithology").Item(2003.0)("LLitho"))
        Assert.Equal("Ss fine grained", UI.Labels("LITHOTRACK").Single.Item("Text"))
        Assert.True(UI.LabelShowsText("Ss fine grained"))
        UI.CallMember(Main, "OpenFile", IO.Path.Combine(Folder, "GP2.HBIN"))
        Assert.Equal("Batch 2", CType(UI.GetField(Main, "Header"), IControlLookUp).Item("txtWellName"))
        Assert.Equal(25.0, CDbl(UI.Curve("ROP").Item(2001.0)))
        Assert.Equal("Ss fine grained", UI.Labels("LINEARTRACK").Single.Item("Text"))
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' File>Import>Ascii: the depth column and GAS's column are set in the list, data starts at
    ''' line 2, and depths outside the well are skipped.
    ''' </summary>
    <Fact>
    Public Sub AsciiImportFillsTheChosenColumns()
        Dim Folder As String = UI.TempFolder
        UI.NewWell(Folder)
        Dim Table As String = IO.Path.Combine(Folder, "in.txt")
        IO.File.WriteAllText(Table, "Depth,Gas,ROP" & vbLf & "2000.0,12.5,3" & vbLf & "2000.04,14,3" & vbLf & "9000,99,3" & vbLf)
        UI.OnShown(Of frmImportAscii)(Sub(D)
                                          UI.OnDialog(Of OpenFileDialog)(Sub(F) F.FileName = Table)
                                          UI.Click(D.btnBrowse)
                                          Assert.Contains("Line 2:  2000.0,12.5,3", D.txtfileMonitor.Text)
                                          D.lstDataCurves.SelectedIndex = 0
                                          D.txtFieldNumber.Text = "1"
                                          UI.Click(D.btnAdd)
                                          D.lstDataCurves.SelectedIndex = D.lstDataCurves.Items.Cast(Of clsDataCurveToField).ToList.FindIndex(Function(F) F.DataCurve Is UI.Curve("GAS"))
                                          D.txtFieldNumber.Text = "2"
                                          UI.Click(D.btnAdd)
                                          D.txtDataStart.Text = "2"
                                          UI.Click(D.btnImport)
                                          Assert.Equal("Status: Done", D.lblStatus.Text)
                                          UI.Click(D.btnCancel)
                                      End Sub)
        UI.Choose("AsciiToolStripMenuItem_Click")
        Assert.Equal(14.0, CDbl(UI.Curve("GAS").Item(2000.0)))
        Assert.False(UI.Curve("GAS").ContainsDepth(9000.0))
    End Sub

End Class
