''' <summary>
''' Lets the user choose whether the embedded UsrctlRefPointXY1 control takes an offset distance or
''' a point, relabelling and enabling its parts to match. Load fills the list and selects entry 0,
''' which raises the selection handler, so the offset layout is applied when the control first
''' shows.
''' </summary>
Public Class usrctlOffsetGrp

    Private Sub usrctloffsetGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboOffsetType.Items.Clear()
        cboOffsetType.Items.Add("Offset")
        cboOffsetType.Items.Add("Point")
        cboOffsetType.SelectedIndex = 0
    End Sub

    Private Sub cboOffsetType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOffsetType.SelectedIndexChanged
        ' Index 0 (Offset) reuses the point-ID box for a distance, so digitizing and the
        ' northing/easting labels are disabled. Index 1 restores them but leaves the radio choice
        ' unchanged.
        If cboOffsetType.SelectedIndex = 0 Then
            UsrctlRefPointXY1.rdoEnterPoint.Checked = True
            UsrctlRefPointXY1.rdoEnterPoint.Text = "Enter Offset Distance:"
            UsrctlRefPointXY1.UsrctlSelectPointID1.lblSelectPoint.Text = "Enter Offset Distance:"
            UsrctlRefPointXY1.rdoDigitizeCoords.Enabled = False
            UsrctlRefPointXY1.lblNorthing.Enabled = False
            UsrctlRefPointXY1.lblEasting.Enabled = False
            UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()
        Else
            UsrctlRefPointXY1.UsrctlSelectPointID1.lblSelectPoint.Text = "Select/Enter Point ID:"
            UsrctlRefPointXY1.rdoEnterPoint.Text = "Select/Enter Point ID:"
            UsrctlRefPointXY1.rdoDigitizeCoords.Enabled = True
            UsrctlRefPointXY1.lblNorthing.Enabled = True
            UsrctlRefPointXY1.lblEasting.Enabled = True
            UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()
        End If
    End Sub

End Class
