<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChOffsetToAli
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
        Me.lblChnFC = New System.Windows.Forms.Label
        Me.lblPntFC = New System.Windows.Forms.Label
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.gbOffsetRange = New System.Windows.Forms.GroupBox
        Me.txtEndOff = New System.Windows.Forms.TextBox
        Me.txtBegOff = New System.Windows.Forms.TextBox
        Me.lblEndOff = New System.Windows.Forms.Label
        Me.lblBegOff = New System.Windows.Forms.Label
        Me.UsrctlAlignStaRng1 = New SDMSProcessor.usrctlAlignStaRng
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID
        Me.gbOffsetRange.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(16, 44)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(51, 17)
        Me.lblChnFC.TabIndex = 11
        Me.lblChnFC.Text = "Chains"
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(16, 78)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(47, 17)
        Me.lblPntFC.TabIndex = 12
        Me.lblPntFC.Text = "Points"
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(466, 113)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(382, 289)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 33)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(242, 289)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 33)
        Me.btnReset.TabIndex = 9
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(102, 289)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 33)
        Me.btnApply.TabIndex = 8
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'gbOffsetRange
        '
        Me.gbOffsetRange.Controls.Add(Me.txtEndOff)
        Me.gbOffsetRange.Controls.Add(Me.txtBegOff)
        Me.gbOffsetRange.Controls.Add(Me.lblEndOff)
        Me.gbOffsetRange.Controls.Add(Me.lblBegOff)
        Me.gbOffsetRange.Location = New System.Drawing.Point(342, 156)
        Me.gbOffsetRange.Name = "gbOffsetRange"
        Me.gbOffsetRange.Size = New System.Drawing.Size(205, 87)
        Me.gbOffsetRange.TabIndex = 6
        Me.gbOffsetRange.TabStop = False
        Me.gbOffsetRange.Text = "Offset Range"
        '
        'txtEndOff
        '
        Me.txtEndOff.Location = New System.Drawing.Point(104, 54)
        Me.txtEndOff.Name = "txtEndOff"
        Me.txtEndOff.Size = New System.Drawing.Size(89, 22)
        Me.txtEndOff.TabIndex = 4
        '
        'txtBegOff
        '
        Me.txtBegOff.Location = New System.Drawing.Point(104, 22)
        Me.txtBegOff.Name = "txtBegOff"
        Me.txtBegOff.Size = New System.Drawing.Size(90, 22)
        Me.txtBegOff.TabIndex = 0
        '
        'lblEndOff
        '
        Me.lblEndOff.AutoSize = True
        Me.lblEndOff.Location = New System.Drawing.Point(8, 55)
        Me.lblEndOff.Name = "lblEndOff"
        Me.lblEndOff.Size = New System.Drawing.Size(79, 17)
        Me.lblEndOff.TabIndex = 2
        Me.lblEndOff.Text = "End Offset:"
        '
        'lblBegOff
        '
        Me.lblBegOff.AutoSize = True
        Me.lblBegOff.Location = New System.Drawing.Point(8, 25)
        Me.lblBegOff.Name = "lblBegOff"
        Me.lblBegOff.Size = New System.Drawing.Size(90, 17)
        Me.lblBegOff.TabIndex = 1
        Me.lblBegOff.Text = "Begin Offset:"
        '
        'UsrctlAlignStaRng1
        '
        Me.UsrctlAlignStaRng1.Location = New System.Drawing.Point(7, 113)
        Me.UsrctlAlignStaRng1.Name = "UsrctlAlignStaRng1"
        Me.UsrctlAlignStaRng1.Size = New System.Drawing.Size(327, 137)
        Me.UsrctlAlignStaRng1.TabIndex = 15
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(63, 40)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(475, 32)
        Me.UsrctlFeatureCode2.TabIndex = 3
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(63, 74)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(480, 32)
        Me.UsrctlFeatureCode1.TabIndex = 4
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(267, 9)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 1
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(10, 10)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlChainID1.TabIndex = 0
        '
        'ChOffsetToAli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(558, 334)
        Me.Controls.Add(Me.UsrctlAlignStaRng1)
        Me.Controls.Add(Me.gbOffsetRange)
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
        Me.Name = "ChOffsetToAli"
        Me.Text = "Chain at an Offset to an Alignment"
        Me.gbOffsetRange.ResumeLayout(False)
        Me.gbOffsetRange.PerformLayout()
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
    Friend WithEvents gbOffsetRange As System.Windows.Forms.GroupBox
    Friend WithEvents lblBegOff As System.Windows.Forms.Label
    Friend WithEvents txtEndOff As System.Windows.Forms.TextBox
    Friend WithEvents txtBegOff As System.Windows.Forms.TextBox
    Friend WithEvents lblEndOff As System.Windows.Forms.Label
    Friend WithEvents UsrctlAlignStaRng1 As SDMSProcessor.usrctlAlignStaRng
End Class
