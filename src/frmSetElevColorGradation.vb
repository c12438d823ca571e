''' <summary>
''' Dialog whose OK and Cancel buttons set DialogResult before closing, so a caller using ShowDialog
''' can tell which button was pressed; loading the form does nothing extra.
''' </summary>
Public Class frmSetElevColorGradation

    Private Sub cmdOptionsOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOptionsOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdOptionsCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOptionsCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub frmSetElevColorGradation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
