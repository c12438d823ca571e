<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlPointID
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
        Me.lblNewPointID = New System.Windows.Forms.Label
        Me.txtPointID = New System.Windows.Forms.TextBox
        Me.cboAlpha = New System.Windows.Forms.ComboBox
        Me.txtNumeric = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblNewPointID
        '
        Me.lblNewPointID.AutoSize = True
        Me.lblNewPointID.Location = New System.Drawing.Point(4, 3)
        Me.lblNewPointID.Name = "lblNewPointID"
        Me.lblNewPointID.Size = New System.Drawing.Size(92, 17)
        Me.lblNewPointID.TabIndex = 3
        Me.lblNewPointID.Text = "New Point ID:"
        '
        'txtPointID
        '
        Me.txtPointID.Location = New System.Drawing.Point(108, 1)
        Me.txtPointID.Name = "txtPointID"
        Me.txtPointID.Size = New System.Drawing.Size(107, 22)
        Me.txtPointID.TabIndex = 2
        '
        'cboAlpha
        '
        Me.cboAlpha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlpha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboAlpha.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        Me.cboAlpha.FormattingEnabled = True
        Me.cboAlpha.Location = New System.Drawing.Point(98, 1)
        Me.cboAlpha.Name = "cboAlpha"
        Me.cboAlpha.Size = New System.Drawing.Size(74, 21)
        Me.cboAlpha.Sorted = True
        Me.cboAlpha.TabIndex = 1
        '
        'txtNumeric
        '
        Me.txtNumeric.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumeric.Location = New System.Drawing.Point(173, 1)
        Me.txtNumeric.Name = "txtNumeric"
        Me.txtNumeric.Size = New System.Drawing.Size(68, 21)
        Me.txtNumeric.TabIndex = 0
        '
        'usrctlPointID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.txtNumeric)
        Me.Controls.Add(Me.cboAlpha)
        Me.Controls.Add(Me.lblNewPointID)
        Me.Controls.Add(Me.txtPointID)
        Me.Name = "usrctlPointID"
        Me.Size = New System.Drawing.Size(245, 25)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNewPointID As System.Windows.Forms.Label
    Friend WithEvents txtPointID As System.Windows.Forms.TextBox
    Friend WithEvents cboAlpha As System.Windows.Forms.ComboBox
    Friend WithEvents txtNumeric As System.Windows.Forms.TextBox

End Class
