''' <summary>
''' Edits an angle as three text boxes for degrees, minutes and seconds, and mirrors them in
''' txtAngle as text of the form D^M'S". Values come either from SetDegreesMinutesSeconds, which
''' must run before Load to be kept, or from Load's zero defaults. KeyPress handlers limit the
''' characters that can be typed. The degree box's TextChanged splits a packed entry across all
''' three boxes, and every TextChanged rebuilds txtAngle. Leave handlers range-check each box; on
''' failure they show a message, blank the box and return focus to it.
''' </summary>
Public Class usrctlAngleDMS

    ''' <summary>
    ''' Only ever set to True and never cleared, so once values are supplied a later Load leaves the
    ''' boxes alone.
    ''' </summary>
    Private blnValuesSet As Boolean

    Public Sub SetDegreesMinutesSeconds(ByVal degrees As String, ByVal minutes As String, ByVal seconds As String)
        blnValuesSet = True
        ' Assigning txtDegree fires its TextChanged parsing first; the minutes and seconds written
        ' next override anything that parsing put in their boxes.
        txtDegree.Text = degrees
        txtMinute.Text = minutes
        txtSecond.Text = seconds
        txtAngle.Text = CStr(txtDegree.Text & "^" & txtMinute.Text & "'" & txtSecond.Text & Chr(34))
    End Sub

    Private Sub usrctlAngleDMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load resets all fields unless SetDegreesMinutesSeconds has already supplied values.
        If blnValuesSet Then Exit Sub
        txtDegree.Text = "0"
        txtMinute.Text = "0"
        txtSecond.Text = "0.00"
        txtAngle.Text = CStr(txtDegree.Text & "^" & txtMinute.Text & "'" & txtSecond.Text & Chr(34))
    End Sub

    Private Sub txtDegree_TextChanged_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDegree.KeyPress
        ' Allows digits, backspace and a period, and cancels any other key by replacing its
        ' character. A space is rejected here, so the space-separated form parsed in TextChanged
        ' cannot arrive by typing.
        If IsNumeric(e.KeyChar.ToString) = False And Asc(e.KeyChar) <> Keys.Back And e.KeyChar.ToString <> "." Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub txtMinute_TextChanged_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinute.KeyPress
        ' Unlike the other two boxes, this one refuses a period, so typed minutes are whole
        ' numbers.
        If IsNumeric(e.KeyChar.ToString) = False And Asc(e.KeyChar) <> Keys.Back Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub txtSecond_TextChanged_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSecond.KeyPress
        If IsNumeric(e.KeyChar.ToString) = False And Asc(e.KeyChar) <> Keys.Back And e.KeyChar.ToString <> "." Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub txtDegree_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDegree.TextChanged
        Dim intDegree, intMinute As Integer
        Dim sngSecond As Double
        Dim intDinD, intDiM, tmpCount, tmpCount2, intSecond As Integer
        Dim strDMS, tmp As String

        If txtDegree.Text.Length > 0 Then
            'Eliminate any leading spaces
            strDMS = CWBUtil.EliminateSpaces(txtDegree.Text, "Leading")
            ' Both positions are 1-based and 0 when the character is absent. tmpCount is the
            ' number of characters after the period, or the whole length when there is no period.
            intDinD = InStr(strDMS, ".")
            intDiM = InStr(strDMS, " ")
            tmpCount = Len(strDMS) - intDinD
            If tmpCount < 0 Then tmpCount = 0
            tmpCount2 = Len(strDMS) - intDiM
            If tmpCount2 < 0 Then tmpCount2 = 0

            'If intDinD>0 then a "." is present
            'When this is presente tmpCount value should be 6
            'and the text in to contain only 1 period "."

            'If intDiM>0 then a " " is present
            'When this is presente tmpCount value should be 2
            'and the text in to contain only 1 group of numbers separated by a space " "

            If intDinD > 0 And tmpCount = 6 And IsNumeric(txtDegree.Text) Then
                ' Packed DDD.MMSSss entry, with exactly six digits after the period. For
                ' 45.301530: degrees 45, the fraction rounds to 301530 millionths, giving
                ' minutes 30 and seconds 1530 / 100 = 15.30.
                intDegree = Int(strDMS)
                intSecond = Int((Val(strDMS) - intDegree) * 1000000 + 0.5)
                intMinute = intSecond \ 10000

                'changed to be exact
                intSecond = intSecond Mod 10000
                sngSecond = intSecond / 100

                ' Writing the degree box re-enters this handler. The reformatted whole number has
                ' no period or space, so that nested pass only rebuilds txtAngle.
                txtDegree.Text = Format(intDegree, "0")
                txtMinute.Text = Format(intMinute, "0")
                txtSecond.Text = Format(sngSecond, "0.00")

            ElseIf intDiM > 0 And tmpCount = 2 Then
                intDegree = Int(Mid(strDMS, 1, intDiM - 1))
                tmp = Mid(strDMS, intDiM + 1, 2)
                intMinute = Val(tmp)
                tmp = Mid(strDMS, intDiM + 3, Len(strDMS))
                sngSecond = Val(tmp)

                txtDegree.Text = Format(intDegree, "0")
                txtMinute.Text = Format(intMinute, "0")
                txtSecond.Text = Format(sngSecond, "0.00")

            ElseIf intDinD > 0 Or intDiM > 0 Then
                txtMinute.Text = ""
                txtSecond.Text = ""
            End If
        End If
        txtAngle.Text = CStr(txtDegree.Text & "^" & txtMinute.Text & "'" & txtSecond.Text & Chr(34))
    End Sub

    Private Sub txtMinute_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinute.TextChanged
        txtAngle.Text = CStr(txtDegree.Text & "^" & txtMinute.Text & "'" & txtSecond.Text & Chr(34))
    End Sub

    Private Sub txtSecond_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSecond.TextChanged
        txtAngle.Text = CStr(txtDegree.Text & "^" & txtMinute.Text & "'" & txtSecond.Text & Chr(34))
    End Sub

    Private Sub txtDegree_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDegree.Leave
        If Len(txtDegree.Text) <= 0 Then txtDegree.Text = "0"
        ' Blank minutes and seconds, as left by the partial-entry branch above, are reset to zero
        ' when the degree box loses focus.
        If Not IsNumeric(txtMinute.Text) Then txtMinute.Text = "0"
        If Not IsNumeric(txtSecond.Text) Then txtSecond.Text = "0.00"
        If Not IsNumeric(txtDegree.Text) Then
            MsgBox("Please enter a numeric value")
            txtDegree.Text = ""
            txtDegree.Focus()
        Else
            ' Accepts 0 through 360 inclusive. Blanking the box on failure fires TextChanged, so
            ' txtAngle shows no degrees until a new value is entered.
            If Val(txtDegree.Text) > 360 Or Val(txtDegree.Text) < 0 Then
                MsgBox("Please enter a valid value")
                txtDegree.Text = ""
                txtDegree.Focus()
            End If
        End If
    End Sub

    Private Sub txtMinute_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinute.Leave
        If Len(txtMinute.Text) <= 0 Then txtMinute.Text = "0"
        If Not IsNumeric(txtMinute.Text) Then
            MsgBox("Please enter a numeric value")
            txtMinute.Text = ""
            txtMinute.Focus()
        Else
            If Val(txtMinute.Text) > 59 Or Val(txtMinute.Text) < 0 Then
                MsgBox("Please enter a valid value")
                txtMinute.Text = ""
                txtMinute.Focus()
            End If
        End If
    End Sub

    Private Sub txtSecond_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSecond.Leave
        ' An emptied box becomes 0.00 first, so leaving it blank passes validation.
        If Len(txtSecond.Text) <= 0 Then txtSecond.Text = "0.00"
        If Not IsNumeric(txtSecond.Text) Then
            MsgBox("Please enter a numeric value")
            txtSecond.Text = ""
            txtSecond.Focus()
        Else
            ' Seconds must be below 60, so 59.5 seconds is accepted.
            If Val(txtSecond.Text) >= 60 Or Val(txtSecond.Text) < 0 Then
                MsgBox("Please enter a valid value")
                txtSecond.Text = ""
                txtSecond.Focus()
            End If
        End If
    End Sub

End Class
