''' <summary>
''' Runs a chain-segment text box: entry starts a selection through View and shows a prompt without
''' clearing the box, and leaving ends the selection; chkEnterActive stays checked from entry or any
''' edit until focus leaves.
''' </summary>
Public Class usrctlSelectChainSeg

    Private Sub usrctlSelectChainSeg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        chkEnterActive.Checked = False
    End Sub
    Private Sub txtRefChain_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefChain.Enter
        ' Same first two arguments as the chain-ID control, but False as the last.
        View.ActivateSelect(50, 1, txtRefChain.FindForm, False)
        chkEnterActive.Checked = True
        View.ClearStatusBar()
        View.StatusBar1.Items.Item(0).Text = "Select Chain Segment"

    End Sub
    Private Sub txtRefChain_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefChain.TextChanged
        chkEnterActive.Checked = True
    End Sub
    Private Sub txtRefChain_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefChain.Leave
        chkEnterActive.Checked = False
        View.ClearStatusBar()
        View.DeactivateSelect()
    End Sub
End Class
