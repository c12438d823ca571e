<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChArcByRadiusAndEndpts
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
        Me.UsrctlRefPointXYZ2 = New usrctlRefPointXYZ
        Me.UsrctlRefPointXYZ1 = New usrctlRefPointXYZ
        Me.lblChnFC = New System.Windows.Forms.Label
        Me.UsrctlFeatureCode2 = New usrctlFeatureCode
        Me.lblPntFC = New System.Windows.Forms.Label
        Me.UsrctlFeatureCode1 = New usrctlFeatureCode
        Me.UsrctlPointID1 = New usrctlPointID
        Me.UsrctlChainID1 = New usrctlChainID
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.lblRadius = New System.Windows.Forms.Label
        Me.txtRadius = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'UsrctlRefPointXYZ2
        '
        Me.UsrctlRefPointXYZ2.Location = New System.Drawing.Point(296, 142)
        Me.UsrctlRefPointXYZ2.Name = "UsrctlRefPointXYZ2"
        Me.UsrctlRefPointXYZ2.Size = New System.Drawing.Size(288, 200)
        Me.UsrctlRefPointXYZ2.TabIndex = 10
        '
        'UsrctlRefPointXYZ1
        '
        Me.UsrctlRefPointXYZ1.Location = New System.Drawing.Point(6, 142)
        Me.UsrctlRefPointXYZ1.Name = "UsrctlRefPointXYZ1"
        Me.UsrctlRefPointXYZ1.Size = New System.Drawing.Size(288, 200)
        Me.UsrctlRefPointXYZ1.TabIndex = 9
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(11, 40)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(51, 17)
        Me.lblChnFC.TabIndex = 3
        Me.lblChnFC.Text = "Chains"
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(58, 36)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(475, 32)
        Me.UsrctlFeatureCode2.TabIndex = 4
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(11, 74)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(47, 17)
        Me.lblPntFC.TabIndex = 5
        Me.lblPntFC.Text = "Points"
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(58, 70)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(480, 32)
        Me.UsrctlFeatureCode1.TabIndex = 6
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(253, 5)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 1
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(5, 6)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlChainID1.TabIndex = 0
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(509, 3)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(403, 344)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 33)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(263, 344)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 33)
        Me.btnReset.TabIndex = 12
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(123, 344)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 33)
        Me.btnApply.TabIndex = 11
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblRadius
        '
        Me.lblRadius.AutoSize = True
        Me.lblRadius.Location = New System.Drawing.Point(16, 115)
        Me.lblRadius.Name = "lblRadius"
        Me.lblRadius.Size = New System.Drawing.Size(56, 17)
        Me.lblRadius.TabIndex = 7
        Me.lblRadius.Text = "Radius:"
        '
        'txtRadius
        '
        Me.txtRadius.Location = New System.Drawing.Point(89, 114)
        Me.txtRadius.Name = "txtRadius"
        Me.txtRadius.Size = New System.Drawing.Size(118, 22)
        Me.txtRadius.TabIndex = 8
        '
        'ChArcByRadiusAndEndpts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(601, 392)
        Me.Controls.Add(Me.txtRadius)
        Me.Controls.Add(Me.lblRadius)
        Me.Controls.Add(Me.UsrctlRefPointXYZ2)
        Me.Controls.Add(Me.UsrctlRefPointXYZ1)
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
        Me.Name = "ChArcByRadiusAndEndpts"
        Me.Text = "Arc Segment Chain by Radius and End Points"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UsrctlRefPointXYZ2 As usrctlRefPointXYZ
    Friend WithEvents UsrctlRefPointXYZ1 As usrctlRefPointXYZ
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
    Friend WithEvents lblRadius As System.Windows.Forms.Label
    Friend WithEvents txtRadius As System.Windows.Forms.TextBox
End Class
