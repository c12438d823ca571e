''' <summary>
''' Lets the user pick an alignment and a begin and end station on it, either typed or digitized
''' from a drawing window. Loading fills the alignment list and its station boxes. Choosing another
''' alignment reloads both boxes through FindHAStationRange and moves focus to the begin box.
''' Entering a station box puts the shared View into digitize mode and checks only the matching
''' digitize check box; leaving it clears that box and stops digitizing in every open drawing
''' window. The alignment list does the same with select mode.
''' </summary>
Public Class usrctlAlignStaRng

    ''' <summary>
    ''' Starts with all four mode check boxes cleared; the second handler below also runs on this
    ''' same Load event.
    ''' </summary>
    Private Sub usrctlAlignStaRng_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        chkDigitizeActiveBegin.Checked = False
        chkDigitizeActiveEnd.Checked = False
        chkEnterActiveBegin.Checked = False
        chkEnterActiveEnd.Checked = False
    End Sub

    Private Sub usrctlSelectAlign_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim n As Integer
        Dim idx As Integer
        Dim Algn As String
        Dim StaBeg As String
        Dim StaEnd As String

        txtBegSta.Text = ""
        txtEndSta.Text = ""

        cboAlignment.Items.Clear()

        ' Alignment slots are numbered from 1 to nNumHA.
        For n = 1 To nNumHA
            ' Only alignments whose file exists in the job path and whose display flag is above
            ' zero are listed, so the list can be empty.
            If Dir(gsJobPath & gsHAName(n), FileAttribute.Normal) <> "" And gnHADisplay(n) > 0 Then
                cboAlignment.Items.Add(gsHAName(n))
            End If
        Next

        If cboAlignment.Items.Count >= 1 Then
            'set first step of combo box, load begin and end station
            cboAlignment.SelectedIndex = 0
            chkEnterActiveBegin.Checked = False
            chkEnterActiveEnd.Checked = False
            ' Setting SelectedIndex from -1 to 0 already raises SelectedIndexChanged, which loads
            ' the stations too; the lookup here repeats it for the same alignment.
            Algn = gsJobPath + cboAlignment.SelectedItem
            StaBeg = ""
            StaEnd = ""
            ' StaBeg and StaEnd start empty and are read back afterwards, so the boxes stay blank
            ' if FindHAStationRange leaves them unchanged.
            idx = FindHAStationRange(Algn, StaBeg, StaEnd)
            Me.txtBegSta.Text = StaBeg
            Me.txtEndSta.Text = StaEnd
        End If
    End Sub

    Private Sub cboAlignment_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAlignment.Enter
        ' Select mode stays on for this control's form only while the list has focus; the Leave
        ' handler turns it off.
        View.ActivateSelect(50, 2, Me.cboAlignment.FindForm, True)
        View.StatusBar1.Items.Item(0).Text = "Select Alignment"
    End Sub

    Private Sub cboAlignment_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAlignment.Leave
        chkEnterActiveBegin.Checked = False
        chkEnterActiveEnd.Checked = False
        View.ClearStatusBar()
        View.DeactivateSelect()
    End Sub

    Private Sub txtBegSta_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBegSta.Enter
        Dim idx As Integer

        ' Digitized points go to this form, and checking only the begin box marks the begin
        ' station as their target.
        View.ActivateDigitize(Me.txtBegSta.FindForm)
        chkDigitizeActiveEnd.Checked = False
        chkDigitizeActiveBegin.Checked = True
        View.ClearStatusBar()
        View.StatusBar1.Items.Item(0).Text = "Digitize Point"
    End Sub

    Private Sub txtBegSta_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBegSta.Leave
        Dim idx As Integer

        ' Window slots run from 1 to MaxDrawWin and may be empty, so empty slots are skipped
        ' before each window's digitizing is stopped.
        For idx = 1 To View.MaxDrawWin
            If View.Item(idx) Is Nothing Then Continue For
            View.Item(idx).CWBDeactivateDigitize()
        Next

        chkDigitizeActiveBegin.Checked = False
        View.ClearStatusBar()
        View.DeactivateDigitize()
    End Sub

    Private Sub txtEndSta_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndSta.Enter
        ' Same as the begin box, but with the end station as the target.
        View.ActivateDigitize(Me.txtEndSta.FindForm)
        chkDigitizeActiveBegin.Checked = False
        chkDigitizeActiveEnd.Checked = True
        View.ClearStatusBar()
        View.StatusBar1.Items.Item(0).Text = "Digitize Point"
    End Sub

    Private Sub txtEndSta_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndSta.Leave
        Dim idx As Integer

        For idx = 1 To View.MaxDrawWin
            If View.Item(idx) Is Nothing Then Continue For
            View.Item(idx).CWBDeactivateDigitize()
        Next

        chkDigitizeActiveEnd.Checked = False
        View.ClearStatusBar()
        View.DeactivateDigitize()
    End Sub

    Private Sub cboAlignment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAlignment.SelectedIndexChanged
        'if combo box selection changes, reload begin and end stationing
        Dim algn As String
        Dim StaBeg As String
        Dim StaEnd As String
        Dim idx As Integer

        ' The path is built the same way the Load handler builds it for its Dir check: the job
        ' path followed by the selected name.
        algn = gsJobPath + cboAlignment.SelectedItem
        StaBeg = ""
        StaEnd = ""

        idx = FindHAStationRange(algn, StaBeg, StaEnd)
        Me.txtBegSta.Text = StaBeg
        Me.txtEndSta.Text = StaEnd
        ' Moving focus to the begin box raises its Enter handler, so digitizing starts with the
        ' begin station as the target.
        Me.txtBegSta.SelectionStart = 0
        Me.txtBegSta.Focus()
    End Sub

End Class
