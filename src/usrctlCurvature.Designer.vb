<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlCurvature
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
        Me.gbCurvature = New System.Windows.Forms.GroupBox
        Me.UsrctlSelectArcID1 = New SDMSProcessor.usrctlSelectArcID
        Me.chkEnterActive = New System.Windows.Forms.CheckBox
        Me.txtRadiusValue = New System.Windows.Forms.TextBox
        Me.lblInputType = New System.Windows.Forms.Label
        Me.cboCurvatureType = New System.Windows.Forms.ComboBox
        Me.lblCurvature = New System.Windows.Forms.Label
        Me.gbCurvature.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbCurvature
        '
        Me.gbCurvature.Controls.Add(Me.chkEnterActive)
        Me.gbCurvature.Controls.Add(Me.txtRadiusValue)
        Me.gbCurvature.Controls.Add(Me.lblInputType)
        Me.gbCurvature.Controls.Add(Me.cboCurvatureType)
        Me.gbCurvature.Controls.Add(Me.lblCurvature)
        Me.gbCurvature.Controls.Add(Me.UsrctlSelectArcID1)
        Me.gbCurvature.Location = New System.Drawing.Point(3, 3)
        Me.gbCurvature.Name = "gbCurvature"
        Me.gbCurvature.Size = New System.Drawing.Size(248, 79)
        Me.gbCurvature.TabIndex = 0
        Me.gbCurvature.TabStop = False
        Me.gbCurvature.Text = "Curvature"
        '
        'UsrctlSelectArcID1
        '
        Me.UsrctlSelectArcID1.Location = New System.Drawing.Point(5, 47)
        Me.UsrctlSelectArcID1.Name = "UsrctlSelectArcID1"
        Me.UsrctlSelectArcID1.Size = New System.Drawing.Size(234, 26)
        Me.UsrctlSelectArcID1.TabIndex = 5
        '
        'chkEnterActive
        '
        Me.chkEnterActive.AutoSize = True
        Me.chkEnterActive.Location = New System.Drawing.Point(85, 52)
        Me.chkEnterActive.Name = "chkEnterActive"
        Me.chkEnterActive.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterActive.TabIndex = 4
        Me.chkEnterActive.UseVisualStyleBackColor = True
        Me.chkEnterActive.Visible = False
        '
        'txtRadiusValue
        '
        Me.txtRadiusValue.Location = New System.Drawing.Point(157, 48)
        Me.txtRadiusValue.Name = "txtRadiusValue"
        Me.txtRadiusValue.Size = New System.Drawing.Size(80, 22)
        Me.txtRadiusValue.TabIndex = 3
        '
        'lblInputType
        '
        Me.lblInputType.AutoSize = True
        Me.lblInputType.Location = New System.Drawing.Point(6, 20)
        Me.lblInputType.Name = "lblInputType"
        Me.lblInputType.Size = New System.Drawing.Size(145, 17)
        Me.lblInputType.TabIndex = 0
        Me.lblInputType.Text = "Curvature Input Type:"
        '
        'cboCurvatureType
        '
        Me.cboCurvatureType.FormattingEnabled = True
        Me.cboCurvatureType.Location = New System.Drawing.Point(157, 17)
        Me.cboCurvatureType.Name = "cboCurvatureType"
        Me.cboCurvatureType.Size = New System.Drawing.Size(82, 24)
        Me.cboCurvatureType.TabIndex = 1
        '
        'lblCurvature
        '
        Me.lblCurvature.AutoSize = True
        Me.lblCurvature.Location = New System.Drawing.Point(6, 50)
        Me.lblCurvature.Name = "lblCurvature"
        Me.lblCurvature.Size = New System.Drawing.Size(130, 17)
        Me.lblCurvature.TabIndex = 2
        Me.lblCurvature.Text = "Curvature:              "
        '
        'usrctlCurvature
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbCurvature)
        Me.Name = "usrctlCurvature"
        Me.Size = New System.Drawing.Size(257, 91)
        Me.gbCurvature.ResumeLayout(False)
        Me.gbCurvature.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbCurvature As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox
    Friend WithEvents txtRadiusValue As System.Windows.Forms.TextBox
    Friend WithEvents lblInputType As System.Windows.Forms.Label
    Friend WithEvents cboCurvatureType As System.Windows.Forms.ComboBox
    Friend WithEvents lblCurvature As System.Windows.Forms.Label
    Friend WithEvents UsrctlSelectArcID1 As usrctlSelectArcID

End Class
