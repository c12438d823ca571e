''' <summary>
''' This dialog lets the user choose between two solutions, with the first option checked when the
''' form loads. OK stores 1 or 2 in lSolution, depending on which option is checked, and Cancel
''' stores 0. Both buttons close the form.
''' </summary>
Public Class MultSolutions

    Private Sub MultSolutions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        rdoSolution1.Checked = True
        rdoSolution2.Checked = False
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If rdoSolution1.Checked = True Then
            lSolution = 1
        ElseIf rdoSolution2.Checked = True Then
            lSolution = 2
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        lSolution = 0
        Me.Close()
    End Sub
End Class
