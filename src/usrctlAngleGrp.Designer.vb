<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlAngleGrp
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
        Me.gbAngle = New System.Windows.Forms.GroupBox()
        Me.lblSecond = New System.Windows.Forms.Label()
        Me.lblAngleType = New System.Windows.Forms.Label()
        Me.cboAngleType = New System.Windows.Forms.ComboBox()
        Me.lblMinute = New System.Windows.Forms.Label()
        Me.lblDegree = New System.Windows.Forms.Label()
        Me.txtSecond = New System.Windows.Forms.TextBox()
        Me.cboEW = New System.Windows.Forms.ComboBox()
        Me.txtAngle = New System.Windows.Forms.TextBox()
        Me.cboNS = New System.Windows.Forms.ComboBox()
        Me.txtDegree = New System.Windows.Forms.TextBox()
        Me.txtMinute = New System.Windows.Forms.TextBox()
        Me.UsrctlSelectPointID1 = New SDMSProcessor.usrctlSelectPointID()
        Me.gbAngle.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbAngle
        '
        Me.gbAngle.Controls.Add(Me.lblSecond)
        Me.gbAngle.Controls.Add(Me.lblAngleType)
        Me.gbAngle.Controls.Add(Me.cboAngleType)
        Me.gbAngle.Controls.Add(Me.lblMinute)
        Me.gbAngle.Controls.Add(Me.lblDegree)
        Me.gbAngle.Controls.Add(Me.txtSecond)
        Me.gbAngle.Controls.Add(Me.cboEW)
        Me.gbAngle.Controls.Add(Me.txtAngle)
        Me.gbAngle.Controls.Add(Me.cboNS)
        Me.gbAngle.Controls.Add(Me.txtDegree)
        Me.gbAngle.Controls.Add(Me.txtMinute)
        Me.gbAngle.Controls.Add(Me.UsrctlSelectPointID1)
        Me.gbAngle.Location = New System.Drawing.Point(3, 3)
        Me.gbAngle.Name = "gbAngle"
        Me.gbAngle.Size = New System.Drawing.Size(232, 84)
        Me.gbAngle.TabIndex = 0
        Me.gbAngle.TabStop = False
        Me.gbAngle.Text = "Angle"
        '
        'lblSecond
        '
        Me.lblSecond.AutoSize = True
        Me.lblSecond.Location = New System.Drawing.Point(171, 51)
        Me.lblSecond.Name = "lblSecond"
        Me.lblSecond.Size = New System.Drawing.Size(13, 17)
        Me.lblSecond.TabIndex = 10
        Me.lblSecond.Text = """"
        '
        'lblAngleType
        '
        Me.lblAngleType.AutoSize = True
        Me.lblAngleType.Location = New System.Drawing.Point(6, 20)
        Me.lblAngleType.Name = "lblAngleType"
        Me.lblAngleType.Size = New System.Drawing.Size(84, 17)
        Me.lblAngleType.TabIndex = 0
        Me.lblAngleType.Text = "Angle Type:"
        '
        'cboAngleType
        '
        Me.cboAngleType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAngleType.FormattingEnabled = True
        Me.cboAngleType.Location = New System.Drawing.Point(107, 16)
        Me.cboAngleType.Name = "cboAngleType"
        Me.cboAngleType.Size = New System.Drawing.Size(120, 24)
        Me.cboAngleType.TabIndex = 0
        '
        'lblMinute
        '
        Me.lblMinute.AutoSize = True
        Me.lblMinute.Location = New System.Drawing.Point(119, 51)
        Me.lblMinute.Name = "lblMinute"
        Me.lblMinute.Size = New System.Drawing.Size(11, 17)
        Me.lblMinute.TabIndex = 7
        Me.lblMinute.Text = "'"
        '
        'lblDegree
        '
        Me.lblDegree.AutoSize = True
        Me.lblDegree.Location = New System.Drawing.Point(80, 51)
        Me.lblDegree.Name = "lblDegree"
        Me.lblDegree.Size = New System.Drawing.Size(14, 17)
        Me.lblDegree.TabIndex = 4
        Me.lblDegree.Text = "°"
        '
        'txtSecond
        '
        Me.txtSecond.Location = New System.Drawing.Point(132, 48)
        Me.txtSecond.Name = "txtSecond"
        Me.txtSecond.Size = New System.Drawing.Size(45, 22)
        Me.txtSecond.TabIndex = 9
        Me.txtSecond.Text = "0.00"
        '
        'cboEW
        '
        Me.cboEW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEW.FormattingEnabled = True
        Me.cboEW.Location = New System.Drawing.Point(185, 47)
        Me.cboEW.Name = "cboEW"
        Me.cboEW.Size = New System.Drawing.Size(43, 24)
        Me.cboEW.TabIndex = 11
        '
        'txtAngle
        '
        Me.txtAngle.Location = New System.Drawing.Point(115, 47)
        Me.txtAngle.Name = "txtAngle"
        Me.txtAngle.Size = New System.Drawing.Size(108, 22)
        Me.txtAngle.TabIndex = 8
        '
        'cboNS
        '
        Me.cboNS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNS.FormattingEnabled = True
        Me.cboNS.Location = New System.Drawing.Point(4, 47)
        Me.cboNS.Name = "cboNS"
        Me.cboNS.Size = New System.Drawing.Size(43, 24)
        Me.cboNS.TabIndex = 1
        '
        'txtDegree
        '
        Me.txtDegree.Location = New System.Drawing.Point(47, 48)
        Me.txtDegree.Name = "txtDegree"
        Me.txtDegree.Size = New System.Drawing.Size(31, 22)
        Me.txtDegree.TabIndex = 3
        Me.txtDegree.Text = "0"
        '
        'txtMinute
        '
        Me.txtMinute.Location = New System.Drawing.Point(96, 48)
        Me.txtMinute.Name = "txtMinute"
        Me.txtMinute.Size = New System.Drawing.Size(21, 22)
        Me.txtMinute.TabIndex = 5
        Me.txtMinute.Text = "0"
        '
        'UsrctlSelectPointID1
        '
        Me.UsrctlSelectPointID1.Location = New System.Drawing.Point(6, 47)
        Me.UsrctlSelectPointID1.Name = "UsrctlSelectPointID1"
        Me.UsrctlSelectPointID1.Size = New System.Drawing.Size(217, 25)
        Me.UsrctlSelectPointID1.TabIndex = 2
        '
        'usrctlAngleGrp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbAngle)
        Me.Name = "usrctlAngleGrp"
        Me.Size = New System.Drawing.Size(236, 92)
        Me.gbAngle.ResumeLayout(False)
        Me.gbAngle.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbAngle As System.Windows.Forms.GroupBox
    Friend WithEvents lblAngleType As System.Windows.Forms.Label
    Friend WithEvents txtAngle As System.Windows.Forms.TextBox
    Friend WithEvents cboAngleType As System.Windows.Forms.ComboBox
    Friend WithEvents cboNS As System.Windows.Forms.ComboBox
    Friend WithEvents cboEW As System.Windows.Forms.ComboBox
    Friend WithEvents lblDegree As System.Windows.Forms.Label
    Friend WithEvents txtSecond As System.Windows.Forms.TextBox
    Friend WithEvents txtMinute As System.Windows.Forms.TextBox
    Friend WithEvents txtDegree As System.Windows.Forms.TextBox
    Friend WithEvents lblSecond As System.Windows.Forms.Label
    Friend WithEvents lblMinute As System.Windows.Forms.Label
    Friend WithEvents UsrctlSelectPointID1 As usrctlSelectPointID

End Class
