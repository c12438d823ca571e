''' <summary>
''' File > Merge > CTL / PAC. Collects the source files, each with an ID range, the axes to read
''' and whether to keep descriptions, plus the output file and the merge options, and hands them
''' to modMerge.MERGE_Merge. The merge type is the one View set before opening the form.
''' </summary>
Public Class frmMerge

    Private myMergeType As modMerge.MergeType
    Private strFileType As String

    Private Sub frmMerge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' MERGE_Merge sets the type back to CTL when it ends, so it is kept here for every merge
        ' started from this form.
        myMergeType = MERGE_GET_MergeType()
        If myMergeType = modMerge.MergeType.PACFile Then
            strFileType = "SDMS Points and Chains Files (*.PAC)|*.pac"
        Else
            strFileType = "SDMS Control Files (*.CTL)|*.ctl"
        End If
        Me.Text = "Merge " & Split(strFileType, "|")(0)
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim sFile As String

        cdlOpen.Title = "Select SDMS Files to Merge"
        cdlOpen.Filter = strFileType
        cdlOpen.FileName = ""
        cdlOpen.Multiselect = True
        cdlOpen.InitialDirectory = gsJobPath
        If cdlOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' A new row has no ID range, reads every axis and keeps the descriptions.
            For Each sFile In cdlOpen.FileNames
                dgvFiles.Rows.Add(sFile, "", "", "X,Y,Z", True)
            Next
        End If
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If dgvFiles.CurrentRow IsNot Nothing Then dgvFiles.Rows.Remove(dgvFiles.CurrentRow)
    End Sub

    Private Sub cmdSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAs.Click
        cdlSave.Title = "Select Merge Output File"
        cdlSave.Filter = strFileType
        cdlSave.InitialDirectory = gsJobPath
        If cdlSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtOutput.Text = cdlSave.FileName
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim i, j As Integer
        Dim bMerged As Boolean

        dgvFiles.EndEdit()
        If txtOutput.Text = "" Then
            MsgBox("You must specify an output file.", MsgBoxStyle.Exclamation)
        ElseIf dgvFiles.Rows.Count < 1 Then
            MsgBox("You must specify input files.", MsgBoxStyle.Exclamation)
        ElseIf txtPointRename.Text = "" Or txtChainRename.Text = "" Then
            MsgBox("You must specify the first IDs for renamed points and chains.", MsgBoxStyle.Exclamation)
        Else
            ' One row per file, in the column order MERGE_Merge reads: path, begin ID, end ID, axes
            ' ("X,Y,Z", "X,Y" or "Z") and "True" or "False" for keeping descriptions.
            Dim aFiles2Merge(dgvFiles.Rows.Count - 1, 4) As String
            For i = 0 To dgvFiles.Rows.Count - 1
                For j = 0 To 4
                    aFiles2Merge(i, j) = CStr(dgvFiles.Rows(i).Cells(j).Value)
                Next j
            Next i

            Me.Cursor = Cursors.WaitCursor
            MERGE_SET_MergeType(myMergeType)
            bMerged = MERGE_Merge(aFiles2Merge, txtOutput.Text, txtPointRename.Text, txtChainRename.Text, _
                                  Val(txtHorTol.Text), Val(txtVertTol.Text), chkSorted.Checked)
            Me.Cursor = Cursors.Default

            ' On failure MERGE_Merge has already said why, and the form stays open.
            If bMerged Then
                MsgBox("Merge Complete.", MsgBoxStyle.Information)
                Call Check_DisplayFiles(txtOutput.Text, Split(strFileType, "|")(0))
                Me.Close()
            End If
        End If
    End Sub

End Class
