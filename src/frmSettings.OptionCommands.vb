' Handlers for the options tab of the settings form. Load fills the style, thickness and zoom
' combo boxes, selects the entries that match the committed theProcessorSettings, assigns it to
' tempProcessorSettings and clones the elevation ranges into tempElevRanges; Load must therefore
' run before any other handler here. Each edit handler then writes only into tempProcessorSettings
' and turns on the Apply button. OK validates the working settings, makes them the committed ones,
' pushes view parameters and packed elevation colour ranges to every open drawing window, switches
' alpha profiles if the selection changed, applies the profile and closes the form.
Option Strict Off
Option Explicit On
Partial Friend Class frmSettings
	Inherits System.Windows.Forms.Form
	
	'This file is a partial representation of the frmSettings form
	'The Option Tab handlers are in this file.
	
	Private Sub cmdOptionsFileEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsFileEdit.Click
		' The editor form is created before the existence check but is shown only when the path
		' names an existing file.
		Dim edForm As New frmTextEditor
		
		
		' Dir returns an empty string when nothing matches the path, which is the only case that
		' shows the warning.
		If Dir(txtOptionsFileLocation.Text) = "" Then
			MsgBox("The file does not exist.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly)
		Else
			' The editor is shown as a window owned by this form first, and only then told which
			' file to load, with the selected file type, in edit mode.
			edForm.Show(Me)
			edForm.Show_TextEditor(txtOptionsFileLocation.Text, cmbOptionsFileType.Text, frmTextEditor.TEMode.TE_EditMode)
		End If
	End Sub
	
	Private Sub cmdOptionsFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsFileNew.Click
		Dim edForm As New frmTextEditor
		
		
		edForm.Show(Me)
		' No path is passed here, only the file type chosen in the combo box.
		edForm.Show_New(cmbOptionsFileType.Text)
	End Sub
	
	Private Sub cmdOptionsFolderBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsFolderBrowse.Click
		' The Apply state is remembered before the dialog opens. If Apply was off and the dialog
		' is cancelled or returns no path, it is forced off again. If it was already on, it stays
		' on.
		Dim cmdOptionsApply_enabled As Boolean
		cmdOptionsApply_enabled = cmdOptionsApply.Enabled
		
		' The dialog is seeded only with a folder that exists; otherwise it keeps whatever
		' SelectedPath it last had.
		If My.Computer.FileSystem.DirectoryExists(txtOptionsFolderLocation.Text) Then
			ctlFolderBrowse.SelectedPath = txtOptionsFolderLocation.Text
		End If
		
		' The prompt is built from the folder type, e.g. "Select the Jobs Folder".
		ctlFolderBrowse.Description = "Select the " & cmbOptionsFolderType.Text
		If ctlFolderBrowse.ShowDialog() = Windows.Forms.DialogResult.OK Then
			If ctlFolderBrowse.SelectedPath = "" Then
				If Not cmdOptionsApply_enabled Then
					cmdOptionsApply.Enabled = False
				End If
				Exit Sub
			End If
			' Assigning the text fires txtOptionsFolderLocation_TextChanged, which stores the path
			' in the tempProcessorSettings field chosen by cmbOptionsFolderType.
			txtOptionsFolderLocation.Text = ctlFolderBrowse.SelectedPath
			' The caret is placed at the end so the tail of a long path stays visible.
			txtOptionsFolderLocation.SelectionStart = Len(txtOptionsFolderLocation.Text)
			cmdOptionsApply.Enabled = True
		Else
			If Not cmdOptionsApply_enabled Then
				cmdOptionsApply.Enabled = False
			End If
		End If
	End Sub
	
	Private Sub cmdOptionsLineColorBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsLineColorBrowse.Click
		
		' The button's background colour serves as the colour swatch, so the dialog opens on the
		' colour currently chosen.
		cdlOptionsColor.Color = cmdOptionsLineColorBrowse.BackColor
		
		' From here on, any error jumps to the label at the end, which returns with the button and
		' setting unchanged.
		On Error GoTo err_Renamed
		If cdlOptionsColor.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
		cmdOptionsLineColorBrowse.BackColor = cdlOptionsColor.Color
		' ToOle gives the colour as a 0x00BBGGRR integer, stored as text. For example, pure red
		' (R=255, G=0, B=0) becomes "255". The OK handler reverses this with FromOle for elevation
		' colours.
		tempProcessorSettings.LineColor = CStr(System.Drawing.ColorTranslator.ToOle(cdlOptionsColor.Color))
		cmdOptionsApply.Enabled = True
		Exit Sub
		
' Reached only on error; it falls through to End Sub without reporting anything.
err_Renamed: 
		
	End Sub
	
	Private Sub cmdOptionsOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsOK.Click
		
		
		Dim i As Integer
		Dim j As Integer
		Dim Lows(9), Highs(9) As Double
		Dim Colors(9) As System.Drawing.Color
		Dim elevIndex As Integer
		
		' If validation fails, nothing is committed and the form stays open.
		If VerifySettings(tempProcessorSettings) = False Then Exit Sub
		' From here on the working settings are the committed ones. Everything below reads
		' theProcessorSettings.
		theProcessorSettings = tempProcessorSettings
		With theProcessorSettings
			' The two branches differ only in the text size and point size they pass. With
			' UseCurrentSettings these come from theCurrentSettings; otherwise they come from
			' TextSize and GeomPointSize.
			If .UseCurrentSettings Then
				' Window slots run from 1 to View.MaxDrawWin, and empty slots are skipped.
				For i = 1 To View.MaxDrawWin
					If View.Item(i) Is Nothing Then
					Else
						' The zoom increment, pan increment and minimum zoom levels are held as
						' percentages and divided by 100; e.g. ZoomIncrement 25 becomes 0.25. The
						' maximum zoom levels and MaxFontSize are passed unscaled.
						View.Item(i).CWBSetViewParameters(CDbl(.ZoomIncrement) / 100, CDbl(.PanIncrement) / 100, .MinFontZoomLevel / 100, .MaxFontZoomLevel, .MinPointZoomLevel / 100, .MaxPointZoomLevel, CShort(theCurrentSettings.CurrentTextSize), .MaxFontSize, theCurrentSettings.CurrentPointSize, 0, 0, 0, 1, 1, gVertEx)
					End If
				Next 
			Else
				For i = 1 To View.MaxDrawWin
					If View.Item(i) Is Nothing Then
					Else
						View.Item(i).CWBSetViewParameters(CDbl(.ZoomIncrement) / 100, CDbl(.PanIncrement) / 100, .MinFontZoomLevel / 100, .MaxFontZoomLevel, .MinPointZoomLevel / 100, .MaxPointZoomLevel, CShort(.TextSize), .MaxFontSize, CDbl(.GeomPointSize), 0, 0, 0, 1, 1, gVertEx)
					End If
				Next 
			End If
			
			' The selected point profile name is mapped to its ID under type "P". The prefix is
			' reloaded only when the ID differs from the current one. A profile must be selected,
			' or SelectedItem.ToString fails.
			j = GetAlphaProfileID("P", cmbOptionsPointProfiles.SelectedItem.ToString)
			If j <> theCurrentPointAlphaProfile Then
				theCurrentPointAlphaProfile = j
				LoadCurrentAlphaPrefix("Points")
			End If
			' Chain profiles are handled the same way under type "C".
			j = GetAlphaProfileID("C", cmbOptionsChainProfiles.SelectedItem.ToString)
			If j <> theCurrentChainAlphaProfile Then
				theCurrentChainAlphaProfile = j
				LoadCurrentAlphaPrefix("Chains")
			End If
		End With
		
		
		' All ten working ranges are copied back. Only ranges whose low or high is non-zero are
		' packed into the front of Lows, Highs and Colors, and elevIndex counts them. For example,
		' if only ranges 0 and 3 are set, they land in slots 0 and 1 and elevIndex ends at 2.
		elevIndex = 0
		For i = 0 To 9
			theElevRanges(i).RangeLow = tempElevRanges(i).RangeLow
			theElevRanges(i).RangeHigh = tempElevRanges(i).RangeHigh
			theElevRanges(i).RangeColor = tempElevRanges(i).RangeColor
			If theElevRanges(i).RangeLow <> 0 Or theElevRanges(i).RangeHigh <> 0 Then
				Lows(elevIndex) = theElevRanges(i).RangeLow
				Highs(elevIndex) = theElevRanges(i).RangeHigh
				' RangeColor holds OLE colour text, so it goes through CInt, then FromOle, back to
				' a Color.
				Colors(elevIndex) = System.Drawing.ColorTranslator.FromOle(CInt(theElevRanges(i).RangeColor))
				elevIndex = elevIndex + 1
			End If
		Next 
		For i = 1 To View.MaxDrawWin
			If View.Item(i) Is Nothing Then
			Else
				' The full ten-slot arrays are passed with the packed count. Slots past the count
				' keep their defaults of 0 and an empty Color.
				View.Item(i).CWBSetElevColors(elevIndex, Lows, Highs, Colors)
			End If
		Next 
		
		' The profile is applied after every window has received the new parameters. The form then
		' closes.
		applySettingsProfile(theProcessorSettings)
		
		Me.Close()
		
	End Sub
	
	Private Sub cmdOptionsPointColorBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsPointColorBrowse.Click
		
		cdlOptionsColor.Color = cmdOptionsPointColorBrowse.BackColor
		On Error GoTo err_Renamed
		If cdlOptionsColor.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
		cmdOptionsPointColorBrowse.BackColor = cdlOptionsColor.Color
		tempProcessorSettings.PointColor = CStr(System.Drawing.ColorTranslator.ToOle(cdlOptionsColor.Color))
		cmdOptionsApply.Enabled = True
		Exit Sub
		
err_Renamed: 
		
	End Sub
	
	Private Sub cmdOptionsGeomPointColorBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsGeomPointColorBrowse.Click
		
		cdlOptionsColor.Color = cmdOptionsGeomPointColorBrowse.BackColor
		On Error GoTo err_Renamed
		If cdlOptionsColor.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
		cmdOptionsGeomPointColorBrowse.BackColor = cdlOptionsColor.Color
		tempProcessorSettings.GeomPointColor = CStr(System.Drawing.ColorTranslator.ToOle(cdlOptionsColor.Color))
		cmdOptionsApply.Enabled = True
		Exit Sub
		
err_Renamed: 
		
	End Sub
	
	Private Sub cmdOptionsChainColorBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsChainColorBrowse.Click
		
		cdlOptionsColor.Color = cmdOptionsChainColorBrowse.BackColor
		On Error GoTo err_Renamed
		If cdlOptionsColor.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
		cmdOptionsChainColorBrowse.BackColor = cdlOptionsColor.Color
		tempProcessorSettings.ChainColor = CStr(System.Drawing.ColorTranslator.ToOle(cdlOptionsColor.Color))
		cmdOptionsApply.Enabled = True
		Exit Sub
		
err_Renamed: 
	End Sub
	
	Private Sub cmdOptionsTextColorBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsTextColorBrowse.Click
		
		
		cdlOptionsColor.Color = cmdOptionsTextColorBrowse.BackColor
		On Error GoTo err_Renamed
		If cdlOptionsColor.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
		cmdOptionsTextColorBrowse.BackColor = cdlOptionsColor.Color
		tempProcessorSettings.TextColor = CStr(System.Drawing.ColorTranslator.ToOle(cdlOptionsColor.Color))
		cmdOptionsApply.Enabled = True
		Exit Sub
		
err_Renamed: 
		
	End Sub
	
	Private Sub cmdOptionsHAColorBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsHAColorBrowse.Click
		
		
		cdlOptionsColor.Color = cmdOptionsHAColorBrowse.BackColor
		On Error GoTo err_Renamed
		If cdlOptionsColor.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
		cmdOptionsHAColorBrowse.BackColor = cdlOptionsColor.Color
		tempProcessorSettings.AlignmentColor = CStr(System.Drawing.ColorTranslator.ToOle(cdlOptionsColor.Color))
		cmdOptionsApply.Enabled = True
		Exit Sub
		
err_Renamed: 
		
	End Sub
	
	Private Sub frmSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' The second argument of each item is its zero-based position and doubles as its
		' ImageIndex. The selection handlers read that index: style handlers store it as is, while
		' the thickness and weight handlers add 1.
		imgcmbOptionsChainType.Items.Add(New ComboBoxIconItem("Solid", 0))
		imgcmbOptionsChainType.Items.Add(New ComboBoxIconItem("Dash", 1))
		imgcmbOptionsChainType.Items.Add(New ComboBoxIconItem("Dot", 2))
		imgcmbOptionsChainType.Items.Add(New ComboBoxIconItem("DashDot", 3))
		imgcmbOptionsChainType.Items.Add(New ComboBoxIconItem("DashDotDot", 4))
		imgcmbOptionsChainThickness.Items.Add(New ComboBoxIconItem("1 pt", 0))
		imgcmbOptionsChainThickness.Items.Add(New ComboBoxIconItem("2 pt", 1))
		imgcmbOptionsChainThickness.Items.Add(New ComboBoxIconItem("3 pt", 2))
		imgcmbOptionsChainThickness.Items.Add(New ComboBoxIconItem("4 pt", 3))
		imgcmbOptionsChainThickness.Items.Add(New ComboBoxIconItem("5 pt", 4))
		imgcmbOptionsChainThickness.Items.Add(New ComboBoxIconItem("6 pt", 5))
		imgcmbOptionsChainThickness.Items.Add(New ComboBoxIconItem("7 pt", 6))
		imgcmbOptionsChainThickness.Items.Add(New ComboBoxIconItem("8 pt", 7))
		
		imgcmbOptionsHALineStyle.Items.Add(New ComboBoxIconItem("Solid", 0))
		imgcmbOptionsHALineStyle.Items.Add(New ComboBoxIconItem("Dash", 1))
		imgcmbOptionsHALineStyle.Items.Add(New ComboBoxIconItem("Dot", 2))
		imgcmbOptionsHALineStyle.Items.Add(New ComboBoxIconItem("DashDot", 3))
		imgcmbOptionsHALineStyle.Items.Add(New ComboBoxIconItem("DashDotDot", 4))
		imgcmbOptionsHALineWeight.Items.Add(New ComboBoxIconItem("1 pt", 0))
		imgcmbOptionsHALineWeight.Items.Add(New ComboBoxIconItem("2 pt", 1))
		imgcmbOptionsHALineWeight.Items.Add(New ComboBoxIconItem("3 pt", 2))
		imgcmbOptionsHALineWeight.Items.Add(New ComboBoxIconItem("4 pt", 3))
		imgcmbOptionsHALineWeight.Items.Add(New ComboBoxIconItem("5 pt", 4))
		imgcmbOptionsHALineWeight.Items.Add(New ComboBoxIconItem("6 pt", 5))
		imgcmbOptionsHALineWeight.Items.Add(New ComboBoxIconItem("7 pt", 6))
		imgcmbOptionsHALineWeight.Items.Add(New ComboBoxIconItem("8 pt", 7))
		
		cmbOptionsLineType.Items.Add(New ComboBoxIconItem("Solid", 0))
		cmbOptionsLineType.Items.Add(New ComboBoxIconItem("Dash", 1))
		cmbOptionsLineType.Items.Add(New ComboBoxIconItem("Dot", 2))
		cmbOptionsLineType.Items.Add(New ComboBoxIconItem("DashDot", 3))
		cmbOptionsLineType.Items.Add(New ComboBoxIconItem("DashDotDot", 4))
		cmbOptionsLineThickness.Items.Add(New ComboBoxIconItem("1 pt", 0))
		cmbOptionsLineThickness.Items.Add(New ComboBoxIconItem("2 pt", 1))
		cmbOptionsLineThickness.Items.Add(New ComboBoxIconItem("3 pt", 2))
		cmbOptionsLineThickness.Items.Add(New ComboBoxIconItem("4 pt", 3))
		cmbOptionsLineThickness.Items.Add(New ComboBoxIconItem("5 pt", 4))
		cmbOptionsLineThickness.Items.Add(New ComboBoxIconItem("6 pt", 5))
		cmbOptionsLineThickness.Items.Add(New ComboBoxIconItem("7 pt", 6))
		cmbOptionsLineThickness.Items.Add(New ComboBoxIconItem("8 pt", 7))
		
		
		' Index 3 is the fallback when no item matches the stored level. Val parses the leading
		' number of each item's text for the comparison.
		cmbMinPointZoom.SelectedIndex = 3
		For i As Short = 0 To CShort(cmbMinPointZoom.Items.Count - 1)
			If theProcessorSettings.MinPointZoomLevel = Val(cmbMinPointZoom.Items.Item(i)) Then
				cmbMinPointZoom.SelectedIndex = i
				Exit For
			End If
		Next
		cmbMinFontZoom.SelectedIndex = 3
		For i As Short = 0 To CShort(cmbMinFontZoom.Items.Count - 1)
			If theProcessorSettings.MinFontZoomLevel = Val(cmbMinFontZoom.Items.Item(i)) Then
				cmbMinFontZoom.SelectedIndex = i
				Exit For
			End If
		Next
		
		' Both maximum-zoom lists hold the plain numbers 1 to 100.
		For i As Short = 1 To 100
			cmbMaxPointZoom.Items.Add(Format(i, ""))
			cmbMaxFontZoom.Items.Add(Format(i, ""))
		Next i
		' Index 0, the entry "1", is the fallback when the stored maximum is not a whole number
		' from 1 to 100.
		cmbMaxFontZoom.SelectedIndex = 0
		For i As Short = 0 To CShort(cmbMaxFontZoom.Items.Count - 1)
			If theProcessorSettings.MaxFontZoomLevel = CDbl(cmbMaxFontZoom.Items.Item(i)) Then
				cmbMaxFontZoom.SelectedIndex = i
				Exit For
			End If
		Next
		cmbMaxPointZoom.SelectedIndex = 0
		For i As Short = 0 To CShort(cmbMaxPointZoom.Items.Count - 1)
			If theProcessorSettings.MaxPointZoomLevel = CDbl(cmbMaxPointZoom.Items.Item(i)) Then
				cmbMaxPointZoom.SelectedIndex = i
				Exit For
			End If
		Next
		
		' The maximum font size list is filled and matched the same way, with "1" as the fallback.
		For i As Short = 1 To 100
			cmbMaxFontSize.Items.Add(Format(i, ""))
		Next i
		cmbMaxFontSize.SelectedIndex = 0
		For i As Short = 0 To CShort(cmbMaxFontSize.Items.Count - 1)
			If theProcessorSettings.MaxFontSize = CDbl(cmbMaxFontSize.Items.Item(i)) Then
				cmbMaxFontSize.SelectedIndex = i
				Exit For
			End If
		Next
		
		' ShowSettings is called after the working copy is assigned, so any change handlers it
		' triggers write into tempProcessorSettings. Apply is switched off afterwards, so the form
		' opens with Apply disabled.
		tempProcessorSettings = theProcessorSettings
		ShowSettings(theProcessorSettings)
		cmdOptionsApply.Enabled = False
		' The elevation ranges are edited through tempElevRanges, and the OK handler copies them
		' back into theElevRanges.
		tempElevRanges = theElevRanges.Clone()
		' Editing and deleting ID profiles is allowed only while gsJob is empty.
		If gsJob = "" Then
			cmdOptionsPointIDProfileEdit.Enabled = True
			cmdOptionsPointIDProfileDelete.Enabled = True
			cmdOptionsChainIDProfileEdit.Enabled = True
			cmdOptionsChainIDProfileDelete.Enabled = True
		Else
			cmdOptionsPointIDProfileEdit.Enabled = False
			cmdOptionsPointIDProfileDelete.Enabled = False
			cmdOptionsChainIDProfileEdit.Enabled = False
			cmdOptionsChainIDProfileDelete.Enabled = False
		End If
		' This is called last, after the edit and delete buttons have been set for the current job
		' state.
		LoadAlphaProfiles()
		
	End Sub
	
	Private Sub imgcmbOptionsChainThickness_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' This sub has no Handles clause. It stores the zero-based ImageIndex as is, with no +1.
		tempProcessorSettings.ChainThickness = CShort(imgcmbOptionsChainThickness.SelectedItem.ImageIndex)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub imgcmbOptionsChainType_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' This sub has no Handles clause and stores the same value as
		' imgcmbOptionsChainType_SelectedIndexChanged.
		tempProcessorSettings.ChainType = CShort(imgcmbOptionsChainType.SelectedItem.ImageIndex)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub imgcmbOptionsHALineStyle_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' This sub has no Handles clause and stores the zero-based style index.
		tempProcessorSettings.AlignmentLineStyle = CShort(imgcmbOptionsHALineStyle.SelectedItem.ImageIndex)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub imgcmbOptionsHALineWeight_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' This sub has no Handles clause. It stores the zero-based ImageIndex as is, with no +1.
		tempProcessorSettings.AlignmentLineWeight = CShort(imgcmbOptionsHALineWeight.SelectedItem.ImageIndex)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub txtOptionsFileLocation_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOptionsFileLocation.TextChanged
		' The file type text decides which setting receives the path. Any other type changes no
		' setting but still enables Apply.
		Select Case cmbOptionsFileType.Text
			Case "Verify SDMS Data File Translation/Filter (*.TRN)"
				tempProcessorSettings.PrewashFile = txtOptionsFileLocation.Text
			Case "SDMS Tags Help File (*.HLP)"
				tempProcessorSettings.TagsHelpFile = txtOptionsFileLocation.Text
		End Select
		cmdOptionsApply.Enabled = True
		
	End Sub
	
	Private Sub txtOptionsFolderLocation_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOptionsFolderLocation.TextChanged
		' The folder type decides the target field. Unmatched types change no setting but still
		' enable Apply.
		Select Case cmbOptionsFolderType.Text
			Case "Archive Folder"
				tempProcessorSettings.ArchiveFolder = txtOptionsFolderLocation.Text
			Case "Import Folder"
				tempProcessorSettings.ImportFolder = txtOptionsFolderLocation.Text
			Case "Jobs Folder"
				tempProcessorSettings.JobsFolder = txtOptionsFolderLocation.Text
			Case "Export Folder"
				tempProcessorSettings.ExportFolder = txtOptionsFolderLocation.Text
		End Select
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub txtOptionsGeomPointSize_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOptionsGeomPointSize.TextChanged
		' Values must be numeric and from 1 to 20; anything else reverts to the committed
		' GeomPointSize, e.g. "25" or "abc". Resetting the text fires this handler again with the
		' restored value. Because Or does not short-circuit, Val is also evaluated on non-numeric
		' text, where it yields 0.
		If Not IsNumeric(txtOptionsGeomPointSize.Text) Or Val(txtOptionsGeomPointSize.Text) > 20 Or Val(txtOptionsGeomPointSize.Text) < 1 Then txtOptionsGeomPointSize.Text = theProcessorSettings.GeomPointSize
		tempProcessorSettings.GeomPointSize = txtOptionsGeomPointSize.Text
		cmdOptionsApply.Enabled = True
	End Sub
	
	''' <summary>
	''' This sub has no Handles clause. It reads the font from cmbOptionsTextFont, not from a text
	''' box.
	''' </summary>
	Private Sub txtOptionsTextFont_Change()
		tempProcessorSettings.TextFont = CStr(cmbOptionsTextFont.SelectedItem)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub txtOptionsHAAnnotationScale_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOptionsHAAnnotationScale.TextChanged
		
		
		' The text must be numeric and round to a value within the Short range, or it reverts to
		' the committed value. CShort rounds to the nearest even whole number, so "2.5" is stored
		' as 2.
		If Not IsNumeric(txtOptionsHAAnnotationScale.Text) OrElse Math.Round(CDbl(txtOptionsHAAnnotationScale.Text)) > Short.MaxValue OrElse Math.Round(CDbl(txtOptionsHAAnnotationScale.Text)) < Short.MinValue Then txtOptionsHAAnnotationScale.Text = CStr(theProcessorSettings.AlignmentAnnotationScale)
		' After the guard the text is numeric and within Short range, so the conversion succeeds.
		tempProcessorSettings.AlignmentAnnotationScale = CShort(txtOptionsHAAnnotationScale.Text)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub txtOptionsHASymbolScale_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOptionsHASymbolScale.TextChanged
		
		
		' Only the numeric check applies here; no range is enforced before CSng.
		If Not IsNumeric(txtOptionsHASymbolScale.Text) Then txtOptionsHASymbolScale.Text = CStr(theProcessorSettings.AlignmentSymbolScale)
		tempProcessorSettings.AlignmentSymbolScale = CSng(txtOptionsHASymbolScale.Text)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub txtOptionsTextSize_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOptionsTextSize.TextChanged
		
		
		' This uses the same 1 to 20 rule and revert behaviour as the geometry point size box,
		' falling back to the committed TextSize.
		If Not IsNumeric(txtOptionsTextSize.Text) Or Val(txtOptionsTextSize.Text) > 20 Or Val(txtOptionsTextSize.Text) < 1 Then txtOptionsTextSize.Text = theProcessorSettings.TextSize
		tempProcessorSettings.TextSize = txtOptionsTextSize.Text
		cmdOptionsApply.Enabled = True
	End Sub
	
    Private Sub cmbOptionsLineThickness_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOptionsLineThickness.SelectedIndexChanged
        ' The stored thickness is ImageIndex + 1, so "1 pt" (index 0) is stored as 1 and "8 pt"
        ' (index 7) as 8.
        tempProcessorSettings.LineThickness = CShort(cmbOptionsLineThickness.SelectedItem.ImageIndex + 1)
        cmdOptionsApply.Enabled = True
    End Sub

    Private Sub cmbOptionsLineType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOptionsLineType.SelectedIndexChanged
        ' The line type is stored as the index text; e.g. "DashDot" becomes "3".
        tempProcessorSettings.LineType = CStr(cmbOptionsLineType.SelectedItem.ImageIndex)
        cmdOptionsApply.Enabled = True
    End Sub

    Private Sub imgcmbOptionsChainThickness_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgcmbOptionsChainThickness.SelectedIndexChanged
        ' As with line thickness, "1 pt" at index 0 is stored as 1.
        tempProcessorSettings.ChainThickness = CShort(imgcmbOptionsChainThickness.SelectedItem.ImageIndex + 1)
        cmdOptionsApply.Enabled = True
    End Sub

    Private Sub imgcmbOptionsChainType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgcmbOptionsChainType.SelectedIndexChanged
        ' The chain type is stored as the zero-based index, e.g. "Dot" becomes 2.
        tempProcessorSettings.ChainType = CShort(imgcmbOptionsChainType.SelectedItem.ImageIndex)
        cmdOptionsApply.Enabled = True
    End Sub

    Private Sub imgcmbOptionsHALineStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgcmbOptionsHALineStyle.SelectedIndexChanged
        ' The style index is stored zero-based, matching the order the items were added in Load.
        tempProcessorSettings.AlignmentLineStyle = CShort(imgcmbOptionsHALineStyle.SelectedItem.ImageIndex)
        cmdOptionsApply.Enabled = True
    End Sub

    Private Sub imgcmbOptionsHALineWeight_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgcmbOptionsHALineWeight.SelectedIndexChanged
        ' The weight is stored one-based, as ImageIndex + 1.
        tempProcessorSettings.AlignmentLineWeight = CShort(imgcmbOptionsHALineWeight.SelectedItem.ImageIndex + 1)
        cmdOptionsApply.Enabled = True
    End Sub

    Private Sub cmdOptionsPointIDProfileEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOptionsPointIDProfileEdit.Click
        ' The profile editor opens modally for the selected point profile under type "P". A
        ' profile must be selected, or SelectedItem.ToString fails.
        Dim AlphaProfileForm As New AlphaProfiles
        AlphaProfileForm.lblProfileType.Text = "Alphanumeric Point Profile:"
        AlphaProfileForm.Text = "Alphanumeric Point ID Profile Editor"
        AlphaProfileForm.AlphaType = "P"
        AlphaProfileForm.ProfileName = cmbOptionsPointProfiles.SelectedItem.ToString
        AlphaProfileForm.ShowDialog(Me)
        ' LoadAlphaProfiles runs once the editor closes, so edits made there are picked up here.
        LoadAlphaProfiles()
    End Sub
End Class
