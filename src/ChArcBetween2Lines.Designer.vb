<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChArcBetween2Lines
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
        Me.lblChnFC = New System.Windows.Forms.Label()
        Me.lblPntFC = New System.Windows.Forms.Label()
        Me.btnEditTags = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY()
        Me.UsrctlChainSeg2 = New SDMSProcessor.usrctlChainSeg()
        Me.UsrctlChainSeg1 = New SDMSProcessor.usrctlChainSeg()
        Me.UsrctlCurvature1 = New SDMSProcessor.usrctlCurvature()
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode()
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode()
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID()
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID()
        Me.SuspendLayout()
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(11, 37)
        Me.lblChnFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(39, 13)
        Me.lblChnFC.TabIndex = 3
        Me.lblChnFC.Text = "Chains"
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(11, 64)
        Me.lblPntFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(36, 13)
        Me.lblPntFC.TabIndex = 5
        Me.lblPntFC.Text = "Points"
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(451, 7)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(64, 24)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(404, 349)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 26)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(291, 349)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(60, 26)
        Me.btnReset.TabIndex = 11
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(66, 349)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 26)
        Me.btnApply.TabIndex = 10
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(178, 349)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(60, 26)
        Me.btnPreview.TabIndex = 126
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(269, 94)
        Me.UsrctlRefPointXY1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(211, 114)
        Me.UsrctlRefPointXY1.TabIndex = 13
        '
        'UsrctlChainSeg2
        '
        Me.UsrctlChainSeg2.Location = New System.Drawing.Point(266, 209)
        Me.UsrctlChainSeg2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlChainSeg2.Name = "UsrctlChainSeg2"
        Me.UsrctlChainSeg2.Size = New System.Drawing.Size(257, 127)
        Me.UsrctlChainSeg2.TabIndex = 9
        '
        'UsrctlChainSeg1
        '
        Me.UsrctlChainSeg1.Location = New System.Drawing.Point(6, 209)
        Me.UsrctlChainSeg1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlChainSeg1.Name = "UsrctlChainSeg1"
        Me.UsrctlChainSeg1.Size = New System.Drawing.Size(257, 127)
        Me.UsrctlChainSeg1.TabIndex = 8
        '
        'UsrctlCurvature1
        '
        Me.UsrctlCurvature1.Location = New System.Drawing.Point(6, 88)
        Me.UsrctlCurvature1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlCurvature1.Name = "UsrctlCurvature1"
        Me.UsrctlCurvature1.Size = New System.Drawing.Size(210, 73)
        Me.UsrctlCurvature1.TabIndex = 7
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(49, 34)
        Me.UsrctlFeatureCode2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(380, 26)
        Me.UsrctlFeatureCode2.TabIndex = 4
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(49, 61)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(384, 26)
        Me.UsrctlFeatureCode1.TabIndex = 6
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(223, 10)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(196, 20)
        Me.UsrctlPointID1.TabIndex = 1
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(6, 10)
        Me.UsrctlChainID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(196, 20)
        Me.UsrctlChainID1.TabIndex = 0
        '
        'ChArcBetween2Lines
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(530, 390)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.UsrctlRefPointXY1)
        Me.Controls.Add(Me.UsrctlChainSeg2)
        Me.Controls.Add(Me.UsrctlChainSeg1)
        Me.Controls.Add(Me.UsrctlCurvature1)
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
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChArcBetween2Lines"
        Me.Text = "Arc Segment Chain Tangent to Two Linear Chain Segments"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblChnFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode2 As usrctlFeatureCode
    Friend WithEvents lblPntFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode1 As usrctlFeatureCode
    Friend WithEvents UsrctlPointID1 As usrctlPointID
    Friend WithEvents UsrctlChainID1 As usrctlChainID
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents UsrctlCurvature1 As usrctlCurvature
    Friend WithEvents UsrctlChainSeg1 As usrctlChainSeg
    Friend WithEvents UsrctlChainSeg2 As usrctlChainSeg
    Friend WithEvents UsrctlRefPointXY1 As usrctlRefPointXY
    Friend WithEvents btnPreview As System.Windows.Forms.Button
End Class
