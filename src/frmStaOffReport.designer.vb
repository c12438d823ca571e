<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaOffReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.UserControl1 = New System.Windows.Forms.UserControl
        Me.chkSOE = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTol = New System.Windows.Forms.TextBox
        Me.txtNpts = New System.Windows.Forms.TextBox
        Me.chkRevLft = New System.Windows.Forms.CheckBox
        Me.chkRevRgt = New System.Windows.Forms.CheckBox
        Me.UsrctlAlignStaRng1 = New SDMSProcessor.usrctlAlignStaRng
        Me.gbLftChainGrp = New System.Windows.Forms.GroupBox
        Me.chkLftDigitizeActive = New System.Windows.Forms.CheckBox
        Me.chkLftEnterActive = New System.Windows.Forms.CheckBox
        Me.lblLftDistance = New System.Windows.Forms.Label
        Me.lblLftInputType = New System.Windows.Forms.Label
        Me.txtLftDistance = New System.Windows.Forms.TextBox
        Me.cboLftInputType = New System.Windows.Forms.ComboBox
        Me.gbRftChainGrp = New System.Windows.Forms.GroupBox
        Me.chkRgtDigitizeActive = New System.Windows.Forms.CheckBox
        Me.chkRgtEnterActive = New System.Windows.Forms.CheckBox
        Me.lblRgtDistance = New System.Windows.Forms.Label
        Me.lblRftInputType = New System.Windows.Forms.Label
        Me.txtRgtDistance = New System.Windows.Forms.TextBox
        Me.cboRgtInputType = New System.Windows.Forms.ComboBox
        Me.gbLftChainGrp.SuspendLayout()
        Me.gbRftChainGrp.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(388, 312)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 32)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(248, 312)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 32)
        Me.btnReset.TabIndex = 10
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(108, 312)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 32)
        Me.btnApply.TabIndex = 9
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'UserControl1
        '
        Me.UserControl1.Location = New System.Drawing.Point(0, 0)
        Me.UserControl1.Name = "UserControl1"
        Me.UserControl1.Size = New System.Drawing.Size(150, 150)
        Me.UserControl1.TabIndex = 26
        '
        'chkSOE
        '
        Me.chkSOE.AutoSize = True
        Me.chkSOE.Location = New System.Drawing.Point(16, 279)
        Me.chkSOE.Name = "chkSOE"
        Me.chkSOE.Size = New System.Drawing.Size(149, 21)
        Me.chkSOE.TabIndex = 32
        Me.chkSOE.Text = "Generate SOE File"
        Me.chkSOE.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(368, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 17)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Tolerance:"
        '
        'txtTol
        '
        Me.txtTol.Location = New System.Drawing.Point(453, 113)
        Me.txtTol.Name = "txtTol"
        Me.txtTol.Size = New System.Drawing.Size(86, 22)
        Me.txtTol.TabIndex = 35
        Me.txtTol.Text = "0.25"
        '
        'txtNpts
        '
        Me.txtNpts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNpts.Location = New System.Drawing.Point(362, 36)
        Me.txtNpts.Name = "txtNpts"
        Me.txtNpts.ReadOnly = True
        Me.txtNpts.Size = New System.Drawing.Size(177, 15)
        Me.txtNpts.TabIndex = 36
        Me.txtNpts.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkRevLft
        '
        Me.chkRevLft.AutoSize = True
        Me.chkRevLft.Location = New System.Drawing.Point(28, 236)
        Me.chkRevLft.Name = "chkRevLft"
        Me.chkRevLft.Size = New System.Drawing.Size(191, 21)
        Me.chkRevLft.TabIndex = 37
        Me.chkRevLft.Text = "Reverse Chain Tolerance"
        Me.chkRevLft.UseVisualStyleBackColor = True
        '
        'chkRevRgt
        '
        Me.chkRevRgt.AutoSize = True
        Me.chkRevRgt.Location = New System.Drawing.Point(305, 236)
        Me.chkRevRgt.Name = "chkRevRgt"
        Me.chkRevRgt.Size = New System.Drawing.Size(191, 21)
        Me.chkRevRgt.TabIndex = 38
        Me.chkRevRgt.Text = "Reverse Chain Tolerance"
        Me.chkRevRgt.UseVisualStyleBackColor = True
        '
        'UsrctlAlignStaRng1
        '
        Me.UsrctlAlignStaRng1.Location = New System.Drawing.Point(12, 13)
        Me.UsrctlAlignStaRng1.Name = "UsrctlAlignStaRng1"
        Me.UsrctlAlignStaRng1.Size = New System.Drawing.Size(330, 137)
        Me.UsrctlAlignStaRng1.TabIndex = 28
        '
        'gbLftChainGrp
        '
        Me.gbLftChainGrp.Controls.Add(Me.chkLftDigitizeActive)
        Me.gbLftChainGrp.Controls.Add(Me.chkLftEnterActive)
        Me.gbLftChainGrp.Controls.Add(Me.lblLftDistance)
        Me.gbLftChainGrp.Controls.Add(Me.lblLftInputType)
        Me.gbLftChainGrp.Controls.Add(Me.txtLftDistance)
        Me.gbLftChainGrp.Controls.Add(Me.cboLftInputType)
        Me.gbLftChainGrp.Location = New System.Drawing.Point(16, 150)
        Me.gbLftChainGrp.Margin = New System.Windows.Forms.Padding(2)
        Me.gbLftChainGrp.Name = "gbLftChainGrp"
        Me.gbLftChainGrp.Padding = New System.Windows.Forms.Padding(2)
        Me.gbLftChainGrp.Size = New System.Drawing.Size(258, 118)
        Me.gbLftChainGrp.TabIndex = 39
        Me.gbLftChainGrp.TabStop = False
        Me.gbLftChainGrp.Text = "Left Limit"
        '
        'chkLftDigitizeActive
        '
        Me.chkLftDigitizeActive.AutoSize = True
        Me.chkLftDigitizeActive.Location = New System.Drawing.Point(92, 52)
        Me.chkLftDigitizeActive.Margin = New System.Windows.Forms.Padding(2)
        Me.chkLftDigitizeActive.Name = "chkLftDigitizeActive"
        Me.chkLftDigitizeActive.Size = New System.Drawing.Size(18, 17)
        Me.chkLftDigitizeActive.TabIndex = 5
        Me.chkLftDigitizeActive.UseVisualStyleBackColor = True
        Me.chkLftDigitizeActive.Visible = False
        '
        'chkLftEnterActive
        '
        Me.chkLftEnterActive.AutoSize = True
        Me.chkLftEnterActive.Location = New System.Drawing.Point(92, 24)
        Me.chkLftEnterActive.Margin = New System.Windows.Forms.Padding(2)
        Me.chkLftEnterActive.Name = "chkLftEnterActive"
        Me.chkLftEnterActive.Size = New System.Drawing.Size(18, 17)
        Me.chkLftEnterActive.TabIndex = 1
        Me.chkLftEnterActive.UseVisualStyleBackColor = True
        Me.chkLftEnterActive.Visible = False
        '
        'lblLftDistance
        '
        Me.lblLftDistance.AutoSize = True
        Me.lblLftDistance.Location = New System.Drawing.Point(9, 56)
        Me.lblLftDistance.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblLftDistance.Name = "lblLftDistance"
        Me.lblLftDistance.Size = New System.Drawing.Size(67, 17)
        Me.lblLftDistance.TabIndex = 3
        Me.lblLftDistance.Text = "Distance:"
        '
        'lblLftInputType
        '
        Me.lblLftInputType.AutoSize = True
        Me.lblLftInputType.Location = New System.Drawing.Point(9, 24)
        Me.lblLftInputType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblLftInputType.Name = "lblLftInputType"
        Me.lblLftInputType.Size = New System.Drawing.Size(79, 17)
        Me.lblLftInputType.TabIndex = 0
        Me.lblLftInputType.Text = "Input Type:"
        '
        'txtLftDistance
        '
        Me.txtLftDistance.Location = New System.Drawing.Point(135, 52)
        Me.txtLftDistance.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLftDistance.Name = "txtLftDistance"
        Me.txtLftDistance.Size = New System.Drawing.Size(112, 22)
        Me.txtLftDistance.TabIndex = 4
        '
        'cboLftInputType
        '
        Me.cboLftInputType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLftInputType.FormattingEnabled = True
        Me.cboLftInputType.Location = New System.Drawing.Point(135, 21)
        Me.cboLftInputType.Margin = New System.Windows.Forms.Padding(2)
        Me.cboLftInputType.Name = "cboLftInputType"
        Me.cboLftInputType.Size = New System.Drawing.Size(112, 24)
        Me.cboLftInputType.TabIndex = 2
        '
        'gbRftChainGrp
        '
        Me.gbRftChainGrp.Controls.Add(Me.chkRgtDigitizeActive)
        Me.gbRftChainGrp.Controls.Add(Me.chkRgtEnterActive)
        Me.gbRftChainGrp.Controls.Add(Me.lblRgtDistance)
        Me.gbRftChainGrp.Controls.Add(Me.lblRftInputType)
        Me.gbRftChainGrp.Controls.Add(Me.txtRgtDistance)
        Me.gbRftChainGrp.Controls.Add(Me.cboRgtInputType)
        Me.gbRftChainGrp.Location = New System.Drawing.Point(291, 150)
        Me.gbRftChainGrp.Margin = New System.Windows.Forms.Padding(2)
        Me.gbRftChainGrp.Name = "gbRftChainGrp"
        Me.gbRftChainGrp.Padding = New System.Windows.Forms.Padding(2)
        Me.gbRftChainGrp.Size = New System.Drawing.Size(258, 118)
        Me.gbRftChainGrp.TabIndex = 40
        Me.gbRftChainGrp.TabStop = False
        Me.gbRftChainGrp.Text = "Right Limit"
        '
        'chkRgtDigitizeActive
        '
        Me.chkRgtDigitizeActive.AutoSize = True
        Me.chkRgtDigitizeActive.Location = New System.Drawing.Point(92, 52)
        Me.chkRgtDigitizeActive.Margin = New System.Windows.Forms.Padding(2)
        Me.chkRgtDigitizeActive.Name = "chkRgtDigitizeActive"
        Me.chkRgtDigitizeActive.Size = New System.Drawing.Size(18, 17)
        Me.chkRgtDigitizeActive.TabIndex = 5
        Me.chkRgtDigitizeActive.UseVisualStyleBackColor = True
        Me.chkRgtDigitizeActive.Visible = False
        '
        'chkRgtEnterActive
        '
        Me.chkRgtEnterActive.AutoSize = True
        Me.chkRgtEnterActive.Location = New System.Drawing.Point(92, 24)
        Me.chkRgtEnterActive.Margin = New System.Windows.Forms.Padding(2)
        Me.chkRgtEnterActive.Name = "chkRgtEnterActive"
        Me.chkRgtEnterActive.Size = New System.Drawing.Size(18, 17)
        Me.chkRgtEnterActive.TabIndex = 1
        Me.chkRgtEnterActive.UseVisualStyleBackColor = True
        Me.chkRgtEnterActive.Visible = False
        '
        'lblRgtDistance
        '
        Me.lblRgtDistance.AutoSize = True
        Me.lblRgtDistance.Location = New System.Drawing.Point(9, 56)
        Me.lblRgtDistance.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRgtDistance.Name = "lblRgtDistance"
        Me.lblRgtDistance.Size = New System.Drawing.Size(67, 17)
        Me.lblRgtDistance.TabIndex = 3
        Me.lblRgtDistance.Text = "Distance:"
        '
        'lblRftInputType
        '
        Me.lblRftInputType.AutoSize = True
        Me.lblRftInputType.Location = New System.Drawing.Point(9, 24)
        Me.lblRftInputType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRftInputType.Name = "lblRftInputType"
        Me.lblRftInputType.Size = New System.Drawing.Size(79, 17)
        Me.lblRftInputType.TabIndex = 0
        Me.lblRftInputType.Text = "Input Type:"
        '
        'txtRgtDistance
        '
        Me.txtRgtDistance.Location = New System.Drawing.Point(135, 52)
        Me.txtRgtDistance.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRgtDistance.Name = "txtRgtDistance"
        Me.txtRgtDistance.Size = New System.Drawing.Size(112, 22)
        Me.txtRgtDistance.TabIndex = 4
        '
        'cboRgtInputType
        '
        Me.cboRgtInputType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRgtInputType.FormattingEnabled = True
        Me.cboRgtInputType.Location = New System.Drawing.Point(135, 21)
        Me.cboRgtInputType.Margin = New System.Windows.Forms.Padding(2)
        Me.cboRgtInputType.Name = "cboRgtInputType"
        Me.cboRgtInputType.Size = New System.Drawing.Size(112, 24)
        Me.cboRgtInputType.TabIndex = 2
        '
        'frmStaOffReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(562, 355)
        Me.Controls.Add(Me.chkRevRgt)
        Me.Controls.Add(Me.chkRevLft)
        Me.Controls.Add(Me.txtNpts)
        Me.Controls.Add(Me.txtTol)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkSOE)
        Me.Controls.Add(Me.UsrctlAlignStaRng1)
        Me.Controls.Add(Me.UserControl1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.gbRftChainGrp)
        Me.Controls.Add(Me.gbLftChainGrp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStaOffReport"
        Me.Text = "Generate Station/Offset Report"
        Me.gbLftChainGrp.ResumeLayout(False)
        Me.gbLftChainGrp.PerformLayout()
        Me.gbRftChainGrp.ResumeLayout(False)
        Me.gbRftChainGrp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents UserControl1 As System.Windows.Forms.UserControl
    Friend WithEvents UsrctlAlignStaRng1 As SDMSProcessor.usrctlAlignStaRng
    Friend WithEvents chkSOE As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTol As System.Windows.Forms.TextBox
    Friend WithEvents txtNpts As System.Windows.Forms.TextBox
    Friend WithEvents chkRevLft As System.Windows.Forms.CheckBox
    Friend WithEvents chkRevRgt As System.Windows.Forms.CheckBox
    Friend WithEvents gbLftChainGrp As System.Windows.Forms.GroupBox
    Friend WithEvents chkLftDigitizeActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkLftEnterActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblLftDistance As System.Windows.Forms.Label
    Friend WithEvents lblLftInputType As System.Windows.Forms.Label
    Friend WithEvents txtLftDistance As System.Windows.Forms.TextBox
    Friend WithEvents cboLftInputType As System.Windows.Forms.ComboBox
    Friend WithEvents gbRftChainGrp As System.Windows.Forms.GroupBox
    Friend WithEvents chkRgtDigitizeActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkRgtEnterActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblRgtDistance As System.Windows.Forms.Label
    Friend WithEvents lblRftInputType As System.Windows.Forms.Label
    Friend WithEvents txtRgtDistance As System.Windows.Forms.TextBox
    Friend WithEvents cboRgtInputType As System.Windows.Forms.ComboBox
End Class
