<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalcBearDist2Pts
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
        Me.txtOutput = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.UsrctlRefPointXYZ1 = New SDMSProcessor.usrctlRefPointXYZ
        Me.UsrctlRefPointXYZ2 = New SDMSProcessor.usrctlRefPointXYZ
        Me.SuspendLayout()
        '
        'txtOutput
        '
        Me.txtOutput.Location = New System.Drawing.Point(19, 213)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.Size = New System.Drawing.Size(559, 22)
        Me.txtOutput.TabIndex = 5
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(410, 243)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 33)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(261, 243)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 33)
        Me.btnReset.TabIndex = 3
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(112, 243)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 33)
        Me.btnApply.TabIndex = 2
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'UsrctlRefPointXYZ1
        '
        Me.UsrctlRefPointXYZ1.Location = New System.Drawing.Point(12, 12)
        Me.UsrctlRefPointXYZ1.Name = "UsrctlRefPointXYZ1"
        Me.UsrctlRefPointXYZ1.Size = New System.Drawing.Size(292, 198)
        Me.UsrctlRefPointXYZ1.TabIndex = 0
        '
        'UsrctlRefPointXYZ2
        '
        Me.UsrctlRefPointXYZ2.Location = New System.Drawing.Point(298, 12)
        Me.UsrctlRefPointXYZ2.Name = "UsrctlRefPointXYZ2"
        Me.UsrctlRefPointXYZ2.Size = New System.Drawing.Size(292, 198)
        Me.UsrctlRefPointXYZ2.TabIndex = 1
        '
        'CalcBearDist2Pts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(597, 289)
        Me.Controls.Add(Me.UsrctlRefPointXYZ2)
        Me.Controls.Add(Me.txtOutput)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.UsrctlRefPointXYZ1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CalcBearDist2Pts"
        Me.Text = "Calculate Bearing and Distance - Two Points"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents UsrctlRefPointXYZ1 As SDMSProcessor.usrctlRefPointXYZ
    Friend WithEvents UsrctlRefPointXYZ2 As SDMSProcessor.usrctlRefPointXYZ
End Class
