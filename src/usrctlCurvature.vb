''' <summary>
''' Collects a curvature as either a typed radius or a selected arc: the combo box picks the mode,
''' and each change clears both inputs and brings the matching one forward among overlapping
''' controls. Leaving the radius box rejects non-numeric text; leaving the arc selector unchecks its
''' enter option.
''' </summary>
Public Class usrctlCurvature

    Private Sub usrctlCurvature_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboCurvatureType.Items.Clear()
        cboCurvatureType.Items.Add("Radius")
        cboCurvatureType.Items.Add("Arc")
        ' Setting the index raises SelectedIndexChanged, so the control opens in radius mode.
        cboCurvatureType.SelectedIndex = 0
        UsrctlSelectArcID1.SendToBack()
        txtRadiusValue.BringToFront()

    End Sub

    Private Sub cboCurvatureType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCurvatureType.SelectedIndexChanged

        ' Both inputs are cleared on every switch so no value from the other mode is kept.
        txtRadiusValue.Text = ""
        UsrctlSelectArcID1.txtArcID.Text = ""
        UsrctlSelectArcID1.chkEnterActive.Checked = False

        If cboCurvatureType.SelectedIndex = 0 Then
            txtRadiusValue.BringToFront()
            lblCurvature.BringToFront()
            lblCurvature.Text = "Enter Radius Value:"
            txtRadiusValue.Focus()
        ElseIf cboCurvatureType.SelectedIndex = 1 Then
            UsrctlSelectArcID1.BringToFront()
            UsrctlSelectArcID1.lblSelectArc.Text = "Select Arc:"
            My.Forms.View.ClearStatusBar()
            My.Forms.View.StatusBar1.Items(0).Text = "Select Arc"
            UsrctlSelectArcID1.txtArcID.Focus()
        End If
    End Sub

    Private Sub txtRadiusValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRadiusValue.Leave
        ' An empty box is accepted so focus can leave without a value.
        If Len(txtRadiusValue.Text) <= 0 Then Exit Sub
        If Not IsNumeric(txtRadiusValue.Text) Then
            MsgBox("Please enter a numeric value")
            txtRadiusValue.Text = ""
            txtRadiusValue.Focus()
        End If
    End Sub

    Private Sub UsrctlSelectArcID1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectArcID1.Leave
        UsrctlSelectArcID1.chkEnterActive.Checked = False
    End Sub
End Class
