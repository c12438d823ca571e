<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPtAttribUpdate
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
    Public WithEvents cmdEditTags As System.Windows.Forms.Button
    Public WithEvents cmbGMCode As System.Windows.Forms.ComboBox
    Public WithEvents txtPointNumber As System.Windows.Forms.TextBox
    Public WithEvents btnApply As System.Windows.Forms.Button
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents cmbFeature As System.Windows.Forms.ComboBox
    Public WithEvents lblPointNumber As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdEditTags = New System.Windows.Forms.Button
		Me.cmbGMCode = New System.Windows.Forms.ComboBox
		Me.txtPointNumber = New System.Windows.Forms.TextBox
		Me.btnApply = New System.Windows.Forms.Button
		Me.btnClose = New System.Windows.Forms.Button
		Me.cmbFeature = New System.Windows.Forms.ComboBox
		Me.lblPointNumber = New System.Windows.Forms.Label
		Me.cmbClassTag = New System.Windows.Forms.ComboBox
		Me.btnReset = New System.Windows.Forms.Button
		Me.chkFeatCode = New System.Windows.Forms.CheckBox
		Me.chkGMCode = New System.Windows.Forms.CheckBox
		Me.chkClassTag = New System.Windows.Forms.CheckBox
		Me.chkOtherTags = New System.Windows.Forms.CheckBox
		Me.SuspendLayout()
		'
		'cmdEditTags
		'
		Me.cmdEditTags.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEditTags.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEditTags.Enabled = False
		Me.cmdEditTags.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEditTags.Location = New System.Drawing.Point(389, 160)
		Me.cmdEditTags.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdEditTags.Name = "cmdEditTags"
		Me.cmdEditTags.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEditTags.Size = New System.Drawing.Size(92, 25)
		Me.cmdEditTags.TabIndex = 6
		Me.cmdEditTags.Text = "Edit Tags"
		Me.cmdEditTags.UseVisualStyleBackColor = False
		'
		'cmbGMCode
		'
		Me.cmbGMCode.BackColor = System.Drawing.SystemColors.Window
		Me.cmbGMCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbGMCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbGMCode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbGMCode.Items.AddRange(New Object() {"Point", "Curve"})
		Me.cmbGMCode.Location = New System.Drawing.Point(308, 86)
		Me.cmbGMCode.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbGMCode.Name = "cmbGMCode"
		Me.cmbGMCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbGMCode.Size = New System.Drawing.Size(173, 24)
		Me.cmbGMCode.TabIndex = 5
		'
		'txtPointNumber
		'
		Me.txtPointNumber.AcceptsReturn = True
		Me.txtPointNumber.BackColor = System.Drawing.SystemColors.Window
		Me.txtPointNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPointNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPointNumber.Location = New System.Drawing.Point(158, 13)
		Me.txtPointNumber.Margin = New System.Windows.Forms.Padding(2)
		Me.txtPointNumber.MaxLength = 0
		Me.txtPointNumber.Name = "txtPointNumber"
		Me.txtPointNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPointNumber.Size = New System.Drawing.Size(323, 22)
		Me.txtPointNumber.TabIndex = 0
		'
		'btnApply
		'
		Me.btnApply.BackColor = System.Drawing.SystemColors.Control
		Me.btnApply.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnApply.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnApply.Location = New System.Drawing.Point(77, 240)
		Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
		Me.btnApply.Name = "btnApply"
		Me.btnApply.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnApply.Size = New System.Drawing.Size(92, 29)
		Me.btnApply.TabIndex = 8
		Me.btnApply.Text = "&Apply"
		Me.btnApply.UseVisualStyleBackColor = False
		'
		'btnClose
		'
		Me.btnClose.BackColor = System.Drawing.SystemColors.Control
		Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnClose.Location = New System.Drawing.Point(333, 240)
		Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnClose.Size = New System.Drawing.Size(92, 29)
		Me.btnClose.TabIndex = 9
		Me.btnClose.Text = "&Close"
		Me.btnClose.UseVisualStyleBackColor = False
		'
		'cmbFeature
		'
		Me.cmbFeature.BackColor = System.Drawing.SystemColors.Window
		Me.cmbFeature.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbFeature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbFeature.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbFeature.Location = New System.Drawing.Point(197, 49)
		Me.cmbFeature.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbFeature.Name = "cmbFeature"
		Me.cmbFeature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbFeature.Size = New System.Drawing.Size(284, 24)
		Me.cmbFeature.TabIndex = 7
		'
		'lblPointNumber
		'
		Me.lblPointNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblPointNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPointNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPointNumber.Location = New System.Drawing.Point(15, 13)
		Me.lblPointNumber.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblPointNumber.Name = "lblPointNumber"
		Me.lblPointNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPointNumber.Size = New System.Drawing.Size(195, 18)
		Me.lblPointNumber.TabIndex = 0
		Me.lblPointNumber.Text = "Select/Enter Points:"
		'
		'cmbClassTag
		'
		Me.cmbClassTag.BackColor = System.Drawing.SystemColors.Window
		Me.cmbClassTag.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbClassTag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbClassTag.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbClassTag.Items.AddRange(New Object() {"F", "G", "U", "Blank"})
		Me.cmbClassTag.Location = New System.Drawing.Point(377, 123)
		Me.cmbClassTag.Margin = New System.Windows.Forms.Padding(2)
		Me.cmbClassTag.Name = "cmbClassTag"
		Me.cmbClassTag.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbClassTag.Size = New System.Drawing.Size(104, 24)
		Me.cmbClassTag.TabIndex = 12
		'
		'btnReset
		'
		Me.btnReset.BackColor = System.Drawing.SystemColors.Control
		Me.btnReset.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnReset.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnReset.Location = New System.Drawing.Point(205, 240)
		Me.btnReset.Margin = New System.Windows.Forms.Padding(2)
		Me.btnReset.Name = "btnReset"
		Me.btnReset.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnReset.Size = New System.Drawing.Size(92, 29)
		Me.btnReset.TabIndex = 14
		Me.btnReset.Text = "&Reset"
		Me.btnReset.UseVisualStyleBackColor = False
		'
		'chkFeatCode
		'
		Me.chkFeatCode.AutoSize = True
		Me.chkFeatCode.Location = New System.Drawing.Point(19, 51)
		Me.chkFeatCode.Name = "chkFeatCode"
		Me.chkFeatCode.Size = New System.Drawing.Size(116, 21)
		Me.chkFeatCode.TabIndex = 16
		Me.chkFeatCode.Text = "Feature Code"
		Me.chkFeatCode.UseVisualStyleBackColor = True
		'
		'chkGMCode
		'
		Me.chkGMCode.AutoSize = True
		Me.chkGMCode.Location = New System.Drawing.Point(19, 88)
		Me.chkGMCode.Name = "chkGMCode"
		Me.chkGMCode.Size = New System.Drawing.Size(89, 21)
		Me.chkGMCode.TabIndex = 17
		Me.chkGMCode.Text = "GM Code"
		Me.chkGMCode.UseVisualStyleBackColor = True
		'
		'chkClassTag
		'
		Me.chkClassTag.AutoSize = True
		Me.chkClassTag.Location = New System.Drawing.Point(19, 125)
		Me.chkClassTag.Name = "chkClassTag"
		Me.chkClassTag.Size = New System.Drawing.Size(93, 21)
		Me.chkClassTag.TabIndex = 18
		Me.chkClassTag.Text = "Class Tag"
		Me.chkClassTag.UseVisualStyleBackColor = True
		'
		'chkOtherTags
		'
		Me.chkOtherTags.AutoSize = True
		Me.chkOtherTags.Location = New System.Drawing.Point(19, 162)
		Me.chkOtherTags.Name = "chkOtherTags"
		Me.chkOtherTags.Size = New System.Drawing.Size(145, 21)
		Me.chkOtherTags.TabIndex = 19
		Me.chkOtherTags.Text = "Other SDMS Tags"
		Me.chkOtherTags.UseVisualStyleBackColor = True
		'
		'frmPtAttribUpdate
		'
		Me.AcceptButton = Me.btnApply
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(501, 285)
		Me.Controls.Add(Me.chkOtherTags)
		Me.Controls.Add(Me.chkClassTag)
		Me.Controls.Add(Me.chkGMCode)
		Me.Controls.Add(Me.chkFeatCode)
		Me.Controls.Add(Me.btnReset)
		Me.Controls.Add(Me.cmbClassTag)
		Me.Controls.Add(Me.cmdEditTags)
		Me.Controls.Add(Me.cmbGMCode)
		Me.Controls.Add(Me.txtPointNumber)
		Me.Controls.Add(Me.btnApply)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.cmbFeature)
		Me.Controls.Add(Me.lblPointNumber)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 28)
		Me.Margin = New System.Windows.Forms.Padding(2)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPtAttribUpdate"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "Global Point Attribute Updates"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Public WithEvents cmbClassTag As System.Windows.Forms.ComboBox
    Public WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents chkFeatCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkGMCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkClassTag As System.Windows.Forms.CheckBox
    Friend WithEvents chkOtherTags As System.Windows.Forms.CheckBox
#End Region
End Class
