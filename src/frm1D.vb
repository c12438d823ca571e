' A settings dialog for a stadia constant, a closure multiplier constant and three yes/no options.
' It stores them in LCHK.inf and passes them on to RAY_LCHK. On load it reads the file from the
' job folder, or else from the application folder, and falls back to fixed defaults when neither
' exists. OK writes the file to the job folder and then calls RAY_LCHK. The Leave handlers check
' each constant's range, reset bad input to a default and show the value with three decimals.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Friend Class frm1D
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Rounds the magnitude to NumDigits places, with exact halves going to the even neighbour. For
	''' example, 0.0125 at 3 digits gives Temp 13, which is odd and drops to 12, so the result is
	''' 0.012. By the same steps, 0.0135 gives 14, which is kept, so the result is 0.014.
	''' </summary>
	Function RoundNumber(ByVal Number As String, ByRef NumDigits As Integer) As Double
		Dim Factor As Double
		Dim SignFound As Short
		
		' Non-numeric input leaves the function's default return value of 0.
		If Not IsNumeric(Number) Then Exit Function
		
		Factor = 10 ^ NumDigits
		
		' The sign is set aside so rounding works on the absolute value, and it is reapplied at
		' the end. Zero input has sign 0, so the result is 0.
		SignFound = System.Math.Sign(CDec(Number))
		Number = CStr(System.Math.Abs(CDec(Number)))
		
		Dim Temp As Double
		Temp = Convert.ToDouble(CDec(Number)) * Factor + 0.5
		
		' Temp is a whole number only when the scaled value ended in exactly .5. That is the tie
		' case.
		If Int(Temp) = Temp Then
			If Not (Temp) Mod 2 = 0 Then Temp = Temp - 1
		End If
		RoundNumber = SignFound * Int(Temp) / Factor
		
	End Function
	
	''' <summary>
	''' Shows a warning that names the field and its allowed range. It then leaves the box empty,
	''' black on white, with focus. Callers write a default value into the box afterwards.
	''' </summary>
	Private Sub msgboxerror(ByRef thetextbox As System.Windows.Forms.TextBox, ByVal strtextboxname As String, ByVal sngmin As Single, ByVal sngmax As Single)
		Dim lngcolor As Integer
		Dim strtempvalue As String
		strtempvalue = ""
		thetextbox.BackColor = System.Drawing.ColorTranslator.FromOle(lngcolor)
		thetextbox.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
		thetextbox.Text = CStr(MsgBox("The " & strtextboxname & " must be between " & sngmin & " and " & sngmax, MsgBoxStyle.Exclamation))
		thetextbox.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
		thetextbox.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
		thetextbox.Text = strtempvalue
		thetextbox.Focus()
	End Sub
	
	''' <summary>
	''' The multiplier box and its label are usable only while the closure test is checked.
	''' </summary>
	Private Sub chkNGSClosureTest_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNGSClosureTest.CheckStateChanged
		If chkNGSClosureTest.CheckState = System.Windows.Forms.CheckState.Checked Then
			lblCMC.Enabled = True
			txtCMC.Enabled = True
		Else
			lblCMC.Enabled = False
			txtCMC.Enabled = False
		End If
	End Sub
	
	Private Sub cmd1DCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd1DCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmd1DOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd1DOK.Click
		Dim lngFreeFile As Integer
		lngFreeFile = FreeFile
		FileOpen(lngFreeFile, gsJobPath & "\LCHK.inf", OpenMode.Output)
		' The "@" pattern pads the text into a 12-character field, which matches the fixed-column
		' slices in Load.
		Print(lngFreeFile, VB6.Format(txtStadiaConstant.Text, "@@@@@@@@@@@@"))
		If chkNGSClosureTest.CheckState = System.Windows.Forms.CheckState.Checked Then
			Print(lngFreeFile, "Y")
		Else
			Print(lngFreeFile, "N")
		End If
		Print(lngFreeFile, VB6.Format(txtCMC.Text, "@@@@@@@@@@@@"))
		If chkUserDefinedClosure.CheckState = System.Windows.Forms.CheckState.Checked Then
			Print(lngFreeFile, "Y")
		Else
			Print(lngFreeFile, "N")
		End If
		If chkListSIghtDIstances.CheckState = System.Windows.Forms.CheckState.Checked Then
			Print(lngFreeFile, "Y")
		Else
			Print(lngFreeFile, "N")
		End If
		
		FileClose(lngFreeFile)
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		' A wait cursor stays on while RAY_LCHK runs. It receives the application folder, the job
		' folder and the console position from View.
		Call RAY_LCHK(My.Application.Info.DirectoryPath, gsJobPath, View.GET_xConsole(), View.GET_yConsole())
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Close()
	End Sub
	
	Private Sub frm1D_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim lngFreeFile As Integer
		Dim msource1 As String
		
		cboStadiaConstant.Items.Clear()
		cboStadiaConstant.Items.Add("100.000")
		cboStadiaConstant.Items.Add("333.333")
		cboStadiaConstant.SelectedIndex = 0
		
		lngFreeFile = FreeFile
		
		' A copy in the job folder takes priority over the one in the application folder.
		If Dir(gsJobPath & "\LCHK.inf") <> "" Then
			FileOpen(lngFreeFile, gsJobPath & "\LCHK.inf", OpenMode.Input)
		Else
			If Dir(My.Application.Info.DirectoryPath & "\" & "LCHK.inf") <> "" Then
				FileOpen(lngFreeFile, My.Application.Info.DirectoryPath & "\" & "LCHK.inf", OpenMode.Input)
			Else
				txtStadiaConstant.Text = "100.000"
				chkNGSClosureTest.CheckState = System.Windows.Forms.CheckState.Unchecked
				txtCMC.Text = "0.010"
				chkListSIghtDIstances.CheckState = System.Windows.Forms.CheckState.Unchecked
				chkUserDefinedClosure.CheckState = System.Windows.Forms.CheckState.Unchecked
				Exit Sub
			End If
		End If
		
		' Only the first line is read. Its fields are sliced by column: 1–12 stadia constant, 13
		' closure-test flag, 14–25 multiplier, and 26 and 27 the remaining two flags.
		msource1 = LineInput(lngFreeFile)
		
		FileClose(lngFreeFile)
		
		txtStadiaConstant.Text = Mid(msource1, 1, 12)
		' Any stadia value other than 100 selects the second preset in the combo.
		If Val(txtStadiaConstant.Text) <> 100 Then cboStadiaConstant.SelectedIndex = 1
		
		If Mid(msource1, 13, 1) = "Y" Then chkNGSClosureTest.CheckState = System.Windows.Forms.CheckState.Checked
		txtCMC.Text = Mid(msource1, 14, 12)
		If Mid(msource1, 27, 1) = "Y" Then chkListSIghtDIstances.CheckState = System.Windows.Forms.CheckState.Checked
		If Mid(msource1, 26, 1) = "Y" Then chkUserDefinedClosure.CheckState = System.Windows.Forms.CheckState.Checked
		
	End Sub
	
	''' <summary>
	''' Accepts values from 0.001 to 0.1. For example, "0.2" raises the warning, is reset to 0.01
	''' and is shown as "0.010".
	''' </summary>
	Private Sub txtCMC_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCMC.Leave
		If Not IsNumeric(txtCMC.Text) Then
			Call msgboxerror(txtCMC, "Closure Multiplier Constant", 0.0010!, 0.1!)
			txtCMC.Text = CStr(0.01)
		ElseIf (CDbl(txtCMC.Text) < 0.001) Or (CDbl(txtCMC.Text) > 0.1) Then 
			Call msgboxerror(txtCMC, "Closure Multiplier Constant", 0.0010!, 0.1!)
			txtCMC.Text = CStr(0.01)
		End If
		txtCMC.Text = Format(RoundNumber(txtCMC.Text, 3), "0.000")
	End Sub
	
	''' <summary>
	''' Accepts values from 0.001 to 100000.
	''' </summary>
	Private Sub txtStadiaConstant_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStadiaConstant.Leave
		If Not IsNumeric(txtStadiaConstant.Text) Then
			Call msgboxerror(txtStadiaConstant, "Stadia Constant", 0.0010!, 100000!)
			txtStadiaConstant.Text = CStr(100)
		ElseIf (CDbl(txtStadiaConstant.Text) < 0.001) Or (CDbl(txtStadiaConstant.Text) > 100000) Then 
			Call msgboxerror(txtStadiaConstant, "Stadia Constant", 0.0010!, 100000!)
			txtStadiaConstant.Text = CStr(100)
		End If
		' A rejected entry falls back to 100.000 before rounding to 3 decimals.
		txtStadiaConstant.Text = Format(RoundNumber(txtStadiaConstant.Text, 3), "0.000")
	End Sub
	
	''' <summary>
	''' Picking a preset copies its text straight into the stadia box.
	''' </summary>
	Private Sub cboStadiaConstant_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStadiaConstant.SelectedIndexChanged
		txtStadiaConstant.Text = CStr(cboStadiaConstant.SelectedItem)
	End Sub
End Class
