''' <summary>
''' Checks the offset box when focus leaves it: a blank entry passes, and a non-numeric entry is
''' cleared with a message and focus returned.
''' </summary>
Public Class usrctlOffset

    Private Sub txtOffset_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOffset.Leave
        If Len(txtOffset.Text) <= 0 Then Exit Sub
        If Not IsNumeric(txtOffset.Text) Then
            MsgBox("Please enter a numeric value")
            txtOffset.Text = ""
            txtOffset.Focus()
        End If
    End Sub
End Class
