''' <summary>
''' The geometry stand-in (stubs/SDMSGeom) as the COGO tools call it: hand-computed points and the
''' replies the tools show when the geometry cannot be done.
''' </summary>
Public Class GeomTests

    Private ReadOnly sDir As String = Path.Combine(Path.GetTempPath(), "geom_" & Guid.NewGuid().ToString("N")) & "/"
    Private ReadOnly sGm As String = sDir & "job.~gm"
    Private sMsg As String = "Calling the geometry                    42"

    Public Sub New()
        Directory.CreateDirectory(sDir)
        ' A north tangent, a curve of radius 100 turning right (clockwise, so +100 about 1100,1100)
        ' and an east tangent, as COMPHA writes them: begin 10+00, PC 11+00, PT 12+57.08, end 13+57.08.
        File.WriteAllLines(sDir & "ROAD1.cka", {"Alignment: ROAD1", "Align,PI,1000.0000,1000.0000,10+00.00", "Align,PI,1000.0000,1200.0000,12+00.00",
            "Align,PI,1200.0000,1200.0000,13+57.08", "Align,Tangent,1000.0000,1000.0000,1000.0000,1100.0000",
            "Align,Curve,1000.0000,1100.0000,1100.0000,1200.0000,1100.0000,1100.0000,100.0000,3.141592654,1.570796327",
            "Align,Tangent,1100.0000,1200.0000,1200.0000,1200.0000"})
    End Sub

    ' One section as WriteGeoFile writes it: a line (Type 3), or an arc (Type 2) about (xc, yc)
    ' whose SWANG sign gives the turn (counter-clockwise above 0).
    Private Shared Function Sec(ByVal k As String, ByVal t As Integer, ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double, Optional ByVal xc As Double = 0, Optional ByVal yc As Double = 0, Optional ByVal sw As Double = 0) As String
        Return String.Join(vbCrLf, {"[" & k & "]", "Type=" & t, "XELE=" & If(t = 2, xc, x1), "YELE=" & If(t = 2, yc, y1), "XELE1=" & x1, "YELE1=" & y1, "ZELE1=" & z1,
            "XELE2=" & x2, "YELE2=" & y2, "ZELE2=" & z2, "AZRAD=0", "STANG=0", "SWANG=" & sw, "CSYMB=L", "PROFFLAG=0"}) & vbCrLf
    End Function

    ' Chain 1: east from (0,0) to (100,0), a left-turning arc of radius 50 about (100,50) to
    ' (150,50), north to (150,150); elevations 10, 20, 30, 40 at the vertices.
    Private Function Chain1() As String
        Return Sec("Chain1:1", 3, 0, 0, 10, 100, 0, 20) & Sec("Chain1:2", 2, 100, 0, 20, 150, 50, 30, 100, 50, 1.5708) & Sec("Chain1:3", 3, 150, 50, 30, 150, 150, 40)
    End Function

    ' Station and offset (right +) of a point inside the curve; none for a point before the start.
    <Fact>
    Public Sub StationOffsetOnCurveAndBeyond()
        Dim sSta As String = "", sOff As String = ""
        gsJobPath = sDir
        ComputeStationOffsetFromXY(1030, 1170, "ROAD1", sSta, sOff)
        Assert.Equal("11+78.54", sSta)
        Assert.Equal("1.005", sOff)
        ComputeStationOffsetFromXY(1000, 900, "ROAD1", sSta, sOff)
        Assert.Equal("", sSta)
    End Sub

    ' PtStaOff: 10 left of station 13+00 lies north of the east tangent; 14+00 is past the end.
    <Fact>
    Public Sub PointAtStationOffsetAndOutside()
        Dim x, y, z As Double
        Assert.Equal(0, ptatStationOffset(x, y, z, 1, 1300, -10, 8, sGm, 10, sDir & "ROAD1.cka", 42, sMsg))
        Assert.Equal(1142.9204, x, 4)
        Assert.Equal(1210.0, y, 4)
        Assert.True(ptatStationOffset(x, y, z, 1, 1400, 0, 8, sGm, 10, sDir & "ROAD1.cka", 42, sMsg) < 0)
        Assert.Equal("Station is outside the alignment limits", sMsg)
    End Sub

    ' The annotation labels: 100 along N45E from (1000,1000) keeps the start elevation.
    <Fact>
    Public Sub PointAtBearingAndDistance()
        Dim x, y, z As Double
        PntAtBrngDist(x, y, z, 1000, 1000, 55, "N45^0'0""E", 100)
        Assert.Equal(1070.7107, x, 4)
        Assert.Equal(1070.7107, y, 4)
        Assert.Equal(55.0, z, 4)
    End Sub

    ' Parallel chain by reference point: the foot on the line and the offset, negative on the left.
    <Fact>
    Public Sub ProjectionGivesFootAndSide()
        Dim dOff, x, y As Double
        File.WriteAllText(sGm, Chain1())
        Assert.Equal(0, ChainSegmentOffsetDist(sGm, "C1", 50, 10, dOff, x, y))
        Assert.Equal(-10.0, dOff, 4)
        Assert.Equal(50.0, x, 4)
        Assert.Equal(0.0, y, 4)
    End Sub

    ' Two chains: the line x = 120 cuts the arc at y = 50 - sqrt(2100), where the arc's elevation
    ' is 20 + 10 * 0.2620; a chain that stays away gives the tools' message.
    <Fact>
    Public Sub IntersectionOfChainsAndChainsThatNeverMeet()
        Dim x, y, z, z2 As Double
        File.WriteAllText(sGm, Chain1() & Sec("Chain2:1", 3, 120, -50, -99999, 120, 200, -99999))
        Assert.Equal(0, ptatintersect(x, y, z, 0, 0, z2, 12, 1, 0, 12, 2, 0, 44, 1, 8, sGm, 42, sMsg))
        Assert.Equal(120.0, x, 4)
        Assert.Equal(4.1742, y, 4)
        Assert.Equal(22.6198, z, 4)
        Assert.Equal(0.0, z2, 4)
        File.WriteAllText(sGm, Chain1() & Sec("Chain2:1", 3, 200, -50, 0, 200, -40, 0))
        Assert.True(ptatintersect(x, y, z, 0, 0, z2, 12, 1, 0, 12, 2, 0, 44, 1, 8, sGm, 42, sMsg) < 0)
        Assert.Equal("The chains do not intersect", sMsg)
    End Sub

    ' Distances 50 from (0,0) and from (60,0) meet twice, at (30, 40) and (30, -40); parallel
    ' directions never meet.
    <Fact>
    Public Sub TwoSolutionsAndParallelDirections()
        Dim xa, ya, za, xb, yb, zb As Double
        Assert.Equal(2, ptint2ptangdis(xa, ya, za, xb, yb, zb, 0, 0, 50, 60, 0, 50, 0, 0, 44, 0, 42, "", "", "", sMsg))
        Assert.Equal(30.0, xa, 4)
        Assert.Equal(30.0, xb, 4)
        Assert.Equal(80.0, Math.Abs(ya - yb), 4)
        Assert.True(ptint2ptangdis(xa, ya, za, xb, yb, zb, 0, 0, 0, 100, 0, 0, 8, 8, 44, 0, 42, "N45^0'0""E", "N45^0'0""E", "", sMsg) < 0)
        Assert.Equal("No intersection found", sMsg)
    End Sub

    ' Radius 50 over a 100 chord is a half circle bulging left (clockwise); 40 cannot span it.
    <Fact>
    Public Sub ArcByRadiusAndRadiusThatCannotFit()
        Dim x, y, z As Double
        Assert.Equal(0, ArcByRad2Pts(x, y, z, 0, 0, 0, 100, 0, 0, 50, 42, sMsg))
        Assert.Equal(50.0, x, 4)
        Assert.Equal(50.0, y, 4)
        Assert.True(ArcByRad2Pts(x, y, z, 0, 0, 0, 100, 0, 0, 40, 42, sMsg) < 0)
        Assert.Equal("The radius is too small for the chord", sMsg)
    End Sub

    ' 5 to the right: the arc grows to radius 55 and its mid point becomes a C point; 60 to the
    ' left would take the arc past its centre.
    <Fact>
    Public Sub ParallelChainAndOffsetPastArcCentre()
        Dim sCh As String = sDir & "job.~ch"
        File.WriteAllText(sGm, Chain1())
        Assert.Equal(0, ChainParallel(5, 1, 2, 8, sGm, 8, sCh, 42, sMsg))
        Assert.Equal({"0,-5,10,P", "100,-5,20,P", "138.8908729653,11.1091270347,25,C", "155,50,30,P", "155,150,40,P"}, File.ReadAllLines(sCh))
        Assert.True(ChainParallel(-60, 1, 2, 8, sGm, 8, sCh, 42, sMsg) < 0)
        Assert.Equal("The offset is larger than an arc radius", sMsg)
    End Sub

    ' ComputeCenter's example: (0,0), (2,0), (1,1) lie on radius 1 about (1,0), from angle π at
    ' (0,0) to π/2 at (1,1), straight above the centre.
    <Fact>
    Public Sub CenterAndAnglesOfThreePoints()
        Dim r, a1, a2, xc, yc As Double, ncw As Integer
        Assert.True(ComputeCenter(0, 0, 2, 0, 1, 1, r, a1, a2, xc, yc, ncw))
        Assert.Equal({1.0, 1.0, 0.0}, {Math.Round(r, 6), Math.Round(xc, 6), Math.Round(yc, 6)})
        Assert.Equal(Math.PI, a1, 6)
        Assert.Equal(Math.PI / 2, a2, 6)
    End Sub

    ' Chain annotation reads the area back from the reply: a 100 ft square is 10000 sq ft, 0.2296 acres.
    <Fact>
    Public Sub ShapeAreaReplyGivesTheArea()
        Dim dArea As Double
        File.WriteAllText(sGm, Sec("Chain1:1", 3, 0, 0, 0, 100, 0, 0) & Sec("Chain1:2", 3, 100, 0, 0, 100, 100, 0) & Sec("Chain1:3", 3, 100, 100, 0, 0, 100, 0) & Sec("Chain1:4", 3, 0, 100, 0, 0, 0, 0))
        ChainReportAndShapeArea("C1", sGm, "", 0, 1, 1, dArea)
        Assert.Equal(0.2296, dArea, 4)
        ChainReportAndShapeArea("C1", sGm, sDir & "CoordGeometry.rpt", 0, 1, 2, dArea)
        Assert.Equal(10000.0, dArea, 4)
        Assert.Contains("AREA= 10000.000 SQFT 0.2296 ACRES", File.ReadAllLines(sDir & "CoordGeometry.rpt"))
    End Sub

End Class
