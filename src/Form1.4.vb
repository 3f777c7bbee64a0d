' Declares part of the partial Form1 class: the fields that hold its menu items, context menus,
' print components, toolbar and toolbar images. Each field is Friend, so code anywhere in the same
' assembly can reach it, and WithEvents, so a method in the class with a Handles clause naming the
' field gets that control's events. Those handlers stay attached across reassignment, because they
' move to whatever control is stored in the field.
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop.Excel
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "GP_Horz Scaler form Declarations"

    Friend WithEvents DeleteRangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HeaderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveCurveUpDownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtendDepthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertDepthAtTopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExpandSampleDescriptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' SaveFileDialog only returns the path the user picks; writing the file is left to the code
    ''' that shows it.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' PrintDialog lets the user choose a printer and its settings.
    ''' </summary>
    Friend WithEvents GPPrinterSettings As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' PrintDocument draws nothing by itself; each page is produced by handling its PrintPage event
    ''' and setting HasMorePages to ask for another page.
    ''' </summary>
    Friend WithEvents GPPrintDocument As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' The preview dialog renders the PrintDocument it is given, so the same PrintPage handling
    ''' serves both preview and printing.
    ''' </summary>
    Friend WithEvents GPPrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' Each ContextMenuStrip appears only after it is assigned to a control or shown explicitly.
    ''' </summary>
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
    ''' The older ToolBar control raises one ButtonClick event for all its buttons, and the handler
    ''' tells them apart by the button passed in the event arguments.
    ''' </summary>
    Friend WithEvents GPToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents NewWell As System.Windows.Forms.ToolBarButton
    Friend WithEvents Open As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' An ImageList supplies toolbar button images, which each button picks by index or key.
    ''' </summary>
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
#End Region

End Class
