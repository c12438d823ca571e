<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDisplayHA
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
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdApply As System.Windows.Forms.Button
	Public WithEvents cmbAlignments As System.Windows.Forms.ComboBox
	Public WithEvents rbAlignment As System.Windows.Forms.RadioButton
	Public WithEvents rbAll As System.Windows.Forms.RadioButton
	Public WithEvents chkAnnotation As System.Windows.Forms.CheckBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkDisplayReport = New System.Windows.Forms.CheckBox
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdApply = New System.Windows.Forms.Button
		Me.cmbAlignments = New System.Windows.Forms.ComboBox
		Me.rbAlignment = New System.Windows.Forms.RadioButton
		Me.rbAll = New System.Windows.Forms.RadioButton
		Me.chkAnnotation = New System.Windows.Forms.CheckBox
		Me.SuspendLayout()
		Me.chkDisplayReport.BackColor = System.Drawing.SystemColors.Control
		Me.chkDisplayReport.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDisplayReport.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDisplayReport.Location = New System.Drawing.Point(13, 90)
		Me.chkDisplayReport.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.chkDisplayReport.Name = "chkDisplayReport"
		Me.chkDisplayReport.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDisplayReport.Size = New System.Drawing.Size(110, 21)
		Me.chkDisplayReport.TabIndex = 6
		Me.chkDisplayReport.Text = "Display Report"
		Me.chkDisplayReport.UseVisualStyleBackColor = False
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(134, 115)
		Me.cmdClose.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(52, 20)
		Me.cmdClose.TabIndex = 5
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
		Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdApply.Location = New System.Drawing.Point(45, 115)
		Me.cmdApply.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdApply.Size = New System.Drawing.Size(52, 20)
		Me.cmdApply.TabIndex = 4
		Me.cmdApply.Text = "Apply"
		Me.cmdApply.UseVisualStyleBackColor = False
		Me.cmbAlignments.BackColor = System.Drawing.SystemColors.Window
		Me.cmbAlignments.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbAlignments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbAlignments.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbAlignments.Location = New System.Drawing.Point(38, 45)
		Me.cmbAlignments.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.cmbAlignments.Name = "cmbAlignments"
		Me.cmbAlignments.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbAlignments.Size = New System.Drawing.Size(141, 21)
		Me.cmbAlignments.TabIndex = 2
		Me.rbAlignment.BackColor = System.Drawing.SystemColors.Control
		Me.rbAlignment.Cursor = System.Windows.Forms.Cursors.Default
		Me.rbAlignment.ForeColor = System.Drawing.SystemColors.ControlText
		Me.rbAlignment.Location = New System.Drawing.Point(13, 22)
		Me.rbAlignment.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.rbAlignment.Name = "rbAlignment"
		Me.rbAlignment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.rbAlignment.Size = New System.Drawing.Size(128, 21)
		Me.rbAlignment.TabIndex = 1
		Me.rbAlignment.TabStop = True
		Me.rbAlignment.Text = "By Alignment Name"
		Me.rbAlignment.UseVisualStyleBackColor = False
		Me.rbAll.BackColor = System.Drawing.SystemColors.Control
		Me.rbAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.rbAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.rbAll.Location = New System.Drawing.Point(13, 2)
		Me.rbAll.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.rbAll.Name = "rbAll"
		Me.rbAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.rbAll.Size = New System.Drawing.Size(110, 21)
		Me.rbAll.TabIndex = 0
		Me.rbAll.TabStop = True
		Me.rbAll.Text = "All Alignments"
		Me.rbAll.UseVisualStyleBackColor = False
		Me.chkAnnotation.BackColor = System.Drawing.SystemColors.Control
		Me.chkAnnotation.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAnnotation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAnnotation.Location = New System.Drawing.Point(13, 70)
		Me.chkAnnotation.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.chkAnnotation.Name = "chkAnnotation"
		Me.chkAnnotation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAnnotation.Size = New System.Drawing.Size(142, 20)
		Me.chkAnnotation.TabIndex = 3
		Me.chkAnnotation.Text = "Annotate Alignment(s)"
		Me.chkAnnotation.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(230, 144)
		Me.Controls.Add(chkDisplayReport)
		Me.Controls.Add(cmdClose)
		Me.Controls.Add(cmdApply)
		Me.Controls.Add(cmbAlignments)
		Me.Controls.Add(rbAlignment)
		Me.Controls.Add(rbAll)
		Me.Controls.Add(chkAnnotation)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 28)
		Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmDisplayHA"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "Display Horizontal Alignment"
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
