''' <summary>
''' Lets the user give a chain either by naming an existing one or by a distance, with the mode
''' picked in cboInputType. Picking a mode relabels, clears and focuses txtDistance, and entering
''' that box starts the matching View tool (chain selection or digitizing) and ticks the matching
''' check box. Leaving the box unticks it again and checks the text: a chain name must be found by
''' FindChainIndex, and a distance must be numeric. When the text is empty on leaving, the handler
''' returns early, so the active tool and its check box stay on.
''' </summary>
Public Class usrctlChainGrp
    Private Sub usrctlChainGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        cboInputType.Items.Clear()

        cboInputType.Items.Add("Select Chain")
        cboInputType.Items.Add("Distance")
        ' Setting index 0 raises cboInputType_SelectedIndexChanged, so the label text and focus
        ' are also set up there.
        cboInputType.SelectedIndex = 0

        chkEnterActive.Checked = False
        chkDigitizeActive.Checked = False

        txtDistance.Visible = True

    End Sub

    Private Sub cboInputType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInputType.SelectedIndexChanged

        If cboInputType.SelectedIndex = 0 Then
            lblDistance.Text = "Enter/Select Chain:"
            txtDistance.Visible = True
        Else
            If cboInputType.SelectedIndex = 1 Then
                lblDistance.Text = "Distance:"
                txtDistance.Visible = True
            End If
        End If
        txtDistance.Text = ""
        ' Focusing the box raises txtDistance_Enter, which starts the View tool for the newly
        ' chosen mode.
        txtDistance.Focus()
    End Sub

    Private Sub txtDistance_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDistance.Enter
        If cboInputType.SelectedIndex = 0 Then
            chkEnterActive.Checked = True

            View.ClearStatusBar()
            View.StatusBar1.Items.Item(0).Text = "Select Chain"

            View.ActivateSelect(50, 1, txtDistance.FindForm, True)
        Else
            If cboInputType.SelectedIndex = 1 Then
                View.ClearStatusBar()
                View.StatusBar1.Items.Item(0).Text = "Digitize Or Enter Distance"

                View.ActivateDigitize(txtDistance.FindForm)
                chkDigitizeActive.Checked = True
            End If
        End If
    End Sub

    Private Sub txtDistance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDistance.Leave

        Dim aValueReturned As Integer
        If Len(txtDistance.Text) <= 0 Then
            Exit Sub
        End If

        If cboInputType.SelectedIndex = 0 Then    'select chain
            Dim bCreateAndPrompt As Boolean = False
            aValueReturned = FindChainIndex(txtDistance.Text)
            ' An index of zero or below counts as not found; only a message is shown, and the
            ' typed text is kept.
            If aValueReturned <= 0 Then
                MsgBox("Chain does not exist.")
            End If
            chkEnterActive.Checked = False

            View.ClearStatusBar()
            View.DeactivateSelect()
        Else
            If cboInputType.SelectedIndex = 1 Then    'distance
                chkDigitizeActive.Checked = False
                If Not IsNumeric(txtDistance.Text) Then
                    MsgBox("Please enter a numeric value")
                    txtDistance.Text = ""
                    txtDistance.Focus()
                End If
            End If
        End If
    End Sub

End Class
