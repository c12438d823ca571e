<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalcAngleBetween2Lines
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
		Me.gb1stChainSeg = New System.Windows.Forms.GroupBox
		Me.gb2ndChainSeg = New System.Windows.Forms.GroupBox
		Me.txtOutput = New System.Windows.Forms.TextBox
		Me.btnClose = New System.Windows.Forms.Button
		Me.btnReset = New System.Windows.Forms.Button
		Me.btnApply = New System.Windows.Forms.Button
		Me.UsrctlSelectLineID2 = New SDMSProcessor.usrctlSelectLineID
		Me.UsrctlSelectLineID1 = New SDMSProcessor.usrctlSelectLineID
		Me.gb1stChainSeg.SuspendLayout()
		Me.gb2ndChainSeg.SuspendLayout()
		Me.SuspendLayout()
		'
		'gb1stChainSeg
		'
		Me.gb1stChainSeg.Controls.Add(Me.UsrctlSelectLineID1)
		Me.gb1stChainSeg.Location = New System.Drawing.Point(15, 18)
		Me.gb1stChainSeg.Name = "gb1stChainSeg"
		Me.gb1stChainSeg.Size = New System.Drawing.Size(269, 64)
		Me.gb1stChainSeg.TabIndex = 0
		Me.gb1stChainSeg.TabStop = False
		Me.gb1stChainSeg.Text = "First Linear Chain Segment"
		'
		'gb2ndChainSeg
		'
		Me.gb2ndChainSeg.Controls.Add(Me.UsrctlSelectLineID2)
		Me.gb2ndChainSeg.Location = New System.Drawing.Point(300, 18)
		Me.gb2ndChainSeg.Name = "gb2ndChainSeg"
		Me.gb2ndChainSeg.Size = New System.Drawing.Size(269, 64)
		Me.gb2ndChainSeg.TabIndex = 1
		Me.gb2ndChainSeg.TabStop = False
		Me.gb2ndChainSeg.Text = "Second Linear Chain Segment"
		'
		'txtOutput
		'
		Me.txtOutput.Location = New System.Drawing.Point(17, 92)
		Me.txtOutput.Name = "txtOutput"
		Me.txtOutput.Size = New System.Drawing.Size(552, 22)
		Me.txtOutput.TabIndex = 5
		'
		'btnClose
		'
		Me.btnClose.Location = New System.Drawing.Point(349, 128)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(75, 33)
		Me.btnClose.TabIndex = 4
		Me.btnClose.Text = "Close"
		Me.btnClose.UseVisualStyleBackColor = True
		'
		'btnReset
		'
		Me.btnReset.Location = New System.Drawing.Point(160, 128)
		Me.btnReset.Name = "btnReset"
		Me.btnReset.Size = New System.Drawing.Size(75, 33)
		Me.btnReset.TabIndex = 3
		Me.btnReset.Text = "Reset"
		Me.btnReset.UseVisualStyleBackColor = True
		'
		'btnApply
		'
		Me.btnApply.Location = New System.Drawing.Point(23, 128)
		Me.btnApply.Name = "btnApply"
		Me.btnApply.Size = New System.Drawing.Size(75, 33)
		Me.btnApply.TabIndex = 2
		Me.btnApply.Text = "Apply"
		Me.btnApply.UseVisualStyleBackColor = True
		Me.btnApply.Visible = False
		'
		'UsrctlSelectLineID2
		'
		Me.UsrctlSelectLineID2.Location = New System.Drawing.Point(10, 27)
		Me.UsrctlSelectLineID2.Name = "UsrctlSelectLineID2"
		Me.UsrctlSelectLineID2.Size = New System.Drawing.Size(253, 25)
		Me.UsrctlSelectLineID2.TabIndex = 0
		'
		'UsrctlSelectLineID1
		'
		Me.UsrctlSelectLineID1.Location = New System.Drawing.Point(10, 27)
		Me.UsrctlSelectLineID1.Name = "UsrctlSelectLineID1"
		Me.UsrctlSelectLineID1.Size = New System.Drawing.Size(253, 25)
		Me.UsrctlSelectLineID1.TabIndex = 0
		'
		'CalcAngleBetween2Lines
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.ClientSize = New System.Drawing.Size(584, 174)
		Me.Controls.Add(Me.txtOutput)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.btnReset)
		Me.Controls.Add(Me.btnApply)
		Me.Controls.Add(Me.gb2ndChainSeg)
		Me.Controls.Add(Me.gb1stChainSeg)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "CalcAngleBetween2Lines"
		Me.Text = "Calculate Angle Between Two Linear Chain Segments"
		Me.gb1stChainSeg.ResumeLayout(False)
		Me.gb2ndChainSeg.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents gb1stChainSeg As System.Windows.Forms.GroupBox
	Friend WithEvents gb2ndChainSeg As System.Windows.Forms.GroupBox
	Friend WithEvents txtOutput As System.Windows.Forms.TextBox
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnReset As System.Windows.Forms.Button
	Friend WithEvents btnApply As System.Windows.Forms.Button
	Friend WithEvents UsrctlSelectLineID1 As SDMSProcessor.usrctlSelectLineID
	Friend WithEvents UsrctlSelectLineID2 As SDMSProcessor.usrctlSelectLineID
End Class
