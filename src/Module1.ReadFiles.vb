' Loads survey job data into module-level arrays and redraws the drawing windows from them. The
' data comes from fixed-column text files, a comma-separated point file and a feature ini file.
' The coordinate readers append after the current counts (nPts, nXYZ, nConIndex, nLSAIndex) and
' widen the shared minE/minN/maxE/maxN bounds, which ReadCor and Read_CSV then hand to every open
' view. ReadLinesLSA resolves station names through gsStation, so stations must already be loaded,
' as ReadCor does. UnReadXYZ and UnReadHA trim appended XYZ points and HA entries back out. ReDraw
' rebuilds each view's display list from whatever the arrays hold.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Scripting
Imports MSXML2
Imports VB = Microsoft.VisualBasic

Partial Module Module1

    ''' <summary>
    ''' Reads line records from the .LSA file into glsalines, each row holding the gsStation indexes
    ''' of a line's two ends. The file is in blocks whose end is marked by a nonzero last character.
    ''' The first block is skipped, and every record of the second, including its closing record, is
    ''' stored from nLSAIndex onward. nLSAIndex is not reset here, so rows append after any earlier
    ''' read.
    ''' </summary>
    Public Sub ReadLinesLSA(ByVal LSALinesIn As String)
        Dim sRecord1, sRecord2 As String
        Dim nNextPt As Short
        Dim sFrom, sTo As String
        Dim i As Short
        Dim k As Short

        nNextPt = 0
        i = 0
        ' Returns without reading when gsJob's .lsa file is not found, before any error handler is
        ' set.
        If Dir(gsJob & ".lsa", FileAttribute.Normal) = "" Then Exit Sub
        ' A last character that is not a digit fails the conversion to Short and jumps to readErr,
        ' which closes the file and returns with the rows already stored kept.
        On Error GoTo readErr
        FileOpen(1, LSALinesIn & ".LSA", OpenMode.Input)
        Do While (nNextPt = 0 And EOF(1) = False)
            sRecord1 = LineInput(1)
            nNextPt = VB.Right(sRecord1, 1)
        Loop
        Do While (i = 0 And EOF(1) = False)
            sRecord2 = LineInput(1)
            i = VB.Right(sRecord2, 1)
            ' The from name is columns 2 to 9 and the to name columns 20 to 27, both trimmed
            ' before matching, so a padded "  ST12  " matches gsStation "ST12".
            sFrom = Trim(VB.Mid(sRecord2, 2, 8))
            sTo = Trim(VB.Mid(sRecord2, 20, 8))

            For k = 0 To nPts - 1
                ' Station names are matched against slots 0 to nPts - 1. If a name repeats, the last
                ' match wins; an unmatched name leaves that end of the line as it was.
                If gsStation(k) = sFrom Then glsalines(nLSAIndex, 1) = k
                If gsStation(k) = sTo Then glsalines(nLSAIndex, 2) = k
            Next k
            ' Advances once per record even when a name was not found, so row numbers follow
            ' record order in the file.
            nLSAIndex = nLSAIndex + 1
        Loop
        FileClose(1)
        Exit Sub
readErr:
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Appends stations from a fixed-column .COR file to gsStation, gfEasting and gfNorthing from
    ''' slot nPts onward, then sets every open view's real-world bounds to the widened extents. The
    ''' first line is read and dropped as a header. Example: with nPts = 10 and three data lines,
    ''' slots 10 to 12 are written and nPts ends at 13.
    ''' </summary>
    Public Sub ReadCor(ByVal CORIn As String)
        Dim i As Integer
        Dim j As Short
        Dim InputLine As String
        Dim p As Integer

        On Error GoTo readErr

        p = FreeFile()
        FileOpen(p, CORIn & ".COR", OpenMode.Input)

        ' Bounds start fresh only when no XYZ points are loaded; otherwise the new stations widen
        ' the extents the XYZ points already set. Minimums start at 50000000 so the first real
        ' coordinate replaces them.
        If nXYZ = 0 Then
            maxN = 0
            maxE = 0
            maxZ = 0
            minN = 50000000
            minE = 50000000
            minZ = 0
        End If

        j = nPts
        InputLine = LineInput(p)

        Do Until EOF(p)
            InputLine = LineInput(p)
            ' A line is stored only if both coordinate fields parse to nonzero values; otherwise
            ' the slot keeps whatever it held but is still counted, because nPts and j advance for
            ' every line.
            If Val(LTrim(VB.Mid(InputLine, 21, 11))) <> 0 And _
                Val(LTrim(VB.Mid(InputLine, 33, 13))) <> 0 Then
                gsStation(j) = RTrim(VB.Mid(InputLine, 8, 8))
                gfEasting(j) = Val(LTrim(VB.Mid(InputLine, 20, 12)))
                gfNorthing(j) = Val(LTrim(VB.Mid(InputLine, 33, 13)))
            End If
            ' Only points with both coordinates nonzero widen the bounds, so a slot left at 0,0
            ' cannot pull minE or minN down to zero.
            If gfEasting(j) <> 0 And gfNorthing(j) <> 0 Then
                If gfEasting(j) > maxE Then maxE = gfEasting(j)
                If gfNorthing(j) > maxN Then maxN = gfNorthing(j)
                If gfEasting(j) < minE Then minE = gfEasting(j)
                If gfNorthing(j) < minN Then minN = gfNorthing(j)
            End If

            nPts = nPts + 1
            j = j + 1

        Loop
        FileClose(p)
        ' View windows are numbered 1 to MaxDrawWin and empty slots are skipped. This step runs
        ' only after a clean read, since readErr closes the file and returns without touching the
        ' views.
        For i = 1 To View.MaxDrawWin
            If View.Item(i) Is Nothing Then
                'do nothing
            Else
                View.Item(i).CWBSetRealWorldBounds(minE, minN, minZ, maxE, maxN, maxZ)
            End If
        Next

        Exit Sub

readErr:
        FileClose(p)
    End Sub

    ''' <summary>
    ''' Appends control points from the .LSA file to gsconName, gfconEasting and gfconNorthing at
    ''' nConIndex. Reading stops at end of file or at a line whose last character is 1, and that
    ''' line is read too. Only lines whose easting (columns 12 to 27) and northing (columns 29 to
    ''' 44) both parse nonzero are kept. A last character that is not a digit jumps to readErr,
    ''' which closes the file and keeps what was stored.
    ''' </summary>
    Public Sub ReadCTRL(ByVal CTRLIn As String)
        Dim s As String
        Dim k As Integer
        Dim i As Integer

        On Error GoTo readErr
        i = 0
        k = FreeFile()

        FileOpen(k, CTRLIn & ".LSA", OpenMode.Input)

        Do While i <> 1 And EOF(k) = False

            s = LineInput(k)
            i = VB.Right(s, 1)
            If Val(Trim(VB.Mid(s, 12, 16))) <> 0 And Val(Trim(VB.Mid(s, 29, 16))) <> 0 Then
                ' The name field goes through Val, so only its leading number is kept: "  105 A"
                ' gives 105, and a name with no leading digits gives 0.
                gsconName(nConIndex) = Val(Trim(VB.Mid(s, 1, 8)))
                gfconEasting(nConIndex) = Val(Trim(VB.Mid(s, 12, 16)))
                gfconNorthing(nConIndex) = Val(Trim(VB.Mid(s, 29, 16)))
                nConIndex = nConIndex + 1
            End If
        Loop

        FileClose(k)
        Exit Sub
readErr:
        FileClose(k)
    End Sub

    ''' <summary>
    ''' Rebuilds and paints the display lists of the open views, or only of view nViewIndex when it
    ''' is above zero. The first existing view is drawn in full. Later views copy its list unless
    ''' gDisplayViewMode is 1, in which case each is drawn in full. Example: with views 1 and 3 open
    ''' and mode 0, view 1 is drawn and view 3 copies view 1.
    ''' </summary>
    Public Sub ReDraw(Optional ByVal nViewIndex As Integer = 0)
        Dim i, j As Integer
        Dim nCopyView As Integer
        Dim MaxDrawIndex As Integer
        Dim StartDrawIndex As Integer

        Cursor.Current = Cursors.WaitCursor

        nCopyView = 0
        MaxDrawIndex = View.MaxDrawWin


        StartDrawIndex = 1
        If nViewIndex > 0 Then
            StartDrawIndex = nViewIndex
            MaxDrawIndex = nViewIndex
        End If

        For j = StartDrawIndex To MaxDrawIndex
            If Not View.Item(j) Is Nothing Then
                If nCopyView = 0 Or gDisplayViewMode = 1 Then
                    nCopyView = j
                    ' The list is freed first so each redraw starts empty; the draw calls below
                    ' then add to it in this order.
                    View.Item(j).CWBFreeList()
                    If View.mnuOptionsControl.Checked Then DrawCTRL(View.Item(j))
                    If View.mnuOptionsID.Checked Then DrawID(View.Item(j))
                    ' Coordinate stations are drawn only when IDs are off, so DrawID and DrawCor
                    ' are never both called for one view.
                    If Not View.mnuOptionsID.Checked And View.mnuOptionsRedundant.Checked Then DrawCor(View.Item(j))
                    DrawOBS(View.Item(j), "ALL", j)
                    If View.mnuOptionsRedundant.Checked Then DrawLSA(View.Item(j))
                    DrawXYZ(View.Item(j), j)
                    For i = 1 To nNumHA
                        ' gnHADisplay is indexed by entry from 1, while nDisplayStatus is indexed
                        ' by view number minus one, so view 1 reads nDisplayStatus(0).
                        If gnHADisplay(i) > 0 And gnHADisplay(i) > 0 And nDisplayStatus(j - 1) > 0 Then
                            DrawHA(View.Item(j), j, gsHAName(i), False, 0)
                        End If
                    Next i
                    DrawAllGeometryAnnotation(View.Item(j), j)
                Else
                    View.Item(j).CWBFreeList()
                    ' Copying reuses the list built for nCopyView instead of running every draw
                    ' routine again.
                    View.Item(j).CWBCopyDisplayList(View.Item(nCopyView))
                End If
                ' Each view is painted right after its list is ready, whether built or copied.
                View.Item(j).CWBPaint()
            End If
        Next j

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills cmbFeature from the feature ini file, reading section headers as names and using
    ''' LongDescription lines to add text to them. Accepted P sections go into sFeatures and C
    ''' sections into sTempList, both 1-based with slot 0 unused, and each is kept sorted by
    ''' insertion as it grows. For frmSelDisplay and frmSelErase a name is kept only if its code,
    ''' the text before the first space, matches a loaded tag: OBStag(jk, 0) for C and gsXYZFE(jk)
    ''' for P. The same check applies to frmTransformPointsAndAlignments when the name is filed by a
    ''' LongDescription line.
    ''' </summary>
    Public Sub LoadFeatureCombo(ByRef frm As System.Windows.Forms.Form, _
                                ByRef cmbFeature As System.Windows.Forms.ComboBox, _
                                ByRef nType As Short)
        Dim s As String
        Dim i, j, k As Integer
        Dim nIndex As Integer
        Dim sFeatures(0) As String
        Dim sTempList(0) As String
        Dim tp As Short
        Dim nSpacePosition As Integer
        Dim c As Integer
        Dim jk As Integer

        Const PTS As Integer = 1
        Const OBS As Integer = 0
        c = 0

        tp = FreeFile()
        ' An empty file name falls back to sdmsfeat.ini in the application folder, and that path
        ' is kept in sSDMSFileName for later calls.
        If Len(sSDMSFileName) = 0 Then
            sSDMSFileName = My.Application.Info.DirectoryPath & "\sdmsfeat.ini"
        End If

        ' No error handler is set, so a missing ini file raises to the caller before the combo is
        ' cleared.
        FileOpen(tp, sSDMSFileName, OpenMode.Input)

        cmbFeature.Items.Clear()
        Dim sTemp As String = ""
        Dim bDone As Boolean = False
        Do Until bDone
            If EOF(tp) Then
                ' An empty header after the last line files any pending name.
                s = "[]"
                bDone = True
            Else
                s = LineInput(tp)
            End If
            If VB.Left(s, 1) = "[" Then
                    'if Not tin then add to combo 
                    If sTemp <> "" Then

                        If frm.Name = "frmSelDisplay" Or frm.Name = "frmSelErase" Then
                            If Mid(sTemp, InStr(1, sTemp, " ") + 1, 1) = "C" Then
                                For jk = 1 To total_obs_segments
                                    If Mid(sTemp, 1, InStr(1, sTemp, " ") - 1) = OBStag(jk, 0) Then
                                        ' Insertion sort: the count grows by one, larger entries
                                        ' shift up a slot, and the name lands in the gap. Example:
                                        ' with slots 1 and 2 holding "B" and "D", adding "C" moves
                                        ' "D" to slot 3, stops at "B", and puts "C" in slot 2.
                                        c = c + 1
                                        ReDim Preserve sTempList(c)
                                        'want to insert this guy
                                        For k = c To 2 Step -1
                                            ' When every earlier entry is larger the loop runs out
                                            ' with k = 1, so a new smallest name goes to slot 1.
                                            If (sTemp >= sTempList(k - 1)) Then
                                                Exit For
                                            End If
                                            sTempList(k) = sTempList(k - 1)
                                        Next k
                                        sTempList(k) = sTemp
                                        ' Stops at the first matching tag, so a code listed
                                        ' several times is filed once.
                                        Exit For
                                    End If
                                Next jk
                            ElseIf Mid(sTemp, InStr(1, sTemp, " ") + 1, 1) = "P" Then
                                For jk = 1 To nXYZ
                                    If Mid(sTemp, 1, InStr(1, sTemp, " ") - 1) = gsXYZFE(jk) Then
                                        nIndex = nIndex + 1
                                        ReDim Preserve sFeatures(nIndex)
                                        'want to insert this guy
                                        For k = nIndex To 2 Step -1
                                            If (sTemp >= sFeatures(k - 1)) Then
                                                Exit For
                                            End If
                                            sFeatures(k) = sFeatures(k - 1)
                                        Next k
                                        sFeatures(k) = sTemp
                                        Exit For
                                    End If
                                Next jk

                            End If
                        Else
                            'build feature array in proper sequence]
                            If Mid(sTemp, InStr(1, sTemp, " ") + 1, 1) = "C" Then
                                c = c + 1
                                ReDim Preserve sTempList(c)
                                'want to insert this guy
                                For k = c To 2 Step -1
                                    If (sTemp >= sTempList(k - 1)) Then
                                        Exit For
                                    End If
                                    sTempList(k) = sTempList(k - 1)
                                Next k
                                sTempList(k) = sTemp
                            ElseIf Mid(sTemp, InStr(1, sTemp, " ") + 1, 1) = "P" Then
                                nIndex = nIndex + 1
                                ReDim Preserve sFeatures(nIndex)
                                'want to insert this guy
                                For k = nIndex To 2 Step -1
                                    If (sTemp >= sFeatures(k - 1)) Then
                                        Exit For
                                    End If
                                    sFeatures(k) = sFeatures(k - 1)
                                Next k
                                sFeatures(k) = sTemp
                            End If
                        End If
                    End If
                    ' The section name is held without its brackets until one of two things files
                    ' it. Either its LongDescription line arrives, which appends " - " and the
                    ' text, or the next header files it bare. A rejected header holds nothing.
                    ' The type letter is the character after the first space in the header. nType 0
                    ' accepts every section, 1 accepts only P sections and 2 accepts only C sections.
                    If (nType = OBS Or (nType = PTS And (Mid(s, InStr(1, s, " ") + 1, 1) = "P"))) Or _
                       (nType = 2 And (Mid(s, InStr(1, s, " ") + 1, 1) = "C")) Then
                        ' Keeps the header text between the brackets; for example, "[FN P Fence]"
                        ' becomes "FN P Fence", whose type letter is P.
                        sTemp = Mid(s, 2, Len(s) - 2)
                    Else
                        sTemp = ""
                    End If
            ElseIf VB.Left(s, 15) = "LongDescription" Then
                If sTemp <> "" Then
                    ' nSpacePosition holds the position of "=", and the trimmed text after it is
                    ' appended, so "LongDescription= Fence line" turns "FN P" into "FN P - Fence
                    ' line".
                    nSpacePosition = InStr(1, s, "=")
                    sTemp = sTemp & " - " & Trim(Mid(s, nSpacePosition + 1, Len(s) - nSpacePosition))
                    If sTemp <> "" Then
                        If frm.Name = "frmSelDisplay" Or frm.Name = "frmSelErase" Or frm.Name = "frmTransformPointsAndAlignments" Then
                            If Mid(sTemp, InStr(1, sTemp, " ") + 1, 1) = "C" Then
                                For jk = 1 To total_obs_segments
                                    If Mid(sTemp, 1, InStr(1, sTemp, " ") - 1) = OBStag(jk, 0) Then
                                        c = c + 1
                                        ReDim Preserve sTempList(c)
                                        'want to insert this guy
                                        For k = c To 2 Step -1
                                            If (sTemp >= sTempList(k - 1)) Then
                                                Exit For
                                            End If
                                            sTempList(k) = sTempList(k - 1)
                                        Next k
                                        sTempList(k) = sTemp
                                        Exit For
                                    End If
                                Next jk
                            ElseIf Mid(sTemp, InStr(1, sTemp, " ") + 1, 1) = "P" Then
                                For jk = 1 To nXYZ
                                    If Mid(sTemp, 1, InStr(1, sTemp, " ") - 1) = gsXYZFE(jk) Then
                                        nIndex = nIndex + 1
                                        ReDim Preserve sFeatures(nIndex)
                                        'want to insert this guy
                                        For k = nIndex To 2 Step -1
                                            If (sTemp >= sFeatures(k - 1)) Then
                                                Exit For
                                            End If
                                            sFeatures(k) = sFeatures(k - 1)
                                        Next k
                                        sFeatures(k) = sTemp
                                        Exit For
                                    End If
                                Next jk

                            End If
                        Else
                            'build feature array in proper sequence]
                            If Mid(sTemp, InStr(1, sTemp, " ") + 1, 1) = "C" Then
                                c = c + 1
                                ReDim Preserve sTempList(c)
                                'want to insert this guy
                                For k = c To 2 Step -1
                                    If (sTemp >= sTempList(k - 1)) Then
                                        Exit For
                                    End If
                                    sTempList(k) = sTempList(k - 1)
                                Next k
                                sTempList(k) = sTemp
                            ElseIf (Mid(sTemp, InStr(1, sTemp, " ") + 1, 1) = "P") Then
                                nIndex = nIndex + 1
                                ReDim Preserve sFeatures(nIndex)
                                'want to insert this guy
                                For k = nIndex To 2 Step -1
                                    If (sTemp >= sFeatures(k - 1)) Then
                                        Exit For
                                    End If
                                    sFeatures(k) = sFeatures(k - 1)
                                Next k
                                sFeatures(k) = sTemp
                            End If
                        End If
                    End If

                    ' Clearing the name marks it as filed, so the next header does not file it a
                    ' second time.
                    sTemp = ""
                End If
            End If
        Loop
        ''********************Now add to combo
        If sFeatures.Length > 1 Then
            For j = 1 To nIndex
                cmbFeature.Items.Add((sFeatures(j)))
            Next
        End If

        If sTempList.Length > 1 Then
            For j = 1 To c
                cmbFeature.Items.Add((sTempList(j)))
            Next
        End If
        FileClose(tp)
        ' Index 0 is the first P entry if any were filed, otherwise the first C entry.
        If cmbFeature.Items.Count > 0 Then cmbFeature.SelectedIndex = 0

    End Sub

    Public Sub Main()
    End Sub

    'To Populate the Tree view with the list of Jobs and the stations
    'inside each Job.
    Public Sub Populate_Tree(ByVal tree As System.Windows.Forms.TreeView)

        ' Builds a two-level tree under a root keyed "Top": one node per job folder and, under
        ' each, one node per station folder. Deeper folders are not listed. Image indexes are 2
        ' for the root, 0 for jobs and 1 for stations.
        Dim oFSO As New FileSystemObject
        Dim oFolderBase As Scripting.Folder
        Dim oJobFolder As Scripting.Folder
        Dim oSubFolder As Scripting.Folder
        Dim oStationFolder As Scripting.Folder
        Dim oRoot As System.Windows.Forms.TreeNode
        Dim oParent As System.Windows.Forms.TreeNode
        Dim oChild As System.Windows.Forms.TreeNode
        Dim oFolders As Scripting.Folders
        Dim oSubFolders As Scripting.Folders

        'Check for Path Validity
        If oFSO.FolderExists(theProcessorSettings.JobsFolder) Then
            'Get Job Folders names
            oFolderBase = oFSO.GetFolder(theProcessorSettings.JobsFolder)
            oFolders = oFolderBase.SubFolders
            'Clear the old list if any
            tree.Nodes.Clear()

            'Adding a root
            oRoot = tree.Nodes.Add("Top", theProcessorSettings.JobsFolder, 2)
            oRoot.SelectedImageIndex = 2 'openbook

            'Adding first level 'Jobs.
            For Each oSubFolder In oFolders
                oParent = oRoot.Nodes.Add(oSubFolder.Name)
                oParent.ImageIndex = 0
                oParent.SelectedImageIndex = 0

                ' The job folder is fetched again by its full path so its own subfolders can be
                ' read.
                oJobFolder = oFSO.GetFolder(theProcessorSettings.JobsFolder & "\" & oSubFolder.Name)
                oSubFolders = oJobFolder.SubFolders

                'Adding second level Stations
                For Each oStationFolder In oSubFolders
                    oChild = oParent.Nodes.Add(oStationFolder.Name)
                    oChild.ImageIndex = 1
                    oChild.SelectedImageIndex = 1
                Next
            Next

            'Display the root
            tree.Nodes("Top").Expand()
        Else
            ' When the folder is missing, the tree keeps its previous nodes, since clearing
            ' happens only on the valid path.
            MsgBox("Unable to Open Jobs Folder: " + theProcessorSettings.JobsFolder + ".  Please reset to valid path.")
        End If
    End Sub

    Public Sub UnReadHA()
        Dim counter As Short
        Dim j As Short

        ' Example: four entries with paths A, X, A, X and job path A. Entry 2 sets counter to 1,
        ' entry 3 moves to slot 2, entry 4 sets counter to 2, slots 3 and 4 are cleared, and
        ' nNumHA becomes 2.
        counter = 0

        For j = 1 To nNumHA
            ' Entries whose folder differs from the current job path, ignoring case, are removed,
            ' later entries move down, and the freed slots at the end are cleared.
            If UCase(gsHAPath(j)) <> UCase(gsJobPath) Then
                counter = counter + 1
            ElseIf counter > 0 Then
                gsHAPath(j - counter) = gsHAPath(j)
                gsHAName(j - counter) = gsHAName(j)
                gnHADisplay(j - counter) = gnHADisplay(j)
            End If
        Next j
        For j = nNumHA - counter + 1 To nNumHA
            gsHAPath(j) = ""
            gsHAName(j) = ""
            gnHADisplay(j) = 0
        Next j
        nNumHA = nNumHA - counter
    End Sub

    ''' <summary>
    ''' Drops the XYZ points appended after the saved project count projXYZ, clearing their names
    ''' and coordinates, and restores the planimetric bounds saved with the project. Z bounds and
    ''' the views' real-world bounds are left as they are. Val of a null character gives 0.
    ''' </summary>
    Public Sub UnReadXYZ()
        Dim i As Integer

        For i = projXYZ + 1 To nXYZ
            gsXYZName(i) = vbNullString
            gfXYZNorthing(i) = Val(ControlChars.NullChar)
            gfXYZEasting(i) = Val(ControlChars.NullChar)
        Next i
        nXYZ = projXYZ
        maxN = projmaxN
        maxE = projmaxE
        minN = projminN
        minE = projminE

    End Sub
    ''' <summary>
    ''' Appends points from a comma-separated file to gsXYZName, gfXYZNorthing and gfXYZEasting
    ''' after nXYZ, in the order name, northing, easting. It widens the current bounds without
    ''' resetting them, then passes them to every open view. Example: "P1, 5000.5, 3000.2, 10"
    ''' stores P1 with northing 5000.5 and easting 3000.2, and the fourth field is ignored.
    ''' </summary>
    Public Sub Read_CSV(ByVal CSVfileIn As String)


        Dim x As String, nCommaPosition1 As Integer, nCommaPosition2 As Integer
        Dim nCommaPosition3 As Integer
        Dim i As Integer
        Dim p As Integer

        p = FreeFile()
        ' A missing file or bad line raises to the caller; an opened file is closed first.
        FileOpen(p, CSVfileIn, OpenMode.Input)
        Try
        Do Until EOF(p)
            x = LineInput(p)
            If InStr(1, x, ",") = 0 Then
                GoTo skiptoLoop
            End If
            nCommaPosition1 = InStr(x, ",")
            nXYZ = nXYZ + 1
            gsXYZName(nXYZ) = Trim(Mid(x, 1, nCommaPosition1 - 1))
            nCommaPosition2 = InStr(nCommaPosition1 + 1, x, ",")
            ' With only one comma, the northing runs to the end of the line and the easting search
            ' starts past the end. The easting therefore becomes 0, and the point does not widen
            ' the bounds.
            If nCommaPosition2 = 0 Then nCommaPosition2 = Len(x) + 1
            ' The third Mid argument is a length, so the slice may run past the next comma, but
            ' Val reads only the leading number and stops at that comma.
            gfXYZNorthing(nXYZ) = Val(Trim(Mid(x, nCommaPosition1 + 1, nCommaPosition2 - 1)))
            nCommaPosition3 = InStr(nCommaPosition2 + 1, x, ",")
            If nCommaPosition3 <> 0 Then
                gfXYZEasting(nXYZ) = Val(Trim(Mid(x, (nCommaPosition2 + 1), (nCommaPosition3 - 1))))
            Else
                ' Without a third comma, the easting is taken from the 15 characters after the
                ' second comma.
                gfXYZEasting(nXYZ) = Val(Trim(Mid(x, (nCommaPosition2 + 1), 15)))
            End If
            If gfXYZEasting(nXYZ) <> 0 And gfXYZNorthing(nXYZ) <> 0 Then
                If gfXYZEasting(nXYZ) > maxE Then maxE = gfXYZEasting(nXYZ)
                If gfXYZNorthing(nXYZ) > maxN Then maxN = gfXYZNorthing(nXYZ)
                If gfXYZEasting(nXYZ) < minE Then minE = gfXYZEasting(nXYZ)
                If gfXYZNorthing(nXYZ) < minN Then minN = gfXYZNorthing(nXYZ)
            End If
skiptoLoop:
        Loop
        Finally
            FileClose(p)
        End Try

        ' Reached only when the whole file was read; an exception skips this step after Finally
        ' closes the file.
        For i = 1 To View.MaxDrawWin
            If View.Item(i) Is Nothing Then
                'do nothing
            Else
                View.Item(i).CWBSetRealWorldBounds(minE, minN, minZ, maxE, maxN, maxZ)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Lists the .ali files in strPath into gsALIName and gsALIPath from slot 1, replacing any
    ''' earlier list. strPath is joined to the pattern directly, so it needs its trailing separator.
    ''' Dir() with no argument returns the next match of the same pattern until it gives an empty
    ''' string.
    ''' </summary>
    Public Sub ReadALI(ByRef strPath As String)
        Dim strFile As String

        nNumALI = 0

        strFile = Dir(strPath & "*.ali", FileAttribute.Normal)

        Do While strFile <> ""
            nNumALI = nNumALI + 1

            gsALIName(nNumALI) = strFile
            gsALIPath(nNumALI) = strPath

            strFile = Dir()
        Loop

    End Sub

End Module
