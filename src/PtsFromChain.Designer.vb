<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PtsFromChain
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
        Me.lblSelectType = New System.Windows.Forms.Label()
        Me.btnEditTags = New System.Windows.Forms.Button()
        Me.cboType1 = New System.Windows.Forms.ComboBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.lblSelectChn = New System.Windows.Forms.Label()
        Me.lblSegments = New System.Windows.Forms.Label()
        Me.txtNumberOfPts = New System.Windows.Forms.TextBox()
        Me.gbFirstPoint = New System.Windows.Forms.GroupBox()
        Me.gbSecondPoint = New System.Windows.Forms.GroupBox()
        Me.lblSelectType2 = New System.Windows.Forms.Label()
        Me.cboType2 = New System.Windows.Forms.ComboBox()
        Me.UsrctlSelectChainID1 = New SDMSProcessor.usrctlSelectChainID()
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode()
        Me.UsrctlGMCode1 = New SDMSProcessor.usrctlGMCode()
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID()
        Me.UsrctlSelectPointID2 = New SDMSProcessor.usrctlSelectPointID()
        Me.UsrctlSelectPointID1 = New SDMSProcessor.usrctlSelectPointID()
        Me.gbFirstPoint.SuspendLayout()
        Me.gbSecondPoint.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSelectType
        '
        Me.lblSelectType.AutoSize = True
        Me.lblSelectType.Location = New System.Drawing.Point(3, 27)
        Me.lblSelectType.Name = "lblSelectType"
        Me.lblSelectType.Size = New System.Drawing.Size(87, 17)
        Me.lblSelectType.TabIndex = 0
        Me.lblSelectType.Text = "Select Type:"
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(441, 8)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 2
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'cboType1
        '
        Me.cboType1.FormattingEnabled = True
        Me.cboType1.Location = New System.Drawing.Point(91, 24)
        Me.cboType1.Name = "cboType1"
        Me.cboType1.Size = New System.Drawing.Size(154, 24)
        Me.cboType1.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(370, 232)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 33)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(230, 232)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 33)
        Me.btnReset.TabIndex = 11
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(90, 232)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 33)
        Me.btnApply.TabIndex = 10
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblSelectChn
        '
        Me.lblSelectChn.AutoSize = True
        Me.lblSelectChn.Location = New System.Drawing.Point(12, 90)
        Me.lblSelectChn.Name = "lblSelectChn"
        Me.lblSelectChn.Size = New System.Drawing.Size(216, 17)
        Me.lblSelectChn.TabIndex = 4
        Me.lblSelectChn.Text = "Select/Enter Reference Chain ID:"
        '
        'lblSegments
        '
        Me.lblSegments.AutoSize = True
        Me.lblSegments.Location = New System.Drawing.Point(342, 91)
        Me.lblSegments.Name = "lblSegments"
        Me.lblSegments.Size = New System.Drawing.Size(117, 17)
        Me.lblSegments.TabIndex = 6
        Me.lblSegments.Text = "No. of Segments:"
        '
        'txtNumberOfPts
        '
        Me.txtNumberOfPts.Location = New System.Drawing.Point(465, 89)
        Me.txtNumberOfPts.Name = "txtNumberOfPts"
        Me.txtNumberOfPts.Size = New System.Drawing.Size(51, 22)
        Me.txtNumberOfPts.TabIndex = 7
        '
        'gbFirstPoint
        '
        Me.gbFirstPoint.Controls.Add(Me.UsrctlSelectPointID1)
        Me.gbFirstPoint.Controls.Add(Me.lblSelectType)
        Me.gbFirstPoint.Controls.Add(Me.cboType1)
        Me.gbFirstPoint.Location = New System.Drawing.Point(15, 121)
        Me.gbFirstPoint.Name = "gbFirstPoint"
        Me.gbFirstPoint.Size = New System.Drawing.Size(253, 92)
        Me.gbFirstPoint.TabIndex = 8
        Me.gbFirstPoint.TabStop = False
        Me.gbFirstPoint.Text = "First Point"
        '
        'gbSecondPoint
        '
        Me.gbSecondPoint.Controls.Add(Me.UsrctlSelectPointID2)
        Me.gbSecondPoint.Controls.Add(Me.lblSelectType2)
        Me.gbSecondPoint.Controls.Add(Me.cboType2)
        Me.gbSecondPoint.Location = New System.Drawing.Point(274, 121)
        Me.gbSecondPoint.Name = "gbSecondPoint"
        Me.gbSecondPoint.Size = New System.Drawing.Size(253, 92)
        Me.gbSecondPoint.TabIndex = 9
        Me.gbSecondPoint.TabStop = False
        Me.gbSecondPoint.Text = "Second Point"
        '
        'lblSelectType2
        '
        Me.lblSelectType2.AutoSize = True
        Me.lblSelectType2.Location = New System.Drawing.Point(3, 27)
        Me.lblSelectType2.Name = "lblSelectType2"
        Me.lblSelectType2.Size = New System.Drawing.Size(87, 17)
        Me.lblSelectType2.TabIndex = 36
        Me.lblSelectType2.Text = "Select Type:"
        '
        'cboType2
        '
        Me.cboType2.FormattingEnabled = True
        Me.cboType2.Location = New System.Drawing.Point(90, 24)
        Me.cboType2.Name = "cboType2"
        Me.cboType2.Size = New System.Drawing.Size(154, 24)
        Me.cboType2.TabIndex = 0
        '
        'UsrctlSelectChainID1
        '
        Me.UsrctlSelectChainID1.Location = New System.Drawing.Point(227, 85)
        Me.UsrctlSelectChainID1.Name = "UsrctlSelectChainID1"
        Me.UsrctlSelectChainID1.Size = New System.Drawing.Size(104, 29)
        Me.UsrctlSelectChainID1.TabIndex = 5
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(12, 45)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(505, 33)
        Me.UsrctlFeatureCode1.TabIndex = 3
        '
        'UsrctlGMCode1
        '
        Me.UsrctlGMCode1.Location = New System.Drawing.Point(261, 9)
        Me.UsrctlGMCode1.Name = "UsrctlGMCode1"
        Me.UsrctlGMCode1.Size = New System.Drawing.Size(173, 24)
        Me.UsrctlGMCode1.TabIndex = 1
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(9, 10)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 0
        '
        'UsrctlSelectPointID2
        '
        Me.UsrctlSelectPointID2.Location = New System.Drawing.Point(5, 61)
        Me.UsrctlSelectPointID2.Name = "UsrctlSelectPointID2"
        Me.UsrctlSelectPointID2.Size = New System.Drawing.Size(243, 27)
        Me.UsrctlSelectPointID2.TabIndex = 1
        '
        'UsrctlSelectPointID1
        '
        Me.UsrctlSelectPointID1.Location = New System.Drawing.Point(4, 61)
        Me.UsrctlSelectPointID1.Name = "UsrctlSelectPointID1"
        Me.UsrctlSelectPointID1.Size = New System.Drawing.Size(243, 29)
        Me.UsrctlSelectPointID1.TabIndex = 0
        '
        'PtsFromChain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(535, 276)
        Me.Controls.Add(Me.UsrctlSelectChainID1)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlGMCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.gbSecondPoint)
        Me.Controls.Add(Me.lblSegments)
        Me.Controls.Add(Me.txtNumberOfPts)
        Me.Controls.Add(Me.lblSelectChn)
        Me.Controls.Add(Me.btnEditTags)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.gbFirstPoint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PtsFromChain"
        Me.Text = "Points from Division of Chain"
        Me.gbFirstPoint.ResumeLayout(False)
        Me.gbFirstPoint.PerformLayout()
        Me.gbSecondPoint.ResumeLayout(False)
        Me.gbSecondPoint.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSelectType As System.Windows.Forms.Label
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents cboType1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblSelectChn As System.Windows.Forms.Label
    Friend WithEvents lblSegments As System.Windows.Forms.Label
    Friend WithEvents txtNumberOfPts As System.Windows.Forms.TextBox
    Friend WithEvents gbFirstPoint As System.Windows.Forms.GroupBox
    Friend WithEvents gbSecondPoint As System.Windows.Forms.GroupBox
    Friend WithEvents lblSelectType2 As System.Windows.Forms.Label
    Friend WithEvents cboType2 As System.Windows.Forms.ComboBox
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents UsrctlGMCode1 As SDMSProcessor.usrctlGMCode
    Friend WithEvents UsrctlSelectPointID1 As SDMSProcessor.usrctlSelectPointID
    Friend WithEvents UsrctlSelectPointID2 As SDMSProcessor.usrctlSelectPointID
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents UsrctlSelectChainID1 As SDMSProcessor.usrctlSelectChainID
End Class
