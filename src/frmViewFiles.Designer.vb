<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewFiles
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
	Public WithEvents imglViewFiles As System.Windows.Forms.ImageList
	Public cdlViewFilesOpen As System.Windows.Forms.OpenFileDialog
	Public cdlViewFilesSave As System.Windows.Forms.SaveFileDialog
	Public cdlViewFilesFont As System.Windows.Forms.FontDialog
	Public cdlViewFilesColor As System.Windows.Forms.ColorDialog
	Public cdlViewFilesPrint As System.Windows.Forms.PrintDialog
    Public WithEvents trvFiles As System.Windows.Forms.TreeView
    Public WithEvents mnuAllFilesFilePrintSetup As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuAllFilesFilePrint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuAllFilesFileDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAllFilesFileExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAllFilesFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAllFilesEditFind As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAllFilesEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAllFilesViewList As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuAllFilesViewReport As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuAllFilesViewDash As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAllFilesViewBackup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAllFilesView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'Interface - NOTE the following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewFiles))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.imglViewFiles = New System.Windows.Forms.ImageList(Me.components)
        Me.cdlViewFilesOpen = New System.Windows.Forms.OpenFileDialog
        Me.cdlViewFilesSave = New System.Windows.Forms.SaveFileDialog
        Me.cdlViewFilesFont = New System.Windows.Forms.FontDialog
        Me.cdlViewFilesColor = New System.Windows.Forms.ColorDialog
        Me.cdlViewFilesPrint = New System.Windows.Forms.PrintDialog
        Me.trvFiles = New System.Windows.Forms.TreeView
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuAllFilesFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllFilesFilePrintSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllFilesFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllFilesFileDash1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAllFilesFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllFilesEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllFilesEditFind = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllFilesView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllFilesViewList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllFilesViewReport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllFilesViewDash = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAllFilesViewBackup = New System.Windows.Forms.ToolStripMenuItem
        Me.rtbFiles = New System.Windows.Forms.RichTextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFindIt = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'imglViewFiles
        '
        Me.imglViewFiles.ImageStream = CType(resources.GetObject("imglViewFiles.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglViewFiles.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imglViewFiles.Images.SetKeyName(0, "")
        Me.imglViewFiles.Images.SetKeyName(1, "")
        Me.imglViewFiles.Images.SetKeyName(2, "")
        Me.imglViewFiles.Images.SetKeyName(3, "")
        '
        'trvFiles
        '
        Me.trvFiles.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trvFiles.HideSelection = False
        Me.trvFiles.ImageIndex = 0
        Me.trvFiles.ImageList = Me.imglViewFiles
        Me.trvFiles.Indent = 19
        Me.trvFiles.Location = New System.Drawing.Point(0, 27)
        Me.trvFiles.Name = "trvFiles"
        Me.trvFiles.SelectedImageIndex = 0
        Me.trvFiles.Size = New System.Drawing.Size(155, 305)
        Me.trvFiles.TabIndex = 0
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAllFilesFile, Me.mnuAllFilesEdit, Me.mnuAllFilesView})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(797, 26)
        Me.MainMenu1.TabIndex = 2
        '
        'mnuAllFilesFile
        '
        Me.mnuAllFilesFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAllFilesFilePrintSetup, Me.mnuAllFilesFilePrint, Me.mnuAllFilesFileDash1, Me.mnuAllFilesFileExit})
        Me.mnuAllFilesFile.Name = "mnuAllFilesFile"
        Me.mnuAllFilesFile.Size = New System.Drawing.Size(40, 22)
        Me.mnuAllFilesFile.Text = "&File"
        '
        'mnuAllFilesFilePrintSetup
        '
        Me.mnuAllFilesFilePrintSetup.Name = "mnuAllFilesFilePrintSetup"
        Me.mnuAllFilesFilePrintSetup.Size = New System.Drawing.Size(174, 22)
        Me.mnuAllFilesFilePrintSetup.Text = "Printer &Setup"
        '
        'mnuAllFilesFilePrint
        '
        Me.mnuAllFilesFilePrint.Name = "mnuAllFilesFilePrint"
        Me.mnuAllFilesFilePrint.Size = New System.Drawing.Size(174, 22)
        Me.mnuAllFilesFilePrint.Text = "&Print"
        '
        'mnuAllFilesFileDash1
        '
        Me.mnuAllFilesFileDash1.Name = "mnuAllFilesFileDash1"
        Me.mnuAllFilesFileDash1.Size = New System.Drawing.Size(171, 6)
        '
        'mnuAllFilesFileExit
        '
        Me.mnuAllFilesFileExit.Name = "mnuAllFilesFileExit"
        Me.mnuAllFilesFileExit.Size = New System.Drawing.Size(174, 22)
        Me.mnuAllFilesFileExit.Text = "E&xit"
        '
        'mnuAllFilesEdit
        '
        Me.mnuAllFilesEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAllFilesEditFind})
        Me.mnuAllFilesEdit.Name = "mnuAllFilesEdit"
        Me.mnuAllFilesEdit.Size = New System.Drawing.Size(43, 22)
        Me.mnuAllFilesEdit.Text = "&Edit"
        '
        'mnuAllFilesEditFind
        '
        Me.mnuAllFilesEditFind.Name = "mnuAllFilesEditFind"
        Me.mnuAllFilesEditFind.Size = New System.Drawing.Size(117, 22)
        Me.mnuAllFilesEditFind.Text = "&Find"
        '
        'mnuAllFilesView
        '
        Me.mnuAllFilesView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAllFilesViewList, Me.mnuAllFilesViewReport, Me.mnuAllFilesViewDash, Me.mnuAllFilesViewBackup})
        Me.mnuAllFilesView.Name = "mnuAllFilesView"
        Me.mnuAllFilesView.Size = New System.Drawing.Size(49, 22)
        Me.mnuAllFilesView.Text = "&View"
        '
        'mnuAllFilesViewList
        '
        Me.mnuAllFilesViewList.Checked = True
        Me.mnuAllFilesViewList.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuAllFilesViewList.Name = "mnuAllFilesViewList"
        Me.mnuAllFilesViewList.Size = New System.Drawing.Size(193, 22)
        Me.mnuAllFilesViewList.Text = "&List"
        '
        'mnuAllFilesViewReport
        '
        Me.mnuAllFilesViewReport.Name = "mnuAllFilesViewReport"
        Me.mnuAllFilesViewReport.Size = New System.Drawing.Size(193, 22)
        Me.mnuAllFilesViewReport.Text = "&Record"
        '
        'mnuAllFilesViewDash
        '
        Me.mnuAllFilesViewDash.Name = "mnuAllFilesViewDash"
        Me.mnuAllFilesViewDash.Size = New System.Drawing.Size(190, 6)
        '
        'mnuAllFilesViewBackup
        '
        Me.mnuAllFilesViewBackup.Name = "mnuAllFilesViewBackup"
        Me.mnuAllFilesViewBackup.Size = New System.Drawing.Size(193, 22)
        Me.mnuAllFilesViewBackup.Text = "&Backed Up Files"
        '
        'rtbFiles
        '
        Me.rtbFiles.ContextMenuStrip = Me.ContextMenuStrip1
        Me.rtbFiles.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbFiles.Location = New System.Drawing.Point(159, 27)
        Me.rtbFiles.Name = "rtbFiles"
        Me.rtbFiles.Size = New System.Drawing.Size(634, 304)
        Me.rtbFiles.TabIndex = 4
        Me.rtbFiles.Text = ""
        Me.rtbFiles.WordWrap = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindIt})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(118, 26)
        '
        'mnuFindIt
        '
        Me.mnuFindIt.Name = "mnuFindIt"
        Me.mnuFindIt.Size = New System.Drawing.Size(117, 22)
        Me.mnuFindIt.Text = "Find"
        '
        'frmViewFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(797, 335)
        Me.Controls.Add(Me.rtbFiles)
        Me.Controls.Add(Me.trvFiles)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(12, 31)
        Me.Name = "frmViewFiles"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "View All Project/Segment Files"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rtbFiles As System.Windows.Forms.RichTextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFindIt As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
