' Writes survey chain data back to disk and tags chains with display attributes taken from the
' sdmsfeat.ini feature file. UpdateChainAttributes copies a chain's line weight, style, color and
' display bits from the ini section into the in-memory OBS segment arrays. WriteOBS rebuilds the
' .OBS file by merging the dated backup copy, with its point records refreshed from the point
' arrays, with chain records regenerated from those segment arrays. WriteSOE writes the same point
' and stationing records to two .SOE files at once. All three read and modify shared module-level
' arrays indexed from 1.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports ADODB
Imports System.IO

Imports SDMSProcessor.modCydedor
Imports SDMSProcessor.modSettings
Imports System.Math


Partial Module Module1


    ''=================================================
    ''= Procedure:       UpdateChainAttributes
    ''=
    ''= Description:
    ''=     Looks at the incoming obs segments and cross references the sdmsfeat.ini file and updates
    ''=     all the obs segments that have this feature code.
    ''=================================================
    Function UpdateChainAttributes(ByRef sChainName As String, ByRef sFeature As String) As Boolean


        Dim nIndex As Short
        Dim color As Integer
        ' An empty ini path falls back to sdmsfeat.ini in the application folder, so later calls
        ' reuse the path.
        If Len(sSDMSFileName) = 0 Then
            sSDMSFileName = My.Application.Info.DirectoryPath & "\sdmsfeat.ini"
        End If

        UpdateChainAttributes = False
        Dim icolT As Short
        Dim icolR As Short
        Dim icolG As Short
        Dim ChainLineWeight As Short
        Dim ChainLineStyle As Short
        Dim ChainColor As String
        ' A result of zero or less means the chain is unknown; the function then returns False and
        ' changes nothing.
        nIndex = FindChainIndex(sChainName)
        Dim sTemp As String
        Dim sUseCurrentSettings As Short

        If nIndex > 0 Then
            UpdateChainAttributes = True
            OBStag(nIndex, 0) = sFeature
            ' Feature sections are keyed by the code plus " C"; feature "EP" is looked up under
            ' section "EP C".
            sTemp = sFeature & " C"
            ' A non-empty LongDescription is the test that the section exists at all.
            If Len(GetIniString(sSDMSFileName, sTemp, "LongDescription")) > 0 Then
                If GetIniString(sSDMSFileName, sTemp, "UseCurrentSettings") = "YES" Then
                    sUseCurrentSettings = 1
                End If
                ' The stored weight is one more than the ini value, so an ini weight of 2 becomes
                ' 3.
                ChainLineWeight = CShort(GetIniString(sSDMSFileName, sTemp, "ChainLineWeight")) + 1
                ChainLineStyle = CShort(GetIniString(sSDMSFileName, sTemp, "ChainLineStyle"))
                ChainColor = Trim(GetIniString(sSDMSFileName, sTemp, "ChainColor"))
                StringToRGB(ChainColor, icolT, icolR, icolG)
                color = RGB(icolT, icolR, icolG)

            Else
                ' Without a section the segments get color -1, and weight, style and the
                ' use-current flag stay 0.
                color = -1
            End If
            ' A chain's segments are contiguous from the index found, so the loop stops at the
            ' first segment with another chain name.
            Do While OBStag(nIndex, 1) = sChainName And nIndex <= total_obs_segments
                OBSUseCurrent(nIndex) = sUseCurrentSettings
                OBSLineWeight(nIndex) = ChainLineWeight
                OBSLineStyle(nIndex) = ChainLineStyle
                OBSColor(nIndex) = color
                ' Negative display values are left alone; otherwise mode 0 sets the value to 15,
                ' while other modes OR in the active window's bit and keep existing bits.
                If gDisplayViewMode = 0 Then
                    If OBSDisplay(nIndex) >= 0 Then OBSDisplay(nIndex) = 15
                Else
                    If OBSDisplay(nIndex) >= 0 Then
                        OBSDisplay(nIndex) = OBSDisplay(nIndex) Or nDisplayStatus(nActiveWindow - 1)
                    End If
                End If
                nIndex = nIndex + 1
            Loop
        End If

    End Function


    '==============================================================================================
    '= PROCEDURE: WriteOBS
    '= Description: writes the obs file from what has been read in
    '==============================================================================================
    Sub WriteOBS(ByVal OBSIn As String)


        Dim nFileNo As Short
        Dim nFileEdited As Short
        Dim datestring As Short
        Dim i As Integer
        Dim sLine As String
        Dim k As Integer
        Dim n As Integer
        Dim m As Integer
        Dim strFigureDescription As String
        Dim strTag As String
        Dim strDescription As String
        Dim numofelements As Integer
        Dim strAttributes(0) As String
        Dim ii As Integer
        Dim strSplitPoint As String
        Dim strLine As String
        Dim max_obs_segs As Short

        ' Any error skips to closing the files, leaving the .OBS file only partly written, and is
        ' then passed on to the caller.
        On Error GoTo EndRoutine
        nFileEdited = FreeFile()

        FileOpen(nFileEdited, gsJobPath & "TEMP.BAK", OpenMode.Input)
        ' The number read from TEMP.BAK is the suffix of the backup file the output is merged
        ' from.
        Input(nFileEdited, datestring)

        FileClose(nFileEdited)

        '  write out edit file
        '  If not there write out header, preamble and epoch date
        nFileNo = FreeFile()
        ' When the backup exists it is the merge source; -1 marks that there is none.
        If My.Computer.FileSystem.FileExists(OBSIn & ".OBS." & Trim(Str(datestring))) Then
            FileOpen(nFileNo, OBSIn & ".OBS." & Trim(Str(datestring)), OpenMode.Input)
        Else
            nFileNo = -1
        End If

        nFileEdited = FreeFile()
        FileOpen(nFileEdited, OBSIn & ".OBS", OpenMode.Output)

        If nFileNo > 0 Then
            sLine = LineInput(nFileNo)

            ' Lines before the chain-start marker are copied, and point records among them are
            ' refreshed from the point arrays.
            Do Until Left(sLine, 27) = "R 99 CHAIN DATA STARTS HERE" Or EOF(nFileNo)
                If Left(sLine, 4) = "S 00" Then
                    ' The point tag sits in columns 6 to 29 of the record.
                    strTag = Trim(Mid(sLine, 6, 24))
                    i = FindPointIndex(strTag)
                    If i > 0 Then
                        If Trim(gsXYZFE(i)).ToUpper = "DEFAULT" Then
                            ' The header is rebuilt with the tag padded to 26, the current GM
                            ' value and the original columns 34 to 35; a feature of DEFAULT is
                            ' left off.
                            PrintLine(nFileEdited, "S 00 " & strTag & Space(26 - Len(strTag)) & gsXYZGM(i) & " " & Mid(sLine, 34, 2))
                        Else
                            PrintLine(nFileEdited, "S 00 " & strTag & Space(26 - Len(strTag)) & gsXYZGM(i) & " " & Mid(sLine, 34, 2) & " " & gsXYZFE(i))
                        End If
                        ' Each attribute gets its first three characters uppercased and the
                        ' trimmed rest appended, so "ab1 value" becomes "S 99 AB1value".
                        numofelements = ParseString(strAttributes, gsXYZPD(i), "~")
                        For ii = 1 To numofelements
                            If strAttributes(ii) <> "" Then
                                PrintLine(nFileEdited, "S 99 " & UCase(Trim(Mid(strAttributes(ii), 1, 3))) & Trim(Mid(strAttributes(ii), 4)))
                            End If
                        Next

                        ' Old S 99 lines are dropped because the arrays replace them; S 01 lines
                        ' are not skipped here and get copied on the next pass.
                        sLine = LineInput(nFileNo)
                        Do While Left(sLine, 4) = "S 99"
                            sLine = LineInput(nFileNo)
                        Loop

                    Else
                        ' Points not in the arrays are copied unchanged together with their 99 and
                        ' 01 lines.
                        PrintLine(nFileEdited, sLine)
                        sLine = LineInput(nFileNo)
                        Do While Left(sLine, 4) = "S 99" Or Left(sLine, 4) = "S 01"
                            PrintLine(nFileEdited, sLine)
                            sLine = LineInput(nFileNo)
                        Loop

                    End If
                ElseIf Left(sLine, 4) = "O 00" Then
                    strTag = Trim(Mid(sLine, 6, 24))
                    i = FindPointIndex(strTag)
                    If i > 0 Then
                        If Trim(gsXYZFE(i)).ToUpper = "DEFAULT" Then
                            PrintLine(nFileEdited, "O 00 " & strTag & Space(26 - Len(strTag)) & gsXYZGM(i) & " " & Mid(sLine, 34, 2))
                        Else
                            PrintLine(nFileEdited, "O 00 " & strTag & Space(26 - Len(strTag)) & gsXYZGM(i) & " " & Mid(sLine, 34, 2) & " " & gsXYZFE(i))
                        End If

                        numofelements = ParseString(strAttributes, gsXYZPD(i), "~")
                        For ii = 1 To numofelements
                            If strAttributes(ii) <> "" Then
                                PrintLine(nFileEdited, "O 99 " & UCase(Trim(Mid(strAttributes(ii), 1, 3))) & Trim(Mid(strAttributes(ii), 4)))
                            End If
                        Next
                        sLine = LineInput(nFileNo)
                        Do While Left(sLine, 4) = "O 99"
                            sLine = LineInput(nFileNo)
                        Loop
                    Else
                        PrintLine(nFileEdited, sLine)
                        sLine = LineInput(nFileNo)
                        Do While Left(sLine, 4) = "O 99" Or Left(sLine, 4) = "O 01"
                            PrintLine(nFileEdited, sLine)
                            sLine = LineInput(nFileNo)
                        Loop

                    End If
                Else
                    PrintLine(nFileEdited, sLine)
                    sLine = LineInput(nFileNo)
                End If


                ' The inner loops leave sLine on the next unread line, so the marker is checked
                ' here, copied and the scan stops.
                If Left(sLine, 27) = "R 99 CHAIN DATA STARTS HERE" Then
                    PrintLine(nFileEdited, sLine)
                    Exit Do
                End If
            Loop
        Else
            ' With no backup a fresh header and project record are written.
            sLine = "H 00 SDMS CONVERSION TO OBS AND CCC FORMAT"
            PrintLine(nFileEdited, sLine)
            sLine = "R 99 PR:" & gsTempJob & " TK:COM"
            PrintLine(nFileEdited, sLine)

        End If



        ' The marker and a timestamp record are added unless the marker was just copied from the
        ' backup.
        If Left(sLine, 27) <> "R 99 CHAIN DATA STARTS HERE" Then
            PrintLine(nFileEdited, "R 00 " & Format$(TimeOfDay, "hh:mm:ss") & " " & Format$(Today, "MM/dd/yy"))
            PrintLine(nFileEdited, "R 99 CHAIN DATA STARTS HERE")
        End If
        '           We are writing all the segments, not only the ones
        '           in the chain window.  A chain could be out there without a begin or end
        '           point, and we need to write these segments.
        max_obs_segs = total_obs_segments
        ' When project or ASCII overlays are loaded, only the first projOBSsegcnt segments are
        ' written.
        If numprojover <> 0 Or numasciiover <> 0 Then
            max_obs_segs = projOBSsegcnt
        End If

        For n = 1 To max_obs_segs
            If OBSDisplay(n) >= 0 Then
                ' The description is written with a leading "-", or left off when it is blank.
                strDescription = "-" & OBSDescription(n)
                If Trim(strDescription) = "-" Then
                    strDescription = ""
                End If

                ' The type fills columns 34-35 even when blank (ReadOBS trims it), so the zone stays
                ' in the columns ReadOBS reads it from (37-44).
                PrintLine(nFileEdited, "F 00 " & OBStag(n, 1) & Space(28 - Len(OBStag(n, 1))) & LSet(OBSAttribZone(n), 2) & " " & OBStag(n, 0) & strDescription)
                PrintLine(nFileEdited, "F 99 " & "FIGURE NUMBER " & OBStag(n, 1))
                ' Chain attributes come from the third tag column and use the same layout as point
                ' attributes.
                numofelements = ParseString(strAttributes, OBStag(n, 2), "~")
                For ii = 1 To numofelements
                    If strAttributes(ii) <> "" Then
                        PrintLine(nFileEdited, "F 99 " & UCase(Trim(Mid(strAttributes(ii), 1, 3))) & Trim(Mid(strAttributes(ii), 4)))
                    End If
                Next

                ' Consecutive segments with the same chain name form one figure; the list starts
                ' with the first segment's start point, and each following segment adds only its
                ' end point.
                strFigureDescription = OBStag(n, 1)
                strSplitPoint = gsXYZName(OBSint(n, 1))
                strLine = gsXYZName(OBSint(n, 1))
                Do While OBStag(n, 1) = strFigureDescription And n <= max_obs_segs
                    ' A segment with end index 0 adds an entry only when the chain goes on, so a
                    ' trailing open end adds nothing.
                    If OBSint(n, 2) <> 0 Or (OBSint(n, 2) = 0 And OBStag(n + 1, 1) = strFigureDescription) Then
                        strSplitPoint = strSplitPoint & "," & gsXYZName(OBSint(n, 2))
                        ' If the name just appended was empty, the F 02 list gets GAP in that
                        ' slot, while the F 01 list keeps the empty entry.
                        If Right(strLine, 1) = "," Then
                            strLine = strLine & "GAP"
                        End If
                        strLine = strLine & "," & gsXYZName(OBSint(n, 2))
                    End If
                    n = n + 1
                Loop
                ' The inner loop ran one past the figure; stepping back lets Next n land on the
                ' first segment of the next chain.
                n = n - 1
                ' Lists longer than 75 characters are split across several F 01 records.
                If Len(strSplitPoint) <= 75 Then
                    PrintLine(nFileEdited, "F 01 " & strSplitPoint)
                Else
                    sLine = strSplitPoint

                    Do While Len(sLine) > 75
                        strTag = Left(sLine, 75)
                        ' Each piece ends at the last comma within 75 characters, so a comma at
                        ' position 70 writes characters 1 to 70 and the rest restarts at 71.
                        For k = 75 To 1 Step -1
                            If Mid(strTag, k, 1) = "," Then
                                m = k
                                Exit For
                            End If
                        Next
                        PrintLine(nFileEdited, "F 01 " & Mid(strTag, 1, k))
                        sLine = Mid(sLine, m + 1)
                    Loop
                    PrintLine(nFileEdited, "F 01 " & Trim(sLine))
                End If

                ' The F 02 list is wrapped by the same comma rule as F 01.
                If Len(strLine) <= 75 Then
                    PrintLine(nFileEdited, "F 02 " & strLine)
                Else
                    sLine = strLine

                    Do While Len(sLine) > 75
                        strTag = Left(sLine, 75)
                        For k = 75 To 1 Step -1
                            If Mid(strTag, k, 1) = "," Then
                                m = k
                                Exit For
                            End If
                        Next
                        PrintLine(nFileEdited, "F 02 " & Mid(strTag, 1, k))
                        sLine = Mid(sLine, m + 1)
                    Loop
                    PrintLine(nFileEdited, "F 02 " & Trim(sLine))
                End If

            End If
        Next n

        ' With no backup, or a backup already read to its end, a new timestamp and end marker
        ' close the file.
        If nFileNo <= 0 OrElse EOF(nFileNo) Then
            PrintLine(nFileEdited, "R 00 " & Format$(TimeOfDay, "hh:mm:ss") & " " & Format$(Today, "MM/dd/yy"))
            PrintLine(nFileEdited, "R 99 CHAIN DATA ENDS HERE")
        Else
            ' Old chain records in the backup are skipped up to the next R 00 line, because the
            ' figures above replace them.
            Do Until Left(sLine, 4) = "R 00" Or EOF(nFileNo)
                sLine = LineInput(nFileNo)
            Loop
            If Left(sLine, 4) <> "R 00" Then
                PrintLine(nFileEdited, "R 00 " & Format$(TimeOfDay, "hh:mm:ss") & " " & Format$(Today, "MM/dd/yy"))
                PrintLine(nFileEdited, "R 99 CHAIN DATA ENDS HERE")
            Else
                PrintLine(nFileEdited, sLine)
            End If
            ' Everything after that R 00 line in the backup is copied unchanged.
            Do While Not EOF(nFileNo)
                sLine = LineInput(nFileNo)
                PrintLine(nFileEdited, sLine)
            Loop

        End If

EndRoutine:
        ' The error is captured before the files close, so closing cannot hide it, and it is then
        ' rethrown to the caller.
        Dim exWrite As Exception = Err.GetException()
        If nFileNo > 0 Then
            FileClose(nFileNo)
        End If
        FileClose(nFileEdited)
        If exWrite IsNot Nothing Then Throw exWrite

    End Sub


    '========================================================================================
    '=  PROCEDURE: WriteSOE
    '========================================================================================
    Sub WriteSOE(ByVal SOEIn As String, ByVal nNumPts As Integer, ByVal nPointIndex() As Integer, ByVal strStation() As String, ByVal dOffset() As Double)


        Dim i As Integer
        Dim nFileNo As Short
        Dim nFileNoGrd As Short
        Dim strLine As String
        Dim strHeight As String
        Dim strHorDist As String
        Dim strStationing As String
        Dim numofelements As Integer
        Dim strAttributes(0) As String
        Dim ii As Integer

        On Error GoTo EndRoutine

        ' A blank attribute on the point at nXYZ becomes "+", the same default applied to each
        ' written point below.
        If Len(Trim(gsXYZAttrib(nXYZ))) = 0 Then
            gsXYZAttrib(nXYZ) = "+"
        End If

        ' Every G 01 record is written with zone 1.
        gsXYZZone = CStr(1)


        nFileNo = FreeFile()
        FileOpen(nFileNo, SOEIn & ".SOE", OpenMode.Output)

        nFileNoGrd = FreeFile()
        ' A second copy goes to the job's own .SOE; only the G 00 name differs between the two
        ' files.
        FileOpen(nFileNoGrd, gsJob & ".SOE", OpenMode.Output)
        ' The EFBP profile named in the settings decides how many decimals the elevation gets.
        With modSettings.getEFBPProfile(theProcessorSettings.EFBPProfileName)
            strLine = "G 00         " & SOEIn & ".SOE"

            PrintLine(nFileNo, strLine)
            strLine = "G 00         " & gsTempJob & ".SOE"
            PrintLine(nFileNoGrd, strLine)

            For i = 1 To nNumPts
                ' Points with a negative display value are left out, and the stationing arrays are
                ' read from index 1.
                If gsXYZDisplay(nPointIndex(i)) >= 0 Then

                    If Len(Trim(gsXYZAttrib(nPointIndex(i)))) = 0 Then
                        gsXYZAttrib(nPointIndex(i)) = "+"
                    End If
                    ' G 01 layout: name padded to 26, GM right-aligned in one column, attribute
                    ' and zone, feature padded to 8, then 17 spaces and the source name.
                    strLine = "G 01 " & gsXYZName(nPointIndex(i)) & Space(26 - Len(gsXYZName(nPointIndex(i)))) & Space(1 - Len(gsXYZGM(nPointIndex(i)))) & gsXYZGM(nPointIndex(i)) & _
                                            " " & gsXYZAttrib(nPointIndex(i)) & gsXYZZone & " " & gsXYZFE(nPointIndex(i)) & Space(8 - Len(gsXYZFE(nPointIndex(i)))) & Space(17) & SOEIn

                    PrintLine(nFileNo, strLine)
                    PrintLine(nFileNoGrd, strLine)

                    '      if attributes exist add them
                    numofelements = ParseString(strAttributes, gsXYZPD(nPointIndex(i)), "~")
                    For ii = 1 To numofelements
                        If strAttributes(ii) <> "" Then
                            PrintLine(nFileNo, "G 99 " & UCase(Trim(Mid(strAttributes(ii), 1, 3))) & Trim(Mid(strAttributes(ii), 4)))
                            PrintLine(nFileNoGrd, "G 99 " & UCase(Trim(Mid(strAttributes(ii), 1, 3))) & Trim(Mid(strAttributes(ii), 4)))
                        End If
                    Next

                    If .NumDecimalPlaces = 4 Then
                        strHeight = Trim(Format(gfXYZElevation(nPointIndex(i)), "#####0.0000"))
                    Else
                        strHeight = Trim(Format(gfXYZElevation(nPointIndex(i)), "#####0.000"))
                    End If
                    strHorDist = Trim(Format(dOffset(i), "#####0.00"))
                    strStationing = strStation(i)

                    ' A zero elevation is written as blanks instead of a number.
                    If CDbl(strHeight) = 0 Then
                        strHeight = "     "
                    End If

                    strLine = "G 04"
                    ' The station is right-aligned in 21 columns and the offset in 8, so an offset
                    ' of 3.5 becomes "    3.50".
                    strLine = strLine & Space(21 - Len(strStationing)) & strStationing
                    strLine = strLine & Space(8 - Len(strHorDist)) & strHorDist
                    ' Points at NULL_ELEVATION get no height field; others get 12 spaces and the
                    ' height right-aligned in 14 columns for four decimals or 15 for three.
                    If gfXYZElevation(nPointIndex(i)) <> NULL_ELEVATION Then
                        If .NumDecimalPlaces = 4 Then
                            strLine = strLine & Space(12) & Space(14 - Len(strHeight)) & strHeight
                        Else
                            strLine = strLine & Space(12) & Space(15 - Len(strHeight)) & strHeight
                        End If
                    End If
                    PrintLine(nFileNo, strLine)
                    PrintLine(nFileNoGrd, strLine)

                End If
            Next
        End With

' Any error skips here and both files are closed, partly written; the error is not passed on.
EndRoutine:

        FileClose(nFileNo)
        FileClose(nFileNoGrd)

    End Sub


End Module
