<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChParallelChain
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
        Me.lblEnterChn = New System.Windows.Forms.Label()
        Me.lblDeltaElv = New System.Windows.Forms.Label()
        Me.txtDeltaElv = New System.Windows.Forms.TextBox()
        Me.UsrctlElevMethod1 = New SDMSProcessor.usrctlElevMethod()
        Me.UsrctlOffsetGrp1 = New SDMSProcessor.usrctlOffsetGrp()
        Me.UsrctlSelectChainID1 = New SDMSProcessor.usrctlSelectChainID()
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode()
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode()
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID()
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID()
        Me.SuspendLayout()
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(11, 35)
        Me.lblChnFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(39, 13)
        Me.lblChnFC.TabIndex = 12
        Me.lblChnFC.Text = "Chains"
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(11, 62)
        Me.lblPntFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(36, 13)
        Me.lblPntFC.TabIndex = 13
        Me.lblPntFC.Text = "Points"
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(366, 95)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(64, 24)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(306, 280)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 26)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(194, 280)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(60, 26)
        Me.btnReset.TabIndex = 10
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(82, 280)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 26)
        Me.btnApply.TabIndex = 9
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblEnterChn
        '
        Me.lblEnterChn.AutoSize = True
        Me.lblEnterChn.Location = New System.Drawing.Point(11, 95)
        Me.lblEnterChn.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEnterChn.Name = "lblEnterChn"
        Me.lblEnterChn.Size = New System.Drawing.Size(177, 13)
        Me.lblEnterChn.TabIndex = 14
        Me.lblEnterChn.Text = "Select or Enter Reference Chain ID:"
        '
        'lblDeltaElv
        '
        Me.lblDeltaElv.AutoSize = True
        Me.lblDeltaElv.Location = New System.Drawing.Point(248, 222)
        Me.lblDeltaElv.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDeltaElv.Name = "lblDeltaElv"
        Me.lblDeltaElv.Size = New System.Drawing.Size(54, 13)
        Me.lblDeltaElv.TabIndex = 15
        Me.lblDeltaElv.Text = "Elevation:"
        '
        'txtDeltaElv
        '
        Me.txtDeltaElv.Location = New System.Drawing.Point(358, 221)
        Me.txtDeltaElv.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtDeltaElv.Name = "txtDeltaElv"
        Me.txtDeltaElv.Size = New System.Drawing.Size(73, 20)
        Me.txtDeltaElv.TabIndex = 7
        '
        'UsrctlElevMethod1
        '
        Me.UsrctlElevMethod1.Location = New System.Drawing.Point(249, 241)
        Me.UsrctlElevMethod1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlElevMethod1.Name = "UsrctlElevMethod1"
        Me.UsrctlElevMethod1.Size = New System.Drawing.Size(194, 27)
        Me.UsrctlElevMethod1.TabIndex = 8
        '
        'UsrctlOffsetGrp1
        '
        Me.UsrctlOffsetGrp1.Location = New System.Drawing.Point(11, 114)
        Me.UsrctlOffsetGrp1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlOffsetGrp1.Name = "UsrctlOffsetGrp1"
        Me.UsrctlOffsetGrp1.Size = New System.Drawing.Size(233, 166)
        Me.UsrctlOffsetGrp1.TabIndex = 6
        '
        'UsrctlSelectChainID1
        '
        Me.UsrctlSelectChainID1.Location = New System.Drawing.Point(198, 90)
        Me.UsrctlSelectChainID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlSelectChainID1.Name = "UsrctlSelectChainID1"
        Me.UsrctlSelectChainID1.Size = New System.Drawing.Size(85, 27)
        Me.UsrctlSelectChainID1.TabIndex = 5
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(49, 32)
        Me.UsrctlFeatureCode2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(380, 26)
        Me.UsrctlFeatureCode2.TabIndex = 3
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(49, 59)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(384, 26)
        Me.UsrctlFeatureCode1.TabIndex = 4
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(209, 7)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(196, 20)
        Me.UsrctlPointID1.TabIndex = 1
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(6, 8)
        Me.UsrctlChainID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(196, 20)
        Me.UsrctlChainID1.TabIndex = 0
        '
        'ChParallelChain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(448, 316)
        Me.Controls.Add(Me.txtDeltaElv)
        Me.Controls.Add(Me.lblDeltaElv)
        Me.Controls.Add(Me.UsrctlElevMethod1)
        Me.Controls.Add(Me.UsrctlOffsetGrp1)
        Me.Controls.Add(Me.lblEnterChn)
        Me.Controls.Add(Me.UsrctlSelectChainID1)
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
        Me.Name = "ChParallelChain"
        Me.Text = "Chain Parallel to an Existing Chain"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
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
    Friend WithEvents lblEnterChn As System.Windows.Forms.Label
    Friend WithEvents UsrctlSelectChainID1 As SDMSProcessor.usrctlSelectChainID
    Friend WithEvents UsrctlOffsetGrp1 As SDMSProcessor.usrctlOffsetGrp
    Friend WithEvents UsrctlElevMethod1 As SDMSProcessor.usrctlElevMethod
    Friend WithEvents lblDeltaElv As System.Windows.Forms.Label
    Friend WithEvents txtDeltaElv As System.Windows.Forms.TextBox
End Class
