Imports System.IO
Imports System.Drawing.Printing
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region "Declarations"

    ''' <summary>
    ''' Track the user last clicked in the picture box; the mouse-up handler finishes an arrow on it
    ''' only when this is set.
    ''' </summary>
    Private ClickedTrackToEdit As clsTrackItem
    Private MyPrinterSettings As Drawing.Printing.PrinterSettings
    ''' <summary>
    ''' Separate copy of AllTracks used for printing. Render settings written into it never reach
    ''' the on-screen tracks, and PrintCore can replace it with a core's tracks between pages.
    ''' </summary>
    Private PrintTracks As clsTrackObject
    ''' <summary>
    ''' Copy of Header used for printing, so print-only keys such as Rndr_Scale and the client and
    ''' contractor logos stay off the live header.
    ''' </summary>
    Private PrintHeader As IControlLookUp
    Private m_PrintHeader As Boolean
    Private m_PrintLog As Boolean
    ''' <summary>
    ''' Both are set to -9999 each time a file is opened through the dialog.
    ''' </summary>
    Private m_TemplateStart As Double, m_TemplateEnd As Double
    Private m_SaveLastFileName As Boolean
    Private m_FlipLog As Boolean
    Private m_OnePageSummary As Boolean
    Private Redraw As Integer
    ''' <summary>
    ''' Set after a header page when a log page follows, and cleared by EndPrint and by PrintCore.
    ''' </summary>
    Private PrintLandscape As Boolean
    ''' <summary>
    ''' CorePrintToFitPage, CorePrintedHeaderType and PrintAllCores keep the print-dialog choices so
    ''' PrintCore can apply them to each core file without showing the dialog again.
    ''' </summary>
    Private CorePrintToFitPage As Boolean
    Private CorePrintedHeaderType As clsTypePrintedHeader
    Private PrintAllCores As Boolean

    'returns a double given a number as a string.  If it is less than 20% or greater than 200%
    '   it is reset to 20% or 200%
    Private Function GetZoom(ByVal txt As String) As Double
        Dim Zoom As Double
        If IsNumeric(txt) Then
            Zoom = CDbl(txt)
            If Zoom < 20 Then Zoom = 20
            If Zoom > 200 Then Zoom = 200
            Return Zoom
        Else
            ' Text that IsNumeric rejects, such as "abc", skips clamping and falls back to 100.
            Return 100
        End If

    End Function

#End Region


    Private Sub AddSelectedSymbol(ByVal Symbol As String, ByVal Value As String)
        SelectedSymbols.Add(Symbol, Value)
    End Sub


    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        ' VB's And evaluates every operand, but ArrowMouseUp runs only when arrow drawing is on, a
        ' track is set and the left button was released. The curves are refreshed after every
        ' mouse-up regardless.
        If DrawArrow And Not ClickedTrackToEdit Is Nothing And e.Button = Windows.Forms.MouseButtons.Left Then ArrowMouseUp(Me, ClickedTrackToEdit, e.X, e.Y, e)
        UpdateCurvesOnly()
    End Sub

    ''' <summary>
    ''' Each undo entry is a deep copy made by serialization, so later edits to MyTracks cannot
    ''' change a stored snapshot. Owned windows are removed before the snapshot is taken.
    ''' </summary>
    Public Sub AddToUndo(ByVal MyTracks As clsTrackObject)
        'undo stuff
        RemoveOwnedWindows()
        CollUndoLastChanges.Add(CopyTrackObject(MyTracks))
        ' The list keeps at most 10 snapshots: adding an 11th drops the oldest one at index 0.
        If CollUndoLastChanges.Count > 10 Then CollUndoLastChanges.RemoveAt(0)
    End Sub

    Private Sub UndoCompleted(ByVal ar As IAsyncResult)
        NewUndo.EndInvoke(ar)
    End Sub

    Private Sub CallAsynchUndo(ByVal Tracks As clsTrackObject)
        ' Uses the same snapshot-and-cap logic as AddToUndo, but leaves owned windows open.
        CollUndoLastChanges.Add(CopyTrackObject(Tracks))
        If CollUndoLastChanges.Count > 10 Then CollUndoLastChanges.RemoveAt(0)
    End Sub


    ''' <summary>
    ''' Pops the newest snapshot, last in first out, and returns Nothing when the list is empty.
    ''' </summary>
    Private Function GetFromUndo() As clsTrackObject

        Dim MyTrackObject As clsTrackObject
        If CollUndoLastChanges.Count = 0 Then Return Nothing
        MyTrackObject = CollUndoLastChanges(CollUndoLastChanges.Count - 1)
        CollUndoLastChanges.RemoveAt(CollUndoLastChanges.Count - 1)
        Return MyTrackObject
    End Function
    ''' <summary>
    ''' Identical to GetFromUndo; this is the version UndoMenu calls.
    ''' </summary>
    Private Function GetFromUndo2() As clsTrackObject

        Dim MyTrackObject As clsTrackObject
        If CollUndoLastChanges.Count = 0 Then Return Nothing
        MyTrackObject = CollUndoLastChanges(CollUndoLastChanges.Count - 1)
        CollUndoLastChanges.RemoveAt(CollUndoLastChanges.Count - 1)
        Return MyTrackObject
    End Function

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        UndoMenu()
    End Sub

    ''' <summary>
    ''' The popped snapshot becomes AllTracks outright, and the log-side controls and the Updater
    ''' are pointed at it. The screen is redrawn even when there is nothing to undo.
    ''' </summary>
    Private Sub UndoMenu()
        Dim TempTrack As clsTrackObject
        'undoes the last change
        If CollUndoLastChanges.Count > 0 Then
            TempTrack = GetFromUndo2()
            AllTracks = TempTrack
            InitLogSideGui(AllTracks)
            Updater.UpdateTracks(AllTracks)
        End If
        UpdateScreen()
    End Sub


    ''' <summary>
    ''' Returns the serialized bytes of the track object without deserializing them.
    ''' </summary>
    Private Function CopyTrackObjectToArray(ByVal ThisTrackObject As clsTrackObject) As Byte()
        Dim formatter As New BinaryFormatter()
        Dim stream As New MemoryStream()
        formatter.Serialize(stream, ThisTrackObject)
        stream.Position = 0
        CopyTrackObjectToArray = stream.ToArray()
        stream.Close()

    End Function

    ''' <summary>
    ''' Round-trips through BinaryFormatter to build an independent object graph, so everything in
    ''' the type graph must be serializable or Serialize throws.
    ''' </summary>
    Private Function CopyTrackObject(ByVal ThisTrackObject As clsTrackObject) As clsTrackObject
        Dim formatter As New BinaryFormatter()
        Dim stream As New MemoryStream()
        formatter.Serialize(stream, ThisTrackObject)
        stream.Position = 0
        CopyTrackObject = CType(formatter.Deserialize(stream), clsTrackObject)
        stream.Close()
    End Function

    ''' <summary>
    ''' Same round-trip for the header; PrintingSetupOK relies on it so the print-only entries it
    ''' adds stay out of Header.
    ''' </summary>
    Private Function CopyHeaderObject(ByVal ThisHeader As clsGPXHeader) As clsGPXHeader
        Dim formatter As New BinaryFormatter()
        Dim stream As New MemoryStream()
        formatter.Serialize(stream, ThisHeader)
        stream.Position = 0
        CopyHeaderObject = CType(formatter.Deserialize(stream), clsGPXHeader)
        stream.Close()
    End Function

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        SaveAs()
    End Sub


    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        'open the new file 
        SaveLast()
        m_LastSavedFileName = ""
        OpenFile()
    End Sub

    Private Sub PrinterSetupToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrinterSetupToolStripMenuItem.Click
        PrinterSetup(False)
    End Sub

    ''' <summary>
    ''' EXDialog selects the newer-style print dialog; the setup menu passes False, and the first
    ''' print passes True.
    ''' </summary>
    Private Sub PrinterSetup(ByVal EXDialog As Boolean)
        Dim RetDialog As DialogResult

        ' The dialog starts from the last accepted settings, or from a fresh default
        ' PrinterSettings the first time.
        If Not MyPrinterSettings Is Nothing Then
            GPPrinterSettings.PrinterSettings = MyPrinterSettings
        Else
            GPPrinterSettings.PrinterSettings = New System.Drawing.Printing.PrinterSettings
        End If

        GPPrinterSettings.Document = GPPrintDocument
        GPPrinterSettings.UseEXDialog = EXDialog
        RetDialog = GPPrinterSettings.ShowDialog()
        ' On Cancel, MyPrinterSettings keeps its previous value, which can still be Nothing.
        If RetDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        MyPrinterSettings = GPPrinterSettings.PrinterSettings

        Console.WriteLine("width1=" + GPPrintDocument.DefaultPageSettings.PaperSize.Width.ToString)
        Console.WriteLine("height1=" + GPPrintDocument.DefaultPageSettings.PaperSize.Height.ToString)

    End Sub


    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        ' Preview always starts in portrait; the PrintPage handler switches PrintLandscape on only
        ' after a header page.
        PrintLandscape = False
        RemoveOwnedWindows()
        PrintPreview()
    End Sub

    ''' <summary>
    ''' Returns False when the user leaves the options dialog without pressing Print or when a
    ''' one-page summary cannot be built. On success it fills PrintTracks and PrintHeader and sets
    ''' every m_ flag that PrintPage reads.
    ''' </summary>
    Private Function PrintingSetupOK() As Boolean
        Dim Scale As Double
        Dim ClientLogo As String, ContractorLogo As String
        Dim FitToPageWidth As Boolean
        Dim HeaderType As clsTypePrintedHeader
        '2 stage process
        Dim Conversion As Double
        Dim Units As String
        Dim StepSize As Double
        Dim WellScale As Double
        Units = Header.Item("hdrUnit")
        ' A blank hdrWellScale defaults the suggested print scale to 240.
        If Header.Item("hdrWellScale") <> "" Then
            WellScale = CDbl(Header.Item("hdrWellScale"))
        Else
            WellScale = 240
        End If
        StepSize = AllTracks.StepSize
        '1:  display the frmPrintOptions dialog box to get the screen print scale
        '   and the client's and contractor's logos for printing
        If MyPrinterSettings Is Nothing Then
            PrinterSetup(True)
            MyPrinterSettings = GPPrinterSettings.PrinterSettings
        End If

        'Set the scale property of the print options and optionally if present, fill
        '   in the Client's and contractor's logo fields
        frmPrintOptions.PrintScale = WellScale
        'User selects the scale that he wants, and the client's and contractor's logos
        frmPrintOptions.TrackToPrint = AllTracks
        frmPrintOptions.ShowDialog()
        ' Writing to the function name and then exiting returns False.
        If frmPrintOptions.PressedPrint = False Then PrintingSetupOK = False : Exit Function

        Scale = frmPrintOptions.PrintScale
        ClientLogo = frmPrintOptions.ClientLogo
        ContractorLogo = frmPrintOptions.ContractorLogo
        FitToPageWidth = frmPrintOptions.FitToPageWidth
        CorePrintToFitPage = FitToPageWidth
        PrintAllCores = frmPrintOptions.AppendAllCores
        HeaderType = frmPrintOptions.HeaderType
        CorePrintedHeaderType = HeaderType

        'three options: flip log, printing on 1 page, and creating a TIFF
        '   also, fill in declarations for this class so that printpreview knows what to do
        m_FlipLog = frmPrintOptions.FlipLog
        m_OnePageSummary = frmPrintOptions.RadOnePage.Checked
        CreateTIFFBitmap = frmPrintOptions.CreateTIFF

        ' Inches per scan count come from step size times inches per depth unit, divided by scale.
        ' With StepSize 0.05 and Scale 240, meters give 0.05*39.37/240 ≈ 0.0082, and any other
        ' unit string, taken as feet, gives 0.05*12/240 = 0.0025.
        If Units.ToLower = "meter" Then 'convert cm/pixels to depth or scan counts/cm
            Conversion = StepSize * 39.37007874015748 / Scale 'inches/scan count
        Else
            Conversion = StepSize * 12 / Scale 'inches/scan count
        End If

        m_PrintHeader = frmPrintOptions.PrintHeader
        m_PrintLog = frmPrintOptions.PrintLog
        If Not MyPrinterSettings Is Nothing Then
            MyPrinterSettings.Copies = frmPrintOptions.Copies
            MyPrinterSettings.Collate = True
            m_Drawlegend = True
            ' The copy is taken before OnePageReport so the summary can reshape PrintTracks
            ' without touching AllTracks; a Nothing result cancels the print.
            PrintTracks = CopyTrackObject(AllTracks)
            If m_OnePageSummary Then
                PrintTracks = OnePageReport(PrintTracks)
                If PrintTracks Is Nothing Then Return False
            End If
            PrintHeader = CopyHeaderObject(CType(Header, clsGPXHeader))
            ' The header type chosen in the options dialog is set on the copy only.
            CType(PrintHeader, clsGPXHeader).PrintHeader = HeaderType
            PrintTracks.Item("Rndr_UnitHeight") = Conversion
            PrintTracks.Item("Rndr_Trans_X") = 0
            PrintTracks.Item("Rndr_Trans_Y") = 0
            PrintTracks.Item("Rndr_Fast") = 20
            PrintTracks.Item("Rndr_startdepth") = frmPrintOptions.StartDepth
            PrintTracks.Item("Rndr_stopdepth") = frmPrintOptions.EndDepth
            PrintHeader.Add("Rndr_Trans_X", "0.0")
            PrintHeader.Add("Rndr_Trans_Y", "0.0")
            PrintHeader.Add("Rndr_Scale", "100.0")
            PrintHeader.Add("hdrClientname", ClientLogo)
            PrintHeader.Add("hdrContractor", ContractorLogo)
            ' A wide header gets the 10.4 width, and every other header type gets 7.95; PrintCore
            ' makes the same choice for cores.
            If TypeOf HeaderType Is clsPrintWideHeader Then
                PrintTracks.Add("hdrWidth", "10.4")
            Else
                PrintTracks.Add("hdrWidth", "7.95")
            End If

            If FitToPageWidth Then
                PrintTracks.Add("hdrFitToWidth", "Fit")
            Else
                PrintTracks.Add("hdrFitToWidth", "NoFit")
            End If
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub PrintPreview()
        Dim PaperHeight As Single, PaperWidth As Single
        Dim PrintableArea As RectangleF
        ' Preview does nothing until the well has a file name. After opening with
        ' m_SaveLastFileName off, that means until it is saved.
        If m_LastSavedFileName.Trim = "" Then Exit Sub

        If Not PrintingSetupOK() Then Exit Sub
        ' The preview shows the pages; only File>Print writes them as a TIFF.
        CreateTIFFBitmap = False

        If Not frmPrintOptions.PressedPrint Then Exit Sub
        If Not MyPrinterSettings Is Nothing Then


            ' PrintableArea is measured in hundredths of an inch; here its width and height become
            ' the custom paper size that the page handler draws into.
            PrintableArea = MyPrinterSettings.DefaultPageSettings.PrintableArea
            PaperHeight = PrintableArea.Height
            PrintableArea = MyPrinterSettings.DefaultPageSettings.PrintableArea
            PaperWidth = PrintableArea.Width
            ' mono leaves the printable area empty; the paper's size stands in for it.
            If PrintableArea.IsEmpty Then PaperWidth = MyPrinterSettings.DefaultPageSettings.PaperSize.Width : PaperHeight = MyPrinterSettings.DefaultPageSettings.PaperSize.Height
            MyPrinterSettings.DefaultPageSettings.PaperSize = New PaperSize("Custom", CInt(PaperWidth), CInt(PaperHeight))
            lblStatus.Text = "Printing"
            GPPrintDocument.PrinterSettings = MyPrinterSettings
            GPPrintPreviewDialog.Document = GPPrintDocument
            ' mono's preview keeps a controller that prints, once the document has one.
            GPPrintDocument.PrintController = New PreviewPrintController
            GPPrintPreviewDialog.ShowDialog()

        End If
    End Sub


    'set print landscape flag to normal portrait
    Private Sub GPPrintDocument_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles GPPrintDocument.EndPrint
        PrintLandscape = False
    End Sub

    ''' <summary>
    ''' Runs once per page. The Static variables survive between pages and between print jobs, so
    ''' the header flag, the core counter and the TIFF file counter carry over until the code resets
    ''' them.
    ''' </summary>
    Private Sub GPPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles GPPrintDocument.PrintPage
        Dim LogLastY As Double = 0.0, DataLastY As Double = 0.0
        Static DrawHeader As Boolean = True
        Static CurrentCore As Integer = 1
        Dim NewBitmap As Bitmap = Nothing
        Static PrintFileCounter As Integer = 0

        Dim GraphicObject As IGraphicsObject
        Dim PrinterPage As Bitmap = Nothing
        Dim Bounds As RectangleF = e.Graphics.VisibleClipBounds
        ' The fallback bitmap is built in the page's own orientation. For a landscape Letter page,
        ' 850x1100 hundredths, it is 1100 wide by 850 high, and it is rotated 90 degrees and drawn
        ' into 850x1100 at the end.
        If Bounds.IsEmpty Or (e.PageSettings.Landscape And Bounds.Width < Bounds.Height) Then
            ' mono's printer graphics has no size, and mono keeps landscape pages upright: the page
            ' is drawn as a preview page in its own orientation, then put on the paper.
            If e.PageSettings.Landscape Then
                PrinterPage = New Bitmap(e.PageSettings.PaperSize.Height, e.PageSettings.PaperSize.Width)
            Else
                PrinterPage = New Bitmap(e.PageSettings.PaperSize.Width, e.PageSettings.PaperSize.Height)
            End If
            ' A pixel is a hundredth of an inch of the paper, where libgdiplus gives a new bitmap 96.
            PrinterPage.SetResolution(100, 100)
            GraphicObject = New clsGraphicOutput(System.Drawing.Graphics.FromImage(PrinterPage))
            CType(GraphicObject, clsGraphicOutput).Clear(Color.White)
            GraphicObject.Landscape = False
        Else
            GraphicObject = New clsGraphicOutput(e.Graphics)
            GraphicObject.Landscape = e.PageSettings.Landscape
        End If
        ' Drawing into the fallback bitmap counts as a preview even under a real print controller.
        GraphicObject.IsPreview = GPPrintDocument.PrintController.IsPreview Or PrinterPage IsNot Nothing
        ' Only File>Print makes a TIFF, through a preview controller: each page gets its own bitmap.
        If CreateTIFFBitmap Or m_OnePageSummary And Not GraphicObject.IsPreview Then
            NewBitmap = GetBitmap(GraphicObject)
            GraphicObject = New clsGraphicOutput(System.Drawing.Graphics.FromImage(NewBitmap))
            GraphicObject.Landscape = e.PageSettings.Landscape
            GraphicObject.IsPreview = False
            CType(GraphicObject, clsGraphicOutput).Clear(Color.White)
        End If
        ' The header branch runs whenever Hdr_Done is not "0" and header printing is on. When it
        ' leaves a numeric Hrd_LastY and a log is wanted, another page is requested and the next
        ' page is marked landscape.
        If PrintHeader.Item("Hdr_Done") <> "0" And m_PrintHeader = True Then
            DrawHeader = True
            CType(PrintHeader, clsGPXHeader).Render(sender, e, GraphicObject)
            If IsNumeric(PrintHeader.Item("Hrd_LastY")) Then
                LogLastY = CDbl(PrintHeader.Item("Hrd_LastY")) 'every time we render, make sure that we are aligned with the bottom of the last piece of data rendered.
                DataLastY = CDbl(PrintHeader.Item("Rndr_Trans_Y"))
                GraphicObject.ResetTransform()
                If m_PrintLog Then
                    e.HasMorePages = True
                    PrintLandscape = True
                End If
            End If
        ElseIf PrintHeader.Item("Hdr_Done") = "0" And m_PrintLog = True Or Not m_PrintHeader And m_PrintLog Then
            ' After a header page, the first log page resets the track's vertical offsets so the
            ' log starts at the top of the new page.
            If DrawHeader Then
                DrawHeader = False
                PrintTracks.Item("Hrd_LastY") = 0.0
                PrintTracks.Item("Rndr_Trans_Y") = 0.0
            End If
            Try
                GraphicObject.ResetTransform()
                If m_FlipLog Then GraphicObject.RotateDegrees = 180
                If (m_OnePageSummary) Then
                    Dim LastY As Double = 0
                    ' Offsets the summary by half the space left from 8 after half the log width.
                    ' A LogWidth of 10 gives (8-5)/2 = 1.5, and a LogWidth of 20 gives -1, which
                    ' is clamped to 0.
                    LastY = (8 - PrintTracks.LogWidth / 2) / 2
                    If LastY < 0 Then LastY = 0
                    Call SummaryHeader(GraphicObject, PrintHeader)
                    GraphicObject.Stretch(50, 50)
                    GraphicObject.Translate(1, -LastY)
                End If
                PrintTracks.Paint(sender, e, GraphicObject)
                ' The summary always ends the job. When a bitmap was made for it outside TIFF
                ' mode, it is copied onto the page and then disposed.
                If m_OnePageSummary And Not CreateTIFFBitmap Then
                    ' A preview draws the summary straight onto its page and has no bitmap.
                    If NewBitmap IsNot Nothing Then
                        e.Graphics.DrawImage(NewBitmap, New PointF(0, 0))
                        NewBitmap.Dispose()
                    End If
                    e.HasMorePages = False
                ElseIf Not e.HasMorePages And PrintAllCores Then
                    Call PrintCore(PrintTracks, CurrentCore, e)
                    If Not e.HasMorePages Then
                        CurrentCore = 1
                    End If
                End If

            Catch ex As Exception
                ErrorEvent(ex)
            End Try
        End If
        ' The fallback bitmap is rotated back for landscape and stretched over the whole paper
        ' size, so it lines up with the 100 dpi resolution set earlier.
        If PrinterPage IsNot Nothing Then
            If e.PageSettings.Landscape Then PrinterPage.RotateFlip(RotateFlipType.Rotate90FlipNone)
            e.Graphics.DrawImage(PrinterPage, New Rectangle(0, 0, e.PageSettings.PaperSize.Width, e.PageSettings.PaperSize.Height))
        End If
        ' Each page's bitmap is saved as name_imageN.tif, so "well.hbin" gives
        ' "well.hbin_image1.tif", then "well.hbin_image2.tif". On the last page SaveBitmapAsTIFF
        ' is called again with Nothing and the same name, the counter is reset, and the job is
        ' cancelled so nothing reaches the printer.
        If CreateTIFFBitmap And Not GraphicObject.IsPreview Then
            If Not m_LastSavedFileName = "" Then
                PrintFileCounter += 1
                SaveBitmapAsTIFF(NewBitmap, m_LastSavedFileName.Trim & "_image" & PrintFileCounter.ToString.Trim & ".tif")
            End If
            If Not e.HasMorePages Then
                SaveBitmapAsTIFF(Nothing, m_LastSavedFileName.Trim & "_image" & PrintFileCounter.ToString.Trim & ".tif")
                PrintFileCounter = 0
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches the folder of the last saved file for CORE&lt;n&gt;.hbin from CoreNo up to 20 and
    ''' prints only the first one found. CoreNo is left one past it so the next call continues from
    ''' there. If none is found, CoreNo ends at 21 and HasMorePages is not touched.
    ''' </summary>
    Private Sub PrintCore(ByRef CoreTracksToPrint As clsTrackObject, ByRef CoreNo As Integer, ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        Dim CorePath As String = My.Computer.FileSystem.GetParentPath(m_LastSavedFileName)
        Dim str As String = ""
        While CoreNo <= 20
            If My.Computer.FileSystem.FileExists(CorePath & "\CORE" & CoreNo.ToString.Trim & ".hbin") Then
                str = CorePath & "\CORE" & CoreNo.ToString.Trim & ".hbin"
                ' LoadCore replaces the ByRef track object, which is PrintTracks itself, so the
                ' next pages paint the core's tracks.
                LoadCore(str, CoreTracksToPrint)
                PrintHeader.Add("CoreNumber", CoreNo.ToString)
                ' Setting Hdr_Done to "1" sends the next page down the header branch, so each core
                ' gets its own header before its log.
                PrintHeader.Add("Hdr_Done", "1")
                PrintHeader.Add("Rndr_Trans_X", "0.0")
                PrintHeader.Add("Rndr_Trans_Y", "0.0")
                CoreTracksToPrint.Item("Rndr_UnitHeight") = 0.164042
                CoreTracksToPrint.Item("Rndr_Trans_X") = 0
                CoreTracksToPrint.Item("Rndr_Trans_Y") = 0
                CoreTracksToPrint.Item("Rndr_Fast") = 20
                ' Only a narrow header gets the narrow core header; every other header type gets
                ' the wide one.
                If TypeOf CorePrintedHeaderType Is clsPrintNarrowHeader Then
                    CType(PrintHeader, clsGPXHeader).PrintHeader = New clsPrintNarrowCoreHeader
                    CoreTracksToPrint.Add("hdrWidth", "7.95")
                Else
                    CType(PrintHeader, clsGPXHeader).PrintHeader = New clsPrintWideCoreHeader
                    CoreTracksToPrint.Add("hdrWidth", "10.4")
                End If
                If CorePrintToFitPage Then
                    CoreTracksToPrint.Add("hdrFitToWidth", "Fit")
                Else
                    CoreTracksToPrint.Add("hdrFitToWidth", "NoFit")
                End If

                CoreNo += 1
                PrintLandscape = False
                m_Drawlegend = True

                ' Returning after one core keeps one core per call; the PrintPage handler calls
                ' back in for the next core once this core's pages have finished.
                e.HasMorePages = True
                Exit Sub
            End If
            CoreNo += 1
        End While

    End Sub

    ''' <summary>
    ''' Reads a saved well project and takes its objTrack entry. The print range is set to the depth
    ''' limits found in the data, so the whole core is printed. If anything fails, the message is
    ''' shown and CoreTracksToPrint keeps its previous object.
    ''' </summary>
    Private Sub LoadCore(ByVal FileName As String, ByRef CoreTracksToPrint As clsTrackObject)
        Dim binForm As IFormatter = New BinaryFormatter
        ' Open the file containing the data that we want to deserialize.
        Dim fs As New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim p As clsWellProject, Bottom As Double, Top As Double
        Bottom = 0
        Top = 0
        Try
            'can't deserialize private classes -- 
            '  This is needed to solve versioning problems
            binForm.Binder = New clsGPFileChecker
            p = CType(binForm.Deserialize(fs), clsWellProject)
            fs.Close()
            CoreTracksToPrint = CType(p.Item("objTrack"), clsTrackObject)
            CoreTracksToPrint.FindDepthLimits(Top, Bottom)
            CoreTracksToPrint.Item("Rndr_startdepth") = Top
            CoreTracksToPrint.Item("Rndr_stopdepth") = Bottom
        Catch e As Exception
            fs.Close()
            MsgBox(e.Message)
            ErrorEvent(e)
            Exit Sub
        End Try

        fs.Close()

    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        SetDeleteMode()
    End Sub

    ''' <summary>
    ''' The menu check is the single source of truth: it is toggled, then copied into
    ''' SelectedSymbols under Menu_Delete and onto toolbar button 7.
    ''' </summary>
    Private Sub SetDeleteMode()
        DeleteToolStripMenuItem.Checked = Not DeleteToolStripMenuItem.Checked
        SelectedSymbols.Item("Menu_Delete") = DeleteToolStripMenuItem.Checked
        GPToolBar.Buttons(7).Pushed = DeleteToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' The header form is shown modeless and registered as an owned window, so AddToUndo and
    ''' EditLayout can remove it with the other owned windows.
    ''' </summary>
    Private Sub EditHeader()
        frmWellHeader.Show()
        frmWellHeader.EditHeaderClass = Header
        AddOwnedWindow(frmWellHeader)
        Exit Sub
    End Sub


    ''' <summary>
    ''' Owned windows are removed first, the layout editor runs modally on the live AllTracks, and
    ''' the screen is redrawn once it closes.
    ''' </summary>
    Private Sub EditLayout()
        RemoveOwnedWindows()
        frmTreeView.AllTrackData = AllTracks
        frmTreeView.Updater = Updater
        AddOwnedWindow(frmTreeView)

        frmTreeView.ShowDialog()
        UpdateScreen()
    End Sub

    Private Sub HeaderToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HeaderToolStripMenuItem.Click
        EditHeader()
    End Sub

    Private Sub LayoutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LayoutToolStripMenuItem.Click
        ' A snapshot is taken before the layout editor opens, so the whole layout edit can be
        ' undone in one step.
        AddToUndo(AllTracks)
        EditLayout()
    End Sub


    Private Sub InitGuiSymbols()
        CreateLithoMenus()
        CreateAccessories()
        CreateStringersTextures()
        CreateFossils()
        CreateOilStains()
        CreateRounding()
        CreateSorting()
        CreatePorosity()
        CreateSneiderIndex()
        CreateLeftDepth()
        CreateRightDepth()
    End Sub

    ''' <summary>
    ''' Cancelling the dialog saves nothing; exceptions from SaveWell go to ErrorEvent and do not
    ''' reach the caller.
    ''' </summary>
    Private Sub SaveAs()
        Dim FileName As String = ""
        Dim x As DialogResult

        x = SaveFileDialog1.ShowDialog
        If x = Windows.Forms.DialogResult.Cancel Then Exit Sub
        FileName = SaveFileDialog1.FileName
        Try
            SaveWell(FileName)
        Catch e As Exception
            ErrorEvent(e)
        End Try
        Exit Sub

    End Sub

    ''' <summary>
    ''' The extension is matched without regard to case. Only the branches that write the well
    ''' itself update m_LastSavedFileName; a backup leaves it unchanged.
    ''' </summary>
    Private Sub SaveWell(ByVal Filename As String)
        Dim DirUpdate As DialogResult
        Dim SourcePath As String
        Dim Password As String

        Me.Text = Filename
        ' The title bar shows the new name before the save is attempted.
        If UCase(Filename).EndsWith(".HZIP") Then 'save everything as a zip file
            SaveAsZip(Filename)
            m_LastSavedFileName = Filename
        ElseIf UCase(Filename).EndsWith(".HBIN") Then 'save all the information as serializable object
            'all code is the same except settings which are set from here 
            '   depending on the name of the file
            SaveData(Filename)
            m_LastSavedFileName = Filename
        ElseIf UCase(Filename).EndsWith(".HTGP") Then 'save all the information as serializable object
            'all code is the same except settings which are set from here 
            '   depending on the name of the file
            SaveData(Filename)
            m_LastSavedFileName = Filename
        ElseIf UCase(Filename).EndsWith(".HENC") Then 'save all the information as an encrypted file
            'all code is the same except settings which are set from here 
            '   depending on the name of the file
            frmPassword.ClearPassword()
            frmPassword.ShowDialog()
            If frmPassword.PressedOK Then
                Password = frmPassword.Password
                ' An empty password stops the save and shows a status message without writing
                ' anything.
                If Password <> "" Then
                    SaveAsEncrypted(Filename, GetEncryptTransform(Password))
                    m_LastSavedFileName = Filename
                Else
                    lblStatus.Text = "No password supplied"
                    Exit Sub
                End If
            End If
        ElseIf UCase(Filename).EndsWith(".HBK") Then 'back up a source directory

            DirectoryBrowser.Description = "Please select the source directory for making your backup."
            ' The backup folder dialog opens in the current well's folder unless the last file was
            ' itself a backup.
            If m_LastSavedFileName <> "" Then
                If Not m_LastSavedFileName.ToUpper().EndsWith(".HBK") Then
                    DirectoryBrowser.SelectedPath = My.Computer.FileSystem.GetParentPath(m_LastSavedFileName)
                End If
            End If
            DirUpdate = DirectoryBrowser.ShowDialog
            If DirUpdate = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            SourcePath = DirectoryBrowser.SelectedPath
            CreateBackup(Filename, SourcePath)
        End If
        lblStatus.Text = "File saved: " & Filename

    End Sub


    'open the file
    Private Sub OpenFile()
        ' Template files with the .htgp extension are turned away here and must be started through
        ' File New.
        Dim x As DialogResult, FileName As String = ""
        Dim FileNewFolder As String = ""
        ' Displays an OpenFileDialog 
        OpenFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath
        x = OpenFileDialog1.ShowDialog
        If x = Windows.Forms.DialogResult.Cancel Then Exit Sub
        FileName = OpenFileDialog1.FileName
        If FileName.ToLower.EndsWith(".htgp") Then
            MsgBox("please use file 'new'")
            Exit Sub
        End If

        m_TemplateEnd = -9999
        m_TemplateStart = -9999
        Me.Text = FileName
        ' OpenFile(FileName) binds the well to its file once the file is loaded.
        OpenFile(FileName)
        ' When m_SaveLastFileName is off, the loaded file's name is dropped, so a later print
        ' preview exits until the well is saved.
        If m_SaveLastFileName = False Then
            m_LastSavedFileName = ""
        End If
        lblStatus.Text = "Loaded " & FileName
        Redraw = 0
    End Sub

    ''' <summary>
    ''' Loading is chosen by extension in the same order as SaveWell. A backup is first unpacked to
    ''' a chosen folder, and the user then picks a file from it, which is opened by calling this
    ''' method again.
    ''' </summary>
    Private Sub OpenFile(ByVal Filename As String)
        Dim SelectedPath As String
        Dim DirUpdate As DialogResult
        Dim Password As String

        If UCase(Filename).EndsWith(".HZIP") Then 'load everything from a zip file
            LoadFromZip(Filename)
            m_LastSavedFileName = Filename
        ElseIf UCase(Filename).EndsWith(".HBIN") Then 'load all the information from a serializable object
            'all code is the same except settings which are set from here 
            '   depending on the name of the file
            LoadData(Filename)
            m_LastSavedFileName = Filename
        ElseIf UCase(Filename).EndsWith(".HTGP") Then 'load all the information from a serializable object
            'all code is the same except settings which are set from here 
            '   depending on the name of the file
            LoadData(Filename)
            m_LastSavedFileName = Filename
        ElseIf UCase(Filename).EndsWith(".HENC") Then 'load all the information from an encrypted file
            'all code is the same except settings which are set from here 
            '   depending on the name of the file
            frmPassword.ClearPassword()
            frmPassword.ShowDialog()
            If frmPassword.PressedOK Then
                Password = frmPassword.Password
                If Password <> "" Then
                    LoadFromEncrypted(Filename, GetDecryptTransform(Password))
                    m_LastSavedFileName = Filename
                Else
                    lblStatus.Text = "No password supplied"
                    Exit Sub
                End If
            End If
        ElseIf UCase(Filename).EndsWith(".HBK") Then 'restore a backup
            'choose which path you want to use 
            'show a directory box
            DirectoryBrowser.Description = "Please select the destination folder where you want the backed up files to go."
            DirUpdate = DirectoryBrowser.ShowDialog
            ' Cancelling either folder or file choice exits before the status text changes.
            If DirUpdate = Windows.Forms.DialogResult.Cancel Then Exit Sub
            SelectedPath = DirectoryBrowser.SelectedPath

            RetrieveBackup(Filename, SelectedPath)

            'load up the manifest from that path
            OpenFileDialog1.InitialDirectory = SelectedPath
            DirUpdate = OpenFileDialog1.ShowDialog
            If DirUpdate = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Filename = OpenFileDialog1.FileName
            OpenFile(Filename)
        End If
        lblStatus.Text = "Loaded " & Filename
    End Sub

    Private Sub GPToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles GPToolBar.ButtonClick
        ProcessToolBar(sender, e)
    End Sub

    ''' <summary>
    ''' Clears the pushed state of toolbar buttons 14 to 17.
    ''' </summary>
    Private Sub ToggleLithoSelect()
        GPToolBar.Buttons(14).Pushed = False
        GPToolBar.Buttons(15).Pushed = False
        GPToolBar.Buttons(16).Pushed = False
        GPToolBar.Buttons(17).Pushed = False
    End Sub


End Class
