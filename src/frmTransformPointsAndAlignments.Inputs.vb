' Configures the transform form's inputs as the user works through it. The transformation-method
' combo decides which groups and fields are shown, where the elevation label sits, what it says
' and how tall the form is. The rotation-method combo then switches between angle and direction
' entry inside the custom layout. Leave handlers check the numeric entries. txtPoints_Enter saves
' the text that txtPoints_Leave later compares against, so duplicate removal runs only after a
' real edit. The append button is shown while the feature combo has focus and hidden once focus
' leaves it for anywhere else.
Option Strict Off
Option Explicit On

Partial Public Class frmTransformPointsAndAlignments
    Inherits System.Windows.Forms.Form

    'constant values
    'module dimensions

    '* + * + * + * + * + * + * + * + * + * + * + * + * + * + * + * + * + * + 
    'Description:   used for arrays of points ... takes the array of
    '   points as sTempPntNamesIn, and removes the duplicate elements
    '   and returns the new array in sFinalPoints
    'Inputs:    sTempPntNamesIn - Original Array of Point numbers
    '   sFinalPoints - Array filled with non-repeating numbers
    'Returns:   none
    'Assumes:   
    '  -sFinalPoints is properly sized so we can append at the end
    '  -sTempPntNamesIn contains duplicate coded entries point numbers
    'Effects:   Changes the contents of sFinalPoints
    '* + * + * + * + * + * + * + * + * + * + * + * + * + * + * + * + * + * + 
    Sub CheckForDuplicatePoints(ByRef sTempPntNamesIn() As String, ByRef sFinalPoints() As String)
        ' Merges names from sTempPntNamesIn into sFinalPoints without repeats, using a linear scan
        ' per name. A new name fills the last slot if that slot is empty, otherwise the array
        ' grows by one. Each added name joins the scan list, so repeats within the input are
        ' caught too. Example: final {"1",""} and input {" 2","1","2"} gives "2" in the empty
        ' slot, then "1" and "2" are found, leaving {"1","2"}.
        Dim bFound As Boolean
        Dim lScan As Integer
        Dim lCount As Integer

        Dim lElementCount As Integer

        'clean array up
        For lScan = 0 To UBound(sTempPntNamesIn)
            ' Both arrays are cleaned the same way before any comparison, so names that differ
            ' only in surrounding spaces still match. The caller's input array is changed in
            ' place.
            sTempPntNamesIn(lScan) = EliminateSpaces(sTempPntNamesIn(lScan), "LeadTrailing")
        Next lScan
        For lScan = 0 To UBound(sFinalPoints)
            sFinalPoints(lScan) = EliminateSpaces(sFinalPoints(lScan), "LeadTrailing")
        Next lScan

        lElementCount = 0
        For lScan = 0 To UBound(sTempPntNamesIn)
            bFound = False
            For lCount = 0 To UBound(sFinalPoints)
                If sTempPntNamesIn(lScan) = sFinalPoints(lCount) Then
                    bFound = True
                    Exit For
                End If
            Next lCount
            ' Only the last slot is checked for emptiness, so free space is assumed to sit at the
            ' end of sFinalPoints.
            If bFound = False Then
                If sFinalPoints(UBound(sFinalPoints)) <> vbNullString Then
                    lElementCount = UBound(sFinalPoints) + 1
                    ReDim Preserve sFinalPoints(lElementCount)
                Else : lElementCount = UBound(sFinalPoints)
                End If
                sFinalPoints(lElementCount) = sTempPntNamesIn(lScan)
            End If
        Next lScan

    End Sub

    ''' <summary>
    ''' Each branch resets every control it depends on, not just the ones that differ, so the layout
    ''' is right whichever method was chosen before.
    ''' </summary>
    Private Sub cmbTransMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTransformationMethod.SelectedIndexChanged
        If cmbTransformationMethod.Text = TWO_POINTS_TEXT Then
            lblDeltaElevation.Enabled() = True
            txtDeltaElevation.Enabled() = True
            ' The label position depends on screen DPI: 96 gives (85,170), any other DPI gives
            ' (105,210). The graphics object is created only to read DpiX and is disposed straight
            ' after.
            Dim tempGraphics As Graphics = System.Drawing.Graphics.FromHwnd(Me.Handle)
            If tempGraphics.DpiX = 96 Then
                lblDeltaElevation.Location = (New Point(85, 170))
            Else
                lblDeltaElevation.Location = (New Point(105, 210))
            End If
            tempGraphics.Dispose()
            txtDeltaElevation.Location = origTxtElevation
            lblDeltaElevation.Text = ("Delta Elevation:")
            UsrctlAngleDMS1.SendToBack()
            UsrctlAngleDMS1.Visible = False
            ' The point selectors are narrowed and their text boxes moved to x=160 to fit the
            ' longer prompts. Selectors 3 and 4 repeat the "First"/"Second" wording for the second
            ' group of points.
            Me.UsrctlSelectPointID1.Size = New System.Drawing.Size(230, 20)
            Me.UsrctlSelectPointID1.lblSelectPoint.Text = "Select/Enter First Point:"
            Me.UsrctlSelectPointID1.txtPointID.Location = New Point(160, 0)

            Me.UsrctlSelectPointID2.Size = New System.Drawing.Size(230, 20)
            Me.UsrctlSelectPointID2.lblSelectPoint.Text = "Select/Enter Second Point:"
            Me.UsrctlSelectPointID2.txtPointID.Location = New Point(160, 0)

            Me.UsrctlSelectPointID3.Size = New System.Drawing.Size(230, 20)
            Me.UsrctlSelectPointID3.lblSelectPoint.Text = "Select/Enter First Point:"
            Me.UsrctlSelectPointID3.txtPointID.Location = New Point(160, 0)
            Me.UsrctlSelectPointID4.Size = New System.Drawing.Size(230, 20)
            Me.UsrctlSelectPointID4.lblSelectPoint.Text = "Select/Enter Second Point:"
            Me.UsrctlSelectPointID4.txtPointID.Location = New Point(160, 0)
            grbOriginPoints.Visible = True
            grbDestinationPoints.Visible = True
            Me.grbDestinationPoints.BringToFront()
            UsrctlAngleDMS1.SendToBack()
            UsrctlAngleDMS1.Visible = False
            grbAngle.Visible = False
            lblHorizontalScale.Visible = False
            txtHorizontalScale.Visible = False
            lblVerticalScale.Visible = False
            txtVerticalScale.Visible = False
            lblRotationMethod.Visible = False
            cmbRotationMethod.Visible = False
            UsrctlDirection1.Visible = False
            UsrctlDirection2.Visible = False
            Me.UsrctlSelectPointID1.Focus()
            dXX.Initialize()
            dYY.Initialize()
            ' Each method has its own form height, so the form grows or shrinks to fit the
            ' controls that are visible.
            Me.Height = twoPointsHeight
        ElseIf cmbTransformationMethod.Text = CUSTOM_TEXT Then
            Me.Height = customHeight
            Dim tempGraphics As Graphics = System.Drawing.Graphics.FromHwnd(Me.Handle)
            If tempGraphics.DpiX = 96 Then
                lblDeltaElevation.Location = (New Point(85, 170))
            Else
                lblDeltaElevation.Location = (New Point(105, 210))
            End If
            tempGraphics.Dispose()
            lblDeltaElevation.Text = ("Delta Elevation:")
            ' The custom method takes direct scale and rotation values instead of point pairs, so
            ' both point groups are hidden.
            grbOriginPoints.Visible = False
            grbDestinationPoints.Visible = False
            lblDeltaElevation.Enabled() = True
            txtDeltaElevation.Enabled() = True
            lblHorizontalScale.Visible = True
            txtHorizontalScale.Visible = True
            lblVerticalScale.Visible = True
            txtVerticalScale.Visible = True
            lblRotationMethod.Visible = True
            cmbRotationMethod.Visible = True

            ' Applies the rotation method already selected, using the same visibility rules as
            ' cmbRotationMethod_SelectedIndexChanged, so switching to custom shows the matching
            ' controls without another pick.
            If cmbRotationMethod.SelectedItem = ROTATION_ANGLE_TEXT Then
                UsrctlDirection1.Visible = False
                UsrctlDirection2.Visible = False
                UsrctlDirection1.gbDirection.Visible = False
                UsrctlDirection2.gbDirection.Visible = False
                UsrctlAngleDMS1.SendToBack()
                UsrctlAngleDMS1.Visible = True
                grbAngle.Visible = True
            Else
                UsrctlDirection1.Visible = True
                UsrctlDirection2.Visible = True
                UsrctlDirection1.gbDirection.Visible = True
                UsrctlDirection2.gbDirection.Visible = True
                UsrctlAngleDMS1.SendToBack()
                UsrctlAngleDMS1.Visible = False
                grbAngle.Visible = False
            End If
        ElseIf cmbTransformationMethod.Text = ABSOLUTE_TEXT Or cmbTransformationMethod.Text = RELATIVE_TEXT Then
            ' Absolute mode asks for an elevation at the original label position. Relative mode
            ' asks for a delta at the fixed (105,210) position, with no DPI check.
            If cmbTransformationMethod.Text = ABSOLUTE_TEXT Then
                lblDeltaElevation.Location = origLblElevation
                txtDeltaElevation.Location = origTxtElevation
                lblDeltaElevation.Text = "Elevation:"
            Else
                lblDeltaElevation.Location = (New Point(105, 210))
                txtDeltaElevation.Location = origTxtElevation
                lblDeltaElevation.Text = ("Delta Elevation:")
            End If
            lblDeltaElevation.Enabled() = True
            txtDeltaElevation.Enabled() = True
            lblHorizontalScale.Visible = False
            txtHorizontalScale.Visible = False
            lblVerticalScale.Visible = False
            txtVerticalScale.Visible = False
            lblRotationMethod.Visible = False
            cmbRotationMethod.Visible = False
            UsrctlDirection1.Visible = False
            UsrctlDirection2.Visible = False
            grbOriginPoints.Visible = True
            grbDestinationPoints.Visible = True
            UsrctlAngleDMS1.SendToBack()
            UsrctlAngleDMS1.Visible = False
            grbAngle.Visible = False
            Me.Height = defaultHeight
        Else
            lblDeltaElevation.Location = origLblElevation
            txtDeltaElevation.Location = origTxtElevation
            lblDeltaElevation.Text = "Elevation:"
            UsrctlAngleDMS1.Visible = False
            grbAngle.Visible = False
            lblDeltaElevation.Enabled() = False
            txtDeltaElevation.Enabled() = False
            lblHorizontalScale.Visible = False
            txtHorizontalScale.Visible = False
            lblVerticalScale.Visible = False
            txtVerticalScale.Visible = False
            lblRotationMethod.Visible = False
            cmbRotationMethod.Visible = False
            UsrctlDirection1.Visible = False
            UsrctlDirection2.Visible = False
            grbOriginPoints.Visible = True
            grbDestinationPoints.Visible = True
            Me.Height = defaultHeight
        End If

    End Sub

    Private Sub btnResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

        ' Reset delegates all field and layout restoration to SetDefaults.
        SetDefaults()

    End Sub

    Private Sub txtDeltaElevation_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDeltaElevation.Leave

        ' An empty box is accepted. Non-numeric text shows a message and calls Focus, which keeps
        ' the user in the box until the entry is fixed or cleared.
        If txtDeltaElevation.Text.Length > 0 And IsNumeric(txtDeltaElevation.Text) = False Then
            MsgBox("Please enter a valid Delta Elevation.")
            txtDeltaElevation.Focus()
        End If

    End Sub

    Private Sub txtHorizontalScale_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHorizontalScale.Leave

        ' Accepts 0 to 9999 inclusive. An invalid entry is replaced with DEFAULT_SCALE_VALUE. The
        ' operators do not short-circuit, so Val runs even on non-numeric text.
        If IsNumeric(txtHorizontalScale.Text) = False Or Val(txtHorizontalScale.Text) > 9999 Or Val(txtHorizontalScale.Text) < 0 Then
            MsgBox("Invalid Horizontal Scale Entry:  " & txtHorizontalScale.Text & "  " & "Value is reset to default")
            txtHorizontalScale.Text = DEFAULT_SCALE_VALUE
        End If

        ' Every exit reformats the value to four decimals, so "2.5" becomes "2.5000".
        txtHorizontalScale.Text = Format(Val(txtHorizontalScale.Text), "0.0000")

    End Sub

    Private Sub txtVerticalScale_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVerticalScale.Leave

        ' Uses the same 0 to 9999 rule and reset-to-default as the horizontal scale.
        If IsNumeric(txtVerticalScale.Text) = False Or Val(txtVerticalScale.Text) > 9999 Or Val(txtVerticalScale.Text) < 0 Then
            MsgBox("Invalid Vertical Scale Entry:  " & txtVerticalScale.Text & "  " & "Value is reset to default")
            txtVerticalScale.Text = DEFAULT_SCALE_VALUE
        End If

        ' Normalises to four decimals on every exit, just as the horizontal scale does.
        txtVerticalScale.Text = Format(Val(txtVerticalScale.Text), "0.0000")

    End Sub

    Private Sub cmbRotationMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRotationMethod.SelectedIndexChanged

        ' Text that matches neither constant leaves visibility as it is.
        If cmbRotationMethod.Text = ROTATION_ANGLE_TEXT Then
            UsrctlDirection1.Visible = False
            UsrctlDirection2.Visible = False
            UsrctlDirection1.gbDirection.Visible = False
            UsrctlDirection2.gbDirection.Visible = False
            UsrctlAngleDMS1.Visible = True
            grbAngle.Visible = True
        ElseIf cmbRotationMethod.Text = ROTATION_DIRECTION_TEXT Then
            UsrctlDirection1.Visible = True
            UsrctlDirection2.Visible = True
            UsrctlDirection1.gbDirection.Visible = True
            ' Brings the first direction control to the front so it is not hidden by overlapping
            ' controls.
            UsrctlDirection1.BringToFront()
            UsrctlDirection2.gbDirection.Visible = True
            UsrctlAngleDMS1.Visible = False
            grbAngle.Visible = False
        End If

    End Sub

    Private Sub txtPoints_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPoints.Leave

        ' Trimming before the comparison means that adding only leading or trailing spaces does
        ' not count as an edit.
        txtPoints.Text = txtPoints.Text.Trim()

        ' txtPointsOriginal is set in txtPoints_Enter, so duplicates are removed only when the
        ' text changed while the box had focus.
        If txtPoints.Text <> txtPointsOriginal Then
            RemoveDuplicatesFromArray(txtPoints.Text)
            txtPoints.Refresh()
        End If

        ' The checkbox is cleared on every exit from the box, whether or not the text changed.
        chkEnterActive.Checked = False

    End Sub

    Private Sub cmbFeature_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFeature.Leave

        ' The button stays visible when focus moves onto it, so the click can still reach it.
        If btnAppend.Visible = True And btnAppend.Focused = False Then
            btnAppend.Visible = False
        End If

    End Sub

    Private Sub btnAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppend.Click

        ' Focus goes back to the feature combo first, so the button stays visible after the click.
        ' LoadPoints then appends to the current point text.
        cmbFeature.Focus()
        LoadPoints("Append", tempPointsString, txtPoints.Text)

    End Sub

    Private Sub cmbFeature_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFeature.Enter

        ' Shows the append button whenever the feature combo gets focus; cmbFeature_Leave hides it
        ' again.
        If btnAppend.Visible = False Then
            btnAppend.Visible = True
        End If

    End Sub

    Private Sub cmbFeature_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFeature.SelectedIndexChanged

        ' Clears all highlights before highlighting the newly selected feature, so only that
        ' feature's points are marked.
        View.UnhighlightAll()
        HighlightFeaturePoints()

    End Sub

    Private Sub cmbPoints_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPoints.Validated

        ' Appending is only offered when points are chosen by feature.
        If cmbPoints.SelectedItem = BY_FEATURE_TEXT Then
            btnAppend.Visible = True
        Else
            btnAppend.Visible = False
        End If

    End Sub

    Private Sub txtPoints_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPoints.Enter

        ' Saves the text on entry so that txtPoints_Leave can detect an edit.
        txtPointsOriginal = txtPoints.Text
        txtPointsOriginal.Trim()

    End Sub

End Class
