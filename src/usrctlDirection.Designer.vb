<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlDirection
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
        Me.gbDirection = New System.Windows.Forms.GroupBox
        Me.lbl2ndPt = New System.Windows.Forms.Label
        Me.lbl1stPt = New System.Windows.Forms.Label
        Me.lblEnterActive = New System.Windows.Forms.Label
        Me.lblDirectionType = New System.Windows.Forms.Label
        Me.cboDirectionType = New System.Windows.Forms.ComboBox
        Me.lblDegree = New System.Windows.Forms.Label
        Me.cboNS = New System.Windows.Forms.ComboBox
        Me.txtDegree = New System.Windows.Forms.TextBox
        Me.txtSecond = New System.Windows.Forms.TextBox
        Me.cboEW = New System.Windows.Forms.ComboBox
        Me.lblSecond = New System.Windows.Forms.Label
        Me.lblMinute = New System.Windows.Forms.Label
        Me.txtMinute = New System.Windows.Forms.TextBox
        Me.txtDirection = New System.Windows.Forms.TextBox
        Me.UsrctlSelectLineID1 = New SDMSProcessor.usrctlSelectLineID
        Me.UsrctlSelectPointID1 = New SDMSProcessor.usrctlSelectPointID
        Me.gbDirection.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDirection
        '
        Me.gbDirection.Controls.Add(Me.lbl2ndPt)
        Me.gbDirection.Controls.Add(Me.lbl1stPt)
        Me.gbDirection.Controls.Add(Me.lblEnterActive)
        Me.gbDirection.Controls.Add(Me.lblDirectionType)
        Me.gbDirection.Controls.Add(Me.cboDirectionType)
        Me.gbDirection.Controls.Add(Me.lblDegree)
        Me.gbDirection.Controls.Add(Me.cboNS)
        Me.gbDirection.Controls.Add(Me.txtDegree)
        Me.gbDirection.Controls.Add(Me.txtSecond)
        Me.gbDirection.Controls.Add(Me.cboEW)
        Me.gbDirection.Controls.Add(Me.lblSecond)
        Me.gbDirection.Controls.Add(Me.lblMinute)
        Me.gbDirection.Controls.Add(Me.txtMinute)
        Me.gbDirection.Controls.Add(Me.txtDirection)
        Me.gbDirection.Controls.Add(Me.UsrctlSelectLineID1)
        Me.gbDirection.Controls.Add(Me.UsrctlSelectPointID1)
        Me.gbDirection.Location = New System.Drawing.Point(3, 3)
        Me.gbDirection.Name = "gbDirection"
        Me.gbDirection.Size = New System.Drawing.Size(232, 84)
        Me.gbDirection.TabIndex = 0
        Me.gbDirection.TabStop = False
        Me.gbDirection.Text = "Direction"
        '
        'lbl2ndPt
        '
        Me.lbl2ndPt.AutoSize = True
        Me.lbl2ndPt.Location = New System.Drawing.Point(143, 0)
        Me.lbl2ndPt.Name = "lbl2ndPt"
        Me.lbl2ndPt.Size = New System.Drawing.Size(0, 17)
        Me.lbl2ndPt.TabIndex = 14
        Me.lbl2ndPt.Visible = False
        '
        'lbl1stPt
        '
        Me.lbl1stPt.AutoSize = True
        Me.lbl1stPt.Location = New System.Drawing.Point(114, -3)
        Me.lbl1stPt.Name = "lbl1stPt"
        Me.lbl1stPt.Size = New System.Drawing.Size(0, 17)
        Me.lbl1stPt.TabIndex = 13
        Me.lbl1stPt.Visible = False
        '
        'lblEnterActive
        '
        Me.lblEnterActive.AutoSize = True
        Me.lblEnterActive.Location = New System.Drawing.Point(77, -1)
        Me.lblEnterActive.Name = "lblEnterActive"
        Me.lblEnterActive.Size = New System.Drawing.Size(0, 17)
        Me.lblEnterActive.TabIndex = 12
        Me.lblEnterActive.Visible = False
        '
        'lblDirectionType
        '
        Me.lblDirectionType.AutoSize = True
        Me.lblDirectionType.Location = New System.Drawing.Point(6, 20)
        Me.lblDirectionType.Name = "lblDirectionType"
        Me.lblDirectionType.Size = New System.Drawing.Size(104, 17)
        Me.lblDirectionType.TabIndex = 1
        Me.lblDirectionType.Text = "Direction Type:"
        '
        'cboDirectionType
        '
        Me.cboDirectionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDirectionType.FormattingEnabled = True
        Me.cboDirectionType.Location = New System.Drawing.Point(107, 16)
        Me.cboDirectionType.Name = "cboDirectionType"
        Me.cboDirectionType.Size = New System.Drawing.Size(120, 24)
        Me.cboDirectionType.TabIndex = 0
        '
        'lblDegree
        '
        Me.lblDegree.AutoSize = True
        Me.lblDegree.Location = New System.Drawing.Point(80, 51)
        Me.lblDegree.Name = "lblDegree"
        Me.lblDegree.Size = New System.Drawing.Size(14, 17)
        Me.lblDegree.TabIndex = 5
        Me.lblDegree.Text = "°"
        '
        'cboNS
        '
        Me.cboNS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNS.FormattingEnabled = True
        Me.cboNS.Location = New System.Drawing.Point(4, 47)
        Me.cboNS.Name = "cboNS"
        Me.cboNS.Size = New System.Drawing.Size(43, 24)
        Me.cboNS.TabIndex = 3
        '
        'txtDegree
        '
        Me.txtDegree.Location = New System.Drawing.Point(47, 48)
        Me.txtDegree.Name = "txtDegree"
        Me.txtDegree.Size = New System.Drawing.Size(31, 22)
        Me.txtDegree.TabIndex = 4
        Me.txtDegree.Text = "0"
        '
        'txtSecond
        '
        Me.txtSecond.Location = New System.Drawing.Point(132, 48)
        Me.txtSecond.Name = "txtSecond"
        Me.txtSecond.Size = New System.Drawing.Size(45, 22)
        Me.txtSecond.TabIndex = 8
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
        'lblSecond
        '
        Me.lblSecond.AutoSize = True
        Me.lblSecond.Location = New System.Drawing.Point(171, 51)
        Me.lblSecond.Name = "lblSecond"
        Me.lblSecond.Size = New System.Drawing.Size(13, 17)
        Me.lblSecond.TabIndex = 10
        Me.lblSecond.Text = """"
        '
        'lblMinute
        '
        Me.lblMinute.AutoSize = True
        Me.lblMinute.Location = New System.Drawing.Point(116, 51)
        Me.lblMinute.Name = "lblMinute"
        Me.lblMinute.Size = New System.Drawing.Size(11, 17)
        Me.lblMinute.TabIndex = 7
        Me.lblMinute.Text = "'"
        '
        'txtMinute
        '
        Me.txtMinute.Location = New System.Drawing.Point(96, 48)
        Me.txtMinute.Name = "txtMinute"
        Me.txtMinute.Size = New System.Drawing.Size(21, 22)
        Me.txtMinute.TabIndex = 6
        Me.txtMinute.Text = "0"
        '
        'txtDirection
        '
        Me.txtDirection.Location = New System.Drawing.Point(115, 47)
        Me.txtDirection.Name = "txtDirection"
        Me.txtDirection.Size = New System.Drawing.Size(108, 22)
        Me.txtDirection.TabIndex = 1
        '
        'UsrctlSelectLineID1
        '
        Me.UsrctlSelectLineID1.Location = New System.Drawing.Point(4, 47)
        Me.UsrctlSelectLineID1.Name = "UsrctlSelectLineID1"
        Me.UsrctlSelectLineID1.Size = New System.Drawing.Size(219, 26)
        Me.UsrctlSelectLineID1.TabIndex = 9
        '
        'UsrctlSelectPointID1
        '
        Me.UsrctlSelectPointID1.Location = New System.Drawing.Point(6, 47)
        Me.UsrctlSelectPointID1.Name = "UsrctlSelectPointID1"
        Me.UsrctlSelectPointID1.Size = New System.Drawing.Size(217, 25)
        Me.UsrctlSelectPointID1.TabIndex = 22
        '
        'usrctlDirection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbDirection)
        Me.Name = "usrctlDirection"
        Me.Size = New System.Drawing.Size(236, 92)
        Me.gbDirection.ResumeLayout(False)
        Me.gbDirection.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbDirection As System.Windows.Forms.GroupBox
    Friend WithEvents lblDirectionType As System.Windows.Forms.Label
    Friend WithEvents txtDirection As System.Windows.Forms.TextBox
    Friend WithEvents cboDirectionType As System.Windows.Forms.ComboBox
    Friend WithEvents cboNS As System.Windows.Forms.ComboBox
    Friend WithEvents cboEW As System.Windows.Forms.ComboBox
    Friend WithEvents lblDegree As System.Windows.Forms.Label
    Friend WithEvents txtSecond As System.Windows.Forms.TextBox
    Friend WithEvents txtMinute As System.Windows.Forms.TextBox
    Friend WithEvents txtDegree As System.Windows.Forms.TextBox
    Friend WithEvents lblSecond As System.Windows.Forms.Label
    Friend WithEvents lblMinute As System.Windows.Forms.Label
    Friend WithEvents UsrctlSelectPointID1 As SDMSProcessor.usrctlSelectPointID
    Friend WithEvents lblEnterActive As System.Windows.Forms.Label
    Friend WithEvents lbl2ndPt As System.Windows.Forms.Label
    Friend WithEvents lbl1stPt As System.Windows.Forms.Label
    Friend WithEvents UsrctlSelectLineID1 As SDMSProcessor.usrctlSelectLineID

End Class
