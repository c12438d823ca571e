<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PtInsectTwoChains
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
        Me.gbFirstChain = New System.Windows.Forms.GroupBox
        Me.lblFirstChn = New System.Windows.Forms.Label
        Me.lblOffset = New System.Windows.Forms.Label
        Me.txtOffset1 = New System.Windows.Forms.TextBox
        Me.gbSecondChain = New System.Windows.Forms.GroupBox
        Me.lblOffset2 = New System.Windows.Forms.Label
        Me.txtOffset2 = New System.Windows.Forms.TextBox
        Me.lbl2ndChn = New System.Windows.Forms.Label
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlGMCode1 = New SDMSProcessor.usrctlGMCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlSelectChainID2 = New SDMSProcessor.usrctlSelectChainID
        Me.UsrctlSelectChainID1 = New SDMSProcessor.usrctlSelectChainID
        Me.gbFirstChain.SuspendLayout()
        Me.gbSecondChain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(444, 10)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(369, 305)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 33)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(230, 305)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 33)
        Me.btnReset.TabIndex = 8
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(79, 305)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 33)
        Me.btnApply.TabIndex = 7
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'gbFirstChain
        '
        Me.gbFirstChain.Controls.Add(Me.lblFirstChn)
        Me.gbFirstChain.Controls.Add(Me.UsrctlSelectChainID1)
        Me.gbFirstChain.Controls.Add(Me.lblOffset)
        Me.gbFirstChain.Controls.Add(Me.txtOffset1)
        Me.gbFirstChain.Location = New System.Drawing.Point(15, 79)
        Me.gbFirstChain.Name = "gbFirstChain"
        Me.gbFirstChain.Size = New System.Drawing.Size(251, 100)
        Me.gbFirstChain.TabIndex = 4
        Me.gbFirstChain.TabStop = False
        Me.gbFirstChain.Text = "First Chain"
        '
        'lblFirstChn
        '
        Me.lblFirstChn.AutoSize = True
        Me.lblFirstChn.Location = New System.Drawing.Point(3, 27)
        Me.lblFirstChn.Name = "lblFirstChn"
        Me.lblFirstChn.Size = New System.Drawing.Size(146, 17)
        Me.lblFirstChn.TabIndex = 0
        Me.lblFirstChn.Text = "Select/Enter Chain ID:"
        '
        'lblOffset
        '
        Me.lblOffset.AutoSize = True
        Me.lblOffset.Location = New System.Drawing.Point(97, 62)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(50, 17)
        Me.lblOffset.TabIndex = 2
        Me.lblOffset.Text = "Offset:"
        '
        'txtOffset1
        '
        Me.txtOffset1.Location = New System.Drawing.Point(152, 59)
        Me.txtOffset1.Name = "txtOffset1"
        Me.txtOffset1.Size = New System.Drawing.Size(92, 22)
        Me.txtOffset1.TabIndex = 3
        '
        'gbSecondChain
        '
        Me.gbSecondChain.Controls.Add(Me.UsrctlSelectChainID2)
        Me.gbSecondChain.Controls.Add(Me.lblOffset2)
        Me.gbSecondChain.Controls.Add(Me.txtOffset2)
        Me.gbSecondChain.Controls.Add(Me.lbl2ndChn)
        Me.gbSecondChain.Location = New System.Drawing.Point(15, 185)
        Me.gbSecondChain.Name = "gbSecondChain"
        Me.gbSecondChain.Size = New System.Drawing.Size(251, 100)
        Me.gbSecondChain.TabIndex = 6
        Me.gbSecondChain.TabStop = False
        Me.gbSecondChain.Text = "Second Chain"
        '
        'lblOffset2
        '
        Me.lblOffset2.AutoSize = True
        Me.lblOffset2.Location = New System.Drawing.Point(97, 62)
        Me.lblOffset2.Name = "lblOffset2"
        Me.lblOffset2.Size = New System.Drawing.Size(50, 17)
        Me.lblOffset2.TabIndex = 2
        Me.lblOffset2.Text = "Offset:"
        '
        'txtOffset2
        '
        Me.txtOffset2.Location = New System.Drawing.Point(151, 59)
        Me.txtOffset2.Name = "txtOffset2"
        Me.txtOffset2.Size = New System.Drawing.Size(92, 22)
        Me.txtOffset2.TabIndex = 3
        '
        'lbl2ndChn
        '
        Me.lbl2ndChn.AutoSize = True
        Me.lbl2ndChn.Location = New System.Drawing.Point(4, 27)
        Me.lbl2ndChn.Name = "lbl2ndChn"
        Me.lbl2ndChn.Size = New System.Drawing.Size(146, 17)
        Me.lbl2ndChn.TabIndex = 0
        Me.lbl2ndChn.Text = "Select/Enter Chain ID:"
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(274, 79)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(261, 143)
        Me.UsrctlRefPointXY1.TabIndex = 5
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(10, 43)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(515, 30)
        Me.UsrctlFeatureCode1.TabIndex = 3
        '
        'UsrctlGMCode1
        '
        Me.UsrctlGMCode1.Location = New System.Drawing.Point(268, 11)
        Me.UsrctlGMCode1.Name = "UsrctlGMCode1"
        Me.UsrctlGMCode1.Size = New System.Drawing.Size(163, 28)
        Me.UsrctlGMCode1.TabIndex = 1
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(7, 13)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 0
        '
        'UsrctlSelectChainID2
        '
        Me.UsrctlSelectChainID2.Location = New System.Drawing.Point(144, 22)
        Me.UsrctlSelectChainID2.Name = "UsrctlSelectChainID2"
        Me.UsrctlSelectChainID2.Size = New System.Drawing.Size(102, 31)
        Me.UsrctlSelectChainID2.TabIndex = 1
        '
        'UsrctlSelectChainID1
        '
        Me.UsrctlSelectChainID1.Location = New System.Drawing.Point(144, 21)
        Me.UsrctlSelectChainID1.Name = "UsrctlSelectChainID1"
        Me.UsrctlSelectChainID1.Size = New System.Drawing.Size(104, 31)
        Me.UsrctlSelectChainID1.TabIndex = 1
        '
        'PtInsectTwoChains
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(538, 351)
        Me.Controls.Add(Me.UsrctlRefPointXY1)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlGMCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnEditTags)
        Me.Controls.Add(Me.gbSecondChain)
        Me.Controls.Add(Me.gbFirstChain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PtInsectTwoChains"
        Me.Text = "Point at Intersection of Two Chains"
        Me.gbFirstChain.ResumeLayout(False)
        Me.gbFirstChain.PerformLayout()
        Me.gbSecondChain.ResumeLayout(False)
        Me.gbSecondChain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents gbFirstChain As System.Windows.Forms.GroupBox
    Friend WithEvents gbSecondChain As System.Windows.Forms.GroupBox
    Friend WithEvents lblOffset2 As System.Windows.Forms.Label
    Friend WithEvents txtOffset2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2ndChn As System.Windows.Forms.Label
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlGMCode1 As SDMSProcessor.usrctlGMCode
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlSelectChainID1 As SDMSProcessor.usrctlSelectChainID
    Friend WithEvents lblFirstChn As System.Windows.Forms.Label
    Friend WithEvents UsrctlSelectChainID2 As SDMSProcessor.usrctlSelectChainID
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents txtOffset1 As System.Windows.Forms.TextBox
End Class
