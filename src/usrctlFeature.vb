''' <summary>
''' A user control wrapping a feature grid. LoadItems fills it with eight placeholder rows, and two
''' setters switch the grid's tab stop and multi-select.
''' </summary>
Public Class usrctlFeature
    Public Sub LoadItems()

        Dim g As Integer
        Dim sFieldText As String
        Dim sFieldName As String
        Dim sFieldStyle As String

        'load the names and styles into the datagrid
        For g = 1 To 8
            sFieldName = "name " & Format(g)
            sFieldStyle = "style " & Format(g)
            sFieldText = "description " & Format(g)
            ' The three values fill the first three columns in order, and rows are appended, so a
            ' second call gives sixteen rows.
            dgvFeatureList.Rows.Add(sFieldName, sFieldStyle, sFieldText)
        Next g

    End Sub

    Public Sub EnableDisableTabStop(ByVal enableDisable As Boolean)
        dgvFeatureList.TabStop = enableDisable
    End Sub

    Public Sub SetMultiSelect(ByVal multiSelect As Boolean)
        dgvFeatureList.MultiSelect = multiSelect
    End Sub
End Class
