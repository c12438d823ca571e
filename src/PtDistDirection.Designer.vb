<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PtDistDirection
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
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.lblElevation = New System.Windows.Forms.Label
        Me.txtElevation = New System.Windows.Forms.TextBox
        Me.UsrctlElevMethod1 = New SDMSProcessor.usrctlElevMethod
        Me.UsrctlDistance1 = New SDMSProcessor.usrctlDistance
        Me.UsrctlOffset1 = New SDMSProcessor.usrctlOffset
        Me.UsrctlGMCode1 = New SDMSProcessor.usrctlGMCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlDirection1 = New SDMSProcessor.usrctlDirection
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlRefPointXYZ1 = New SDMSProcessor.usrctlRefPointXYZ
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(74, 238)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 24)
        Me.btnApply.TabIndex = 9
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(186, 238)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(60, 24)
        Me.btnReset.TabIndex = 10
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(298, 238)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 24)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(350, 6)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(64, 24)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'lblElevation
        '
        Me.lblElevation.AutoSize = True
        Me.lblElevation.Location = New System.Drawing.Point(234, 190)
        Me.lblElevation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblElevation.Name = "lblElevation"
        Me.lblElevation.Size = New System.Drawing.Size(54, 13)
        Me.lblElevation.TabIndex = 13
        Me.lblElevation.Text = "Elevation:"
        '
        'txtElevation
        '
        Me.txtElevation.Location = New System.Drawing.Point(345, 187)
        Me.txtElevation.Margin = New System.Windows.Forms.Padding(2)
        Me.txtElevation.Name = "txtElevation"
        Me.txtElevation.Size = New System.Drawing.Size(74, 20)
        Me.txtElevation.TabIndex = 14
        '
        'UsrctlElevMethod1
        '
        Me.UsrctlElevMethod1.Location = New System.Drawing.Point(236, 209)
        Me.UsrctlElevMethod1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlElevMethod1.Name = "UsrctlElevMethod1"
        Me.UsrctlElevMethod1.Size = New System.Drawing.Size(186, 23)
        Me.UsrctlElevMethod1.TabIndex = 12
        '
        'UsrctlDistance1
        '
        Me.UsrctlDistance1.Location = New System.Drawing.Point(231, 135)
        Me.UsrctlDistance1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlDistance1.Name = "UsrctlDistance1"
        Me.UsrctlDistance1.Size = New System.Drawing.Size(175, 23)
        Me.UsrctlDistance1.TabIndex = 6
        '
        'UsrctlOffset1
        '
        Me.UsrctlOffset1.Location = New System.Drawing.Point(233, 160)
        Me.UsrctlOffset1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlOffset1.Name = "UsrctlOffset1"
        Me.UsrctlOffset1.Size = New System.Drawing.Size(179, 24)
        Me.UsrctlOffset1.TabIndex = 7
        '
        'UsrctlGMCode1
        '
        Me.UsrctlGMCode1.Location = New System.Drawing.Point(209, 7)
        Me.UsrctlGMCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlGMCode1.Name = "UsrctlGMCode1"
        Me.UsrctlGMCode1.Size = New System.Drawing.Size(138, 24)
        Me.UsrctlGMCode1.TabIndex = 1
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(6, 8)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(196, 23)
        Me.UsrctlPointID1.TabIndex = 0
        '
        'UsrctlDirection1
        '
        Me.UsrctlDirection1.Location = New System.Drawing.Point(233, 59)
        Me.UsrctlDirection1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlDirection1.Name = "UsrctlDirection1"
        Me.UsrctlDirection1.Size = New System.Drawing.Size(196, 74)
        Me.UsrctlDirection1.TabIndex = 5
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(10, 35)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(391, 28)
        Me.UsrctlFeatureCode1.TabIndex = 3
        '
        'UsrctlRefPointXYZ1
        '
        Me.UsrctlRefPointXYZ1.Location = New System.Drawing.Point(1, 58)
        Me.UsrctlRefPointXYZ1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXYZ1.Name = "UsrctlRefPointXYZ1"
        Me.UsrctlRefPointXYZ1.Size = New System.Drawing.Size(231, 154)
        Me.UsrctlRefPointXYZ1.TabIndex = 4
        '
        'PtDistDirection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(431, 275)
        Me.Controls.Add(Me.txtElevation)
        Me.Controls.Add(Me.lblElevation)
        Me.Controls.Add(Me.UsrctlElevMethod1)
        Me.Controls.Add(Me.UsrctlDistance1)
        Me.Controls.Add(Me.UsrctlOffset1)
        Me.Controls.Add(Me.UsrctlGMCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlDirection1)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlRefPointXYZ1)
        Me.Controls.Add(Me.btnEditTags)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PtDistDirection"
        Me.Text = "Point at Distance and Direction"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents UsrctlRefPointXYZ1 As SDMSProcessor.usrctlRefPointXYZ
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlDirection1 As SDMSProcessor.usrctlDirection
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlGMCode1 As SDMSProcessor.usrctlGMCode
    Friend WithEvents UsrctlOffset1 As SDMSProcessor.usrctlOffset
    Friend WithEvents UsrctlDistance1 As SDMSProcessor.usrctlDistance
    Friend WithEvents UsrctlElevMethod1 As SDMSProcessor.usrctlElevMethod
    Friend WithEvents lblElevation As System.Windows.Forms.Label
    Friend WithEvents txtElevation As System.Windows.Forms.TextBox
End Class
