' Copies a ProcessorSettings profile into the settings form's controls, then checks that the
' folders and files the profile names exist on disk. ShowSettings fills the Options and Verify
' tabs: OLE color values become button back colors, stored codes become combo list positions, and
' -1 (or an empty font name) in an alignment field marks a default, shown by a ticked box plus a
' fallback value. VerifySettings checks four folders, offering to create each missing one, then
' two files. On the first refusal or missing file it switches to tab 4, selects the matching
' folder or file type, focuses the location box and returns False.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region 

	Private Sub ShowSettings (ByRef theSettingsProfile as ProcessorSettings)
		Dim intLoopCounter As Short
		'set Options tab
		
		'This mess adds back the alpha transparency needed to the option
		cmdOptionsBackColorBrowse.BackColor = System.Drawing.ColorTranslator.FromOle(theSettingsProfile.BackColor)
		' Zoom and pan increments are shown with a percent sign, so a stored 25 appears as "25%".
		cmbOptionsZoom.Text = theSettingsProfile.ZoomIncrement & "%"
		cmbOptionsPan.Text = theSettingsProfile.PanIncrement & "%"
		
		cmbOptionsPointSize.Text = CType(theSettingsProfile.PointSize,String)
		cmdOptionsPointColorBrowse.BackColor = System.Drawing.ColorTranslator.FromOle(theSettingsProfile.PointColor)
		' PointSymbol is used directly as a zero-based list position, and a value outside the list
		' makes SelectedIndex throw.
		cmbOptionsPointSymbol.SelectedIndex = theSettingsProfile.PointSymbol
		
		'set Line Color
		cmdOptionsLineColorBrowse.BackColor = System.Drawing.ColorTranslator.FromOle(theSettingsProfile.LineColor)
		'set Line Thickness
		cmbOptionsLineThickness.SelectedItem = cmbOptionsLineThickness.Items(theSettingsProfile.LineThickness - 1)
		'set Line Type
		cmbOptionsLineType.SelectedItem = cmbOptionsLineType.Items(CInt(theSettingsProfile.LineType))
		
		' Under Option Strict Off the numeric size converts to text implicitly.
		txtOptionsGeomPointSize.Text = theSettingsProfile.GeomPointSize
		cmbOptionsGeomPointSymbol.SelectedIndex = theSettingsProfile.GeomPointSymbol
		cmdOptionsGeomPointColorBrowse.BackColor = System.Drawing.ColorTranslator.FromOle(theSettingsProfile.GeomPointColor)
		
		'set Chain Branch Weight
		imgcmbOptionsChainThickness.SelectedItem = imgcmbOptionsChainThickness.Items(theSettingsProfile.ChainThickness - 1)
		
		'set Chain Type
		imgcmbOptionsChainType.SelectedItem = imgcmbOptionsChainType.Items(theSettingsProfile.ChainType)
		
		cmdOptionsChainColorBrowse.BackColor = System.Drawing.ColorTranslator.FromOle(theSettingsProfile.ChainColor)
		
		txtOptionsTextSize.Text = theSettingsProfile.TextSize
		' The scan does not stop at a match, so the last matching font wins; if nothing matches,
		' the previous selection stays.
		For intLoopCounter = 0 To cmbOptionsTextFont.Items.Count - 1
			If cmbOptionsTextFont.Items(intLoopCounter) = theSettingsProfile.TextFont Then
				cmbOptionsTextFont.SelectedIndex = intLoopCounter
			End If
		Next intLoopCounter
		cmdOptionsTextColorBrowse.BackColor = System.Drawing.ColorTranslator.FromOle(theSettingsProfile.TextColor)
		
		' A color of -1 means the alignment has no color of its own, so the button shows the chain
		' color instead; the matching checkbox is ticked further down.
		If theSettingsProfile.AlignmentColor = - 1 Then
			cmdOptionsHAColorBrowse.BackColor = System.Drawing.ColorTranslator.FromOle(theSettingsProfile.ChainColor)
		Else
			cmdOptionsHAColorBrowse.BackColor = System.Drawing.ColorTranslator.FromOle(theSettingsProfile.AlignmentColor)
		End If
		' Line weight is stored 1-based, so -1 falls back to the first item and a weight of 3
		' selects Items(2).
		If theSettingsProfile.AlignmentLineWeight = - 1 Then
			imgcmbOptionsHALineWeight.SelectedItem = imgcmbOptionsHALineWeight.Items(0)
		Else
			imgcmbOptionsHALineWeight.SelectedItem = imgcmbOptionsHALineWeight.Items(theSettingsProfile.AlignmentLineWeight - 1)
		End If
		
		' Unlike weight, line style is zero-based, so both -1 and 0 select Items(0).
		If theSettingsProfile.AlignmentLineStyle = - 1 Then
			imgcmbOptionsHALineStyle.SelectedItem = imgcmbOptionsHALineStyle.Items(0)
		Else
			imgcmbOptionsHALineStyle.SelectedItem = imgcmbOptionsHALineStyle.Items(theSettingsProfile.AlignmentLineStyle)
		End If
		
		cmbOptionsHAPISymbol.SelectedIndex = theSettingsProfile.AlignmentPISymbol
		cmbOptionsHAPCPTSymbol.SelectedIndex = theSettingsProfile.AlignmentPCPTSymbol
		' An empty font name is this field's default marker, and it selects the first font in the
		' list.
		If theSettingsProfile.AlignmentAnnotationFont = "" Then
			cmbOptionsHAAnnotationFont.SelectedIndex = 0
		Else
			For intLoopCounter = 0 To cmbOptionsHAAnnotationFont.Items.Count - 1
				If cmbOptionsHAAnnotationFont.Items(intLoopCounter) = theSettingsProfile.AlignmentAnnotationFont Then
					cmbOptionsHAAnnotationFont.SelectedIndex = intLoopCounter
				End If
			Next intLoopCounter
		End If
		' Default symbol scale is 1 and default annotation scale is 4 when the stored value is -1.
		If theSettingsProfile.AlignmentSymbolScale = - 1 Then
			txtOptionsHASymbolScale.Text = CType(1,String)
		Else
			txtOptionsHASymbolScale.Text = CType(theSettingsProfile.AlignmentSymbolScale,String)
		End If
		If theSettingsProfile.AlignmentAnnotationScale = - 1 Then
			txtOptionsHAAnnotationScale.Text = CType(4,String)
		Else
			txtOptionsHAAnnotationScale.Text = CType(theSettingsProfile.AlignmentAnnotationScale,String)
		End If
		
		
		'set Verify tab
		cmbOptionsFolderType.Text = "Archive Folder"
		' These texts pick which folder and file the location boxes on the Verify tab start with.
		cmbOptionsFileType.Text = "Verify SDMS Data File Translation/Filter (*.trn)"
		
		cmbOptionsEFBPProfiles.Items.Clear()
		' The profile list is pipe-delimited and the loop stops one short of UBound, so "A|B|"
		' splits into A, B and an empty piece, and only A and B are added.
		Dim strEFBPProfiles As String = modSettings.getEFBPProfileList
		Dim astrEFBPProfiles() As String
		astrEFBPProfiles = Split(strEFBPProfiles, "|")
		For intLoopCounter = 0 To UBound(astrEFBPProfiles) - 1
			cmbOptionsEFBPProfiles.Items.Add(astrEFBPProfiles(intLoopCounter))
		Next intLoopCounter
		' The profile name is set as text even when it is not among the listed profiles.
		cmbOptionsEFBPProfiles.Text = theSettingsProfile.EFBPProfileName
		
		
		' Each boolean option maps to a checkbox, Checked for True and Unchecked for False.
		If theSettingsProfile.PrewashOnImport Then
			chkOptionsPrewash.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkOptionsPrewash.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		
		If theSettingsProfile.DisplayFiles Then
			chkOptionsDisplayFiles.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkOptionsDisplayFiles.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		
		If theSettingsProfile.ShowClassTag Then
			chkShowClassTag.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkShowClassTag.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If theSettingsProfile.UseCurrentSettings Then
			chkOptionsPCTCurrentSettings.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkOptionsPCTCurrentSettings.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		' These checkboxes report which alignment fields hold the -1 default marker, using the
		' same tests as the value fallbacks above.
		If theSettingsProfile.AlignmentColor = - 1 Then
			chkOptionsHAColor.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkOptionsHAColor.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If theSettingsProfile.AlignmentLineStyle = - 1 Then
			chkOptionsHALineStyle.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkOptionsHALineStyle.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		
		If theSettingsProfile.AlignmentLineWeight = - 1 Then
			chkOptionsHALineWeight.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkOptionsHALineWeight.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If theSettingsProfile.AlignmentSymbolScale = - 1 Then
			chkOptionsHASymbolScale.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkOptionsHASymbolScale.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		' The font uses an empty string rather than -1 as its default marker.
		If theSettingsProfile.AlignmentAnnotationFont = "" Then
			chkOptionsHAAnnotationFont.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkOptionsHAAnnotationFont.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If theSettingsProfile.AlignmentAnnotationScale = - 1 Then
			chkOptionsHAAnnotationScale.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkOptionsHAAnnotationScale.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub

	''' <summary>
	''' Returns True only when every folder and file named by the profile is present, possibly after
	''' creating folders the user agreed to.
	''' </summary>
	Private Function VerifySettings (ByRef theSettingsProfile As ProcessorSettings) As Boolean
		Dim msgResponse As Short
		
		'set archive folder
		If Dir(theSettingsProfile.ArchiveFolder, FileAttribute.Directory) = "" Then
			' Only Yes or No can come back from a YesNo box, and the result is held in a Short.
			msgResponse = MsgBox("The Folder: '" & theSettingsProfile.ArchiveFolder & "' does not exist.  Would you like to create it?", MsgBoxStyle.YesNo)
			If msgResponse = MsgBoxResult.Yes Then
				' Once the folder is created, control falls through to the next check.
				MkDir(theSettingsProfile.ArchiveFolder)
			ElseIf msgResponse = MsgBoxResult.No Then 
				' Tab index 4 (Files & Folders) holds the folder and file location controls focused below.
				tabOptions.SelectedIndex = 4
				cmbOptionsFolderType.Text = "Archive Folder"
				txtOptionsFolderLocation.Focus()
                ' The first failure ends the function, so later folders and files are not checked
                ' until the user fixes this one and verifies again.
                VerifySettings = False
				Exit Function
			End If
		End If
		
		' The jobs, import and export folders repeat the archive folder check, each naming its own
		' folder type when refused.
		If Dir(theSettingsProfile.JobsFolder, FileAttribute.Directory) = "" Then
			msgResponse = MsgBox("The Folder: '" & theSettingsProfile.JobsFolder & "' does not exist.  Would you like to create it?", MsgBoxStyle.YesNo)
			If msgResponse = MsgBoxResult.Yes Then
				MkDir(theSettingsProfile.JobsFolder)
			ElseIf msgResponse = MsgBoxResult.No Then 
				tabOptions.SelectedIndex = 4
				cmbOptionsFolderType.Text = "Jobs Folder"
				txtOptionsFolderLocation.Focus()
                VerifySettings = False
				Exit Function
			End If
		End If
		
		If Dir(theSettingsProfile.ImportFolder, FileAttribute.Directory) = "" Then
			msgResponse = MsgBox("The Folder: '" & theSettingsProfile.ImportFolder & "' does not exist.  Would you like to create it?", MsgBoxStyle.YesNo)
			If msgResponse = MsgBoxResult.Yes Then
				MkDir(theSettingsProfile.ImportFolder)
			ElseIf msgResponse = MsgBoxResult.No Then 
				tabOptions.SelectedIndex = 4
				cmbOptionsFolderType.Text = "Import Folder"
				txtOptionsFolderLocation.Focus()
                VerifySettings = False
				Exit Function
			End If
		End If
		
		If Dir(theSettingsProfile.ExportFolder, FileAttribute.Directory) = "" Then
			msgResponse = MsgBox("The Folder: '" & theSettingsProfile.ExportFolder & "' does not exist.  Would you like to create it?", MsgBoxStyle.YesNo)
			If msgResponse = MsgBoxResult.Yes Then
				MkDir(theSettingsProfile.ExportFolder)
			ElseIf msgResponse = MsgBoxResult.No Then 
				tabOptions.SelectedIndex = 4
				cmbOptionsFolderType.Text = "Export Folder"
				txtOptionsFolderLocation.Focus()
                VerifySettings = False
				Exit Function
			End If
		End If

		' Files cannot be created here, so a missing prewash file always fails verification after
		' a warning. Dir without an attribute argument matches normal files only.
		If Dir(theSettingsProfile.PrewashFile) = "" Then
			msgResponse = MsgBox("The File: '" & theSettingsProfile.PrewashFile & "' does not exist.", MsgBoxStyle.Exclamation)
			tabOptions.SelectedIndex = 4
			cmbOptionsFileType.Text = "Verify SDMS Data File Translation/Filter (*.TRN)"
			txtOptionsFileLocation.Focus()
            VerifySettings = False
			Exit Function
		End If
		
		' The tags help file is checked last and sends the user to its own file type entry.
		If Dir(theSettingsProfile.TagsHelpFile) = "" Then
			msgResponse = MsgBox("The File: '" & theSettingsProfile.TagsHelpFile & "' does not exist.", MsgBoxStyle.Exclamation)
			tabOptions.SelectedIndex = 4
			cmbOptionsFileType.Text = "SDMS Tags Help File (*.HLP)"
			txtOptionsFileLocation.Focus()
            VerifySettings = False
			Exit Function
		End If
		
        ' Reached only when all four folders exist or were created and both files were found.
        VerifySettings = True
	End Function
    
End Class
