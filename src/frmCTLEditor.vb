''' <summary>
''' Dialog for editing control points and azimuths held in two grids, together with header text
''' fields and a plot of the points. Loading takes a backup of the files first, and the OK button
''' passes the header fields to CTLEdit_SAVE_Edits. On closing, the form restores the backups
''' through BACKUP_UnBackupFiles when no save succeeded, then calls CTLEdit_UNLOAD_CTLEditor with
''' the saved flag. The text boxes, cell edits, bulk error-estimate buttons and row deletions all
''' set the shared bMadeChanges flag, which the closing prompt checks. Cell checks run as editing
''' begins: CellBeginEdit fills defaults, rounds, uppercases and snapshots the value into origValue
''' for CellEndEdit to compare.
''' </summary>
Friend Class frmCTLEditor
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Cleared on load and set when a point deletion also deletes an azimuth.
	''' </summary>
	Private bDeletingRows As Boolean
	Private sPointsColumnIndex As String
	Private sAzimuthColumnIndex As String
	''' <summary>
	''' True while a find or replace started from the column popup is in progress; the menus set it,
	''' and STOP_FindReplace and Load clear it.
	''' </summary>
	Private bFindReplace As Boolean
	Private iSelStart As Short
	Private iSelLen As Short
    ''' <summary>
    ''' Set by the edit paths and cleared by CTLEdit_SET_Activate, a successful save or a restore on
    ''' close; FormClosing prompts to save only while it is True.
    ''' </summary>
    Private bMadeChanges As Boolean
    ''' <summary>
    ''' True once any save in this session succeeds; FormClosing then skips restoring the backups
    ''' and passes it on to CTLEdit_UNLOAD_CTLEditor.
    ''' </summary>
    Private bSavedFile As Boolean
    ''' <summary>
    ''' Snapshot of a cell value taken at the end of CellBeginEdit in either grid and compared in
    ''' the matching CellEndEdit; one field serves both grids because only one cell is edited at a
    ''' time.
    ''' </summary>
    Private origValue As String

	''' <summary>
	''' Public reset of the change tracking, so only edits made after it are reported by the closing
	''' prompt; it does not touch the backups taken on load.
	''' </summary>
	Public Sub CTLEdit_SET_Activate()
		
        bMadeChanges = False
        bSavedFile = False
		
	End Sub
	
	
	''' <summary>
	''' Changing the azimuth type counts as an unsaved edit, since its text is one of the values
	''' CTLEdit_SAVE_Edits receives.
	''' </summary>
	Private Sub cmbCTLEditSetAzType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCTLEditSetAzType.SelectedIndexChanged
        bMadeChanges = True
	End Sub
	
    ''' <summary>
    ''' Adding the row is left to CTLEdit_ADD_Point; this handler does not set bMadeChanges itself.
    ''' </summary>
    Private Sub cmdCTLEditAddPoint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCTLEditAddPoint.Click

        Dim bAddedRow As Boolean
        bAddedRow = False
        bAddedRow = CTLEdit_ADD_Point()

    End Sub

    ''' <summary>
    ''' Close goes through frmCTLEditor_FormClosing, so Cancel still offers to save pending edits
    ''' and restores the backups when nothing was saved.
    ''' </summary>
    Private Sub cmdCTLEditCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCTLEditCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' The new azimuth row is created by CTLEdit_ADD_Azimuth; as with points, the change flag is
    ''' not set here.
    ''' </summary>
    Private Sub cmdCTLEditNewAzimuth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCTLEditNewAzimuth.Click

        Dim bAddedRow As Boolean
        bAddedRow = False
        bAddedRow = CTLEdit_ADD_Azimuth()

    End Sub

    ''' <summary>
    ''' Only a True result clears bMadeChanges and sets bSavedFile; on False both stay as they were,
    ''' which FormClosing relies on to keep the dialog open after a failed save.
    ''' </summary>
    Private Sub cmdCTLEditOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCTLEditOK.Click

        Dim bGoodSave As Boolean
        bGoodSave = False

        bGoodSave = CTLEdit_SAVE_Edits(Me.txtCTLEditHorDatum.Text, Me.txtCTLEditVertDatum.Text, Me.txtCTLEditZone.Text, _
            Me.txtCTLEditUnits.Text, Me.txtCTLEditSDMSHeader.Text, Me.cmbCTLEditSetAzType.Text)
        If bGoodSave = False Then
            MsgBox("An error occurred while saving your edits.", MsgBoxStyle.Exclamation, "Unknown Error")
            Exit Sub
        Else
            bMadeChanges = False
            bSavedFile = True
            MsgBox("Your edits have been saved.", MsgBoxStyle.Information, "Edits Saved")
        End If

    End Sub

    ''' <summary>
    ''' Validates the text once, then writes it to AzimuthErrEst with four decimals; e.g. 1.5 is
    ''' stored as 1.5000, and dgvCTLAzimuth_CellBeginEdit rewrites that to 1.50 the next time the
    ''' cell is opened.
    ''' </summary>
    Private Sub cmdCTLEditSetAz_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCTLEditSetAz.Click

        Dim iRow As Integer

        If IsNumeric(Me.txtCTLEditSetAz.Text) = False Then
            MsgBox("The error estimate must be a numeric value.", MsgBoxStyle.Exclamation, "Invalid Value")
            Exit Sub
        ElseIf CSng(Me.txtCTLEditSetAz.Text) > 9999.99 Or CSng(Me.txtCTLEditSetAz.Text) < 0.01 Then
            MsgBox("The error estimate must be between 0.01 and 9999.99", MsgBoxStyle.Exclamation, "Invalid Value")
            Exit Sub
        End If

        ' Only selected rows change, and with none selected nothing happens. Values written from
        ' code bypass CellBeginEdit and CellEndEdit, so their checks do not run for these cells
        ' and the loop sets bMadeChanges itself.
        For iRow = 0 To Me.dgvCTLAzimuth.SelectedRows.Count - 1
            Me.dgvCTLAzimuth.SelectedRows.Item(iRow).Cells("AzimuthErrEst").Value = Format(Val(Me.txtCTLEditSetAz.Text), "#0.0000")
            bMadeChanges = True
        Next iRow

    End Sub

    ''' <summary>
    ''' Applies one horizontal error estimate to every selected points row, with cmbCTLEditSetXY
    ''' choosing the columns by its exact item text.
    ''' </summary>
    Private Sub cmdCTLEditSetXY_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCTLEditSetXY.Click

        Dim iRow As Integer

        If IsNumeric(Me.txtCTLEditSetXY.Text) = False Then
            MsgBox("The error estimate must be a numeric value.", MsgBoxStyle.Exclamation, "Invalid Value")
            Exit Sub
        ElseIf CSng(Me.txtCTLEditSetXY.Text) > 99.9999 Or CSng(Me.txtCTLEditSetXY.Text) < 0.0001 Then
            MsgBox("The error estimate must be between 0.0001 and 99.9999", MsgBoxStyle.Exclamation, "Invalid Value")
            Exit Sub
        End If

        ' Matching is on the displayed text, so a combo item whose wording differs from these
        ' cases falls to Case Else; Load selects item 0, so a choice is normally present.
        Select Case Me.cmbCTLEditSetXY.Text

            Case "New Northing & Easting Error Estimates"
                For iRow = 0 To Me.dgvCTLPoints.SelectedRows.Count - 1
                    ' The format "#0.0000" gives four decimals and at least one integer digit,
                    ' e.g. 0.25 becomes 0.2500.
                    Me.dgvCTLPoints.SelectedRows.Item(iRow).Cells("NorthingErrEst").Value = Format(Val(Me.txtCTLEditSetXY.Text), "#0.0000")
                    Me.dgvCTLPoints.SelectedRows.Item(iRow).Cells("EastingErrEst").Value = Format(Val(Me.txtCTLEditSetXY.Text), "#0.0000")
                    bMadeChanges = True
                Next iRow

            Case "New Northing Error Estimates"
                For iRow = 0 To Me.dgvCTLPoints.SelectedRows.Count - 1
                    Me.dgvCTLPoints.SelectedRows.Item(iRow).Cells("NorthingErrEst").Value = Format(Val(Me.txtCTLEditSetXY.Text), "#0.0000")
                    bMadeChanges = True
                Next iRow

            Case "New Easting Error Estimates"
                For iRow = 0 To Me.dgvCTLPoints.SelectedRows.Count - 1
                    Me.dgvCTLPoints.SelectedRows.Item(iRow).Cells("EastingErrEst").Value = Format(Val(Me.txtCTLEditSetXY.Text), "#0.0000")
                    bMadeChanges = True
                Next iRow

            Case Else
                MsgBox("Unknown Horizontal Error Estimate Type", MsgBoxStyle.Exclamation, "Unknown Type")
        End Select

    End Sub

    ''' <summary>
    ''' Same flow as the horizontal button, but it always writes ElevationErrEst and needs no type
    ''' choice.
    ''' </summary>
    Private Sub cmdCTLEditSetZ_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCTLEditSetZ.Click

        Dim iRow As Integer

        If IsNumeric(Me.txtCTLEditSetZ.Text) = False Then
            MsgBox("The error estimate must be a numeric value.", MsgBoxStyle.Exclamation, "Invalid Value")
            Exit Sub
        ElseIf CSng(Me.txtCTLEditSetZ.Text) > 99.9999 Or CSng(Me.txtCTLEditSetZ.Text) < 0.0001 Then
            MsgBox("The error estimate must be between 0.0001 and 99.9999", MsgBoxStyle.Exclamation, "Invalid Value")
            Exit Sub
        End If

        For iRow = 0 To Me.dgvCTLPoints.SelectedRows.Count - 1
            Me.dgvCTLPoints.SelectedRows.Item(iRow).Cells("ElevationErrEst").Value = Format(Val(Me.txtCTLEditSetZ.Text), "#0.0000")
            bMadeChanges = True
        Next iRow

    End Sub

    Private Sub frmCTLEditor_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

    End Sub

    ''' <summary>
    ''' Runs before the user can edit, so the backup captures the files as they were when the dialog
    ''' opened.
    ''' </summary>
    Private Sub frmCTLEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim bGoodBackup As Boolean
        bGoodBackup = False

        bDeletingRows = False
        bFindReplace = False

        bGoodBackup = BACKUP_BackupFiles()
        ' A failed backup only warns; the dialog still opens, and FormClosing will still try to
        ' restore.
        If bGoodBackup = False Then
            MsgBox("An error occurred while backing up your files.", MsgBoxStyle.Exclamation, "Unknown Error")
        End If

        Me.cmbCTLEditSetXY.SelectedIndex = 0

        ' Sets the second tab page's Visible to False; the find/replace menus still treat tab
        ' index 1 as the azimuth grid.
        tabControlEditor.TabPages(1).Visible = False

    End Sub

    ''' <summary>
    ''' TextChanged also fires when code assigns Text, so any filling of these boxes after the flags
    ''' are reset counts as an edit.
    ''' </summary>
    Private Sub txtCTLEditHorDatum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCTLEditHorDatum.TextChanged
        bMadeChanges = True
    End Sub

    Private Sub txtCTLEditSDMSHeader_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCTLEditSDMSHeader.TextChanged
        bMadeChanges = True
    End Sub

    Private Sub txtCTLEditUnits_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCTLEditUnits.TextChanged
        bMadeChanges = True
    End Sub

    Private Sub txtCTLEditVertDatum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCTLEditVertDatum.TextChanged
        bMadeChanges = True
    End Sub

    Private Sub txtCTLEditZone_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCTLEditZone.TextChanged
        bMadeChanges = True
    End Sub

    ''' <summary>
    ''' There are three outcomes: Yes saves first, Cancel keeps the form open, and No (or having no
    ''' pending edits) falls through to the restore step.
    ''' </summary>
    Private Sub frmCTLEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim iAnswer As Short
        iAnswer = 0
        Dim bGoodUnBackup As Boolean
        bGoodUnBackup = False

        If bMadeChanges = True Then
            iAnswer = MsgBox("Changes have been made but not saved. Would you like to save these changes now?", MsgBoxStyle.YesNoCancel, "Save Changes?")
            If iAnswer = MsgBoxResult.Yes Then
                ' Runs the same save as OK. If the save fails, bMadeChanges stays True and the
                ' dialog stays open so the edits are kept.
                cmdCTLEditOK_Click(cmdCTLEditOK, New System.EventArgs())
                If bMadeChanges = True Then
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf iAnswer = MsgBoxResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' bSavedFile reflects any save this session, so if the user saved once, edited again and
        ' answered No, the restore is skipped even though the later edits were discarded.
        If bSavedFile = False Then
            bGoodUnBackup = BACKUP_UnBackupFiles()
            If bGoodUnBackup = False Then
                MsgBox("An error occurred unbacking up files.", MsgBoxStyle.Exclamation, "Unknown Error")
                ' On a failed restore the handler returns before CTLEdit_UNLOAD_CTLEditor, while
                ' the close itself still goes ahead because e.Cancel is not set.
                Exit Sub
            End If

            bMadeChanges = False
        End If

        ' Reached on every close that gets past the restore step, with bSavedFile telling the
        ' routine whether a save happened this session.
        CTLEdit_UNLOAD_CTLEditor(bSavedFile)

    End Sub

    ''' <summary>
    ''' This runs when editing starts, so the checks here apply to the value already in the cell;
    ''' Point IDs are checked on the typed value in CellValidating.
    ''' </summary>
    Private Sub dgvCTLPoints_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvCTLPoints.CellBeginEdit
        
        Select Case Me.dgvCTLPoints.Columns(e.ColumnIndex).Name

            Case "PointID"

                ' Point IDs are checked on the typed value in dgvCTLPoints_CellValidating.


                '-Check Northing & Easting and Z
            Case "Northing", "Easting", "Elevation"

                ' An empty coordinate becomes the -99999 placeholder before the numeric test, so
                ' blank cells pass it; CTLEdit_DRAW_CTLPoints skips rows with -99999 in Northing
                ' or Easting.
                If Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "" Then
                    Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "-99999"
                End If

                If IsNumeric(Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) = False Then
                    MsgBox("The '" & Me.dgvCTLPoints.Columns(e.ColumnIndex).Name & "' field must have a numeric value.", MsgBoxStyle.Exclamation, "Numeric Value Required")
                    e.Cancel = True
                    Exit Sub
                End If

            Case "NorthingErrEst", "EastingErrEst", "ElevationErrEst"

                ' An empty error estimate defaults to 0.001, which passes the range check and is
                ' stored as 0.0010 by the Format below.
                If Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "" Then
                    Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0.001"
                End If

                If IsNumeric(Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) = False Then
                    MsgBox("The '" & Me.dgvCTLPoints.Columns(e.ColumnIndex).Name & "' field must have a numeric value.", MsgBoxStyle.Exclamation, "Numeric Value Required")
                    e.Cancel = True
                    Exit Sub
                ElseIf CSng(Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) > 99.9999 Or CSng(Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) < 0.0001 Then
                    MsgBox("The '" & Me.dgvCTLPoints.Columns(e.ColumnIndex).Name & "' field must be between 0.0001 and 99.9999.", MsgBoxStyle.Exclamation, "Invalid Error Estimate")
                    e.Cancel = True
                    Exit Sub
                End If

                ' Rounds to four places as the edit starts, e.g. 2.5 becomes 2.5000.
                Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Format(Val(Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), "#0.0000")

        End Select

        ' Runs for every column not cancelled above, so a Point ID is uppercased when its edit
        ' begins; a lowercase ID typed now stays lowercase until the cell is next opened.
        Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = UCase(Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)

        ' Taken after the defaults, rounding and uppercasing, so those rewrites alone never count
        ' as an edit in dgvCTLPoints_CellEndEdit.
        origValue = Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

    End Sub

    ''' <summary>
    ''' Checks a Point ID on the value the user typed, before it is committed.
    ''' </summary>
    Private Sub dgvCTLPoints_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvCTLPoints.CellValidating

        Dim GoodVALID_PointID As Boolean
        GoodVALID_PointID = True
        Dim lRow As Long
        lRow = 0

        ' CellValidating fires whenever the current cell is left, edited or not; the edit-mode
        ' test keeps plain navigation through a Point ID cell from raising these messages.
        If Me.dgvCTLPoints.Columns(e.ColumnIndex).Name <> "PointID" OrElse Me.dgvCTLPoints.IsCurrentCellInEditMode = False Then
            Exit Sub
        End If

        '-Be sure the point ID isn't null
        If e.FormattedValue = "" Then
            MsgBox("A Point ID is required.", MsgBoxStyle.Exclamation, "Invalid Point ID")
            e.Cancel = True
            Exit Sub
        End If

        '-Be sure that this isn't a duplicate station number.
        For lRow = 0 To (Me.dgvCTLPoints.Rows.Count - 1)
            ' Compares the typed text with every other row's committed Point ID; the row being
            ' edited is skipped, so keeping its own ID is not a duplicate.
            If lRow <> e.RowIndex AndAlso Me.dgvCTLPoints.Rows(lRow).Cells("PointID").Value = e.FormattedValue Then
                MsgBox("The specified Point ID '" & e.FormattedValue & "' already exists.", MsgBoxStyle.Exclamation, "Invalid Point ID")
                e.Cancel = True
                Exit Sub
            End If
        Next lRow

        ' Runs last, so an empty or duplicate ID is reported before the VALID_PointID check.
        GoodVALID_PointID = VALID_PointID(e.FormattedValue)
        If GoodVALID_PointID = False Then
            MsgBox("The specified Point ID '" & e.FormattedValue & "' is invalid. Only alphanumeric characters are permitted.", MsgBoxStyle.Exclamation, "Invalid Point ID")
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Any difference between the committed value and origValue marks an unsaved edit.
    ''' </summary>
    Private Sub dgvCTLPoints_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCTLPoints.CellEndEdit

        If Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> origValue Then
            bMadeChanges = True
        Else
            'We want to check if the cell value is "" but the original value was not then changes have been made.
            If Me.dgvCTLPoints.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "" And origValue <> "" Then
                bMadeChanges = True
            End If
            origValue = ""
        End If

    End Sub

    ''' <summary>
    ''' As in the points grid, these checks see the value already in the cell when editing starts,
    ''' not the text the user is about to type.
    ''' </summary>
    Private Sub dgvCTLAzimuth_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvCTLAzimuth.CellBeginEdit
        
        Dim GoodReturn As Boolean
        GoodReturn = False

        ' InStr matches any column whose name contains PointID, FromPointID included, so each such
        ' column gets the VALID_PointID check and uppercasing.
        If InStr(1, Me.dgvCTLAzimuth.Columns(e.ColumnIndex).Name, "PointID") <> 0 Then
            '-Be sure the point ID contains all alphanumeric characters
            GoodReturn = VALID_PointID(Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            If GoodReturn = False Then
                MsgBox("The specified Point ID '" & Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value & "' is invalid. Only alphanumeric characters are permitted.", MsgBoxStyle.Exclamation, "Invalid Point ID")
                e.Cancel = True
                Exit Sub
            End If

            '-Force all point ID's to uppercase
            Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = UCase(Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        End If

        '-Be sure that this From Point ID is an existing control point ID
        If Me.dgvCTLAzimuth.Columns(e.ColumnIndex).Name = "FromPointID" Then
            ' Runs after the uppercasing above, so CTLEdit_ISA_ControlPoint receives the
            ' uppercased ID.
            GoodReturn = CTLEdit_ISA_ControlPoint(Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            If GoodReturn = False Then
                MsgBox("The From Point ID specified '" & Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value & "' is not an existing control point.", MsgBoxStyle.Exclamation, "Invalid Point ID")
                e.Cancel = True
                Exit Sub
            End If
        End If

        If Me.dgvCTLAzimuth.Columns(e.ColumnIndex).Name = "AzimuthErrEst" Then
            If Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "" Then
                ' An empty error estimate defaults to 0.10 before the numeric and range tests.
                Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0.10"
            End If

            If IsNumeric(Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) = False Then
                MsgBox("The '" & Me.dgvCTLAzimuth.Columns(e.ColumnIndex).Name & "' field must have a numeric value.", MsgBoxStyle.Exclamation, "Numeric Value Required")
                e.Cancel = True
                Exit Sub
            ElseIf CSng(Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) > 9999.99 Or CSng(Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) < 0.01 Then
                MsgBox("The '" & Me.dgvCTLAzimuth.Columns(e.ColumnIndex).Name & "' field must be between 0.01 and 9999.99.", MsgBoxStyle.Exclamation, "Invalid Error Estimate")
                e.Cancel = True
                Exit Sub
            End If

            ' Stores two decimals, e.g. 1.5 becomes 1.50; four-decimal values written by
            ' cmdCTLEditSetAz_Click are shortened here.
            Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Format(Val(Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), "###0.00")
        End If

        ' Snapshot taken after the default and rounding, so opening and leaving an unchanged cell
        ' is not an edit.
        origValue = Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

    End Sub

    ''' <summary>
    ''' Same comparison as in the points grid, against the snapshot taken in
    ''' dgvCTLAzimuth_CellBeginEdit.
    ''' </summary>
    Private Sub dgvCTLAzimuth_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCTLAzimuth.CellEndEdit

        If Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> origValue Then
            bMadeChanges = True
        Else
            'We want to check if the cell value is "" but the original value was not then changes have been made.
            If Me.dgvCTLAzimuth.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "" And origValue <> "" Then
                bMadeChanges = True
            End If
            origValue = ""
        End If

    End Sub

    Private Sub dgvCTLPoints_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCTLPoints.CellEnter

        If bFindReplace = True Then
        End If

    End Sub

    Private Sub dgvCTLPoints_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCTLPoints.CellLeave

    End Sub

    Private Sub dgvCTLAzimuth_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCTLAzimuth.CellEnter

    End Sub

    Private Sub dgvCTLAzimuth_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCTLAzimuth.CellLeave

    End Sub

    Private Sub mnuDeletePoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeletePoints.Click

        Dim bIsFromStation As Boolean
        bIsFromStation = False
        Dim i As Integer
        Dim iAnswer As Short
        iAnswer = 0

        ' The loop below walks the selection from the last index down because each Remove drops a
        ' row from SelectedRows; a No answer leaves that row selected, and the loop moves to the
        ' next lower index.
        If Me.dgvCTLPoints.SelectedRows.Count > 0 Then

            '-Be sure to delete all selected rows
            For i = Me.dgvCTLPoints.SelectedRows.Count - 1 To 0 Step -1

                '-If this deletion results in a azimuth being deleted, make sure the user wants to delete
                bIsFromStation = CTLEdit_ISA_FromStation(Me.dgvCTLPoints.SelectedRows(i).Cells("PointID").Value)
                ' Points that CTLEdit_ISA_FromStation reports as used by an azimuth get a stronger
                ' prompt instead, since deleting them removes that azimuth too.
                If bIsFromStation = False Then
                    iAnswer = MsgBox("Are you sure you want to delete point '" & Me.dgvCTLPoints.SelectedRows(i).Cells("PointID").Value & _
                        "'?", MsgBoxStyle.YesNo, "Delete Point?")
                    If iAnswer = MsgBoxResult.Yes Then
                        Me.dgvCTLPoints.Rows.Remove(Me.dgvCTLPoints.SelectedRows(i))
                        bMadeChanges = True
                        If Me.dgvCTLPoints.SelectedRows.Count = 0 Then
                            Exit For
                        Else
                            bMadeChanges = True
                        End If
                    End If
                Else
                    '-Deleting this point will delete an azimuth
                    iAnswer = MsgBox("The point selected for deletion '" & Me.dgvCTLPoints.SelectedRows(i).Cells("PointID").Value & _
                        "' is required for an azimuth. Deleting " & _
                        "this point will also delete the azimuth. Do you wish to delete this point?", MsgBoxStyle.YesNo, "Delete Point?")
                    If iAnswer = MsgBoxResult.Yes Then
                        ' The azimuth is deleted by Point ID before the row is removed, while
                        ' SelectedRows(i) still refers to this point.
                        CTLEdit_DELETE_Azimuth(Me.dgvCTLPoints.SelectedRows(i).Cells("PointID").Value)
                        bDeletingRows = True
                        Me.dgvCTLPoints.Rows.Remove(Me.dgvCTLPoints.SelectedRows(i))
                        bMadeChanges = True
                        If Me.dgvCTLPoints.SelectedRows.Count = 0 Then
                            Exit For
                        Else
                            bMadeChanges = True
                        End If
                    End If
                End If
            Next i
        Else
            MsgBox("Must select row(s) to delete.")
        End If

    End Sub

    ''' <summary>
    ''' Deletes without a prompt: every selected azimuth row, or the current cell's row when nothing
    ''' is selected.
    ''' </summary>
    Private Sub DeleteAzimuthsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAzimuthsToolStripMenuItem.Click

        Dim i As Integer

        If Me.dgvCTLAzimuth.SelectedRows.Count > 0 Then

            '-Be sure to delete all selected rows
            For i = Me.dgvCTLAzimuth.SelectedRows.Count - 1 To 0 Step -1
                Me.dgvCTLAzimuth.Rows.Remove(Me.dgvCTLAzimuth.SelectedRows(i))
                bMadeChanges = True
            Next i

        Else
            If IsNothing(Me.dgvCTLAzimuth.CurrentCell) = False Then
                Me.dgvCTLAzimuth.Rows.Remove(Me.dgvCTLAzimuth.Rows(Me.dgvCTLAzimuth.CurrentCell.RowIndex))
                bMadeChanges = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Public so the find/replace side can end the mode; it clears the flag set by the popup menus
    ''' and brings this form back to the front with Activate.
    ''' </summary>
    Public Sub STOP_FindReplace()

        bFindReplace = False
        Activate()

    End Sub

    ''' <summary>
    ''' Plots each drawable control point as a dot. The points are scaled uniformly to fill nWidth
    ''' by nHeight with a small margin and centred on their bounding box.
    ''' </summary>
    Public Sub CTLEdit_DRAW_CTLPoints(ByRef g As Drawing.Graphics, ByVal nWidth As Integer, ByVal nHeight As Integer)

        ' Sized from the grid's row count, so every row has a slot; iCTLNumberCount is a Short used
        ' as the fill index.
        Dim CTLPoint(Me.dgvCTLPoints.Rows.Count) As CTLPoint
        Dim dblTopCNorthing As Double
        dblTopCNorthing = -999999999

        Dim dblTopCEasting As Double
        dblTopCEasting = -999999999

        Dim dblBottomCNorthing As Double
        dblBottomCNorthing = 999999999

        Dim dblBottomCEasting As Double
        dblBottomCEasting = 999999999

        Dim lCTLIndex As Long
        lCTLIndex = 0

        Dim iCTLNumberCount As Short
        iCTLNumberCount = 0

        Dim ca As Short
        ca = 0

        Dim ZoomX As Double
        Dim ZoomY As Double
        Dim NewZoom As Double
        Dim ymin As Double
        Dim ymax As Double
        Dim xmin As Double
        Dim xmax As Double
        Dim iPointX As Integer
        Dim iPointY As Integer

        iCTLNumberCount = 0

        With Me.dgvCTLPoints

            ' With no rows the method returns before painting, so not even the white background is
            ' drawn.
            If .Rows.Count - 1 < 0 Then
                Exit Sub
            End If

            '-Loop thru the control point info
            For lCTLIndex = 0 To (Me.dgvCTLPoints.Rows.Count - 1)

                '-Filter out bad rows of data
                If CDbl(Me.dgvCTLPoints.Rows(lCTLIndex).Cells("Northing").Value) <> -99999 And CDbl(Me.dgvCTLPoints.Rows(lCTLIndex).Cells("Easting").Value) <> -99999 Then

                    '-Transfer the UCTL point info to the CTL points array
                    CTLPoint(iCTLNumberCount).dblNorthing = -CDbl(Me.dgvCTLPoints.Rows(lCTLIndex).Cells("Northing").Value)
                    ' Only rows whose Northing and Easting are not the -99999 placeholder reach
                    ' here; northings are stored negated so larger northings get smaller y values
                    ' and plot higher, since screen y grows downward.
                    CTLPoint(iCTLNumberCount).dblEasting = CDbl(Me.dgvCTLPoints.Rows(lCTLIndex).Cells("Easting").Value)

                    '-Get the highest northings and easting
                    If CTLPoint(iCTLNumberCount).dblNorthing > dblTopCNorthing Then
                        dblTopCNorthing = CTLPoint(iCTLNumberCount).dblNorthing
                    End If

                    If CTLPoint(iCTLNumberCount).dblEasting > dblTopCEasting Then
                        dblTopCEasting = CTLPoint(iCTLNumberCount).dblEasting
                    End If

                    '-Get the smallest northing and easting
                    If CTLPoint(iCTLNumberCount).dblNorthing < dblBottomCNorthing Then
                        dblBottomCNorthing = CTLPoint(iCTLNumberCount).dblNorthing
                    End If

                    If CTLPoint(iCTLNumberCount).dblEasting < dblBottomCEasting Then
                        dblBottomCEasting = CTLPoint(iCTLNumberCount).dblEasting
                    End If

                    '-Increment the current point to write counter
                    iCTLNumberCount = iCTLNumberCount + 1
                End If

            Next lCTLIndex

            'Get current zoom
            ZoomX = Math.Abs(nWidth / ((dblTopCEasting - dblBottomCEasting) * 1.05))
            ' Each axis zoom fits its span plus 5% into the panel, and taking the smaller keeps
            ' one scale for both axes. Example: width 400, height 300, eastings 1000 to 1200 and
            ' northings 5000 to 5100 give ZoomX 400/210 ≈ 1.905 and ZoomY 300/105 ≈ 2.857, so
            ' NewZoom ≈ 1.905.
            ZoomY = Math.Abs(nHeight / ((dblTopCNorthing - dblBottomCNorthing) * 1.05))

            NewZoom = ZoomX

            If ZoomY < NewZoom Then
                NewZoom = ZoomY
            End If

            ' When both spans are zero the zoom is infinite; any finite scale centres the point.
            If Double.IsInfinity(NewZoom) Then
                NewZoom = 1
            End If

            'Get current location
            ymin = dblBottomCNorthing + (dblTopCNorthing - dblBottomCNorthing) / 2 - ((nHeight / NewZoom) / 2)
            ' The window is centred on the bounding box and sized from the panel. Continuing the
            ' example, xmin = 1100 − (400/1.905)/2 = 995 and ymin = −5050 − (300/1.905)/2 =
            ' −5128.75.
            ymax = dblBottomCNorthing + (dblTopCNorthing - dblBottomCNorthing) / 2 + ((nHeight / NewZoom) / 2)
            xmin = dblBottomCEasting + (dblTopCEasting - dblBottomCEasting) / 2 - ((nWidth / NewZoom) / 2)
            xmax = dblBottomCEasting + (dblTopCEasting - dblBottomCEasting) / 2 + ((nWidth / NewZoom) / 2)

            ' Only the first iCTLNumberCount slots were filled; if every row was filtered out, the
            ' loop below draws nothing and only this white background shows.
            g.FillRectangle(System.Drawing.Brushes.White, New Rectangle(0, 0, nWidth, nHeight))

            '-Draw the PNEZD positions
            For ca = 0 To iCTLNumberCount - 1

                ' Example: easting 1000 maps to x = (1000 − 995) × 1.905 ≈ 10, and northing 5100,
                ' stored as −5100, maps to y = 28.75 × 1.905 ≈ 55.
                iPointX = CLng((CTLPoint(ca).dblEasting - xmin) * NewZoom)
                iPointY = CLng((CTLPoint(ca).dblNorthing - ymin) * NewZoom)

                ' Shifting by 2 centres the 4 by 4 ellipse on the computed point.
                iPointX = iPointX - 2
                iPointY = iPointY - 2

                g.FillEllipse(System.Drawing.Brushes.Black, iPointX, iPointY, 4, 4)

            Next ca

        End With

    End Sub

    ''' <summary>
    ''' Redraws from the current grid contents, at the picture box's current size, on every paint.
    ''' </summary>
    Private Sub picCTLEdit_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picCTLEdit.Paint

        Call CTLEdit_DRAW_CTLPoints(e.Graphics, picCTLEdit.Width, picCTLEdit.Height)

    End Sub

    ''' <summary>
    ''' Column of the last header click in either grid; the find/replace menus pass it so the search
    ''' targets that column.
    ''' </summary>
    Dim iColNum As Integer
    ''' <summary>
    ''' Location of the last MouseClick in either grid, used as the position for the popup menus.
    ''' </summary>
    Dim iMouseX As Integer
    Dim iMouseY As Integer

    Private Sub dgvCTLPoints_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvCTLPoints.ColumnHeaderMouseClick

        iColNum = e.ColumnIndex
        ' Only a right click opens the field menu; any other button hides it.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.mnuFieldsPopup.Show(Me.dgvCTLPoints, iMouseX, iMouseY)
        Else
            Me.mnuFieldsPopup.Hide()
        End If

    End Sub

    Private Sub dgvCTLPoints_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvCTLPoints.MouseClick

        iMouseX = e.Location.X
        iMouseY = e.Location.Y

    End Sub

    ''' <summary>
    ''' Right-clicking a row header opens the points delete menu at the last click position.
    ''' </summary>
    Private Sub dgvCTLPoints_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvCTLPoints.RowHeaderMouseClick

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.mnuPointsPopup.Show(Me.dgvCTLPoints, iMouseX, iMouseY)
        Else
            Me.mnuPointsPopup.Hide()
        End If

    End Sub

    Private Sub mnuFindFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindFields.Click

        ' Marks find/replace as active until STOP_FindReplace clears it; the tab index picks the
        ' grid, 0 for points and 1 for azimuths.
        bFindReplace = True

        Select Case tabControlEditor.SelectedIndex
            Case 0
                iRow = 0
                FRUG_ShowFind(Me.dgvCTLPoints, iColNum)
            Case 1
                iRow = 0
                FRUG_ShowFind(Me.dgvCTLAzimuth, iColNum)
        End Select

    End Sub

    ''' <summary>
    ''' Same routing as mnuFindFields_Click, but it opens the replace dialog instead.
    ''' </summary>
    Private Sub mnuReplaceFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReplaceFields.Click

        bFindReplace = True

        Select Case tabControlEditor.SelectedIndex
            Case 0
                iRow = 0
                FRUG_ShowReplace(Me.dgvCTLPoints, iColNum)
            Case 1
                iRow = 0
                FRUG_ShowReplace(Me.dgvCTLAzimuth, iColNum)
        End Select

    End Sub

    ''' <summary>
    ''' Shares iColNum and mnuFieldsPopup with the points grid; the grid searched still follows the
    ''' selected tab.
    ''' </summary>
    Private Sub dgvCTLAzimuth_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvCTLAzimuth.ColumnHeaderMouseClick
        iColNum = e.ColumnIndex
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.mnuFieldsPopup.Show(Me.dgvCTLAzimuth, iMouseX, iMouseY)
        Else
            Me.mnuFieldsPopup.Hide()
        End If
    End Sub

    Private Sub dgvCTLAzimuth_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvCTLAzimuth.MouseClick
        iMouseX = e.Location.X
        iMouseY = e.Location.Y
    End Sub

    ''' <summary>
    ''' Right-clicking an azimuth row header opens the azimuth delete menu at the last click
    ''' position.
    ''' </summary>
    Private Sub dgvCTLAzimuth_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvCTLAzimuth.RowHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.mnuAzimuthsPopup.Show(Me.dgvCTLAzimuth, iMouseX, iMouseY)
        Else
            Me.mnuAzimuthsPopup.Hide()
        End If
    End Sub

End Class
