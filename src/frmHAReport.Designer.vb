<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmHAReport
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
	Public WithEvents chkDisplayReport As System.Windows.Forms.CheckBox
	Public WithEvents rbAll As System.Windows.Forms.RadioButton
	Public WithEvents rbAlignment As System.Windows.Forms.RadioButton
	Public WithEvents cmbAlignments As System.Windows.Forms.ComboBox
	Public WithEvents cmdApply As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkDisplayReport = New System.Windows.Forms.CheckBox
		Me.rbAll = New System.Windows.Forms.RadioButton
		Me.rbAlignment = New System.Windows.Forms.RadioButton
		Me.cmbAlignments = New System.Windows.Forms.ComboBox
		Me.cmdApply = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.SuspendLayout()
		Me.chkDisplayReport.BackColor = System.Drawing.SystemColors.Control
		Me.chkDisplayReport.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDisplayReport.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDisplayReport.Location = New System.Drawing.Point(66, 88)
		Me.chkDisplayReport.Name = "chkDisplayReport"
		Me.chkDisplayReport.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDisplayReport.Size = New System.Drawing.Size(200, 26)
		Me.chkDisplayReport.TabIndex = 5
		Me.chkDisplayReport.Text = "Display Report"
		Me.chkDisplayReport.UseVisualStyleBackColor = False
		Me.rbAll.BackColor = System.Drawing.SystemColors.Control
		Me.rbAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.rbAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.rbAll.Location = New System.Drawing.Point(16, 3)
		Me.rbAll.Name = "rbAll"
		Me.rbAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.rbAll.Size = New System.Drawing.Size(137, 27)
		Me.rbAll.TabIndex = 0
		Me.rbAll.TabStop = True
		Me.rbAll.Text = "All Alignments"
		Me.rbAll.UseVisualStyleBackColor = False
		Me.rbAlignment.BackColor = System.Drawing.SystemColors.Control
		Me.rbAlignment.Cursor = System.Windows.Forms.Cursors.Default
		Me.rbAlignment.ForeColor = System.Drawing.SystemColors.ControlText
		Me.rbAlignment.Location = New System.Drawing.Point(16, 26)
		Me.rbAlignment.Name = "rbAlignment"
		Me.rbAlignment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.rbAlignment.Size = New System.Drawing.Size(157, 26)
		Me.rbAlignment.TabIndex = 1
		Me.rbAlignment.TabStop = True
		Me.rbAlignment.Text = "By Alignment Name"
		Me.rbAlignment.UseVisualStyleBackColor = False
		Me.cmbAlignments.BackColor = System.Drawing.SystemColors.Window
		Me.cmbAlignments.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbAlignments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbAlignments.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbAlignments.Location = New System.Drawing.Point(66, 56)
		Me.cmbAlignments.Name = "cmbAlignments"
		Me.cmbAlignments.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbAlignments.Size = New System.Drawing.Size(200, 24)
		Me.cmbAlignments.TabIndex = 2
		Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
		Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdApply.Location = New System.Drawing.Point(58, 120)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdApply.Size = New System.Drawing.Size(65, 25)
		Me.cmdApply.TabIndex = 3
		Me.cmdApply.Text = "Apply"
		Me.cmdApply.UseVisualStyleBackColor = False
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(162, 120)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(65, 25)
		Me.cmdClose.TabIndex = 4
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120!, 120!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(293, 160)
		Me.Controls.Add(chkDisplayReport)
		Me.Controls.Add(rbAll)
		Me.Controls.Add(rbAlignment)
		Me.Controls.Add(cmbAlignments)
		Me.Controls.Add(cmdApply)
		Me.Controls.Add(cmdClose)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 28)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmHAReport"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Compile Alignments and Display Reports"
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
