' Merges several SDMS control files or points-and-chains files into one file of the same kind.
' MERGE_Merge stores the rename seeds and tolerances, then reads each source in order with the
' reader picked by currentMergeType. The readers build one point or chain at a time from tagged
' lines and hand it to MERGE_STORE_Point or MERGE_STORE_Chain, which append it, fold it in, rename
' it or queue it as a conflict. Headers are then combined, point conflicts are settled through
' frmMergeConflict, points are optionally sorted, and the matching writer runs. All working arrays
' are module-level and are cleared after every run, which also resets the merge type to CTLFile.
Imports System.IO
Imports System.Text.RegularExpressions

Module modMerge

	''' <summary>
	''' Selects both the reader and the writer used by MERGE_Merge. Control files carry XC/YC/ZC
	''' coordinates; points-and-chains files carry XX/YY/ZZ coordinates plus chain records.
	''' </summary>
	Public Enum MergeType
		CTLFile = 0
		PACFile = 1
	End Enum

	''' <summary>
	''' One point record collected from a source file. Coordinates still holding -99999 count as
	''' unset, and error estimates of zero are not written out. aConflictIndex links a stored point
	''' to its rivals: on a point in aMergePoints it lists positions in aConflictPoints, and on a
	''' point in aConflictPoints its single element is the position of the stored point it clashes
	''' with.
	''' </summary>
	Public Structure MERGE_Point
		Implements IComparable
		Public strPointID As String
		Public strRefName As String
		Public strGeometry As String 'geometry (code H or M)
		Public strClassAttribute As String 'Class Attribute (CLASS G, V or GV), also to be used with XX GV: G00 note
		Public strFeature As String 'Feature ~ HARD CODED VALUES
		Public strZoneNum As String 'Zone Number
		Public strShortDesc As String 'Short description
		Public strPointDesc As String 'Point/Observation description
		Public dblNorthing As Double 'Northing coordinate
		Public dblEasting As Double 'Easting coordinate
		Public dblElevation As Double 'Elevation coordinate
		Public strOptionalTags As String
		Public sngNorthErrEst As Single 'Northing Error Estimate
		Public sngEastErrEst As Single 'Easting Error Estimate
		Public sngElevErrEst As Single 'Elevation Error Estimate
		Public bWrite2File As Boolean
		Public bIsHorControl As Boolean
		Public bIsVertControl As Boolean
		Public strDataSource As String 'Source Of Data
		Public aConflictIndex() As Integer

		''' <summary>
		''' Orders points by ID for Array.Sort. When both IDs are all digits they are compared as
		''' integers, so '9' sorts before '10'. If either ID has any other character, both are
		''' compared as strings, so '10' sorts before '9' and 'A5' sorts after '10'. All-digit IDs
		''' too long for an Integer make CInt throw.
		''' </summary>
		Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
			If Not TypeOf obj Is MERGE_Point Then
				Throw New Exception("Received object is not an EXPORT_Point.")
			End If

			Dim otherPoint As MERGE_Point = CType(obj, MERGE_Point)

			If Regex.Match(Me.strPointID, "^[0-9]{1,}$").Success And _
				Regex.Match(otherPoint.strPointID, "^[0-9]{1,}$").Success Then
				Select Case CInt(Me.strPointID)
					Case Is < CInt(otherPoint.strPointID)
						Return -1
					Case Is > CInt(otherPoint.strPointID)
						Return 1
					Case Else
						Return 0
				End Select
			Else
				Select Case Me.strPointID
					Case Is < otherPoint.strPointID
						Return -1
					Case Is > otherPoint.strPointID
						Return 1
					Case Else
						Return 0
				End Select
			End If
		End Function
	End Structure

	''' <summary>
	''' One chain record from a points-and-chains file. strPointList holds the IDs from all PL lines
	''' joined by commas, and strFigCode is what MERGE_STORE_Chain uses to match chains across
	''' files.
	''' </summary>
	Private Structure MERGE_Chain
		Public strName As String 'Chain Name
		Public strClassAttribute As String 'Class Attribute (CLASS G, V or GV), also to be used with XX GV: G00 note
		Public strZoneNum As String 'Zone Number
		Public strFeature As String 'Figure code
		Public strChainDesc As String 'Chain Description
		Public strFigCode As String 'Figure code used to create a chain
		Public strPointList As String 'List of points that define the chain.
		Public strChainNum As String
		Public strOptionalTags As String
		Public bWrite2File As Boolean
		Public strDataSource As String 'Source Of Data
	End Structure

	''' <summary>
	''' Run-wide options copied in by MERGE_Merge. The two rename fields are seeds that advance
	''' through MERGE_GET_RenamedID each time one is used, so they hold the next candidate ID. The
	''' tolerances decide between queuing a conflict and renaming a clashing point.
	''' </summary>
	Private Structure MERGE_Settings
		Public strPointRename As String
		Public strChainRename As String
		Public dblHorTol As Double
		Public dblVertTol As Double
		Public bSorted As Boolean
	End Structure

	''' <summary>
	''' Read by MERGE_Merge to choose the reader and the writer; it is reset to CTLFile at the end
	''' of every merge.
	''' </summary>
	Public currentMergeType As MergeType

	''' <summary>
	''' The type set here chooses the reader and the writer for the next MERGE_Merge call only,
	''' because that call resets it when it finishes.
	''' </summary>
	Public Sub MERGE_SET_MergeType(ByVal tmpMergeType As MergeType)
		currentMergeType = tmpMergeType
	End Sub

	Public Function MERGE_GET_MergeType() As MergeType
		Return currentMergeType
	End Function

	''' <summary>
	''' Merged points in arrival order. Positions in this array are recorded in aConflictIndex, so
	''' the array must not be reordered until conflicts are settled.
	''' </summary>
	Private aMergePoints() As MERGE_Point
	''' <summary>
	''' Incoming points that clashed with an already stored point within tolerance, queued for the
	''' conflict dialog.
	''' </summary>
	Private aConflictPoints() As MERGE_Point
	''' <summary>
	''' Filled one group at a time for the conflict dialog: element 0 is the stored point and the
	''' remaining elements are its queued rivals.
	''' </summary>
	Public aPointWithConflicts() As MERGE_Point
	''' <summary>
	''' Merged chains in arrival order, which is also the order the writer outputs them.
	''' </summary>
	Private aMergeChains() As MERGE_Chain
	Private currentMergeSet As MERGE_Settings
	''' <summary>
	''' One entry per AC:PR header seen. Each entry starts with the path of its file, and the header
	''' lines are appended after newlines. MERGE_HANDLE_HeaderConflicts later collapses the array to
	''' a single combined entry, which is the only entry the writers output.
	''' </summary>
	Public aMergeProjHeaders() As String
	''' <summary>
	''' Renames made while reading the current points-and-chains file, stored as comma-separated
	''' 'old|new' pairs such as '12|P100'. MERGE_STORE_Chain uses it to annotate chains that still
	''' reference the old IDs, and MERGE_READ_PAC clears it at the start of each file.
	''' </summary>
	Private strRenamedPoints As String

#Region " MERGE_READ_CONTROL "
	''' <summary>
	''' Reads one control file and feeds every point record to MERGE_STORE_Point. Each line is
	''' dispatched on its first three characters, so every line needs at least three characters and
	''' AC: lines need at least five. A point is only pushed when the next AC: line arrives or the
	''' file ends. On the first bad line or rejected point it shows a message, closes the file and
	''' returns False.
	''' </summary>
	Private Function MERGE_READ_CTL(ByVal strCTLFile As String, ByVal strBeginID As String, ByVal strEndID As String, ByVal bReadXY As Boolean, _
																	ByVal bReadZ As Boolean, ByVal bReadDesc As Boolean) As Boolean
		Dim testDouble As Double
		Dim oCTLFile As StreamReader
		Dim strLineBuffer As String = Nothing
		Dim lngLineNumber As Integer = 0
		Dim bPrimaryHeader As Boolean = False
		Dim newMergePoint As New MERGE_Point
		Dim bPointStored As Boolean = False
		Dim lngMergePointUpperBound As Integer
		If aMergePoints Is Nothing Then
			lngMergePointUpperBound = -1
		Else
			lngMergePointUpperBound = aMergePoints.GetUpperBound(0)
		End If
		' The header counter continues from earlier files, so each AC:PR in this file appends a
		' new entry instead of overwriting one.
		Dim lngMergeHeaderUpperBound As Integer
		If aMergeProjHeaders Is Nothing Then
			lngMergeHeaderUpperBound = -1
		Else
			lngMergeHeaderUpperBound = aMergeProjHeaders.GetUpperBound(0)
		End If
		Dim testSingle As Single
		Dim bReadError As Boolean = False

		' A missing file stops the whole merge with a message rather than being skipped.
		If Not File.Exists(strCTLFile) Then
			MessageBox.Show("The file '" & strCTLFile & "' does not exist.", "Invalid File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		Else
			oCTLFile = File.OpenText(strCTLFile)
		End If

		Do While oCTLFile.Peek <> -1
			strLineBuffer = oCTLFile.ReadLine
			lngLineNumber += 1
			' A blank line aborts the whole read. ReadLine returns an empty string for it, and an
			' empty string compares equal to Nothing in VB.
			If strLineBuffer = Nothing Then
				MessageBox.Show("Invalid SDMS Control File: '" & strCTLFile & Environment.NewLine & _
												"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
												"An SDMS Control File can not contain blank lines.", _
												"Invalid SDMS Control File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				oCTLFile.Close()
				Return False
			Else
				Select Case strLineBuffer.Substring(0, 3)
					Case "AC:"
						' AC:PR opens a project header. A new aMergeProjHeaders entry is seeded
						' with the file path, and the unrecognised lines that follow are appended
						' to it until the next AC: record.
						If strLineBuffer.Substring(3, 2) = "PR" Then
							bPrimaryHeader = True
							lngMergeHeaderUpperBound += 1
							ReDim Preserve aMergeProjHeaders(lngMergeHeaderUpperBound)
							aMergeProjHeaders.SetValue(strCTLFile, lngMergeHeaderUpperBound)
						Else
							' Any other AC: line closes the point built so far. Nothing is stored
							' while still inside the header, or before the first point record,
							' because strDataSource is only set when a point is started.
							If bPrimaryHeader = False And Not String.IsNullOrEmpty(newMergePoint.strDataSource) Then
								bPointStored = MERGE_STORE_Point(newMergePoint, strBeginID, strEndID)
								If bPointStored = False Then
									oCTLFile.Close()
									Return False
								End If
							End If
							' Coordinates start at -99999 so that MERGE_STORE_Point and
							' MERGE_VALID_Point can tell which values this file actually supplied.
							' The data source is stamped here with the file path.
							newMergePoint = New MERGE_Point
							newMergePoint.strPointID = Nothing
							newMergePoint.dblEasting = -99999
							newMergePoint.dblNorthing = -99999
							newMergePoint.dblElevation = -99999
							newMergePoint.sngEastErrEst = 0.0F
							newMergePoint.sngNorthErrEst = 0.0F
							newMergePoint.sngElevErrEst = 0.0F
							newMergePoint.strPointDesc = Nothing
							newMergePoint.strOptionalTags = Nothing
							newMergePoint.bIsHorControl = False
							newMergePoint.bIsVertControl = False
							newMergePoint.strDataSource = strCTLFile
							bPrimaryHeader = False
						End If
					Case "PN:"
						' Control IDs are kept as text exactly as written, unlike the
						' points-and-chains reader, which normalises them through a Double.
						newMergePoint.strPointID = strLineBuffer.Substring(3)
					Case "XC:"
						' Coordinates are only taken when the caller asked for X,Y. Otherwise the
						' tag is ignored and the value stays -99999, so the point adds no position
						' to the merge. A readable value also marks the point as horizontal
						' control.
						If bReadXY = True Then
							If Double.TryParse(strLineBuffer.Substring(3), testDouble) Then
								newMergePoint.dblEasting = CDbl(strLineBuffer.Substring(3))
								newMergePoint.bIsHorControl = True
							Else
								MessageBox.Show("Invalid SDMS Control File: '" & strCTLFile & Environment.NewLine & _
																"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
																"Invalid Easting Coordinate.", _
																"Invalid SDMS Control File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								oCTLFile.Close()
								Return False
							End If
						End If
					Case "YC:"
						If bReadXY = True Then
							If Double.TryParse(strLineBuffer.Substring(3), testDouble) Then
								newMergePoint.dblNorthing = CDbl(strLineBuffer.Substring(3))
								newMergePoint.bIsHorControl = True
							Else
								MessageBox.Show("Invalid SDMS Control File: '" & strCTLFile & Environment.NewLine & _
																"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
																"Invalid Northing Coordinate.", _
																"Invalid SDMS Control File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								oCTLFile.Close()
								Return False
							End If
						End If
					Case "ZC:"
						' Elevation follows the same rule under the Z option, and a readable value
						' marks the point as vertical control.
						If bReadZ = True Then
							If Double.TryParse(strLineBuffer.Substring(3), testDouble) Then
								newMergePoint.dblElevation = CDbl(strLineBuffer.Substring(3))
								newMergePoint.bIsVertControl = True
							Else
								MessageBox.Show("Invalid SDMS Control File: '" & strCTLFile & Environment.NewLine & _
																"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
																"Invalid Elevation Coordinate.", _
																"Invalid SDMS Control File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								oCTLFile.Close()
								Return False
							End If
						End If
					Case "SX:"
						' Error estimates follow the same X,Y or Z option as their coordinates.
						' When skipped they stay 0, which the writers treat as absent.
						If bReadXY = True Then
							If Single.TryParse(strLineBuffer.Substring(3), testSingle) Then
								newMergePoint.sngEastErrEst = CSng(strLineBuffer.Substring(3))
							Else
								MessageBox.Show("Invalid SDMS Control File: '" & strCTLFile & Environment.NewLine & _
																"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
																"Invalid Easting Error Estimate.", _
																"Invalid SDMS Control File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								oCTLFile.Close()
								Return False
							End If
						End If
					Case "SY:"
						If bReadXY = True Then
							If Single.TryParse(strLineBuffer.Substring(3), testSingle) Then
								newMergePoint.sngNorthErrEst = CSng(strLineBuffer.Substring(3))
							Else
								MessageBox.Show("Invalid SDMS Control File: '" & strCTLFile & Environment.NewLine & _
																"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
																"Invalid Northing Error Estimate.", _
																"Invalid SDMS Control File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								oCTLFile.Close()
								Return False
							End If
						End If
					Case "SZ:"
						If bReadZ = True Then
							If Single.TryParse(strLineBuffer.Substring(3), testSingle) Then
								newMergePoint.sngElevErrEst = CSng(strLineBuffer.Substring(3))
							Else
								MessageBox.Show("Invalid SDMS Control File: '" & strCTLFile & Environment.NewLine & _
																"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
																"Invalid Elevation Error Estimate.", _
																"Invalid SDMS Control File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								oCTLFile.Close()
								Return False
							End If
						End If
					' The first PD: line is stored without its tag and later lines keep theirs.
					' For example, 'PD:CURB' then 'PD:NW CORNER' give 'CURB', a newline, then
					' 'PD:NW CORNER'. The writers prefix only the first line, which restores the
					' original lines.
					Case "PD:"
						If String.IsNullOrEmpty(newMergePoint.strPointDesc) Then
							newMergePoint.strPointDesc = strLineBuffer.Substring(3)
						Else
							newMergePoint.strPointDesc = newMergePoint.strPointDesc & Environment.NewLine & strLineBuffer
						End If
					Case "FE:"
						newMergePoint.strFeature = strLineBuffer.Substring(3)
					Case "GM:"
						newMergePoint.strGeometry = strLineBuffer.Substring(3)
					' Computed coordinates belong to points-and-chains files, so they make a
					' control file invalid.
					Case "XX:", "YY:", "ZZ:"
						MessageBox.Show("Invalid SDMS Control File: '" & strCTLFile & Environment.NewLine & _
														"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
														"An SDMS Control File can not contain computed coordinates.", _
														"Invalid SDMS Control File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
						oCTLFile.Close()
						Return False
					' PR: lines are stored neither as header text nor as optional tags.
					Case "PR:"
					Case Else
						' Unrecognised tags go to the open header. Outside a header they go to the
						' point's optional tags, one per line with their tags kept, but only when
						' descriptions are requested.
						If bPrimaryHeader = True Then
							If String.IsNullOrEmpty(aMergeProjHeaders(lngMergeHeaderUpperBound)) Then
								aMergeProjHeaders(lngMergeHeaderUpperBound) = strLineBuffer
							Else
								aMergeProjHeaders(lngMergeHeaderUpperBound) = aMergeProjHeaders(lngMergeHeaderUpperBound) & Environment.NewLine & strLineBuffer
							End If
						Else
							If bReadDesc = True Then
								If String.IsNullOrEmpty(newMergePoint.strOptionalTags) Then
									newMergePoint.strOptionalTags = strLineBuffer
								Else
									newMergePoint.strOptionalTags = newMergePoint.strOptionalTags & Environment.NewLine & strLineBuffer
								End If
							End If
						End If
				End Select
			End If
		Loop

		' The last point has no following AC: line, so it is stored here. A file with no point
		' record reaches this call with an empty ID and fails validation.
		bPointStored = MERGE_STORE_Point(newMergePoint, strBeginID, strEndID)
		If bPointStored = False Then
			oCTLFile.Close()
			Return False
		Else
			oCTLFile.Close()
			Return True
		End If
	End Function

#End Region

#Region " MERGE_READ_POINTS_AND_CHAINS "
	''' <summary>
	''' Reads one points-and-chains file, pushing points to MERGE_STORE_Point and chains to
	''' MERGE_STORE_Chain. A point record is closed by the next AC: point line or by the end of the
	''' file. A chain record is closed by the next AC:CH, an EG: line or the end of the file.
	''' bChainFlag sends FE: and untagged lines to the open chain instead of the point. Returns
	''' False on the first invalid line or rejected record, after closing the file.
	''' </summary>
	Private Function MERGE_READ_PAC(ByVal strPACFile As String, ByVal strBeginID As String, ByVal strEndID As String, ByVal bReadXY As Boolean, _
																	ByVal bReadZ As Boolean, ByVal bReadDesc As Boolean) As Boolean
		Dim oPACFile As StreamReader
		Dim strLineBuffer As String = Nothing
		Dim lngLineNumber As Integer = 0
		Dim bPrimaryHeader As Boolean = False
		Dim newMergePoint As New MERGE_Point
		Dim bPointStored As Boolean = False
		Dim lngMergePointUpperBound As Integer = -1
		If Not aMergePoints Is Nothing Then lngMergePointUpperBound = aMergePoints.GetUpperBound(0)
		Dim lngMergeHeaderUpperBound As Integer = -1
		If Not aMergeProjHeaders Is Nothing Then lngMergeHeaderUpperBound = aMergeProjHeaders.GetUpperBound(0)
		Dim newMergeChain As New MERGE_Chain
		Dim bChainStored As Boolean = False
		Dim bChainFlag As Boolean = False
		Dim testDouble As Double
		Dim testSingle As Single
		Dim bReadError As Boolean = False

		' Renames are tracked per file, so chains are only annotated for renames of points read
		' from this same file.
		strRenamedPoints = Nothing

		If Not File.Exists(strPACFile) Then
			MessageBox.Show("The file '" & strPACFile & "' does not exist.", "Invalid File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		Else
			oPACFile = File.OpenText(strPACFile)
		End If

		Do While oPACFile.Peek <> -1
			strLineBuffer = oPACFile.ReadLine
			lngLineNumber += 1
			If strLineBuffer = Nothing Then
				MessageBox.Show("Invalid SDMS Points and Chains File: '" & strPACFile & Environment.NewLine & _
											 "Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
											 "An SDMS Points and Chains File can not contain blank lines.", _
											 "Invalid SDMS Points and Chains File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				oPACFile.Close()
				Return False
			Else
				Select Case strLineBuffer.Substring(0, 3)
					' PR:, TK:, CP: and BG: lines are skipped; the writer emits its own PR:, BG:
					' and CP: lines.
					Case "PR:"
					Case "TK:"
					Case "AC:"
						If strLineBuffer.Substring(3, 2) = "PR" Then
							bPrimaryHeader = True
							lngMergeHeaderUpperBound += 1
							ReDim Preserve aMergeProjHeaders(lngMergeHeaderUpperBound)
							aMergeProjHeaders.SetValue(strPACFile, lngMergeHeaderUpperBound)
						ElseIf strLineBuffer.Substring(3, 2) = "CH" Then
							If bChainFlag = True Then
								bChainStored = MERGE_STORE_Chain(newMergeChain)
								If bChainStored = False Then
									oPACFile.Close()
									Return False
								End If
							End If
							bChainFlag = True
							bPrimaryHeader = False
							newMergeChain.strFeature = Nothing
							newMergeChain.strChainDesc = Nothing
							newMergeChain.strFigCode = Nothing
							newMergeChain.strPointList = Nothing
							newMergeChain.strChainNum = Nothing
							newMergeChain.strOptionalTags = Nothing
							newMergeChain.strDataSource = strPACFile
						Else
							' There is no check for a started point here. A point record that is
							' not preceded by an AC:PR header therefore stores the empty starting
							' point, which fails validation and stops the read.
							If bPrimaryHeader = False Then
								bPointStored = MERGE_STORE_Point(newMergePoint, strBeginID, strEndID)
								If bPointStored = False Then
									oPACFile.Close()
									Return False
								End If
							End If
							newMergePoint = New MERGE_Point
							newMergePoint.strPointID = Nothing
							newMergePoint.dblEasting = -99999
							newMergePoint.dblNorthing = -99999
							newMergePoint.dblElevation = -99999
							newMergePoint.sngEastErrEst = 0.0F
							newMergePoint.sngNorthErrEst = 0.0F
							newMergePoint.sngElevErrEst = 0.0F
							newMergePoint.strPointDesc = Nothing
							newMergePoint.strOptionalTags = Nothing
							newMergePoint.bIsHorControl = False
							newMergePoint.bIsVertControl = False
							newMergePoint.strDataSource = strPACFile
							bPrimaryHeader = False
						End If
					Case "PN:"
						' IDs pass through a Double, so '0012' and '12.0' both become '12' and
						' match across files. A non-numeric ID makes CDbl throw.
						newMergePoint.strPointID = CStr(CDbl(strLineBuffer.Substring(3)))
					' Unlike control coordinates, these coordinates do not set the control flags,
					' so points from these files keep bIsHorControl and bIsVertControl False.
					Case "XX:"
						If bReadXY = True Then
							If Double.TryParse(strLineBuffer.Substring(3), testDouble) Then
								newMergePoint.dblEasting = CDbl(strLineBuffer.Substring(3))
							Else
								MessageBox.Show("Invalid SDMS Points and Chains File: '" & strPACFile & Environment.NewLine & _
																"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
																"Invalid Easting Coordinate.", _
																"Invalid SDMS Points and Chains File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								oPACFile.Close()
								Return False
							End If
						End If
					Case "YY:"
						If bReadXY = True Then
							If Double.TryParse(strLineBuffer.Substring(3), testDouble) Then
								newMergePoint.dblNorthing = CDbl(strLineBuffer.Substring(3))
							Else
								MessageBox.Show("Invalid SDMS Points and Chains File: '" & strPACFile & Environment.NewLine & _
																"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
																"Invalid Northing Coordinate.", _
																"Invalid SDMS Points and Chains File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								oPACFile.Close()
								Return False
							End If
						End If
					Case "ZZ:"
						If bReadZ = True Then
							If Double.TryParse(strLineBuffer.Substring(3), testDouble) Then
								newMergePoint.dblElevation = CDbl(strLineBuffer.Substring(3))
							Else
								MessageBox.Show("Invalid SDMS Points and Chains File: '" & strPACFile & Environment.NewLine & _
																"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
																"Invalid Elevation Coordinate.", _
																"Invalid SDMS Points and Chains File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								oPACFile.Close()
								Return False
							End If
						End If
					Case "SX:"
						If bReadXY = True Then
							If Single.TryParse(strLineBuffer.Substring(3), testSingle) Then
								newMergePoint.sngEastErrEst = CSng(strLineBuffer.Substring(3))
							Else
								MessageBox.Show("Invalid SDMS Points and Chains File: '" & strPACFile & Environment.NewLine & _
																"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
																"Invalid Easting Error Estimate.", _
																"Invalid SDMS Points and Chains File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								oPACFile.Close()
								Return False
							End If
						End If
					Case "SY:"
						If bReadXY = True Then
							If Single.TryParse(strLineBuffer.Substring(3), testSingle) Then
								newMergePoint.sngNorthErrEst = CSng(strLineBuffer.Substring(3))
							Else
								MessageBox.Show("Invalid SDMS Points and Chains File: '" & strPACFile & Environment.NewLine & _
																"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
																"Invalid Northing Error Estimate.", _
																"Invalid SDMS Points and Chains File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								oPACFile.Close()
								Return False
							End If
						End If
					Case "SZ:"
						If bReadZ = True Then
							If Single.TryParse(strLineBuffer.Substring(3), testSingle) Then
								newMergePoint.sngElevErrEst = CSng(strLineBuffer.Substring(3))
							Else
								MessageBox.Show("Invalid SDMS Points and Chains File: '" & strPACFile & Environment.NewLine & _
																"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
																"Invalid Elevation Error Estimate.", _
																"Invalid SDMS Points and Chains File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								oPACFile.Close()
								Return False
							End If
						End If
					Case "PD:"
						If String.IsNullOrEmpty(newMergePoint.strPointDesc) Then
							newMergePoint.strPointDesc = strLineBuffer.Substring(3)
						Else
							newMergePoint.strPointDesc = newMergePoint.strPointDesc & Environment.NewLine & strLineBuffer
						End If
					Case "GM:"
						newMergePoint.strGeometry = strLineBuffer.Substring(3)
					' Control coordinates are not allowed in a points-and-chains file.
					Case "XC:", "YC:", "ZC:"
						MessageBox.Show("Invalid SDMS Control File: '" & strPACFile & Environment.NewLine & _
														"Error on Line: " & lngLineNumber.ToString & Environment.NewLine & _
														"An SDMS Points and Chains File can not contain control coordinates.", _
														"Invalid SDMS Points and Chains File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
						oPACFile.Close()
						Return False
					Case "CP:"
					Case "BG:"
					' EG: ends the chain list, so the open chain is stored and later FE: lines go
					' back to the point.
					Case "EG:"
						bChainFlag = False
						bChainStored = MERGE_STORE_Chain(newMergeChain)
						If bChainStored = False Then
							oPACFile.Close()
							Return False
						End If
					Case "FE:"
						If bChainFlag = False Then
							newMergePoint.strFeature = strLineBuffer.Substring(3)
						Else
							newMergeChain.strFeature = strLineBuffer.Substring(3)
						End If
					Case "CD:"
						' Chain descriptions keep their CD: tag on every line, so the writer
						' outputs them unchanged. They are dropped when descriptions are not
						' requested.
						If bReadDesc = True Then
							If String.IsNullOrEmpty(newMergeChain.strChainDesc) Then
								newMergeChain.strChainDesc = strLineBuffer
							Else
								newMergeChain.strChainDesc = newMergeChain.strChainDesc & Environment.NewLine & strLineBuffer
							End If
						End If
					Case "FG:"
						newMergeChain.strFigCode = strLineBuffer.Substring(3)
					' Several PL: lines are joined into one comma-separated list; for example,
					' 'PL:1' and 'PL:2' give '1,2'.
					Case "PL:"
						If String.IsNullOrEmpty(newMergeChain.strPointList) Then
							newMergeChain.strPointList = strLineBuffer.Substring(3)
						Else
							newMergeChain.strPointList = newMergeChain.strPointList & "," & strLineBuffer.Substring(3)
						End If
					Case "CH:"
						' The first CH: value is stored without its tag and later lines keep it,
						' matching the single CH: prefix the writer adds.
						If String.IsNullOrEmpty(newMergeChain.strChainNum) Then
							newMergeChain.strChainNum = strLineBuffer.Substring(3)
						Else
							newMergeChain.strChainNum = newMergeChain.strChainNum & Environment.NewLine & strLineBuffer
						End If
					Case Else
						' Untagged lines go to the open header, otherwise to the open chain,
						' otherwise to the current point. The last two only happen when
						' descriptions are requested.
						If bPrimaryHeader = True Then
							If String.IsNullOrEmpty(aMergeProjHeaders(lngMergeHeaderUpperBound)) Then
								aMergeProjHeaders(lngMergeHeaderUpperBound) = strLineBuffer
							Else
								aMergeProjHeaders(lngMergeHeaderUpperBound) = aMergeProjHeaders(lngMergeHeaderUpperBound) & Environment.NewLine & strLineBuffer
							End If
						ElseIf bChainFlag = True Then
							If bReadDesc = True Then
								If String.IsNullOrEmpty(newMergeChain.strOptionalTags) Then
									newMergeChain.strOptionalTags = strLineBuffer
								Else
									newMergeChain.strOptionalTags = newMergeChain.strOptionalTags & Environment.NewLine & strLineBuffer
								End If
							End If
						Else
							If bReadDesc = True Then
								If String.IsNullOrEmpty(newMergePoint.strOptionalTags) Then
									newMergePoint.strOptionalTags = strLineBuffer
								Else
									newMergePoint.strOptionalTags = newMergePoint.strOptionalTags & Environment.NewLine & strLineBuffer
								End If
							End If
						End If
				End Select
			End If
		Loop

		' The end of the file stores the pending point and then the open chain, if there is one. A
		' chain already closed by EG: is not stored twice, because bChainFlag was cleared.
		bPointStored = MERGE_STORE_Point(newMergePoint, strBeginID, strEndID)
		If bPointStored = False Then
			oPACFile.Close()
			Return False
		Else
			If bChainFlag = True Then
				bChainStored = MERGE_STORE_Chain(newMergeChain)
				If bChainStored = False Then
					oPACFile.Close()
					Return False
				End If
			End If
			oPACFile.Close()
			Return True
		End If
	End Function

#End Region

#Region " MERGE_STORE_POINT "
	''' <summary>
	''' Adds one parsed point to aMergePoints, or reconciles it with the stored point that has the
	''' same ID. On a clash the newcomer is either renamed and appended, queued in aConflictPoints
	''' for the dialog, or folded into the stored point. Returns False only when MERGE_VALID_Point
	''' rejects the point; points outside the ID range are skipped but still return True.
	''' </summary>
	Private Function MERGE_STORE_Point(ByVal newPoint As MERGE_Point, ByVal strBeginID As String, ByVal strEndID As String) As Boolean

		Dim bValidPoint As Boolean = False
		Dim bIsRenamed, bWriteError As Boolean
		bIsRenamed = Nothing
		Dim bExistingPoint As Integer = -1
		Dim bValidElev, bValidXY As Boolean
		Dim newDistance As Double = -99999
		Dim newAzimuth As Double = -99999
		Dim computedDiff As Double = -99999
		Dim bIsReplacedFlag, bHardWriteError As Boolean
		Dim i, j As Integer
		Dim lngReplacementInt As Integer
		Dim lngMergePointUpperBound As Integer = -1
		If Not aMergePoints Is Nothing Then lngMergePointUpperBound = aMergePoints.GetUpperBound(0)
		Dim lngConflictPointUpperBound As Integer = -1
		If Not aConflictPoints Is Nothing Then lngConflictPointUpperBound = aConflictPoints.GetUpperBound(0)
		Dim strReplacement As String = Nothing
		Dim lngReplacementIndex As Integer = -1
		' The original ID is kept because the rename loop overwrites strPointID, and the data
		' source note needs the original.
		Dim strSavedPointID As String = newPoint.strPointID

		bValidPoint = MERGE_VALID_Point(newPoint)

		If bValidPoint = False Then
			Return False
		ElseIf Not String.IsNullOrEmpty(strBeginID) And Not String.IsNullOrEmpty(strEndID) AndAlso (newPoint.strPointID < strBeginID Or newPoint.strPointID > strEndID) Then
			Return True
		Else
			' IDs match exactly as strings, and the first stored point with that ID is the one
			' compared.
			bExistingPoint = MERGE_EXIST_Point(newPoint.strPointID)
			If bExistingPoint = -1 Then 'New Point ~ DEFAULT STORE DATA
				lngMergePointUpperBound += 1
				ReDim Preserve aMergePoints(lngMergePointUpperBound)
				aMergePoints.SetValue(newPoint, lngMergePointUpperBound)
				Return True
			Else
				' bValidXY and bValidElev say what the stored point already has; bWriteError and
				' bHardWriteError say what the newcomer supplies. A value still at -99999 on
				' either side means there is nothing to compare.
				If Not aMergePoints(bExistingPoint).dblEasting = -99999 And Not aMergePoints(bExistingPoint).dblNorthing = -99999 Then
					bValidXY = True
				End If
				If Not aMergePoints(bExistingPoint).dblElevation = -99999 Then bValidElev = True
				If Not newPoint.dblEasting = -99999 And Not newPoint.dblNorthing = -99999 Then bWriteError = True
				If Not newPoint.dblElevation = -99999 Then bHardWriteError = True

				If bValidXY = True And bWriteError = True Then
					' When both points have a position, CWBUtil.ComputeBearingAndDistance fills
					' newAzimuth and newDistance from the two positions, and the value returned in
					' newAzimuth is the one tested. Zero leaves both flags untouched. A nonzero
					' value below dblHorTol queues a conflict, and anything else renames the
					' newcomer; with dblHorTol 0.05, a value of 0.02 gives a conflict and 0.30
					' gives a rename.
					CWBUtil.ComputeBearingAndDistance(1, newPoint.dblEasting, newPoint.dblNorthing, aMergePoints(bExistingPoint).dblEasting, aMergePoints(bExistingPoint).dblNorthing, newAzimuth, newDistance)
					If newAzimuth <> 0 Then
						If Math.Abs(newAzimuth) < currentMergeSet.dblHorTol Then
							bIsReplacedFlag = True
							bIsRenamed = False
						Else
							bIsRenamed = True
						End If
					End If
				End If

				' Elevation is only compared when the position did not already queue a conflict,
				' so a close elevation can overturn a horizontal rename. With dblVertTol 0.05, a
				' stored 100.00 and a new 100.03 differ by 0.03 and queue a conflict. A new 100.20
				' differs by 0.20 and forces a rename, and an equal elevation changes nothing.
				If bValidElev = True And bHardWriteError = True And bIsReplacedFlag = False Then
					computedDiff = Math.Abs(newPoint.dblElevation - aMergePoints(bExistingPoint).dblElevation)
					If computedDiff <> 0 Then
						If computedDiff < currentMergeSet.dblVertTol Then
							bIsReplacedFlag = True
							bIsRenamed = False
						Else
							bIsRenamed = True
						End If
					End If
				End If

				' Different features or geometry codes, ignoring case, queue a conflict when both
				' sides have one. A rename decided above still takes precedence, because it is
				' checked first.
				If Not aMergePoints(bExistingPoint).strFeature = Nothing And Not newPoint.strFeature = Nothing Then
					If Not aMergePoints(bExistingPoint).strFeature.ToUpper = newPoint.strFeature.ToUpper Then bIsReplacedFlag = True
				End If

				If Not aMergePoints(bExistingPoint).strGeometry = Nothing And Not newPoint.strGeometry = Nothing Then
					If Not aMergePoints(bExistingPoint).strGeometry.ToUpper = newPoint.strGeometry.ToUpper Then bIsReplacedFlag = True
				End If

				' Optional tag lines with the same three-character tag but different text queue a
				' conflict, for example 'ZN:12' against 'ZN:13'. CM: comments are exempt, so
				' differing remarks alone do not clash. Every tag line must be at least three
				' characters long.
				If Not aMergePoints(bExistingPoint).strOptionalTags = Nothing And Not newPoint.strOptionalTags = Nothing Then
					Dim strOptionalTagBuffer1 As String() = Regex.Split(aMergePoints(bExistingPoint).strOptionalTags, Environment.NewLine)
					Dim strOptionalTagBuffer2 As String() = Regex.Split(newPoint.strOptionalTags, Environment.NewLine)
					For i = 0 To strOptionalTagBuffer1.Length - 1
						For j = 0 To strOptionalTagBuffer2.Length - 1
							If strOptionalTagBuffer1(i).Substring(0, 3) = strOptionalTagBuffer2(j).Substring(0, 3) And Not strOptionalTagBuffer1(i).Substring(0, 3) = "CM:" Then
								If Not strOptionalTagBuffer1(i).ToUpper = strOptionalTagBuffer2(j).ToUpper Then
									bIsReplacedFlag = True
									Exit For
								End If
							End If
						Next
					Next
				End If

				' To rename, the newcomer takes the current point rename seed, and while that ID
				' is already stored the seed advances and is tried again. Each attempt advances
				' the seed, so the next rename starts after the ID just used. Example: ID '12'
				' with a free seed 'P100' gives a new point 'P100', strRenamedPoints gains
				' '12|P100' and the seed becomes 'P101'.
				If bIsRenamed = True Then
					lngReplacementIndex = bExistingPoint
					Do While lngReplacementIndex > -1
						If String.IsNullOrEmpty(strRenamedPoints) Then
							strRenamedPoints = newPoint.strPointID & "|"
						Else
							strRenamedPoints = strRenamedPoints & "," & newPoint.strPointID & "|"
						End If
						newPoint.strPointID = currentMergeSet.strPointRename
						lngReplacementIndex = MERGE_EXIST_Point(newPoint.strPointID)
						currentMergeSet.strPointRename = MERGE_GET_RenamedID(currentMergeSet.strPointRename)
					Loop
					strRenamedPoints = strRenamedPoints & newPoint.strPointID

					lngMergePointUpperBound += 1
					ReDim Preserve aMergePoints(lngMergePointUpperBound)
					aMergePoints.SetValue(newPoint, lngMergePointUpperBound)
					' The renamed point keeps its own file path as source, plus a note of the
					' original ID such as 'C:\data\a.pac - AUTO RENAME FROM 12'. The writer
					' shortens this with Path.GetFileName to 'A.PAC - AUTO RENAME FROM 12'.
					aMergePoints(lngMergePointUpperBound).strDataSource = aMergePoints(lngMergePointUpperBound).strDataSource & " - AUTO RENAME FROM " & strSavedPointID.ToUpper

				ElseIf bIsReplacedFlag = True Then
					' To queue, the newcomer goes to aConflictPoints pointing back at the stored
					' point, and the stored point's aConflictIndex gains the newcomer's position.
					' Example: the first clash with stored point 4 gives aConflictPoints(0) with
					' index {4} and point 4 with {0}. A second clash adds aConflictPoints(1), and
					' point 4 becomes {0,1}.
					lngConflictPointUpperBound += 1
					ReDim Preserve aConflictPoints(lngConflictPointUpperBound)
					ReDim newPoint.aConflictIndex(0)
					newPoint.aConflictIndex.SetValue(CInt(bExistingPoint.ToString), 0)
					aConflictPoints.SetValue(newPoint, lngConflictPointUpperBound)
					lngReplacementInt = -1
					If Not aMergePoints(bExistingPoint).aConflictIndex Is Nothing Then lngReplacementInt = aMergePoints(bExistingPoint).aConflictIndex.GetUpperBound(0)
					lngReplacementInt += 1
					ReDim Preserve aMergePoints(bExistingPoint).aConflictIndex(lngReplacementInt)
					aMergePoints(bExistingPoint).aConflictIndex.SetValue(lngConflictPointUpperBound, lngReplacementInt)
				Else
					' With no clash, a missing position or elevation is taken from the newcomer
					' together with its error estimates and control flag. A stored position or
					' elevation is never overwritten.
					If bValidXY = False And bWriteError = True Then
						aMergePoints(bExistingPoint).dblNorthing = newPoint.dblNorthing
						aMergePoints(bExistingPoint).dblEasting = newPoint.dblEasting
						aMergePoints(bExistingPoint).sngNorthErrEst = newPoint.sngNorthErrEst
						aMergePoints(bExistingPoint).sngEastErrEst = newPoint.sngEastErrEst
						aMergePoints(bExistingPoint).bIsHorControl = newPoint.bIsHorControl
					End If

					If bValidElev = False And bHardWriteError = True Then
						aMergePoints(bExistingPoint).dblElevation = newPoint.dblElevation
						aMergePoints(bExistingPoint).sngElevErrEst = newPoint.sngElevErrEst
						aMergePoints(bExistingPoint).bIsVertControl = newPoint.bIsVertControl
					End If

					' Feature and geometry are only filled when empty, and the newcomer's
					' description is appended as a PD: line.
					If aMergePoints(bExistingPoint).strFeature = Nothing Then aMergePoints(bExistingPoint).strFeature = newPoint.strFeature
					If aMergePoints(bExistingPoint).strGeometry = Nothing Then aMergePoints(bExistingPoint).strGeometry = newPoint.strGeometry
					If aMergePoints(bExistingPoint).strPointDesc = Nothing Then
						aMergePoints(bExistingPoint).strPointDesc = newPoint.strPointDesc
					ElseIf Not newPoint.strPointDesc = Nothing Then
						aMergePoints(bExistingPoint).strPointDesc = aMergePoints(bExistingPoint).strPointDesc & Environment.NewLine & "PD:" & newPoint.strPointDesc
					End If
					' Duplicate description lines are blanked, ignoring case. The first line is
					' stored without its PD: tag, so it is compared with the prefix added: 'CURB'
					' and 'PD:curb' match, and the second is blanked. Blank lines are then
					' collapsed and a trailing newline is trimmed.
					If Not aMergePoints(bExistingPoint).strPointDesc = Nothing Then
						Dim strPDBuffer() As String = Regex.Split(aMergePoints(bExistingPoint).strPointDesc, Environment.NewLine)
						For i = 0 To strPDBuffer.Length - 1
							For j = 0 To strPDBuffer.Length - 1
								If i <> j Then
									If i = 0 Then
										If ("PD:" & strPDBuffer(i).ToUpper) = strPDBuffer(j).ToUpper Then
											strPDBuffer(j) = String.Empty
										End If
									Else
										If j = 0 Then
											If strPDBuffer(i).ToUpper = "PD:" & strPDBuffer(j).ToUpper Then
												strPDBuffer(j) = String.Empty
											End If
										Else
											If strPDBuffer(i).ToUpper = strPDBuffer(j).ToUpper Then
												strPDBuffer(j) = String.Empty
											End If
										End If
									End If
								End If
							Next
						Next
						aMergePoints(bExistingPoint).strPointDesc = String.Join(Environment.NewLine, strPDBuffer)
						aMergePoints(bExistingPoint).strPointDesc = aMergePoints(bExistingPoint).strPointDesc.Replace(Environment.NewLine & Environment.NewLine, Environment.NewLine)
						If aMergePoints(bExistingPoint).strPointDesc.EndsWith(Environment.NewLine) Then
							aMergePoints(bExistingPoint).strPointDesc = aMergePoints(bExistingPoint).strPointDesc.Substring(0, aMergePoints(bExistingPoint).strPointDesc.Length - Environment.NewLine.Length).Trim
						End If
					End If

					' Optional tags are concatenated, and duplicates are removed ignoring case,
					' keeping the first occurrence. When the newcomer has no tags, the trailing
					' newline this leaves is trimmed afterwards.
					If aMergePoints(bExistingPoint).strOptionalTags = Nothing Then
						strReplacement = newPoint.strOptionalTags
					Else
						strReplacement = aMergePoints(bExistingPoint).strOptionalTags & Environment.NewLine & newPoint.strOptionalTags
					End If
					If Not strReplacement = Nothing Then
						Dim strOptTagBuffer() As String = Regex.Split(strReplacement, Environment.NewLine)
						For i = 0 To strOptTagBuffer.Length - 1
							For j = 0 To strOptTagBuffer.Length - 1
								If i <> j Then
									If strOptTagBuffer(i).ToUpper = strOptTagBuffer(j).ToUpper Then
										strOptTagBuffer(j) = String.Empty
									End If
								End If
							Next
						Next
						aMergePoints(bExistingPoint).strOptionalTags = String.Join(Environment.NewLine, strOptTagBuffer)
						' The loop is needed because several blanked lines in a row leave runs of
						' newlines. A single Replace pass turns three newlines into two, not one.
						Do While aMergePoints(bExistingPoint).strOptionalTags.Contains(Environment.NewLine & Environment.NewLine)
							aMergePoints(bExistingPoint).strOptionalTags = aMergePoints(bExistingPoint).strOptionalTags.Replace(Environment.NewLine & Environment.NewLine, Environment.NewLine)
						Loop
						If aMergePoints(bExistingPoint).strOptionalTags.EndsWith(Environment.NewLine) Then
							aMergePoints(bExistingPoint).strOptionalTags = aMergePoints(bExistingPoint).strOptionalTags.Substring(0, aMergePoints(bExistingPoint).strOptionalTags.Length - Environment.NewLine.Length).Trim
						End If
					End If
					' The stored point is stamped as merged, even when the newcomer matched it
					' exactly.
					aMergePoints(bExistingPoint).strDataSource = "AUTOMATIC MERGE CONFLICT RESOLUTION"
				End If
				Return True
			End If
		End If
	End Function

#End Region

#Region " MERGE_STORE_Chain "
	''' <summary>
	''' Adds one parsed chain to aMergeChains, matching it against stored chains by figure code and
	''' point list. The same code on a different chain renames the newcomer's code, and the same
	''' code with the same content keeps only the stored chain. A different code over the same
	''' points keeps one chain or annotates both. Always returns True; a dropped newcomer exits
	''' through SKIP without being appended.
	''' </summary>
	Private Function MERGE_STORE_Chain(ByVal newChain As MERGE_Chain) As Boolean

		Dim i, j, k As Integer
		Dim lngMergeChainUpperBound As Integer = -1
		If Not aMergeChains Is Nothing Then lngMergeChainUpperBound = aMergeChains.GetUpperBound(0)
		Dim bIsConflicting As Boolean = False
		Dim bWrite2File As Boolean = True
		Dim bIsValidChain As Boolean
		Dim bIsDuplicateChain As Boolean = True
		Dim intReplacementIndex As Integer = -1
		Dim strReplacement As String = Nothing
		Dim strOptionalTagsBuffer() As String
		Dim strPointBuffer(), strReplaceBuffer() As String
		Dim strTempReplacement, strOriginalFigCode As String

		For i = 0 To lngMergeChainUpperBound
			' With the same figure code, a conflict is marked when the point lists match but the
			' feature, description, chain number or tags differ. A different point list under a
			' non-empty code is also a conflict. Without a conflict, a newcomer with a code is a
			' repeat and is dropped, while two chains that both lack a code are both kept.
			If aMergeChains(i).strFigCode = newChain.strFigCode Then
				If aMergeChains(i).strPointList = newChain.strPointList Then
					If Not aMergeChains(i).strFeature = newChain.strFeature Then bIsConflicting = True
					If Not aMergeChains(i).strChainDesc = newChain.strChainDesc Then bIsConflicting = True
					If Not aMergeChains(i).strChainNum = newChain.strChainNum Then bIsConflicting = True
					If Not aMergeChains(i).strOptionalTags = newChain.strOptionalTags Then bIsConflicting = True
				Else
					If String.IsNullOrEmpty(newChain.strFigCode) Then
						bIsConflicting = False
					Else
						bIsConflicting = True
					End If
				End If
				If bIsConflicting = False Then
					If String.IsNullOrEmpty(newChain.strFigCode) Then
						bWrite2File = True
					Else
						bWrite2File = False
					End If
				End If
			Else
				' A different figure code over the same point list, with all other fields equal,
				' is treated as a duplicate. If the stored chain has no code, it adopts the
				' newcomer's code with a CM: note and the newcomer is dropped. If only the
				' newcomer lacks a code, it is dropped. If both have codes, each gets a CM: note
				' naming the other and the newcomer is still appended.
				If Not aMergeChains(i).strFigCode = newChain.strFigCode Then
					If aMergeChains(i).strPointList = newChain.strPointList Then
						If Not aMergeChains(i).strFeature = newChain.strFeature Then bIsDuplicateChain = False
						If Not aMergeChains(i).strChainDesc = newChain.strChainDesc Then bIsDuplicateChain = False
						If Not aMergeChains(i).strChainNum = newChain.strChainNum Then bIsDuplicateChain = False
						If Not aMergeChains(i).strOptionalTags = newChain.strOptionalTags Then bIsDuplicateChain = False
						If bIsDuplicateChain = True Then
							If String.IsNullOrEmpty(aMergeChains(i).strFigCode) Then
								aMergeChains(i).strFigCode = newChain.strFigCode
								If String.IsNullOrEmpty(aMergeChains(i).strOptionalTags) Then
									aMergeChains(i).strOptionalTags = "CM:FIGURE CODE ASSIGNED FROM DUPLICATE CHAIN"
								Else
									aMergeChains(i).strOptionalTags = aMergeChains(i).strOptionalTags & Environment.NewLine & "CM:FIGURE CODE ASSIGNED FROM DUPLICATE CHAIN"
								End If
								bWrite2File = False
							Else
								If String.IsNullOrEmpty(newChain.strFigCode) Then
									bWrite2File = False
								Else
									If String.IsNullOrEmpty(aMergeChains(i).strOptionalTags) Then
										aMergeChains(i).strOptionalTags = "CM:" & "THIS FIGURE MAY CONFLICT WITH FIGURE " & newChain.strFigCode
									Else
										aMergeChains(i).strOptionalTags = aMergeChains(i).strOptionalTags & Environment.NewLine & "CM:" & "THIS FIGURE MAY CONFLICT WITH FIGURE " & newChain.strFigCode
									End If
									If String.IsNullOrEmpty(newChain.strOptionalTags) Then
										newChain.strOptionalTags = "CM:" & "THIS FIGURE MAY CONFLICT WITH FIGURE " & aMergeChains(i).strFigCode
									Else
										newChain.strOptionalTags = newChain.strOptionalTags & Environment.NewLine & "CM:" & "THIS FIGURE MAY CONFLICT WITH FIGURE " & aMergeChains(i).strFigCode
									End If
								End If
							End If
						End If
					End If
				End If
			End If
			' On a conflict, the old code is noted in the data source and the newcomer takes the
			' chain rename seed, advancing it until a free code is found; then the scan stops.
			' Example: a new FG:10 clashing with a stored FG:10, with seed 'C1' free, becomes
			' FG:C1 with source '... - FIGURE CODE CHANGED FROM 10', and the seed moves to 'C2'.
			If bIsConflicting = True Then
				newChain.strDataSource = newChain.strDataSource & " - FIGURE CODE CHANGED FROM " & newChain.strFigCode
				intReplacementIndex = i
				Do While intReplacementIndex > -1
					newChain.strFigCode = currentMergeSet.strChainRename
					intReplacementIndex = MERGE_EXIST_FigCode(newChain.strFigCode)
					currentMergeSet.strChainRename = MERGE_GET_RenamedID(currentMergeSet.strChainRename)
				Loop
				Exit For
			Else
				' A dropped newcomer leaves the stored chain marked as resolved and skips both the
				' rename notes and the append.
				If bWrite2File = False Then
					aMergeChains(i).strDataSource = "AUTOMATIC CONFLICT RESOLUTION"
					bIsValidChain = True
					GoTo SKIP
				End If
			End If
		Next i

		' Each 'old|new' pair from this file's point renames that matches a point list entry adds
		' a CM: note. For example, list '11,12,13' with '12|P100' adds 'CM:POINT 12 MAY BE RENAMED
		' TO P100'; the list itself is left unchanged.
		If Not String.IsNullOrEmpty(strRenamedPoints) Then
			strPointBuffer = newChain.strPointList.Split(CChar(","))
			strReplaceBuffer = strRenamedPoints.Split(CChar(","))
			Dim strOrigPointID, strNewPointID As String
			Dim pipePos As Integer = 0
			For i = 0 To strReplaceBuffer.GetUpperBound(0)
				pipePos = strReplaceBuffer(i).IndexOf("|")
				strOrigPointID = strReplaceBuffer(i).Substring(0, pipePos)
				strNewPointID = strReplaceBuffer(i).Substring(pipePos + 1)
				For j = 0 To strPointBuffer.GetUpperBound(0)
					If strPointBuffer(j) = strOrigPointID Then
						If String.IsNullOrEmpty(newChain.strOptionalTags) Then
							newChain.strOptionalTags = ("CM:" & "POINT " & strOrigPointID & " MAY BE RENAMED TO " & strNewPointID)
						Else
							newChain.strOptionalTags = newChain.strOptionalTags & Environment.NewLine & "CM:" & "POINT " & strOrigPointID & " MAY BE RENAMED TO " & strNewPointID
						End If
					End If
				Next j
			Next i
		End If

		lngMergeChainUpperBound += 1
		ReDim Preserve aMergeChains(lngMergeChainUpperBound)
		aMergeChains.SetValue(newChain, lngMergeChainUpperBound)
		bIsValidChain = True

SKIP:
		Return bIsValidChain
	End Function 'MERGE_STORE_Chain

#End Region

#Region " MERGE_VALID_Point "
	''' <summary>
	''' Rejects a point with no ID, or one with exactly one of northing and easting still at -99999.
	''' For example, northing 5000 with easting -99999 fails, while a missing elevation alone is
	''' accepted. Each rejection shows a message naming the point.
	''' </summary>
	Private Function MERGE_VALID_Point(ByVal testPoint As MERGE_Point) As Boolean

		If String.IsNullOrEmpty(testPoint.strPointID) Then
			MessageBox.Show("Invalid Point. Missing Point ID", "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		ElseIf Not IsNumeric(testPoint.dblNorthing) Then
			MessageBox.Show("Invalid Point. The northing coordinate for point '" & testPoint.strPointID & "' is invalid.", "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		ElseIf Not IsNumeric(testPoint.dblEasting) Then
			MessageBox.Show("Invalid Point. The easting coordinate for point '" & testPoint.strPointID & "' is invalid.", "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		ElseIf Not IsNumeric(testPoint.dblElevation) Then
			MessageBox.Show("Invalid Point. The elevation for point '" & testPoint.strPointID & "' is invalid.", "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		ElseIf Not testPoint.dblNorthing = -99999 AndAlso testPoint.dblEasting = -99999 Then
			MessageBox.Show("Invalid Point. Point '" & testPoint.strPointID & "' requires an Easting coordinate.", "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		ElseIf Not testPoint.dblEasting = -99999 AndAlso testPoint.dblNorthing = -99999 Then
			MessageBox.Show("Invalid Point. Point '" & testPoint.strPointID & "' requires a Northing coordinate.", "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		ElseIf testPoint.sngNorthErrEst.ToString IsNot Nothing AndAlso Not IsNumeric(testPoint.sngNorthErrEst) Then
			MessageBox.Show("Invalid Point. The northing error estimate for point '" & testPoint.strPointID & "' is invalid.", "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		ElseIf testPoint.sngEastErrEst.ToString IsNot Nothing AndAlso Not IsNumeric(testPoint.sngEastErrEst) Then
			MessageBox.Show("Invalid Point. The easting error estimate for point '" & testPoint.strPointID & "' is invalid.", "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		ElseIf testPoint.sngElevErrEst.ToString IsNot Nothing AndAlso Not IsNumeric(testPoint.sngElevErrEst) Then
			MessageBox.Show("Invalid Point. The elevation error estimate for point '" & testPoint.strPointID & "' is invalid.", "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		Else
			Return True
		End If

	End Function 'MERGE_VALID_Point(ByVal testPoint As MERGE_Point) As Boolean

#End Region

#Region " MERGE_VALID_Chain "
	''' <summary>
	''' Requires both a feature and a point list, and shows a message for the first one that is
	''' missing.
	''' </summary>
	Private Function MERGE_VALID_Chain(ByVal testChain As MERGE_Chain) As Boolean

		Dim bIsValidChain As Boolean = False
		If String.IsNullOrEmpty(testChain.strFeature) Then
			MessageBox.Show("Invalid Chain.  Each chain must have a feature.", "Invalid Chain", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			bIsValidChain = False
		ElseIf String.IsNullOrEmpty(testChain.strPointList) Then
			MessageBox.Show("Invalid Chain.  Each chain must have a point list", "Invalid Chain", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			bIsValidChain = False
		Else
			bIsValidChain = True
		End If
		Return bIsValidChain
	End Function 'MERGE_VALID_Chain

#End Region

#Region " MERGE_EXIST_... "
	'Determine if PointID already exists in the aMerge... array
	Private Function MERGE_EXIST_Point(ByVal strPointID As String) As Integer
		' A linear search that returns the first position whose ID equals strPointID exactly, or
		' -1. It is used both to detect clashes and to find a free rename ID.
		Dim i As Integer 'loop counter
		If Not aMergePoints Is Nothing Then
			For i = 0 To aMergePoints.GetUpperBound(0)
				If aMergePoints(i).strPointID = strPointID Then Return i
			Next i
		End If
		Return -1
	End Function

	''' <summary>
	''' The same search over chain figure codes, used to find a free code when a chain is renamed.
	''' </summary>
	Private Function MERGE_EXIST_FigCode(ByVal strFigCode As String) As Integer
		Dim i As Integer 'loop counter
		If Not aMergeChains Is Nothing Then
			For i = 0 To aMergeChains.GetUpperBound(0)
				If aMergeChains(i).strFigCode = strFigCode Then Return i
			Next i
		End If
		Return -1
	End Function

#End Region

#Region " MERGE_GET_RenamedID "
	''' <summary>
	''' Returns the ID that follows strID and is used to advance the rename seeds. All-digit IDs are
	''' incremented as integers and wrap to 0 past 99999999; '99' gives '100' and '007' gives '8'.
	''' Letters-then-digits IDs keep at most eight characters: 'P100' gives 'P101', and 'AB999999'
	''' gives 'AC0'. Any other ID is advanced character by character from the right.
	''' </summary>
	Public Function MERGE_GET_RenamedID(ByVal strID As String) As String

		Dim strPubIDbuffer As String
		'Split ID into 2 parts
		'Always do this from the right because the number would most likely have
		'the greater length and would seem that there would be a greater change
		'of not reaching 9999999 than the alpha portion.

		Dim lngDigitPos As Integer = 1
		Dim letterContinue As Boolean = False
		Dim charArray() As Char
		Dim letterNumeric As Integer 'Unicode numeric value for the character being tested
		If Regex.Match(strID, "^[0-9]{1,}$").Success Then 'ID is a contiguous series of numbers
			strPubIDbuffer = CStr(CInt(strID) + 1)
			If CDbl(strPubIDbuffer) > 99999999 Then
				strPubIDbuffer = CStr(0)
			End If
			Return CStr(strPubIDbuffer)
		ElseIf Regex.Match(strID, "^[a-zA-Z]{1,7}[0-9]{1,}$").Success Then 'ID has a letter portion and a number portion
			' The digit run is matched with an upper bound of eight minus the letter count, so
			' letters and digits together stay within eight characters.
			Dim strLetterBuffer As String = Regex.Match(strID, "^[a-zA-Z]{1,7}").Value 'Isolate the letter portion
			'Get the number portion of ID
			strPubIDbuffer = CStr(CInt(Regex.Match(strID, "[0-9]{1," & (8 - strLetterBuffer.Length).ToString & "}").Value))
			'increase the number portion by 1
			strPubIDbuffer = CStr(CDbl(strPubIDbuffer) + 1)
			Select Case strLetterBuffer.Length
				Case 1
					If CDbl(strPubIDbuffer) > 9999999 Then 'the number is longer than 7 digits so it has to be reset and the letter base needs to be increased
						strPubIDbuffer = CStr(0)
						' The letter part is advanced by the letter-only branch below, so
						' 'P9999999' gives 'Q0' and 'Z9999999' wraps to 'A0'.
						strLetterBuffer = MERGE_GET_RenamedID(strLetterBuffer)
					End If
				Case 2
					If CDbl(strPubIDbuffer) > 999999 Then 'the number is longer than 6 digits so it has to be reset and the letter base needs to be increased
						strPubIDbuffer = CStr(0)
						strLetterBuffer = MERGE_GET_RenamedID(strLetterBuffer)
					End If
				Case 3
					If CDbl(strPubIDbuffer) > 99999 Then 'the number is longer than 5 digits so it has to be reset and the letter base needs to be increased
						strPubIDbuffer = CStr(0)
						strLetterBuffer = MERGE_GET_RenamedID(strLetterBuffer)
					End If
				Case 4
					If CDbl(strPubIDbuffer) > 9999 Then 'the number is longer than 4 digits so it has to be reset and the letter base needs to be increased
						strPubIDbuffer = CStr(0)
						strLetterBuffer = MERGE_GET_RenamedID(strLetterBuffer)
					End If
				Case 5
					If CDbl(strPubIDbuffer) > 999 Then 'the number is longer than 3 digits so it has to be reset and the letter base needs to be increased
						strPubIDbuffer = CStr(0)
						strLetterBuffer = MERGE_GET_RenamedID(strLetterBuffer)
					End If
				Case 6
					If CDbl(strPubIDbuffer) > 99 Then 'the number is longer than 2 digits so it has to be reset and the letter base needs to be increased
						strPubIDbuffer = CStr(0)
						strLetterBuffer = MERGE_GET_RenamedID(strLetterBuffer)
					End If
				Case 7
					If CDbl(strPubIDbuffer) > 9 Then 'the number is longer than 1 digits so it has to be reset and the letter base needs to be increased
						strPubIDbuffer = CStr(0)
						strLetterBuffer = MERGE_GET_RenamedID(strLetterBuffer)
					End If
			End Select
			Return strLetterBuffer & strPubIDbuffer.ToString
		Else 'ID is a contiguous string of letters
			' Letter-only IDs advance like an odometer. The last character is incremented, with z
			' wrapping to a, Z to A and 9 to 0, and a wrap carries into the character to its left.
			' 'AZ' gives 'BA', and 'ZZ' gives 'AA' once every position has wrapped. Characters
			' that are neither letters nor digits are left unchanged and passed over, so 'A-'
			' gives 'B-'.
			strPubIDbuffer = strID
			Do While Not letterContinue
				charArray = strPubIDbuffer.ToCharArray
				Dim testChar As Char = charArray(strPubIDbuffer.Length - lngDigitPos)
				letterNumeric = Convert.ToInt32(testChar)
				If letterNumeric > 96 And letterNumeric < 123 Then 'char is lower case letter a to z (eg. 97 - 122)
					letterNumeric += 1
					If letterNumeric = 123 Then 'at z now so reset to a
						letterNumeric = 97
						letterContinue = False
					Else
						letterContinue = True
					End If
				End If
				If letterNumeric > 64 And letterNumeric < 91 Then 'char is upper case letter A to Z (eg. 65 - 90)
					letterNumeric += 1
					If letterNumeric = 91 Then 'at Z now so reset to A
						letterNumeric = 65
						letterContinue = False
					Else
						letterContinue = True
					End If
				End If
				If letterNumeric > 47 And letterNumeric < 58 Then 'char is numeric 0 to 9 (eg. 48 - 57)
					letterNumeric += 1
					If letterNumeric = 58 Then 'at 9 now so reset to 0
						letterNumeric = 48
						letterContinue = False
					Else
						letterContinue = True
					End If
				End If
				testChar = Convert.ToChar(letterNumeric)
				charArray(strPubIDbuffer.Length - lngDigitPos) = testChar
				strPubIDbuffer = String.Concat(New String(charArray))

				' letterContinue stays False after a wrap or an unchanged character, so the next
				' position to the left is processed. The loop also ends once the leftmost position
				' has been handled.
				If letterContinue = False Then
					lngDigitPos += 1
					If lngDigitPos > strPubIDbuffer.Length Then letterContinue = True
				End If
			Loop
			Return strPubIDbuffer
		End If

	End Function

#End Region

#Region " MERGE_WRITE_PAC "
	''' <summary>
	''' Writes the merged points as a control file. It starts with a fresh AC:PR header carrying the
	''' program title and version, then the single combined header entry, then one AC:OS record per
	''' point in array order. Coordinates are written with four decimals, so an unset value appears
	''' as -99999.0000, and error estimates of 0 are omitted. Returns True once the file is closed.
	''' </summary>
	Private Function MERGE_WRITE_CTL(ByVal strCTLFile As String) As Boolean

		Dim oCTLFile As StreamWriter
		Dim lngMergedPointLoop As Integer
		Dim blnCTLWritten As Boolean = False
		oCTLFile = File.CreateText(strCTLFile)
		oCTLFile.WriteLine("AC:PR")
		oCTLFile.WriteLine("VR:" & My.Application.Info.Title & Space(1) & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor _
		   & "." & CInt(My.Application.Info.Version.MajorRevision) & "." & CInt(My.Application.Info.Version.MinorRevision))
		oCTLFile.WriteLine("CM:FILE CREATED BY SDMS PROCESSOR MERGE ROUTINE")
		' Only the first header entry is written. After MERGE_HANDLE_HeaderConflicts it holds
		' every file's combined header, or the array is Nothing when no file had header lines.
		If Not aMergeProjHeaders Is Nothing Then oCTLFile.WriteLine(aMergeProjHeaders(0))
		If Not aMergePoints Is Nothing Then
			For lngMergedPointLoop = 0 To aMergePoints.GetUpperBound(0)
				oCTLFile.WriteLine("AC:OS")
				oCTLFile.WriteLine("PN:" & aMergePoints(lngMergedPointLoop).strPointID)
				oCTLFile.WriteLine("YC:" & aMergePoints(lngMergedPointLoop).dblNorthing.ToString("F4"))
				oCTLFile.WriteLine("XC:" & aMergePoints(lngMergedPointLoop).dblEasting.ToString("F4"))
				oCTLFile.WriteLine("ZC:" & aMergePoints(lngMergedPointLoop).dblElevation.ToString("F4"))
				If Not String.IsNullOrEmpty(aMergePoints(lngMergedPointLoop).strShortDesc) Then
					oCTLFile.WriteLine("PD:" & aMergePoints(lngMergedPointLoop).strShortDesc)
				End If
				' Only the first description line needs a PD: prefix, because later lines were
				' stored with their tag.
				If Not String.IsNullOrEmpty(aMergePoints(lngMergedPointLoop).strPointDesc) Then oCTLFile.WriteLine("PD:" & aMergePoints(lngMergedPointLoop).strPointDesc)
				If Not String.IsNullOrEmpty(aMergePoints(lngMergedPointLoop).strFeature) Then oCTLFile.WriteLine("FE:" & aMergePoints(lngMergedPointLoop).strFeature)
				If Not String.IsNullOrEmpty(aMergePoints(lngMergedPointLoop).strGeometry) Then oCTLFile.WriteLine("GM:" & aMergePoints(lngMergedPointLoop).strGeometry)
				' Optional tags are stored with their own tags and are written verbatim.
				If Not String.IsNullOrEmpty(aMergePoints(lngMergedPointLoop).strOptionalTags) Then oCTLFile.WriteLine(aMergePoints(lngMergedPointLoop).strOptionalTags)
				If Not aMergePoints(lngMergedPointLoop).sngEastErrEst = 0.0F Then oCTLFile.WriteLine("SX:" & aMergePoints(lngMergedPointLoop).sngEastErrEst.ToString("F4"))
				If Not aMergePoints(lngMergedPointLoop).sngNorthErrEst = 0.0F Then oCTLFile.WriteLine("SY:" & aMergePoints(lngMergedPointLoop).sngNorthErrEst.ToString("F4"))
				If Not aMergePoints(lngMergedPointLoop).sngElevErrEst = 0.0F Then oCTLFile.WriteLine("SZ:" & aMergePoints(lngMergedPointLoop).sngElevErrEst.ToString("F4"))
				' Only the file name of the source is written, in upper case. Merged points carry
				' the fixed text 'AUTOMATIC MERGE CONFLICT RESOLUTION', which passes through
				' Path.GetFileName unchanged.
				If Not String.IsNullOrEmpty(aMergePoints(lngMergedPointLoop).strDataSource) Then oCTLFile.WriteLine("CM:SOURCE - " & Path.GetFileName(aMergePoints(lngMergedPointLoop).strDataSource).ToUpper)
			Next lngMergedPointLoop
		End If
		oCTLFile.Close()
		blnCTLWritten = True
		Return blnCTLWritten
	End Function

	''' <summary>
	''' Writes the merged points and chains as a points-and-chains file. The output is PR: with
	''' gsTempJob, the same AC:PR header block as the control writer, one AC:PD record per point
	''' with XX/YY/ZZ coordinates and a CP: line. The chain list follows between BG: and EG:,
	''' followed by another CP: line. Returns True once the file is closed.
	''' </summary>
	Private Function MERGE_WRITE_PAC(ByVal strPACFile As String) As Boolean

		Dim oPACFile As StreamWriter
		Dim lngMergedPointLoop As Integer
		Dim lngMergedChainLoop As Integer
		Dim lngMergePointUpperBound As Integer = -1
		If Not aMergePoints Is Nothing Then lngMergePointUpperBound = aMergePoints.GetUpperBound(0)
		Dim lngMergeChainUpperBound As Integer = -1
		If Not aMergeChains Is Nothing Then lngMergeChainUpperBound = aMergeChains.GetUpperBound(0)
		Dim blnPACWritten As Boolean = False

		oPACFile = File.CreateText(strPACFile)

		oPACFile.WriteLine("PR:" & gsTempJob)
		oPACFile.WriteLine("AC:PR")
		oPACFile.WriteLine("VR:" & My.Application.Info.Title & Space(1) & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor _
					& "." & CInt(My.Application.Info.Version.MajorRevision) & "." & CInt(My.Application.Info.Version.MinorRevision))
		oPACFile.WriteLine("CM:FILE CREATED BY SDMS PROCESSOR MERGE ROUTINE")
		If Not aMergeProjHeaders Is Nothing Then oPACFile.WriteLine(aMergeProjHeaders(0))

		If Not aMergePoints Is Nothing Then
			For lngMergedPointLoop = 0 To lngMergePointUpperBound
				oPACFile.WriteLine("AC:PD")
				oPACFile.WriteLine("PN:" & aMergePoints(lngMergedPointLoop).strPointID)
				oPACFile.WriteLine("YY:" & aMergePoints(lngMergedPointLoop).dblNorthing.ToString("F4"))
				oPACFile.WriteLine("XX:" & aMergePoints(lngMergedPointLoop).dblEasting.ToString("F4"))
				oPACFile.WriteLine("ZZ:" & aMergePoints(lngMergedPointLoop).dblElevation.ToString("F4"))
				If Not aMergePoints(lngMergedPointLoop).sngEastErrEst = 0.0F Then oPACFile.WriteLine("SX:" & aMergePoints(lngMergedPointLoop).sngEastErrEst.ToString("F4"))
				If Not aMergePoints(lngMergedPointLoop).sngNorthErrEst = 0.0F Then oPACFile.WriteLine("SY:" & aMergePoints(lngMergedPointLoop).sngNorthErrEst.ToString("F4"))
				If Not aMergePoints(lngMergedPointLoop).sngElevErrEst = 0.0F Then oPACFile.WriteLine("SZ:" & aMergePoints(lngMergedPointLoop).sngElevErrEst.ToString("F4"))
				If Not String.IsNullOrEmpty(aMergePoints(lngMergedPointLoop).strFeature) Then oPACFile.WriteLine("FE:" & aMergePoints(lngMergedPointLoop).strFeature)
				If Not String.IsNullOrEmpty(aMergePoints(lngMergedPointLoop).strGeometry) Then oPACFile.WriteLine("GM:" & aMergePoints(lngMergedPointLoop).strGeometry)
				If Not String.IsNullOrEmpty(aMergePoints(lngMergedPointLoop).strShortDesc) Then oPACFile.WriteLine("PD:" & aMergePoints(lngMergedPointLoop).strShortDesc)
				If Not String.IsNullOrEmpty(aMergePoints(lngMergedPointLoop).strPointDesc) Then oPACFile.WriteLine("PD:" & aMergePoints(lngMergedPointLoop).strPointDesc)
				If Not String.IsNullOrEmpty(aMergePoints(lngMergedPointLoop).strOptionalTags) Then oPACFile.WriteLine(aMergePoints(lngMergedPointLoop).strOptionalTags)
				If Not String.IsNullOrEmpty(aMergePoints(lngMergedPointLoop).strDataSource) Then oPACFile.WriteLine("CM:SOURCE - " & Path.GetFileName(aMergePoints(lngMergedPointLoop).strDataSource).ToUpper)
			Next lngMergedPointLoop
			oPACFile.WriteLine("CP:" & Now.ToString("MM/dd/yyyy H:mm:ss"))
		End If

		If Not aMergeChains Is Nothing Then
			oPACFile.WriteLine("BG:BEGIN CHAIN LIST")
			For lngMergedChainLoop = 0 To lngMergeChainUpperBound
				oPACFile.WriteLine("AC:CH")
				oPACFile.WriteLine("FE:" & aMergeChains(lngMergedChainLoop).strFeature)
				' Chain description lines already carry their CD: tag.
				If Not aMergeChains(lngMergedChainLoop).strChainDesc = Nothing Then oPACFile.WriteLine(aMergeChains(lngMergedChainLoop).strChainDesc)
				If Not aMergeChains(lngMergedChainLoop).strFigCode = Nothing Then oPACFile.WriteLine("FG:" & aMergeChains(lngMergedChainLoop).strFigCode)
				' The comma-joined point list is passed through SDMS_SplitPointList. The result is
				' stored back into the array and written as the chain's point lines.
				aMergeChains(lngMergedChainLoop).strPointList = SDMS_SplitPointList(aMergeChains(lngMergedChainLoop).strPointList)
				oPACFile.WriteLine(aMergeChains(lngMergedChainLoop).strPointList)
				If Not aMergeChains(lngMergedChainLoop).strChainNum = Nothing Then oPACFile.WriteLine("CH:" & aMergeChains(lngMergedChainLoop).strChainNum)
				If Not aMergeChains(lngMergedChainLoop).strOptionalTags = Nothing Then oPACFile.WriteLine(aMergeChains(lngMergedChainLoop).strOptionalTags)
				If Not String.IsNullOrEmpty(aMergeChains(lngMergedChainLoop).strDataSource) Then oPACFile.WriteLine("CM:SOURCE - " & Path.GetFileName(aMergeChains(lngMergedChainLoop).strDataSource).ToUpper)
			Next lngMergedChainLoop
			oPACFile.WriteLine("EG:END CHAIN LIST")
			oPACFile.WriteLine("CP:" & Now.ToString("MM/dd/yyyy H:mm:ss"))
		End If
		oPACFile.Close()
		blnPACWritten = True
		Return blnPACWritten
	End Function 'MERGE_WRITE_PAC

#End Region

#Region " MERGE_HANDLE_PointConflicts "
	''' <summary>
	''' Shows frmMergeConflict once for each stored point that has queued rivals. Returns True when
	''' nothing is queued or when every dialog ended with Tag set to True, and returns False as soon
	''' as one did not.
	''' </summary>
	Private Function MERGE_HANDLE_PointConflicts() As Boolean

		Dim lngConflictLoop As Integer
		Dim intUpperBound As Integer = -1
		Dim intIndexUpperBound As Integer
		Dim bMergeHandled As Boolean = False

		If aConflictPoints Is Nothing Then
			Return True  'no conflicts
		Else
			For lngConflictLoop = 0 To aConflictPoints.GetUpperBound(0)
				' A rival whose aConflictIndex is Nothing belongs to a group already shown,
				' because MERGE_HANDLE_PointConflictsUpdate clears the index of every rival of the
				' resolved point. Example: stored point 4 with rivals {0,1} is shown while
				' handling rival 0, so rival 1 is skipped once the update has run.
				If Not aConflictPoints(lngConflictLoop).aConflictIndex Is Nothing Then
					intUpperBound = aConflictPoints(lngConflictLoop).aConflictIndex(0)
					' aPointWithConflicts is sized one larger than the rival count, holding the
					' stored point first and then each rival in queue order.
					ReDim aPointWithConflicts(aMergePoints(intUpperBound).aConflictIndex.GetUpperBound(0) + 1)
					aPointWithConflicts.SetValue(aMergePoints(intUpperBound), 0)
					For intIndexUpperBound = 0 To aMergePoints(intUpperBound).aConflictIndex.GetUpperBound(0)
						aPointWithConflicts.SetValue(aConflictPoints(aMergePoints(intUpperBound).aConflictIndex(intIndexUpperBound)), intIndexUpperBound + 1)
					Next intIndexUpperBound

					Dim newConflict As New frmMergeConflict
					' Tag starts as False, so closing the dialog without the form setting it to
					' True stops the merge.
					newConflict.Tag = False
					newConflict.bPointResolution = True
					newConflict.ShowDialog()
					bMergeHandled = CBool(newConflict.Tag)
					newConflict = Nothing
					If bMergeHandled = False Then
						Return False
					End If
				End If
			Next lngConflictLoop
			Return True
		End If

	End Function

	''' <summary>
	''' Applies the dialog's choice to the group in aPointWithConflicts. The stored point's position
	''' is read from element 1, the first rival, whose single aConflictIndex entry points back to
	''' it, so this must run while aPointWithConflicts still holds the group. Every rival's index is
	''' cleared so MERGE_HANDLE_PointConflicts does not show the group again, and the stored point
	''' is replaced whole by resolvedPoint.
	''' </summary>
	Public Sub MERGE_HANDLE_PointConflictsUpdate(ByVal resolvedPoint As MERGE_Point)

		Dim intUpperBound As Integer = aPointWithConflicts(1).aConflictIndex(0)
		Dim AConflictIndexLoop As Integer
		For AConflictIndexLoop = 0 To aMergePoints(intUpperBound).aConflictIndex.GetUpperBound(0)
			aConflictPoints(aMergePoints(intUpperBound).aConflictIndex(AConflictIndexLoop)).aConflictIndex = Nothing
		Next AConflictIndexLoop
		aMergePoints(intUpperBound) = resolvedPoint
		aPointWithConflicts = Nothing

	End Sub

#End Region

#Region " MERGE_HANDLE_HeaderConflicts "

	''' <summary>
	''' Combines the header lines of every AC:PR entry into one entry at aMergeProjHeaders(0).
	''' Conflicting lines go to frmMergeConflict, whose strResolvedHeader replaces the combined
	''' text. Duplicate lines are removed afterwards in either case. Returns False only when the
	''' dialog did not set Tag to True.
	''' </summary>
	Private Function MERGE_HANDLE_HeaderConflicts() As Boolean

		Dim strHeaderBuffer() As String
		Dim lngMergeLoop, lngMergeInnerLoop As Integer
		Dim lngMergeHeaderUpperBound As Integer = -1
		If Not aMergeProjHeaders Is Nothing Then lngMergeHeaderUpperBound = aMergeProjHeaders.GetUpperBound(0)
		Dim lngCarriageReturn As Integer = -1
		Dim strFullHeader As String = Nothing
		Dim bIsConflicting As Boolean = False
		Dim bMergeHandled As Boolean = False

		For lngMergeLoop = 0 To lngMergeHeaderUpperBound
			' Each entry starts with its file path, so only the text after the first newline is
			' header content. An entry with no header lines has no newline and is skipped.
			lngCarriageReturn = aMergeProjHeaders(lngMergeLoop).IndexOf(Environment.NewLine.ToString)
			If Not lngCarriageReturn = -1 Then 'secondary header. append additional header info
				If String.IsNullOrEmpty(strFullHeader) Then
					strFullHeader = aMergeProjHeaders(lngMergeLoop).Substring(lngCarriageReturn + Environment.NewLine.Length)
				Else
					strFullHeader = strFullHeader & Environment.NewLine & aMergeProjHeaders(lngMergeLoop).Substring(lngCarriageReturn + Environment.NewLine.Length)
				End If
			End If
		Next lngMergeLoop

		' If no file had header lines there is nothing to combine, and the merged file gets only the
		' header lines the writers add themselves.
		If strFullHeader Is Nothing Then
			aMergeProjHeaders = Nothing
			Return True
		End If
		' Two lines with the same three-character tag but different text, ignoring case, form a
		' conflict, for example 'JN:101' from one file and 'JN:102' from another. CM: remarks do
		' not count here, and the first conflict found ends both loops.
		strHeaderBuffer = Regex.Split(strFullHeader, Environment.NewLine)
		For lngMergeLoop = 0 To strHeaderBuffer.Length - 1
			For lngMergeInnerLoop = 0 To strHeaderBuffer.Length - 1
				If Not lngMergeLoop = lngMergeInnerLoop Then
					If strHeaderBuffer(lngMergeLoop).Substring(0, 3) = strHeaderBuffer(lngMergeInnerLoop).Substring(0, 3) And Not strHeaderBuffer(lngMergeLoop).Substring(0, 3) = "CM:" Then
						If Not strHeaderBuffer(lngMergeLoop).ToUpper = strHeaderBuffer(lngMergeInnerLoop).ToUpper Then
							bIsConflicting = True
							Exit For
						End If
					End If
				End If
			Next lngMergeInnerLoop
			If bIsConflicting = True Then Exit For
		Next lngMergeLoop

		If bIsConflicting = True Then
			Dim newConflict As New frmMergeConflict
			newConflict.Tag = False
			newConflict.bPointResolution = False
			newConflict.ShowDialog()
			bMergeHandled = CBool(newConflict.Tag)
			' The resolved header replaces the array before the Tag check, so the header is
			' overwritten even when the merge then stops.
			ReDim aMergeProjHeaders(0)
			aMergeProjHeaders(0) = newConflict.strResolvedHeader
			newConflict = Nothing
			If bMergeHandled = False Then
				Return False
			End If
		Else
			' Without a conflict, the combined lines are kept as they are and deduplicated below.
			ReDim aMergeProjHeaders(0)
			aMergeProjHeaders(0) = strFullHeader
		End If

		'The lines below are making a final effort at removing duplicate header lines
		strHeaderBuffer = Regex.Split(aMergeProjHeaders(0), Environment.NewLine)
		' Later copies of a line, ignoring case, are blanked and the blanks collapsed, so a line
		' that appears in two files is written once.
		For lngMergeLoop = 0 To strHeaderBuffer.Length - 1
			For lngMergeInnerLoop = 0 To strHeaderBuffer.Length - 1
				If Not lngMergeLoop = lngMergeInnerLoop Then
					If strHeaderBuffer(lngMergeLoop).ToUpper = strHeaderBuffer(lngMergeInnerLoop).ToUpper Then
						strHeaderBuffer(lngMergeInnerLoop) = String.Empty
					End If
				End If
			Next lngMergeInnerLoop
		Next lngMergeLoop
		aMergeProjHeaders(0) = String.Join(Environment.NewLine, strHeaderBuffer)
		aMergeProjHeaders(0) = aMergeProjHeaders(0).Replace(Environment.NewLine & Environment.NewLine, Environment.NewLine)
		If aMergeProjHeaders(0).EndsWith(Environment.NewLine) Then
			aMergeProjHeaders(0) = aMergeProjHeaders(0).Substring(0, aMergeProjHeaders(0).Length - Environment.NewLine.Length).Trim
		End If

		Return True

	End Function

#End Region

#Region " MERGE_MERGE "

	''' <summary>
	''' Runs one complete merge. Each row of aFiles2Merge describes a source: column 0 is the path,
	''' columns 1 and 2 the ID range, and column 3 the coordinates to take ('X,Y,Z', 'X,Y' or 'Z';
	''' any other text takes none). Column 4 is a Boolean string for reading descriptions. Files are
	''' read in row order, so the first file to supply an ID owns the stored point and later files
	''' are merged, queued or renamed against it. Any failure jumps to CLEAN_UP and returns False.
	''' </summary>
	Public Function MERGE_Merge(ByVal aFiles2Merge(,) As String, ByVal strMergedFile As String, ByVal strPointRename As String, _
											  ByVal strChainRename As String, ByVal dblHorTol As Double, ByVal dblVertTol As Double, ByVal bSorted As Boolean) As Boolean

		Dim bReadXY As Boolean = False
		Dim bReadZ As Boolean = False
		Dim bReadDescription As Boolean = False
		Dim lngSourceFileLoop As Integer
		Dim bCreationSuccess As Boolean = False

		' Seeds and tolerances live in module state because the store routines read them and
		' advance the seeds during the run.
		currentMergeSet.strPointRename = strPointRename
		currentMergeSet.strChainRename = strChainRename
		currentMergeSet.dblHorTol = dblHorTol
		currentMergeSet.dblVertTol = dblVertTol
		currentMergeSet.bSorted = bSorted

		For lngSourceFileLoop = 0 To aFiles2Merge.GetUpperBound(0)
			If aFiles2Merge(lngSourceFileLoop, 3) = "X,Y,Z" Or aFiles2Merge(lngSourceFileLoop, 3) = "X,Y" Then
				bReadXY = True
			Else
				bReadXY = False
			End If

			If aFiles2Merge(lngSourceFileLoop, 3) = "X,Y,Z" Or aFiles2Merge(lngSourceFileLoop, 3) = "Z" Then
				bReadZ = True
			Else
				bReadZ = False
			End If

			If CBool(aFiles2Merge(lngSourceFileLoop, 4)) Then
				bReadDescription = True
			Else
				bReadDescription = False
			End If

			If currentMergeType = MergeType.CTLFile Then
				' A reader that returns False has already shown its message, so the merge simply
				' stops.
				If Not MERGE_READ_CTL(aFiles2Merge(lngSourceFileLoop, 0), aFiles2Merge(lngSourceFileLoop, 1), aFiles2Merge(lngSourceFileLoop, 2), bReadXY, bReadZ, bReadDescription) Then
					GoTo CLEAN_UP
				End If
			ElseIf currentMergeType = MergeType.PACFile Then
				If Not MERGE_READ_PAC(aFiles2Merge(lngSourceFileLoop, 0), aFiles2Merge(lngSourceFileLoop, 1), aFiles2Merge(lngSourceFileLoop, 2), bReadXY, bReadZ, bReadDescription) Then
					GoTo CLEAN_UP
				End If
			End If
		Next lngSourceFileLoop

		'check headers
		If Not MERGE_HANDLE_HeaderConflicts() Then GoTo CLEAN_UP

		' Conflicts are settled only after all files are read, so every rival of a point is
		' collected into one dialog.
		If Not MERGE_HANDLE_PointConflicts() Then GoTo CLEAN_UP

		' Sorting runs only after conflicts are settled, because aConflictIndex holds array
		' positions that a sort would invalidate. The order comes from MERGE_Point.CompareTo.
		If currentMergeSet.bSorted = True Then Array.Sort(aMergePoints)

		'write the output
		If currentMergeType = MergeType.CTLFile Then
			If Not MERGE_WRITE_CTL(strMergedFile) Then GoTo CLEAN_UP
		ElseIf currentMergeType = MergeType.PACFile Then
			If Not MERGE_WRITE_PAC(strMergedFile) Then GoTo CLEAN_UP
		End If

		bCreationSuccess = True

		'disassociate array memory
CLEAN_UP:
		' Reached on success and on failure alike. It clears all merged data and the settings so
		' the next merge starts empty, and it resets the merge type, so callers must set it again
		' before a points-and-chains merge.
		currentMergeType = MergeType.CTLFile
		aMergePoints = Nothing
		aConflictPoints = Nothing
		aPointWithConflicts = Nothing
		aMergeChains = Nothing
		currentMergeSet = Nothing
		aMergeProjHeaders = Nothing

		Return bCreationSuccess

	End Function

#End Region

End Module
