''' <summary>
''' Edits the shortcut list in a working array, aTmpShortcuts, which Load fills from the shared
''' aSDMSShortcuts and the list box shows through ASSIGN_DataSource. Selecting a list entry loads
''' its program, command and show flag into the editing controls, and their change handlers write
''' edits straight back into the selected element. Each change to the array's size or order unbinds
''' the list, changes the array, then rebinds it. Apply and OK both validate the shortcuts and copy
''' the working array back over aSDMSShortcuts, OK also calls SCut_SET_StoredShortcuts, and Cancel
''' closes without copying.
''' </summary>
Public Class frmShortcutEditor
    ''' <summary>
    ''' Working copy edited by the form; element i matches list row i, which every handler relies on
    ''' when it indexes by lstSCutEditNames.SelectedIndex.
    ''' </summary>
    Dim aTmpShortcuts() As SDMSShortcut


    ' Shortcut Manipulation
    Private Sub ASSIGN_DataSource()
        lstSCutEditNames.DataSource = aTmpShortcuts
        lstSCutEditNames.DisplayMember = "SCutName"
    End Sub
    Private Sub UNASSIGN_DataSource()
        ' Clearing the binding first makes the next ASSIGN_DataSource rebind from scratch, so the
        ' list re-reads an array that was resized, replaced or reordered. While unbound the
        ' selection is -1, so the TextChanged and CheckedChanged handlers skip writing into the
        ' array.
        lstSCutEditNames.DataSource = Nothing
        lstSCutEditNames.DisplayMember = Nothing
    End Sub
    Private Sub DELETE_Shortcut(ByVal intSCutIndex As Integer)
        ' Rebuilds the array without one element: with four shortcuts and index 1, the ArrayList
        ' drops item 1, the array is redimensioned to bounds 0 to 2 and the three remaining items
        ' are copied in order. Deleting the only item leaves an empty array with UBound -1.
        Dim NewArray As New ArrayList(aTmpShortcuts)
        NewArray.RemoveAt(intSCutIndex)
        ReDim aTmpShortcuts(NewArray.Count - 1)
        System.Array.Copy(NewArray.ToArray(GetType(SDMSShortcut)), aTmpShortcuts, NewArray.Count)
        NewArray = Nothing
    End Sub
    Private Sub SWAP_Shortcuts(ByVal intCurrentIndex As Integer, ByVal intNewIndex As Integer)
        Dim tmpSCutItem As SDMSShortcut
        tmpSCutItem = aTmpShortcuts(intCurrentIndex)
        aTmpShortcuts(intCurrentIndex) = aTmpShortcuts(intNewIndex)
        aTmpShortcuts(intNewIndex) = tmpSCutItem
        tmpSCutItem = Nothing
    End Sub

    ''' <summary>
    ''' Checks shortcuts in list order and stops at the first whose program is unset or names no
    ''' existing file, warning and selecting it so its fields show for correction. An empty array
    ''' skips the loop and returns True.
    ''' </summary>
    Private Function VALIDATE_Shortcuts() As Boolean
        Dim intLoopIndex As Integer
        Dim blnOK As Boolean = True
        For intLoopIndex = 0 To UBound(aTmpShortcuts)
            If aTmpShortcuts(intLoopIndex).strProgram Is Nothing Then
                MessageBox.Show("The Shortcut '" & aTmpShortcuts(intLoopIndex).strName & "' has no program defined.", "No Program Defined", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                lstSCutEditNames.SelectedIndex = intLoopIndex
                blnOK = False
                Exit For
            ElseIf Not System.IO.File.Exists(aTmpShortcuts(intLoopIndex).strProgram) Then
                MessageBox.Show("The program defined for Shortcut '" & aTmpShortcuts(intLoopIndex).strName & "' does not exist.", "Program Does Not Exist", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                lstSCutEditNames.SelectedIndex = intLoopIndex
                blnOK = False
                Exit For
            End If

        Next
        Return blnOK
    End Function


    ' Shortcut name Buttons
    Private Sub cmdSCutEditNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSCutEditNew.Click
        Dim strSCutName As String = Nothing
        Dim intLoopIndex As Integer

        strSCutName = InputBox("Enter new shortcut name")
        ' Cancelling the InputBox gives an empty string, so nothing is added.
        If String.IsNullOrEmpty(strSCutName) Then
            Exit Sub
        End If
        If Not aTmpShortcuts Is Nothing Then
            For intLoopIndex = 0 To UBound(aTmpShortcuts)
                ' Names compare case-insensitively, so 'Notepad' is rejected when 'NOTEPAD'
                ' exists.
                If aTmpShortcuts(intLoopIndex).strName.ToUpper = strSCutName.ToUpper Then
                    MessageBox.Show("Shortcut '" & strSCutName & "' already exists.", "Shortcut Exists", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Next
        End If

        ' The array is resized while unbound; ReDim Preserve keeps the existing elements and adds
        ' one at the end, which then gets the name and a set show flag.
        UNASSIGN_DataSource()
        If aTmpShortcuts Is Nothing Then
            ReDim aTmpShortcuts(0)
        Else
            ReDim Preserve aTmpShortcuts(UBound(aTmpShortcuts) + 1)
        End If

        aTmpShortcuts(UBound(aTmpShortcuts)).strName = strSCutName
        aTmpShortcuts(UBound(aTmpShortcuts)).bShow = True

        ASSIGN_DataSource()

        ' Selecting the new entry loads its blank fields so the user can fill them in.
        lstSCutEditNames.SelectedIndex = UBound(aTmpShortcuts)

    End Sub

    Private Sub cmdSCutEditCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSCutEditCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdSCutEditUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSCutEditUp.Click
        Dim intCurrentIndex As Integer

        intCurrentIndex = lstSCutEditNames.SelectedIndex
        ' The first entry cannot move up; after the swap the selection follows the moved item.
        If intCurrentIndex > 0 Then
            UNASSIGN_DataSource()
            SWAP_Shortcuts(intCurrentIndex, intCurrentIndex - 1)
            ASSIGN_DataSource()

            lstSCutEditNames.SelectedIndex = intCurrentIndex - 1
        End If
    End Sub

    Private Sub cmdSCutEditDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSCutEditDown.Click
        Dim intCurrentIndex As Integer

        intCurrentIndex = lstSCutEditNames.SelectedIndex
        ' The last entry cannot move down; the selection again follows the moved item.
        If intCurrentIndex < lstSCutEditNames.Items.Count - 1 Then
            UNASSIGN_DataSource()
            SWAP_Shortcuts(intCurrentIndex, intCurrentIndex + 1)
            ASSIGN_DataSource()
            lstSCutEditNames.SelectedIndex = intCurrentIndex + 1
        End If
    End Sub
    Private Sub cmdSCutEditDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSCutEditDelete.Click
        Dim intCurrentIndex As Integer
        intCurrentIndex = lstSCutEditNames.SelectedIndex
        ' Without a selection the button does nothing.
        If intCurrentIndex > -1 Then
            UNASSIGN_DataSource()
            DELETE_Shortcut(intCurrentIndex)
            ASSIGN_DataSource()
        End If
    End Sub

    
    Private Sub lstSCutEditNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSCutEditNames.SelectedIndexChanged
        Dim intCurrentIndex As Integer
        intCurrentIndex = lstSCutEditNames.SelectedIndex
        ' The index is -1 while unbound or when the list is empty; the controls are then cleared,
        ' and the change handlers ignore those writes because nothing is selected.
        If intCurrentIndex > -1 Then
            txtSCutEditProg.Text = aTmpShortcuts(intCurrentIndex).strProgram
            txtSCutEditCmd.Text = aTmpShortcuts(intCurrentIndex).strCommand
            chkSCutEditShow.Checked = aTmpShortcuts(intCurrentIndex).bShow
        Else
            txtSCutEditProg.Text = Nothing
            txtSCutEditCmd.Text = Nothing
            chkSCutEditShow.Checked = False
        End If
    End Sub

    Private Sub cmdSCutEditBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSCutEditBrowse.Click

        If lstSCutEditNames.SelectedIndex = -1 Then
            MsgBox("A Shortcut Name must be selected.", MsgBoxStyle.Information, "Select Shortcut")
            Exit Sub
        End If
        With cdlSCutEditProg
            .FileName = Nothing
            .Filter = "Applications (*.exe)|*.exe"
            .FilterIndex = 0
            .InitialDirectory = "C:\"
            .Title = "Create Application Shortcut"
            .CheckFileExists = True
        End With
        ' The chosen file reaches the shortcut only through txtSCutEditProg_TextChanged, which
        ' copies the box text into the selected element.
        If cdlSCutEditProg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtSCutEditProg.Text = Me.cdlSCutEditProg.FileName
        End If
    End Sub

    Private Sub frmShortcutEditor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Unbinds so the list no longer refers to the working array.
        UNASSIGN_DataSource()

    End Sub


    Private Sub frmShortcutEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtSCutEditProg.Text = Nothing
        txtSCutEditCmd.Text = Nothing
        chkSCutEditShow.Checked = False
        ' Copies into a new array so adding, deleting or reordering here leaves aSDMSShortcuts
        ' unchanged until Apply or OK; with three shortcuts UBound is 2 and three items are
        ' copied. With no shared array, ReDim to -1 makes an empty array, so UBound-based loops
        ' run zero times.
        If Not aSDMSShortcuts Is Nothing Then
            ReDim aTmpShortcuts(UBound(aSDMSShortcuts))
            System.Array.Copy(aSDMSShortcuts, aTmpShortcuts, UBound(aSDMSShortcuts) + 1)
        Else
            ReDim aTmpShortcuts(-1)
        End If
        ASSIGN_DataSource()
    End Sub

    Private Sub cmdSCutEditApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSCutEditApply.Click
        Dim blnOK As Boolean = False

        blnOK = VALIDATE_Shortcuts()
        If Not blnOK Then
            Exit Sub
        End If

        ' Replaces the shared array with a new one of the same length; UBound plus one is the
        ' element count copied.
        ReDim aSDMSShortcuts(UBound(aTmpShortcuts))
        System.Array.Copy(aTmpShortcuts, aSDMSShortcuts, UBound(aSDMSShortcuts) + 1)

        MessageBox.Show("These settings have been saved for the current session." & ControlChars.NewLine & "In order to store these settings permanently, return to the Shortcut Editor and click the OK button.", "Settings Saved Temporarily", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub


    Private Sub txtSCutEditProg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSCutEditProg.TextChanged
        If lstSCutEditNames.SelectedIndex > -1 Then
            ' Runs on each keystroke, and also when a selection change or Browse fills the box.
            aTmpShortcuts(lstSCutEditNames.SelectedIndex).strProgram = txtSCutEditProg.Text
        End If
    End Sub

    Private Sub txtSCutEditCmd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSCutEditCmd.TextChanged
        If lstSCutEditNames.SelectedIndex > -1 Then
            aTmpShortcuts(lstSCutEditNames.SelectedIndex).strCommand = txtSCutEditCmd.Text
        End If
    End Sub

    Private Sub chkSCutEditShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSCutEditShow.CheckedChanged
        If lstSCutEditNames.SelectedIndex > -1 Then
            aTmpShortcuts(lstSCutEditNames.SelectedIndex).bShow = chkSCutEditShow.Checked
        End If
    End Sub

    Private Sub cmdSCutEditOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSCutEditOK.Click
        Dim blnOK As Boolean = False

        ' An invalid shortcut keeps the form open with that entry selected.
        blnOK = VALIDATE_Shortcuts()

        If Not blnOK Then
            Exit Sub
        End If

        ReDim aSDMSShortcuts(UBound(aTmpShortcuts))
        System.Array.Copy(aTmpShortcuts, aSDMSShortcuts, UBound(aSDMSShortcuts) + 1)

        ' Unlike Apply, OK also calls SCut_SET_StoredShortcuts after the shared array is updated,
        ' which matches the Apply message telling the user to click OK to store settings
        ' permanently.
        SCut_SET_StoredShortcuts()

        Me.Close()
    End Sub

   
End Class
