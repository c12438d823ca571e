<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPointEditor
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
	Public WithEvents txtElevation As System.Windows.Forms.TextBox
	Public WithEvents txtEasting As System.Windows.Forms.TextBox
	Public WithEvents txtNorthing As System.Windows.Forms.TextBox
    Public WithEvents txtPointNumber As System.Windows.Forms.TextBox
	Public WithEvents btnApply As System.Windows.Forms.Button
	Public WithEvents btnClose As System.Windows.Forms.Button
	Public WithEvents cmbFeature As System.Windows.Forms.ComboBox
	Public WithEvents lblGMCode As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblPointNumber As System.Windows.Forms.Label
	Public WithEvents lblFeatureCode As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdEditTags = New System.Windows.Forms.Button
        Me.cmbGMCode = New System.Windows.Forms.ComboBox
        Me.txtElevation = New System.Windows.Forms.TextBox
        Me.txtEasting = New System.Windows.Forms.TextBox
        Me.txtNorthing = New System.Windows.Forms.TextBox
        Me.txtPointNumber = New System.Windows.Forms.TextBox
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.cmbFeature = New System.Windows.Forms.ComboBox
        Me.lblGMCode = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPointNumber = New System.Windows.Forms.Label
        Me.lblFeatureCode = New System.Windows.Forms.Label
        Me.cmbClassTag = New System.Windows.Forms.ComboBox
        Me.lblClassTag = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdEditTags
        '
        Me.cmdEditTags.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditTags.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditTags.Enabled = False
        Me.cmdEditTags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTags.Location = New System.Drawing.Point(296, 99)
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
        Me.cmbGMCode.Location = New System.Drawing.Point(305, 38)
        Me.cmbGMCode.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbGMCode.Name = "cmbGMCode"
        Me.cmbGMCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbGMCode.Size = New System.Drawing.Size(83, 24)
        Me.cmbGMCode.TabIndex = 5
        '
        'txtElevation
        '
        Me.txtElevation.AcceptsReturn = True
        Me.txtElevation.BackColor = System.Drawing.SystemColors.Window
        Me.txtElevation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtElevation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtElevation.Location = New System.Drawing.Point(94, 106)
        Me.txtElevation.Margin = New System.Windows.Forms.Padding(2)
        Me.txtElevation.MaxLength = 0
        Me.txtElevation.Name = "txtElevation"
        Me.txtElevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtElevation.Size = New System.Drawing.Size(113, 22)
        Me.txtElevation.TabIndex = 3
        '
        'txtEasting
        '
        Me.txtEasting.AcceptsReturn = True
        Me.txtEasting.BackColor = System.Drawing.SystemColors.Window
        Me.txtEasting.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEasting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEasting.Location = New System.Drawing.Point(94, 79)
        Me.txtEasting.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEasting.MaxLength = 0
        Me.txtEasting.Name = "txtEasting"
        Me.txtEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEasting.Size = New System.Drawing.Size(113, 22)
        Me.txtEasting.TabIndex = 2
        '
        'txtNorthing
        '
        Me.txtNorthing.AcceptsReturn = True
        Me.txtNorthing.BackColor = System.Drawing.SystemColors.Window
        Me.txtNorthing.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNorthing.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNorthing.Location = New System.Drawing.Point(94, 53)
        Me.txtNorthing.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNorthing.MaxLength = 0
        Me.txtNorthing.Name = "txtNorthing"
        Me.txtNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNorthing.Size = New System.Drawing.Size(113, 22)
        Me.txtNorthing.TabIndex = 1
        '
        'txtPointNumber
        '
        Me.txtPointNumber.AcceptsReturn = True
        Me.txtPointNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtPointNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPointNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPointNumber.Location = New System.Drawing.Point(214, 4)
        Me.txtPointNumber.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPointNumber.MaxLength = 0
        Me.txtPointNumber.Name = "txtPointNumber"
        Me.txtPointNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPointNumber.Size = New System.Drawing.Size(90, 22)
        Me.txtPointNumber.TabIndex = 0
        '
        'btnApply
        '
        Me.btnApply.BackColor = System.Drawing.SystemColors.Control
        Me.btnApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnApply.Location = New System.Drawing.Point(94, 175)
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
        Me.btnClose.Location = New System.Drawing.Point(212, 175)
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
        Me.cmbFeature.Location = New System.Drawing.Point(126, 135)
        Me.cmbFeature.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbFeature.Name = "cmbFeature"
        Me.cmbFeature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFeature.Size = New System.Drawing.Size(253, 24)
        Me.cmbFeature.TabIndex = 7
        '
        'lblGMCode
        '
        Me.lblGMCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblGMCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGMCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGMCode.Location = New System.Drawing.Point(224, 40)
        Me.lblGMCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblGMCode.Name = "lblGMCode"
        Me.lblGMCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGMCode.Size = New System.Drawing.Size(77, 18)
        Me.lblGMCode.TabIndex = 8
        Me.lblGMCode.Text = "GM Code:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(13, 109)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(82, 18)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Elevation:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(13, 83)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(68, 18)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Easting:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(13, 55)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(74, 18)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Northing:"
        '
        'lblPointNumber
        '
        Me.lblPointNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblPointNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPointNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPointNumber.Location = New System.Drawing.Point(9, 8)
        Me.lblPointNumber.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPointNumber.Name = "lblPointNumber"
        Me.lblPointNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPointNumber.Size = New System.Drawing.Size(195, 18)
        Me.lblPointNumber.TabIndex = 0
        Me.lblPointNumber.Text = "Select or Enter Point Name:"
        '
        'lblFeatureCode
        '
        Me.lblFeatureCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblFeatureCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFeatureCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFeatureCode.Location = New System.Drawing.Point(13, 137)
        Me.lblFeatureCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFeatureCode.Name = "lblFeatureCode"
        Me.lblFeatureCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFeatureCode.Size = New System.Drawing.Size(122, 18)
        Me.lblFeatureCode.TabIndex = 11
        Me.lblFeatureCode.Text = "Feature Code:"
        '
        'cmbClassTag
        '
        Me.cmbClassTag.BackColor = System.Drawing.SystemColors.Window
        Me.cmbClassTag.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbClassTag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClassTag.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbClassTag.Items.AddRange(New Object() {"F", "G", "U", "Blank"})
        Me.cmbClassTag.Location = New System.Drawing.Point(305, 66)
        Me.cmbClassTag.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbClassTag.Name = "cmbClassTag"
        Me.cmbClassTag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbClassTag.Size = New System.Drawing.Size(83, 24)
        Me.cmbClassTag.TabIndex = 12
        '
        'lblClassTag
        '
        Me.lblClassTag.BackColor = System.Drawing.SystemColors.Control
        Me.lblClassTag.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClassTag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClassTag.Location = New System.Drawing.Point(224, 68)
        Me.lblClassTag.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblClassTag.Name = "lblClassTag"
        Me.lblClassTag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblClassTag.Size = New System.Drawing.Size(77, 18)
        Me.lblClassTag.TabIndex = 13
        Me.lblClassTag.Text = "Class Tag:"
        '
        'frmPointEditor
        '
        Me.AcceptButton = Me.btnApply
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(399, 206)
        Me.Controls.Add(Me.cmbClassTag)
        Me.Controls.Add(Me.lblClassTag)
        Me.Controls.Add(Me.cmdEditTags)
        Me.Controls.Add(Me.cmbGMCode)
        Me.Controls.Add(Me.txtElevation)
        Me.Controls.Add(Me.txtEasting)
        Me.Controls.Add(Me.txtNorthing)
        Me.Controls.Add(Me.txtPointNumber)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.cmbFeature)
        Me.Controls.Add(Me.lblGMCode)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPointNumber)
        Me.Controls.Add(Me.lblFeatureCode)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 28)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPointEditor"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Edit SDMS Points"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmbClassTag As System.Windows.Forms.ComboBox
    Public WithEvents lblClassTag As System.Windows.Forms.Label
#End Region
End Class
