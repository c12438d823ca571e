' Rewrites PI-based alignment files through a coordinate transform and drives the form's point and
' alignment selection controls. TransformAlignment loads the records with ReadALIFile and moves
' each XC/YC coordinate pair through the matrix. It scales stations, radii and spiral lengths by
' the matrix's length factor, writes the file back, keeps a .ORG copy and recompiles it after the
' settings dialog. CreateTransformationMatrix builds that matrix from a method name, while
' CalculateScale and CalculateRotationAngle derive a scale and a rotation in degrees from two
' point pairs. The combo handlers switch visible inputs and set the shared nActiveControl and
' selection mode, and LoadPoints and RemoveDuplicatesFromArray tidy comma-separated point lists.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmTransformPointsAndAlignments
	Inherits System.Windows.Forms.Form
	
	'Using Windows API for SendMessage

	Private Sub TransformAlignment(ByRef transform As Matrix3d, ByVal sAlignment As String, ByRef sErrorMsg As String)
		' Transforms one alignment file in place; problems are reported by message box rather than
		' returned, and sErrorMsg is only filled by ReadALIFile.
		Dim nSaveFile As Short
		Dim bFileNotFound As Boolean
		Dim dXval, dYval As Double
		Dim tmpPoint As Point3dF
		Dim nNdxStartX As Integer
		Dim bFileNotALignmentPIBased As Boolean

		Dim Ndx As Integer
		Dim sDirName As String
		Dim sFileName As String
		Dim sFileTitle As String
		Dim sFileExtension As String
		Dim sHAFileTitle As String = ""
		sFileTitle = ""
		sDirName = ""
		sFileName = ""
		sFileExtension = ""
		
		' Fills the shared sRecords from index 1 through lNumberOfRecords; everything below works
		' on that buffer.
		ReadALIFile(sAlignment, sRecords, lNumberOfRecords, bFileNotALignmentPIBased, sErrorMsg)
		
		' A bad file with no message means a non-PI SI: record was found, so the generic PI-only
		' warning is shown instead.
		If bFileNotALignmentPIBased = True Then
			If sErrorMsg <> "" Then
				MsgBox(sErrorMsg)
			Else
				MsgBox("The Alignments to be transformed feature only work with PI based alignment files." & vbNewLine & "The file " & sAlignment & " has been skipped.")
			End If
		Else
			
			' The origin and a unit X step are both pushed through the matrix so their distance
			' gives the length factor.
			tmpPoint.X = 0
			tmpPoint.Y = 0
			tmpPoint.Z = 0
			' Stations, radii and spiral lengths are lengths: they take the transform's scale (how
			' far it carries a unit step), not its shift or turn.
			Dim unitStep As Point3dF
			unitStep.X = 1
			transform.ProductOf(tmpPoint.X, tmpPoint.Y, tmpPoint.Z)
			transform.ProductOf(unitStep.X, unitStep.Y, unitStep.Z)
			' For example, a 0.5 scale with a 90 degree turn and a shift of (10,20) sends the
			' origin to (10,20) and the step to (10,20.5), giving 0.5; Z is ignored.
			Dim dLengthScale As Double = Math.Sqrt((unitStep.X - tmpPoint.X) ^ 2 + (unitStep.Y - tmpPoint.Y) ^ 2)
			
			For Ndx = 1 To lNumberOfRecords
				' Each YC: record pairs with the most recent XC: before it, and both lines are
				' rewritten only when the YC: is reached.
				If UCase(VB.Mid(sRecords(Ndx), 1, 3)) = "XC:" Then
					dXval = VB.Mid(sRecords(Ndx), 4)
					nNdxStartX = Ndx
				ElseIf UCase(VB.Mid(sRecords(Ndx), 1, 3)) = "YC:" Then 
					dYval = VB.Mid(sRecords(Ndx), 4)
					tmpPoint.X = dXval
					tmpPoint.Y = dYval
					tmpPoint.Z = 0
					transform.ProductOf(tmpPoint.X, tmpPoint.Y, tmpPoint.Z)
					
					dXval = tmpPoint.X
					dYval = tmpPoint.Y
					
					' The three-character tag is kept and the value gets four decimals with no
					' forced leading zero, so 0.5 becomes ".5000" and 1234.5 becomes "1234.5000".
					sRecords(nNdxStartX) = VB.Mid(sRecords(nNdxStartX), 1, 3) & VB.Format(dXval, "##########.0000")
					sRecords(Ndx) = VB.Mid(sRecords(Ndx), 1, 3) & VB.Format(dYval, "##########.0000")
				ElseIf UCase(VB.Mid(sRecords(Ndx), 1, 3)) = "SB:" Or UCase(VB.Mid(sRecords(Ndx), 1, 3)) = "ST:" Then 
					Dim sFormat As String
					Dim sUnit As String
					Dim stationTemp As String
					Dim stationNumVal As Double
					sFormat = ".0000"
					sUnit = ""
					stationTemp = VB.Mid(sRecords(Ndx), 4)
					' FormatStation runs once with an empty unit before Val parses the text, then
					' again after scaling.
					FormatStation(stationTemp, sUnit, sFormat)
					stationNumVal = Val(stationTemp)
					
					' A unit change scales it: for example, station 1000 in US survey feet becomes
					' 304.8006 in meters.
					stationTemp = VB.Format(stationNumVal * dLengthScale) '<<<== This should now be the converted station number
					
					' The second pass uses "+00" as the unit, and its output replaces everything
					' after the tag.
					sUnit = "+00"
					FormatStation(stationTemp, sUnit, sFormat)
					sRecords(Ndx) = VB.Mid(sRecords(Ndx), 1, 3) & stationTemp
				ElseIf UCase(VB.Mid(sRecords(Ndx), 1, 3)) = "RA:" Or UCase(VB.Mid(sRecords(Ndx), 1, 3)) = "R1:" Or UCase(VB.Mid(sRecords(Ndx), 1, 3)) = "R2:" Or UCase(VB.Mid(sRecords(Ndx), 1, 3)) = "S1:" Or UCase(VB.Mid(sRecords(Ndx), 1, 3)) = "S2:" Or UCase(VB.Mid(sRecords(Ndx), 1, 3)) = "S3:" Then 
					Dim dRadOrSpiral As Double
					' RA, R1, R2, S1, S2 and S3 values are parsed as plain numbers from the fourth
					' character on.
					dRadOrSpiral = VB.Mid(sRecords(Ndx), 4)

					' Radii and spiral lengths scale as stations do: with US survey feet to meters,
					' a radius of 500.0000 is written as 152.4003.
					dRadOrSpiral = dRadOrSpiral * dLengthScale
					sRecords(Ndx) = VB.Mid(sRecords(Ndx), 1, 3) & VB.Format(dRadOrSpiral, "##########.0000")
				End If
			Next Ndx
			
			' The source file is overwritten with the modified records before any copy is made.
			nSaveFile = FreeFile
			FileOpen(nSaveFile, sAlignment, OpenMode.Output)
			For Ndx = 1 To lNumberOfRecords
				PrintLine(nSaveFile, sRecords(Ndx))
			Next Ndx
			FileClose(nSaveFile)
			
			If Dir(sAlignment) = "" Then
				MsgBox("The alignment file '" & sAlignment & "' does not exist.", MsgBoxStyle.Exclamation)
			Else
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				' The .ORG copy goes into gsJobPath under the file's title, not beside the source
				' file.
				FileCopy(sAlignment, gsJobPath & FILE_GET_Title(sAlignment) & ".ORG")

				' bCmdCancel is shared state; it is cleared first so only the dialog can set it to
				' cancel the recompile.
				bCmdCancel = False
				frmHASettings.ShowDialog()
				
				If bCmdCancel = False Then
					bFileNotFound = False
					
					' After compiling, ReadHA reloads the job's list so the new entry can be found
					' by title below.
					CWBUtil.CompileAlignmentFiles(FILE_GET_Title(sAlignment), False, bFileNotFound)
					
					ReadHA((gsJobPath))
					
					If Not bFileNotFound Then
						CWBUtil.SplitPath(sAlignment, sDirName, sFileName, sFileTitle, sFileExtension)
						' Titles are compared case-insensitively, and only the first match gets
						' display flag 2.
						For Ndx = 1 To nNumHA
							Call CWBUtil.SplitPath(gsHAName(Ndx), sDirName, sFileName, sHAFileTitle, sFileExtension)
							If UCase(sFileTitle) = UCase(sHAFileTitle) Then
								gnHADisplay(Ndx) = 2
								Exit For
							End If
						Next Ndx
					End If
				End If
				Me.Cursor = System.Windows.Forms.Cursors.Default
			End If
		End If
	End Sub
	''' <summary>
	''' Reads the file into sRecords from index 1, stopping early with bBadFile set at the first SI:
	''' record whose type is not PI, 1 or 2, so "SI:PI" and "SI:2" pass but "SI:X" stops the read.
	''' </summary>
	Private Sub ReadALIFile(ByVal sInputFile As String, ByRef sRecords() As String, ByRef lNumberOfRecords As Long, ByRef bBadFile As Boolean, ByRef sErrorMsg As String)
		' ====================================================
		' This subroutine reads the ALI file from disk.
		' It stores each record in the sRecords() array.
		' ====================================================
		Dim nReadFile As Short
		Dim ArraySize As Long
		Dim errMsg As Exception
		
		sRecords.Initialize()
		sErrorMsg = ""
		ArraySize = sRecords.GetUpperBound(0)
		bBadFile = False
		Try
			lNumberOfRecords = 0
			If Dir(sInputFile) <> "" Then
				'open file, read each record and store in sRecords() array
				nReadFile = FreeFile
				FileOpen(nReadFile, sInputFile, OpenMode.Input)
				bBadFile = False
				Do Until EOF(nReadFile)
					lNumberOfRecords = lNumberOfRecords + 1
					' The buffer grows 500 slots at a time; with an upper bound of 0 the first
					' record triggers growth to 500.
					If lNumberOfRecords - 1 >= ArraySize Then
						ReDim Preserve sRecords((ArraySize + 500))
						ArraySize = sRecords.GetUpperBound(0)
					End If
					sRecords(lNumberOfRecords) = LineInput(nReadFile)
					If UCase(VB.Mid(sRecords(lNumberOfRecords), 1, 3)) = "SI:" Then
						If UCase(VB.Mid(sRecords(lNumberOfRecords), 4, 2)) <> "PI" And UCase(VB.Mid(sRecords(lNumberOfRecords), 4, 1)) <> "1" And UCase(VB.Mid(sRecords(lNumberOfRecords), 4, 1)) <> "2" Then
							bBadFile = True
							Exit Do
						End If
					End If
				Loop 
				
				' Exit Do lands here, so the file is closed on the early stop as well.
				FileClose(nReadFile)
			Else 'file not found
				sErrorMsg = "The alignment file '" & sInputFile & "' does not exist."
				bBadFile = True
			End If
		Catch errMsg
			sErrorMsg = errMsg.Message
			bBadFile = True
		End Try
	End Sub
	''' <summary>
	''' Returns the length of segment 2-3 over segment 0-1; (0,0)-(3,4) is 5 and a second length of
	''' 10 gives 2, while a zero first length gives 1.
	''' </summary>
	Private Sub CalculateScale(ByVal dXX() As Double, ByVal dYY() As Double, ByRef scale As Double)
		
		Dim dX, dY As Double
		Dim firstDist As Double
		Dim secondDist As Double
		
		dX = dXX(1) - dXX(0)
		dY = dYY(1) - dYY(0)
		firstDist = System.Math.Sqrt((dX * dX) + (dY * dY))
		dX = dXX(3) - dXX(2)
		dY = dYY(3) - dYY(2)
		secondDist = System.Math.Sqrt((dX * dX) + (dY * dY))
		If firstDist <> 0 Then
			scale = secondDist / firstDist
		Else
			scale = 1
		End If
	End Sub
	
	''' <summary>
	''' Returns, in decimal degrees, the turn from the bearing of points 0-1 to the bearing of
	''' points 2-3.
	''' </summary>
	Private Sub CalculateRotationAngle(ByVal dXX() As Double, ByVal dYY() As Double, ByVal dZZ() As Double, ByRef decimalDegrees As Double)
		Dim angle1, angle2, angleDiff As Double
		Dim mDMS(3) As Double
		Dim sDMS(3) As Double
		Dim Degree, Minute, Second As Double
		Dim sBadDirection As String
		Dim sDir As String
		Dim sDir1 As String
		n = 4
		CWBUtil.ComputeBearingAndDistance(n, dXX(0), dYY(0), dXX(1), dYY(1), 0, angle1)
		CWBUtil.ComputeBearingAndDistance(n, dXX(2), dYY(2), dXX(3), dYY(3), 0, angle2)
		' The difference is wrapped into 0 to 2π, then complemented, so angle1 = 1.0 and angle2 =
		' 0.5 give 2π − 0.5, about 5.783 radians.
		angleDiff = angle1 - angle2
		If angleDiff < 0 Then
			angleDiff = (2 * Math.PI) + angleDiff
		End If
		If angleDiff > 2 * Math.PI Then
			angleDiff = angleDiff - (2 * Math.PI)
		End If
		angleDiff = (2 * Math.PI) - angleDiff
		If angleDiff < 0 Then
			angleDiff = angleDiff + (2 * Math.PI)
		End If
		If angleDiff > 2 * Math.PI Then
			angleDiff = angleDiff - (2 * Math.PI)
		End If
		n = 7
		sDir1 = ""
		sDir = ""
		sBadDirection = ""
		CWBUtil.ConvertAzimuth(n, angleDiff, sBadDirection, sDir1, sDMS, sDir)
		Degree = sDMS(0)
		Minute = sDMS(1)
		Second = sDMS(2)
		' Degrees, minutes and seconds from ConvertAzimuth are recombined, so 45°30'36" becomes
		' 45.51.
		decimalDegrees = Degree + (Minute / 60) + (Second / 3600)
	End Sub
	
	''' <summary>
	''' Resets the matrix and builds it for the named method, returning True for any recognised
	''' method and False otherwise.
	''' </summary>
	Private Function CreateTransformationMatrix(ByRef transform As Matrix3d, ByVal dXX As Double, ByVal dYY As Double, ByVal elevation As Double, ByVal decimalDegrees As Double, ByVal horizontalScale As Double, ByVal verticalScale As Double, ByVal xyzOffset As Point3dF, ByVal transformMethod As String) As Object
		
		transform.Reset()
		
		' Unit conversions are a single uniform scale, with the reverse direction using the
		' reciprocal factor.
		If transformMethod = METERS_TO_US_FEET_TEXT Then
			Dim scale As Double = 1 / 0.3048006096012192
			transform.Scale(scale)
		ElseIf transformMethod = METERS_TO_INT_FEET_TEXT Then 
			Dim scale As Double = 1 / 0.3048
			transform.Scale(scale)
		ElseIf transformMethod = US_FEET_TO_METERS_TEXT Then 
			Dim scale As Double = 0.3048006096012192
			transform.Scale(scale)
		ElseIf transformMethod = INT_FEET_TO_METERS_TEXT Then 
			Dim scale As Double = 0.3048
			transform.Scale(scale)
		ElseIf transformMethod = RELATIVE_TEXT Then 
			Dim tmpPoint As Point3dF
			tmpPoint.X = 0
			tmpPoint.Y = 0
			tmpPoint.Z = elevation
			transform.Translate(tmpPoint.X, tmpPoint.Y, tmpPoint.Z)
		ElseIf transformMethod = ABSOLUTE_TEXT Then 
			' Absolute mode combines a Z lift with a unit scale, which leaves X and Y unchanged.
			Dim scale As Matrix3d = New Matrix3d()
			Dim xlate As Matrix3d = New Matrix3d()
			scale.Reset()
			xlate.Reset()
			scale.Scale(1)
			Dim tmpPoint As Point3dF
			tmpPoint.X = 0
			tmpPoint.Y = 0
			tmpPoint.Z = elevation
			xlate.Translate(tmpPoint.X, tmpPoint.Y, tmpPoint.Z)
			transform.MatrixMultiplyBSW(xlate)
			transform.MatrixMultiplyBSW(scale)
		ElseIf transformMethod = CUSTOM_TEXT Or transformMethod = TWO_POINTS_TEXT Then 
			Dim scale As Matrix3d = New Matrix3d()
			Dim rotate As Matrix3d = New Matrix3d()
			Dim firstMove As Matrix3d = New Matrix3d()
			Dim secondMove As Matrix3d = New Matrix3d()
			Dim thirdMove As Matrix3d = New Matrix3d()
			
			scale.Reset()
			rotate.Reset()
			firstMove.Reset()
			secondMove.Reset()
			thirdMove.Reset()
			Dim tmpPoint As Point3dF

			tmpPoint.X = 0.0
			tmpPoint.Y = 0.0
			tmpPoint.Z = 0.0
			' Degrees become radians here; 90 gives π/2.
			If decimalDegrees <> 0.0 Then
				Dim radians As Double = decimalDegrees * (2 * Math.PI) / 360
				rotate.RotateZ(radians)
			End If
			
			' If both scales are zero the scale matrix stays at its reset identity.
			If horizontalScale <> 0 Or verticalScale <> 0 Then
				scale.Scale3D(horizontalScale, verticalScale)
			End If
			
			' Scale is combined before rotation, and the result becomes the working transform.
			firstMove.MatrixMultiplyBSW(scale)
			firstMove.MatrixMultiplyBSW(rotate)

			transform = firstMove
			viewMatrix(transform)

			' The base point passed to SetFixedPoint is set only when some scale or rotation was
			' requested.
			If horizontalScale <> 0 Or verticalScale <> 0 Or decimalDegrees <> 0 Then
				tmpPoint.X = dXX
				tmpPoint.Y = dYY
				tmpPoint.Z = elevation
				transform.SetFixedPoint(tmpPoint.X, tmpPoint.Y, tmpPoint.Z)
			End If

			' Offset and elevation moves are appended after scaling and rotation, and only when
			' nonzero.
			If xyzOffset.X <> 0 Or xyzOffset.Y <> 0 Or xyzOffset.Z <> 0 Then
				secondMove.Translate(xyzOffset.X, xyzOffset.Y, xyzOffset.Z)
				transform.MatrixMultiplyBSW(secondMove)
			End If

			If elevation <> 0 Then
				tmpPoint.X = 0
				tmpPoint.Y = 0
				tmpPoint.Z = elevation
				thirdMove.Translate(tmpPoint.X, tmpPoint.Y, tmpPoint.Z)
				transform.MatrixMultiplyBSW(thirdMove)
			End If

			CreateTransformationMatrix = True
		Else 'transform operation was not valid
			CreateTransformationMatrix = False
			Exit Function
		End If
		CreateTransformationMatrix = True

	End Function
	
	''' <summary>
	''' Restores the cursor, passes nTbNdx back to the calling form only if it still exists and
	''' isn't disposed, and always turns off graphic selection.
	''' </summary>
	Private Sub frmTransformPointsAndAlignments_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		If frmMyCaller Is Nothing Then
		ElseIf frmMyCaller.IsDisposed Then 
		Else
			'Returning selected pts to Append pts
			SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
		End If
		
		DontAllowSelectionWithinGraphicArea()
	End Sub
	
	Private Sub btnCloseButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Each choice sets which inputs are visible; graphic and fence modes also set nActiveControl
	''' to 1 or 2 so later selection events know their source.
	''' </summary>
	Private Sub cmbPoints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPoints.SelectedIndexChanged
		
		View.ClearStatusBar()
		View.UnhighlightAll()
		
		If cmbPoints.Text = "None" Then
			txtPoints.Visible = False
			txtPoints.Enabled = False
			txtPoints.Text = ""
			cmbFeature.Visible = False
			lblTol.Visible = False
			txtFenceTol.Visible = False
			chkEnterActive.Checked = False
			DontAllowSelectionWithinGraphicArea()
		ElseIf cmbPoints.Text = ALL_POINTS_TEXT Then 
			txtPoints.Visible = False
			txtPoints.Enabled = False
			
			cmbFeature.Visible = False
			lblTol.Visible = False
			txtFenceTol.Visible = False
			chkEnterActive.Checked = False
			
			DontAllowSelectionWithinGraphicArea()
		ElseIf cmbPoints.Text = BY_POINT_NAME_TEXT Then 
			txtPoints.Visible = True
			txtPoints.Enabled = True
			
			cmbFeature.Visible = False
			lblTol.Visible = False
			txtFenceTol.Visible = False
			
			If Me.Visible Then
				txtPoints.Focus()
			End If
			
			chkEnterActive.Checked = False
			DontAllowSelectionWithinGraphicArea()
		ElseIf cmbPoints.Text = BY_FEATURE_TEXT Then 
			btnAppend.Visible = True
			txtPoints.Visible = False
			txtPoints.Enabled = False
			
			lblTol.Visible = False
			txtFenceTol.Visible = False
			
			LoadFeatureCombo(Me, cmbFeature, 1)
			' "NONE" is put first; when it is the only item it is selected, and
			' HighlightFeaturePoints then does nothing because it has no space.
			cmbFeature.Items.Insert(0, "NONE")
			cmbFeature.Visible = True
			
			If cmbFeature.Items.Count = 1 Then
				cmbFeature.SelectedIndex = 0
			End If
			
			cmbFeature.Enabled = True
			If Me.Visible Then
				cmbFeature.Focus()
			End If
			
			View.StatusBar1.Items.Item(0).Text = ""
			View.StatusBar1.Items.Item(1).Text = ""
			View.StatusBar1.Items.Item(2).Text = ""
			
			chkEnterActive.Checked = False
			
			HighlightFeaturePoints()
			
			DontAllowSelectionWithinGraphicArea()
		ElseIf cmbPoints.Text = "By Graphic Selection" Then 
			txtPoints.Visible = True
			txtPoints.Enabled = False
			cmbFeature.Visible = False
			lblTol.Visible = False
			txtFenceTol.Visible = False
			nActiveControl = 1
			View.ClearStatusBar()
			
			View.StatusBar1.Items.Item(0).Text = "Select points within the graphic area"
			View.ActivateSelect(1, 1, Me, False)
			chkEnterActive.Checked = False
		ElseIf cmbPoints.Text = BY_MOVEABLE_FENCE_TEXT Then 
			
			txtPoints.Visible = False
			txtPoints.Enabled = False
			cmbFeature.Visible = False
			lblTol.Visible = True
			txtFenceTol.Visible = True
			chkEnterActive.Checked = True
			nActiveControl = 2
			
			' Fence mode arms end-point selection in every open drawing window.
			For Ndx As Integer = 1 To View.MaxDrawWin
				If View.Item(Ndx) IsNot Nothing Then
					View.Item(Ndx).CWBActivateSelectEndPoints(Me)
				End If
			Next Ndx
		End If
	End Sub
	
	''' <summary>
	''' Highlights all points whose feature code equals the selected item's text before its first
	''' space, for example "CL" from "CL Centerline", and collects their names into
	''' tempPointsString.
	''' </summary>
	Private Sub HighlightFeaturePoints()
		Dim sFeatureToMatch As String
		Dim nSelectedIndex As Integer
		Dim nCounter, ndx, nFeatLength As Integer
		Dim Ndx2 As Integer
		
		nCounter = 0
		nSelectedIndex = 0
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		nSelectedIndex = cmbFeature.SelectedIndex
		
		nFeatLength = InStr(1, cmbFeature.SelectedItem, " ")
		
		If nFeatLength > 0 Then
			sFeatureToMatch = Mid(cmbFeature.SelectedItem, 1, nFeatLength - 1)
			
			If cmbFeature.SelectedItem <> "" Then
				tempPointsString = ""
				' Names are joined with commas in point order, and each match is highlighted in
				' every open window.
				For ndx = 1 To nXYZ
					If gsXYZFE(ndx) = sFeatureToMatch Then
						For Ndx2 = 1 To View.MaxDrawWin
							If View.Item(Ndx2) IsNot Nothing Then
								View.Item(Ndx2).CWBHighlightByName(gsXYZName(ndx), 1, False)
							End If
						Next Ndx2
						If nCounter = 0 Then
							tempPointsString = gsXYZName(ndx)
						Else
							tempPointsString = tempPointsString & "," & gsXYZName(ndx)
						End If
						nCounter = nCounter + 1
					End If
				Next ndx
			End If
			
		End If
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	
	Private Sub cmbAlignments_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAlignmentTypes.SelectedIndexChanged
		If cmbAlignmentTypes.Text = "None" Then
			cmbAlignments.Visible = False
			cmbAlignments.Enabled = False
			txtAlignments.Visible = False
			txtAlignments.Text = ""
		ElseIf cmbAlignmentTypes.Text = ALL_ALIGNMENTS_TEXT Then 
			cmbAlignments.Visible = False
			cmbAlignments.Enabled = False
			txtAlignments.Visible = False
		ElseIf cmbAlignmentTypes.Text = BY_ALIGNMENT_NAME_TEXT Then 
			cmbAlignments.Visible = True
			cmbAlignments.Enabled = True
			txtAlignments.Visible = True
			Load_Align()
		ElseIf cmbAlignmentTypes.Text = "By Graphic Selection" Then 
			cmbAlignments.Visible = False
			cmbAlignments.Enabled = False
			txtAlignments.Visible = True
			' Graphic alignment selection sets nActiveControl to 3, distinct from the two point
			' modes.
			View.ActivateSelect(50, 2, Me, True)
			nActiveControl = 3
		End If
	End Sub
	''' <summary>
	''' Lists only alignments whose file is found at its stored path, reading the job's list first
	''' when none is loaded.
	''' </summary>
	Private Sub Load_Align()
		Dim N As Short
		cmbAlignments.Items.Clear()
		If nNumALI <= 0 Then ReadALI(gsJobPath)
		
		For N = 1 To nNumALI
			If Dir(gsALIPath(N) & gsALIName(N)) <> "" Then
				
				cmbAlignments.Items.Add(gsALIName(N))
			End If
		Next N
		
		If cmbAlignments.Items.Count > 0 Then
			cmbAlignments.SelectedIndex = 0
		Else
			MsgBox("No valid .ALI files exist in directory")
		End If
	End Sub
	
	''' <summary>
	''' Merges new point input into sPointInputOutput, keeping only names FindPointIndex resolves
	''' and warning about unknown ones.
	''' </summary>
	Sub LoadPoints(ByVal sCmdOption As String, ByVal sPointInput As String, ByRef sPointInputOutput As String)
		
		Dim Ndx, PointIndex As Integer
		Dim NewPointInputArray() As String
		Dim sTempSPointInputOutput As String

		sTempSPointInputOutput = ""
		FormatElementList(sPointInputOutput, sTempSPointInputOutput)
		NewPointInputArray = Split(sTempSPointInputOutput, ",")
		
		Dim sTempSPointInput As String
		sTempSPointInput = ""
		FormatElementList(sPointInput, sTempSPointInput)
		Dim PointInputArray() As String = Split(sPointInput, ",")
		
		Call CheckForDuplicatePoints(PointInputArray, NewPointInputArray)
		
		' The list is rebuilt from scratch, so empty tokens are dropped without a warning.
		sPointInputOutput = ""
		For Ndx = 0 To UBound(NewPointInputArray)
			PointIndex = FindPointIndex(NewPointInputArray(Ndx))
			If PointIndex > 0 Then
				If sPointInputOutput = "" Then
					sPointInputOutput = NewPointInputArray(Ndx)
				Else
					sPointInputOutput = sPointInputOutput & "," & NewPointInputArray(Ndx)
				End If
			Else
				If (NewPointInputArray(Ndx) <> vbNullString) Then
					MsgBox("Point ID '" & NewPointInputArray(Ndx) & "' was not found - this point is excluded from the list.    ")
				End If
			End If
		Next Ndx
	End Sub
	''' <summary>
	''' Removes repeated comma-separated entries, keeping the first of each and comparing
	''' case-sensitively, so "A,B,A,C,B" becomes "A,B,C"; an empty string is returned unchanged.
	''' </summary>
	Public Sub RemoveDuplicatesFromArray(ByRef inputString As String)
		Dim i, Ndx As Integer
		Dim tokens() As String
		Dim x As New System.Collections.ArrayList
		If inputString = vbNullString Or inputString = "" Then
			Exit Sub
		End If
		x.Clear()
		tokens = Split(inputString, ",")
		For i = 0 To UBound(tokens)
			x.Add(tokens(i))
		Next i
		
		For i = 0 To x.Count
			' Scanning backwards lets RemoveAt run without shifting entries not yet checked.
			For Ndx = x.Count - 1 To i + 1 Step -1
				If x(i).Equals(x.Item(Ndx)) Then
					x.RemoveAt(Ndx)
				End If
			Next Ndx
		Next i
		inputString = ""
		For i = 0 To x.Count - 1
			If i = 0 Then
				inputString = x(i)
			Else
				inputString = inputString + "," + x(i)
			End If
		Next i
	End Sub
End Class
