''' <summary>
''' Splash form that shows the application's version and title when it loads. It closes on any key
''' press, on a click on Frame1, on a Timer1 tick, or when Timer1 is disposed.
''' </summary>
Friend Class frmSplash
	
	'=========================================================
	'Purpose:   Splash Screen Form
	'=========================================================
	
	Private Sub frmSplash_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Closes on any key; the character is written back unchanged, and the event is marked
        ' handled only for a zero character.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Me.Close()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
	
	Private Sub frmSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Joins the four version parts with dots and appends the trademark text.
        lblVersion.Text = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision & " " & My.Application.Info.Trademark
        lblProductName.Text = My.Application.Info.Title

        Me.BringToFront()
    End Sub
	
	Private Sub Frame1_Click() Handles Frame1.Click
		Me.Close()
	End Sub
	
	Private Sub imgLogo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Me.Close()
	End Sub
	
	Private Sub Timer1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Disposed
		Me.Close()
	End Sub
	
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Me.Close()
    End Sub
End Class
