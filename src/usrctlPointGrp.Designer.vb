<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlPointGrp
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.gbPointGrp = New System.Windows.Forms.GroupBox
        Me.chkEnterActive = New System.Windows.Forms.CheckBox
        Me.lblDistance = New System.Windows.Forms.Label
        Me.lblInputType = New System.Windows.Forms.Label
        Me.txtDistance = New System.Windows.Forms.TextBox
        Me.cboInputType = New System.Windows.Forms.ComboBox
        Me.lblElevation = New System.Windows.Forms.Label
        Me.txtElevation = New System.Windows.Forms.TextBox
        Me.gbPointGrp.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbPointGrp
        '
        Me.gbPointGrp.Controls.Add(Me.chkEnterActive)
        Me.gbPointGrp.Controls.Add(Me.lblDistance)
        Me.gbPointGrp.Controls.Add(Me.lblInputType)
        Me.gbPointGrp.Controls.Add(Me.txtDistance)
        Me.gbPointGrp.Controls.Add(Me.cboInputType)
        Me.gbPointGrp.Controls.Add(Me.lblElevation)
        Me.gbPointGrp.Controls.Add(Me.txtElevation)
        Me.gbPointGrp.Location = New System.Drawing.Point(2, 2)
        Me.gbPointGrp.Margin = New System.Windows.Forms.Padding(2)
        Me.gbPointGrp.Name = "gbPointGrp"
        Me.gbPointGrp.Padding = New System.Windows.Forms.Padding(2)
        Me.gbPointGrp.Size = New System.Drawing.Size(248, 121)
        Me.gbPointGrp.TabIndex = 0
        Me.gbPointGrp.TabStop = False
        Me.gbPointGrp.Text = "Point Group"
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
        'lblElevation
        '
        Me.lblElevation.AutoSize = True
        Me.lblElevation.Location = New System.Drawing.Point(9, 86)
        Me.lblElevation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblElevation.Name = "lblElevation"
        Me.lblElevation.Size = New System.Drawing.Size(70, 17)
        Me.lblElevation.TabIndex = 5
        Me.lblElevation.Text = "Elevation:"
        '
        'txtElevation
        '
        Me.txtElevation.Location = New System.Drawing.Point(128, 82)
        Me.txtElevation.Margin = New System.Windows.Forms.Padding(2)
        Me.txtElevation.Name = "txtElevation"
        Me.txtElevation.Size = New System.Drawing.Size(112, 22)
        Me.txtElevation.TabIndex = 6
        '
        'usrctlPointGrp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbPointGrp)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "usrctlPointGrp"
        Me.Size = New System.Drawing.Size(259, 161)
        Me.gbPointGrp.ResumeLayout(False)
        Me.gbPointGrp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbPointGrp As System.Windows.Forms.GroupBox
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents lblInputType As System.Windows.Forms.Label
    Friend WithEvents txtDistance As System.Windows.Forms.TextBox
    Friend WithEvents cboInputType As System.Windows.Forms.ComboBox
    Friend WithEvents lblElevation As System.Windows.Forms.Label
    Friend WithEvents txtElevation As System.Windows.Forms.TextBox
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox

End Class
