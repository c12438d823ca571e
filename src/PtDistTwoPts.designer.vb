<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PtDistTwoPts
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
        Me.btnEditTags = New System.Windows.Forms.Button()
        Me.lblElevation = New System.Windows.Forms.Label()
        Me.txtElevation = New System.Windows.Forms.TextBox()
        Me.lblDistance2 = New System.Windows.Forms.Label()
        Me.txtDistance2 = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.txtDistance1 = New System.Windows.Forms.TextBox()
        Me.lblDistance = New System.Windows.Forms.Label()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.UsrctlGMCode1 = New SDMSProcessor.usrctlGMCode()
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID()
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode()
        Me.UsrctlRefPointXY2 = New SDMSProcessor.usrctlRefPointXY()
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY()
        Me.SuspendLayout()
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(441, 12)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'lblElevation
        '
        Me.lblElevation.AutoSize = True
        Me.lblElevation.Location = New System.Drawing.Point(299, 271)
        Me.lblElevation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblElevation.Name = "lblElevation"
        Me.lblElevation.Size = New System.Drawing.Size(70, 17)
        Me.lblElevation.TabIndex = 10
        Me.lblElevation.Text = "Elevation:"
        '
        'txtElevation
        '
        Me.txtElevation.Location = New System.Drawing.Point(399, 268)
        Me.txtElevation.Margin = New System.Windows.Forms.Padding(2)
        Me.txtElevation.Name = "txtElevation"
        Me.txtElevation.Size = New System.Drawing.Size(132, 22)
        Me.txtElevation.TabIndex = 11
        '
        'lblDistance2
        '
        Me.lblDistance2.AutoSize = True
        Me.lblDistance2.Location = New System.Drawing.Point(299, 241)
        Me.lblDistance2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDistance2.Name = "lblDistance2"
        Me.lblDistance2.Size = New System.Drawing.Size(67, 17)
        Me.lblDistance2.TabIndex = 8
        Me.lblDistance2.Text = "Distance:"
        '
        'txtDistance2
        '
        Me.txtDistance2.Location = New System.Drawing.Point(400, 238)
        Me.txtDistance2.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDistance2.Name = "txtDistance2"
        Me.txtDistance2.Size = New System.Drawing.Size(132, 22)
        Me.txtDistance2.TabIndex = 9
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(428, 336)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 32)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(301, 336)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 32)
        Me.btnReset.TabIndex = 14
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(48, 336)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 32)
        Me.btnApply.TabIndex = 13
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'txtDistance1
        '
        Me.txtDistance1.Location = New System.Drawing.Point(129, 238)
        Me.txtDistance1.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDistance1.Name = "txtDistance1"
        Me.txtDistance1.Size = New System.Drawing.Size(132, 22)
        Me.txtDistance1.TabIndex = 7
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(38, 240)
        Me.lblDistance.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(67, 17)
        Me.lblDistance.TabIndex = 6
        Me.lblDistance.Text = "Distance:"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(174, 336)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 32)
        Me.btnPreview.TabIndex = 16
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'UsrctlGMCode1
        '
        Me.UsrctlGMCode1.Location = New System.Drawing.Point(260, 14)
        Me.UsrctlGMCode1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlGMCode1.Name = "UsrctlGMCode1"
        Me.UsrctlGMCode1.Size = New System.Drawing.Size(164, 29)
        Me.UsrctlGMCode1.TabIndex = 1
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(9, 16)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 0
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(12, 54)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(528, 29)
        Me.UsrctlFeatureCode1.TabIndex = 3
        '
        'UsrctlRefPointXY2
        '
        Me.UsrctlRefPointXY2.Location = New System.Drawing.Point(281, 96)
        Me.UsrctlRefPointXY2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY2.Name = "UsrctlRefPointXY2"
        Me.UsrctlRefPointXY2.Size = New System.Drawing.Size(268, 136)
        Me.UsrctlRefPointXY2.TabIndex = 5
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(12, 95)
        Me.UsrctlRefPointXY1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(268, 138)
        Me.UsrctlRefPointXY1.TabIndex = 4
        '
        'PtDistTwoPts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(550, 381)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.UsrctlGMCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlRefPointXY2)
        Me.Controls.Add(Me.UsrctlRefPointXY1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.lblDistance2)
        Me.Controls.Add(Me.txtDistance2)
        Me.Controls.Add(Me.lblDistance)
        Me.Controls.Add(Me.txtDistance1)
        Me.Controls.Add(Me.lblElevation)
        Me.Controls.Add(Me.txtElevation)
        Me.Controls.Add(Me.btnEditTags)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PtDistTwoPts"
        Me.Text = "Point at Distances from Two Points"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents lblElevation As System.Windows.Forms.Label
    Friend WithEvents txtElevation As System.Windows.Forms.TextBox
    Friend WithEvents lblDistance2 As System.Windows.Forms.Label
    Friend WithEvents txtDistance2 As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlRefPointXY2 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlGMCode1 As SDMSProcessor.usrctlGMCode
    Friend WithEvents txtDistance1 As System.Windows.Forms.TextBox
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents btnPreview As System.Windows.Forms.Button
End Class
