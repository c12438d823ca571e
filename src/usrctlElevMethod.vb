''' <summary>
''' A user control offering elevation methods in cboElevMethod. Load fills Delta, Key-In and Ignore
''' and selects Delta. The public loaders rebuild the list with all three, only Key-In or only
''' Ignore, and can then select an index. An index always refers to the list loaded last, so 0 means
''' Delta after the full load but Key-In after LoadKeyinDTM.
''' </summary>
Public Class usrctlElevMethod

    Dim lastSelectedIndex As Integer

    Private Sub usrctlElevMethod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboElevMethod.Items.Clear()
        cboElevMethod.Items.Add("Delta")
        cboElevMethod.Items.Add("Key-In")
        'request to add ignore elevation method for keypointing
        cboElevMethod.Items.Add("Ignore")

        cboElevMethod.SelectedIndex = 0
        cboElevMethod.Enabled = True
    End Sub

    Public Sub usrctlElevMethod_LoadDeltaKeyinIgnore(ByVal setSelectedIndex As Boolean, ByVal index As Integer)
        cboElevMethod.Items.Clear()
        cboElevMethod.Items.Add("Delta")
        cboElevMethod.Items.Add("Key-In")
        cboElevMethod.Items.Add("Ignore")

        If setSelectedIndex Then
            ' Only -1 to 2 fit this three-item list; any other value makes the setter throw.
            cboElevMethod.SelectedIndex = index
        End If
    End Sub

    Public Sub usrctlElevMethod_LoadKeyinDTM(ByVal setSelectedIndex As Boolean, ByVal index As Integer)
        cboElevMethod.Items.Clear()
        cboElevMethod.Items.Add("Key-In")

        If setSelectedIndex Then
            ' With a single item, only 0 or -1 are valid indexes.
            cboElevMethod.SelectedIndex = index
        End If
    End Sub

    Public Sub usrctlElevMethod_SetSelectedIndex(ByVal index As Integer)
        ' The index is checked against the current items, so it must match whichever loader ran
        ' last.
        cboElevMethod.SelectedIndex = index
    End Sub

    Public Sub usrctlElevMethod_LoadIgnoreDTM(ByVal setSelectedIndex As Boolean, ByVal index As Integer)
        cboElevMethod.Items.Clear()
        cboElevMethod.Items.Add("Ignore")

        If setSelectedIndex Then
            cboElevMethod.SelectedIndex = index
        End If
    End Sub

    Private Sub cboElevMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboElevMethod.SelectedIndexChanged

        ' The stored value is a position in the current list, not a method name, and can be -1
        ' when nothing is selected.
        lastSelectedIndex = cboElevMethod.SelectedIndex

    End Sub
End Class
