<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlSelectChainID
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
        Me.SuspendLayout()
        '
        'txtRefChain
        '
        Me.txtRefChain.Location = New System.Drawing.Point(7, 4)
        Me.txtRefChain.Name = "txtRefChain"
        Me.txtRefChain.Size = New System.Drawing.Size(93, 22)
        Me.txtRefChain.TabIndex = 0
        '
        'chkEnterActive
        '
        Me.chkEnterActive.AutoSize = True
        Me.chkEnterActive.Location = New System.Drawing.Point(7, 7)
        Me.chkEnterActive.Name = "chkEnterActive"
        Me.chkEnterActive.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterActive.TabIndex = 0
        Me.chkEnterActive.UseVisualStyleBackColor = True
        Me.chkEnterActive.Visible = False
        '
        'usrctlSelectChainID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.chkEnterActive)
        Me.Controls.Add(Me.txtRefChain)
        Me.Name = "usrctlSelectChainID"
        Me.Size = New System.Drawing.Size(105, 31)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtRefChain As System.Windows.Forms.TextBox
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox

End Class
