<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmProjectManager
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
	Public WithEvents cmdProjectDeleteBackup As System.Windows.Forms.Button
	Public WithEvents trvProject As System.Windows.Forms.TreeView
	Public WithEvents imglProject As System.Windows.Forms.ImageList
	Public WithEvents pbarProjMan As System.Windows.Forms.ProgressBar
    Public WithEvents cmdNewSegment As System.Windows.Forms.Button
    Public WithEvents txtNewSegment As System.Windows.Forms.TextBox
	Public WithEvents fraNewSegment As System.Windows.Forms.GroupBox
	Public WithEvents cmdNewProject As System.Windows.Forms.Button
    Public WithEvents txtNewProject As System.Windows.Forms.TextBox
	Public WithEvents fraNewProject As System.Windows.Forms.GroupBox
	Public WithEvents cmdProjectClose As System.Windows.Forms.Button
	Public WithEvents cmdProjectDelete As System.Windows.Forms.Button
	Public WithEvents cmdProjectUnarchive As System.Windows.Forms.Button
	Public WithEvents cmdProjectArchive As System.Windows.Forms.Button
	Public WithEvents cmdProjectOpen As System.Windows.Forms.Button
	Public cdlProjManOpen As System.Windows.Forms.OpenFileDialog
	Public cdlProjManSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjectManager))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdProjectDeleteBackup = New System.Windows.Forms.Button
        Me.trvProject = New System.Windows.Forms.TreeView
        Me.imglProject = New System.Windows.Forms.ImageList(Me.components)
        Me.pbarProjMan = New System.Windows.Forms.ProgressBar
        Me.fraNewSegment = New System.Windows.Forms.GroupBox
        Me.cmdNewSegment = New System.Windows.Forms.Button
        Me.txtNewSegment = New System.Windows.Forms.TextBox
        Me.fraNewProject = New System.Windows.Forms.GroupBox
        Me.cmdNewProject = New System.Windows.Forms.Button
        Me.txtNewProject = New System.Windows.Forms.TextBox
        Me.cmdProjectClose = New System.Windows.Forms.Button
        Me.cmdProjectDelete = New System.Windows.Forms.Button
        Me.cmdProjectUnarchive = New System.Windows.Forms.Button
        Me.cmdProjectArchive = New System.Windows.Forms.Button
        Me.cmdProjectOpen = New System.Windows.Forms.Button
        Me.cdlProjManOpen = New System.Windows.Forms.OpenFileDialog
        Me.cdlProjManSave = New System.Windows.Forms.SaveFileDialog
        Me.Label1 = New System.Windows.Forms.Label
        Me.fraNewSegment.SuspendLayout()
        Me.fraNewProject.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdProjectDeleteBackup
        '
        Me.cmdProjectDeleteBackup.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProjectDeleteBackup.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProjectDeleteBackup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProjectDeleteBackup.Location = New System.Drawing.Point(373, 192)
        Me.cmdProjectDeleteBackup.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdProjectDeleteBackup.Name = "cmdProjectDeleteBackup"
        Me.cmdProjectDeleteBackup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProjectDeleteBackup.Size = New System.Drawing.Size(97, 29)
        Me.cmdProjectDeleteBackup.TabIndex = 14
        Me.cmdProjectDeleteBackup.Text = "&Purge"
        Me.cmdProjectDeleteBackup.UseVisualStyleBackColor = False
        '
        'trvProject
        '
        Me.trvProject.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.trvProject.HideSelection = False
        Me.trvProject.ImageIndex = 2
        Me.trvProject.ImageList = Me.imglProject
        Me.trvProject.Indent = 19
        Me.trvProject.Location = New System.Drawing.Point(11, 9)
        Me.trvProject.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.trvProject.Name = "trvProject"
        Me.trvProject.SelectedImageIndex = 3
        Me.trvProject.Size = New System.Drawing.Size(343, 184)
        Me.trvProject.Sorted = True
        Me.trvProject.TabIndex = 0
        '
        'imglProject
        '
        Me.imglProject.ImageStream = CType(resources.GetObject("imglProject.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglProject.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imglProject.Images.SetKeyName(0, "")
        Me.imglProject.Images.SetKeyName(1, "")
        Me.imglProject.Images.SetKeyName(2, "")
        Me.imglProject.Images.SetKeyName(3, "")
        '
        'pbarProjMan
        '
        Me.pbarProjMan.Location = New System.Drawing.Point(181, 393)
        Me.pbarProjMan.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pbarProjMan.Name = "pbarProjMan"
        Me.pbarProjMan.Size = New System.Drawing.Size(172, 19)
        Me.pbarProjMan.TabIndex = 8
        '
        'fraNewSegment
        '
        Me.fraNewSegment.BackColor = System.Drawing.SystemColors.Control
        Me.fraNewSegment.Controls.Add(Me.cmdNewSegment)
        Me.fraNewSegment.Controls.Add(Me.txtNewSegment)
        Me.fraNewSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraNewSegment.Location = New System.Drawing.Point(11, 293)
        Me.fraNewSegment.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraNewSegment.Name = "fraNewSegment"
        Me.fraNewSegment.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraNewSegment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraNewSegment.Size = New System.Drawing.Size(343, 83)
        Me.fraNewSegment.TabIndex = 4
        Me.fraNewSegment.TabStop = False
        Me.fraNewSegment.Text = " Add New Segment "
        '
        'cmdNewSegment
        '
        Me.cmdNewSegment.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNewSegment.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNewSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNewSegment.Location = New System.Drawing.Point(235, 33)
        Me.cmdNewSegment.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdNewSegment.Name = "cmdNewSegment"
        Me.cmdNewSegment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNewSegment.Size = New System.Drawing.Size(97, 29)
        Me.cmdNewSegment.TabIndex = 6
        Me.cmdNewSegment.Text = "&Add"
        Me.cmdNewSegment.UseVisualStyleBackColor = False
        '
        'txtNewSegment
        '
        Me.txtNewSegment.AcceptsReturn = True
        Me.txtNewSegment.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewSegment.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewSegment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewSegment.Location = New System.Drawing.Point(11, 37)
        Me.txtNewSegment.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtNewSegment.MaxLength = 8
        Me.txtNewSegment.Name = "txtNewSegment"
        Me.txtNewSegment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewSegment.Size = New System.Drawing.Size(213, 22)
        Me.txtNewSegment.TabIndex = 5
        '
        'fraNewProject
        '
        Me.fraNewProject.BackColor = System.Drawing.SystemColors.Control
        Me.fraNewProject.Controls.Add(Me.cmdNewProject)
        Me.fraNewProject.Controls.Add(Me.txtNewProject)
        Me.fraNewProject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraNewProject.Location = New System.Drawing.Point(11, 201)
        Me.fraNewProject.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraNewProject.Name = "fraNewProject"
        Me.fraNewProject.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraNewProject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraNewProject.Size = New System.Drawing.Size(343, 83)
        Me.fraNewProject.TabIndex = 1
        Me.fraNewProject.TabStop = False
        Me.fraNewProject.Text = " Create New Project "
        '
        'cmdNewProject
        '
        Me.cmdNewProject.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNewProject.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNewProject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNewProject.Location = New System.Drawing.Point(235, 33)
        Me.cmdNewProject.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdNewProject.Name = "cmdNewProject"
        Me.cmdNewProject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNewProject.Size = New System.Drawing.Size(97, 29)
        Me.cmdNewProject.TabIndex = 3
        Me.cmdNewProject.Text = "&Create"
        Me.cmdNewProject.UseVisualStyleBackColor = False
        '
        'txtNewProject
        '
        Me.txtNewProject.AcceptsReturn = True
        Me.txtNewProject.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewProject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewProject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewProject.Location = New System.Drawing.Point(11, 37)
        Me.txtNewProject.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtNewProject.MaxLength = 8
        Me.txtNewProject.Name = "txtNewProject"
        Me.txtNewProject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewProject.Size = New System.Drawing.Size(213, 22)
        Me.txtNewProject.TabIndex = 2
        '
        'cmdProjectClose
        '
        Me.cmdProjectClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProjectClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProjectClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProjectClose.Location = New System.Drawing.Point(373, 384)
        Me.cmdProjectClose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdProjectClose.Name = "cmdProjectClose"
        Me.cmdProjectClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProjectClose.Size = New System.Drawing.Size(97, 29)
        Me.cmdProjectClose.TabIndex = 13
        Me.cmdProjectClose.Text = "C&lose"
        Me.cmdProjectClose.UseVisualStyleBackColor = False
        '
        'cmdProjectDelete
        '
        Me.cmdProjectDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProjectDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProjectDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProjectDelete.Location = New System.Drawing.Point(373, 55)
        Me.cmdProjectDelete.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdProjectDelete.Name = "cmdProjectDelete"
        Me.cmdProjectDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProjectDelete.Size = New System.Drawing.Size(97, 29)
        Me.cmdProjectDelete.TabIndex = 10
        Me.cmdProjectDelete.Text = "&Delete"
        Me.cmdProjectDelete.UseVisualStyleBackColor = False
        '
        'cmdProjectUnarchive
        '
        Me.cmdProjectUnarchive.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProjectUnarchive.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProjectUnarchive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProjectUnarchive.Location = New System.Drawing.Point(373, 146)
        Me.cmdProjectUnarchive.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdProjectUnarchive.Name = "cmdProjectUnarchive"
        Me.cmdProjectUnarchive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProjectUnarchive.Size = New System.Drawing.Size(97, 29)
        Me.cmdProjectUnarchive.TabIndex = 12
        Me.cmdProjectUnarchive.Text = "&Unarchive"
        Me.cmdProjectUnarchive.UseVisualStyleBackColor = False
        '
        'cmdProjectArchive
        '
        Me.cmdProjectArchive.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProjectArchive.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProjectArchive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProjectArchive.Location = New System.Drawing.Point(373, 101)
        Me.cmdProjectArchive.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdProjectArchive.Name = "cmdProjectArchive"
        Me.cmdProjectArchive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProjectArchive.Size = New System.Drawing.Size(97, 29)
        Me.cmdProjectArchive.TabIndex = 11
        Me.cmdProjectArchive.Text = "A&rchive"
        Me.cmdProjectArchive.UseVisualStyleBackColor = False
        '
        'cmdProjectOpen
        '
        Me.cmdProjectOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProjectOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProjectOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProjectOpen.Location = New System.Drawing.Point(373, 9)
        Me.cmdProjectOpen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdProjectOpen.Name = "cmdProjectOpen"
        Me.cmdProjectOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProjectOpen.Size = New System.Drawing.Size(97, 29)
        Me.cmdProjectOpen.TabIndex = 9
        Me.cmdProjectOpen.Text = "&Open"
        Me.cmdProjectOpen.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(11, 393)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(183, 19)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Archive/Unarchive Status:"
        '
        'frmProjectManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(483, 421)
        Me.Controls.Add(Me.cmdProjectDeleteBackup)
        Me.Controls.Add(Me.trvProject)
        Me.Controls.Add(Me.pbarProjMan)
        Me.Controls.Add(Me.fraNewSegment)
        Me.Controls.Add(Me.fraNewProject)
        Me.Controls.Add(Me.cmdProjectClose)
        Me.Controls.Add(Me.cmdProjectDelete)
        Me.Controls.Add(Me.cmdProjectUnarchive)
        Me.Controls.Add(Me.cmdProjectArchive)
        Me.Controls.Add(Me.cmdProjectOpen)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProjectManager"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project Manager"
        Me.fraNewSegment.ResumeLayout(False)
        Me.fraNewSegment.PerformLayout()
        Me.fraNewProject.ResumeLayout(False)
        Me.fraNewProject.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
