' Collects a list of overlay files in a form and loads them over the current project. On load the
' list is refilled from the shared asciiover array. If no overlays exist yet, the project's point,
' extent and observation counts are saved into the proj globals. OK clears prior XYZ data,
' restores the observation counters from that snapshot, reads each listed file with Read_CSV, then
' rereads each folder in projover. Entries beyond the snapshot counts are flagged for display
' before the job is redrawn.
Option Strict Off
Option Explicit On
Friend Class frmOverlayASCII
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdOverlayASCIIAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverlayASCIIAdd.Click
		On Error GoTo ErrHandler
		Dim i As Short
		Dim k As Short
		Dim temp() As String
		With cdlOverlayASCIIOpen
			.Filter = "All Files (*.*)|*.*"
			.Multiselect = True
			.ShowReadOnly = False
			.FileName = ""
		End With
		' Cancel leaves the list unchanged.
		If cdlOverlayASCIIOpen.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
		
		' With a single selection FileName holds the one path, so it is added directly.
		If cdlOverlayASCIIOpen.FileNames.Length <= 1 Then
			lstOverlayASCII.Items.Add(cdlOverlayASCIIOpen.FileName)
		Else
			temp = cdlOverlayASCIIOpen.FileNames
			' UBound gives the last index, so with three selected files k runs from 0 to 2.
			i = UBound(temp)
			For k = 0 To i
				lstOverlayASCII.Items.Add(temp(k))
			Next k
		End If
		
' Any error while setting up the dialog or adding items jumps here, and the handler simply ends.
ErrHandler: 
		
	End Sub
	
	Private Sub cmdOverlayASCIICancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverlayASCIICancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOverlayASCIIOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverlayASCIIOK.Click
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		Dim cGerFile As String
		
		UnReadXYZ()
		
		' The observation counters go back to the values saved on load, dropping counts left by
		' earlier overlay loads.
		nOBSIndex = projOBSIndex
		OBSsegcnt = projOBSsegcnt
		' The overlay array is rebuilt from the list, so items removed in the form are no longer
		' kept.
		numasciiover = 0
		
		For i = 0 To lstOverlayASCII.Items.Count - 1
			
			asciiover(numasciiover) = lstOverlayASCII.Items.Item(i)
			numasciiover = numasciiover + 1
			CSVfileIn = lstOverlayASCII.Items.Item(i)
			Read_CSV(CSVfileIn)
			
		Next i
		
		For i = 0 To numprojover - 1
			
			k = InStrRev(projover(i), "\")
			
			' The base is the job name in the folder's TEMP.JOB, as Open takes it. Without one, k is
			' the last backslash, and Mid takes it plus up to 8 following characters, so
			' "C:\J\AB12" gives the base "C:\J\AB12\AB12".
			cGerFile = projover(i) & Mid(projover(i), k, 9)
			If Dir(projover(i) & "\TEMP.JOB") <> "" Then cGerFile = projover(i) & "\" & IO.File.ReadAllLines(projover(i) & "\TEMP.JOB")(0)
			
			
			If Dir(cGerFile & ".XYZ") <> "" Then
				XYZIn = cGerFile
				ReadXYZ(XYZIn)
			End If
			
			If Dir(cGerFile & ".OBS") <> "" Then
				OBSIn = cGerFile
				ReadOBS(OBSIn)
			End If
			
			If Dir(cGerFile & ".COR") <> "" Then
				CORIn = cGerFile
				ReadCor(CORIn)
			End If
			
			If Dir(cGerFile & ".LSA") <> "" Then
				LSALinesIn = cGerFile
				ReadLinesLSA(LSALinesIn)
			End If
			
			If Dir(cGerFile & ".LSA") <> "" Then
				CTRLIn = cGerFile
				ReadCTRL(CTRLIn)
			End If
		Next i
		
		' Entries past the saved project count belong to overlays: with projXYZ 10 and nXYZ 25,
		' points 11 to 25 are shown.
		For j = projXYZ + 1 To nXYZ
			gsXYZDisplay(j) = 1
		Next j
		
		For j = projOBSsegcnt + 1 To total_obs_segments
			OBSDisplay(j) = 1
		Next j
		
		UpdateFeatureAttributes()
		DrawJob()
		
		Me.Close()
	End Sub
	
	Private Sub cmdOverlayASCIIRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverlayASCIIRemove.Click
		' SelectedIndex is -1 when nothing is selected, which includes a double-click before any
		' item is picked.
		If lstOverlayASCII.SelectedIndex = - 1 Then
			MsgBox("You must select a file to remove", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
			Exit Sub
		End If
		
		lstOverlayASCII.Items.RemoveAt(lstOverlayASCII.SelectedIndex)
	End Sub
	
	Private Sub frmOverlayASCII_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Short
		
		lstOverlayASCII.Items.Clear()
		
		With cdlOverlayASCIIOpen
			.InitialDirectory = theProcessorSettings.ImportFolder
			.ShowReadOnly = False
			.FilterIndex = 1
			.Filter = "All Files (*.*)|*.*"
		End With
		
		For i = 0 To numasciiover - 1
			
			lstOverlayASCII.Items.Add(asciiover(i))
			cmdOverlayASCIIRemove.Enabled = True
			
		Next i
		
		' The snapshot is taken only while no overlays are loaded, so later openings keep the base
		' project's counts.
		If numprojover = 0 And numasciiover = 0 Then
			
			projXYZ = nXYZ
			projmaxN = maxN
			projmaxE = maxE
			projminN = minN
			projminE = minE
			projOBSIndex = nOBSIndex
			projOBSsegcnt = OBSsegcnt
			projnPts = CShort(nPts)
			projnConIndex = nConIndex
			projnLSAIndex = nLSAIndex
			
		End If
	End Sub
	
	Private Sub lstOverlayASCII_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstOverlayASCII.DoubleClick
		' Double-clicking reuses the Remove button's handler, including its no-selection message.
		cmdOverlayASCIIRemove.PerformClick()
	End Sub
End Class
