Public Class ImportTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Reset()
    End Sub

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
    ''' Select File reads the LAS curves; the press in the GP list starts the drag that drops GAS
    ''' onto the file's third column, and Import writes that column at the well's depths.
    ''' </summary>
    <Fact>
    Public Sub LasImportFillsTheDraggedCurve()
        Dim Folder As String = UI.TempFolder
        UI.NewWell(Folder)
        Dim LasFile As String = WriteLas(Folder, " VERS.   2.0:   CWLS LOG ASCII STANDARD - VERSION 2.0")
        UI.OnShown(Of frmImportLAS)(Sub(D)
                                        UI.OnDialog(Of OpenFileDialog)(Sub(F) F.FileName = LasFile)
                                        UI.Click(D.btnSelectFile)
                                        Assert.Equal({"DEPT", "GR", "GAS"}, D.lstLASVariables.Items.Cast(Of clsDataCurveToField).Select(Function(F) F.Mnemonic.Trim))
                                        D.lstGPVariables.SelectedItem = UI.Curve("GAS")
                                        UI.CallMember(D, "lstGPVariables_MouseDown", D.lstGPVariables, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                                        Dim Data As New DataObject(D.lstGPVariables.SelectedItems)
                                        Dim Over As Point = D.lstLASVariables.PointToScreen(New Point(5, D.lstLASVariables.GetItemHeight(0) * 2 + 2))
                                        UI.CallMember(D, "lstLASVariables_DragOver", D.lstLASVariables, New DragEventArgs(Data, 0, Over.X, Over.Y, DragDropEffects.Move, DragDropEffects.None))
                                        UI.CallMember(D, "lstLASVariables_DragDrop", D.lstLASVariables, New DragEventArgs(Data, 0, Over.X, Over.Y, DragDropEffects.Move, DragDropEffects.Move))
                                        UI.Click(D.btnImport)
                                        UI.Click(D.btnCancel)
                                    End Sub)
        UI.Choose("ImportLAS_Click")
        Assert.Equal(12.5, CDbl(UI.Curve("GAS").Item(2000.0)))
        Assert.Equal(13.5, CDbl(UI.Curve("GAS").Item(2000.1)))
        Assert.Equal(-999.25, CDbl(UI.Curve("GAS").Item(2000.2)))
        Assert.False(UI.Curve("GAS").ContainsDepth(9000.0))
    End Sub

    ''' <summary>
    ''' The version comes from the VERS line: 3.0 is read like 2.0, while two VERS lines that name
    ''' both versions get the program's message and no curves.
    ''' </summary>
    <Fact>
    Public Sub LasVersionLineIsChecked()
        Dim Folder As String = UI.TempFolder
        UI.NewWell(Folder)
        Dim Las3 As String = WriteLas(Folder, " VERS.   3.0:   CWLS LOG ASCII STANDARD - VERSION 3.0", " DLM .   SPACE:")
        UI.OnShown(Of frmImportLAS)(Sub(D)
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
