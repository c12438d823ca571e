' Lets the user hide points, chains, point names or chain annotation on the drawing: all of them,
' by number, by feature code, or one picked on screen. SelEraseApply does the work, clearing
' display flags itself for "all" and otherwise calling the shared Set…DisplayStatus routines with
' False, then redrawing. The element combo and radio buttons enable the matching input and switch
' View's selection mode on or off. WndProc takes View's selection messages and stores the picked
' index in gnCurXYZIndex, which SelEraseApply reads. FormClosed records the choices in two fields
' that Load restores.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Friend Class frmSelErase
    Inherits System.Windows.Forms.Form
	''' <summary>
	''' nLastElemType is the combo index; nLastOption is 1 to 4 for rbAll, rbByNum, rbByFeature and
	''' rbByGraphic, and 0 leaves the default rbAll.
	''' </summary>
	Dim nLastElemType, nLastOption As Short
	
	
	''' <summary>
	''' The Apply button always redraws.
	''' </summary>
	Private Sub btnApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnApply.Click
		SelEraseApply(True)
	End Sub
	
	''' <summary>
	''' The erase counterpart of frmSelDisplay.SelDisplayApply: clears the display flags of the
	''' chosen elements (all, by number, by feature or the picked one in gnCurXYZIndex) in every
	''' view (view mode 0) or only in the active one. For Chain Annotation the chains' .AGE files
	''' are deleted instead, as SetChainDisplayStatus does.
	''' </summary>
	Public Sub SelEraseApply(ByVal bRedraw As Boolean)
		Dim i As Integer
		Dim n As Integer
		Dim strFeat4 As String
		
		If Me.rbAll.Checked Then
			If cboElemType.Text = "Points" Then
				' Point arrays are indexed from 1 to nXYZ.
				For i = 1 To nXYZ
					' In SinglePlan mode the whole flag is zeroed, but negative values are left
					' untouched; otherwise only the active window's bits are cleared, e.g.
					' nActiveWindow = 2 clears nDisplayStatus(1) and nDisplayStatus(5).
					If gDisplayViewMode = ViewMode.SinglePlan Then
						If gsXYZDisplay(i) >= 0 Then gsXYZDisplay(i) = 0
					ElseIf gsXYZDisplay(i) >= 0 Then
						' The name bit goes with the point, as in SetPointDisplayStatus.
						gsXYZDisplay(i) = gsXYZDisplay(i) And Not (nDisplayStatus(nActiveWindow - 1) Or nDisplayStatus(nActiveWindow + 3))
					End If
				Next
			ElseIf cboElemType.Text = "Chains" Then 
				For i = 1 To total_obs_segments
					If gDisplayViewMode = ViewMode.SinglePlan Then
						' Chains test > 0, so zero and negative flags stay as they are, and only
						' the chain bit of the active window is cleared.
						If OBSDisplay(i) > 0 Then OBSDisplay(i) = 0
					ElseIf OBSDisplay(i) > 0 Then
						OBSDisplay(i) = OBSDisplay(i) And Not nDisplayStatus(nActiveWindow - 1)
					End If
				Next
			ElseIf cboElemType.Text = "Point Names" Then 
				For i = 1 To nXYZ
					If gDisplayViewMode = ViewMode.SinglePlan Then
						' Any flag of 1 or more is set to 15 rather than 0 as Points does.
						If gsXYZDisplay(i) >= 1 Then gsXYZDisplay(i) = 15
					ElseIf gsXYZDisplay(i) > 0 Then
						gsXYZDisplay(i) = gsXYZDisplay(i) And Not nDisplayStatus(nActiveWindow + 3)
					End If
				Next
			ElseIf cboElemType.Text = "Chain Annotation" Then 
				For i = 1 To total_obs_segments
					' The path is job path + trimmed chain tag + ".AGE"; only existing files are
					' deleted, and this branch ignores the view mode.
					If My.Computer.FileSystem.FileExists(gsJobPath & Trim(OBStag(i, 1)) & ".AGE") Then
						My.Computer.FileSystem.DeleteFile(gsJobPath & Trim(OBStag(i, 1)) & ".AGE")
					End If
				Next
			End If
		Else
			' Builds strFeat4, the selector passed on below: typed numbers, a feature code, or the
			' picked element's name or tag.
			If Me.rbByNum.Checked Then
				strFeat4 = Me.txtNums.Text
			ElseIf Me.rbByFeature.Checked Then 
				' The feature code is the text before the first space of the selected item.
				n = InStr(1, cmbFeature.SelectedItem, " ")
				' No space in the item, including no item at all, ends without erasing or
				' redrawing; e.g. "AB12 Fence" gives n = 5 and strFeat4 = "AB12".
				If n = 0 Then Exit Sub
				strFeat4 = Mid(cmbFeature.SelectedItem, 1, n - 1)
			ElseIf Me.rbByGraphic.Checked Then 
				' The picked element's index was kept in gnCurXYZIndex by WndProc.
				If cboElemType.Text = "Points" Or cboElemType.Text = "Point Names" Then
					strFeat4 = gsXYZName(gnCurXYZIndex)
				Else
					strFeat4 = OBStag(gnCurXYZIndex, 1)
				End If
			Else
				' Reached only when no radio button is checked.
				MsgBox("invalid case")
				Exit Sub
			End If
			If cboElemType.Text = "Points" Then
				' False means hide; the last flag tells the callee whether strFeat4 is a feature
				' code or a number selection, so a picked name or tag goes as a number selection.
				SetPointDisplayStatus(False, False, strFeat4, Me.rbByFeature.Checked)
			ElseIf cboElemType.Text = "Chains" Then 
				SetChainDisplayStatus(False, strFeat4, Me.rbByFeature.Checked, False)
			ElseIf cboElemType.Text = "Point Names" Then 
				SetPointNameDisplayStatus(False, strFeat4, Me.rbByFeature.Checked)
			ElseIf cboElemType.Text = "Chain Annotation" Then 
				' Chain Annotation shares the chain routine, with the final True selecting
				' annotation.
				SetChainDisplayStatus(False, strFeat4, Me.rbByFeature.Checked, True)
			End If
		End If
		
		If bRedraw Then ReDraw(0)
	End Sub
	
	Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click

		' FormClosed also unchecks this toolbar button, so it ends up unchecked on every close.
		CType(View.tbrTool.Items.Item("SelErase"), System.Windows.Forms.ToolStripButton).Checked = False
		Me.Close()
	End Sub
	
	''' <summary>
	''' Relabels the options, reloads the feature list (1 for points, 2 for chains) and, when
	''' picking is active, restarts selection for the new type: 1 for points, 50 for chains.
	''' </summary>
	Private Sub cboElemType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboElemType.SelectedIndexChanged
		View.ClearStatusBar()
		If cboElemType.Text = "Points" Then
			rbAll.Text = "All Points"
			rbByNum.Text = "By Point Number(s):"
			LoadFeatureCombo(Me, cmbFeature, 1)
			If rbByGraphic.Checked Then
				View.StatusBar1.Items(0).text = "Select Point to Erase"
				View.ActivateSelect(1, 1, Me, True)
			Else
				View.DeactivateSelect()
			End If
		ElseIf cboElemType.Text = "Chains" Then 
			rbAll.Text = "All Chains"
			rbByNum.Text = "By Chain Number(s):"
			LoadFeatureCombo(Me, cmbFeature, 2)
			If rbByGraphic.Checked Then
				View.StatusBar1.Items(0).text = "Select Chain to Erase"
				View.ActivateSelect(50, 1, Me, True)
			Else
				View.DeactivateSelect()
			End If
		ElseIf cboElemType.Text = "Point Names" Then 
			rbAll.Text = "All Point Names"
			rbByNum.Text = "By Point Number(s):"
			LoadFeatureCombo(Me, cmbFeature, 1)
			If rbByGraphic.Checked Then
				View.StatusBar1.Items(0).text = "Select Point to Erase"
				View.ActivateSelect(1, 1, Me, True)
			Else
				View.DeactivateSelect()
			End If
			
		ElseIf cboElemType.Text = "Chain Annotation" Then 
			rbAll.Text = "All Chains"
			rbByNum.Text = "By Chain Number(s):"
			LoadFeatureCombo(Me, cmbFeature, 2)
			If rbByGraphic.Checked Then
				View.StatusBar1.Items(0).text = "Select Chain to Erase"
				View.ActivateSelect(50, 1, Me, True)
			Else
				View.DeactivateSelect()
			End If
			
		End If
	End Sub
	
	Private Sub frmSelErase_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Setting SelectedIndex fires SelectedIndexChanged, which fills cmbFeature before an
		' option is restored.
		cboElemType.SelectedIndex = nLastElemType
		' Clears any index left from an earlier pick.
		gnCurXYZIndex = 0
		' rbAll is checked first so an nLastOption of 0 still leaves an option checked; each
		' Checked change runs the matching CheckedChanged handler.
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
	
	Private Sub frmSelErase_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		' Saved here and read back by frmSelErase_Load.
		nLastElemType = cboElemType.SelectedIndex
		If rbAll.Checked Then
			nLastOption = 1
		ElseIf rbByNum.Checked Then 
			nLastOption = 2
		ElseIf rbByFeature.Checked Then 
			nLastOption = 3
		ElseIf rbByGraphic.Checked Then 
			nLastOption = 4
		End If
		With View
			CType(.tbrTool.Items.Item("SelErase"), System.Windows.Forms.ToolStripButton).Checked = False
			.ClearStatusBar()
			' Leaves View out of select mode once the form is closed.
			.DeactivateSelect()
		End With
	End Sub
	
	Private Sub rbAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbAll.CheckedChanged
		' The handler runs on both check and uncheck; only the newly checked button acts.
		If eventSender.Checked Then
			View.DeactivateSelect()
			txtNums.Enabled = False
			cmbFeature.Enabled = False
			View.StatusBar1.Items(0).text = ""
			View.StatusBar1.Items(1).text = ""
			View.StatusBar1.Items(2).text = ""
		End If
	End Sub
	
	Private Sub rbByNum_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbByNum.CheckedChanged
		If eventSender.Checked Then
			View.DeactivateSelect()
			cmbFeature.Enabled = False
			txtNums.Enabled = True
			' Focus is skipped while the form is not yet visible, as during Load.
			If Me.Visible Then txtNums.Focus()
			View.StatusBar1.Items(0).text = ""
			View.StatusBar1.Items(1).text = ""
			View.StatusBar1.Items(2).text = ""
		End If
	End Sub
	
	Private Sub rbByFeature_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbByFeature.CheckedChanged
		If eventSender.Checked Then
			View.DeactivateSelect()
			txtNums.Enabled = False
			cmbFeature.Enabled = True
			If Me.Visible Then cmbFeature.Focus()
			View.StatusBar1.Items(0).text = ""
			View.StatusBar1.Items(1).text = ""
			View.StatusBar1.Items(2).text = ""
		End If
	End Sub
	
	Private Sub rbByGraphic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbByGraphic.CheckedChanged
		If eventSender.Checked Then
			txtNums.Enabled = False
			cmbFeature.Enabled = False
			' Chain types select with 50, point types with 1.
			If cboElemType.Text = "Chains" Or cboElemType.Text = "Chain Annotation" Then
				View.ClearStatusBar()
				View.StatusBar1.Items(0).text = "Select Chain to Erase"
				View.ActivateSelect(50, 1, Me, True)
			Else
				View.ClearStatusBar()
				View.StatusBar1.Items(0).text = "Select Point to Erase"
				View.ActivateSelect(1, 1, Me, False)
			End If
		End If
	End Sub
	
	Private Sub txtNums_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNums.KeyPress
		
		' Letters typed as point or chain numbers are turned into upper case.
		If System.Char.IsLetter(e.KeyChar) Then
			e.KeyChar = System.Char.ToUpper(e.KeyChar)
		End If
		
	End Sub
	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		Dim i, IndexFound As Integer
		Dim CurSel As SelectedElement
		
		' Message 1027 only previews: it shows the found element in the status bar and stores its
		' index without erasing.
		If m.Msg = 1027 Then
			
			' SelectedElementOf reads the sender's SelectedElement, which lParam carries only while
			' the sender's SendMessage runs.
			CurSel = SelectedElementOf(m)
			With CurSel
				' With several elements, the last found one decides the status bar and
				' gnCurXYZIndex.
				For i = 0 To .Count - 1
					If cboElemType.Text = "Points" Or cboElemType.Text = "Point Names" Then
						IndexFound = FindPointIndex(.Name(i))
						' An index of 0 means the name was not found.
						If IndexFound > 0 Then
							View.StatusBar1.Items(0).text = "Accept/Apply to Erase:"
							View.StatusBar1.Items(1).text = "Point # " & gsXYZName(IndexFound)
							View.StatusBar1.Items(2).text = "Feature =" & gsXYZFE(IndexFound)
							gnCurXYZIndex = IndexFound
						Else
							View.StatusBar1.Items(0).text = "Select Point to Erase"
							View.StatusBar1.Items(1).text = ""
							View.StatusBar1.Items(2).text = ""
						End If
					ElseIf cboElemType.Text = "Chains" Or cboElemType.Text = "Chain Annotation" Then 
						IndexFound = FindChainIndex(.ChainID(i))
						If IndexFound > 0 Then
							View.StatusBar1.Items(0).text = "Accept/Apply to Erase:"
							View.StatusBar1.Items(1).text = "Chain # " & OBStag(IndexFound, 1)
							View.StatusBar1.Items(2).text = "Feature =" & OBStag(IndexFound, 0)
							gnCurXYZIndex = IndexFound
						Else
							View.StatusBar1.Items(0).text = "Select Chain to Erase"
							View.StatusBar1.Items(1).text = ""
							View.StatusBar1.Items(2).text = ""
						End If
					End If
				Next 
			End With
		ElseIf m.Msg = 1025 Then 
			CurSel = SelectedElementOf(m)
			With CurSel
				' Each found element is erased at once, with one redraw per element; SelEraseApply
				' uses gnCurXYZIndex under the by-graphic option, the only option that activates
				' selection.
				For i = 0 To .Count - 1
					If cboElemType.Text = "Points" Or cboElemType.Text = "Point Names" Then
						gnCurXYZIndex = FindPointIndex(.Name(i))
					ElseIf cboElemType.Text = "Chains" Or cboElemType.Text = "Chain Annotation" Then 
						gnCurXYZIndex = FindChainIndex(.ChainID(i))
					End If
					' 0 means not found, so nothing is erased for that element.
					If gnCurXYZIndex > 0 Then
						SelEraseApply(True)
					End If
				Next 
			End With
		ElseIf m.Msg = 1028 Then 
			' Message 1028 resets the prompt and clears the two detail panes.
			If cboElemType.Text = "Points" Or cboElemType.Text = "Point Names" Then
				View.StatusBar1.Items(0).text = "Select Point to Erase"
			ElseIf cboElemType.Text = "Chains" Or cboElemType.Text = "Chain Annotation" Then 
				View.StatusBar1.Items(0).text = "Select Chain to Erase"
			End If
			View.StatusBar1.Items(1).text = ""
			View.StatusBar1.Items(2).text = ""
		End If
		
		' Every message, handled or not, still goes through the base form's processing.
		MyBase.WndProc(m)
	End Sub
End Class
