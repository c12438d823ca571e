' Builds a station and offset residual report for chain points against an alignment, draws a
' rectangular moveable fence around a two-point segment, selects and orders the points inside it,
' and tracks edits to the PointOption grid column. The fence routine writes the rectangle to an
' annotation file in gsJobPath, draws it in every open view and collects the names of displayed
' points inside it into the SelectedElement. When more than one point is found, it hands them to
' OrderThePoints, which sorts them by station along a temporary alignment built from the same two
' points. The two grid handlers share sOrigValue, so CellBeginEdit must run before CellEndEdit for
' the same cell.
Partial Public Class ChAlignFromChain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes Residual.rpt in gsJobPath with one row for each element 0 to NoElms-1, so every array
    ''' passed in must hold at least NoElms entries. Each row's station and offset are computed from
    ''' that point's X and Y against the alignment in strAliFileName. An existing report is removed
    ''' first; if it cannot be removed, the user is told and nothing is written.
    ''' </summary>
    Private Sub CreateResidualRpt(ByVal strAliFileName As String, ByVal sPointOption() As String, ByVal sPointID() As String, ByVal sGeomCode() As String, ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal NoElms As Integer, ByVal sPlusSta As String, ByVal sNumOfDec As String)

        Dim iCtr As Integer
        Dim hFile As Integer
        Dim file As String
        Dim iLen As Integer

        Dim sDrive As String = ""
        Dim sDir As String = ""
        Dim sFName As String = ""
        Dim sExt As String = ""

        file = gsJobPath + "Residual.rpt"

        If Dir(file, FileAttribute.Normal) <> "" Then
            Kill(file)
            ' Kill can leave the file in place, so the file is checked again before the report is
            ' opened for output.
            If Dir(file, FileAttribute.Normal) <> "" Then
                MsgBox("Cannot delete '" & file & "', Report cannot be created.")
                GoTo Done
            End If
        End If

        ' Only the file name part is used, and only in the report title.
        Call CWBUtil.SplitPath(strAliFileName, sDrive, sDir, sFName, sExt)

        hFile = FreeFile()
        FileOpen(hFile, file, OpenMode.Output)

        Dim strbuf As String
        strbuf = "Residual Report for Alignment " + sFName + vbCrLf
        PrintLine(hFile, strbuf)

        PrintLine(hFile, " Index     Point Option     Point ID         Station          Offset")
        PrintLine(hFile, " -----   ---------------   ----------   -----------------   ----------")

        'STATION
        For iCtr = 0 To NoElms - 1

            Dim sStation As String = ""
            Dim sOffset As String = ""

            Call CWBUtil.ComputeStationOffsetFromXY(dX(iCtr), dY(iCtr), strAliFileName, sStation, sOffset)
            ' The station string is reformatted with the plus-station and decimal settings before
            ' it is padded.
            Call FormatStation(sStation, sPlusSta, sNumOfDec)

            strbuf = ""

            ' Each column is right-aligned by adding leading spaces until its length passes the
            ' loop limit, so the index ends 6 characters wide: index 12 gets four spaces, "
            ' 12". The other columns end 18, 13, 20 and 13 wide. Longer values are kept whole and
            ' push the later columns to the right.
            Dim Index As String = Format(iCtr + 1, "0")
            iLen = Len(Index)
            Do While iLen <= 5
                Index = " " + Index
                iLen = Len(Index)
            Loop

            Dim Option1 As String = sPointOption(iCtr)
            iLen = Len(Option1)
            Do While iLen <= 17
                Option1 = " " + Option1
                iLen = Len(Option1)
            Loop

            Dim PointID As String = sPointID(iCtr)
            iLen = Len(PointID)
            Do While iLen <= 12
                PointID = " " + PointID
                iLen = Len(PointID)
            Loop

            Dim Station As String = sStation
            iLen = Len(Station)
            Do While iLen <= 19
                Station = " " + Station
                iLen = Len(Station)
            Loop

            Dim Offset As String = sOffset
            iLen = Len(Offset)
            Do While iLen <= 12
                Offset = " " + Offset
                iLen = Len(Offset)
            Loop

            strbuf = Index & Option1 & PointID & Station & Offset

            PrintLine(hFile, strbuf)

        Next
        '*********************************************************

        FileClose(hFile)

Done:
    End Sub

    ''' <summary>
    ''' Builds a rectangle around segment PT1-PT2 with corners dTol to either side of each end
    ''' point, then saves and draws it as the moveable fence. It then fills se with the names of
    ''' displayed points inside the rectangle, ordered by station when there are two or more.
    ''' </summary>
    Private Sub CreateMovableFence(ByVal dPT1x As Double, ByVal dPT1y As Double, ByVal dPT2x As Double, ByVal dPT2y As Double, ByVal dTol As Double, ByRef se As SelectedElement)

        View.StatusBar1.Items(1).Text = "Creating Moveable Fence..."

        Dim bPtInPoly As Boolean
        Dim hFile As Integer
        Dim bearing As Double
        Dim dist As Double
        Dim angle As Double
        Dim FencePtx() As Double
        Dim FencePty() As Double
        Dim i, j As Integer
        Dim stype As Short
        Dim n As Integer
        Dim sTmp As String
        Dim numF As Integer

        Dim fencefile As String
        Dim xt As String

        Dim LineWeight As Double = -100

        stype = 1
        ' With stype 1 the call gives the bearing and distance from PT1 to PT2. Only the bearing
        ' is used later, as the base for the PI/2 turns below.
        Call CWBUtil.ComputeBearingAndDistance(stype, dPT1x, dPT1y, dPT2x, dPT2y, dist, bearing)

        'G16 Pt1, N64 - 125 - 90 < = 125`OFFSET
        numF = 1
        ' The fence arrays are 1-based and element 0 is never filled. Corners 1 and 2 lie at
        ' bearing plus PI/2 from PT1 and PT2, and corners 3 and 4 at bearing minus PI/2 from PT2
        ' and PT1, so the points run around the rectangle without crossing.
        ReDim Preserve FencePtx(numF)
        ReDim Preserve FencePty(numF)
        angle = bearing + 1.5707963267949 'or PI/2
        stype = 2
        ' With stype 2 the call is handed the start point, dTol, the angle and the corner slots to
        ' fill.
        Call CWBUtil.ComputeBearingAndDistance(stype, dPT1x, dPT1y, FencePtx(numF), FencePty(numF), dTol, angle)

        'G09 Pt1, N62 - 125 - 90 < = 125`OFFSET
        numF = 2
        ReDim Preserve FencePtx(numF)
        ReDim Preserve FencePty(numF)
        angle = bearing + 1.5707963267949 'or PI/2
        stype = 2
        Call CWBUtil.ComputeBearingAndDistance(stype, dPT2x, dPT2y, FencePtx(numF), FencePty(numF), dTol, angle)

        '#G8 BVC, N11-115-25-40 < = 800`468.2
        numF = 3
        ReDim Preserve FencePtx(numF)
        ReDim Preserve FencePty(numF)
        angle = bearing - 1.5707963267949 'or PI/2
        stype = 2
        Call CWBUtil.ComputeBearingAndDistance(stype, dPT2x, dPT2y, FencePtx(numF), FencePty(numF), dTol, angle)

        'G14 Pt1, N61 - 125 - 90 > = 125`OFFSET
        numF = 4
        ReDim Preserve FencePtx(numF)
        ReDim Preserve FencePty(numF)
        angle = bearing - 1.5707963267949 'or PI/2
        stype = 2
        Call CWBUtil.ComputeBearingAndDistance(stype, dPT1x, dPT1y, FencePtx(numF), FencePty(numF), dTol, angle)

        'BACK AND END
        'F43 END, - 1*
        numF = 5
        ReDim Preserve FencePtx(numF)
        ReDim Preserve FencePty(numF)
        ' Point 5 repeats point 1, so the polygon passed to PointWithinPolygon with numF = 5 is
        ' closed.
        FencePtx(numF) = FencePtx(1)
        FencePty(numF) = FencePty(1)

        'Delete any previous moveable fences
        Call DeleteMoveableFence()

        'create file in JobPath
        fencefile = gsJobPath + "MOVEABLEFenceBoundary.AGE"

        FileClose(hFile)
        hFile = FreeFile()
        FileOpen(hFile, fencefile, OpenMode.Output)

        View.StatusBar1.Items(1).Text = "Drawing Moveable Fence..."

        ' Each line holds one segment as two endpoint triples of x, y and LineWeight. Segment n
        ' joins point n to point n+1, and the last joins point 5 back to point 1.
        For n = 1 To numF
            If n < numF Then
                sTmp = "Annot, Line, " _
                                   + Format$(FencePtx(n), "0.0000") + ", " _
                                   + Format$(FencePty(n), "0.0000") + ", " _
                                   + Format$(LineWeight, "0.0000") + ", " _
                                   + Format$(FencePtx(n + 1), "0.0000") + ", " _
                                   + Format$(FencePty(n + 1), "0.0000") + ", " _
                                   + Format$(LineWeight, "0.0000")
            Else
                sTmp = "Annot, Line, " _
                                    + Format$(FencePtx(n), "0.0000") + ", " _
                                    + Format$(FencePty(n), "0.0000") + ", " _
                                    + Format$(LineWeight, "0.0000") + ", " _
                                    + Format$(FencePtx(1), "0.0000") + ", " _
                                    + Format$(FencePty(1), "0.0000") + ", " _
                                    + Format$(LineWeight, "0.0000")
            End If
            PrintLine(hFile, sTmp)
        Next n

        FileClose(hFile)

        Dim j0 As Integer

        ' The fence file is annotated into every open draw window, skipping empty slots, before a
        ' single redraw.
        For j0 = 1 To View.MaxDrawWin
            If View.Item(j0) Is Nothing Then Continue For
            AnnotateGeometry(View.Item(j0), j0, fencefile, False, 0)
        Next j0
        Call ReDraw(0)

        'find & count points in Polygon
        View.StatusBar1.Items(1).Text = "Finding Points in Moveable Fence..."

        se.Count = 0
        Dim sList As String = ""
        Dim cnt As Integer = 0
        Dim iNdx() As Integer

        For i = 1 To nXYZ
            ' A point qualifies only if both coordinates are nonzero, its display value is
            ' positive and that value shares a bit with the active window's display status. And
            ' here is bitwise and does not short-circuit.
            If ((gfXYZEasting(i) <> 0) And (gfXYZNorthing(i) <> 0) And (gsXYZDisplay(i) > 0) And (gsXYZDisplay(i) And nDisplayStatus(nActiveWindow - 1))) Then
                bPtInPoly = PointWithinPolygon(gfXYZEasting(i), gfXYZNorthing(i), FencePtx, FencePty, numF)
                If bPtInPoly = True Then
                    sList = sList & gsXYZName(i) & ","
                    cnt += 1
                    ' iNdx is 1-based while se.Name is 0-based, so the k-th found point's name
                    ' sits at se.Name(k-1).
                    ReDim Preserve iNdx(cnt)
                    iNdx(cnt) = i
                    ReDim Preserve se.Name(cnt - 1)
                    se.Name(cnt - 1) = gsXYZName(i)
                    For j = 1 To View.MaxDrawWin
                        If View.Item(j) Is Nothing Then Continue For
                        ' Each point inside the fence is highlighted by name in every open window.
                        View.Item(j).CWBHighlightByName(se.Name(cnt - 1), 1, False)
                    Next j
                End If
            End If
        Next
        ' se.Count is set only after the loop and stays 0 when no point falls inside.
        se.Count = cnt

        xt = sList & vbCrLf & vbCrLf & "Found " & Format(cnt, "") & " out of " & Format(nXYZ, "") & " total points."

        ' A single point needs no ordering, so the temporary alignment is built only for two or
        ' more.
        If (se.Count > 1) Then
            View.StatusBar1.Items(1).Text = "Ordering the Points in Moveable Fence..."
            Call OrderThePoints(dPT1x, dPT1y, dPT2x, dPT2y, se)
        End If

        View.StatusBar1.Items(1).Text = ""

    End Sub

    ''' <summary>
    ''' Sorts se.Name by station along a straight temporary alignment from PT1 to PT2, which is
    ''' written to _TmpAli_.ali in gsJobPath and compiled. Names are reordered only when the compile
    ''' call returns bStatus False. The temporary files are deleted afterwards either way.
    ''' </summary>
    Private Sub OrderThePoints(ByVal dPT1x As Double, ByVal dPT1y As Double, ByVal dPT2x As Double, ByVal dPT2y As Double, ByRef se As SelectedElement)
        Dim xt As String
        Dim bStatus As Boolean
        Dim sTmp As String
        Dim dStation() As Double
        Dim xx, yy As Double
        Dim n As Integer
        Dim i, k, length As Integer
        Dim hFile As Integer
        Dim ali As String
        Dim c, sa, so As String
        Dim ind() As Integer

        ali = gsJobPath + "_TmpAli_.ali"
        hFile = FreeFile()
        FileOpen(hFile, ali, OpenMode.Output)

        ' The alignment text has a header, then two AC:OS blocks. The first block carries station
        ' 1+00.00 and the PT1 coordinates, the second the PT2 coordinates, each to four decimals.
        PrintLine(hFile, "AC:PR")
        PrintLine(hFile, "UL:F")
        PrintLine(hFile, "TY:PI")

        PrintLine(hFile, "AC:OS")
        PrintLine(hFile, "SI:PI")
        PrintLine(hFile, "ST:1+00.00")

        sTmp = "XC:" + Trim$(Format$(dPT1x, "0.0000"))
        PrintLine(hFile, sTmp)
        sTmp = "YC:" + Trim$(Format$(dPT1y, "0.0000"))
        PrintLine(hFile, sTmp)

        PrintLine(hFile, "AC:OS")
        PrintLine(hFile, "SI:PI")

        sTmp = "XC:" + Trim$(Format$(dPT2x, "0.0000"))
        PrintLine(hFile, sTmp)
        sTmp = "YC:" + Trim$(Format$(dPT2y, "0.0000"))
        PrintLine(hFile, sTmp)

        FileClose(hFile)

        ' The compile and station calls get the bare file name, while writing and deleting use the
        ' gsJobPath form.
        ali = "_TmpAli_.ali"
        Call CWBUtil.CompileAlignmentFiles(ali, False, bStatus)

        Erase dStation
        Erase ind

        If (Not bStatus) Then
            '****************************************************************************
            'Order the points in the moveable fence area by station using the temp align
            '****************************************************************************
            For i = 0 To se.Count - 1
                n = FindPointIndex(se.Name(i))
                If (n > 0) Then
                    xx = gfXYZEasting(n)
                    yy = gfXYZNorthing(n)
                    so = ""
                    sa = ""
                    ' The station lands in so and the offset in sa.
                    Call CWBUtil.ComputeStationOffsetFromXY(xx, yy, ali, so, sa)
                    ' ind starts as the identity order 0, 1, 2 and is paired with dStation by
                    ' position.
                    ReDim Preserve ind(i) : ReDim Preserve dStation(i)
                    ind(i) = i
                    ' Stations become numbers by dropping every "+" and taking Val: "1+25.50"
                    ' becomes "125.50", giving 125.5.
                    If InStr(so, "+") > 0 Then
                        xt = ""
                        length = Len(so)
                        For k = 1 To length
                            c = Mid(so, k, 1)
                            If c <> "+" Then
                                xt = xt + c
                            End If
                        Next
                        dStation(i) = Val(xt)
                    Else
                        dStation(i) = Val(so)
                    End If
                End If
            Next

            'bubble sort the names according to the station values
            Call BubbleSort(dStation, ind, se.Count)

            'reassign name array with the new sorted indices
            Dim list() As String = Nothing
            ' After BubbleSort, ind is read as positions into the old se.Name, so list(i) takes
            ' the name at ind(i) and then replaces the whole array.
            For i = 0 To se.Count - 1
                ReDim Preserve list(i)
                list(i) = se.Name(ind(i))
            Next
            se.Name = list
        End If

        'delete the temporary align
        ali = gsJobPath + "_TmpAli_.ali"
        ' Each of the .ali, .HAR and .cka files is removed only if it is present.
        If My.Computer.FileSystem.FileExists(ali) Then
            Kill(ali)
        End If

        ali = gsJobPath + "_TmpAli_.HAR"
        If My.Computer.FileSystem.FileExists(ali) Then
            Kill(ali)
        End If

        ali = gsJobPath + "_TmpAli_.cka"
        If My.Computer.FileSystem.FileExists(ali) Then
            Kill(ali)
        End If

    End Sub

    ''' <summary>
    ''' Removes the fence annotation file if it exists and redraws only in that case, so with no
    ''' fence file it does nothing.
    ''' </summary>
    Private Sub DeleteMoveableFence()

        Dim fencefile As String

        'delete file in JobPath
        fencefile = gsJobPath + "MOVEABLEFenceBoundary.AGE"
        If My.Computer.FileSystem.FileExists(fencefile) Then
            Kill(fencefile)
            Call ReDraw(0)
        End If

    End Sub

    ''' <summary>
    ''' Records the PointOption cell's value in the form field sOrigValue when editing starts, for
    ''' CellEndEdit to compare against.
    ''' </summary>
    Private Sub dgvChain_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvChain.CellBeginEdit
        Dim sColName As String

        'Save Original Value For Pt Option
        sColName = dgvChain.Columns(e.ColumnIndex).Name
        If (sColName = "PointOption") Then
            sOrigValue = dgvChain.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        End If

    End Sub

    Private Sub dgvChain_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvChain.CellEndEdit
        Dim sColName As String
        Dim sVal As String

        sColName = dgvChain.Columns(e.ColumnIndex).Name
        If (sColName = "PointOption") Then
            sVal = dgvChain.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            ' This handler sets bChanged to True but never back to False, so one real change to
            ' any PointOption cell keeps it True.
            If (sVal <> sOrigValue) Then
                bChanged = True
            End If
        End If

    End Sub


End Class
