<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PtLocation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents btnApply As System.Windows.Forms.Button
    Public WithEvents btnEditTags As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnEditTags = New System.Windows.Forms.Button()
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode()
        Me.UsrctlGMCode1 = New SDMSProcessor.usrctlGMCode()
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID()
        Me.UsrctlCoordinates1 = New SDMSProcessor.usrctlCoordinates()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(215, 183)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(69, 24)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnApply
        '
        Me.btnApply.BackColor = System.Drawing.SystemColors.Control
        Me.btnApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnApply.Location = New System.Drawing.Point(103, 183)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnApply.Size = New System.Drawing.Size(69, 24)
        Me.btnApply.TabIndex = 5
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = False
        '
        'btnEditTags
        '
        Me.btnEditTags.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditTags.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEditTags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEditTags.Location = New System.Drawing.Point(303, 65)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEditTags.Size = New System.Drawing.Size(73, 24)
        Me.btnEditTags.TabIndex = 4
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = False
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(6, 28)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(382, 33)
        Me.UsrctlFeatureCode1.TabIndex = 3
        '
        'UsrctlGMCode1
        '
        Me.UsrctlGMCode1.Location = New System.Drawing.Point(205, 4)
        Me.UsrctlGMCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlGMCode1.Name = "UsrctlGMCode1"
        Me.UsrctlGMCode1.Size = New System.Drawing.Size(151, 28)
        Me.UsrctlGMCode1.TabIndex = 2
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(3, 4)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(196, 28)
        Me.UsrctlPointID1.TabIndex = 1
        '
        'UsrctlCoordinates1
        '
        Me.UsrctlCoordinates1.Location = New System.Drawing.Point(8, 60)
        Me.UsrctlCoordinates1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlCoordinates1.Name = "UsrctlCoordinates1"
        Me.UsrctlCoordinates1.Size = New System.Drawing.Size(258, 119)
        Me.UsrctlCoordinates1.TabIndex = 0
        '
        'PtLocation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(386, 214)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlGMCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlCoordinates1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnEditTags)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 28)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PtLocation"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Point by Location"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UsrctlCoordinates1 As usrctlCoordinates
    Friend WithEvents UsrctlPointID1 As usrctlPointID
    Friend WithEvents UsrctlGMCode1 As usrctlGMCode
    Friend WithEvents UsrctlFeatureCode1 As usrctlFeatureCode
End Class
