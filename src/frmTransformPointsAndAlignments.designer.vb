Partial Class frmTransformPointsAndAlignments
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbBackupFiles = New System.Windows.Forms.CheckBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.groupboxPoints = New System.Windows.Forms.GroupBox()
        Me.btnAppend = New System.Windows.Forms.Button()
        Me.cmbPoints = New System.Windows.Forms.ComboBox()
        Me.txtPoints = New System.Windows.Forms.TextBox()
        Me.cmbFeature = New System.Windows.Forms.ComboBox()
        Me.txtFenceTol = New System.Windows.Forms.TextBox()
        Me.lblTol = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbAlignmentTypes = New System.Windows.Forms.ComboBox()
        Me.cmbAlignments = New System.Windows.Forms.ComboBox()
        Me.txtAlignments = New System.Windows.Forms.TextBox()
        Me.lblTranformationMethod = New System.Windows.Forms.Label()
        Me.cmbTransformationMethod = New System.Windows.Forms.ComboBox()
        Me.lblDeltaElevation = New System.Windows.Forms.Label()
        Me.txtDeltaElevation = New System.Windows.Forms.TextBox()
        Me.grbOriginPoints = New System.Windows.Forms.GroupBox()
        Me.UsrctlSelectPointID2 = New SDMSProcessor.usrctlSelectPointID()
        Me.UsrctlSelectPointID1 = New SDMSProcessor.usrctlSelectPointID()
        Me.grbDestinationPoints = New System.Windows.Forms.GroupBox()
        Me.UsrctlSelectPointID4 = New SDMSProcessor.usrctlSelectPointID()
        Me.UsrctlSelectPointID3 = New SDMSProcessor.usrctlSelectPointID()
        Me.lblVerticalScale = New System.Windows.Forms.Label()
        Me.txtVerticalScale = New System.Windows.Forms.TextBox()
        Me.lblRotationMethod = New System.Windows.Forms.Label()
        Me.cmbRotationMethod = New System.Windows.Forms.ComboBox()
        Me.lblHorizontalScale = New System.Windows.Forms.Label()
        Me.txtHorizontalScale = New System.Windows.Forms.TextBox()
        Me.grbAngle = New System.Windows.Forms.GroupBox()
        Me.UsrctlAngleDMS1 = New SDMSProcessor.usrctlAngleDMS()
        Me.chkEnterActive = New System.Windows.Forms.CheckBox()
        Me.UsrctlDirection2 = New SDMSProcessor.usrctlDirection()
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY()
        Me.UsrctlRefPointXY2 = New SDMSProcessor.usrctlRefPointXY()
        Me.UsrctlDirection1 = New SDMSProcessor.usrctlDirection()
        Me.groupboxPoints.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grbOriginPoints.SuspendLayout()
        Me.grbDestinationPoints.SuspendLayout()
        Me.grbAngle.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbBackupFiles
        '
        Me.cbBackupFiles.AutoSize = True
        Me.cbBackupFiles.Location = New System.Drawing.Point(10, 11)
        Me.cbBackupFiles.Margin = New System.Windows.Forms.Padding(4)
        Me.cbBackupFiles.Name = "cbBackupFiles"
        Me.cbBackupFiles.Size = New System.Drawing.Size(254, 21)
        Me.cbBackupFiles.TabIndex = 0
        Me.cbBackupFiles.Text = "Backup files before transformation?"
        Me.cbBackupFiles.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(536, 118)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(94, 29)
        Me.btnClose.TabIndex = 17
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(536, 81)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(4)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(94, 29)
        Me.btnReset.TabIndex = 16
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(536, 45)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(4)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(94, 29)
        Me.btnApply.TabIndex = 15
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'groupboxPoints
        '
        Me.groupboxPoints.Controls.Add(Me.btnAppend)
        Me.groupboxPoints.Controls.Add(Me.cmbPoints)
        Me.groupboxPoints.Controls.Add(Me.txtPoints)
        Me.groupboxPoints.Controls.Add(Me.cmbFeature)
        Me.groupboxPoints.Controls.Add(Me.txtFenceTol)
        Me.groupboxPoints.Controls.Add(Me.lblTol)
        Me.groupboxPoints.Location = New System.Drawing.Point(9, 45)
        Me.groupboxPoints.Margin = New System.Windows.Forms.Padding(4)
        Me.groupboxPoints.Name = "groupboxPoints"
        Me.groupboxPoints.Padding = New System.Windows.Forms.Padding(4)
        Me.groupboxPoints.Size = New System.Drawing.Size(252, 110)
        Me.groupboxPoints.TabIndex = 1
        Me.groupboxPoints.TabStop = False
        Me.groupboxPoints.Text = "Points to be transformed"
        '
        'btnAppend
        '
        Me.btnAppend.Location = New System.Drawing.Point(11, 79)
        Me.btnAppend.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(94, 29)
        Me.btnAppend.TabIndex = 5
        Me.btnAppend.Text = "Append"
        Me.btnAppend.UseVisualStyleBackColor = True
        '
        'cmbPoints
        '
        Me.cmbPoints.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPoints.FormattingEnabled = True
        Me.cmbPoints.Location = New System.Drawing.Point(11, 20)
        Me.cmbPoints.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbPoints.Name = "cmbPoints"
        Me.cmbPoints.Size = New System.Drawing.Size(DEFAULT_HEIGHT_96, 24)
        Me.cmbPoints.TabIndex = 1
        '
        'txtPoints
        '
        Me.txtPoints.Location = New System.Drawing.Point(11, 52)
        Me.txtPoints.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPoints.Name = "txtPoints"
        Me.txtPoints.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtPoints.Size = New System.Drawing.Size(DEFAULT_HEIGHT_96, 22)
        Me.txtPoints.TabIndex = 2
        '
        'cmbFeature
        '
        Me.cmbFeature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFeature.FormattingEnabled = True
        Me.cmbFeature.Location = New System.Drawing.Point(11, 49)
        Me.cmbFeature.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbFeature.Name = "cmbFeature"
        Me.cmbFeature.Size = New System.Drawing.Size(DEFAULT_HEIGHT_96, 24)
        Me.cmbFeature.TabIndex = 0
        '
        'txtFenceTol
        '
        Me.txtFenceTol.Location = New System.Drawing.Point(165, 51)
        Me.txtFenceTol.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFenceTol.Name = "txtFenceTol"
        Me.txtFenceTol.Size = New System.Drawing.Size(75, 22)
        Me.txtFenceTol.TabIndex = 0
        Me.txtFenceTol.Visible = False
        '
        'lblTol
        '
        Me.lblTol.AutoSize = True
        Me.lblTol.Location = New System.Drawing.Point(11, 55)
        Me.lblTol.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTol.Name = "lblTol"
        Me.lblTol.Size = New System.Drawing.Size(157, 17)
        Me.lblTol.TabIndex = 0
        Me.lblTol.Text = "Enter Fence Tolerance:"
        Me.lblTol.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbAlignmentTypes)
        Me.GroupBox2.Controls.Add(Me.cmbAlignments)
        Me.GroupBox2.Controls.Add(Me.txtAlignments)
        Me.GroupBox2.Location = New System.Drawing.Point(272, 45)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(252, 110)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Alignments to be transformed"
        '
        'cmbAlignmentTypes
        '
        Me.cmbAlignmentTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlignmentTypes.FormattingEnabled = True
        Me.cmbAlignmentTypes.Location = New System.Drawing.Point(11, 20)
        Me.cmbAlignmentTypes.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbAlignmentTypes.Name = "cmbAlignmentTypes"
        Me.cmbAlignmentTypes.Size = New System.Drawing.Size(DEFAULT_HEIGHT_96, 24)
        Me.cmbAlignmentTypes.TabIndex = 3
        '
        'cmbAlignments
        '
        Me.cmbAlignments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlignments.FormattingEnabled = True
        Me.cmbAlignments.Location = New System.Drawing.Point(11, 50)
        Me.cmbAlignments.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbAlignments.Name = "cmbAlignments"
        Me.cmbAlignments.Size = New System.Drawing.Size(DEFAULT_HEIGHT_96, 24)
        Me.cmbAlignments.TabIndex = 4
        '
        'txtAlignments
        '
        Me.txtAlignments.Location = New System.Drawing.Point(11, 52)
        Me.txtAlignments.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAlignments.Name = "txtAlignments"
        Me.txtAlignments.Size = New System.Drawing.Size(DEFAULT_HEIGHT_96, 22)
        Me.txtAlignments.TabIndex = 0
        '
        'lblTranformationMethod
        '
        Me.lblTranformationMethod.AutoSize = True
        Me.lblTranformationMethod.Location = New System.Drawing.Point(60, 172)
        Me.lblTranformationMethod.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTranformationMethod.Name = "lblTranformationMethod"
        Me.lblTranformationMethod.Size = New System.Drawing.Size(159, 17)
        Me.lblTranformationMethod.TabIndex = 4
        Me.lblTranformationMethod.Text = "Transformation Method:"
        '
        'cmbTransformationMethod
        '
        Me.cmbTransformationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTransformationMethod.FormattingEnabled = True
        Me.cmbTransformationMethod.Items.AddRange(New Object() {US_FEET_TO_METERS_TEXT, METERS_TO_US_FEET_TEXT, INT_FEET_TO_METERS_TEXT, METERS_TO_INT_FEET_TEXT, ABSOLUTE_TEXT, RELATIVE_TEXT, TWO_POINTS_TEXT, CUSTOM_TEXT})
        Me.cmbTransformationMethod.Location = New System.Drawing.Point(215, 168)
        Me.cmbTransformationMethod.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTransformationMethod.Name = "cmbTransformationMethod"
        Me.cmbTransformationMethod.Size = New System.Drawing.Size(223, 24)
        Me.cmbTransformationMethod.TabIndex = 4
        '
        'lblDeltaElevation
        '
        Me.lblDeltaElevation.AutoSize = True
        Me.lblDeltaElevation.Location = New System.Drawing.Point(140, 212)
        Me.lblDeltaElevation.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDeltaElevation.Name = "lblDeltaElevation"
        Me.lblDeltaElevation.Size = New System.Drawing.Size(70, 17)
        Me.lblDeltaElevation.TabIndex = 22
        Me.lblDeltaElevation.Text = "Elevation:"
        '
        'txtDeltaElevation
        '
        Me.txtDeltaElevation.Location = New System.Drawing.Point(215, 209)
        Me.txtDeltaElevation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDeltaElevation.Name = "txtDeltaElevation"
        Me.txtDeltaElevation.Size = New System.Drawing.Size(106, 22)
        Me.txtDeltaElevation.TabIndex = 5
        '
        'grbOriginPoints
        '
        Me.grbOriginPoints.Controls.Add(Me.UsrctlSelectPointID2)
        Me.grbOriginPoints.Controls.Add(Me.UsrctlSelectPointID1)
        Me.grbOriginPoints.Location = New System.Drawing.Point(10, 245)
        Me.grbOriginPoints.Margin = New System.Windows.Forms.Padding(4)
        Me.grbOriginPoints.Name = "grbOriginPoints"
        Me.grbOriginPoints.Padding = New System.Windows.Forms.Padding(4)
        Me.grbOriginPoints.Size = New System.Drawing.Size(308, 99)
        Me.grbOriginPoints.TabIndex = 6
        Me.grbOriginPoints.TabStop = False
        Me.grbOriginPoints.Text = "Origin Points"
        Me.grbOriginPoints.Visible = False
        '
        'UsrctlSelectPointID2
        '
        Me.UsrctlSelectPointID2.AlsoSelectDTMFeatures = False
        Me.UsrctlSelectPointID2.Location = New System.Drawing.Point(9, 62)
        Me.UsrctlSelectPointID2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlSelectPointID2.Name = "UsrctlSelectPointID2"
        Me.UsrctlSelectPointID2.Size = New System.Drawing.Size(239, 25)
        Me.UsrctlSelectPointID2.TabIndex = 1
        '
        'UsrctlSelectPointID1
        '
        Me.UsrctlSelectPointID1.AlsoSelectDTMFeatures = False
        Me.UsrctlSelectPointID1.Location = New System.Drawing.Point(9, 28)
        Me.UsrctlSelectPointID1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlSelectPointID1.Name = "UsrctlSelectPointID1"
        Me.UsrctlSelectPointID1.Size = New System.Drawing.Size(239, 25)
        Me.UsrctlSelectPointID1.TabIndex = 0
        '
        'grbDestinationPoints
        '
        Me.grbDestinationPoints.Controls.Add(Me.UsrctlSelectPointID4)
        Me.grbDestinationPoints.Controls.Add(Me.UsrctlSelectPointID3)
        Me.grbDestinationPoints.Location = New System.Drawing.Point(324, 245)
        Me.grbDestinationPoints.Margin = New System.Windows.Forms.Padding(4)
        Me.grbDestinationPoints.Name = "grbDestinationPoints"
        Me.grbDestinationPoints.Padding = New System.Windows.Forms.Padding(4)
        Me.grbDestinationPoints.Size = New System.Drawing.Size(308, 99)
        Me.grbDestinationPoints.TabIndex = 9
        Me.grbDestinationPoints.TabStop = False
        Me.grbDestinationPoints.Text = "Destination Points"
        '
        'UsrctlSelectPointID4
        '
        Me.UsrctlSelectPointID4.AlsoSelectDTMFeatures = False
        Me.UsrctlSelectPointID4.Location = New System.Drawing.Point(9, 62)
        Me.UsrctlSelectPointID4.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlSelectPointID4.Name = "UsrctlSelectPointID4"
        Me.UsrctlSelectPointID4.Size = New System.Drawing.Size(239, 25)
        Me.UsrctlSelectPointID4.TabIndex = 1
        '
        'UsrctlSelectPointID3
        '
        Me.UsrctlSelectPointID3.AlsoSelectDTMFeatures = False
        Me.UsrctlSelectPointID3.Location = New System.Drawing.Point(9, 28)
        Me.UsrctlSelectPointID3.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlSelectPointID3.Name = "UsrctlSelectPointID3"
        Me.UsrctlSelectPointID3.Size = New System.Drawing.Size(239, 25)
        Me.UsrctlSelectPointID3.TabIndex = 0
        '
        'lblVerticalScale
        '
        Me.lblVerticalScale.AutoSize = True
        Me.lblVerticalScale.Location = New System.Drawing.Point(60, 352)
        Me.lblVerticalScale.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVerticalScale.Name = "lblVerticalScale"
        Me.lblVerticalScale.Size = New System.Drawing.Size(150, 17)
        Me.lblVerticalScale.TabIndex = 4
        Me.lblVerticalScale.Text = "Vertical Axis Scale (Z):"
        '
        'txtVerticalScale
        '
        Me.txtVerticalScale.Location = New System.Drawing.Point(215, 349)
        Me.txtVerticalScale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVerticalScale.Name = "txtVerticalScale"
        Me.txtVerticalScale.Size = New System.Drawing.Size(106, 22)
        Me.txtVerticalScale.TabIndex = 8
        '
        'lblRotationMethod
        '
        Me.lblRotationMethod.AutoSize = True
        Me.lblRotationMethod.Location = New System.Drawing.Point(344, 202)
        Me.lblRotationMethod.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRotationMethod.Name = "lblRotationMethod"
        Me.lblRotationMethod.Size = New System.Drawing.Size(112, 17)
        Me.lblRotationMethod.TabIndex = 29
        Me.lblRotationMethod.Text = "Rotation Method"
        '
        'cmbRotationMethod
        '
        Me.cmbRotationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRotationMethod.FormattingEnabled = True
        Me.cmbRotationMethod.Location = New System.Drawing.Point(459, 199)
        Me.cmbRotationMethod.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbRotationMethod.Name = "cmbRotationMethod"
        Me.cmbRotationMethod.Size = New System.Drawing.Size(120, 24)
        Me.cmbRotationMethod.TabIndex = 9
        '
        'lblHorizontalScale
        '
        Me.lblHorizontalScale.AutoSize = True
        Me.lblHorizontalScale.Location = New System.Drawing.Point(21, 281)
        Me.lblHorizontalScale.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHorizontalScale.Name = "lblHorizontalScale"
        Me.lblHorizontalScale.Size = New System.Drawing.Size(192, 17)
        Me.lblHorizontalScale.TabIndex = 31
        Me.lblHorizontalScale.Text = "Horizontal Plane Scale (X-Y):"
        '
        'txtHorizontalScale
        '
        Me.txtHorizontalScale.Location = New System.Drawing.Point(215, 278)
        Me.txtHorizontalScale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHorizontalScale.Name = "txtHorizontalScale"
        Me.txtHorizontalScale.Size = New System.Drawing.Size(106, 22)
        Me.txtHorizontalScale.TabIndex = 7
        '
        'grbAngle
        '
        Me.grbAngle.Controls.Add(Me.UsrctlAngleDMS1)
        Me.grbAngle.Location = New System.Drawing.Point(346, 230)
        Me.grbAngle.Margin = New System.Windows.Forms.Padding(4)
        Me.grbAngle.Name = "grbAngle"
        Me.grbAngle.Padding = New System.Windows.Forms.Padding(4)
        Me.grbAngle.Size = New System.Drawing.Size(232, 75)
        Me.grbAngle.TabIndex = 10
        Me.grbAngle.TabStop = False
        Me.grbAngle.Text = ROTATION_ANGLE_TEXT
        '
        'UsrctlAngleDMS1
        '
        Me.UsrctlAngleDMS1.Location = New System.Drawing.Point(21, 26)
        Me.UsrctlAngleDMS1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlAngleDMS1.Name = "UsrctlAngleDMS1"
        Me.UsrctlAngleDMS1.Size = New System.Drawing.Size(159, 32)
        Me.UsrctlAngleDMS1.TabIndex = 32
        '
        'chkEnterActive
        '
        Me.chkEnterActive.AutoSize = True
        Me.chkEnterActive.Location = New System.Drawing.Point(9, 149)
        Me.chkEnterActive.Margin = New System.Windows.Forms.Padding(4)
        Me.chkEnterActive.Name = "chkEnterActive"
        Me.chkEnterActive.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterActive.TabIndex = 34
        Me.chkEnterActive.UseVisualStyleBackColor = True
        Me.chkEnterActive.Visible = False
        '
        'UsrctlDirection2
        '
        Me.UsrctlDirection2.Location = New System.Drawing.Point(345, 314)
        Me.UsrctlDirection2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlDirection2.Name = "UsrctlDirection2"
        Me.UsrctlDirection2.Size = New System.Drawing.Size(236, 92)
        Me.UsrctlDirection2.TabIndex = 12
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(50, 404)
        Me.UsrctlRefPointXY1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(262, 138)
        Me.UsrctlRefPointXY1.TabIndex = 13
        '
        'UsrctlRefPointXY2
        '
        Me.UsrctlRefPointXY2.Location = New System.Drawing.Point(328, 404)
        Me.UsrctlRefPointXY2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY2.Name = "UsrctlRefPointXY2"
        Me.UsrctlRefPointXY2.Size = New System.Drawing.Size(262, 138)
        Me.UsrctlRefPointXY2.TabIndex = 14
        '
        'UsrctlDirection1
        '
        Me.UsrctlDirection1.Location = New System.Drawing.Point(345, 224)
        Me.UsrctlDirection1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlDirection1.Name = "UsrctlDirection1"
        Me.UsrctlDirection1.Size = New System.Drawing.Size(236, 92)
        Me.UsrctlDirection1.TabIndex = 11
        '
        'frmTransformPointsAndAlignments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(641, 545)
        Me.Controls.Add(Me.grbOriginPoints)
        Me.Controls.Add(Me.grbAngle)
        Me.Controls.Add(Me.txtHorizontalScale)
        Me.Controls.Add(Me.chkEnterActive)
        Me.Controls.Add(Me.UsrctlDirection2)
        Me.Controls.Add(Me.cmbRotationMethod)
        Me.Controls.Add(Me.lblHorizontalScale)
        Me.Controls.Add(Me.lblRotationMethod)
        Me.Controls.Add(Me.txtVerticalScale)
        Me.Controls.Add(Me.lblVerticalScale)
        Me.Controls.Add(Me.UsrctlRefPointXY1)
        Me.Controls.Add(Me.UsrctlRefPointXY2)
        Me.Controls.Add(Me.txtDeltaElevation)
        Me.Controls.Add(Me.lblDeltaElevation)
        Me.Controls.Add(Me.lblTranformationMethod)
        Me.Controls.Add(Me.cmbTransformationMethod)
        Me.Controls.Add(Me.groupboxPoints)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.cbBackupFiles)
        Me.Controls.Add(Me.grbDestinationPoints)
        Me.Controls.Add(Me.UsrctlDirection1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransformPointsAndAlignments"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Transform Points and Alignments"
        Me.groupboxPoints.ResumeLayout(False)
        Me.groupboxPoints.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grbOriginPoints.ResumeLayout(False)
        Me.grbDestinationPoints.ResumeLayout(False)
        Me.grbAngle.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
