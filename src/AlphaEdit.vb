''' <summary>
''' Lets the user view and change the current number kept for each alphabetic prefix, for either
''' points or chains depending on AlphaType. AlphaType must be set before the form loads, because
''' Load, the edit check and OK all branch on it; any value other than "Points" or "Chains" leaves
''' the grid empty and makes OK save nothing. Load copies each prefix/number pair from the matching
''' modSettings collection into the grid. While cells are edited, keystrokes are filtered, and a
''' finished number is checked against the length limit and existing IDs. OK writes the numbers back
''' by matching prefixes.
''' </summary>
Public Class AlphaEdit

    Private strType As String
    ''' <summary>
    ''' Number column value taken when an edit begins, put back if the edited ID turns out too long.
    ''' </summary>
    Private nPrevNumber As Integer

    Public Property AlphaType() As String
        Get
            Return strType
        End Get
        Set(ByVal value As String)
            strType = value
        End Set
    End Property

    Private Sub AlphaEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim nIndex As Integer

        If strType = "Points" Then
            For nIndex = 0 To modSettings.theCurrentPointAlphaPrefix.count - 1
                dgvProfile.Rows.Add(New Object() {modSettings.theCurrentPointAlphaPrefix.Prefix(nIndex), modSettings.theCurrentPointAlphaPrefix.Number(nIndex)})
            Next nIndex
        ElseIf strType = "Chains" Then
            For nIndex = 0 To modSettings.theCurrentChainAlphaPrefix.count - 1
                dgvProfile.Rows.Add(New Object() {modSettings.theCurrentChainAlphaPrefix.Prefix(nIndex), modSettings.theCurrentChainAlphaPrefix.Number(nIndex)})
            Next nIndex
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Only records the old number when the selected cell is in the number column; the cell must
    ''' hold a value that converts to an integer.
    ''' </summary>
    Private Sub dgvProfile_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvProfile.CellBeginEdit

        If dgvProfile.SelectedCells(0).ColumnIndex = 1 Then
            nPrevNumber = CInt(Trim(dgvProfile.Rows(e.RowIndex).Cells(1).Value.ToString))
        End If

    End Sub

    Private Sub dgvProfile_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProfile.CellEndEdit

        Dim nNumber As Integer
        Dim strID As String
        Dim strPrefix As String = ""

        ' Fallback number used when the number cell is empty or evaluates to zero.
        nNumber = 1

        If dgvProfile.Rows(e.RowIndex).Cells(0).Value IsNot Nothing Then
            strPrefix = Trim(dgvProfile.Rows(e.RowIndex).Cells(0).Value.ToString)
        End If
        If dgvProfile.Rows(e.RowIndex).Cells(1).Value IsNot Nothing Then
            ' Val gives 0 for "0" or for text that does not start with a digit, so such entries
            ' become 1.
            If Val(dgvProfile.Rows(e.RowIndex).Cells(1).Value.ToString) = 0 Then
                dgvProfile.Rows(e.RowIndex).Cells(1).Value = nNumber
            Else
                nNumber = CInt(Trim(dgvProfile.Rows(e.RowIndex).Cells(1).Value.ToString))
            End If
        Else
            dgvProfile.Rows(e.RowIndex).Cells(1).Value = nNumber
        End If

        'Check to see if the point or chain ID already exists in the database:
        If dgvProfile.SelectedCells(0).ColumnIndex = 1 Then
            ' The ID is the prefix followed by the number, e.g. prefix "AB" and number 1234 give
            ' "AB1234".
            strID = strPrefix & Format(nNumber, "")

            ' For example, "ABCD" with 12345 gives 9 characters, so the previous number is
            ' restored.
            If strID.Length > 8 Then
                MsgBox("The maximum ID Size is 8 characters for the Alpha and Numeric Fields combined.")
                dgvProfile.Rows(e.RowIndex).Cells(1).Value = nPrevNumber
            Else
                ' A found index above zero is treated as an existing point or chain with this ID.
                If If(strType = "Chains", Module1.FindChainIndex(strID), Module1.FindPointIndex(strID)) > 0 Then
                    If MsgBox(If(strType = "Chains", "Chain", "Point") & " with this number already exists.  Select OK to Find the next available number.", vbOKCancel) = MsgBoxResult.Ok Then
                        ' On OK the number is replaced by the value returned for this type, prefix
                        ' and starting number; on Cancel the duplicate number stays.
                        dgvProfile.Rows(e.RowIndex).Cells(1).Value = modSettings.FindNextAlphaNumber(strType, strPrefix, nNumber)
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub dgvProfile_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvProfile.DefaultValuesNeeded

        With e.Row
            .Cells("CurrentNumber").Value = "1"
        End With

    End Sub

    Private Sub dgvProfile_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvProfile.EditingControlShowing

        ' Removing before adding keeps exactly one KeyPress handler on an editing control that is
        ' shown again.
        RemoveHandler e.Control.KeyPress, AddressOf Prefix_KeyPress
        AddHandler e.Control.KeyPress, AddressOf Prefix_KeyPress

    End Sub

    Private Sub Prefix_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If dgvProfile.SelectedCells(0).ColumnIndex = 0 Then
            ' Character code 8 is backspace, which is let through so entries can be corrected.
            If Char.IsLetter(e.KeyChar) Or Asc(e.KeyChar) = 8 Then
                'convert all letters to uppercase 
                e.KeyChar = Char.ToUpper(e.KeyChar)
            Else
                ' Replacing the key with the null character keeps it from being typed.
                e.KeyChar = Char.MinValue
            End If
        ElseIf dgvProfile.SelectedCells(0).ColumnIndex = 1 Then
            'Make Number Column only accept numbers:
            If Not (IsNumeric(e.KeyChar.ToString)) And Not Asc(e.KeyChar) = 8 Then
                e.KeyChar = Char.MinValue
            End If
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim nRow As Integer
        Dim nIndex As Integer

        ' Each grid row updates every collection entry whose prefix equals the row's prefix; rows
        ' with no matching prefix are ignored.
        For nRow = 0 To dgvProfile.Rows.Count - 1
            If strType = "Points" Then
                For nIndex = 0 To modSettings.theCurrentPointAlphaPrefix.count - 1
                    If modSettings.theCurrentPointAlphaPrefix.Prefix(nIndex) = dgvProfile.Rows(nRow).Cells("Prefix").Value Then
                        modSettings.theCurrentPointAlphaPrefix.Number(nIndex) = CInt(dgvProfile.Rows(nRow).Cells("CurrentNumber").Value)
                    End If
                Next nIndex
            ElseIf strType = "Chains" Then
                For nIndex = 0 To modSettings.theCurrentChainAlphaPrefix.count - 1
                    If modSettings.theCurrentChainAlphaPrefix.Prefix(nIndex) = dgvProfile.Rows(nRow).Cells("Prefix").Value Then
                        modSettings.theCurrentChainAlphaPrefix.Number(nIndex) = CInt(dgvProfile.Rows(nRow).Cells("CurrentNumber").Value)
                    End If
                Next nIndex
            End If
        Next nRow

        Me.Close()

    End Sub

End Class
