<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlSelectPointID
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
        Me.lblSelectPoint = New System.Windows.Forms.Label()
        Me.txtPointID = New System.Windows.Forms.TextBox()
        Me.chkEnterActive = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblSelectPoint
        '
        Me.lblSelectPoint.AutoSize = True
        Me.lblSelectPoint.Location = New System.Drawing.Point(-3, 0)
        Me.lblSelectPoint.Name = "lblSelectPoint"
        Me.lblSelectPoint.Size = New System.Drawing.Size(142, 17)
        Me.lblSelectPoint.TabIndex = 0
        Me.lblSelectPoint.Text = "Select/Enter Point ID:"
        '
        'txtPointID
        '
        Me.txtPointID.Location = New System.Drawing.Point(146, 0)
        Me.txtPointID.Name = "txtPointID"
        Me.txtPointID.Size = New System.Drawing.Size(84, 22)
        Me.txtPointID.TabIndex = 1
        '
        'chkEnterActive
        '
        Me.chkEnterActive.AutoSize = True
        Me.chkEnterActive.Location = New System.Drawing.Point(14, 1)
        Me.chkEnterActive.Name = "chkEnterActive"
        Me.chkEnterActive.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterActive.TabIndex = 2
        Me.chkEnterActive.UseVisualStyleBackColor = True
        Me.chkEnterActive.Visible = False
        '
        'usrctlSelectPointID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.chkEnterActive)
        Me.Controls.Add(Me.txtPointID)
        Me.Controls.Add(Me.lblSelectPoint)
        Me.Name = "usrctlSelectPointID"
        Me.Size = New System.Drawing.Size(239, 25)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSelectPoint As System.Windows.Forms.Label
    Friend WithEvents txtPointID As System.Windows.Forms.TextBox
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox

End Class
