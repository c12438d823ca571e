Imports System.Reflection

''' <summary>
''' Edit > SDMS COGO - Points: each tool opened from the toolbox, fed by typing and by picks in View 1,
''' its Apply checked against coordinates worked out by hand on the project OpenJob makes.
''' </summary>
Public Class CogoPointsTests

    Private main As View

    ' Points 1-3 make chain 1 (east 100, then north 100), 4-5 chain 2 (x = 1050, no elevations);
    ' 6-8 and 9-11 chains 3 and 4, half circles of radius 100 about (1300, 2000) and (1700, 2000)
    ' running clockwise over the top. ROAD1 runs north on x = 1080 from 10+00 at y = 1900 (PC at
    ' 13+00); ROAD2 runs east on y = 2050 from 20+00 at x = 950.
    Private Sub OpenJob(ByVal sName As String)
        main = StartProgram()
        Dim sDir = Path.Combine(NewJobsFolder(), sName)
        MakeProject(sName, {"1,1000,2000,10", "2,1100,2000,20", "3,1100,2100,30", "4,1050,1950,-99999", "5,1050,2150,-99999"}, {"1:1,2,3", "2:4,5"})
        File.WriteAllLines(Path.Combine(sDir, "ROAD1.ali"), {"AC:PR", "UL:F", "TY:PI", "AC:OS", "SI:PI", "ST:10+00.00", "XC:1080", "YC:1900",
            "AC:OS", "SI:PI", "RA:100", "XC:1080", "YC:2300", "AC:OS", "SI:PI", "XC:1380", "YC:2300"})
        File.WriteAllLines(Path.Combine(sDir, "ROAD2.ali"), {"AC:PR", "UL:F", "TY:PI", "AC:OS", "SI:PI", "ST:20+00.00", "XC:950", "YC:2050",
            "AC:OS", "SI:PI", "RA:50", "XC:1250", "YC:2050", "AC:OS", "SI:PI", "XC:1250", "YC:2350"})
        ' MakeProject leaves its points and chains in memory, which the open would read in twice.
        nXYZ = 0 : total_obs_segments = 0
        OpenProject(sName)
        For Each p In {"6,P,1200", "7,C,1300", "8,P,1400", "9,P,1600", "10,C,1700", "11,P,1800"}
            Dim f = p.Split(","c)
            AddPoint(f(0), f(1), Val(f(2)), If(f(1) = "C", 2100, 2000), 0, "", True, "")
        Next
        CreateNewChain("3", "", "6,7,8", "", False)
        CreateNewChain("4", "", "9,10,11", "", False)
        ' File > Compile Alignments (All, settings OK), then View > Display Horizontal Alignments (All).
        WhenShown(Of frmHASettings)(Sub(f) f.cmdOK.PerformClick())
        Answer("OK")
        main.mnuFileHAReport_Click(Nothing, EventArgs.Empty)
        Dim har = SDMSProcessor.My.MyProject.Forms.frmHAReport
        har.rbAll.Checked = True
        har.cmdApply.PerformClick()
        har.Close()
        main.mnuOptionsDisplayHA_Click(Nothing, EventArgs.Empty)
        Dim dha = SDMSProcessor.My.MyProject.Forms.frmDisplayHA
        dha.rbAll.Checked = True
        dha.cmdApply.PerformClick()
        dha.Close()
        main.Item(1).CWBFit()
        main.mnuEditSDMSPoints_Click(Nothing, EventArgs.Empty)
    End Sub

    Private Function Toolbox() As frmCogoPoints
        Return SDMSProcessor.My.MyProject.Forms.frmCogoPoints
    End Function

    ' Clicks a toolbox button; gives the tool window it opened.
    Private Function Tool(Of T As Form)(ByVal sButton As String) As T
        Toolbox().Toolbar.Items(sButton).PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function

    Private Function Checked(ByVal sButton As String) As Boolean
        Return CType(Toolbox().Toolbar.Items(sButton), ToolStripButton).Checked
    End Function


    Private Sub AssertPoint(ByVal sID As String, ByVal x As Double, ByVal y As Double, ByVal z As Double)
        Dim n = FindPointIndex(sID)
        Assert.True(n > 0, "no point " & sID & ": " & String.Join(" | ", Messages))
        Assert.Equal(x, gfXYZEasting(n), 3)
        Assert.Equal(y, gfXYZNorthing(n), 3)
        Assert.Equal(z, gfXYZElevation(n), 3)
    End Sub

    ' Job 1: a point typed at a location is added, shown in View 1 and tagged; Edit > Undo hides it;
    ' closing the tool unchecks its button.
    <Fact>
    Public Sub PointAtLocation()
        OpenJob("LOC")
        Dim t = Tool(Of PtLocation)("tbrPtLocation")
        Assert.True(Checked("tbrPtLocation"))
        Dim sId = t.UsrctlPointID1.txtPointID.Text
        t.UsrctlCoordinates1.txtNorthing.Text = "2050"
        t.UsrctlCoordinates1.txtEasting.Text = "1050"
        t.UsrctlCoordinates1.txtElevation.Text = "15"
        t.btnApply.PerformClick()
        AssertPoint(sId, 1050, 2050, 15)
        Dim n = FindPointIndex(sId)
        Assert.Equal("CM:COGO GENERATED POINT - POINT AT LOCATION~", gsXYZPD(n))
        Assert.Contains(main.Item(1).CWBGetDisplayList().Cast(Of GraphicsElement)(), Function(el) el.GetGEName() = sId)
        main.mnuEditUndo.PerformClick()
        Assert.Equal(-1, CInt(gsXYZDisplay(n)))
        ' A location digitized at (1050.25, 2050.5) under a comma-decimal culture keeps its fractions.
        UnderCommaCulture(Sub()
                              SendMessage(t.Handle, 1026, 0, New SelectedElement With {.Count = 1, .X1 = {1050.25}, .Y1 = {2050.5}})
                              sId = t.UsrctlPointID1.txtPointID.Text
                              t.btnApply.PerformClick()
                          End Sub)
        AssertPoint(sId, 1050.25, 2050.5, 15)
        t.btnClose.PerformClick()
        Assert.False(Checked("tbrPtLocation"))
    End Sub

    ' The point tools' feature list from a feature file whose last section and a section before a
    ' chain section have no LongDescription: each point feature is listed once, with its own text.
    <Fact>
    Public Sub FeatureListKeepsSectionsWithoutDescription()
        OpenJob("FL")
        Dim sOld = sSDMSFileName
        Try
            sSDMSFileName = Path.Combine(gsJobPath.TrimEnd("\"c), "feat.ini")
            File.WriteAllLines(sSDMSFileName, {"[ROAD P]", "LongDescription=Road", "[KEEP P]", "[CURB C]", "LongDescription=Curb", "[POLE P]"})
            ' A location tool left open by an earlier test would keep the list it loaded then.
            For Each f In Application.OpenForms.OfType(Of PtLocation)().ToArray() : f.Close() : Next
            Dim t = Tool(Of PtLocation)("tbrPtLocation")
            Assert.Equal({"NONE", "KEEP P", "POLE P", "ROAD P - Road"}, t.UsrctlFeatureCode1.cboFeatureCode.Items.Cast(Of String)())
        Finally
            sSDMSFileName = sOld
        End Try
    End Sub

    ' Job 2: 100 on N30E from point 1 is (1050, 2086.6025) at point 1's elevation; 50 at an angle
    ' right of 90 degrees, occupying point 2 with point 1 as back sight, runs north to (1100, 2050).
    <Fact>
    Public Sub DistanceAndDirectionOrAngle()
        OpenJob("DD")
        Dim dd = Tool(Of PtDistDirection)("tbrPtDistanceDirection")
        dd.UsrctlRefPointXYZ1.rdoEnterPoint.Checked = True
        dd.UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = "1"
        dd.UsrctlDirection1.txtDegree.Text = "30"
        dd.UsrctlDistance1.txtDistance.Text = "100"
        Dim sId = dd.UsrctlPointID1.txtPointID.Text
        dd.btnApply.PerformClick()
        AssertPoint(sId, 1050, 2086.6025, 10)
        ' The same under a culture whose decimal separator is a comma: the fraction is kept.
        UnderCommaCulture(Sub()
                              sId = dd.UsrctlPointID1.txtPointID.Text
                              dd.btnApply.PerformClick()
                              AssertPoint(sId, 1050, 2086.6025, 10)
                          End Sub)
        ' A packed DDD.MMSSss entry splits into exact minutes and seconds (45.300000: 30' 0.00").
        dd.UsrctlDirection1.txtDegree.Text = "45.300000"
        Assert.Equal({"45", "30", "0.00"}, {dd.UsrctlDirection1.txtDegree.Text, dd.UsrctlDirection1.txtMinute.Text, dd.UsrctlDirection1.txtSecond.Text})
        ' Select 2 Points: the bearing from point 2 to point 3 (due north) ends with its E/W letter.
        dd.UsrctlDirection1.cboDirectionType.SelectedIndex = 2
        dd.UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = "2"
        dd.UsrctlDistance1.txtDistance.Focus()
        dd.UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Focus()
        dd.UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = "3"
        dd.UsrctlDistance1.txtDistance.Focus()
        Assert.Equal("N0" & ChrW(176) & "00'00.00""E", dd.UsrctlDirection1.txtDirection.Text)

        Dim da = Tool(Of PtDistAngle)("tbrPtDistanceAngle")
        da.UsrctlRefPointXY1.rdoEnterPoint.Checked = True
        da.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "1"
        da.UsrctlRefPointXYZ1.rdoEnterPoint.Checked = True
        da.UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = "2"
        da.UsrctlAngle1.txtDegree.Text = "90"
        da.UsrctlDistance1.txtDistance.Text = "50"
        sId = da.UsrctlPointID1.txtPointID.Text
        da.btnApply.PerformClick()
        AssertPoint(sId, 1100, 2050, 20)
        da.UsrctlAngle1.txtDegree.Text = "45.300000"
        Assert.Equal({"45", "30", "0.00"}, {da.UsrctlAngle1.txtDegree.Text, da.UsrctlAngle1.txtMinute.Text, da.UsrctlAngle1.txtSecond.Text})
    End Sub

    ' Job 3: N45E from point 1 and N45W from point 2 meet at (1050, 2050). Distances 60 from
    ' point 1 and 80 from point 2 meet at (1036, 2048) and (1036, 1952): Cancel in MultSolutions
    ' adds nothing, the second solution is added.
    <Fact>
    Public Sub IntersectionsFromTwoPoints()
        OpenJob("TWO")
        Dim dp = Tool(Of PtDirTwoPts)("tbrPtDirectionsTwoPoints")
        dp.UsrctlRefPointXY1.rdoEnterPoint.Checked = True
        dp.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "1"
        dp.UsrctlRefPointXY2.rdoEnterPoint.Checked = True
        dp.UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = "2"
        dp.UsrctlDirection1.txtDegree.Text = "45"
        dp.UsrctlDirection2.txtDegree.Text = "45"
        dp.UsrctlDirection2.cboEW.SelectedIndex = 1
        Dim sId = dp.UsrctlPointID1.txtPointID.Text
        dp.btnApply.PerformClick()
        AssertPoint(sId, 1050, 2050, -99999)

        Dim ds = Tool(Of PtDistTwoPts)("tbrPtDistancesTwoPoints")
        ds.UsrctlRefPointXY1.rdoEnterPoint.Checked = True
        ds.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "1"
        ds.UsrctlRefPointXY2.rdoEnterPoint.Checked = True
        ds.UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = "2"
        ds.txtDistance1.Text = "60"
        ds.txtDistance2.Text = "80"
        sId = ds.UsrctlPointID1.txtPointID.Text
        Dim shown As New List(Of String)
        WhenShown(Of MultSolutions)(Sub(f)
                                        shown.Add(f.lblEast1.Text & "," & f.lblNorth1.Text & " " & f.lblEast2.Text & "," & f.lblNorth2.Text)
                                        f.btnCancel.PerformClick()
                                    End Sub)
        ds.btnApply.PerformClick()
        Assert.Equal({"1036.0000,2048.0000 1036.0000,1952.0000"}, shown)
        Assert.Equal(-1, FindPointIndex(sId))
        WhenShown(Of MultSolutions)(Sub(f)
                                        f.rdoSolution2.Checked = True
                                        f.btnOK.PerformClick()
                                    End Sub)
        ds.btnApply.PerformClick()
        AssertPoint(sId, 1036, 1952, -99999)
    End Sub

    ' Job 4: 150 along chain 1 from point 1 and 5 right is (1105, 2050) at elevation 25; (1150,
    ' 2060) projects onto chain 1 at (1100, 2060), elevation 26; dividing chain 2 in four adds only
    ' the three inner points (1050, 2000), (1050, 2050), (1050, 2100), its ends being points 4, 5.
    <Fact>
    Public Sub PointsFromChains()
        OpenJob("CH")
        Dim ac = Tool(Of PtAlongChain)("tbrPtAlongChain")
        ac.UsrctlSelectChainID1.txtRefChain.Text = "1"
        ac.UsrctlRefPointXY1.rdoEnterPoint.Checked = True
        ac.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "1"
        ac.txtDistance.Text = "150"
        ac.txtOffset.Text = "5"
        Dim sId = ac.UsrctlPointID1.txtPointID.Text
        ac.btnApply.PerformClick()
        AssertPoint(sId, 1105, 2050, 25)

        Dim pc = Tool(Of PtProjChain)("tbrPtProjectedChain")
        pc.UsrctlSelectChainID1.txtRefChain.Text = "1"
        pc.UsrctlRefPointXY1.rdoDigitizeCoords.Checked = True
        pc.UsrctlRefPointXY1.txtEasting.Text = "1150"
        pc.UsrctlRefPointXY1.txtNorthing.Text = "2060"
        sId = pc.UsrctlPointID1.txtPointID.Text
        pc.btnApply.PerformClick()
        AssertPoint(sId, 1100, 2060, 26)
        ' The same point digitized at (1150, 2060.5) under a comma-decimal culture keeps its fraction.
        pc.UsrctlRefPointXY1.chkDigitizeActive.Checked = True
        UnderCommaCulture(Sub()
                              SendMessage(pc.Handle, 1026, 0, New SelectedElement With {.Count = 1, .X1 = {1150}, .Y1 = {2060.5}})
                              sId = pc.UsrctlPointID1.txtPointID.Text
                              pc.btnApply.PerformClick()
                          End Sub)
        AssertPoint(sId, 1100, 2060.5, 26.05)

        Dim dv = Tool(Of PtsFromChain)("tbrPtDivisionChain")
        dv.UsrctlSelectChainID1.txtRefChain.Text = "2"
        dv.txtNumberOfPts.Text = "4"
        Dim n = nXYZ
        sId = dv.UsrctlPointID1.txtPointID.Text
        dv.btnApply.PerformClick()
        Assert.Equal(n + 3, nXYZ)
        AssertPoint(sId, 1050, 2000, -99999)
        AssertPoint(CStr(Val(sId) + 2), 1050, 2100, -99999)
        ' A new ID that exists (the projected point, off chain 2), answered OK to overwrite, still
        ' divides chain 2 from its start: 1/8 of its 200 is (1050, 1975).
        sId = gsXYZName(n)
        dv.UsrctlPointID1.txtPointID.Focus()
        dv.UsrctlPointID1.txtPointID.Text = sId
        dv.txtNumberOfPts.Focus()
        dv.txtNumberOfPts.Text = "8"
        Answer("OK")
        dv.btnApply.PerformClick()
        AssertPoint(sId, 1050, 1975, -99999)
    End Sub

    ' Job 5: chains 1 and 2 cross at (1050, 2000), elevation 15 from chain 1; ROAD2 crosses chain 1
    ' at (1100, 2050), elevation 25; ROAD1 and ROAD2 cross at (1080, 2050).
    <Fact>
    Public Sub Intersections()
        OpenJob("INS")
        Dim tc = Tool(Of PtInsectTwoChains)("tbrPtIntersectionTwoChains")
        tc.UsrctlSelectChainID1.txtRefChain.Text = "1"
        tc.UsrctlSelectChainID2.txtRefChain.Text = "2"
        tc.UsrctlRefPointXY1.rdoEnterPoint.Checked = True
        tc.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "1"
        Dim sId = tc.UsrctlPointID1.txtPointID.Text
        tc.btnApply.PerformClick()
        AssertPoint(sId, 1050, 2000, 15)

        Dim ca = Tool(Of PtInsectChainAli)("tbrPtIntersectionChainAlign")
        ca.UsrctlSelectChainID1.txtRefChain.Text = "1"
        ca.UsrctlSelectAlign1.cboAlignment.SelectedItem = "ROAD2.cka"
        ca.UsrctlRefPointXY1.rdoEnterPoint.Checked = True
        ca.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "3"
        sId = ca.UsrctlPointID1.txtPointID.Text
        ca.btnApply.PerformClick()
        AssertPoint(sId, 1100, 2050, 25)

        Dim ta = Tool(Of PtInsectTwoAlis)("tbrPtIntersectionTwoAligns")
        ta.UsrctlSelectAlign1.cboAlignment.SelectedItem = "ROAD1.cka"
        ta.UsrctlSelectAlign2.cboAlignment.SelectedItem = "ROAD2.cka"
        ta.UsrctlRefPointXY1.rdoEnterPoint.Checked = True
        ta.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = "1"
        sId = ta.UsrctlPointID1.txtPointID.Text
        ta.btnApply.PerformClick()
        AssertPoint(sId, 1080, 2050, -99999)
    End Sub

    ' Job 6, arcs picked in View 1. The upper tangent to both half circles touches them at
    ' (1300, 2100) and (1700, 2100). From (1400, 2300) the tangent nearer the arc's middle touches
    ' arc 3 at (1220, 2060) (the radius (-80, 60) is square to (180, 240)). On arc 3 at its top,
    ' 50 along the tangent (clockwise: east) is (1350, 2100).
    <Fact>
    Public Sub TangentPoints()
        OpenJob("TAN")
        Dim r = 100 * Math.Sqrt(0.5)
        Dim t2 = Tool(Of PtTangTwoArcs)("tbrPtchTangentTwoArcs")
        t2.UsrctlSelectArcID1.txtArcID.Focus()
        ClickInView(1300 - r, 2000 + r)
        t2.UsrctlSelectArcID2.txtArcID.Focus()
        ClickInView(1700 + r, 2000 + r)
        Assert.Equal({"3", "4"}, {t2.UsrctlSelectArcID1.txtArcID.Text, t2.UsrctlSelectArcID2.txtArcID.Text})
        Dim sId = t2.UsrctlPointID1.txtPointID.Text, sId2 = t2.UsrctlPointID2.txtPointID.Text
        t2.btnApply.PerformClick()
        AssertPoint(sId, 1300, 2100, 0)
        AssertPoint(sId2, 1700, 2100, 0)

        Dim tf = Tool(Of PtTangOffArc)("tbrPtchTangentArcPointOffArc")
        tf.UsrctlSelectArcID1.txtArcID.Focus()
        ClickInView(1300 + r, 2000 + r)
        tf.UsrctlRefPointXYZ1.rdoDigitizeCoords.Checked = True
        tf.UsrctlRefPointXYZ1.txtEasting.Text = "1400"
        tf.UsrctlRefPointXYZ1.txtNorthing.Text = "2300"
        sId = tf.UsrctlPointID1.txtPointID.Text
        tf.btnApply.PerformClick()
        AssertPoint(sId, 1220, 2060, 0)

        Dim tn = Tool(Of PtTangOnArc)("tbrPtchTangentArcPointOnArc")
        tn.UsrctlSelectArcID1.txtArcID.Focus()
        ClickInView(1300 - r, 2000 + r)
        tn.UsrctlRefPointXY1.rdoDigitizeCoords.Checked = True
        tn.UsrctlRefPointXY1.txtEasting.Text = "1300"
        tn.UsrctlRefPointXY1.txtNorthing.Text = "2100"
        tn.UsrctlDistanceType1.txtDistance.Text = "50"
        sId = tn.UsrctlPointID1.txtPointID.Text
        tn.btnApply.PerformClick()
        AssertPoint(sId, 1350, 2100, -99999)
    End Sub

    ' Job 7: ROAD1 at 11+50, 10 right (east of the northward tangent) is (1090, 2050). A spot
    ' digitized in View 1 at (1075, 2100) gives station 12+00 (to the pixel).
    <Fact>
    Public Sub PointAtStationAndOffset()
        OpenJob("SO")
        Dim so = Tool(Of PtStaOff)("tbrPtStationOffset")
        so.UsrctlAlignSta1.cboAlignment.SelectedItem = "ROAD1.cka"
        Assert.Equal("10+00.00", so.UsrctlAlignSta1.txtStation.Text)
        so.txtOffset.Focus()
        so.UsrctlAlignSta1.txtStation.Focus()
        ClickInView(1075, 2100)
        Assert.InRange(Val(Replace(so.UsrctlAlignSta1.txtStation.Text, "+", "")), 1197, 1203)
        so.UsrctlAlignSta1.txtStation.Text = "11+50.00"
        so.txtOffset.Text = "10"
        Dim sId = so.UsrctlPointID1.txtPointID.Text
        so.btnApply.PerformClick()
        AssertPoint(sId, 1090, 2050, -99999)
    End Sub

    ' Job 8: point 2 picked in the point editor takes elevation 22.5, then the tag OW:SMITH
    ' through Edit Tags; point 3 picked with the delete tool is hidden after OK; the attribute
    ' update makes points 1 and 2 curve points. Edit > Undo takes each back.
    <Fact>
    Public Sub EditDeleteAndUpdatePoints()
        OpenJob("ED")
        Dim ed = Tool(Of frmPointEditor)("tbrPtEdit")
        ClickInView(1100, 2000)
        Assert.Equal("2", ed.txtPointNumber.Text)
        ed.txtElevation.Text = "22.5"
        ed.btnApply.PerformClick()
        Dim n = FindPointIndex("2")
        Assert.Equal(22.5, gfXYZElevation(n), 3)
        Assert.EndsWith("~CM:COGO EDITED POINT", gsXYZPD(n))
        WhenShown(Of frmEditTags)(Sub(f)
                                      f.dgvTags.Rows.Add("OW", "SMITH")
                                      f.cmdSave.PerformClick()
                                  End Sub)
        ed.cmdEditTags.PerformClick()
        Assert.EndsWith("~OW:SMITH", gsXYZPD(n))
        main.mnuEditUndo.PerformClick()
        Assert.EndsWith("~CM:COGO EDITED POINT", gsXYZPD(n))
        main.mnuEditUndo.PerformClick()
        Assert.Equal(20.0, gfXYZElevation(n), 3)
        ' Under a comma-decimal culture, point 2 digitized to (1100.25, 2000.5) keeps its fractions,
        ' and so it does when picked again and applied.
        UnderCommaCulture(Sub()
                              Answer("No")
                              SendMessage(ed.Handle, 1025, 0, New SelectedElement With {.Count = 1, .Name = {"2"}})
                              SendMessage(ed.Handle, 1026, 0, New SelectedElement With {.Count = 1, .X1 = {1100.25}, .Y1 = {2000.5}})
                              ed.btnApply.PerformClick()
                              AssertPoint("2", 1100.25, 2000.5, 20)
                              SendMessage(ed.Handle, 1025, 0, New SelectedElement With {.Count = 1, .Name = {"2"}})
                              ed.btnApply.PerformClick()
                          End Sub)
        AssertPoint("2", 1100.25, 2000.5, 20)
        Answer("No")
        ed.btnClose.PerformClick()
        Assert.False(Checked("tbrPtEdit"))

        Toolbox().Toolbar.Items("tbrPtDelete").PerformClick()
        Answer("OK")
        ClickInView(1100, 2100)
        Dim n3 = FindPointIndex("3")
        Assert.Equal(-1, CInt(gsXYZDisplay(n3)))
        main.mnuEditUndo.PerformClick()
        Assert.True(gsXYZDisplay(n3) > 0)

        Dim au = Tool(Of frmPtAttribUpdate)("tbrPtAttrUpd")
        au.txtPointNumber.Text = "1,2"
        au.chkGMCode.Checked = True
        au.cmbGMCode.SelectedIndex = 1
        Answer("OK")
        au.btnApply.PerformClick()
        Assert.Equal({"C", "C", "P"}, {gsXYZGM(FindPointIndex("1")), gsXYZGM(n), gsXYZGM(n3)})
        Assert.EndsWith("~CM:COGO ATTRIBUTE UPDATED POINT", gsXYZPD(n))
        main.mnuEditUndo.PerformClick()
        Assert.Equal("P", gsXYZGM(n))
    End Sub

    ' The toolboxes are the windows View.SetLastCommand checks: starting another tool closes the
    ' open point editor and unchecks its button, the chains toolbox's Delete stays checked while it
    ' waits for a pick, and a toolbox closed and opened again starts with no button checked.
    <Fact>
    Public Sub StartingAToolClosesTheEditor()
        OpenJob("SW")
        Dim ed = Tool(Of frmPointEditor)("tbrPtEdit")
        Assert.True(Checked("tbrPtEdit"))
        Tool(Of PtLocation)("tbrPtLocation")
        Assert.True(ed.IsDisposed)
        Assert.False(Checked("tbrPtEdit"))
        Assert.True(Checked("tbrPtLocation"))
        main.mnuEditSDMSChains_Click(Nothing, EventArgs.Empty)
        Dim chains = SDMSProcessor.My.MyProject.Forms.frmCogoChains
        chains.Toolbar.Items("tbrChDelete").PerformClick()
        Assert.True(CType(chains.Toolbar.Items("tbrChDelete"), ToolStripButton).Checked)
        chains.Close()
        Dim old = Toolbox()
        old.Close()
        main.mnuEditSDMSPoints_Click(Nothing, EventArgs.Empty)
        Assert.NotSame(old, Toolbox())
        Assert.True(Toolbox().Visible)
        Assert.False(Checked("tbrPtLocation"))
    End Sub

    ' Mono sends its own message 1025 (the pointer entering a window) with a zero lParam; every
    ' tool takes a zero-lParam pick message as an empty pick.
    <Fact>
    Public Sub EmptyPickMessagesChangeNothing()
        OpenJob("ZL")
        Dim nPoints = nXYZ
        For Each item As ToolStripItem In Toolbox().Toolbar.Items
            If TypeOf item Is ToolStripButton AndAlso item.Name <> "tbrPtDelete" Then item.PerformClick()
        Next
        Dim tools = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Owner Is main AndAlso f.GetType().Assembly Is GetType(View).Assembly).ToArray()
        Assert.True(tools.Length >= 15)
        For Each f In tools
            For Each nMsg In {1025, 1026, 1027}
                GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {Message.Create(f.Handle, nMsg, IntPtr.Zero, IntPtr.Zero)})
            Next
        Next
        Assert.Equal(nPoints, nXYZ)
    End Sub

    ' Rules on Apply: an empty chain box is refused with a message and adds nothing; an ID that
    ' exists, answered Cancel, goes to the next free number and leaves the old point alone.
    <Fact>
    Public Sub ApplyRefusesAnEmptyChainAndKeepsAnExistingPoint()
        OpenJob("RU")
        Dim nPoints = nXYZ
        Dim ac = Tool(Of PtAlongChain)("tbrPtAlongChain")
        ac.txtDistance.Text = "10"
        Answer("OK")
        ac.btnApply.PerformClick()
        Assert.Equal("Please Select or Enter the Reference Chain.", Messages.Last())
        Assert.Equal(nPoints, nXYZ)

        Dim t = Tool(Of PtLocation)("tbrPtLocation")
        t.UsrctlPointID1.txtPointID.Focus()
        t.UsrctlPointID1.txtPointID.Text = "2"
        t.UsrctlCoordinates1.txtNorthing.Focus()
        t.UsrctlCoordinates1.txtNorthing.Text = "2500"
        t.UsrctlCoordinates1.txtEasting.Text = "1500"
        Answer("Cancel")
        t.btnApply.PerformClick()
        Assert.StartsWith("Point 2 has already been defined.", Messages.Last())
        AssertPoint("2", 1100, 2000, 20)
        Assert.Equal(nPoints + 1, nXYZ)
        Assert.NotEqual("2", gsXYZName(nXYZ))
        AssertPoint(gsXYZName(nXYZ), 1500, 2500, -99999)
        ' A lettered ID typed whole keeps its letters when the box is left.
        t.UsrctlPointID1.txtPointID.Focus()
        t.UsrctlPointID1.txtPointID.Text = "AB7"
        t.UsrctlCoordinates1.txtNorthing.Focus()
        Assert.Equal("AB7", t.UsrctlPointID1.txtPointID.Text)
    End Sub

End Class
