<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalcBearDistSeriesPts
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
        Me.tabMethod = New System.Windows.Forms.TabControl
        Me.RadialMethod = New System.Windows.Forms.TabPage
        Me.UsrctlPointsForCalc1 = New SDMSProcessor.usrctlPointsForCalc
        Me.lblSelectPnt = New System.Windows.Forms.Label
        Me.UsrctlSelectPointID1 = New SDMSProcessor.usrctlSelectPointID
        Me.ChainMethod = New System.Windows.Forms.TabPage
        Me.UsrctlPointsForCalc2 = New SDMSProcessor.usrctlPointsForCalc
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.chkReport = New System.Windows.Forms.CheckBox
        Me.tabMethod.SuspendLayout()
        Me.RadialMethod.SuspendLayout()
        Me.ChainMethod.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMethod
        '
        Me.tabMethod.Controls.Add(Me.RadialMethod)
        Me.tabMethod.Controls.Add(Me.ChainMethod)
        Me.tabMethod.Location = New System.Drawing.Point(21, 23)
        Me.tabMethod.Name = "tabMethod"
        Me.tabMethod.SelectedIndex = 0
        Me.tabMethod.Size = New System.Drawing.Size(568, 337)
        Me.tabMethod.TabIndex = 0
        '
        'RadialMethod
        '
        Me.RadialMethod.Controls.Add(Me.UsrctlPointsForCalc1)
        Me.RadialMethod.Controls.Add(Me.lblSelectPnt)
        Me.RadialMethod.Controls.Add(Me.UsrctlSelectPointID1)
        Me.RadialMethod.Location = New System.Drawing.Point(4, 25)
        Me.RadialMethod.Name = "RadialMethod"
        Me.RadialMethod.Padding = New System.Windows.Forms.Padding(3)
        Me.RadialMethod.Size = New System.Drawing.Size(560, 308)
        Me.RadialMethod.TabIndex = 0
        Me.RadialMethod.Text = "Radial Method"
        Me.RadialMethod.UseVisualStyleBackColor = True
        '
        'UsrctlPointsForCalc1
        '
        Me.UsrctlPointsForCalc1.Location = New System.Drawing.Point(41, 66)
        Me.UsrctlPointsForCalc1.Name = "UsrctlPointsForCalc1"
        Me.UsrctlPointsForCalc1.Size = New System.Drawing.Size(500, 215)
        Me.UsrctlPointsForCalc1.TabIndex = 2
        '
        'lblSelectPnt
        '
        Me.lblSelectPnt.AutoSize = True
        Me.lblSelectPnt.Location = New System.Drawing.Point(38, 25)
        Me.lblSelectPnt.Name = "lblSelectPnt"
        Me.lblSelectPnt.Size = New System.Drawing.Size(229, 17)
        Me.lblSelectPnt.TabIndex = 1
        Me.lblSelectPnt.Text = "Select or Enter Reference Point ID:"
        '
        'UsrctlSelectPointID1
        '
        Me.UsrctlSelectPointID1.Location = New System.Drawing.Point(133, 25)
        Me.UsrctlSelectPointID1.Name = "UsrctlSelectPointID1"
        Me.UsrctlSelectPointID1.Size = New System.Drawing.Size(239, 24)
        Me.UsrctlSelectPointID1.TabIndex = 0
        '
        'ChainMethod
        '
        Me.ChainMethod.Controls.Add(Me.UsrctlPointsForCalc2)
        Me.ChainMethod.Location = New System.Drawing.Point(4, 25)
        Me.ChainMethod.Name = "ChainMethod"
        Me.ChainMethod.Padding = New System.Windows.Forms.Padding(3)
        Me.ChainMethod.Size = New System.Drawing.Size(560, 308)
        Me.ChainMethod.TabIndex = 1
        Me.ChainMethod.Text = "Chain Method"
        Me.ChainMethod.UseVisualStyleBackColor = True
        '
        'UsrctlPointsForCalc2
        '
        Me.UsrctlPointsForCalc2.Location = New System.Drawing.Point(41, 26)
        Me.UsrctlPointsForCalc2.Name = "UsrctlPointsForCalc2"
        Me.UsrctlPointsForCalc2.Size = New System.Drawing.Size(497, 230)
        Me.UsrctlPointsForCalc2.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(435, 405)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 33)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(268, 405)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 33)
        Me.btnReset.TabIndex = 4
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(101, 405)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 33)
        Me.btnApply.TabIndex = 3
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'chkReport
        '
        Me.chkReport.AutoSize = True
        Me.chkReport.Location = New System.Drawing.Point(26, 370)
        Me.chkReport.Name = "chkReport"
        Me.chkReport.Size = New System.Drawing.Size(355, 21)
        Me.chkReport.TabIndex = 1
        Me.chkReport.Text = "Include Slope Distance and Vertical Angle in Report"
        Me.chkReport.UseVisualStyleBackColor = True
        '
        'CalcBearDistSeriesPts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(611, 452)
        Me.Controls.Add(Me.chkReport)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.tabMethod)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CalcBearDistSeriesPts"
        Me.Text = "Calculate Bearing and Distance - Series of Points"
        Me.tabMethod.ResumeLayout(False)
        Me.RadialMethod.ResumeLayout(False)
        Me.RadialMethod.PerformLayout()
        Me.ChainMethod.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabMethod As System.Windows.Forms.TabControl
    Friend WithEvents RadialMethod As System.Windows.Forms.TabPage
    Friend WithEvents ChainMethod As System.Windows.Forms.TabPage
    Friend WithEvents lblSelectPnt As System.Windows.Forms.Label
    Friend WithEvents UsrctlSelectPointID1 As SDMSProcessor.usrctlSelectPointID
    Friend WithEvents UsrctlPointsForCalc1 As SDMSProcessor.usrctlPointsForCalc
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents chkReport As System.Windows.Forms.CheckBox
    Friend WithEvents UsrctlPointsForCalc2 As SDMSProcessor.usrctlPointsForCalc
End Class
