Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Math


Partial Module Module1
	'=========================================================
	'Public Structure & Constant Declarations for Processor
	'=========================================================

	'-----------------------------------------------------
	'The following variables are used for writing to the project file
	'-----------------------------------------------------
	
	Public theViewStatus(4) As ViewStatus
	Public nDisplayStatus(7) As Integer
	Public SavedView(3, 14) As Double
	
	Public sXMLAngUnit As String
	Public sXMLProjDesc As String
	Public sXMLProjName As String
	Public sXMLUnits As String
	Public sXMLDirUnit As String
	Public sXMLCompany As String
	Public sXMLCreatedBy As String
	Public sXMLEMail As String
	Public sXMLCompURL As String

    'Flag used in VIEWEVENT commands
    Public bCmdCancel As Boolean
		
	Public lSolution As Integer
	Public sPrvLineLen As String
	Public mytempfile As Object
	Public mytempfile2 As Object
	Public mytempfiletype As String
	Public bIsAProject As Boolean
	Public iRow As Integer
	Public bUseMasterControl As Boolean

	Public objPrinter As New clsPrint
	
	'Global Variables for XYZ file
	Public gsJobPath As String 'This is the full path and jobname
	Public gsJob As String 'This is the job name without path
	Public tempjob As String
	Public gsTempJob As String 'This is job name used in procesor.ini for the temp job, it will have _temp appended to it.
	Public gsJobParentPath As String 'This is the job name without path
	Public nPts As Integer
	
	'Global Variables for LXN file
	Public nLXNIndex As Short
	Public nConIndex As Short
	Public gsconName(16000) As String 'Contains the name of a points that defines a chain
	Public gfconEasting(16000) As Double 'Contains the Easting of chainpoints
	Public gfconNorthing(16000) As Double 'Contains the Northing of chainpoints
    'OBS segments
    Public nLSAIndex As Short
    Public nOBSIndex As Short
    'end OBS segments
	'Global Variables for Sheet Evaluation
	Public viewtool As Short
	Public total_obs_segments As Short
    ''' <summary>
    ''' Columns 1 and 2 hold the gsXYZName indexes of a segment's start and end points.
    ''' </summary>
    Public OBSint(12000, 2) As Short 'take 1st 2 items from OBS file and put index to xyz file here
    Public OBSDisplay(12000) As Short
    Public OBSColor(12000) As Integer
    Public OBSLineStyle(12000) As Short
    Public OBSLineWeight(12000) As Short
    Public OBSUseCurrent(12000) As Short
    ''' <summary>
    ''' ReadOBS stores the zone in column 0, the feature code in column 1 and the "~"-joined tags in
    ''' column 2.
    ''' </summary>
    Public OBStag(12000, 2) As String
    Public OBSDescription(12000) As String
    Public OBSAttribZone(12000) As String

	'END OBS segments
	
	'#### FOR MASTER TEMP FILE
	'DEFINE ADO.FEATURE STRUCTURE (FOR ACCESS 2000)
	Public nXYZ As Integer
	Public gsXYZName(50000) As String
	Public gfXYZEasting(50000) As Double
	Public gfXYZNorthing(50000) As Double
	Public gsXYZFE(50000) As String
	Public gsXYZPD(50000) As String 'proposed description
	Public gsXYZDesc(50000) As String
	Public gsXYZDisplay(50000) As Short
	Public gsXYZPointColor(50000) As Integer
	Public gsXYZSymbol(50000) As Short
	Public gsXYZSymbolSize(50000) As Single
	Public gsXYZTextColor(50000) As Integer
	Public gsXYZFont(50000) As Short
	Public gsXYZFontSize(50000) As Short
	Public gsXYZUseCurrent(50000) As Short
	Public gsXYZAttrib(50000) As String
	Public gsXYZGM(50000) As String
	Public gfXYZElevation(50000) As Double
    Public gsXYZZone As String
    Public gsXYZStatePlane As String
    Public gsXYZHorzDatum As String
    Public gsXYZCoordUnits As String
    Public gsXYZVertDatum As String
    '----------------------------------

    Public glsalines(32000, 2) As Short
	Public gsStation(32000) As String
	Public gfNorthing(32000) As Double
	Public gfEasting(32000) As Double
	Public Const MAX_Chain_Elems As Integer = 2048
    '----------------------------------------------------------------
    ' The following are used by chain code - keep
	Public gsCurXYZ_X As Single
	Public gsCurXYZ_Y As Single
	Public gnCurXYZIndex As Short
	
	Public gnFirstChainIndex As Integer

	Public maxE As Double
	Public minE As Double
	Public maxN As Double
	Public minN As Double
	Public maxZ As Double
	Public minZ As Double
	
    '-----------------------------------------------------
    'The following are the detailed horizontal alignment information from the .ALI file

	Public nNumHA As Short
	Public gsHAName(100) As String
	Public gnHADisplay(100) As Short
	
	Public gsHAPath(100) As String
	'-----------------------------------------------------
	'The following are the detailed 3D alignment information from the .ALI file

	Public nNumALI As Short
	Public gsALIName(100) As String
	Public gsALIPath(100) As String
	'-----------------------------------------------------
    'The following is used by PD command for direction calculation
	Public strMetric_Imperial As String
	'-----------------------------------------------------
    'The following variables are used by the LISTPOINT command
    Public strNE_XY As String
    Public nNumOfDec As Integer
	Public nPlusStationing As Integer
	'----------------------------------------------------
	
	Public bViewClassTag As Boolean
	
	'The following variables are used by the ZOOM command
	Public ULE As Single
	Public deltaE As Single
	Public deltaN As Single
	Public ULN As Single
	Public LRE As Single
	Public LRN As Single
	
	
	Public ULEp As Single
	Public ULNp As Single
	Public LREp As Single
	Public LRNp As Single


    Public iview As Short
    Public nActiveWindow As Integer


    Public X2 As Single
    Public X1 As Single
    Public Y1 As Single
    Public Y2 As Single


    Public tracer As Short
	Public tracebox As Short
	
	Public oldx As Single
	Public oldy As Single
	Public temp As String
    Public n As Short
	Public viewclose As Short
	Public Isuccess As Integer

    '#### Used in Importing PRJ into SDMS
    Public OBSsegcnt As Short
	Public projover(25) As String
	Public numprojover As Short
	Public projXYZ As Integer
    Public projmaxE As Double
    Public projminN As Double
    Public projmaxN As Double
    Public projminE As Double
    Public projOBSIndex As Short
	Public projOBSsegcnt As Short

    '#### Used in importing ASCII project
    Public asciiover(25) As String
	Public numasciiover As Short
    Public XYZIn As String
    Public CSVfileIn As String
    Public OBSIn As String
    Public CORIn As String
	Public projnPts As Short
	Public projnConIndex As Short
	Public CTRLIn As String
	Public projnLSAIndex As Short
	Public LSALinesIn As String
    'NOTE: LSALinesIn has the same file as CTRLIn for ascii project import.
    '############################################################################

    Public editfile As String
	
	Public editrtb As System.Windows.Forms.RichTextBox
	' Undo List
	
	' NOTE: Undo Feature only goes back to last display command
	
	''' <summary>
	''' Entries are used from index 1 to 20.
	''' </summary>
	Public Undo(20) As EditUndo
	
	Public nLastUndoItem As Short


    ' Processor Settings Globals
    Public theProcessorSettings As modSettings.ProcessorSettings
	Public theCurrentSettings As modSettings.CurrentSettings

    '#####################################################################################################
    ' Declarations for variables from INI displayed in Current Settings (not part of ini but used by code)
    Public sSDMSFileName As String
    Public gbSaveXYZFile As Boolean
    Public gbSaveOBSFile As Boolean
    Public gnGraphicEditsSaved As Short
	Public gnModifyChainCommand As Integer

    Public gNextPointNumber As Integer
    Public gNextChainNumber As Integer
    Public gPointMult As Short
    Public gTextMult As Short
	Public gVertEx As Double
    Public gDisplayViewMode As Short
	Public gProcessorVersion As String
    ''' <summary>
    ''' gDisplayViewMode values: 0 shows in all views (frmCurSetting's "All Views"), 1 only in
    ''' the active one ("Selected View").
    ''' </summary>
    Public Enum ViewMode
        SinglePlan = 0
    End Enum
    Public Enum WinMode
        [Single] = 1
    End Enum
    ''' <summary>
    ''' The select and user-type masks View.ActivateSelect passes to _3DDraw for point picks.
    ''' </summary>
    Public Enum SelectionGroup
        Points = 1
    End Enum
    Public Enum Action
        macro = 1
    End Enum
    ''' <summary>
    ''' Value of the display flag arrays (gsXYZDisplay, OBSDisplay, gnHADisplay) for "shown in no
    ''' view".
    ''' </summary>
    Public Const DISPLAY_NO As Short = 0

    Public Const USER_CLOSEFORM As Integer = 1044
    Public winWidth As Integer
    Public winTop As Integer
    Public winLeft As Integer
    Public winHeight As Integer
    Public Const DTM_HIGH As Integer = 0
    Public Const DTM_MEDIAN As Integer = 1
    Public Const DTM_LOW As Integer = 2
	Public Const XYZ_FILE_EXTENSION As String = ".xyz"
	Public Const CAL_FILE_EXTENSION As String = ".cal"
	Public Const NULL_ELEVATION As Double = - 99999d
	Public Const NULL_ELEVATION_USE_VALUE As Double = - 100d


	' ==========================================================================================
    ' Public Functions
	' ==========================================================================================
    Public Sub ClearUndoList() 'called by readxyz when we open a file and when we do ctrl n

        View.mnuEditUndo.Enabled = False
        View.tbrTool.Items("EditUndo").Enabled = False

        ' Zero marks the list as empty.
        nLastUndoItem = 0

        ' Slots 1 to 20 are used, and slot 0 is left untouched.
        For n As Integer = 1 To 20
            Undo(n).sCommand = ""
            Undo(n).sName = ""
            Undo(n).sFeatureCode = ""
            Undo(n).sTags = ""
            Undo(n).sGMCode = ""
            Undo(n).sChainPoints = ""
            Undo(n).sChainName = ""
            Undo(n).nIndex = 0
            Undo(n).nDisplay = 0
            Undo(n).nUseCurrent = 0
            Undo(n).nSymbol = 0
            Undo(n).nFont = 0
            Undo(n).nFontSize = 0
            Undo(n).nLineStyle = 0
            Undo(n).nLineWeight = 0
            Undo(n).nColor = 0
            Undo(n).nTextColor = 0
            Undo(n).nNumberOfSegments = 0
            Undo(n).fNorthing = 0
            Undo(n).fEasting = 0
            Undo(n).fElevation = 0
            Undo(n).fSymbolSize = 0
        Next
    End Sub

    ''' <summary>
    ''' Records an edit before it is made, for UndoEditCommand. The list is a ring of slots 1 to
    ''' 20, so the 21st entry overwrites the oldest. Point commands snapshot point nIndex; chain
    ''' commands snapshot segment nIndex and its chain's point list, and keep in nIndex the
    ''' segment's offset from the chain's first segment, which the break and gap undos add back.
    ''' </summary>
    Public Sub AddCommandToUndo(ByVal sCommand As String, ByVal nIndex As Integer)
        Dim i As Integer

        nLastUndoItem = nLastUndoItem Mod 20 + 1
        Undo(nLastUndoItem) = New EditUndo
        With Undo(nLastUndoItem)
            .sCommand = sCommand
            .nIndex = nIndex
            If InStr(sCommand, "Chain") > 0 Then
                .sName = OBStag(nIndex, 1)
                .sFeatureCode = OBStag(nIndex, 0)
                .sTags = OBStag(nIndex, 2)
                .nDisplay = OBSDisplay(nIndex)
                .nUseCurrent = OBSUseCurrent(nIndex)
                .nColor = OBSColor(nIndex)
                .nLineStyle = OBSLineStyle(nIndex)
                .nLineWeight = OBSLineWeight(nIndex)
                i = FindChainIndex(.sName)
                If i > 0 Then
                    .nIndex = nIndex - i
                    ' The point list is read the way frmChainEditor.LoadPoints lists a chain.
                    .sChainPoints = gsXYZName(OBSint(i, 1))
                    Do While OBStag(i, 1) = .sName And i <= total_obs_segments
                        .sChainPoints = .sChainPoints & "," & gsXYZName(OBSint(i, 2))
                        i = i + 1
                    Loop
                End If
            Else
                .sName = gsXYZName(nIndex)
                .fNorthing = gfXYZNorthing(nIndex)
                .fEasting = gfXYZEasting(nIndex)
                .fElevation = gfXYZElevation(nIndex)
                .sFeatureCode = gsXYZFE(nIndex)
                .sGMCode = gsXYZGM(nIndex)
                .sTags = gsXYZPD(nIndex)
                .nColor = gsXYZPointColor(nIndex)
                .nSymbol = gsXYZSymbol(nIndex)
                .fSymbolSize = gsXYZSymbolSize(nIndex)
                .nTextColor = gsXYZTextColor(nIndex)
                .nFont = gsXYZFont(nIndex)
                .nFontSize = gsXYZFontSize(nIndex)
                .nDisplay = gsXYZDisplay(nIndex)
                .nUseCurrent = gsXYZUseCurrent(nIndex)
            End If
        End With

        View.mnuEditUndo.Enabled = True
        View.tbrTool.Items("EditUndo").Enabled = True
    End Sub
	
    ''' <summary>
    ''' Returns the number of fields. SubStrs is filled from index 1, and index 0 stays empty.
    ''' Adjacent delimiters give empty fields, and an empty source gives one empty field with a
    ''' count of 1.
    ''' </summary>
    Public Function ParseString(ByRef SubStrs() As String, ByVal SrcStr As String, ByVal Delimiter As String) As Short
		ReDim SubStrs(0)
		' Wrapping the source makes every field sit between two delimiters: "A,B" becomes ",A,B,"
		' and yields "A" and "B".
		SrcStr = Delimiter & SrcStr & Delimiter
		
		Dim StartPos As Integer
        Dim DelimLen As Short
        Dim NewPos As Integer
		Dim Count As Short
		
		DelimLen = Len(Delimiter)
		Count = 0
		StartPos = 1
		NewPos = InStr(StartPos + DelimLen, SrcStr, Delimiter, CompareMethod.Binary)
		Do While NewPos
			Dim StrVal As String
			StrVal = Mid(SrcStr, StartPos + DelimLen, NewPos - StartPos - DelimLen)
			Count = Count + 1
			ReDim Preserve SubStrs(Count)
			SubStrs(Count) = StrVal
			StartPos = NewPos
			NewPos = InStr(StartPos + DelimLen, SrcStr, Delimiter, CompareMethod.Binary)
		Loop 
		ParseString = Count
	End Function
	
	
	''' <summary>
	''' Reads the file chosen in View.cmReportsOpen using the fixed file number 1, and links each
	''' pair from the F 02 lines to gsXYZName indexes.
	''' </summary>
	Public Sub ImportOBS()
        On Error Resume Next

        Dim segloop As Short

        Dim ptloop As Short
        Dim obscount As Integer

        Dim obscnt() As Integer
        ReDim obscnt(42000)
        Dim OBSpt(12000, 2) As String
        Dim obsline As String
		Dim totpts As Integer
		
        Dim obsString() As String
        ReDim obsString(0)
		
		
		Err.Clear()
		FileOpen(1, View.cmReportsOpen.FileName, OpenMode.Input)
		If Err.Number <> 0 Then Exit Sub
		
		
		nOBSIndex = 1
		
		ptloop = 0
		totpts = 1
		Do While EOF(1) <> True
			obsline = LineInput(1)
			If Left(obsline, 4) = "F 02" Then
				obsline = Mid(obsline, 6, Len(obsline) - 5)
				If ptloop = 7 Then
					ptloop = 8
				End If
				If ptloop = 15 Then
					ptloop = 0
				End If
				ptloop = ptloop + 1
				If ptloop = 7 Then
					ptloop = 8
				End If
				If ptloop = 15 Then
					ptloop = 0
				End If
				If Mid(obsline, Len(obsline), 1) = "," Then
					obsline = Left(obsline, Len(obsline) - 1)
				End If
				obscnt(nOBSIndex) = ParseString(obsString, obsline, ",")
				For segloop = 1 To obscnt(nOBSIndex)
					OBSpt(totpts, 1) = obsString(segloop)
					OBSpt(totpts, 2) = obsString(segloop + 1)
					If OBSpt(totpts, 2) <> "" Then
						totpts = totpts + 1
					End If
				Next 
				nOBSIndex = nOBSIndex + 1
			End If
		Loop 
		FileClose()
		
		' totpts starts at 1 and is advanced past each stored pair, so subtracting one gives the
		' count.
		totpts = totpts - 1
		total_obs_segments = totpts
		
        'get the index values from the point name
		For segloop = 1 To totpts
			For ptloop = 1 To nXYZ
				If OBSpt(segloop, 1) = gsXYZName(ptloop) Then
					OBSint(segloop, 1) = ptloop
				End If
				If OBSpt(segloop, 2) = gsXYZName(ptloop) Then
					OBSint(segloop, 2) = ptloop
				End If
			Next ptloop
		Next segloop
	End Sub
	
    Public Sub ReadOBS(ByVal OBSIn As String)
        ' ReadOBS() reads the file specified in File A.
        ' Example: ReadOBS(File_A) reads the fact file, UNNAMED.OBS
        On Error Resume Next

        Dim obsType As String
        Dim ZONE_Attribute As String
        Dim DESC_String As String
        Dim FTR_Code As String
        Dim AllTags As String

        Dim segloop As Short
        Dim vx As String
        Dim vNextLine As Object

        Dim ptloop As Short
        Dim obscount As Integer
        Dim nPrevSegCnt As Integer
        Dim fileNum As Integer
        Dim sPending As String = ""

        Dim obscnt() As Integer
        ReDim obscnt(42000)
        Dim OBSpt(12000, 2) As String
        Dim obsline As String

        Dim obsString() As String
        ReDim obsString(0)

        obsType = ""
        DESC_String = ""
		strMetric_Imperial = ""
		
		' FreeFile avoids reusing a file number that is already open.
		fileNum = FreeFile()
		FileOpen(fileNum, OBSIn & ".OBS", OpenMode.Input)
		
		
		
		' Every read empties the undo list.
		Call ClearUndoList()
		
        nPrevSegCnt = 0
        ' When project data is already loaded, new segments are appended after the existing ones.
        ' nPrevSegCnt remembers where the old ones end, and the +1 moves to the first free slot.
        If numprojover <> 0 Or numasciiover <> 0 Then ' path collides in 2 projects
            nPrevSegCnt = OBSsegcnt
            OBSsegcnt = OBSsegcnt + 1
        End If

        ' Segment arrays are used from index 1.
        If OBSsegcnt = 0 Then OBSsegcnt = 1
        ZONE_Attribute = ""
        FTR_Code = ""
        AllTags = ""
		
        On Error GoTo OBSReadError
        Do While EOF(fileNum) <> True Or sPending <> ""
            ' A line read ahead while looking for a continuation is handled before the next one.
            If sPending <> "" Then
                obsline = sPending
                sPending = ""
            Else
                obsline = LineInput(fileNum)
            End If
            'Initializes the units contained in OBS file - must occur
            Dim strUnits As String
            ' The first UL: value of F or M fixes the units for this read. A later UL: with a
            ' different letter only warns, and reading goes on. Any other letter leaves the units
            ' unset, so a later UL: line can still set them.
            obscount = InStr(obsline, "UL:")
            If obscount > 0 Then
                strUnits = UCase(Mid(obsline, obscount + 3, 1))
                If strMetric_Imperial.Length <= 0 Then
                    If strUnits = "F" Or strUnits = "M" Then
                        strMetric_Imperial = strUnits
                    End If
                Else
                    If strUnits <> strMetric_Imperial Then
                        MsgBox("READOBS - Check the Units from the OBS file.")
                    End If
                End If
            End If
			
			If Left(obsline, 4) = "F 00" Then
				' The header uses fixed columns: the type is in 34-35 and the zone in 37-44, cut
				' at the first dash.
				obsType = Trim(Mid(obsline, 34, 2))
				
				ZONE_Attribute = Trim(Mid(obsline, 37, 8))
				'   dash character is a continuation character
				
				obscount = InStr(ZONE_Attribute, "-")
				If obscount > 0 Then
					ZONE_Attribute = Left(ZONE_Attribute, obscount - 1)
				End If
				
				DESC_String = Trim(Mid(obsline, 34))
				obscount = InStr(DESC_String, "-")
				If obscount > 0 Then
					' InStr is 1-based and Substring is 0-based, so Substring(obscount) keeps only
					' the text after the first dash. For example, "XY-ROAD" gives InStr 3 and the
					' result "ROAD".
					DESC_String = DESC_String.Substring(obscount)
				End If
				
				' Every segment carries a zone name, so an empty zone becomes DEFAULT.
				If Trim(ZONE_Attribute) = "" Then
					ZONE_Attribute = "DEFAULT"
				End If
				
				
				'check for multiple F 99s causing main line F 99 to roll into F 99 figure line and screwing up chain numbers
				vNextLine = LineInput(fileNum)
				' A header not followed by a figure number line starts a new chain. It takes the
				' feature code from columns 6-13, uses up the next chain number and drops the tags
				' collected so far.
				If Left(CStr(vNextLine), 18) <> "F 99 FIGURE NUMBER" Then
                    FTR_Code = Trim(Mid(obsline, 6, 8))
                    gNextChainNumber = gNextChainNumber + 1
                    AllTags = ""
                End If
				' The line read ahead replaces obsline, so the F 99 and F 02 checks below handle
				' it in this same pass. It never reaches the F 00 check, so an F 00 line directly
				' after another is not read as a header.
				obsline = CStr(vNextLine)
			End If
			
			If Left(obsline, 18) = "F 99 FIGURE NUMBER" Then
                FTR_Code = Trim(Mid(obsline, 20, 12))
                If numprojover = 0 And numasciiover = 0 Then ' path collides in 2 projects
					' This keeps gNextChainNumber above every figure number read; for example,
					' "105" with a counter of 100 gives 106. Val returns 0 for non-numeric text,
					' which leaves the counter unchanged. It is skipped during a project import.
					If Val(FTR_Code) >= gNextChainNumber Then
						gNextChainNumber = Val(FTR_Code) + 1
					End If
				End If
				AllTags = ""
			ElseIf Left(obsline, 4) = "F 99" Then
				If AllTags = "" Then
					AllTags = Trim(Mid(obsline, 6))
				Else
					' Tag lines are joined with "~", so "A" then "B" gives "A~B". They are reset
					' at each figure number and each new chain.
					AllTags = AllTags & "~" & Trim(Mid(obsline, 6))
				End If
			End If
			
			If Left(obsline, 4) = "F 02" Then
				
				obsline = Trim(Mid(obsline, 6, Len(obsline) - 5))
				
				Do 
					'lines containing long decimal portions exceeding 2 lines
					'Leica instruments have this problem '8/15/03
					If Right(obsline, 1) = "," And Not EOF(fileNum) Then
						vx = LineInput(fileNum)
						If Left(vx, 4) = "F 02" Then
							obsline = obsline & Mid(vx, 6, Len(vx) - 5)
						Else
							sPending = vx
							Exit Do
						End If
					Else
						Exit Do
					End If
				Loop 
				
				' ParseString would return an empty last name for a trailing comma.
				If Mid(obsline, Len(obsline), 1) = "," Then
					obsline = Left(obsline, Len(obsline) - 1)
				End If
				
				obscnt(nOBSIndex) = ParseString(obsString, obsline, ",")
				' Consecutive names form segments, so "1,2,3" gives 3 names and the segments 1-2
				' and 2-3. Each segment takes the zone, feature code, tags, type and description
				' current at this line.
				For segloop = 1 To obscnt(nOBSIndex) - 1
					OBSpt(OBSsegcnt, 1) = obsString(segloop)
					OBSpt(OBSsegcnt, 2) = obsString(segloop + 1)
					OBStag(OBSsegcnt, 0) = ZONE_Attribute
					OBStag(OBSsegcnt, 1) = FTR_Code
					OBStag(OBSsegcnt, 2) = AllTags
					OBSAttribZone(OBSsegcnt) = obsType
					OBSDescription(OBSsegcnt) = DESC_String
					' A slot is kept only when its second name is not empty; otherwise the next
					' segment overwrites it.
					If OBSpt(OBSsegcnt, 2) <> "" Then
						OBSsegcnt = OBSsegcnt + 1
					End If
				Next segloop
				
				nOBSIndex = nOBSIndex + 1
			End If
		Loop 
		
		FileClose(fileNum)
OBSReadDone:
		On Error Resume Next
		
		'removes missing blank record which causes error
		If OBSsegcnt > nPrevSegCnt Then
			OBStag(OBSsegcnt, 0) = ""
			OBStag(OBSsegcnt, 1) = ""
			OBStag(OBSsegcnt, 2) = ""
			OBSsegcnt = OBSsegcnt - 1
		End If
		
		total_obs_segments = OBSsegcnt
		
        'get the index values from the point name
		If numprojover <> 0 Or numasciiover <> 0 Then
			For segloop = projOBSsegcnt + 1 To OBSsegcnt
				For ptloop = projXYZ + 1 To nXYZ
					If OBSpt(segloop, 1) = gsXYZName(ptloop) Then
						OBSint(segloop, 1) = ptloop
					End If
					If OBSpt(segloop, 2) = gsXYZName(ptloop) Then
                        OBSint(segloop, 2) = ptloop
                    End If
                Next ptloop
            Next segloop
        Else
            For segloop = 1 To OBSsegcnt
                ' This is a linear search by name. With duplicate names the last match wins, and a
                ' name with no match leaves OBSint as it was.
                For ptloop = 1 To nXYZ
                    If OBSpt(segloop, 1) = gsXYZName(ptloop) Then
                        OBSint(segloop, 1) = ptloop
                    End If
                    If OBSpt(segloop, 2) = gsXYZName(ptloop) Then
                        OBSint(segloop, 2) = ptloop
                    End If
                Next ptloop
            Next segloop
        End If
OBSReadExit:
        Exit Sub
' An error inside the read loop lands here; the segments read so far are still totalled and linked.
OBSReadError:
        FileClose(fileNum)

        Resume OBSReadDone
    End Sub
End Module
