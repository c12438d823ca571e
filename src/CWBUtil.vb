Option Strict Off
Option Explicit On

Module CWBUtil











    ''' <summary>
    ''' These literals are slightly shorter than Math.PI, so values mixed with Math.PI can differ in
    ''' the last digits.
    ''' </summary>
    Public Const DPIC = 3.14159265358979 '/* PI */
    Public Const D2PIC = 6.28318530717959 '/* 2*PI */
    Public Const DPI2C = 1.5707963267949  '/* PI/2 */





    ''' <summary>
    ''' Writes one job line per alignment, runs COMPHA.EXE on it, and treats HAIMP.ERR in the job
    ''' folder as failure. bError becomes True only when the .HAR report exists and has been shown.
    ''' </summary>
    Public Sub CompileAlignmentFiles(ByRef strAlignmentFile As String, ByVal bDisplayMsg As Boolean, ByRef bError As Boolean)
        Dim n As Short
        Dim n1 As Short
        Dim i As Integer
        Dim myPath As String = ""
        Dim myFileExt As String = ""
        Dim myFileName As String = ""
        Dim myFile As String = ""
        bError = False
        n1 = -1
        ' ChDrive uses only the first character, so on a file system with drives gsJobPath must begin
        ' with a drive letter (without drives ChDrive does nothing). The
        ' current directory stays changed after this routine.
        ChDrive(Mid(gsJobPath, 1, 1))
        ChDir(gsJobPath)
        n1 = FreeFile()
        Dim sTempFile As String = gsJobPath + "\HAIMP.JOB"
        FileOpen(n1, sTempFile, OpenMode.Output)
        ' "ALL" lists only alignments from ReadALI whose folder equals the job folder, compared
        ' without case.
        If strAlignmentFile = "ALL" Then
            Call ReadALI(gsJobPath)
            For n = 1 To nNumALI
                If UCase(gsJobPath) = UCase(gsALIPath(n)) Then
                    ' SplitPath fills drive, directory, file and extension in that order, so
                    ' myFileName receives the bare file name and .ALI is added back.
                    Call SplitPath(gsALIName(n), myPath, myFileExt, myFileName, myFile)
                    ' Field order: file, units, NE/XY flag, decimals, plus-stationing, major tic
                    ' length, minor tic length, major tic spacing, minor tic spacing.
                    PrintLine(n1, gsJobPath + myFileName + ".ALI," + strMetric_Imperial + "," + strNE_XY + "," + CStr(nNumOfDec) + "," + CStr(nPlusStationing) + "," + CStr(theProcessorSettings.AlignmentMajorTicLength) + "," + CStr(theProcessorSettings.AlignmentMinorTicLength) + "," + CStr(theProcessorSettings.AlignmentMajorTicSpacing) + "," + CStr(theProcessorSettings.AlignmentMinorTicSpacing))
                End If
            Next n
        Else
            PrintLine(n1, gsJobPath + strAlignmentFile + "," + strMetric_Imperial + "," + strNE_XY + "," + CStr(nNumOfDec) + "," + CStr(nPlusStationing) + "," + CStr(theProcessorSettings.AlignmentMajorTicLength) + "," + CStr(theProcessorSettings.AlignmentMinorTicLength) + "," + CStr(theProcessorSettings.AlignmentMajorTicSpacing) + "," + CStr(theProcessorSettings.AlignmentMinorTicSpacing))
        End If
        ' The job file must be closed before COMPHA.EXE reads it.
        FileClose(n1)

        ' Compile Alignment 

        LANSATROShell(My.Application.Info.DirectoryPath + "\COMPHA.EXE """ + sTempFile + """", NS_WindowType.NS_ShowNormal, "Compute Compiled Alignment", View.GET_xConsole(), View.GET_yConsole(), 640, 125, NS_BackColor.NS_BackWhite)
        ' The job file is deleted whatever the outcome; only HAIMP.ERR decides success.
        Kill(sTempFile)
        If Dir(gsJobPath + "HAIMP.ERR") <> "" Then
            DisplayErrMsg(gsJobPath + "HAIMP.ERR", "Error in Compiling Alignment file:")
            Call SplitPath(strAlignmentFile, myPath, myFileExt, myFileName, myFile)
            editfile = gsJobPath + myFileName + ".HAR"
            If Dir(editfile) = "" Then
                MsgBox("The File " + editfile + " does not exist.", vbExclamation)
            Else
                Dim frmDisplay As New frmDisplayReport()
                frmDisplay.Text = "Horizontal Alignment Report For - " + editfile
                i = frmDisplay.ShowDialog()
                frmDisplay.Dispose()
                bError = True
            End If
        Else
            If bDisplayMsg Then
                MsgBox("Alignment File(s) Compiled.", vbInformation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the station text and the offset to three decimals. Both come back empty when the
    ''' .cka file is missing or the call fails.
    ''' </summary>
    Public Sub ComputeStationOffsetFromXY(ByVal dX As Double, ByVal dY As Double, ByVal sAlignID As String, ByRef sStation As String, ByRef sOffset As String)

        Dim dStation As Double
        Dim dOffset As Double
        Dim nLen As Short
        Dim nLenMsg As Short
        Dim nLenStation As Short
        Dim nRet As Integer
        Dim szCalledFrom As String
        Dim sAlignFile As String
        Dim myPath As String = ""
        Dim myFileExt As String = ""
        Dim myFileName As String = ""
        Dim myFile As String = ""

        sStation = ""
        sOffset = ""

        ' With this argument order, myPath gets the drive, myFileName the directory and myFile the
        ' bare name. Without both a drive and a directory, the .cka file is looked up in the job
        ' folder.
        Call SplitPath(sAlignID, myPath, myFileName, myFile, myFileExt)
        If (Len(myPath) <= 0) Or (Len(myFileName) <= 0) Then
            sAlignFile = gsJobPath & myFile & ".cka"
        Else
            sAlignFile = myPath & myFileName & myFile & ".cka"
        End If


        If Dir(sAlignFile) = "" Then
            MsgBox("Alignment '" & sAlignFile & "' must be displayed.")
            Exit Sub
        End If


        nLen = Len(sAlignFile)

        sStation = "                    "
        nLenStation = Len(sStation)

        ' The padded text sets the buffer size passed in nLenMsg. On success this buffer holds the
        ' station text.
        szCalledFrom = "calling FindStationAtXY                 42"

        nLenMsg = Len(szCalledFrom)
        nRet = FindStationAtXY(dX, dY, nLen, sAlignFile, dStation, dOffset, nLenMsg, szCalledFrom)
        If nRet = 0 Then
            ' The station is read from the message buffer and trimmed at both ends; dStation is
            ' not used.
            sStation = EliminateSpaces(szCalledFrom, "LeadTrailing")
            sOffset = Format(dOffset, "0.000")
        Else
            sStation = ""
            sOffset = ""
        End If

    End Sub

    Public Sub ComputeXYatStationOffset(ByRef dX As Double, ByRef dY As Double, _
                                        ByVal sAlignID As String, ByVal dStation As Double, _
                                        ByVal dOffset As Double)
        Dim dZ As Double
        Dim nID As Short
        Dim nLen As Integer
        Dim sFile As String
        Dim nLenMsg As Short
        Dim sLine As String
        Dim nLenLine As Short
        Dim sMsg As String
        Dim nRet As Integer

        nID = 1
        sFile = gsJob + ".~gm"
        nLen = Len(sFile)
        nRet = WriteHAGeoFile(sFile, sAlignID + ".cka", "Output", 1)     'Write  A GeoFile For Display of cka
        sLine = gsJobPath + sAlignID & ".cka"
        nLenLine = Len(sLine)
        sMsg = "Calling ptatStationOffset               42"
        nLenMsg = Len(sMsg)
        nRet = ptatStationOffset(dX, dY, dZ, nID, dStation, dOffset, nLen, sFile, nLenLine, sLine, nLenMsg, sMsg)

    End Sub

    Public Sub IntersectPntAzmWithChain(ByVal dX0 As Double, ByVal dY0 As Double, ByVal dAzm As Double, _
                                        ByVal sChainID As String, ByRef dIntX1 As Double, ByRef dIntY1 As Double)

        Dim dX As Double, dY As Double, dZ As Double, dOff1 As Double
        Dim dZ1 As Double, dOff2 As Double
        Dim dX4 As Double, dY4 As Double, dZ3 As Double
        Dim nLen1 As Integer, nLen2 As Integer, nLen3 As Integer
        Dim nShow As Integer
        Dim nRet As Integer, sLine As String, nLenLine As Short
        Dim dLen As Double = 99999.99
        Dim sFile As String
        Dim nLen As Integer, nLenFil As Short, nLine As Integer, nType As Integer
        Dim nFil As Integer


        ' Mode 2 gives X = X0 + L·cos(A) and Y = Y0 + L·sin(A). For example, from (1000,2000) with
        ' A = 0 the far end is (100999.99, 2000).
        Call ComputeBearingAndDistance(2, dX0, dY0, dX4, dY4, dLen, dAzm)
        sFile = gsJob + ".~gm"      'Create Point GeoFile 
        nLenFil = Len(sFile)
        nLine = 1
        nType = 2
        dZ = 0
        dZ1 = 0
        dZ3 = 0

        ' just make sure the temp file not open
        nFil = FreeFile()
        FileClose(nFil)

        FileOpen(nFil, sFile, OpenMode.Output)

        ' Uses the element keys ChainSegmentOffsetDist reads back, where Type 3 is a line and
        ' SWANG closes the element.
        PrintLine(nFil, "[Chain" & CStr(1) & ":" & CStr(1) & "]")
        PrintLine(nFil, "Type=3")
        PrintLine(nFil, "XELE=" & CStr(dX0))
        PrintLine(nFil, "YELE=" & CStr(dY0))
        PrintLine(nFil, "Name1=TmpPt1")
        PrintLine(nFil, "XELE1=" & CStr(dX0))
        PrintLine(nFil, "YELE1=" & CStr(dY0))
        PrintLine(nFil, "ZELE1=" & CStr(dZ1))
        PrintLine(nFil, "Name2=TmpPt2")
        PrintLine(nFil, "XELE2=" & CStr(dX4))
        PrintLine(nFil, "YELE2=" & CStr(dY4))
        PrintLine(nFil, "ZELE2=" & CStr(dZ3))
        PrintLine(nFil, "AZRAD=" & CStr(dAzm))
        PrintLine(nFil, "STANG=0")
        PrintLine(nFil, "SWANG=0")
        PrintLine(nFil, "CSYMB=L")
        PrintLine(nFil, "PROFFLAG=0")
        FileClose(nFil)

        nLen = WriteGeoFile(sFile, sChainID, "Append", 2)                'Write The GeoFile
        dZ3 = 0
        dOff1 = 0
        dOff2 = 0
        nLen1 = 44
        nLen2 = 12
        nLen3 = 12
        nShow = 1
        sLine = "Calling ptatintersect                   42"
        nLenLine = Len(sLine)
        nRet = ptatintersect(dX, dY, dZ, dX0, dY0, dZ1, nLen2, nLine, dOff1, nLen3, nType, dOff2, nLen1, nShow, nLenFil, sFile, nLenLine, sLine)

        dIntX1 = 0
        dIntY1 = 0
        If nRet >= 0 Then
            dIntX1 = CDbl(Format(dX, "0.0000"))
            dIntY1 = CDbl(Format(dY, "0.0000"))
        End If

        ' The temporary file is removed after both success and failure.
        If Dir(sFile) <> "" Then Kill(sFile)

    End Sub

    ''' <summary>
    ''' dArea stays −999.99 when the call fails or no marker is found.
    ''' </summary>
    Public Sub ChainReportAndShapeArea(ByVal sChnID As String, _
                                        ByVal sInFileName As String, _
                                        ByVal sOutFileName As String, _
                                        ByVal nOption As Short, _
                                        ByVal nFlag As Short, _
                                        ByVal nUnit As Short, _
                                        ByRef dArea As Double)

        '
        ' All this comes from the report (CHAINRPT.EXE)
        '
        ' OPTION /O:       1 = Displays 1 Quadrant
        '                  2 = Displays 2 Quadrants
        '                  3 = Displays 3 Quadrants
        '                  4 = Displays 4 Quadrants
        ' FLAG /F:         1 = Determine area occupied by object,
        '                      uses the forward azimuth option.
        '                  2 = Determine area occupied by object,
        '                      uses the reverse azimuth option.
        '                  3 = Determine area does not occupy the object,
        '                      uses the forward azimuth option.
        '                  4 = Determine area does not occupy the object,
        '                      uses the reverse azimuth option.
        ' UNITS:           1 = feet
        '                  2 = meters
        '                  3 = survey feet
        '                  4 = survey meters
        '
        Dim n1 As Short, n2 As Short, n3 As Integer, n4 As Short, n5 As Short
        Dim nLen3 As Integer, nLen4 As Short
        Dim s1 As String, szCalledFrom As String, s4 As String
        Dim sAreaString As String
        Dim nRet As Integer

        n1 = Len(sInFileName)
        n2 = Len(sOutFileName)
        nLen3 = Len(sChnID)
        szCalledFrom = "calling ChainRpt_ShapeArea              42"
        nLen4 = Len(szCalledFrom)
        ' Val gives 0 for a non-numeric chain name; the name itself is passed as well.
        n4 = Val(sChnID)
        dArea = -999.99
        nRet = ChainRpt_ShapeArea(n4, nOption, nFlag, nUnit, nLen3, sChnID, n1, sInFileName, n2, sOutFileName, nLen4, szCalledFrom)
        ' Units 2 and 4 take the number after the first "="; the others skip four characters past
        ' "SQ". A missing "=" leaves n3 at 1, which the check below rejects.
        If nRet = 0 Then
            If nUnit = 2 Or nUnit = 4 Then
                n3 = InStr(szCalledFrom, "=", CompareMethod.Binary) + 1
            Else
                n3 = InStr(szCalledFrom, "SQ", CompareMethod.Binary)
                If n3 > 0 Then n3 = n3 + 4
            End If
            If n3 > 1 Then
                s1 = Trim(Mid(szCalledFrom, n3, 99))
                sAreaString = ""
                ' Keeps the leading run of digits, "-" and ".", so a thousands separator cuts the
                ' value: "1,234.5" yields 1.
                For n5 = 1 To Len(s1)
                    s4 = Mid(s1, n5, 1)  'if not a Numeric then exit
                    If ((s4 >= "0") And (s4 <= "9")) Or (s4 = "-") Or (s4 = ".") Then
                        sAreaString = sAreaString + s4
                    Else
                        Exit For
                    End If
                Next n5
                dArea = Val(sAreaString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Azimuths are radians counterclockwise from +X. n = 2 projects from point 1, n = 3 gives
    ''' distance only, n = 4 gives azimuth only with DIST left 0, and any other n gives both.
    ''' </summary>
    Public Sub ComputeBearingAndDistance(ByRef n As Integer, ByRef X1 As Double, ByRef Y1 As Double, ByRef X2 As Double, ByRef Y2 As Double, ByRef DIST As Double, ByRef AZ As Double)

        '   project a point along an azimuth
        '     n=2 calculate X2 and Y2
        '     n<>2 calculate AZ and DIST

        Dim RES As Double, XD As Double, YD As Double
        Dim DSQ As Double
        If (n = 2) Then
            X2 = X1 + DIST * Math.Cos(AZ)
            Y2 = Y1 + DIST * Math.Sin(AZ)
            Exit Sub
        End If
        ' Points closer than 1e-6 in both X and Y return DIST 0 and AZ 0.
        DIST = 0.0#
        AZ = 0.0#
        XD = X2 - X1
        YD = Y2 - Y1
        If (Math.Abs(XD) < 0.000001 And Math.Abs(YD) < 0.000001) Then Exit Sub
        If n = 4 Then   'do nutin
        Else
            DSQ = XD * XD + YD * YD
            DIST = Math.Sqrt(DSQ)
            If n = 3 Then Exit Sub
        End If
        ' A vertical line would divide by zero, so AZ is set directly to π/2 or 3π/2.
        If XD = 0.0# Then
            If YD > 0.0# Then AZ = DPI2C
            If YD < 0.0# Then AZ = 3 * DPI2C
        Else
            AZ = Math.Atan(YD / XD)
        End If
        ' Maps AZ into [0, 2π). For example, (0,0)→(−1,−1) gives π/4 + π = 5π/4, and (0,0)→(1,−1)
        ' gives −π/4 + 2π = 7π/4.
        If XD < 0.0# Then AZ = AZ + DPIC
        If AZ < 0.0# Then AZ = AZ + D2PIC
    End Sub

    ''' <summary>
    ''' Returns False with DRAD 0 for collinear or coincident points. For example, (0,0), (2,0) and
    ''' (1,1) give DRAD 1, center (1,0) and NCW 0.
    ''' </summary>
    Public Function ComputeCenter(ByVal dX1 As Double, ByVal dY1 As Double, ByVal dX2 As Double, ByVal dY2 As Double, ByVal dX3 As Double, ByVal dY3 As Double, ByRef DRAD As Double, ByRef dStart As Double, ByRef dEnd As Double, ByRef DXC As Double, ByRef DYC As Double, ByRef NCW As Integer) As Boolean

        'SubName:   ComputeCenter
        '
        'Purpose:   This subroutine finds the center of a circle containing
        '           3 points and also the radius given the points of 2
        '           chords as input.  The CW=1 if the three points are in
        '           in a clockwise direction.
        '
        '----------------------------------------------------------------------
        '  Comments:
        ' You should use this subroutine with extreme care in certain
        ' situations. Very large radii resulting in small angles may
        ' give confusing results.The radius is set at zero in cases of
        ' extreme but are still possible due to mathematical
        ' uncertainty. The calling program should ensure no possiblity
        ' of zero radii. Remember that a very small radius and a very
        ' large radius can begin to look identical.
        '
        '----------------------------------------------------------------------

        '
        '
        '    (x1,y1)
        '   /        \         (3)
        ' (1)         \(2)   /   \
        '      (xc,yc)     Y2 \   / Y3
        '   ______________    /___\__
        '    /              \       \
        '   /X1             X2\ X3  /
        '
        '    Area of CENTERs triangle
        '      composed of X2, Y2

        ComputeCenter = True
        Dim t1 As Double, t2 As Double, t3 As Double, T4 As Double, t6 As Double, tay As Double, tax As Double
        Dim k As Double, x As Double, AMAX As Double, AMID As Double, a As Double
        Dim TX As Double, TY As Double, R2 As Double, R As Double
        Dim dDX1 As Double, dDY1 As Double, dDX2 As Double, dDY2 As Double, dDX3 As Double, dDY3 As Double
        Dim dCX As Double, dCY As Double, dDist3 As Double
        Dim nVar(2) As Integer, iAns(2) As Integer, Isgn(2) As Integer
        Dim tr2 As Double

        dDX1 = dX2 - dX1
        dDY1 = dY2 - dY1
        dDX2 = dX3 - dX2
        dDY2 = dY3 - dY2
        dDX3 = dX1 - dX3
        dDY3 = dY1 - dY3
        k = dX1 + dDX1 / 2.0#
        x = dY1 + dDY1 / 2.0#
        t2 = dDX1 * dDX1 + dDY1 * dDY1 ' (x1-x2)squared + (y1-y2)squared
        R2 = dDX2 * dDX2 + dDY2 * dDY2
        t6 = dDX3 * dDX3 + dDY3 * dDY3
        T4 = t2 / 4.0#
        t1 = Math.Sqrt(t2)
        t3 = Math.Sqrt(R2)
        a = Math.Sqrt(t6)
        AMAX = t1 + t3 + a
        AMID = t1 + t3 - a
        TX = t1 - t3 + a
        TY = -t1 + t3 + a
        If (AMID <= 0.0# Or TX <= 0.0# Or TY <= 0.0#) Then
            DRAD = 0.0#
            ComputeCenter = False
            Exit Function
        End If
        ' R here is the circumradius squared: a²b²c² / ((a+b+c)(a+b−c)(a−b+c)(−a+b+c)). The
        ' denominator is 16 times the triangle's area squared.
        R = 1 / AMAX
        R = R * t2 / AMID
        R = R * R2 / TX
        R = R * t6 / TY
        DRAD = Math.Sqrt(R)
        ' tay is the center's distance from the chord midpoint divided by the chord length,
        ' sqrt(R²/(c²/4) − 1)/2. If rounding makes R² slightly less than c²/4, the center is put
        ' at the midpoint.
        If R >= T4 Then
            tay = Math.Sqrt((R / T4) - 1.0#) / 2.0#
        Else
            tay = 0.0#
        End If
        ' (dDY1, −dDX1) is perpendicular to chord 1-2 and as long as the chord, so scaling it by
        ' tay reaches the center along the bisector. Which side is settled below.
        DXC = (dDY1 * tay) + k
        DYC = (-dDX1 * tay) + x
        NCW = 1

        ' no we set the DXC as -
        ' and check against the other sing
        ' and see which is closer

        dCX = DXC - dX3
        dCY = DYC - dY3
        dDist3 = Math.Sqrt(dCX * dCX + dCY * dCY)

        ' The side whose center lies DRAD from point 3, within 1e-4, is kept. Otherwise the mirror
        ' position is taken with no further check.
        If Math.Abs(dDist3 - DRAD) > 0.0001 Then
            ' see if the other value is ok
            DXC = (-dDY1 * tay) + k
            DYC = (dDX1 * tay) + x
        End If

        ' OK find out if this was clockwise or counter clockwise

        tax = dX1
        tr2 = dY1

        ' This is the cross product (p2−p1)×(p3−p1). Zero or positive (counterclockwise, or
        ' collinear) sets NCW to 0.
        If (((dX2 - tax) * (dY3 - tr2) - (dX3 - tax) * (dY2 - tr2)) >= 0.0) Then NCW = 0

        ' now find out the direction for the starting point
        ' and the ending point
        tax = DXC - dX1
        tr2 = DYC - dY1
        ' Atan gives the line through the point and the centre within ±π/2 (when tax is 0, ±π/2
        ' toward the centre); for a point left of the centre, or straight above or below it, the
        ' direction from the centre is half a turn on.
        dStart = Math.Atan(tr2 / tax)

        If dX1 <= DXC Then
            dStart = dStart + DPIC
        End If

        ' Both angles end within [0, 2π].
        If dStart > D2PIC Then
            Do Until dStart <= D2PIC
                dStart = dStart - D2PIC
            Loop
        ElseIf dStart < 0 Then
            Do Until dStart >= 0
                dStart = dStart + D2PIC
            Loop
        End If

        tax = DXC - dX3
        tr2 = DYC - dY3
        dEnd = Math.Atan(tr2 / tax)

        If dX3 <= DXC Then
            dEnd = dEnd + DPIC
        End If

        If dEnd > D2PIC Then
            Do Until dEnd <= D2PIC
                dEnd = dEnd - D2PIC
            Loop
        ElseIf dEnd < 0 Then
            Do Until dEnd >= 0
                dEnd = dEnd + D2PIC
            Loop
        End If

    End Function
    ''' <summary>
    ''' Returns False unless three things hold. The start and end tangents bend opposite ways
    ''' against the chords. Chords C1-C2 and C2-C3 differ in azimuth by at most π/18 (10°). Both
    ''' center intersections yield a single point.
    ''' </summary>
    Public Function ComputeReverseCurve(ByRef dStartX As Double, ByRef dStartY As Double, _
                                        ByRef dC1X As Double, ByRef dC1Y As Double, _
                                        ByRef dC2X As Double, ByRef dC2Y As Double, _
                                        ByRef dC3X As Double, ByRef dC3Y As Double, _
                                        ByRef dEndX As Double, ByRef dEndY As Double, _
                                        ByRef dCenterX As Double, ByRef dCenterY As Double, _
                                        ByRef dRadius As Double, ByRef dStartAngle As Double, _
                                        ByRef dEndAngle As Double, ByRef nClockwise As Integer, _
                                        ByRef dCenterX2 As Double, ByRef dCenterY2 As Double, _
                                        ByRef dRadius2 As Double, ByRef dStartAngle2 As Double, _
                                        ByRef dEndAngle2 As Double, ByRef nClockwise2 As Integer) As Boolean
        'Verify that the parameters are valid for a reverse curve
        Dim dStartAz As Double, dC2StartAz As Double, dC2EndAz As Double, dEndAz As Double
        Dim dC2C1 As Double, dC3C2 As Double, dC2C1_Chord As Double

        ' Mode 4 fills only the azimuth, so dC2C1_Chord is scratch and comes back 0.
        Call ComputeBearingAndDistance(4, dStartX, dStartY, dC1X, dC1Y, dC2C1_Chord, dStartAz)
        Call ComputeBearingAndDistance(1, dC1X, dC1Y, dC2X, dC2Y, dC2C1, dC2StartAz)
        Call ComputeBearingAndDistance(4, dC3X, dC3Y, dEndX, dEndY, dC2C1_Chord, dEndAz)
        Call ComputeBearingAndDistance(1, dC2X, dC2Y, dC3X, dC3Y, dC3C2, dC2EndAz)
        Dim dTempX As Double, dTempY As Double
        ' Bends of the same sign on both ends describe a simple curve, not a reverse one.
        If (dC2StartAz - dStartAz) > 0 And (dEndAz - dC2EndAz) > 0 Then
            Return False
        ElseIf (dC2StartAz - dStartAz) < 0 And (dEndAz - dC2EndAz) < 0 Then
            Return False
        End If

        If Math.Abs(dC2EndAz - dC2StartAz) > DPIC / 18 Then
            Return False
        End If
        Dim dC2PerpAz As Double, dC2Perp2Az As Double
        Dim t_int As Integer

        ' Azimuths are compared as raw numbers, not wrapped across 0/2π.
        If dC2StartAz > dStartAz And (dC2StartAz - dStartAz) < DPIC Then
            dC2PerpAz = dStartAz + DPI2C
            dC2Perp2Az = dC2StartAz + DPI2C
            nClockwise = 0
        Else
            dC2PerpAz = dStartAz - DPI2C
            dC2Perp2Az = dC2StartAz - DPI2C
            nClockwise = 1
        End If


        ' Center 1 is where the normal to the start tangent at C1 meets the perpendicular bisector
        ' of chord C1-C2, through its midpoint.
        ComputeBearingAndDistance(2, dC1X, dC1Y, dTempX, dTempY, dC2C1 / 2, dC2StartAz)
        IntersectLines(dC1X, dC1Y, dC2PerpAz, dTempX, dTempY, dC2Perp2Az, dCenterX, dCenterY, t_int)
        If t_int <> 1 Then
            Return False
        End If
        ComputeBearingAndDistance(1, dCenterX, dCenterY, dC1X, dC1Y, dRadius, dStartAngle)
        ComputeBearingAndDistance(1, dCenterX, dCenterY, dC2X, dC2Y, dRadius, dEndAngle)
        If dEndAz > dC2EndAz Then
            dC2PerpAz = dC2EndAz + DPI2C
        Else
            dC2PerpAz = dC2EndAz - DPI2C
        End If

        ' The second arc always turns opposite to the first.
        nClockwise2 = 1
        If nClockwise = 1 Then
            nClockwise2 = 0
        End If

        ' no the intersecting angles are co-linear....
        ' so the if the center point 1 and point 3 are on the same bearing
        ' the main difference isthe radius.....
        ComputeBearingAndDistance(2, dC2X, dC2Y, dTempX, dTempY, dC3C2 / 2, dC2EndAz)
        ' Mode 4 recomputes dC2Perp2Az as the azimuth from center 1 through C2. Center 2 lies on
        ' that line where it meets the perpendicular bisector of C2-C3, so both arcs share the
        ' normal at C2.
        ComputeBearingAndDistance(4, dCenterX, dCenterY, dC2X, dC2Y, dC2C1_Chord, dC2Perp2Az)
        IntersectLines(dCenterX, dCenterY, dC2Perp2Az, dTempX, dTempY, dC2PerpAz, dCenterX2, dCenterY2, t_int)
        If t_int <> 1 Then
            Return False
        End If
        ComputeBearingAndDistance(1, dCenterX2, dCenterY2, dC2X, dC2Y, dRadius2, dStartAngle2)
        ComputeBearingAndDistance(1, dCenterX2, dCenterY2, dC3X, dC3Y, dRadius2, dEndAngle2)
        Return True
    End Function
    ''' <summary>
    ''' lColor is in the Win32 COLORREF order 0x00BBGGRR. For example, &amp;H00FF8040 gives red 64,
    ''' green 128, blue 255.
    ''' </summary>
    Public Sub ConvertColorToRGB(ByRef nRed As Short, ByRef nGreen As Short, _
                    ByRef nBlue As Short, ByRef lColor As Integer)

        'Get the Red, Green, Blue Keyword Color Value from Long
        nRed = lColor And &HFF
        nGreen = (lColor And &HFF00) / &H100
        nBlue = (lColor And &HFF0000) / &H10000

    End Sub

    ''' <summary>
    ''' Uses index 1 for X and 2 for Y; index 0 is ignored. For example, (0,0), (1,0), (0,1) return
    ''' 1, positive for counterclockwise with Y up.
    ''' </summary>
    Public Function dgpsid_vb(ByVal NP1() As Double, ByVal NP2() As Double, _
        ByVal NP3() As Double) As Double

        'dgpsid computes 2 times the area defined by 3 points
        'by summing the cross products of the three sides
        'The resulting sign indicates whether the points are
        'counterclockwise or clockwise
        'This is a translation of a PASCAL procedure as published in
        'Documenting Algorithms, Algorithms in Action II, TP
        'Issue 15, Sept/Oct 1989.

        Dim NX0 As Double
        Dim NY0 As Double
        NX0 = NP1(1)
        NY0 = NP1(2)

        dgpsid_vb = (NP2(1) - NX0) * (NP3(2) - NY0) - (NP3(1) - NX0) * (NP2(2) - NY0)

    End Function

    Public Sub dgpcsw_vb(ByVal D1 As Double, ByVal D2 As Double, ByVal nClockwise As Integer, ByRef dSweep As Double)
        Dim t_dAzimuth As Double
        t_dAzimuth = D2 - D1
        ' Mod keeps the sign of D2 − D1, so negative results are moved up by 2π. For example, D1 =
        ' 5.5 and D2 = 0.5 give −5.0, which becomes 1.283 counterclockwise, or −5.0 when
        ' nClockwise = 1. Equal angles give 0 counterclockwise but −2π clockwise.
        dSweep = t_dAzimuth Mod D2PIC
        If dSweep < 0 Then
            dSweep = dSweep + D2PIC
        End If
        If nClockwise = 1 Then
            ' in our system, counter clockwise sweeps are always
            ' positive, but most AD elements consider "CW" to be
            ' negative.  Also, we call clockwise if the start and
            ' end are equal
            dSweep = (Math.Abs(D2PIC - dSweep)) * -1
        End If

    End Sub

    ''' <summary>
    ''' The arrays use indexes 1 and 2. DDD + DN13 equals the squared length of 1-2, so dxy4 =
    ''' (p2·DDD + p1·DN13)/|p1p2|². When p1 = p2, DDD is 0 and dxy4 is set to p1 without dividing.
    ''' For example, p1 (0,0), p2 (10,0) and p3 (3,4) give DDD 30, DN13 70, dxy4 (3,0) and n1or2 1.
    ''' </summary>
    Public Sub dgprj3_vb(ByRef dxy1() As Double, ByRef dxy2() As Double, _
               ByRef dxy3() As Double, ByRef dxy4() As Double, ByRef n1or2 As Short)

        'PROJECT PT 3 ON A LINE BETWEEN PT 1 AND PT 2 TO A MINIMUM
        ' LENGTH BETWEEN X3/Y3 AND X4/Y4
        ' alg fr TP ISSUE 21, MAY/JUN 1991
        ' n1or2 is returned as
        '    1 if normal perpendicular exists from pt3 side of pt1 on the 1-2 line
        '    2 if normal exists from pt 3 side of pt 2
        '   -1 if pt 3 is nearer pt 1 than any perpendicular
        '   -2 if pt 3 is nearer pt 2 than any perpendicular
        Dim DDD As Double, DN13 As Double
        On Error GoTo ErrorHandler
        DDD = (dxy3(1) - dxy1(1)) * (dxy2(1) - dxy1(1)) + (dxy3(2) - dxy1(2)) * (dxy2(2) - dxy1(2))
        DN13 = (dxy3(1) - dxy2(1)) * (dxy1(1) - dxy2(1)) + (dxy3(2) - dxy2(2)) * (dxy1(2) - dxy2(2))

        'NORMALS INTERSECT - PROJECTED PT3 ON LINE BETWEEN PT1 PT2
        If DDD <> 0.0 Then
            Dim DDD_1 As Double
            DDD_1 = (dxy2(1) - dxy1(1)) * (dxy2(1) - dxy1(1)) + (dxy2(2) - dxy1(2)) * (dxy2(2) - dxy1(2))
            dxy4(1) = (dxy2(1) * DDD + dxy1(1) * DN13) / DDD_1
            dxy4(2) = (dxy2(2) * DDD + dxy1(2) * DN13) / DDD_1
        Else
            'NO perpendicular OK - projection is the nearest point.
            dxy4(1) = dxy1(1)
            dxy4(2) = dxy1(2)
        End If

        ' When DDD or DN13 is negative, dxy4 lies on the line extended past that end, and it is
        ' still returned.
        If DDD < 0 Then
            n1or2 = -1  'NO perp from PT3 on LINE AFTER PT1
        ElseIf DN13 < 0 Then
            n1or2 = -2  'NO perp from PT3 on LINE AFTER PT2
        ElseIf DDD > DN13 Then
            n1or2 = 2   'PT4 ON SECOND HALF OF LINE BETWEEN PT1 AND PT2
        Else
            n1or2 = 1   'PT4 ON FIRST HALF OF LINE
        End If

ExitHere:
        Exit Sub

ErrorHandler:
        MsgBox(Err.Description)
        Resume ExitHere
    End Sub

    ''' <summary>
    ''' "LeadTrailing" strips both ends, "EntireString" drops every blank, and any other sPart
    ''' strips only the leading end. Characters below "!" or above "~" count as blanks, so tabs and
    ''' "°" go too. For example, "  12+34.5 " with "LeadTrailing" gives "12+34.5".
    ''' </summary>
    Public Function EliminateSpaces(ByRef sLine As String, ByRef sPart As String) As String

        Dim n As Integer, nSp As Integer
        Dim n1 As String
        Dim TempLine As String
        If Len(sLine) > 0 Then
            If sPart = "LeadTrailing" Then
                TempLine = ""
                nSp = 0
                For n = Len(sLine) To 1 Step -1
                    If Mid(sLine, n, 1) > " " And Mid(sLine, n, 1) <= "~" Then
                        TempLine = Mid(sLine, 1, Len(sLine) - nSp)
                        ' Setting n to −1 ends the loop. A line of blanks only leaves TempLine
                        ' empty.
                        n = -1
                    Else
                        nSp = nSp + 1
                    End If
                Next n
            Else
                TempLine = sLine
            End If
            n1 = ""
            For n = 1 To Len(TempLine)
                If Mid(TempLine, n, 1) > " " And Mid(TempLine, n, 1) <= "~" Then
                    If sPart = "EntireString" Then
                        n1 = n1 & Mid(TempLine, n, 1)
                    Else
                        n1 = Mid(TempLine, n, Len(TempLine) - n + 1)
                        Exit For
                    End If
                End If
            Next n
            TempLine = n1
        Else
            TempLine = sLine
        End If
        EliminateSpaces = TempLine

    End Function

    ''' <summary>
    ''' At most 255 characters fit the 256-character buffer, so longer values are cut. A missing key
    ''' gives "". On an error the function shows a message and returns Nothing.
    ''' </summary>
    Public Function GetIniString(ByVal lpFileName As String, ByVal lpSection As String, ByVal lpKey As String) As String
        On Error GoTo ErrorHandler
        Dim lpDefault As String, lpReturnedString As String
        Dim sLen As Integer
        Dim n As Integer

        lpDefault = "" : lpReturnedString = Space(256)
        sLen = Len(lpReturnedString)
        n = GetPrivateProfileString(lpSection, lpKey, lpDefault, lpReturnedString, sLen, lpFileName)
        GetIniString = Left(lpReturnedString, n)
ExitHere:
        Exit Function

ErrorHandler:
        MsgBox(Err.Description)
        Resume ExitHere
    End Function

    ''' <summary>
    ''' A1 and A2 are radians from +X, so the slope is tan(A). k is 1 for one intersection, 2 for
    ''' collinear lines with (X3, Y3) = point 1, and 0 for parallel lines apart. For example, (0,0)
    ''' at 0 and (5,3) at π/4 meet at (2,0).
    ''' </summary>
    Public Sub IntersectLines(ByRef X1 As Double, ByRef Y1 As Double, ByRef A1 As Double, ByRef X2 As Double, ByRef Y2 As Double, ByRef A2 As Double, ByRef X3 As Double, ByRef Y3 As Double, ByRef k As Integer)

        'Solves for the intersection of two lines defined by
        'a plane point and plane azimuth for each line.
        'used by:  routine CS_AzimuthOffset
        ' added case where the two lines are collinear or colinear curves
        ' X and Y are returned to calling program and used by CS_AzimuthOffset

        ' revisions to fix cases of near vertical lines
        ' vertical line cases might still be a problem as Slopes are undefined

        Dim SL1 As Double
        k = 1
        ' A line with |cos A| below 1e-8 is treated as vertical, where tan cannot be used.
        SL1 = Math.Abs(Math.Cos(A1))
        Dim SL2 As Double, S1 As Double, S2 As Double
        SL2 = Math.Abs(Math.Cos(A2))

        If (SL1 < 0.00000001 And SL2 < 0.00000001) Then   'both lines vertical
            'no solution
            ' return 1 for both points   == the same point
        ElseIf (SL1 < 0.00000001 Or SL2 < 0.00000001) Then   ' 1 line vertical
            GoTo OneLineVertical
        Else
            S1 = Math.Tan(A1)
            S2 = Math.Tan(A2)
            ' Slopes within 1e-6 of each other count as parallel.
            If Math.Abs(S1 - S2) < 0.000001 Then
                GoTo ParallelLines
            Else
                X3 = -(Y1 - Y2 - S1 * X1 + S2 * X2) / (S1 - S2)
                Y3 = Y1 - S1 * (X1 - X3)
            End If
            GoTo END_SUB
        End If

ParallelLines:      'parallel lines
        X3 = X1
        Y3 = Y1
        k = 2
        'perhaps find out if they are collinear
        If Math.Abs(SL1 + SL2) < 0.00000002 Then GoTo BothVertical
        If Math.Abs(Y1 - Y2 - Math.Tan(A1) * (X1 - X2)) > 0.00000001 Then
            k = 0
            GoTo END_SUB
        End If
        GoTo END_SUB

OneLineVertical:    ' one line is vertical
        If SL2 < 0.00000001 Then
            GoTo SecondLineVertical
        End If
        X3 = X1
        Y3 = Math.Tan(A2) * (X3 - X2) + Y2
        GoTo END_SUB

SecondLineVertical:
        X3 = X2
        Y3 = Math.Tan(A1) * (X3 - X1) + Y1
        GoTo END_SUB

BothVertical:    ' both vertical - check collinear
        If Math.Abs(X1 - X2) > 0.00000001 Then
            k = 0
            GoTo END_SUB
        End If
END_SUB:
    End Sub

    ''' <summary>
    ''' Expects "r,g,b" with two commas, each part converted to Short, for example "255,128,0". With
    ''' no comma, Mid gets a negative length and raises an error.
    ''' </summary>
    Public Sub StringToRGB(ByRef sRGB As String, ByRef nRed As Short, _
                ByRef nGreen As Short, ByRef nBlue As Short)

        Dim nLenRGB As Short, nComma1 As Short

        'Get Red,Green,Blue from sRGB=nRed,nGreen,nBlue
        nComma1 = InStr(1, sRGB, ",", CompareMethod.Binary)
        nRed = Mid(sRGB, 1, nComma1 - 1)
        nLenRGB = nComma1 + 1
        nComma1 = InStr(nLenRGB, sRGB, ",", CompareMethod.Binary)
        nGreen = Mid(sRGB, nLenRGB, nComma1 - nLenRGB)
        nBlue = Mid(sRGB, nComma1 + 1, Len(sRGB) - nComma1)

    End Sub
    Public Sub WriteIniString(ByVal lpFileName As String, ByVal lpSection As String, ByVal lpKey As String, ByVal lpValue As String)
        'Write lpSection,lpKey,lpValue to an INI file
        On Error GoTo ErrorHandler
        Dim n As Integer

        n = WritePrivateProfileString(lpSection, lpKey, lpValue, lpFileName)

ExitHere:
        Exit Sub

ErrorHandler:
        MsgBox(Err.Description)
        Resume ExitHere
    End Sub
    ''' <summary>
    ''' For example, "C:\JOBS\ROAD1.ALI" gives "C:", "\JOBS\", "ROAD1" and ".ALI". A name without a
    ''' dot gives an empty extension.
    ''' </summary>
    Public Sub SplitPath(ByVal sFullPath As String, ByRef sDrive As String, ByRef sDir As String, ByRef sFile As String, ByRef sExt As String)

        'Returns String(s) with Components of Path as shown:
        '  sDrive:  Drive   sDir:   Dir    sFile:    Filename sExt. Extension
        Dim lLen As Integer, nPos3 As Integer, nPos1 As Integer
        Dim tChar As String

        sDrive = ""
        sDir = ""
        sFile = ""
        sExt = ""
        lLen = Len(sFullPath)
        nPos1 = lLen
        sExt = ""
        For nPos3 = lLen To 1 Step -1
            tChar = Mid(sFullPath, nPos3, 1)
            sExt = tChar & sExt
            If tChar = "." Then nPos1 = nPos3 - 1
            ' Setting the counter to −1 stops the scan at the first "." or "\" from the right; "/"
            ' (the separator of paths a file dialog gives on Linux) counts as "\" here and below.
            If tChar = "." Or tChar = "\" Or tChar = "/" Then nPos3 = -1
        Next nPos3
        If nPos1 = lLen Then sExt = ""
        sFile = ""
        For nPos3 = nPos1 To 1 Step -1
            tChar = Mid(sFullPath, nPos3, 1)
            If tChar = "\" Or tChar = "/" Or tChar = ":" Then
                nPos1 = nPos3
                nPos3 = -1
            Else
                sFile = tChar & sFile
            End If
        Next nPos3
        lLen = nPos1
        sDir = ""
        sDrive = ""
        For nPos3 = nPos1 To 1 Step -1
            tChar = Mid(sFullPath, nPos3, 1)
            If tChar = "\" Or tChar = "/" Then nPos1 = nPos3 - 1
            If tChar = ":" Then
                sDrive = Left(sFullPath, nPos3)
                nPos3 = -1
            Else
                sDir = tChar & sDir
            End If
        Next nPos3
        ' When nPos1 still equals lLen, no backslash preceded the file name, so the gathered text
        ' is discarded.
        If nPos1 = lLen Then sDir = ""

    End Sub

    ''' <summary>
    ''' lOption 1 parses a bearing into dAzm, 2 turns dAzm into a bearing, and 7 gives plain
    ''' degrees, minutes and seconds. BRNG holds those at indexes 0 to 2. North maps to π/2.
    ''' </summary>
    Public Sub ConvertAzimuth(ByRef lOption As Integer, _
               ByRef dAzm As Double, ByRef sDMS As String, _
               ByRef sNS As String, ByRef BRNG() As Double, _
               ByRef sEW As String)

        Dim nLast As Integer
        Dim nLok As Integer, nLoc As Integer
        Dim s3 As String, Tmp As String, c As Double, NS As Double
        Dim s1 As String, s2 As String
        Dim dAngle As Double
        Dim Direction As String

        s1 = "N"
        s2 = "S"
        Dim Least As String = "E"
        Dim Most As String = "W"
        Direction = "R"

        ''dgpcz - convert DMS to azimuth radians
        ''dgpza - convert azimuth radians to DMS
        ''this uses db graphics conventions for
        ''North = 0
        ''East = 90

SelectOption:
        Select Case lOption
            Case 1
                If Len(sDMS) > 0 Then
                    sDMS = UCase(sDMS)
                    sNS = "" : sEW = ""
                    BRNG(1 - 1) = 0.0#
                    BRNG(2 - 1) = 0.0#
                    BRNG(3 - 1) = 0.0#
                    nLast = 1
                    ' "^" or "°" closes the degrees, "'" the minutes, and a double quote the
                    ' seconds. Each value is the text since the previous marker or N/S letter.
                    For nLok = 1 To Len(sDMS)
                        Tmp = Mid(sDMS, nLok, 1)
                        If Tmp = "N" Or Tmp = "S" Then
                            sNS = Tmp
                            nLast = nLok + 1
                        End If
                        If Tmp = "E" Or Tmp = "W" Then
                            sEW = Tmp
                        End If
                        '------------- mod to accept o with DBIII conversion file
                        If Tmp = "^" Or Tmp = "°" Then
                            nLoc = nLok - nLast
                            s3 = Mid(sDMS, nLast, nLoc)
                            BRNG(1 - 1) = Val(s3)
                            nLast = nLok + 1
                        ElseIf Tmp = "'" Then
                            nLoc = nLok - nLast
                            s3 = Mid(sDMS, nLast, nLoc)
                            BRNG(2 - 1) = Val(s3)
                            nLast = nLok + 1
                        ElseIf Tmp = ControlChars.Quote Then
                            nLoc = nLok - nLast
                            s3 = Mid(sDMS, nLast, nLoc)
                            BRNG(3 - 1) = Val(s3)
                        End If

                    Next
                End If
                ' 59 minutes with seconds within 0.01 of 60 roll into the next degree, so
                ' 29°59'59.995" becomes 30°00'00".
                If BRNG(2 - 1) = 59 And Math.Abs(BRNG(3 - 1) - 60) <= 0.01 Then
                    BRNG(1 - 1) = BRNG(1 - 1) + 1
                    BRNG(2 - 1) = 0
                    BRNG(3 - 1) = 0
                End If

                c = BRNG(1 - 1) + BRNG(2 - 1) / 60.0# + BRNG(3 - 1) / 3600.0#
                ' Without both an N/S and an E/W letter, the number is taken as a plain angle c,
                ' turned into 90° − c, and the routine restarts as option 2 to build a bearing.
                ' This changes lOption for the caller. For example, "30°" alone gives π/3 and sDMS
                ' N30°00'00.00"E.
                If Len(sNS) > 0 And Len(sEW) > 0 Then

                Else
                    c = 180.0# - (c + 90.0#)
                    Do Until c >= 0
                        c = c + 360.0#
                    Loop
                    Do Until c <= 360
                        c = c - 360.0#
                    Loop
                    dAzm = c * DPIC / 180.0#
                    lOption = 2
                    GoTo SelectOption
                End If
                NS = 1
                If sNS = s2 Then NS = -NS
                dAngle = -1.0#
                If sEW = Most Then dAngle = -dAngle
                If sNS = s2 Then dAngle = -dAngle
                c = c / 180.0#
                ' NS is 1 for N and −1 for S, so the base is π/2 or 3π/2. The bearing is
                ' subtracted for NE and SW and added for NW and SE. For example, N30°E gives (0.5
                ' − 30/180)·π = π/3, and S30°E gives 1.5π + π/6.
                dAzm = (((2.0# - NS) / 2.0#) + (dAngle * c)) * DPIC
                Do Until dAzm >= 0.0#
                    dAzm = dAzm + D2PIC
                Loop
                Do Until dAzm <= D2PIC
                    dAzm = dAzm - D2PIC
                Loop
            Case 2

                ' azimutn to DMS
                sNS = s1
                ' Above π is south, and strictly between π/2 and 3π/2 is west. The bearing is
                ' measured from π/2 or 3π/2.
                If dAzm > DPIC Then sNS = s2
                sEW = Least
                If dAzm > DPI2C And dAzm < 3 * DPI2C Then sEW = Most
                c = Math.Abs(DPI2C - dAzm)
                If sNS = s2 Then c = Math.Abs(3.0# * DPI2C - dAzm)
                c = c * 180.0# / DPIC
                If c >= 360.0# Then c = c - 360.0#
                BRNG(1 - 1) = Int(c)
                c = (c - BRNG(1 - 1)) * 60.0#
                BRNG(2 - 1) = Int(c)
                c = (c - BRNG(2 - 1)) * 60.0#
                BRNG(3 - 1) = c
                If BRNG(2 - 1) = 59 And Math.Abs(BRNG(3 - 1) - 60) <= 0.01 Then
                    BRNG(1 - 1) = BRNG(1 - 1) + 1
                    BRNG(2 - 1) = 0
                    BRNG(3 - 1) = 0
                End If
                sDMS = sNS & Format(BRNG(1 - 1), "##0") & "°" & Format(BRNG(2 - 1), "00") & "'" & Format(BRNG(3 - 1), "00.00") & ControlChars.Quote & sEW
            Case 3
                MsgBox("Need Logic")
            Case 4
                MsgBox("Need Logic")
            Case 5
                MsgBox("Need Logic")
            Case 6
                MsgBox("Need Logic")
            Case 7
                sNS = ""
                sEW = ""
                c = dAzm * 180.0# / DPIC
                BRNG(1 - 1) = Int(c)
                c = (c - BRNG(1 - 1)) * 60.0#
                BRNG(2 - 1) = Int(c)
                c = (c - BRNG(2 - 1)) * 60.0#
                BRNG(3 - 1) = c
                If BRNG(2 - 1) = 59 And Math.Abs(BRNG(3 - 1) - 60) <= 0.01 Then
                    BRNG(1 - 1) = BRNG(1 - 1) + 1
                    BRNG(2 - 1) = 0
                    BRNG(3 - 1) = 0
                End If
                sDMS = Format(BRNG(1 - 1), "##0") & "°" & Format(BRNG(2 - 1), "00") & "'" & Format(BRNG(3 - 1), "00.00") & ControlChars.Quote
        End Select
    End Sub

    ''' <summary>
    ''' Returns 0 with the signed offset. It returns −1 when the file has no TYPE lines, −2 when
    ''' several elements exist and none holds the foot point, and −99 when the projection fails.
    ''' dXPt and dYPt receive the foot point once an element is read.
    ''' </summary>
    Public Function ChainSegmentOffsetDist(ByVal strFileName As String, _
                                 ByVal strChain As String, _
                                  ByVal dXref As Double, _
                                  ByVal dYref As Double, _
                                  ByRef dOffset As Double, _
                                  Optional ByRef dXPt As Double = 0, _
                                  Optional ByRef dYPt As Double = 0) _
                                  As Integer
        Dim nRet As Integer
        Dim dDist As Double, dAz As Double, dDist2 As Double
        Dim dX As Double, dY As Double, dZ As Double, dZ2 As Double
        Dim dX1 As Double, dY1 As Double, dZ1 As Double, dOff3 As Double
        Dim dX4 As Double, dY4 As Double, dZ3 As Double
        Dim dDX2 As Double, dDY2 As Double, dSign As Double
        Dim nLen As Short, nLenFil As Short, nLepa As Short
        Dim nType As Integer, nElem1 As Integer, nPoint As Integer

        Dim dGpr(2) As Double, dGpr1(2) As Double, dGRef(2) As Double, dGPt(2) As Double
        Dim t_dXpt As Double, t_dYpt As Double
        Dim dArcX() As Double, dArcY() As Double, dArcLen() As Double, sArcName() As String
        Dim szAliFile As String, szAliFileName As String, sAliFileTemp As String
        Dim nNumRecs As Integer, sLine As String, sMsg As String, sWord() As String, sChain() As String
        Dim nFil As Integer, bGotArc As Boolean, sArcType As String, sPoint As String
        Dim nRefPt As Integer, nLine As Integer, nLenAliTemp As Integer, nNumPts As Integer
        Dim nRetVal As Integer

        dOffset = 0.0#
        dOff3 = 0.0#

        sMsg = "Calling ptatproject                     42"
        nLen = Len(sMsg)
        nType = 12
        nElem1 = 1
        nPoint = 44
        nLenFil = Len(strFileName)
        t_dXpt = t_dYpt = dZ = 0
        nRet = ptatproject(t_dXpt, t_dYpt, dZ, dXref, dYref, dZ2, nType, nElem1, dOff3, nPoint, nLenFil, strFileName, _
                            nLen, sMsg)

        If nRet >= 0 Then

            sArcType = ""
            sPoint = ""
            nNumRecs = 0
            nFil = FreeFile()

            FileOpen(nFil, strFileName, OpenMode.Input)
            bGotArc = False
            ' Each element starts at its TYPE= line and is tested when its SWANG= line arrives, so
            ' SWANG must follow the element's coordinates. The scan stops at the first match,
            ' which leaves that element's values in the variables used below.
            While Not (EOF(nFil) Or bGotArc)
                sLine = UCase(LineInput(nFil))
                sLine = EliminateSpaces(sLine, "EntireString")
                sWord = Split(sLine, "=")
                If sWord(0) = "TYPE" Then
                    nNumRecs = nNumRecs + 1
                    If Val(sWord(1)) = 1 Then sArcType = "Point"
                    If Val(sWord(1)) = 2 Then sArcType = "Arc"
                    If Val(sWord(1)) = 3 Then sArcType = "Line"
                    If Val(sWord(1)) = 4 Then sArcType = "Circle"
                    If Val(sWord(1)) = 5 Then sArcType = "Chain"
                ElseIf sWord(0) = "XELE" Then
                    dX = Val(sWord(1))
                ElseIf sWord(0) = "YELE" Then
                    dY = Val(sWord(1))
                ElseIf sWord(0) = "XELE1" Then
                    dX1 = Val(sWord(1))
                ElseIf sWord(0) = "YELE1" Then
                    dY1 = Val(sWord(1))
                ElseIf sWord(0) = "ZELE1" Then
                    dZ1 = Val(sWord(1))
                ElseIf sWord(0) = "XELE2" Then
                    dX4 = Val(sWord(1))
                ElseIf sWord(0) = "YELE2" Then
                    dY4 = Val(sWord(1))
                ElseIf sWord(0) = "ZELE2" Then
                    dZ3 = Val(sWord(1))
                ElseIf sWord(0) = "SWANG" Then
                    If sArcType = "Arc" Then
                        sPoint = "CounterClockwise"
                        If Val(sWord(1)) < 0 Then sPoint = "Clockwise"
                    End If
                    dGpr(1) = dX1
                    dGpr(2) = dY1
                    dGpr1(1) = dX4
                    dGpr1(2) = dY4
                    dGRef(1) = dXref
                    dGRef(2) = dYref
                    dGPt(1) = t_dXpt
                    dGPt(2) = t_dYpt
                    dXPt = t_dXpt
                    dYPt = t_dYpt
                    Call dgprj3_vb(dGpr, dGpr1, dGRef, dGPt, nLepa)
                    If sArcType <> "Arc" Then
                        ' A non-arc matches when projecting onto its end points reproduces the
                        ' foot point to 0.01.
                        If Format(dGPt(1), "0.00") = Format(t_dXpt, "0.00") And Format(dGPt(2), "0.00") = Format(t_dYpt, "0.00") Then
                            bGotArc = True
                        End If
                    End If
                    ' An arc matches when nLepa is 1 or 2, that is, when the perpendicular falls
                    ' between its end points.
                    If sArcType = "Arc" And nLepa > 0 Then
                        bGotArc = True
                    End If
                End If
            End While
            FileClose(nFil)

            If nNumRecs <= 0 Then
                ' this is a corrupt GEO file
                ChainSegmentOffsetDist = -1
                Exit Function
            End If
            ' A file with a single element is used even when it did not match.
            If bGotArc = False And nNumRecs > 1 Then
                ' non of the segments intersected the point properly
                ChainSegmentOffsetDist = -2
                Exit Function
            End If
            ' The offset size is the straight distance from the reference to the foot point; its
            ' sign is set below.
            dDX2 = (t_dXpt - dXref) * (t_dXpt - dXref)
            dDY2 = (t_dYpt - dYref) * (t_dYpt - dYref)
            dDist = dDX2 + dDY2
            dOff3 = Math.Sqrt(dDist)

            ' For an arc, a parallel chain is built at the offset distance. If any of its points
            ' lies as far from (XELE, YELE) as the reference point does, to 0.1, the offset stays
            ' positive; otherwise it turns negative.
            If sArcType = "Arc" Then
                dSign = 1.0#
                nRefPt = 1
                nLine = 2
                sMsg = "Calling chainparallel                   42"
                nLen = Len(sMsg)
                dOff3 = dOff3 * dSign
                szAliFile = gsJobPath + "TempChn.~hn"
                sAliFileTemp = "Output"
                nLenFil = Len(szAliFile)
                nRet = WriteChainSegmentGeoFile(szAliFile, strChain, sAliFileTemp, 1, dX1, dY1, dZ1, dX4, dY4, dZ3)

                szAliFileName = gsJobPath + "TempArc.~rc"
                nLenAliTemp = Len(szAliFileName)

                nRet = ChainParallel(dOff3, nRefPt, nLine, nLenFil, szAliFile, nLenAliTemp, szAliFileName, nLen, sMsg)
                If nRet >= 0 Then
                    nFil = FreeFile()
                    FileOpen(nFil, szAliFileName, OpenMode.Input)
                    sLine = ""
                    nNumPts = 0
                    dArcX = Nothing
                    dArcY = Nothing
                    dArcLen = Nothing

                    Do While Not EOF(nFil)
                        sLine = LineInput(nFil)
                        sChain = Split(sLine, ",")   'comma delimited
                        ' Only lines with exactly four fields (x, y, length, name) are kept.
                        If UBound(sChain) = 3 Then
                            ReDim Preserve dArcX(nNumPts), dArcY(nNumPts), dArcLen(nNumPts), sArcName(nNumPts)
                            dArcX(nNumPts) = CDbl(Format(Val(sChain(0)), "0.0000"))
                            dArcY(nNumPts) = CDbl(Format(Val(sChain(1)), "0.0000"))
                            dArcLen(nNumPts) = CDbl(Format(Val(sChain(2)), "0.0000"))
                            sArcName(nNumPts) = sChain(3)
                            nNumPts = nNumPts + 1
                        End If
                    Loop
                    FileClose(nFil)

                    Kill(szAliFileName)
                    Kill(szAliFile)

                    Call ComputeBearingAndDistance(1, dX, dY, dXref, dYref, dDist, dAz)

                    bGotArc = False
                    For n As Integer = 0 To nNumPts - 1
                        Call ComputeBearingAndDistance(1, dX, dY, dArcX(n), dArcY(n), dDist2, dAz)
                        If Format(dDist, "0.0") = Format(dDist2, "0.0") Then
                            bGotArc = True
                            Exit For
                        End If
                    Next
                    If Not bGotArc Then dSign = -1.0#

                Else
                    ' When ChainParallel fails, dSign stays 1 and the offset is positive.
                    MsgBox("OffsetFromArc - Could not determine the side to apply offset, Parallel Chain may be on wrong side.")
                End If
            ElseIf sArcType = "Line" Then
                dGpr(1) = dX1
                dGpr(2) = dY1
                dGpr1(1) = dX4
                dGpr1(2) = dY4
                dGRef(1) = dXref
                dGRef(2) = dYref
                ' For a line, a reference point to the left of the direction 1→2, or on it (result
                ' zero or positive), gets a negative offset. A point to the right gets a positive
                ' one.
                If dgpsid_vb(dGpr, dGpr1, dGRef) >= 0 Then
                    dSign = -1.0#
                Else
                    dSign = 1.0#
                End If
            Else
                ' dSign is still 0 here, so for other element types the offset comes back as 0.
                MsgBox("Need to add logic for a " & sArcType & " Element in routine ChainSegmentOffsetDist")
            End If

            dOff3 = dOff3 * dSign
            ' The offset is rounded to four decimals.
            dOff3 = CDbl(Format(dOff3, "0.0000"))

            nRetVal = 0
        Else
            nRetVal = -99
        End If
        dOffset = dOff3
        ChainSegmentOffsetDist = nRetVal

    End Function

    ''' <summary>
    ''' sDMS is the bearing and dOff1 the distance. Results are rounded to four decimals, and the
    ''' new point keeps the start elevation dZ1.
    ''' </summary>
    Public Sub PntAtBrngDist(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByVal dX1 As Double, ByVal dY1 As Double, ByVal dZ1 As Double, ByVal sDMS As String, ByVal dOff1 As Double)

        Dim nLen As Integer, nFil As Integer, nPnt As Integer, nLin As Integer
        Dim nLenFea As Integer, sFeat As String, dAz As Double, dDist As Double, szCalled As String
        Dim nRet As Integer
        'computing using bearing and distance
        '  project point using DMS for forward azimuth
        '  works off PNT_CONN DB Storage [.~jn]
        szCalled = "Calling ptbeardist                      42"
        nLen = Len(szCalled)
        sFeat = ""
        nLenFea = Len(sFeat)
        dAz = 0.0#  'angle in Radians
        nPnt = 0      'point to project from (ignored here)
        nFil = 0      'element type of point to project from (ignored here)
        nLin = Len(sDMS) 'length of DMS string
        dDist = dOff1
        ' The distance goes in dDist, so dOff1 is zeroed before the call.
        dOff1 = 0.0#

        nRet = ptbeardist(dX, dY, dZ, dX1, dY1, dZ1, dOff1, dAz, dDist, nPnt, nFil, nLin, sDMS, nLenFea, sFeat, nLen, szCalled)
        If nRet >= 0 Then
            dX = CDbl(Format(dX, "0.0000"))
            dY = CDbl(Format(dY, "0.0000"))
            dZ = CDbl(Format(dZ1, "0.0000"))
        End If

    End Sub

    ''' <summary>
    ''' Uses indexes 1 to Npts and does nothing when Npts is 0 or less. The caller's arrays are
    ''' shifted in place and restored. nStatus is always 0.
    ''' </summary>
    Public Sub Centroid(ByRef PolyX() As Double, ByRef PolyY() As Double, ByVal Npts As Integer, ByRef CentX As Double, ByRef CentY As Double, ByRef nStatus As Integer)
        'Procedure to find the centroid of a polygon
        '
        ' This code is based on the center of mass routine

        nStatus = 0
        If Npts > 0 Then
            Dim I As Integer
            Dim XLit As Double
            Dim YLit As Double
            XLit = 999999999.99
            YLit = 999999999.99
            For I = 1 To Npts
                If (PolyX(I) < XLit) Then XLit = PolyX(I)
                If (PolyY(I) < YLit) Then YLit = PolyY(I)
            Next I

            ' Translate polygon so it is near zero
            Dim XTrans As Double = -1.0 * XLit + 100.0
            Dim YTrans As Double = -1.0 * YLit + 100.0

            ' The shift puts the lowest x and y at 100, so all vertices and the centroid are
            ' positive for the Abs in CenterOfMass, and the cross products stay small. For
            ' example, x from 500000 to 500050 becomes 100 to 150.
            For I = 1 To Npts
                PolyX(I) += XTrans
                PolyY(I) += YTrans
            Next I

            Call CenterOfMass(PolyX, PolyY, Npts, CentX, CentY, nStatus)

            ' Translate centroid back to its original place
            CentX -= XTrans
            CentY -= YTrans

            ' Translate polygon back to its original place
            For I = 1 To Npts
                PolyX(I) -= XTrans
                PolyY(I) -= YTrans
            Next I
        End If
    End Sub
    ''' <summary>
    ''' Shoelace sum with the last vertex paired back to the first; a repeated closing vertex adds
    ''' 0. For example, (0,0), (10,0), (10,10), (0,10), (0,0) gives 100, and Abs makes winding
    ''' irrelevant.
    ''' </summary>
    Public Function PolygonArea(ByVal PolyX() As Double, ByVal PolyY() As Double, ByVal Npts As Integer) As Double
        ' Purpose: Calculates the area of any planar polygon.
        '
        ' Input Parameters:
        '    PolyX   Array containing the x-coordinates of polygon vertices
        '    PolyY   Array containing the y-coordinates of polygon vertices
        '    Npts    Number of vertices (including the closing vertex)
        '
        ' Returned Value: The area of the polygon
        '
        ' Calls: none
        '
        ' Notes: 1. The polygon needn't be regular or convex. However, the polygon
        '           must be simple (not self-intersecting).
        '        2. The points defining the polygon vertices are assumed to be in
        '           sequential order (either clockwise or counter-clockwise).
        '        3. The polygon is assumed to be closed, i.e., the last element of
        '           the PolyX and PolyY arrays must contain coordinates of the
        '           first polygon vertex.
        '
        ' Reference: Graphics Gems III, Academic Press

        Dim PArea As Double
        PArea = 0.0
        For NP As Integer = 1 To Npts
            Dim NPJ As Integer
            NPJ = NP + 1

            If NPJ > Npts Then NPJ = 1
            PArea += PolyX(NP) * PolyY(NPJ)
            PArea -= PolyY(NP) * PolyX(NPJ)
        Next NP
        PArea = PArea / 2.0
        PolygonArea = Math.Abs(PArea)
    End Function
    ''' <summary>
    ''' Cx = Σ(xi+xj)(xi·yj − xj·yi)/(6A), and likewise for y. For example, the square
    ''' (100,100)–(110,110) gives (105,105). A zero area makes Factor infinite.
    ''' </summary>
    Public Sub CenterOfMass(ByVal PolyX() As Double, ByVal PolyY() As Double, ByVal Npts As Integer, ByRef CentX As Double, ByRef CentY As Double, ByRef nStatus As Integer)
        ' The Centroid (Center of Mass) of any planar polygon.
        '
        ' Input Parameters:
        '   PolyX   Array containing the x-coordinates of polygon vertices
        '   PolyY   Array containing the y-coordinates of polygon vertices
        '   Npts    Number of vertices (including the closing vertex)
        ' Output Parameter:
        '   CentX   x coordinate of polygon's centroid
        '   CentY   y coordinate of polygon's centroid
        '
        ' Notes: 1. The polygon needn't be regular or convex. However, the polygon
        '           must be simple (not self-intersecting).
        '        2. The points defining the polygon vertices are assumed to be in
        '           sequential order (either clockwise or counter-clockwise).
        '        3. The polygon is assumed to be closed, i.e., the last element of
        '           the PolyX and PolyY arrays must contain coordinates of the
        '           first polygon vertex.
        '
        ' Reference: Graphics Gems III, Academic Press

        nStatus = 0

        Dim Area As Double = PolygonArea(PolyX, PolyY, Npts)
        Dim TempX As Double = 0.0
        Dim TempY As Double = 0.0
        For NP As Integer = 1 To Npts
            Dim NPJ As Integer
            NPJ = NP + 1
            If NPJ > Npts Then NPJ = 1
            Dim Value As Double
            Value = PolyX(NP) * PolyY(NPJ) - PolyX(NPJ) * PolyY(NP)
            TempX += (PolyX(NP) + PolyX(NPJ)) * Value
            TempY += (PolyY(NP) + PolyY(NPJ)) * Value
        Next NP
        Area *= 6.0

        Dim Factor As Double
        Factor = 1.0 / Area
        TempX *= Factor
        TempY *= Factor

        ' Abs on the signed sums, divided by the unsigned area from PolygonArea, gives the right
        ' centroid for either winding only while the centroid has positive coordinates. Centroid
        ' shifts every vertex to at least 100 to keep it so.
        CentX = Math.Abs(TempX)
        CentY = Math.Abs(TempY)
    End Sub


End Module
