<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlElevMethod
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
        Me.lblElevMethod = New System.Windows.Forms.Label
        Me.cboElevMethod = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'lblElevMethod
        '
        Me.lblElevMethod.AutoSize = True
        Me.lblElevMethod.Location = New System.Drawing.Point(-2, 4)
        Me.lblElevMethod.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblElevMethod.Name = "lblElevMethod"
        Me.lblElevMethod.Size = New System.Drawing.Size(93, 13)
        Me.lblElevMethod.TabIndex = 0
        Me.lblElevMethod.Text = "Elevation Method:"
        '
        'cboElevMethod
        '
        Me.cboElevMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboElevMethod.FormattingEnabled = True
        Me.cboElevMethod.Location = New System.Drawing.Point(110, 2)
        Me.cboElevMethod.Margin = New System.Windows.Forms.Padding(2)
        Me.cboElevMethod.Name = "cboElevMethod"
        Me.cboElevMethod.Size = New System.Drawing.Size(74, 21)
        Me.cboElevMethod.TabIndex = 1
        '
        'usrctlElevMethod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.cboElevMethod)
        Me.Controls.Add(Me.lblElevMethod)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "usrctlElevMethod"
        Me.Size = New System.Drawing.Size(184, 23)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblElevMethod As System.Windows.Forms.Label
    Friend WithEvents cboElevMethod As System.Windows.Forms.ComboBox

End Class
