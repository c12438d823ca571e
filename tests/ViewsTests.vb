Imports System.Drawing
Imports System.Reflection
Imports Microsoft.Win32

' Issue 14: the views and what they display (Window menu, View menu, toolbar, draw-window toolbar).
Public Class ViewsTests

    ' The program started and the square project VW (points 101 (1000,2000), 102 (1100,2000), 103 (1100,2100),
    ' 104 (1000,2100); chain 7 on 101,102,103) made, closed and opened again: it is drawn in View 1.
    Private Shared Function OpenSquare(Optional aliLines() As String = Nothing) As View
        ' The filter My.Application adds at Startup, which keeps Mono's own WM_USER + 1 and + 3 from View.WndProc.
        Static filter As IMessageFilter = CType(Activator.CreateInstance(GetType(View).Assembly.GetType("SDMSProcessor.MonoUserMessages"), True), IMessageFilter)
        Application.RemoveMessageFilter(filter) : Application.AddMessageFilter(filter)
        Dim main = StartProgram()
        If gsJob <> "" Then Answer("Yes", "No") : main.mnuProjectClose.PerformClick()
        NewJobsFolder()
        Dim sDir = MakeProject("VW", {"101,1000,2000,10", "102,1100,2000,11", "103,1100,2100,12", "104,1000,2100,13"}, {"7:101,102,103"})
        If aliLines IsNot Nothing Then
            ' An alignment compiled by COMPHA into ROAD.cka, which the project reads as it opens.
            File.WriteAllLines(Path.Combine(sDir, "ROAD.ALI"), aliLines)
            File.WriteAllText(Path.Combine(sDir, "HAIMP.JOB"), sDir & "\ROAD.ALI,I,NE,2,2,10,5,100,50" & vbCrLf)
            Assert.Equal(0, COMPHA.AlignmentCompiler.Main({sDir & "\HAIMP.JOB"}))
        End If
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
        OpenProject("VW")
        Pump()
        Return main
    End Function

    ' Where the project point (x, y) is on a view's drawing area.
    Private Shared Function ScreenOf(win As _3DDraw, x As Double, y As Double) As Point
        Dim sx, sy, sz As Long
        win.CWBRealToScreen(x, y, 0, sx, sy, sz)
        Return New Point(CInt(sx), CInt(sy))
    End Function

    ' A left click at p in a view's drawing area, raised as Windows Forms raises it.
    Private Shared Sub ClickAt(win As _3DDraw, p As Point)
        Dim e = New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)
        For Each ev In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(ev, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(win.DrawArea, {e})
        Next
        Pump()
    End Sub

    ' The names of the elements of type nType (GraphicsElement.gr*) in a view's display list.
    Private Shared Function Shown(win As _3DDraw, nType As Integer) As String()
        Return (From el As GraphicsElement In win.CWBGetDisplayList() Where el.GetGEType() = nType Select el.GetGEName()).Distinct().ToArray()
    End Function

    ' p is at the centre of the view's drawing area (to the pixel).
    Private Shared Sub AtCentre(win As _3DDraw, p As Point)
        Assert.InRange(p.X, win.DrawArea.Width \ 2 - 1, win.DrawArea.Width \ 2 + 1)
        Assert.InRange(p.Y, win.DrawArea.Height \ 2 - 1, win.DrawArea.Height \ 2 + 1)
    End Sub

    ' Job 1: toolbar view2 opens View 2 with View 1's drawing; activation tells View which view is active
    ' (&H406); Window > Tile lays them side by side; closing View 2 by its box frees the slot and unchecks
    ' its button, and Window > View 2 opens it again as it was.
    <Fact>
    Public Sub ViewsOpenTileActivateClose()
        Dim main = OpenSquare()
        main.view2.PerformClick() : Pump()
        Assert.Equal(2, main.NumDrawWin)
        Assert.Equal(2, nActiveWindow)
        Assert.Equal(Shown(main.Item(1), GraphicsElement.grPOINT), Shown(main.Item(2), GraphicsElement.grPOINT))
        main.TileVerticalToolStripMenuItem.PerformClick() : Pump()
        Assert.NotEqual(main.Item(1).Left, main.Item(2).Left)
        Assert.Equal(main.Item(1).Top, main.Item(2).Top)
        main.Item(1).Activate() : Pump()
        Assert.Equal(1, nActiveWindow)
        main.Item(2).CWBFit()
        Dim fitted = ScreenOf(main.Item(2), 1100, 2000)
        main.Item(2).Close() : Pump()
        Assert.Null(main.Item(2))
        Assert.Equal(1, main.NumDrawWin)
        Assert.False(main.view2.Checked)
        Assert.True(theViewStatus(2).bSaved)
        main.mnuWindowView2.PerformClick() : Pump()
        Assert.True(main.view2.Checked)
        Assert.Equal(fitted, ScreenOf(main.Item(2), 1100, 2000))
    End Sub
    Private Shared Function Pixels(win As _3DDraw) As String
        Dim bmp = CType(GetType(_3DDraw).GetField("gMemBitmap", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(win), Bitmap)
        Dim n = 0, h = 0L
        For x = 0 To bmp.Width - 1 Step 2
            For y = 0 To bmp.Height - 1 Step 2
                Dim c = bmp.GetPixel(x, y).ToArgb()
                If c <> -1 Then n += 1 : h = (h * 31 + c + x * 7 + y) Mod 1000000007L
            Next
        Next
        Return n & ":" & h
    End Function

    ' Job 2, View > View Controls: Zoom In armed, then a click on 102 brings it to the centre at twice the
    ' scale (ZoomIncrement 100 %); Pan Right moves the drawing; Zoom Previous undoes the pan; Zoom Extents fits again.
    <Fact>
    Public Sub ZoomPanPreviousExtents()
        Dim main = OpenSquare()
        Dim w = main.Item(1)
        Dim a = ScreenOf(w, 1000, 2000), b = ScreenOf(w, 1100, 2000)
        main.mnuToolsZoomIn.PerformClick()
        Assert.True(main.ZoomIn.Checked)
        ClickAt(w, b)
        Dim a2 = ScreenOf(w, 1000, 2000), b2 = ScreenOf(w, 1100, 2000)
        AtCentre(w, b2)
        Assert.InRange((b2.X - a2.X) / (b.X - a.X), 1 + theProcessorSettings.ZoomIncrement / 100 - 0.05, 1 + theProcessorSettings.ZoomIncrement / 100 + 0.05)
        main.mnuToolsPanRight.PerformClick()
        Assert.NotEqual(b2.X, ScreenOf(w, 1100, 2000).X)
        main.mnuToolsZoomPrevious.PerformClick()
        Assert.Equal(b2, ScreenOf(w, 1100, 2000))
        main.mnuZoomExtents.PerformClick()
        Assert.Equal(b, ScreenOf(w, 1100, 2000))
    End Sub

    ' Job 2, the draw window's toolbar: Zoom Out about a click; in the 3D view mode (its combo is hidden by the
    ' program) Render Const repaints, Rotation's "Front" turns the view so 101 and 104 (same E, other N) meet on
    ' screen and the caption names it; Print View sends the view to the printer (a PDF from the stand-in).
    <Fact>
    Public Sub DrawWindowZoomOutRenderRotatePrint()
        Dim main = OpenSquare()
        Dim w = main.Item(1)
        Dim a = ScreenOf(w, 1000, 2000), b = ScreenOf(w, 1100, 2000)
        w.btnZoomOut.PerformClick()
        ClickAt(w, b)
        Assert.True(ScreenOf(w, 1100, 2000).X - ScreenOf(w, 1000, 2000).X < b.X - a.X)
        w.btnFit.PerformClick()
        w.cmbViewMode.SelectedItem = "3D"
        Assert.True(w.btnRotation.Visible)
        Dim before = Pixels(w)
        w.cmbRenderMode.SelectedItem = "Render Const"
        w.btnRender.PerformClick()
        Assert.NotEqual(before, Pixels(w))
        WhenShown(Of frmRotation)(Sub(f)
                                      f.cboView.SelectedItem = "Front"
                                      WhenShown(Of frmRotation)(Sub(g) g.Cancel_Button.PerformClick())
                                      f.OK_Button.PerformClick()
                                  End Sub)
        w.btnRotation.PerformClick() : Pump()
        Assert.Equal(ScreenOf(w, 1000, 2000), ScreenOf(w, 1000, 2100))
        Assert.Equal("View 1 - Front", w.Text)
        Assert.Equal(90, w.XRotation)
        Dim since = Date.Now.AddSeconds(-1)
        Answer("OK")
        w.btnPrint.PerformClick()
        Assert.Contains("/Image", File.ReadAllText(PrintedPdf(since).FullName))
    End Sub

    ' Job 2: a polygon of ten points (a ring round the square) and one of two points are drawn in a view.
    <Fact>
    Public Sub PolygonsOfTenAndOfTwoPointsDrawn()
        Dim main = OpenSquare()
        Dim w = main.Item(1)
        Dim before = Pixels(w)
        Dim x(9), y(9), z(9) As Double
        For i = 0 To 9
            x(i) = 1050 + 40 * Math.Cos(i * Math.PI / 5) : y(i) = 2050 + 40 * Math.Sin(i * Math.PI / 5) : z(i) = 10
        Next
        w.CWBPolygon(x, y, z, 10, Color.Red, 0, 1)
        w.CWBPolygon({1000.0, 1100.0}, {2000.0, 2100.0}, {10.0, 12.0}, 2, Color.Blue, 0, 1)
        w.CWBPaint()
        Assert.NotEqual(before, Pixels(w))
    End Sub

    ' Job 3: Go To Point (toolbar GotoPt) asks for the name, shows its coordinates and highlights it
    ' (point and label) centred in the active view; a name not in the project is refused and the button unchecked.
    <Fact>
    Public Sub GoToPointAndUnknownName()
        Dim main = OpenSquare()
        Dim w = main.Item(1)
        Answer("103")
        main.GotoPt.PerformClick() : Pump()
        Assert.Equal("Station 103", main.StatusBar1.Items(0).Text)
        Assert.Equal("Northing =2100", main.StatusBar1.Items(1).Text)
        Assert.Equal(2, CType(GetType(_3DDraw).GetField("highlightList", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w), ArrayList).Count)
        AtCentre(w, ScreenOf(w, 1100, 2100))
        main.GotoPt.PerformClick()
        Answer("999")
        main.GotoPt.PerformClick() : Pump()
        Assert.Equal("Point name not found. ", Messages.Last())
        Assert.False(main.GotoPt.Checked)
    End Sub

    ' Job 4: the toolbar's erase and display buttons change what is drawn in the view; Clear (cls) blanks it.
    <Fact>
    Public Sub DisplayEraseAndClear()
        Dim main = OpenSquare()
        Dim w = main.Item(1)
        main.EraseAll.PerformClick()
        Assert.Empty(Shown(w, GraphicsElement.grPOINT))
        main.All.PerformClick()
        Assert.Equal({"101", "102", "103", "104"}, Shown(w, GraphicsElement.grPOINT))
        main.ErasePointids.PerformClick()
        Assert.Equal(15, gsXYZDisplay(1))
        main.Pointids.PerformClick()
        Assert.Equal(255, gsXYZDisplay(1))
        main.EraseObs.PerformClick()
        Assert.Empty(Shown(w, GraphicsElement.grLINE))
        main.obs.PerformClick()
        Assert.NotEmpty(Shown(w, GraphicsElement.grLINE))
        main.Control.PerformClick()
        Assert.True(main.mnuOptionsControl.Checked)
        Assert.NotEqual("0:0", Pixels(w))
        main.cls.PerformClick()
        Assert.Equal("0:0", Pixels(w))
    End Sub

    ' Job 5: selective erase of point 102 by number, of chain 7 by number, and selective display of them again.
    <Fact>
    Public Sub SelectiveEraseAndDisplay()
        Dim main = OpenSquare()
        Dim w = main.Item(1)
        main.SelErase.PerformClick() : Pump()
        Dim er = SDMSProcessor.My.MyProject.Forms.frmSelErase
        er.cboElemType.SelectedItem = "Points"
        er.rbByNum.Checked = True
        er.txtNums.Text = "102"
        er.btnApply.PerformClick()
        Assert.Equal({"101", "103", "104"}, Shown(w, GraphicsElement.grPOINT))
        er.cboElemType.SelectedItem = "Chains"
        er.txtNums.Text = "7"
        er.btnApply.PerformClick()
        Assert.Empty(Shown(w, GraphicsElement.grLINE))
        er.Close()
        main.SelDisplay.PerformClick() : Pump()
        Dim ds = SDMSProcessor.My.MyProject.Forms.frmSelDisplay
        ds.cboElemType.SelectedItem = "Points"
        ds.rbByNum.Checked = True
        ds.txtNums.Text = "102"
        ds.btnApply.PerformClick()
        ds.cboElemType.SelectedItem = "Chains"
        ds.rbAll.Checked = True
        ds.btnApply.PerformClick()
        Assert.Equal({"101", "102", "103", "104"}, Shown(w, GraphicsElement.grPOINT))
        Assert.NotEmpty(Shown(w, GraphicsElement.grLINE))
        ds.btnClose.PerformClick()
        Assert.False(main.SelDisplay.Checked)
    End Sub

    ' Job 5: Apply "by feature" with no feature chosen in the selective erase and display forms changes nothing.
    <Fact>
    Public Sub SelectiveByFeatureWithNoFeatureChosen()
        Dim main = OpenSquare()
        Dim w = main.Item(1)
        main.SelErase.PerformClick() : Pump()
        Dim er = SDMSProcessor.My.MyProject.Forms.frmSelErase
        er.cboElemType.SelectedItem = "Points"
        er.rbByFeature.Checked = True
        er.cmbFeature.SelectedIndex = -1
        er.btnApply.PerformClick()
        er.Close()
        main.SelDisplay.PerformClick() : Pump()
        Dim ds = SDMSProcessor.My.MyProject.Forms.frmSelDisplay
        ds.cboElemType.SelectedItem = "Points"
        ds.rbByFeature.Checked = True
        ds.cmbFeature.SelectedIndex = -1
        ds.btnApply.PerformClick()
        ds.btnClose.PerformClick()
        Assert.Equal({"101", "102", "103", "104"}, Shown(w, GraphicsElement.grPOINT))
    End Sub

    ' Job 6: alignment ROAD (PI (1000,1990), PI (1100,1990) R 30, PI (1100,2110)) displayed with annotation
    ' and its report, then erased.
    <Fact>
    Public Sub DisplayAndEraseAlignment()
        Dim main = OpenSquare({"AC:PR", "UL:F", "TY:PI", "AC:OS", "SI:PI", "ST:1+00.00", "XC:1000.0000", "YC:1990.0000",
            "AC:OS", "SI:PI", "RA:30.0000", "XC:1100.0000", "YC:1990.0000", "AC:OS", "SI:PI", "XC:1100.0000", "YC:2110.0000"})
        Dim w = main.Item(1)
        Dim lines = w.CWBGetDisplayList().Count
        main.SelDispHA.PerformClick() : Pump()
        Dim ha = SDMSProcessor.My.MyProject.Forms.frmDisplayHA
        ha.rbAlignment.Checked = True
        Assert.Equal("ROAD.cka", ha.cmbAlignments.Text)
        ha.chkAnnotation.Checked = True
        ha.chkDisplayReport.Checked = True
        Dim report As String = Nothing
        WhenShown(Of frmDisplayReport)(Sub(f)
                                           report = f.rtbDisplay.Text
                                           f.Close()
                                       End Sub)
        ha.cmdApply.PerformClick() : Pump()
        Assert.Equal(255, gnHADisplay(1))
        Dim withHA = w.CWBGetDisplayList().Count
        Assert.True(withHA > lines + 2)
        Assert.Contains("ROAD", report)
        ha.cmdClose.PerformClick()
        main.SelErsHA.PerformClick() : Pump()
        Dim er = SDMSProcessor.My.MyProject.Forms.frmEraseHA
        er.rbAlignment.Checked = True
        er.cmdApply.PerformClick()
        Assert.Equal(0, gnHADisplay(1))
        Assert.Equal(lines, w.CWBGetDisplayList().Count)
    End Sub

    ' Job 7: Select Point/Chain, a click on 103 lists it in frmID with its attributes; a click on the
    ' chain's first segment lists that segment (shown in all views, display 15).
    <Fact>
    Public Sub IdentifyPointAndChainByClick()
        Dim main = OpenSquare()
        Dim w = main.Item(1)
        main.SelectPtCh.PerformClick()
        ClickAt(w, ScreenOf(w, 1100, 2100))
        Dim id = SDMSProcessor.My.MyProject.Forms.frmID
        Assert.True(id.Visible)
        Assert.Equal("Point: 103", id.lstvFeature.Items(0).Text)
        ' A point pick also lists the chain segments inside the box from (0, 0) to the point (X2, Y2 = 0).
        id.lstvFeature.FocusedItem = id.lstvFeature.Items(0)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(id.lstvFeature, {EventArgs.Empty})
        Assert.Contains("Elevation: 12", From it As ListViewItem In id.lstvAttributes.Items Select it.Text)
        ClickAt(w, ScreenOf(w, 1050, 2000))
        Assert.StartsWith("Chain Segment: ", id.lstvFeature.FocusedItem.Text)
        Assert.Equal("Start Point: 101", id.lstvAttributes.Items(0).Text)
        Assert.Equal("FG: 7", id.lstvAttributes.Items(2).Text)
        id.Close()
    End Sub

    ' Job 8: Current Settings (chain colour and line weight) and Global Multipliers redraw the view, and
    ' Project > Close writes them to the project's .SEE (after 4 x 14 view lines: colour, style, weight, ...).
    <Fact>
    Public Sub CurrentSettingsAndMultipliersSavedInSee()
        Dim main = OpenSquare()
        theProcessorSettings.UseCurrentSettings = True
        main.CurrentSettings.PerformClick() : Pump()
        Dim cs = SDMSProcessor.My.MyProject.Forms.frmCurSetting
        cs.cmbCurrentLineWeight.SelectedIndex = 2
        WhenShown(Of frmGlobalMult)(Sub(f)
                                        f.cmbPointMultiplier.SelectedItem = "3"
                                        f.cmbTextMultiplier.SelectedItem = "2"
                                        f.cmdApply.PerformClick()
                                        f.cmdClose.PerformClick()
                                    End Sub)
        cs.cmdGlobalMultiplier.PerformClick()
        Assert.Equal(3S, gPointMult)
        Dim see = gsJob & ".SEE"
        cs.Close()
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
        Dim lines = File.ReadAllLines(see)
        Assert.Equal({3, 3, 2}, {Val(lines(56 + 2)), Val(lines(56 + 10)), Val(lines(56 + 11))})
    End Sub

    ' Job 9: View > Toolbar and Status Bar hide and show them; the Shortcut Editor stores a new shortcut in
    ' the registry and the Shortcuts Toolbar's button starts its program with [Job Name] filled in.
    <Fact>
    Public Sub ToolbarStatusAndShortcuts()
        Dim main = OpenSquare()
        main.mnuOptionsToolbar.PerformClick()
        Assert.False(main.tbrTool.Visible)
        main.mnuOptionsToolbar.PerformClick()
        main.mnuOptionsStatus.PerformClick()
        Assert.False(main.StatusBar1.Visible)
        main.mnuOptionsStatus.PerformClick()
        Assert.True(main.tbrTool.Visible And main.StatusBar1.Visible)
        Registry.CurrentUser.DeleteSubKeyTree("Software\SDMS Processor\Shortcuts", False)
        aSDMSShortcuts = Nothing
        Dim outFile = Path.Combine(theProcessorSettings.JobsFolder, "VW", "shortcut.txt")
        main.mnuViewShortcuts.PerformClick() : Pump()
        Dim bar = Application.OpenForms.OfType(Of frmShortcutToolbar)().Single()
        WhenShown(Of frmShortcutEditor)(Sub(f)
                                            Answer("Echo")
                                            f.cmdSCutEditNew.PerformClick()
                                            f.txtSCutEditProg.Text = "/bin/sh"
                                            f.txtSCutEditCmd.Text = "-c ""echo [Job Name] > '" & outFile & "'"""
                                            f.cmdSCutEditOK.PerformClick()
                                        End Sub)
        bar.cmdShortcutEditor.PerformClick() : Pump()
        Assert.Equal("/bin/sh", Registry.CurrentUser.OpenSubKey("Software\SDMS Processor\Shortcuts\0").GetValue("Program"))
        bar.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Echo").PerformClick()
        For i = 1 To 50
            If File.Exists(outFile) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("VW", File.ReadAllText(outFile).Trim())
        main.mnuViewShortcuts.PerformClick()
        Assert.False(main.mnuViewShortcuts.Checked)
    End Sub

    ' The Shortcut Editor opened with no shortcuts stored closes on OK with none added.
    <Fact>
    Public Sub ShortcutEditorOkWithNoShortcuts()
        Dim main = StartProgram()
        Registry.CurrentUser.DeleteSubKeyTree("Software\SDMS Processor\Shortcuts", False)
        aSDMSShortcuts = Nothing
        SDMSProcessor.My.MyProject.Forms.frmShortcutEditor = Nothing
        main.mnuViewShortcuts.PerformClick() : Pump()
        Dim bar = Application.OpenForms.OfType(Of frmShortcutToolbar)().Single()
        Dim ex As Exception = Nothing
        WhenShown(Of frmShortcutEditor)(Sub(f)
                                            ex = Record.Exception(Sub() f.cmdSCutEditOK.PerformClick())
                                            If ex IsNot Nothing Then f.Close()
                                        End Sub)
        bar.cmdShortcutEditor.PerformClick() : Pump()
        Assert.Null(ex)
        Assert.Empty(aSDMSShortcuts)
        main.mnuViewShortcuts.PerformClick()
    End Sub

    ' Toolbar view3 without a project is refused and left unchecked.
    <Fact>
    Public Sub ViewButtonWithoutProjectRefused()
        Dim main = StartProgram()
        If gsJob <> "" Then Answer("Yes", "No") : main.mnuProjectClose.PerformClick()
        Messages.Clear()
        main.view3.PerformClick()
        Assert.Equal("You must first Open a project", Messages.Last())
        Assert.False(main.view3.Checked)
        Assert.Null(main.Item(3))
    End Sub

End Class
