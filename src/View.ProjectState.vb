' Handles project-level state and actions for the main form: the draw-window slots and their
' count, the status bar, closing a project, toggling the edit commands, placing the console, and
' finding the nearest alignment segment. CloseSDMSProject runs in a fixed order. It offers to save
' edits, then reads each open draw window's visible area and toggle states into SavedView. It then
' writes SavedView and the current graphics settings to the job's .SEE file, writes the display
' list, and closes the windows. LocateHA reads an alignment file and measures how close a point is
' to its segments.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class View
	Inherits System.Windows.Forms.Form
#Region "Upgraded ToolStrip Definitions "
	Public WithEvents tbrTool As System.Windows.Forms.ToolStrip
	Public WithEvents EraseAll As System.Windows.Forms.ToolStripButton
	Public WithEvents ErasePointids As System.Windows.Forms.ToolStripButton
	Public WithEvents EraseObs As System.Windows.Forms.ToolStripButton
#End Region

	Public ReadOnly Property MaxDrawWin() As Integer
		Get
			' This matches the five draw-window slots, 1 to 5, used when closing a project.
			MaxDrawWin = 5
		End Get
	End Property

	Public Property NumDrawWin() As Integer
		Get
			NumDrawWin = m_NumDrawWin
		End Get
		Set(ByVal Value As Integer)
			m_NumDrawWin = Value
		End Set
	End Property

	Public Property DrawWinNum() As Integer
		Get
			DrawWinNum = m_DrawWinNum
		End Get
		Set(ByVal Value As Integer)
			m_DrawWinNum = Value
		End Set
	End Property

    ''' <summary>
    ''' Indexes m_DrawWindows directly with no bounds check; this code addresses windows by slots 1
    ''' to 5.
    ''' </summary>
    Default Public Property Item(ByVal i As Integer) As _3DDraw
        Get
            Item = m_DrawWindows(i)
        End Get
        Set(ByVal Value As _3DDraw)
            m_DrawWindows(i) = Value
        End Set
    End Property
	Public Sub ClearStatusBar()

		StatusBar1.Items.Item(0).Text = ""
		StatusBar1.Items.Item(1).Text = ""
		StatusBar1.Items.Item(2).Text = ""

	End Sub
    ''' <summary>
    ''' The save, capture and .SEE write steps run only while a job is open. The draw windows are
    ''' closed and all files shut whether or not a job is open.
    ''' </summary>
    Public Sub CloseSDMSProject()
        Dim dSEEx, dSEEy, dSEEvc As Double
        Dim i, j, FnBAK As Integer
        If gsJob <> "" Then
            ' If the user answers No, both dirty flags stay set. The unsaved state therefore
            ' survives the close.
            If (gbSaveXYZFile = True) Or (gbSaveOBSFile = True) Then
                If MsgBox("Changes were made to existing Points and/or Chains.  Would you like to save these changes?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    'Backup existing files ?
                    BACKUP_BackupFiles()
                    ' When the XYZ flag is set, the OBS file is written too, even if its own flag
                    ' is clear.
                    If gbSaveXYZFile = True Then
                        WriteXYZ(gsJob)
                        WriteOBS(gsJob)
                    ElseIf gbSaveOBSFile = True Then
                        WriteOBS(gsJob)
                    End If
                    gnGraphicEditsSaved = 1
                    gbSaveXYZFile = False
                    gbSaveOBSFile = False
                End If
            End If
            ' Each captured row stores the real-world coordinates of the window's top-left and
            ' bottom-right screen corners in columns 1 to 4. The toggle states go in columns 5 to
            ' 8.
            For i = 0 To 4
                ' SavedView rows are 0-based, while draw-window slots run from 1 to 5, hence i +
                ' 1.
                If Item(i + 1) Is Nothing = False Then
                    Item(i + 1).CWBScreenToReal(winLeft, winTop, dSEEx, dSEEy, dSEEvc)
                    SavedView(i, 1) = dSEEx : SavedView(i, 2) = dSEEy
                    Item(i + 1).CWBScreenToReal(winWidth + winLeft, winHeight + winTop, dSEEx, dSEEy, dSEEvc)
                    SavedView(i, 3) = dSEEx : SavedView(i, 4) = dSEEy
                    ' CInt of a Boolean gives -1 for True and 0 for False, so a checked control
                    ' toggle is stored as -1.
                    SavedView(i, 5) = CInt(CType(tbrTool.Items("Control"), ToolStripButton).Checked)
                    SavedView(i, 6) = CInt(mnuOptionsControl.Checked)
                    SavedView(i, 7) = CInt(CType(tbrTool.Items("Lsa"), ToolStripButton).Checked)
                    SavedView(i, 8) = CInt(mnuOptionsRedundant.Checked)
                End If
            Next i
            ' The file holds no labels, only one value per line, so the order of these writes
            ' defines the layout. Rows 0 to 3 at 14 columns give 56 lines, and the settings that
            ' follow add 14 more, for 70 lines in total.
            FnBAK = FreeFile()
            FileOpen(FnBAK, gsJob & ".SEE", OpenMode.Output)
            For i = 0 To 3
                For j = 1 To 14
                    PrintLine(FnBAK, SavedView(i, j))
                Next j
            Next i
            'theCurrentSettings grabbing from Defaults param file on open
            'update theCurrentSettings as the graphics parameters change
            'ignore theDefaultSettings
            'write theCurrentSettings to gsJob.SEE for radio buttons, color, size, etc
            PrintLine(FnBAK, theCurrentSettings.CurrentPointColor)
            PrintLine(FnBAK, theCurrentSettings.CurrentLineStyle)
            PrintLine(FnBAK, theCurrentSettings.CurrentLineWeight)
            PrintLine(FnBAK, theCurrentSettings.CurrentSymbol)
            PrintLine(FnBAK, theCurrentSettings.CurrentPointSize)
            PrintLine(FnBAK, theCurrentSettings.CurrentFont)
            PrintLine(FnBAK, theCurrentSettings.CurrentChainColor)
            PrintLine(FnBAK, theCurrentSettings.CurrentTextColor)
            PrintLine(FnBAK, theCurrentSettings.CurrentTextSize)
            PrintLine(FnBAK, gnGraphicEditsSaved)
            PrintLine(FnBAK, gPointMult)
            PrintLine(FnBAK, gTextMult)
            PrintLine(FnBAK, gVertEx)
            PrintLine(FnBAK, gDisplayViewMode)
            FileClose(FnBAK)

            ' The display list is written after the .SEE file is closed, so FnBAK is free again by
            ' this point.
            writeDisplayList()
        End If

        For i = 1 To 5
            If Item(i) Is Nothing = False Then
                Item(i).CWBCloseWin()
            End If
        Next

        gsJob = ""
        ' Called with no argument, FileClose closes every file opened through FileOpen, not just
        ' the .SEE file.
        FileClose()

    End Sub
    Public Sub DisableEditMenu()

        Me.mnuFileImportProjectControl.Enabled = False
        Me.mnuEditEDI.Enabled = False
        Me.mnuEditCTL.Enabled = False
        Me.mnuEditCAL.Enabled = False
        Me.mnuEditPAC.Enabled = False
        Me.mnuEditOBS.Enabled = False
        Me.mnuEditSdmsCon.Enabled = False
        Me.mnuEditPoints.Enabled = False
        Me.mnuCommandCTL.Enabled = False
        Me.mnuCommandEFBP.Enabled = False
        Me.mnuCommand3CHK.Enabled = False
        Me.mnuCommandLCHK.Enabled = False
        Me.mnuCommandFIXIT.Enabled = False
        Me.tbrTool.Items("EFBP").Enabled = False

        ' Setting gnGraphicEditsSaved to 1 here has no counterpart in EnableEditMenu, so
        ' re-enabling the commands leaves the value at 1.
        gnGraphicEditsSaved = 1
    End Sub
    Public Sub EnableEditMenu()

        Me.mnuFileImportProjectControl.Enabled = True
        Me.mnuEditEDI.Enabled = True
        Me.mnuEditCTL.Enabled = True
        Me.mnuEditCAL.Enabled = True
        Me.mnuEditPAC.Enabled = True
        Me.mnuEditOBS.Enabled = True
        Me.mnuEditSdmsCon.Enabled = True
        Me.mnuEditPoints.Enabled = True
        Me.mnuCommandCTL.Enabled = True
        Me.mnuCommandEFBP.Enabled = True
        Me.mnuCommand3CHK.Enabled = True
        Me.mnuCommandLCHK.Enabled = True
        Me.mnuCommandFIXIT.Enabled = True
        Me.tbrTool.Items("EFBP").Enabled = True
    End Sub

    Public Function GET_xConsole() As Integer
        GET_xConsole = Me.Left + 10
    End Function
    ''' <summary>
    ''' Places the console 170 pixels above the form's bottom edge, plus the status bar height when
    ''' the bar is visible. For example, with Bottom = 800 and a 22-pixel bar, the result is 800 -
    ''' 192 = 608.
    ''' </summary>
    Public Function GET_yConsole() As Integer
        If StatusBar1.Visible Then
            GET_yConsole = Me.Bottom - (170 + StatusBar1.Height)
        Else
            GET_yConsole = Me.Bottom - 170
        End If
    End Function

    ''' <summary>
    ''' Returns a squared distance, not a plain distance, so dCompareVal must also be squared. A
    ''' missing alignment or file returns 999999999. The value is overwritten for each segment
    ''' rather than kept as a minimum, so the first segment under dCompareVal stops the scan. If no
    ''' segment qualifies, the last segment's value is returned.
    ''' </summary>
    Private Function LocateHA(ByRef strAlignmentFile As String, ByRef dX As Double, ByRef dY As Double, ByRef dCompareVal As Double) As Double
        Dim Fna As Short
        Dim tempx(2), tempy(2), vcTest(2), newPT(2) As Double
        Dim status As Short
        Dim i As Integer
        Dim tempBuff As String
        Dim tempSeg(0) As String
        Dim strLine As String

        vcTest(1) = dX : vcTest(2) = dY
        Dim minDistSquared As Double = 999999999 'ERROR CONDITION.
        i = FindHAIndex(strAlignmentFile)
        ' FindHAIndex results of zero or below mean no match. Positive values index the gsHAPath
        ' and gsHAName arrays.
        If i <= 0 Then
            LocateHA = 999999999  'Alignment not found, don't draw anything.
            Exit Function
        End If

        Fna = FreeFile()
        strLine = gsHAPath(i) & gsHAName(i)

        ' Dir returns an empty string when the path does not exist, so the jump skips both reading
        ' and FileClose.
        If Dir(strLine) <> "" Then
            FileOpen(Fna, strLine, OpenMode.Input)
        Else
            GoTo NoFile
        End If

        Dim nTotalSegments As Short

        Do While Not EOF(Fna)
            tempBuff = LineInput(Fna)
            nTotalSegments = ParseString(tempSeg, tempBuff, ",")

            tempSeg(1) = EliminateSpaces(tempSeg(1), "LeadTrailing")
            ' Lines whose first field starts with "Alignment" are skipped. Only "Align" records of
            ' type Tangent or Curve are measured.
            If Strings.Left(tempSeg(1), 9) <> "Alignment" Then
                tempSeg(2) = EliminateSpaces(tempSeg(2), "LeadTrailing")
                If tempSeg(1) = "Align" And (tempSeg(2) = "Tangent" Or tempSeg(2) = "Curve") Then
                    ' A record needs six fields for the two endpoints in fields 3 to 6. Shorter
                    ' records are skipped. A Curve record is measured like a Tangent, as the
                    ' straight segment between those two points.
                    If nTotalSegments < 6 Then GoTo ReadNextLine
                    tempx(1) = Val(tempSeg(3)) : tempy(1) = Val(tempSeg(4))
                    tempx(2) = Val(tempSeg(5)) : tempy(2) = Val(tempSeg(6))

                    dgprj3_vb(tempx, tempy, vcTest, newPT, status)
                    ' Any negative status replaces the projected point with an endpoint. A status
                    ' of -1 uses the first endpoint, and any other negative value uses the second.
                    If status < 0 Then
                        If status = -1 Then
                            newPT(1) = tempx(1) : newPT(2) = tempy(1)
                        Else
                            newPT(1) = tempx(2) : newPT(2) = tempy(2)
                        End If
                    End If
                    minDistSquared = ((newPT(1) - vcTest(1)) * (newPT(1) - vcTest(1))) + ((newPT(2) - vcTest(2)) * (newPT(2) - vcTest(2)))
                    If minDistSquared < dCompareVal Then
                        'found an alignment that closer to the chain EndPoint than the linear/curve
                        Exit Do
                    End If
                End If
            End If
ReadNextLine:

        Loop
        FileClose(Fna)
NoFile:
        LocateHA = minDistSquared

    End Function

End Class
