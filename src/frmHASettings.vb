''' <summary>
''' A settings dialog for choosing metric or imperial units, decimal precision, plus-stationing
''' digits, NE or XY coordinate order, and alignment tic lengths and spacings. The choices are kept
''' in shared variables (strMetric_Imperial, nNumOfDec, nPlusStationing, strNE_XY) and in
''' theProcessorSettings. On load it reads the alignment file named by whichever of frmImportALI or
''' frmHAReport is visible. A "UL:" unit line in that file fixes the unit system and locks the unit
''' combo. OK commits the choices and closes. Save only stores the tic values through
''' updateSettingsProfileTics.
''' </summary>
Friend Class frmHASettings
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Index 1 means metric and index 0 means imperial. Metric defaults both digit counts to 3, and
	''' imperial forces them to 2. Setting SelectedIndex in code, as the load handler does, also
	''' runs this handler and overwrites the shared digit counts.
	''' </summary>
	Private Sub cmbMetric_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMetric.SelectedIndexChanged
		
		'Enable decimal precision and plus stationing combo boxes
		'when the metric option is slected
		
		If cmbMetric.SelectedIndex = 1 Then
			cmbNumOfDec.Enabled = True
			lblNumOfDec.Enabled = True
			cmbPlusSta.Enabled = True
			lblPlusSta.Enabled = True
			nNumOfDec = 3
			nPlusStationing = 3
			cmbNumOfDec.SelectedIndex = 1
			cmbPlusSta.SelectedIndex = 1
		Else
			cmbNumOfDec.Enabled = False
			lblNumOfDec.Enabled = False
			cmbPlusSta.Enabled = False
			lblPlusSta.Enabled = False
			nNumOfDec = 2
			nPlusStationing = 2
			cmbNumOfDec.SelectedIndex = 0
			cmbPlusSta.SelectedIndex = 0
		End If
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' Callers read DialogResult, or bCmdCancel (frmImportALI, frmImportXML, the transform), to
		' tell Cancel from OK.
		bCmdCancel = True
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		'Set the Metric/Imperial
		
		If cmbMetric.SelectedIndex = 0 Then
			strMetric_Imperial = "I"
			nNumOfDec = 2
			nPlusStationing = 2
		Else
			strMetric_Imperial = "M"
			' Combo index plus 2 gives the digit count, so index 0 gives 2 digits and index 1
			' gives 3.
			nNumOfDec = cmbNumOfDec.SelectedIndex + 2
			nPlusStationing = cmbPlusSta.SelectedIndex + 2
		End If
		
		'Set the NE/XY
		If cmbNEXY.SelectedIndex = 0 Then
			strNE_XY = "NE"
		Else
			strNE_XY = "XY"
		End If
		
		' CSng parses the box text. The TextChanged handlers below keep this text numeric by
		' restoring the stored setting.
		theProcessorSettings.AlignmentMajorTicLength = CSng(txtMajorTicLength.Text)
		theProcessorSettings.AlignmentMajorTicSpacing = CSng(txtMajorTicSpacing.Text)
		theProcessorSettings.AlignmentMinorTicLength = CSng(txtMinorTicLength.Text)
		theProcessorSettings.AlignmentMinorTicSpacing = CSng(txtMinorTicSpacing.Text)
		
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	''' <summary>
	''' Unlike OK, Save leaves the unit and coordinate settings alone and keeps the dialog open.
	''' </summary>
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		'Save the tic length and spacing to the database
		theProcessorSettings.AlignmentMajorTicLength = CSng(txtMajorTicLength.Text)
		theProcessorSettings.AlignmentMajorTicSpacing = CSng(txtMajorTicSpacing.Text)
		theProcessorSettings.AlignmentMinorTicLength = CSng(txtMinorTicLength.Text)
		theProcessorSettings.AlignmentMinorTicSpacing = CSng(txtMinorTicSpacing.Text)
		Call updateSettingsProfileTics(theProcessorSettings)
	End Sub
	
	Private Sub frmHASettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim sFile As String = ""
		Dim iFile As Short
		Dim s As String
		Dim nSavedNumOfDec As Short = nNumOfDec
		Dim nSavedPlusStationing As Short = nPlusStationing
		' This records whether the earlier settings were metric, so those digit counts can be put
		' back after the selection resets them.
		Dim bSavedMetric As Boolean = (strMetric_Imperial = "M" And nNumOfDec >= 2)
		
		' Changing the selection runs cmbMetric_SelectedIndexChanged, which resets nNumOfDec and
		' nPlusStationing, so earlier metric values are kept here and put back for metric below.
		cmbMetric.SelectedIndex = 0
		cmbMetric.Enabled = True
		'Open the file and determine whether it is Metric or Imperial
		
		If frmImportALI.Visible = True Then
			sFile = frmImportALI.txtImportAlignmentFile.Text
		ElseIf frmHAReport.Visible = True Then 
			sFile = frmHAReport.cmbAlignments.SelectedItem
		End If
		' Dir returns "" for a missing file, so the unit scan runs only when a named file exists.
		If Len(sFile) > 0 And Dir(sFile) <> "" Then
			iFile = FreeFile
			FileOpen(iFile, sFile, OpenMode.Input)
			Do While Not EOF(iFile)
				s = LineInput(iFile)
				If UCase(Mid(s, 1, 4)) = "UL:M" Then
					strMetric_Imperial = "M"
					cmbMetric.Enabled = False
					Exit Do
				ElseIf UCase(Mid(s, 1, 4)) = "UL:I" Or UCase(Mid(s, 1, 4)) = "UL:F" Then 
					strMetric_Imperial = "I"
					cmbMetric.Enabled = False
					Exit Do
				End If
			Loop 
			FileClose(iFile)
		End If
		' Example: the earlier settings were metric with 2 decimals and the file says UL:M.
		' Selecting index 1 runs the handler, which sets 3 and 3, and then the saved values 2 and
		' 2 are put back. If the earlier settings were imperial, the handler's default of 3 stays.
		If strMetric_Imperial = "M" Then
			cmbMetric.SelectedIndex = 1
			If bSavedMetric Then
				nNumOfDec = nSavedNumOfDec
				nPlusStationing = nSavedPlusStationing
			End If
		Else
			cmbMetric.SelectedIndex = 0
			nNumOfDec = 2
			nPlusStationing = 2
		End If
		
		'Set the NEXY combo box
		If strNE_XY = "NE" Then
			cmbNEXY.SelectedIndex = 0
		Else
			cmbNEXY.SelectedIndex = 1
		End If
		
		' This maps the digit count back to a combo index. Any count other than 3 selects index 0.
		If nNumOfDec = 3 Then
			cmbNumOfDec.SelectedIndex = 1
		Else
			cmbNumOfDec.SelectedIndex = 0
		End If
		If nPlusStationing = 3 Then
			cmbPlusSta.SelectedIndex = 1
		Else
			cmbPlusSta.SelectedIndex = 0
		End If
		
		'Set the tic length and spacing
		txtMajorTicLength.Text = theProcessorSettings.AlignmentMajorTicLength
		txtMajorTicSpacing.Text = theProcessorSettings.AlignmentMajorTicSpacing
		txtMinorTicLength.Text = theProcessorSettings.AlignmentMinorTicLength
		txtMinorTicSpacing.Text = theProcessorSettings.AlignmentMinorTicSpacing
	End Sub
	
	''' <summary>
	''' Whenever the text is not numeric, for example when the box is cleared to "", it snaps back
	''' to the stored setting. Setting Text here raises TextChanged again, this time with numeric
	''' text.
	''' </summary>
	Private Sub txtMajorTicLength_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMajorTicLength.TextChanged
		If Not IsNumeric(txtMajorTicLength.Text) Then
			txtMajorTicLength.Text = theProcessorSettings.AlignmentMajorTicLength
		End If
	End Sub
	
	''' <summary>
	''' After the message, blanking the box raises TextChanged, which refills it with the stored
	''' spacing before focus returns.
	''' </summary>
	Private Sub txtMajorTicSpacing_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMajorTicSpacing.Leave
		If Not IsNumeric(txtMajorTicSpacing.Text) Then
			MsgBox("Please enter a numeric value")
			txtMajorTicSpacing.Text = ""
			txtMajorTicSpacing.Focus()
		End If
	End Sub
	
	Private Sub txtMajorTicSpacing_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMajorTicSpacing.TextChanged
		If Not IsNumeric(txtMajorTicSpacing.Text) Then
			txtMajorTicSpacing.Text = theProcessorSettings.AlignmentMajorTicSpacing
		End If
	End Sub
	
	''' <summary>
	''' This works the same way as the major spacing check: blanking the box lets TextChanged
	''' restore the stored minor length.
	''' </summary>
	Private Sub txtMinorTicLength_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinorTicLength.Leave
		If Not IsNumeric(txtMinorTicLength.Text) Then
			MsgBox("Please enter a numeric value")
			txtMinorTicLength.Text = ""
			txtMinorTicLength.Focus()
		End If
	End Sub
	
	Private Sub txtMinorTicLength_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMinorTicLength.TextChanged
		If Not IsNumeric(txtMinorTicLength.Text) Then
			txtMinorTicLength.Text = theProcessorSettings.AlignmentMinorTicLength
		End If
	End Sub
	
	Private Sub txtMinorTicSpacing_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMinorTicSpacing.TextChanged
		If Not IsNumeric(txtMinorTicSpacing.Text) Then
			txtMinorTicSpacing.Text = theProcessorSettings.AlignmentMinorTicSpacing
		End If
	End Sub
	
	''' <summary>
	''' The same check for major length: the blank text is replaced by the stored value through
	''' TextChanged.
	''' </summary>
	Private Sub txtMajorTicLength_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMajorTicLength.Leave
		If Not IsNumeric(txtMajorTicLength.Text) Then
			MsgBox("Please enter a numeric value")
			txtMajorTicLength.Text = ""
			txtMajorTicLength.Focus()
		End If
	End Sub
End Class
