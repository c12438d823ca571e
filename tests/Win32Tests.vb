Imports System.Reflection

Public Class Win32Tests

    ' A left release in digitize mode goes from _3DDraw's MouseUp by SendMessage (1026) to the
    ' point-location tool, whose WndProc puts the picked coordinates in its boxes.
    <Fact>
    Public Sub DigitizedPickFillsPointLocation()
        Using tool As New PtLocation, mdi As New Form With {.IsMdiContainer = True}, win As New _3DDraw With {.MdiParent = mdi}
            ' Opened as View.OpenDrawWin opens a view, with a drawing fitted to it.
            mdi.Show()
            win.Show()
            win.CWBInitGraphics()
            win.CWBLine(500, 1000, 0, 700, 1100, 0, Drawing.Color.Black, 0, 1)
            win.CWBFit()
            win.CWBActivateDigitize(tool)
            GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(win.DrawArea, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 40, 30, 0)})
            Dim x, y, z As Double
            win.CWBScreenToReal(40, 30, x, y, z)
            Assert.Equal(Format(y, "0.0000"), tool.UsrctlCoordinates1.txtNorthing.Text)
            Assert.Equal(Format(x, "0.0000"), tool.UsrctlCoordinates1.txtEasting.Text)
        End Using
    End Sub

    ' Closing a COGO tool sends 1044 with the address of its toolbar index to frmCogoPoints,
    ' whose WndProc reads the index there and unchecks that button only.
    <Fact>
    Public Sub ClosedToolUnchecksItsButton()
        Using cogo As New frmCogoPoints
            For Each item As ToolStripButton In {cogo.Toolbar.Items(0), cogo.Toolbar.Items(4)}
                item.Checked = True
            Next
            Dim tool As New PtLocation With {.TbNdx = 4, .myCaller = cogo}
            tool.Show()
            tool.Close()
            Assert.False(CType(cogo.Toolbar.Items(4), ToolStripButton).Checked)
            Assert.True(CType(cogo.Toolbar.Items(0), ToolStripButton).Checked)
        End Using
    End Sub

    ' The feature table: sections and keys are found in any letter case and quotes come off;
    ' a Nothing key (the feature editor's delete) removes the whole feature.
    <Fact>
    Public Sub FeatureTableReadWrite()
        Dim sFile = Path.Combine(Path.GetTempPath(), "sdms_" & Guid.NewGuid().ToString("N") & ".ini")
        WriteIniString(sFile, "TREE", "LongDescription", "A tree")
        WriteIniString(sFile, "TREE", "PointColor", """0,128,0""")
        WriteIniString(sFile, "ROAD", "LongDescription", "Road")
        WriteIniString(sFile, "tree", "longdescription", "Oak")
        Assert.Equal("Oak", GetIniString(sFile, "Tree", "LongDescription"))
        Assert.Equal("0,128,0", GetIniString(sFile, "TREE", "PointColor"))
        WriteIniString(sFile, "TREE", Nothing, " ")
        Assert.Equal("", GetIniString(sFile, "TREE", "PointColor"))
        Assert.Equal("Road", GetIniString(sFile, "ROAD", "LongDescription"))
    End Sub

    ' Only 255 characters fit GetIniString's buffer.
    <Fact>
    Public Sub LongFeatureValueIsCut()
        Dim sFile = Path.Combine(Path.GetTempPath(), "sdms_" & Guid.NewGuid().ToString("N") & ".ini")
        WriteIniString(sFile, "TREE", "LongDescription", New String("x"c, 300))
        Assert.Equal(255, GetIniString(sFile, "TREE", "LongDescription").Length)
    End Sub

End Class
