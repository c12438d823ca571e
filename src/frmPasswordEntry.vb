' Compares the typed password with the stored one, ignoring case, and sets bPassword on a match;
' the form closes either way.
Option Strict Off
Option Explicit On
Friend Class frmPasswordEntry
    Inherits System.Windows.Forms.Form
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        If UCase(txtPassword.Text) = UCase(theProcessorSettings.Password) Then
            bPassword = True
        Else
            MsgBox("Incorrect Password.  Please try again.")
        End If
        Me.Close()

    End Sub
End Class
