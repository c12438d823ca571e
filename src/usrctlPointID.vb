''' <summary>
''' Edits a point ID of at most 8 characters, either in one free text box or, when a point alpha
''' profile is set, as a prefix picked from that profile's list plus a separate number box. The
''' globals theCurrentPointAlphaProfile, theCurrentPointSelection and theCurrentPointPrefix choose
''' the mode and remember the last prefix. Writing a new value to txtNumeric fires its TextChanged
''' handler, which rebuilds txtPointID from prefix plus number, so most handlers set txtNumeric and
''' let that handler compose the ID. The fallback values for invalid entries exist only once Load
''' has finished.
''' </summary>
Public Class usrctlPointID

    ''' <summary>
    ''' Captured at the end of Load; invalid edits are reverted to these values.
    ''' </summary>
    Dim strPrevPointID, strPrevNumeric As String

    Private Sub usrctlPointID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A negative profile means no prefix list, so the whole ID is typed in txtPointID.
        If theCurrentPointAlphaProfile < 0 Then
            cboAlpha.Hide()
            txtNumeric.Hide()
            txtPointID.Show()
            Dim PointNum As Integer
            PointNum = GetNextPointNumber("")

            txtPointID.Text = Format(PointNum, "")
            txtPointID.Enabled = True
        Else
            txtPointID.Hide()
            cboAlpha.Show()
            txtNumeric.Show()
            cboAlpha.Items.Clear()

            Dim intser As Integer

            'build current profile's prefix combo box
            For intser = 0 To theAlphaRecords.Count - 1

                ' Only prefixes whose record ID matches the current profile are listed, in record
                ' order.
                If theCurrentPointAlphaProfile = theAlphaRecords.ID(intser) Then
                    cboAlpha.Items.Add(theAlphaRecords.Prefix(intser))
                End If

            Next intser

            If cboAlpha.Items.Count > 0 Then
                ' Reselects the prefix used last time by its index, so the saved index must be in
                ' range for this list.
                cboAlpha.SelectedIndex = theCurrentPointSelection
                theCurrentPointPrefix = cboAlpha.SelectedItem.ToString
            End If


            'theCurrentAlphaProfile gets set after this is notified with a valid profile id, then the lblnumeric number displayed is set with this function
            Dim PointNum As Integer

            'after the function is called for the first time, theCurrentPointPrefix gets set from cboAlpha code
            If cboAlpha.Items.Count > 0 Then
                PointNum = GetNextPointNumber(cboAlpha.SelectedItem.ToString)
            End If

            ' This write fires txtNumeric_TextChanged, which composes txtPointID from the prefix
            ' and the number.
            txtNumeric.Text = Format(PointNum, "")
            txtNumeric.Enabled = True
        End If


        Dim thePrefix As String = ""
        Dim theNumber As Integer
        ' In both modes the ID is split again into prefix and number, and the number box is reset
        ' from FindNextAlphaNumber for "Points", which fires TextChanged once more.
        GetPrefixAndNumber(txtPointID.Text, thePrefix, theNumber)

        txtNumeric.Text = FindNextAlphaNumber("Points", thePrefix, theNumber)

        strPrevPointID = txtPointID.Text
        strPrevNumeric = txtNumeric.Text

    End Sub

    Private Sub txtPointID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPointID.KeyPress

        ' Letters are uppercased, and digits and Backspace pass through; any other key is replaced
        ' by Chr(0).
        If Char.IsLetter(e.KeyChar) Or Char.IsNumber(e.KeyChar) Or Asc(e.KeyChar) = Keys.Back Then
            If Char.IsLetter(e.KeyChar) Then e.KeyChar = Char.ToUpper(e.KeyChar)
        Else
            e.KeyChar = Chr(0)
        End If

    End Sub

    Private Sub txtPointID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPointID.Leave

        If txtPointID.Text.Length > 8 Then
            MsgBox("The maximum Point ID Size is 8 characters.")
            txtPointID.Text = Mid(txtPointID.Text, 1, 8)
        End If

        If Not IsNumeric(txtPointID.Text) And txtPointID.Text.Length > 0 Then
            Dim L As Integer = 1
            ' Finds the position L of the first digit. For example "AB123" gives L = 3 and the
            ' tail "123", while "A1B2" gives the tail "1B2", which fails the check below and
            ' restores the previous ID.
            While Not IsNumeric(Mid(txtPointID.Text, L, 1)) And L < txtPointID.Text.Length
                L = L + 1
            End While
            If IsNumeric(Mid(txtPointID.Text, L)) Then
                Dim strTypedPointID As String = txtPointID.Text
                txtNumeric.Text = CInt(Mid(txtPointID.Text, L))
                ' Setting txtNumeric.Text rebuilds txtPointID without the typed letters, so put them back.
                txtPointID.Text = strTypedPointID
            Else
                MsgBox("Invalid Point ID entered.")
                txtPointID.Text = strPrevPointID
            End If
        Else
            ' Text that is numeric or empty is copied straight into txtNumeric.
            txtNumeric.Text = txtPointID.Text
        End If

    End Sub

    Private Sub cboAlpha_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAlpha.SelectedIndexChanged
        ' The index is saved globally so that the next Load reselects the same prefix.
        theCurrentPointSelection = cboAlpha.SelectedIndex
        theCurrentPointPrefix = cboAlpha.SelectedItem.ToString
        Dim intNextPoint As Integer = GetNextPointNumber(theCurrentPointPrefix)
        txtNumeric.Text = Format(intNextPoint, "")
        txtPointID.Text = cboAlpha.SelectedItem.ToString & txtNumeric.Text
        txtPointID.Text = EliminateSpaces(txtPointID.Text, "EntireString")


        If txtPointID.Text.Length > 8 Then
            MsgBox("The maximum Point ID Size is 8 characters for the Alpha and Numeric Fields combined.")
            txtPointID.Text = Mid(txtPointID.Text, 1, 8)
            ' Trims the number to the room left after the prefix: prefix "ABC" with number
            ' "123456" gives "ABC12345" and the number "12345".
            Dim Len As Integer = 8 - cboAlpha.SelectedItem.ToString.Length
            txtNumeric.Text = Mid(txtNumeric.Text, 1, Len)
        End If

    End Sub

    Private Sub txtNumeric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeric.KeyPress

        ' Only digits and Backspace are accepted.
        If Not IsNumeric(e.KeyChar.ToString) And Not Asc(e.KeyChar) = Keys.Back Then
            e.KeyChar = Chr(0)
        End If

    End Sub

    Private Sub txtNumeric_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeric.TextChanged

        txtPointID.Text = cboAlpha.SelectedItem + txtNumeric.Text

        txtPointID.Text = EliminateSpaces(txtPointID.Text, "EntireString")

        ' Writing txtNumeric inside this branch re-enters the handler, which then composes the
        ' shorter ID.
        If txtPointID.Text.Length > 8 Then
            MsgBox("The maximum Point ID Size is 8 characters for the Alpha and Numeric Fields combined.")
            txtPointID.Text = Mid(txtPointID.Text, 1, 8)
            Dim Len As Integer = 8 - cboAlpha.SelectedItem.ToString.Length
            txtNumeric.Text = Mid(txtNumeric.Text, 1, Len)
        ElseIf txtNumeric.Text.Length = 0 And strPrevNumeric <> Nothing Then
            MsgBox("Invalid Point number.")
            txtNumeric.Text = strPrevNumeric
        End If

    End Sub

End Class
