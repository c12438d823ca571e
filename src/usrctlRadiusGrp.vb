''' <summary>
''' Lets the user give a radius in one of three ways, picked from a combo box: as a typed value, as
''' an arc, or as a point. Picking a mode clears every input. It then brings the matching child
''' controls to the front of the shared area and relabels or enables parts of the reference-point
''' control. Leaving the radius text box checks that the text is numeric.
''' </summary>
Public Class usrctlRadiusGrp

    Private Sub usrctlRadiusGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order of the items matters, because the indices 0, 1 and 2 pick the branches in
        ' cboRadiusType_SelectedIndexChanged. Setting SelectedIndex to 0 raises that event, so the
        ' Radius layout is applied on load.
        cboRadiusType.Items.Clear()
        cboRadiusType.Items.Add("Radius")
        cboRadiusType.Items.Add("Arc")
        cboRadiusType.Items.Add("Point")
        cboRadiusType.SelectedIndex = 0

        ' This gives the same z-order as mode 0, with the radius text box drawn above the
        ' reference-point control.
        UsrctlRefPointXY1.BringToFront()
        txtRadiusValue.BringToFront()
    End Sub

    Private Sub cboRadiusType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRadiusType.SelectedIndexChanged
        ' Each input is cleared so that a value from the previous mode does not carry over into
        ' the new one.
        txtRadiusValue.Text = ""
        UsrctlSelectArcID1.txtArcID.Text = ""
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlRefPointXY1.txtNorthing.Text = ""
        UsrctlRefPointXY1.txtEasting.Text = ""
        UsrctlSelectArcID1.chkEnterActive.Checked = False

        If cboRadiusType.SelectedIndex = 0 Then
            UsrctlRefPointXY1.BringToFront()
            txtRadiusValue.BringToFront()
            UsrctlRefPointXY1.rdoDigitizeCoords.Enabled = False
            UsrctlRefPointXY1.rdoEnterPoint.Text = "Enter Radius Value:"
            txtRadiusValue.Focus()
        ElseIf cboRadiusType.SelectedIndex = 1 Then
            UsrctlRefPointXY1.BringToFront()
            UsrctlSelectArcID1.BringToFront()
            UsrctlRefPointXY1.rdoEnterPoint.Text = "Select Arc:"
            UsrctlRefPointXY1.rdoDigitizeCoords.Enabled = False
            UsrctlRefPointXY1.lblNorthing.Enabled = False
            UsrctlRefPointXY1.lblEasting.Enabled = False
            View.ClearStatusBar()
            View.StatusBar1.Items.Item(0).Text = "Select Arc"
            UsrctlSelectArcID1.txtArcID.Focus()
        ElseIf cboRadiusType.SelectedIndex = 2 Then
            ' In Point mode only the reference-point control is shown, with digitizing and the
            ' coordinate labels enabled.
            UsrctlRefPointXY1.BringToFront()
            UsrctlRefPointXY1.BringToFront()
            UsrctlRefPointXY1.rdoEnterPoint.Text = "Select/Enter Point ID:"
            UsrctlRefPointXY1.rdoDigitizeCoords.Enabled = True
            UsrctlRefPointXY1.lblNorthing.Enabled = True
            UsrctlRefPointXY1.lblEasting.Enabled = True
            UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()
        End If

    End Sub

    Private Sub txtRadiusValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRadiusValue.Leave
        ' A blank field is accepted without a prompt.
        If Len(txtRadiusValue.Text) <= 0 Then
            Exit Sub
        End If

        ' For a non-numeric entry the text is cleared and focus is returned, so the user cannot
        ' leave with invalid text.
        If IsNumeric(txtRadiusValue.Text) = False Then
            MsgBox("Please enter a numeric value")
            txtRadiusValue.Text = ""
            txtRadiusValue.Focus()
        End If
    End Sub

    Private Sub UsrctlSelectArcID1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectArcID1.Leave
        UsrctlSelectArcID1.chkEnterActive.Checked = False
    End Sub
End Class
