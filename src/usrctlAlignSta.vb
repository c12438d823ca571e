''' <summary>
''' Single-station sibling of usrctlAlignStaRng: an alignment picked from the list or the drawing
''' and one station typed or digitized on it. The hidden check boxes tell the host form's WndProc
''' which input is waiting for a pick.
''' </summary>
Public Class usrctlAlignSta

    Private Sub usrctlAlignSta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim n As Integer

        txtStation.Text = ""
        cboAlignment.Items.Clear()

        For n = 1 To nNumHA
            ' Only alignments whose file exists in the job path and that are displayed are listed.
            If Dir(gsJobPath & gsHAName(n), FileAttribute.Normal) <> "" And gnHADisplay(n) > 0 Then
                cboAlignment.Items.Add(gsHAName(n))
            End If
        Next

        If cboAlignment.Items.Count >= 1 Then
            cboAlignment.SelectedIndex = 0
        End If
        ' Cleared after the selection, whose change handler moves the focus to the station.
        chkEnterActive.Checked = False
        chkDigitizeActive.Checked = False
    End Sub

    Private Sub cboAlignment_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAlignment.Enter
        View.ActivateSelect(50, 2, Me.cboAlignment.FindForm, True)
        chkEnterActive.Checked = True
        View.StatusBar1.Items.Item(0).Text = "Select Alignment"
    End Sub

    Private Sub cboAlignment_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAlignment.Leave
        chkEnterActive.Checked = False
        View.ClearStatusBar()
        View.DeactivateSelect()
    End Sub

    Private Sub cboAlignment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAlignment.SelectedIndexChanged
        ' A new alignment starts with its begin station, and the focus moves on to the station so
        ' it can be typed or digitized next.
        Dim StaBeg As String = ""
        Dim StaEnd As String = ""

        FindHAStationRange(gsJobPath + cboAlignment.SelectedItem, StaBeg, StaEnd)
        Me.txtStation.Text = StaBeg
        Me.txtStation.SelectionStart = 0
        Me.txtStation.Focus()
    End Sub

    Private Sub txtStation_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStation.Enter
        View.ActivateDigitize(Me.txtStation.FindForm)
        chkDigitizeActive.Checked = True
        View.ClearStatusBar()
        View.StatusBar1.Items.Item(0).Text = "Digitize Point"
    End Sub

    Private Sub txtStation_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStation.Leave
        Dim idx As Integer

        For idx = 1 To View.MaxDrawWin
            If View(idx) Is Nothing Then Continue For
            View(idx).CWBDeactivateDigitize()
        Next

        chkDigitizeActive.Checked = False
        View.ClearStatusBar()
        View.DeactivateDigitize()
    End Sub

End Class
