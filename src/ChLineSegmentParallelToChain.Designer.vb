<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChLineSegmentParallelToChain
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
        Me.lblEndElev = New System.Windows.Forms.Label
        Me.txtElevation2 = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.lblBegElev = New System.Windows.Forms.Label
        Me.txtElevation1 = New System.Windows.Forms.TextBox
        Me.lblChnFC = New System.Windows.Forms.Label
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode
        Me.lblPntFC = New System.Windows.Forms.Label
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID
        Me.lblSelectChn = New System.Windows.Forms.Label
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.UsrctlOffsetGrp1 = New SDMSProcessor.usrctlOffsetGrp
        Me.UsrctlElevMethod1 = New SDMSProcessor.usrctlElevMethod
        Me.UsrctlElevMethod2 = New SDMSProcessor.usrctlElevMethod
        Me.UsrctlSelectChainSeg1 = New SDMSProcessor.usrctlSelectChainSeg
        Me.SuspendLayout()
        '
        'lblEndElev
        '
        Me.lblEndElev.AutoSize = True
        Me.lblEndElev.Location = New System.Drawing.Point(239, 231)
        Me.lblEndElev.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEndElev.Name = "lblEndElev"
        Me.lblEndElev.Size = New System.Drawing.Size(76, 13)
        Me.lblEndElev.TabIndex = 18
        Me.lblEndElev.Text = "End Elevation:"
        '
        'txtElevation2
        '
        Me.txtElevation2.Location = New System.Drawing.Point(343, 228)
        Me.txtElevation2.Margin = New System.Windows.Forms.Padding(2)
        Me.txtElevation2.Name = "txtElevation2"
        Me.txtElevation2.Size = New System.Drawing.Size(81, 20)
        Me.txtElevation2.TabIndex = 9
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(299, 291)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 26)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(187, 291)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(60, 26)
        Me.btnReset.TabIndex = 12
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(75, 291)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 26)
        Me.btnApply.TabIndex = 11
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblBegElev
        '
        Me.lblBegElev.AutoSize = True
        Me.lblBegElev.Location = New System.Drawing.Point(239, 173)
        Me.lblBegElev.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblBegElev.Name = "lblBegElev"
        Me.lblBegElev.Size = New System.Drawing.Size(84, 13)
        Me.lblBegElev.TabIndex = 17
        Me.lblBegElev.Text = "Begin Elevation:"
        '
        'txtElevation1
        '
        Me.txtElevation1.Location = New System.Drawing.Point(343, 170)
        Me.txtElevation1.Margin = New System.Windows.Forms.Padding(2)
        Me.txtElevation1.Name = "txtElevation1"
        Me.txtElevation1.Size = New System.Drawing.Size(81, 20)
        Me.txtElevation1.TabIndex = 7
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(10, 34)
        Me.lblChnFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(39, 13)
        Me.lblChnFC.TabIndex = 14
        Me.lblChnFC.Text = "Chains"
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(48, 31)
        Me.UsrctlFeatureCode2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(380, 26)
        Me.UsrctlFeatureCode2.TabIndex = 3
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(10, 62)
        Me.lblPntFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(36, 13)
        Me.lblPntFC.TabIndex = 15
        Me.lblPntFC.Text = "Points"
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(48, 58)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(384, 26)
        Me.UsrctlFeatureCode1.TabIndex = 4
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(210, 6)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(196, 20)
        Me.UsrctlPointID1.TabIndex = 1
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(6, 7)
        Me.UsrctlChainID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(196, 20)
        Me.UsrctlChainID1.TabIndex = 0
        '
        'lblSelectChn
        '
        Me.lblSelectChn.AutoSize = True
        Me.lblSelectChn.Location = New System.Drawing.Point(11, 90)
        Me.lblSelectChn.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSelectChn.Name = "lblSelectChn"
        Me.lblSelectChn.Size = New System.Drawing.Size(168, 13)
        Me.lblSelectChn.TabIndex = 16
        Me.lblSelectChn.Text = "Select Reference Chain Segment:"
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(359, 90)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(64, 24)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'UsrctlOffsetGrp1
        '
        Me.UsrctlOffsetGrp1.Location = New System.Drawing.Point(7, 118)
        Me.UsrctlOffsetGrp1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlOffsetGrp1.Name = "UsrctlOffsetGrp1"
        Me.UsrctlOffsetGrp1.Size = New System.Drawing.Size(229, 166)
        Me.UsrctlOffsetGrp1.TabIndex = 6
        '
        'UsrctlElevMethod1
        '
        Me.UsrctlElevMethod1.Location = New System.Drawing.Point(241, 194)
        Me.UsrctlElevMethod1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlElevMethod1.Name = "UsrctlElevMethod1"
        Me.UsrctlElevMethod1.Size = New System.Drawing.Size(187, 30)
        Me.UsrctlElevMethod1.TabIndex = 8
        '
        'UsrctlElevMethod2
        '
        Me.UsrctlElevMethod2.Location = New System.Drawing.Point(241, 251)
        Me.UsrctlElevMethod2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlElevMethod2.Name = "UsrctlElevMethod2"
        Me.UsrctlElevMethod2.Size = New System.Drawing.Size(187, 33)
        Me.UsrctlElevMethod2.TabIndex = 10
        '
        'UsrctlSelectChainSeg1
        '
        Me.UsrctlSelectChainSeg1.Location = New System.Drawing.Point(190, 86)
        Me.UsrctlSelectChainSeg1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlSelectChainSeg1.Name = "UsrctlSelectChainSeg1"
        Me.UsrctlSelectChainSeg1.Size = New System.Drawing.Size(100, 23)
        Me.UsrctlSelectChainSeg1.TabIndex = 5
        '
        'ChLineSegmentParallelToChain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(434, 328)
        Me.Controls.Add(Me.UsrctlSelectChainSeg1)
        Me.Controls.Add(Me.UsrctlElevMethod2)
        Me.Controls.Add(Me.UsrctlElevMethod1)
        Me.Controls.Add(Me.UsrctlOffsetGrp1)
        Me.Controls.Add(Me.lblChnFC)
        Me.Controls.Add(Me.UsrctlFeatureCode2)
        Me.Controls.Add(Me.lblPntFC)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlChainID1)
        Me.Controls.Add(Me.lblSelectChn)
        Me.Controls.Add(Me.btnEditTags)
        Me.Controls.Add(Me.lblBegElev)
        Me.Controls.Add(Me.txtElevation1)
        Me.Controls.Add(Me.lblEndElev)
        Me.Controls.Add(Me.txtElevation2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChLineSegmentParallelToChain"
        Me.Text = "Single Segment Chain Parallel to Chain Segment"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEndElev As System.Windows.Forms.Label
    Friend WithEvents txtElevation2 As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblBegElev As System.Windows.Forms.Label
    Friend WithEvents txtElevation1 As System.Windows.Forms.TextBox
    Friend WithEvents lblChnFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode2 As usrctlFeatureCode
    Friend WithEvents lblPntFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode1 As usrctlFeatureCode
    Friend WithEvents UsrctlPointID1 As usrctlPointID
    Friend WithEvents UsrctlChainID1 As usrctlChainID
    Friend WithEvents lblSelectChn As System.Windows.Forms.Label
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents UsrctlOffsetGrp1 As usrctlOffsetGrp
    Friend WithEvents UsrctlElevMethod1 As usrctlElevMethod
    Friend WithEvents UsrctlElevMethod2 As usrctlElevMethod
    Friend WithEvents UsrctlSelectChainSeg1 As usrctlSelectChainSeg
End Class
