' Saves settings profiles, EFBP profiles and elevation ranges to the local database, deletes alpha
' profiles, pushes a profile's background colour to the open views, and checks whether a column
' exists in Settings. Each database routine gets its connection string from getDBConnection and
' opens the whole table as a static recordset with batch-optimistic locking. It then finds or adds
' the row, stages field changes in the client-side copy, and writes them with UpdateBatch before
' closing. Nothing reaches the database until UpdateBatch runs. findSettingsColumn keeps Settings
' column names in the module-level columnName collection, which stays filled across calls.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Module modSettings

    ''' <summary>
    ''' Appends one new row to Settings, copying the profile value by value into columns of the same
    ''' meaning. No lookup for an existing row with the same profile name is made here; changing an
    ''' existing row goes through updateSettingsProfile. Any column added to the table should be
    ''' added to both routines.
    ''' </summary>
    Public Sub insertSettingsProfile(ByRef theSettingsProfile As ProcessorSettings)
        Dim rs As New ADODB.Recordset
        Dim dbSpec As String
        ' The handler covers the Open call too. If Open itself fails, the recordset is still
        ' closed, so the handler only releases it and shows the message.
        On Error GoTo InsertSettingsProfileErr
        'local database location
        dbSpec = getDBConnection()
        ' With adLockBatchOptimistic, AddNew and the field assignments are only held in the local
        ' cursor until UpdateBatch sends them.
        rs.Open("Settings", dbSpec, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)

        With rs
            ' AddNew puts the recordset in add mode, so the assignments below fill the new row
            ' rather than an existing one.
            .AddNew()

            .Fields("Settings Profile Name").Value = CStr(theSettingsProfile.ProfileName)
            .Fields("Background Color").Value = theSettingsProfile.BackColor
            .Fields("Tracer Color").Value = theSettingsProfile.TracerColor
            .Fields("Pan Increment").Value = theSettingsProfile.PanIncrement
            .Fields("Zoom Increment").Value = theSettingsProfile.ZoomIncrement
            .Fields("Point Size").Value = theSettingsProfile.PointSize
            .Fields("Point Color").Value = theSettingsProfile.PointColor
            .Fields("Point Symbol").Value = theSettingsProfile.PointSymbol
            .Fields("Line Thickness").Value = theSettingsProfile.LineThickness
            .Fields("Line Color").Value = theSettingsProfile.LineColor
            .Fields("Line Type").Value = theSettingsProfile.LineType
            .Fields("Geom Point Size").Value = theSettingsProfile.GeomPointSize
            .Fields("Geom Point Symbol").Value = theSettingsProfile.GeomPointSymbol
            .Fields("Geom Point Color").Value = theSettingsProfile.GeomPointColor
            .Fields("Text Size").Value = theSettingsProfile.TextSize
            .Fields("Text Font").Value = theSettingsProfile.TextFont
            .Fields("Text Color").Value = theSettingsProfile.TextColor
            .Fields("Chain Thickness").Value = theSettingsProfile.ChainThickness
            .Fields("Chain Color").Value = theSettingsProfile.ChainColor
            .Fields("Chain Type").Value = theSettingsProfile.ChainType
            .Fields("Points Display PName").Value = theSettingsProfile.PointsDisplayPName
            .Fields("Points Display Selection").Value = theSettingsProfile.PointsDisplaySelection
            .Fields("Chains Display Selection").Value = theSettingsProfile.ChainsDisplaySelection
            .Fields("PNames Display Selection").Value = theSettingsProfile.PNamesDisplaySelection
            .Fields("Use Current Settings").Value = theSettingsProfile.UseCurrentSettings
            .Fields("Minimum Font Zoom").Value = theSettingsProfile.MinFontZoomLevel
            .Fields("Maximum Font Zoom").Value = theSettingsProfile.MaxFontZoomLevel
            .Fields("Maximum Font Size").Value = theSettingsProfile.MaxFontSize
            .Fields("Minimum Point Zoom").Value = theSettingsProfile.MinPointZoomLevel
            .Fields("Maximum Point Zoom").Value = theSettingsProfile.MaxPointZoomLevel
            .Fields("Default Import Directory").Value = theSettingsProfile.ImportFolder
            .Fields("Default Archive Directory").Value = theSettingsProfile.ArchiveFolder
            .Fields("Default Jobs Directory").Value = theSettingsProfile.JobsFolder
            .Fields("Default Export Directory").Value = theSettingsProfile.ExportFolder
            .Fields("Default Prewash File").Value = theSettingsProfile.PrewashFile
            .Fields("Default EFBP Profile Name").Value = theSettingsProfile.EFBPProfileName
            .Fields("Prewash On Import").Value = theSettingsProfile.PrewashOnImport
            .Fields("Display Converted Files").Value = theSettingsProfile.DisplayFiles
            .Fields("Show Class Tag").Value = theSettingsProfile.ShowClassTag
            .Fields("Tags Help File").Value = theSettingsProfile.TagsHelpFile
            .Fields("Alignment Color").Value = theSettingsProfile.AlignmentColor
            .Fields("Alignment Line Style").Value = theSettingsProfile.AlignmentLineStyle
            .Fields("Alignment Line Weight").Value = theSettingsProfile.AlignmentLineWeight
            .Fields("Alignment PI Symbol").Value = theSettingsProfile.AlignmentPISymbol
            .Fields("Alignment PCPT Symbol").Value = theSettingsProfile.AlignmentPCPTSymbol
            .Fields("Alignment Symbol Scale").Value = theSettingsProfile.AlignmentSymbolScale
            .Fields("Alignment Annotation Font").Value = theSettingsProfile.AlignmentAnnotationFont
            .Fields("Alignment Annotation Scale").Value = theSettingsProfile.AlignmentAnnotationScale
            .Fields("Alignment Major Tic Length").Value = theSettingsProfile.AlignmentMajorTicLength
            .Fields("Alignment Major Tic Spacing").Value = theSettingsProfile.AlignmentMajorTicSpacing
            .Fields("Alignment Minor Tic Length").Value = theSettingsProfile.AlignmentMinorTicLength
            .Fields("Alignment Minor Tic Spacing").Value = theSettingsProfile.AlignmentMinorTicSpacing
            .Fields("XML Created By").Value = theSettingsProfile.XMLCreatedBy
            .Fields("XML Email Address").Value = theSettingsProfile.XMLEmailAddress
            .Fields("XML Company").Value = theSettingsProfile.XMLCompany
            .Fields("XML Company URL").Value = theSettingsProfile.XMLCompanyURL
            .Fields("Password").Value = theSettingsProfile.Password
            .Fields("RenderingMethod").Value = theSettingsProfile.RenderingMethod
            .Fields("ViewRotationStep").Value = theSettingsProfile.ViewRotationStep

            ' adAffectAllChapters sends every pending change in the recordset, which here is only
            ' the row just added.
            .UpdateBatch(AffectEnum.adAffectAllChapters) 'This causes the DB to update
            .Close()
        End With
        ' Only reached on success. The error path releases the recordset separately below.
        rs = Nothing

        Exit Sub
InsertSettingsProfileErr:
        ' An error partway through the field copy leaves the row in add mode. ADO raises an error
        ' if Close is called while an edit is pending, so CancelUpdate discards the half-filled
        ' row first.
        If rs.State <> ObjectStateEnum.adStateClosed Then
            If rs.EditMode <> EditModeEnum.adEditNone Then rs.CancelUpdate()
            rs.Close()
        End If
        rs = Nothing
        ' The error is not rethrown and no details are shown. Callers cannot tell from this
        ' routine whether the insert succeeded.
        MsgBox("Error Insert Settings")
    End Sub 'InsertSettingsProfile

    ''' <summary>
    ''' Overwrites the stored parameters of an existing EFBP profile, located by its name. The name
    ''' column itself is not rewritten. There is no error handler, so ADO errors from Open, Find or
    ''' UpdateBatch pass to the caller with the recordset left open.
    ''' </summary>
    Public Sub updateEFBPProfile(ByRef theEFBPProfile As modCydedor.EFBPParameters)
        Dim rs As New ADODB.Recordset
        Dim dbSpec As String

        dbSpec = getDBConnection()
        rs.Open("EFBP", dbSpec, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)

        With rs
            ' Single quotes in the name are doubled so the Find criterion stays one quoted
            ' literal. For example, A'B becomes [EFBP Profile Name] = 'A''B'. The search starts at
            ' the first record with no skip, and no match leaves the cursor at EOF.
            .Find("[EFBP Profile Name] = '" & Replace(theEFBPProfile.ProfileName, "'", "''") & "'", 0, SearchDirectionEnum.adSearchForward, BookmarkEnum.adBookmarkFirst)
            If Not .EOF Then
                ' Update with a field name and value changes that one field of the current row.
                ' Under batch locking the change stays local until UpdateBatch.
                .Update("Process To File", theEFBPProfile.Process2File)
                .Update("Number of Decimal Places", theEFBPProfile.NumDecimalPlaces)
                .Update("Compute Standard Error", theEFBPProfile.ComputeStdError)
                .Update("Compute Curvature and Refraction", theEFBPProfile.ComputeCurvRefrac)
                .Update("Robust", theEFBPProfile.Robust)
                .Update("Flag Distances Above", theEFBPProfile.FlagDist)
                .Update("Flag Angles Above", theEFBPProfile.FlagAngle)
                .Update("Flag Elevation Differences Above", theEFBPProfile.FlagElevDiff)
                .Update("Error Estimate Method", theEFBPProfile.ErrorEstMethod)
                .Update("Setup Error", theEFBPProfile.SetupError)
                .Update("Add-On Distance Constant", theEFBPProfile.AddOnDistConst)
                .Update("Add-On Distance PPM", theEFBPProfile.AddOnDistPPM)
                .Update("Add-On Horizontal Angle", theEFBPProfile.AddOnHorizAngle)
                .Update("Add-On Azimuth", theEFBPProfile.AddOnAzimuth)
                .Update("Add-On Differential Leveling Constant", theEFBPProfile.AddOnDiffLevelConst)
                .Update("Add-On Trigonometric Elevation Difference Constant", theEFBPProfile.AddOnTrigLevelConst)
                .Update("Add-On Trigonometric Elevation Difference PPM", theEFBPProfile.AddOnTrigLevelPPM)
                .Update("User Defined Distance Constant", theEFBPProfile.UserDefDistConst)
                .Update("User Defined Distance PPM", theEFBPProfile.UserDefDistPPM)
                .Update("User Defined Horizontal Angle", theEFBPProfile.UserDefHorizAngle)
                .Update("User Defined Azimuth", theEFBPProfile.UserDefAzimuth)
                .Update("User Defined Differential Leveling Constant", theEFBPProfile.UserDefDiffLevel)
                .Update("User Defined Trigonometric Elevation Difference Constant", theEFBPProfile.UserDefTrigLevelConst)
                ' adAffectCurrent writes only the found row.
                .UpdateBatch(AffectEnum.adAffectCurrent)
            Else
                MsgBox("Could not update the EFBP Profile", MsgBoxStyle.Exclamation)
            End If
            ' Close runs on both branches, so the table is released whether or not the profile was
            ' found.
            .Close()
        End With
        rs = Nothing

    End Sub 'updateEFBPProfile
    ''' <summary>
    ''' Writes the low bound, high bound and colour of one elevation range, matched by its numeric
    ''' RangeID.
    ''' </summary>
    Public Sub updateElevRanges(ByRef updRange As ElevRanges)
        Dim rs As New ADODB.Recordset
        Dim dbSpec As String


        dbSpec = getDBConnection()
        rs.Open("ElevRanges", dbSpec, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)

        With rs
            ' RangeID is numeric, so the criterion is not quoted. RangeID 3 gives [RangeID] = 3.
            .Find("[RangeID] = " & CStr(updRange.RangeID), 0, SearchDirectionEnum.adSearchForward, BookmarkEnum.adBookmarkFirst)
            If Not .EOF Then
                .Update("RangeLow", updRange.RangeLow)
                .Update("RangeHigh", updRange.RangeHigh)
                .Update("RangeColor", updRange.RangeColor)
                .UpdateBatch(AffectEnum.adAffectCurrent)
            Else
                ' A missing RangeID only produces an information message. Nothing is written.
                MsgBox("Elevation ranges not implemented in this Public Domain version of SDMS.", MsgBoxStyle.Information)
            End If
            .Close()
        End With
        rs = Nothing

    End Sub 'updateElevRanges

    ''' <summary>
    ''' Rewrites every column of the Settings row whose name matches ProfileName, in the same column
    ''' set as insertSettingsProfile. There is no error handler, so failures reach the caller.
    ''' </summary>
    Public Sub updateSettingsProfile(ByRef theSettingsProfile As ProcessorSettings)
        Dim rs As New ADODB.Recordset
        Dim dbSpec As String
        dbSpec = getDBConnection()
        rs.Open("Settings", dbSpec, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)
        With rs
            ' Quotes are doubled as in updateEFBPProfile. The first row with that exact name is
            ' the one changed.
            .Find("[Settings Profile Name] = '" & Replace(CStr(theSettingsProfile.ProfileName), "'", "''") & "'", 0, SearchDirectionEnum.adSearchForward, BookmarkEnum.adBookmarkFirst)
            If Not .EOF Then
                ' The name written back equals the one just matched, so it does not rename the
                ' profile.
                .Update("Settings Profile Name", theSettingsProfile.ProfileName)
                .Update("Background Color", theSettingsProfile.BackColor)
                .Update("Tracer Color", theSettingsProfile.TracerColor)
                .Update("Pan Increment", theSettingsProfile.PanIncrement)
                .Update("Zoom Increment", theSettingsProfile.ZoomIncrement)
                .Update("Point Size", theSettingsProfile.PointSize)
                .Update("Point Color", theSettingsProfile.PointColor)
                .Update("Point Symbol", theSettingsProfile.PointSymbol)
                .Update("Line Thickness", theSettingsProfile.LineThickness)
                .Update("Line Color", theSettingsProfile.LineColor)
                .Update("Line Type", theSettingsProfile.LineType)
                .Update("Geom Point Size", theSettingsProfile.GeomPointSize)
                .Update("Geom Point Symbol", theSettingsProfile.GeomPointSymbol)
                .Update("Geom Point Color", theSettingsProfile.GeomPointColor)
                .Update("Text Size", theSettingsProfile.TextSize)
                .Update("Text Font", theSettingsProfile.TextFont)
                .Update("Text Color", theSettingsProfile.TextColor)
                .Update("Chain Thickness", theSettingsProfile.ChainThickness)
                .Update("Chain Color", theSettingsProfile.ChainColor)
                .Update("Chain Type", theSettingsProfile.ChainType)
                .Update("Points Display PName", theSettingsProfile.PointsDisplayPName)
                .Update("Points Display Selection", theSettingsProfile.PointsDisplaySelection)
                .Update("Chains Display Selection", theSettingsProfile.ChainsDisplaySelection)
                .Update("PNames Display Selection", theSettingsProfile.PNamesDisplaySelection)
                .Update("Use Current Settings", theSettingsProfile.UseCurrentSettings)
                .Update("Minimum Font Zoom", theSettingsProfile.MinFontZoomLevel)
                .Update("Maximum Font Zoom", theSettingsProfile.MaxFontZoomLevel)
                .Update("Maximum Font Size", theSettingsProfile.MaxFontSize)
                .Update("Minimum Point Zoom", theSettingsProfile.MinPointZoomLevel)
                .Update("Maximum Point Zoom", theSettingsProfile.MaxPointZoomLevel)
                .Update("Default Import Directory", theSettingsProfile.ImportFolder)
                .Update("Default Archive Directory", theSettingsProfile.ArchiveFolder)
                .Update("Default Jobs Directory", theSettingsProfile.JobsFolder)
                .Update("Default Export Directory", theSettingsProfile.ExportFolder)
                .Update("Default Prewash File", theSettingsProfile.PrewashFile)
                .Update("Default EFBP Profile Name", theSettingsProfile.EFBPProfileName)
                .Update("Prewash On Import", theSettingsProfile.PrewashOnImport)
                .Update("Display Converted Files", theSettingsProfile.DisplayFiles)
                .Update("Show Class Tag", theSettingsProfile.ShowClassTag)
                .Update("Tags Help File", theSettingsProfile.TagsHelpFile)
                .Update("Alignment Color", theSettingsProfile.AlignmentColor)
                .Update("Alignment Line Style", theSettingsProfile.AlignmentLineStyle)
                .Update("Alignment Line Weight", theSettingsProfile.AlignmentLineWeight)
                .Update("Alignment PI Symbol", theSettingsProfile.AlignmentPISymbol)
                .Update("Alignment PCPT Symbol", theSettingsProfile.AlignmentPCPTSymbol)
                .Update("Alignment Symbol Scale", theSettingsProfile.AlignmentSymbolScale)
                .Update("Alignment Annotation Font", theSettingsProfile.AlignmentAnnotationFont)
                .Update("Alignment Annotation Scale", theSettingsProfile.AlignmentAnnotationScale)
                .Update("Alignment Major Tic Length", theSettingsProfile.AlignmentMajorTicLength)
                .Update("Alignment Major Tic Spacing", theSettingsProfile.AlignmentMajorTicSpacing)
                .Update("Alignment Minor Tic Length", theSettingsProfile.AlignmentMinorTicLength)
                .Update("Alignment Minor Tic Spacing", theSettingsProfile.AlignmentMinorTicSpacing)
                .Update("XML Created By", theSettingsProfile.XMLCreatedBy)
                .Update("XML Email Address", theSettingsProfile.XMLEmailAddress)
                .Update("XML Company", theSettingsProfile.XMLCompany)
                .Update("XML Company URL", theSettingsProfile.XMLCompanyURL)
                .Update("Password", theSettingsProfile.Password)
                .Update("RenderingMethod", theSettingsProfile.RenderingMethod)
                .Update("ViewRotationStep", theSettingsProfile.ViewRotationStep)
                ' Only the matched row is sent. Columns not listed above keep their stored values.
                .UpdateBatch(AffectEnum.adAffectCurrent)
            Else
                MsgBox("Could not update the Settings Profile", MsgBoxStyle.Exclamation)
            End If
            .Close()
        End With
        rs = Nothing

    End Sub 'updateSettingsProfile
    ''' <summary>
    ''' Writes only the four alignment tic columns of the named profile and leaves every other
    ''' Settings column as stored.
    ''' </summary>
    Public Sub updateSettingsProfileTics(ByRef theSettingsProfile As ProcessorSettings)
        Dim rs As New ADODB.Recordset
        Dim dbSpec As String
        dbSpec = getDBConnection()
        rs.Open("Settings", dbSpec, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)
        With rs
            .Find("[Settings Profile Name] = '" & Replace(CStr(theSettingsProfile.ProfileName), "'", "''") & "'", 0, SearchDirectionEnum.adSearchForward, BookmarkEnum.adBookmarkFirst)
            If Not .EOF Then
                .Update("Alignment Major Tic Length", theSettingsProfile.AlignmentMajorTicLength)
                .Update("Alignment Major Tic Spacing", theSettingsProfile.AlignmentMajorTicSpacing)
                .Update("Alignment Minor Tic Length", theSettingsProfile.AlignmentMinorTicLength)
                .Update("Alignment Minor Tic Spacing", theSettingsProfile.AlignmentMinorTicSpacing)
                .UpdateBatch(AffectEnum.adAffectCurrent)
            Else
                MsgBox("Could not update the Settings Profile", MsgBoxStyle.Exclamation)
            End If
            .Close()
        End With
        rs = Nothing

    End Sub 'updateSettingsProfileTics
    ''' <summary>
    ''' Writes only the four XML header columns of the named profile and leaves every other Settings
    ''' column as stored.
    ''' </summary>
    Public Sub updateSettingsProfileXML(ByRef theSettingsProfile As ProcessorSettings)
        Dim rs As New ADODB.Recordset
        Dim dbSpec As String
        dbSpec = getDBConnection()
        rs.Open("Settings", dbSpec, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)
        With rs
            .Find("[Settings Profile Name] = '" & Replace(CStr(theSettingsProfile.ProfileName), "'", "''") & "'", 0, SearchDirectionEnum.adSearchForward, BookmarkEnum.adBookmarkFirst)
            If Not .EOF Then
                .Update("XML Created By", theSettingsProfile.XMLCreatedBy)
                .Update("XML Email Address", theSettingsProfile.XMLEmailAddress)
                .Update("XML Company", theSettingsProfile.XMLCompany)
                .Update("XML Company URL", theSettingsProfile.XMLCompanyURL)
                .UpdateBatch(AffectEnum.adAffectCurrent)
            Else
                MsgBox("Could not update the Settings Profile", MsgBoxStyle.Exclamation)
            End If
            .Close()
        End With
        rs = Nothing

    End Sub 'updateSettingsProfileXML

    ''' <summary>
    ''' Only the background colour of the profile is applied here, and no database work is done. The
    ''' stored colour is an OLE colour, so FromOle reads the low byte as red. For example, 255 gives
    ''' pure red.
    ''' </summary>
    Public Sub applySettingsProfile(ByRef theSettingsProfile As ProcessorSettings)
        Dim i As Integer

        ' Window slots run from 1 to View.MaxDrawWin. Empty slots are skipped, so closed windows
        ' do not raise errors.
        For i = 1 To View.MaxDrawWin
            If View(i) IsNot Nothing Then
                View(i).CWBSetBackground(System.Drawing.ColorTranslator.FromOle(CInt(theSettingsProfile.BackColor)))
            End If
        Next
        ' A redraw is requested only when a job is loaded, meaning gsJob is not empty.
        If gsJob <> "" Then
            ReDraw(0)
        End If

    End Sub 'applySettingsProfile
    ''' <summary>
    ''' Deletes one alpha profile. deleteAlphaRecords removes its detail rows first, using its own
    ''' recordset. This routine then scans AlphaProfiles for a matching ProfileID. nProfileID has no
    ''' declared type, so it is an Object, and the comparison with the CInt column value is
    ''' late-bound.
    ''' </summary>
    Public Sub deleteAlphaProfile(ByVal nProfileID)
        Dim rs As New ADODB.Recordset
        Dim dbSpec As String


        dbSpec = getDBConnection()
        rs.Open("AlphaProfiles", dbSpec, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)

        Call deleteAlphaRecords(nProfileID)

        With rs
            ' MoveFirst on an empty recordset raises an error, so the scan runs only when rows
            ' exist. A static cursor reports a real RecordCount.
            If .RecordCount > 0 Then
                .MoveFirst()
                Do Until .EOF
                    If nProfileID = CInt(rs.Fields("ProfileID").Value) Then
                        .Delete()
                        ' The scan stops at the first match, so at most one profile row is deleted
                        ' per call.
                        Exit Do
                    End If
                    .MoveNext()
                Loop
            End If
            ' Runs whether or not a row was deleted. With nothing pending it has nothing to send.
            .UpdateBatch(AffectEnum.adAffectAllChapters)

            .Close()
        End With
        rs = Nothing
    End Sub 'deleteAlphaProfile
    ''' <summary>
    ''' Deletes every AlphaRecords row whose ProfileID equals nProfileID. Each deletion is written
    ''' immediately with its own UpdateBatch rather than batched. The first row is tested before the
    ''' loop and the rest inside it, so rows are visited in order once each.
    ''' </summary>
    Public Sub deleteAlphaRecords(ByVal nProfileID)
        Dim rs As New ADODB.Recordset
        Dim dbSpec As String


        dbSpec = getDBConnection()
        rs.Open("AlphaRecords", dbSpec, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic, CommandTypeEnum.adCmdTable)

        With rs
            If .RecordCount > 0 Then
                .MoveFirst()
                ' After Delete the deleted row stays current until the cursor moves, so the
                ' following MoveNext is what moves past it.
                If nProfileID = CInt(rs.Fields("ProfileID").Value) Then
                    .Delete()
                    .UpdateBatch(AffectEnum.adAffectAllChapters)
                End If
                ' With a single row in the table, this MoveNext reaches EOF and the loop body
                ' never runs.
                .MoveNext()
                Do Until .EOF
                    If nProfileID = CInt(rs.Fields("ProfileID").Value) Then
                        .Delete()
                        .UpdateBatch(AffectEnum.adAffectAllChapters)
                    End If
                    .MoveNext()
                Loop
            End If
            ' All matches have already been written, so this call normally has nothing pending.
            .UpdateBatch(AffectEnum.adAffectAllChapters)
            .Close()
        End With
        rs = Nothing
    End Sub 'deleteAlphaRecords
    ''' <summary>
    ''' Returns True when the Settings table has a column with the given name, ignoring case. For
    ''' example, "Password" and "PASSWORD" both match the stored "password". The column list is read
    ''' through an ADOX catalog only while columnName is empty. Later calls answer from memory, so
    ''' columns added to the table afterwards are not seen.
    ''' </summary>
    Public Function findSettingsColumn(ByRef strColName As String) As Boolean

        Dim col As ADOX.Column
        Dim cat As ADOX.Catalog
        Dim dbSpec As String


        findSettingsColumn = False
        If columnName.Count = 0 Then 'load all the column names and save the result so we don't have to do this over and over
            cat = New ADOX.Catalog
            ' Any failure while reading the catalog is swallowed and the result stays False. If it
            ' fails before any name is added, the next call tries again. If it fails partway, the
            ' names already added stay and no reload happens.
            Try
                dbSpec = getDBConnection()
                cat.ActiveConnection = dbSpec
                For Each col In cat.Tables("Settings").Columns
                    columnName.Add(LCase(col.Name))
                Next
            Catch ex As Exception

            End Try
            ' Assigning a connection string to ActiveConnection opens a connection, which is
            ' closed here once the names are copied.
            If cat.ActiveConnection IsNot Nothing Then cat.ActiveConnection.Close()
            col = Nothing
            cat = Nothing
        End If
        If columnName.Contains(LCase(strColName)) Then
            findSettingsColumn = True
        End If
    End Function
End Module
