''' <summary>
''' Offers Point and Curve choices and mirrors the selection as P or C in lblGMCode.
''' </summary>
Public Class usrctlGMCode
    Private Sub usrctlGMCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboGMCode.Items.Clear()
        cboGMCode.Items.Add("Point")
        cboGMCode.Items.Add("Curve")
        ' Selecting Curve and then Point forces a change event, so lblGMCode is set to P on load.
        cboGMCode.SelectedIndex = 1
        cboGMCode.SelectedIndex = 0

    End Sub

    Private Sub cboGMCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGMCode.SelectedIndexChanged
        If cboGMCode.SelectedIndex = 0 Then
            lblGMCode.Text = "P"
        ElseIf cboGMCode.SelectedIndex = 1 Then
            lblGMCode.Text = "C"
        Else
            lblGMCode.Text = ""
        End If
    End Sub

End Class
