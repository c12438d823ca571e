#Const CVG = 1
#Const firewall = 0
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.DBNull
Imports System.Math
Imports System.Convert

Partial Public Class View
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(View))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.imglView = New System.Windows.Forms.ImageList(Me.components)
		Me.cdlColorPickOpen = New System.Windows.Forms.OpenFileDialog()
		Me.cdlColorPickSave = New System.Windows.Forms.SaveFileDialog()
		Me.cdlColorPickFont = New System.Windows.Forms.FontDialog()
		Me.cdlColorPickColor = New System.Windows.Forms.ColorDialog()
		Me.cdlColorPickPrint = New System.Windows.Forms.PrintDialog()
		Me.StatusBar1 = New System.Windows.Forms.StatusStrip()
		Me._StatusBar1_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me._StatusBar1_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
		Me._StatusBar1_Panel3 = New System.Windows.Forms.ToolStripStatusLabel()
		Me._StatusBar1_Panel4 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.cmReportsOpen = New System.Windows.Forms.OpenFileDialog()
		Me.cmOpenFileOpen = New System.Windows.Forms.OpenFileDialog()
		Me.cmOpenFilePrint = New System.Windows.Forms.PrintDialog()
		Me.ilLineStyle = New System.Windows.Forms.ImageList(Me.components)
		Me.ilLineWidth = New System.Windows.Forms.ImageList(Me.components)
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuProject = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProjectManager = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProjectClose = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProjectDash1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuProjectPrintSetup = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProjectPrint = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProjectDash2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuProjectExit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileImport = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileImportSDMS = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileImportProjectControl = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileImportHA = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileImportFromXML = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExport = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExportCAL = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExportCTL = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExportPAC = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExportALI = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExportEDI = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileDash1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFileExportToXML = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExportDXF = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExportKCP = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExportPoints = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExportNEZ = New System.Windows.Forms.ToolStripMenuItem()
		Me.DelimitedPointsFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileHAReport = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileTranslate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileDash2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFileCombine = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileAppend = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileMerge = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileMergeCAL = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileMergeCTL = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileMergeEDI = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileMergePAC = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFilePRJ = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFilePrewash = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileSaveOBSXYZ = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditEDI = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditSdmsCon = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditCAL = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditPAC = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditSdmsAli = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditDash1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuEditSDMSPoints = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditSDMSChains = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditSDMSCalculations = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditSDMSEdits = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditUndo = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditFeatureTable = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuEditOBS = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditCTL = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditPoints = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.AlphanumericPointIDsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.AlphanumericChainIDsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsToolbar = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsStatus = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewDash1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuViewControls = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsZoomIn = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsZoomOut = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuZoomExtents = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsZoomPrevious = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsZoomWin = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewDash2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuToolsPanUp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsPanDown = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsPanLeft = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsPanRight = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuGoto = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewDash3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuViewOverlay = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOverlayProj = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOverlayASCII = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewDash4 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuViewClear = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewDash5 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuOptionsDisplay = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsControl = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsRedundant = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsXYZ = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsID = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsLinesOBS = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewPoints = New System.Windows.Forms.ToolStripMenuItem()
		Me.EraseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsEraseXYZ = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsErasePointNames = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsEraseChains = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewDash6 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuOptionsSelectiveDisplay = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsSelectiveErase = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuOptionsDisplayHA = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsEraseHA = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewDash8 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuViewShortcuts = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuRun = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuCommandCTL = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuCommandEFBP = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuCommandDash1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuCommand3CHK = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuCommandLCHK = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuCommandDash2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuCommandFIXIT = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuCommandDash3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuCommandComputeSOE = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsReports = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsFiles = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsDash1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuOptionsConfigure = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuWindow = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuWinowOpenClose = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuWindowView1 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuWindowView2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuWindowView3 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuWindowView4 = New System.Windows.Forms.ToolStripMenuItem()
		Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.TileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpIndex = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpDash1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuHelpGetStart = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpTutorial = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpDash2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExportDelimited = New System.Windows.Forms.ToolStripMenuItem()
		Me.imgCogoChains = New System.Windows.Forms.ImageList(Me.components)
		Me.ProjMan = New System.Windows.Forms.ToolStripButton()
		Me._tbrTool_Button2 = New System.Windows.Forms.ToolStripSeparator()
		Me.EFBP = New System.Windows.Forms.ToolStripButton()
		Me._tbrTool_Button4 = New System.Windows.Forms.ToolStripSeparator()
		Me.SelectPtCh = New System.Windows.Forms.ToolStripButton()
		Me.SelectPtChWin = New System.Windows.Forms.ToolStripButton()
		Me.GotoPt = New System.Windows.Forms.ToolStripButton()
		Me._tbrTool_Button8 = New System.Windows.Forms.ToolStripSeparator()
		Me.Zoom = New System.Windows.Forms.ToolStripButton()
		Me.ZoomWin = New System.Windows.Forms.ToolStripButton()
		Me.ZoomIn = New System.Windows.Forms.ToolStripButton()
		Me.ZoomOut = New System.Windows.Forms.ToolStripButton()
		Me.ZoomExt = New System.Windows.Forms.ToolStripButton()
		Me.ZoomPrev = New System.Windows.Forms.ToolStripButton()
		Me._tbrTool_Button15 = New System.Windows.Forms.ToolStripSeparator()
		Me.view1 = New System.Windows.Forms.ToolStripButton()
		Me.view2 = New System.Windows.Forms.ToolStripButton()
		Me.view3 = New System.Windows.Forms.ToolStripButton()
		Me.view4 = New System.Windows.Forms.ToolStripButton()
		Me.cls = New System.Windows.Forms.ToolStripButton()
		Me._tbrTool_Button20 = New System.Windows.Forms.ToolStripSeparator()
		Me.Control = New System.Windows.Forms.ToolStripButton()
		Me.Lsa = New System.Windows.Forms.ToolStripButton()
		Me.All = New System.Windows.Forms.ToolStripButton()
		Me.Pointids = New System.Windows.Forms.ToolStripButton()
		Me.obs = New System.Windows.Forms.ToolStripButton()
		Me._tbrTool_Button26 = New System.Windows.Forms.ToolStripSeparator()
		Me.SelDisplay = New System.Windows.Forms.ToolStripButton()
		Me.SelErase = New System.Windows.Forms.ToolStripButton()
		Me._tbrTool_Button29 = New System.Windows.Forms.ToolStripSeparator()
		Me.SelDispHA = New System.Windows.Forms.ToolStripButton()
		Me.SelErsHA = New System.Windows.Forms.ToolStripButton()
		Me._tbrTool_Button32 = New System.Windows.Forms.ToolStripSeparator()
		Me.CogoPoints = New System.Windows.Forms.ToolStripButton()
		Me.CogoChains = New System.Windows.Forms.ToolStripButton()
		Me.CogoCalcs = New System.Windows.Forms.ToolStripButton()
		Me.EditUndo = New System.Windows.Forms.ToolStripButton()
		Me._tbrTool_Button37 = New System.Windows.Forms.ToolStripSeparator()
		Me.CurrentSettings = New System.Windows.Forms.ToolStripButton()
		Me.tbrTool = New System.Windows.Forms.ToolStrip()
		Me.EraseAll = New System.Windows.Forms.ToolStripButton()
		Me.ErasePointids = New System.Windows.Forms.ToolStripButton()
		Me.EraseObs = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
		Me.CogoEdits = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
		Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel()
		Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel()
		Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel()
		Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel()
		Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel()
		Me.StatusBar1.SuspendLayout()
		Me.MainMenu1.SuspendLayout()
		Me.tbrTool.SuspendLayout()
		Me.SuspendLayout()
		'
		'imglView
		'
		Me.imglView.ImageStream = CType(resources.GetObject("imglView.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imglView.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.imglView.Images.SetKeyName(0, "")
		Me.imglView.Images.SetKeyName(1, "")
		Me.imglView.Images.SetKeyName(2, "")
		Me.imglView.Images.SetKeyName(3, "")
		Me.imglView.Images.SetKeyName(4, "")
		Me.imglView.Images.SetKeyName(5, "")
		Me.imglView.Images.SetKeyName(6, "")
		Me.imglView.Images.SetKeyName(7, "")
		Me.imglView.Images.SetKeyName(8, "")
		Me.imglView.Images.SetKeyName(9, "")
		Me.imglView.Images.SetKeyName(10, "")
		Me.imglView.Images.SetKeyName(11, "")
		Me.imglView.Images.SetKeyName(12, "")
		Me.imglView.Images.SetKeyName(13, "")
		Me.imglView.Images.SetKeyName(14, "")
		Me.imglView.Images.SetKeyName(15, "")
		Me.imglView.Images.SetKeyName(16, "")
		Me.imglView.Images.SetKeyName(17, "")
		Me.imglView.Images.SetKeyName(18, "")
		Me.imglView.Images.SetKeyName(19, "")
		Me.imglView.Images.SetKeyName(20, "")
		Me.imglView.Images.SetKeyName(21, "")
		Me.imglView.Images.SetKeyName(22, "")
		Me.imglView.Images.SetKeyName(23, "")
		Me.imglView.Images.SetKeyName(24, "")
		Me.imglView.Images.SetKeyName(25, "")
		Me.imglView.Images.SetKeyName(26, "")
		Me.imglView.Images.SetKeyName(27, "")
		Me.imglView.Images.SetKeyName(28, "")
		Me.imglView.Images.SetKeyName(29, "")
		Me.imglView.Images.SetKeyName(30, "")
		Me.imglView.Images.SetKeyName(31, "")
		Me.imglView.Images.SetKeyName(32, "")
		Me.imglView.Images.SetKeyName(33, "")
		Me.imglView.Images.SetKeyName(34, "")
		Me.imglView.Images.SetKeyName(35, "")
		Me.imglView.Images.SetKeyName(36, "")
		Me.imglView.Images.SetKeyName(37, "")
		Me.imglView.Images.SetKeyName(38, "")
		Me.imglView.Images.SetKeyName(39, "")
		Me.imglView.Images.SetKeyName(40, "")
		Me.imglView.Images.SetKeyName(41, "")
		Me.imglView.Images.SetKeyName(42, "")
		Me.imglView.Images.SetKeyName(43, "")
		Me.imglView.Images.SetKeyName(44, "")
		Me.imglView.Images.SetKeyName(45, "")
		Me.imglView.Images.SetKeyName(46, "")
		Me.imglView.Images.SetKeyName(47, "")
		Me.imglView.Images.SetKeyName(48, "")
		Me.imglView.Images.SetKeyName(49, "")
		Me.imglView.Images.SetKeyName(50, "")
		Me.imglView.Images.SetKeyName(51, "")
		'
		'StatusBar1
		'
		Me.StatusBar1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StatusBar1_Panel1, Me._StatusBar1_Panel2, Me._StatusBar1_Panel3, Me._StatusBar1_Panel4})
		Me.StatusBar1.Location = New System.Drawing.Point(0, 313)
		Me.StatusBar1.Name = "StatusBar1"
		Me.StatusBar1.Padding = New System.Windows.Forms.Padding(1, 0, 9, 0)
		Me.StatusBar1.Size = New System.Drawing.Size(943, 22)
		Me.StatusBar1.TabIndex = 0
		'
		'_StatusBar1_Panel1
		'
		Me._StatusBar1_Panel1.AutoSize = False
		Me._StatusBar1_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._StatusBar1_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
		Me._StatusBar1_Panel1.Margin = New System.Windows.Forms.Padding(0)
		Me._StatusBar1_Panel1.Name = "_StatusBar1_Panel1"
		Me._StatusBar1_Panel1.Size = New System.Drawing.Size(210, 22)
		Me._StatusBar1_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_StatusBar1_Panel2
		'
		Me._StatusBar1_Panel2.AutoSize = False
		Me._StatusBar1_Panel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._StatusBar1_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._StatusBar1_Panel2.Margin = New System.Windows.Forms.Padding(0)
		Me._StatusBar1_Panel2.Name = "_StatusBar1_Panel2"
		Me._StatusBar1_Panel2.Size = New System.Drawing.Size(210, 22)
		Me._StatusBar1_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._StatusBar1_Panel2.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
		'
		'_StatusBar1_Panel3
		'
		Me._StatusBar1_Panel3.AutoSize = False
		Me._StatusBar1_Panel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._StatusBar1_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._StatusBar1_Panel3.Margin = New System.Windows.Forms.Padding(0)
		Me._StatusBar1_Panel3.Name = "_StatusBar1_Panel3"
		Me._StatusBar1_Panel3.Size = New System.Drawing.Size(210, 22)
		Me._StatusBar1_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._StatusBar1_Panel3.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
		'
		'_StatusBar1_Panel4
		'
		Me._StatusBar1_Panel4.AutoSize = False
		Me._StatusBar1_Panel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._StatusBar1_Panel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._StatusBar1_Panel4.Margin = New System.Windows.Forms.Padding(0)
		Me._StatusBar1_Panel4.Name = "_StatusBar1_Panel4"
		Me._StatusBar1_Panel4.Size = New System.Drawing.Size(210, 22)
		Me._StatusBar1_Panel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._StatusBar1_Panel4.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
		'
		'cmOpenFileOpen
		'
		Me.cmOpenFileOpen.Title = "CommonDialog1"
		'
		'ilLineStyle
		'
		Me.ilLineStyle.ImageStream = CType(resources.GetObject("ilLineStyle.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilLineStyle.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ilLineStyle.Images.SetKeyName(0, "Solid")
		Me.ilLineStyle.Images.SetKeyName(1, "Dash")
		Me.ilLineStyle.Images.SetKeyName(2, "Dot")
		Me.ilLineStyle.Images.SetKeyName(3, "DashDot")
		Me.ilLineStyle.Images.SetKeyName(4, "DashDotDot")
		'
		'ilLineWidth
		'
		Me.ilLineWidth.ImageStream = CType(resources.GetObject("ilLineWidth.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilLineWidth.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ilLineWidth.Images.SetKeyName(0, "1 pt")
		Me.ilLineWidth.Images.SetKeyName(1, "2 pt")
		Me.ilLineWidth.Images.SetKeyName(2, "3 pt")
		Me.ilLineWidth.Images.SetKeyName(3, "4 pt")
		Me.ilLineWidth.Images.SetKeyName(4, "5 pt")
		Me.ilLineWidth.Images.SetKeyName(5, "6 pt")
		Me.ilLineWidth.Images.SetKeyName(6, "7 pt")
		Me.ilLineWidth.Images.SetKeyName(7, "8 pt")
		'
		'MainMenu1
		'
		Me.MainMenu1.BackColor = System.Drawing.SystemColors.Control
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProject, Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuRun, Me.mnuTools, Me.mnuWindow, Me.mnuHelp})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Padding = New System.Windows.Forms.Padding(4, 2, 0, 2)
		Me.MainMenu1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
		Me.MainMenu1.Size = New System.Drawing.Size(943, 24)
		Me.MainMenu1.TabIndex = 3
		'
		'mnuProject
		'
		Me.mnuProject.BackColor = System.Drawing.SystemColors.Control
		Me.mnuProject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.mnuProject.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProjectManager, Me.mnuProjectClose, Me.mnuProjectDash1, Me.mnuProjectPrintSetup, Me.mnuProjectPrint, Me.mnuProjectDash2, Me.mnuProjectExit})
		Me.mnuProject.ForeColor = System.Drawing.SystemColors.MenuText
		Me.mnuProject.Name = "mnuProject"
		Me.mnuProject.Size = New System.Drawing.Size(56, 20)
		Me.mnuProject.Text = "&Project"
		'
		'mnuProjectManager
		'
		Me.mnuProjectManager.Name = "mnuProjectManager"
		Me.mnuProjectManager.Size = New System.Drawing.Size(180, 22)
		Me.mnuProjectManager.Text = "Project &Manager"
		'
		'mnuProjectClose
		'
		Me.mnuProjectClose.Name = "mnuProjectClose"
		Me.mnuProjectClose.Size = New System.Drawing.Size(180, 22)
		Me.mnuProjectClose.Text = "&Close"
		'
		'mnuProjectDash1
		'
		Me.mnuProjectDash1.Name = "mnuProjectDash1"
		Me.mnuProjectDash1.Size = New System.Drawing.Size(177, 6)
		'
		'mnuProjectPrintSetup
		'
		Me.mnuProjectPrintSetup.Name = "mnuProjectPrintSetup"
		Me.mnuProjectPrintSetup.Size = New System.Drawing.Size(180, 22)
		Me.mnuProjectPrintSetup.Text = "Printer &Setup"
		'
		'mnuProjectPrint
		'
		Me.mnuProjectPrint.Name = "mnuProjectPrint"
		Me.mnuProjectPrint.Size = New System.Drawing.Size(180, 22)
		Me.mnuProjectPrint.Text = "&Print"
		'
		'mnuProjectDash2
		'
		Me.mnuProjectDash2.Name = "mnuProjectDash2"
		Me.mnuProjectDash2.Size = New System.Drawing.Size(177, 6)
		'
		'mnuProjectExit
		'
		Me.mnuProjectExit.Name = "mnuProjectExit"
		Me.mnuProjectExit.Size = New System.Drawing.Size(180, 22)
		Me.mnuProjectExit.Text = "E&xit SDMS Processor"
		'
		'mnuFile
		'
		Me.mnuFile.BackColor = System.Drawing.SystemColors.Control
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileImport, Me.mnuFileImportSDMS, Me.mnuFileExport, Me.mnuFileHAReport, Me.mnuFileTranslate, Me.mnuFileDash2, Me.mnuFileCombine, Me.mnuFileAppend, Me.mnuFileMerge, Me.mnuFilePrewash, Me.mnuFileSaveOBSXYZ})
		Me.mnuFile.ForeColor = System.Drawing.SystemColors.MenuText
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(37, 20)
		Me.mnuFile.Text = "&File"
		'
		'mnuFileImport
		'
		Me.mnuFileImport.Name = "mnuFileImport"
		Me.mnuFileImport.Size = New System.Drawing.Size(183, 22)
		Me.mnuFileImport.Text = "&Import"
		Me.mnuFileImport.Visible = False
		'
		'mnuFileImportSDMS
		'
		Me.mnuFileImportSDMS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileImportProjectControl, Me.mnuFileImportHA, Me.mnuFileImportFromXML})
		Me.mnuFileImportSDMS.Name = "mnuFileImportSDMS"
		Me.mnuFileImportSDMS.Size = New System.Drawing.Size(183, 22)
		Me.mnuFileImportSDMS.Text = "&Import / Read Files"
		'
		'mnuFileImportProjectControl
		'
		Me.mnuFileImportProjectControl.Name = "mnuFileImportProjectControl"
		Me.mnuFileImportProjectControl.Size = New System.Drawing.Size(244, 22)
		Me.mnuFileImportProjectControl.Text = "Project / Control Files"
		'
		'mnuFileImportHA
		'
		Me.mnuFileImportHA.Name = "mnuFileImportHA"
		Me.mnuFileImportHA.Size = New System.Drawing.Size(244, 22)
		Me.mnuFileImportHA.Text = "Alignment Files"
		'
		'mnuFileImportFromXML
		'
		Me.mnuFileImportFromXML.Name = "mnuFileImportFromXML"
		Me.mnuFileImportFromXML.Size = New System.Drawing.Size(244, 22)
		Me.mnuFileImportFromXML.Text = "Import Using TransXML Schema"
		'
		'mnuFileExport
		'
		Me.mnuFileExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileExportCAL, Me.mnuFileExportCTL, Me.mnuFileExportPAC, Me.mnuFileExportALI, Me.mnuFileExportEDI, Me.mnuFileDash1, Me.mnuFileExportToXML, Me.mnuFileExportDXF, Me.mnuFileExportKCP, Me.mnuFileExportPoints, Me.mnuFileExportNEZ, Me.DelimitedPointsFileToolStripMenuItem})
		Me.mnuFileExport.Name = "mnuFileExport"
		Me.mnuFileExport.Size = New System.Drawing.Size(183, 22)
		Me.mnuFileExport.Text = "&Export / Create Files"
		'
		'mnuFileExportCAL
		'
		Me.mnuFileExportCAL.Name = "mnuFileExportCAL"
		Me.mnuFileExportCAL.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileExportCAL.Text = "SDMS C&alculated File (.CAL)"
		'
		'mnuFileExportCTL
		'
		Me.mnuFileExportCTL.Name = "mnuFileExportCTL"
		Me.mnuFileExportCTL.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileExportCTL.Text = "SDMS C&ontrol File (.CTL)"
		'
		'mnuFileExportPAC
		'
		Me.mnuFileExportPAC.Name = "mnuFileExportPAC"
		Me.mnuFileExportPAC.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileExportPAC.Text = "SDMS &Points and Chains File (.PAC)"
		'
		'mnuFileExportALI
		'
		Me.mnuFileExportALI.Enabled = False
		Me.mnuFileExportALI.Name = "mnuFileExportALI"
		Me.mnuFileExportALI.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileExportALI.Text = "SDMS &Alignment File (.ALI)"
		Me.mnuFileExportALI.Visible = False
		'
		'mnuFileExportEDI
		'
		Me.mnuFileExportEDI.Name = "mnuFileExportEDI"
		Me.mnuFileExportEDI.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileExportEDI.Text = "SDMS Edited Project File (.EDI)"
		'
		'mnuFileDash1
		'
		Me.mnuFileDash1.Name = "mnuFileDash1"
		Me.mnuFileDash1.Size = New System.Drawing.Size(258, 6)
		'
		'mnuFileExportToXML
		'
		Me.mnuFileExportToXML.Name = "mnuFileExportToXML"
		Me.mnuFileExportToXML.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileExportToXML.Text = "&Export Using TransXML Schema"
		'
		'mnuFileExportDXF
		'
		Me.mnuFileExportDXF.Name = "mnuFileExportDXF"
		Me.mnuFileExportDXF.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileExportDXF.Text = "&Drawing Exchange File (.DXF)"
		'
		'mnuFileExportKCP
		'
		Me.mnuFileExportKCP.Name = "mnuFileExportKCP"
		Me.mnuFileExportKCP.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileExportKCP.Text = "&CAiCE Project File (.KCP)"
		Me.mnuFileExportKCP.Visible = False
		'
		'mnuFileExportPoints
		'
		Me.mnuFileExportPoints.Name = "mnuFileExportPoints"
		Me.mnuFileExportPoints.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileExportPoints.Text = "Points File - PN,Y,X,Z (.NEZ)"
		Me.mnuFileExportPoints.Visible = False
		'
		'mnuFileExportNEZ
		'
		Me.mnuFileExportNEZ.Name = "mnuFileExportNEZ"
		Me.mnuFileExportNEZ.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileExportNEZ.Text = "Points File - PN,Y,X,Z,FE,PD (.NEZ)"
		Me.mnuFileExportNEZ.Visible = False
		'
		'DelimitedPointsFileToolStripMenuItem
		'
		Me.DelimitedPointsFileToolStripMenuItem.Name = "DelimitedPointsFileToolStripMenuItem"
		Me.DelimitedPointsFileToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
		Me.DelimitedPointsFileToolStripMenuItem.Text = "Delimited Points File"
		'
		'mnuFileHAReport
		'
		Me.mnuFileHAReport.Name = "mnuFileHAReport"
		Me.mnuFileHAReport.Size = New System.Drawing.Size(183, 22)
		Me.mnuFileHAReport.Text = "Compile Alignments"
		'
		'mnuFileTranslate
		'
		Me.mnuFileTranslate.Name = "mnuFileTranslate"
		Me.mnuFileTranslate.Size = New System.Drawing.Size(183, 22)
		Me.mnuFileTranslate.Text = "SDMS &Translator"
		'
		'mnuFileDash2
		'
		Me.mnuFileDash2.Name = "mnuFileDash2"
		Me.mnuFileDash2.Size = New System.Drawing.Size(180, 6)
		'
		'mnuFileCombine
		'
		Me.mnuFileCombine.Enabled = False
		Me.mnuFileCombine.Name = "mnuFileCombine"
		Me.mnuFileCombine.Size = New System.Drawing.Size(183, 22)
		Me.mnuFileCombine.Text = "Merge"
		Me.mnuFileCombine.Visible = False
		'
		'mnuFileAppend
		'
		Me.mnuFileAppend.Name = "mnuFileAppend"
		Me.mnuFileAppend.Size = New System.Drawing.Size(183, 22)
		Me.mnuFileAppend.Text = "&Append"
		'
		'mnuFileMerge
		'
		Me.mnuFileMerge.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileMergeCAL, Me.mnuFileMergeCTL, Me.mnuFileMergeEDI, Me.mnuFileMergePAC, Me.mnuFilePRJ})
		Me.mnuFileMerge.Name = "mnuFileMerge"
		Me.mnuFileMerge.Size = New System.Drawing.Size(183, 22)
		Me.mnuFileMerge.Text = "&Merge"
		'
		'mnuFileMergeCAL
		'
		Me.mnuFileMergeCAL.Name = "mnuFileMergeCAL"
		Me.mnuFileMergeCAL.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileMergeCAL.Text = "SDMS Calculated File (.CAL)"
		'
		'mnuFileMergeCTL
		'
		Me.mnuFileMergeCTL.Name = "mnuFileMergeCTL"
		Me.mnuFileMergeCTL.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileMergeCTL.Text = "SDMS Control File (.CTL)"
		'
		'mnuFileMergeEDI
		'
		Me.mnuFileMergeEDI.Name = "mnuFileMergeEDI"
		Me.mnuFileMergeEDI.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileMergeEDI.Text = "SDMS Edited Project File (.EDI)"
		'
		'mnuFileMergePAC
		'
		Me.mnuFileMergePAC.Name = "mnuFileMergePAC"
		Me.mnuFileMergePAC.Size = New System.Drawing.Size(261, 22)
		Me.mnuFileMergePAC.Text = "SDMS Points and Chains File (.PAC)"
		'
		'mnuFilePRJ
		'
		Me.mnuFilePRJ.Name = "mnuFilePRJ"
		Me.mnuFilePRJ.Size = New System.Drawing.Size(261, 22)
		Me.mnuFilePRJ.Text = "SDMS Project File (.PRJ)"
		'
		'mnuFilePrewash
		'
		Me.mnuFilePrewash.Name = "mnuFilePrewash"
		Me.mnuFilePrewash.Size = New System.Drawing.Size(183, 22)
		Me.mnuFilePrewash.Text = "&Verify"
		'
		'mnuFileSaveOBSXYZ
		'
		Me.mnuFileSaveOBSXYZ.Name = "mnuFileSaveOBSXYZ"
		Me.mnuFileSaveOBSXYZ.Size = New System.Drawing.Size(183, 22)
		Me.mnuFileSaveOBSXYZ.Text = "&Save OBS/XYZ"
		'
		'mnuEdit
		'
		Me.mnuEdit.BackColor = System.Drawing.SystemColors.Control
		Me.mnuEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditEDI, Me.mnuEditSdmsCon, Me.mnuEditCAL, Me.mnuEditPAC, Me.mnuEditSdmsAli, Me.mnuEditDash1, Me.mnuEditSDMSPoints, Me.mnuEditSDMSChains, Me.mnuEditSDMSCalculations, Me.mnuEditSDMSEdits, Me.mnuEditUndo, Me.mnuEditFeatureTable, Me.ToolStripSeparator2, Me.mnuEditOBS, Me.mnuEditCTL, Me.mnuEditPoints, Me.ToolStripSeparator1, Me.AlphanumericPointIDsToolStripMenuItem, Me.AlphanumericChainIDsToolStripMenuItem})
		Me.mnuEdit.ForeColor = System.Drawing.SystemColors.MenuText
		Me.mnuEdit.Name = "mnuEdit"
		Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
		Me.mnuEdit.Text = "&Edit"
		'
		'mnuEditEDI
		'
		Me.mnuEditEDI.Name = "mnuEditEDI"
		Me.mnuEditEDI.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditEDI.Text = "SDMS Edited Project &File (.EDI)"
		'
		'mnuEditSdmsCon
		'
		Me.mnuEditSdmsCon.Name = "mnuEditSdmsCon"
		Me.mnuEditSdmsCon.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditSdmsCon.Text = "SDMS C&ontrol File (.CTL)"
		'
		'mnuEditCAL
		'
		Me.mnuEditCAL.Name = "mnuEditCAL"
		Me.mnuEditCAL.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditCAL.Text = "SDMS Ca&lculated File (.CAL)"
		'
		'mnuEditPAC
		'
		Me.mnuEditPAC.Name = "mnuEditPAC"
		Me.mnuEditPAC.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditPAC.Text = "SDMS &Points and Chains File (.PAC)"
		'
		'mnuEditSdmsAli
		'
		Me.mnuEditSdmsAli.Name = "mnuEditSdmsAli"
		Me.mnuEditSdmsAli.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditSdmsAli.Text = "SDMS &Alignment File (.ALI)"
		'
		'mnuEditDash1
		'
		Me.mnuEditDash1.Name = "mnuEditDash1"
		Me.mnuEditDash1.Size = New System.Drawing.Size(258, 6)
		'
		'mnuEditSDMSPoints
		'
		Me.mnuEditSDMSPoints.Name = "mnuEditSDMSPoints"
		Me.mnuEditSDMSPoints.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditSDMSPoints.Text = "SDMS COGO - Points"
		'
		'mnuEditSDMSChains
		'
		Me.mnuEditSDMSChains.Name = "mnuEditSDMSChains"
		Me.mnuEditSDMSChains.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditSDMSChains.Text = "SDMS COGO - Chains"
		'
		'mnuEditSDMSCalculations
		'
		Me.mnuEditSDMSCalculations.Name = "mnuEditSDMSCalculations"
		Me.mnuEditSDMSCalculations.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditSDMSCalculations.Text = "SDMS COGO - Calculations"
		'
		'mnuEditSDMSEdits
		'
		Me.mnuEditSDMSEdits.Name = "mnuEditSDMSEdits"
		Me.mnuEditSDMSEdits.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditSDMSEdits.Text = "SDMS COGO - Edits"
		'
		'mnuEditUndo
		'
		Me.mnuEditUndo.Name = "mnuEditUndo"
		Me.mnuEditUndo.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditUndo.Text = "Undo SDMS Point/Chain Edits"
		'
		'mnuEditFeatureTable
		'
		Me.mnuEditFeatureTable.Name = "mnuEditFeatureTable"
		Me.mnuEditFeatureTable.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditFeatureTable.Text = "SDMS &Feature Table"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(258, 6)
		'
		'mnuEditOBS
		'
		Me.mnuEditOBS.Name = "mnuEditOBS"
		Me.mnuEditOBS.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditOBS.Text = "EFBP O&bservation File (.OBS)"
		'
		'mnuEditCTL
		'
		Me.mnuEditCTL.Name = "mnuEditCTL"
		Me.mnuEditCTL.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditCTL.Text = "EFBP &Control File (.CCC)"
		'
		'mnuEditPoints
		'
		Me.mnuEditPoints.Name = "mnuEditPoints"
		Me.mnuEditPoints.Size = New System.Drawing.Size(261, 22)
		Me.mnuEditPoints.Text = "EFBP Computed &Points File (.XYZ)"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(258, 6)
		'
		'AlphanumericPointIDsToolStripMenuItem
		'
		Me.AlphanumericPointIDsToolStripMenuItem.Name = "AlphanumericPointIDsToolStripMenuItem"
		Me.AlphanumericPointIDsToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
		Me.AlphanumericPointIDsToolStripMenuItem.Text = "Alphanumeric Point ID's"
		'
		'AlphanumericChainIDsToolStripMenuItem
		'
		Me.AlphanumericChainIDsToolStripMenuItem.Name = "AlphanumericChainIDsToolStripMenuItem"
		Me.AlphanumericChainIDsToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
		Me.AlphanumericChainIDsToolStripMenuItem.Text = "Alphanumeric Chain ID's"
		'
		'mnuView
		'
		Me.mnuView.BackColor = System.Drawing.SystemColors.Control
		Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionsToolbar, Me.mnuOptionsStatus, Me.mnuViewDash1, Me.mnuViewControls, Me.mnuGoto, Me.mnuViewDash3, Me.mnuViewOverlay, Me.mnuViewDash4, Me.mnuViewClear, Me.mnuViewDash5, Me.mnuOptionsDisplay, Me.EraseToolStripMenuItem, Me.mnuViewDash6, Me.mnuOptionsSelectiveDisplay, Me.mnuOptionsSelectiveErase, Me.ToolStripSeparator3, Me.mnuOptionsDisplayHA, Me.mnuOptionsEraseHA, Me.mnuViewDash8, Me.mnuViewShortcuts})
		Me.mnuView.ForeColor = System.Drawing.SystemColors.MenuText
		Me.mnuView.Name = "mnuView"
		Me.mnuView.Size = New System.Drawing.Size(44, 20)
		Me.mnuView.Text = "&View"
		'
		'mnuOptionsToolbar
		'
		Me.mnuOptionsToolbar.Checked = True
		Me.mnuOptionsToolbar.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuOptionsToolbar.Name = "mnuOptionsToolbar"
		Me.mnuOptionsToolbar.Size = New System.Drawing.Size(234, 22)
		Me.mnuOptionsToolbar.Text = "&Toolbar"
		'
		'mnuOptionsStatus
		'
		Me.mnuOptionsStatus.Checked = True
		Me.mnuOptionsStatus.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuOptionsStatus.Name = "mnuOptionsStatus"
		Me.mnuOptionsStatus.Size = New System.Drawing.Size(234, 22)
		Me.mnuOptionsStatus.Text = "&Status Bar"
		'
		'mnuViewDash1
		'
		Me.mnuViewDash1.Name = "mnuViewDash1"
		Me.mnuViewDash1.Size = New System.Drawing.Size(231, 6)
		'
		'mnuViewControls
		'
		Me.mnuViewControls.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsZoomIn, Me.mnuToolsZoomOut, Me.mnuZoomExtents, Me.mnuToolsZoomPrevious, Me.mnuToolsZoomWin, Me.mnuViewDash2, Me.mnuToolsPanUp, Me.mnuToolsPanDown, Me.mnuToolsPanLeft, Me.mnuToolsPanRight})
		Me.mnuViewControls.Name = "mnuViewControls"
		Me.mnuViewControls.Size = New System.Drawing.Size(234, 22)
		Me.mnuViewControls.Text = "&View Controls"
		'
		'mnuToolsZoomIn
		'
		Me.mnuToolsZoomIn.Name = "mnuToolsZoomIn"
		Me.mnuToolsZoomIn.ShortcutKeys = System.Windows.Forms.Keys.F5
		Me.mnuToolsZoomIn.Size = New System.Drawing.Size(198, 22)
		Me.mnuToolsZoomIn.Text = "Zoom &In"
		'
		'mnuToolsZoomOut
		'
		Me.mnuToolsZoomOut.Name = "mnuToolsZoomOut"
		Me.mnuToolsZoomOut.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
		Me.mnuToolsZoomOut.Size = New System.Drawing.Size(198, 22)
		Me.mnuToolsZoomOut.Text = "Zoom &Out"
		'
		'mnuZoomExtents
		'
		Me.mnuZoomExtents.Name = "mnuZoomExtents"
		Me.mnuZoomExtents.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
		Me.mnuZoomExtents.Size = New System.Drawing.Size(198, 22)
		Me.mnuZoomExtents.Text = "Zoom &Extents"
		'
		'mnuToolsZoomPrevious
		'
		Me.mnuToolsZoomPrevious.Name = "mnuToolsZoomPrevious"
		Me.mnuToolsZoomPrevious.Size = New System.Drawing.Size(198, 22)
		Me.mnuToolsZoomPrevious.Text = "Zoom &Previous"
		'
		'mnuToolsZoomWin
		'
		Me.mnuToolsZoomWin.Name = "mnuToolsZoomWin"
		Me.mnuToolsZoomWin.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
		Me.mnuToolsZoomWin.Size = New System.Drawing.Size(198, 22)
		Me.mnuToolsZoomWin.Text = "Zoom &Window"
		'
		'mnuViewDash2
		'
		Me.mnuViewDash2.Name = "mnuViewDash2"
		Me.mnuViewDash2.Size = New System.Drawing.Size(195, 6)
		'
		'mnuToolsPanUp
		'
		Me.mnuToolsPanUp.Name = "mnuToolsPanUp"
		Me.mnuToolsPanUp.ShortcutKeys = System.Windows.Forms.Keys.F6
		Me.mnuToolsPanUp.Size = New System.Drawing.Size(198, 22)
		Me.mnuToolsPanUp.Text = "Pan &Up"
		'
		'mnuToolsPanDown
		'
		Me.mnuToolsPanDown.Name = "mnuToolsPanDown"
		Me.mnuToolsPanDown.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
		Me.mnuToolsPanDown.Size = New System.Drawing.Size(198, 22)
		Me.mnuToolsPanDown.Text = "Pan &Down"
		'
		'mnuToolsPanLeft
		'
		Me.mnuToolsPanLeft.Name = "mnuToolsPanLeft"
		Me.mnuToolsPanLeft.ShortcutKeys = System.Windows.Forms.Keys.F7
		Me.mnuToolsPanLeft.Size = New System.Drawing.Size(198, 22)
		Me.mnuToolsPanLeft.Text = "Pan &Left"
		'
		'mnuToolsPanRight
		'
		Me.mnuToolsPanRight.Name = "mnuToolsPanRight"
		Me.mnuToolsPanRight.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F7), System.Windows.Forms.Keys)
		Me.mnuToolsPanRight.Size = New System.Drawing.Size(198, 22)
		Me.mnuToolsPanRight.Text = "Pan &Right"
		'
		'mnuGoto
		'
		Me.mnuGoto.Name = "mnuGoto"
		Me.mnuGoto.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
		Me.mnuGoto.Size = New System.Drawing.Size(234, 22)
		Me.mnuGoto.Text = "&Go To Point"
		'
		'mnuViewDash3
		'
		Me.mnuViewDash3.Name = "mnuViewDash3"
		Me.mnuViewDash3.Size = New System.Drawing.Size(231, 6)
		'
		'mnuViewOverlay
		'
		Me.mnuViewOverlay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOverlayProj, Me.mnuOverlayASCII})
		Me.mnuViewOverlay.Name = "mnuViewOverlay"
		Me.mnuViewOverlay.Size = New System.Drawing.Size(234, 22)
		Me.mnuViewOverlay.Text = "&Overlay"
		'
		'mnuOverlayProj
		'
		Me.mnuOverlayProj.Name = "mnuOverlayProj"
		Me.mnuOverlayProj.Size = New System.Drawing.Size(163, 22)
		Me.mnuOverlayProj.Text = "&Project/Segment"
		'
		'mnuOverlayASCII
		'
		Me.mnuOverlayASCII.Name = "mnuOverlayASCII"
		Me.mnuOverlayASCII.Size = New System.Drawing.Size(163, 22)
		Me.mnuOverlayASCII.Text = "&ASCII File"
		'
		'mnuViewDash4
		'
		Me.mnuViewDash4.Name = "mnuViewDash4"
		Me.mnuViewDash4.Size = New System.Drawing.Size(231, 6)
		'
		'mnuViewClear
		'
		Me.mnuViewClear.Name = "mnuViewClear"
		Me.mnuViewClear.Size = New System.Drawing.Size(234, 22)
		Me.mnuViewClear.Text = "Clear Current View"
		'
		'mnuViewDash5
		'
		Me.mnuViewDash5.Name = "mnuViewDash5"
		Me.mnuViewDash5.Size = New System.Drawing.Size(231, 6)
		'
		'mnuOptionsDisplay
		'
		Me.mnuOptionsDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionsControl, Me.mnuOptionsRedundant, Me.mnuOptionsXYZ, Me.mnuOptionsID, Me.mnuOptionsLinesOBS, Me.mnuViewPoints})
		Me.mnuOptionsDisplay.Name = "mnuOptionsDisplay"
		Me.mnuOptionsDisplay.Size = New System.Drawing.Size(234, 22)
		Me.mnuOptionsDisplay.Text = "&Display"
		'
		'mnuOptionsControl
		'
		Me.mnuOptionsControl.Name = "mnuOptionsControl"
		Me.mnuOptionsControl.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
		Me.mnuOptionsControl.Size = New System.Drawing.Size(267, 22)
		Me.mnuOptionsControl.Text = "&Control Stations"
		'
		'mnuOptionsRedundant
		'
		Me.mnuOptionsRedundant.Checked = True
		Me.mnuOptionsRedundant.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuOptionsRedundant.Name = "mnuOptionsRedundant"
		Me.mnuOptionsRedundant.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
		Me.mnuOptionsRedundant.Size = New System.Drawing.Size(267, 22)
		Me.mnuOptionsRedundant.Text = "Redundant &Data (.COR, .LSA)"
		'
		'mnuOptionsXYZ
		'
		Me.mnuOptionsXYZ.Name = "mnuOptionsXYZ"
		Me.mnuOptionsXYZ.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
		Me.mnuOptionsXYZ.Size = New System.Drawing.Size(267, 22)
		Me.mnuOptionsXYZ.Text = "All Points (.&XYZ)"
		'
		'mnuOptionsID
		'
		Me.mnuOptionsID.Name = "mnuOptionsID"
		Me.mnuOptionsID.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
		Me.mnuOptionsID.Size = New System.Drawing.Size(267, 22)
		Me.mnuOptionsID.Text = "Point &Names"
		'
		'mnuOptionsLinesOBS
		'
		Me.mnuOptionsLinesOBS.Name = "mnuOptionsLinesOBS"
		Me.mnuOptionsLinesOBS.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
		Me.mnuOptionsLinesOBS.Size = New System.Drawing.Size(267, 22)
		Me.mnuOptionsLinesOBS.Text = "C&hains (.OBS)"
		'
		'mnuViewPoints
		'
		Me.mnuViewPoints.Name = "mnuViewPoints"
		Me.mnuViewPoints.Size = New System.Drawing.Size(267, 22)
		Me.mnuViewPoints.Text = "&Points"
		Me.mnuViewPoints.Visible = False
		'
		'EraseToolStripMenuItem
		'
		Me.EraseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionsEraseXYZ, Me.mnuOptionsErasePointNames, Me.mnuOptionsEraseChains})
		Me.EraseToolStripMenuItem.Name = "EraseToolStripMenuItem"
		Me.EraseToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
		Me.EraseToolStripMenuItem.Text = "Erase"
		'
		'mnuOptionsEraseXYZ
		'
		Me.mnuOptionsEraseXYZ.Name = "mnuOptionsEraseXYZ"
		Me.mnuOptionsEraseXYZ.Size = New System.Drawing.Size(159, 22)
		Me.mnuOptionsEraseXYZ.Text = "All Points (.XYZ)"
		'
		'mnuOptionsErasePointNames
		'
		Me.mnuOptionsErasePointNames.Name = "mnuOptionsErasePointNames"
		Me.mnuOptionsErasePointNames.Size = New System.Drawing.Size(159, 22)
		Me.mnuOptionsErasePointNames.Text = "Point Names"
		'
		'mnuOptionsEraseChains
		'
		Me.mnuOptionsEraseChains.Name = "mnuOptionsEraseChains"
		Me.mnuOptionsEraseChains.Size = New System.Drawing.Size(159, 22)
		Me.mnuOptionsEraseChains.Text = "Chains (.OBS)"
		'
		'mnuViewDash6
		'
		Me.mnuViewDash6.Name = "mnuViewDash6"
		Me.mnuViewDash6.Size = New System.Drawing.Size(231, 6)
		'
		'mnuOptionsSelectiveDisplay
		'
		Me.mnuOptionsSelectiveDisplay.Name = "mnuOptionsSelectiveDisplay"
		Me.mnuOptionsSelectiveDisplay.Size = New System.Drawing.Size(234, 22)
		Me.mnuOptionsSelectiveDisplay.Text = "Selective Display"
		'
		'mnuOptionsSelectiveErase
		'
		Me.mnuOptionsSelectiveErase.Name = "mnuOptionsSelectiveErase"
		Me.mnuOptionsSelectiveErase.Size = New System.Drawing.Size(234, 22)
		Me.mnuOptionsSelectiveErase.Text = "Selective &Erase"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(231, 6)
		'
		'mnuOptionsDisplayHA
		'
		Me.mnuOptionsDisplayHA.Name = "mnuOptionsDisplayHA"
		Me.mnuOptionsDisplayHA.Size = New System.Drawing.Size(234, 22)
		Me.mnuOptionsDisplayHA.Text = "Display Horizontal Alignments"
		'
		'mnuOptionsEraseHA
		'
		Me.mnuOptionsEraseHA.Name = "mnuOptionsEraseHA"
		Me.mnuOptionsEraseHA.Size = New System.Drawing.Size(234, 22)
		Me.mnuOptionsEraseHA.Text = "Erase Horizontal Alignments"
		'
		'mnuViewDash8
		'
		Me.mnuViewDash8.Name = "mnuViewDash8"
		Me.mnuViewDash8.Size = New System.Drawing.Size(231, 6)
		'
		'mnuViewShortcuts
		'
		Me.mnuViewShortcuts.Name = "mnuViewShortcuts"
		Me.mnuViewShortcuts.Size = New System.Drawing.Size(234, 22)
		Me.mnuViewShortcuts.Text = "Shortcuts Toolbar"
		'
		'mnuRun
		'
		Me.mnuRun.BackColor = System.Drawing.SystemColors.Control
		Me.mnuRun.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCommandCTL, Me.mnuCommandEFBP, Me.mnuCommandDash1, Me.mnuCommand3CHK, Me.mnuCommandLCHK, Me.mnuCommandDash2, Me.mnuCommandFIXIT, Me.mnuCommandDash3, Me.mnuCommandComputeSOE})
		Me.mnuRun.ForeColor = System.Drawing.SystemColors.MenuText
		Me.mnuRun.Name = "mnuRun"
		Me.mnuRun.Size = New System.Drawing.Size(40, 20)
		Me.mnuRun.Text = "&Run"
		'
		'mnuCommandCTL
		'
		Me.mnuCommandCTL.Name = "mnuCommandCTL"
		Me.mnuCommandCTL.Size = New System.Drawing.Size(235, 22)
		Me.mnuCommandCTL.Text = "&Control Point Manager"
		'
		'mnuCommandEFBP
		'
		Me.mnuCommandEFBP.Name = "mnuCommandEFBP"
		Me.mnuCommandEFBP.Size = New System.Drawing.Size(235, 22)
		Me.mnuCommandEFBP.Text = "&Electronic Fieldbook Processor"
		'
		'mnuCommandDash1
		'
		Me.mnuCommandDash1.Name = "mnuCommandDash1"
		Me.mnuCommandDash1.Size = New System.Drawing.Size(232, 6)
		'
		'mnuCommand3CHK
		'
		Me.mnuCommand3CHK.Name = "mnuCommand3CHK"
		Me.mnuCommand3CHK.Size = New System.Drawing.Size(235, 22)
		Me.mnuCommand3CHK.Text = "&2-D and 3-D Closure Checks"
		'
		'mnuCommandLCHK
		'
		Me.mnuCommandLCHK.Name = "mnuCommandLCHK"
		Me.mnuCommandLCHK.Size = New System.Drawing.Size(235, 22)
		Me.mnuCommandLCHK.Text = "&1-D Closure Checks"
		'
		'mnuCommandDash2
		'
		Me.mnuCommandDash2.Name = "mnuCommandDash2"
		Me.mnuCommandDash2.Size = New System.Drawing.Size(232, 6)
		'
		'mnuCommandFIXIT
		'
		Me.mnuCommandFIXIT.Name = "mnuCommandFIXIT"
		Me.mnuCommandFIXIT.Size = New System.Drawing.Size(235, 22)
		Me.mnuCommandFIXIT.Text = "&Systematic corrections"
		'
		'mnuCommandDash3
		'
		Me.mnuCommandDash3.Name = "mnuCommandDash3"
		Me.mnuCommandDash3.Size = New System.Drawing.Size(232, 6)
		'
		'mnuCommandComputeSOE
		'
		Me.mnuCommandComputeSOE.Name = "mnuCommandComputeSOE"
		Me.mnuCommandComputeSOE.Size = New System.Drawing.Size(235, 22)
		Me.mnuCommandComputeSOE.Text = "Compute Station and &Offset"
		'
		'mnuTools
		'
		Me.mnuTools.BackColor = System.Drawing.SystemColors.Control
		Me.mnuTools.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsReports, Me.mnuToolsFiles, Me.mnuToolsDash1, Me.mnuOptionsConfigure})
		Me.mnuTools.ForeColor = System.Drawing.SystemColors.MenuText
		Me.mnuTools.Name = "mnuTools"
		Me.mnuTools.Size = New System.Drawing.Size(48, 20)
		Me.mnuTools.Text = "&Tools"
		'
		'mnuToolsReports
		'
		Me.mnuToolsReports.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.mnuToolsReports.Name = "mnuToolsReports"
		Me.mnuToolsReports.Size = New System.Drawing.Size(182, 22)
		Me.mnuToolsReports.Text = "&View Reports"
		'
		'mnuToolsFiles
		'
		Me.mnuToolsFiles.Name = "mnuToolsFiles"
		Me.mnuToolsFiles.Size = New System.Drawing.Size(182, 22)
		Me.mnuToolsFiles.Text = "View All &Project Files"
		'
		'mnuToolsDash1
		'
		Me.mnuToolsDash1.Name = "mnuToolsDash1"
		Me.mnuToolsDash1.Size = New System.Drawing.Size(179, 6)
		'
		'mnuOptionsConfigure
		'
		Me.mnuOptionsConfigure.Name = "mnuOptionsConfigure"
		Me.mnuOptionsConfigure.Size = New System.Drawing.Size(182, 22)
		Me.mnuOptionsConfigure.Text = "&Options"
		'
		'mnuWindow
		'
		Me.mnuWindow.BackColor = System.Drawing.SystemColors.Control
		Me.mnuWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWinowOpenClose, Me.CascadeToolStripMenuItem, Me.TileToolStripMenuItem, Me.TileVerticalToolStripMenuItem})
		Me.mnuWindow.ForeColor = System.Drawing.SystemColors.MenuText
		Me.mnuWindow.Name = "mnuWindow"
		Me.mnuWindow.Size = New System.Drawing.Size(63, 20)
		Me.mnuWindow.Text = "&Window"
		'
		'mnuWinowOpenClose
		'
		Me.mnuWinowOpenClose.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWindowView1, Me.mnuWindowView2, Me.mnuWindowView3, Me.mnuWindowView4})
		Me.mnuWinowOpenClose.Name = "mnuWinowOpenClose"
		Me.mnuWinowOpenClose.Size = New System.Drawing.Size(151, 22)
		Me.mnuWinowOpenClose.Text = "Open/Close"
		'
		'mnuWindowView1
		'
		Me.mnuWindowView1.CheckOnClick = True
		Me.mnuWindowView1.Name = "mnuWindowView1"
		Me.mnuWindowView1.Size = New System.Drawing.Size(108, 22)
		Me.mnuWindowView1.Text = "View 1"
		'
		'mnuWindowView2
		'
		Me.mnuWindowView2.CheckOnClick = True
		Me.mnuWindowView2.Name = "mnuWindowView2"
		Me.mnuWindowView2.Size = New System.Drawing.Size(108, 22)
		Me.mnuWindowView2.Text = "View 2"
		'
		'mnuWindowView3
		'
		Me.mnuWindowView3.CheckOnClick = True
		Me.mnuWindowView3.Name = "mnuWindowView3"
		Me.mnuWindowView3.Size = New System.Drawing.Size(108, 22)
		Me.mnuWindowView3.Text = "View 3"
		'
		'mnuWindowView4
		'
		Me.mnuWindowView4.CheckOnClick = True
		Me.mnuWindowView4.Name = "mnuWindowView4"
		Me.mnuWindowView4.Size = New System.Drawing.Size(108, 22)
		Me.mnuWindowView4.Text = "View 4"
		'
		'CascadeToolStripMenuItem
		'
		Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
		Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
		Me.CascadeToolStripMenuItem.Text = "Cascade"
		'
		'TileToolStripMenuItem
		'
		Me.TileToolStripMenuItem.Name = "TileToolStripMenuItem"
		Me.TileToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
		Me.TileToolStripMenuItem.Text = "Tile Horizontal"
		'
		'TileVerticalToolStripMenuItem
		'
		Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
		Me.TileVerticalToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
		Me.TileVerticalToolStripMenuItem.Text = "Tile Vertical"
		'
		'mnuHelp
		'
		Me.mnuHelp.BackColor = System.Drawing.SystemColors.Control
		Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpIndex, Me.mnuHelpDash1, Me.mnuHelpGetStart, Me.mnuHelpTutorial, Me.mnuHelpDash2, Me.mnuHelpAbout})
		Me.mnuHelp.ForeColor = System.Drawing.SystemColors.MenuText
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
		Me.mnuHelp.Text = "&Help"
		'
		'mnuHelpContents
		'
		Me.mnuHelpContents.Name = "mnuHelpContents"
		Me.mnuHelpContents.Size = New System.Drawing.Size(153, 22)
		Me.mnuHelpContents.Text = "&Contents"
		'
		'mnuHelpIndex
		'
		Me.mnuHelpIndex.Name = "mnuHelpIndex"
		Me.mnuHelpIndex.Size = New System.Drawing.Size(153, 22)
		Me.mnuHelpIndex.Text = "&Index"
		'
		'mnuHelpDash1
		'
		Me.mnuHelpDash1.Name = "mnuHelpDash1"
		Me.mnuHelpDash1.Size = New System.Drawing.Size(150, 6)
		'
		'mnuHelpGetStart
		'
		Me.mnuHelpGetStart.Enabled = False
		Me.mnuHelpGetStart.Name = "mnuHelpGetStart"
		Me.mnuHelpGetStart.Size = New System.Drawing.Size(153, 22)
		Me.mnuHelpGetStart.Text = "&Getting Started"
		Me.mnuHelpGetStart.Visible = False
		'
		'mnuHelpTutorial
		'
		Me.mnuHelpTutorial.Name = "mnuHelpTutorial"
		Me.mnuHelpTutorial.Size = New System.Drawing.Size(153, 22)
		Me.mnuHelpTutorial.Text = "&Tutorial"
		'
		'mnuHelpDash2
		'
		Me.mnuHelpDash2.Name = "mnuHelpDash2"
		Me.mnuHelpDash2.Size = New System.Drawing.Size(150, 6)
		'
		'mnuHelpAbout
		'
		Me.mnuHelpAbout.Name = "mnuHelpAbout"
		Me.mnuHelpAbout.Size = New System.Drawing.Size(153, 22)
		Me.mnuHelpAbout.Text = "&About"
		'
		'mnuFileExportDelimited
		'
		Me.mnuFileExportDelimited.Name = "mnuFileExportDelimited"
		Me.mnuFileExportDelimited.Size = New System.Drawing.Size(254, 22)
		Me.mnuFileExportDelimited.Text = "Delimited Points File"
		'
		'imgCogoChains
		'
		Me.imgCogoChains.ImageStream = CType(resources.GetObject("imgCogoChains.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imgCogoChains.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.imgCogoChains.Images.SetKeyName(0, "")
		Me.imgCogoChains.Images.SetKeyName(1, "")
		Me.imgCogoChains.Images.SetKeyName(2, "")
		Me.imgCogoChains.Images.SetKeyName(3, "")
		Me.imgCogoChains.Images.SetKeyName(4, "")
		Me.imgCogoChains.Images.SetKeyName(5, "")
		Me.imgCogoChains.Images.SetKeyName(6, "")
		Me.imgCogoChains.Images.SetKeyName(7, "")
		Me.imgCogoChains.Images.SetKeyName(8, "")
		Me.imgCogoChains.Images.SetKeyName(9, "")
		Me.imgCogoChains.Images.SetKeyName(10, "")
		Me.imgCogoChains.Images.SetKeyName(11, "")
		Me.imgCogoChains.Images.SetKeyName(12, "")
		Me.imgCogoChains.Images.SetKeyName(13, "")
		Me.imgCogoChains.Images.SetKeyName(14, "")
		Me.imgCogoChains.Images.SetKeyName(15, "")
		Me.imgCogoChains.Images.SetKeyName(16, "")
		Me.imgCogoChains.Images.SetKeyName(17, "")
		Me.imgCogoChains.Images.SetKeyName(18, "")
		Me.imgCogoChains.Images.SetKeyName(19, "")
		'
		'ProjMan
		'
		Me.ProjMan.AutoSize = False
		Me.ProjMan.ImageIndex = 21
		Me.ProjMan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.ProjMan.Name = "ProjMan"
		Me.ProjMan.Size = New System.Drawing.Size(22, 23)
		Me.ProjMan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.ProjMan.ToolTipText = "Project Manager"
		'
		'_tbrTool_Button2
		'
		Me._tbrTool_Button2.AutoSize = False
		Me._tbrTool_Button2.Name = "_tbrTool_Button2"
		Me._tbrTool_Button2.Size = New System.Drawing.Size(16, 23)
		'
		'EFBP
		'
		Me.EFBP.AutoSize = False
		Me.EFBP.Image = CType(resources.GetObject("EFBP.Image"), System.Drawing.Image)
		Me.EFBP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.EFBP.Name = "EFBP"
		Me.EFBP.Size = New System.Drawing.Size(22, 23)
		Me.EFBP.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.EFBP.ToolTipText = "Electronic Fieldbook Processor"
		'
		'_tbrTool_Button4
		'
		Me._tbrTool_Button4.AutoSize = False
		Me._tbrTool_Button4.Name = "_tbrTool_Button4"
		Me._tbrTool_Button4.Size = New System.Drawing.Size(16, 23)
		'
		'SelectPtCh
		'
		Me.SelectPtCh.AutoSize = False
		Me.SelectPtCh.CheckOnClick = True
		Me.SelectPtCh.ImageIndex = 25
		Me.SelectPtCh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SelectPtCh.Name = "SelectPtCh"
		Me.SelectPtCh.Size = New System.Drawing.Size(22, 23)
		Me.SelectPtCh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SelectPtCh.ToolTipText = "Select Point or Chain"
		'
		'SelectPtChWin
		'
		Me.SelectPtChWin.AutoSize = False
		Me.SelectPtChWin.CheckOnClick = True
		Me.SelectPtChWin.ImageIndex = 26
		Me.SelectPtChWin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SelectPtChWin.Name = "SelectPtChWin"
		Me.SelectPtChWin.Size = New System.Drawing.Size(22, 23)
		Me.SelectPtChWin.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SelectPtChWin.ToolTipText = "Select Point or Chain by Window"
		'
		'GotoPt
		'
		Me.GotoPt.AutoSize = False
		Me.GotoPt.CheckOnClick = True
		Me.GotoPt.ImageIndex = 10
		Me.GotoPt.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.GotoPt.Name = "GotoPt"
		Me.GotoPt.Size = New System.Drawing.Size(22, 23)
		Me.GotoPt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.GotoPt.ToolTipText = "Go To Point"
		'
		'_tbrTool_Button8
		'
		Me._tbrTool_Button8.AutoSize = False
		Me._tbrTool_Button8.Name = "_tbrTool_Button8"
		Me._tbrTool_Button8.Size = New System.Drawing.Size(16, 23)
		'
		'Zoom
		'
		Me.Zoom.AutoSize = False
		Me.Zoom.Checked = True
		Me.Zoom.CheckOnClick = True
		Me.Zoom.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Zoom.ImageIndex = 20
		Me.Zoom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Zoom.Name = "Zoom"
		Me.Zoom.Size = New System.Drawing.Size(22, 23)
		Me.Zoom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Zoom.ToolTipText = "Pan/Zoom Tool"
		Me.Zoom.Visible = False
		'
		'ZoomWin
		'
		Me.ZoomWin.AutoSize = False
		Me.ZoomWin.CheckOnClick = True
		Me.ZoomWin.ImageIndex = 5
		Me.ZoomWin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.ZoomWin.Name = "ZoomWin"
		Me.ZoomWin.Size = New System.Drawing.Size(22, 23)
		Me.ZoomWin.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.ZoomWin.ToolTipText = "Zoom Window"
		Me.ZoomWin.Visible = False
		'
		'ZoomIn
		'
		Me.ZoomIn.AutoSize = False
		Me.ZoomIn.CheckOnClick = True
		Me.ZoomIn.ImageIndex = 2
		Me.ZoomIn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.ZoomIn.Name = "ZoomIn"
		Me.ZoomIn.Size = New System.Drawing.Size(22, 23)
		Me.ZoomIn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.ZoomIn.ToolTipText = "Zoom In"
		Me.ZoomIn.Visible = False
		'
		'ZoomOut
		'
		Me.ZoomOut.AutoSize = False
		Me.ZoomOut.CheckOnClick = True
		Me.ZoomOut.ImageIndex = 3
		Me.ZoomOut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.ZoomOut.Name = "ZoomOut"
		Me.ZoomOut.Size = New System.Drawing.Size(22, 23)
		Me.ZoomOut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.ZoomOut.ToolTipText = "Zoom Out"
		Me.ZoomOut.Visible = False
		'
		'ZoomExt
		'
		Me.ZoomExt.AutoSize = False
		Me.ZoomExt.ImageIndex = 1
		Me.ZoomExt.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.ZoomExt.Name = "ZoomExt"
		Me.ZoomExt.Size = New System.Drawing.Size(22, 23)
		Me.ZoomExt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.ZoomExt.ToolTipText = "Zoom Extents"
		Me.ZoomExt.Visible = False
		'
		'ZoomPrev
		'
		Me.ZoomPrev.AutoSize = False
		Me.ZoomPrev.ImageIndex = 4
		Me.ZoomPrev.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.ZoomPrev.Name = "ZoomPrev"
		Me.ZoomPrev.Size = New System.Drawing.Size(22, 23)
		Me.ZoomPrev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.ZoomPrev.ToolTipText = "Zoom Previous"
		Me.ZoomPrev.Visible = False
		'
		'_tbrTool_Button15
		'
		Me._tbrTool_Button15.AutoSize = False
		Me._tbrTool_Button15.Name = "_tbrTool_Button15"
		Me._tbrTool_Button15.Size = New System.Drawing.Size(16, 23)
		Me._tbrTool_Button15.Visible = False
		'
		'view1
		'
		Me.view1.AutoSize = False
		Me.view1.CheckOnClick = True
		Me.view1.ImageIndex = 15
		Me.view1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.view1.Name = "view1"
		Me.view1.Size = New System.Drawing.Size(22, 23)
		Me.view1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.view1.ToolTipText = "Open/Close View 1"
		'
		'view2
		'
		Me.view2.AutoSize = False
		Me.view2.CheckOnClick = True
		Me.view2.ImageIndex = 16
		Me.view2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.view2.Name = "view2"
		Me.view2.Size = New System.Drawing.Size(22, 23)
		Me.view2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.view2.ToolTipText = "Open/Close View 2"
		'
		'view3
		'
		Me.view3.AutoSize = False
		Me.view3.CheckOnClick = True
		Me.view3.ImageIndex = 17
		Me.view3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.view3.Name = "view3"
		Me.view3.Size = New System.Drawing.Size(22, 23)
		Me.view3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.view3.ToolTipText = "Open/Close View 3"
		'
		'view4
		'
		Me.view4.BackColor = System.Drawing.SystemColors.MenuBar
		Me.view4.CheckOnClick = True
		Me.view4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.view4.Image = CType(resources.GetObject("view4.Image"), System.Drawing.Image)
		Me.view4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.view4.ImageTransparentColor = System.Drawing.SystemColors.Control
		Me.view4.Name = "view4"
		Me.view4.Size = New System.Drawing.Size(23, 23)
		Me.view4.ToolTipText = "Open/Close View 4"
		'
		'cls
		'
		Me.cls.AutoSize = False
		Me.cls.ImageIndex = 6
		Me.cls.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cls.Name = "cls"
		Me.cls.Size = New System.Drawing.Size(22, 23)
		Me.cls.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cls.ToolTipText = "Clear Current View"
		'
		'_tbrTool_Button20
		'
		Me._tbrTool_Button20.AutoSize = False
		Me._tbrTool_Button20.Name = "_tbrTool_Button20"
		Me._tbrTool_Button20.Size = New System.Drawing.Size(16, 23)
		'
		'Control
		'
		Me.Control.AutoSize = False
		Me.Control.CheckOnClick = True
		Me.Control.ImageIndex = 9
		Me.Control.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Control.Name = "Control"
		Me.Control.Size = New System.Drawing.Size(22, 23)
		Me.Control.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Control.ToolTipText = "Show Control Points"
		'
		'Lsa
		'
		Me.Lsa.AutoSize = False
		Me.Lsa.Checked = True
		Me.Lsa.CheckOnClick = True
		Me.Lsa.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Lsa.ImageIndex = 14
		Me.Lsa.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Lsa.Name = "Lsa"
		Me.Lsa.Size = New System.Drawing.Size(22, 23)
		Me.Lsa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Lsa.ToolTipText = "Show Redundant Data"
		'
		'All
		'
		Me.All.AutoSize = False
		Me.All.ImageIndex = 7
		Me.All.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.All.Name = "All"
		Me.All.Size = New System.Drawing.Size(22, 23)
		Me.All.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.All.ToolTipText = "Show All Points"
		'
		'Pointids
		'
		Me.Pointids.AutoSize = False
		Me.Pointids.ImageIndex = 19
		Me.Pointids.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Pointids.Name = "Pointids"
		Me.Pointids.Size = New System.Drawing.Size(22, 23)
		Me.Pointids.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Pointids.ToolTipText = "Show Point Names"
		'
		'obs
		'
		Me.obs.AutoSize = False
		Me.obs.ImageIndex = 8
		Me.obs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.obs.Name = "obs"
		Me.obs.Size = New System.Drawing.Size(22, 23)
		Me.obs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.obs.ToolTipText = "Show Chains"
		'
		'_tbrTool_Button26
		'
		Me._tbrTool_Button26.AutoSize = False
		Me._tbrTool_Button26.Name = "_tbrTool_Button26"
		Me._tbrTool_Button26.Size = New System.Drawing.Size(16, 23)
		'
		'SelDisplay
		'
		Me.SelDisplay.AutoSize = False
		Me.SelDisplay.CheckOnClick = True
		Me.SelDisplay.ImageIndex = 35
		Me.SelDisplay.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SelDisplay.Name = "SelDisplay"
		Me.SelDisplay.Size = New System.Drawing.Size(22, 23)
		Me.SelDisplay.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SelDisplay.ToolTipText = "Selective Display"
		'
		'SelErase
		'
		Me.SelErase.AutoSize = False
		Me.SelErase.CheckOnClick = True
		Me.SelErase.ImageIndex = 37
		Me.SelErase.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SelErase.Name = "SelErase"
		Me.SelErase.Size = New System.Drawing.Size(22, 23)
		Me.SelErase.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SelErase.ToolTipText = "Selective Erase"
		'
		'_tbrTool_Button29
		'
		Me._tbrTool_Button29.AutoSize = False
		Me._tbrTool_Button29.Name = "_tbrTool_Button29"
		Me._tbrTool_Button29.Size = New System.Drawing.Size(16, 23)
		'
		'SelDispHA
		'
		Me.SelDispHA.AutoSize = False
		Me.SelDispHA.CheckOnClick = True
		Me.SelDispHA.ImageIndex = 36
		Me.SelDispHA.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SelDispHA.Name = "SelDispHA"
		Me.SelDispHA.Size = New System.Drawing.Size(22, 23)
		Me.SelDispHA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SelDispHA.ToolTipText = "Selective Display HA"
		'
		'SelErsHA
		'
		Me.SelErsHA.AutoSize = False
		Me.SelErsHA.CheckOnClick = True
		Me.SelErsHA.ImageIndex = 30
		Me.SelErsHA.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SelErsHA.Name = "SelErsHA"
		Me.SelErsHA.Size = New System.Drawing.Size(22, 23)
		Me.SelErsHA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SelErsHA.ToolTipText = "Selective Erase HA"
		'
		'_tbrTool_Button32
		'
		Me._tbrTool_Button32.AutoSize = False
		Me._tbrTool_Button32.Name = "_tbrTool_Button32"
		Me._tbrTool_Button32.Size = New System.Drawing.Size(16, 23)
		'
		'CogoPoints
		'
		Me.CogoPoints.AutoSize = False
		Me.CogoPoints.ImageIndex = 49
		Me.CogoPoints.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.CogoPoints.Name = "CogoPoints"
		Me.CogoPoints.Size = New System.Drawing.Size(22, 23)
		Me.CogoPoints.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.CogoPoints.ToolTipText = "COGO Points"
		'
		'CogoChains
		'
		Me.CogoChains.AutoSize = False
		Me.CogoChains.ImageIndex = 50
		Me.CogoChains.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.CogoChains.Name = "CogoChains"
		Me.CogoChains.Size = New System.Drawing.Size(22, 23)
		Me.CogoChains.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.CogoChains.ToolTipText = "COGO Chains"
		'
		'CogoCalcs
		'
		Me.CogoCalcs.AutoSize = False
		Me.CogoCalcs.ImageIndex = 51
		Me.CogoCalcs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.CogoCalcs.Name = "CogoCalcs"
		Me.CogoCalcs.Size = New System.Drawing.Size(22, 23)
		Me.CogoCalcs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.CogoCalcs.ToolTipText = "COGO Calculations"
		'
		'EditUndo
		'
		Me.EditUndo.AutoSize = False
		Me.EditUndo.ImageIndex = 47
		Me.EditUndo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.EditUndo.Name = "EditUndo"
		Me.EditUndo.Size = New System.Drawing.Size(22, 23)
		Me.EditUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.EditUndo.ToolTipText = "Undo Last Edit"
		'
		'_tbrTool_Button37
		'
		Me._tbrTool_Button37.AutoSize = False
		Me._tbrTool_Button37.Name = "_tbrTool_Button37"
		Me._tbrTool_Button37.Size = New System.Drawing.Size(16, 23)
		'
		'CurrentSettings
		'
		Me.CurrentSettings.AutoSize = False
		Me.CurrentSettings.ImageIndex = 31
		Me.CurrentSettings.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.CurrentSettings.Name = "CurrentSettings"
		Me.CurrentSettings.Size = New System.Drawing.Size(22, 23)
		Me.CurrentSettings.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.CurrentSettings.ToolTipText = "Current Settings"
		'
		'tbrTool
		'
		Me.tbrTool.ImageList = Me.imglView
		Me.tbrTool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProjMan, Me._tbrTool_Button2, Me.EFBP, Me._tbrTool_Button4, Me.SelectPtCh, Me.SelectPtChWin, Me.GotoPt, Me._tbrTool_Button8, Me.Zoom, Me.ZoomWin, Me.ZoomIn, Me.ZoomOut, Me.ZoomExt, Me.ZoomPrev, Me._tbrTool_Button15, Me.view1, Me.view2, Me.view3, Me.view4, Me.cls, Me._tbrTool_Button20, Me.Control, Me.Lsa, Me.All, Me.EraseAll, Me.Pointids, Me.ErasePointids, Me.obs, Me.EraseObs, Me._tbrTool_Button26, Me.SelDisplay, Me.SelErase, Me._tbrTool_Button29, Me.SelDispHA, Me.SelErsHA, Me._tbrTool_Button32, Me.ToolStripSeparator8, Me.CogoPoints, Me.CogoChains, Me.CogoCalcs, Me.CogoEdits, Me.ToolStripSeparator10, Me.EditUndo, Me.ToolStripSeparator9, Me._tbrTool_Button37, Me.CurrentSettings})
		Me.tbrTool.Location = New System.Drawing.Point(0, 24)
		Me.tbrTool.Name = "tbrTool"
		Me.tbrTool.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
		Me.tbrTool.Size = New System.Drawing.Size(943, 26)
		Me.tbrTool.TabIndex = 1
		'
		'EraseAll
		'
		Me.EraseAll.AutoSize = False
		Me.EraseAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.EraseAll.Image = CType(resources.GetObject("EraseAll.Image"), System.Drawing.Image)
		Me.EraseAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.EraseAll.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.EraseAll.Name = "EraseAll"
		Me.EraseAll.Size = New System.Drawing.Size(23, 23)
		Me.EraseAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.EraseAll.ToolTipText = "Erase All Points"
		'
		'ErasePointids
		'
		Me.ErasePointids.AutoSize = False
		Me.ErasePointids.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ErasePointids.Image = CType(resources.GetObject("ErasePointids.Image"), System.Drawing.Image)
		Me.ErasePointids.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.ErasePointids.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ErasePointids.Name = "ErasePointids"
		Me.ErasePointids.Size = New System.Drawing.Size(23, 23)
		Me.ErasePointids.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.ErasePointids.ToolTipText = "Erase Point Names"
		'
		'EraseObs
		'
		Me.EraseObs.AutoSize = False
		Me.EraseObs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.EraseObs.Image = CType(resources.GetObject("EraseObs.Image"), System.Drawing.Image)
		Me.EraseObs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.EraseObs.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.EraseObs.Name = "EraseObs"
		Me.EraseObs.Size = New System.Drawing.Size(23, 23)
		Me.EraseObs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.EraseObs.ToolTipText = "Erase Chains"
		'
		'ToolStripSeparator8
		'
		Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
		Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 26)
		'
		'CogoEdits
		'
		Me.CogoEdits.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.CogoEdits.Image = CType(resources.GetObject("CogoEdits.Image"), System.Drawing.Image)
		Me.CogoEdits.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.CogoEdits.Name = "CogoEdits"
		Me.CogoEdits.Size = New System.Drawing.Size(23, 23)
		Me.CogoEdits.ToolTipText = "COGO Edits"
		'
		'ToolStripSeparator10
		'
		Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
		Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 26)
		'
		'ToolStripSeparator9
		'
		Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
		Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 26)
		'
		'BottomToolStripPanel
		'
		Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
		Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
		Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
		Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
		'
		'TopToolStripPanel
		'
		Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
		Me.TopToolStripPanel.Name = "TopToolStripPanel"
		Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
		Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
		'
		'RightToolStripPanel
		'
		Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
		Me.RightToolStripPanel.Name = "RightToolStripPanel"
		Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
		Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
		'
		'LeftToolStripPanel
		'
		Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
		Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
		Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
		Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
		'
		'ContentPanel
		'
		Me.ContentPanel.Size = New System.Drawing.Size(869, 240)
		'
		'View
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.MenuBar
		Me.ClientSize = New System.Drawing.Size(943, 335)
		Me.Controls.Add(Me.tbrTool)
		Me.Controls.Add(Me.StatusBar1)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.IsMdiContainer = True
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(288, 226)
		Me.Margin = New System.Windows.Forms.Padding(2)
		Me.Name = "View"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "SDMS Processor"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Me.StatusBar1.ResumeLayout(False)
		Me.StatusBar1.PerformLayout()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.tbrTool.ResumeLayout(False)
		Me.tbrTool.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
