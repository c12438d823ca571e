' Brings the program's Jet database up to the table and column layout the program expects, and
' declares public fields for the current point and chain display choices, alpha profiles and
' elevation ranges. getDBConnection builds the connection string that SetCheck_DBSettings hands to
' an ADOX catalog. The catalog then checks the Settings, AlphaProfiles, ElevRanges, Export_Filters
' and SDMS_Tags tables in that order, creating each missing one and, for most of them, filling in
' default rows. Between the Settings and AlphaProfiles checks it adds missing Settings columns and
' drops four obsolete ones. Each step tests before it changes anything, so a repeat call only adds
' what the tests report as missing.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADOX
Partial Module modSettings
    Private columnName As New ArrayList
    ''' <summary>
    ''' These public fields hold the program's current point and chain profile, selection and prefix
    ''' choices; SetCheck_DBSettings neither reads nor writes them.
    ''' </summary>
    Public theCurrentPointAlphaProfile As Integer
    Public theCurrentChainAlphaProfile As Integer
    Public theCurrentPointSelection As Integer
    Public theCurrentChainSelection As Integer
    Public theCurrentPointPrefix As String
    Public theCurrentChainPrefix As String
    Public theCurrentPointAlphaPrefix As CurrentPointPrefix
    Public theCurrentChainAlphaPrefix As CurrentChainPrefix
    Public theAlphaProfiles As AlphaProfiles
    Public theAlphaRecords As AlphaRecords
    ''' <summary>
    ''' Declared with upper bound 9, so it holds ten ElevRanges entries, indexes 0 through 9.
    ''' </summary>
    Public theElevRanges(9) As ElevRanges
    Public bPassword As Boolean

    ''' <summary>
    ''' Builds an OLE DB connection string for the Jet 4.0 provider whose data source is sdmsp.mdb
    ''' in the directory the running executable was loaded from. The path is joined with a single
    ''' backslash, so the database must sit beside the executable. SetCheck_DBSettings opens its
    ''' catalog with this string.
    ''' </summary>
    Public Function getDBConnection() As String
        getDBConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\sdmsp.mdb"
    End Function
	
	''' <summary>
	''' Opens a catalog on the database, makes sure every table exists and that Settings has the
	''' expected columns, then closes the connection. Tables are created before any default rows are
	''' inserted. Every lookup of Tables("Settings") below depends on the first check having created
	''' that table when it was absent.
	''' </summary>
	Public Sub SetCheck_DBSettings()
		Dim dbStructure As ADOX.Catalog
		Dim tblPt As ADOX.Table
		Dim sConnect As String
		Dim bFound As Boolean
		
		dbStructure = New ADOX.Catalog
		tblPt = New ADOX.Table
		
		'UPGRADE_WARNING: Couldn't resolve default property of object getDBConnection(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object dbStructure.ActiveConnection. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		sConnect = getDBConnection()
		' Setting the connection from a string makes the catalog open its own connection through
		' the Jet provider, and every table lookup and structural change below goes through it. If
		' the database file cannot be opened, the exception surfaces here and no check runs.
		dbStructure.let_ActiveConnection(sConnect)
		
		' Each table check resets this flag, scans the catalog's table names and stops at the
		' first name that equals the wanted one.
		bFound = False
		'UPGRADE_WARNING: Couldn't resolve default property of object dbStructure.Tables(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		For	Each tblPt In dbStructure.Tables
			'UPGRADE_WARNING: Couldn't resolve default property of object tblPt.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If tblPt.Name = "Settings" Then
				bFound = True
				Exit For
			End If
		Next tblPt
		' When the Settings table is absent, it is created and then given its default profile row,
		' in that order, because the insert needs the table. The column checks below still run
		' afterwards.
		If bFound = False Then
			Call createSettingsTable(dbStructure)
			Call insertDefaultSettingsProfile()
		End If
		' Each block below adds one Settings column only when findSettingsColumn reports it
		' absent, so a database made by an older layout gains only the columns it lacks and keeps
		' existing data. A new block follows the same pattern of append first, then set properties
		' by column name.
		If findSettingsColumn("Point Symbol") = False Then
            ' Appending to a table that already belongs to the catalog adds the column to the
            ' database at once, which is why its properties can be set on the lines that follow.
            dbStructure.Tables("Settings").Columns.Append("Point Symbol", DataTypeEnum.adSmallInt)
            dbStructure.Tables("Settings").Columns("Point Symbol").Properties("Description").Value = "Symbol used to draw points on the screen"
            ' Jet enforces this rule on every saved value: 0 through 8 are accepted, while 9 or -1
            ' is rejected and the validation text below is shown.
            dbStructure.Tables("Settings").Columns("Point Symbol").Properties("Jet OLEDB:Column Validation Rule").Value = ">= 0 AND <= 8"
            dbStructure.Tables("Settings").Columns("Point Symbol").Properties("Jet OLEDB:Column Validation Text").Value = "Point symbol must be an integer less than or equal to 8"
		End If
		
		If findSettingsColumn("Geom Point Size") = False Then
            dbStructure.Tables("Settings").Columns.Append("Geom Point Size", DataTypeEnum.adSingle)
            dbStructure.Tables("Settings").Columns("Geom Point Size").Properties("Description").Value = "Size used to draw points on the screen"
            ' The rule has only an upper bound on a single-precision value, so 20 and 20.0 pass,
            ' 20.5 fails, and negative values are not blocked by it.
            dbStructure.Tables("Settings").Columns("Geom Point Size").Properties("Jet OLEDB:Column Validation Rule").Value = "<= 20"
            dbStructure.Tables("Settings").Columns("Geom Point Size").Properties("Jet OLEDB:Column Validation Text").Value = "Point Size must be an integer less than 20"
		End If
		
		' Same 0 to 8 symbol range as Point Symbol above, kept as a separate column.
		If findSettingsColumn("Geom Point Symbol") = False Then
            dbStructure.Tables("Settings").Columns.Append("Geom Point Symbol", DataTypeEnum.adSmallInt)
            dbStructure.Tables("Settings").Columns("Geom Point Symbol").Properties("Description").Value = "Symbol used to draw points on the screen"
            dbStructure.Tables("Settings").Columns("Geom Point Symbol").Properties("Jet OLEDB:Column Validation Rule").Value = ">= 0 AND <= 8"
            dbStructure.Tables("Settings").Columns("Geom Point Symbol").Properties("Jet OLEDB:Column Validation Text").Value = "Point symbol must be an integer less than or equal to 8"
		End If
		
		' Color columns are stored as 32-bit integers and carry no validation rule, so any integer
		' value is accepted.
		If findSettingsColumn("Geom Point Color") = False Then
            dbStructure.Tables("Settings").Columns.Append("Geom Point Color", DataTypeEnum.adInteger)
            dbStructure.Tables("Settings").Columns("Geom Point Color").Properties("Description").Value = "Color used to draw points on screen"
		End If
		
		If findSettingsColumn("Text Size") = False Then
            dbStructure.Tables("Settings").Columns.Append("Text Size", DataTypeEnum.adSingle)
            dbStructure.Tables("Settings").Columns("Text Size").Properties("Description").Value = "Text Size used to draw text on the screen"
            dbStructure.Tables("Settings").Columns("Text Size").Properties("Jet OLEDB:Column Validation Rule").Value = "<= 20"
            dbStructure.Tables("Settings").Columns("Text Size").Properties("Jet OLEDB:Column Validation Text").Value = "Text Size must be an integer less than 20"
		End If
		
		If findSettingsColumn("Text Font") = False Then
            ' The third argument sets the column size, so the font name is variable-length Unicode
            ' text of at most 32 characters.
            dbStructure.Tables("Settings").Columns.Append("Text Font", DataTypeEnum.adVarWChar, 32)
            dbStructure.Tables("Settings").Columns("Text Font").Properties("Description").Value = "Font used to draw text on the screen"
		End If
		
		If findSettingsColumn("Text Color") = False Then
            dbStructure.Tables("Settings").Columns.Append("Text Color", DataTypeEnum.adInteger)
            dbStructure.Tables("Settings").Columns("Text Color").Properties("Description").Value = "Color used to draw text on screen"
		End If
		
		If findSettingsColumn("Chain Thickness") = False Then
            dbStructure.Tables("Settings").Columns.Append("Chain Thickness", DataTypeEnum.adSmallInt)
            dbStructure.Tables("Settings").Columns("Chain Thickness").Properties("Description").Value = "Chain thickness used to draw lines on the screen"
            ' Upper bound only, so a thickness of 10 is accepted and 11 is rejected.
            dbStructure.Tables("Settings").Columns("Chain Thickness").Properties("Jet OLEDB:Column Validation Rule").Value = "<= 10"
            dbStructure.Tables("Settings").Columns("Chain Thickness").Properties("Jet OLEDB:Column Validation Text").Value = "Chain Thickness must be an integer less than 10"
		End If
		
		If findSettingsColumn("Chain Type") = False Then
            dbStructure.Tables("Settings").Columns.Append("Chain Type", DataTypeEnum.adSmallInt)
            dbStructure.Tables("Settings").Columns("Chain Type").Properties("Description").Value = "Linetype used to draw lines on the screen"
		End If
		
		If findSettingsColumn("Chain Color") = False Then
            dbStructure.Tables("Settings").Columns.Append("Chain Color", DataTypeEnum.adInteger)
            dbStructure.Tables("Settings").Columns("Chain Color").Properties("Description").Value = "Color used to draw lines on screen"
		End If
		
		' Boolean columns carry only a description, so any true or false value is stored.
		If findSettingsColumn("Points Display PName") = False Then
            dbStructure.Tables("Settings").Columns.Append("Points Display PName", DataTypeEnum.adBoolean)
            dbStructure.Tables("Settings").Columns("Points Display PName").Properties("Description").Value = "Toggle to display point names with Points"
		End If
		
		If findSettingsColumn("Points Display Selection") = False Then
            dbStructure.Tables("Settings").Columns.Append("Points Display Selection", DataTypeEnum.adSmallInt)
            ' The description records the meaning of each code: 1 all points, 2 by point number, 3
            ' by feature code. The rule on the next line rejects 0 and 4.
            dbStructure.Tables("Settings").Columns("Points Display Selection").Properties("Description").Value = "Display option for points - All Points (1), By Point Number(2), By Feature Code(3)"
            dbStructure.Tables("Settings").Columns("Points Display Selection").Properties("Jet OLEDB:Column Validation Rule").Value = ">=1 AND <= 3"
            dbStructure.Tables("Settings").Columns("Points Display Selection").Properties("Jet OLEDB:Column Validation Text").Value = "Point Display option must be integer 1, 2, or 3"
		End If
		
		If findSettingsColumn("Chains Display Selection") = False Then
            dbStructure.Tables("Settings").Columns.Append("Chains Display Selection", DataTypeEnum.adSmallInt)
            dbStructure.Tables("Settings").Columns("Chains Display Selection").Properties("Description").Value = "Display option for chains - All Chains (1), By Chain Number(2), By Feature Code(3)"
            dbStructure.Tables("Settings").Columns("Chains Display Selection").Properties("Jet OLEDB:Column Validation Rule").Value = ">=1 AND <= 3"
            dbStructure.Tables("Settings").Columns("Chains Display Selection").Properties("Jet OLEDB:Column Validation Text").Value = "Chain Display option must be integer 1, 2, or 3"
		End If
		
		' This selection allows four codes, 1 through 4, one more than the point and chain
		' selections above. A value of 5 is rejected by its rule.
		If findSettingsColumn("PNames Display Selection") = False Then
            dbStructure.Tables("Settings").Columns.Append("PNames Display Selection", DataTypeEnum.adSmallInt)
            dbStructure.Tables("Settings").Columns("PNames Display Selection").Properties("Description").Value = "Display option for point names - All Point Names (1), By Graphic Selection(2), By Point Number(3), By Feature Code(4)"
            dbStructure.Tables("Settings").Columns("PNames Display Selection").Properties("Jet OLEDB:Column Validation Rule").Value = ">=1 AND <= 4"
            dbStructure.Tables("Settings").Columns("PNames Display Selection").Properties("Jet OLEDB:Column Validation Text").Value = "Point Name Display option must be integer 1, 2, 3, or 4"
		End If
		
		' Adds the toggle stored in Settings for using the current settings for points, chains and
		' text.
		If findSettingsColumn("Use Current Settings") = False Then
            dbStructure.Tables("Settings").Columns.Append("Use Current Settings", DataTypeEnum.adBoolean)
            dbStructure.Tables("Settings").Columns("Use Current Settings").Properties("Description").Value = "Toggle to use current settings for Points, Chains, Text"
		End If
		
		' The zoom and font-size limit columns from here through Maximum Point Zoom are plain
		' integers with no validation rule, so the database itself does not keep a minimum below
		' its maximum.
		If findSettingsColumn("Minimum Font Zoom") = False Then
            dbStructure.Tables("Settings").Columns.Append("Minimum Font Zoom", DataTypeEnum.adInteger)
            dbStructure.Tables("Settings").Columns("Minimum Font Zoom").Properties("Description").Value = "Minimum Zoom for Font"
		End If
		
		If findSettingsColumn("Maximum Font Zoom") = False Then
            dbStructure.Tables("Settings").Columns.Append("Maximum Font Zoom", DataTypeEnum.adInteger)
            dbStructure.Tables("Settings").Columns("Maximum Font Zoom").Properties("Description").Value = "Maximum Zoom for Font"
		End If
		
		If findSettingsColumn("Maximum Font Size") = False Then
            dbStructure.Tables("Settings").Columns.Append("Maximum Font Size", DataTypeEnum.adInteger)
            dbStructure.Tables("Settings").Columns("Maximum Font Size").Properties("Description").Value = "Maximum Size for Font"
		End If
		
		If findSettingsColumn("Minimum Point Zoom") = False Then
            dbStructure.Tables("Settings").Columns.Append("Minimum Point Zoom", DataTypeEnum.adInteger)
            dbStructure.Tables("Settings").Columns("Minimum Point Zoom").Properties("Description").Value = "Minimum Zoom for Points"
		End If
		
		If findSettingsColumn("Maximum Point Zoom") = False Then
            dbStructure.Tables("Settings").Columns.Append("Maximum Point Zoom", DataTypeEnum.adInteger)
            dbStructure.Tables("Settings").Columns("Maximum Point Zoom").Properties("Description").Value = "Maximum Zoom for Points"
		End If
		
		If findSettingsColumn("Alignment Color") = False Then
            dbStructure.Tables("Settings").Columns.Append("Alignment Color", DataTypeEnum.adInteger)
            dbStructure.Tables("Settings").Columns("Alignment Color").Properties("Description").Value = "Color used to draw Alignments on screen"
		End If
		
		If findSettingsColumn("Alignment Line Style") = False Then
            dbStructure.Tables("Settings").Columns.Append("Alignment Line Style", DataTypeEnum.adSmallInt)
            dbStructure.Tables("Settings").Columns("Alignment Line Style").Properties("Description").Value = "Linetype used to draw Alignments on the screen"
		End If
		
		' Same upper bound of 10 as Chain Thickness, applied to the alignment line weight.
		If findSettingsColumn("Alignment Line Weight") = False Then
            dbStructure.Tables("Settings").Columns.Append("Alignment Line Weight", DataTypeEnum.adSmallInt)
            dbStructure.Tables("Settings").Columns("Alignment Line Weight").Properties("Description").Value = "Line weight used to draw alignments on the screen"
            dbStructure.Tables("Settings").Columns("Alignment Line Weight").Properties("Jet OLEDB:Column Validation Rule").Value = "<= 10"
            dbStructure.Tables("Settings").Columns("Alignment Line Weight").Properties("Jet OLEDB:Column Validation Text").Value = "Alignment line weight must be an integer less than 10"
		End If
		
		If findSettingsColumn("Alignment PI Symbol") = False Then
            dbStructure.Tables("Settings").Columns.Append("Alignment PI Symbol", DataTypeEnum.adSmallInt)
            dbStructure.Tables("Settings").Columns("Alignment PI Symbol").Properties("Description").Value = "Symbol used to draw Alignment PI's on screen"
		End If
		
		If findSettingsColumn("Alignment PCPT Symbol") = False Then
            dbStructure.Tables("Settings").Columns.Append("Alignment PCPT Symbol", DataTypeEnum.adSmallInt)
            dbStructure.Tables("Settings").Columns("Alignment PCPT Symbol").Properties("Description").Value = "Symbol used to draw Alignment PCPT's on screen"
		End If
		
		' The symbol scale is single precision, while the annotation scale further down is an
		' integer column.
		If findSettingsColumn("Alignment Symbol Scale") = False Then
            dbStructure.Tables("Settings").Columns.Append("Alignment Symbol Scale", DataTypeEnum.adSingle)
            dbStructure.Tables("Settings").Columns("Alignment Symbol Scale").Properties("Description").Value = "Scale used to draw Alignment symbols on screen"
		End If
		
		If findSettingsColumn("Alignment Annotation Font") = False Then
            dbStructure.Tables("Settings").Columns.Append("Alignment Annotation Font", DataTypeEnum.adVarWChar, 32)
            dbStructure.Tables("Settings").Columns("Alignment Annotation Font").Properties("Description").Value = "Font used to draw Alignment annotation on screen"
		End If
		
		If findSettingsColumn("Alignment Annotation Scale") = False Then
            dbStructure.Tables("Settings").Columns.Append("Alignment Annotation Scale", DataTypeEnum.adInteger)
            dbStructure.Tables("Settings").Columns("Alignment Annotation Scale").Properties("Description").Value = "Scale used to draw Alignment annotation on screen"
		End If
		
		If findSettingsColumn("Alignment Major Tic Length") = False Then
            dbStructure.Tables("Settings").Columns.Append("Alignment Major Tic Length", DataTypeEnum.adSingle)
            dbStructure.Tables("Settings").Columns("Alignment Major Tic Length").Properties("Description").Value = "Tic Length used to draw Alignment annotation on screen"
		End If
		
		If findSettingsColumn("Alignment Major Tic Spacing") = False Then
            dbStructure.Tables("Settings").Columns.Append("Alignment Major Tic Spacing", DataTypeEnum.adSingle)
            dbStructure.Tables("Settings").Columns("Alignment Major Tic Spacing").Properties("Description").Value = "Tic Spacing used to draw Alignment annotation on screen"
		End If
		
		If findSettingsColumn("Alignment Minor Tic Length") = False Then
            dbStructure.Tables("Settings").Columns.Append("Alignment Minor Tic Length", DataTypeEnum.adSingle)
            dbStructure.Tables("Settings").Columns("Alignment Minor Tic Length").Properties("Description").Value = "Tic Length used to draw Alignment annotation on screen"
		End If
		
		If findSettingsColumn("Alignment Minor Tic Spacing") = False Then
            dbStructure.Tables("Settings").Columns.Append("Alignment Minor Tic Spacing", DataTypeEnum.adSingle)
            dbStructure.Tables("Settings").Columns("Alignment Minor Tic Spacing").Properties("Description").Value = "Tic spacing used to draw Alignment annotation on screen"
		End If
		
		' The four XML export columns are Unicode text of up to 255 characters each and share the
		' same description.
		If findSettingsColumn("XML Created By") = False Then
            dbStructure.Tables("Settings").Columns.Append("XML Created By", DataTypeEnum.adVarWChar, 255)
            dbStructure.Tables("Settings").Columns("XML Created By").Properties("Description").Value = "XML Export information"
		End If
		
		If findSettingsColumn("XML Email Address") = False Then
            dbStructure.Tables("Settings").Columns.Append("XML Email Address", DataTypeEnum.adVarWChar, 255)
            dbStructure.Tables("Settings").Columns("XML Email Address").Properties("Description").Value = "XML Export information"
		End If
		
		If findSettingsColumn("XML Company") = False Then
            dbStructure.Tables("Settings").Columns.Append("XML Company", DataTypeEnum.adVarWChar, 255)
            dbStructure.Tables("Settings").Columns("XML Company").Properties("Description").Value = "XML Export information"
		End If
		
		If findSettingsColumn("XML Company URL") = False Then
            dbStructure.Tables("Settings").Columns.Append("XML Company URL", DataTypeEnum.adVarWChar, 255)
            dbStructure.Tables("Settings").Columns("XML Company URL").Properties("Description").Value = "XML Export information"
		End If
		
		' The Password column is Unicode text of up to 32 characters with no validation rule.
		If findSettingsColumn("Password") = False Then
            dbStructure.Tables("Settings").Columns.Append("Password", DataTypeEnum.adVarWChar, 32)
            dbStructure.Tables("Settings").Columns("Password").Properties("Description").Value = "Password for Feature codes"
		End If
		
		' Stored as a small integer; the description names four methods, and no rule limits the
		' stored code.
		If findSettingsColumn("RenderingMethod") = False Then
            dbStructure.Tables("Settings").Columns.Append("RenderingMethod", DataTypeEnum.adSmallInt)
            dbStructure.Tables("Settings").Columns("RenderingMethod").Properties("Description").Value = "Rendering Method - Off, Constant, Transparent, Elevation Color"
		End If
		
		' The rotation step is stored as a small integer, so only whole values are kept.
		If findSettingsColumn("ViewRotationStep") = False Then
            dbStructure.Tables("Settings").Columns.Append("ViewRotationStep", DataTypeEnum.adSmallInt)
            dbStructure.Tables("Settings").Columns("ViewRotationStep").Properties("Description").Value = "Rotation increment in decimal degrees"
		End If
		
		If findSettingsColumn("Show Class Tag") = False Then
            dbStructure.Tables("Settings").Columns.Append("Show Class Tag", DataTypeEnum.adBoolean)
            dbStructure.Tables("Settings").Columns("Show Class Tag").Properties("Description").Value = "Show Class Tag on Edit Point and Edit Chain Dialogs"
		End If
		
        ' The four HA columns are dropped only when findSettingsColumn reports them present, so a
        ' database that never had them or already lost them is left untouched. They are handled
        ' after all additions.
        If findSettingsColumn("HA Display Annotation") = True Then
            dbStructure.Tables("Settings").Columns.Delete("HA Display Annotation")
        End If

		If findSettingsColumn("HA Display Selection") = True Then
            dbStructure.Tables("Settings").Columns.Delete("HA Display Selection")
        End If

		If findSettingsColumn("HA Erase Annotation") = True Then
            dbStructure.Tables("Settings").Columns.Delete("HA Erase Annotation")
        End If

		If findSettingsColumn("HA Erase Selection") = True Then
            dbStructure.Tables("Settings").Columns.Delete("HA Erase Selection")
        End If

		' The flag is reset before each new scan, because it still holds the result of the
		' Settings check.
		bFound = False
		'UPGRADE_WARNING: Couldn't resolve default property of object dbStructure.Tables(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		For	Each tblPt In dbStructure.Tables
			'UPGRADE_WARNING: Couldn't resolve default property of object tblPt.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If tblPt.Name = "AlphaProfiles" Then
				bFound = True
				Exit For
			End If
		Next tblPt
		' AlphaRecords is not checked on its own: both tables and their default rows are made only
		' when AlphaProfiles is missing. The order is profiles table, records table, default
		' profiles, then default records.
		If bFound = False Then
			Call createAlphaProfilesTable(dbStructure)
			Call createAlphaRecordsTable(dbStructure)
			Call insertDefaultAlphaProfiles()
			Call insertDefaultAlphaRecords()
		End If
		
		' The elevation ranges table is created and given its default rows only when no table
		' named ElevRanges exists.
		bFound = False
		'UPGRADE_WARNING: Couldn't resolve default property of object dbStructure.Tables(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		For	Each tblPt In dbStructure.Tables
			'UPGRADE_WARNING: Couldn't resolve default property of object tblPt.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If tblPt.Name = "ElevRanges" Then
				bFound = True
				Exit For
			End If
		Next tblPt
		
		If bFound = False Then
			Call createElevRangesTable(dbStructure)
			Call insertDefaultElevRanges()
		End If
		
		bFound = False
		'UPGRADE_WARNING: Couldn't resolve default property of object dbStructure.Tables(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		For	Each tblPt In dbStructure.Tables
			'UPGRADE_WARNING: Couldn't resolve default property of object tblPt.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If tblPt.Name = "Export_Filters" Then
				bFound = True
				Exit For
			End If
		Next tblPt
		
		' Export_Filters is only created here, with no default rows inserted.
		If bFound = False Then
			Call createExportFiltersTable(dbStructure)
		End If

        ' Same scan pattern as the checks above, for the SDMS_Tags table.
        bFound = False
        For Each tblPt In dbStructure.Tables
            If tblPt.Name = "SDMS_Tags" Then
                bFound = True
                Exit For
            End If
        Next tblPt

        ' The SDMS_Tags table is created first, then its rows are inserted by SetInsert_SDMSTags.
        ' Nothing is inserted when the table already exists.
        If bFound = False Then
            Call createSDMSTagsTable(dbStructure)
            ' Blocks the calling thread for 375 milliseconds between creating the table and
            ' inserting its rows.
            Call Threading.Thread.Sleep(375)
            Call SetInsert_SDMSTags()
        End If

		' Closes the catalog connection and releases the catalog once every check is done.
		dbStructure.ActiveConnection.Close()
		' Releases this routine's reference to the catalog after its connection has been closed. A
		' later call opens a fresh catalog and connection.
		dbStructure = Nothing
	End Sub
End Module
