<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHASettings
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents txtMajorTicSpacing As System.Windows.Forms.TextBox
	Public WithEvents txtMinorTicSpacing As System.Windows.Forms.TextBox
	Public WithEvents txtMajorTicLength As System.Windows.Forms.TextBox
	Public WithEvents txtMinorTicLength As System.Windows.Forms.TextBox
	Public WithEvents lblSpacing As System.Windows.Forms.Label
	Public WithEvents lblLength As System.Windows.Forms.Label
	Public WithEvents lblMajorTic As System.Windows.Forms.Label
	Public WithEvents lblMinorTic As System.Windows.Forms.Label
	Public WithEvents frmSettings As System.Windows.Forms.GroupBox
	Public WithEvents cmbNEXY As System.Windows.Forms.ComboBox
	Public WithEvents cmbMetric As System.Windows.Forms.ComboBox
	Public WithEvents cmbNumOfDec As System.Windows.Forms.ComboBox
	Public WithEvents cmbPlusSta As System.Windows.Forms.ComboBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents lblNumOfDec As System.Windows.Forms.Label
	Public WithEvents lblPlusSta As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.frmSettings = New System.Windows.Forms.GroupBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtMajorTicSpacing = New System.Windows.Forms.TextBox
        Me.txtMinorTicSpacing = New System.Windows.Forms.TextBox
        Me.txtMajorTicLength = New System.Windows.Forms.TextBox
        Me.txtMinorTicLength = New System.Windows.Forms.TextBox
        Me.lblSpacing = New System.Windows.Forms.Label
        Me.lblLength = New System.Windows.Forms.Label
        Me.lblMajorTic = New System.Windows.Forms.Label
        Me.lblMinorTic = New System.Windows.Forms.Label
        Me.cmbNEXY = New System.Windows.Forms.ComboBox
        Me.cmbMetric = New System.Windows.Forms.ComboBox
        Me.cmbNumOfDec = New System.Windows.Forms.ComboBox
        Me.cmbPlusSta = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblNumOfDec = New System.Windows.Forms.Label
        Me.lblPlusSta = New System.Windows.Forms.Label
        Me.frmSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(198, 154)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(70, 23)
        Me.cmdCancel.TabIndex = 17
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'frmSettings
        '
        Me.frmSettings.BackColor = System.Drawing.SystemColors.Control
        Me.frmSettings.Controls.Add(Me.cmdSave)
        Me.frmSettings.Controls.Add(Me.txtMajorTicSpacing)
        Me.frmSettings.Controls.Add(Me.txtMinorTicSpacing)
        Me.frmSettings.Controls.Add(Me.txtMajorTicLength)
        Me.frmSettings.Controls.Add(Me.txtMinorTicLength)
        Me.frmSettings.Controls.Add(Me.lblSpacing)
        Me.frmSettings.Controls.Add(Me.lblLength)
        Me.frmSettings.Controls.Add(Me.lblMajorTic)
        Me.frmSettings.Controls.Add(Me.lblMinorTic)
        Me.frmSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmSettings.Location = New System.Drawing.Point(17, 66)
        Me.frmSettings.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.frmSettings.Name = "frmSettings"
        Me.frmSettings.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.frmSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmSettings.Size = New System.Drawing.Size(291, 82)
        Me.frmSettings.TabIndex = 12
        Me.frmSettings.TabStop = False
        Me.frmSettings.Text = "Annotation Settings"
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(222, 37)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(52, 23)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'txtMajorTicSpacing
        '
        Me.txtMajorTicSpacing.AcceptsReturn = True
        Me.txtMajorTicSpacing.BackColor = System.Drawing.SystemColors.Window
        Me.txtMajorTicSpacing.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMajorTicSpacing.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMajorTicSpacing.Location = New System.Drawing.Point(154, 30)
        Me.txtMajorTicSpacing.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtMajorTicSpacing.MaxLength = 0
        Me.txtMajorTicSpacing.Name = "txtMajorTicSpacing"
        Me.txtMajorTicSpacing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMajorTicSpacing.Size = New System.Drawing.Size(52, 19)
        Me.txtMajorTicSpacing.TabIndex = 6
        Me.txtMajorTicSpacing.Text = "100"
        '
        'txtMinorTicSpacing
        '
        Me.txtMinorTicSpacing.AcceptsReturn = True
        Me.txtMinorTicSpacing.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinorTicSpacing.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMinorTicSpacing.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMinorTicSpacing.Location = New System.Drawing.Point(154, 51)
        Me.txtMinorTicSpacing.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtMinorTicSpacing.MaxLength = 0
        Me.txtMinorTicSpacing.Name = "txtMinorTicSpacing"
        Me.txtMinorTicSpacing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMinorTicSpacing.Size = New System.Drawing.Size(52, 19)
        Me.txtMinorTicSpacing.TabIndex = 7
        Me.txtMinorTicSpacing.Text = "8"
        '
        'txtMajorTicLength
        '
        Me.txtMajorTicLength.AcceptsReturn = True
        Me.txtMajorTicLength.BackColor = System.Drawing.SystemColors.Window
        Me.txtMajorTicLength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMajorTicLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMajorTicLength.Location = New System.Drawing.Point(77, 30)
        Me.txtMajorTicLength.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtMajorTicLength.MaxLength = 0
        Me.txtMajorTicLength.Name = "txtMajorTicLength"
        Me.txtMajorTicLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMajorTicLength.Size = New System.Drawing.Size(52, 19)
        Me.txtMajorTicLength.TabIndex = 4
        Me.txtMajorTicLength.Text = "4"
        '
        'txtMinorTicLength
        '
        Me.txtMinorTicLength.AcceptsReturn = True
        Me.txtMinorTicLength.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinorTicLength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMinorTicLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMinorTicLength.Location = New System.Drawing.Point(77, 51)
        Me.txtMinorTicLength.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtMinorTicLength.MaxLength = 0
        Me.txtMinorTicLength.Name = "txtMinorTicLength"
        Me.txtMinorTicLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMinorTicLength.Size = New System.Drawing.Size(52, 19)
        Me.txtMinorTicLength.TabIndex = 5
        Me.txtMinorTicLength.Text = "7"
        '
        'lblSpacing
        '
        Me.lblSpacing.BackColor = System.Drawing.SystemColors.Control
        Me.lblSpacing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpacing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpacing.Location = New System.Drawing.Point(154, 14)
        Me.lblSpacing.Name = "lblSpacing"
        Me.lblSpacing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpacing.Size = New System.Drawing.Size(52, 15)
        Me.lblSpacing.TabIndex = 16
        Me.lblSpacing.Text = "Spacing"
        '
        'lblLength
        '
        Me.lblLength.BackColor = System.Drawing.SystemColors.Control
        Me.lblLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLength.Location = New System.Drawing.Point(86, 14)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLength.Size = New System.Drawing.Size(44, 15)
        Me.lblLength.TabIndex = 15
        Me.lblLength.Text = "Length"
        '
        'lblMajorTic
        '
        Me.lblMajorTic.BackColor = System.Drawing.SystemColors.Control
        Me.lblMajorTic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMajorTic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMajorTic.Location = New System.Drawing.Point(9, 30)
        Me.lblMajorTic.Name = "lblMajorTic"
        Me.lblMajorTic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMajorTic.Size = New System.Drawing.Size(61, 15)
        Me.lblMajorTic.TabIndex = 14
        Me.lblMajorTic.Text = "Major Tic:"
        '
        'lblMinorTic
        '
        Me.lblMinorTic.BackColor = System.Drawing.SystemColors.Control
        Me.lblMinorTic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinorTic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinorTic.Location = New System.Drawing.Point(9, 51)
        Me.lblMinorTic.Name = "lblMinorTic"
        Me.lblMinorTic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinorTic.Size = New System.Drawing.Size(61, 15)
        Me.lblMinorTic.TabIndex = 13
        Me.lblMinorTic.Text = "Minor Tic:"
        '
        'cmbNEXY
        '
        Me.cmbNEXY.BackColor = System.Drawing.SystemColors.Window
        Me.cmbNEXY.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbNEXY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNEXY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbNEXY.Items.AddRange(New Object() {"North/East", "X/Y"})
        Me.cmbNEXY.Location = New System.Drawing.Point(17, 37)
        Me.cmbNEXY.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbNEXY.Name = "cmbNEXY"
        Me.cmbNEXY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbNEXY.Size = New System.Drawing.Size(86, 21)
        Me.cmbNEXY.TabIndex = 1
        '
        'cmbMetric
        '
        Me.cmbMetric.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMetric.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMetric.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetric.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMetric.Items.AddRange(New Object() {"Imperial", "Metric"})
        Me.cmbMetric.Location = New System.Drawing.Point(17, 14)
        Me.cmbMetric.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbMetric.Name = "cmbMetric"
        Me.cmbMetric.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMetric.Size = New System.Drawing.Size(86, 21)
        Me.cmbMetric.TabIndex = 0
        '
        'cmbNumOfDec
        '
        Me.cmbNumOfDec.BackColor = System.Drawing.SystemColors.Window
        Me.cmbNumOfDec.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbNumOfDec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumOfDec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbNumOfDec.Items.AddRange(New Object() {".00", ".000"})
        Me.cmbNumOfDec.Location = New System.Drawing.Point(239, 14)
        Me.cmbNumOfDec.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbNumOfDec.Name = "cmbNumOfDec"
        Me.cmbNumOfDec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbNumOfDec.Size = New System.Drawing.Size(69, 21)
        Me.cmbNumOfDec.TabIndex = 2
        '
        'cmbPlusSta
        '
        Me.cmbPlusSta.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPlusSta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPlusSta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlusSta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPlusSta.Items.AddRange(New Object() {"+00", "+000"})
        Me.cmbPlusSta.Location = New System.Drawing.Point(239, 37)
        Me.cmbPlusSta.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPlusSta.Name = "cmbPlusSta"
        Me.cmbPlusSta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPlusSta.Size = New System.Drawing.Size(69, 21)
        Me.cmbPlusSta.TabIndex = 3
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(70, 154)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(70, 23)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblNumOfDec
        '
        Me.lblNumOfDec.BackColor = System.Drawing.SystemColors.Control
        Me.lblNumOfDec.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumOfDec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumOfDec.Location = New System.Drawing.Point(137, 14)
        Me.lblNumOfDec.Name = "lblNumOfDec"
        Me.lblNumOfDec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumOfDec.Size = New System.Drawing.Size(103, 15)
        Me.lblNumOfDec.TabIndex = 11
        Me.lblNumOfDec.Text = "Decimal Precision:"
        '
        'lblPlusSta
        '
        Me.lblPlusSta.BackColor = System.Drawing.SystemColors.Control
        Me.lblPlusSta.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlusSta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlusSta.Location = New System.Drawing.Point(154, 37)
        Me.lblPlusSta.Name = "lblPlusSta"
        Me.lblPlusSta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlusSta.Size = New System.Drawing.Size(86, 15)
        Me.lblPlusSta.TabIndex = 10
        Me.lblPlusSta.Text = "Plus Stationing:"
        '
        'frmHASettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(326, 187)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.frmSettings)
        Me.Controls.Add(Me.cmbNEXY)
        Me.Controls.Add(Me.cmbMetric)
        Me.Controls.Add(Me.cmbNumOfDec)
        Me.Controls.Add(Me.cmbPlusSta)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblNumOfDec)
        Me.Controls.Add(Me.lblPlusSta)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 28)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHASettings"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Compiled Horizontal Alignment Settings"
        Me.frmSettings.ResumeLayout(False)
        Me.frmSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
