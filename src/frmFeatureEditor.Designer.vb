<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFeatureEditor
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkNewFeature As System.Windows.Forms.CheckBox
	Public WithEvents chkUseCurrent As System.Windows.Forms.CheckBox
	Public WithEvents cmdChainColor As System.Windows.Forms.Button
	Public WithEvents cmdTextColor As System.Windows.Forms.Button
	Public WithEvents cmdPointColor As System.Windows.Forms.Button
	Public WithEvents txtFeatureDescription As System.Windows.Forms.TextBox
	Public WithEvents cmbTextFont As System.Windows.Forms.ComboBox
	Public WithEvents txtTextSize As System.Windows.Forms.TextBox
	Public WithEvents cmbFeatureClass As System.Windows.Forms.ComboBox
	Public WithEvents txtPointSize As System.Windows.Forms.TextBox
	Public WithEvents lblChainColor As System.Windows.Forms.Label
	Public WithEvents lblFeatureDescription As System.Windows.Forms.Label
	Public WithEvents lblPointSymbol As System.Windows.Forms.Label
	Public WithEvents lblPointColor As System.Windows.Forms.Label
	Public WithEvents lblTextColor As System.Windows.Forms.Label
	Public WithEvents lblTextSize As System.Windows.Forms.Label
	Public WithEvents lblTextFont As System.Windows.Forms.Label
	Public WithEvents lblFeatureClass As System.Windows.Forms.Label
	Public WithEvents lblPointSize As System.Windows.Forms.Label
	Public WithEvents frmFeature As System.Windows.Forms.GroupBox
	Public WithEvents cmbFeatureType As System.Windows.Forms.ComboBox
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdDeleteFeature As System.Windows.Forms.Button
	Public WithEvents cmdSaveFeature As System.Windows.Forms.Button
	Public WithEvents txtNewFeature As System.Windows.Forms.TextBox
	Public WithEvents cmbFeature As System.Windows.Forms.ComboBox
    Public WithEvents ilLineStyle As System.Windows.Forms.ImageList
    Public WithEvents ilLineWidth As System.Windows.Forms.ImageList
    Public cdlColorPickColor As System.Windows.Forms.ColorDialog
    Public WithEvents lblEightCharMax As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFeatureEditor))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.chkNewFeature = New System.Windows.Forms.CheckBox
		Me.frmFeature = New System.Windows.Forms.GroupBox
		Me.imgcmbLineWeight = New SDMSProcessor.ComboIcon
		Me.imgcmbLineStyle = New SDMSProcessor.ComboIcon
		Me.lblLineStyle = New System.Windows.Forms.Label
		Me.lblLineWeight = New System.Windows.Forms.Label
		Me.chkUseCurrent = New System.Windows.Forms.CheckBox
		Me.cmdChainColor = New System.Windows.Forms.Button
		Me.cmdTextColor = New System.Windows.Forms.Button
		Me.cmdPointColor = New System.Windows.Forms.Button
		Me.txtFeatureDescription = New System.Windows.Forms.TextBox
		Me.cmbPointSymbol = New System.Windows.Forms.ComboBox
		Me.cmbTextFont = New System.Windows.Forms.ComboBox
		Me.txtTextSize = New System.Windows.Forms.TextBox
		Me.cmbFeatureClass = New System.Windows.Forms.ComboBox
		Me.txtPointSize = New System.Windows.Forms.TextBox
		Me.lblChainColor = New System.Windows.Forms.Label
		Me.lblFeatureDescription = New System.Windows.Forms.Label
		Me.lblPointSymbol = New System.Windows.Forms.Label
		Me.lblPointColor = New System.Windows.Forms.Label
		Me.lblTextColor = New System.Windows.Forms.Label
		Me.lblTextSize = New System.Windows.Forms.Label
		Me.lblTextFont = New System.Windows.Forms.Label
		Me.lblFeatureClass = New System.Windows.Forms.Label
		Me.lblPointSize = New System.Windows.Forms.Label
		Me.ilLineStyle = New System.Windows.Forms.ImageList(Me.components)
        Me.ilLineWidth = New System.Windows.Forms.ImageList(Me.components)
		Me.cmbFeatureType = New System.Windows.Forms.ComboBox
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdDeleteFeature = New System.Windows.Forms.Button
		Me.cmdSaveFeature = New System.Windows.Forms.Button
		Me.txtNewFeature = New System.Windows.Forms.TextBox
		Me.cmbFeature = New System.Windows.Forms.ComboBox
		Me.cdlColorPickColor = New System.Windows.Forms.ColorDialog
		Me.lblEightCharMax = New System.Windows.Forms.Label
		Me.frmFeature.SuspendLayout()
		Me.SuspendLayout()
		Me.chkNewFeature.BackColor = System.Drawing.SystemColors.Control
		Me.chkNewFeature.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNewFeature.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkNewFeature.Location = New System.Drawing.Point(323, 49)
		Me.chkNewFeature.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.chkNewFeature.Name = "chkNewFeature"
		Me.chkNewFeature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNewFeature.Size = New System.Drawing.Size(113, 21)
		Me.chkNewFeature.TabIndex = 2
		Me.chkNewFeature.Text = "NewFeature:"
		Me.chkNewFeature.UseVisualStyleBackColor = False
		Me.frmFeature.BackColor = System.Drawing.SystemColors.Control
		Me.frmFeature.Controls.Add(Me.imgcmbLineWeight)
		Me.frmFeature.Controls.Add(Me.imgcmbLineStyle)
		Me.frmFeature.Controls.Add(Me.lblLineStyle)
		Me.frmFeature.Controls.Add(Me.lblLineWeight)
		Me.frmFeature.Controls.Add(Me.chkUseCurrent)
		Me.frmFeature.Controls.Add(Me.cmdChainColor)
		Me.frmFeature.Controls.Add(Me.cmdTextColor)
		Me.frmFeature.Controls.Add(Me.cmdPointColor)
		Me.frmFeature.Controls.Add(Me.txtFeatureDescription)
		Me.frmFeature.Controls.Add(Me.cmbPointSymbol)
		Me.frmFeature.Controls.Add(Me.cmbTextFont)
		Me.frmFeature.Controls.Add(Me.txtTextSize)
		Me.frmFeature.Controls.Add(Me.cmbFeatureClass)
		Me.frmFeature.Controls.Add(Me.txtPointSize)
		Me.frmFeature.Controls.Add(Me.lblChainColor)
		Me.frmFeature.Controls.Add(Me.lblFeatureDescription)
		Me.frmFeature.Controls.Add(Me.lblPointSymbol)
		Me.frmFeature.Controls.Add(Me.lblPointColor)
		Me.frmFeature.Controls.Add(Me.lblTextColor)
		Me.frmFeature.Controls.Add(Me.lblTextSize)
		Me.frmFeature.Controls.Add(Me.lblTextFont)
		Me.frmFeature.Controls.Add(Me.lblFeatureClass)
		Me.frmFeature.Controls.Add(Me.lblPointSize)
		Me.frmFeature.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmFeature.Location = New System.Drawing.Point(11, 89)
		Me.frmFeature.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.frmFeature.Name = "frmFeature"
		Me.frmFeature.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.frmFeature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmFeature.Size = New System.Drawing.Size(721, 178)
		Me.frmFeature.TabIndex = 19
		Me.frmFeature.TabStop = False
		Me.frmFeature.Text = "Feature Code Settings"
		Me.imgcmbLineWeight.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.imgcmbLineWeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.imgcmbLineWeight.FormattingEnabled = True
		Me.imgcmbLineWeight.Location = New System.Drawing.Point(383, 118)
		Me.imgcmbLineWeight.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.imgcmbLineWeight.Name = "imgcmbLineWeight"
		Me.imgcmbLineWeight.Size = New System.Drawing.Size(160, 23)
		Me.imgcmbLineWeight.TabIndex = 34
		Me.imgcmbLineStyle.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.imgcmbLineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.imgcmbLineStyle.FormattingEnabled = True
		Me.imgcmbLineStyle.Location = New System.Drawing.Point(95, 115)
		Me.imgcmbLineStyle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.imgcmbLineStyle.Name = "imgcmbLineStyle"
		Me.imgcmbLineStyle.Size = New System.Drawing.Size(160, 23)
		Me.imgcmbLineStyle.TabIndex = 33
		Me.lblLineStyle.BackColor = System.Drawing.SystemColors.Control
		Me.lblLineStyle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLineStyle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLineStyle.Location = New System.Drawing.Point(11, 115)
		Me.lblLineStyle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblLineStyle.Name = "lblLineStyle"
		Me.lblLineStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLineStyle.Size = New System.Drawing.Size(76, 23)
		Me.lblLineStyle.TabIndex = 32
		Me.lblLineStyle.Text = "Line Style:"
		Me.lblLineWeight.BackColor = System.Drawing.SystemColors.Control
		Me.lblLineWeight.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLineWeight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLineWeight.Location = New System.Drawing.Point(308, 118)
		Me.lblLineWeight.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblLineWeight.Name = "lblLineWeight"
		Me.lblLineWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLineWeight.Size = New System.Drawing.Size(84, 21)
		Me.lblLineWeight.TabIndex = 31
		Me.lblLineWeight.Text = "Line Width:"
		Me.chkUseCurrent.BackColor = System.Drawing.SystemColors.Control
		Me.chkUseCurrent.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseCurrent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseCurrent.Location = New System.Drawing.Point(312, 66)
		Me.chkUseCurrent.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.chkUseCurrent.Name = "chkUseCurrent"
		Me.chkUseCurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseCurrent.Size = New System.Drawing.Size(215, 21)
		Me.chkUseCurrent.TabIndex = 6
		Me.chkUseCurrent.Text = "Use Current Graphic Settings"
		Me.chkUseCurrent.UseVisualStyleBackColor = False
		Me.cmdChainColor.BackColor = System.Drawing.SystemColors.Control
		Me.cmdChainColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdChainColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdChainColor.Location = New System.Drawing.Point(680, 121)
		Me.cmdChainColor.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdChainColor.Name = "cmdChainColor"
		Me.cmdChainColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdChainColor.Size = New System.Drawing.Size(33, 21)
		Me.cmdChainColor.TabIndex = 15
		Me.cmdChainColor.UseVisualStyleBackColor = False
		Me.cmdTextColor.BackColor = System.Drawing.SystemColors.Control
		Me.cmdTextColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTextColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdTextColor.Location = New System.Drawing.Point(680, 138)
		Me.cmdTextColor.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdTextColor.Name = "cmdTextColor"
		Me.cmdTextColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdTextColor.Size = New System.Drawing.Size(33, 21)
		Me.cmdTextColor.TabIndex = 12
		Me.cmdTextColor.UseVisualStyleBackColor = False
		Me.cmdPointColor.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPointColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPointColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPointColor.Location = New System.Drawing.Point(680, 108)
		Me.cmdPointColor.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdPointColor.Name = "cmdPointColor"
		Me.cmdPointColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPointColor.Size = New System.Drawing.Size(33, 21)
		Me.cmdPointColor.TabIndex = 9
		Me.cmdPointColor.UseVisualStyleBackColor = False
		Me.txtFeatureDescription.AcceptsReturn = True
		Me.txtFeatureDescription.BackColor = System.Drawing.SystemColors.Window
		Me.txtFeatureDescription.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFeatureDescription.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFeatureDescription.Location = New System.Drawing.Point(149, 30)
		Me.txtFeatureDescription.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.txtFeatureDescription.MaxLength = 0
		Me.txtFeatureDescription.Name = "txtFeatureDescription"
		Me.txtFeatureDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFeatureDescription.Size = New System.Drawing.Size(448, 22)
		Me.txtFeatureDescription.TabIndex = 4
		Me.cmbPointSymbol.BackColor = System.Drawing.SystemColors.Window
		Me.cmbPointSymbol.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbPointSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPointSymbol.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbPointSymbol.Items.AddRange(New Object() {"Point", "Circle", "Triangle", "Square", "Diamond", "Caret", "Hexagon", "X"})
		Me.cmbPointSymbol.Location = New System.Drawing.Point(404, 106)
		Me.cmbPointSymbol.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmbPointSymbol.Name = "cmbPointSymbol"
		Me.cmbPointSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbPointSymbol.Size = New System.Drawing.Size(128, 24)
		Me.cmbPointSymbol.TabIndex = 8
		Me.cmbTextFont.BackColor = System.Drawing.SystemColors.Window
		Me.cmbTextFont.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbTextFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTextFont.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbTextFont.Items.AddRange(New Object() {"Arial", "Courier New", "Times New Roman"})
		Me.cmbTextFont.Location = New System.Drawing.Point(383, 133)
		Me.cmbTextFont.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmbTextFont.Name = "cmbTextFont"
		Me.cmbTextFont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbTextFont.Size = New System.Drawing.Size(149, 24)
		Me.cmbTextFont.TabIndex = 11
		Me.txtTextSize.AcceptsReturn = True
		Me.txtTextSize.BackColor = System.Drawing.SystemColors.Window
		Me.txtTextSize.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTextSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTextSize.Location = New System.Drawing.Point(95, 135)
		Me.txtTextSize.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.txtTextSize.MaxLength = 0
		Me.txtTextSize.Name = "txtTextSize"
		Me.txtTextSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTextSize.Size = New System.Drawing.Size(53, 22)
		Me.txtTextSize.TabIndex = 10
		Me.cmbFeatureClass.BackColor = System.Drawing.SystemColors.Window
		Me.cmbFeatureClass.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbFeatureClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbFeatureClass.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbFeatureClass.Items.AddRange(New Object() {"F", "G", "U", "Blank"})
		Me.cmbFeatureClass.Location = New System.Drawing.Point(95, 69)
		Me.cmbFeatureClass.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmbFeatureClass.Name = "cmbFeatureClass"
		Me.cmbFeatureClass.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbFeatureClass.Size = New System.Drawing.Size(64, 24)
		Me.cmbFeatureClass.TabIndex = 5
		Me.txtPointSize.AcceptsReturn = True
		Me.txtPointSize.BackColor = System.Drawing.SystemColors.Window
		Me.txtPointSize.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPointSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPointSize.Location = New System.Drawing.Point(95, 106)
		Me.txtPointSize.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.txtPointSize.MaxLength = 0
		Me.txtPointSize.Name = "txtPointSize"
		Me.txtPointSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPointSize.Size = New System.Drawing.Size(53, 22)
		Me.txtPointSize.TabIndex = 7
		Me.lblChainColor.BackColor = System.Drawing.SystemColors.Control
		Me.lblChainColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblChainColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblChainColor.Location = New System.Drawing.Point(595, 121)
		Me.lblChainColor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblChainColor.Name = "lblChainColor"
		Me.lblChainColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblChainColor.Size = New System.Drawing.Size(87, 21)
		Me.lblChainColor.TabIndex = 30
		Me.lblChainColor.Text = "Chain Color:"
		Me.lblFeatureDescription.BackColor = System.Drawing.SystemColors.Control
		Me.lblFeatureDescription.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFeatureDescription.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFeatureDescription.Location = New System.Drawing.Point(11, 30)
		Me.lblFeatureDescription.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFeatureDescription.Name = "lblFeatureDescription"
		Me.lblFeatureDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFeatureDescription.Size = New System.Drawing.Size(131, 23)
		Me.lblFeatureDescription.TabIndex = 27
		Me.lblFeatureDescription.Text = "Long Description:"
		Me.lblPointSymbol.BackColor = System.Drawing.SystemColors.Control
		Me.lblPointSymbol.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPointSymbol.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPointSymbol.Location = New System.Drawing.Point(308, 106)
		Me.lblPointSymbol.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblPointSymbol.Name = "lblPointSymbol"
		Me.lblPointSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPointSymbol.Size = New System.Drawing.Size(97, 21)
		Me.lblPointSymbol.TabIndex = 26
		Me.lblPointSymbol.Text = "Point Symbol:"
		Me.lblPointColor.BackColor = System.Drawing.SystemColors.Control
		Me.lblPointColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPointColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPointColor.Location = New System.Drawing.Point(595, 108)
		Me.lblPointColor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblPointColor.Name = "lblPointColor"
		Me.lblPointColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPointColor.Size = New System.Drawing.Size(87, 21)
		Me.lblPointColor.TabIndex = 24
		Me.lblPointColor.Text = "Point Color:"
		Me.lblTextColor.BackColor = System.Drawing.SystemColors.Control
		Me.lblTextColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTextColor.Location = New System.Drawing.Point(595, 138)
		Me.lblTextColor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTextColor.Name = "lblTextColor"
		Me.lblTextColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextColor.Size = New System.Drawing.Size(87, 21)
		Me.lblTextColor.TabIndex = 23
		Me.lblTextColor.Text = "Text Color:"
		Me.lblTextSize.BackColor = System.Drawing.SystemColors.Control
		Me.lblTextSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTextSize.Location = New System.Drawing.Point(11, 138)
		Me.lblTextSize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTextSize.Name = "lblTextSize"
		Me.lblTextSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextSize.Size = New System.Drawing.Size(87, 21)
		Me.lblTextSize.TabIndex = 22
		Me.lblTextSize.Text = "Text Size:"
		Me.lblTextFont.BackColor = System.Drawing.SystemColors.Control
		Me.lblTextFont.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextFont.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTextFont.Location = New System.Drawing.Point(308, 133)
		Me.lblTextFont.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTextFont.Name = "lblTextFont"
		Me.lblTextFont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextFont.Size = New System.Drawing.Size(84, 21)
		Me.lblTextFont.TabIndex = 21
		Me.lblTextFont.Text = "Font:"
		Me.lblFeatureClass.BackColor = System.Drawing.SystemColors.Control
		Me.lblFeatureClass.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFeatureClass.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFeatureClass.Location = New System.Drawing.Point(11, 73)
		Me.lblFeatureClass.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFeatureClass.Name = "lblFeatureClass"
		Me.lblFeatureClass.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFeatureClass.Size = New System.Drawing.Size(55, 21)
		Me.lblFeatureClass.TabIndex = 20
		Me.lblFeatureClass.Text = "Class:"
		Me.lblPointSize.BackColor = System.Drawing.SystemColors.Control
		Me.lblPointSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPointSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPointSize.Location = New System.Drawing.Point(11, 108)
		Me.lblPointSize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblPointSize.Name = "lblPointSize"
		Me.lblPointSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPointSize.Size = New System.Drawing.Size(76, 21)
		Me.lblPointSize.TabIndex = 25
		Me.lblPointSize.Text = "Point Size:"
		Me.ilLineStyle.ImageStream = CType(resources.GetObject("ilLineStyle.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilLineStyle.TransparentColor = System.Drawing.Color.Transparent
		Me.ilLineStyle.Images.SetKeyName(0, "")
		Me.ilLineStyle.Images.SetKeyName(1, "")
		Me.ilLineStyle.Images.SetKeyName(2, "")
		Me.ilLineStyle.Images.SetKeyName(3, "")
		Me.ilLineStyle.Images.SetKeyName(4, "")
        Me.ilLineWidth.ImageStream = CType(resources.GetObject("ilLineWidth.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilLineWidth.TransparentColor = System.Drawing.Color.Transparent
		Me.ilLineWidth.Images.SetKeyName(0, "")
		Me.ilLineWidth.Images.SetKeyName(1, "")
		Me.ilLineWidth.Images.SetKeyName(2, "")
		Me.ilLineWidth.Images.SetKeyName(3, "")
		Me.ilLineWidth.Images.SetKeyName(4, "")
		Me.ilLineWidth.Images.SetKeyName(5, "")
		Me.ilLineWidth.Images.SetKeyName(6, "")
		Me.ilLineWidth.Images.SetKeyName(7, "")
		Me.ilLineWidth.Images.SetKeyName(8, "")
		Me.cmbFeatureType.BackColor = System.Drawing.SystemColors.Window
		Me.cmbFeatureType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbFeatureType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbFeatureType.Enabled = False
		Me.cmbFeatureType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbFeatureType.Items.AddRange(New Object() {"Point", "Chain"})
		Me.cmbFeatureType.Location = New System.Drawing.Point(21, 49)
		Me.cmbFeatureType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmbFeatureType.Name = "cmbFeatureType"
		Me.cmbFeatureType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbFeatureType.Size = New System.Drawing.Size(149, 24)
		Me.cmbFeatureType.TabIndex = 1
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(531, 282)
		Me.cmdClose.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(97, 28)
		Me.cmdClose.TabIndex = 18
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		Me.cmdDeleteFeature.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDeleteFeature.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDeleteFeature.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDeleteFeature.Location = New System.Drawing.Point(339, 282)
		Me.cmdDeleteFeature.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdDeleteFeature.Name = "cmdDeleteFeature"
		Me.cmdDeleteFeature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDeleteFeature.Size = New System.Drawing.Size(97, 28)
		Me.cmdDeleteFeature.TabIndex = 17
		Me.cmdDeleteFeature.Text = "Delete"
		Me.cmdDeleteFeature.UseVisualStyleBackColor = False
		Me.cmdSaveFeature.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSaveFeature.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSaveFeature.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSaveFeature.Location = New System.Drawing.Point(158, 282)
		Me.cmdSaveFeature.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdSaveFeature.Name = "cmdSaveFeature"
		Me.cmdSaveFeature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSaveFeature.Size = New System.Drawing.Size(97, 28)
		Me.cmdSaveFeature.TabIndex = 16
		Me.cmdSaveFeature.Text = "Save"
		Me.cmdSaveFeature.UseVisualStyleBackColor = False
		Me.txtNewFeature.AcceptsReturn = True
		Me.txtNewFeature.BackColor = System.Drawing.SystemColors.Window
		Me.txtNewFeature.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNewFeature.Enabled = False
		Me.txtNewFeature.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNewFeature.Location = New System.Drawing.Point(440, 49)
		Me.txtNewFeature.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.txtNewFeature.MaxLength = 0
		Me.txtNewFeature.Name = "txtNewFeature"
		Me.txtNewFeature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNewFeature.Size = New System.Drawing.Size(149, 22)
		Me.txtNewFeature.TabIndex = 3
		Me.cmbFeature.BackColor = System.Drawing.SystemColors.Window
		Me.cmbFeature.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbFeature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbFeature.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbFeature.Location = New System.Drawing.Point(21, 20)
		Me.cmbFeature.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmbFeature.Name = "cmbFeature"
		Me.cmbFeature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbFeature.Size = New System.Drawing.Size(709, 24)
		Me.cmbFeature.TabIndex = 0
		Me.lblEightCharMax.BackColor = System.Drawing.SystemColors.Control
		Me.lblEightCharMax.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEightCharMax.Enabled = False
		Me.lblEightCharMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.4!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEightCharMax.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEightCharMax.Location = New System.Drawing.Point(589, 59)
		Me.lblEightCharMax.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEightCharMax.Name = "lblEightCharMax"
		Me.lblEightCharMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEightCharMax.Size = New System.Drawing.Size(140, 21)
		Me.lblEightCharMax.TabIndex = 31
		Me.lblEightCharMax.Text = "(8 Character Maximum)"
		Me.lblEightCharMax.Visible = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(748, 321)
		Me.Controls.Add(Me.chkNewFeature)
		Me.Controls.Add(Me.frmFeature)
		Me.Controls.Add(Me.cmbFeatureType)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdDeleteFeature)
		Me.Controls.Add(Me.cmdSaveFeature)
		Me.Controls.Add(Me.txtNewFeature)
		Me.Controls.Add(Me.cmbFeature)
		Me.Controls.Add(Me.lblEightCharMax)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 28)
		Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmFeatureEditor"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Edit Feature Table "
		Me.frmFeature.ResumeLayout(False)
		Me.frmFeature.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents cmbPointSymbol As System.Windows.Forms.ComboBox
    Public WithEvents lblLineWeight As System.Windows.Forms.Label
    Public WithEvents lblLineStyle As System.Windows.Forms.Label
    Friend WithEvents imgcmbLineWeight As SDMSProcessor.ComboIcon
    Friend WithEvents imgcmbLineStyle As SDMSProcessor.ComboIcon
#End Region
End Class
