' Reads and writes the point table and chain segment arrays held in module-wide state, and turns a
' horizontal alignment file into chain sections. FindPoint and FindPoint_AtXY search the point
' arrays by name or by rounded coordinates. AddPoint uses FindPoint to choose between overwriting
' and inserting, then updates the drawing bounds, the undo list and the next point number.
' CreateNewChain fills chain segment slots from a list of point names, and CreateLineSegmentChain
' wraps it for two points. While an overlay is loaded (numprojover or numasciiover nonzero), the
' project's points and segments come first, so searches stop at projXYZ and new items go directly
' after the project's ones. PointWithinPolygon relies on Y_SlpInt and PtDist for its edge crossing
' test.
Imports System.IO

Partial Module Module1

#Region "Updated Module Variable Declarations"


#End Region

    ''' <summary>
    ''' Converts the alignment file registered under strFile into "[ChainN:k]" sections, one per
    ''' tangent or curve record, and writes them to strFileName. nElem is the N in every header and
    ''' k counts up from 1. An strOption of "Append" adds to an existing output file, and any other
    ''' value replaces it. If the index or the input file cannot be found, a message is shown and
    ''' the function exits before any file is opened.
    ''' </summary>
    Public Function WriteHAGeoFile(ByVal strFileName As String, ByVal strFile As String, ByVal strOption As String, ByVal nElem As Integer) As Integer

        Dim dNewAngle, dNewDist, dTanX, dTanY, dCurveLength As Double
        Dim dCurveStartX, dCurveStartY, dCurveEndX, dCurveEndY, dRadius As Double
        Dim dXI, dYI, dStartI, dStartX, dStartY As Double
        Dim dEndI As Double
        Dim iAlignmentIndex As Integer
        Dim fldelem As Short
        Dim minstr, filename, alignName As String
        Dim sstrarray(0), alignLine As String
        Dim outfldelem As Short
        Dim ctr, iSEG, numPIs, iClockWise As Integer
        Dim elemnum As Short

        ' Any runtime error jumps to the handler at the end, which closes both file numbers before
        ' leaving.
        On Error GoTo WriteHAGeoFile_Err

        iAlignmentIndex = FindHAIndex(strFile)
        If iAlignmentIndex <= 0 Then
            MsgBox("Error retrieving Index for Alignment file: " + strFile)
            Exit Function
        End If

        alignName = ""

        fldelem = FreeFile()
        ' The input path joins the stored folder and file name for that index, and Dir$ returns an
        ' empty string when no such file exists.
        filename = gsHAPath(iAlignmentIndex) + gsHAName(iAlignmentIndex)
        If Dir$(filename) <> "" Then
            FileOpen(fldelem, filename, OpenMode.Input)
        Else
            MsgBox("Error retrieving Alignment file: " + strFile)
            Exit Function
        End If

        ' Switching the drive and folder to the job path makes a relative strFileName land in the
        ' job folder.
        ChDrive(Mid$(gsJobPath, 1, 1))
        ChDir((gsJobPath))
        outfldelem = FreeFile()
        If (strOption = "Append") Then
            FileOpen(outfldelem, strFileName, OpenMode.Append)
        Else
            FileOpen(outfldelem, strFileName, OpenMode.Output)
        End If

        ctr = 1
        numPIs = 0
        minstr = ""

        ' Each line is split on commas into sstrarray, whose fields are used from index 1. elemnum
        ' is the field count, and it is checked before any field past 4 is read, so short records
        ' are skipped through Cont.
        While (Not EOF(fldelem))
            alignLine = LineInput(fldelem)
            elemnum = ParseString(sstrarray, alignLine, ",")
            sstrarray(1) = CWBUtil.EliminateSpaces(sstrarray(1), "LeadTrailing")
            ' For a header such as "Alignment = Main", removing all spaces gives "Alignment=Main",
            ' and Mid from character 11 then yields "Main", the name used in the size warning.
            If (Left$(sstrarray(1), 9) = "Alignment") Then
                sstrarray(1) = CWBUtil.EliminateSpaces(sstrarray(1), "EntireString")
                alignName = Mid$(sstrarray(1), 11)
            ElseIf (sstrarray(1) = "Align") Then
                sstrarray(2) = CWBUtil.EliminateSpaces(sstrarray(2), "LeadTrailing")
                ' Every Align record needs at least the type and the X and Y in fields 3 and 4.
                If elemnum < 4 Then GoTo Cont
                dXI = Val(sstrarray(3))
                dYI = Val(sstrarray(4))
                ' Only the first PI fills dStartI and dEndI, while every PI overwrites dStartX and
                ' dStartY, so after the loop these hold the last PI read.
                If sstrarray(2) = "PI" Then
                    If (numPIs <= 0) Then
                        dStartI = dXI
                        dEndI = dYI
                    End If
                    dStartX = dXI
                    dStartY = dYI
                    numPIs = numPIs + 1
                ElseIf sstrarray(2) = "Tangent" Then
                    ' A tangent record runs from the point in fields 3-4 to the end point in
                    ' fields 5-6. Flag 4 is passed to ComputeBearingAndDistance, and its angle
                    ' output becomes AZRAD.
                    If elemnum < 6 Then GoTo Cont
                    dTanX = Val(sstrarray(5))
                    dTanY = Val(sstrarray(6))
                    iClockWise = 4
                    Call CWBUtil.ComputeBearingAndDistance(iClockWise, dXI, dYI, dTanX, dTanY, dNewDist, dNewAngle)
                    ' Type 3 sections carry CSYMB L, the start point twice (XELE and XELE1) and
                    ' zero STANG and SWANG, and elevations are written as 0.
                    PrintLine(outfldelem, "[Chain" & nElem & ":" & ctr & "]")
                    PrintLine(outfldelem, "Type=" + "3")
                    PrintLine(outfldelem, "XELE=" & dXI)
                    PrintLine(outfldelem, "YELE=" & dYI)
                    PrintLine(outfldelem, "XELE1=" & dXI)
                    PrintLine(outfldelem, "YELE1=" & dYI)
                    PrintLine(outfldelem, "ZELE1=" & 0)
                    PrintLine(outfldelem, "XELE2=" & dTanX)
                    PrintLine(outfldelem, "YELE2=" & dTanY)
                    PrintLine(outfldelem, "ZELE2=" & 0)
                    PrintLine(outfldelem, "AZRAD=" & dNewAngle)
                    PrintLine(outfldelem, "STANG=" & 0)
                    PrintLine(outfldelem, "SWANG=" & 0)
                    PrintLine(outfldelem, "CSYMB=" & "L")
                    PrintLine(outfldelem, "PROFFLAG=" & "0")
                    ' ctr numbers the sections in the order they are written and is shared by
                    ' tangents, curves and the closing line.
                    ctr = ctr + 1

                ElseIf sstrarray(2) = "Curve" Then
                    ' A curve record needs 11 fields. Fields 5-6 become XELE2/YELE2, 7-8 are the
                    ' curve start written as XELE/YELE, 9 is the radius, and 10-11 are the values
                    ' passed to dgpcsw_vb.
                    If elemnum < 11 Then GoTo Cont
                    dTanX = Val(sstrarray(5))
                    dTanY = Val(sstrarray(6))
                    dCurveStartX = Val(sstrarray(7))
                    dCurveStartY = Val(sstrarray(8))
                    dRadius = Val(sstrarray(9))
                    dCurveEndX = Val(sstrarray(10))
                    dCurveEndY = Val(sstrarray(11))
                    ' The sign of the radius picks the flag passed on: a negative radius gives 0,
                    ' and zero or positive gives 1.
                    iSEG = 1
                    If dRadius < 0.0 Then iSEG = 0
                    Call CWBUtil.dgpcsw_vb(dCurveEndX, dCurveEndY, iSEG, dCurveLength)
                    PrintLine(outfldelem, "[Chain" & nElem & ":" & ctr & "]")
                    ' Type 2 sections carry CSYMB A, the radius in AZRAD, field 10 in STANG and
                    ' the length returned by dgpcsw_vb in SWANG.
                    PrintLine(outfldelem, "Type=" + "2")
                    PrintLine(outfldelem, "XELE=" & dCurveStartX)
                    PrintLine(outfldelem, "YELE=" & dCurveStartY)
                    PrintLine(outfldelem, "XELE1=" & dXI)
                    PrintLine(outfldelem, "YELE1=" & dYI)
                    PrintLine(outfldelem, "ZELE1=" & 0)
                    PrintLine(outfldelem, "XELE2=" & dTanX)
                    PrintLine(outfldelem, "YELE2=" & dTanY)
                    PrintLine(outfldelem, "ZELE2=" & 0)
                    PrintLine(outfldelem, "AZRAD=" & dRadius)
                    PrintLine(outfldelem, "STANG=" & dCurveEndX)
                    PrintLine(outfldelem, "SWANG=" & dCurveLength)
                    PrintLine(outfldelem, "CSYMB=" & "A")
                    PrintLine(outfldelem, "PROFFLAG=" & "0")
                    ctr = ctr + 1
                End If

            End If
Cont:
        End While

        ' dTanX and dTanY hold fields 5-6 of the last tangent or curve record, and dStartX/dStartY
        ' hold the last PI. If they differ by more than 0.05 in X or Y, one more type 3 section
        ' joins them. For example, an end at (100.00, 200.00) and a PI at (100.03, 200.10) differ
        ' by 0.10 in Y, so the closing line is written.
        If System.Math.Abs(dTanX - dStartX) > 0.05 Or System.Math.Abs(dTanY - dStartY) > 0.05 Then
            iClockWise = 4
            Call CWBUtil.ComputeBearingAndDistance(iClockWise, dTanX, dTanY, dStartX, dStartY, dNewDist, dNewAngle)
            PrintLine(outfldelem, "[Chain" & nElem & ":" & ctr & "]")
            PrintLine(outfldelem, "Type=" + "3")
            PrintLine(outfldelem, "XELE=" & dTanX)
            PrintLine(outfldelem, "YELE=" & dTanY)
            PrintLine(outfldelem, "XELE1=" & dTanX)
            PrintLine(outfldelem, "YELE1=" & dTanY)
            PrintLine(outfldelem, "ZELE1=" & 0)
            PrintLine(outfldelem, "XELE2=" & dStartX)
            PrintLine(outfldelem, "YELE2=" & dStartY)
            PrintLine(outfldelem, "ZELE2=" & 0)
            PrintLine(outfldelem, "AZRAD=" & dNewAngle)
            PrintLine(outfldelem, "STANG=" & 0)
            PrintLine(outfldelem, "SWANG=" & 0)
            PrintLine(outfldelem, "CSYMB=" & "L")
            PrintLine(outfldelem, "PROFFLAG=" & "0")
            ctr = ctr + 1
        End If

        ' The message is shown once ctr reaches MAX_Chain_Elems, and the sections already written
        ' stay in the output.
        If ctr >= MAX_Chain_Elems Then MsgBox("Alignment " & alignName & " has exceeded the maximum structure size.  The process is continuing with the truncated structure.")

WriteHAGeoFile_Exit:

        FileClose(fldelem)
        FileClose(outfldelem)
        Exit Function

WriteHAGeoFile_Err:

        FileClose(fldelem)
        FileClose(outfldelem)
        Exit Function

    End Function

    ''' <summary>
    ''' Looks up a point by exact name among indices 1 to nXYZ, or only 1 to projXYZ while an
    ''' overlay is loaded, and stops at the first match. On a hit, the coordinates and index are
    ''' returned through the ByRef arguments. On a miss, or for an empty name, the result is False
    ''' with lIndex -1 and zero coordinates.
    ''' </summary>
    Public Function FindPoint(ByVal strPntID As String, ByVal bDisplay As Boolean, ByRef lIndex As Integer, ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double) As Boolean

        Dim bFound As Boolean
        Dim lLoop As Integer
        Dim indexArray As New ArrayList

        bFound = False
        dX = 0.0 : dY = 0.0 : dZ = 0.0
        lIndex = -1

        Dim searchEndIndex As Integer
        searchEndIndex = nXYZ
        If numprojover <> 0 Or numasciiover <> 0 Then searchEndIndex = projXYZ

        If Len(strPntID) > 0 Then
            For lLoop = 1 To searchEndIndex

                If strPntID = gsXYZName(lLoop) Then

                    dX = gfXYZEasting(lLoop)
                    dY = gfXYZNorthing(lLoop)
                    dZ = gfXYZElevation(lLoop)
                    bFound = True

                    ' With bDisplay set, display mode 0 turns the point fully on with 255, and any
                    ' other mode ORs in the two nDisplayStatus entries for the active window. A
                    ' negative display value is left unchanged in both cases.
                    If bDisplay Then
                        If gDisplayViewMode = 0 Then

                            If gsXYZDisplay(lLoop) >= 0 Then
                                gsXYZDisplay(lLoop) = 255
                            End If

                        Else    ' Reset the display bits for the current alignment

                            If gsXYZDisplay(lLoop) >= 0 Then
                                gsXYZDisplay(lLoop) = gsXYZDisplay(lLoop) Or nDisplayStatus((nActiveWindow - 1)) Or nDisplayStatus((nActiveWindow + 3))

                            End If
                        End If
                    End If
                    lIndex = lLoop
                    Exit For

                End If
            Next
        End If

        FindPoint = bFound
    End Function

    ''' <summary>
    ''' Collects every point whose easting and northing match dX and dY after formatting to four
    ''' decimals, so 10.00001 and 9.99998 both compare as "10.0000". Matching names and elevations
    ''' go into zero-based arrays that grow one slot per hit, and lNumPnts holds the count. With no
    ''' match, both arrays stay Nothing and False is returned.
    ''' </summary>
    Public Function FindPoint_AtXY(ByVal dX As Double, ByVal dY As Double, ByRef lNumPnts As Integer, ByRef strPntID() As String, ByRef dZ() As Double) As Boolean

        Dim lLoop As Integer
        Dim testX, testY, origX, origY As String

        Dim searchEndIndex As Integer
        searchEndIndex = nXYZ
        If numprojover <> 0 Or numasciiover <> 0 Then searchEndIndex = projXYZ

        lNumPnts = 0
        strPntID = Nothing
        dZ = Nothing
        origX = CStr(Format(dX, "0.0000"))
        origY = CStr(Format(dY, "0.0000"))

        For lLoop = 1 To searchEndIndex
            testX = CStr(Format(gfXYZEasting(lLoop), "0.0000"))
            testY = CStr(Format(gfXYZNorthing(lLoop), "0.0000"))

            If origX = testX And origY = testY Then

                ReDim Preserve strPntID(lNumPnts)
                ReDim Preserve dZ(lNumPnts)
                dZ(lNumPnts) = gfXYZElevation(lLoop)
                strPntID(lNumPnts) = gsXYZName(lLoop)
                lNumPnts = lNumPnts + 1

            End If
        Next


        FindPoint_AtXY = False
        If lNumPnts > 0 Then FindPoint_AtXY = True

    End Function

    ''' <summary>
    ''' Adds a point, or rewrites it in place when the name exists and bAllowOverwrite is set. The
    ''' result is the array index used, or 0 when a check fails and a message is shown. The limit
    ''' check uses nXYZ, so 50000 stored points block further additions even for an overwrite.
    ''' </summary>
    Public Function AddPoint(ByVal strPointID As String, ByVal strPointCode As String, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal strFeature As String, ByVal bAllowOverwrite As Boolean, ByVal strPDTagValue As String) As Integer

        Dim bOverwrite As Boolean
        Dim lFound, ctr, destindex As Integer
        Dim dFoundX, dFoundY, dFoundZ As Double
        Dim lloop As Integer
        Dim strPntPrefix As String
        Dim pntNum As Integer

        bOverwrite = False
        AddPoint = 0

        If Len(strPointCode) <= 0 Then
            MsgBox("Must define the Point Code - Point/P or Curve/C.")
        Else
            If nXYZ >= 50000 Then
                MsgBox("Hit the maximum limit of 50000 points - need to consolidate the point file")
            Else
                destindex = -1
                If Len(strPointID) <= 0 Then
                    MsgBox("Must have a point number defined.")
                Else
                    'check to see if already exists
                    lFound = FindPoint(strPointID, False, destindex, dFoundX, dFoundY, dFoundZ)
                    If lFound <> 0 And Not bAllowOverwrite Then
                        MsgBox("Point already exists - cannot add the point.")
                    Else
                        If lFound <> 0 Then bOverwrite = True

                        If destindex < 0 Then

                            nXYZ = nXYZ + 1

                            ' With an overlay loaded, the new point goes directly after the
                            ' project's points: projXYZ grows by one and every later entry is
                            ' copied up one slot, working from the top down. For example, with 6
                            ' project points and 4 overlay points, the overlay moves from 7-10 to
                            ' 8-11 and the new point takes index 7.
                            If projXYZ > 0 And (numprojover <> 0 Or numasciiover <> 0) Then
                                projXYZ = projXYZ + 1
                                destindex = projXYZ

                                For ctr = nXYZ To projXYZ Step -1

                                    gfXYZNorthing(ctr) = gfXYZNorthing(ctr - 1)
                                    gfXYZEasting(ctr) = gfXYZEasting(ctr - 1)
                                    gfXYZElevation(ctr) = gfXYZElevation(ctr - 1)
                                    gsXYZFE(ctr) = gsXYZFE(ctr - 1)
                                    gsXYZGM(ctr) = gsXYZGM(ctr - 1)

                                    gsXYZPointColor(ctr) = gsXYZPointColor(ctr - 1)
                                    gsXYZSymbol(ctr) = gsXYZSymbol(ctr - 1)
                                    gsXYZSymbolSize(ctr) = gsXYZSymbolSize(ctr - 1)
                                    gsXYZTextColor(ctr) = gsXYZTextColor(ctr - 1)
                                    gsXYZFont(ctr) = gsXYZFont(ctr - 1)
                                    gsXYZFontSize(ctr) = gsXYZFontSize(ctr - 1)
                                    gsXYZPD(ctr) = gsXYZPD(ctr - 1)
                                    gsXYZDisplay(ctr) = gsXYZDisplay(ctr - 1)
                                    gsXYZAttrib(ctr) = gsXYZAttrib(ctr - 1)
                                    gsXYZUseCurrent(ctr) = gsXYZUseCurrent(ctr - 1)
                                    gsXYZName(ctr) = gsXYZName(ctr - 1)

                                Next

                                ' The slot still holds the style values copied from its neighbour,
                                ' so they are cleared before the new point's fields are set.
                                gsXYZPointColor(destindex) = Nothing
                                gsXYZSymbol(destindex) = Nothing
                                gsXYZSymbolSize(destindex) = Nothing
                                gsXYZTextColor(destindex) = Nothing
                                gsXYZFont(destindex) = Nothing
                                gsXYZFontSize(destindex) = Nothing
                                gsXYZDisplay(destindex) = Nothing
                                gsXYZAttrib(destindex) = Nothing
                                gsXYZUseCurrent(destindex) = Nothing


                                ' Overlay chain segments store point indices, and every overlay
                                ' point has just moved up one slot, so both ends of each segment
                                ' after projOBSsegcnt are raised by one.
                                For lloop = projOBSsegcnt + 1 To OBSsegcnt
                                    OBSint(lloop, 1) = OBSint(lloop, 1) + 1
                                    OBSint(lloop, 2) = OBSint(lloop, 2) + 1
                                Next

                            Else
                                ' Without an overlay, or while projXYZ is 0, the point is appended
                                ' at the new nXYZ.
                                destindex = nXYZ
                            End If

                        End If

                        gsXYZName(destindex) = strPointID
                        gfXYZNorthing(destindex) = dY
                        gfXYZEasting(destindex) = dX
                        gfXYZElevation(destindex) = dZ
                        gsXYZFE(destindex) = strFeature

                        If gDisplayViewMode = 0 Then
                            gsXYZDisplay(destindex) = 255
                        Else    ' Reset the display bits for the current alignment
                            gsXYZDisplay(destindex) = gsXYZDisplay(destindex) Or nDisplayStatus((nActiveWindow - 1)) Or nDisplayStatus((nActiveWindow + 3))

                        End If
                        gsXYZGM(destindex) = strPointCode
                        gsXYZPD(destindex) = UCase(strPDTagValue)
                        ' An empty attribute string is given "+", while an overwritten point keeps
                        ' its existing one.
                        If Len(gsXYZAttrib(destindex)) <= 0 Then gsXYZAttrib(destindex) = "+"

                        If Len(strFeature) > 0 And (strFeature <> "NONE") Then UpdatePointAttributes(strPointID, strFeature, dY, dX, dZ, strPointCode)

                        ' Define Boundary of All Drawing
                        Dim tempMaxE = maxE
                        Dim tempMaxN = maxN
                        Dim tempMaxZ = maxZ
                        Dim tempMinE = minE
                        Dim tempMinN = minN
                        Dim tempMinZ = minZ

                        ' Easting and northing widen the bounds only when both are nonzero, and
                        ' elevation only when it is not NULL_ELEVATION, so unset values do not
                        ' stretch the drawing extent.
                        If gfXYZEasting(destindex) <> 0 And gfXYZNorthing(destindex) <> 0 Then
                            If gfXYZEasting(destindex) > maxE Then maxE = gfXYZEasting(destindex)
                            If gfXYZNorthing(destindex) > maxN Then maxN = gfXYZNorthing(destindex)
                            If gfXYZEasting(destindex) < minE Then minE = gfXYZEasting(destindex)
                            If gfXYZNorthing(destindex) < minN Then minN = gfXYZNorthing(destindex)
                        End If
                        If gfXYZElevation(destindex) <> NULL_ELEVATION Then
                            If gfXYZElevation(destindex) > maxZ Then maxZ = gfXYZElevation(destindex)
                            If gfXYZElevation(destindex) < minZ Then minZ = gfXYZElevation(destindex)
                        End If

                        ' The saved copies show whether any bound moved, and only then is each
                        ' open view given the new real-world extent.
                        If (Not tempMaxE = maxE) Or (Not tempMinE = minE) Or (Not tempMaxN = maxN) _
                           Or (Not tempMinN = minN) Or (Not tempMaxZ = maxZ) Or (Not tempMinZ = minZ) Then
                            For lloop = 1 To View.MaxDrawWin
                                If Not (View(lloop) Is Nothing) Then
                                    View(lloop).CWBSetRealWorldBounds(minE, minN, minZ, maxE, maxN, maxZ)
                                End If
                            Next
                        End If

                        gbSaveXYZFile = True
                        AddPoint = destindex

                        ' The undo entry records the index, and the redraw follows so the point
                        ' appears at once.
                        AddCommandToUndo("AddPoint", destindex)
                        Call ReDraw(0)

                        strPntPrefix = ""    'defined in proc GetPrefixAndNumber
                        pntNum = 0
                        ' The name is split into prefix and number so that the next suggested
                        ' point number follows this prefix.
                        Call GetPrefixAndNumber(strPointID, strPntPrefix, pntNum)
                        Call SetNextPointNumber(strPntPrefix)

                    End If
                End If

            End If
        End If

    End Function

    ''' <summary>
    ''' Adds a chain through the comma-separated points of sPointList: one segment per pair of
    ''' neighbouring points, after the last segment (after the project's segments while an
    ''' overlay is open), shown and styled from its feature code as UpdateChainAttributes does.
    ''' A name that is no point becomes a gap (index 0), as in frmChainEditor.UndoEditChain.
    ''' bAddUndo records the "CreateChain" undo entry; the tools that first ask whether to keep
    ''' the chain pass False and record it themselves once it is kept.
    ''' </summary>
    Public Function CreateNewChain(ByVal sChainID As String, ByVal sFeatureCode As String, ByVal sPointList As String, ByVal sTags As String, ByVal bAddUndo As Boolean) As Boolean
        Dim sPoints() As String
        Dim nNumPts, nStart, nSegs, i As Integer
        Dim sPrefix As String
        Dim nNum As Integer

        ReDim sPoints(0)
        ' ParseString fills sPoints from index 1 and returns the count, so "P1,P2,P3" gives three
        ' names and two segments, P1-P2 and P2-P3.
        nNumPts = ParseString(sPoints, sPointList, ",")
        CreateNewChain = False
        If nNumPts < 2 Then
            MsgBox("Two or more points must be given for a chain.")
            Exit Function
        End If

        nSegs = nNumPts - 1
        ' Without an overlay, the segments follow the last of total_obs_segments; with one, they
        ' go right after projOBSsegcnt, ahead of the overlay's segments. InsertChainSegments runs
        ' before the loop, so these slots are filled only after it has run.
        nStart = total_obs_segments + 1
        If numprojover <> 0 Or numasciiover <> 0 Then nStart = projOBSsegcnt + 1
        InsertChainSegments(nStart, nSegs)

        For i = 0 To nSegs - 1
            ' Each segment's two point indices come from neighbouring names, and any negative
            ' lookup result is stored as 0.
            OBSint(nStart + i, 1) = Math.Max(FindPointIndex(Trim(sPoints(i + 1))), 0)
            OBSint(nStart + i, 2) = Math.Max(FindPointIndex(Trim(sPoints(i + 2))), 0)
            OBStag(nStart + i, 0) = sFeatureCode
            OBStag(nStart + i, 1) = sChainID
            OBStag(nStart + i, 2) = sTags
            ' No figure type or description yet, as ReadOBS leaves them for a header without them.
            OBSAttribZone(nStart + i) = ""
            OBSDescription(nStart + i) = ""
            ' Colour -1 draws the chain with the current or processor chain settings until
            ' UpdateChainAttributes finds its feature code.
            OBSColor(nStart + i) = -1
            OBSLineStyle(nStart + i) = 0
            OBSLineWeight(nStart + i) = 0
            OBSUseCurrent(nStart + i) = 0
            OBSDisplay(nStart + i) = 0
        Next i
        ' Called once, after every segment holds its feature code and ID, so one lookup styles the
        ' whole chain.
        UpdateChainAttributes(sChainID, sFeatureCode)

        gbSaveOBSFile = True
        If bAddUndo Then AddCommandToUndo("CreateChain", nStart)

        sPrefix = ""
        ' The chain ID's prefix sets the next suggested chain number, as AddPoint does for points.
        Call GetPrefixAndNumber(sChainID, sPrefix, nNum)
        Call SetNextChainNumber(sPrefix)
        CreateNewChain = True
    End Function

    ''' <summary>
    ''' A two-point chain from sPointID1 to sPointID2; returns its segment index, or 0 when it
    ''' could not be made.
    ''' </summary>
    Public Function CreateLineSegmentChain(ByVal sChainID As String, ByVal sFeatureCode As String, ByVal sPointID1 As String, ByVal sPointID2 As String, ByVal sTags As String) As Integer
        ' The result stays 0 when CreateNewChain rejects the list; otherwise the index comes from
        ' looking up the chain ID again.
        If CreateNewChain(sChainID, sFeatureCode, sPointID1 & "," & sPointID2, sTags, True) Then
            CreateLineSegmentChain = FindChainIndex(sChainID)
        End If
    End Function

    ''' <summary>
    ''' Rewrites the file with every null character removed, and leaves it alone when it does not
    ''' exist. Non-null characters fill the buffer from index 0 in order, and only the first lRWCnt
    ''' of them are written back. For "A", null, "B", the buffer keeps "A" and "B" and the file
    ''' becomes "AB".
    ''' </summary>
    Public Sub GetRidOfNulls(ByVal strFileName As String)

        Dim fVBFSr As StreamReader
        Dim fVBFSr2 As StreamReader
        Dim fVBFSw As StreamWriter
        Dim lRWCnt, lTotalChars, i As Long
        Dim cDelimited_File_Data() As Char

        If Not My.Computer.FileSystem.FileExists(strFileName) Then Exit Sub

        fVBFSr = New StreamReader(strFileName)
        fVBFSr2 = New StreamReader(strFileName)

        ' A second reader only measures the text. ReDim with an upper bound of lTotalChars gives
        ' lTotalChars + 1 slots, and index lTotalChars is the spare one.
        lTotalChars = fVBFSr2.ReadToEnd.Length
        ReDim cDelimited_File_Data(lTotalChars)
        fVBFSr2.Close()
        fVBFSr2.Dispose()
        fVBFSr2 = Nothing

        ' Peek returns -1 at end of file and 0 for a null character. A null is read into the spare
        ' last slot, so it is consumed but never counted or written.
        While fVBFSr.Peek <> -1
            If fVBFSr.Peek() <> 0 Then
                fVBFSr.ReadBlock(cDelimited_File_Data, lRWCnt, 1)
                lRWCnt = lRWCnt + 1
            Else
                fVBFSr.ReadBlock(cDelimited_File_Data, lTotalChars, 1)
            End If
        End While
        fVBFSr.Close()
        fVBFSr = Nothing


        ' The StreamWriter replaces the file's contents, writing one character at a time from the
        ' kept part of the buffer.
        fVBFSw = New StreamWriter(strFileName)

        For i = 0 To lRWCnt - 1
            fVBFSw.Write(cDelimited_File_Data(i))
        Next i
        fVBFSw.Close()
        fVBFSw = Nothing

    End Sub

    Public Sub DisplayActiveSurfaceName(ByVal surfaceName As String)

        'Display the active surface name
        Dim sSurface As String = "Active Surface: " & surfaceName
        ' Status bar item 3, the fourth panel, shows the text.
        View.StatusBar1.Items(3).Text = sSurface

    End Sub

    '
    '   Function PointWithinPolygon
    '   ---------------------------
    '   checks if the point x,y is within a polygon defined by dPolyX and dPolyY points
    '
    Public Function PointWithinPolygon(ByVal dXVal As Double, ByVal dYVal As Double, ByVal dPolyX() As Double, ByVal dPolyY() As Double, ByVal Npts As Integer) As Boolean

        '   Checks to see if an XY pair falls within a polygon (3-sided or greater)
        Dim j1, j2 As Integer
        Dim iCounter As Integer
        Dim Distance3 As Double
        Dim dYPoint_OnSlope, Junk1 As Double

        ' Casts a ray from the point toward larger Y and counts the polygon edges it crosses, and
        ' an odd count means inside. Vertices are read from indices 1 to Npts, with the last one
        ' joined back to vertex 1.
        iCounter = 0
        dYPoint_OnSlope = 0.0
        Junk1 = dXVal

        For j1 = 1 To Npts
            j2 = j1 + 1
            If j2 > Npts Then
                j2 = 1
            End If

            ' The Xor keeps only edges with exactly one end to the right of dXVal, so vertical
            ' edges and edges wholly to one side never reach Y_SlpInt.
            If dPolyX(j1) > (dXVal - 0.0) Xor dPolyX(j2) > (dXVal + 0.0) Then
                dYPoint_OnSlope = Y_SlpInt(dXVal, dPolyX(j1), dPolyY(j1), dPolyX(j2), dPolyY(j2))

                ' A crossing counts only above the point, and only when its distance from each end
                ' is less than the edge length, which places it within the edge.
                If dYPoint_OnSlope > (dYVal - 0.0) Then
                    Distance3 = PtDist(dPolyX(j1), dPolyY(j1), dPolyX(j2), dPolyY(j2))

                    If Distance3 > (PtDist(dPolyX(j1), dPolyY(j1), Junk1, dYPoint_OnSlope)) - 0.0 Then
                        If Distance3 > (PtDist((dPolyX(j2)), dPolyY(j2), Junk1, dYPoint_OnSlope)) + 0.0 Then
                            iCounter = iCounter + 1
                        End If
                    End If
                End If
            End If
        Next

        ' For the square (0,0), (10,0), (10,10), (0,10) and the point (5,5), only the top edge
        ' straddles x = 5 with its crossing above the point, at y = 10. The count is 1, so the
        ' result is True.
        If (iCounter Mod 2) Then
            PointWithinPolygon = True
        Else
            PointWithinPolygon = False
        End If


    End Function

    ''' <summary>
    ''' Evaluates the line through the two points at dXVal, using the slope (p2Y - p1Y)/(p2X - p1X)
    ''' and the intercept (p1Y*p2X - p1X*p2Y)/(p2X - p1X). For (0,0) and (10,10) at x = 4, this
    ''' gives slope 1, intercept 0 and result 4.
    ''' </summary>
    Public Function Y_SlpInt(ByVal dXVal As Double, ByVal p1X As Double, ByVal p1Y As Double, ByVal p2X As Double, ByVal p2Y As Double) As Double

        '   Given two points, compute the y-intercept, determine the slope, then
        '   compute the Y value that lies upon the input x-value
        Dim dSlope_A, dSlope_B As Double
        Dim Temp_A, Temp_B As Double

        Temp_A = p2X - p1X
        Temp_B = p2Y - p1Y

        ' When both X values are equal the line is vertical, so slope and intercept are set to
        ' zero and the result is 0 rather than a division by zero.
        If Temp_A <> 0.0 Then
            dSlope_A = (p2Y - p1Y) / (p2X - p1X)
            dSlope_B = ((p1Y * p2X) - (p1X * p2Y)) / (p2X - p1X)
        Else
            dSlope_A = 0.0
            dSlope_B = 0.0
        End If

        Y_SlpInt = (dSlope_A * dXVal) + dSlope_B

    End Function

    ''' <summary>
    ''' Straight-line distance between the two points, so (0,0) to (3,4) gives 5.
    ''' </summary>
    Public Function PtDist(ByVal p1X As Double, ByVal p1Y As Double, ByVal p2X As Double, ByVal p2Y As Double) As Double

        PtDist = Math.Sqrt(((p2Y - p1Y) * (p2Y - p1Y)) + ((p2X - p1X) * (p2X - p1X)))
    End Function

End Module
