' A text editor form for job files. On open it loads editfile into the rich text box, bumps a
' session counter kept in TEMP.BAK in the job folder, and copies each existing job file with one
' of eighteen extensions to a backup named with that counter. The edit handlers, the TextChanged
' and KeyPress events and the save routines keep madechanges, savedchanges and numofsaves current,
' and they force letters to upper case both as typed and on save. On close those flags choose the
' path. When nothing was changed, or edits were declined and never saved, the counter is
' decremented and this session's backups are deleted. Otherwise EDI and CTL files go to
' modCydedor.RAY_SDMSTRAN with partner names read from TEMP.JOB and TEMP.DAT, other files have
' backups removed where the original is gone, and the job is reloaded unless the file is an ALI
' file.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmEditor
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set True by each save whose target is editfile and back to False by each later edit;
    ''' FormClosed reads it to decide whether to ask about saving.
    ''' </summary>
    Public savedchanges As Boolean
    ''' <summary>
    ''' Set True by cut, paste and any text change while the box is editable, and cleared only when
    ''' the form loads.
    ''' </summary>
    Public madechanges As Boolean
    ''' <summary>
    ''' Counts saves to editfile in this session; in FormClosed a nonzero count sends the close down
    ''' the processing path even when the user declines to save the latest edits.
    ''' </summary>
    Public numofsaves As Short
    ''' <summary>
    ''' The TEMP.BAK counter taken at load; it suffixes this session's backup copies, so the
    ''' NoChanges path deletes exactly those copies even if the counter in TEMP.BAK has changed
    ''' since.
    ''' </summary>
    Private backupSuffix As Integer

	
    Private theSDMSFile As String
    Private Structure SDMSData
        Dim Tag As String
        Dim Response As String
    End Structure
    Private Sub frmEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' editfile is read as plain text, so nothing in it is interpreted as rich formatting.
        rtbEditor.LoadFile(editfile, RichTextBoxStreamType.PlainText)
        Me.Text = "SDMS File Editor" & " - " & editfile
        Dim FileNumArray As Integer
        Dim temp As String
        ' FormClosed holds the same eighteen extensions; both lists must stay in step so that
        ' backups made here are found and removed on close.
        Dim SDMSExtArray(17) As String
        SDMSExtArray(0) = ".1D"
        SDMSExtArray(1) = ".2D"
        SDMSExtArray(2) = ".2SD"
        SDMSExtArray(3) = ".CCC"
        SDMSExtArray(4) = ".COR"
        SDMSExtArray(5) = ".GEN"
        SDMSExtArray(6) = ".GEO"
        SDMSExtArray(7) = ".LSA"
        SDMSExtArray(8) = ".OBS"
        SDMSExtArray(9) = ".RED"
        SDMSExtArray(10) = ".SOE"
        SDMSExtArray(11) = ".SUM"
        SDMSExtArray(12) = ".XYZ"
        SDMSExtArray(13) = ".CTL"
        SDMSExtArray(14) = ".EDI"
        SDMSExtArray(15) = ".CAL"
        SDMSExtArray(16) = ".ALI"
        SDMSExtArray(17) = ".PAC"

        Dim i As Short
        Dim outfilenum As Short
        ' The drive is the first two characters of the jobs folder, so "C:\JOBS" gives "C:"; the
        ' current folder then becomes the job path.
        ChDrive(Mid(theProcessorSettings.JobsFolder, 1, 2))
        ChDir(gsJobPath)
        ' TEMP.BAK holds one integer. If the file exists the value is read, incremented and
        ' written back, so 2 becomes 3; otherwise the file is created holding 1.
        If Dir(gsJobPath & "TEMP.BAK", FileAttribute.Normal) <> "" Then
            outfilenum = FreeFile()
            FileOpen(outfilenum, gsJobPath & "TEMP.BAK", OpenMode.Input)
            Input(outfilenum, FileNumArray)
            FileClose(outfilenum)
            FileNumArray = FileNumArray + 1
            outfilenum = FreeFile()
            FileOpen(outfilenum, gsJobPath & "TEMP.BAK", OpenMode.Output)
            PrintLine(outfilenum, FileNumArray)
            FileClose(outfilenum)
        Else
            FileNumArray = 1
            outfilenum = FreeFile()
            FileOpen(outfilenum, gsJobPath & "TEMP.BAK", OpenMode.Output)
            PrintLine(outfilenum, FileNumArray)
            FileClose(outfilenum)
        End If
        ' FileClose with no arguments closes every file opened through FileOpen.
        FileClose()
        backupSuffix = FileNumArray
        ' Each job file that exists gets a copy with the counter appended: with gsTempJob "JOB1"
        ' and counter 3, JOB1.OBS is copied to JOB1.OBS.3.
        For i = 0 To 17
            If Dir(gsJobPath & gsTempJob & SDMSExtArray(i), FileAttribute.Normal) <> "" Then
                FileCopy(gsJobPath & gsTempJob & SDMSExtArray(i), gsJobPath & gsTempJob & SDMSExtArray(i) & "." & FileNumArray)
            End If
        Next i
        temp = VB.Right(editfile, 3)
        ' The flags are reset after LoadFile because loading text can raise TextChanged, which
        ' would otherwise mark the file as changed.
        madechanges = False
        savedchanges = False
        numofsaves = 0
        ' Growing the height by one pixel raises Resize, which lays out the editor between the
        ' menu and the status bar.
        Me.SetBounds(Me.Left, Me.Top, Me.Width, Me.Height + 1)
	End Sub
	
	
	Private Sub frmEditor_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		
		' Skipped while minimized, when the client area has no height. Otherwise, with client
		' height 400, menu 24 and status bar 22, the editor starts at y 25 and is 354 high.
		If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            rtbEditor.SetBounds(0, MainMenu1.Height + 1, Me.ClientRectangle.Width, Me.ClientRectangle.Height - (MainMenu1.Height + sbrEditor.Height))
        End If
    End Sub
	
    Private Sub frmEditor_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim outfilenum As Integer
        Dim prevnum As Integer
        Dim SDMSExtArray(17) As String
        SDMSExtArray(0) = ".1D"
        SDMSExtArray(1) = ".2D"
        SDMSExtArray(2) = ".2SD"
        SDMSExtArray(3) = ".CCC"
        SDMSExtArray(4) = ".COR"
        SDMSExtArray(5) = ".GEN"
        SDMSExtArray(6) = ".GEO"
        SDMSExtArray(7) = ".LSA"
        SDMSExtArray(8) = ".OBS"
        SDMSExtArray(9) = ".RED"
        SDMSExtArray(10) = ".SOE"
        SDMSExtArray(11) = ".SUM"
        SDMSExtArray(12) = ".XYZ"
        SDMSExtArray(13) = ".CTL"
        SDMSExtArray(14) = ".EDI"
        SDMSExtArray(15) = ".CAL"
        SDMSExtArray(16) = ".ALI"
        SDMSExtArray(17) = ".PAC"
        Dim i As Short
        Dim FileNumArray As Integer

        ' With no edits the form goes to NoChanges, and with edits already saved it goes to
        ' processing. With unsaved edits, Yes saves and then processes. No goes to NoChanges only
        ' if nothing was saved earlier; otherwise the last saved file is processed.
        If madechanges = True Then
            If savedchanges = False Then
                Dim ans As Integer
                ans = MsgBox("It appears that you have made changes and not saved them.  Would you like to save these changes?", MsgBoxStyle.YesNo)
                If ans = MsgBoxResult.Yes Then
                    Me.mnuEditorFileSave_Click(Me.mnuEditorFileSave, New System.EventArgs())
                ElseIf numofsaves = 0 Then
                    GoTo NoChanges
                End If
            End If
        Else
            GoTo NoChanges
        End If
        ' The view suffix is dropped so the extension and name refer to the underlying file:
        ' "A.EDI.lst" becomes "A.EDI". Both this test and the EDI/CTL test below are
        ' case-sensitive.
        If VB.Right(editfile, 4) = ".lst" Or VB.Right(editfile, 4) = ".rec" Then
            editfile = Mid(editfile, 1, Len(editfile) - 4)
        End If
        Dim tempext As String
        tempext = VB.Right(editfile, 3)
        Dim slash_spot As Integer
        slash_spot = InStrRev(editfile, "\")
        Dim theShortEditFile As String
        ' The name after the last backslash: for "C:\JOBS\A.EDI" slash_spot is 8 and the result is
        ' "A.EDI".
        theShortEditFile = VB.Right(editfile, Len(editfile) - slash_spot)
        If tempext = "EDI" Or tempext = "CTL" Then
            Dim theCTLfile, theEDIfile, theDATfile As String
            theCTLfile = Nothing
            theEDIfile = Nothing
            theDATfile = Nothing
            Dim theFNum As Short = -1
            Dim theExt As String
            If Dir(gsJobPath & "TEMP.JOB", FileAttribute.Normal) <> "" Then
                FileNumArray = FreeFile()
                FileOpen(FileNumArray, gsJobPath & "TEMP.JOB", OpenMode.Input)
                ' Only the second value in TEMP.JOB is kept. If TEMP.JOB is missing, theCTLfile
                ' stays Nothing, Right returns an empty string and neither Case matches.
                Input(FileNumArray, theCTLfile)
                Input(FileNumArray, theCTLfile)
                FileClose(FileNumArray)
            End If
            ' A ".EDI" value from TEMP.JOB becomes the EDI partner and a ".CTL" value becomes the
            ' DAT partner; any other value leaves both Nothing.
            theExt = VB.Right(theCTLfile, 4)
            Select Case theExt
                Case ".EDI"
                    theEDIfile = theCTLfile
                Case ".CTL"
                    theDATfile = theCTLfile
            End Select
            If Dir(gsJobPath & "TEMP.DAT", FileAttribute.Normal) <> "" Then
                FileNumArray = FreeFile()
                ' When TEMP.DAT exists, its value replaces any DAT file set from TEMP.JOB.
                FileOpen(FileNumArray, gsJobPath & "TEMP.DAT", OpenMode.Input)
                Input(FileNumArray, theDATfile)
                FileClose(FileNumArray)
            End If

            ' For an EDI file, the edited file fills the EDI argument and the DAT partner, or an
            ' empty string, fills the next one. For a CTL file the roles swap. Nothing compares
            ' equal to "" in VB, so an unset partner takes the empty-string branch.
            If tempext = "EDI" Then
                If Not theDATfile = "" Then
                    modCydedor.RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, theShortEditFile, theDATfile, My.Forms.View.GET_xConsole(), My.Forms.View.GET_yConsole())
                Else
                    modCydedor.RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, theShortEditFile, "", My.Forms.View.GET_xConsole(), My.Forms.View.GET_yConsole())
                End If

            ElseIf tempext = "CTL" Then
                If theEDIfile <> "" Then
                    modCydedor.RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, theEDIfile, theShortEditFile, My.Forms.View.GET_xConsole(), My.Forms.View.GET_yConsole())
                Else
                    modCydedor.RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, "", theShortEditFile, My.Forms.View.GET_xConsole(), My.Forms.View.GET_yConsole())
                End If
            End If
            Call ReDraw(0)
        Else
            ChDrive(Mid(theProcessorSettings.JobsFolder, 1, 2))
            ChDir(gsJobPath)
            FileNumArray = FreeFile()
            ' Other file types read the counter without changing it. For each extension, the
            ' backup with that counter is deleted only when it exists and the original file is
            ' gone. This uses the counter read now, not backupSuffix.
            FileOpen(FileNumArray, gsJobPath & "TEMP.BAK", OpenMode.Input)
            Input(FileNumArray, outfilenum)
            FileClose(FileNumArray)
            For i = 0 To 17
                If Dir(gsJobPath & gsTempJob & SDMSExtArray(i), FileAttribute.Normal) = "" And Not Dir(gsJobPath & gsTempJob & SDMSExtArray(i) & "." & outfilenum, FileAttribute.Normal) = "" Then
                    Kill(gsJobPath & gsTempJob & SDMSExtArray(i) & "." & outfilenum)
                End If
            Next i
        End If
        My.Forms.View.Activate()
        My.Forms.View.mnuEdit.Enabled = True
        MsgBox("Your edits have been saved.  You may need to run EFBP to apply the edits to the current project or segment.", MsgBoxStyle.Information)
        ' Unlike the earlier extension tests this one ignores case; ALI files skip ReLoadJob.
        If UCase(tempext) = "ALI" Then

        Else
            ReLoadJob()
        End If
        Exit Sub
    NoChanges:
        ' The decrement below reads TEMP.BAK and expects it to exist, as Load creates it.
        ChDrive(Mid(theProcessorSettings.JobsFolder, 1, 2))
        ChDir(gsJobPath)
        FileNumArray = FreeFile()
        FileOpen(FileNumArray, gsJobPath & "TEMP.BAK", OpenMode.Input)
        Input(FileNumArray, outfilenum)
        FileClose(FileNumArray)
        ' This removes this session from the count, for example 3 becomes 2. TEMP.BAK is deleted
        ' once no session is left. The deletions below use this session's own suffix.
        prevnum = outfilenum - 1
        If prevnum = 0 Then
            Kill(gsJobPath & "TEMP.BAK")
        Else
            FileNumArray = FreeFile()
            FileOpen(FileNumArray, gsJobPath & "TEMP.BAK", OpenMode.Output)
            PrintLine(FileNumArray, prevnum)
            FileClose(FileNumArray)
        End If

        For i = 0 To 17
            If Dir(gsJobPath & gsTempJob & SDMSExtArray(i) & "." & backupSuffix, FileAttribute.Normal) <> "" Then
                Kill(gsJobPath & gsTempJob & SDMSExtArray(i) & "." & backupSuffix)
            End If
        Next i
        ' Both exit paths reactivate the View form and re-enable its mnuEdit menu.
        My.Forms.View.Activate()
        My.Forms.View.mnuEdit.Enabled = True
    End Sub
	
    Public Sub mnuEditEditorSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditEditorSelectAll.Click
        modTextEditor.TE_SelectAll(rtbEditor)
    End Sub
	
    Public Sub mnuEditorEditCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditorEditCut.Click
        modTextEditor.TE_Cut(rtbEditor)
        ' Marks unsaved edits; TextChanged does the same whenever the box is editable.
        madechanges = True
        savedchanges = False
    End Sub

    Public Sub mnuEditorEditFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditorEditFind.Click
        modFindReplaceRichText.FRRT_ShowFind(rtbEditor)
    End Sub

    Public Sub mnuEditorEditPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditorEditPaste.Click
        modTextEditor.TE_Paste(rtbEditor)
        madechanges = True
        savedchanges = False
    End Sub

    Public Sub mnuEditorEditReplace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditorEditReplace.Click
        modFindReplaceRichText.FRRT_ShowReplace(rtbEditor)
    End Sub

    Public Sub mnuEditorFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditorFileExit.Click
        Me.Close()
    End Sub

    Public Sub mnuEditorFilePrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditorFilePrint.Click
        objPrinter.Print(rtbEditor, 5, 5, 5, 5)
    End Sub

    Public Sub mnuEditorFilePrintSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditorFilePrintSetup.Click
        objPrinter.ShowPrinterDialog()
    End Sub

    Public Sub mnuEditorFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditorFileSave.Click
        ' Upper-casing the whole text matches the KeyPress handler. Setting Text can raise
        ' TextChanged and clear savedchanges, which is why savedchanges is set only after the file
        ' is written.
        rtbEditor.Text = UCase(rtbEditor.Text)
        ' When the report view is shown, the form switches to list view, saves that text and
        ' switches back, so the file is written from the list view text and not from the report.
        If mnuEditorViewReport.Checked = True Then
            mnuEditorViewList_Click(mnuEditorViewList, New System.EventArgs())
            ' Dropping ".lst" sends the save to the underlying file, and editfile keeps the
            ' shortened name for the rest of the session.
            If VB.Right(editfile, 4) = ".lst" Then
                editfile = Mid(editfile, 1, Len(editfile) - 4)
            End If

            rtbEditor.SaveFile(editfile, RichTextBoxStreamType.PlainText)
            mnuEditorViewReport_Click(mnuEditorViewReport, New System.EventArgs())

        Else
            If VB.Right(editfile, 4) = ".lst" Then
                editfile = Mid(editfile, 1, Len(editfile) - 4)
            End If
            rtbEditor.SaveFile(editfile, RichTextBoxStreamType.PlainText)
        End If
        savedchanges = True
        numofsaves = numofsaves + 1
    End Sub

    Public Sub mnuEditorFileSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditorFileSaveAs.Click
        With cdlEditorSave
            .Title = "Save File As"
            Dim tempstr As String
            ' The filter follows the last three characters of editfile; any other type keeps
            ' whatever filter the dialog already had.
            tempstr = VB.Right(editfile, 3)
            If tempstr = "OBS" Then
                .Filter = "EFBP OBS Files (*.OBS)|*.OBS"
            ElseIf tempstr = "CCC" Then
                .Filter = "EFBP Control Files (*.CCC)|*.CCC"
            ElseIf tempstr = "XYZ" Then
                .Filter = "EFBP XYZ Files (*.XYZ)|*.XYZ"
            ElseIf tempstr = "CTL" Then
                .Filter = "SDMS Control Files (*.CTL)|*.CTL"
            ElseIf tempstr = "CAL" Then
                .Filter = "SDMS CAL Files (*.CAL)|*.CAL"
            ElseIf tempstr = "EDI" Then
                .Filter = "SDMS Edited Project Files (*.EDI)|*.EDI"
            ElseIf tempstr = "ALI" Then
                .Filter = "SDMS Alignment Files (*.ALI)|*.ALI"
            End If
            .RestoreDirectory = False
            .RestoreDirectory = False
            .InitialDirectory = gsJobPath
            .FileName = ""
        End With
        ' Any error in the dialog or the save ends the routine with a message.
        On Error GoTo Done
        If cdlEditorSave.ShowDialog() = DialogResult.OK Then
            ' The chosen name is copied to cdlEditorOpen, whose FileName is then the save target.
            cdlEditorOpen.FileName = cdlEditorSave.FileName
            rtbEditor.Text = UCase(rtbEditor.Text)
            If mnuEditorViewReport.Checked = True Then
                mnuEditorViewList_Click(mnuEditorViewList, New System.EventArgs())
                rtbEditor.SaveFile(cdlEditorOpen.FileName, RichTextBoxStreamType.PlainText)
                mnuEditorViewReport_Click(mnuEditorViewReport, New System.EventArgs())
            Else
                rtbEditor.SaveFile(cdlEditorOpen.FileName, RichTextBoxStreamType.PlainText)
            End If
            ' Only a save to exactly editfile counts. Saving elsewhere leaves the flags alone, so
            ' the close still sees unsaved edits.
            If cdlEditorOpen.FileName = editfile Then
                savedchanges = True
                numofsaves = numofsaves + 1
            End If
        End If
        Exit Sub
Done:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub

    Public Sub mnuEditorUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditorUndo.Click
        ' Sends Ctrl+Z to the focused control, relying on the rich text box's own undo.
        SendKeys.Send("^z")
    End Sub
	
    Public Sub mnuEditorViewList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditorViewList.Click
        ' The guard returns when list view is already shown, so Save can call this without
        ' reloading the text.
        If mnuEditorViewList.Checked = True Then Exit Sub
        mnuEditorViewList.Checked = True
        mnuEditorViewReport.Checked = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        modSDMSFileRoutines.SDMS_ListViewUnLocked(rtbEditor, editfile)
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Public Sub mnuEditorViewReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditorViewReport.Click
        ' Same guard for report view; Save calls this to restore the report after writing the list
        ' text.
        If mnuEditorViewReport.Checked = True Then Exit Sub
        mnuEditorViewList.Checked = False
        mnuEditorViewReport.Checked = True
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        modSDMSFileRoutines.SDMS_RecordView(rtbEditor, editfile)
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Public Sub mnuEditrorEditCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditrorEditCopy.Click
        modTextEditor.TE_Copy(rtbEditor)

    End Sub

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        SendKeys.Send("^z")
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        modTextEditor.TE_Cut(rtbEditor)
        madechanges = True
        savedchanges = False
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        modTextEditor.TE_Copy(rtbEditor)

    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        modTextEditor.TE_Paste(rtbEditor)
        madechanges = True
        savedchanges = False
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        modTextEditor.TE_SelectAll(rtbEditor)
    End Sub

    Private Sub FindToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindToolStripMenuItem.Click
        modFindReplaceRichText.FRRT_ShowFind(rtbEditor)

    End Sub

    Private Sub ReplaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceToolStripMenuItem.Click
        modFindReplaceRichText.FRRT_ShowReplace(rtbEditor)
    End Sub

    Private Sub rtbEditor_KeyPress1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbEditor.KeyPress
        ' Letters are upper-cased as typed, so new text already matches the form written on save.
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    Private Sub rtbEditor_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbEditor.SelectionChanged
        Dim cursorlocation As System.Drawing.Point
        cursorlocation = New Point
        cursorlocation.X = rtbEditor.GetLineFromCharIndex(rtbEditor.SelectionStart)
        cursorlocation.Y = rtbEditor.SelectionStart - rtbEditor.GetFirstCharIndexFromLine(cursorlocation.X)

        sbrEditor.Items(0).Text = "Line Number: " & cursorlocation.X.ToString()
        sbrEditor.Items(1).Text = "Column Number: " & cursorlocation.Y.ToString()
    End Sub

    Private Sub rtbEditor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbEditor.TextChanged
        ' Text changes count as edits only while the box is editable.
        If Not rtbEditor.ReadOnly Then
            madechanges = True
                savedchanges = False
        End If
    End Sub
End Class
