Option Strict Off
Option Explicit On

Partial Public Class frmTransformPointsAndAlignments
    Inherits System.Windows.Forms.Form

#Region "Moved Subs"

#Region "Moveable Fence"

    ''' <summary>
    ''' Builds a closed rectangle reaching dTol either side of the segment PT1–PT2, writes it as an
    ''' .AGE file, draws it in every open view, then collects and highlights the points inside it
    ''' into se.
    ''' </summary>
    Sub CreateMovableFence(ByVal dPT1x As Double, ByVal dPT1y As Double, ByVal dPT2x As Double, ByVal dPT2y As Double, ByVal dTol As Double, ByRef se As SelectedElement)
        Dim bInSec As Boolean
        Dim dUpstreamE(), dUpstreamN() As Double
        Dim dBrng, dDist As Double
        Dim nFile, nPt, nPts As Integer
        Dim sTmp, sHdr As String
        Dim sLocalAgeFilename As String
        Dim ptNums() As Integer
        Dim MovableFence As Integer
        Dim nDragwinG As Integer
        Dim offsetBrng As Double
        Dim nFoundPts As Integer = 0
        Dim defaultvalue As Double = -100

        View.StatusBar1.Items(1).Text = "Creating Moveable Fence..."
        '=======================================================================================
        'Compute points to be the four corners of the Moveable Fence Boundary

        'Create four corners for the Moveable Fence Boundary PolyLine
        ComputeBearingAndDistance(1, dPT1x, dPT1y, dPT2x, dPT2y, dDist, dBrng)

        ' Corner arrays are 1-based: index 0 is never filled, and each ReDim Preserve grows the
        ' arrays so the index matches the corner number.
        nPts = 1
        ReDim Preserve dUpstreamE(nPts), dUpstreamN(nPts)

        'Need to compute new coords at operator selected distance from the first point
        offsetBrng = dBrng + 1.5707963267949
        ' 1.5707963267949 is pi/2, so this corner lies square to the line, dTol from the first
        ' point.
        ComputeBearingAndDistance(2, dPT1x, dPT1y, dUpstreamE(nPts), dUpstreamN(nPts), dTol, offsetBrng)

        nPts = 2
        ReDim Preserve dUpstreamE(nPts), dUpstreamN(nPts)
        'Need to compute new coords at operator selected distance from the second point
        offsetBrng = dBrng + 1.5707963267949
        ComputeBearingAndDistance(2, dPT2x, dPT2y, dUpstreamE(nPts), dUpstreamN(nPts), dTol, offsetBrng)

        ' Corners run PT1 side A, PT2 side A, PT2 side B, PT1 side B, so the edges trace the
        ' perimeter without crossing; another order would make a bowtie that PointWithinPolygon
        ' would misjudge.
        nPts = 3
        ReDim Preserve dUpstreamE(nPts), dUpstreamN(nPts)
        'Need to compute new coords at operator selected distance from the second point
        offsetBrng = dBrng - 1.5707963267949
        ComputeBearingAndDistance(2, dPT2x, dPT2y, dUpstreamE(nPts), dUpstreamN(nPts), dTol, offsetBrng)

        nPts = 4
        ReDim Preserve dUpstreamE(nPts), dUpstreamN(nPts)
        'Need to compute new coords at operator selected distance from the first point
        offsetBrng = dBrng - 1.5707963267949
        ComputeBearingAndDistance(2, dPT1x, dPT1y, dUpstreamE(nPts), dUpstreamN(nPts), dTol, offsetBrng)

        ' A fifth vertex repeating the first closes the ring; PointWithinPolygon is given all five
        ' with nPts = 5.
        nPts = 5
        ReDim Preserve dUpstreamE(nPts), dUpstreamN(nPts)
        dUpstreamE(nPts) = dUpstreamE(1)
        dUpstreamN(nPts) = dUpstreamN(1)

        'There are five (5) points that define a close polygon
        '=======================================================================================
        DeleteMoveableFence()

        sLocalAgeFilename = gsJobPath & "MOVEABLEFenceBoundary.AGE"
        FileClose(nFile)

        'need to create an .AGE file
        nFile = FreeFile()
        FileOpen(nFile, sLocalAgeFilename, OpenMode.Output)

        View.StatusBar1.Items(1).Text = "Drawing Moveable Fence..."
        ' Each line joins a corner to the next one; both ends carry the same fixed third value,
        ' defaultvalue.
        For nPt = 1 To nPts
            If nPt < nPts Then
                sTmp = "Annot, Line, " & _
                        Format(dUpstreamE(nPt), "0.0000") & ", " & _
                        Format(dUpstreamN(nPt), "0.0000") & ", " & _
                        Format(defaultvalue, "0.0000") & ", " & _
                        Format(dUpstreamE(nPt + 1), "0.0000") & ", " & _
                        Format(dUpstreamN(nPt + 1), "0.0000") & ", " & _
                        Format(defaultvalue, "0.0000")
            Else
                sTmp = "Annot, Line, " & _
                        Format(dUpstreamE(nPt), "0.0000") & ", " & _
                        Format(dUpstreamN(nPt), "0.0000") & ", " & _
                        Format(defaultvalue, "0.0000") & ", " & _
                        Format(dUpstreamE(1), "0.0000") & ", " & _
                        Format(dUpstreamN(1), "0.0000") & ", " & _
                        Format(defaultvalue, "0.0000")
            End If
            PrintLine(nFile, sTmp)
        Next
        'close the .AGE file
        FileClose(nFile)

        'Draw the Moveable Fence polyline
        For MovableFence = 1 To View.MaxDrawWin
            ' Empty view slots are skipped.
            If Not View(MovableFence) Is Nothing Then
                AnnotateGeometry(View(MovableFence), MovableFence, sLocalAgeFilename, False, 0)
            End If
        Next
        ReDraw(0)

        View.StatusBar1.Items(1).Text = "Finding Points in Moveable Fence..."
        'Find points inside of the Moveable Fence Boundary, both XY and Moveable Fence file
        se.Count = 0
        sHdr = ""
        nFoundPts = 0
        ' ptNums starts with one unused slot, so the nth hit sits at ptNums(n), while se.Name
        ' below is 0-based.
        ReDim ptNums(nFoundPts)

        '===============================================================
        '=================== Find points inside of the polygon
        For nPt = 1 To nXYZ
            'Apply checked conditions prior to testing whether or not the point is within the irregular shape
            If gfXYZEasting(nPt) <> 0 And gfXYZNorthing(nPt) <> 0 And gsXYZDisplay(nPt) > 0 And gsXYZDisplay(nPt) And nDisplayStatus(nActiveWindow - 1) Then
                'Find out if these points are within the irregular shape
                bInSec = PointWithinPolygon(gfXYZEasting(nPt), gfXYZNorthing(nPt), dUpstreamE, dUpstreamN, nPts)
                ' Points with zero easting or northing, or hidden by the display flags, never
                ' reach this test.
                If bInSec Then
                    sHdr = sHdr & gsXYZName(nPt) & ","
                    nFoundPts = nFoundPts + 1
                    ReDim Preserve ptNums(nFoundPts)
                    ptNums(nFoundPts) = nPt
                    ' se.Name grows by one per hit, so it holds exactly nFoundPts names at
                    ' 0..nFoundPts-1, which is the range OrderThePoints reads.
                    ReDim Preserve se.Name(nFoundPts - 1)
                    se.Name(nFoundPts - 1) = gsXYZName(nPt)

                    '------------------------------------------------------------------------------
                    'Highlight points in drawing window
                    For nDragwinG = 1 To View.MaxDrawWin
                        If Not View(nDragwinG) Is Nothing Then
                            View(nDragwinG).CWBHighlightByName(se.Name(nFoundPts - 1), cwbdrawaway.cwbaction.amAdd, False)
                            ' Processes pending window messages so each highlight can appear as
                            ' its point is found.
                            Application.DoEvents()
                        End If
                    Next
                    '------------------------------------------------------------------------------
                End If
            End If
        Next
        '===============================================================
        se.Count = nFoundPts

        sTmp = sHdr & vbCr & vbLf & vbCr & vbLf & _
            "Found " & Format(nFoundPts, "") & " out of " & Format(nXYZ, "") & " total points."
        sHdr = sTmp

        ' Ordering needs at least two points; with zero or one, the count is shown in the status
        ' bar instead.
        If se.Count > 1 Then
            View.StatusBar1.Items(1).Text = "Ordering the Points in Moveable Fence..."
            OrderThePoints(dPT1x, dPT1y, dPT2x, dPT2y, se)
            View.StatusBar1.Items(1).Text = ""
        Else
            sTmp = "Found " & Format(nFoundPts, "") & " out of " & Format(nXYZ, "") & " total points."
            sHdr = sTmp
            View.StatusBar1.Items(1).Text = sHdr
        End If

    End Sub

    Sub DeleteMoveableFence()
        Dim sLocalAgeFilename As String
        'Let's delete any hightlighted points or highlighted points
        sLocalAgeFilename = gsJobPath & "MOVEABLEFenceBoundary.AGE"
        ' The redraw happens only when a fence file existed and was removed.
        If My.Computer.FileSystem.FileExists(sLocalAgeFilename) Then
            Kill(sLocalAgeFilename)
            ReDraw(0)
        End If
    End Sub

    ''' <summary>
    ''' Reorders se.Name by station along a temporary alignment written from the first picked point
    ''' to the second.
    ''' </summary>
    Sub OrderThePoints(ByVal dPT1x As Double, ByVal dPT1y As Double, ByVal dPT2x As Double, ByVal dPT2y As Double, ByRef se As SelectedElement)
        Dim sAliFilename As String
        Dim nFile, i, nPtIdx, jdx As Integer
        Dim sHdr, sHdr2 As String
        Dim bErrs As Boolean
        Dim stns() As Double
        Dim xx, yy As Double
        Dim sPtNums As String
        Dim IDs() As Integer
        Dim dValuesafter(), sSta As String
        Dim SChar As String

        '==================================================
        'Use CAL file method to do the bubble sort
        'Now order the found points by creating an .ALI file and
        'sorting the found points with the alignment and bubble sort

        'Create a file named "_TmpAli_.ali"
        sAliFilename = gsJobPath & "_TmpAli_.ali"

        nFile = FreeFile()
        FileOpen(nFile, sAliFilename, OpenMode.Output)
        'print the header to the .ALI file
        PrintLine(nFile, "AC:PR")
        PrintLine(nFile, "UL:F")
        PrintLine(nFile, "TY:PI")
        PrintLine(nFile, "AC:OS")
        PrintLine(nFile, "SI:PI")
        PrintLine(nFile, "ST:1+00.00")
        sPtNums = "XC:" & Trim(Format(dPT1x, "0.0000"))
        PrintLine(nFile, sPtNums)
        sPtNums = "YC:" & Trim(Format(dPT1y, "0.0000"))
        PrintLine(nFile, sPtNums)
        PrintLine(nFile, "AC:OS")
        PrintLine(nFile, "SI:PI")
        sPtNums = "XC:" & Trim(Format(dPT2x, "0.0000"))
        PrintLine(nFile, sPtNums)
        sPtNums = "YC:" & Trim(Format(dPT2y, "0.0000"))
        PrintLine(nFile, sPtNums)
        FileClose(nFile)

        ' Compiling and the station lookup use the bare file name; the deletes below use the full
        ' job path.
        sAliFilename = "_TmpAli_.ali"
        ' If compiling reports errors, the names keep their found order, but the temporary files
        ' are still deleted.
        CompileAlignmentFiles(sAliFilename, False, bErrs)

        ' The arrays are cleared so the ReDim Preserve calls below start empty.
        stns = Nothing
        IDs = Nothing
        If Not bErrs Then
            'Find the station for each found points
            For i = 0 To se.Count - 1
                nPtIdx = FindPointIndex(se.Name(i))
                If nPtIdx > 0 Then
                    xx = gfXYZEasting(nPtIdx)
                    yy = gfXYZNorthing(nPtIdx)
                    sHdr = ""
                    sHdr2 = ""
                    ComputeStationOffsetFromXY(xx, yy, sAliFilename, sHdr, sHdr2)

                    ReDim Preserve IDs(i)
                    ReDim Preserve stns(i)
                    IDs(i) = i
                    ' Val stops at the first character that is not numeric, so "13+41.84" would
                    ' give 13; with the plus sign stripped it gives 1341.84.
                    If InStr(sHdr, "+") > 0 Then
                        'Need to strip out the station
                        'Expected format is: 13+41.84.  Strip out + sign
                        sSta = ""
                        For jdx = 1 To Len(sHdr)
                            SChar = Mid(sHdr, jdx, 1)
                            If SChar <> "+" Then
                                sSta = sSta & SChar
                            End If
                        Next
                        stns(i) = Val(sSta)
                    Else
                        stns(i) = Val(sHdr)
                    End If
                End If
            Next i
            ' First bubble sort in element to get the lowest values, that is 1+00.00
            BubbleSort(stns, IDs, se.Count)

            'Then create a new named list with the correct order, lowest to highest
            dValuesafter = Nothing
            ' IDs(i) is the original position of the ith lowest station. Example: stations 1250,
            ' 1100, 1300 give IDs 1, 0, 2, so the names come out second, first, third.
            For i = 0 To se.Count - 1
                ReDim Preserve dValuesafter(i)
                dValuesafter(i) = se.Name(IDs(i))
            Next i
            se.Name = dValuesafter

        End If
        'Delete the local .ali file
        sAliFilename = gsJobPath & "_TmpAli_.ali"
        ' Removes the temporary .ali and the .HAR and .cka files of the same name, if they exist.
        If My.Computer.FileSystem.FileExists(sAliFilename) Then
            Kill(sAliFilename)
        End If
        sAliFilename = gsJobPath & "_TmpAli_.HAR"
        If My.Computer.FileSystem.FileExists(sAliFilename) Then
            Kill(sAliFilename)
        End If
        sAliFilename = gsJobPath & "_TmpAli_.cka"
        If My.Computer.FileSystem.FileExists(sAliFilename) Then
            Kill(sAliFilename)
        End If

    End Sub

#End Region
#Region "Bubble Sort, Vector sort, view matrix "
    'Perform a stable sort of doubles and return the sort indices
    Public Sub BubbleSort(ByRef dValue() As Double, ByVal nIndex() As Integer, ByVal Npts As Integer)
        'Bubble Sort Vector
        Dim dTempVal As Double
        Dim i, j, nTmp As Integer

        ' Each pass moves the largest remaining value to the end. The strict > never swaps equal
        ' stations, so their original order is kept. With Npts of 0 or 1 nothing runs.
        For i = 0 To Npts - 2
            For j = 0 To Npts - i - 2
                If dValue(j) > dValue(j + 1) Then
                    dTempVal = dValue(j)
                    dValue(j) = dValue(j + 1)
                    dValue(j + 1) = dTempVal

                    ' nIndex is passed ByVal, but arrays are reference types, so these swaps still
                    ' reach the caller's IDs.
                    nTmp = nIndex(j)
                    nIndex(j) = nIndex(j + 1)
                    nIndex(j + 1) = nTmp
                End If
            Next j
        Next i

    End Sub

    ''' <summary>
    ''' Formats each row of the 4x4 matrix as three values, a bar, then the fourth column, all to
    ''' three decimals.
    ''' </summary>
    Sub viewMatrix(ByRef matrix As Matrix3d)

        Dim mtrx(3, 3) As Double
        Dim row1Str As String
        Dim row2Str As String
        Dim row3Str As String
        Dim row4Str As String

        matrix.MatrixGet(mtrx)

        row1Str = Format(mtrx(0, 0), "0.000") + ", " + Format(mtrx(0, 1), "0.000") + ", " + Format(mtrx(0, 2), "0.000") + " | " + Format(mtrx(0, 3), "0.000")
        row2Str = Format(mtrx(1, 0), "0.000") + ", " + Format(mtrx(1, 1), "0.000") + ", " + Format(mtrx(1, 2), "0.000") + " | " + Format(mtrx(1, 3), "0.000")
        row3Str = Format(mtrx(2, 0), "0.000") + ", " + Format(mtrx(2, 1), "0.000") + ", " + Format(mtrx(2, 2), "0.000") + " | " + Format(mtrx(2, 3), "0.000")
        row4Str = Format(mtrx(3, 0), "0.000") + ", " + Format(mtrx(3, 1), "0.000") + ", " + Format(mtrx(3, 2), "0.000") + " | " + Format(mtrx(3, 3), "0.000")

    End Sub

#End Region

#End Region
End Class
