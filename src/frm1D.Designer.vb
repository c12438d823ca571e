<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frm1D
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
	Public WithEvents chkUserDefinedClosure As System.Windows.Forms.CheckBox
	Public WithEvents txtCMC As System.Windows.Forms.TextBox
	Public WithEvents chkNGSClosureTest As System.Windows.Forms.CheckBox
	Public WithEvents chkListSIghtDIstances As System.Windows.Forms.CheckBox
	Public WithEvents txtStadiaConstant As System.Windows.Forms.TextBox
	Public WithEvents cmd1DCancel As System.Windows.Forms.Button
	Public WithEvents cmd1DOK As System.Windows.Forms.Button
	Public WithEvents lblCMC As System.Windows.Forms.Label
	Public WithEvents lblStadiaConstant As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtCMC = New System.Windows.Forms.TextBox
		Me.chkUserDefinedClosure = New System.Windows.Forms.CheckBox
		Me.chkNGSClosureTest = New System.Windows.Forms.CheckBox
		Me.chkListSIghtDIstances = New System.Windows.Forms.CheckBox
		Me.txtStadiaConstant = New System.Windows.Forms.TextBox
		Me.cmd1DCancel = New System.Windows.Forms.Button
		Me.cmd1DOK = New System.Windows.Forms.Button
		Me.lblCMC = New System.Windows.Forms.Label
		Me.lblStadiaConstant = New System.Windows.Forms.Label
		Me.cboStadiaConstant = New System.Windows.Forms.ComboBox
		Me.SuspendLayout()
		'
		'txtCMC
		'
		Me.txtCMC.AcceptsReturn = True
		Me.txtCMC.BackColor = System.Drawing.SystemColors.Window
		Me.txtCMC.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCMC.Enabled = False
		Me.txtCMC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCMC.Location = New System.Drawing.Point(184, 88)
		Me.txtCMC.Margin = New System.Windows.Forms.Padding(2)
		Me.txtCMC.MaxLength = 0
		Me.txtCMC.Name = "txtCMC"
		Me.txtCMC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCMC.Size = New System.Drawing.Size(73, 22)
		Me.txtCMC.TabIndex = 6
		Me.txtCMC.Text = "0.010"
		Me.ToolTip1.SetToolTip(Me.txtCMC, "NGS Closure Test uses a tolerance equal to CMC*sqrt(dist) where CMC is the Closur" & _
				"e Multiplier Constant in meters and (dist) is distance in kilometers")
		'
		'chkUserDefinedClosure
		'
		Me.chkUserDefinedClosure.BackColor = System.Drawing.SystemColors.Control
		Me.chkUserDefinedClosure.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUserDefinedClosure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUserDefinedClosure.Location = New System.Drawing.Point(16, 175)
		Me.chkUserDefinedClosure.Margin = New System.Windows.Forms.Padding(2)
		Me.chkUserDefinedClosure.Name = "chkUserDefinedClosure"
		Me.chkUserDefinedClosure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUserDefinedClosure.Size = New System.Drawing.Size(198, 44)
		Me.chkUserDefinedClosure.TabIndex = 8
		Me.chkUserDefinedClosure.Text = "Proceed Directly to User Defined Closures"
		Me.chkUserDefinedClosure.UseVisualStyleBackColor = False
		'
		'chkNGSClosureTest
		'
		Me.chkNGSClosureTest.BackColor = System.Drawing.SystemColors.Control
		Me.chkNGSClosureTest.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNGSClosureTest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkNGSClosureTest.Location = New System.Drawing.Point(12, 34)
		Me.chkNGSClosureTest.Margin = New System.Windows.Forms.Padding(2)
		Me.chkNGSClosureTest.Name = "chkNGSClosureTest"
		Me.chkNGSClosureTest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNGSClosureTest.Size = New System.Drawing.Size(221, 35)
		Me.chkNGSClosureTest.TabIndex = 5
		Me.chkNGSClosureTest.Text = "Apply NGS Closure Test"
		Me.chkNGSClosureTest.UseVisualStyleBackColor = False
		'
		'chkListSIghtDIstances
		'
		Me.chkListSIghtDIstances.BackColor = System.Drawing.SystemColors.Control
		Me.chkListSIghtDIstances.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkListSIghtDIstances.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListSIghtDIstances.Location = New System.Drawing.Point(16, 131)
		Me.chkListSIghtDIstances.Margin = New System.Windows.Forms.Padding(2)
		Me.chkListSIghtDIstances.Name = "chkListSIghtDIstances"
		Me.chkListSIghtDIstances.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkListSIghtDIstances.Size = New System.Drawing.Size(198, 38)
		Me.chkListSIghtDIstances.TabIndex = 4
		Me.chkListSIghtDIstances.Text = "List Sight Distances in 3 Wire Leveling"
		Me.chkListSIghtDIstances.UseVisualStyleBackColor = False
		'
		'txtStadiaConstant
		'
		Me.txtStadiaConstant.AcceptsReturn = True
		Me.txtStadiaConstant.BackColor = System.Drawing.SystemColors.Window
		Me.txtStadiaConstant.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStadiaConstant.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStadiaConstant.Location = New System.Drawing.Point(166, 8)
		Me.txtStadiaConstant.Margin = New System.Windows.Forms.Padding(2)
		Me.txtStadiaConstant.MaxLength = 0
		Me.txtStadiaConstant.Name = "txtStadiaConstant"
		Me.txtStadiaConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStadiaConstant.Size = New System.Drawing.Size(84, 22)
		Me.txtStadiaConstant.TabIndex = 3
		Me.txtStadiaConstant.Text = "100.000"
		Me.txtStadiaConstant.Visible = False
		'
		'cmd1DCancel
		'
		Me.cmd1DCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmd1DCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd1DCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd1DCancel.Location = New System.Drawing.Point(184, 231)
		Me.cmd1DCancel.Margin = New System.Windows.Forms.Padding(2)
		Me.cmd1DCancel.Name = "cmd1DCancel"
		Me.cmd1DCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd1DCancel.Size = New System.Drawing.Size(72, 28)
		Me.cmd1DCancel.TabIndex = 1
		Me.cmd1DCancel.Text = "&Cancel"
		Me.cmd1DCancel.UseVisualStyleBackColor = False
		'
		'cmd1DOK
		'
		Me.cmd1DOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmd1DOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd1DOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd1DOK.Location = New System.Drawing.Point(105, 231)
		Me.cmd1DOK.Margin = New System.Windows.Forms.Padding(2)
		Me.cmd1DOK.Name = "cmd1DOK"
		Me.cmd1DOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd1DOK.Size = New System.Drawing.Size(72, 28)
		Me.cmd1DOK.TabIndex = 0
		Me.cmd1DOK.Text = "&OK"
		Me.cmd1DOK.UseVisualStyleBackColor = False
		'
		'lblCMC
		'
		Me.lblCMC.BackColor = System.Drawing.SystemColors.Control
		Me.lblCMC.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCMC.Enabled = False
		Me.lblCMC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCMC.Location = New System.Drawing.Point(36, 72)
		Me.lblCMC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblCMC.Name = "lblCMC"
		Me.lblCMC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCMC.Size = New System.Drawing.Size(158, 56)
		Me.lblCMC.TabIndex = 7
		Me.lblCMC.Text = "Closure Multiplier Constant (CMC):  (meters)"
		Me.lblCMC.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblStadiaConstant
		'
		Me.lblStadiaConstant.BackColor = System.Drawing.SystemColors.Control
		Me.lblStadiaConstant.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStadiaConstant.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStadiaConstant.Location = New System.Drawing.Point(8, 9)
		Me.lblStadiaConstant.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblStadiaConstant.Name = "lblStadiaConstant"
		Me.lblStadiaConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStadiaConstant.Size = New System.Drawing.Size(114, 16)
		Me.lblStadiaConstant.TabIndex = 2
		Me.lblStadiaConstant.Text = "Stadia Constant:"
		'
		'cboStadiaConstant
		'
		Me.cboStadiaConstant.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboStadiaConstant.FormattingEnabled = True
		Me.cboStadiaConstant.Location = New System.Drawing.Point(165, 9)
		Me.cboStadiaConstant.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cboStadiaConstant.MaxDropDownItems = 3
		Me.cboStadiaConstant.Name = "cboStadiaConstant"
		Me.cboStadiaConstant.Size = New System.Drawing.Size(96, 24)
		Me.cboStadiaConstant.TabIndex = 9
		'
		'frm1D
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(272, 268)
		Me.Controls.Add(Me.chkUserDefinedClosure)
		Me.Controls.Add(Me.txtCMC)
		Me.Controls.Add(Me.chkNGSClosureTest)
		Me.Controls.Add(Me.chkListSIghtDIstances)
		Me.Controls.Add(Me.cmd1DCancel)
		Me.Controls.Add(Me.cmd1DOK)
		Me.Controls.Add(Me.lblCMC)
		Me.Controls.Add(Me.lblStadiaConstant)
		Me.Controls.Add(Me.cboStadiaConstant)
		Me.Controls.Add(Me.txtStadiaConstant)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(2, 22)
		Me.Margin = New System.Windows.Forms.Padding(2)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frm1D"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "1-D Closure Check"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents cboStadiaConstant As System.Windows.Forms.ComboBox
#End Region 
End Class
