' Lets the user choose a project file and a control file, then imports them into the current job.
' The job's files are backed up first, native or translated copies are placed as the job's .EDI
' and .CTL, RAY_SDMSTRAN is run on whichever files apply, and the job is reloaded and redrawn. The
' importProject and importControl flags follow the two path boxes through their TextChanged
' handlers, and they are cleared whenever a box is reset to the import folder. BackupFiles writes
' a generation number to TEMP.BAK, and cmdImportOK_Click reads it back as the suffix of the
' backups. UnBackupFiles undoes that backup when the user cancels.
Option Strict Off
Option Explicit On
Partial Friend Class frmImport
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' True while the project path box is non-empty. It is forced back to False whenever the box is
    ''' reset to the import folder, even though the box then holds text.
    ''' </summary>
    Private importProject As Boolean
    Private importControl As Boolean
    ''' <summary>
    ''' Raises the generation number kept in TEMP.BAK, or creates it at 1. Each existing job file
    ''' with one of the 18 listed extensions is then renamed to name.ext.N. Example: if TEMP.BAK
    ''' holds 2, it is rewritten as 3 and JOB.EDI becomes JOB.EDI.3.
    ''' </summary>
    Private Sub BackupFiles()

        Dim iFnum As Short
        Dim suppExt() As String
        Dim counter, temp_counter As Short

        ' This list and its upper bound of 17 must match the list in UnBackupFiles, or some
        ' backups would never be restored.
        ReDim suppExt(17)
        suppExt(0) = ".1D"
        suppExt(1) = ".2D"
        suppExt(2) = ".2SD"
        suppExt(3) = ".CCC"
        suppExt(4) = ".COR"
        suppExt(5) = ".GEN"
        suppExt(6) = ".GEO"
        suppExt(7) = ".LSA"
        suppExt(8) = ".OBS"
        suppExt(9) = ".RED"
        suppExt(10) = ".SOE"
        suppExt(11) = ".SUM"
        suppExt(12) = ".XYZ"
        suppExt(13) = ".CTL"
        suppExt(14) = ".EDI"
        suppExt(15) = ".CAL"
        suppExt(16) = ".ALI"
        suppExt(17) = ".PAC"

        ' The counter is read and rewritten before any rename, so every file renamed in this call
        ' shares the same new suffix.
        If Dir(gsJobPath & "TEMP.BAK") <> "" Then
            iFnum = FreeFile
            FileOpen(iFnum, gsJobPath & "TEMP.BAK", OpenMode.Input)
            Input(iFnum, temp_counter)
            FileClose(iFnum)
            temp_counter = temp_counter + 1
            iFnum = FreeFile
            FileOpen(iFnum, gsJobPath & "TEMP.BAK", OpenMode.Output)
            PrintLine(iFnum, temp_counter)
            FileClose(iFnum)
        Else
            temp_counter = 1
            iFnum = FreeFile
            FileOpen(iFnum, gsJobPath & "TEMP.BAK", OpenMode.Output)
            PrintLine(iFnum, temp_counter)
            FileClose(iFnum)
        End If

        counter = 0
        ' The loop covers indexes 0 through 17. Extensions with no file in the job are skipped.
        Do
            If Dir(gsJobPath & gsTempJob & suppExt(counter)) <> "" Then
                Rename(gsJobPath & gsTempJob & suppExt(counter), gsJobPath & gsTempJob & suppExt(counter) & "." & temp_counter)
            End If
            counter = counter + 1
        Loop Until counter > 17

    End Sub
    ''' <summary>
    ''' Reverses the latest BackupFiles call. It reads generation N from TEMP.BAK and renames each
    ''' name.ext.N back to name.ext, then lowers the generation number. TEMP.BAK must already exist,
    ''' because it is opened for input with no check; in this form it is called only after
    ''' BackupFiles has run.
    ''' </summary>
    Private Sub UnBackupFiles()

        Dim iFnum As Short
        Dim suppExt() As String
        Dim counter, temp_counter As Short
        ReDim suppExt(17)
        suppExt(0) = ".1D"
        suppExt(1) = ".2D"
        suppExt(2) = ".2SD"
        suppExt(3) = ".CCC"
        suppExt(4) = ".COR"
        suppExt(5) = ".GEN"
        suppExt(6) = ".GEO"
        suppExt(7) = ".LSA"
        suppExt(8) = ".OBS"
        suppExt(9) = ".RED"
        suppExt(10) = ".SOE"
        suppExt(11) = ".SUM"
        suppExt(12) = ".XYZ"
        suppExt(13) = ".CTL"
        suppExt(14) = ".EDI"
        suppExt(15) = ".CAL"
        suppExt(16) = ".ALI"
        suppExt(17) = ".PAC"
        iFnum = FreeFile
        FileOpen(iFnum, gsJobPath & "TEMP.BAK", OpenMode.Input)
        Input(iFnum, temp_counter)
        FileClose(iFnum)
        counter = 0
        Do
            If Dir(gsJobPath & gsTempJob & suppExt(counter) & "." & temp_counter) <> "" Then
                ' A backup is restored only when the plain name is free, so a file written since
                ' the backup is kept. This is why the cancel path in cmdImportOK_Click deletes a
                ' restored .EDI first.
                If Dir(gsJobPath & gsTempJob & suppExt(counter)) = "" Then
                    Rename(gsJobPath & gsTempJob & suppExt(counter) & "." & temp_counter, gsJobPath & gsTempJob & suppExt(counter))
                End If
            End If
            counter = counter + 1
        Loop Until counter > 17
        ' Example: generation 1 becomes 0 and TEMP.BAK is deleted, so the next BackupFiles call
        ' starts again at 1.
        temp_counter = temp_counter - 1

        If temp_counter = 0 Then
            Kill(gsJobPath & "TEMP.BAK")
        Else
            iFnum = FreeFile
            FileOpen(iFnum, gsJobPath & "TEMP.BAK", OpenMode.Output)
            PrintLine(iFnum, temp_counter)
            FileClose(iFnum)
        End If

    End Sub
    ''' <summary>
    ''' Fills the project type list and picks a default file from the job. The checks run PAC, CAL,
    ''' EDI, PRJ and each match overwrites the one before, so the last existing file wins. Example:
    ''' if a job has both .CAL and .EDI, the .EDI is selected.
    ''' </summary>
    Private Sub Show_ProjectDefaults()

        cmbImportProjectType.Items.Clear()
        cmbImportProjectType.Items.Add("SDMS Project Files (*.PRJ)")
        cmbImportProjectType.Items.Add("SDMS Edited Project Files (*.EDI)")
        cmbImportProjectType.Items.Add("SDMS Calculated Files (*.CAL)")
        cmbImportProjectType.Items.Add("SDMS Points and Chains Files (*.PAC)")


        ' Each entry lines up by position with the type list. A value of "0" marks a type that
        ' cmdImportOK_Click copies directly instead of sending to IMPORT_Translate.
        cmbPrjIndex.Items.Clear()
        cmbPrjIndex.Items.Add("0")
        cmbPrjIndex.Items.Add("0")
        cmbPrjIndex.Items.Add("0")
        cmbPrjIndex.Items.Add("0")


        If Dir(gsJobPath & gsTempJob & ".PAC") <> "" Then
            cmbImportProjectType.Text = "SDMS Points and Chains Files (*.PAC)"
            txtImportProjectFile.Text = gsJobPath & gsTempJob & ".PAC"
            txtImportProjectFile.SelectionStart = Len(txtImportProjectFile.Text)
        End If

        If Dir(gsJobPath & gsTempJob & ".CAL") <> "" Then
            cmbImportProjectType.Text = "SDMS Calculated Files (*.CAL)"
            txtImportProjectFile.Text = gsJobPath & gsTempJob & ".CAL"
            txtImportProjectFile.SelectionStart = Len(txtImportProjectFile.Text)
        End If

        If Dir(gsJobPath & gsTempJob & ".EDI") <> "" Then
            cmbImportProjectType.Text = "SDMS Edited Project Files (*.EDI)"
            txtImportProjectFile.Text = gsJobPath & gsTempJob & ".EDI"
            txtImportProjectFile.SelectionStart = Len(txtImportProjectFile.Text)
        End If

        If Dir(gsJobPath & gsTempJob & ".PRJ") <> "" Then

            cmbImportProjectType.Text = "SDMS Project Files (*.PRJ)"
            txtImportProjectFile.Text = gsJobPath & gsTempJob & ".PRJ"
            txtImportProjectFile.SelectionStart = Len(txtImportProjectFile.Text)
        End If

        ' When no job file was found, the box falls back to the import folder. The flag is cleared
        ' after the text is set, because setting the text fires the TextChanged handler, which
        ' sets it to True.
        If txtImportProjectFile.Text = "" Then

            cmbImportProjectType.Text = "SDMS Project Files (*.PRJ)"
            txtImportProjectFile.Text = theProcessorSettings.ImportFolder
            txtImportProjectFile.SelectionStart = Len(txtImportProjectFile.Text)
            importProject = False
        End If

    End Sub
    ''' <summary>
    ''' Does the same as Show_ProjectDefaults for the one control type. The job's own .CTL is
    ''' preferred, otherwise the box falls back to the import folder with importControl cleared.
    ''' </summary>
    Private Sub Show_ControlDefaults()

        cmbImportControlType.Items.Clear()
        cmbImportControlType.Items.Add("SDMS Control Files (*.CTL)")


        cmbCtlIndex.Items.Clear()
        cmbCtlIndex.Items.Add("0")


        If Dir(gsJobPath & gsTempJob & ".CTL") <> "" Then

            cmbImportControlType.Text = "SDMS Control Files (*.CTL)"
            txtImportControlFile.Text = gsJobPath & gsTempJob & ".CTL"
            txtImportControlFile.SelectionStart = Len(txtImportControlFile.Text)
        End If

        If txtImportControlFile.Text = "" Then
            cmbImportControlType.Text = "SDMS Control Files (*.CTL)"
            txtImportControlFile.Text = theProcessorSettings.ImportFolder
            txtImportControlFile.SelectionStart = Len(txtImportControlFile.Text)
            importControl = False
        End If

    End Sub
    ''' <summary>
    ''' Sets the shared bUseMasterControl flag. When it is checked, cmdImportOK_Click ignores the
    ''' control box entirely, so the control inputs are disabled to match.
    ''' </summary>
    Private Sub chkImportUseMaster_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkImportUseMaster.CheckStateChanged

        If chkImportUseMaster.CheckState = System.Windows.Forms.CheckState.Checked Then
            bUseMasterControl = True
            txtImportControlFile.Enabled = False
            cmbImportControlType.Enabled = False
            cmdImportControlFile.Enabled = False
        Else
            bUseMasterControl = False
            txtImportControlFile.Enabled = True
            cmbImportControlType.Enabled = True
            cmdImportControlFile.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' A new type makes any chosen path meaningless, so the box goes back to the folder. The flag
    ''' is cleared after the text change for the same TextChanged reason as in the defaults.
    ''' </summary>
    Private Sub cmbImportControlType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbImportControlType.SelectedIndexChanged

        txtImportControlFile.Text = theProcessorSettings.ImportFolder
        txtImportControlFile.SelectionStart = Len(txtImportControlFile.Text)
        importControl = False

    End Sub
    ''' <summary>
    ''' Same reset as for the control type: the path returns to the import folder and the project is
    ''' no longer marked for import.
    ''' </summary>
    Private Sub cmbImportProjectType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbImportProjectType.SelectedIndexChanged

        txtImportProjectFile.Text = theProcessorSettings.ImportFolder
        txtImportProjectFile.SelectionStart = Len(txtImportProjectFile.Text)
        importProject = False

    End Sub
    Private Sub cmdImportCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImportCancel.Click

        Me.Close()

    End Sub
    ''' <summary>
    ''' Builds the open-dialog filter from the selected type's label. It takes the five characters
    ''' after "(", so "Files (*.CTL)" gives "*.CTL". The user-defined type uses "*.*".
    ''' </summary>
    Private Sub cmdImportControlFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImportControlFile.Click

        Dim lPos As Short
        Dim sPat As String

        If cmbImportControlType.Text = "User-Defined ASCII Files (*.*)" Then
            sPat = "*.*"
        Else
            lPos = InStr(1, cmbImportControlType.Text, "(")
            sPat = Mid(cmbImportControlType.Text, lPos + 1, 5)
        End If

        cdlImportOpen.Filter = cmbImportControlType.Text & "|" & sPat
        cdlImportOpen.Title = "Select a Control File to Import"
        cdlImportOpen.FileName = Nothing

        ' Any error from the dialog jumps to L0, leaving the path box unchanged.
        On Error GoTo L0
        If cdlImportOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtImportControlFile.Text = cdlImportOpen.FileName
            txtImportControlFile.SelectionStart = Len(txtImportControlFile.Text)
        End If
L0:

    End Sub
    ''' <summary>
    ''' Runs the import in a fixed order: validate paths, optional prewash, back up the job and
    ''' offer to reuse earlier files, place or translate the new files, run RAY_SDMSTRAN, then
    ''' reload, redraw and close. Validation failures go to L0 or L1. Cancelling a reuse prompt
    ''' undoes the backup.
    ''' </summary>
    Private Sub cmdImportOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImportOK.Click

        Dim iResult As Integer
        Dim empty_str As String
        Dim iFnum As Short
        Dim response As Boolean
        Dim mResponse As Boolean
        Dim pExtension As String
        Dim pPath, PreWashAns As String
        Dim psPath, pFile As String
        Dim extension As String
        Dim frmEditor As New frmTextEditor

        empty_str = ""
        pPath = ""
        psPath = ""
        extension = ""
        PreWashAns = ""
        response = False
        mResponse = False
        ' A project path must be non-empty, split by SplitPath into a name and an extension, and
        ' point to an existing file. Otherwise control goes to L0.
        If importProject Then
            If Len(txtImportProjectFile.Text) = 0 Then GoTo L0
            SplitPath(txtImportProjectFile.Text, empty_str, pPath, psPath, extension)
            If psPath = "" Or extension = "" Then GoTo L0
        End If

        If importProject And Dir(txtImportProjectFile.Text) = "" Then
            GoTo L0
        End If

        ' The master control setting overrides anything typed in the control box.
        If bUseMasterControl Then importControl = False

        If importControl Then
            If Len(txtImportControlFile.Text) = 0 Then GoTo L1
            SplitPath(txtImportControlFile.Text, empty_str, pPath, psPath, extension)
            If psPath = "" Or extension = "" Then GoTo L1
        End If

        If importControl AndAlso Dir(txtImportControlFile.Text) = "" Then
            GoTo L1
        End If

        Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' The prewash reads the source file before it is copied into the job. Its output is shown
        ' in a read-only editor only when wash.out was produced.
        If importProject And chkImportProjectPrewash.CheckState = System.Windows.Forms.CheckState.Checked Then
            RAY_Prewash(txtImportProjectFile.Text, theProcessorSettings.PrewashFile, theProcessorSettings.TagsHelpFile, My.Application.Info.DirectoryPath, gsJobPath, My.Forms.View.GET_xConsole(), My.Forms.View.GET_yConsole())
            If Dir(gsJobPath & "\wash.out") <> "" Then
                frmEditor.Show()
                frmEditor.Show_TextEditor(gsJobPath & "\wash.out", "Out File (*.OUT)", frmTextEditor.TEMode.TE_DisplayMode)
            End If
        End If

        ' Backups are made only when the job already has an .EDI or .CTL. BackupFiles has just
        ' written the new generation number, and that number is read back as the suffix of the
        ' backups; with generation 3, JOB.EDI is now JOB.EDI.3.
        If Dir(gsJob & ".EDI") <> "" Or Dir(gsJob & ".CTL") <> "" Then
            BackupFiles()
            iFnum = FreeFile
            FileOpen(iFnum, gsJobPath & "\TEMP.BAK", OpenMode.Input)
            PreWashAns = LineInput(iFnum)
            FileClose(iFnum)
            PreWashAns = Trim(PreWashAns)

            ' Asked only when no new project is being imported. Answering Yes copies the backup
            ' back and sets response, so RAY_SDMSTRAN later receives both files. Cancel undoes the
            ' backup and leaves the form open.
            If Dir(gsJob & ".EDI." & PreWashAns) <> "" And Not importProject Then
                Select Case MsgBox("A previous project file exists.  Would you like to re-import this file?", MsgBoxStyle.YesNoCancel)
                    Case MsgBoxResult.Yes
                        FileCopy(gsJob & ".EDI." & PreWashAns, gsJob & ".EDI")
                        response = True
                    Case MsgBoxResult.No
                        response = False
                    Case MsgBoxResult.Cancel
                        UnBackupFiles()
                        Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                End Select
            End If

            ' Works the same as the project prompt. On Cancel, any .EDI restored by the first
            ' prompt is deleted first, because UnBackupFiles will not rename a backup over an
            ' existing plain file.
            If Dir(gsJob & ".CTL." & PreWashAns) <> "" And Not importControl Then
                Select Case MsgBox("A previous control file exists.  Would you like to re-import this file?", MsgBoxStyle.YesNoCancel)
                    Case MsgBoxResult.Yes
                        FileCopy(gsJob & ".CTL." & PreWashAns, gsJob & ".CTL")
                        mResponse = True
                    Case MsgBoxResult.No
                        mResponse = False
                    Case MsgBoxResult.Cancel
                        ' Remove the project copy restored above so its backup can be renamed back.
                        If response Then Kill(gsJob & ".EDI")
                        UnBackupFiles()
                        Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                End Select
            End If

            ' Importing the job's own .EDI would fail after BackupFiles renamed it away, so the
            ' backup is copied back to act as the source. response stays False because the file is
            ' being imported anyway.
            If Dir(gsJob & ".EDI." & PreWashAns) <> "" And importProject Then
                If UCase(txtImportProjectFile.Text) = UCase(gsJobPath & gsTempJob & ".EDI") Then
                    FileCopy(gsJob & ".EDI." & PreWashAns, gsJob & ".EDI")
                    response = False
                End If
            End If

            If Dir(gsJob & ".CTL." & PreWashAns) <> "" And importControl Then
                If UCase(txtImportControlFile.Text) = UCase(gsJobPath & gsTempJob & ".CTL") Then
                    FileCopy(gsJob & ".CTL." & PreWashAns, gsJob & ".CTL")
                    mResponse = False
                End If
            End If

        End If

        ' This check needs only a non-empty box, not the import flag. If the path minus its last
        ' four characters equals gsJob, the file exists only as a backup, and that backup exists,
        ' the backup is copied back. Example: gsJob C:\J\JOB with path C:\J\JOB.PAC and only
        ' JOB.PAC.3 present.
        If Len(txtImportProjectFile.Text) > 0 Then
            SplitPath(txtImportProjectFile.Text, empty_str, pPath, psPath, extension)
            If psPath <> "" And extension <> "" Then
                If UCase(Mid(txtImportProjectFile.Text, 1, Len(txtImportProjectFile.Text) - 4)) = UCase(gsJob) Then
                    If Dir(txtImportProjectFile.Text) = "" And Dir(txtImportProjectFile.Text & "." & PreWashAns) <> "" Then
                        FileCopy(txtImportProjectFile.Text & "." & PreWashAns, txtImportProjectFile.Text)
                    End If
                End If
            End If
        End If

        ' A non-"0" index means IMPORT_Translate converts the file and returns the extension of
        ' the job file it wrote; if that file is missing, the conversion is treated as failed. The
        ' source and the result are saved with .ORG, and a non-.EDI result is also copied to the
        ' job .EDI. A native file is saved as title.ORG and that copy becomes the job .EDI.
        If importProject Then
            If cmbPrjIndex.Items.Item(cmbImportProjectType.SelectedIndex).ToString() <> "0" Then
                pExtension = IMPORT_Translate(CShort(cmbPrjIndex.Items.Item(cmbImportProjectType.SelectedIndex)), txtImportProjectFile.Text)
                If Dir(gsJob & pExtension) = "" Then
                    Cursor = System.Windows.Forms.Cursors.Default
                    MsgBox("The foreign file format encountered an error during conversion.", MsgBoxStyle.Exclamation)
                    Exit Sub
                Else
                    FileCopy(txtImportProjectFile.Text, gsJobPath & FILE_GET_Title(txtImportProjectFile.Text) & ".ORG")
                    FileCopy(gsJob & pExtension, gsJob & pExtension & ".ORG")
                    If pExtension <> ".EDI" Then
                        FileCopy(gsJob & pExtension, gsJob & ".EDI")
                    End If
                End If
            Else
                FileCopy(txtImportProjectFile.Text, gsJobPath & FILE_GET_Title(txtImportProjectFile.Text) & ".ORG")
                FileCopy(gsJobPath & FILE_GET_Title(txtImportProjectFile.Text) & ".ORG", gsJob & ".EDI")
            End If
        End If

        ' Handles the control file by the same index test. A native file is saved as title.ORG,
        ' which is then copied to the job .CTL.
        If importControl Then
            If cmbCtlIndex.Items.Item(cmbImportControlType.SelectedIndex).ToString() <> "0" Then
                pExtension = IMPORT_Translate(CShort(cmbCtlIndex.Items.Item(cmbImportControlType.SelectedIndex)), txtImportControlFile.Text)
                If Dir(gsJob & pExtension) = "" Then
                    Cursor = System.Windows.Forms.Cursors.Default
                    MsgBox("The foreign file format encountered an error during conversion.", MsgBoxStyle.Exclamation)
                    Exit Sub
                Else
                    FileCopy(txtImportControlFile.Text, gsJobPath & FILE_GET_Title(txtImportControlFile.Text) & ".ORG")
                    FileCopy(gsJob & pExtension, gsJob & pExtension & ".ORG")
                End If
            Else
                FileCopy(txtImportControlFile.Text, gsJobPath & FILE_GET_Title(txtImportControlFile.Text) & ".ORG")
                FileCopy(gsJobPath & FILE_GET_Title(txtImportControlFile.Text) & ".ORG", gsJob & ".CTL")
            End If
        End If


        ' Both files are passed when both were imported, or when only one was imported and the
        ' user restored the other at a prompt. Otherwise the missing file is passed as an empty
        ' string or Nothing.
        If importProject And Not importControl Then
            If mResponse Then
                RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, (gsJob & ".EDI"), (gsJob & ".CTL"), My.Forms.View.GET_xConsole(), My.Forms.View.GET_yConsole())
            Else
                RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, (gsJob & ".EDI"), "", My.Forms.View.GET_xConsole(), My.Forms.View.GET_yConsole())
            End If
        End If

        If importProject And importControl Then
            RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, (gsJob & ".EDI"), (gsJob & ".CTL"), My.Forms.View.GET_xConsole(), My.Forms.View.GET_yConsole())
        End If

        If Not importProject And importControl Then
            If response Then
                RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, (gsJob & ".EDI"), (gsJob & ".CTL"), My.Forms.View.GET_xConsole(), My.Forms.View.GET_yConsole())
            Else
                RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, Nothing, gsJob & ".CTL", My.Forms.View.GET_xConsole(), My.Forms.View.GET_yConsole())
            End If
        End If

        ' The job is reloaded from the files RAY_SDMSTRAN produced before feature attributes are
        ' updated and before any display arrays below are filled.
        ReLoadJob()
        UpdateFeatureAttributes()

        ' CheckState is used as a Boolean under Option Strict Off, so Checked and Indeterminate
        ' both count as true. Both loops are 1-based up to the job's current counts, which is why
        ' they run after ReLoadJob.
        If chkDisplayAll.CheckState Then
            Dim counter As Integer
            For counter = 1 To total_obs_segments
                OBSDisplay(counter) = 15
            Next counter
            For counter = 1 To nXYZ
                gsXYZDisplay(counter) = 255
            Next counter
            My.Forms.View.mnuOptionsXYZ.Checked = True
            My.Forms.View.mnuOptionsID.Checked = True
            My.Forms.View.mnuOptionsLinesOBS.Checked = True
            My.Forms.View.mnuOptionsControl.Checked = True
            My.Forms.View.mnuOptionsRedundant.Checked = True

            CType(My.Forms.View.tbrTool.Items.Item("Control"), System.Windows.Forms.ToolStripButton).Checked = True
            CType(My.Forms.View.tbrTool.Items.Item("Lsa"), System.Windows.Forms.ToolStripButton).Checked = True
        End If

        ReDraw(0)

        ' Searches the drawing windows 1 to MaxDrawWin for the active one, fits it, and stops at
        ' the first match.
        For iResult = 1 To My.Forms.View.MaxDrawWin
            If Not My.Forms.View(iResult) Is Nothing Then
                If iResult = nActiveWindow Then
                    My.Forms.View(iResult).CWBFit()
                    Exit For
                End If
            End If
        Next iResult
        Cursor = System.Windows.Forms.Cursors.Default
        MsgBox("The files you have imported have been backed up using the '.ORG' extension." & vbCrLf & "You are now ready to process with EFBP", MsgBoxStyle.Information)
        Me.Close()
        frmEditor = Nothing
        Exit Sub

' Reached for an empty, malformed or missing project path alike. The form switches to the first
' tab so the user can correct the path.
L0:
        MsgBox("The project file '" & txtImportProjectFile.Text & "' does not exist.", MsgBoxStyle.Exclamation)
        tabImport.SelectedIndex = 0
        txtImportProjectFile.Focus()
        Exit Sub

' The control-file counterpart of L0. It switches to the second tab.
L1:
        MsgBox("The control file '" & txtImportControlFile.Text & "' does not exist.", MsgBoxStyle.Exclamation)
        tabImport.SelectedIndex = 1
        txtImportControlFile.Focus()

    End Sub
    Private Sub cmdImportProjectFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImportProjectFile.Click

        Dim lPos As Short
        Dim sPat As String

        If cmbImportProjectType.Text = "User-Defined ASCII Files (*.*)" Then
            sPat = "*.*"
        Else
            lPos = InStr(1, cmbImportProjectType.Text, "(")
            sPat = Mid(cmbImportProjectType.Text, lPos + 1, 5)
        End If

        cdlImportOpen.Filter = cmbImportProjectType.Text & "|" & sPat
        cdlImportOpen.Title = "Select a Project File to Import"
        cdlImportOpen.FileName = Nothing

        On Error GoTo L0
        If cdlImportOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtImportProjectFile.Text = cdlImportOpen.FileName
            txtImportProjectFile.SelectionStart = Len(txtImportProjectFile.Text)
        End If
L0:

    End Sub
    ''' <summary>
    ''' Defaults are filled first, so the native types and their "0" indexes are in place before the
    ''' IMPORT_SHOW calls receive the same combo pairs, which happens only when
    ''' IMPORT_GET_ImportTypes returns True.
    ''' </summary>
    Private Sub frmImport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim iResult As Boolean

        Call Show_ProjectDefaults()
        Call Show_ControlDefaults()

        iResult = IMPORT_GET_ImportTypes()
        If iResult Then
            IMPORT_SHOW_ProjectTypes(cmbImportProjectType, cmbPrjIndex)
            IMPORT_SHOW_ControlTypes(cmbImportControlType, cmbCtlIndex)
        End If

        If theProcessorSettings.PrewashOnImport Then
            chkImportProjectPrewash.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkImportProjectPrewash.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        With cdlImportOpen
            .FilterIndex = 1
            .ShowReadOnly = False
            .InitialDirectory = theProcessorSettings.ImportFolder
        End With

        ' Project jobs never use a master control, so the option is hidden. For other jobs, the
        ' master control is pre-selected only when the job lacks its own .CCC and the parent
        ' folder holds a .CCC named with FILE_GET_Title of that folder.
        If bIsAProject Then
            bUseMasterControl = False
            chkImportUseMaster.Visible = False
            txtImportControlFile.Enabled = True
            cmbImportControlType.Enabled = True
            cmdImportControlFile.Enabled = True
        Else
            chkImportUseMaster.Visible = True
            If Dir(gsJob & ".CCC") = "" And Dir(gsJobParentPath & "\" & FILE_GET_Title(gsJobParentPath) & ".CCC") <> "" Then
                bUseMasterControl = True
                chkImportUseMaster.CheckState = System.Windows.Forms.CheckState.Checked
                txtImportControlFile.Enabled = False
                cmbImportControlType.Enabled = False
                cmdImportControlFile.Enabled = False
            Else
                bUseMasterControl = False
                chkImportUseMaster.CheckState = System.Windows.Forms.CheckState.Unchecked
                txtImportControlFile.Enabled = True
                cmbImportControlType.Enabled = True
                cmdImportControlFile.Enabled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' The flag simply follows whether the box is empty. Code that puts the import folder into the
    ''' box must clear the flag afterwards.
    ''' </summary>
    Private Sub txtImportControlFile_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtImportControlFile.TextChanged

        If txtImportControlFile.Text = "" Then
            importControl = False
        Else
            importControl = True
        End If

    End Sub
    ''' <summary>
    ''' The project box's flag works the same way, so the defaults and type-change code reset it
    ''' after writing the folder path.
    ''' </summary>
    Private Sub txtImportProjectFile_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtImportProjectFile.TextChanged

        If txtImportProjectFile.Text = "" Then
            importProject = False
        Else
            importProject = True
        End If

    End Sub
End Class
