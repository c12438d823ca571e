''' <summary>
''' Shows a filter grid that is filled when the form loads; LoadItems adds eight rows, one per loop
''' pass, each with sdms, dtm and feature text built from the counter and an exclude value of "Yes".
''' </summary>
Public Class frmSetCustomFilter
    Private Sub btnCloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseButton.Click
        Me.Close()
    End Sub

    Private Sub frmSetCustomFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadItems()
    End Sub
    Private Sub LoadItems()
        Dim sSDMSFeature As String
        Dim sDTMFeature As String
        Dim sFeatureType As String

        For i As Integer = 1 To 8 Step 1

            sSDMSFeature = "sdms " & Format(i, "")
            sDTMFeature = "dtm " & Format(i, "")
            Dim sExclude As String = "Yes"

            sFeatureType = "feature " & Format(i, "")
            ' Rows.Add fills cells in column order, so the grid's columns must stay in this order.
            Me.dgvFilter.Rows.Add(sSDMSFeature, sDTMFeature, sExclude, sFeatureType)
        Next i
    End Sub
End Class
