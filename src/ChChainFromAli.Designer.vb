<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChChainFromAli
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
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode()
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode()
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID()
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID()
        Me.UsrctlAlignStaRng1 = New SDMSProcessor.usrctlAlignStaRng()
        Me.SuspendLayout()
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(15, 44)
        Me.lblChnFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(51, 17)
        Me.lblChnFC.TabIndex = 3
        Me.lblChnFC.Text = "Chains"
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(15, 78)
        Me.lblPntFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(47, 17)
        Me.lblPntFC.TabIndex = 5
        Me.lblPntFC.Text = "Points"
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(448, 112)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(376, 276)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 32)
        Me.btnClose.TabIndex = 16
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(236, 276)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 32)
        Me.btnReset.TabIndex = 15
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(96, 276)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 32)
        Me.btnApply.TabIndex = 14
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(62, 40)
        Me.UsrctlFeatureCode2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(475, 32)
        Me.UsrctlFeatureCode2.TabIndex = 4
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(62, 74)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(480, 32)
        Me.UsrctlFeatureCode1.TabIndex = 6
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(271, 9)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 1
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(9, 10)
        Me.UsrctlChainID1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlChainID1.TabIndex = 0
        '
        'UsrctlAlignStaRng1
        '
        Me.UsrctlAlignStaRng1.Location = New System.Drawing.Point(12, 105)
        Me.UsrctlAlignStaRng1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlAlignStaRng1.Name = "UsrctlAlignStaRng1"
        Me.UsrctlAlignStaRng1.Size = New System.Drawing.Size(336, 139)
        Me.UsrctlAlignStaRng1.TabIndex = 17
        '
        'ChChainFromAli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(546, 321)
        Me.Controls.Add(Me.UsrctlAlignStaRng1)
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
        Me.Name = "ChChainFromAli"
        Me.Text = "Chain from an Alignment"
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
    Friend WithEvents UsrctlAlignStaRng1 As SDMSProcessor.usrctlAlignStaRng
End Class
