Imports System.Drawing.Printing
Imports BitMiracle.LibTiff.Classic

''' <summary>
''' Printing needs a printer under mono: .ci/run sets up CUPS with a PDF printer.
''' </summary>
Public Class PrintTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Reset()
    End Sub

    ''' <summary>
    ''' The printer dialog, then the print options with header, log and the client logo.
    ''' </summary>
    Private Sub ChooseOptions(ByVal Act As Action(Of frmPrintOptions))
        UI.OnDialog(Of PrintDialog)(Sub(D) Return)
        UI.OnShown(Of frmPrintOptions)(Sub(D)
                                           D.chkHeader.Checked = True
                                           D.chkLog.Checked = True
                                           D.txtEndDepth.Text = "2050"
                                           D.CmbClientLogos.SelectedItem = "Blank.png"
                                           Act(D)
                                           UI.Click(D.btnPrint)
                                       End Sub)
    End Sub

    ''' <summary>
    ''' File>Print Preview; its pages, drawn through GPPrintDocument with a preview controller.
    ''' </summary>
    Private Function Preview() As PreviewPageInfo()
        Dim Pages() As PreviewPageInfo = Nothing
        UI.OnShown(Of PrintPreviewDialog)(Sub(D)
                                              Dim Controller As New PreviewPrintController
                                              D.Document.PrintController = Controller
                                              D.Document.Print()
                                              Pages = Controller.GetPreviewPageInfo
                                              D.Close()
                                          End Sub)
        UI.Choose("PrintPreviewToolStripMenuItem_Click")
        Return Pages
    End Function

    ''' <summary>
    ''' File>Print Preview: the preview holds the header's pages and then the log's, drawn
    ''' through GPPrintDocument with a preview controller; the chosen client logo (red) stands at
    ''' the header's top right and the contractor's (blue) at its top left, and the log flipped
    ''' 180 degrees keeps its rocks. At 1:240 its grid lines, every 5 m, lie 0.82 in apart on
    ''' the page, whose pixels are hundredths of an inch.
    ''' </summary>
    <Fact>
    Public Sub PreviewHoldsTheHeaderAndTheLog()
        ExportTests.SampleWell(UI.TempFolder)
        For Depth As Integer = 2000 To 2010
            UI.Curve("TVD").Item(Depth) = 1000.0
        Next
        UI.Choose("SaveToolStripMenuItem_Click")
        Dim Logos As New Dictionary(Of String, Color) From {{"ClientLogos/Red.png", Color.Red}, {"Contractor/Blue.png", Color.Blue}}
        For Each Logo In Logos
            Dim Picture As New Bitmap(80, 60)
            Graphics.FromImage(Picture).Clear(Logo.Value)
            Picture.Save(UI.DataPath(Logo.Key), Imaging.ImageFormat.Png)
        Next
        Try
            ChooseOptions(Sub(D)
                              D.CmbClientLogos.SelectedItem = "Red.png"
                              D.CmbContractorLogo.SelectedItem = "Blue.png"
                              D.chkFlipLog.Checked = True
                          End Sub)
            Dim Pages() As PreviewPageInfo = Preview()
            Assert.InRange(Pages.Length, 3, 10)
            Dim First As Bitmap = CType(Pages(0).Image, Bitmap)
            Dim Last As Bitmap = CType(Pages.Last.Image, Bitmap)
            Assert.True(First.Height > First.Width, "the header is upright")
            Assert.True(Ink(First) > 1000, "the header is drawn")
            Assert.True(Ink(Last) > 1000, "the log is drawn")
            Assert.True(Ink(Last, Function(C) C.ToArgb = Color.Yellow.ToArgb) > 50, "the sandstone is drawn on the flipped log")
            Dim Lines() As Integer = Enumerable.Range(0, Last.Height).Where(Function(Y) Enumerable.Range(0, Last.Width).Count(Function(X) Last.GetPixel(X, Y).GetBrightness < 0.4) > 300).ToArray
            Assert.Equal(10, Lines.Skip(1).Select(Function(Y, I) Y - Lines(I)).Count(Function(Gap) Math.Abs(Gap - 82) <= 1))

            Assert.Equal(Color.Red.ToArgb, First.GetPixel(First.Width - 60, 50).ToArgb)
            Assert.Equal(Color.Blue.ToArgb, First.GetPixel(50, 50).ToArgb)
        Finally
            For Each Logo In Logos
                IO.File.Delete(UI.DataPath(Logo.Key))
            Next
        End Try
    End Sub

    ''' <summary>
    ''' File>Print sends the header's and the log's pages to the printer, here CUPS-PDF, which
    ''' writes them into ~/PDF.
    ''' </summary>
    <Fact>
    Public Sub PrintSendsThePagesToThePrinter()
        Dim Spool As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim Before As Date = Now
        ExportTests.SampleWell(UI.TempFolder)
        UI.Choose("SaveToolStripMenuItem_Click")
        ChooseOptions(Sub(D) Return)
        UI.Choose("PrintToolStripMenuItem_Click")
        Dim Printed As IO.FileInfo = Nothing
        Do While Printed Is Nothing AndAlso Now < Before.AddSeconds(60)
            Threading.Thread.Sleep(500)
            If IO.Directory.Exists(Spool) Then Printed = New IO.DirectoryInfo(Spool).GetFiles("*.pdf").FirstOrDefault(Function(F) F.LastWriteTime >= Before.AddSeconds(-1) AndAlso F.Length > 0)
        Loop
        Assert.NotNull(Printed)
        Threading.Thread.Sleep(1000)
        Dim Pages As Integer = Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(Printed.FullName, Text.Encoding.ASCII), "/Type\s*/Page[^s]").Count
        Assert.InRange(Pages, 3, 10)
    End Sub

    ''' <summary>
    ''' File>Print with Create TIFF draws a two-page print into one multi-page TIFF beside the
    ''' well, well.hbin_image1.tif, each page the paper's size (as the preview's pages, which count
    ''' hundredths of an inch) at 300 dots an inch.
    ''' </summary>
    <Fact>
    Public Sub CreateTIFFWritesThePagesIntoOneTIFF()
        Dim Folder As String = UI.TempFolder
        ExportTests.SampleWell(Folder)
        UI.Choose("SaveToolStripMenuItem_Click")
        Dim Options = Sub(D As frmPrintOptions)
                          D.chkHeader.Checked = False
                          D.txtEndDepth.Text = "2080"
                          D.chkCreateTIFF.Checked = True
                      End Sub
        ChooseOptions(Options)
        Dim Paper As Image = Preview()(0).Image
        ChooseOptions(Options)
        UI.Choose("PrintToolStripMenuItem_Click")
        Using Written As Tiff = Tiff.Open(IO.Path.Combine(Folder, "well.hbin_image1.tif"), "r")
            Assert.Equal(2, CInt(Written.NumberOfDirectories))
            For Page As Short = 0 To 1
                Written.SetDirectory(Page)
                Dim Size() As Integer = {Written.GetField(TiffTag.IMAGEWIDTH)(0).ToInt, Written.GetField(TiffTag.IMAGELENGTH)(0).ToInt}
                Assert.Equal({Paper.Width * 3, Paper.Height * 3}.OrderBy(Function(N) N), Size.OrderBy(Function(N) N))
                Assert.Equal(300.0F, Written.GetField(TiffTag.XRESOLUTION)(0).ToFloat)
                Assert.Equal(Compression.LZW, CType(Written.GetField(TiffTag.COMPRESSION)(0).ToInt, Compression))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Append all cores: after the well's log, CORE1.hbin beside the well follows with its core
    ''' header and log.
    ''' </summary>
    <Fact>
    Public Sub AppendAllCoresAddsTheCorePages()
        Dim Folder As String = UI.TempFolder
        ExportTests.SampleWell(Folder)
        UI.Choose("SaveToolStripMenuItem_Click")
        IO.File.Copy(IO.Path.Combine(Folder, "well.hbin"), IO.Path.Combine(Folder, "CORE1.hbin"))
        Dim Counts As New List(Of Integer)
        For Each Cores As Boolean In {False, True}
            ChooseOptions(Sub(D) D.chkAppendCores.Checked = Cores)
            Counts.Add(Preview().Length)
        Next
        Assert.True(Counts(1) > Counts(0), String.Join(" ", Counts))
    End Sub

    ''' <summary>
    ''' File>Printer Setup keeps the settings chosen in the printer dialog for the prints.
    ''' </summary>
    <Fact>
    Public Sub PrinterSetupKeepsTheChosenSettings()
        Dim Main As Form1 = UI.NewWell(UI.TempFolder)
        UI.OnDialog(Of PrintDialog)(Sub(D) D.PrinterSettings.Copies = 3)
        UI.Choose("PrinterSetupToolStripMenuItem_Click")
        Dim Kept As PrinterSettings = CType(UI.GetField(Main, "MyPrinterSettings"), PrinterSettings)
        Assert.Equal(3, CInt(Kept.Copies))
        Assert.Equal("PDF", Kept.PrinterName)
    End Sub

    ''' <summary>
    ''' The One page option offers the wellpath template from the Templates folder, re-homes the
    ''' well's curves into the chosen template and previews the summary on one page.
    ''' </summary>
    <Fact>
    Public Sub OnePagePreviewsTheSummary()
        Dim Listed() As String = Nothing
        ExportTests.SampleWell(UI.TempFolder)
        UI.Choose("SaveToolStripMenuItem_Click")
        ChooseOptions(Sub(D)
                          D.chkHeader.Checked = False
                          D.RadOnePage.Checked = True
                          UI.OnDialog(Of OpenFileDialog)(Sub(F)
                                                             Listed = CType(UI.GetField(F, "mwfFileView"), ListView).Items.Cast(Of ListViewItem).Select(Function(I) I.Text).ToArray
                                                             F.FileName = UI.DataPath("Templates/wellpath.htgp")
                                                         End Sub)
                      End Sub)
        Dim Pages() As PreviewPageInfo = Preview()
        Assert.Equal({"wellpath.htgp"}, Listed)
        Assert.Single(Pages)
        Assert.True(Ink(CType(Pages(0).Image, Bitmap)) > 1000)
    End Sub

    ''' <summary>
    ''' Pixels that are not white, counted on a grid.
    ''' </summary>
    Private Function Ink(ByVal Page As Bitmap, Optional ByVal Shade As Func(Of Color, Boolean) = Nothing) As Integer
        Dim Count As Integer
        For x As Integer = 0 To Page.Width - 1 Step 2
            For y As Integer = 0 To Page.Height - 1 Step 2
                If If(Shade, Function(C) C.GetBrightness < 0.9)(Page.GetPixel(x, y)) Then Count += 1
            Next
        Next
        Return Count
    End Function

End Class
