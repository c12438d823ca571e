''' <summary>
''' Fills the drop-down with alignments whose file exists on disk and whose display flag is
''' positive, selects the first one, and switches the view's selection mode and the active check box
''' on while the box has focus and off when it loses it.
''' </summary>
Public Class usrctlSelectAlign
    ' this user control allows the user to select alignment from disk

   
    Private Sub usrctlSelectAlign_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        cboAlignment.Items.Clear()
        ' load available alignments into pulldown
        For i = 1 To nNumHA
            ' An alignment is skipped when Dir$ finds no file at its path plus name; counting
            ' starts at 1, so index 0 is never read.
            If Dir$(gsHAPath(i) + gsHAName(i)) <> "" And gnHADisplay(i) > 0 Then
                cboAlignment.Items.Add(gsHAName(i))
            End If
        Next i
        ' With no usable alignment, nothing is selected and the box stays empty.
        If cboAlignment.Items.Count >= 1 Then
            cboAlignment.SelectedIndex = 0
        End If
        chkEnterActive.Checked = False
    End Sub


    Private Sub cboAlignment_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cboAlignment.Enter
        View.ActivateSelect((50), 2, cboAlignment.FindForm, True)
        chkEnterActive.Checked = True  'for dimming/undimming
        View.StatusBar1.Items(0).Text = "Select Alignment"
    End Sub
    Private Sub cboAlignment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAlignment.TextChanged
        ' Any text change also marks the control active, not only gaining focus.
        chkEnterActive.Checked = True
    End Sub
    Private Sub cboAlignment_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlignment.Leave
        chkEnterActive.Checked = False  'for dimming/undimming
        View.ClearStatusBar()
        View.DeactivateSelect()

    End Sub

   
End Class
