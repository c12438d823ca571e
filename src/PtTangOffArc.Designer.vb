<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PtTangOffArc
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
        Me.chkChain = New System.Windows.Forms.CheckBox
        Me.lblElevation = New System.Windows.Forms.Label
        Me.txtElevation = New System.Windows.Forms.TextBox
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.lblOffset = New System.Windows.Forms.Label
        Me.txtOffset = New System.Windows.Forms.TextBox
        Me.lblTangOpt = New System.Windows.Forms.Label
        Me.cboTangencyOption = New System.Windows.Forms.ComboBox
        Me.lblChnFC = New System.Windows.Forms.Label
        Me.lblPntFC = New System.Windows.Forms.Label
        Me.lblArcSeg = New System.Windows.Forms.Label
        Me.UsrctlElevMethod1 = New SDMSProcessor.usrctlElevMethod
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID
        Me.UsrctlRefPointXYZ1 = New SDMSProcessor.usrctlRefPointXYZ
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlGMCode1 = New SDMSProcessor.usrctlGMCode
        Me.UsrctlSelectArcID1 = New SDMSProcessor.usrctlSelectArcID
        Me.btnPreview = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'chkChain
        '
        Me.chkChain.AutoSize = True
        Me.chkChain.Location = New System.Drawing.Point(12, 27)
        Me.chkChain.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.chkChain.Name = "chkChain"
        Me.chkChain.Size = New System.Drawing.Size(59, 17)
        Me.chkChain.TabIndex = 3
        Me.chkChain.Text = "Chain?"
        Me.chkChain.UseVisualStyleBackColor = True
        '
        'lblElevation
        '
        Me.lblElevation.AutoSize = True
        Me.lblElevation.Location = New System.Drawing.Point(235, 237)
        Me.lblElevation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblElevation.Name = "lblElevation"
        Me.lblElevation.Size = New System.Drawing.Size(54, 13)
        Me.lblElevation.TabIndex = 63
        Me.lblElevation.Text = "Elevation:"
        '
        'txtElevation
        '
        Me.txtElevation.Location = New System.Drawing.Point(314, 234)
        Me.txtElevation.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtElevation.Name = "txtElevation"
        Me.txtElevation.Size = New System.Drawing.Size(106, 20)
        Me.txtElevation.TabIndex = 11
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(356, 4)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(64, 24)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(322, 301)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 26)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(230, 301)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(60, 26)
        Me.btnReset.TabIndex = 14
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(46, 301)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 26)
        Me.btnApply.TabIndex = 13
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblOffset
        '
        Me.lblOffset.AutoSize = True
        Me.lblOffset.Location = New System.Drawing.Point(260, 110)
        Me.lblOffset.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(38, 13)
        Me.lblOffset.TabIndex = 73
        Me.lblOffset.Text = "Offset:"
        '
        'txtOffset
        '
        Me.txtOffset.Location = New System.Drawing.Point(327, 108)
        Me.txtOffset.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtOffset.Name = "txtOffset"
        Me.txtOffset.Size = New System.Drawing.Size(81, 20)
        Me.txtOffset.TabIndex = 8
        '
        'lblTangOpt
        '
        Me.lblTangOpt.AutoSize = True
        Me.lblTangOpt.Location = New System.Drawing.Point(237, 142)
        Me.lblTangOpt.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTangOpt.Name = "lblTangOpt"
        Me.lblTangOpt.Size = New System.Drawing.Size(92, 13)
        Me.lblTangOpt.TabIndex = 75
        Me.lblTangOpt.Text = "Tangency Option:"
        '
        'cboTangencyOption
        '
        Me.cboTangencyOption.FormattingEnabled = True
        Me.cboTangencyOption.Location = New System.Drawing.Point(338, 139)
        Me.cboTangencyOption.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.cboTangencyOption.Name = "cboTangencyOption"
        Me.cboTangencyOption.Size = New System.Drawing.Size(81, 21)
        Me.cboTangencyOption.TabIndex = 9
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(8, 78)
        Me.lblChnFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(39, 13)
        Me.lblChnFC.TabIndex = 118
        Me.lblChnFC.Text = "Chains"
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(8, 53)
        Me.lblPntFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(36, 13)
        Me.lblPntFC.TabIndex = 116
        Me.lblPntFC.Text = "Points"
        '
        'lblArcSeg
        '
        Me.lblArcSeg.AutoSize = True
        Me.lblArcSeg.Location = New System.Drawing.Point(7, 109)
        Me.lblArcSeg.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblArcSeg.Name = "lblArcSeg"
        Me.lblArcSeg.Size = New System.Drawing.Size(157, 13)
        Me.lblArcSeg.TabIndex = 123
        Me.lblArcSeg.Text = "Select Reference Arc Segment:"
        '
        'UsrctlElevMethod1
        '
        Me.UsrctlElevMethod1.Location = New System.Drawing.Point(237, 258)
        Me.UsrctlElevMethod1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlElevMethod1.Name = "UsrctlElevMethod1"
        Me.UsrctlElevMethod1.Size = New System.Drawing.Size(186, 27)
        Me.UsrctlElevMethod1.TabIndex = 12
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(87, 27)
        Me.UsrctlChainID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(196, 20)
        Me.UsrctlChainID1.TabIndex = 4
        '
        'UsrctlRefPointXYZ1
        '
        Me.UsrctlRefPointXYZ1.Location = New System.Drawing.Point(3, 133)
        Me.UsrctlRefPointXYZ1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXYZ1.Name = "UsrctlRefPointXYZ1"
        Me.UsrctlRefPointXYZ1.Size = New System.Drawing.Size(233, 153)
        Me.UsrctlRefPointXYZ1.TabIndex = 10
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(46, 75)
        Me.UsrctlFeatureCode2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(380, 26)
        Me.UsrctlFeatureCode2.TabIndex = 6
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(46, 50)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(384, 26)
        Me.UsrctlFeatureCode1.TabIndex = 5
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(4, 5)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(196, 20)
        Me.UsrctlPointID1.TabIndex = 0
        '
        'UsrctlGMCode1
        '
        Me.UsrctlGMCode1.Location = New System.Drawing.Point(211, 4)
        Me.UsrctlGMCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlGMCode1.Name = "UsrctlGMCode1"
        Me.UsrctlGMCode1.Size = New System.Drawing.Size(135, 23)
        Me.UsrctlGMCode1.TabIndex = 1
        '
        'UsrctlSelectArcID1
        '
        Me.UsrctlSelectArcID1.Location = New System.Drawing.Point(51, 106)
        Me.UsrctlSelectArcID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlSelectArcID1.Name = "UsrctlSelectArcID1"
        Me.UsrctlSelectArcID1.Size = New System.Drawing.Size(191, 20)
        Me.UsrctlSelectArcID1.TabIndex = 7
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(138, 301)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(60, 26)
        Me.btnPreview.TabIndex = 124
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'PtTangOffArc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(428, 337)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.lblArcSeg)
        Me.Controls.Add(Me.UsrctlElevMethod1)
        Me.Controls.Add(Me.UsrctlChainID1)
        Me.Controls.Add(Me.UsrctlRefPointXYZ1)
        Me.Controls.Add(Me.lblChnFC)
        Me.Controls.Add(Me.UsrctlFeatureCode2)
        Me.Controls.Add(Me.lblPntFC)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlGMCode1)
        Me.Controls.Add(Me.lblTangOpt)
        Me.Controls.Add(Me.cboTangencyOption)
        Me.Controls.Add(Me.lblOffset)
        Me.Controls.Add(Me.txtOffset)
        Me.Controls.Add(Me.chkChain)
        Me.Controls.Add(Me.lblElevation)
        Me.Controls.Add(Me.txtElevation)
        Me.Controls.Add(Me.btnEditTags)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.UsrctlSelectArcID1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PtTangOffArc"
        Me.Text = "Point/Chain Tangent to Point Off Arc"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkChain As System.Windows.Forms.CheckBox
    Friend WithEvents lblElevation As System.Windows.Forms.Label
    Friend WithEvents txtElevation As System.Windows.Forms.TextBox
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents txtOffset As System.Windows.Forms.TextBox
    Friend WithEvents lblTangOpt As System.Windows.Forms.Label
    Friend WithEvents cboTangencyOption As System.Windows.Forms.ComboBox
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlGMCode1 As SDMSProcessor.usrctlGMCode
    Friend WithEvents lblChnFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode2 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents lblPntFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlSelectArcID1 As SDMSProcessor.usrctlSelectArcID
    Friend WithEvents UsrctlRefPointXYZ1 As SDMSProcessor.usrctlRefPointXYZ
    Friend WithEvents UsrctlChainID1 As SDMSProcessor.usrctlChainID
    Friend WithEvents UsrctlElevMethod1 As SDMSProcessor.usrctlElevMethod
    Friend WithEvents lblArcSeg As System.Windows.Forms.Label
    Friend WithEvents btnPreview As System.Windows.Forms.Button


End Class
