<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlGMCode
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
        Me.lblCode = New System.Windows.Forms.Label
        Me.cboGMCode = New System.Windows.Forms.ComboBox
        Me.lblGMCode = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(3, 5)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(71, 17)
        Me.lblCode.TabIndex = 0
        Me.lblCode.Text = "GM Code:"
        '
        'cboGMCode
        '
        Me.cboGMCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGMCode.FormattingEnabled = True
        Me.cboGMCode.Items.AddRange(New Object() {"Point", "Curve"})
        Me.cboGMCode.Location = New System.Drawing.Point(80, 2)
        Me.cboGMCode.Name = "cboGMCode"
        Me.cboGMCode.Size = New System.Drawing.Size(77, 24)
        Me.cboGMCode.TabIndex = 1
        '
        'lblGMCode
        '
        Me.lblGMCode.AutoSize = True
        Me.lblGMCode.Location = New System.Drawing.Point(86, 6)
        Me.lblGMCode.Name = "lblGMCode"
        Me.lblGMCode.Size = New System.Drawing.Size(12, 17)
        Me.lblGMCode.TabIndex = 2
        Me.lblGMCode.Text = " "
        Me.lblGMCode.Visible = False
        '
        'usrctlGMCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.lblGMCode)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.cboGMCode)
        Me.Name = "usrctlGMCode"
        Me.Size = New System.Drawing.Size(163, 31)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents cboGMCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblGMCode As System.Windows.Forms.Label

End Class
