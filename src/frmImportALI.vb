Option Strict Off
Option Explicit On
Friend Class frmImportALI
	Inherits System.Windows.Forms.Form
	
    Private importAlignment As Boolean
	
    Private Sub cmdImportAlignmentFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImportAlignmentFile.Click

        Dim idx As Short
        Dim exten As String

        ' Special-cased because the five-character rule below would give "*.*)" for this entry.
        If cmbImportAlignmentType.Text = "All Files (*.*)" Then
            exten = "*.*"
        Else
            idx = InStr(1, cmbImportAlignmentType.Text, "(")
            ' Takes the five characters after "(", so "SDMS PI Defined Alignment (*.ALI)" gives
            ' "*.ALI". Patterns of other lengths are cut or carry the ")".
            exten = Mid(cmbImportAlignmentType.Text, idx + 1, 5)
        End If
        cdlImportOpen.Filter = cmbImportAlignmentType.Text & "|" & exten
        cdlImportOpen.Title = "Select an Alignment File to Import"
        cdlImportOpen.FileName = Nothing
        ' Any error from the dialog ends the method silently and leaves the text box unchanged.
        On Error GoTo ErrHandler
        If cdlImportOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtImportAlignmentFile.Text = cdlImportOpen.FileName
            txtImportAlignmentFile.SelectionStart = Len(txtImportAlignmentFile.Text)
            txtImportAlignmentFile.Focus()
        End If
        Exit Sub
ErrHandler: 
	End Sub
	
    Private Sub cmdImportCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImportCancel.Click
        Me.Close()
    End Sub
	
    Private Sub cmdImportOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImportOK.Click
        Dim bImportAlignment As Boolean
        Dim strFileName As String
        Dim sDrive As String
        Dim sPath As String
        Dim sFile As String
        Dim sExten As String
        Dim sAliFile As String
        Dim sphony As String
        Dim j As Short
        Dim bStopBuildingAlignment As Boolean
        Dim importAlignment As Boolean


        sDrive = "" : sPath = "" : sFile = "" : sExten = ""
        sphony = ""
        bStopBuildingAlignment = False
        importAlignment = False

        'Check to see if we can actually access the file
        If Dir(txtImportAlignmentFile.Text) = "" Then
            ' "Alignment file does not exist."
            MsgBox("The alignment file '" & txtImportAlignmentFile.Text & "' does not exist.", MsgBoxStyle.Exclamation)
            txtImportAlignmentFile.Focus()
            Exit Sub
        End If
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' The project copy is named as the program names its own alignment files, <name>.ali, which
        ' is what the *.ali searches find where names are case-sensitive.
        CWBUtil.SplitPath(txtImportAlignmentFile.Text, sDrive, sPath, sFile, sExten)
        sAliFile = sFile & ".ali"

        'This determines if a translator is needed or not.
        'cmbAliIndex Holds the list of index numbers
        'cmbAliIndex.Items.Item(cmbImportAlignmentType.SelectedIndex) is the index number
        'that matches the selected part of the cmbImportAlignment.listindex list.
        If cmbAliIndex.Items(cmbImportAlignmentType.SelectedIndex).ToString <> "0" Then
            'Not an SDMS alignment, so try to translate it to one.
            strFileName = IMPORT_Translate(CShort(cmbAliIndex.Items(cmbImportAlignmentType.SelectedIndex)), txtImportAlignmentFile.Text)

            'Now copy the output .ali file to the project folder.
            ' first check that the file in fact did get made.
            If Dir(gsJob & strFileName) = "" Then
                ' Restored here because this exit skips the reset at the end.
                Cursor = System.Windows.Forms.Cursors.Default
                MsgBox("The foreign file format encountered an error during conversion.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            'Save the original alignment in case we need to reference it later.
            FileCopy(txtImportAlignmentFile.Text, gsJobPath & FILE_GET_Title(txtImportAlignmentFile.Text) & ".ORG")
            'Only copy if the file isn't already there.(ie: If we imported a .ali file)
            If UCase$(gsJob & strFileName) <> UCase$(gsJobPath & sAliFile) Then
                'Save the alignment to the applications Job directory.
                FileCopy(gsJob & strFileName, gsJobPath & sAliFile)
                ' The translator output is removed only after it has been copied into the project
                ' folder. If the names match, it stays as the project copy.
                Kill(gsJob & strFileName)
            End If
        Else
            'We have an SDMS alignment, need to find out where it is and copy it
            'to the project folder.
            'Save the original alignment in case we need to reference it later.
            FileCopy(txtImportAlignmentFile.Text, gsJobPath & FILE_GET_Title(txtImportAlignmentFile.Text) & ".ORG")
            ' Case-insensitive, so a file already in the project folder is not copied onto itself.
            If UCase$(txtImportAlignmentFile.Text) <> UCase$(gsJobPath & sAliFile) Then
                'The alignment file was not in the project Path.
                'Save the alignment to the project directory.
                FileCopy(txtImportAlignmentFile.Text, gsJobPath & sAliFile)
            End If
        End If

        'Show the settings form.
        bCmdCancel = False
        ' bCmdCancel was cleared just before, so only a cancel in this dialog skips compiling. The
        ' form still closes either way.
        frmHASettings.ShowDialog()
        If Not bCmdCancel Then

            'Add the alignment to the MDB.
            If chkDisplayALI.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                ' The flag passed is the opposite of the display box.
                bImportAlignment = True
            Else
                bImportAlignment = False
            End If
            'Note that we are using the name of the file being imported as the Job Name.
            CWBUtil.CompileAlignmentFiles(sAliFile, bImportAlignment, bStopBuildingAlignment)
            ReadHA(gsJobPath)
            ' CheckState is used as a number here: Checked (1) And True (-1) gives 1, which counts
            ' as True.
            If Not bStopBuildingAlignment And chkDisplayALI.CheckState Then

                ' Track the index of the new Alignment.
                CWBUtil.SplitPath(txtImportAlignmentFile.Text, sDrive, sPath, sFile, sExten)
                For j = 1 To nNumHA

                    ' The name goes into sphony, so sFile keeps the imported file's name. Only the
                    ' first case-insensitive match is marked with 2.
                    CWBUtil.SplitPath(gsHAName(j), sDrive, sPath, sphony, sExten)
                    If UCase(sFile) = UCase(sphony) Then
                        gnHADisplay(j) = 2
                        Exit For
                    End If
                Next j

                ' re-draw the plot with the new HA.
                ReDraw(0) ' redraw all plot windows with alignment.
            End If

        End If

        Cursor = System.Windows.Forms.Cursors.Default
        Me.Close()

    End Sub

    Private Sub frmImportALI_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Show_AlignmentDefaults()
        ' If this returns False, the list holds only the SDMS entry with index "0".
        If (IMPORT_GET_ImportTypes = True) Then
            IMPORT_SHOW_AlignmentTypes(cmbImportAlignmentType, cmbAliIndex)
        End If
        With cdlImportOpen
            .FilterIndex = 1
            .ShowReadOnly = False
            .InitialDirectory = theProcessorSettings.ImportFolder
        End With
    End Sub

    Private Sub Show_AlignmentDefaults()
        ' This routine checks for the .ali file in the job path
        ' and displays it if it exists.
        cmbImportAlignmentType.Items.Clear()
        ' cmbAliIndex must stay in step with this list item by item; entry 0 pairs with "0", which
        ' means no translation.
        cmbImportAlignmentType.Items.Add("SDMS PI Defined Alignment (*.ALI)")
        cmbAliIndex.Items.Clear()
        cmbAliIndex.Items.Add("0")
        ' Prefer the job's own .ALI file. Otherwise, below, start from the import folder.
        If Dir(gsJobPath & gsTempJob & ".ALI") <> "" Then
            cmbImportAlignmentType.Text = "SDMS PI Defined Alignment (*.ALI)"
            txtImportAlignmentFile.Text = gsJobPath + gsTempJob & ".ALI"
            txtImportAlignmentFile.SelectionStart = Len(txtImportAlignmentFile.Text)
        End If
        If txtImportAlignmentFile.Text = vbNullString Then
            cmbImportAlignmentType.Text = "SDMS PI Defined Alignment (*.ALI)"
            txtImportAlignmentFile.Text = theProcessorSettings.ImportFolder
            txtImportAlignmentFile.SelectionStart = Len(txtImportAlignmentFile.Text)
        End If

    End Sub

    Private Sub txtImportAlignmentFile_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtImportAlignmentFile.Leave
        On Error GoTo LeaveErr

        Dim pcptLogic As Boolean
        Dim filenumber As Short
        Dim inputline As String
        Dim drive As String = ""
        Dim path As String = ""
        Dim filename As String = ""
        Dim extension As String = ""

        ' Check that there is a filename for the alignment.
        If Len(txtImportAlignmentFile.Text) = 0 Then
            MsgBox("Must provide an Alignment Filename")
            Exit Sub
        End If

        ' get the various parts of the alignmentfile path.
        CWBUtil.SplitPath(txtImportAlignmentFile.Text, drive, path, filename, extension)
        If filename = "" Then
            MsgBox("Must provide a Filename to Import")
            Exit Sub
        End If
        ' With no folder, the drive is dropped as well, so "survey" becomes gsJobPath &
        ' "survey.ali".
        If path = "" Then
            drive = ""
            path = gsJobPath
        End If
        If extension = "" Then
            extension = ".ali"
        End If
        txtImportAlignmentFile.Text = drive & path & filename & extension

        If Dir(txtImportAlignmentFile.Text) <> "" Then
            filenumber = FreeFile()
            FileOpen(filenumber, txtImportAlignmentFile.Text, OpenMode.Input)
            pcptLogic = False
            Do While Not EOF(filenumber)

                inputline = LineInput(filenumber)
                If UCase(Mid(inputline, 1, 7)) = "TY:PCPT" Then
                    ' Once a file has been read, the user can no longer change the type.
                    cmbImportAlignmentType.Enabled = False
                    ' pcptLogic marks that either a TY:PCPT or a TY:PI line was found, not only
                    ' PCPT. Reading stops at the first such line.
                    cmbImportAlignmentType.SelectedIndex = 1
                    pcptLogic = True
                    Exit Do
                ElseIf UCase(Mid(inputline, 1, 5)) = "TY:PI" Then
                    cmbImportAlignmentType.Enabled = False
                    cmbImportAlignmentType.SelectedIndex = 0
                    pcptLogic = True
                    Exit Do
                End If
            Loop
            FileClose(filenumber)
            If pcptLogic = False Then
                ' The file is apparently neither the PI or PCPT format of ALI files.
                ' So jsut assume that anything else is an SDMS .ali
                cmbImportAlignmentType.Enabled = False
                ' Index 1 exists only if IMPORT_SHOW_AlignmentTypes added entries. Otherwise this
                ' raises and LeaveErr runs.
                cmbImportAlignmentType.SelectedIndex = 1
            End If
        End If

        Exit Sub

LeaveErr:
        FileClose(filenumber)
    End Sub

End Class
