<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPrewash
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
	Public WithEvents cmbPrewashType As System.Windows.Forms.ComboBox
	Public cdlPrewashOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents cmdPrewashCancel As System.Windows.Forms.Button
	Public WithEvents cmdPrewashOK As System.Windows.Forms.Button
	Public WithEvents optPrewashHLPFile As System.Windows.Forms.RadioButton
	Public WithEvents optPrewashTRNFile As System.Windows.Forms.RadioButton
	Public WithEvents cmdPrewashConfigEdit As System.Windows.Forms.Button
	Public WithEvents cmdPrewashConfigNew As System.Windows.Forms.Button
	Public WithEvents cmdPrewashConfigBrowse As System.Windows.Forms.Button
	Public WithEvents txtPrewashConfig As System.Windows.Forms.TextBox
	Public WithEvents lblPrewashConfig As System.Windows.Forms.Label
	Public WithEvents fraPrewashConfig As System.Windows.Forms.GroupBox
	Public WithEvents cmdPrewashInputBrowse As System.Windows.Forms.Button
	Public WithEvents txtPrewashInput As System.Windows.Forms.TextBox
	Public WithEvents lblPrewashInputFile As System.Windows.Forms.Label
	Public WithEvents fraPrewashInput As System.Windows.Forms.GroupBox
	Public WithEvents lblPrewashType As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmbPrewashType = New System.Windows.Forms.ComboBox
        Me.cdlPrewashOpen = New System.Windows.Forms.OpenFileDialog
        Me.cmdPrewashCancel = New System.Windows.Forms.Button
        Me.cmdPrewashOK = New System.Windows.Forms.Button
        Me.fraPrewashConfig = New System.Windows.Forms.GroupBox
        Me.optPrewashHLPFile = New System.Windows.Forms.RadioButton
        Me.optPrewashTRNFile = New System.Windows.Forms.RadioButton
        Me.cmdPrewashConfigEdit = New System.Windows.Forms.Button
        Me.cmdPrewashConfigNew = New System.Windows.Forms.Button
        Me.cmdPrewashConfigBrowse = New System.Windows.Forms.Button
        Me.txtPrewashConfig = New System.Windows.Forms.TextBox
        Me.lblPrewashConfig = New System.Windows.Forms.Label
        Me.fraPrewashInput = New System.Windows.Forms.GroupBox
        Me.cmdPrewashInputBrowse = New System.Windows.Forms.Button
        Me.txtPrewashInput = New System.Windows.Forms.TextBox
        Me.lblPrewashInputFile = New System.Windows.Forms.Label
        Me.lblPrewashType = New System.Windows.Forms.Label
        Me.fraPrewashConfig.SuspendLayout()
        Me.fraPrewashInput.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbPrewashType
        '
        Me.cmbPrewashType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPrewashType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPrewashType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrewashType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPrewashType.Items.AddRange(New Object() {"Translation/Filter File Only", "SDMS Tags.Hlp File Only", "Translation/Filter File and SDMS Tags.Hlp File"})
        Me.cmbPrewashType.Location = New System.Drawing.Point(12, 106)
        Me.cmbPrewashType.Name = "cmbPrewashType"
        Me.cmbPrewashType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPrewashType.Size = New System.Drawing.Size(329, 24)
        Me.cmbPrewashType.TabIndex = 5
        '
        'cmdPrewashCancel
        '
        Me.cmdPrewashCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrewashCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrewashCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrewashCancel.Location = New System.Drawing.Point(212, 277)
        Me.cmdPrewashCancel.Name = "cmdPrewashCancel"
        Me.cmdPrewashCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrewashCancel.Size = New System.Drawing.Size(73, 27)
        Me.cmdPrewashCancel.TabIndex = 15
        Me.cmdPrewashCancel.Text = "&Cancel"
        Me.cmdPrewashCancel.UseVisualStyleBackColor = False
        '
        'cmdPrewashOK
        '
        Me.cmdPrewashOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrewashOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrewashOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrewashOK.Location = New System.Drawing.Point(94, 277)
        Me.cmdPrewashOK.Name = "cmdPrewashOK"
        Me.cmdPrewashOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrewashOK.Size = New System.Drawing.Size(73, 27)
        Me.cmdPrewashOK.TabIndex = 14
        Me.cmdPrewashOK.Text = "&OK"
        Me.cmdPrewashOK.UseVisualStyleBackColor = False
        '
        'fraPrewashConfig
        '
        Me.fraPrewashConfig.BackColor = System.Drawing.SystemColors.Control
        Me.fraPrewashConfig.Controls.Add(Me.optPrewashHLPFile)
        Me.fraPrewashConfig.Controls.Add(Me.optPrewashTRNFile)
        Me.fraPrewashConfig.Controls.Add(Me.cmdPrewashConfigEdit)
        Me.fraPrewashConfig.Controls.Add(Me.cmdPrewashConfigNew)
        Me.fraPrewashConfig.Controls.Add(Me.cmdPrewashConfigBrowse)
        Me.fraPrewashConfig.Controls.Add(Me.txtPrewashConfig)
        Me.fraPrewashConfig.Controls.Add(Me.lblPrewashConfig)
        Me.fraPrewashConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPrewashConfig.Location = New System.Drawing.Point(8, 136)
        Me.fraPrewashConfig.Name = "fraPrewashConfig"
        Me.fraPrewashConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPrewashConfig.Size = New System.Drawing.Size(359, 129)
        Me.fraPrewashConfig.TabIndex = 6
        Me.fraPrewashConfig.TabStop = False
        Me.fraPrewashConfig.Text = " Prewash Configuration Files "
        '
        'optPrewashHLPFile
        '
        Me.optPrewashHLPFile.BackColor = System.Drawing.SystemColors.Control
        Me.optPrewashHLPFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrewashHLPFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPrewashHLPFile.Location = New System.Drawing.Point(186, 23)
        Me.optPrewashHLPFile.Name = "optPrewashHLPFile"
        Me.optPrewashHLPFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrewashHLPFile.Size = New System.Drawing.Size(167, 22)
        Me.optPrewashHLPFile.TabIndex = 8
        Me.optPrewashHLPFile.TabStop = True
        Me.optPrewashHLPFile.Text = "SDMS Tags Help File"
        Me.optPrewashHLPFile.UseVisualStyleBackColor = False
        '
        'optPrewashTRNFile
        '
        Me.optPrewashTRNFile.BackColor = System.Drawing.SystemColors.Control
        Me.optPrewashTRNFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrewashTRNFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPrewashTRNFile.Location = New System.Drawing.Point(13, 23)
        Me.optPrewashTRNFile.Name = "optPrewashTRNFile"
        Me.optPrewashTRNFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrewashTRNFile.Size = New System.Drawing.Size(164, 22)
        Me.optPrewashTRNFile.TabIndex = 7
        Me.optPrewashTRNFile.TabStop = True
        Me.optPrewashTRNFile.Text = "Translation/Filter File"
        Me.optPrewashTRNFile.UseVisualStyleBackColor = False
        '
        'cmdPrewashConfigEdit
        '
        Me.cmdPrewashConfigEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrewashConfigEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrewashConfigEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrewashConfigEdit.Location = New System.Drawing.Point(275, 98)
        Me.cmdPrewashConfigEdit.Name = "cmdPrewashConfigEdit"
        Me.cmdPrewashConfigEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrewashConfigEdit.Size = New System.Drawing.Size(73, 25)
        Me.cmdPrewashConfigEdit.TabIndex = 13
        Me.cmdPrewashConfigEdit.Text = "E&dit"
        Me.cmdPrewashConfigEdit.UseVisualStyleBackColor = False
        '
        'cmdPrewashConfigNew
        '
        Me.cmdPrewashConfigNew.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrewashConfigNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrewashConfigNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrewashConfigNew.Location = New System.Drawing.Point(196, 98)
        Me.cmdPrewashConfigNew.Name = "cmdPrewashConfigNew"
        Me.cmdPrewashConfigNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrewashConfigNew.Size = New System.Drawing.Size(73, 25)
        Me.cmdPrewashConfigNew.TabIndex = 12
        Me.cmdPrewashConfigNew.Text = "&New"
        Me.cmdPrewashConfigNew.UseVisualStyleBackColor = False
        '
        'cmdPrewashConfigBrowse
        '
        Me.cmdPrewashConfigBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrewashConfigBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrewashConfigBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrewashConfigBrowse.Location = New System.Drawing.Point(275, 68)
        Me.cmdPrewashConfigBrowse.Name = "cmdPrewashConfigBrowse"
        Me.cmdPrewashConfigBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrewashConfigBrowse.Size = New System.Drawing.Size(73, 25)
        Me.cmdPrewashConfigBrowse.TabIndex = 11
        Me.cmdPrewashConfigBrowse.Text = "B&rowse..."
        Me.cmdPrewashConfigBrowse.UseVisualStyleBackColor = False
        '
        'txtPrewashConfig
        '
        Me.txtPrewashConfig.AcceptsReturn = True
        Me.txtPrewashConfig.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrewashConfig.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrewashConfig.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrewashConfig.Location = New System.Drawing.Point(8, 71)
        Me.txtPrewashConfig.MaxLength = 0
        Me.txtPrewashConfig.Name = "txtPrewashConfig"
        Me.txtPrewashConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrewashConfig.Size = New System.Drawing.Size(259, 22)
        Me.txtPrewashConfig.TabIndex = 10
        '
        'lblPrewashConfig
        '
        Me.lblPrewashConfig.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrewashConfig.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrewashConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrewashConfig.Location = New System.Drawing.Point(6, 51)
        Me.lblPrewashConfig.Name = "lblPrewashConfig"
        Me.lblPrewashConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrewashConfig.Size = New System.Drawing.Size(164, 17)
        Me.lblPrewashConfig.TabIndex = 9
        Me.lblPrewashConfig.Text = "File Location and Name:"
        '
        'fraPrewashInput
        '
        Me.fraPrewashInput.BackColor = System.Drawing.SystemColors.Control
        Me.fraPrewashInput.Controls.Add(Me.cmdPrewashInputBrowse)
        Me.fraPrewashInput.Controls.Add(Me.txtPrewashInput)
        Me.fraPrewashInput.Controls.Add(Me.lblPrewashInputFile)
        Me.fraPrewashInput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPrewashInput.Location = New System.Drawing.Point(8, 8)
        Me.fraPrewashInput.Name = "fraPrewashInput"
        Me.fraPrewashInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPrewashInput.Size = New System.Drawing.Size(359, 73)
        Me.fraPrewashInput.TabIndex = 0
        Me.fraPrewashInput.TabStop = False
        Me.fraPrewashInput.Text = " SDMS File to Verify "
        '
        'cmdPrewashInputBrowse
        '
        Me.cmdPrewashInputBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrewashInputBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrewashInputBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrewashInputBrowse.Location = New System.Drawing.Point(275, 37)
        Me.cmdPrewashInputBrowse.Name = "cmdPrewashInputBrowse"
        Me.cmdPrewashInputBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrewashInputBrowse.Size = New System.Drawing.Size(73, 25)
        Me.cmdPrewashInputBrowse.TabIndex = 3
        Me.cmdPrewashInputBrowse.Text = "&Browse..."
        Me.cmdPrewashInputBrowse.UseVisualStyleBackColor = False
        '
        'txtPrewashInput
        '
        Me.txtPrewashInput.AcceptsReturn = True
        Me.txtPrewashInput.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrewashInput.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrewashInput.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrewashInput.Location = New System.Drawing.Point(8, 40)
        Me.txtPrewashInput.MaxLength = 0
        Me.txtPrewashInput.Name = "txtPrewashInput"
        Me.txtPrewashInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrewashInput.Size = New System.Drawing.Size(256, 22)
        Me.txtPrewashInput.TabIndex = 2
        '
        'lblPrewashInputFile
        '
        Me.lblPrewashInputFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrewashInputFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrewashInputFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrewashInputFile.Location = New System.Drawing.Point(8, 23)
        Me.lblPrewashInputFile.Name = "lblPrewashInputFile"
        Me.lblPrewashInputFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrewashInputFile.Size = New System.Drawing.Size(193, 17)
        Me.lblPrewashInputFile.TabIndex = 1
        Me.lblPrewashInputFile.Text = "File Location and Name:"
        '
        'lblPrewashType
        '
        Me.lblPrewashType.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrewashType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrewashType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrewashType.Location = New System.Drawing.Point(8, 87)
        Me.lblPrewashType.Name = "lblPrewashType"
        Me.lblPrewashType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrewashType.Size = New System.Drawing.Size(283, 17)
        Me.lblPrewashType.TabIndex = 4
        Me.lblPrewashType.Text = "Choose the type of Verification to perform:"
        '
        'frmPrewash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(379, 312)
        Me.Controls.Add(Me.cmbPrewashType)
        Me.Controls.Add(Me.cmdPrewashCancel)
        Me.Controls.Add(Me.cmdPrewashOK)
        Me.Controls.Add(Me.fraPrewashConfig)
        Me.Controls.Add(Me.fraPrewashInput)
        Me.Controls.Add(Me.lblPrewashType)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrewash"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Verify SDMS File"
        Me.fraPrewashConfig.ResumeLayout(False)
        Me.fraPrewashConfig.PerformLayout()
        Me.fraPrewashInput.ResumeLayout(False)
        Me.fraPrewashInput.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
