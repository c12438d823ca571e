' Lets the user pick a chain by name or by clicking it in the drawing views, lists its points in
' dgvChain, edits that list and writes it back into the shared OBS segment arrays. A chain is
' stored as consecutive OBS segments with the same name in OBStag(i, 1). LoadPoints turns those
' segments into grid rows, and cmdApply_Click turns the rows back into a comma-separated point
' list for CreateNewChain. Point picks reach AddInsertPoint either from UsrctlSelectPointID1 or
' from selection messages handled in WndProc, and sAddInsertAppend tells it where to put the
' point. bChanged tracks unsaved grid edits, and closing, resetting or switching chains offers to
' apply them first.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmChainEditor
    Inherits System.Windows.Forms.Form

#Region " Private Declarations "
    Private IsInitializing As Boolean
    ''' <summary>
    ''' Name of the chain last loaded into the grid. txtChainNumber_Leave compares the box against
    ''' it to see whether the user typed a new chain, and puts it back in the box so edits are saved
    ''' under the old name.
    ''' </summary>
    Private prevtxtChainNumber As String
    ''' <summary>
    ''' Pending point-pick mode: "Append" (after the last row), "Add" (after the current row),
    ''' "Insert" (before the current row) or empty, in which case AddInsertPoint ignores picks.
    ''' </summary>
    Private sAddInsertAppend As String
    ''' <summary>
    ''' Form that opened this editor; FormClosed sends it a message carrying nTbNdx, but only while
    ''' it is still alive.
    ''' </summary>
    Private frmMyCaller As Form
    Private nTbNdx As Integer
    ''' <summary>
    ''' SelectedIndex of cmbClassTag as read when the chain was loaded; cmdApply_Click rewrites the
    ''' CL: tag only when the combo differs from it. Set to -99 on load, before any chain is read.
    ''' </summary>
    Private nOrigClassTag As Integer
    ''' <summary>
    ''' True once the grid holds edits not yet written back; cmdApply_Click clears it.
    ''' </summary>
    Private bChanged As Boolean
#End Region

#Region " Properties "
    Public Property myCaller() As Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property
    Public Property TbNdx() As Integer
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property
#End Region

    Private Sub chkCreateChain_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCreateChain.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Writes the grid's points back as the chain named in txtChainNumber, with the feature code
    ''' and class tag chosen here, recording "EditChain" so UndoEditChain can put the old chain
    ''' back. With chkCreateChain checked a chain that does not exist yet is created instead. Rows
    ''' shown as GAP go back as gaps. Wired in the designer's New.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim i, nStart, nNumSegs As Integer
        Dim sChain, sFeature, sPoints, sTags, sTag, sOldTags As String

        sChain = Trim(txtChainNumber.Text)
        ' A chain is at least one segment, which needs two endpoints.
        If dgvChain.Rows.Count < 2 Then
            MsgBox("Two or more points must be in the chain.")
            Exit Sub
        End If
        sPoints = ""
        ' Rows become the point list in grid order, e.g. rows A, GAP, C give "A,,C".
        For i = 0 To dgvChain.Rows.Count - 1
            sTag = Trim(dgvChain.Rows(i).Cells("PointID").Value)
            If sTag = "GAP" Then sTag = ""
            If i > 0 Then sPoints = sPoints & ","
            sPoints = sPoints & sTag
        Next i
        ' Index 0 is no feature code; an item is the code, a space and its description.
        sFeature = ""
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sFeature = UsrctlFeatureCode1.cboFeatureCode.SelectedItem
            sFeature = Mid(sFeature, 1, InStr(1, sFeature, " ") - 1)
        End If

        i = FindChainIndex(sChain)
        sTags = ""
        If i > 0 Then
            ' Tags are taken from the chain's first segment only.
            sTags = OBStag(i, 2)
        ElseIf chkCreateChain.CheckState = 0 Then
            MsgBox("Chain " & sChain & " does not exist.  Check Create Chain to create it.")
            Exit Sub
        End If
        ' A changed class replaces the CL: tag; Blank (index 3) leaves none.
        If bViewClassTag And cmbClassTag.SelectedIndex <> nOrigClassTag Then
            sOldTags = sTags
            sTags = ""
            ' Existing tags are split on "~" and rebuilt without any CL: entry or empty parts. For
            ' example, "CL:F~T1" becomes "T1", and a class other than Blank then gives "T1~CL:"
            ' followed by the combo text.
            For Each sTag In Split(sOldTags, "~")
                If VB.Left(sTag, 3) <> "CL:" And sTag <> "" Then sTags = sTags & IIf(sTags = "", "", "~") & sTag
            Next
            If cmbClassTag.SelectedIndex >= 0 And cmbClassTag.SelectedIndex < 3 Then sTags = sTags & IIf(sTags = "", "", "~") & "CL:" & cmbClassTag.Text
        End If

        If i > 0 Then
            ' The old chain is recorded, then replaced by the edited one.
            AddCommandToUndo("EditChain", i)
            ' The old segments are removed before CreateNewChain adds the new ones, so the chain
            ' is not left twice in the arrays.
            If FindChainSegments(i, nStart, nNumSegs) Then RemoveChainSegments(nStart, nNumSegs)
            If Not CreateNewChain(sChain, sFeature, sPoints, sTags, False) Then Exit Sub
        ElseIf Not CreateNewChain(sChain, sFeature, sPoints, sTags, True) Then
            Exit Sub
        End If

        ' Segments were removed and re-added, so the chain's first index is looked up again.
        gnFirstChainIndex = FindChainIndex(sChain)
        cmdEditTags.Enabled = True
        ' Cleared so that closing or switching chains right after applying does not ask to save
        ' again.
        bChanged = False
        ReDraw(0)
    End Sub

    Private Sub cmdAppend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAppend.Click
        ' Arms append mode: each point picked after this is added at the end of the grid until
        ' another mode is chosen.
        View.StatusBar1.Items(0).Text = "Select Point to Append"
        sAddInsertAppend = "Append"
        UsrctlSelectPointID1.Visible = True
        txtChainNumber.Enabled = False
        UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlSelectPointID1.Focus()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Dim nReply As Short
        ' chkCreateChain.CheckState is 0 when unchecked, so a new chain with no name yet still
        ' counts as something to save.
        If bChanged And (txtChainNumber.Text <> "" Or chkCreateChain.CheckState) Then
            nReply = MsgBox("Changes were made to the chain would you like to save?", MsgBoxStyle.YesNoCancel)
            ' MsgBox returns 6 for Yes and 2 for Cancel; Cancel leaves the form open.
            If nReply = 6 Then
                ' update point edits
                cmdApply_Click(cmdApply, New System.EventArgs())
            ElseIf nReply = 2 Then
                GoTo EventExitSub
            End If
        End If

        ' Cleared before Me.Close so FormClosed does not ask the same question a second time.
        bChanged = False
        ' Unchecks the chain-edit button on the chains toolbar, so the toolbar no longer shows the
        ' editor as open.
        CType(frmCogoChains.Toolbar.Items("tbrChEdit"), ToolStripButton).Checked = False
        Me.Close()

        ReDraw(0)

EventExitSub:
        Exit Sub
    End Sub

    Private Sub cmdEditTags_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditTags.Click
        Dim i, j, res As Integer
        Dim EditTagsWindow As frmEditTags
        Dim seolduvele As String

        seolduvele = Trim(txtChainNumber.Text)
        j = FindChainIndex(seolduvele)
        ' FindChainIndex gives the chain's first segment, or 0 or less when no chain has that
        ' name.
        If j > 0 Then
            EditTagsWindow = New frmEditTags
            EditTagsWindow.TagType = "Chain"
            EditTagsWindow.TagIndex = j
            EditTagsWindow.TagElem = OBStag(j, 1)
            EditTagsWindow.TagValue = ""
            res = EditTagsWindow.ShowDialog()
            ' A result of 1 is DialogResult.OK; any other result leaves the tags unchanged.
            If res = 1 Then
                seolduvele = "EditChainTags"
                ' The undo record is taken before any tag is overwritten, so it holds the old
                ' values.
                AddCommandToUndo(seolduvele, j)
                i = j
                ' Segments of one chain are consecutive, so the new tag string is written to each
                ' one from the first until the name changes.
                While OBStag(i, 1) = Trim(txtChainNumber.Text) And i <= total_obs_segments
                    OBStag(i, 2) = EditTagsWindow.TagValue
                    i = i + 1
                End While
                ' Marks the OBS data as needing to be saved to file.
                gbSaveOBSFile = True
                bChanged = True
            End If
            EditTagsWindow.Dispose()
        Else
            ' error getting point # will not happen
            MsgBox("Unable to find Point to Edit")
        End If
    End Sub

    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        Dim nReply As Short
        If bChanged And (txtChainNumber.Text <> "" Or chkCreateChain.CheckState) Then
            ' Only Yes or No is offered here; the form is reset either way.
            nReply = MsgBox("Changes were made to the chain would you like to save?", MsgBoxStyle.YesNo)
            If nReply = 6 Then
                cmdApply_Click(cmdApply, New System.EventArgs())
            End If
        End If
        UsrctlSelectPointID1.Visible = False
        txtChainNumber.Enabled = True
        ClearPoints()
        chkCreateChain.CheckState = 0
        txtChainNumber.Text = ""
        txtChainNumber.Focus()

        cmdEditTags.Enabled = False

        ' Puts the feature-code combo at its second entry, not at index 0.
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = 1

        prevtxtChainNumber = ""
        ' With no current chain, WndProc treats the next view pick as a chain pick.
        gnFirstChainIndex = 0

        bChanged = False
        View.StatusBar1.Items(0).Text = "Select Chain to Edit"

    End Sub

    Private Sub frmChainEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        UsrctlSelectPointID1.Visible = False
        txtChainNumber.Enabled = True
        ' The grid is left empty after this pair of calls, ready for LoadPoints.
        dgvChain.Rows.Add(1, 2, 3, 4, 5, 6)
        dgvChain.Rows.Clear()
        View.StatusBar1.Items(0).Text = "Select Chain to Edit"
        ' The class-tag controls show only when bViewClassTag is set; cmdApply_Click checks the
        ' same flag before it touches CL: tags.
        If bViewClassTag Then
            lblClassTag.Visible = True
            cmbClassTag.Visible = True
        Else
            lblClassTag.Visible = False
            cmbClassTag.Visible = False
        End If
        nOrigClassTag = -99
        bChanged = False
    End Sub

    Private Sub frmChainEditor_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Dim nReply As Short

        ' if changes were made to chain ask them to save ???
        If bChanged And (txtChainNumber.Text <> "" Or chkCreateChain.CheckState) Then
            ' Cleared before asking, so nothing later in the close path prompts again.
            bChanged = False
            nReply = MsgBox("Changes were made to the chain would you like to save?", MsgBoxStyle.YesNo)
            If nReply = 6 Then
                cmdApply_Click(cmdApply, New System.EventArgs())
            End If
        End If

        prevtxtChainNumber = ""
        gnFirstChainIndex = 0
        gnCurXYZIndex = 0
        ' The caller may already be gone, so its handle is used only while the form exists and is
        ' not disposed.
        If Not (frmMyCaller Is Nothing) Then
            If Not (frmMyCaller.IsDisposed) Then
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        ' Selection and digitizing are turned off so the views stop sending picks to this closed
        ' form.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    Private Sub txtChainNumber_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtChainNumber.Enter
        UsrctlSelectPointID1.Visible = False
        ' Clearing the current chain makes WndProc treat picks as chain picks while the box has
        ' focus.
        gnFirstChainIndex = 0
        View.StatusBar1.Items(0).Text = "Select Chain to Edit"

        View.ActivateSelect(50, 1, Me, True)
    End Sub

    Private Sub txtChainNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChainNumber.KeyPress
        ' Letters are upper-cased as typed. Backspace (code 8) also goes through ToUpper, which
        ' leaves it unchanged, and other keys pass as typed.
        If Char.IsLetter(e.KeyChar) Or Asc(e.KeyChar) = 8 Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    Private Sub txtChainNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtChainNumber.Leave
        Dim i, j, nLimit As Integer
        Dim index As Integer
        Dim nReply As Short
        Dim bChainFound As Boolean
        Dim cChainNum As String

        ' Runs only when the box holds a new, non-empty name; leaving with the same name or an
        ' empty box skips the lookup.
        If prevtxtChainNumber <> Trim(txtChainNumber.Text) And Trim(txtChainNumber.Text) <> "" Then
            ' check 1st if lost connection is changes were made
            If bChanged Then
                nReply = MsgBox("Changes were made to the chain would you like to save?", MsgBoxStyle.YesNoCancel)
                If nReply = 6 Then
                    ' Temporarily set the chain number back to the pervious one, 
                    ' so we can save the Points for this chain
                    cChainNum = txtChainNumber.Text
                    txtChainNumber.Text = prevtxtChainNumber
                    cmdApply_Click(cmdApply, New System.EventArgs())
                    txtChainNumber.Text = cChainNum
                ElseIf nReply = 2 Then
                    ' Cancel restores the old name and skips the rest, so prevtxtChainNumber is
                    ' not updated and selection stays active.
                    txtChainNumber.Text = prevtxtChainNumber
                    GoTo EventExitSub
                End If
            End If
            bChanged = False

            bChainFound = False
            ' When either count is nonzero, only the first projOBSsegcnt segments are searched, so
            ' a chain stored past that count is not found by name.
            nLimit = total_obs_segments
            If numprojover <> 0 Or numasciiover <> 0 Then
                nLimit = projOBSsegcnt
            End If
            For i = 1 To nLimit
                If Trim(txtChainNumber.Text) = OBStag(i, 1) Then
                    Call UpdateChainEditorFields(i)

                    ' After Exit For, i still holds the matching segment, and the display code
                    ' below depends on it.
                    gnFirstChainIndex = i
                    bChainFound = True
                    Exit For
                End If
            Next i

            If Not bChainFound Then

                ClearPoints()
                cmdEditTags.Enabled = False
            Else
                ' Display the chain if not displayed
                View.ClearStatusBar()
                txtChainNumber.Enabled = False
                ' A display value of 0 means the chain is hidden, so it is turned on for its own
                ' consecutive segments before being drawn.
                If OBSDisplay(i) = 0 Then
                    ' In view mode 0 the chain gets display value 255 and is drawn in every open
                    ' view. Otherwise it gets the active window's display status and is drawn in
                    ' that window only.
                    If gDisplayViewMode = 0 Then
                        For j = i To total_obs_segments
                            If OBStag(j, 1) = OBStag(i, 1) Then
                                OBSDisplay(j) = 255
                            Else
                                Exit For
                            End If
                        Next j
                        ' View windows are numbered from 1, and each loop over them stops at the
                        ' first empty slot.
                        For index = 1 To View.MaxDrawWin
                            If My.Forms.View(index) Is Nothing Then
                                Exit For
                            Else
                                DrawOBS(My.Forms.View(index), OBStag(i, 1), index)
                                My.Forms.View(index).CWBPaint()
                            End If
                        Next index

                    Else
                        For j = i To total_obs_segments
                            If OBStag(j, 1) = OBStag(i, 1) Then
                                OBSDisplay(j) = nDisplayStatus(nActiveWindow - 1)
                            Else
                                Exit For
                            End If
                        Next j
                        If My.Forms.View(nActiveWindow) IsNot Nothing Then
                            DrawOBS(My.Forms.View(nActiveWindow), OBStag(i, 1), nActiveWindow)
                            My.Forms.View(nActiveWindow).CWBPaint()
                        End If
                    End If
                End If

                ' Earlier highlights are cleared in each view before this chain is highlighted.
                For index = 1 To View.MaxDrawWin
                    If My.Forms.View(index) IsNot Nothing Then
                        My.Forms.View(index).CWBUnhighlightAll()
                        My.Forms.View(index).CWBHighlightAllChain(OBStag(i, 1))
                    Else
                        Exit For
                    End If
                Next index
            End If
        End If
        ' Records the name whether or not a chain was found, so leaving again with the same text
        ' does nothing.
        prevtxtChainNumber = Trim(txtChainNumber.Text)
        View.DeactivateSelect()

EventExitSub:
        Exit Sub
    End Sub

    Private Sub UsrctlSelectPointID1_Leave1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID1.Leave
        Dim sTempPointNumb As String

        sTempPointNumb = Trim(UsrctlSelectPointID1.txtPointID.Text)
        ' Typed IDs go to AddInsertPoint only if they name a known point. A blank box is ignored
        ' without a message.
        If FindPointIndex(sTempPointNumb) > 0 Then

            AddInsertPoint(Trim(UsrctlSelectPointID1.txtPointID.Text))
        ElseIf Len(Trim(UsrctlSelectPointID1.txtPointID.Text)) > 0 Then
            ' error getting point # will not happen
            MsgBox("Point number: " & Trim(UsrctlSelectPointID1.txtPointID.Text) & " is not a valid point.")
        End If
    End Sub

    ''' <summary>
    ''' Loads chain nNdx into the form: name, point rows, feature code and class tag. Unsaved edits
    ''' are offered for saving first, and Cancel leaves the form unchanged. It is called from
    ''' txtChainNumber_Leave and from accepted chain picks in WndProc.
    ''' </summary>
    Sub UpdateChainEditorFields(ByRef nNdx As Integer)
        Dim nPtNdx, i As Integer
        Dim nReply As Short
        Dim nPos As Integer
        Dim sTempPointNumb, sFeatCode, sClassCode As String

        If bChanged Then
            nReply = MsgBox("Changes were made to the chain would you like to save?", MsgBoxStyle.YesNoCancel)
            If nReply = 6 Then
                ' update point edits
                cmdApply_Click(cmdApply, New System.EventArgs())
            ElseIf nReply = 2 Then
                GoTo EventExitSub
            End If
        End If
        bChanged = False
        cmdEditTags.Enabled = True
        ' Set before the text box is changed, so txtChainNumber_Leave sees no new name and does
        ' not load the chain a second time.
        prevtxtChainNumber = OBStag(nNdx, 1)
        txtChainNumber.Text = OBStag(nNdx, 1)
        Call LoadPoints(Trim(txtChainNumber.Text))

        ' Index 0 is the no-feature entry and stays selected when the chain's code matches no
        ' item.
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = 0
        'Check OBStag for Featurecode
        If OBStag(nNdx, 0) <> "" And OBStag(nNdx, 0) <> "NONE" Then
            For i = 1 To (UsrctlFeatureCode1.cboFeatureCode.Items.Count - 1)
                ' Each item's code is its text up to the first space and is compared with the code
                ' stored on the first segment.
                If OBStag(nNdx, 0) = Mid(UsrctlFeatureCode1.cboFeatureCode.Items.Item(i), 1, InStr(1, UsrctlFeatureCode1.cboFeatureCode.Items.Item(i), " ") - 1) Then
                    UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = i
                    Exit For
                End If
            Next i
        End If
        'Check for Class Tags

        sTempPointNumb = Trim(txtChainNumber.Text)
        ' Index 3 is Blank and stays selected unless a CL: tag or the feature code's class sets
        ' another.
        cmbClassTag.SelectedIndex = 3
        'First check xyzpd
        nPtNdx = OBSint(nNdx, 1)
        ' The class tag is looked for first in the data of the chain's first point. The checks run
        ' F, G, then U, so if several appear the last one found wins.
        nPos = InStr(gsXYZPD(nPtNdx), "CL:")
        If nPos > 0 Then
            If InStr(gsXYZPD(nPtNdx), "CL:F") > 0 Then
                cmbClassTag.SelectedIndex = 0
            End If
            If InStr(gsXYZPD(nPtNdx), "CL:G") > 0 Then
                cmbClassTag.SelectedIndex = 1
            End If
            If InStr(gsXYZPD(nPtNdx), "CL:U") > 0 Then
                cmbClassTag.SelectedIndex = 2
            End If
        Else
            i = nNdx
            ' With no class on the first point, segment tags are scanned in chain order, and the
            ' first segment with a CL: tag decides.
            While OBStag(i, 1) = sTempPointNumb And i <= total_obs_segments
                nPos = InStr(OBStag(i, 2), "CL:")
                If nPos > 0 Then
                    If InStr(OBStag(i, 2), "CL:F") > 0 Then
                        cmbClassTag.SelectedIndex = 0
                    End If
                    If InStr(OBStag(i, 2), "CL:G") > 0 Then
                        cmbClassTag.SelectedIndex = 1
                    End If
                    If InStr(OBStag(i, 2), "CL:U") > 0 Then
                        cmbClassTag.SelectedIndex = 2
                    End If
                    Exit While
                End If
                i = i + 1
            End While
        End If

        ' With no tag found, the class comes from the FeatureCodeClass entry under the feature
        ' code's section in sSDMSFileName; any value other than F, G or U leaves Blank.
        If cmbClassTag.SelectedIndex = 3 Then
            nPos = InStr(1, UsrctlFeatureCode1.cboFeatureCode.SelectedItem, " ")
            ' The ini section is the code, the space and the type letter, e.g. "CURB C".
            sFeatCode = Mid(UsrctlFeatureCode1.cboFeatureCode.SelectedItem, 1, nPos + 1)
            sClassCode = CWBUtil.GetIniString(sSDMSFileName, sFeatCode, "FeatureCodeClass")
            If sClassCode = "F" Then
                cmbClassTag.SelectedIndex = 0
            ElseIf sClassCode = "G" Then
                cmbClassTag.SelectedIndex = 1
            ElseIf sClassCode = "U" Then
                cmbClassTag.SelectedIndex = 2
            Else
                cmbClassTag.SelectedIndex = 3
            End If
        End If
        'Remember Old Value
        nOrigClassTag = cmbClassTag.SelectedIndex
        ' Loading a chain is not an edit, even though it fills the grid and combos.
        bChanged = False

EventExitSub:
        Exit Sub
    End Sub

    Private Sub ClearPoints()
        UsrctlSelectPointID1.Visible = False
        txtChainNumber.Enabled = True
        dgvChain.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Puts point sPointNumber into the grid at the place set by sAddInsertAppend. Trace with five
    ''' rows and row 2 current: "Add" inserts at 3, "Insert" inserts at 2. In "Add" mode with row 4
    ''' current, and in "Append" mode, the point goes at the end. On an empty grid in "Append" mode,
    ''' Count - 1 is -1, which matches the end test, so Rows.Add is used.
    ''' </summary>
    Public Sub AddInsertPoint(ByRef sPointNumber As String)
        Dim i As Short
        Dim nCurSelIndex As Short
        Dim bFound As Boolean
        Dim nPtNdx As Short

        ' With no mode chosen, picks are ignored and the exit code clears the status bar and hides
        ' the picker.
        If sAddInsertAppend = "" Then GoTo EventExitSub

        bChanged = True
        nCurSelIndex = 0

        If sAddInsertAppend = "Append" Then
            nCurSelIndex = dgvChain.Rows.Count - 1
        Else
            nCurSelIndex = dgvChain.CurrentRow.Index
            Dim curPointID As String = dgvChain.Rows(nCurSelIndex).Cells("PointID").Value
        End If

        ' Check for Point with same ID
        If dgvChain.Rows.Count > 0 Then
            ' Duplicates are allowed only when the user confirms; No jumps to the exit code, which
            ' still re-arms append mode.
            For i = 0 To dgvChain.Rows.Count - 1
                If dgvChain.Rows(i).Cells("PointID").Value = sPointNumber Then
                    If MsgBox("The new point you specified '" & sPointNumber & "' already exists.  Would you like to add it anyway?", MsgBoxStyle.YesNo, "Duplicate Point ID") = MsgBoxResult.No Then GoTo EventExitSub
                End If
            Next i
        End If

        bFound = False
        'Check point
        nPtNdx = FindPointIndex(sPointNumber)
        If nPtNdx < 0 Then
            MsgBox("Unable to Add/Insert - Invalid Point Number")
        Else
            ' The end-of-grid test excludes "Insert", so inserting before the last row puts the
            ' point before it rather than after it.
            If nCurSelIndex = dgvChain.Rows.Count - 1 AndAlso sAddInsertAppend <> "Insert" Then
                ' Add the point to the last position 
                dgvChain.Rows.Add(gsXYZName(nPtNdx), gfXYZNorthing(nPtNdx), gfXYZEasting(nPtNdx), gfXYZElevation(nPtNdx), gsXYZFE(nPtNdx), gsXYZGM(nPtNdx))
                nCurSelIndex = dgvChain.Rows.Count - 1
            Else
                If sAddInsertAppend = "Add" Then
                    nCurSelIndex = nCurSelIndex + 1
                End If

                dgvChain.Rows.Insert(nCurSelIndex, gsXYZName(nPtNdx), gfXYZNorthing(nPtNdx), gfXYZEasting(nPtNdx), gfXYZElevation(nPtNdx), gsXYZFE(nPtNdx), gsXYZGM(nPtNdx))

            End If
        End If
EventExitSub:
        ' "Append" stays armed, so the picker is cleared and focused for the next point. "Add" and
        ' "Insert" handle one point and then clear the mode.
        If sAddInsertAppend = "Append" Then
            View.ClearStatusBar()
            View.StatusBar1.Items(0).Text = "Select Point to Append"
            UsrctlSelectPointID1.Visible = True
            txtChainNumber.Enabled = False
            UsrctlSelectPointID1.txtPointID.Text = ""
            UsrctlSelectPointID1.Focus()
        Else
            sAddInsertAppend = ""
            View.ClearStatusBar()
            UsrctlSelectPointID1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Shows chain sChainNumber as rows: the start point of its first segment, then the end point
    ''' of each consecutive segment. Segments A-B and B-C give rows A, B, C. Names that compare
    ''' equal to Nothing, which in VB includes the empty string, are shown as GAP.
    ''' </summary>
    Public Sub LoadPoints(ByRef sChainNumber As String)
        Dim sPointName As String
        Dim i As Short
        Dim j As Short

        ClearPoints()

        For i = 1 To total_obs_segments
            ' Get the first point and then loop through the chain if it exists
            If OBStag(i, 1) = sChainNumber Then
                sPointName = gsXYZName(OBSint(i, 1)).ToString
                If sPointName = Nothing Then sPointName = "GAP"

                dgvChain.Rows.Add(sPointName, Str(gfXYZNorthing(OBSint(i, 1))), Str(gfXYZEasting(OBSint(i, 1))), Str(gfXYZElevation(OBSint(i, 1))), gsXYZFE(OBSint(i, 1)), gsXYZGM(OBSint(i, 1)))

                ' Get the remainng points in the chain
                j = i
                ' Stops at the first segment with a different name, so only the first consecutive
                ' run of the chain is listed.
                While OBStag(j, 1) = sChainNumber And j <= total_obs_segments
                    sPointName = gsXYZName(OBSint(j, 2))
                    If sPointName = Nothing Then sPointName = "GAP"
                    dgvChain.Rows.Add(sPointName, Str(gfXYZNorthing(OBSint(j, 2))), Str(gfXYZEasting(OBSint(j, 2))), Str(gfXYZElevation(OBSint(j, 2))), gsXYZFE(OBSint(j, 2)), gsXYZGM(OBSint(j, 2)))
                    j = j + 1
                End While
                dgvChain.Rows(0).Selected = True
                Exit For
            End If
        Next i

    End Sub
    ''' <summary>
    ''' Rebuilds the chain named in the undo record at nLastUndoItem from that record's
    ''' comma-separated point list, replacing its current segments. Each consecutive pair of names
    ''' becomes one segment, and every rebuilt segment gets the same feature code, tags, color, line
    ''' style, weight and display values from the record.
    ''' </summary>
    Sub UndoEditChain()
        Dim i, nStart, nCnt, nNumPts As Integer
        Dim index, j, nNumPnts As Short
        Dim bRet As Boolean
        Dim nPos As String
        Dim sPointArray() As String
        Dim aryNewPointArray(0, 2) As Short

        ReDim sPointArray(0)
        nNumPnts = ParseString(sPointArray, Undo(nLastUndoItem).sChainPoints, ",")

        ReDim aryNewPointArray(nNumPnts, 2)

        nCnt = 1
        nPos = ""
        ' Trace with "A,B,C": index 1 stores pair (A,B) and nCnt becomes 2, index 2 stores (B,C)
        ' and nCnt becomes 3, and index 3 has no next name so nCnt stays 3. The decrement below
        ' leaves 2 segments. A name matching no point leaves 0 in its slot.
        For index = 1 To nNumPnts
            For j = 1 To nXYZ
                If sPointArray(index) = gsXYZName(j) Then
                    aryNewPointArray(nCnt, 1) = j
                End If
                If index < nNumPnts Then
                    nPos = sPointArray(index + 1)
                    If nPos = gsXYZName(j) Then
                        aryNewPointArray(nCnt, 2) = j
                    End If
                Else
                    nPos = ""
                End If
            Next j
            If nPos <> "" Then
                nCnt = nCnt + 1
            End If
        Next index
        nCnt = nCnt - 1
        i = FindChainIndex(Undo(nLastUndoItem).sName)
        'Figure out OBS start and # of segments to process
        If i > 0 Then

            bRet = FindChainSegments(i, nStart, nNumPts)

            If bRet Then
                RemoveChainSegments(nStart, nNumPts)
                ' The old segments are removed and the same start position is reopened for nCnt
                ' segments, so the chain stays at its old place in the arrays.
                InsertChainSegments(nStart, nCnt)

                ' Set the Arrays to the nPtNdx found above
                j = 1
                For index = nStart To (nStart + nCnt - 1)
                    OBSint(index, 1) = aryNewPointArray(j, 1) ' Start at 1 cause 1st pos is not used
                    OBSint(index, 2) = aryNewPointArray(j, 2) ' Start at 1 cause 1st pos is not used
                    OBStag(index, 0) = Undo(nLastUndoItem).sFeatureCode
                    OBStag(index, 1) = Undo(nLastUndoItem).sName
                    OBStag(index, 2) = Undo(nLastUndoItem).sTags
                    OBSColor(index) = Undo(nLastUndoItem).nColor
                    OBSLineStyle(index) = Undo(nLastUndoItem).nLineStyle
                    OBSLineWeight(index) = Undo(nLastUndoItem).nLineWeight
                    OBSDisplay(index) = Undo(nLastUndoItem).nDisplay
                    OBSUseCurrent(index) = Undo(nLastUndoItem).nUseCurrent
                    j = j + 1
                Next index
            End If

        End If

EventExitSub:
        Exit Sub

    End Sub
    Private Sub InsertPointAfterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertPointAfterToolStripMenuItem.Click
        ' Sets the mode so the next picked point goes after the current grid row.
        sAddInsertAppend = "Add"
        View.StatusBar1.Items(0).Text = "Select Point to Add"
        UsrctlSelectPointID1.Visible = True
        txtChainNumber.Enabled = False
        UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlSelectPointID1.Focus()
    End Sub

    Private Sub InsertPointBeforeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertPointBeforeToolStripMenuItem.Click
        ' Sets the mode so the next picked point goes before the current grid row.
        sAddInsertAppend = "Insert"
        View.StatusBar1.Items(0).Text = "Select Point to Insert"
        UsrctlSelectPointID1.Visible = True
        txtChainNumber.Enabled = False
        UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlSelectPointID1.Focus()
    End Sub

    Private Sub EditPointToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditPointToolStripMenuItem.Click
        Dim sTempPointNumb As String
        Dim EditPointWindow As frmPointEditor

        Dim nGetPoint, nCurSelIndex As Integer
        Dim nOldNorthing, nOldEasting, nOldElevation As Double
        Dim nOldFC, nOldGM As String

        ' A row must be both current and selected; otherwise the user is asked to select one.
        If dgvChain.CurrentRow IsNot Nothing AndAlso dgvChain.CurrentRow.Selected Then
            sTempPointNumb = dgvChain.Rows(dgvChain.CurrentRow.Index).Cells("PointID").Value
        Else : MsgBox("Select Row of Point to Edit")
            GoTo EventExitSub
        End If

        nGetPoint = FindPointIndex(sTempPointNumb)
        If nGetPoint <= 0 Then
            MsgBox("Unable to find Point to Edit")
            GoTo EventExitSub
        End If
        ' The point's values are copied before the modal editor opens so they can be compared
        ' afterwards to see whether it changed anything.
        nOldNorthing = gfXYZNorthing(nGetPoint)
        nOldEasting = gfXYZEasting(nGetPoint)
        nOldElevation = gfXYZElevation(nGetPoint)
        nOldFC = gsXYZFE(nGetPoint)
        nOldGM = gsXYZGM(nGetPoint)
        EditPointWindow = New frmPointEditor
        EditPointWindow.PointID = sTempPointNumb
        EditPointWindow.Owner = Me
        EditPointWindow.ShowDialog()
        If nOldNorthing <> gfXYZNorthing(nGetPoint) Or nOldEasting <> gfXYZEasting(nGetPoint) _
        Or nOldElevation <> gfXYZElevation(nGetPoint) Or nOldFC <> gsXYZFE(nGetPoint) Or nOldGM <> gsXYZGM(nGetPoint) Then
            bChanged = True
            nCurSelIndex = dgvChain.CurrentRow.Index

            ' Only the current row is refreshed. Other rows showing the same point keep their old
            ' values until the chain is reloaded.
            dgvChain.Rows(nCurSelIndex).Cells("Northing").Value = gfXYZNorthing(nGetPoint)
            dgvChain.Rows(nCurSelIndex).Cells("Easting").Value = gfXYZEasting(nGetPoint)
            dgvChain.Rows(nCurSelIndex).Cells("Elevation").Value = gfXYZElevation(nGetPoint)
            dgvChain.Rows(nCurSelIndex).Cells("Feature").Value = (gsXYZFE(nGetPoint))
            dgvChain.Rows(nCurSelIndex).Cells("GM").Value = (gsXYZGM(nGetPoint))

        End If
EventExitSub:
    End Sub

    Private Sub RemovePointToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemovePointToolStripMenuItem.Click

        UsrctlSelectPointID1.Visible = False

        ' Removes only when exactly one row is selected; with none or several, nothing happens.
        If dgvChain.SelectedRows.Count = 1 Then
            dgvChain.Rows.Remove(dgvChain.SelectedRows(0))
            bChanged = True
        End If

    End Sub

    Private Sub dgvChain_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvChain.RowEnter
        UsrctlSelectPointID1.Visible = False

        Dim i As Integer
        Dim sTemp As String
        If dgvChain.Rows.Count > 0 Then
            ' Highlights the point on the entered row in every open view, after clearing earlier
            ' highlights.
            sTemp = Trim(dgvChain.Rows(e.RowIndex).Cells("PointID").Value)
            For i = 1 To View.MaxDrawWin
                If My.Forms.View(i) IsNot Nothing Then
                    My.Forms.View(i).CWBUnhighlightAll()
                    My.Forms.View(i).CWBHighlightByName(sTemp, 1, False)
                Else
                    Exit For
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Handles selection messages from the drawing views. 1027 previews a pick on the status bar,
    ''' 1025 accepts it and 1028 clears it. A pick counts as a chain pick while no chain is loaded
    ''' or the chain box has focus, and as a point pick otherwise. Every message is then passed on
    ''' to the base form.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim SE As SelectedElement
        Dim i As Integer
        Dim nNdx, j As Integer

        ' Listen for Messages
        If m.Msg = 1027 Then
            ' Get the Selected element from the Message
            SE = SelectedElementOf(m)

            For i = 0 To SE.Count - 1
                ' Previewing a chain shows its name and feature and highlights it in all views,
                ' but nothing is loaded until 1025 arrives.
                If gnFirstChainIndex = 0 Or txtChainNumber.Focused Then
                    nNdx = FindChainIndex(SE.ChainID(i))
                    If nNdx > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = "Chain # " & OBStag(nNdx, 1)
                        View.StatusBar1.Items(2).Text = "Feature =" & OBStag(nNdx, 0)
                        For j = 1 To View.MaxDrawWin
                            If My.Forms.View(j) IsNot Nothing Then
                                My.Forms.View(j).CWBHighlightAllChain(OBStag(nNdx, 1))
                            End If
                        Next j
                    Else
                        View.ClearStatusBar()
                        View.StatusBar1.Items(0).Text = "Select Chain"
                    End If
                Else
                    nNdx = FindPointIndex(SE.Name(i))
                    If (nNdx > 0) Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = "Point # " & gsXYZName(nNdx)
                        View.StatusBar1.Items(2).Text = "Feature =" & gsXYZFE(nNdx)
                        ' Previewing a point only fills the picker box; the grid is not changed.
                        UsrctlSelectPointID1.txtPointID.Text = gsXYZName(nNdx)
                    Else
                        View.ClearStatusBar()
                        View.StatusBar1.Items(0).Text = "Select Point"
                        UsrctlSelectPointID1.txtPointID.Text = ""
                    End If
                End If
            Next i
        ElseIf m.Msg = 1025 Then
            ' Get the Selected element from the Message
            SE = SelectedElementOf(m)
            For i = 0 To SE.Count - 1
                If gnFirstChainIndex = 0 Or txtChainNumber.Focused Then
                    nNdx = FindChainIndex(SE.ChainID(i))
                    If nNdx > 0 Then
                        UpdateChainEditorFields(nNdx)
                        gnFirstChainIndex = nNdx
                        ' The chain box is locked once a chain is picked, so later picks are
                        ' treated as point picks.
                        txtChainNumber.Enabled = False
                    End If
                Else
                    nNdx = FindPointIndex(SE.Name(i))
                    If (nNdx > 0) Then
                        ' AddInsertPoint does nothing unless an add, insert or append mode is
                        ' armed.
                        AddInsertPoint(gsXYZName(nNdx))
                    End If
                End If
            Next i
        ElseIf m.Msg = 1028 Then
            View.ClearStatusBar()
            ' The prompt shown matches how the next pick will be treated, as a chain or as a
            ' point.
            If gnFirstChainIndex = 0 Or txtChainNumber.Focused Then
                View.StatusBar1.Items(0).Text = "Select Chain"
            Else
                View.StatusBar1.Items(0).Text = "Select Point"
                UsrctlSelectPointID1.txtPointID.Text = ""
            End If
            View.UnhighlightAll()

        End If
        'otherwise, handle the message normally
        MyBase.WndProc(m)

    End Sub
End Class
