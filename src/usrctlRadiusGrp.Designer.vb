<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlRadiusGrp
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
        Me.gbRadius = New System.Windows.Forms.GroupBox
        Me.lblRadiusType = New System.Windows.Forms.Label
        Me.cboRadiusType = New System.Windows.Forms.ComboBox
        Me.UsrctlSelectArcID1 = New SDMSProcessor.usrctlSelectArcID
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY
        Me.txtRadiusValue = New System.Windows.Forms.TextBox
        Me.gbRadius.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbRadius
        '
        Me.gbRadius.Controls.Add(Me.lblRadiusType)
        Me.gbRadius.Controls.Add(Me.cboRadiusType)
        Me.gbRadius.Controls.Add(Me.UsrctlRefPointXY1)
        Me.gbRadius.Controls.Add(Me.txtRadiusValue)
        Me.gbRadius.Controls.Add(Me.UsrctlSelectArcID1)
        Me.gbRadius.Location = New System.Drawing.Point(3, 3)
        Me.gbRadius.Name = "gbRadius"
        Me.gbRadius.Size = New System.Drawing.Size(276, 193)
        Me.gbRadius.TabIndex = 0
        Me.gbRadius.TabStop = False
        Me.gbRadius.Text = "Radius"
        '
        'lblRadiusType
        '
        Me.lblRadiusType.AutoSize = True
        Me.lblRadiusType.Location = New System.Drawing.Point(25, 26)
        Me.lblRadiusType.Name = "lblRadiusType"
        Me.lblRadiusType.Size = New System.Drawing.Size(92, 17)
        Me.lblRadiusType.TabIndex = 0
        Me.lblRadiusType.Text = "Radius Type:"
        '
        'cboRadiusType
        '
        Me.cboRadiusType.FormattingEnabled = True
        Me.cboRadiusType.Location = New System.Drawing.Point(138, 25)
        Me.cboRadiusType.Name = "cboRadiusType"
        Me.cboRadiusType.Size = New System.Drawing.Size(127, 24)
        Me.cboRadiusType.TabIndex = 1
        '
        'UsrctlSelectArcID1
        '
        Me.UsrctlSelectArcID1.Location = New System.Drawing.Point(27, 78)
        Me.UsrctlSelectArcID1.Name = "UsrctlSelectArcID1"
        Me.UsrctlSelectArcID1.Size = New System.Drawing.Size(234, 25)
        Me.UsrctlSelectArcID1.TabIndex = 3
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(6, 57)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(266, 131)
        Me.UsrctlRefPointXY1.TabIndex = 2
        '
        'txtRadiusValue
        '
        Me.txtRadiusValue.Location = New System.Drawing.Point(170, 78)
        Me.txtRadiusValue.Name = "txtRadiusValue"
        Me.txtRadiusValue.Size = New System.Drawing.Size(90, 22)
        Me.txtRadiusValue.TabIndex = 4
        '
        'usrctlRadiusGrp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbRadius)
        Me.Name = "usrctlRadiusGrp"
        Me.Size = New System.Drawing.Size(287, 205)
        Me.gbRadius.ResumeLayout(False)
        Me.gbRadius.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbRadius As System.Windows.Forms.GroupBox
    Friend WithEvents lblRadiusType As System.Windows.Forms.Label
    Friend WithEvents cboRadiusType As System.Windows.Forms.ComboBox
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY
    Friend WithEvents UsrctlSelectArcID1 As SDMSProcessor.usrctlSelectArcID
    Friend WithEvents txtRadiusValue As System.Windows.Forms.TextBox

End Class
