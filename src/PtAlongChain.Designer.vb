<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PtAlongChain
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
        Me.lblOffset = New System.Windows.Forms.Label
        Me.lblDistance = New System.Windows.Forms.Label
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.txtOffset = New System.Windows.Forms.TextBox
        Me.txtDistance = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.lblEnterChn = New System.Windows.Forms.Label
        Me.UsrctlSelectChainID1 = New SDMSProcessor.usrctlSelectChainID
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlGMCode1 = New SDMSProcessor.usrctlGMCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.SuspendLayout()
        '
        'lblOffset
        '
        Me.lblOffset.AutoSize = True
        Me.lblOffset.Location = New System.Drawing.Point(238, 132)
        Me.lblOffset.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(38, 13)
        Me.lblOffset.TabIndex = 9
        Me.lblOffset.Text = "Offset:"
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(238, 110)
        Me.lblDistance.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(52, 13)
        Me.lblDistance.TabIndex = 7
        Me.lblDistance.Text = "Distance:"
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(347, 11)
        Me.btnEditTags.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(64, 24)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'txtOffset
        '
        Me.txtOffset.Location = New System.Drawing.Point(310, 131)
        Me.txtOffset.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtOffset.Name = "txtOffset"
        Me.txtOffset.Size = New System.Drawing.Size(68, 20)
        Me.txtOffset.TabIndex = 10
        '
        'txtDistance
        '
        Me.txtDistance.Location = New System.Drawing.Point(310, 107)
        Me.txtDistance.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtDistance.Name = "txtDistance"
        Me.txtDistance.Size = New System.Drawing.Size(68, 20)
        Me.txtDistance.TabIndex = 8
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(299, 209)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 26)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(183, 209)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(60, 26)
        Me.btnReset.TabIndex = 12
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(63, 209)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 26)
        Me.btnApply.TabIndex = 11
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblEnterChn
        '
        Me.lblEnterChn.AutoSize = True
        Me.lblEnterChn.Location = New System.Drawing.Point(9, 72)
        Me.lblEnterChn.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEnterChn.Name = "lblEnterChn"
        Me.lblEnterChn.Size = New System.Drawing.Size(177, 13)
        Me.lblEnterChn.TabIndex = 4
        Me.lblEnterChn.Text = "Select or Enter Reference Chain ID:"
        '
        'UsrctlSelectChainID1
        '
        Me.UsrctlSelectChainID1.Location = New System.Drawing.Point(195, 67)
        Me.UsrctlSelectChainID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlSelectChainID1.Name = "UsrctlSelectChainID1"
        Me.UsrctlSelectChainID1.Size = New System.Drawing.Size(85, 27)
        Me.UsrctlSelectChainID1.TabIndex = 5
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(5, 94)
        Me.UsrctlRefPointXY1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(214, 110)
        Me.UsrctlRefPointXY1.TabIndex = 6
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(7, 40)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(402, 26)
        Me.UsrctlFeatureCode1.TabIndex = 3
        '
        'UsrctlGMCode1
        '
        Me.UsrctlGMCode1.Location = New System.Drawing.Point(206, 11)
        Me.UsrctlGMCode1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlGMCode1.Name = "UsrctlGMCode1"
        Me.UsrctlGMCode1.Size = New System.Drawing.Size(137, 26)
        Me.UsrctlGMCode1.TabIndex = 1
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(4, 12)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(196, 20)
        Me.UsrctlPointID1.TabIndex = 0
        '
        'PtAlongChain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(422, 242)
        Me.Controls.Add(Me.lblEnterChn)
        Me.Controls.Add(Me.UsrctlSelectChainID1)
        Me.Controls.Add(Me.UsrctlRefPointXY1)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlGMCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.lblOffset)
        Me.Controls.Add(Me.lblDistance)
        Me.Controls.Add(Me.btnEditTags)
        Me.Controls.Add(Me.txtOffset)
        Me.Controls.Add(Me.txtDistance)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PtAlongChain"
        Me.Text = "Point Along Chain"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents txtOffset As System.Windows.Forms.TextBox
    Friend WithEvents txtDistance As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlGMCode1 As SDMSProcessor.usrctlGMCode
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlSelectChainID1 As SDMSProcessor.usrctlSelectChainID
    Friend WithEvents lblEnterChn As System.Windows.Forms.Label
End Class
