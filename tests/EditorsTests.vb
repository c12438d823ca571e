Imports System.Drawing

''' <summary>
''' Issue 18: the SDMS text and control file editors, the feature table, alphanumeric IDs, Tools > Options,
''' the report and project file viewers and find/replace, run through their menus and forms.
''' </summary>
Public Class EditorsTests

    ' A new project sName with two points, opened through the Project Manager; returns its folder.
    Private Shared Function OpenNewProject(ByVal main As View, ByVal sName As String) As String
        NewJobsFolder()
        Dim sFolder = MakeProject(sName, {"1,100,200,10", "2,150,250,11"})
        OpenProject(sName)
        Return sFolder
    End Function

    ' Edit > SDMS Control File on a new project's control file holding CP1 and CP2, with a click on the
    ' first column's header, which picks the column for the popup menu.
    Private Shared Function OpenControlGrid(ByVal sJob As String) As DataGridView
        Dim main = StartProgram()
        Dim sFolder = OpenNewProject(main, sJob)
        File.WriteAllLines(Path.Combine(sFolder, sJob & ".CTL"), {"AC:PR", "PR:" & sJob, "AC:SS", "PN:CP1", "YC:1", "XC:1", "ZC:1", "AC:SS", "PN:CP2", "YC:2", "XC:2", "ZC:2"})
        main.mnuEditSdmsCon_Click(Nothing, EventArgs.Empty)
        Dim grid = ctlForm.dgvCTLPoints
        GetType(frmCTLEditor).GetMethod("dgvCTLPoints_ColumnHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctlForm, {grid, New DataGridViewCellMouseEventArgs(0, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
        Return grid
    End Function

    Private Shared Function FindReplaceForm() As frmFindReplace
        Return Application.OpenForms.OfType(Of frmFindReplace)().Last()
    End Function

    ' Edit > Project File (EDI): replace through the Replace dialog, record view, save, close. The closing
    ' translation is started with the control file named in TEMP.JOB (the SDMSTRAN stand-in computes nothing).
    <Fact>
    Public Sub EditEdiFileReplaceRecordViewSaveAndTranslate()
        Dim main = StartProgram()
        Dim sFolder = OpenNewProject(main, "EDJOB")
        File.WriteAllLines(Path.Combine(sFolder, "EDJOB.EDI"), {"TK:EDJOB", "AC:OS", "OC:1", "PN:2"})
        File.WriteAllLines(Path.Combine(sFolder, "TEMP.JOB"), {"EDJOB", "EDJOB.CTL"})
        main.mnuEditEDI_Click(Nothing, EventArgs.Empty)
        Dim ed = SDMSProcessor.My.MyProject.Forms.frmEditor
        Assert.True(ed.Visible)
        Assert.False(main.mnuEdit.Enabled)

        ed.mnuEditorEditReplace_Click(Nothing, EventArgs.Empty)
        Dim fr = FindReplaceForm()
        fr.txtFRFind.Text = "PN:2"
        fr.txtFRReplace.Text = "PN:3"
        Answer()
        fr.cmdFRReplaceAll.PerformClick()
        Assert.Equal("Replaced 'PN:2' with 'PN:3' 1 time(s).", Messages.Last())
        fr.Close()

        ed.mnuEditorViewReport_Click(Nothing, EventArgs.Empty)
        Assert.Contains("AC:OS  OC:1  PN:3", ed.rtbEditor.Text)
        ed.mnuEditorFileSave_Click(Nothing, EventArgs.Empty)
        Assert.Equal({"TK:EDJOB", "AC:OS", "OC:1", "PN:3"}, File.ReadAllLines(Path.Combine(sFolder, "EDJOB.EDI")))

        Answer()
        ed.Close()
        Application.DoEvents()
        Assert.Contains("Your edits have been saved.  You may need to run EFBP to apply the edits to the current project or segment.", Messages)
        Assert.True(main.mnuEdit.Enabled)
        Assert.Equal({"EDJOB", "EDJOB.EDI"}, File.ReadAllLines(Path.Combine(sFolder, "TEMP.JOB")))
        Assert.Equal("EDJOB.CTL", File.ReadAllText(Path.Combine(sFolder, "TEMP.DAT")).Trim())
    End Sub

    ' A point list wrapped in the record view, with another tag after it on its last line, goes back to
    ' the list view as the point list and that tag.
    <Fact>
    Public Sub RecordViewOfALongPointListBackToListView()
        Dim main = StartProgram()
        Dim sFolder = OpenNewProject(main, "PLJOB")
        Dim sList = String.Join(",", Enumerable.Range(1001, 20))
        File.WriteAllLines(Path.Combine(sFolder, "PLJOB.EDI"), {"TK:PLJOB", "AC:CH", "FE:EDGE", "PL:" & sList, "CM:END", "AC:OS", "PN:5"})
        File.WriteAllLines(Path.Combine(sFolder, "TEMP.JOB"), {"PLJOB", "PLJOB.CTL"})
        main.mnuEditEDI_Click(Nothing, EventArgs.Empty)
        Dim ed = SDMSProcessor.My.MyProject.Forms.frmEditor
        ed.mnuEditorViewReport_Click(Nothing, EventArgs.Empty)
        ed.mnuEditorViewList_Click(Nothing, EventArgs.Empty)
        Dim lines = ed.rtbEditor.Lines.Select(Function(l) l.TrimEnd()).Where(Function(l) l <> "").ToArray()
        Answer()
        ed.Close()
        Application.DoEvents()
        Assert.Equal(sList, String.Join(",", lines.Where(Function(l) l.StartsWith("PL:")).Select(Function(l) l.Substring(3))))
        Assert.Equal({"CM:END", "AC:OS", "PN:5"}, lines.SkipWhile(Function(l) Not l.StartsWith("CM:")))
    End Sub

    ' Edit > CAL with no CAL file is refused; an alignment file picked in frmEditHA and closed unchanged
    ' leaves neither this session's backups nor its count in TEMP.BAK.
    <Fact>
    Public Sub EditorRefusesMissingFileAndDropsBackupsWhenUnchanged()
        Dim main = StartProgram()
        Dim sFolder = OpenNewProject(main, "EHJOB")
        main.mnuEditCAL_Click(Nothing, EventArgs.Empty)
        Assert.Contains("does not exist", Messages.Last())
        Assert.True(main.mnuEdit.Enabled)

        File.WriteAllLines(Path.Combine(sFolder, "road.ali"), {"AL:ROAD", "PN:1"})
        Dim nBefore = CInt(File.ReadAllText(Path.Combine(sFolder, "TEMP.BAK")))
        WhenShown(Of frmEditHA)(Sub(f) f.cmdOK.PerformClick())
        main.mnuEditSdmsAli_Click(Nothing, EventArgs.Empty)
        Dim ed = SDMSProcessor.My.MyProject.Forms.frmEditor
        Assert.Equal({"AL:ROAD", "PN:1"}, ed.rtbEditor.Lines.Where(Function(l) l <> "").ToArray())
        Assert.True(File.Exists(Path.Combine(sFolder, "EHJOB.OBS." & (nBefore + 1))))
        ed.Close()
        Application.DoEvents()
        Assert.False(File.Exists(Path.Combine(sFolder, "EHJOB.OBS." & (nBefore + 1))))
        Assert.Equal(nBefore, CInt(File.ReadAllText(Path.Combine(sFolder, "TEMP.BAK"))))
    End Sub

    ' Edit > SDMS Control File: a cell edited in the grid is saved when the editor is closed (Yes), the
    ' header is kept and the file is handed to the translator.
    <Fact>
    Public Sub SdmsControlFileEditedInGridIsWrittenBack()
        Dim main = StartProgram()
        Dim sFolder = OpenNewProject(main, "CTJOB")
        Dim sCtl = Path.Combine(sFolder, "CTJOB.CTL")
        File.WriteAllLines(sCtl, {"AC:PR", "PR:CTJOB", "HD:83", "AC:SS", "PN:CP1", "YC:5000.1234", "XC:2000.5", "ZC:100.25", "FE:MON"})
        main.mnuEditSdmsCon_Click(Nothing, EventArgs.Empty)
        Dim grid = ctlForm.dgvCTLPoints
        Assert.Equal("83", ctlForm.txtCTLEditHorDatum.Text)
        Assert.Equal("MON", grid.Rows(0).Cells("Feature").Value)

        grid.CurrentCell = grid.Rows(0).Cells("Northing")
        grid.BeginEdit(True)
        grid.EditingControl.Text = "5000.5"
        grid.EndEdit()
        Answer("Yes")
        ctlForm.Close()
        Application.DoEvents()
        Dim lines = File.ReadAllLines(sCtl)
        Assert.Contains("HD:83", lines)
        Assert.Contains("YC:5000.5000", lines)
        Assert.Contains("FE:MON", lines)
        Assert.EndsWith("CTJOB.CTL", File.ReadAllLines(Path.Combine(sFolder, "TEMP.JOB"))(1))
        Assert.True(main.mnuEdit.Enabled)
        Assert.Null(ctlForm)
    End Sub

    ' Edit > SDMS Control File: a later station without its easting is refused on opening, whether another
    ' station follows it or it is the last.
    <Fact>
    Public Sub SdmsControlFileRefusesLaterStationWithoutEasting()
        Dim main = StartProgram()
        Dim sCtl = Path.Combine(OpenNewProject(main, "CVJOB"), "CVJOB.CTL")
        Dim cp1 = {"AC:PR", "PR:CVJOB", "AC:SS", "PN:CP1", "YC:1", "XC:1", "ZC:1"}
        File.WriteAllLines(sCtl, cp1.Concat({"AC:SS", "PN:CP2", "YC:2", "ZC:2", "AC:SS", "PN:CP3", "YC:3", "XC:3", "ZC:3"}))
        main.mnuEditSdmsCon_Click(Nothing, EventArgs.Empty)
        Assert.Equal("Control Point 'CP2' requires an Easting coordinate.", Messages.Last())
        File.WriteAllLines(sCtl, cp1.Concat({"AC:SS", "PN:CP3", "YC:3", "ZC:3"}))
        main.mnuEditSdmsCon_Click(Nothing, EventArgs.Empty)
        Assert.Equal("Control Point 'CP3' requires an Easting coordinate.", Messages.Last())
        Assert.True(main.mnuEdit.Enabled)
    End Sub

    ' Edit > SDMS Control File opened again after a refused file shows only the file now there.
    <Fact>
    Public Sub SdmsControlFileOpenedAgainAfterRefusalShowsOnlyTheNewFile()
        Dim main = StartProgram()
        Dim sCtl = Path.Combine(OpenNewProject(main, "CRJOB"), "CRJOB.CTL")
        File.WriteAllLines(sCtl, {"AC:PR", "PR:CRJOB", "AC:SS", "PN:CP1"})
        main.mnuEditSdmsCon_Click(Nothing, EventArgs.Empty)
        Assert.Equal("Control Point 'CP1' has no valid coordinates.", Messages.Last())
        File.WriteAllLines(sCtl, {"AC:PR", "PR:CRJOB", "AC:SS", "PN:CP1", "ZC:1"})
        main.mnuEditSdmsCon_Click(Nothing, EventArgs.Empty)
        Assert.Equal(1, ctlForm.dgvCTLPoints.Rows.Count)
        Assert.Equal("AC:PR" & vbCrLf & "PR:CRJOB", ctlForm.txtCTLEditSDMSHeader.Text)
        Answer()
        ctlForm.Close()
    End Sub

    ' Edit > SDMS Control File without a project record: the file saved has one project record.
    <Fact>
    Public Sub SdmsControlFileWithoutHeaderIsSavedWithOneProjectRecord()
        Dim main = StartProgram()
        Dim sCtl = Path.Combine(OpenNewProject(main, "CPJOB"), "CPJOB.CTL")
        File.WriteAllLines(sCtl, {"AC:SS", "PN:CP1", "YC:1", "XC:1", "ZC:1"})
        main.mnuEditSdmsCon_Click(Nothing, EventArgs.Empty)
        Answer()
        ctlForm.cmdCTLEditOK.PerformClick()
        Assert.Equal(1, File.ReadAllLines(sCtl).Count(Function(l) l = "AC:PR"))
        Answer()
        ctlForm.Close()
    End Sub

    ' Edit > EFBP Control File: stations and azimuths read from the fixed columns are written back with the
    ' one-letter azimuth type; a lone azimuth without its To point is refused.
    <Fact>
    Public Sub EfbpControlFileKeepsAzimuthAndRefusesIncompleteOne()
        Dim main = StartProgram()
        Dim sFolder = OpenNewProject(main, "CCJOB")
        Dim sCcc = Path.Combine(sFolder, "CCJOB.CCC")
        Dim g02 = "G 02 " & "2000.5000".PadLeft(13) & "5000.1234".PadLeft(13) & " " & "100.250".PadLeft(10) & " " & "0.0010".PadLeft(8) & " " & "0.0020".PadLeft(8) & " " & "0.0030".PadLeft(8)
        File.WriteAllLines(sCcc, {"G 00 CCJOB", "G 01 CP1      REF1".PadRight(61) & "1234 83F88", g02, "G 03 CP2".PadRight(31) & "45.1230".PadLeft(11) & "    1.00  G"})
        main.mnuEditCTL_Click(Nothing, EventArgs.Empty)
        Assert.Equal("5000.1234", ctlForm.dgvCTLPoints.Rows(0).Cells("Northing").Value)
        Assert.Equal("1234", ctlForm.txtCTLEditZone.Text)
        Assert.Equal("Grid", ctlForm.cmbCTLEditSetAzType.Text)
        ctlForm.cmdCTLEditOK.PerformClick()
        Dim lines = File.ReadAllLines(sCcc)
        Assert.Equal(g02, lines(2))
        Assert.Equal("G 03 CP2".PadRight(31) & "45.1230".PadLeft(11) & "    1.00  G", lines(3))

        ctlForm.tabControlEditor.SelectedIndex = 1
        ctlForm.dgvCTLAzimuth.Rows.Clear()
        Answer("CP1")
        ctlForm.cmdCTLEditNewAzimuth.PerformClick()
        ctlForm.cmdCTLEditOK.PerformClick()
        Assert.Contains("Azimuth requires a To Point ID.", Messages)
        Assert.Equal(lines, File.ReadAllLines(sCcc))
        Answer()
        ctlForm.Close()
    End Sub

    ' Edit > EFBP Control File: a second station whose G 02 gives no easting is refused on opening.
    <Fact>
    Public Sub EfbpControlFileRefusesLaterStationWithoutEasting()
        Dim main = StartProgram()
        Dim sFolder = OpenNewProject(main, "CEJOB")
        Dim g02 = "G 02 " & "2000.5000".PadLeft(13) & "5000.1234".PadLeft(13) & " " & "100.250".PadLeft(10)
        File.WriteAllLines(Path.Combine(sFolder, "CEJOB.CCC"), {"G 00 CEJOB", "G 01 CP1", g02, "G 01 CP2", "G 02 " & Space(13) & "5000.1234".PadLeft(13)})
        main.mnuEditCTL_Click(Nothing, EventArgs.Empty)
        Assert.Equal("Control Point 'CP2' requires an Easting coordinate.", Messages.Last())
        Assert.True(main.mnuEdit.Enabled)
    End Sub

    ' Edit > EFBP Control File: a lone station is plotted in the middle of the box, and an azimuth deleted
    ' from its grid's menu is an edit that closing (Yes) saves.
    <Fact>
    Public Sub EfbpControlFileDrawsLoneStationAndSavesDeletedAzimuth()
        Dim main = StartProgram()
        Dim sFolder = OpenNewProject(main, "CDJOB")
        Dim sCcc = Path.Combine(sFolder, "CDJOB.CCC")
        Dim g02 = "G 02 " & "2000.5000".PadLeft(13) & "5000.1234".PadLeft(13) & " " & "100.250".PadLeft(10) & " " & "0.0010".PadLeft(8) & " " & "0.0020".PadLeft(8) & " " & "0.0030".PadLeft(8)
        File.WriteAllLines(sCcc, {"G 00 CDJOB", "G 01 CP1      REF1".PadRight(61) & "1234 83F88", g02, "G 03 CP2".PadRight(31) & "45.1230".PadLeft(11) & "    1.00  G"})
        main.mnuEditCTL_Click(Nothing, EventArgs.Empty)
        Dim bmp As New Bitmap(100, 100)
        Dim g = Graphics.FromImage(bmp)
        ctlForm.CTLEdit_DRAW_CTLPoints(g, 100, 100)
        Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(50, 50).ToArgb())
        g.Dispose() : bmp.Dispose()

        ctlForm.tabControlEditor.SelectedIndex = 1
        ctlForm.dgvCTLAzimuth.Rows(0).Selected = True
        ctlForm.DeleteAzimuthsToolStripMenuItem.PerformClick()
        Answer("Yes")
        ctlForm.Close()
        Application.DoEvents()
        Assert.Equal({"G 00 CDJOB", "G 01 CP1      REF1".PadRight(61) & "1234 83F88", g02}, File.ReadAllLines(sCcc))
    End Sub

    ' Find and replace on a column of the control point grid (right-click menu of a column header).
    <Fact>
    Public Sub ControlGridFindAndReplaceAll()
        Dim grid = OpenControlGrid("FRJOB")
        ctlForm.mnuFindFields.PerformClick()
        Dim fr = FindReplaceForm()
        fr.txtFRFind.Text = "cp2"
        fr.cmdFRFind.PerformClick()
        Assert.True(grid.Rows(1).Cells(0).Selected)
        fr.Close()

        ctlForm.mnuReplaceFields.PerformClick()
        fr = FindReplaceForm()
        fr.txtFRFind.Text = "CP"
        fr.txtFRReplace.Text = "BM"
        Answer()
        fr.cmdFRReplaceAll.PerformClick()
        Assert.Equal("Replaced 'CP' with 'BM' 2 time(s).", Messages.Last())
        Assert.Equal({"BM1", "BM2"}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        fr.Close()
        Answer()
        ctlForm.Close()
    End Sub

    ' Replace All with Match Word, after a find of part of a cell, replaces the whole cell.
    <Fact>
    Public Sub ControlGridReplaceAllWholeWordAfterPartFind()
        Dim grid = OpenControlGrid("FWJOB")
        ctlForm.mnuFindFields.PerformClick()
        Dim fr = FindReplaceForm()
        fr.txtFRFind.Text = "2"
        fr.cmdFRFind.PerformClick()
        fr.Close()

        ctlForm.mnuReplaceFields.PerformClick()
        fr = FindReplaceForm()
        fr.chkFRMatchWord.Checked = True
        fr.txtFRFind.Text = "CP2"
        fr.txtFRReplace.Text = "BM2"
        Answer()
        fr.cmdFRReplaceAll.PerformClick()
        Assert.Equal({"CP1", "BM2"}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        fr.Close()
        Answer()
        ctlForm.Close()
    End Sub

    ' Replace All after Find Next also replaces in the rows above the one found.
    <Fact>
    Public Sub ControlGridReplaceAllAfterFindNextStartsAtFirstRow()
        Dim grid = OpenControlGrid("FAJOB")
        ctlForm.mnuReplaceFields.PerformClick()
        Dim fr = FindReplaceForm()
        fr.txtFRFind.Text = "CP2"
        fr.txtFRReplace.Text = "BM"
        fr.cmdFRFind.PerformClick()
        fr.txtFRFind.Text = "CP"
        Answer()
        fr.cmdFRReplaceAll.PerformClick()
        Assert.Equal({"BM1", "BM2"}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        fr.Close()
        Answer()
        ctlForm.Close()
    End Sub

    ' Edit > SDMS Feature Table stays behind its password; behind it, frmFeatureEditor adds, edits and
    ' deletes a chain feature in sdmsfeat.ini.
    <Fact>
    Public Sub FeatureTableBehindPasswordAddsEditsAndDeletes()
        Dim main = StartProgram()
        OpenNewProject(main, "FEJOB")
        WhenShown(Of frmPasswordEntry)(Sub(f)
                                           f.txtPassword.Text = "not the password"
                                           f.cmdOK.PerformClick()
                                       End Sub)
        main.mnuEditFeatureTable_Click(Nothing, EventArgs.Empty)
        Assert.Equal("Incorrect Password.  Please try again.", Messages.Last())
        Assert.False(SDMSProcessor.My.MyProject.Forms.frmFeatureEditor.Visible)

        Dim fe = SDMSProcessor.My.MyProject.Forms.frmFeatureEditor
        fe.Show(main)
        fe.chkNewFeature.Checked = True
        fe.cmbFeatureType.SelectedIndex = 1
        fe.txtNewFeature.Text = "CURB"
        fe.txtFeatureDescription.Text = "Curb line"
        fe.cmbFeatureClass.SelectedIndex = 1
        fe.cmdSaveFeature.PerformClick()
        Assert.Equal("Curb line", CWBUtil.GetIniString(sSDMSFileName, "CURB C", "LongDescription"))
        Assert.Equal("G", CWBUtil.GetIniString(sSDMSFileName, "CURB C", "FeatureCodeClass"))
        Assert.Equal("0", CWBUtil.GetIniString(sSDMSFileName, "CURB C", "ChainLineStyle"))

        fe.cmbFeature.SelectedIndex = fe.cmbFeature.Items.IndexOf("CURB C - Curb line")
        fe.txtFeatureDescription.Text = "Curb edge"
        fe.cmdSaveFeature.PerformClick()
        Assert.Equal("Curb edge", CWBUtil.GetIniString(sSDMSFileName, "CURB C", "LongDescription"))

        Answer("OK")
        fe.cmdDeleteFeature.PerformClick()
        Assert.Equal("", CWBUtil.GetIniString(sSDMSFileName, "CURB C", "LongDescription"))
        Assert.DoesNotContain("CURB C - Curb edge", fe.cmbFeature.Items.Cast(Of String)())
        fe.Close()
    End Sub

    ' Delete in the feature editor with no feature chosen removes nothing and asks nothing.
    <Fact>
    Public Sub FeatureDeleteWithNoFeatureChosenDoesNothing()
        StartProgram()
        Dim fe = SDMSProcessor.My.MyProject.Forms.frmFeatureEditor
        fe.Show()
        fe.cmbFeature.SelectedIndex = -1
        Messages.Clear()
        fe.cmdDeleteFeature.PerformClick()
        Pump()
        Assert.Empty(Messages)
        fe.Close()
    End Sub

    ' An alphanumeric point profile made in Options (no project open), chosen for the open project, and
    ' Edit > Alphanumeric Point IDs: a number already used is moved on to the next free one, and the
    ' number set is the next ID the COGO point tools offer.
    <Fact>
    Public Sub AlphanumericPointIdsSetTheNextIdOfTheCogoTools()
        Dim main = StartProgram()
        Dim sProfile = "P" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim fs = PointProfilesTabWithNoProject(main)
        WhenShown(Of AlphaProfiles)(Sub(f)
                                        f.dgvProfile.Rows.Clear()
                                        f.dgvProfile.Rows.Add("CP", 5)
                                        Answer(sProfile)
                                        f.btnSaveAs.PerformClick()
                                        f.btnClose.PerformClick()
                                    End Sub)
        fs.cmdOptionsPointIDProfileEdit.PerformClick()
        Assert.Contains(sProfile, fs.cmbOptionsPointProfiles.Items.Cast(Of String)())
        fs.cmdOptionsCancel.PerformClick()

        NewJobsFolder()
        MakeProject("ALJOB", {"CP5,100,200,10", "CP7,120,200,10"})
        OpenProject("ALJOB")
        main.mnuOptionsConfigure_Click(Nothing, EventArgs.Empty)
        fs = Application.OpenForms.OfType(Of frmSettings)().Last()
        fs.cmbOptionsPointProfiles.SelectedItem = sProfile
        Dim sJobs = theProcessorSettings.JobsFolder
        For i = 0 To 3
            fs.cmbOptionsFolderType.SelectedIndex = i
            fs.txtOptionsFolderLocation.Text = sJobs
        Next
        fs.cmdOptionsOK.PerformClick()
        Assert.Equal(6, GetNextPointNumber("CP"))

        WhenShown(Of AlphaEdit)(Sub(f)
                                    Dim grid = f.dgvProfile
                                    grid.CurrentCell = grid.Rows(0).Cells(1)
                                    grid.BeginEdit(True)
                                    grid.EditingControl.Text = "7"
                                    Answer("OK")
                                    grid.EndEdit()
                                    f.btnOK.PerformClick()
                                End Sub)
        main.AlphanumericPointIDsToolStripMenuItem.PerformClick()
        Assert.Contains("Point with this number already exists.  Select OK to Find the next available number.", Messages)
        Assert.Equal(8, GetNextPointNumber("CP"))
        Using tool As New PtLocation
            tool.Show()
            Dim idBox = tool.Controls.Find("UsrctlPointID1", True).OfType(Of usrctlPointID)().First()
            Assert.Equal("CP", idBox.cboAlpha.Text)
            Assert.Equal("8", idBox.txtNumeric.Text)
        End Using
        main.mnuOptionsConfigure_Click(Nothing, EventArgs.Empty)
        fs = Application.OpenForms.OfType(Of frmSettings)().Last()
        fs.cmbOptionsPointProfiles.SelectedIndex = 0
        fs.cmdOptionsOK.PerformClick()
        Assert.Equal(-1, theCurrentPointAlphaProfile)
    End Sub

    ' Tools > Options: the text size, an elevation range and its colour (Elevation Colors dialog) and the
    ' alignment line weight are stored by Apply and shown again when Options is reopened.
    <Fact>
    Public Sub OptionsApplyStoresSettingsAndElevationColours()
        Dim main = StartProgram()
        Dim sJobs = NewJobsFolder()
        main.mnuOptionsConfigure_Click(Nothing, EventArgs.Empty)
        Dim fs = Application.OpenForms.OfType(Of frmSettings)().Last()
        For i = 0 To 3
            fs.cmbOptionsFolderType.SelectedIndex = i
            fs.txtOptionsFolderLocation.Text = sJobs
        Next
        fs.txtOptionsTextSize.Text = "7"
        fs.chkOptionsHALineWeight.Checked = True
        fs.imgcmbOptionsHALineWeight.SelectedIndex = 2
        fs.chkOptionsHALineWeight.Checked = False
        WhenShown(Of frmSetElevColorGradation)(Sub(f)
                                                   f.UsrctlRangeColor1.chkRange.Checked = True
                                                   f.UsrctlRangeColor1.txtLow.Text = "10"
                                                   f.UsrctlRangeColor1.txtHigh.Text = "20"
                                                   f.UsrctlRangeColor1.btnColor.BackColor = Color.Red
                                                   f.cmdOptionsOK.PerformClick()
                                               End Sub)
        fs.cmdOptions3DSetColors.PerformClick()
        fs.cmdOptionsApply.PerformClick()
        Assert.False(fs.cmdOptionsApply.Enabled)
        Dim stored = getSettingsProfile("SDMS Processor")
        Assert.Equal(7, CInt(stored.TextSize))
        Assert.Equal(sJobs, stored.JobsFolder)
        Assert.Equal(3, CInt(stored.AlignmentLineWeight))
        Assert.Equal(10, getElevRanges(1).RangeLow)
        Assert.Equal(20, getElevRanges(1).RangeHigh)
        Assert.Equal(CStr(ColorTranslator.ToOle(Color.Red)), getElevRanges(1).RangeColor)
        fs.cmdOptionsCancel.PerformClick()

        main.mnuOptionsConfigure_Click(Nothing, EventArgs.Empty)
        fs = Application.OpenForms.OfType(Of frmSettings)().Last()
        Assert.Equal("7", fs.txtOptionsTextSize.Text)
        Assert.Equal(2, fs.imgcmbOptionsHALineWeight.SelectedIndex)
        fs.cmdOptionsCancel.PerformClick()
    End Sub

    ' Options refuses a prewash file that is not there: nothing is stored and the Files & Folders tab is shown.
    <Fact>
    Public Sub OptionsRefuseMissingPrewashFile()
        Dim main = StartProgram()
        Dim sJobs = NewJobsFolder()
        main.mnuOptionsConfigure_Click(Nothing, EventArgs.Empty)
        Dim fs = Application.OpenForms.OfType(Of frmSettings)().Last()
        For i = 0 To 3
            fs.cmbOptionsFolderType.SelectedIndex = i
            fs.txtOptionsFolderLocation.Text = sJobs
        Next
        fs.cmbOptionsFileType.SelectedIndex = 0
        fs.txtOptionsFileLocation.Text = Path.Combine(sJobs, "missing.trn")
        Answer()
        fs.cmdOptionsApply.PerformClick()
        Assert.Contains("missing.trn' does not exist.", Messages.Last())
        Assert.Equal(4, fs.tabOptions.SelectedIndex)
        Assert.NotEqual(sJobs, getSettingsProfile("SDMS Processor").JobsFolder)
        fs.cmdOptionsCancel.PerformClick()
    End Sub

    ' Options: Defaults shows the Default profile's check boxes, not those of the settings in use, and an
    ' annotation scale past the 16-bit range goes back to the stored one.
    <Fact>
    Public Sub OptionsDefaultsAndAnnotationScaleRange()
        Dim main = StartProgram()
        theProcessorSettings.ShowClassTag = True
        main.mnuOptionsConfigure_Click(Nothing, EventArgs.Empty)
        Dim fs = Application.OpenForms.OfType(Of frmSettings)().Last()
        Assert.True(fs.chkShowClassTag.Checked)
        fs.cmdOptionsDefaults.PerformClick()
        Assert.False(fs.chkShowClassTag.Checked)
        fs.txtOptionsHAAnnotationScale.Text = "40000"
        Assert.Equal(CStr(theProcessorSettings.AlignmentAnnotationScale), fs.txtOptionsHAAnnotationScale.Text)
        fs.cmdOptionsCancel.PerformClick()
        theProcessorSettings.ShowClassTag = False
    End Sub

    ' Options > Point ID profile Edit: Save As under a listed name replaces that profile instead of listing
    ' it twice.
    <Fact>
    Public Sub AlphaProfileSaveAsReplaces()
        Dim main = StartProgram()
        Dim sProfile = "P" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim fs = PointProfilesTabWithNoProject(main)
        Dim names() As String = Nothing
        WhenShown(Of AlphaProfiles)(Sub(f)
                                        f.dgvProfile.Rows.Clear()
                                        f.dgvProfile.Rows.Add("CP", 5)
                                        Answer(sProfile)
                                        f.btnSaveAs.PerformClick()
                                        Answer(sProfile, "Yes")
                                        f.btnSaveAs.PerformClick()
                                        names = f.cboAlphaProfile.Items.Cast(Of String)().ToArray()
                                        f.btnClose.PerformClick()
                                    End Sub)
        fs.cmdOptionsPointIDProfileEdit.PerformClick()
        fs.cmdOptionsCancel.PerformClick()
        Assert.Single(names.Where(Function(n) n = sProfile))
        Assert.Equal(1, theAlphaProfiles.Name.Take(theAlphaProfiles.Count).Count(Function(n) n = sProfile))
    End Sub

    ' Options opened with no project open, on its Point ID profiles tab.
    Private Function PointProfilesTabWithNoProject(ByVal main As View) As frmSettings
        If gsJob <> "" Then
            Answer("Yes")
            main.mnuProjectClose_Click(Nothing, EventArgs.Empty)
        End If
        main.mnuOptionsConfigure_Click(Nothing, EventArgs.Empty)
        Dim fs = Application.OpenForms.OfType(Of frmSettings)().Last()
        fs.tabOptions.SelectedIndex = 5
        Return fs
    End Function

    ' Options > Miscellaneous: an EFBP profile saved under a new name in frmEFBPProfileEditor is listed and
    ' then deleted; Files & Folders > Edit opens the prewash file in frmTextEditor, which saves it.
    <Fact>
    Public Sub OptionsEditEfbpProfilesAndPrewashFile()
        Dim main = StartProgram()
        main.mnuOptionsConfigure_Click(Nothing, EventArgs.Empty)
        Dim fs = Application.OpenForms.OfType(Of frmSettings)().Last()
        fs.tabOptions.SelectedIndex = 5
        Dim sProfile = "Crew" & Guid.NewGuid().ToString("N").Substring(0, 6)
        WhenShown(Of frmEFBPProfileEditor)(Sub(f)
                                               Answer(sProfile)
                                               f.cmdEFBPEditSaveAs.PerformClick()
                                               f.cmdEFBEditCancel.PerformClick()
                                           End Sub)
        fs.cmdOptionsEFBPProfileEdit.PerformClick()
        Assert.Contains(sProfile, fs.cmbOptionsEFBPProfiles.Items.Cast(Of String)())
        fs.cmbOptionsEFBPProfiles.SelectedItem = sProfile
        fs.cmdOptionsEFBPProfileDelete.PerformClick()
        Assert.DoesNotContain(sProfile, fs.cmbOptionsEFBPProfiles.Items.Cast(Of String)())

        fs.tabOptions.SelectedIndex = 4
        fs.cmbOptionsFileType.SelectedIndex = 0
        Dim sPrewash = fs.txtOptionsFileLocation.Text
        Dim sText = File.ReadAllText(sPrewash)
        fs.cmdOptionsFileEdit.PerformClick()
        Dim ed = Application.OpenForms.OfType(Of frmTextEditor)().Last()
        ed.rtbTextEditor.Text = "; checked"
        ed.mnuFileSave_Click(Nothing, EventArgs.Empty)
        Assert.Equal("; checked", File.ReadAllText(sPrewash).TrimEnd())
        File.WriteAllText(sPrewash, sText)
        ed.Close()
        fs.cmdOptionsCancel.PerformClick()
    End Sub

    ' Replace All in the text editor without Match Case also replaces text in another letter case.
    <Fact>
    Public Sub TextEditorReplaceAllIgnoresLetterCase()
        StartProgram()
        Dim ed As New frmTextEditor
        ed.Show()
        ed.rtbTextEditor.Text = "PN:2 pn:2"
        ed.mnuEditReplace_Click(Nothing, EventArgs.Empty)
        Dim fr = FindReplaceForm()
        fr.txtFRFind.Text = "Pn:2"
        fr.txtFRReplace.Text = "PN:3"
        Answer()
        fr.cmdFRReplaceAll.PerformClick()
        Assert.Equal("PN:3 PN:3", ed.rtbTextEditor.Text)
        fr.Close()
        Answer("No")
        ed.Close()
    End Sub

    ' Tools > View Reports shows the job's reports by tab; Tools > View All Project Files lists the job
    ' files and backups, shows a file with its caption and in record view, and finds text from its
    ' right-click menu.
    <Fact>
    Public Sub ReportsAndProjectFilesAreShown()
        Dim main = StartProgram()
        Dim sFolder = OpenNewProject(main, "VFJOB")
        File.WriteAllText(Path.Combine(sFolder, "VFJOB.GEN"), "GENERAL REPORT")
        File.WriteAllLines(Path.Combine(sFolder, "VFJOB.EDI"), {"TK:VFJOB", "AC:OS", "OC:1", "PN:2"})
        File.WriteAllLines(Path.Combine(sFolder, "road.ali"), {"AL:ROAD"})
        BACKUP_BackupFiles()
        main.mnuToolsReports_Click(Nothing, EventArgs.Empty)
        Dim rep = SDMSProcessor.My.MyProject.Forms.frmReports
        Assert.EndsWith("GENERAL REPORT", rep.rtbReports.Text)
        rep.sstReports.SelectedIndex = 1
        Assert.Equal("No Adjustment Summary Report Available", rep.rtbReports.Text)
        rep.Close()

        main.mnuToolsFiles_Click(Nothing, EventArgs.Empty)
        Assert.False(main.mnuToolsFiles.Enabled)
        Dim vf = Application.OpenForms.OfType(Of frmViewFiles)().Last()
        Dim node = vf.trvFiles.Nodes.Find("VFJOB.EDI", True).Single()
        Assert.Equal("SDMS Files", node.Parent.Text)
        Assert.Equal("Alignment Files", vf.trvFiles.Nodes.Find("road.ali", True).Single().Parent.Text)
        GetType(frmViewFiles).GetMethod("trvFiles_NodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(vf, {vf.trvFiles, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
        Assert.Contains("SDMS Edited Project File", vf.rtbFiles.Text)
        Assert.EndsWith("PN:2", vf.rtbFiles.Text.TrimEnd())
        vf.mnuAllFilesViewReport_Click(Nothing, EventArgs.Empty)
        Assert.Contains("AC:OS  OC:1  PN:2", vf.rtbFiles.Text)

        vf.mnuFindIt.PerformClick()
        Dim fr = FindReplaceForm()
        fr.txtFRFind.Text = "OC:1"
        fr.cmdFRFind.PerformClick()
        Assert.Equal("OC:1", vf.rtbFiles.SelectedText)
        fr.Close()

        vf.mnuAllFilesViewBackup_Click(Nothing, EventArgs.Empty)
        Assert.Equal("Backup #2", vf.trvFiles.Nodes.Find("VFJOB.EDI.2", True).Single().Parent.Parent.Text)
        vf.Close()
        Application.DoEvents()
        Assert.True(main.mnuToolsFiles.Enabled)
    End Sub

End Class
