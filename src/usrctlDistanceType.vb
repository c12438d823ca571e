''' <summary>
''' A user control where one text box takes either a typed distance or a point ID, depending on the
''' mode chosen in cboDistanceType. Load fills the two modes and picks Distance, which runs the
''' change handler to set the label. In point mode, entering the box checks chkEnterActive and
''' starts point selection through View. Leaving the box then checks the ID with FindPoint and ends
''' selection.
''' </summary>
Public Class usrctlDistanceType

    Private Sub usrctlDistanceType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cboDistanceType.Items.Clear()
        cboDistanceType.Items.Add("Distance")
        cboDistanceType.Items.Add("Select Point")
        ' Selecting index 0 in a freshly cleared list moves it from -1, so the change handler runs
        ' and sets the label.
        cboDistanceType.SelectedIndex = 0
        chkEnterActive.Checked = False

    End Sub

    Private Sub cboDistanceType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDistanceType.SelectedIndexChanged

        If cboDistanceType.SelectedIndex = 0 Then
            lblDistance.Text = "Distance:"
        ElseIf cboDistanceType.SelectedIndex = 1 Then
            lblDistance.Text = "Enter/Select Point"
        End If

        ' Switching modes empties the box so a value typed for one mode is not read under the
        ' other.
        txtDistance.Text = ""
        txtDistance.Focus()

    End Sub

    Private Sub txtDistance_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDistance.Enter
        If cboDistanceType.SelectedIndex = 1 Then
            chkEnterActive.Checked = True
            ' This runs only in point mode; the status text and selection started here are ended
            ' by the Leave handler.
            View.ClearStatusBar()
            View.StatusBar1.Items(0).Text = "Select Point"
            View.ActivateSelect(1, 1, txtDistance.FindForm, False)
        End If
    End Sub

    Private Sub txtDistance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDistance.Leave
        Dim l As Boolean
        Dim dX As Double
        Dim dY As Double
        Dim dZ As Double
        Dim lReturn As Integer

        ' Leaving an empty box in point mode still has to end the selection that Enter began.
        If Len(txtDistance.Text) <= 0 Then
            If cboDistanceType.SelectedIndex = 1 Then
                chkEnterActive.Checked = False
                View.ClearStatusBar()
                View.DeactivateSelect()
            End If
            Exit Sub
        End If

        If cboDistanceType.SelectedIndex = 0 Then
            If Not (IsNumeric(txtDistance.Text)) Then
                MsgBox("Please enter a numeric value")
                txtDistance.Text = ""
                txtDistance.Focus()
                Exit Sub
            End If
        Else
            'See if Point ID is valid
            l = False
            ' The lookup result only decides whether a warning shows; the text stays and selection
            ' is ended below either way.
            If Not (FindPoint(txtDistance.Text, l, lReturn, dX, dY, dZ)) Then
                MsgBox("Point ID does not exist.")
            End If

            chkEnterActive.Checked = False
            View.ClearStatusBar()
            View.DeactivateSelect()


        End If

    End Sub

End Class
