<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlChainGrp
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtDistance = New System.Windows.Forms.TextBox
        Me.cboInputType = New System.Windows.Forms.ComboBox
        Me.lblInputType = New System.Windows.Forms.Label
        Me.chkEnterActive = New System.Windows.Forms.CheckBox
        Me.gbChainGrp = New System.Windows.Forms.GroupBox
        Me.lblDistance = New System.Windows.Forms.Label
        Me.chkDigitizeActive = New System.Windows.Forms.CheckBox
        Me.gbChainGrp.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDistance
        '
        Me.txtDistance.Location = New System.Drawing.Point(128, 52)
        Me.txtDistance.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDistance.Name = "txtDistance"
        Me.txtDistance.Size = New System.Drawing.Size(112, 22)
        Me.txtDistance.TabIndex = 4
        '
        'cboInputType
        '
        Me.cboInputType.FormattingEnabled = True
        Me.cboInputType.Location = New System.Drawing.Point(128, 21)
        Me.cboInputType.Margin = New System.Windows.Forms.Padding(2)
        Me.cboInputType.Name = "cboInputType"
        Me.cboInputType.Size = New System.Drawing.Size(112, 24)
        Me.cboInputType.TabIndex = 2
        '
        'lblInputType
        '
        Me.lblInputType.AutoSize = True
        Me.lblInputType.Location = New System.Drawing.Point(9, 24)
        Me.lblInputType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblInputType.Name = "lblInputType"
        Me.lblInputType.Size = New System.Drawing.Size(79, 17)
        Me.lblInputType.TabIndex = 0
        Me.lblInputType.Text = "Input Type:"
        '
        'chkEnterActive
        '
        Me.chkEnterActive.AutoSize = True
        Me.chkEnterActive.Location = New System.Drawing.Point(92, 24)
        Me.chkEnterActive.Margin = New System.Windows.Forms.Padding(2)
        Me.chkEnterActive.Name = "chkEnterActive"
        Me.chkEnterActive.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterActive.TabIndex = 1
        Me.chkEnterActive.UseVisualStyleBackColor = True
        Me.chkEnterActive.Visible = False
        '
        'gbChainGrp
        '
        Me.gbChainGrp.Controls.Add(Me.chkDigitizeActive)
        Me.gbChainGrp.Controls.Add(Me.chkEnterActive)
        Me.gbChainGrp.Controls.Add(Me.lblDistance)
        Me.gbChainGrp.Controls.Add(Me.lblInputType)
        Me.gbChainGrp.Controls.Add(Me.txtDistance)
        Me.gbChainGrp.Controls.Add(Me.cboInputType)
        Me.gbChainGrp.Location = New System.Drawing.Point(4, 6)
        Me.gbChainGrp.Margin = New System.Windows.Forms.Padding(2)
        Me.gbChainGrp.Name = "gbChainGrp"
        Me.gbChainGrp.Padding = New System.Windows.Forms.Padding(2)
        Me.gbChainGrp.Size = New System.Drawing.Size(248, 91)
        Me.gbChainGrp.TabIndex = 1
        Me.gbChainGrp.TabStop = False
        Me.gbChainGrp.Text = "Chain Group"
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(9, 56)
        Me.lblDistance.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(67, 17)
        Me.lblDistance.TabIndex = 3
        Me.lblDistance.Text = "Distance:"
        '
        'chkDigitizeActive
        '
        Me.chkDigitizeActive.AutoSize = True
        Me.chkDigitizeActive.Location = New System.Drawing.Point(92, 52)
        Me.chkDigitizeActive.Margin = New System.Windows.Forms.Padding(2)
        Me.chkDigitizeActive.Name = "chkDigitizeActive"
        Me.chkDigitizeActive.Size = New System.Drawing.Size(18, 17)
        Me.chkDigitizeActive.TabIndex = 5
        Me.chkDigitizeActive.UseVisualStyleBackColor = True
        Me.chkDigitizeActive.Visible = False
        '
        'usrctlChainGrp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbChainGrp)
        Me.Name = "usrctlChainGrp"
        Me.Size = New System.Drawing.Size(256, 105)
        Me.gbChainGrp.ResumeLayout(False)
        Me.gbChainGrp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDistance As System.Windows.Forms.TextBox
    Friend WithEvents cboInputType As System.Windows.Forms.ComboBox
    Friend WithEvents lblInputType As System.Windows.Forms.Label
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox
    Friend WithEvents gbChainGrp As System.Windows.Forms.GroupBox
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents chkDigitizeActive As System.Windows.Forms.CheckBox
End Class
