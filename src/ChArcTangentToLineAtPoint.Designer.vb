<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChArcTangentToLineAtPoint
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
        Me.lblChnFC = New System.Windows.Forms.Label
        Me.lblPntFC = New System.Windows.Forms.Label
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.lblSelectChn = New System.Windows.Forms.Label
        Me.gbArcSweep = New System.Windows.Forms.GroupBox
        Me.UsrctlAngleDMS1 = New SDMSProcessor.usrctlAngleDMS
        Me.txtLength = New System.Windows.Forms.TextBox
        Me.rbAngle = New System.Windows.Forms.RadioButton
        Me.rbLength = New System.Windows.Forms.RadioButton
        Me.gbEndPtElev = New System.Windows.Forms.GroupBox
        Me.lblElevation = New System.Windows.Forms.Label
        Me.txtEndElev = New System.Windows.Forms.TextBox
        Me.UsrctlRefPointXY2 = New SDMSProcessor.usrctlRefPointXY
        Me.UsrctlSelectLineID1 = New SDMSProcessor.usrctlSelectLineID
        Me.UsrctlCurvature1 = New SDMSProcessor.usrctlCurvature
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID
        Me.btnPreview = New System.Windows.Forms.Button
        Me.gbArcSweep.SuspendLayout()
        Me.gbEndPtElev.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(21, 44)
        Me.lblChnFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(51, 17)
        Me.lblChnFC.TabIndex = 3
        Me.lblChnFC.Text = "Chains"
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(21, 78)
        Me.lblPntFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(47, 17)
        Me.lblPntFC.TabIndex = 5
        Me.lblPntFC.Text = "Points"
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(485, 112)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(430, 468)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 32)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(315, 468)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 32)
        Me.btnReset.TabIndex = 14
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(85, 468)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 32)
        Me.btnApply.TabIndex = 13
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblSelectChn
        '
        Me.lblSelectChn.AutoSize = True
        Me.lblSelectChn.Location = New System.Drawing.Point(21, 112)
        Me.lblSelectChn.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSelectChn.Name = "lblSelectChn"
        Me.lblSelectChn.Size = New System.Drawing.Size(233, 17)
        Me.lblSelectChn.TabIndex = 7
        Me.lblSelectChn.Text = "Select Reference Chain Segment:   "
        '
        'gbArcSweep
        '
        Me.gbArcSweep.Controls.Add(Me.UsrctlAngleDMS1)
        Me.gbArcSweep.Controls.Add(Me.txtLength)
        Me.gbArcSweep.Controls.Add(Me.rbAngle)
        Me.gbArcSweep.Controls.Add(Me.rbLength)
        Me.gbArcSweep.Location = New System.Drawing.Point(26, 368)
        Me.gbArcSweep.Margin = New System.Windows.Forms.Padding(2)
        Me.gbArcSweep.Name = "gbArcSweep"
        Me.gbArcSweep.Padding = New System.Windows.Forms.Padding(2)
        Me.gbArcSweep.Size = New System.Drawing.Size(258, 88)
        Me.gbArcSweep.TabIndex = 11
        Me.gbArcSweep.TabStop = False
        Me.gbArcSweep.Text = "Arc Sweep"
        '
        'UsrctlAngleDMS1
        '
        Me.UsrctlAngleDMS1.Location = New System.Drawing.Point(95, 50)
        Me.UsrctlAngleDMS1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlAngleDMS1.Name = "UsrctlAngleDMS1"
        Me.UsrctlAngleDMS1.Size = New System.Drawing.Size(154, 32)
        Me.UsrctlAngleDMS1.TabIndex = 3
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(100, 28)
        Me.txtLength.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(132, 22)
        Me.txtLength.TabIndex = 1
        '
        'rbAngle
        '
        Me.rbAngle.AutoSize = True
        Me.rbAngle.Location = New System.Drawing.Point(18, 55)
        Me.rbAngle.Margin = New System.Windows.Forms.Padding(2)
        Me.rbAngle.Name = "rbAngle"
        Me.rbAngle.Size = New System.Drawing.Size(65, 21)
        Me.rbAngle.TabIndex = 2
        Me.rbAngle.Text = "Angle"
        Me.rbAngle.UseVisualStyleBackColor = True
        '
        'rbLength
        '
        Me.rbLength.AutoSize = True
        Me.rbLength.Checked = True
        Me.rbLength.Location = New System.Drawing.Point(18, 25)
        Me.rbLength.Margin = New System.Windows.Forms.Padding(2)
        Me.rbLength.Name = "rbLength"
        Me.rbLength.Size = New System.Drawing.Size(73, 21)
        Me.rbLength.TabIndex = 0
        Me.rbLength.TabStop = True
        Me.rbLength.Text = "Length"
        Me.rbLength.UseVisualStyleBackColor = True
        '
        'gbEndPtElev
        '
        Me.gbEndPtElev.Controls.Add(Me.lblElevation)
        Me.gbEndPtElev.Controls.Add(Me.txtEndElev)
        Me.gbEndPtElev.Location = New System.Drawing.Point(309, 281)
        Me.gbEndPtElev.Margin = New System.Windows.Forms.Padding(2)
        Me.gbEndPtElev.Name = "gbEndPtElev"
        Me.gbEndPtElev.Padding = New System.Windows.Forms.Padding(2)
        Me.gbEndPtElev.Size = New System.Drawing.Size(256, 65)
        Me.gbEndPtElev.TabIndex = 12
        Me.gbEndPtElev.TabStop = False
        Me.gbEndPtElev.Text = "End Point Elevation"
        '
        'lblElevation
        '
        Me.lblElevation.AutoSize = True
        Me.lblElevation.Location = New System.Drawing.Point(20, 30)
        Me.lblElevation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblElevation.Name = "lblElevation"
        Me.lblElevation.Size = New System.Drawing.Size(70, 17)
        Me.lblElevation.TabIndex = 0
        Me.lblElevation.Text = "Elevation:"
        '
        'txtEndElev
        '
        Me.txtEndElev.Location = New System.Drawing.Point(142, 28)
        Me.txtEndElev.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEndElev.Name = "txtEndElev"
        Me.txtEndElev.Size = New System.Drawing.Size(104, 22)
        Me.txtEndElev.TabIndex = 1
        '
        'UsrctlRefPointXY2
        '
        Me.UsrctlRefPointXY2.Location = New System.Drawing.Point(24, 232)
        Me.UsrctlRefPointXY2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY2.Name = "UsrctlRefPointXY2"
        Me.UsrctlRefPointXY2.Size = New System.Drawing.Size(265, 134)
        Me.UsrctlRefPointXY2.TabIndex = 17
        '
        'UsrctlSelectLineID1
        '
        Me.UsrctlSelectLineID1.Location = New System.Drawing.Point(112, 112)
        Me.UsrctlSelectLineID1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlSelectLineID1.Name = "UsrctlSelectLineID1"
        Me.UsrctlSelectLineID1.Size = New System.Drawing.Size(259, 30)
        Me.UsrctlSelectLineID1.TabIndex = 16
        '
        'UsrctlCurvature1
        '
        Me.UsrctlCurvature1.Location = New System.Drawing.Point(21, 142)
        Me.UsrctlCurvature1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlCurvature1.Name = "UsrctlCurvature1"
        Me.UsrctlCurvature1.Size = New System.Drawing.Size(262, 88)
        Me.UsrctlCurvature1.TabIndex = 9
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(306, 144)
        Me.UsrctlRefPointXY1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(265, 135)
        Me.UsrctlRefPointXY1.TabIndex = 10
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(69, 40)
        Me.UsrctlFeatureCode2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(475, 32)
        Me.UsrctlFeatureCode2.TabIndex = 4
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(69, 74)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(480, 32)
        Me.UsrctlFeatureCode1.TabIndex = 6
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(280, 9)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 1
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(15, 10)
        Me.UsrctlChainID1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlChainID1.TabIndex = 0
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(200, 468)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 32)
        Me.btnPreview.TabIndex = 125
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'ChArcTangentToLineAtPoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(585, 512)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.UsrctlRefPointXY2)
        Me.Controls.Add(Me.lblSelectChn)
        Me.Controls.Add(Me.UsrctlSelectLineID1)
        Me.Controls.Add(Me.gbEndPtElev)
        Me.Controls.Add(Me.gbArcSweep)
        Me.Controls.Add(Me.UsrctlCurvature1)
        Me.Controls.Add(Me.UsrctlRefPointXY1)
        Me.Controls.Add(Me.lblChnFC)
        Me.Controls.Add(Me.UsrctlFeatureCode2)
        Me.Controls.Add(Me.lblPntFC)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlChainID1)
        Me.Controls.Add(Me.btnEditTags)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChArcTangentToLineAtPoint"
        Me.Text = "Arc Segment Chain Tangent to Linear Chain Segment at Point"
        Me.gbArcSweep.ResumeLayout(False)
        Me.gbArcSweep.PerformLayout()
        Me.gbEndPtElev.ResumeLayout(False)
        Me.gbEndPtElev.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents lblChnFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode2 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents lblPntFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlChainID1 As SDMSProcessor.usrctlChainID
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblSelectChn As System.Windows.Forms.Label
    Friend WithEvents UsrctlCurvature1 As SDMSProcessor.usrctlCurvature
    Friend WithEvents gbArcSweep As System.Windows.Forms.GroupBox
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents rbAngle As System.Windows.Forms.RadioButton
    Friend WithEvents rbLength As System.Windows.Forms.RadioButton
    Friend WithEvents gbEndPtElev As System.Windows.Forms.GroupBox
    Friend WithEvents lblElevation As System.Windows.Forms.Label
    Friend WithEvents txtEndElev As System.Windows.Forms.TextBox
    Friend WithEvents UsrctlSelectLineID1 As SDMSProcessor.usrctlSelectLineID
    Friend WithEvents UsrctlAngleDMS1 As SDMSProcessor.usrctlAngleDMS
    Friend WithEvents UsrctlRefPointXY2 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents btnPreview As System.Windows.Forms.Button
End Class
