''' <summary>
''' Edit > SDMS COGO - Chains: each tool opened from the toolbox's button, given its input by
''' typing and by picks (the messages a draw window sends), applied, and its chain checked against
''' hand computation; undo, redraw, File > Save and the toolbox button after closing.
''' </summary>
Imports System.Reflection

Public Class CogoChainsTests
    Implements IDisposable

    ' The alignment of GeomTests: north from (1000,1000) to the PC at 11+00, a right curve of
    ' radius 100 about (1100,1100) to the PT (1100,1200) at 12+57.08, east to 13+57.08.
    Private Shared ReadOnly Road1 As String() = {"Alignment: ROAD1", "Align,PI,1000.0000,1000.0000,10+00.00", "Align,PI,1000.0000,1200.0000,12+00.00",
        "Align,PI,1200.0000,1200.0000,13+57.08", "Align,Tangent,1000.0000,1000.0000,1000.0000,1100.0000",
        "Align,Curve,1000.0000,1100.0000,1100.0000,1200.0000,1100.0000,1100.0000,100.0000,3.141592654,1.570796327",
        "Align,Tangent,1100.0000,1200.0000,1200.0000,1200.0000"}
    ' A square of 100 ft with chain 1 along its south and east sides, and (1050,1050) inside.
    Private Shared ReadOnly Square As String() = {"1,1000,1000,100", "2,1100,1000,100", "3,1100,1100,100", "4,1000,1100,100", "5,1050,1050,100"}

    Private Shared WithEvents DialogTimer As Timer

    ' The modal windows the jobs open: the alignment settings get OK, a report window is closed.
    Private Shared Sub DialogTimer_Tick(sender As Object, e As EventArgs) Handles DialogTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If TypeOf f Is frmHASettings AndAlso f.Visible Then CType(f, frmHASettings).cmdOK.PerformClick()
            If TypeOf f Is frmDisplayReport AndAlso f.Visible Then f.Close()
        Next
    End Sub

    ' The toolbox and its tools are closed after each test. The alignment tools would ask whether
    ' to save their session (and wait in a file dialog), so they are closed unchanged.
    Public Sub Dispose() Implements IDisposable.Dispose
        If DialogTimer IsNot Nothing Then DialogTimer.Stop()
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not TypeOf x Is View AndAlso Not TypeOf x Is _3DDraw).ToArray()
            If TypeOf f Is ChAlignFromChain OrElse TypeOf f Is ChBestFitLineArc Then
                For Each sFlag In {"bChanged", "bChgResid"}
                    f.GetType().GetField(sFlag, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, False)
                Next
            End If
            f.Close()
        Next
    End Sub

    ' Makes and opens the project (Project > Close first), shows its alignments and opens the
    ' chain toolbox from the Edit menu.
    Private Shared Function OpenToolbox(ByVal name As String, ByVal points() As String, ByVal chains() As String, Optional ByVal withRoad As Boolean = False) As frmCogoChains
        Dim main = StartProgram()
        NewJobsFolder()
        Dim sDir = MakeProject(name, points, chains)
        If withRoad Then File.WriteAllLines(Path.Combine(sDir, "ROAD1.cka"), Road1)
        Answer()
        main.mnuProjectClose_Click(Nothing, EventArgs.Empty)
        OpenProject(name)
        If withRoad Then
            main.mnuOptionsDisplayHA_Click(Nothing, EventArgs.Empty)
            Dim dha = Application.OpenForms.OfType(Of frmDisplayHA)().Single()
            dha.rbAll.Checked = True
            dha.cmdApply.PerformClick()
        End If
        Messages.Clear()
        DialogTimer = New Timer With {.Interval = 50}
        DialogTimer.Start()
        main.mnuEditSDMSChains_Click(Nothing, EventArgs.Empty)
        Return Application.OpenForms.OfType(Of frmCogoChains)().Single()
    End Function

    Private Shared Function Tool(Of T As Form)(ByVal button As ToolStripButton) As T
        button.PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    ' What a draw window (or Enter in a point box) sends for picked points or chains.
    Private Shared Sub Pick(ByVal f As Form, ByVal ParamArray names() As String)
        Dim n = names.Length - 1
        Dim se As New SelectedElement With {.Count = names.Length, .Name = names, .ChainID = names, .X1 = New Double(n) {}, .Y1 = New Double(n) {}, .Z1 = New Double(n) {}, .X2 = New Double(n) {}, .Y2 = New Double(n) {}, .Z2 = New Double(n) {}}
        SendMessage(f.Handle, 1025, 0, se)
    End Sub

    ' A picked chain segment, with its ends, into the box that waits for it.
    Private Shared Sub PickSeg(ByVal f As Form, ByVal waiting As CheckBox, ByVal chain As String, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        If waiting IsNot Nothing Then waiting.Checked = True
        Dim se As New SelectedElement With {.Count = 1, .Name = {""}, .ChainID = {chain}, .X1 = {x1}, .Y1 = {y1}, .Z1 = {100}, .X2 = {x2}, .Y2 = {y2}, .Z2 = {100}}
        SendMessage(f.Handle, 1025, 0, se)
        If waiting IsNot Nothing Then waiting.Checked = False
    End Sub

    ' A chain's points as "E,N" (or their names), a gap as "-".
    Private Shared Function Chain(ByVal id As String, Optional ByVal names As Boolean = False) As String
        Dim i = FindChainIndex(id)
        If i < 0 Then Return ""
        Dim P = Function(n As Integer) If(n = 0, "-", If(names, gsXYZName(n), Format(gfXYZEasting(n), "0.####") & "," & Format(gfXYZNorthing(n), "0.####")))
        Dim s = P(OBSint(i, 1))
        Do While i <= total_obs_segments AndAlso OBStag(i, 1) = id
            s &= " " & P(OBSint(i, 2))
            i += 1
        Loop
        Return s
    End Function

    ' Job 1: points picked into the list, Apply; the chain is in memory with undo, drawn, and
    ' File > Save writes it; closing the tool releases its button.
    <Fact>
    Public Sub CreateChainFromPickedPoints()
        Dim tb = OpenToolbox("CC1", Square, {"1:1,2,3"})
        Dim f = Tool(Of ChCreate)(tb.tbrChCreate)
        Dim id = f.UsrctlChainID1.txtChainID.Text
        Dim drawn = SDMSProcessor.My.MyProject.Forms.View.Item(1).CWBGetDisplayList().Count
        f.btnAppend.PerformClick()
        For Each p In {"1", "4", "3"}
            Pick(f, p)
        Next
        f.btnApply.PerformClick()
        Assert.Equal("1000,1000 1000,1100 1100,1100", Chain(id))
        Assert.Equal("CreateChain", Undo(nLastUndoItem).sCommand)
        Assert.True(SDMSProcessor.My.MyProject.Forms.View.Item(1).CWBGetDisplayList().Count > drawn)
        SDMSProcessor.My.MyProject.Forms.View.mnuFileSaveOBSXYZ_Click(Nothing, EventArgs.Empty)
        Assert.Contains("F 02 1,4,3", File.ReadAllLines(gsJob & ".OBS"))
        Assert.True(tb.tbrChCreate.Checked)
        f.btnClose.PerformClick()
        Application.DoEvents()
        Assert.False(tb.tbrChCreate.Checked)
    End Sub

    ' A chain of one point is refused and nothing is made.
    <Fact>
    Public Sub OnePointIsNoChain()
        Dim tb = OpenToolbox("CC2", Square, {"1:1,2,3"})
        Dim f = Tool(Of ChCreate)(tb.tbrChCreate)
        Dim segs = total_obs_segments
        f.btnAppend.PerformClick()
        Pick(f, "1")
        f.btnApply.PerformClick()
        Assert.Equal({"Two or more records must be added for Chain.", "Unable to Create chain."}, Messages)
        Assert.Equal(segs, total_obs_segments)
    End Sub

    ' A taken ID "A1" gives "2", taken too, so the save asks again; OK makes chain 3, not a second 2.
    <Fact>
    Public Sub TakenChainIDGetsTheNextFreeNumber()
        Dim tb = OpenToolbox("CC3", Square, {"1:1,2", "2:2,3", "A1:3,4"})
        Dim f = Tool(Of ChCreate)(tb.tbrChCreate)
        f.btnAppend.PerformClick()
        Pick(f, "1", "4")
        f.UsrctlChainID1.txtChainID.Focus()
        f.UsrctlChainID1.txtChainID.Text = "A1"
        f.btnApply.Focus()
        Answer("OK", "OK")
        f.btnApply.PerformClick()
        Assert.Equal("1000,1000 1000,1100", Chain("3"))
        Assert.Equal(1, Enumerable.Range(1, total_obs_segments).Count(Function(i) OBStag(i, 1) = "2"))
    End Sub

    ' Cancel at the next-number question leaves the chain unsaved, so Reset still offers to save it.
    <Fact>
    Public Sub CancelledSaveStaysUnsaved()
        Dim tb = OpenToolbox("CC4", Square, {"1:1,2", "2:2,3", "A1:3,4"})
        Dim f = Tool(Of ChCreate)(tb.tbrChCreate)
        f.btnAppend.PerformClick()
        Pick(f, "1", "4")
        f.UsrctlChainID1.txtChainID.Text = "A1"
        Answer("OK", "Cancel")
        f.btnApply.PerformClick()
        Answer("No")
        f.btnReset.PerformClick()
        Assert.Equal("Changes were made to the chain would you like to save?", Messages.Last())
    End Sub

    ' Cancel at the save question when closing keeps the tool open; No then closes it and frees its button.
    <Fact>
    Public Sub CancelKeepsCreateChainOpen()
        Dim tb = OpenToolbox("CC5", Square, {"1:1,2,3"})
        Dim f = Tool(Of ChCreate)(tb.tbrChCreate)
        f.btnAppend.PerformClick()
        Pick(f, "1", "4")
        Answer("Cancel")
        f.btnClose.PerformClick()
        Application.DoEvents()
        Assert.True(f.Visible)
        Answer("No")
        f.btnClose.PerformClick()
        Application.DoEvents()
        Assert.False(tb.tbrChCreate.Checked)
    End Sub

    ' Job 2: a line N45E from point 1, 0 to 50; perpendicular to the south side through point 4,
    ' 0 to 20; 30 degrees (turned right from the back direction, west) at point 2, 0 to 10, so
    ' azimuth 300: (-8.6603, +5); east from station 10+50 of ROAD1, 0 to 30.
    <Fact>
    Public Sub LineTools()
        Dim tb = OpenToolbox("CL", Square, {"1:1,2,3"}, True)
        Dim a = Tool(Of ChLineThruPointAtDirection)(tb.tbrChThroughPointAtDirection)
        a.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "1"
        a.UsrctlPointGrp1.txtDistance.Text = "0"
        a.UsrctlPointGrp2.txtDistance.Text = "50"
        a.UsrctlDirection1.txtDegree.Text = "45"
        Dim id = a.UsrctlChainID1.txtChainID.Text
        a.btnApply.PerformClick()
        Assert.Equal("1000,1000 1035.3553,1035.3553", Chain(id))

        Dim b = Tool(Of ChLinePerpendicularToChain)(tb.tbrChPerpendicularToChain)
        PickSeg(b, b.UsrctlSelectChainSeg1.chkEnterActive, "1", 1000, 1000, 1100, 1000)
        b.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "4"
        b.UsrctlPointGrp1.txtDistance.Text = "0"
        b.UsrctlPointGrp2.txtDistance.Text = "20"
        id = b.UsrctlChainID1.txtChainID.Text
        b.btnApply.PerformClick()
        Assert.Equal("1000,1100 1000,1120", Chain(id))

        Dim c = Tool(Of ChLineAtAngleToChain)(tb.tbrChAngleToChain)
        PickSeg(c, c.UsrctlSelectChainSeg1.chkEnterActive, "1", 1000, 1000, 1100, 1000)
        c.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "2"
        c.UsrctlPointGrp1.txtDistance.Text = "0"
        c.UsrctlPointGrp2.txtDistance.Text = "10"
        c.UsrctlAngle1.txtDegree.Text = "30"
        id = c.UsrctlChainID1.txtChainID.Text
        c.btnApply.PerformClick()
        Assert.Equal("1100,1000 1091.3397,1005", Chain(id))

        Dim d = Tool(Of ChLineAtStationAndDirection)(tb.tbrChStationAndDirection)
        d.UsrctlAlignSta1.txtStation.Text = "10+50"
        d.UsrctlPointGrp1.txtDistance.Text = "0"
        d.UsrctlPointGrp2.txtDistance.Text = "30"
        d.UsrctlDirection1.txtDegree.Text = "90"
        id = d.UsrctlChainID1.txtChainID.Text
        d.btnApply.PerformClick()
        Assert.Equal("1000,1050 1030,1050", Chain(id))
        Assert.Empty(Messages)
    End Sub

    ' Job 3: the south side 5 to the right (south); chain 1 at 10 to the left, whose corner
    ' moves in to (1090,1010).
    <Fact>
    Public Sub ParallelTools()
        Dim tb = OpenToolbox("CP", Square, {"1:1,2,3"})
        Dim a = Tool(Of ChLineSegmentParallelToChain)(tb.tbrChSegmentParallel)
        PickSeg(a, a.UsrctlSelectChainSeg1.chkEnterActive, "1", 1000, 1000, 1100, 1000)
        a.UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "5"
        Dim id = a.UsrctlChainID1.txtChainID.Text
        Answer("Yes")
        a.btnApply.PerformClick()
        Assert.Equal("1000,995 1100,995", Chain(id))
        ' A reference point digitized at (1050,1002.5) under a comma-decimal culture keeps its fraction.
        a.UsrctlOffsetGrp1.cboOffsetType.SelectedIndex = 1
        a.UsrctlOffsetGrp1.UsrctlRefPointXY1.rdoDigitizeCoords.Checked = True
        a.UsrctlOffsetGrp1.UsrctlRefPointXY1.chkDigitizeActive.Checked = True
        UnderCommaCulture(Sub()
                              SendMessage(a.Handle, 1026, 0, New SelectedElement With {.Count = 1, .X1 = {1050}, .Y1 = {1002.5}})
                              id = a.UsrctlChainID1.txtChainID.Text
                              Answer("Yes")
                              a.btnApply.PerformClick()
                          End Sub)
        Assert.Equal("1000,1002.5 1100,1002.5", Chain(id))

        Dim b = Tool(Of ChParallelChain)(tb.tbrChParallelChain)
        b.UsrctlSelectChainID1.txtRefChain.Text = "1"
        b.UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "-10"
        id = b.UsrctlChainID1.txtChainID.Text
        Answer("Yes")
        b.btnApply.PerformClick()
        Assert.Equal("1000,1010 1090,1010 1090,1100", Chain(id))
        Assert.Equal("CreateChain", Undo(nLastUndoItem).sCommand)
    End Sub

    ' Job 4: each arc is begin, mid point (C) and end. Centre 4, radius 100, 1 to 3 counter-
    ' clockwise: mid at -45 degrees. Radius 60 over the 100 chord 1-2: sagitta 60 - sqrt(1100).
    ' Radius 20 in the corner of chain 1: tangent at (1080,1000) and (1100,1020). Radius 50
    ' tangent to the south side at 1, turning toward 5, a quarter circle to (1050,1050).
    <Fact>
    Public Sub ArcTools()
        Dim tb = OpenToolbox("CA", Square, {"1:1,2,3"})
        Dim a = Tool(Of ChArcCenterRadPts)(tb.tbrChArcCenterRadPts)
        a.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "4"
        a.UsrctlRadiusGrp1.txtRadiusValue.Text = "100"
        a.UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = "1"
        a.UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text = "3"
        a.rbCounterClockwise.Checked = True
        Dim id = a.UsrctlChainID1.txtChainID.Text
        a.btnApply.PerformClick()
        Assert.Equal("1000,1000 1070.7107,1029.2893 1100,1100", Chain(id))

        Dim b = Tool(Of ChArcByRadiusAndEndpts)(tb.tbrChArcRadPts)
        b.UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = "1"
        b.UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text = "2"
        b.txtRadius.Text = "60"
        id = b.UsrctlChainID1.txtChainID.Text
        b.btnApply.PerformClick()
        Assert.Equal("1000,1000 1050,1026.8338 1100,1000", Chain(id))

        Dim c = Tool(Of ChArcBetween2Lines)(tb.tbrChArcTangentTwoChains)
        c.UsrctlCurvature1.txtRadiusValue.Text = "20"
        c.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "5"
        PickSeg(c, c.UsrctlChainSeg1.UsrctlSelectLineID1.chkEnterActive, "1", 1000, 1000, 1100, 1000)
        PickSeg(c, c.UsrctlChainSeg2.UsrctlSelectLineID1.chkEnterActive, "1", 1100, 1000, 1100, 1100)
        id = c.UsrctlChainID1.txtChainID.Text
        c.btnApply.PerformClick()
        Assert.Equal("1080,1000 1094.1421,1005.8579 1100,1020", Chain(id))

        Dim d = Tool(Of ChArcTangentToLineAtPoint)(tb.tbrChArcTangentLinePoint)
        d.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "1"
        d.UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = "5"
        d.UsrctlCurvature1.txtRadiusValue.Text = "50"
        d.txtLength.Text = CStr(25 * Math.PI)
        PickSeg(d, d.UsrctlSelectLineID1.chkEnterActive, "1", 1000, 1000, 1100, 1000)
        id = d.UsrctlChainID1.txtChainID.Text
        d.btnApply.PerformClick()
        Assert.Equal("1000,1000 1035.3553,1014.6447 1050,1050", Chain(id))
        Assert.Empty(Messages)
    End Sub

    ' Arc by centre 4, radius and ends with the start typed in and no elevation: the start and
    ' the middle get no elevation (-99999), not 0 and the mean of 0 and 100.
    <Fact>
    Public Sub ArcFromTypedStartWithoutElevation()
        Dim tb = OpenToolbox("CE", Square, {"1:1,2,3"})
        Dim a = Tool(Of ChArcCenterRadPts)(tb.tbrChArcCenterRadPts)
        a.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "4"
        a.UsrctlRadiusGrp1.txtRadiusValue.Text = "100"
        a.UsrctlRefPointXYZ1.rdoDigitizeCoords.Checked = True
        a.UsrctlRefPointXYZ1.txtEasting.Text = "1000"
        a.UsrctlRefPointXYZ1.txtNorthing.Text = "1000"
        a.UsrctlRefPointXYZ1.txtElevation.Text = ""
        a.UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text = "3"
        a.rbCounterClockwise.Checked = True
        Dim id = a.UsrctlChainID1.txtChainID.Text
        a.btnApply.PerformClick()
        Assert.Equal("1000,1000 1070.7107,1029.2893 1100,1100", Chain(id))
        Dim names = Chain(id, True).Split(" "c)
        Assert.Equal({-99999.0, -99999.0, 100.0}, names.Select(Function(n) CDbl(gfXYZElevation(FindPointIndex(n)))))
    End Sub

    ' Arc Between Two Lines of radius 30 in the south-east corner of a 200 by 150 rectangle: the
    ' quarter circle about (5170,5030) from (5170,5000), below its centre, to (5200,5030). View 1
    ' draws it as the short arc, inside the corner.
    <Fact>
    Public Sub ArcBetweenTwoLinesIsDrawnTheShortWay()
        Dim tb = OpenToolbox("CQ", {"1,5000,5000,100", "2,5200,5000,100", "3,5200,5150,100", "4,5000,5150,100", "5,5100,5060,100"}, {"1:1,2,3,4,1"})
        Dim c = Tool(Of ChArcBetween2Lines)(tb.tbrChArcTangentTwoChains)
        c.UsrctlCurvature1.txtRadiusValue.Text = "30"
        c.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "5"
        PickSeg(c, c.UsrctlChainSeg1.UsrctlSelectLineID1.chkEnterActive, "1", 5000, 5000, 5200, 5000)
        PickSeg(c, c.UsrctlChainSeg2.UsrctlSelectLineID1.chkEnterActive, "1", 5200, 5000, 5200, 5150)
        Dim id = c.UsrctlChainID1.txtChainID.Text
        c.btnApply.PerformClick()
        Assert.Equal("5170,5000 5191.2132,5008.7868 5200,5030", Chain(id))
        Dim arc = SDMSProcessor.My.MyProject.Forms.View.Item(1).CWBGetDisplayList().Cast(Of GraphicsElement)().Single(Function(el) el.GetGEChainID() = id AndAlso el.GetGEType() = GraphicsElement.grPOLYLINE)
        Dim pts = CType(GetType(GraphicsElement).GetField("geRealPoints", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(arc), Point3dF())
        Assert.True(pts.All(Function(p) p.X > 5169.999 And p.Y < 5030.001), "The arc is drawn outside the corner.")
    End Sub

    ' Job 5: ROAD1 as a chain (the curve's mid point at 45 degrees), and 10 to 20 right of it
    ' from 10+50 to 11+00.
    <Fact>
    Public Sub ChainsFromAlignment()
        Dim tb = OpenToolbox("CF", Square, {"1:1,2,3"}, True)
        Dim a = Tool(Of ChChainFromAli)(tb.tbrChFromAlignment)
        Assert.Equal("ROAD1.cka", a.UsrctlAlignStaRng1.cboAlignment.Text)
        Dim id = a.UsrctlChainID1.txtChainID.Text
        a.btnApply.PerformClick()
        Assert.Equal("1000,1000 1000,1100 1029.2893,1170.7107 1100,1200 1200,1200", Chain(id))

        Dim b = Tool(Of ChOffsetToAli)(tb.tbrChVariableOffset)
        b.UsrctlAlignStaRng1.txtBegSta.Text = "10+50"
        b.UsrctlAlignStaRng1.txtEndSta.Text = "11+00"
        b.txtBegOff.Text = "10"
        b.txtEndOff.Text = "20"
        id = b.UsrctlChainID1.txtChainID.Text
        Answer("Yes")
        b.btnApply.PerformClick()
        Assert.Equal("1010,1050 1020,1100", Chain(id))
    End Sub

    ' Job 6: points of ROAD1 (the third on its curve) give back its PIs and radius (to the
    ' rounding of the curve point), compiled and reported with zero residuals. Points 1 above
    ' and 0.5 off a line fit y = 1200.5; the ends are 0.5 off on the right, the middle on the left.
    <Fact>
    Public Sub AlignmentAndBestFitFromPoints()
        Dim tb = OpenToolbox("CH", {"1,1000,1000,0", "2,1000,1100,0", "3,1029.2893,1170.7107,0", "4,1100,1200,0", "5,1200,1200,0",
            "6,1000,1200,0", "7,1010,1201,0", "8,1020,1201,0", "9,1030,1200,0"}, {"1:1,2,3,4,5"})
        Dim a = Tool(Of ChAlignFromChain)(tb.tbrChAlignFromChain)
        PickSeg(a, a.UsrctlSelectChainID1.chkEnterActive, "1", 1000, 1000, 1000, 1100)
        Assert.Equal(5, a.dgvChain.Rows.Count)
        For Each r In {1, 2, 3}
            a.dgvChain.Rows(r).Cells("PointOption").Value = If(r = 2, "Curve Point", "Tangent/Curve")
        Next
        a.txtAlignmentID.Text = "AL1"
        a.txtBeginStation.Text = "10+00"
        a.chkDisplayReport.Checked = True
        a.chkResidualRpt.Checked = True
        a.btnApply.PerformClick()
        Dim ali = File.ReadAllLines(gsJobPath & "AL1.ali")
        Assert.Equal({"XC:1000.0000", "YC:1000.0000", "RA:99.9999", "XC:1000.0000", "YC:1200.0000", "XC:1200.0000", "YC:1200.0000"}, ali.Where(Function(l) l.StartsWith("XC") Or l.StartsWith("YC") Or l.StartsWith("RA")))
        Assert.True(File.Exists(gsJobPath & "AL1.cka"))
        Assert.Matches("3\s+11\+78\.54\s+0\.000", File.ReadAllText(gsJobPath & "Residual.rpt"))
        Assert.EndsWith("AL1.HAR", editfile)
        Assert.Empty(Messages)
        Assert.Equal("11+78.54", a.dgvChain.Rows(2).Cells("Station").Value)

        Dim b = Tool(Of ChBestFitLineArc)(tb.tbrChBestFitLineArc)
        b.txtPointID.Text = "6,7,8,9"
        b.btnAppend.PerformClick()
        b.chkResidualRpt.Checked = True
        Dim id = b.UsrctlChainID1.txtChainID.Text
        b.btnApply.PerformClick()
        Assert.Equal("999.95,1200.5 1030.05,1200.5", Chain(id))
        Assert.Equal({"0.500", "-0.500", "-0.500", "0.500"}, b.dgvChain.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Residual").Value)))
        Assert.Matches("4\s+Tangent Point\s+9\s+30\.05\d*\s+0\.500", File.ReadAllText(gsJobPath & "Residual.rpt"))
    End Sub

    ' A chain whose points are P, C, P: the curve point's neighbours are both Tangent/Curve in the
    ' alignment tool's list.
    <Fact>
    Public Sub AlignmentListMarksBothEndsOfACurve()
        Dim tb = OpenToolbox("CT", Square, {"1:1,5,3"})
        gsXYZGM(FindPointIndex("5")) = "C"
        Dim a = Tool(Of ChAlignFromChain)(tb.tbrChAlignFromChain)
        PickSeg(a, a.UsrctlSelectChainID1.chkEnterActive, "1", 1000, 1000, 1050, 1050)
        Assert.Equal({"Tangent/Curve", "Curve Point", "Tangent/Curve"}, a.dgvChain.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("PointOption").Value)))
    End Sub

    ' Job 7: reverse, copy, close, break, gap and connect through picks, each undone in turn by
    ' Edit > Undo where asked; delete from the toolbox; the chain editor writes back its rows.
    <Fact>
    Public Sub ModifyDeleteAndEditChains()
        Dim tb = OpenToolbox("CM", Square, {"1:1,2,3,4", "2:4,5"})
        Dim m = Tool(Of frmModifyChain)(tb.tbrChModify)
        Pick(m, "2")
        Assert.Equal("5 4", Chain("2", True))
        m.btnCpyChain.PerformClick() : Pick(m, "1")
        Assert.Equal("1 2 3 4", Chain("3", True))
        Application.OpenForms.OfType(Of frmChainEditor)().Single().Close()
        m.btnClsChain.PerformClick() : Pick(m, "3")
        Assert.Equal("1 2 3 4 1", Chain("3", True))
        m.btnBrkChain.PerformClick() : PickSeg(m, Nothing, "1", 1100, 1000, 1100, 1100)
        Assert.Equal({"1 2", "3 4"}, {Chain("1", True), Chain("4", True)})
        m.btnGapChain.PerformClick() : PickSeg(m, Nothing, "3", 1100, 1000, 1100, 1100)
        Assert.Equal("1 2 - 3 4 1", Chain("3", True))
        m.btnConChain.PerformClick() : Pick(m, "1") : Pick(m, "2")
        Assert.Equal("1 2 5 4", Chain("1", True))
        UndoEditCommand()
        Assert.Equal({"1 2", "5 4"}, {Chain("1", True), Chain("2", True)})
        m.Close()
        Application.DoEvents()
        Assert.False(tb.tbrChModify.Checked)

        tb.tbrChDelete.PerformClick()
        Pick(SDMSProcessor.My.MyProject.Forms.View, "4")
        Assert.Equal(-1, CInt(OBSDisplay(FindChainIndex("4"))))
        UndoEditCommand()
        Assert.True(OBSDisplay(FindChainIndex("4")) > 0)

        Dim ed = Tool(Of frmChainEditor)(tb.tbrChEdit)
        Pick(ed, "3")
        ed.dgvChain.Rows.RemoveAt(5)
        ed.cmdApply.PerformClick()
        Assert.Equal("1 2 - 3 4", Chain("3", True))
        Assert.Equal({"Select OK to Reverse Chain: 2", "Select OK to Copy Chain: 1", "Select OK to Close Chain: 3", "Select OK to Break Chain: 1",
            "Select OK to Insert Gap in Chain: 3", "Select OK to Consolidate Chains: 1 And 2", "Select OK to Delete Chain: 4"}, Messages)
        ed.cmdClose.PerformClick()
        Application.DoEvents()
        Assert.False(tb.tbrChEdit.Checked)
    End Sub

    ' The chain editor's Edit Point opens the point editor on the chosen row's point; Apply there with
    ' nothing changed gives the point no class tag.
    <Fact>
    Public Sub PointEditedFromChainEditorGetsNoClassTag()
        Dim tb = OpenToolbox("CP", Square, {"1:1,2,3"})
        Dim ed = Tool(Of frmChainEditor)(tb.tbrChEdit)
        Pick(ed, "1")
        ed.dgvChain.CurrentCell = ed.dgvChain.Rows(1).Cells(0)
        ed.dgvChain.Rows(1).Selected = True
        WhenShown(Of frmPointEditor)(Sub(f)
                                         f.btnApply.PerformClick()
                                         f.btnClose.PerformClick()
                                     End Sub)
        ed.EditPointToolStripMenuItem.PerformClick()
        Assert.Equal("~CM:COGO EDITED POINT", gsXYZPD(FindPointIndex("2")))
    End Sub

    ' Job 8: the closed square labelled with its sides and its area; the labels stay in the
    ' drawing through the redraw (the .AGE file is found again).
    <Fact>
    Public Sub AnnotateClosedChain()
        Dim tb = OpenToolbox("CN", Square, {"1:1,2,3,4,1"})
        Dim a = Tool(Of frmChainAnnotate)(tb.tbrChAnnot)
        a.Activate()
        a.txtChainNumber.Focus()
        Pick(a, "1")
        a.cmdApply.Focus()
        Application.DoEvents()
        Assert.Equal("Closed Shape", a.tbState.Text)
        a.tbLabelNM.Text = "LOT 1"
        Dim drawn = SDMSProcessor.My.MyProject.Forms.View.Item(1).CWBGetDisplayList().Count
        a.cmdApply.PerformClick()
        Dim labels = File.ReadAllLines(gsJobPath & "1.AGE")
        Assert.Equal("Annot, Text, 1050.000000, 1050.000000, 100, 0.000000, 6,LOT 1: Area = 0.2296 Acres", labels(0))
        Assert.StartsWith("Annot, Text, 1100.000000, 1050.000000, 100, 1.570796, 8,<<  100.00 FT  N0", labels(2))
        Assert.Contains("AREA= 10000.000 SQFT 0.2296 ACRES", File.ReadAllLines(gsJobPath & "CoordGeometry.rpt"))
        Assert.Equal(drawn + 5, SDMSProcessor.My.MyProject.Forms.View.Item(1).CWBGetDisplayList().Count)
    End Sub

    ' File > Save puts a chain's feature code in the columns ReadOBS reads (37-44), for a new
    ' chain and for one read from the file with a blank figure type.
    <Fact>
    Public Sub SavedChainKeepsItsFeatureCode()
        OpenToolbox("CS", Square, {"1:1,2"})
        CreateNewChain("7", "EP", "2,3,4", "", True)
        SDMSProcessor.My.MyProject.Forms.View.mnuFileSaveOBSXYZ_Click(Nothing, EventArgs.Empty)
        Dim heads = File.ReadAllLines(gsJob & ".OBS").Where(Function(l) l.StartsWith("F 00")).Select(Function(l) Trim(Mid(l, 37, 8)))
        Assert.Equal({"DEFAULT", "EP"}, heads)
    End Sub

End Class
