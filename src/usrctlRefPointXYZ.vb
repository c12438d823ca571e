Public Class usrctlRefPointXYZ
    ' this user control allows the user to select a point id, an xyz location (either enter or digitize).
    ' by selecting the id or xyz, either method, the reference point becomes active
 
 
    Private Sub usrctlRefPointXYZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'make sure enter@digitize radio button is selected and textpointid is enabled
        'and other textboxes are disabled
        UsrctlSelectPointID1.lblSelectPoint.Visible = False
        ' The point-ID control overlaps the Select/Enter radio button, so it is sent behind to
        ' keep the button clickable.
        UsrctlSelectPointID1.SendToBack()

        ' Checking this also runs the radio handler below, which sets the same enabled states and
        ' moves focus to the point ID box.
        rdoEnterPoint.Checked = True
        UsrctlSelectPointID1.txtPointID.Enabled = True

        txtNorthing.Enabled = False
        txtEasting.Enabled = False
        txtElevation.Enabled = False
        chkDigitizeActive.Checked = False
        chkEnterActive.Checked = False
  
    End Sub
 
    ''' <summary>
    ''' Only rdoEnterPoint is wired; both buttons share the group box, so checking Digitize unchecks
    ''' this one and lands in the Else branch.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoEnterPoint.CheckedChanged
        ' if we are entering point id, activate point id textbox
        ' if we are digitizing xyz activate appropriate boxes
        If rdoEnterPoint.Checked = True Then
            UsrctlSelectPointID1.txtPointID.Enabled = True

            txtNorthing.Enabled = False
            txtEasting.Enabled = False
            txtElevation.Enabled = False

            UsrctlSelectPointID1.txtPointID.Focus()
        Else
            UsrctlSelectPointID1.txtPointID.Enabled = False

            txtNorthing.Enabled = True
            txtEasting.Enabled = True
            txtElevation.Enabled = True

            txtNorthing.Focus()
        End If
     
    End Sub
 
    Private Sub UsrctlSelectPointID1_enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID1.Enter
        'activate entering point id
        chkEnterActive.Checked = True 'for dimming/undimming
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Point"
    End Sub
    ''' <summary>
    ''' Shared by all three coordinate boxes, so entering any of them starts digitizing on the form
    ''' that holds them.
    ''' </summary>
    Private Sub HandleEnter()
        ' activate digitizing
        View.ActivateDigitize(txtEasting.FindForm)
        chkDigitizeActive.Checked = True
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Digitize Point"
    End Sub
    Private Sub txtEasting_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEasting.Enter
        HandleEnter()
    End Sub
    Private Sub txtNorthing_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNorthing.Enter
        HandleEnter()
    End Sub
    Private Sub txtElevation_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.Enter
        HandleEnter()
    End Sub
 
    ''' <summary>
    ''' FindPoint is not silent here, so a bad ID can raise its message. When it fails, the
    ''' coordinate boxes keep whatever they held.
    ''' </summary>
    Private Sub UsrctlSelectPointID1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID1.Leave
        Dim bSilent As Boolean = False 'default is not to display MsgBox.
        Dim dEasting As Double
        Dim dNorthing As Double
        Dim dElevation As Double
   
    
        Dim bSuccess As Boolean
        Dim lNbrpts As Integer
  
        'validate selected point 
        bSuccess = FindPoint(UsrctlSelectPointID1.txtPointID.Text, bSilent, lNbrpts, _
               dEasting, dNorthing, dElevation)
    

        'leave easting, northing, elevation blank unless point was found by user.
        If bSuccess Then
            txtEasting.Text = dEasting.ToString(System.Globalization.CultureInfo.InvariantCulture)
            txtNorthing.Text = dNorthing.ToString(System.Globalization.CultureInfo.InvariantCulture)
            txtElevation.Text = dElevation.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If

        ' deactivate entering 
        chkEnterActive.Checked = False 'for dimming/undimming
        View.ClearStatusBar()
        View.DeactivateSelect()

     
    End Sub
    Private Sub DeactivateDigitize()
        View.DeactivateDigitize()
        chkDigitizeActive.Checked = False  'for dimming/undimming
        View.ClearStatusBar()
        View.DeactivateDigitize()
    End Sub

    ''' <summary>
    ''' A non-numeric value is cleared and focus sent back, but digitizing is still turned off
    ''' afterwards.
    ''' </summary>
    Private Sub txtNorthing_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNorthing.Leave
        'if northing doesn't validate, give empty string & focus
        If Len(txtNorthing.Text) <= 0 Then
            DeactivateDigitize()
            Exit Sub
        End If
        If Not IsNumeric(txtNorthing.Text) Then
            MsgBox("Please enter a numeric value")
            txtNorthing.Text = ""
            txtNorthing.Focus()
        End If
        ' deactivate digitizing
        DeactivateDigitize()
        Return
    End Sub
    Private Sub txtEasting_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEasting.Leave
        'if easting doesn't validate, give empty string & focus
        If Len(txtEasting.Text) <= 0 Then
            DeactivateDigitize()
            Exit Sub
        End If
        If Not IsNumeric(txtEasting.Text) Then
            MsgBox("Please enter a numeric value")
            txtEasting.Text = ""
            txtEasting.Focus()
        End If
        DeactivateDigitize()
        Return
    End Sub
    Private Sub txtElevation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.Leave
        'if elevation doesn't validate, give empty string & focus
        If Len(txtElevation.Text) <= 0 Then
            DeactivateDigitize()
            Exit Sub
        End If
        If Not IsNumeric(txtElevation.Text) Then
            MsgBox("Please enter a numeric value")
            txtElevation.Text = ""
            txtElevation.Focus()
        End If
        ' deactivate digitizing
        DeactivateDigitize()
        Return
    End Sub

    ''' <summary>
    ''' Setting the radio button raises its handler only when it was not already checked.
    ''' </summary>
    Public Sub Reset()
        UsrctlSelectPointID1.txtPointID.Text = ""
        txtNorthing.Text = ""
        txtEasting.Text = ""
        txtElevation.Text = ""
        rdoEnterPoint.Checked = True
    End Sub
 
End Class
