' Lists the job folder's .ali files and, on OK, puts the chosen file's full path in editfile and
' closes with an OK result.
Option Strict Off
Option Explicit On
Friend Class frmEditHA
    Inherits System.Windows.Forms.Form

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' With no .ali files there is nothing selected, so OK does nothing and the dialog stays
		' open.
		If cmbAlignmentFiles.SelectedItem Is Nothing Then Exit Sub
		editfile = gsJobPath & cmbAlignmentFiles.SelectedItem
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

	Private Sub frmEditHA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim sName As String

        cmbAlignmentFiles.Items.Clear()
		sName = Dir(gsJobPath & "*.ali")
		Do While sName <> ""
            cmbAlignmentFiles.Items.Add(sName)
            ' Dir() with no argument returns the next match of the earlier pattern, and returns an
            ' empty string once none remain.
            sName = Dir()
        Loop
        If cmbAlignmentFiles.Items.Count > 0 Then
            cmbAlignmentFiles.SelectedIndex = 0
        End If
    End Sub


End Class
