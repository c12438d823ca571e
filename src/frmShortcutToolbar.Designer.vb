<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShortcutToolbar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.cmdShortcutEditor = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdShortcutEditor
        '
        Me.cmdShortcutEditor.AutoSize = True
        Me.cmdShortcutEditor.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdShortcutEditor.Location = New System.Drawing.Point(3, 3)
        Me.cmdShortcutEditor.Name = "cmdShortcutEditor"
        Me.cmdShortcutEditor.Size = New System.Drawing.Size(87, 23)
        Me.cmdShortcutEditor.TabIndex = 0
        Me.cmdShortcutEditor.Text = "Shortcut &Editor"
        Me.cmdShortcutEditor.UseVisualStyleBackColor = True
        '
        'frmShortcutToolbar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(91, 30)
        Me.Controls.Add(Me.cmdShortcutEditor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShortcutToolbar"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Shortcuts"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdShortcutEditor As System.Windows.Forms.Button
End Class
