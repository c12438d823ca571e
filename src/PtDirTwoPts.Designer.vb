<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PtDirTwoPts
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
        Me.lblElevation = New System.Windows.Forms.Label
        Me.txtElevation = New System.Windows.Forms.TextBox
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlGMCode1 = New SDMSProcessor.usrctlGMCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlDirection2 = New SDMSProcessor.usrctlDirection
        Me.UsrctlDirection1 = New SDMSProcessor.usrctlDirection
        Me.UsrctlRefPointXY2 = New SDMSProcessor.usrctlRefPointXY
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY
        Me.btnPreview = New System.Windows.Forms.Button
        Me.lblPrvLineLen = New System.Windows.Forms.Label
        Me.txtPrvLineLen = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(432, 10)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(410, 414)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 32)
        Me.btnClose.TabIndex = 16
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(288, 414)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 32)
        Me.btnReset.TabIndex = 15
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(44, 414)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 32)
        Me.btnApply.TabIndex = 13
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblElevation
        '
        Me.lblElevation.AutoSize = True
        Me.lblElevation.Location = New System.Drawing.Point(282, 341)
        Me.lblElevation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblElevation.Name = "lblElevation"
        Me.lblElevation.Size = New System.Drawing.Size(70, 17)
        Me.lblElevation.TabIndex = 8
        Me.lblElevation.Text = "Elevation:"
        '
        'txtElevation
        '
        Me.txtElevation.Location = New System.Drawing.Point(398, 338)
        Me.txtElevation.Margin = New System.Windows.Forms.Padding(2)
        Me.txtElevation.Name = "txtElevation"
        Me.txtElevation.Size = New System.Drawing.Size(113, 22)
        Me.txtElevation.TabIndex = 9
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(10, 45)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(489, 38)
        Me.UsrctlFeatureCode1.TabIndex = 3
        '
        'UsrctlGMCode1
        '
        Me.UsrctlGMCode1.Location = New System.Drawing.Point(258, 10)
        Me.UsrctlGMCode1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlGMCode1.Name = "UsrctlGMCode1"
        Me.UsrctlGMCode1.Size = New System.Drawing.Size(171, 24)
        Me.UsrctlGMCode1.TabIndex = 1
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(6, 11)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 0
        '
        'UsrctlDirection2
        '
        Me.UsrctlDirection2.Location = New System.Drawing.Point(275, 228)
        Me.UsrctlDirection2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlDirection2.Name = "UsrctlDirection2"
        Me.UsrctlDirection2.Size = New System.Drawing.Size(240, 91)
        Me.UsrctlDirection2.TabIndex = 7
        '
        'UsrctlDirection1
        '
        Me.UsrctlDirection1.Location = New System.Drawing.Point(275, 82)
        Me.UsrctlDirection1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlDirection1.Name = "UsrctlDirection1"
        Me.UsrctlDirection1.Size = New System.Drawing.Size(244, 89)
        Me.UsrctlDirection1.TabIndex = 5
        '
        'UsrctlRefPointXY2
        '
        Me.UsrctlRefPointXY2.Location = New System.Drawing.Point(5, 228)
        Me.UsrctlRefPointXY2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY2.Name = "UsrctlRefPointXY2"
        Me.UsrctlRefPointXY2.Size = New System.Drawing.Size(264, 142)
        Me.UsrctlRefPointXY2.TabIndex = 6
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(5, 82)
        Me.UsrctlRefPointXY1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(264, 139)
        Me.UsrctlRefPointXY1.TabIndex = 4
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(166, 414)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 32)
        Me.btnPreview.TabIndex = 14
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'lblPrvLineLen
        '
        Me.lblPrvLineLen.AutoSize = True
        Me.lblPrvLineLen.Location = New System.Drawing.Point(8, 372)
        Me.lblPrvLineLen.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPrvLineLen.Name = "lblPrvLineLen"
        Me.lblPrvLineLen.Size = New System.Drawing.Size(140, 17)
        Me.lblPrvLineLen.TabIndex = 11
        Me.lblPrvLineLen.Text = "Preview Line Length:"
        '
        'txtPrvLineLen
        '
        Me.txtPrvLineLen.Location = New System.Drawing.Point(156, 369)
        Me.txtPrvLineLen.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPrvLineLen.Name = "txtPrvLineLen"
        Me.txtPrvLineLen.Size = New System.Drawing.Size(106, 22)
        Me.txtPrvLineLen.TabIndex = 12
        '
        'PtDirTwoPts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(528, 462)
        Me.Controls.Add(Me.txtPrvLineLen)
        Me.Controls.Add(Me.lblPrvLineLen)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlGMCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlDirection2)
        Me.Controls.Add(Me.UsrctlDirection1)
        Me.Controls.Add(Me.UsrctlRefPointXY2)
        Me.Controls.Add(Me.UsrctlRefPointXY1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.lblElevation)
        Me.Controls.Add(Me.txtElevation)
        Me.Controls.Add(Me.btnEditTags)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PtDirTwoPts"
        Me.Text = "Point at Directions from Two Points"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblElevation As System.Windows.Forms.Label
    Friend WithEvents txtElevation As System.Windows.Forms.TextBox
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlRefPointXY2 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlDirection1 As SDMSProcessor.usrctlDirection
    Friend WithEvents UsrctlDirection2 As SDMSProcessor.usrctlDirection
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlGMCode1 As SDMSProcessor.usrctlGMCode
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents lblPrvLineLen As System.Windows.Forms.Label
    Friend WithEvents txtPrvLineLen As System.Windows.Forms.TextBox
End Class
