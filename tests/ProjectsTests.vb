Public Class ProjectsTests

    ' Makes the given projects on disk, each closed after it is made, and opens the first through the manager.
    Private Shared Function OpenNew(ParamArray names() As String) As View
        Dim main = StartProgram()
        NewJobsFolder()
        For i = names.Length - 1 To 0 Step -1
            Dim x = 1000 - 50 * i
            MakeProject(names(i), {"1," & x & ",2000,10", "2," & x + 100 & ",2000,11", "3," & x + 100 & ",2100,12"}, {"1:1,2,3"})
            Answer("Yes")
            main.mnuProjectClose_Click(Nothing, EventArgs.Empty)
        Next
        OpenProject(names(0))
        Pump()
        Return main
    End Function

    ' View > Overlay > Project/Segment, adding project sName to the open one.
    Private Shared Sub OverlayProject(ByVal main As View, ByVal sName As String)
        WhenShown(Of frmOverlayProj)(Sub(f)
                                         f.trvOverProj.SelectedNode = f.trvOverProj.Nodes("Top").Nodes.Cast(Of TreeNode)().First(Function(x) x.Text = sName)
                                         f.cmdOverProjAdd.PerformClick()
                                         f.cmdOverProjOK.PerformClick()
                                     End Sub)
        main.mnuOverlayProj.PerformClick()
        SDMSProcessor.My.MyProject.Forms.frmOverlayProj = Nothing
    End Sub

    Private Shared Function DrawnCount(main As View) As Integer
        Return main.Item(1).CWBGetDisplayList().Count
    End Function

    ' Project > Project Manager: a missing jobs folder is reported and the manager closes; an empty name is
    ' refused; Create makes the project, Add its segment, each with a TEMP.JOB of its name as typed; Open
    ' reads the segment and opens View 1 on it.
    <Fact>
    Public Sub ManagerCreatesProjectAndSegmentAndOpensIt()
        Dim main = StartProgram()
        Dim jobs = NewJobsFolder()
        theProcessorSettings.JobsFolder = jobs & "_missing"
        Answer()
        main.mnuProjectManager.PerformClick()
        SDMSProcessor.My.MyProject.Forms.frmProjectManager = Nothing
        Assert.Equal("Unable to Open Jobs Folder: " & jobs & "_missing.  Please reset to valid path.", Messages.Last())
        theProcessorSettings.JobsFolder = jobs
        WhenShown(Of frmProjectManager)(Sub(m)
                                            m.cmdNewProject.PerformClick()
                                            m.txtNewProject.Text = "MGR"
                                            m.cmdNewProject.PerformClick()
                                            m.txtNewSegment.Text = "Seg1"
                                            m.cmdNewSegment.PerformClick()
                                            m.cmdProjectOpen.PerformClick()
                                        End Sub)
        Answer()
        main.mnuProjectManager.PerformClick()
        SDMSProcessor.My.MyProject.Forms.frmProjectManager = Nothing
        Assert.Contains("Please enter a new Project Name.", Messages)
        Assert.Equal("MGR", File.ReadAllText(Path.Combine(jobs, "MGR", "TEMP.JOB")).Trim())
        Assert.Equal("Seg1", File.ReadAllText(Path.Combine(jobs, "MGR", "Seg1", "TEMP.JOB")).Trim())
        Assert.False(bIsAProject)
        Assert.Equal(jobs & "\MGR", gsJobParentPath)
        Assert.Equal("Seg1", gsJob)
        Assert.True(main.mnuProjectClose.Enabled)
        Assert.NotNull(main.Item(1))
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
    End Sub

    ' Opening a project with points and a chain reads them and draws them in View 1; the toolbar's ProjMan
    ' then closes it, when told Yes, before the manager shows.
    <Fact>
    Public Sub OpenDrawsProjectInViewOne()
        Dim main = OpenNew("OPN")
        Assert.Equal("OPN", gsTempJob)
        Assert.Equal(3, nXYZ)
        Assert.True(DrawnCount(main) >= 4)
        Assert.Equal("SDMS Processor " & gsJobPath, main.Text)
        Answer("Yes", "Yes")
        WhenShown(Of frmProjectManager)(Sub(m) m.cmdProjectClose.PerformClick())
        main.ProjMan.PerformClick()
        SDMSProcessor.My.MyProject.Forms.frmProjectManager = Nothing
        Assert.Equal("", gsJob)
        Assert.Null(main.Item(1))
    End Sub

    ' An F 02 line ending in a comma (a line break as Leica instruments leave it) just before the next
    ' chain's F 00 header: opening the project reads both chains, the second with the zone of its own
    ' header, and links their points.
    <Fact>
    Public Sub ChainLineEndingInACommaKeepsTheNextChain()
        Dim main = StartProgram()
        NewJobsFolder()
        Dim sDir = MakeProject("CMA", {"1,1000,2000,10", "2,1100,2000,11", "3,1100,2100,12", "4,1000,2100,13"}, {"1:1,2,3", "2:3,4"})
        Answer("Yes")
        main.mnuProjectClose_Click(Nothing, EventArgs.Empty)
        Dim sObs = Path.Combine(sDir, "CMA.OBS")
        Dim lines = File.ReadAllLines(sObs)
        Dim f02 = Array.FindIndex(lines, Function(l) l.StartsWith("F 02"))
        lines(f02) &= ","
        Dim f00 = Array.FindIndex(lines, f02, Function(l) l.StartsWith("F 00"))
        lines(f00) = lines(f00).PadRight(36).Substring(0, 36) & "ROAD"
        File.WriteAllLines(sObs, lines)
        OpenProject("CMA")
        Assert.Equal(3, total_obs_segments)
        Assert.Equal({"1", "1", "2"}, {OBStag(1, 1), OBStag(2, 1), OBStag(3, 1)})
        Assert.Equal("ROAD", OBStag(3, 0))
        Assert.Equal({3, 4}, {OBSint(3, 1), OBSint(3, 2)})
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
    End Sub

    ' Archive leaves the backups out when told No, Delete removes the project folder, Unarchive (7Z.EXE)
    ' brings the files back into the jobs folder.
    <Fact>
    Public Sub ArchiveDeleteUnarchive()
        Dim main = OpenNew("ARC")
        AddPoint("9", "P", 1200, 2200, 13, "", True, "")
        Answer("Yes", "Yes")
        main.mnuProjectClose.PerformClick()
        Dim sDir = Path.Combine(theProcessorSettings.JobsFolder, "ARC")
        Assert.True(File.Exists(Path.Combine(sDir, "ARC.XYZ.2")))
        Dim xyz = File.ReadAllText(Path.Combine(sDir, "ARC.XYZ"))
        Dim zip = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "arc_" & Guid.NewGuid().ToString("N"))).FullName, "ARC.ZIP")
        Dim m = SDMSProcessor.My.MyProject.Forms.frmProjectManager
        m.Show() : Pump()
        Dim tree = m.trvProject
        tree.SelectedNode = tree.Nodes("Top").Nodes(0)
        ChooseFile(zip)
        Answer("No")
        m.cmdProjectArchive.PerformClick()
        Pump()
        Assert.True(File.Exists(zip))
        Answer("Yes")
        m.cmdProjectDelete.PerformClick()
        Assert.False(Directory.Exists(sDir))
        Assert.Equal(0, tree.Nodes("Top").Nodes.Count)
        ChooseFile(zip)
        m.cmdProjectUnarchive.PerformClick()
        Pump()
        Assert.Equal(xyz, File.ReadAllText(Path.Combine(sDir, "ARC.XYZ")))
        Assert.True(File.Exists(Path.Combine(sDir, "ARC.SEE")))
        Assert.False(File.Exists(Path.Combine(sDir, "ARC.XYZ.2")))
        Assert.False(File.Exists(Path.Combine(sDir, "TEMP.BAK")))
        Assert.Equal("ARC", tree.Nodes("Top").Nodes(0).Text)
        m.Close()
        Directory.Delete(Path.GetDirectoryName(zip), True)
    End Sub

    ' Backups left out with a TEMP.BAK count of 10 leave out .1 to .10 alike: the archive holds only
    ' the project file.
    <Fact>
    Public Sub ArchiveLeavesOutBackupsOfTenOrMore()
        StartProgram()
        Dim sDir = Directory.CreateDirectory(Path.Combine(NewJobsFolder(), "BAK")).FullName
        File.WriteAllText(Path.Combine(sDir, "TEMP.BAK"), "10" & vbCrLf)
        For Each f In {"BAK.XYZ", "BAK.XYZ.1", "BAK.XYZ.9", "BAK.XYZ.10"} : File.WriteAllText(Path.Combine(sDir, f), f) : Next
        Dim sOut = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "arc_" & Guid.NewGuid().ToString("N"))).FullName
        Dim zip = Path.Combine(sOut, "BAK.ZIP")
        Dim m = SDMSProcessor.My.MyProject.Forms.frmProjectManager
        m.Show() : Pump()
        m.trvProject.SelectedNode = m.trvProject.Nodes("Top").Nodes(0)
        ChooseFile(zip)
        Answer("No")
        m.cmdProjectArchive.PerformClick()
        Pump()
        m.Close()
        UNZIP_ExtractZip(zip, Path.Combine(sOut, "x"))
        Assert.Equal({"BAK.XYZ"}, Directory.GetFiles(Path.Combine(sOut, "x"), "*", SearchOption.AllDirectories).Select(Function(f) Path.GetFileName(f)))
        Directory.Delete(sOut, True)
    End Sub

    ' Add with a segment selected (its project in the box) selects the new segment; deleting that
    ' segment then selects its project.
    <Fact>
    Public Sub ManagerSelectsNewSegmentAndProjectAfterDelete()
        StartProgram()
        Dim jobs = NewJobsFolder()
        Directory.CreateDirectory(Path.Combine(jobs, "PRJ", "S1"))
        Dim m = SDMSProcessor.My.MyProject.Forms.frmProjectManager
        m.Show() : Pump()
        Dim tree = m.trvProject
        Dim seg = tree.Nodes("Top").Nodes(0).Nodes(0)
        tree.SelectedNode = seg
        GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {New TreeNodeMouseClickEventArgs(seg, MouseButtons.Left, 1, 0, 0)})
        m.txtNewSegment.Text = "S2"
        m.cmdNewSegment.PerformClick()
        Assert.Equal("S2", tree.SelectedNode.Text)
        Answer("Yes")
        m.cmdProjectDelete.PerformClick()
        Assert.False(Directory.Exists(Path.Combine(jobs, "PRJ", "S2")))
        Assert.Equal("PRJ", tree.SelectedNode?.Text)
        m.Close()
    End Sub

    ' Purge deletes the numbered backups and TEMP.BAK; a second Purge finds none.
    <Fact>
    Public Sub PurgeBackups()
        Dim main = OpenNew("PRG")
        AddPoint("9", "P", 1200, 2200, 13, "", True, "")
        Answer()
        main.mnuFileSaveOBSXYZ.PerformClick()
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
        Dim sDir = Path.Combine(theProcessorSettings.JobsFolder, "PRG")
        Assert.True(File.Exists(Path.Combine(sDir, "PRG.OBS.2")))
        Dim m = SDMSProcessor.My.MyProject.Forms.frmProjectManager
        m.Show() : Pump()
        m.trvProject.SelectedNode = m.trvProject.Nodes("Top").Nodes(0)
        Answer("Yes")
        m.cmdProjectDeleteBackup.PerformClick()
        Assert.Empty(Directory.GetFiles(sDir, "PRG.*.2"))
        Assert.False(File.Exists(Path.Combine(sDir, "TEMP.BAK")))
        Assert.True(File.Exists(Path.Combine(sDir, "PRG.XYZ")))
        Answer()
        m.cmdProjectDeleteBackup.PerformClick()
        Assert.Equal("No backup files exist.", Messages.Last())
        m.Close()
    End Sub

    ' Project > Close with a pending edit: Yes saves (backup, .XYZ/.OBS), .SEE and .DSP are written, the
    ' draw window closes and the menus are as at start.
    <Fact>
    Public Sub CloseSavesAndResets()
        Dim main = OpenNew("CLS")
        Dim sDir = gsJobPath
        AddPoint("9", "P", 1200, 2200, 13, "", True, "")
        Answer("Yes", "Yes")
        main.mnuProjectClose.PerformClick()
        Assert.Contains("1200", File.ReadAllText(Path.Combine(sDir, "CLS.XYZ")))
        Assert.DoesNotContain("1200", File.ReadAllText(Path.Combine(sDir, "CLS.XYZ.2")))
        Assert.True(File.Exists(Path.Combine(sDir, "CLS.SEE")))
        Assert.True(File.Exists(Path.Combine(sDir, "CLS.DSP")))
        Assert.Equal("", gsJob)
        Assert.Null(main.Item(1))
        Assert.False(main.mnuProjectClose.Enabled)
        Assert.False(main.mnuEdit.Enabled)
        Assert.False(main.mnuView.Enabled)
        Assert.False(main.mnuWindow.Enabled)
        Assert.True(main.mnuProjectManager.Enabled)
        Assert.Equal("SDMS Processor", main.Text)
    End Sub

    ' Close answering No to saving leaves the files as they were.
    <Fact>
    Public Sub CloseWithoutSavingKeepsFiles()
        Dim main = OpenNew("NOS")
        Dim sXyz = Path.Combine(gsJobPath, "NOS.XYZ")
        Dim before = File.ReadAllText(sXyz)
        AddPoint("9", "P", 1200, 2200, 13, "", True, "")
        Answer("Yes", "No")
        main.mnuProjectClose.PerformClick()
        Assert.Equal(before, File.ReadAllText(sXyz))
        Assert.False(File.Exists(sXyz & ".2"))
    End Sub

    ' File > Save OBS/XYZ: without edits nothing is saved; after an edit the old files are backed up under
    ' the next number, the new point is written and the undo list is cleared.
    <Fact>
    Public Sub SaveWritesBackupsAndClearsUndo()
        Dim main = OpenNew("SAV")
        Answer()
        main.mnuFileSaveOBSXYZ.PerformClick()
        Assert.Equal("No edits have been made.  Files will not be saved.", Messages.Last())
        AddPoint("9", "P", 1200, 2200, 13, "", True, "")
        Assert.True(main.mnuEditUndo.Enabled)
        Answer()
        main.mnuFileSaveOBSXYZ.PerformClick()
        Assert.Contains("1200", File.ReadAllText(Path.Combine(gsJobPath, "SAV.XYZ")))
        Assert.DoesNotContain("1200", File.ReadAllText(Path.Combine(gsJobPath, "SAV.XYZ.2")))
        Assert.Equal("2", File.ReadAllText(Path.Combine(gsJobPath, "TEMP.BAK")).Trim())
        Assert.False(main.mnuEditUndo.Enabled)
        Assert.False(gbSaveXYZFile)
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
    End Sub

    ' File > Save OBS/XYZ of a point whose name is past the 26-character column: the error reaches the save,
    ' which neither says the files were saved nor drops the pending edit.
    <Fact>
    Public Sub SaveOfOverlongPointNameIsNotReportedSaved()
        Dim main = OpenNew("LNG")
        AddPoint("NORTHWESTPROPERTYCORNERPIN1", "P", 1200, 2200, 13, "", True, "")
        Dim nShown = Messages.Count
        Answer()
        Assert.ThrowsAny(Of Exception)(Sub() main.mnuFileSaveOBSXYZ.PerformClick())
        Assert.Equal(nShown, Messages.Count)
        Assert.True(gbSaveXYZFile)
        Answer("Yes", "No")
        main.mnuProjectClose.PerformClick()
    End Sub

    ' Toolbar EditUndo and Edit > Undo take back the last two added points, in turn, and redraw View 1.
    <Fact>
    Public Sub UndoTakesBackLastEdits()
        Dim main = OpenNew("UND")
        Dim n0 = DrawnCount(main)
        Dim p1 = AddPoint("8", "P", 1200, 2200, 13, "", True, "")
        Dim p2 = AddPoint("9", "P", 1300, 2200, 13, "", True, "")
        Assert.True(DrawnCount(main) > n0)
        main.EditUndo.PerformClick()
        Assert.Equal(-1, CInt(gsXYZDisplay(p2)))
        Assert.True(gsXYZDisplay(p1) > 0)
        main.mnuEditUndo.PerformClick()
        Assert.Equal(-1, CInt(gsXYZDisplay(p1)))
        Assert.Equal(n0, DrawnCount(main))
        Assert.False(main.mnuEditUndo.Enabled)
        Answer("Yes", "No")
        main.mnuProjectClose.PerformClick()
    End Sub

    ' View > Overlay: project OVB and then an ASCII PN,Y,X file are drawn over the open project OVA.
    <Fact>
    Public Sub OverlayProjectAndAscii()
        Dim main = OpenNew("OVA", "OVB")
        Dim n0 = DrawnCount(main)
        OverlayProject(main, "OVB")
        Assert.Equal(6, nXYZ)
        Assert.True(DrawnCount(main) > n0)
        Dim csv = Path.Combine(theProcessorSettings.JobsFolder, "over.txt")
        File.WriteAllLines(csv, {"A1,2500.5,1500.25", "A2,2600,1600"})
        WhenShown(Of frmOverlayASCII)(Sub(f)
                                          ChooseFile(csv)
                                          f.cmdOverlayASCIIAdd.PerformClick()
                                          f.cmdOverlayASCIIOK.PerformClick()
                                      End Sub)
        main.mnuOverlayASCII.PerformClick()
        SDMSProcessor.My.MyProject.Forms.frmOverlayASCII = Nothing
        Dim a1 = Array.IndexOf(gsXYZName, "A1")
        Assert.Equal(8, nXYZ)
        Assert.Equal(2500.5, gfXYZNorthing(a1))
        Assert.Equal(1500.25, gfXYZEasting(a1))
        Assert.Equal(1, numasciiover)
        Assert.Equal(1, numprojover)
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
    End Sub

    ' View > Overlay > ASCII: a line with a name and a northing only is read as a point with no easting,
    ' and the lines after it are read too.
    <Fact>
    Public Sub AsciiOverlayLineWithoutEasting()
        Dim main = OpenNew("OVC")
        Dim csv = Path.Combine(theProcessorSettings.JobsFolder, "short.txt")
        File.WriteAllLines(csv, {"Q1,2500.5", "Q2,2600,1600"})
        WhenShown(Of frmOverlayASCII)(Sub(f)
                                          ChooseFile(csv)
                                          f.cmdOverlayASCIIAdd.PerformClick()
                                          f.cmdOverlayASCIIOK.PerformClick()
                                      End Sub)
        main.mnuOverlayASCII.PerformClick()
        SDMSProcessor.My.MyProject.Forms.frmOverlayASCII = Nothing
        Assert.Equal(5, nXYZ)
        Assert.Equal({"Q1", "Q2"}, {gsXYZName(4), gsXYZName(5)})
        Assert.Equal({2500.5, 0.0}, {gfXYZNorthing(4), gfXYZEasting(4)})
        Assert.Equal({2600.0, 1600.0}, {gfXYZNorthing(5), gfXYZEasting(5)})
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
    End Sub

    ' Project > Printer Setup, then Project > Print: the active view comes out of the stand-in printer
    ' (cups-pdf) as a PDF holding its picture.
    <Fact>
    Public Sub PrintActiveView()
        Dim main = OpenNew("PRN")
        Dim since = Date.Now, nMsg = Messages.Count
        ChooseFile(Nothing)
        main.mnuProjectPrintSetup.PerformClick()
        Assert.Equal(nMsg, Messages.Count)
        Pump(20)
        Answer()
        main.mnuProjectPrint.PerformClick()
        Assert.Equal("Printing Complete.", Messages.Last())
        Dim pdf = PrintedPdf(since.AddSeconds(-1))
        Assert.NotNull(pdf)
        Assert.Contains("/Image", File.ReadAllText(pdf.FullName))
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
    End Sub

    ' Project > Exit with a project open and an edit pending: Yes saves it, and the window closes. (Its
    ' Dispose then ends the process through End; the window is marked as terminated so the test run goes on.)
    <Fact>
    Public Sub ExitWithProjectOpenSaves()
        Dim main = OpenNew("EXT")
        Dim sDir = gsJobPath
        AddPoint("9", "P", 1200, 2200, 13, "", True, "")
        GetType(View).GetField("IsTerminal", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(main, True)
        Answer("Yes")
        main.mnuProjectExit.PerformClick()
        Assert.True(main.IsDisposed)
        Assert.Contains("1200", File.ReadAllText(Path.Combine(sDir, "EXT.XYZ")))
        Assert.True(File.Exists(Path.Combine(sDir, "EXT.SEE")))
        Assert.Equal("", gsJob)
    End Sub

    ' A chain ID profile with CH from 1 (Tools > Options, no project open), chosen for project ALC, whose
    ' next chain is set to CH4 (Edit > Alphanumeric Chain IDs): closed and opened again, it goes on at CH4.
    ' CH3, a chain of the project, is taken: typed there, OK moves it on to CH4.
    <Fact>
    Public Sub AlphanumericChainNumberIsKeptWhenReopened()
        Dim main = StartProgram()
        Dim sProfile = "C" & Guid.NewGuid().ToString("N").Substring(0, 6)
        main.mnuOptionsConfigure_Click(Nothing, EventArgs.Empty)
        Dim fs = Application.OpenForms.OfType(Of frmSettings)().Last()
        fs.tabOptions.SelectedIndex = 5
        WhenShown(Of AlphaProfiles)(Sub(f)
                                        f.dgvProfile.Rows.Clear()
                                        f.dgvProfile.Rows.Add("CH", 1)
                                        Answer(sProfile)
                                        f.btnSaveAs.PerformClick()
                                        f.btnClose.PerformClick()
                                    End Sub)
        fs.cmdOptionsChainIDProfileEdit.PerformClick()
        fs.cmdOptionsCancel.PerformClick()
        OpenNew("ALC")
        main.mnuOptionsConfigure_Click(Nothing, EventArgs.Empty)
        fs = Application.OpenForms.OfType(Of frmSettings)().Last()
        fs.cmbOptionsChainProfiles.SelectedItem = sProfile
        For i = 0 To 3
            fs.cmbOptionsFolderType.SelectedIndex = i
            fs.txtOptionsFolderLocation.Text = theProcessorSettings.JobsFolder
        Next
        fs.cmdOptionsOK.PerformClick()
        CreateNewChain("CH3", "", "1,2", "", False)
        Messages.Clear()
        Dim oMoved As Object = Nothing
        WhenShown(Of AlphaEdit)(Sub(f)
                                    f.dgvProfile.CurrentCell = f.dgvProfile.Rows(0).Cells(1)
                                    f.dgvProfile.BeginEdit(True)
                                    f.dgvProfile.EditingControl.Text = "3"
                                    Answer("OK")
                                    f.dgvProfile.EndEdit()
                                    oMoved = f.dgvProfile.Rows(0).Cells(1).Value
                                    f.dgvProfile.BeginEdit(True)
                                    f.dgvProfile.EditingControl.Text = "4"
                                    f.dgvProfile.EndEdit()
                                    f.btnOK.PerformClick()
                                End Sub)
        main.AlphanumericChainIDsToolStripMenuItem.PerformClick()
        Assert.Equal({"Chain with this number already exists.  Select OK to Find the next available number."}, Messages)
        Assert.Equal(4, CInt(oMoved))
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
        OpenProject("ALC")
        Assert.Equal(4, GetNextChainNumber("CH"))
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
    End Sub

    ' Project "low" made by the Project Manager has TEMP.JOB low and files low.*. Closed after a saved edit,
    ' its view settings mark the edits saved, so opening it again turns Edit > Project File off; an EDI
    ' imported into it before opens in Edit > Project File; and View > Overlay > Project/Segment adds its
    ' three points to project OVA, and View > Overlay > ASCII keeps them.
    <Fact>
    Public Sub LowerCaseProjectKeepsViewSettingsAndOverlays()
        Dim main = StartProgram()
        Dim jobs = NewJobsFolder()
        WhenShown(Of frmProjectManager)(Sub(m)
                                            m.cmdNewProject.PerformClick()
                                            m.txtNewProject.Text = "low"
                                            m.cmdNewProject.PerformClick()
                                            m.cmdProjectOpen.PerformClick()
                                        End Sub)
        Answer()
        main.mnuProjectManager.PerformClick()
        SDMSProcessor.My.MyProject.Forms.frmProjectManager = Nothing
        Assert.Equal("low", gsJob)
        Dim sEdi = Path.Combine(jobs, "FIELD.EDI")
        File.WriteAllLines(sEdi, {"AC:PR", "PR:LOW", "AC:OS", "PN:1"})
        main.mnuFileImportProjectControl.PerformClick()
        SDMSProcessor.My.MyProject.Forms.frmImport.txtImportProjectFile.Text = sEdi
        SDMSProcessor.My.MyProject.Forms.frmImport.cmdImportOK.PerformClick()
        Messages.Clear()
        main.mnuEditEDI.PerformClick()
        Assert.Empty(Messages)
        Assert.Equal({"AC:PR", "PR:LOW", "AC:OS", "PN:1"}, SDMSProcessor.My.MyProject.Forms.frmEditor.rtbEditor.Lines.Where(Function(l) l <> "").ToArray())
        SDMSProcessor.My.MyProject.Forms.frmEditor.Close()
        Pump()
        AddPoint("1", "P", 1000, 2000, 10, "", True, "")
        AddPoint("2", "P", 1100, 2000, 11, "", True, "")
        AddPoint("3", "P", 1100, 2100, 12, "", True, "")
        CreateNewChain("1", "", "1,2,3", "", True)
        Answer("Yes", "Yes")
        main.mnuProjectClose.PerformClick()
        OpenProject("low")
        Assert.False(main.mnuEditEDI.Enabled)
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
        MakeProject("OVA", {"1,950,2000,10", "2,1050,2000,11", "3,1050,2100,12"}, {"1:1,2,3"})
        Answer("Yes")
        main.mnuProjectClose_Click(Nothing, EventArgs.Empty)
        OpenProject("OVA")
        OverlayProject(main, "low")
        Assert.Equal(6, nXYZ)
        WhenShown(Of frmOverlayASCII)(Sub(f) f.cmdOverlayASCIIOK.PerformClick())
        main.mnuOverlayASCII.PerformClick()
        SDMSProcessor.My.MyProject.Forms.frmOverlayASCII = Nothing
        Assert.Equal(6, nXYZ)
        Answer("Yes")
        main.mnuProjectClose.PerformClick()
    End Sub

End Class
