<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOverlayProj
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
	Public WithEvents trvOverProj As System.Windows.Forms.TreeView
	Public WithEvents imglOverProj As System.Windows.Forms.ImageList
	Public WithEvents cmdOverProjRemove As System.Windows.Forms.Button
	Public WithEvents cmdOverProjAdd As System.Windows.Forms.Button
	Public WithEvents cmdOverProjOK As System.Windows.Forms.Button
	Public WithEvents cmdOverProjCancel As System.Windows.Forms.Button
	Public WithEvents lstOverProj As System.Windows.Forms.ListBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOverlayProj))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.trvOverProj = New System.Windows.Forms.TreeView
		Me.imglOverProj = New System.Windows.Forms.ImageList(components)
		Me.cmdOverProjRemove = New System.Windows.Forms.Button
		Me.cmdOverProjAdd = New System.Windows.Forms.Button
		Me.cmdOverProjOK = New System.Windows.Forms.Button
		Me.cmdOverProjCancel = New System.Windows.Forms.Button
		Me.lstOverProj = New System.Windows.Forms.ListBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.trvOverProj.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.trvOverProj.HideSelection = False
		Me.trvOverProj.ImageIndex = 2
		Me.trvOverProj.ImageList = Me.imglOverProj
		Me.trvOverProj.Indent = 19
		Me.trvOverProj.Location = New System.Drawing.Point(8, 24)
		Me.trvOverProj.Name = "trvOverProj"
		Me.trvOverProj.SelectedImageIndex = 3
		Me.trvOverProj.Size = New System.Drawing.Size(361, 169)
		Me.trvOverProj.Sorted = True
		Me.trvOverProj.TabIndex = 1
		Me.imglOverProj.ImageStream = CType(resources.GetObject("imglOverProj.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imglOverProj.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.imglOverProj.Images.SetKeyName(0, "")
		Me.imglOverProj.Images.SetKeyName(1, "")
		Me.imglOverProj.Images.SetKeyName(2, "")
		Me.imglOverProj.Images.SetKeyName(3, "")
		Me.cmdOverProjRemove.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOverProjRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOverProjRemove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOverProjRemove.Location = New System.Drawing.Point(200, 208)
		Me.cmdOverProjRemove.Name = "cmdOverProjRemove"
		Me.cmdOverProjRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOverProjRemove.Size = New System.Drawing.Size(73, 25)
		Me.cmdOverProjRemove.TabIndex = 3
		Me.cmdOverProjRemove.Text = "&Remove"
		Me.cmdOverProjRemove.UseVisualStyleBackColor = False
		Me.cmdOverProjAdd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOverProjAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOverProjAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOverProjAdd.Location = New System.Drawing.Point(120, 208)
		Me.cmdOverProjAdd.Name = "cmdOverProjAdd"
		Me.cmdOverProjAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOverProjAdd.Size = New System.Drawing.Size(73, 25)
		Me.cmdOverProjAdd.TabIndex = 2
		Me.cmdOverProjAdd.Text = "&Add"
		Me.cmdOverProjAdd.UseVisualStyleBackColor = False
		Me.cmdOverProjOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOverProjOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOverProjOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOverProjOK.Location = New System.Drawing.Point(216, 344)
		Me.cmdOverProjOK.Name = "cmdOverProjOK"
		Me.cmdOverProjOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOverProjOK.Size = New System.Drawing.Size(73, 25)
		Me.cmdOverProjOK.TabIndex = 5
		Me.cmdOverProjOK.Text = "&OK"
		Me.cmdOverProjOK.UseVisualStyleBackColor = False
		Me.cmdOverProjCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOverProjCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOverProjCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOverProjCancel.Location = New System.Drawing.Point(296, 344)
		Me.cmdOverProjCancel.Name = "cmdOverProjCancel"
		Me.cmdOverProjCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOverProjCancel.Size = New System.Drawing.Size(73, 25)
		Me.cmdOverProjCancel.TabIndex = 6
		Me.cmdOverProjCancel.Text = "&Cancel"
		Me.cmdOverProjCancel.UseVisualStyleBackColor = False
		Me.lstOverProj.BackColor = System.Drawing.SystemColors.Window
		Me.lstOverProj.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstOverProj.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstOverProj.ItemHeight = 14
		Me.lstOverProj.Location = New System.Drawing.Point(8, 248)
		Me.lstOverProj.Name = "lstOverProj"
		Me.lstOverProj.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstOverProj.Size = New System.Drawing.Size(361, 74)
		Me.lstOverProj.TabIndex = 4
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(241, 17)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Highlight a Project or Project Segment to Overlay"
		Me.AcceptButton = Me.cmdOverProjOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(378, 376)
		Me.Controls.Add(Me.trvOverProj)
		Me.Controls.Add(Me.cmdOverProjRemove)
		Me.Controls.Add(Me.cmdOverProjAdd)
		Me.Controls.Add(Me.cmdOverProjOK)
		Me.Controls.Add(Me.cmdOverProjCancel)
		Me.Controls.Add(Me.lstOverProj)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmOverlayProj"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Overlay Project/Segment"
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
