<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PtInsectChainAli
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
        Me.gbAlignment = New System.Windows.Forms.GroupBox
        Me.lblSelectAli = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.gbChain = New System.Windows.Forms.GroupBox
        Me.lblFirstChn = New System.Windows.Forms.Label
        Me.lblOffset = New System.Windows.Forms.Label
        Me.txtOffset1 = New System.Windows.Forms.TextBox
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY
        Me.UsrctlGMCode1 = New SDMSProcessor.usrctlGMCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlSelectChainID1 = New SDMSProcessor.usrctlSelectChainID
        Me.UsrctlSelectAlign1 = New SDMSProcessor.usrctlSelectAlign
        Me.gbAlignment.SuspendLayout()
        Me.gbChain.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbAlignment
        '
        Me.gbAlignment.Controls.Add(Me.UsrctlSelectAlign1)
        Me.gbAlignment.Controls.Add(Me.lblSelectAli)
        Me.gbAlignment.Location = New System.Drawing.Point(12, 183)
        Me.gbAlignment.Name = "gbAlignment"
        Me.gbAlignment.Size = New System.Drawing.Size(251, 95)
        Me.gbAlignment.TabIndex = 6
        Me.gbAlignment.TabStop = False
        Me.gbAlignment.Text = "Alignment"
        '
        'lblSelectAli
        '
        Me.lblSelectAli.AutoSize = True
        Me.lblSelectAli.Location = New System.Drawing.Point(6, 27)
        Me.lblSelectAli.Name = "lblSelectAli"
        Me.lblSelectAli.Size = New System.Drawing.Size(117, 17)
        Me.lblSelectAli.TabIndex = 0
        Me.lblSelectAli.Text = "Select Alignment:"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(367, 284)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 33)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(228, 284)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 33)
        Me.btnReset.TabIndex = 8
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(77, 284)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 33)
        Me.btnApply.TabIndex = 7
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(455, 8)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'gbChain
        '
        Me.gbChain.Controls.Add(Me.lblFirstChn)
        Me.gbChain.Controls.Add(Me.UsrctlSelectChainID1)
        Me.gbChain.Controls.Add(Me.lblOffset)
        Me.gbChain.Controls.Add(Me.txtOffset1)
        Me.gbChain.Location = New System.Drawing.Point(12, 77)
        Me.gbChain.Name = "gbChain"
        Me.gbChain.Size = New System.Drawing.Size(251, 100)
        Me.gbChain.TabIndex = 4
        Me.gbChain.TabStop = False
        Me.gbChain.Text = "Chain"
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
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(274, 77)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(261, 143)
        Me.UsrctlRefPointXY1.TabIndex = 5
        '
        'UsrctlGMCode1
        '
        Me.UsrctlGMCode1.Location = New System.Drawing.Point(275, 8)
        Me.UsrctlGMCode1.Name = "UsrctlGMCode1"
        Me.UsrctlGMCode1.Size = New System.Drawing.Size(163, 28)
        Me.UsrctlGMCode1.TabIndex = 1
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(12, 12)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 0
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(12, 43)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(515, 30)
        Me.UsrctlFeatureCode1.TabIndex = 3
        '
        'UsrctlSelectChainID1
        '
        Me.UsrctlSelectChainID1.Location = New System.Drawing.Point(144, 21)
        Me.UsrctlSelectChainID1.Name = "UsrctlSelectChainID1"
        Me.UsrctlSelectChainID1.Size = New System.Drawing.Size(104, 31)
        Me.UsrctlSelectChainID1.TabIndex = 1
        '
        'UsrctlSelectAlign1
        '
        Me.UsrctlSelectAlign1.Location = New System.Drawing.Point(48, 52)
        Me.UsrctlSelectAlign1.Name = "UsrctlSelectAlign1"
        Me.UsrctlSelectAlign1.Size = New System.Drawing.Size(197, 37)
        Me.UsrctlSelectAlign1.TabIndex = 1
        '
        'PtInsectChainAli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(547, 328)
        Me.Controls.Add(Me.UsrctlRefPointXY1)
        Me.Controls.Add(Me.UsrctlGMCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.gbChain)
        Me.Controls.Add(Me.gbAlignment)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnEditTags)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PtInsectChainAli"
        Me.Text = "Point at Intersection of Chain and Alignment"
        Me.gbAlignment.ResumeLayout(False)
        Me.gbAlignment.PerformLayout()
        Me.gbChain.ResumeLayout(False)
        Me.gbChain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbAlignment As System.Windows.Forms.GroupBox
    Friend WithEvents lblSelectAli As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents gbChain As System.Windows.Forms.GroupBox
    Friend WithEvents lblFirstChn As System.Windows.Forms.Label
    Friend WithEvents UsrctlSelectChainID1 As SDMSProcessor.usrctlSelectChainID
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents txtOffset1 As System.Windows.Forms.TextBox
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlGMCode1 As SDMSProcessor.usrctlGMCode
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlSelectAlign1 As SDMSProcessor.usrctlSelectAlign
End Class
