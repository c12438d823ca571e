<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChArcCenterRadPts
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.lblChnFC = New System.Windows.Forms.Label
        Me.lblPntFC = New System.Windows.Forms.Label
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.gbSweepDir = New System.Windows.Forms.GroupBox
        Me.rbCounterClockwise = New System.Windows.Forms.RadioButton
        Me.rbClockwise = New System.Windows.Forms.RadioButton
        Me.UsrctlRadiusGrp1 = New SDMSProcessor.usrctlRadiusGrp
        Me.UsrctlRefPointXYZ2 = New SDMSProcessor.usrctlRefPointXYZ
        Me.UsrctlRefPointXYZ1 = New SDMSProcessor.usrctlRefPointXYZ
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID
        Me.gbSweepDir.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(397, 518)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 33)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(257, 518)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 33)
        Me.btnReset.TabIndex = 13
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(117, 518)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 33)
        Me.btnApply.TabIndex = 12
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(8, 49)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(51, 17)
        Me.lblChnFC.TabIndex = 3
        Me.lblChnFC.Text = "Chains"
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(8, 83)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(47, 17)
        Me.lblPntFC.TabIndex = 5
        Me.lblPntFC.Text = "Points"
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(501, 12)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'gbSweepDir
        '
        Me.gbSweepDir.Controls.Add(Me.rbCounterClockwise)
        Me.gbSweepDir.Controls.Add(Me.rbClockwise)
        Me.gbSweepDir.Location = New System.Drawing.Point(10, 257)
        Me.gbSweepDir.Name = "gbSweepDir"
        Me.gbSweepDir.Size = New System.Drawing.Size(271, 50)
        Me.gbSweepDir.TabIndex = 9
        Me.gbSweepDir.TabStop = False
        Me.gbSweepDir.Text = "Sweep Direction"
        '
        'rbCounterClockwise
        '
        Me.rbCounterClockwise.AutoSize = True
        Me.rbCounterClockwise.Location = New System.Drawing.Point(121, 23)
        Me.rbCounterClockwise.Name = "rbCounterClockwise"
        Me.rbCounterClockwise.Size = New System.Drawing.Size(145, 21)
        Me.rbCounterClockwise.TabIndex = 1
        Me.rbCounterClockwise.Text = "Counter-Clockwise"
        Me.rbCounterClockwise.UseVisualStyleBackColor = True
        '
        'rbClockwise
        '
        Me.rbClockwise.AutoSize = True
        Me.rbClockwise.Checked = True
        Me.rbClockwise.Location = New System.Drawing.Point(9, 23)
        Me.rbClockwise.Name = "rbClockwise"
        Me.rbClockwise.Size = New System.Drawing.Size(90, 21)
        Me.rbClockwise.TabIndex = 0
        Me.rbClockwise.TabStop = True
        Me.rbClockwise.Text = "Clockwise"
        Me.rbClockwise.UseVisualStyleBackColor = True
        '
        'UsrctlRadiusGrp1
        '
        Me.UsrctlRadiusGrp1.Location = New System.Drawing.Point(296, 114)
        Me.UsrctlRadiusGrp1.Name = "UsrctlRadiusGrp1"
        Me.UsrctlRadiusGrp1.Size = New System.Drawing.Size(288, 196)
        Me.UsrctlRadiusGrp1.TabIndex = 8
        '
        'UsrctlRefPointXYZ2
        '
        Me.UsrctlRefPointXYZ2.Location = New System.Drawing.Point(293, 315)
        Me.UsrctlRefPointXYZ2.Name = "UsrctlRefPointXYZ2"
        Me.UsrctlRefPointXYZ2.Size = New System.Drawing.Size(288, 200)
        Me.UsrctlRefPointXYZ2.TabIndex = 11
        '
        'UsrctlRefPointXYZ1
        '
        Me.UsrctlRefPointXYZ1.Location = New System.Drawing.Point(3, 315)
        Me.UsrctlRefPointXYZ1.Name = "UsrctlRefPointXYZ1"
        Me.UsrctlRefPointXYZ1.Size = New System.Drawing.Size(288, 200)
        Me.UsrctlRefPointXYZ1.TabIndex = 10
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(8, 116)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(265, 140)
        Me.UsrctlRefPointXY1.TabIndex = 7
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(55, 45)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(475, 32)
        Me.UsrctlFeatureCode2.TabIndex = 4
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(55, 79)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(480, 32)
        Me.UsrctlFeatureCode1.TabIndex = 6
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(248, 14)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 1
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(2, 15)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlChainID1.TabIndex = 0
        '
        'ChArcCenterRadPts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(588, 564)
        Me.Controls.Add(Me.gbSweepDir)
        Me.Controls.Add(Me.UsrctlRadiusGrp1)
        Me.Controls.Add(Me.UsrctlRefPointXYZ2)
        Me.Controls.Add(Me.UsrctlRefPointXYZ1)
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
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChArcCenterRadPts"
        Me.Text = "Arc Segment by Center, Radius and End Points"
        Me.gbSweepDir.ResumeLayout(False)
        Me.gbSweepDir.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents lblChnFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode2 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents lblPntFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlChainID1 As SDMSProcessor.usrctlChainID
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents UsrctlRefPointXYZ1 As SDMSProcessor.usrctlRefPointXYZ
    Friend WithEvents UsrctlRefPointXYZ2 As SDMSProcessor.usrctlRefPointXYZ
    Friend WithEvents UsrctlRadiusGrp1 As SDMSProcessor.usrctlRadiusGrp
    Friend WithEvents gbSweepDir As System.Windows.Forms.GroupBox
    Friend WithEvents rbCounterClockwise As System.Windows.Forms.RadioButton
    Friend WithEvents rbClockwise As System.Windows.Forms.RadioButton
End Class
