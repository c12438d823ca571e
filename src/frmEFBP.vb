''' <summary>
''' Lists the saved EFBP parameter sets in a combo box, shows the selected set's values as read-only
''' labels, and lets the user edit a set or run EFBP with it. The load handler and
''' ShowProfileExisting both split the pipe-separated list from getEFBPProfileList, pick a name,
''' fetch its parameters with getEFBPProfile and pass them to PopulateParameters. Changing the
''' selection repeats that fetch and display. The OK handler can first write a TEMP.JOB file and
''' delete the job's .CCC file, then calls RAY_EFBP with the selected set and closes the form.
''' </summary>
Friend Class frmEFBP
    Inherits System.Windows.Forms.Form
    '=========================================================
    ' Name:      frmEFBP.frm
    '
    ' Date:      10/23/2001
    '
    ' Description:  This form allows the user to
    '               view exsisting EFBP parameter sets
    '               and to select a double click to them and exsute EFBP
    '==========================================================

    Public Sub ShowProfileExisting(ByVal defaultprofile As String)

        Dim strProfileList As String
        Dim strProfiles() As String
        Dim x As Short

        strProfileList = getEFBPProfileList

        strProfiles = Split(strProfileList, "|")

        cmbProfileNames.Items.Clear()

        ' The loop stops one short of the last element from Split. For "Default|Survey1|", Split
        ' gives "Default", "Survey1" and an empty string, and only the first two are added.
        For x = 0 To UBound(strProfiles) - 1
            cmbProfileNames.Items.Add((strProfiles(x)))
            ' Setting Text to a matching name selects it. If nothing matches, Text keeps what it
            ' held before.
            If strProfiles(x) = defaultprofile Then
                cmbProfileNames.Text = strProfiles(x)
            End If
        Next x

        ' An empty default name selects the set called "Default" instead.
        If defaultprofile = "" Then
            cmbProfileNames.Text = "Default"
        End If

        ' The parameters are read by whatever text the combo holds, even if it is not a listed
        ' name.
        Dim ProfileParams As EFBPParameters = getEFBPProfile((cmbProfileNames.Text))

        Call PopulateParameters(ProfileParams)

    End Sub

    ''' <summary>
    ''' Copies each parameter into its label, shows the three on/off options as "Y" or "N", and
    ''' turns the processing code into a description. Both the selection handler and the two
    ''' list-building routines depend on it.
    ''' </summary>
    Private Sub PopulateParameters(ByRef EFBPParameters As EFBPParameters)

        Dim strProcessMethod As String

        '********************************************************************
        '*Display flagged spreads
        '********************************************************************
        lblFlagSpread1.Text = EFBPParameters.FlagDist
        lblFlagSpread2.Text = EFBPParameters.FlagAngle
        lblFlagSpread3.Text = EFBPParameters.FlagElevDiff

        '********************************************************************
        '*Display error ellipse and robust estimates
        '********************************************************************
        'If Compute Standard Errors is selected then ...
        If EFBPParameters.ComputeStdError = True Then
            lblErrorEllipse2.Text = "Y"
        Else
            lblErrorEllipse2.Text = "N"
        End If

        'If Earth Curvature and Atmospheric Refraction is selected then ...
        If EFBPParameters.ComputeCurvRefrac = True Then
            lblEarthCurv2.Text = "Y"
        Else
            lblEarthCurv2.Text = "N"
        End If

        'If Robust Error is selected then ...
        If EFBPParameters.Robust = True Then
            lblRobustError2.Text = "Y"
        Else
            lblRobustError2.Text = "N"
        End If

        lblDigits2.Text = CStr(EFBPParameters.NumDecimalPlaces)
        lblSetupError2.Text = CStr(EFBPParameters.SetupError)

        '********************************************************************
        '*Display Error Estimate Information
        '********************************************************************
        lblErrEstMethod2.Text = EFBPParameters.ErrorEstMethod
        lblDistConsAO.Text = EFBPParameters.AddOnDistConst
        lblDistConsUD.Text = EFBPParameters.UserDefDistConst
        lblDistPPMAO.Text = EFBPParameters.AddOnDistPPM
        lblDistPPMUD.Text = EFBPParameters.UserDefDistPPM
        lblHorzAngAO.Text = EFBPParameters.AddOnHorizAngle
        lblHorzAngUD.Text = EFBPParameters.UserDefHorizAngle
        lblAzAO.Text = EFBPParameters.AddOnAzimuth
        lblAzUD.Text = EFBPParameters.UserDefAzimuth
        lblDiffLevConsAO.Text = EFBPParameters.AddOnDiffLevelConst
        lblDiffLevConsUD.Text = EFBPParameters.UserDefDiffLevel
        lblTrigLevConsAO.Text = EFBPParameters.AddOnTrigLevelConst
        lblTrigLevConsUD.Text = EFBPParameters.UserDefTrigLevelConst
        lblTrigLevPPMAO.Text = EFBPParameters.AddOnTrigLevelPPM

        '********************************************************************
        '*Display Processing Information
        '********************************************************************
        strProcessMethod = EFBPParameters.Process2File
        ' Only "GEN", "1D", "2D" and "XYZ" are mapped. Any other code leaves the label showing the
        ' previous set's description.
        Select Case strProcessMethod
            Case "GEN"
                lblProcessMethod2.Text = "Repetition Errors Only"
            Case "1D"
                lblProcessMethod2.Text = "Repetition Errors and 1D Least Squares"
            Case "2D"
                lblProcessMethod2.Text = "Repetition Errors, 1D and 2D Least Squares"
            Case "XYZ"
                lblProcessMethod2.Text = "Final Coordinates"
        End Select
    End Sub


    ''' <summary>
    ''' Shows the newly selected set, so the labels always follow the combo.
    ''' </summary>
    Private Sub cmbProfileNames_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProfileNames.SelectedIndexChanged

        Dim strProfileName As String

        strProfileName = cmbProfileNames.Text

        Dim EFBPParameters As EFBPParameters = getEFBPProfile(strProfileName)

        Call PopulateParameters(EFBPParameters)

    End Sub


    Private Sub cmdEFBPExstCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEFBPExstCancel.Click
        'Exit the form when the cancel button is chosen
        Me.Close()
    End Sub


    Private Sub cmdEFBPExstEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEFBPExstEdit.Click
        '********************************************************************
        'sends the users to the edit page for the selected profile
        '********************************************************************
        frmEFBPProfileEditor.ShowProfileEdit((cmbProfileNames.Text))
        frmEFBPProfileEditor.ShowDialog()

        ' Rebuilds the list after the editor dialog closes, keeping the same name selected, so
        ' edits appear in the list and labels.
        ShowProfileExisting(cmbProfileNames.Text)

    End Sub


    Private Sub cmdEFBPExstOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEFBPExstOK.Click
        Dim i As Short
        Dim j As Short

        i = 0
        j = 0

        ' Only runs when no project is open and master control is in use. It writes TEMP.JOB with
        ' gsTempJob on the first line and the parent path joined to its title on the second.
        If Not (bIsAProject) And bUseMasterControl Then
            i = FreeFile()
            FileOpen(i, gsJobPath + "TEMP.JOB", OpenMode.Output)
            PrintLine(i, gsTempJob)
            PrintLine(i, gsJobParentPath + "\" + FILE_GET_Title(gsJobParentPath))
            FileClose(i)
            ' Dir returns an empty string when the file is absent, so Kill runs only on an
            ' existing .CCC file.
            If Dir(gsJob + ".CCC") <> "" Then Kill(gsJob + ".CCC")
        End If
        ' The wait cursor stays on while RAY_EFBP runs, and the normal cursor is restored before
        ' the form closes.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim ProfileParams As EFBPParameters = getEFBPProfile((cmbProfileNames.Text))

        ' Passes the selected set, the application folder, the job folder and the console position
        ' taken from View.
        RAY_EFBP(ProfileParams, My.Application.Info.DirectoryPath, gsJobPath, View.GET_xConsole(), View.GET_yConsole())
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Close()

    End Sub

    Private Sub frmEFBP_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strProfileList As String
        Dim strProfiles() As String
        Dim x As Short

        cmbProfileNames.Items.Clear()
        strProfileList = getEFBPProfileList

        strProfiles = Split(strProfileList, "|")

        For x = 0 To UBound(strProfiles) - 1
            cmbProfileNames.Items.Add((strProfiles(x)))
            ' Preselects the set named in theProcessorSettings.EFBPProfileName. Unlike
            ' ShowProfileExisting, there is no fallback to "Default" when that name is empty or
            ' not found.
            If strProfiles(x) = theProcessorSettings.EFBPProfileName Then
                cmbProfileNames.Text = strProfiles(x)
            End If
        Next x

        Dim ProfileParams As EFBPParameters = getEFBPProfile((cmbProfileNames.Text))

        Call PopulateParameters(ProfileParams)
    End Sub
End Class
