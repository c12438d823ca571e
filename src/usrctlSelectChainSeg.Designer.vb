<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlSelectChainSeg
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
        Me.txtRefChain = New System.Windows.Forms.TextBox()
        Me.chkEnterActive = New System.Windows.Forms.CheckBox()
        Me.lblX1 = New System.Windows.Forms.Label()
        Me.lblY1 = New System.Windows.Forms.Label()
        Me.lblZ1 = New System.Windows.Forms.Label()
        Me.lblX2 = New System.Windows.Forms.Label()
        Me.lblY2 = New System.Windows.Forms.Label()
        Me.lblZ2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtRefChain
        '
        Me.txtRefChain.Location = New System.Drawing.Point(7, 4)
        Me.txtRefChain.Name = "txtRefChain"
        Me.txtRefChain.Size = New System.Drawing.Size(93, 22)
        Me.txtRefChain.TabIndex = 1
        '
        'chkEnterActive
        '
        Me.chkEnterActive.AutoSize = True
        Me.chkEnterActive.Location = New System.Drawing.Point(7, 7)
        Me.chkEnterActive.Name = "chkEnterActive"
        Me.chkEnterActive.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterActive.TabIndex = 1
        Me.chkEnterActive.UseVisualStyleBackColor = True
        Me.chkEnterActive.Visible = False
        '
        'lblX1
        '
        Me.lblX1.AutoSize = True
        Me.lblX1.Location = New System.Drawing.Point(37, 8)
        Me.lblX1.Name = "lblX1"
        Me.lblX1.Size = New System.Drawing.Size(12, 17)
        Me.lblX1.TabIndex = 3
        Me.lblX1.Text = " "
        Me.lblX1.Visible = False
        '
        'lblY1
        '
        Me.lblY1.AutoSize = True
        Me.lblY1.Location = New System.Drawing.Point(46, 7)
        Me.lblY1.Name = "lblY1"
        Me.lblY1.Size = New System.Drawing.Size(12, 17)
        Me.lblY1.TabIndex = 4
        Me.lblY1.Text = " "
        Me.lblY1.Visible = False
        '
        'lblZ1
        '
        Me.lblZ1.AutoSize = True
        Me.lblZ1.Location = New System.Drawing.Point(54, 15)
        Me.lblZ1.Name = "lblZ1"
        Me.lblZ1.Size = New System.Drawing.Size(12, 17)
        Me.lblZ1.TabIndex = 7
        Me.lblZ1.Text = " "
        Me.lblZ1.Visible = False
        '
        'lblX2
        '
        Me.lblX2.AutoSize = True
        Me.lblX2.Location = New System.Drawing.Point(62, 23)
        Me.lblX2.Name = "lblX2"
        Me.lblX2.Size = New System.Drawing.Size(12, 17)
        Me.lblX2.TabIndex = 2
        Me.lblX2.Text = " "
        Me.lblX2.Visible = False
        '
        'lblY2
        '
        Me.lblY2.AutoSize = True
        Me.lblY2.Location = New System.Drawing.Point(0, 0)
        Me.lblY2.Name = "lblY2"
        Me.lblY2.Size = New System.Drawing.Size(12, 17)
        Me.lblY2.TabIndex = 0
        Me.lblY2.Text = " "
        Me.lblY2.Visible = False
        '
        'lblZ2
        '
        Me.lblZ2.AutoSize = True
        Me.lblZ2.Location = New System.Drawing.Point(8, 8)
        Me.lblZ2.Name = "lblZ2"
        Me.lblZ2.Size = New System.Drawing.Size(12, 17)
        Me.lblZ2.TabIndex = 1
        Me.lblZ2.Text = " "
        Me.lblZ2.Visible = False
        '
        'usrctlSelectChainSeg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.lblZ2)
        Me.Controls.Add(Me.lblY2)
        Me.Controls.Add(Me.lblX2)
        Me.Controls.Add(Me.lblZ1)
        Me.Controls.Add(Me.lblY1)
        Me.Controls.Add(Me.lblX1)
        Me.Controls.Add(Me.chkEnterActive)
        Me.Controls.Add(Me.txtRefChain)
        Me.Name = "usrctlSelectChainSeg"
        Me.Size = New System.Drawing.Size(105, 31)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtRefChain As System.Windows.Forms.TextBox
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblX1 As System.Windows.Forms.Label
    Friend WithEvents lblY1 As System.Windows.Forms.Label
    Friend WithEvents lblZ1 As System.Windows.Forms.Label
    Friend WithEvents lblX2 As System.Windows.Forms.Label
    Friend WithEvents lblY2 As System.Windows.Forms.Label
    Friend WithEvents lblZ2 As System.Windows.Forms.Label

End Class
