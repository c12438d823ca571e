Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' Holds the state of one open control file at a time: its path, layout, header text, datums and
''' azimuth type. CTLEdit_UNLOAD_CTLEditor clears it.
''' </summary>
Module modCTLEditor

    Public ctlForm As frmCTLEditor 'Control Editor
    Private sHorDatum As String
    Private sVertDatum As String
    Private sZone As String
    Private sLinearUnits As String
    Private sProjInfo As String
    Private sAzimuthType As String

    ''' <summary>
    ''' The SDMS layout is read from the job's .CTL file and the EFBP layout from its .CCC file.
    ''' </summary>
    Public Enum CTLFileType
        SDMS_CTL_FILE = 1
        EFBP_CCC_FILE = 2
    End Enum

    Public Structure CTLPoint
        Public dblNorthing As Double
        Public dblEasting As Double
    End Structure

    Private theFileType As CTLFileType 'EFBP or SDMS Controls
    Private sCTLFile As String 'Name of CTL file being edited

    ''' <summary>
    ''' Reads the tagged layout, one "TAG:value" record per line. It returns False after showing a
    ''' message for a missing file or a bad record.
    ''' </summary>
    Public Function CTLEdit_READ_SDMSCTL(ByVal sSDMSCTLFile As String) As Boolean

        'objective is to load the temp SDMS .CTL file into the appropriate
        'elements of the SDMS Processor 3.0 form

        Dim sTemp As String
        Dim CTLFileNum As Short
        Dim strRec As String = Nothing
        Dim strVERB As String = Nothing
        Dim strNOUN As String
        Dim sDelimPosition As Short
        ' Short counter, so a file of more than 32,767 lines overflows it.
        Dim iRecordNumber As Short

        Dim bValidLine As Boolean

        Dim bStationFlagActive As Boolean

        strNOUN = Nothing
        sTemp = Nothing
        sDelimPosition = 0

        iRecordNumber = 0

        bStationFlagActive = False

        bValidLine = False

        If Dir(sSDMSCTLFile) = "" Then
            MsgBox("The SDMS Control File '" & sSDMSCTLFile & "' could not be found.", MsgBoxStyle.Exclamation)
            CTLEdit_READ_SDMSCTL = False

            Exit Function
        End If

        CTLFileNum = FreeFile()

        FileOpen(CTLFileNum, sSDMSCTLFile, OpenMode.Input)

        Do Until EOF(CTLFileNum)

            strRec = LineInput(CTLFileNum)

            iRecordNumber = iRecordNumber + 1

            sDelimPosition = InStr(1, strRec, ":")

            If sDelimPosition = 0 Then
                MsgBox("SDMS Data Tag Not Found." & vbCrLf & "File: " & sSDMSCTLFile & vbCrLf & "Line: " & iRecordNumber, MsgBoxStyle.Exclamation, "Invalid File")
                FileClose(CTLFileNum)
                CTLEdit_READ_SDMSCTL = False

                Exit Function

            End If

            ' Only the first colon splits the record, so a noun may contain colons: "PD:EDGE:CURB
            ' " gives verb "PD" and noun "EDGE:CURB". Trailing spaces are trimmed and leading ones
            ' are kept.
            strVERB = Mid(strRec, 1, sDelimPosition - 1)
            strNOUN = RTrim(Mid(strRec, sDelimPosition + 1))

            ' A tag with nothing after the colon, or only spaces, aborts the read.
            If strNOUN = "" Then
                MsgBox("No Response." & vbCrLf & "File: " & sSDMSCTLFile & vbCrLf & "Line: " & iRecordNumber, MsgBoxStyle.Exclamation, "Invalid File")
                FileClose(CTLFileNum)
                CTLEdit_READ_SDMSCTL = False

                Exit Function
            End If

            If strVERB = "AC" Then

                sTemp = strNOUN

                ' A station's tags are complete only when the next AC: arrives. So it is checked
                ' here, and the last station is checked after the loop.
                If bStationFlagActive Then

                    'Previous point is a station
                    'Validate the previous point.
                    bValidLine = CTLEdit_VALID_CTLPoint(ctlForm.dgvCTLPoints.Rows.Count - 1)

                    If Not bValidLine Then
                        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Invalid Control Point")
                        Err.Clear()
                        FileClose(CTLFileNum)
                        CTLEdit_READ_SDMSCTL = False

                        Exit Function
                    End If

                End If


                ' Any AC: other than AC:PR opens a station, and the record after it must be PN:.
                If sTemp <> "PR" Then

                    'Don't reset to true if already true
                    Input(CTLFileNum, strRec)
                    iRecordNumber = iRecordNumber + 1

                    sDelimPosition = InStr(1, strRec, ":")
                    If sDelimPosition = 0 Then
                        MsgBox("SDMS Data Tag Not Found." & vbCrLf & "File: " & sSDMSCTLFile & vbCrLf & "Line: " & iRecordNumber, MsgBoxStyle.Exclamation, "Invalid File")
                        FileClose(CTLFileNum)
                        CTLEdit_READ_SDMSCTL = False

                        Exit Function
                    End If

                    strVERB = Mid(strRec, 1, sDelimPosition - 1)
                    strNOUN = RTrim(Mid(strRec, sDelimPosition + 1))

                    If strNOUN = "" Then
                        MsgBox("No Response." & vbCrLf & "File: " & sSDMSCTLFile & vbCrLf & "Line: " & iRecordNumber, MsgBoxStyle.Exclamation, "Invalid File")
                        FileClose(CTLFileNum)
                        CTLEdit_READ_SDMSCTL = False

                        Exit Function
                    End If

                    If strVERB <> "PN" Then

                        MsgBox("PN: must follow AC:" & vbCrLf & "File: " & sSDMSCTLFile & vbCrLf & "Line: " & iRecordNumber, MsgBoxStyle.Exclamation, "Invalid File")
                        FileClose(CTLFileNum)
                        CTLEdit_READ_SDMSCTL = False

                        Exit Function
                    End If

                    bStationFlagActive = True

                    ctlForm.dgvCTLPoints.Rows.Add("", "", "-99999", "0.001", "-99999", "0.001", "-99999", "0.001", "", "", "")

                Else 'Project Record

                    ' AC:PR closes any open station, and the records up to the next AC: are
                    ' project records.
                    bStationFlagActive = False

                End If


            End If

            ' Lines before the first AC: leave sTemp unset, so they match neither branch and are
            ' dropped. The AC:PR line itself reaches this branch, so sProjInfo always begins with
            ' it.
            If Not bStationFlagActive And sTemp = "PR" Then

                Select Case strVERB
                    Case "HD"
                        sHorDatum = strNOUN
                    Case "VD"
                        sVertDatum = strNOUN
                    Case "ZN"
                        sZone = strNOUN
                    Case "UL"
                        sLinearUnits = strNOUN
                End Select

                ' sProjInfo is only ever appended to, so it must be cleared between files, which
                ' CTLEdit_UNLOAD_CTLEditor does.
                If sProjInfo = "" Then

                    ' The raw record is kept, tag included, so the header can be shown and later
                    ' handed back to CTLEdit_WRITE_SDMSCTL as sHeader.
                    sProjInfo = strRec

                Else

                    sProjInfo = sProjInfo & vbCrLf & strRec

                End If

            ElseIf bStationFlagActive Then 'a Control Point

                Select Case strVERB

                    Case "PN"
                        ' PN fills both PointID and ReferenceName with the same value.
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("PointID").Index).Value = strNOUN
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("ReferenceName").Index).Value = strNOUN

                    Case "YC"
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("Northing").Index).Value = strNOUN

                    Case "XC"
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("Easting").Index).Value = strNOUN

                    Case "ZC"
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("Elevation").Index).Value = strNOUN

                    Case "SY"
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("NorthingErrEst").Index).Value = strNOUN

                    Case "SX"
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("EastingErrEst").Index).Value = strNOUN

                    Case "SZ"
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("ElevationErrEst").Index).Value = strNOUN

                    Case "FE"
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("Feature").Index).Value = strNOUN

                    Case "PD"
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("PointDescription").Index).Value = strNOUN

                    Case Else 'Key verbs to point description (SDMS only has two description fields
                        ' (one for point desc and one for possible line desc)
                        If ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("ExpandedDescription").Index).Value = "" Then
                            ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("ExpandedDescription").Index).Value = strNOUN
                        Else
                            'Provides for up to 508 characters for description and is what SDMS only reads.
                            ' All verbs have to be truncated and their nouns included in the comment string.
                            ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("ExpandedDescription").Index).Value = ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("ExpandedDescription").Index).Value & Space(2) & strRec
                        End If

                End Select

            End If

        Loop

        ' The last station has no following AC: to trigger its check.
        If bStationFlagActive Then
            bValidLine = CTLEdit_VALID_CTLPoint(ctlForm.dgvCTLPoints.Rows.Count - 1)

            If Not bValidLine Then
                MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Invalid Control Point")
                Err.Clear()
                FileClose(CTLFileNum)
                CTLEdit_READ_SDMSCTL = False

                Exit Function
            End If
        End If


        FileClose(CTLFileNum)

        ' sCTLFile is set only after a complete read, and both writers save back to this path.
        sCTLFile = sSDMSCTLFile 'assign file name to this variable which is module private

        CTLEdit_READ_SDMSCTL = True

    End Function

    ''' <summary>
    ''' Checks one station row and puts any failure text in Err.Description, which callers show and
    ''' then clear. PointID, Northing, Easting and Elevation must be non-blank, and -99999 means
    ''' absent. Not all three coordinates may be absent, and Northing and Easting must be both
    ''' present or both absent, while Elevation may stand alone. Coordinates are only compared with
    ''' blank and -99999. Non-blank error estimates must be numeric.
    ''' </summary>
    Private Function CTLEdit_VALID_CTLPoint(ByVal lRowNum As Long) As Boolean
        'These files do not have two levels (stations and azimuth marks).  Therefore this
        ' routine will not handle azimuth marks.  Those are contained in a complete different
        ' structure in these files.
        'lRowNum = row number being considered.  If -1 chosen then do not do a row check
        '1) Has all mandatory elements.  Sets all optional elements to null if empty or invalid
        'Used when adding a new point to the control file
        ' Users can enter anything so validate for data otherwise set to Null.


        If ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("PointID").Value = "" Then
            Err.Description = "Control Point missing Point ID"
            CTLEdit_VALID_CTLPoint = False

            Exit Function
        End If

        If ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("Northing").Value = "" Then
            Err.Description = "The northing coordinate for point '" & ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("PointID").Value & "' is invalid."
            CTLEdit_VALID_CTLPoint = False

            Exit Function
        End If

        If ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("Easting").Value = "" Then
            Err.Description = "The easting coordinate for point '" & ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("PointID").Value & "' is invalid."
            CTLEdit_VALID_CTLPoint = False

            Exit Function
        End If

        If ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("Elevation").Value = "" Then
            Err.Description = "The elevation for point '" & ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("PointID").Value & "' is invalid."
            CTLEdit_VALID_CTLPoint = False

            Exit Function
        End If

        If ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("Northing").Value = "-99999" And ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("Easting").Value = "-99999" AndAlso ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("Elevation").Value = "-99999" Then
            Err.Description = "Control Point '" & ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("PointID").Value & "' has no valid coordinates."
            CTLEdit_VALID_CTLPoint = False

            Exit Function
        End If

        If ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("Northing").Value <> "-99999" AndAlso ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("Easting").Value = "-99999" Then
            Err.Description = "Control Point '" & ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("PointID").Value & "' requires an Easting coordinate."
            CTLEdit_VALID_CTLPoint = False

            Exit Function
        End If

        If ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("Easting").Value <> "-99999" AndAlso ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("Northing").Value = "-99999" Then
            Err.Description = "Control Point '" & ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("PointID").Value & "' requires a Northing coordinate."
            CTLEdit_VALID_CTLPoint = False

            Exit Function
        End If

        If ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("NorthingErrEst").Value <> "" Then
            If Not IsNumeric(ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("NorthingErrEst").Value) Then
                Err.Description = "The northing error estimate for point '" & ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("PointID").Value & "' is invalid."
                CTLEdit_VALID_CTLPoint = False

                Exit Function
            End If
        End If

        If ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("EastingErrEst").Value <> "" Then
            If Not IsNumeric(ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("EastingErrEst").Value) Then
                Err.Description = "The easting error estimate for point '" & ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("PointID").Value & "' is invalid."
                CTLEdit_VALID_CTLPoint = False

                Exit Function
            End If
        End If

        If ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("ElevationErrEst").Value <> "" Then
            If Not IsNumeric(ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("ElevationErrEst").Value) Then
                Err.Description = "The elevation error estimate for point '" & ctlForm.dgvCTLPoints.Rows(lRowNum).Cells("PointID").Value & "' is invalid."
                CTLEdit_VALID_CTLPoint = False

                Exit Function
            End If
        End If

        CTLEdit_VALID_CTLPoint = True


    End Function

    ''' <summary>
    ''' Reads the fixed-column layout, where the first four characters select the record type. G 00
    ''' is header text, G 01 a station, G 02 its coordinates and G 03 an azimuth mark from it. It
    ''' returns False after a message on any bad line.
    ''' </summary>
    Public Function CTLEdit_READ_EFBPCTL(ByVal sEFBPCTLFile As String) As Boolean

        'read the temp EFBP .CCC file into the appropriate elements of
        'the SDMS Processor 3.0 form
        Dim lCTLFileNum As Short
        Dim sLine As String = Nothing
        Dim sKey As String
        ' Short counter, so a file of more than 32,767 lines overflows it.
        Dim lLineNumber As Short
        Dim bValidLine As Boolean
        Dim sPrevKey As String
        Dim sPointID As String

        lLineNumber = 0
        sPointID = Nothing

        sPrevKey = Nothing

        bValidLine = False

        If Dir(sEFBPCTLFile) = "" Then
            MsgBox("The EFBP Control File '" & sEFBPCTLFile & "' could not be found.", MsgBoxStyle.Exclamation, "File Not Found")

            CTLEdit_READ_EFBPCTL = False

            Exit Function
        End If

        'Open file and read in first line.
        ' Each line checks the key characters the command type is stored (i.e. G 01 etc.)
        ' Reads in line based on columns.
        lCTLFileNum = FreeFile()

        FileOpen(lCTLFileNum, sEFBPCTLFile, OpenMode.Input)

        Do Until EOF(lCTLFileNum)

            Input(lCTLFileNum, sLine)

            lLineNumber = lLineNumber + 1

            sKey = Left(sLine, 4)

            Select Case sKey

                ' G 00 text is kept only for display. The EFBP writer emits a single G 00 built
                ' from the job name.
                Case "G 00"
                    If sProjInfo = "" Then
                        sProjInfo = sLine
                    Else
                        sProjInfo = sProjInfo & vbCrLf & sLine
                    End If

                Case "G 01"  'Station ID, and horizontal datum

                    ' Values are positional and must follow the grid's column order. The first two
                    ' come from columns 6-13 and 15-22. Coordinates start at -99999 (absent) and
                    ' error estimates at 0.001 until a G 02 fills them.
                    ctlForm.dgvCTLPoints.Rows.Add(Trim(Mid(sLine, 6, 8)), Trim(Mid(sLine, 15, 8)), "-99999", "0.001", "-99999", "0.001", "-99999", "0.001", "", "", "")


                    'Note that the G 01 record includes all of the information that goes in
                    'the PR: records, namely the horizontal and vertical datum, the zone
                    'and the linear units. The G 02 and G 03 commands have no horizontal, 
                    'vertical or datum information. Therefore, it is important to check the 
                    'information in the G 01 so that you don't generate inconsistent
                    'information with future G 02 or G 03 commands in the control file.
                    'See the G 01 command for information on this issue.

                    sZone = Trim(Mid(sLine, 62, 4))
                    ' Datum, zone and units are module-wide, so the last G 01 read wins, and the
                    ' writer repeats the same values on every G 01.
                    sHorDatum = Trim(Mid(sLine, 67, 2))
                    sLinearUnits = Trim(Mid(sLine, 69, 1))
                    sVertDatum = Trim(Mid(sLine, 70, 2))

                    'Save station name so that if there are G 03 records (azimuth marks) they
                    'are properly associated with the correct station. 
                    sPointID = ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("PointID").Index).Value

                Case "G 02"

                    ' sPrevKey starts as Nothing, which compares equal to "", so a G 02 on the
                    ' first line is also rejected.
                    If sPrevKey <> "G 01" Then
                        MsgBox("Invalid EFBP Control File. A G 02 record must be proceeded by a G 01 record." & vbCrLf & "File: " & sEFBPCTLFile & vbCrLf & "Line: " & lLineNumber, MsgBoxStyle.Exclamation, "Invalid File")
                        FileClose(lCTLFileNum)
                        CTLEdit_READ_EFBPCTL = False

                        Exit Function
                    End If


                    'Note: SDMS Process does not utilize the EFBP Backsight Foresight (BFRS)
                    'Easting
                    If Trim(Mid(sLine, 6, 13)) <> "" Then
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("Easting").Index).Value = Trim(Mid(sLine, 6, 13))
                    End If

                    'Northing
                    If Trim(Mid(sLine, 20, 12)) <> "" Then
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("Northing").Index).Value = Trim(Mid(sLine, 19, 13))
                    End If

                    'Elevation(NAVD88)
                    If Trim(Mid(sLine, 33, 10)) <> "" Then
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("Elevation").Index).Value = Trim(Mid(sLine, 33, 10))
                    End If

                    'Easting Error Est
                    If Trim(Mid(sLine, 44, 8)) <> "" Then
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("EastingErrEst").Index).Value = Trim(Mid(sLine, 44, 8))
                    End If

                    'Northing Error Est
                    If Trim(Mid(sLine, 53, 8)) <> "" Then
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("NorthingErrEst").Index).Value = Trim(Mid(sLine, 53, 8))
                    End If

                    'Elevation Error Est
                    If Trim(Mid(sLine, 62, 8)) <> "" Then
                        ctlForm.dgvCTLPoints.Rows(ctlForm.dgvCTLPoints.Rows.Count - 1).Cells(ctlForm.dgvCTLPoints.Columns("ElevationErrEst").Index).Value = Trim(Mid(sLine, 62, 8))
                    End If

                    bValidLine = CTLEdit_VALID_CTLPoint(ctlForm.dgvCTLPoints.Rows.Count - 1)

                    If Not bValidLine Then
                        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Invalid Control Point")
                        Err.Clear()
                        FileClose(lCTLFileNum)
                        CTLEdit_READ_EFBPCTL = False

                        Exit Function
                    End If


                ' Each G 03 overwrites sAzimuthType, so the file ends up with the type of the last
                ' G 03. The writer puts one letter on every G 03.
                Case "G 03"

                    If sPrevKey <> "G 02" Then
                        MsgBox("Invalid EFBP Control File. A G 03 record must be proceeded by a G 02 record." & vbCrLf & "File: " & sEFBPCTLFile & vbCrLf & "Line: " & lLineNumber, MsgBoxStyle.Exclamation, "Invalid File")
                        FileClose(lCTLFileNum)
                        CTLEdit_READ_EFBPCTL = False

                        Exit Function
                    End If


                    'Foresight name 1
                    ctlForm.dgvCTLAzimuth.Rows.Add(sPointID, Trim(Mid(sLine, 6, 8)), Trim(Mid(sLine, 32, 11)), Trim(Mid(sLine, 44, 7)))

                    'Orientation
                    'Indicates whether the azimuth or at be an astronomic azimuth or a grid 
                    'azimuth. Use "G" for grid azimuth, and "A" for astronomic azimuth. Note 
                    'that this relates to the direction of the azimuth relative to the geodetic
                    'coordinate system values included in the control file (e. g., UTM). This
                    'flag relates to the same item in the PR: SIT-datum info record.
                    sAzimuthType = Trim(Mid(sLine, 53, 1))

                ' Any other key aborts the read, and that includes a blank line.
                Case Else
                    MsgBox("Invalid EFBP Control File" & vbCrLf & "File: " & sEFBPCTLFile & vbCrLf & "Line: " & lLineNumber, MsgBoxStyle.Exclamation, "Invalid File")

                    FileClose(lCTLFileNum)
                    CTLEdit_READ_EFBPCTL = False

                    Exit Function

            End Select

            'Reads through the control records until
            ' reaches the end of the file
            If Left(sLine, 4) <> "G 03" Then
                ' sPrevKey is not updated for G 03, so any number of G 03 records may follow one G
                ' 02. A G 02 must come directly after a G 01.
                sPrevKey = Left(sLine, 4)
            End If
        Loop

        FileClose(lCTLFileNum)

        sCTLFile = sEFBPCTLFile 'assign file name to this variable which is module private

        CTLEdit_READ_EFBPCTL = True

    End Function

    Public Sub CTLEdit_SET_ErrEst_X(ByVal sngNewErrEst As Single)

        Dim lRowNum As Short

    End Sub

    Public Sub CTLEdit_SET_ErrEst_Y(ByVal sngNewErrEst As Single)

        Dim lRowNum As Short

    End Sub

    Public Sub CTLEdit_SET_ErrEst_XY(ByVal sngNewErrEst As Single)

        Dim lRowNum As Short

    End Sub

    Public Sub CTLEdit_SET_ErrEst_Z(ByVal sngNewErrEst As Single)

        Dim lRowNum As Short

    End Sub

    Public Sub CTLEdit_SET_ErrEst_Az(ByVal sngNewErrEst As Single)

        Dim lRowNum As Short

    End Sub

    ''' <summary>
    ''' Writes the grids in the fixed-column layout: one G 00, then for each station a G 01, a G 02
    ''' and its G 03 lines.
    ''' </summary>
    Public Function CTLEdit_WRITE_EFBPCTL(ByVal sHDatum As String, ByVal sVDatum As String, ByVal sNGSZone As String, ByVal sLUnits As String, ByVal sAzType As String) As Boolean

        Dim lLastLine As Long
        Dim lLastAzLine As Long

        Dim iCTLFileNum As Short
        Dim lLoopIndex As Long
        Dim sEstXError As String
        Dim sEstYError As String
        Dim sNorthing As String
        Dim sEasting As String
        Dim sElevNAVD88 As String
        Dim sEstZError As String

        Dim sLine As String

        Dim lLoopIndex1 As Long

        ' Rows.Count - 1 is -1 for an empty grid, so the loops below do not run.
        lLastLine = ctlForm.dgvCTLPoints.Rows.Count - 1
        lLastAzLine = ctlForm.dgvCTLAzimuth.Rows.Count - 1

        iCTLFileNum = 0

        sNorthing = "-99999"
        sEstYError = "0.001"
        sEasting = "-99999"
        sEstXError = "0.001"
        sElevNAVD88 = "-99999"
        sEstZError = "0.001"

        ' Every row is validated before the file is opened for output, so a failed check leaves
        ' the existing file as it was.
        For lLoopIndex = 0 To lLastLine
            If Not CTLEdit_VALID_CTLPoint(lLoopIndex) Then

                MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Invalid Control Point")
                Err.Clear()
                CTLEdit_WRITE_EFBPCTL = False

                Exit Function

            End If
        Next lLoopIndex

        If lLastAzLine >= 0 Then

            ' validate azimuth rows.
            For lLoopIndex = 0 To lLastAzLine
                If Not CTLEdit_VALID_CTLAzimuth(lLoopIndex) Then

                    MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Invalid Control Azimuth")
                    Err.Clear()

                    CTLEdit_WRITE_EFBPCTL = False

                    Exit Function

                End If
            Next lLoopIndex

            'Azimuth type only when at least one is present in this file
            If sAzType = "Grid" Or sAzType = "Astronomic" Then
                sAzType = Left(sAzType, 1)
            Else
                MsgBox("Invalid Azimuth Type", MsgBoxStyle.Exclamation, "Invalid Data")
                CTLEdit_WRITE_EFBPCTL = False

                Exit Function
            End If


        End If

        '05/28/2009
        ' If any of the variables which were passed in are not numeric
        ' then set that variable to a space.  This takes care
        ' of instances where there is no horizontal datum or vertical datum
        ' or no NGS zone and re-write the data requested by the
        ' EFBP control file format.
        If IsNumeric(sHDatum) = False Or sHDatum = "" Then
            ' A non-numeric or empty datum becomes two spaces so the fixed G 01 columns stay
            ' aligned. The zone becomes four spaces.
            sHDatum = Space(2)
        End If

        If IsNumeric(sVDatum) = False Or sVDatum = "" Then
            sVDatum = Space(2)
        End If

        If IsNumeric(sNGSZone) = False Or sNGSZone = "" Then
            sNGSZone = Space(4)
        End If

        If sLUnits <> "F" And sLUnits <> "M" And sLUnits <> "I" Then
            sLUnits = Space(1)
        End If

        'open file
        iCTLFileNum = FreeFile()

        ' OpenMode.Output replaces the file's contents.
        FileOpen(iCTLFileNum, sCTLFile, OpenMode.Output)

        'name cell is the first of the ten characters - must be at least one character - see Table C.1 for more info.
        'restofnames is the nine remaining characters of the name; they may be blank.

        PrintLine(iCTLFileNum, "G 00 " & gsTempJob)

        'write the coordinates in the required format
        'Now that the control file is written one record per line
        '  - the A01 record must contain the first station, cardinality zero zero,
        '    coordinates and error estimtes (if any) plus the station name.
        For lLoopIndex = 0 To lLastLine
            ' Both branches keep the zone at column 62. Without a reference name it is 5 for "G 01
            ' ", plus 8 for the ID, plus 48 spaces, which is 61. With one it is 5 + 8 + 1 + 8 for
            ' the name + 39, also 61. The reader takes the zone from 62-65, the horizontal datum
            ' from 67-68, units from 69 and the vertical datum from 70-71.
            If ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("ReferenceName").Index).Value = "" Then

                sLine = "G 01 " & VB6.Format(ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("PointID").Index).Value, "!@@@@@@@@") & Space(48) & VB6.Format(sNGSZone, "!@@@@") & Space(1) & VB6.Format(sHDatum, "!@@") & VB6.Format(sLUnits, "@") & VB6.Format(sVDatum, "!@@")

                PrintLine(iCTLFileNum, "G 01 " & VB6.Format(ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("PointID").Index).Value, "!@@@@@@@@") & Space(48) & VB6.Format(sNGSZone, "!@@@@") & Space(1) & VB6.Format(sHDatum, "!@@") & VB6.Format(sLUnits, "@") & VB6.Format(sVDatum, "!@@"))

            Else

                sLine = "G 01 " & VB6.Format(ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("PointID").Index).Value, "!@@@@@@@@") & Space(1) & VB6.Format(ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("ReferenceName").Index).Value, "!@@@@@@@@") & Space(39) & VB6.Format(sNGSZone, "!@@@@") & Space(1) & VB6.Format(sHDatum, "!@@") & VB6.Format(sLUnits, "@") & VB6.Format(sVDatum, "!@@")

                PrintLine(iCTLFileNum, "G 01 " & VB6.Format(ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("PointID").Index).Value, "!@@@@@@@@") & Space(1) & VB6.Format(ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("ReferenceName").Index).Value, "!@@@@@@@@") & Space(39) & VB6.Format(sNGSZone, "!@@@@") & Space(1) & VB6.Format(sHDatum, "!@@") & VB6.Format(sLUnits, "@") & VB6.Format(sVDatum, "!@@"))


            End If

            ' -99999 marks an absent coordinate. The value and its error estimate are both
            ' blanked, so the G 02 field is written as spaces. The reader skips blank fields,
            ' which leaves the -99999 default in the grid.
            If ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("Northing").Index).Value = "-99999" Then
                sNorthing = Nothing
                sEstYError = Nothing
            Else
                sNorthing = ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("Northing").Index).Value
                sEstYError = ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("NorthingErrEst").Index).Value
            End If

            If ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("Easting").Index).Value = "-99999" Then
                sEasting = Nothing
                sEstXError = Nothing
            Else
                sEasting = ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("Easting").Index).Value
                sEstXError = ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("EastingErrEst").Index).Value
            End If

            If ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("Elevation").Index).Value = "-99999" Then
                sElevNAVD88 = Nothing
                sEstZError = Nothing
            Else
                sElevNAVD88 = ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("Elevation").Index).Value
                sEstZError = ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("ElevationErrEst").Index).Value
            End If

            If Not (sEasting Is Nothing) Then
                ' "#######0.0000" gives four decimals and at least one integer digit, so 0.5
                ' becomes "0.5000". Elevation uses three decimals, and error estimates use four.
                sEasting = Format(Val(sEasting), "#######0.0000")
                sEstXError = Format(Val(sEstXError), "#0.0000")
            Else
                sEasting = Space(1)
                sEstXError = Space(1)
            End If

            If Not (sNorthing Is Nothing) Then
                sNorthing = Format(Val(sNorthing), "#######0.0000")
                sEstYError = Format(Val(sEstYError), "#0.0000")
            Else
                sNorthing = Space(1)
                sEstYError = Space(1)
            End If

            If Not (sElevNAVD88 Is Nothing) Then
                sElevNAVD88 = Format(Val(sElevNAVD88), "#####0.000")
                sEstZError = Format(Val(sEstZError), "#0.0000")
            Else
                sElevNAVD88 = Space(1)
                sEstZError = Space(1)
            End If

            ' Field positions are easting 6-18, northing 19-31 and elevation 33-42, then the
            ' easting, northing and elevation error estimates at 44, 53 and 62, each eight wide.
            ' These are the positions CTLEdit_READ_EFBPCTL reads. Fields are right-aligned, so an
            ' easting of 1234567.891 becomes "1234567.8910" with one leading space in its 13
            ' columns.
            PrintLine(iCTLFileNum, "G 02 " & VB6.Format(sEasting, "@@@@@@@@@@@@@") & VB6.Format(sNorthing, "@@@@@@@@@@@@@") & Space(1) & VB6.Format(sElevNAVD88, "@@@@@@@@@@") & Space(1) & VB6.Format(sEstXError, "@@@@@@@@") & Space(1) & VB6.Format(sEstYError, "@@@@@@@@") & Space(1) & VB6.Format(sEstZError, "@@@@@@@@"))

            'Foresights or azimuth marks occupied that point.
            If CTLEdit_ISA_FromStation(ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("PointID").Index).Value) Then
                For lLoopIndex1 = 0 To lLastAzLine
                    If ctlForm.dgvCTLAzimuth.Rows(lLoopIndex1).Cells(ctlForm.dgvCTLAzimuth.Columns("FromPointID").Index).Value = ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("PointID").Index).Value Then
                        ' ToPointID goes in 6-13, the azimuth right-aligned in 32-42, its error
                        ' estimate in 45-50 and the azimuth type letter at 53. These match the
                        ' columns the reader takes.
                        PrintLine(iCTLFileNum, "G 03 " & VB6.Format(ctlForm.dgvCTLAzimuth.Rows(lLoopIndex1).Cells(ctlForm.dgvCTLAzimuth.Columns("ToPointID").Index).Value, "!@@@@@@@@") & Space(18) & VB6.Format(ctlForm.dgvCTLAzimuth.Rows(lLoopIndex1).Cells(ctlForm.dgvCTLAzimuth.Columns("Azimuth").Index).Value, "@@@@@@@@@@@") & Space(2) & VB6.Format(ctlForm.dgvCTLAzimuth.Rows(lLoopIndex1).Cells(ctlForm.dgvCTLAzimuth.Columns("AzimuthErrEst").Index).Value, "@@@@@@") & Space(2) & sAzType)

                    End If
                Next lLoopIndex1

            End If

        Next lLoopIndex

        FileClose(iCTLFileNum)

        CTLEdit_WRITE_EFBPCTL = True

    End Function

    ''' <summary>
    ''' sHeader is expected in the form built into sProjInfo: one record per line, separated by
    ''' CRLF.
    ''' </summary>
    Public Function CTLEdit_WRITE_SDMSCTL(ByVal sHDatum As String, ByVal sVDatum As String, ByVal sNGSZone As String, ByVal sLUnits As String, ByVal sHeader As String) As Boolean

        'folder1.CTL file. To do this, we use the Trimble Standard Data
        'Management System (SDMS) file format and fields
        Dim iLastLine As Long

        Dim iCTLFileNum As Short
        Dim iLoopIndex As Long
        Dim sParseDesc As String

        Dim sHLine() As String

        Dim sKey As String

        Dim bHasHD As Boolean
        Dim bHasVD As Boolean
        Dim bHasZN As Boolean
        Dim bHasUL As Boolean

        Dim iHeaderIndex As Short

        iLastLine = ctlForm.dgvCTLPoints.Rows.Count - 1

        iCTLFileNum = 0
        iHeaderIndex = 0

        bHasHD = False
        bHasVD = False
        bHasZN = False
        bHasUL = False

        sParseDesc = Nothing
        'Validate every point
        For iLoopIndex = 0 To iLastLine
            ' All rows are checked before the file is opened for output, so a failure leaves the
            ' existing file unchanged.
            If Not CTLEdit_VALID_CTLPoint(iLoopIndex) Then

                MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Invalid Control Point")
                Err.Clear()
                CTLEdit_WRITE_SDMSCTL = False

                Exit Function

            End If
        Next iLoopIndex

        '05/29/2009
        'Open file
        iCTLFileNum = FreeFile()

        FileOpen(iCTLFileNum, sCTLFile, OpenMode.Output)

        'Print Project Station
        PrintLine(iCTLFileNum, "AC:PR")
        PrintLine(iCTLFileNum, "PR:" & gsTempJob)

        If sHeader <> "" Then

            'Split the header into an array at the break
            sHLine = Split(sHeader, vbCrLf)

            'Get key characters, check to see if a project id was read
            For iHeaderIndex = 0 To UBound(sHLine)

                ' The key includes the colon, so only two-letter tags match these cases.
                sKey = Mid(sHLine(iHeaderIndex), 1, 3)

                'Make sure there is no GDP cards in the SDMS Processor header.
                ' Those cards can break the horizontal and vertical projection
                ' information when SDMSTRAN is run on the control file.

                Select Case sKey
                    Case "HD:" 'Horizontal datum
                        ' A value passed in replaces the header's own line, and an empty value
                        ' keeps the header line. The flag stops the tag being written again below.
                        If sHDatum <> "" Then
                            PrintLine(iCTLFileNum, "HD:" & sHDatum)
                        Else
                            PrintLine(iCTLFileNum, sHLine(iHeaderIndex))
                        End If

                        bHasHD = True
                    Case "VD:" 'Vertical Datum
                        If sVDatum <> "" Then
                            PrintLine(iCTLFileNum, "VD:" & sVDatum)
                        Else
                            PrintLine(iCTLFileNum, sHLine(iHeaderIndex))
                        End If

                        bHasVD = True
                    Case "ZN:" 'zone
                        If sNGSZone <> "" Then
                            PrintLine(iCTLFileNum, "ZN:" & sNGSZone)
                        Else
                            PrintLine(iCTLFileNum, sHLine(iHeaderIndex))
                        End If

                        bHasZN = True
                    Case "UL:"

                        If sLUnits <> "" Then
                            PrintLine(iCTLFileNum, "UL:" & sLUnits)
                        Else
                            PrintLine(iCTLFileNum, sHLine(iHeaderIndex))
                        End If

                        bHasUL = True
                    Case "AC:"
                        'Added 6/24/13
                        If sHLine(iHeaderIndex) = "AC:PR" Then
                            ' Changing the loop variable makes Next skip one more line, so the
                            ' header line right after AC:PR is not reprinted. AC:PR itself is not
                            ' reprinted either, since AC:PR and PR: were already written above
                            ' with the current job name.
                            iHeaderIndex = iHeaderIndex + 1
                        End If
                    Case "PR:"
                        'Force for this example. I added this because
                        'I real control file like this would have this tag,
                        'which I was ignoring
                        iHeaderIndex = iHeaderIndex + 1
                    Case Else
                        'Old Code.  Just put in the whole Chunk as it comes in.

                        PrintLine(iCTLFileNum, sHLine(iHeaderIndex))

                End Select

            Next iHeaderIndex

        End If

        ' Tags missing from the header are appended only when a value was passed in.
        If Not bHasHD And sHDatum <> "" Then
            PrintLine(iCTLFileNum, "HD:" & sHDatum)

        End If

        If Not bHasZN And sNGSZone <> "" Then
            PrintLine(iCTLFileNum, "ZN:" & sNGSZone)

        End If


        If Not bHasVD And sVDatum <> "" Then
            PrintLine(iCTLFileNum, "VD:" & sVDatum)

        End If


        If Not bHasUL And sLUnits <> "" Then
            PrintLine(iCTLFileNum, "UL:" & sLUnits)

        End If

        ' The version is written as Major.Minor.Revision, leaving out the build number.
        PrintLine(iCTLFileNum, "VR:SDMS Processor Ver# " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)

        'Print Date and time which is required
        PrintLine(iCTLFileNum, "DT:" & Format(Today(), "MM/dd/yyyy"))
        PrintLine(iCTLFileNum, "TM:" & Format(TimeOfDay, "hh:mm:ss"))


        'write the coordinates in the required format.
        For iLoopIndex = 0 To iLastLine
            'AC: Start of Control Point Record
            '    FOLDER: Either SURVEY or SS
            PrintLine(iCTLFileNum, "AC:SS")
            ' YC, XC and ZC are always written, so an absent coordinate goes out as -99999.0000.
            PrintLine(iCTLFileNum, "PN:" & ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells("PointID").Value)
            '     YC: Northing Grid Value
            PrintLine(iCTLFileNum, "YC:" & Format(Val(ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells("Northing").Value), "#######0.0000"))
            '     XC: Easting Grid Value
            PrintLine(iCTLFileNum, "XC:" & Format(Val(ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells("Easting").Value), "#######0.0000"))

            '     ZC: Elevation NAVD88
            PrintLine(iCTLFileNum, "ZC:" & Format(Val(ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells("Elevation").Value), "#######0.0000"))

            ' Error tags are written only when non-blank, and the validation above has required
            ' them to be numeric.
            If ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("NorthingErrEst").Index).Value <> "" Then
                'SY: Northing Error Estimate
                PrintLine(iCTLFileNum, "SY:" & Format(Val(ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells("NorthingErrEst").Value), "#######0.0000"))
            End If
            If ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("EastingErrEst").Index).Value <> "" Then

                'SX: Easting Error Estimate
                PrintLine(iCTLFileNum, "SX:" & Format(Val(ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells("EastingErrEst").Value), "#######0.0000"))
            End If
            If ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("ElevationErrEst").Index).Value <> "" Then

                'SZ: Elevation Error Estimate
                PrintLine(iCTLFileNum, "SZ:" & Format(Val(ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells("ElevationErrEst").Value), "#######0.0000"))
            End If

            If ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("PointDescription").Index).Value <> "" Then
                PrintLine(iCTLFileNum, "PD:" & ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells("PointDescription").Value)
            End If

            If ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("Feature").Index).Value <> "" Then
                PrintLine(iCTLFileNum, "FE:" & ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells("Feature").Value)
            End If

            If ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("ExpandedDescription").Index).Value <> "" Then
                sParseDesc = SDMS_PARSE_ExpandedDesc(ctlForm.dgvCTLPoints.Rows(iLoopIndex).Cells("ExpandedDescription").Value)

                ' CM: is written only when the parsed description is non-empty.
                If sParseDesc <> "" Then
                    PrintLine(iCTLFileNum, "CM:" & sParseDesc)
                End If
            End If

        Next iLoopIndex

        'Close file
        FileClose(iCTLFileNum)

        CTLEdit_WRITE_SDMSCTL = True

    End Function

    Public Function CTLEdit_ISA_FromStation(ByVal sPointID As String) As Boolean

        Dim lLoopIndex As Long
        Dim lLastAzLine As Long

        ' The SDMS reader adds no azimuth rows, so no SDMS station is a from-station.
        If theFileType = CTLFileType.SDMS_CTL_FILE Then

            CTLEdit_ISA_FromStation = False

        Else

            If ctlForm.dgvCTLAzimuth.Rows.Count <> 0 Then

                lLastAzLine = ctlForm.dgvCTLAzimuth.Rows.Count - 1

                For lLoopIndex = 0 To lLastAzLine

                    If ctlForm.dgvCTLAzimuth.Rows(lLoopIndex).Cells("FromPointID").Value = sPointID Then

                        CTLEdit_ISA_FromStation = True

                        Exit Function

                    End If

                Next lLoopIndex

            End If

            CTLEdit_ISA_FromStation = False

        End If


    End Function

    ''' <summary>
    ''' Returns False, without showing the form, when the file could not be read.
    ''' </summary>
    Public Function CTLEdit_SHOW_CTLEditor(ByVal intFileType As CTLFileType) As Boolean

        Dim bReadFiles As Boolean

        bReadFiles = False

        If ctlForm Is Nothing Then
            ctlForm = New frmCTLEditor
        End If


        'Generic File Form
        theFileType = intFileType

        ' theFileType is set just above, before reading, because CTLEdit_INITIALIZE_PointsGrid and
        ' CTLEdit_ISA_FromStation branch on it.
        Select Case intFileType

            Case CTLFileType.SDMS_CTL_FILE

                bReadFiles = CTLEdit_READ_SDMSCTL(gsJobPath & gsTempJob & ".CTL")

                ' On failure CTLEdit_UNLOAD_CTLEditor runs, as on a normal close without changes: the
                ' Edit menu is turned back on, and the form with the partial read's rows and the
                ' header read so far are dropped, so the next open starts afresh.
                If Not bReadFiles Then
                    CTLEdit_SHOW_CTLEditor = False
                    CTLEdit_UNLOAD_CTLEditor(False)

                    Exit Function
                End If
                'Added 6/24/13
                CTLEdit_INITIALIZE_PointsGrid()
                ' This tab page is removed only when the SDMS layout is opened, and that layout
                ' gets no azimuth rows.
                ctlForm.tabControlEditor.TabPages.Remove(ctlForm.tabControlEditor.TabPages("_tabControlEditor_TabPage1"))

            Case CTLFileType.EFBP_CCC_FILE 'EFBP file
                'Added 6/24/13
                bReadFiles = CTLEdit_READ_EFBPCTL(gsJobPath & gsTempJob & ".CCC")

                If Not bReadFiles Then
                    CTLEdit_SHOW_CTLEditor = False
                    CTLEdit_UNLOAD_CTLEditor(False)

                    Exit Function
                End If
                'Added 6/24/13
                CTLEdit_INITIALIZE_PointsGrid()

        End Select

        ctlForm.txtCTLEditUnits.Text = sLinearUnits
        ctlForm.txtCTLEditHorDatum.Text = sHorDatum
        ctlForm.txtCTLEditZone.Text = sZone
        ctlForm.txtCTLEditVertDatum.Text = sVertDatum
        ctlForm.txtCTLEditSDMSHeader.Text = sProjInfo

        ' Only "G" and "A" set the combo, and any other value leaves its current text.
        If sAzimuthType = "G" Then

            ctlForm.cmbCTLEditSetAzType.Text = "Grid"

        ElseIf sAzimuthType = "A" Then

            ctlForm.cmbCTLEditSetAzType.Text = "Astronomic"
        End If

        ctlForm.Show(View)

        'Causes the grids to join at the scroll bars and resize properly
        ' (Horizontal and vertical)

        ctlForm.CTLEdit_SET_Activate()

        CTLEdit_SHOW_CTLEditor = True

    End Function
    'Added unload, to set vars to nothing for instances where 
    ' a control file is going to be edited but it has the wrong 
    ' datum.
    Public Sub CTLEdit_UNLOAD_CTLEditor(ByVal bChangesMade As Boolean)

        Dim sTemp As String

        '05/22/2009
        'Run sdmstran to convert the edited control file to
        ' an ctrl.dat type file
        If theFileType = CTLFileType.SDMS_CTL_FILE And bChangesMade Then

            ' SDMSTRAN runs only for SDMS files with changes. An existing .EDI file is passed to
            ' it; otherwise TEMP.DAT is removed before the run.
            If Dir(gsJob & ".EDI") <> "" Then

                RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, gsJob & ".EDI", sCTLFile, View.GET_xConsole(), View.GET_yConsole())
            Else

                If Dir(gsJobPath & "TEMP.DAT") <> "" Then
                    Kill(gsJobPath & "TEMP.DAT")
                End If
                RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, "", sCTLFile, View.GET_xConsole(), View.GET_yConsole())
            End If

        End If

        If bChangesMade Then

            ' ReLoadJob runs after SDMSTRAN, whichever layout was edited.
            ReLoadJob()
            MsgBox("You may need to run EFBP to apply the edits to the current project or segment.", MsgBoxStyle.Information, "Run EFBP")

        End If

        ' This reset is required because the readers append to sProjInfo and keep the last datum
        ' values, which would otherwise carry into the next file.
        sHorDatum = Nothing
        sVertDatum = Nothing
        sZone = Nothing
        sLinearUnits = Nothing
        sProjInfo = Nothing
        sAzimuthType = Nothing
        sCTLFile = Nothing

        View.mnuEdit.Enabled = True

        ' Dropping the form makes CTLEdit_SHOW_CTLEditor build a new one next time.
        ctlForm = Nothing

    End Sub

    Public Sub CTLEdit_DELETE_Azimuth(ByVal sFromPointID As String)
        Dim lLoopIndex As Integer

        '11/18/2013
        'horizontal and verical sections check that the FromPointID is coming from a station
        'So it would make sense that if we are going to delete we checked that FromPointID is coming from
        'an azimuth mark.
        'We are now working in a grid so the original code cannot delete the FromPointID from the grid.
        For lLoopIndex = ctlForm.dgvCTLAzimuth.Rows.Count - 1 To 0 Step -1


            ' The loop runs from the last row down, so removing a row does not shift rows still to
            ' be checked.
            If ctlForm.dgvCTLAzimuth.Rows(lLoopIndex).Cells("FromPointID").Value = sFromPointID Then

                ctlForm.dgvCTLAzimuth.Rows.Remove(ctlForm.dgvCTLAzimuth.Rows(lLoopIndex))

            End If
        Next lLoopIndex


    End Sub

    Public Function CTLEdit_ADD_Point() As Boolean

        Dim lLoopIndex As Long
        Dim lLastLine As Long

        Dim sStationID As String = Nothing

        sStationID = InputBox("Point ID for new Control Point:", "Point ID")

        If sStationID = "" Then

            CTLEdit_ADD_Point = False

            Exit Function

        End If

        ' Re-prompts until the ID is at most 8 characters and passes VALID_PointID. Eight is the
        ' width of the ID field in the EFBP layout. Cancel or empty input returns False.
        Do Until Len(sStationID) <= 8 And VALID_PointID(sStationID) = True

            sStationID = InputBox("Invalid Point ID '" & sStationID & "'." & vbCrLf & "Only up to 8 alphanumeric characters are permitted." & vbCrLf & vbCrLf & "Point ID for new Control Point:", "Point ID")

            If sStationID = "" Then

                CTLEdit_ADD_Point = False

                Exit Function

            End If

        Loop

        'Changes in point control on the form:
        '   1) Add Add station to the grid

        lLastLine = ctlForm.dgvCTLPoints.Rows.Count - 1

        For lLoopIndex = 0 To lLastLine
            ' A new ID must not equal any existing PointID.
            If ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells("PointID").Value = sStationID Then
                'Make sure that the point calculated is not already present
                ' in ctlStationGrid
                MsgBox("The new point you specified '" & sStationID & "' already exists.", MsgBoxStyle.Exclamation, "Invalid Point ID")

                CTLEdit_ADD_Point = False

                Exit Function

            End If

        Next lLoopIndex

        ' The new row starts with all coordinates at -99999, which validation rejects, so it needs
        ' at least one coordinate before saving.
        ctlForm.dgvCTLPoints.Rows.Add(sStationID, "", "-99999", "0.001", "-99999", "0.001", "-99999", "0.001", "", "", "")


        CTLEdit_ADD_Point = True


    End Function

    Public Function CTLEdit_ADD_Azimuth() As Boolean

        Dim bAzimuthExists As Boolean

        Dim sPointID As String = Nothing

        bAzimuthExists = False


        'Do not want to copy the point id.
        sPointID = InputBox("Occupied Point ID for new Control Azimuth:", "Occupied Point ID")

        If sPointID = "" Then

            CTLEdit_ADD_Azimuth = False

            Exit Function

        End If

        Do Until Len(sPointID) <= 8 And VALID_PointID(sPointID) = True

            sPointID = InputBox("Invalid Point ID '" & sPointID & "'." & vbCrLf & "Only up to 8 alphanumeric characters are permitted." & vbCrLf & vbCrLf & "Occupied Point ID for new Control Azimuth:", "Occupied Point ID")

            If sPointID = "" Then

                CTLEdit_ADD_Azimuth = False

                Exit Function

            End If

        Loop


        'The required occupied id may not be calculated in the
        'project or logged in an existing control file. Therefore it must
        'be entered by the user.

        ' Changes in control on the form.
        '   1) Add station to grid and calculated stations to combobox
        '   2) Have to validate prior to generation
        bAzimuthExists = CTLEdit_ISA_ControlPoint(sPointID)

        ' Only an existing station is accepted as the occupied point. The new row gets a blank To
        ' Point ID and azimuth, which validation rejects until they are filled, and a 0.10 error
        ' estimate.
        If Not bAzimuthExists Then

            MsgBox("The occupied point id you specified '" & sPointID & "' is not an existing control station.", MsgBoxStyle.Exclamation, "Invalid Point ID")

            CTLEdit_ADD_Azimuth = False

            Exit Function

        End If


        '7/19/13
        ctlForm.dgvCTLAzimuth.Rows.Add(sPointID, "", "", "0.10")


        CTLEdit_ADD_Azimuth = True

    End Function

    ''' <summary>
    ''' Exact comparison against every PointID in the station grid.
    ''' </summary>
    Public Function CTLEdit_ISA_ControlPoint(ByVal sPointID As String) As Boolean

        Dim lLoopIndex As Long
        Dim lEndLoop As Long

        lEndLoop = ctlForm.dgvCTLPoints.Rows.Count - 1

        For lLoopIndex = 0 To lEndLoop
            If ctlForm.dgvCTLPoints.Rows(lLoopIndex).Cells(ctlForm.dgvCTLPoints.Columns("PointID").Index).Value = sPointID Then
                CTLEdit_ISA_ControlPoint = True

                Exit Function

            End If
        Next lLoopIndex

        CTLEdit_ISA_ControlPoint = False


    End Function

    ''' <summary>
    ''' Checks one azimuth row. FromPointID must name an existing station, and ToPointID and Azimuth
    ''' must be non-blank. A non-blank error estimate must be numeric. Failure text goes in
    ''' Err.Description.
    ''' </summary>
    Public Function CTLEdit_VALID_CTLAzimuth(ByVal lRowNum As Long) As Boolean

        '1) Has all mandatory elements   If optional elements are empty or invalid set to null.
        'Used when adding a new Azimuth to a control file.
        ' Since users can enter in anything validate anything
        ' that is there. Set variables to null if empty, or not numeric.

        If ctlForm.dgvCTLAzimuth.Rows(lRowNum).Cells("FromPointID").Value = "" Then
            Err.Description = "Azimuth requires a From Point ID."
            CTLEdit_VALID_CTLAzimuth = False

            Exit Function
        Else
            'Check that Azimuth record from Station is contained within the STAT records
            ' 07/22/2009
            '  must be proceeded by a STAT code.
            If Not CTLEdit_ISA_ControlPoint(ctlForm.dgvCTLAzimuth.Rows(lRowNum).Cells("FromPointID").Value) Then
                Err.Description = "From Point ID '" & ctlForm.dgvCTLAzimuth.Rows(lRowNum).Cells("FromPointID").Value & "' is not a valid control point."
                CTLEdit_VALID_CTLAzimuth = False

                Exit Function
            End If
        End If

        If ctlForm.dgvCTLAzimuth.Rows(lRowNum).Cells("ToPointID").Value = "" Then
            Err.Description = "Azimuth requires a To Point ID."
            CTLEdit_VALID_CTLAzimuth = False

            Exit Function
        End If

        If ctlForm.dgvCTLAzimuth.Rows(lRowNum).Cells("Azimuth").Value = "" Then
            Err.Description = "Azimuth required"
            CTLEdit_VALID_CTLAzimuth = False

            Exit Function
        End If

        If ctlForm.dgvCTLAzimuth.Rows(lRowNum).Cells("AzimuthErrEst").Value <> "" Then
            If Not IsNumeric(ctlForm.dgvCTLAzimuth.Rows(lRowNum).Cells("AzimuthErrEst").Value) Then
                Err.Description = "Invalid error estimate for azimuth '" & ctlForm.dgvCTLAzimuth.Rows(lRowNum).Cells("FromPointID").Value & "-" & ctlForm.dgvCTLAzimuth.Rows(lRowNum).Cells("ToPointID").Value & "'."
                CTLEdit_VALID_CTLAzimuth = False

                Exit Function
            End If
        End If

        CTLEdit_VALID_CTLAzimuth = True


    End Function

    ''' <summary>
    ''' The layout that was opened picks the writer. sAzType is used only for EFBP, and sHeader only
    ''' for SDMS.
    ''' </summary>
    Public Function CTLEdit_SAVE_Edits(ByVal sHDatum As String, ByVal sVDatum As String, ByVal sNGSZone As String, ByVal sLUnits As String, ByVal sHeader As String, ByVal sAzType As String) As Boolean

        'Checking azimuth grid for erroneous
        ' entries. If an entry is invalid the
        ' notation will be set to null. File
        ' will be written instead of throwing an
        ' error from GUILIB Script.
        'Validate control points first. If a station must be invalid
        'Then dont waste time checking azimuth rows.
        If theFileType = CTLFileType.SDMS_CTL_FILE Then

            CTLEdit_SAVE_Edits = CTLEdit_WRITE_SDMSCTL(sHDatum, sVDatum, sNGSZone, sLUnits, sHeader)

        ElseIf theFileType = CTLFileType.EFBP_CCC_FILE Then

            CTLEdit_SAVE_Edits = CTLEdit_WRITE_EFBPCTL(sHDatum, sVDatum, sNGSZone, sLUnits, sAzType)

        Else

            CTLEdit_SAVE_Edits = False

        End If

    End Function

    ''' <summary>
    ''' This is called after the file is read. The readers write each record into the last row
    ''' added, which holds only while rows are in insertion order. The sort also sets the order in
    ''' which stations are written back.
    ''' </summary>
    Public Sub CTLEdit_INITIALIZE_PointsGrid()
        'Added 6/24/13
        ctlForm.dgvCTLPoints.Sort(ctlForm.dgvCTLPoints.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        'Column Headers centered
        ctlForm.dgvCTLPoints.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Column 1 is shown only for EFBP, and columns 8-10 only for SDMS.
        If theFileType = CTLFileType.EFBP_CCC_FILE Then
            ctlForm.dgvCTLPoints.Columns(1).Visible = True
            ctlForm.dgvCTLPoints.Columns(8).Visible = False
            ctlForm.dgvCTLPoints.Columns(9).Visible = False
            ctlForm.dgvCTLPoints.Columns(10).Visible = False
        ElseIf theFileType = CTLFileType.SDMS_CTL_FILE Then
            ctlForm.dgvCTLPoints.Columns(1).Visible = False
            ctlForm.dgvCTLPoints.Columns(8).Visible = True
            ctlForm.dgvCTLPoints.Columns(9).Visible = True
            ctlForm.dgvCTLPoints.Columns(10).Visible = True

        End If
        ctlForm.Refresh()
    End Sub

End Module
