<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlAlignStaRng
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
        Me.chkEnterActiveBegin = New System.Windows.Forms.CheckBox
        Me.cboAlignment = New System.Windows.Forms.ComboBox
        Me.lblBegSta = New System.Windows.Forms.Label
        Me.txtBegSta = New System.Windows.Forms.TextBox
        Me.gbAlignment = New System.Windows.Forms.GroupBox
        Me.lblEndSta = New System.Windows.Forms.Label
        Me.txtEndSta = New System.Windows.Forms.TextBox
        Me.chkDigitizeActiveBegin = New System.Windows.Forms.CheckBox
        Me.chkDigitizeActiveEnd = New System.Windows.Forms.CheckBox
        Me.chkEnterActiveEnd = New System.Windows.Forms.CheckBox
        Me.gbAlignment.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkEnterActiveBegin
        '
        Me.chkEnterActiveBegin.AutoSize = True
        Me.chkEnterActiveBegin.Location = New System.Drawing.Point(65, 28)
        Me.chkEnterActiveBegin.Name = "chkEnterActiveBegin"
        Me.chkEnterActiveBegin.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterActiveBegin.TabIndex = 5
        Me.chkEnterActiveBegin.UseVisualStyleBackColor = True
        Me.chkEnterActiveBegin.Visible = False
        '
        'cboAlignment
        '
        Me.cboAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlignment.FormattingEnabled = True
        Me.cboAlignment.Location = New System.Drawing.Point(120, 25)
        Me.cboAlignment.Name = "cboAlignment"
        Me.cboAlignment.Size = New System.Drawing.Size(191, 24)
        Me.cboAlignment.TabIndex = 4
        '
        'lblBegSta
        '
        Me.lblBegSta.AutoSize = True
        Me.lblBegSta.Location = New System.Drawing.Point(8, 65)
        Me.lblBegSta.Name = "lblBegSta"
        Me.lblBegSta.Size = New System.Drawing.Size(177, 17)
        Me.lblBegSta.TabIndex = 2
        Me.lblBegSta.Text = "Select/Enter Begin Station:"
        '
        'txtBegSta
        '
        Me.txtBegSta.Location = New System.Drawing.Point(191, 62)
        Me.txtBegSta.Name = "txtBegSta"
        Me.txtBegSta.Size = New System.Drawing.Size(121, 22)
        Me.txtBegSta.TabIndex = 1
        '
        'gbAlignment
        '
        Me.gbAlignment.Controls.Add(Me.chkEnterActiveEnd)
        Me.gbAlignment.Controls.Add(Me.chkDigitizeActiveEnd)
        Me.gbAlignment.Controls.Add(Me.lblEndSta)
        Me.gbAlignment.Controls.Add(Me.txtEndSta)
        Me.gbAlignment.Controls.Add(Me.chkEnterActiveBegin)
        Me.gbAlignment.Controls.Add(Me.cboAlignment)
        Me.gbAlignment.Controls.Add(Me.chkDigitizeActiveBegin)
        Me.gbAlignment.Controls.Add(Me.lblBegSta)
        Me.gbAlignment.Controls.Add(Me.txtBegSta)
        Me.gbAlignment.Location = New System.Drawing.Point(3, 3)
        Me.gbAlignment.Name = "gbAlignment"
        Me.gbAlignment.Size = New System.Drawing.Size(322, 127)
        Me.gbAlignment.TabIndex = 1
        Me.gbAlignment.TabStop = False
        Me.gbAlignment.Text = "Select Alignment"
        Me.gbAlignment.UseCompatibleTextRendering = True
        '
        'lblEndSta
        '
        Me.lblEndSta.AutoSize = True
        Me.lblEndSta.Location = New System.Drawing.Point(9, 96)
        Me.lblEndSta.Name = "lblEndSta"
        Me.lblEndSta.Size = New System.Drawing.Size(166, 17)
        Me.lblEndSta.TabIndex = 7
        Me.lblEndSta.Text = "Select/Enter End Station:"
        '
        'txtEndSta
        '
        Me.txtEndSta.Location = New System.Drawing.Point(191, 93)
        Me.txtEndSta.Name = "txtEndSta"
        Me.txtEndSta.Size = New System.Drawing.Size(121, 22)
        Me.txtEndSta.TabIndex = 6
        '
        'chkDigitizeActiveBegin
        '
        Me.chkDigitizeActiveBegin.AutoSize = True
        Me.chkDigitizeActiveBegin.Location = New System.Drawing.Point(16, 28)
        Me.chkDigitizeActiveBegin.Name = "chkDigitizeActiveBegin"
        Me.chkDigitizeActiveBegin.Size = New System.Drawing.Size(18, 17)
        Me.chkDigitizeActiveBegin.TabIndex = 3
        Me.chkDigitizeActiveBegin.UseVisualStyleBackColor = True
        Me.chkDigitizeActiveBegin.Visible = False
        '
        'chkDigitizeActiveEnd
        '
        Me.chkDigitizeActiveEnd.AutoSize = True
        Me.chkDigitizeActiveEnd.Location = New System.Drawing.Point(39, 28)
        Me.chkDigitizeActiveEnd.Name = "chkDigitizeActiveEnd"
        Me.chkDigitizeActiveEnd.Size = New System.Drawing.Size(18, 17)
        Me.chkDigitizeActiveEnd.TabIndex = 8
        Me.chkDigitizeActiveEnd.UseVisualStyleBackColor = True
        Me.chkDigitizeActiveEnd.Visible = False
        '
        'chkEnterActiveEnd
        '
        Me.chkEnterActiveEnd.AutoSize = True
        Me.chkEnterActiveEnd.Location = New System.Drawing.Point(89, 28)
        Me.chkEnterActiveEnd.Name = "chkEnterActiveEnd"
        Me.chkEnterActiveEnd.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterActiveEnd.TabIndex = 9
        Me.chkEnterActiveEnd.UseVisualStyleBackColor = True
        Me.chkEnterActiveEnd.Visible = False
        '
        'usrctlAlignStaRng
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbAlignment)
        Me.Name = "usrctlAlignStaRng"
        Me.Size = New System.Drawing.Size(330, 137)
        Me.gbAlignment.ResumeLayout(False)
        Me.gbAlignment.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkEnterActiveBegin As System.Windows.Forms.CheckBox
    Friend WithEvents cboAlignment As System.Windows.Forms.ComboBox
    Friend WithEvents lblBegSta As System.Windows.Forms.Label
    Friend WithEvents txtBegSta As System.Windows.Forms.TextBox
    Friend WithEvents gbAlignment As System.Windows.Forms.GroupBox
    Friend WithEvents lblEndSta As System.Windows.Forms.Label
    Friend WithEvents txtEndSta As System.Windows.Forms.TextBox
    Friend WithEvents chkDigitizeActiveBegin As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnterActiveEnd As System.Windows.Forms.CheckBox
    Friend WithEvents chkDigitizeActiveEnd As System.Windows.Forms.CheckBox

End Class
