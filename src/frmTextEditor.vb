Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Editor form shared by display and edit use. In display mode the editing commands are hidden and
''' nothing in this form shows them again.
''' </summary>
Friend Class frmTextEditor
	Inherits System.Windows.Forms.Form
	
	' The File to Edit.
	Private locked As Boolean
	''' <summary>
	''' Set by every TextChanged, including the ones raised when a file is loaded, so each load must
	''' clear it afterwards.
	''' </summary>
	Private madechanges As Boolean
	
	''' <summary>
	''' Empty means the text has no file yet, and Save goes to Save As.
	''' </summary>
	Private theEditFile As String
	
	' The Edit Mode
	Public Enum TEMode
		TE_DisplayMode = 1
		TE_EditMode = 2
	End Enum
	
	''' <summary>
	''' theFileType is expected to look like "Project Files (*.PRJ)". The part inside the brackets
	''' becomes the dialog filter pattern, and its last three characters decide whether the View
	''' menu is offered.
	''' </summary>
	Public Sub Show_TextEditor(ByVal theFile As String, ByVal theFileType As String, ByVal theType As TEMode)
		' if it is Display Mode then disable Edit and File Save/Close/New
		If theType = TEMode.TE_DisplayMode Then
			rtbTextEditor.ReadOnly = True
			mnuEditReplace.Visible = False
			mnuEditCut.Visible = False
			mnuEditPaste.Visible = False
			mnuEditClear.Visible = False
			CutToolStripMenuItem.Visible = False
			PasteToolStripMenuItem.Visible = False
			ClearToolStripMenuItem.Visible = False
			ReplaceToolStripMenuItem.Visible = False
			mnuFileNew.Visible = False
			mnuFileOpen.Visible = False
			mnuFileClose.Visible = False
			mnuFileSave.Visible = False
			mnuFileDash1.Visible = False
			Call frmFindReplace.HideShowReplace()
			' Picks the locked variant of the list view in mnuViewList_Click.
			locked = True
		Else
			locked = False
		End If
		
		' Set the File Dialogs Filter to the File Types
		' The filter for the dialogs is in the form of <TEXT>|<EXT>
		Dim intCount As Short
		Dim strFilter As String
		' If there is no "(", InStr returns 0 and Mid starts from the first character instead.
		intCount = InStr(1, theFileType, "(", CompareMethod.Binary)
		' Takes exactly five characters after "(". For "Project Files (*.PRJ)" this gives "*.PRJ",
		' so the filter is "Project Files (*.PRJ)|*.PRJ". Longer extensions are cut short.
		strFilter = Mid(theFileType, intCount + 1, 5)
		cdlTextEditorOpen.Filter = theFileType & "|" & strFilter
		cdlTextEditorSave.Filter = theFileType & "|" & strFilter
		
		' Now we will load the File to Edit
		' if the file is a project type then show the View menu
		Dim strTest As String
		' The last three characters of the filter are the extension, e.g. "PRJ" from "...|*.PRJ".
		strTest = VB.Right(cdlTextEditorOpen.Filter, 3)
		
		If strTest = "PRJ" Then
			mnuView.Visible = True
		ElseIf strTest = "EDI" Then 
			mnuView.Visible = True
		ElseIf strTest = "CAL" Then 
			mnuView.Visible = True
		ElseIf strTest = "PAC" Then 
			mnuView.Visible = True
		ElseIf strTest = "CTL" Then 
			mnuView.Visible = True
		ElseIf strTest = "ALI" Then 
			mnuView.Visible = True
		Else
			mnuView.Visible = False
		End If
		
		theEditFile = theFile
		
		Call TE_LoadFile(theEditFile, rtbTextEditor)
		' Loading the text raised TextChanged, so the flag is cleared only after the load.
		madechanges = False
		
		Text = "SDMS File Viewer - " & theFile
		
	End Sub
	
	''' <summary>
	''' Sets the filters and unlocks editing, but loads no file and leaves the View menu as it is.
	''' </summary>
	Public Sub Show_New(ByVal theFileType As String)
		' Set the Dialogs Filter to the File Types
		' The filter for the dialogs is in the form of <TEXT>|<EXT>
		Dim intCount As Short
		Dim strFilter As String
		intCount = InStr(1, theFileType, "(", CompareMethod.Binary)
		strFilter = Mid(theFileType, intCount + 1, 5)
		cdlTextEditorOpen.Filter = theFileType & "|" & strFilter
		cdlTextEditorSave.Filter = theFileType & "|" & strFilter
		
		locked = False
		
	End Sub
	
	Private Function FileSave() As Boolean
		' Saves a file from the Text Edit
		
		FileSave = False
		
		' Verify that the file is still there and save it to the file
		If theEditFile = "" Or Not System.IO.File.Exists(theEditFile) Then
			' if there is no file name then call File Save As
			Call FileSaveAs()
		ElseIf System.IO.File.Exists(theEditFile) Then 
			' If it exists, get the file attributes
			Dim Fd_Attr As System.IO.FileAttributes = System.IO.File.GetAttributes(theEditFile)
			' If the file is read only, tell the user, otherwise, save it.
			If (Fd_Attr And System.IO.FileAttributes.ReadOnly) <> 0 Then
				' A read-only file is left untouched, and madechanges stays set.
				MsgBox("The file: " & theEditFile & " can not be saved it is Read Only.")
			Else
				' Save the file
				rtbTextEditor.SaveFile(theEditFile, RichTextBoxStreamType.PlainText)
				madechanges = False
				FileSave = True
			End If
		Else
			MsgBox("File does not exist")
		End If
		
	End Function
	
	Private Function FileSaveAs() As Boolean
		' Creates a File Save As Dialog Box then saves the associated name
		Dim fileno As Integer
		
		FileSaveAs = False
		
		' Display the File Dialog
		With cdlTextEditorSave
			.FilterIndex = 1
			.Title = "Save As"
			.FileName = vbNullString
			
			.OverwritePrompt = True
			.CheckPathExists = True
			.CreatePrompt = True
		End With
		
		' Read all the Results
		If (cdlTextEditorSave.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
			' Note, cdlTextEditorSave.FileName will contain the file path and name
			cdlTextEditorOpen.FileName = cdlTextEditorSave.FileName
			theEditFile = cdlTextEditorOpen.FileName
			
			' MAKE SURE IT EXISTS
			If System.IO.File.Exists(theEditFile) = False Then
				' An empty file is created first so that FileSave finds it and writes to it
				' instead of going back into Save As.
				fileno = FreeFile()
				FileOpen(fileno, theEditFile, OpenMode.Output)
				FileClose(fileno)
			End If
			
			' Save the File
			If FileSave() Then
				' Load the File into the Text Edit
				Call TE_LoadFile(theEditFile, rtbTextEditor)
				madechanges = False
				FileSaveAs = True
			End If
			
		End If
		
	End Function
	
	Private Sub CheckSave()
		Dim response As Short
		Dim saved As Boolean
		
		' Check for Changes
		If madechanges = True Then
			' Only Yes or No is offered, so the user cannot cancel here. Choosing No drops the
			' changes.
			response = MsgBox("Changes have been made.  Would you like to save them?", MsgBoxStyle.YesNo)
			If response = MsgBoxResult.Yes Then
				saved = FileSave()
			End If
			
		End If
	End Sub
	
	''' <summary>
	''' Starts with an empty, unnamed document.
	''' </summary>
	Private Sub frmTextEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Set the File Type to "".
		theEditFile = vbNullString
		Call TE_LoadFile(theEditFile, rtbTextEditor)
		madechanges = False
		
		' Growing the height by one pixel raises Resize, which lays out the text box between the
		' menu and the status bar.
		Me.SetBounds(Me.Left, Me.Top, Me.Width, Me.Height + 1)
		
	End Sub
	
	''' <summary>
	''' Fills the space between the menu and the status bar. This is skipped while minimized, when
	''' the client area has no usable height.
	''' </summary>
	Private Sub frmTextEditor_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		' don't do anything is being minimized
		If Not Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
			' resize the Text Editor
			rtbTextEditor.SetBounds(0, MainMenu1.Height + 1, Me.ClientRectangle.Width, Me.ClientRectangle.Height - (MainMenu1.Height + sbrTextEditor.Height))
		End If
	End Sub
	
	''' <summary>
	''' This runs after the form has closed, so the prompt can save changes but cannot keep the form
	''' open.
	''' </summary>
	Private Sub frmTextEditor_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		' Save the File on Exit
		Call CheckSave()
	End Sub
	
	Public Sub mnuEditClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditClear.Click
		' Make Sure that a change to the Text can be made
		madechanges = True
		' Just Clear the Text Edit
		Call TE_Clear(rtbTextEditor)
	End Sub
	
	Public Sub mnuEditCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCopy.Click
		' The Edit is in Copy Mode
		Call TE_Copy(rtbTextEditor)
	End Sub
	
	Public Sub mnuEditCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCut.Click
		' Make Sure that a change to the Text can be made
		madechanges = True
		Call TE_Cut(rtbTextEditor)
	End Sub
	
	Public Sub mnuEditFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditFind.Click
		' Find a String in the provided Text Edit Box
		Call FRRT_ShowFind(rtbTextEditor)
	End Sub
	
	Public Sub mnuEditPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPaste.Click
		' Make Sure that a change to the Text can be made
		madechanges = True
		Call TE_Paste(rtbTextEditor)
	End Sub
	
	Public Sub mnuEditReplace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditReplace.Click
		' Find a String and replace it in the provided Text Edit Box
		
		Call FRRT_ShowReplace(rtbTextEditor)
	End Sub
	
	Public Sub mnuEditSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectAll.Click
		' Select All the Text in the Text Edit Control
		Call TE_SelectAll(rtbTextEditor)
	End Sub
	
	Public Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
		' Save the File on Exit
		Call CheckSave()
		
		' CloseFile Clear the Text Edit
		theEditFile = vbNullString
		' Loading an empty name clears the box, and the flag is reset only after that.
		Call TE_LoadFile(theEditFile, rtbTextEditor)
		madechanges = False
	End Sub
	
	Public Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
		Me.Close()
	End Sub
	
	Public Sub mnuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileNew.Click
		' Save the File (file must be saved on exit)
		Call CheckSave()
		
		' New Clear the Text Edit then Show the Edit Box
		theEditFile = vbNullString
		rtbTextEditor.Text = vbNullString
		madechanges = False
		rtbTextEditor.Focus()
		
		' The title now has no file name until the text is saved.
		Text = "SDMS Text Editor"
		
	End Sub
	
	Public Sub mnuFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click
		' Save the File
		Call CheckSave()
		
		' Display the File Dialog
		With cdlTextEditorOpen
			.FilterIndex = 1
			.Title = "Open"
			.FileName = vbNullString
			
			.ShowReadOnly = False
			.CheckFileExists = True
			.CheckPathExists = True
			.CheckPathExists = True
		End With
		
		' Read all the Results
		If (cdlTextEditorOpen.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
			' Note, cdlTextEditorOpen.FileName will contain the file path and name
			cdlTextEditorSave.FileName = cdlTextEditorOpen.FileName
			theEditFile = cdlTextEditorOpen.FileName
			Call TE_LoadFile(theEditFile, rtbTextEditor)
			' Both dialogs now hold the same name, so a later Save As starts from the opened file.
			madechanges = False
		End If
		
	End Sub
	
	Public Sub mnuFilePrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrint.Click
		Call objPrinter.Print(rtbTextEditor, 5, 5, 5, 5)
	End Sub
	
	Public Sub mnuFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSave.Click
		If FileSave Then
			madechanges = False
		End If
		
		' Reset the frmTextEditor  Title
		Text = "SDMS Text Editor - " & theEditFile
	End Sub
	
	Public Sub mnuFileSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSaveAs.Click
		If FileSaveAs Then
			madechanges = False
		End If
		
		' Reset the frmTextEditor  Title
		Text = "SDMS Text Editor - " & theEditFile
	End Sub
	
	''' <summary>
	''' Re-clicking the view that is already checked does nothing, so the text is not rebuilt
	''' needlessly.
	''' </summary>
	Public Sub mnuViewList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewList.Click
		' added to enable project/calc editing
		If mnuViewList.Checked = True Then
			Exit Sub
		End If
		
		mnuViewRecord.Checked = False
		mnuViewList.Checked = True
		
		If locked Then
			' Display mode uses the locked list view; record view has a single form for both
			' modes.
			Call SDMS_ListViewLocked(rtbTextEditor, theEditFile)
		Else
			Call SDMS_ListViewUnLocked(rtbTextEditor, theEditFile)
		End If
		
	End Sub
	
	Public Sub mnuViewRecord_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewRecord.Click
		' added to enable project/calc editing
		If mnuViewRecord.Checked = True Then
			Exit Sub
		End If
		
		mnuViewList.Checked = False
		mnuViewRecord.Checked = True
		
		Call SDMS_RecordView(rtbTextEditor, theEditFile)
	End Sub
	
	Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
		Call TE_Cut(rtbTextEditor)
		
		'Flag that changes have been made to the editor
		madechanges = True
	End Sub
	
	Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
		Call TE_Copy(rtbTextEditor)
	End Sub
	
	Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
		Call TE_Paste(rtbTextEditor)
		
		'Flag that changes have been made to the editor
		madechanges = True
	End Sub
	
	Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
		Call TE_SelectAll(rtbTextEditor)
	End Sub
	
	Private Sub FindToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindToolStripMenuItem.Click
		Call FRRT_ShowFind(rtbTextEditor)
	End Sub
	
	Private Sub ReplaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceToolStripMenuItem.Click
		Call FRRT_ShowReplace(rtbTextEditor)
	End Sub
	
	''' <summary>
	''' Both numbers are zero-based. For "hello" &amp; vbLf &amp; "world" &amp; vbLf &amp; "abc"
	''' with the caret at index 12, the line is 2 and the column is 12 - 12 = 0.
	''' </summary>
	Private Sub rtbTextEditor_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbTextEditor.SelectionChanged
		Dim cursorPos As New Point
		
		With cursorPos
			'Set the Line Number.
			.X = rtbTextEditor.GetLineFromCharIndex(rtbTextEditor.SelectionStart)
			'Set the Column Number.
			.Y = rtbTextEditor.SelectionStart - rtbTextEditor.GetFirstCharIndexFromLine(.X)
		End With
		
		' Items(0) and Items(1) are the Line and Column labels, in the order the status strip adds
		' them. X holds the line and Y the column.
		sbrTextEditor.Items(0).Text = "Line Number: " & cursorPos.X.ToString
		sbrTextEditor.Items(1).Text = "Column Number: " & cursorPos.Y.ToString
	End Sub
	
	Private Sub rtbTextEditor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbTextEditor.TextChanged
		' Any change marks the text as unsaved, including programmatic loads and clears.
		madechanges = True
	End Sub
	
	Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
		madechanges = True
		Call TE_Clear(rtbTextEditor)
	End Sub
End Class
