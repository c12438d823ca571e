Partial Class frmSettings
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cdlOptionsOpen = New System.Windows.Forms.OpenFileDialog
		Me.cdlOptionsColor = New System.Windows.Forms.ColorDialog
		Me.cmdOptionsDefaults = New System.Windows.Forms.Button
		Me.cmdOptionsApply = New System.Windows.Forms.Button
		Me.cmdOptionsCancel = New System.Windows.Forms.Button
		Me.cmdOptionsOK = New System.Windows.Forms.Button
		Me.ilLineStyle = New System.Windows.Forms.ImageList(components)
		Me.ilLineWidth = New System.Windows.Forms.ImageList(components)
		Me.tabOptions = New System.Windows.Forms.TabControl
		Me._tabOptions_TabPage0 = New System.Windows.Forms.TabPage
		Me.lblOptionsGraphicsHints = New System.Windows.Forms.Label
		Me.cmdOptions3DSetColors = New System.Windows.Forms.Button
		Me.fraOptionsGraphicSettings = New System.Windows.Forms.GroupBox
		Me.cmbMaxFontSize = New System.Windows.Forms.ComboBox
		Me.cmbMaxFontZoom = New System.Windows.Forms.ComboBox
		Me.cmbMinFontZoom = New System.Windows.Forms.ComboBox
		Me.cmbMaxPointZoom = New System.Windows.Forms.ComboBox
		Me.cmbMinPointZoom = New System.Windows.Forms.ComboBox
		Me.cmbOptionsPan = New System.Windows.Forms.ComboBox
		Me.cmbOptionsZoom = New System.Windows.Forms.ComboBox
		Me.cmdOptionsBackColorBrowse = New System.Windows.Forms.Button
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me._tabOptions_TabPage1 = New System.Windows.Forms.TabPage
		Me.fraOptionsLines = New System.Windows.Forms.GroupBox
		Me.cmbOptionsLineThickness = New SDMSProcessor.ComboIcon
		Me.cmbOptionsLineType = New SDMSProcessor.ComboIcon
		Me.cmdOptionsLineColorBrowse = New System.Windows.Forms.Button
		Me.lblOptionsLineThickness = New System.Windows.Forms.Label
		Me.lblOptionsLineColor = New System.Windows.Forms.Label
		Me.lblOptionsLineType = New System.Windows.Forms.Label
		Me.fraOptionsPoints = New System.Windows.Forms.GroupBox
		Me.cmbOptionsPointSymbol = New System.Windows.Forms.ComboBox
		Me.cmdOptionsPointColorBrowse = New System.Windows.Forms.Button
		Me.cmbOptionsPointSize = New System.Windows.Forms.ComboBox
		Me.lblOptionsPointSymbol = New System.Windows.Forms.Label
		Me.lblOptionsPointColor = New System.Windows.Forms.Label
		Me.lblOptionsPointSize = New System.Windows.Forms.Label
		Me._tabOptions_TabPage2 = New System.Windows.Forms.TabPage
		Me.fraOptionPCTTextSettings = New System.Windows.Forms.GroupBox
		Me.cmbOptionsTextFont = New System.Windows.Forms.ComboBox
		Me.txtOptionsTextSize = New System.Windows.Forms.TextBox
		Me.cmdOptionsTextColorBrowse = New System.Windows.Forms.Button
		Me.lblOptionsTextFont = New System.Windows.Forms.Label
		Me.lblOptionsTextSize = New System.Windows.Forms.Label
		Me.lblOptionsTextColor = New System.Windows.Forms.Label
		Me.chkOptionsPCTCurrentSettings = New System.Windows.Forms.CheckBox
		Me.fraOptionsPCTPointSettings = New System.Windows.Forms.GroupBox
		Me.cmbOptionsGeomPointSymbol = New System.Windows.Forms.ComboBox
		Me.txtOptionsGeomPointSize = New System.Windows.Forms.TextBox
		Me.cmdOptionsGeomPointColorBrowse = New System.Windows.Forms.Button
		Me.lblOptionsGeomPointSymbol = New System.Windows.Forms.Label
		Me.lblOptionsGeomPointSize = New System.Windows.Forms.Label
		Me.lblOptionsGeomPointColor = New System.Windows.Forms.Label
		Me.fraOptionsPCTChainSettings = New System.Windows.Forms.GroupBox
		Me.imgcmbOptionsChainThickness = New SDMSProcessor.ComboIcon
		Me.imgcmbOptionsChainType = New SDMSProcessor.ComboIcon
		Me.Combo2 = New System.Windows.Forms.ComboBox
		Me.cmdOptionsChainColorBrowse = New System.Windows.Forms.Button
		Me.lblOptionsChainType = New System.Windows.Forms.Label
		Me.lblOptionsChainThickness = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.lblOptionsChainColor = New System.Windows.Forms.Label
		Me._tabOptions_TabPage3 = New System.Windows.Forms.TabPage
		Me.imgcmbOptionsHALineWeight = New SDMSProcessor.ComboIcon
		Me.imgcmbOptionsHALineStyle = New SDMSProcessor.ComboIcon
		Me.cmbOptionsHAPCPTSymbol = New System.Windows.Forms.ComboBox
		Me.cmbOptionsHAPISymbol = New System.Windows.Forms.ComboBox
		Me.txtOptionsHASymbolScale = New System.Windows.Forms.TextBox
		Me.txtOptionsHAAnnotationScale = New System.Windows.Forms.TextBox
		Me.cmbOptionsHAAnnotationFont = New System.Windows.Forms.ComboBox
		Me.cmdOptionsHAColorBrowse = New System.Windows.Forms.Button
		Me.GroupBox18 = New System.Windows.Forms.GroupBox
		Me.Label47 = New System.Windows.Forms.Label
		Me.lblOptionsHAPISymbol = New System.Windows.Forms.Label
		Me.lblOptionsHAColor = New System.Windows.Forms.Label
		Me.lblOptionsHALineStyle = New System.Windows.Forms.Label
		Me.lblOptionsHALineWeight = New System.Windows.Forms.Label
		Me.lblOptionsHAPCPTSymbol = New System.Windows.Forms.Label
		Me.chkOptionsHAColor = New System.Windows.Forms.CheckBox
		Me.chkOptionsHALineStyle = New System.Windows.Forms.CheckBox
		Me.lblOptionsHACurrentSettings = New System.Windows.Forms.Label
		Me.chkOptionsHALineWeight = New System.Windows.Forms.CheckBox
		Me.chkOptionsHASymbolScale = New System.Windows.Forms.CheckBox
		Me.lblOptionsHASymbolScale = New System.Windows.Forms.Label
		Me.chkOptionsHAAnnotationFont = New System.Windows.Forms.CheckBox
		Me.chkOptionsHAAnnotationScale = New System.Windows.Forms.CheckBox
		Me.lblOptionsHAAnnotationFont = New System.Windows.Forms.Label
		Me.lblOptionsHAAnnotationScale = New System.Windows.Forms.Label
		Me._tabOptions_TabPage4 = New System.Windows.Forms.TabPage
		Me.fraOptionsFolders = New System.Windows.Forms.GroupBox
		Me.cmbOptionsFolderType = New System.Windows.Forms.ComboBox
		Me.txtOptionsFolderLocation = New System.Windows.Forms.TextBox
		Me.cmdOptionsFolderBrowse = New System.Windows.Forms.Button
		Me.lblOptionsFolderType = New System.Windows.Forms.Label
		Me.fraOptionsFiles = New System.Windows.Forms.GroupBox
		Me.cmbOptionsFileType = New System.Windows.Forms.ComboBox
		Me.txtOptionsFileLocation = New System.Windows.Forms.TextBox
		Me.cmdOptionsFileBrowse = New System.Windows.Forms.Button
		Me.cmdOptionsFileEdit = New System.Windows.Forms.Button
		Me.cmdOptionsFileNew = New System.Windows.Forms.Button
		Me.lblOptionsFileType = New System.Windows.Forms.Label
		Me._tabOptions_TabPage5 = New System.Windows.Forms.TabPage
		Me.chkShowClassTag = New System.Windows.Forms.CheckBox
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.cmbOptionsChainProfiles = New System.Windows.Forms.ComboBox
		Me.lblOptionsChainIDProfiles = New System.Windows.Forms.Label
		Me.cmdOptionsChainIDProfileDelete = New System.Windows.Forms.Button
		Me.cmdOptionsChainIDProfileEdit = New System.Windows.Forms.Button
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.cmbOptionsPointProfiles = New System.Windows.Forms.ComboBox
		Me.lblOptionsPointIDProfiles = New System.Windows.Forms.Label
		Me.cmdOptionsPointIDProfileDelete = New System.Windows.Forms.Button
		Me.cmdOptionsPointIDProfileEdit = New System.Windows.Forms.Button
		Me.fraOptionsEFBP = New System.Windows.Forms.GroupBox
		Me.cmbOptionsEFBPProfiles = New System.Windows.Forms.ComboBox
		Me.cmdOptionsEFBPProfileDelete = New System.Windows.Forms.Button
		Me.cmdOptionsEFBPProfileEdit = New System.Windows.Forms.Button
		Me.lblOptionsEFBPProfiles = New System.Windows.Forms.Label
		Me.chkOptionsPrewash = New System.Windows.Forms.CheckBox
		Me.chkOptionsDisplayFiles = New System.Windows.Forms.CheckBox
		Me.lblOptions = New System.Windows.Forms.Label
		Me.ctlFolderBrowse = New System.Windows.Forms.FolderBrowserDialog
		Me.tabOptions.SuspendLayout()
		Me._tabOptions_TabPage0.SuspendLayout()
		Me.fraOptionsGraphicSettings.SuspendLayout()
		Me._tabOptions_TabPage1.SuspendLayout()
		Me.fraOptionsLines.SuspendLayout()
		Me.fraOptionsPoints.SuspendLayout()
		Me._tabOptions_TabPage2.SuspendLayout()
		Me.fraOptionPCTTextSettings.SuspendLayout()
		Me.fraOptionsPCTPointSettings.SuspendLayout()
		Me.fraOptionsPCTChainSettings.SuspendLayout()
		Me._tabOptions_TabPage3.SuspendLayout()
		Me.GroupBox18.SuspendLayout()
		Me._tabOptions_TabPage4.SuspendLayout()
		Me.fraOptionsFolders.SuspendLayout()
		Me.fraOptionsFiles.SuspendLayout()
		Me._tabOptions_TabPage5.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.fraOptionsEFBP.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdOptionsDefaults
		'
		Me.cmdOptionsDefaults.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsDefaults.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsDefaults.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsDefaults.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsDefaults.Location = New System.Drawing.Point(320, 570)
		Me.cmdOptionsDefaults.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsDefaults.Name = "cmdOptionsDefaults"
		Me.cmdOptionsDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsDefaults.Size = New System.Drawing.Size(122, 25)
		Me.cmdOptionsDefaults.TabIndex = 18
		Me.cmdOptionsDefaults.Text = "&Restore Defaults"
		Me.cmdOptionsDefaults.UseVisualStyleBackColor = False
		'
		'cmdOptionsApply
		'
		Me.cmdOptionsApply.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsApply.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsApply.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsApply.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsApply.Location = New System.Drawing.Point(226, 570)
		Me.cmdOptionsApply.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsApply.Name = "cmdOptionsApply"
		Me.cmdOptionsApply.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsApply.Size = New System.Drawing.Size(72, 25)
		Me.cmdOptionsApply.TabIndex = 17
		Me.cmdOptionsApply.Text = "&Apply"
		Me.cmdOptionsApply.UseVisualStyleBackColor = False
		'
		'cmdOptionsCancel
		'
		Me.cmdOptionsCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsCancel.Location = New System.Drawing.Point(134, 570)
		Me.cmdOptionsCancel.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsCancel.Name = "cmdOptionsCancel"
		Me.cmdOptionsCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsCancel.Size = New System.Drawing.Size(72, 25)
		Me.cmdOptionsCancel.TabIndex = 16
		Me.cmdOptionsCancel.Text = "&Cancel"
		Me.cmdOptionsCancel.UseVisualStyleBackColor = False
		'
		'cmdOptionsOK
		'
		Me.cmdOptionsOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsOK.Location = New System.Drawing.Point(41, 570)
		Me.cmdOptionsOK.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsOK.Name = "cmdOptionsOK"
		Me.cmdOptionsOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsOK.Size = New System.Drawing.Size(72, 25)
		Me.cmdOptionsOK.TabIndex = 15
		Me.cmdOptionsOK.Text = "&OK"
		Me.cmdOptionsOK.UseVisualStyleBackColor = False
		'
		'ilLineStyle
		'
		Me.ilLineStyle.ImageStream = CType(resources.GetObject("ilLineStyle.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilLineStyle.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ilLineStyle.Images.SetKeyName(0, "")
		Me.ilLineStyle.Images.SetKeyName(1, "")
		Me.ilLineStyle.Images.SetKeyName(2, "")
		Me.ilLineStyle.Images.SetKeyName(3, "")
		Me.ilLineStyle.Images.SetKeyName(4, "")
		'
		'ilLineWidth
		'
		Me.ilLineWidth.ImageStream = CType(resources.GetObject("ilLineWidth.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilLineWidth.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ilLineWidth.Images.SetKeyName(0, "")
		Me.ilLineWidth.Images.SetKeyName(1, "")
		Me.ilLineWidth.Images.SetKeyName(2, "")
		Me.ilLineWidth.Images.SetKeyName(3, "")
		Me.ilLineWidth.Images.SetKeyName(4, "")
		Me.ilLineWidth.Images.SetKeyName(5, "")
		Me.ilLineWidth.Images.SetKeyName(6, "")
		Me.ilLineWidth.Images.SetKeyName(7, "")
		'
		'tabOptions
		'
		Me.tabOptions.Controls.Add(Me._tabOptions_TabPage0)
		Me.tabOptions.Controls.Add(Me._tabOptions_TabPage1)
		Me.tabOptions.Controls.Add(Me._tabOptions_TabPage2)
		Me.tabOptions.Controls.Add(Me._tabOptions_TabPage3)
		Me.tabOptions.Controls.Add(Me._tabOptions_TabPage4)
		Me.tabOptions.Controls.Add(Me._tabOptions_TabPage5)
		Me.tabOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tabOptions.ItemSize = New System.Drawing.Size(42, 18)
		Me.tabOptions.Location = New System.Drawing.Point(4, 0)
		Me.tabOptions.Margin = New System.Windows.Forms.Padding(2)
		Me.tabOptions.Multiline = True
		Me.tabOptions.Name = "tabOptions"
		Me.tabOptions.SelectedIndex = 0
		Me.tabOptions.Size = New System.Drawing.Size(476, 515)
		Me.tabOptions.TabIndex = 2
		'
		'_tabOptions_TabPage0
		'
		Me._tabOptions_TabPage0.Controls.Add(Me.lblOptionsGraphicsHints)
		Me._tabOptions_TabPage0.Controls.Add(Me.fraOptionsGraphicSettings)
		Me._tabOptions_TabPage0.Controls.Add(Me.cmdOptions3DSetColors)
		Me._tabOptions_TabPage0.Location = New System.Drawing.Point(4, 40)
		Me._tabOptions_TabPage0.Margin = New System.Windows.Forms.Padding(2)
		Me._tabOptions_TabPage0.Name = "_tabOptions_TabPage0"
		Me._tabOptions_TabPage0.Size = New System.Drawing.Size(468, 471)
		Me._tabOptions_TabPage0.TabIndex = 0
		Me._tabOptions_TabPage0.Text = "Graphics"
		Me._tabOptions_TabPage0.UseVisualStyleBackColor = True
		'
		'lblOptionsGraphicsHints
		'
		Me.lblOptionsGraphicsHints.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsGraphicsHints.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsGraphicsHints.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsGraphicsHints.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsGraphicsHints.Location = New System.Drawing.Point(12, 245)
		Me.lblOptionsGraphicsHints.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsGraphicsHints.Name = "lblOptionsGraphicsHints"
		Me.lblOptionsGraphicsHints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsGraphicsHints.Size = New System.Drawing.Size(405, 68)
		Me.lblOptionsGraphicsHints.TabIndex = 0
		Me.lblOptionsGraphicsHints.Text = resources.GetString("lblOptionsGraphicsHints.Text")
		'
		'cmdOptions3DSetColors
		'
		Me.cmdOptions3DSetColors.Location = New System.Drawing.Point(16, 320)
		Me.cmdOptions3DSetColors.Name = "cmdOptions3DSetColors"
		Me.cmdOptions3DSetColors.Size = New System.Drawing.Size(160, 24)
		Me.cmdOptions3DSetColors.Text = "&Elevation Colors..."
		'
		'fraOptionsGraphicSettings
		'
		Me.fraOptionsGraphicSettings.BackColor = System.Drawing.SystemColors.Control
		Me.fraOptionsGraphicSettings.Controls.Add(Me.cmbMaxFontSize)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.cmbMaxFontZoom)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.cmbMinFontZoom)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.cmbMaxPointZoom)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.cmbMinPointZoom)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.cmbOptionsPan)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.cmbOptionsZoom)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.cmdOptionsBackColorBrowse)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.Label9)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.Label8)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.Label7)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.Label6)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.Label4)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.Label3)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.Label2)
		Me.fraOptionsGraphicSettings.Controls.Add(Me.Label1)
		Me.fraOptionsGraphicSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraOptionsGraphicSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraOptionsGraphicSettings.Location = New System.Drawing.Point(16, 10)
		Me.fraOptionsGraphicSettings.Margin = New System.Windows.Forms.Padding(2)
		Me.fraOptionsGraphicSettings.Name = "fraOptionsGraphicSettings"
		Me.fraOptionsGraphicSettings.Padding = New System.Windows.Forms.Padding(2)
		Me.fraOptionsGraphicSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraOptionsGraphicSettings.Size = New System.Drawing.Size(401, 221)
		Me.fraOptionsGraphicSettings.TabIndex = 0
		Me.fraOptionsGraphicSettings.TabStop = False
		Me.fraOptionsGraphicSettings.Text = "Settings"
		'
		'cmbMaxFontSize
		'
		Me.cmbMaxFontSize.BackColor = System.Drawing.SystemColors.Window
		Me.cmbMaxFontSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbMaxFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMaxFontSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbMaxFontSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbMaxFontSize.Location = New System.Drawing.Point(256, 189)
		Me.cmbMaxFontSize.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbMaxFontSize.Name = "cmbMaxFontSize"
		Me.cmbMaxFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbMaxFontSize.Size = New System.Drawing.Size(66, 24)
		Me.cmbMaxFontSize.TabIndex = 8
		'
		'cmbMaxFontZoom
		'
		Me.cmbMaxFontZoom.BackColor = System.Drawing.SystemColors.Window
		Me.cmbMaxFontZoom.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbMaxFontZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMaxFontZoom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbMaxFontZoom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbMaxFontZoom.Location = New System.Drawing.Point(256, 161)
		Me.cmbMaxFontZoom.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbMaxFontZoom.Name = "cmbMaxFontZoom"
		Me.cmbMaxFontZoom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbMaxFontZoom.Size = New System.Drawing.Size(66, 24)
		Me.cmbMaxFontZoom.TabIndex = 7
		'
		'cmbMinFontZoom
		'
		Me.cmbMinFontZoom.BackColor = System.Drawing.SystemColors.Window
		Me.cmbMinFontZoom.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbMinFontZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMinFontZoom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbMinFontZoom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbMinFontZoom.Items.AddRange(New Object() {"25%", "50%", "75%", "100%", "125%", "150%", "175%", "200%"})
		Me.cmbMinFontZoom.Location = New System.Drawing.Point(256, 134)
		Me.cmbMinFontZoom.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbMinFontZoom.Name = "cmbMinFontZoom"
		Me.cmbMinFontZoom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbMinFontZoom.Size = New System.Drawing.Size(66, 24)
		Me.cmbMinFontZoom.TabIndex = 6
		'
		'cmbMaxPointZoom
		'
		Me.cmbMaxPointZoom.BackColor = System.Drawing.SystemColors.Window
		Me.cmbMaxPointZoom.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbMaxPointZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMaxPointZoom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbMaxPointZoom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbMaxPointZoom.Location = New System.Drawing.Point(256, 105)
		Me.cmbMaxPointZoom.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbMaxPointZoom.Name = "cmbMaxPointZoom"
		Me.cmbMaxPointZoom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbMaxPointZoom.Size = New System.Drawing.Size(66, 24)
		Me.cmbMaxPointZoom.TabIndex = 5
		'
		'cmbMinPointZoom
		'
		Me.cmbMinPointZoom.BackColor = System.Drawing.SystemColors.Window
		Me.cmbMinPointZoom.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbMinPointZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMinPointZoom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbMinPointZoom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbMinPointZoom.Items.AddRange(New Object() {"25%", "50%", "75%", "100%", "125%", "150%", "175%", "200%"})
		Me.cmbMinPointZoom.Location = New System.Drawing.Point(256, 79)
		Me.cmbMinPointZoom.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbMinPointZoom.Name = "cmbMinPointZoom"
		Me.cmbMinPointZoom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbMinPointZoom.Size = New System.Drawing.Size(66, 24)
		Me.cmbMinPointZoom.TabIndex = 4
		'
		'cmbOptionsPan
		'
		Me.cmbOptionsPan.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOptionsPan.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOptionsPan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsPan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOptionsPan.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOptionsPan.Items.AddRange(New Object() {"2%", "4%", "6%", "8%", "10%", "15%", "20%", "25%", "30%", "35%", "40%", "45%", "50%"})
		Me.cmbOptionsPan.Location = New System.Drawing.Point(329, 52)
		Me.cmbOptionsPan.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsPan.Name = "cmbOptionsPan"
		Me.cmbOptionsPan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOptionsPan.Size = New System.Drawing.Size(56, 24)
		Me.cmbOptionsPan.TabIndex = 3
		'
		'cmbOptionsZoom
		'
		Me.cmbOptionsZoom.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOptionsZoom.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOptionsZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsZoom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOptionsZoom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOptionsZoom.Items.AddRange(New Object() {"2%", "4%", "6%", "8%", "10%", "15%", "20%", "25%", "30%", "35%", "40%", "45%", "50%"})
		Me.cmbOptionsZoom.Location = New System.Drawing.Point(144, 52)
		Me.cmbOptionsZoom.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsZoom.Name = "cmbOptionsZoom"
		Me.cmbOptionsZoom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOptionsZoom.Size = New System.Drawing.Size(56, 24)
		Me.cmbOptionsZoom.TabIndex = 1
		'
		'cmdOptionsBackColorBrowse
		'
		Me.cmdOptionsBackColorBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsBackColorBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsBackColorBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsBackColorBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsBackColorBrowse.Location = New System.Drawing.Point(144, 20)
		Me.cmdOptionsBackColorBrowse.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsBackColorBrowse.Name = "cmdOptionsBackColorBrowse"
		Me.cmdOptionsBackColorBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsBackColorBrowse.Size = New System.Drawing.Size(58, 25)
		Me.cmdOptionsBackColorBrowse.TabIndex = 0
		Me.cmdOptionsBackColorBrowse.UseVisualStyleBackColor = False
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(16, 191)
		Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(225, 18)
		Me.Label9.TabIndex = 106
		Me.Label9.Text = "Maximum Font Size:"
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(16, 164)
		Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(225, 18)
		Me.Label8.TabIndex = 104
		Me.Label8.Text = "Scale Factor for Text Size:"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(16, 109)
		Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(225, 18)
		Me.Label7.TabIndex = 100
		Me.Label7.Text = "Scale Factor for Point Size:"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(16, 138)
		Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(225, 18)
		Me.Label6.TabIndex = 102
		Me.Label6.Text = "Minimum Zoom For Text Display:"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(16, 82)
		Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(225, 18)
		Me.Label4.TabIndex = 98
		Me.Label4.Text = "Minimum Zoom For Point Display:"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 24)
		Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(152, 20)
		Me.Label3.TabIndex = 110
		Me.Label3.Text = "Background Color:"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(215, 55)
		Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(104, 21)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Pan Increment:"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 55)
		Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(112, 18)
		Me.Label1.TabIndex = 108
		Me.Label1.Text = "Zoom Increment:"
		'
		'_tabOptions_TabPage1
		'
		Me._tabOptions_TabPage1.Controls.Add(Me.fraOptionsLines)
		Me._tabOptions_TabPage1.Controls.Add(Me.fraOptionsPoints)
		Me._tabOptions_TabPage1.Location = New System.Drawing.Point(4, 40)
		Me._tabOptions_TabPage1.Margin = New System.Windows.Forms.Padding(2)
		Me._tabOptions_TabPage1.Name = "_tabOptions_TabPage1"
		Me._tabOptions_TabPage1.Size = New System.Drawing.Size(468, 471)
		Me._tabOptions_TabPage1.TabIndex = 1
		Me._tabOptions_TabPage1.Text = "Redundant Data"
		Me._tabOptions_TabPage1.UseVisualStyleBackColor = True
		'
		'fraOptionsLines
		'
		Me.fraOptionsLines.BackColor = System.Drawing.SystemColors.Control
		Me.fraOptionsLines.Controls.Add(Me.cmbOptionsLineThickness)
		Me.fraOptionsLines.Controls.Add(Me.cmbOptionsLineType)
		Me.fraOptionsLines.Controls.Add(Me.cmdOptionsLineColorBrowse)
		Me.fraOptionsLines.Controls.Add(Me.lblOptionsLineThickness)
		Me.fraOptionsLines.Controls.Add(Me.lblOptionsLineColor)
		Me.fraOptionsLines.Controls.Add(Me.lblOptionsLineType)
		Me.fraOptionsLines.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraOptionsLines.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraOptionsLines.Location = New System.Drawing.Point(16, 140)
		Me.fraOptionsLines.Margin = New System.Windows.Forms.Padding(2)
		Me.fraOptionsLines.Name = "fraOptionsLines"
		Me.fraOptionsLines.Padding = New System.Windows.Forms.Padding(2)
		Me.fraOptionsLines.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraOptionsLines.Size = New System.Drawing.Size(274, 121)
		Me.fraOptionsLines.TabIndex = 8
		Me.fraOptionsLines.TabStop = False
		Me.fraOptionsLines.Text = " Redundant Line Settings "
		'
		'cmbOptionsLineThickness
		'
		Me.cmbOptionsLineThickness.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbOptionsLineThickness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsLineThickness.FormattingEnabled = True
		Me.cmbOptionsLineThickness.ImageList = Me.ilLineWidth
		Me.cmbOptionsLineThickness.Location = New System.Drawing.Point(98, 21)
		Me.cmbOptionsLineThickness.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsLineThickness.Name = "cmbOptionsLineThickness"
		Me.cmbOptionsLineThickness.Size = New System.Drawing.Size(154, 24)
		Me.cmbOptionsLineThickness.TabIndex = 0
		'
		'cmbOptionsLineType
		'
		Me.cmbOptionsLineType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbOptionsLineType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsLineType.FormattingEnabled = True
		Me.cmbOptionsLineType.ImageList = Me.ilLineStyle
		Me.cmbOptionsLineType.Location = New System.Drawing.Point(98, 85)
		Me.cmbOptionsLineType.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsLineType.Name = "cmbOptionsLineType"
		Me.cmbOptionsLineType.Size = New System.Drawing.Size(154, 24)
		Me.cmbOptionsLineType.TabIndex = 2
		'
		'cmdOptionsLineColorBrowse
		'
		Me.cmdOptionsLineColorBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsLineColorBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsLineColorBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsLineColorBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsLineColorBrowse.Location = New System.Drawing.Point(98, 52)
		Me.cmdOptionsLineColorBrowse.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsLineColorBrowse.Name = "cmdOptionsLineColorBrowse"
		Me.cmdOptionsLineColorBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsLineColorBrowse.Size = New System.Drawing.Size(58, 25)
		Me.cmdOptionsLineColorBrowse.TabIndex = 1
		Me.cmdOptionsLineColorBrowse.UseVisualStyleBackColor = False
		'
		'lblOptionsLineThickness
		'
		Me.lblOptionsLineThickness.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsLineThickness.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsLineThickness.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsLineThickness.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsLineThickness.Location = New System.Drawing.Point(10, 25)
		Me.lblOptionsLineThickness.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsLineThickness.Name = "lblOptionsLineThickness"
		Me.lblOptionsLineThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsLineThickness.Size = New System.Drawing.Size(76, 18)
		Me.lblOptionsLineThickness.TabIndex = 9
		Me.lblOptionsLineThickness.Text = "Thickness:"
		'
		'lblOptionsLineColor
		'
		Me.lblOptionsLineColor.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsLineColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsLineColor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsLineColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsLineColor.Location = New System.Drawing.Point(10, 56)
		Me.lblOptionsLineColor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsLineColor.Name = "lblOptionsLineColor"
		Me.lblOptionsLineColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsLineColor.Size = New System.Drawing.Size(46, 18)
		Me.lblOptionsLineColor.TabIndex = 10
		Me.lblOptionsLineColor.Text = "Color:"
		'
		'lblOptionsLineType
		'
		Me.lblOptionsLineType.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsLineType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsLineType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsLineType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsLineType.Location = New System.Drawing.Point(10, 89)
		Me.lblOptionsLineType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsLineType.Name = "lblOptionsLineType"
		Me.lblOptionsLineType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsLineType.Size = New System.Drawing.Size(71, 26)
		Me.lblOptionsLineType.TabIndex = 13
		Me.lblOptionsLineType.Text = "Line Style:"
		'
		'fraOptionsPoints
		'
		Me.fraOptionsPoints.BackColor = System.Drawing.SystemColors.Control
		Me.fraOptionsPoints.Controls.Add(Me.cmbOptionsPointSymbol)
		Me.fraOptionsPoints.Controls.Add(Me.cmdOptionsPointColorBrowse)
		Me.fraOptionsPoints.Controls.Add(Me.cmbOptionsPointSize)
		Me.fraOptionsPoints.Controls.Add(Me.lblOptionsPointSymbol)
		Me.fraOptionsPoints.Controls.Add(Me.lblOptionsPointColor)
		Me.fraOptionsPoints.Controls.Add(Me.lblOptionsPointSize)
		Me.fraOptionsPoints.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraOptionsPoints.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraOptionsPoints.Location = New System.Drawing.Point(16, 10)
		Me.fraOptionsPoints.Margin = New System.Windows.Forms.Padding(2)
		Me.fraOptionsPoints.Name = "fraOptionsPoints"
		Me.fraOptionsPoints.Padding = New System.Windows.Forms.Padding(2)
		Me.fraOptionsPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraOptionsPoints.Size = New System.Drawing.Size(274, 121)
		Me.fraOptionsPoints.TabIndex = 2
		Me.fraOptionsPoints.TabStop = False
		Me.fraOptionsPoints.Text = " Redundant Point Settings "
		'
		'cmbOptionsPointSymbol
		'
		Me.cmbOptionsPointSymbol.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOptionsPointSymbol.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOptionsPointSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsPointSymbol.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOptionsPointSymbol.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOptionsPointSymbol.Items.AddRange(New Object() {"Point", "Circle", "Triangle", "Square", "Diamond", "Caret", "Hexagon", "X"})
		Me.cmbOptionsPointSymbol.Location = New System.Drawing.Point(98, 85)
		Me.cmbOptionsPointSymbol.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsPointSymbol.Name = "cmbOptionsPointSymbol"
		Me.cmbOptionsPointSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOptionsPointSymbol.Size = New System.Drawing.Size(96, 24)
		Me.cmbOptionsPointSymbol.TabIndex = 2
		'
		'cmdOptionsPointColorBrowse
		'
		Me.cmdOptionsPointColorBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsPointColorBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsPointColorBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsPointColorBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsPointColorBrowse.Location = New System.Drawing.Point(98, 52)
		Me.cmdOptionsPointColorBrowse.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsPointColorBrowse.Name = "cmdOptionsPointColorBrowse"
		Me.cmdOptionsPointColorBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsPointColorBrowse.Size = New System.Drawing.Size(58, 25)
		Me.cmdOptionsPointColorBrowse.TabIndex = 1
		Me.cmdOptionsPointColorBrowse.UseVisualStyleBackColor = False
		'
		'cmbOptionsPointSize
		'
		Me.cmbOptionsPointSize.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOptionsPointSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOptionsPointSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsPointSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOptionsPointSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOptionsPointSize.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "12", "14", "16", "18", "20"})
		Me.cmbOptionsPointSize.Location = New System.Drawing.Point(98, 21)
		Me.cmbOptionsPointSize.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsPointSize.Name = "cmbOptionsPointSize"
		Me.cmbOptionsPointSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOptionsPointSize.Size = New System.Drawing.Size(56, 24)
		Me.cmbOptionsPointSize.TabIndex = 0
		'
		'lblOptionsPointSymbol
		'
		Me.lblOptionsPointSymbol.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsPointSymbol.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsPointSymbol.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsPointSymbol.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsPointSymbol.Location = New System.Drawing.Point(10, 88)
		Me.lblOptionsPointSymbol.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsPointSymbol.Name = "lblOptionsPointSymbol"
		Me.lblOptionsPointSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsPointSymbol.Size = New System.Drawing.Size(81, 18)
		Me.lblOptionsPointSymbol.TabIndex = 80
		Me.lblOptionsPointSymbol.Text = "Symbology:"
		'
		'lblOptionsPointColor
		'
		Me.lblOptionsPointColor.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsPointColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsPointColor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsPointColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsPointColor.Location = New System.Drawing.Point(10, 56)
		Me.lblOptionsPointColor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsPointColor.Name = "lblOptionsPointColor"
		Me.lblOptionsPointColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsPointColor.Size = New System.Drawing.Size(46, 18)
		Me.lblOptionsPointColor.TabIndex = 5
		Me.lblOptionsPointColor.Text = "Color:"
		'
		'lblOptionsPointSize
		'
		Me.lblOptionsPointSize.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsPointSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsPointSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsPointSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsPointSize.Location = New System.Drawing.Point(10, 25)
		Me.lblOptionsPointSize.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsPointSize.Name = "lblOptionsPointSize"
		Me.lblOptionsPointSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsPointSize.Size = New System.Drawing.Size(38, 18)
		Me.lblOptionsPointSize.TabIndex = 3
		Me.lblOptionsPointSize.Text = "Size:"
		'
		'_tabOptions_TabPage2
		'
		Me._tabOptions_TabPage2.Controls.Add(Me.fraOptionPCTTextSettings)
		Me._tabOptions_TabPage2.Controls.Add(Me.chkOptionsPCTCurrentSettings)
		Me._tabOptions_TabPage2.Controls.Add(Me.fraOptionsPCTPointSettings)
		Me._tabOptions_TabPage2.Controls.Add(Me.fraOptionsPCTChainSettings)
		Me._tabOptions_TabPage2.Location = New System.Drawing.Point(4, 40)
		Me._tabOptions_TabPage2.Margin = New System.Windows.Forms.Padding(2)
		Me._tabOptions_TabPage2.Name = "_tabOptions_TabPage2"
		Me._tabOptions_TabPage2.Size = New System.Drawing.Size(468, 471)
		Me._tabOptions_TabPage2.TabIndex = 2
		Me._tabOptions_TabPage2.Text = "Points, Chains, && Text"
		Me._tabOptions_TabPage2.UseVisualStyleBackColor = True
		'
		'fraOptionPCTTextSettings
		'
		Me.fraOptionPCTTextSettings.BackColor = System.Drawing.SystemColors.Control
		Me.fraOptionPCTTextSettings.Controls.Add(Me.cmbOptionsTextFont)
		Me.fraOptionPCTTextSettings.Controls.Add(Me.txtOptionsTextSize)
		Me.fraOptionPCTTextSettings.Controls.Add(Me.cmdOptionsTextColorBrowse)
		Me.fraOptionPCTTextSettings.Controls.Add(Me.lblOptionsTextFont)
		Me.fraOptionPCTTextSettings.Controls.Add(Me.lblOptionsTextSize)
		Me.fraOptionPCTTextSettings.Controls.Add(Me.lblOptionsTextColor)
		Me.fraOptionPCTTextSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraOptionPCTTextSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraOptionPCTTextSettings.Location = New System.Drawing.Point(8, 211)
		Me.fraOptionPCTTextSettings.Margin = New System.Windows.Forms.Padding(2)
		Me.fraOptionPCTTextSettings.Name = "fraOptionPCTTextSettings"
		Me.fraOptionPCTTextSettings.Padding = New System.Windows.Forms.Padding(2)
		Me.fraOptionPCTTextSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraOptionPCTTextSettings.Size = New System.Drawing.Size(428, 65)
		Me.fraOptionPCTTextSettings.TabIndex = 3
		Me.fraOptionPCTTextSettings.TabStop = False
		Me.fraOptionPCTTextSettings.Text = "Text Settings"
		'
		'cmbOptionsTextFont
		'
		Me.cmbOptionsTextFont.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOptionsTextFont.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOptionsTextFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsTextFont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOptionsTextFont.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOptionsTextFont.Items.AddRange(New Object() {"Arial", "Courier New", "Times New Roman"})
		Me.cmbOptionsTextFont.Location = New System.Drawing.Point(156, 26)
		Me.cmbOptionsTextFont.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsTextFont.Name = "cmbOptionsTextFont"
		Me.cmbOptionsTextFont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOptionsTextFont.Size = New System.Drawing.Size(146, 24)
		Me.cmbOptionsTextFont.TabIndex = 3
		'
		'txtOptionsTextSize
		'
		Me.txtOptionsTextSize.AcceptsReturn = True
		Me.txtOptionsTextSize.BackColor = System.Drawing.SystemColors.Window
		Me.txtOptionsTextSize.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOptionsTextSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtOptionsTextSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOptionsTextSize.Location = New System.Drawing.Point(54, 25)
		Me.txtOptionsTextSize.Margin = New System.Windows.Forms.Padding(2)
		Me.txtOptionsTextSize.MaxLength = 0
		Me.txtOptionsTextSize.Name = "txtOptionsTextSize"
		Me.txtOptionsTextSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOptionsTextSize.Size = New System.Drawing.Size(42, 23)
		Me.txtOptionsTextSize.TabIndex = 1
		'
		'cmdOptionsTextColorBrowse
		'
		Me.cmdOptionsTextColorBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsTextColorBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsTextColorBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsTextColorBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsTextColorBrowse.Location = New System.Drawing.Point(371, 26)
		Me.cmdOptionsTextColorBrowse.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsTextColorBrowse.Name = "cmdOptionsTextColorBrowse"
		Me.cmdOptionsTextColorBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsTextColorBrowse.Size = New System.Drawing.Size(48, 25)
		Me.cmdOptionsTextColorBrowse.TabIndex = 5
		Me.cmdOptionsTextColorBrowse.UseVisualStyleBackColor = False
		'
		'lblOptionsTextFont
		'
		Me.lblOptionsTextFont.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsTextFont.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsTextFont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsTextFont.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsTextFont.Location = New System.Drawing.Point(108, 29)
		Me.lblOptionsTextFont.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsTextFont.Name = "lblOptionsTextFont"
		Me.lblOptionsTextFont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsTextFont.Size = New System.Drawing.Size(44, 18)
		Me.lblOptionsTextFont.TabIndex = 2
		Me.lblOptionsTextFont.Text = "Font:"
		'
		'lblOptionsTextSize
		'
		Me.lblOptionsTextSize.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsTextSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsTextSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsTextSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsTextSize.Location = New System.Drawing.Point(5, 29)
		Me.lblOptionsTextSize.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsTextSize.Name = "lblOptionsTextSize"
		Me.lblOptionsTextSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsTextSize.Size = New System.Drawing.Size(44, 18)
		Me.lblOptionsTextSize.TabIndex = 0
		Me.lblOptionsTextSize.Text = "Size:"
		'
		'lblOptionsTextColor
		'
		Me.lblOptionsTextColor.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsTextColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsTextColor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsTextColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsTextColor.Location = New System.Drawing.Point(322, 30)
		Me.lblOptionsTextColor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsTextColor.Name = "lblOptionsTextColor"
		Me.lblOptionsTextColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsTextColor.Size = New System.Drawing.Size(46, 18)
		Me.lblOptionsTextColor.TabIndex = 4
		Me.lblOptionsTextColor.Text = "Color:"
		'
		'chkOptionsPCTCurrentSettings
		'
		Me.chkOptionsPCTCurrentSettings.BackColor = System.Drawing.SystemColors.Control
		Me.chkOptionsPCTCurrentSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOptionsPCTCurrentSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOptionsPCTCurrentSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOptionsPCTCurrentSettings.Location = New System.Drawing.Point(15, 12)
		Me.chkOptionsPCTCurrentSettings.Margin = New System.Windows.Forms.Padding(2)
		Me.chkOptionsPCTCurrentSettings.Name = "chkOptionsPCTCurrentSettings"
		Me.chkOptionsPCTCurrentSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOptionsPCTCurrentSettings.Size = New System.Drawing.Size(174, 26)
		Me.chkOptionsPCTCurrentSettings.TabIndex = 0
		Me.chkOptionsPCTCurrentSettings.Text = "Use Current Settings"
		Me.chkOptionsPCTCurrentSettings.UseVisualStyleBackColor = False
		'
		'fraOptionsPCTPointSettings
		'
		Me.fraOptionsPCTPointSettings.BackColor = System.Drawing.SystemColors.Control
		Me.fraOptionsPCTPointSettings.Controls.Add(Me.cmbOptionsGeomPointSymbol)
		Me.fraOptionsPCTPointSettings.Controls.Add(Me.txtOptionsGeomPointSize)
		Me.fraOptionsPCTPointSettings.Controls.Add(Me.cmdOptionsGeomPointColorBrowse)
		Me.fraOptionsPCTPointSettings.Controls.Add(Me.lblOptionsGeomPointSymbol)
		Me.fraOptionsPCTPointSettings.Controls.Add(Me.lblOptionsGeomPointSize)
		Me.fraOptionsPCTPointSettings.Controls.Add(Me.lblOptionsGeomPointColor)
		Me.fraOptionsPCTPointSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraOptionsPCTPointSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraOptionsPCTPointSettings.Location = New System.Drawing.Point(8, 44)
		Me.fraOptionsPCTPointSettings.Margin = New System.Windows.Forms.Padding(2)
		Me.fraOptionsPCTPointSettings.Name = "fraOptionsPCTPointSettings"
		Me.fraOptionsPCTPointSettings.Padding = New System.Windows.Forms.Padding(2)
		Me.fraOptionsPCTPointSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraOptionsPCTPointSettings.Size = New System.Drawing.Size(428, 65)
		Me.fraOptionsPCTPointSettings.TabIndex = 1
		Me.fraOptionsPCTPointSettings.TabStop = False
		Me.fraOptionsPCTPointSettings.Text = "Point Settings"
		'
		'cmbOptionsGeomPointSymbol
		'
		Me.cmbOptionsGeomPointSymbol.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOptionsGeomPointSymbol.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOptionsGeomPointSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsGeomPointSymbol.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOptionsGeomPointSymbol.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOptionsGeomPointSymbol.Items.AddRange(New Object() {"Point", "Circle", "Triangle", "Square", "Diamond", "Caret", "Hexagon", "X"})
		Me.cmbOptionsGeomPointSymbol.Location = New System.Drawing.Point(206, 20)
		Me.cmbOptionsGeomPointSymbol.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsGeomPointSymbol.Name = "cmbOptionsGeomPointSymbol"
		Me.cmbOptionsGeomPointSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOptionsGeomPointSymbol.Size = New System.Drawing.Size(96, 24)
		Me.cmbOptionsGeomPointSymbol.TabIndex = 3
		'
		'txtOptionsGeomPointSize
		'
		Me.txtOptionsGeomPointSize.AcceptsReturn = True
		Me.txtOptionsGeomPointSize.BackColor = System.Drawing.SystemColors.Window
		Me.txtOptionsGeomPointSize.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOptionsGeomPointSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtOptionsGeomPointSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOptionsGeomPointSize.Location = New System.Drawing.Point(54, 20)
		Me.txtOptionsGeomPointSize.Margin = New System.Windows.Forms.Padding(2)
		Me.txtOptionsGeomPointSize.MaxLength = 0
		Me.txtOptionsGeomPointSize.Name = "txtOptionsGeomPointSize"
		Me.txtOptionsGeomPointSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOptionsGeomPointSize.Size = New System.Drawing.Size(42, 23)
		Me.txtOptionsGeomPointSize.TabIndex = 1
		'
		'cmdOptionsGeomPointColorBrowse
		'
		Me.cmdOptionsGeomPointColorBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsGeomPointColorBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsGeomPointColorBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsGeomPointColorBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsGeomPointColorBrowse.Location = New System.Drawing.Point(371, 20)
		Me.cmdOptionsGeomPointColorBrowse.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsGeomPointColorBrowse.Name = "cmdOptionsGeomPointColorBrowse"
		Me.cmdOptionsGeomPointColorBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsGeomPointColorBrowse.Size = New System.Drawing.Size(48, 25)
		Me.cmdOptionsGeomPointColorBrowse.TabIndex = 5
		Me.cmdOptionsGeomPointColorBrowse.UseVisualStyleBackColor = False
		'
		'lblOptionsGeomPointSymbol
		'
		Me.lblOptionsGeomPointSymbol.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsGeomPointSymbol.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsGeomPointSymbol.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsGeomPointSymbol.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsGeomPointSymbol.Location = New System.Drawing.Point(120, 22)
		Me.lblOptionsGeomPointSymbol.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsGeomPointSymbol.Name = "lblOptionsGeomPointSymbol"
		Me.lblOptionsGeomPointSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsGeomPointSymbol.Size = New System.Drawing.Size(81, 18)
		Me.lblOptionsGeomPointSymbol.TabIndex = 2
		Me.lblOptionsGeomPointSymbol.Text = "Symbology:"
		'
		'lblOptionsGeomPointSize
		'
		Me.lblOptionsGeomPointSize.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsGeomPointSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsGeomPointSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsGeomPointSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsGeomPointSize.Location = New System.Drawing.Point(5, 22)
		Me.lblOptionsGeomPointSize.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsGeomPointSize.Name = "lblOptionsGeomPointSize"
		Me.lblOptionsGeomPointSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsGeomPointSize.Size = New System.Drawing.Size(44, 18)
		Me.lblOptionsGeomPointSize.TabIndex = 0
		Me.lblOptionsGeomPointSize.Text = "Size:"
		'
		'lblOptionsGeomPointColor
		'
		Me.lblOptionsGeomPointColor.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsGeomPointColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsGeomPointColor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsGeomPointColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsGeomPointColor.Location = New System.Drawing.Point(322, 22)
		Me.lblOptionsGeomPointColor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsGeomPointColor.Name = "lblOptionsGeomPointColor"
		Me.lblOptionsGeomPointColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsGeomPointColor.Size = New System.Drawing.Size(46, 18)
		Me.lblOptionsGeomPointColor.TabIndex = 4
		Me.lblOptionsGeomPointColor.Text = "Color:"
		'
		'fraOptionsPCTChainSettings
		'
		Me.fraOptionsPCTChainSettings.BackColor = System.Drawing.SystemColors.Control
		Me.fraOptionsPCTChainSettings.Controls.Add(Me.imgcmbOptionsChainThickness)
		Me.fraOptionsPCTChainSettings.Controls.Add(Me.imgcmbOptionsChainType)
		Me.fraOptionsPCTChainSettings.Controls.Add(Me.Combo2)
		Me.fraOptionsPCTChainSettings.Controls.Add(Me.cmdOptionsChainColorBrowse)
		Me.fraOptionsPCTChainSettings.Controls.Add(Me.lblOptionsChainType)
		Me.fraOptionsPCTChainSettings.Controls.Add(Me.lblOptionsChainThickness)
		Me.fraOptionsPCTChainSettings.Controls.Add(Me.Label5)
		Me.fraOptionsPCTChainSettings.Controls.Add(Me.lblOptionsChainColor)
		Me.fraOptionsPCTChainSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraOptionsPCTChainSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraOptionsPCTChainSettings.Location = New System.Drawing.Point(8, 115)
		Me.fraOptionsPCTChainSettings.Margin = New System.Windows.Forms.Padding(2)
		Me.fraOptionsPCTChainSettings.Name = "fraOptionsPCTChainSettings"
		Me.fraOptionsPCTChainSettings.Padding = New System.Windows.Forms.Padding(2)
		Me.fraOptionsPCTChainSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraOptionsPCTChainSettings.Size = New System.Drawing.Size(428, 90)
		Me.fraOptionsPCTChainSettings.TabIndex = 2
		Me.fraOptionsPCTChainSettings.TabStop = False
		Me.fraOptionsPCTChainSettings.Text = "Chain Settings"
		'
		'imgcmbOptionsChainThickness
		'
		Me.imgcmbOptionsChainThickness.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.imgcmbOptionsChainThickness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.imgcmbOptionsChainThickness.FormattingEnabled = True
		Me.imgcmbOptionsChainThickness.ImageList = Me.ilLineWidth
		Me.imgcmbOptionsChainThickness.Location = New System.Drawing.Point(79, 21)
		Me.imgcmbOptionsChainThickness.Margin = New System.Windows.Forms.Padding(2)
		Me.imgcmbOptionsChainThickness.Name = "imgcmbOptionsChainThickness"
		Me.imgcmbOptionsChainThickness.Size = New System.Drawing.Size(154, 24)
		Me.imgcmbOptionsChainThickness.TabIndex = 1
		'
		'imgcmbOptionsChainType
		'
		Me.imgcmbOptionsChainType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.imgcmbOptionsChainType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.imgcmbOptionsChainType.FormattingEnabled = True
		Me.imgcmbOptionsChainType.ImageList = Me.ilLineStyle
		Me.imgcmbOptionsChainType.Location = New System.Drawing.Point(79, 54)
		Me.imgcmbOptionsChainType.Margin = New System.Windows.Forms.Padding(2)
		Me.imgcmbOptionsChainType.Name = "imgcmbOptionsChainType"
		Me.imgcmbOptionsChainType.Size = New System.Drawing.Size(154, 24)
		Me.imgcmbOptionsChainType.TabIndex = 5
		'
		'Combo2
		'
		Me.Combo2.BackColor = System.Drawing.SystemColors.Window
		Me.Combo2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Combo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.Combo2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Combo2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Combo2.Items.AddRange(New Object() {"Solid", "Dash", "Dot", "DashDot", "DashDotDot"})
		Me.Combo2.Location = New System.Drawing.Point(192, 96)
		Me.Combo2.Margin = New System.Windows.Forms.Padding(2)
		Me.Combo2.Name = "Combo2"
		Me.Combo2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Combo2.Size = New System.Drawing.Size(96, 24)
		Me.Combo2.TabIndex = 3
		'
		'cmdOptionsChainColorBrowse
		'
		Me.cmdOptionsChainColorBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsChainColorBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsChainColorBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsChainColorBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsChainColorBrowse.Location = New System.Drawing.Point(371, 24)
		Me.cmdOptionsChainColorBrowse.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsChainColorBrowse.Name = "cmdOptionsChainColorBrowse"
		Me.cmdOptionsChainColorBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsChainColorBrowse.Size = New System.Drawing.Size(48, 25)
		Me.cmdOptionsChainColorBrowse.TabIndex = 3
		Me.cmdOptionsChainColorBrowse.UseVisualStyleBackColor = False
		'
		'lblOptionsChainType
		'
		Me.lblOptionsChainType.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsChainType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsChainType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsChainType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsChainType.Location = New System.Drawing.Point(5, 58)
		Me.lblOptionsChainType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsChainType.Name = "lblOptionsChainType"
		Me.lblOptionsChainType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsChainType.Size = New System.Drawing.Size(79, 20)
		Me.lblOptionsChainType.TabIndex = 4
		Me.lblOptionsChainType.Text = "Line Style:"
		'
		'lblOptionsChainThickness
		'
		Me.lblOptionsChainThickness.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsChainThickness.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsChainThickness.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsChainThickness.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsChainThickness.Location = New System.Drawing.Point(5, 24)
		Me.lblOptionsChainThickness.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsChainThickness.Name = "lblOptionsChainThickness"
		Me.lblOptionsChainThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsChainThickness.Size = New System.Drawing.Size(91, 18)
		Me.lblOptionsChainThickness.TabIndex = 0
		Me.lblOptionsChainThickness.Text = "Thickness:"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(144, 96)
		Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(49, 18)
		Me.Label5.TabIndex = 5
		Me.Label5.Text = "Linetype:"
		'
		'lblOptionsChainColor
		'
		Me.lblOptionsChainColor.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsChainColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsChainColor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsChainColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsChainColor.Location = New System.Drawing.Point(322, 28)
		Me.lblOptionsChainColor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsChainColor.Name = "lblOptionsChainColor"
		Me.lblOptionsChainColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsChainColor.Size = New System.Drawing.Size(46, 18)
		Me.lblOptionsChainColor.TabIndex = 2
		Me.lblOptionsChainColor.Text = "Color:"
		'
		'_tabOptions_TabPage3
		'
		Me._tabOptions_TabPage3.Controls.Add(Me.imgcmbOptionsHALineWeight)
		Me._tabOptions_TabPage3.Controls.Add(Me.imgcmbOptionsHALineStyle)
		Me._tabOptions_TabPage3.Controls.Add(Me.cmbOptionsHAPCPTSymbol)
		Me._tabOptions_TabPage3.Controls.Add(Me.cmbOptionsHAPISymbol)
		Me._tabOptions_TabPage3.Controls.Add(Me.txtOptionsHASymbolScale)
		Me._tabOptions_TabPage3.Controls.Add(Me.txtOptionsHAAnnotationScale)
		Me._tabOptions_TabPage3.Controls.Add(Me.cmbOptionsHAAnnotationFont)
		Me._tabOptions_TabPage3.Controls.Add(Me.cmdOptionsHAColorBrowse)
		Me._tabOptions_TabPage3.Controls.Add(Me.GroupBox18)
		Me._tabOptions_TabPage3.Location = New System.Drawing.Point(4, 40)
		Me._tabOptions_TabPage3.Margin = New System.Windows.Forms.Padding(2)
		Me._tabOptions_TabPage3.Name = "_tabOptions_TabPage3"
		Me._tabOptions_TabPage3.Size = New System.Drawing.Size(468, 471)
		Me._tabOptions_TabPage3.TabIndex = 3
		Me._tabOptions_TabPage3.Text = "Horizontal Alignments"
		Me._tabOptions_TabPage3.UseVisualStyleBackColor = True
		'
		'imgcmbOptionsHALineWeight
		'
		Me.imgcmbOptionsHALineWeight.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.imgcmbOptionsHALineWeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.imgcmbOptionsHALineWeight.FormattingEnabled = True
		Me.imgcmbOptionsHALineWeight.ImageList = Me.ilLineWidth
		Me.imgcmbOptionsHALineWeight.Location = New System.Drawing.Point(211, 145)
		Me.imgcmbOptionsHALineWeight.Margin = New System.Windows.Forms.Padding(2)
		Me.imgcmbOptionsHALineWeight.Name = "imgcmbOptionsHALineWeight"
		Me.imgcmbOptionsHALineWeight.Size = New System.Drawing.Size(126, 24)
		Me.imgcmbOptionsHALineWeight.TabIndex = 2
		'
		'imgcmbOptionsHALineStyle
		'
		Me.imgcmbOptionsHALineStyle.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.imgcmbOptionsHALineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.imgcmbOptionsHALineStyle.FormattingEnabled = True
		Me.imgcmbOptionsHALineStyle.ImageList = Me.ilLineStyle
		Me.imgcmbOptionsHALineStyle.Location = New System.Drawing.Point(211, 114)
		Me.imgcmbOptionsHALineStyle.Margin = New System.Windows.Forms.Padding(2)
		Me.imgcmbOptionsHALineStyle.Name = "imgcmbOptionsHALineStyle"
		Me.imgcmbOptionsHALineStyle.Size = New System.Drawing.Size(126, 24)
		Me.imgcmbOptionsHALineStyle.TabIndex = 1
		'
		'cmbOptionsHAPCPTSymbol
		'
		Me.cmbOptionsHAPCPTSymbol.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOptionsHAPCPTSymbol.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOptionsHAPCPTSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsHAPCPTSymbol.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOptionsHAPCPTSymbol.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOptionsHAPCPTSymbol.Items.AddRange(New Object() {"Point", "Circle", "Triangle", "Square", "Diamond", "Caret", "Hexagon", "X"})
		Me.cmbOptionsHAPCPTSymbol.Location = New System.Drawing.Point(211, 209)
		Me.cmbOptionsHAPCPTSymbol.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsHAPCPTSymbol.Name = "cmbOptionsHAPCPTSymbol"
		Me.cmbOptionsHAPCPTSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOptionsHAPCPTSymbol.Size = New System.Drawing.Size(126, 24)
		Me.cmbOptionsHAPCPTSymbol.TabIndex = 4
		'
		'cmbOptionsHAPISymbol
		'
		Me.cmbOptionsHAPISymbol.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOptionsHAPISymbol.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOptionsHAPISymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsHAPISymbol.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOptionsHAPISymbol.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOptionsHAPISymbol.Items.AddRange(New Object() {"Point", "Circle", "Triangle", "Square", "Diamond", "Caret", "Hexagon", "X"})
		Me.cmbOptionsHAPISymbol.Location = New System.Drawing.Point(211, 176)
		Me.cmbOptionsHAPISymbol.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsHAPISymbol.Name = "cmbOptionsHAPISymbol"
		Me.cmbOptionsHAPISymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOptionsHAPISymbol.Size = New System.Drawing.Size(126, 24)
		Me.cmbOptionsHAPISymbol.TabIndex = 3
		'
		'txtOptionsHASymbolScale
		'
		Me.txtOptionsHASymbolScale.AcceptsReturn = True
		Me.txtOptionsHASymbolScale.BackColor = System.Drawing.SystemColors.Window
		Me.txtOptionsHASymbolScale.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOptionsHASymbolScale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtOptionsHASymbolScale.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOptionsHASymbolScale.Location = New System.Drawing.Point(256, 241)
		Me.txtOptionsHASymbolScale.Margin = New System.Windows.Forms.Padding(2)
		Me.txtOptionsHASymbolScale.MaxLength = 0
		Me.txtOptionsHASymbolScale.Name = "txtOptionsHASymbolScale"
		Me.txtOptionsHASymbolScale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOptionsHASymbolScale.Size = New System.Drawing.Size(82, 23)
		Me.txtOptionsHASymbolScale.TabIndex = 5
		'
		'txtOptionsHAAnnotationScale
		'
		Me.txtOptionsHAAnnotationScale.AcceptsReturn = True
		Me.txtOptionsHAAnnotationScale.BackColor = System.Drawing.SystemColors.Window
		Me.txtOptionsHAAnnotationScale.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOptionsHAAnnotationScale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtOptionsHAAnnotationScale.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOptionsHAAnnotationScale.Location = New System.Drawing.Point(256, 304)
		Me.txtOptionsHAAnnotationScale.Margin = New System.Windows.Forms.Padding(2)
		Me.txtOptionsHAAnnotationScale.MaxLength = 0
		Me.txtOptionsHAAnnotationScale.Name = "txtOptionsHAAnnotationScale"
		Me.txtOptionsHAAnnotationScale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOptionsHAAnnotationScale.Size = New System.Drawing.Size(82, 23)
		Me.txtOptionsHAAnnotationScale.TabIndex = 7
		'
		'cmbOptionsHAAnnotationFont
		'
		Me.cmbOptionsHAAnnotationFont.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOptionsHAAnnotationFont.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOptionsHAAnnotationFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsHAAnnotationFont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOptionsHAAnnotationFont.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOptionsHAAnnotationFont.Items.AddRange(New Object() {"Arial", "Courier New", "Times New Roman"})
		Me.cmbOptionsHAAnnotationFont.Location = New System.Drawing.Point(211, 271)
		Me.cmbOptionsHAAnnotationFont.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsHAAnnotationFont.Name = "cmbOptionsHAAnnotationFont"
		Me.cmbOptionsHAAnnotationFont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOptionsHAAnnotationFont.Size = New System.Drawing.Size(126, 24)
		Me.cmbOptionsHAAnnotationFont.TabIndex = 6
		'
		'cmdOptionsHAColorBrowse
		'
		Me.cmdOptionsHAColorBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsHAColorBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsHAColorBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsHAColorBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsHAColorBrowse.Location = New System.Drawing.Point(296, 84)
		Me.cmdOptionsHAColorBrowse.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsHAColorBrowse.Name = "cmdOptionsHAColorBrowse"
		Me.cmdOptionsHAColorBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsHAColorBrowse.Size = New System.Drawing.Size(41, 25)
		Me.cmdOptionsHAColorBrowse.TabIndex = 0
		Me.cmdOptionsHAColorBrowse.UseVisualStyleBackColor = False
		'
		'GroupBox18
		'
		Me.GroupBox18.Controls.Add(Me.Label47)
		Me.GroupBox18.Controls.Add(Me.lblOptionsHAPISymbol)
		Me.GroupBox18.Controls.Add(Me.lblOptionsHAColor)
		Me.GroupBox18.Controls.Add(Me.lblOptionsHALineStyle)
		Me.GroupBox18.Controls.Add(Me.lblOptionsHALineWeight)
		Me.GroupBox18.Controls.Add(Me.lblOptionsHAPCPTSymbol)
		Me.GroupBox18.Controls.Add(Me.chkOptionsHAColor)
		Me.GroupBox18.Controls.Add(Me.chkOptionsHALineStyle)
		Me.GroupBox18.Controls.Add(Me.lblOptionsHACurrentSettings)
		Me.GroupBox18.Controls.Add(Me.chkOptionsHALineWeight)
		Me.GroupBox18.Controls.Add(Me.chkOptionsHASymbolScale)
		Me.GroupBox18.Controls.Add(Me.lblOptionsHASymbolScale)
		Me.GroupBox18.Controls.Add(Me.chkOptionsHAAnnotationFont)
		Me.GroupBox18.Controls.Add(Me.chkOptionsHAAnnotationScale)
		Me.GroupBox18.Controls.Add(Me.lblOptionsHAAnnotationFont)
		Me.GroupBox18.Controls.Add(Me.lblOptionsHAAnnotationScale)
		Me.GroupBox18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox18.Location = New System.Drawing.Point(9, 12)
		Me.GroupBox18.Margin = New System.Windows.Forms.Padding(4)
		Me.GroupBox18.Name = "GroupBox18"
		Me.GroupBox18.Padding = New System.Windows.Forms.Padding(4)
		Me.GroupBox18.Size = New System.Drawing.Size(449, 326)
		Me.GroupBox18.TabIndex = 70
		Me.GroupBox18.TabStop = False
		Me.GroupBox18.Text = "Alignment Settings"
		'
		'Label47
		'
		Me.Label47.BackColor = System.Drawing.SystemColors.Control
		Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label47.Location = New System.Drawing.Point(358, 16)
		Me.Label47.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label47.Name = "Label47"
		Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label47.Size = New System.Drawing.Size(36, 22)
		Me.Label47.TabIndex = 70
		Me.Label47.Text = "Use"
		'
		'lblOptionsHAPISymbol
		'
		Me.lblOptionsHAPISymbol.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsHAPISymbol.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsHAPISymbol.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsHAPISymbol.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsHAPISymbol.Location = New System.Drawing.Point(6, 160)
		Me.lblOptionsHAPISymbol.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsHAPISymbol.Name = "lblOptionsHAPISymbol"
		Me.lblOptionsHAPISymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsHAPISymbol.Size = New System.Drawing.Size(129, 18)
		Me.lblOptionsHAPISymbol.TabIndex = 64
		Me.lblOptionsHAPISymbol.Text = "PI Symbol:"
		'
		'lblOptionsHAColor
		'
		Me.lblOptionsHAColor.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsHAColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsHAColor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsHAColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsHAColor.Location = New System.Drawing.Point(6, 68)
		Me.lblOptionsHAColor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsHAColor.Name = "lblOptionsHAColor"
		Me.lblOptionsHAColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsHAColor.Size = New System.Drawing.Size(129, 18)
		Me.lblOptionsHAColor.TabIndex = 61
		Me.lblOptionsHAColor.Text = "Color:"
		'
		'lblOptionsHALineStyle
		'
		Me.lblOptionsHALineStyle.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsHALineStyle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsHALineStyle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsHALineStyle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsHALineStyle.Location = New System.Drawing.Point(6, 98)
		Me.lblOptionsHALineStyle.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsHALineStyle.Name = "lblOptionsHALineStyle"
		Me.lblOptionsHALineStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsHALineStyle.Size = New System.Drawing.Size(129, 18)
		Me.lblOptionsHALineStyle.TabIndex = 62
		Me.lblOptionsHALineStyle.Text = "Line Style:"
		'
		'lblOptionsHALineWeight
		'
		Me.lblOptionsHALineWeight.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsHALineWeight.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsHALineWeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsHALineWeight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsHALineWeight.Location = New System.Drawing.Point(6, 129)
		Me.lblOptionsHALineWeight.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsHALineWeight.Name = "lblOptionsHALineWeight"
		Me.lblOptionsHALineWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsHALineWeight.Size = New System.Drawing.Size(129, 18)
		Me.lblOptionsHALineWeight.TabIndex = 63
		Me.lblOptionsHALineWeight.Text = "Line Thickness:"
		'
		'lblOptionsHAPCPTSymbol
		'
		Me.lblOptionsHAPCPTSymbol.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsHAPCPTSymbol.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsHAPCPTSymbol.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsHAPCPTSymbol.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsHAPCPTSymbol.Location = New System.Drawing.Point(6, 192)
		Me.lblOptionsHAPCPTSymbol.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsHAPCPTSymbol.Name = "lblOptionsHAPCPTSymbol"
		Me.lblOptionsHAPCPTSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsHAPCPTSymbol.Size = New System.Drawing.Size(129, 22)
		Me.lblOptionsHAPCPTSymbol.TabIndex = 65
		Me.lblOptionsHAPCPTSymbol.Text = "PC, PT Symbol:"
		'
		'chkOptionsHAColor
		'
		Me.chkOptionsHAColor.BackColor = System.Drawing.SystemColors.Control
		Me.chkOptionsHAColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOptionsHAColor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOptionsHAColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOptionsHAColor.Location = New System.Drawing.Point(361, 76)
		Me.chkOptionsHAColor.Margin = New System.Windows.Forms.Padding(2)
		Me.chkOptionsHAColor.Name = "chkOptionsHAColor"
		Me.chkOptionsHAColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOptionsHAColor.Size = New System.Drawing.Size(25, 18)
		Me.chkOptionsHAColor.TabIndex = 8
		Me.chkOptionsHAColor.UseVisualStyleBackColor = False
		'
		'chkOptionsHALineStyle
		'
		Me.chkOptionsHALineStyle.BackColor = System.Drawing.SystemColors.Control
		Me.chkOptionsHALineStyle.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOptionsHALineStyle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOptionsHALineStyle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOptionsHALineStyle.Location = New System.Drawing.Point(361, 106)
		Me.chkOptionsHALineStyle.Margin = New System.Windows.Forms.Padding(2)
		Me.chkOptionsHALineStyle.Name = "chkOptionsHALineStyle"
		Me.chkOptionsHALineStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOptionsHALineStyle.Size = New System.Drawing.Size(25, 18)
		Me.chkOptionsHALineStyle.TabIndex = 9
		Me.chkOptionsHALineStyle.UseVisualStyleBackColor = False
		'
		'lblOptionsHACurrentSettings
		'
		Me.lblOptionsHACurrentSettings.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsHACurrentSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsHACurrentSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsHACurrentSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsHACurrentSettings.Location = New System.Drawing.Point(318, 36)
		Me.lblOptionsHACurrentSettings.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsHACurrentSettings.Name = "lblOptionsHACurrentSettings"
		Me.lblOptionsHACurrentSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsHACurrentSettings.Size = New System.Drawing.Size(106, 22)
		Me.lblOptionsHACurrentSettings.TabIndex = 69
		Me.lblOptionsHACurrentSettings.Text = "Current Settings"
		'
		'chkOptionsHALineWeight
		'
		Me.chkOptionsHALineWeight.BackColor = System.Drawing.SystemColors.Control
		Me.chkOptionsHALineWeight.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOptionsHALineWeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOptionsHALineWeight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOptionsHALineWeight.Location = New System.Drawing.Point(361, 138)
		Me.chkOptionsHALineWeight.Margin = New System.Windows.Forms.Padding(2)
		Me.chkOptionsHALineWeight.Name = "chkOptionsHALineWeight"
		Me.chkOptionsHALineWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOptionsHALineWeight.Size = New System.Drawing.Size(25, 18)
		Me.chkOptionsHALineWeight.TabIndex = 10
		Me.chkOptionsHALineWeight.UseVisualStyleBackColor = False
		'
		'chkOptionsHASymbolScale
		'
		Me.chkOptionsHASymbolScale.BackColor = System.Drawing.SystemColors.Control
		Me.chkOptionsHASymbolScale.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOptionsHASymbolScale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOptionsHASymbolScale.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOptionsHASymbolScale.Location = New System.Drawing.Point(361, 234)
		Me.chkOptionsHASymbolScale.Margin = New System.Windows.Forms.Padding(2)
		Me.chkOptionsHASymbolScale.Name = "chkOptionsHASymbolScale"
		Me.chkOptionsHASymbolScale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOptionsHASymbolScale.Size = New System.Drawing.Size(25, 18)
		Me.chkOptionsHASymbolScale.TabIndex = 11
		Me.chkOptionsHASymbolScale.UseVisualStyleBackColor = False
		'
		'lblOptionsHASymbolScale
		'
		Me.lblOptionsHASymbolScale.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsHASymbolScale.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsHASymbolScale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsHASymbolScale.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsHASymbolScale.Location = New System.Drawing.Point(6, 225)
		Me.lblOptionsHASymbolScale.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsHASymbolScale.Name = "lblOptionsHASymbolScale"
		Me.lblOptionsHASymbolScale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsHASymbolScale.Size = New System.Drawing.Size(129, 18)
		Me.lblOptionsHASymbolScale.TabIndex = 66
		Me.lblOptionsHASymbolScale.Text = "Symbology Scale:"
		'
		'chkOptionsHAAnnotationFont
		'
		Me.chkOptionsHAAnnotationFont.BackColor = System.Drawing.SystemColors.Control
		Me.chkOptionsHAAnnotationFont.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOptionsHAAnnotationFont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOptionsHAAnnotationFont.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOptionsHAAnnotationFont.Location = New System.Drawing.Point(361, 264)
		Me.chkOptionsHAAnnotationFont.Margin = New System.Windows.Forms.Padding(2)
		Me.chkOptionsHAAnnotationFont.Name = "chkOptionsHAAnnotationFont"
		Me.chkOptionsHAAnnotationFont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOptionsHAAnnotationFont.Size = New System.Drawing.Size(25, 18)
		Me.chkOptionsHAAnnotationFont.TabIndex = 12
		Me.chkOptionsHAAnnotationFont.UseVisualStyleBackColor = False
		'
		'chkOptionsHAAnnotationScale
		'
		Me.chkOptionsHAAnnotationScale.BackColor = System.Drawing.SystemColors.Control
		Me.chkOptionsHAAnnotationScale.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOptionsHAAnnotationScale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOptionsHAAnnotationScale.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOptionsHAAnnotationScale.Location = New System.Drawing.Point(361, 296)
		Me.chkOptionsHAAnnotationScale.Margin = New System.Windows.Forms.Padding(2)
		Me.chkOptionsHAAnnotationScale.Name = "chkOptionsHAAnnotationScale"
		Me.chkOptionsHAAnnotationScale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOptionsHAAnnotationScale.Size = New System.Drawing.Size(25, 18)
		Me.chkOptionsHAAnnotationScale.TabIndex = 13
		Me.chkOptionsHAAnnotationScale.UseVisualStyleBackColor = False
		'
		'lblOptionsHAAnnotationFont
		'
		Me.lblOptionsHAAnnotationFont.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsHAAnnotationFont.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsHAAnnotationFont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsHAAnnotationFont.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsHAAnnotationFont.Location = New System.Drawing.Point(6, 255)
		Me.lblOptionsHAAnnotationFont.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsHAAnnotationFont.Name = "lblOptionsHAAnnotationFont"
		Me.lblOptionsHAAnnotationFont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsHAAnnotationFont.Size = New System.Drawing.Size(129, 18)
		Me.lblOptionsHAAnnotationFont.TabIndex = 67
		Me.lblOptionsHAAnnotationFont.Text = "Annotation Font:"
		'
		'lblOptionsHAAnnotationScale
		'
		Me.lblOptionsHAAnnotationScale.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsHAAnnotationScale.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsHAAnnotationScale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsHAAnnotationScale.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsHAAnnotationScale.Location = New System.Drawing.Point(6, 288)
		Me.lblOptionsHAAnnotationScale.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsHAAnnotationScale.Name = "lblOptionsHAAnnotationScale"
		Me.lblOptionsHAAnnotationScale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsHAAnnotationScale.Size = New System.Drawing.Size(129, 18)
		Me.lblOptionsHAAnnotationScale.TabIndex = 68
		Me.lblOptionsHAAnnotationScale.Text = "Annotation Scale:"
		'
		'_tabOptions_TabPage4
		'
		Me._tabOptions_TabPage4.Controls.Add(Me.fraOptionsFolders)
		Me._tabOptions_TabPage4.Controls.Add(Me.fraOptionsFiles)
		Me._tabOptions_TabPage4.Location = New System.Drawing.Point(4, 40)
		Me._tabOptions_TabPage4.Margin = New System.Windows.Forms.Padding(2)
		Me._tabOptions_TabPage4.Name = "_tabOptions_TabPage4"
		Me._tabOptions_TabPage4.Size = New System.Drawing.Size(468, 471)
		Me._tabOptions_TabPage4.TabIndex = 4
		Me._tabOptions_TabPage4.Text = "Files && Folders"
		Me._tabOptions_TabPage4.UseVisualStyleBackColor = True
		'
		'fraOptionsFolders
		'
		Me.fraOptionsFolders.BackColor = System.Drawing.SystemColors.Control
		Me.fraOptionsFolders.Controls.Add(Me.cmbOptionsFolderType)
		Me.fraOptionsFolders.Controls.Add(Me.txtOptionsFolderLocation)
		Me.fraOptionsFolders.Controls.Add(Me.cmdOptionsFolderBrowse)
		Me.fraOptionsFolders.Controls.Add(Me.lblOptionsFolderType)
		Me.fraOptionsFolders.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraOptionsFolders.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraOptionsFolders.Location = New System.Drawing.Point(5, 12)
		Me.fraOptionsFolders.Margin = New System.Windows.Forms.Padding(2)
		Me.fraOptionsFolders.Name = "fraOptionsFolders"
		Me.fraOptionsFolders.Padding = New System.Windows.Forms.Padding(2)
		Me.fraOptionsFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraOptionsFolders.Size = New System.Drawing.Size(454, 98)
		Me.fraOptionsFolders.TabIndex = 0
		Me.fraOptionsFolders.TabStop = False
		Me.fraOptionsFolders.Text = " Default Folders "
		'
		'cmbOptionsFolderType
		'
		Me.cmbOptionsFolderType.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOptionsFolderType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOptionsFolderType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsFolderType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOptionsFolderType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOptionsFolderType.Items.AddRange(New Object() {"Archive Folder", "Import Folder", "Jobs Folder", "Export Folder"})
		Me.cmbOptionsFolderType.Location = New System.Drawing.Point(61, 20)
		Me.cmbOptionsFolderType.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsFolderType.Name = "cmbOptionsFolderType"
		Me.cmbOptionsFolderType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOptionsFolderType.Size = New System.Drawing.Size(386, 24)
		Me.cmbOptionsFolderType.TabIndex = 0
		'
		'txtOptionsFolderLocation
		'
		Me.txtOptionsFolderLocation.AcceptsReturn = True
		Me.txtOptionsFolderLocation.BackColor = System.Drawing.SystemColors.Window
		Me.txtOptionsFolderLocation.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOptionsFolderLocation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtOptionsFolderLocation.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOptionsFolderLocation.Location = New System.Drawing.Point(11, 60)
		Me.txtOptionsFolderLocation.Margin = New System.Windows.Forms.Padding(2)
		Me.txtOptionsFolderLocation.MaxLength = 0
		Me.txtOptionsFolderLocation.Name = "txtOptionsFolderLocation"
		Me.txtOptionsFolderLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOptionsFolderLocation.Size = New System.Drawing.Size(326, 23)
		Me.txtOptionsFolderLocation.TabIndex = 1
		'
		'cmdOptionsFolderBrowse
		'
		Me.cmdOptionsFolderBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsFolderBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsFolderBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsFolderBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsFolderBrowse.Location = New System.Drawing.Point(355, 58)
		Me.cmdOptionsFolderBrowse.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsFolderBrowse.Name = "cmdOptionsFolderBrowse"
		Me.cmdOptionsFolderBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsFolderBrowse.Size = New System.Drawing.Size(94, 29)
		Me.cmdOptionsFolderBrowse.TabIndex = 2
		Me.cmdOptionsFolderBrowse.Text = "&Browse..."
		Me.cmdOptionsFolderBrowse.UseVisualStyleBackColor = False
		'
		'lblOptionsFolderType
		'
		Me.lblOptionsFolderType.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsFolderType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsFolderType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsFolderType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsFolderType.Location = New System.Drawing.Point(8, 24)
		Me.lblOptionsFolderType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsFolderType.Name = "lblOptionsFolderType"
		Me.lblOptionsFolderType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsFolderType.Size = New System.Drawing.Size(49, 18)
		Me.lblOptionsFolderType.TabIndex = 37
		Me.lblOptionsFolderType.Text = "Type:"
		'
		'fraOptionsFiles
		'
		Me.fraOptionsFiles.BackColor = System.Drawing.SystemColors.Control
		Me.fraOptionsFiles.Controls.Add(Me.cmbOptionsFileType)
		Me.fraOptionsFiles.Controls.Add(Me.txtOptionsFileLocation)
		Me.fraOptionsFiles.Controls.Add(Me.cmdOptionsFileBrowse)
		Me.fraOptionsFiles.Controls.Add(Me.cmdOptionsFileEdit)
		Me.fraOptionsFiles.Controls.Add(Me.cmdOptionsFileNew)
		Me.fraOptionsFiles.Controls.Add(Me.lblOptionsFileType)
		Me.fraOptionsFiles.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraOptionsFiles.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraOptionsFiles.Location = New System.Drawing.Point(5, 125)
		Me.fraOptionsFiles.Margin = New System.Windows.Forms.Padding(2)
		Me.fraOptionsFiles.Name = "fraOptionsFiles"
		Me.fraOptionsFiles.Padding = New System.Windows.Forms.Padding(2)
		Me.fraOptionsFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraOptionsFiles.Size = New System.Drawing.Size(454, 128)
		Me.fraOptionsFiles.TabIndex = 1
		Me.fraOptionsFiles.TabStop = False
		Me.fraOptionsFiles.Text = " Default Files "
		'
		'cmbOptionsFileType
		'
		Me.cmbOptionsFileType.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOptionsFileType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOptionsFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsFileType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOptionsFileType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOptionsFileType.Items.AddRange(New Object() {"Verify SDMS Data File Translation/Filter (*.TRN)", "SDMS Tags Help File (*.HLP)"})
		Me.cmbOptionsFileType.Location = New System.Drawing.Point(61, 21)
		Me.cmbOptionsFileType.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsFileType.Name = "cmbOptionsFileType"
		Me.cmbOptionsFileType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOptionsFileType.Size = New System.Drawing.Size(386, 24)
		Me.cmbOptionsFileType.TabIndex = 0
		'
		'txtOptionsFileLocation
		'
		Me.txtOptionsFileLocation.AcceptsReturn = True
		Me.txtOptionsFileLocation.BackColor = System.Drawing.SystemColors.Window
		Me.txtOptionsFileLocation.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOptionsFileLocation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtOptionsFileLocation.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOptionsFileLocation.Location = New System.Drawing.Point(11, 59)
		Me.txtOptionsFileLocation.Margin = New System.Windows.Forms.Padding(2)
		Me.txtOptionsFileLocation.MaxLength = 0
		Me.txtOptionsFileLocation.Name = "txtOptionsFileLocation"
		Me.txtOptionsFileLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOptionsFileLocation.Size = New System.Drawing.Size(326, 23)
		Me.txtOptionsFileLocation.TabIndex = 1
		'
		'cmdOptionsFileBrowse
		'
		Me.cmdOptionsFileBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsFileBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsFileBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsFileBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsFileBrowse.Location = New System.Drawing.Point(355, 55)
		Me.cmdOptionsFileBrowse.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsFileBrowse.Name = "cmdOptionsFileBrowse"
		Me.cmdOptionsFileBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsFileBrowse.Size = New System.Drawing.Size(94, 29)
		Me.cmdOptionsFileBrowse.TabIndex = 2
		Me.cmdOptionsFileBrowse.Text = "Bro&wse..."
		Me.cmdOptionsFileBrowse.UseVisualStyleBackColor = False
		'
		'cmdOptionsFileEdit
		'
		Me.cmdOptionsFileEdit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsFileEdit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsFileEdit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsFileEdit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsFileEdit.Location = New System.Drawing.Point(355, 90)
		Me.cmdOptionsFileEdit.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsFileEdit.Name = "cmdOptionsFileEdit"
		Me.cmdOptionsFileEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsFileEdit.Size = New System.Drawing.Size(94, 29)
		Me.cmdOptionsFileEdit.TabIndex = 4
		Me.cmdOptionsFileEdit.Text = "&Edit"
		Me.cmdOptionsFileEdit.UseVisualStyleBackColor = False
		'
		'cmdOptionsFileNew
		'
		Me.cmdOptionsFileNew.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsFileNew.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsFileNew.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsFileNew.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsFileNew.Location = New System.Drawing.Point(245, 90)
		Me.cmdOptionsFileNew.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsFileNew.Name = "cmdOptionsFileNew"
		Me.cmdOptionsFileNew.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsFileNew.Size = New System.Drawing.Size(94, 29)
		Me.cmdOptionsFileNew.TabIndex = 3
		Me.cmdOptionsFileNew.Text = "&New"
		Me.cmdOptionsFileNew.UseVisualStyleBackColor = False
		'
		'lblOptionsFileType
		'
		Me.lblOptionsFileType.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsFileType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsFileType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsFileType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsFileType.Location = New System.Drawing.Point(8, 24)
		Me.lblOptionsFileType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsFileType.Name = "lblOptionsFileType"
		Me.lblOptionsFileType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsFileType.Size = New System.Drawing.Size(49, 18)
		Me.lblOptionsFileType.TabIndex = 32
		Me.lblOptionsFileType.Text = "Type:"
		'
		'_tabOptions_TabPage5
		'
		Me._tabOptions_TabPage5.Controls.Add(Me.chkShowClassTag)
		Me._tabOptions_TabPage5.Controls.Add(Me.GroupBox2)
		Me._tabOptions_TabPage5.Controls.Add(Me.GroupBox1)
		Me._tabOptions_TabPage5.Controls.Add(Me.fraOptionsEFBP)
		Me._tabOptions_TabPage5.Controls.Add(Me.chkOptionsPrewash)
		Me._tabOptions_TabPage5.Controls.Add(Me.chkOptionsDisplayFiles)
		Me._tabOptions_TabPage5.Location = New System.Drawing.Point(4, 40)
		Me._tabOptions_TabPage5.Margin = New System.Windows.Forms.Padding(2)
		Me._tabOptions_TabPage5.Name = "_tabOptions_TabPage5"
		Me._tabOptions_TabPage5.Size = New System.Drawing.Size(468, 471)
		Me._tabOptions_TabPage5.TabIndex = 5
		Me._tabOptions_TabPage5.Text = "Miscellaneous"
		Me._tabOptions_TabPage5.UseVisualStyleBackColor = True
		'
		'chkShowClassTag
		'
		Me.chkShowClassTag.BackColor = System.Drawing.SystemColors.Control
		Me.chkShowClassTag.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowClassTag.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowClassTag.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkShowClassTag.Location = New System.Drawing.Point(24, 302)
		Me.chkShowClassTag.Margin = New System.Windows.Forms.Padding(2)
		Me.chkShowClassTag.Name = "chkShowClassTag"
		Me.chkShowClassTag.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowClassTag.Size = New System.Drawing.Size(392, 20)
		Me.chkShowClassTag.TabIndex = 5
		Me.chkShowClassTag.Text = "Show Class Tag on Edit Dialogs"
		Me.chkShowClassTag.UseVisualStyleBackColor = False
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.cmbOptionsChainProfiles)
		Me.GroupBox2.Controls.Add(Me.lblOptionsChainIDProfiles)
		Me.GroupBox2.Controls.Add(Me.cmdOptionsChainIDProfileDelete)
		Me.GroupBox2.Controls.Add(Me.cmdOptionsChainIDProfileEdit)
		Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox2.Location = New System.Drawing.Point(12, 180)
		Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2)
		Me.GroupBox2.Size = New System.Drawing.Size(412, 61)
		Me.GroupBox2.TabIndex = 2
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Alphanumeric Chain ID Profiles"
		'
		'cmbOptionsChainProfiles
		'
		Me.cmbOptionsChainProfiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsChainProfiles.FormattingEnabled = True
		Me.cmbOptionsChainProfiles.Location = New System.Drawing.Point(66, 21)
		Me.cmbOptionsChainProfiles.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsChainProfiles.Name = "cmbOptionsChainProfiles"
		Me.cmbOptionsChainProfiles.Size = New System.Drawing.Size(166, 24)
		Me.cmbOptionsChainProfiles.Sorted = True
		Me.cmbOptionsChainProfiles.TabIndex = 1
		'
		'lblOptionsChainIDProfiles
		'
		Me.lblOptionsChainIDProfiles.AutoSize = True
		Me.lblOptionsChainIDProfiles.Location = New System.Drawing.Point(9, 24)
		Me.lblOptionsChainIDProfiles.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsChainIDProfiles.Name = "lblOptionsChainIDProfiles"
		Me.lblOptionsChainIDProfiles.Size = New System.Drawing.Size(52, 16)
		Me.lblOptionsChainIDProfiles.TabIndex = 0
		Me.lblOptionsChainIDProfiles.Text = "Profile:"
		'
		'cmdOptionsChainIDProfileDelete
		'
		Me.cmdOptionsChainIDProfileDelete.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsChainIDProfileDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsChainIDProfileDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsChainIDProfileDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsChainIDProfileDelete.Location = New System.Drawing.Point(331, 21)
		Me.cmdOptionsChainIDProfileDelete.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsChainIDProfileDelete.Name = "cmdOptionsChainIDProfileDelete"
		Me.cmdOptionsChainIDProfileDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsChainIDProfileDelete.Size = New System.Drawing.Size(72, 25)
		Me.cmdOptionsChainIDProfileDelete.TabIndex = 3
		Me.cmdOptionsChainIDProfileDelete.Text = "&Delete"
		Me.cmdOptionsChainIDProfileDelete.UseVisualStyleBackColor = False
		'
		'cmdOptionsChainIDProfileEdit
		'
		Me.cmdOptionsChainIDProfileEdit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsChainIDProfileEdit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsChainIDProfileEdit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsChainIDProfileEdit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsChainIDProfileEdit.Location = New System.Drawing.Point(244, 21)
		Me.cmdOptionsChainIDProfileEdit.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsChainIDProfileEdit.Name = "cmdOptionsChainIDProfileEdit"
		Me.cmdOptionsChainIDProfileEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsChainIDProfileEdit.Size = New System.Drawing.Size(72, 25)
		Me.cmdOptionsChainIDProfileEdit.TabIndex = 2
		Me.cmdOptionsChainIDProfileEdit.Text = "&Edit"
		Me.cmdOptionsChainIDProfileEdit.UseVisualStyleBackColor = False
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.cmbOptionsPointProfiles)
		Me.GroupBox1.Controls.Add(Me.lblOptionsPointIDProfiles)
		Me.GroupBox1.Controls.Add(Me.cmdOptionsPointIDProfileDelete)
		Me.GroupBox1.Controls.Add(Me.cmdOptionsPointIDProfileEdit)
		Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox1.Location = New System.Drawing.Point(12, 105)
		Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
		Me.GroupBox1.Size = New System.Drawing.Size(412, 61)
		Me.GroupBox1.TabIndex = 1
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Alphanumeric Point ID Profiles"
		'
		'cmbOptionsPointProfiles
		'
		Me.cmbOptionsPointProfiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsPointProfiles.FormattingEnabled = True
		Me.cmbOptionsPointProfiles.Location = New System.Drawing.Point(66, 21)
		Me.cmbOptionsPointProfiles.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsPointProfiles.Name = "cmbOptionsPointProfiles"
		Me.cmbOptionsPointProfiles.Size = New System.Drawing.Size(166, 24)
		Me.cmbOptionsPointProfiles.Sorted = True
		Me.cmbOptionsPointProfiles.TabIndex = 1
		'
		'lblOptionsPointIDProfiles
		'
		Me.lblOptionsPointIDProfiles.AutoSize = True
		Me.lblOptionsPointIDProfiles.Location = New System.Drawing.Point(9, 24)
		Me.lblOptionsPointIDProfiles.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsPointIDProfiles.Name = "lblOptionsPointIDProfiles"
		Me.lblOptionsPointIDProfiles.Size = New System.Drawing.Size(52, 16)
		Me.lblOptionsPointIDProfiles.TabIndex = 0
		Me.lblOptionsPointIDProfiles.Text = "Profile:"
		'
		'cmdOptionsPointIDProfileDelete
		'
		Me.cmdOptionsPointIDProfileDelete.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsPointIDProfileDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsPointIDProfileDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsPointIDProfileDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsPointIDProfileDelete.Location = New System.Drawing.Point(331, 24)
		Me.cmdOptionsPointIDProfileDelete.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsPointIDProfileDelete.Name = "cmdOptionsPointIDProfileDelete"
		Me.cmdOptionsPointIDProfileDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsPointIDProfileDelete.Size = New System.Drawing.Size(72, 25)
		Me.cmdOptionsPointIDProfileDelete.TabIndex = 3
		Me.cmdOptionsPointIDProfileDelete.Text = "&Delete"
		Me.cmdOptionsPointIDProfileDelete.UseVisualStyleBackColor = False
		'
		'cmdOptionsPointIDProfileEdit
		'
		Me.cmdOptionsPointIDProfileEdit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsPointIDProfileEdit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsPointIDProfileEdit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsPointIDProfileEdit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsPointIDProfileEdit.Location = New System.Drawing.Point(244, 24)
		Me.cmdOptionsPointIDProfileEdit.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsPointIDProfileEdit.Name = "cmdOptionsPointIDProfileEdit"
		Me.cmdOptionsPointIDProfileEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsPointIDProfileEdit.Size = New System.Drawing.Size(72, 25)
		Me.cmdOptionsPointIDProfileEdit.TabIndex = 2
		Me.cmdOptionsPointIDProfileEdit.Text = "&Edit"
		Me.cmdOptionsPointIDProfileEdit.UseVisualStyleBackColor = False
		'
		'fraOptionsEFBP
		'
		Me.fraOptionsEFBP.BackColor = System.Drawing.SystemColors.Control
		Me.fraOptionsEFBP.Controls.Add(Me.cmbOptionsEFBPProfiles)
		Me.fraOptionsEFBP.Controls.Add(Me.cmdOptionsEFBPProfileDelete)
		Me.fraOptionsEFBP.Controls.Add(Me.cmdOptionsEFBPProfileEdit)
		Me.fraOptionsEFBP.Controls.Add(Me.lblOptionsEFBPProfiles)
		Me.fraOptionsEFBP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraOptionsEFBP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraOptionsEFBP.Location = New System.Drawing.Point(12, 12)
		Me.fraOptionsEFBP.Margin = New System.Windows.Forms.Padding(2)
		Me.fraOptionsEFBP.Name = "fraOptionsEFBP"
		Me.fraOptionsEFBP.Padding = New System.Windows.Forms.Padding(2)
		Me.fraOptionsEFBP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraOptionsEFBP.Size = New System.Drawing.Size(412, 82)
		Me.fraOptionsEFBP.TabIndex = 0
		Me.fraOptionsEFBP.TabStop = False
		Me.fraOptionsEFBP.Text = " EFBP Profiles "
		'
		'cmbOptionsEFBPProfiles
		'
		Me.cmbOptionsEFBPProfiles.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOptionsEFBPProfiles.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOptionsEFBPProfiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOptionsEFBPProfiles.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOptionsEFBPProfiles.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOptionsEFBPProfiles.Location = New System.Drawing.Point(122, 19)
		Me.cmbOptionsEFBPProfiles.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbOptionsEFBPProfiles.Name = "cmbOptionsEFBPProfiles"
		Me.cmbOptionsEFBPProfiles.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOptionsEFBPProfiles.Size = New System.Drawing.Size(282, 24)
		Me.cmbOptionsEFBPProfiles.TabIndex = 0
		'
		'cmdOptionsEFBPProfileDelete
		'
		Me.cmdOptionsEFBPProfileDelete.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsEFBPProfileDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsEFBPProfileDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsEFBPProfileDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsEFBPProfileDelete.Location = New System.Drawing.Point(332, 50)
		Me.cmdOptionsEFBPProfileDelete.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsEFBPProfileDelete.Name = "cmdOptionsEFBPProfileDelete"
		Me.cmdOptionsEFBPProfileDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsEFBPProfileDelete.Size = New System.Drawing.Size(72, 25)
		Me.cmdOptionsEFBPProfileDelete.TabIndex = 2
		Me.cmdOptionsEFBPProfileDelete.Text = "&Delete"
		Me.cmdOptionsEFBPProfileDelete.UseVisualStyleBackColor = False
		'
		'cmdOptionsEFBPProfileEdit
		'
		Me.cmdOptionsEFBPProfileEdit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOptionsEFBPProfileEdit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOptionsEFBPProfileEdit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOptionsEFBPProfileEdit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOptionsEFBPProfileEdit.Location = New System.Drawing.Point(244, 50)
		Me.cmdOptionsEFBPProfileEdit.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdOptionsEFBPProfileEdit.Name = "cmdOptionsEFBPProfileEdit"
		Me.cmdOptionsEFBPProfileEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOptionsEFBPProfileEdit.Size = New System.Drawing.Size(72, 25)
		Me.cmdOptionsEFBPProfileEdit.TabIndex = 1
		Me.cmdOptionsEFBPProfileEdit.Text = "&Edit"
		Me.cmdOptionsEFBPProfileEdit.UseVisualStyleBackColor = False
		'
		'lblOptionsEFBPProfiles
		'
		Me.lblOptionsEFBPProfiles.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptionsEFBPProfiles.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptionsEFBPProfiles.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptionsEFBPProfiles.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptionsEFBPProfiles.Location = New System.Drawing.Point(9, 22)
		Me.lblOptionsEFBPProfiles.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptionsEFBPProfiles.Name = "lblOptionsEFBPProfiles"
		Me.lblOptionsEFBPProfiles.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptionsEFBPProfiles.Size = New System.Drawing.Size(108, 20)
		Me.lblOptionsEFBPProfiles.TabIndex = 25
		Me.lblOptionsEFBPProfiles.Text = "Default Profile:"
		'
		'chkOptionsPrewash
		'
		Me.chkOptionsPrewash.BackColor = System.Drawing.SystemColors.Control
		Me.chkOptionsPrewash.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOptionsPrewash.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOptionsPrewash.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOptionsPrewash.Location = New System.Drawing.Point(24, 251)
		Me.chkOptionsPrewash.Margin = New System.Windows.Forms.Padding(2)
		Me.chkOptionsPrewash.Name = "chkOptionsPrewash"
		Me.chkOptionsPrewash.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOptionsPrewash.Size = New System.Drawing.Size(392, 26)
		Me.chkOptionsPrewash.TabIndex = 3
		Me.chkOptionsPrewash.Text = "Verify SDMS project files before import using default file"
		Me.chkOptionsPrewash.UseVisualStyleBackColor = False
		'
		'chkOptionsDisplayFiles
		'
		Me.chkOptionsDisplayFiles.BackColor = System.Drawing.SystemColors.Control
		Me.chkOptionsDisplayFiles.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOptionsDisplayFiles.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOptionsDisplayFiles.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOptionsDisplayFiles.Location = New System.Drawing.Point(24, 278)
		Me.chkOptionsDisplayFiles.Margin = New System.Windows.Forms.Padding(2)
		Me.chkOptionsDisplayFiles.Name = "chkOptionsDisplayFiles"
		Me.chkOptionsDisplayFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOptionsDisplayFiles.Size = New System.Drawing.Size(392, 20)
		Me.chkOptionsDisplayFiles.TabIndex = 4
		Me.chkOptionsDisplayFiles.Text = "Display all created or converted files"
		Me.chkOptionsDisplayFiles.UseVisualStyleBackColor = False
		'
		'lblOptions
		'
		Me.lblOptions.BackColor = System.Drawing.SystemColors.Control
		Me.lblOptions.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOptions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOptions.Location = New System.Drawing.Point(15, 518)
		Me.lblOptions.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblOptions.Name = "lblOptions"
		Me.lblOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOptions.Size = New System.Drawing.Size(452, 42)
		Me.lblOptions.TabIndex = 14
		Me.lblOptions.Text = "Choose ""OK"" for a temporary change or ""Apply"" to store a configuration file which " & _
			"will be used the next time this application is started."
		'
		'frmSettings
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(484, 604)
		Me.Controls.Add(Me.cmdOptionsDefaults)
		Me.Controls.Add(Me.cmdOptionsApply)
		Me.Controls.Add(Me.cmdOptionsCancel)
		Me.Controls.Add(Me.cmdOptionsOK)
		Me.Controls.Add(Me.tabOptions)
		Me.Controls.Add(Me.lblOptions)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Margin = New System.Windows.Forms.Padding(2)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSettings"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Configuration Options"
		Me.tabOptions.ResumeLayout(False)
		Me._tabOptions_TabPage0.ResumeLayout(False)
		Me.fraOptionsGraphicSettings.ResumeLayout(False)
		Me._tabOptions_TabPage1.ResumeLayout(False)
		Me.fraOptionsLines.ResumeLayout(False)
		Me.fraOptionsPoints.ResumeLayout(False)
		Me._tabOptions_TabPage2.ResumeLayout(False)
		Me.fraOptionPCTTextSettings.ResumeLayout(False)
		Me.fraOptionPCTTextSettings.PerformLayout()
		Me.fraOptionsPCTPointSettings.ResumeLayout(False)
		Me.fraOptionsPCTPointSettings.PerformLayout()
		Me.fraOptionsPCTChainSettings.ResumeLayout(False)
		Me._tabOptions_TabPage3.ResumeLayout(False)
		Me._tabOptions_TabPage3.PerformLayout()
		Me.GroupBox18.ResumeLayout(False)
		Me._tabOptions_TabPage4.ResumeLayout(False)
		Me.fraOptionsFolders.ResumeLayout(False)
		Me.fraOptionsFolders.PerformLayout()
		Me.fraOptionsFiles.ResumeLayout(False)
		Me.fraOptionsFiles.PerformLayout()
		Me._tabOptions_TabPage5.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.fraOptionsEFBP.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
