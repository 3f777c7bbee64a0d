' Sets up the main form and turns it into a read-only viewer. Load reads the screen DPI into
' shared fields, loads formation and symbol data, and opens a file passed on the command line
' before it subscribes to system power and session events. Closing calls SaveLast. DisableMenus
' hides the editing features. MoveTextEditor places the description text box using the DPI fields
' set in Load, the scroll positions and the zoom.
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses elsewhere in the class can bind to these
    ''' controls' events.
    ''' </summary>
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

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        AddHandler SystemEvents.PowerModeChanged, Nothing
        AddHandler SystemEvents.SessionEnding, Nothing



        ' SaveLast is the final step, so it runs while the form and its fields still exist.
        SaveLast()

    End Sub

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim A As String = ""

        ' The DPI has to be read before anything that converts inches to pixels, such as
        ' MoveTextEditor.
        Dim grfx As Graphics = Me.CreateGraphics
        DPIx = grfx.DpiX  'Single .. dots/inch
        DPIy = grfx.DpiY   'Single .. dots/inch
        ' The screen DPI is also kept in its own pair of fields, apart from DPIx and DPIy.
        ScrnDPIy = DPIy
        ScrnDPIx = DPIx
        ' Formations, symbols and the ruler state are set up before OpenFile below, so an opened
        ' file finds them ready.
        FormationWizard.ReadFormationsFile()
        InitGuiSymbols()
        SetRulerState()
        ' mono's scroll bar scrolls itself from a KeyDown handler of its own, ahead of
        ' VScrollBar1_KeyDown; taken off, the keys do only what VScrollBar1_KeyDown says.
        RemoveHandler VScrollBar1.KeyDown, CType([Delegate].CreateDelegate(GetType(KeyEventHandler), VScrollBar1, "OnKeyDownSB", False, False), KeyEventHandler)
        Control.CheckForIllegalCrossThreadCalls = True
        Control.CheckForIllegalCrossThreadCalls = True
        Control.CheckForIllegalCrossThreadCalls = True
        Me.GPToolStripMenuItem.Text = "GP"

        WellReportToolStripMenuItem.Visible = True

        Me.Text = "WeltaLia " & My.Application.Info.Version.ToString


        ' Command() returns the whole argument string. Quotes are stripped so that a quoted path
        ' containing spaces becomes a plain path. For example, "C:\Logs\a well.HZIP" becomes
        ' C:\Logs\a well.HZIP, which lowercases to end in .hzip and is opened.
        A = Command()
        A = A.Replace("""", "")

        ' Only the three extensions are matched, without regard to case. An empty or other
        ' argument opens nothing.
        If A.ToLower.EndsWith(".hbin") Then
            OpenFile(A)
        ElseIf A.ToLower.EndsWith(".hzip") Then
            OpenFile(A)
        ElseIf A.ToLower.EndsWith(".henc") Then
            OpenFile(A)
        End If

        ' When remembering the last file is switched off, the stored name is cleared on every
        ' start.
        If m_SaveLastFileName = False Then
            m_LastSavedFileName = ""
        End If

        ' These handlers are attached only after a command-line file has been opened.
        AddHandler SystemEvents.PowerModeChanged, AddressOf PowerModeChanged
        AddHandler SystemEvents.SessionEnding, AddressOf SessionEnding
    End Sub

    ''' <summary>
    ''' Turns the form into a viewer. It hides editing, annotation, layout and import menus, renames
    ''' Edit to View and changes the title. On GPToolBar it hides buttons 0 and 7 to 18, leaving 1
    ''' to 6 as they were.
    ''' </summary>
    Private Sub DisableMenus()

        HelpToolStripMenuItem.Enabled = False
        HelpToolStripMenuItem.Visible = False

        TextToolStripMenuItem.Enabled = False
        TextToolStripMenuItem.Visible = False

        SymbolsToolStripMenuItem.Enabled = False
        SymbolsToolStripMenuItem.Visible = False

        EditToolStripMenuItem.Text = "View"
        UndoToolStripMenuItem.Enabled = False
        UndoToolStripMenuItem.Visible = False

        ToolStripMenuItem1.Visible = False
        ToolStripMenuItem2.Visible = False


        DeleteToolStripMenuItem.Visible = False
        DeleteToolStripMenuItem.Enabled = False

        DeleteRangeToolStripMenuItem.Visible = False

        MnuAnnotations.Visible = False

        LayoutToolStripMenuItem.Visible = False

        EditData.Visible = False

        MoveCurveUpDownToolStripMenuItem.Visible = False

        InterpolateACurveToolStripMenuItem.Visible = False

        CreateTVDLogToolStripMenuItem.Visible = False

        ExtendDepthToolStripMenuItem.Visible = False

        InsertDepthAtTopToolStripMenuItem.Visible = False

        InsertImageToolStripMenuItem.Visible = False

        EditArrowsToolStripMenuItem.Visible = False

        WellfileToolStripMenuItem.Visible = False

        MnuDictionary.Visible = False

        ZonesToolStripMenuItem.Visible = False

        ZonesToolStripMenuItem.Enabled = False

        NewToolStripMenuItem.Visible = False

        NewToolStripMenuItem.Enabled = False

        AddAProjectToolStripMenuItem.Visible = False

        ExpandSampleDescriptionsToolStripMenuItem.Visible = False
        ImportToolStripMenuItem.Visible = False
        EMailErrorlogToolStripMenuItem.Visible = False
        TestWitsToolStripMenuItem.Visible = False

        MorningReportToolStripMenuItem.Visible = False
        With GPToolBar
            .Buttons(0).Visible = False
            .Buttons(7).Visible = False
            .Buttons(8).Visible = False
            .Buttons(9).Visible = False
            .Buttons(10).Visible = False
            .Buttons(11).Visible = False
            .Buttons(12).Visible = False
            .Buttons(13).Visible = False
            .Buttons(14).Visible = False
            .Buttons(15).Visible = False
            .Buttons(16).Visible = False
            .Buttons(17).Visible = False
            .Buttons(18).Visible = False

        End With


        ' Disabling Panel1 and both rulers stops them from taking mouse or keyboard input.
        Panel1.Enabled = False

        pctRuler.Enabled = False
        pctRuler2.Enabled = False

        Me.Text = "GP_Horz_Viewer"
    End Sub

    ''' <summary>
    ''' Positions txtDescription over the log from stored coordinates (txtX, txtY), converted to
    ''' pixels. Example with 100% zoom, StepSize 1 and DPIx and DPIy of 96: txtX 40 with HScrollBar1
    ''' at 20 gives (40-20)*0.25*96 = 480. txtY 12 with VScrollBar1 at 50 gives (12-5)*96 = 672,
    ''' plus PictureBox1.Top.
    ''' </summary>
    Private Sub MoveTextEditor()
        ' GetZoom turns the zoom text into a percentage, and dividing by 100 makes it a factor.
        ' The same factor scales both axes.
        Dim dZoomX As Double = GetZoom(txtZoom.Text) / 100
        Dim StepSize As Double = AllTracks.StepSize

        '0.25 FACTOR CONVERTS % to inches
        txtDescription.Left = CInt((txtX - HScrollBar1.Value * StepSize) * 0.25 / StepSize * DPIx * dZoomX)
        ' Each scroll step counts as 0.1 inch vertically, so the scrolled distance is taken off
        ' before the result is scaled to pixels and offset by the picture box's top.
        txtDescription.Top = CInt(((txtY - VScrollBar1.Value * 0.1) * DPIy * dZoomX) + PictureBox1.Top)

        ' The box is resized only after its new position has been set.
        ResizeTextBox()
    End Sub

End Class
