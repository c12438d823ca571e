' Lets the user choose which points, chains or point names are displayed: all of them, those
' listed in a number box, those with one feature code, or (for point names only) a point picked in
' the view. SelDisplayApply writes flags into the shared display arrays gsXYZDisplay and
' OBSDisplay and then calls ReDraw. For a graphic pick, WndProc must first store the picked point
' in gnCurXYZIndex before Apply reads it. The last element type and option are saved on close and
' restored on load.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmSelDisplay

	''' <summary>
	''' Selected index of cboElemType, saved in FormClosed and restored in Load.
	''' </summary>
	Dim nLastElemType As Short
	''' <summary>
	''' 1 to 4 for rbAll, rbByNum, rbByFeature and rbByGraphic; the default 0 matches none, so Load
	''' leaves rbAll checked.
	''' </summary>
	Dim nLastOption As Short

	Private Sub btnApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnApply.Click
		SelDisplayApply()
	End Sub

	Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
		CType(View.tbrTool.Items.Item("SelDisplay"), System.Windows.Forms.ToolStripButton).Checked = False
		Me.Close()
	End Sub

	Private Sub cboElemType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboElemType.SelectedIndexChanged
		' Branches on the exact item text, so any other text leaves the labels and feature list
		' unchanged.
		If cboElemType.Text = "Points" Then
			View.DeactivateSelect()
			Me.rbAll.Text = "All Points"
			Me.rbByNum.Text = "By Point Number(s):"
			' rbByGraphic is about to be hidden, so the choice moves to rbAll rather than leaving
			' a hidden option selected.
			If Me.rbByGraphic.Checked Then
				rbAll.Checked = True
			End If

			Me.rbByGraphic.Visible = False
			Me.chkDisplayPointNames.Visible = True
			' LoadFeatureCombo gets 1 for Points and Point Names and 2 for Chains.
			Call LoadFeatureCombo(Me, Me.cmbFeature, 1)
		ElseIf cboElemType.Text = "Chains" Then 
			View.DeactivateSelect()
			Me.rbAll.Text = "All Chains"
			Me.rbByNum.Text = "By Chain Number(s):"
			If Me.rbByGraphic.Checked Then
				rbAll.Checked = True
			End If

			Me.rbByGraphic.Visible = False
			Me.chkDisplayPointNames.Visible = False
			Call LoadFeatureCombo(Me, Me.cmbFeature, 2)
		ElseIf cboElemType.Text = "Point Names" Then 
			' Only this element type shows rbByGraphic, and it leaves any active view selection
			' running.
			Me.rbAll.Text = "All Point Names"
			Me.rbByNum.Text = "By Point Number(s):"
			Me.rbByGraphic.Visible = True
			Me.chkDisplayPointNames.Visible = False
			Call LoadFeatureCombo(Me, Me.cmbFeature, 1)
		End If
	End Sub


	Private Sub frmSelDisplay_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' When the index changes this raises SelectedIndexChanged, which sets the option labels
		' before the saved option is restored.
		cboElemType.SelectedIndex = nLastElemType
		gnCurXYZIndex = 0
		' Checking rbAll first runs its handler, which disables both inputs; a saved option 2 to 4
		' then overrides it through its own handler.
		rbAll.Checked = True

		If nLastOption = 1 Then
			rbAll.Checked = True
		ElseIf nLastOption = 2 Then 
			rbByNum.Checked = True
		ElseIf nLastOption = 3 Then 
			rbByFeature.Checked = True
		ElseIf nLastOption = 4 Then 
			rbByGraphic.Checked = True
		End If

	End Sub

	Private Sub frmSelDisplay_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		nLastElemType = cboElemType.SelectedIndex

		If Me.rbAll.Checked = True Then
			nLastOption = 1
		ElseIf rbByNum.Checked = True Then 
			nLastOption = 2
		ElseIf rbByFeature.Checked = True Then 
			nLastOption = 3
		ElseIf rbByGraphic.Checked = True Then 
			nLastOption = 4
		End If

		' Runs however the form closes, so the toolbar button, status bar and view selection are
		' reset in every case.
		CType(View.tbrTool.Items.Item("SelDisplay"), System.Windows.Forms.ToolStripButton).Checked = False
		View.ClearStatusBar()
		View.DeactivateSelect()
	End Sub

	Private Sub rbAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbAll.CheckedChanged
		' CheckedChanged fires both for the button losing the check and the one gaining it, so
		' only the newly checked one acts; eventSender is late-bound under Option Strict Off.
		If eventSender.Checked Then
			View.DeactivateSelect()
			txtNums.Enabled = False
			cmbFeature.Enabled = False
			View.ClearStatusBar()
		End If
	End Sub

	Private Sub rbByNum_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbByNum.CheckedChanged
		If eventSender.Checked Then
			View.DeactivateSelect()
			cmbFeature.Enabled = False
			txtNums.Enabled = True
			' Focus is set only when the form is visible, since these handlers also run from Load
			' before the form is shown.
			If Me.Visible Then
				txtNums.Focus()
			End If
			View.ClearStatusBar()
		End If
	End Sub

	Private Sub rbByFeature_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbByFeature.CheckedChanged
		If eventSender.Checked Then
			View.DeactivateSelect()
			txtNums.Enabled = False
			cmbFeature.Enabled = True
			If Me.Visible Then
				cmbFeature.Focus()
			End If
			View.ClearStatusBar()
		End If
	End Sub

	Private Sub rbByGraphic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbByGraphic.CheckedChanged
		If eventSender.Checked Then
			txtNums.Enabled = False
			cmbFeature.Enabled = False
			' Clears any earlier pick so a new one must be made.
			gnCurXYZIndex = 0

			View.ClearStatusBar()
			View.StatusBar1.Items.Item(0).Text = "Select Point to Label"

			' Starts point selection in the view with this form passed in; WndProc below reads the
			' selected elements from the messages it receives.
			View.ActivateSelect(SelectionGroup.Points, Action.macro, Me, False)
		End If
	End Sub

	''' <summary>
	''' All writes flags directly, By number and By feature pass text to the Set...DisplayStatus
	''' routines with a flag that is True for feature mode, and By graphic flags the single picked
	''' point.
	''' </summary>
	Public Sub SelDisplayApply()
		Dim i As Integer
		Dim n As Integer
		Dim strFeat4 As String
		
		If Me.rbAll.Checked Then
			If cboElemType.Text = "Points" Then
				' Entries below zero are never changed. Plan view overwrites a flag, while profile
				' view ORs in bits so existing bits stay; for example, nActiveWindow = 2 ORs
				' nDisplayStatus(1), plus nDisplayStatus(5) when names are shown.
				For i = 1 To nXYZ
					If gDisplayViewMode = ViewMode.SinglePlan Then
						If Me.chkDisplayPointNames.CheckState Then
							If gsXYZDisplay(i) >= 0 Then
								gsXYZDisplay(i) = 255
							End If
						Else
							If gsXYZDisplay(i) >= 0 Then
								gsXYZDisplay(i) = 15
							End If
						End If
					Else 'Profile View
						If Me.chkDisplayPointNames.CheckState Then
							If gsXYZDisplay(i) >= 0 Then
								gsXYZDisplay(i) = gsXYZDisplay(i) Or nDisplayStatus(nActiveWindow - 1) Or nDisplayStatus(nActiveWindow + 3)
							End If
						Else
							If gsXYZDisplay(i) >= 0 Then
								gsXYZDisplay(i) = gsXYZDisplay(i) Or nDisplayStatus(nActiveWindow - 1)
							End If
						End If
					End If
				Next
			ElseIf cboElemType.Text = "Chains" Then 
				For i = 1 To total_obs_segments
					If gDisplayViewMode = ViewMode.SinglePlan Then
						If OBSDisplay(i) >= 0 Then
							OBSDisplay(i) = 15
						End If
					Else
						If OBSDisplay(i) >= 0 Then
							OBSDisplay(i) = OBSDisplay(i) Or nDisplayStatus(nActiveWindow - 1)
						End If
					End If
				Next
			ElseIf cboElemType.Text = "Point Names" Then 

				' Uses > 0, so unlike Points, entries equal to 0 are also skipped.
				For i = 1 To nXYZ
					If gDisplayViewMode = ViewMode.SinglePlan Then
						If gsXYZDisplay(i) > 0 Then
							gsXYZDisplay(i) = 255
						End If
					Else 'Profile View
						If gsXYZDisplay(i) > 0 Then
							gsXYZDisplay(i) = gsXYZDisplay(i) Or nDisplayStatus(nActiveWindow - 1) Or nDisplayStatus(nActiveWindow + 3)
						End If
					End If
				Next
			End If
		Else
			If Me.rbByNum.Checked Then
				If cboElemType.Text = "Points" Then
					SetPointDisplayStatus(True, CBool(Me.chkDisplayPointNames.CheckState), Me.txtNums.Text, False)
				ElseIf cboElemType.Text = "Chains" Then 
					SetChainDisplayStatus(True, Me.txtNums.Text, False, False)
				ElseIf cboElemType.Text = "Point Names" Then 
					SetPointNameDisplayStatus(True, Me.txtNums.Text, False)
				End If
			ElseIf Me.rbByFeature.Checked Then 
				
				' The feature code is the text before the first space, e.g. "AB12 Kerb" gives
				' "AB12". With no space, or no selection, InStr returns 0 and Apply exits without
				' redrawing.
				n = InStr(1, cmbFeature.SelectedItem, " ")
				If n = 0 Then Exit Sub
				strFeat4 = Mid(cmbFeature.SelectedItem, 1, n - 1)
				
				If cboElemType.Text = "Points" Then
					SetPointDisplayStatus(True, CBool(Me.chkDisplayPointNames.CheckState), strFeat4, True)
				ElseIf cboElemType.Text = "Chains" Then 
					SetChainDisplayStatus(True, strFeat4, True, False)
				ElseIf cboElemType.Text = "Point Names" Then 
					SetPointNameDisplayStatus(True, strFeat4, True)
				End If
			ElseIf Me.rbByGraphic.Checked Then 
				' Only Point Names supports a graphic pick; the other types change nothing but
				' still redraw.
				If cboElemType.Text = "Point Names" Then
					
					If gDisplayViewMode = ViewMode.SinglePlan Then
						gsXYZDisplay(gnCurXYZIndex) = 255
					Else
						gsXYZDisplay(gnCurXYZIndex) = gsXYZDisplay(gnCurXYZIndex) Or nDisplayStatus(nActiveWindow - 1) Or nDisplayStatus(nActiveWindow + 3)
					End If
				End If
			Else
				MsgBox("invalid case")
			End If
		End If
		
		ReDraw(0)
	End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' 1027 shows each selected element in the status bar, 1025 applies the display for each
        ' one found, and 1028 resets the status bar; the base call always runs, so other messages
        ' are handled as usual.
        If m.Msg = 1027 Then

            Dim i, nPointIndex As Integer
            Dim pSelectedElement As SelectedElement

            pSelectedElement = SelectedElementOf(m)

            For i = 0 To pSelectedElement.Count - 1
                nPointIndex = FindPointIndex(pSelectedElement.Name(i))

                ' A result above 0 means the name was found; on a miss, gnCurXYZIndex keeps its
                ' earlier value.
                If nPointIndex > 0 Then
                    View.StatusBar1.Items.Item(0).Text = "Accept/Apply to Label:"
                    View.StatusBar1.Items.Item(1).Text = "Point # " & gsXYZName(nPointIndex)
                    View.StatusBar1.Items.Item(2).Text = "Feature =" & gsXYZFE(nPointIndex)
                    gnCurXYZIndex = nPointIndex
                Else
                    View.StatusBar1.Items.Item(0).Text = "Select Point to Label"
                    View.StatusBar1.Items.Item(1).Text = ""
                    View.StatusBar1.Items.Item(2).Text = ""
                End If
            Next
        ElseIf m.Msg = 1025 Then
            Dim i As Integer
            Dim pSelectedElement As SelectedElement

            pSelectedElement = SelectedElementOf(m)

            For i = 0 To pSelectedElement.Count - 1
                ' Each found element is applied on its own, so several picked points are each
                ' labelled.
                gnCurXYZIndex = FindPointIndex(pSelectedElement.Name(i))
                If gnCurXYZIndex > 0 Then
                    SelDisplayApply()
                End If
            Next
        ElseIf m.Msg = 1028 Then
            View.StatusBar1.Items.Item(0).Text = "Select Point to Label"
            View.StatusBar1.Items.Item(1).Text = ""
            View.StatusBar1.Items.Item(2).Text = ""
        End If
        MyBase.WndProc(m)
    End Sub

    Private Sub txtNums_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNums.KeyPress
       ' Uppercases typed letters so the number text reaches the Set... routines in upper case;
       ' pasted text is not changed.
       If Char.IsLetter(e.KeyChar) Then
            'Convert each letter to uppercase.  
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub
End Class
