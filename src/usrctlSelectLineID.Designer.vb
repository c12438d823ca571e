<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlSelectLineID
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
        Me.lblSelectLine = New System.Windows.Forms.Label()
        Me.txtLineID = New System.Windows.Forms.TextBox()
        Me.lblX1 = New System.Windows.Forms.Label()
        Me.lblY1 = New System.Windows.Forms.Label()
        Me.lblZ1 = New System.Windows.Forms.Label()
        Me.lblX2 = New System.Windows.Forms.Label()
        Me.lblY2 = New System.Windows.Forms.Label()
        Me.lblZ2 = New System.Windows.Forms.Label()
        Me.chkEnterActive = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblSelectLine
        '
        Me.lblSelectLine.AutoSize = True
        Me.lblSelectLine.Location = New System.Drawing.Point(-1, 1)
        Me.lblSelectLine.Name = "lblSelectLine"
        Me.lblSelectLine.Size = New System.Drawing.Size(142, 17)
        Me.lblSelectLine.TabIndex = 0
        Me.lblSelectLine.Text = "Select Line Segment:"
        '
        'txtLineID
        '
        Me.txtLineID.BackColor = System.Drawing.SystemColors.Window
        Me.txtLineID.Location = New System.Drawing.Point(144, 1)
        Me.txtLineID.Name = "txtLineID"
        Me.txtLineID.ReadOnly = True
        Me.txtLineID.Size = New System.Drawing.Size(103, 22)
        Me.txtLineID.TabIndex = 3
        '
        'lblX1
        '
        Me.lblX1.AutoSize = True
        Me.lblX1.Location = New System.Drawing.Point(136, 4)
        Me.lblX1.Name = "lblX1"
        Me.lblX1.Size = New System.Drawing.Size(12, 17)
        Me.lblX1.TabIndex = 4
        Me.lblX1.Text = " "
        Me.lblX1.Visible = False
        '
        'lblY1
        '
        Me.lblY1.AutoSize = True
        Me.lblY1.Location = New System.Drawing.Point(115, 4)
        Me.lblY1.Name = "lblY1"
        Me.lblY1.Size = New System.Drawing.Size(12, 17)
        Me.lblY1.TabIndex = 2
        Me.lblY1.Text = " "
        Me.lblY1.Visible = False
        '
        'lblZ1
        '
        Me.lblZ1.AutoSize = True
        Me.lblZ1.Location = New System.Drawing.Point(154, 3)
        Me.lblZ1.Name = "lblZ1"
        Me.lblZ1.Size = New System.Drawing.Size(12, 17)
        Me.lblZ1.TabIndex = 5
        Me.lblZ1.Text = " "
        Me.lblZ1.Visible = False
        '
        'lblX2
        '
        Me.lblX2.AutoSize = True
        Me.lblX2.Location = New System.Drawing.Point(172, 1)
        Me.lblX2.Name = "lblX2"
        Me.lblX2.Size = New System.Drawing.Size(12, 17)
        Me.lblX2.TabIndex = 6
        Me.lblX2.Text = " "
        Me.lblX2.Visible = False
        '
        'lblY2
        '
        Me.lblY2.AutoSize = True
        Me.lblY2.Location = New System.Drawing.Point(190, 1)
        Me.lblY2.Name = "lblY2"
        Me.lblY2.Size = New System.Drawing.Size(12, 17)
        Me.lblY2.TabIndex = 7
        Me.lblY2.Text = " "
        Me.lblY2.Visible = False
        '
        'lblZ2
        '
        Me.lblZ2.AutoSize = True
        Me.lblZ2.Location = New System.Drawing.Point(208, 0)
        Me.lblZ2.Name = "lblZ2"
        Me.lblZ2.Size = New System.Drawing.Size(12, 17)
        Me.lblZ2.TabIndex = 8
        Me.lblZ2.Text = " "
        Me.lblZ2.Visible = False
        '
        'chkEnterActive
        '
        Me.chkEnterActive.AutoSize = True
        Me.chkEnterActive.Location = New System.Drawing.Point(88, 3)
        Me.chkEnterActive.Name = "chkEnterActive"
        Me.chkEnterActive.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterActive.TabIndex = 1
        Me.chkEnterActive.UseVisualStyleBackColor = True
        Me.chkEnterActive.Visible = False
        '
        'usrctlSelectLineID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.txtLineID)
        Me.Controls.Add(Me.lblX1)
        Me.Controls.Add(Me.lblZ2)
        Me.Controls.Add(Me.lblY2)
        Me.Controls.Add(Me.lblX2)
        Me.Controls.Add(Me.lblZ1)
        Me.Controls.Add(Me.lblSelectLine)
        Me.Controls.Add(Me.chkEnterActive)
        Me.Controls.Add(Me.lblY1)
        Me.Name = "usrctlSelectLineID"
        Me.Size = New System.Drawing.Size(250, 25)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSelectLine As System.Windows.Forms.Label
    Friend WithEvents txtLineID As System.Windows.Forms.TextBox
    Friend WithEvents lblX1 As System.Windows.Forms.Label
    Friend WithEvents lblY1 As System.Windows.Forms.Label
    Friend WithEvents lblZ1 As System.Windows.Forms.Label
    Friend WithEvents lblX2 As System.Windows.Forms.Label
    Friend WithEvents lblY2 As System.Windows.Forms.Label
    Friend WithEvents lblZ2 As System.Windows.Forms.Label
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox

End Class
