' Tests of the COMPHA.EXE stand-in (stubs/Companions/COMPHA), run on the job file CWBUtil.CompileAlignmentFiles
' writes; the test project references COMPHA.vbproj.
Public Class CompanionsTests

    Private Shared Function NewJobFolder() As String
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "compha_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        Return sDir
    End Function

    ' PI 1 (1000,1000) at 10+00.00; PI 2 (1300,1000) R 100, 90 degrees left; PI 3 (1300,1300) R 50, 90 degrees
    ' right; PI 4 (1600,1300). By hand: T = 100, L = 50 pi = 157.0796, PC = 1000 + 300 - 100 = 12+00.00,
    ' PT = 13+57.08; T = 50, L = 25 pi = 78.5398, PC = 1357.0796 + 300 - 100 - 50 = 15+07.08, PT = 15+85.62;
    ' end = 1585.6194 + 300 - 50 = 18+35.62; PI 2 at PC + T = 13+00.00, PI 3 at 15+57.08.
    <Fact>
    Public Sub CompilesCurvesAtTheStationsComputedByHand()
        Dim sDir As String = NewJobFolder()
        File.WriteAllLines(Path.Combine(sDir, "ROAD1.ali"), {"AC:PR", "UL:F", "TY:PI", "AC:OS", "SI:PI", "ST:10+00.00", "XC:1000.0000", "YC:1000.0000",
            "AC:OS", "SI:PI", "RA:100.0000", "XC:1300.0000", "YC:1000.0000", "AC:OS", "SI:PI", "RA:50.0000", "XC:1300.0000", "YC:1300.0000",
            "AC:OS", "SI:PI", "XC:1600.0000", "YC:1300.0000"})
        File.WriteAllText(Path.Combine(sDir, "HAIMP.JOB"), sDir & "\ROAD1.ALI,I,NE,2,2,10,5,100,50" & vbCrLf)

        Assert.Equal(0, COMPHA.AlignmentCompiler.Main({"""" & sDir & "\HAIMP.JOB"""}))

        Dim cka() As String = File.ReadAllLines(Path.Combine(sDir, "ROAD1.cka"))
        Assert.Equal("Alignment: ROAD1", cka(0))
        Assert.Equal({"10+00.00", "13+00.00", "15+57.08", "18+35.62"}, From l In cka Where l.StartsWith("Align,PI,") Select l.Split(","c)(4))
        Assert.Contains("Align,Curve,1200.0000,1000.0000,1300.0000,1100.0000,1200.0000,1100.0000,-100.0000,4.712388980,0.000000000", cka)
        Assert.Contains("Align,Curve,1300.0000,1250.0000,1350.0000,1300.0000,1350.0000,1250.0000,50.0000,3.141592654,1.570796327", cka)
        Assert.Equal({"PC 12+00.00", "PT 13+57.08", "PC 15+07.08", "PT 15+85.62"}, From l In cka Where l.StartsWith("Annot,TextwLine,") Select l.Split(","c)(6))
        Assert.False(File.Exists(Path.Combine(sDir, "HAIMP.ERR")))
    End Sub

    ' A radius of 400 at PI 2 needs a back tangent of 400, but PI 1 is only 300 away.
    <Fact>
    Public Sub BrokenAliGivesHaimpErrTheReportAndNoCka()
        Dim sDir As String = NewJobFolder()
        File.WriteAllLines(Path.Combine(sDir, "BAD.ALI"), {"AC:PR", "TY:PI", "AC:OS", "ST:1+00.00", "XC:0", "YC:0", "AC:OS", "RA:400", "XC:300", "YC:0", "AC:OS", "XC:300", "YC:300"})
        File.WriteAllText(Path.Combine(sDir, "BAD.cka"), "Alignment: BAD")
        File.WriteAllText(Path.Combine(sDir, "HAIMP.JOB"), sDir & "\BAD.ALI,M,NE,3,3,2,1,20,10" & vbCrLf)

        Assert.Equal(1, COMPHA.AlignmentCompiler.Main({"""" & sDir & "\HAIMP.JOB"""}))

        Assert.Contains("BAD: The curves between PI 1 and PI 2 do not fit", File.ReadAllText(Path.Combine(sDir, "HAIMP.ERR")))
        Assert.False(File.Exists(Path.Combine(sDir, "BAD.cka")))
        ' CompileAlignmentFiles sets its error flag only when it finds the .HAR to show.
        Assert.Contains("*** ERROR: The curves between PI 1 and PI 2", File.ReadAllText(Path.Combine(sDir, "BAD.HAR")))
    End Sub

End Class
