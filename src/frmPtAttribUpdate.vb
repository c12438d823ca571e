' A point attribute editor: the user types or picks points, ticks which attributes to change, and
' Apply writes the new feature code, GM code, class tag and extra tags into the global XYZ arrays
' for every listed point. Selection messages from the views arrive in WndProc, which gathers
' picked names in sPntList and then appends them to the point text box. Text and focus handlers
' enable the attribute check boxes, and each check box enables its own combo and the Apply button.
' bChanged records unapplied edits so that both close paths can offer to save. sOtherTags holds
' the tag editor's result until Apply uses it or InitializeDialog erases it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmPtAttribUpdate
	Inherits System.Windows.Forms.Form

    Dim nprevIndex As Integer
    ''' <summary>
    ''' While True, both combo handlers return at once without marking the form as changed.
    ''' </summary>
    Dim IsInitializing As Boolean
    ''' <summary>
    ''' Set by a combo change while point text is present, or by message 1026. Cleared after Apply,
    ''' Reset and leaving the text box. The close paths prompt to save only when it is set and the
    ''' point text is not blank.
    ''' </summary>
    Dim bChanged As Boolean
    ''' <summary>
    ''' Comma-separated point names built up by message 1027. Message 1025 moves them into the text
    ''' box, and messages 1025 and 1028 clear them.
    ''' </summary>
    Dim sPntList As String
    ''' <summary>
    ''' Entries are "NAME:value" strings from the tag editor, split on "~". A blank entry is skipped
    ''' in Apply, and Nothing means there are no tags to write.
    ''' </summary>
    Dim sOtherTags() As String 'Global XYZ point tags
    ''' <summary>
    ''' Sent as the last parameter of message 1044 to the caller when the form closes.
    ''' </summary>
    Private nTbNdx As Integer
    ''' <summary>
    ''' The form told about this form's closing, through its window handle.
    ''' </summary>
    Private frmMyCaller As Form

    Public Property myCaller() As Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property

    Public Property TbNdx() As Integer
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal value As Integer)
            nTbNdx = value
        End Set
    End Property

    Private Sub frmAttribUpdate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' "NONE" is put at index 0 after loading so that index 0 can mean "clear the feature code"
        ' in Apply. InitializeDialog's SelectedIndex = 0 also depends on this entry being there.
        LoadFeatureCombo(Me, cmbFeature, 1)
        cmbFeature.Items.Insert(0, "NONE")
        btnApply.Enabled = False
        cmbFeature.Enabled = False
        cmbGMCode.Enabled = False
        View.ActivateSelect(1, 1, Me, False)
        View.ClearStatusBar()
        View.StatusBar1.Items.Item(0).Text = "Enter/Select Points"
        InitializeDialog()
        bChanged = False
    End Sub

    Private Sub frmAttribUpdate_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim nRet As Integer
        ' The form is already closing here, so the prompt offers only Yes or No. A Yes runs the
        ' normal Apply path on the current selection.
        If bChanged And Trim(txtPointNumber.Text) <> "" Then
            'If in the process of a NON-Applied change and form is closed
            'then automatically execute Apply button click event.
            bChanged = False
            nRet = MsgBox("Changes were made to the point would you like to save?", MsgBoxStyle.YesNo)
            If nRet = MsgBoxResult.Yes Then 'Yes
                btnApply_Click(btnApply, New System.EventArgs())
            End If
        End If
        ' The caller is notified only while it still exists and has not been disposed.
        If Not frmMyCaller Is Nothing Then
            If Not frmMyCaller.IsDisposed Then
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        ' Selection and digitize modes are turned off so the views stop routing picks to a form
        ' that is going away.
        gnCurXYZIndex = 0
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.UnhighlightAll()
        View.ClearStatusBar()
    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.UnhighlightAll()
        InitializeDialog()
        bChanged = False
    End Sub
	
	Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Dim nRet As Integer
        ' Cancel keeps the form open with the pending edits. No discards them and closes.
        If bChanged And Trim(txtPointNumber.Text) <> "" Then
            nRet = MsgBox("Changes were made to the point would you like to save?", MsgBoxStyle.YesNoCancel)
            If nRet = MsgBoxResult.Yes Then
                btnApply_Click(btnApply, New System.EventArgs())
            ElseIf nRet = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If
        bChanged = False
        Me.Close()
    End Sub

    Private Sub btnApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnApply.Click
        Dim m As Integer
        Dim nXYZIndex As Integer
        Dim change As Boolean
        Dim bAnyChange As Boolean
        Dim dfN As Double
        Dim dfE As Double
        Dim dfZ As Double
        Dim sFeatureCode As String
        Dim sGMCode As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim p As Integer
        Dim q As Integer
        Dim TagLen As Integer
        Dim nOtherTagIndex As Integer
        Dim nClassTagIndex As Integer
        Dim bFound As Boolean
        Dim sTagName As String
        Dim sTagValue As String
        Dim TagSplit() As String
        Dim sCode As String = ""
        ' FormatElementList normalises the typed list into sCode, which is then split on commas.
        ' Any element whose name FindPointIndex does not resolve (index 0 or less) is skipped
        ' without a message.
        FormatElementList(txtPointNumber.Text, sCode) 'Remove the Excess Spaces
        Dim sNewPntList() As String = VB.Split(sCode, ",", -1)
        For m = 0 To UBound(sNewPntList)
            Dim sPntName As String = Trim(sNewPntList(m))
            nXYZIndex = FindPointIndex(sPntName)
            If nXYZIndex > 0 Then
                change = False
                ' An undo entry is recorded for every resolved point before any field is touched,
                ' even when nothing turns out to change.
                AddCommandToUndo("AttribUpdate", nXYZIndex)
                ' The coordinates are only read here so they can be passed back unchanged to
                ' UpdatePointAttributes.
                dfN = gfXYZNorthing(nXYZIndex)
                dfE = gfXYZEasting(nXYZIndex)
                dfZ = gfXYZElevation(nXYZIndex)
                sFeatureCode = gsXYZFE(nXYZIndex)
                sGMCode = gsXYZGM(nXYZIndex)
                If chkFeatCode.Checked = True Then
                    ' Index 0 is the "NONE" entry, which clears the code. Otherwise the code is
                    ' the text before the first space, so an item "EP Edge of pavement" gives
                    ' "EP".
                    If cmbFeature.SelectedIndex <= 0 Then
                        sFeatureCode = ""
                    Else
                        sFeatureCode = Mid(cmbFeature.SelectedItem.ToString, 1, InStr(1, cmbFeature.SelectedItem.ToString, " ") - 1)
                    End If
                    If gsXYZFE(nXYZIndex) <> sFeatureCode Then
                        gsXYZFE(nXYZIndex) = sFeatureCode
                        change = True
                    End If
                End If
                If chkGMCode.Checked = True Then
                    ' Only the first character of the GM combo item is stored. For example, an
                    ' item "X - text" yields "X".
                    sGMCode = Mid(CStr(cmbGMCode.SelectedItem), 1, 1)
                    If gsXYZGM(nXYZIndex) <> sGMCode Then
                        gsXYZGM(nXYZIndex) = sGMCode
                        change = True
                    End If
                End If
                If chkClassTag.Checked = True Then
                    ' The class tag is "CL:" followed by exactly one character inside the point's
                    ' tag string gsXYZPD. A blank selection or "BLANK" is written as a single
                    ' space.
                    nClassTagIndex = InStr(gsXYZPD(nXYZIndex), "CL:")
                    TagLen = Len(gsXYZPD(nXYZIndex))
                    sTagValue = cmbClassTag.SelectedItem.ToString
                    If sTagValue.Length <= 0 Or UCase(sTagValue) = "BLANK" Then
                        sTagValue = " "
                    End If
                    If nClassTagIndex > 0 Then
                        ' If a CL tag already exists, only the one character after "CL:" is
                        ' overwritten in place, so "CL:A~XX:1" becomes "CL:B~XX:1". The point is
                        ' flagged as changed even when the value is the same.
                        Mid$(gsXYZPD(nXYZIndex), nClassTagIndex + 3, 1) = sTagValue
                        change = True
                    ElseIf TagLen > 0 And Mid(gsXYZPD(nXYZIndex), 1, 1) <> "~" Then
                        gsXYZPD(nXYZIndex) = "CL:" & sTagValue & "~" & gsXYZPD(nXYZIndex)
                        change = True
                    Else
                        gsXYZPD(nXYZIndex) = "CL:" & sTagValue & gsXYZPD(nXYZIndex)
                        change = True
                    End If
                End If
                If chkOtherTags.Checked = True Then
                    ' The tag string is uppercased before it is split, so rebuilding it below
                    ' leaves every tag segment in upper case.
                    TagSplit = Split(UCase(gsXYZPD(nXYZIndex)), "~")
                    If TagSplit Is Nothing Then
                        ReDim Preserve TagSplit(0)
                        TagSplit(0) = ""
                    End If
                    bFound = False
                    sTagName = ""
                    sTagValue = ""
                    If Not sOtherTags Is Nothing Then
                        For p = UBound(sOtherTags) To 0 Step -1 'Go thru the tags from BOTTOM to top
                            bFound = False
                            l = 1
                            If Trim(sOtherTags(p)) = "" Then Continue For
                            ' The name keeps its colon, so "XX: 12" gives the name "XX:" and the
                            ' value "12". Those two are later joined back into the stored segment
                            ' "XX:12".
                            k = InStr(sOtherTags(p), ":")
                            sTagName = UCase(Trim(Mid(sOtherTags(p), l, k)))
                            j = k + 1
                            q = sOtherTags(p).Length
                            sTagValue = Trim(Mid(sOtherTags(p), j, q))
                            For i = 0 To UBound(TagSplit)
                                ' The match is a substring test, so the first segment containing
                                ' the name anywhere is replaced as a whole. "CM:" tags are never
                                ' replaced, and each one is always added as a new segment.
                                nOtherTagIndex = InStr(TagSplit(i), sTagName)

                                If nOtherTagIndex > 0 And sTagName <> "CM:" Then
                                    TagSplit(i) = sTagName & sTagValue
                                    bFound = True
                                    change = True
                                    Exit For
                                End If
                            Next i
                            ' New tags are inserted at position 0. Because p runs backwards,
                            ' editor tags [A:1, B:2] that are both new end up as "A:1~B:2~..." and
                            ' keep the editor's order at the front.
                            If bFound = False Then 'New TAG entry add to TOP
                                TagLen = UBound(TagSplit)
                                ReDim Preserve TagSplit(TagLen + 1)
                                For q = TagLen + 1 To 1 Step -1
                                    TagSplit(q) = TagSplit(q - 1)
                                Next q
                                TagSplit(0) = sTagName & sTagValue
                                change = True
                            End If
                        Next p
                    End If
                    ' The segments are joined back with "~" separators and no trailing separator.
                    gsXYZPD(nXYZIndex) = ""
                    For i = 0 To UBound(TagSplit)
                        gsXYZPD(nXYZIndex) = gsXYZPD(nXYZIndex) & TagSplit(i)
                        If i < UBound(TagSplit) Then
                            gsXYZPD(nXYZIndex) = gsXYZPD(nXYZIndex) & "~"
                        End If
                    Next i
                End If
                If change Then
                    bAnyChange = True
                    ' Only points that actually changed are saved, with their original
                    ' coordinates. A failure just shows a message, and the loop goes on to the
                    ' next point.
                    If Not UpdatePointAttributes(sPntName, sFeatureCode, dfN, dfE, dfZ, sGMCode) Then
                        MsgBox("Error Updating the Point Attributes")
                    End If
                    ' Each Apply that changes a point adds another CM segment to its tags. This
                    ' happens after UpdatePointAttributes, so the saved call does not see it.
                    gsXYZPD(nXYZIndex) = gsXYZPD(nXYZIndex) & "~CM:COGO ATTRIBUTE UPDATED POINT"
                End If
            End If
        Next m
        View.DeactivateSelect()
        View.UnhighlightAll()
        ' The views are redrawn once after all points are processed, not once per point.
        ReDraw(0)
        If bAnyChange Then
            sTagValue = "Updated Points: " & txtPointNumber.Text
            sTagValue = sTagValue & "  " & vbTab & vbNewLine
            sTagValue = sTagValue & "With Attributes: "
            If chkFeatCode.Checked Then sTagValue = sTagValue & "Feature Code, "
            If chkGMCode.Checked Then sTagValue = sTagValue & "GM Code, "
            If chkClassTag.Checked Then sTagValue = sTagValue & "Class Tag, "
            If chkOtherTags.Checked Then sTagValue = sTagValue & "Other Tags, "
            ' The trailing ", " is cut off. At least one item is always listed, because bAnyChange
            ' is set only when a point changed under a checked box.
            sTagValue = Mid(sTagValue, 1, Len(sTagValue) - 2)
            sTagValue = sTagValue & "  " & vbTab
            MsgBox(sTagValue)
        End If
        InitializeDialog()
        bChanged = False
        ' Both files are marked for saving whether or not anything changed.
        gbSaveXYZFile = True
        gbSaveOBSFile = True
    End Sub

    Private Sub InitializeDialog()
        ' The text is cleared before the combos are reset, so their SelectedIndexChanged handlers
        ' see empty text and do not set bChanged. Clearing the check boxes fires their handlers,
        ' which disable Apply when a checked box is cleared.
        txtPointNumber.Text = ""
        ' Erase leaves sOtherTags as Nothing, so Apply then writes no other tags.
        Erase sOtherTags
        chkFeatCode.Checked = False
        chkGMCode.Checked = False
        chkClassTag.Checked = False
        chkOtherTags.Checked = False
        chkFeatCode.Enabled = False
        chkGMCode.Enabled = False
        chkClassTag.Enabled = False
        chkOtherTags.Enabled = False
        cmbFeature.SelectedIndex = 0
        cmbFeature.Enabled = False
        cmbGMCode.SelectedIndex = 0
        cmbGMCode.Enabled = False
        cmbClassTag.SelectedIndex = 0
        cmbClassTag.Enabled = False
        cmdEditTags.Enabled = False
        txtPointNumber.Focus()
        txtPointNumber.Refresh()
        View.ClearStatusBar()
        View.StatusBar1.Items.Item(0).Text = "Enter/Select Points"
    End Sub
	
	Private Sub cmbFeature_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFeature.SelectedIndexChanged
		If IsInitializing Then Exit Sub
		' A combo change counts as an unapplied edit only while point text is present.
		If VB.Len(txtPointNumber.Text) > 0 Then
			bChanged = True
		End If
	End Sub
	
	Private Sub cmbGMCode_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbGMCode.SelectedIndexChanged
		If IsInitializing Then Exit Sub
		If VB.Len(txtPointNumber.Text) > 0 Then
			bChanged = True
		End If
	End Sub
	
    Private Sub cmdEditTags_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditTags.Click
        Dim TagFrm As New frmEditTags
        Dim i As Integer
        Dim rtn As Integer
        TagFrm.TagType = "Point"
        TagFrm.TagIndex = 0
        TagFrm.TagElem = "Selected Points"
        ' The current tags are passed in with "~" after each one, for example "A:1~B:2~". This can
        ' leave an empty last entry when the result is split again, and Apply skips such entries.
        TagFrm.TagValue = "" 'Blank out the Tag values
        If Not sOtherTags Is Nothing Then
            For i = 0 To UBound(sOtherTags)
                TagFrm.TagValue = TagFrm.TagValue & sOtherTags(i) & "~"
            Next
        End If
        rtn = TagFrm.ShowDialog
        ' The stored tags are replaced only on OK, so cancelling the editor keeps the previous
        ' set.
        If rtn = vbOK Then
            sOtherTags = Split(TagFrm.TagValue, "~")
        End If
        TagFrm.Dispose()
    End Sub

    Private Sub txtPointNumber_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPointNumber.Enter
        ' Enter and GotFocus both re-arm view selection so that picks made in the drawing windows
        ' come back to this form.
        View.ActivateSelect(1, 1, Me, False)
    End Sub

    Private Sub txtPointNumber_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPointNumber.GotFocus
        View.ActivateSelect(1, 1, Me, False)
    End Sub

    Private Sub txtPointNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPointNumber.KeyPress
        ' Typed letters are forced to upper case before they reach the text, so the exact name
        ' comparison in Leave sees the upper-case form.
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

	Private Sub txtPointNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPointNumber.Leave
        Dim i As Integer
        Dim m As Integer
        Dim bFound As Boolean
        ' The check boxes are enabled for any non-empty text, even if no point matches it.
        If txtPointNumber.Text.Length > 0 Then
            chkFeatCode.Enabled = True
            chkGMCode.Enabled = True
            chkClassTag.Enabled = True
            chkOtherTags.Enabled = True
        End If
        bChanged = False
        bFound = False
        Dim jj As Integer
        ' The whole trimmed text is compared exactly against names 1 to nXYZ, or 1 to projXYZ when
        ' either override count is non-zero. A list such as "1,2" therefore never matches and
        ' takes the not-found branch.
        jj = CInt(nXYZ)
        If numprojover <> 0 Or numasciiover <> 0 Then
            jj = projXYZ
        End If
        For m = 1 To jj
            If Trim(txtPointNumber.Text) = gsXYZName(m) Then
                bFound = True
                Exit For
            End If
        Next m
        If bFound = False Then
            cmdEditTags.Enabled = False
            btnApply.Enabled = False
            cmbFeature.Enabled = False
            cmbGMCode.Enabled = False
            cmbFeature.SelectedIndex = 0
            cmbGMCode.SelectedIndex = 0
        Else
            ' A matched point that is hidden is first made visible. In view mode 0 it gets 255 and
            ' is drawn in every window; otherwise its state comes from two nDisplayStatus entries
            ' for the active window, and it is drawn only there.
            If gsXYZDisplay(m) = 0 Then
                If gDisplayViewMode = 0 Then
                    gsXYZDisplay(m) = 255
                    For i = 1 To View.MaxDrawWin
                        If View.Item(i) IsNot Nothing Then
                            DisplayXYZ(View.Item(i), i, m, gsXYZName(m), False, 0)
                            View.Item(i).CWBPaint()
                        End If
                    Next i
                Else
                    gsXYZDisplay(m) = nDisplayStatus(nActiveWindow - 1) And nDisplayStatus(nActiveWindow + 3)
                    If View.Item(nActiveWindow) IsNot Nothing Then
                        DisplayXYZ(View.Item(nActiveWindow), nActiveWindow, m, gsXYZName(m), False, 0)
                        View.Item(nActiveWindow).CWBPaint()
                    End If
                End If
            End If

            ' The point is highlighted in every open window, and the last argument is True only
            ' for the active window.
            For i = 1 To View.MaxDrawWin
                If View.Item(i) IsNot Nothing Then
                    If (i = nActiveWindow) Then
                        View.Item(i).CWBHighlightByName(gsXYZName(m), 1, True)
                    Else
                        View.Item(i).CWBHighlightByName(gsXYZName(m), 1, False)
                    End If
                End If
            Next i
        End If
        gnCurXYZIndex = 0
        bChanged = False
        View.DeactivateSelect()
    End Sub
	
	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		Dim i As Integer
		Dim nAcceptCount As Integer
		Dim Sele As SelectedElement
		' Message 1027 rebuilds sPntList from the selection. nAcceptCount starts at zero for each
		' message, so the first name replaces any earlier list. For names 5, 6 and 7, the list
		' becomes "5,6,7" and the status bar reads "Number of Points 3".
		If m.Msg = 1027 Then
			Dim tmpObject As Object = SelectedElementOf(m)
			Dim tmpVar As SelectedElement
			If tmpObject Is Nothing Then
				tmpVar = Nothing
			Else
				tmpVar = CType(tmpObject, SelectedElement)
			End If
			Sele = tmpVar
			For i = 0 To Sele.Count - 1
				nAcceptCount = nAcceptCount + 1
                View.StatusBar1.Items.Item(0).Text = "Accept/Reject:"
				If nAcceptCount > 1 Then
                    View.StatusBar1.Items.Item(1).Text = "Number of Points " & Format(nAcceptCount, "")
                Else
                    View.StatusBar1.Items.Item(1).Text = "Point " & Sele.Name(i)
                End If
                If nAcceptCount > 1 Then
                    sPntList = sPntList & ","
                    sPntList = sPntList & Sele.Name(i)
                Else
                    sPntList = Sele.Name(i)
                End If
            Next i
        ElseIf m.Msg = 1025 Then
            ' Message 1025 appends the gathered list with a comma, so existing text "1" and the
            ' list "5,6" give "1,5,6". This fires TextChanged, which re-evaluates the check boxes.
            If txtPointNumber.Text.Length <= 0 Then
                txtPointNumber.Text = sPntList
            Else
                txtPointNumber.Text = txtPointNumber.Text & "," & sPntList
            End If
            sPntList = ""
        ElseIf m.Msg = 1026 Then
            Dim tmpObject As Object = SelectedElementOf(m)
            Dim tmpVar As SelectedElement
            If tmpObject Is Nothing Then
                tmpVar = Nothing
            Else
                tmpVar = CType(tmpObject, SelectedElement)
            End If
            Sele = tmpVar
            ' Message 1026 only marks the form as having an unapplied edit.
            bChanged = True
        ElseIf m.Msg = 1028 Then
            ' Message 1028 drops the pending list and restores the prompt. Every message, handled
            ' or not, is still passed on to the base class.
            sPntList = ""
            View.ClearStatusBar()
            View.StatusBar1.Items.Item(0).Text = "Enter/Select Points"
            View.UnhighlightAll()
        End If

        MyBase.WndProc(m)
    End Sub

    Private Sub chkFeatCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFeatCode.CheckedChanged
        ' Each box enables its own input and Apply. Unchecking disables that input, and Apply is
        ' disabled only when no box is left checked.
        If chkFeatCode.Checked Then
            cmbFeature.Enabled = True
            btnApply.Enabled = True
        Else
            cmbFeature.Enabled = False
            If chkFeatCode.Checked = False And chkGMCode.Checked = False And chkClassTag.Checked = False And chkOtherTags.Checked = False Then
                View.StatusBar1.Items.Item(0).Text = "Ent/Sel Pnts or Select Attribute"
                btnApply.Enabled = False
            End If
        End If
    End Sub

    Private Sub chkGMCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGMCode.CheckedChanged
        ' Same rule as the feature code box, but for the GM combo.
        If chkGMCode.Checked Then
            cmbGMCode.Enabled = True
            btnApply.Enabled = True
        Else
            cmbGMCode.Enabled = False
            If chkFeatCode.Checked = False And chkGMCode.Checked = False And chkClassTag.Checked = False And chkOtherTags.Checked = False Then
                View.StatusBar1.Items.Item(0).Text = "Ent/Sel Pnts or Select Attribute"
                btnApply.Enabled = False
            End If
        End If
    End Sub

    Private Sub chkClassTag_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClassTag.CheckedChanged
        ' Same rule as the feature code box, but for the class tag combo.
        If chkClassTag.Checked Then
            cmbClassTag.Enabled = True
            btnApply.Enabled = True
        Else
            cmbClassTag.Enabled = False
            If chkFeatCode.Checked = False And chkGMCode.Checked = False And chkClassTag.Checked = False And chkOtherTags.Checked = False Then
                View.StatusBar1.Items.Item(0).Text = "Ent/Sel Pnts or Select Attribute"
                btnApply.Enabled = False
            End If
        End If
    End Sub

    Private Sub chkOtherTags_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOtherTags.CheckedChanged
        ' For other tags, the box enables the tag editor button rather than a combo.
        If chkOtherTags.Checked Then
            cmdEditTags.Enabled = True
            btnApply.Enabled = True
        Else
            cmdEditTags.Enabled = False
            If chkFeatCode.Checked = False And chkGMCode.Checked = False And chkClassTag.Checked = False And chkOtherTags.Checked = False Then
                View.StatusBar1.Items.Item(0).Text = "Ent/Sel Pnts or Select Attribute"
                btnApply.Enabled = False
            End If
        End If
    End Sub

    Private Sub chkDTMElev_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This runs only the all-unchecked test, disabling Apply and resetting the prompt when no
        ' attribute box is checked.
        If chkFeatCode.Checked = False And chkGMCode.Checked = False And chkClassTag.Checked = False And chkOtherTags.Checked = False Then
            View.StatusBar1.Items.Item(0).Text = "Ent/Sel Pnts or Select Attribute"
            btnApply.Enabled = False
        End If
    End Sub

    Private Sub txtPointNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPointNumber.TextChanged
        Dim XYZIndex As Integer
        Dim sPntName As String = ""
        ' Text with no comma or dash, including empty text, disables all attribute controls here.
        ' Leave then re-enables the check boxes for non-empty text.
        If InStr(txtPointNumber.Text, ",") <= 0 And InStr(txtPointNumber.Text, "-") <= 0 Then
            View.ClearStatusBar()
            View.StatusBar1.Items.Item(0).Text = "Enter/Select Points"
            chkFeatCode.Enabled = False
            chkGMCode.Enabled = False
            chkClassTag.Enabled = False
            chkOtherTags.Enabled = False
            cmbFeature.Enabled = False
            cmbGMCode.Enabled = False
            cmbClassTag.Enabled = False
            cmdEditTags.Enabled = False
        Else
            ' Only the first name, before the first comma or dash, is checked. "12-15,20" and
            ' "12,15-20" both test "12".
            If InStr(txtPointNumber.Text, ",") > 0 Then
                sPntName = Mid(txtPointNumber.Text, 1, InStr(1, txtPointNumber.Text, ",") - 1)
                If InStr(sPntName, "-") > 0 Then
                    sPntName = Mid(sPntName, 1, InStr(1, sPntName, "-") - 1)
                End If
            ElseIf InStr(txtPointNumber.Text, "-") > 0 Then
                sPntName = Mid(txtPointNumber.Text, 1, InStr(1, txtPointNumber.Text, "-") - 1)
                If InStr(sPntName, ",") > 0 Then
                    sPntName = Mid(sPntName, 1, InStr(1, sPntName, ",") - 1)
                End If
            End If
            XYZIndex = FindPointIndex(sPntName)
            ' A resolved first name enables only the check boxes. The combos and the tag button
            ' stay disabled until their boxes are checked.
            If XYZIndex > 0 Then
                View.StatusBar1.Items.Item(0).Text = "Ent/Sel Pnts or Select Attribute"
                chkFeatCode.Enabled = True
                chkGMCode.Enabled = True
                chkClassTag.Enabled = True
                chkOtherTags.Enabled = True
            Else
                View.ClearStatusBar()
                View.StatusBar1.Items.Item(0).Text = "Enter/Select Points"
                chkFeatCode.Enabled = False
                chkGMCode.Enabled = False
                chkClassTag.Enabled = False
                chkOtherTags.Enabled = False
                cmbFeature.Enabled = False
                cmbGMCode.Enabled = False
                cmbClassTag.Enabled = False
                cmdEditTags.Enabled = False
            End If
        End If
    End Sub
End Class
