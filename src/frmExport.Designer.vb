<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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
	Public WithEvents cmdExportCancel As System.Windows.Forms.Button
	Public WithEvents cmdExportOK As System.Windows.Forms.Button
	Public WithEvents cmdExportBrowse As System.Windows.Forms.Button
	Public WithEvents txtFiletoCreateorUpdate As System.Windows.Forms.TextBox
	Public cdlBrowseExportOpen As System.Windows.Forms.OpenFileDialog
	Public cdlBrowseExportSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents lblFiletoCreateorUpdate As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdExportCancel = New System.Windows.Forms.Button
		Me.cmdExportOK = New System.Windows.Forms.Button
		Me.cmdExportBrowse = New System.Windows.Forms.Button
		Me.txtFiletoCreateorUpdate = New System.Windows.Forms.TextBox
		Me.cdlBrowseExportOpen = New System.Windows.Forms.OpenFileDialog
		Me.cdlBrowseExportSave = New System.Windows.Forms.SaveFileDialog
		Me.lblFiletoCreateorUpdate = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdExportCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExportCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExportCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExportCancel.Location = New System.Drawing.Point(272, 55)
		Me.cmdExportCancel.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdExportCancel.Name = "cmdExportCancel"
		Me.cmdExportCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExportCancel.Size = New System.Drawing.Size(58, 20)
		Me.cmdExportCancel.TabIndex = 4
		Me.cmdExportCancel.Text = "&Cancel"
		Me.cmdExportCancel.UseVisualStyleBackColor = False
		Me.cmdExportOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExportOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExportOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExportOK.Location = New System.Drawing.Point(208, 55)
		Me.cmdExportOK.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdExportOK.Name = "cmdExportOK"
		Me.cmdExportOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExportOK.Size = New System.Drawing.Size(58, 22)
		Me.cmdExportOK.TabIndex = 3
		Me.cmdExportOK.Text = "&OK"
		Me.cmdExportOK.UseVisualStyleBackColor = False
		Me.cmdExportBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExportBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExportBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExportBrowse.Location = New System.Drawing.Point(272, 23)
		Me.cmdExportBrowse.Margin = New System.Windows.Forms.Padding(2)
		Me.cmdExportBrowse.Name = "cmdExportBrowse"
		Me.cmdExportBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExportBrowse.Size = New System.Drawing.Size(58, 20)
		Me.cmdExportBrowse.TabIndex = 2
		Me.cmdExportBrowse.Text = "&Browse"
		Me.cmdExportBrowse.UseVisualStyleBackColor = False
		Me.txtFiletoCreateorUpdate.AcceptsReturn = True
		Me.txtFiletoCreateorUpdate.BackColor = System.Drawing.SystemColors.Window
		Me.txtFiletoCreateorUpdate.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFiletoCreateorUpdate.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFiletoCreateorUpdate.Location = New System.Drawing.Point(6, 24)
		Me.txtFiletoCreateorUpdate.Margin = New System.Windows.Forms.Padding(2)
		Me.txtFiletoCreateorUpdate.MaxLength = 0
		Me.txtFiletoCreateorUpdate.Name = "txtFiletoCreateorUpdate"
		Me.txtFiletoCreateorUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFiletoCreateorUpdate.Size = New System.Drawing.Size(261, 20)
		Me.txtFiletoCreateorUpdate.TabIndex = 1
		Me.txtFiletoCreateorUpdate.Text = " "
		Me.lblFiletoCreateorUpdate.BackColor = System.Drawing.SystemColors.Control
		Me.lblFiletoCreateorUpdate.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFiletoCreateorUpdate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFiletoCreateorUpdate.Location = New System.Drawing.Point(6, 6)
		Me.lblFiletoCreateorUpdate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.lblFiletoCreateorUpdate.Name = "lblFiletoCreateorUpdate"
		Me.lblFiletoCreateorUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFiletoCreateorUpdate.Size = New System.Drawing.Size(186, 14)
		Me.lblFiletoCreateorUpdate.TabIndex = 0
		Me.lblFiletoCreateorUpdate.Text = "File to Create or Update:"
		Me.AcceptButton = Me.cmdExportOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(340, 85)
		Me.Controls.Add(cmdExportCancel)
		Me.Controls.Add(cmdExportOK)
		Me.Controls.Add(cmdExportBrowse)
		Me.Controls.Add(txtFiletoCreateorUpdate)
		Me.Controls.Add(lblFiletoCreateorUpdate)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 23)
		Me.Margin = New System.Windows.Forms.Padding(2)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmExport"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Export Master"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
