' Builds a PI-based alignment text file from a sequence of surveyed points that are split into
' ranges, with each range classified as tangent, curve or spiral from its point options. A first
' pass over the ranges validates them and fills shared state. That state is per-element segment
' endpoints in the pi1/pi2 arrays, a per-range tangent bearing or curve radius in tanoutall, and
' per-range spiral lengths in tanin1s/tanin2s. A second pass reclassifies each range the same way
' and writes AC:OS/SI:PI records whose coordinates come from that state. The passes must run in
' this order, because curve output reads the bearings and spiral lengths stored for neighbouring
' ranges. Errors are reported through message boxes and the ByRef bError flag.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class ChAlignFromChain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Expects sPointOpt, sPointID, dX and dY indexed by element 0..NoElms-1, and BegRng/EndRng
	''' holding inclusive element bounds for ranges 0..NumRng-1; adjacent ranges may share an
	''' endpoint element. bError comes back True on every early exit and False only when both passes
	''' finish without an "Error" range.
	''' </summary>
	Public Sub CreateAlignFromPoints(ByVal strAliFileName As String, ByVal bImperial As Boolean, ByVal sBegSta As String, ByVal sPointOpt() As String, ByVal sPointID() As String, ByVal sGeomCode() As String, ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal NoElms As Integer, ByVal BegRng() As Integer, ByVal EndRng() As Integer, ByVal NumRng As Integer, ByVal bForceAli As Boolean, ByRef bError As Boolean)
		Dim AFNo As Integer ' Align file number
		Dim ielm, jelm, kelm As Integer
		Dim iR, BegElm, EndElm, BegPoint, NextElm As Integer
		Dim sw, iError As Integer
		Dim x1, x2, y1, y2, xcen, ycen, xc, yc As Double
		Dim pt2x, pt2y As Double
		Dim brg1, brg2, brgin, brgout As Double
		Dim rad, arcrad, dist As Double
		Dim angpc, angpt As Double
		Dim bcx, bcy As Double
		Dim BrgArc, SprTanA As Double
		Dim pi1x() As Double
		Dim pi1y() As Double
		Dim pi2x() As Double
		Dim pi2y() As Double
		Dim tanin1s() As Double
		Dim tanin2s() As Double
		Dim tanoutall() As Double
		Dim Linear, bhavefile, bOK As Boolean
		' PT1Type and PT2Type hold the indexes of the tangent ranges found before and after a
		' curve, used to look up each range's first element and stored bearing.
		Dim PT1Type As Integer '-1 = Not found yet, else the range of the adjoining tangent
		Dim PT2Type As Integer
		Dim PointType As String
		Dim sMessage As String
		Dim LineGeom As BestFitObj
		Dim GeomFit As BestFitObj
		
		
		'Set to error until we get through it all
		bError = True
		
		
        ' Returns with bError still True, before any file is touched.
        If NoElms <= 0 Then
			'No data
			Exit Sub
		End If
		
		
		'format name
        Dim sTempDrive As String = "", sTempPath As String = "", sTempFilNam As String = "", sTempExt As String = ""
        ' Only the drive, path and base name are reused, to build the sibling .HAR and .cka names.
        Call CWBUtil.SplitPath(strAliFileName, sTempDrive, sTempPath, _
            sTempFilNam, sTempExt)
		
		
		'If the File Exists, Kill it
        If My.Computer.FileSystem.FileExists(strAliFileName) = True Then
            ' Deletion happens before the ranges are validated, so any later early exit leaves
            ' none of the three files on disk.
            Kill(strAliFileName)
        End If

        'If a .har file already exists, kill it
        Dim sHarFile As String = sTempDrive + sTempPath + sTempFilNam + ".HAR"
        If My.Computer.FileSystem.FileExists(sHarFile) = True Then
            Kill(sHarFile)
        End If

        'If a .cka file already exists, kill it
        sHarFile = sTempDrive + sTempPath + sTempFilNam + ".cka"
        If My.Computer.FileSystem.FileExists(sHarFile) = True Then
            Kill(sHarFile)
        End If
		
		' The arrays start empty and grow with ReDim Preserve as ranges are processed; bhavefile
		' records that the most recent non-spiral range was a curve.
		tanoutall = Nothing
		xcen = 0
		ycen = 0
		pi1x = Nothing
		pi1y = Nothing
		pi2x = Nothing
		pi2y = Nothing
		bhavefile = False
		tanin1s = Nothing
		tanin2s = Nothing
		
		
		' Sized to NumRng+1 entries, one more than there are ranges, so the curve writer's
		' look-ahead tanin2s(iR + 1) stays in bounds for the last range; a zero entry means no
		' spiral.
		For iR = 0 To NumRng
			ReDim Preserve tanin1s(iR)
			ReDim Preserve tanin2s(iR)
			tanin1s(iR) = 0 'begin spiral tangent
			tanin2s(iR) = 0
		Next iR
		
		For iR = 0 To NumRng - 1
			BegElm = BegRng(iR)
			EndElm = EndRng(iR)
            ' A range whose first and last element are the same is fatal: the message is shown and
            ' the method returns with bError True and no file written.
            If BegElm = EndElm Then
                sMessage = "Unrecognized Point Option Sequence" _
                  & vbCrLf & vbCrLf & _
                  "Begin Range: " & Format(BegElm + 1, "") _
                  & " <" & sPointOpt(BegElm) & ", PointID: " _
                  & sPointID(BegElm) & ">" & vbCrLf & _
                  "End Range:   " & Format(EndElm + 1, "") _
                  & " <" & sPointOpt(EndElm) & ", PointID: " _
                  & sPointID(EndElm) & ">" & vbTab & " " & vbCrLf & vbCrLf & _
                  "Cannot have a single point define a range." & vbTab & " " _
                  & vbCrLf & vbCrLf & _
                  "The Command was not executed because of errors in the point sequence.    "
                MsgBox(sMessage)
                Exit Sub
            End If

            ' The type comes from the first option in the range that contains no "/". If every
            ' option contains one, fallbacks apply: a range starting with TanSpr and ending with
            ' TanSpr or TanCrv is a tangent, a range whose first option contains "Spiral" is a
            ' spiral, and any other two-element range is a tangent; otherwise the type stays
            ' "Error".
            PointType = "Error"
            For jelm = BegElm To EndElm
                If InStr(sPointOpt(jelm), "/") = 0 Then
                    PointType = sPointOpt(jelm)
                    Exit For
                End If
            Next jelm

            If PointType = "Error" Then
                If sPointOpt(BegElm) = TanSpr And (sPointOpt(EndElm) = TanSpr Or sPointOpt(EndElm) = TanCrv) Then
                    PointType = TanPnt
                ElseIf InStr(sPointOpt(BegElm), "Spiral") <> 0 Then
                    PointType = SprPnt
                ElseIf EndElm - BegElm + 1 = 2 Then
                    PointType = TanPnt
                End If
            End If

            Select Case PointType
                Case TanPnt
                    bhavefile = False
                    Linear = True

                    ' A tangent is fitted to one straight line only when it has three or more
                    ' points, bForceAli is off and no point carries TanTan; otherwise each point
                    ' is kept as its own PI.
                    If EndElm - BegElm + 1 = 2 Or bForceAli Then
                        Linear = False
                    Else
                        For jelm = BegElm To EndElm
                            If sPointOpt(jelm) = TanTan Then
                                Linear = False
                                Exit For
                            End If
                        Next jelm
                    End If

                    If Linear Then
                        ' Fits a degree-1 best-fit line through every point of the range, then
                        ' replaces each point's Y with the fitted Y at its X, so every segment
                        ' lies on one line.
                        LineGeom = New BestFitObj
                        LineGeom.Degree = 1
                        For jelm = BegElm To EndElm
                            bOK = LineGeom.XYAdd(dX(jelm), dY(jelm))
                        Next jelm

                        For jelm = BegElm To EndElm - 1
                            ReDim Preserve pi1x(jelm)
                            ReDim Preserve pi1y(jelm)
                            ReDim Preserve pi2x(jelm)
                            ReDim Preserve pi2y(jelm)
                            pi1x(jelm) = dX(jelm)
                            pi1y(jelm) = LineGeom.BestFitYVal(dX(jelm))
                            pi2x(jelm) = dX(jelm + 1)
                            pi2y(jelm) = LineGeom.BestFitYVal(dX(jelm + 1))
                        Next jelm


                        ' Trims the fitted line at its ends. brg2 is the bearing along the fitted
                        ' line and brg1 is perpendicular to it, so intersecting the perpendicular
                        ' through each raw end point with the line gives that point's foot on the
                        ' line, stored back as the first pi1 and the last pi2.
                        x1 = pi1x(BegElm)
                        y1 = pi1y(BegElm)
                        x2 = pi2x(EndElm - 1)
                        y2 = pi2y(EndElm - 1)
                        CWBUtil.ComputeBearingAndDistance(1, x1, y1, x2, y2, dist, brg2)
                        brg1 = brg2 + 1.5707963267949
                        CWBUtil.IntersectLines(dX(BegElm), dY(BegElm), brg1, x1, y1, brg2, xcen, ycen, iError)
                        x1 = xcen
                        y1 = ycen

                        CWBUtil.IntersectLines(dX(EndElm), dY(EndElm), brg1, x2, y2, brg2, xcen, ycen, iError)
                        x2 = xcen
                        y2 = ycen

                        pi1x(BegElm) = x1
                        pi1y(BegElm) = y1
                        pi2x(EndElm - 1) = x2
                        pi2y(EndElm - 1) = y2

                        LineGeom = Nothing
                    Else
                        ' Unfitted tangent: segments join the raw points, and the range bearing is
                        ' taken from its first segment only.
                        For jelm = BegElm To EndElm - 1
                            ReDim Preserve pi1x(jelm)
                            ReDim Preserve pi1y(jelm)
                            ReDim Preserve pi2x(jelm)
                            ReDim Preserve pi2y(jelm)
                            pi1x(jelm) = dX(jelm)
                            pi1y(jelm) = dY(jelm)
                            pi2x(jelm) = dX(jelm + 1)
                            pi2y(jelm) = dY(jelm + 1)
                        Next jelm

                        x1 = pi1x(BegElm)
                        y1 = pi1y(BegElm)
                        x2 = pi2x(BegElm)
                        y2 = pi2y(BegElm)
                        CWBUtil.ComputeBearingAndDistance(1, x1, y1, x2, y2, dist, brg2)

                    End If

                    ' For a tangent range tanoutall holds a bearing, and for a curve range it
                    ' holds a radius, so its meaning depends on the range type.
                    ReDim Preserve tanoutall(iR)
                    tanoutall(iR) = brg2

                Case CrvPnt
                    ' Marks that a curve was seen, so the next spiral range is recorded as the
                    ' spiral leaving this curve.
                    bhavefile = True

                    ' Fewer than three points cannot fix a circle; the method exits with bError
                    ' True and no file written.
                    If Math.Abs(EndElm - BegElm) + 1 < 3 Then
                        sMessage = "The Curve defined from Points: "
                        For jelm = BegElm To EndElm
                            sMessage = sMessage & sPointID(jelm)
                            If jelm <> EndElm Then
                                sMessage = sMessage & ", "
                            End If
                        Next jelm
                        sMessage = sMessage & " has less than 3 points.  A Curve must be defined by at least 3 points." & vbTab & " " _
                          & vbCrLf & vbCrLf & "The Command was not executed because of errors in the point sequence.    "
                        MsgBox(sMessage)
                        Exit Sub
                    End If

                    For jelm = BegElm To EndElm - 1
                        ReDim Preserve pi1x(jelm)
                        ReDim Preserve pi1y(jelm)
                        ReDim Preserve pi2x(jelm)
                        ReDim Preserve pi2y(jelm)
                        pi1x(jelm) = dX(jelm)
                        pi1y(jelm) = dY(jelm)
                        pi2x(jelm) = dX(jelm + 1)
                        pi2y(jelm) = dY(jelm + 1)

                    Next jelm

                    ' The radius of a best-fit circle through all points of the range becomes the
                    ' curve radius stored in tanoutall; the fitted center is not kept.
                    GeomFit = New BestFitObj

                    For jelm = BegElm To EndElm
                        bOK = GeomFit.ArcAddXY(dX(jelm), dY(jelm))
                    Next

                    GeomFit.BestFitCircle(bcx, bcy, arcrad)

                    GeomFit.DetermineArc3Pts(x1, y1, pt2x, pt2y, x2, y2)

                    GeomFit = Nothing

                    rad = arcrad
                    ReDim Preserve tanoutall(iR)
                    tanoutall(iR) = rad

                Case SprPnt

                    ' Spiral length is the sum of chord lengths between consecutive points; for
                    ' example (0,0), (30,40), (30,100) give 50 + 60 = 110.
                    SprTanA = 0
                    For jelm = BegElm To EndElm - 1
                        ReDim Preserve pi1x(jelm)
                        ReDim Preserve pi1y(jelm)
                        ReDim Preserve pi2x(jelm)
                        ReDim Preserve pi2y(jelm)
                        pi1x(jelm) = dX(jelm)
                        pi1y(jelm) = dY(jelm)
                        pi2x(jelm) = dX(jelm + 1)
                        pi2y(jelm) = dY(jelm + 1)

                        'get length of entire tangent
                        CWBUtil.ComputeBearingAndDistance(1, pi1x(jelm), pi1y(jelm), pi2x(jelm), pi2y(jelm), dist, brg1)
                        SprTanA = SprTanA + dist
                    Next jelm

                    ' A spiral right after a curve goes to tanin2s, which that curve later writes
                    ' as S2 through tanin2s(iR + 1). Otherwise it goes to tanin1s, which the
                    ' following curve writes as S1 through tanin1s(iR - 1). Clearing the flag
                    ' means only the first spiral after a curve counts as its exit spiral.
                    If bhavefile Then
                        tanin2s(iR) = SprTanA
                        bhavefile = False
                    Else
                        tanin1s(iR) = SprTanA
                    End If

                ' An unrecognised range is only reported here and processing continues; the second
                ' pass sets bError when it meets the same range.
                Case "Error"
                    sMessage = "Unrecognized Point Option Sequence" _
                        & vbCrLf & vbCrLf & _
                        "Begin Range: " & Format(BegElm + 1, "") _
                        & " <" & sPointOpt(BegElm) & ", PointID: " _
                        & sPointID(BegElm) & ">" & vbCrLf & _
                        "End Range:   " & Format(EndElm + 1, "") _
                        & " <" & sPointOpt(EndElm) & ", PointID: " _
                        & sPointID(EndElm) & ">" & vbTab & " "
                    If BegElm = EndElm Then
                        sMessage = sMessage & vbCrLf & vbCrLf & _
                         "Cannot have a single point define a range." & vbTab & " "
                    End If
                    MsgBox(sMessage)
            End Select
        Next iR
		
		'Success-- but needs error checking before AI file is made
		bError = False
		
		
		'Open the file and write the data
		AFNo = FreeFile()
		' The file is opened only after the first pass, and the Try below closes the handle if any
		' write or geometry call throws.
		FileOpen(AFNo, strAliFileName, OpenMode.Output)
		Try
		
		' Header records: AC:PR, then UL:F when bImperial or UL:M otherwise, then TY:PI before the
		' per-PI blocks.
		PrintLine(AFNo, "AC:PR")
		If bImperial Then
			PrintLine(AFNo, "UL:F")
		Else
			PrintLine(AFNo, "UL:M")
		End If
		PrintLine(AFNo, "TY:PI")
		
        For iR = 0 To NumRng - 1
            BegElm = BegRng(iR)
            EndElm = EndRng(iR)

            ' Must match the first-pass classification exactly, because the writer indexes arrays
            ' that the first pass filled according to the type it chose for the same range.
            PointType = "Error"
            For jelm = BegElm To EndElm
                If InStr(sPointOpt(jelm), "/") = 0 Then
                    PointType = sPointOpt(jelm)
                    Exit For
                End If
            Next jelm

            If PointType = "Error" Then
                If sPointOpt(BegElm) = TanSpr And (sPointOpt(EndElm) = TanSpr Or sPointOpt(EndElm) = TanCrv) Then
                    PointType = TanPnt
                ElseIf InStr(sPointOpt(BegElm), "Spiral") <> 0 Then
                    PointType = SprPnt
                ElseIf EndElm - BegElm + 1 = 2 Then
                    PointType = TanPnt
                End If
            End If

            Select Case PointType

                Case TanPnt
                    ' Tangent ranges write PI blocks only for selected points: the first point of
                    ' the first range with the start station, the last point of the last range,
                    ' and TanTan points (or every point when bForceAli). Other points, including
                    ' endpoints shared with a curve, are left to the curve's records.
                    For jelm = BegElm To EndElm
                        If iR = 0 And jelm = BegElm Then
                            PrintLine(AFNo, "AC:OS")
                            PrintLine(AFNo, "SI:PI")

                            PrintLine(AFNo, "ST:" & sBegSta)


                            PrintLine(AFNo, "XC:" & Trim(Format(pi1x(jelm), "0.0000")))
                            PrintLine(AFNo, "YC:" & Trim(Format(pi1y(jelm), "0.0000")))

                        ElseIf iR = NumRng - 1 And jelm = EndElm Then
                            PrintLine(AFNo, "AC:OS")
                            PrintLine(AFNo, "SI:PI")


                            PrintLine(AFNo, "XC:" & Trim(Format(pi2x(jelm - 1), "0.0000")))
                            PrintLine(AFNo, "YC:" & Trim(Format(pi2y(jelm - 1), "0.0000")))

                        ElseIf sPointOpt(jelm) = TanTan Or bForceAli Then

                            PrintLine(AFNo, "AC:OS")
                            PrintLine(AFNo, "SI:PI")

                            If jelm = EndElm Then
                                PrintLine(AFNo, "XC:" & Trim(Format(pi2x(jelm - 1), "0.0000")))
                                PrintLine(AFNo, "YC:" & Trim(Format(pi2y(jelm - 1), "0.0000")))
                            Else
                                PrintLine(AFNo, "XC:" & Trim(Format(pi1x(jelm), "0.0000")))
                                PrintLine(AFNo, "YC:" & Trim(Format(pi1y(jelm), "0.0000")))
                            End If

                        End If
                    Next jelm

                Case CrvPnt
                    ' Forced mode writes three PIs: the curve's first point, a computed curve PI
                    ' with radius, and its last point.
                    If bForceAli Then
                        PrintLine(AFNo, "AC:OS")
                        PrintLine(AFNo, "SI:PI")
                        If iR = 0 Then
                            PrintLine(AFNo, "ST:" & sBegSta)
                        End If

                        PrintLine(AFNo, "XC:" & Trim(Format(dX(BegElm), "0.0000")))
                        PrintLine(AFNo, "YC:" & Trim(Format(dY(BegElm), "0.0000")))

                        'get a circle passing thru various points along the shortest path
                        'between points

                        NextElm = BegElm + 1
                        ' The circle passes through the first, second and last points; its radius
                        ' from ComputeCenter is the one written as RA, not the best-fit radius in
                        ' tanoutall.
                        bOK = CWBUtil.ComputeCenter(dX(BegElm), dY(BegElm), dX(NextElm), dY(NextElm), dX(EndElm), dY(EndElm), rad, angpc, angpt, xc, yc, sw)

                        ' End tangent directions are the radial bearings from the center turned by
                        ' +90 degrees at the start and -90 degrees at the end; their intersection
                        ' is the curve PI.
                        CWBUtil.ComputeBearingAndDistance(1, xc, yc, dX(BegElm), dY(BegElm), dist, brg1)
                        brg1 = brg1 + 1.5707963267949
                        CWBUtil.ComputeBearingAndDistance(1, xc, yc, dX(EndElm), dY(EndElm), dist, brg2)
                        brg2 = brg2 - 1.5707963267949

                        CWBUtil.IntersectLines(dX(BegElm), dY(BegElm), brg1, dX(EndElm), dY(EndElm), brg2, xcen, ycen, iError)

                        PrintLine(AFNo, "AC:OS")
                        PrintLine(AFNo, "SI:PI")

                        PrintLine(AFNo, "RA:" & Trim(Format(rad, "0.0000")))
                        PrintLine(AFNo, "XC:" & Trim(Format(xcen, "0.0000")))
                        PrintLine(AFNo, "YC:" & Trim(Format(ycen, "0.0000")))


                        PrintLine(AFNo, "AC:OS")
                        PrintLine(AFNo, "SI:PI")

                        PrintLine(AFNo, "XC:" & Trim(Format(dX(EndElm), "0.0000")))
                        PrintLine(AFNo, "YC:" & Trim(Format(dY(EndElm), "0.0000")))


                    Else
                        'Given the end points of a curve, connect adjoining tangents when required
                        'Get the adjoining tangent point options, search first from Element[BegElm]
                        PT1Type = -1
                        ' Walks backward from the curve's first element to the nearest point with
                        ' a tangent-type option and takes the lowest-indexed range containing it.
                        ' Because ranges share endpoints, the curve's own first point may already
                        ' match a tangent range that ends there.
                        For ielm = BegElm To 0 Step -1
                            If sPointOpt(ielm) = TanPnt Or sPointOpt(ielm) = TanCrv Or sPointOpt(ielm) = TanSpr Then
                                For jelm = 0 To NumRng - 1
                                    If ielm >= BegRng(jelm) And ielm <= EndRng(jelm) Then
                                        PT1Type = jelm
                                        Exit For
                                    End If
                                Next jelm
                            End If
                            If PT1Type >= 0 Then
                                Exit For
                            End If

                        Next ielm
                        'Get the adjoining tangent point options, search from Element[EndElm]
                        PT2Type = -1

                        ' Forward search from the curve's last element, skipping single-point
                        ' ranges. When several consecutive ranges contain the point, the last of
                        ' them is kept, because the inner loop stops only at the first
                        ' non-matching range after a match.
                        For kelm = EndElm To NoElms - 1
                            If sPointOpt(kelm) = TanPnt Or sPointOpt(kelm) = TanCrv Or sPointOpt(kelm) = TanSpr Then
                                For jelm = 0 To NumRng - 1
                                    If kelm >= BegRng(jelm) And kelm <= EndRng(jelm) And Not BegRng(jelm) = EndRng(jelm) Then
                                        PT2Type = jelm
                                    ElseIf PT2Type >= 0 Then
                                        Exit For
                                    End If
                                Next jelm
                            End If
                            If PT2Type >= 0 Then
                                Exit For
                            End If

                        Next kelm

                        ' With tangents on both sides, the curve PI is where the two tangent lines
                        ' meet. Each line passes through the first pi1 of its range at the bearing
                        ' stored in tanoutall. S1 and S2 come from the spiral ranges just before
                        ' and after the curve, and RA is the best-fit radius.
                        If PT1Type >= 0 And PT2Type >= 0 Then
                            BegElm = BegRng(PT1Type)
                            BegPoint = BegRng(PT2Type)
                            'We have adjoing tangents
                            'Get the intersection of the two tangents
                            CWBUtil.IntersectLines(pi1x(BegElm), pi1y(BegElm), tanoutall(PT1Type), pi1x(BegPoint), pi1y(BegPoint), tanoutall(PT2Type), xcen, ycen, iError)

                            'Write it to the aligne
                            PrintLine(AFNo, "AC:OS")
                            PrintLine(AFNo, "SI:PI")
                            ' AndAlso keeps tanin1s(-1) from being read when the curve is the
                            ' first range.
                            If iR > 0 AndAlso Not tanin1s(iR - 1) = 0 Then
                                PrintLine(AFNo, "S1:" & Trim(Format(tanin1s(iR - 1), "0.0000")))
                            End If

                            ' tanin2s has an entry at index NumRng, so iR + 1 is valid even for
                            ' the last range.
                            If Not tanin2s(iR + 1) = 0 Then
                                PrintLine(AFNo, "S2:" & Trim(Format(tanin2s(iR + 1), "0.0000")))
                            End If
                            PrintLine(AFNo, "RA:" & Trim(Format(tanoutall(iR), "0.0000")))


                            PrintLine(AFNo, "XC:" & Trim(Format(xcen, "0.0000")))
                            PrintLine(AFNo, "YC:" & Trim(Format(ycen, "0.0000")))

                        Else
                            ' Without tangents on both sides, the arc is rebuilt from the first,
                            ' middle and last points; for example BegElm 4 and EndElm 9 give 6.5,
                            ' which CInt rounds to even, so 6.
                            NextElm = CInt((BegElm + EndElm) / 2)
                            bOK = CWBUtil.ComputeCenter(dX(BegElm), dY(BegElm), dX(NextElm), dY(NextElm), dX(EndElm), dY(EndElm), rad, angpc, angpt, xc, yc, sw)

                            ' ComputeCenter's radius is replaced by the first-pass best-fit
                            ' radius, while its center and angles are still used below.
                            rad = tanoutall(iR)

                            ' The sweep comes back in radians and is converted to degrees; for
                            ' example 1.5708 rad becomes 90 and passes, while any sweep of 120
                            ' degrees or more stops the command.
                            CWBUtil.dgpcsw_vb(angpc, angpt, sw, BrgArc)
                            BrgArc = BrgArc * 360 / 6.28318530717959
                            If Math.Abs(BrgArc) < 120 Then 'decided max degree arc is 120

                                If PT1Type < 0 Then
                                    ' Start tangent bearing is the radial bearing minus 90
                                    ' degrees, wrapped into 0..2π; for example a radial of 0.5
                                    ' gives -1.0708, then 5.2124.
                                    CWBUtil.ComputeBearingAndDistance(4, xc, yc, dX(BegElm), dY(BegElm), dist, brgin)
                                    brgin = brgin - 1.5707963267949
                                    Do While brgin < 0
                                        brgin = brgin + 6.28318530717959
                                    Loop
                                End If

                                If PT2Type < 0 Then
                                    ' End tangent bearing is the radial bearing plus 90 degrees,
                                    ' lowered by 2π while above 2π.
                                    CWBUtil.ComputeBearingAndDistance(4, xc, yc, dX(EndElm), dY(EndElm), dist, brgout)
                                    brgout = brgout + 1.5707963267949
                                    Do While brgout > 6.28318530717959
                                        brgout = brgout - 6.28318530717959
                                    Loop
                                End If

                                PrintLine(AFNo, "AC:OS")

                                PrintLine(AFNo, "SI:PI")
                                If iR = 0 Then
                                    PrintLine(AFNo, "ST:" & sBegSta)
                                End If
                                ' The curve's first point always becomes a PI, carrying the start
                                ' station when the curve is the first range.
                                PrintLine(AFNo, "XC:" & Trim(Format(dX(BegElm), "0.0000")))
                                PrintLine(AFNo, "YC:" & Trim(Format(dY(BegElm), "0.0000")))

                                ' With no adjoining tangents, the PI is where the two end tangents
                                ' meet, and no spiral lengths are written.
                                If PT1Type < 0 And PT2Type < 0 Then
                                    'There are no adjoining tangent points

                                    CWBUtil.IntersectLines(dX(BegElm), dY(BegElm), brgin, dX(EndElm), dY(EndElm), brgout, xcen, ycen, iError)

                                    PrintLine(AFNo, "AC:OS")
                                    PrintLine(AFNo, "SI:PI")
                                    PrintLine(AFNo, "RA:" & Trim(Format(rad, "0.0000")))
                                    PrintLine(AFNo, "XC:" & Trim(Format(xcen, "0.0000")))
                                    PrintLine(AFNo, "YC:" & Trim(Format(ycen, "0.0000")))
                                ElseIf PT1Type < 0 Then
                                    'Connecting element
                                    BegPoint = BegRng(PT2Type)

                                    'get IP and change it
                                    CWBUtil.IntersectLines(dX(BegElm), dY(BegElm), brgin, pi1x(BegPoint), pi1y(BegPoint), tanoutall(PT2Type), xcen, ycen, iError)

                                    ' With only a following tangent, the PI is where the start
                                    ' tangent meets that tangent range's line, so only an S2
                                    ' spiral can apply.
                                    PrintLine(AFNo, "AC:OS")
                                    PrintLine(AFNo, "SI:PI")
                                    If iR < NumRng - 1 AndAlso tanin2s(iR + 1) <> 0 Then
                                        PrintLine(AFNo, "S2:" & Trim(Format(tanin2s(iR + 1), "0.0000")))
                                    End If
                                    PrintLine(AFNo, "RA:" & Trim(Format(tanoutall(iR), "0.0000")))
                                    PrintLine(AFNo, "XC:" & Trim(Format(xcen, "0.0000")))
                                    PrintLine(AFNo, "YC:" & Trim(Format(ycen, "0.0000")))

                                ElseIf PT2Type < 0 Then

                                    'We must update the other tangents with the ending point
                                    BegElm = BegRng(PT1Type)

                                    'get IP and change it
                                    CWBUtil.IntersectLines(pi1x(BegElm), pi1y(BegElm), tanoutall(PT1Type), dX(EndElm), dY(EndElm), brgout, xcen, ycen, iError)

                                    ' With only a preceding tangent, the PI is where that tangent
                                    ' range's line meets the end tangent, so only an S1 spiral can
                                    ' apply.
                                    PrintLine(AFNo, "AC:OS")
                                    PrintLine(AFNo, "SI:PI")
                                    If iR > 0 AndAlso tanin1s(iR - 1) <> 0 Then
                                        PrintLine(AFNo, "S1:" & Trim(Format(tanin1s(iR - 1), "0.0000")))
                                    End If
                                    PrintLine(AFNo, "RA:" & Trim(Format(tanoutall(iR), "0.0000")))
                                    PrintLine(AFNo, "XC:" & Trim(Format(xcen, "0.0000")))
                                    PrintLine(AFNo, "YC:" & Trim(Format(ycen, "0.0000")))
                                End If


                                'OK, in any case add the last element
                                PrintLine(AFNo, "AC:OS")
                                ' The curve's last point is always written as a closing PI in this
                                ' branch.
                                PrintLine(AFNo, "SI:PI")
                                PrintLine(AFNo, "XC:" & Trim(Format(dX(EndElm), "0.0000")))
                                PrintLine(AFNo, "YC:" & Trim(Format(dY(EndElm), "0.0000")))

                            Else
                                ' Closed here because Exit Sub bypasses both the Catch and the
                                ' FileClose after the Try; the partly written file stays on disk.
                                FileClose(AFNo)
                                bError = True
                                sMessage = "Curve Sweep Angle is " & Format(Math.Abs(BrgArc), "0.000") & " Degrees.  The Maximum Allowed for an Alignment is 120 Degrees. " & vbTab & " "
                                sMessage = sMessage & vbTab & " " & vbCrLf & vbCrLf
                                sMessage = sMessage & "This Reference is for the Curve Defined by Point ID's: "
                                For jelm = BegElm To EndElm
                                    sMessage = sMessage & sPointID(jelm)
                                    If jelm <> EndElm Then
                                        sMessage = sMessage & ", "
                                    End If
                                Next jelm

                                sMessage = sMessage & vbTab & " " _
                              & vbCrLf & vbCrLf & _
                              "The Command was not executed because of curve definition error. "
                                MsgBox(sMessage)
                                Exit Sub
                            End If
                        End If
                    End If

                Case "Error"
                    ' The file is still completed after this; the message after closing reports
                    ' the error.
                    bError = True

            End Select
        Next iR
		Catch
			' Releases the file number, then rethrows the original exception to the caller.
			FileClose(AFNo)
			Throw
		End Try


        FileClose(AFNo)

        ' Reached with bError set only through an "Error" range in the second pass, since every
        ' other failure path shows its own message and exits earlier.
        If bError = True Then
            sMessage = "The Command was not executed because of errors in the point sequence.    "
            MsgBox(sMessage)
        End If
	End Sub
End Class
