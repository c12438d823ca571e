' Handles the settings form's alphanumeric ID profiles for points and chains, the elevation color
' ranges, and digit-only key filtering. A profile delete takes the name selected in the combo and
' looks up its ID by type code, "P" for points or "C" for chains. It then deletes the profile,
' reloads the shared profile and record collections, clears the current profile if it was the one
' deleted, and refreshes the combos. Profile editing opens a modal AlphaProfiles editor and
' refreshes the combos when it closes. The color dialog reads from and writes back to the
' ten-entry tempElevRanges array, and every handler that changes a pending value enables
' cmdOptionsApply.
Option Strict Off
Option Explicit On

Imports ADODB.CursorLocationEnum
Imports ADODB.LockTypeEnum
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterAttributesEnum

Partial Friend Class frmSettings
  Inherits System.Windows.Forms.Form


  'UPGRADE_WARNING: Event cmdOptionsChainIDProfileEdit.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
  Private Sub cmdOptionsChainIDProfileEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsChainIDProfileEdit.Click
    ' Opens the profile editor for the chain profile currently selected in the combo. Unlike the
    ' delete handler, this does not refuse index 0, so the editor can be opened on whatever entry
    ' sits there.
    Dim frmProfile As New AlphaProfiles

    'Setup to edit the Chain ID Profile
    With frmProfile
      .lblProfileType.Text = "Alphanumeric Chain Profile:"
      .Text = "Alphanumeric Chain ID Profile Editor"
      ' Type code "C" marks the editor as working on chain profiles; the point handlers use "P"
      ' for the same lookups.
      .AlphaType = "C"
      .ProfileName = cmbOptionsChainProfiles.SelectedItem.ToString
    End With

    ' ShowDialog blocks until the editor closes, with this form as owner. LoadAlphaProfiles then
    ' runs only afterward, so any names the editor added or renamed appear in the combos.
    frmProfile.ShowDialog(Me)
    LoadAlphaProfiles()

  End Sub
  Private Sub cmbOptionsPointProfiles_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsPointProfiles.SelectedIndexChanged
    ' A new profile choice is only pending here; enabling Apply is what lets the user commit it.
    cmdOptionsApply.Enabled = True
  End Sub
  Private Sub cmbOptionsChainProfiles_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOptionsChainProfiles.SelectedIndexChanged
    cmdOptionsApply.Enabled = True
  End Sub
  'UPGRADE_WARNING: Event cmdOptionsPointIDProfileDelete.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
  Private Sub cmdOptionsPointIDProfileDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsPointIDProfileDelete.Click
    Dim lngPID As Integer

    ' Index 0 is the "<NONE>" entry, which is refused here before any database lookup.
    If cmbOptionsPointProfiles.SelectedIndex = 0 Then
      MsgBox("Cannot delete this Profile (<NONE>).")
    Else
      'Get the profile ID from the combo selection
      lngPID = GetAlphaProfileID("P", cmbOptionsPointProfiles.SelectedItem.ToString)

      'Need to check if the profile ID exists?
      If lngPID < 0 Then
        ' GetAlphaProfileID signals a name it cannot find with a negative ID, which ends the
        ' delete here.
        MsgBox("Unable to find profile in database.")
      Else
        ' Nothing is deleted unless the user picks OK; Cancel leaves the profile and the
        ' collections untouched.
        If MsgBox("Select OK to Delete Profile: " & cmbOptionsPointProfiles.SelectedItem.ToString & ".", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
          Cursor = Cursors.WaitCursor

          'Delete the current profile
          deleteAlphaProfile(lngPID)
          ' Blocks the UI thread for one second, still under the wait cursor, before the
          ' collections are read back.
          System.Threading.Thread.Sleep(1000)

          'After deleting, reload the collections and combo boxes
          getAlphaProfiles()
          ' Both collections are reloaded before the combos, so LoadAlphaProfiles fills them from
          ' data that no longer holds the deleted profile.
          getAlphaRecords()
          ' Setting -1 keeps the current point profile from still naming the deleted ID. For
          ' example, deleting ID 7 while 7 is current leaves -1; deleting 7 while 3 is current
          ' leaves 3.
          If theCurrentPointAlphaProfile = lngPID Then theCurrentPointAlphaProfile = -1

          ' Rebuilds the combos from the reloaded collections, after the current-profile reset
          ' above.
          LoadAlphaProfiles()

          Cursor = Cursors.Default
        End If
      End If
    End If
  End Sub
  'UPGRADE_WARNING: Event cmdOptionsChainIDProfileDelete.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
  Private Sub cmdOptionsChainIDProfileDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptionsChainIDProfileDelete.Click
    ' Same flow as the point delete, but uses type code "C", the chain combo and
    ' theCurrentChainAlphaProfile.
    Dim lngPID As Integer

    If cmbOptionsChainProfiles.SelectedIndex = 0 Then
      MsgBox("Cannot delete this Profile (<NONE>).")
    Else
      'Get the profile ID from the combo selection
      lngPID = GetAlphaProfileID("C", cmbOptionsChainProfiles.SelectedItem.ToString)

      'Need to check if the profile ID exists?
      If lngPID < 0 Then
        ' A negative ID from the lookup means the selected chain profile name was not found.
        MsgBox("Unable to find profile in database.")
      Else
        If MsgBox("Select OK to Delete Profile: " & cmbOptionsChainProfiles.SelectedItem.ToString & ".", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
          Cursor = Cursors.WaitCursor

          'Delete the current profile
          deleteAlphaProfile(lngPID)
          ' Same one-second blocking pause before reloading as in the point delete.
          System.Threading.Thread.Sleep(1000)

          'After deleting, reload the collections and combo boxes
          getAlphaProfiles()
          getAlphaRecords()
          ' If the deleted ID was the current chain profile, it is reset to -1; any other current
          ' profile is left as it is.
          If theCurrentChainAlphaProfile = lngPID Then theCurrentChainAlphaProfile = -1

          LoadAlphaProfiles()

          ' The cursor goes back to default only on the confirmed path, since the wait cursor is
          ' set only there.
          Cursor = Cursors.Default
        End If
      End If
    End If
  End Sub

  'UPGRADE_WARNING: Event cmdOptions3DSetColors.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
  Private Sub cmdOptions3DSetColors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptions3DSetColors.Click
    ' Fills the gradient dialog's ten range rows from tempElevRanges(0) to (9) and copies them
    ' back only when the user picks OK. The rows map one to one: UsrctlRangeColor1 is index 0, and
    ' UsrctlRangeColor10 is index 9.
    Dim frmElevColorGradient As New frmSetElevColorGradation
    ' Holds the dialog result. It is compared with MsgBoxResult.Ok, and that works because
    ' DialogResult.OK and MsgBoxResult.Ok share the value 1.
    Dim frmResult As Integer

    'Fill the form with the temp collection values
    With frmElevColorGradient
      'Range 1
      .UsrctlRangeColor1.chkRange.Text = "Range 1:"
      ' CStr shows the stored number as plain text, so a low bound of 100 reads "100".
      .UsrctlRangeColor1.txtLow.Text = CStr(tempElevRanges(0).RangeLow)
      .UsrctlRangeColor1.txtHigh.Text = CStr(tempElevRanges(0).RangeHigh)

      'NOTE: Color values are saved as a single string (long) value. If the value is zero it comes out as
      '      "0" in VB6, but comes out as an empty string (text length of 0) in VB.Net.
      .UsrctlRangeColor1.btnColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(tempElevRanges(0).RangeColor))

      ' A row whose low and high bounds are both 0 counts as unused and opens unchecked with its
      ' inputs disabled. Low 0 with high 500 counts as in use and opens checked.
      If tempElevRanges(0).RangeLow = 0 And tempElevRanges(0).RangeHigh = 0 Then
        .UsrctlRangeColor1.chkRange.Checked = False
        .UsrctlRangeColor1.txtLow.Enabled = False
        .UsrctlRangeColor1.txtHigh.Enabled = False
        .UsrctlRangeColor1.btnColor.Enabled = False
      Else
        .UsrctlRangeColor1.chkRange.Checked = True
      End If

      'Range 2
      .UsrctlRangeColor2.chkRange.Text = "Range 2:"
      ' Each of the ten rows repeats the same load pattern: bounds as text, the OLE color as the
      ' button back color, and the 0-and-0 test for enabled state.
      .UsrctlRangeColor2.txtLow.Text = CStr(tempElevRanges(1).RangeLow)
      .UsrctlRangeColor2.txtHigh.Text = CStr(tempElevRanges(1).RangeHigh)
      .UsrctlRangeColor2.btnColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(tempElevRanges(1).RangeColor))

      If tempElevRanges(1).RangeLow = 0 And tempElevRanges(1).RangeHigh = 0 Then
        .UsrctlRangeColor2.chkRange.Checked = False
        .UsrctlRangeColor2.txtLow.Enabled = False
        .UsrctlRangeColor2.txtHigh.Enabled = False
        .UsrctlRangeColor2.btnColor.Enabled = False
      Else
        .UsrctlRangeColor2.chkRange.Checked = True
      End If

      'Range 3
      .UsrctlRangeColor3.chkRange.Text = "Range 3:"
      .UsrctlRangeColor3.txtLow.Text = CStr(tempElevRanges(2).RangeLow)
      .UsrctlRangeColor3.txtHigh.Text = CStr(tempElevRanges(2).RangeHigh)
      .UsrctlRangeColor3.btnColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(tempElevRanges(2).RangeColor))

      If tempElevRanges(2).RangeLow = 0 And tempElevRanges(2).RangeHigh = 0 Then
        .UsrctlRangeColor3.chkRange.Checked = False
        .UsrctlRangeColor3.txtLow.Enabled = False
        .UsrctlRangeColor3.txtHigh.Enabled = False
        .UsrctlRangeColor3.btnColor.Enabled = False
      Else
        .UsrctlRangeColor3.chkRange.Checked = True
      End If

      'Range 4
      .UsrctlRangeColor4.chkRange.Text = "Range 4:"
      .UsrctlRangeColor4.txtLow.Text = CStr(tempElevRanges(3).RangeLow)
      .UsrctlRangeColor4.txtHigh.Text = CStr(tempElevRanges(3).RangeHigh)
      .UsrctlRangeColor4.btnColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(tempElevRanges(3).RangeColor))

      If tempElevRanges(3).RangeLow = 0 And tempElevRanges(3).RangeHigh = 0 Then
        .UsrctlRangeColor4.chkRange.Checked = False
        .UsrctlRangeColor4.txtLow.Enabled = False
        .UsrctlRangeColor4.txtHigh.Enabled = False
        .UsrctlRangeColor4.btnColor.Enabled = False
      Else
        .UsrctlRangeColor4.chkRange.Checked = True
      End If

      'Range 5
      .UsrctlRangeColor5.chkRange.Text = "Range 5:"
      .UsrctlRangeColor5.txtLow.Text = CStr(tempElevRanges(4).RangeLow)
      .UsrctlRangeColor5.txtHigh.Text = CStr(tempElevRanges(4).RangeHigh)
      .UsrctlRangeColor5.btnColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(tempElevRanges(4).RangeColor))

      If tempElevRanges(4).RangeLow = 0 And tempElevRanges(4).RangeHigh = 0 Then
        .UsrctlRangeColor5.chkRange.Checked = False
        .UsrctlRangeColor5.txtLow.Enabled = False
        .UsrctlRangeColor5.txtHigh.Enabled = False
        .UsrctlRangeColor5.btnColor.Enabled = False
      Else
        .UsrctlRangeColor5.chkRange.Checked = True
      End If

      'Range 6
      .UsrctlRangeColor6.chkRange.Text = "Range 6:"
      .UsrctlRangeColor6.txtLow.Text = CStr(tempElevRanges(5).RangeLow)
      .UsrctlRangeColor6.txtHigh.Text = CStr(tempElevRanges(5).RangeHigh)
      .UsrctlRangeColor6.btnColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(tempElevRanges(5).RangeColor))

      If tempElevRanges(5).RangeLow = 0 And tempElevRanges(5).RangeHigh = 0 Then
        .UsrctlRangeColor6.chkRange.Checked = False
        .UsrctlRangeColor6.txtLow.Enabled = False
        .UsrctlRangeColor6.txtHigh.Enabled = False
        .UsrctlRangeColor6.btnColor.Enabled = False
      Else
        .UsrctlRangeColor6.chkRange.Checked = True
      End If

      'Range 7
      .UsrctlRangeColor7.chkRange.Text = "Range 7:"
      .UsrctlRangeColor7.txtLow.Text = CStr(tempElevRanges(6).RangeLow)
      .UsrctlRangeColor7.txtHigh.Text = CStr(tempElevRanges(6).RangeHigh)
      .UsrctlRangeColor7.btnColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(tempElevRanges(6).RangeColor))

      If tempElevRanges(6).RangeLow = 0 And tempElevRanges(6).RangeHigh = 0 Then
        .UsrctlRangeColor7.chkRange.Checked = False
        .UsrctlRangeColor7.txtLow.Enabled = False
        .UsrctlRangeColor7.txtHigh.Enabled = False
        .UsrctlRangeColor7.btnColor.Enabled = False
      Else
        .UsrctlRangeColor7.chkRange.Checked = True
      End If

      'Range 8
      .UsrctlRangeColor8.chkRange.Text = "Range 8:"
      .UsrctlRangeColor8.txtLow.Text = CStr(tempElevRanges(7).RangeLow)
      .UsrctlRangeColor8.txtHigh.Text = CStr(tempElevRanges(7).RangeHigh)
      .UsrctlRangeColor8.btnColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(tempElevRanges(7).RangeColor))

      If tempElevRanges(7).RangeLow = 0 And tempElevRanges(7).RangeHigh = 0 Then
        .UsrctlRangeColor8.chkRange.Checked = False
        .UsrctlRangeColor8.txtLow.Enabled = False
        .UsrctlRangeColor8.txtHigh.Enabled = False
        .UsrctlRangeColor8.btnColor.Enabled = False
      Else
        .UsrctlRangeColor8.chkRange.Checked = True
      End If

      'Range 9
      .UsrctlRangeColor9.chkRange.Text = "Range 9:"
      .UsrctlRangeColor9.txtLow.Text = CStr(tempElevRanges(8).RangeLow)
      .UsrctlRangeColor9.txtHigh.Text = CStr(tempElevRanges(8).RangeHigh)
      .UsrctlRangeColor9.btnColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(tempElevRanges(8).RangeColor))

      If tempElevRanges(8).RangeLow = 0 And tempElevRanges(8).RangeHigh = 0 Then
        .UsrctlRangeColor9.chkRange.Checked = False
        .UsrctlRangeColor9.txtLow.Enabled = False
        .UsrctlRangeColor9.txtHigh.Enabled = False
        .UsrctlRangeColor9.btnColor.Enabled = False
      Else
        .UsrctlRangeColor9.chkRange.Checked = True
      End If

      'Range 10
      .UsrctlRangeColor10.chkRange.Text = "Range 10:"
      .UsrctlRangeColor10.txtLow.Text = CStr(tempElevRanges(9).RangeLow)
      .UsrctlRangeColor10.txtHigh.Text = CStr(tempElevRanges(9).RangeHigh)
      .UsrctlRangeColor10.btnColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(tempElevRanges(9).RangeColor))

      If tempElevRanges(9).RangeLow = 0 And tempElevRanges(9).RangeHigh = 0 Then
        .UsrctlRangeColor10.chkRange.Checked = False
        .UsrctlRangeColor10.txtLow.Enabled = False
        .UsrctlRangeColor10.txtHigh.Enabled = False
        .UsrctlRangeColor10.btnColor.Enabled = False
      Else
        .UsrctlRangeColor10.chkRange.Checked = True
      End If
    End With

    'Show the Color Gradient form
    frmResult = frmElevColorGradient.ShowDialog()

    'See if the user selected the OK button
    If frmResult = MsgBoxResult.Ok Then
      'Save in the collection
      tempElevRanges(0).RangeLow = CShort(Val(frmElevColorGradient.UsrctlRangeColor1.txtLow.Text))
      ' Val reads the leading numeric part of the text, so "12abc" gives 12 and "" gives 0. CShort
      ' then rounds to the nearest even whole number, so "2.5" becomes 2, and it throws an
      ' OverflowException outside -32768 to 32767. Each row is read regardless of its check box,
      ' so a row left at 0 and 0 reopens unchecked.
      tempElevRanges(0).RangeHigh = CShort(Val(frmElevColorGradient.UsrctlRangeColor1.txtHigh.Text))
      ' ToOle packs the color as 0x00BBGGRR, and ToString stores it as a decimal string. Pure red
      ' saves as "255" and pure blue as "16711680"; loading turns that string back with CInt and
      ' FromOle.
      tempElevRanges(0).RangeColor = System.Drawing.ColorTranslator.ToOle(frmElevColorGradient.UsrctlRangeColor1.btnColor.BackColor).ToString

      tempElevRanges(1).RangeLow = CShort(Val(frmElevColorGradient.UsrctlRangeColor2.txtLow.Text))
      tempElevRanges(1).RangeHigh = CShort(Val(frmElevColorGradient.UsrctlRangeColor2.txtHigh.Text))
      tempElevRanges(1).RangeColor = System.Drawing.ColorTranslator.ToOle(frmElevColorGradient.UsrctlRangeColor2.btnColor.BackColor).ToString

      tempElevRanges(2).RangeLow = CShort(Val(frmElevColorGradient.UsrctlRangeColor3.txtLow.Text))
      tempElevRanges(2).RangeHigh = CShort(Val(frmElevColorGradient.UsrctlRangeColor3.txtHigh.Text))
      tempElevRanges(2).RangeColor = System.Drawing.ColorTranslator.ToOle(frmElevColorGradient.UsrctlRangeColor3.btnColor.BackColor).ToString

      tempElevRanges(3).RangeLow = CShort(Val(frmElevColorGradient.UsrctlRangeColor4.txtLow.Text))
      tempElevRanges(3).RangeHigh = CShort(Val(frmElevColorGradient.UsrctlRangeColor4.txtHigh.Text))
      tempElevRanges(3).RangeColor = System.Drawing.ColorTranslator.ToOle(frmElevColorGradient.UsrctlRangeColor4.btnColor.BackColor).ToString

      tempElevRanges(4).RangeLow = CShort(Val(frmElevColorGradient.UsrctlRangeColor5.txtLow.Text))
      tempElevRanges(4).RangeHigh = CShort(Val(frmElevColorGradient.UsrctlRangeColor5.txtHigh.Text))
      tempElevRanges(4).RangeColor = System.Drawing.ColorTranslator.ToOle(frmElevColorGradient.UsrctlRangeColor5.btnColor.BackColor).ToString

      tempElevRanges(5).RangeLow = CShort(Val(frmElevColorGradient.UsrctlRangeColor6.txtLow.Text))
      tempElevRanges(5).RangeHigh = CShort(Val(frmElevColorGradient.UsrctlRangeColor6.txtHigh.Text))
      tempElevRanges(5).RangeColor = System.Drawing.ColorTranslator.ToOle(frmElevColorGradient.UsrctlRangeColor6.btnColor.BackColor).ToString

      tempElevRanges(6).RangeLow = CShort(Val(frmElevColorGradient.UsrctlRangeColor7.txtLow.Text))
      tempElevRanges(6).RangeHigh = CShort(Val(frmElevColorGradient.UsrctlRangeColor7.txtHigh.Text))
      tempElevRanges(6).RangeColor = System.Drawing.ColorTranslator.ToOle(frmElevColorGradient.UsrctlRangeColor7.btnColor.BackColor).ToString

      tempElevRanges(7).RangeLow = CShort(Val(frmElevColorGradient.UsrctlRangeColor8.txtLow.Text))
      tempElevRanges(7).RangeHigh = CShort(Val(frmElevColorGradient.UsrctlRangeColor8.txtHigh.Text))
      tempElevRanges(7).RangeColor = System.Drawing.ColorTranslator.ToOle(frmElevColorGradient.UsrctlRangeColor8.btnColor.BackColor).ToString

      tempElevRanges(8).RangeLow = CShort(Val(frmElevColorGradient.UsrctlRangeColor9.txtLow.Text))
      tempElevRanges(8).RangeHigh = CShort(Val(frmElevColorGradient.UsrctlRangeColor9.txtHigh.Text))
      tempElevRanges(8).RangeColor = System.Drawing.ColorTranslator.ToOle(frmElevColorGradient.UsrctlRangeColor9.btnColor.BackColor).ToString

      tempElevRanges(9).RangeLow = CShort(Val(frmElevColorGradient.UsrctlRangeColor10.txtLow.Text))
      tempElevRanges(9).RangeHigh = CShort(Val(frmElevColorGradient.UsrctlRangeColor10.txtHigh.Text))
      tempElevRanges(9).RangeColor = System.Drawing.ColorTranslator.ToOle(frmElevColorGradient.UsrctlRangeColor10.btnColor.BackColor).ToString

      'Enable the apply button
      cmdOptionsApply.Enabled = True
    End If
  End Sub
  ''' <summary>
  ''' Accepts only keys for which IsNumeric is true, plus Backspace. Any other key is replaced with
  ''' NullChar so the text box ignores it.
  ''' </summary>
  Private Sub txtOptions3DRotationStep_TextChanged_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
    ' Typing "a" gives IsNumeric false and Asc 97, not 8, so the key is blocked. Backspace gives
    ' Asc 8, which equals Keys.Back, so it passes. VB's And evaluates both sides here.
    If Not IsNumeric(eventArgs.KeyChar.ToString) And Not Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Back Then
      'Backspace is allowed or numbers
      eventArgs.KeyChar = ControlChars.NullChar
    End If
  End Sub
  ''' <summary>
  ''' Uses the same digit-or-Backspace filter as the rotation step handler, for the vertical grid
  ''' text box.
  ''' </summary>
  Private Sub txtOptionsVerticalGrid_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
    If Not IsNumeric(eventArgs.KeyChar.ToString) And Not Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Back Then
      'Backspace is allowed or numbers
      eventArgs.KeyChar = ControlChars.NullChar
    End If
  End Sub
End Class
