<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalcStationOffset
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
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.lblSelectAlign = New System.Windows.Forms.Label()
        Me.UsrctlSelectAlign1 = New SDMSProcessor.usrctlSelectAlign()
        Me.UsrctlRefPointXYZ1 = New SDMSProcessor.usrctlRefPointXYZ()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(244, 226)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 26)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(147, 226)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(60, 26)
        Me.btnReset.TabIndex = 4
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(49, 226)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 26)
        Me.btnApply.TabIndex = 3
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'txtOutput
        '
        Me.txtOutput.Location = New System.Drawing.Point(36, 198)
        Me.txtOutput.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.Size = New System.Drawing.Size(280, 20)
        Me.txtOutput.TabIndex = 6
        '
        'lblSelectAlign
        '
        Me.lblSelectAlign.AutoSize = True
        Me.lblSelectAlign.Location = New System.Drawing.Point(35, 15)
        Me.lblSelectAlign.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSelectAlign.Name = "lblSelectAlign"
        Me.lblSelectAlign.Size = New System.Drawing.Size(89, 13)
        Me.lblSelectAlign.TabIndex = 1
        Me.lblSelectAlign.Text = "Select Alignment:"
        '
        'UsrctlSelectAlign1
        '
        Me.UsrctlSelectAlign1.Location = New System.Drawing.Point(151, 10)
        Me.UsrctlSelectAlign1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlSelectAlign1.Name = "UsrctlSelectAlign1"
        Me.UsrctlSelectAlign1.Size = New System.Drawing.Size(169, 29)
        Me.UsrctlSelectAlign1.TabIndex = 0
        '
        'UsrctlRefPointXYZ1
        '
        Me.UsrctlRefPointXYZ1.Location = New System.Drawing.Point(29, 38)
        Me.UsrctlRefPointXYZ1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXYZ1.Name = "UsrctlRefPointXYZ1"
        Me.UsrctlRefPointXYZ1.Size = New System.Drawing.Size(234, 158)
        Me.UsrctlRefPointXYZ1.TabIndex = 2
        '
        'CalcStationOffset
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(348, 263)
        Me.Controls.Add(Me.lblSelectAlign)
        Me.Controls.Add(Me.UsrctlSelectAlign1)
        Me.Controls.Add(Me.txtOutput)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.UsrctlRefPointXYZ1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CalcStationOffset"
        Me.Text = "Calculate Station and Offset from Alignment"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UsrctlRefPointXYZ1 As SDMSProcessor.usrctlRefPointXYZ
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents UsrctlSelectAlign1 As SDMSProcessor.usrctlSelectAlign
    Friend WithEvents lblSelectAlign As System.Windows.Forms.Label
End Class
