' Creates the Settings table through ADOX and seeds a new database with default rows for alpha
' profiles, alpha records, an EFBP profile and elevation ranges. createSettingsTable defines the
' columns and primary key, attaches the table to the caller's catalog, and only then sets column
' descriptions and Jet validation rules, adding one last column at the end. The insert routines
' each build fixed values and pass them to SetInsert_ helpers. insertDefaultAlphaProfiles also
' resets and regrows the shared theAlphaProfiles arrays so that each has a slot at index Count
' before every insert call.
Option Strict Off
Option Explicit On
Imports System.Drawing.Color
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Partial Module modSettings

#Region "Dimensions"

    'Settings variables
#End Region

#Region "Create"

    ''' <summary>
    ''' Builds the whole Settings schema in one pass against the caller's open catalog. The order
    ''' matters: columns and key are defined on a detached table, the table is then bound and
    ''' appended, and descriptions and validation rules are set afterwards.
    ''' </summary>
    Private Sub createSettingsTable(ByRef theCatalog As ADOX.Catalog)
        Dim theKey As ADOX.Key
        Dim theTable As ADOX.Table

        theTable = New ADOX.Table
        theKey = New ADOX.Key

        'Settings Table
        theTable.Name = "Settings"
        ' The profile name is the only key column, so it can hold at most 50 characters. A record
        ' with a missing or repeated name cannot be stored.
        theTable.Columns.Append("Settings Profile Name", ADOX.DataTypeEnum.adVarWChar, 50)
        ' For fixed-size types such as adSmallInt, adInteger, adSingle and adBoolean, ADOX ignores
        ' the defined size, so the 0 passed here has no effect. Only the adVarWChar widths (12,
        ' 32, 50, 255) limit what can be stored. Colors are held in 32-bit adInteger columns, and
        ' sizes that may be fractional use adSingle.
        theTable.Columns.Append("Point Size", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Point Color", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Point Symbol", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Line Thickness", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Line Color", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Line Type", ADOX.DataTypeEnum.adVarWChar, 12)
        theTable.Columns.Append("Geom Point Size", ADOX.DataTypeEnum.adSingle, 0)
        theTable.Columns.Append("Geom Point Symbol", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Geom Point Color", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Text Size", ADOX.DataTypeEnum.adSingle, 0)
        theTable.Columns.Append("Text Font", ADOX.DataTypeEnum.adVarWChar, 32)
        theTable.Columns.Append("Text Color", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Chain Thickness", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Chain Type", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Chain Color", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Points Display PName", ADOX.DataTypeEnum.adBoolean, 0)
        theTable.Columns.Append("Points Display Selection", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Chains Display Selection", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("PNames Display Selection", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Use Current Settings", ADOX.DataTypeEnum.adBoolean, 0)
        theTable.Columns.Append("Minimum Font Zoom", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Maximum Font Zoom", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Maximum Font Size", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Minimum Point Zoom", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Maximum Point Zoom", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Background Color", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Tracer Color", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Zoom Increment", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Pan Increment", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Default Import Directory", ADOX.DataTypeEnum.adVarWChar, 255)
        theTable.Columns.Append("Default Archive Directory", ADOX.DataTypeEnum.adVarWChar, 255)
        theTable.Columns.Append("Default Jobs Directory", ADOX.DataTypeEnum.adVarWChar, 255)
        theTable.Columns.Append("Default Export Directory", ADOX.DataTypeEnum.adVarWChar, 255)
        theTable.Columns.Append("Default Prewash File", ADOX.DataTypeEnum.adVarWChar, 255)
        theTable.Columns.Append("Default EFBP Profile Name", ADOX.DataTypeEnum.adVarWChar, 50)
        theTable.Columns.Append("Prewash On Import", ADOX.DataTypeEnum.adBoolean, 0)
        theTable.Columns.Append("Display Converted Files", ADOX.DataTypeEnum.adBoolean, 0)
        theTable.Columns.Append("Tags Help File", ADOX.DataTypeEnum.adVarWChar, 255)
        theTable.Columns.Append("Alignment Color", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Alignment Line Style", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Alignment Line Weight", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Alignment PI Symbol", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Alignment PCPT Symbol", ADOX.DataTypeEnum.adSmallInt, 0)
        theTable.Columns.Append("Alignment Symbol Scale", ADOX.DataTypeEnum.adSingle, 0)
        theTable.Columns.Append("Alignment Annotation Font", ADOX.DataTypeEnum.adVarWChar, 32)
        theTable.Columns.Append("Alignment Annotation Scale", ADOX.DataTypeEnum.adInteger, 0)
        theTable.Columns.Append("Alignment Major Tic Length", ADOX.DataTypeEnum.adSingle, 0)
        theTable.Columns.Append("Alignment Major Tic Spacing", ADOX.DataTypeEnum.adSingle, 0)
        theTable.Columns.Append("Alignment Minor Tic Length", ADOX.DataTypeEnum.adSingle, 0)
        theTable.Columns.Append("Alignment Minor Tic Spacing", ADOX.DataTypeEnum.adSingle, 0)
        theTable.Columns.Append("XML Created By", ADOX.DataTypeEnum.adVarWChar, 255)
        theTable.Columns.Append("XML Email Address", ADOX.DataTypeEnum.adVarWChar, 255)
        theTable.Columns.Append("XML Company", ADOX.DataTypeEnum.adVarWChar, 255)
        theTable.Columns.Append("XML Company URL", ADOX.DataTypeEnum.adVarWChar, 255)
        theTable.Columns.Append("Password", ADOX.DataTypeEnum.adVarWChar, 32)
        theTable.Columns.Append("RenderingMethod", ADOX.DataTypeEnum.adSmallInt, 0)
        ' ViewRotationStep is a 16-bit integer, so rotation steps stored here are whole numbers,
        ' even though its description speaks of decimal degrees.
        theTable.Columns.Append("ViewRotationStep", ADOX.DataTypeEnum.adSmallInt, 0)

        'create primary key
        theKey.Name = "PKEY_Settings"
        ' The single-column primary key on the profile name makes Jet reject a second row with the
        ' same name and any row whose name is null.
        theKey.Type = ADOX.KeyTypeEnum.adKeyPrimary
        theKey.Columns.Append("Settings Profile Name")
        theTable.Keys.Append(theKey)

        'Connect table to database
        theTable.ParentCatalog = theCatalog
        ' Appending creates the physical table in the database. From here on, property changes on
        ' the columns are written to the live table, not to a detached definition.
        theCatalog.Tables.Append(theTable)

        'Add Field Descriptions
        theTable.Columns("Settings Profile Name").Properties("Description").Value = "Unique name used to identify a settings profile"
        theTable.Columns("Point Size").Properties("Description").Value = "Size used to draw points on the screen"
        ' Jet checks a column validation rule on every insert and update. A value that fails is
        ' refused, and the paired Validation Text is returned as the error message, so each rule
        ' and its text are set together.
        theTable.Columns("Point Size").Properties("Jet OLEDB:Column Validation Rule").Value = "<= 20"
        theTable.Columns("Point Size").Properties("Jet OLEDB:Column Validation Text").Value = "Point size must be an integer less than 20"
        theTable.Columns("Point Color").Properties("Description").Value = "Color used to draw points on screen"
        theTable.Columns("Point Symbol").Properties("Description").Value = "Symbol used to draw points on the screen"
        ' The range is inclusive at both ends. A symbol of 0 or 8 is accepted, and 9 or -1 is
        ' rejected.
        theTable.Columns("Point Symbol").Properties("Jet OLEDB:Column Validation Rule").Value = ">= 0 AND <= 8"
        theTable.Columns("Point Symbol").Properties("Jet OLEDB:Column Validation Text").Value = "Point symbol must be an integer less than or equal to 8"
        theTable.Columns("Line Thickness").Properties("Description").Value = "Line thickness used to draw lines on the screen"
        theTable.Columns("Line Thickness").Properties("Jet OLEDB:Column Validation Rule").Value = "<= 10"
        theTable.Columns("Line Thickness").Properties("Jet OLEDB:Column Validation Text").Value = "Line Thickness must be an integer less than 10"
        theTable.Columns("Line Color").Properties("Description").Value = "Color used to draw lines on screen"
        theTable.Columns("Line Type").Properties("Description").Value = "Linetype used to draw lines on the screen"
        theTable.Columns("Geom Point Size").Properties("Description").Value = "Size used to draw points on the screen"
        theTable.Columns("Geom Point Size").Properties("Jet OLEDB:Column Validation Rule").Value = "<= 20"
        theTable.Columns("Geom Point Size").Properties("Jet OLEDB:Column Validation Text").Value = "Point Size must be an integer less than 20"
        theTable.Columns("Geom Point Symbol").Properties("Description").Value = "Symbol used to draw points on the screen"
        theTable.Columns("Geom Point Symbol").Properties("Jet OLEDB:Column Validation Rule").Value = ">= 0 AND <= 8"
        theTable.Columns("Geom Point Symbol").Properties("Jet OLEDB:Column Validation Text").Value = "Point symbol must be an integer less than or equal to 8"
        theTable.Columns("Geom Point Color").Properties("Description").Value = "Color used to draw points on screen"
        theTable.Columns("Text Size").Properties("Description").Value = "Text Size used to draw text on the screen"
        theTable.Columns("Text Size").Properties("Jet OLEDB:Column Validation Rule").Value = "<= 20"
        theTable.Columns("Text Size").Properties("Jet OLEDB:Column Validation Text").Value = "Text Size must be an integer less than 20"
        theTable.Columns("Text Font").Properties("Description").Value = "Font used to draw text on the screen"
        theTable.Columns("Text Color").Properties("Description").Value = "Color used to draw text on screen"
        theTable.Columns("Chain Thickness").Properties("Description").Value = "Chain thickness used to draw lines on the screen"
        theTable.Columns("Chain Thickness").Properties("Jet OLEDB:Column Validation Rule").Value = "<= 10"
        theTable.Columns("Chain Thickness").Properties("Jet OLEDB:Column Validation Text").Value = "Chain Thickness must be an integer less than 10"
        theTable.Columns("Chain Type").Properties("Description").Value = "Linetype used to draw lines on the screen"
        theTable.Columns("Chain Color").Properties("Description").Value = "Color used to draw lines on screen"
        theTable.Columns("Points Display PName").Properties("Description").Value = "Toggle to display point names with Points"
        theTable.Columns("Points Display Selection").Properties("Description").Value = "Display option for points - All Points (1), By Point Number(2), By Feature Code(3)"
        ' The accepted codes match the three options listed in the description: 1 passes, and 0 or
        ' 4 is rejected.
        theTable.Columns("Points Display Selection").Properties("Jet OLEDB:Column Validation Rule").Value = ">=1 AND <= 3"
        theTable.Columns("Points Display Selection").Properties("Jet OLEDB:Column Validation Text").Value = "Point Display option must be integer 1, 2, or 3"
        theTable.Columns("Chains Display Selection").Properties("Description").Value = "Display option for chains - All Chains (1), By Chain Number(2), By Feature Code(3)"
        theTable.Columns("Chains Display Selection").Properties("Jet OLEDB:Column Validation Rule").Value = ">=1 AND <= 3"
        theTable.Columns("Chains Display Selection").Properties("Jet OLEDB:Column Validation Text").Value = "Chain Display option must be integer 1, 2, or 3"
        theTable.Columns("PNames Display Selection").Properties("Description").Value = "Display option for point names - All Point Names (1), By Graphic Selection(2), By Point Number(3), By Feature Code(4)"
        ' Point names have a fourth display option, so this rule allows 1 through 4, one wider
        ' than the points and chains rules above.
        theTable.Columns("PNames Display Selection").Properties("Jet OLEDB:Column Validation Rule").Value = ">=1 AND <= 4"
        theTable.Columns("PNames Display Selection").Properties("Jet OLEDB:Column Validation Text").Value = "Point Name Display option must be integer 1, 2, 3, or 4"
        theTable.Columns("Use Current Settings").Properties("Description").Value = "Toggle to use current settings for Points, Chains, Text"
        theTable.Columns("Minimum Font Zoom").Properties("Description").Value = "Minimum Zoom for Font Display"
        theTable.Columns("Maximum Font Zoom").Properties("Description").Value = "Scale for font size"
        theTable.Columns("Maximum Font Size").Properties("Description").Value = "Maximum Font size"
        theTable.Columns("Minimum Point Zoom").Properties("Description").Value = "Minimum Zoom for Point Display"
        theTable.Columns("Maximum Point Zoom").Properties("Description").Value = "Scale for point size"
        theTable.Columns("Default Import Directory").Properties("Description").Value = "Directory to suggest/use as a default for importing files"
        theTable.Columns("Default Archive Directory").Properties("Description").Value = "Directory to suggest/use as a default for archive files"
        theTable.Columns("Default Jobs Directory").Properties("Description").Value = "Directory to suggest/use as a default for job files"
        theTable.Columns("Default Export Directory").Properties("Description").Value = "Directory to suggest/use as a default for exporting files"
        theTable.Columns("Default Prewash File").Properties("Description").Value = "File to suggest/use for the prewash routine"
        theTable.Columns("Default EFBP Profile Name").Properties("Description").Value = "EFBP Profile to suggest/use for EFBP"
        theTable.Columns("Background Color").Properties("Description").Value = "Background color used for the graphics screen"
        theTable.Columns("Tracer Color").Properties("Description").Value = "Tracer color used for the graphics screen"
        theTable.Columns("Zoom Increment").Properties("Description").Value = "Percentage of the screen area used for zoom functions"
        ' Stored as a whole percentage from 1 to 100 inclusive. For example, 25 passes, while 0
        ' and 101 are rejected with the text below.
        theTable.Columns("Zoom Increment").Properties("Jet OLEDB:Column Validation Rule").Value = ">= 1 AND <= 100"
        theTable.Columns("Zoom Increment").Properties("Jet OLEDB:Column Validation Text").Value = "Zoom Increment must be between 1% and 100%"
        theTable.Columns("Pan Increment").Properties("Description").Value = "Percentage of the screen area used for pan functions"
        theTable.Columns("Pan Increment").Properties("Jet OLEDB:Column Validation Rule").Value = ">= 1 AND <= 100"
        theTable.Columns("Pan Increment").Properties("Jet OLEDB:Column Validation Text").Value = "Pan Increment must be between 1% and 100%"
        theTable.Columns("Prewash On Import").Properties("Description").Value = "Determines if a all project files will be prewashed before being imported"
        theTable.Columns("Display Converted Files").Properties("Description").Value = "Determines if a converted/created file is displayed in a text editor"
        theTable.Columns("Tags Help File").Properties("Description").Value = "Tags Help File to use with Prewash"
        theTable.Columns("Alignment Color").Properties("Description").Value = "Color used to draw Alignments on screen"
        theTable.Columns("Alignment Line Style").Properties("Description").Value = "Linetype used to draw Alignments on the screen"
        theTable.Columns("Alignment Line Weight").Properties("Description").Value = "Line weight used to draw alignments on the screen"
        theTable.Columns("Alignment Line Weight").Properties("Jet OLEDB:Column Validation Rule").Value = "<= 10"
        theTable.Columns("Alignment Line Weight").Properties("Jet OLEDB:Column Validation Text").Value = "Alignment line weight must be an integer less than 10"
        theTable.Columns("Alignment PI Symbol").Properties("Description").Value = "Symbol used to draw Alignment PI's on screen"
        theTable.Columns("Alignment PCPT Symbol").Properties("Description").Value = "Symbol used to draw Alignment PCPT's on screen"
        theTable.Columns("Alignment Symbol Scale").Properties("Description").Value = "Scale used to draw Alignment symbols on screen"
        theTable.Columns("Alignment Annotation Font").Properties("Description").Value = "Font used to draw Alignment annotation on screen"
        theTable.Columns("Alignment Annotation Scale").Properties("Description").Value = "Scale used to draw Alignment annotation on screen"
        theTable.Columns("Alignment Major Tic Length").Properties("Description").Value = "Tic Length used to draw Alignment annotation on screen"
        theTable.Columns("Alignment Major Tic Spacing").Properties("Description").Value = "Tic Spacing used to draw Alignment annotation on screen"
        theTable.Columns("Alignment Minor Tic Length").Properties("Description").Value = "Tic Length used to draw Alignment annotation on screen"
        theTable.Columns("Alignment Minor Tic Spacing").Properties("Description").Value = "Tic spacing used to draw Alignment annotation on screen"
        theTable.Columns("XML Created By").Properties("Description").Value = "XML Export information"
        theTable.Columns("XML Email Address").Properties("Description").Value = "XML Export information"
        theTable.Columns("XML Company").Properties("Description").Value = "XML Export information"
        theTable.Columns("XML Company URL").Properties("Description").Value = "XML Export information"
        theTable.Columns("Password").Properties("Description").Value = "Password for Feature Codes"
        theTable.Columns("RenderingMethod").Properties("Description").Value = "Rendering Method - Off, Constant, Transparent, Elevation Color"
        theTable.Columns("ViewRotationStep").Properties("Description").Value = "Rotation increment in decimal degrees"

        'Add Field(s)
        theTable.Columns.Append("Show Class Tag", ADOX.DataTypeEnum.adBoolean, 0)

        'Clean Up
        theTable = Nothing
        theKey = Nothing
    End Sub

#End Region

#Region "Insert Defaults"

    ''' <summary>
    ''' Rebuilds the in-memory alpha profile list from empty and inserts one default point profile
    ''' and one default chain profile. Before each SetInsert_AlphaProfile call, every array gets a
    ''' slot at index Count, and Count is raised only after the call.
    ''' </summary>
    Private Sub insertDefaultAlphaProfiles()
        Dim theResult As Integer

        'Reset the profiles
        Erase theAlphaProfiles.ID
        Erase theAlphaProfiles.Name
        Erase theAlphaProfiles.Type
        theAlphaProfiles = New AlphaProfiles
        theAlphaProfiles.Count = 0

        'Default point profile
        ReDim Preserve theAlphaProfiles.ID(theAlphaProfiles.Count)
        ReDim Preserve theAlphaProfiles.Type(theAlphaProfiles.Count)
        ReDim Preserve theAlphaProfiles.Name(theAlphaProfiles.Count)
        ' "P" marks the point profile. Both defaults share the name "Default" and differ only by
        ' this type code.
        theResult = SetInsert_AlphaProfile("P", "Default")
        theAlphaProfiles.Count = theAlphaProfiles.Count + 1

        'Default chain profile
        ReDim Preserve theAlphaProfiles.ID(theAlphaProfiles.Count)
        ReDim Preserve theAlphaProfiles.Type(theAlphaProfiles.Count)
        ReDim Preserve theAlphaProfiles.Name(theAlphaProfiles.Count)
        theResult = SetInsert_AlphaProfile("C", "Default")
        theAlphaProfiles.Count = theAlphaProfiles.Count + 1
    End Sub

    ''' <summary>
    ''' Seeds two alpha records with first arguments 0 and 1. Their codes and numbers are fixed
    ''' here, so any change alters what every newly created database starts with.
    ''' </summary>
    Private Sub insertDefaultAlphaRecords()
        SetInsert_AlphaRecord(0, "CP", 1)
        SetInsert_AlphaRecord(1, "FL", 100)
    End Sub

    ''' <summary>
    ''' Fills one EFBP parameter set with built-in values and stores it under the name "Default".
    ''' The name has to fit the 50-character "Default EFBP Profile Name" column in Settings if that
    ''' column refers to it.
    ''' </summary>
    Private Sub insertDefaultEFBPProfile()
        Dim theProfile As modCydedor.EFBPParameters

        theProfile.ProfileName = "Default"
        ' Process2File is given a fixed string that is stored exactly as written.
        theProfile.Process2File = "XYZ"
        theProfile.NumDecimalPlaces = 4
        theProfile.ComputeStdError = False
        theProfile.ComputeCurvRefrac = True
        theProfile.Robust = False
        ' The three flag thresholds are stored as given: 0.02 for distance, 30 for angle and 5 for
        ' elevation difference. No unit conversion happens in this routine.
        theProfile.FlagDist = 0.02
        theProfile.FlagAngle = 30
        theProfile.FlagElevDiff = 5
        ' ErrorEstMethod is set to "Add-Ons", yet both the AddOn group and the UserDef group are
        ' filled below. The stored profile therefore carries a complete set of values for each
        ' group.
        theProfile.ErrorEstMethod = "Add-Ons"
        theProfile.SetupError = 0.005
        theProfile.AddOnDistConst = 0.1
        theProfile.AddOnDistPPM = 10
        theProfile.AddOnHorizAngle = 8
        theProfile.AddOnAzimuth = 0.1
        theProfile.AddOnTrigLevelConst = 0.015
        theProfile.AddOnTrigLevelPPM = 200
        theProfile.AddOnDiffLevelConst = 0.01
        theProfile.UserDefDistConst = 0.02
        theProfile.UserDefDistPPM = 10
        theProfile.UserDefHorizAngle = 10
        theProfile.UserDefAzimuth = 0.1
        theProfile.UserDefTrigLevelConst = 0.02
        theProfile.UserDefDiffLevel = 0.01
        ' All fields are assigned before this single call, so the stored row reflects the complete
        ' set above.
        SetInsert_EFBPProfile(theProfile)
    End Sub

    ''' <summary>
    ''' Inserts ten elevation range rows, numbered 1 through 10. Each starts with a zero-width range
    ''' and a white color.
    ''' </summary>
    Private Sub insertDefaultElevRanges()
        Dim i As Integer

        For i = 1 To 10
            ' A variable declared inside a VB loop without an initializer keeps its value from the
            ' previous pass. Every field assigned here is rewritten on each pass, so no values
            ' carry over between rows.
            Dim theRange As ElevRanges
            ' RangeID follows the loop counter, so the IDs run from 1 to 10 inclusive with no
            ' gaps.
            theRange.RangeID = i
            ' Low and high are both 0, so every range begins with the same empty span until it is
            ' edited.
            theRange.RangeLow = 0
            theRange.RangeHigh = 0
            ' ColorTranslator.ToOle turns white into its OLE color integer, 16777215, and ToString
            ' stores it as the text "16777215" rather than as a number.
            theRange.RangeColor = ColorTranslator.ToOle(Color.White).ToString()
            ' Each pass writes one row straight away, so ten separate insert calls are made.
            SetInsert_ElevRanges(theRange)
        Next i
    End Sub

#End Region

End Module
