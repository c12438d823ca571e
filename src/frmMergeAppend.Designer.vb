<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMergeAppend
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
	Public cdlMergeAppendOpen As System.Windows.Forms.OpenFileDialog
	Public cdlMergeAppendSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents cmdMergeAppendCancel As System.Windows.Forms.Button
	Public WithEvents cmdMergeAppendOK As System.Windows.Forms.Button
	Public WithEvents cmdMergeAppendSave As System.Windows.Forms.Button
	Public WithEvents txtMergeAppendOutput As System.Windows.Forms.TextBox
	Public WithEvents lblMergeAppendOutput As System.Windows.Forms.Label
	Public WithEvents fraMergeAppendOutput As System.Windows.Forms.GroupBox
	Public WithEvents cmdMergeAppendRemove As System.Windows.Forms.Button
	Public WithEvents cmdMergeAppendAdd As System.Windows.Forms.Button
	Public WithEvents lstMergeAppendFiles As System.Windows.Forms.ListBox
	Public WithEvents fraMergeAppendFiles As System.Windows.Forms.GroupBox
	Public WithEvents cmbMergeAppendType As System.Windows.Forms.ComboBox
	Public WithEvents lblMergeAppendType As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cdlMergeAppendOpen = New System.Windows.Forms.OpenFileDialog
		Me.cdlMergeAppendSave = New System.Windows.Forms.SaveFileDialog
		Me.cmdMergeAppendCancel = New System.Windows.Forms.Button
		Me.cmdMergeAppendOK = New System.Windows.Forms.Button
		Me.fraMergeAppendOutput = New System.Windows.Forms.GroupBox
		Me.cmdMergeAppendSave = New System.Windows.Forms.Button
		Me.txtMergeAppendOutput = New System.Windows.Forms.TextBox
		Me.lblMergeAppendOutput = New System.Windows.Forms.Label
		Me.fraMergeAppendFiles = New System.Windows.Forms.GroupBox
		Me.cmdMergeAppendRemove = New System.Windows.Forms.Button
		Me.cmdMergeAppendAdd = New System.Windows.Forms.Button
		Me.lstMergeAppendFiles = New System.Windows.Forms.ListBox
		Me.cmbMergeAppendType = New System.Windows.Forms.ComboBox
		Me.lblMergeAppendType = New System.Windows.Forms.Label
		Me.fraMergeAppendOutput.SuspendLayout()
		Me.fraMergeAppendFiles.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdMergeAppendCancel
		'
		Me.cmdMergeAppendCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMergeAppendCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMergeAppendCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMergeAppendCancel.Location = New System.Drawing.Point(333, 238)
		Me.cmdMergeAppendCancel.Name = "cmdMergeAppendCancel"
		Me.cmdMergeAppendCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMergeAppendCancel.Size = New System.Drawing.Size(84, 28)
		Me.cmdMergeAppendCancel.TabIndex = 14
		Me.cmdMergeAppendCancel.Text = "&Cancel"
		Me.cmdMergeAppendCancel.UseVisualStyleBackColor = False
		'
		'cmdMergeAppendOK
		'
		Me.cmdMergeAppendOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMergeAppendOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMergeAppendOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMergeAppendOK.Location = New System.Drawing.Point(229, 239)
		Me.cmdMergeAppendOK.Name = "cmdMergeAppendOK"
		Me.cmdMergeAppendOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMergeAppendOK.Size = New System.Drawing.Size(84, 27)
		Me.cmdMergeAppendOK.TabIndex = 12
		Me.cmdMergeAppendOK.Text = "&OK"
		Me.cmdMergeAppendOK.UseVisualStyleBackColor = False
		'
		'fraMergeAppendOutput
		'
		Me.fraMergeAppendOutput.BackColor = System.Drawing.SystemColors.Control
		Me.fraMergeAppendOutput.Controls.Add(Me.cmdMergeAppendSave)
		Me.fraMergeAppendOutput.Controls.Add(Me.txtMergeAppendOutput)
		Me.fraMergeAppendOutput.Controls.Add(Me.lblMergeAppendOutput)
		Me.fraMergeAppendOutput.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMergeAppendOutput.Location = New System.Drawing.Point(8, 163)
		Me.fraMergeAppendOutput.Name = "fraMergeAppendOutput"
		Me.fraMergeAppendOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMergeAppendOutput.Size = New System.Drawing.Size(417, 65)
		Me.fraMergeAppendOutput.TabIndex = 8
		Me.fraMergeAppendOutput.TabStop = False
		Me.fraMergeAppendOutput.Text = " Output File"
		'
		'cmdMergeAppendSave
		'
		Me.cmdMergeAppendSave.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMergeAppendSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMergeAppendSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMergeAppendSave.Location = New System.Drawing.Point(336, 30)
		Me.cmdMergeAppendSave.Name = "cmdMergeAppendSave"
		Me.cmdMergeAppendSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMergeAppendSave.Size = New System.Drawing.Size(73, 25)
		Me.cmdMergeAppendSave.TabIndex = 11
		Me.cmdMergeAppendSave.Text = "&Save As"
		Me.cmdMergeAppendSave.UseVisualStyleBackColor = False
		'
		'txtMergeAppendOutput
		'
		Me.txtMergeAppendOutput.AcceptsReturn = True
		Me.txtMergeAppendOutput.BackColor = System.Drawing.SystemColors.Window
		Me.txtMergeAppendOutput.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMergeAppendOutput.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMergeAppendOutput.Location = New System.Drawing.Point(8, 33)
		Me.txtMergeAppendOutput.MaxLength = 0
		Me.txtMergeAppendOutput.Name = "txtMergeAppendOutput"
		Me.txtMergeAppendOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMergeAppendOutput.Size = New System.Drawing.Size(321, 22)
		Me.txtMergeAppendOutput.TabIndex = 10
		'
		'lblMergeAppendOutput
		'
		Me.lblMergeAppendOutput.BackColor = System.Drawing.SystemColors.Control
		Me.lblMergeAppendOutput.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMergeAppendOutput.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMergeAppendOutput.Location = New System.Drawing.Point(8, 16)
		Me.lblMergeAppendOutput.Name = "lblMergeAppendOutput"
		Me.lblMergeAppendOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMergeAppendOutput.Size = New System.Drawing.Size(171, 17)
		Me.lblMergeAppendOutput.TabIndex = 9
		Me.lblMergeAppendOutput.Text = "File Location and Name:"
		'
		'fraMergeAppendFiles
		'
		Me.fraMergeAppendFiles.BackColor = System.Drawing.SystemColors.Control
		Me.fraMergeAppendFiles.Controls.Add(Me.cmdMergeAppendRemove)
		Me.fraMergeAppendFiles.Controls.Add(Me.cmdMergeAppendAdd)
		Me.fraMergeAppendFiles.Controls.Add(Me.lstMergeAppendFiles)
		Me.fraMergeAppendFiles.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMergeAppendFiles.Location = New System.Drawing.Point(8, 56)
		Me.fraMergeAppendFiles.Name = "fraMergeAppendFiles"
		Me.fraMergeAppendFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMergeAppendFiles.Size = New System.Drawing.Size(417, 95)
		Me.fraMergeAppendFiles.TabIndex = 2
		Me.fraMergeAppendFiles.TabStop = False
		Me.fraMergeAppendFiles.Text = " Files to Merge/Append"
		'
		'cmdMergeAppendRemove
		'
		Me.cmdMergeAppendRemove.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMergeAppendRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMergeAppendRemove.Enabled = False
		Me.cmdMergeAppendRemove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMergeAppendRemove.Location = New System.Drawing.Point(336, 55)
		Me.cmdMergeAppendRemove.Name = "cmdMergeAppendRemove"
		Me.cmdMergeAppendRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMergeAppendRemove.Size = New System.Drawing.Size(73, 25)
		Me.cmdMergeAppendRemove.TabIndex = 7
		Me.cmdMergeAppendRemove.Text = "&Remove"
		Me.cmdMergeAppendRemove.UseVisualStyleBackColor = False
		'
		'cmdMergeAppendAdd
		'
		Me.cmdMergeAppendAdd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMergeAppendAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMergeAppendAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMergeAppendAdd.Location = New System.Drawing.Point(336, 24)
		Me.cmdMergeAppendAdd.Name = "cmdMergeAppendAdd"
		Me.cmdMergeAppendAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMergeAppendAdd.Size = New System.Drawing.Size(73, 25)
		Me.cmdMergeAppendAdd.TabIndex = 6
		Me.cmdMergeAppendAdd.Text = "&Add Files"
		Me.cmdMergeAppendAdd.UseVisualStyleBackColor = False
		'
		'lstMergeAppendFiles
		'
		Me.lstMergeAppendFiles.BackColor = System.Drawing.SystemColors.Window
		Me.lstMergeAppendFiles.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstMergeAppendFiles.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstMergeAppendFiles.ItemHeight = 16
		Me.lstMergeAppendFiles.Location = New System.Drawing.Point(8, 24)
		Me.lstMergeAppendFiles.Name = "lstMergeAppendFiles"
		Me.lstMergeAppendFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstMergeAppendFiles.Size = New System.Drawing.Size(321, 52)
		Me.lstMergeAppendFiles.TabIndex = 3
		'
		'cmbMergeAppendType
		'
		Me.cmbMergeAppendType.BackColor = System.Drawing.SystemColors.Window
		Me.cmbMergeAppendType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbMergeAppendType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMergeAppendType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbMergeAppendType.Location = New System.Drawing.Point(8, 24)
		Me.cmbMergeAppendType.Name = "cmbMergeAppendType"
		Me.cmbMergeAppendType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbMergeAppendType.Size = New System.Drawing.Size(305, 24)
		Me.cmbMergeAppendType.TabIndex = 1
		'
		'lblMergeAppendType
		'
		Me.lblMergeAppendType.BackColor = System.Drawing.SystemColors.Control
		Me.lblMergeAppendType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMergeAppendType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMergeAppendType.Location = New System.Drawing.Point(8, 6)
		Me.lblMergeAppendType.Name = "lblMergeAppendType"
		Me.lblMergeAppendType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMergeAppendType.Size = New System.Drawing.Size(201, 18)
		Me.lblMergeAppendType.TabIndex = 0
		Me.lblMergeAppendType.Text = "File Type to Merge/Append:"
		'
		'frmMergeAppend
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(434, 276)
		Me.Controls.Add(Me.cmdMergeAppendCancel)
		Me.Controls.Add(Me.cmdMergeAppendOK)
		Me.Controls.Add(Me.fraMergeAppendOutput)
		Me.Controls.Add(Me.fraMergeAppendFiles)
		Me.Controls.Add(Me.cmbMergeAppendType)
		Me.Controls.Add(Me.lblMergeAppendType)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(10, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmMergeAppend"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Merge/Append"
		Me.fraMergeAppendOutput.ResumeLayout(False)
		Me.fraMergeAppendOutput.PerformLayout()
		Me.fraMergeAppendFiles.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
