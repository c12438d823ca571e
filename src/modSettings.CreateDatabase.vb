' Builds a new settings database at the location given by getDBConnection, defines its tables
' through ADOX, releases the connections, and then fills the tables with default rows.
' CreateAndPopulateNewSettingsDatabase is the entry point. It creates the file with
' Catalog.Create, points the same catalog at the file, and hands that catalog to each private
' table builder. Each builder assembles an ADOX.Table with columns and, in most cases, a primary
' key, appends it to the catalog, and then writes Jet column properties such as Description and
' validation rules onto the appended columns. Table creation sits inside Try/Finally, so the
' connections are closed even on failure, and the default-row routines run only after every table
' was appended without error.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Module modSettings

    ''' <summary>
    ''' Order matters here: the file must exist and the catalog must have an active connection
    ''' before any table is appended. The connections are then closed before the default rows are
    ''' inserted. If any builder throws, the Finally block closes the connections and the exception
    ''' propagates, so none of the default-row routines run. The new file is left holding only the
    ''' tables appended before the failure.
    ''' </summary>
    Public Sub CreateAndPopulateNewSettingsDatabase()

        ' Despite the m_ prefix, this is a local variable. It is dropped at the end of the method
        ' and is not shared with other routines in the module.
        Dim m_cat As ADOX.Catalog = New ADOX.Catalog
        ' The same string is used twice: once to create the file and once as the catalog's active
        ' connection. Catalog.Create raises an error if the target database already exists, so
        ' this routine only works for a file that is not yet there.
        Dim aConnectionString As String = getDBConnection()

        ' This is declared outside the Try so the Finally block can reach it. It stays Nothing if
        ' Create throws before returning, and the Finally block guards against that.
        Dim createdConn As ADODB.Connection = Nothing
        ' There is no Catch, so any failure in creation is not swallowed. It surfaces to the
        ' caller after the cleanup below has run.
        Try
            'create the new settings database (Empty!)
            createdConn = TryCast(m_cat.Create(aConnectionString), ADODB.Connection)

            'set the connection for our Catalog object
            m_cat.ActiveConnection = aConnectionString

            'create the tables of the settings database
            createEFBPTable(m_cat)
            ' Every builder receives the catalog whose ActiveConnection was set just above. Each
            ' builder commits its table to the file immediately through Tables.Append.
            createSettingsTable(m_cat)
            createAlphaProfilesTable(m_cat)
            createAlphaRecordsTable(m_cat)
            createElevRangesTable(m_cat)
            createExportFiltersTable(m_cat)
            createSDMSTagsTable(m_cat)
        Finally
            'close the catalog's connections so the database file is released
            If createdConn IsNot Nothing AndAlso createdConn.State <> ObjectStateEnum.adStateClosed Then
                ' This closes the connection returned by Create. Calling Close on an already
                ' closed ADO connection raises an error, which is why the state is checked first.
                createdConn.Close()
            End If
            ' ActiveConnection is typed as Object, so TryCast yields Nothing if it does not hold
            ' an ADODB.Connection. Because it was assigned from a string, it may be a separate
            ' connection from createdConn, so it is closed independently.
            Dim activeConn As ADODB.Connection = TryCast(m_cat.ActiveConnection, ADODB.Connection)
            If activeConn IsNot Nothing AndAlso activeConn.State <> ObjectStateEnum.adStateClosed Then
                ' Both connections are closed here, and the guards make a repeated close harmless.
                ' The file is therefore released before the default-row routines below open it
                ' again.
                activeConn.Close()
            End If
        End Try

        'populate default settings into the EFBP table
        insertDefaultEFBPProfile()

        'populate default settings into the Settings table
        insertDefaultSettingsProfile()

        'populate default settings int AlphaProfiles table
        insertDefaultAlphaProfiles()

        'populate default settings into the AlphaRecords table
        insertDefaultAlphaRecords()

        'populate default settings int ElevRanges table
        insertDefaultElevRanges()

        'populare the SDMSTags table
        SetInsert_SDMSTags()

        ' This only drops the COM reference; the connections were already closed in the Finally
        ' block.
        m_cat = Nothing

    End Sub

    ''' <summary>
    ''' Builds AlphaProfiles with one row per profile, keyed on ProfileID. ByRef is not needed here,
    ''' because the routine only calls members on the catalog and never reassigns it.
    ''' </summary>
    Private Sub createAlphaProfilesTable(ByRef theCatalog As ADOX.Catalog)

        ' The table starts detached. Its columns and key are defined in memory and nothing reaches
        ' the file until the Tables.Append call below.
        Dim newTable As New ADOX.Table

        'create a primary key object for our new table
        Dim newKey As New ADOX.Key

        'name the new table
        newTable.Name = "AlphaProfiles"


        'specify the table's fields (columns)
        newTable.Columns.Append("ProfileID", ADOX.DataTypeEnum.adInteger)
        ' Length 1 holds a single character. The description expects P or C, but no validation
        ' rule is set on this column, so any one character is accepted.
        newTable.Columns.Append("ProfileType", ADOX.DataTypeEnum.adVarWChar, 1)
        ' Profile names longer than 80 characters are rejected by the engine on insert.
        newTable.Columns.Append("ProfileName", ADOX.DataTypeEnum.adVarWChar, 80)

        'specify the primary key
        newKey.Name = "PKEY_ProfileID"
        ' A primary key makes ProfileID both required and unique. Inserting a second profile with
        ' the same number fails.
        newKey.Type = ADOX.KeyTypeEnum.adKeyPrimary
        newKey.Columns.Append("ProfileID")
        ' The key must be added to the table before the table is appended. After that point the
        ' structure is already committed to the file.
        newTable.Keys.Append(newKey)

        ' ParentCatalog links the detached table to the catalog and its provider, so the
        ' Jet-specific column properties become available.
        newTable.ParentCatalog = theCatalog
        ' This writes the table into the database file. An existing table with the same name makes
        ' this call raise an error.
        theCatalog.Tables.Append(newTable)

        'add descriptions to the Profile fields
        newTable.Columns("ProfileID").Properties("Description").Value = "Unique number used to identify an Alpha-Numeric profile"
        ' The Description properties are written only after the append, on the columns of the
        ' table that now exists in the file.
        newTable.Columns("ProfileType").Properties("Description").Value = "Determine P - Point or C - Chain"
        newTable.Columns("ProfileName").Properties("Description").Value = "Point or Chain Profile Name"

        'clean up our objects
        newTable = Nothing
        newKey = Nothing

    End Sub

    ''' <summary>
    ''' Builds AlphaRecords, which reuses the ProfileID column name from AlphaProfiles. No key or
    ''' relationship is appended, so duplicate rows, including repeated ProfileID values, are
    ''' accepted. Rows are not checked against AlphaProfiles.
    ''' </summary>
    Private Sub createAlphaRecordsTable(ByRef theCatalog As ADOX.Catalog)

        Dim newTable As New ADOX.Table

        'create a primary key object for our new table
        Dim newKey As New ADOX.Key

        'name the new table
        newTable.Name = "AlphaRecords"


        'specify the table's fields (columns)
        newTable.Columns.Append("ProfileID", ADOX.DataTypeEnum.adInteger)
        ' The prefix may be at most 4 characters long.
        newTable.Columns.Append("AlphaPrefix", ADOX.DataTypeEnum.adVarWChar, 4)
        ' The starting number is a 32-bit integer. It has no range rule.
        newTable.Columns.Append("BeginNumber", ADOX.DataTypeEnum.adInteger)

        newTable.ParentCatalog = theCatalog
        ' With no key on this table, this append only fails if a table with the same name already
        ' exists.
        theCatalog.Tables.Append(newTable)

        'add descriptions to the Profile fields
        newTable.Columns("ProfileID").Properties("Description").Value = "Unique number used to identify an Alpha-Numeric profile"
        ' These descriptions are stored as metadata only and do not constrain the data.
        newTable.Columns("AlphaPrefix").Properties("Description").Value = "Alpha characters as prefix for Point/Chain"
        newTable.Columns("BeginNumber").Properties("Description").Value = "Beginning Number for Alpha prefix"

        'clean up our objects
        newTable = Nothing
        newKey = Nothing

    End Sub

    ''' <summary>
    ''' Builds EFBP, with one row per named profile, keyed on the 50-character profile name. Column
    ''' names contain spaces, so any SQL against this table must bracket them. Each numeric column
    ''' gets its precision and scale before the append and its range rule after the append.
    ''' </summary>
    Private Sub createEFBPTable(ByRef theCatalog As ADOX.Catalog)
        Dim newTable As New ADOX.Table

        'create a primary key object for our new table
        Dim newKey As New ADOX.Key

        'name the new table
        newTable.Name = "EFBP"


        'specify the table's fields (columns)
        newTable.Columns.Append("EFBP Profile Name", ADOX.DataTypeEnum.adVarWChar, 50)
        ' Three characters is enough for every value the validation rule below allows: GEN, 1D, 2D
        ' and XYZ.
        newTable.Columns.Append("Process To File", ADOX.DataTypeEnum.adVarWChar, 3)
        ' This is stored as a small integer. The validation rule set later narrows it to exactly 3
        ' or 4.
        newTable.Columns.Append("Number of Decimal Places", ADOX.DataTypeEnum.adSmallInt)
        newTable.Columns.Append("Compute Standard Error", ADOX.DataTypeEnum.adBoolean)
        newTable.Columns.Append("Compute Curvature and Refraction", ADOX.DataTypeEnum.adBoolean)
        newTable.Columns.Append("Robust", ADOX.DataTypeEnum.adBoolean)
        ' An adNumeric column needs its precision and scale set before the table is appended. With
        ' precision 5 and scale 3 there are 2 integer digits and 3 decimals, so the largest value
        ' is 99.999. That matches the upper bound of this column's validation rule.
        newTable.Columns.Append("Flag Distances Above", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 3
        ' The column is looked up by name right after Columns.Append, so the name string must
        ' match exactly.
        newTable.Columns("Flag Distances Above").NumericScale = 3
        newTable.Columns("Flag Distances Above").Precision = 5
        ' With precision 5 and scale 1 there are 4 integer digits and 1 decimal, giving a maximum
        ' of 9999.9. That matches the angle rule's upper bound.
        newTable.Columns.Append("Flag Angles Above", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 1
        newTable.Columns("Flag Angles Above").NumericScale = 1
        newTable.Columns("Flag Angles Above").Precision = 5
        newTable.Columns.Append("Flag Elevation Differences Above", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 3
        newTable.Columns("Flag Elevation Differences Above").NumericScale = 3
        newTable.Columns("Flag Elevation Differences Above").Precision = 5
        ' Twelve characters exactly fits the longer allowed value, 'User-Defined'; 'Add-Ons' needs
        ' only 7.
        newTable.Columns.Append("Error Estimate Method", ADOX.DataTypeEnum.adVarWChar, 12)
        newTable.Columns.Append("Setup Error", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 3
        newTable.Columns("Setup Error").NumericScale = 3
        newTable.Columns("Setup Error").Precision = 5
        newTable.Columns.Append("Add-On Distance Constant", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 3
        newTable.Columns("Add-On Distance Constant").NumericScale = 3
        newTable.Columns("Add-On Distance Constant").Precision = 5
        ' With precision 5 and scale 2 the maximum is 999.99, which is the upper bound used by
        ' every PPM rule below.
        newTable.Columns.Append("Add-On Distance PPM", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 2
        newTable.Columns("Add-On Distance PPM").NumericScale = 2
        newTable.Columns("Add-On Distance PPM").Precision = 5
        newTable.Columns.Append("Add-On Horizontal Angle", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 1
        newTable.Columns("Add-On Horizontal Angle").NumericScale = 1
        newTable.Columns("Add-On Horizontal Angle").Precision = 5
        newTable.Columns.Append("Add-On Azimuth", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 1
        newTable.Columns("Add-On Azimuth").NumericScale = 1
        newTable.Columns("Add-On Azimuth").Precision = 5
        newTable.Columns.Append("Add-On Differential Leveling Constant", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 3
        newTable.Columns("Add-On Differential Leveling Constant").NumericScale = 3
        newTable.Columns("Add-On Differential Leveling Constant").Precision = 5
        newTable.Columns.Append("Add-On Trigonometric Elevation Difference Constant", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 3
        newTable.Columns("Add-On Trigonometric Elevation Difference Constant").NumericScale = 3
        newTable.Columns("Add-On Trigonometric Elevation Difference Constant").Precision = 5
        newTable.Columns.Append("Add-On Trigonometric Elevation Difference PPM", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 2
        newTable.Columns("Add-On Trigonometric Elevation Difference PPM").NumericScale = 2
        newTable.Columns("Add-On Trigonometric Elevation Difference PPM").Precision = 5
        newTable.Columns.Append("User Defined Distance Constant", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 3
        newTable.Columns("User Defined Distance Constant").NumericScale = 3
        newTable.Columns("User Defined Distance Constant").Precision = 5
        newTable.Columns.Append("User Defined Distance PPM", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 2
        newTable.Columns("User Defined Distance PPM").NumericScale = 2
        newTable.Columns("User Defined Distance PPM").Precision = 5
        newTable.Columns.Append("User Defined Horizontal Angle", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 1
        newTable.Columns("User Defined Horizontal Angle").NumericScale = 1
        newTable.Columns("User Defined Horizontal Angle").Precision = 5
        newTable.Columns.Append("User Defined Azimuth", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 1
        newTable.Columns("User Defined Azimuth").NumericScale = 1
        newTable.Columns("User Defined Azimuth").Precision = 5
        newTable.Columns.Append("User Defined Differential Leveling Constant", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 3
        newTable.Columns("User Defined Differential Leveling Constant").NumericScale = 3
        newTable.Columns("User Defined Differential Leveling Constant").Precision = 5
        newTable.Columns.Append("User Defined Trigonometric Elevation Difference Constant", ADOX.DataTypeEnum.adNumeric) 'Numeric 5, 3
        newTable.Columns("User Defined Trigonometric Elevation Difference Constant").NumericScale = 3
        newTable.Columns("User Defined Trigonometric Elevation Difference Constant").Precision = 5

        'specify the primary key
        newKey.Name = "PKEY_EFBP"
        ' Being the primary key, the profile name must be unique and non-null. A duplicate name on
        ' insert fails.
        newKey.Type = ADOX.KeyTypeEnum.adKeyPrimary
        newKey.Columns.Append("EFBP Profile Name")
        newTable.Keys.Append(newKey)

        newTable.ParentCatalog = theCatalog
        ' The table is committed here, and the validation rules below are added to the table that
        ' now exists.
        theCatalog.Tables.Append(newTable)

        'add the table descriptions
        'add descriptions to the EFBP fields
        newTable.Columns("EFBP Profile Name").Properties("Description").Value = "Unique name used to identify an EFBP settings profile"
        newTable.Columns("Process To File").Properties("Description").Value = "File extension representing the file to process to (Process Method)"
        ' In a Jet validation rule, a bare literal is compared for equality. This rule therefore
        ' accepts only the four listed strings. Inserting '3D', for example, is rejected with the
        ' text set on the next line.
        newTable.Columns("Process To File").Properties("Jet OLEDB:Column Validation Rule").Value = "'GEN' Or '1D' Or '2D' Or 'XYZ'"
        ' This message is what the engine reports when a value breaks the rule above.
        newTable.Columns("Process To File").Properties("Jet OLEDB:Column Validation Text").Value = "Process To File type must be 'GEN', '1D', '2D', or 'XYZ'"

        newTable.Columns("Number of Decimal Places").Properties("Description").Value = "Number of digits past the decimal place in coordinates"
        ' Only 3 or 4 pass this rule. A value of 2 or 5 is refused at insert or update time.
        newTable.Columns("Number of Decimal Places").Properties("Jet OLEDB:Column Validation Rule").Value = "3 Or 4"
        newTable.Columns("Number of Decimal Places").Properties("Jet OLEDB:Column Validation Text").Value = "Number of Decimal Places must be 3 or 4"

        newTable.Columns("Compute Standard Error").Properties("Description").Value = "Boolean to indicate if coordinate standard errors and error ellipses should be computed"
        newTable.Columns("Compute Curvature and Refraction").Properties("Description").Value = "Boolean to indicate if earth curvature and refraction will be corrected"
        newTable.Columns("Robust").Properties("Description").Value = "Boolean to indicate if the robust error estimate prompt will appear"
        newTable.Columns("Flag Distances Above").Properties("Description").Value = "Flag maximum distance spreads above this value"
        ' Both ends are inclusive. For example, 0.001 and 99.999 pass, while 0 and 100 fail; 100
        ' would also exceed precision 5 with scale 3.
        newTable.Columns("Flag Distances Above").Properties("Jet OLEDB:Column Validation Rule").Value = ">= 0.001 AND <= 99.999"
        newTable.Columns("Flag Distances Above").Properties("Jet OLEDB:Column Validation Text").Value = "Only distance spreads between 0.001 and 99.999 can be flagged"
        newTable.Columns("Flag Angles Above").Properties("Description").Value = "Flag maximum angle spreads above this value (Seconds)"
        ' The lower bound here is 1 second, while the Add-On and User Defined angle rules below
        ' start at 0.1.
        newTable.Columns("Flag Angles Above").Properties("Jet OLEDB:Column Validation Rule").Value = ">= 1 AND <= 9999.9"
        newTable.Columns("Flag Angles Above").Properties("Jet OLEDB:Column Validation Text").Value = "Only angle spreads between 1 and 9999.9 (seconds) can be flagged"
        newTable.Columns("Flag Elevation Differences Above").Properties("Description").Value = "Flag maximum elevation difference spreads above this value"
        newTable.Columns("Flag Elevation Differences Above").Properties("Jet OLEDB:Column Validation Rule").Value = ">= 0.001 AND <= 99.999"
        newTable.Columns("Flag Elevation Differences Above").Properties("Jet OLEDB:Column Validation Text").Value = "Only elevation difference spreads between 0.001 and 99.999 can be flagged"
        newTable.Columns("Error Estimate Method").Properties("Description").Value = "Specify Add-Ons or User-Defined error estimates"
        ' The leading '=' applies only to the first literal. The second literal is also compared
        ' for equality, so the rule accepts exactly 'Add-Ons' or 'User-Defined'.
        newTable.Columns("Error Estimate Method").Properties("Jet OLEDB:Column Validation Rule").Value = "='Add-Ons' OR 'User-Defined'"
        newTable.Columns("Error Estimate Method").Properties("Jet OLEDB:Column Validation Text").Value = "Only User-Defined or Add-Ons error estimation can be specified"
        newTable.Columns("Setup Error").Properties("Description").Value = "Error estimate to use for setups"
        ' Setup Error follows the same 0.001 to 99.999 range as the other scale-3 columns.
        newTable.Columns("Setup Error").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.001 AND <= 99.999"
        newTable.Columns("Setup Error").Properties("Jet OLEDB:Column Validation Text").Value = "Setup Error Estimate must be between 0.001 and 99.999"

        'Add-ons
        newTable.Columns("Add-On Distance Constant").Properties("Description").Value = "Add-Ons Distance Constant Error Estimate"
        ' Each Add-On column's rule matches the maximum its precision and scale can hold: scale 3
        ' allows up to 99.999, scale 2 up to 999.99, and scale 1 up to 9999.9. The lower bound is
        ' the smallest step the scale can store.
        newTable.Columns("Add-On Distance Constant").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.001 AND <= 99.999"
        newTable.Columns("Add-On Distance Constant").Properties("Jet OLEDB:Column Validation Text").Value = "Add-On Distance Constant Error Estimate must be between 0.001 and 99.999"
        newTable.Columns("Add-On Distance PPM").Properties("Description").Value = "Add-Ons Distance PPM Error Estimate"
        ' For the PPM columns the range is 0.01 to 999.99, in line with their scale of 2.
        newTable.Columns("Add-On Distance PPM").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.01 AND <= 999.99"
        newTable.Columns("Add-On Distance PPM").Properties("Jet OLEDB:Column Validation Text").Value = "Add-On Distance PPM Error Estimate must be between 0.01 and 999.99"
        newTable.Columns("Add-On Horizontal Angle").Properties("Description").Value = "Add-Ons Horizontal Angle Error Estimate"
        ' For the angle columns the range is 0.1 to 9999.9, in line with their scale of 1.
        newTable.Columns("Add-On Horizontal Angle").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.1 AND <= 9999.9"
        newTable.Columns("Add-On Horizontal Angle").Properties("Jet OLEDB:Column Validation Text").Value = "Add-On Horizontal Angle Error Estimate must be between 0.1 and 9999.9"
        newTable.Columns("Add-On Azimuth").Properties("Description").Value = "Add-Ons Azimuth Error Estimate"
        newTable.Columns("Add-On Azimuth").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.1 AND <= 9999.9"
        newTable.Columns("Add-On Azimuth").Properties("Jet OLEDB:Column Validation Text").Value = "Add-On Azimuth Error Estimate must be between 0.1 and 9999.9"
        newTable.Columns("Add-On Differential Leveling Constant").Properties("Description").Value = "Add-Ons Differential Leveling Constant Error Estimate"
        newTable.Columns("Add-On Differential Leveling Constant").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.001 AND <= 99.999"
        newTable.Columns("Add-On Differential Leveling Constant").Properties("Jet OLEDB:Column Validation Text").Value = "Add-On Differential Leveling Constant Error Estimate must be between 0.001 and 99.999"
        newTable.Columns("Add-On Trigonometric Elevation Difference Constant").Properties("Description").Value = "Add-Ons Trigonometric Elevation Difference Constant Error Estimate"
        newTable.Columns("Add-On Trigonometric Elevation Difference Constant").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.001 AND <= 99.999"
        newTable.Columns("Add-On Trigonometric Elevation Difference Constant").Properties("Jet OLEDB:Column Validation Text").Value = "Add-On Trigonometric Elevation Difference Constant Error Estimate must be between 0.001 and 99.999"
        newTable.Columns("Add-On Trigonometric Elevation Difference PPM").Properties("Description").Value = "Add-Ons Trigonometric Elevation Difference PPM Error Estimate"
        newTable.Columns("Add-On Trigonometric Elevation Difference PPM").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.01 AND <= 999.99"
        newTable.Columns("Add-On Trigonometric Elevation Difference PPM").Properties("Jet OLEDB:Column Validation Text").Value = "Add-On Trigonometric Elevation Difference PPM Error Estimate must be between 0.01 and 999.99"

        'User-defined
        newTable.Columns("User Defined Distance Constant").Properties("Description").Value = "User Defined Distance Constant Error Estimate"
        ' The User Defined columns repeat the Add-On ranges column for column, so both estimate
        ' methods share the same limits.
        newTable.Columns("User Defined Distance Constant").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.001 AND <= 99.999"
        newTable.Columns("User Defined Distance Constant").Properties("Jet OLEDB:Column Validation Text").Value = "User Defined Distance Constant Error Estimate must be between 0.001 and 99.999"
        newTable.Columns("User Defined Distance PPM").Properties("Description").Value = "User Defined Distance PPM Error Estimate"
        newTable.Columns("User Defined Distance PPM").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.01 AND <= 999.99"
        newTable.Columns("User Defined Distance PPM").Properties("Jet OLEDB:Column Validation Text").Value = "User Defined Distance PPM Error Estimate must be between 0.01 and 999.99"
        newTable.Columns("User Defined Horizontal Angle").Properties("Description").Value = "User Defined Horizontal Angle Error Estimate"
        newTable.Columns("User Defined Horizontal Angle").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.1 AND <= 9999.9"
        newTable.Columns("User Defined Horizontal Angle").Properties("Jet OLEDB:Column Validation Text").Value = "User Defined Horizontal Angle Error Estimate must be between 0.1 and 9999.9"
        newTable.Columns("User Defined Azimuth").Properties("Description").Value = "User Defined Azimuth Error Estimate"
        newTable.Columns("User Defined Azimuth").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.1 AND <= 9999.9"
        newTable.Columns("User Defined Azimuth").Properties("Jet OLEDB:Column Validation Text").Value = "User Defined Azimuth Error Estimate must be between 0.1 and 9999.9"
        newTable.Columns("User Defined Differential Leveling Constant").Properties("Description").Value = "User Defined Differential Leveling Constant Error Estimate"
        newTable.Columns("User Defined Differential Leveling Constant").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.001 AND <= 99.999"
        newTable.Columns("User Defined Differential Leveling Constant").Properties("Jet OLEDB:Column Validation Text").Value = "User Defined Differential Leveling Constant Error Estimate must be between 0.001 and 99.999"
        newTable.Columns("User Defined Trigonometric Elevation Difference Constant").Properties("Description").Value = "User Defined Trigonometric Elevation Difference Constant Error Estimate"
        newTable.Columns("User Defined Trigonometric Elevation Difference Constant").Properties("Jet OLEDB:Column Validation Rule").Value = ">=0.001 AND <= 99.999"
        newTable.Columns("User Defined Trigonometric Elevation Difference Constant").Properties("Jet OLEDB:Column Validation Text").Value = "User Defined Trigonometric Elevation Difference Constant Error Estimate must be between 0.001 and 99.999"

        'clean up our objects
        newTable = Nothing
        ' Only the local references are dropped. The table already lives in the database file.
        newKey = Nothing

    End Sub

    ''' <summary>
    ''' Builds ElevRanges, keyed on RangeID, where each row pairs a low and high elevation with a
    ''' color stored as text.
    ''' </summary>
    Private Sub createElevRangesTable(ByRef theCatalog As ADOX.Catalog)

        Dim newTable As New ADOX.Table

        'create a primary key object for our new table
        Dim newKey As New ADOX.Key

        'name the new table
        newTable.Name = "ElevRanges"


        'specify the table's fields (columns)
        newTable.Columns.Append("RangeID", ADOX.DataTypeEnum.adInteger)
        ' Single-precision floats store about 7 significant digits. No rule requires RangeLow to
        ' be at most RangeHigh, and nothing prevents ranges from overlapping.
        newTable.Columns.Append("RangeLow", ADOX.DataTypeEnum.adSingle, 1)
        newTable.Columns.Append("RangeHigh", ADOX.DataTypeEnum.adSingle, 1)
        ' The color is free text of up to 80 characters. No rule checks its format.
        newTable.Columns.Append("RangeColor", ADOX.DataTypeEnum.adVarWChar, 80)

        'specify the primary key
        newKey.Name = "PKEY_RangeID"
        newKey.Type = ADOX.KeyTypeEnum.adKeyPrimary
        newKey.Columns.Append("RangeID")
        ' The primary key makes each RangeID unique and required.
        newTable.Keys.Append(newKey)

        newTable.ParentCatalog = theCatalog
        ' The table is committed here. The descriptions that follow are metadata only and do not
        ' validate the data.
        theCatalog.Tables.Append(newTable)

        'add descriptions to the Profile fields
        newTable.Columns("RangeID").Properties("Description").Value = "Unique number used to identify a Elevation Range"
        newTable.Columns("RangeLow").Properties("Description").Value = "Elevation Range - Low end value"
        newTable.Columns("RangeHigh").Properties("Description").Value = "Elevation Range - High end value"
        newTable.Columns("RangeColor").Properties("Description").Value = "Elevation Range Color"

        'clean up our objects
        newTable = Nothing
        newKey = Nothing

    End Sub


End Module
