' Declares the form's controls as fields: a menu strip with file and edit commands, symbol items
' such as lithology, accessory, stringer, fossil, oil stain, rounding, sorting, porosity and
' Sneider rock index, and left and right depth columns. It also declares scroll bars, a timer, a
' ruler picture box, a label, a zoom text box and an oil stain context menu. Every field is
' WithEvents, so other parts of this partial class can bind its events with Handles clauses. Each
' is Friend, so any code in the same assembly can reach it, and each is Nothing until a control is
' assigned to it.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because this field is WithEvents, assigning a new instance makes Visual Basic move any
    ''' Handles-bound handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtZoom As System.Windows.Forms.TextBox
    Friend WithEvents GPMenus As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SymbolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LithologyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' MnuFirstLitho and LithologyToolStripMenuItem are separate fields, so a handler bound to one
    ''' does not fire for the other.
    ''' </summary>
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
    ''' <summary>
    ''' mnuLeftDepthMenuItem and LeftDepthMenuItem are two distinct fields, as are
    ''' mnuRightDepthMenuItem and RightDepthMenuItem, so a Handles clause must name the exact one it
    ''' means.
    ''' </summary>
    Friend WithEvents mnuLeftDepthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LeftDepthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRightDepthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RightDepthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OilStainContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' A Tick handler can bind to this timer through Handles, and a Windows Forms timer raises Tick
    ''' only while it is enabled.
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
    ''' <summary>
    ''' Despite its name, this field is typed as ToolStripSeparator rather than ToolStripMenuItem,
    ''' so code that expects a menu item cannot use it.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
