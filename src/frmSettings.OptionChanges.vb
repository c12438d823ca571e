' Keeps a pending copy of the processor settings, tempProcessorSettings, in step with the settings
' form's controls. Most change handlers write one value into that copy and enable the Apply
' button. The Apply handler validates the copy and saves it. It then reloads the saved "SDMS
' Processor" profile into theProcessorSettings, pushes view, alpha-prefix and elevation-colour
' settings to every open View window, and disables Apply again. LoadAlphaProfiles fills the two
' alpha-profile lists that Apply later reads back. The Defaults and EFBP buttons swap or edit the
' pending copy and redisplay it through ShowSettings.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmSettings
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Fills the point and chain alpha-profile lists and selects the entry for the current profile.
	''' Index 0 of each list is always "&lt;NONE&gt;", followed by the matching profile names in
	''' their stored order. Example: profiles P "A" (ID 5), C "B" (ID 7) and P "D" (ID 9) with
	''' current point ID 9 give the point list &lt;NONE&gt;, A, D, and pt_item becomes 2.
	''' </summary>
	Public Sub LoadAlphaProfiles()
		
		Dim i, pt_item, p_item As Integer
		Dim c_item As Integer
		
		' If the current ID matches no point profile, pt_item stays 0 and "<NONE>" ends up
		' selected.
		pt_item = 0
		
		'Set up the point alpha prefixes
		cmbOptionsPointProfiles.Items.Clear()
		'add the 'None' point profile
		cmbOptionsPointProfiles.Items.Add("<NONE>")
		
		For i = 0 To theAlphaProfiles.Count - 1
			If theAlphaProfiles.Type(i) = "P" Then
				cmbOptionsPointProfiles.Items.Add(theAlphaProfiles.Name(i))
			End If
		Next i
		
		'Find the current point alpha prefix
		For i = 0 To theAlphaProfiles.Count - 1
			If theAlphaProfiles.Type(i) = "P" Then
				If theCurrentPointAlphaProfile = theAlphaProfiles.ID(i) Then
					'We have found the current point alpha profile
					'Find its' location in the list
					For p_item = 0 To cmbOptionsPointProfiles.Items.Count - 1
						' The match is by display name, so if two point profiles share a name, the
						' first list entry with that name is selected.
						If theAlphaProfiles.Name(i) = cmbOptionsPointProfiles.Items.Item(p_item).ToString Then
							pt_item = p_item
							Exit For
						End If
					Next p_item
					' Stops after the first profile whose ID matches, so a later profile with the
					' same ID is never considered.
					Exit For
				End If
			End If
		Next i
		
		If cmbOptionsPointProfiles.Items.Count > 0 Then
            ' The -1 check selects "<NONE>" explicitly; any other unmatched ID reaches the same
            ' index through pt_item's default of 0.
            If theCurrentPointAlphaProfile = -1 Then
                'There is no current point alphaprofile selected
                cmbOptionsPointProfiles.SelectedIndex = 0
            Else
                'Select the current point alpha profile
                cmbOptionsPointProfiles.SelectedIndex = pt_item
            End If
		End If
		
		'Set up the chain alpha prefixes
		cmbOptionsChainProfiles.Items.Clear()
		'add the 'None' chain profile
		cmbOptionsChainProfiles.Items.Add("<NONE>")
		
		' The chain list repeats the point logic on type "C" profiles, reusing p_item as the
		' search index.
		c_item = 0
		
		For i = 0 To theAlphaProfiles.Count - 1
			If theAlphaProfiles.Type(i) = "C" Then
				cmbOptionsChainProfiles.Items.Add(theAlphaProfiles.Name(i))
			End If
		Next i
		
		'Find the current chain alpha prefix
		For i = 0 To theAlphaProfiles.Count - 1
			If theAlphaProfiles.Type(i) = "C" Then
				If theCurrentChainAlphaProfile = theAlphaProfiles.ID(i) Then
					'We have found the current chain alpha profile
					'Find it's location in the list
					For p_item = 0 To cmbOptionsChainProfiles.Items.Count - 1
						If theAlphaProfiles.Name(i) = cmbOptionsChainProfiles.Items.Item(p_item).ToString Then
							c_item = p_item
							Exit For
						End If
					Next p_item
					Exit For
				End If
			End If
		Next i
		'Select the current chain alpha profile
		If cmbOptionsChainProfiles.Items.Count > 0 Then
            If theCurrentChainAlphaProfile = -1 Then
                'No current chain alpha profile, default to no alphas
                cmbOptionsChainProfiles.SelectedIndex = 0
            Else
                cmbOptionsChainProfiles.SelectedIndex = c_item
            End If
		End If
		
	End Sub
	
	
	Private Sub chkOptionsDisplayFiles_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOptionsDisplayFiles.CheckStateChanged
		' Only Checked counts as on here; Indeterminate stores False.
		If chkOptionsDisplayFiles.CheckState = System.Windows.Forms.CheckState.Checked Then
			tempProcessorSettings.DisplayFiles = True
		Else
			tempProcessorSettings.DisplayFiles = False
		End If
		
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub chkShowClassTag_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowClassTag.CheckStateChanged
		If chkShowClassTag.CheckState = System.Windows.Forms.CheckState.Checked Then
			tempProcessorSettings.ShowClassTag = True
		Else
			tempProcessorSettings.ShowClassTag = False
		End If
		' Copies the new flag into bViewClassTag straight away, and leaves the Apply button's
		' state unchanged.
		bViewClassTag = tempProcessorSettings.ShowClassTag
	End Sub
	
	
	Private Sub chkOptionsHAAnnotationFont_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOptionsHAAnnotationFont.CheckStateChanged
		' With Option Strict Off, CheckState converts to Boolean, so both Checked and
		' Indeterminate count as checked here. Checked disables the font list and stores an empty
		' name; unchecked stores the list's current selection.
		If chkOptionsHAAnnotationFont.CheckState Then
			cmbOptionsHAAnnotationFont.Enabled = False
			tempProcessorSettings.AlignmentAnnotationFont = ""
		Else
			cmbOptionsHAAnnotationFont.Enabled = True
			tempProcessorSettings.AlignmentAnnotationFont = CStr(cmbOptionsHAAnnotationFont.SelectedItem)
		End If
		
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub chkOptionsHAAnnotationScale_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOptionsHAAnnotationScale.CheckStateChanged
		
		' Checked stores -1 instead of a scale and disables the text box. Unchecking converts
		' whatever is currently typed in the box.
		If chkOptionsHAAnnotationScale.CheckState Then
			txtOptionsHAAnnotationScale.Enabled = False
			tempProcessorSettings.AlignmentAnnotationScale = -1
		Else
			txtOptionsHAAnnotationScale.Enabled = True
			tempProcessorSettings.AlignmentAnnotationScale = CShort(txtOptionsHAAnnotationScale.Text)
		End If
		
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub chkOptionsHAColor_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOptionsHAColor.CheckStateChanged
		' Checked stores "-1" as text instead of a colour. Unchecked stores the browse button's
		' back colour as an OLE colour number converted to a string.
		If chkOptionsHAColor.CheckState Then
			cmdOptionsHAColorBrowse.Enabled = False
			tempProcessorSettings.AlignmentColor = CStr(-1)
		Else
			cmdOptionsHAColorBrowse.Enabled = True
			tempProcessorSettings.AlignmentColor = CStr(System.Drawing.ColorTranslator.ToOle(cmdOptionsHAColorBrowse.BackColor))
		End If
		
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub chkOptionsHALineStyle_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOptionsHALineStyle.CheckStateChanged
		If chkOptionsHALineStyle.CheckState Then
			imgcmbOptionsHALineStyle.Enabled = False
			tempProcessorSettings.AlignmentLineStyle = CShort(-1)
		Else
			imgcmbOptionsHALineStyle.Enabled = True
			' The style is stored as the 0-based image index of the alignment style list, as ShowSettings
			' reads it; the weight below is stored 1-based.
			tempProcessorSettings.AlignmentLineStyle = CShort(imgcmbOptionsHALineStyle.SelectedItem.ImageIndex)
		End If
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub chkOptionsHALineWeight_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOptionsHALineWeight.CheckStateChanged
		If chkOptionsHALineWeight.CheckState Then
			imgcmbOptionsHALineWeight.Enabled = False
			tempProcessorSettings.AlignmentLineWeight = CShort(-1)
		Else
			imgcmbOptionsHALineWeight.Enabled = True
			' The weight is stored one above the image index. For example, the third image (index
			' 2) is stored as 3.
			tempProcessorSettings.AlignmentLineWeight = CShort(imgcmbOptionsHALineWeight.SelectedItem.ImageIndex + 1)
		End If
		
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub chkOptionsHASymbolScale_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOptionsHASymbolScale.CheckStateChanged
		' Same pattern as the annotation scale, but the typed value is converted to Single.
		If chkOptionsHASymbolScale.CheckState Then
			txtOptionsHASymbolScale.Enabled = False
			tempProcessorSettings.AlignmentSymbolScale = -1
		Else
			txtOptionsHASymbolScale.Enabled = True
			tempProcessorSettings.AlignmentSymbolScale = CSng(txtOptionsHASymbolScale.Text)
		End If
		
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub chkOptionsPCTCurrentSettings_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOptionsPCTCurrentSettings.CheckStateChanged
		' Stores the CheckState value itself. Apply later tests it to decide whether the view
		' windows get theCurrentSettings' text and point sizes or this profile's.
		tempProcessorSettings.UseCurrentSettings = chkOptionsPCTCurrentSettings.CheckState
		
		' Checked disables every point, chain and text style editor together with its label;
		' unchecked enables all of them again.
		If chkOptionsPCTCurrentSettings.CheckState Then
			lblOptionsGeomPointSize.Enabled = False
			txtOptionsGeomPointSize.Enabled = False
			lblOptionsGeomPointSymbol.Enabled = False
			cmbOptionsGeomPointSymbol.Enabled = False
			lblOptionsGeomPointColor.Enabled = False
			cmdOptionsGeomPointColorBrowse.Enabled = False
			
			lblOptionsChainThickness.Enabled = False
			imgcmbOptionsChainThickness.Enabled = False
			lblOptionsChainType.Enabled = False
			imgcmbOptionsChainType.Enabled = False
			lblOptionsChainColor.Enabled = False
			cmdOptionsChainColorBrowse.Enabled = False
			
			lblOptionsTextSize.Enabled = False
			txtOptionsTextSize.Enabled = False
			lblOptionsTextFont.Enabled = False
			cmbOptionsTextFont.Enabled = False
			lblOptionsTextColor.Enabled = False
			cmdOptionsTextColorBrowse.Enabled = False
		Else
			lblOptionsGeomPointSize.Enabled = True
			txtOptionsGeomPointSize.Enabled = True
			lblOptionsGeomPointSymbol.Enabled = True
			cmbOptionsGeomPointSymbol.Enabled = True
			lblOptionsGeomPointColor.Enabled = True
			cmdOptionsGeomPointColorBrowse.Enabled = True
			
			lblOptionsChainThickness.Enabled = True
			imgcmbOptionsChainThickness.Enabled = True
			lblOptionsChainType.Enabled = True
			imgcmbOptionsChainType.Enabled = True
			lblOptionsChainColor.Enabled = True
			cmdOptionsChainColorBrowse.Enabled = True
			
			lblOptionsTextSize.Enabled = True
			txtOptionsTextSize.Enabled = True
			lblOptionsTextFont.Enabled = True
			cmbOptionsTextFont.Enabled = True
			lblOptionsTextColor.Enabled = True
			cmdOptionsTextColorBrowse.Enabled = True
		End If
		
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub chkOptionsPrewash_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOptionsPrewash.CheckStateChanged
		If chkOptionsPrewash.CheckState = System.Windows.Forms.CheckState.Checked Then
			tempProcessorSettings.PrewashOnImport = True
		Else
			tempProcessorSettings.PrewashOnImport = False
		End If
		
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbMaxFontSize_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMaxFontSize.SelectedIndexChanged
		' SelectedItem is converted directly, so the stored value is the number shown in the list.
		tempProcessorSettings.MaxFontSize = CShort(cmbMaxFontSize.SelectedItem)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbMaxFontZoom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMaxFontZoom.SelectedIndexChanged
		tempProcessorSettings.MaxFontZoomLevel = CDbl(cmbMaxFontZoom.SelectedItem)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbMaxPointZoom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMaxPointZoom.SelectedIndexChanged
		tempProcessorSettings.MaxPointZoomLevel = CDbl(cmbMaxPointZoom.SelectedItem)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbMinFontZoom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMinFontZoom.SelectedIndexChanged
		' The minimum zoom levels use Val, which reads leading digits and yields 0 when there are
		' none. Apply later divides these by 100.
		tempProcessorSettings.MinFontZoomLevel = Val(cmbMinFontZoom.SelectedItem)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbMinPointZoom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMinPointZoom.SelectedIndexChanged
		tempProcessorSettings.MinPointZoomLevel = Val(cmbMinPointZoom.SelectedItem)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbOptionsEFBPProfiles_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsEFBPProfiles.SelectedIndexChanged
		' Stores the profile's display text. The Delete and Edit buttons act on this same text.
		tempProcessorSettings.EFBPProfileName = cmbOptionsEFBPProfiles.Text
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbOptionsFileType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsFileType.SelectedIndexChanged
		Dim sFileType As String
		
		sFileType = cmbOptionsFileType.Text
		' Only the two listed captions map to a stored file path; any other caption leaves the
		' location box unchanged.
		Select Case sFileType
			Case "Verify SDMS Data File Translation/Filter (*.TRN)"
				' The Apply state is read before the path is shown and put back afterwards.
				' Showing a stored path therefore never leaves Apply enabled when it was disabled
				' before.
				If cmdOptionsApply.Enabled = False Then
					txtOptionsFileLocation.Text = tempProcessorSettings.PrewashFile
					cmdOptionsApply.Enabled = False
				Else
					txtOptionsFileLocation.Text = tempProcessorSettings.PrewashFile
				End If
			Case "SDMS Tags Help File (*.HLP)"
				If cmdOptionsApply.Enabled = False Then
					txtOptionsFileLocation.Text = tempProcessorSettings.TagsHelpFile
					cmdOptionsApply.Enabled = False
				Else
					txtOptionsFileLocation.Text = tempProcessorSettings.TagsHelpFile
				End If
		End Select
	End Sub
	
	Private Sub cmbOptionsFolderType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsFolderType.SelectedIndexChanged
		Dim sFolderType As String
		
		sFolderType = cmbOptionsFolderType.Text
		' Each folder caption shows its stored path, using the same save-and-restore of the Apply
		' state as the file list.
		Select Case sFolderType
			Case "Archive Folder"
				If cmdOptionsApply.Enabled = False Then
					txtOptionsFolderLocation.Text = tempProcessorSettings.ArchiveFolder
					cmdOptionsApply.Enabled = False
				Else
					txtOptionsFolderLocation.Text = tempProcessorSettings.ArchiveFolder
				End If
			Case "Import Folder"
				If cmdOptionsApply.Enabled = False Then
					txtOptionsFolderLocation.Text = tempProcessorSettings.ImportFolder
					cmdOptionsApply.Enabled = False
				Else
					txtOptionsFolderLocation.Text = tempProcessorSettings.ImportFolder
				End If
			Case "Jobs Folder"
				If cmdOptionsApply.Enabled = False Then
					txtOptionsFolderLocation.Text = tempProcessorSettings.JobsFolder
					cmdOptionsApply.Enabled = False
				Else
					txtOptionsFolderLocation.Text = tempProcessorSettings.JobsFolder
				End If
			Case "Export Folder"
				If cmdOptionsApply.Enabled = False Then
					txtOptionsFolderLocation.Text = tempProcessorSettings.ExportFolder
					cmdOptionsApply.Enabled = False
				Else
					txtOptionsFolderLocation.Text = tempProcessorSettings.ExportFolder
				End If
		End Select
	End Sub
	
	Private Sub cmbOptionsHAAnnotationFont_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsHAAnnotationFont.SelectedIndexChanged
		tempProcessorSettings.AlignmentAnnotationFont = CStr(cmbOptionsHAAnnotationFont.SelectedItem)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbOptionsHAPCPTSymbol_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsHAPCPTSymbol.SelectedIndexChanged
		' Stores the list position, not the item text, so the value depends on the order of the
		' symbol list; no selection gives -1.
		tempProcessorSettings.AlignmentPCPTSymbol = CShort(cmbOptionsHAPCPTSymbol.SelectedIndex)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbOptionsHAPISymbol_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsHAPISymbol.SelectedIndexChanged
		tempProcessorSettings.AlignmentPISymbol = CShort(cmbOptionsHAPISymbol.SelectedIndex)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbOptionsLineThickness_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		tempProcessorSettings.LineThickness = CShort(cmbOptionsLineThickness.SelectedItem.ImageIndex)
		cmdOptionsApply.Enabled = True
	End Sub
	
	
	Private Sub cmbOptionsLineType_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' The line type image index is stored as text, while line thickness is stored as a Short.
		tempProcessorSettings.LineType = CStr(cmbOptionsLineType.SelectedItem.ImageIndex)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbOptionsPan_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsPan.SelectedIndexChanged
		' Val reads the leading number of the text. For example, "25%" gives 25, stored as "25",
		' and text with no leading digits gives "0".
		tempProcessorSettings.PanIncrement = CStr(Val(cmbOptionsPan.Text))
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbOptionsPointSymbol_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsPointSymbol.SelectedIndexChanged
		tempProcessorSettings.PointSymbol = CStr(cmbOptionsPointSymbol.SelectedIndex)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbOptionsTextFont_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsTextFont.SelectedIndexChanged
		tempProcessorSettings.TextFont = CStr(cmbOptionsTextFont.SelectedItem)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbOptionsGeomPointSymbol_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsGeomPointSymbol.SelectedIndexChanged
		tempProcessorSettings.GeomPointSymbol = CStr(cmbOptionsGeomPointSymbol.SelectedIndex)
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbOptionsPointSize_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsPointSize.SelectedIndexChanged
		' The point size is taken from the edit text with Val, so a typed value counts even when
		' it is not in the list.
		tempProcessorSettings.PointSize = CShort(Val(cmbOptionsPointSize.Text))
		cmdOptionsApply.Enabled = True
	End Sub
	
	Private Sub cmbOptionsZoom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsZoom.SelectedIndexChanged
		tempProcessorSettings.ZoomIncrement = CStr(Val(cmbOptionsZoom.Text))
		cmdOptionsApply.Enabled = True
	End Sub
	
	''' <summary>
	''' Commits the pending settings. If VerifySettings rejects them, nothing is saved and Apply
	''' stays enabled.
	''' </summary>
	Private Sub cmdOptionsApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsApply.Click
		Dim Valid As Boolean
		Dim i As Integer
		Dim ElevRangesLow(9) As Double
		Dim ElevRangesHigh(9) As Double
		Dim Colors(9) As System.Drawing.Color
		Dim ArraySize As Integer
		Dim temp_item As Integer
			
		' Validation must come first, because updateSettingsProfile and everything after it assume
		' accepted values.
		Valid = VerifySettings(tempProcessorSettings)
		If Not Valid Then
			Exit Sub
		End If
		' Saves the pending copy, then reads the stored "SDMS Processor" profile back so that
		' theProcessorSettings holds what was stored.
		updateSettingsProfile(tempProcessorSettings)
		' Also update the global variable containing the settings
		theProcessorSettings = getSettingsProfile("SDMS Processor")
		
		'update these 2 directly since we don't have them on the form to enter the values
		theProcessorSettings.MinFontZoomLevel = Val(cmbMinFontZoom.SelectedItem)
		theProcessorSettings.MinPointZoomLevel = Val(cmbMinPointZoom.SelectedItem)
		
		'need to update these 2 to keep theProcessorSettings the same as tempProcessorSettings
		theProcessorSettings.MaxFontZoomLevel = CDbl(cmbMaxFontZoom.SelectedItem)
		theProcessorSettings.MaxPointZoomLevel = CDbl(cmbMaxPointZoom.SelectedItem)
		theProcessorSettings.MaxFontSize = CShort(cmbMaxFontSize.SelectedItem)
		
		' Both branches send the same zoom and pan values and differ only in text size and point
		' size. Percent values are divided by 100: a ZoomIncrement of "25" becomes 0.25 and a
		' MinFontZoomLevel of 10 becomes 0.1. The maximum zoom levels are passed unscaled.
		If theProcessorSettings.UseCurrentSettings Then
			For i = 1 To My.Forms.View.MaxDrawWin
				' View windows are indexed from 1 to MaxDrawWin, and empty slots are skipped.
				If Not (My.Forms.View(i) Is Nothing) Then
					My.Forms.View(i).CWBSetViewParameters((CDbl(theProcessorSettings.ZoomIncrement) / 100#), (CDbl(theProcessorSettings.PanIncrement) / 100#), (theProcessorSettings.MinFontZoomLevel / 100#), theProcessorSettings.MaxFontZoomLevel, (theProcessorSettings.MinPointZoomLevel / 100#), theProcessorSettings.MaxPointZoomLevel, CShort(theCurrentSettings.CurrentTextSize), theProcessorSettings.MaxFontSize, theCurrentSettings.CurrentPointSize, 0, 0, 0, 1, 1, gVertEx)
				End If
			Next 
		Else
			For i = 1 To My.Forms.View.MaxDrawWin
				If Not (My.Forms.View(i) Is Nothing) Then
					My.Forms.View(i).CWBSetViewParameters((CDbl(theProcessorSettings.ZoomIncrement) / 100#), (CDbl(theProcessorSettings.PanIncrement) / 100#), (theProcessorSettings.MinFontZoomLevel / 100#), theProcessorSettings.MaxFontZoomLevel, (theProcessorSettings.MinPointZoomLevel / 100#), theProcessorSettings.MaxPointZoomLevel, CShort(theProcessorSettings.TextSize), theProcessorSettings.MaxFontSize, CDbl(theProcessorSettings.GeomPointSize), 0, 0, 0, 1, 1, gVertEx)
				End If
			Next 
		End If
		
		'Apply point/chain alpha selection
		'Apply point prefix
		temp_item = GetAlphaProfileID("P", cmbOptionsPointProfiles.SelectedItem.ToString)
		' The prefix is reloaded only when the selected profile's ID differs from the current one,
		' so an unchanged selection does not reload it.
		If temp_item <> theCurrentPointAlphaProfile Then
			theCurrentPointAlphaProfile = temp_item
			LoadCurrentAlphaPrefix("Points")
		End If
		
		'Apply chain prefix
		temp_item = GetAlphaProfileID("C", cmbOptionsChainProfiles.SelectedItem.ToString)
		If temp_item <> theCurrentChainAlphaProfile Then
			theCurrentChainAlphaProfile = temp_item
			LoadCurrentAlphaPrefix("Chains")
		End If
		
		
		'apply the elevation range colors
		'get the data from the settings array
		ArraySize = 0
		' Saves each of the ten pending ranges, then reads it back through getElevRanges, which is
		' indexed from 1. For example, slot 0 is read as range 1.
		For i = 0 To 9
			updateElevRanges(tempElevRanges(i))
			theElevRanges(i) = getElevRanges(i + 1)
			' Ranges whose low and high are both 0 are left out, and the rest are packed to the
			' front. For example, if only ranges 0 and 2 are non-zero, they fill array slots 0 and
			' 1 and ArraySize is 2.
			If (theElevRanges(i).RangeLow = 0) And (theElevRanges(i).RangeHigh = 0) Then
				'Skip zero elevations
			Else
				ElevRangesLow(ArraySize) = theElevRanges(i).RangeLow
				ElevRangesHigh(ArraySize) = theElevRanges(i).RangeHigh
				' Range colours are stored as OLE colour numbers and converted back to Color for
				' the charts.
				Colors(ArraySize) = System.Drawing.ColorTranslator.FromOle(CInt(theElevRanges(i).RangeColor))
				ArraySize = ArraySize + 1
			End If
		Next i
		
		'apply the colors to all active charts
		For i = 1 To My.Forms.View.MaxDrawWin
			If Not (My.Forms.View(i) Is Nothing) Then
				' Each chart receives the count of used slots along with the ten-slot arrays;
				' slots beyond ArraySize keep their initial values.
				My.Forms.View(i).CWBSetElevColors(ArraySize, ElevRangesLow, ElevRangesHigh, Colors)
			End If
		Next i
		'apply all the text font changes
		applySettingsProfile(theProcessorSettings)
		
		'Reset the Apply button
		cmdOptionsApply.Enabled = False
		
	End Sub
	
	''' <summary>
	''' Opens the colour dialog on the current back colour; Cancel leaves everything unchanged. The
	''' tracer colour follows the back colour: white on a black background, black on any other.
	''' </summary>
	Private Sub cmdOptionsBackColorBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsBackColorBrowse.Click
		cdlOptionsColor.Color = cmdOptionsBackColorBrowse.BackColor
		' Any error after this point jumps to the end of the handler, so a failed dialog changes
		' nothing.
		On Error GoTo bad
		If cdlOptionsColor.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
		cmdOptionsBackColorBrowse.BackColor = cdlOptionsColor.Color
		tempProcessorSettings.BackColor = CStr(System.Drawing.ColorTranslator.ToOle(cdlOptionsColor.Color))
		' The test compares OLE colour numbers held as strings, so only exact black selects the
		' white tracer.
		If tempProcessorSettings.BackColor = CStr(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) Then
			tempProcessorSettings.TracerColor = CStr(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
		Else
			tempProcessorSettings.TracerColor = CStr(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		End If
		cmdOptionsApply.Enabled = True
		
bad: 
	End Sub
	
	Private Sub cmdOptionsCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsCancel.Click
		'discard any changes the user has made and unload the form
		Me.Close()
	End Sub
	
	Private Sub cmdOptionsDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsDefaults.Click
		' Revert to factory defaults
		tempProcessorSettings = getSettingsProfile("Default")
		tempProcessorSettings.ProfileName = "SDMS Processor"
		ShowSettings(tempProcessorSettings)
	End Sub
	
	Private Sub cmdOptionsEFBPProfileDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsEFBPProfileDelete.Click
		Dim oSettings As ProcessorSettings
		Dim sDefaultProfile As String
		
		' Two profiles cannot be deleted: the fixed "Default" profile and the one named by the
		' saved processor profile. The second check reads the stored profile, not the pending
		' copy.
		If cmbOptionsEFBPProfiles.Text = "Default" Then
			MsgBox("Can not delete the 'Default' profile.", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		
		oSettings = getSettingsProfile("SDMS Processor")
		sDefaultProfile = oSettings.EFBPProfileName
		
		If cmbOptionsEFBPProfiles.Text = sDefaultProfile Then
			MsgBox("You are attempting to delete the user-defined default profile. Please define a different default profile then delete this profile.", MsgBoxStyle.Information)
			Exit Sub
		End If
		
		SetDelete_EFBPProfile(cmbOptionsEFBPProfiles.Text)
		' After deletion, the pending selection is reset to the committed profile name so that the
		' redisplayed list points at a profile that still exists.
		tempProcessorSettings.EFBPProfileName = theProcessorSettings.EFBPProfileName
		ShowSettings(tempProcessorSettings)
	End Sub
	
	Private Sub cmdOptionsEFBPProfileEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsEFBPProfileEdit.Click
		'Display the EFBP profile editor
		frmEFBPProfileEditor.ShowProfileEdit(cmbOptionsEFBPProfiles.Text)
		' ShowDialog is modal, so the redisplay below runs only after the editor closes and picks
		' up any edits made there.
		frmEFBPProfileEditor.ShowDialog()
		'Show all tempprocessor settings
		ShowSettings(tempProcessorSettings)
	End Sub
	
	Private Sub cmdOptionsFileBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsFileBrowse.Click
		Dim iPosition As Short
		Dim sRightFive As String
		
		'Allow the user to browse for a verify file or help file
		cdlOptionsOpen.Title = "Select a default " & cmbOptionsFileType.Text
		cdlOptionsOpen.FileName = vbNullString
		cdlOptionsOpen.FilterIndex = 1
		cdlOptionsOpen.ShowReadOnly = False
		' Browsing starts in the committed jobs folder rather than the pending one.
		cdlOptionsOpen.InitialDirectory = theProcessorSettings.JobsFolder
		
		'File type
		'Trim to retrieve only the file type extension
		iPosition = InStr(1, cmbOptionsFileType.Text, "(")
		' Takes the five characters after the first "(". For example, "SDMS Tags Help File
		' (*.HLP)" gives "*.HLP", and the filter becomes the caption, "|", and that pattern. If
		' there is no "(", InStr returns 0 and the first five characters of the caption are used.
		sRightFive = Mid(cmbOptionsFileType.Text, iPosition + 1, 5)
		
		cdlOptionsOpen.Filter = cmbOptionsFileType.Text & "|" & sRightFive
		
		On Error GoTo bad
		If cdlOptionsOpen.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
		txtOptionsFileLocation.Text = cdlOptionsOpen.FileName
		' Puts the caret at the end of the text so the file name at the end of a long path stays
		' visible.
		txtOptionsFileLocation.SelectionStart = Len(txtOptionsFileLocation.Text)
		
bad: 
	End Sub
End Class
