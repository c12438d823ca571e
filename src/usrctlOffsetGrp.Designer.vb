<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlOffsetGrp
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
        Me.gbOffset = New System.Windows.Forms.GroupBox
        Me.UsrctlRefPointXY1 = New SDMSProcessor.usrctlRefPointXY
        Me.lblOffsetType = New System.Windows.Forms.Label
        Me.cboOffsetType = New System.Windows.Forms.ComboBox
        Me.gbOffset.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbOffset
        '
        Me.gbOffset.Controls.Add(Me.UsrctlRefPointXY1)
        Me.gbOffset.Controls.Add(Me.lblOffsetType)
        Me.gbOffset.Controls.Add(Me.cboOffsetType)
        Me.gbOffset.Location = New System.Drawing.Point(3, 3)
        Me.gbOffset.Name = "gbOffset"
        Me.gbOffset.Size = New System.Drawing.Size(276, 193)
        Me.gbOffset.TabIndex = 0
        Me.gbOffset.TabStop = False
        Me.gbOffset.Text = "Offset"
        '
        'UsrctlRefPointXY1
        '
        Me.UsrctlRefPointXY1.Location = New System.Drawing.Point(6, 57)
        Me.UsrctlRefPointXY1.Name = "UsrctlRefPointXY1"
        Me.UsrctlRefPointXY1.Size = New System.Drawing.Size(266, 131)
        Me.UsrctlRefPointXY1.TabIndex = 2
        '
        'lblOffsetType
        '
        Me.lblOffsetType.AutoSize = True
        Me.lblOffsetType.Location = New System.Drawing.Point(25, 26)
        Me.lblOffsetType.Name = "lblOffsetType"
        Me.lblOffsetType.Size = New System.Drawing.Size(86, 17)
        Me.lblOffsetType.TabIndex = 0
        Me.lblOffsetType.Text = "Offset Type:"
        '
        'cboOffsetType
        '
        Me.cboOffsetType.FormattingEnabled = True
        Me.cboOffsetType.Location = New System.Drawing.Point(138, 25)
        Me.cboOffsetType.Name = "cboOffsetType"
        Me.cboOffsetType.Size = New System.Drawing.Size(127, 24)
        Me.cboOffsetType.TabIndex = 1
        '
        'usrctlOffsetGrp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbOffset)
        Me.Name = "usrctlOffsetGrp"
        Me.Size = New System.Drawing.Size(287, 205)
        Me.gbOffset.ResumeLayout(False)
        Me.gbOffset.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbOffset As System.Windows.Forms.GroupBox
    Friend WithEvents lblOffsetType As System.Windows.Forms.Label
    Friend WithEvents cboOffsetType As System.Windows.Forms.ComboBox
    Friend WithEvents UsrctlRefPointXY1 As SDMSProcessor.usrctlRefPointXY

End Class
