' Writes the rows of one chain from the shared observation tables into a sectioned text file, one
' section per line or arc element. WriteGeoFile scans OBStag and OBSint in table order. It looks
' up each row's start and end point in the gfXYZ coordinate arrays and the gsXYZGM codes, and
' sorts runs of rows by whether their end points carry the code "C". Straight rows become Type=3
' line sections. Runs of curve points go to CWBUtil.ComputeCenter or CWBUtil.ComputeReverseCurve
' and become Type=2 arc sections, or line sections when no arc can be computed. The shared tables
' and gsJobPath must be filled before the call.
Option Strict Off
Option Explicit On
Partial Module Module1
	
	''' <summary>
	''' If strOption equals "Append", sections are added to an existing file; any other value
	''' replaces the file. Every section header is [Chain&lt;nElem&gt;:&lt;nXcount&gt;], so one call
	''' numbers its sections 1, 2, 3 and so on under the same nElem. Each section lists XELE/YELE
	''' (the line start, or the arc centre), the name and X/Y/Z of point 1 and point 2, then AZRAD,
	''' STANG, SWANG, CSYMB (L or A) and PROFFLAG. On Error Resume Next makes every failing
	''' statement below, including out-of-range array reads and file I/O, continue silently with the
	''' next statement.
	''' </summary>
	Function WriteGeoFile(ByVal strFileName As String, ByVal strChain As String, ByVal strOption As String, ByVal nElem As Integer) As Integer
		
		'  Read the SDMS DB and write a file containing all of the points
		'  on chain strChain that need to be staked.
		On Error Resume Next
		
		' Mid(gsJobPath, 1, 1) is the first character of the job path, used as the drive letter.
		ChDrive(Mid(gsJobPath, 1, 1))
		' Making the job folder current lets a relative strFileName resolve inside it.
		ChDir(gsJobPath)
		
		Dim bCurve As Boolean
		Dim nChainElems As Integer
		Dim nStartPoint As Integer
		Dim bFoundErr As Boolean
		Dim bStraight As Boolean
		Dim nStart As Integer
		Dim nEnd As Integer
		Dim dAzRad, dLngRad, dCurve, dRad, dDadRad, dLat, dLong, dDegRad, dLatRad, dLongRad As Double
		Dim dAzRad2, xc2, yc2, dadr2, daob2, dar2 As Double
		Dim daob, dadr, dar, den, rde, dadl As Double
		Dim sw_dif, decc, ded1, dlc, dnd3, dxc, dyc, xc, yc, dLr As Double
		Dim drn, dx1, dy1, dxe, dye, sw_ang, st_ang As Double
		Dim bFlag, bCurveSecond, bCurveExists As Boolean
		Dim nCurveFirst As Integer
		Dim nXcount As Integer
		Dim bForwardElemFlag As Boolean
		Dim bLineFlag As Boolean
		Dim nIdx0 As Integer
		Dim nIdx1 As Integer
		Dim nIdx2 As Integer
		Dim nCenter As Integer
		Dim chain_seg_count As Integer
		
		Dim n1, n2, n3, n4, nElements As Integer
        Dim nIn, NOUT, US, US2, x As Integer
		Dim i As Integer

		' __________________________________________
		'
		'  Look at the appropriate chain.
		' __________________________________________
		Dim nRetval As Integer
        Dim nFileNumber As Integer

        ' FreeFile returns a file number that is not already open, so this file does not collide
        ' with others.
        nFileNumber = FreeFile()

        ' Output mode creates or empties the file. Append mode keeps earlier sections, so sections
        ' from several calls can accumulate in one file.
        If strOption = "Append" Then
            FileOpen(nFileNumber, strFileName, OpenMode.Append)
        Else
            FileOpen(nFileNumber, strFileName, OpenMode.Output)
        End If
		
		'  Set the flag false.  Until you find the starting line that has
		' the chain the user wants to process, don't process anything.
		bFoundErr = False
		' nXcount is the number of the next section to write. It starts at 1 and rises by one
		' after every section, whatever its type.
		nXcount = 1
		
		' Only the first contiguous run of rows tagged strChain is written, because of the exit
		' test below. The body also advances n1 itself when a curve consumes several rows.
		For n1 = 1 To total_obs_segments
			
			' bFoundErr serves as "chain start seen". On the first matching row, nCurveFirst
			' records whether that row's start point is itself a curve point, since no earlier row
			' of the chain could have counted it.
			If OBStag(n1, 1) = strChain And bFoundErr = False Then
				bFoundErr = True
				If gsXYZGM(OBSint(n1, 1)) = "C" Then
					nCurveFirst = 1
				Else
					nCurveFirst = 0
				End If
			End If

            ' Once the chain has been entered, the first row with another tag ends the scan. Later
            ' rows with the same tag elsewhere in the table are never reached.
            If Not OBStag(n1, 1) = strChain And bFoundErr Then Exit For
			
			
			' If we are in the chain the user wants to process,
			'  then do some processing.
			If OBStag(n1, 1) = strChain Then

                ' This row's end point is coded C, so the row opens a curve. Otherwise it is
                ' handled as a tangent in the Else branch.
                If gsXYZGM(OBSint(n1, 2)) = "C" Then
                    Dim strCurvePT As String
                    strCurvePT = OBStag(n1, 1)
                    Dim nCurveSegs As Integer = nCurveFirst
                    Dim nIndex As Integer = n1

                    ' Counts consecutive rows, from n1 on, whose end point is coded C and that
                    ' stay in the chain; a C start point on the chain's first row adds 1 through
                    ' nCurveFirst. Example: rows 5, 6 and 7 end on C and row 8 does not, with
                    ' nCurveFirst = 0, so nCurveSegs = 3.
                    Do While gsXYZGM(OBSint(nIndex, 2)) = "C" And strCurvePT = OBStag(nIndex, 1) ' find the number of consecutive curve segments
                        nCurveSegs += 1
                        nIndex += 1
                    Loop

                    ' And binds tighter than Or. A run is therefore rejected when it counts 2, or
                    ' more than 3, or counts 1 but the next row leaves the chain so no closing
                    ' point exists. Only counts of 1 and 3 become arcs.
                    If nCurveSegs = 2 Or nCurveSegs > 3 Or nCurveSegs = 1 And Not OBStag(nIndex, 1) = strCurvePT Then
                        'The curve segments appear to be more than is allowed for a proper curve, thus the points are incorrectly tagged so ignore them
                        nEnd = n1 + nCurveSegs - 1 - nCurveFirst
                        ' Rejected curve rows are written as plain lines. nEnd subtracts
                        ' nCurveFirst because that count came from the chain's start point, not
                        ' from a row. With n1 = 5, nCurveSegs = 2 and nCurveFirst = 0, rows 5 and
                        ' 6 are written; with nCurveFirst = 1, only row 5.
                        For x = n1 To nEnd
                            ' A zero easting or northing marks a point without coordinates. Such a
                            ' row produces no section and does not advance nXcount.
                            If gfXYZEasting(OBSint(x, 1)) <> 0 And gfXYZNorthing(OBSint(x, 1)) <> 0 _
                           And gfXYZEasting(OBSint(x, 2)) <> 0 And gfXYZNorthing(OBSint(x, 2)) <> 0 Then

                                ' Fills dLngRad and dAzRad from the start and end point; only
                                ' dAzRad is written, as AZRAD.
                                CWBUtil.ComputeBearingAndDistance(4, gfXYZEasting(OBSint(x, 1)), _
                                                              gfXYZNorthing(OBSint(x, 1)), _
                                                              gfXYZEasting(OBSint(x, 2)), _
                                                              gfXYZNorthing(OBSint(x, 2)), _
                                                              dLngRad, _
                                                              dAzRad)

                                ' A line section has Type=3 and CSYMB=L, XELE/YELE repeat point 1,
                                ' and STANG and SWANG are 0.
                                PrintLine(nFileNumber, "[Chain" & CStr(nElem) & ":" & CStr(nXcount) & "]")
                                PrintLine(nFileNumber, "Type=3")
                                PrintLine(nFileNumber, "XELE=" & CStr(gfXYZEasting(OBSint(x, 1))))
                                PrintLine(nFileNumber, "YELE=" & CStr(gfXYZNorthing(OBSint(x, 1))))
                                PrintLine(nFileNumber, "Name1=" & gsXYZName(OBSint(x, 1)))
                                PrintLine(nFileNumber, "XELE1=" & CStr(gfXYZEasting(OBSint(x, 1))))
                                PrintLine(nFileNumber, "YELE1=" & CStr(gfXYZNorthing(OBSint(x, 1))))
                                PrintLine(nFileNumber, "ZELE1=" & CStr(gfXYZElevation(OBSint(x, 1))))
                                PrintLine(nFileNumber, "Name2=" & gsXYZName(OBSint(x, 2)))
                                PrintLine(nFileNumber, "XELE2=" & CStr(gfXYZEasting(OBSint(x, 2))))
                                PrintLine(nFileNumber, "YELE2=" & CStr(gfXYZNorthing(OBSint(x, 2))))
                                PrintLine(nFileNumber, "ZELE2=" & CStr(gfXYZElevation(OBSint(x, 2))))
                                PrintLine(nFileNumber, "AZRAD=" & CStr(dAzRad))
                                PrintLine(nFileNumber, "STANG=0")
                                PrintLine(nFileNumber, "SWANG=0")
                                PrintLine(nFileNumber, "CSYMB=L")
                                PrintLine(nFileNumber, "PROFFLAG=0")
                                nXcount = nXcount + 1
                            End If
                        Next
                        ' Leaves n1 on the last consumed row. The Next then moves past it, so rows
                        ' 5 and 6 above are not read again.
                        n1 = nEnd
                    ElseIf nCurveSegs = 1 Or nCurveSegs = 3 Then 'process normally

                        ' One curve point: the arc runs from this row's start, through its end
                        ' (the C point), to the end of the next row.
                        If nCurveSegs = 1 Then ' Points to be processed are normal

                            ' All three points need nonzero coordinates. Otherwise ComputeCenter
                            ' is not called and the rows are written as lines instead.
                            If gfXYZEasting(OBSint(n1, 1)) <> 0 And gfXYZNorthing(OBSint(n1, 1)) <> 0 _
                           And gfXYZEasting(OBSint(n1, 2)) <> 0 And gfXYZNorthing(OBSint(n1, 2)) <> 0 _
                           And gfXYZEasting(OBSint(n1 + 1, 2)) <> 0 And gfXYZNorthing(OBSint(n1 + 1, 2)) <> 0 Then

                                '  If any of the necessary x, y values are missing,
                                '  then we can't calculate anything with that element.
                                bCurveExists = CWBUtil.ComputeCenter(gfXYZEasting(OBSint(n1, 1)), _
                                                         gfXYZNorthing(OBSint(n1, 1)), _
                                                         gfXYZEasting(OBSint(n1, 2)), _
                                                         gfXYZNorthing(OBSint(n1, 2)), _
                                                         gfXYZEasting(OBSint(n1 + 1, 2)), _
                                                         gfXYZNorthing(OBSint(n1 + 1, 2)), _
                                                         dadr, daob, dar, xc, yc, US)


                            Else
                                bCurveExists = False
                            End If
                            ' nIdx2 remembers the arc's first row for the write block further
                            ' down, which runs after n1 has moved on.
                            nIdx2 = n1
                            ' Skips the next row, whose end point closes the arc: with n1 = 5 the
                            ' loop resumes at row 7.
                            n1 = n1 + nCurveSegs

                            If Not bCurveExists Then

                                ' No arc was found. nEnd is the original n1, so both rows of the
                                ' would-be arc (5 and 6 in the example) are written as separate
                                ' lines.
                                nEnd = n1 - nCurveSegs
                                For x = nEnd To n1
                                    If gfXYZEasting(OBSint(x, 1)) <> 0 And gfXYZNorthing(OBSint(x, 1)) <> 0 _
                                       And gfXYZEasting(OBSint(x, 2)) <> 0 And gfXYZNorthing(OBSint(x, 2)) <> 0 Then
                                        CWBUtil.ComputeBearingAndDistance(4, gfXYZEasting(OBSint(x, 1)), _
                                                                  gfXYZNorthing(OBSint(x, 1)), _
                                                                  gfXYZEasting(OBSint(x, 2)), _
                                                                  gfXYZNorthing(OBSint(x, 2)), _
                                                                  dLngRad, _
                                                                  dAzRad)
                                        PrintLine(nFileNumber, "[Chain" & CStr(nElem) & ":" & CStr(nXcount) & "]")
                                        PrintLine(nFileNumber, "Type=3")
                                        PrintLine(nFileNumber, "XELE=" & CStr(gfXYZEasting(OBSint(x, 1))))
                                        PrintLine(nFileNumber, "YELE=" & CStr(gfXYZNorthing(OBSint(x, 1))))
                                        PrintLine(nFileNumber, "Name1=" & gsXYZName(OBSint(x, 1)))
                                        PrintLine(nFileNumber, "XELE1=" & CStr(gfXYZEasting(OBSint(x, 1))))
                                        PrintLine(nFileNumber, "YELE1=" & CStr(gfXYZNorthing(OBSint(x, 1))))
                                        PrintLine(nFileNumber, "ZELE1=" & CStr(gfXYZElevation(OBSint(x, 1))))
                                        PrintLine(nFileNumber, "Name2=" & gsXYZName(OBSint(x, 2)))
                                        PrintLine(nFileNumber, "XELE2=" & CStr(gfXYZEasting(OBSint(x, 2))))
                                        PrintLine(nFileNumber, "YELE2=" & CStr(gfXYZNorthing(OBSint(x, 2))))
                                        PrintLine(nFileNumber, "ZELE2=" & CStr(gfXYZElevation(OBSint(x, 2))))
                                        PrintLine(nFileNumber, "AZRAD=" & CStr(dAzRad))
                                        PrintLine(nFileNumber, "STANG=0")
                                        PrintLine(nFileNumber, "SWANG=0")
                                        PrintLine(nFileNumber, "CSYMB=L")
                                        PrintLine(nFileNumber, "PROFFLAG=0")
                                        nXcount = nXcount + 1
                                    End If
                                Next
                            End If
                        ElseIf nCurveSegs = 3 Then ' The extra segments are inserts, thus we must check for special conditions and resolve them
                            ' Three curve points. With nCurveFirst = 0 the run is three rows, n1
                            ' to n1 + 2, each ending on C.
                            If nCurveFirst = 0 Then 'no inserts before curve
                                ' The row entering the curve, from its start to the first C point,
                                ' is written as a line first, whatever happens to the curve
                                ' itself.
                                If gfXYZEasting(OBSint(n1, 1)) <> 0 And gfXYZNorthing(OBSint(n1, 1)) <> 0 _
                                   And gfXYZEasting(OBSint(n1, 2)) <> 0 And gfXYZNorthing(OBSint(n1, 2)) <> 0 Then
                                    CWBUtil.ComputeBearingAndDistance(4, gfXYZEasting(OBSint(n1, 1)), _
                                                              gfXYZNorthing(OBSint(n1, 1)), _
                                                              gfXYZEasting(OBSint(n1, 2)), _
                                                              gfXYZNorthing(OBSint(n1, 2)), _
                                                              dLngRad, _
                                                              dAzRad)
                                    PrintLine(nFileNumber, "[Chain" & CStr(nElem) & ":" & CStr(nXcount) & "]")
                                    PrintLine(nFileNumber, "Type=3")
                                    PrintLine(nFileNumber, "XELE=" & CStr(gfXYZEasting(OBSint(n1, 1))))
                                    PrintLine(nFileNumber, "YELE=" & CStr(gfXYZNorthing(OBSint(n1, 1))))
                                    PrintLine(nFileNumber, "Name1=" & gsXYZName(OBSint(n1, 1)))
                                    PrintLine(nFileNumber, "XELE1=" & CStr(gfXYZEasting(OBSint(n1, 1))))
                                    PrintLine(nFileNumber, "YELE1=" & CStr(gfXYZNorthing(OBSint(n1, 1))))
                                    PrintLine(nFileNumber, "ZELE1=" & CStr(gfXYZElevation(OBSint(n1, 1))))
                                    PrintLine(nFileNumber, "Name2=" & gsXYZName(OBSint(n1, 2)))
                                    PrintLine(nFileNumber, "XELE2=" & CStr(gfXYZEasting(OBSint(n1, 2))))
                                    PrintLine(nFileNumber, "YELE2=" & CStr(gfXYZNorthing(OBSint(n1, 2))))
                                    PrintLine(nFileNumber, "ZELE2=" & CStr(gfXYZElevation(OBSint(n1, 2))))
                                    PrintLine(nFileNumber, "AZRAD=" & CStr(dAzRad))
                                    PrintLine(nFileNumber, "STANG=0")
                                    PrintLine(nFileNumber, "SWANG=0")
                                    PrintLine(nFileNumber, "CSYMB=L")
                                    PrintLine(nFileNumber, "PROFFLAG=0")
                                    nXcount = nXcount + 1
                                End If

                                ' A reverse curve needs a fourth row, n1 + 3, still in the chain,
                                ' to supply its closing point.
                                If OBStag(n1 + 3, 1) = strChain Then
                                    ' Passes the start of row n1 and the end points of rows n1
                                    ' through n1 + 3. On success it fills two centres (xc, yc and
                                    ' xc2, yc2), each with its own dadr, daob and dar values and
                                    ' direction values US and US2.
                                    bCurveSecond = CWBUtil.ComputeReverseCurve(gfXYZEasting(OBSint(n1, 1)), _
                                                                  gfXYZNorthing(OBSint(n1, 1)), _
                                                                  gfXYZEasting(OBSint(n1, 2)), _
                                                                  gfXYZNorthing(OBSint(n1, 2)), _
                                                                  gfXYZEasting(OBSint(n1 + 1, 2)), _
                                                                  gfXYZNorthing(OBSint(n1 + 1, 2)), _
                                                                  gfXYZEasting(OBSint(n1 + 2, 2)), _
                                                                  gfXYZNorthing(OBSint(n1 + 2, 2)), _
                                                                  gfXYZEasting(OBSint(n1 + 3, 2)), _
                                                                  gfXYZNorthing(OBSint(n1 + 3, 2)), _
                                                                  xc, yc, dadr, daob, dar, US, _
                                                                  xc2, yc2, dadr2, daob2, dar2, US2)
                                Else
                                    bCurveSecond = False
                                End If

                                If bCurveSecond Then
                                    ' Both arcs are written here, so bCurveExists is cleared to
                                    ' keep the common arc block below from writing a third.
                                    bCurveExists = False
                                    ' First arc: centre xc, yc, from the end of row n1 to the end
                                    ' of row n1 + 1. AZRAD carries dadr from ComputeReverseCurve.
                                    PrintLine(nFileNumber, "[Chain" & CStr(nElem) & ":" & CStr(nXcount) & "]")
                                    PrintLine(nFileNumber, "Type=2")
                                    PrintLine(nFileNumber, "XELE=" & CStr(xc))
                                    PrintLine(nFileNumber, "YELE=" & CStr(yc))
                                    PrintLine(nFileNumber, "Name1=" & gsXYZName(OBSint(n1, 2)))
                                    PrintLine(nFileNumber, "XELE1=" & CStr(gfXYZEasting(OBSint(n1, 2))))
                                    PrintLine(nFileNumber, "YELE1=" & CStr(gfXYZNorthing(OBSint(n1, 2))))
                                    PrintLine(nFileNumber, "ZELE1=" & CStr(gfXYZElevation(OBSint(n1, 2))))
                                    PrintLine(nFileNumber, "Name2=" & gsXYZName(OBSint(n1 + 1, 2)))
                                    PrintLine(nFileNumber, "XELE2=" & CStr(gfXYZEasting(OBSint(n1 + 1, 2))))
                                    PrintLine(nFileNumber, "YELE2=" & CStr(gfXYZNorthing(OBSint(n1 + 1, 2))))
                                    PrintLine(nFileNumber, "ZELE2=" & CStr(gfXYZElevation(OBSint(n1 + 1, 2))))
                                    PrintLine(nFileNumber, "AZRAD=" & CStr(dadr))
                                    ' The azimuths from the centre to each arc end give STANG
                                    ' directly and, combined with US in dgpcsw_vb, the sweep
                                    ' written as SWANG.
                                    CWBUtil.ComputeBearingAndDistance(4, xc, yc, gfXYZEasting(OBSint(n1, 2)), gfXYZNorthing(OBSint(n1, 2)), dLngRad, dAzRad)
                                    CWBUtil.ComputeBearingAndDistance(4, xc, yc, gfXYZEasting(OBSint(n1 + 1, 2)), gfXYZNorthing(OBSint(n1 + 1, 2)), dLngRad, dAzRad2)
                                    PrintLine(nFileNumber, "STANG=" & CStr(dAzRad))
                                    CWBUtil.dgpcsw_vb(dAzRad, dAzRad2, US, sw_ang)
                                    PrintLine(nFileNumber, "SWANG=" & CStr(sw_ang))
                                    PrintLine(nFileNumber, "CSYMB=A")
                                    PrintLine(nFileNumber, "PROFFLAG=0")
                                    nXcount = nXcount + 1

                                    ' Second arc: centre xc2, yc2, from the end of row n1 + 1 to
                                    ' the end of row n1 + 2, using dadr2 and US2. Row n1 + 3 is
                                    ' left for the next iteration.
                                    PrintLine(nFileNumber, "[Chain" & CStr(nElem) & ":" & CStr(nXcount) & "]")
                                    PrintLine(nFileNumber, "Type=2")
                                    PrintLine(nFileNumber, "XELE=" & CStr(xc2))
                                    PrintLine(nFileNumber, "YELE=" & CStr(yc2))
                                    PrintLine(nFileNumber, "Name1=" & gsXYZName(OBSint(n1 + 1, 2)))
                                    PrintLine(nFileNumber, "XELE1=" & CStr(gfXYZEasting(OBSint(n1 + 1, 2))))
                                    PrintLine(nFileNumber, "YELE1=" & CStr(gfXYZNorthing(OBSint(n1 + 1, 2))))
                                    PrintLine(nFileNumber, "ZELE1=" & CStr(gfXYZElevation(OBSint(n1 + 1, 2))))
                                    PrintLine(nFileNumber, "Name2=" & gsXYZName(OBSint(n1 + 2, 2)))
                                    PrintLine(nFileNumber, "XELE2=" & CStr(gfXYZEasting(OBSint(n1 + 2, 2))))
                                    PrintLine(nFileNumber, "YELE2=" & CStr(gfXYZNorthing(OBSint(n1 + 2, 2))))
                                    PrintLine(nFileNumber, "ZELE2=" & CStr(gfXYZElevation(OBSint(n1 + 2, 2))))
                                    PrintLine(nFileNumber, "AZRAD=" & CStr(dadr2))
                                    CWBUtil.ComputeBearingAndDistance(4, xc2, yc2, gfXYZEasting(OBSint(n1 + 1, 2)), gfXYZNorthing(OBSint(n1 + 1, 2)), dLngRad, dAzRad)
                                    CWBUtil.ComputeBearingAndDistance(4, xc2, yc2, gfXYZEasting(OBSint(n1 + 2, 2)), gfXYZNorthing(OBSint(n1 + 2, 2)), dLngRad, dAzRad2)
                                    PrintLine(nFileNumber, "STANG=" & CStr(dAzRad))
                                    CWBUtil.dgpcsw_vb(dAzRad, dAzRad2, US2, sw_ang)
                                    PrintLine(nFileNumber, "SWANG=" & CStr(sw_ang))
                                    PrintLine(nFileNumber, "CSYMB=A")
                                    PrintLine(nFileNumber, "PROFFLAG=0")
                                    nXcount = nXcount + 1
                                ElseIf gfXYZEasting(OBSint(n1, 2)) <> 0 And gfXYZNorthing(OBSint(n1, 2)) <> 0 _
                                   And gfXYZEasting(OBSint(n1 + 1, 2)) <> 0 And gfXYZNorthing(OBSint(n1 + 1, 2)) <> 0 _
                                   And gfXYZEasting(OBSint(n1 + 2, 2)) <> 0 And gfXYZNorthing(OBSint(n1 + 2, 2)) <> 0 Then

                                    '  If any of the necessary x, y values are missing,
                                    '  then we can't calculate anything with that curve.
                                    bCurveExists = CWBUtil.ComputeCenter(gfXYZEasting(OBSint(n1, 2)), _
                                                                  gfXYZNorthing(OBSint(n1, 2)), _
                                                                  gfXYZEasting(OBSint(n1 + 1, 2)), _
                                                                  gfXYZNorthing(OBSint(n1 + 1, 2)), _
                                                                  gfXYZEasting(OBSint(n1 + 2, 2)), _
                                                                  gfXYZNorthing(OBSint(n1 + 2, 2)), _
                                                                  dadr, daob, dar, xc, yc, US)

                                    ' No reverse curve, so a single arc through the three C
                                    ' points. nIdx2 = n1 + 1 makes the write block take point 1
                                    ' from the start of row n1 + 1 and point 2 from the end of row
                                    ' n1 + 2.
                                    nIdx2 = n1 + 1
                                Else ' can't calculate repair

                                    ' A C point lacks coordinates, so there is no arc, and the
                                    ' rows are written as lines below.
                                    bCurveExists = False
                                End If
                            Else 'first segment is curve
                                ' The chain opens on a C point, so the count of 3 is that point
                                ' plus rows n1 and n1 + 1. The arc runs through the start of n1,
                                ' the start of n1 + 1 and the end of n1 + 1, and no reverse curve
                                ' is tried here.
                                bCurveSecond = False
                                If gfXYZEasting(OBSint(n1, 1)) <> 0 And gfXYZNorthing(OBSint(n1, 1)) <> 0 _
                              And gfXYZEasting(OBSint(n1 + 1, 1)) <> 0 And gfXYZNorthing(OBSint(n1 + 1, 1)) <> 0 _
                              And gfXYZEasting(OBSint(n1 + 1, 2)) <> 0 And gfXYZNorthing(OBSint(n1 + 1, 2)) <> 0 Then

                                    bCurveExists = CWBUtil.ComputeCenter(gfXYZEasting(OBSint(n1, 1)), _
                                                                    gfXYZNorthing(OBSint(n1, 1)), _
                                                                    gfXYZEasting(OBSint(n1 + 1, 1)), _
                                                                    gfXYZNorthing(OBSint(n1 + 1, 1)), _
                                                                    gfXYZEasting(OBSint(n1 + 1, 2)), _
                                                                    gfXYZNorthing(OBSint(n1 + 1, 2)), _
                                                                    dadr, daob, dar, xc, yc, US)
                                Else
                                    bCurveExists = False
                                End If
                                ' Point 1 of the written arc is the start of row n1, and point 2
                                ' is the end of row n1 + 1.
                                nIdx2 = n1
                            End If
                            ' Moves n1 to the last row the curve used. With n1 = 10, it becomes 12
                            ' when nCurveFirst = 0, or 11 when nCurveFirst = 1; the Next then
                            ' steps past it.
                            n1 = n1 + nCurveSegs - 1 - nCurveFirst
                            ' When neither a single nor a reverse arc was found, the last two
                            ' consumed rows, n1 - 1 and n1, are written as lines. With nCurveFirst
                            ' = 0 that is rows 11 and 12 in the example; row 10 was already
                            ' written above.
                            If Not bCurveExists And Not bCurveSecond Then
                                nEnd = n1 - 1
                                For x = nEnd To n1
                                    If gfXYZEasting(OBSint(x, 1)) <> 0 And gfXYZNorthing(OBSint(x, 1)) <> 0 _
                                       And gfXYZEasting(OBSint(x, 2)) <> 0 And gfXYZNorthing(OBSint(x, 2)) <> 0 Then
                                        CWBUtil.ComputeBearingAndDistance(4, gfXYZEasting(OBSint(x, 1)), _
                                                                  gfXYZNorthing(OBSint(x, 1)), _
                                                                  gfXYZEasting(OBSint(x, 2)), _
                                                                  gfXYZNorthing(OBSint(x, 2)), _
                                                                  dLngRad, _
                                                                  dAzRad)

                                        PrintLine(nFileNumber, "[Chain" & CStr(nElem) & ":" & CStr(nXcount) & "]")
                                        PrintLine(nFileNumber, "Type=3")
                                        PrintLine(nFileNumber, "XELE=" & CStr(gfXYZEasting(OBSint(x, 1))))
                                        PrintLine(nFileNumber, "YELE=" & CStr(gfXYZNorthing(OBSint(x, 1))))
                                        PrintLine(nFileNumber, "Name1=" & gsXYZName(OBSint(x, 1)))
                                        PrintLine(nFileNumber, "XELE1=" & CStr(gfXYZEasting(OBSint(x, 1))))
                                        PrintLine(nFileNumber, "YELE1=" & CStr(gfXYZNorthing(OBSint(x, 1))))
                                        PrintLine(nFileNumber, "ZELE1=" & CStr(gfXYZElevation(OBSint(x, 1))))
                                        PrintLine(nFileNumber, "Name2=" & gsXYZName(OBSint(x, 2)))
                                        PrintLine(nFileNumber, "XELE2=" & CStr(gfXYZEasting(OBSint(x, 2))))
                                        PrintLine(nFileNumber, "YELE2=" & CStr(gfXYZNorthing(OBSint(x, 2))))
                                        PrintLine(nFileNumber, "ZELE2=" & CStr(gfXYZElevation(OBSint(x, 2))))
                                        PrintLine(nFileNumber, "AZRAD=" & CStr(dAzRad))
                                        PrintLine(nFileNumber, "STANG=0")
                                        PrintLine(nFileNumber, "SWANG=0")
                                        PrintLine(nFileNumber, "CSYMB=L")
                                        PrintLine(nFileNumber, "PROFFLAG=0")
                                        nXcount = nXcount + 1
                                    End If
                                Next
                            End If

                        End If

                        ' Common arc write for the single-arc paths. nIdx2 supplies point 1 from
                        ' its start, and nIdx2 + 1 supplies point 2 from its end.
                        If bCurveExists Then ' write out the coordinate data we need
                            PrintLine(nFileNumber, "[Chain" & CStr(nElem) & ":" & CStr(nXcount) & "]")
                            PrintLine(nFileNumber, "Type=2")
                            PrintLine(nFileNumber, "XELE=" & CStr(xc))
                            PrintLine(nFileNumber, "YELE=" & CStr(yc))
                            PrintLine(nFileNumber, "Name1=" & gsXYZName(OBSint(nIdx2, 1)))
                            PrintLine(nFileNumber, "XELE1=" & CStr(gfXYZEasting(OBSint(nIdx2, 1))))
                            PrintLine(nFileNumber, "YELE1=" & CStr(gfXYZNorthing(OBSint(nIdx2, 1))))
                            PrintLine(nFileNumber, "ZELE1=" & CStr(gfXYZElevation(OBSint(nIdx2, 1))))
                            PrintLine(nFileNumber, "Name2=" & gsXYZName(OBSint(nIdx2 + 1, 2)))
                            PrintLine(nFileNumber, "XELE2=" & CStr(gfXYZEasting(OBSint(nIdx2 + 1, 2))))
                            PrintLine(nFileNumber, "YELE2=" & CStr(gfXYZNorthing(OBSint(nIdx2 + 1, 2))))
                            PrintLine(nFileNumber, "ZELE2=" & CStr(gfXYZElevation(OBSint(nIdx2 + 1, 2))))
                            ' AZRAD for an arc carries dadr from ComputeCenter, not a chord
                            ' azimuth.
                            PrintLine(nFileNumber, "AZRAD=" & CStr(dadr))
                            ' Azimuths from the centre to point 1 and to point 2. The first is
                            ' written as STANG, and both feed dgpcsw_vb with the direction value
                            ' US to give SWANG.
                            CWBUtil.ComputeBearingAndDistance(4, xc, yc, gfXYZEasting(OBSint(nIdx2, 1)), gfXYZNorthing(OBSint(nIdx2, 1)), dLngRad, dAzRad)
                            CWBUtil.ComputeBearingAndDistance(4, xc, yc, gfXYZEasting(OBSint(nIdx2 + 1, 2)), gfXYZNorthing(OBSint(nIdx2 + 1, 2)), dLngRad, dAzRad2)

                            PrintLine(nFileNumber, "STANG=" & CStr(dAzRad))
                            CWBUtil.dgpcsw_vb(dAzRad, dAzRad2, US, sw_ang)
                            PrintLine(nFileNumber, "SWANG=" & CStr(sw_ang))
                            PrintLine(nFileNumber, "CSYMB=A")
                            PrintLine(nFileNumber, "PROFFLAG=0")
                            nXcount = nXcount + 1
                        End If

                    End If
                Else
                    'Beginning of tangent, process accordingly
                    bForwardElemFlag = False
                    ' Tangent row: if both its points have coordinates, it becomes one line with
                    ' PROFFLAG=0.
                    If gfXYZEasting(OBSint(n1, 1)) <> 0 And gfXYZNorthing(OBSint(n1, 1)) <> 0 _
                         And gfXYZEasting(OBSint(n1, 2)) <> 0 And gfXYZNorthing(OBSint(n1, 2)) <> 0 Then
                        bForwardElemFlag = True
                        bCurve = False
                        nIdx0 = n1
                        nIdx1 = n1
                    ElseIf gfXYZEasting(OBSint(n1 - 1, 1)) <> 0 And gfXYZNorthing(OBSint(n1 - 1, 1)) <> 0 _
                          And gfXYZEasting(OBSint(n1 + 1, 2)) <> 0 And gfXYZNorthing(OBSint(n1 + 1, 2)) <> 0 Then
                        ' A missing point on this row is bridged when the previous row's start and
                        ' the next row's end have coordinates. The line then spans from the last
                        ' known start to the next known end.
                        bForwardElemFlag = True
                        ' Here bCurve marks a bridged line and only selects PROFFLAG=999 below; it
                        ' has nothing to do with arcs.
                        bCurve = True
                        ' Clearing the flag makes the next matching row run the start-of-chain
                        ' test again and recompute nCurveFirst from its own start point. Until a
                        ' matching row sets the flag again, the exit test above does not fire.
                        bFoundErr = False
                        nIdx0 = n1
                        ' A start index of 0, or a start point with a zero coordinate, means the
                        ' row has no usable start point, so the previous row's start is used instead.
                        If OBSint(n1, 1) = 0 Or gfXYZEasting(OBSint(n1, 1)) = 0 Or gfXYZNorthing(OBSint(n1, 1)) = 0 Then
                            nIdx0 = n1 - 1
                        End If
                        nIdx1 = n1

                        ' Advances n1 past each row whose end index is 0 or whose end point lacks
                        ' coordinates. The skipped rows produce no sections of their own, and the
                        ' outer loop resumes after the row that supplied the end point.
                        Do While OBSint(n1, 2) = 0 Or gfXYZEasting(OBSint(n1, 2)) = 0 Or gfXYZNorthing(OBSint(n1, 2)) = 0
                            n1 = n1 + 1
                        Loop
                        nIdx1 = n1


                    End If
                    ' When neither test above passes, the row is dropped and nXcount is unchanged.
                    If bForwardElemFlag Then

                        ' Bearing from the start of row nIdx0 to the end of row nIdx1; for an
                        ' ordinary tangent both are n1.
                        CWBUtil.ComputeBearingAndDistance(4, gfXYZEasting(OBSint(nIdx0, 1)), _
                                                      gfXYZNorthing(OBSint(nIdx0, 1)), _
                                                      gfXYZEasting(OBSint(nIdx1, 2)), _
                                                      gfXYZNorthing(OBSint(nIdx1, 2)), _
                                                      dLngRad, _
                                                      dAzRad)

                        PrintLine(nFileNumber, "[Chain" & CStr(nElem) & ":" & CStr(nXcount) & "]")
                        PrintLine(nFileNumber, "Type=3")
                        PrintLine(nFileNumber, "XELE=" & CStr(gfXYZEasting(OBSint(nIdx0, 1))))
                        PrintLine(nFileNumber, "YELE=" & CStr(gfXYZNorthing(OBSint(nIdx0, 1))))
                        PrintLine(nFileNumber, "Name1=" & gsXYZName(OBSint(nIdx0, 1)))
                        PrintLine(nFileNumber, "XELE1=" & CStr(gfXYZEasting(OBSint(nIdx0, 1))))
                        PrintLine(nFileNumber, "YELE1=" & CStr(gfXYZNorthing(OBSint(nIdx0, 1))))
                        PrintLine(nFileNumber, "ZELE1=" & CStr(gfXYZElevation(OBSint(nIdx0, 1))))
                        PrintLine(nFileNumber, "Name2=" & gsXYZName(OBSint(nIdx1, 2)))
                        PrintLine(nFileNumber, "XELE2=" & CStr(gfXYZEasting(OBSint(nIdx1, 2))))
                        PrintLine(nFileNumber, "YELE2=" & CStr(gfXYZNorthing(OBSint(nIdx1, 2))))
                        PrintLine(nFileNumber, "ZELE2=" & CStr(gfXYZElevation(OBSint(nIdx1, 2))))
                        PrintLine(nFileNumber, "AZRAD=" & CStr(dAzRad))
                        PrintLine(nFileNumber, "STANG=0")
                        PrintLine(nFileNumber, "SWANG=0")
                        PrintLine(nFileNumber, "CSYMB=L")
                        ' PROFFLAG=999 marks a line that spans rows with missing points; ordinary
                        ' lines get 0.
                        If Not bCurve Then
                            PrintLine(nFileNumber, "PROFFLAG=0")
                        Else
                            PrintLine(nFileNumber, "PROFFLAG=999")
                        End If
                        nXcount = nXcount + 1
                    End If
                End If


                ' nCurveFirst applies only to the first row handled after the chain start, so it
                ' is cleared once that row is done.
                nCurveFirst = 0
            End If

            ' The limit is checked once per row, after all of that row's sections. A row that
            ' writes several sections (up to three on the reverse-curve path) can leave nXcount
            ' above MAX_Chain_Elems. The remaining rows of the chain are dropped, and the file
            ' still closes normally.
            If nXcount >= MAX_Chain_Elems Then
                MsgBox("Chain " & strChain & " has exceeded the maximum structure size.  The process is continuing with the truncated structure.")
                Exit For
            End If


        Next n1
		
		
		' Reached whether the chain ended, the limit was hit, or the chain was never found. In
		' that last case, an Output-mode call leaves an empty file.
		FileClose(nFileNumber)
		
	End Function
End Module
