<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlChainID
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblNewChainID As System.Windows.Forms.Label
    Friend WithEvents txtChainID As System.Windows.Forms.TextBox
    Friend WithEvents txtNumeric As System.Windows.Forms.TextBox
    Friend WithEvents cboAlpha As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblNewChainID = New System.Windows.Forms.Label
        Me.txtChainID = New System.Windows.Forms.TextBox
        Me.txtNumeric = New System.Windows.Forms.TextBox
        Me.cboAlpha = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'lblNewChainID
        '
        Me.lblNewChainID.AutoSize = True
        Me.lblNewChainID.Location = New System.Drawing.Point(5, 3)
        Me.lblNewChainID.Name = "lblNewChainID"
        Me.lblNewChainID.Size = New System.Drawing.Size(96, 17)
        Me.lblNewChainID.TabIndex = 0
        Me.lblNewChainID.Text = "New Chain ID:"
        '
        'txtChainID
        '
        Me.txtChainID.Location = New System.Drawing.Point(103, 0)
        Me.txtChainID.Name = "txtChainID"
        Me.txtChainID.Size = New System.Drawing.Size(107, 22)
        Me.txtChainID.TabIndex = 1
        '
        'txtNumeric
        '
        Me.txtNumeric.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumeric.Location = New System.Drawing.Point(174, 1)
        Me.txtNumeric.Name = "txtNumeric"
        Me.txtNumeric.Size = New System.Drawing.Size(68, 21)
        Me.txtNumeric.TabIndex = 2
        '
        'cboAlpha
        '
        Me.cboAlpha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlpha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboAlpha.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        Me.cboAlpha.FormattingEnabled = True
        Me.cboAlpha.Location = New System.Drawing.Point(100, 0)
        Me.cboAlpha.Name = "cboAlpha"
        Me.cboAlpha.Size = New System.Drawing.Size(74, 21)
        Me.cboAlpha.Sorted = True
        Me.cboAlpha.TabIndex = 3
        '
        'usrctlChainID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.txtNumeric)
        Me.Controls.Add(Me.cboAlpha)
        Me.Controls.Add(Me.lblNewChainID)
        Me.Controls.Add(Me.txtChainID)
        Me.Name = "usrctlChainID"
        Me.Size = New System.Drawing.Size(245, 25)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
