''' <summary>
''' Collects either a numeric distance or an existing point ID in txtDistance, plus an optional
''' numeric elevation, depending on the input-type list. While point mode has focus, point selection
''' is switched on in View, and chkEnterActive records that so the Leave handler knows to switch it
''' off again.
''' </summary>
Public Class usrctlPointGrp

    Private Sub usrctlPointGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboInputType.Items.Clear()
        cboInputType.Items.Add("Distance")
        cboInputType.Items.Add("Select Point")
        ' Setting index 0 after Clear raises SelectedIndexChanged, so the Distance label is set on
        ' load.
        cboInputType.SelectedIndex = 0

        chkEnterActive.Checked = False
    End Sub

    Private Sub cboInputType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInputType.SelectedIndexChanged
        If cboInputType.SelectedIndex = 0 Then
            lblDistance.Text = "Distance:"
        ElseIf cboInputType.SelectedIndex = 1 Then
            lblDistance.Text = "Enter/Select Point:"
        End If

        ' The text box changes meaning with the mode, so old input is discarded.
        txtDistance.Text = ""
        txtDistance.Focus()
    End Sub

    Private Sub txtDistance_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDistance.Enter
        ' Only point mode starts selection; chkEnterActive records that it is active.
        If cboInputType.SelectedIndex = 1 Then
            chkEnterActive.Checked = True

            View.ClearStatusBar()
            View.StatusBar1.Items.Item(0).Text = "Select Point"
            View.ActivateSelect(1, 1, Me.txtDistance.FindForm, False)
        End If
    End Sub

    Private Sub txtDistance_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDistance.Leave
        Dim PointExists As Boolean
        Dim Northing, Easting, Elevation As Double
        Dim PointIndex As Integer

        ' Empty input is allowed and skips validation, but any selection started on Enter is still
        ' shut down.
        If Len(txtDistance.Text) <= 0 Then
            If chkEnterActive.Checked Then
                chkEnterActive.Checked = False
                View.ClearStatusBar()
                View.DeactivateSelect()
            End If
            Return
        End If

        If cboInputType.SelectedIndex = 0 Then
            If Not IsNumeric(Me.txtDistance.Text) Then
                MsgBox("Please enter a numeric value")
                txtDistance.Text = ""
                Me.txtDistance.Focus()
            End If
        Else
            PointExists = False
            ' A missing point only produces a message; the text is kept, and selection is ended
            ' either way.
            If Not FindPoint(txtDistance.Text, PointExists, PointIndex, Northing, Easting, Elevation) Then
                MsgBox("Point ID does not exist.")
            End If

            chkEnterActive.Checked = False
            View.ClearStatusBar()
            View.DeactivateSelect()
        End If
    End Sub

    Private Sub txtElevation_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtElevation.Leave
        ' Elevation is optional; only non-empty, non-numeric text is cleared and refocused.
        If Len(txtElevation.Text) <= 0 Then Return

        If Not IsNumeric(txtElevation.Text) Then
            MsgBox("Please enter a numeric value")
            txtElevation.Text = ""
            txtElevation.Focus()
        End If
    End Sub

End Class
