''' <summary>
''' A user control for entering an angle as degrees, minutes and seconds under one of three kinds
''' (deflection, skew or plain angle) and keeping a hidden text box, txtAngle, holding the composed
''' angle string. Choosing a kind in cboAngleType sets which direction combos show and resets the
''' three number boxes to zero. Every change to the degree, minute or second box or to either
''' direction combo rebuilds txtAngle in the form for the current kind. The degree box also splits
''' packed input into the three boxes, whose own change handlers then rebuild the string. KeyPress
''' handlers filter typed characters and Leave handlers fill defaults or insist on numbers.
''' </summary>
Public Class usrctlAngleGrp
    Private Sub usrctlAngle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboAngleType.Items.Clear()
        cboAngleType.Items.Add("Deflection") '0
        cboAngleType.Items.Add("Skew") '1
        cboAngleType.Items.Add("Angle") '2

        cboNS.Items.Clear()
        cboNS.Items.Add("L") '0
        cboNS.Items.Add("R") '1
        'Changed signal is still not working. It works when the previous selected index is different from the changed one
        'Actually I added this code only to put the initial value to the angle textbox.
        cboNS.SelectedIndex = 0
        ' cboNS is set while cboAngleType is still unselected, so its handler matches no kind and
        ' builds nothing. Setting the kind to 1 and then 2 runs the kind handler twice and ends in
        ' the plain-angle layout with the boxes at 0, 0 and 0.00.
        cboAngleType.SelectedIndex = 1
        cboAngleType.SelectedIndex = 2
        ' txtAngle only carries the composed result; it stays hidden and behind the other
        ' controls.
        txtAngle.Visible = False
        txtAngle.SendToBack()
    End Sub

    ''' <summary>
    ''' Runs on each kind change and rebuilds the layout from scratch. The point-selection control
    ''' is switched off and hidden in every branch.
    ''' </summary>
    Private Sub cboAngleType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAngleType.SelectedIndexChanged
        'First Clear the form
        txtAngle.Visible = False
        txtAngle.SendToBack()
        UsrctlSelectPointID1.chkEnterActive.Checked = False
        '2. Fill the selection controls with proper items.
        If cboAngleType.SelectedIndex = 0 Then
            'For Deflection angle
            cboNS.Visible = False
            cboEW.Visible = True
            ' Clearing drops the selection to -1 before the new letters go in. Setting index 0
            ' afterwards raises cboEW_SelectedIndexChanged, which writes the new letter into
            ' txtAngle.
            cboEW.Items.Clear()
            cboEW.Items.Add("L")
            cboEW.Items.Add("R")
            cboEW.SelectedIndex = 0
            txtDegree.Visible = True
            ' Assigning the text raises txtDegree_TextChanged. The minute and second assignments
            ' below raise their own handlers, so txtAngle is rebuilt after each reset.
            txtDegree.Text = "0"
            lblDegree.Visible = True
            txtMinute.Visible = True
            txtMinute.Text = "0"
            lblMinute.Visible = True
            txtSecond.Visible = True
            txtSecond.Text = "0.00"
            lblSecond.Visible = True
            UsrctlSelectPointID1.Visible = False
            UsrctlSelectPointID1.SendToBack()
        ElseIf cboAngleType.SelectedIndex = 1 Then
            'For Skew angle
            cboNS.Visible = True
            cboEW.Visible = True
            cboEW.Items.Clear()
            ' For skew, cboEW holds F/B and cboNS supplies the L/R prefix. Deflection uses cboEW
            ' for L/R and prefixes a fixed "D".
            cboEW.Items.Add("F")
            cboEW.Items.Add("B")
            cboEW.SelectedIndex = 0
            txtDegree.Visible = True
            txtDegree.Text = "0"
            lblDegree.Visible = True
            txtMinute.Visible = True
            txtMinute.Text = "0"
            lblMinute.Visible = True
            txtSecond.Visible = True
            txtSecond.Text = "0.00"
            lblSecond.Visible = True
            UsrctlSelectPointID1.Visible = False
            UsrctlSelectPointID1.SendToBack()
        ElseIf cboAngleType.SelectedIndex = 2 Then
            'For Angle to use in traverse computation
            cboNS.Visible = False
            cboEW.Visible = False
            txtDegree.Visible = True
            txtDegree.Text = "0"
            lblDegree.Visible = True
            txtMinute.Visible = True
            txtMinute.Text = "0"
            lblMinute.Visible = True
            txtSecond.Visible = True
            txtSecond.Text = "0.00"
            lblSecond.Visible = True
            UsrctlSelectPointID1.Visible = False
            UsrctlSelectPointID1.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' Composes txtAngle for the current kind; the same three-way block is repeated in every change
    ''' handler below. With 12, 30 and 45.50 the results are D12^30'45.50"R for deflection,
    ''' L12^30'45.50"F for skew and 12^30'45.50" for a plain angle.
    ''' </summary>
    Private Sub cboNS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNS.SelectedIndexChanged
        If cboAngleType.SelectedIndex = 0 Then 'Deflection
            ' The index checks stop Items() from being read while a combo has no selection, as it
            ' does just after its items are cleared.
            If cboEW.SelectedIndex >= 0 Then _
            txtAngle.Text = "D" _
               + txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """" + cboEW.Items(cboEW.SelectedIndex)
        ElseIf cboAngleType.SelectedIndex = 1 Then 'Skew
            If cboNS.SelectedIndex >= 0 And cboEW.SelectedIndex >= 0 Then _
            txtAngle.Text = cboNS.Items(cboNS.SelectedIndex) + _
            txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """" + cboEW.Items(cboEW.SelectedIndex)
        ElseIf cboAngleType.SelectedIndex() = 2 Then 'Angle
            txtAngle.Text = txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """"
        End If
    End Sub

    ''' <summary>
    ''' Lets a key through only if it is a digit, backspace (character code 8) or a period; anything
    ''' else is overwritten. A typed space is therefore rejected, so the spaced form parsed in
    ''' txtDegree_TextChanged can only arrive through text set by other means.
    ''' </summary>
    Private Sub txtDegree_TextChanged_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDegree.KeyPress
        If Not IsNumeric(e.KeyChar.ToString()) And _
           Not Asc(e.KeyChar) = 8 And Not e.KeyChar.ToString() = "." Then
            e.KeyChar = ""
        End If

    End Sub

    ''' <summary>
    ''' Unlike degrees and seconds, a period is not accepted here, so typed minutes stay whole
    ''' numbers.
    ''' </summary>
    Private Sub txtMinute_TextChanged_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinute.KeyPress
        If Not IsNumeric(e.KeyChar.ToString()) And _
           Not Asc(e.KeyChar) = 8 Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub txtSecond_TextChanged_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSecond.KeyPress
        If Not IsNumeric(e.KeyChar.ToString()) And _
         Not Asc(e.KeyChar) = 8 And Not e.KeyChar.ToString() = "." Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub txtDegree_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDegree.TextChanged
        If txtDegree.Text.Length > 0 Then
            Dim strInputAngles, strSecond As String
            Dim intInputDegrees, intInputMinutes, intLengthThruDecimal, intLengthThruSpace As Integer
            Dim sngInputSeconds As Double
            Dim intPeriodPlace, intSpacePlace, intExtraSecondPartLength As Integer
            strInputAngles = CWBUtil.EliminateSpaces(txtDegree.Text, "Leading")
            ' InStr is 1-based and returns 0 when the character is absent. The count after the
            ' period therefore equals the whole length when there is no period.
            intPeriodPlace = InStr(strInputAngles, ".")
            intSpacePlace = InStr(strInputAngles, " ")
            intLengthThruDecimal = strInputAngles.Length - intPeriodPlace
            If intLengthThruDecimal < 0 Then intLengthThruDecimal = 0
            intLengthThruSpace = strInputAngles.Length - intSpacePlace
            If intLengthThruSpace < 0 Then intLengthThruSpace = 0

            ' Packed DDD.MMSSss form, which needs exactly six characters after the period. For
            ' 12.304550: degrees 12, the six digits 304550 give minutes 30 and the seconds part
            ' 4550, so seconds are 45.50.
            If intPeriodPlace > 0 And _
                intLengthThruDecimal = 6 And _
                IsNumeric(txtDegree.Text) Then 'Deg, min, sec

                intInputDegrees = CInt(Int(strInputAngles))
                ' Adding 0.5 before Int rounds the scaled fraction, so floating-point error such
                ' as 304549.9999 still yields 304550.
                intExtraSecondPartLength = Int((Val(strInputAngles) - intInputDegrees) * 1000000 + 0.5)
                intInputMinutes = intExtraSecondPartLength \ 10000
                intExtraSecondPartLength = intExtraSecondPartLength Mod 10000
                sngInputSeconds = intExtraSecondPartLength / 100
                ' Writing the whole degrees back re-enters this handler. The text then has no
                ' period, so it only rebuilds txtAngle; the minute and second assignments that
                ' follow bring it up to date.
                txtDegree.Text = Format(intInputDegrees, "0")
                txtMinute.Text = Format(intInputMinutes, "0")
                txtSecond.Text = Format(sngInputSeconds, "0.00")
            ElseIf intSpacePlace > 0 And intLengthThruDecimal = 2 Then 'Deg, min, sec
                intInputDegrees = CInt(Int(Mid(strInputAngles, 1, intSpacePlace - 1)))
                strSecond = Mid(strInputAngles, intSpacePlace + 1, 2)
                intInputMinutes = Val(strSecond)
                strSecond = Mid(strInputAngles, intSpacePlace + 3, strInputAngles.Length)
                sngInputSeconds = Val(strSecond)
                txtDegree.Text = Format(intInputDegrees, "0")
                txtMinute.Text = Format(intInputMinutes, "0")
                txtSecond.Text = Format(sngInputSeconds, "0.00")
            ElseIf intPeriodPlace > 0 Or intSpacePlace > 0 Then
                txtMinute.Text = "0"
                txtSecond.Text = "0.00"
            End If
        End If
        'Code added
        If cboAngleType.SelectedIndex = 0 Then 'Deflection
            If cboEW.SelectedIndex >= 0 Then _
            txtAngle.Text = "D" _
               + txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """" + cboEW.Items(cboEW.SelectedIndex)
        ElseIf cboAngleType.SelectedIndex = 1 Then 'Skew
            If cboNS.SelectedIndex >= 0 And cboEW.SelectedIndex >= 0 Then _
            txtAngle.Text = cboNS.Items(cboNS.SelectedIndex) + _
                txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """" + cboEW.Items(cboEW.SelectedIndex)
        ElseIf cboAngleType.SelectedIndex() = 2 Then 'Angle
            txtAngle.Text = txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds txtAngle the same way as the degree handler, without any parsing.
    ''' </summary>
    Private Sub txtMinute_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinute.TextChanged
        If cboAngleType.SelectedIndex = 0 Then 'Deflection
            If cboEW.SelectedIndex >= 0 Then _
            txtAngle.Text = "D" _
               + txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """" + cboEW.Items(cboEW.SelectedIndex)
        ElseIf cboAngleType.SelectedIndex = 1 Then 'Skew
            If cboNS.SelectedIndex >= 0 And cboEW.SelectedIndex >= 0 Then _
            txtAngle.Text = cboNS.Items(cboNS.SelectedIndex) + _
                txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """" + cboEW.Items(cboEW.SelectedIndex)
        ElseIf cboAngleType.SelectedIndex() = 2 Then 'Angle
            txtAngle.Text = txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """"
        End If

    End Sub

    Private Sub txtSecond_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSecond.TextChanged
        If cboAngleType.SelectedIndex = 0 Then 'Deflection
            If cboEW.SelectedIndex >= 0 Then _
            txtAngle.Text = "D" _
               + txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """" + cboEW.Items(cboEW.SelectedIndex)
        ElseIf cboAngleType.SelectedIndex = 1 Then 'Skew
            If cboNS.SelectedIndex >= 0 And cboEW.SelectedIndex >= 0 Then _
            txtAngle.Text = cboNS.Items(cboNS.SelectedIndex) + _
                txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """" + cboEW.Items(cboEW.SelectedIndex)
        ElseIf cboAngleType.SelectedIndex() = 2 Then 'Angle
            txtAngle.Text = txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """"
        End If

    End Sub

    ''' <summary>
    ''' Before checking degrees, the minute and second boxes are also reset to zero if they hold
    ''' nothing numeric. An empty degree box becomes 0 rather than an error.
    ''' </summary>
    Private Sub txtDegree_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtDegree.Leave
        If Len(txtDegree.Text) <= 0 Then txtDegree.Text = "0"
        If Not IsNumeric(txtMinute.Text) Then txtMinute.Text = "0"
        If Not IsNumeric(txtSecond.Text) Then txtSecond.Text = "0.00"
        If Not IsNumeric(txtDegree.Text) Then
            MsgBox("Please enter a numeric value")
            ' Clearing raises txtDegree_TextChanged, and Focus returns the user to the box before
            ' the next control keeps focus.
            txtDegree.Text = ""
            txtDegree.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub txtMinute_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtMinute.Leave
        ' An empty box defaults to 0 and passes. Only text that is present but not numeric brings
        ' the message and refocus.
        If Len(txtMinute.Text) <= 0 Then txtMinute.Text = "0"
        If Not IsNumeric(txtMinute.Text) Then
            MsgBox("Please enter a numeric value")
            txtMinute.Text = ""
            txtMinute.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub txtSecond_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtSecond.Leave
        If Len(txtSecond.Text) <= 0 Then txtSecond.Text = "0.00"
        If Not IsNumeric(txtSecond.Text) Then
            MsgBox("Please enter a numeric value")
            txtSecond.Text = ""
            txtSecond.Focus()
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Switching a direction letter rebuilds txtAngle in the same way as a number edit does.
    ''' </summary>
    Private Sub cboEW_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEW.SelectedIndexChanged
        If cboAngleType.SelectedIndex = 0 Then 'Deflection
            If cboEW.SelectedIndex >= 0 Then _
            txtAngle.Text = "D" _
               + txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """" + cboEW.Items(cboEW.SelectedIndex)

        ElseIf cboAngleType.SelectedIndex = 1 Then 'Skew
            If cboNS.SelectedIndex >= 0 And cboEW.SelectedIndex >= 0 Then _
            txtAngle.Text = cboNS.Items(cboNS.SelectedIndex) + _
                txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """" + cboEW.Items(cboEW.SelectedIndex)
        ElseIf cboAngleType.SelectedIndex() = 2 Then 'Angle
            txtAngle.Text = txtDegree.Text + "^" _
               + txtMinute.Text + "'" _
               + txtSecond.Text + """"
        End If

    End Sub

    ''' <summary>
    ''' Leaving the point-selection control switches off its chkEnterActive box, as a kind change
    ''' does.
    ''' </summary>
    Private Sub UsrctlSelectPointID1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID1.Leave
        UsrctlSelectPointID1.chkEnterActive.Checked = False
    End Sub
End Class
