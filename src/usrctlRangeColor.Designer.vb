<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlRangeColor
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
        Me.chkRange = New System.Windows.Forms.CheckBox
        Me.txtHigh = New System.Windows.Forms.TextBox
        Me.txtLow = New System.Windows.Forms.TextBox
        Me.btnColor = New System.Windows.Forms.Button
        Me.cdlColor = New System.Windows.Forms.ColorDialog
        Me.SuspendLayout()
        '
        'chkRange
        '
        Me.chkRange.AutoSize = True
        Me.chkRange.Location = New System.Drawing.Point(5, 4)
        Me.chkRange.Name = "chkRange"
        Me.chkRange.Size = New System.Drawing.Size(96, 21)
        Me.chkRange.TabIndex = 0
        Me.chkRange.Text = "Range 10:"
        Me.chkRange.UseVisualStyleBackColor = True
        '
        'txtHigh
        '
        Me.txtHigh.Location = New System.Drawing.Point(173, 4)
        Me.txtHigh.Name = "txtHigh"
        Me.txtHigh.Size = New System.Drawing.Size(66, 22)
        Me.txtHigh.TabIndex = 2
        '
        'txtLow
        '
        Me.txtLow.Location = New System.Drawing.Point(103, 4)
        Me.txtLow.Name = "txtLow"
        Me.txtLow.Size = New System.Drawing.Size(66, 22)
        Me.txtLow.TabIndex = 1
        '
        'btnColor
        '
        Me.btnColor.BackColor = System.Drawing.SystemColors.Control
        Me.btnColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnColor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnColor.Location = New System.Drawing.Point(242, 3)
        Me.btnColor.Margin = New System.Windows.Forms.Padding(2)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnColor.Size = New System.Drawing.Size(58, 25)
        Me.btnColor.TabIndex = 3
        Me.btnColor.UseVisualStyleBackColor = False
        '
        'usrctlRangeColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkRange)
        Me.Controls.Add(Me.txtHigh)
        Me.Controls.Add(Me.txtLow)
        Me.Controls.Add(Me.btnColor)
        Me.Name = "usrctlRangeColor"
        Me.Size = New System.Drawing.Size(300, 30)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkRange As System.Windows.Forms.CheckBox
    Friend WithEvents txtHigh As System.Windows.Forms.TextBox
    Friend WithEvents txtLow As System.Windows.Forms.TextBox
    Public WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents cdlColor As System.Windows.Forms.ColorDialog

End Class
