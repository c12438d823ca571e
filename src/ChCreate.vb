' Builds a new chain from an ordered list of point IDs kept in the dgvChain grid. Points come in
' from the select-point control's Leave event or from window messages that carry a
' SelectedElement. Both routes go through AddInsertPoint, which places each point according to the
' mode string set by the Append button or the insert menu items. btnApply checks the chain ID and
' saves through SaveChain, which joins the point IDs and tags into strings for CreateNewChain. It
' then resets the form and moves on to the next chain number, while bChanged decides whether Reset
' and closing offer to save first.
Option Strict Off
Option Explicit On
Public Class ChCreate

    ''' <summary>
    ''' Pending placement mode: "", "Append", "Add" (after the current row) or "Insert" (before it).
    ''' AddInsertPoint clears it after any mode except "Append", so Append keeps asking for further
    ''' points.
    ''' </summary>
    Private sAddInsertAppend As String
    ''' <summary>
    ''' Tag text returned by the tag editor; SaveChain adds the CM tag to it before saving.
    ''' </summary>
    Private strTagValue As String
    ''' <summary>
    ''' Value sent back to the caller's window as lParam when this form closes.
    ''' </summary>
    Private nTbNdx As Integer
    ''' <summary>
    ''' Drives the save prompts in Reset and FormClosing.
    ''' </summary>
    Private bChanged As Boolean
    ''' <summary>
    ''' Typed reference to the owning form; the myCaller setter casts to frmCogoChains, so assigning
    ''' a form of another type fails at the cast.
    ''' </summary>
    Private frmMyCaller As frmCogoChains


    Public Property myCaller() As Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = CType(Value, frmCogoChains)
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
    ''' <summary>
    ''' Places sPointNumber in the grid according to sAddInsertAppend. Example with rows A,B,C and B
    ''' current (index 1): "Add" inserts at 2 after B, "Insert" inserts at 1 before B, and "Append"
    ''' adds after C. Every exit path, including a rejected duplicate or an unknown ID, runs the
    ''' tail block, which sets bChanged to True.
    ''' </summary>
    Public Sub AddInsertPoint(ByRef sPointNumber As String)
        Dim nPointIndex As Short
        Dim nIndex As Short
        Dim sAns As String

        ' somgow the dgv for some readons wants to load the point id before I
        ' set the "sAddInsertAppend" = "APPEND"
        If sAddInsertAppend = "" Then
            GoTo AddInsertPointExit
        End If

        nIndex = -1
        ' A duplicate is a grid row whose PointID cell equals the new ID. Declining skips the add;
        ' accepting stops the scan at the first match.
        If dgvChain.Rows.Count > 0 Then
            For nPointIndex = 0 To dgvChain.Rows.Count - 1
                If dgvChain.Rows.Item(nPointIndex).Cells("PointID").Value = sPointNumber Then
                    If MsgBox("The new point you specified '" & sPointNumber & "' already exists.  Would you like to add it anyway?", MsgBoxStyle.YesNo, "Duplicate Point ID") = MsgBoxResult.No Then
                        GoTo AddInsertPointExit
                    End If
                    Exit For
                End If
            Next nPointIndex
        Else
            ' if table is empty - the default is append
            sAddInsertAppend = "Append"
        End If

        ' Find out where to insert the point - only if table isn't empty
        If sAddInsertAppend = "Append" Then
            ' Append ignores the current row, so the point always goes to the end.
            nIndex = -1
        Else
            ' Add and Insert are placed relative to the grid's current row.
            nIndex = dgvChain.CurrentRow.Index
            sAns = dgvChain.Rows.Item(nIndex).Cells("PointID").Value
        End If

        ' The index points into the shared gsXYZ/gfXYZ arrays; a negative result is treated as an
        ' unknown point.
        nPointIndex = FindPointIndex(sPointNumber)
        If nPointIndex < 0 Then
            MsgBox("Unable to Add/Insert - Invalid Point Number")
            GoTo AddInsertPointExit
        End If

        ' Add or insert the point into the matrix
        If nIndex = -1 Or (nIndex = dgvChain.Rows.Count - 1 And sAddInsertAppend <> "Insert") Then
            dgvChain.Rows.Add(gsXYZName(nPointIndex), gfXYZNorthing(nPointIndex), gfXYZEasting(nPointIndex), gfXYZElevation(nPointIndex), gsXYZFE(nPointIndex), gsXYZGM(nPointIndex))
        Else
            If sAddInsertAppend = "Add" Then
                ' Add moves one past the current row so the new point follows it.
                nIndex = nIndex + 1
            End If
            ' Cell values are taken from the shared point arrays in column order: name, northing,
            ' easting, elevation, feature, GM.
            dgvChain.Rows.Insert(nIndex, gsXYZName(nPointIndex), gfXYZNorthing(nPointIndex), gfXYZEasting(nPointIndex), gfXYZElevation(nPointIndex), gsXYZFE(nPointIndex), gsXYZGM(nPointIndex))
        End If
AddInsertPointExit:

        ' if necessary - prepare to add another point
        If sAddInsertAppend = "Append" Then
            View.ClearStatusBar()
            View.StatusBar1.Items(0).Text = "Select Point to Append"
            UsrctlSelectPointID1.Visible = True
            UsrctlSelectPointID1.txtPointID.Text = ""
            UsrctlSelectPointID1.Focus()
        Else
            sAddInsertAppend = ""
            View.ClearStatusBar()
            UsrctlSelectPointID1.Visible = False
        End If
        bChanged = True
    End Sub
    ''' <summary>
    ''' Same save prompt as btnReset, plus a Cancel option. It appears only with a chain ID and at
    ''' least two rows, the minimum SaveChain accepts.
    ''' </summary>
    Private Sub ChCreate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim sAns As Short

        If bChanged And (UsrctlChainID1.txtChainID.Text <> "") And (dgvChain.Rows.Count > 1) Then
            sAns = MsgBox("Changes were made to the chain would you like to save?", MsgBoxStyle.YesNoCancel)
            If sAns = MsgBoxResult.Yes Then
                btnApply_Click(btnApply, New System.EventArgs())
            ElseIf sAns = MsgBoxResult.Cancel Then
                ' Cancel keeps the form open, so the caller is not notified and the views are not
                ' reset.
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Notifies the caller with nTbNdx, skipping a caller that is missing or already disposed.
        If (frmMyCaller IsNot Nothing) AndAlso (Not frmMyCaller.IsDisposed) Then
            SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
        End If
        ' Leaves the shared view with digitize and select turned off and an empty status bar.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()

    End Sub
    ''' <summary>
    ''' Starts with no pending changes or tags, and the point selector stays hidden until a
    ''' placement mode is chosen.
    ''' </summary>
    Private Sub ChCreate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UsrctlSelectPointID1.Visible = False
        UsrctlChainID1.Enabled = True
        bChanged = False
        strTagValue = ""
    End Sub

    ''' <summary>
    ''' Starts Append mode; AddInsertPoint keeps it active after each point is placed.
    ''' </summary>
    Private Sub btnAppend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAppend.Click
        View.StatusBar1.Items(0).Text = "Select Point to Append"
        sAddInsertAppend = "Append"
        UsrctlSelectPointID1.Visible = True
        UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlSelectPointID1.Focus()
    End Sub
    Private Sub btnApply_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles btnApply.Click
        Dim nNumericvalue As Integer
        Dim sName As String
        Dim sFeature As String
        Dim sPrefix As String

        ' If the typed ID already exists, the next free number for its prefix is written to the
        ' numeric box. GetPrefixAndNumber splits the ID for FindNextAlphaNumber, and SaveChain
        ' checks txtChainID again.
        If FindChainIndex(UsrctlChainID1.txtChainID.Text) >= 0 Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            sPrefix = ""
            GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sPrefix, nNumericvalue)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sPrefix, nNumericvalue)
        End If
        sName = Microsoft.VisualBasic.Trim(UsrctlChainID1.txtChainID.Text)

        ' get the feature code if any
        sFeature = ""
        ' Index 0 is the blank entry. The feature code is the item text before its first space, so
        ' "CL Centerline" gives "CL".
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sFeature = UsrctlFeatureCode1.cboFeatureCode.Items.Item(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sFeature = Mid(sFeature, 1, InStr(1, sFeature, " ") - 1)
        End If

        ' Save the chain
        If Not SaveChain(sName, sFeature) Then
            ' SaveChain returns False on a failed create, on fewer than two rows, and when its
            ' duplicate-ID prompt is cancelled, so all three cases end here.
            MsgBox("Unable to Create chain.")
            Exit Sub
        Else
            ' see if attributes can be added to the new chain
            If Not UpdateChainAttributes(sName, sFeature) Then
                MsgBox("Unable to find chain: " & sName & ".  Could not update attributes.")
            Else
                ' get the next available chain number
                Call SetNextChainNumber(theCurrentChainPrefix)

                ' Redraws the views, and the flag set next marks the OBS data as needing a save.
                ReDraw(0)
                gbSaveOBSFile = True
                bChanged = False

                ' update the chain tag value
                Call btnReset_Click(btnReset, New System.EventArgs())
                ' Reset runs with bChanged already False, so it clears the grid without asking
                ' again; the newly advanced number is then shown for the next chain.
                nNumericvalue = GetNextChainNumber(theCurrentChainPrefix)
                UsrctlChainID1.txtNumeric.Text = Format(nNumericvalue)
            End If
        End If

        ' Tags are cleared once the chain is made. A failed save keeps them and the changed flag.
        strTagValue = ""
        bChanged = False
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the tag editor on the current tag string and keeps its value only when the dialog
    ''' returns 1. The chain counts as changed only if the grid already has rows.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEditTags.Click
        Dim frmEditTags As New frmEditTags
        Dim nReturn As Integer

        frmEditTags.TagType = "Chain"
        frmEditTags.TagElem = Microsoft.VisualBasic.Trim(UsrctlChainID1.txtChainID.Text)
        frmEditTags.TagIndex = 0
        frmEditTags.TagValue = strTagValue
        nReturn = frmEditTags.ShowDialog

        If nReturn = 1 Then
            strTagValue = frmEditTags.TagValue
            If dgvChain.Rows.Count > 0 Then
                bChanged = True
            End If
        End If
        frmEditTags.Dispose()

    End Sub
    ''' <summary>
    ''' Offers a save only with a chain ID and at least two rows. There is no Cancel option, so the
    ''' grid, feature code and changed flag are cleared either way.
    ''' </summary>
    Private Sub btnReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnReset.Click
        Dim sAns As Short

        If bChanged And (UsrctlChainID1.txtChainID.Text <> "") And (dgvChain.Rows.Count > 1) Then
            sAns = MsgBox("Changes were made to the chain would you like to save?", MsgBoxStyle.YesNo)
            If sAns = MsgBoxResult.Yes Then
                btnApply_Click(btnApply, New System.EventArgs())
            End If
        End If

        UsrctlSelectPointID1.Visible = False
        dgvChain.Rows.Clear()
        UsrctlChainID1.txtChainID.Focus()
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = 0   ' reset to "blank"
        bChanged = False
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Chain to Edit"
    End Sub
    ''' <summary>
    ''' Highlights the clicked row's PointID value in each open drawing window, after clearing
    ''' earlier highlights; windows are indexed from 1 to MaxDrawWin.
    ''' </summary>
    Private Sub dgvChain_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvChain.RowHeaderMouseClick
        Dim i As Integer
        Dim chainID As String

        If dgvChain.Rows.Count > 0 Then

            chainID = Microsoft.VisualBasic.Trim(dgvChain.Rows.Item(e.RowIndex).Cells("PointID").Value)
            For i = 1 To View.MaxDrawWin
                If View.Item(i) IsNot Nothing Then
                    View.Item(i).CWBUnhighlightAll()
                    View.Item(i).CWBHighlightByName(chainID, 1, False)
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Add mode: the next point chosen goes after the current row.
    ''' </summary>
    Private Sub InsertPointAfterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertPointAfterToolStripMenuItem.Click
        ' set variable and bring up the Select Point control.
        sAddInsertAppend = "Add"
        View.StatusBar1.Items(0).Text = "Select Point to Add"
        UsrctlSelectPointID1.Visible = True
        UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlSelectPointID1.Focus()
    End Sub

    ''' <summary>
    ''' Insert mode: the next point chosen goes before the current row.
    ''' </summary>
    Private Sub InsertPointBeforeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertPointBeforeToolStripMenuItem.Click
        ' set variable and bring up the Select Point control.
        sAddInsertAppend = "Insert"
        View.StatusBar1.Items(0).Text = "Select Point to Insert"
        UsrctlSelectPointID1.Visible = True
        UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlSelectPointID1.Focus()
    End Sub

    ''' <summary>
    ''' Opens frmPointEditor on the selected row's point. The editor can change the shared point
    ''' arrays, so a snapshot taken before the dialog is compared afterwards to decide whether the
    ''' row needs refreshing.
    ''' </summary>
    Private Sub EditPointToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditPointToolStripMenuItem.Click
        Dim nPointIndex As Integer
        Dim sPointID As String
        Dim fNorthing, fEasting, fElevation As Double
        Dim sFeature, sGM As String
        Dim nDGVPointIndex As Integer
        Dim fPtEditor As frmPointEditor

        ' must find the index of the row that is highlighted.
        If dgvChain.CurrentRow IsNot Nothing AndAlso dgvChain.CurrentRow.Selected Then
            sPointID = dgvChain.Rows.Item(dgvChain.CurrentRow.Index).Cells("PointID").Value
        Else
            MsgBox("Select Row of Point to Edit")
            Exit Sub
        End If

        ' look up the Index of the arrays that are relevent to this row.
        ' go to the row and capture the values. 
        nPointIndex = FindPointIndex(sPointID)
        ' Snapshot of the point's values before the editor can change them.
        fNorthing = gfXYZNorthing(nPointIndex)
        fEasting = gfXYZEasting(nPointIndex)
        fElevation = gfXYZElevation(nPointIndex)
        sFeature = gsXYZFE(nPointIndex)
        sGM = gsXYZGM(nPointIndex)

        ' show the frmPointEditor to the point
        fPtEditor = New frmPointEditor
        fPtEditor.PointID = sPointID
        fPtEditor.Owner = Me
        fPtEditor.ShowDialog()

        ' if the values are different update them (shouldn't have to but...)
        If (fNorthing <> gfXYZNorthing(nPointIndex)) Or (fEasting <> gfXYZEasting(nPointIndex)) Or (fElevation <> gfXYZElevation(nPointIndex)) Or (sFeature <> gsXYZFE(nPointIndex)) Or (sGM <> gsXYZGM(nPointIndex)) Then
            bChanged = True
            nDGVPointIndex = dgvChain.CurrentRow.Index
            dgvChain.Rows.Item(nDGVPointIndex).Cells("Northing").Value = gfXYZNorthing(nPointIndex)
            dgvChain.Rows.Item(nDGVPointIndex).Cells("Easting").Value = gfXYZEasting(nPointIndex)
            dgvChain.Rows.Item(nDGVPointIndex).Cells("Elevation").Value = gfXYZElevation(nPointIndex)
            dgvChain.Rows.Item(nDGVPointIndex).Cells("Feature").Value = gsXYZFE(nPointIndex)
            dgvChain.Rows.Item(nDGVPointIndex).Cells("GM").Value = gsXYZGM(nPointIndex)
        End If
    End Sub

    Private Sub RemovePointToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemovePointToolStripMenuItem.Click
        UsrctlSelectPointID1.Visible = False
        UsrctlChainID1.Enabled = True
        ' Removes a row only when exactly one row is selected; with none or several selected,
        ' nothing happens.
        If dgvChain.SelectedRows.Count = 1 Then
            dgvChain.Rows.Remove(dgvChain.SelectedRows(0))
            bChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Joins the grid into a chain and calls CreateNewChain. Fewer than two rows returns False. For
    ''' an existing ID, OK renames it to the next free number, while Cancel focuses an ID box and
    ''' returns the default False.
    ''' </summary>
    Private Function SaveChain(ByRef sName As String, ByRef sFeature As String) As Boolean
        Dim saARRPointNames(0) As String
        Dim nSaveIndex As Integer
        Dim bSaveChain As Boolean
        Dim nNum As Integer
        Dim i As Short
        Dim sChainPts As String
        Dim sPrefix As String
        Dim sSep As String

        nSaveIndex = FindChainIndex(sName)

        If dgvChain.Rows.Count <= 1 Then
            MsgBox("Two or more records must be added for Chain.")
            SaveChain = False
            Exit Function
        ElseIf FindChainIndex(UsrctlChainID1.txtChainID.Text) >= 0 Then
            If MsgBox("Chain with this number already exists.  Select OK to Find the next available number.", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                sPrefix = ""
                GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sPrefix, nNum)
                UsrctlChainID1.txtChainID.Text = FindNextAlphaNumber("Chains", sPrefix, nNum)
                ' sName is ByRef, so btnApply's sName picks up the new ID and
                ' UpdateChainAttributes uses it.
                sName = UsrctlChainID1.txtChainID.Text
            Else
                If UsrctlChainID1.txtNumeric.Visible Then
                    UsrctlChainID1.txtChainID.Focus()
                Else
                    UsrctlChainID1.txtNumeric.Focus()
                End If
                Exit Function
            End If
        End If

        ' set the point names array from the grid.
        sChainPts = dgvChain.Rows.Item(0).Cells("PointID").Value

        ' Builds a comma-separated list in grid order: rows P1,P2,P3 give "P1,P2,P3".
        For i = 1 To dgvChain.Rows.Count - 1
            sChainPts = sChainPts & "," & dgvChain.Rows.Item(i).Cells("PointID").Value
        Next i

        sSep = ""
        If Len(strTagValue) > 0 Then
            sSep = "~"
        End If
        ' Tags are joined with "~". Empty tags give only the CM tag, and "A:x" gives "A:x~CM:COGO
        ' GENERATED CHAIN - CREATE CHAIN". This changes strTagValue, which btnApply then clears once the
        ' chain is made.
        strTagValue = strTagValue & sSep & "CM:COGO GENERATED CHAIN - CREATE CHAIN"

        ' save the new chain
        bSaveChain = CreateNewChain(sName, sFeature, sChainPts, strTagValue, True)
        SaveChain = bSaveChain
    End Function

    ''' <summary>
    ''' Leaving the selector adds the typed point only when FindPointIndex returns more than 0.
    ''' Unknown non-blank text gets a message, and blank text is ignored.
    ''' </summary>
    Private Sub UsrctlSelectPointID1_Leave1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID1.Leave
        ' take care of the newly selected letter on validation.
        If FindPointIndex(Microsoft.VisualBasic.Trim(UsrctlSelectPointID1.txtPointID.Text)) > 0 Then
            AddInsertPoint(Microsoft.VisualBasic.Trim(UsrctlSelectPointID1.txtPointID.Text))
        ElseIf Microsoft.VisualBasic.Len(Microsoft.VisualBasic.Trim(UsrctlSelectPointID1.txtPointID.Text)) > 0 Then
            MsgBox("Point number: " & Microsoft.VisualBasic.Trim(UsrctlSelectPointID1.txtPointID.Text) & "is not a valid point.")
        End If
    End Sub

    ''' <summary>
    ''' Handles three custom message numbers, then passes every message, handled or not, on to the
    ''' base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim nCount, nPointIndex As Integer
        Dim seArr As SelectedElement

        ' Take care of point id selected.
        If m.Msg = 1027 Then
            ' lParam must carry a SelectedElement (see SendMessage), or reading it back fails.
            seArr = CType(SelectedElementOf(m), SelectedElement)
            ' Each element updates the status bar and selector text; with several elements the
            ' last one wins. Index 0 takes the "Select Point" branch, the same as unknown names.
            For nCount = 0 To seArr.Count - 1
                nPointIndex = FindPointIndex(seArr.Name(nCount))
                If nPointIndex > 0 Then
                    View.StatusBar1.Items(0).Text = "Accept/Reject:"
                    View.StatusBar1.Items(1).Text = "Point # " & gsXYZName(nPointIndex)
                    View.StatusBar1.Items(2).Text = "Feature =" & gsXYZFE(nPointIndex)
                    UsrctlSelectPointID1.txtPointID.Text = gsXYZName(nPointIndex)
                Else
                    View.StatusBar1.Items(0).Text = "Select Point"
                    View.StatusBar1.Items(1).Text = ""
                    View.StatusBar1.Items(2).Text = ""
                    UsrctlSelectPointID1.txtPointID.Text = ""
                End If
            Next nCount

        ElseIf m.Msg = 1025 Then
            seArr = CType(SelectedElementOf(m), SelectedElement)
            ' Each valid selected point is placed through AddInsertPoint in element order. With
            ' Add or Insert the mode is cleared after the first point, so later points see an
            ' empty mode and are dropped.
            For nCount = 0 To seArr.Count - 1
                nPointIndex = FindPointIndex(seArr.Name(nCount))
                If nPointIndex > 0 Then
                    AddInsertPoint(gsXYZName(nPointIndex))
                End If
            Next nCount

        ElseIf m.Msg = 1028 Then
            ' Clears the selector and status bar and removes all highlights in the view.
            View.StatusBar1.Items(0).Text = "Select Point"
            UsrctlSelectPointID1.txtPointID.Text = ""
            View.ClearStatusBar()
            View.UnhighlightAll()
        End If

        MyBase.WndProc(m)

    End Sub

End Class
