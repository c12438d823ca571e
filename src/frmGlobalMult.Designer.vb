<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmGlobalMult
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
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmbTextMultiplier As System.Windows.Forms.ComboBox
	Public WithEvents cmbPointMultiplier As System.Windows.Forms.ComboBox
	Public WithEvents cmdApply As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblTextMultiplier As System.Windows.Forms.Label
	Public WithEvents lblPointMultiplier As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmbTextMultiplier = New System.Windows.Forms.ComboBox
		Me.cmbPointMultiplier = New System.Windows.Forms.ComboBox
		Me.cmdApply = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblTextMultiplier = New System.Windows.Forms.Label
		Me.lblPointMultiplier = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(149, 133)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(65, 25)
		Me.cmdClose.TabIndex = 4
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		Me.cmbTextMultiplier.BackColor = System.Drawing.SystemColors.Window
		Me.cmbTextMultiplier.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbTextMultiplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTextMultiplier.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbTextMultiplier.Items.AddRange(New Object(){"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
		Me.cmbTextMultiplier.Location = New System.Drawing.Point(152, 45)
		Me.cmbTextMultiplier.Name = "cmbTextMultiplier"
		Me.cmbTextMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbTextMultiplier.Size = New System.Drawing.Size(49, 24)
		Me.cmbTextMultiplier.TabIndex = 1
		Me.cmbPointMultiplier.BackColor = System.Drawing.SystemColors.Window
		Me.cmbPointMultiplier.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbPointMultiplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPointMultiplier.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbPointMultiplier.Items.AddRange(New Object(){"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
		Me.cmbPointMultiplier.Location = New System.Drawing.Point(152, 21)
		Me.cmbPointMultiplier.Name = "cmbPointMultiplier"
		Me.cmbPointMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbPointMultiplier.Size = New System.Drawing.Size(49, 24)
		Me.cmbPointMultiplier.TabIndex = 0
		Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
		Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdApply.Location = New System.Drawing.Point(45, 133)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdApply.Size = New System.Drawing.Size(65, 25)
		Me.cmdApply.TabIndex = 3
		Me.cmdApply.Text = "Apply"
		Me.cmdApply.UseVisualStyleBackColor = False
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 80)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(234, 40)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "The size of each Point and Text item will be multiplied by the factor."
		Me.lblTextMultiplier.BackColor = System.Drawing.SystemColors.Control
		Me.lblTextMultiplier.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTextMultiplier.Location = New System.Drawing.Point(32, 48)
		Me.lblTextMultiplier.Name = "lblTextMultiplier"
		Me.lblTextMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextMultiplier.Size = New System.Drawing.Size(114, 17)
		Me.lblTextMultiplier.TabIndex = 6
		Me.lblTextMultiplier.Text = "Text Multiplier:"
		Me.lblPointMultiplier.BackColor = System.Drawing.SystemColors.Control
		Me.lblPointMultiplier.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPointMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPointMultiplier.Location = New System.Drawing.Point(32, 24)
		Me.lblPointMultiplier.Name = "lblPointMultiplier"
		Me.lblPointMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPointMultiplier.Size = New System.Drawing.Size(114, 17)
		Me.lblPointMultiplier.TabIndex = 5
		Me.lblPointMultiplier.Text = "Point Multiplier:"
		Me.AcceptButton = Me.cmdApply
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120!, 120!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(262, 172)
		Me.Controls.Add(cmdClose)
		Me.Controls.Add(cmbTextMultiplier)
		Me.Controls.Add(cmbPointMultiplier)
		Me.Controls.Add(cmdApply)
		Me.Controls.Add(Label1)
		Me.Controls.Add(lblTextMultiplier)
		Me.Controls.Add(lblPointMultiplier)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 28)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmGlobalMult"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "Global Multipliers"
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
