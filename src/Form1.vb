Imports GP_UTILITIES
#If (INTERNALRELEASE = 1) Then
Imports GPTreeBuilder.Utilities
#End If
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "Controls"
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' A WithEvents field binds Handles clauses to whatever object it currently holds. Assigning a
    ''' new instance moves the handlers to it, and setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtZoom As System.Windows.Forms.TextBox
    Friend WithEvents GPMenus As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SymbolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LithologyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFirstLitho As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccessoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StringerTextureToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FossilsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOilstainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRoundingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSortingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPorosityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSneiderRockIndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAccessoryMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuStringerMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFossilMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OilStainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RoundingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortingMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SneiderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorosityMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DepthColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeftDepthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LeftDepthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRightDepthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RightDepthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OilStainContextMenu As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' With mouse or arrow input a scroll bar only reaches Maximum - LargeChange + 1. For example,
    ''' Maximum 1000 with LargeChange 100 stops at 901, which matters when Value is mapped to depth.
    ''' </summary>
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' Same kind of timer as tmrWits. Its ticks are raised on the UI thread and never interrupt a
    ''' running handler.
    ''' </summary>
    Friend WithEvents tmrTimerout As System.Windows.Forms.Timer
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pctRuler As System.Windows.Forms.PictureBox
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrinterSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HeaderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveCurveUpDownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtendDepthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertDepthAtTopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExpandSampleDescriptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' PrintDialog edits the PrinterSettings object it is given. Those settings affect output only
    ''' when the same object is assigned to GPPrintDocument.PrinterSettings.
    ''' </summary>
    Friend WithEvents GPPrinterSettings As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' PrintPage fires once per page. The handler sets e.HasMorePages to True to get another call,
    ''' and leaving it False ends the job after the current page.
    ''' </summary>
    Friend WithEvents GPPrintDocument As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' The preview dialog drives the same PrintDocument events as a real print, so PrintPage code
    ''' also runs for preview. Page counters therefore have to start fresh at the beginning of every
    ''' run.
    ''' </summary>
    Friend WithEvents GPPrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PorosityContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RoundingContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SortingContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SneiderContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents LithologyContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AccessoryContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents StringerContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FossilContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WellReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The legacy ToolBar raises one ButtonClick event for all its buttons. Handlers tell buttons
    ''' apart by comparing e.Button with the ToolBarButton fields, so replacing one of those fields
    ''' changes which branch runs.
    ''' </summary>
    Friend WithEvents GPToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents NewWell As System.Windows.Forms.ToolBarButton
    Friend WithEvents Open As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImgGPToolBar As System.Windows.Forms.ImageList
    Friend WithEvents TextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerySmallToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SmallToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MediumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LargeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BoldToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItalicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnderlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Save As System.Windows.Forms.ToolBarButton
    Friend WithEvents Preview As System.Windows.Forms.ToolBarButton
    Friend WithEvents Print As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Bold As System.Windows.Forms.ToolBarButton
    Friend WithEvents Italic As System.Windows.Forms.ToolBarButton
    Friend WithEvents Underline As System.Windows.Forms.ToolBarButton
    Friend WithEvents LayoutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WellfileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pctRuler2 As System.Windows.Forms.PictureBox
    Friend WithEvents AddAProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LeftSideDepthContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RightSideDepthContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblTrimText As System.Windows.Forms.Label
    Friend WithEvents LabelMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents LeftJusitifcationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RightJustificationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LeftJustify As System.Windows.Forms.ToolBarButton
    Friend WithEvents RightJustify As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' The Color property reflects the user's choice only when ShowDialog returns DialogResult.OK.
    ''' On Cancel it keeps its previous value.
    ''' </summary>
    Friend WithEvents dlgTextColor As System.Windows.Forms.ColorDialog
    Friend WithEvents AsciiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportLAS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportSurveys As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDictionary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Lithology As System.Windows.Forms.ToolBarButton
    Friend WithEvents Accessories As System.Windows.Forms.ToolBarButton
    Friend WithEvents Fossil As System.Windows.Forms.ToolBarButton
    Friend WithEvents Textures As System.Windows.Forms.ToolBarButton
    Friend WithEvents InsertImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgOpenImage As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' SelectedPath reflects the user's choice only when ShowDialog returns DialogResult.OK.
    ''' </summary>
    Friend WithEvents DirectoryBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents MnuAnnotations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRulerMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DisableRuler As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TestWitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Windows Forms timer, so Tick runs on the UI thread between messages. Ticks never overlap,
    ''' and a slow Tick handler freezes the window for its whole run.
    ''' </summary>
    Friend WithEvents tmrWits As System.Windows.Forms.Timer
    ''' <summary>
    ''' SerialPort raises DataReceived on a thread-pool thread, not the UI thread, so any handler
    ''' must marshal through Invoke or BeginInvoke before touching controls or form fields the UI
    ''' also reads.
    ''' </summary>
    Friend WithEvents WitsPortInterface As System.IO.Ports.SerialPort
    ''' <summary>
    ''' DoWork runs on a pool thread and must not touch controls. ProgressChanged and
    ''' RunWorkerCompleted come back on the UI thread when RunWorkerAsync is called from it. An
    ''' exception thrown in DoWork is not raised to the caller but handed to RunWorkerCompleted in
    ''' e.Error.
    ''' </summary>
    Friend WithEvents BackgroundPrinting As System.ComponentModel.BackgroundWorker
    Friend WithEvents EMailErrorlogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Undo As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblTrackStatus As System.Windows.Forms.Label
    Friend WithEvents EditArrowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Delete As System.Windows.Forms.ToolBarButton
    Friend WithEvents Hidden1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Hidden2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Hidden3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Hidden4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataCurveContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EditCurveToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InterpolateACurveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Arrow As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtDescriptionContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents txtDescriptionUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtDescriptionCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtDescriptionCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtDescriptionPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtDescriptionDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtDescriptionSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateTVDLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZonesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenGenericFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GPXMLImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GPNETXMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MorningReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FillRangeLithologyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FillRangePercentPorosityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FillRangeGrainsizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FillRangeSNDRRNDSRTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGoToDepth As System.Windows.Forms.Button
    Friend WithEvents FormationLookupWizardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalculatorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TVDBorePlannerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XMLBatchImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region

#Region "Class level variables"
    '*****************************************************************************************************************************************
    '* Class level variables
    '*****************************************************************************************************************************************
    Private LastNodeWasElement As Boolean '//< True if the last element was of type XML_element     
    Private LastNodeWasEndElement As Boolean '//< True if the last element was of type XML_EndElement     
    Private WorkString As System.Text.StringBuilder '//< Used to store strings to decode in a Dictionary object
    Private MyCurveAttributes As clsAttributes '//< Attributes for a curve
    Private MyScales As clsScaleObject '//< Scale bar information
    Private AllTracks As clsTrackObject '//< List of tracks in the file, but not necessarily being displayed
    Private Header As IControlLookUp '//< Header object read from file
    Private FastScrollTimer As Integer '//<  Scrollbar that blanks out tracks when scrolling fast
    Private ClickedTrackResizing As clsTrackItem '//< Track that is being resized
    Private ClickedTrackToEdit As clsTrackItem '//< Track that is being renamed
    Private SelectedSymbols As clsAllSelectedItems '//< All Selected symbols/text fields/drillstem testst
    Private CollUndoLastChanges As List(Of clsTrackObject) '//< Tracks that were last impacted by a undoable event
    ''' <summary>
    ''' Nothing until assigned. A PrinterSettings made with no arguments targets the default
    ''' printer.
    ''' </summary>
    Private MyPrinterSettings As Drawing.Printing.PrinterSettings '//< Printer Settings
    Private PrintTracks As clsTrackObject '//< Tracks printed when printing cores.    
    Private PrintHeader As IControlLookUp
    Private CreateTIFFBitmap As Boolean '//< determines if a BMP should be created for TIFF conversion
    Private m_PrintHeader As Boolean '//< should the program print the header file
    Private m_PrintLog As Boolean '//< should the program plot the track
    Private m_TemplateStart As Double '//< top of the Print template
    Private m_TemplateEnd As Double '//< bottom of print template
    ''' <summary>
    ''' Starts as Nothing, not an empty string. String.IsNullOrEmpty covers both states.
    ''' </summary>
    Private m_LastSavedFileName As String '//< the last saved file name of the log.	
    Private m_SaveLastFileName As Boolean '//< determine if you should save the last file name.
    Private m_StepSize As Double '//< stepsize to plot in   
    ''' <summary>
    ''' The ratio is in inches per unit, and 0.03937 is inches per millimetre. For example, 254 mm ×
    ''' 0.03937 ≈ 10 in, which at 96 pixels per inch is about 960 pixels.
    ''' </summary>
    Private m_UnitRatio As Double '//< Sets in Inches (1) or Millimeters (.03937) to convert PPI to Ratio
    Private m_FlipLog As Boolean '//< Flip the Log Right to Left
    Private m_OnePageSummary As Boolean '//<  Print shortened core description on single page
    ''' <summary>
    ''' Font implements IDisposable and holds a GDI handle. A font dropped from this field keeps
    ''' that handle until it is disposed or collected.
    ''' </summary>
    Private CurrentFont As System.Drawing.Font '//< Current font type

    ''' <summary>
    ''' Color is a structure, so this starts as Color.Empty rather than black, and assigning it
    ''' copies the value.
    ''' </summary>
    Private CurrentColor As Color '//< Current font color
    Private CurrentTextObject As clsTextObject '//< Current Text object where the text is hold coordinates of the text
    Private CurrentTextItem As clsTextItem '//< Current text font, text and color.
    Private txtX As Double '//< Horizontal position of label.
    Private txtY As Double '//< Vertical position of label
    ''' <summary>
    ''' Like NewUndo, this delegate is Nothing until assigned and must be checked before it is
    ''' invoked.
    ''' </summary>
    Private Deleg As ModDelegates.LabelToText '//< Delegate of the label that is holding the text.
    Private Redraw As Integer '//< Re-center on the Depth Column
    Private MouseOverTrack As clsTrackItem '//< track the mouse is over in the printing.
    Private ImageMode As Boolean '//< Image print mode (TIFF Dialog in the print menu was opened)          
    ''' <summary>
    ''' Events of clsMessages reach this form only through this WithEvents field. While it is
    ''' Nothing no handler runs, and assigning a new instance unhooks the old one.
    ''' </summary>
    Private WithEvents Updater As clsMessages
    Private RulerEnable As Boolean '//< Allow the ruler to draw
    Private LastRulerPtFrom As System.Drawing.Point '//< Topmost coordinates of the vertical line of the measuring tool
    Private LastRulerPtTo As System.Drawing.Point '//< Bottomost coordinates of the vertical line of the measuring tool.
    Private MouseDownEvent As Boolean '//< true if the user clicked the left mouse button on the log canvas.
    ''' <summary>
    ''' Horizontal and vertical resolution are held separately because they need not match. Scale x
    ''' distances by DPIx and y distances by DPIy. Both are 0 until assigned, so dividing by either
    ''' one before then gives Infinity or NaN.
    ''' </summary>
    Private DPIx As Double '//< Dpi from the screen
    Private DPIy As Double '//< Dpi from the screen
    Private DrawArrow As Boolean '//< set to DrawArrow Mode					
    Private MouseSelectedDataCurve As clsDataCurve '//< Data curve that has a point selected (R Click, Delete Selected Point)
    Private EditDataCurveAtDepth As Double
    Private MultiSelect As Boolean '//< We allow for multiselect of symbols
    Private PrintLandscape As Boolean '//< is the printer in landscape mode
    Private CorePrintToFitPage As Boolean '//< are we printing to fit page
    Private CorePrintedHeaderType As clsTypePrintedHeader '//< determine the type of header that will be printed with the log description.
    Private PrintAllCores As Boolean '//< Printing a summary of core photos
    Private pBusy As Boolean '//< Are we currently plotting a PDF or TIFF to disk.
    ''' <summary>
    ''' Calling a delegate field that is still Nothing throws NullReferenceException, so check it
    ''' before invoking.
    ''' </summary>
    Private NewUndo As UndoDelegate
#End Region

#End Region

End Class
