''' <summary>
''' Ties the northing, easting and elevation boxes to point digitizing in View. Entering any of the
''' three boxes turns digitizing on for the form holding them and labels the status bar. Leaving any
''' of them turns digitizing off in each draw window and clears the status bar.
''' </summary>
Public Class usrctlCoordinates

    Private Sub usrctlCoordinates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        txtNorthing.Focus()

    End Sub

    Private Sub HandleEnter()

        ' Both modes are switched off before digitizing is reactivated for the form that holds
        ' these boxes.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ActivateDigitize(txtNorthing.FindForm)
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Digitize Point"

    End Sub

    Private Sub HandleLeave()

        Dim index As Integer

        '*****Deactivate the Digitize Event*****
        For index = 1 To View.MaxDrawWin
            ' Window slots run from 1 to MaxDrawWin and may be empty, so empty slots are skipped.
            If View.Item(index) Is Nothing Then
                GoTo Skip
            End If
            View.Item(index).CWBDeactivateDigitize()
Skip:
        Next index

        View.ClearStatusBar()


    End Sub

    Private Sub txtNorthing_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNorthing.Enter

        HandleEnter()

    End Sub

    Private Sub txtElevation_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.Enter

        HandleEnter()

    End Sub
    Private Sub txtEasting_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEasting.Enter

        HandleEnter()

    End Sub

    Private Sub txtEasting_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEasting.Leave

        HandleLeave()

    End Sub

    Private Sub txtElevation_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtElevation.Leave

        HandleLeave()

    End Sub

    Private Sub txtNorthing_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNorthing.Leave

        HandleLeave()

    End Sub

End Class
