''' <summary>
''' Edits a low/high value range with an associated colour. A checkbox enables the range inputs, and
''' the key filters limit what can be typed into the bounds. The colour button opens a dialog that
''' starts at the button's current colour.
''' </summary>
Public Class usrctlRangeColor
    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        With cdlColor
            .Color = btnColor.BackColor
        End With

        ' Cancelling the dialog leaves the colour unchanged.
        If (cdlColor.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            btnColor.BackColor = cdlColor.Color
        End If
    End Sub

    Private Sub txtLow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLow.KeyPress
        ' Only digits, backspace (code 8) and "-" pass, and any other key becomes Chr 0, which
        ' discards it. A decimal point is rejected, so only whole numbers can be typed.
        If Not (IsNumeric(e.KeyChar.ToString) Or Asc(e.KeyChar) = 8 Or e.KeyChar.ToString = "-") Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub txtHigh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHigh.KeyPress
        ' This uses the same filter as txtLow.
        If Not (IsNumeric(e.KeyChar.ToString) Or Asc(e.KeyChar) = 8 Or e.KeyChar.ToString = "-") Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub txtLow_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLow.TextChanged

    End Sub

    Private Sub chkRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRange.CheckedChanged
        If chkRange.Checked = True Then
            txtLow.Enabled = True
            txtHigh.Enabled = True
            btnColor.Enabled = True
        Else
            ' Unchecking the box resets both bounds to "0" before disabling them.
            txtLow.Text = "0"
            txtHigh.Text = "0"
            txtLow.Enabled = False
            txtHigh.Enabled = False
            btnColor.Enabled = False
        End If
    End Sub

End Class
