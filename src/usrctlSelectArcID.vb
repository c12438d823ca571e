''' <summary>
''' Drives an arc-ID text box: entering it clears the box, starts a selection through View and shows
''' a prompt, and leaving it ends that selection; chkEnterActive stays checked from entry or any
''' edit until focus leaves.
''' </summary>
Public Class usrctlSelectArcID

    Private Sub usrctlSelectArcID_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        chkEnterActive.Checked = False
    End Sub
    Private Sub txtArcID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtArcID.Enter
        ' Clearing a non-empty box raises TextChanged, which also checks chkEnterActive.
        txtArcID.Text = ""
        View.ActivateSelect(32, 1, txtArcID.FindForm, False)
        chkEnterActive.Checked = True
        View.ClearStatusBar()
        View.StatusBar1.Items.Item(0).Text = "Select Arc"

    End Sub
    Private Sub txtArcID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtArcID.TextChanged
        chkEnterActive.Checked = True
    End Sub

    Private Sub txtArcID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArcID.Leave
        chkEnterActive.Checked = False
        View.ClearStatusBar()
        View.DeactivateSelect()
    End Sub
End Class
