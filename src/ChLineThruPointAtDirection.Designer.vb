<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChLineThruPointAtDirection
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
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.lblChnFC = New System.Windows.Forms.Label
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode
        Me.lblPntFC = New System.Windows.Forms.Label
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY
        Me.UsrctlDirection1 = New SDMSProcessor.usrctlDirection
        Me.UsrctlPointGrp1 = New SDMSProcessor.usrctlPointGrp
        Me.UsrctlPointGrp2 = New SDMSProcessor.usrctlPointGrp
        Me.SuspendLayout()
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(438, 124)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(374, 421)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 33)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(234, 421)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 33)
        Me.btnReset.TabIndex = 10
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(94, 421)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 33)
        Me.btnApply.TabIndex = 9
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(4, 7)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlChainID1.TabIndex = 0
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(266, 7)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 1
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(7, 48)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(51, 17)
        Me.lblChnFC.TabIndex = 12
        Me.lblChnFC.Text = "Chains"
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(54, 44)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(475, 32)
        Me.UsrctlFeatureCode2.TabIndex = 3
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(7, 82)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(47, 17)
        Me.lblPntFC.TabIndex = 13
        Me.lblPntFC.Text = "Points"
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(54, 78)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(480, 32)
        Me.UsrctlFeatureCode1.TabIndex = 4
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(10, 117)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(264, 140)
        Me.UsrctlRefPointXY1.TabIndex = 5
        '
        'UsrctlDirection1
        '
        Me.UsrctlDirection1.Location = New System.Drawing.Point(284, 161)
        Me.UsrctlDirection1.Name = "UsrctlDirection1"
        Me.UsrctlDirection1.Size = New System.Drawing.Size(247, 92)
        Me.UsrctlDirection1.TabIndex = 6
        '
        'UsrctlPointGrp1
        '
        Me.UsrctlPointGrp1.Location = New System.Drawing.Point(9, 257)
        Me.UsrctlPointGrp1.Name = "UsrctlPointGrp1"
        Me.UsrctlPointGrp1.Size = New System.Drawing.Size(264, 162)
        Me.UsrctlPointGrp1.TabIndex = 7
        '
        'UsrctlPointGrp2
        '
        Me.UsrctlPointGrp2.Location = New System.Drawing.Point(270, 257)
        Me.UsrctlPointGrp2.Name = "UsrctlPointGrp2"
        Me.UsrctlPointGrp2.Size = New System.Drawing.Size(264, 162)
        Me.UsrctlPointGrp2.TabIndex = 8
        '
        'ChLineThruPointAtDirection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(542, 464)
        Me.Controls.Add(Me.UsrctlPointGrp2)
        Me.Controls.Add(Me.UsrctlPointGrp1)
        Me.Controls.Add(Me.UsrctlDirection1)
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
        Me.Name = "ChLineThruPointAtDirection"
        Me.Text = "Linear Segment Chain through Point at Direction"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents UsrctlChainID1 As SDMSProcessor.usrctlChainID
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents lblChnFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode2 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents lblPntFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlDirection1 As SDMSProcessor.usrctlDirection
    Friend WithEvents UsrctlPointGrp1 As SDMSProcessor.usrctlPointGrp
    Friend WithEvents UsrctlPointGrp2 As SDMSProcessor.usrctlPointGrp
End Class
