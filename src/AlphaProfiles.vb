''' <summary>
''' Lets the user view, edit and save named lists of prefix and begin-number rows for one profile
''' type, kept in the shared theAlphaProfiles and theAlphaRecords arrays and written out through
''' SetInsert_AlphaProfile, SetInsert_AlphaRecord and deleteAlphaRecords. AlphaType and ProfileName
''' must be set before the form loads, because Load and Reset use them to fill the combo box with
''' that type's profile names and pick the current one. Each selection change refills the grid from
''' theAlphaRecords by profile ID. Key filtering and end-edit checks keep prefixes alphabetic and
''' upper-case, numbers numeric, and the two together within 8 characters. Save and Save As delete
''' or create the profile's records, append the grid rows to the arrays and write each row.
''' </summary>
Public Class AlphaProfiles
    ''' <summary>
    ''' Profile type code, compared with theAlphaProfiles.Type; Reset also tests it against "P" and
    ''' "C".
    ''' </summary>
    Private strType As String
    ''' <summary>
    ''' Profile that is current on open; "NONE" means there is none, so the first listed profile is
    ''' selected.
    ''' </summary>
    Private strProfileName As String
    ''' <summary>
    ''' Values captured when a cell edit begins, so that CellEndEdit can restore the edited cell if
    ''' the combined ID grows too long.
    ''' </summary>
    Private strPrevPrefix As String
    Private nPrevNumber As Integer

    Public Property AlphaType() As String
        Get
            Return strType
        End Get
        Set(ByVal Value As String)
            strType = Value
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return strProfileName
        End Get
        Set(ByVal Value As String)
            strProfileName = Value
        End Set
    End Property

    Private Sub AlphaProfiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, j, iCurrent As Integer
        Dim nCboIndex As Integer

        cboAlphaProfile.Items.Clear()
        ' -1 marks "no current profile". Otherwise the ID from GetAlphaProfileID is matched
        ' against theAlphaProfiles.ID below.
        iCurrent = -1

        If strProfileName <> "NONE" Then
            iCurrent = GetAlphaProfileID(strType, strProfileName)
        End If

        'Populate the profile combo boxes
        j = 0
        For i = 0 To theAlphaProfiles.Count - 1
            If theAlphaProfiles.Type(i) = strType Then
                cboAlphaProfile.Items.Add(theAlphaProfiles.Name(i))
            End If
        Next i

        'Set the current profile in the comboboxes
        For i = 0 To theAlphaProfiles.Count - 1
            ' The combo position can differ from the array index, so the current profile's name is
            ' searched for among the combo items.
            If iCurrent = theAlphaProfiles.ID(i) Then
                For j = 0 To cboAlphaProfile.Items.Count - 1
                    If (theAlphaProfiles.Name(i) = cboAlphaProfile.Items.Item(j).ToString) Then
                        nCboIndex = j
                        Exit For
                    End If
                Next j
                Exit For
            End If
        Next i

        ' Setting SelectedIndex raises SelectedIndexChanged, which loads that profile's rows into
        ' the grid. If the current ID is never matched, nCboIndex stays 0.
        If cboAlphaProfile.Items.Count > 0 Then
            If iCurrent = -1 Then
                cboAlphaProfile.SelectedIndex = 0
            Else
                cboAlphaProfile.SelectedIndex = nCboIndex
            End If
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub dgvProfile_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvProfile.CellBeginEdit
        If e.ColumnIndex = 0 Then
            strPrevPrefix = ""
            If Not dgvProfile.Rows(e.RowIndex).Cells(0).Value Is Nothing Then
                strPrevPrefix = Trim(dgvProfile.Rows(e.RowIndex).Cells(0).Value.ToString)
            End If
        ElseIf e.ColumnIndex = 1 Then
            ' An empty cell, or one that does not hold a positive value, is remembered as 1, the
            ' same default that CellEndEdit applies.
            nPrevNumber = 1
            If Not dgvProfile.Rows(e.RowIndex).Cells(1).Value Is Nothing And dgvProfile.Rows(e.RowIndex).Cells(1).Value > 0 Then
                nPrevNumber = Trim(dgvProfile.Rows(e.RowIndex).Cells(1).Value.ToString)
            End If
        End If
    End Sub

    Private Sub dgvProfile_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProfile.CellEndEdit
        Dim strPrefix, strTotal As String
        Dim nNumber As Integer

        strPrefix = ""
        nNumber = 1
        ' Both cells are read, whichever column was edited, because the length limit applies to
        ' prefix and number together.
        If Not dgvProfile.Rows(e.RowIndex).Cells(0).Value Is Nothing Then
            strPrefix = Trim(dgvProfile.Rows(e.RowIndex).Cells(0).Value.ToString)
        End If

        ' An empty, DBNull or zero number is replaced by 1 in the cell, so every row keeps a begin
        ' number of at least 1.
        If Not dgvProfile.Rows(e.RowIndex).Cells(1).Value Is Nothing AndAlso Not IsDBNull(dgvProfile.Rows(e.RowIndex).Cells(1).Value) Then
            If dgvProfile.Rows(e.RowIndex).Cells(1).Value = 0 Then
                dgvProfile.Rows(e.RowIndex).Cells(1).Value = nNumber
            Else
                nNumber = Trim(dgvProfile.Rows(e.RowIndex).Cells(1).Value.ToString)
            End If
        Else
            dgvProfile.Rows(e.RowIndex).Cells(1).Value = nNumber
        End If

        ' Format with an empty pattern gives plain digits. For example, prefix "ABCDEF" with
        ' number 123 gives "ABCDEF123", which is 9 characters and so is rejected.
        strTotal = strPrefix & Format(nNumber, "")
        If strTotal.Length > 8 Then
            MsgBox("The maximum ID Size is 8 characters for the Alpha and Numeric Fields combined.")
            ' Only the cell that was just edited is put back to its begin-edit value; the other
            ' cell is left as it is.
            If e.ColumnIndex = 0 Then
                dgvProfile.Rows(e.RowIndex).Cells(0).Value = strPrevPrefix
            ElseIf e.ColumnIndex = 1 Then
                dgvProfile.Rows(e.RowIndex).Cells(1).Value = nPrevNumber
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each new row starts with BeginNumber "1".
    ''' </summary>
    Private Sub dgvProfile_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvProfile.DefaultValuesNeeded
        With e.Row
            .Cells("BeginNumber").Value = "1"
        End With
    End Sub

    ''' <summary>
    ''' Removing the handler before adding it keeps a single handler attached when the grid hands
    ''' out the same editing control again.
    ''' </summary>
    Private Sub dgvProfile_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvProfile.EditingControlShowing
        ' Reference the Textbox currently being edited 
        RemoveHandler e.Control.KeyPress, AddressOf Prefix_KeyPress
        AddHandler e.Control.KeyPress, AddressOf Prefix_KeyPress
    End Sub

    ''' <summary>
    ''' Setting KeyChar to ChrW(0) discards the key, and Asc 8 (backspace) is always let through.
    ''' The column is taken from the first selected cell: column 0 accepts letters only and
    ''' upper-cases them, column 1 accepts digits only.
    ''' </summary>
    Private Sub Prefix_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If dgvProfile.SelectedCells.Item(0).ColumnIndex = 0 Then
            If Char.IsLetter(e.KeyChar) Or Asc(e.KeyChar) = 8 Then
                e.KeyChar = Char.ToUpper(e.KeyChar)
            Else
                e.KeyChar = ChrW(0)
            End If
        ElseIf dgvProfile.SelectedCells.Item(0).ColumnIndex = 1 Then
            If Not IsNumeric(e.KeyChar.ToString) And Not Asc(e.KeyChar) = 8 Then
                e.KeyChar = ChrW(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles keys that reach the grid itself rather than an editing control. It only upper-cases
    ''' letters in column 0 and blocks nothing.
    ''' </summary>
    Private Sub dgvProfile_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles dgvProfile.KeyPress
        ' using KeyPress event
        If dgvProfile.SelectedCells.Item(0).ColumnIndex = 0 Then
            If Char.IsLetter(e.KeyChar) Then
                e.KeyChar = Char.ToUpper(e.KeyChar)
                Exit Sub
            End If
        End If
    End Sub

    Private Sub btnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        Dim i, nProfileID As Integer
        ' An empty name, which is what Cancel returns, ends the save silently further down.
        Dim strProfileName As String = Trim(InputBox("Input the name of the new profile"))
        Dim bReplace As Boolean = False

        ' "default" is matched without regard to case, so no spelling of it can be saved over.
        If LCase(strProfileName) = "default" Then
            MsgBox("You may not overwrite Default profile")
            Exit Sub
        ElseIf strProfileName = "" Then
            Exit Sub
        Else
            For i = 0 To cboAlphaProfile.Items.Count - 1
                ' Names are compared without regard to case. On Yes, the spelling stored in the
                ' combo box is kept, so that the lookup by name and the reselection below both
                ' find it.
                If (UCase(strProfileName) = UCase(cboAlphaProfile.Items(i))) Then
                    If MsgBox("The profile name " & strProfileName & " already exists.  Do you wish to replace it?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        ' The existing profile keeps its ID and only its records are replaced.
                        strProfileName = cboAlphaProfile.Items(i).ToString
                        nProfileID = GetAlphaProfileID(strType, strProfileName)
                        ' Deleting and then reloading theAlphaRecords removes the old rows from
                        ' memory before the grid rows are appended again.
                        deleteAlphaRecords(nProfileID)
                        System.Threading.Thread.Sleep(1000)     ' allow delete to take before refresh
                        getAlphaRecords()
                        bReplace = True
                        Exit For
                    Else
                        Exit Sub
                    End If
                End If
            Next i

            If Not bReplace Then
            ' Count is the next free slot. Each array is grown by one with Preserve and filled at
            ' index Count, and Count is incremented only after the ID is stored.
            ReDim Preserve theAlphaProfiles.ID(theAlphaProfiles.Count)
            ReDim Preserve theAlphaProfiles.Name(theAlphaProfiles.Count)
            ReDim Preserve theAlphaProfiles.Type(theAlphaProfiles.Count)

            theAlphaProfiles.Type(theAlphaProfiles.Count) = strType
            theAlphaProfiles.Name(theAlphaProfiles.Count) = strProfileName


            ' The new profile's ID comes back from the insert and is used both in the array and as
            ' the owner ID of every record written below.
            nProfileID = SetInsert_AlphaProfile(strType, strProfileName)
            theAlphaProfiles.ID(theAlphaProfiles.Count) = nProfileID
            theAlphaProfiles.Count = theAlphaProfiles.Count + 1
            End If

            'Save the grid info to theAlphaRecords array and write to DB
            If dgvProfile.Rows.Count > 1 Then
                ' Rows.Count - 2 skips the grid's trailing new-row placeholder.
                For i = 0 To dgvProfile.Rows.Count - 2
                    ReDim Preserve theAlphaRecords.ID(theAlphaRecords.Count)
                    ReDim Preserve theAlphaRecords.Prefix(theAlphaRecords.Count)
                    ReDim Preserve theAlphaRecords.BeginNumber(theAlphaRecords.Count)

                    theAlphaRecords.Prefix(theAlphaRecords.Count) = dgvProfile.Rows(i).Cells("Prefix").Value
                    theAlphaRecords.BeginNumber(theAlphaRecords.Count) = dgvProfile.Rows(i).Cells("BeginNumber").Value
                    ' In theAlphaRecords.ID, each entry holds the owning profile's ID, which
                    ' SelectedIndexChanged filters on.
                    theAlphaRecords.ID(theAlphaRecords.Count) = nProfileID
                    SetInsert_AlphaRecord(nProfileID, theAlphaRecords.Prefix(theAlphaRecords.Count), _
                        theAlphaRecords.BeginNumber(theAlphaRecords.Count))
                    theAlphaRecords.Count = theAlphaRecords.Count + 1
                Next
            End If

            ' Add to combobox and set as current profile
            If Not bReplace Then cboAlphaProfile.Items.Add(strProfileName)

            'Set the current profile in the comboboxes
            For i = 0 To cboAlphaProfile.Items.Count - 1
                If cboAlphaProfile.Items(i).ToString = strProfileName Then
                    cboAlphaProfile.SelectedIndex = i
                    Exit For
                End If
            Next

        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim i, nProfileID As Integer
        Me.Cursor = Cursors.WaitCursor
        ' SelectedItem must be set. Any existing records for the profile are deleted and
        ' theAlphaRecords is reloaded before the grid is written back.
        nProfileID = GetAlphaProfileID(strType, cboAlphaProfile.SelectedItem.ToString)
        deleteAlphaRecords(nProfileID)
        System.Threading.Thread.Sleep(1000)     ' allow delete to take before refresh in event of superfast processor!
        getAlphaRecords()

        nProfileID = GetAlphaProfileID(strType, cboAlphaProfile.SelectedItem.ToString)
        'Save the grid info to theAlphaRecords array and write to DB
        For i = 0 To dgvProfile.Rows.Count - 2
            ReDim Preserve theAlphaRecords.ID(theAlphaRecords.Count)
            ReDim Preserve theAlphaRecords.Prefix(theAlphaRecords.Count)
            ReDim Preserve theAlphaRecords.BeginNumber(theAlphaRecords.Count)

            theAlphaRecords.Prefix(theAlphaRecords.Count) = dgvProfile.Rows(i).Cells("Prefix").Value
            theAlphaRecords.BeginNumber(theAlphaRecords.Count) = dgvProfile.Rows(i).Cells("BeginNumber").Value
            theAlphaRecords.ID(theAlphaRecords.Count) = nProfileID
            SetInsert_AlphaRecord(nProfileID, theAlphaRecords.Prefix(theAlphaRecords.Count), _
                theAlphaRecords.BeginNumber(theAlphaRecords.Count))
            theAlphaRecords.Count = theAlphaRecords.Count + 1
        Next
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cboAlphaProfile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAlphaProfile.SelectedIndexChanged
        Dim i, nProfileID As Integer
        ' The grid is cleared first, so it shows only the rows whose stored profile ID matches the
        ' selection; the ID is also placed in the third column.
        dgvProfile.Rows.Clear()
        nProfileID = GetAlphaProfileID(strType, cboAlphaProfile.SelectedItem.ToString)

        For i = 0 To theAlphaRecords.Count - 1
            If theAlphaRecords.ID(i) = nProfileID Then
                With dgvProfile.Rows
                    .Add(theAlphaRecords.Prefix(i), theAlphaRecords.BeginNumber(i), theAlphaRecords.ID(i))
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the combo box as Load does. Reselecting raises SelectedIndexChanged, which reloads
    ''' the grid from theAlphaRecords and drops any unsaved edits.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        cboAlphaProfile.Items.Clear()
        Dim i, iCurrent As Integer
        Dim nCboIndex As Integer
        Dim strCurrentName As String = Nothing

        iCurrent = -1

        If strProfileName <> "NONE" Then
            iCurrent = GetAlphaProfileID(strType, strProfileName)
        End If

        'Populate the profile combo boxes
        For i = 0 To theAlphaProfiles.Count - 1
            If theAlphaProfiles.Type(i) = strType Then
                cboAlphaProfile.Items.Add(theAlphaProfiles.Name(i))
                ' The current name is recorded only for types "P" and "C". For any other type,
                ' nCboIndex stays 0 and the first entry is selected.
                If (strType = "P" And iCurrent = theAlphaProfiles.ID(i)) Or (strType = "C" And iCurrent = theAlphaProfiles.ID(i)) Then
                    strCurrentName = theAlphaProfiles.Name(i)
                End If
            End If
        Next

        ' The combobox is sorted, so look up the position of the current profile by name
        If strCurrentName IsNot Nothing Then
            nCboIndex = cboAlphaProfile.Items.IndexOf(strCurrentName)
        End If

        If cboAlphaProfile.Items.Count > 0 Then
            If iCurrent = -1 Then
                cboAlphaProfile.SelectedIndex = 0
            Else
                cboAlphaProfile.SelectedIndex = nCboIndex
            End If
        End If

    End Sub
    ''' <summary>
    ''' Removes the selected row, or otherwise the current cell's row, from the grid only. The
    ''' stored records change only when the profile is saved.
    ''' </summary>
    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        If dgvProfile.SelectedRows.Count = 1 Then
            dgvProfile.Rows.Remove(dgvProfile.SelectedRows(0))
        ElseIf dgvProfile.CurrentCell IsNot Nothing Then
            dgvProfile.Rows.Remove(dgvProfile.Rows(dgvProfile.CurrentCell.RowIndex))
        End If
    End Sub
End Class
