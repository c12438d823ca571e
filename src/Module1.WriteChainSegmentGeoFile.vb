' Writes one section of a chain geometry file for the element of a chain that matches two picked
' points, as "[Chain n:m]" headers each followed by key=value lines. It looks for the picked
' segment inside the chain's run of observation rows. OBStag holds the chain name, and OBSint
' gives the from and to point indices into the gfXYZ coordinate arrays and the gsXYZGM codes. It
' then counts how many consecutive segment ends carry the code "C", and from that count chooses a
' simple arc, one arc of a reverse curve, a compound arc or a straight line. Arc values come from
' ComputeCenter or ComputeReverseCurve, angles from ComputeBearingAndDistance and the sweep from
' dgpcsw_vb; an arc is written as Type=2 with CSYMB=A and a line as Type=3 with CSYMB=L. The scan
' index nLcl is shifted as each case is chosen, and every later step reads points relative to
' where it ends up.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module Module1
	
    ''' <summary>
    ''' nElem becomes the first number in each section header and nLnCntr the second; nLnCntr
    ''' restarts at 1 on every call, so in append mode only nElem keeps sections from separate calls
    ''' apart.
    ''' </summary>
    Public Function WriteChainSegmentGeoFile(ByVal strFileName As String, ByVal strChain As String, ByVal strOption As String, ByVal nElem As Integer, ByVal dX1 As Double, ByVal dY1 As Double, ByVal dZ1 As Double, ByVal dX2 As Double, ByVal dY2 As Double, ByVal dZ2 As Double) As Integer
		'Purpose: To write a chain segment starting with arc or line and, following arcs, to end line or reverse curve

		'Input:  strfilename - output file name
		'  strchain - The FTA or STA or HH of the chain in which we are interested
		'  stroption - Used for legacy to write file in append mode
		'  nelem - index of line being output
        '  dx1, dy1, dz1 - etc.are coordinate of first two or three points from current xyz file
		
        On Error Resume Next
        ' The drive and folder of gsJobPath become current, so a relative strFileName is created
        ' under the job folder. Under On Error Resume Next, a statement that raises an error is
        ' skipped and execution continues with the next one.
        ChDrive(Mid(gsJobPath, 1, 1))
        VB.ChDir(gsJobPath)
        Dim booFwdCurve, booRevCurve, booIsCenter, booFound, booFoundStrt, booByeArc As Boolean
        Dim dSTAng, dENAng, dXc, dYc, dXRc, dYRc, dbrg, dL, dRL, dX, dY, dAzr, dRAzr, dT, dRT, LINSWANG As Double
        Dim nArcFlag, nStartPnt, nEndPnt, nLnCntr, nLcl, nTheArc, nEndofChn, nPntr, nStrtPnt, nCurvType, nRCurvType, nCount As Integer
        Dim intFreeFOut As Integer
        Dim strTag As String

        ' open file
        intFreeFOut = FreeFile()
        ' Only the exact text "Append" keeps existing content; any other option truncates the
        ' file, so a call that writes no block leaves it empty.
        If strOption = "Append" Then
            FileOpen(intFreeFOut, strFileName, OpenMode.Append)
        Else
            FileOpen(intFreeFOut, strFileName, OpenMode.Output)
        End If

        booFound = False
        'line counter
        nLnCntr = 1
        nArcFlag = 0
        nCount = 0
        ' The outer loop only finds where the chain begins: when nLcl reaches a row tagged
        ' strChain, booFound is set, the inner loop walks that one run of rows, and the For exits
        ' after it whether or not a segment matched.
        For nLcl = 1 To total_obs_segments
            If OBStag(nLcl, 1) = strChain Then
                booFound = True
            End If
            nTheArc = -1
            'points at first obs in chain
            dX = 999999999.0#
            dY = 999999999.0#
            nEndofChn = 0
            Do While OBStag(nLcl, 1) = strChain
                nEndofChn = nEndofChn + 1
                ' Segments whose two ends lie within 0.05 of each other in both easting and
                ' northing are passed over, so a zero-length segment is never picked.
                If (Math.Abs(gfXYZEasting(OBSint(nLcl, 1)) - gfXYZEasting(OBSint(nLcl, 2))) > 0.05) Or (Math.Abs(gfXYZNorthing(OBSint(nLcl, 1)) - gfXYZNorthing(OBSint(nLcl, 2))) > 0.05) Then
                    ' A row matches when the first picked point is its start and the second is the
                    ' end of the following row, or when the second picked point is its own end;
                    ' e.g. dX2=100.02, dY2=50.00 matches an end at 100.00, 50.03 because both
                    ' differences are under 0.05.
                    If ((Math.Abs(dX1 - gfXYZEasting(OBSint(nLcl, 1))) < 0.05) And (Math.Abs(dY1 - gfXYZNorthing(OBSint(nLcl, 1))) < 0.05) And (Math.Abs(dX2 - gfXYZEasting(OBSint(nLcl + 1, 2))) < 0.05) And (Math.Abs(dY2 - gfXYZNorthing(OBSint(nLcl + 1, 2))) < 0.05)) Or ((Math.Abs(dX2 - gfXYZEasting(OBSint(nLcl, 2))) < 0.05) And (Math.Abs(dY2 - gfXYZNorthing(OBSint(nLcl, 2))) < 0.05)) Then
                        nTheArc = nLcl
                        ' nArcFlag=1 records that the picked row starts at a "C" point, and the
                        ' steps below use it to move nLcl back to the row where the curve begins.
                        If gsXYZGM(OBSint(nLcl, 1)) = "C" Then
                            nArcFlag = 1
                        End If
                        Exit Do
                    End If
                End If
                nLcl = nLcl + 1
            Loop
            If booFound = True Then
                Exit For
            End If
        Next nLcl
        'tests to see if it is an arc listed first

        If (booFound = False) Or (nTheArc < 0) Then
            ' Either the chain name was absent or no row in its run matched the picked points;
            ' this is the only path that returns a non-zero result.
            FileClose(intFreeFOut)
            MsgBox("An Arc has not been selected from a Chain")
            WriteChainSegmentGeoFile = -1
            Exit Function
        End If

        'requires three or more points to compute T, R, CurLen, AzR,  STAng, SWAng, X1, Y1, Z1, X2, Y2, Z2
        If nArcFlag = 1 Then
            ' requires all 3 points to exist so up the counter and look for a straight line

            If (gsXYZGM(OBSint(nLcl, 2)) = "C" And gsXYZGM(OBSint(nLcl + 1, 2)) = "C") Then
                ' this is a reverse curve, curve found in wrong direction
                ' the code needs to start processing at point 3 correctly
                If nLcl > 1 Then
                    ' Stepping back is done only while the previous row still belongs to the same
                    ' chain; otherwise nArcFlag stays 1 and is added to the count below.
                    If OBStag(nLcl - 1, 1) = strChain Then
                        nArcFlag = 0
                        nLcl = nLcl - 1
                    End If
                End If
                ' booFwdCurve is True only on this branch and otherwise stays False; for a reverse
                ' curve it decides which of the two arcs is written.
                booFwdCurve = True
            ElseIf (gsXYZGM(OBSint(nLcl - 1, 1)) = "C" And gsXYZGM(OBSint(nLcl, 2)) = "C") Then
                ' this is a forward curve starting in the right place
                nArcFlag = 0
                booFwdCurve = False
                ' Here the previous row starts at a "C" point and the picked row ends at one, so
                ' nLcl moves back two rows.
                nLcl = nLcl - 2
            End If
        End If

        ' nCount becomes nArcFlag plus the number of consecutive same-tag rows from nLcl whose end
        ' point is "C"; e.g. ends C, C, C then a plain point with nArcFlag=0 give 3. If row nLcl
        ' does not end at "C", nCount stays at its starting 0.
        If (gsXYZGM(OBSint(nLcl, 2)) = "C") Then
            ' check for five point situations.
            strTag = OBStag(nLcl, 1)
            nCount = nArcFlag
            'point finder focused on obs
            nPntr = nLcl
            Do
                If (gsXYZGM(OBSint(nPntr, 2)) = "C") And (strTag = OBStag(nPntr, 1)) Then
                    nCount = nCount + 1
                Else
                    Exit Do
                End If
                nPntr = nPntr + 1
            Loop
        End If

        ' Only counts of 0, 1 and 3 lead to output; any other count writes nothing and the file is
        ' just closed.
        If (nCount = 1 Or nCount = 3) Then
            If nCount = 1 Then
                ' 'nCount=1' is a simple curve  3 points including strait
                ' Make sure it is in fact a curve 3 points defined
                If (gfXYZEasting(OBSint(nLcl, 1)) <> 0 And gfXYZNorthing(OBSint(nLcl, 1)) <> 0 And gfXYZEasting(OBSint(nLcl, 2)) <> 0 And gfXYZNorthing(OBSint(nLcl, 2)) <> 0 And gfXYZEasting(OBSint(nLcl + 1, 2)) <> 0 And gfXYZNorthing(OBSint(nLcl + 1, 2)) <> 0) Then
                    ' A coordinate of exactly zero counts as an undefined point and skips the
                    ' centre fit. The arc passes through the start of nLcl, its end and the end of
                    ' the next row, and the output reads dAzr, dXc, dYc and nCurvType as set here.
                    booIsCenter = ComputeCenter(gfXYZEasting(OBSint(nLcl, 1)), gfXYZNorthing(OBSint(nLcl, 1)), gfXYZEasting(OBSint(nLcl, 2)), gfXYZNorthing(OBSint(nLcl, 2)), gfXYZEasting(OBSint(nLcl + 1, 2)), gfXYZNorthing(OBSint(nLcl + 1, 2)), dAzr, dT, dL, dXc, dYc, nCurvType)
                Else
                    booIsCenter = False
                End If
                ' nStrtPnt keeps the arc's first row for the output while nLcl moves past the arc;
                ' e.g. from 5 to 6, so a following line would come from row 6.
                nStrtPnt = nLcl
                'now set nLcl to next point past arc
                nLcl = nLcl + nCount
                ' 'nCount'=3 is either a reverse curve or compound
            ElseIf nCount = 3 Then
                ' we have 5, 6 or 7 points to process
                ' if the first arc is reverse then the the file order to process it needs to be adjusted
                If (nArcFlag = 0) Then
                    ' Ok it is not reverse order so process as a reverse curve
                    If OBStag(nLcl + 3, 1) = strChain Then
                        ' Five points go in: the start of nLcl and the ends of rows nLcl to
                        ' nLcl+3. Each arc of the reverse curve gets its own centre, azimuth and
                        ' curve type, and row nLcl+3 must still belong to the chain.
                        booRevCurve = ComputeReverseCurve(gfXYZEasting(OBSint(nLcl, 1)), gfXYZNorthing(OBSint(nLcl, 1)), gfXYZEasting(OBSint(nLcl, 2)), gfXYZNorthing(OBSint(nLcl, 2)), gfXYZEasting(OBSint(nLcl + 1, 2)), gfXYZNorthing(OBSint(nLcl + 1, 2)), gfXYZEasting(OBSint(nLcl + 2, 2)), gfXYZNorthing(OBSint(nLcl + 2, 2)), gfXYZEasting(OBSint(nLcl + 3, 2)), gfXYZNorthing(OBSint(nLcl + 3, 2)), dXc, dYc, dAzr, dT, dL, nCurvType, dXRc, dYRc, dRAzr, dRT, dRL, nRCurvType)
                    Else
                        booRevCurve = False
                    End If
                    If booRevCurve = True Then
                        booIsCenter = False
                        ' Only one arc of the reverse curve is written per call: the first around
                        ' (dXc, dYc) when booFwdCurve is True, otherwise the second around (dXRc,
                        ' dYRc).
                        If booFwdCurve = True Then
                            ' Write  tag line
                            PrintLine(intFreeFOut, "[Chain" & nElem & ":" & CStr(nLnCntr) & "]")
                            ' Write  type line
                            PrintLine(intFreeFOut, "Type=" & CStr(2))
                            'THE FIRST 3 pts are the simple curve
                            PrintLine(intFreeFOut, "XELE=" & CStr(dXc))
                            PrintLine(intFreeFOut, "YELE=" & CStr(dYc))
                            ' The first arc runs from the end of row nLcl to the end of row
                            ' nLcl+1.
                            PrintLine(intFreeFOut, "XELE1=" & CStr(gfXYZEasting(OBSint(nLcl, 2))))
                            PrintLine(intFreeFOut, "YELE1=" & CStr(gfXYZNorthing(OBSint(nLcl, 2))))
                            PrintLine(intFreeFOut, "ZELE1=" & CStr(gfXYZElevation(OBSint(nLcl, 2))))
                            PrintLine(intFreeFOut, "XELE2=" & CStr(gfXYZEasting(OBSint(nLcl + 1, 2))))
                            PrintLine(intFreeFOut, "YELE2=" & CStr(gfXYZNorthing(OBSint(nLcl + 1, 2))))
                            PrintLine(intFreeFOut, "ZELE2=" & CStr(gfXYZElevation(OBSint(nLcl + 1, 2))))
                            PrintLine(intFreeFOut, "AZRAD=" & CStr(dAzr))
                            ' The start and end angles are the directions from the centre to each
                            ' arc end, taken from the last output of ComputeBearingAndDistance.
                            ComputeBearingAndDistance(4, dXc, dYc, gfXYZEasting(OBSint(nLcl, 2)), gfXYZNorthing(OBSint(nLcl, 2)), dbrg, dSTAng)
                            ComputeBearingAndDistance(4, dXc, dYc, gfXYZEasting(OBSint(nLcl + 1, 2)), gfXYZNorthing(OBSint(nLcl + 1, 2)), dbrg, dENAng)
                            PrintLine(intFreeFOut, "STANG=" & CStr(dSTAng))
                            ' dgpcsw_vb turns the two angles and the curve type into the sweep
                            ' angle written as SWANG.
                            dgpcsw_vb(dSTAng, dENAng, nCurvType, LINSWANG)
                            PrintLine(intFreeFOut, "SWANG=" & CStr(LINSWANG))
                            PrintLine(intFreeFOut, "CSYMB=A")
                            PrintLine(intFreeFOut, "PROFFLAG=" & CStr(0))
                            nLnCntr = nLnCntr + 1
                        Else
                            'functions to make new center for chain-to-line

                            ' Write  tag line
                            PrintLine(intFreeFOut, "[Chain" & nElem & ":" & CStr(nLnCntr) & "]")
                            ' Write  type line
                            PrintLine(intFreeFOut, "Type=" & CStr(2))
                            ' The second arc uses the reverse curve's own centre and azimuth, and
                            ' runs from the end of row nLcl+1 to the end of row nLcl+2.
                            PrintLine(intFreeFOut, "XELE=" & CStr(dXRc))
                            PrintLine(intFreeFOut, "YELE=" & CStr(dYRc))
                            PrintLine(intFreeFOut, "XELE1=" & CStr(gfXYZEasting(OBSint(nLcl + 1, 2))))
                            PrintLine(intFreeFOut, "YELE1=" & CStr(gfXYZNorthing(OBSint(nLcl + 1, 2))))
                            PrintLine(intFreeFOut, "ZELE1=" & CStr(gfXYZElevation(OBSint(nLcl + 1, 2))))
                            PrintLine(intFreeFOut, "XELE2=" & CStr(gfXYZEasting(OBSint(nLcl + 2, 2))))
                            PrintLine(intFreeFOut, "YELE2=" & CStr(gfXYZNorthing(OBSint(nLcl + 2, 2))))
                            PrintLine(intFreeFOut, "ZELE2=" & CStr(gfXYZElevation(OBSint(nLcl + 2, 2))))
                            PrintLine(intFreeFOut, "AZRAD=" & CStr(dRAzr))
                            ComputeBearingAndDistance(4, dXRc, dYRc, gfXYZEasting(OBSint(nLcl + 1, 2)), gfXYZNorthing(OBSint(nLcl + 1, 2)), dbrg, dSTAng)
                            ComputeBearingAndDistance(4, dXRc, dYRc, gfXYZEasting(OBSint(nLcl + 2, 2)), gfXYZNorthing(OBSint(nLcl + 2, 2)), dbrg, dENAng)
                            PrintLine(intFreeFOut, "STANG=" & CStr(dSTAng))
                            dgpcsw_vb(dSTAng, dENAng, nRCurvType, LINSWANG)
                            PrintLine(intFreeFOut, "SWANG=" & CStr(LINSWANG))
                            PrintLine(intFreeFOut, "CSYMB=A")
                            PrintLine(intFreeFOut, "PROFFLAG=" & CStr(0))
                            nLnCntr = nLnCntr + 1
                        End If
                    ElseIf (gfXYZEasting(OBSint(nLcl, 2)) <> 0 And gfXYZNorthing(OBSint(nLcl, 2)) <> 0 And gfXYZEasting(OBSint(nLcl + 1, 2)) <> 0 And gfXYZNorthing(OBSint(nLcl + 1, 2)) <> 0 And gfXYZEasting(OBSint(nLcl + 2, 2)) <> 0 And gfXYZNorthing(OBSint(nLcl + 2, 2)) <> 0) Then
                        'not reverse, compound
                        booIsCenter = ComputeCenter(gfXYZEasting(OBSint(nLcl, 2)), gfXYZNorthing(OBSint(nLcl, 2)), gfXYZEasting(OBSint(nLcl + 1, 2)), gfXYZNorthing(OBSint(nLcl + 1, 2)), gfXYZEasting(OBSint(nLcl + 2, 2)), gfXYZNorthing(OBSint(nLcl + 2, 2)), dAzr, dT, dL, dXc, dYc, nCurvType)
                        ' For a compound run the arc is fitted through the ends of rows nLcl,
                        ' nLcl+1 and nLcl+2, and the output starts at the start point of row
                        ' nLcl+1.
                        nStrtPnt = nLcl + 1
                    Else
                        MsgBox("Should Not End Up Here - Failure, booArc = False")
                    End If
                Else
                    booRevCurve = False
                    ' With nArcFlag still 1, the arc passes through the starts of rows nLcl and
                    ' nLcl+1 and the end of row nLcl+1.
                    If (gfXYZEasting(OBSint(nLcl, 1)) <> 0 And gfXYZNorthing(OBSint(nLcl, 1)) <> 0 And gfXYZEasting(OBSint(nLcl + 1, 1)) <> 0 And gfXYZNorthing(OBSint(nLcl + 1, 1)) <> 0 And gfXYZEasting(OBSint(nLcl + 1, 2)) <> 0 And gfXYZNorthing(OBSint(nLcl + 1, 2)) <> 0) Then
                        booIsCenter = ComputeCenter(gfXYZEasting(OBSint(nLcl, 1)), gfXYZNorthing(OBSint(nLcl, 1)), gfXYZEasting(OBSint(nLcl + 1, 1)), gfXYZNorthing(OBSint(nLcl + 1, 1)), gfXYZEasting(OBSint(nLcl + 1, 2)), gfXYZNorthing(OBSint(nLcl + 1, 2)), dAzr, dT, dL, dXc, dYc, nCurvType)
                    Else
                        booIsCenter = False
                    End If
                    nStrtPnt = nLcl
                End If
                ' nLcl moves to the row after the handled arc: with nCount=3 it advances 2 rows
                ' when nArcFlag is 0 and 1 row when it is 1.
                nLcl = nLcl + nCount - 1 - nArcFlag
                If Not booIsCenter And Not booRevCurve Then
                    MsgBox("Should Not End Up Here - Failure")
                End If
            End If
            ' A fitted centre gives a single Type=2 block. After a reverse curve booIsCenter is
            ' False, so that case also goes to the line search below and can add a second block.
            If booIsCenter = True Then
                ' Write  tag line
                PrintLine(intFreeFOut, "[Chain" & nElem & ":" & CStr(nLnCntr) & "]")
                ' Write  type line
                PrintLine(intFreeFOut, "Type=" & CStr(2))
                PrintLine(intFreeFOut, "XELE=" & CStr(dXc))
                PrintLine(intFreeFOut, "YELE=" & CStr(dYc))
                ' The arc spans from the start of row nStrtPnt to the end of row nStrtPnt+1.
                PrintLine(intFreeFOut, "XELE1=" & CStr(gfXYZEasting(OBSint(nStrtPnt, 1))))
                PrintLine(intFreeFOut, "YELE1=" & CStr(gfXYZNorthing(OBSint(nStrtPnt, 1))))
                PrintLine(intFreeFOut, "ZELE1=" & CStr(gfXYZElevation(OBSint(nStrtPnt, 1))))
                PrintLine(intFreeFOut, "XELE2=" & CStr(gfXYZEasting(OBSint(nStrtPnt + 1, 2))))
                PrintLine(intFreeFOut, "YELE2=" & CStr(gfXYZNorthing(OBSint(nStrtPnt + 1, 2))))
                PrintLine(intFreeFOut, "ZELE2=" & CStr(gfXYZElevation(OBSint(nStrtPnt + 1, 2))))
                PrintLine(intFreeFOut, "AZRAD=" & CStr(dAzr))
                ' As for the reverse curve, STANG and SWANG come from the directions of the centre
                ' to both arc ends.
                ComputeBearingAndDistance(4, dXc, dYc, gfXYZEasting(OBSint(nStrtPnt, 1)), gfXYZNorthing(OBSint(nStrtPnt, 1)), dbrg, dSTAng)
                ComputeBearingAndDistance(4, dXc, dYc, gfXYZEasting(OBSint(nStrtPnt + 1, 2)), gfXYZNorthing(OBSint(nStrtPnt + 1, 2)), dbrg, dENAng)
                PrintLine(intFreeFOut, "STANG=" & CStr(dSTAng))
                dgpcsw_vb(dSTAng, dENAng, nCurvType, LINSWANG)
                PrintLine(intFreeFOut, "SWANG=" & CStr(LINSWANG))
                PrintLine(intFreeFOut, "CSYMB=A")
                PrintLine(intFreeFOut, "PROFFLAG=" & CStr(0))
                nLnCntr = nLnCntr + 1
            ElseIf booIsCenter = False Then
                ' Ok so lets find a line to start the process.
                booFoundStrt = False
                ' The line is taken from row nLcl as it stands after the arc step. If that row has
                ' a zero coordinate, the row before is used, and if neither is usable no line
                ' block is written.
                If (gfXYZEasting(OBSint(nLcl, 1)) <> 0 And gfXYZNorthing(OBSint(nLcl, 1)) <> 0 And gfXYZEasting(OBSint(nLcl, 2)) <> 0 And gfXYZNorthing(OBSint(nLcl, 2)) <> 0) Then
                    booFoundStrt = True
                    booByeArc = False
                    nStartPnt = nLcl
                    nEndPnt = nLcl
                ElseIf (gfXYZEasting(OBSint(nLcl - 1, 1)) <> 0 And gfXYZNorthing(OBSint(nLcl - 1, 1)) <> 0 And gfXYZEasting(OBSint(nLcl - 1, 2)) <> 0 And gfXYZNorthing(OBSint(nLcl - 1, 2)) <> 0) Then
                    booFoundStrt = True
                    booByeArc = False
                    booFound = False
                    nStartPnt = nLcl - 1
                    nEndPnt = nLcl - 1
                End If
                If booFoundStrt = True Then
                    ' Start and end rows are the same here, and AZRAD carries the direction from
                    ' the line's start to its end.
                    ComputeBearingAndDistance(4, gfXYZEasting(OBSint(nStartPnt, 1)), gfXYZNorthing(OBSint(nStartPnt, 1)), gfXYZEasting(OBSint(nEndPnt, 2)), gfXYZNorthing(OBSint(nEndPnt, 2)), dbrg, dSTAng)
                    PrintLine(intFreeFOut, "[Chain" & nElem & ":" & CStr(nLnCntr) & "]")
                    ' Write  type line
                    PrintLine(intFreeFOut, "Type=" & CStr(3))
                    ' Write  point lines
                    PrintLine(intFreeFOut, "XELE=" & CStr(gfXYZEasting(OBSint(nStartPnt, 1))))
                    PrintLine(intFreeFOut, "YELE=" & CStr(gfXYZNorthing(OBSint(nStartPnt, 1))))
                    ' XELE and YELE repeat the start point, and STANG and SWANG are written as 0
                    ' for a line.
                    PrintLine(intFreeFOut, "XELE1=" & CStr(gfXYZEasting(OBSint(nStartPnt, 1))))
                    PrintLine(intFreeFOut, "YELE1=" & CStr(gfXYZNorthing(OBSint(nStartPnt, 1))))
                    PrintLine(intFreeFOut, "ZELE1=" & CStr(gfXYZElevation(OBSint(nStartPnt, 1))))
                    PrintLine(intFreeFOut, "XELE2=" & CStr(gfXYZEasting(OBSint(nEndPnt, 2))))
                    PrintLine(intFreeFOut, "YELE2=" & CStr(gfXYZNorthing(OBSint(nEndPnt, 2))))
                    PrintLine(intFreeFOut, "ZELE2=" & CStr(gfXYZElevation(OBSint(nEndPnt, 2))))
                    PrintLine(intFreeFOut, "AZRAD=" & CStr(dSTAng))
                    PrintLine(intFreeFOut, "STANG=" & CStr(0))
                    PrintLine(intFreeFOut, "SWANG=" & CStr(0))
                    PrintLine(intFreeFOut, "CSYMB=L")
                    If (booByeArc = False) Then
                        PrintLine(intFreeFOut, "PROFFLAG=" & CStr(0))
                    Else
                        PrintLine(intFreeFOut, "PROFFLAG=" & CStr(999))
                    End If
                    nLnCntr = nLnCntr + 1
                End If
            End If
        ElseIf nCount = 0 Then
            ' Arcs are not involved
            If (gfXYZEasting(OBSint(nLcl, 1)) <> 0 And gfXYZNorthing(OBSint(nLcl, 1)) <> 0 And gfXYZEasting(OBSint(nLcl, 2)) <> 0 And gfXYZNorthing(OBSint(nLcl, 2)) <> 0) Then
                ' Without a "C" run, the picked row itself is written as one straight line,
                ' provided none of its four plan coordinates is zero.
                ComputeBearingAndDistance(4, gfXYZEasting(OBSint(nLcl, 1)), gfXYZNorthing(OBSint(nLcl, 1)), gfXYZEasting(OBSint(nLcl, 2)), gfXYZNorthing(OBSint(nLcl, 2)), dbrg, dSTAng)
                PrintLine(intFreeFOut, "[Chain" & nElem & ":" & CStr(nLnCntr) & "]")
                ' Write  type line
                PrintLine(intFreeFOut, "Type=" & CStr(3))
                ' Write  point lines
                PrintLine(intFreeFOut, "XELE=" & CStr(gfXYZEasting(OBSint(nLcl, 1))))
                PrintLine(intFreeFOut, "YELE=" & CStr(gfXYZNorthing(OBSint(nLcl, 1))))
                PrintLine(intFreeFOut, "XELE1=" & CStr(gfXYZEasting(OBSint(nLcl, 1))))
                PrintLine(intFreeFOut, "YELE1=" & CStr(gfXYZNorthing(OBSint(nLcl, 1))))
                PrintLine(intFreeFOut, "ZELE1=" & CStr(gfXYZElevation(OBSint(nLcl, 1))))
                PrintLine(intFreeFOut, "XELE2=" & CStr(gfXYZEasting(OBSint(nLcl, 2))))
                PrintLine(intFreeFOut, "YELE2=" & CStr(gfXYZNorthing(OBSint(nLcl, 2))))
                PrintLine(intFreeFOut, "ZELE2=" & CStr(gfXYZElevation(OBSint(nLcl, 2))))
                PrintLine(intFreeFOut, "AZRAD=" & CStr(dSTAng))
                PrintLine(intFreeFOut, "STANG=" & CStr(0))
                PrintLine(intFreeFOut, "SWANG=" & CStr(0))
                PrintLine(intFreeFOut, "CSYMB=L")
                PrintLine(intFreeFOut, "PROFFLAG=" & CStr(0))
                nLnCntr = nLnCntr + 1
            End If
        End If

        ' Every path that reaches here closes the file, and the result stays 0 because it is only
        ' assigned on the -1 path.
        FileClose(intFreeFOut)

    End Function
End Module
