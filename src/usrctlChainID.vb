''' <summary>
''' Edits a chain ID of at most 8 characters, built as an alpha prefix plus a number. When
''' theCurrentChainAlphaProfile is below zero, the ID is typed freely in txtChainID; otherwise the
''' prefix comes from cboAlpha, filled with that profile's prefixes, and only the number is typed in
''' txtNumeric. The handlers feed each other: changing the prefix or the number rebuilds txtChainID
''' through txtNumeric_TextChanged, and leaving txtChainID splits its digits back into txtNumeric.
''' The ID and number recorded at load are what bad input is reset to.
''' </summary>
Public Class usrctlChainID
    Private strPrevChainID As String
    Private strPrevNumeric As String
    Private Sub usrctlChainID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer
        Dim strpri As String
        Dim intNext As Integer
        Dim num As Integer
        If theCurrentChainAlphaProfile < 0 Then
            cboAlpha.Hide()
            txtNumeric.Hide()
            txtChainID.Show()
            intNext = GetNextChainNumber("")
            txtChainID.Text = Format(intNext, "")
            txtChainID.Enabled = True
        Else
            txtChainID.Hide()
            cboAlpha.Show()
            txtNumeric.Show()
            cboAlpha.Items.Clear()
            For i = 0 To theAlphaRecords.Count - 1
                If theCurrentChainAlphaProfile = theAlphaRecords.ID(i) Then
                    cboAlpha.Items.Add(theAlphaRecords.Prefix(i))
                End If
            Next i
            If cboAlpha.Items.Count > 0 Then
                ' This raises cboAlpha_SelectedIndexChanged, which also fills txtNumeric and
                ' txtChainID for the chosen prefix.
                cboAlpha.SelectedIndex = theCurrentChainSelection
                theCurrentChainPrefix = cboAlpha.SelectedItem.ToString
            End If

            intNext = GetNextChainNumber(theCurrentChainPrefix)
            txtNumeric.Text = Format(intNext, "")
            txtNumeric.Enabled = True

        End If
        strpri = ""
        GetPrefixAndNumber(txtChainID.Text, strpri, num)
        ' This replaces the number set in either branch, and the assignment raises
        ' txtNumeric_TextChanged, which rebuilds txtChainID from the selected prefix.
        txtNumeric.Text = FindNextAlphaNumber("Chains", strpri, num)
        strPrevChainID = txtChainID.Text
        strPrevNumeric = txtNumeric.Text
    End Sub

    Private Sub txtChainID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChainID.KeyPress
        ' Keeps letters, digits and backspace (code 8), and turns letters to upper case as they
        ' are typed.
        If Char.IsLetter(e.KeyChar) Or Char.IsNumber(e.KeyChar) Or Asc(e.KeyChar) = 8 Then
            If Char.IsLetter(e.KeyChar) Then
                e.KeyChar = Char.ToUpper(e.KeyChar)
            End If
        Else
            e.KeyChar = ""     'discard the character
        End If
    End Sub

    Private Sub txtChainID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChainID.Leave
        Dim i As Integer

        If txtChainID.Text.Length > 8 Then      'maximum length is 8 characters
            MsgBox("The maximum Chain ID Size is 8 characters.")
            txtChainID.Text = Mid(txtChainID.Text, 1, 8)
            txtChainID.Focus()
        End If
        If Not IsNumeric(txtChainID.Text) And txtChainID.Text.Length > 0 Then
            i = 1
            ' Finds the first digit, stopping at the last character at most; for "AB007", i ends
            ' at 3.
            While Not IsNumeric(Mid(txtChainID.Text, i, 1)) And i < txtChainID.Text.Length
                i = i + 1
            End While
            If IsNumeric(Mid(txtChainID.Text, i)) Then
                Dim strTyped As String = txtChainID.Text
                ' CInt drops leading zeros, so "AB007" gives "7". Setting txtNumeric rewrites
                ' txtChainID through txtNumeric_TextChanged, so the typed text is put back
                ' afterward.
                txtNumeric.Text = CStr(CInt(Mid(txtChainID.Text, i)))
                txtChainID.Text = strTyped
            Else
                ' Reached when the text from the first digit on is not all numeric, as in "AB7C",
                ' or when there is no digit at all, as in "ABC".
                MsgBox("Invalid Chain ID")
                ' The reset value is the ID from load, since strPrevChainID is assigned nowhere
                ' else.
                txtChainID.Text = strPrevChainID
            End If
        Else
            txtNumeric.Text = txtChainID.Text
        End If
    End Sub

    Private Sub cboAlpha_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAlpha.SelectedIndexChanged
        Dim allowablenumdigits As Integer

        theCurrentChainSelection = cboAlpha.SelectedIndex
        theCurrentChainPrefix = cboAlpha.SelectedItem.ToString
        Dim intNext As Integer = GetNextChainNumber(theCurrentChainPrefix)
        txtNumeric.Text = Format(intNext, "")
        txtChainID.Text = cboAlpha.SelectedItem.ToString & txtNumeric.Text

        txtChainID.Text = EliminateSpaces(txtChainID.Text, "EntireString")

        If txtChainID.Text.Length > 8 Then      'maximum length is 8 characters for combined Alpha and Numeric fields
            MsgBox("The maximum Chain ID Size is 8 characters for the Alpha and Numeric Fields combined.")

            txtChainID.Text = Mid(txtChainID.Text, 1, 8)
            ' Example: prefix "ABCDE" with number 1234 gives "ABCDE1234", which is cut to
            ' "ABCDE123", and the number is cut to 3 digits, "123".
            allowablenumdigits = 8 - cboAlpha.SelectedItem.ToString.Length
            txtNumeric.Text = Mid(txtNumeric.Text, 1, allowablenumdigits)

        End If

    End Sub

    Private Sub txtNumeric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeric.KeyPress
        If Not IsNumeric(e.KeyChar.ToString) And Not Asc(e.KeyChar) = 8 Then
            e.KeyChar = ""     'discard the character
        End If
    End Sub

    Private Sub txtNumeric_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeric.TextChanged
        Dim allowablenumdigits As Integer
        txtChainID.Text = cboAlpha.SelectedItem + txtNumeric.Text
        txtChainID.Text = EliminateSpaces(txtChainID.Text, "EntireString")        'Remove any spaces
        If txtChainID.Text.Length > 8 Then      'maximum length is 8 characters for combined Alpha and Numeric fields
            MsgBox("The maximum Chain ID Size is 8 characters for the Alpha and Numeric Fields combined.")
            txtChainID.Text = Mid(txtChainID.Text, 1, 8)
            allowablenumdigits = 8 - cboAlpha.SelectedItem.ToString.Length
            ' Shortening txtNumeric raises this handler again, so the second pass rebuilds the ID
            ' from the shortened number.
            txtNumeric.Text = Mid(txtNumeric.Text, 1, allowablenumdigits)
        Else
            ' Clearing the number is refused once Load has recorded strPrevNumeric, and restoring
            ' the number raises this handler again.
            If txtNumeric.Text.Length = 0 And strPrevNumeric <> Nothing Then
                MsgBox("Invalid Chain Number")
                txtNumeric.Text = strPrevNumeric
            End If
        End If
    End Sub
End Class
