<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlVertAngle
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
        Me.lblDegree = New System.Windows.Forms.Label()
        Me.lblVertAngle = New System.Windows.Forms.Label()
        Me.txtVertAngle = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblDegree
        '
        Me.lblDegree.AutoSize = True
        Me.lblDegree.Location = New System.Drawing.Point(204, 8)
        Me.lblDegree.Name = "lblDegree"
        Me.lblDegree.Size = New System.Drawing.Size(34, 17)
        Me.lblDegree.TabIndex = 2
        Me.lblDegree.Text = "Deg"
        '
        'lblVertAngle
        '
        Me.lblVertAngle.AutoSize = True
        Me.lblVertAngle.Location = New System.Drawing.Point(6, 7)
        Me.lblVertAngle.Name = "lblVertAngle"
        Me.lblVertAngle.Size = New System.Drawing.Size(99, 17)
        Me.lblVertAngle.TabIndex = 0
        Me.lblVertAngle.Text = "Vertical Angle:"
        '
        'txtVertAngle
        '
        Me.txtVertAngle.Location = New System.Drawing.Point(113, 5)
        Me.txtVertAngle.Name = "txtVertAngle"
        Me.txtVertAngle.Size = New System.Drawing.Size(84, 22)
        Me.txtVertAngle.TabIndex = 1
        '
        'usrctlVertAngle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.lblDegree)
        Me.Controls.Add(Me.lblVertAngle)
        Me.Controls.Add(Me.txtVertAngle)
        Me.Name = "usrctlVertAngle"
        Me.Size = New System.Drawing.Size(244, 32)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDegree As System.Windows.Forms.Label
    Friend WithEvents lblVertAngle As System.Windows.Forms.Label
    Friend WithEvents txtVertAngle As System.Windows.Forms.TextBox

End Class
