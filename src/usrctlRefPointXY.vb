''' <summary>
''' Gets a reference point for the user, either by picking an existing point ID or by typing or
''' digitizing northing and easting. A radio button decides which input is enabled. Two check boxes,
''' chkEnterActive and chkDigitizeActive, show whether point selection or digitizing is under way.
''' Each Enter handler sets its flag and writes a prompt to View's shared status bar, and the
''' matching Leave handler clears the flag and switches that mode off in View. A successful ID
''' lookup copies the point's X into easting and Y into northing.
''' </summary>
Public Class usrctlRefPointXY

    ''' <summary>
    ''' Clears the selection flag whenever focus leaves the whole control, so the flag cannot stay
    ''' set after the user moves elsewhere.
    ''' </summary>
    Private Sub usrctlRefPointXY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

        chkEnterActive.Checked = False

    End Sub


#Region "Causes user to enter either point ID or coordinates for reference point"
    ''' <summary>
    ''' Starts in point-ID mode, with the ID box enabled, both coordinate boxes disabled and both
    ''' mode flags cleared.
    ''' </summary>
    Private Sub usrctlRefPointXY_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UsrctlSelectPointID1.lblSelectPoint.Visible = False
        UsrctlSelectPointID1.SendToBack()
        rdoEnterPoint.Checked = True
        UsrctlSelectPointID1.txtPointID.Enabled = True
        txtNorthing.Enabled = False
        txtEasting.Enabled = False
        chkDigitizeActive.Checked = False
        chkEnterActive.Checked = False
    End Sub

    ''' <summary>
    ''' Runs on both checking and unchecking. The Else branch moves focus to the northing box, whose
    ''' Enter handler then turns digitizing on.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoEnterPoint.CheckedChanged

        If rdoEnterPoint.Checked Then
            UsrctlSelectPointID1.txtPointID.Enabled = True
            txtNorthing.Enabled = False
            txtEasting.Enabled = False
            UsrctlSelectPointID1.txtPointID.Focus()
        Else
            UsrctlSelectPointID1.txtPointID.Enabled = False
            txtNorthing.Enabled = True
            txtEasting.Enabled = True
            txtNorthing.Focus()
        End If
    End Sub

    Private Sub UsrctlSelectPointID1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID1.Enter
        chkEnterActive.Checked = True

        View.ClearStatusBar()
        View.StatusBar1.Items.Item(0).Text = "Select Point"

    End Sub

    ''' <summary>
    ''' If FindPoint returns False, the coordinate boxes keep their earlier text. Z is fetched but
    ''' not shown. Selection mode ends whether or not the lookup succeeded.
    ''' </summary>
    Private Sub UsrctlSelectPointID1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID1.Leave

        Dim id As Integer
        Dim TempX, TempY, TempZ As Double
        Dim Point_exists As Boolean

        Point_exists = False
        If FindPoint(UsrctlSelectPointID1.txtPointID.Text, Point_exists, id, TempX, TempY, TempZ) Then
            txtEasting.Text = Format(TempX)
            txtNorthing.Text = Format(TempY)
        End If


        chkEnterActive.Checked = False

        View.ClearStatusBar()
        View.DeactivateSelect()

    End Sub

#End Region

#Region "Reference Point Digitizing"

    ''' <summary>
    ''' Digitizing is activated for the form that holds this box.
    ''' </summary>
    Private Sub txtNorthing_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNorthing.Enter

        'make sure the digitize mouse pointer is turned on
        View.ActivateDigitize(txtNorthing.FindForm)
        chkDigitizeActive.Checked = True


        View.ClearStatusBar()
        View.StatusBar1.Items.Item(0).Text = "Digitize Point"


    End Sub
    Private Sub txtNorthing_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNorthing.Leave

        ' A non-numeric value is cleared and focus goes back to this box; digitizing stays on, so
        ' the user can still click the chart. An empty box skips the check but still turns
        ' digitizing off.
        If Len(txtNorthing.Text) > 0 AndAlso Not IsNumeric(txtNorthing.Text) Then
            MsgBox("Please enter a numeric value")
            txtNorthing.Text = ""
            txtNorthing.Focus()
            Exit Sub
        End If
        Dim i As Integer
        ' Slots 1 through MaxDrawWin are checked, and empty slots are skipped, so each open
        ' drawing window stops digitizing before View's own digitize mode is turned off.
        For i = 1 To View.MaxDrawWin
            If Not (View.Item(i) Is Nothing) Then
                View.Item(i).CWBDeactivateDigitize()
            End If
        Next


        chkDigitizeActive.Checked = False

        View.ClearStatusBar()
        View.DeactivateDigitize()

    End Sub

    Private Sub txtEasting_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEasting.Enter
        'make sure the digitize mouse pointer is turned on
        View.ActivateDigitize(txtEasting.FindForm)
        chkDigitizeActive.Checked = True

        View.ClearStatusBar()
        View.StatusBar1.Items.Item(0).Text = "Digitize Point"


    End Sub

    ''' <summary>
    ''' Uses the same check and teardown as the northing box. An invalid entry clears the box and
    ''' sets focus back to it, and digitizing stays on.
    ''' </summary>
    Private Sub txtEasting_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEasting.Leave
        If Len(txtEasting.Text) > 0 AndAlso Not IsNumeric(txtEasting.Text) Then
            MsgBox("Please enter a numeric value")
            txtEasting.Text = ""
            txtEasting.Focus()
            Exit Sub
        End If

        Dim i As Integer
        For i = 1 To View.MaxDrawWin
            If Not (View.Item(i) Is Nothing) Then
                View.Item(i).CWBDeactivateDigitize()
            End If
        Next


        chkDigitizeActive.Checked = False

        View.ClearStatusBar()
        View.DeactivateDigitize()

    End Sub
#End Region
End Class
