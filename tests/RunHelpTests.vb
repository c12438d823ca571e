' Run menu, Help menu and About (issue 19). The companion programs (CTL, EFBP, SO2XY, CHK, CHKA, LCHK,
' FIXIT) are plain stand-ins that compute nothing: these tests check what the program writes for them,
' that it goes on after they end, and what it reads back.
Public Class RunHelpTests

    ' Starts the program and opens a new project sName made of the given points and chains.
    Private Shared Function OpenNewJob(ByVal sName As String, ByVal points() As String, Optional ByVal chains() As String = Nothing) As String
        StartProgram()
        NewJobsFolder()
        Dim sFolder As String = MakeProject(sName, points, chains)
        OpenProject(sName)
        Messages.Clear()
        Return sFolder
    End Function

    ' Once a visible form named sName is open (a modal dialog the code shows next), runs a on it.
    Private Shared Sub WhenShown(ByVal sName As String, ByVal a As Action(Of Object))
        TestSupport.WhenShown(Of Form)(Sub(f) a(f), sName)
    End Sub

    ' The control files the program writes for a companion are deleted once it has run: a hard link
    ' made beforehand (".kept") keeps what the program wrote into them.
    Private Shared Function KeepWritten(ByVal sFolder As String, ByVal sFile As String) As String
        File.WriteAllText(Path.Combine(sFolder, sFile), "")
        Process.Start("ln", """" & Path.Combine(sFolder, sFile) & """ """ & Path.Combine(sFolder, sFile & ".kept") & """").WaitForExit()
        Return Path.Combine(sFolder, sFile & ".kept")
    End Function

    <Fact>
    Public Sub ControlPointManagerRunsCtlInTheJobFolder()
        Dim sFolder = OpenNewJob("CTLJ", {"1,100,200,10"})
        File.WriteAllLines(Path.Combine(sFolder, "TEMP.JOB"), {"CTLJ", "CTLJ.DAT"})
        File.WriteAllText(Path.Combine(sFolder, "trans.job"), "")
        SDMSProcessor.My.MyProject.Forms.View.mnuCommandCTL.PerformClick()
        ' RAY_CTL removes trans.job only after CTL.EXE has ended, and puts back what it read of TEMP.JOB.
        Assert.False(File.Exists(Path.Combine(sFolder, "trans.job")))
        Assert.Equal({"CTLJ", "CTLJ.DAT"}, File.ReadAllLines(Path.Combine(sFolder, "TEMP.JOB")))
        Assert.Equal(Path.GetFullPath(sFolder), Environment.CurrentDirectory)
    End Sub

    ' Toolbar EFBP: frmEFBP shows the profile named in the settings; its Edit button opens the profile
    ' editor, where Save As stores a changed copy that frmEFBP then runs with. EFBP.EXE gets it in
    ' default.con; with the job's .ALI and .SOE there SO2XY follows; the job is read again and drawn.
    <Fact>
    Public Sub EfbpRunsWithTheProfileThenSo2xyAndReloadsTheJob()
        Dim sFolder = OpenNewJob("EFJ", {"E1,1000,2000,10", "E2,1100,2000,11"})
        Dim sXyz As String = Path.Combine(sFolder, "EFJ.XYZ")
        ' What EFBP.EXE would leave: point E2 computed at X 1111 (the stand-in computes nothing).
        File.WriteAllText(sXyz, File.ReadAllText(sXyz).Replace("1100.0000    2000.0000", "1111.0000    2000.0000"))
        File.WriteAllText(Path.Combine(sFolder, "EFJ.ALI"), "")
        File.WriteAllText(Path.Combine(sFolder, "EFJ.SOE"), "")
        Dim sCon As String = KeepWritten(sFolder, "default.con"), sTrans As String = KeepWritten(sFolder, "TRANS.JOB")
        Dim sProfile As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim sShown As String = "", sChosen As String = ""
        WhenShown("frmEFBP", Sub(f)
                                 sShown = f.cmbProfileNames.Text & "|" & f.lblFlagSpread1.Text & "|" & f.lblProcessMethod2.Text
                                 WhenShown("frmEFBPProfileEditor", Sub(ed)
                                                                       ed.txtFlagSpread1.Text = "0.035"
                                                                       Answer(sProfile)
                                                                       ed.cmdEFBPEditSaveAs.PerformClick()
                                                                       ed.cmdEFBEditCancel.PerformClick()
                                                                   End Sub)
                                 f.cmdEFBPExstEdit.PerformClick()
                                 sChosen = f.cmbProfileNames.Text & "|" & f.lblFlagSpread1.Text
                                 f.cmdEFBPExstOK.PerformClick()
                             End Sub)
        SDMSProcessor.My.MyProject.Forms.View.EFBP.PerformClick()

        Assert.Equal(theProcessorSettings.EFBPProfileName & "|0.02|Final Coordinates", sShown)
        Assert.Equal(sProfile & "|0.035", sChosen)
        ' The Default profile's values (Add-Ons, curvature, XYZ, 4 digits) with the flag distance edited.
        Dim con() As String = File.ReadAllLines(sCon)
        Assert.True(con(0).StartsWith("YNYN") AndAlso con(0).EndsWith("4"), con(0))
        Assert.Equal({" 00.100 010.00 0008.0 0000.1 00.015 200.00 00.010", " 00.035 0030.0 05.000"}, con.Skip(1))
        Assert.Equal({gsJob & ".ALI"}, File.ReadAllLines(sTrans))
        Assert.False(File.Exists(Path.Combine(sFolder, "default.con")))
        Assert.False(File.Exists(Path.Combine(sFolder, "TRANS.JOB")))
        Assert.Equal(1111.0, gfXYZEasting(Array.IndexOf(gsXYZName, "E2")))
        ' The drawing has E2 at its new place only.
        Dim dMinX, dMaxX, dMinY, dMaxY, dMinZ, dMaxZ As Double, xs As New List(Of Double)
        For Each g In SDMSProcessor.My.MyProject.Forms.View.Item(1).CWBGetDisplayList()
            g.GetMinMaxRealCoords(dMinX, dMaxX, dMinY, dMaxY, dMinZ, dMaxZ)
            If Math.Abs(dMinY) = 2000 Then xs.Add(dMinX)
        Next
        Assert.Equal({1000.0, 1111.0}, xs.Distinct().OrderBy(Function(x) x))
    End Sub

    ' Yes runs CHK, which puts back the first line of TEMP.DAT it read; No runs CHKA, which leaves it.
    <Fact>
    Public Sub ClosureChecksRunChkOrChkaAsAnswered()
        Dim sFolder = OpenNewJob("CHKJ", {"1,100,200,10"})
        Dim sDat As String = Path.Combine(sFolder, "TEMP.DAT")
        File.WriteAllLines(sDat, {"CHKJ.DAT", "second"})
        Dim main = SDMSProcessor.My.MyProject.Forms.View
        Answer("No")
        main.mnuCommand3CHK.PerformClick()
        Assert.Equal(2, File.ReadAllLines(sDat).Length)
        Answer("Cancel")
        main.mnuCommand3CHK.PerformClick()
        Assert.Equal(2, File.ReadAllLines(sDat).Length)
        Answer("Yes")
        main.mnuCommand3CHK.PerformClick()
        Assert.Equal({"CHKJ.DAT"}, File.ReadAllLines(sDat))
        Assert.Equal(3, Messages.Count)
    End Sub

    ' frm1D reads the job's LCHK.inf into its boxes, OK writes it back the same, LCHK runs and the
    ' job's .chl is shown.
    <Fact>
    Public Sub OneDClosureChecksKeepTheParameterFileAndShowTheChl()
        Dim sFolder = OpenNewJob("LCJ", {"1,100,200,10"})
        Dim sInf As String = Path.Combine(sFolder, "LCHK.inf")
        File.WriteAllText(sInf, "     333.333Y       0.020YN")
        theProcessorSettings.DisplayFiles = True
        Dim sShown As String = ""
        WhenShown("frm1D", Sub(f)
                               sShown = f.txtStadiaConstant.Text & "|" & f.chkNGSClosureTest.Checked & "|" & Trim(f.txtCMC.Text) & "|" & f.chkUserDefinedClosure.Checked & "|" & f.chkListSIghtDIstances.Checked
                               f.cmd1DOK.PerformClick()
                           End Sub)
        SDMSProcessor.My.MyProject.Forms.View.mnuCommandLCHK.PerformClick()
        Assert.Equal("333.333|True|0.020|True|False", sShown)
        Assert.Equal("     333.333Y       0.020YN", File.ReadAllText(sInf))
        Dim editor = Application.OpenForms.OfType(Of frmTextEditor)().Single()
        Assert.Contains("LCJ.chl", editor.Text, StringComparison.OrdinalIgnoreCase)
        editor.Close()
    End Sub

    <Fact>
    Public Sub SystematicCorrectionsWriteFixitJob()
        Dim sFolder = OpenNewJob("FXJ", {"1,100,200,10"})
        Dim sJob As String = KeepWritten(sFolder, "FIXIT.JOB")
        WhenShown("frmSysCorr", Sub(f)
                                    f.txtSlpDistSclFactr.Text = "1.0000250"
                                    f.txtHgtTargConst.Text = "0.150"
                                    f.txtLvlRodConst.Text = "-0.01"
                                    f.cmdSysCorrOK.PerformClick()
                                End Sub)
        SDMSProcessor.My.MyProject.Forms.View.mnuCommandFIXIT.PerformClick()
        Assert.Equal({"FXJ", "1.0000250", "0.000", "1.0000000", "0.000", "1.0000000", "0.150", "1.0000000", "0.000", "1.0000000", "0.000", "1.0000000", "-0.01"}, File.ReadAllLines(sJob))
        Assert.False(File.Exists(Path.Combine(sFolder, "FIXIT.JOB")))
        Assert.Equal({"Systematic corrections applied"}, Messages)
    End Sub

    ' Alignment ROUTE1 runs east from (1000,1000) at 10+00.00 to (1300,1000); left is north, negative.
    ' By hand: P1 (1050,1010) is at 10+50.00, offset -10; P2 (1200,995) at 12+00.00, offset 5;
    ' P3 lies past the end station; P4 (1100,1020.1), offset -20.10, is inside the boundary drawn with
    ' the 0.25 tolerance but outside the -20 limit.
    <Fact>
    Public Sub StationAndOffsetWritesTheSoeComputedByHand()
        Dim sFolder = OpenNewJob("SOJ", {"P1,1050,1010,101.5", "P2,1200,995,102.25", "P3,1400,1000,103", "P4,1100,1020.1,104"})
        File.WriteAllLines(Path.Combine(sFolder, "ROUTE1.ali"), {"AC:PR", "UL:F", "TY:PI", "AC:OS", "SI:PI", "ST:10+00.00", "XC:1000.0000", "YC:1000.0000", "AC:OS", "SI:PI", "XC:1300.0000", "YC:1000.0000"})
        Dim main = SDMSProcessor.My.MyProject.Forms.View
        main.mnuFileHAReport.PerformClick()
        Dim compile = SDMSProcessor.My.MyProject.Forms.frmHAReport
        compile.chkDisplayReport.Checked = False
        WhenShown("frmHASettings", Sub(f) f.cmdOK.PerformClick())
        compile.cmdApply.PerformClick()
        Dim dh = SDMSProcessor.My.MyProject.Forms.frmDisplayHA
        dh.Show()
        dh.rbAll.Checked = True
        dh.chkDisplayReport.Checked = False
        dh.cmdApply.PerformClick()
        dh.Close()
        main.mnuCommandComputeSOE.PerformClick()
        Dim so = Application.OpenForms.OfType(Of frmStaOffReport)().Single()
        Dim sRange As String = so.UsrctlAlignStaRng1.cboAlignment.Text & "|" & so.UsrctlAlignStaRng1.txtBegSta.Text & "|" & so.UsrctlAlignStaRng1.txtEndSta.Text
        so.cboLftInputType.SelectedIndex = 1 : so.txtLftDistance.Text = "-20"
        so.cboRgtInputType.SelectedIndex = 1 : so.txtRgtDistance.Text = "20"
        Dim sReport As String = ""
        WhenShown("frmDisplayReport", Sub(f)
                                          sReport = f.Text
                                          f.Close()
                                      End Sub)
        so.btnApply.PerformClick()
        so.Close()

        Assert.Equal("ROUTE1.cka|10+00.00|13+00.00", sRange)
        Assert.Equal("Coordinate Geometry Report", sReport)
        Dim rows = File.ReadAllLines(Path.Combine(sFolder, "StationOffsetReport.txt")).Skip(8).ToArray()
        Assert.Equal({"  P1               10+50.00    -10.000     101.500", "  P2               12+00.00      5.000     102.250"}, rows.Select(Function(r) r.TrimEnd()))
        Dim soe As String() = {"G 01 P1" & Space(24) & "P +1 " & Space(25) & "ROUTE1", "G 04" & Space(14) & "1050.00  -10.00" & Space(18) & "101.5000",
                               "G 01 P2" & Space(24) & "P +1 " & Space(25) & "ROUTE1", "G 04" & Space(14) & "1200.00    5.00" & Space(18) & "102.2500"}
        Assert.Equal({"G 00         ROUTE1.SOE"}.Concat(soe), File.ReadAllLines(Path.Combine(sFolder, "ROUTE1.SOE")))
        Assert.Equal({"G 00         SOJ.SOE"}.Concat(soe), File.ReadAllLines(Path.Combine(sFolder, "SOJ.SOE")))
    End Sub

    <Fact>
    Public Sub StationAndOffsetNeedsAnAlignment()
        OpenNewJob("NOAJ", {"1,100,200,10"})
        SDMSProcessor.My.MyProject.Forms.View.mnuCommandComputeSOE.PerformClick()
        Assert.Equal({"An ALI and an XYZ file are needed to compute Station and Offset"}, Messages)
        Assert.Empty(Application.OpenForms.OfType(Of frmStaOffReport)())
    End Sub

    ' Contents and Index hand the page shipped beside the program to the desktop's opener, Tutorial the
    ' shipped tutorial; without the tutorial there, nothing is handed over. A stand-in xdg-open first on
    ' PATH writes down what it is given.
    <Fact>
    Public Sub HelpItemsHandTheShippedPagesToTheOpener()
        Dim sBin As String = Path.Combine(Path.GetTempPath(), "opener_" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Dim sLog As String = Path.Combine(sBin, "opened.txt")
        Directory.CreateDirectory(sBin)
        File.WriteAllText(Path.Combine(sBin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & sLog & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(sBin, "xdg-open") & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", sBin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim main = StartProgram()
        Messages.Clear()
        Dim sDir As String = SDMSProcessor.My.MyProject.Application.Info.DirectoryPath
        Dim sPage As String = Path.Combine(sDir, "SDMS_Online_Help", "SDMSProc.htm"), sTut As String = Path.Combine(sDir, "Help", "SDMSTut.chm")
        File.Move(sTut, sTut & ".away")
        Try
            main.mnuHelpTutorial.PerformClick()
        Finally
            File.Move(sTut & ".away", sTut)
        End Try
        main.mnuHelpContents.PerformClick()
        main.mnuHelpIndex.PerformClick()
        main.mnuHelpTutorial.PerformClick()
        For i As Integer = 1 To 100
            If File.Exists(sLog) AndAlso File.ReadAllLines(sLog).Length >= 3 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Threading.Thread.Sleep(500)
        Assert.Equal({sTut, sPage, sPage}, If(File.Exists(sLog), File.ReadAllLines(sLog), {}).OrderBy(Function(s) s))
        Assert.Contains("<title>SDMS Processor Help</title>", File.ReadAllText(sPage))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub AboutShowsTitleAndVersion()
        Dim sShown As String = ""
        WhenShown("frmAbout", Sub(f)
                                  Dim about As frmAbout = f
                                  sShown = about.Text & "|" & about.lblProductName.Text & "|" & about.lblVersion.Text
                                  f.Close()
                              End Sub)
        StartProgram().mnuHelpAbout.PerformClick()
        With SDMSProcessor.My.MyProject.Application.Info
            Assert.Equal("About " & .Title & "|" & .Title & "|Version " & .Version.ToString(), sShown)
        End With
    End Sub

End Class
