' Handles the events of a dialog that builds an alignment from either a reference chain or a
' series of points picked in the drawing windows. Load saves the starting inputs in sChnID,
' sAliID, sSta, bChk and bResidual, and Reset puts them back. The flags bChanged and bChgResid
' record unsaved edits and trigger the save prompts in Close, Reset and FormClosed. The two combo
' boxes decide which input controls are shown. Entering the point ID box turns on selection in
' every open draw window, and leaving it turns selection off. On closing, the form sends its tab
' index to the calling form and clears the fence, digitize and select modes.
Partial Public Class ChAlignFromChain
    Inherits System.Windows.Forms.Form

    Public WithEvents cdlTextEditorSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents cdlTextEditorOpen As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' The calling form, stored in frmMyCaller; FormClosed notifies it only if it is set and not
    ''' disposed.
    ''' </summary>
    Public Property myCaller() As System.Windows.Forms.Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal _Value As System.Windows.Forms.Form)
            frmMyCaller = _Value
        End Set
    End Property
    ''' <summary>
    ''' Stored in nTbNdx and passed as the last SendMessage argument when the form closes.
    ''' </summary>
    Public Property TbNdx() As Int32
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Int32)
            nTbNdx = Value
        End Set
    End Property

    Private Sub ChAlignFromChain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        '2013.06.29; unhighlight all 
        View.UnhighlightAll()
        Cursor.Current = Cursors.Default

        ' The form is already closing here, so the prompt has no Cancel. If bChanged and bChgResid
        ' are both set, only the bChanged prompt appears.
        If bChanged = True Then
            Dim ans As Int32
            ans = MsgBox("Changes were made - would you like to save the session?   ", MsgBoxStyle.YesNo)
            If ans = vbYes Then
                btnSaveSession_Click(sender, e)
            End If
        ElseIf bChgResid = True Then
            Dim ans As Int32
            ans = MsgBox("Residuals have changed - would you like to save the session?   ", MsgBoxStyle.YesNo)
            If ans = vbYes Then
                btnSaveSession_Click(sender, e)
            End If
        End If
        If Not (frmMyCaller Is Nothing) Then
            ' The check comes first because reading Handle on a disposed form throws
            ' ObjectDisposedException.
            If Not frmMyCaller.IsDisposed Then
                Call SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If

        ' Selection and fence modes are torn down after the save prompt, so a save runs while they
        ' are still active.
        DeleteMoveableFence()
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()

    End Sub

    Private Sub txtPointID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPointID.Enter
        Dim ctr2 As Int32

        ' Draw windows are numbered from 1 to MaxDrawWin, and empty slots are skipped. Index 0
        ' picks points one at a time. Index 1 uses end-point selection for the moveable fence. Any
        ' other index turns on nothing.
        For ctr2 = 1 To View.MaxDrawWin
            If View.Item(ctr2) Is Nothing Then
            Else
                If cboPntSelect.SelectedIndex = 0 Then
                    View.Item(ctr2).CWBActivateSelect(1, 1, Me.FindForm, False)
                ElseIf cboPntSelect.SelectedIndex = 1 Then
                    View.Item(ctr2).CWBActivateSelectEndPoints(Me)
                End If
            End If
        Next ctr2

        ' Marks selection mode as on. txtPointID_Leave clears it again.
        chkEnterActive.Checked = True

    End Sub

    Private Sub txtPointID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPointID.KeyPress
        ' Letters are upper-cased as they are typed, and other characters pass through unchanged.
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    Private Sub txtPointID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPointID.Leave

        chkEnterActive.Checked = False
        View.ClearStatusBar()
        View.DeactivateSelect()

    End Sub

    Private Sub ChAlignFromChain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The begin station is set before the snapshot, so sSta holds this default.
        txtBeginStation.Text = "0+00.0000"

        ' These load-time values are what btnReset_Click restores.
        sChnID = UsrctlSelectChainID1.txtRefChain.Text
        sAliID = txtAlignmentID.Text
        sSta = txtBeginStation.Text
        bChk = chkForceAli.Checked
        bResidual = chkResidualRpt.Checked

        cboDataSrc.Items.Clear()
        cboDataSrc.Items.Add("Chain")
        cboDataSrc.Items.Add("Series Of Points")
        ' Setting SelectedIndex can raise cboDataSrc_SelectedIndexChanged, which applies the
        ' chain-mode layout and status text.
        cboDataSrc.SelectedIndex = 0
        cboDataSrc.Update()

        cboPntSelect.Items.Clear()
        cboPntSelect.Items.Add("Select/Enter Point IDs")
        cboPntSelect.Items.Add("Moveable Fence")
        ' This can raise cboPntSelect_SelectedIndexChanged, which shows txtPointID. The lines
        ' after it hide the point controls again, so the order matters.
        cboPntSelect.SelectedIndex = 0
        cboPntSelect.Visible = False
        cboPntSelect.Update()

        lblEnterChn.Text = "Select/Enter Ref. Chain:"
        UsrctlSelectChainID1.Visible = True
        lblEnterChn.Visible = True

        lblSelectPoint.Visible = False
        txtPointID.Visible = False
        btnAppend.Visible = False

        lblTol.Visible = False
        ' The default fence tolerance depends on the unit setting: 10.0 when it is "M", otherwise
        ' 30.0.
        If strMetric_Imperial = "M" Then
            txtTol.Text = "10.0"
        Else
            txtTol.Text = "30.0"
        End If
        txtTol.Visible = False

        chkEnterActive.Checked = False

        ' The flags are cleared last, so the setup above does not count as an unsaved change.
        bChanged = False
        bChgResid = False

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Unlike FormClosed, this prompt offers Cancel, and Cancel leaves the form open with
        ' nothing changed.
        If bChanged = True Then
            Dim ans As Int32
            ans = MsgBox("Changes were made - would you like to save the session?   ", MsgBoxStyle.YesNoCancel)
            If ans = vbYes Then
                btnSaveSession_Click(sender, e)
            ElseIf ans = vbCancel Then
                Exit Sub
            End If
        ElseIf bChgResid = True Then
            Dim ans As Int32
            ans = MsgBox("Residuals have changed - would you like to save the session?   ", MsgBoxStyle.YesNoCancel)
            If ans = vbYes Then
                btnSaveSession_Click(sender, e)
            ElseIf ans = vbCancel Then
                Exit Sub
            End If
        End If
        ' The flags are cleared before Me.Close, so FormClosed does not ask a second time.
        bChanged = False
        bChgResid = False
        View.ClearStatusBar()
        Me.Close()
        NoElmsAll = 0

    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click

        View.UnhighlightAll()

        ' Uses the same save prompt as btnClose_Click, and Cancel stops the reset.
        If bChanged = True Then
            Dim ans As Int32
            ans = MsgBox("Changes were made - would you like to save the session?   ", MsgBoxStyle.YesNoCancel)
            If ans = vbYes Then
                btnSaveSession_Click(sender, e)
            ElseIf ans = vbCancel Then
                Exit Sub
            End If
        ElseIf bChgResid = True Then
            Dim ans As Int32
            ans = MsgBox("Residuals have changed - would you like to save the session?   ", MsgBoxStyle.YesNoCancel)
            If ans = vbYes Then
                btnSaveSession_Click(sender, e)
            ElseIf ans = vbCancel Then
                Exit Sub
            End If
        End If
        bChanged = False
        bChgResid = False

        lblEnterChn.Text = "Select/Enter Ref. Chain:"

        UsrctlSelectChainID1.txtRefChain.Enabled = True
        UsrctlSelectChainID1.txtRefChain.Text = sChnID
        ' Setting the index to 0 runs the data-source handler only if the index was 1. The
        ' visibility lines below make the chain layout apply either way.
        cboDataSrc.SelectedIndex = 0
        cboDataSrc.Enabled = True
        cboPntSelect.SelectedIndex = 0
        lblEnterChn.Visible = True
        lblSelectPoint.Visible = False
        txtPointID.Visible = False
        btnAppend.Visible = False

        txtAlignmentID.Text = sAliID
        txtBeginStation.Text = sSta
        chkForceAli.Checked = bChk
        chkResidualRpt.Checked = bResidual
        ' The chain points are reloaded for the restored chain ID with surrounding spaces trimmed.
        Call LoadChnPoints(Trim(sChnID))
        NoElmsAll = 0
        DeleteMoveableFence()

    End Sub

    Private Sub cboDataSrc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDataSrc.SelectedIndexChanged

        Dim ctr As Int32

        ' Highlights are cleared in every open window before the input mode switches.
        For ctr = 1 To View.MaxDrawWin
            If View.Item(ctr) Is Nothing Then
            Else
                View.Item(ctr).CWBUnhighlightAll()
            End If
        Next ctr

        ' Index 0 shows the chain selector. Index 1 shows the point-selection controls.
        If cboDataSrc.SelectedIndex = 0 Then
            lblEnterChn.Text = "Select/Enter Ref. Chain:"
            cboPntSelect.Visible = False
            UsrctlSelectChainID1.Visible = True
            lblSelectPoint.Visible = False
            txtPointID.Visible = False
            btnAppend.Visible = False

            View.StatusBar1.Items(0).Text = "Select Chain"

        ElseIf cboDataSrc.SelectedIndex = 1 Then
            lblEnterChn.Text = "Point Selection Method:"
            cboPntSelect.Visible = True
            UsrctlSelectChainID1.Visible = False
            lblSelectPoint.Visible = True
            txtPointID.Visible = True
            btnAppend.Visible = True
            ' If focus moves to the box, txtPointID_Enter runs and turns on selection for the
            ' current point method.
            txtPointID.Focus()
            If cboPntSelect.SelectedIndex = 0 Then
                View.StatusBar1.Items(0).Text = "Select Points"
            ElseIf cboPntSelect.SelectedIndex = 1 Then
                View.StatusBar1.Items(0).Text = "Define Moveable Window"
            End If
        End If

    End Sub

    Private Sub btnAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppend.Click

        ' Only non-empty text is passed to LoadPoints. The box is then cleared and bChanged is set
        ' either way.
        If txtPointID.Text.Length > 0 Then
            Call LoadPoints("Append", txtPointID.Text)
        End If
        txtPointID.Text = ""

        bChanged = True

        View.UnhighlightAll()
        ' The fence is removed after each append, so the next group of points starts with a new
        ' fence.
        DeleteMoveableFence()

    End Sub

    Private Sub cboPntSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPntSelect.SelectedIndexChanged

        ' The tolerance fields are shown only for the moveable fence (index 1). Both methods keep
        ' the point ID box visible.
        If cboPntSelect.SelectedIndex = 0 Then
            lblSelectPoint.Visible = True
            txtPointID.Visible = True
            View.StatusBar1.Items(0).Text = "Select Points"
            lblTol.Visible = False
            txtTol.Visible = False

        ElseIf cboPntSelect.SelectedIndex = 1 Then
            lblSelectPoint.Visible = True
            txtPointID.Visible = True
            View.StatusBar1.Items(0).Text = "Define Moveable Window"
            lblTol.Visible = True
            txtTol.Visible = True

        End If
        ' Old text is cleared when the method changes. Focusing the box re-arms selection through
        ' txtPointID_Enter when focus moves there.
        txtPointID.Text = ""
        txtPointID.Focus()

    End Sub

End Class
