' Applies a move, rotation and scale to the job's points and alignment files, using the method
' chosen on the form. The Apply handler reads that method's parameters: delta elevation, rotation
' angle, horizontal and vertical scale, a translation offset and a second origin point. It builds
' one transformation matrix from them, writes every selected point back through it, then passes
' the same matrix to TransformAlignment for each selected alignment file. Reference and target
' coordinates are staged in the shared dXX, dYY and dZZ arrays that the angle and scale helpers
' read. AllNumeric guards each typed number in the custom method.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmTransformPointsAndAlignments
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Any invalid input ends the handler with Exit Sub, but the optional backup is made first, so
	''' a refused run still leaves its backup behind.
	''' </summary>
	Private Sub btnApplyButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnApply.Click
		
		Dim n As Integer
		Dim nTemp As Integer
		Dim sFileName As String
		Dim sTempPath As String
		Dim bRetStatus As Boolean
		
		Dim dVerticalScaleFactor As Double
		Dim ptDat As Point3dF
		Dim ptDef As Point3dF
		Dim rotationAngle As Double
		Dim dScaleFactor As Double
		Dim dDeltaElevation As Double
		Dim dOriginPoint2X As Double
		Dim dOriginPoint2Y As Double
		
		Dim typTransformationMatrix As New Matrix3d
		Dim nPointId As Integer
		Dim sChkPointIDType As String
		Dim sPointIDTypes() As String
		Dim msg As String
		Dim sMessage As String
		Dim daNS As Double
		Dim daEW As Double
		Dim daNRad As Double
		Dim saNS As String
		Dim saEW As String
		Dim saAzimuth As String
		Dim dAzimuth1 As Double
		Dim dAzimuth2 As Double
		Dim dDeflection As Double
		Dim sPointID As String
		Dim nIndex As Integer
		Dim dTranslationValues() As Double
		Dim dModifiedTranslationValues() As Double
		Dim sTrans As String
		Dim sModTrans As String
		
		nPointId = 0
		ReDim sPointIDTypes(100)
		
		
		'Backup Files if requested
		If cbBackupFiles.Checked Then
			' A failed backup only warns; the transformation still goes ahead.
			bRetStatus = BACKUP_BackupFiles()
			If bRetStatus = False Then
				MsgBox("An error occurred while backing up your files.", MsgBoxStyle.Exclamation, "Unknown Error")
			End If
		End If
		
		' Parameters the chosen method never sets stay at zero and are still passed, with the
		' method text, to CreateTransformationMatrix.
		dDeltaElevation = 0
		rotationAngle = 0
		dScaleFactor = 0
		dVerticalScaleFactor = 0
		dOriginPoint2X = 0
		dOriginPoint2Y = 0
		
		' set dat and def points to 0
		ptDef.X = 0
		ptDef.Y = 0
		ptDef.Z = 0
		ptDat.X = 0
		ptDat.Y = 0
		ptDat.Z = 0
		
		If cmbTransformationMethod.Text = RELATIVE_TEXT Or cmbTransformationMethod.Text = ABSOLUTE_TEXT Or cmbTransformationMethod.Text = TWO_POINTS_TEXT Or cmbTransformationMethod.Text = CUSTOM_TEXT Then
			' Val reads only the leading number and gives 0 for text that does not start with one,
			' so "1.5ft" becomes 1.5 and "abc" becomes 0, with no message.
			dDeltaElevation = Val(txtDeltaElevation.Text)
		End If
		
		' For the two-point method, slots 0 and 1 of dXX/dYY hold the origin pair and slots 2 and
		' 3 hold the destination pair, in that order.
		If cmbTransformationMethod.Text = TWO_POINTS_TEXT Then
			'get origin points
			sPointID = UsrctlSelectPointID1.txtPointID.Text
			If sPointID = "" Then
				MsgBox("Please select or enter a point id.", MsgBoxStyle.OKOnly)
				UsrctlSelectPointID1.Focus()
				Exit Sub
			End If
			nIndex = FindPointIndex(sPointID)
			' An index of zero or less from FindPointIndex is treated as "not found"; point arrays
			' are used from index 1.
			If nIndex <= 0 Then
				MsgBox("Point " & sPointID & " does not exist.", MsgBoxStyle.OKOnly)
				UsrctlSelectPointID1.Focus()
				Exit Sub
			End If
			dXX(0) = gfXYZEasting(nIndex)
			dYY(0) = gfXYZNorthing(nIndex)
			
			sPointID = UsrctlSelectPointID2.txtPointID.Text
			If sPointID = "" Then
				MsgBox("Please select or enter a point id.", MsgBoxStyle.OKOnly)
				UsrctlSelectPointID2.Focus()
				Exit Sub
			End If
			nIndex = FindPointIndex(sPointID)
			If nIndex <= 0 Then
				MsgBox("Point " & sPointID & " does not exist.", MsgBoxStyle.OKOnly)
				UsrctlSelectPointID2.Focus()
				Exit Sub
			End If
			dXX(1) = gfXYZEasting(nIndex)
			dYY(1) = gfXYZNorthing(nIndex)
			
			' The match is made on values formatted to four decimals, so 100.00001 and 100.00004
			' both give "100.0000"; such a pair is refused before the angle and scale are computed
			' from it.
			If Format(dXX(0), "0.0000") = Format(dXX(1), "0.0000") And Format(dYY(0), "0.0000") = Format(dYY(1), "0.0000") Then
				msg = "Error - the Origin Points (" & UsrctlSelectPointID1.txtPointID.Text & ", " & UsrctlSelectPointID2.txtPointID.Text & ") are at the same X/Y Location     "
				MsgBox(msg, MsgBoxStyle.OKOnly)
				UsrctlSelectPointID1.Focus()
				Exit Sub
			End If
			
			'get destination points
			sPointID = UsrctlSelectPointID3.txtPointID.Text
			If sPointID = "" Then
				MsgBox("Please select or enter a point id.", MsgBoxStyle.OKOnly)
				UsrctlSelectPointID3.Focus()
				Exit Sub
			End If
			nIndex = FindPointIndex(sPointID)
			If nIndex <= 0 Then
				MsgBox("Point " & sPointID & " does not exist.", MsgBoxStyle.OKOnly)
				UsrctlSelectPointID3.Focus()
				Exit Sub
			End If
			dXX(2) = gfXYZEasting(nIndex)
			dYY(2) = gfXYZNorthing(nIndex)
			
			sPointID = UsrctlSelectPointID4.txtPointID.Text
			If sPointID = "" Then
				MsgBox("Please select or enter a point id.", MsgBoxStyle.OKOnly)
				UsrctlSelectPointID4.Focus()
				Exit Sub
			End If
			nIndex = FindPointIndex(sPointID)
			If nIndex <= 0 Then
				MsgBox("Point " & sPointID & " does not exist.", MsgBoxStyle.OKOnly)
				UsrctlSelectPointID4.Focus()
				Exit Sub
			End If
			dXX(3) = gfXYZEasting(nIndex)
			dYY(3) = gfXYZNorthing(nIndex)
			
			If Format(dXX(2), "0.0000") = Format(dXX(3), "0.0000") And Format(dYY(2), "0.0000") = Format(dYY(3), "0.0000") Then
				msg = "Error - the Destination Points (" & UsrctlSelectPointID3.txtPointID.Text & ", " & UsrctlSelectPointID4.txtPointID.Text & ") are at the same X/Y Location     "
				MsgBox(msg, MsgBoxStyle.OKOnly)
				UsrctlSelectPointID3.Focus()
				Exit Sub
			End If
			
			' CalculateRotationAngle and CalculateScale take their input from the four slots
			' filled above.
			CalculateRotationAngle(dXX, dYY, dZZ, rotationAngle)
			CalculateScale(dXX, dYY, dScaleFactor)
			' Elevations keep their scale and only get the delta elevation (a vertical scale of 0
			' would set every elevation to the delta).
			dVerticalScaleFactor = 1
			
			' The translation is destination point 1 minus origin point 1; origin (100, 200) and
			' destination (150, 260) give (50, 60). Destination point 1 also becomes the second
			' origin handed to the matrix.
			ptDef.X = dXX(2) - dXX(0)
			ptDef.Y = dYY(2) - dYY(0)
			dOriginPoint2X = dXX(2)
			dOriginPoint2Y = dYY(2)
		ElseIf cmbTransformationMethod.Text = CUSTOM_TEXT Then
			
			' ReDim to 3 gives four elements, indices 0 to 3.
			ReDim dTranslationValues(3)
			ReDim dModifiedTranslationValues(3)
			sTrans = ""
			sModTrans = ""
			
			dTranslationValues.Initialize()
			dModifiedTranslationValues.Initialize()
			
			' For the custom method both scales are typed; any non-numeric entry stops here after
			' AllNumeric's message.
			If Not AllNumeric(txtHorizontalScale.Text, txtVerticalScale.Text) Then Exit Sub
			dScaleFactor = CDbl(txtHorizontalScale.Text)
			dVerticalScaleFactor = CDbl(txtVerticalScale.Text)
			
			' Each reference point comes either from an existing point id or from typed
			' coordinates. Its dZZ slot gets the delta elevation, not the point's own elevation.
			' If neither option is checked, the slot keeps whatever the shared array already
			' holds.
			If UsrctlRefPointXY1.rdoEnterPoint.Checked = True Then
				sChkPointIDType = VB.Trim(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text)
				nPointId = FindPointIndex(sChkPointIDType)
				If nPointId > 0 Then
					dXX(0) = gfXYZEasting(nPointId)
					dYY(0) = gfXYZNorthing(nPointId)
					dZZ(0) = dDeltaElevation
				Else
					If UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text <> "" Then
						MsgBox("Point " & UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text & " does not exist.", MsgBoxStyle.OKOnly)
					Else
						MsgBox("Please enter or select a point.", MsgBoxStyle.OKOnly)
					End If
					UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()
					Exit Sub
				End If
			ElseIf UsrctlRefPointXY1.rdoDigitizeCoords.Checked = True Then 
				If Not AllNumeric(UsrctlRefPointXY1.txtEasting.Text, UsrctlRefPointXY1.txtNorthing.Text) Then Exit Sub
				dXX(0) = CDbl(UsrctlRefPointXY1.txtEasting.Text)
				dYY(0) = CDbl(UsrctlRefPointXY1.txtNorthing.Text)
				dZZ(0) = dDeltaElevation
			End If
			
			If UsrctlRefPointXY2.rdoEnterPoint.Checked = True Then
				sChkPointIDType = VB.Trim(UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text)
				nPointId = FindPointIndex(sChkPointIDType)
				If nPointId > 0 Then
					dXX(1) = gfXYZEasting(nPointId)
					dYY(1) = gfXYZNorthing(nPointId)
					dZZ(1) = dDeltaElevation
				Else
					If UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text <> "" Then
						MsgBox("Point " & UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text & " does not exist.", MsgBoxStyle.OKOnly)
					Else
						MsgBox("Please enter or select a point.", MsgBoxStyle.OKOnly)
					End If
					UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Focus()
					Exit Sub
				End If
			ElseIf UsrctlRefPointXY2.rdoDigitizeCoords.Checked = True Then 
				If Not AllNumeric(UsrctlRefPointXY2.txtEasting.Text, UsrctlRefPointXY2.txtNorthing.Text) Then Exit Sub
				dXX(1) = CDbl(UsrctlRefPointXY2.txtEasting.Text)
				dYY(1) = CDbl(UsrctlRefPointXY2.txtNorthing.Text)
				dZZ(1) = dDeltaElevation
			End If
			
			' The translation runs from reference point 1 to reference point 2, and reference
			' point 2 becomes the second origin.
			ptDef.X = dXX(1) - dXX(0)
			ptDef.Y = dYY(1) - dYY(0)
			dOriginPoint2X = dXX(1)
			dOriginPoint2Y = dYY(1)
			
			If cmbRotationMethod.Text = ROTATION_ANGLE_TEXT Then
				
				' Calculate rotation angle.
				If Not AllNumeric(UsrctlAngleDMS1.txtDegree.Text, UsrctlAngleDMS1.txtMinute.Text, UsrctlAngleDMS1.txtSecond.Text) Then Exit Sub
				daNS = CDbl(UsrctlAngleDMS1.txtDegree.Text)
				daEW = CDbl(UsrctlAngleDMS1.txtMinute.Text)
				daNRad = CDbl(UsrctlAngleDMS1.txtSecond.Text)
				' Degrees, minutes and seconds are read into daNS, daEW and daNRad and summed as
				' decimal degrees, then taken from 360. For example 30°15'36" is 30.26, giving an
				' angle of 329.74.
				rotationAngle = 360 - (daNS + daEW / 60 + daNRad / 3600)
				
				' All-zero input gives 0 rather than 360.
				If daNS = 0 And daEW = 0 And daNRad = 0 Then
					rotationAngle = 0
				End If
				
			ElseIf cmbRotationMethod.Text = ROTATION_DIRECTION_TEXT Then 
				' Calculate rotation angle.
				If UsrctlDirection1.cboDirectionType.Text = ROTATION_DIRECTION_BEARING Then
					If Not AllNumeric(UsrctlDirection1.txtDegree.Text, UsrctlDirection1.txtMinute.Text, UsrctlDirection1.txtSecond.Text) Then Exit Sub
					daNS = CDbl(UsrctlDirection1.txtDegree.Text)
					daEW = CDbl(UsrctlDirection1.txtMinute.Text)
					daNRad = CDbl(UsrctlDirection1.txtSecond.Text)
					dAzimuth1 = 0
					dAzimuth2 = 0
					
					' Builds a bearing string from the quadrant combos and the formatted parts,
					' for example N30°15'36.00"E, which ConvertAzimuth turns into dAzimuth1.
					saNS = UsrctlDirection1.cboNS.Text & Format(daNS, "##0") & "°" & Format(daEW, "00") & "'" & Format(daNRad, "00.00") & Chr(34) & UsrctlDirection1.cboEW.Text
					
					' Module1.n is shared state, set before each ConvertAzimuth call.
					Module1.n = 1
					ConvertAzimuth(Module1.n, dAzimuth1, saNS, sTrans, dTranslationValues, sModTrans)
				ElseIf UsrctlDirection1.cboDirectionType.Text = ROTATION_DIRECTION_AZIMUTH Then 
					saAzimuth = UsrctlDirection1.txtDirection.Text
					Module1.n = 1
					sTrans = ""
					sModTrans = ""
					dAzimuth1 = 0
					ConvertAzimuth(Module1.n, dAzimuth1, saAzimuth, sTrans, dModifiedTranslationValues, sModTrans)
					' If the first call leaves Module1.n at anything but 2, a second call is made
					' with n set to 2 and an empty direction string, writing again into dAzimuth1.
					If Module1.n <> 2 Then
						Module1.n = 2
						sTrans = ""
						sModTrans = ""
						saAzimuth = ""
						ConvertAzimuth(Module1.n, dAzimuth1, saAzimuth, sTrans, dModifiedTranslationValues, sModTrans)
					End If
				ElseIf UsrctlDirection1.cboDirectionType.Text = ROTATION_DIRECTION_SELECT_TWO_POINTS Or  _
					UsrctlDirection1.cboDirectionType.Text = ROTATION_DIRECTION_SEL_LINE_SEG Then 
					saNS = UsrctlDirection1.txtDirection.Text
					Module1.n = 1
					sTrans = ""
					sModTrans = ""
					dAzimuth1 = 0
					ConvertAzimuth(Module1.n, dAzimuth1, saNS, sTrans, dTranslationValues, sModTrans)
				End If
				
				' The second direction is read the same three ways as the first, with its result
				' going to dAzimuth2.
				If UsrctlDirection2.cboDirectionType.Text = ROTATION_DIRECTION_BEARING Then
					If Not AllNumeric(UsrctlDirection2.txtDegree.Text, UsrctlDirection2.txtMinute.Text, UsrctlDirection2.txtSecond.Text) Then Exit Sub
					daNS = CDbl(UsrctlDirection2.txtDegree.Text)
					daEW = CDbl(UsrctlDirection2.txtMinute.Text)
					daNRad = CDbl(UsrctlDirection2.txtSecond.Text)
					
					saEW = UsrctlDirection2.cboNS.Text & Format(daNS, "##0") & "°" & Format(daEW, "00") & "'" & Format(daNRad, "00.00") & Chr(34) & UsrctlDirection2.cboEW.Text
					
					Module1.n = 1
					ConvertAzimuth(Module1.n, dAzimuth2, saEW, sTrans, dModifiedTranslationValues, sModTrans)
					
				ElseIf UsrctlDirection2.cboDirectionType.Text = ROTATION_DIRECTION_AZIMUTH Then 
					saAzimuth = UsrctlDirection2.txtDirection.Text
					Module1.n = 1
					sTrans = ""
					sModTrans = ""
					dAzimuth2 = 0
					ConvertAzimuth(Module1.n, dAzimuth2, saAzimuth, sTrans, dModifiedTranslationValues, sModTrans)
					If Module1.n <> 2 Then
						Module1.n = 2
						sTrans = ""
						sModTrans = ""
						saAzimuth = ""
						ConvertAzimuth(Module1.n, dAzimuth2, saAzimuth, sTrans, dModifiedTranslationValues, sModTrans)
					End If
					
				ElseIf UsrctlDirection2.cboDirectionType.Text = ROTATION_DIRECTION_SELECT_TWO_POINTS Or  _
					UsrctlDirection2.cboDirectionType.Text = ROTATION_DIRECTION_SEL_LINE_SEG Then 
					saEW = UsrctlDirection2.txtDirection.Text
					Module1.n = 1
					sTrans = ""
					sModTrans = ""
					dAzimuth2 = 0
					ConvertAzimuth(Module1.n, dAzimuth2, saEW, sTrans, dModifiedTranslationValues, sModTrans)
					
				End If
				' dgpcsw_vb returns the deflection between the two azimuths. The next line turns
				' it from radians into degrees by multiplying by 360 over 2π, so 0.5 gives about
				' 28.65.
				dgpcsw_vb(dAzimuth1, dAzimuth2, 0, dDeflection)
				rotationAngle = dDeflection * 360 / 6.28318530717959
				
			End If
			
		End If
		
		' The alignment table is loaded from the job path only when nNumALI shows none are loaded.
		If cmbAlignmentTypes.Text <> "None" Then
			If nNumALI <= 0 Then
				ReadALI(gsJobPath)
			End If
		End If
		
		If cmbAlignmentTypes.Text = BY_ALIGNMENT_NAME_TEXT Then
			' Writing the selected index as text makes txtAlignments non-empty for the check
			' below; with nothing selected it still holds "-1".
			txtAlignments.Text = CStr(cmbAlignments.SelectedIndex)
		End If
		' Stops when both lists are "None", or when no point list is given (and not all points)
		' while either no alignment list is given (and not all alignments) or no alignments are
		' loaded.
		If (cmbPoints.Text = "None" And cmbAlignmentTypes.Text = "None") Or (txtPoints.Text = "" And cmbPoints.Text <> ALL_POINTS_TEXT And ((txtAlignments.Text = "" And cmbAlignmentTypes.Text <> ALL_ALIGNMENTS_TEXT) Or nNumALI = 0)) Then
			MsgBox("There are no points or alignments selected for transformation.", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		
		If cmbPoints.Text = ALL_POINTS_TEXT Then
			
			' Transform all points
			
			'Populate the transformation matrix
			CreateTransformationMatrix(typTransformationMatrix, (dOriginPoint2X), (dOriginPoint2Y), dDeltaElevation, (rotationAngle), (dScaleFactor), (dVerticalScaleFactor), (ptDef), cmbTransformationMethod.Text)
			
			' ProductOf is given ptDat's three coordinates, which are then read back as the
			' transformed point and stored over the original.
			For n = 1 To nXYZ
				
				' And binds tighter than Or, so under ABSOLUTE every elevation is zeroed before
				' transforming, while under RELATIVE only negative ones are.
				If cmbTransformationMethod.Text = ABSOLUTE_TEXT Or cmbTransformationMethod.Text = RELATIVE_TEXT And gfXYZElevation(n) < 0 Then gfXYZElevation(n) = 0
				ptDat.X = gfXYZEasting(n)
				ptDat.Y = gfXYZNorthing(n)
				ptDat.Z = gfXYZElevation(n)
				typTransformationMatrix.ProductOf(ptDat.X, ptDat.Y, ptDat.Z)
				gfXYZEasting(n) = ptDat.X
				gfXYZNorthing(n) = ptDat.Y
				gfXYZElevation(n) = ptDat.Z
				' The tag is joined to any existing description with "~", so each further apply
				' adds it again.
				If gsXYZPD(n) = "" Then
					gsXYZPD(n) = "CM:COGO TRANSFORMED POINT"
				Else
					gsXYZPD(n) = gsXYZPD(n) & "~" & "CM:COGO TRANSFORMED POINT"
				End If
			Next n
			
		ElseIf cmbPoints.Text = BY_POINT_NAME_TEXT Or cmbPoints.Text = "By Graphic Selection" Or cmbPoints.Text = BY_MOVEABLE_FENCE_TEXT Then 

			sMessage = ""
			' FormatElementList fills sMessage from the typed list. The result is split on commas
			' below, and an empty result ends the handler without a message.
			FormatElementList(txtPoints.Text, sMessage)
			If Len(sMessage) <= 0 Then
				Exit Sub
			End If
			'Create Transformation Matrices Based on the type of point transformation method selected
			
			CreateTransformationMatrix(typTransformationMatrix, (dOriginPoint2X), (dOriginPoint2Y), dDeltaElevation, (rotationAngle), (dScaleFactor), (dVerticalScaleFactor), (ptDef), cmbTransformationMethod.Text)
			
			Dim sMessage1 As String
			Dim sMessage2 As String
			Dim sElement As String
			Dim vElementList() As String
			
			sMessage1 = ""
			sMessage2 = ""
			vElementList = VB.Split(sMessage, ",")
			' Each trimmed id is looked up. Found points are transformed and listed in sMessage1,
			' missing ones in sMessage2, and one summary box reports both.
			For n = 0 To UBound(vElementList)
				sElement = vElementList(n)
				sChkPointIDType = VB.Trim(sElement)
				
				nPointId = FindPointIndex(sChkPointIDType)
				
				If nPointId > 0 Then
					'Check to see if the point elevation is negative
					If cmbTransformationMethod.Text = ABSOLUTE_TEXT Or cmbTransformationMethod.Text = RELATIVE_TEXT And gfXYZElevation(nPointId) < 0 Then
						' Set the Elevation to zero
						gfXYZElevation(nPointId) = 0
					End If
					ptDat.X = gfXYZEasting(nPointId)
					ptDat.Y = gfXYZNorthing(nPointId)
					ptDat.Z = gfXYZElevation(nPointId)
					typTransformationMatrix.ProductOf(ptDat.X, ptDat.Y, ptDat.Z)
					gfXYZEasting(nPointId) = ptDat.X
					gfXYZNorthing(nPointId) = ptDat.Y
					gfXYZElevation(nPointId) = ptDat.Z
					If gsXYZPD(nPointId) = "" Then
						gsXYZPD(nPointId) = "CM:COGO TRANSFORMED POINT"
					Else
						gsXYZPD(nPointId) = gsXYZPD(nPointId) & "~" & "CM:COGO TRANSFORMED POINT"
					End If
					If sMessage1.Length <= 0 Then
						sMessage1 = "Point(s) " & sElement
					Else
						sMessage1 = sMessage1 & ", " & sElement
					End If
				Else
					If sMessage2.Length <= 0 Then
						sMessage2 = "Point(s) " & sElement
					Else
						sMessage2 = sMessage2 & ", " & sElement
					End If
				End If
			Next 
			If sMessage1.Length > 0 Then
				' A comma means more than one point, so "Point(s) 5" takes "was" and "Point(s) 5,
				' 7" takes "were".
				If InStr(sMessage1, ",") > 0 Then
					sMessage1 = sMessage1 & " were Transformed." & vbTab & " " & vbCrLf & vbCrLf
				Else
					sMessage1 = sMessage1 & " was Transformed." & vbTab & " " & vbCrLf & vbCrLf
				End If
			End If
			If sMessage2.Length > 0 Then
				sMessage2 = sMessage2 & " are not found!" & vbTab & " "
			End If
			MsgBox(sMessage1 & sMessage2, MsgBoxStyle.OKOnly)
			
		ElseIf cmbPoints.Text = BY_FEATURE_TEXT Then 
			
			' Transform points by feature
			
			Dim sNewString As String
			Dim nPosNum As Integer
			
			sNewString = ""
			nTemp = 0
			nPointId = cmbFeature.SelectedIndex
			' The feature code is the text before the first space of the selected item, so "EP
			' Edge of pavement" gives "EP". With no space, sNewString stays empty and only points
			' with an empty code match.
			nPosNum = InStr(1, cmbFeature.SelectedItem, " ")
			If nPosNum > 0 Then
				sNewString = Mid(cmbFeature.SelectedItem, 1, nPosNum - 1)
			End If
			
			' The "NONE" entry transforms nothing, yet the save flags and redraw at the end still
			' run.
			If cmbFeature.SelectedItem <> "NONE" Then
				
				'Create Transformation Matrices Based on the type of point transformation method selected
				
				CreateTransformationMatrix(typTransformationMatrix, (dOriginPoint2X), (dOriginPoint2Y), dDeltaElevation, (rotationAngle), (dScaleFactor), (dVerticalScaleFactor), (ptDef), cmbTransformationMethod.Text)
				
				For n = 1 To nXYZ
					
					' Every point whose feature code equals the extracted code is transformed the
					' same way as in the other branches.
					If gsXYZFE(n) = sNewString Then
						If cmbTransformationMethod.Text = ABSOLUTE_TEXT Or cmbTransformationMethod.Text = RELATIVE_TEXT And gfXYZElevation(n) < 0 Then gfXYZElevation(n) = 0
						ptDat.X = gfXYZEasting(n)
						ptDat.Y = gfXYZNorthing(n)
						ptDat.Z = gfXYZElevation(n)
						typTransformationMatrix.ProductOf(ptDat.X, ptDat.Y, ptDat.Z)
						gfXYZEasting(n) = ptDat.X
						gfXYZNorthing(n) = ptDat.Y
						gfXYZElevation(n) = ptDat.Z
						If gsXYZPD(n) = "" Then
							gsXYZPD(n) = "CM:COGO TRANSFORMED POINT"
						Else
							gsXYZPD(n) = gsXYZPD(n) & "~" & "CM:COGO TRANSFORMED POINT"
						End If
						nTemp = nTemp + 1
					End If
				Next n
			End If
			
		End If
		
		sPointIDTypes.Initialize()
		sFileName = ""
		
		' Transform the Alignments
		
		If cmbAlignmentTypes.Text <> "None" Then
			'Create Transformation Matrices Based on the type of point transformation method selected
			CreateTransformationMatrix(typTransformationMatrix, (dOriginPoint2X), (dOriginPoint2Y), dDeltaElevation, (rotationAngle), (dScaleFactor), (dVerticalScaleFactor), (ptDef), cmbTransformationMethod.Text)
		End If
		
		
		' The matrix built just above is shared by every alignment branch.
		If cmbAlignmentTypes.Text = ALL_ALIGNMENTS_TEXT Then
			
			' Transform all alignments
			
			If nNumALI <= 0 Then
				ReadALI(gsJobPath)
			End If
			
			For n = 1 To nNumALI
				
				' An alignment is transformed only if its file exists on disk (Dir returns a name)
				' and its gnHADisplay entry is above zero.
				If Dir(gsALIPath(n) & gsALIName(n)) <> "" And gnHADisplay(n) > 0 Then
					
					' *** MOVE ALIGNMENTS ***
					sTempPath = gsALIPath(n) & gsALIName(n)
					TransformAlignment(typTransformationMatrix, sTempPath, sFileName)
					
				End If
				
			Next n
			
		ElseIf cmbAlignmentTypes.Text = BY_ALIGNMENT_NAME_TEXT Then 
			
			' *** MOVE BY NAME ***
			If nNumALI <= 0 Then
				ReadALI(gsJobPath)
			End If
			
			For n = 1 To nNumALI
				
				' Names match without regard to case, and only the first match is transformed.
				If UCase(cmbAlignments.SelectedItem) = UCase(gsALIName(n)) Then
					
					sTempPath = gsALIPath(n) & gsALIName(n)
					TransformAlignment(typTransformationMatrix, sTempPath, sFileName)
					Exit For
				End If
				
			Next n
			
		ElseIf cmbAlignmentTypes.Text = "By Graphic Selection" Then 
			
			' *** MOVE-BY-GRAPHIC-SELECTION ***
			
			If nNumALI <= 0 Then
				ReadALI(gsJobPath)
			End If
			
			For n = 1 To nNumALI
				For nTemp = 1 To nNumPickedALI
					
					' The file name is cut at its first dot, so "MAIN.ALI" is compared as "MAIN"
					' against each picked name. Exit For leaves only the inner loop, so each file
					' is transformed at most once.
					sPointIDTypes = Split(gsALIName(n), ".")
					
					If UCase(gsAlignmentNames(nTemp)) = UCase(sPointIDTypes(0)) Then
						
						sTempPath = gsALIPath(n) & gsALIName(n)
						TransformAlignment(typTransformationMatrix, sTempPath, sFileName)
						Exit For
						
					End If
					
				Next nTemp
			Next n
			
		End If
		
		' The point and observation save flags are raised and the view redrawn even when no point
		' or alignment matched.
		gbSaveXYZFile = True
		gbSaveOBSFile = True
		ReDraw(0)
		
	End Sub
	
	' A value that is not a number is refused with a message.
	Private Function AllNumeric(ByVal ParamArray sValues() As String) As Boolean
		For Each sValue As String In sValues
			If Not IsNumeric(sValue) Then
				MsgBox("Please enter a numeric value.", MsgBoxStyle.OKOnly)
				Return False
			End If
		Next
		Return True
	End Function
End Class
