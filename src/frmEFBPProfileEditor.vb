' Edits named processing-parameter profiles. It loads a '|'-separated list of profile names into
' cmbProfileNames, copies the chosen profile's values into the text boxes, option buttons and
' process-method combo, and copies them back into tempEFBPParameters before saving, replacing or
' deleting through the shared profile routines. A single dirty flag, madechanges1, is set by the
' edit handlers and cleared after each refill done from code, so that switching, cancelling or
' saving can ask about unsaved work or skip the write. Each numeric text box keeps its text on
' Enter; on Leave it checks a fixed range, restores the kept text through msgboxerror when the
' check fails, and rounds to a fixed number of decimals. The profile named Default is shown with
' its controls locked and cannot be saved over or deleted here.
Option Strict Off
Option Explicit On
''' <summary>
''' ShowProfileEdit must run to fill the name list and the fields, since Load only fills the
''' process-method combo; on Cancel the selected name is handed back to frmEFBP.ShowProfileExisting.
''' </summary>
Friend Class frmEFBPProfileEditor
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Working copy of the profile being edited. It is loaded by getEFBPProfile, overwritten field
	''' by field in PopulatetempEFBPParameters, and passed to updateEFBPProfile or
	''' SetInsert_EFBPProfile; its ProfileName decides which stored profile a save writes to.
	''' </summary>
	Private tempEFBPParameters As modCydedor.EFBPParameters
	''' <summary>
	''' Name that was in cmbProfileNames when the fields were last filled. When the selection
	''' changes, unsaved edits are saved under this name instead of the newly chosen one.
	''' </summary>
	Dim strOldProfile As String
    ''' <summary>
    ''' True once a control has changed since the last load. Filling the controls from code also
    ''' sets it through the change handlers, so each refill clears it afterwards.
    ''' </summary>
    Private madechanges1 As Boolean
    Private newname As String
    ''' <summary>
    ''' Text a numeric box held when it gained focus; msgboxerror puts it back when a new entry
    ''' fails its check. One field serves every box, which works because a box's Leave runs before
    ''' the next box's Enter.
    ''' </summary>
    Private strtemp As String

    ''' <summary>
    ''' Ties go to the even digit. The scaled value plus 0.5 is an exact whole number only on a tie,
    ''' and an odd result is stepped down by one. With two digits, 0.125 gives 12.5 + 0.5 = 13,
    ''' which is odd, so the result is 12, that is 0.12; 0.375 gives 38, which is even, so the
    ''' result is 0.38.
    ''' </summary>
    Function RoundNumber(ByVal Number As String, ByRef NumDigits As Integer) As Double
        'Rounds Number to NumDigits places past the decimal point.
        Dim Sign As Short
        Dim RndPlaces, TempNumber, ScaledNumber As Double

        ' Leaves with the default return value 0, so a caller rounding non-numeric text gets 0
        ' back instead of an exception.
        If Not IsNumeric(Number) Then Exit Function

        RndPlaces = 10 ^ NumDigits
        'Determine whether value is positive or negative
        Sign = System.Math.Sign(CDec(Number))

        ' Only the magnitude is rounded and the sign is reapplied at the end, so -0.125 with two
        ' digits becomes -0.12, mirroring the positive case.
        Number = CStr(System.Math.Abs(CDec(Number)))
        ScaledNumber = CDec(Number) * RndPlaces + 0.5
        'Round Number digits past the decimal point.
        'Round up if number is > .5, down if < .5.
        '  Where number is a 5, it rounds the way
        '  IEEE arithmetic rounds.  (If value to
        '  the left is odd, it rounds up)
        If Int(ScaledNumber) = ScaledNumber Then
            ' Reached only on an exact tie; Mod 2 = 1 means the half was pushed up to an odd
            ' integer, so one is taken off to land on the even neighbour.
            If (ScaledNumber Mod 2) = 1 Then
                ScaledNumber = ScaledNumber - 1
            End If
        End If
        ' ScaledNumber is never negative here, so Int just drops the fraction. For example, 1.234
        ' with two digits gives 123.4 + 0.5 = 123.9, then 123, then 1.23.
        TempNumber = Sign * Int(ScaledNumber) / RndPlaces
        RoundNumber = TempNumber
    End Function

    ''' <summary>
    ''' Fills the name combo from getEFBPProfileList, selects defaultprofile if it appears in the
    ''' list, and loads the profile named by the combo text into the controls. The Save button also
    ''' calls it to refresh after writing.
    ''' </summary>
    Sub ShowProfileEdit(ByVal defaultprofile As String)
        'shows and populates the EFBP profile edit form
        Dim stringProfiles As String
        Dim arrProfiles() As String
        Dim i As Short
        'fill combobox
        'fill the combobox with a list of profiles from file

        stringProfiles = getEFBPProfileList()

        ' The loop below stops one short of the upper bound, so the piece after the last '|' is
        ' never added. For "A|B|", Split gives A, B and an empty string, and only A and B are
        ' listed.
        arrProfiles = Split(stringProfiles, "|")

        ' Cleared before the combo is touched, so a selection change raised while it is being
        ' filled finds no pending edits and does not prompt.
        madechanges1 = False
        cmbProfileNames.Items.Clear()
        For i = 0 To UBound(arrProfiles) - 1
            cmbProfileNames.Items.Add(arrProfiles(i))
            If arrProfiles(i) = defaultprofile Then
                cmbProfileNames.Text = arrProfiles(i)
            End If
        Next i

        'populate fields
        tempEFBPParameters = getEFBPProfile(cmbProfileNames.Text)
        PopulateParametersEdit(tempEFBPParameters)
        ' Populating the controls fires the option and combo change handlers, which set the flag,
        ' so it is cleared again here.
        madechanges1 = False
    End Sub
    Private Sub Option4_Click()
    End Sub
    Private Sub Option10_Click()
    End Sub
    ''' <summary>
    ''' Any change of process method marks the profile as edited, including one made from code in
    ''' PopulateParametersEdit.
    ''' </summary>
    Private Sub cboProcessMethodEdit_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboProcessMethodEdit.SelectedIndexChanged
        madechanges1 = True
    End Sub
    ''' <summary>
    ''' Before switching, offers to save pending edits under strOldProfile, the profile that was on
    ''' screen, then loads the newly selected one. No Cancel is offered, so the switch always
    ''' happens; answering No drops the edits.
    ''' </summary>
    Private Sub cmbProfileNames_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProfileNames.SelectedIndexChanged
        Dim locvar As Short

        ' SelectedIndex is -1 when no item is selected, for example after Items.Clear, and nothing
        ' is loaded then.
        If cmbProfileNames.SelectedIndex = -1 Then Exit Sub
        If madechanges1 = True Then
            locvar = MsgBox("Would you like to save the profile that was just edited?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
            If locvar = MsgBoxResult.Yes Then
                ' The name is set first because PopulatetempEFBPParameters copies only parameter
                ' values and never ProfileName; without this the save would go to whatever name
                ' was last loaded.
                tempEFBPParameters.ProfileName = strOldProfile
                PopulatetempEFBPParameters()
                updateEFBPProfile(tempEFBPParameters)
                madechanges1 = False
            End If
            If locvar = MsgBoxResult.No Then

                madechanges1 = False

            End If
        End If
        tempEFBPParameters = getEFBPProfile(cmbProfileNames.Text)
        PopulateParametersEdit(tempEFBPParameters)
        ' Reset after populating, because the refill itself fires the change handlers.
        madechanges1 = False
    End Sub
    ''' <summary>
    ''' Closes the editor after asking about unsaved edits with Yes, No or Cancel. Cancel keeps the
    ''' form open, Yes saves under the ProfileName already held in tempEFBPParameters, and No closes
    ''' without saving. The calling form receives the currently selected name before this one
    ''' closes.
    ''' </summary>
    Private Sub cmdEFBEditCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEFBEditCancel.Click
        Dim locvar As Short
        If madechanges1 = True Then
            locvar = MsgBox("Would you like to save the profile that was just edited?", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel)
            If locvar = MsgBoxResult.Yes Then
                PopulatetempEFBPParameters()
                updateEFBPProfile(tempEFBPParameters)
                madechanges1 = False
            End If
            If locvar = MsgBoxResult.Cancel Then
                Exit Sub
            End If

        End If

        frmEFBP.ShowProfileExisting(cmbProfileNames.Text)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the selected profile after confirmation, then rebuilds the name list and falls back
    ''' to Default.
    ''' </summary>
    Private Sub cmdEFBPEditDelExst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEFBPEditDelExst.Click
        Dim locvar1 As Short
        Dim stringProfiles As String
        Dim arrProfiles() As String
        Dim i As Short


        ' An exact, case-sensitive match on the combo text, as in Save; only Save As compares in
        ' lower case.
        If cmbProfileNames.Text = "Default" Then
            locvar1 = MsgBox("Default profile cannot be deleted", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        'confirm delete
        locvar1 = MsgBox("You are about to delete profile " & cmbProfileNames.Text & ".  Do you wish to continue with deletion?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical)
        If locvar1 = MsgBoxResult.Yes Then
            Call SetDelete_EFBPProfile(cmbProfileNames.Text)
        Else
            Exit Sub
        End If

        stringProfiles = getEFBPProfileList()

        arrProfiles = Split(stringProfiles, "|")
        madechanges1 = False
        cmbProfileNames.Items.Clear()
        ' Skips the piece after the last '|', the same way as ShowProfileEdit.
        For i = 0 To UBound(arrProfiles) - 1
            cmbProfileNames.Items.Add(arrProfiles(i))

        Next i

        ' Default is selected after a delete because this form never removes it.
        cmbProfileNames.Text = "Default"

        'populate fields
        tempEFBPParameters = getEFBPProfile(cmbProfileNames.Text)
        PopulateParametersEdit(tempEFBPParameters)
        ' Cleared again because loading the Default values fired the change handlers.
        madechanges1 = False
    End Sub
    ''' <summary>
    ''' Writes edits back under the ProfileName held in tempEFBPParameters, then reloads the form.
    ''' When nothing was edited, the write is skipped but the reload still happens.
    ''' </summary>
    Private Sub cmdEFBPEditSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEFBPEditSave.Click
        Dim locvar1 As Integer


        If cmbProfileNames.Text = "Default" Then
            locvar1 = MsgBox("You may not overwrite Default profile", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        'save profile
        If madechanges1 = True Then
            PopulatetempEFBPParameters()
            Call updateEFBPProfile(tempEFBPParameters)
            madechanges1 = False
        End If


        ' Reloading reselects the same name and reads the profile back from storage, so the
        ' controls show what was stored.
        Call ShowProfileEdit(cmbProfileNames.Text)

    End Sub

    ''' <summary>
    ''' Reports a non-numeric or out-of-range entry and puts the box's earlier text back. While the
    ''' message is up, the box is white on black, because locvar is 0 and FromOle maps 0 to black.
    ''' The MsgBox result is briefly written into Text; then the colours, the text from strtemp and
    ''' the focus are restored. sngmin and sngmax only feed the message.
    ''' </summary>
    Private Sub msgboxerror(ByRef thetextbox As System.Windows.Forms.TextBox, ByVal strtextboxname As String, ByVal sngmin As Single, ByVal sngmax As Single)

        Dim locvar As Integer

        thetextbox.BackColor = System.Drawing.ColorTranslator.FromOle(locvar)
        thetextbox.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        thetextbox.Text = CStr(MsgBox("The " & strtextboxname & " must be between " & CStr(sngmin) & " and " & CStr(sngmax), Microsoft.VisualBasic.MsgBoxStyle.Exclamation))

        thetextbox.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        thetextbox.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
        thetextbox.Text = strtemp
        ' Focus returns to the same box so the user can correct it; the calling Leave handler
        ' still runs its remaining steps after this returns.
        thetextbox.Focus()
    End Sub
    ''' <summary>
    ''' Saves the on-screen values as a new profile under a name the user types. An existing profile
    ''' of that name is replaced only after confirmation, and the list is then rebuilt with the new
    ''' name selected.
    ''' </summary>
    Private Sub cmdEFBPEditSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEFBPEditSaveAs.Click
        Dim strProfileList As String
        Dim arrProfiles() As String
        Dim strNewProfileName As String
        Dim strSelectProfile As String
        Dim nproftemp As String
        Dim i, intval As Short

        'get new name
        strNewProfileName = InputBox("Input the name of the new profile")
        ' Compared in lower case, so any capitalisation of "default" is refused here.
        If LCase(strNewProfileName) = "default" Then
            intval = MsgBox("You may not overwrite Default profile", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' InputBox returns an empty string both for blank input and for Cancel, and either one
        ' ends the command.
        If strNewProfileName = "" Then
            Exit Sub
        End If

        'check if profile name exists
        If cmbCheckIfExists(cmbProfileNames, strNewProfileName) = True Then

            intval = MsgBox("The profile name " & strNewProfileName & " already exists.  Do you wish to replace it?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
            If intval = MsgBoxResult.Yes Then
                nproftemp = strNewProfileName
                ' The old profile is deleted here and the new one is inserted below, so a replace
                ' is a delete followed by an insert rather than an update.
                SetDelete_EFBPProfile(nproftemp)
            Else
                Exit Sub
            End If
        End If

        'save profile
        tempEFBPParameters.ProfileName = strNewProfileName
        ' The values are copied after ProfileName was set just above; this routine leaves the name
        ' alone.
        PopulatetempEFBPParameters()
        SetInsert_EFBPProfile(tempEFBPParameters)

        cmbProfileNames.Items.Clear()

        strSelectProfile = strNewProfileName
        ' Cleared before the combo's Text is set, so a selection change raised by it finds no
        ' pending edits.
        madechanges1 = False

        strProfileList = getEFBPProfileList()
        arrProfiles = Split(strProfileList, "|")
        For i = 0 To UBound(arrProfiles) - 1
            cmbProfileNames.Items.Add(arrProfiles(i))
            If arrProfiles(i) = strSelectProfile Then
                cmbProfileNames.Text = arrProfiles(i)
            End If
        Next i

        ' The controls are not reloaded here; they already hold the values that were just
        ' inserted.
        madechanges1 = False

    End Sub
    ''' <summary>
    ''' Adds the four process methods in a fixed order. These strings must match the Select Case
    ''' labels in PopulatetempEFBPParameters and PopulateParametersEdit exactly, or the value is not
    ''' mapped to or from Process2File.
    ''' </summary>
    Private Sub frmEFBPProfileEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        cboProcessMethodEdit.Items.Add("Repetition Errors Only")
        cboProcessMethodEdit.Items.Add("Repetition Errors and 1D Least Squares")
        cboProcessMethodEdit.Items.Add("Repetition Errors, 1D and 2D Least Squares")
        cboProcessMethodEdit.Items.Add("Final Coordinates")

    End Sub
    ''' <summary>
    ''' Copies the controls into tempEFBPParameters and leaves ProfileName untouched. Each numeric
    ''' box goes through CSng, which throws on text that is not a number, so the Leave checks are
    ''' what keep the boxes convertible.
    ''' </summary>
    Private Sub PopulatetempEFBPParameters()
        tempEFBPParameters.FlagDist = CSng(txtFlagSpread1.Text)
        tempEFBPParameters.FlagAngle = CSng(txtFlagSpread2.Text)
        tempEFBPParameters.FlagElevDiff = CSng(txtFlagSpread3.Text)

        ' Each Yes/No pair is read from its Yes button alone; any other state counts as False,
        ' including neither button being checked.
        If optErrEllY.Checked = True Then
            tempEFBPParameters.ComputeStdError = True
        Else
            tempEFBPParameters.ComputeStdError = False
        End If

        If optEarthCurvY.Checked = True Then
            tempEFBPParameters.ComputeCurvRefrac = True
        Else
            tempEFBPParameters.ComputeCurvRefrac = False
        End If

        If optRobustY.Checked = True Then
            tempEFBPParameters.Robust = True
        Else
            tempEFBPParameters.Robust = False
        End If

        ' Only the 3-digit button is read; every other state stores 4.
        If OptDigit3.Checked = True Then
            tempEFBPParameters.NumDecimalPlaces = 3
        Else
            tempEFBPParameters.NumDecimalPlaces = 4
        End If

        tempEFBPParameters.SetupError = CSng(txtSetupErr.Text)

        ' Stored as the literal strings that PopulateParametersEdit compares against.
        If optErrEstAddOn.Checked = True Then
            tempEFBPParameters.ErrorEstMethod = "Add-Ons"
        Else
            tempEFBPParameters.ErrorEstMethod = "User-Defined"
        End If

        tempEFBPParameters.AddOnDistConst = CSng(txtDistConsAddOn.Text)
        tempEFBPParameters.UserDefDistConst = CSng(txtDistConsUserDef.Text)
        tempEFBPParameters.AddOnDistPPM = CSng(txtDistPPMAddOn.Text)
        tempEFBPParameters.UserDefDistPPM = CSng(txtDistPPMUserDef.Text)
        tempEFBPParameters.AddOnHorizAngle = CSng(txtHorzAngAddOn.Text)
        tempEFBPParameters.UserDefHorizAngle = CSng(txtHorzAngUserDef.Text)
        tempEFBPParameters.AddOnAzimuth = CSng(txtAzAddOn.Text)
        tempEFBPParameters.UserDefAzimuth = CSng(txtAzUserDef.Text)
        tempEFBPParameters.AddOnDiffLevelConst = CSng(txtDiffLevConsAddOn.Text)
        tempEFBPParameters.UserDefDiffLevel = CSng(txtDiffLevConsUserDef.Text)
        tempEFBPParameters.AddOnTrigLevelConst = CSng(txtTrigLevConsAddOn.Text)
        tempEFBPParameters.UserDefTrigLevelConst = CSng(txtTrigLevConsUserDef.Text)
        tempEFBPParameters.AddOnTrigLevelPPM = CSng(txtTrigLevPPMAddOn.Text)


        ' Maps the display text to the short code. Text matching none of the four cases leaves
        ' Process2File at the value loaded with the profile.
        Select Case cboProcessMethodEdit.Text
            Case "Repetition Errors Only"
                tempEFBPParameters.Process2File = "GEN"
            Case "Repetition Errors and 1D Least Squares"
                tempEFBPParameters.Process2File = "1D"
            Case "Repetition Errors, 1D and 2D Least Squares"
                tempEFBPParameters.Process2File = "2D"
            Case "Final Coordinates"
                tempEFBPParameters.Process2File = "XYZ"
        End Select

    End Sub
    ''' <summary>
    ''' Copies a profile into the controls, the reverse of PopulatetempEFBPParameters, and locks
    ''' every control when Default is selected. The Checked and Text assignments fire the change
    ''' handlers, which is why callers clear madechanges1 afterwards.
    ''' </summary>
    Private Sub PopulateParametersEdit(ByRef EFBPParameters As modCydedor.EFBPParameters)
        ' txtFlagSpread1 stands for the whole group: it is disabled only together with the rest in
        ' the Default block below. When it is disabled, every control is re-enabled before the new
        ' values go in.
        If txtFlagSpread1.Enabled = False Then
            txtFlagSpread1.Enabled = True
            txtFlagSpread2.Enabled = True
            txtFlagSpread3.Enabled = True
            OptDigit3.Enabled = True
            OptDigit4.Enabled = True
            optEarthCurvN.Enabled = True
            optEarthCurvY.Enabled = True
            optErrEllY.Enabled = True
            optErrEllN.Enabled = True
            optErrEstAddOn.Enabled = True
            optErrEstUserDef.Enabled = True
            optRobustN.Enabled = True
            optRobustY.Enabled = True
            txtSetupErr.Enabled = True
            txtDistConsAddOn.Enabled = True
            txtDistConsUserDef.Enabled = True
            txtDistPPMAddOn.Enabled = True
            txtDistPPMUserDef.Enabled = True
            txtHorzAngAddOn.Enabled = True
            txtHorzAngUserDef.Enabled = True
            txtAzAddOn.Enabled = True
            txtAzUserDef.Enabled = True
            txtDiffLevConsAddOn.Enabled = True
            txtDiffLevConsUserDef.Enabled = True
            txtTrigLevConsAddOn.Enabled = True
            txtTrigLevConsUserDef.Enabled = True
            txtTrigLevPPMAddOn.Enabled = True
            cboProcessMethodEdit.Enabled = True
        End If

        txtFlagSpread1.Text = CStr(EFBPParameters.FlagDist)
        txtFlagSpread2.Text = CStr(EFBPParameters.FlagAngle)
        txtFlagSpread3.Text = CStr(EFBPParameters.FlagElevDiff)

        If EFBPParameters.ComputeStdError = True Then
            optErrEllY.Checked = True
        Else
            optErrEllN.Checked = True
        End If

        If EFBPParameters.ComputeCurvRefrac = True Then
            optEarthCurvY.Checked = True
        Else
            optEarthCurvN.Checked = True
        End If

        If EFBPParameters.Robust = True Then
            optRobustY.Checked = True
        Else
            optRobustN.Checked = True
        End If

        ' Any value other than 3 selects the 4-digit button.
        If EFBPParameters.NumDecimalPlaces = 3 Then
            OptDigit3.Checked = True
        Else
            OptDigit4.Checked = True
        End If

        txtSetupErr.Text = CStr(EFBPParameters.SetupError)

        ' Only the exact string "Add-Ons" selects the add-on method; any other value, including an
        ' empty one, selects user-defined.
        If EFBPParameters.ErrorEstMethod = "Add-Ons" Then
            optErrEstAddOn.Checked = True
        Else
            optErrEstUserDef.Checked = True
        End If

        txtDistConsAddOn.Text = CStr(EFBPParameters.AddOnDistConst)
        txtDistConsUserDef.Text = CStr(EFBPParameters.UserDefDistConst)
        txtDistPPMAddOn.Text = CStr(EFBPParameters.AddOnDistPPM)
        txtDistPPMUserDef.Text = CStr(EFBPParameters.UserDefDistPPM)
        txtHorzAngAddOn.Text = CStr(EFBPParameters.AddOnHorizAngle)
        txtHorzAngUserDef.Text = CStr(EFBPParameters.UserDefHorizAngle)
        txtAzAddOn.Text = CStr(EFBPParameters.AddOnAzimuth)
        txtAzUserDef.Text = CStr(EFBPParameters.UserDefAzimuth)
        txtDiffLevConsAddOn.Text = CStr(EFBPParameters.AddOnDiffLevelConst)
        txtDiffLevConsUserDef.Text = CStr(EFBPParameters.UserDefDiffLevel)
        txtTrigLevConsAddOn.Text = CStr(EFBPParameters.AddOnTrigLevelConst)
        txtTrigLevConsUserDef.Text = CStr(EFBPParameters.UserDefTrigLevelConst)
        txtTrigLevPPMAddOn.Text = CStr(EFBPParameters.AddOnTrigLevelPPM)

        ' An unknown code leaves the combo text unchanged.
        Select Case EFBPParameters.Process2File
            Case "GEN"
                cboProcessMethodEdit.Text = "Repetition Errors Only"
            Case "1D"
                cboProcessMethodEdit.Text = "Repetition Errors and 1D Least Squares"
            Case "2D"
                cboProcessMethodEdit.Text = "Repetition Errors, 1D and 2D Least Squares"
            Case "XYZ"
                cboProcessMethodEdit.Text = "Final Coordinates"
        End Select

        ' Default is locked after its values are shown, so it can be viewed but not edited in
        ' place.
        If cmbProfileNames.Text = "Default" Then
            txtFlagSpread1.Enabled = False
            txtFlagSpread2.Enabled = False
            txtFlagSpread3.Enabled = False
            OptDigit3.Enabled = False
            OptDigit4.Enabled = False
            optEarthCurvN.Enabled = False
            optEarthCurvY.Enabled = False
            optErrEllY.Enabled = False
            optErrEllN.Enabled = False
            optErrEstAddOn.Enabled = False
            optErrEstUserDef.Enabled = False
            optRobustN.Enabled = False
            optRobustY.Enabled = False
            txtSetupErr.Enabled = False
            txtDistConsAddOn.Enabled = False
            txtDistConsUserDef.Enabled = False
            txtDistPPMAddOn.Enabled = False
            txtDistPPMUserDef.Enabled = False
            txtHorzAngAddOn.Enabled = False
            txtHorzAngUserDef.Enabled = False
            txtAzAddOn.Enabled = False
            txtAzUserDef.Enabled = False
            txtDiffLevConsAddOn.Enabled = False
            txtDiffLevConsUserDef.Enabled = False
            txtTrigLevConsAddOn.Enabled = False
            txtTrigLevConsUserDef.Enabled = False
            txtTrigLevPPMAddOn.Enabled = False
            cboProcessMethodEdit.Enabled = False
        End If
        ' Recorded last, so that cmbProfileNames_SelectedIndexChanged can save pending edits under
        ' the profile that was on screen.
        strOldProfile = cmbProfileNames.Text
    End Sub

    ''' <summary>
    ''' Checking one button of a pair unchecks the other, which raises CheckedChanged on both; only
    ''' the button that became checked sets the flag. eventSender.Checked is resolved at run time,
    ''' which Option Strict Off allows.
    ''' </summary>
    Private Sub OptDigit3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptDigit3.CheckedChanged
        If eventSender.Checked Then
            madechanges1 = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule as the 3-digit button.
    ''' </summary>
    Private Sub OptDigit4_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptDigit4.CheckedChanged
        If eventSender.Checked Then
            madechanges1 = True
        End If
    End Sub

    ''' <summary>
    ''' Only the newly checked button of the pair marks the profile as edited.
    ''' </summary>
    Private Sub optEarthCurvN_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEarthCurvN.CheckedChanged
        If eventSender.Checked Then
            madechanges1 = True
        End If
    End Sub

    Private Sub optEarthCurvY_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEarthCurvY.CheckedChanged
        If eventSender.Checked Then
            madechanges1 = True
        End If
    End Sub

    ''' <summary>
    ''' Same checked-only rule for the error ellipse pair.
    ''' </summary>
    Private Sub optErrEllN_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optErrEllN.CheckedChanged
        If eventSender.Checked Then
            madechanges1 = True
        End If
    End Sub

    Private Sub optErrEllY_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optErrEllY.CheckedChanged
        If eventSender.Checked Then
            madechanges1 = True
        End If
    End Sub

    ''' <summary>
    ''' Same checked-only rule for the error estimate method pair.
    ''' </summary>
    Private Sub optErrEstAddOn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optErrEstAddOn.CheckedChanged
        If eventSender.Checked Then
            madechanges1 = True
        End If
    End Sub

    Private Sub optErrEstUserDef_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optErrEstUserDef.CheckedChanged
        If eventSender.Checked Then
            madechanges1 = True
        End If
    End Sub

    ''' <summary>
    ''' Same checked-only rule for the robust pair.
    ''' </summary>
    Private Sub optRobustN_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRobustN.CheckedChanged
        If eventSender.Checked Then
            madechanges1 = True
        End If
    End Sub
    Private Sub optRobustY_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRobustY.CheckedChanged
        If eventSender.Checked Then
            madechanges1 = True
        End If
    End Sub
    ''' <summary>
    ''' Records the text on entry, so a rejected entry can be put back on Leave.
    ''' </summary>
    Private Sub txtAzAddOn_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAzAddOn.Enter

        strtemp = txtAzAddOn.Text

    End Sub
    ''' <summary>
    ''' Checks the add-on azimuth against 0.1 to 9999.9 and rounds it to one decimal. The ElseIf
    ''' compares the Text string with numbers, which Option Strict Off converts at run time; it runs
    ''' only after IsNumeric has passed, so that conversion succeeds. For example, "12.25" passes,
    ''' scales to 122.5 + 0.5 = 123, which is odd, and becomes 12.2.
    ''' </summary>
    Private Sub txtAzAddOn_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAzAddOn.Leave

        If Not IsNumeric(txtAzAddOn.Text) Then
            Call msgboxerror(txtAzAddOn, "Add-Ons Azimuth", 0.1, 9999.9)
        ElseIf txtAzAddOn.Text < 0.1 Or txtAzAddOn.Text > 9999.9 Then
            Call msgboxerror(txtAzAddOn, "Add-Ons Azimuth", 0.1, 9999.9)
        End If


        ' Runs on both paths. After a rejection it rounds the restored text, and if that text is
        ' not numeric either, RoundNumber returns 0 and the box shows 0.
        txtAzAddOn.Text = CStr(RoundNumber(txtAzAddOn.Text, 1))

        ' Set on every Leave even when the value did not change, so just tabbing through a box
        ' counts as an edit.
        madechanges1 = True
    End Sub
    Private Sub txtAzUserDef_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAzUserDef.Enter

        strtemp = txtAzUserDef.Text

    End Sub
    ''' <summary>
    ''' Same 0.1 to 9999.9 range and one-decimal rounding as the add-on azimuth.
    ''' </summary>
    Private Sub txtAzUserDef_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAzUserDef.Leave

        If Not IsNumeric(txtAzUserDef.Text) Then
            Call msgboxerror(txtAzUserDef, "User Defined Azimuth", 0.1, 9999.9)
        ElseIf txtAzUserDef.Text < 0.1 Or txtAzUserDef.Text > 9999.9 Then
            Call msgboxerror(txtAzUserDef, "User Defined Azimuth", 0.1, 9999.9)
        End If

        txtAzUserDef.Text = CStr(RoundNumber(txtAzUserDef.Text, 1))

        madechanges1 = True
    End Sub

    Private Sub txtDiffLevConsAddOn_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDiffLevConsAddOn.Enter

        strtemp = txtDiffLevConsAddOn.Text

    End Sub
    ''' <summary>
    ''' Range 0.001 to 99.999, rounded to three decimals. For example, "100" fails the upper bound,
    ''' so the text held on Enter is restored and then rounded.
    ''' </summary>
    Private Sub txtDiffLevConsAddOn_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDiffLevConsAddOn.Leave

        If Not IsNumeric(txtDiffLevConsAddOn.Text) Then
            Call msgboxerror(txtDiffLevConsAddOn, "Add-Ons Diff. Lev. Constant", 0.001, 99.999)
        ElseIf txtDiffLevConsAddOn.Text < 0.001 Or txtDiffLevConsAddOn.Text > 99.999 Then
            Call msgboxerror(txtDiffLevConsAddOn, "Add-Ons Diff. Lev. Constant", 0.001, 99.999)
        End If

        txtDiffLevConsAddOn.Text = CStr(RoundNumber(txtDiffLevConsAddOn.Text, 3))

        madechanges1 = True
    End Sub
    Private Sub txtDiffLevConsUserDef_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDiffLevConsUserDef.Enter

        strtemp = txtDiffLevConsUserDef.Text

    End Sub
    ''' <summary>
    ''' Same three-decimal rule as the add-on levelling constant.
    ''' </summary>
    Private Sub txtDiffLevConsUserDef_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDiffLevConsUserDef.Leave

        If Not IsNumeric(txtDiffLevConsUserDef.Text) Then
            Call msgboxerror(txtDiffLevConsUserDef, "User Defined Diff. Lev. Constant", 0.001, 99.999)
        ElseIf txtDiffLevConsUserDef.Text < 0.001 Or txtDiffLevConsUserDef.Text > 99.999 Then
            Call msgboxerror(txtDiffLevConsUserDef, "User Defined Diff. Lev. Constant", 0.001, 99.999)
        End If

        txtDiffLevConsUserDef.Text = CStr(RoundNumber(txtDiffLevConsUserDef.Text, 3))

        madechanges1 = True
    End Sub
    Private Sub txtDistConsAddOn_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDistConsAddOn.Enter
        strtemp = txtDistConsAddOn.Text
    End Sub
    ''' <summary>
    ''' The distance constants use the same 0.001 to 99.999, three-decimal rule as the levelling
    ''' constants.
    ''' </summary>
    Private Sub txtDistConsAddOn_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDistConsAddOn.Leave

        If Not IsNumeric(txtDistConsAddOn.Text) Then
            Call msgboxerror(txtDistConsAddOn, "Add-Ons Distance Constant", 0.001, 99.999)
        ElseIf txtDistConsAddOn.Text < 0.001 Or txtDistConsAddOn.Text > 99.999 Then
            Call msgboxerror(txtDistConsAddOn, "Add-Ons Distance Constant", 0.001, 99.999)
        End If

        txtDistConsAddOn.Text = CStr(RoundNumber(txtDistConsAddOn.Text, 3))

        madechanges1 = True
    End Sub
    Private Sub txtDistConsUserDef_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDistConsUserDef.Enter

        strtemp = txtDistConsUserDef.Text

    End Sub
    ''' <summary>
    ''' Same three-decimal rule as the add-on distance constant.
    ''' </summary>
    Private Sub txtDistConsUserDef_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDistConsUserDef.Leave

        If Not IsNumeric(txtDistConsUserDef.Text) Then
            Call msgboxerror(txtDistConsUserDef, "User Defined Distance Constant", 0.001, 99.999)
        ElseIf txtDistConsUserDef.Text < 0.001 Or txtDistConsUserDef.Text > 99.999 Then
            Call msgboxerror(txtDistConsUserDef, "User Defined Distance Constant", 0.001, 99.999)
        End If

        txtDistConsUserDef.Text = CStr(RoundNumber(txtDistConsUserDef.Text, 3))

        madechanges1 = True
    End Sub
    Private Sub txtDistPPMAddOn_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDistPPMAddOn.Enter

        strtemp = txtDistPPMAddOn.Text

    End Sub
    ''' <summary>
    ''' PPM values allow 0.01 to 999.99 and keep two decimals. "0.125" passes and rounds to 0.12
    ''' through the tie-to-even step, while "0.005" fails the lower bound.
    ''' </summary>
    Private Sub txtDistPPMAddOn_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDistPPMAddOn.Leave

        If Not IsNumeric(txtDistPPMAddOn.Text) Then
            Call msgboxerror(txtDistPPMAddOn, "Add-Ons Distance PPM", 0.01, 999.99)
        ElseIf txtDistPPMAddOn.Text < 0.01 Or txtDistPPMAddOn.Text > 999.99 Then
            Call msgboxerror(txtDistPPMAddOn, "Add-Ons Distance PPM", 0.01, 999.99)
        End If

        txtDistPPMAddOn.Text = CStr(RoundNumber(txtDistPPMAddOn.Text, 2))

        madechanges1 = True
    End Sub
    Private Sub txtDistPPMUserDef_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDistPPMUserDef.Enter

        strtemp = txtDistPPMUserDef.Text

    End Sub
    ''' <summary>
    ''' Same two-decimal PPM rule as the add-on distance PPM.
    ''' </summary>
    Private Sub txtDistPPMUserDef_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDistPPMUserDef.Leave

        If Not IsNumeric(txtDistPPMUserDef.Text) Then
            Call msgboxerror(txtDistPPMUserDef, "User Defined Distance PPM", 0.01, 999.99)
        ElseIf txtDistPPMUserDef.Text < 0.01 Or txtDistPPMUserDef.Text > 999.99 Then
            Call msgboxerror(txtDistPPMUserDef, "User Defined Distance PPM", 0.01, 999.99)
        End If

        txtDistPPMUserDef.Text = CStr(RoundNumber(txtDistPPMUserDef.Text, 2))

        madechanges1 = True
    End Sub
    Private Sub txtFlagSpread1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFlagSpread1.Enter

        strtemp = txtFlagSpread1.Text

    End Sub
    ''' <summary>
    ''' The distance spread shares the 0.001 to 99.999, three-decimal rule.
    ''' </summary>
    Private Sub txtFlagSpread1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFlagSpread1.Leave
        If Not IsNumeric(txtFlagSpread1.Text) Then
            Call msgboxerror(txtFlagSpread1, "Flag Maximum Spread: Distance", 0.001, 99.999)
        ElseIf txtFlagSpread1.Text < 0.001 Or txtFlagSpread1.Text > 99.999 Then
            Call msgboxerror(txtFlagSpread1, "Flag Maximum Spread: Distance", 0.001, 99.999)
        End If

        txtFlagSpread1.Text = CStr(RoundNumber(txtFlagSpread1.Text, 3))

        madechanges1 = True
    End Sub
    Private Sub txtFlagSpread2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFlagSpread2.Enter

        strtemp = txtFlagSpread2.Text

    End Sub
    ''' <summary>
    ''' The angle spread's lower bound is 1 rather than the 0.1 used by the other one-decimal boxes;
    ''' values keep one decimal.
    ''' </summary>
    Private Sub txtFlagSpread2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFlagSpread2.Leave

        If Not IsNumeric(txtFlagSpread2.Text) Then
            Call msgboxerror(txtFlagSpread2, "Flag Maximum Spread: Angle", 1, 9999.9)
        ElseIf txtFlagSpread2.Text < 1 Or txtFlagSpread2.Text > 9999.9 Then
            Call msgboxerror(txtFlagSpread2, "Flag Maximum Spread:  Angle", 1, 9999.9)
        End If

        txtFlagSpread2.Text = CStr(RoundNumber(txtFlagSpread2.Text, 1))

        madechanges1 = True
    End Sub
    Private Sub txtFlagSpread3_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFlagSpread3.Enter

        strtemp = txtFlagSpread3.Text

    End Sub
    ''' <summary>
    ''' The elevation-difference spread uses the three-decimal rule.
    ''' </summary>
    Private Sub txtFlagSpread3_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFlagSpread3.Leave

        If Not IsNumeric(txtFlagSpread3.Text) Then
            Call msgboxerror(txtFlagSpread3, "Flag Maximum Spread:  Elev. Differences", 0.001, 99.999)
        ElseIf txtFlagSpread3.Text < 0.001 Or txtFlagSpread3.Text > 99.999 Then
            Call msgboxerror(txtFlagSpread3, "Flag Maximum Spread:  Elev. Differences", 0.001, 99.999)
        End If

        txtFlagSpread3.Text = CStr(RoundNumber(txtFlagSpread3.Text, 3))

        madechanges1 = True
    End Sub
    Private Sub txtHorzAngAddOn_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHorzAngAddOn.Enter

        strtemp = txtHorzAngAddOn.Text

    End Sub
    ''' <summary>
    ''' Horizontal angle add-ons follow the azimuth rule: 0.1 to 9999.9, one decimal.
    ''' </summary>
    Private Sub txtHorzAngAddOn_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHorzAngAddOn.Leave

        If Not IsNumeric(txtHorzAngAddOn.Text) Then
            Call msgboxerror(txtHorzAngAddOn, "Add-Ons Horz. Angle", 0.1, 9999.9)
        ElseIf txtHorzAngAddOn.Text < 0.1 Or txtHorzAngAddOn.Text > 9999.9 Then
            Call msgboxerror(txtHorzAngAddOn, "Add-Ons Horz. Angle", 0.1, 9999.9)
        End If

        txtHorzAngAddOn.Text = CStr(RoundNumber(txtHorzAngAddOn.Text, 1))

        madechanges1 = True
    End Sub
    Private Sub txtHorzAngUserDef_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHorzAngUserDef.Enter

        strtemp = txtHorzAngUserDef.Text

    End Sub
    ''' <summary>
    ''' Same one-decimal rule as the add-on horizontal angle.
    ''' </summary>
    Private Sub txtHorzAngUserDef_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHorzAngUserDef.Leave

        If Not IsNumeric(txtHorzAngUserDef.Text) Then
            Call msgboxerror(txtHorzAngUserDef, "User Defined Horz. Angle", 0.1, 9999.9)
        ElseIf txtHorzAngUserDef.Text < 0.1 Or txtHorzAngUserDef.Text > 9999.9 Then
            Call msgboxerror(txtHorzAngUserDef, "User Defined Horz. Angle", 0.1, 9999.9)
        End If

        txtHorzAngUserDef.Text = CStr(RoundNumber(txtHorzAngUserDef.Text, 1))

        madechanges1 = True
    End Sub
    Private Sub txtSetupErr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSetupErr.Enter

        strtemp = txtSetupErr.Text

    End Sub
    ''' <summary>
    ''' Setup error: 0.001 to 99.999, three decimals.
    ''' </summary>
    Private Sub txtSetupErr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSetupErr.Leave

        If Not IsNumeric(txtSetupErr.Text) Then
            Call msgboxerror(txtSetupErr, "Setup Error", 0.001, 99.999)
        ElseIf txtSetupErr.Text < 0.001 Or txtSetupErr.Text > 99.999 Then
            Call msgboxerror(txtSetupErr, "Setup Error", 0.001, 99.999)
        End If

        txtSetupErr.Text = CStr(RoundNumber(txtSetupErr.Text, 3))

        madechanges1 = True
    End Sub
    Private Sub txtTrigLevConsAddOn_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrigLevConsAddOn.Enter

        strtemp = txtTrigLevConsAddOn.Text

    End Sub
    ''' <summary>
    ''' Trig levelling constant: 0.001 to 99.999, three decimals.
    ''' </summary>
    Private Sub txtTrigLevConsAddOn_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrigLevConsAddOn.Leave

        If Not IsNumeric(txtTrigLevConsAddOn.Text) Then
            Call msgboxerror(txtTrigLevConsAddOn, "Add-Ons Trig. Lev. Constant", 0.001, 99.999)
        ElseIf txtTrigLevConsAddOn.Text < 0.001 Or txtTrigLevConsAddOn.Text > 99.999 Then
            Call msgboxerror(txtTrigLevConsAddOn, "Add-Ons Trig. Lev. Constant", 0.001, 99.999)
        End If

        txtTrigLevConsAddOn.Text = CStr(RoundNumber(txtTrigLevConsAddOn.Text, 3))

        madechanges1 = True
    End Sub
    Private Sub txtTrigLevConsUserDef_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrigLevConsUserDef.Enter

        strtemp = txtTrigLevConsUserDef.Text

    End Sub
    ''' <summary>
    ''' Same three-decimal rule as the add-on trig levelling constant.
    ''' </summary>
    Private Sub txtTrigLevConsUserDef_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrigLevConsUserDef.Leave


        If Not IsNumeric(txtTrigLevConsUserDef.Text) Then
            Call msgboxerror(txtTrigLevConsUserDef, "User Defined Trig. Lev. Constant", 0.001, 99.999)
        ElseIf txtTrigLevConsUserDef.Text < 0.001 Or txtTrigLevConsUserDef.Text > 99.999 Then
            Call msgboxerror(txtTrigLevConsUserDef, "User Defined Trig. Lev. Constant", 0.001, 99.999)
        End If

        txtTrigLevConsUserDef.Text = CStr(RoundNumber(txtTrigLevConsUserDef.Text, 3))

        madechanges1 = True
    End Sub
    Private Sub txtTrigLevPPMAddOn_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrigLevPPMAddOn.Enter

        strtemp = txtTrigLevPPMAddOn.Text

    End Sub
    ''' <summary>
    ''' Trig levelling PPM follows the distance PPM rule: 0.01 to 999.99, two decimals.
    ''' </summary>
    Private Sub txtTrigLevPPMAddOn_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrigLevPPMAddOn.Leave

        If Not IsNumeric(txtTrigLevPPMAddOn.Text) Then
            Call msgboxerror(txtTrigLevPPMAddOn, "Add-Ons Trig. Lev. PPM", 0.01, 999.99)
        ElseIf txtTrigLevPPMAddOn.Text < 0.01 Or txtTrigLevPPMAddOn.Text > 999.99 Then
            Call msgboxerror(txtTrigLevPPMAddOn, "Add-Ons Trig. Lev. PPM", 0.01, 999.99)
        End If

        txtTrigLevPPMAddOn.Text = CStr(RoundNumber(txtTrigLevPPMAddOn.Text, 2))

        madechanges1 = True
    End Sub
End Class
