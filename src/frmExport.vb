' Exports the current job to one of five file formats chosen by the caller. Export_SET_Type stores
' the format in eCurrentExportType and fills in the default target name, caption and dialog
' filter. The user may then browse for another target, and OK runs the matching converter. For CAL
' and PAC, the code takes the output to be the job's own gsJob file. It backs up any existing copy
' to a "~$" file in gsJobPath, copies the new output to the chosen target and restores the backup.
' The NEZ, NEZD and EDI converters are given the target path directly.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the MsgBox answer to the overwrite prompt in the OK handler.
    ''' </summary>
    Private intPress As Short
    'ENUM FOR EACH EXPORT TYPE
    'THESE MAY BE USEFUL IN THE EVENT EXPORT FILES NEED TO VALIDATED
    Public Enum ExportType
        SDMS_CAL
        SDMS_PAC
        EFBP_NEZ
        EFBP_NEZD
        SDMS_EDI
    End Enum
    ''' <summary>
    ''' Written only by Export_SET_Type and read by the OK handler. If it is never set it keeps the
    ''' enum default 0, which is SDMS_CAL.
    ''' </summary>
    Private eCurrentExportType As ExportType

    ''' <summary>
    ''' Call this before the user presses OK, since the OK handler branches on the stored type and
    ''' starts from the default name set here.
    ''' </summary>
    Public Sub Export_SET_Type(ByVal theType As ExportType)
        'NEED TO SET FORM CAPTION
        'NEED TO SET DEFAULT FILES TO EXPORT
        'NEED TO SET DIALOG FILTERS
        eCurrentExportType = theType
        Select Case eCurrentExportType
            Case ExportType.SDMS_CAL
                ' The default target is the job name plus the format's extension, e.g. gsJob
                ' "ROAD" gives "ROAD.cal".
                txtFiletoCreateorUpdate.Text = gsJob & ".cal"
                Me.Text = "SDMS Calculated File (.CAL)"
                Me.cdlBrowseExportSave.Filter = "Calculated Files (*.CAL)|*.cal"
            Case ExportType.SDMS_PAC
                txtFiletoCreateorUpdate.Text = gsJob & ".pac"
                Me.Text = "SDMS Points and Chains File (.PAC)"
                Me.cdlBrowseExportSave.Filter = "Points and Chains Files (*.PAC)|*.pac"
            Case ExportType.EFBP_NEZ
                txtFiletoCreateorUpdate.Text = gsJob & ".nez"
                Me.Text = "Points File - PN,Y,X,Z (.NEZ)"
                Me.cdlBrowseExportSave.Filter = "Points Files (*.NEZ)|*.nez"
            ' NEZD shares the .nez extension and filter with NEZ; only the caption and, later, the
            ' converter differ.
            Case ExportType.EFBP_NEZD
                txtFiletoCreateorUpdate.Text = gsJob & ".nez"
                Me.Text = "Points File - PN,Y,X,Z,FE,PD (.NEZ)"
                Me.cdlBrowseExportSave.Filter = "Points Files (*.NEZ)|*.nez"
            Case ExportType.SDMS_EDI
                txtFiletoCreateorUpdate.Text = gsJob & ".edi"
                Me.Text = "SDMS Edited Project File (.EDI)"
                Me.cdlBrowseExportSave.Filter = "SDMS Edited Project File (*.EDI)|*.edi"
        End Select
    End Sub
    Private Sub cmdExportBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExportBrowse.Click
        Dim rtn As String
        rtn = ""
        With Me.cdlBrowseExportSave
            .Title = "Select A File To Create or Update"
            ' Clearing FileName opens the dialog blank. FilterIndex 1 selects the single filter
            ' set by Export_SET_Type.
            .FileName = ""
            .FilterIndex = 1
            .InitialDirectory = theProcessorSettings.ExportFolder
        End With
        ' If the dialog is cancelled, the existing target text is kept.
        If Me.cdlBrowseExportSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtFiletoCreateorUpdate.Text = Me.cdlBrowseExportSave.FileName
        End If
    End Sub
    Private Sub cmdExportCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExportCancel.Click
        Me.Close()
        Exit Sub
    End Sub
    Private Sub cmdExportOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExportOK.Click
        Dim rtn As String
        rtn = ""

        ' Dir returns "" when nothing matches, so a non-empty result means the target exists.
        ' Answering No clears the text box and leaves the form open without exporting.
        If Dir(txtFiletoCreateorUpdate.Text) <> "" Then
            intPress = MsgBox(txtFiletoCreateorUpdate.Text & " already exists.  Do you want to replace it?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Select a File to Create or Update")
            If intPress = MsgBoxResult.No Then
                txtFiletoCreateorUpdate.Text = rtn
                Exit Sub
            End If
        End If
        Select Case eCurrentExportType
            Case ExportType.SDMS_CAL
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' Saves any existing job .cal to a "~$" copy named after gsTempJob before the
                ' converter runs. This copy is restored only when the export goes to a different
                ' name.
                If Dir(gsJob & ".cal") <> "" Then FileCopy(gsJob & ".cal", gsJobPath & "~$" & gsTempJob & ".cal")
                RAY_SDMSOUT(My.Application.Info.DirectoryPath, gsJobPath, View.GET_xConsole, View.GET_yConsole)
                Me.Cursor = System.Windows.Forms.Cursors.Default
                ' The success message appears before the output is copied to a differently named
                ' target.
                MsgBox("SDMS Calculated File '" & txtFiletoCreateorUpdate.Text & "' created.", MsgBoxStyle.Information)
                ' This is a case-insensitive comparison. If the target is the job's own .cal, the
                ' output stays where it is. Otherwise it is copied to the target, the job copy is
                ' deleted and the backup is put back.
                If UCase(txtFiletoCreateorUpdate.Text) <> UCase(gsJob & ".cal") Then
                    FileCopy(gsJob & ".cal", txtFiletoCreateorUpdate.Text)
                    Kill(gsJob & ".cal")
                    If Dir(gsJobPath & "~$" & gsTempJob & ".cal") <> "" Then
                        FileCopy(gsJobPath & "~$" & gsTempJob & ".cal", gsJob & ".cal")
                        Kill(gsJobPath & "~$" & gsTempJob & ".cal")
                    End If
                End If
                ' Removes a leftover backup in the same-name case, where the restore branch did
                ' not run.
                If Dir(gsJobPath & "~$" & gsTempJob & ".cal") <> "" Then Kill(gsJobPath & "~$" & gsTempJob & ".cal")
                ' The file is post-processed by GetRidOfNulls before it is passed on for display.
                GetRidOfNulls(txtFiletoCreateorUpdate.Text)
                Check_DisplayFiles(txtFiletoCreateorUpdate.Text, "SDMS Calculated Files (*.CAL)")
            Case ExportType.SDMS_PAC
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' Same backup, copy and restore sequence as the CAL branch, applied to the job's
                ' .pac file.
                If Dir(gsJob & ".pac") <> "" Then FileCopy(gsJob & ".pac", gsJobPath & "~$" & gsTempJob & ".pac")
                RAY_SDMSPAC(My.Application.Info.DirectoryPath, gsJobPath, View.GET_xConsole, View.GET_yConsole)
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MsgBox("SDMS Points and Chains File '" & txtFiletoCreateorUpdate.Text & "' created.", MsgBoxStyle.Information)
                If UCase(txtFiletoCreateorUpdate.Text) <> UCase(gsJob & ".pac") Then
                    FileCopy(gsJob & ".pac", txtFiletoCreateorUpdate.Text)
                    Kill(gsJob & ".pac")
                    If Dir(gsJobPath & "~$" & gsTempJob & ".pac") <> "" Then
                        FileCopy(gsJobPath & "~$" & gsTempJob & ".pac", gsJob & ".pac")
                        Kill(gsJobPath & "~$" & gsTempJob & ".pac")
                    End If
                End If
                If Dir(gsJobPath & "~$" & gsTempJob & ".pac") <> "" Then Kill(gsJobPath & "~$" & gsTempJob & ".pac")
                GetRidOfNulls(txtFiletoCreateorUpdate.Text)
                Check_DisplayFiles(txtFiletoCreateorUpdate.Text, "SDMS Points and Chains Files (*.PAC)")

            Case ExportType.EFBP_NEZ
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' The converter receives the target path itself, so no backup or copy step is
                ' needed.
                RAY_TONEZ(txtFiletoCreateorUpdate.Text, My.Application.Info.DirectoryPath, gsJobPath, View.GET_xConsole, View.GET_yConsole)
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MsgBox("Comma Delimited Points File - PN,Y,X,Z '" & txtFiletoCreateorUpdate.Text & "' created.", MsgBoxStyle.Information)
                Check_DisplayFiles(txtFiletoCreateorUpdate.Text, "Comma Delimited Point Files (*.NEZ)")
            Case ExportType.EFBP_NEZD
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' Same flow as NEZ, using the extended-column converter.
                RAY_TONEZD(txtFiletoCreateorUpdate.Text, My.Application.Info.DirectoryPath, gsJobPath, View.GET_xConsole, View.GET_yConsole)
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MsgBox("Comma Delimited Points File - PN,Y,X,Z,FE,PD '" & txtFiletoCreateorUpdate.Text & "' created.", MsgBoxStyle.Information)
                Check_DisplayFiles(txtFiletoCreateorUpdate.Text, "Comma Delimited Point Files (*.NEZ)")
            Case ExportType.SDMS_EDI
                'SDMS EDITED PROJECT FILE
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' The EDI output is built from the job's .OBS file.
                OBS2EDI_Convert(gsJob & ".OBS", txtFiletoCreateorUpdate.Text)
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MsgBox("SDMS Edited Project File (.EDI) '" & txtFiletoCreateorUpdate.Text & "' created.", MsgBoxStyle.Information)
                Check_DisplayFiles(txtFiletoCreateorUpdate.Text, "SDMS Edited Project File (.EDI)")
        End Select
        ' The form is hidden on success, while Cancel closes it. A declined overwrite returns
        ' earlier and leaves the form shown.
        Me.Hide()
    End Sub

    Private Sub frmExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
