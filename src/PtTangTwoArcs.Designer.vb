<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PtTangTwoArcs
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
        Me.lblTangOpt = New System.Windows.Forms.Label()
        Me.cboTangencyOption = New System.Windows.Forms.ComboBox()
        Me.chkChain = New System.Windows.Forms.CheckBox()
        Me.btnEditTags = New System.Windows.Forms.Button()
        Me.gbFirstChain = New System.Windows.Forms.GroupBox()
        Me.UsrctlElevMethod1 = New SDMSProcessor.usrctlElevMethod()
        Me.UsrctlSelectArcID1 = New SDMSProcessor.usrctlSelectArcID()
        Me.lblElevation = New System.Windows.Forms.Label()
        Me.txtElevation1 = New System.Windows.Forms.TextBox()
        Me.lblOffset = New System.Windows.Forms.Label()
        Me.txtOffset1 = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.gbSecondChn = New System.Windows.Forms.GroupBox()
        Me.UsrctlElevMethod2 = New SDMSProcessor.usrctlElevMethod()
        Me.UsrctlSelectArcID2 = New SDMSProcessor.usrctlSelectArcID()
        Me.lblElevation2 = New System.Windows.Forms.Label()
        Me.txtElevation2 = New System.Windows.Forms.TextBox()
        Me.lblOffset2 = New System.Windows.Forms.Label()
        Me.txtOffset2 = New System.Windows.Forms.TextBox()
        Me.lblPntFC = New System.Windows.Forms.Label()
        Me.lblChnFC = New System.Windows.Forms.Label()
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID()
        Me.UsrctlPointID2 = New SDMSProcessor.usrctlPointID()
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID()
        Me.UsrctlGMCode1 = New SDMSProcessor.usrctlGMCode()
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode()
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.gbFirstChain.SuspendLayout()
        Me.gbSecondChn.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTangOpt
        '
        Me.lblTangOpt.AutoSize = True
        Me.lblTangOpt.Location = New System.Drawing.Point(12, 145)
        Me.lblTangOpt.Name = "lblTangOpt"
        Me.lblTangOpt.Size = New System.Drawing.Size(121, 17)
        Me.lblTangOpt.TabIndex = 101
        Me.lblTangOpt.Text = "Tangency Option:"
        '
        'cboTangencyOption
        '
        Me.cboTangencyOption.FormattingEnabled = True
        Me.cboTangencyOption.Location = New System.Drawing.Point(152, 142)
        Me.cboTangencyOption.Name = "cboTangencyOption"
        Me.cboTangencyOption.Size = New System.Drawing.Size(100, 24)
        Me.cboTangencyOption.TabIndex = 8
        '
        'chkChain
        '
        Me.chkChain.AutoSize = True
        Me.chkChain.Location = New System.Drawing.Point(15, 43)
        Me.chkChain.Name = "chkChain"
        Me.chkChain.Size = New System.Drawing.Size(74, 21)
        Me.chkChain.TabIndex = 3
        Me.chkChain.Text = "Chain?"
        Me.chkChain.UseVisualStyleBackColor = True
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(507, 6)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'gbFirstChain
        '
        Me.gbFirstChain.Controls.Add(Me.UsrctlElevMethod1)
        Me.gbFirstChain.Controls.Add(Me.UsrctlSelectArcID1)
        Me.gbFirstChain.Controls.Add(Me.lblElevation)
        Me.gbFirstChain.Controls.Add(Me.txtElevation1)
        Me.gbFirstChain.Controls.Add(Me.lblOffset)
        Me.gbFirstChain.Controls.Add(Me.txtOffset1)
        Me.gbFirstChain.Location = New System.Drawing.Point(15, 174)
        Me.gbFirstChain.Name = "gbFirstChain"
        Me.gbFirstChain.Size = New System.Drawing.Size(248, 150)
        Me.gbFirstChain.TabIndex = 9
        Me.gbFirstChain.TabStop = False
        Me.gbFirstChain.Text = "First Chain"
        '
        'UsrctlElevMethod1
        '
        Me.UsrctlElevMethod1.Location = New System.Drawing.Point(12, 113)
        Me.UsrctlElevMethod1.Name = "UsrctlElevMethod1"
        Me.UsrctlElevMethod1.Size = New System.Drawing.Size(230, 31)
        Me.UsrctlElevMethod1.TabIndex = 4
        '
        'UsrctlSelectArcID1
        '
        Me.UsrctlSelectArcID1.Location = New System.Drawing.Point(9, 21)
        Me.UsrctlSelectArcID1.Name = "UsrctlSelectArcID1"
        Me.UsrctlSelectArcID1.Size = New System.Drawing.Size(235, 25)
        Me.UsrctlSelectArcID1.TabIndex = 1
        '
        'lblElevation
        '
        Me.lblElevation.AutoSize = True
        Me.lblElevation.Location = New System.Drawing.Point(11, 83)
        Me.lblElevation.Name = "lblElevation"
        Me.lblElevation.Size = New System.Drawing.Size(70, 17)
        Me.lblElevation.TabIndex = 67
        Me.lblElevation.Text = "Elevation:"
        '
        'txtElevation1
        '
        Me.txtElevation1.Location = New System.Drawing.Point(110, 80)
        Me.txtElevation1.Name = "txtElevation1"
        Me.txtElevation1.Size = New System.Drawing.Size(132, 22)
        Me.txtElevation1.TabIndex = 3
        '
        'lblOffset
        '
        Me.lblOffset.AutoSize = True
        Me.lblOffset.Location = New System.Drawing.Point(11, 52)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(50, 17)
        Me.lblOffset.TabIndex = 14
        Me.lblOffset.Text = "Offset:"
        '
        'txtOffset1
        '
        Me.txtOffset1.Location = New System.Drawing.Point(110, 49)
        Me.txtOffset1.Name = "txtOffset1"
        Me.txtOffset1.Size = New System.Drawing.Size(132, 22)
        Me.txtOffset1.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(468, 337)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 33)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(329, 337)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 33)
        Me.btnReset.TabIndex = 12
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(51, 337)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 33)
        Me.btnApply.TabIndex = 11
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'gbSecondChn
        '
        Me.gbSecondChn.Controls.Add(Me.UsrctlElevMethod2)
        Me.gbSecondChn.Controls.Add(Me.UsrctlSelectArcID2)
        Me.gbSecondChn.Controls.Add(Me.lblElevation2)
        Me.gbSecondChn.Controls.Add(Me.txtElevation2)
        Me.gbSecondChn.Controls.Add(Me.lblOffset2)
        Me.gbSecondChn.Controls.Add(Me.txtOffset2)
        Me.gbSecondChn.Location = New System.Drawing.Point(312, 174)
        Me.gbSecondChn.Name = "gbSecondChn"
        Me.gbSecondChn.Size = New System.Drawing.Size(248, 150)
        Me.gbSecondChn.TabIndex = 10
        Me.gbSecondChn.TabStop = False
        Me.gbSecondChn.Text = "Second Chain"
        '
        'UsrctlElevMethod2
        '
        Me.UsrctlElevMethod2.Location = New System.Drawing.Point(12, 109)
        Me.UsrctlElevMethod2.Name = "UsrctlElevMethod2"
        Me.UsrctlElevMethod2.Size = New System.Drawing.Size(230, 31)
        Me.UsrctlElevMethod2.TabIndex = 3
        '
        'UsrctlSelectArcID2
        '
        Me.UsrctlSelectArcID2.Location = New System.Drawing.Point(10, 21)
        Me.UsrctlSelectArcID2.Name = "UsrctlSelectArcID2"
        Me.UsrctlSelectArcID2.Size = New System.Drawing.Size(235, 25)
        Me.UsrctlSelectArcID2.TabIndex = 0
        '
        'lblElevation2
        '
        Me.lblElevation2.AutoSize = True
        Me.lblElevation2.Location = New System.Drawing.Point(11, 83)
        Me.lblElevation2.Name = "lblElevation2"
        Me.lblElevation2.Size = New System.Drawing.Size(70, 17)
        Me.lblElevation2.TabIndex = 67
        Me.lblElevation2.Text = "Elevation:"
        '
        'txtElevation2
        '
        Me.txtElevation2.Location = New System.Drawing.Point(110, 80)
        Me.txtElevation2.Name = "txtElevation2"
        Me.txtElevation2.Size = New System.Drawing.Size(132, 22)
        Me.txtElevation2.TabIndex = 2
        '
        'lblOffset2
        '
        Me.lblOffset2.AutoSize = True
        Me.lblOffset2.Location = New System.Drawing.Point(11, 52)
        Me.lblOffset2.Name = "lblOffset2"
        Me.lblOffset2.Size = New System.Drawing.Size(50, 17)
        Me.lblOffset2.TabIndex = 14
        Me.lblOffset2.Text = "Offset:"
        '
        'txtOffset2
        '
        Me.txtOffset2.Location = New System.Drawing.Point(110, 49)
        Me.txtOffset2.Name = "txtOffset2"
        Me.txtOffset2.Size = New System.Drawing.Size(132, 22)
        Me.txtOffset2.TabIndex = 1
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(9, 79)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(47, 17)
        Me.lblPntFC.TabIndex = 106
        Me.lblPntFC.Text = "Points"
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(9, 111)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(51, 17)
        Me.lblChnFC.TabIndex = 108
        Me.lblChnFC.Text = "Chains"
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(96, 42)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlChainID1.TabIndex = 4
        '
        'UsrctlPointID2
        '
        Me.UsrctlPointID2.Location = New System.Drawing.Point(255, 9)
        Me.UsrctlPointID2.Name = "UsrctlPointID2"
        Me.UsrctlPointID2.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID2.TabIndex = 1
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(6, 10)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 0
        '
        'UsrctlGMCode1
        '
        Me.UsrctlGMCode1.Location = New System.Drawing.Point(355, 40)
        Me.UsrctlGMCode1.Name = "UsrctlGMCode1"
        Me.UsrctlGMCode1.Size = New System.Drawing.Size(169, 29)
        Me.UsrctlGMCode1.TabIndex = 5
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(56, 107)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(475, 32)
        Me.UsrctlFeatureCode2.TabIndex = 7
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(56, 75)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(480, 32)
        Me.UsrctlFeatureCode1.TabIndex = 6
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(190, 337)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 33)
        Me.btnPreview.TabIndex = 109
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'PtTangTwoArcs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(594, 379)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.UsrctlChainID1)
        Me.Controls.Add(Me.UsrctlPointID2)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlGMCode1)
        Me.Controls.Add(Me.lblChnFC)
        Me.Controls.Add(Me.UsrctlFeatureCode2)
        Me.Controls.Add(Me.lblPntFC)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.gbSecondChn)
        Me.Controls.Add(Me.lblTangOpt)
        Me.Controls.Add(Me.cboTangencyOption)
        Me.Controls.Add(Me.chkChain)
        Me.Controls.Add(Me.btnEditTags)
        Me.Controls.Add(Me.gbFirstChain)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PtTangTwoArcs"
        Me.Text = "Points/Chain Tangent to Two Arc Segments"
        Me.gbFirstChain.ResumeLayout(False)
        Me.gbFirstChain.PerformLayout()
        Me.gbSecondChn.ResumeLayout(False)
        Me.gbSecondChn.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTangOpt As System.Windows.Forms.Label
    Friend WithEvents cboTangencyOption As System.Windows.Forms.ComboBox
    Friend WithEvents chkChain As System.Windows.Forms.CheckBox
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents gbFirstChain As System.Windows.Forms.GroupBox
    Friend WithEvents lblElevation As System.Windows.Forms.Label
    Friend WithEvents txtElevation1 As System.Windows.Forms.TextBox
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents txtOffset1 As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents gbSecondChn As System.Windows.Forms.GroupBox
    Friend WithEvents lblElevation2 As System.Windows.Forms.Label
    Friend WithEvents txtElevation2 As System.Windows.Forms.TextBox
    Friend WithEvents lblOffset2 As System.Windows.Forms.Label
    Friend WithEvents txtOffset2 As System.Windows.Forms.TextBox
    Friend WithEvents UsrctlFeatureCode1 As usrctlFeatureCode
    Friend WithEvents lblPntFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode2 As usrctlFeatureCode
    Friend WithEvents lblChnFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlGMCode1 As usrctlGMCode
    Friend WithEvents UsrctlPointID1 As usrctlPointID
    Friend WithEvents UsrctlPointID2 As usrctlPointID
    Friend WithEvents UsrctlElevMethod1 As usrctlElevMethod
    Friend WithEvents UsrctlSelectArcID1 As usrctlSelectArcID
    Friend WithEvents UsrctlElevMethod2 As usrctlElevMethod
    Friend WithEvents UsrctlSelectArcID2 As usrctlSelectArcID
    Friend WithEvents UsrctlChainID1 As SDMSProcessor.usrctlChainID
    Friend WithEvents btnPreview As System.Windows.Forms.Button
End Class
