Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.OilStainContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.txtZoom = New System.Windows.Forms.TextBox()
        Me.GPMenus = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddAProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrinterSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpandSampleDescriptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AsciiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportLAS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportSurveys = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPXMLImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPNETXMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EMailErrorlogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestWitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FillRangeLithologyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FillRangePercentPorosityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FillRangeGrainsizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FillRangeSNDRRNDSRTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuAnnotations = New System.Windows.Forms.ToolStripMenuItem()
        Me.LayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeaderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditData = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveCurveUpDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InterpolateACurveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZonesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateTVDLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtendDepthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertDepthAtTopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditArrowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WellfileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MorningReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuDictionary = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormationLookupWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SymbolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LithologyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFirstLitho = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccessoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAccessoryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StringerTextureToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuStringerMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FossilsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFossilMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOilstainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OilStainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRoundingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoundingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSortingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortingMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPorosityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorosityMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSneiderRockIndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SneiderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DepthColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeftDepthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeftDepthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRightDepthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RightDepthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerySmallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LargeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.BoldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItalicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnderlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.LeftJusitifcationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RightJustificationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalculatorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TVDBorePlannerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WellReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Hidden1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Hidden2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Hidden3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Hidden4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.tmrTimerout = New System.Windows.Forms.Timer(Me.components)
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pctRuler = New System.Windows.Forms.PictureBox()
        Me.mnuRulerMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DisableRuler = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.GPPrinterSettings = New System.Windows.Forms.PrintDialog()
        Me.GPPrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.GPPrintPreviewDialog = New System.Windows.Forms.PrintPreviewDialog()
        Me.PorosityContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RoundingContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SortingContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SneiderContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LithologyContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AccessoryContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StringerContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FossilContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GPToolBar = New System.Windows.Forms.ToolBar()
        Me.NewWell = New System.Windows.Forms.ToolBarButton()
        Me.Open = New System.Windows.Forms.ToolBarButton()
        Me.Save = New System.Windows.Forms.ToolBarButton()
        Me.Preview = New System.Windows.Forms.ToolBarButton()
        Me.Print = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.Delete = New System.Windows.Forms.ToolBarButton()
        Me.Undo = New System.Windows.Forms.ToolBarButton()
        Me.Bold = New System.Windows.Forms.ToolBarButton()
        Me.Italic = New System.Windows.Forms.ToolBarButton()
        Me.Underline = New System.Windows.Forms.ToolBarButton()
        Me.LeftJustify = New System.Windows.Forms.ToolBarButton()
        Me.RightJustify = New System.Windows.Forms.ToolBarButton()
        Me.Lithology = New System.Windows.Forms.ToolBarButton()
        Me.Accessories = New System.Windows.Forms.ToolBarButton()
        Me.Fossil = New System.Windows.Forms.ToolBarButton()
        Me.Textures = New System.Windows.Forms.ToolBarButton()
        Me.Arrow = New System.Windows.Forms.ToolBarButton()
        Me.ImgGPToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.pctRuler2 = New System.Windows.Forms.PictureBox()
        Me.LeftSideDepthContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RightSideDepthContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtDescriptionContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.txtDescriptionUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtDescriptionCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtDescriptionCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtDescriptionPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtDescriptionDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtDescriptionSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTrimText = New System.Windows.Forms.Label()
        Me.LabelMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.dlgTextColor = New System.Windows.Forms.ColorDialog()
        Me.dlgOpenImage = New System.Windows.Forms.OpenFileDialog()
        Me.DirectoryBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.tmrWits = New System.Windows.Forms.Timer(Me.components)
        Me.WitsPortInterface = New System.IO.Ports.SerialPort(Me.components)
        Me.BackgroundPrinting = New System.ComponentModel.BackgroundWorker()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblTrackStatus = New System.Windows.Forms.Label()
        Me.DataCurveContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditCurveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenGenericFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.btnGoToDepth = New System.Windows.Forms.Button()
        Me.XMLBatchImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPMenus.SuspendLayout()
        CType(Me.pctRuler, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuRulerMenu.SuspendLayout()
        CType(Me.pctRuler2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.txtDescriptionContext.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LabelMenu.SuspendLayout()
        Me.DataCurveContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "GP Files (*.hbin)|*.hbin|Zipped (*.hzip)|*.hzip|Encrypted  (*.henc)|*.henc|Temp" & _
            "late (*.HTGP)|*.HTGP|Backup (*.HBK)|*.HBK| All Files(*.*)|*.*"
        '
        'OilStainContextMenu
        '
        Me.OilStainContextMenu.Name = "ContextMenuStrip1"
        Me.OilStainContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'txtZoom
        '
        Me.txtZoom.Location = New System.Drawing.Point(480, 70)
        Me.txtZoom.Name = "txtZoom"
        Me.txtZoom.Size = New System.Drawing.Size(40, 20)
        Me.txtZoom.TabIndex = 2
        Me.txtZoom.Text = "100"
        Me.txtZoom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GPMenus
        '
        Me.GPMenus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.SymbolsToolStripMenuItem, Me.TextToolStripMenuItem, Me.CalculatorsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.GPMenus.Location = New System.Drawing.Point(0, 0)
        Me.GPMenus.Name = "GPMenus"
        Me.GPMenus.Size = New System.Drawing.Size(740, 24)
        Me.GPMenus.TabIndex = 9
        Me.GPMenus.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.AddAProjectToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.PrinterSetupToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.ExpandSampleDescriptionsToolStripMenuItem, Me.ExportToolStripMenuItem, Me.ImportToolStripMenuItem, Me.EMailErrorlogToolStripMenuItem, Me.BackupToolStripMenuItem, Me.RestoreToolStripMenuItem, Me.ExitToolStripMenuItem, Me.TestWitsToolStripMenuItem, Me.XMLBatchImportToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'AddAProjectToolStripMenuItem
        '
        Me.AddAProjectToolStripMenuItem.Name = "AddAProjectToolStripMenuItem"
        Me.AddAProjectToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.AddAProjectToolStripMenuItem.Text = "Add a project"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save as"
        '
        'PrinterSetupToolStripMenuItem
        '
        Me.PrinterSetupToolStripMenuItem.Image = CType(resources.GetObject("PrinterSetupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrinterSetupToolStripMenuItem.Name = "PrinterSetupToolStripMenuItem"
        Me.PrinterSetupToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.PrinterSetupToolStripMenuItem.Text = "Printer Setup"
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'ExpandSampleDescriptionsToolStripMenuItem
        '
        Me.ExpandSampleDescriptionsToolStripMenuItem.Name = "ExpandSampleDescriptionsToolStripMenuItem"
        Me.ExpandSampleDescriptionsToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.ExpandSampleDescriptionsToolStripMenuItem.Text = "Expand sample descriptions"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AsciiToolStripMenuItem, Me.ImportLAS, Me.ImportSurveys, Me.GPXMLImport, Me.GPNETXMLToolStripMenuItem})
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'AsciiToolStripMenuItem
        '
        Me.AsciiToolStripMenuItem.Name = "AsciiToolStripMenuItem"
        Me.AsciiToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.AsciiToolStripMenuItem.Text = "Ascii"
        '
        'ImportLAS
        '
        Me.ImportLAS.Name = "ImportLAS"
        Me.ImportLAS.Size = New System.Drawing.Size(140, 22)
        Me.ImportLAS.Text = "LAS"
        '
        'ImportSurveys
        '
        Me.ImportSurveys.Name = "ImportSurveys"
        Me.ImportSurveys.Size = New System.Drawing.Size(140, 22)
        Me.ImportSurveys.Text = "Survey Data"
        '
        'GPXMLImport
        '
        Me.GPXMLImport.Name = "GPXMLImport"
        Me.GPXMLImport.Size = New System.Drawing.Size(140, 22)
        Me.GPXMLImport.Text = "GP_XML"
        '
        'GPNETXMLToolStripMenuItem
        '
        Me.GPNETXMLToolStripMenuItem.Name = "GPNETXMLToolStripMenuItem"
        Me.GPNETXMLToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.GPNETXMLToolStripMenuItem.Text = "GPNET_XML"
        '
        'EMailErrorlogToolStripMenuItem
        '
        Me.EMailErrorlogToolStripMenuItem.Name = "EMailErrorlogToolStripMenuItem"
        Me.EMailErrorlogToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.EMailErrorlogToolStripMenuItem.Text = "E-Mail Errorlog"
        '
        'BackupToolStripMenuItem
        '
        Me.BackupToolStripMenuItem.Name = "BackupToolStripMenuItem"
        Me.BackupToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.BackupToolStripMenuItem.Text = "Backup"
        '
        'RestoreToolStripMenuItem
        '
        Me.RestoreToolStripMenuItem.Name = "RestoreToolStripMenuItem"
        Me.RestoreToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.RestoreToolStripMenuItem.Text = "Restore"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'TestWitsToolStripMenuItem
        '
        Me.TestWitsToolStripMenuItem.Name = "TestWitsToolStripMenuItem"
        Me.TestWitsToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.TestWitsToolStripMenuItem.Text = "Connect to WITS data stream"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.ToolStripMenuItem2, Me.DeleteToolStripMenuItem, Me.DeleteRangeToolStripMenuItem, Me.ToolStripMenuItem1, Me.FillRangeLithologyToolStripMenuItem, Me.FillRangePercentPorosityToolStripMenuItem, Me.FillRangeGrainsizeToolStripMenuItem, Me.FillRangeSNDRRNDSRTToolStripMenuItem, Me.ToolStripMenuItem8, Me.MnuAnnotations, Me.LayoutToolStripMenuItem, Me.HeaderToolStripMenuItem, Me.EditData, Me.MoveCurveUpDownToolStripMenuItem, Me.InterpolateACurveToolStripMenuItem, Me.ZonesToolStripMenuItem, Me.CreateTVDLogToolStripMenuItem, Me.ExtendDepthToolStripMenuItem, Me.InsertDepthAtTopToolStripMenuItem, Me.InsertImageToolStripMenuItem, Me.EditArrowsToolStripMenuItem, Me.WellfileToolStripMenuItem, Me.MorningReportToolStripMenuItem, Me.MnuDictionary, Me.FormationLookupWizardToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Image = CType(resources.GetObject("UndoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(211, 6)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'DeleteRangeToolStripMenuItem
        '
        Me.DeleteRangeToolStripMenuItem.Name = "DeleteRangeToolStripMenuItem"
        Me.DeleteRangeToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.DeleteRangeToolStripMenuItem.Text = "Delete range"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(211, 6)
        '
        'FillRangeLithologyToolStripMenuItem
        '
        Me.FillRangeLithologyToolStripMenuItem.Name = "FillRangeLithologyToolStripMenuItem"
        Me.FillRangeLithologyToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.FillRangeLithologyToolStripMenuItem.Text = "Fill Range Lithology"
        '
        'FillRangePercentPorosityToolStripMenuItem
        '
        Me.FillRangePercentPorosityToolStripMenuItem.Name = "FillRangePercentPorosityToolStripMenuItem"
        Me.FillRangePercentPorosityToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.FillRangePercentPorosityToolStripMenuItem.Text = "Fill Range Percent Porosity"
        '
        'FillRangeGrainsizeToolStripMenuItem
        '
        Me.FillRangeGrainsizeToolStripMenuItem.Name = "FillRangeGrainsizeToolStripMenuItem"
        Me.FillRangeGrainsizeToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.FillRangeGrainsizeToolStripMenuItem.Text = "Fill Range Grainsize"
        '
        'FillRangeSNDRRNDSRTToolStripMenuItem
        '
        Me.FillRangeSNDRRNDSRTToolStripMenuItem.Name = "FillRangeSNDRRNDSRTToolStripMenuItem"
        Me.FillRangeSNDRRNDSRTToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.FillRangeSNDRRNDSRTToolStripMenuItem.Text = "Fill Range SNDR/RND/SRT"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(211, 6)
        '
        'MnuAnnotations
        '
        Me.MnuAnnotations.Name = "MnuAnnotations"
        Me.MnuAnnotations.Size = New System.Drawing.Size(214, 22)
        Me.MnuAnnotations.Text = "Annotations"
        '
        'LayoutToolStripMenuItem
        '
        Me.LayoutToolStripMenuItem.Name = "LayoutToolStripMenuItem"
        Me.LayoutToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.LayoutToolStripMenuItem.Text = "Layout"
        '
        'HeaderToolStripMenuItem
        '
        Me.HeaderToolStripMenuItem.Name = "HeaderToolStripMenuItem"
        Me.HeaderToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.HeaderToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.HeaderToolStripMenuItem.Text = "Header"
        '
        'EditData
        '
        Me.EditData.Name = "EditData"
        Me.EditData.Size = New System.Drawing.Size(214, 22)
        Me.EditData.Text = "Edit Data"
        '
        'MoveCurveUpDownToolStripMenuItem
        '
        Me.MoveCurveUpDownToolStripMenuItem.Name = "MoveCurveUpDownToolStripMenuItem"
        Me.MoveCurveUpDownToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.MoveCurveUpDownToolStripMenuItem.Text = "Move Curve Up/Down"
        '
        'InterpolateACurveToolStripMenuItem
        '
        Me.InterpolateACurveToolStripMenuItem.Name = "InterpolateACurveToolStripMenuItem"
        Me.InterpolateACurveToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.InterpolateACurveToolStripMenuItem.Text = "Interpolate a Curve"
        '
        'ZonesToolStripMenuItem
        '
        Me.ZonesToolStripMenuItem.Name = "ZonesToolStripMenuItem"
        Me.ZonesToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ZonesToolStripMenuItem.Text = "Zone"
        '
        'CreateTVDLogToolStripMenuItem
        '
        Me.CreateTVDLogToolStripMenuItem.Name = "CreateTVDLogToolStripMenuItem"
        Me.CreateTVDLogToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.CreateTVDLogToolStripMenuItem.Text = "Create TVD Log"
        Me.CreateTVDLogToolStripMenuItem.Visible = False
        '
        'ExtendDepthToolStripMenuItem
        '
        Me.ExtendDepthToolStripMenuItem.Name = "ExtendDepthToolStripMenuItem"
        Me.ExtendDepthToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ExtendDepthToolStripMenuItem.Text = "Extend Depth at Bottom"
        '
        'InsertDepthAtTopToolStripMenuItem
        '
        Me.InsertDepthAtTopToolStripMenuItem.Name = "InsertDepthAtTopToolStripMenuItem"
        Me.InsertDepthAtTopToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.InsertDepthAtTopToolStripMenuItem.Text = "Insert Depth at top"
        '
        'InsertImageToolStripMenuItem
        '
        Me.InsertImageToolStripMenuItem.Name = "InsertImageToolStripMenuItem"
        Me.InsertImageToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.InsertImageToolStripMenuItem.Text = "Insert Image"
        '
        'EditArrowsToolStripMenuItem
        '
        Me.EditArrowsToolStripMenuItem.Name = "EditArrowsToolStripMenuItem"
        Me.EditArrowsToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.EditArrowsToolStripMenuItem.Text = "Edit Arrows"
        '
        'WellfileToolStripMenuItem
        '
        Me.WellfileToolStripMenuItem.Name = "WellfileToolStripMenuItem"
        Me.WellfileToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.WellfileToolStripMenuItem.Text = "Wellfile"
        '
        'MorningReportToolStripMenuItem
        '
        Me.MorningReportToolStripMenuItem.Name = "MorningReportToolStripMenuItem"
        Me.MorningReportToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.MorningReportToolStripMenuItem.Text = "Morning Report"
        '
        'MnuDictionary
        '
        Me.MnuDictionary.Name = "MnuDictionary"
        Me.MnuDictionary.Size = New System.Drawing.Size(214, 22)
        Me.MnuDictionary.Text = "Dictionary"
        '
        'FormationLookupWizardToolStripMenuItem
        '
        Me.FormationLookupWizardToolStripMenuItem.Name = "FormationLookupWizardToolStripMenuItem"
        Me.FormationLookupWizardToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.FormationLookupWizardToolStripMenuItem.Text = "Formation Lookup Wizard"
        '
        'SymbolsToolStripMenuItem
        '
        Me.SymbolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LithologyToolStripMenuItem, Me.AccessoryToolStripMenuItem, Me.StringerTextureToolStripMenuItem2, Me.FossilsToolStripMenuItem, Me.mnuOilstainToolStripMenuItem, Me.mnuRoundingToolStripMenuItem, Me.mnuSortingToolStripMenuItem, Me.mnuPorosityToolStripMenuItem, Me.mnuSneiderRockIndexToolStripMenuItem, Me.DepthColumnToolStripMenuItem})
        Me.SymbolsToolStripMenuItem.Name = "SymbolsToolStripMenuItem"
        Me.SymbolsToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.SymbolsToolStripMenuItem.Text = " Symbols"
        '
        'LithologyToolStripMenuItem
        '
        Me.LithologyToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFirstLitho})
        Me.LithologyToolStripMenuItem.Name = "LithologyToolStripMenuItem"
        Me.LithologyToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.LithologyToolStripMenuItem.Text = "Lithology"
        '
        'MnuFirstLitho
        '
        Me.MnuFirstLitho.Name = "MnuFirstLitho"
        Me.MnuFirstLitho.Size = New System.Drawing.Size(139, 22)
        Me.MnuFirstLitho.Text = "First Symbol"
        '
        'AccessoryToolStripMenuItem
        '
        Me.AccessoryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuAccessoryMenuItem})
        Me.AccessoryToolStripMenuItem.Name = "AccessoryToolStripMenuItem"
        Me.AccessoryToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.AccessoryToolStripMenuItem.Text = "Accessories"
        '
        'MnuAccessoryMenuItem
        '
        Me.MnuAccessoryMenuItem.Name = "MnuAccessoryMenuItem"
        Me.MnuAccessoryMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.MnuAccessoryMenuItem.Text = "Dummy Menu"
        '
        'StringerTextureToolStripMenuItem2
        '
        Me.StringerTextureToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuStringerMenuToolStripMenuItem})
        Me.StringerTextureToolStripMenuItem2.Name = "StringerTextureToolStripMenuItem2"
        Me.StringerTextureToolStripMenuItem2.Size = New System.Drawing.Size(178, 22)
        Me.StringerTextureToolStripMenuItem2.Text = "Stringers + Textures"
        '
        'MnuStringerMenuToolStripMenuItem
        '
        Me.MnuStringerMenuToolStripMenuItem.Name = "MnuStringerMenuToolStripMenuItem"
        Me.MnuStringerMenuToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.MnuStringerMenuToolStripMenuItem.Text = "Dummy Menu"
        '
        'FossilsToolStripMenuItem
        '
        Me.FossilsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFossilMenuToolStripMenuItem})
        Me.FossilsToolStripMenuItem.Name = "FossilsToolStripMenuItem"
        Me.FossilsToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.FossilsToolStripMenuItem.Text = "Fossils"
        '
        'mnuFossilMenuToolStripMenuItem
        '
        Me.mnuFossilMenuToolStripMenuItem.Name = "mnuFossilMenuToolStripMenuItem"
        Me.mnuFossilMenuToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.mnuFossilMenuToolStripMenuItem.Text = "Dummy Menu"
        '
        'mnuOilstainToolStripMenuItem
        '
        Me.mnuOilstainToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OilStainToolStripMenuItem})
        Me.mnuOilstainToolStripMenuItem.Name = "mnuOilstainToolStripMenuItem"
        Me.mnuOilstainToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.mnuOilstainToolStripMenuItem.Text = "Oilstain"
        '
        'OilStainToolStripMenuItem
        '
        Me.OilStainToolStripMenuItem.Name = "OilStainToolStripMenuItem"
        Me.OilStainToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.OilStainToolStripMenuItem.Text = "Dummy OS"
        '
        'mnuRoundingToolStripMenuItem
        '
        Me.mnuRoundingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RoundingToolStripMenuItem})
        Me.mnuRoundingToolStripMenuItem.Name = "mnuRoundingToolStripMenuItem"
        Me.mnuRoundingToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.mnuRoundingToolStripMenuItem.Text = "Rounding"
        '
        'RoundingToolStripMenuItem
        '
        Me.RoundingToolStripMenuItem.Name = "RoundingToolStripMenuItem"
        Me.RoundingToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.RoundingToolStripMenuItem.Text = "Dummy Rounding"
        '
        'mnuSortingToolStripMenuItem
        '
        Me.mnuSortingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SortingMenuToolStripMenuItem})
        Me.mnuSortingToolStripMenuItem.Name = "mnuSortingToolStripMenuItem"
        Me.mnuSortingToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.mnuSortingToolStripMenuItem.Text = "Sorting"
        '
        'SortingMenuToolStripMenuItem
        '
        Me.SortingMenuToolStripMenuItem.Name = "SortingMenuToolStripMenuItem"
        Me.SortingMenuToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.SortingMenuToolStripMenuItem.Text = "Dummy Menu"
        '
        'mnuPorosityToolStripMenuItem
        '
        Me.mnuPorosityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PorosityMenuToolStripMenuItem})
        Me.mnuPorosityToolStripMenuItem.Name = "mnuPorosityToolStripMenuItem"
        Me.mnuPorosityToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.mnuPorosityToolStripMenuItem.Text = "Porosity"
        '
        'PorosityMenuToolStripMenuItem
        '
        Me.PorosityMenuToolStripMenuItem.Name = "PorosityMenuToolStripMenuItem"
        Me.PorosityMenuToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.PorosityMenuToolStripMenuItem.Text = "Dummy Menu"
        '
        'mnuSneiderRockIndexToolStripMenuItem
        '
        Me.mnuSneiderRockIndexToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SneiderToolStripMenuItem})
        Me.mnuSneiderRockIndexToolStripMenuItem.Name = "mnuSneiderRockIndexToolStripMenuItem"
        Me.mnuSneiderRockIndexToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.mnuSneiderRockIndexToolStripMenuItem.Text = "Sneider Rock Index"
        '
        'SneiderToolStripMenuItem
        '
        Me.SneiderToolStripMenuItem.Name = "SneiderToolStripMenuItem"
        Me.SneiderToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
        Me.SneiderToolStripMenuItem.Text = "IA"
        '
        'DepthColumnToolStripMenuItem
        '
        Me.DepthColumnToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLeftDepthMenuItem, Me.mnuRightDepthMenuItem})
        Me.DepthColumnToolStripMenuItem.Name = "DepthColumnToolStripMenuItem"
        Me.DepthColumnToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.DepthColumnToolStripMenuItem.Text = "Depth Column"
        '
        'mnuLeftDepthMenuItem
        '
        Me.mnuLeftDepthMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LeftDepthMenuItem})
        Me.mnuLeftDepthMenuItem.Name = "mnuLeftDepthMenuItem"
        Me.mnuLeftDepthMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.mnuLeftDepthMenuItem.Text = "Left"
        '
        'LeftDepthMenuItem
        '
        Me.LeftDepthMenuItem.Name = "LeftDepthMenuItem"
        Me.LeftDepthMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.LeftDepthMenuItem.Text = "Dummy Menu"
        '
        'mnuRightDepthMenuItem
        '
        Me.mnuRightDepthMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RightDepthMenuItem})
        Me.mnuRightDepthMenuItem.Name = "mnuRightDepthMenuItem"
        Me.mnuRightDepthMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.mnuRightDepthMenuItem.Text = "Right"
        '
        'RightDepthMenuItem
        '
        Me.RightDepthMenuItem.Name = "RightDepthMenuItem"
        Me.RightDepthMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.RightDepthMenuItem.Text = "Dummy Menu"
        '
        'TextToolStripMenuItem
        '
        Me.TextToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerySmallToolStripMenuItem, Me.SmallToolStripMenuItem, Me.MediumToolStripMenuItem, Me.LargeToolStripMenuItem, Me.ToolStripMenuItem3, Me.BoldToolStripMenuItem, Me.ItalicToolStripMenuItem, Me.UnderlineToolStripMenuItem, Me.ToolStripMenuItem4, Me.LeftJusitifcationToolStripMenuItem, Me.RightJustificationToolStripMenuItem, Me.ToolStripMenuItem5, Me.ColorToolStripMenuItem})
        Me.TextToolStripMenuItem.Name = "TextToolStripMenuItem"
        Me.TextToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.TextToolStripMenuItem.Text = "Text"
        '
        'VerySmallToolStripMenuItem
        '
        Me.VerySmallToolStripMenuItem.Name = "VerySmallToolStripMenuItem"
        Me.VerySmallToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.VerySmallToolStripMenuItem.Text = "Very Small"
        '
        'SmallToolStripMenuItem
        '
        Me.SmallToolStripMenuItem.Name = "SmallToolStripMenuItem"
        Me.SmallToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.SmallToolStripMenuItem.Text = "Small"
        '
        'MediumToolStripMenuItem
        '
        Me.MediumToolStripMenuItem.Name = "MediumToolStripMenuItem"
        Me.MediumToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.MediumToolStripMenuItem.Text = "Medium"
        '
        'LargeToolStripMenuItem
        '
        Me.LargeToolStripMenuItem.Name = "LargeToolStripMenuItem"
        Me.LargeToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.LargeToolStripMenuItem.Text = "Large"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(165, 6)
        '
        'BoldToolStripMenuItem
        '
        Me.BoldToolStripMenuItem.Image = CType(resources.GetObject("BoldToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BoldToolStripMenuItem.Name = "BoldToolStripMenuItem"
        Me.BoldToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.BoldToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.BoldToolStripMenuItem.Text = "Bold"
        '
        'ItalicToolStripMenuItem
        '
        Me.ItalicToolStripMenuItem.Image = CType(resources.GetObject("ItalicToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ItalicToolStripMenuItem.Name = "ItalicToolStripMenuItem"
        Me.ItalicToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.ItalicToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ItalicToolStripMenuItem.Text = "Italic"
        '
        'UnderlineToolStripMenuItem
        '
        Me.UnderlineToolStripMenuItem.Image = CType(resources.GetObject("UnderlineToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UnderlineToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.UnderlineToolStripMenuItem.Name = "UnderlineToolStripMenuItem"
        Me.UnderlineToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.UnderlineToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.UnderlineToolStripMenuItem.Text = "Underline"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(165, 6)
        '
        'LeftJusitifcationToolStripMenuItem
        '
        Me.LeftJusitifcationToolStripMenuItem.Name = "LeftJusitifcationToolStripMenuItem"
        Me.LeftJusitifcationToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.LeftJusitifcationToolStripMenuItem.Text = "Left Justifcation"
        '
        'RightJustificationToolStripMenuItem
        '
        Me.RightJustificationToolStripMenuItem.Name = "RightJustificationToolStripMenuItem"
        Me.RightJustificationToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.RightJustificationToolStripMenuItem.Text = "Right Justification"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(165, 6)
        '
        'ColorToolStripMenuItem
        '
        Me.ColorToolStripMenuItem.Image = CType(resources.GetObject("ColorToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ColorToolStripMenuItem.Name = "ColorToolStripMenuItem"
        Me.ColorToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ColorToolStripMenuItem.Text = "Color"
        '
        'CalculatorsToolStripMenuItem
        '
        Me.CalculatorsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TVDBorePlannerToolStripMenuItem})
        Me.CalculatorsToolStripMenuItem.Name = "CalculatorsToolStripMenuItem"
        Me.CalculatorsToolStripMenuItem.Size = New System.Drawing.Size(78, 20)
        Me.CalculatorsToolStripMenuItem.Text = "Calculators"
        '
        'TVDBorePlannerToolStripMenuItem
        '
        Me.TVDBorePlannerToolStripMenuItem.Name = "TVDBorePlannerToolStripMenuItem"
        Me.TVDBorePlannerToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.TVDBorePlannerToolStripMenuItem.Text = "TVD bore planner"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GPToolStripMenuItem, Me.WellReportToolStripMenuItem, Me.Hidden1ToolStripMenuItem, Me.Hidden2ToolStripMenuItem, Me.Hidden3ToolStripMenuItem, Me.Hidden4ToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'GPToolStripMenuItem
        '
        Me.GPToolStripMenuItem.Name = "GPToolStripMenuItem"
        Me.GPToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.GPToolStripMenuItem.Text = "GP"
        '
        'WellReportToolStripMenuItem
        '
        Me.WellReportToolStripMenuItem.Name = "WellReportToolStripMenuItem"
        Me.WellReportToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.WellReportToolStripMenuItem.Text = "Well Report"
        '
        'Hidden1ToolStripMenuItem
        '
        Me.Hidden1ToolStripMenuItem.Name = "Hidden1ToolStripMenuItem"
        Me.Hidden1ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.Hidden1ToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.Hidden1ToolStripMenuItem.Text = "Hidden1"
        Me.Hidden1ToolStripMenuItem.Visible = False
        '
        'Hidden2ToolStripMenuItem
        '
        Me.Hidden2ToolStripMenuItem.Name = "Hidden2ToolStripMenuItem"
        Me.Hidden2ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.Hidden2ToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.Hidden2ToolStripMenuItem.Text = "Hidden2"
        Me.Hidden2ToolStripMenuItem.Visible = False
        '
        'Hidden3ToolStripMenuItem
        '
        Me.Hidden3ToolStripMenuItem.Name = "Hidden3ToolStripMenuItem"
        Me.Hidden3ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.Hidden3ToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.Hidden3ToolStripMenuItem.Text = "Hidden3"
        Me.Hidden3ToolStripMenuItem.Visible = False
        '
        'Hidden4ToolStripMenuItem
        '
        Me.Hidden4ToolStripMenuItem.Name = "Hidden4ToolStripMenuItem"
        Me.Hidden4ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.Hidden4ToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.Hidden4ToolStripMenuItem.Text = "Hidden4"
        Me.Hidden4ToolStripMenuItem.Visible = False
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VScrollBar1.Location = New System.Drawing.Point(703, 130)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(20, 303)
        Me.VScrollBar1.TabIndex = 12
        '
        'tmrTimerout
        '
        Me.tmrTimerout.Enabled = True
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HScrollBar1.LargeChange = 20
        Me.HScrollBar1.Location = New System.Drawing.Point(50, 433)
        Me.HScrollBar1.Maximum = 1100
        Me.HScrollBar1.Minimum = 1000
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(653, 20)
        Me.HScrollBar1.TabIndex = 13
        Me.HScrollBar1.Value = 1000
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(440, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 20)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Zoom"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pctRuler
        '
        Me.pctRuler.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctRuler.BackColor = System.Drawing.Color.Yellow
        Me.pctRuler.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.pctRuler.Enabled = False
        Me.pctRuler.Location = New System.Drawing.Point(50, 100)
        Me.pctRuler.Name = "pctRuler"
        Me.pctRuler.Size = New System.Drawing.Size(653, 30)
        Me.pctRuler.TabIndex = 16
        Me.pctRuler.TabStop = False
        '
        'mnuRulerMenu
        '
        Me.mnuRulerMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisableRuler})
        Me.mnuRulerMenu.Name = "mnuRulerMenu"
        Me.mnuRulerMenu.Size = New System.Drawing.Size(113, 26)
        '
        'DisableRuler
        '
        Me.DisableRuler.Name = "DisableRuler"
        Me.DisableRuler.Size = New System.Drawing.Size(112, 22)
        Me.DisableRuler.Text = "Disable"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "GP Files (*.hbin)|*.hbin|Zipped (*.hzip)|*.hzip|Encrypted (*.HENC)|*.HENC|Templat" & _
            "e (*.HTGP)|*.HTGP|Backup (*.HBK)|*.HBK"
        '
        'GPPrinterSettings
        '
        Me.GPPrinterSettings.Document = Me.GPPrintDocument
        Me.GPPrinterSettings.UseEXDialog = True
        '
        'GPPrintPreviewDialog
        '
        Me.GPPrintPreviewDialog.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.GPPrintPreviewDialog.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.GPPrintPreviewDialog.ClientSize = New System.Drawing.Size(400, 300)
        Me.GPPrintPreviewDialog.Document = Me.GPPrintDocument
        Me.GPPrintPreviewDialog.Enabled = True
        Me.GPPrintPreviewDialog.Icon = CType(resources.GetObject("GPPrintPreviewDialog.Icon"), System.Drawing.Icon)
        Me.GPPrintPreviewDialog.Name = "GPPrintPreviewDialog"
        Me.GPPrintPreviewDialog.Visible = False
        '
        'PorosityContextMenu
        '
        Me.PorosityContextMenu.Name = "PorosityContextMenu"
        Me.PorosityContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'RoundingContextMenu
        '
        Me.RoundingContextMenu.Name = "RoundingContextMenu"
        Me.RoundingContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'SortingContextMenu
        '
        Me.SortingContextMenu.Name = "SortingContextMenu"
        Me.SortingContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'SneiderContextMenu
        '
        Me.SneiderContextMenu.Name = "SneiderContextMenu"
        Me.SneiderContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'LithologyContextMenu
        '
        Me.LithologyContextMenu.Name = "LithologyContextMenu"
        Me.LithologyContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'AccessoryContextMenu
        '
        Me.AccessoryContextMenu.Name = "AccessoryContextMenu"
        Me.AccessoryContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'StringerContextMenu
        '
        Me.StringerContextMenu.Name = "StringerContextMenu"
        Me.StringerContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'FossilContextMenu
        '
        Me.FossilContextMenu.Name = "FossilContextMenu"
        Me.FossilContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'GPToolBar
        '
        Me.GPToolBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GPToolBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GPToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.NewWell, Me.Open, Me.Save, Me.Preview, Me.Print, Me.ToolBarButton1, Me.ToolBarButton2, Me.Delete, Me.Undo, Me.Bold, Me.Italic, Me.Underline, Me.LeftJustify, Me.RightJustify, Me.Lithology, Me.Accessories, Me.Fossil, Me.Textures, Me.Arrow})
        Me.GPToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.GPToolBar.DropDownArrows = True
        Me.GPToolBar.ImageList = Me.ImgGPToolBar
        Me.GPToolBar.Location = New System.Drawing.Point(0, 20)
        Me.GPToolBar.Name = "GPToolBar"
        Me.GPToolBar.ShowToolTips = True
        Me.GPToolBar.Size = New System.Drawing.Size(740, 44)
        Me.GPToolBar.TabIndex = 17
        '
        'NewWell
        '
        Me.NewWell.ImageIndex = 1
        Me.NewWell.Name = "NewWell"
        Me.NewWell.Text = "New"
        Me.NewWell.ToolTipText = "Start a new well"
        '
        'Open
        '
        Me.Open.ImageIndex = 2
        Me.Open.Name = "Open"
        Me.Open.Text = "Open"
        Me.Open.ToolTipText = "Open a well"
        '
        'Save
        '
        Me.Save.ImageIndex = 11
        Me.Save.Name = "Save"
        Me.Save.Text = "Save"
        Me.Save.ToolTipText = "Save the well"
        '
        'Preview
        '
        Me.Preview.ImageKey = "PrintPreviewHS.png"
        Me.Preview.Name = "Preview"
        Me.Preview.Text = "Preview"
        Me.Preview.ToolTipText = "Print preview"
        '
        'Print
        '
        Me.Print.ImageKey = "PrintHS.png"
        Me.Print.Name = "Print"
        Me.Print.Text = "Print"
        Me.Print.ToolTipText = "Print"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Delete
        '
        Me.Delete.ImageIndex = 0
        Me.Delete.Name = "Delete"
        Me.Delete.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.Delete.Text = "Delete"
        '
        'Undo
        '
        Me.Undo.ImageIndex = 4
        Me.Undo.Name = "Undo"
        Me.Undo.Text = "Undo"
        '
        'Bold
        '
        Me.Bold.ImageKey = "boldhs.png"
        Me.Bold.Name = "Bold"
        Me.Bold.Text = "Bold"
        '
        'Italic
        '
        Me.Italic.ImageKey = "ItalicHS.png"
        Me.Italic.Name = "Italic"
        Me.Italic.Text = "Italic"
        '
        'Underline
        '
        Me.Underline.ImageKey = "UnderLine.PNG"
        Me.Underline.Name = "Underline"
        Me.Underline.Text = "Underline"
        '
        'LeftJustify
        '
        Me.LeftJustify.ImageKey = "LeftJustify.bmp"
        Me.LeftJustify.Name = "LeftJustify"
        Me.LeftJustify.Text = "Left"
        '
        'RightJustify
        '
        Me.RightJustify.ImageKey = "RightJustify.bmp"
        Me.RightJustify.Name = "RightJustify"
        Me.RightJustify.Text = "Right"
        '
        'Lithology
        '
        Me.Lithology.ImageIndex = 16
        Me.Lithology.Name = "Lithology"
        Me.Lithology.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.Lithology.Text = "Litho"
        '
        'Accessories
        '
        Me.Accessories.ImageIndex = 17
        Me.Accessories.Name = "Accessories"
        Me.Accessories.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.Accessories.Text = "Access"
        '
        'Fossil
        '
        Me.Fossil.ImageIndex = 18
        Me.Fossil.Name = "Fossil"
        Me.Fossil.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.Fossil.Text = "Fossil"
        '
        'Textures
        '
        Me.Textures.ImageIndex = 19
        Me.Textures.Name = "Textures"
        Me.Textures.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.Textures.Text = "Texture"
        '
        'Arrow
        '
        Me.Arrow.ImageIndex = 20
        Me.Arrow.Name = "Arrow"
        Me.Arrow.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.Arrow.Text = "Arrow"
        '
        'ImgGPToolBar
        '
        Me.ImgGPToolBar.ImageStream = CType(resources.GetObject("ImgGPToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgGPToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgGPToolBar.Images.SetKeyName(0, "DeleteHS.png")
        Me.ImgGPToolBar.Images.SetKeyName(1, "NewDocumentHS.png")
        Me.ImgGPToolBar.Images.SetKeyName(2, "openHS.png")
        Me.ImgGPToolBar.Images.SetKeyName(3, "boldhs.png")
        Me.ImgGPToolBar.Images.SetKeyName(4, "Edit_UndoHS.png")
        Me.ImgGPToolBar.Images.SetKeyName(5, "Help.png")
        Me.ImgGPToolBar.Images.SetKeyName(6, "ItalicHS.png")
        Me.ImgGPToolBar.Images.SetKeyName(7, "InsertPictureHS.png")
        Me.ImgGPToolBar.Images.SetKeyName(8, "PointerHS.png")
        Me.ImgGPToolBar.Images.SetKeyName(9, "PrintPreviewHS.png")
        Me.ImgGPToolBar.Images.SetKeyName(10, "PrintHS.png")
        Me.ImgGPToolBar.Images.SetKeyName(11, "saveHS.png")
        Me.ImgGPToolBar.Images.SetKeyName(12, "ZoomHS.png")
        Me.ImgGPToolBar.Images.SetKeyName(13, "UnderLine.PNG")
        Me.ImgGPToolBar.Images.SetKeyName(14, "LeftJustify.bmp")
        Me.ImgGPToolBar.Images.SetKeyName(15, "RightJustify.bmp")
        Me.ImgGPToolBar.Images.SetKeyName(16, "SelectLitho.bmp")
        Me.ImgGPToolBar.Images.SetKeyName(17, "SelectAccessory.bmp")
        Me.ImgGPToolBar.Images.SetKeyName(18, "SelectFossil.bmp")
        Me.ImgGPToolBar.Images.SetKeyName(19, "SelectTexture.bmp")
        Me.ImgGPToolBar.Images.SetKeyName(20, "Arrow.bmp")
        '
        'pctRuler2
        '
        Me.pctRuler2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pctRuler2.BackColor = System.Drawing.Color.Yellow
        Me.pctRuler2.ContextMenuStrip = Me.mnuRulerMenu
        Me.pctRuler2.Location = New System.Drawing.Point(10, 130)
        Me.pctRuler2.Name = "pctRuler2"
        Me.pctRuler2.Size = New System.Drawing.Size(40, 303)
        Me.pctRuler2.TabIndex = 18
        Me.pctRuler2.TabStop = False
        '
        'LeftSideDepthContextMenu
        '
        Me.LeftSideDepthContextMenu.Name = "LeftSideDepthContextMenu"
        Me.LeftSideDepthContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'RightSideDepthContextMenu
        '
        Me.RightSideDepthContextMenu.Name = "RightSideDepthContextMenu"
        Me.RightSideDepthContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.txtDescription)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(50, 130)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(653, 303)
        Me.Panel1.TabIndex = 21
        '
        'txtDescription
        '
        Me.txtDescription.AcceptsReturn = True
        Me.txtDescription.ContextMenuStrip = Me.txtDescriptionContext
        Me.txtDescription.Location = New System.Drawing.Point(140, 90)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(100, 50)
        Me.txtDescription.TabIndex = 2
        Me.txtDescription.Visible = False
        '
        'txtDescriptionContext
        '
        Me.txtDescriptionContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtDescriptionUndo, Me.ToolStripMenuItem7, Me.txtDescriptionCut, Me.txtDescriptionCopy, Me.txtDescriptionPaste, Me.txtDescriptionDelete, Me.ToolStripMenuItem6, Me.txtDescriptionSelectAll})
        Me.txtDescriptionContext.Name = "txtDescriptionContext"
        Me.txtDescriptionContext.Size = New System.Drawing.Size(123, 148)
        '
        'txtDescriptionUndo
        '
        Me.txtDescriptionUndo.Name = "txtDescriptionUndo"
        Me.txtDescriptionUndo.Size = New System.Drawing.Size(122, 22)
        Me.txtDescriptionUndo.Text = "Undo"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(119, 6)
        '
        'txtDescriptionCut
        '
        Me.txtDescriptionCut.Name = "txtDescriptionCut"
        Me.txtDescriptionCut.Size = New System.Drawing.Size(122, 22)
        Me.txtDescriptionCut.Text = "Cut"
        '
        'txtDescriptionCopy
        '
        Me.txtDescriptionCopy.Name = "txtDescriptionCopy"
        Me.txtDescriptionCopy.Size = New System.Drawing.Size(122, 22)
        Me.txtDescriptionCopy.Text = "Copy"
        '
        'txtDescriptionPaste
        '
        Me.txtDescriptionPaste.Name = "txtDescriptionPaste"
        Me.txtDescriptionPaste.Size = New System.Drawing.Size(122, 22)
        Me.txtDescriptionPaste.Text = "Paste"
        '
        'txtDescriptionDelete
        '
        Me.txtDescriptionDelete.Name = "txtDescriptionDelete"
        Me.txtDescriptionDelete.Size = New System.Drawing.Size(122, 22)
        Me.txtDescriptionDelete.Text = "Delete"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(119, 6)
        '
        'txtDescriptionSelectAll
        '
        Me.txtDescriptionSelectAll.Name = "txtDescriptionSelectAll"
        Me.txtDescriptionSelectAll.Size = New System.Drawing.Size(122, 22)
        Me.txtDescriptionSelectAll.Text = "Select All"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(653, 303)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'lblTrimText
        '
        Me.lblTrimText.AutoSize = True
        Me.lblTrimText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrimText.Location = New System.Drawing.Point(680, 72)
        Me.lblTrimText.MaximumSize = New System.Drawing.Size(240, 480)
        Me.lblTrimText.Name = "lblTrimText"
        Me.lblTrimText.Size = New System.Drawing.Size(41, 15)
        Me.lblTrimText.TabIndex = 22
        Me.lblTrimText.Text = "Label2"
        Me.lblTrimText.Visible = False
        '
        'LabelMenu
        '
        Me.LabelMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem1})
        Me.LabelMenu.Name = "LabelMenu"
        Me.LabelMenu.Size = New System.Drawing.Size(108, 26)
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(520, 70)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(50, 20)
        Me.btnUpdate.TabIndex = 23
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'dlgOpenImage
        '
        Me.dlgOpenImage.Filter = "Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF"
        '
        'tmrWits
        '
        Me.tmrWits.Interval = 10000
        '
        'WitsPortInterface
        '
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(10, 70)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(420, 30)
        Me.lblStatus.TabIndex = 24
        '
        'lblTrackStatus
        '
        Me.lblTrackStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTrackStatus.AutoSize = True
        Me.lblTrackStatus.Location = New System.Drawing.Point(10, 460)
        Me.lblTrackStatus.Name = "lblTrackStatus"
        Me.lblTrackStatus.Size = New System.Drawing.Size(19, 13)
        Me.lblTrackStatus.TabIndex = 25
        Me.lblTrackStatus.Text = "    "
        '
        'DataCurveContextMenuStrip
        '
        Me.DataCurveContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditCurveToolStripMenuItem1, Me.PropertiesToolStripMenuItem, Me.ScalesToolStripMenuItem})
        Me.DataCurveContextMenuStrip.Name = "DataCurveContextMenuStrip"
        Me.DataCurveContextMenuStrip.Size = New System.Drawing.Size(128, 70)
        '
        'EditCurveToolStripMenuItem1
        '
        Me.EditCurveToolStripMenuItem1.Name = "EditCurveToolStripMenuItem1"
        Me.EditCurveToolStripMenuItem1.Size = New System.Drawing.Size(127, 22)
        Me.EditCurveToolStripMenuItem1.Text = "Edit"
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.PropertiesToolStripMenuItem.Text = "Properties"
        '
        'ScalesToolStripMenuItem
        '
        Me.ScalesToolStripMenuItem.Name = "ScalesToolStripMenuItem"
        Me.ScalesToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.ScalesToolStripMenuItem.Text = "Scales"
        '
        'OpenGenericFileDialog
        '
        Me.OpenGenericFileDialog.FileName = "OpenFileDialog2"
        '
        'btnGoToDepth
        '
        Me.btnGoToDepth.Location = New System.Drawing.Point(576, 70)
        Me.btnGoToDepth.Name = "btnGoToDepth"
        Me.btnGoToDepth.Size = New System.Drawing.Size(88, 20)
        Me.btnGoToDepth.TabIndex = 26
        Me.btnGoToDepth.Text = "Go To Depth"
        Me.btnGoToDepth.UseVisualStyleBackColor = True
        '
        'XMLBatchImportToolStripMenuItem
        '
        Me.XMLBatchImportToolStripMenuItem.Name = "XMLBatchImportToolStripMenuItem"
        Me.XMLBatchImportToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.XMLBatchImportToolStripMenuItem.Text = "XML Batch Import"
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(740, 480)
        Me.Controls.Add(Me.btnGoToDepth)
        Me.Controls.Add(Me.lblTrackStatus)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GPMenus)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtZoom)
        Me.Controls.Add(Me.pctRuler)
        Me.Controls.Add(Me.pctRuler2)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.GPToolBar)
        Me.Controls.Add(Me.lblTrimText)
        Me.MainMenuStrip = Me.GPMenus
        Me.MinimumSize = New System.Drawing.Size(748, 514)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GP Horizontal"
        Me.GPMenus.ResumeLayout(False)
        Me.GPMenus.PerformLayout()
        CType(Me.pctRuler, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuRulerMenu.ResumeLayout(False)
        CType(Me.pctRuler2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.txtDescriptionContext.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LabelMenu.ResumeLayout(False)
        Me.DataCurveContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
