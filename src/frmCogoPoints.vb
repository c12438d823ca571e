' Acts as a toolbar of point-computation tools, where each button opens its own tool window and
' the toolbar tracks which tools are open. A click checks the button and creates the tool form on
' first use, then caches it in formPtrs under a fixed slot index and shows it owned by View. Each
' tool form receives its slot as TbNdx and this form as myCaller. When a tool is done, a window
' message carrying that slot index makes this form uncheck the button and drop the cached form, so
' the next click builds a new one.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmCogoPoints
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Holds one cached tool form per slot, indices 0 through 16. The delete button has no slot
	''' because it runs a command instead of opening a form. A slot stays Nothing until its button
	''' is first clicked, and it is cleared again by the message handled in WndProc.
	''' </summary>
	Dim formPtrs(16) As System.Windows.Forms.Form

    ''' <summary>
    ''' Every tool button is routed here, and the button's Name selects the action. A checked button
    ''' means its tool is already open, so clicking it again does nothing. The delete button is the
    ''' exception and runs on every click.
    ''' </summary>
    Private Sub Toolbar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbrPtAttrUpd.Click, tbrPtAlongChain.Click, tbrPtchTangentArcPointOnArc.Click, tbrPtchTangentArcPointOffArc.Click, tbrPtDirectionsTwoPoints.Click, tbrPtDistanceAngle.Click, tbrPtDistanceDirection.Click, tbrPtDistancesTwoPoints.Click, tbrPtDivisionChain.Click, tbrPtEdit.Click, tbrPtchTangentTwoArcs.Click, tbrPtIntersectionChainAlign.Click, tbrPtIntersectionTwoAligns.Click, tbrPtIntersectionTwoChains.Click, tbrPtLocation.Click, tbrPtProjectedChain.Click, tbrPtStationOffset.Click, tbrPtDelete.Click
        Dim temp As System.Windows.Forms.ToolStripItem
        ' With Option Strict Off this is an implicit cast, so the handler relies on every sender
        ' in the Handles list being a ToolStripItem.
        temp = eventSender
        Cursor.Current = System.Windows.Forms.Cursors.Default
        View.SetLastCommand(temp.Name)
        ' The button is looked up by Name in the Toolbar collection rather than through temp. For
        ' an unchecked button, its checked state is set before the form opens, and it stays
        ' checked until WndProc clears it.
        If CType(Toolbar.Items.Item(temp.Name), System.Windows.Forms.ToolStripButton).Checked = False Then
            CType(Toolbar.Items.Item(temp.Name), System.Windows.Forms.ToolStripButton).Checked = True
        ElseIf temp.Name <> "tbrPtDelete" Then
            Exit Sub
        End If
        Select Case temp.Name
            Case "tbrPtLocation"
                ' The same pattern repeats for each case: build the form only when its slot is
                ' empty, then configure it once. A form that is cached but hidden is shown again
                ' without being rebuilt, so its settings carry over between uses.
                If formPtrs(0) Is Nothing Then
                    formPtrs(0) = New PtLocation
                    CType(formPtrs(0), PtLocation).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    ' The TbNdx value must equal both the formPtrs slot and the button's position
                    ' in Toolbar.Items, because WndProc uses one received number for both lookups.
                    CType(formPtrs(0), PtLocation).TbNdx = 0
                    CType(formPtrs(0), PtLocation).myCaller = Me
                End If
                ' Passing View to Show makes View the owner of the tool window, and the Visible
                ' test avoids calling Show on a form that is already on screen.
                If Not formPtrs(0).Visible Then formPtrs(0).Show(View)
            Case "tbrPtDistanceDirection"
                If formPtrs(1) Is Nothing Then
                    formPtrs(1) = New PtDistDirection
                    CType(formPtrs(1), PtDistDirection).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(1), PtDistDirection).TbNdx = 1
                    CType(formPtrs(1), PtDistDirection).myCaller = Me
                End If
                If Not formPtrs(1).Visible Then formPtrs(1).Show(View)
            Case "tbrPtDistanceAngle"
                If formPtrs(2) Is Nothing Then
                    formPtrs(2) = New PtDistAngle
                    CType(formPtrs(2), PtDistAngle).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(2), PtDistAngle).TbNdx = 2
                    CType(formPtrs(2), PtDistAngle).myCaller = Me
                End If
                If Not formPtrs(2).Visible Then formPtrs(2).Show(View)
            Case "tbrPtDirectionsTwoPoints"
                If formPtrs(3) Is Nothing Then
                    formPtrs(3) = New PtDirTwoPts
                    CType(formPtrs(3), PtDirTwoPts).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(3), PtDirTwoPts).TbNdx = 3
                    CType(formPtrs(3), PtDirTwoPts).myCaller = Me
                End If
                If Not formPtrs(3).Visible Then formPtrs(3).Show(View)
            Case "tbrPtDistancesTwoPoints"
                If formPtrs(4) Is Nothing Then
                    formPtrs(4) = New PtDistTwoPts
                    CType(formPtrs(4), PtDistTwoPts).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(4), PtDistTwoPts).TbNdx = 4
                    CType(formPtrs(4), PtDistTwoPts).myCaller = Me
                End If
                If Not formPtrs(4).Visible Then formPtrs(4).Show(View)
            Case "tbrPtAlongChain"
                If formPtrs(5) Is Nothing Then
                    formPtrs(5) = New PtAlongChain
                    CType(formPtrs(5), PtAlongChain).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(5), PtAlongChain).TbNdx = 5
                    CType(formPtrs(5), PtAlongChain).myCaller = Me
                End If
                If Not formPtrs(5).Visible Then formPtrs(5).Show(View)
            Case "tbrPtProjectedChain"
                If formPtrs(6) Is Nothing Then
                    formPtrs(6) = New PtProjChain
                    CType(formPtrs(6), PtProjChain).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(6), PtProjChain).TbNdx = 6
                    CType(formPtrs(6), PtProjChain).myCaller = Me
                End If
                If Not formPtrs(6).Visible Then formPtrs(6).Show(View)
            Case "tbrPtIntersectionTwoChains"
                If formPtrs(7) Is Nothing Then
                    formPtrs(7) = New PtInsectTwoChains
                    CType(formPtrs(7), PtInsectTwoChains).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(7), PtInsectTwoChains).TbNdx = 7
                    CType(formPtrs(7), PtInsectTwoChains).myCaller = Me
                End If
                If Not formPtrs(7).Visible Then formPtrs(7).Show(View)
            Case "tbrPtIntersectionChainAlign"
                If formPtrs(8) Is Nothing Then
                    formPtrs(8) = New PtInsectChainAli
                    CType(formPtrs(8), PtInsectChainAli).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(8), PtInsectChainAli).TbNdx = 8
                    CType(formPtrs(8), PtInsectChainAli).myCaller = Me
                End If
                If Not formPtrs(8).Visible Then formPtrs(8).Show(View)
            Case "tbrPtIntersectionTwoAligns"
                If formPtrs(9) Is Nothing Then
                    formPtrs(9) = New PtInsectTwoAlis
                    CType(formPtrs(9), PtInsectTwoAlis).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(9), PtInsectTwoAlis).TbNdx = 9
                    CType(formPtrs(9), PtInsectTwoAlis).myCaller = Me
                End If
                If Not formPtrs(9).Visible Then formPtrs(9).Show(View)
            Case "tbrPtchTangentTwoArcs"
                If formPtrs(10) Is Nothing Then
                    formPtrs(10) = New PtTangTwoArcs
                    ' The three tangent tools differ from the others. Each one starts with
                    ' chkChain unchecked and has a second feature-code control labelled for
                    ' chains, while the first control keeps the points label.
                    CType(formPtrs(10), PtTangTwoArcs).chkChain.Checked = False
                    CType(formPtrs(10), PtTangTwoArcs).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(10), PtTangTwoArcs).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(10), PtTangTwoArcs).TbNdx = 10
                    CType(formPtrs(10), PtTangTwoArcs).myCaller = Me
                End If
                If Not formPtrs(10).Visible Then formPtrs(10).Show(View)
            Case "tbrPtchTangentArcPointOffArc"
                If formPtrs(11) Is Nothing Then
                    formPtrs(11) = New PtTangOffArc
                    CType(formPtrs(11), PtTangOffArc).chkChain.Checked = False
                    CType(formPtrs(11), PtTangOffArc).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(11), PtTangOffArc).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(11), PtTangOffArc).TbNdx = 11
                    CType(formPtrs(11), PtTangOffArc).myCaller = Me
                End If
                If Not formPtrs(11).Visible Then formPtrs(11).Show(View)
            Case "tbrPtchTangentArcPointOnArc"
                If formPtrs(12) Is Nothing Then
                    formPtrs(12) = New PtTangOnArc
                    CType(formPtrs(12), PtTangOnArc).chkChain.Checked = False
                    CType(formPtrs(12), PtTangOnArc).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(12), PtTangOnArc).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(12), PtTangOnArc).TbNdx = 12
                    CType(formPtrs(12), PtTangOnArc).myCaller = Me
                End If
                If Not formPtrs(12).Visible Then formPtrs(12).Show(View)
            Case "tbrPtStationOffset"
                If formPtrs(13) Is Nothing Then
                    formPtrs(13) = New PtStaOff
                    CType(formPtrs(13), PtStaOff).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(13), PtStaOff).TbNdx = 13
                    CType(formPtrs(13), PtStaOff).myCaller = Me
                End If
                If Not formPtrs(13).Visible Then formPtrs(13).Show(View)
            Case "tbrPtDivisionChain"
                If formPtrs(14) Is Nothing Then
                    formPtrs(14) = New PtsFromChain
                    CType(formPtrs(14), PtsFromChain).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(14), PtsFromChain).TbNdx = 14
                    CType(formPtrs(14), PtsFromChain).myCaller = Me
                End If
                If Not formPtrs(14).Visible Then formPtrs(14).Show(View)
            Case "tbrPtAttrUpd"
                If formPtrs(15) Is Nothing Then
                    ' The attribute-update and point-editor forms are only given TbNdx and
                    ' myCaller, with no feature-code label to set.
                    formPtrs(15) = New frmPtAttribUpdate
                    CType(formPtrs(15), frmPtAttribUpdate).TbNdx = 15
                    CType(formPtrs(15), frmPtAttribUpdate).myCaller = Me
                End If
                If formPtrs(15).Visible = False Then formPtrs(15).Show(View)
            Case "tbrPtEdit"
                If formPtrs(16) Is Nothing Then
                    formPtrs(16) = New frmPointEditor
                    CType(formPtrs(16), frmPointEditor).TbNdx = 16
                    CType(formPtrs(16), frmPointEditor).myCaller = Me
                End If
                If Not formPtrs(16).Visible Then formPtrs(16).Show(View)
            Case "tbrPtDelete"
                ' Deletion opens no tool window and keeps no slot. The work is passed to View, and
                ' the button may stay checked because this handler never clears it.
                View.mnuEditSDMSPointsDelete_Click()
        End Select
        ' Redraws the toolbar so that any change to a Checked state made above shows at once.
        Toolbar.Refresh()
    End Sub
    Private Sub frmCogoPoints_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Passes this form's name to View so that View can reset whatever it keeps for this form
        ' when the form closes.
        View.ResetFormVars("frmCogoPoints")
    End Sub
    ''' <summary>
    ''' Listens for one custom message, number 1044, that reports a tool window has finished. Every
    ''' other message, this one included, still reaches the base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = 1044 Then
            Dim lParam As Integer
            ' GetLParam with a Type marshals the structure at the address held in lParam. The
            ' sender must therefore pass a pointer to an Integer slot index, not the index itself.
            lParam = m.GetLParam(GetType(Integer))
            ' The number is used as a position in Toolbar.Items, so the toolbar's item order must
            ' match the formPtrs slots. For example, a value of 5 unchecks the sixth item and
            ' clears formPtrs(5).
            CType(Toolbar.Items.Item(lParam), System.Windows.Forms.ToolStripButton).Checked = False
            ' Clearing the slot lets the next click on that button create a new form instead of
            ' reusing the old one.
            formPtrs(lParam) = Nothing
        End If
        MyBase.WndProc(m)
    End Sub
End Class
