' Collects the options and filter rows for one export, which is a PAC file, a CTL file or a
' delimited point file, and then hands them to EXPORT_WRITE_File. SET_ExportFilterType has to be
' called before the form loads, because Load reads intExportType to lay out the controls and set
' the file defaults. For delimited exports, Load also reads the field order and write flags from
' the registry. Load then fills tblFilters from the Export_Filters table and binds it to
' grdExportFilters, where CellClick and CellEndEdit keep each row's Apply flag consistent. OK
' saves the table through adpFilters, stores the delimited settings, registers each applied row
' with EXPORT_FILTER_Set and writes the file. FormClosing releases the connection.
Option Explicit On
Imports JetOleDb
Imports System.IO
Imports Microsoft.Win32

Public Class frmExportFilters

    ''The following variables are used to resize the form and its objects, if required.
    Private dblHeightSF As Double = 1.0
    ''' <summary>
    ''' Both factors start at 1.0, so the positions set in Load are plain design pixels unless
    ''' Resize has already replaced them with the form's AutoScaleFactor.
    ''' </summary>
    Private dblWidthSF As Double = 1.0

    ''' <summary>
    ''' The connection string is built when the form is constructed, but the connection is opened
    ''' only in Load and is closed and disposed in FormClosing.
    ''' </summary>
    Private conSettingsDB As New OleDbConnection(getDBConnection)
    ''' <summary>
    ''' cmdFilters and adpFilters are created in Load. OK and Remove both call adpFilters.Update, so
    ''' they depend on Load having run first.
    ''' </summary>
    Private cmdFilters As OleDbCommand
    Private adpFilters As OleDbDataAdapter
    ''' <summary>
    ''' Holds the Export_Filters rows behind grdExportFilters. Add, Remove, All and None change this
    ''' table, and nothing reaches the database until adpFilters.Update runs in OK or Remove.
    ''' </summary>
    Private tblFilters As New DataTable
    ''' <summary>
    ''' Set only through SET_ExportFilterType. Load uses it to choose the layout, and OK uses it to
    ''' choose the extension, the delimited save and the success message.
    ''' </summary>
    Private intExportType As ExportType

    ''' <summary>
    ''' Loaded and stored only when intExportType is DelimitedFile, so other export types never
    ''' touch the registry.
    ''' </summary>
    Private DFileSettings As DelimitedSettings 'Stores last used settings for Delimited File export function.

    ''' <summary>
    ''' Each of the six fields PN, XX, YY, ZZ, FE and PD has a position, which is the DisplayIndex
    ''' of its column in grdExportFiltersDelimited, and a flag that says whether it is written. The
    ''' delimiter is kept alongside them.
    ''' </summary>
    Private Structure DelimitedSettings

        Public strDelimiter As String

        Public intPNPos As Integer
        Public bPNWrite As Boolean
        Public intXXPos As Integer
        Public bXXWrite As Boolean
        Public intYYPos As Integer
        Public bYYWrite As Boolean
        Public intZZPos As Integer
        Public bZZWrite As Boolean
        Public intFEPos As Integer
        Public bFEWrite As Boolean
        Public intPDPos As Integer
        Public bPDWrite As Boolean

        ''' <summary>
        ''' When the key is missing, positions 0 to 5 are used in declaration order with every flag
        ''' True and a comma delimiter. When the key exists, each missing value falls back to that
        ''' same default one at a time. For example, a key holding only Delimiter ";" gives ";" with
        ''' positions 0 to 5.
        ''' </summary>
        Public Sub LOADDefaults()

            Dim regKey As RegistryKey

            ' The key is opened read-only, and OpenSubKey returns Nothing when the key does not
            ' exist yet, which is the case before STOREDefaults has ever run.
            regKey = Registry.CurrentUser.OpenSubKey("Software\SDMS Processor\Export Delimited", False)

            If regKey Is Nothing Then
                'Substitute application defaults because defaults were not found in Registry.
                strDelimiter = ","

                intPNPos = 0
                bPNWrite = True
                intXXPos = 1
                bXXWrite = True
                intYYPos = 2
                bYYWrite = True
                intZZPos = 3
                bZZWrite = True
                intFEPos = 4
                bFEWrite = True
                intPDPos = 5
                bPDWrite = True
            Else
                'Get previous settings from Registry.
                strDelimiter = CStr(regKey.GetValue("Delimiter", ","))

                ' The position defaults are strings, and CInt turns either them or a stored DWORD
                ' into an Integer. SetValue stores the Boolean flags as strings such as "True",
                ' and CBool converts them back.
                intPNPos = CInt(regKey.GetValue("PN Position", "0"))
                bPNWrite = CBool(regKey.GetValue("PN Write", True))
                intXXPos = CInt(regKey.GetValue("XX Position", "1"))
                bXXWrite = CBool(regKey.GetValue("XX Write", True))
                intYYPos = CInt(regKey.GetValue("YY Position", "2"))
                bYYWrite = CBool(regKey.GetValue("YY Write", True))
                intZZPos = CInt(regKey.GetValue("ZZ Position", "3"))
                bZZWrite = CBool(regKey.GetValue("ZZ Write", True))
                intFEPos = CInt(regKey.GetValue("FE Position", "4"))
                bFEWrite = CBool(regKey.GetValue("FE Write", True))
                intPDPos = CInt(regKey.GetValue("PD Position", "5"))
                bPDWrite = CBool(regKey.GetValue("PD Write", True))
                ' Close is needed only in this branch, because regKey is Nothing in the other one.
                regKey.Close()
            End If

        End Sub

        ''' <summary>
        ''' Writes all thirteen values every time, so the registry always matches the last confirmed
        ''' delimited export. Integers go in as DWORD values and Booleans as strings.
        ''' </summary>
        Public Sub STOREDefaults()

            Dim regKey As RegistryKey

            ' The settings are kept under CurrentUser, which a standard user may write (LocalMachine
            ' needs an administrator). Any exception here reaches the OK handler uncaught, so the
            ' export does not run.
            regKey = Registry.CurrentUser.OpenSubKey("Software\SDMS Processor\Export Delimited", True)
            ' Opening for write returns Nothing on the first save. CreateSubKey then builds the
            ' whole path, including the parent keys.
            If regKey Is Nothing Then
                'If key does not exist, create it.
                regKey = Registry.CurrentUser.CreateSubKey("Software\SDMS Processor\Export Delimited", RegistryKeyPermissionCheck.ReadWriteSubTree)
            End If

            With regKey
                .SetValue("Delimiter", strDelimiter)
                .SetValue("PN Position", intPNPos)
                .SetValue("PN Write", bPNWrite)
                .SetValue("XX Position", intXXPos)
                .SetValue("XX Write", bXXWrite)
                .SetValue("YY Position", intYYPos)
                .SetValue("YY Write", bYYWrite)
                .SetValue("ZZ Position", intZZPos)
                .SetValue("ZZ Write", bZZWrite)
                .SetValue("FE Position", intFEPos)
                .SetValue("FE Write", bFEWrite)
                .SetValue("PD Position", intPDPos)
                .SetValue("PD Write", bPDWrite)
            End With
            regKey.Close()

        End Sub

    End Structure

    ''' <summary>
    ''' Must be called before Show or ShowDialog, because Load lays out the form from this value.
    ''' </summary>
    Public Sub SET_ExportFilterType(ByVal intType As ExportType)

        intExportType = intType

    End Sub

    Private Sub cmdExportFiltersOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportFiltersOK.Click

        ' The extension test ignores case. For a PAC export, "job" becomes "job.pac" and "JOB.PAC"
        ' is left alone, but "job.txt" becomes "job.txt.pac". Delimited exports get no extension
        ' added here.
        If intExportType = ExportType.PACFile Then
            If txtExportFiltersFile.Text.ToUpper.EndsWith(".PAC") = False Then
                txtExportFiltersFile.Text &= ".pac"
            End If
        ElseIf intExportType = ExportType.CTLFile Then
            If txtExportFiltersFile.Text.ToUpper.EndsWith(".CTL") = False Then
                txtExportFiltersFile.Text &= ".ctl"
            End If
        End If

        ' Runs after the extension is appended, so the file checked is the one that will actually
        ' be written.
        If File.Exists(txtExportFiltersFile.Text) = True Then
            Dim response As Integer
            ' Display message.
            response = MessageBox.Show("The file '" & txtExportFiltersFile.Text & "' already exists.  Do you want to overwrite it?", _
                                       "Overwrite File?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Answering No keeps the dialog open with the file name selected, and nothing has been
            ' saved yet.
            If response = Windows.Forms.DialogResult.No Then    ' User chose No.
                txtExportFiltersFile.Focus()
                txtExportFiltersFile.SelectAll()
                Exit Sub
            End If
        End If


        ' The command builder derives INSERT, UPDATE and DELETE commands from the SELECT in Load,
        ' and Update needs those commands to persist the rows added, edited or deleted in
        ' tblFilters. The save happens before the export, so filter edits are kept even when
        ' EXPORT_WRITE_File fails.
        Dim cb As OleDbCommandBuilder
        cb = New OleDbCommandBuilder(adpFilters)
        adpFilters.Update(tblFilters)

        ' Reverses what Load did: each column's current DisplayIndex becomes that field's stored
        ' position, so any reordering the user made by dragging a column is remembered.
        If intExportType = ExportType.DelimitedFile Then
            'Store the field delimiter, the order of fields, and whether or not to write each field.
            DFileSettings.strDelimiter = txtExportFiltersDelimiter.Text

            ' For example, if the user drags the XX column to the front, Columns(1).DisplayIndex
            ' becomes 0 and PN moves to 1, so intXXPos = 0 and intPNPos = 1.
            DFileSettings.intPNPos = grdExportFiltersDelimited.Columns(0).DisplayIndex
            DFileSettings.intXXPos = grdExportFiltersDelimited.Columns(1).DisplayIndex
            DFileSettings.intYYPos = grdExportFiltersDelimited.Columns(2).DisplayIndex
            DFileSettings.intZZPos = grdExportFiltersDelimited.Columns(3).DisplayIndex
            DFileSettings.intFEPos = grdExportFiltersDelimited.Columns(4).DisplayIndex
            DFileSettings.intPDPos = grdExportFiltersDelimited.Columns(5).DisplayIndex

            ' Row 0 is the single checkbox row that Load adds, and its six cells follow the same
            ' column order as the positions.
            DFileSettings.bPNWrite = CBool(grdExportFiltersDelimited.Rows(0).Cells(0).Value)
            DFileSettings.bXXWrite = CBool(grdExportFiltersDelimited.Rows(0).Cells(1).Value)
            DFileSettings.bYYWrite = CBool(grdExportFiltersDelimited.Rows(0).Cells(2).Value)
            DFileSettings.bZZWrite = CBool(grdExportFiltersDelimited.Rows(0).Cells(3).Value)
            DFileSettings.bFEWrite = CBool(grdExportFiltersDelimited.Rows(0).Cells(4).Value)
            DFileSettings.bPDWrite = CBool(grdExportFiltersDelimited.Rows(0).Cells(5).Value)

            'Save changes to Registry.
            DFileSettings.STOREDefaults()
        End If


        ' Grid column 0 is the hidden Number key. Cell 1 is Apply, and cells 2 to 5 are the filter
        ' type, tag, operator and response, which are passed on only for rows whose Apply is True.
        Dim dRow As DataGridViewRow
        For Each dRow In grdExportFilters.Rows
            If dRow.Cells(1).Value = True Then
                EXPORT_FILTER_Set(dRow.Cells(2).Value.ToString, dRow.Cells(3).Value.ToString, _
                    dRow.Cells(4).Value.ToString, dRow.Cells(5).Value.ToString)
            End If
        Next

        ' CUInt of a CheckState gives 0 for Unchecked, 1 for Checked and 2 for Indeterminate. The
        ' H and V states are passed even when Load disabled those boxes for a delimited export.
        If EXPORT_WRITE_File(intExportType, _
          txtExportFiltersFile.Text, _
          CUInt(chkExportFiltersH.CheckState), _
          CUInt(chkExportFiltersV.CheckState), _
          CUInt(chkExportFiltersSort.CheckState), _
          CUInt(chkExportFiltersCoordSys.CheckState)) = True Then
            ' Only a True result from the writer gets a success message and the Check_DisplayFiles
            ' call, each using the description for its export type.
            Select Case intExportType
                Case ExportType.PACFile
                    MessageBox.Show("The SDMS Points and Chains File '" & txtExportFiltersFile.Text & _
                        "' was successfully exported.", "Export Successful", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Check_DisplayFiles(txtExportFiltersFile.Text, "SDMS Points and Chains File (.PAC)")
                Case ExportType.CTLFile
                    MessageBox.Show("The SDMS Control File '" & txtExportFiltersFile.Text & _
                        "' was successfully exported.", "Export Successful", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Check_DisplayFiles(txtExportFiltersFile.Text, "SDMS Control File (.CTL)")
                Case ExportType.DelimitedFile
                    MessageBox.Show("The Delimited Points File '" & txtExportFiltersFile.Text & _
                        "' was successfully exported.", "Export Successful", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Check_DisplayFiles(txtExportFiltersFile.Text, "All Files (*.*)")
            End Select

        End If

        ' The form is hidden on both success and failure. Setting DialogResult ends ShowDialog (Mono
        ' leaves the other windows disabled when a modal form is ended by Hide).
        Me.DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' The new row is added straight to tblFilters and is not in the database until the next
    ''' Update. The code selects the grid's last row, where the appended row is shown, and sets its
    ''' Apply cell to False so a new filter starts out unapplied.
    ''' </summary>
    Private Sub cmdExportFiltersAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportFiltersAdd.Click

        Dim dRow As DataRow
        dRow = tblFilters.NewRow
        tblFilters.Rows.Add(dRow)
        grdExportFilters.Rows(grdExportFilters.Rows.Count - 1).Selected = True
        grdExportFilters.CurrentCell = grdExportFilters.Rows(grdExportFilters.Rows.Count - 1).Cells(1)
        grdExportFilters.CurrentCell.Value = False

    End Sub

    ''' <summary>
    ''' Nothing happens when the grid has no rows. Otherwise the current grid row is mapped through
    ''' its DataRowView to the row in tblFilters, so the right table row is deleted even if the grid
    ''' is displayed in a different order.
    ''' </summary>
    Private Sub cmdExportFiltersRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportFiltersRemove.Click

        Dim intIndex As Integer = -1
        If grdExportFilters.Rows.Count > 0 Then
            intIndex = tblFilters.Rows.IndexOf(CType(grdExportFilters.CurrentRow.DataBoundItem, DataRowView).Row)
            ' The index of the table row bound to the grid's current row is used in tblFilters.
            tblFilters.Rows(intIndex).Delete()
            Dim cb As OleDbCommandBuilder
            cb = New OleDbCommandBuilder(adpFilters)

            Try
                ' Update sends the DELETE at once, together with any other unsaved changes pending
                ' in tblFilters.
                adpFilters.Update(tblFilters)
            Catch dbEX As DBConcurrencyException
                MessageBox.Show("A concurrency exception was encountered.  Please try deleting this record at a later time.", _
                                "Concurrency Exception", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                ' RejectChanges undoes every pending change in the table, not only this deletion.
                ' Rows added or edited since the last Update are reverted along with it.
                tblFilters.Rows(intIndex).RowError = Nothing
                tblFilters.RejectChanges()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Writes the Apply column of the table directly. This does not go through CellEndEdit, so rows
    ''' are marked applied without EXPORT_FILTER_Validate.
    ''' </summary>
    Private Sub cmdExportFiltersAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportFiltersAll.Click

        Dim dRow As DataRow
        For Each dRow In tblFilters.Rows
            dRow.Item(1) = True
        Next

    End Sub

    ''' <summary>
    ''' Clears Apply on every table row. No validation is needed, because False is always accepted.
    ''' </summary>
    Private Sub cmdExportFiltersNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportFiltersNone.Click

        Dim dRow As DataRow
        For Each dRow In tblFilters.Rows
            dRow.Item(1) = False
        Next

    End Sub

    ''' <summary>
    ''' Ending ShowDialog with Cancel skips the adapter Update and the registry save, so any edits
    ''' to tblFilters are not written.
    ''' </summary>
    Private Sub cmdExportFiltersCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportFiltersCancel.Click

        Me.DialogResult = DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Unbinding the grid after the connection closes detaches tblFilters from grdExportFilters
    ''' before the form goes away.
    ''' </summary>
    Private Sub frmExportFilters_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        conSettingsDB.Close()
        conSettingsDB.Dispose()

        grdExportFilters.DataSource = Nothing

    End Sub

    ''' <summary>
    ''' The steps run in order: clear the delimited grid, lay out the form by export type, size the
    ''' filter columns, then open the database and bind tblFilters. The delimited grid must be empty
    ''' before its single settings row is added below.
    ''' </summary>
    Private Sub frmExportFilters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim dgvrRow As New DataGridViewRow
        For Each dgvrRow In grdExportFiltersDelimited.Rows
            grdExportFiltersDelimited.Rows.Remove(dgvrRow)
        Next

        Select Case intExportType
            Case ExportType.PACFile
                gbxExportFiltersDelimited.Enabled = False
                gbxExportFiltersDelimited.Visible = False
                ' Every coordinate is a design pixel value multiplied by a scale factor. For
                ' example, with dblHeightSF = 1.25 the group box top becomes CInt(125) = 125.
                gbxExportFilters.Top = CInt(100 * dblHeightSF)
                gbxExportFilters.Left = CInt(12 * dblWidthSF)
                cmdExportFiltersOK.Top = CInt(247 * dblHeightSF)
                cmdExportFiltersOK.Left = CInt(258 * dblWidthSF)

                cmdExportFiltersCancel.Top = CInt(247 * dblHeightSF)
                cmdExportFiltersCancel.Left = CInt(339 * dblWidthSF)
                chkExportFiltersCoordSys.Top = CInt(252 * dblHeightSF)
                chkExportFiltersCoordSys.Left = CInt(12 * dblWidthSF)

                ' The PAC and CTL layouts are 80 pixels shorter than the delimited one (314
                ' against 394), which matches moving the filter group box from 180 up to 100 when
                ' the delimited group box is hidden.
                Me.Height = CInt(314 * dblHeightSF)
                Me.Text = "Export SDMS Points and Chains File"
                lblExportFiltersFile.Text = "Location and Name of SDMS Points and Chains File to Create:"
                ' The default file name is the current job name with the type's extension, and OK
                ' appends the extension again if the user removes it.
                txtExportFiltersFile.Text = gsJob & ".pac"
                cdlExportFiltersFile.Filter = "SDMS Points and Chains Files (*.PAC)|*.pac"
                cdlExportFiltersFile.Title = "SDMS PAC File to Create"
                cdlExportFiltersFile.DefaultExt = ("pac")
                chkExportFiltersH.Enabled = True
                chkExportFiltersV.Enabled = True
            Case ExportType.CTLFile
                gbxExportFiltersDelimited.Enabled = False
                gbxExportFiltersDelimited.Visible = False
                gbxExportFilters.Top = CInt(100 * dblHeightSF)
                gbxExportFilters.Left = CInt(12 * dblWidthSF)
                cmdExportFiltersOK.Top = CInt(247 * dblHeightSF)
                cmdExportFiltersOK.Left = CInt(258 * dblWidthSF)
                cmdExportFiltersCancel.Top = CInt(247 * dblHeightSF)
                cmdExportFiltersCancel.Left = CInt(339 * dblWidthSF)
                chkExportFiltersCoordSys.Top = CInt(252 * dblHeightSF)
                chkExportFiltersCoordSys.Left = CInt(12 * dblWidthSF)
                Me.Height = CInt(314 * dblHeightSF)
                Me.Text = "Export SDMS Control File"
                lblExportFiltersFile.Text = "Location and Name of SDMS Control File to Create:"
                txtExportFiltersFile.Text = gsJob & ".ctl"
                cdlExportFiltersFile.Filter = "SDMS Control Files (*.CTL)|*.ctl"
                cdlExportFiltersFile.Title = "SDMS CTL File to Create"
                cdlExportFiltersFile.DefaultExt = ("ctl")
                chkExportFiltersH.Enabled = True
                chkExportFiltersV.Enabled = True
            Case ExportType.DelimitedFile
                gbxExportFiltersDelimited.Enabled = True
                gbxExportFiltersDelimited.Top = CInt(100 * dblHeightSF)
                gbxExportFiltersDelimited.Left = CInt(12 * dblWidthSF)
                gbxExportFiltersDelimited.Visible = True
                gbxExportFilters.Top = CInt(180 * dblHeightSF)
                gbxExportFilters.Left = CInt(12 * dblWidthSF)
                cmdExportFiltersOK.Top = CInt(327 * dblHeightSF)
                cmdExportFiltersOK.Left = CInt(258 * dblWidthSF)
                cmdExportFiltersCancel.Top = CInt(327 * dblHeightSF)
                cmdExportFiltersCancel.Left = CInt(339 * dblWidthSF)
                chkExportFiltersCoordSys.Top = CInt(333 * dblHeightSF)
                chkExportFiltersCoordSys.Left = CInt(12 * dblWidthSF)
                Me.Height = CInt(394 * dblHeightSF)
                Me.Text = "Export Delimited Point File"
                lblExportFiltersFile.Text = "Location and Name of Delimited Point File to Create:"
                txtExportFiltersFile.Text = gsJob & ".txt"
                cdlExportFiltersFile.Filter = "Text Files (*.TXT)|*.txt|All Files (*.*)|*.*"
                cdlExportFiltersFile.Title = "Delimited Point File to Create"
                cdlExportFiltersFile.DefaultExt = ("txt")

                ' For delimited exports the H and V boxes are disabled but keep whatever state
                ' they had.
                chkExportFiltersH.Enabled = False
                chkExportFiltersV.Enabled = False

                ' The settings must be loaded before the DisplayIndex and checkbox values below
                ' are taken from them.
                DFileSettings.LOADDefaults()

                grdExportFiltersDelimited.Columns(0).DisplayIndex = DFileSettings.intPNPos
                grdExportFiltersDelimited.Columns(1).DisplayIndex = DFileSettings.intXXPos
                grdExportFiltersDelimited.Columns(2).DisplayIndex = DFileSettings.intYYPos
                grdExportFiltersDelimited.Columns(3).DisplayIndex = DFileSettings.intZZPos
                grdExportFiltersDelimited.Columns(4).DisplayIndex = DFileSettings.intFEPos
                grdExportFiltersDelimited.Columns(5).DisplayIndex = DFileSettings.intPDPos

                ' Adds the single row of checkboxes whose cells hold the write flag for each
                ' field, in column order.
                grdExportFiltersDelimited.Rows.Add(CObj(DFileSettings.bPNWrite), _
                                                   CObj(DFileSettings.bXXWrite), _
                                                   CObj(DFileSettings.bYYWrite), _
                                                   CObj(DFileSettings.bZZWrite), _
                                                   CObj(DFileSettings.bFEWrite), _
                                                   CObj(DFileSettings.bPDWrite))

                txtExportFiltersDelimiter.Text = DFileSettings.strDelimiter

                grdExportFiltersDelimited.TopLeftHeaderCell.Value = "Field Order"
                ' The row header text is drawn by grdExportFiltersDelimited_CellPainting, centered
                ' in the header cell.
                grdExportFiltersDelimited.Rows(0).HeaderCell.Value = "Write to File"

                ' Clearing CurrentCell leaves no checkbox highlighted when the form opens.
                grdExportFiltersDelimited.CurrentCell = Nothing

        End Select

        ' The widths are scaled by dblWidthSF in the same way as the positions above.
        grdExportFilters.Columns(0).Width = CInt(58 * dblWidthSF)
        grdExportFilters.Columns(1).Width = CInt(56 * dblWidthSF)
        grdExportFilters.Columns(2).Width = CInt(51 * dblWidthSF)
        grdExportFilters.Columns(3).Width = CInt(54 * dblWidthSF)
        grdExportFilters.Columns(4).Width = CInt(125 * dblWidthSF)

        grdExportFilters.Columns(0).Resizable = DataGridViewTriState.True
        grdExportFilters.Columns(1).Resizable = DataGridViewTriState.True
        grdExportFilters.Columns(2).Resizable = DataGridViewTriState.True
        grdExportFilters.Columns(3).Resizable = DataGridViewTriState.True
        grdExportFilters.Columns(4).Resizable = DataGridViewTriState.True

        ' The connection stays open until FormClosing, and the adapter built on this SELECT is the
        ' one that OK and Remove update.
        conSettingsDB.Open()
        cmdFilters = New OleDbCommand("SELECT * FROM Export_Filters;", conSettingsDB)
        adpFilters = New OleDbDataAdapter(cmdFilters)

        adpFilters.Fill(tblFilters)
        ' The key column gets its own column at index 0 before binding, where binding puts it on
        ' Windows; Mono's grid would add it last and shift every index used below and in OK.
        grdExportFilters.Columns.Insert(0, New DataGridViewTextBoxColumn With {.Name = "Number", .DataPropertyName = "Number"})
        grdExportFilters.DataSource = tblFilters
        ' The key column stays in the grid but is hidden, which keeps cells 1 to 5 aligned with
        ' Apply, type, tag, operator and response.
        grdExportFilters.Columns(0).Visible = False

    End Sub

    ''' <summary>
    ''' Handles only row header cells (column -1, any data row). It paints their background and then
    ''' draws the header text centered. Setting Handled stops the default painting from drawing the
    ''' text a second time.
    ''' </summary>
    Private Sub grdExportFiltersDelimited_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grdExportFiltersDelimited.CellPainting
        If e.ColumnIndex = -1 And e.RowIndex > -1 Then
            e.PaintBackground(e.CellBounds, True)

            Using brush As New SolidBrush(Color.Black), sf As New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center

                e.Graphics.DrawString(e.Value.ToString(), e.CellStyle.Font, brush, e.CellBounds, sf)
            End Using

            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Clicks on the header row (RowIndex -1) are ignored. A click in column 3 opens the tag picker
    ''' for the row's filter type, and a click in column 5 requires an operator to be set first.
    ''' </summary>
    Private Sub grdExportFilters_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdExportFilters.CellClick

        Dim frmSelectTags As New frmSelectSDMSTags
        If e.RowIndex < 0 Then
            'Do Nothing
        Else
            'Check to see if user clicked on a cell needing special attention.
            Select Case e.ColumnIndex
                Case 3
                    ' The picker's mode comes from column 2. Any other value, including an empty
                    ' cell, moves the user back to the type column instead of opening the picker.
                    Dim sType As String = grdExportFilters.Rows(e.RowIndex).Cells(2).Value.ToString
                    If sType = "Tag" Then
                        frmSelectTags.SET_FilterType(frmSelectSDMSTags.FilterType.TagFilter)
                    ElseIf sType = "Point" Then
                        frmSelectTags.SET_FilterType(frmSelectSDMSTags.FilterType.PointFilter)
                    ElseIf sType = "Chain" Then
                        frmSelectTags.SET_FilterType(frmSelectSDMSTags.FilterType.ChainFilter)
                    Else
                        'No type selected.
                        MessageBox.Show("A valid Filter Type must be defined before selecting a Tag.", "Select Filter Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        grdExportFilters.CurrentCell = grdExportFilters.Rows(e.RowIndex).Cells(2)
                        Exit Sub
                    End If

                    frmSelectTags.ShowDialog(Me)
                    frmSelectTags = Nothing

                    ' The picked value is read back from this form's Tag after the picker closes,
                    ' and the cell is left unchanged when Tag is Nothing.
                    If Me.Tag <> Nothing Then grdExportFilters.CurrentCell.Value = Me.Tag
                    grdExportFilters.CurrentCell = Nothing

                Case 4
                    '--at this time, nothing is needed here because the user can type
                    '  in a valid operator from the list of Allowed_Values.
                Case 5
                    ' A DBNull cell's ToString gives an empty string, and in VB an empty string
                    ' compares equal to Nothing, so a blank operator cell shows the message.
                    If grdExportFilters.Rows(e.RowIndex).Cells(4).Value.ToString = Nothing Then
                        MessageBox.Show("A valid Filter Operator must be defined before setting the Response.", "Select Filter Operator", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        grdExportFilters.CurrentCell = grdExportFilters.Rows(e.RowIndex).Cells(4)
                        Exit Sub
                    End If
            End Select
        End If

    End Sub

    Private Sub grdExportFilters_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdExportFilters.CellEndEdit

        'This method determines, if the user is selecting "apply" for the
        'current filter setting, if the filter is valid, in which case
        'the value of "apply" is good, or if the filter is invalid, in
        'which case the value of "apply" is set to False.

        Dim bIsValid As Boolean = False

        'Check to see if the cell being edited is the first ("Apply") column.
        '  If it is and the value is set true, determine if the filter is valid.
        '  If the filter is not valid, then set cell value to false.
        If grdExportFilters.CurrentCell.ColumnIndex = 1 Then
            ' Validation uses the row's type, tag, operator and response. A failed check turns
            ' Apply back off, so an invalid filter can be applied only through the All button.
            If grdExportFilters.CurrentCell.Value = True Then
                bIsValid = EXPORT_FILTER_Validate(grdExportFilters.Rows(e.RowIndex).Cells(2).Value.ToString, _
                                                  grdExportFilters.Rows(e.RowIndex).Cells(3).Value.ToString, _
                                                  grdExportFilters.Rows(e.RowIndex).Cells(4).Value.ToString, _
                                                  grdExportFilters.Rows(e.RowIndex).Cells(5).Value.ToString)
                If bIsValid = False Then grdExportFilters.CurrentCell.Value = False
            End If
        End If

        'Check the operator column to see if the operator has been set as "ALL."  
        '  If it has not been set as all, make sure the response cell is not read-only.
        '  If it has been set as "ALL," set the response cell to readonly.
        If grdExportFilters.Rows(e.RowIndex).Cells(4).Value.ToString = "ALL" Then
            grdExportFilters.Rows(e.RowIndex).Cells(5).Value = Nothing 'Clean up the cell value.
            grdExportFilters.Rows(e.RowIndex).Cells(5).ReadOnly = True 'Prevent its being edited.
        Else
            grdExportFilters.Rows(e.RowIndex).Cells(5).ReadOnly = False 'Make sure the cell can be edited.
        End If

        'Check to see if the response cell is being edited.  If it is set it to uppercase.
        If grdExportFilters.CurrentCell.ColumnIndex = 5 Then
            ' Responses are stored in upper case whatever the user typed.
            grdExportFilters.CurrentCell.Value = grdExportFilters.CurrentCell.Value.ToString.ToUpper
        End If

        'If the cell being edited is not the first (apply) cell and the 
        '  current row's apply cell has been set to true, then make sure that
        '  the value set is still valid and set apply to false if it is not.
        If grdExportFilters.CurrentCell.ColumnIndex <> 1 And grdExportFilters.Rows(e.RowIndex).Cells(1).Value = True Then
            ' Editing any column other than Apply re-runs the validation on a row that is already
            ' applied, so a later edit cannot leave an invalid filter applied.
            bIsValid = EXPORT_FILTER_Validate(grdExportFilters.Rows(e.RowIndex).Cells(2).Value.ToString, _
                                  grdExportFilters.Rows(e.RowIndex).Cells(3).Value.ToString, _
                                  grdExportFilters.Rows(e.RowIndex).Cells(4).Value.ToString, _
                                  grdExportFilters.Rows(e.RowIndex).Cells(5).Value.ToString)
            If bIsValid = False Then grdExportFilters.Rows(e.RowIndex).Cells(1).Value = False
        End If

    End Sub

    ''' <summary>
    ''' FilterIndex 1 selects the first entry of the filter list that Load set for the current type.
    ''' AddExtension appends that type's DefaultExt when the user types a name without one.
    ''' </summary>
    Private Sub cmdExportFiltersBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportFiltersBrowse.Click
        With cdlExportFiltersFile
            .FileName = Nothing
            .FilterIndex = 1
            .InitialDirectory = theProcessorSettings.ExportFolder
            .RestoreDirectory = True
            .AddExtension = True
        End With

        If cdlExportFiltersFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtExportFiltersFile.Text = cdlExportFiltersFile.FileName()
        End If

    End Sub

    Private Sub frmExportFilters_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Since all of the coordinates and sizes for this form's controls were defined
        'in pixels, this procedure may be called to scale the form and controls based
        'upon differences in the current DPI resolution when compared to the original
        'resolution at which the program was written.

        If Me.AutoScaleFactor.Height <> 1 And Me.AutoScaleFactor.Width <> 1 Then
            ' Both factors are replaced only when height and width both differ from 1. Load reads
            ' them, but controls that have already been placed are not moved again here.
            dblHeightSF = Me.AutoScaleFactor.Height
            dblWidthSF = Me.AutoScaleFactor.Width

        End If
        'This block executes after the form has been resized and recalculates the scale factors.

    End Sub

    Private Sub chkExportFiltersH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExportFiltersH.CheckedChanged
    End Sub

    Private Sub gbxExportFiltersOptions_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbxExportFiltersOptions.Enter

    End Sub
End Class
