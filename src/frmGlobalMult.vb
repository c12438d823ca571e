' Lets the user pick point and text multipliers from 1 to 10 and stores them in gPointMult and
' gTextMult. Apply sends both values to every open drawing window, then redraws. Load fills the
' lists and preselects the entries that match the current values.
Option Strict Off
Option Explicit On
Friend Class frmGlobalMult
	Inherits System.Windows.Forms.Form
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		' SelectedItem holds the text entry, so "3" becomes 3.
		gPointMult = CType(cmbPointMultiplier.SelectedItem, Short)
		gTextMult = CType(cmbTextMultiplier.SelectedItem, Short)
		Dim I As Integer
		For I = 1 To View.MaxDrawWin
			' Empty window slots are skipped by jumping to the loop end.
			If View(I) Is Nothing Then GoTo nView
			' Only the multipliers and gVertEx come from globals; the other arguments are fixed
			' constants.
			View(I).CWBSetViewParameters(0, 0.1, 0, 0, 0, 0, 0, 0, 0, CShort(0), CShort(gPointMult), CShort(gTextMult), CShort(1), CShort(1), CShort(gVertEx))
nView: 
		Next 
		' Runs once, after every window has been updated.
		Call ReDraw(0)
	End Sub

	Private Sub frmGlobalMult_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim lCount As Short

		cmbPointMultiplier.Items.Clear()
		cmbTextMultiplier.Items.Clear()

		For lCount = 1 To 10
			cmbPointMultiplier.Items.Add(Format(lCount))
			cmbTextMultiplier.Items.Add(Format(lCount))
		Next lCount

		' If a value is outside 1–10 (for example 0), the list keeps showing "1".
		cmbPointMultiplier.SelectedIndex = 0
		cmbTextMultiplier.SelectedIndex = 0

		For lCount = 0 To cmbPointMultiplier.Items.Count - 1
			' With gPointMult = 4, the item "4" converts to 4 and matches at index 3.
			If gPointMult = CDbl(cmbPointMultiplier.Items.Item(lCount)) Then
				cmbPointMultiplier.SelectedIndex = lCount
				Exit For
			End If
		Next lCount

		For lCount = 0 To cmbTextMultiplier.Items.Count - 1
			If gTextMult = CDbl(cmbTextMultiplier.Items.Item(lCount)) Then
				cmbTextMultiplier.SelectedIndex = lCount
				Exit For
			End If
		Next lCount

	End Sub
End Class
