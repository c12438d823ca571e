' Menu handlers for the main form: closing, exiting and printing a project, toggling the toolbar,
' and panning, zooming and clearing the drawing windows. Closing a project prompts to save changed
' point and chain data, writes the view and drawing settings to the job's .SEE file, then resets
' the shared global arrays, counters and menu states and closes every other form and drawing
' window. Most tool handlers scan the drawing-window slots 1 to MaxDrawWin through Me(i) and act
' only on the slot equal to nActiveWindow. The zoom-mode handlers instead arm every open window
' and keep a single zoom toolbar button checked. SetWindowLimits recomputes the drawing area
' whenever the toolbar or status bar changes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Partial Public Class View
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Menu strip that printing hides along with the toolbar and status bar, so they stay out of
    ''' the printed output.
    ''' </summary>
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip

#Region "Menu Events"

    ''' <summary>
    ''' Saving, the .SEE write and the display-list write all run while gsJob still holds the job
    ''' name, because they build file names from it; the reset of globals only follows them.
    ''' </summary>
    Sub mnuProjectClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProjectClose.Click
        Dim response As Integer
        Dim i As Integer

        response = MsgBox("Closing " & gsJob & ControlChars.NewLine & "Do you wish to continue?", MsgBoxStyle.YesNo) 'Yes is default
        ' MsgBox returns 7 for No and 6 for Yes, so declining the first prompt leaves the project
        ' open and untouched.
        If response = 7 Then Exit Sub 'No clicked
        If gbSaveXYZFile = True Or gbSaveOBSFile = True Then
            response = MsgBox("Changes were made to existing points and/or Chains.  Would you like to save these changes?", MsgBoxStyle.YesNo) 'Yes is default
            If response = 6 Then 'Yes was selected
                ' The backup runs before either file is overwritten, so the previous files are
                ' copied before they change.
                Call BACKUP_BackupFiles() 'Backup the .OBS file
                ' A pending XYZ save also rewrites the OBS file, while a pending OBS save alone
                ' rewrites only the OBS file.
                If gbSaveXYZFile = True Then
                    Call WriteXYZ(gsJob)
                    Call WriteOBS(gsJob)
                ElseIf gbSaveOBSFile = True Then 'manually save obs for chain stations
                    Call WriteOBS(gsJob)
                End If
                ' This flag is written into the .SEE file below, so it records that graphic edits
                ' were saved in this session.
                gnGraphicEditsSaved = 1
                gbSaveXYZFile = False
                gbSaveOBSFile = False
            End If 'No is default
        End If

        'Write the save view to file
        SavedView(0, 1) = 0
        ' Only row 0 of SavedView carries data: columns 1 to 4 are zeroed and columns 5 to 8 hold
        ' the Control and Lsa button states and the two option menu checks.
        SavedView(0, 2) = 0
        SavedView(0, 3) = 0
        SavedView(0, 4) = 0
        SavedView(0, 5) = CType(tbrTool.Items("Control"), System.Windows.Forms.ToolStripButton).Checked
        SavedView(0, 6) = mnuOptionsControl.Checked
        SavedView(0, 7) = CType(tbrTool.Items("Lsa"), System.Windows.Forms.ToolStripButton).Checked
        SavedView(0, 8) = mnuOptionsRedundant.Checked
        Dim intFilH, j As Integer
        ' The .SEE file is plain lines: 4 views times 14 attributes gives 56 lines, then 9
        ' current-setting lines and 5 global values, 70 lines in all, and a reader must expect
        ' that exact order.
        intFilH = FreeFile()
        FileOpen(intFilH, gsJob & ".SEE", OpenMode.Output)
        For i = 0 To 3 'save 4 views, but only view 0 has info
            For j = 1 To 14 'save attributes of each view
                PrintLine(intFilH, SavedView(i, j))
            Next j
        Next i

        PrintLine(intFilH, theCurrentSettings.CurrentPointColor)
        PrintLine(intFilH, theCurrentSettings.CurrentLineStyle)
        PrintLine(intFilH, theCurrentSettings.CurrentLineWeight)
        PrintLine(intFilH, theCurrentSettings.CurrentSymbol)
        PrintLine(intFilH, theCurrentSettings.CurrentPointSize)
        PrintLine(intFilH, theCurrentSettings.CurrentFont)
        PrintLine(intFilH, theCurrentSettings.CurrentChainColor)
        PrintLine(intFilH, theCurrentSettings.CurrentTextColor)
        PrintLine(intFilH, theCurrentSettings.CurrentTextSize)

        PrintLine(intFilH, gnGraphicEditsSaved)
        PrintLine(intFilH, gPointMult)
        PrintLine(intFilH, gTextMult)
        PrintLine(intFilH, gVertEx)
        PrintLine(intFilH, gDisplayViewMode)
        FileClose(intFilH) ' Close the file.

        ' Called after the .SEE file is closed and before gsJob is cleared.
        Call writeDisplayList()

        ' From here to the end of the method any runtime error is skipped, so one failed reset
        ' does not stop the rest of the teardown.
        On Error Resume Next
        Dim sValue As Short
        Dim iActForm As Integer
        Dim J2 As Integer, k As Integer

        gsJob = "" 'always should be at end as other functions use contents of gsjob as a switch
        gsTempJob = ""
        gsJobPath = ""
        mnuProjectManager.Enabled = True
        Me.Text = "SDMS Processor"
        mnuProjectClose.Enabled = False
        mnuEdit.Enabled = False
        mnuRun.Enabled = False
        mnuView.Enabled = False
        mnuWindow.Enabled = False
        mnuOptionsRedundant.Enabled = False
        mnuOptionsControl.Enabled = False
        mnuOptionsID.Enabled = False
        mnuProjectManager.Enabled = True
        mnuFileImportSDMS.Enabled = False
        mnuFileImportFromXML.Enabled = False
        mnuFileExport.Enabled = False
        mnuFileHAReport.Enabled = False
        mnuToolsReports.Enabled = False 'disabled until All Passed or control is being shown
        mnuToolsFiles.Enabled = False
        mnuProjectPrint.Enabled = False

        ClearStatusBar()
        ' Column 1 of all four saved views is zeroed, not only view 0.
        For sValue = 0 To 3
            SavedView(sValue, 1) = 0 'clear view variables for each window
        Next

        ULE = 0 'Set so xyz file is not written if control has not been assigned
        ULN = 0 'Set so xyz file is not written if control has not been assigned
        ' Each clearing loop runs up to the old count, so the counts themselves are reset only
        ' after every loop has finished.
        For i = 1 To nPts '******************************Note no reverse loop
            gfNorthing(i) = 0
            gfEasting(i) = 0
            gsStation(i) = "" 'This is important for the HA stuff
        Next

        For i = 1 To nXYZ '******************************Note no reverse loop
            gfXYZNorthing(i) = 0
            gfXYZEasting(i) = 0
            gsXYZName(i) = ""
            gsXYZDisplay(i) = DISPLAY_NO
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
        Next

        ' This loop runs down from nConIndex to 1; the result is the same as an upward loop
        ' because each entry is just zeroed.
        For i = nConIndex To 1 Step -1
            gfconNorthing(i) = 0
            gfconEasting(i) = 0
        Next

        For i = 1 To total_obs_segments
            OBSint(i, 1) = 0
            OBSint(i, 2) = 0
            OBSDisplay(i) = DISPLAY_NO
            OBSColor(i) = 0
            OBSLineStyle(i) = 0
            OBSLineWeight(i) = 0
            OBSUseCurrent(i) = 0
        Next

        For i = 1 To nNumHA
            gsHAName(i) = ""
            gsHAPath(i) = ""
            gnHADisplay(i) = DISPLAY_NO
        Next
        ' Zeroed after the loop above, which needs the old value as its upper bound.
        nNumHA = 0
        ' The .ali list (ReadALI) is the closed project's too; the next project's reads its own.
        nNumALI = 0

        ' Counters restart at their empty-project values: nPts, nConIndex, nOBSIndex, OBSsegcnt
        ' and nLSAIndex at 1, nXYZ and total_obs_segments at 0.
        nPts = 1
        nConIndex = 1
        nXYZ = 0
        nOBSIndex = 1
        OBSsegcnt = 1
        numprojover = 0
        numasciiover = 0
        gNextChainNumber = 0
        gNextPointNumber = 0 'gobal vars for managing new point/chain adds/deletes
        gPointMult = 1
        gTextMult = 1
        gVertEx = 1
        gDisplayViewMode = 0
        maxN = 0
        maxE = 0
        maxZ = 0
        ' Minimum extents start high and maximum extents at zero.
        minN = 50000000.0
        minE = 50000000.0
        minZ = 0
        nLSAIndex = 1 'global var for lsa point storage
        total_obs_segments = 0
        J2 = 0
        k = 0

        strMetric_Imperial = ""

        Dim frmForm As New Form
        iActForm = Application.OpenForms.Count() - 1

        ' Closing a form removes it from Application.OpenForms, so walking from the last index
        ' down keeps the indices not yet visited valid; the main form itself is skipped.
        For i = iActForm To 0 Step -1
            frmForm = Application.OpenForms.Item(i)
            If Not frmForm.Equals(Me) Then
                frmForm.Close()
            End If

        Next i

        frmForm = Nothing
        ' Every drawing-window slot that holds a window is told to close, not only the active one.
        For i = 1 To MaxDrawWin

            If Not Me(i) Is Nothing Then
                'maybe for now while loading directly on view close
                Me(i).CWBCloseWin()
            End If

        Next i
        viewtool = 0
        tracebox = 0

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call SetLastCommand("")
        tbrTool.Refresh()
        Refresh()
    End Sub
    ''' <summary>
    ''' The project is closed before the form closes.
    ''' </summary>
    Sub mnuProjectExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProjectExit.Click
        Call CloseSDMSProject()
        Me.Close()
    End Sub
    Sub mnuProjectManager_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProjectManager.Click
        frmProjectManager.ShowDialog()
    End Sub
    ''' <summary>
    ''' Hides the toolbar, status bar and menu, prints only the active drawing window, then shows
    ''' the bars again and reports completion.
    ''' </summary>
    Sub mnuProjectPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProjectPrint.Click
        Dim i As Integer
        On Error GoTo ERR_Renamed
        tbrTool.Visible = False
        StatusBar1.Visible = False
        MainMenu1.Visible = False
        For i = 1 To MaxDrawWin

            If Not Me(i) Is Nothing Then
                If i = nActiveWindow Then
                    ' If the active slot is empty nothing is printed, yet the completion message
                    ' still appears.
                    objPrinter.Print(Me(i))
                    Exit For
                End If
            End If

        Next i
        tbrTool.Visible = True
        StatusBar1.Visible = True
        MainMenu1.Visible = True
        MsgBox("Printing Complete.", MsgBoxStyle.Information)
        Me.Activate()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
' On error the three bars are made visible again and the completion message is skipped.
ERR_Renamed:
        On Error GoTo 0
        tbrTool.Visible = True
        StatusBar1.Visible = True
        MainMenu1.Visible = True
    End Sub
    Sub mnuProjectPrintSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProjectPrintSetup.Click
        objPrinter.ShowPrinterDialog()
    End Sub

    Sub mnuOptionsToolbar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsToolbar.Click
        ' The menu check mark is toggled first and the toolbar visibility follows it.
        mnuOptionsToolbar.Checked = Not mnuOptionsToolbar.Checked
        If mnuOptionsToolbar.Checked = True Then
            tbrTool.Visible = True
        Else
            tbrTool.Visible = False
        End If
        ' The toolbar height changes the available drawing area, so the window limits are
        ' recomputed.
        Call SetWindowLimits()
    End Sub


    Sub mnuToolsFiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsFiles.Click
        ' The menu item is disabled before the viewer opens, so this menu cannot start another
        ' viewer until something re-enables it.
        mnuToolsFiles.Enabled = False
        Dim notepadwin As New frmViewFiles
        notepadwin.Show(Me)
    End Sub
    Sub mnuToolsPanDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsPanDown.Click
        Dim iWin As Integer

        ' Panning, like the other single-window tools below, searches the slots for nActiveWindow;
        ' if that slot is empty nothing happens.
        For iWin = 1 To MaxDrawWin

            If Not Me(iWin) Is Nothing Then
                If iWin = nActiveWindow Then
                    Me(iWin).CWBPanDown()
                    Exit For
                End If
            End If

        Next iWin
    End Sub
    Sub MnuToolsPanLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsPanLeft.Click
        Dim iWin As Integer

        For iWin = 1 To MaxDrawWin

            If Not Me(iWin) Is Nothing Then
                If iWin = nActiveWindow Then
                    Me(iWin).CWBPanLeft()
                    Exit For
                End If
            End If

        Next iWin
    End Sub
    Sub mnuToolsPanRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsPanRight.Click
        Dim iWin As Integer

        For iWin = 1 To MaxDrawWin

            If Not Me(iWin) Is Nothing Then
                If iWin = nActiveWindow Then
                    Me(iWin).CWBPanRight()
                    Exit For
                End If
            End If

        Next iWin
    End Sub
    Sub mnuToolsPanUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsPanUp.Click

        Dim iWin As Integer

        For iWin = 1 To MaxDrawWin

            If Not Me(iWin) Is Nothing Then
                If iWin = nActiveWindow Then
                    Me(iWin).CWBPanUp()
                    Exit For
                End If
            End If

        Next iWin
    End Sub
    Sub mnuToolsReports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsReports.Click
        ' Show is called only while the form is hidden, so an already open reports form is left as
        ' it is.
        If frmReports.Visible = False Then
            frmReports.Show(Me)
        End If

    End Sub

    ''' <summary>
    ''' Enters zoom-in mode: records the command, resets tracebox, prompts in the status bar, and
    ''' arms zoom-in on every open drawing window.
    ''' </summary>
    Sub mnuToolsZoomIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsZoomIn.Click
        On Error GoTo ERR_Renamed
        Dim iWin As Integer

        Call SetLastCommand("ZoomIn")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        tracebox = 0

        'with status bar set zoom string
        Call ClearStatusBar()
        StatusBar1.Items(0).Text = "Select point to zoom about"

        CType(tbrTool.Items("ZoomIn"), System.Windows.Forms.ToolStripButton).Checked = True
        ' All open windows are armed, not only the active one, so the next pick in any window
        ' zooms.
        For iWin = 1 To MaxDrawWin

            If Not Me(iWin) Is Nothing Then
                Me(iWin).CWBActivateZoomIn()
            End If

        Next iWin
        ' The other zoom buttons are unchecked so that only one zoom mode shows as active.
        CType(tbrTool.Items("Zoom"), System.Windows.Forms.ToolStripButton).Checked = False
        CType(tbrTool.Items("ZoomWin"), System.Windows.Forms.ToolStripButton).Checked = False
        CType(tbrTool.Items("ZoomOut"), System.Windows.Forms.ToolStripButton).Checked = False
        Exit Sub
ERR_Renamed:
    End Sub
    ''' <summary>
    ''' Same sequence as zoom-in but arms zoom-out on each window and checks only the ZoomOut
    ''' button.
    ''' </summary>
    Sub mnuToolsZoomOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsZoomOut.Click
        On Error GoTo ERR_Renamed
        Dim iWin As Integer

        Call SetLastCommand("ZoomOut")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        tracebox = 0
        'with status bar set zoom string
        Call ClearStatusBar()
        StatusBar1.Items(0).Text = "Select point to zoom about"

        CType(tbrTool.Items("ZoomOut"), System.Windows.Forms.ToolStripButton).Checked = True
        For iWin = 1 To MaxDrawWin

            If Not Me(iWin) Is Nothing Then
                Me(iWin).CWBActivateZoomOut()
            End If

        Next iWin
        CType(tbrTool.Items("Zoom"), System.Windows.Forms.ToolStripButton).Checked = False
        CType(tbrTool.Items("ZoomWin"), System.Windows.Forms.ToolStripButton).Checked = False
        CType(tbrTool.Items("ZoomIn"), System.Windows.Forms.ToolStripButton).Checked = False
        Exit Sub
ERR_Renamed:
    End Sub

    Sub mnuToolsZoomPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsZoomPrevious.Click
        Dim iWin As Integer

        For iWin = 1 To MaxDrawWin

            If Not Me(iWin) Is Nothing Then
                If iWin = nActiveWindow Then
                    Me(iWin).CWBZoomPrev()
                    Exit For
                End If
            End If

        Next iWin
    End Sub
    ''' <summary>
    ''' Window zoom arms the same zoom-in action on every window; only the status prompt, the
    ''' recorded command and the checked button differ from zoom-in.
    ''' </summary>
    Sub mnuToolsZoomWin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsZoomWin.Click
        Dim iWin As Integer

        Call SetLastCommand("ZoomWin")

        'with status bar set zoom string
        Call ClearStatusBar()
        StatusBar1.Items(0).Text = "Select an area to zoom"

        For iWin = 1 To MaxDrawWin

            If Not Me(iWin) Is Nothing Then
                Me(iWin).CWBActivateZoomIn()
            End If

        Next iWin
        CType(tbrTool.Items("ZoomWin"), System.Windows.Forms.ToolStripButton).Checked = True
        CType(tbrTool.Items("Zoom"), System.Windows.Forms.ToolStripButton).Checked = False
        CType(tbrTool.Items("ZoomOut"), System.Windows.Forms.ToolStripButton).Checked = False
        CType(tbrTool.Items("ZoomIn"), System.Windows.Forms.ToolStripButton).Checked = False
    End Sub
    ''' <summary>
    ''' Clears and unhighlights only the active window; On Error Resume Next means a failure in
    ''' either call is skipped.
    ''' </summary>
    Sub mnuViewClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewClear.Click
        Dim iWin As Integer
        On Error Resume Next

        For iWin = 1 To MaxDrawWin

            If Not Me(iWin) Is Nothing Then
                If iWin = nActiveWindow Then
                    Me(iWin).CWBClear(True)
                    Me(iWin).CWBUnhighlightAll()
                    Exit For
                End If
            End If

        Next iWin

    End Sub
    ''' <summary>
    ''' Clears every drawing window, then lowers any display flag above DISPLAY_NO back to
    ''' DISPLAY_NO for chain segments, points and HA entries, so nothing is marked as shown.
    ''' </summary>
    Sub mnuViewClearScreen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim iWin As Integer

        For iWin = 1 To MaxDrawWin

            If Not Me(iWin) Is Nothing Then
                Me(iWin).CWBClear(True)
            End If

        Next iWin
        Dim segcnt As Integer

        For segcnt = 1 To total_obs_segments
            ' Only values above DISPLAY_NO are changed; values at or below it are kept.
            If OBSDisplay(segcnt) > DISPLAY_NO Then OBSDisplay(segcnt) = DISPLAY_NO
        Next segcnt
        Dim xyzcnt As Integer

        For xyzcnt = 1 To nXYZ
            If gsXYZDisplay(xyzcnt) > DISPLAY_NO Then gsXYZDisplay(xyzcnt) = DISPLAY_NO
        Next xyzcnt

        Dim hacnt As Integer

        For hacnt = 1 To nNumHA
            If gnHADisplay(hacnt) > DISPLAY_NO Then
                gnHADisplay(hacnt) = DISPLAY_NO
            End If
        Next hacnt

        ' Control and redundant displays are turned off in both the menu and the toolbar so the
        ' two stay in step.
        mnuOptionsControl.Checked = False
        mnuOptionsRedundant.Checked = False
        CType(tbrTool.Items("Control"), System.Windows.Forms.ToolStripButton).Checked = False
        CType(tbrTool.Items("Lsa"), System.Windows.Forms.ToolStripButton).Checked = False
    End Sub
    ''' <summary>
    ''' Fits the active window's drawing to its extents.
    ''' </summary>
    Sub mnuZoomExtents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomExtents.Click
        Dim iWin As Integer

        For iWin = 1 To MaxDrawWin

            If Not Me(iWin) Is Nothing Then
                If iWin = nActiveWindow Then
                    Me(iWin).CWBFit()
                    Exit For
                End If
            End If

        Next iWin
    End Sub
#End Region
#Region "Other Functions"
    ''' <summary>
    ''' Sets the drawing area from the client rectangle, starting at the top-left corner and
    ''' removing the space taken by the visible toolbar and status bar.
    ''' </summary>
    Sub SetWindowLimits()

        winWidth = Me.ClientRectangle.Width
        winHeight = Me.ClientRectangle.Height
        winTop = 0
        winLeft = 0
        ' Example: a client area of 800 by 600 with a 25-high toolbar and a 22-high status bar
        ' gives winTop 25, winHeight 553, winWidth 800 and winLeft 0.
        If tbrTool.Visible = True Then
            winTop = tbrTool.Height
            winHeight = winHeight - tbrTool.Height
        End If
        If StatusBar1.Visible = True Then
            winHeight = winHeight - StatusBar1.Height
        End If

    End Sub
#End Region
End Class
