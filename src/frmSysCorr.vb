' This form collects a scale factor and a constant for each of six measurement kinds (slope
' distance, instrument height, target height, station, offset and level rod) and passes all twelve
' to RAY_FIXIT. Each text box has an Enter handler that saves its current text in the shared
' strtemp field. Its Leave handler runs IsNumeric and, when that fails, calls msgboxerror2, which
' flags the box, shows a message, writes strtemp back and queues focus back to the same box. OK
' copies the twelve texts into one FIXITParameters value, runs RAY_FIXIT, confirms and closes the
' form, while Cancel only closes it.
Option Strict Off
Option Explicit On
Partial Friend Class frmSysCorr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the text the most recently entered box had on entry, and each Enter handler overwrites
    ''' it. Because Enter always comes before Leave for the same box, the value msgboxerror2
    ''' restores belongs to the box being left.
    ''' </summary>
    Dim strtemp As String

    ''' <summary>
    ''' Esc lands here as well, because the designer makes this button CancelButton. Enter
    ''' goes to OK, the AcceptButton.
    ''' </summary>
    Private Sub cmdSysCorrCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSysCorrCancel.Click
        ' The fields are closed without being read, so RAY_FIXIT is not called and no corrections
        ' are applied.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Reads the twelve boxes as they stand at the moment of the click and applies them in one
    ''' call. It runs nothing further once the form is closed.
    ''' </summary>
    Private Sub cmdSysCorrOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSysCorrOK.Click

        ' Filled field by field from the Text strings, and under Option Strict Off any conversion
        ' from String to the field types happens implicitly at each assignment.
        Dim SysCorrValues As FIXITParameters

        'store each in SysCorrValues object
        SysCorrValues.SlpDistSclFactr = Me.txtSlpDistSclFactr.Text
        ' The box named txtSlopeDistConstant feeds the SlpDistConstant field, while
        ' txtSlpDistSclFactr above feeds SlpDistSclFactr.
        SysCorrValues.SlpDistConstant = Me.txtSlopeDistConstant.Text
        SysCorrValues.HgtInstSclFctr = Me.txtHgtInstSclFctr.Text
        SysCorrValues.HgtInstConst = Me.txtHgtInstConst.Text
        SysCorrValues.HgtTargSclFctr = Me.txtHgtTargSclFctr.Text
        SysCorrValues.HgtTargConst = Me.txtHgtTargConst.Text
        SysCorrValues.StationSclFctr = Me.txtStationSclFctr.Text
        SysCorrValues.StationConstant = Me.txtStationConstant.Text
        SysCorrValues.OffsetSclFctr = Me.txtOffsetSclFctr.Text
        SysCorrValues.OffsetConstant = Me.txtOffsetConstant.Text
        SysCorrValues.LvlRodSclFctr = Me.txtLvlRodSclFctr.Text
        SysCorrValues.LvlRodConst = Me.txtLvlRodConst.Text
        'apply systematic corrections and end
        Me.Cursor = Cursors.WaitCursor
        ' Besides the values, RAY_FIXIT gets the application folder, gsJobPath, gsTempJob and the
        ' console position from View. It runs synchronously on the UI thread, so the wait cursor
        ' shows for its whole run. An exception from it leaves this handler before the cursor
        ' reset, the message and the close.
        Call RAY_FIXIT(SysCorrValues, My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, View.GET_xConsole, View.GET_yConsole)
        Me.Cursor = Cursors.Default
        ' Shown only after RAY_FIXIT has returned.
        MsgBox("Systematic corrections applied", MsgBoxStyle.Information)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Does no testing itself: the Leave handlers call it only after IsNumeric has rejected the
    ''' box's text. It relies on strtemp still holding that box's text from its Enter handler.
    ''' </summary>
    Private Sub msgboxerror2(ByRef thetextbox As System.Windows.Forms.TextBox)
        '==========================================
        'purpose -     tests for numeric characters
        'receives -    textbox object (as reference)
        'returns  -
        '==========================================
        thetextbox.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0FF) 'make the box red
        thetextbox.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255)) 'with white text
        ' The modal message appears while the box is still red with white text. The returned
        ' MsgBoxResult lands in Text only briefly, because the saved text replaces it two steps
        ' later.
        thetextbox.Text = MsgBox("Please re-enter the number.", MsgBoxStyle.Critical)
        thetextbox.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255)) 'make the box white
        thetextbox.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)) 'with black text
        ' For example, if the box held 1.0002 on entry and the user typed "abc", leaving it shows
        ' the message and puts 1.0002 back.
        thetextbox.Text = strtemp   'restore original value
        ' Sends the cursor back to the same box so the number is re-entered there, once the
        ' current focus change has finished.
        Dim box As System.Windows.Forms.TextBox = thetextbox
        ' When the queued Focus call runs, the box's Enter handler fires again and re-saves the
        ' restored text in strtemp.
        Me.BeginInvoke(New MethodInvoker(AddressOf box.Focus))

    End Sub

    ''' <summary>
    ''' The Enter and Leave handlers below all follow the same pattern, one pair for each of the
    ''' twelve boxes.
    ''' </summary>
    Private Sub txtHgtInstConst_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHgtInstConst.Enter
        strtemp = Me.txtHgtInstConst.Text

    End Sub

    Private Sub txtHgtInstConst_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHgtInstConst.Leave
        ' IsNumeric accepts text that converts to a number, such as "-0.5" or " 2 ", and rejects
        ' an empty box or text such as "1.2.3".
        If Not (IsNumeric(Me.txtHgtInstConst.Text)) Then
            Call msgboxerror2(Me.txtHgtInstConst)

        End If

    End Sub

    Private Sub txtHgtInstSclFctr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHgtInstSclFctr.Enter
        strtemp = Me.txtHgtInstSclFctr.Text

    End Sub

    ''' <summary>
    ''' Guards the instrument-height scale factor, which OK sends as HgtInstSclFctr.
    ''' </summary>
    Private Sub txtHgtInstSclFctr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHgtInstSclFctr.Leave
        '==================================
        'purpose -    tests for numeric value
        'receives -   eventsender
        'returns  -
        '==================================
        If Not (IsNumeric(Me.txtHgtInstSclFctr.Text)) Then
            Call msgboxerror2(Me.txtHgtInstSclFctr)

        End If

    End Sub

    Private Sub txtHgtTargConst_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHgtTargConst.Enter
        strtemp = Me.txtHgtTargConst.Text

    End Sub

    ''' <summary>
    ''' Guards the target-height constant, which OK sends as HgtTargConst.
    ''' </summary>
    Private Sub txtHgtTargConst_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHgtTargConst.Leave
        '==================================
        'purpose -    tests for numeric value
        'receives -   eventsender
        'returns  -
        '==================================
        If Not (IsNumeric(Me.txtHgtTargConst.Text)) Then
            Call msgboxerror2(Me.txtHgtTargConst)

        End If

    End Sub

    Private Sub txtHgtTargSclFctr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHgtTargSclFctr.Enter
        strtemp = Me.txtHgtTargSclFctr.Text

    End Sub

    ''' <summary>
    ''' Guards the target-height scale factor, which OK sends as HgtTargSclFctr.
    ''' </summary>
    Private Sub txtHgtTargSclFctr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHgtTargSclFctr.Leave
        '==================================
        'purpose -    tests for numeric value
        'receives -   eventsender
        'returns  -
        '==================================
        If Not (IsNumeric(Me.txtHgtTargSclFctr.Text)) Then
            Call msgboxerror2(Me.txtHgtTargSclFctr)

        End If

    End Sub

    Private Sub txtLvlRodConst_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLvlRodConst.Enter
        strtemp = Me.txtLvlRodConst.Text

    End Sub

    ''' <summary>
    ''' Guards the level-rod constant, which OK sends as LvlRodConst.
    ''' </summary>
    Private Sub txtLvlRodConst_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLvlRodConst.Leave
        '==================================
        'purpose -    tests for numeric value
        'receives -   eventsender
        'returns  -
        '==================================
        If Not (IsNumeric(Me.txtLvlRodConst.Text)) Then
            Call msgboxerror2(Me.txtLvlRodConst)

        End If

    End Sub

    Private Sub txtLvlRodSclFctr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLvlRodSclFctr.Enter
        strtemp = Me.txtLvlRodSclFctr.Text

    End Sub

    ''' <summary>
    ''' Guards the level-rod scale factor, which OK sends as LvlRodSclFctr.
    ''' </summary>
    Private Sub txtLvlRodSclFctr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLvlRodSclFctr.Leave
        '==================================
        'purpose -    tests for numeric value
        'receives -   eventsender
        'returns  -
        '==================================
        If Not (IsNumeric(Me.txtLvlRodSclFctr.Text)) Then
            Call msgboxerror2(Me.txtLvlRodSclFctr)

        End If

    End Sub

    Private Sub txtOffsetConstant_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOffsetConstant.Enter
        strtemp = Me.txtOffsetConstant.Text

    End Sub

    ''' <summary>
    ''' Guards the offset constant, which OK sends as OffsetConstant.
    ''' </summary>
    Private Sub txtOffsetConstant_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOffsetConstant.Leave
        '==================================
        'purpose -    tests for numeric value
        'receives -   eventsender
        'returns  -
        '==================================
        If Not (IsNumeric(Me.txtOffsetConstant.Text)) Then
            Call msgboxerror2(Me.txtOffsetConstant)

        End If

    End Sub

    Private Sub txtOffsetSclFctr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOffsetSclFctr.Enter
        strtemp = Me.txtOffsetSclFctr.Text

    End Sub

    ''' <summary>
    ''' Guards the offset scale factor, which OK sends as OffsetSclFctr.
    ''' </summary>
    Private Sub txtOffsetSclFctr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOffsetSclFctr.Leave
        '==================================
        'purpose -    tests for numeric value
        'receives -   eventsender
        'returns  -
        '==================================
        If Not (IsNumeric(Me.txtOffsetSclFctr.Text)) Then
            Call msgboxerror2(Me.txtOffsetSclFctr)

        End If

    End Sub

    Private Sub txtSlopeDistConstant_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSlopeDistConstant.Enter
        strtemp = Me.txtSlopeDistConstant.Text

    End Sub

    ''' <summary>
    ''' Guards txtSlopeDistConstant, whose text OK sends as SlpDistConstant.
    ''' </summary>
    Private Sub txtSlopeDistConstant_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSlopeDistConstant.Leave
        '==================================
        'purpose -    tests for numeric value
        'receives -   eventsender
        'returns  -
        '==================================
        If Not (IsNumeric(Me.txtSlopeDistConstant.Text)) Then
            Call msgboxerror2(Me.txtSlopeDistConstant)

        End If

    End Sub

    Private Sub txtSlpDistSclFactr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSlpDistSclFactr.Enter
        strtemp = Me.txtSlpDistSclFactr.Text

    End Sub

    ''' <summary>
    ''' Guards the slope-distance scale factor, which OK sends as SlpDistSclFactr.
    ''' </summary>
    Private Sub txtSlpDistSclFactr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSlpDistSclFactr.Leave
        '==================================
        'purpose -    tests for numeric value
        'receives -   eventsender
        'returns  -
        '==================================
        If Not (IsNumeric(Me.txtSlpDistSclFactr.Text)) Then
            Call msgboxerror2(Me.txtSlpDistSclFactr)

        End If

    End Sub

    ''' <summary>
    ''' Asks for a replacement value instead of restoring strtemp, and the typed text goes straight
    ''' into the box without being range-checked here. For example, the arguments ("scale factor",
    ''' 0.9, 1.1, 1) prompt "The scale factor must be between 0.9 and 1.1" with 1 as the suggested
    ''' answer.
    ''' </summary>
    Private Sub msgboxerror(ByRef thetextbox As System.Windows.Forms.TextBox, ByVal strtextboxname As String, _
        ByVal sngmin As Single, ByVal sngmax As Single, ByVal sngdefault As Single)
        '==========================================
        'purpose -     tests for numeric characters
        'receives -    textbox object (as reference)
        'returns  -
        '==========================================
        thetextbox.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0FF) 'make the box red
        thetextbox.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255)) 'with white text
        ' InputBox returns an empty string when the user cancels, so cancelling leaves the box
        ' empty. The dialog opens at position 180, 440 under the title "Warning".
        thetextbox.Text = InputBox("The " & strtextboxname & " must be between " & sngmin & " and " _
        & sngmax, "Warning", sngdefault, 180, 440)
        ' Runs only after the input box has closed, so the red flag stays visible while the user
        ' is typing the new value.
        thetextbox.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255)) 'make the box white
        thetextbox.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)) 'with black text

    End Sub

    Private Sub txtStationConstant_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStationConstant.Enter
        strtemp = Me.txtStationConstant.Text

    End Sub

    ''' <summary>
    ''' Guards the station constant, which OK sends as StationConstant.
    ''' </summary>
    Private Sub txtStationConstant_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStationConstant.Leave
        '==================================
        'purpose -    tests for numeric value
        'receives -   eventsender
        'returns  -
        '==================================
        If Not (IsNumeric(Me.txtStationConstant.Text)) Then
            Call msgboxerror2(Me.txtStationConstant)

        End If

    End Sub

    Private Sub txtStationSclFctr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStationSclFctr.Enter
        strtemp = Me.txtStationSclFctr.Text

    End Sub

    ''' <summary>
    ''' Guards the station scale factor, which OK sends as StationSclFctr.
    ''' </summary>
    Private Sub txtStationSclFctr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStationSclFctr.Leave
        '==================================
        'purpose -    tests for numeric value
        'receives -   eventsender
        'returns  -
        '==================================
        If Not (IsNumeric(Me.txtStationSclFctr.Text)) Then
            ' As with every box, a rejected entry is replaced by the text the box held on entry,
            ' and focus comes back here.
            Call msgboxerror2(Me.txtStationSclFctr)

        End If

    End Sub


End Class
