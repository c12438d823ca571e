<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlAlignSta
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
        Me.gbAlignment = New System.Windows.Forms.GroupBox
        Me.chkEnterActive = New System.Windows.Forms.CheckBox
        Me.chkDigitizeActive = New System.Windows.Forms.CheckBox
        Me.cboAlignment = New System.Windows.Forms.ComboBox
        Me.lblStation = New System.Windows.Forms.Label
        Me.txtStation = New System.Windows.Forms.TextBox
        Me.gbAlignment.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbAlignment
        '
        Me.gbAlignment.Controls.Add(Me.chkEnterActive)
        Me.gbAlignment.Controls.Add(Me.chkDigitizeActive)
        Me.gbAlignment.Controls.Add(Me.cboAlignment)
        Me.gbAlignment.Controls.Add(Me.lblStation)
        Me.gbAlignment.Controls.Add(Me.txtStation)
        Me.gbAlignment.Location = New System.Drawing.Point(3, 3)
        Me.gbAlignment.Name = "gbAlignment"
        Me.gbAlignment.Size = New System.Drawing.Size(224, 74)
        Me.gbAlignment.TabIndex = 0
        Me.gbAlignment.TabStop = False
        Me.gbAlignment.Text = "Select Alignment"
        Me.gbAlignment.UseCompatibleTextRendering = True
        '
        'chkEnterActive
        '
        Me.chkEnterActive.AutoSize = True
        Me.chkEnterActive.Location = New System.Drawing.Point(150, 0)
        Me.chkEnterActive.Name = "chkEnterActive"
        Me.chkEnterActive.Size = New System.Drawing.Size(15, 14)
        Me.chkEnterActive.TabIndex = 3
        Me.chkEnterActive.UseVisualStyleBackColor = True
        Me.chkEnterActive.Visible = False
        '
        'chkDigitizeActive
        '
        Me.chkDigitizeActive.AutoSize = True
        Me.chkDigitizeActive.Location = New System.Drawing.Point(170, 0)
        Me.chkDigitizeActive.Name = "chkDigitizeActive"
        Me.chkDigitizeActive.Size = New System.Drawing.Size(15, 14)
        Me.chkDigitizeActive.TabIndex = 4
        Me.chkDigitizeActive.UseVisualStyleBackColor = True
        Me.chkDigitizeActive.Visible = False
        '
        'cboAlignment
        '
        Me.cboAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlignment.FormattingEnabled = True
        Me.cboAlignment.Location = New System.Drawing.Point(8, 18)
        Me.cboAlignment.Name = "cboAlignment"
        Me.cboAlignment.Size = New System.Drawing.Size(208, 21)
        Me.cboAlignment.TabIndex = 0
        '
        'lblStation
        '
        Me.lblStation.AutoSize = True
        Me.lblStation.Location = New System.Drawing.Point(6, 48)
        Me.lblStation.Name = "lblStation"
        Me.lblStation.Size = New System.Drawing.Size(110, 13)
        Me.lblStation.TabIndex = 1
        Me.lblStation.Text = "Select/Enter Station:"
        '
        'txtStation
        '
        Me.txtStation.Location = New System.Drawing.Point(120, 45)
        Me.txtStation.Name = "txtStation"
        Me.txtStation.Size = New System.Drawing.Size(96, 20)
        Me.txtStation.TabIndex = 2
        '
        'usrctlAlignSta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbAlignment)
        Me.Name = "usrctlAlignSta"
        Me.Size = New System.Drawing.Size(230, 80)
        Me.gbAlignment.ResumeLayout(False)
        Me.gbAlignment.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbAlignment As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkDigitizeActive As System.Windows.Forms.CheckBox
    Friend WithEvents cboAlignment As System.Windows.Forms.ComboBox
    Friend WithEvents lblStation As System.Windows.Forms.Label
    Friend WithEvents txtStation As System.Windows.Forms.TextBox

End Class
