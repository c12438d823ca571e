<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PtInsectTwoAlis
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
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.lblElevation = New System.Windows.Forms.Label
        Me.txtElevation = New System.Windows.Forms.TextBox
        Me.gbAlignment = New System.Windows.Forms.GroupBox
        Me.UsrctlSelectAlign1 = New SDMSProcessor.usrctlSelectAlign
        Me.lblSelectAli = New System.Windows.Forms.Label
        Me.gbSecondAli = New System.Windows.Forms.GroupBox
        Me.UsrctlSelectAlign2 = New SDMSProcessor.usrctlSelectAlign
        Me.lblSelectAli2 = New System.Windows.Forms.Label
        Me.UsrctlGMCode1 = New SDMSProcessor.usrctlGMCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY
        Me.gbAlignment.SuspendLayout()
        Me.gbSecondAli.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(391, 289)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 32)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(246, 289)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 32)
        Me.btnReset.TabIndex = 11
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(101, 289)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 32)
        Me.btnApply.TabIndex = 10
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(471, 10)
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
        Me.lblElevation.Location = New System.Drawing.Point(282, 222)
        Me.lblElevation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblElevation.Name = "lblElevation"
        Me.lblElevation.Size = New System.Drawing.Size(70, 17)
        Me.lblElevation.TabIndex = 7
        Me.lblElevation.Text = "Elevation:"
        '
        'txtElevation
        '
        Me.txtElevation.Location = New System.Drawing.Point(382, 220)
        Me.txtElevation.Margin = New System.Windows.Forms.Padding(2)
        Me.txtElevation.Name = "txtElevation"
        Me.txtElevation.Size = New System.Drawing.Size(132, 22)
        Me.txtElevation.TabIndex = 8
        '
        'gbAlignment
        '
        Me.gbAlignment.Controls.Add(Me.UsrctlSelectAlign1)
        Me.gbAlignment.Controls.Add(Me.lblSelectAli)
        Me.gbAlignment.Location = New System.Drawing.Point(15, 78)
        Me.gbAlignment.Margin = New System.Windows.Forms.Padding(2)
        Me.gbAlignment.Name = "gbAlignment"
        Me.gbAlignment.Padding = New System.Windows.Forms.Padding(2)
        Me.gbAlignment.Size = New System.Drawing.Size(251, 95)
        Me.gbAlignment.TabIndex = 4
        Me.gbAlignment.TabStop = False
        Me.gbAlignment.Text = "First Alignment"
        '
        'UsrctlSelectAlign1
        '
        Me.UsrctlSelectAlign1.Location = New System.Drawing.Point(38, 52)
        Me.UsrctlSelectAlign1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlSelectAlign1.Name = "UsrctlSelectAlign1"
        Me.UsrctlSelectAlign1.Size = New System.Drawing.Size(202, 32)
        Me.UsrctlSelectAlign1.TabIndex = 1
        '
        'lblSelectAli
        '
        Me.lblSelectAli.AutoSize = True
        Me.lblSelectAli.Location = New System.Drawing.Point(6, 28)
        Me.lblSelectAli.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSelectAli.Name = "lblSelectAli"
        Me.lblSelectAli.Size = New System.Drawing.Size(117, 17)
        Me.lblSelectAli.TabIndex = 0
        Me.lblSelectAli.Text = "Select Alignment:"
        '
        'gbSecondAli
        '
        Me.gbSecondAli.Controls.Add(Me.UsrctlSelectAlign2)
        Me.gbSecondAli.Controls.Add(Me.lblSelectAli2)
        Me.gbSecondAli.Location = New System.Drawing.Point(15, 178)
        Me.gbSecondAli.Margin = New System.Windows.Forms.Padding(2)
        Me.gbSecondAli.Name = "gbSecondAli"
        Me.gbSecondAli.Padding = New System.Windows.Forms.Padding(2)
        Me.gbSecondAli.Size = New System.Drawing.Size(251, 95)
        Me.gbSecondAli.TabIndex = 6
        Me.gbSecondAli.TabStop = False
        Me.gbSecondAli.Text = "Second Alignment"
        '
        'UsrctlSelectAlign2
        '
        Me.UsrctlSelectAlign2.Location = New System.Drawing.Point(38, 52)
        Me.UsrctlSelectAlign2.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlSelectAlign2.Name = "UsrctlSelectAlign2"
        Me.UsrctlSelectAlign2.Size = New System.Drawing.Size(202, 32)
        Me.UsrctlSelectAlign2.TabIndex = 2
        '
        'lblSelectAli2
        '
        Me.lblSelectAli2.AutoSize = True
        Me.lblSelectAli2.Location = New System.Drawing.Point(6, 28)
        Me.lblSelectAli2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSelectAli2.Name = "lblSelectAli2"
        Me.lblSelectAli2.Size = New System.Drawing.Size(117, 17)
        Me.lblSelectAli2.TabIndex = 0
        Me.lblSelectAli2.Text = "Select Alignment:"
        '
        'UsrctlGMCode1
        '
        Me.UsrctlGMCode1.Location = New System.Drawing.Point(284, 9)
        Me.UsrctlGMCode1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlGMCode1.Name = "UsrctlGMCode1"
        Me.UsrctlGMCode1.Size = New System.Drawing.Size(162, 31)
        Me.UsrctlGMCode1.TabIndex = 1
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(9, 12)
        Me.UsrctlPointID1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 28)
        Me.UsrctlPointID1.TabIndex = 0
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(9, 42)
        Me.UsrctlFeatureCode1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(515, 30)
        Me.UsrctlFeatureCode1.TabIndex = 3
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(286, 78)
        Me.UsrctlRefPointXY1.Margin = New System.Windows.Forms.Padding(2)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(261, 142)
        Me.UsrctlRefPointXY1.TabIndex = 5
        '
        'PtInsectTwoAlis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(569, 334)
        Me.Controls.Add(Me.UsrctlGMCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlRefPointXY1)
        Me.Controls.Add(Me.gbSecondAli)
        Me.Controls.Add(Me.gbAlignment)
        Me.Controls.Add(Me.lblElevation)
        Me.Controls.Add(Me.txtElevation)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnEditTags)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PtInsectTwoAlis"
        Me.Text = "Point at Intersection of Two Alignments"
        Me.gbAlignment.ResumeLayout(False)
        Me.gbAlignment.PerformLayout()
        Me.gbSecondAli.ResumeLayout(False)
        Me.gbSecondAli.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents lblElevation As System.Windows.Forms.Label
    Friend WithEvents txtElevation As System.Windows.Forms.TextBox
    Friend WithEvents gbAlignment As System.Windows.Forms.GroupBox
    Friend WithEvents gbSecondAli As System.Windows.Forms.GroupBox
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlGMCode1 As SDMSProcessor.usrctlGMCode
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents lblSelectAli As System.Windows.Forms.Label
    Friend WithEvents lblSelectAli2 As System.Windows.Forms.Label
    Friend WithEvents UsrctlSelectAlign1 As SDMSProcessor.usrctlSelectAlign
    Friend WithEvents UsrctlSelectAlign2 As SDMSProcessor.usrctlSelectAlign
End Class
