' Menu click handlers for the View form: file export, import, save and help, display options, and
' the popup Cancel. Most export handlers follow one path. They offer to save pending edits through
' mnuFileSaveOBSXYZ_Click, which is driven by the shared gbSaveXYZFile and gbSaveOBSFile flags.
' Then they check with Dir that the job's .OBS and/or .XYZ file exists beside gsJob. Last, they
' set an export type on frmExport and show it modelessly. Option handlers flip a menu check,
' mirror it on the toolbar button of the same name, and redraw.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Partial Public Class View
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' EDI export needs only the .OBS file. Unlike the other export handlers, it does not offer to
    ''' save pending edits first. Dir returns an empty string when no file matches, which is what
    ''' the vbNullString test catches.
    ''' </summary>
    Private Sub mnuFileExportEDI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportEDI.Click
        If Dir$(gsJob & ".OBS") = vbNullString Then
            MsgBox("No EFBP Observation File (.OBS) exists.  SDMS Edited Project File (.EDI) can not be created.", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            ' The type is set before Show, so the form gets this export type whether it is newly
            ' shown or already open. An open form is not shown again.
            Call frmExport.Export_SET_Type(frmExport.ExportType.SDMS_EDI)
            If frmExport.Visible = False Then
                frmExport.Show(Me)
            End If
        End If
    End Sub

    Public Sub mnuFileExportCAL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExportCAL.Click
        Dim The_Msg As Short

        ' Either flag triggers the prompt. Yes runs the save handler. No goes on with whatever is
        ' already on disk.
        If gbSaveXYZFile = True Or gbSaveOBSFile = True Then
            The_Msg = MsgBox("Changes were made to existing points and/or Chains." & vbCrLf & "Would you like to save these changes before exporting?", MsgBoxStyle.YesNo)
            If The_Msg = MsgBoxResult.Yes Then
                Call mnuFileSaveOBSXYZ_Click(mnuFileSaveOBSXYZ, New System.EventArgs())
            End If
        End If
        ' This check comes after the optional save. When the XYZ flag was set, the save writes
        ' .XYZ, so a file just saved passes the check.
        If Dir(gsJob & ".XYZ") = vbNullString Then
            MsgBox("You must process your data to .xyz before exporting an SDMS Calculated file (.CAL).", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            Call frmExport.Export_SET_Type(frmExport.ExportType.SDMS_CAL)
            If Not frmExport.Visible Then
                frmExport.Show(Me)
            End If
        End If
    End Sub


    Public Sub mnuFileExportNEZ_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExportNEZ.Click
        Dim The_Msg As Short
        ' Only the XYZ flag is tested here, so pending edits that touch only the .OBS file bring
        ' no prompt.
        If gbSaveXYZFile = True Then
            The_Msg = MsgBox("Changes were made to existing points." & vbCrLf & "Would you like to save these changes before exporting?", MsgBoxStyle.YesNo)
            If The_Msg = MsgBoxResult.Yes Then
                Call mnuFileSaveOBSXYZ_Click(mnuFileSaveOBSXYZ, New System.EventArgs())
            End If
        End If

        If VB.Dir(gsJob & ".XYZ") = vbNullString Then
            MsgBox("You must process your data to .xyz before exporting an SDMS Points file (.NEZ).", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            ' This handler and mnuFileExportPoints_Click make identical checks and show the same
            ' message, but they pass different export types: EFBP_NEZD here, EFBP_NEZ there.
            Call frmExport.Export_SET_Type(frmExport.ExportType.EFBP_NEZD)
            If frmExport.Visible = False Then
                frmExport.Show(Me)
            End If
        End If
    End Sub

    Public Sub mnuFileExportPAC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExportPAC.Click
        Dim The_Msg As Short
        Dim theExportFilters As frmExportFilters

        ' A new filter form is made on each click. It is shown modally below and disposed after it
        ' closes.
        theExportFilters = New frmExportFilters

        ' The prompt has no "before exporting" wording, but the effect is the same as in the other
        ' export handlers: Yes saves through mnuFileSaveOBSXYZ_Click.
        If gbSaveXYZFile = True Or gbSaveOBSFile = True Then
            The_Msg = MsgBox("Changes were made to existing points and/or Chains." & vbCrLf & "Would you like to save these changes?", MsgBoxStyle.YesNo)
            If The_Msg = MsgBoxResult.Yes Then
                Call mnuFileSaveOBSXYZ_Click(mnuFileSaveOBSXYZ, New System.EventArgs())
            End If
        End If

        ' PAC export needs both files. .OBS is checked first, so when both are missing the user
        ' sees only the .OBS message. Each early exit disposes the filter form that was created
        ' above.
        If Dir(gsJob & ".OBS") = vbNullString Then
            MsgBox("You must have an Observation (.obs) File in order to export an SDMS Points and Chains file.", MsgBoxStyle.Exclamation)
            theExportFilters.Dispose()
            Exit Sub
        Else
            If Dir(gsJob & ".XYZ") = "" Then
                MsgBox("You must process your data to .xyz before exporting an SDMS Points and Chains file.", MsgBoxStyle.Exclamation)
                theExportFilters.Dispose()
                Exit Sub
            Else
                theExportFilters.SET_ExportFilterType(modExportFilters.ExportType.PACFile)
                ' ShowDialog blocks until the filter form closes, so the Dispose that follows
                ' never closes a form still in use.
                theExportFilters.ShowDialog(Me)
                theExportFilters.Dispose()
                theExportFilters = Nothing
            End If
        End If
    End Sub

    Public Sub mnuFileExportPoints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExportPoints.Click
        Dim The_Msg As Short

        If gbSaveXYZFile = True Then
            The_Msg = MsgBox("Changes were made to existing points." & vbCrLf & "Would you like to save these changes before exporting?", MsgBoxStyle.YesNo)
            If The_Msg = MsgBoxResult.Yes Then
                Call mnuFileSaveOBSXYZ_Click(mnuFileSaveOBSXYZ, New System.EventArgs())
            End If
        End If

        If VB.Dir(gsJob & ".XYZ") = vbNullString Then
            MsgBox("You must process your data to .xyz before exporting an SDMS Points file (.NEZ).", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            Call frmExport.Export_SET_Type(frmExport.ExportType.EFBP_NEZ)
            If frmExport.Visible = False Then
                frmExport.Show(Me)
            End If
        End If
    End Sub

    Private Sub mnuFileImportOBS_Click()
        ' Any error jumps to the label at the end, so the sub ends silently.
        On Error GoTo Error_Renamed
        With cmReportsOpen
            .Filter = "EFBP Chain files (*.obs)|*.obs"
            ' With no current job path, the dialog opens in the jobs folder from the processor
            ' settings.
            If gsJobPath = "" Then
                .InitialDirectory = theProcessorSettings.JobsFolder
            Else
                .InitialDirectory = gsJobPath
            End If
            .Title = "Select a Chains File to Import"
            .FileName = ""
        End With
        cmReportsOpen.ShowDialog()
        ImportOBS()
        If Me.mnuOptionsLinesOBS.Checked Then
        End If
Error_Renamed:
    End Sub

    Public Sub mnuFileExportToXML_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExportToXML.Click
        ' A form that is already visible is left as it is; only a hidden one is shown, owned by
        ' this form.
        If frmExportXML.Visible = False Then
            frmExportXML.Show(Me)
        End If
    End Sub

    Public Sub mnuFileHAReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileHAReport.Click
        If frmHAReport.Visible = False Then
            frmHAReport.Show(Me)
        End If
    End Sub

    Public Sub mnuFileImportFromXML_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileImportFromXML.Click
        If frmImportXML.Visible = False Then
            frmImportXML.Show(Me)
        End If
    End Sub

    Public Sub mnuFileImportHA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileImportHA.Click
        If frmImportALI.Visible = False Then
            frmImportALI.Show(Me)
        End If
    End Sub

    Public Sub mnuFileImportProjectControl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileImportProjectControl.Click
        Dim The_Msg As Short

        ' The prompt here is reversed from the export handlers. Yes means "ignore edits and
        ' continue", and the pending edits are not saved. No cancels the import.
        If gbSaveXYZFile = True Or gbSaveOBSFile = True Then
            The_Msg = MsgBox("Changes were made to existing Points and/or Chains." & vbCrLf & "Do you want to ignore edits and continue importing?", MsgBoxStyle.YesNo)
            If The_Msg = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        If frmImport.Visible = False Then
            frmImport.Show(Me)
        End If
    End Sub

    Private Sub mnuFilePrint_Click()
        ' The message and the cursor reset are all this handler does. If an error occurs, the
        ' handler only switches off error trapping.
        On Error GoTo Error_Renamed
        MsgBox("Printing Complete.", MsgBoxStyle.Information)
        Me.Activate()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
Error_Renamed:
        On Error GoTo 0
    End Sub

    Private Sub mnuFilePrintSetup_Click()
        On Error GoTo Error_Renamed
        ' A Cancel exits early. Any other result falls through the label, which only resets error
        ' handling.
        If cmOpenFilePrint.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
Error_Renamed:
        On Error GoTo 0
    End Sub

    Public Sub mnuFileMerge_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileMerge.Click
    End Sub

    Public Sub mnuFilePrewash_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrewash.Click
        If frmPrewash.Visible = False Then
            frmPrewash.Show(Me)
        End If
    End Sub

    ''' <summary>
    ''' This has no Handles clause. The job is read before the attributes are updated and the view
    ''' is drawn, so both work on the freshly read data.
    ''' </summary>
    Public Sub mnuFileReload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ReadJob()
        UpdateFeatureAttributes()
        DrawJob()
    End Sub

    Private Sub mnuFileSWITCH_Click()
        ' Errors from Shell, such as a missing switch.exe, are ignored.
        On Error Resume Next
        Call Shell(My.Application.Info.DirectoryPath & "\switch.exe", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' The other handlers also call this with a dummy sender and EventArgs. It reads only the
    ''' shared flags and gsJob.
    ''' </summary>
    Public Sub mnuFileSaveOBSXYZ_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSaveOBSXYZ.Click
        ' With neither flag set there is nothing to write, and no backup is made.
        If gbSaveXYZFile = False And gbSaveOBSFile = False Then
            MsgBox("No edits have been made.  Files will not be saved.")
            Exit Sub
        End If

        ' Backup OBS and XYZ files
        Call BACKUP_BackupFiles()

        ' The wait cursor covers the writes, and the default cursor is restored once the writes
        ' return.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' When the XYZ flag is set, both files are written and both flags cleared, even if the OBS
        ' flag was False. Otherwise only .OBS is written, and only if its flag is set. Example:
        ' XYZ=True, OBS=False gives WriteXYZ and WriteOBS; XYZ=False, OBS=True gives WriteOBS
        ' alone.
        If gbSaveXYZFile = True Then
            WriteXYZ(gsJob)
            WriteOBS(gsJob)
            gbSaveXYZFile = False
            gbSaveOBSFile = False
        Else
            If gbSaveOBSFile = True Then
                WriteOBS(gsJob)
                gbSaveOBSFile = False
            End If
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
        MsgBox("Existing files have been backed up and current files have been saved.")
        ' After a save the undo list is emptied and the edit menu disabled, so edits made before
        ' the save can no longer be undone.
        ClearUndoList()
        DisableEditMenu()
    End Sub

    Public Sub mnuFileTranslate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileTranslate.Click
        Dim oPath As String

        ' An empty path ends the handler without launching anything. The path is joined straight
        ' to the executable name, so it must already end in a path separator.
        oPath = TRANSLATOR_GET_Path(True)
        If Not (String.IsNullOrEmpty(oPath)) Then
            ' The argument is "-s|" followed by four pipe-separated values: display files, import
            ' folder, export folder and the temporary job.
            Shell(oPath & "UnivTran.exe -s|" & theProcessorSettings.DisplayFiles & "|" & theProcessorSettings.ImportFolder & "|" & theProcessorSettings.ExportFolder & "|" & gsTempJob, _
                AppWinStyle.NormalFocus)
        End If


    End Sub

    Public Sub mnuGoto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGoto.Click
        Dim sID As String ' User provided data
        Dim nGoto As Short
        Dim x As Short

        ' Errors, such as a missing toolbar button, are skipped, and execution goes on at the next
        ' line.
        On Error Resume Next

        ' Each click flips Go To. Turning it off redraws the view and stops there. Turning it on
        ' prompts for a name.
        mnuGoto.Checked = Not mnuGoto.Checked
        If mnuGoto.Checked Then
            CType(tbrTool.Items.Item("GotoPt"), System.Windows.Forms.ToolStripButton).Checked = True
        Else
            CType(tbrTool.Items.Item("GotoPt"), System.Windows.Forms.ToolStripButton).Checked = False
        End If

        If Not CType(tbrTool.Items.Item("GotoPt"), System.Windows.Forms.ToolStripButton).Checked Then
            ReDraw(0)
            Exit Sub
        End If

        sID = InputBox("Enter Point Name: (case sensitive)", "Go To")

        ' InputBox returns an empty string on Cancel, so Cancel and a blank entry both switch Go
        ' To back off.
        If Trim(sID) = vbNullString Then
            CType(tbrTool.Items.Item("GotoPt"), System.Windows.Forms.ToolStripButton).Checked = False
            mnuGoto.Checked = False
            Exit Sub
        End If

        ' The arrays are read from index 1. nGoto starts at 0, so 0 means "not found". The match
        ' is exact and case sensitive; only the typed name is trimmed.
        For x = 1 To nPts    'check SDMS points first
            If (gsStation(x) = Trim(sID)) Then
                nGoto = x
                Exit For
            End If
        Next x

        ' The XYZ names are searched only when the station list has no match. A name present in
        ' both lists shows the station-list coordinates.
        If nGoto = 0 Then    'If not found, check XYZ points
            For x = 1 To nXYZ
                If (gsXYZName(x) = Trim(sID)) Then
                    nGoto = x
                    Exit For
                End If
            Next x
            If Not (nGoto = 0) Then    ' Point is in .xyz list.
                StatusBar1.Items.Item(0).Text = "Station " & gsXYZName(nGoto)
                ' The northing is shown as an absolute value, while the easting is shown as
                ' stored.
                StatusBar1.Items.Item(1).Text = "Northing =" & Math.Abs(gfXYZNorthing(nGoto))
                StatusBar1.Items.Item(2).Text = "Easting =" & gfXYZEasting(nGoto)
                ' This scans the draw windows up to MaxDrawWin and highlights the point only in
                ' the active one, then stops.
                For x = 1 To Me.MaxDrawWin
                    If Not Me(x) Is Nothing Then
                        If x = nActiveWindow Then
                            Call Me(x).CWBHighlightByName(gsXYZName(nGoto), 1, True)
                            Exit For
                        End If
                    End If
                Next x
            Else
                MsgBox("Point name not found. ", MsgBoxStyle.Exclamation)
                CType(tbrTool.Items.Item("GotoPt"), System.Windows.Forms.ToolStripButton).Checked = False
                mnuGoto.Checked = False
                Exit Sub
            End If
        Else    'Point is in .obs file.
            StatusBar1.Items.Item(0).Text = "Station " & gsStation(nGoto)
            StatusBar1.Items.Item(1).Text = "Northing =" & Math.Abs(gfNorthing(nGoto))
            StatusBar1.Items.Item(2).Text = "Easting =" & gfEasting(nGoto)
            For x = 1 To Me.MaxDrawWin
                If Not (Me(x) Is Nothing) Then
                    If x = nActiveWindow Then
                        Call Me(x).CWBHighlightByName(gsStation(nGoto), 1, True)
                        Exit For
                    End If
                End If
            Next x
        End If
    End Sub

    Public Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click

        ' The About box is modal and blocks the main form until it closes.
        frmAbout.ShowDialog()

    End Sub

    Public Sub mnuHelpContents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpContents.Click

        ' The relative ".\" part is resolved against the application folder. GetFullPath
        ' normalizes it to an absolute path. The path is wrapped in quotes so spaces in it survive
        ' as one argument.
        Dim helpPath As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(My.Application.Info.DirectoryPath, ".\SDMS_Online_Help\SDMSProc.htm"))

        Try
            ' The desktop's opener (xdg-open) shows the page in the viewer the desktop has for it. Any
            ' failure is caught and shown with the path.
            System.Diagnostics.Process.Start("xdg-open", """" & helpPath & """")
        Catch
            MessageBox.Show("Could not open file:  " + helpPath)
        End Try

    End Sub

    Public Sub mnuHelpGetStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpGetStart.Click
        Dim hWnd As System.IntPtr
        Dim helpPath As String
        Dim cmd As HH_COMMAND
        Dim param As Int32

        hWnd = Me.Handle
        ' HtmlHelp is given the form's handle as owner and asked for the table of contents of the
        ' tutorial file, with parameter 0. mnuHelpTutorial_Click makes the identical call.
        helpPath = My.Application.Info.DirectoryPath + "\Help\SDMSTut.chm"
        cmd = HH_COMMAND.HH_DISPLAY_TOC
        param = 0

        HtmlHelp(hWnd.ToInt32, helpPath, cmd, param)

    End Sub

    Public Sub mnuHelpIndex_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpIndex.Click

        ' This opens the same page, in the same way, as mnuHelpContents_Click.
        Dim helpPath As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(My.Application.Info.DirectoryPath, ".\SDMS_Online_Help\SDMSProc.htm"))

        Try
            System.Diagnostics.Process.Start("xdg-open", """" & helpPath & """")
        Catch
            MessageBox.Show("Could not open file:  " + helpPath)
        End Try
    End Sub

    Public Sub mnuHelpTutorial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpTutorial.Click
        Dim hWnd As System.IntPtr
        Dim helpPath As String
        Dim cmd As HH_COMMAND
        Dim param As Int32

        hWnd = Me.Handle
        helpPath = My.Application.Info.DirectoryPath + "\Help\SDMSTut.chm"
        cmd = HH_COMMAND.HH_DISPLAY_TOC
        param = 0

        HtmlHelp(hWnd.ToInt32, helpPath, cmd, param)

    End Sub

    Public Sub mnuOptionsConfigure_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsConfigure.Click
        ' There is an issue with the 'Configure' screen. If it is requested again after the first time,
        ' it is maximized, but is empty. Additionally, it hides all SDMS screens. The following code
        ' disposes and reloads it when originally opened.

        If fS Is Nothing Then
            ' fS is created on first use. If the form has been closed and disposed, it is replaced
            ' by a new instance, because a disposed form cannot be shown again.
            fS = New frmSettings()
        ElseIf fS.IsDisposed Then
            fS = Nothing
            fS = New frmSettings()
        End If
        If fS.Visible = False Then
            fS.Show(Me)
        End If
    End Sub

    Public Sub mnuOptionsControl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsControl.Click
        ' The menu check is the source of truth; the "Control" toolbar button copies it. ReDraw(0)
        ' then refreshes the drawing with the new setting.
        mnuOptionsControl.Checked = Not mnuOptionsControl.Checked
        If mnuOptionsControl.Checked Then
            CType(tbrTool.Items.Item("Control"), System.Windows.Forms.ToolStripButton).Checked = True
        Else
            CType(tbrTool.Items.Item("Control"), System.Windows.Forms.ToolStripButton).Checked = False
        End If
        ReDraw(0)
    End Sub

    Public Sub mnuOptionsDisplayHA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsDisplayHA.Click
        ' viewtool and tracebox are reset to 0 and the cursor restored, ending any active view or
        ' trace tool. The command is recorded, and the toolbar button is forced on rather than
        ' toggled.
        viewtool = 0
        tracebox = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call SetLastCommand("SelDispHA")
        tbrTool.Refresh()
        If Not CType(tbrTool.Items.Item("SelDispHA"), System.Windows.Forms.ToolStripButton).Checked = True Then
            CType(tbrTool.Items.Item("SelDispHA"), System.Windows.Forms.ToolStripButton).Checked = True
        End If
        If frmDisplayHA.Visible = False Then
            frmDisplayHA.Show(Me)
        End If
    End Sub

    Public Sub mnuOptionsEraseHA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsEraseHA.Click
        ' This follows the same sequence as mnuOptionsDisplayHA_Click, for the erase command, its
        ' button and its form.
        viewtool = 0
        tracebox = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SetLastCommand("SelErsHA")
        tbrTool.Refresh()
        If Not CType(tbrTool.Items.Item("SelErsHA"), System.Windows.Forms.ToolStripButton).Checked = True Then
            CType(tbrTool.Items.Item("SelErsHA"), System.Windows.Forms.ToolStripButton).Checked = True
        End If
        If frmEraseHA.Visible = False Then
            frmEraseHA.Show(Me)
        End If
    End Sub

    Public Sub mnuOptionsRedundant_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsRedundant.Click
        ' This follows the same toggle-and-redraw pattern as mnuOptionsControl_Click, mirrored on
        ' the "Lsa" toolbar button.
        mnuOptionsRedundant.Checked = Not mnuOptionsRedundant.Checked
        If mnuOptionsRedundant.Checked Then
            CType(tbrTool.Items.Item("Lsa"), System.Windows.Forms.ToolStripButton).Checked = True
        Else
            CType(tbrTool.Items.Item("Lsa"), System.Windows.Forms.ToolStripButton).Checked = False
        End If
        ReDraw(0)
    End Sub

    Public Sub mnuOptionsSelectiveDisplay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsSelectiveDisplay.Click

        ' Unlike the HA handlers, this does not reset viewtool or tracebox before recording the
        ' command.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SetLastCommand("SelDisplay")
        tbrTool.Refresh()
        If CType(tbrTool.Items.Item("SelDisplay"), System.Windows.Forms.ToolStripButton).Checked <> True Then
            CType(tbrTool.Items.Item("SelDisplay"), System.Windows.Forms.ToolStripButton).Checked = True
        End If
        If frmSelDisplay.Visible = False Then
            frmSelDisplay.Show(Me)
        End If
    End Sub

    Public Sub mnuOptionsSelectiveErase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsSelectiveErase.Click

        ' This follows the same steps as mnuOptionsSelectiveDisplay_Click, for the erase command,
        ' its button and its form, and likewise leaves viewtool and tracebox unchanged.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SetLastCommand("SelErase")
        tbrTool.Refresh()
        If Not CType(tbrTool.Items.Item("SelErase"), System.Windows.Forms.ToolStripButton).Checked = True Then
            CType(tbrTool.Items.Item("SelErase"), System.Windows.Forms.ToolStripButton).Checked = True
        End If
        If frmSelErase.Visible = False Then
            frmSelErase.Show(Me)
        End If
    End Sub

    Public Sub mnuOptionsStatus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsStatus.Click
        mnuOptionsStatus.Checked = Not mnuOptionsStatus.Checked
        If mnuOptionsStatus.Checked Then
            StatusBar1.Visible = True
        Else
            StatusBar1.Visible = False
        End If
        ' SetWindowLimits runs after the visibility change, so the layout it computes sees whether
        ' the status bar is now shown.
        SetWindowLimits()

    End Sub

    Public Sub mnuOverlayASCII_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOverlayASCII.Click
        frmOverlayASCII.ShowDialog()  ' Opened as modal
    End Sub

    Public Sub mnuOverlayProj_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOverlayProj.Click
        ' This is shown modally like the ASCII overlay, so the main form waits until it closes.
        frmOverlayProj.ShowDialog()
    End Sub

    Public Sub mnuPopupCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' This has no Handles clause. It clears the tool state as the HA handlers do, and unchecks
        ' all four zoom buttons.
        viewtool = 0
        tracebox = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        CType(tbrTool.Items.Item("Zoom"), System.Windows.Forms.ToolStripButton).Checked = False
        CType(tbrTool.Items.Item("ZoomWin"), System.Windows.Forms.ToolStripButton).Checked = False
        CType(tbrTool.Items.Item("ZoomIn"), System.Windows.Forms.ToolStripButton).Checked = False
        CType(tbrTool.Items.Item("ZoomOut"), System.Windows.Forms.ToolStripButton).Checked = False
    End Sub
End Class
