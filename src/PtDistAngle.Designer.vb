<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PtDistAngle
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
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnEditTags = New System.Windows.Forms.Button()
        Me.UsrctlOffset1 = New SDMSProcessor.usrctlOffset()
        Me.UsrctlDistance1 = New SDMSProcessor.usrctlDistance()
        Me.UsrctlGMCode1 = New SDMSProcessor.usrctlGMCode()
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID()
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode()
        Me.UsrctlAngle1 = New SDMSProcessor.usrctlAngleGrp()
        Me.UsrctlRefPointXYZ1 = New SDMSProcessor.usrctlRefPointXYZ()
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY()
        Me.txtElevation = New System.Windows.Forms.TextBox()
        Me.lblElevation = New System.Windows.Forms.Label()
        Me.UsrctlElevMethod1 = New SDMSProcessor.usrctlElevMethod()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(310, 308)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 26)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(180, 308)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(60, 26)
        Me.btnReset.TabIndex = 11
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(55, 308)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 26)
        Me.btnApply.TabIndex = 10
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(362, 6)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(64, 24)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'UsrctlOffset1
        '
        Me.UsrctlOffset1.Location = New System.Drawing.Point(233, 241)
        Me.UsrctlOffset1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlOffset1.Name = "UsrctlOffset1"
        Me.UsrctlOffset1.Size = New System.Drawing.Size(204, 22)
        Me.UsrctlOffset1.TabIndex = 8
        '
        'UsrctlDistance1
        '
        Me.UsrctlDistance1.Location = New System.Drawing.Point(231, 218)
        Me.UsrctlDistance1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlDistance1.Name = "UsrctlDistance1"
        Me.UsrctlDistance1.Size = New System.Drawing.Size(204, 22)
        Me.UsrctlDistance1.TabIndex = 7
        '
        'UsrctlGMCode1
        '
        Me.UsrctlGMCode1.Location = New System.Drawing.Point(214, 6)
        Me.UsrctlGMCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlGMCode1.Name = "UsrctlGMCode1"
        Me.UsrctlGMCode1.Size = New System.Drawing.Size(138, 22)
        Me.UsrctlGMCode1.TabIndex = 1
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(12, 8)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(196, 20)
        Me.UsrctlPointID1.TabIndex = 0
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(10, 34)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(426, 24)
        Me.UsrctlFeatureCode1.TabIndex = 3
        '
        'UsrctlAngle1
        '
        Me.UsrctlAngle1.Location = New System.Drawing.Point(6, 174)
        Me.UsrctlAngle1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlAngle1.Name = "UsrctlAngle1"
        Me.UsrctlAngle1.Size = New System.Drawing.Size(200, 73)
        Me.UsrctlAngle1.TabIndex = 6
        '
        'UsrctlRefPointXYZ1
        '
        Me.UsrctlRefPointXYZ1.Location = New System.Drawing.Point(210, 62)
        Me.UsrctlRefPointXYZ1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXYZ1.Name = "UsrctlRefPointXYZ1"
        Me.UsrctlRefPointXYZ1.Size = New System.Drawing.Size(234, 162)
        Me.UsrctlRefPointXYZ1.TabIndex = 5
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(4, 66)
        Me.UsrctlRefPointXY1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(207, 117)
        Me.UsrctlRefPointXY1.TabIndex = 4
        '
        'txtElevation
        '
        Me.txtElevation.Location = New System.Drawing.Point(122, 252)
        Me.txtElevation.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtElevation.Name = "txtElevation"
        Me.txtElevation.Size = New System.Drawing.Size(74, 20)
        Me.txtElevation.TabIndex = 17
        '
        'lblElevation
        '
        Me.lblElevation.AutoSize = True
        Me.lblElevation.Location = New System.Drawing.Point(11, 254)
        Me.lblElevation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblElevation.Name = "lblElevation"
        Me.lblElevation.Size = New System.Drawing.Size(51, 13)
        Me.lblElevation.TabIndex = 16
        Me.lblElevation.Text = "Elevation"
        '
        'UsrctlElevMethod1
        '
        Me.UsrctlElevMethod1.Location = New System.Drawing.Point(13, 274)
        Me.UsrctlElevMethod1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlElevMethod1.Name = "UsrctlElevMethod1"
        Me.UsrctlElevMethod1.Size = New System.Drawing.Size(186, 23)
        Me.UsrctlElevMethod1.TabIndex = 15
        '
        'PtDistAngle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(445, 344)
        Me.Controls.Add(Me.txtElevation)
        Me.Controls.Add(Me.lblElevation)
        Me.Controls.Add(Me.UsrctlElevMethod1)
        Me.Controls.Add(Me.UsrctlOffset1)
        Me.Controls.Add(Me.UsrctlDistance1)
        Me.Controls.Add(Me.UsrctlGMCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlAngle1)
        Me.Controls.Add(Me.UsrctlRefPointXYZ1)
        Me.Controls.Add(Me.UsrctlRefPointXY1)
        Me.Controls.Add(Me.btnEditTags)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PtDistAngle"
        Me.Text = "Point at Distance and Angle"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlRefPointXYZ1 As SDMSProcessor.usrctlRefPointXYZ
    Friend WithEvents UsrctlAngle1 As SDMSProcessor.usrctlAngleGrp
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlGMCode1 As SDMSProcessor.usrctlGMCode
    Friend WithEvents UsrctlDistance1 As SDMSProcessor.usrctlDistance
    Friend WithEvents UsrctlOffset1 As SDMSProcessor.usrctlOffset
    Friend WithEvents txtElevation As System.Windows.Forms.TextBox
    Friend WithEvents lblElevation As System.Windows.Forms.Label
    Friend WithEvents UsrctlElevMethod1 As SDMSProcessor.usrctlElevMethod
End Class
