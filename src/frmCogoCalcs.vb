Option Strict Off
Option Explicit On
Friend Class frmCogoCalcs
	'DESCRIPTION:   This form is use to house all COGO calculations other than these in frmCogoPoints
	'
	'ASSUMPTIONS:   None
	'
	'PARAMETERS:    <none>
	'
	'RETURNS:       Nothing
	'
	'MODIFICATION HISTORY:
	'
	'Date       Comment
	'06/01/07   Ver 2.7.0.0
	'           New program
	'08/19/07   Ver 3.0.1
	'           Added new Button for Aligment Increment Report
	'05/21/10   Ver 3.3.0.3
	'           Modified LoadButtonArray to work in winXP
	'           Added code to ...Click to manage new lastCmd  stack
    '========================================================================
    Private formPtrs(7) As Form  ' This array holds the form pointers so that we may Nothing form on Close

    ''' <summary>
    ''' All seven buttons share this handler and Button.Name selects the case, so renaming a button
    ''' in the designer means renaming its Case string too.
    ''' </summary>
    Private Sub Toolbar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles calcBearDistTwoPts.Click, calcBearDistSeriesPts.Click, calcAngleThreePts.Click, calcAngleTwoLines.Click, calcStaOff.Click, StaOffRept.Click, trnfrmPointsAndAlignments.Click
        '  Determine which button was pushed
        Dim Button As ToolStripItem = eventSender
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Checked marks a tool as open; a second click is ignored until the close message in
        ' WndProc clears it.
        If CType(Toolbar.Items(Button.Name), ToolStripButton).Checked Then Exit Sub
        CType(Toolbar.Items(Button.Name), ToolStripButton).Checked = True

        ' The command is recorded before the tool opens, so it is recorded even when the tool is
        ' already loaded but hidden.
        View.SetLastCommand(Button.Name)

        Select Case Button.Name
            Case "calcBearDistTwoPts"
                If formPtrs(0) Is Nothing Then
                    formPtrs(0) = New CalcBearDist2Pts
                    CType(formPtrs(0), CalcBearDist2Pts).myCaller = Me
                    ' TbNdx must equal both the formPtrs slot and the button's position in
                    ' Toolbar.Items, because the close message hands it back as the index for
                    ' both. Reordering the toolbar items breaks that link.
                    CType(formPtrs(0), CalcBearDist2Pts).TbNdx = 0
                End If
                ' A kept form may exist but be hidden, so it is shown again rather than rebuilt.
                ' Show(View) makes View the owner.
                If Not formPtrs(0).Visible Then
                    formPtrs(0).Show(View)
                End If

            Case "calcBearDistSeriesPts"
                If formPtrs(1) Is Nothing Then
                    formPtrs(1) = New CalcBearDistSeriesPts
                    CType(formPtrs(1), CalcBearDistSeriesPts).myCaller = Me
                    CType(formPtrs(1), CalcBearDistSeriesPts).TbNdx = 1
                End If
                If Not formPtrs(1).Visible Then
                    formPtrs(1).Show(View)
                End If

            Case "calcAngleThreePts"
                If formPtrs(2) Is Nothing Then
                    formPtrs(2) = New CalcAngleBetween3Pts
                    CType(formPtrs(2), CalcAngleBetween3Pts).myCaller = Me
                    CType(formPtrs(2), CalcAngleBetween3Pts).TbNdx = 2
                End If
                If Not formPtrs(2).Visible Then
                    formPtrs(2).Show(View)
                End If

            Case "calcAngleTwoLines"
                If formPtrs(3) Is Nothing Then
                    formPtrs(3) = New CalcAngleBetween2Lines
                    CType(formPtrs(3), CalcAngleBetween2Lines).myCaller = Me
                    CType(formPtrs(3), CalcAngleBetween2Lines).TbNdx = 3
                End If
                If Not formPtrs(3).Visible Then
                    formPtrs(3).Show(View)
                End If

            Case "calcStaOff"
                If formPtrs(4) Is Nothing Then
                    formPtrs(4) = New CalcStationOffset
                    CType(formPtrs(4), CalcStationOffset).myCaller = Me
                    CType(formPtrs(4), CalcStationOffset).TbNdx = 4
                End If
                If Not formPtrs(4).Visible Then
                    formPtrs(4).Show(View)
                End If

            Case "StaOffRept"
                If formPtrs(5) Is Nothing Then
                    formPtrs(5) = New frmStaOffReport
                    ' chkSOE is cleared only when the form is first built, not each time it is
                    ' shown again.
                    CType(formPtrs(5), frmStaOffReport).chkSOE.Checked = False
                    CType(formPtrs(5), frmStaOffReport).myCaller = Me
                    CType(formPtrs(5), frmStaOffReport).TbNdx = 5   ' this compinsates for the fact that this STAOFF form is shared and has a button hidden in tbStaOff
                End If
                If Not formPtrs(5).Visible Then
                    formPtrs(5).Show(View)
                End If

            Case "trnfrmPointsAndAlignments"
                If formPtrs(6) Is Nothing Then
                    formPtrs(6) = New frmTransformPointsAndAlignments
                    CType(formPtrs(6), frmTransformPointsAndAlignments).myCaller = Me
                    CType(formPtrs(6), frmTransformPointsAndAlignments).TbNdx = 6
                End If
                If Not formPtrs(6).Visible Then
                    formPtrs(6).Show(View)
                End If

        End Select

        Toolbar.Refresh()  'leave (redraw) this invite so that we get a picture of what we picked

    End Sub

    Private Sub frmCogoCalcs_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' #########################################################################
        ' #	This sub resets internal vars to defautls when form is closed
        ' # NOTE:		Button.Checked = False   done in WndProc
        ' #########################################################################

        View.ResetFormVars("frmCogoCalcs")

    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * *
        ' *  This procedure permits a user to close sub-form with a click   *
        ' *  on the control button (upper left) as an alternate to picking  *
        ' *  the [Cancel] (Close) button in the form.                       *
        ' * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * *

        '  Sub-form closed notification (WM_USER + 20), LParam holds the toolbar index
        If m.Msg = &H414 Then

            ' ndx indexes Toolbar.Items and formPtrs directly, so it has to be one of the TbNdx
            ' values 0 to 6.
            Dim ndx As Integer = CInt(m.GetLParam(GetType(Integer)))

            ' Reset flag on toolbox
            CType(Toolbar.Items(ndx), ToolStripButton).Checked = False

            ' nothing form pointer so we dont complain if we try to access it but it isnt loaded later
            formPtrs(ndx) = Nothing

        End If

        ' The base handler runs for every message, including the sub-form close notice.
        MyBase.WndProc(m)
    End Sub

End Class
