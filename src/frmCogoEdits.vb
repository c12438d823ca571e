''' <summary>
''' A toolbar form that opens the point and chain editor forms or runs the point and chain delete
''' commands on View. Each editor form is created once, cached in formPtrs at the slot given by its
''' TbNdx, and given this form as myCaller. While its form is in use, the toolbar button stays
''' checked. A window message with value &amp;H414, whose lParam holds that same index, unchecks the
''' button and empties the cache slot, so the next click builds a fresh form.
''' </summary>
Public Class frmCogoEdits
    '---------------------------------------------------------
    'Declare Forms
    '---------------------------------------------------------
    Dim formPtrs(6) As Form
    ''' <summary>
    ''' A checked button means its form is already open, so clicking it again does nothing; the two
    ''' delete buttons are exempt, so their commands run on every click.
    ''' </summary>
    Private Sub Toolbar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditsEditPoint.Click, EditsDeletePoint.Click, EditsEditChain.Click, EditsModifyChain.Click, EditsDeleteChain.Click, tbrPtAttrUpd.Click
        Dim Button As System.Windows.Forms.ToolStripItem = eventSender
        System.Windows.Forms.Cursor.Current = Cursors.Default

        If CType(Toolbar.Items(Button.Name), ToolStripButton).Checked = False Then
            CType(Toolbar.Items(Button.Name), ToolStripButton).Checked = True
        Else
            If Button.Name <> "EditsDeleteChain" And Button.Name <> "EditsDeletePoint" Then
                Exit Sub
            End If
        End If

        View.SetLastCommand(Button.Name)

        Select Case Button.Name

            Case "EditsEditPoint"
                ' The form is built only when the slot is empty, and TbNdx is set to this slot
                ' number so it can be sent back in the &H414 message.
                If formPtrs(0) Is Nothing Then
                    formPtrs(0) = New frmPointEditor
                    CType(formPtrs(0), frmPointEditor).myCaller = Me
                    CType(formPtrs(0), frmPointEditor).TbNdx = 0
                End If
                ' Showing with View as owner keeps the editor tied to the main view window.
                If formPtrs(0).Visible = False Then formPtrs(0).Show(View)
            Case "EditsDeletePoint"
                View.mnuEditSDMSPointsDelete_Click()
            Case "EditsEditChain"
                If formPtrs(2) Is Nothing Then
                    formPtrs(2) = New frmChainEditor
                    CType(formPtrs(2), frmChainEditor).UsrctlFeatureCode1.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(2), frmChainEditor).myCaller = Me
                    CType(formPtrs(2), frmChainEditor).TbNdx = 2
                End If
                If formPtrs(2).Visible = False Then formPtrs(2).Show(View)
            Case "EditsModifyChain"
                If formPtrs(3) Is Nothing Then
                    formPtrs(3) = New frmModifyChain
                    CType(formPtrs(3), frmModifyChain).myCaller = Me
                    CType(formPtrs(3), frmModifyChain).TbNdx = 3
                End If
                If formPtrs(3).Visible = False Then formPtrs(3).Show(View)
            Case "EditsDeleteChain"
                View.mnuEditSDMSChainsDelete_Click()
            Case "tbrPtAttrUpd"
                If formPtrs(5) Is Nothing Then
                    formPtrs(5) = New frmPtAttribUpdate
                    CType(formPtrs(5), frmPtAttribUpdate).myCaller = Me
                    CType(formPtrs(5), frmPtAttribUpdate).TbNdx = 5
                End If
                If formPtrs(5).Visible = False Then formPtrs(5).Show(View)
        End Select
        Toolbar.Refresh()
    End Sub
    Private Sub frmCogoEdits_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Lets View clear whatever it holds for this form once it closes.
        View.ResetFormVars("frmCogoEdits")
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The lParam serves as both the toolbar item index and the formPtrs slot, so each TbNdx
        ' must match its button's position. For example, index 3 unchecks item 3 and clears
        ' formPtrs(3).
        If m.Msg = &H414 Then
            Dim tb As Integer = m.GetLParam(GetType(Integer))
            CType(Toolbar.Items(tb), ToolStripButton).Checked = False
            formPtrs(tb) = Nothing
        End If
        MyBase.WndProc(m)
    End Sub

End Class
