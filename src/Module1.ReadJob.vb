' Loads a survey job's data files and alignment annotation, and keeps per-window display flags for
' points and chains. ReadJob picks which readers to run from the files present beside the job
' name. It finishes with ReadHA, which appends each .cka file in the job directory to a shared
' list, widens the module-wide coordinate extents and passes them to each open view. ReLoadJob
' clears the shared arrays and counters, resets the extents, calls ReadJob, turns display flags on
' and redraws. AnnotateGeometry draws one .AGE file with styling looked up by its chain name, and
' the Set...DisplayStatus routines set or clear bits in gsXYZDisplay and OBSDisplay for
' comma-separated element lists.
Option Strict Off
Option Explicit On

Partial Module Module1
	
	'USED IN READING OF XYZ FILE
	
	'USED IN LINKING SEVERAL JOBS WITHIN ONE DIRECTORY TOGETHER
	
	'Processor settings
	
    'HA:
	
	

    Public Sub ReadHA(ByRef strPath As String)
        '****************************************************************************************
        '  ReadHA   - reads horizontal alignment data from the job file and finds exterema
        '****************************************************************************************
        Dim fExist As Boolean
        Dim easting As Double
        Dim northing As Double
        Dim i As Short
        Dim j As Short

        Dim la_id1 As Short
        Dim bstring As String
        Dim grecname As String
        Dim sString() As String
        ReDim sString(0)

        On Error GoTo NoData
        ' j starts at the current list length, so new files are appended after entries from
        ' earlier calls; the list is only cleared by ReLoadJob.
        j = nNumHA

        'Read in all HA files - maintain list
        grecname = Dir(strPath & "*" & ".cka")
        ' Dir with a pattern starts a new directory listing, and each later Dir() returns the next
        ' match, or "" when none remain; because the pattern is strPath & "*.cka", strPath must
        ' end with a path separator.
        Do While grecname <> ""
            fExist = False
            If nNumHA > 0 Then
                For i = 1 To nNumHA
                    ' Duplicates are found by file name and path compared case-insensitively,
                    ' against the entries that existed before this call, since nNumHA is only
                    ' updated after the loop.
                    If (UCase(gsHAName(i)) = UCase(grecname) And UCase(gsHAPath(i)) = UCase(strPath)) Then
                        'HA already exists in list
                        fExist = True
                        Exit For
                    End If
                Next i
            End If

            'Add HA to list
            If fExist = False Then
                j = j + 1
                gsHAName(j) = grecname
                gsHAPath(j) = strPath 'add path
                ' New entries start with display flag 0.
                gnHADisplay(j) = 0
            End If

            'go to next HA in directory
            grecname = Dir()
        Loop
        'File list created - note that HAs from all paths are added to the same list
        nNumHA = j

        'Read all HA files in order to find extents
        For j = 1 To nNumHA
            ' Every listed file is reread, including those added by earlier calls, so the extents
            ' cover the whole list; they can only grow, because maxE, minE and the rest are reset
            ' only in ReLoadJob.
            la_id1 = FreeFile()

            'open alignment file
            bstring = gsHAPath(j) & gsHAName(j)
            ' If a listed file has disappeared the routine returns at once, so the remaining files
            ' are not read and no view gets new bounds.
            If Dir(bstring) <> "" Then
                FileOpen(la_id1, bstring, OpenMode.Input)
            Else
                Exit Sub
            End If

            'read in data
            Do While Not EOF(la_id1)
                bstring = LineInput(la_id1)
                ' ParseString returns the field count into i; field 1 is taken as the record type.
                i = ParseString(sString, bstring, ",")
                sString(1) = CWBUtil.EliminateSpaces(sString(1), "LeadTrailing")
                ' Left(...,9) skips any type beginning with "Alignment", while "Align" and "Annot"
                ' below are exact matches.
                If Left(sString(1), 9) <> "Alignment" Then
                    If sString(1) = "Align" Then
                        'write Align2d point to temp table, get extents
                        If i < 4 Then GoTo NextLine
                        easting = Val(sString(3))
                        northing = Val(sString(4))
                        ' A point is ignored when either coordinate is zero, so zeros never pull
                        ' the minimum down; e.g. a record with easting 1250.5 and northing 0 is
                        ' skipped, while 1250.5 and 880.2 raises maxE to 1250.5 if it was smaller.
                        If (easting <> 0 And northing <> 0) Then

                            'get extents
                            If easting > maxE Then maxE = easting
                            If northing > maxN Then maxN = northing

                            If easting < minE Then minE = easting
                            If northing < minN Then minN = northing


                        End If
                    ElseIf sString(1) = "Annot" Then
                        ' Annot records use the same field positions and extent rules as Align
                        ' records.
                        If i < 4 Then GoTo NextLine
                        easting = Val(sString(3))
                        northing = Val(sString(4))
                        If (easting <> 0 And northing <> 0) Then

                            'get extents
                            If easting > maxE Then maxE = easting
                            If northing > maxN Then maxN = northing

                            If easting < minE Then minE = easting
                            If northing < minN Then minN = northing

                        End If
                    End If
                End If
NextLine:
            Loop

            'close alignment file
            FileClose(la_id1)
        Next j

        ' Only horizontal extents are gathered above; minZ and maxZ are passed on unchanged, and
        ' windows that are Nothing are skipped.
        For i = 1 To View.MaxDrawWin
            If View(i) Is Nothing Then
                Continue For
            End If
            'Set extent of worldspace (use extents from entire map)
            View(i).CWBSetRealWorldBounds(minE, minN, minZ, maxE, maxN, maxZ)
        Next i
        Exit Sub

' Any runtime error lands here and closes the current handle; the view bounds are not set in that
' case.
NoData:
        FileClose(la_id1)
    End Sub
	
    ''' <summary>
    ''' Draws the records of one annotation file into win. Unless bHighlight is set, the file's base
    ''' name is looked up with FindChainIndex, and nothing is drawn when the chain is missing or not
    ''' shown in view nViewIndex. Symbols, lines and text are then drawn record by record with the
    ''' chosen colour, font, text size, point size and weight.
    ''' </summary>
    Public Sub AnnotateGeometry(ByVal win As _3DDraw, ByRef nViewIndex As Integer, ByVal strFileName As String, ByRef bHighlight As Boolean, Optional ByRef nHighlightColor As Integer = 0)
        '****************************************************************************************
        '  AnnotateGeometry   - creates the view
        '****************************************************************************************
        On Error GoTo err_
        Dim nChainIndex As Integer
        Dim cc As Color
        Dim nChainColor As Integer
        Dim nChainWeight As Integer
        Dim nChainStyle As Integer

        Dim x As Double
        Dim y As Double
        Dim z As Double

        'chain/xyz features
        Dim ptsize As Double
        Dim sAnnFont As String
        Dim nAnnSize As Short
        Dim nPointWeight As Integer
        Dim sString() As String
        ReDim sString(0)

        'arc features
        Dim x2 As Double
        Dim y2 As Double
        Dim z2 As Double

        'text features
        Dim nTextAngle As Double
        Dim nTextType As Integer


        Dim nChainSymbol As Short
        Dim nXYZSymbol As Short

        Dim nAnnotateFID As Short

        Dim sAnnName As String
        Dim sAnnotePoint As String

        'Determine CFD code to use
        sAnnName = ""
		
        ' The file must exist before anything is drawn; its base name is the chain name, matching
        ' the name SetChainDisplayStatus uses to build the .AGE path it deletes.
        If My.Computer.FileSystem.FileExists(strFileName) = True Then
            Dim afile As New CFileName
            afile.SetFileSpec = strFileName
            sAnnName = afile.GetBaseName
        Else
            ' File was not found
            MsgBox("Error Annotating Chain - AGE File: " & strFileName & " was not found!")
            Exit Sub
        End If
		
        'Chain features - find whether chain is off or on, and size by OBSInt_array
        If bHighlight = True Then
            ' Highlighting skips the chain lookup entirely, so a highlighted file is drawn even if
            ' its chain is hidden or unknown.
            nChainWeight = 3
            nChainStyle = 0
            nChainColor = nHighlightColor
        Else

            nChainIndex = FindChainIndex(sAnnName)

            If nChainIndex > 0 Then

                ' nViewIndex is 1-based here, hence the -1; the chain needs a positive display
                ' value that also shares at least one bit with this view's entry in
                ' nDisplayStatus.
                If OBSDisplay(nChainIndex) > 0 And (OBSDisplay(nChainIndex) And nDisplayStatus(nViewIndex - 1)) <> 0 Then
                    ' An OBSColor of -1 marks a chain that follows the current settings, so
                    ' weight, style and colour all come from theCurrentSettings together.
                    If OBSColor(nChainIndex) <> -1 Then
                        nChainWeight = OBSLineWeight(nChainIndex) 'find whether chain has weight
                        nChainStyle = OBSLineStyle(nChainIndex) 'find whether chain has style
                        nChainColor = OBSColor(nChainIndex) 'find whether chain has color
                    Else 'chain has current color set
                        nChainWeight = theCurrentSettings.CurrentLineWeight
                        nChainStyle = theCurrentSettings.CurrentLineStyle
                        nChainColor = theCurrentSettings.CurrentChainColor
                    End If
                Else 'chain Is off
                    Exit Sub
                End If
            Else 'chain was not found!
                Exit Sub
            End If
        End If

        ' Chain colours are held as OLE colour integers, which FromOle turns into a Color.
        cc = System.Drawing.ColorTranslator.FromOle(nChainColor) 'solve for RGB values to texture color

		'set symbols for chain and points
        nChainSymbol = theProcessorSettings.AlignmentPCPTSymbol
        nXYZSymbol = theProcessorSettings.AlignmentPISymbol

		'text and point settings
        If theProcessorSettings.AlignmentAnnotationFont = "" Then
            ' An empty font setting falls back to the entry of the current-settings font combo box
            ' at index CurrentFont.
            sAnnFont = frmCurSetting.cmbCurrentFont.Items(theCurrentSettings.CurrentFont)
        Else
            sAnnFont = theProcessorSettings.AlignmentAnnotationFont
        End If

        ' A value of -1 in the annotation scale, symbol scale or line weight setting means the
        ' value from theCurrentSettings is used.
        If theProcessorSettings.AlignmentAnnotationScale = -1 Then
            nAnnSize = CShort(theCurrentSettings.CurrentTextSize)
        Else
            nAnnSize = theProcessorSettings.AlignmentAnnotationScale
        End If

        If theProcessorSettings.AlignmentSymbolScale = -1 Then
            ptsize = theCurrentSettings.CurrentPointSize
        Else
            ptsize = CDbl(theProcessorSettings.AlignmentSymbolScale)
        End If

        'weight for xyz points
        nPointWeight = 1

        If theProcessorSettings.AlignmentLineWeight = -1 Then
            nPointWeight = theCurrentSettings.CurrentLineWeight
        Else
            nPointWeight = theProcessorSettings.AlignmentLineWeight
        End If

        ' If the chain colour matches the background, the OLE value is complemented (-1 - value)
        ' so the annotation stays visible. For example, black (OLE 0) gives FromOle(-1), which is
        ' white.
        If cc = System.Drawing.ColorTranslator.FromOle(CInt(Val(theProcessorSettings.BackColor))) Then
            cc = System.Drawing.ColorTranslator.FromOle(-1 - System.Drawing.ColorTranslator.ToOle(cc))
        End If

		'open annotation file
        nAnnotateFID = FreeFile()
		
        ' A second existence check guards the open; if it fails the routine returns without
        ' drawing.
        If My.Computer.FileSystem.FileExists(strFileName) Then 
            FileOpen(nAnnotateFID, strFileName, OpenMode.Input)
        Else
            'Can't find cfd file
            Exit Sub
        End If
		
		'Read the contents of the annotation file
        Do While Not EOF(nAnnotateFID)
            Dim input_str As String
            Dim str_elements As Short

            input_str = LineInput(nAnnotateFID)
            str_elements = ParseString(sString, input_str, ",")
            sString(1) = CWBUtil.EliminateSpaces(sString(1), "LeadTrailing")

            ' Left(...,9) compared with a five-letter literal still requires the field to be
            ' exactly "Annot"; all other record types are ignored.
            If Left(sString(1), 9) = "Annot" Then
                sString(2) = CWBUtil.EliminateSpaces(sString(2), "LeadTrailing")
                ' Field 2 selects the shape, and fields 3 to 5 are easting, northing and
                ' elevation.
                If str_elements < 4 Then GoTo get_next_line 'major error - missing expected data
                x = Val(sString(3)) 'easting
                y = Val(sString(4)) 'northing
                z = Val(sString(5)) 'elevation

                If sString(2) = "Symbol" Then
                    ' Symbols are placed at elevation 0 whatever the elevation field holds.
                    win.CWBPoint(x, y, 0, nChainSymbol, 1, cc, 0, nPointWeight, "", "", sAnnFont, nAnnSize, cc, "", 1, True)
                ElseIf sString(2) = "Line" Then
                    If str_elements < 8 Then GoTo get_next_line
                    x2 = Val(sString(6))
                    y2 = Val(sString(7))
                    z2 = Val(sString(8))

                    ' Line records are drawn magenta, style 2, weight 2; because cc, nChainStyle
                    ' and nChainWeight are shared for the whole file, every record after the first
                    ' Line also uses magenta and weight 2.
                    cc = System.Drawing.Color.Magenta
                    nChainStyle = 2
                    nChainWeight = 2

                    win.CWBLine(x, y, z, x2, y2, z2, cc, nChainStyle, nChainWeight, "", "", 0, True)
                ElseIf sString(2) = "Text" Then
                    If str_elements < 8 Then GoTo get_next_line
                    ' The angle field is in radians and is turned into degrees, so 1.5708 gives
                    ' about 90.0. A single 360 correction follows: 7 radians (about 401.1 degrees)
                    ' becomes about 41.1, but values beyond 720 degrees either way stay outside
                    ' the range.
                    nTextAngle = Val(sString(6)) * 180 / 3.14159265358979

                    If nTextAngle > 360 Then
                        nTextAngle = nTextAngle - 360
                    ElseIf nTextAngle < -360 Then
                        nTextAngle = nTextAngle + 360
                    End If

                    ' The Double from Val is converted to the integer text type; field 8 holds the
                    ' text itself.
                    nTextType = Val(sString(7))
                    sAnnotePoint = CWBUtil.EliminateSpaces(sString(8), "LeadTrailing")
                    win.CWBText(x, y, z, "", sAnnotePoint, sAnnFont, nAnnSize, cc, nTextType, nTextAngle, 0, 0, True)
                ElseIf sString(2) = "TextwLine" Then
                    If str_elements < 7 Then GoTo get_next_line
                    nTextAngle = Val(sString(6)) * 180 / 3.14159265358979
                    If nTextAngle > 360 Then
                        nTextAngle = nTextAngle - 360
                    ElseIf nTextAngle < -360 Then
                        nTextAngle = nTextAngle + 360
                    End If

                    nTextType = Val(sString(7))
                    sString(8) = CWBUtil.EliminateSpaces(sString(8), "LeadTrailing")
                    sAnnotePoint = ""

                    ' Types 0 to 5 get four leading spaces and types 9 to 14 four trailing spaces;
                    ' any other type leaves the text empty. For example, type 2 with "STA 1+00"
                    ' draws "    STA 1+00".
                    If nTextType >= 0 And nTextType < 6 Then
                        sAnnotePoint = "    " & sString(8)
                    ElseIf nTextType > 8 And nTextType < 15 Then
                        sAnnotePoint = sString(8) & "    "
                    End If

                    ' Unlike the plain Text case, this call passes 2 and the current chain weight
                    ' in the two arguments that Text sets to zero.
                    win.CWBText(x, y, z, "", sAnnotePoint, sAnnFont, nAnnSize, cc, nTextType, nTextAngle, 2, nChainWeight, True)
                End If
            End If
get_next_line:
        Loop
		
		FileClose(nAnnotateFID)		
		
        Exit Sub
' Any runtime error ends the routine here with the annotation file closed.
err_:
        FileClose(nAnnotateFID)
    End Sub
	
    ''' <summary>
    ''' Each reader runs only when its file exists beside gsJob, which is combined directly with the
    ''' extensions. Points (.XYZ) come first, then control from .COR, with a fallback to .LSA
    ''' coordinates when .COR is missing, then observations (.OBS). Last, ReadHA gets the folder
    ''' gsJobPath rather than gsJob, so every .cka file in that folder is added.
    ''' </summary>
    Public Sub ReadJob()
        '****************************************************************************************
        '  ReadJob  -   Checks to see which files are present in the job directory which are
        ' necessary for all of the Redundant displaying.
        '****************************************************************************************
        If Dir(gsJob & ".XYZ") <> "" Then
            'Read point file
            ReadXYZ(gsJob)
        End If

        ' With neither .COR nor .LSA the user is told no redundant data can be shown, but .OBS and
        ' the alignments are still read.
        If Dir(gsJob & ".COR") = "" Then
            If Dir(gsJob & ".LSA") = "" Then
                MsgBox("No Adjusted Control Coordinates (.COR) or Redundant Horizontal Measurement File (LSA) found.  No redundant data can be displayed.", MsgBoxStyle.Information)
            Else
                MsgBox("Viewing LSA coordinates" & vbCrLf & "Your graphic may appear distorted", MsgBoxStyle.Information)
                ' Without .COR, the LSA coordinates are loaded first, and then ReadCTRL and
                ' ReadLinesLSA run just as in the .COR case.
                Read_lsa_coords()

                ReadCTRL(gsJob)
                ReadLinesLSA(gsJob)
            End If
        Else
            'Read control file
            ReadCor(gsJob)

            If Dir(gsJob & ".LSA") <> "" Then
                'Set up graphic for redundant work (create stations and lines)
                ReadCTRL(gsJob)
                ReadLinesLSA(gsJob)
            Else
                ' A .COR file without an .LSA file only gives a warning; stations and lines are
                ' not set up.
                MsgBox("LSA file not found", MsgBoxStyle.Exclamation)
            End If
        End If

		'Read in horizontal measurement information
        If Dir(gsJob & ".OBS") <> "" Then
            ReadOBS(gsJob)
        End If

        'Read HA
        Call ReadHA(gsJobPath)


    End Sub
	
	
	''' <summary>
	''' Shows theFileName in a new text editor owned by View, but only when the DisplayFiles
	''' processor setting is on; the form stays open after the local reference is cleared because it
	''' has been shown.
	''' </summary>
	Public Sub Check_DisplayFiles(ByVal theFileName As String, ByVal theFileType As String)
		Dim theTextEditor As New frmTextEditor
		If theProcessorSettings.DisplayFiles = True Then
			theTextEditor.Show(View)
			theTextEditor.Show_TextEditor((theFileName), (theFileType), frmTextEditor.TEMode.TE_DisplayMode) 'display mode independent
		End If
		theTextEditor = Nothing
	End Sub
	
    ''' <summary>
    ''' The clearing loops must run before the counters are reset, because each loop bound (nPts,
    ''' nXYZ, nConIndex, total_obs_segments, nNumHA) is the count left by the previous load.
    ''' </summary>
    Public Sub ReLoadJob()
        '****************************************************************************************
        '  ReLoadJob - rereads all data, reinitializes everything
        '****************************************************************************************
        Dim i As Short
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim statuscheck As Boolean

        ' Only column 1 of the first three SavedView rows is cleared.
        For i = 1 To 3
            SavedView(i, 1) = 0
        Next i

        ULE = 0
        ULN = 0

        For i = 1 To nPts
            gfNorthing(i) = 0
            gfEasting(i) = 0
            gsStation(i) = ""
        Next i

        For i = 1 To nXYZ
            gfXYZNorthing(i) = 0
            gfXYZEasting(i) = 0
            gsXYZName(i) = ""
            gfXYZElevation(i) = 0
            gsXYZFE(i) = ""
            gsXYZPD(i) = ""
            gsXYZPointColor(i) = 0
            gsXYZSymbol(i) = 0
            gsXYZSymbolSize(i) = 0
            gsXYZTextColor(i) = 0
            gsXYZFont(i) = 0
            gsXYZFontSize(i) = 0
            gsXYZUseCurrent(i) = 0
            gsXYZDisplay(i) = 0
        Next i

        For i = nConIndex To 1 Step -1
            gfconNorthing(i) = 0
            gfconEasting(i) = 0
            ' Once this line runs, On Error Resume Next stays in force for the rest of ReLoadJob,
            ' so later failing statements here are skipped; if nConIndex is below 1 the loop body
            ' never runs and this handler is not set.
            On Error Resume Next
        Next i

        For i = 1 To total_obs_segments
            OBSint(i, 0) = 0
            OBSint(i, 1) = 0
            OBSint(i, 2) = 0
            OBSColor(i) = 0
            OBSLineStyle(i) = 0
            OBSLineWeight(i) = 0
            OBSUseCurrent(i) = 0
            OBSDisplay(i) = 0
            OBStag(i, 0) = CStr(0)
            OBStag(i, 1) = CStr(0)
            OBStag(i, 2) = CStr(0)
        Next i
		
		'HA
		For i = 1 To nNumHA
            gsHAName(i) = ""
            gsHAPath(i) = ""
            gnHADisplay(i) = 0
        Next i
		
        ' ReadHA appends after nNumHA, so zeroing it here makes the reload rebuild the alignment
        ' list rather than grow it.
        nNumHA = 0
        'set up initial counter
        nPts = 1
        ' nPts, nConIndex, nOBSIndex, OBSsegcnt and nLSAIndex restart at 1, while nXYZ,
        ' total_obs_segments and the two overlay counts restart at 0.
        nConIndex = 1
        nXYZ = 0
        nOBSIndex = 1
        OBSsegcnt = 1
        numprojover = 0
        numasciiover = 0

        'Initialize Next Chain Number
        gNextChainNumber = 0

        'Initialize Next Point Number
        gNextPointNumber = 0

		'Initialize Point & Text Multiplier
        gPointMult = 1
        gTextMult = 1

        ' The minimum extents start at 50000000 and the maxima at 0, so the first nonzero easting
        ' and northing compared replace both; minZ and maxZ both start at 0.
        maxN = 0
        maxE = 0
        maxZ = 0
        minN = 50000000
        minE = 50000000
        minZ = 0
        nLSAIndex = 1

        total_obs_segments = 0

        'original read to read in calculated data
        j = 0
        k = 0

        ' ReadJob refills the arrays and counters, including nXYZ and total_obs_segments, which
        ' the loops below use as bounds.
        ReadJob()
		
		statuscheck = True

        'View all chains, XYZ's, geocodes, etc. depending on process
        For l = 1 To nXYZ
            ' In view mode 0 every point gets 255, the value SetPointDisplayStatus uses for a
            ' point shown with its name. Otherwise the active window's point bit,
            ' nDisplayStatus(nActiveWindow - 1), and name bit, nDisplayStatus(nActiveWindow + 3),
            ' are added to whatever the readers set.
            If gDisplayViewMode = 0 Then
                If statuscheck Then
                    gsXYZDisplay(l) = 255
                Else
                    gsXYZDisplay(l) = 15
                End If
            Else
                If statuscheck Then
                    gsXYZDisplay(l) = gsXYZDisplay(l) Or nDisplayStatus(nActiveWindow - 1) Or nDisplayStatus(nActiveWindow + 3)
                Else
                    gsXYZDisplay(l) = gsXYZDisplay(l) Or nDisplayStatus(nActiveWindow - 1)
                End If
            End If
        Next l

        ' Chains get 15 in mode 0, the same value SetChainDisplayStatus uses, or else gain the
        ' active window's bit.
        For l = 1 To total_obs_segments
            ' check if user wants to view all chains
            If gDisplayViewMode = 0 Then
                OBSDisplay(l) = 15
            Else
                OBSDisplay(l) = OBSDisplay(l) Or nDisplayStatus(nActiveWindow - 1)
            End If
        Next l

		' Attributes are updated and the display redrawn only after all flags are set.
		UpdateFeatureAttributes() 'update point attributes

        ReDraw(0)

    End Sub
	
    ''' <summary>
    ''' Shows or hides each point named in ElemList, matching on the feature code (gsXYZFE) when
    ''' bFeature is True and on the point name otherwise. In view mode 0 the flag is replaced
    ''' outright: 255 shows the point with its name, 15 shows it without, 0 hides it. In other modes
    ''' only the active window's point bit, and the name bit when bPointNames is set, are added or
    ''' removed. Points with a negative flag are never changed.
    ''' </summary>
    Public Sub SetPointDisplayStatus(ByRef nDisplay As Boolean, ByVal bPointNames As Boolean, ByVal ElemList As String, Optional ByRef bFeature As Boolean = False)
        '****************************************************************************************
        '  SetPointDisplayStatus - Change display status for given points
        '****************************************************************************************
        Dim i As Integer
        Dim pointer As Integer
        Dim ref_ As Integer
        Dim NewList As String
        Dim NewElem As String
        NewList = ""

        ' FormatElementList fills NewList, and an empty result means there is nothing to do.
        FormatElementList(ElemList, NewList)

        If Len(NewList) <= 0 Then
            Exit Sub
        End If

        pointer = 1
        ' Splits NewList on commas: for "P1,P2" the first pass finds the comma at 3, takes "P1"
        ' and moves pointer to 4; the second pass finds none, takes "P2" and sets pointer to 6,
        ' which ends the loop.
        Do While pointer <= Len(NewList)
            ref_ = InStr(pointer, NewList, ",", CompareMethod.Text)

            If ref_ = 0 Then 'Last element
                NewElem = Mid(NewList, pointer)
                pointer = Len(NewList) + 1
            Else
                NewElem = Mid(NewList, pointer, ref_ - pointer)
                pointer = ref_ + 1
            End If
            For i = 1 To nXYZ
                If (bFeature = True And NewElem = gsXYZFE(i)) Or (bFeature = False And NewElem = gsXYZName(i)) Then 'point found
                    If nDisplay = True Then
                        If gDisplayViewMode = 0 Then
                            If bPointNames = True Then
                                If gsXYZDisplay(i) >= 0 Then
                                    gsXYZDisplay(i) = 255
                                End If
                            Else
                                If gsXYZDisplay(i) >= 0 Then
                                    gsXYZDisplay(i) = 15
                                End If
                            End If
                        Else
                            If bPointNames = True Then
                                If gsXYZDisplay(i) >= 0 Then
                                    gsXYZDisplay(i) = gsXYZDisplay(i) Or nDisplayStatus(nActiveWindow - 1) Or nDisplayStatus(nActiveWindow + 3)
                                End If
                            Else
                                If gsXYZDisplay(i) >= 0 Then
                                    gsXYZDisplay(i) = gsXYZDisplay(i) Or (nDisplayStatus(nActiveWindow - 1))
                                End If
                            End If
                        End If
                    Else
                        If gDisplayViewMode = 0 Then
                            If gsXYZDisplay(i) >= 0 Then
                                gsXYZDisplay(i) = 0
                            End If
                        Else
                            If gsXYZDisplay(i) >= 0 Then
                                ' Each bit is subtracted only when it is set, so only that bit is
                                ' cleared and the others stay intact; hiding removes both the name
                                ' bit and the point bit.
                                If (gsXYZDisplay(i) And nDisplayStatus(nActiveWindow + 3)) <> 0 Then
                                    gsXYZDisplay(i) = gsXYZDisplay(i) - nDisplayStatus(nActiveWindow + 3)
                                End If
                                If (gsXYZDisplay(i) And nDisplayStatus(nActiveWindow - 1)) <> 0 Then
                                    gsXYZDisplay(i) = gsXYZDisplay(i) - (nDisplayStatus(nActiveWindow - 1))
                                End If
                            End If
                        End If
                    End If
                    ' When matching by name the search stops at the first match unless numprojover
                    ' or numasciiover is nonzero; a match by feature code updates every point with
                    ' that code.
                    If bFeature = False And numprojover = 0 And numasciiover = 0 Then Exit For
                End If

            Next i


        Loop
		
	End Sub
	
    ''' <summary>
    ''' Turns point names on or off for the listed points, with the same list splitting and matching
    ''' as SetPointDisplayStatus. Names are only added to points whose flag is positive, so a hidden
    ''' point with flag 0 gains no name.
    ''' </summary>
    Public Sub SetPointNameDisplayStatus(ByRef nDisplay As Boolean, ByVal ElemList As String, Optional ByRef bFeature As Boolean = False)
        '****************************************************************************************
        '  SetPointNameDisplayStatus - Change point name display status for given points
        '****************************************************************************************
        Dim i As Integer
        Dim pointer As Integer
        Dim ref_ As Integer
        Dim NewList As String
        Dim NewElem As String
        NewList = ""

        FormatElementList(ElemList, NewList)

        If Len(NewList) <= 0 Then
            Exit Sub
        End If

        pointer = 1
        Do While pointer <= Len(NewList)
            ref_ = InStr(pointer, NewList, ",", CompareMethod.Text)

            If ref_ = 0 Then 'Last element
                NewElem = Mid(NewList, pointer)
                pointer = Len(NewList) + 1
            Else
                NewElem = Mid(NewList, pointer, ref_ - pointer)
                pointer = ref_ + 1
            End If
            For i = 1 To nXYZ
                If (bFeature = True And NewElem = gsXYZFE(i)) Or (bFeature = False And NewElem = gsXYZName(i)) Then 'point found
                    If nDisplay = True Then
                        If gDisplayViewMode = 0 Then
                            If gsXYZDisplay(i) > 0 Then
                                gsXYZDisplay(i) = 255
                            End If
                        Else
                            If gsXYZDisplay(i) > 0 Then
                                gsXYZDisplay(i) = gsXYZDisplay(i) Or nDisplayStatus(nActiveWindow - 1) Or nDisplayStatus(nActiveWindow + 3)
                            End If
                        End If
                    Else
                        ' Hiding names in mode 0 sets the flag to 15, which leaves the point
                        ' itself shown; in other modes only the active window's name bit,
                        ' nDisplayStatus(nActiveWindow + 3), is removed.
                        If gDisplayViewMode = 0 Then
                            If gsXYZDisplay(i) >= 1 Then
                                gsXYZDisplay(i) = 15
                            End If
                        Else
                            If (gsXYZDisplay(i) And nDisplayStatus(nActiveWindow + 3)) <> 0 Then
                                gsXYZDisplay(i) = gsXYZDisplay(i) - nDisplayStatus(nActiveWindow + 3)
                            End If
                        End If
                    End If
                    ' The same early-exit rule as in SetPointDisplayStatus applies.
                    If bFeature = False And numprojover = 0 And numasciiover = 0 Then Exit For
                End If
            Next i
        Loop
		
	End Sub
	
    ''' <summary>
    ''' Changes chain visibility per observation segment, comparing OBStag(i, 0) when bFeature is
    ''' True and OBStag(i, 1) otherwise, so all segments sharing a tag change together. Showing sets
    ''' 15 in view mode 0 or adds the active window's bit, and hiding clears the flag to 0 or
    ''' removes that bit. With bAnnotation set and nDisplay False it deletes the chain's .AGE file
    ''' in gsJobPath instead and leaves OBSDisplay unchanged.
    ''' </summary>
    Public Sub SetChainDisplayStatus(ByRef nDisplay As Boolean, ByVal ElemList As String, Optional ByRef bFeature As Boolean = False,
                                     Optional ByVal bAnnotation As Boolean = False)
        '****************************************************************************************
        '  SetChainDisplayStatus - Change chain display status
        '****************************************************************************************
        Dim i As Integer
        Dim pointer As Integer
        Dim ref_ As Integer
        Dim NewList As String
        Dim NewElem As String
        Dim sTmpName As String
        Dim sPrevChainName As String
        NewList = ""
		
        FormatElementList(ElemList, NewList)

        If Len(NewList) <= 0 Then Exit Sub

        pointer = 1
        Do While pointer <= Len(NewList)
            ref_ = InStr(pointer, NewList, ",", CompareMethod.Text)

            If ref_ = 0 Then 'Last element
                NewElem = Mid(NewList, pointer)
                pointer = Len(NewList) + 1
            Else
                NewElem = Mid(NewList, pointer, ref_ - pointer)
                pointer = ref_ + 1
            End If
            ' sPrevChainName restarts for each list element and is updated after every segment,
            ' matched or not, so a file is deleted once per run of consecutive segments with the
            ' same name, not once per segment.
            sPrevChainName = " "
            For i = 1 To total_obs_segments
                If (bFeature = True And NewElem = OBStag(i, 0)) Or (bFeature = False And NewElem = OBStag(i, 1)) Then
                    If nDisplay = True Then
                        If gDisplayViewMode = 0 Then
                            If OBSDisplay(i) >= 0 Then
                                OBSDisplay(i) = 15
                            End If
                        Else
                            If OBSDisplay(i) >= 0 Then
                                OBSDisplay(i) = OBSDisplay(i) Or (nDisplayStatus(nActiveWindow - 1))
                            End If
                        End If
                    Else
                        If bAnnotation = True Then
                            'Delete Annotation chain from drive
                            If sPrevChainName <> OBStag(i, 1) Then
                                ' The path is gsJobPath plus the trimmed chain name plus .AGE, the
                                ' kind of file AnnotateGeometry draws.
                                sTmpName = gsJobPath & Trim(OBStag(i, 1)) & ".AGE"
                                If My.Computer.FileSystem.FileExists(sTmpName) Then
                                    My.Computer.FileSystem.DeleteFile(sTmpName)
                                End If
                            End If
                        Else
                            If gDisplayViewMode = 0 Then
                                ' In mode 0 only positive flags are cleared, so negative values
                                ' are kept.
                                If OBSDisplay(i) > 0 Then
                                    OBSDisplay(i) = 0
                                End If
                            Else
                                ' The bit is subtracted only when set, so the bits of other
                                ' windows are kept.
                                If (OBSDisplay(i) And nDisplayStatus(nActiveWindow - 1)) <> 0 Then
                                    OBSDisplay(i) = OBSDisplay(i) - nDisplayStatus(nActiveWindow - 1)
                                End If
                            End If
                        End If
                    End If
                End If
                    sPrevChainName = OBStag(i, 1)
            Next i


        Loop

    End Sub

End Module
