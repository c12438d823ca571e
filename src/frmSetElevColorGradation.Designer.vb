<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetElevColorGradation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.cmdOptionsCancel = New System.Windows.Forms.Button()
        Me.cmdOptionsOK = New System.Windows.Forms.Button()
        Me.cdlOptions3DColor = New System.Windows.Forms.ColorDialog()
        Me.UsrctlRangeColor10 = New SDMSProcessor.usrctlRangeColor()
        Me.UsrctlRangeColor9 = New SDMSProcessor.usrctlRangeColor()
        Me.UsrctlRangeColor8 = New SDMSProcessor.usrctlRangeColor()
        Me.UsrctlRangeColor7 = New SDMSProcessor.usrctlRangeColor()
        Me.UsrctlRangeColor6 = New SDMSProcessor.usrctlRangeColor()
        Me.UsrctlRangeColor5 = New SDMSProcessor.usrctlRangeColor()
        Me.UsrctlRangeColor4 = New SDMSProcessor.usrctlRangeColor()
        Me.UsrctlRangeColor3 = New SDMSProcessor.usrctlRangeColor()
        Me.UsrctlRangeColor2 = New SDMSProcessor.usrctlRangeColor()
        Me.UsrctlRangeColor1 = New SDMSProcessor.usrctlRangeColor()
        Me.SuspendLayout()
        '
        'cmdOptionsCancel
        '
        Me.cmdOptionsCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOptionsCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOptionsCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOptionsCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOptionsCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOptionsCancel.Location = New System.Drawing.Point(165, 326)
        Me.cmdOptionsCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdOptionsCancel.Name = "cmdOptionsCancel"
        Me.cmdOptionsCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOptionsCancel.Size = New System.Drawing.Size(76, 30)
        Me.cmdOptionsCancel.TabIndex = 11
        Me.cmdOptionsCancel.Text = "&Cancel"
        Me.cmdOptionsCancel.UseVisualStyleBackColor = False
        '
        'cmdOptionsOK
        '
        Me.cmdOptionsOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOptionsOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOptionsOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOptionsOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOptionsOK.Location = New System.Drawing.Point(66, 326)
        Me.cmdOptionsOK.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdOptionsOK.Name = "cmdOptionsOK"
        Me.cmdOptionsOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOptionsOK.Size = New System.Drawing.Size(76, 30)
        Me.cmdOptionsOK.TabIndex = 10
        Me.cmdOptionsOK.Text = "&OK"
        Me.cmdOptionsOK.UseVisualStyleBackColor = False
        '
        'UsrctlRangeColor10
        '
        Me.UsrctlRangeColor10.Location = New System.Drawing.Point(12, 284)
        Me.UsrctlRangeColor10.Name = "UsrctlRangeColor10"
        Me.UsrctlRangeColor10.Size = New System.Drawing.Size(300, 30)
        Me.UsrctlRangeColor10.TabIndex = 9
        '
        'UsrctlRangeColor9
        '
        Me.UsrctlRangeColor9.Location = New System.Drawing.Point(12, 254)
        Me.UsrctlRangeColor9.Name = "UsrctlRangeColor9"
        Me.UsrctlRangeColor9.Size = New System.Drawing.Size(300, 30)
        Me.UsrctlRangeColor9.TabIndex = 8
        '
        'UsrctlRangeColor8
        '
        Me.UsrctlRangeColor8.Location = New System.Drawing.Point(12, 224)
        Me.UsrctlRangeColor8.Name = "UsrctlRangeColor8"
        Me.UsrctlRangeColor8.Size = New System.Drawing.Size(300, 30)
        Me.UsrctlRangeColor8.TabIndex = 7
        '
        'UsrctlRangeColor7
        '
        Me.UsrctlRangeColor7.Location = New System.Drawing.Point(12, 194)
        Me.UsrctlRangeColor7.Name = "UsrctlRangeColor7"
        Me.UsrctlRangeColor7.Size = New System.Drawing.Size(300, 30)
        Me.UsrctlRangeColor7.TabIndex = 6
        '
        'UsrctlRangeColor6
        '
        Me.UsrctlRangeColor6.Location = New System.Drawing.Point(12, 164)
        Me.UsrctlRangeColor6.Name = "UsrctlRangeColor6"
        Me.UsrctlRangeColor6.Size = New System.Drawing.Size(300, 30)
        Me.UsrctlRangeColor6.TabIndex = 5
        '
        'UsrctlRangeColor5
        '
        Me.UsrctlRangeColor5.Location = New System.Drawing.Point(12, 134)
        Me.UsrctlRangeColor5.Name = "UsrctlRangeColor5"
        Me.UsrctlRangeColor5.Size = New System.Drawing.Size(300, 30)
        Me.UsrctlRangeColor5.TabIndex = 4
        '
        'UsrctlRangeColor4
        '
        Me.UsrctlRangeColor4.Location = New System.Drawing.Point(12, 104)
        Me.UsrctlRangeColor4.Name = "UsrctlRangeColor4"
        Me.UsrctlRangeColor4.Size = New System.Drawing.Size(300, 30)
        Me.UsrctlRangeColor4.TabIndex = 3
        '
        'UsrctlRangeColor3
        '
        Me.UsrctlRangeColor3.Location = New System.Drawing.Point(12, 74)
        Me.UsrctlRangeColor3.Name = "UsrctlRangeColor3"
        Me.UsrctlRangeColor3.Size = New System.Drawing.Size(300, 30)
        Me.UsrctlRangeColor3.TabIndex = 2
        '
        'UsrctlRangeColor2
        '
        Me.UsrctlRangeColor2.Location = New System.Drawing.Point(12, 44)
        Me.UsrctlRangeColor2.Name = "UsrctlRangeColor2"
        Me.UsrctlRangeColor2.Size = New System.Drawing.Size(300, 30)
        Me.UsrctlRangeColor2.TabIndex = 1
        '
        'UsrctlRangeColor1
        '
        Me.UsrctlRangeColor1.Location = New System.Drawing.Point(12, 14)
        Me.UsrctlRangeColor1.Name = "UsrctlRangeColor1"
        Me.UsrctlRangeColor1.Size = New System.Drawing.Size(300, 30)
        Me.UsrctlRangeColor1.TabIndex = 0
        '
        'frmSetElevColorGradation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(329, 375)
        Me.Controls.Add(Me.UsrctlRangeColor10)
        Me.Controls.Add(Me.UsrctlRangeColor9)
        Me.Controls.Add(Me.UsrctlRangeColor8)
        Me.Controls.Add(Me.UsrctlRangeColor7)
        Me.Controls.Add(Me.UsrctlRangeColor6)
        Me.Controls.Add(Me.UsrctlRangeColor5)
        Me.Controls.Add(Me.UsrctlRangeColor4)
        Me.Controls.Add(Me.UsrctlRangeColor3)
        Me.Controls.Add(Me.UsrctlRangeColor2)
        Me.Controls.Add(Me.UsrctlRangeColor1)
        Me.Controls.Add(Me.cmdOptionsCancel)
        Me.Controls.Add(Me.cmdOptionsOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetElevColorGradation"
        Me.Text = "Set Elevation Color Gradation"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdOptionsCancel As System.Windows.Forms.Button
    Public WithEvents cmdOptionsOK As System.Windows.Forms.Button
    Friend WithEvents cdlOptions3DColor As System.Windows.Forms.ColorDialog
    Friend WithEvents UsrctlRangeColor1 As SDMSProcessor.usrctlRangeColor
    Friend WithEvents UsrctlRangeColor2 As SDMSProcessor.usrctlRangeColor
    Friend WithEvents UsrctlRangeColor3 As SDMSProcessor.usrctlRangeColor
    Friend WithEvents UsrctlRangeColor4 As SDMSProcessor.usrctlRangeColor
    Friend WithEvents UsrctlRangeColor5 As SDMSProcessor.usrctlRangeColor
    Friend WithEvents UsrctlRangeColor6 As SDMSProcessor.usrctlRangeColor
    Friend WithEvents UsrctlRangeColor7 As SDMSProcessor.usrctlRangeColor
    Friend WithEvents UsrctlRangeColor8 As SDMSProcessor.usrctlRangeColor
    Friend WithEvents UsrctlRangeColor9 As SDMSProcessor.usrctlRangeColor
    Friend WithEvents UsrctlRangeColor10 As SDMSProcessor.usrctlRangeColor
End Class
