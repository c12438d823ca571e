' Restores the display settings of the current job from the job's .DSP text file into global
' display arrays, drawing windows and alpha-prefix counters. The file is read top to bottom in one
' fixed section order: [XYZ], [OBS], [HA], [View1] to [View4], [AlphaPoints], [AlphaChains]. Any
' section may be left out, but each loop stops only at the tag of the section that follows it, so
' sections must keep that order. After reading, display codes 1 and 2 are remapped when
' gProcessorVersion is "2". Any runtime error jumps to CloseFile, which closes the file and skips
' all remaining work.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports Microsoft.VisualBasic.Compatibility
Imports ADOX
Partial Module Module1

    ''' <summary>
    ''' Most sections hold "name,value" lines. The name is matched against a global name list, and
    ''' the text after the first comma becomes that entry's display value. Names that match nothing
    ''' are ignored.
    ''' </summary>
    Public Sub readDisplayList()
        ' Read preview information for WCC and views from *.dsp file

        Dim sTemp, sTemp2 As String
        Dim liFileNum, narr_pts, nPts, i1, i, j, k, iPos As Integer
        ' zoom through k and ctr collect one view's saved values, which are then passed together
        ' to CWBViewLoad. They are reused for every view, so a value missing at end of file keeps
        ' what the previous view read.
        Dim zoom, perp_size, time_size As Double
        ' Indices run 0 to 3 in both dimensions, so a view section carries 16 values for this
        ' table.
        Dim ctr(3, 3) As Double

        'OnErrorGoTo handles no *.dsp file
        On Error GoTo CloseFile
        sTemp = ""
        sTemp2 = ""

        sTemp = ""
        sTemp2 = ""
        ' The saved flags of all four views are cleared before reading, and nothing in this
        ' routine sets them back to True.
        For i = 1 To 4
            theViewStatus(i).bSaved = False
        Next i

        ' Dir returns an empty string when the file is absent. In that case the arrays keep their
        ' current values, but the version remap below still runs on them.
        If Dir(gsJob & ".DSP") <> "" Then
            liFileNum = FreeFile()
            FileOpen(liFileNum, gsJob & ".DSP", OpenMode.Input)
            sTemp = LineInput(liFileNum)

            ' First check to see if there is an [XYZ] tag
            If sTemp = "[XYZ]" And Not EOF(liFileNum) Then
                sTemp = LineInput(liFileNum)
                Do While sTemp <> "[OBS]" And Not EOF(liFileNum)
                    ' Splits at the first comma. For example, "P12,3" gives iPos 4, name "P12" and
                    ' value "3".
                    iPos = InStr(1, sTemp, ",", CompareMethod.Binary)
                    If iPos > 0 Then
                        sTemp2 = Mid(sTemp, 1, iPos - 1)
                    End If

                    ' The name comparison is case-sensitive, and only the first matching name is
                    ' updated.
                    For i = 1 To nXYZ
                        If sTemp2 = gsXYZName(i) Then
                            gsXYZDisplay(i) = Mid(sTemp, iPos + 1)
                            Exit For
                        End If
                    Next i

                    sTemp = LineInput(liFileNum)
                Loop
            End If

            ' Second check to see if there is an [OBS] tag
            If sTemp = "[OBS]" And Not EOF(liFileNum) Then
                sTemp = LineInput(liFileNum)
                Do While sTemp <> "[HA]" And Not EOF(liFileNum)
                    iPos = InStr(1, sTemp, ",", CompareMethod.Binary)
                    If iPos > 0 Then
                        sTemp2 = Mid(sTemp, 1, iPos - 1)
                    End If

                    ' There is no Exit For here, so every segment whose tag equals the name
                    ' receives the value, duplicates included.
                    For i = 1 To total_obs_segments
                        If sTemp2 = OBStag(i, 1) Then
                            OBSDisplay(i) = Mid(sTemp, iPos + 1)
                        End If
                    Next i

                    sTemp = LineInput(liFileNum)
                Loop
            End If

            'scan for [HA]
            If sTemp = "[HA]" And Not EOF(liFileNum) Then
                sTemp = LineInput(liFileNum)
                ' This section ends at any line beginning with "[View", whichever view number it
                ' names.
                Do While Mid(sTemp, 1, 5) <> "[View" And Not EOF(liFileNum)
                    iPos = InStr(1, sTemp, ",", CompareMethod.Binary)
                    If iPos > 0 Then
                        sTemp2 = Mid(sTemp, 1, iPos - 1)
                    End If
                    For i = 1 To nNumHA
                        ' Unlike the XYZ and OBS matches, this comparison ignores case.
                        If UCase(sTemp2) = UCase(gsHAName(i)) Then
                            gnHADisplay(i) = Mid(sTemp, iPos + 1)
                            Exit For
                        End If
                    Next i

                    sTemp = LineInput(liFileNum)
                Loop
            End If

            'scan for VIEWS
            ' ###  Check if views 1-4 opened   ###
            If sTemp = "[View1]" Then
                ' The geometry lines are read only when this view has no window. They are zoom,
                ' perp_size, time_size, narr_pts, nPts, i1 and k, then the 16 table values. The
                ' window is opened first so that CWBViewLoad has a view to load them into.
                If SDMSProcessor.View(1) Is Nothing Then
                    If Not EOF(liFileNum) Then zoom = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then perp_size = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then time_size = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then narr_pts = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then nPts = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then i1 = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then k = Val(LineInput(liFileNum))
                    For i = 0 To 3
                        For j = 0 To 3
                            ' Values are read row by row: ctr(0,0), ctr(0,1), ... ctr(0,3),
                            ' ctr(1,0), and so on up to ctr(3,3).
                            If Not EOF(liFileNum) Then ctr(i, j) = Val(LineInput(liFileNum))
                        Next j
                    Next i
                    SDMSProcessor.View.OpenDrawWin(1, False)
                    SDMSProcessor.View(1).CWBViewLoad(zoom, perp_size, time_size, ctr, narr_pts, nPts, i1, k)
                End If

                ' Cleared so that hitting end of file here leaves no stale "[View1]" in sTemp for
                ' the checks below.
                sTemp = ""
                If Not EOF(liFileNum) Then sTemp = LineInput(liFileNum)

                ' A line that does not start with "[" begins four rotation lines: X, Y, Z and the
                ' rotation text. They are stored in theViewStatus whether or not a window exists.
                If Left(sTemp, 1) <> "[" Then
                    theViewStatus(1).XRotation = Val(sTemp)
                    If Not EOF(liFileNum) Then theViewStatus(1).YRotation = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then theViewStatus(1).ZRotation = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then theViewStatus(1).RotationText = Trim(LineInput(liFileNum))

                    ' The rotation is copied to the window only when one is open, and the caption
                    ' is set there too.
                    If Not SDMSProcessor.View(1) Is Nothing Then
                        SDMSProcessor.View(1).XRotation = theViewStatus(1).XRotation
                        SDMSProcessor.View(1).YRotation = theViewStatus(1).YRotation
                        SDMSProcessor.View(1).ZRotation = theViewStatus(1).ZRotation
                        SDMSProcessor.View(1).RotationText = theViewStatus(1).RotationText
                        SDMSProcessor.View(1).Text = "View 1"
                    End If

                    ' This reads the tag of the next section, which the checks below compare
                    ' against.
                    If Not EOF(liFileNum) Then sTemp = LineInput(liFileNum)
                Else
                    ' Otherwise the line just read is already the next section's tag and stays in
                    ' sTemp for the checks below.
                    SDMSProcessor.View(1).RotationText = ""
                    SDMSProcessor.View(1).Text = SDMSProcessor.View(1).Text
                End If
            End If

            ' ###  Check if views 1-4 opened   ###
            If sTemp = "[View2]" And Not EOF(liFileNum) Then
                If SDMSProcessor.View(2) Is Nothing Then
                    If Not EOF(liFileNum) Then zoom = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then perp_size = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then time_size = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then narr_pts = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then nPts = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then i1 = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then k = Val(LineInput(liFileNum))
                    For i = 0 To 3
                        For j = 0 To 3
                            If Not EOF(liFileNum) Then ctr(i, j) = Val(LineInput(liFileNum))
                        Next j
                    Next i
                    SDMSProcessor.View.OpenDrawWin(2, False)
                    SDMSProcessor.View(2).CWBViewLoad(zoom, perp_size, time_size, ctr, narr_pts, nPts, i1, k)
                End If

                sTemp = ""
                If Not EOF(liFileNum) Then sTemp = LineInput(liFileNum)

                If Left(sTemp, 1) <> "[" Then
                    theViewStatus(2).XRotation = Val(sTemp)
                    If Not EOF(liFileNum) Then theViewStatus(2).YRotation = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then theViewStatus(2).ZRotation = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then theViewStatus(2).RotationText = Trim(LineInput(liFileNum))

                    If Not SDMSProcessor.View(2) Is Nothing Then
                        SDMSProcessor.View(2).XRotation = theViewStatus(2).XRotation
                        SDMSProcessor.View(2).YRotation = theViewStatus(2).YRotation
                        SDMSProcessor.View(2).ZRotation = theViewStatus(2).ZRotation
                        SDMSProcessor.View(2).RotationText = theViewStatus(2).RotationText
                        SDMSProcessor.View(2).Text = "View 2"
                    End If
                    If Not EOF(liFileNum) Then sTemp = LineInput(liFileNum)
                Else
                    SDMSProcessor.View(2).RotationText = ""
                    SDMSProcessor.View(2).Text = SDMSProcessor.View(2).Text
                End If

            End If


            ' ###  Check if views 1-4 opened   ###
            If sTemp = "[View3]" And Not EOF(liFileNum) Then
                If SDMSProcessor.View(3) Is Nothing Then
                    If Not EOF(liFileNum) Then zoom = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then perp_size = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then time_size = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then narr_pts = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then nPts = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then i1 = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then k = Val(LineInput(liFileNum))
                    For i = 0 To 3
                        For j = 0 To 3
                            If Not EOF(liFileNum) Then ctr(i, j) = Val(LineInput(liFileNum))
                        Next j
                    Next i
                    SDMSProcessor.View.OpenDrawWin(3, False)
                    SDMSProcessor.View(3).CWBViewLoad(zoom, perp_size, time_size, ctr, narr_pts, nPts, i1, k)
                End If

                sTemp = ""
                If Not EOF(liFileNum) Then sTemp = LineInput(liFileNum)

                If Left(sTemp, 1) <> "[" Then
                    theViewStatus(3).XRotation = Val(sTemp)
                    If Not EOF(liFileNum) Then theViewStatus(3).YRotation = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then theViewStatus(3).ZRotation = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then theViewStatus(3).RotationText = Trim(LineInput(liFileNum))

                    If Not SDMSProcessor.View(3) Is Nothing Then
                        SDMSProcessor.View(3).XRotation = theViewStatus(3).XRotation
                        SDMSProcessor.View(3).YRotation = theViewStatus(3).YRotation
                        SDMSProcessor.View(3).ZRotation = theViewStatus(3).ZRotation
                        SDMSProcessor.View(3).RotationText = theViewStatus(3).RotationText
                        SDMSProcessor.View(3).Text = "View 3"
                    End If
                    If Not EOF(liFileNum) Then sTemp = LineInput(liFileNum)
                Else
                    SDMSProcessor.View(3).RotationText = ""
                    SDMSProcessor.View(3).Text = SDMSProcessor.View(3).Text
                End If
            End If

            ' ###  Check if views 1-4 opened   ###
            If sTemp = "[View4]" And Not EOF(liFileNum) Then
                If SDMSProcessor.View(4) Is Nothing Then
                    If Not EOF(liFileNum) Then zoom = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then perp_size = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then time_size = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then narr_pts = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then nPts = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then i1 = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then k = Val(LineInput(liFileNum))
                    For i = 0 To 3
                        For j = 0 To 3
                            If Not EOF(liFileNum) Then ctr(i, j) = Val(LineInput(liFileNum))
                        Next j
                    Next i
                    SDMSProcessor.View.OpenDrawWin(4, False)
                    SDMSProcessor.View(4).CWBViewLoad(zoom, perp_size, time_size, ctr, narr_pts, nPts, i1, k)
                End If

                sTemp = ""
                If Not EOF(liFileNum) Then sTemp = LineInput(liFileNum)

                If Left(sTemp, 1) <> "[" Then
                    theViewStatus(4).XRotation = Val(sTemp)
                    If Not EOF(liFileNum) Then theViewStatus(4).YRotation = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then theViewStatus(4).ZRotation = Val(LineInput(liFileNum))
                    If Not EOF(liFileNum) Then theViewStatus(4).RotationText = Trim(LineInput(liFileNum))

                    If Not SDMSProcessor.View(4) Is Nothing Then
                        SDMSProcessor.View(4).XRotation = theViewStatus(4).XRotation
                        SDMSProcessor.View(4).YRotation = theViewStatus(4).YRotation
                        SDMSProcessor.View(4).ZRotation = theViewStatus(4).ZRotation
                        SDMSProcessor.View(4).RotationText = theViewStatus(4).RotationText
                        SDMSProcessor.View(4).Text = "View 4"
                    End If
                    If Not EOF(liFileNum) Then sTemp = LineInput(liFileNum)
                Else
                    SDMSProcessor.View(4).RotationText = ""
                    SDMSProcessor.View(4).Text = SDMSProcessor.View(4).Text
                End If
            End If
            ' The last name is cleared so that a first prefix line without a comma does not match
            ' a name left over from the earlier sections.
            sTemp2 = ""
            If sTemp = "[AlphaPoints]" And Not EOF(liFileNum) Then
                sTemp = LineInput(liFileNum)

                ' The first line after the tag is the profile number. CInt raises an error on
                ' non-numeric text, which sends control to CloseFile.
                theCurrentPointAlphaProfile = CInt(sTemp)

                ' The lines that follow are matched against theCurrentPointAlphaPrefix, so this
                ' call comes after the profile number is set and before matching starts.
                LoadCurrentAlphaPrefix("Points")

                If Not EOF(liFileNum) Then sTemp = LineInput(liFileNum)

                Do While sTemp <> "[AlphaChains]" And Not EOF(liFileNum)
                    iPos = InStr(1, sTemp, ",", CompareMethod.Binary)
                    If iPos > 0 Then
                        sTemp2 = Mid(sTemp, 1, iPos - 1)
                    End If

                    ' The prefix list is zero-based. Matching is case-sensitive, and the text
                    ' after the comma must convert with CInt.
                    For i = 0 To theCurrentPointAlphaPrefix.count - 1
                        If sTemp2 = theCurrentPointAlphaPrefix.Prefix(i) Then
                            theCurrentPointAlphaPrefix.Number(i) = CInt(Mid(sTemp, iPos + 1))
                            Exit For
                        End If
                    Next i
                    If Not EOF(liFileNum) Then sTemp = LineInput(liFileNum)
                Loop
            End If

            ' The chain profile line is handled in the same way as the point profile above.
            If sTemp = "[AlphaChains]" And Not EOF(liFileNum) Then
                sTemp = LineInput(liFileNum)

                theCurrentChainAlphaProfile = CInt(sTemp)

                LoadCurrentAlphaPrefix("Chains")

                ' This section runs to end of file. Each line is read before it is matched, so the
                ' last line of the file is matched too.
                Do While Not EOF(liFileNum)
                    sTemp = LineInput(liFileNum)
                    iPos = InStr(1, sTemp, ",", CompareMethod.Binary)
                    If iPos > 0 Then
                        sTemp2 = Mid(sTemp, 1, iPos - 1)
                    End If

                    For i = 0 To theCurrentChainAlphaPrefix.count - 1
                        If sTemp2 = theCurrentChainAlphaPrefix.Prefix(i) Then
                            theCurrentChainAlphaPrefix.Number(i) = CInt(Mid(sTemp, iPos + 1))
                            Exit For
                        End If
                    Next i
                Loop
            End If

            FileClose(liFileNum)
        End If

        ' The remap runs whether or not a file was read. For example, an XYZ display value of 1
        ' becomes 15 and 2 becomes 255. OBS values map only 1 to 15, and HA values map both.
        If gProcessorVersion = "2" Then
            For i = 1 To nXYZ
                If gsXYZDisplay(i) = 1 Then
                    gsXYZDisplay(i) = 15
                End If
                If gsXYZDisplay(i) = 2 Then
                    gsXYZDisplay(i) = 255
                End If
            Next
            For i = 1 To total_obs_segments
                If OBSDisplay(i) = 1 Then
                    OBSDisplay(i) = 15
                End If
            Next
            For i = 1 To nNumHA
                If gnHADisplay(i) = 1 Then
                    gnHADisplay(i) = 15
                End If
                If gnHADisplay(i) = 2 Then
                    gnHADisplay(i) = 255
                End If
            Next
        End If
        ' Keeps the normal path from falling through into the error handler.
        Exit Sub
CloseFile:
        FileClose(liFileNum)
    End Sub


End Module
