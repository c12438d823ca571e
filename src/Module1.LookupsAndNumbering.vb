Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports ADODB
Imports System.IO

Partial Module Module1
    ' Variables for XYZ processing.
    ' These hold intermediate data that is passed from one class to another.
    'This variable contains the XYZ information for aboslute bounding
    'Variables for information about the horizontal and vertical alignments
    ' Variables for processing observations
    ' different project variables

    ' global variable to keep track of current point number

    ' Procedure to read an ASCII file of XYZ records.
    ' Records are put into the global XYZ arrays.
    ' Input:  Name of XYZ file without the extension.

    Public Sub ReadXYZ(ByVal XYZIn As String)
        Dim strDesc, strTemp, line_in_G01, strElev As String
        Dim strFirstTag() As String
        Dim fX(), fy(), Elev() As Double
        Dim strNameNDX As Integer
        Dim nCounter, FileIndex As Integer
        Dim nLenStr As Integer
        Dim nWin As Integer

        ' Per-file scratch indexed by nCounter from 1; a record past index 50000 fails inside the
        ' per-line handler.
        ReDim strFirstTag(50000)
        ReDim fX(50000)
        ReDim fy(50000)
        ReDim Elev(50000)
        strDesc = ""
        ' Extents and the undo list start fresh only when no project or ASCII file is overlaid;
        ' otherwise the new file widens the existing extents. nXYZ is never reset here, so each
        ' call appends its points after those already loaded.
        If numprojover = 0 And numasciiover = 0 Then
            'Initialize max/min coordinate values.
            maxN = 0
            maxE = 0
            maxZ = 0
            ' minN and minE start at 5.0E+07 and maxN and maxE at 0, so the first non-zero
            ' coordinate below 5.0E+07 replaces the minimum.
            minN = 5.0E+07
            minE = 5.0E+07
            ' maxZ and minZ both start at 0, so the elevation range always includes 0: only
            ' negative elevations lower minZ and only positive ones raise maxZ.
            minZ = 0
            'Every time a new XYZ file is added, a new undo list is started
            ClearUndoList()
        End If

        'Open input file for reading
        Try
            Dim WasHere As Boolean = True
            Dim ErrorCount As Integer = 0

            FileIndex = FreeFile()
            FileOpen(FileIndex, XYZIn & ".XYZ", OpenMode.Input)
            'Initialize counters and files.
            nCounter = 0
            line_in_G01 = ""
            Do While Not EOF(FileIndex)
                ' Read one line from file
                line_in_G01 = LineInput(FileIndex)
                strTemp = Trim(Mid(line_in_G01, 1, 4))
                ' ErrorCount counts every line read, G record or not, so it is the 1-based file
                ' line shown in the error message.
                ErrorCount += 1
                Try
                    '               If it is G 01 put it in the G 01 file.
                    If strTemp = "G 01" Then
                        ' Use "UCase" to eliminate problems with mixed case names and duplicates.
                        nCounter = nCounter + 1
                        nXYZ = nXYZ + 1
                        ' Mid returns a shorter or empty string for short lines rather than
                        ' failing, so a truncated record yields blank fields.
                        strFirstTag(nCounter) = UCase(Trim(Mid(line_in_G01, 6, 8)))
                        gsXYZName(nXYZ) = strFirstTag(nCounter)
                        ' when you add an XYZ or OBS file into a new project, number the points accordingly.
                        If (numprojover = 0 And numasciiover = 0) Then
                            ' Val reads only leading digits, so "A12" gives 0 and leaves the
                            ' counter alone, "12B" counts as 12, and "100" moves the counter to
                            ' 101.
                            If Val(gsXYZName(nXYZ)) >= gNextPointNumber Then
                                gNextPointNumber = Val(gsXYZName(nXYZ)) + 1
                            End If
                        End If
                        gsXYZFE(nXYZ) = Trim(Mid(line_in_G01, 37, 8))
                        ' if the fieldcode has a hyphen, only the part before the hyphen is kept
                        strNameNDX = InStr(gsXYZFE(nXYZ), "-")
                        If strNameNDX > 0 Then
                            gsXYZFE(nXYZ) = gsXYZFE(nXYZ).Substring(0, strNameNDX - 1)
                        End If
                        ' if gsXYZFE(nXYZ) is empty, when you go to see the feature code it will say "DEFAULT".
                        If Trim(gsXYZFE(nXYZ)) = "" Then
                            gsXYZFE(nXYZ) = "DEFAULT"
                        End If
                        ' The description follows the hyphen of the fieldcode.
                        ' Descriptions of more than 16 characters will be truncated.
                        strDesc = Trim(Mid(line_in_G01, 37))
                        strNameNDX = InStr(strDesc, "-")
                        If strNameNDX > 0 Then
                            ' Substring(strNameNDX) starts just after the hyphen: "CURB-EDGE OF
                            ' WALK" gives "EDGE OF WALK". With no hyphen, gsXYZDesc at this index
                            ' is not written.
                            strDesc = strDesc.Substring(strNameNDX)
                            ' the description is at most 16 characters
                            nLenStr = Len(strDesc)
                            If nLenStr > 16 Then nLenStr = 16
                            strDesc = strDesc.Substring(0, nLenStr)
                            gsXYZDesc(nXYZ) = strDesc
                        End If
                        gsXYZGM(nXYZ) = Trim(Mid(line_in_G01, 32, 1))    'geometric modifier is first digit of 4th group
                        gsXYZAttrib(nXYZ) = Trim(Mid(line_in_G01, 34, 1))    'attribute is 2nd digit of 4th group
                        'if there is no attribute number in the XYZ file, this will default to "+".
                        If Len(Trim(gsXYZAttrib(nXYZ))) = 0 Then
                            gsXYZAttrib(nXYZ) = "+"
                        End If
                        'Check for values fo 1st point in file if it has Absolute Bounding data.

                        If (nCounter = 1) Then
                            gsXYZZone = Trim(Mid(line_in_G01, 35, 1))                   ' UTM Zone number.
                            gsXYZStatePlane = Trim(Mid(line_in_G01, 62, 4))             ' State Plane Coord Zone number.
                            gsXYZHorzDatum = Trim(Mid(line_in_G01, 67, 2))               ' Horizontal Datum
                            gsXYZCoordUnits = Trim(Mid(line_in_G01, 69, 1))              ' Coordinate Units
                            gsXYZVertDatum = Trim(Mid(line_in_G01, 70, 2))               ' Vertical Datum
                        End If
                    End If
                    ' A G 02 record holds the coordinates of the point from the latest G 01
                    ' record, so it must follow that record; it writes at nXYZ without adding a
                    ' point.
                    If strTemp = "G 02" Then
                        fX(nCounter) = Val(Trim(Mid(line_in_G01, 5, 14)))
                        fy(nCounter) = Val(Trim(Mid(line_in_G01, 19, 14)))
                        ' Elevation is columns 34 to 43 with spaces removed; a blank field is
                        ' stored as NULL_ELEVATION rather than 0 so it stays out of the Z extents.
                        strElev = EliminateSpaces(Mid(line_in_G01, 34, 10), "EntireString")
                        If strElev.Length > 0 Then
                            Elev(nCounter) = Val(strElev)
                        Else
                            Elev(nCounter) = NULL_ELEVATION
                        End If
                        gfXYZEasting(nXYZ) = fX(nCounter)
                        gfXYZNorthing(nXYZ) = fy(nCounter)
                        gfXYZElevation(nXYZ) = Elev(nCounter)

                        'Check for value in file if it has Absolute Bounding data.
                        If (gfXYZEasting(nXYZ) <> 0 And gfXYZNorthing(nXYZ) <> 0) Then
                            If gfXYZEasting(nXYZ) > maxE Then maxE = (gfXYZEasting(nXYZ))
                            If gfXYZNorthing(nXYZ) > maxN Then maxN = (gfXYZNorthing(nXYZ))
                            If gfXYZEasting(nXYZ) < minE Then minE = (gfXYZEasting(nXYZ))
                            If gfXYZNorthing(nXYZ) < minN Then minN = (gfXYZNorthing(nXYZ))
                        End If
                        'Check for value in file if it has Absolute Bounding data.
                        If (gfXYZElevation(nXYZ) <> NULL_ELEVATION) Then
                            If gfXYZElevation(nXYZ) > maxZ Then maxZ = (gfXYZElevation(nXYZ))
                            If gfXYZElevation(nXYZ) < minZ Then minZ = (gfXYZElevation(nXYZ))
                        End If
                    End If
                    ' join the point descriptions together into one string, separated by "~".
                    If strTemp = "G 99" Then
                        ' Each G 99 line is appended to the current point: lines "EDGE" and "WET"
                        ' give "EDGE~WET".
                        If gsXYZPD(nXYZ) = "" Then
                            gsXYZPD(nXYZ) = Trim(Mid(line_in_G01, 6))
                        Else
                            gsXYZPD(nXYZ) = gsXYZPD(nXYZ) & "~" & Trim(Mid(line_in_G01, 6))
                        End If
                    End If

                Catch ex As Exception
                    ' Only the first bad line is reported; later failing lines are skipped
                    ' silently and reading goes on.
                    If WasHere Then
                        WasHere = False
                        MsgBox("Error line no: " & ErrorCount.ToString() & vbLf & vbLf & "Data: """ & line_in_G01 & """" _
                                & vbLf & vbLf & "Reason: " & ex.Message, MsgBoxStyle.Critical, "Processing Error Reading XYZ Data")
                    End If
                End Try
            Loop

            FileClose(FileIndex)

            'Initialize variables to default values if they are missing from the file
            If Len(gsXYZZone) = 0 Then gsXYZZone = 1                ' UTM Zone Number
            If Len(gsXYZStatePlane) = 0 Then gsXYZStatePlane = "    " ' State Plane Coord Zone number.
            If Len(gsXYZHorzDatum) = 0 Then gsXYZHorzDatum = "  "     ' Horizontal Datum
            If Len(gsXYZCoordUnits) = 0 Then gsXYZCoordUnits = "F"   ' Coordinate Units, D, M, F, I
            If Len(gsXYZVertDatum) = 0 Then gsXYZVertDatum = "  "     ' Vertical Datum

            'set the real world bounds of each open view
            For nWin = 1 To View.MaxDrawWin
                If View.Item(nWin) Is Nothing = False Then
                    View.Item(nWin).CWBSetRealWorldBounds(minE, minN, minZ, maxE, maxN, maxZ)
                End If
            Next

        Catch ex As Exception
            MsgBox("Error reading XYZ data. Reason: " & ex.Message, MsgBoxStyle.Critical, "Processing Error Reading XYZ Data")
        End Try
        FileClose(FileIndex)
    End Sub

    'FindChainIndex locates the index number of the first segment in the chain
    ' with a tag name matching the string-valued variable txtNumber.  If search is successful,
    ' FindChainIndex is set to the segment number, otherwise it is set to -1.
    Function FindChainIndex(ByRef txtNumber As String) As Integer
        Const ERR_IND As Short = -1
        Dim idNdx As Integer, ndx As Integer
        Dim n0 As Integer

        ' With an overlay open only the first projOBSsegcnt segments are searched. The match is
        ' exact and case-sensitive, with no trimming, unlike FindChainSegments.
        If numprojover = 0 And numasciiover = 0 Then
            n0 = total_obs_segments
        Else
            n0 = projOBSsegcnt
        End If

        For ndx = 1 To n0
            If OBStag(ndx, 1) = txtNumber Then
                idNdx = ndx
                Exit For
            End If
        Next
        ' After Exit For ndx is at most n0; a loop that runs out leaves it at n0 + 1, giving -1,
        ' as does n0 = 0.
        If ndx <= n0 Then
            FindChainIndex = idNdx
        Else
            FindChainIndex = ERR_IND
        End If
    End Function

    Function FindChainSegments(ByRef nNdx As Integer, ByRef nStart As Integer,
                ByRef nNumSegs As Integer) As Boolean

        'Finds the number of segments that make up the chain referred to by the
        'OBSTag array index nNdx.  Beginning at nStart and ending with nStart + nNumSegs

        Dim ndx As Short
        Dim OBSSearchString As String
        OBSSearchString = OBStag(nNdx, 1)
        'If the chain is found FindChainSegment = true, otherwise, false.
        FindChainSegments = False
        ' Searches all total_obs_segments whatever overlay is open, compares trimmed tags, and
        ' counts only the adjacent run starting at the first match. If nothing matches, nStart and
        ' nNumSegs keep their old values.
        For ndx = 1 To total_obs_segments
            If Trim(OBSSearchString) = Trim(OBStag(ndx, 1)) Then
                FindChainSegments = True
                nNumSegs = 0
                nStart = ndx
                While (Trim(OBSSearchString) = Trim(OBStag(ndx, 1))) And ndx <= total_obs_segments
                    nNumSegs = nNumSegs + 1
                    ndx = ndx + 1
                End While
                Exit For
            End If
        Next
    End Function

    'FindHAIndex locates the index number of the horizonal alignment name that matches the string-valued
    ' variable txtAlign.  If search is successful, FindHAIndex is set to the HA number, otherwise it is set to -1.
    Function FindHAIndex(ByRef txtAlign As String) As Integer
        Const ERR_IND As Short = -1
        Dim ndx As Short
        For ndx = 1 To nNumHA
            If UCase(gsHAName(ndx)) = UCase(txtAlign) Then
                FindHAIndex = ndx
                Exit For
            End If
        Next
        If ndx > nNumHA Then FindHAIndex = ERR_IND
    End Function

    Function FindHAStationRange(ByRef strAliFileName As String, ByRef txtBegSta As String,
                                ByRef txtEndSta As String) As Integer
        Dim IsFileOpened As Boolean = False
        Dim IsFirstStation As Boolean = False
        Dim line_in As String
        Dim FileIndex As Integer
        Dim TCOUNT As Integer = 0

        txtBegSta = ""
        txtEndSta = ""

        'Open the ALI file that is associated with the profile to find out the begin STA
        'and the end STA of the profile
        If Dir(strAliFileName) <> "" Then
            FileIndex = FreeFile()
            FileOpen(FileIndex, strAliFileName, OpenMode.Input)
            Try
            line_in = UCase(LineInput(FileIndex))
            ' IsFileOpened becomes True at the first line after the run of PI or POT records,
            ' ending the search, so only the first run counts.
            Do While Not (IsFileOpened = True)
                Dim DataAraay As String()
                Dim nUpper As Integer
                DataAraay = Split(line_in, ",")
                nUpper = UBound(DataAraay)
                If DataAraay(0) = "ALIGN" Then 'if it is align data
                    ' The second field need only contain PI or POT. The station is the fifth
                    ' comma-separated field; the first such record sets txtBegSta and each later
                    ' one overwrites txtEndSta.
                    If InStr(DataAraay(1), "PI") > 0 Or InStr(DataAraay(1), "POT") > 0 Then 'if it is PI, the information that we want to find
                        If nUpper >= 4 Then 'the station name is in 4 position in the array.
                            If IsFirstStation = False Then
                                txtBegSta = DataAraay(4) 'the first PI station, we will assign it to begr station
                                IsFirstStation = True
                            End If

                            TCOUNT = TCOUNT + 1
                            txtEndSta = DataAraay(4)    'the end PI station.
                        End If
                    Else 'if it is not PI, check if it is the end of PIs
                        If IsFirstStation = True Then
                            IsFileOpened = True
                        End If
                    End If
                Else 'if it is not the align info, check if it is the end of PIs
                    If IsFirstStation = True Then
                        IsFileOpened = True
                    End If
                End If
                If EOF(FileIndex) Then Exit Do
                line_in = UCase(LineInput(FileIndex))
            Loop
            Catch ex As Exception
                ' An empty file or a record that cannot be read ends the search; the stations
                ' found so far are kept.
            Finally
            FileClose(FileIndex)
            End Try
        End If
        ' Returns 0 when at least one station was read and -1 otherwise, including when the file
        ' does not exist; both strings are then empty.
        If TCOUNT > 0 Then
            FindHAStationRange = 0
        Else
            FindHAStationRange = -1
        End If
    End Function

    'FindPointIndex locates the index number of the point with a name matching the string-valued
    ' variable txtNumber.  If search is successful, FindPointIndex is set to the point number,
    ' otherwise it is set to -1.
    Function FindPointIndex(ByRef txtNumber As String) As Integer
        Const ERR_IND As Short = -1
        Dim idNdx As Integer, ndx As Integer
        Dim n0 As Integer

        ' With an overlay open only the first projXYZ points are searched.
        If numprojover = 0 And numasciiover = 0 Then
            n0 = nXYZ
        Else
            n0 = projXYZ
        End If


        For ndx = 1 To n0
            ' Exact, case-sensitive match; ReadXYZ stores names upper-cased, so callers must pass
            ' upper-case names to find those points.
            If gsXYZName(ndx) = txtNumber Then
                idNdx = ndx
                Exit For
            End If
        Next
        If ndx <= n0 Then
            FindPointIndex = idNdx
        Else
            FindPointIndex = ERR_IND
        End If
    End Function

    'DetermineElevation takes the value txtElevation and adds dZ to it, if necessary.
    ' It uses the elevation method to determine whether to return the original (relative)
    ' elevation, the absolute elevation, or NULL_ELEVATION (if this is invoked on an XYZ
    ' file that does not contain any Z infomation.
    Function DetermineElevation(ByVal txtElevation As String, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal ElevMethod As usrctlElevMethod) As Object
        Dim dXElev As Double
        Dim updated_elevation As String

        updated_elevation = EliminateSpaces(txtElevation, "EntireString")
        dXElev = NULL_ELEVATION

        If ElevMethod.cboElevMethod.SelectedItem = "Delta" Then
            ' Delta adds the typed value to dZ: dZ 100.5 and "2.25" give 102.75. A blank entry
            ' returns dZ unchanged, and a null dZ stays NULL_ELEVATION.
            If updated_elevation.Length > 0 And dZ <> NULL_ELEVATION Then
                dXElev = dZ + Val(updated_elevation)
            Else
                dXElev = dZ
            End If
        ElseIf ElevMethod.cboElevMethod.SelectedItem = "Key-In" Then
            If updated_elevation.Length > 0 Then
                dXElev = Val(updated_elevation)
            Else
                dXElev = NULL_ELEVATION
            End If
        ElseIf ElevMethod.cboElevMethod.SelectedItem = "Ignore" Then
            dXElev = NULL_ELEVATION
        ElseIf ElevMethod.cboElevMethod.SelectedItem = "From Existing" Then
            dXElev = dZ
        ElseIf ElevMethod.cboElevMethod.SelectedItem = "DTM" Then
            dXElev = NULL_ELEVATION
        Else
            MsgBox("Undefined Elevation Method:  '" + ElevMethod.cboElevMethod.SelectedItem + "'  ")
            dXElev = NULL_ELEVATION
        End If
        ' Rounds to 4 decimals through a string: 102.123456 becomes 102.1235, and NULL_ELEVATION
        ' passes through unchanged.
        dXElev = CDbl(Format(dXElev, "0.0000"))
        DetermineElevation = dXElev
    End Function

    'FormatStation formats sStation with the requested number of decimals and puts the plus sign
    ' of the station in the position given by sPlusSta.
    Sub FormatStation(ByRef sStation As String, ByVal sPlusSta As String, ByVal sNumOfDec As String)
        Dim bNegative, bPlusAdded As Boolean
        Dim strChar As String
        Dim I, nDotPos, nNumDec As Integer
        Dim strDigits, strFormatted As String

        sStation = EliminateSpaces(sStation, "EntireString")
        If Len(sStation) > 0 Then
            strDigits = ""
            nNumDec = 0
            bNegative = False
            ' All + and - signs are dropped and any - makes the result negative, so "12+34.5" is
            ' read as 1234.5. nNumDec counts the characters after the dot.
            For I = 1 To Len(sStation)
                strChar = Mid(sStation, I, 1)
                If strChar <> "+" And strChar <> "-" Then
                    strDigits = strDigits & strChar
                End If
                If strChar = "." Then
                    nNumDec = Len(sStation) - I
                End If
                If strChar = "-" Then
                    bNegative = True
                End If
            Next
            strFormatted = ""
            ' Two or three decimals are used only if the input has at least that many. Four are
            ' used only for another sNumOfDec with 4 or more input decimals; everything else gets
            ' 2. Example: ".000" on "12.5" gives "12.50".
            If sNumOfDec = ".00" And nNumDec >= 2 Then
                strFormatted = Format(Val(strDigits), "0.00")
            ElseIf sNumOfDec = ".000" And nNumDec >= 3 Then
                strFormatted = Format(Val(strDigits), "0.000")
            ElseIf nNumDec >= 4 Then
                strFormatted = Format(Val(strDigits), "0.0000")
            Else
                strFormatted = Format(Val(strDigits), "0.00")
            End If
            nDotPos = InStr(strFormatted, ".")
            sStation = ""
            bPlusAdded = False
            For I = 1 To Len(strFormatted)
                strChar = Mid(strFormatted, I, 1)
                ' The plus goes 2 (+00) or 3 (+000) digits before the dot, padding short values
                ' with 0+: "1234.567" with +00 and .00 gives "12+34.57", with +000 "1+234.57", and
                ' "5.2" with +00 gives "0+05.20". Any other sPlusSta adds no plus.
                If sPlusSta = "+00" And nDotPos - I <= 2 And Not bPlusAdded Then
                    If nDotPos = 2 Then
                        sStation = "0+0"
                    ElseIf nDotPos = 3 Then
                        sStation = "0+"
                    Else
                        sStation = sStation & "+"
                    End If
                    bPlusAdded = True
                ElseIf sPlusSta = "+000" And nDotPos - I <= 3 And Not bPlusAdded Then
                    If nDotPos = 2 Then
                        sStation = "0+00"
                    ElseIf nDotPos = 3 Then
                        sStation = "0+0"
                    ElseIf nDotPos = 4 Then
                        sStation = "0+"
                    Else
                        sStation = sStation & "+"
                    End If
                    bPlusAdded = True
                End If
                sStation = sStation & strChar
            Next
            ' The sign goes in front of the padding: "-12.5" with +00 gives "-0+12.50".
            If bNegative Then
                sStation = "-" & sStation
            End If
        End If
    End Sub

    Sub FormatElementList(ByRef ElemList As String, ByRef strtemp As String)
        Dim aryStr(0) As String
        Dim nQty As Short
        Dim I As Integer
        Dim nNumLen As Integer
        Dim strPrefix, strPrefix2 As String
        Dim nNumber, nNumber2 As Integer
        Dim nStep As Integer
        Dim J As Integer

        ' Spaces are removed before parsing, so "P1 - P3" is treated as "P1-P3".
        ElemList = EliminateSpaces(ElemList, "EntireString")
        nQty = ParseString(aryStr, ElemList, ",")
        strtemp = ""
        For I = 1 To nQty
            nNumLen = InStr(1, aryStr(I), "-", CompareMethod.Text)
            ' A hyphen marks a range expanded one number at a time in either direction: "P1-P3,7"
            ' gives "P1,P2,P3,7" and "10-8" gives "10,9,8". A range whose ends have different
            ' prefixes is dropped.
            If nNumLen > 0 Then
                ' GetPrefixAndNumber leaves sPrefix unchanged when the value starts with a digit,
                ' so both prefixes are cleared first.
                strPrefix = "" : strPrefix2 = ""
                GetPrefixAndNumber(Mid(aryStr(I), 1, (nNumLen - 1)), strPrefix, nNumber)
                GetPrefixAndNumber(Mid(aryStr(I), (nNumLen + 1)), strPrefix2, nNumber2)
                If (strPrefix = strPrefix2) Then

                    nStep = 1
                    If (nNumber > nNumber2) Then nStep = -1
                    For J = nNumber To nNumber2 Step nStep
                        strtemp = strtemp & strPrefix & J & ","
                    Next J
                End If
            Else
                strtemp = strtemp & aryStr(I) & ","
            End If
        Next I
        If Len(strtemp) > 0 Then strtemp = Mid(strtemp, 1, Len(strtemp) - 1)
    End Sub

    Sub GetPrefixAndNumber(ByVal sValue As String, ByRef sPrefix As String, ByRef nNumber As Integer)
        Dim nCharCnt As Short

        nCharCnt = 1
        ' The prefix is every leading non-digit character and the number is Val of the rest:
        ' "STA12" gives "STA" and 12, while "12B" gives 12 with sPrefix untouched.
        If Not IsNumeric(Mid(sValue, nCharCnt, 1)) Then
            sPrefix = ""
            While (Not IsNumeric(Mid(sValue, nCharCnt, 1)) And nCharCnt <= Len(sValue))
                sPrefix = sPrefix & Mid(sValue, nCharCnt, 1)
                nCharCnt = nCharCnt + 1
            End While
        End If
        nNumber = Val(Mid(sValue, nCharCnt))
    End Sub

    '   GetPointNumber returns the next point number to be used in a project.  If the current XYZ file
    ' has no point numbers, gNextPointNumber is set to 1.
    Function GetNextPointNumber(Optional ByVal strPrefix As String = "") As Integer
        If (theCurrentPointAlphaProfile = -1 Or strPrefix = "") Then
            'if the point name will NOT be alphanumeric
            If nXYZ = 0 And gNextPointNumber = 0 Then gNextPointNumber = 1 ' takes care of case of actual point number 0
            GetNextPointNumber = gNextPointNumber
        Else
            'otherwise, if the point name will be alphanumeric
            If strPrefix.Length > 0 Then
                ' If no stored prefix matches, the function returns its default of 0.
                For ndx As Integer = 0 To theCurrentPointAlphaPrefix.count - 1
                    If strPrefix = theCurrentPointAlphaPrefix.Prefix(ndx) Then
                        GetNextPointNumber = theCurrentPointAlphaPrefix.Number(ndx)
                        Exit For
                    End If
                Next
            Else
                MsgBox("Unable to find current point number without Prefix")
            End If
        End If
    End Function

    '   SetPointNumber sets the next point number to be used in a project.
    Sub SetNextPointNumber(Optional ByVal strPrefix As String = "")
        If (theCurrentPointAlphaProfile = -1 Or strPrefix = "") Then
            'if the point name will NOT be alphanumeric
            gNextPointNumber = FindNextAlphaNumber("Points", "", gNextPointNumber)
        Else
            'otherwise, if the point name will be alphanumeric
            If strPrefix.Length > 0 Then
                For ndx As Integer = 0 To theCurrentPointAlphaPrefix.count - 1
                    If strPrefix = theCurrentPointAlphaPrefix.Prefix(ndx) Then
                        theCurrentPointAlphaPrefix.Number(ndx) = FindNextAlphaNumber("Points", theCurrentPointAlphaPrefix.Prefix(ndx), theCurrentPointAlphaPrefix.Number(ndx))
                        Exit For
                    End If
                Next
            Else
                MsgBox("Unable to find current point number without Prefix")
            End If
        End If
    End Sub

    '   GetChainNumber returns the next chain number to be used in a project.  If the project
    ' has no chains, gNextChainNumber is set to 1.
    Function GetNextChainNumber(Optional ByVal strPrefix As String = "") As Integer
        If theCurrentChainAlphaProfile = -1 Or strPrefix = "" Then
            'if the chain name will NOT be alphanumeric
            If total_obs_segments = 0 And gNextChainNumber = 0 Then gNextChainNumber = 1 ' takes care of case of actual chain number 0
            GetNextChainNumber = gNextChainNumber
        Else
            'otherwise, if the chain name will be alphanumeric
            If strPrefix.Length > 0 Then
                ' If no stored prefix matches, the function returns its default of 0.
                For ndx As Integer = 0 To theCurrentChainAlphaPrefix.count - 1
                    If strPrefix = theCurrentChainAlphaPrefix.Prefix(ndx) Then
                        GetNextChainNumber = theCurrentChainAlphaPrefix.Number(ndx)
                        Exit For
                    End If
                Next
            Else
                MsgBox("Unable to find current chain number without Prefix")
            End If
        End If
    End Function

    '   SetChainNumber sets the next chain number to be used in a project.
    Sub SetNextChainNumber(Optional ByVal strPrefix As String = "")
        If theCurrentChainAlphaProfile = -1 Or strPrefix = "" Then
            'if the chain name will NOT be alphanumeric
            gNextChainNumber = FindNextAlphaNumber("Chains", "", gNextChainNumber)
        Else
            'otherwise, if the chain name will be alphanumeric
            If strPrefix.Length > 0 Then
                For ndx As Integer = 0 To theCurrentChainAlphaPrefix.count - 1
                    If strPrefix = theCurrentChainAlphaPrefix.Prefix(ndx) Then
                        theCurrentChainAlphaPrefix.Number(ndx) = FindNextAlphaNumber("Chains", theCurrentChainAlphaPrefix.Prefix(ndx), theCurrentChainAlphaPrefix.Number(ndx))
                        Exit For
                    End If
                Next
            Else
                MsgBox("Unable to find current point number without Prefix")
            End If
        End If
    End Sub
    Sub InsertChainSegments(ByRef nStop As Integer, ByRef nNumSegs As Integer)
        'Move the data according to using the nStop index.  nStop is the start of
        'the chain.  This function also updates the total_obs_segments variable

        Dim ndx As Short
        ' Copy from the top down so each segment is moved before the gap overwrites it. Afterwards
        ' slots nStop to nStop + nNumSegs - 1 still hold old copies for the caller to fill, and
        ' every OBS array must already have room for total_obs_segments + nNumSegs entries.
        For ndx = total_obs_segments To nStop Step -1
            OBSint(ndx + nNumSegs, 1) = OBSint(ndx, 1)
            OBSint(ndx + nNumSegs, 2) = OBSint(ndx, 2)
            OBSDisplay(ndx + nNumSegs) = OBSDisplay(ndx)
            OBSColor(ndx + nNumSegs) = OBSColor(ndx)
            OBSLineStyle(ndx + nNumSegs) = OBSLineStyle(ndx)
            OBSLineWeight(ndx + nNumSegs) = OBSLineWeight(ndx)
            OBSUseCurrent(ndx + nNumSegs) = OBSUseCurrent(ndx)
            OBStag(ndx + nNumSegs, 0) = OBStag(ndx, 0)
            OBStag(ndx + nNumSegs, 1) = OBStag(ndx, 1)
            OBStag(ndx + nNumSegs, 2) = OBStag(ndx, 2)
            OBSAttribZone(ndx + nNumSegs) = OBSAttribZone(ndx)
            OBSDescription(ndx + nNumSegs) = OBSDescription(ndx)
        Next
        ' OBSsegcnt is kept equal to total_obs_segments; the project count moves only while an
        ' overlay is open.
        total_obs_segments = total_obs_segments + nNumSegs
        OBSsegcnt = total_obs_segments
        'updates the project pointer
        If numprojover <> 0 Or numasciiover <> 0 Then
            projOBSsegcnt = projOBSsegcnt + nNumSegs
        End If

    End Sub

    Sub RemoveChainSegments(ByRef nStart As Integer, ByRef nNumSegs As Integer)
        'Moves all the data in the OBS arrays OBSint, Display, Color, Linestyle, Lineweight, Use_current,
        'OBStag, OBSAttribZone and OBSDescription.

        Dim ndx As Short

        ' Copy upward to close the gap. Example: with 10 segments, nStart 4 and nNumSegs 3,
        ' segments 7 to 10 move to 4 to 7 and the total drops to 7; slots 8 to 10 keep their old
        ' values, which nothing clears.
        For ndx = nStart To total_obs_segments

            If ndx + nNumSegs <= total_obs_segments Then
                OBSint(ndx, 1) = OBSint(ndx + nNumSegs, 1)
                OBSint(ndx, 2) = OBSint(ndx + nNumSegs, 2)
                OBSDisplay(ndx) = OBSDisplay(ndx + nNumSegs)
                OBSColor(ndx) = OBSColor(ndx + nNumSegs)
                OBSLineStyle(ndx) = OBSLineStyle(ndx + nNumSegs)
                OBSLineWeight(ndx) = OBSLineWeight(ndx + nNumSegs)
                OBSUseCurrent(ndx) = OBSUseCurrent(ndx + nNumSegs)
                OBStag(ndx, 0) = OBStag(ndx + nNumSegs, 0)
                OBStag(ndx, 1) = OBStag(ndx + nNumSegs, 1)
                OBStag(ndx, 2) = OBStag(ndx + nNumSegs, 2)
                OBSAttribZone(ndx) = OBSAttribZone(ndx + nNumSegs)
                OBSDescription(ndx) = OBSDescription(ndx + nNumSegs)
            End If

        Next

        ' OBSsegcnt is kept equal to total_obs_segments; the project count moves only while an
        ' overlay is open.
        total_obs_segments = total_obs_segments - nNumSegs
        OBSsegcnt = total_obs_segments
        If numprojover <> 0 Or numasciiover <> 0 Then
            projOBSsegcnt = projOBSsegcnt - nNumSegs
        End If
    End Sub
End Module
