<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditor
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
	Public cdlEditorOpen As System.Windows.Forms.OpenFileDialog
	Public cdlEditorSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents _sbrEditor_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _sbrEditor_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents sbrEditor As System.Windows.Forms.StatusStrip
    Public WithEvents mnuEditorFileSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorFileDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditorFilePrintSetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorFilePrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorFileDash2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditorFileExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorUndo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorEditDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditorEditCut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditrorEditCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorEditPaste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorEditDash3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditEditorSelectAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorEditDash2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditorEditFind As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorEditReplace As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorViewList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorViewReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditorView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cdlEditorOpen = New System.Windows.Forms.OpenFileDialog
        Me.cdlEditorSave = New System.Windows.Forms.SaveFileDialog
        Me.sbrEditor = New System.Windows.Forms.StatusStrip
        Me._sbrEditor_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me._sbrEditor_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuEditorFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorFileSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorFileDash1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditorFilePrintSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorFileDash2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditorFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorEditDash1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditorEditCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditrorEditCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorEditPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorEditDash3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditEditorSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorEditDash2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditorEditFind = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorEditReplace = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorViewList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditorViewReport = New System.Windows.Forms.ToolStripMenuItem
        Me.rtbEditor = New System.Windows.Forms.RichTextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.FindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReplaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sbrEditor.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbrEditor
        '
        Me.sbrEditor.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._sbrEditor_Panel1, Me._sbrEditor_Panel2})
        Me.sbrEditor.Location = New System.Drawing.Point(0, 437)
        Me.sbrEditor.Name = "sbrEditor"
        Me.sbrEditor.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.sbrEditor.Size = New System.Drawing.Size(896, 22)
        Me.sbrEditor.TabIndex = 1
        '
        '_sbrEditor_Panel1
        '
        Me._sbrEditor_Panel1.AutoSize = False
        Me._sbrEditor_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._sbrEditor_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._sbrEditor_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._sbrEditor_Panel1.Name = "_sbrEditor_Panel1"
        Me._sbrEditor_Panel1.Size = New System.Drawing.Size(140, 22)
        Me._sbrEditor_Panel1.Text = "Line Number:"
        Me._sbrEditor_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_sbrEditor_Panel2
        '
        Me._sbrEditor_Panel2.AutoSize = False
        Me._sbrEditor_Panel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._sbrEditor_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._sbrEditor_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._sbrEditor_Panel2.Name = "_sbrEditor_Panel2"
        Me._sbrEditor_Panel2.Size = New System.Drawing.Size(140, 22)
        Me._sbrEditor_Panel2.Text = "Column Number:"
        Me._sbrEditor_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditorFile, Me.mnuEditorEdit, Me.mnuEditorView})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(896, 26)
        Me.MainMenu1.TabIndex = 2
        '
        'mnuEditorFile
        '
        Me.mnuEditorFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditorFileSave, Me.mnuEditorFileSaveAs, Me.mnuEditorFileDash1, Me.mnuEditorFilePrintSetup, Me.mnuEditorFilePrint, Me.mnuEditorFileDash2, Me.mnuEditorFileExit})
        Me.mnuEditorFile.Name = "mnuEditorFile"
        Me.mnuEditorFile.Size = New System.Drawing.Size(40, 22)
        Me.mnuEditorFile.Text = "&File"
        '
        'mnuEditorFileSave
        '
        Me.mnuEditorFileSave.Name = "mnuEditorFileSave"
        Me.mnuEditorFileSave.Size = New System.Drawing.Size(174, 22)
        Me.mnuEditorFileSave.Text = "&Save"
        '
        'mnuEditorFileSaveAs
        '
        Me.mnuEditorFileSaveAs.Name = "mnuEditorFileSaveAs"
        Me.mnuEditorFileSaveAs.Size = New System.Drawing.Size(174, 22)
        Me.mnuEditorFileSaveAs.Text = "Save &As"
        '
        'mnuEditorFileDash1
        '
        Me.mnuEditorFileDash1.Name = "mnuEditorFileDash1"
        Me.mnuEditorFileDash1.Size = New System.Drawing.Size(171, 6)
        '
        'mnuEditorFilePrintSetup
        '
        Me.mnuEditorFilePrintSetup.Name = "mnuEditorFilePrintSetup"
        Me.mnuEditorFilePrintSetup.Size = New System.Drawing.Size(174, 22)
        Me.mnuEditorFilePrintSetup.Text = "Printer Set&up"
        '
        'mnuEditorFilePrint
        '
        Me.mnuEditorFilePrint.Name = "mnuEditorFilePrint"
        Me.mnuEditorFilePrint.Size = New System.Drawing.Size(174, 22)
        Me.mnuEditorFilePrint.Text = "&Print"
        '
        'mnuEditorFileDash2
        '
        Me.mnuEditorFileDash2.Name = "mnuEditorFileDash2"
        Me.mnuEditorFileDash2.Size = New System.Drawing.Size(171, 6)
        '
        'mnuEditorFileExit
        '
        Me.mnuEditorFileExit.Name = "mnuEditorFileExit"
        Me.mnuEditorFileExit.Size = New System.Drawing.Size(174, 22)
        Me.mnuEditorFileExit.Text = "E&xit"
        '
        'mnuEditorEdit
        '
        Me.mnuEditorEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditorUndo, Me.mnuEditorEditDash1, Me.mnuEditorEditCut, Me.mnuEditrorEditCopy, Me.mnuEditorEditPaste, Me.mnuEditorEditDash3, Me.mnuEditEditorSelectAll, Me.mnuEditorEditDash2, Me.mnuEditorEditFind, Me.mnuEditorEditReplace})
        Me.mnuEditorEdit.Name = "mnuEditorEdit"
        Me.mnuEditorEdit.Size = New System.Drawing.Size(43, 22)
        Me.mnuEditorEdit.Text = "&Edit"
        '
        'mnuEditorUndo
        '
        Me.mnuEditorUndo.Name = "mnuEditorUndo"
        Me.mnuEditorUndo.Size = New System.Drawing.Size(147, 22)
        Me.mnuEditorUndo.Text = "&Undo"
        '
        'mnuEditorEditDash1
        '
        Me.mnuEditorEditDash1.Name = "mnuEditorEditDash1"
        Me.mnuEditorEditDash1.Size = New System.Drawing.Size(144, 6)
        '
        'mnuEditorEditCut
        '
        Me.mnuEditorEditCut.Name = "mnuEditorEditCut"
        Me.mnuEditorEditCut.Size = New System.Drawing.Size(147, 22)
        Me.mnuEditorEditCut.Text = "Cu&t"
        '
        'mnuEditrorEditCopy
        '
        Me.mnuEditrorEditCopy.Name = "mnuEditrorEditCopy"
        Me.mnuEditrorEditCopy.Size = New System.Drawing.Size(147, 22)
        Me.mnuEditrorEditCopy.Text = "&Copy"
        '
        'mnuEditorEditPaste
        '
        Me.mnuEditorEditPaste.Name = "mnuEditorEditPaste"
        Me.mnuEditorEditPaste.Size = New System.Drawing.Size(147, 22)
        Me.mnuEditorEditPaste.Text = "&Paste"
        '
        'mnuEditorEditDash3
        '
        Me.mnuEditorEditDash3.Name = "mnuEditorEditDash3"
        Me.mnuEditorEditDash3.Size = New System.Drawing.Size(144, 6)
        '
        'mnuEditEditorSelectAll
        '
        Me.mnuEditEditorSelectAll.Name = "mnuEditEditorSelectAll"
        Me.mnuEditEditorSelectAll.Size = New System.Drawing.Size(147, 22)
        Me.mnuEditEditorSelectAll.Text = "&Select All"
        '
        'mnuEditorEditDash2
        '
        Me.mnuEditorEditDash2.Name = "mnuEditorEditDash2"
        Me.mnuEditorEditDash2.Size = New System.Drawing.Size(144, 6)
        '
        'mnuEditorEditFind
        '
        Me.mnuEditorEditFind.Name = "mnuEditorEditFind"
        Me.mnuEditorEditFind.Size = New System.Drawing.Size(147, 22)
        Me.mnuEditorEditFind.Text = "&Find"
        '
        'mnuEditorEditReplace
        '
        Me.mnuEditorEditReplace.Name = "mnuEditorEditReplace"
        Me.mnuEditorEditReplace.Size = New System.Drawing.Size(147, 22)
        Me.mnuEditorEditReplace.Text = "&Replace"
        '
        'mnuEditorView
        '
        Me.mnuEditorView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditorViewList, Me.mnuEditorViewReport})
        Me.mnuEditorView.Name = "mnuEditorView"
        Me.mnuEditorView.Size = New System.Drawing.Size(49, 22)
        Me.mnuEditorView.Text = "&View"
        '
        'mnuEditorViewList
        '
        Me.mnuEditorViewList.Checked = True
        Me.mnuEditorViewList.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuEditorViewList.Name = "mnuEditorViewList"
        Me.mnuEditorViewList.Size = New System.Drawing.Size(136, 22)
        Me.mnuEditorViewList.Text = "&List"
        '
        'mnuEditorViewReport
        '
        Me.mnuEditorViewReport.Name = "mnuEditorViewReport"
        Me.mnuEditorViewReport.Size = New System.Drawing.Size(136, 22)
        Me.mnuEditorViewReport.Text = "&Record"
        '
        'rtbEditor
        '
        Me.rtbEditor.ContextMenuStrip = Me.ContextMenuStrip1
        Me.rtbEditor.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.rtbEditor.Location = New System.Drawing.Point(0, 33)
        Me.rtbEditor.Margin = New System.Windows.Forms.Padding(4)
        Me.rtbEditor.Name = "rtbEditor"
        Me.rtbEditor.Size = New System.Drawing.Size(890, 394)
        Me.rtbEditor.TabIndex = 3
        Me.rtbEditor.Text = ""
        Me.rtbEditor.WordWrap = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.ToolStripSeparator1, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator2, Me.SelectAllToolStripMenuItem, Me.ToolStripSeparator3, Me.FindToolStripMenuItem, Me.ReplaceToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(148, 176)
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(144, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(144, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(144, 6)
        '
        'FindToolStripMenuItem
        '
        Me.FindToolStripMenuItem.Name = "FindToolStripMenuItem"
        Me.FindToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.FindToolStripMenuItem.Text = "Find"
        '
        'ReplaceToolStripMenuItem
        '
        Me.ReplaceToolStripMenuItem.Name = "ReplaceToolStripMenuItem"
        Me.ReplaceToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ReplaceToolStripMenuItem.Text = "Replace"
        '
        'frmEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(896, 459)
        Me.Controls.Add(Me.rtbEditor)
        Me.Controls.Add(Me.sbrEditor)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(12, 31)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmEditor"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SDMS File Editor"
        Me.sbrEditor.ResumeLayout(False)
        Me.sbrEditor.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rtbEditor As System.Windows.Forms.RichTextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReplaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
