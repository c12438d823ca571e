Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmMergeAppend
	Inherits System.Windows.Forms.Form
	
	Private ActionType As String 'Append or Merge
	Private FileType As String 'What kind of file are we mergeing/appending
	
	Public Property Action() As String
		Get
			Action = ActionType
		End Get
		Set(ByVal Value As String)
			ActionType = Value
		End Set
	End Property
	
	Public Property MergeFile() As String
		Get
			'This property is used ONLY for Merge
			'This Property should be called twice - One to pass the
			'value of the file type to Merge/Append
			'The second time you should read the value so you know
			'what file type was selected.
			MergeFile = FileType
		End Get
		Set(ByVal Value As String)
			FileType = Value
		End Set
	End Property
	
	Private Sub UpdateForm()
		
		' Duplicates are dropped before counting, so adding the same file twice leaves a single
		' entry.
		Call lstRemoveDuplicates(lstMergeAppendFiles)
		
		' The type stays locked while files are listed, so every file matches the filter built
		' from the one selected type.
		If lstMergeAppendFiles.Items.Count < 1 Then
			'If the list is empty (or was just emptied)
			'Turn on FileType combo box so the user can select
			'a different file type. Turn off the Remove button.
			cmbMergeAppendType.Enabled = True
			cmdMergeAppendRemove.Enabled = False
		Else
			'If there are files in the list, turn off
			'the FileType combo box, and turn on the Remove button
			cmbMergeAppendType.Enabled = False
			cmdMergeAppendRemove.Enabled = True
		End If
		
	End Sub
	
	Private Sub cmdMergeAppendAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMergeAppendAdd.Click
		Dim idx As Integer
		If VB.Left(cmbMergeAppendType.Text, 3) = "" Then
			MsgBox("You need to select a file type.", MsgBoxStyle.Information)
			Exit Sub
		End If
		'Set up Open File common dialog
		idx = InStr(1, cmbMergeAppendType.Text, "(")
		Dim strExt As String
		' Takes the five characters after "(", so "SDMS Project Files (*.PRJ)" gives the pattern
		' "*.PRJ". Type names rely on a three-letter extension right after the parenthesis.
		strExt = VB.Mid(cmbMergeAppendType.Text, idx + 1, 5)
		With cdlMergeAppendOpen
			
			If ActionType = "Append" Then
				.Title = "Select SDMS Files to Append"
			Else
				.Title = "Select SDMS Files to Merge"
			End If
			
			.FileName = vbNullString
			.FilterIndex = 1
			.Filter = cmbMergeAppendType.Text & "|" & strExt
			.ShowReadOnly = False
			.Multiselect = True
			.InitialDirectory = gsJobPath
		End With
		' Errors raised by the dialog or while filling the list are reported here instead of
		' escaping the click.
		On Error GoTo EntryError_Renamed
		
		
		'If we have selected a file successfully, continue
		
		If cdlMergeAppendOpen.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
			Exit Sub
		Else
			
			cdlMergeAppendSave.FileName = cdlMergeAppendOpen.FileName
			
			If cdlMergeAppendOpen.FileNames.Length = 1 Then 'only one file was selected
				
				' Dir returns an empty string when the path matches no file. In that case nothing
				' is added and the message is shown.
				If Dir(cdlMergeAppendOpen.FileName) <> "" Then
					lstMergeAppendFiles.Items.Add(cdlMergeAppendOpen.FileName)
				Else
					MsgBox("The sum of all the file names you selected exceeds the 256 character limit.  You " & " must select fewer files and use more than one instance of the 'Add Files' dialog to select all your files.", MsgBoxStyle.Information)
				End If
				
			ElseIf cdlMergeAppendOpen.FileNames.Length > 2 Then 
				'Inserting all files but the last into the listbox will
				'keep the list sorted.  Therafter inserting the previous
				'file will keep the order consistent with the filedialog box.
				lstMergeAppendFiles.Items.Add(cdlMergeAppendOpen.FileNames(1))
				
				For idx = 2 To cdlMergeAppendOpen.FileNames.Length - 1
					lstMergeAppendFiles.Items.Add(cdlMergeAppendOpen.FileNames(idx))
				Next 
				' FileNames(0) always goes in last, after the other names in index order, as the
				' note above describes.
				lstMergeAppendFiles.Items.Add(cdlMergeAppendOpen.FileNames(0))
			Else
				
				' With exactly two files, index 1 goes in before index 0, the same rule as the
				' longer branch.
				lstMergeAppendFiles.Items.Add(cdlMergeAppendOpen.FileNames(1))
				
				lstMergeAppendFiles.Items.Add(cdlMergeAppendOpen.FileNames(0))
				
			End If
			
			UpdateForm()
			
		End If
		
		Exit Sub
		
EntryError_Renamed: 
		' An error with an empty description shows no message.
		If Not String.IsNullOrEmpty(Err.Description) Then MsgBox(Err.Description)
	End Sub
	
	Private Sub cmdMergeAppendCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMergeAppendCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdMergeAppendOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMergeAppendOK.Click
		Dim oFrmTextEdit As New frmTextEditor
		Dim OutPath As String = vbNullString
		If txtMergeAppendOutput.Text = "" Then
			MsgBox("You must specify an output file.", MsgBoxStyle.Exclamation)
		ElseIf lstMergeAppendFiles.Items.Count < 1 Then 
			MsgBox("You must specify input files.", MsgBoxStyle.Exclamation)
		Else
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			If ActionType = "Append" Then
				Call SDMS_Append(lstMergeAppendFiles, txtMergeAppendOutput.Text)
			ElseIf ActionType = "Merge" Then 
				If gsJobPath = "" Then 'Try to find the project directory
					OutPath = FILE_GET_Directory(txtMergeAppendOutput.Text)
				Else
					OutPath = gsJobPath
				End If
				
				Dim sDrive As String
				' The first two characters hold the drive, such as "C:". The drive is switched
				' before ChDir so the directory change applies to it.
				sDrive = VB.Mid(OutPath, 1, 2)
				ChDrive(sDrive)
				ChDir(OutPath)
				
				RAY_Merge(lstMergeAppendFiles, txtMergeAppendOutput.Text, My.Application.Info.DirectoryPath, OutPath, View.GET_xConsole, View.GET_yConsole)
				
				' OutPath is joined straight to "merge.out", so it needs a trailing separator:
				' "C:\Jobs\" gives "C:\Jobs\merge.out".
				If Dir(OutPath & "merge.out") <> vbNullString Then
					oFrmTextEdit.Show(Me)
					oFrmTextEdit.Show_TextEditor(OutPath & "merge.out", "Out File (*.OUT)", frmTextEditor.TEMode.TE_DisplayMode)
				End If
			Else
				MsgBox("An Error Occured!", MsgBoxStyle.Exclamation)
			End If
			
			Me.Cursor = System.Windows.Forms.Cursors.Default
			
			MsgBox(ActionType & " Complete.", MsgBoxStyle.Information)
			
			Call Check_DisplayFiles(txtMergeAppendOutput.Text, cmbMergeAppendType.Text)
			
		End If
	End Sub
	
	Private Sub cmdMergeAppendRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMergeAppendRemove.Click
		' SelectedIndex is -1 when nothing is selected.
		If lstMergeAppendFiles.SelectedIndex = -1 Then
			'List does not have a selected item
			MsgBox("You must select a file to remove", MsgBoxStyle.Exclamation)
		Else
			lstMergeAppendFiles.Items.RemoveAt(lstMergeAppendFiles.SelectedIndex)
			UpdateForm()
		End If
		
	End Sub
	
	Private Sub cmdMergeAppendSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMergeAppendSave.Click
		Dim idx As Integer
		If cmbMergeAppendType.Text = "" Then
			MsgBox("You need to select a file type.", MsgBoxStyle.Information)
			Exit Sub
		End If
		'Set up Save File common dialog
		idx = InStr(1, cmbMergeAppendType.Text, "(")
		Dim strExt As String
		strExt = VB.Mid(cmbMergeAppendType.Text, idx + 1, 5)
		With cdlMergeAppendSave
			If ActionType = "Append" Then
				.Title = "Select Append Output File"
			Else
				.Title = "Select Merge Output File"
			End If
			
			.FileName = vbNullString
			.FilterIndex = 1
			.Filter = cmbMergeAppendType.Text & "|" & strExt
			.OverwritePrompt = True
			.CheckPathExists = True
			.CheckPathExists = True
			.InitialDirectory = gsJobPath
		End With
		
		If cdlMergeAppendSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
			
			cdlMergeAppendOpen.FileName = cdlMergeAppendSave.FileName
			txtMergeAppendOutput.Text = cdlMergeAppendOpen.FileName
			' Moves the caret to the end so the file name stays visible in the narrow box.
			txtMergeAppendOutput.SelectionStart = Len(txtMergeAppendOutput.Text)
			
		End If
		
	End Sub
	
	Private Sub lstMergeAppendFiles_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstMergeAppendFiles.DoubleClick
		' A double-click removes the selected file through the Remove handler.
		Call cmdMergeAppendRemove_Click(cmdMergeAppendRemove, New System.EventArgs())
	End Sub
	
	Private Sub frmMergeAppend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		' ActionType has to be set before the form loads. Any value other than "Append" or "Merge"
		' leaves the type list as designed.
		If ActionType = "Append" Then
			'Set Titles
			Me.Text = "Append SDMS Files"
			lblMergeAppendType.Text = "File Type to Append:"
			cmbMergeAppendType.Items.Clear()
			cmbMergeAppendType.Items.Add("SDMS Project Files (*.PRJ)")
			cmbMergeAppendType.Items.Add("SDMS Edited Project Files (*.EDI)")
			cmbMergeAppendType.Items.Add("SDMS Calculated Files (*.CAL)")
			cmbMergeAppendType.Items.Add("SDMS Points and Chain Files (*.PAC)")
			fraMergeAppendFiles.Text = " Files to Append "
			
		ElseIf ActionType = "Merge" Then 
			'Set Titles
			Me.Text = "Merge SDMS Files"
			lblMergeAppendType.Text = "File Type to Merge:"
			cmbMergeAppendType.Items.Clear()
			' In Merge mode the only choice is the type passed in through MergeFile, so MergeFile
			' has to be set before loading.
			cmbMergeAppendType.Items.Add(FileType)
			cmbMergeAppendType.SelectedIndex = 0
			fraMergeAppendFiles.Text = " Files to Merge "
			
		End If
		
	End Sub
End Class
