' Reads processor configuration tables through ADO Recordsets and copies their rows into
' module-level structures or return values, and also builds a default settings profile and passes
' it to insertSettingsProfile. Each routine opens its own Recordset directly on a table
' (adCmdTable) with the connection string from getDBConnection and closes it before returning, so
' no cursor is shared between calls. getAlphaProfiles and getAlphaRecords rebuild the shared
' theAlphaProfiles and theAlphaRecords, whose Count field and parallel arrays stay valid until the
' next call. Lookups by EFBP profile name double embedded quotes, and getEFBPProfile and
' getElevRanges return an unfilled structure when no row matches.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Module modSettings
#Region "Variables"

#End Region
	
#Region "Retrieves Information from Tables"
	
    ''' <summary>
    ''' Fills every member of a ProcessorSettings value with fixed starting values and passes it to
    ''' insertSettingsProfile, which does the storing.
    ''' </summary>
    Private Sub insertDefaultSettingsProfile()
        'Create Profile Type and insert it
        Dim theSettings As ProcessorSettings
        theSettings.ProfileName = "Default"
        ' These paths are built by plain concatenation with a backslash, so they sit next to the
        ' running executable rather than in a user folder.
        theSettings.PrewashFile = My.Application.Info.DirectoryPath + "\prewash.trn"
        theSettings.EFBPProfileName = "Default"
        ' The four data folders are placed under the user's Documents folder via Path.Combine,
        ' e.g. Documents\Archive.
        theSettings.ArchiveFolder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Archive")
        theSettings.JobsFolder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Jobs")
        theSettings.ImportFolder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Import")
        theSettings.ExportFolder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Export")
        ' Colours are kept as OLE colour integers in text form, which are in BGR order: White
        ' gives "16777215", Black "0" and Red "255".
        theSettings.BackColor = ColorTranslator.ToOle(Color.White).ToString
        theSettings.TracerColor = ColorTranslator.ToOle(Color.Black).ToString
        theSettings.ZoomIncrement = 10
        theSettings.PanIncrement = 10
        theSettings.PointColor = ColorTranslator.ToOle(Color.Black).ToString
        theSettings.PointSize = 4
        theSettings.PointSymbol = 0
        theSettings.LineThickness = 2
        theSettings.LineColor = ColorTranslator.ToOle(Color.Red).ToString
        theSettings.LineType = 3
        theSettings.GeomPointSize = 1
        theSettings.GeomPointSymbol = 0
        theSettings.GeomPointColor = ColorTranslator.ToOle(Color.Black).ToString
        theSettings.TextSize = 1
        theSettings.TextFont = "Arial"
        theSettings.TextColor = ColorTranslator.ToOle(Color.Black).ToString
        theSettings.ChainThickness = 1
        theSettings.ChainType = 0
        theSettings.ChainColor = ColorTranslator.ToOle(Color.Black).ToString
        theSettings.PointsDisplayPName = True
        theSettings.PointsDisplaySelection = 1
        theSettings.ChainsDisplaySelection = 1
        theSettings.PNamesDisplaySelection = 1
        theSettings.UseCurrentSettings = False
        theSettings.MinFontZoomLevel = 100
        theSettings.MaxFontZoomLevel = 10
        theSettings.MaxFontSize = 12
        theSettings.MinPointZoomLevel = 50
        theSettings.MaxPointZoomLevel = 50
        theSettings.PrewashOnImport = False
        theSettings.DisplayFiles = False
        theSettings.ShowClassTag = False
        theSettings.TagsHelpFile = My.Application.Info.DirectoryPath + "\Tags.hlp"
        theSettings.AlignmentColor = ColorTranslator.ToOle(Color.Black).ToString
        theSettings.AlignmentLineStyle = 0
        theSettings.AlignmentLineWeight = 1
        theSettings.AlignmentPISymbol = 2
        theSettings.AlignmentPCPTSymbol = 1
        theSettings.AlignmentSymbolScale = 1!
        theSettings.AlignmentAnnotationFont = "Arial"
        theSettings.AlignmentAnnotationScale = 1
        theSettings.AlignmentMajorTicLength = 4!
        theSettings.AlignmentMajorTicSpacing = 100.0!
        theSettings.AlignmentMinorTicLength = 2!
        theSettings.AlignmentMinorTicSpacing = 20.0!
        theSettings.XMLCreatedBy = "User"
        theSettings.XMLEmailAddress = "User@Company.com"
        theSettings.XMLCompany = "Company"
        theSettings.XMLCompanyURL = "www.company.com"
        theSettings.Password = "PASSWORD_PLACEHOLDER"
        theSettings.RenderingMethod = 0
        theSettings.ViewRotationStep = 1
        insertSettingsProfile(theSettings)
    End Sub
	''' <summary>
	''' Despite the name, this only deletes: it looks up the first EFBP row whose name matches and
	''' removes it, and does nothing when there is no match.
	''' </summary>
	Public Sub SetDelete_EFBPProfile(ByVal theProfileName As String)
		'Manages the addition and deletion of Processor Profiles
		
		' Declares variables
		Dim recordObj As Recordset
		Dim connString As String
		
		'Opens up db connections
		recordObj = New Recordset
		connString = getDBConnection
		
		' Opens Profiles Recordset returning Profile names
		recordObj.Open("EFBP", connString, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)
		
		' Finds Profile Name
		recordObj.Find("[EFBP Profile Name] = '" + Replace(theProfileName, "'", "''") + "'")
		' Find leaves the cursor at EOF when no row matches, so EOF being False means the cursor
		' is on the matching row.
		If recordObj.EOF = False Then
			' Profile already exists - Delete Existing profile
			recordObj.Delete()
			' With adLockBatchOptimistic the Delete is only held in the Recordset until
			' UpdateBatch sends it to the database; closing without this call would drop the
			' deletion.
			recordObj.UpdateBatch()
		End If
		recordObj.Close()
		recordObj = Nothing
	End Sub
	''' <summary>
	''' Reloads theAlphaProfiles from the AlphaProfiles table, keeping ID, Type and Name in three
	''' parallel arrays indexed 0 to Count-1.
	''' </summary>
	Public Sub getAlphaProfiles()
        Dim recordObj As Recordset
        Dim connString As String

		' Opens up db connections
		recordObj = New Recordset
		connString = getDBConnection

        ' Opens Recordset of Alpha Profiles
		recordObj.Open("AlphaProfiles", connString, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdTable)
		
		' Initializes Alpha Profiles structure
		theAlphaProfiles.ID = Nothing
		theAlphaProfiles.Name = Nothing
		theAlphaProfiles.Type = Nothing
		' After the arrays are cleared, the whole shared variable is reset to its defaults so no
		' value from an earlier load survives.
		theAlphaProfiles = Nothing
		theAlphaProfiles.Count = 0
		' The arrays start with one slot (upper bound 0) even for an empty table, so callers must
		' go by Count and not by array length.
		ReDim theAlphaProfiles.ID(theAlphaProfiles.Count)
		ReDim theAlphaProfiles.Type(theAlphaProfiles.Count)
		ReDim theAlphaProfiles.Name(theAlphaProfiles.Count)
		
		' A static cursor reports a real RecordCount, so an empty table skips the loading and
		' leaves Count at 0.
		If recordObj.RecordCount > 0 Then
			recordObj.MoveFirst()
			theAlphaProfiles.ID(theAlphaProfiles.Count) = recordObj.Fields("ProfileID").Value
			theAlphaProfiles.Type(theAlphaProfiles.Count) = recordObj.Fields("ProfileType").Value
			theAlphaProfiles.Name(theAlphaProfiles.Count) = recordObj.Fields("ProfileName").Value
			theAlphaProfiles.Count = theAlphaProfiles.Count + 1
			recordObj.MoveNext()
			
			' Each further row grows the arrays by one before writing at index Count. With three
			' rows: row 1 goes to index 0 (Count 1), row 2 to index 1 (Count 2), row 3 to index 2
			' (Count 3), ending with arrays of length 3.
			Do Until recordObj.EOF
				ReDim Preserve theAlphaProfiles.ID(theAlphaProfiles.Count)
				ReDim Preserve theAlphaProfiles.Type(theAlphaProfiles.Count)
				ReDim Preserve theAlphaProfiles.Name(theAlphaProfiles.Count)
				theAlphaProfiles.ID(theAlphaProfiles.Count) = recordObj.Fields("ProfileID").Value
				theAlphaProfiles.Type(theAlphaProfiles.Count) = recordObj.Fields("ProfileType").Value
				theAlphaProfiles.Name(theAlphaProfiles.Count) = recordObj.Fields("ProfileName").Value
				theAlphaProfiles.Count = theAlphaProfiles.Count + 1
				recordObj.MoveNext()
			Loop 
		End If
		recordObj.Close()
		recordObj = Nothing
	End Sub
	''' <summary>
	''' Reloads theAlphaRecords from the AlphaRecords table in the same way as getAlphaProfiles,
	''' with ID, Prefix and BeginNumber as parallel arrays indexed 0 to Count-1.
	''' </summary>
	Public Sub getAlphaRecords()
		' Retrieves all Alpha Records
		
		' declare variables
		Dim recordObj As Recordset
		Dim connString As String
		
		' Opens up db connections
		recordObj = New Recordset
		connString = getDBConnection
		
		' Opens Recordset of Alpha Records
		recordObj.Open("AlphaRecords", connString, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdTable)
		
		' Initializes Alpha Records structure
		theAlphaRecords.BeginNumber = Nothing
		theAlphaRecords.ID = Nothing
		theAlphaRecords.Prefix = Nothing
		theAlphaRecords = Nothing
		theAlphaRecords.Count = 0
		ReDim theAlphaRecords.ID(theAlphaRecords.Count)
		ReDim theAlphaRecords.Prefix(theAlphaRecords.Count)
		ReDim theAlphaRecords.BeginNumber(theAlphaRecords.Count)

        ' The first row fills the slot made by the initial ReDim; each row after it grows all
        ' three arrays by one, keeping their lengths equal to Count.
        If recordObj.RecordCount > 0 Then
            recordObj.MoveFirst()
            theAlphaRecords.ID(theAlphaRecords.Count) = recordObj.Fields("ProfileID").Value
            theAlphaRecords.Prefix(theAlphaRecords.Count) = recordObj.Fields("AlphaPrefix").Value
            theAlphaRecords.BeginNumber(theAlphaRecords.Count) = recordObj.Fields("BeginNumber").Value
            theAlphaRecords.Count = theAlphaRecords.Count + 1
            recordObj.MoveNext()

            Do Until recordObj.EOF
                ReDim Preserve theAlphaRecords.ID(theAlphaRecords.Count)
                ReDim Preserve theAlphaRecords.Prefix(theAlphaRecords.Count)
                ReDim Preserve theAlphaRecords.BeginNumber(theAlphaRecords.Count)
                theAlphaRecords.ID(theAlphaRecords.Count) = recordObj.Fields("ProfileID").Value
                theAlphaRecords.Prefix(theAlphaRecords.Count) = recordObj.Fields("AlphaPrefix").Value
                theAlphaRecords.BeginNumber(theAlphaRecords.Count) = recordObj.Fields("BeginNumber").Value
                theAlphaRecords.Count = theAlphaRecords.Count + 1
                recordObj.MoveNext()
            Loop
        End If
        recordObj.Close()
        recordObj = Nothing
	End Sub
	''' <summary>
	''' Returns every EFBP profile name in table order as one string, each name followed by a pipe;
	''' an empty table returns an empty string.
	''' </summary>
	Public Function getEFBPProfileList() As String
        Dim theList As String
		Dim recordObj As Recordset
		Dim connString As String
		
		recordObj = New Recordset
		theList = ""
		
		' Opens up db connections
		connString = getDBConnection
		
		' Opens Profiles Recordset returning Profile names
		recordObj.Open("EFBP", connString, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdTable)
		Do Until recordObj.EOF
			' The separator is added after every name, so two profiles A and B give "A|B|" with a
			' trailing pipe that a caller splitting the text will see as one extra empty item.
			theList = theList & recordObj.Fields("EFBP Profile Name").Value & "|"
			recordObj.MoveNext()
		Loop 
		recordObj.Close()
		recordObj = Nothing
		getEFBPProfileList = theList
	End Function
	''' <summary>
	''' Looks up the first EFBP row whose name equals theEFBPProfileName and copies its columns into
	''' an EFBPParameters value field by field.
	''' </summary>
	Public Function getEFBPProfile(ByVal theEFBPProfileName As String) As EFBPParameters
		' returns the EFBP profile with the name theEFBPProfileName
		
		' Declares variables
		Dim recordObj As Recordset
		Dim theProfile As EFBPParameters
		Dim connString As String
		
        recordObj = New Recordset
		' Starting from Nothing means that when no row matches, every member keeps its default
		' value in the structure that is returned.
		theProfile = Nothing
		
		connString = getDBConnection
		' Opens Profiles Recordset returning Profile names
		recordObj.Open("EFBP", connString, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdTable)
		
		' Finds Profile Name matching the one that is passed in
		recordObj.Find("[EFBP Profile Name] = '" + Replace(theEFBPProfileName, "'", "''") + "'")
		
		' Column names contain spaces and must match the EFBP table exactly; a renamed column
		' would make the Fields lookup fail at run time.
		If recordObj.EOF = False Then
			theProfile.ProfileName = recordObj.Fields("EFBP Profile Name").Value
			theProfile.Process2File = recordObj.Fields("Process To File").Value
			theProfile.NumDecimalPlaces = recordObj.Fields("Number of Decimal Places").Value
			theProfile.ComputeStdError = recordObj.Fields("Compute Standard Error").Value
			theProfile.ComputeCurvRefrac = recordObj.Fields("Compute Curvature and Refraction").Value
			theProfile.Robust = recordObj.Fields("Robust").Value
			theProfile.FlagDist = recordObj.Fields("Flag Distances Above").Value
			theProfile.FlagAngle = recordObj.Fields("Flag Angles Above").Value
			theProfile.FlagElevDiff = recordObj.Fields("Flag Elevation Differences Above").Value
			theProfile.ErrorEstMethod = recordObj.Fields("Error Estimate Method").Value
			theProfile.SetupError = recordObj.Fields("Setup Error").Value
			theProfile.AddOnDistConst = recordObj.Fields("Add-On Distance Constant").Value
			theProfile.AddOnDistPPM = recordObj.Fields("Add-On Distance PPM").Value
			theProfile.AddOnHorizAngle = recordObj.Fields("Add-On Horizontal Angle").Value
			theProfile.AddOnAzimuth = recordObj.Fields("Add-On Azimuth").Value
			theProfile.AddOnDiffLevelConst = recordObj.Fields("Add-On Differential Leveling Constant").Value
			theProfile.AddOnTrigLevelConst = recordObj.Fields("Add-On Trigonometric Elevation Difference Constant").Value
			theProfile.AddOnTrigLevelPPM = recordObj.Fields("Add-On Trigonometric Elevation Difference PPM").Value
			theProfile.UserDefDistConst = recordObj.Fields("User Defined Distance Constant").Value
			theProfile.UserDefDistPPM = recordObj.Fields("User Defined Distance PPM").Value
			theProfile.UserDefHorizAngle = recordObj.Fields("User Defined Horizontal Angle").Value
			theProfile.UserDefAzimuth = recordObj.Fields("User Defined Azimuth").Value
			theProfile.UserDefDiffLevel = recordObj.Fields("User Defined Differential Leveling Constant").Value
			theProfile.UserDefTrigLevelConst = recordObj.Fields("User Defined Trigonometric Elevation Difference Constant").Value
        End If
		recordObj.Close()
		recordObj = Nothing
        ' The result is returned only after the Recordset is closed, because all values were
        ' already copied out of the row.
        getEFBPProfile = theProfile
	End Function
	''' <summary>
	''' Returns the ElevRanges row whose RangeID equals theRange, or an unfilled structure when
	''' there is none.
	''' </summary>
	Public Function getElevRanges(ByVal theRange As Integer) As ElevRanges
		' Retrieves all Elevation Ranges
		
		' declare variables
		Dim recordObj As Recordset
		Dim theElevRange As ElevRanges
		Dim connString As String
		
		' Opens up db connections
		recordObj = New Recordset
		theElevRange = Nothing
        connString = getDBConnection
		
		' Opens Recordset of Ranges
		recordObj.Open("ElevRanges", connString, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdTable)
		
		' theRange is an Integer, so the criterion needs no quoting; e.g. 3 gives the text
		' "[RangeID] = 3".
		recordObj.Find("[RangeID] = " & theRange)
		If recordObj.EOF = False Then
			theElevRange.RangeID = recordObj.Fields("RangeID").Value
			theElevRange.RangeLow = recordObj.Fields("RangeLow").Value
			theElevRange.RangeHigh = recordObj.Fields("RangeHigh").Value
			theElevRange.RangeColor = recordObj.Fields("RangeColor").Value
		End If
		recordObj.Close()
		recordObj = Nothing
		' When Find reaches EOF none of the four members are set, so a missing range comes back
		' with every member at its default value.
		getElevRanges = theElevRange
	End Function
#End Region
End Module
