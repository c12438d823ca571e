<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChLineAtAngleToChain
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
        Me.lblSelectChn = New System.Windows.Forms.Label
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.lblPntFC = New System.Windows.Forms.Label
        Me.lblChnFC = New System.Windows.Forms.Label
        Me.UsrctlPointGrp2 = New SDMSProcessor.usrctlPointGrp
        Me.UsrctlPointGrp1 = New SDMSProcessor.usrctlPointGrp
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY
        Me.UsrctlAngle1 = New SDMSProcessor.usrctlAngleGrp
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID
        Me.UsrctlSelectChainSeg1 = New SDMSProcessor.usrctlSelectChainSeg
        Me.SuspendLayout()
        '
        'lblSelectChn
        '
        Me.lblSelectChn.AutoSize = True
        Me.lblSelectChn.Location = New System.Drawing.Point(13, 116)
        Me.lblSelectChn.Name = "lblSelectChn"
        Me.lblSelectChn.Size = New System.Drawing.Size(221, 17)
        Me.lblSelectChn.TabIndex = 7
        Me.lblSelectChn.Text = "Select Reference Chain Segment:"
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(447, 112)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(374, 451)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 33)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(234, 451)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 33)
        Me.btnReset.TabIndex = 14
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(94, 451)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 33)
        Me.btnApply.TabIndex = 13
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(12, 80)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(47, 17)
        Me.lblPntFC.TabIndex = 5
        Me.lblPntFC.Text = "Points"
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(12, 46)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(51, 17)
        Me.lblChnFC.TabIndex = 3
        Me.lblChnFC.Text = "Chains"
        '
        'UsrctlPointGrp2
        '
        Me.UsrctlPointGrp2.Location = New System.Drawing.Point(270, 284)
        Me.UsrctlPointGrp2.Name = "UsrctlPointGrp2"
        Me.UsrctlPointGrp2.Size = New System.Drawing.Size(261, 158)
        Me.UsrctlPointGrp2.TabIndex = 12
        '
        'UsrctlPointGrp1
        '
        Me.UsrctlPointGrp1.Location = New System.Drawing.Point(10, 284)
        Me.UsrctlPointGrp1.Name = "UsrctlPointGrp1"
        Me.UsrctlPointGrp1.Size = New System.Drawing.Size(261, 158)
        Me.UsrctlPointGrp1.TabIndex = 11
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(12, 145)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(265, 140)
        Me.UsrctlRefPointXY1.TabIndex = 9
        '
        'UsrctlAngle1
        '
        Me.UsrctlAngle1.Location = New System.Drawing.Point(277, 142)
        Me.UsrctlAngle1.Name = "UsrctlAngle1"
        Me.UsrctlAngle1.Size = New System.Drawing.Size(256, 97)
        Me.UsrctlAngle1.TabIndex = 10
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(59, 42)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(475, 32)
        Me.UsrctlFeatureCode2.TabIndex = 4
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(59, 76)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(480, 32)
        Me.UsrctlFeatureCode1.TabIndex = 6
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(265, 11)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 1
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(6, 12)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlChainID1.TabIndex = 0
        '
        'UsrctlSelectChainSeg1
        '
        Me.UsrctlSelectChainSeg1.Location = New System.Drawing.Point(237, 111)
        Me.UsrctlSelectChainSeg1.Name = "UsrctlSelectChainSeg1"
        Me.UsrctlSelectChainSeg1.Size = New System.Drawing.Size(125, 29)
        Me.UsrctlSelectChainSeg1.TabIndex = 8
        '
        'ChLineAtAngleToChain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(542, 494)
        Me.Controls.Add(Me.UsrctlSelectChainSeg1)
        Me.Controls.Add(Me.UsrctlPointGrp2)
        Me.Controls.Add(Me.UsrctlPointGrp1)
        Me.Controls.Add(Me.UsrctlRefPointXY1)
        Me.Controls.Add(Me.UsrctlAngle1)
        Me.Controls.Add(Me.lblChnFC)
        Me.Controls.Add(Me.UsrctlFeatureCode2)
        Me.Controls.Add(Me.lblPntFC)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlChainID1)
        Me.Controls.Add(Me.lblSelectChn)
        Me.Controls.Add(Me.btnEditTags)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChLineAtAngleToChain"
        Me.Text = "Linear Segment Chain at Angle to Chain Segment"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSelectChn As System.Windows.Forms.Label
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents UsrctlChainID1 As SDMSProcessor.usrctlChainID
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents lblPntFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents lblChnFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode2 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlAngle1 As SDMSProcessor.usrctlAngleGrp
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlPointGrp1 As SDMSProcessor.usrctlPointGrp
    Friend WithEvents UsrctlPointGrp2 As SDMSProcessor.usrctlPointGrp
    Friend WithEvents UsrctlSelectChainSeg1 As SDMSProcessor.usrctlSelectChainSeg

End Class
