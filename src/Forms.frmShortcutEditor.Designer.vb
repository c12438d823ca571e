<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShortcutEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShortcutEditor))
        Me.cmdSCutEditOK = New System.Windows.Forms.Button()
        Me.cmdSCutEditApply = New System.Windows.Forms.Button()
        Me.cmdSCutEditCancel = New System.Windows.Forms.Button()
        Me.cmdSCutEditNew = New System.Windows.Forms.Button()
        Me.lstSCutEditNames = New System.Windows.Forms.ListBox()
        Me.lblSCutEditNames = New System.Windows.Forms.Label()
        Me.cmdSCutEditUp = New System.Windows.Forms.Button()
        Me.cmdSCutEditDown = New System.Windows.Forms.Button()
        Me.lblSCutEditProg = New System.Windows.Forms.Label()
        Me.lblSCutEditCmd = New System.Windows.Forms.Label()
        Me.chkSCutEditShow = New System.Windows.Forms.CheckBox()
        Me.txtSCutEditProg = New System.Windows.Forms.TextBox()
        Me.txtSCutEditCmd = New System.Windows.Forms.TextBox()
        Me.cmdSCutEditBrowse = New System.Windows.Forms.Button()
        Me.cmdSCutEditDelete = New System.Windows.Forms.Button()
        Me.cdlSCutEditProg = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'cmdSCutEditOK
        '
        Me.cmdSCutEditOK.Location = New System.Drawing.Point(33, 212)
        Me.cmdSCutEditOK.Name = "cmdSCutEditOK"
        Me.cmdSCutEditOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdSCutEditOK.TabIndex = 0
        Me.cmdSCutEditOK.Text = "&OK"
        Me.cmdSCutEditOK.UseVisualStyleBackColor = True
        '
        'cmdSCutEditApply
        '
        Me.cmdSCutEditApply.Location = New System.Drawing.Point(114, 211)
        Me.cmdSCutEditApply.Name = "cmdSCutEditApply"
        Me.cmdSCutEditApply.Size = New System.Drawing.Size(75, 23)
        Me.cmdSCutEditApply.TabIndex = 1
        Me.cmdSCutEditApply.Text = "&Apply"
        Me.cmdSCutEditApply.UseVisualStyleBackColor = True
        '
        'cmdSCutEditCancel
        '
        Me.cmdSCutEditCancel.Location = New System.Drawing.Point(195, 212)
        Me.cmdSCutEditCancel.Name = "cmdSCutEditCancel"
        Me.cmdSCutEditCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdSCutEditCancel.TabIndex = 2
        Me.cmdSCutEditCancel.Text = "&Cancel"
        Me.cmdSCutEditCancel.UseVisualStyleBackColor = True
        '
        'cmdSCutEditNew
        '
        Me.cmdSCutEditNew.Location = New System.Drawing.Point(195, 19)
        Me.cmdSCutEditNew.Name = "cmdSCutEditNew"
        Me.cmdSCutEditNew.Size = New System.Drawing.Size(75, 23)
        Me.cmdSCutEditNew.TabIndex = 4
        Me.cmdSCutEditNew.Text = "&New"
        Me.cmdSCutEditNew.UseVisualStyleBackColor = True
        '
        'lstSCutEditNames
        '
        Me.lstSCutEditNames.FormattingEnabled = True
        Me.lstSCutEditNames.Location = New System.Drawing.Point(12, 19)
        Me.lstSCutEditNames.Name = "lstSCutEditNames"
        Me.lstSCutEditNames.Size = New System.Drawing.Size(177, 82)
        Me.lstSCutEditNames.TabIndex = 5
        '
        'lblSCutEditNames
        '
        Me.lblSCutEditNames.AutoSize = True
        Me.lblSCutEditNames.Location = New System.Drawing.Point(12, 3)
        Me.lblSCutEditNames.Name = "lblSCutEditNames"
        Me.lblSCutEditNames.Size = New System.Drawing.Size(86, 13)
        Me.lblSCutEditNames.TabIndex = 6
        Me.lblSCutEditNames.Text = "Shortcut Names:"
        '
        'cmdSCutEditUp
        '
        Me.cmdSCutEditUp.Image = CType(resources.GetObject("cmdSCutEditUp.Image"), System.Drawing.Image)
        Me.cmdSCutEditUp.Location = New System.Drawing.Point(206, 49)
        Me.cmdSCutEditUp.Name = "cmdSCutEditUp"
        Me.cmdSCutEditUp.Size = New System.Drawing.Size(23, 23)
        Me.cmdSCutEditUp.TabIndex = 7
        Me.cmdSCutEditUp.UseVisualStyleBackColor = True
        '
        'cmdSCutEditDown
        '
        Me.cmdSCutEditDown.Image = CType(resources.GetObject("cmdSCutEditDown.Image"), System.Drawing.Image)
        Me.cmdSCutEditDown.Location = New System.Drawing.Point(235, 49)
        Me.cmdSCutEditDown.Name = "cmdSCutEditDown"
        Me.cmdSCutEditDown.Size = New System.Drawing.Size(23, 23)
        Me.cmdSCutEditDown.TabIndex = 8
        Me.cmdSCutEditDown.UseVisualStyleBackColor = True
        '
        'lblSCutEditProg
        '
        Me.lblSCutEditProg.AutoSize = True
        Me.lblSCutEditProg.Location = New System.Drawing.Point(9, 104)
        Me.lblSCutEditProg.Name = "lblSCutEditProg"
        Me.lblSCutEditProg.Size = New System.Drawing.Size(49, 13)
        Me.lblSCutEditProg.TabIndex = 9
        Me.lblSCutEditProg.Text = "Program:"
        '
        'lblSCutEditCmd
        '
        Me.lblSCutEditCmd.AutoSize = True
        Me.lblSCutEditCmd.Location = New System.Drawing.Point(9, 147)
        Me.lblSCutEditCmd.Name = "lblSCutEditCmd"
        Me.lblSCutEditCmd.Size = New System.Drawing.Size(136, 13)
        Me.lblSCutEditCmd.TabIndex = 10
        Me.lblSCutEditCmd.Text = "Command Line Parameters:"
        '
        'chkSCutEditShow
        '
        Me.chkSCutEditShow.AutoSize = True
        Me.chkSCutEditShow.Location = New System.Drawing.Point(12, 189)
        Me.chkSCutEditShow.Name = "chkSCutEditShow"
        Me.chkSCutEditShow.Size = New System.Drawing.Size(107, 17)
        Me.chkSCutEditShow.TabIndex = 11
        Me.chkSCutEditShow.Text = "&Show on Toolbar"
        Me.chkSCutEditShow.UseVisualStyleBackColor = True
        '
        'txtSCutEditProg
        '
        Me.txtSCutEditProg.Location = New System.Drawing.Point(12, 120)
        Me.txtSCutEditProg.Name = "txtSCutEditProg"
        Me.txtSCutEditProg.Size = New System.Drawing.Size(177, 20)
        Me.txtSCutEditProg.TabIndex = 12
        '
        'txtSCutEditCmd
        '
        Me.txtSCutEditCmd.Location = New System.Drawing.Point(12, 163)
        Me.txtSCutEditCmd.Name = "txtSCutEditCmd"
        Me.txtSCutEditCmd.Size = New System.Drawing.Size(258, 20)
        Me.txtSCutEditCmd.TabIndex = 13
        '
        'cmdSCutEditBrowse
        '
        Me.cmdSCutEditBrowse.Location = New System.Drawing.Point(195, 119)
        Me.cmdSCutEditBrowse.Name = "cmdSCutEditBrowse"
        Me.cmdSCutEditBrowse.Size = New System.Drawing.Size(75, 23)
        Me.cmdSCutEditBrowse.TabIndex = 14
        Me.cmdSCutEditBrowse.Text = "&Browse..."
        Me.cmdSCutEditBrowse.UseVisualStyleBackColor = True
        '
        'cmdSCutEditDelete
        '
        Me.cmdSCutEditDelete.Location = New System.Drawing.Point(195, 78)
        Me.cmdSCutEditDelete.Name = "cmdSCutEditDelete"
        Me.cmdSCutEditDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdSCutEditDelete.TabIndex = 15
        Me.cmdSCutEditDelete.Text = "&Delete"
        Me.cmdSCutEditDelete.UseVisualStyleBackColor = True
        '
        'cdlSCutEditProg
        '
        Me.cdlSCutEditProg.FileName = "OpenFileDialog1"
        '
        'frmShortcutEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(282, 247)
        Me.Controls.Add(Me.cmdSCutEditDelete)
        Me.Controls.Add(Me.lstSCutEditNames)
        Me.Controls.Add(Me.cmdSCutEditBrowse)
        Me.Controls.Add(Me.txtSCutEditCmd)
        Me.Controls.Add(Me.txtSCutEditProg)
        Me.Controls.Add(Me.chkSCutEditShow)
        Me.Controls.Add(Me.lblSCutEditCmd)
        Me.Controls.Add(Me.lblSCutEditProg)
        Me.Controls.Add(Me.cmdSCutEditDown)
        Me.Controls.Add(Me.cmdSCutEditUp)
        Me.Controls.Add(Me.lblSCutEditNames)
        Me.Controls.Add(Me.cmdSCutEditNew)
        Me.Controls.Add(Me.cmdSCutEditCancel)
        Me.Controls.Add(Me.cmdSCutEditApply)
        Me.Controls.Add(Me.cmdSCutEditOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShortcutEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Edit Shortcuts"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSCutEditOK As System.Windows.Forms.Button
    Friend WithEvents cmdSCutEditApply As System.Windows.Forms.Button
    Friend WithEvents cmdSCutEditCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSCutEditNew As System.Windows.Forms.Button
    Friend WithEvents lstSCutEditNames As System.Windows.Forms.ListBox
    Friend WithEvents lblSCutEditNames As System.Windows.Forms.Label
    Friend WithEvents cmdSCutEditUp As System.Windows.Forms.Button
    Friend WithEvents cmdSCutEditDown As System.Windows.Forms.Button
    Friend WithEvents lblSCutEditProg As System.Windows.Forms.Label
    Friend WithEvents lblSCutEditCmd As System.Windows.Forms.Label
    Friend WithEvents chkSCutEditShow As System.Windows.Forms.CheckBox
    Friend WithEvents txtSCutEditProg As System.Windows.Forms.TextBox
    Friend WithEvents txtSCutEditCmd As System.Windows.Forms.TextBox
    Friend WithEvents cmdSCutEditBrowse As System.Windows.Forms.Button
    Friend WithEvents cmdSCutEditDelete As System.Windows.Forms.Button
    Friend WithEvents cdlSCutEditProg As System.Windows.Forms.OpenFileDialog
End Class
