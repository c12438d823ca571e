' Checks the elevation box when focus leaves it: an empty entry is allowed, and a non-numeric
' entry is cleared and refocused.
Option Strict Off
Option Explicit On
Public Class usrctlChainSeg

    Private Sub txtElevation_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtElevation.Leave

        If Len(txtElevation.Text) <= 0 Then
            Exit Sub
        End If

        'Make sure txtElevation is numeric
        If Not IsNumeric(txtElevation.Text) Then
            MsgBox("Please enter a numeric value")
            txtElevation.Text = ""
            ' Refocusing keeps the user here until the value is numeric or blank.
            txtElevation.Focus()
            Exit Sub
        End If

    End Sub

End Class
