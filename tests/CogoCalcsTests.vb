Imports System.Reflection

''' <summary>
''' Edit > SDMS COGO - Calculations (its tools, reports and the transform) and Edit > SDMS COGO - Edits,
''' run from the menus on project CC and checked against hand computation.
''' </summary>
Public Class CogoCalcsTests

    Private Shared WithEvents DialogTimer As Timer
    Private main As View

    ' The alignment settings the compile asks for get OK; a report shown modally is closed.
    Private Shared Sub DialogTimer_Tick(sender As Object, e As EventArgs) Handles DialogTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If TypeOf f Is frmHASettings AndAlso f.Visible Then CType(f, frmHASettings).cmdOK.PerformClick()
            If TypeOf f Is frmDisplayReport AndAlso f.Visible Then f.Close()
        Next
    End Sub

    ' Project CC: points 1 (1000,2000,100), 2 (1030,2040,140), 3 (1100,2000,90), 4 (1100,2150,95);
    ' chains A (1,2,3) and B (3,4); alignment ROAD north along E 1050 from N 1900 (10+00.00) to
    ' N 2200, compiled (File > Compile Alignments) and displayed (View > Display Horizontal Alignments).
    Public Sub New()
        main = StartProgram()
        For Each f In main.OwnedForms : f.Close() : Next
        ' Project > Close of whatever is open (unsaved edits dropped), so CC is read alone from disk.
        Dim closeProject = Sub()
                               If gsJob = "" Then Return
                               gbSaveXYZFile = False : gbSaveOBSFile = False
                               Answer("Yes")
                               main.mnuProjectClose_Click(Nothing, EventArgs.Empty)
                           End Sub
        closeProject()
        NewJobsFolder()
        Dim sDir = MakeProject("CC", {"1,1000,2000,100", "2,1030,2040,140", "3,1100,2000,90", "4,1100,2150,95"}, {"A:1,2,3", "B:3,4"})
        File.WriteAllLines(Path.Combine(sDir, "ROAD.ali"), {"AC:PR", "UL:F", "TY:PI", "AC:OS", "SI:PI", "ST:10+00.00", "XC:1050.0000", "YC:1900.0000",
            "AC:OS", "SI:PI", "XC:1050.0000", "YC:2200.0000"})
        closeProject()
        OpenProject("CC")
        If DialogTimer Is Nothing Then DialogTimer = New Timer With {.Interval = 50} : DialogTimer.Start()
        main.mnuFileHAReport_Click(Nothing, EventArgs.Empty)
        Application.OpenForms.OfType(Of frmHAReport)().Last().cmdApply.PerformClick()
        main.mnuOptionsDisplayHA_Click(Nothing, EventArgs.Empty)
        Application.OpenForms.OfType(Of frmDisplayHA)().Last().cmdApply.PerformClick()
    End Sub

    Private Function Calcs() As frmCogoCalcs
        main.mnuEditSDMSCalculations_Click(Nothing, EventArgs.Empty)
        Return Application.OpenForms.OfType(Of frmCogoCalcs)().Last()
    End Function

    Private Shared Function Tool(Of T As Form)(ByVal button As ToolStripButton) As T
        button.PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function


    ' Focusing a pick box (after another one) raises its Enter, which starts picking in the drawing.
    Private Shared Sub Enter(ByVal other As Control, ByVal box As Control)
        box.FindForm().Activate()
        other.Focus()
        box.Focus()
        Application.DoEvents()
    End Sub

    ' 1 to 2: dE 30, dN 40, dZ 40: 50.000 along N36°52'11.63"E (atan 30/40), slope 64.031, up
    ' 38°39'35.31" (atan 40/50). At 1, from 2 (53.1301° from east) to 3 (east): 53°07'48.37".
    ' Segment 1-2 of A to segment 3-4 of B (north): 90° - 53.1301° = 36°52'11.63". Point 2 lies
    ' 140 up ROAD from 10+00 and 20 left of it.
    <Fact>
    Public Sub CalculationToolsShowHandComputedValues()
        Dim tb = Calcs()
        Dim bd = Tool(Of CalcBearDist2Pts)(tb.calcBearDistTwoPts)
        Enter(bd.UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID, bd.UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID)
        ClickInView(1000, 2000)
        ClickInView(1030, 2040)
        Assert.Equal("Distance: 50.000, Bearing: N36°52'11.63""E, Slope Dist: 64.031, Vert Angle: 38°39'35.31""", bd.txtOutput.Text)
        ' A first point digitized at (1030, 2000.5) under a comma-decimal culture keeps its fraction:
        ' 39.500 north to point 2.
        bd.UsrctlRefPointXYZ1.rdoDigitizeCoords.Checked = True
        bd.UsrctlRefPointXYZ1.chkDigitizeActive.Checked = True
        UnderCommaCulture(Sub()
                              SendMessage(bd.Handle, 1026, 0, New SelectedElement With {.Count = 1, .X1 = {1030}, .Y1 = {2000.5}})
                          End Sub)
        bd.btnApply.PerformClick()
        Assert.StartsWith("Distance: 39.500,", bd.txtOutput.Text)
        bd.btnClose.PerformClick()
        Assert.False(tb.calcBearDistTwoPts.Checked)

        Dim a3 = Tool(Of CalcAngleBetween3Pts)(tb.calcAngleThreePts)
        a3.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "2"
        a3.UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = "1"
        a3.UsrctlRefPointXY3.UsrctlSelectPointID1.txtPointID.Text = "3"
        a3.btnApply.PerformClick()
        Assert.Equal("Angle: 53°07'48.37"", Conjugate: 306°52'11.63""", a3.txtOutput.Text)

        Dim a2 = Tool(Of CalcAngleBetween2Lines)(tb.calcAngleTwoLines)
        Enter(a2.UsrctlSelectLineID2.txtLineID, a2.UsrctlSelectLineID1.txtLineID)
        ClickInView(1015, 2020)
        ClickInView(1100, 2075)
        Assert.Equal("Angle: 36°52'11.63"", Conjugate: 323°07'48.37""", a2.txtOutput.Text)

        Dim so = Tool(Of CalcStationOffset)(tb.calcStaOff)
        so.UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = "2"
        so.btnApply.PerformClick()
        Assert.Equal("Station: 11+40.00, Offset: -20.000", so.txtOutput.Text)
    End Sub

    ' Chains A,B as a series: 1-2 as above; 2-3 dE 70, dN -40: 80.623 S60°15'18.43"E; 3-4 150.000
    ' north. Between offsets -30 and 60 of ROAD (tolerance 0.25) lie 2 (11+40.00, -20), 3 (11+00.00,
    ' 50) and 4 (12+50.00, 50); 1 is 50 left.
    <Fact>
    Public Sub SeriesAndStationOffsetReportsAreWritten()
        Dim tb = Calcs()
        Dim se = Tool(Of CalcBearDistSeriesPts)(tb.calcBearDistSeriesPts)
        se.tabMethod.SelectedIndex = 1
        se.UsrctlPointsForCalc2.rbEnterChains.Checked = True
        se.UsrctlPointsForCalc2.txtChainList.Text = "A,B"
        se.btnApply.PerformClick()
        Dim rows = File.ReadAllLines(gsJobPath & "Bearing_and_Distance_SeriesOfPoints.txt").Select(Function(l) String.Join(" ", l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries))).ToList()
        Assert.Contains("Point List: 1,2,3,3,4", rows)
        Assert.Contains("1 to 2 N36°52'11.63""E 50.000", rows)
        Assert.Contains("2 to 3 S60°15'18.43""E 80.623", rows)
        Assert.Contains("3 to 4 N0°00'00.00""E 150.000", rows)

        Dim sr = Tool(Of frmStaOffReport)(tb.StaOffRept)
        sr.cboLftInputType.SelectedIndex = 1
        sr.cboRgtInputType.SelectedIndex = 1
        sr.txtLftDistance.Text = "-30"
        sr.txtRgtDistance.Text = "60"
        sr.btnApply.PerformClick()
        rows = File.ReadAllLines(gsJobPath & "StationOffsetReport.txt").Select(Function(l) String.Join(" ", l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries))).ToList()
        Assert.Equal({"2 11+40.00 -20.000 140.000 DEFAULT", "3 11+00.00 50.000 90.000 DEFAULT", "4 12+50.00 50.000 95.000 DEFAULT"}, rows.Skip(8))
        Assert.Equal("Number of points found:  3", sr.txtNpts.Text)
        Assert.True(File.Exists(gsJobPath & "STAOFFBoundary.AGE"))
    End Sub

    ' ROAD ending at N 2165.687 (12+65.687) shows 12+65.69 as its end station; the report takes the
    ' stations it shows and finds all four points between offsets -80 and 60.
    <Fact>
    Public Sub StationOffsetReportTakesItsShownStations()
        File.WriteAllLines(gsJobPath & "ROAD.ali", {"AC:PR", "UL:F", "TY:PI", "AC:OS", "SI:PI", "ST:10+00.00", "XC:1050.0000", "YC:1900.0000",
            "AC:OS", "SI:PI", "XC:1050.0000", "YC:2165.6870"})
        main.mnuFileHAReport_Click(Nothing, EventArgs.Empty)
        Application.OpenForms.OfType(Of frmHAReport)().Last().cmdApply.PerformClick()
        Dim sr = Tool(Of frmStaOffReport)(Calcs().StaOffRept)
        Assert.Equal("12+65.69", sr.UsrctlAlignStaRng1.txtEndSta.Text)
        sr.cboLftInputType.SelectedIndex = 1
        sr.cboRgtInputType.SelectedIndex = 1
        sr.txtLftDistance.Text = "-80"
        sr.txtRgtDistance.Text = "60"
        Dim nShown = Messages.Count
        Answer()
        sr.btnApply.PerformClick()
        Assert.Empty(Messages.Skip(nShown))
        Assert.Equal("Number of points found:  4", sr.txtNpts.Text)
    End Sub

    ' Two Points 1,3 onto 2,4: turn atan2(110,70) = 57.53° left, scale 130.384/100, so x' = 0.7x -
    ' 1.1y, y' = 1.1x + 0.7y from 1, placed on 2; elevations + 5. ROAD's PIs (50,-100) and (50,200)
    ' from 1 go to (1175,2025) and (845,2235); its begin station scales to 13+03.8405. The files are
    ' backed up first and ROAD is compiled again.
    <Fact>
    Public Sub TwoPointsTransformMovesPointsAndAlignments()
        Dim t = Tool(Of frmTransformPointsAndAlignments)(Calcs().trnfrmPointsAndAlignments)
        t.cbBackupFiles.Checked = True
        t.cmbPoints.Text = "All Points"
        t.cmbAlignmentTypes.Text = "All Alignments"
        t.cmbTransformationMethod.Text = "Two Points"
        t.UsrctlSelectPointID1.txtPointID.Text = "1"
        t.UsrctlSelectPointID2.txtPointID.Text = "3"
        t.UsrctlSelectPointID3.txtPointID.Text = "2"
        t.UsrctlSelectPointID4.txtPointID.Text = "4"
        t.txtDeltaElevation.Text = "5"
        t.btnApply.PerformClick()
        For Each p In {({1, 1030, 2040, 105}), ({2, 1007, 2101, 145}), ({3, 1100, 2150, 95}), ({4, 935, 2255, 100})}
            Dim n = FindPointIndex(CStr(p(0)))
            Assert.Equal(p(1), gfXYZEasting(n), 6)
            Assert.Equal(p(2), gfXYZNorthing(n), 6)
            Assert.Equal(p(3), gfXYZElevation(n), 6)
            Assert.Equal("CM:COGO TRANSFORMED POINT", gsXYZPD(n))
        Next
        Assert.Equal({"ST:13+03.8405", "XC:1175.0000", "YC:2025.0000", "XC:845.0000", "YC:2235.0000"}, File.ReadAllLines(gsJobPath & "ROAD.ali").Where(Function(l) l Like "[SXY][TC]:*"))
        Assert.Contains("Align,Tangent,1175.0000,2025.0000,845.0000,2235.0000", File.ReadAllLines(gsJobPath & "ROAD.cka"))
        Dim sGen = File.ReadAllText(gsJobPath & "TEMP.BAK").Trim()
        Assert.Contains("YC:1900.0000", File.ReadAllLines(gsJobPath & "ROAD.ali." & sGen))
        Assert.True(File.Exists(gsJobPath & "ROAD.cka." & sGen) And File.Exists(gsJobPath & "CC.XYZ." & sGen))
    End Sub

    ' Absolute Elevation 50 on All Points sets the elevations 100, 140, 90 and 95 to 50, as it
    ' does By Point Name.
    <Fact>
    Public Sub AbsoluteElevationSetsAllPoints()
        Dim t = Tool(Of frmTransformPointsAndAlignments)(Calcs().trnfrmPointsAndAlignments)
        t.cmbPoints.Text = "All Points"
        t.cmbAlignmentTypes.Text = "None"
        t.cmbTransformationMethod.Text = "Absolute Elevation"
        t.txtDeltaElevation.Text = "50"
        t.btnApply.PerformClick()
        Assert.Equal({50.0, 50.0, 50.0, 50.0}, {"1", "2", "3", "4"}.Select(Function(p) gfXYZElevation(FindPointIndex(p))))
    End Sub

    ' Absolute Elevation 50 By Point Name sets only the named points 2 and 3 to 50.
    <Fact>
    Public Sub AbsoluteElevationSetsNamedPoints()
        Dim t = Tool(Of frmTransformPointsAndAlignments)(Calcs().trnfrmPointsAndAlignments)
        t.cmbPoints.Text = "By Point Name"
        t.txtPoints.Text = "2,3"
        t.cmbAlignmentTypes.Text = "None"
        t.cmbTransformationMethod.Text = "Absolute Elevation"
        t.txtDeltaElevation.Text = "50"
        t.btnApply.PerformClick()
        Assert.Equal({100.0, 50.0, 50.0, 95.0}, {"1", "2", "3", "4"}.Select(Function(p) gfXYZElevation(FindPointIndex(p))))
    End Sub

    ' By Point Name "9" (no such point), then By Feature DEFAULT and Append: 9 is reported excluded and the
    ' list holds the feature's points 1 to 4 alone.
    <Fact>
    Public Sub AppendByFeatureDropsUnknownFirstPoint()
        Dim t = Tool(Of frmTransformPointsAndAlignments)(Calcs().trnfrmPointsAndAlignments)
        Dim sOld = sSDMSFileName
        Try
            sSDMSFileName = gsJobPath & "feat.ini"
            File.WriteAllLines(sSDMSFileName, {"[DEFAULT P]"})
            t.cmbPoints.Text = "By Point Name"
            t.txtPoints.Text = "9"
            t.cmbPoints.Text = "By Feature"
            t.cmbFeature.SelectedIndex = 1
            Answer()
            t.btnAppend.PerformClick()
            Assert.Equal("Point ID '9' was not found - this point is excluded from the list.    ", Messages.Last())
            Assert.Equal("1,2,3,4", t.txtPoints.Text)
        Finally
            sSDMSFileName = sOld
        End Try
    End Sub

    ' Custom: origin point 1 onto (1100,2100), turned 90° clockwise, scaled 2: 2 (30,40 from 1)
    ' goes to 1100 + 80, 2100 - 60. ROAD's begin station is a length: 10+00 scales to 20+00, with
    ' no shift or turn.
    <Fact>
    Public Sub CustomTransformTurnsClockwiseAndScalesStations()
        Dim t = Tool(Of frmTransformPointsAndAlignments)(Calcs().trnfrmPointsAndAlignments)
        t.cmbPoints.Text = "All Points"
        t.cmbAlignmentTypes.Text = "All Alignments"
        t.cmbTransformationMethod.Text = "Custom"
        t.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "1"
        t.UsrctlRefPointXY2.rdoDigitizeCoords.Checked = True
        t.UsrctlRefPointXY2.txtEasting.Text = "1100"
        t.UsrctlRefPointXY2.txtNorthing.Text = "2100"
        t.UsrctlAngleDMS1.txtDegree.Text = "90"
        t.txtHorizontalScale.Text = "2.0000"
        t.btnApply.PerformClick()
        Dim n = FindPointIndex("2")
        Assert.Equal(1180, gfXYZEasting(n), 6)
        Assert.Equal(2040, gfXYZNorthing(n), 6)
        Assert.Equal(140, gfXYZElevation(n), 6)
        Assert.Equal({"ST:20+00.00", "XC:900.0000", "YC:2000.0000"}, File.ReadAllLines(gsJobPath & "ROAD.ali").Where(Function(l) l Like "[SXY][TC]:*").Take(3))
    End Sub

    ' Each Edits button reaches its tool; the two deletes take the next pick in the drawing.
    <Fact>
    Public Sub EditsToolbarButtonsReachTheirTools()
        main.mnuEditSDMSEdits_Click(Nothing, EventArgs.Empty)
        Dim ed = Application.OpenForms.OfType(Of frmCogoEdits)().Last()
        Assert.Same(ed, Tool(Of frmPointEditor)(ed.EditsEditPoint).myCaller)
        Assert.Same(ed, Tool(Of frmChainEditor)(ed.EditsEditChain).myCaller)
        Assert.Same(ed, Tool(Of frmModifyChain)(ed.EditsModifyChain).myCaller)
        Assert.Same(ed, Tool(Of frmPtAttribUpdate)(ed.tbrPtAttrUpd).myCaller)

        ed.EditsDeletePoint.PerformClick()
        Assert.Equal("Select Point to Delete", main.StatusBar1.Items(0).Text)
        Answer("OK")
        ClickInView(1030, 2040)
        Assert.Equal(-1, gsXYZDisplay(FindPointIndex("2")))

        ed.EditsDeleteChain.PerformClick()
        Answer("OK")
        ClickInView(1100, 2075)
        Assert.Equal(-1, OBSDisplay(FindChainIndex("B")))
        Assert.True(gbSaveXYZFile And gbSaveOBSFile)
    End Sub

    ' Harmless mistakes the tools check: an unknown point ID, a report with no limits.
    <Fact>
    Public Sub UnknownPointAndMissingLimitsAreReported()
        Dim tb = Calcs()
        Dim bd = Tool(Of CalcBearDist2Pts)(tb.calcBearDistTwoPts)
        bd.UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = "9"
        bd.UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text = "2"
        Dim nShown = Messages.Count
        Answer()
        bd.btnApply.PerformClick()
        Assert.Equal("", bd.txtOutput.Text)
        Dim sr = Tool(Of frmStaOffReport)(tb.StaOffRept)
        Answer()
        sr.btnApply.PerformClick()
        Assert.Equal({"The First Reference Point ID does not exist.", "You must specify the Left Limit and/or the Right Limit to create a point boundary."}, Messages.Skip(nShown))
    End Sub

End Class
