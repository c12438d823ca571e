' Reads and writes rows of the settings database through ADO recordsets opened on whole tables,
' using the connection string from getDBConnection. getSettingsProfile finds one Settings row by
' profile name and copies its columns into a ProcessorSettings, filling defaults where some column
' groups are empty. Each SetInsert routine opens one table, adds a single row, and commits it with
' UpdateBatch. SetInsert_AlphaProfile returns the ID it assigned, and SetInsert_AlphaRecord takes
' such an ID as its ProfileID. Every insert traps its own errors, closes the recordset and shows a
' message box rather than raising.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Module modSettings
	
	'===============================================================================
	'- procedure and functions to manipulate either the Settings
	'- table or the xml settings file.
	'===============================================================================
	
	'_ MY PROFILE STUFF
	Public Function getSettingsProfile(ByVal theSettingsProfileName As String) As ProcessorSettings
		
		Dim rs As New ADODB.Recordset
		Dim aConn As String
		Dim theSettingsProfile As ProcessorSettings
		
		' The object exists before the lookup, so a name with no matching row returns it holding
		' only what its constructor sets.
		theSettingsProfile = New ProcessorSettings
		aConn = getDBConnection()
		' A static, read-only cursor over the whole table. The Open sits before the Try, so the
		' Finally close applies only once Open has succeeded.
		rs.Open("Settings", aConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdTable)
		Try
		
		' Doubling single quotes keeps a quote inside the name as part of the criteria literal;
		' for example Site 'A' becomes Site ''A''. Find stops at the first match, so if several
		' rows share a name, only the first is read.
		rs.Find("[Settings Profile Name] = '" & Replace(theSettingsProfileName, "'", "''") & "'")
		' When no row matches, Find leaves the cursor at EOF and every field copy below is
		' skipped.
		If Not rs.EOF Then
			theSettingsProfile.ProfileName = rs.Fields("Settings Profile Name").Value
			theSettingsProfile.BackColor = rs.Fields("Background Color").Value
			theSettingsProfile.TracerColor = rs.Fields("Tracer Color").Value
			theSettingsProfile.PanIncrement = rs.Fields("Pan Increment").Value
			theSettingsProfile.ZoomIncrement = rs.Fields("Zoom Increment").Value
			theSettingsProfile.PointSize = rs.Fields("Point Size").Value
			theSettingsProfile.PointColor = rs.Fields("Point Color").Value
			theSettingsProfile.LineThickness = rs.Fields("Line Thickness").Value
			theSettingsProfile.LineColor = rs.Fields("Line Color").Value
			theSettingsProfile.LineType = rs.Fields("Line Type").Value
			' Line Type may hold a VB line-style constant name. These five names become the digit
			' strings 0 to 4, while any other text, including digits already stored, is kept as
			' read.
			If theSettingsProfile.LineType = "vbSolid" Then
				theSettingsProfile.LineType = "0"
			ElseIf theSettingsProfile.LineType = "vbDash" Then 
				theSettingsProfile.LineType = "1"
			ElseIf theSettingsProfile.LineType = "vbDot" Then 
				theSettingsProfile.LineType = "2"
			ElseIf theSettingsProfile.LineType = "vbDashDot" Then 
				theSettingsProfile.LineType = "3"
			ElseIf theSettingsProfile.LineType = "vbDashDotDot" Then 
				theSettingsProfile.LineType = "4"
			End If
			'  if Geom Point Size = '' or null then set default values
			If Convert.ToString(rs.Fields("Geom Point Size").Value) Is System.DBNull.Value Or Convert.ToString(rs.Fields("Geom Point Size").Value) <> "" Then
				' Inside this branch the values are copied straight from Value, so each column's
				' type must suit its property.
				theSettingsProfile.PointSymbol = rs.Fields("Point Symbol").Value
				theSettingsProfile.GeomPointSize = rs.Fields("Geom Point Size").Value
				theSettingsProfile.GeomPointSymbol = rs.Fields("Geom Point Symbol").Value
				theSettingsProfile.GeomPointColor = rs.Fields("Geom Point Color").Value
				theSettingsProfile.TextSize = rs.Fields("Text Size").Value
				theSettingsProfile.TextFont = rs.Fields("Text Font").Value
				theSettingsProfile.TextColor = rs.Fields("Text Color").Value
				theSettingsProfile.ChainThickness = rs.Fields("Chain Thickness").Value
				theSettingsProfile.ChainColor = rs.Fields("Chain Color").Value
				theSettingsProfile.ChainType = rs.Fields("Chain Type").Value
				
				theSettingsProfile.PointsDisplayPName = rs.Fields("Points Display PName").Value
				theSettingsProfile.PointsDisplaySelection = rs.Fields("Points Display Selection").Value
				theSettingsProfile.ChainsDisplaySelection = rs.Fields("Chains Display Selection").Value
				theSettingsProfile.PNamesDisplaySelection = rs.Fields("PNames Display Selection").Value
				theSettingsProfile.UseCurrentSettings = rs.Fields("Use Current Settings").Value
				theSettingsProfile.MinFontZoomLevel = rs.Fields("Minimum Font Zoom").Value
				theSettingsProfile.MaxFontZoomLevel = rs.Fields("Maximum Font Zoom").Value
				theSettingsProfile.MaxFontSize = rs.Fields("Maximum Font Size").Value
				theSettingsProfile.MinPointZoomLevel = rs.Fields("Minimum Point Zoom").Value
				theSettingsProfile.MaxPointZoomLevel = rs.Fields("Maximum Point Zoom").Value
				
				'  Alignments settings
				'  if null then set for previous version of sdms
				theSettingsProfile.AlignmentColor = rs.Fields("Alignment Color").Value
				theSettingsProfile.AlignmentLineStyle = rs.Fields("Alignment Line Style").Value
				theSettingsProfile.AlignmentLineWeight = rs.Fields("Alignment Line Weight").Value
				theSettingsProfile.AlignmentPISymbol = rs.Fields("Alignment PI Symbol").Value
				theSettingsProfile.AlignmentPCPTSymbol = rs.Fields("Alignment PCPT Symbol").Value
				theSettingsProfile.AlignmentSymbolScale = rs.Fields("Alignment Symbol Scale").Value
				theSettingsProfile.AlignmentAnnotationFont = rs.Fields("Alignment Annotation Font").Value
				theSettingsProfile.AlignmentAnnotationScale = rs.Fields("Alignment Annotation Scale").Value
				theSettingsProfile.AlignmentMajorTicLength = rs.Fields("Alignment Major Tic Length").Value
				theSettingsProfile.AlignmentMajorTicSpacing = rs.Fields("Alignment Major Tic Spacing").Value
				theSettingsProfile.AlignmentMinorTicLength = rs.Fields("Alignment Minor Tic Length").Value
				theSettingsProfile.AlignmentMinorTicSpacing = rs.Fields("Alignment Minor Tic Spacing").Value
				
				theSettingsProfile.XMLCreatedBy = rs.Fields("XML Created By").Value
				theSettingsProfile.XMLEmailAddress = rs.Fields("XML Email Address").Value
				theSettingsProfile.XMLCompany = rs.Fields("XML Company").Value
				theSettingsProfile.XMLCompanyURL = rs.Fields("XML Company URL").Value
				theSettingsProfile.Password = rs.Fields("Password").Value
			Else
				' Defaults used when Geom Point Size is empty. Colors are set to the OLE color
				' number of black in its text form, matching the text form the color columns are
				' read into.
				theSettingsProfile.PointSymbol = 0
				theSettingsProfile.GeomPointSize = 1
				theSettingsProfile.GeomPointSymbol = 0
				theSettingsProfile.GeomPointColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black).ToString
				theSettingsProfile.TextSize = 1
				theSettingsProfile.TextFont = "Arial"
				theSettingsProfile.TextColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black).ToString
				theSettingsProfile.ChainThickness = 1
				theSettingsProfile.ChainType = 0
				theSettingsProfile.ChainColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black).ToString
				
				' Display, zoom and font limits get fixed starting values, with every display
				' selection set to 1 and current-settings use turned off.
				theSettingsProfile.PointsDisplayPName = True
				theSettingsProfile.PointsDisplaySelection = 1
				theSettingsProfile.ChainsDisplaySelection = 1
				theSettingsProfile.PNamesDisplaySelection = 1
				theSettingsProfile.UseCurrentSettings = False
				theSettingsProfile.MinFontZoomLevel = 100
				theSettingsProfile.MaxFontZoomLevel = 10
				theSettingsProfile.MaxFontSize = 12
				theSettingsProfile.MinPointZoomLevel = 50
				theSettingsProfile.MaxPointZoomLevel = 50
				
				'  Alignments settings
				theSettingsProfile.AlignmentColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black).ToString
				' Alignment drawing defaults: style 0, weight 1, the PI and PC/PT symbol codes 2
				' and 1, and major and minor tics of length 5 and 2 spaced every 100 and 20 units.
				theSettingsProfile.AlignmentLineStyle = 0
				theSettingsProfile.AlignmentLineWeight = 1
				theSettingsProfile.AlignmentPISymbol = 2
				theSettingsProfile.AlignmentPCPTSymbol = 1
				theSettingsProfile.AlignmentSymbolScale = 1
				theSettingsProfile.AlignmentAnnotationFont = "Arial"
				theSettingsProfile.AlignmentAnnotationScale = 4
				theSettingsProfile.AlignmentMajorTicLength = 5
				theSettingsProfile.AlignmentMajorTicSpacing = 100
				theSettingsProfile.AlignmentMinorTicLength = 2
				theSettingsProfile.AlignmentMinorTicSpacing = 20
				
				' Fixed contact and password text fill these fields whenever the Geom Point Size
				' column is empty.
				theSettingsProfile.XMLCreatedBy = "User"
				theSettingsProfile.XMLEmailAddress = "User@Company.com"
				theSettingsProfile.XMLCompany = "Company"
				theSettingsProfile.XMLCompanyURL = "www.company.com"
				theSettingsProfile.Password = "<DEFAULT_PASSWORD>"
			End If
			
			'   set default value if null
			If Convert.ToString(rs.Fields("RenderingMethod").Value) Is System.DBNull.Value Or Convert.ToString(rs.Fields("RenderingMethod").Value) <> "" Then
				theSettingsProfile.RenderingMethod = rs.Fields("RenderingMethod").Value
				theSettingsProfile.ViewRotationStep = rs.Fields("ViewRotationStep").Value
			Else
				theSettingsProfile.RenderingMethod = 0
				theSettingsProfile.ViewRotationStep = 1
			End If
			'   set default value if null
			If Convert.ToString(rs.Fields("Show Class Tag").Value) Is System.DBNull.Value Or Convert.ToString(rs.Fields("Show Class Tag").Value) <> "" Then
				theSettingsProfile.ShowClassTag = rs.Fields("Show Class Tag").Value
			Else
				theSettingsProfile.ShowClassTag = False
			End If
			
			' Folder, file and flag columns are read for every matched row with no default
			' applied, except that a null Show Class Tag keeps the value set above.
			theSettingsProfile.ImportFolder = rs.Fields("Default Import Directory").Value
			' These assignments take Value directly, so a null column reaches its property
			' unconverted and the outcome depends on that property's type.
			theSettingsProfile.ArchiveFolder = rs.Fields("Default Archive Directory").Value
			theSettingsProfile.JobsFolder = rs.Fields("Default Jobs Directory").Value
			theSettingsProfile.ExportFolder = rs.Fields("Default Export Directory").Value
			theSettingsProfile.PrewashFile = rs.Fields("Default Prewash File").Value
			theSettingsProfile.EFBPProfileName = rs.Fields("Default EFBP Profile Name").Value
			theSettingsProfile.PrewashOnImport = rs.Fields("Prewash On Import").Value
			theSettingsProfile.DisplayFiles = rs.Fields("Display Converted Files").Value
			If Not IsDBNull(rs.Fields("Show Class Tag").Value) Then theSettingsProfile.ShowClassTag = rs.Fields("Show Class Tag").Value
			theSettingsProfile.TagsHelpFile = rs.Fields("Tags Help File").Value
		End If
		
		Finally
			' Finally also runs when a column read throws, so the recordset is closed before the
			' exception leaves the function.
			rs.Close()
			rs = Nothing
		End Try
		
		' Assigned after the Try, so this runs only when no exception was raised.
		getSettingsProfile = theSettingsProfile
		
	End Function
	
	
	''' <summary>
	''' Adds one AlphaProfiles row with a newly obtained ID and returns that ID. On failure it
	''' returns p_nReturn, which is never assigned and so is 0.
	''' </summary>
	Public Function SetInsert_AlphaProfile(ByVal strType As String, ByVal strName As String) As Integer
		
		Dim rndRecords As ADODB.Recordset = New ADODB.Recordset
		Dim nID As Integer
		Dim oConn As String
		Dim p_nReturn As Integer
		
		On Error GoTo DBError
		' The ID is fetched before the table is opened. If the insert then fails, the caller
		' receives 0 instead of this ID.
		nID = GetNextAlphaProfileID
		oConn = getDBConnection
		' With batch-optimistic locking, AddNew and the field values are held in the recordset
		' until UpdateBatch sends them to the table.
		rndRecords.Open("AlphaProfiles", oConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)
		rndRecords.AddNew()
		rndRecords.Fields("ProfileID").Value = nID
		rndRecords.Fields("ProfileType").Value = strType
		rndRecords.Fields("ProfileName").Value = strName
		rndRecords.UpdateBatch()
		rndRecords.Close()
		rndRecords = Nothing
		SetInsert_AlphaProfile = nID
		Exit Function
		
DBError:  
		' The State check calls Close only on an opened recordset, for example not when Open
		' itself raised the error.
		If rndRecords.State <> ObjectStateEnum.adStateClosed Then rndRecords.Close()
		MsgBox("Error Insert AlphaProfile")
		SetInsert_AlphaProfile = p_nReturn
		Exit Function
	End Function
	
	''' <summary>
	''' Adds one AlphaRecords row tying a prefix and starting number to profile nID. Errors show a
	''' message and the sub returns normally, so the caller gets no signal of failure.
	''' </summary>
	Public Sub SetInsert_AlphaRecord(ByVal nID As Integer, ByVal strPrefix As String, ByVal nBegin As Integer)
		
		Dim rndRecords As ADODB.Recordset = New ADODB.Recordset
		Dim oConn As String
		On Error GoTo DBError
		oConn = getDBConnection
		rndRecords.Open("AlphaRecords", oConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)
		rndRecords.AddNew()
		rndRecords.Fields("ProfileID").Value = nID
		rndRecords.Fields("AlphaPrefix").Value = strPrefix
		rndRecords.Fields("BeginNumber").Value = nBegin
		rndRecords.UpdateBatch()
		rndRecords.Close()
		rndRecords = Nothing
		Exit Sub
		
DBError: 
		If rndRecords.State <> ObjectStateEnum.adStateClosed Then rndRecords.Close()
		MsgBox("Error Insert AlphaRecords")
		Exit Sub
	End Sub
	
	''' <summary>
	''' Writes a new EFBP row from the parameter structure, which is only read despite being ByRef.
	''' Each value passes through CStr, so numbers and flags are stored as text; a Boolean True
	''' becomes "True" and a decimal follows the current culture's separator.
	''' </summary>
	Public Sub SetInsert_EFBPProfile(ByRef theEFBPProfile As modCydedor.EFBPParameters)
		
		Dim rndRecords As ADODB.Recordset = New ADODB.Recordset
		Dim oConn As String
		On Error GoTo DBError
		oConn = getDBConnection
		rndRecords.Open("EFBP", oConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)
		rndRecords.AddNew()
		' The profile name is written as given; nothing here checks whether a row with the same
		' name already exists.
		rndRecords.Fields("EFBP Profile Name").Value = theEFBPProfile.ProfileName
		rndRecords.Fields("Process To File").Value = CStr(theEFBPProfile.Process2File)
		rndRecords.Fields("Number of Decimal Places").Value = CStr(theEFBPProfile.NumDecimalPlaces)
		rndRecords.Fields("Compute Standard Error").Value = CStr(theEFBPProfile.ComputeStdError)
		rndRecords.Fields("Compute Curvature and Refraction").Value = CStr(theEFBPProfile.ComputeCurvRefrac)
		rndRecords.Fields("Robust").Value = CStr(theEFBPProfile.Robust)
		rndRecords.Fields("Flag Distances Above").Value = CStr(theEFBPProfile.FlagDist)
		rndRecords.Fields("Flag Angles Above").Value = CStr(theEFBPProfile.FlagAngle)
		rndRecords.Fields("Flag Elevation Differences Above").Value = CStr(theEFBPProfile.FlagElevDiff)
		rndRecords.Fields("Error Estimate Method").Value = CStr(theEFBPProfile.ErrorEstMethod)
		rndRecords.Fields("Setup Error").Value = CStr(theEFBPProfile.SetupError)
		
		' Add-on corrections are stored as separate constant and PPM columns for distances and
		' trigonometric elevation differences.
		rndRecords.Fields("Add-On Distance Constant").Value = CStr(theEFBPProfile.AddOnDistConst)
		
		rndRecords.Fields("Add-On Distance PPM").Value = CStr(theEFBPProfile.AddOnDistPPM)
		
		rndRecords.Fields("Add-On Horizontal Angle").Value = CStr(theEFBPProfile.AddOnHorizAngle)
		
		rndRecords.Fields("Add-On Azimuth").Value = CStr(theEFBPProfile.AddOnAzimuth)
		
		rndRecords.Fields("Add-On Differential Leveling Constant").Value = CStr(theEFBPProfile.AddOnDiffLevelConst)
		
		rndRecords.Fields("Add-On Trigonometric Elevation Difference Constant").Value = CStr(theEFBPProfile.AddOnTrigLevelConst)
		
		rndRecords.Fields("Add-On Trigonometric Elevation Difference PPM").Value = CStr(theEFBPProfile.AddOnTrigLevelPPM)
		
		rndRecords.Fields("User Defined Distance Constant").Value = CStr(theEFBPProfile.UserDefDistConst)
		
		rndRecords.Fields("User Defined Distance PPM").Value = CStr(theEFBPProfile.UserDefDistPPM)
		
		rndRecords.Fields("User Defined Horizontal Angle").Value = CStr(theEFBPProfile.UserDefHorizAngle)
		
		rndRecords.Fields("User Defined Azimuth").Value = CStr(theEFBPProfile.UserDefAzimuth)
		
		rndRecords.Fields("User Defined Differential Leveling Constant").Value = CStr(theEFBPProfile.UserDefDiffLevel)
		
		rndRecords.Fields("User Defined Trigonometric Elevation Difference Constant").Value = CStr(theEFBPProfile.UserDefTrigLevelConst)
		
		' UpdateBatch commits the single added row. If a conversion or write fails before this
		' point, control jumps to DBError and no row is sent.
		rndRecords.UpdateBatch()
		rndRecords.Close()
		rndRecords = Nothing
		Exit Sub
		
DBError:  
		If rndRecords.State <> ObjectStateEnum.adStateClosed Then rndRecords.Close()
		MsgBox("Error Insert EFBP")
		Exit Sub
	End Sub
	
	''' <summary>
	''' Inserts one elevation band with the RangeID the caller supplies. No ID is generated here, so
	''' uniqueness depends on what the caller passes.
	''' </summary>
	Public Sub SetInsert_ElevRanges(ByRef theSettingsProfile As ElevRanges)
		
		Dim rndRecords As ADODB.Recordset = New ADODB.Recordset
		Dim oConn As String
		On Error GoTo DBError
		oConn = getDBConnection
		rndRecords.Open("ElevRanges", oConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)
		rndRecords.AddNew()
		rndRecords.Fields("RangeID").Value = theSettingsProfile.RangeID
		' Low and high bounds are stored as given; their order is not checked here.
		rndRecords.Fields("RangeLow").Value = theSettingsProfile.RangeLow
		rndRecords.Fields("RangeHigh").Value = theSettingsProfile.RangeHigh
		rndRecords.Fields("RangeColor").Value = theSettingsProfile.RangeColor
		rndRecords.UpdateBatch()
		rndRecords.Close()
		rndRecords = Nothing
		Exit Sub
		
DBError: 
		' As in the other inserts, the error is reported by message box and then absorbed, so the
		' caller continues as if the band had been saved.
		If rndRecords.State <> ObjectStateEnum.adStateClosed Then rndRecords.Close()
		MsgBox("Error Insert ElevRanges")
		Exit Sub
	End Sub
End Module
