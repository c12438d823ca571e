<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOverlayASCII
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
	Public WithEvents cmdOverlayASCIIOK As System.Windows.Forms.Button
	Public WithEvents cmdOverlayASCIICancel As System.Windows.Forms.Button
	Public WithEvents cmdOverlayASCIIRemove As System.Windows.Forms.Button
	Public WithEvents cmdOverlayASCIIAdd As System.Windows.Forms.Button
	Public cdlOverlayASCIIOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents lstOverlayASCII As System.Windows.Forms.ListBox
	Public WithEvents lblOverlay As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cdlOverlayASCIIOpen = New System.Windows.Forms.OpenFileDialog
		Me.cmdOverlayASCIIOK = New System.Windows.Forms.Button
		Me.cmdOverlayASCIICancel = New System.Windows.Forms.Button
		Me.cmdOverlayASCIIRemove = New System.Windows.Forms.Button
		Me.cmdOverlayASCIIAdd = New System.Windows.Forms.Button
		Me.lstOverlayASCII = New System.Windows.Forms.ListBox
		Me.lblOverlay = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdOverlayASCIIOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOverlayASCIIOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOverlayASCIIOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOverlayASCIIOK.Location = New System.Drawing.Point(248, 175)
		Me.cmdOverlayASCIIOK.Name = "cmdOverlayASCIIOK"
		Me.cmdOverlayASCIIOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOverlayASCIIOK.Size = New System.Drawing.Size(73, 25)
		Me.cmdOverlayASCIIOK.TabIndex = 4
		Me.cmdOverlayASCIIOK.Text = "&OK"
		Me.cmdOverlayASCIIOK.UseVisualStyleBackColor = False
		Me.cmdOverlayASCIICancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOverlayASCIICancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOverlayASCIICancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOverlayASCIICancel.Location = New System.Drawing.Point(328, 175)
		Me.cmdOverlayASCIICancel.Name = "cmdOverlayASCIICancel"
		Me.cmdOverlayASCIICancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOverlayASCIICancel.Size = New System.Drawing.Size(73, 25)
		Me.cmdOverlayASCIICancel.TabIndex = 5
		Me.cmdOverlayASCIICancel.Text = "&Cancel"
		Me.cmdOverlayASCIICancel.UseVisualStyleBackColor = False
		Me.cmdOverlayASCIIRemove.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOverlayASCIIRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOverlayASCIIRemove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOverlayASCIIRemove.Location = New System.Drawing.Point(328, 96)
		Me.cmdOverlayASCIIRemove.Name = "cmdOverlayASCIIRemove"
		Me.cmdOverlayASCIIRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOverlayASCIIRemove.Size = New System.Drawing.Size(73, 25)
		Me.cmdOverlayASCIIRemove.TabIndex = 3
		Me.cmdOverlayASCIIRemove.Text = "&Remove"
		Me.cmdOverlayASCIIRemove.UseVisualStyleBackColor = False
		Me.cmdOverlayASCIIAdd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOverlayASCIIAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOverlayASCIIAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOverlayASCIIAdd.Location = New System.Drawing.Point(328, 64)
		Me.cmdOverlayASCIIAdd.Name = "cmdOverlayASCIIAdd"
		Me.cmdOverlayASCIIAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOverlayASCIIAdd.Size = New System.Drawing.Size(73, 25)
		Me.cmdOverlayASCIIAdd.TabIndex = 2
		Me.cmdOverlayASCIIAdd.Text = "A&dd Files"
		Me.cmdOverlayASCIIAdd.UseVisualStyleBackColor = False
		Me.lstOverlayASCII.BackColor = System.Drawing.SystemColors.Window
		Me.lstOverlayASCII.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstOverlayASCII.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstOverlayASCII.ItemHeight = 16
		Me.lstOverlayASCII.Location = New System.Drawing.Point(11, 64)
		Me.lstOverlayASCII.Name = "lstOverlayASCII"
		Me.lstOverlayASCII.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstOverlayASCII.Size = New System.Drawing.Size(305, 100)
		Me.lstOverlayASCII.TabIndex = 1
		Me.lblOverlay.BackColor = System.Drawing.SystemColors.Control
		Me.lblOverlay.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOverlay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOverlay.Location = New System.Drawing.Point(8, 8)
		Me.lblOverlay.Name = "lblOverlay"
		Me.lblOverlay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOverlay.Size = New System.Drawing.Size(393, 53)
		Me.lblOverlay.TabIndex = 0
		Me.lblOverlay.Text = "The following files will be overlayed if they are in PN, Y, X format.  Files can a" & _
		"lso be PN, Y, X, Z or some other variation as long as the file begins with PN, Y" & _
		", X."
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(410, 212)
		Me.Controls.Add(cmdOverlayASCIIOK)
		Me.Controls.Add(cmdOverlayASCIICancel)
		Me.Controls.Add(cmdOverlayASCIIRemove)
		Me.Controls.Add(cmdOverlayASCIIAdd)
		Me.Controls.Add(lstOverlayASCII)
		Me.Controls.Add(lblOverlay)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmOverlayASCII"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Overlay ASCII"
		Me.ResumeLayout(False)
		
	End Sub
#End Region 
End Class
