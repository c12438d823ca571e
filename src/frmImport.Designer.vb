<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Friend Class frmImport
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
	Public WithEvents chkDisplayAll As System.Windows.Forms.CheckBox
	Public cdlImportOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents cmdImportCancel As System.Windows.Forms.Button
	Public WithEvents cmdImportOK As System.Windows.Forms.Button
	Public WithEvents lblImportProjectType As System.Windows.Forms.Label
	Public WithEvents lblImportProjectFile As System.Windows.Forms.Label
	Public WithEvents cmbImportProjectType As System.Windows.Forms.ComboBox
	Public WithEvents txtImportProjectFile As System.Windows.Forms.TextBox
	Public WithEvents cmdImportProjectFile As System.Windows.Forms.Button
	Public WithEvents chkImportProjectPrewash As System.Windows.Forms.CheckBox
	Public WithEvents _tabImport_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents chkImportUseMaster As System.Windows.Forms.CheckBox
	Public WithEvents cmdImportControlFile As System.Windows.Forms.Button
	Public WithEvents txtImportControlFile As System.Windows.Forms.TextBox
	Public WithEvents cmbImportControlType As System.Windows.Forms.ComboBox
	Public WithEvents lblImportControlFile As System.Windows.Forms.Label
	Public WithEvents lblImportControlType As System.Windows.Forms.Label
	Public WithEvents _tabImport_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents tabImport As System.Windows.Forms.TabControl
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkDisplayAll = New System.Windows.Forms.CheckBox
		Me.cdlImportOpen = New System.Windows.Forms.OpenFileDialog
		Me.cmdImportCancel = New System.Windows.Forms.Button
		Me.cmdImportOK = New System.Windows.Forms.Button
		Me.tabImport = New System.Windows.Forms.TabControl
		Me._tabImport_TabPage0 = New System.Windows.Forms.TabPage
		Me.lblImportProjectType = New System.Windows.Forms.Label
		Me.lblImportProjectFile = New System.Windows.Forms.Label
		Me.cmbImportProjectType = New System.Windows.Forms.ComboBox
		Me.txtImportProjectFile = New System.Windows.Forms.TextBox
		Me.cmdImportProjectFile = New System.Windows.Forms.Button
		Me.chkImportProjectPrewash = New System.Windows.Forms.CheckBox
		Me._tabImport_TabPage1 = New System.Windows.Forms.TabPage
		Me.chkImportUseMaster = New System.Windows.Forms.CheckBox
		Me.cmdImportControlFile = New System.Windows.Forms.Button
		Me.txtImportControlFile = New System.Windows.Forms.TextBox
		Me.cmbImportControlType = New System.Windows.Forms.ComboBox
		Me.lblImportControlFile = New System.Windows.Forms.Label
		Me.lblImportControlType = New System.Windows.Forms.Label
		Me.cmbPrjIndex = New System.Windows.Forms.ComboBox
		Me.cmbCtlIndex = New System.Windows.Forms.ComboBox
		Me.tabImport.SuspendLayout()
		Me._tabImport_TabPage0.SuspendLayout()
		Me._tabImport_TabPage1.SuspendLayout()
		Me.SuspendLayout()
		'
		'chkDisplayAll
		'
		Me.chkDisplayAll.BackColor = System.Drawing.SystemColors.Control
		Me.chkDisplayAll.Checked = True
		Me.chkDisplayAll.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkDisplayAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDisplayAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDisplayAll.Location = New System.Drawing.Point(21, 183)
		Me.chkDisplayAll.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkDisplayAll.Name = "chkDisplayAll"
		Me.chkDisplayAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDisplayAll.Size = New System.Drawing.Size(311, 19)
		Me.chkDisplayAll.TabIndex = 7
		Me.chkDisplayAll.Text = "Automatically Display Imported SDMS files."
		Me.chkDisplayAll.UseVisualStyleBackColor = False
		'
		'cmdImportCancel
		'
		Me.cmdImportCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImportCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImportCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImportCancel.Location = New System.Drawing.Point(352, 210)
		Me.cmdImportCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmdImportCancel.Name = "cmdImportCancel"
		Me.cmdImportCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImportCancel.Size = New System.Drawing.Size(97, 29)
		Me.cmdImportCancel.TabIndex = 15
		Me.cmdImportCancel.Text = "&Cancel"
		Me.cmdImportCancel.UseVisualStyleBackColor = False
		'
		'cmdImportOK
		'
		Me.cmdImportOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImportOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImportOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImportOK.Location = New System.Drawing.Point(245, 210)
		Me.cmdImportOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmdImportOK.Name = "cmdImportOK"
		Me.cmdImportOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImportOK.Size = New System.Drawing.Size(97, 29)
		Me.cmdImportOK.TabIndex = 14
		Me.cmdImportOK.Text = "&OK"
		Me.cmdImportOK.UseVisualStyleBackColor = False
		'
		'tabImport
		'
		Me.tabImport.Controls.Add(Me._tabImport_TabPage0)
		Me.tabImport.Controls.Add(Me._tabImport_TabPage1)
		Me.tabImport.ItemSize = New System.Drawing.Size(42, 18)
		Me.tabImport.Location = New System.Drawing.Point(11, 9)
		Me.tabImport.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.tabImport.Name = "tabImport"
		Me.tabImport.SelectedIndex = 0
		Me.tabImport.Size = New System.Drawing.Size(439, 166)
		Me.tabImport.TabIndex = 0
		'
		'_tabImport_TabPage0
		'
		Me._tabImport_TabPage0.Controls.Add(Me.cmbPrjIndex)
		Me._tabImport_TabPage0.Controls.Add(Me.lblImportProjectType)
		Me._tabImport_TabPage0.Controls.Add(Me.lblImportProjectFile)
		Me._tabImport_TabPage0.Controls.Add(Me.cmbImportProjectType)
		Me._tabImport_TabPage0.Controls.Add(Me.txtImportProjectFile)
		Me._tabImport_TabPage0.Controls.Add(Me.cmdImportProjectFile)
		Me._tabImport_TabPage0.Controls.Add(Me.chkImportProjectPrewash)
		Me._tabImport_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._tabImport_TabPage0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._tabImport_TabPage0.Name = "_tabImport_TabPage0"
		Me._tabImport_TabPage0.Size = New System.Drawing.Size(431, 140)
		Me._tabImport_TabPage0.TabIndex = 0
		Me._tabImport_TabPage0.Text = "Project Files"
		'
		'lblImportProjectType
		'
		Me.lblImportProjectType.BackColor = System.Drawing.SystemColors.Control
		Me.lblImportProjectType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblImportProjectType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblImportProjectType.Location = New System.Drawing.Point(8, 18)
		Me.lblImportProjectType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblImportProjectType.Name = "lblImportProjectType"
		Me.lblImportProjectType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblImportProjectType.Size = New System.Drawing.Size(44, 19)
		Me.lblImportProjectType.TabIndex = 1
		Me.lblImportProjectType.Text = "Type:"
		'
		'lblImportProjectFile
		'
		Me.lblImportProjectFile.BackColor = System.Drawing.SystemColors.Control
		Me.lblImportProjectFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblImportProjectFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblImportProjectFile.Location = New System.Drawing.Point(8, 53)
		Me.lblImportProjectFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblImportProjectFile.Name = "lblImportProjectFile"
		Me.lblImportProjectFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblImportProjectFile.Size = New System.Drawing.Size(305, 17)
		Me.lblImportProjectFile.TabIndex = 3
		Me.lblImportProjectFile.Text = "File Location and Name:"
		'
		'cmbImportProjectType
		'
		Me.cmbImportProjectType.BackColor = System.Drawing.SystemColors.Window
		Me.cmbImportProjectType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbImportProjectType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbImportProjectType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbImportProjectType.Location = New System.Drawing.Point(54, 15)
		Me.cmbImportProjectType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmbImportProjectType.Name = "cmbImportProjectType"
		Me.cmbImportProjectType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbImportProjectType.Size = New System.Drawing.Size(267, 24)
		Me.cmbImportProjectType.TabIndex = 2
		'
		'txtImportProjectFile
		'
		Me.txtImportProjectFile.AcceptsReturn = True
		Me.txtImportProjectFile.BackColor = System.Drawing.SystemColors.Window
		Me.txtImportProjectFile.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtImportProjectFile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtImportProjectFile.Location = New System.Drawing.Point(8, 73)
		Me.txtImportProjectFile.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtImportProjectFile.MaxLength = 0
		Me.txtImportProjectFile.Name = "txtImportProjectFile"
		Me.txtImportProjectFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtImportProjectFile.Size = New System.Drawing.Size(309, 22)
		Me.txtImportProjectFile.TabIndex = 4
		'
		'cmdImportProjectFile
		'
		Me.cmdImportProjectFile.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImportProjectFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImportProjectFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImportProjectFile.Location = New System.Drawing.Point(328, 69)
		Me.cmdImportProjectFile.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmdImportProjectFile.Name = "cmdImportProjectFile"
		Me.cmdImportProjectFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImportProjectFile.Size = New System.Drawing.Size(97, 29)
		Me.cmdImportProjectFile.TabIndex = 5
		Me.cmdImportProjectFile.Text = "&Browse..."
		Me.cmdImportProjectFile.UseVisualStyleBackColor = False
		'
		'chkImportProjectPrewash
		'
		Me.chkImportProjectPrewash.BackColor = System.Drawing.SystemColors.Control
		Me.chkImportProjectPrewash.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkImportProjectPrewash.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImportProjectPrewash.Location = New System.Drawing.Point(8, 109)
		Me.chkImportProjectPrewash.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkImportProjectPrewash.Name = "chkImportProjectPrewash"
		Me.chkImportProjectPrewash.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkImportProjectPrewash.Size = New System.Drawing.Size(183, 28)
		Me.chkImportProjectPrewash.TabIndex = 6
		Me.chkImportProjectPrewash.Text = "Verify Using Default File"
		Me.chkImportProjectPrewash.UseVisualStyleBackColor = False
		'
		'_tabImport_TabPage1
		'
		Me._tabImport_TabPage1.Controls.Add(Me.cmbCtlIndex)
		Me._tabImport_TabPage1.Controls.Add(Me.chkImportUseMaster)
		Me._tabImport_TabPage1.Controls.Add(Me.cmdImportControlFile)
		Me._tabImport_TabPage1.Controls.Add(Me.txtImportControlFile)
		Me._tabImport_TabPage1.Controls.Add(Me.cmbImportControlType)
		Me._tabImport_TabPage1.Controls.Add(Me.lblImportControlFile)
		Me._tabImport_TabPage1.Controls.Add(Me.lblImportControlType)
		Me._tabImport_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._tabImport_TabPage1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._tabImport_TabPage1.Name = "_tabImport_TabPage1"
		Me._tabImport_TabPage1.Size = New System.Drawing.Size(431, 140)
		Me._tabImport_TabPage1.TabIndex = 1
		Me._tabImport_TabPage1.Text = "Control Files"
		'
		'chkImportUseMaster
		'
		Me.chkImportUseMaster.BackColor = System.Drawing.SystemColors.Control
		Me.chkImportUseMaster.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkImportUseMaster.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImportUseMaster.Location = New System.Drawing.Point(9, 109)
		Me.chkImportUseMaster.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkImportUseMaster.Name = "chkImportUseMaster"
		Me.chkImportUseMaster.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkImportUseMaster.Size = New System.Drawing.Size(193, 29)
		Me.chkImportUseMaster.TabIndex = 13
		Me.chkImportUseMaster.Text = "Use Master Control File"
		Me.chkImportUseMaster.UseVisualStyleBackColor = False
		'
		'cmdImportControlFile
		'
		Me.cmdImportControlFile.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImportControlFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImportControlFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImportControlFile.Location = New System.Drawing.Point(329, 69)
		Me.cmdImportControlFile.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmdImportControlFile.Name = "cmdImportControlFile"
		Me.cmdImportControlFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImportControlFile.Size = New System.Drawing.Size(97, 29)
		Me.cmdImportControlFile.TabIndex = 12
		Me.cmdImportControlFile.Text = "&Browse..."
		Me.cmdImportControlFile.UseVisualStyleBackColor = False
		'
		'txtImportControlFile
		'
		Me.txtImportControlFile.AcceptsReturn = True
		Me.txtImportControlFile.BackColor = System.Drawing.SystemColors.Window
		Me.txtImportControlFile.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtImportControlFile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtImportControlFile.Location = New System.Drawing.Point(9, 73)
		Me.txtImportControlFile.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtImportControlFile.MaxLength = 0
		Me.txtImportControlFile.Name = "txtImportControlFile"
		Me.txtImportControlFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtImportControlFile.Size = New System.Drawing.Size(309, 22)
		Me.txtImportControlFile.TabIndex = 11
		'
		'cmbImportControlType
		'
		Me.cmbImportControlType.BackColor = System.Drawing.SystemColors.Window
		Me.cmbImportControlType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbImportControlType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbImportControlType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbImportControlType.Location = New System.Drawing.Point(53, 15)
		Me.cmbImportControlType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmbImportControlType.Name = "cmbImportControlType"
		Me.cmbImportControlType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbImportControlType.Size = New System.Drawing.Size(277, 24)
		Me.cmbImportControlType.TabIndex = 9
		'
		'lblImportControlFile
		'
		Me.lblImportControlFile.BackColor = System.Drawing.SystemColors.Control
		Me.lblImportControlFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblImportControlFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblImportControlFile.Location = New System.Drawing.Point(9, 54)
		Me.lblImportControlFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblImportControlFile.Name = "lblImportControlFile"
		Me.lblImportControlFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblImportControlFile.Size = New System.Drawing.Size(312, 19)
		Me.lblImportControlFile.TabIndex = 10
		Me.lblImportControlFile.Text = "File Location and Name:"
		'
		'lblImportControlType
		'
		Me.lblImportControlType.BackColor = System.Drawing.SystemColors.Control
		Me.lblImportControlType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblImportControlType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblImportControlType.Location = New System.Drawing.Point(9, 18)
		Me.lblImportControlType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblImportControlType.Name = "lblImportControlType"
		Me.lblImportControlType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblImportControlType.Size = New System.Drawing.Size(44, 19)
		Me.lblImportControlType.TabIndex = 8
		Me.lblImportControlType.Text = "Type:"
		'
		'cmbPrjIndex
		'
		Me.cmbPrjIndex.FormattingEnabled = True
		Me.cmbPrjIndex.Location = New System.Drawing.Point(337, 15)
		Me.cmbPrjIndex.Name = "cmbPrjIndex"
		Me.cmbPrjIndex.Size = New System.Drawing.Size(59, 24)
		Me.cmbPrjIndex.TabIndex = 7
		Me.cmbPrjIndex.TabStop = False
		Me.cmbPrjIndex.Visible = False
		'
		'cmbCtlIndex
		'
		Me.cmbCtlIndex.FormattingEnabled = True
		Me.cmbCtlIndex.Location = New System.Drawing.Point(354, 15)
		Me.cmbCtlIndex.Name = "cmbCtlIndex"
		Me.cmbCtlIndex.Size = New System.Drawing.Size(59, 24)
		Me.cmbCtlIndex.TabIndex = 14
		Me.cmbCtlIndex.TabStop = False
		Me.cmbCtlIndex.Visible = False
		'
		'frmImport
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(461, 249)
		Me.Controls.Add(Me.chkDisplayAll)
		Me.Controls.Add(Me.cmdImportCancel)
		Me.Controls.Add(Me.cmdImportOK)
		Me.Controls.Add(Me.tabImport)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmImport"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Import/Read Files"
		Me.tabImport.ResumeLayout(False)
		Me._tabImport_TabPage0.ResumeLayout(False)
		Me._tabImport_TabPage0.PerformLayout()
		Me._tabImport_TabPage1.ResumeLayout(False)
		Me._tabImport_TabPage1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents cmbPrjIndex As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCtlIndex As System.Windows.Forms.ComboBox
#End Region
End Class
