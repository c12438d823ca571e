<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlAngleDMS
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
        Me.txtMinute = New System.Windows.Forms.TextBox
        Me.txtDegree = New System.Windows.Forms.TextBox
        Me.txtAngle = New System.Windows.Forms.TextBox
        Me.txtSecond = New System.Windows.Forms.TextBox
        Me.lblDegree = New System.Windows.Forms.Label
        Me.lblMinute = New System.Windows.Forms.Label
        Me.lblSecond = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtMinute
        '
        Me.txtMinute.Location = New System.Drawing.Point(55, 5)
        Me.txtMinute.Name = "txtMinute"
        Me.txtMinute.Size = New System.Drawing.Size(21, 22)
        Me.txtMinute.TabIndex = 17
        Me.txtMinute.Text = "0"
        '
        'txtDegree
        '
        Me.txtDegree.Location = New System.Drawing.Point(6, 5)
        Me.txtDegree.Name = "txtDegree"
        Me.txtDegree.Size = New System.Drawing.Size(31, 22)
        Me.txtDegree.TabIndex = 15
        Me.txtDegree.Text = "0"
        '
        'txtAngle
        '
        Me.txtAngle.Location = New System.Drawing.Point(7, 5)
        Me.txtAngle.Name = "txtAngle"
        Me.txtAngle.Size = New System.Drawing.Size(108, 22)
        Me.txtAngle.TabIndex = 19
        Me.txtAngle.Visible = False
        '
        'txtSecond
        '
        Me.txtSecond.Location = New System.Drawing.Point(91, 5)
        Me.txtSecond.Name = "txtSecond"
        Me.txtSecond.Size = New System.Drawing.Size(45, 22)
        Me.txtSecond.TabIndex = 20
        Me.txtSecond.Text = "0.00"
        '
        'lblDegree
        '
        Me.lblDegree.AutoSize = True
        Me.lblDegree.Location = New System.Drawing.Point(39, 8)
        Me.lblDegree.Name = "lblDegree"
        Me.lblDegree.Size = New System.Drawing.Size(14, 17)
        Me.lblDegree.TabIndex = 16
        Me.lblDegree.Text = "°"
        '
        'lblMinute
        '
        Me.lblMinute.AutoSize = True
        Me.lblMinute.Location = New System.Drawing.Point(78, 8)
        Me.lblMinute.Name = "lblMinute"
        Me.lblMinute.Size = New System.Drawing.Size(11, 17)
        Me.lblMinute.TabIndex = 18
        Me.lblMinute.Text = "'"
        '
        'lblSecond
        '
        Me.lblSecond.AutoSize = True
        Me.lblSecond.Location = New System.Drawing.Point(138, 8)
        Me.lblSecond.Name = "lblSecond"
        Me.lblSecond.Size = New System.Drawing.Size(13, 17)
        Me.lblSecond.TabIndex = 21
        Me.lblSecond.Text = """"
        '
        'usrctlAngleDMS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.lblSecond)
        Me.Controls.Add(Me.lblMinute)
        Me.Controls.Add(Me.lblDegree)
        Me.Controls.Add(Me.txtSecond)
        Me.Controls.Add(Me.txtDegree)
        Me.Controls.Add(Me.txtMinute)
        Me.Controls.Add(Me.txtAngle)
        Me.Name = "usrctlAngleDMS"
        Me.Size = New System.Drawing.Size(159, 33)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtMinute As System.Windows.Forms.TextBox
    Friend WithEvents txtDegree As System.Windows.Forms.TextBox
    Friend WithEvents txtAngle As System.Windows.Forms.TextBox
    Friend WithEvents txtSecond As System.Windows.Forms.TextBox
    Friend WithEvents lblDegree As System.Windows.Forms.Label
    Friend WithEvents lblMinute As System.Windows.Forms.Label
    Friend WithEvents lblSecond As System.Windows.Forms.Label

End Class
