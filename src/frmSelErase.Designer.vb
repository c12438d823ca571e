<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelErase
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
	Public WithEvents btnClose As System.Windows.Forms.Button
	Public WithEvents btnApply As System.Windows.Forms.Button
    Public WithEvents cmbFeature As System.Windows.Forms.ComboBox
	Public WithEvents rbByFeature As System.Windows.Forms.RadioButton
	Public WithEvents txtNums As System.Windows.Forms.TextBox
	Public WithEvents rbByNum As System.Windows.Forms.RadioButton
	Public WithEvents rbAll As System.Windows.Forms.RadioButton
	Public WithEvents rbByGraphic As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cboElemType As System.Windows.Forms.ComboBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.cmbFeature = New System.Windows.Forms.ComboBox()
        Me.rbByFeature = New System.Windows.Forms.RadioButton()
        Me.txtNums = New System.Windows.Forms.TextBox()
        Me.rbByNum = New System.Windows.Forms.RadioButton()
        Me.rbAll = New System.Windows.Forms.RadioButton()
        Me.rbByGraphic = New System.Windows.Forms.RadioButton()
        Me.cboElemType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(172, 235)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(93, 25)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnApply
        '
        Me.btnApply.BackColor = System.Drawing.SystemColors.Control
        Me.btnApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnApply.Location = New System.Drawing.Point(36, 235)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnApply.Size = New System.Drawing.Size(93, 25)
        Me.btnApply.TabIndex = 8
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmbFeature)
        Me.Frame1.Controls.Add(Me.rbByFeature)
        Me.Frame1.Controls.Add(Me.txtNums)
        Me.Frame1.Controls.Add(Me.rbByNum)
        Me.Frame1.Controls.Add(Me.rbAll)
        Me.Frame1.Controls.Add(Me.rbByGraphic)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(9, 32)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(285, 194)
        Me.Frame1.TabIndex = 10
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Erase"
        '
        'cmbFeature
        '
        Me.cmbFeature.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFeature.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFeature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFeature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFeature.Location = New System.Drawing.Point(27, 131)
        Me.cmbFeature.Name = "cmbFeature"
        Me.cmbFeature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFeature.Size = New System.Drawing.Size(229, 24)
        Me.cmbFeature.TabIndex = 6
        '
        'rbByFeature
        '
        Me.rbByFeature.BackColor = System.Drawing.SystemColors.Control
        Me.rbByFeature.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbByFeature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbByFeature.Location = New System.Drawing.Point(8, 98)
        Me.rbByFeature.Name = "rbByFeature"
        Me.rbByFeature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbByFeature.Size = New System.Drawing.Size(248, 27)
        Me.rbByFeature.TabIndex = 5
        Me.rbByFeature.TabStop = True
        Me.rbByFeature.Text = "By Feature"
        Me.rbByFeature.UseVisualStyleBackColor = False
        '
        'txtNums
        '
        Me.txtNums.AcceptsReturn = True
        Me.txtNums.BackColor = System.Drawing.SystemColors.Window
        Me.txtNums.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNums.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNums.Location = New System.Drawing.Point(27, 72)
        Me.txtNums.MaxLength = 0
        Me.txtNums.Name = "txtNums"
        Me.txtNums.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNums.Size = New System.Drawing.Size(229, 22)
        Me.txtNums.TabIndex = 4
        '
        'rbByNum
        '
        Me.rbByNum.BackColor = System.Drawing.SystemColors.Control
        Me.rbByNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbByNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbByNum.Location = New System.Drawing.Point(8, 41)
        Me.rbByNum.Name = "rbByNum"
        Me.rbByNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbByNum.Size = New System.Drawing.Size(248, 26)
        Me.rbByNum.TabIndex = 3
        Me.rbByNum.TabStop = True
        Me.rbByNum.Text = "By Number"
        Me.rbByNum.UseVisualStyleBackColor = False
        '
        'rbAll
        '
        Me.rbAll.BackColor = System.Drawing.SystemColors.Control
        Me.rbAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbAll.Location = New System.Drawing.Point(9, 20)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbAll.Size = New System.Drawing.Size(230, 22)
        Me.rbAll.TabIndex = 2
        Me.rbAll.TabStop = True
        Me.rbAll.Text = "All"
        Me.rbAll.UseVisualStyleBackColor = False
        '
        'rbByGraphic
        '
        Me.rbByGraphic.BackColor = System.Drawing.SystemColors.Control
        Me.rbByGraphic.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbByGraphic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbByGraphic.Location = New System.Drawing.Point(9, 161)
        Me.rbByGraphic.Name = "rbByGraphic"
        Me.rbByGraphic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbByGraphic.Size = New System.Drawing.Size(248, 27)
        Me.rbByGraphic.TabIndex = 7
        Me.rbByGraphic.TabStop = True
        Me.rbByGraphic.Text = " By Graphic Selection"
        Me.rbByGraphic.UseVisualStyleBackColor = False
        '
        'cboElemType
        '
        Me.cboElemType.BackColor = System.Drawing.SystemColors.Window
        Me.cboElemType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboElemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboElemType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboElemType.Items.AddRange(New Object() {"Points", "Chains", "Point Names", "Chain Annotation"})
        Me.cboElemType.Location = New System.Drawing.Point(128, 8)
        Me.cboElemType.Name = "cboElemType"
        Me.cboElemType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboElemType.Size = New System.Drawing.Size(165, 24)
        Me.cboElemType.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(9, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(93, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Element Type"
        '
        'frmSelErase
        '
        Me.AcceptButton = Me.btnApply
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(309, 272)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cboElemType)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 28)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelErase"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Selective Erase"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
