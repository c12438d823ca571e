' Handles the main window's side of the drawing windows' custom messages, plus the display, export
' and merge menu commands. WndProc passes each message to whichever point, chain and edit toolbar
' forms are open, updates the status bar, and records the active or saved drawing window. The
' display and erase commands set or clear bits in the per-point gsXYZDisplay and per-chain
' OBSDisplay arrays, then call ReDraw(0). They act on all windows when gDisplayViewMode is 0 and
' only on nActiveWindow otherwise.
Option Strict Off
Option Explicit On
Partial Public Class View
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Receives the custom selection and window messages (&amp;H401 to &amp;H407) from the drawing
	''' windows. lParam carries the sender's SelectedElement, read back with
	''' SelectedElementOf.
	''' </summary>
	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		Dim i As Integer
		Dim sElement As SelectedElement
		Dim sCoordInfo As String
		' Each flag records only whether its form exists: PtCh_Selected for cogopointForm,
		' Chs_Selected for cogochainForm and Pts_Selected for cogoeditsForm; the handlers below
		' run only for forms that exist.
		Dim PtCh_Selected, Pts_Selected, Chs_Selected As Boolean
		Dim nWindow As Integer
		
		PtCh_Selected = False
		Chs_Selected = False
		Pts_Selected = False
		
		If cogopointForm IsNot Nothing Then
			PtCh_Selected = True
		End If
		If cogochainForm IsNot Nothing Then
			Chs_Selected = True
		End If
		If cogoeditsForm IsNot Nothing Then
			Pts_Selected = True
		End If
		
		If m.Msg = &H403 Then  'tentative selection
			sElement = SelectedElementOf(m)
			' Each selected element goes to every open toolbar form in turn, then to
			' HandleTentativeSelectPtCh whatever the flags are; a Count of 0 runs nothing.
			For i = 0 To sElement.Count - 1
				If PtCh_Selected Then HandlePointsToolbarGotTentative(m, sElement, i)
				If Chs_Selected Then HandleChainsToolbarGotTentative(m, sElement, i)
				If Pts_Selected Then HandleEditsToolbarGotTentative(m, sElement, i)

				'if tentative selection is a point or chain, then catch it even when no
				'SDMSProcessor toolbar button is selected
				HandleTentativeSelectPtCh(m, sElement, i)
			Next 
		ElseIf m.Msg = &H401 Then
			'got selection
			sCoordInfo = ""
			' sCoordInfo starts empty and is handed to every handler; whatever it holds after the
			' loop becomes the status bar text.
			sElement = SelectedElementOf(m)
			For i = 0 To sElement.Count - 1
				If PtCh_Selected Then HandlePointsToolbarGotSelection(sCoordInfo, m, sElement, i)
				If Chs_Selected Then HandleChainsToolbarGotSelection(sCoordInfo, m, sElement, i)
				If Pts_Selected Then HandleEditsToolbarGotSelection(sCoordInfo, m, sElement, i)
				' ReDraw(0) runs once per element, so a selection of three elements redraws three
				' times.
				ReDraw(0)
			Next 
			' The status bar is cleared before the text is set, so the coordinates are not wiped.
			ClearStatusBar()
			StatusBar1.Items(0).Text = sCoordInfo
		ElseIf m.Msg = &H404 Then
			ClearStatusBar()
			If PtCh_Selected Then
				If CType(cogopointForm.Toolbar.Items.Item("tbrPtDelete"), ToolStripButton).Checked = True Then
					StatusBar1.Items(0).Text = "Select Point to Delete"
				End If
			End If
			' The chain check runs after the point check, so if both delete buttons are checked
			' the chain prompt is the one that remains.
			If Chs_Selected Then
				If CType(cogochainForm.Toolbar.Items.Item("tbrChDelete"), ToolStripButton).Checked = True Then
					StatusBar1.Items(0).Text = "Select Chain to Delete"
				End If
			End If
		ElseIf m.Msg = &H406 Then
			'got active window
			sElement = SelectedElementOf(m)
			' The sixth character of the first name becomes the window number through implicit
			' conversion under Option Strict Off; a name such as View_2 gives 2.
			nActiveWindow = Mid(sElement.Name(0), 6, 1)
		ElseIf m.Msg = &H407 Then
			'save draw window
			sElement = SelectedElementOf(m)
			If Mid(sElement.Name(0), 1, 4) = "View" Then
				nWindow = Mid(sElement.Name(0), 6, 1)
				' Only names that start with View and whose sixth character is 1 to 4 are saved;
				' View_7 passes the prefix test but fails this range check.
				If nWindow > 0 And nWindow < 5 Then
					SaveDrawWin(nWindow)
				End If
			End If
		ElseIf m.Msg = WM_MOUSEACTIVATE Or m.Result = 2 Then
			' click on message
			m.Result = 1
		End If
		
		' Every message, whether handled above or not, still goes on to the base form's procedure.
		MyBase.WndProc(m)
		
	End Sub
	Sub mnuOptionsDisplayAllPoints_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuOptionsXYZ.Click
		Dim xyz_idx As Integer
		' Entries are bit masks indexed 1 to nXYZ, and every branch leaves negative entries alone.
		' In mode 0 an entry above 15 becomes 255 and one from 0 to 15 becomes 15.
		For xyz_idx = 1 To nXYZ
			If gDisplayViewMode = 0 Then
				If gsXYZDisplay(xyz_idx) > 15 Then
					gsXYZDisplay(xyz_idx) = 255
				ElseIf gsXYZDisplay(xyz_idx) >= 0 Then 
					gsXYZDisplay(xyz_idx) = 15
				End If
			Else
				' Outside mode 0, nDisplayStatus(nActiveWindow - 1) is the active window's point
				' mask and nDisplayStatus(nActiveWindow + 3) its name mask; for window 2 these are
				' indexes 1 and 5. Both branches add the point mask, and the first also ORs in a
				' name mask that is already present.
				If (gsXYZDisplay(xyz_idx) And nDisplayStatus(nActiveWindow + 3)) Then
					If gsXYZDisplay(xyz_idx) >= 0 Then gsXYZDisplay(xyz_idx) = gsXYZDisplay(xyz_idx) Or nDisplayStatus(nActiveWindow - 1) Or nDisplayStatus(nActiveWindow + 3)
				Else
					If gsXYZDisplay(xyz_idx) >= 0 Then gsXYZDisplay(xyz_idx) = gsXYZDisplay(xyz_idx) Or nDisplayStatus(nActiveWindow - 1)
				End If
			End If
		Next 
		ReDraw(0)
	End Sub
	Sub mnuOptionsDisplayPointNames_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuOptionsID.Click
		Dim xyz_idx As Integer
		' Only entries above 0 change, so a point that is hidden everywhere (0) is not made
		' visible by showing names.
		For xyz_idx = 1 To nXYZ
			If gDisplayViewMode = 0 Then
				If gsXYZDisplay(xyz_idx) > 0 Then gsXYZDisplay(xyz_idx) = 255
			Else
				If gsXYZDisplay(xyz_idx) > 0 Then gsXYZDisplay(xyz_idx) = gsXYZDisplay(xyz_idx) Or nDisplayStatus(nActiveWindow - 1) Or nDisplayStatus(nActiveWindow + 3)
			End If
		Next 
		ReDraw(0)
	End Sub
	Sub mnuOptionsDisplayChains_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuOptionsLinesOBS.Click
		Dim i As Short
		' Chains use only the active window's point mask, nDisplayStatus(nActiveWindow - 1); in
		' mode 0 they are set to 15.
		For i = 1 To total_obs_segments
			If gDisplayViewMode = 0 Then
				If OBSDisplay(i) >= 0 Then OBSDisplay(i) = 15
			Else
				If OBSDisplay(i) >= 0 Then OBSDisplay(i) = OBSDisplay(i) Or nDisplayStatus(nActiveWindow - 1)
			End If
		Next 
		ReDraw(0)
	End Sub

    Private Sub mnuOptionsEraseAllPoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionsEraseXYZ.Click

        Dim xyz_idx As Integer

        ' Mode 0 zeroes every non-negative entry; otherwise only the active window's name mask,
        ' then its point mask, are removed.
        For xyz_idx = 1 To nXYZ
            If gDisplayViewMode = 0 Then
                ' when view show mode
                If gsXYZDisplay(xyz_idx) >= 0 Then
                    gsXYZDisplay(xyz_idx) = 0
                End If
            Else
                'When the current view is set to Window Mode, you need to check to see if the ID or the point
                'was what was displayed.
                If gsXYZDisplay(xyz_idx) >= 0 Then
                    'if this displays this id box in the specified window then get rid of that as well
                    If (gsXYZDisplay(xyz_idx) And nDisplayStatus(nActiveWindow + 3)) <> 0 Then
                        ' The subtraction happens only after the And test finds the mask present,
                        ' so it never takes away a mask the entry lacks.
                        gsXYZDisplay(xyz_idx) = gsXYZDisplay(xyz_idx) - nDisplayStatus(nActiveWindow + 3)
                    End If
                    'If this displays this point in the specified window then get rid of this as well
                    If (gsXYZDisplay(xyz_idx) And nDisplayStatus(nActiveWindow - 1)) <> 0 Then
                        gsXYZDisplay(xyz_idx) = gsXYZDisplay(xyz_idx) - nDisplayStatus(nActiveWindow - 1)
                    End If
                End If
            End If
        Next
        ReDraw(0)
    End Sub
	
    Private Sub mnuOptionsErasePointNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionsErasePointNames.Click
		Dim xyz_idx As Integer

        For xyz_idx = 1 To nXYZ
            If gDisplayViewMode = 0 Then
                ' when view show mode
                If gsXYZDisplay(xyz_idx) > 15 Then
                    ' Dropping to 15 keeps the low four bits and clears every bit above them;
                    ' entries from 0 to 15 are untouched.
                    gsXYZDisplay(xyz_idx) = 15
                End If
            Else
                ' The And result works as a truth value: any non-zero overlap with the name mask
                ' counts as set.
                If gsXYZDisplay(xyz_idx) >= 0 AndAlso (gsXYZDisplay(xyz_idx) And nDisplayStatus(nActiveWindow + 3)) Then
                    gsXYZDisplay(xyz_idx) = gsXYZDisplay(xyz_idx) - nDisplayStatus(nActiveWindow + 3)
                End If
            End If
        Next

        ReDraw(0)
	End Sub

    Private Sub mnuOptionsEraseChains_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionsEraseChains.Click
        Dim i As Short
        ' Only the active window's point mask is cleared, which is the same mask the chain display
        ' command adds.
        For i = 1 To total_obs_segments
            If gDisplayViewMode = 0 Then
                ' when view show mode
                If OBSDisplay(i) >= 0 Then
                    OBSDisplay(i) = 0
                End If
            Else
                If OBSDisplay(i) >= 0 Then
                    If (OBSDisplay(i) And nDisplayStatus(nActiveWindow - 1)) <> 0 Then
                        OBSDisplay(i) = OBSDisplay(i) - nDisplayStatus(nActiveWindow - 1)
                    End If
                End If
            End If
        Next
        ReDraw(0)
    End Sub
	
	
    Private Sub mnuViewShortcuts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewShortcuts.Click
        ' The check mark works as a toggle. When unchecked, the shortcut form is created on first
        ' use and shown with this window as owner. When checked, the form is closed.
        If Not mnuViewShortcuts.Checked Then
            If shortcutTlbrForm Is Nothing Then
                shortcutTlbrForm = New frmShortcutToolbar()
            End If
            If Not shortcutTlbrForm.Visible Then
                shortcutTlbrForm.Show(Me)
            End If
            mnuViewShortcuts.Checked = True
        Else
            shortcutTlbrForm.Close()
        End If
    End Sub
	
	Private Sub mnuFileExportDelimited_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportDelimited.Click
		Dim myParent As frmExportFilters = New frmExportFilters
		
        ' When gbSaveXYZFile is set, the user may save the point edits first through the save
        ' menu's own handler; answering No still continues the export.
        If gbSaveXYZFile Then
			' in case any manual changes saving the xyz coordinates modifications into temp files
			If MsgBox("Changes were made to existing points." & vbCrLf & "Would you like to save these changes before exporting?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                mnuFileSaveOBSXYZ_Click(mnuFileSaveOBSXYZ, New System.EventArgs())
			End If
		End If
		
		' Dir returns an empty string when the job's .XYZ file is missing, and the dialog is then
		' disposed before leaving.
		If Dir(gsJob & ".XYZ") = "" Then
			MsgBox("You must process your data to .xyz before exporting an SDMS Points file (.NEZ).", MsgBoxStyle.Exclamation)
			myParent.Dispose()
			Exit Sub
		End If
		myParent.SET_ExportFilterType(modExportFilters.ExportType.DelimitedFile) ' flags show dialog to display different option
		myParent.ShowDialog(Me)
		' The dialog is disposed once ShowDialog returns, whatever the user chose.
		myParent.Dispose()
		myParent = Nothing
	End Sub
	
	Private Sub mnuFileMergeCAL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileMergeCAL.Click
		Dim frmMergePrevious As frmMergeAppend = New frmMergeAppend
		
		frmMergePrevious.Action = "Merge"
		frmMergePrevious.MergeFile = "SDMS Calculated Files (*.CAL)"
		' The form is shown modelessly with this window as owner, which Windows Forms disposes on
		' close; the three merge handlers differ only in the MergeFile text.
		frmMergePrevious.Show(Me)
	End Sub
	
	Private Sub mnuFileMergeEDI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileMergeEDI.Click
		Dim frmMergePrevious As frmMergeAppend = New frmMergeAppend
		
		frmMergePrevious.Action = "Merge"
		frmMergePrevious.MergeFile = "SDMS Edited Project Files (*.EDI)"
		frmMergePrevious.Show(Me)
	End Sub
	
	Private Sub mnuFilePRJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePRJ.Click
		Dim frmMergePrevious As frmMergeAppend = New frmMergeAppend
		
		frmMergePrevious.Action = "Merge"
		frmMergePrevious.MergeFile = "SDMS Project Files (*.PRJ)"
		frmMergePrevious.Show(Me)
	End Sub
	
	Private Sub mnuFileMergeCTL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileMergeCTL.Click
		Dim myParent As frmMerge = New frmMerge
		
		' The merge type is stored through MERGE_SET_MergeType before frmMerge is shown, so it is
		' already in place while the dialog runs.
		MERGE_SET_MergeType(modMerge.MergeType.CTLFile)
		myParent.ShowDialog(Me)
		myParent.Dispose()
		myParent = Nothing
	End Sub
	
	Private Sub mnuFileMergePAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileMergePAC.Click
		Dim myParent As frmMerge = New frmMerge
		
		MERGE_SET_MergeType(modMerge.MergeType.PACFile)
		myParent.ShowDialog(Me)
		myParent.Dispose()
		myParent = Nothing
	End Sub
	
	Private Sub DelimitedPointsFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelimitedPointsFileToolStripMenuItem.Click
		Dim frmExportFilt As frmExportFilters = New frmExportFilters
        If gbSaveXYZFile Then
			'in case any manual changes saving the xyz coordinates modifications into temp files
			If MsgBox("Changes were made to existing points." & vbCrLf & "Would you like to save these changes before exporting?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                mnuFileSaveOBSXYZ_Click(mnuFileSaveOBSXYZ, New System.EventArgs())
			End If
		End If
		
		' These are the same save and .XYZ checks as the delimited export handler above; both open
		' the filter dialog with the DelimitedFile type.
		If Dir(gsJob & ".XYZ") = "" Then
			MsgBox("You must process your data to .xyz before exporting an SDMS Control File (.CTL).", MsgBoxStyle.Exclamation)
			frmExportFilt.Dispose()
			Exit Sub
		End If
		frmExportFilt.SET_ExportFilterType(modExportFilters.ExportType.DelimitedFile)
		frmExportFilt.ShowDialog(Me)
		frmExportFilt.Dispose()
		frmExportFilt = Nothing
		
	End Sub

End Class
