Imports System.ComponentModel
Imports System.Data
Imports JetOleDb
Imports SDMSProcessor.modSettings

''' <summary>
''' Returns the choice through Owner.Tag: the selected Tag text on OK, Nothing on Cancel. It must be
''' shown with an owner.
''' </summary>
Public Class frmSelectSDMSTags

    'Connection String Variables
    Private conSettingsDB As New OleDbConnection(getDBConnection)

    'Command Variables
    Private cmdTags As OleDbCommand
    Private adpTags As OleDbDataAdapter
    Private tblTags As New DataTable

    'Filter Variables
    Private intFilterType As FilterType

    Public Enum FilterType
        TagFilter = 1
        PointFilter
        ChainFilter
    End Enum

    ''' <summary>
    ''' Call this before the first show. Load runs only once, and without this call the filter stays
    ''' 0, no case matches and cmdTags is left Nothing.
    ''' </summary>
    Public Sub SET_FilterType(ByVal intShowFilterType As FilterType)
        intFilterType = intShowFilterType
    End Sub

    Private Sub frmSelectSDMSTags_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> DialogResult.OK AndAlso Me.Owner IsNot Nothing Then Me.Owner.Tag = Nothing
        conSettingsDB.Close()
        conSettingsDB.Dispose()
        grdSelSDMSTags.DataSource = Nothing
    End Sub

    Private Sub frmSelectSDMSTags_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Open required DBs
        conSettingsDB.Open()

        'Determine which command to query the DB to load up the datagrid based on what filter was chosen
        Select Case intFilterType
            Case FilterType.TagFilter
                'Get All SDMS Tags with the TagFilter set to true
                cmdTags = New OleDbCommand("SELECT SDMS_Tags.Tag, SDMS_Tags.Description From SDMS_Tags WHERE SDMS_Tags.TagFilter = TRUE;", conSettingsDB)
            Case FilterType.PointFilter
                'Get All SDMS Tags with the PointFilter set to true
                cmdTags = New OleDbCommand("SELECT SDMS_Tags.Tag, SDMS_Tags.Description From SDMS_Tags WHERE SDMS_Tags.PointFilter = TRUE;", conSettingsDB)
            Case FilterType.ChainFilter
                'Get All SDMS Tags with the ChainFilter set to true
                cmdTags = New OleDbCommand("SELECT SDMS_Tags.Tag, SDMS_Tags.Description From SDMS_Tags WHERE SDMS_Tags.ChainFilter = TRUE;", conSettingsDB)
        End Select

        'Create Data Adapters
        adpTags = New OleDbDataAdapter(cmdTags)

        'Load Data Tables
        adpTags.Fill(tblTags)

        'Set data source of datagrid to the filled datatable
        grdSelSDMSTags.DataSource = tblTags

    End Sub

    Private Sub cmdSelSDMSTagsCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelSDMSTagsCancel.Click
        'Set Owner (Form spawning this form) Tag to null then hide the form
        Me.Owner.Tag = Nothing
        ' Setting DialogResult ends ShowDialog (Mono leaves the owner disabled when a modal form is
        ' ended by Hide).
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cmdSelSDMSTagsOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelSDMSTagsOK.Click

        'Make certain a row is selected
        If grdSelSDMSTags.SelectedRows.Count = 0 Then
            MessageBox.Show("Select a Tag to continue or click Cancel.", "Select Tag", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If grdSelSDMSTags.SelectedRows.Count > 1 Then
            MessageBox.Show("Only one tag can be selected.", "Select One Tag", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'Set owners tag property to the selected rows tag value
        Me.Owner.Tag = grdSelSDMSTags.SelectedRows(0).Cells(0).Value.ToString

        'Hide the form
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub grdSelSDMSTags_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles grdSelSDMSTags.PreviewKeyDown

        Dim u As Integer
        ' Key codes map to uppercase letters. For example, pressing a gives KeyValue 65, which
        ' becomes "A", so the comparison below ignores case.
        Dim strKey As String = Convert.ToChar(e.KeyValue).ToString

        For u = 0 To grdSelSDMSTags.RowCount - 1
            ' Column 1 is Description, not Tag. The search always starts at the top, so repeated
            ' presses stay on the first match.
            If grdSelSDMSTags.Item(1, u).FormattedValue.ToString.StartsWith(strKey, StringComparison.CurrentCultureIgnoreCase) Then
                grdSelSDMSTags.CurrentCell = grdSelSDMSTags.Item(1, u)
                Exit For
            End If
        Next
        
    End Sub

End Class
