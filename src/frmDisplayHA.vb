' Marks horizontal alignments for display by setting bit flags in the shared gnHADisplay array,
' either for the alignment picked in the combo box or for every loaded one, then redraws the
' screen and can open the compiled .HAR report in a modal viewer. The two radio buttons switch the
' command buttons between Apply/Close and OK/Cancel, and OK makes Apply close the form when it
' finishes. Closing by either path unchecks the SelDispHA toolbar button.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmDisplayHA
	Inherits System.Windows.Forms.Form

	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		Dim i As Short
		Dim nHA As Integer
		Dim sPath, sFileName, sPathName, sExtension As String

        ' When no alignments are loaded yet, they are read from the job path first so the loops
        ' below have entries to flag.
        If nNumHA <= 0 Then
            ReadHA(gsJobPath)
        End If
        If rbAlignment.Checked Then
            For i = 1 To nNumHA
                ' Names are compared case-insensitively, and every entry with a matching name is
                ' flagged.
                If UCase(cmbAlignments.SelectedItem) = UCase(gsHAName(i)) Then
                    ' In view mode 0 the flags are replaced: 15 without annotation, 255 with it.
                    ' In other modes the active window's bits are ORed into the existing flags so
                    ' other windows keep theirs. Annotation adds the entry four places further on,
                    ' so window 1 uses nDisplayStatus(0) and nDisplayStatus(4).
                    If gDisplayViewMode = 0 Then
                        If chkAnnotation.CheckState = 0 Then
                            gnHADisplay(i) = 15
                        Else
                            gnHADisplay(i) = 255
                        End If
                    ElseIf chkAnnotation.CheckState = 0 Then
                        gnHADisplay(i) = (gnHADisplay(i)) Or (nDisplayStatus(nActiveWindow - 1))
                    Else
                        gnHADisplay(i) = (gnHADisplay(i)) Or (nDisplayStatus(nActiveWindow - 1)) Or (nDisplayStatus(nActiveWindow + 3))
                    End If
                End If
            Next i
        Else '* For every alignment in directory
            For i = 1 To nNumHA
                If gDisplayViewMode = 0 Then
                    If chkAnnotation.CheckState = 0 Then
                        gnHADisplay(i) = 15
                    Else
                        gnHADisplay(i) = 255
                    End If
                ElseIf chkAnnotation.CheckState = 0 Then
                    gnHADisplay(i) = (gnHADisplay(i)) Or (nDisplayStatus(nActiveWindow - 1))
                Else
                    gnHADisplay(i) = (gnHADisplay(i)) Or (nDisplayStatus(nActiveWindow - 1)) Or (nDisplayStatus(nActiveWindow + 3))
                End If
            Next i

        End If

        ReDraw(0) '* Screen redraw
        ' An empty list is reloaded here because the report lookup below needs a selected item,
        ' and the method stops if it is still empty.
        If cmbAlignments.Items.Count <= 0 Then
            Call Load_Align()
            If cmbAlignments.Items.Count <= 0 Then Exit Sub
        End If
        If chkDisplayReport.CheckState Then
            sFileName = ""
            sPath = "" : sPathName = "" : sExtension = ""
            ' When only one alignment is listed, its own report is used even in All mode.
            ' Otherwise the combined report in the job folder is used.
            If rbAlignment.Checked Or cmbAlignments.Items.Count = 1 Then
                nHA = FindHAIndex(cmbAlignments.SelectedItem)
                Call CWBUtil.SplitPath(gsHAName(nHA), sPath, sPathName, sFileName, sExtension)
                ' The report sits in the alignment's folder under the alignment's base file name
                ' with a .HAR extension.
                editfile = gsHAPath(nHA) & sFileName & ".HAR"
            Else 'view all horizontal alignments
                editfile = gsJobPath & "COMBRPTS.HAR"
            End If
            ' Dir returns an empty string when the file is missing, so the viewer opens only for a
            ' report that exists.
            If Dir(editfile, FileAttribute.Normal) = "" Then
                MsgBox("The File " & editfile & " does not exist." & Chr(13) & Chr(10) & "The alignment or all alignments must be compiled before displaying.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Dim formview As New frmDisplayReport
            formview.Text = "Horizontal Alignment Report For - " & editfile
            formview.ShowDialog()
            formview.Dispose()
        End If
        ' The button reads OK only in All mode, so only that mode closes the form after applying.
        If cmdApply.Text = "OK" Then cmdClose_Click(cmdClose, New System.EventArgs()) '* close dispHA if Apply changed to OK
    End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        CType(View.tbrTool.Items("SelDispHA"), System.Windows.Forms.ToolStripButton).Checked = False
        Me.Close()
	End Sub

	Private Sub frmDisplayHA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        rbAll.Checked = True
        View.ClearStatusBar()
    End Sub

	Private Sub frmDisplayHA_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CType(View.tbrTool.Items("SelDispHA"), System.Windows.Forms.ToolStripButton).Checked = False
	End Sub

	Private Sub Load_Align()
		Dim i As Short

		cmbAlignments.Items.Clear()
		For i = 1 To nNumHA
			' Only alignments whose file exists on disk are listed.
			If Dir(gsHAPath(i) & gsHAName(i), FileAttribute.Normal) <> "" Then cmbAlignments.Items.Add(gsHAName(i))
		Next i
        If cmbAlignments.Items.Count > 0 Then
            cmbAlignments.SelectedIndex = 0
        Else
            MsgBox("No valid .CKA files exist in directory")
            ' Checking rbAll raises its CheckedChanged handler, which disables the combo box and
            ' changes the button labels.
            rbAll.Checked = True
        End If
	End Sub

    Private Sub rbAlignment_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbAlignment.CheckedChanged
		If eventSender.Checked Then
			cmbAlignments.Enabled = True
			cmdApply.Text = "Apply"
			cmdClose.Text = "Close"
			chkAnnotation.Text = "Annotate Alignment"
			Call Load_Align()
		End If
	End Sub

    Private Sub rbAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbAll.CheckedChanged
		If eventSender.Checked Then
			cmbAlignments.Enabled = False
			cmdApply.Text = "OK"
			cmdClose.Text = "Cancel"
			chkAnnotation.Text = "Annotate Alignments"
		End If
	End Sub
End Class
