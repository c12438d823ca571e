' Drives the program's File menu jobs end to end: each test starts the program, builds a fresh
' project with NewProject, fills the dialog a menu item opens through its default form instance,
' presses its OK button and then checks the files, messages, registry values and global counters
' left behind. Dialogs that open modally during a click are answered by handlers registered with
' WhenShown before that click, and message box replies are queued with Answer, so the registration
' has to come first. The tests share process-wide state: the global point, chain and alignment
' counters, the Messages list, the settings database that keeps export filter rows, and registry
' keys. That is why NewProject resets counters and clears Messages, and why tests that add filter
' rows or registry keys remove them again. Rec builds the fixed-column observation records that
' the EDI export reads, and EditorTexts collects and closes the text editors a job opens.
Imports System.Reflection
Imports Microsoft.Win32
Imports System.Xml.Linq

' Issue 13: import, export, append, merge, verify and compile alignments, each started from its menu
' item and run through its form as a user runs it. The companion programs SDMSTRAN, SDMSOUT, TONEZ,
' TONEZD, DXFEFBP, PREWASH, MERGE and UnivTran are plain stand-ins that compute nothing (PREWASH
' copies the checked file, MERGE joins its inputs, UnivTran -t copies), so for those jobs the tests
' check what the program itself writes around them; COMPHA computes for real.
Public Class ImportExportTests

    ' PI 1 (1000,1000) at 10+00.00, PI 2 (1300,1000) R 100, PI 3 (1300,1300).
    Private Shared ReadOnly Road() As String = {"AC:PR", "UL:F", "TY:PI", "AC:OS", "SI:PI", "ST:10+00.00", "XC:1000.0000", "YC:1000.0000",
        "AC:OS", "SI:PI", "RA:100.0000", "XC:1300.0000", "YC:1000.0000", "AC:OS", "SI:PI", "XC:1300.0000", "YC:1300.0000"}

    ''' <summary>The texts of the editors open now (closing them).</summary>
    Private Shared Function EditorTexts() As List(Of String)
        ' Collects each open editor's text in the order Application.OpenForms lists them, so a
        ' caller expecting one editor can use Single on the result.
        Dim l As New List(Of String)
        ' ToList takes a snapshot first: Close removes the form from Application.OpenForms, which
        ' would otherwise change the collection while it is being enumerated.
        For Each e In Application.OpenForms.OfType(Of frmTextEditor)().ToList()
            l.Add(e.rtbTextEditor.Text)
            ' Closing every editor here means the next call sees only editors opened after it,
            ' which is what lets a test call this twice and expect one text each time.
            e.Close()
        Next
        Return l
    End Function

    ''' <summary>Opens a new project sName (one point) in a new jobs folder; returns the jobs folder.</summary>
    Private Shared Function NewProject(ByVal main As View, ByVal sName As String, Optional ByVal points() As String = Nothing, Optional ByVal chains() As String = Nothing) As String
        ' MakeProject adds to the points and chains in memory: the counts start over as ReLoadJob
        ' starts them, so no point or chain of an earlier test's project goes into the new one.
        nPts = 1 : nConIndex = 1 : nXYZ = 0 : nOBSIndex = 1 : OBSsegcnt = 1 : total_obs_segments = 0 : nNumHA = 0
        gbSaveXYZFile = False : gbSaveOBSFile = False
        ' The returned folder is the parent of the project; tests reach the project's own files
        ' through Path.Combine(sJobs, sName).
        Dim sJobs = NewJobsFolder()
        ' If(points, ...) falls back to the single point "1,1000,2000,10" when no points are
        ' given, while chains may stay Nothing.
        MakeProject(sName, If(points, {"1,1000,2000,10"}), chains)
        OpenProject(sName)
        ' Cleared after the project opens, so assertions such as Messages.Single() or
        ' Messages.Count see only the messages of the test's own steps.
        Messages.Clear()
        Return sJobs
    End Function

    ' File > Export > EDI of the open project into sOut, as the user names the file and presses OK; gives
    ' the lines written.
    Private Shared Function ExportEDI(ByVal main As View, ByVal sOut As String) As String()
        main.mnuFileExportEDI.PerformClick()
        Pump(10)
        ' My.MyProject.Forms gives the default instance, the same form the menu click showed, so
        ' the text set here is what its OK button reads.
        Dim f = SDMSProcessor.My.MyProject.Forms.frmExport
        f.txtFiletoCreateorUpdate.Text = sOut
        f.cmdExportOK.PerformClick()
        ' The file is read right after the click, so the export has to have finished inside
        ' PerformClick; a missing output file makes ReadAllLines throw and fails the test.
        Return File.ReadAllLines(sOut)
    End Function

    ''' <summary>A fixed-column record: the start, then (column, text) pairs at 1-based columns.</summary>
    Private Shared Function Rec(ByVal sStart As String, ParamArray fields() As Object) As String
        ' Padding the start with 80 spaces gives room for every column; a field that reaches past
        ' that array makes CopyTo throw. For Rec("S 00", 6, "100") the start fills indexes 0 to 3
        ' and "100" is copied from index 5, giving "S 00 100".
        Dim c = (sStart & Space(80)).ToCharArray()
        ' Fields come as (column, text) pairs, so an odd count would index past the end of the
        ' array; later pairs overwrite earlier ones where they overlap.
        For i = 0 To fields.Length - 1 Step 2
            ' The column is 1-based, hence the minus one; leading spaces in a text such as " 1" or
            ' "  150.123" are copied too, which keeps numbers right-aligned in their columns.
            CStr(fields(i + 1)).ToCharArray().CopyTo(c, CInt(fields(i)) - 1)
        Next
        ' TrimEnd removes the padding, and with it any trailing spaces of the last field.
        Return New String(c).TrimEnd()
    End Function

    ' The file picked in the browse dialog has a "/" path on Linux: its title must still be its name.
    <Fact>
    Public Sub ImportProjectFileWithPrewash()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "IMP")
        Dim sDir = Path.Combine(sJobs, "IMP")
        Dim sEdi = Path.Combine(sJobs, "FIELD.EDI")
        ' The source file lies in the jobs folder, outside the project, so the import has to copy
        ' it in under the project's name.
        File.WriteAllLines(sEdi, {"AC:PR", "PR:FIELD", "AC:OS", "PN:1"})
        main.mnuFileImportProjectControl.PerformClick()
        Dim f = SDMSProcessor.My.MyProject.Forms.frmImport
        f.txtImportProjectFile.Text = sEdi
        ' With Prewash checked the checked file is also opened in a text editor, which EditorTexts
        ' reads and closes below.
        f.chkImportProjectPrewash.Checked = True
        f.cmdImportOK.PerformClick()
        Pump(10)
        ' The imported text ends up as IMP.EDI, named after the project rather than after
        ' FIELD.EDI.
        Assert.Equal(File.ReadAllText(sEdi), File.ReadAllText(Path.Combine(sDir, "IMP.EDI")))
        ' The source is kept in the project folder with .ORG appended to its full name.
        Assert.True(File.Exists(Path.Combine(sDir, "FIELD.EDI.ORG")))
        Assert.Equal({"AC:PR", "PR:FIELD", "AC:OS", "PN:1"}, EditorTexts().Single().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        ' TEMP.JOB holds the project name on its first line and, on its second, a path ending in
        ' the project file.
        Assert.Equal("IMP", File.ReadAllLines(Path.Combine(sDir, "TEMP.JOB"))(0))
        Assert.EndsWith("IMP.EDI", File.ReadAllLines(Path.Combine(sDir, "TEMP.JOB"))(1))
        Assert.StartsWith("The files you have imported have been backed up", Messages.Last())
        Assert.Equal(1, nXYZ)
        ' A second import first backs the job's files up under the generation number in TEMP.BAK.
        main.mnuFileImportProjectControl.PerformClick()
        f = SDMSProcessor.My.MyProject.Forms.frmImport
        f.txtImportProjectFile.Text = sEdi
        ' Without Prewash no editor opens, so nothing is left for EditorTexts to close.
        f.chkImportProjectPrewash.Checked = False
        f.cmdImportOK.PerformClick()
        ' TEMP.BAK holds the generation number as text; Trim drops the line ending before it
        ' becomes a file extension.
        Dim sGen = File.ReadAllText(Path.Combine(sDir, "TEMP.BAK")).Trim()
        ' Both the numbered backup and the freshly imported file must exist side by side.
        Assert.True(File.Exists(Path.Combine(sDir, "IMP.EDI." & sGen)) And File.Exists(Path.Combine(sDir, "IMP.EDI")))
    End Sub

    ' The boxes come filled with the job's own .EDI and .CTL, which the backup renames away: the import
    ' restores them before reading them.
    <Fact>
    Public Sub ReimportTheJobsOwnProjectAndControlFiles()
        Dim main = StartProgram()
        Dim sDir = Path.Combine(NewProject(main, "OWN"), "OWN")
        File.WriteAllLines(Path.Combine(sDir, "OWN.EDI"), {"AC:PR", "PR:OWN", "AC:OS", "PN:1"})
        File.WriteAllLines(Path.Combine(sDir, "OWN.CTL"), {"AC:PR", "AC:OS", "PN:9"})
        main.mnuFileImportProjectControl.PerformClick()
        ' OK is pressed without touching the text boxes, so the import uses the values the form
        ' filled in itself.
        SDMSProcessor.My.MyProject.Forms.frmImport.cmdImportOK.PerformClick()
        ' Unchanged contents show that the renamed backups were put back under the original names
        ' before being read.
        Assert.Equal({"AC:PR", "PR:OWN", "AC:OS", "PN:1"}, File.ReadAllLines(Path.Combine(sDir, "OWN.EDI")))
        Assert.Equal({"AC:PR", "AC:OS", "PN:9"}, File.ReadAllLines(Path.Combine(sDir, "OWN.CTL")))
        Assert.StartsWith("The files you have imported have been backed up", Messages.Last())
    End Sub

    ' Yes at the project file prompt, then Cancel at the control file prompt: the backups are put back,
    ' so OK can be pressed again.
    <Fact>
    Public Sub ImportCancelledAfterRestoringTheProjectFileRunsAgain()
        Dim main = StartProgram()
        Dim sDir = Path.Combine(NewProject(main, "CAN"), "CAN")
        File.WriteAllLines(Path.Combine(sDir, "CAN.EDI"), {"AC:PR", "PR:CAN", "AC:OS", "PN:1"})
        File.WriteAllLines(Path.Combine(sDir, "CAN.CTL"), {"AC:PR", "AC:OS", "PN:9"})
        main.mnuFileImportProjectControl.PerformClick()
        Dim f = SDMSProcessor.My.MyProject.Forms.frmImport
        ' With both boxes empty the import asks questions instead of reading files; those prompts
        ' take the queued answers.
        f.txtImportProjectFile.Text = "" : f.txtImportControlFile.Text = ""
        ' The three replies are used in the order the prompts appear: the first click takes Yes
        ' and then Cancel, and the second click takes the last Cancel, which gives the three
        ' messages counted below.
        Answer("Yes", "Cancel", "Cancel")
        f.cmdImportOK.PerformClick()
        f.cmdImportOK.PerformClick()
        f.Close()
        Assert.Equal(3, Messages.Count)
        ' GetFiles with "CAN.*" also matches the project's other files, so only names starting
        ' with CAN.EDI or CAN.CTL are kept; exactly those two names means no numbered or .ORG
        ' backup was left behind.
        Assert.Equal({"CAN.CTL", "CAN.EDI"}, Directory.GetFiles(sDir, "CAN.*").Select(Function(s) Path.GetFileName(s)).Where(Function(s) s.StartsWith("CAN.EDI") Or s.StartsWith("CAN.CTL")).OrderBy(Function(s) s))
        Assert.Equal({"AC:PR", "PR:CAN", "AC:OS", "PN:1"}, File.ReadAllLines(Path.Combine(sDir, "CAN.EDI")))
    End Sub

    ' File > SDMS Translator and a foreign project type, both found through HKLM\Software\SDMS Translator.
    <Fact>
    Public Sub TranslatorFromRegistryPath()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "TRN")
        ' Passing False keeps DeleteSubKey from throwing when the key is already absent, so the
        ' first menu click always meets a missing translator.
        Registry.LocalMachine.DeleteSubKey("Software\SDMS Translator", False)
        main.mnuFileTranslate.PerformClick()
        Assert.Equal("This function requires SDMS Translator 2.0 or greater to be installed.", Messages.Single())
        Dim sTran = Path.Combine(sJobs, "Translator")
        Directory.CreateDirectory(Path.Combine(sTran, "UTIFiles"))
        ' The translator folder gets the UnivTran.exe found next to the program's assembly,
        ' alongside the UTIFiles folder the program reads import types from.
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(View).Assembly.Location), "UnivTran.exe"), Path.Combine(sTran, "UnivTran.exe"))
        ' The third line of this UTI file is the file type text that appears as an import type
        ' below.
        File.WriteAllLines(Path.Combine(sTran, "UTIFiles", "FSV2EDI.UTI"), {"UTI 1", "Convert", "Foreign Survey Files (*.FSV)", "SDMS Edited Project Files (*.EDI)"})
        Dim sFsv = Path.Combine(sJobs, "FIELD.FSV")
        File.WriteAllLines(sFsv, {"AC:PR", "PR:FOREIGN"})
        ' The key is created only after the missing-translator check, and its Path value ends in a
        ' separator.
        Registry.LocalMachine.CreateSubKey("Software\SDMS Translator").SetValue("Path", sTran & "/")
        ' Finally removes the key even when an assertion fails, so later tests do not find a
        ' translator; here the key exists, so the throwing overload is used.
        Try
            Messages.Clear()
            main.mnuFileTranslate.PerformClick()
            ' With the key present the menu gives no message at all.
            Assert.Empty(Messages)
            main.mnuFileImportProjectControl.PerformClick()
            Dim f = SDMSProcessor.My.MyProject.Forms.frmImport
            ' The foreign type read from the UTI file takes index 4 of the project type list, and
            ' selecting that index routes the import through UnivTran.
            Assert.Equal("Foreign Survey Files (*.FSV)", f.cmbImportProjectType.Items(4))
            f.cmbImportProjectType.SelectedIndex = 4
            f.txtImportProjectFile.Text = sFsv
            f.cmdImportOK.PerformClick()
        Finally
            Registry.LocalMachine.DeleteSubKey("Software\SDMS Translator")
        End Try
        ' UnivTran's stand-in copies; the program keeps the original and the translation as .ORG.
        Dim sDir = Path.Combine(sJobs, "TRN")
        Assert.Equal(File.ReadAllText(sFsv), File.ReadAllText(Path.Combine(sDir, "TRN.EDI")))
        Assert.True(File.Exists(Path.Combine(sDir, "FIELD.FSV.ORG")) And File.Exists(Path.Combine(sDir, "TRN.EDI.ORG")))
    End Sub

    <Fact>
    Public Sub ImportAlignmentFileCompilesAndDisplaysIt()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "ALI")
        Dim sDir = Path.Combine(sJobs, "ALI")
        Dim sAli = Path.Combine(sJobs, "ROAD1.ALI")
        File.WriteAllLines(sAli, Road)
        main.mnuFileImportHA.PerformClick()
        Dim f = SDMSProcessor.My.MyProject.Forms.frmImportALI
        f.txtImportAlignmentFile.Text = sAli
        f.chkDisplayALI.Checked = True
        ' The settings dialog opens modally inside the import click, so its handler is registered
        ' first; pressing OK lets the compile go on.
        WhenShown(Of frmHASettings)(Sub(h) h.cmdOK.PerformClick())
        f.cmdImportOK.PerformClick()
        ' The copy in the project folder has a lower-case .ali extension and the source is backed
        ' up with .ORG appended.
        Assert.True(File.Exists(Path.Combine(sDir, "ROAD1.ali")) And File.Exists(Path.Combine(sDir, "ROAD1.ALI.ORG")))
        Assert.Contains("Align,PI,", File.ReadAllText(Path.Combine(sDir, "ROAD1.cka")))
        ' The compiled alignment takes the first entry of the 1-based alignment lists.
        Assert.Equal({"ROAD1.cka", "2"}, {gsHAName(1), CStr(gnHADisplay(1))})
        ' The copy is named as the program's own alignment files are, so File > Compile Alignments lists it.
        main.mnuFileHAReport.PerformClick()
        SDMSProcessor.My.MyProject.Forms.frmHAReport.rbAlignment.Checked = True
        ' The list is cast to strings so it compares with the expected array; ROAD1.ali has to be
        ' its only entry.
        Assert.Equal({"ROAD1.ali"}, SDMSProcessor.My.MyProject.Forms.frmHAReport.cmbAlignments.Items.Cast(Of String)())
        SDMSProcessor.My.MyProject.Forms.frmHAReport.Close()
    End Sub

    ' Cancel in the alignment settings must skip compiling: frmHASettings now reports it in bCmdCancel.
    <Fact>
    Public Sub CancelledAlignmentSettingsCompileNothing()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "ALC")
        File.WriteAllLines(Path.Combine(sJobs, "ROAD1.ALI"), Road)
        main.mnuFileImportHA.PerformClick()
        Dim f = SDMSProcessor.My.MyProject.Forms.frmImportALI
        f.txtImportAlignmentFile.Text = Path.Combine(sJobs, "ROAD1.ALI")
        WhenShown(Of frmHASettings)(Sub(h) h.cmdCancel.PerformClick())
        f.cmdImportOK.PerformClick()
        ' The alignment file is copied even when the settings are cancelled; only the compiled
        ' .cka file is missing.
        Assert.True(File.Exists(Path.Combine(sJobs, "ALC", "ROAD1.ali")))
        Assert.False(File.Exists(Path.Combine(sJobs, "ALC", "ROAD1.cka")))
    End Sub

    ' The alignment settings for a metric file show the digits of the last metric choice (two here);
    ' without a metric choice before, the metric default of three.
    <Fact>
    Public Sub MetricAlignmentSettingsKeepTheChosenDigits()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "MET")
        Dim shown As New List(Of Integer)
        For Each nBefore In {2, 0}
            Dim sAli = Path.Combine(sJobs, "ROAD" & nBefore & ".ALI")
            ' Replacing UL:F with UL:M makes each copy a metric alignment file; every other line
            ' of Road stays the same.
            File.WriteAllLines(sAli, Road.Select(Function(l) If(l = "UL:F", "UL:M", l)))
            ' These globals stand for the previous choice: first "M" with two digits for both the
            ' decimals and the plus stationing, then no metric choice and zero digits.
            strMetric_Imperial = If(nBefore = 2, "M", "") : nNumOfDec = nBefore : nPlusStationing = nBefore
            main.mnuFileImportHA.PerformClick()
            Dim f = SDMSProcessor.My.MyProject.Forms.frmImportALI
            f.txtImportAlignmentFile.Text = sAli
            ' The handler records the two selected indexes and then cancels, so nothing is
            ' compiled and the next pass starts from the same state.
            WhenShown(Of frmHASettings)(Sub(h)
                                            shown.AddRange({h.cmbNumOfDec.SelectedIndex, h.cmbPlusSta.SelectedIndex})
                                            h.cmdCancel.PerformClick()
                                        End Sub)
            f.cmdImportOK.PerformClick()
        Next
        ' The first pass gives index 0 for both boxes (two digits), the second index 1 for both
        ' (the metric default of three).
        Assert.Equal({0, 0, 1, 1}, shown)
    End Sub

    <Fact>
    Public Sub CompileAllAlignmentsShowsCombinedReport()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "CMP")
        Dim sDir = Path.Combine(sJobs, "CMP")
        File.WriteAllLines(Path.Combine(sDir, "ROAD1.ali"), Road)
        File.WriteAllLines(Path.Combine(sDir, "ROAD2.ali"), Road)
        main.mnuFileHAReport.PerformClick()
        Dim f = SDMSProcessor.My.MyProject.Forms.frmHAReport
        ' With the report display on, the compile opens frmDisplayReport; the handler below copies
        ' its text and closes it so the modal window does not block the click.
        f.chkDisplayReport.Checked = True
        WhenShown(Of frmHASettings)(Sub(h) h.cmdOK.PerformClick())
        Dim sShown As String = Nothing
        WhenShown(Of frmDisplayReport)(Sub(r)
                                          sShown = r.rtbDisplay.Text
                                          r.Close()
                                      End Sub)
        ' Apply compiles both .ali files of the project; both titles must appear in the one report
        ' text.
        f.cmdApply.PerformClick()
        Assert.Contains("HORIZONTAL ALIGNMENT REPORT - ROAD1", sShown)
        Assert.Contains("HORIZONTAL ALIGNMENT REPORT - ROAD2", sShown)
        ' NewProject reset nNumHA to zero, so two means both alignments of this project were
        ' compiled.
        Assert.Equal(2, nNumHA)
        Assert.True(File.Exists(Path.Combine(sDir, "ROAD2.cka")))
    End Sub

    <Fact>
    Public Sub TransXMLExportThenImport()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "XML")
        Dim sDir = Path.Combine(sJobs, "XML")
        File.WriteAllLines(Path.Combine(sDir, "ROAD1.ali"), Road)
        Dim sPac = Path.Combine(sDir, "XML.PAC")
        File.WriteAllLines(sPac, {"PR:XML", "AC:PR", "UL:F", "AC:PD", "PN:1", "YY:2000.0000", "XX:1000.0000", "ZZ:10.0000", "FE:CURB",
                                  "AC:PD", "PN:2", "YY:2000.0000", "XX:1100.0000", "ZZ:11.0000", "CP:12/14/2026 10:00:00"})
        main.mnuFileExportToXML.PerformClick()
        Dim f = SDMSProcessor.My.MyProject.Forms.frmExportXML
        ' With conversion off the PAC file is exported as it stands.
        f.chkPAC.Checked = True : f.chkConvertPAC.Checked = False : f.txtPACFile.Text = sPac
        f.chkALI.Checked = True
        Dim sXml = Path.Combine(sJobs, "OUT.xml")
        f.txtXMLFile.Text = sXml
        WhenShown(Of frmExportXMLHdrInfo)(Sub(h)
                                               ' The header dialog opens modally inside the OK
                                               ' click; units and angle formats are set before its
                                               ' OK.
                                               h.cmbUnits.Text = "Imperial" : h.cmbAngUnit.Text = "Decimal Degrees" : h.cmbDirUnit.Text = "Decimal Degrees"
                                               h.txtCreatedBy.Text = "A. Surveyor"
                                               h.cmdOK.PerformClick()
                                           End Sub)
        f.OK.PerformClick()
        Dim x = XDocument.Load(sXml)
        Dim ns As XNamespace = "http://www.landxml.org/schema/LandXML-1.1"
        ' Point names come out in file order.
        Assert.Equal({"1", "2"}, x.Descendants(ns + "CgPoint").Select(Function(p) p.Attribute("name").Value))
        ' A point's text lists its PAC values in YY, XX, ZZ order, separated by spaces.
        Assert.Equal("2000.0000 1100.0000 11.0000", x.Descendants(ns + "CgPoint").Last().Value)
        ' Alignment elements without a name attribute are skipped; exactly one named alignment,
        ' ROAD1, must remain.
        Assert.Equal("ROAD1", x.Descendants(ns + "Alignment").Single(Function(a) a.Attribute("name") IsNot Nothing).Attribute("name").Value)
        ' The created-by name entered in the header dialog is kept in the settings profile.
        Assert.Equal("A. Surveyor", getSettingsProfile(theProcessorSettings.ProfileName).XMLCreatedBy)

        ' Back in through File > Import > Import Using TransXML Schema.
        File.Delete(Path.Combine(sDir, "ROAD1.ali"))
        main.mnuFileImportFromXML.PerformClick()
        Dim g = SDMSProcessor.My.MyProject.Forms.frmImportXML
        g.txtXMLFile.Text = sXml
        Assert.Equal("(Validated)", g.XMLValDisp.Text)
        g.chkPAC.Checked = True : g.txtPACFile.Text = Path.Combine(sJobs, "IN.PAC")
        ' The directory box is given a trailing backslash.
        g.chkALI.Checked = True : g.txtALIDirectory.Text = sDir & "\"
        WhenShown(Of frmHASettings)(Sub(h) h.cmdOK.PerformClick())
        g.OK.PerformClick()
        Dim pac = File.ReadAllLines(Path.Combine(sJobs, "IN.PAC"))
        ' The points of the imported PAC list XX before YY, the reverse of the exported file's
        ' order; Skip(2) passes PN:2 and the line after it.
        Assert.Equal({"XX:1100.0000", "YY:2000.0000", "ZZ:11.0000"}, pac.SkipWhile(Function(l) l <> "PN:2").Skip(2).Take(3))
        Dim ali = File.ReadAllLines(Path.Combine(sDir, "ROAD1.ali"))
        ' In the imported .ali file the second PI's coordinates come before its radius, and the
        ' radius is written without decimals.
        Assert.Equal({"XC:1300.0000", "YC:1000.0000", "RA:100"}, ali.Skip(10).Take(3))
        ' A 90 degree turn with radius 100 has a tangent length of 100 × tan 45° = 100, so the
        ' curve starts 100 before PI 2 at (1200,1000) and ends 100 after it at (1300,1100).
        Assert.Contains("Align,Curve,1200.0000,1000.0000,1300.0000,1100.0000", File.ReadAllText(Path.Combine(sDir, "ROAD1.cka")))
    End Sub

    ' File > Export > PAC writes the points' CP: line before BG:; the chains still go out as chains.
    <Fact>
    Public Sub TransXMLExportOfAnExportedPAC()
        Dim main = StartProgram()
        ' The project has points 1 and 2 and chain 7 through them, so the exported PAC holds both
        ' points and one chain.
        Dim sJobs = NewProject(main, "XPC", {"1,1000,2000,10", "2,1100,2000,11"}, {"7:1,2"})
        Dim sPac = Path.Combine(sJobs, "XPC.pac"), sXml = Path.Combine(sJobs, "XPC.xml")
        ' The filters dialog opens modally inside the PAC export click, so its handler is
        ' registered before that click.
        WhenShown(Of frmExportFilters)(Sub(x)
                                           x.txtExportFiltersFile.Text = sPac
                                           x.cmdExportFiltersOK.PerformClick()
                                       End Sub)
        main.mnuFileExportPAC.PerformClick()
        main.mnuFileExportToXML.PerformClick()
        Dim f = SDMSProcessor.My.MyProject.Forms.frmExportXML
        f.chkPAC.Checked = True : f.chkConvertPAC.Checked = False : f.txtPACFile.Text = sPac : f.txtXMLFile.Text = sXml
        WhenShown(Of frmExportXMLHdrInfo)(Sub(h)
                                               h.cmbUnits.Text = "Imperial" : h.cmbAngUnit.Text = "Decimal Degrees" : h.cmbDirUnit.Text = "Decimal Degrees"
                                               h.cmdOK.PerformClick()
                                           End Sub)
        f.OK.PerformClick()
        Dim ns As XNamespace = "http://www.landxml.org/schema/LandXML-1.1"
        Dim chain = XDocument.Load(sXml).Descendants(ns + "Alignments").Descendants(ns + "Alignment").Single()
        ' The chain's point list comes out separated by spaces, "1 2".
        Assert.Equal({"7", "1 2"}, {chain.Attribute("name").Value, chain.Descendants(ns + "Chain").Single().Value.Trim()})
    End Sub

    ' A PAC whose BG: sits in a point followed by another point, whose points' CP: line has a BG: too, and
    ' that ends on its chain with no CP: line after it.
    <Fact>
    Public Sub TransXMLExportOfAPACWithBGInAPointAndNoClosingCP()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "XBG")
        Dim sPac = Path.Combine(sJobs, "XBG.pac"), sXml = Path.Combine(sJobs, "XBG.xml")
        ' Two BG: lines appear, one inside point 1 and one after point 2's CP: line, and the chain
        ' closes with EG: and no CP: after it.
        File.WriteAllLines(sPac, {"AC:PD", "PN:1", "YY:2000.0000", "XX:1000.0000", "ZZ:10.0000", "BG:BEGIN CHAIN LIST",
                                  "AC:PD", "PN:2", "YY:2000.0000", "XX:1100.0000", "ZZ:11.0000", "CP:12/14/2026 10:00:00", "BG:BEGIN CHAIN LIST", "AC:CH", "FG:7", "PL:1-2", "EG:END CHAIN LIST"})
        main.mnuFileExportToXML.PerformClick()
        Dim f = SDMSProcessor.My.MyProject.Forms.frmExportXML
        f.chkPAC.Checked = True : f.chkConvertPAC.Checked = False : f.txtPACFile.Text = sPac : f.txtXMLFile.Text = sXml
        WhenShown(Of frmExportXMLHdrInfo)(Sub(h)
                                               h.cmbUnits.Text = "Imperial" : h.cmbAngUnit.Text = "Decimal Degrees" : h.cmbDirUnit.Text = "Decimal Degrees"
                                               h.cmdOK.PerformClick()
                                           End Sub)
        f.OK.PerformClick()
        Dim ns As XNamespace = "http://www.landxml.org/schema/LandXML-1.1"
        Dim x = XDocument.Load(sXml)
        ' Two BG: lines still give only one Alignments element.
        Assert.Equal(1, x.Descendants(ns + "Alignments").Count())
        Dim chain = x.Descendants(ns + "Alignment").Single()
        Assert.Equal({"7", "1 2"}, {chain.Attribute("name").Value, chain.Descendants(ns + "Chain").Single().Value.Trim()})
    End Sub

    ' OBS2EDI_Convert is the program's own code: each field of the .EDI is checked against the .OBS columns.
    <Fact>
    Public Sub ExportEDIFieldByField()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "EDI")
        File.WriteAllLines(Path.Combine(sJobs, "EDI", "EDI.OBS"), {"H 00 TEST", "R 99 PR:ROUTE1 TK:COM",
            Rec("S 00", 6, "100", 32, "H", 37, "CTL"), Rec("S 01", 6, "10:15:00", 15, "01/02/26", 24, "1.550"),
            Rec("O 00", 6, "101", 32, "M", 37, "CURB"), Rec("O 99", 6, "NEAR DITCH"),
            Rec("O 01", 6, "10:16:00", 15, "1.800", 24, "0.250", 31, "L", 33, " 1", 36, "D", 38, "123", 42, "04", 45, "05.6", 50, " 90", 54, "10", 57, "20.0", 62, "  150.123", 72, "S"),
            Rec("F 00", 6, "C1", 37, "EDGE"), Rec("F 01", 6, "100,101"), Rec("F 99", 6, "FIGURE NUMBER 12")})
        Dim sOut = Path.Combine(sJobs, "OUT.EDI")
        Dim edi = ExportEDI(main, sOut)
        ' The first two lines are fixed; the next line starts with VR: and is checked only by its
        ' start.
        Assert.Equal({"AC:PR", "CM:THIS FILE WAS GENERATED FROM AN EFBP OBSERVATION FILE"}, edi.Take(2))
        Assert.StartsWith("VR:", edi(2))
        ' Angles are packed as degrees.minutesseconds with the seconds rounded: 123, 04, 05.6
        ' gives HZ:123.0406 and 90, 10, 20.0 gives VT:90.1020. The L in column 31 makes the 0.250
        ' offset RO:-0.25, trailing zeros go (1.550 gives IH:1.55), and "FIGURE NUMBER 12" becomes
        ' FG:12.
        Assert.Equal({"PR:ROUTE1", "TK:COM",
                      "AC:OS", "PN:100", "IH:1.55", "GM:H", "FE:CTL", "TM:10:15:00", "DT:01/02/26",
                      "AC:BS", "PN:101", "HZ:123.0406", "VT:90.1020", "DS:150.123", "RO:-0.25", "SH:1.8", "GM:M", "FE:CURB", "NEAR DITCH", "TM:10:16:00",
                      "AC:CH", "FE:EDGE", "FG:12", "PL:100,101"}, edi.Skip(3))
        Assert.Equal("SDMS Edited Project File (.EDI) '" & sOut & "' created.", Messages.Last())
    End Sub

    ' Each setup gets its own observations only: 200 is followed by a chain, 300 and 500 have none.
    <Fact>
    Public Sub ExportEDIKeepsObservationsUnderTheirSetup()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "EDS")
        ' The same observation record is reused under several setups; each copy must come out only
        ' under the setup before it.
        Dim sObs = Rec("O 01", 6, "10:16:00", 15, "1.800", 33, " 1", 36, "D", 38, "123", 42, "04", 45, "05.6", 50, " 90", 54, "10", 57, "20.0", 62, "  150.123", 72, "S")
        File.WriteAllLines(Path.Combine(sJobs, "EDS", "EDS.OBS"), {"H 00 TEST", Rec("S 00", 6, "100"), Rec("O 00", 6, "101"), sObs,
            Rec("S 00", 6, "200"), Rec("O 00", 6, "201"), sObs, Rec("F 00", 6, "C1"), Rec("F 01", 6, "100,101"), Rec("F 99", 6, "FIGURE NUMBER 12"),
            Rec("S 00", 6, "300"), Rec("S 00", 6, "400"), Rec("O 00", 6, "401"), sObs, Rec("S 00", 6, "500")})
        ' No setup repeats the point of an earlier one, and 300 and 500 stay bare, so the PN lines
        ' follow the file order exactly.
        Assert.Equal({"PN:100", "PN:101", "PN:200", "PN:201", "PN:300", "PN:400", "PN:401", "PN:500"}, ExportEDI(main, Path.Combine(sJobs, "EDS.EDI")).Where(Function(l) l.StartsWith("PN:")))
    End Sub

    ' A chain comment with OFFSET is checked against the offset chains, which the first conversion
    ' since the program started has none of yet.
    <Fact>
    Public Sub ExportEDIOffsetCommentOnFirstConversion()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "EDO")
        File.WriteAllLines(Path.Combine(sJobs, "EDO", "EDO.OBS"), {"H 00 TEST", Rec("S 00", 6, "100"),
            Rec("F 00", 6, "C1"), Rec("F 01", 6, "100,101"), Rec("F 99", 6, "CURB OFFSET 2"), Rec("F 99", 6, "FIGURE NUMBER 12")})
        ' The conversion's lists as the program starts them.
        Dim m = GetType(View).Assembly.GetType("SDMSProcessor.modOBS2EDI")
        ' Every non-public static field of the module is set to Nothing before the initializer
        ' runs again.
        For Each fld In m.GetFields(BindingFlags.NonPublic Or BindingFlags.Static) : fld.SetValue(Nothing, Nothing) : Next
        ' Running the type initializer again gives the fields the values they get when the program
        ' starts; ?. skips this when the module has no initializer.
        m.TypeInitializer?.Invoke(Nothing, Nothing)
        ' The chain comment with OFFSET is kept as its own line right after AC:CH, before FG:12
        ' and the point list.
        Assert.Equal({"AC:CH", "CURB OFFSET 2", "FG:12", "PL:100,101"}, ExportEDI(main, Path.Combine(sJobs, "EDO.EDI")).Skip(7))
    End Sub

    ' CAL and the hidden Points File items (NEZ, NEZ with FE/PD) go through frmExport to SDMSOUT, TONEZ
    ' and TONEZD; DXF writes DXFEFBP.job for DXFEFBP. The stand-ins write empty result files.
    <Fact>
    Public Sub ExportCALNEZAndDXFThroughTheirPrograms()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "CAL")
        Dim sDir = Path.Combine(sJobs, "CAL")
        Dim f = SDMSProcessor.My.MyProject.Forms.frmExport
        ' Each menu item opens the same frmExport; the item's name is used as the output file's
        ' name so each run's file can be checked.
        For Each item In {main.mnuFileExportCAL, main.mnuFileExportPoints, main.mnuFileExportNEZ}
            item.PerformClick()
            f.txtFiletoCreateorUpdate.Text = Path.Combine(sJobs, item.Name & ".out")
            f.cmdExportOK.PerformClick()
            Assert.True(File.Exists(Path.Combine(sJobs, item.Name & ".out")))
        Next
        ' Neither CAL.cal nor TRANS.JOB is left in the project folder after the three exports.
        Assert.False(File.Exists(Path.Combine(sDir, "CAL.cal")) Or File.Exists(Path.Combine(sDir, "TRANS.JOB")))
        ' One message per export.
        Assert.Equal(3, Messages.Count)
        main.mnuFileExportDXF.PerformClick()
        SDMSProcessor.My.MyProject.Forms.frmDXF.cmdDXFOK.PerformClick()
        ' With no option changed, each of the three lines of DXFEFBP.job is 0.
        Assert.Equal({"0", "0", "0"}, File.ReadAllLines(Path.Combine(sDir, "DXFEFBP.job")))
        Assert.True(File.Exists(Path.Combine(sDir, "CAL.dxf")))
    End Sub

    ' Options checked and then unchecked again in the DXF dialog are written to DXFEFBP.job as 0.
    <Fact>
    Public Sub ExportDXFWithOptionsTurnedOffAgain()
        Dim main = StartProgram()
        Dim sDir = Path.Combine(NewProject(main, "DXO"), "DXO")
        main.mnuFileExportDXF.PerformClick()
        Dim f = SDMSProcessor.My.MyProject.Forms.frmDXF
        For Each chk In {f.chkDXF, f.chkStationHgt, f.chkCircleSymbols}
            ' Each box is checked and then unchecked, so its change handlers run twice; the job
            ' file must show only the final unchecked state.
            chk.CheckState = CheckState.Checked : chk.CheckState = CheckState.Unchecked
        Next
        f.cmdDXFOK.PerformClick()
        Assert.Equal({"0", "0", "0"}, File.ReadAllLines(Path.Combine(sDir, "DXFEFBP.job")))
    End Sub

    ' EXPORT_WRITE_File is the program's own code. A filter row dropping point 2 is applied to all three.
    <Fact>
    Public Sub ExportCTLPACAndDelimitedWithAFilter()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "EXF", {"1,1000,2000,10", "2,1100,2000,11", "3,1100,2100,12"}, {"7:1,2,3"})
        ' The CCC file adds point 9, which is not in the project, while repeating point 1; the CTL
        ' export must take 9 from it.
        File.WriteAllLines(Path.Combine(sJobs, "EXF", "EXF.CCC"), {"G 01 1", "G 02 1000.000      2000.000      10.000", "G 01 9", "G 02 5000.000      6000.000      70.000"})
        ' The filter row is added only in the first dialog; the later two exports reuse it from
        ' the settings database.
        Dim bFirst = True
        For Each item In {main.mnuFileExportCTL, main.mnuFileExportPAC, main.mnuFileExportDelimited}
            ' sOut is declared inside the loop, so each handler captures its own output path.
            Dim sOut = Path.Combine(sJobs, item.Name)
            WhenShown(Of frmExportFilters)(Sub(x)
                                               x.txtExportFiltersFile.Text = sOut
                                               If bFirst Then
                                                   x.cmdExportFiltersAdd.PerformClick()
                                                   Dim r = x.grdExportFilters.Rows(0)
                                                   r.Cells("TypeColumn").Value = "Point" : r.Cells("TagColumn").Value = "PN" : r.Cells("OperatorColumn").Value = "="
                                                   r.Cells("ResponseColumn").Value = "2" : r.Cells("ApplyColumn").Value = True
                                               End If
                                               x.cmdExportFiltersOK.PerformClick()
                                           End Sub)
            item.PerformClick()
            bFirst = False
        Next
        ' The filter row stays in the settings database until it is removed again.
        WhenShown(Of frmExportFilters)(Sub(x)
                                           x.grdExportFilters.CurrentCell = x.grdExportFilters.Rows(x.grdExportFilters.Rows.Count - 1).Cells(1)
                                           x.cmdExportFiltersRemove.PerformClick()
                                           x.cmdExportFiltersCancel.PerformClick()
                                       End Sub)
        main.mnuFileExportCTL.PerformClick()
        ' After the cancelled export the main window must be enabled again.
        Assert.True(main.Enabled)
        Dim ctl = File.ReadAllLines(Path.Combine(sJobs, "mnuFileExportCTL.ctl"))
        Assert.Contains("CM:POINT FILTER 'PN:=2' NOT WRITTEN TO FILE", ctl)
        ' Point 2 is filtered out; point 9 from the CCC file is written after 1 and 3.
        Assert.Equal({"PN:1", "PN:3", "PN:9"}, ctl.Where(Function(l) l.StartsWith("PN:")))
        ' Control points are written YC, XC, ZC with four decimals, followed by an SX line.
        Assert.Equal({"YC:6000.0000", "XC:5000.0000", "ZC:70.0000", "SX:0.0010"}, ctl.SkipWhile(Function(l) l <> "PN:9").Skip(1).Take(4))
        Dim pac = File.ReadAllLines(Path.Combine(sJobs, "mnuFileExportPAC.pac"))
        Assert.Equal({"PR:EXF", "TK:COM", "AC:PR"}, pac.Take(3))
        Assert.Equal({"PN:1", "PN:3"}, pac.Where(Function(l) l.StartsWith("PN:")))
        ' The filter drops the point but not its place in the chain: the chain still lists 1,2,3.
        Assert.Equal({"FG:7", "PL:1,2,3"}, pac.SkipWhile(Function(l) l <> "AC:CH").Skip(2).Take(2))
        ' Each delimited line ends with two empty fields.
        Assert.Equal({"1,1000.0000,2000.0000,10.0000,,", "3,1100.0000,2100.0000,12.0000,,"}, File.ReadAllLines(Path.Combine(sJobs, "mnuFileExportDelimited")))
    End Sub

    ' The delimited settings are kept in the user's own hive, which a standard user may write (the
    ' machine's he may not, and the export stopped there), and the export reads them back from it.
    <Fact>
    Public Sub DelimitedExportKeepsItsSettingsForTheUser()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "DLU")
        Dim sOut = Path.Combine(sJobs, "DLU.txt")
        WhenShown(Of frmExportFilters)(Sub(x)
                                           x.txtExportFiltersFile.Text = sOut
                                           x.txtExportFiltersDelimiter.Text = ";"
                                           x.cmdExportFiltersOK.PerformClick()
                                       End Sub)
        Try
            main.mnuFileExportDelimited.PerformClick()
            Assert.Equal({"1;1000.0000;2000.0000;10.0000;;"}, File.ReadAllLines(sOut))
            ' The delimiter is stored under the current user's key, from which the export reads it
            ' back.
            Assert.Equal(";", Registry.CurrentUser.OpenSubKey("Software\SDMS Processor\Export Delimited").GetValue("Delimiter"))
        Finally
            ' The next delimited export starts from the defaults again.
            Registry.CurrentUser.DeleteSubKeyTree("Software\SDMS Processor\Export Delimited", False)
        End Try
    End Sub

    ' A Tag filter that erases a point's first optional tag leaves no empty line in the PAC file.
    <Fact>
    Public Sub ExportPACWithATagFilterOnTheFirstOptionalTag()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "TGF")
        ' Point 1 carries HG:1 as its first optional tag and XT:2 after it, the case where a
        ' removed line would otherwise leave a gap.
        File.WriteAllLines(Path.Combine(sJobs, "TGF", "TGF.XYZ"), {Rec("G 01", 6, "1"), Rec("G 02", 6, "1000.000", 19, "2000.000", 33, "10.000"), Rec("G 99", 6, "HG:1"), Rec("G 99", 6, "XT:2")})
        Dim sOut = Path.Combine(sJobs, "TGF.pac")
        WhenShown(Of frmExportFilters)(Sub(x)
                                           x.txtExportFiltersFile.Text = sOut
                                           x.cmdExportFiltersAdd.PerformClick()
                                           Dim r = x.grdExportFilters.Rows(x.grdExportFilters.Rows.Count - 1)
                                           r.Cells("TypeColumn").Value = "Tag" : r.Cells("TagColumn").Value = "HG" : r.Cells("OperatorColumn").Value = "="
                                           r.Cells("ResponseColumn").Value = "1" : r.Cells("ApplyColumn").Value = True
                                           x.cmdExportFiltersOK.PerformClick()
                                       End Sub)
        main.mnuFileExportPAC.PerformClick()
        ' The tag filter is removed again, so later exports in the process do not apply it.
        WhenShown(Of frmExportFilters)(Sub(x)
                                           x.grdExportFilters.CurrentCell = x.grdExportFilters.Rows(x.grdExportFilters.Rows.Count - 1).Cells(1)
                                           x.cmdExportFiltersRemove.PerformClick()
                                           x.cmdExportFiltersCancel.PerformClick()
                                       End Sub)
        main.mnuFileExportPAC.PerformClick()
        Dim pac = File.ReadAllLines(sOut)
        ' After ZZ come "GM: " and XT:2 with no empty line between them, the HG line having been
        ' dropped.
        Assert.Equal({"ZZ:10.0000", "GM: ", "XT:2"}, pac.SkipWhile(Function(l) l <> "PN:1").Skip(3).Take(3))
    End Sub

    ' The tag chosen in the Select Tag dialog fills the filter row, and the filters window is usable again.
    <Fact>
    Public Sub ExportFiltersUsableAfterChoosingATag()
        Dim main = StartProgram()
        NewProject(main, "TAG")
        Dim sTag As String = Nothing, bUsable As Boolean
        WhenShown(Of frmExportFilters)(Sub(x)
                                           x.cmdExportFiltersAdd.PerformClick()
                                           Dim r = x.grdExportFilters.Rows(x.grdExportFilters.Rows.Count - 1)
                                           r.Cells("TypeColumn").Value = "Point"
                                           ' The Select Tag dialog opens modally from the cell
                                           ' click, so its handler is registered before the click
                                           ' is raised.
                                           WhenShown(Of frmSelectSDMSTags)(Sub(t)
                                                                               t.grdSelSDMSTags.Rows(0).Selected = True
                                                                               t.cmdSelSDMSTagsOK.PerformClick()
                                                                           End Sub)
                                           ' A click on the Tag cell makes it the current cell, then raises CellClick.
                                           x.grdExportFilters.CurrentCell = r.Cells("TagColumn")
                                           ' OnCellClick is protected, so it is called through
                                           ' reflection; it raises CellClick for the Tag cell's
                                           ' column and row as a real click would.
                                           GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(x.grdExportFilters, New Object() {New DataGridViewCellEventArgs(r.Cells("TagColumn").ColumnIndex, r.Index)})
                                           sTag = CStr(r.Cells("TagColumn").Value) : bUsable = x.Enabled
                                           ' Ended as Cancel does: the Cancel button of a disabled window does nothing.
                                           x.DialogResult = DialogResult.Cancel
                                       End Sub)
        main.mnuFileExportCTL.PerformClick()
        Assert.False(String.IsNullOrEmpty(sTag))
        Assert.True(bUsable)
    End Sub

    ' With the filter grid sorted by tag, Remove deletes the filter of the selected row.
    <Fact>
    Public Sub ExportFiltersRemoveTheSelectedRowOfASortedGrid()
        Dim main = StartProgram()
        NewProject(main, "SRT")
        Dim sLeft() As String = Nothing
        WhenShown(Of frmExportFilters)(Sub(x)
                                           ' Mine finds this test's rows anew each time, since
                                           ' sorting and removing change row positions and other
                                           ' rows from the settings database may be in the grid.
                                           Dim Mine = Function() x.grdExportFilters.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CStr(r.Cells("ResponseColumn").Value) = "SORTED").ToList()
                                           For Each sTag In {"PN", "FE"}
                                               x.cmdExportFiltersAdd.PerformClick()
                                               Dim r = x.grdExportFilters.Rows(x.grdExportFilters.Rows.Count - 1)
                                               r.Cells("TypeColumn").Value = "Point" : r.Cells("TagColumn").Value = sTag : r.Cells("OperatorColumn").Value = "="
                                               r.Cells("ResponseColumn").Value = "SORTED" : r.Cells("ApplyColumn").Value = False
                                           Next
                                           ' After an ascending sort by tag, FE, added second,
                                           ' sits before PN, so a row's grid position no longer
                                           ' matches the order the rows were added.
                                           x.grdExportFilters.Sort(x.grdExportFilters.Columns("TagColumn"), System.ComponentModel.ListSortDirection.Ascending)
                                           x.grdExportFilters.CurrentCell = Mine().First(Function(r) CStr(r.Cells("TagColumn").Value) = "FE").Cells(1)
                                           x.cmdExportFiltersRemove.PerformClick()
                                           sLeft = Mine().Select(Function(r) CStr(r.Cells("TagColumn").Value)).ToArray()
                                           ' The other row is removed too, so the settings database keeps no row of this test.
                                           For Each r In Mine()
                                               x.grdExportFilters.CurrentCell = r.Cells(1)
                                               x.cmdExportFiltersRemove.PerformClick()
                                           Next
                                           x.cmdExportFiltersCancel.PerformClick()
                                       End Sub)
        main.mnuFileExportCTL.PerformClick()
        Assert.Equal({"PN"}, sLeft)
    End Sub

    ' Append is the program's own code; Merge joins through MERGE, whose stand-in only joins the files.
    <Fact>
    Public Sub AppendAndMergeCalculatedFiles()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "APP")
        Dim a = Path.Combine(sJobs, "A.CAL"), b = Path.Combine(sJobs, "B.CAL")
        File.WriteAllLines(a, {"PR:JOBA", "TK:COM", "AC:OS", "PN:1"})
        File.WriteAllLines(b, {"PR:JOBB", "TK:SUR", "AC:OS", "PN:2"})
        main.mnuFileAppend.PerformClick()
        ' Last picks the form the menu click just opened.
        Dim f = Application.OpenForms.OfType(Of frmMergeAppend)().Last()
        f.cmbMergeAppendType.SelectedIndex = 2
        f.lstMergeAppendFiles.Items.AddRange({a, b})
        f.txtMergeAppendOutput.Text = Path.Combine(sJobs, "APPENDED.CAL")
        f.cmdMergeAppendOK.PerformClick()
        ' The first file is copied unchanged; the second follows after an AC:PR line, with its PR
        ' and TK lines turned into CM: lines.
        Assert.Equal({"PR:JOBA", "TK:COM", "AC:OS", "PN:1", "AC:PR", "CM:PR:JOBB", "CM:TK:SUR", "AC:OS", "PN:2"}, File.ReadAllLines(f.txtMergeAppendOutput.Text))
        f.Close()
        main.mnuFileMergeCAL.PerformClick()
        f = Application.OpenForms.OfType(Of frmMergeAppend)().Last()
        ' The Merge CAL item preselects the CAL file type, so only the files and output are set.
        Assert.Equal("SDMS Calculated Files (*.CAL)", f.cmbMergeAppendType.Text)
        f.lstMergeAppendFiles.Items.AddRange({a, b})
        f.txtMergeAppendOutput.Text = Path.Combine(sJobs, "MERGED.CAL")
        f.cmdMergeAppendOK.PerformClick()
        Assert.Equal(File.ReadAllLines(a).Concat(File.ReadAllLines(b)), File.ReadAllLines(f.txtMergeAppendOutput.Text))
        ' Exactly one message from each job, Append first.
        Assert.Equal({"Append Complete.", "Merge Complete."}, Messages)
        f.Close()
    End Sub

    ' Point 1 differs by 0.02 (inside the 0.05 tolerance): a conflict the user resolves for the second
    ' file. Point 2 differs by 400: renamed R1. The distance between the copies is what is compared.
    <Fact>
    Public Sub MergeControlFilesResolvesAConflict()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "MRG")
        Dim a = Path.Combine(sJobs, "A.CTL"), b = Path.Combine(sJobs, "B.CTL"), sOut = Path.Combine(sJobs, "AB.CTL")
        File.WriteAllLines(a, {"AC:PR", "PR:A", "CM:FIRST", "AC:OS", "PN:1", "XC:1000.00", "YC:2000.00", "ZC:10.00", "AC:OS", "PN:2", "XC:1100.00", "YC:2000.00", "ZC:11.00"})
        File.WriteAllLines(b, {"AC:PR", "PR:B", "CM:SECOND", "AC:OS", "PN:1", "XC:1000.02", "YC:2000.00", "ZC:10.00", "AC:OS", "PN:2", "XC:1500.00", "YC:2000.00", "ZC:11.00"})
        Dim sConflict As String = Nothing
        WhenShown(Of frmMerge)(Sub(m)
                                   m.dgvFiles.Rows.Add(a, "", "", "X,Y,Z", True)
                                   m.dgvFiles.Rows.Add(b, "", "", "X,Y,Z", True)
                                   m.txtOutput.Text = sOut
                                   ' R1 and C1 are the names used for renamed points and chains;
                                   ' 0.05 is the horizontal and vertical tolerance.
                                   m.txtPointRename.Text = "R1" : m.txtChainRename.Text = "C1" : m.txtHorTol.Text = "0.05" : m.txtVertTol.Text = "0.05"
                                   WhenShown(Of frmMergeConflict)(Sub(c)
                                                                       sConflict = c.lblMergeConflict.Text
                                                                       ' The radio button in column 1, row 0 of the
                                                                       ' horizontal table picks the second file's position.
                                                                       CType(c.tlpMergeConflictHor.GetControlFromPosition(1, 0), RadioButton).Checked = True
                                                                       c.cmdMergeConflictOK.PerformClick()
                                                                   End Sub)
                                   m.cmdOK.PerformClick()
                               End Sub)
        main.mnuFileMergeCTL.PerformClick()
        Assert.Equal("Resolve Conflict for Point '1'", sConflict)
        Dim ctl = File.ReadAllLines(sOut)
        ' The CM lines of both headers are kept, the first file's first.
        Assert.Equal({"CM:FIRST", "CM:SECOND"}, ctl.Skip(3).Take(2))
        ' The resolved point takes B's X of 1000.02 and is marked as a user resolution.
        Assert.Equal({"PN:1", "YC:2000.0000", "XC:1000.0200", "ZC:10.0000", "CM:SOURCE - USER - MERGE CONFLICT RESOLUTION"}, ctl.SkipWhile(Function(l) l <> "PN:1").Take(5))
        ' B's point 2 lies 400 from A's, beyond the 0.05 tolerance, so it is renamed R1 rather
        ' than sent to the conflict dialog.
        Assert.Equal({"PN:R1", "YC:2000.0000", "XC:1500.0000", "ZC:11.0000", "CM:SOURCE - B.CTL - AUTO RENAME FROM 2"}, ctl.SkipWhile(Function(l) l <> "PN:R1").Take(5))
        Assert.Equal("Merge Complete.", Messages.Single())
    End Sub

    ' Description lines kept from both copies of a conflicting point each come out as one PD: line.
    <Fact>
    Public Sub MergeConflictKeepsDescriptionLinesOfBothFiles()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "MPD")
        Dim a = Path.Combine(sJobs, "A.CTL"), b = Path.Combine(sJobs, "B.CTL"), sOut = Path.Combine(sJobs, "AB.CTL")
        File.WriteAllLines(a, {"AC:PR", "PR:A", "AC:OS", "PN:1", "XC:1000.00", "YC:2000.00", "ZC:10.00", "PD:OAK", "PD:24 IN"})
        File.WriteAllLines(b, {"AC:PR", "PR:B", "AC:OS", "PN:1", "XC:1000.02", "YC:2000.00", "ZC:10.00", "PD:ELM"})
        WhenShown(Of frmMerge)(Sub(m)
                                   m.dgvFiles.Rows.Add(a, "", "", "X,Y,Z", True)
                                   m.dgvFiles.Rows.Add(b, "", "", "X,Y,Z", True)
                                   m.txtOutput.Text = sOut
                                   m.txtPointRename.Text = "R1" : m.txtChainRename.Text = "C1" : m.txtHorTol.Text = "0.05" : m.txtVertTol.Text = "0.05"
                                   WhenShown(Of frmMergeConflict)(Sub(c)
                                                                       ' Checking the description box in column 1, row 0
                                                                       ' keeps B's PD:ELM as well as A's two lines.
                                                                       CType(c.tlpMergeConflictDesc.GetControlFromPosition(1, 0), CheckBox).Checked = True
                                                                       c.cmdMergeConflictOK.PerformClick()
                                                                   End Sub)
                                   m.cmdOK.PerformClick()
                               End Sub)
        main.mnuFileMergeCTL.PerformClick()
        ' A's two description lines come first, then B's.
        Assert.Equal({"PD:OAK", "PD:24 IN", "PD:ELM"}, File.ReadAllLines(sOut).SkipWhile(Function(l) l <> "PN:1").Skip(4).Take(3))
    End Sub

    ' Headers holding only PR: lines (which the merge drops) left nothing to combine, and the merge threw.
    ' A figure code used by both files for different points is renamed.
    <Fact>
    Public Sub MergePointsAndChainsFilesWithoutHeaderLines()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "MPC")
        Dim a = Path.Combine(sJobs, "A.PAC"), b = Path.Combine(sJobs, "B.PAC"), sOut = Path.Combine(sJobs, "AB.PAC")
        File.WriteAllLines(a, {"PR:A", "AC:PR", "AC:PD", "PN:1", "YY:2000.0", "XX:1000.0", "ZZ:10.0", "AC:PD", "PN:2", "YY:2000.0", "XX:1100.0", "ZZ:11.0", "BG:BEGIN CHAIN LIST", "AC:CH", "FE:EDGE", "FG:7", "PL:1,2", "EG:END CHAIN LIST"})
        File.WriteAllLines(b, {"PR:B", "AC:PR", "AC:PD", "PN:3", "YY:2100.0", "XX:1100.0", "ZZ:12.0", "BG:BEGIN CHAIN LIST", "AC:CH", "FE:EDGE", "FG:7", "PL:2,3", "EG:END CHAIN LIST"})
        WhenShown(Of frmMerge)(Sub(m)
                                   m.dgvFiles.Rows.Add(a, "", "", "X,Y,Z", True)
                                   m.dgvFiles.Rows.Add(b, "", "", "X,Y,Z", True)
                                   m.txtOutput.Text = sOut
                                   ' B's chain 7 clashes with A's chain 7 through other points, so
                                   ' it is renamed to 100 as given here.
                                   m.txtPointRename.Text = "R1" : m.txtChainRename.Text = "100"
                                   m.cmdOK.PerformClick()
                               End Sub)
        main.mnuFileMergePAC.PerformClick()
        Dim pac = File.ReadAllLines(sOut)
        ' The point numbers do not clash, so no point is renamed.
        Assert.Equal({"PN:1", "PN:2", "PN:3"}, pac.Where(Function(l) l.StartsWith("PN:")))
        ' Each chain ends with a CM line naming its source file, and the renamed chain also
        ' records its old figure code.
        Assert.Equal({"FG:7", "PL:1,2", "CM:SOURCE - A.PAC", "AC:CH", "FE:EDGE", "FG:100", "PL:2,3", "CM:SOURCE - B.PAC - FIGURE CODE CHANGED FROM 7"},
                     pac.SkipWhile(Function(l) l <> "FG:7").Take(8))
    End Sub

    ' File > Verify runs PREWASH (its stand-in lists the file itself as wash.out) and shows wash.out;
    ' Edit opens the translation/filter file in the text editor. An empty name is refused first.
    <Fact>
    Public Sub VerifyShowsWashReportAndEditsConfig()
        Dim main = StartProgram()
        Dim sJobs = NewProject(main, "VER")
        Dim sDir = Path.Combine(sJobs, "VER")
        File.WriteAllLines(Path.Combine(sDir, "VER.EDI"), {"AC:PR", "PR:VER"})
        Dim sTrn = Path.Combine(sJobs, "WASH.TRN")
        File.WriteAllLines(sTrn, {"FE:CURB=CB"})
        main.mnuFilePrewash.PerformClick()
        Dim f = SDMSProcessor.My.MyProject.Forms.frmPrewash
        ' The input box is filled with the job's own .EDI file when the form opens.
        Dim sInput = f.txtPrewashInput.Text
        Assert.EndsWith("VER.EDI", sInput)
        f.txtPrewashInput.Text = ""
        ' An empty name gives the message and runs nothing, so the form stays open for the second
        ' try.
        f.cmdPrewashOK.PerformClick()
        Assert.Equal("Please enter a valid file name to verify.", Messages.Single())
        f.txtPrewashInput.Text = sInput
        f.txtPrewashConfig.Text = sTrn
        f.cmdPrewashOK.PerformClick()
        ' The checked file's text, wash.out here, is opened in an editor.
        Assert.Equal({"AC:PR", "PR:VER"}, EditorTexts().Single().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        ' Edit opens the translation/filter file itself; EditorTexts closes it again.
        f.cmdPrewashConfigEdit.PerformClick()
        Assert.Equal("FE:CURB=CB", EditorTexts().Single().Trim())
        f.Close()
    End Sub

End Class
