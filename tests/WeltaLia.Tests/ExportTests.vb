''' <summary>
''' Checks File&gt;Export and also provides two shared helpers. SampleWell builds a well with GAS
''' data and a sandstone record at 2003. Export queues answers for the three wizard pages and then
''' chooses the menu item, which opens those pages. The Fact builds on SampleWell, runs Export and
''' then reads the written files for the details of each format. ImportTests calls both helpers to
''' make a GPNETXML file and import it back, and Dispose resets the shared UI helper after every
''' test.
''' </summary>
Public Class ExportTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit disposes the class after each test, so UI.Reset runs between tests and no form or
    ''' queued handler carries over into the next one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Reset()
    End Sub

    ''' <summary>
    ''' File>Export through its three pages: Next with no format ticked keeps the first page; the
    ''' formats, GAS at 1 m, into Target with the prefix "out".
    ''' </summary>
    Public Shared Sub Export(ByVal Target As String, ByVal ParamArray Formats() As String)
        ' The OnShown handlers only run when their page is shown, so all three must be registered
        ' before UI.Choose at the end opens the wizard.
        UI.OnShown(Of frmExportWizardPage1)(Sub(D)
                                                ' Next is clicked with no format ticked, so the page
                                                ' must stay visible; ticking comes only after this
                                                ' check.
                                                UI.Click(D.btnNext)
                                                Assert.True(D.Visible)
                                                For Each Format As String In Formats
                                                    ' Items.IndexOf returns -1 for a name the list does
                                                    ' not hold, and SetItemChecked(-1) throws, so each
                                                    ' format must match the list text exactly.
                                                    D.chkDatabases.SetItemChecked(D.chkDatabases.Items.IndexOf(Format), True)
                                                Next
                                                UI.Click(D.btnNext)
                                            End Sub)
        UI.OnShown(Of frmExportWizardPage2)(Sub(D)
                                                ' FindIndex searches the list's items as
                                                ' clsDataCurve and picks GAS by DataName; if the
                                                ' well has no GAS it returns -1 and the tick throws.
                                                D.chkCurvesToExport.SetItemChecked(D.chkCurvesToExport.Items.Cast(Of clsDataCurve).ToList.FindIndex(Function(C) C.DataName = "GAS"), True)
                                                ' Index 0 is the resolution that the LAS and WITSML
                                                ' checks later read back as a 1.00 m step.
                                                D.cmbResolution.SelectedIndex = 0
                                                UI.Click(D.Button1)
                                            End Sub)
        UI.OnShown(Of frmExportWizardPage3)(Sub(D)
                                                ' The trailing slash is added to the folder, so the
                                                ' prefix "out" gives names such as Target/out.LAS.
                                                D.txtFilePath.Text = Target & "/"
                                                D.txtFilePrefix.Text = "out"
                                                UI.Click(D.btnOK)
                                            End Sub)
        ' This opens page 1, and the queued handlers then run in turn as each page is shown.
        UI.Choose("ExportToolStripMenuItem_Click")
    End Sub

    ''' <summary>
    ''' A Batch well with GAS from 2000 to 2010, sandstone at 2003 and the well's name in its
    ''' header.
    ''' </summary>
    Public Shared Function SampleWell(ByVal Folder As String) As Form1
        ' NewWell makes the well in Folder, and ExportData is expected beside it.
        Dim Main As Form1 = UI.NewWell(Folder)
        ' Header is looked up by field name; the values added to it here are what the exports
        ' print, for example WELL. Test 1 in the LAS file.
        Dim Header As IControlLookUp = CType(UI.GetField(Main, "Header"), IControlLookUp)
        Header.Add("txtWellName", "Test 1")
        Header.Add("txtUWI", "100/01-02-003-04W5/00")
        ' A Double loop stepping by 0.1 picks up rounding error, so each key is rounded to one
        ' decimal (2000.3 rather than 2000.2999…) to give every sample a depth of exactly one
        ' decimal.
        For Depth As Double = 2000 To 2010 Step 0.1
            UI.Curve("GAS").Item(Math.Round(Depth, 1)) = 50.0
        Next
        ' Upper and lower lithology are set on the same record at 2003.0; WITSML and XML later
        ' show it as sandstone and SANDSTONE.
        UI.Curve("Lithology").Item(2003.0)("ULitho") = "Sandstone"
        UI.Curve("Lithology").Item(2003.0)("LLitho") = "Sandstone"
        Return Main
    End Function

    ''' <summary>
    ''' File>Expand sample descriptions: the chosen track's labels, in depth order with GP.dic's
    ''' shorthands expanded (those of two words too), are saved to the chosen file and to
    ''' SampleDesc beside the well.
    ''' </summary>
    <Fact>
    Public Sub ExpandSampleDescriptionsWritesTheLabelsExpanded()
        Dim Folder As String = UI.TempFolder
        UI.NewWell(Folder)
        Dim Labels As New clsTextObject
        For Each Sample In {New With {.Depth = 2010.0, .Text = "Sh grey"}, New With {.Depth = 2004.0, .Text = "Sst, f gr, gy"}}
            Dim Label As New clsTextItem
            Label.Item("Depth") = Sample.Depth
            Label.Item("Text") = Sample.Text
            Label.Item("Font") = New Font("Arial", 10)
            Labels.Add(Label)
        Next
        UI.Track("LITHOTRACK").Item("objText") = Labels
        UI.OnShown(Of frmSelectTrack)(Sub(D)
                                          D.lstAllTracks.SelectedItem = UI.Track("LITHOTRACK")
                                          UI.Click(D.btnNext)
                                      End Sub)
        UI.OnShown(Of frmExportWizardPage3)(Sub(D)
                                                Assert.Equal("well", D.txtFilePrefix.Text)
                                                D.txtFilePath.Text = Folder & "/"
                                                UI.Click(D.btnOK)
                                            End Sub)
        UI.OnShown(Of frmDictionaryEntry)(Sub(D) UI.Click(D.btnSave))
        UI.Choose("ExpandSampleDescriptionsToolStripMenuItem_Click")
        Dim Expected As String = "2004.00" & vbTab & "sandstone, fine grained, grey" & Environment.NewLine & "2010.00" & vbTab & "shale grey" & Environment.NewLine
        Assert.Equal(Expected, IO.File.ReadAllText(IO.Path.Combine(Folder, "well.txt")))
        Assert.Equal(Expected, IO.File.ReadAllText(IO.Path.Combine(Folder, "SampleDesc", "well.txt")))
    End Sub

    ''' <summary>
    ''' Each ticked format is written to the chosen folder and to ExportData beside the well.
    ''' </summary>
    <Fact>
    Public Sub ExportWritesEachFormatToBothFolders()
        ' There are two folders, one for the well and one for the export target, so the test can
        ' tell the chosen folder apart from ExportData under the well.
        Dim Folder As String = UI.TempFolder
        Dim Target As String = UI.TempFolder
        SampleWell(Folder)
        ' This accessory on the 2003 lithology record is what the GEOLOG DAT check at the end
        ' looks for.
        UI.Curve("Lithology").Item(2003.0)("Uac1") = "pyr"
        Dim Header As IControlLookUp = CType(UI.GetField(UI.MainForm, "Header"), IControlLookUp)
        ' Each entry splits at its space into a field suffix and a value, for example "LatDeg 49"
        ' puts 49 in txtLatDeg; the DAT Location line later reads 49° 12' 30'', 110° 5' 0''.
        For Each Part In {"LatDeg 49", "LatMin 12", "LatSec 30", "LongDeg 110", "LongMin 5", "LongSec 0"}
            Header.Add("txt" & Part.Split(" "c)(0), Part.Split(" "c)(1))
        Next
        ' Nine formats give the ten files listed below, because each WITSML version writes both a
        ' log file and a MudLog file.
        Export(Target, "Synopsis", "LAS 2.0", "LAS 3.0", "XML", "GEOLOG ASCII", "GEOLOG DAT", "WITSML 1.2", "WITSML 1.3", "GPNETXML")

        Assert.Equal("Done", UI.Messages.Last)
        For Each Name As String In {"out.LAS", "out.LAS3", "out.XML", "out_Well.gasc", "out_Well.dat", "out_log120.xml", "out_MudLog120.xml", "out_log131.xml", "out_MudLog131.xml", "out.GXML"}
            ' The file name is the failure message, so a failing run names the file that is
            ' missing.
            Assert.True(IO.File.Exists(IO.Path.Combine(Target, Name)), Name)
            Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "ExportData", Name)), "ExportData/" & Name)
        Next
        ' The Synopsis is checked only under ExportData, not in Target.
        Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "ExportData", "out_Synopsis.rtf")))
        ' LAS 2.0: version, null value, one point per metre, nulls past the curve's data.
        Dim Las As String = IO.File.ReadAllText(IO.Path.Combine(Target, "out.LAS"))
        Assert.Matches("VERS\.\s+2\.0:", Las)
        Assert.Matches("NULL\.\s+-999\.25", Las)
        Assert.Matches("STEP\.meter\s+1\.00", Las)
        Assert.Matches("WELL\.\s+Test 1:WELLNAME", Las)
        ' The LAS data start at 2000.00 with GAS 50.00, and the \n anchors each row at a line
        ' start.
        Assert.Matches("\n2000\.00\s+50\.00\s", Las)
        ' GAS ends at 2010, so the 1 m row at 2011 carries the null value -999.25.
        Assert.Matches("\n2011\.00\s+-999\.25\s", Las)
        ' WITSML 1.3: numbers with two decimals, the lithology as its code.
        Dim Witsml As String = IO.File.ReadAllText(IO.Path.Combine(Target, "out_log131.xml"))
        Assert.Contains("<nameWell>Test 1</nameWell>", Witsml)
        Assert.Contains("<stepIncrement uom=""m"">1.00</stepIncrement>", Witsml)
        Assert.Contains("<data>2005.00,50.00</data>", Witsml)
        Assert.Contains("<codeLith>sandstone</codeLith>", IO.File.ReadAllText(IO.Path.Combine(Target, "out_MudLog131.xml")))
        ' The same lithology appears in lower case in WITSML and in upper case in the XML export.
        Assert.Contains("<LITHO_ID>SANDSTONE</LITHO_ID>", IO.File.ReadAllText(IO.Path.Combine(Target, "out.XML")))
        ' GEOLOG DAT: an accessory of the lithology record is written in its track.
        Dim Dat As String = IO.File.ReadAllText(IO.Path.Combine(Target, "out_Well.dat"))
        Assert.Contains("Well name           Test 1", Dat)
        Assert.Contains("Location            49° 12' 30'', 110° 5' 0''", Dat)
        Assert.Matches("CHOICE_DATUM   4411      2003\.00   1622", Dat)
    End Sub

End Class
