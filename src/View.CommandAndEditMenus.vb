' Handles the main view form's lifetime and its Command and Edit menus. Loading restores the
' shortcut toolbar from the current user's registry, resets the shared point, chain and control
' counters, opens or creates the settings database and creates the printer object; closing saves
' the toolbar state and closes the project. SelectWin tests the shared coordinate arrays against
' the rectangle from X1,Y1 to X2,Y2 and sends each hit to frmID. The menu handlers check that the
' job files they need exist, offer to save unsaved point or chain edits first, then open an editor
' or dialog or run a processing routine. mnuFileClose_Click clears the same shared arrays and
' counters that loading sets.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Partial Public Class View
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Reports every point, control point and chain that lies strictly inside the window X1,Y1 to
	''' X2,Y2. The corners may come in any order: X1=500, X2=200 gives minEast=200 and maxEast=500.
	''' The tests use strict inequalities, so a point at exactly easting 200 is not reported.
	''' </summary>
	Private Sub SelectWin()
		
		Dim maxEast, maxNorth, minEast, minNorth As Double
		Dim ii, jj, i As Integer
		
		
		'if you never make a zoom window then multiple pts move dialog is taking those choices
		'find max,min points
		'east and west min max
		If X1 >= X2 Then
			minEast = X2
			maxEast = X1
		Else
			minEast = X1
			maxEast = X2
		End If
		'north and south min max
		If Y1 >= Y2 Then
			minNorth = Y2
			maxNorth = Y1
		Else
			minNorth = Y1
			maxNorth = Y2
		End If
		
		If mnuOptionsRedundant.Checked = True Then ' used to be StatusBar1.Panels.Item(6).Text
			' Redundant points are checked only while that option is ticked. In each of these
			' loops frmID is shown only when hidden and then updated in both branches, so several
			' hits add to the same window.
			For ii = 1 To nPts
				If gfNorthing(ii) > minNorth And gfNorthing(ii) < maxNorth And gfEasting(ii) > minEast And gfEasting(ii) < maxEast Then
					'****MODIFIED 1/8/04 to only display id if not already displayed
					If frmID.Visible = False Then
						frmID.Show(Me)
						frmID.IDUpdatePoint(ii, "Other")
					Else
						frmID.IDUpdatePoint(ii, "Other")
					End If
					
				End If
			Next ii
		End If
		
		For jj = 1 To nXYZ
			If gfXYZNorthing(jj) > minNorth And gfXYZNorthing(jj) < maxNorth And gfXYZEasting(jj) > minEast And gfXYZEasting(jj) < maxEast Then
				' Only XYZ points with a nonzero display value are reported, so hidden points
				' inside the window are skipped.
				If gsXYZDisplay(jj) > 0 Then
					'****MODIFIED 1/8/04 to only display id if not already displayed
					If frmID.Visible = False Then
						frmID.Show(Me)
						frmID.IDUpdatePoint(jj, "XYZ")
					Else
						frmID.IDUpdatePoint(jj, "XYZ")
					End If
					
				End If
			End If
		Next jj
		
		If mnuOptionsControl.Checked = True Then
			' The loop stops at nConIndex - 1, treating nConIndex as the next free slot. At its
			' reset value of 1, no control points are checked.
			For i = 1 To nConIndex - 1
				If gfconNorthing(i) > minNorth And gfconNorthing(i) < maxNorth And gfconEasting(i) > minEast And gfconEasting(i) < maxEast Then
					'****MODIFIED 1/8/04 to only display id if not already displayed
					If frmID.Visible = False Then
						frmID.Show(Me)
						frmID.IDUpdatePoint(i, "Control")
					Else
						frmID.IDUpdatePoint(i, "Control")
					End If
					
				End If
			Next i
		End If
		
		For jj = 1 To total_obs_segments
			' OBSint holds the two XYZ point indices at a segment's ends. A chain segment is
			' reported only when both ends fall inside the window and OBSDisplay is 1.
			If gfXYZEasting(OBSint(jj, 1)) < maxEast And gfXYZEasting(OBSint(jj, 1)) > minEast And gfXYZEasting(OBSint(jj, 2)) < maxEast And gfXYZEasting(OBSint(jj, 2)) > minEast And gfXYZNorthing(OBSint(jj, 1)) > minNorth And gfXYZNorthing(OBSint(jj, 1)) < maxNorth And gfXYZNorthing(OBSint(jj, 2)) > minNorth And gfXYZNorthing(OBSint(jj, 2)) < maxNorth Then
				If OBSDisplay(jj) = 1 Then
					'****MODIFIED 1/8/04 to only display id if not already displayed
					If frmID.Visible = False Then
						frmID.Show(Me)
						frmID.IDUpdateLine((jj))
					Else
						frmID.IDUpdateLine((jj))
					End If
					
				End If
			End If
		Next jj
		
	End Sub
	
	''' <summary>
	''' Saves the shortcut toolbar state so View_Load can restore it on the next run. The key is
	''' opened writable and created if missing, so the SetValue calls always have a key.
	''' </summary>
	Private Sub View_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		'This event handler is fired off when the form is closing.
		'The e (FormClosingEventArgs) parameter exposes the CloseReason enum.
		
		'Write the values to the registry.
		Dim regkey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\SDMS Processor\Defaults", True)
		If regkey Is Nothing Then
			' User doesn't have the registry entry, so create it.
			regkey = Registry.CurrentUser.CreateSubKey("Software\SDMS Processor\Defaults", Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree)
		End If
		' Boolean.ToString writes "True" or "False", which View_Load compares against the string
		' "True".
		regkey.SetValue("ShortcutsVisible", mnuViewShortcuts.Checked.ToString)
		' Set the position only if the form is visible.
		If mnuViewShortcuts.Checked Then
			' When the toolbar is hidden the saved position is left as it was, so reopening it
			' later restores its last shown place.
			regkey.SetValue("ShortcutsTop", shortcutTlbrForm.Top)
			regkey.SetValue("ShortcutsLeft", shortcutTlbrForm.Left)
		End If
		' Dispose the registry object.
		regkey.Close()
		regkey = Nothing
	End Sub
	
	''' <summary>
	''' Shows the splash page, restores user settings and puts the form in its no-project state.
	''' Only the Project menu items stay enabled until a job is opened.
	''' </summary>
	Private Sub View_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'View_Load gets executed when the program runs.
		
		'show splash page
		Dim SplashPage As New frmSplash
		SplashPage.TopMost = True
		SplashPage.Show(Me)
		
		Dim i As Integer
		
		'Get the values from the registry.
		Dim regkey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\SDMS Processor\Defaults", False)
		
		' A missing key leaves the defaults alone. Running the menu handler before setting Top and
		' Left shows the toolbar first, so the stored position is applied to the shown form.
		If Not regkey Is Nothing Then ' Registry entry exists.
			If regkey.GetValue("ShortcutsVisible") = "True" Then
				mnuViewShortcuts_Click(Me, New System.EventArgs())
				shortcutTlbrForm.Top = regkey.GetValue("ShortcutsTop")
				shortcutTlbrForm.Left = regkey.GetValue("ShortcutsLeft")
			End If
			regkey.Close()
		End If
		
		' These starting values match the ones mnuFileClose_Click restores. nXYZ starts at 0 while
		' nPts, nConIndex and the chain indices start at 1.
		nXYZ = 0
		nOBSIndex = 1 '****cht 4-17-03
		OBSsegcnt = 1
		numprojover = 0
		numasciiover = 0
		nPts = 1
		nConIndex = 1
		nLSAIndex = 1
		
		'% Set the power of 2 values to check.
		nDisplayStatus(0) = 1
		' Element k holds 2^k, from 1 to 128, one value per bit of an eight-bit status.
		nDisplayStatus(1) = 2
		nDisplayStatus(2) = 4
		nDisplayStatus(3) = 8
		nDisplayStatus(4) = 16
		nDisplayStatus(5) = 32
		nDisplayStatus(6) = 64
		nDisplayStatus(7) = 128
		
		gbSaveXYZFile = False
		gbSaveOBSFile = False
		
		'zero all mins and maxes and defaults when images go away
		maxN = 0
		maxE = 0
		maxZ = 0
		' Minimums start very large and maximums at zero, so the first loaded coordinates replace
		' them. minZ starts at 0 instead.
		minN = 50000000.0#
		minE = 50000000.0#
		minZ = 0
		
		For i = 1 To 4
			' Gives each of the four view entries a 4 by 4 matrix, indices 0 to 3 in both
			' dimensions.
			ReDim theViewStatus(i).dMatValues(3, 3)
		Next 
		
		mnuProjectClose.Enabled = False
		mnuFileImportSDMS.Enabled = False
		mnuFileImportFromXML.Enabled = False
		mnuFileExport.Enabled = False
		mnuFileHAReport.Enabled = False
		mnuToolsReports.Enabled = False
		mnuToolsFiles.Enabled = False
		mnuProjectPrint.Enabled = False ' is default project manager
		mnuEdit.Enabled = False
		mnuView.Enabled = False
		mnuRun.Enabled = False
		mnuWindow.Enabled = False
		
		With cmOpenFileOpen
			.ShowReadOnly = False
			.FilterIndex = 1
			.Title = "Select a job to view"
		End With
		
		With cmReportsOpen
			.ShowReadOnly = False
			.FilterIndex = 1
			.Title = "Select a Report or Text File to view"
		End With
		
		StatusBar1.Items.Item(0).Text = "Zoom/Pan"
		
		'This function will be responsible for loading the default alpha files....
		If Dir(My.Application.Info.DirectoryPath & "\sdmsp.mdb") = "" Then
			' On first run the database is created and the "Default" profile is copied under the
			' name "SDMS Processor". Either branch therefore leaves theProcessorSettings holding
			' the "SDMS Processor" profile.
			CreateAndPopulateNewSettingsDatabase()
			theProcessorSettings = getSettingsProfile("Default")
			theProcessorSettings.ProfileName = "SDMS Processor"
			insertSettingsProfile(theProcessorSettings)
		Else
			SetCheck_DBSettings()
			theProcessorSettings = getSettingsProfile("SDMS Processor")
		End If
		
		bViewClassTag = theProcessorSettings.ShowClassTag
		
		getAlphaProfiles()
		getAlphaRecords()
		
		theCurrentPointAlphaProfile = -1
		theCurrentChainAlphaProfile = -1
		For i = 1 To 10
			' getElevRanges is numbered from 1 and theElevRanges from 0, hence the i - 1 offset
			' over ten ranges.
			theElevRanges(i - 1) = getElevRanges(i)
		Next i
		
		'printer stuff
		'Setup the Printer object when Model starts
		
		objPrinter.Create()
		
	End Sub
	
	''' <summary>
	''' Releases the printer object created in View_Load. End then stops the whole application at
	''' once.
	''' </summary>
	Private Sub Form_Terminate_Renamed()
		objPrinter.Destroy()
		objPrinter = Nothing
		End
	End Sub
	
	Private Sub View_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' The project is closed here only while viewclose is 0.
		If viewclose = 0 Then
			CloseSDMSProject()
		End If
	End Sub
	
	Public Sub mnuCommand3CHK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCommand3CHK.Click
		
		Dim response As Short
		
		response = MsgBox("Do you want automatic closures or user defined closures?(Pick Yes for automatic, Pick No for user defined)", MsgBoxStyle.OKCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical + MsgBoxStyle.Question, "2-D and 3-D Closure Checks")
		If response = MsgBoxResult.Yes Then
			' Yes runs the automatic closure routine and No runs the user defined one. Both get
			' the application folder, the job folder and the console position.
			RAY_CHK(My.Application.Info.DirectoryPath, gsJobPath, GET_xConsole(), GET_yConsole())
		End If
		If response = MsgBoxResult.No Then
			RAY_CHKA(My.Application.Info.DirectoryPath, gsJobPath, GET_xConsole(), GET_yConsole())
		End If
		If response = MsgBoxResult.Cancel Then Exit Sub
		On Error Resume Next
	End Sub
	
	Public Sub mnuCommandComputeSOE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCommandComputeSOE.Click
		' Any .ali file in the job folder together with the job's .XYZ file allows the report. The
		' form opens with the station and offset option already ticked.
		If Dir(gsJobPath & "*.ali") = "" Or Dir(gsJob & ".XYZ") = "" Then
			MsgBox("An ALI and an XYZ file are needed to compute Station and Offset", MsgBoxStyle.Exclamation)
		Else
			Dim newStaOffRpt As New frmStaOffReport
			newStaOffRpt.chkSOE.CheckState = System.Windows.Forms.CheckState.Checked
			newStaOffRpt.Show(Me)
		End If
	End Sub
	
	Public Sub mnuCommandCTL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCommandCTL.Click
		RAY_CTL(My.Application.Info.DirectoryPath, gsJobPath, GET_xConsole(), GET_yConsole())
	End Sub
	
	Public Sub mnuCommandEFBP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCommandEFBP.Click
		
		' Unsaved points or chains are offered for saving first, because the modal dialog and the
		' conversion run on the files.
		If (gbSaveXYZFile Or gbSaveOBSFile) = True Then
			If MsgBox("Changes were made to existing points and/or Chains." & vbCrLf & "Would you like to save these changes?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				mnuFileSaveOBSXYZ_Click(mnuFileSaveOBSXYZ, New System.EventArgs())
			End If
		End If
		frmEFBP.ShowDialog()
		' Station/offset results are turned into coordinates only when both the .ALI and .SOE
		' files exist. The job is then reloaded and zoomed to extents so the view shows the
		' rewritten files.
		If Dir(gsJob & ".ALI") <> "" And Dir(gsJob & ".SOE") <> "" Then
			RAY_SO2XY(gsJob & ".ALI", My.Application.Info.DirectoryPath, gsJobPath, GET_xConsole(), GET_yConsole())
		End If
		Me.Activate()
		ReLoadJob()
		mnuZoomExtents_Click(mnuZoomExtents, New System.EventArgs())
	End Sub
	
	Public Sub mnuCommandFIXIT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCommandFIXIT.Click
		frmSysCorr.ShowDialog()
	End Sub
	
	Public Sub mnuCommandLCHK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCommandLCHK.Click
        frm1D.ShowDialog()
        ' Runs after the modal 1D dialog closes, so the .chl files it produced can be listed.
        Check_DisplayFiles(gsJob & ".chl", "1D Closure Check Files (*.CHL)")
	End Sub
	
	Public Sub mnuEditCAL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCAL.Click
		' editfile is set before frmEditor is shown, and the editor opens only when that file
		' exists. For .CAL, .EDI, .PAC and .ALI the editor's View menu is enabled; for .OBS and
		' .XYZ it is disabled.
		editfile = gsJobPath & gsTempJob & ".CAL"
		If Dir(editfile) = "" Then
			MsgBox("The File " & editfile & " does not exist.", MsgBoxStyle.Exclamation)
		Else
			frmEditor.mnuEditorView.Enabled = True
			' The Edit menu stays disabled while the editor is open.
			mnuEdit.Enabled = False
			frmEditor.Show(Me)
		End If
		
	End Sub
	
	Public Sub mnuEditCTL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCTL.Click
		Dim bSucceeded As Boolean = False
		
		mnuEdit.Enabled = False
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		' The Edit menu is disabled before the control editor opens and is enabled again only if
		' opening failed, so a successful open leaves it disabled.
		bSucceeded = CTLEdit_SHOW_CTLEditor(modCTLEditor.CTLFileType.EFBP_CCC_FILE)
		If bSucceeded = False Then
			mnuEdit.Enabled = True
		End If
		
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	Public Sub mnuEditEDI_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditEDI.Click
		editfile = gsJobPath & gsTempJob & ".EDI"
		If Dir(editfile) = "" Then
			MsgBox("The File " & editfile & " does not exist.", MsgBoxStyle.Exclamation)
		Else
			frmEditor.mnuEditorView.Enabled = True
			mnuEdit.Enabled = False
			frmEditor.Show(Me)
		End If
		
	End Sub
	
	Public Sub mnuEditFeatureTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditFeatureTable.Click
		' A hidden editor is shown only after a correct password. bPassword is cleared before the
		' dialog and again afterwards, so each opening asks for the password again.
		If Not frmFeatureEditor.Visible Then
			bPassword = False
			frmPasswordEntry.ShowDialog()
			If bPassword = True Then
				frmFeatureEditor.Show(Me)
			End If
			bPassword = False
		End If
	End Sub
	
	Public Sub mnuEditOBS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditOBS.Click
		Dim response As Short
		editfile = gsJobPath & gsTempJob & ".OBS"
		If Dir(editfile) = "" Then
			MsgBox("The File " & editfile & " does not exist.", MsgBoxStyle.Exclamation)
		Else
			If gbSaveOBSFile = True Then
				response = MsgBox("Changes were made to existing Chains." & vbCrLf & "Would you like to save these changes before editing?", MsgBoxStyle.YesNo)
				If response = MsgBoxResult.Yes Then
					' Saving here backs up the job files and writes the chains to the .OBS file
					' before the editor opens it, then clears the unsaved chain flag.
					BACKUP_BackupFiles()
					WriteOBS(gsJob)
					gbSaveOBSFile = False
				End If
			End If
			
			frmEditor.mnuEditorView.Enabled = False
			mnuEdit.Enabled = False
			frmEditor.Show(Me)
		End If
		
	End Sub
	
	Public Sub mnuEditPAC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPAC.Click
		editfile = gsJobPath & gsTempJob & ".PAC"
		If Dir(editfile) = "" Then
			MsgBox("The File " & editfile & " does not exist.", MsgBoxStyle.Exclamation)
		Else
			frmEditor.mnuEditorView.Enabled = True
			mnuEdit.Enabled = False
			frmEditor.Show(Me)
		End If
		
	End Sub
	
	Public Sub mnuEditPoints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPoints.Click
		Dim response As Short
		
		editfile = gsJobPath & gsTempJob & ".XYZ"
		If Dir(editfile) = "" Then
			MsgBox("The File " & editfile & " does not exist.", MsgBoxStyle.Exclamation)
		Else
			If gbSaveXYZFile = True Then
				response = MsgBox("Changes were made to existing Points." & vbCrLf & "Would you like to save these changes before editing?", MsgBoxStyle.YesNo)
				If response = MsgBoxResult.Yes Then
					' Points are saved through the same handler as File Save.
					mnuFileSaveOBSXYZ_Click(mnuFileSaveOBSXYZ, New System.EventArgs())
				End If
			End If
			
			frmEditor.mnuEditorView.Enabled = False
			mnuEdit.Enabled = False
			
			frmEditor.Show(Me)
			
		End If
		
	End Sub
	
	Public Sub mnuEditSDMSChainsDelete_Click()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		tbrTool.Refresh()
		ClearStatusBar()
		StatusBar1.Items.Item(0).Text = "Select Chain to Delete"
		' Puts the view into selection mode for chains. The status bar tells the user what the
		' next click does.
		ActivateSelect(50, 1, Me, True)
	End Sub
	
	Public Sub mnuEditSDMSPointsDelete_Click()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		tbrTool.Refresh()
		ClearStatusBar()
		StatusBar1.Items.Item(0).Text = "Select Point to Delete"
		' Same as chain deletion but selects points; only the arguments to ActivateSelect differ.
		ActivateSelect(1, 1, Me, False)
	End Sub
	
	Public Sub mnuEditSdmsAli_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSdmsAli.Click
		Dim numFiles As Short = 0
		Dim response As String
		Dim yesno As Integer
		
		' Dir with a pattern returns the first match, and each Dir() without arguments returns the
		' next one, until it returns an empty string.
		response = Dir(gsJobPath & "*.ali")
		While response <> ""
			numFiles = numFiles + 1
			response = Dir()
		End While
		
		If numFiles > 0 Then
			Dim temp As New frmEditHA
			yesno = temp.ShowDialog
			' ShowDialog returns OK as 1, the same value as MsgBoxResult.Ok. editfile, checked
			' after the dialog closes, must name an existing file ending in .ALI in any letter
			' case, or the not-exists message is shown.
			If yesno = MsgBoxResult.Ok Then
				
				If (Dir(editfile) = "" Or UCase(Strings.Right(editfile, 4)) <> ".ALI") Then
					MsgBox("The File " & editfile & " does not exist.", MsgBoxStyle.Exclamation)
				Else
					frmEditor.mnuEditorView.Enabled = True
					mnuEdit.Enabled = False
					frmEditor.Show(Me)
				End If
			End If
		Else
			numFiles = MsgBox("No Alignment Files Exist in Project directory.", MsgBoxStyle.Information)
		End If
		
	End Sub
	
	Public Sub mnuEditSDMSCalculations_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSDMSCalculations.Click
		' Each toolbox is its default instance, the one View.SetLastCommand and the tools check, and
		' is reused. Show is called only when the form is hidden, so repeated clicks do not reshow it.
		If cogocalcsForm Is Nothing Then cogocalcsForm = frmCogoCalcs
		
		If cogocalcsForm.Visible = False Then
			cogocalcsForm.Show(Me)
		End If
		
	End Sub
	
	Public Sub mnuEditSDMSEdits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSDMSEdits.Click
		If cogoeditsForm Is Nothing Then cogoeditsForm = frmCogoEdits
		
		If cogoeditsForm.Visible = False Then
			cogoeditsForm.Show(Me)
		End If
		
	End Sub
	
	Public Sub mnuEditSDMSChains_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSDMSChains.Click
		If cogochainForm Is Nothing Then cogochainForm = frmCogoChains
		
		If cogochainForm.Visible = False Then
			cogochainForm.Show(Me)
		End If
	End Sub
	
	Public Sub mnuEditSdmsCon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSdmsCon.Click
		Dim bSucceeded As Boolean = False
		
		mnuEdit.Enabled = False
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		bSucceeded = CTLEdit_SHOW_CTLEditor(modCTLEditor.CTLFileType.SDMS_CTL_FILE)
		If bSucceeded = False Then
			mnuEdit.Enabled = True
		End If
		
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	''' <summary>
	''' Asks for confirmation and then returns the form to the state View_Load sets up.
	''' </summary>
	Private Sub mnuFileClose_Click()
		Dim response As Short
		Dim j As Short
		Dim closeflag, k As Integer
		Dim viewopen As Integer
		
		response = MsgBox("Closing " & gsJob & vbCrLf & "Do you wish to continue?", MsgBoxStyle.YesNo)
		If response = MsgBoxResult.No Then
			Exit Sub
		End If
		
		On Error Resume Next
		
		gsJob = ""
		gsTempJob = ""
		
		mnuProjectManager.Enabled = True
		Me.Text = "SDMS Processor"
		
		mnuProjectClose.Enabled = False
		mnuEdit.Enabled = False
		mnuRun.Enabled = False
		mnuView.Enabled = False
		mnuOptionsRedundant.Enabled = False
		mnuOptionsControl.Enabled = False
		mnuOptionsID.Enabled = False
		
		mnuProjectManager.Enabled = True
		mnuFileImportSDMS.Enabled = False
		mnuFileImportFromXML.Enabled = False
		mnuFileExport.Enabled = False
		mnuFileHAReport.Enabled = False
		mnuToolsReports.Enabled = False
		mnuToolsFiles.Enabled = False
		
		mnuProjectPrint.Enabled = False 'is default project manager
		
		ClearStatusBar()
		
		' Clears the second column of four saved view entries.
		For j = 0 To 3
			SavedView(j, 1) = 0
		Next j
		
		ULE = 0
		ULN = 0
		' The arrays are cleared up to the current counts before those counts are reset below;
		' reversing that order would leave old data in place.
		For k = 1 To nPts
			gfNorthing(k) = 0
			gfEasting(k) = 0
			gsStation(k) = ""
		Next 
		For k = 1 To nXYZ
			gfXYZNorthing(k) = 0
			gfXYZEasting(k) = 0
			gsXYZName(k) = ""
			gsXYZDisplay(k) = 0
			gfXYZElevation(k) = 0
			gsXYZFE(k) = ""
			gsXYZPD(k) = ""
			gsXYZPointColor(k) = 0
			gsXYZSymbol(k) = 0
			gsXYZSymbolSize(k) = 0 '4-3-09
			gsXYZTextColor(k) = 0
			gsXYZFont(k) = 0
			gsXYZFontSize(k) = 0
			gsXYZUseCurrent(k) = 0
		Next 
		' Runs from nConIndex down to 1, so slot nConIndex itself is also cleared.
		For k = nConIndex To 1 Step -1
			gfconNorthing(k) = 0
			gfconEasting(k) = 0
		Next 
		For k = 1 To total_obs_segments
			OBSint(k, 1) = 0
			OBSint(k, 2) = 0
			OBSDisplay(k) = 0
			OBSColor(k) = 0
			OBSLineStyle(k) = 0
			OBSLineWeight(k) = 0
			OBSUseCurrent(k) = 0
		Next 

		For k = 1 To nNumHA
			gsHAName(k) = ""
			gsHAPath(k) = ""
			gnHADisplay(k) = 0
		Next 
		nNumHA = 0
		nPts = 1
		nConIndex = 1
		nXYZ = 0
		nOBSIndex = 1
		OBSsegcnt = 1
		numprojover = 0
		numasciiover = 0
		gNextChainNumber = 0
		gNextPointNumber = 0
		gPointMult = 1
		gTextMult = 1
		gVertEx = 1.0#
		' Display mode 0 is the 2D view, per the value list in the comment.
		gDisplayViewMode = 0 ' =0 2d view    ' =1 3d view   ' = 2 perspective driver
		maxN = 0
		maxE = 0
		maxZ = 0
		minN = 50000000.0#
		minE = 50000000.0#
		minZ = 0
		nLSAIndex = 1
		total_obs_segments = 0
		viewopen = 0
		closeflag = 0
		' Repaints the form with all data cleared.
		Me.Refresh()
		
	End Sub
	
	Public Sub mnuEditSDMSPoints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSDMSPoints.Click
		If cogopointForm Is Nothing Then cogopointForm = frmCogoPoints
		
		If cogopointForm.Visible = False Then
			cogopointForm.Show(Me)
		End If
	End Sub
	
	Public Sub mnuEditUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditUndo.Click
		UndoEditCommand()
	End Sub
	
	Public Sub mnuFileAppend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileAppend.Click
		Dim dlgMergeAppend As New frmMergeAppend
		' Action tells the shared merge/append dialog which operation to perform.
		dlgMergeAppend.Action = "Append"
		dlgMergeAppend.Show(Me)
	End Sub
	
	Private Sub mnuFileExit_Click()
	End Sub
	
	Public Sub mnuFileExportCTL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExportCTL.Click
		Dim chfrmExportFilters As New frmExportFilters
		
		
		
		' Unsaved points are offered for saving first so the export reads the current .XYZ file.
		If gbSaveXYZFile = True Then
			If MsgBox("Changes were made to existing points." & vbCrLf & "Would you like to save these changes before exporting?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				mnuFileSaveOBSXYZ_Click(mnuFileSaveOBSXYZ, New System.EventArgs())
			End If
		End If
		If Dir(gsJob & ".XYZ") = "" Then
			MsgBox("You must process your data to .xyz before exporting an SDMS Control File (.CTL).", MsgBoxStyle.Exclamation)
		Else
			' The filter form is told its export type before being shown modally. It is disposed
			' in both branches because it is created at the start of the handler.
			chfrmExportFilters.SET_ExportFilterType(modExportFilters.ExportType.CTLFile)
			chfrmExportFilters.ShowDialog(Me)
		End If
		chfrmExportFilters.Dispose()
	End Sub
	
	Public Sub mnuFileExportDXF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExportDXF.Click
		
		' The DXF form is shown only when hidden, so repeated clicks keep the one open instance.
		If frmDXF.Visible = False Then
			frmDXF.Show(Me)
		End If
		
	End Sub
	
	
End Class
