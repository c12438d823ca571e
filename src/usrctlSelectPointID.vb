''' <summary>
''' Lets the user give a point ID by typing it or by selecting in the drawing windows. On entry,
''' selection is turned on in each open view window. Pressing Enter posts the typed text to the
''' parent form as a one-name selection, and leaving turns selection off.
''' </summary>
Public Class usrctlSelectPointID
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' When True, entry also allows string points and the Ctrl modifier.
    ''' </summary>
    Private bAlsoSelectDTMFeatures As Boolean = False

    Private Sub usrctlSelectPointID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkEnterActive.Checked = False
    End Sub

    Private Sub txtPointID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPointID.Enter
        ' Window indices run from 1 to MaxDrawWin inclusive, and empty slots are skipped.
        For i As Integer = 1 To View.MaxDrawWin
            If My.Forms.View.item(i) IsNot Nothing Then
                If bAlsoSelectDTMFeatures Then
                    My.Forms.View.item(i).CWBActivateSelect((MeasureModeConstants.msrmPoint Or MeasureModeConstants.msrmStringPoint), ModifierKeyConstants.CWB_SHIFTKEY Or ModifierKeyConstants.CWB_CTRLKEY, txtPointID.FindForm, False)
                Else
                    My.Forms.View.item(i).CWBActivateSelect(MeasureModeConstants.msrmPoint, ModifierKeyConstants.CWB_SHIFTKEY, txtPointID.FindForm, False)
                End If
            End If
        Next i

        chkEnterActive.Checked = True

    End Sub

    Private Sub txtPointID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPointID.KeyPress
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        ElseIf Asc(e.KeyChar) = Keys.Enter Then
            Dim sel As SelectedElement = Nothing
            sel.Count = 1
            ReDim Preserve sel.Name(0)
            sel.Name(0) = txtPointID.Text
            SendMessage(Me.ParentForm.Handle, &H401, 0, sel)

        End If
    End Sub

    Private Sub txtPointID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPointID.Leave
        chkEnterActive.Checked = False
        View.ClearStatusBar()
        View.DeactivateSelect()
    End Sub

    ''' <summary>
    ''' The value is read only when the box gains focus, so it must be set before then.
    ''' </summary>
    Public Property AlsoSelectDTMFeatures() As Boolean
        Get
            Return bAlsoSelectDTMFeatures
        End Get
        Set(ByVal value As Boolean)
            bAlsoSelectDTMFeatures = value
        End Set
    End Property


End Class
