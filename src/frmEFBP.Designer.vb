<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmEFBP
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
	Public WithEvents cmbProfileNames As System.Windows.Forms.ComboBox
	Public WithEvents cmdEFBPExstOK As System.Windows.Forms.Button
	Public WithEvents cmdEFBPExstEdit As System.Windows.Forms.Button
	Public WithEvents cmdEFBPExstCancel As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblErrorEllipse As System.Windows.Forms.Label
	Public WithEvents lblErrorEllipse2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblFlagSpread5 As System.Windows.Forms.Label
	Public WithEvents lblFlagSpread4 As System.Windows.Forms.Label
	Public WithEvents lblErrEstMethod2 As System.Windows.Forms.Label
	Public WithEvents lblDigits2 As System.Windows.Forms.Label
	Public WithEvents lblSetupError2 As System.Windows.Forms.Label
	Public WithEvents lblTrigLevPPMAO As System.Windows.Forms.Label
	Public WithEvents lblDistConsAO As System.Windows.Forms.Label
	Public WithEvents lblTrigLevPPMUD As System.Windows.Forms.Label
	Public WithEvents lblTrigLevConsUD As System.Windows.Forms.Label
	Public WithEvents lblTrigLevConsAO As System.Windows.Forms.Label
	Public WithEvents lblHorzAngUD As System.Windows.Forms.Label
	Public WithEvents lblHorzAngAO As System.Windows.Forms.Label
	Public WithEvents lblAzUD As System.Windows.Forms.Label
	Public WithEvents lblAzAO As System.Windows.Forms.Label
	Public WithEvents lblDiffLevConsUD As System.Windows.Forms.Label
	Public WithEvents lblDiffLevConsAO As System.Windows.Forms.Label
	Public WithEvents lblDistPPMUD As System.Windows.Forms.Label
	Public WithEvents lblDistPPMAO As System.Windows.Forms.Label
	Public WithEvents lblDistConsUD As System.Windows.Forms.Label
	Public WithEvents lblFlagSpread3 As System.Windows.Forms.Label
	Public WithEvents lblFlagSpread2 As System.Windows.Forms.Label
	Public WithEvents lblFlagSpread1 As System.Windows.Forms.Label
	Public WithEvents lblProcessMethod2 As System.Windows.Forms.Label
	Public WithEvents lblRobustError2 As System.Windows.Forms.Label
	Public WithEvents lblEarthCurv2 As System.Windows.Forms.Label
	Public WithEvents lblTrigLevPPM As System.Windows.Forms.Label
	Public WithEvents lblTrigLevCons As System.Windows.Forms.Label
	Public WithEvents lblDiffLevCons As System.Windows.Forms.Label
	Public WithEvents lblAz As System.Windows.Forms.Label
	Public WithEvents lblHorzAng As System.Windows.Forms.Label
	Public WithEvents lblDistPPM As System.Windows.Forms.Label
	Public WithEvents lblDistCons As System.Windows.Forms.Label
	Public WithEvents lblUserDef As System.Windows.Forms.Label
	Public WithEvents lblAddOn As System.Windows.Forms.Label
	Public WithEvents lblErrEstMethod As System.Windows.Forms.Label
	Public WithEvents lblDigits As System.Windows.Forms.Label
	Public WithEvents lblFlagSpread As System.Windows.Forms.Label
	Public WithEvents lblRobustError As System.Windows.Forms.Label
	Public WithEvents lblEarthCurv As System.Windows.Forms.Label
	Public WithEvents lblSetupError As System.Windows.Forms.Label
	Public WithEvents lblProcessMethod As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmbProfileNames = New System.Windows.Forms.ComboBox
		Me.cmdEFBPExstOK = New System.Windows.Forms.Button
		Me.cmdEFBPExstEdit = New System.Windows.Forms.Button
		Me.cmdEFBPExstCancel = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblErrorEllipse = New System.Windows.Forms.Label
		Me.lblErrorEllipse2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblFlagSpread5 = New System.Windows.Forms.Label
		Me.lblFlagSpread4 = New System.Windows.Forms.Label
		Me.lblErrEstMethod2 = New System.Windows.Forms.Label
		Me.lblDigits2 = New System.Windows.Forms.Label
		Me.lblSetupError2 = New System.Windows.Forms.Label
		Me.lblTrigLevPPMAO = New System.Windows.Forms.Label
		Me.lblDistConsAO = New System.Windows.Forms.Label
		Me.lblTrigLevPPMUD = New System.Windows.Forms.Label
		Me.lblTrigLevConsUD = New System.Windows.Forms.Label
		Me.lblTrigLevConsAO = New System.Windows.Forms.Label
		Me.lblHorzAngUD = New System.Windows.Forms.Label
		Me.lblHorzAngAO = New System.Windows.Forms.Label
		Me.lblAzUD = New System.Windows.Forms.Label
		Me.lblAzAO = New System.Windows.Forms.Label
		Me.lblDiffLevConsUD = New System.Windows.Forms.Label
		Me.lblDiffLevConsAO = New System.Windows.Forms.Label
		Me.lblDistPPMUD = New System.Windows.Forms.Label
		Me.lblDistPPMAO = New System.Windows.Forms.Label
		Me.lblDistConsUD = New System.Windows.Forms.Label
		Me.lblFlagSpread3 = New System.Windows.Forms.Label
		Me.lblFlagSpread2 = New System.Windows.Forms.Label
		Me.lblFlagSpread1 = New System.Windows.Forms.Label
		Me.lblProcessMethod2 = New System.Windows.Forms.Label
		Me.lblRobustError2 = New System.Windows.Forms.Label
		Me.lblEarthCurv2 = New System.Windows.Forms.Label
		Me.lblTrigLevPPM = New System.Windows.Forms.Label
		Me.lblTrigLevCons = New System.Windows.Forms.Label
		Me.lblDiffLevCons = New System.Windows.Forms.Label
		Me.lblAz = New System.Windows.Forms.Label
		Me.lblHorzAng = New System.Windows.Forms.Label
		Me.lblDistPPM = New System.Windows.Forms.Label
		Me.lblDistCons = New System.Windows.Forms.Label
		Me.lblUserDef = New System.Windows.Forms.Label
		Me.lblAddOn = New System.Windows.Forms.Label
		Me.lblErrEstMethod = New System.Windows.Forms.Label
		Me.lblDigits = New System.Windows.Forms.Label
		Me.lblFlagSpread = New System.Windows.Forms.Label
		Me.lblRobustError = New System.Windows.Forms.Label
		Me.lblEarthCurv = New System.Windows.Forms.Label
		Me.lblSetupError = New System.Windows.Forms.Label
		Me.lblProcessMethod = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmbProfileNames.BackColor = System.Drawing.SystemColors.Window
		Me.cmbProfileNames.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbProfileNames.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbProfileNames.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbProfileNames.Location = New System.Drawing.Point(105, 8)
		Me.cmbProfileNames.Name = "cmbProfileNames"
		Me.cmbProfileNames.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbProfileNames.Size = New System.Drawing.Size(153, 24)
		Me.cmbProfileNames.Sorted = True
		Me.cmbProfileNames.TabIndex = 1
		Me.cmdEFBPExstOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEFBPExstOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEFBPExstOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEFBPExstOK.Location = New System.Drawing.Point(429, 313)
		Me.cmdEFBPExstOK.Name = "cmdEFBPExstOK"
		Me.cmdEFBPExstOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEFBPExstOK.Size = New System.Drawing.Size(73, 25)
		Me.cmdEFBPExstOK.TabIndex = 47
		Me.cmdEFBPExstOK.Text = "&OK"
		Me.cmdEFBPExstOK.UseVisualStyleBackColor = False
		Me.cmdEFBPExstEdit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEFBPExstEdit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEFBPExstEdit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEFBPExstEdit.Location = New System.Drawing.Point(282, 7)
		Me.cmdEFBPExstEdit.Name = "cmdEFBPExstEdit"
		Me.cmdEFBPExstEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEFBPExstEdit.Size = New System.Drawing.Size(73, 25)
		Me.cmdEFBPExstEdit.TabIndex = 2
		Me.cmdEFBPExstEdit.Text = "&Edit"
		Me.cmdEFBPExstEdit.UseVisualStyleBackColor = False
		Me.cmdEFBPExstCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEFBPExstCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEFBPExstCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEFBPExstCancel.Location = New System.Drawing.Point(509, 313)
		Me.cmdEFBPExstCancel.Name = "cmdEFBPExstCancel"
		Me.cmdEFBPExstCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEFBPExstCancel.Size = New System.Drawing.Size(73, 25)
		Me.cmdEFBPExstCancel.TabIndex = 48
		Me.cmdEFBPExstCancel.Text = "&Cancel"
		Me.cmdEFBPExstCancel.UseVisualStyleBackColor = False
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(12, 11)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(104, 17)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "EFBP Profile:"
		Me.lblErrorEllipse.BackColor = System.Drawing.SystemColors.Control
		Me.lblErrorEllipse.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblErrorEllipse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblErrorEllipse.Location = New System.Drawing.Point(15, 155)
		Me.lblErrorEllipse.Name = "lblErrorEllipse"
		Me.lblErrorEllipse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblErrorEllipse.Size = New System.Drawing.Size(202, 39)
		Me.lblErrorEllipse.TabIndex = 12
		Me.lblErrorEllipse.Text = "Compute coordinate standard errors and error ellipses:"
		Me.lblErrorEllipse2.BackColor = System.Drawing.SystemColors.Control
		Me.lblErrorEllipse2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblErrorEllipse2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblErrorEllipse2.Location = New System.Drawing.Point(254, 165)
		Me.lblErrorEllipse2.Name = "lblErrorEllipse2"
		Me.lblErrorEllipse2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblErrorEllipse2.Size = New System.Drawing.Size(16, 17)
		Me.lblErrorEllipse2.TabIndex = 13
		Me.lblErrorEllipse2.Text = "Y"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(106, 128)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(124, 17)
		Me.Label1.TabIndex = 11
		Me.Label1.Text = "(Elev Differences)"
		Me.lblFlagSpread5.BackColor = System.Drawing.SystemColors.Control
		Me.lblFlagSpread5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFlagSpread5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFlagSpread5.Location = New System.Drawing.Point(106, 110)
		Me.lblFlagSpread5.Name = "lblFlagSpread5"
		Me.lblFlagSpread5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFlagSpread5.Size = New System.Drawing.Size(124, 17)
		Me.lblFlagSpread5.TabIndex = 9
		Me.lblFlagSpread5.Text = "(Angle in Secs.)"
		Me.lblFlagSpread4.BackColor = System.Drawing.SystemColors.Control
		Me.lblFlagSpread4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFlagSpread4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFlagSpread4.Location = New System.Drawing.Point(106, 91)
		Me.lblFlagSpread4.Name = "lblFlagSpread4"
		Me.lblFlagSpread4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFlagSpread4.Size = New System.Drawing.Size(124, 17)
		Me.lblFlagSpread4.TabIndex = 7
		Me.lblFlagSpread4.Text = "(Distance)"
		Me.lblErrEstMethod2.BackColor = System.Drawing.SystemColors.Control
		Me.lblErrEstMethod2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblErrEstMethod2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblErrEstMethod2.Location = New System.Drawing.Point(463, 73)
		Me.lblErrEstMethod2.Name = "lblErrEstMethod2"
		Me.lblErrEstMethod2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblErrEstMethod2.Size = New System.Drawing.Size(92, 17)
		Me.lblErrEstMethod2.TabIndex = 23
		Me.lblErrEstMethod2.Text = "User Defined"
		Me.lblDigits2.BackColor = System.Drawing.SystemColors.Control
		Me.lblDigits2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDigits2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDigits2.Location = New System.Drawing.Point(255, 266)
		Me.lblDigits2.Name = "lblDigits2"
		Me.lblDigits2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDigits2.Size = New System.Drawing.Size(15, 17)
		Me.lblDigits2.TabIndex = 19
		Me.lblDigits2.Text = "4"
		Me.lblSetupError2.BackColor = System.Drawing.SystemColors.Control
		Me.lblSetupError2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSetupError2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSetupError2.Location = New System.Drawing.Point(125, 291)
		Me.lblSetupError2.Name = "lblSetupError2"
		Me.lblSetupError2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSetupError2.Size = New System.Drawing.Size(53, 17)
		Me.lblSetupError2.TabIndex = 21
		Me.lblSetupError2.Text = "Label5"
		Me.lblTrigLevPPMAO.BackColor = System.Drawing.SystemColors.Control
		Me.lblTrigLevPPMAO.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTrigLevPPMAO.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTrigLevPPMAO.Location = New System.Drawing.Point(442, 262)
		Me.lblTrigLevPPMAO.Name = "lblTrigLevPPMAO"
		Me.lblTrigLevPPMAO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTrigLevPPMAO.Size = New System.Drawing.Size(53, 17)
		Me.lblTrigLevPPMAO.TabIndex = 45
		Me.lblTrigLevPPMAO.Text = "Label5"
		Me.lblDistConsAO.BackColor = System.Drawing.SystemColors.Control
		Me.lblDistConsAO.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDistConsAO.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDistConsAO.Location = New System.Drawing.Point(442, 118)
		Me.lblDistConsAO.Name = "lblDistConsAO"
		Me.lblDistConsAO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDistConsAO.Size = New System.Drawing.Size(53, 17)
		Me.lblDistConsAO.TabIndex = 27
		Me.lblDistConsAO.Text = "Label5"
		Me.lblTrigLevPPMUD.BackColor = System.Drawing.SystemColors.Control
		Me.lblTrigLevPPMUD.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTrigLevPPMUD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTrigLevPPMUD.Location = New System.Drawing.Point(515, 262)
		Me.lblTrigLevPPMUD.Name = "lblTrigLevPPMUD"
		Me.lblTrigLevPPMUD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTrigLevPPMUD.Size = New System.Drawing.Size(61, 17)
		Me.lblTrigLevPPMUD.TabIndex = 46
		Me.lblTrigLevPPMUD.Text = "  ---------"
		Me.lblTrigLevConsUD.BackColor = System.Drawing.SystemColors.Control
		Me.lblTrigLevConsUD.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTrigLevConsUD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTrigLevConsUD.Location = New System.Drawing.Point(522, 238)
		Me.lblTrigLevConsUD.Name = "lblTrigLevConsUD"
		Me.lblTrigLevConsUD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTrigLevConsUD.Size = New System.Drawing.Size(53, 17)
		Me.lblTrigLevConsUD.TabIndex = 43
		Me.lblTrigLevConsUD.Text = "Label5"
		Me.lblTrigLevConsAO.BackColor = System.Drawing.SystemColors.Control
		Me.lblTrigLevConsAO.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTrigLevConsAO.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTrigLevConsAO.Location = New System.Drawing.Point(442, 238)
		Me.lblTrigLevConsAO.Name = "lblTrigLevConsAO"
		Me.lblTrigLevConsAO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTrigLevConsAO.Size = New System.Drawing.Size(53, 17)
		Me.lblTrigLevConsAO.TabIndex = 42
		Me.lblTrigLevConsAO.Text = "Label5"
		Me.lblHorzAngUD.BackColor = System.Drawing.SystemColors.Control
		Me.lblHorzAngUD.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHorzAngUD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHorzAngUD.Location = New System.Drawing.Point(522, 166)
		Me.lblHorzAngUD.Name = "lblHorzAngUD"
		Me.lblHorzAngUD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHorzAngUD.Size = New System.Drawing.Size(53, 17)
		Me.lblHorzAngUD.TabIndex = 34
		Me.lblHorzAngUD.Text = "Label5"
		Me.lblHorzAngAO.BackColor = System.Drawing.SystemColors.Control
		Me.lblHorzAngAO.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHorzAngAO.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHorzAngAO.Location = New System.Drawing.Point(442, 166)
		Me.lblHorzAngAO.Name = "lblHorzAngAO"
		Me.lblHorzAngAO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHorzAngAO.Size = New System.Drawing.Size(53, 17)
		Me.lblHorzAngAO.TabIndex = 33
		Me.lblHorzAngAO.Text = "Label5"
		Me.lblAzUD.BackColor = System.Drawing.SystemColors.Control
		Me.lblAzUD.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAzUD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAzUD.Location = New System.Drawing.Point(522, 189)
		Me.lblAzUD.Name = "lblAzUD"
		Me.lblAzUD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAzUD.Size = New System.Drawing.Size(53, 17)
		Me.lblAzUD.TabIndex = 37
		Me.lblAzUD.Text = "Label5"
		Me.lblAzAO.BackColor = System.Drawing.SystemColors.Control
		Me.lblAzAO.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAzAO.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAzAO.Location = New System.Drawing.Point(442, 189)
		Me.lblAzAO.Name = "lblAzAO"
		Me.lblAzAO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAzAO.Size = New System.Drawing.Size(53, 17)
		Me.lblAzAO.TabIndex = 36
		Me.lblAzAO.Text = "Label5"
		Me.lblDiffLevConsUD.BackColor = System.Drawing.SystemColors.Control
		Me.lblDiffLevConsUD.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDiffLevConsUD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDiffLevConsUD.Location = New System.Drawing.Point(522, 214)
		Me.lblDiffLevConsUD.Name = "lblDiffLevConsUD"
		Me.lblDiffLevConsUD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDiffLevConsUD.Size = New System.Drawing.Size(53, 17)
		Me.lblDiffLevConsUD.TabIndex = 40
		Me.lblDiffLevConsUD.Text = "Label5"
		Me.lblDiffLevConsAO.BackColor = System.Drawing.SystemColors.Control
		Me.lblDiffLevConsAO.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDiffLevConsAO.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDiffLevConsAO.Location = New System.Drawing.Point(442, 214)
		Me.lblDiffLevConsAO.Name = "lblDiffLevConsAO"
		Me.lblDiffLevConsAO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDiffLevConsAO.Size = New System.Drawing.Size(53, 17)
		Me.lblDiffLevConsAO.TabIndex = 39
		Me.lblDiffLevConsAO.Text = "Label5"
		Me.lblDistPPMUD.BackColor = System.Drawing.SystemColors.Control
		Me.lblDistPPMUD.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDistPPMUD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDistPPMUD.Location = New System.Drawing.Point(522, 142)
		Me.lblDistPPMUD.Name = "lblDistPPMUD"
		Me.lblDistPPMUD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDistPPMUD.Size = New System.Drawing.Size(53, 17)
		Me.lblDistPPMUD.TabIndex = 31
		Me.lblDistPPMUD.Text = "Label5"
		Me.lblDistPPMAO.BackColor = System.Drawing.SystemColors.Control
		Me.lblDistPPMAO.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDistPPMAO.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDistPPMAO.Location = New System.Drawing.Point(442, 142)
		Me.lblDistPPMAO.Name = "lblDistPPMAO"
		Me.lblDistPPMAO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDistPPMAO.Size = New System.Drawing.Size(53, 17)
		Me.lblDistPPMAO.TabIndex = 30
		Me.lblDistPPMAO.Text = "Label5"
		Me.lblDistConsUD.BackColor = System.Drawing.SystemColors.Control
		Me.lblDistConsUD.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDistConsUD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDistConsUD.Location = New System.Drawing.Point(522, 118)
		Me.lblDistConsUD.Name = "lblDistConsUD"
		Me.lblDistConsUD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDistConsUD.Size = New System.Drawing.Size(53, 17)
		Me.lblDistConsUD.TabIndex = 28
		Me.lblDistConsUD.Text = "Label5"
		Me.lblFlagSpread3.BackColor = System.Drawing.SystemColors.Control
		Me.lblFlagSpread3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFlagSpread3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFlagSpread3.Location = New System.Drawing.Point(36, 128)
		Me.lblFlagSpread3.Name = "lblFlagSpread3"
		Me.lblFlagSpread3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFlagSpread3.Size = New System.Drawing.Size(61, 17)
		Me.lblFlagSpread3.TabIndex = 10
		Me.lblFlagSpread3.Text = "99.999 "
		Me.lblFlagSpread2.BackColor = System.Drawing.SystemColors.Control
		Me.lblFlagSpread2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFlagSpread2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFlagSpread2.Location = New System.Drawing.Point(36, 110)
		Me.lblFlagSpread2.Name = "lblFlagSpread2"
		Me.lblFlagSpread2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFlagSpread2.Size = New System.Drawing.Size(61, 17)
		Me.lblFlagSpread2.TabIndex = 8
		Me.lblFlagSpread2.Text = "9999.9 "
		Me.lblFlagSpread1.BackColor = System.Drawing.SystemColors.Control
		Me.lblFlagSpread1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFlagSpread1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFlagSpread1.Location = New System.Drawing.Point(36, 92)
		Me.lblFlagSpread1.Name = "lblFlagSpread1"
		Me.lblFlagSpread1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFlagSpread1.Size = New System.Drawing.Size(61, 17)
		Me.lblFlagSpread1.TabIndex = 6
		Me.lblFlagSpread1.Text = "99.999 "
		Me.lblProcessMethod2.BackColor = System.Drawing.SystemColors.Control
		Me.lblProcessMethod2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProcessMethod2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProcessMethod2.Location = New System.Drawing.Point(139, 48)
		Me.lblProcessMethod2.Name = "lblProcessMethod2"
		Me.lblProcessMethod2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProcessMethod2.Size = New System.Drawing.Size(297, 17)
		Me.lblProcessMethod2.TabIndex = 4
		Me.lblProcessMethod2.Text = "Repetition Errors, 1D and 2D Least Squares"
		Me.lblRobustError2.BackColor = System.Drawing.SystemColors.Control
		Me.lblRobustError2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRobustError2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRobustError2.Location = New System.Drawing.Point(255, 238)
		Me.lblRobustError2.Name = "lblRobustError2"
		Me.lblRobustError2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRobustError2.Size = New System.Drawing.Size(16, 17)
		Me.lblRobustError2.TabIndex = 17
		Me.lblRobustError2.Text = "Y"
		Me.lblEarthCurv2.BackColor = System.Drawing.SystemColors.Control
		Me.lblEarthCurv2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEarthCurv2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEarthCurv2.Location = New System.Drawing.Point(254, 204)
		Me.lblEarthCurv2.Name = "lblEarthCurv2"
		Me.lblEarthCurv2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEarthCurv2.Size = New System.Drawing.Size(16, 17)
		Me.lblEarthCurv2.TabIndex = 15
		Me.lblEarthCurv2.Text = "Y"
		Me.lblTrigLevPPM.BackColor = System.Drawing.SystemColors.Control
		Me.lblTrigLevPPM.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTrigLevPPM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTrigLevPPM.Location = New System.Drawing.Point(305, 262)
		Me.lblTrigLevPPM.Name = "lblTrigLevPPM"
		Me.lblTrigLevPPM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTrigLevPPM.Size = New System.Drawing.Size(106, 17)
		Me.lblTrigLevPPM.TabIndex = 44
		Me.lblTrigLevPPM.Text = "Trig. Lev. PPM"
		Me.lblTrigLevCons.BackColor = System.Drawing.SystemColors.Control
		Me.lblTrigLevCons.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTrigLevCons.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTrigLevCons.Location = New System.Drawing.Point(305, 238)
		Me.lblTrigLevCons.Name = "lblTrigLevCons"
		Me.lblTrigLevCons.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTrigLevCons.Size = New System.Drawing.Size(131, 17)
		Me.lblTrigLevCons.TabIndex = 41
		Me.lblTrigLevCons.Text = "Trig. Lev. Constant"
		Me.lblDiffLevCons.BackColor = System.Drawing.SystemColors.Control
		Me.lblDiffLevCons.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDiffLevCons.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDiffLevCons.Location = New System.Drawing.Point(305, 214)
		Me.lblDiffLevCons.Name = "lblDiffLevCons"
		Me.lblDiffLevCons.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDiffLevCons.Size = New System.Drawing.Size(127, 17)
		Me.lblDiffLevCons.TabIndex = 38
		Me.lblDiffLevCons.Text = "Diff. Lev. Constant"
		Me.lblAz.BackColor = System.Drawing.SystemColors.Control
		Me.lblAz.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAz.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAz.Location = New System.Drawing.Point(305, 189)
		Me.lblAz.Name = "lblAz"
		Me.lblAz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAz.Size = New System.Drawing.Size(98, 17)
		Me.lblAz.TabIndex = 35
		Me.lblAz.Text = "Azimuth (sec.)"
		Me.lblHorzAng.BackColor = System.Drawing.SystemColors.Control
		Me.lblHorzAng.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHorzAng.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHorzAng.Location = New System.Drawing.Point(305, 166)
		Me.lblHorzAng.Name = "lblHorzAng"
		Me.lblHorzAng.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHorzAng.Size = New System.Drawing.Size(122, 17)
		Me.lblHorzAng.TabIndex = 32
		Me.lblHorzAng.Text = "Horz. Angle (sec.)"
		Me.lblDistPPM.BackColor = System.Drawing.SystemColors.Control
		Me.lblDistPPM.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDistPPM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDistPPM.Location = New System.Drawing.Point(305, 142)
		Me.lblDistPPM.Name = "lblDistPPM"
		Me.lblDistPPM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDistPPM.Size = New System.Drawing.Size(96, 17)
		Me.lblDistPPM.TabIndex = 29
		Me.lblDistPPM.Text = "Distance PPM"
		Me.lblDistCons.BackColor = System.Drawing.SystemColors.Control
		Me.lblDistCons.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDistCons.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDistCons.Location = New System.Drawing.Point(305, 118)
		Me.lblDistCons.Name = "lblDistCons"
		Me.lblDistCons.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDistCons.Size = New System.Drawing.Size(127, 17)
		Me.lblDistCons.TabIndex = 26
		Me.lblDistCons.Text = "Distance Constant:"
		Me.lblUserDef.BackColor = System.Drawing.SystemColors.Control
		Me.lblUserDef.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUserDef.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUserDef.Location = New System.Drawing.Point(518, 98)
		Me.lblUserDef.Name = "lblUserDef"
		Me.lblUserDef.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUserDef.Size = New System.Drawing.Size(64, 17)
		Me.lblUserDef.TabIndex = 25
		Me.lblUserDef.Text = "User Def"
		Me.lblAddOn.BackColor = System.Drawing.SystemColors.Control
		Me.lblAddOn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAddOn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAddOn.Location = New System.Drawing.Point(440, 98)
		Me.lblAddOn.Name = "lblAddOn"
		Me.lblAddOn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAddOn.Size = New System.Drawing.Size(64, 17)
		Me.lblAddOn.TabIndex = 24
		Me.lblAddOn.Text = "Add-Ons"
		Me.lblErrEstMethod.BackColor = System.Drawing.SystemColors.Control
		Me.lblErrEstMethod.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblErrEstMethod.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblErrEstMethod.Location = New System.Drawing.Point(305, 73)
		Me.lblErrEstMethod.Name = "lblErrEstMethod"
		Me.lblErrEstMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblErrEstMethod.Size = New System.Drawing.Size(152, 17)
		Me.lblErrEstMethod.TabIndex = 22
		Me.lblErrEstMethod.Text = "Error estimate method:  User Defined"
		Me.lblDigits.BackColor = System.Drawing.SystemColors.Control
		Me.lblDigits.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDigits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDigits.Location = New System.Drawing.Point(15, 266)
		Me.lblDigits.Name = "lblDigits"
		Me.lblDigits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDigits.Size = New System.Drawing.Size(233, 17)
		Me.lblDigits.TabIndex = 18
		Me.lblDigits.Text = "# digits past decimal in coordinates:"
		Me.lblFlagSpread.BackColor = System.Drawing.SystemColors.Control
		Me.lblFlagSpread.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFlagSpread.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFlagSpread.Location = New System.Drawing.Point(15, 73)
		Me.lblFlagSpread.Name = "lblFlagSpread"
		Me.lblFlagSpread.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFlagSpread.Size = New System.Drawing.Size(199, 17)
		Me.lblFlagSpread.TabIndex = 5
		Me.lblFlagSpread.Text = "Flag maximum spreads above:"
		Me.lblRobustError.BackColor = System.Drawing.SystemColors.Control
		Me.lblRobustError.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRobustError.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRobustError.Location = New System.Drawing.Point(15, 238)
		Me.lblRobustError.Name = "lblRobustError"
		Me.lblRobustError.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRobustError.Size = New System.Drawing.Size(191, 17)
		Me.lblRobustError.TabIndex = 16
		Me.lblRobustError.Text = "Show robust error estimates:"
		Me.lblEarthCurv.BackColor = System.Drawing.SystemColors.Control
		Me.lblEarthCurv.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEarthCurv.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEarthCurv.Location = New System.Drawing.Point(15, 197)
		Me.lblEarthCurv.Name = "lblEarthCurv"
		Me.lblEarthCurv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEarthCurv.Size = New System.Drawing.Size(207, 34)
		Me.lblEarthCurv.TabIndex = 14
		Me.lblEarthCurv.Text = "Correct for earth curvature and atmospheric refraction:"
		Me.lblSetupError.BackColor = System.Drawing.SystemColors.Control
		Me.lblSetupError.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSetupError.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSetupError.Location = New System.Drawing.Point(15, 291)
		Me.lblSetupError.Name = "lblSetupError"
		Me.lblSetupError.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSetupError.Size = New System.Drawing.Size(85, 17)
		Me.lblSetupError.TabIndex = 20
		Me.lblSetupError.Text = "Setup Error:  99.000"
		Me.lblProcessMethod.BackColor = System.Drawing.SystemColors.Control
		Me.lblProcessMethod.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProcessMethod.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProcessMethod.Location = New System.Drawing.Point(15, 48)
		Me.lblProcessMethod.Name = "lblProcessMethod"
		Me.lblProcessMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProcessMethod.Size = New System.Drawing.Size(114, 16)
		Me.lblProcessMethod.TabIndex = 3
		Me.lblProcessMethod.Text = "Process Method:"
		Me.AcceptButton = Me.cmdEFBPExstOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(600, 350)
		Me.Controls.Add(Me.cmbProfileNames)
		Me.Controls.Add(Me.cmdEFBPExstOK)
		Me.Controls.Add(Me.cmdEFBPExstEdit)
		Me.Controls.Add(Me.cmdEFBPExstCancel)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.lblErrorEllipse)
		Me.Controls.Add(Me.lblErrorEllipse2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lblFlagSpread5)
		Me.Controls.Add(Me.lblFlagSpread4)
		Me.Controls.Add(Me.lblErrEstMethod2)
		Me.Controls.Add(Me.lblDigits2)
		Me.Controls.Add(Me.lblSetupError2)
		Me.Controls.Add(Me.lblDistConsAO)
		Me.Controls.Add(Me.lblTrigLevPPMUD)
		Me.Controls.Add(Me.lblTrigLevConsAO)
		Me.Controls.Add(Me.lblHorzAngUD)
		Me.Controls.Add(Me.lblHorzAngAO)
		Me.Controls.Add(Me.lblAzUD)
		Me.Controls.Add(Me.lblAzAO)
		Me.Controls.Add(Me.lblDiffLevConsUD)
		Me.Controls.Add(Me.lblDistPPMUD)
		Me.Controls.Add(Me.lblDistPPMAO)
		Me.Controls.Add(Me.lblDistConsUD)
		Me.Controls.Add(Me.lblFlagSpread3)
		Me.Controls.Add(Me.lblFlagSpread2)
		Me.Controls.Add(Me.lblFlagSpread1)
		Me.Controls.Add(Me.lblProcessMethod2)
		Me.Controls.Add(Me.lblRobustError2)
		Me.Controls.Add(Me.lblEarthCurv2)
		Me.Controls.Add(Me.lblAz)
		Me.Controls.Add(Me.lblHorzAng)
		Me.Controls.Add(Me.lblDistPPM)
		Me.Controls.Add(Me.lblDistCons)
		Me.Controls.Add(Me.lblUserDef)
		Me.Controls.Add(Me.lblAddOn)
		Me.Controls.Add(Me.lblErrEstMethod)
		Me.Controls.Add(Me.lblFlagSpread)
		Me.Controls.Add(Me.lblRobustError)
		Me.Controls.Add(Me.lblEarthCurv)
		Me.Controls.Add(Me.lblSetupError)
		Me.Controls.Add(Me.lblProcessMethod)
		Me.Controls.Add(Me.lblDigits)
		Me.Controls.Add(Me.lblTrigLevPPMAO)
		Me.Controls.Add(Me.lblTrigLevConsUD)
		Me.Controls.Add(Me.lblTrigLevCons)
		Me.Controls.Add(Me.lblTrigLevPPM)
		Me.Controls.Add(Me.lblDiffLevCons)
		Me.Controls.Add(Me.lblDiffLevConsAO)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmEFBP"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Electronic Fieldbook Processor"
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
