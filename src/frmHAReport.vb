' Compiles horizontal alignment .ALI files into .HAR reports, either for one chosen file or for
' all of them, once the user confirms a settings dialog. The report can then be shown, and the HA
' data is reread and redrawn. The radio buttons switch the mode, and Load_Aligns fills the file
' list from the job directory.
Option Strict Off
Option Explicit On
Friend Class frmHAReport
	Inherits System.Windows.Forms.Form

	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		Dim sDMat, sPrev, sDir, sFile As String
		Dim Index As Integer
		Dim lDispRep As Boolean
		sDMat = ""
		sPrev = ""
		sDir = ""
		sFile = ""
		Dim lErr As Boolean = False
		' In All mode the list may never have been filled, so it is loaded here. Load_Aligns has
		' already warned if no files were found.
		If cmbAlignments.Items.Count <= 0 Then
			Load_Aligns()
			If cmbAlignments.Items.Count <= 0 Then
				Exit Sub
			End If
		End If

		Dim Form As New frmHASettings
		Index = Form.ShowDialog()
		' The dialog returns DialogResult.OK, which is 1, when the user confirms.
		If Index = 1 Then
			If chkDisplayReport.CheckState = 0 Then
				lDispRep = True
			Else
				lDispRep = False
			End If
			' When there is exactly one file, it is compiled on its own even in All mode.
			If rbAlignment.Checked Or cmbAlignments.Items.Count = 1 Then
				CWBUtil.CompileAlignmentFiles(cmbAlignments.SelectedItem, lDispRep, lErr)
				CWBUtil.SplitPath(cmbAlignments.SelectedItem, sDMat, sPrev, sFile, sDir)
				editfile = gsJobPath & sFile & ".HAR"
			Else
				'Ticket #157  Create .HAR processing
				cmbAlignments.SelectedIndex = 0
				CWBUtil.CompileAlignmentFiles("ALL", lDispRep, lErr)
				editfile = gsJobPath & "COMBRPTS.HAR"
			End If

			If lErr = False And chkDisplayReport.CheckState Then
				' Dir returns an empty string when the report file is missing.
				If Dir(editfile) = "" Then
					MsgBox("The File " & editfile & " does not exist.", MsgBoxStyle.Exclamation)
					Exit Sub
				End If
				Dim RepForm As New frmDisplayReport
				RepForm.Text = "Horizontal Alignment Report For - " & editfile
				Index = RepForm.ShowDialog()
				RepForm.Dispose()
			End If
			' Rereads the data after compiling so the redraw shows the new alignments.
			ReadHA(gsJobPath)
			ReDraw(0)
			' The button reads "OK" only in All mode, so the form closes after the run.
			If cmdApply.Text = "OK" Then
				Call cmdClose_Click(cmdClose, New System.EventArgs())
			End If

		End If
	End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	Private Sub frmHAReport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Setting this raises rbAll_CheckedChanged, which renames the buttons.
		rbAll.Checked = True
	End Sub

	Public Sub Load_Aligns()
		Dim filedir As String
		cmbAlignments.Items.Clear()
		' Same pattern as ReadALI, which lists the files CompileAlignmentFiles compiles for All
		' (the case counts on Linux).
		filedir = Dir(gsJobPath & "*.ali")
		Do While filedir <> ""
			' Place the entries in a combo box.    
			cmbAlignments.Items.Add(filedir)
			' Dir with no arguments returns the next match for the earlier pattern.
			filedir = Dir()
		Loop

		' Display the default value.    
		If cmbAlignments.Items.Count > 0 Then
			cmbAlignments.SelectedIndex = 0
		Else
			MsgBox("No valid .ALI files exist in directory")
			' With no files to list, the form falls back to All mode.
			rbAll.Checked = True
		End If


	End Sub
	Private Sub rbAlignment_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbAlignment.CheckedChanged
		' CheckedChanged fires on both check and uncheck, so only the newly checked state acts
		' here.
		If eventSender.Checked Then
			cmbAlignments.Enabled = True
			cmdApply.Text = "Apply"
			cmdClose.Text = "Close"

			Load_Aligns()
		End If
	End Sub

	Private Sub rbAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbAll.CheckedChanged
		If eventSender.Checked Then
			cmbAlignments.Enabled = False
			cmdApply.Text = "OK"
			cmdClose.Text = "Cancel"
		End If
	End Sub
End Class
