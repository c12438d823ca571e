<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmEFBPProfileEditor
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
	Public WithEvents cmdEFBPEditSaveAs As System.Windows.Forms.Button
	Public WithEvents cmdEFBPEditDelExst As System.Windows.Forms.Button
	Public WithEvents cmbProfileNames As System.Windows.Forms.ComboBox
	Public WithEvents OptDigit4 As System.Windows.Forms.RadioButton
	Public WithEvents OptDigit3 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public cdlEFBPEditOpen As System.Windows.Forms.OpenFileDialog
	Public cdlEFBPEditSave As System.Windows.Forms.SaveFileDialog
	Public cdlEFBPEditFont As System.Windows.Forms.FontDialog
	Public cdlEFBPEditColor As System.Windows.Forms.ColorDialog
	Public cdlEFBPEditPrint As System.Windows.Forms.PrintDialog
	Public WithEvents optErrEstAddOn As System.Windows.Forms.RadioButton
	Public WithEvents optErrEstUserDef As System.Windows.Forms.RadioButton
	Public WithEvents fraErrEstMethod As System.Windows.Forms.GroupBox
	Public WithEvents optRobustY As System.Windows.Forms.RadioButton
	Public WithEvents optRobustN As System.Windows.Forms.RadioButton
	Public WithEvents fraRobustErr As System.Windows.Forms.GroupBox
	Public WithEvents optEarthCurvN As System.Windows.Forms.RadioButton
	Public WithEvents optEarthCurvY As System.Windows.Forms.RadioButton
	Public WithEvents fraEarthCurv As System.Windows.Forms.GroupBox
	Public WithEvents optErrEllN As System.Windows.Forms.RadioButton
	Public WithEvents optErrEllY As System.Windows.Forms.RadioButton
	Public WithEvents fraErrEll As System.Windows.Forms.GroupBox
	Public WithEvents txtFlagSpread3 As System.Windows.Forms.TextBox
	Public WithEvents txtFlagSpread2 As System.Windows.Forms.TextBox
	Public WithEvents txtFlagSpread1 As System.Windows.Forms.TextBox
	Public WithEvents txtSetupErr As System.Windows.Forms.TextBox
	Public WithEvents txtTrigLevPPMAddOn As System.Windows.Forms.TextBox
	Public WithEvents txtTrigLevConsUserDef As System.Windows.Forms.TextBox
	Public WithEvents txtTrigLevConsAddOn As System.Windows.Forms.TextBox
	Public WithEvents txtDiffLevConsUserDef As System.Windows.Forms.TextBox
	Public WithEvents txtDiffLevConsAddOn As System.Windows.Forms.TextBox
	Public WithEvents txtAzUserDef As System.Windows.Forms.TextBox
	Public WithEvents txtAzAddOn As System.Windows.Forms.TextBox
	Public WithEvents txtHorzAngUserDef As System.Windows.Forms.TextBox
	Public WithEvents txtHorzAngAddOn As System.Windows.Forms.TextBox
	Public WithEvents txtDistPPMUserDef As System.Windows.Forms.TextBox
	Public WithEvents txtDistPPMAddOn As System.Windows.Forms.TextBox
	Public WithEvents txtDistConsUserDef As System.Windows.Forms.TextBox
	Public WithEvents txtDistConsAddOn As System.Windows.Forms.TextBox
	Public WithEvents cboProcessMethodEdit As System.Windows.Forms.ComboBox
	Public WithEvents cmdEFBEditCancel As System.Windows.Forms.Button
	Public WithEvents cmdEFBPEditSave As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblDigits As System.Windows.Forms.Label
	Public WithEvents lblTrigLevPPMUserDef As System.Windows.Forms.Label
	Public WithEvents lblFlagSpread3 As System.Windows.Forms.Label
	Public WithEvents lblFlagSpread2 As System.Windows.Forms.Label
	Public WithEvents lblFlagSpread1 As System.Windows.Forms.Label
	Public WithEvents lblErrorEllipse As System.Windows.Forms.Label
	Public WithEvents lblProcessMethod As System.Windows.Forms.Label
	Public WithEvents lblSetupError As System.Windows.Forms.Label
	Public WithEvents lblEarthCurv As System.Windows.Forms.Label
	Public WithEvents lblRobustError As System.Windows.Forms.Label
	Public WithEvents lblFlagSpread As System.Windows.Forms.Label
	Public WithEvents lblErrEstMethod As System.Windows.Forms.Label
	Public WithEvents lblAddOn As System.Windows.Forms.Label
	Public WithEvents lblUserDef As System.Windows.Forms.Label
	Public WithEvents lblDistCons As System.Windows.Forms.Label
	Public WithEvents lblDistPPM As System.Windows.Forms.Label
	Public WithEvents lblHorzAng As System.Windows.Forms.Label
	Public WithEvents lblAz As System.Windows.Forms.Label
	Public WithEvents lblDiffLevCons As System.Windows.Forms.Label
	Public WithEvents lblTrigLevCons As System.Windows.Forms.Label
	Public WithEvents lblTrigLevPPM As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdEFBPEditSaveAs = New System.Windows.Forms.Button
        Me.cmdEFBPEditDelExst = New System.Windows.Forms.Button
        Me.cmbProfileNames = New System.Windows.Forms.ComboBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.OptDigit4 = New System.Windows.Forms.RadioButton
        Me.OptDigit3 = New System.Windows.Forms.RadioButton
        Me.cdlEFBPEditOpen = New System.Windows.Forms.OpenFileDialog
        Me.cdlEFBPEditSave = New System.Windows.Forms.SaveFileDialog
        Me.cdlEFBPEditFont = New System.Windows.Forms.FontDialog
        Me.cdlEFBPEditColor = New System.Windows.Forms.ColorDialog
        Me.cdlEFBPEditPrint = New System.Windows.Forms.PrintDialog
        Me.fraErrEstMethod = New System.Windows.Forms.GroupBox
        Me.optErrEstAddOn = New System.Windows.Forms.RadioButton
        Me.optErrEstUserDef = New System.Windows.Forms.RadioButton
        Me.fraRobustErr = New System.Windows.Forms.GroupBox
        Me.optRobustY = New System.Windows.Forms.RadioButton
        Me.optRobustN = New System.Windows.Forms.RadioButton
        Me.fraEarthCurv = New System.Windows.Forms.GroupBox
        Me.optEarthCurvN = New System.Windows.Forms.RadioButton
        Me.optEarthCurvY = New System.Windows.Forms.RadioButton
        Me.fraErrEll = New System.Windows.Forms.GroupBox
        Me.optErrEllN = New System.Windows.Forms.RadioButton
        Me.optErrEllY = New System.Windows.Forms.RadioButton
        Me.txtFlagSpread3 = New System.Windows.Forms.TextBox
        Me.txtFlagSpread2 = New System.Windows.Forms.TextBox
        Me.txtFlagSpread1 = New System.Windows.Forms.TextBox
        Me.txtSetupErr = New System.Windows.Forms.TextBox
        Me.txtTrigLevPPMAddOn = New System.Windows.Forms.TextBox
        Me.txtTrigLevConsUserDef = New System.Windows.Forms.TextBox
        Me.txtTrigLevConsAddOn = New System.Windows.Forms.TextBox
        Me.txtDiffLevConsUserDef = New System.Windows.Forms.TextBox
        Me.txtDiffLevConsAddOn = New System.Windows.Forms.TextBox
        Me.txtAzUserDef = New System.Windows.Forms.TextBox
        Me.txtAzAddOn = New System.Windows.Forms.TextBox
        Me.txtHorzAngUserDef = New System.Windows.Forms.TextBox
        Me.txtHorzAngAddOn = New System.Windows.Forms.TextBox
        Me.txtDistPPMUserDef = New System.Windows.Forms.TextBox
        Me.txtDistPPMAddOn = New System.Windows.Forms.TextBox
        Me.txtDistConsUserDef = New System.Windows.Forms.TextBox
        Me.txtDistConsAddOn = New System.Windows.Forms.TextBox
        Me.cboProcessMethodEdit = New System.Windows.Forms.ComboBox
        Me.cmdEFBEditCancel = New System.Windows.Forms.Button
        Me.cmdEFBPEditSave = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDigits = New System.Windows.Forms.Label
        Me.lblTrigLevPPMUserDef = New System.Windows.Forms.Label
        Me.lblFlagSpread3 = New System.Windows.Forms.Label
        Me.lblFlagSpread2 = New System.Windows.Forms.Label
        Me.lblFlagSpread1 = New System.Windows.Forms.Label
        Me.lblErrorEllipse = New System.Windows.Forms.Label
        Me.lblProcessMethod = New System.Windows.Forms.Label
        Me.lblSetupError = New System.Windows.Forms.Label
        Me.lblEarthCurv = New System.Windows.Forms.Label
        Me.lblRobustError = New System.Windows.Forms.Label
        Me.lblFlagSpread = New System.Windows.Forms.Label
        Me.lblErrEstMethod = New System.Windows.Forms.Label
        Me.lblAddOn = New System.Windows.Forms.Label
        Me.lblUserDef = New System.Windows.Forms.Label
        Me.lblDistCons = New System.Windows.Forms.Label
        Me.lblDistPPM = New System.Windows.Forms.Label
        Me.lblHorzAng = New System.Windows.Forms.Label
        Me.lblAz = New System.Windows.Forms.Label
        Me.lblDiffLevCons = New System.Windows.Forms.Label
        Me.lblTrigLevCons = New System.Windows.Forms.Label
        Me.lblTrigLevPPM = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.fraErrEstMethod.SuspendLayout()
        Me.fraRobustErr.SuspendLayout()
        Me.fraEarthCurv.SuspendLayout()
        Me.fraErrEll.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdEFBPEditSaveAs
        '
        Me.cmdEFBPEditSaveAs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEFBPEditSaveAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEFBPEditSaveAs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEFBPEditSaveAs.Location = New System.Drawing.Point(290, 298)
        Me.cmdEFBPEditSaveAs.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.cmdEFBPEditSaveAs.Name = "cmdEFBPEditSaveAs"
        Me.cmdEFBPEditSaveAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEFBPEditSaveAs.Size = New System.Drawing.Size(58, 23)
        Me.cmdEFBPEditSaveAs.TabIndex = 57
        Me.cmdEFBPEditSaveAs.Text = "Save &As"
        Me.cmdEFBPEditSaveAs.UseVisualStyleBackColor = False
        '
        'cmdEFBPEditDelExst
        '
        Me.cmdEFBPEditDelExst.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEFBPEditDelExst.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEFBPEditDelExst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEFBPEditDelExst.Location = New System.Drawing.Point(359, 298)
        Me.cmdEFBPEditDelExst.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.cmdEFBPEditDelExst.Name = "cmdEFBPEditDelExst"
        Me.cmdEFBPEditDelExst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEFBPEditDelExst.Size = New System.Drawing.Size(58, 23)
        Me.cmdEFBPEditDelExst.TabIndex = 58
        Me.cmdEFBPEditDelExst.Text = "&Delete"
        Me.cmdEFBPEditDelExst.UseVisualStyleBackColor = False
        '
        'cmbProfileNames
        '
        Me.cmbProfileNames.BackColor = System.Drawing.SystemColors.Window
        Me.cmbProfileNames.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbProfileNames.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProfileNames.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbProfileNames.Location = New System.Drawing.Point(102, 7)
        Me.cmbProfileNames.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.cmbProfileNames.Name = "cmbProfileNames"
        Me.cmbProfileNames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbProfileNames.Size = New System.Drawing.Size(168, 21)
        Me.cmbProfileNames.Sorted = True
        Me.cmbProfileNames.TabIndex = 1
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.OptDigit4)
        Me.Frame1.Controls.Add(Me.OptDigit3)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(191, 254)
        Me.Frame1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(78, 25)
        Me.Frame1.TabIndex = 24
        Me.Frame1.TabStop = False
        '
        'OptDigit4
        '
        Me.OptDigit4.BackColor = System.Drawing.SystemColors.Control
        Me.OptDigit4.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptDigit4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptDigit4.Location = New System.Drawing.Point(41, 7)
        Me.OptDigit4.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.OptDigit4.Name = "OptDigit4"
        Me.OptDigit4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptDigit4.Size = New System.Drawing.Size(27, 15)
        Me.OptDigit4.TabIndex = 26
        Me.OptDigit4.TabStop = True
        Me.OptDigit4.Text = "4"
        Me.OptDigit4.UseVisualStyleBackColor = False
        '
        'OptDigit3
        '
        Me.OptDigit3.BackColor = System.Drawing.SystemColors.Control
        Me.OptDigit3.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptDigit3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptDigit3.Location = New System.Drawing.Point(7, 7)
        Me.OptDigit3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.OptDigit3.Name = "OptDigit3"
        Me.OptDigit3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptDigit3.Size = New System.Drawing.Size(27, 15)
        Me.OptDigit3.TabIndex = 25
        Me.OptDigit3.TabStop = True
        Me.OptDigit3.Text = "3"
        Me.OptDigit3.UseVisualStyleBackColor = False
        '
        'fraErrEstMethod
        '
        Me.fraErrEstMethod.BackColor = System.Drawing.SystemColors.Control
        Me.fraErrEstMethod.Controls.Add(Me.optErrEstAddOn)
        Me.fraErrEstMethod.Controls.Add(Me.optErrEstUserDef)
        Me.fraErrEstMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraErrEstMethod.Location = New System.Drawing.Point(342, 63)
        Me.fraErrEstMethod.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.fraErrEstMethod.Name = "fraErrEstMethod"
        Me.fraErrEstMethod.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.fraErrEstMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraErrEstMethod.Size = New System.Drawing.Size(152, 24)
        Me.fraErrEstMethod.TabIndex = 30
        Me.fraErrEstMethod.TabStop = False
        '
        'optErrEstAddOn
        '
        Me.optErrEstAddOn.BackColor = System.Drawing.SystemColors.Control
        Me.optErrEstAddOn.Cursor = System.Windows.Forms.Cursors.Default
        Me.optErrEstAddOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optErrEstAddOn.Location = New System.Drawing.Point(8, 7)
        Me.optErrEstAddOn.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.optErrEstAddOn.Name = "optErrEstAddOn"
        Me.optErrEstAddOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optErrEstAddOn.Size = New System.Drawing.Size(68, 15)
        Me.optErrEstAddOn.TabIndex = 31
        Me.optErrEstAddOn.TabStop = True
        Me.optErrEstAddOn.Text = "Add-Ons"
        Me.optErrEstAddOn.UseVisualStyleBackColor = False
        '
        'optErrEstUserDef
        '
        Me.optErrEstUserDef.BackColor = System.Drawing.SystemColors.Control
        Me.optErrEstUserDef.Cursor = System.Windows.Forms.Cursors.Default
        Me.optErrEstUserDef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optErrEstUserDef.Location = New System.Drawing.Point(81, 7)
        Me.optErrEstUserDef.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.optErrEstUserDef.Name = "optErrEstUserDef"
        Me.optErrEstUserDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optErrEstUserDef.Size = New System.Drawing.Size(68, 15)
        Me.optErrEstUserDef.TabIndex = 32
        Me.optErrEstUserDef.TabStop = True
        Me.optErrEstUserDef.Text = "User Def"
        Me.optErrEstUserDef.UseVisualStyleBackColor = False
        '
        'fraRobustErr
        '
        Me.fraRobustErr.BackColor = System.Drawing.SystemColors.Control
        Me.fraRobustErr.Controls.Add(Me.optRobustY)
        Me.fraRobustErr.Controls.Add(Me.optRobustN)
        Me.fraRobustErr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRobustErr.Location = New System.Drawing.Point(191, 230)
        Me.fraRobustErr.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.fraRobustErr.Name = "fraRobustErr"
        Me.fraRobustErr.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.fraRobustErr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRobustErr.Size = New System.Drawing.Size(78, 25)
        Me.fraRobustErr.TabIndex = 20
        Me.fraRobustErr.TabStop = False
        '
        'optRobustY
        '
        Me.optRobustY.BackColor = System.Drawing.SystemColors.Control
        Me.optRobustY.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRobustY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRobustY.Location = New System.Drawing.Point(8, 8)
        Me.optRobustY.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.optRobustY.Name = "optRobustY"
        Me.optRobustY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRobustY.Size = New System.Drawing.Size(28, 15)
        Me.optRobustY.TabIndex = 21
        Me.optRobustY.TabStop = True
        Me.optRobustY.Text = "Y"
        Me.optRobustY.UseVisualStyleBackColor = False
        '
        'optRobustN
        '
        Me.optRobustN.BackColor = System.Drawing.SystemColors.Control
        Me.optRobustN.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRobustN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRobustN.Location = New System.Drawing.Point(41, 8)
        Me.optRobustN.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.optRobustN.Name = "optRobustN"
        Me.optRobustN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRobustN.Size = New System.Drawing.Size(28, 15)
        Me.optRobustN.TabIndex = 22
        Me.optRobustN.TabStop = True
        Me.optRobustN.Text = "N"
        Me.optRobustN.UseVisualStyleBackColor = False
        '
        'fraEarthCurv
        '
        Me.fraEarthCurv.BackColor = System.Drawing.SystemColors.Control
        Me.fraEarthCurv.Controls.Add(Me.optEarthCurvN)
        Me.fraEarthCurv.Controls.Add(Me.optEarthCurvY)
        Me.fraEarthCurv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEarthCurv.Location = New System.Drawing.Point(191, 201)
        Me.fraEarthCurv.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.fraEarthCurv.Name = "fraEarthCurv"
        Me.fraEarthCurv.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.fraEarthCurv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraEarthCurv.Size = New System.Drawing.Size(78, 25)
        Me.fraEarthCurv.TabIndex = 16
        Me.fraEarthCurv.TabStop = False
        '
        'optEarthCurvN
        '
        Me.optEarthCurvN.BackColor = System.Drawing.SystemColors.Control
        Me.optEarthCurvN.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEarthCurvN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEarthCurvN.Location = New System.Drawing.Point(41, 8)
        Me.optEarthCurvN.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.optEarthCurvN.Name = "optEarthCurvN"
        Me.optEarthCurvN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEarthCurvN.Size = New System.Drawing.Size(28, 15)
        Me.optEarthCurvN.TabIndex = 18
        Me.optEarthCurvN.TabStop = True
        Me.optEarthCurvN.Text = "N"
        Me.optEarthCurvN.UseVisualStyleBackColor = False
        '
        'optEarthCurvY
        '
        Me.optEarthCurvY.BackColor = System.Drawing.SystemColors.Control
        Me.optEarthCurvY.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEarthCurvY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEarthCurvY.Location = New System.Drawing.Point(8, 8)
        Me.optEarthCurvY.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.optEarthCurvY.Name = "optEarthCurvY"
        Me.optEarthCurvY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEarthCurvY.Size = New System.Drawing.Size(28, 15)
        Me.optEarthCurvY.TabIndex = 17
        Me.optEarthCurvY.TabStop = True
        Me.optEarthCurvY.Text = "Y"
        Me.optEarthCurvY.UseVisualStyleBackColor = False
        '
        'fraErrEll
        '
        Me.fraErrEll.BackColor = System.Drawing.SystemColors.Control
        Me.fraErrEll.Controls.Add(Me.optErrEllN)
        Me.fraErrEll.Controls.Add(Me.optErrEllY)
        Me.fraErrEll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraErrEll.Location = New System.Drawing.Point(191, 166)
        Me.fraErrEll.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.fraErrEll.Name = "fraErrEll"
        Me.fraErrEll.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.fraErrEll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraErrEll.Size = New System.Drawing.Size(78, 25)
        Me.fraErrEll.TabIndex = 12
        Me.fraErrEll.TabStop = False
        '
        'optErrEllN
        '
        Me.optErrEllN.BackColor = System.Drawing.SystemColors.Control
        Me.optErrEllN.Cursor = System.Windows.Forms.Cursors.Default
        Me.optErrEllN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optErrEllN.Location = New System.Drawing.Point(41, 8)
        Me.optErrEllN.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.optErrEllN.Name = "optErrEllN"
        Me.optErrEllN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optErrEllN.Size = New System.Drawing.Size(28, 15)
        Me.optErrEllN.TabIndex = 14
        Me.optErrEllN.TabStop = True
        Me.optErrEllN.Text = "N"
        Me.optErrEllN.UseVisualStyleBackColor = False
        '
        'optErrEllY
        '
        Me.optErrEllY.BackColor = System.Drawing.SystemColors.Control
        Me.optErrEllY.Cursor = System.Windows.Forms.Cursors.Default
        Me.optErrEllY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optErrEllY.Location = New System.Drawing.Point(8, 8)
        Me.optErrEllY.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.optErrEllY.Name = "optErrEllY"
        Me.optErrEllY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optErrEllY.Size = New System.Drawing.Size(28, 15)
        Me.optErrEllY.TabIndex = 13
        Me.optErrEllY.TabStop = True
        Me.optErrEllY.Text = "Y"
        Me.optErrEllY.UseVisualStyleBackColor = False
        '
        'txtFlagSpread3
        '
        Me.txtFlagSpread3.AcceptsReturn = True
        Me.txtFlagSpread3.BackColor = System.Drawing.SystemColors.Window
        Me.txtFlagSpread3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFlagSpread3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFlagSpread3.Location = New System.Drawing.Point(19, 135)
        Me.txtFlagSpread3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtFlagSpread3.MaxLength = 0
        Me.txtFlagSpread3.Name = "txtFlagSpread3"
        Me.txtFlagSpread3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFlagSpread3.Size = New System.Drawing.Size(46, 20)
        Me.txtFlagSpread3.TabIndex = 9
        '
        'txtFlagSpread2
        '
        Me.txtFlagSpread2.AcceptsReturn = True
        Me.txtFlagSpread2.BackColor = System.Drawing.SystemColors.Window
        Me.txtFlagSpread2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFlagSpread2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFlagSpread2.Location = New System.Drawing.Point(19, 113)
        Me.txtFlagSpread2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtFlagSpread2.MaxLength = 0
        Me.txtFlagSpread2.Name = "txtFlagSpread2"
        Me.txtFlagSpread2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFlagSpread2.Size = New System.Drawing.Size(46, 20)
        Me.txtFlagSpread2.TabIndex = 7
        '
        'txtFlagSpread1
        '
        Me.txtFlagSpread1.AcceptsReturn = True
        Me.txtFlagSpread1.BackColor = System.Drawing.SystemColors.Window
        Me.txtFlagSpread1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFlagSpread1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFlagSpread1.Location = New System.Drawing.Point(19, 90)
        Me.txtFlagSpread1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtFlagSpread1.MaxLength = 0
        Me.txtFlagSpread1.Name = "txtFlagSpread1"
        Me.txtFlagSpread1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFlagSpread1.Size = New System.Drawing.Size(46, 20)
        Me.txtFlagSpread1.TabIndex = 5
        '
        'txtSetupErr
        '
        Me.txtSetupErr.AcceptsReturn = True
        Me.txtSetupErr.BackColor = System.Drawing.SystemColors.Window
        Me.txtSetupErr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSetupErr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSetupErr.Location = New System.Drawing.Point(84, 287)
        Me.txtSetupErr.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtSetupErr.MaxLength = 0
        Me.txtSetupErr.Name = "txtSetupErr"
        Me.txtSetupErr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSetupErr.Size = New System.Drawing.Size(41, 20)
        Me.txtSetupErr.TabIndex = 28
        '
        'txtTrigLevPPMAddOn
        '
        Me.txtTrigLevPPMAddOn.AcceptsReturn = True
        Me.txtTrigLevPPMAddOn.BackColor = System.Drawing.SystemColors.Window
        Me.txtTrigLevPPMAddOn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTrigLevPPMAddOn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrigLevPPMAddOn.Location = New System.Drawing.Point(389, 256)
        Me.txtTrigLevPPMAddOn.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtTrigLevPPMAddOn.MaxLength = 0
        Me.txtTrigLevPPMAddOn.Name = "txtTrigLevPPMAddOn"
        Me.txtTrigLevPPMAddOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTrigLevPPMAddOn.Size = New System.Drawing.Size(37, 20)
        Me.txtTrigLevPPMAddOn.TabIndex = 54
        '
        'txtTrigLevConsUserDef
        '
        Me.txtTrigLevConsUserDef.AcceptsReturn = True
        Me.txtTrigLevConsUserDef.BackColor = System.Drawing.SystemColors.Window
        Me.txtTrigLevConsUserDef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTrigLevConsUserDef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrigLevConsUserDef.Location = New System.Drawing.Point(442, 234)
        Me.txtTrigLevConsUserDef.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtTrigLevConsUserDef.MaxLength = 0
        Me.txtTrigLevConsUserDef.Name = "txtTrigLevConsUserDef"
        Me.txtTrigLevConsUserDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTrigLevConsUserDef.Size = New System.Drawing.Size(37, 20)
        Me.txtTrigLevConsUserDef.TabIndex = 52
        '
        'txtTrigLevConsAddOn
        '
        Me.txtTrigLevConsAddOn.AcceptsReturn = True
        Me.txtTrigLevConsAddOn.BackColor = System.Drawing.SystemColors.Window
        Me.txtTrigLevConsAddOn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTrigLevConsAddOn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrigLevConsAddOn.Location = New System.Drawing.Point(389, 234)
        Me.txtTrigLevConsAddOn.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtTrigLevConsAddOn.MaxLength = 0
        Me.txtTrigLevConsAddOn.Name = "txtTrigLevConsAddOn"
        Me.txtTrigLevConsAddOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTrigLevConsAddOn.Size = New System.Drawing.Size(37, 20)
        Me.txtTrigLevConsAddOn.TabIndex = 51
        '
        'txtDiffLevConsUserDef
        '
        Me.txtDiffLevConsUserDef.AcceptsReturn = True
        Me.txtDiffLevConsUserDef.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiffLevConsUserDef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDiffLevConsUserDef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiffLevConsUserDef.Location = New System.Drawing.Point(442, 211)
        Me.txtDiffLevConsUserDef.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtDiffLevConsUserDef.MaxLength = 0
        Me.txtDiffLevConsUserDef.Name = "txtDiffLevConsUserDef"
        Me.txtDiffLevConsUserDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiffLevConsUserDef.Size = New System.Drawing.Size(37, 20)
        Me.txtDiffLevConsUserDef.TabIndex = 49
        '
        'txtDiffLevConsAddOn
        '
        Me.txtDiffLevConsAddOn.AcceptsReturn = True
        Me.txtDiffLevConsAddOn.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiffLevConsAddOn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDiffLevConsAddOn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiffLevConsAddOn.Location = New System.Drawing.Point(389, 211)
        Me.txtDiffLevConsAddOn.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtDiffLevConsAddOn.MaxLength = 0
        Me.txtDiffLevConsAddOn.Name = "txtDiffLevConsAddOn"
        Me.txtDiffLevConsAddOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiffLevConsAddOn.Size = New System.Drawing.Size(37, 20)
        Me.txtDiffLevConsAddOn.TabIndex = 48
        '
        'txtAzUserDef
        '
        Me.txtAzUserDef.AcceptsReturn = True
        Me.txtAzUserDef.BackColor = System.Drawing.SystemColors.Window
        Me.txtAzUserDef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAzUserDef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAzUserDef.Location = New System.Drawing.Point(442, 189)
        Me.txtAzUserDef.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtAzUserDef.MaxLength = 0
        Me.txtAzUserDef.Name = "txtAzUserDef"
        Me.txtAzUserDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAzUserDef.Size = New System.Drawing.Size(37, 20)
        Me.txtAzUserDef.TabIndex = 46
        '
        'txtAzAddOn
        '
        Me.txtAzAddOn.AcceptsReturn = True
        Me.txtAzAddOn.BackColor = System.Drawing.SystemColors.Window
        Me.txtAzAddOn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAzAddOn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAzAddOn.Location = New System.Drawing.Point(389, 189)
        Me.txtAzAddOn.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtAzAddOn.MaxLength = 0
        Me.txtAzAddOn.Name = "txtAzAddOn"
        Me.txtAzAddOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAzAddOn.Size = New System.Drawing.Size(37, 20)
        Me.txtAzAddOn.TabIndex = 45
        '
        'txtHorzAngUserDef
        '
        Me.txtHorzAngUserDef.AcceptsReturn = True
        Me.txtHorzAngUserDef.BackColor = System.Drawing.SystemColors.Window
        Me.txtHorzAngUserDef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHorzAngUserDef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHorzAngUserDef.Location = New System.Drawing.Point(442, 166)
        Me.txtHorzAngUserDef.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtHorzAngUserDef.MaxLength = 0
        Me.txtHorzAngUserDef.Name = "txtHorzAngUserDef"
        Me.txtHorzAngUserDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHorzAngUserDef.Size = New System.Drawing.Size(37, 20)
        Me.txtHorzAngUserDef.TabIndex = 43
        '
        'txtHorzAngAddOn
        '
        Me.txtHorzAngAddOn.AcceptsReturn = True
        Me.txtHorzAngAddOn.BackColor = System.Drawing.SystemColors.Window
        Me.txtHorzAngAddOn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHorzAngAddOn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHorzAngAddOn.Location = New System.Drawing.Point(389, 166)
        Me.txtHorzAngAddOn.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtHorzAngAddOn.MaxLength = 0
        Me.txtHorzAngAddOn.Name = "txtHorzAngAddOn"
        Me.txtHorzAngAddOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHorzAngAddOn.Size = New System.Drawing.Size(37, 20)
        Me.txtHorzAngAddOn.TabIndex = 42
        '
        'txtDistPPMUserDef
        '
        Me.txtDistPPMUserDef.AcceptsReturn = True
        Me.txtDistPPMUserDef.BackColor = System.Drawing.SystemColors.Window
        Me.txtDistPPMUserDef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDistPPMUserDef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDistPPMUserDef.Location = New System.Drawing.Point(442, 144)
        Me.txtDistPPMUserDef.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtDistPPMUserDef.MaxLength = 0
        Me.txtDistPPMUserDef.Name = "txtDistPPMUserDef"
        Me.txtDistPPMUserDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDistPPMUserDef.Size = New System.Drawing.Size(37, 20)
        Me.txtDistPPMUserDef.TabIndex = 40
        '
        'txtDistPPMAddOn
        '
        Me.txtDistPPMAddOn.AcceptsReturn = True
        Me.txtDistPPMAddOn.BackColor = System.Drawing.SystemColors.Window
        Me.txtDistPPMAddOn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDistPPMAddOn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDistPPMAddOn.Location = New System.Drawing.Point(389, 145)
        Me.txtDistPPMAddOn.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtDistPPMAddOn.MaxLength = 0
        Me.txtDistPPMAddOn.Name = "txtDistPPMAddOn"
        Me.txtDistPPMAddOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDistPPMAddOn.Size = New System.Drawing.Size(37, 20)
        Me.txtDistPPMAddOn.TabIndex = 39
        '
        'txtDistConsUserDef
        '
        Me.txtDistConsUserDef.AcceptsReturn = True
        Me.txtDistConsUserDef.BackColor = System.Drawing.SystemColors.Window
        Me.txtDistConsUserDef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDistConsUserDef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDistConsUserDef.Location = New System.Drawing.Point(442, 122)
        Me.txtDistConsUserDef.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtDistConsUserDef.MaxLength = 0
        Me.txtDistConsUserDef.Name = "txtDistConsUserDef"
        Me.txtDistConsUserDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDistConsUserDef.Size = New System.Drawing.Size(37, 20)
        Me.txtDistConsUserDef.TabIndex = 37
        '
        'txtDistConsAddOn
        '
        Me.txtDistConsAddOn.AcceptsReturn = True
        Me.txtDistConsAddOn.BackColor = System.Drawing.SystemColors.Window
        Me.txtDistConsAddOn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDistConsAddOn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDistConsAddOn.Location = New System.Drawing.Point(389, 122)
        Me.txtDistConsAddOn.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtDistConsAddOn.MaxLength = 0
        Me.txtDistConsAddOn.Name = "txtDistConsAddOn"
        Me.txtDistConsAddOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDistConsAddOn.Size = New System.Drawing.Size(37, 20)
        Me.txtDistConsAddOn.TabIndex = 36
        '
        'cboProcessMethodEdit
        '
        Me.cboProcessMethodEdit.BackColor = System.Drawing.SystemColors.Window
        Me.cboProcessMethodEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboProcessMethodEdit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProcessMethodEdit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboProcessMethodEdit.Location = New System.Drawing.Point(102, 30)
        Me.cboProcessMethodEdit.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.cboProcessMethodEdit.Name = "cboProcessMethodEdit"
        Me.cboProcessMethodEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboProcessMethodEdit.Size = New System.Drawing.Size(246, 21)
        Me.cboProcessMethodEdit.TabIndex = 3
        '
        'cmdEFBEditCancel
        '
        Me.cmdEFBEditCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEFBEditCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEFBEditCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEFBEditCancel.Location = New System.Drawing.Point(430, 298)
        Me.cmdEFBEditCancel.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.cmdEFBEditCancel.Name = "cmdEFBEditCancel"
        Me.cmdEFBEditCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEFBEditCancel.Size = New System.Drawing.Size(58, 23)
        Me.cmdEFBEditCancel.TabIndex = 59
        Me.cmdEFBEditCancel.Text = "&Cancel"
        Me.cmdEFBEditCancel.UseVisualStyleBackColor = False
        '
        'cmdEFBPEditSave
        '
        Me.cmdEFBPEditSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEFBPEditSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEFBPEditSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEFBPEditSave.Location = New System.Drawing.Point(222, 298)
        Me.cmdEFBPEditSave.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.cmdEFBPEditSave.Name = "cmdEFBPEditSave"
        Me.cmdEFBPEditSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEFBPEditSave.Size = New System.Drawing.Size(58, 23)
        Me.cmdEFBPEditSave.TabIndex = 56
        Me.cmdEFBPEditSave.Text = "&Save"
        Me.cmdEFBPEditSave.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(6, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(91, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "EFBP Profile:"
        '
        'lblDigits
        '
        Me.lblDigits.BackColor = System.Drawing.SystemColors.Control
        Me.lblDigits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDigits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDigits.Location = New System.Drawing.Point(6, 264)
        Me.lblDigits.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDigits.Name = "lblDigits"
        Me.lblDigits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDigits.Size = New System.Drawing.Size(187, 14)
        Me.lblDigits.TabIndex = 23
        Me.lblDigits.Text = "# digits past decimal in coordinates:"
        '
        'lblTrigLevPPMUserDef
        '
        Me.lblTrigLevPPMUserDef.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrigLevPPMUserDef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrigLevPPMUserDef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrigLevPPMUserDef.Location = New System.Drawing.Point(442, 255)
        Me.lblTrigLevPPMUserDef.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTrigLevPPMUserDef.Name = "lblTrigLevPPMUserDef"
        Me.lblTrigLevPPMUserDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrigLevPPMUserDef.Size = New System.Drawing.Size(38, 19)
        Me.lblTrigLevPPMUserDef.TabIndex = 55
        Me.lblTrigLevPPMUserDef.Text = "_____"
        '
        'lblFlagSpread3
        '
        Me.lblFlagSpread3.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlagSpread3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlagSpread3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlagSpread3.Location = New System.Drawing.Point(70, 138)
        Me.lblFlagSpread3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFlagSpread3.Name = "lblFlagSpread3"
        Me.lblFlagSpread3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlagSpread3.Size = New System.Drawing.Size(104, 14)
        Me.lblFlagSpread3.TabIndex = 10
        Me.lblFlagSpread3.Text = "(Elev. Differences)"
        '
        'lblFlagSpread2
        '
        Me.lblFlagSpread2.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlagSpread2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlagSpread2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlagSpread2.Location = New System.Drawing.Point(70, 115)
        Me.lblFlagSpread2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFlagSpread2.Name = "lblFlagSpread2"
        Me.lblFlagSpread2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlagSpread2.Size = New System.Drawing.Size(104, 14)
        Me.lblFlagSpread2.TabIndex = 8
        Me.lblFlagSpread2.Text = "(Angle in Secs.)"
        '
        'lblFlagSpread1
        '
        Me.lblFlagSpread1.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlagSpread1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlagSpread1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlagSpread1.Location = New System.Drawing.Point(70, 93)
        Me.lblFlagSpread1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFlagSpread1.Name = "lblFlagSpread1"
        Me.lblFlagSpread1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlagSpread1.Size = New System.Drawing.Size(82, 14)
        Me.lblFlagSpread1.TabIndex = 6
        Me.lblFlagSpread1.Text = "(Distance)"
        '
        'lblErrorEllipse
        '
        Me.lblErrorEllipse.BackColor = System.Drawing.SystemColors.Control
        Me.lblErrorEllipse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblErrorEllipse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblErrorEllipse.Location = New System.Drawing.Point(6, 164)
        Me.lblErrorEllipse.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblErrorEllipse.Name = "lblErrorEllipse"
        Me.lblErrorEllipse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrorEllipse.Size = New System.Drawing.Size(178, 29)
        Me.lblErrorEllipse.TabIndex = 11
        Me.lblErrorEllipse.Text = "Compute coordinate standard errors and error ellipses:"
        '
        'lblProcessMethod
        '
        Me.lblProcessMethod.BackColor = System.Drawing.SystemColors.Control
        Me.lblProcessMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProcessMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProcessMethod.Location = New System.Drawing.Point(6, 32)
        Me.lblProcessMethod.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblProcessMethod.Name = "lblProcessMethod"
        Me.lblProcessMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProcessMethod.Size = New System.Drawing.Size(91, 14)
        Me.lblProcessMethod.TabIndex = 2
        Me.lblProcessMethod.Text = "Process Method: "
        '
        'lblSetupError
        '
        Me.lblSetupError.BackColor = System.Drawing.SystemColors.Control
        Me.lblSetupError.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSetupError.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSetupError.Location = New System.Drawing.Point(10, 290)
        Me.lblSetupError.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSetupError.Name = "lblSetupError"
        Me.lblSetupError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSetupError.Size = New System.Drawing.Size(69, 14)
        Me.lblSetupError.TabIndex = 27
        Me.lblSetupError.Text = "Setup Error:"
        '
        'lblEarthCurv
        '
        Me.lblEarthCurv.BackColor = System.Drawing.SystemColors.Control
        Me.lblEarthCurv.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEarthCurv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEarthCurv.Location = New System.Drawing.Point(6, 199)
        Me.lblEarthCurv.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEarthCurv.Name = "lblEarthCurv"
        Me.lblEarthCurv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEarthCurv.Size = New System.Drawing.Size(178, 29)
        Me.lblEarthCurv.TabIndex = 15
        Me.lblEarthCurv.Text = "Correct for earth curvature and atmospheric refraction:"
        '
        'lblRobustError
        '
        Me.lblRobustError.BackColor = System.Drawing.SystemColors.Control
        Me.lblRobustError.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRobustError.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRobustError.Location = New System.Drawing.Point(6, 236)
        Me.lblRobustError.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRobustError.Name = "lblRobustError"
        Me.lblRobustError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRobustError.Size = New System.Drawing.Size(178, 11)
        Me.lblRobustError.TabIndex = 19
        Me.lblRobustError.Text = "Show robust error estimates:"
        '
        'lblFlagSpread
        '
        Me.lblFlagSpread.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlagSpread.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlagSpread.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlagSpread.Location = New System.Drawing.Point(6, 63)
        Me.lblFlagSpread.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFlagSpread.Name = "lblFlagSpread"
        Me.lblFlagSpread.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlagSpread.Size = New System.Drawing.Size(166, 14)
        Me.lblFlagSpread.TabIndex = 4
        Me.lblFlagSpread.Text = "Flag maximum spreads above:"
        '
        'lblErrEstMethod
        '
        Me.lblErrEstMethod.BackColor = System.Drawing.SystemColors.Control
        Me.lblErrEstMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblErrEstMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblErrEstMethod.Location = New System.Drawing.Point(256, 70)
        Me.lblErrEstMethod.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblErrEstMethod.Name = "lblErrEstMethod"
        Me.lblErrEstMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrEstMethod.Size = New System.Drawing.Size(78, 30)
        Me.lblErrEstMethod.TabIndex = 29
        Me.lblErrEstMethod.Text = "Error estimate method:"
        '
        'lblAddOn
        '
        Me.lblAddOn.BackColor = System.Drawing.SystemColors.Control
        Me.lblAddOn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddOn.Location = New System.Drawing.Point(385, 100)
        Me.lblAddOn.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblAddOn.Name = "lblAddOn"
        Me.lblAddOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddOn.Size = New System.Drawing.Size(46, 14)
        Me.lblAddOn.TabIndex = 33
        Me.lblAddOn.Text = "Add-Ons"
        '
        'lblUserDef
        '
        Me.lblUserDef.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserDef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserDef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserDef.Location = New System.Drawing.Point(435, 100)
        Me.lblUserDef.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblUserDef.Name = "lblUserDef"
        Me.lblUserDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserDef.Size = New System.Drawing.Size(51, 14)
        Me.lblUserDef.TabIndex = 34
        Me.lblUserDef.Text = "User Def"
        '
        'lblDistCons
        '
        Me.lblDistCons.BackColor = System.Drawing.SystemColors.Control
        Me.lblDistCons.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDistCons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDistCons.Location = New System.Drawing.Point(282, 124)
        Me.lblDistCons.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDistCons.Name = "lblDistCons"
        Me.lblDistCons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDistCons.Size = New System.Drawing.Size(102, 15)
        Me.lblDistCons.TabIndex = 35
        Me.lblDistCons.Text = "Distance Constant:"
        '
        'lblDistPPM
        '
        Me.lblDistPPM.BackColor = System.Drawing.SystemColors.Control
        Me.lblDistPPM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDistPPM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDistPPM.Location = New System.Drawing.Point(282, 146)
        Me.lblDistPPM.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDistPPM.Name = "lblDistPPM"
        Me.lblDistPPM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDistPPM.Size = New System.Drawing.Size(102, 15)
        Me.lblDistPPM.TabIndex = 38
        Me.lblDistPPM.Text = "Distance PPM"
        '
        'lblHorzAng
        '
        Me.lblHorzAng.BackColor = System.Drawing.SystemColors.Control
        Me.lblHorzAng.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHorzAng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHorzAng.Location = New System.Drawing.Point(282, 169)
        Me.lblHorzAng.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHorzAng.Name = "lblHorzAng"
        Me.lblHorzAng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHorzAng.Size = New System.Drawing.Size(102, 15)
        Me.lblHorzAng.TabIndex = 41
        Me.lblHorzAng.Text = "Horz. Angle (sec.)"
        '
        'lblAz
        '
        Me.lblAz.BackColor = System.Drawing.SystemColors.Control
        Me.lblAz.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAz.Location = New System.Drawing.Point(282, 191)
        Me.lblAz.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblAz.Name = "lblAz"
        Me.lblAz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAz.Size = New System.Drawing.Size(102, 15)
        Me.lblAz.TabIndex = 44
        Me.lblAz.Text = "Azimuth (sec.)"
        '
        'lblDiffLevCons
        '
        Me.lblDiffLevCons.BackColor = System.Drawing.SystemColors.Control
        Me.lblDiffLevCons.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDiffLevCons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDiffLevCons.Location = New System.Drawing.Point(282, 214)
        Me.lblDiffLevCons.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDiffLevCons.Name = "lblDiffLevCons"
        Me.lblDiffLevCons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDiffLevCons.Size = New System.Drawing.Size(102, 15)
        Me.lblDiffLevCons.TabIndex = 47
        Me.lblDiffLevCons.Text = "Diff. Lev. Constant"
        '
        'lblTrigLevCons
        '
        Me.lblTrigLevCons.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrigLevCons.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrigLevCons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrigLevCons.Location = New System.Drawing.Point(282, 236)
        Me.lblTrigLevCons.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTrigLevCons.Name = "lblTrigLevCons"
        Me.lblTrigLevCons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrigLevCons.Size = New System.Drawing.Size(104, 15)
        Me.lblTrigLevCons.TabIndex = 50
        Me.lblTrigLevCons.Text = "Trig. Lev. Constant"
        '
        'lblTrigLevPPM
        '
        Me.lblTrigLevPPM.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrigLevPPM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrigLevPPM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrigLevPPM.Location = New System.Drawing.Point(282, 258)
        Me.lblTrigLevPPM.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTrigLevPPM.Name = "lblTrigLevPPM"
        Me.lblTrigLevPPM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrigLevPPM.Size = New System.Drawing.Size(102, 15)
        Me.lblTrigLevPPM.TabIndex = 53
        Me.lblTrigLevPPM.Text = "Trig. Lev. PPM"
        '
        'frmEFBPProfileEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(504, 331)
        Me.Controls.Add(Me.cmdEFBPEditSaveAs)
        Me.Controls.Add(Me.cmdEFBPEditDelExst)
        Me.Controls.Add(Me.cmbProfileNames)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.fraErrEstMethod)
        Me.Controls.Add(Me.fraRobustErr)
        Me.Controls.Add(Me.fraEarthCurv)
        Me.Controls.Add(Me.fraErrEll)
        Me.Controls.Add(Me.txtFlagSpread3)
        Me.Controls.Add(Me.txtFlagSpread2)
        Me.Controls.Add(Me.txtFlagSpread1)
        Me.Controls.Add(Me.txtSetupErr)
        Me.Controls.Add(Me.txtTrigLevPPMAddOn)
        Me.Controls.Add(Me.txtTrigLevConsUserDef)
        Me.Controls.Add(Me.txtTrigLevConsAddOn)
        Me.Controls.Add(Me.txtDiffLevConsUserDef)
        Me.Controls.Add(Me.txtDiffLevConsAddOn)
        Me.Controls.Add(Me.txtAzUserDef)
        Me.Controls.Add(Me.txtAzAddOn)
        Me.Controls.Add(Me.txtHorzAngUserDef)
        Me.Controls.Add(Me.txtHorzAngAddOn)
        Me.Controls.Add(Me.txtDistPPMUserDef)
        Me.Controls.Add(Me.txtDistPPMAddOn)
        Me.Controls.Add(Me.txtDistConsUserDef)
        Me.Controls.Add(Me.txtDistConsAddOn)
        Me.Controls.Add(Me.cboProcessMethodEdit)
        Me.Controls.Add(Me.cmdEFBEditCancel)
        Me.Controls.Add(Me.cmdEFBPEditSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDigits)
        Me.Controls.Add(Me.lblTrigLevPPMUserDef)
        Me.Controls.Add(Me.lblFlagSpread3)
        Me.Controls.Add(Me.lblFlagSpread2)
        Me.Controls.Add(Me.lblFlagSpread1)
        Me.Controls.Add(Me.lblErrorEllipse)
        Me.Controls.Add(Me.lblProcessMethod)
        Me.Controls.Add(Me.lblSetupError)
        Me.Controls.Add(Me.lblEarthCurv)
        Me.Controls.Add(Me.lblRobustError)
        Me.Controls.Add(Me.lblFlagSpread)
        Me.Controls.Add(Me.lblErrEstMethod)
        Me.Controls.Add(Me.lblAddOn)
        Me.Controls.Add(Me.lblUserDef)
        Me.Controls.Add(Me.lblDistCons)
        Me.Controls.Add(Me.lblDistPPM)
        Me.Controls.Add(Me.lblHorzAng)
        Me.Controls.Add(Me.lblAz)
        Me.Controls.Add(Me.lblDiffLevCons)
        Me.Controls.Add(Me.lblTrigLevCons)
        Me.Controls.Add(Me.lblTrigLevPPM)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(2, 22)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEFBPProfileEditor"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "EFBP Profile Editor"
        Me.Frame1.ResumeLayout(False)
        Me.fraErrEstMethod.ResumeLayout(False)
        Me.fraRobustErr.ResumeLayout(False)
        Me.fraEarthCurv.ResumeLayout(False)
        Me.fraErrEll.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
