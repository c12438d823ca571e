''' <summary>
''' Runs a chain-ID text box: entry starts a selection through View with a prompt, leaving ends it,
''' typed letters become upper case, and chkEnterActive stays checked from entry or any edit until
''' focus leaves.
''' </summary>
Public Class usrctlSelectChainID

    Private Sub usrctlSelectChainID_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        chkEnterActive.Checked = False
    End Sub
    Private Sub txtRefChain_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefChain.Enter


        ' Passes True as the last argument, where the arc and segment controls pass False.
        View.ActivateSelect(50, 1, txtRefChain.FindForm, True)
        chkEnterActive.Checked = True
        View.ClearStatusBar()
        View.StatusBar1.Items.Item(0).Text = "Select Chain"

    End Sub
    Private Sub txtRefChain_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefChain.TextChanged
        chkEnterActive.Checked = True
    End Sub
    Private Sub txtRefChain_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefChain.Leave
        chkEnterActive.Checked = False
        View.ClearStatusBar()
        View.DeactivateSelect()
    End Sub
    Private Sub txtRefChain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefChain.KeyPress
        ' Writing back e.KeyChar makes the box insert the upper-case letter instead.
        If Char.IsLetter(e.KeyChar) = True Then e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub
End Class
