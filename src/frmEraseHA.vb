' Erases horizontal alignments from the display by clearing bits in the shared gnHADisplay array,
' for every alignment, for one named in the combo box, or for one picked in the drawing. The radio
' buttons choose the mode and set the button captions, and SelEraseApply reads the Apply caption
' afterwards to decide whether to close the form or refill the list. In pick mode the form is
' handed to View.ActivateSelect, and WndProc takes the selection messages and stores the picked
' alignment's index in gnCurXYZIndex for SelEraseApply. Each erase ends with ReDraw(0) so the view
' shows the cleared flags.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmEraseHA
	Inherits System.Windows.Forms.Form
	
	'***************************************************************
	'   This form contains all functions necessary for
	'   erasing horizontal alignments interactively on screen
	'***************************************************************
	
	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		
		' The Apply button and the pick messages in WndProc share this one routine, so every mode
		' erases by the same rules.
		SelEraseApply()
	End Sub
	
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		
        ' Releases the toolbar toggle that opened this form; FormClosed repeats it so closing by
        ' the window frame releases it too.
        CType(View.tbrTool.Items("SelErsHA"), System.Windows.Forms.ToolStripButton).Checked = False
        Me.Close()
		
	End Sub
	
	Private Sub frmEraseHA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        ' Setting rbAll fires rbAll_CheckedChanged, which gives the buttons their OK/Cancel
        ' captions; gnCurXYZIndex starts at 0 so a pick-mode Apply does nothing until an alignment
        ' is picked.
        rbAll.Checked = True
        gnCurXYZIndex = 0
        View.ClearStatusBar()
		
	End Sub
	Private Sub frmEraseHA_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
        CType(View.tbrTool.Items("SelErsHA"), System.Windows.Forms.ToolStripButton).Checked = False
        View.ClearStatusBar()
        ' Also turns off digitizing in the view as the form goes away, whichever way it was
        ' closed.
        View.DeactivateDigitize()
		
	End Sub
	
	Private Sub Load_Align()
        cmbAlignments.Items.Clear()
        ' The alignment list is read from the job only when nothing is loaded yet; gsHAPath,
        ' gsHAName and gnHADisplay are indexed from 1.
        If nNumHA <= 0 Then
            ReadHA(gsJobPath)
        End If
        For nCount As Short = 1 To nNumHA
            ' Lists only alignments whose file still exists and whose display value is positive;
            ' both tests always run because And does not short-circuit.
            If Dir(gsHAPath(nCount) + gsHAName(nCount)) <> "" And gnHADisplay(nCount) > 0 Then
                cmbAlignments.Items.Add(gsHAName(nCount))
            End If
        Next
		
		If cmbAlignments.Items.Count > 0 Then
			cmbAlignments.SelectedIndex = 0
		Else
			MsgBox("No alignments are displayed.")
			' With nothing to choose, falling back to rbAll fires rbAll_CheckedChanged, which
			' disables the combo and restores OK/Cancel.
			rbAll.Checked = True
		End If
		
	End Sub
	
	Private Sub rbAlignment_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbAlignment.CheckedChanged
		' CheckedChanged fires for both the button being checked and the one being cleared; only
		' the checked one acts.
		If eventSender.Checked Then
			
			
			cmbAlignments.Enabled = True
			cmbAlignments.Items.Clear()
			' Apply/Close captions keep the form open after each erase, because SelEraseApply
			' closes only when the caption is OK.
			cmdApply.Text = "Apply"
			cmdClose.Text = "Close"
			Load_Align()
            View.ClearStatusBar()
			
		End If
	End Sub
	
	Private Sub rbAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbAll.CheckedChanged
		If eventSender.Checked Then
			
			
			cmbAlignments.Enabled = False
			' The OK caption is what makes SelEraseApply close the form after a single erase of
			' everything.
			cmdApply.Text = "OK"
			cmdClose.Text = "Cancel"
            View.ClearStatusBar()
			
		End If
	End Sub
	
	Private Sub rbGraphic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbGraphic.CheckedChanged
        If eventSender.Checked Then
            ' Clears any earlier pick so Apply cannot act on an alignment chosen before this mode
            ' was entered.
            gnCurXYZIndex = 0
            View.ClearStatusBar()
            View.StatusBar1.Items(0).Text = "Select Alignment to Erase"
            cmbAlignments.Enabled = False
            cmdApply.Text = "Apply"
            cmdClose.Text = "Close"
            ' Hands this form to the view's selection mode; picks come back as the messages
            ' handled in WndProc.
            View.ActivateSelect(50, 2, Me, True)
        End If
	End Sub
	''' <summary>
	''' With chkAnnotation checked only the nDisplayStatus(nActiveWindow + 3) flag is removed;
	''' unchecked, view mode 0 zeroes the whole display value, otherwise both the +3 flag and the
	''' nDisplayStatus(nActiveWindow - 1) flag are removed. Flags are removed by subtraction, so
	''' outside mode 0 each is first tested with And. Example: value 6, flag 4: 6 And 4 = 4, so the
	''' result is 2; a second apply finds 2 And 4 = 0 and leaves it.
	''' </summary>
	Public Sub SelEraseApply()
		Dim nCount As Short
		
		
		If rbAlignment.Checked = True Then
            For nCount = 1 To nNumHA
                ' Names compare case-insensitively, and the loop runs on, so every alignment with
                ' a matching name is erased, not just the first.
                If UCase(cmbAlignments.SelectedItem) = UCase(gsHAName(nCount)) Then
                    If chkAnnotation.CheckState <> CheckState.Unchecked Then
                        If gDisplayViewMode = 0 Then
                            If gnHADisplay(nCount) > 0 Then gnHADisplay(nCount) = gnHADisplay(nCount) - nDisplayStatus(nActiveWindow + 3)
                        Else
                            If gnHADisplay(nCount) > 0 Then
                                If gnHADisplay(nCount) And (nDisplayStatus(nActiveWindow + 3)) Then
                                    gnHADisplay(nCount) = gnHADisplay(nCount) - nDisplayStatus(nActiveWindow + 3)
                                End If
                            End If
                        End If
                    Else
                        If gDisplayViewMode = 0 Then
                            If gnHADisplay(nCount) >= 0 Then
                                ' Sets the display value to 0, clearing every flag at once rather
                                ' than only the active window's.
                                gnHADisplay(nCount) = 0
                            End If
                        Else
                            If gnHADisplay(nCount) >= 0 Then
                                If gnHADisplay(nCount) And (nDisplayStatus(nActiveWindow + 3)) Then
                                    gnHADisplay(nCount) = gnHADisplay(nCount) - nDisplayStatus(nActiveWindow + 3)
                                End If
                                ' This test sees the value left by the subtraction above, so each
                                ' flag is checked and cleared on its own.
                                If gnHADisplay(nCount) And (nDisplayStatus(nActiveWindow - 1)) Then
                                    gnHADisplay(nCount) = gnHADisplay(nCount) - nDisplayStatus(nActiveWindow - 1)
                                End If
                            End If
                        End If
                    End If
                End If
            Next

        ElseIf rbAll.Checked = True Then
            ' Same rules as the named case, applied to every loaded alignment with no name filter.
            For nCount = 1 To nNumHA
                If chkAnnotation.CheckState <> CheckState.Unchecked Then
                    If gDisplayViewMode = 0 Then
                        If gnHADisplay(nCount) > 0 Then gnHADisplay(nCount) = gnHADisplay(nCount) - nDisplayStatus(nActiveWindow + 3)
                    Else
                        If gnHADisplay(nCount) > 0 Then
                            If gnHADisplay(nCount) And (nDisplayStatus(nActiveWindow + 3)) Then
                                gnHADisplay(nCount) = gnHADisplay(nCount) - nDisplayStatus(nActiveWindow + 3)
                            End If
                        End If
                    End If
                Else
                    If gDisplayViewMode = 0 Then
                        If gnHADisplay(nCount) >= 0 Then
                            gnHADisplay(nCount) = 0
                        End If
                    Else
                        If gnHADisplay(nCount) >= 0 Then
                            If gnHADisplay(nCount) And (nDisplayStatus(nActiveWindow + 3)) Then
                                gnHADisplay(nCount) = gnHADisplay(nCount) - nDisplayStatus(nActiveWindow + 3)
                            End If
                            If gnHADisplay(nCount) And (nDisplayStatus(nActiveWindow - 1)) Then
                                gnHADisplay(nCount) = gnHADisplay(nCount) - nDisplayStatus(nActiveWindow - 1)
                            End If
                        End If
                    End If
                End If
            Next
        ElseIf rbGraphic.Checked = True Then
            ' Pick mode acts only once WndProc has stored a positive alignment index.
            If gnCurXYZIndex > 0 Then
                If chkAnnotation.CheckState <> CheckState.Unchecked Then
                    If gDisplayViewMode = 0 Then
                        If gnHADisplay(gnCurXYZIndex) > 0 Then gnHADisplay(gnCurXYZIndex) = gnHADisplay(gnCurXYZIndex) - nDisplayStatus(nActiveWindow + 3)
                    Else
                        If gnHADisplay(gnCurXYZIndex) > 0 Then
                            If gnHADisplay(gnCurXYZIndex) And (nDisplayStatus(nActiveWindow + 3)) Then
                                gnHADisplay(gnCurXYZIndex) = gnHADisplay(gnCurXYZIndex) - nDisplayStatus(nActiveWindow + 3)
                            End If
                        End If
                    End If
                Else
                    If gDisplayViewMode = 0 Then
                        If gnHADisplay(gnCurXYZIndex) >= 0 Then
                            gnHADisplay(gnCurXYZIndex) = 0
                        End If
                    Else
                        If gnHADisplay(gnCurXYZIndex) >= 0 Then
                            If gnHADisplay(gnCurXYZIndex) And (nDisplayStatus(nActiveWindow + 3)) Then
                                gnHADisplay(gnCurXYZIndex) = gnHADisplay(gnCurXYZIndex) - nDisplayStatus(nActiveWindow + 3)
                            End If
                            If gnHADisplay(gnCurXYZIndex) And (nDisplayStatus(nActiveWindow - 1)) Then
                                gnHADisplay(gnCurXYZIndex) = gnHADisplay(gnCurXYZIndex) - nDisplayStatus(nActiveWindow - 1)
                            End If
                        End If
                    End If
                End If
            End If

        End If
        ' Redraws the view so the cleared flags take effect.
        ReDraw(0)
		' Only rbAll sets the OK caption, so erasing everything also closes the form; other modes
		' refill the combo, which drops alignments no longer displayed.
		If cmdApply.Text = "OK" Then
			cmdClose_Click(cmdClose, New System.EventArgs())
		Else
			Load_Align()
		End If
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Alignment to Erase"
	End Sub
	''' <summary>
	''' Messages 1025, 1027 and 1028 are WM_USER + 1, + 3 and + 4; every message is still passed to
	''' the base WndProc at the end.
	''' </summary>
	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		Dim TheSelectionList As SelectedElement
		Dim nCount As Integer
		
		
		'Set the TheSelectionList object to the selection made by the user
		If m.Msg = 1027 Then
			' The LParam carries a SelectedElement. Only the last element's index stays
			' in gnCurXYZIndex, and that is the one Apply will erase.
			TheSelectionList = SelectedElementOf(m)
			With TheSelectionList
				For nCount = 0 To .Count - 1
                    gnCurXYZIndex = FindHAIndex(.ChainID(nCount))
                    View.StatusBar1.Items(0).Text = "Accept/Reject"
                    ' Shows the picked alignment's name beside the Accept/Reject prompt.
                    View.StatusBar1.Items(1).Text = gsHAName(gnCurXYZIndex)
                Next
            End With
		ElseIf m.Msg = 1025 Then 
            ' Each selected chain is erased here in turn, each through SelEraseApply with its own
            ' index in gnCurXYZIndex, so one message can erase several alignments.
            TheSelectionList = SelectedElementOf(m)
            With TheSelectionList
                For nCount = 0 To .Count - 1
                    gnCurXYZIndex = FindHAIndex(.ChainID(nCount))
                    ' Chains that FindHAIndex does not map to a positive index are skipped.
                    If gnCurXYZIndex > 0 Then
                        SelEraseApply()
                    End If
                Next
            End With

        ElseIf m.Msg = 1028 Then
            View.ClearStatusBar()
            View.StatusBar1.Items(0).Text = "Select Alignment to Erase"
            ' Resets the prompt and removes highlighting; gnCurXYZIndex is left as it was.
            View.UnhighlightAll()
		End If
        ' Passing every message on keeps the form's normal window handling working.
        MyBase.WndProc(m)
	End Sub
End Class
