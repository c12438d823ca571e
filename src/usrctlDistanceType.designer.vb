<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlDistanceType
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
        Me.gbDistance = New System.Windows.Forms.GroupBox
        Me.chkEnterActive = New System.Windows.Forms.CheckBox
        Me.txtDistance = New System.Windows.Forms.TextBox
        Me.lblDistType = New System.Windows.Forms.Label
        Me.cboDistanceType = New System.Windows.Forms.ComboBox
        Me.lblDistance = New System.Windows.Forms.Label
        Me.gbDistance.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDistance
        '
        Me.gbDistance.Controls.Add(Me.chkEnterActive)
        Me.gbDistance.Controls.Add(Me.txtDistance)
        Me.gbDistance.Controls.Add(Me.lblDistType)
        Me.gbDistance.Controls.Add(Me.cboDistanceType)
        Me.gbDistance.Controls.Add(Me.lblDistance)
        Me.gbDistance.Location = New System.Drawing.Point(3, 3)
        Me.gbDistance.Name = "gbDistance"
        Me.gbDistance.Size = New System.Drawing.Size(248, 79)
        Me.gbDistance.TabIndex = 0
        Me.gbDistance.TabStop = False
        Me.gbDistance.Text = "Distance"
        '
        'chkEnterActive
        '
        Me.chkEnterActive.AutoSize = True
        Me.chkEnterActive.Location = New System.Drawing.Point(85, 52)
        Me.chkEnterActive.Name = "chkEnterActive"
        Me.chkEnterActive.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterActive.TabIndex = 4
        Me.chkEnterActive.UseVisualStyleBackColor = True
        Me.chkEnterActive.Visible = False
        '
        'txtDistance
        '
        Me.txtDistance.Location = New System.Drawing.Point(135, 47)
        Me.txtDistance.Name = "txtDistance"
        Me.txtDistance.Size = New System.Drawing.Size(100, 22)
        Me.txtDistance.TabIndex = 3
        '
        'lblDistType
        '
        Me.lblDistType.AutoSize = True
        Me.lblDistType.Location = New System.Drawing.Point(6, 20)
        Me.lblDistType.Name = "lblDistType"
        Me.lblDistType.Size = New System.Drawing.Size(103, 17)
        Me.lblDistType.TabIndex = 0
        Me.lblDistType.Text = "Distance Type:"
        '
        'cboDistanceType
        '
        Me.cboDistanceType.FormattingEnabled = True
        Me.cboDistanceType.Location = New System.Drawing.Point(134, 17)
        Me.cboDistanceType.Name = "cboDistanceType"
        Me.cboDistanceType.Size = New System.Drawing.Size(100, 24)
        Me.cboDistanceType.TabIndex = 1
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(6, 49)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(67, 17)
        Me.lblDistance.TabIndex = 2
        Me.lblDistance.Text = "Distance:"
        '
        'usrctlDistanceType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbDistance)
        Me.Name = "usrctlDistanceType"
        Me.Size = New System.Drawing.Size(258, 91)
        Me.gbDistance.ResumeLayout(False)
        Me.gbDistance.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbDistance As System.Windows.Forms.GroupBox
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents txtDistance As System.Windows.Forms.TextBox
    Friend WithEvents lblDistType As System.Windows.Forms.Label
    Friend WithEvents cboDistanceType As System.Windows.Forms.ComboBox
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox

End Class
