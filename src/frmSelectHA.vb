''' <summary>
''' Fills a combo box with the job folder's .ali alignment files and selects the first one. On OK,
''' it runs RAY_XY2SO on the chosen alignment, using the console coordinates from View. It then
''' copies the job's .SOE result into the job folder under the alignment's name. gsJobPath is joined
''' directly to the file names.
''' </summary>
Friend Class frmSelectHA
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		Dim strDrive As String = ""
		Dim strPath As String = ""
		Dim strFile As String = ""
		Dim strExt As String = ""
        If cmbAlignmentFiles.SelectedItem Is Nothing Then
            MsgBox("No alignment file selected.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Get SOE file from Cydedor request
        If Dir(gsJob & ".SOE") <> "" Then Kill(gsJob & ".SOE")
        modCydedor.RAY_XY2SO(gsJobPath & cmbAlignmentFiles.SelectedItem, My.Application.Info.DirectoryPath, gsJobPath, View.GET_xConsole(), View.GET_yConsole())
        Me.Cursor = Cursors.Default
        ' Copy results to job directory for permanent record
        SplitPath(gsJobPath & cmbAlignmentFiles.SelectedItem, strDrive, strPath, strFile, strExt)
        If Dir(gsJob & ".SOE") <> "" Then FileCopy(gsJob & ".SOE", gsJobPath & strFile & ".SOE")
        MsgBox("Station and Offset computed for alignment file:  " & cmbAlignmentFiles.SelectedItem, MsgBoxStyle.Information)
        Me.Close()
    End Sub
	
	Private Sub frmSelectHA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim strFile As String
		
        cmbAlignmentFiles.Items.Clear()
        strFile = Dir(gsJobPath & "*.ali")
		' Dir() with no argument continues the previous *.ali search and returns an empty string
		' when no matches remain.
		While strFile <> ""
            cmbAlignmentFiles.Items.Add(strFile)
            strFile = Dir()
		End While
        ' When no files are found nothing is selected, so OK shows its warning.
        If cmbAlignmentFiles.Items.Count > 0 Then cmbAlignmentFiles.SelectedIndex = 0
    End Sub
End Class
