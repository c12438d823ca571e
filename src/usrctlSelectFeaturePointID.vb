''' <summary>
''' Lets the user enter a point ID and forces typed letters to upper case. While the box has focus,
''' the view selects points and string points. Leaving the box clears the status bar and turns
''' selection off.
''' </summary>
Public Class usrctlSelectFeaturePointID
    Inherits System.Windows.Forms.UserControl

    Private Sub txtPointID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPointID.Leave
        View.ClearStatusBar()
        View.DeactivateSelect()
    End Sub

    Private Sub txtPointID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPointID.KeyPress
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    Private Sub txtPointID_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPointID.Enter
        ' Point and string-point modes are combined with Or, so either kind can be picked. Shift
        ' or Ctrl serve as the modifier keys, and the form holding the box is passed along.
        View.ActivateSelect((MeasureModeConstants.msrmPoint Or MeasureModeConstants.msrmStringPoint), ModifierKeyConstants.CWB_SHIFTKEY Or ModifierKeyConstants.CWB_CTRLKEY, txtPointID.FindForm, False)
    End Sub

End Class
