<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalcAngleBetween3Pts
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
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY()
        Me.UsrctlRefPointXY2 = New SDMSProcessor.usrctlRefPointXY()
        Me.UsrctlRefPointXY3 = New SDMSProcessor.usrctlRefPointXY()
        Me.SuspendLayout()
        '
        'txtOutput
        '
        Me.txtOutput.Location = New System.Drawing.Point(25, 353)
        Me.txtOutput.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.Size = New System.Drawing.Size(250, 20)
        Me.txtOutput.TabIndex = 6
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(215, 384)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 26)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(121, 384)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(60, 26)
        Me.btnReset.TabIndex = 4
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(26, 384)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 26)
        Me.btnApply.TabIndex = 3
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(45, 12)
        Me.UsrctlRefPointXY1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(211, 109)
        Me.UsrctlRefPointXY1.TabIndex = 0
        '
        'UsrctlRefPointXY2
        '
        Me.UsrctlRefPointXY2.Location = New System.Drawing.Point(45, 126)
        Me.UsrctlRefPointXY2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY2.Name = "UsrctlRefPointXY2"
        Me.UsrctlRefPointXY2.Size = New System.Drawing.Size(211, 109)
        Me.UsrctlRefPointXY2.TabIndex = 1
        '
        'UsrctlRefPointXY3
        '
        Me.UsrctlRefPointXY3.Location = New System.Drawing.Point(45, 239)
        Me.UsrctlRefPointXY3.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY3.Name = "UsrctlRefPointXY3"
        Me.UsrctlRefPointXY3.Size = New System.Drawing.Size(211, 109)
        Me.UsrctlRefPointXY3.TabIndex = 2
        '
        'CalcAngleBetween3Pts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(301, 424)
        Me.Controls.Add(Me.UsrctlRefPointXY3)
        Me.Controls.Add(Me.UsrctlRefPointXY2)
        Me.Controls.Add(Me.UsrctlRefPointXY1)
        Me.Controls.Add(Me.txtOutput)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CalcAngleBetween3Pts"
        Me.Text = "Calculate Angle Between Three Points"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlRefPointXY2 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlRefPointXY3 As SDMSProcessor.usrctlRefPointXY
End Class
