Imports System.Drawing

Public Class RenamesTests

    ' Opening the transform tool runs its Load: the lists are filled and the elevation label
    ' is put back at its recorded designer place, not at (0,0).
    <Fact>
    Public Sub TransformToolOpensWithItsDefaults()
        Using frm As New frmTransformPointsAndAlignments
            frm.Show()
            Dim cmbPoints = CType(frm.Controls.Find("cmbPoints", True)(0), ComboBox)
            Dim lbl = frm.Controls.Find("lblDeltaElevation", True)(0)
            Assert.Equal(6, cmbPoints.Items.Count)
            Assert.Equal("None", cmbPoints.Text)
            Assert.Equal("Elevation:", lbl.Text)
            Assert.NotEqual(Point.Empty, lbl.Location)
        End Using
    End Sub

    ' A random spot feature is copied (for highlighting) as a random spot, not as a plain point.
    <Fact>
    Public Sub CopyElementKeepsRandomSpots()
        Using win As New _3DDraw
            Dim copies As New ArrayList
            win.CWBCopyElement(New GraphicsRandomSpot("S1", 1, 5.0, Color.Black, 0, 1, 10.0, 20.0, 3.0, "", 0, True), copies)
            Assert.Equal(1, copies.Count)
            Assert.IsType(Of GraphicsRandomSpot)(copies(0))
        End Using
    End Sub

End Class
