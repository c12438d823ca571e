<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChLineAtStationAndDirection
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
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.lblChnFC = New System.Windows.Forms.Label
        Me.lblPntFC = New System.Windows.Forms.Label
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.chkPoint = New System.Windows.Forms.CheckBox
        Me.UsrctlAlignSta1 = New SDMSProcessor.usrctlAlignSta
        Me.UsrctlPointGrp2 = New SDMSProcessor.usrctlPointGrp
        Me.UsrctlPointGrp1 = New SDMSProcessor.usrctlPointGrp
        Me.UsrctlDirection1 = New SDMSProcessor.usrctlDirection
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(312, 318)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 26)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(200, 318)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(60, 26)
        Me.btnReset.TabIndex = 11
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(88, 318)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 26)
        Me.btnApply.TabIndex = 10
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(20, 33)
        Me.lblChnFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(39, 13)
        Me.lblChnFC.TabIndex = 13
        Me.lblChnFC.Text = "Chains"
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(20, 59)
        Me.lblPntFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(36, 13)
        Me.lblPntFC.TabIndex = 14
        Me.lblPntFC.Text = "Points"
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(376, 82)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(64, 24)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'chkPoint
        '
        Me.chkPoint.AutoSize = True
        Me.chkPoint.Location = New System.Drawing.Point(27, 86)
        Me.chkPoint.Margin = New System.Windows.Forms.Padding(2)
        Me.chkPoint.Name = "chkPoint"
        Me.chkPoint.Size = New System.Drawing.Size(148, 17)
        Me.chkPoint.TabIndex = 5
        Me.chkPoint.Text = "Create Point on Alignment"
        Me.chkPoint.UseVisualStyleBackColor = True
        '
        'UsrctlAlignSta1
        '
        Me.UsrctlAlignSta1.Location = New System.Drawing.Point(22, 107)
        Me.UsrctlAlignSta1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlAlignSta1.Name = "UsrctlAlignSta1"
        Me.UsrctlAlignSta1.Size = New System.Drawing.Size(230, 80)
        Me.UsrctlAlignSta1.TabIndex = 15
        '
        'UsrctlPointGrp2
        '
        Me.UsrctlPointGrp2.Location = New System.Drawing.Point(239, 186)
        Me.UsrctlPointGrp2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlPointGrp2.Name = "UsrctlPointGrp2"
        Me.UsrctlPointGrp2.Size = New System.Drawing.Size(206, 126)
        Me.UsrctlPointGrp2.TabIndex = 9
        '
        'UsrctlPointGrp1
        '
        Me.UsrctlPointGrp1.Location = New System.Drawing.Point(22, 186)
        Me.UsrctlPointGrp1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlPointGrp1.Name = "UsrctlPointGrp1"
        Me.UsrctlPointGrp1.Size = New System.Drawing.Size(209, 126)
        Me.UsrctlPointGrp1.TabIndex = 8
        '
        'UsrctlDirection1
        '
        Me.UsrctlDirection1.Location = New System.Drawing.Point(252, 106)
        Me.UsrctlDirection1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlDirection1.Name = "UsrctlDirection1"
        Me.UsrctlDirection1.Size = New System.Drawing.Size(190, 75)
        Me.UsrctlDirection1.TabIndex = 7
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(58, 30)
        Me.UsrctlFeatureCode2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(380, 26)
        Me.UsrctlFeatureCode2.TabIndex = 3
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(58, 56)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(384, 26)
        Me.UsrctlFeatureCode1.TabIndex = 4
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(219, 6)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(196, 20)
        Me.UsrctlPointID1.TabIndex = 1
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(15, 7)
        Me.UsrctlChainID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(196, 20)
        Me.UsrctlChainID1.TabIndex = 0
        '
        'ChLineAtStationAndDirection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(460, 355)
        Me.Controls.Add(Me.UsrctlAlignSta1)
        Me.Controls.Add(Me.chkPoint)
        Me.Controls.Add(Me.UsrctlPointGrp2)
        Me.Controls.Add(Me.UsrctlPointGrp1)
        Me.Controls.Add(Me.UsrctlDirection1)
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
        Me.Name = "ChLineAtStationAndDirection"
        Me.Text = "Linear Segment Chain at Station & Direction from Alignment"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblChnFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode2 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents lblPntFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlChainID1 As SDMSProcessor.usrctlChainID
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents UsrctlDirection1 As SDMSProcessor.usrctlDirection
    Friend WithEvents UsrctlPointGrp2 As SDMSProcessor.usrctlPointGrp
    Friend WithEvents UsrctlPointGrp1 As SDMSProcessor.usrctlPointGrp
    Friend WithEvents chkPoint As System.Windows.Forms.CheckBox
    Friend WithEvents UsrctlAlignSta1 As SDMSProcessor.usrctlAlignSta
End Class
