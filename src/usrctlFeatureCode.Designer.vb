<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlFeatureCode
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
        Me.cboFeatureCode = New System.Windows.Forms.ComboBox
        Me.lblFeatureCode = New System.Windows.Forms.Label
        Me.lblOption = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cboFeatureCode
        '
        Me.cboFeatureCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeatureCode.FormattingEnabled = True
        Me.cboFeatureCode.Location = New System.Drawing.Point(107, 4)
        Me.cboFeatureCode.Name = "cboFeatureCode"
        Me.cboFeatureCode.Size = New System.Drawing.Size(359, 24)
        Me.cboFeatureCode.TabIndex = 0
        '
        'lblFeatureCode
        '
        Me.lblFeatureCode.AutoSize = True
        Me.lblFeatureCode.Location = New System.Drawing.Point(2, 5)
        Me.lblFeatureCode.Name = "lblFeatureCode"
        Me.lblFeatureCode.Size = New System.Drawing.Size(98, 17)
        Me.lblFeatureCode.TabIndex = 0
        Me.lblFeatureCode.Text = "Feature Code:"
        '
        'lblOption
        '
        Me.lblOption.AutoSize = True
        Me.lblOption.Location = New System.Drawing.Point(114, 7)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(0, 17)
        Me.lblOption.TabIndex = 1
        Me.lblOption.Visible = False
        '
        'usrctlFeatureCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.lblOption)
        Me.Controls.Add(Me.lblFeatureCode)
        Me.Controls.Add(Me.cboFeatureCode)
        Me.Name = "usrctlFeatureCode"
        Me.Size = New System.Drawing.Size(477, 34)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboFeatureCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblFeatureCode As System.Windows.Forms.Label
    Friend WithEvents lblOption As System.Windows.Forms.Label

End Class
