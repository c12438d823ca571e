''' <summary>
''' Lets the user type or pick points or chains. Only the list chosen by the radio buttons is
''' enabled.
''' </summary>
Public Class usrctlPointsForCalc

    ''' <summary>
    ''' The hidden check boxes are flags marking which list is being entered. Both start cleared.
    ''' </summary>
    Private Sub usrctlPointsForCalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'the txt boxes will handle their own selections and if they get focus by the datagrid cells this Load will initialize the selection checkboxes
        chkEnterPntActive.Checked = False
        chkEnterChnActive.Checked = False
    End Sub

    ''' <summary>
    ''' Starts point selection in View for this form and marks the point list active.
    ''' </summary>
    Private Sub txtPointList_Enter( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles txtPointList.Enter

        'first the master is activated and then the slave is activated with references to it for validation purposes
        View.ActivateSelect(1, 1, txtPointList.FindForm, False)


        'HERE's a hack to accomodate Cogo's selection when X,Y column for another purpose is modified by typing text
        'to reset with Cogo's editing where ENTER is used to select from the list. Most times this column cell does not type text.
        chkEnterPntActive.Checked = True

        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Point"
    End Sub

    Private Sub txtPointList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPointList.KeyPress
        ' Letters are upper-cased as typed. Other keys pass unchanged.
        If Char.IsLetter(e.KeyChar) Then e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    Private Sub txtPointList_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPointList.TextChanged
        ' Typing also marks the list active, even if the flag was cleared since Enter.
        chkEnterPntActive.Checked = True
    End Sub

    ''' <summary>
    ''' Clears the flag and ends the selection begun on Enter.
    ''' </summary>
    Private Sub txtPointList_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPointList.Leave
        chkEnterPntActive.Checked = False
        View.ClearStatusBar()
        View.DeactivateSelect()
    End Sub

    Private Sub txtChainList_Enter( _
                        ByVal eventSender As System.Object, _
                        ByVal eventArgs As System.EventArgs) _
                        Handles txtChainList.Enter
        ' Works like the point list, but the selection in View is set up for chains.
        View.ActivateSelect(50, 1, txtChainList.FindForm, True)
        chkEnterChnActive.Checked = True
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Chain"
    End Sub

    Private Sub txtChainList_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChainList.TextChanged
        chkEnterChnActive.Checked = True
    End Sub

    Private Sub txtChainList_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChainList.Leave
        chkEnterChnActive.Checked = False
        View.ClearStatusBar()
        View.DeactivateSelect()
    End Sub

    Private Sub txtChainList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChainList.KeyPress
        If Char.IsLetter(e.KeyChar) Then e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    Private Sub rbEnterPoints_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEnterPoints.CheckedChanged
        'one checked change should cause the other to simultaneousely change, which will call this routine twice so, in effect always one only is called per pair
        If rbEnterPoints.Checked Then
            txtPointList.Enabled = True
            txtChainList.Enabled = False
            ' Moving focus raises the enabled list's Enter handler, which starts its selection.
            txtPointList.Focus()
        Else
            txtChainList.Enabled = True
            txtPointList.Enabled = False
            txtChainList.Focus()
        End If
    End Sub


End Class
