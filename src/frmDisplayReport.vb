Option Strict Off
Option Explicit On

Friend Class frmDisplayReport
	Inherits System.Windows.Forms.Form
	
	Dim IsInitializing As Boolean
	
	'orientation of saved report
	'True if report is to print
	'in Portrait format
	Private bPortrait As Boolean
	
	Public Property Portrait() As Boolean
		Get
			Portrait = bPortrait
		End Get
		Set(ByVal Value As Boolean)
			bPortrait = Value
		End Set
	End Property


	
	Private Sub frmDisplayReport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'load the file into the rtb
		'corresponding to the desired event
		rtbDisplay.LoadFile(editfile, RichTextBoxStreamType.PlainText)
		
		'size/position the rtb
		With rtbDisplay
			'set to same size as form
			.SetBounds(6,  24, (Me.ClientRectangle.Width - 12), (Me.ClientRectangle.Height - 40))
		End With
	End Sub
	
	''' <summary>
	''' Uses the same bounds as Load; an 896 x 449 client area gives an 884 x 409 box.
	''' </summary>
	Private Sub frmDisplayReport_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		If IsInitializing Then Exit Sub
		
		With rtbDisplay
			' A minimized form's client area is near zero, which would make the computed width and
			' height negative.
			If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
				'set to same size as form
				.SetBounds(6,  24, (Me.ClientRectangle.Width - 12), (Me.ClientRectangle.Height - 40))
			End If
		End With
	End Sub
	
	Public Sub mnuDisplayFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayFileExit.Click
		Me.Close()
	End Sub
	
	Public Sub mnuDisplayFilePrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayFilePrint.Click
        ' Portrait defaults to False, so reports print landscape unless the caller sets Portrait.
        If Portrait = True Then
            objPrinter.PrintLandscape = False
            objPrinter.Print(rtbDisplay, 5, 5, 5, 5)
            objPrinter.PrintLandscape = False

        Else
            objPrinter.PrintLandscape = True
            objPrinter.Print(rtbDisplay, 5, 5, 5, 5)
            ' Reset to False after printing so a landscape choice does not carry over to the next
            ' print through objPrinter.
            objPrinter.PrintLandscape = False

        End If
	End Sub
	
	Public Sub mnuDisplayFilePrintSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayFilePrintSetup.Click
		objPrinter.ShowPrinterDialog()
	End Sub
End Class
