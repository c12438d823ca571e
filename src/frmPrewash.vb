' A dialog that collects a survey file to verify plus a translation/filter file, a tags help file
' or both, checks that they exist, runs RAY_Prewash on them and shows the resulting wash.out if
' one appears. The two config paths live in form fields, but the user edits them through one
' shared textbox. Whichever radio button is checked decides which field the textbox shows and
' which field its edits write back to. The combo box sets the mode, and in a single-file mode it
' blanks the unused path so that RAY_Prewash receives an empty string for it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmPrewash
	Inherits System.Windows.Forms.Form
	'DEFINITION--------------------------------------------------------------------------------------------
	Dim thePrewashFile As String
	Dim theTagsHelpFile As String
	
	'EVENTS------------------------------------------------------------------------------------------------

    Private Sub cmbPrewashType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPrewashType.SelectedIndexChanged

        ' Each branch sets the radio button before it touches the paths, so the textbox refresh
        ' that follows writes into the right field. The combined mode refills any path that an
        ' earlier single-file mode blanked, but leaves the textbox and the checked button as they
        ' were.
        Select Case cmbPrewashType.Text
            Case "Translation/Filter File Only"
                optPrewashTRNFile.Checked = True
                optPrewashTRNFile.Enabled = True
                optPrewashHLPFile.Enabled = False
                theTagsHelpFile = ""

                ' Refilling from the settings means that switching back restores the default path,
                ' not a path the user typed before a mode switch cleared it.
                If thePrewashFile = "" Then thePrewashFile = theProcessorSettings.PrewashFile
                txtPrewashConfig.Text = thePrewashFile
            Case "SDMS Tags.Hlp File Only"
                optPrewashHLPFile.Checked = True
                optPrewashTRNFile.Enabled = False
                optPrewashHLPFile.Enabled = True
                thePrewashFile = ""

                If theTagsHelpFile = "" Then theTagsHelpFile = theProcessorSettings.TagsHelpFile
                txtPrewashConfig.Text = theTagsHelpFile
            Case "Translation/Filter File and SDMS Tags.Hlp File"
                optPrewashTRNFile.Enabled = True
                optPrewashHLPFile.Enabled = True
                If theTagsHelpFile = "" Then theTagsHelpFile = theProcessorSettings.TagsHelpFile
                If thePrewashFile = "" Then thePrewashFile = theProcessorSettings.PrewashFile
        End Select
    End Sub
	
    Private Sub cmdPrewashCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrewashCancel.Click
        Me.Close()
    End Sub
	
    ''' <summary>
    ''' The dialog's title and filter follow the checked radio button. The chosen name lands in the
    ''' textbox, and its TextChanged handler stores it in the matching field.
    ''' </summary>
    Private Sub cmdPrewashConfigBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrewashConfigBrowse.Click
        With cdlPrewashOpen
            .FileName = vbNullString
            .FilterIndex = 1
            .ShowReadOnly = False
            .InitialDirectory = theProcessorSettings.ImportFolder
        End With

        If optPrewashTRNFile.Checked = True Then
            cdlPrewashOpen.Title = "Select Translation/Filter File"
            cdlPrewashOpen.Filter = "Translation/Filter Files (*.TRN)|*.trn"
        Else
            cdlPrewashOpen.Title = "Select Tags Help File"
            cdlPrewashOpen.Filter = "Tags Help Files (*.HLP)|*.hlp"
        End If

        ' Any error while the dialog is shown jumps to the label and quietly ends the handler. A
        ' normal pick also falls through to that same Exit Sub.
        On Error GoTo LocalErrHandler
        With cdlPrewashOpen
            If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

            txtPrewashConfig.Text = .FileName
            ' Moves the caret to the end so the file name at the tail of a long path stays
            ' visible.
            txtPrewashConfig.SelectionStart = Len(txtPrewashConfig.Text)
        End With

LocalErrHandler:
        Exit Sub
    End Sub
	
    Private Sub cmdPrewashConfigEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrewashConfigEdit.Click
        ' Opens an editor owned by this form on whatever path the textbox currently holds, using
        ' the file type of the checked button.
        Dim frmTE As New frmTextEditor
        frmTE.Show(Me)

        If optPrewashTRNFile.Checked = True Then
            frmTE.Show_TextEditor(txtPrewashConfig.Text, "Translation/Filter Files (*.TRN)", frmTextEditor.TEMode.TE_EditMode)
        Else
            frmTE.Show_TextEditor(txtPrewashConfig.Text, "SDMS Tags Help Files (*.HLP)", frmTextEditor.TEMode.TE_EditMode)
        End If
    End Sub
	
    Private Sub cmdPrewashConfigNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrewashConfigNew.Click
        Dim frmTE As New frmTextEditor
        frmTE.Show(Me)

        If optPrewashTRNFile.Checked = True Then
            frmTE.Show_New("Translation/Filter Files (*.TRN)")
        Else
            frmTE.Show_New("SDMS Tags Help Files (*.HLP)")
        End If
    End Sub
	
    Private Sub cmdPrewashInputBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrewashInputBrowse.Click
        Dim File_to_Wash As String

        With cdlPrewashOpen
            .Title = "Select File to Verify"
            .FileName = vbNullString
            .FilterIndex = 1
            ' FilterIndex 1 preselects the first entry here, the project files.
            .Filter = "SDMS Project Files (*.PRJ)|*.prj|SDMS Edited Project Files (*.EDI)|*.edi|SDMS Calculated Files (*.CAL)|*.cal|SDMS Points and Chains Files (*.PAC)|*.pac"
            .ShowReadOnly = False
            .InitialDirectory = theProcessorSettings.ImportFolder
        End With

        On Error GoTo LocalErrHandler
        With cdlPrewashOpen
            If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

            txtPrewashInput.Text = .FileName
            txtPrewashInput.SelectionStart = Len(txtPrewashInput.Text)
        End With

LocalErrHandler:
        Exit Sub
    End Sub
	
    Private Sub cmdPrewashOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrewashOK.Click
        Dim frmTE As New frmTextEditor


        ' Validation stops at the first failure, shows a message and moves the focus. Config files
        ' are checked only when the mode text names them and the path is not empty, so an empty
        ' path is never tested for existence. The combined mode's text contains both phrases, so
        ' both files get checked.
        If txtPrewashInput.Text = "" Then
            MsgBox("Please enter a valid file name to verify.")
            txtPrewashInput.Focus()
            'UPGRADE_WARNING: Dir has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
        ElseIf Dir(txtPrewashInput.Text, FileAttribute.Normal) = "" Then
            MsgBox("The file you selected to verify does not exist.", MsgBoxStyle.Exclamation)
            txtPrewashInput.Focus()
            'UPGRADE_WARNING: Dir has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
        ElseIf InStr(cmbPrewashType.Text, "Translation/Filter File") <> 0 AndAlso thePrewashFile <> "" AndAlso Dir(thePrewashFile, FileAttribute.Normal) = "" Then
            MsgBox("The Transltion/Filter File you selected does not exist.", MsgBoxStyle.Exclamation)
            ' Checking this button swaps the textbox to the missing translation file, so the user
            ' can correct it at once.
            optPrewashTRNFile.Checked = True
            txtPrewashConfig.Focus()
            'UPGRADE_WARNING: Dir has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
        ElseIf InStr(cmbPrewashType.Text, "SDMS Tags.Hlp File") <> 0 AndAlso theTagsHelpFile <> "" AndAlso Dir(theTagsHelpFile, FileAttribute.Normal) = "" Then
            MsgBox("The Tags Help File you selected does not exist.", MsgBoxStyle.Exclamation)
            optPrewashHLPFile.Checked = True
            txtPrewashConfig.Focus()
        Else
            ' With no job path set yet, the folder of the input file becomes the job path, and
            ' that global persists after this dialog closes.
            If (gsJobPath = "") Then gsJobPath = FILE_GET_Directory(txtPrewashInput.Text)

            ' The wait cursor is shown only for the duration of the prewash call.
            Cursor = Cursors.WaitCursor
            RAY_Prewash(txtPrewashInput.Text, thePrewashFile, theTagsHelpFile, My.Application.Info.DirectoryPath, gsJobPath, View.GET_xConsole(), View.GET_yConsole())
            Cursor = Cursors.Default

            'UPGRADE_WARNING: Dir has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
            If Dir(gsJobPath & "\wash.out", FileAttribute.Normal) <> "" Then
                ' The output is shown in display mode, only when the check above found it.
                frmTE.Show(Me)
                frmTE.Show_TextEditor(gsJobPath & "wash.out", "Out File (*.OUT)", frmTextEditor.TEMode.TE_DisplayMode)
            End If
        End If
    End Sub
	
    ''' <summary>
    ''' The four checks run in sequence and each match overwrites the one before, so the last
    ''' extension found wins. For example, if job.CAL and job.PRJ both exist, the textbox ends up
    ''' holding job.PRJ.
    ''' </summary>
    Private Sub frmPrewash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'UPGRADE_WARNING: Dir has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'

        If Dir(gsJobPath & gsTempJob & ".PAC", FileAttribute.Normal) <> "" Then
            txtPrewashInput.Text = gsJobPath & gsTempJob & ".PAC"
        End If
        'UPGRADE_WARNING: Dir has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
        If Dir(gsJobPath & gsTempJob & ".CAL", FileAttribute.Normal) <> "" Then
            txtPrewashInput.Text = gsJobPath & gsTempJob & ".CAL"
        End If
        'UPGRADE_WARNING: Dir has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
        If Dir(gsJobPath & gsTempJob & ".EDI", FileAttribute.Normal) <> "" Then
            txtPrewashInput.Text = gsJobPath & gsTempJob & ".EDI"
        End If
        'UPGRADE_WARNING: Dir has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
        If Dir(gsJobPath & gsTempJob & ".PRJ", FileAttribute.Normal) <> "" Then
            txtPrewashInput.Text = gsJobPath & gsTempJob & ".PRJ"
        End If

        thePrewashFile = theProcessorSettings.PrewashFile
        theTagsHelpFile = theProcessorSettings.TagsHelpFile

        ' The translation button is checked first so that the textbox text set next writes back to
        ' thePrewashFile.
        optPrewashTRNFile.Checked = True
        txtPrewashConfig.Text = thePrewashFile

        ' Changing the index raises SelectedIndexChanged, which applies that entry's mode rules to
        ' the radio buttons and paths.
        cmbPrewashType.SelectedIndex = 2
    End Sub
	
	Private Sub optPrewashHLPFile_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPrewashHLPFile.CheckedChanged
		' eventSender is read late-bound, which Option Strict Off allows. Only the button that
		' becomes checked reloads the textbox; the button being unchecked does nothing.
		If eventSender.Checked = True Then
			txtPrewashConfig.Text = theTagsHelpFile
		End If
	End Sub
	
	Private Sub optPrewashTRNFile_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPrewashTRNFile.CheckedChanged
		If eventSender.Checked = True Then
			txtPrewashConfig.Text = thePrewashFile
		End If
	End Sub
	
	''' <summary>
	''' Every textbox change, including ones made by code, is stored into the field that matches the
	''' checked radio button at that moment. That is why the handlers above set the button before
	''' they write the text.
	''' </summary>
	Private Sub txtPrewashConfig_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrewashConfig.TextChanged
		If optPrewashTRNFile.Checked = True Then
			thePrewashFile = txtPrewashConfig.Text
		Else
			theTagsHelpFile = txtPrewashConfig.Text
		End If
	End Sub
End Class
