''' <summary>
''' Lets the user pick a line ID. Entering the box clears its text, turns on line selection in the
''' view with Shift, and shows a prompt in the status bar. The check box tracks whether entry is
''' active, and leaving the box undoes all of this.
''' </summary>
Public Class usrctlSelectLineID
    Inherits System.Windows.Forms.UserControl




    Private Sub usrctlSelectLineID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkEnterActive.Checked = False
    End Sub

    Private Sub txtLineID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLineID.Enter
        txtLineID.Text = ""
        View.ActivateSelect(MeasureModeConstants.msrmLine, ModifierKeyConstants.CWB_SHIFTKEY, txtLineID.FindForm, False)
        chkEnterActive.Checked = True
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Line"

    End Sub

    Private Sub txtLineID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLineID.TextChanged
        ' Any text change marks entry active again, whether typed or set by code.
        chkEnterActive.Checked = True
    End Sub

    Private Sub txtLineID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLineID.Leave
        chkEnterActive.Checked = False
        View.ClearStatusBar()
        View.DeactivateSelect()
    End Sub


End Class
