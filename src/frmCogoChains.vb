''' <summary>
''' Acts as a toolbar palette of chain commands: each button click opens or reuses one child tool
''' form, held in a fixed slot of formPtrs, while the Delete button calls straight into View
''' instead. A button's checked state marks its tool as open, and a second click on a checked button
''' does nothing, except for Delete. Each child is handed its slot number as TbNdx. When window
''' message 1044 arrives with a slot number in LParam, WndProc unchecks the toolbar item at that
''' position and clears the slot, so the next click builds a fresh form. Closing the palette passes
''' its name to View.ResetFormVars.
''' </summary>
Friend Class frmCogoChains
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds one slot per tool form, indexed 0 to 20 by the cases below. A slot stays Nothing until
	''' its button is first clicked, and WndProc sets it back to Nothing. WndProc also uses the same
	''' number as a position in Toolbar.Items, so slot order has to match toolbar item order.
	''' </summary>
	Dim formPtrs(21) As Form ' ----- Forms pointers
	
	''' <summary>
	''' One handler serves all 22 buttons and dispatches on the clicked item's Name. A button whose
	''' Name matches no Case is still checked and recorded by View, but it opens nothing.
	''' </summary>
	Private Sub Toolbar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbrChCreate.Click, tbrChPerpendicularToChain.Click, tbrChAngleToChain.Click, tbrChThroughPointAtDirection.Click, tbrChStationAndDirection.Click, tbrChSegmentParallel.Click, tbrPtchTangentTwoArcs.Click, tbrPtchTangentArcPointOffArc.Click, tbrPtchTangentArcPointOnArc.Click, tbrChArcCenterRadPts.Click, tbrChArcRadPts.Click, tbrChArcTangentTwoChains.Click, tbrChArcTangentLinePoint.Click, tbrChParallelChain.Click, tbrChFromAlignment.Click, tbrChVariableOffset.Click, tbrChAlignFromChain.Click, tbrChBestFitLineArc.Click, tbrChEdit.Click, tbrChModify.Click, tbrChAnnot.Click, tbrChDelete.Click
        ' The sender is taken as a ToolStripItem, and its Name serves both as the key into
        ' Toolbar.Items and as the Select Case value.
        Dim Button As System.Windows.Forms.ToolStripItem = eventSender

        'UPGRADE_WARNING: Couldn't resolve default property of object System.Windows.Forms.Cursor.Current. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' An unchecked button is checked here and stays checked while its tool is in use, so the
        ' check doubles as an open flag.
        If (CType(Toolbar.Items(Button.Name), System.Windows.Forms.ToolStripButton).Checked = False) Then
            CType(Toolbar.Items(Button.Name), System.Windows.Forms.ToolStripButton).Checked = True
        ElseIf (Button.Name <> "tbrChDelete") Then
            Exit Sub
        End If
        ' View records the button name as the last command before any tool opens, including when
        ' the Delete branch runs.
        View.SetLastCommand(Button.Name)
        ' Each Case below follows one pattern: create the form if its slot is empty, preset its
        ' controls, hand it myCaller and TbNdx, then show it if hidden.
        Select Case Button.Name
            Case "tbrChCreate" ' ----- Create new chain
                ' The form is created and configured only when its slot is empty. After a slot is
                ' cleared, a new instance is built, so the settings made here are applied again.
                If formPtrs(0) Is Nothing Then
                    formPtrs(0) = New ChCreate
                    ' The feature-code control's option label is set before the form is first
                    ' shown. Tools that pick both chains and points set the second control to
                    ' chains and the first to points.
                    CType(formPtrs(0), ChCreate).UsrctlFeatureCode1.lblOption.Text = "Chains All w/None"
                    ' myCaller points the child back at this palette. TbNdx gives it the slot
                    ' number, which is the value WndProc expects in the LParam of message 1044 for
                    ' this tool.
                    CType(formPtrs(0), ChCreate).myCaller = Me
                    CType(formPtrs(0), ChCreate).TbNdx = 0
                End If
                ' Show(View) makes View the owner. A form that is already visible is left as it is
                ' rather than shown again.
                If Not formPtrs(0).Visible Then formPtrs(0).Show(View)
            Case "tbrChThroughPointAtDirection" ' ----- Line thru pt at direction
                If formPtrs(1) Is Nothing Then
                    formPtrs(1) = New ChLineThruPointAtDirection
                    CType(formPtrs(1), ChLineThruPointAtDirection).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(1), ChLineThruPointAtDirection).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(1), ChLineThruPointAtDirection).myCaller = Me
                    CType(formPtrs(1), ChLineThruPointAtDirection).TbNdx = 1
                End If
                If Not formPtrs(1).Visible Then formPtrs(1).Show(View)
            Case "tbrChPerpendicularToChain" ' ----- Line perpendicular to chain seg
                If formPtrs(2) Is Nothing Then
                    formPtrs(2) = New ChLinePerpendicularToChain
                    CType(formPtrs(2), ChLinePerpendicularToChain).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(2), ChLinePerpendicularToChain).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(2), ChLinePerpendicularToChain).myCaller = Me
                    CType(formPtrs(2), ChLinePerpendicularToChain).TbNdx = 2
                End If
                If Not formPtrs(2).Visible Then formPtrs(2).Show(View)
            Case "tbrChAngleToChain" ' ----- Line at angle to chain segment
                If formPtrs(3) Is Nothing Then
                    formPtrs(3) = New ChLineAtAngleToChain
                    CType(formPtrs(3), ChLineAtAngleToChain).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(3), ChLineAtAngleToChain).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(3), ChLineAtAngleToChain).myCaller = Me
                    CType(formPtrs(3), ChLineAtAngleToChain).TbNdx = 3
                End If
                If Not formPtrs(3).Visible Then formPtrs(3).Show(View)
            Case "tbrChStationAndDirection" ' ----- Line at station and direction
                If formPtrs(4) Is Nothing Then
                    formPtrs(4) = New ChLineAtStationAndDirection
                    CType(formPtrs(4), ChLineAtStationAndDirection).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(4), ChLineAtStationAndDirection).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(4), ChLineAtStationAndDirection).myCaller = Me
                    CType(formPtrs(4), ChLineAtStationAndDirection).TbNdx = 4
                End If
                If Not formPtrs(4).Visible Then formPtrs(4).Show(View)
            Case "tbrChSegmentParallel" ' ----- Single segment chain parallel to chain segment
                If formPtrs(5) Is Nothing Then
                    formPtrs(5) = New ChLineSegmentParallelToChain
                    CType(formPtrs(5), ChLineSegmentParallelToChain).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(5), ChLineSegmentParallelToChain).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(5), ChLineSegmentParallelToChain).myCaller = Me
                    CType(formPtrs(5), ChLineSegmentParallelToChain).TbNdx = 5
                End If
                If Not formPtrs(5).Visible Then formPtrs(5).Show(View)
            Case "tbrPtchTangentTwoArcs" ' ----- Pt/chain tangent to two arc segments
                If formPtrs(6) Is Nothing Then
                    formPtrs(6) = New PtTangTwoArcs
                    ' For the three tangent tools, chkChain is ticked before the form appears.
                    ' They are the only tools here that preset a check box besides the
                    ' feature-code labels.
                    CType(formPtrs(6), PtTangTwoArcs).chkChain.Checked = True
                    CType(formPtrs(6), PtTangTwoArcs).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(6), PtTangTwoArcs).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(6), PtTangTwoArcs).TbNdx = 6
                    CType(formPtrs(6), PtTangTwoArcs).myCaller = Me
                End If
                If Not formPtrs(6).Visible Then formPtrs(6).Show(View)
            Case "tbrPtchTangentArcPointOffArc" ' ----- Pt/chain tangent to arc seg from pt off arc seg
                If formPtrs(7) Is Nothing Then
                    formPtrs(7) = New PtTangOffArc
                    CType(formPtrs(7), PtTangOffArc).chkChain.Checked = True
                    CType(formPtrs(7), PtTangOffArc).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(7), PtTangOffArc).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(7), PtTangOffArc).TbNdx = 7
                    CType(formPtrs(7), PtTangOffArc).myCaller = Me
                End If
                If Not formPtrs(7).Visible Then formPtrs(7).Show(View)
            Case "tbrPtchTangentArcPointOnArc" ' ----- Pt/chain tangent to arc seg from pt on arc seg
                If formPtrs(8) Is Nothing Then
                    formPtrs(8) = New PtTangOnArc
                    CType(formPtrs(8), PtTangOnArc).chkChain.Checked = True
                    CType(formPtrs(8), PtTangOnArc).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(8), PtTangOnArc).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(8), PtTangOnArc).TbNdx = 8
                    CType(formPtrs(8), PtTangOnArc).myCaller = Me
                End If
                If Not formPtrs(8).Visible Then formPtrs(8).Show(View)
            Case "tbrChArcCenterRadPts" ' ----- Arc seg chain by center, radius, end points
                If formPtrs(9) Is Nothing Then
                    formPtrs(9) = New ChArcCenterRadPts
                    CType(formPtrs(9), ChArcCenterRadPts).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(9), ChArcCenterRadPts).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(9), ChArcCenterRadPts).myCaller = Me
                    CType(formPtrs(9), ChArcCenterRadPts).TbNdx = 9
                End If
                If Not formPtrs(9).Visible Then formPtrs(9).Show(View)
            Case "tbrChArcRadPts" ' ----- Arc seg chain by radius, end points
                If formPtrs(10) Is Nothing Then
                    formPtrs(10) = New ChArcByRadiusAndEndpts
                    CType(formPtrs(10), ChArcByRadiusAndEndpts).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(10), ChArcByRadiusAndEndpts).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(10), ChArcByRadiusAndEndpts).myCaller = Me
                    CType(formPtrs(10), ChArcByRadiusAndEndpts).TbNdx = 10
                End If
                If Not formPtrs(10).Visible Then formPtrs(10).Show(View)
            Case "tbrChArcTangentTwoChains" ' ----- Arc segment chain tangent to two linear chain segs
                If formPtrs(11) Is Nothing Then
                    formPtrs(11) = New ChArcBetween2Lines
                    CType(formPtrs(11), ChArcBetween2Lines).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(11), ChArcBetween2Lines).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(11), ChArcBetween2Lines).myCaller = Me
                    CType(formPtrs(11), ChArcBetween2Lines).TbNdx = 11
                End If
                If Not formPtrs(11).Visible Then formPtrs(11).Show(View)
            Case "tbrChArcTangentLinePoint" ' ----- Arc segment chain tangent to lin chain seg at pt
                If formPtrs(12) Is Nothing Then
                    formPtrs(12) = New ChArcTangentToLineAtPoint
                    CType(formPtrs(12), ChArcTangentToLineAtPoint).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(12), ChArcTangentToLineAtPoint).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(12), ChArcTangentToLineAtPoint).myCaller = Me
                    CType(formPtrs(12), ChArcTangentToLineAtPoint).TbNdx = 12
                End If
                If Not formPtrs(12).Visible Then formPtrs(12).Show(View)
            Case "tbrChParallelChain" ' ----- Chain parallel an existing chain
                If formPtrs(13) Is Nothing Then
                    formPtrs(13) = New ChParallelChain
                    CType(formPtrs(13), ChParallelChain).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(13), ChParallelChain).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(13), ChParallelChain).myCaller = Me
                    CType(formPtrs(13), ChParallelChain).TbNdx = 13
                End If
                If Not formPtrs(13).Visible Then formPtrs(13).Show(View)
            Case "tbrChFromAlignment" ' ----- Chain from an alignment
                If formPtrs(14) Is Nothing Then
                    formPtrs(14) = New ChChainFromAli
                    CType(formPtrs(14), ChChainFromAli).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(14), ChChainFromAli).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(14), ChChainFromAli).myCaller = Me
                    CType(formPtrs(14), ChChainFromAli).TbNdx = 14
                End If
                If Not formPtrs(14).Visible Then formPtrs(14).Show(View)
            Case "tbrChVariableOffset" ' ----- Chain at a variable offset to an align
                If formPtrs(15) Is Nothing Then
                    formPtrs(15) = New ChOffsetToAli
                    CType(formPtrs(15), ChOffsetToAli).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(15), ChOffsetToAli).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(15), ChOffsetToAli).myCaller = Me
                    CType(formPtrs(15), ChOffsetToAli).TbNdx = 15
                End If
                If Not formPtrs(15).Visible Then formPtrs(15).Show(View)
            ' The alignment-from-chain, modify and annotate tools get no feature-code label
            ' presets, only myCaller and TbNdx.
            Case "tbrChAlignFromChain" ' ----- Horizontal alignment from a chain
                If formPtrs(16) Is Nothing Then
                    formPtrs(16) = New ChAlignFromChain
                    CType(formPtrs(16), ChAlignFromChain).myCaller = Me
                    CType(formPtrs(16), ChAlignFromChain).TbNdx = 16
                End If
                If Not formPtrs(16).Visible Then formPtrs(16).Show(View)
            Case "tbrChBestFitLineArc" ' ----- Best fit line/arc through points
                If formPtrs(17) Is Nothing Then
                    formPtrs(17) = New ChBestFitLineArc
                    CType(formPtrs(17), ChBestFitLineArc).UsrctlFeatureCode2.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(17), ChBestFitLineArc).UsrctlFeatureCode1.lblOption.Text = "Points All w/None"
                    CType(formPtrs(17), ChBestFitLineArc).myCaller = Me
                    CType(formPtrs(17), ChBestFitLineArc).TbNdx = 17
                End If
                If Not formPtrs(17).Visible Then formPtrs(17).Show(View)
            Case "tbrChEdit" ' ----- Edit chain
                If formPtrs(18) Is Nothing Then
                    formPtrs(18) = New frmChainEditor
                    CType(formPtrs(18), frmChainEditor).UsrctlFeatureCode1.lblOption.Text = "Chains All w/None"
                    CType(formPtrs(18), frmChainEditor).myCaller = Me
                    CType(formPtrs(18), frmChainEditor).TbNdx = 18
                End If
                If Not formPtrs(18).Visible Then formPtrs(18).Show(View)
            Case "tbrChModify" ' ----- Modify chain
                If formPtrs(19) Is Nothing Then
                    formPtrs(19) = New frmModifyChain
                    CType(formPtrs(19), frmModifyChain).myCaller = Me
                    CType(formPtrs(19), frmModifyChain).TbNdx = 19
                End If
                If Not formPtrs(19).Visible Then formPtrs(19).Show(View)
            Case "tbrChAnnot" ' ----- Annotate/Label chain/calc area
                If formPtrs(20) Is Nothing Then
                    formPtrs(20) = New frmChainAnnotate
                    CType(formPtrs(20), frmChainAnnotate).myCaller = Me
                    CType(formPtrs(20), frmChainAnnotate).TbNdx = 20
                End If
                If Not formPtrs(20).Visible Then formPtrs(20).Show(View)
            Case "tbrChDelete" ' ----- Delete chain
                ' Delete opens no tool form and fills no slot; it calls View's menu handler
                ' directly. Its button was checked above and is only unchecked here by a 1044
                ' message carrying its toolbar position.
                View.mnuEditSDMSChainsDelete_Click()
        End Select

        ' Redraws the toolbar so that a newly set checked state shows at once.
        Toolbar.Refresh()
    End Sub
	
	''' <summary>
	''' Passes this form's name to View.ResetFormVars when the palette closes, so View can reset the
	''' state it keeps for it.
	''' </summary>
	Private Sub frmCogoChains_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		View.ResetFormVars("frmCogoChains")
	End Sub
	
	''' <summary>
	''' Intercepts one custom window message to release a tool slot. Every message, including that
	''' one, still goes on to the base handler.
	''' </summary>
	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		
		' Only the raw message number 1044 is handled; all other messages pass through untouched.
		If m.Msg = 1044 Then
			Dim FormNdx As Integer
			
            ' LParam is read as an Int32 slot number. For example, LParam 7 unchecks
            ' Toolbar.Items(7) and clears formPtrs(7), the slot of the point-off-arc tangent tool.
            FormNdx = m.GetLParam(GetType(Int32))
			' Toolbar.Items is indexed by position here, not by Name as in the click handler, so
			' this relies on toolbar order matching slot numbers. An index outside the item range
			' throws, and an item that is not a ToolStripButton fails the cast.
			CType(Toolbar.Items(FormNdx), System.Windows.Forms.ToolStripButton).Checked = False
			' Clearing the slot means the next click on that button creates and configures a new
			' form instance instead of reshowing the old one.
			formPtrs(FormNdx) = Nothing
		End If
		
		' The base handler runs for every message, so normal window behaviour is kept, including
		' for message 1044 after the slot is released.
		MyBase.WndProc(m)
	End Sub
End Class
