' Handles the View form's toolbar and menu work: it clears cached toolbox-form references, opens
' the alphanumeric ID editor, labels the Window menu, and routes map picks to delete or identify
' actions. The GotTentative handlers only preview a pick in the three status bar panes and store
' the hit index in gnCurXYZIndex. The GotSelection handlers confirm with a message box, record an
' undo entry, then hide the item by setting its display flag to -1 and raising a save flag. Which
' handler acts depends on which toolbar button is checked. SetLastCommand keeps those tools
' exclusive by unchecking the active one, closing its companion forms, and remembering it only
' across zoom commands.
Partial Public Class View
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drops the View's cached reference for the named toolbox form, so later IsNot Nothing checks,
    ''' such as those at the end of SetLastCommand, skip it. The shortcut toolbar also unchecks its
    ''' View menu item so the menu matches. Names that match no case are ignored.
    ''' </summary>
    Public Sub ResetFormVars(ByVal strForm As String)
        Select Case strForm
            Case "frmCogoChains"
                cogochainForm = Nothing
            Case "frmCogoPoints"
                cogopointForm = Nothing
            Case "frmCogoCalcs"
                cogocalcsForm = Nothing
            Case "frmCogoEdits"
                cogoeditsForm = Nothing
            Case "frmShortcutToolbar"
                shortcutTlbrForm = Nothing
                mnuViewShortcuts.Checked = False
        End Select
    End Sub
    Private Sub AlphanumericPointIDsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlphanumericPointIDsToolStripMenuItem.Click
        ' A negative profile index means no point profile is chosen, so the editor is not opened.
        If theCurrentPointAlphaProfile < 0 Then
            MsgBox("You must set a Profile before editing.")
            Exit Sub
        End If
        Dim dlgAlphaEdit As New SDMSProcessor.AlphaEdit
        ' The "P" argument selects the point profile list; the chain handler passes "C" for the
        ' same lookup.
        dlgAlphaEdit.lblCurrentProfile.Text = "Alphanumeric Point Profile:  " & GetAlphaProfileName("P", theCurrentPointAlphaProfile)
        dlgAlphaEdit.Text = "Alphanumeric Point ID's"
        dlgAlphaEdit.AlphaType = "Points"
        ' Shown modally with the View as owner, so the View waits until the editor closes.
        dlgAlphaEdit.ShowDialog(Me)
    End Sub
    Private Sub AlphanumericChainIDsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlphanumericChainIDsToolStripMenuItem.Click
        ' Same guard as the point handler, applied to the chain profile index.
        If theCurrentChainAlphaProfile < 0 Then
            MsgBox("You must set a Profile before editing.")
            Exit Sub
        End If
        Dim dlgAlphaEdit As New SDMSProcessor.AlphaEdit
        dlgAlphaEdit.lblCurrentProfile.Text = "Alphanumeric Chain Profile:  " & GetAlphaProfileName("C", theCurrentChainAlphaProfile)
        dlgAlphaEdit.Text = "Alphanumeric Chain ID's"
        dlgAlphaEdit.AlphaType = "Chains"
        dlgAlphaEdit.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Refreshes the captions of the four Window menu entries each time the menu is opened. A view
    ''' slot that holds an item takes that item's Text; an empty slot falls back to a default
    ''' caption, e.g. slot 3 reads "View 3".
    ''' </summary>
    Private Sub mnuWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindow.Click
        Dim x As Integer
        For x = 1 To 5
            If Me.Item(x) IsNot Nothing Then
                If x = 1 Then mnuWindowView1.Text = Me.Item(x).Text
                If x = 2 Then mnuWindowView2.Text = Me.Item(x).Text
                If x = 3 Then mnuWindowView3.Text = Me.Item(x).Text
                If x = 4 Then mnuWindowView4.Text = Me.Item(x).Text
            Else
                If x = 1 Then mnuWindowView1.Text = "View " & x
                If x = 2 Then mnuWindowView2.Text = "View " & x
                If x = 3 Then mnuWindowView3.Text = "View " & x
                If x = 4 Then mnuWindowView4.Text = "View " & x
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns through the ByRef parameter the first open form whose Name equals formName, or
    ''' Nothing when none matches. Forms with InvokeRequired set belong to another thread, so they
    ''' are skipped rather than read across threads.
    ''' </summary>
    Sub GetForm(ByRef form As System.Windows.Forms.Form, ByVal formName As String)
        form = Nothing
        Dim OneForm As Windows.Forms.Form
        For Each OneForm In My.Application.OpenForms
            If OneForm.InvokeRequired = False Then
                If OneForm.Name = formName Then form = OneForm : Exit Sub
            End If
        Next
    End Sub

    Private Sub HandlePointsToolbarGotTentative(ByRef m As System.Windows.Forms.Message, ByRef se As SelectedElement, ByVal i As Integer)
        ' Acts only while the points toolbox's Delete button is checked; in every other mode a
        ' tentative pick changes nothing here.
        If CType(CType(cogopointForm.Toolbar.Items("tbrPtDelete"), ToolStripButton).Checked, Boolean) = 0 Then Exit Sub
        ' FindPointIndex yields a positive index on a hit; zero or less is treated as "not found".
        Dim nPt As Integer = FindPointIndex(se.Name(i))
        If nPt > 0 Then
            StatusBar1.Items(0).Text = "Accept to Delete"
            StatusBar1.Items(1).Text = "Point # " & gsXYZName(nPt)
            StatusBar1.Items(2).Text = "Feature =" & gsXYZFE(nPt)
            ' Stores the previewed point so later steps can use the index the user is about to
            ' accept.
            gnCurXYZIndex = nPt
        Else
            StatusBar1.Items(0).Text = "Select Point to Delete"
            StatusBar1.Items(1).Text = "Point Not Found"
            StatusBar1.Items(2).Text = ""
        End If
    End Sub
    Private Sub HandleChainsToolbarGotTentative(ByRef m As System.Windows.Forms.Message, ByRef se As SelectedElement, ByVal i As Integer)
        ' Chain counterpart of the point preview, gated on the chains toolbox's Delete button.
        If CType(CType(cogochainForm.Toolbar.Items("tbrChDelete"), ToolStripButton).Checked, Boolean) = 0 Then Exit Sub
        Dim nChain As Integer = FindChainIndex(se.ChainID(i))
        If nChain > 0 Then
            StatusBar1.Items(0).Text = "Accept to Delete"
            StatusBar1.Items(1).Text = "Chain # " & OBStag(nChain, 1)
            StatusBar1.Items(2).Text = "Feature =" & OBStag(nChain, 0)
            ' Chains reuse gnCurXYZIndex, so after a chain preview it holds a segment index, not a
            ' point index.
            gnCurXYZIndex = nChain
        Else
            StatusBar1.Items(0).Text = "Select Chain to Delete"
            StatusBar1.Items(1).Text = "Chain Not Found"
            StatusBar1.Items(2).Text = ""
        End If
    End Sub

    Private Sub HandleEditsToolbarGotTentative(ByRef m As System.Windows.Forms.Message, ByRef se As SelectedElement, ByVal i As Integer)
        ' Point delete is tested first, so if both Edits delete buttons were checked the point
        ' branch wins and chains are never previewed.
        If CType(CType(cogoeditsForm.Toolbar.Items("EditsDeletePoint"), ToolStripButton).Checked, Boolean) Then
            Dim nPt As Integer = FindPointIndex(se.Name(i))
            If nPt > 0 Then
                StatusBar1.Items(0).Text = "Accept to Delete"
                StatusBar1.Items(1).Text = "Point # " & gsXYZName(nPt)
                StatusBar1.Items(2).Text = "Feature =" & gsXYZFE(nPt)
                gnCurXYZIndex = nPt
            Else
                StatusBar1.Items(0).Text = "Select Point to Delete"
                StatusBar1.Items(1).Text = "Point Not Found"
                StatusBar1.Items(2).Text = ""
            End If
        ElseIf CType(CType(cogoeditsForm.Toolbar.Items("EditsDeleteChain"), ToolStripButton).Checked, Boolean) Then
            Dim nChain As Integer = FindChainIndex(se.ChainID(i))
            If nChain > 0 Then
                StatusBar1.Items(0).Text = "Accept to Delete"
                StatusBar1.Items(1).Text = "Chain # " & OBStag(nChain, 1)
                StatusBar1.Items(2).Text = "Feature =" & OBStag(nChain, 0)
                gnCurXYZIndex = nChain
            Else
                StatusBar1.Items(0).Text = "Select Chain to Delete"
                StatusBar1.Items(1).Text = "Chain Not Found"
                StatusBar1.Items(2).Text = ""
            End If
        End If
    End Sub
    Private Sub HandlePointsToolbarGotSelection(ByRef strSelText As String, ByRef m As System.Windows.Forms.Message, ByRef se As SelectedElement, ByVal i As Integer)
        ' Cleared first so the caller gets an empty prompt whenever the delete tool is off and the
        ' method exits early.
        strSelText = ""
        If CType(CType(cogopointForm.Toolbar.Items("tbrPtDelete"), ToolStripButton).Checked, Boolean) = 0 Then Exit Sub
        strSelText = "Select Point to Delete"
        Dim nPt As Integer = FindPointIndex(se.Name(i))
        If nPt > 0 Then
            ' Nothing changes unless the user presses OK; Cancel leaves the point and the undo
            ' list untouched.
            If MsgBox("Select OK to Delete Point: " & gsXYZName(nPt), _
                MsgBoxStyle.OkCancel, "Delete Point") = MsgBoxResult.Ok Then
                Dim strCommand As String = "DeletePoint"
                ' The undo entry is written before the point is hidden, so it can refer to the
                ' point while it is still shown.
                AddCommandToUndo(strCommand, nPt)
                ' Deletion is soft: the point stays in the arrays with its display flag at -1,
                ' which HandleTentativeSelectPtCh treats as not shown.
                gsXYZDisplay(nPt) = -1
                gbSaveXYZFile = True
            End If
        End If
    End Sub
    Private Sub HandleChainsToolbarGotSelection(ByRef strSelText As String, ByRef m As System.Windows.Forms.Message, ByRef se As SelectedElement, ByVal i As Integer)
        strSelText = ""
        If CType(CType(cogochainForm.Toolbar.Items("tbrChDelete"), ToolStripButton).Checked, Boolean) = 0 Then Exit Sub
        strSelText = "Select Chain to Delete"
        Dim nChain As Integer = FindChainIndex(se.ChainID(i))
        If nChain > 0 Then
            If MsgBox("Select OK to Delete Chain: " & OBStag(nChain, 1), _
                MsgBoxStyle.OkCancel, "Delete Chain") = MsgBoxResult.Ok Then
                Dim strCommand As String = "DeleteChain"
                ' The undo entry is recorded before any segment is hidden.
                AddCommandToUndo(strCommand, nChain)
                n = nChain
                ' A chain is a run of consecutive segments sharing column 1 of OBStag. Starting at
                ' nChain, each following segment with the same tag is hidden. For example, if
                ' segments 10 to 12 share a tag and 13 differs, picking 10 hides 10, 11 and 12.
                Do While OBStag(n, 1) = OBStag(nChain, 1) And n <= total_obs_segments
                    OBSDisplay(n) = -1
                    n = n + 1
                Loop
                ' Raises the flag that the observation data has unsaved changes.
                gbSaveOBSFile = True
            End If
        End If
    End Sub
    Private Sub HandleEditsToolbarGotSelection(ByRef strSelText As String, ByRef m As System.Windows.Forms.Message, ByRef se As SelectedElement, ByVal i As Integer)
        strSelText = ""
        ' The same confirm, undo and soft-delete steps as the Points and Chains handlers, chosen
        ' by which Edits delete button is checked. Point delete takes precedence.
        If CType(CType(cogoeditsForm.Toolbar.Items("EditsDeletePoint"), ToolStripButton).Checked, Boolean) Then
            strSelText = "Select Point to Delete"
            Dim nPt As Integer = FindPointIndex(se.Name(i))
            If nPt > 0 Then
                If MsgBox("Select OK to Delete Point: " & gsXYZName(nPt), _
                    MsgBoxStyle.OkCancel, "Delete Point") = MsgBoxResult.Ok Then
                    Dim strCommand As String = "DeletePoint"
                    AddCommandToUndo(strCommand, nPt)
                    gsXYZDisplay(nPt) = -1
                    gbSaveXYZFile = True
                End If
            End If
        ElseIf CType(CType(cogoeditsForm.Toolbar.Items("EditsDeleteChain"), ToolStripButton).Checked, Boolean) Then
            strSelText = "Select Chain to Delete"
            Dim nChain As Integer = FindChainIndex(se.ChainID(i))
            If nChain > 0 Then
                If MsgBox("Select OK to Delete Chain: " & OBStag(nChain, 1), _
                    MsgBoxStyle.OkCancel, "Delete Chain") = MsgBoxResult.Ok Then
                    Dim strCommand As String = "DeleteChain"
                    AddCommandToUndo(strCommand, nChain)
                    n = nChain
                    ' Hides the run of consecutive segments sharing the picked chain's tag, as in
                    ' HandleChainsToolbarGotSelection.
                    Do While OBStag(n, 1) = OBStag(nChain, 1) And n <= total_obs_segments
                        OBSDisplay(n) = -1
                        n = n + 1
                    Loop
                    gbSaveOBSFile = True
                End If
            End If
        End If
    End Sub
    Private Sub HandleTentativeSelectPtCh(ByRef m As System.Windows.Forms.Message, ByRef se As SelectedElement, ByVal i As Integer)
        ' Runs only while either select tool is active. It feeds the picked element to frmID as a
        ' redundant station, an XYZ point, control points and nearby segments, in that order.
        If (CType(CType(tbrTool.Items("SelectPtCh"), ToolStripButton).Checked, Boolean) _
                Or CType(CType(tbrTool.Items("SelectPtChWin"), ToolStripButton).Checked, Boolean)) Then

            Dim nPt As Integer
            ' Redundant stations are searched only when that option is on. Nothing entries are
            ' skipped, and the first matching name ends the search.
            If mnuOptionsRedundant.Checked Then
                For nPt = 1 To nPts
                    If gsStation(nPt) Is Nothing Then
                    ElseIf gsStation(nPt) = se.Name(i) Then
                        If frmID.Visible = False Then
                            WindowOnTop(frmID, WOT_Level.WOT_Top)
                            frmID.Show(Me)
                            frmID.IDUpdatePoint(nPt, "Other")
                        Else
                            frmID.IDUpdatePoint(nPt, "Other")
                        End If
                        Exit For
                    End If
                Next
            End If
            ' The XYZ point is identified only while it is displayed; a soft-deleted point has a
            ' flag of -1 and is passed over.
            nPt = FindPointIndex(se.Name(i))
            If nPt > 0 Then
                If gsXYZDisplay(nPt) > 0 Then
                    If frmID.Visible = False Then
                        frmID.Show(Me)
                        frmID.IDUpdatePoint(nPt, "XYZ")
                    Else
                        frmID.IDUpdatePoint(nPt, "XYZ")
                    End If
                End If
            End If
            ' There is no Exit For here, so each control entry with a matching name is sent to
            ' frmID in turn and the last one sent is what remains shown.
            If mnuOptionsControl.Checked Then
                For nPt = 1 To nConIndex - 1
                    If gsconName(nPt) = se.Name(i) Then
                        If frmID.Visible = False Then
                            frmID.Show(Me)
                            frmID.IDUpdatePoint(nPt, "Control")
                        Else
                            frmID.IDUpdatePoint(nPt, "Control")
                        End If
                    End If
                Next
            End If
            Dim Cnt As Integer
            ' Tests every segment against the pick window, accepting either orientation of its two
            ' endpoints. For example, with X1=100 and X2=200, endpoints at easting 150 and 120
            ' pass the first clause, since 150>=100 and 120<=200.
            For Cnt = 1 To total_obs_segments
                If ((gfXYZEasting(OBSint(Cnt, 1)) >= se.X1(i) And gfXYZEasting(OBSint(Cnt, 2)) <= se.X2(i)) Or (gfXYZEasting(OBSint(Cnt, 1)) >= se.X2(i) And gfXYZEasting(OBSint(Cnt, 2)) <= se.X1(i))) Then
                    ' The northing test is built the same way as the easting test, so a segment is
                    ' accepted only when both axes pass.
                    If ((gfXYZNorthing(OBSint(Cnt, 1)) >= se.Y1(i) And gfXYZNorthing(OBSint(Cnt, 2)) <= se.Y2(i)) Or (gfXYZNorthing(OBSint(Cnt, 1)) >= se.Y2(i) And gfXYZNorthing(OBSint(Cnt, 2)) <= se.Y1(i))) Then
                        ' Only segments shown in some view are identified. Deleted chains are marked
                        ' -1.
                        If OBSDisplay(Cnt) > 0 Then
                            If frmID.Visible = False Then
                                WindowOnTop(frmID, WOT_Level.WOT_Top)
                                frmID.Show(Me)
                                frmID.IDUpdateLine(Cnt)
                            Else
                                frmID.IDUpdateLine(Cnt)
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Switches tools. It unchecks the previously active tool, closes its helper forms, and
    ''' remembers that tool in sLastCommand only when the new command is a zoom, so zooming can
    ''' return to the prior mode.
    ''' </summary>
    Sub SetLastCommand(ByRef sCommand As String)
        Dim sPriorCommand As String = ""
        ' An edit mode already stored is carried forward as the prior command even when none of
        ' the buttons below is checked.
        If sLastCommand = "EditChain" Or sLastCommand = "EditPoint" Then
            sPriorCommand = sLastCommand
        End If

        ' Only the first checked button in this chain is unchecked. The order of the branches
        ' therefore decides which tool counts as the prior one if several are checked.
        If CType(CType(tbrTool.Items("SelectPtCh"), ToolStripButton).Checked, Boolean) _
                                        And sCommand <> "SelectPtCh" Then
            CType(tbrTool.Items("SelectPtCh"), ToolStripButton).Checked = 0
            sLastCommand = ""
        ElseIf CType(CType(tbrTool.Items("SelectPtChWin"), ToolStripButton).Checked, Boolean) _
                                        And sCommand <> "SelectPtChWin" Then
            CType(tbrTool.Items("SelectPtChWin"), ToolStripButton).Checked = 0
            sLastCommand = ""
        ElseIf CType(CType(tbrTool.Items("SelDisplay"), ToolStripButton).Checked, Boolean) _
                    And sCommand <> "SelDisplay" Then
            CType(tbrTool.Items("SelDisplay"), ToolStripButton).Checked = 0
            sPriorCommand = "SelDisplay"
        ElseIf CType(CType(tbrTool.Items("SelErase"), ToolStripButton).Checked, Boolean) _
                    And sCommand <> "SelErase" Then
            CType(tbrTool.Items("SelErase"), ToolStripButton).Checked = 0
            sPriorCommand = "SelErase"
        ElseIf CType(CType(frmCogoPoints.Toolbar.Items("tbrPtEdit"), ToolStripButton).Checked, Boolean) _
                    And sCommand <> "tbrPtEdit" Then
            CType(frmCogoPoints.Toolbar.Items("tbrPtEdit"), ToolStripButton).Checked = 0
            sPriorCommand = "EditPoint"
        ElseIf CType(CType(frmCogoPoints.Toolbar.Items("tbrPtAttrUpd"), ToolStripButton).Checked, Boolean) _
                    And sCommand <> "tbrPtAttrUpd" Then
            CType(frmCogoPoints.Toolbar.Items("tbrPtAttrUpd"), ToolStripButton).Checked = 0
            sPriorCommand = "EditPoint"
        ElseIf CType(CType(frmCogoChains.Toolbar.Items("tbrChEdit"), ToolStripButton).Checked, Boolean) _
                        And sCommand <> "tbrChEdit" Then
            CType(frmCogoChains.Toolbar.Items("tbrChEdit"), ToolStripButton).Checked = 0
            sPriorCommand = "EditChain"
        ElseIf CType(CType(frmCogoChains.Toolbar.Items("tbrChModify"), ToolStripButton).Checked, Boolean) _
                And sCommand <> "tbrChModify" Then
            CType(frmCogoChains.Toolbar.Items("tbrChModify"), ToolStripButton).Checked = 0
            ' Leaving chain modify also closes any open modify-chain windows.
            CloseOpenForms(GetType(frmModifyChain))
            sPriorCommand = "ModChain"
        ElseIf CType(CType(frmCogoChains.Toolbar.Items("tbrChAnnot"), ToolStripButton).Checked, Boolean) _
                        And sCommand <> "tbrChAnnot" Then
            CType(frmCogoChains.Toolbar.Items("tbrChAnnot"), ToolStripButton).Checked = 0
            sPriorCommand = "AnnotChain"
        ElseIf CType(CType(frmCogoChains.Toolbar.Items("tbrChDelete"), ToolStripButton).Checked, Boolean) _
                        And sCommand <> "tbrChDelete" Then
            CType(frmCogoChains.Toolbar.Items("tbrChDelete"), ToolStripButton).Checked = 0
            ' The delete tools write previews into the status bar, so leaving them clears it.
            ClearStatusBar()
            sPriorCommand = "DelChain"
        ElseIf CType(CType(frmCogoPoints.Toolbar.Items("tbrPtDelete"), ToolStripButton).Checked, Boolean) _
                        And sCommand <> "tbrPtDelete" Then
            CType(frmCogoPoints.Toolbar.Items("tbrPtDelete"), ToolStripButton).Checked = 0
            ClearStatusBar()
            sPriorCommand = "DelPoint"
        ElseIf CType(CType(tbrTool.Items("SelDispHA"), ToolStripButton).Checked, Boolean) _
                    And sCommand <> "SelDispHA" Then
            CType(tbrTool.Items("SelDispHA"), ToolStripButton).Checked = 0
            sPriorCommand = "SelDispHA"
        ElseIf CType(CType(tbrTool.Items("SelErsHA"), ToolStripButton).Checked, Boolean) _
                   And sCommand <> "SelErsHA" Then
            CType(tbrTool.Items("SelErsHA"), ToolStripButton).Checked = 0
            sPriorCommand = "SelErsHA"
        End If

        ' Example: with tbrChEdit checked and sCommand "ZoomIn", the button is unchecked and
        ' sLastCommand becomes "EditChain". Any non-zoom command leaves sLastCommand empty.
        If sCommand = "Zoom" Or sCommand = "ZoomWin" Or sCommand = "ZoomIn" Or sCommand = "ZoomOut" Then
            sLastCommand = sPriorCommand
        Else
            sLastCommand = ""
        End If
        ' These unchecks go through the cached toolbox references and are skipped when a toolbox
        ' is not open, so delete modes never survive a change of command.
        If sCommand <> "tbrPtDelete" Then If cogopointForm IsNot Nothing Then CType(cogopointForm.Toolbar.Items("tbrPtDelete"), ToolStripButton).Checked = 0
        If sCommand <> "tbrChDelete" Then If cogochainForm IsNot Nothing Then CType(cogochainForm.Toolbar.Items("tbrChDelete"), ToolStripButton).Checked = 0
        If sCommand <> "EditsDeletePoint" Then If cogoeditsForm IsNot Nothing Then CType(cogoeditsForm.Toolbar.Items("EditsDeletePoint"), ToolStripButton).Checked = 0
        If sCommand <> "EditsDeleteChain" Then If cogoeditsForm IsNot Nothing Then CType(cogoeditsForm.Toolbar.Items("EditsDeleteChain"), ToolStripButton).Checked = 0

        ' During a zoom the point and chain editors stay open, so editing can resume afterwards.
        If sCommand <> "Zoom" And sCommand <> "ZoomWin" And sCommand <> "ZoomIn" And sCommand <> "ZoomOut" Then
            If sCommand <> "tbrPtEdit" And sCommand <> "EditsEditPoint" Then
                CloseOpenForms(GetType(frmPointEditor))
            End If
            If sCommand <> "tbrChEdit" And sCommand <> "EditsEditChain" Then
                CloseOpenForms(GetType(frmChainEditor))
            End If
        End If
        If sCommand <> "SelDisplay" Then
            ' Each selection helper form closes unless the new command is its own tool.
            frmSelDisplay.Close()
        End If
        If sCommand <> "SelErase" Then
            frmSelErase.Close()
        End If
        ' Both the chains toolbox and the Edits toolbox can open modify-chain windows, so either
        ' command keeps them open.
        If sCommand <> "tbrChModify" And sCommand <> "EditsModifyChain" Then
            CloseOpenForms(GetType(frmModifyChain))
        End If
        If sCommand <> "SelDispHA" Then
            frmDisplayHA.Close()
        End If
        If sCommand <> "SelErsHA" Then
            frmEraseHA.Close()
        End If
        ' Select and digitize modes end on every tool change, after the forms and buttons above
        ' are reset.
        DeactivateSelect()
        DeactivateDigitize()
    End Sub

    ''' <summary>The toolboxes make their editors with New, so each open one is closed.</summary>
    Private Sub CloseOpenForms(ByVal formType As Type)
        ' Iterates over a copy of OpenForms, because closing a form removes it from the live
        ' collection, and changing a collection during For Each would break the enumeration.
        For Each f As Form In New ArrayList(Application.OpenForms)
            If f.GetType() Is formType Then f.Close()
        Next
    End Sub
End Class
