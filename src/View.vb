' Declares the designer-managed half of the View main window: its common dialogs, menu items,
' toolbar button and tool-strip panels, plus private state for the form's own logic. Option Strict
' Off allows late binding and implicit narrowing conversions throughout the file. State fields
' track the current position in a view list, the last command run, and one reference for each
' child form. Win32 mouse-activation constants and a draw-window limit are kept here as private
' constants.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class View
  Inherits System.Windows.Forms.Form
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' These components are Public rather than Friend, so any code holding a View instance can open
	''' its dialogs directly.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' The cdlColorPick group has one dialog per task (open, save, font, color, print), so callers
	''' must use the dialog whose type fits the operation.
	''' </summary>
	Public cdlColorPickOpen As System.Windows.Forms.OpenFileDialog
	Public cdlColorPickSave As System.Windows.Forms.SaveFileDialog
	Public cdlColorPickFont As System.Windows.Forms.FontDialog
	Public cdlColorPickColor As System.Windows.Forms.ColorDialog
	Public cdlColorPickPrint As System.Windows.Forms.PrintDialog
	Public cmReportsOpen As System.Windows.Forms.OpenFileDialog
	Public cmOpenFileOpen As System.Windows.Forms.OpenFileDialog
	Public cmOpenFilePrint As System.Windows.Forms.PrintDialog
	''' <summary>
	''' WithEvents lets event handlers bind to these items through Handles clauses, and re-binds
	''' them automatically whenever a field is assigned a new object.
	''' </summary>
	Friend WithEvents mnuHelpGetStart As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuHelpTutorial As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuHelpDash2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents CogoEdits As System.Windows.Forms.ToolStripButton
	Friend WithEvents mnuEditSDMSEdits As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
	Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
	Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
	Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
	Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents EraseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuOptionsEraseXYZ As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuOptionsErasePointNames As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuOptionsEraseChains As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuFileExportEDI As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuFileExportDelimited As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuViewDash8 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuViewShortcuts As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuFileMergeCAL As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuFileMergeCTL As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuFileMergeEDI As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuFileMergePAC As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuFilePRJ As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents DelimitedPointsFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

  ''' <summary>
  ''' Being a Short, the index cannot go beyond 32767 without an overflow.
  ''' </summary>
  Private nIndex As Short ' index into the custom list: ViewList
  Private sLastCommand As String ' used to call proper form/module after UpLevel

  ''' <summary>
  ''' Each field holds at most one instance of its form type and stays Nothing until assigned.
  ''' </summary>
  Private shortcutTlbrForm As frmShortcutToolbar
  Private cogochainForm As frmCogoChains
  Private cogopointForm As frmCogoPoints
  Private cogocalcsForm As frmCogoCalcs
  Private cogoeditsForm As frmCogoEdits

  ''' <summary>
  ''' These are the Win32 WM_MOUSEACTIVATE message id and its return codes, which tell Windows
  ''' whether a click activates the window and whether the click itself is discarded.
  ''' </summary>
  Private Const WM_MOUSEACTIVATE As Integer = &H21
  Private Const MA_ACTIVATE As Integer = 1
  Private Const MA_ACTIVATEANDEAT As Integer = 2
  Private Const MA_NOACTIVATE As Integer = 3
  Private Const MA_NOACTIVATEANDEAT As Integer = 4

  Private Const m_MaxDrawWin As Integer = 5   ' maximum number of draw windows used in dynamic array
  ''' <summary>
  ''' Stays Nothing until a settings form is assigned.
  ''' </summary>
  Private fS As frmSettings

End Class
