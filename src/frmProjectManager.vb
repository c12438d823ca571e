Option Strict Off
Option Explicit On
''' <summary>
''' Project manager dialog. The tree has one root node named "Top". Its children are project folders
''' in the jobs folder, and their children are segment folders. Most handlers use that depth to tell
''' projects from segments.
''' </summary>
Friend Class frmProjectManager
     Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates the project folder under the jobs folder and a TEMP.JOB holding its name.
    ''' An existing folder or TEMP.JOB is kept as it is, so Create on an existing project only
    ''' reselects it.
    ''' </summary>
    Private Sub cmdNewProject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewProject.Click
        'Do not allow spaces in project names
        Dim TreeTop As System.Windows.Forms.TreeNode
        Dim i As Integer
        Dim pnum As Integer
        If Me.txtNewProject.Text.Length = 0 Then
            MsgBox("Please enter a new Project Name.")
            Exit Sub
        End If

        'check that the path does not exist before making the directory.
        If Dir(theProcessorSettings.JobsFolder & "\" & Me.txtNewProject.Text, FileAttribute.Directory) = "" Then
            MkDir(theProcessorSettings.JobsFolder & "\" & Me.txtNewProject.Text)
        End If

        ' The first line of TEMP.JOB is read back as the default job name when the project is
        ' opened.
        If Dir(theProcessorSettings.JobsFolder & "\" & Me.txtNewProject.Text & "\TEMP.JOB") = "" Then
            pnum = FreeFile()
            FileOpen(pnum, theProcessorSettings.JobsFolder & "\" & Me.txtNewProject.Text & "\" & "TEMP.JOB", OpenMode.Output)
            'insert project name into temp.job
            PrintLine(pnum, Me.txtNewProject.Text)
            FileClose(pnum)
        End If

        ' The tree is sorted, so the new node's position is unknown after the rebuild. It is found
        ' again by its text, compared case-sensitively.
        trvProject.Nodes.Clear()
        Call Populate_Tree(trvProject)
        trvProject.Nodes("Top").Expand()
        TreeTop = trvProject.Nodes("Top")

        For i = 0 To TreeTop.Nodes.Count - 1
            If TreeTop.Nodes(i).Text = txtNewProject.Text Then
                trvProject.SelectedNode = TreeTop.Nodes(i)
                trvProject.SelectedNode.EnsureVisible()
                Exit For
            End If
        Next i
        TreeTop = Nothing
    End Sub

    '******************************************************************************
    ' Adds a segment folder to the selected project
    '******************************************************************************
    Private Sub cmdNewSegment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewSegment.Click
        Dim parentnode As System.Windows.Forms.TreeNode
        Dim ajob As System.Windows.Forms.TreeNode
        Dim i As Integer
        Dim j As Integer
        Dim pnum As Integer
        Dim lpos As Integer
        Dim selectedName As String
        Dim Found As Boolean

        ' txtNewProject holds the project of the selected node, set on node click. An empty box
        ' means no project has been chosen.
        If txtNewProject.Text = "" Then
            MsgBox("You must select a project before you can add segments", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        lpos = trvProject.SelectedNode.Index
        ' The selected project's name is read before the tree is cleared, since the rebuild discards
        ' the selection.
        selectedName = txtNewProject.Text

        If txtNewSegment.Text.Length = 0 Then
            MsgBox("Please enter a new Segment Name.")
            Exit Sub
        End If

        If Dir(theProcessorSettings.JobsFolder & "\" & txtNewProject.Text & "\" & txtNewSegment.Text, FileAttribute.Directory) = "" Then
            MkDir(theProcessorSettings.JobsFolder & "\" & txtNewProject.Text & "\" & txtNewSegment.Text)
        End If

        'insert segment name into temp.job
        pnum = FreeFile()
        ' Like a project, the segment gets a TEMP.JOB with its name unless one already
        ' exists.
        If Dir(theProcessorSettings.JobsFolder & "\" & txtNewProject.Text & "\" & txtNewSegment.Text & "\TEMP.JOB") = "" Then
            FileOpen(pnum, theProcessorSettings.JobsFolder & "\" & txtNewProject.Text & "\" & txtNewSegment.Text & "\TEMP.JOB", OpenMode.Output)
            PrintLine(pnum, txtNewSegment.Text)
            FileClose(pnum)
        End If

        trvProject.Nodes.Clear()
        Call Populate_Tree(trvProject) 'setup the tree view and add the new item
        trvProject.Nodes("Top").Expand()
        ajob = trvProject.Nodes("Top")
        Found = False
        For i = 0 To ajob.Nodes.Count - 1
            parentnode = ajob.Nodes(i)
            For j = 0 To parentnode.Nodes.Count - 1
                If parentnode.Nodes(j).Text = txtNewSegment.Text And ajob.Nodes(i).Text = selectedName Then
                    trvProject.SelectedNode = parentnode.Nodes(j)
                    trvProject.SelectedNode.EnsureVisible()
                    Found = True
                    Exit For
                End If
            Next j
            If Found Then
                Exit For
            End If
        Next i
        ajob = Nothing
        parentnode = Nothing
        ' Clearing the box lets the next segment be typed without deleting this name.
        txtNewSegment.Text = ""
    End Sub

    ''' <summary>
    ''' Archives the selected project or segment. Paths are gathered relative to the jobs folder
    ''' into a space-separated string. The same files are also written, as full quoted paths one per
    ''' line, into a list file beside the archive. Both go to ZIP_CreateZip. Backup files, meaning
    ''' numbered extensions and temp.bak, can be left out after a single question.
    ''' </summary>
    Private Sub cmdProjectArchive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProjectArchive.Click
        Dim msgp As String
        Dim aTree As System.Windows.Forms.TreeNode
        Dim Response As Integer
        Dim chan As Short
        Dim backnum As Short
        Dim backfiles As Integer
        Dim i As Short
        Dim j As Short
        Dim selected As Boolean
        Dim ArcName As String
        Dim ListName As String
        Dim fil As String
        Dim archcommand As String
        Dim selecteddr As Short
        Dim nodenum As Short
        Dim localpath As String
        Dim selectedfiles As String

        i = 0 'answer to the backup question, 0 until asked
        selected = True 'False when backup files are left out of the archive
        backnum = 0 'channel number of backup file
        chan = 0 'File channel of archive.txt
        backfiles = 0 'variable holding number stored in backup file
        j = 0 'Counter
        selecteddr = 0 'Was a directory (Top, Project, Segment) selected?

        'Is a node selected
        If Not trvProject.SelectedNode Is Nothing Then selecteddr = 1
        'The top node cannot be archived
        If selecteddr = 0 OrElse trvProject.SelectedNode.Name = "Top" Then
            MsgBox("You must select a Project or Segment to Archive, or Cancel.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        With cdlProjManSave
            .DefaultExt = ".zip"
            .Title = "Location and Name of Archive"
            .FileName = trvProject.SelectedNode.Text & ".ZIP"

            .Filter = "Zip Files (*.ZIP)|*.zip"
            .FilterIndex = 1
            .OverwritePrompt = True 'check for a conflict with an existing archive
            .CheckPathExists = True 'ensure that the archive is saved to a valid directory
            .CheckPathExists = True 'ensure that the archive is saved to a valid file
            .InitialDirectory = theProcessorSettings.ArchiveFolder
        End With

        'Leave without archiving if the dialog is cancelled or fails
        On Error GoTo canceldlg
        If cdlProjManSave.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

        cdlProjManOpen.FileName = cdlProjManSave.FileName
        'Archive file name with full path; the list file is named after it
        ArcName = cdlProjManOpen.FileName
        ' The list file name is the archive name with ".txt" appended, e.g. "D:\Arch\P1.ZIP" gives
        ' "D:\Arch\P1.ZIP.txt".
        ListName = ArcName & ".txt"
        'Get the drive letter that contains the jobs folder and change to it
        localpath = Mid(theProcessorSettings.JobsFolder, 1, 2)
        ChDrive(localpath)
        ChDir(theProcessorSettings.JobsFolder) 'Change to directory containing jobs
        'A project is a node directly under the top node
        If trvProject.SelectedNode.Parent.Name = "Top" Then
            bIsAProject = True
        Else
            bIsAProject = False
        End If
        If bIsAProject Then
            ' selectedfiles is relative and ends in a backslash: "P1\" for a project, "P1\S1\" for
            ' a segment.
            selectedfiles = trvProject.SelectedNode.Text & "\"
            'Does this project contain segments as well?
            If trvProject.SelectedNode.GetNodeCount(False) > 0 Then
                'Yes archives the segments as well as the project files,
                'No archives only the project files
                Response = 0
                ' Response stays 0 for a segment or for a project without segments. The segment
                ' pass below therefore runs only after an explicit Yes, and No archives only the
                ' project's own files.
                Response = MsgBox("This project contains segments.  Click Yes to include the segments in the Archive, or click No to Archive only the project files.", MsgBoxStyle.YesNoCancel)
                If Response = vbCancel Then Exit Sub
            End If
        Else
            'Otherwise save only the single segment
            selectedfiles = trvProject.SelectedNode.Parent.Text & "\" & trvProject.SelectedNode.Text & "\"
        End If
        'Start with upper level files
        archcommand = "" 'initialize variable that will hold list of files to be archived
        ' The question is asked only when temp.bak exists. Afterwards i holds the answer and is no
        ' longer 0, which stops later folders from asking again.
        If Dir(selectedfiles & "TEMP.BAK", FileAttribute.Normal) <> "" Then
            i = MsgBox("Include backup files in archive?", MsgBoxStyle.YesNo, "Include Backups?")
            ' 7 is No. Declining reads the highest backup number from temp.bak into backfiles.
            ' That choice and that count then apply to every folder in this archive.
            If i = 7 Then
                selected = False
                backnum = FreeFile()
                FileOpen(backnum, selectedfiles & "TEMP.BAK", OpenMode.Input)
                Input(backnum, backfiles)
                FileClose(backnum)
            End If
        End If
        'chan is file handle for the list file
        chan = FreeFile()
        FileOpen(chan, ListName, OpenMode.Output)
        fil = Dir(selectedfiles & "*.*")
        If fil <> "" Then
            While Len(fil) > 0
                If Not selected Then
                    'Filter out backups if user decided not to include after being asked
                    For j = 1 To backfiles 'skip .1, .2, etc. extensioned backup files
                        ' Each file name is tested against the suffixes ".1" up to the count read
                        ' from temp.bak. On a match the next name is fetched and j is reset to 0,
                        ' so the loop starts again at 1 and tests the new name against every
                        ' suffix. With a count of 3, the last two characters are compared with
                        ' ".1", ".2" and ".3".
                        If Microsoft.VisualBasic.Right(fil, 1 + Len(CStr(j))) = "." & CStr(j) Then
                            fil = Dir()
                            j = 0
                        End If
                    Next j
                    ' temp.bak itself is left out along with the numbered backups.
                    If UCase(fil) = "TEMP.BAK" Then
                        fil = Dir() 'prepare to pick up the next file name that matches
                    ElseIf fil <> "" Then
                        archcommand = archcommand & selectedfiles & fil & " " 'concatenate filename to list of files for archive

                        ' Put "" around path including dirs
                        msgp = ("""") & theProcessorSettings.JobsFolder & "\" & selectedfiles & fil & """"
                        'puts the file name line into the listfile.
                        PrintLine(chan, msgp)
                        fil = Dir()
                    End If
                Else 'Backup files are included
                    archcommand = archcommand & selectedfiles & fil & " " 'concatenate filename to list of files for archive

                    ' Put "" around path including dirs
                    msgp = ("""") & theProcessorSettings.JobsFolder & "\" & selectedfiles & fil & """"
                    'puts the file name line into the listfile.
                    PrintLine(chan, msgp)
                    fil = Dir()
                End If
            End While
            'Begin archiving segments
            If Response = vbYes Then
                ' Segments are the child nodes of the project, visited first to last by index. The
                ' tree, not the disk, decides which segment folders are included.
                aTree = trvProject.SelectedNode.FirstNode
                nodenum = trvProject.SelectedNode.LastNode.Index

                'Ask about backup files if the decision has not already been made
                If i = 0 Then
                    ' If the project level had no temp.bak, the question is asked at the first
                    ' segment that has one.
                    If Dir(selectedfiles & aTree.Text & "\TEMP.BAK", FileAttribute.Normal) <> "" Then
                        i = MsgBox("Include backup files in archive?", MsgBoxStyle.YesNo, "Include Backups?")
                        If i = 7 Then
                            selected = False
                            backnum = FreeFile()
                            FileOpen(backnum, selectedfiles & aTree.Text & "\TEMP.BAK", OpenMode.Input)
                            Input(backnum, backfiles)
                            FileClose(backnum)
                        End If
                    End If
                End If

                fil = Dir(selectedfiles & aTree.Text & "\*.*")
                'Filter out backups if user decided not to include after being asked
                If fil <> "" Then
                    While Len(fil) > 0
                        If Not selected Then
                            For j = 1 To backfiles 'skip .1, .2, etc. extensioned backup files
                                If Microsoft.VisualBasic.Right(fil, 1 + Len(CStr(j))) = "." & CStr(j) Then
                                    fil = Dir()
                                    j = 0
                                End If
                            Next j
                            If UCase(fil) = "TEMP.BAK" Then
                                fil = Dir()
                            ElseIf fil <> "" Then
                                archcommand = archcommand & selectedfiles & aTree.Text & "\" & fil & " "

                                ' Put "" around path including dirs
                                msgp = ("""") & theProcessorSettings.JobsFolder & "\" & selectedfiles & aTree.Text & "\" & fil & """"
                                'puts the file name line into the listfile.
                                PrintLine(chan, msgp)
                                fil = Dir()
                            End If
                        Else 'Backup files are included
                            archcommand = archcommand & selectedfiles & aTree.Text & "\" & fil & " "

                            ' Put "" around path including dirs
                            msgp = ("""") & theProcessorSettings.JobsFolder & "\" & selectedfiles & aTree.Text & "\" & fil & """"
                            'puts the file name line into the listfile.
                            PrintLine(chan, msgp)
                            fil = Dir()
                        End If
                    End While
                End If

                'Now get files in the remaining segments of the project.
                'Only get backup file permission one time
                While aTree.Index <> nodenum
                    ' NextNode moves to the next sibling until the index of the last child is
                    ' reached.
                    aTree = aTree.NextNode
                    If i = 0 Then
                        If Dir(selectedfiles & aTree.Text & "\TEMP.BAK", FileAttribute.Normal) <> "" Then
                            i = MsgBox("Include backup files in archive?", MsgBoxStyle.YesNo, "Include Backups?")
                            If i = 7 Then
                                selected = False
                                backnum = FreeFile()
                                FileOpen(backnum, selectedfiles & aTree.Text & "\TEMP.BAK", OpenMode.Input)
                                Input(backnum, backfiles)
                                FileClose(backnum)
                            End If
                        End If
                    End If
                    fil = Dir(selectedfiles & aTree.Text & "\*.*")
                    If fil <> "" Then
                        While Len(fil) > 0
                            If Not selected Then
                                For j = 1 To backfiles 'skip .1, .2, etc. extensioned backup files
                                    If Microsoft.VisualBasic.Right(fil, 1 + Len(CStr(j))) = "." & CStr(j) Then
                                        fil = Dir()
                                        j = 0
                                    End If
                                Next j
                                If UCase(fil) = "TEMP.BAK" Then
                                    fil = Dir()
                                ElseIf fil <> "" Then
                                    archcommand = archcommand & selectedfiles & aTree.Text & "\" & fil & " "

                                    ' Put "" around path including dirs
                                    msgp = ("""") & theProcessorSettings.JobsFolder & "\" & selectedfiles & aTree.Text & "\" & fil & """"
                                    'puts the file name line into the listfile.
                                    PrintLine(chan, msgp)
                                    fil = Dir()
                                End If
                            Else 'Backup files are included
                                archcommand = archcommand & selectedfiles & aTree.Text & "\" & fil & " "

                                ' Put "" around path including dirs
                                msgp = ("""") & theProcessorSettings.JobsFolder & "\" & selectedfiles & aTree.Text & "\" & fil & """"
                                'puts the file name line into the listfile.
                                PrintLine(chan, msgp)
                                fil = Dir()
                            End If
                        End While
                    End If
                End While
            End If 'End of code to gather all segments
        Else
            ' With no files directly in the selected folder, nothing is archived, segments
            ' included, and ZIP_CreateZip is not called.
            FileClose(chan)
            Exit Sub
        End If

        FileClose(chan) 'close the file containing list of files
        chan = 0

        ' archcommand holds paths relative to the jobs folder, separated by spaces. The list file
        ' holds the same files as full quoted paths.
        ZIP_CreateZip(archcommand, ListName, ArcName)
        ' The progress bar is reset only after ZIP_CreateZip returns.
        pbarProjMan.Value = 0 'While the routine runs, the zip DLL takes care of
        'updating the progress bar
        Exit Sub
canceldlg:
        If chan <> 0 Then FileClose(chan)
        MsgBox("Unable to create the archive: " & Err.Description, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    Private Sub cmdProjectClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProjectClose.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Deletes the selected project or segment folder with everything in it, after confirmation.
    ''' The tree is then rebuilt and a node is reselected by the saved parent index.
    ''' </summary>
    Private Sub cmdProjectDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProjectDelete.Click
        Dim selecteddir As Integer
        Dim popup As Integer
        selecteddir = 0
        If Not trvProject.SelectedNode Is Nothing Then selecteddir = 1
        If selecteddir = 1 Then
            'Exit sub if top of the project tree is selected
            If trvProject.SelectedNode.Name = "Top" Then
                MsgBox("You can not delete the default folder", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                ' A node whose parent's text equals the jobs folder path is treated as a project.
                ' Any other non-top node is a segment inside its parent's folder.
                If trvProject.SelectedNode.Parent.Text = theProcessorSettings.JobsFolder Then
                    If trvProject.SelectedNode.GetNodeCount(False) > 0 Then
                        popup = MsgBox("Are you sure you want to delete the project " & trvProject.SelectedNode.Text & " and any associated segments?", MsgBoxStyle.YesNo)
                    Else
                        popup = MsgBox("Are you sure you want to delete the project " & trvProject.SelectedNode.Text & "?", MsgBoxStyle.YesNo)
                    End If
                Else
                    popup = MsgBox("Are you sure you want to delete the segment " & trvProject.SelectedNode.Text & "?", MsgBoxStyle.YesNo)
                End If
                ' 7 is No.
                If popup = 7 Then
                    Exit Sub
                End If
                ChDir(theProcessorSettings.JobsFolder)
                Dim ck As Integer
                ' The parent index is saved before the tree is cleared, because the nodes are
                ' discarded. After the rebuild, the node at that index under the top node is
                ' selected. When a project was deleted this is the first project.
                ck = trvProject.SelectedNode.Parent.Index
                If trvProject.SelectedNode.Parent.Text = theProcessorSettings.JobsFolder Then
                    ' Only ZIP files directly in the folder trigger the extra prompt.
                    If Dir(theProcessorSettings.JobsFolder & "\" & trvProject.SelectedNode.Text & "\*.ZIP") <> "" Then
                        popup = MsgBox("It appears that an archive may exist in this project.  Continue Delete?", MsgBoxStyle.YesNo)
                        If popup = 7 Then Exit Sub
                        Dir(theProcessorSettings.JobsFolder)
                    End If
                    Dim fso As New Scripting.FileSystemObject
                    Try

                        ' With force set to False, read-only files are not removed and raise an
                        ' error. The error is caught and reported here, and the tree is left as it
                        ' was.
                        fso.DeleteFolder(theProcessorSettings.JobsFolder & "\" & trvProject.SelectedNode.Text, False)
                    Catch ex As Exception
                        MsgBox("Error deleting project - Make sure you do not have a window open in the directory.      ")
                        Exit Sub
                    End Try
                Else
                    If Dir(theProcessorSettings.JobsFolder & "\" & trvProject.SelectedNode.Parent.Text & "\" & trvProject.SelectedNode.Text & "\*.ZIP") <> "" Then
                        popup = MsgBox("It appears that an archive may exist in this segment.  Continue Delete?", MsgBoxStyle.YesNo)
                        If popup = 7 Then Exit Sub
                        Dir(theProcessorSettings.JobsFolder)
                    End If
                    Dim fso As New Scripting.FileSystemObject
                    Try
                        fso.DeleteFolder(theProcessorSettings.JobsFolder & "\" & trvProject.SelectedNode.Parent.Text & "\" & trvProject.SelectedNode.Text, False)
                    Catch ex As Exception
                        MsgBox("Error deleting segment - Make sure you do not have a window open in the directory.      ")
                        Exit Sub
                    End Try
                End If
                trvProject.SelectedNode = Nothing
                trvProject.Nodes.Clear()
                Call Populate_Tree(trvProject)
                trvProject.Nodes("Top").Expand()
                If trvProject.Nodes("Top").Nodes.Count > ck Then
                    trvProject.SelectedNode = trvProject.TopNode.Nodes(ck)
                    trvProject.SelectedNode.EnsureVisible()
                    trvProject.SelectedNode.Expand()
                Else
                    pbarProjMan.Value = 0
                    trvProject.Select()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes numbered backup files in the selected folder. temp.bak holds the highest backup
    ''' number N. Every file with extension .1 up to .N is removed, then temp.bak itself.
    ''' </summary>
    Private Sub cmdProjectDeleteBackup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProjectDeleteBackup.Click
        Dim selecteddir, popup As Short
        Dim infodir, job As String
        Dim backnum, backfiles, j, thecount As Short
        Dim bak As Boolean

        bak = False 'variable used to set that ok to proceed business
        Dim backtest As String 'Dir function of backup file returns
        selecteddir = 0 'Was project or segment selected
        popup = 0 'Did user affirm erase backup files?
        backnum = 0 'file number for opened backup file
        backfiles = 0 'Number found in backup file
        j = 0 'Counter
        job = vbNullString

        If Not trvProject.SelectedNode Is Nothing Then selecteddir = 1
        If selecteddir = 0 OrElse trvProject.SelectedNode.Name = "Top" Then
            MsgBox("You must select a Project or Segment to Purge.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        'Check to see if current path is project or segment level
        If trvProject.SelectedNode.Parent.Text = theProcessorSettings.JobsFolder Then
            infodir = theProcessorSettings.JobsFolder & "\" & trvProject.SelectedNode.Text & "\"
        Else
            infodir = theProcessorSettings.JobsFolder & "\" & trvProject.SelectedNode.Parent.Text & "\" & trvProject.SelectedNode.Text & "\"
        End If

        'See if backups exist.  Do nothing if not
        If Dir(infodir & "TEMP.BAK", FileAttribute.Normal) = "" Then
            MsgBox("No backup files exist.", MsgBoxStyle.Information, "No Files")
            Exit Sub
        End If

        'Otherwise ask if backup files should be purged
        popup = MsgBox("Are you sure you want to delete all backed up files?", MsgBoxStyle.YesNo, "Delete Files?")
        If popup = 7 Then
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        backnum = FreeFile()
        FileOpen(backnum, infodir & "TEMP.BAK", OpenMode.Input)
        Input(backnum, backfiles)
        FileClose(backnum)

        'Now delete backup files
        For j = 1 To backfiles
            ' Kill raises an error when a wildcard matches nothing, so each pattern is checked
            ' with Dir first. With N = 3 the patterns are "*.1", "*.2" and "*.3".
            If Dir(infodir & "*." & CStr(j), FileAttribute.Normal) <> "" Then
                Kill(infodir & "*." & CStr(j))
            End If
        Next j
        If Dir(infodir & "TEMP.BAK", FileAttribute.Normal) <> "" Then
            Kill(infodir & "TEMP.BAK")
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdProjectOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProjectOpen.Click
        'Change dir to jobs folder and change to the project directory to read in
        'the default job (job folder name) file
        Dim selecteditem As Integer
        Dim grnum As Integer
        Dim seenum As Integer

        Dim C As Integer
        Dim j As Integer
        Dim Line As String
        Dim localpath As String

        selecteditem = 0
        If Not trvProject.SelectedNode Is Nothing Then selecteditem = 1
        If selecteditem = 0 Then
            MsgBox("You must select a Project to Open, or Cancel.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        'The top node cannot be opened
        If trvProject.SelectedNode.Name = "Top" Then
            MsgBox("You must select a Project to Open, or Cancel.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        If trvProject.SelectedNode.Parent.Name = "Top" Then
            bIsAProject = True
        Else
            bIsAProject = False
        End If
        ' From here to the end any runtime error is ignored and the next statement runs. A missing
        ' or unreadable file, or a failing read routine, does not stop the open.
        On Error Resume Next
        gsTempJob = trvProject.SelectedNode.Text
        If bIsAProject Then
            gsJobPath = theProcessorSettings.JobsFolder & "\" & gsTempJob & "\"
            gsJob = gsJobPath & gsTempJob
            gsJobParentPath = theProcessorSettings.JobsFolder
        Else
            gsJobPath = theProcessorSettings.JobsFolder & "\" & trvProject.SelectedNode.Parent.Text & "\" & gsTempJob & "\"
            gsJob = gsJobPath & gsTempJob
            gsJobParentPath = theProcessorSettings.JobsFolder & "\" & trvProject.SelectedNode.Parent.Text
        End If
        ' The first two characters of the jobs folder are taken as the drive, e.g. "D:\Jobs" gives
        ' "D:". ChDir alone does not switch drives, so ChDrive must run first for the relative
        ' file names below to resolve inside gsJobPath. Where the file system has drives, the jobs
        ' folder must therefore begin with a drive letter and colon.
        localpath = Mid$(theProcessorSettings.JobsFolder, 1, 2)
        ChDrive(localpath)
        ChDir(gsJobPath)

        'The temp.job file holds the default job name.  It is written when a project
        'or segment is created, so this is a double check: create it if it is missing,
        'otherwise read the default job name from it.
        If Dir("TEMP.JOB") = "" Then
            'create the temp.job file

            FileOpen(1, "TEMP.JOB", OpenMode.Output)
            PrintLine(1, gsTempJob)
            FileClose(1)
        Else
            'Open the default job (name of the containing folder)
            grnum = FreeFile()
            FileOpen(grnum, "TEMP.JOB", OpenMode.Input)
            ' gsJob is replaced by the bare name stored in temp.job, which resolves against the
            ' current directory set above. When temp.job had to be created, gsJob keeps the full
            ' path built earlier.
            gsJob = LineInput(grnum)
            FileClose(grnum)
        End If

        View.Text = ("SDMS Processor ") & gsJobPath
        'enable/disable menu items for an open project
        View.mnuProjectClose.Enabled = True
        View.mnuFileImportSDMS.Enabled = True
        View.mnuFileImportFromXML.Enabled = True
        View.mnuFileExport.Enabled = True
        View.mnuFileHAReport.Enabled = True
        View.mnuToolsReports.Enabled = True
        View.mnuToolsFiles.Enabled = True
        View.mnuProjectPrint.Enabled = True
        View.mnuWindow.Enabled = True
        View.mnuProjectManager.Enabled = False
        View.mnuEdit.Enabled = True
        View.mnuRun.Enabled = True
        View.mnuView.Enabled = True
        View.mnuTools.Enabled = True
        View.mnuOptionsRedundant.Enabled = True
        View.mnuOptionsControl.Enabled = True
        View.mnuOptionsID.Enabled = True

        'Only read in data if there is an obs file in the folder just loaded.
        If Dir(gsJob & ".OBS") <> "" Then
            If Dir(gsJob & ".XYZ") <> "" Then Call ReadXYZ(gsJob)
            ' With no .COR file, the LSA coordinates are the fallback. With neither file only a
            ' message is shown, and the observations are still read below.
            If Dir(gsJob & ".COR") = "" Then
                If Dir(gsJob & ".LSA") = "" Then
                    MsgBox("No Adjusted Control Coordinates (.COR) or Redundant Horizontal Measurement File (LSA) found.  No redundant data can be displayed.", MsgBoxStyle.Information)
                Else
                    MsgBox("Viewing LSA coordinates" & vbCrLf & "Your graphic may appear distorted", MsgBoxStyle.Information)
                    Module1.Read_lsa_coords()
                    Call ReadCTRL(gsJob)
                    'reads in the suffix datum lines
                    Call ReadLinesLSA(gsJob)
                End If
            Else
                Call ReadCor(gsJob)
                If Dir(gsJob & ".LSA") <> "" Then
                    Call ReadCTRL(gsJob)
                    Call ReadLinesLSA(gsJob)
                Else
                    MsgBox("LSA file not found", MsgBoxStyle.Exclamation)
                End If
            End If

            If Dir(gsJob & ".OBS") <> "" Then Call ReadOBS(gsJob)
            ' Without any horizontal positions the manager closes here. The rest of the setup is
            ' skipped, including ReadHA and the view settings.
            If nPts = 0 Then
                MsgBox("No horizontal positions can be found, graphics not available.", MsgBoxStyle.Information)
                Me.Close()
                Exit Sub
            End If

        End If
        ' This runs for every opened job, whether or not an .OBS file was found.
        ReadHA(gsJobPath)
        'show the current job in the status bar
        View.StatusBar1.Items(1).Text = gsTempJob

        'Read in the view settings (.SEE) file; without one the defaults remain.
        'The point color starts unset and is made black below if no value is read.
        theCurrentSettings.CurrentPointColor = -1
        gnGraphicEditsSaved = 0
        'Version "3" marks a view file with the full set of settings
        gProcessorVersion = "3"

        ' The view file is found by the job name, as Close writes it.
        If Dir(gsJob & ".SEE") <> "" Then
            seenum = FreeFile()
            'Read the saved view configurations
            FileOpen(seenum, gsJob & ".SEE", OpenMode.Input)
            C = 0
            Do
                ' The view file has a fixed layout: four saved views of 14 lines each, read as
                ' numbers into SavedView(0 to 3, 1 to 14). The first 56 lines are always read
                ' before any optional value.
                For j = 1 To 14
                    Line = LineInput(seenum)
                    SavedView(C, j) = Val(Line)
                Next j
                C = C + 1
            Loop Until C > 3
            ' The remaining values are optional and are read in this fixed order, each only while
            ' lines remain: point color, line style, line weight, symbol, point size, font, chain
            ' color, text color, text size, then the saved-edits flag. A short file leaves the
            ' later settings as they were before.
            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                theCurrentSettings.CurrentPointColor = Val(Line)
            End If
            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                theCurrentSettings.CurrentLineStyle = Val(Line)
            End If
            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                theCurrentSettings.CurrentLineWeight = Val(Line)
            End If
            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                theCurrentSettings.CurrentSymbol = Val(Line)
            End If
            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                theCurrentSettings.CurrentPointSize = Val(Line)
            End If
            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                theCurrentSettings.CurrentFont = Line
            End If
            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                theCurrentSettings.CurrentChainColor = Val(Line)
            End If

            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                theCurrentSettings.CurrentTextColor = Val(Line)
            End If

            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                theCurrentSettings.CurrentTextSize = Val(Line)
            End If
            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                gnGraphicEditsSaved = Val(Line)
            End If

            'A view file without the following values is treated as version "2"
            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                gPointMult = Val(Line)
            End If
            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                gTextMult = Val(Line)
            End If
            If Not EOF(seenum) Then
                Line = LineInput(seenum)
                gVertEx = Val(Line)
            End If
            If Not EOF(seenum) Then
                ' The display mode is the last value. When it is absent the file is marked as
                ' version "2", even if some of the three values before it were read.
                Line = LineInput(seenum)
                gDisplayViewMode = Val(Line)
            Else
                gProcessorVersion = "2"
            End If
            FileClose(seenum)

            ' The first saved view also carries display flags. Entries 5 and 7 set the Control and
            ' Lsa toolbar buttons, and 6 and 8 the matching menu checks. Any nonzero value means
            ' checked.
            CType(View.tbrTool.Items("Control"), System.Windows.Forms.ToolStripButton).Checked = (SavedView(0, 5) <> 0)
            View.mnuOptionsControl.Checked = (SavedView(0, 6) <> 0)
            CType(View.tbrTool.Items("Lsa"), System.Windows.Forms.ToolStripButton).Checked = (SavedView(0, 7) <> 0)
            View.mnuOptionsRedundant.Checked = (SavedView(0, 8) <> 0)

        End If ' close out view.see if exists

        'scrub the settings so the drawing code gets valid values.
        If CDbl(theCurrentSettings.CurrentPointColor) < 0 Then
            ' The OLE value of black is 0, so a point color left at -1 because nothing was read
            ' becomes "0". Color values are held as text and compared through CDbl.
            theCurrentSettings.CurrentPointColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black).ToString()
        End If
        ' Out-of-range values fall back to defaults. The allowed ranges are line style 0 to 5,
        ' line weight 1 to 8, symbol 1 to 8, font 1 to 3, both multipliers 1 to 10, and vertical
        ' exaggeration above 0 up to 99.
        If theCurrentSettings.CurrentLineStyle < 0 Or theCurrentSettings.CurrentLineStyle > 5 Then
            theCurrentSettings.CurrentLineStyle = 0
        End If
        If theCurrentSettings.CurrentLineWeight < 1 Or theCurrentSettings.CurrentLineWeight > 8 Then
            theCurrentSettings.CurrentLineWeight = 1
        End If
        If theCurrentSettings.CurrentSymbol < 1 Or theCurrentSettings.CurrentSymbol > 8 Then
            theCurrentSettings.CurrentSymbol = 1
        End If
        If theCurrentSettings.CurrentPointSize <= 0.0 Then
            theCurrentSettings.CurrentPointSize = 1
        End If
        If theCurrentSettings.CurrentFont < 1 Or theCurrentSettings.CurrentFont > 3 Then
            theCurrentSettings.CurrentFont = 1
        End If
        If CDbl(theCurrentSettings.CurrentChainColor) < 0 Then
            theCurrentSettings.CurrentChainColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black).ToString()
        End If
        If CDbl(theCurrentSettings.CurrentTextColor) < 0 Then
            theCurrentSettings.CurrentTextColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black).ToString()
        End If
        If theCurrentSettings.CurrentTextSize < 1.0 Then
            theCurrentSettings.CurrentTextSize = 1
        End If
        If gPointMult < 1 Or gPointMult > 10 Then
            gPointMult = 1
        End If
        If gTextMult < 1 Or gTextMult > 10 Then
            gTextMult = 1
        End If
        If gVertEx <= 0.0# Or gVertEx > 99 Then
            gVertEx = 1.0#
        End If

        'Display view mode  0 = landscape 1 = portrait
        If gDisplayViewMode <> 0 And gDisplayViewMode <> 1 Then
            gDisplayViewMode = 0
        End If

        ' A saved-edits flag of 1 read from the view file disables the Edit menu. Any other value
        ' enables it, including the 0 set before reading.
        If gnGraphicEditsSaved = 1 Then
            View.DisableEditMenu()
        Else
            View.EnableEditMenu()
        End If

        'Check for the sdmsfeat.ini file in the current program directory
        sSDMSFileName = My.Application.Info.DirectoryPath & "\sdmsfeat.ini"
        ' The feature table header is written only when sdmsfeat.ini is missing from the program
        ' directory. It is written before UpdateFeatureAttributes runs.
        If Dir(sSDMSFileName) = "" Then Me.WriteSDMSHeader()

        'Call procedure to update changes to SDMS code in the feature table
        UpdateFeatureAttributes()

        'set to not save XYZ and OBS files by default
        gbSaveXYZFile = False
        gbSaveOBSFile = False
        ClearUndoList()

        '-1 marks the current profile numbers as not yet set
        theCurrentPointAlphaProfile = -1
        theCurrentChainAlphaProfile = -1

        'reload the display list
        readDisplayList()
        'open one draw window if none is open
        If View.Item(1) Is Nothing And View.Item(2) Is Nothing And View.Item(3) Is Nothing And View.Item(4) Is Nothing Then
            ' A draw window is opened only when all four window slots are empty.
            View.OpenDrawWin(1, True)
        End If
        Me.Close()
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Extracts a chosen ZIP into the jobs folder, then rebuilds the tree so extracted projects
    ''' appear.
    ''' </summary>
    Private Sub cmdProjectUnarchive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProjectUnarchive.Click
        Dim infodir, arcv As String 'File pathway and archive file returned from the dialog
        With cdlProjManOpen
            .Title = "Select An Archive To Extract"
            .FileName = "" 'allow filter options to be seen
            .FilterIndex = 1
            .Filter = "Zip Files (*.ZIP)|*.zip"
            .ShowReadOnly = False
            .InitialDirectory = theProcessorSettings.ArchiveFolder
        End With
        'the dialog returns the archive name; leave if it is cancelled
        On Error GoTo cancelunzip
        If cdlProjManOpen.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        cdlProjManSave.FileName = cdlProjManOpen.FileName
        ' After the dialog, errors during extraction are ignored and the tree is still rebuilt.
        On Error Resume Next
        arcv = cdlProjManOpen.FileName
        infodir = theProcessorSettings.JobsFolder 'extract into the jobs folder
        'Display extraction of files
        modUnZipDynazip.UNZIP_ExtractZip(arcv, infodir)
        pbarProjMan.Value = 0
        trvProject.Nodes.Clear()
        Populate_Tree(trvProject)
        Exit Sub
cancelunzip:
        Exit Sub

    End Sub

    Private Sub frmProjectManager_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim fso As New Scripting.FileSystemObject

        ' Without an existing jobs folder the form closes before the tree is built. Return stops
        ' the rest of Load.
        If Not fso.FolderExists(theProcessorSettings.JobsFolder) Then
            MsgBox("Unable to Open Jobs Folder: " & theProcessorSettings.JobsFolder & ".  Please reset to valid path.")
            Me.Close()
            Return
        End If

        Populate_Tree(trvProject)
        trvProject.Nodes("Top").Expand()
        pbarProjMan.Value = 0
        trvProject.Select()
        ' The segment panel stays disabled until a project is selected or a project name is typed.
        Me.fraNewSegment.Enabled = False
        txtNewSegment.Enabled = False
        cmdNewSegment.Enabled = False
    End Sub


    Private Sub trvProject_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles trvProject.DoubleClick
        ' Only nodes without children are opened. A node with children is left to the tree's own
        ' expand and collapse.
        If trvProject.SelectedNode.GetNodeCount(False) > 0 Then
        Else
            Call cmdProjectOpen.PerformClick()
        End If

    End Sub

    Private Sub trvProject_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles trvProject.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        ' 46 is the Delete key code, so Delete in the tree runs the same confirmation and delete
        ' as the button.
        If KeyCode = 46 Then
            Call cmdProjectDelete.PerformClick()
        End If
    End Sub

    Private Sub trvProject_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvProject.NodeMouseClick
        Dim Node As System.Windows.Forms.TreeNode
        Node = eventArgs.Node
        ' A project or segment name with a space is rejected here. The handler exits before the
        ' text box and segment panel are updated.
        If Not Node.Parent Is Nothing Then
            Dim i As Integer
            For i = 1 To Len(Node.Text)
                temp = Mid$(Node.Text, i, 1)
                If temp = " " Then
                    MsgBox("This is an invalid Project.  Project and Project Segments names can not contain spaces", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Next
        End If

        ' Only the top node is matched by name. Other nodes reach the "" case only when their Name
        ' is empty.
        Select Case Node.Name
            Case "Top"
                txtNewProject.Text = ""
                Me.fraNewSegment.Enabled = False
                txtNewSegment.Enabled = False
                cmdNewSegment.Enabled = False
            Case ""
                'project selected
                If Node.Parent.Name = "Top" Then
                    txtNewProject.Text = Node.Text
                    Me.fraNewSegment.Enabled = True
                    txtNewSegment.Enabled = True
                    cmdNewSegment.Enabled = True
                Else
                    'segment selected: use its project
                    txtNewProject.Text = Node.Parent.Text
                    Me.fraNewSegment.Enabled = True
                    txtNewSegment.Enabled = True
                    cmdNewSegment.Enabled = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' The segment panel follows the project box. It is enabled whenever the box holds any text,
    ''' including a name typed but not yet created.
    ''' </summary>
    Private Sub txtNewProject_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNewProject.TextChanged
        If txtNewProject.Text = "" Then
            Me.fraNewSegment.Enabled = False
            txtNewSegment.Enabled = False
            cmdNewSegment.Enabled = False
        Else
            Me.fraNewSegment.Enabled = True
            txtNewSegment.Enabled = True
            cmdNewSegment.Enabled = True
        End If
    End Sub

    Private Sub txtNewProject_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNewProject.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' 32 is a space. Setting KeyChar to Chr(0) and Handled keeps the character out of the box.
        ' MaxLength separately limits the name to 8 characters.
        If KeyAscii = 32 Then
            MsgBox("Project names can not contain spaces", MsgBoxStyle.Exclamation)
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub txtNewSegment_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNewSegment.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Same rule as for project names.
        If KeyAscii = 32 Then
            MsgBox("Segment Names can not contain spaces", MsgBoxStyle.Exclamation)
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes only the comment header of a new feature table. Every line starts with a semicolon,
    ''' the INI comment marker, so the file has no sections yet.
    ''' </summary>
    Sub WriteSDMSHeader()
        Dim pnum As Short
        pnum = FreeFile()
        FileOpen(pnum, sSDMSFileName, OpenMode.Output)
        PrintLine(pnum, "; SDMS feature table (SDMSFeat.ini)")
        PrintLine(pnum, ";")
        PrintLine(pnum, "; semi-colon indicates a comment")
        PrintLine(pnum, ";")
        PrintLine(pnum, "; This table contains information necessary for feature code operations ")
        PrintLine(pnum, "; within the SDMS Processor. It is in standard Windows INI file format. Each")
        PrintLine(pnum, "; section within the file contains feature code information for SDMS Points")
        PrintLine(pnum, "; and Chains. The format for Point and Chain features contains only the information")
        PrintLine(pnum, "; required for that feature type. The format is as follows:")
        PrintLine(pnum, ";")
        PrintLine(pnum, "; ***** SDMS Point Features Format ***** ")
        PrintLine(pnum, "; ")
        PrintLine(pnum, "; [{feature code name} P]     1-8 characters for name")
        PrintLine(pnum, "; LongDescription={value}     0 to 80 characters")
        PrintLine(pnum, "; UseCurrentSettings={value}      NO,YES")
        PrintLine(pnum, "; FeatureCodeClass={value}        F(eature),G(round)")
        PrintLine(pnum, "; PointSymbology={value}      0-7")
        PrintLine(pnum, "; PointColor={value}          0-255")
        PrintLine(pnum, "; PointSymbolSize={value}             minimum point symbol size")
        PrintLine(pnum, "; Font={value}                1-8")
        PrintLine(pnum, "; FontColor={value}           0-255")
        PrintLine(pnum, "; FontPointSize={value}       minimum font point size")
        PrintLine(pnum, ";")
        PrintLine(pnum, "; ***** SDMS Chain Features Format ***** ")
        PrintLine(pnum, "; ")
        PrintLine(pnum, "; [{feature code name} C]     1-8 characters for name")
        PrintLine(pnum, "; LongDescription={value}     0 to 80 characters")
        PrintLine(pnum, "; UseCurrentSettings={value}      NO,YES")
        PrintLine(pnum, "; FeatureCodeClass={value}        F(eature),G(round)")
        PrintLine(pnum, "; ChainColor={value}          0-255")
        PrintLine(pnum, "; ChainLineWeight={value}     0-15")
        PrintLine(pnum, "; ChainLineStyle={value}      0-7")
        PrintLine(pnum, ";")
        PrintLine(pnum, "; *******************************")
        PrintLine(pnum, "; ***** SDMS Features *****")
        PrintLine(pnum, "; *******************************")
        PrintLine(pnum, "")
        FileClose(pnum)
    End Sub


End Class
