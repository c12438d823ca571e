Option Strict Off
Option Explicit On

Friend Class frmFindReplace

#Region "Variables"
  ''' <summary>
  ''' Values start at 1 so the default 0 matches neither case.
  ''' </summary>
  Public Enum FindReplaceType
    RichTextBox = 1
    iUltraGrid = 2
  End Enum
  'the type of find/replace to perform
  Private iCurrentType As FindReplaceType

#End Region

#Region "Set Methods"
  'set the type of find/replace
  Public Sub SET_Type(ByVal iFRType As FindReplaceType)
    iCurrentType = iFRType
  End Sub
#End Region

#Region "Utility"
  'shows the form for finding
  Public Sub ShowFind()
    'set up the form for find
    Text = "Find"
    ' The find layout is shorter than the replace layout (186) because the replace row and its
    ' buttons are hidden.
    Height = 160
    chkFRMatchWord.Top = cmdFRCancel.Top
    ' This reads the Replace... button's old position, so it must run before that button is moved
    ' onto the Replace button's spot below.
    chkFRMatchCase.Top = cmdFRShowReplace.Top
    cmdFRShowReplace.Top = cmdFRReplace.Top
    cmdFRShowReplace.Left = cmdFRReplace.Left
    cmdFRShowReplace.Visible = True
    ' Re-enabled here because HideShowReplace may have disabled it on an earlier showing.
    cmdFRShowReplace.Enabled = True
    lblFRReplace.Visible = False
    txtFRReplace.Visible = False
    cmdFRReplace.Visible = False
    cmdFRReplaceAll.Visible = False
    Microsoft.VisualBasic.Compatibility.VB6.Support.SetDefault(cmdFRFind, True)
    'set focus to find
    txtFRFind.Focus()

  End Sub
  'shows the form for replacing
  Public Sub ShowReplace()
    'set up the form for replace
    Text = "Replace"
    Height = 186
    chkFRMatchWord.Top = cmdFRReplace.Top
    chkFRMatchCase.Top = cmdFRReplaceAll.Top
    cmdFRShowReplace.Visible = False
    lblFRReplace.Visible = True
    txtFRReplace.Visible = True
    cmdFRReplace.Visible = True
    cmdFRReplaceAll.Visible = True
    ' Enter now triggers Replace instead of Find Next.
    Microsoft.VisualBasic.Compatibility.VB6.Support.SetDefault(cmdFRReplace, True)
    'set focus to find
    txtFRFind.Focus()

  End Sub
  'disables the show replace button - used when the replace button 
  'is selected first. Doesn't allow the user to 'search only' for replace
  Public Sub HideShowReplace()
    cmdFRShowReplace.Enabled = False
  End Sub
#End Region

#Region "Events"
  'cancels the find/replace
  Private Sub cmdFRCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFRCancel.Click
    Me.Close()
  End Sub

  'find the next occurance of the find text
  Private Sub cmdFRFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFRFind.Click
    ' Stays False when no case matches, for example if SET_Type was never called and the type is
    ' still 0, so the user is told nothing was found.
    Dim bSuccess As Boolean
    'perform the find based on control type
    Select Case iCurrentType
      Case FindReplaceType.RichTextBox
        bSuccess = FRRT_Find(txtFRFind.Text, chkFRMatchCase.CheckState, chkFRMatchWord.CheckState)
      Case FindReplaceType.iUltraGrid
        bSuccess = FRUG_Find(txtFRFind.Text, chkFRMatchCase.CheckState, chkFRMatchWord.CheckState)
    End Select
    'let the user know if no text is found
    If Not bSuccess Then
      MsgBox("Search String Not Found.", MsgBoxStyle.Information)
    End If
  End Sub

  'replace the next occurance of the find text
  Private Sub cmdFRReplace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFRReplace.Click
    Dim bSuccess As Boolean
    'perform the replace based on control type
    Select Case iCurrentType
      Case FindReplaceType.RichTextBox
        bSuccess = FRRT_Replace(txtFRReplace.Text, txtFRFind.Text, chkFRMatchCase.CheckState, chkFRMatchWord.CheckState)
      Case FindReplaceType.iUltraGrid
        bSuccess = FRUG_Replace(txtFRReplace.Text, txtFRFind.Text, chkFRMatchCase.CheckState, chkFRMatchWord.CheckState)
    End Select
    If Not bSuccess Then
      MsgBox("Search String Not Found.", MsgBoxStyle.Information)
    End If
  End Sub

  'replace all occurances of the find text
  Private Sub cmdFRReplaceAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFRReplaceAll.Click
    ' Stays 0 when the type is unset, so the message below then reports zero replacements.
    Dim iCount As Short
    'perform the replace all based on control type
    Select Case iCurrentType
      Case FindReplaceType.RichTextBox
        iCount = FRRT_ReplaceAll(txtFRReplace.Text, txtFRFind.Text, chkFRMatchCase.CheckState, chkFRMatchWord.CheckState)
      Case FindReplaceType.iUltraGrid
        iCount = FRUG_ReplaceAll(txtFRReplace.Text, txtFRFind.Text, chkFRMatchCase.CheckState, chkFRMatchWord.CheckState)
    End Select
    ' The counts and texts are read from the boxes at click time, so edits made after the replace
    ' show up here.
    MsgBox("Replaced '" & txtFRFind.Text & "' " & _
        "with '" & txtFRReplace.Text & "' " & _
        iCount & " time(s).", MsgBoxStyle.Information)
  End Sub
  'replace some occurances of the find text
  Private Sub cmdFRShowReplace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFRShowReplace.Click
    ShowReplace()
  End Sub
  Private Sub frmFindReplace_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

  End Sub
#End Region

End Class
