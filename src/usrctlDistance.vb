Public Class usrctlDistance

    Private Sub txtDistance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDistance.Leave

        'This subroutine used for field validation of numeric values.
        If Len(txtDistance.Text) <= 0 Then Exit Sub


        ' Empty text is accepted; any other non-numeric text is cleared and focus is returned
        ' here.
        If Not (IsNumeric(txtDistance.Text)) Then
            MsgBox("Please enter a numeric value")
            txtDistance.Text = ""
            txtDistance.Focus()
            Exit Sub
        End If

    End Sub
End Class
