Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmImportALI
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkDisplayALI As System.Windows.Forms.CheckBox
	Public WithEvents cmdImportOK As System.Windows.Forms.Button
	Public WithEvents cmdImportCancel As System.Windows.Forms.Button
	Public WithEvents txtImportAlignmentFile As System.Windows.Forms.TextBox
	Public WithEvents cmdImportAlignmentFile As System.Windows.Forms.Button
	Public WithEvents cmbImportAlignmentType As System.Windows.Forms.ComboBox
	Public cdlImportOpen As OpenFileDialog
    Public WithEvents lblImportAlignmentFile As System.Windows.Forms.Label
    Public WithEvents lblImportAlignmentType As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.chkDisplayALI = New System.Windows.Forms.CheckBox
        Me.cmdImportOK = New System.Windows.Forms.Button
        Me.cmdImportCancel = New System.Windows.Forms.Button
        Me.txtImportAlignmentFile = New System.Windows.Forms.TextBox
        Me.cmdImportAlignmentFile = New System.Windows.Forms.Button
        Me.cmbImportAlignmentType = New System.Windows.Forms.ComboBox
        Me.cdlImportOpen = New System.Windows.Forms.OpenFileDialog
        Me.lblImportAlignmentFile = New System.Windows.Forms.Label
        Me.lblImportAlignmentType = New System.Windows.Forms.Label
        Me.cmbAliIndex = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'chkDisplayALI
        '
        Me.chkDisplayALI.BackColor = System.Drawing.SystemColors.Control
        Me.chkDisplayALI.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisplayALI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDisplayALI.Location = New System.Drawing.Point(15, 97)
        Me.chkDisplayALI.Name = "chkDisplayALI"
        Me.chkDisplayALI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisplayALI.Size = New System.Drawing.Size(233, 25)
        Me.chkDisplayALI.TabIndex = 7
        Me.chkDisplayALI.Text = "Display Imported Alignment"
        Me.chkDisplayALI.UseVisualStyleBackColor = False
        '
        'cmdImportOK
        '
        Me.cmdImportOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImportOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImportOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImportOK.Location = New System.Drawing.Point(184, 128)
        Me.cmdImportOK.Name = "cmdImportOK"
        Me.cmdImportOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImportOK.Size = New System.Drawing.Size(73, 25)
        Me.cmdImportOK.TabIndex = 6
        Me.cmdImportOK.Text = "&OK"
        Me.cmdImportOK.UseVisualStyleBackColor = False
        '
        'cmdImportCancel
        '
        Me.cmdImportCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImportCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImportCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImportCancel.Location = New System.Drawing.Point(264, 128)
        Me.cmdImportCancel.Name = "cmdImportCancel"
        Me.cmdImportCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImportCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdImportCancel.TabIndex = 5
        Me.cmdImportCancel.Text = "&Cancel"
        Me.cmdImportCancel.UseVisualStyleBackColor = False
        '
        'txtImportAlignmentFile
        '
        Me.txtImportAlignmentFile.AcceptsReturn = True
        Me.txtImportAlignmentFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtImportAlignmentFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtImportAlignmentFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtImportAlignmentFile.Location = New System.Drawing.Point(15, 72)
        Me.txtImportAlignmentFile.MaxLength = 0
        Me.txtImportAlignmentFile.Name = "txtImportAlignmentFile"
        Me.txtImportAlignmentFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtImportAlignmentFile.Size = New System.Drawing.Size(242, 22)
        Me.txtImportAlignmentFile.TabIndex = 2
        '
        'cmdImportAlignmentFile
        '
        Me.cmdImportAlignmentFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImportAlignmentFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImportAlignmentFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImportAlignmentFile.Location = New System.Drawing.Point(264, 72)
        Me.cmdImportAlignmentFile.Name = "cmdImportAlignmentFile"
        Me.cmdImportAlignmentFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImportAlignmentFile.Size = New System.Drawing.Size(73, 25)
        Me.cmdImportAlignmentFile.TabIndex = 1
        Me.cmdImportAlignmentFile.Text = "&Browse..."
        Me.cmdImportAlignmentFile.UseVisualStyleBackColor = False
        '
        'cmbImportAlignmentType
        '
        Me.cmbImportAlignmentType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbImportAlignmentType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbImportAlignmentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImportAlignmentType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbImportAlignmentType.Location = New System.Drawing.Point(64, 20)
        Me.cmbImportAlignmentType.Name = "cmbImportAlignmentType"
        Me.cmbImportAlignmentType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbImportAlignmentType.Size = New System.Drawing.Size(273, 24)
        Me.cmbImportAlignmentType.TabIndex = 0
        '
        'lblImportAlignmentFile
        '
        Me.lblImportAlignmentFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblImportAlignmentFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblImportAlignmentFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblImportAlignmentFile.Location = New System.Drawing.Point(12, 52)
        Me.lblImportAlignmentFile.Name = "lblImportAlignmentFile"
        Me.lblImportAlignmentFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblImportAlignmentFile.Size = New System.Drawing.Size(233, 17)
        Me.lblImportAlignmentFile.TabIndex = 4
        Me.lblImportAlignmentFile.Text = "File Location and Name:"
        '
        'lblImportAlignmentType
        '
        Me.lblImportAlignmentType.BackColor = System.Drawing.SystemColors.Control
        Me.lblImportAlignmentType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblImportAlignmentType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblImportAlignmentType.Location = New System.Drawing.Point(12, 23)
        Me.lblImportAlignmentType.Name = "lblImportAlignmentType"
        Me.lblImportAlignmentType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblImportAlignmentType.Size = New System.Drawing.Size(45, 17)
        Me.lblImportAlignmentType.TabIndex = 3
        Me.lblImportAlignmentType.Text = "Type:"
        '
        'cmbAliIndex
        '
        Me.cmbAliIndex.FormattingEnabled = True
        Me.cmbAliIndex.Location = New System.Drawing.Point(278, 45)
        Me.cmbAliIndex.Name = "cmbAliIndex"
        Me.cmbAliIndex.Size = New System.Drawing.Size(59, 24)
        Me.cmbAliIndex.TabIndex = 8
        Me.cmbAliIndex.TabStop = False
        Me.cmbAliIndex.Visible = False
        '
        'frmImportALI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(346, 163)
        Me.Controls.Add(Me.cmbAliIndex)
        Me.Controls.Add(Me.chkDisplayALI)
        Me.Controls.Add(Me.cmdImportOK)
        Me.Controls.Add(Me.cmdImportCancel)
        Me.Controls.Add(Me.txtImportAlignmentFile)
        Me.Controls.Add(Me.cmdImportAlignmentFile)
        Me.Controls.Add(Me.cmbImportAlignmentType)
        Me.Controls.Add(Me.lblImportAlignmentFile)
        Me.Controls.Add(Me.lblImportAlignmentType)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 28)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportALI"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Import Horizontal Alignment File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbAliIndex As System.Windows.Forms.ComboBox
#End Region 
End Class
