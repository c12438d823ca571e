' Lets the user browse and read the files of the current job folder, gsJobPath, whose names start
' with gsTempJob. On load, ShowFiles fills the tree by testing a fixed list of extensions and by
' walking a few wildcard patterns. The Backup menu adds a tree of the numbered backup sets counted
' in TEMP.BAK, and unchecking it rebuilds the current-file tree. Clicking a file node reads the
' whole file into the rich text box, and Header puts a title above it that is chosen from the
' extension. For files under SDMS or Alignment groups, the List and Report menus can then
' redisplay the file through strFileName, which the click sets first. Each file node's key is its
' bare file name, so every path is gsJobPath plus that key, and group nodes are told apart by an
' empty Name.
Imports ADODB
Imports System.IO
Imports VB = Microsoft.VisualBasic
Friend Class frmViewFiles
	Inherits System.Windows.Forms.Form
	
	Dim searchstring As String
	Dim position As Short
	
	''' <summary>
	''' Bare file name of the last clicked file node. Header reads its extension, so it must be set
	''' before Header runs.
	''' </summary>
	Dim currentfile As String
    ''' <summary>
    ''' These arrays are declared by upper bound, so they hold 4, 11, 11 and 2 entries. They are
    ''' filled at the start of ShowFiles and of the Backup handler, and the loops in both methods
    ''' index them up to those bounds.
    ''' </summary>
    Dim reportext(3) As String
    Dim sdmsext(10) As String
    Dim efbpext(10) As String
    Dim otherext(1) As String
	
    ''' <summary>
    ''' Full path of the last clicked file, made from gsJobPath plus its node key. The List and
    ''' Report views read the file from here.
    ''' </summary>
    Dim strFileName As String
    Dim theSDMSFile As String
    Private Structure SDMSData
        Dim Tag As String
        Dim Response As String
    End Structure
    ''' <summary>
    ''' Adds five top-level groups in a fixed order. Each file node is added with its file name as
    ''' both key and text, and the click handler later joins that key to gsJobPath to open the file.
    ''' Group nodes get only text, so their Name stays empty. The tree is not cleared here, so a
    ''' caller that rebuilds it must clear it first, as the Backup toggle does.
    ''' </summary>
    Private Sub ShowFiles()

        Dim nodefile As TreeNode
        Dim nodeEFBP As TreeNode
        Dim nodeSDMS As TreeNode
        Dim nodeOther As TreeNode
        Dim nodeAlign As TreeNode
        Dim first As Integer
        Dim FileName As String
        'reports
        reportext(0) = ".GEN"
        reportext(1) = ".SUM"
        reportext(2) = ".1D"
        reportext(3) = ".2D"

        sdmsext(0) = ".PRJ"
        sdmsext(1) = ".EDI"
        sdmsext(2) = ".CAL"
        sdmsext(3) = ".CTL"
        sdmsext(4) = ".PRJ.ORG"
        sdmsext(5) = ".EDI.ORG"
        sdmsext(6) = ".CAL.ORG"
        sdmsext(7) = ".CTL.ORG"
        sdmsext(8) = ".ALI"
        sdmsext(9) = ".PAC"
        sdmsext(10) = ".PAC.ORG"

        efbpext(0) = ".2SD"
        efbpext(1) = ".CCC"
        efbpext(2) = ".COR"
        efbpext(3) = ".GEO"
        efbpext(4) = ".LSA"
        efbpext(5) = ".OBS"
        efbpext(6) = ".RED"
        efbpext(7) = ".SOE"
        efbpext(8) = ".XYZ"
        efbpext(9) = ".CHK"
        efbpext(10) = ".CHL"

        otherext(0) = ".DXF"
        otherext(1) = ".NEZ"

        nodefile = trvFiles.Nodes.Add("Reports")
        For first = 0 To 3
            ' Dir returns the matching name or an empty string, so a non-empty result means the
            ' job file with this extension exists.
            If Dir(gsJobPath & gsTempJob & reportext(first), FileAttribute.Normal) <> "" Then
                nodeEFBP = nodefile.Nodes.Add(gsTempJob & reportext(first), gsTempJob & reportext(first))
                nodeEFBP.ImageIndex = 2
                nodeEFBP.SelectedImageIndex = 2
            End If
        Next
        ' Dir with a pattern starts a new enumeration, and each Dir() with no argument returns the
        ' next match, ending with an empty string. Another Dir call with a path inside this loop
        ' would restart the enumeration.
        FileName = Dir(gsJobPath & "*.HAR")
        Do Until FileName = ""
            nodeEFBP = nodefile.Nodes.Add(FileName, FileName)
            nodeEFBP.ImageIndex = 2
            nodeEFBP.SelectedImageIndex = 2
            FileName = Dir()
        Loop
        FileName = Dir(gsJobPath & "*.RPT")
        Do Until FileName = ""
            nodeEFBP = nodefile.Nodes.Add(FileName, FileName)
            nodeEFBP.ImageIndex = 2
            nodeEFBP.SelectedImageIndex = 2
            FileName = Dir()
        Loop

        'sdms files
        nodefile = trvFiles.Nodes.Add("SDMS Files")
        For first = 0 To 10
            If Dir(gsJobPath & gsTempJob & sdmsext(first), FileAttribute.Normal) <> "" Then
                nodeSDMS = nodefile.Nodes.Add(gsTempJob & sdmsext(first), gsTempJob & sdmsext(first))
                nodeSDMS.ImageIndex = 2
                nodeSDMS.SelectedImageIndex = 2
            End If
        Next
        'efbp
        nodefile = trvFiles.Nodes.Add("EFBP Files")
        For first = 0 To 10
            If Dir(gsJobPath & gsTempJob & efbpext(first), FileAttribute.Normal) <> "" Then
                nodeEFBP = nodefile.Nodes.Add(gsTempJob & efbpext(first), gsTempJob & efbpext(first))
                nodeEFBP.ImageIndex = 2
                nodeEFBP.SelectedImageIndex = 2
            End If
        Next

        'alignments
        nodeAlign = trvFiles.Nodes.Add("Alignment Files")
        'ALL*.SOE
        FileName = Dir(gsJobPath & "*.SOE")
        Do Until FileName = ""
            ' The job's own .SOE file is already listed under EFBP Files, so it is skipped here.
            ' The case-insensitive test matches both job.soe and JOB.SOE.
            If UCase(FileName) <> UCase(gsTempJob & ".SOE") Then
                nodefile = nodeAlign.Nodes.Add(FileName, FileName)
                nodefile.ImageIndex = 2
                nodefile.SelectedImageIndex = 2
            End If
            FileName = Dir()
        Loop
        ' ALL*.ali (alignments are written in lower case; the wildcard counts the case on Linux)
        FileName = Dir(gsJobPath & "*.ali")
        Do Until FileName = ""
            ' The job's own .ALI file is already listed under SDMS Files, so it is skipped here,
            ' again ignoring case.
            If UCase(FileName) <> UCase(gsTempJob & ".ALI") Then
                nodefile = nodeAlign.Nodes.Add(FileName, FileName)
                nodefile.ImageIndex = 2
                nodefile.SelectedImageIndex = 2
            End If
            FileName = Dir()
        Loop

        'other
        nodeOther = trvFiles.Nodes.Add("Other Files")
        For first = 0 To 1
            If Dir(gsJobPath & gsTempJob & otherext(first), FileAttribute.Normal) <> "" Then
                nodeSDMS = nodeOther.Nodes.Add(gsTempJob & otherext(first), gsTempJob & otherext(first))
                nodeSDMS.ImageIndex = 2
                nodeSDMS.SelectedImageIndex = 2
            End If
        Next

    End Sub
	
	''' <summary>
	''' Puts a title block above whatever rtbFiles already holds: program version, full path, a line
	''' naming the file type, then a blank line. Callers therefore load or clear the box first and
	''' call this afterwards. The type comes from the extension of currentfile. An extension that
	''' matches no case leaves the text unchanged.
	''' </summary>
	Private Sub Header()
        Dim DP As Integer
        Dim Ext As String

        DP = InStrRev(currentfile, ".")
        Ext = UCase(RTrim(Mid(currentfile, DP + 1, 3)))
        ' A numeric extension marks a backup copy, so the type is taken from the three characters
        ' before the last dot. For example, "JOB.GEN.3" gives Ext "3", and Mid from position 5
        ' then gives "GEN". The D test keeps the report extensions 1D and 2D, which begin with a
        ' digit, out of this branch.
        If Val(Ext) >= 1 And InStr(1, Ext, "D") = 0 Then
            DP = InStrRev(currentfile, ".")
            Ext = Mid(currentfile, DP - 3, 3)
            ' For a two-letter type, the three characters include the dot. For example, "JOB.1D.2"
            ' gives ".1D", which is cut to "1D".
            If InStr(1, Ext, ".") Then Ext = Mid(Ext, 2, 2)
        End If

        Select Case Ext
            Case "GEN"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Abstracting & Preliminary Coordinate Generation Report (Preliminary Analysis)" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "SUM"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Adjustment Error Summary Report" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "1D"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Vertical Least Squares Report (Vertical Adjustment)" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "2D"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Horizontal Least Squares Report (Horizontal Adjustment)" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "PRJ"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "SDMS Project File" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "EDI"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "SDMS Edited Project File" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "CAL"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "SDMS Calculated File" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "CTL"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "SDMS Control File" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "ALI"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "SDMS Alignment File" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "2SD"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Redundant Abstracted 2D Survey Data Error Estimates" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "CCC"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "EFBP Control File" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "COR"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Final Redundant Coordinates, Scale Factors, Convergence Angles" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "GEO"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Final Redundant Latitude & Longitude" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "LSA"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Redundant Abstracted 2D Survey Data" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "OBS"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "EFBP Survey Measurments" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "RED"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Graphics File of Redundant Data" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "SOE"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Final Station, Offset, Elevation, Attribute File" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "XYZ"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Final Coordinate & Point Attribute File" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "CHK"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Computed Closures" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "CHL"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Computed Vertical Closures" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "DXF"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "Drawing Exchange File" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "NEZ"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "ASCII Points File" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "PAC"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "SDMS Points and Chains File" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "ORG"
                ' All .ORG copies share one extension, so the type is read from the last seven
                ' characters; "JOB.PRJ.ORG" gives "PRJ.ORG". Other .ORG files, such as .PAC.ORG,
                ' get no title.
                Ext = VB.Right(currentfile, 7)
                Select Case Ext
                    Case "PRJ.ORG"
                        rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "SDMS Project File" & vbCrLf & vbCrLf & rtbFiles.Text
                    Case "CTL.ORG"
                        rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "SDMS Control File" & vbCrLf & vbCrLf & rtbFiles.Text
                    Case "EDI.ORG"
                        rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "SDMS Edited Project File" & vbCrLf & vbCrLf & rtbFiles.Text
                    Case "CAL.ORG"
                        rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "SDMS Calculated File" & vbCrLf & vbCrLf & rtbFiles.Text
                End Select
            Case "HAR"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "SDMS Horizontal Alignment Report" & vbCrLf & vbCrLf & rtbFiles.Text
            Case "RPT"
                rtbFiles.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & currentfile & vbCrLf & "SDMS Coordinate Geometry / Alignment Computation Report" & vbCrLf & vbCrLf & rtbFiles.Text
        End Select
    End Sub
	
	Private Sub frmViewFiles_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call ShowFiles()
		' List and Report stay disabled until a file under an SDMS Files or Alignment Files group
		' is clicked.
		mnuAllFilesViewList.Enabled = False
		mnuAllFilesViewReport.Enabled = False
        ' Changing the height by one pixel raises Resize, which lays out the tree and text box
        ' before the form is first shown.
        Me.SetBounds(Me.Left, Me.Top, Me.Width, Me.Height + 1)
    End Sub
	
	Private Sub frmViewFiles_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		' Layout is skipped while the window is minimized, so the controls keep their last sizes
		' until it is restored.
		If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
			' The tree takes a fifth of the client width and the text box takes the rest. With a
			' client width of 1000, the tree is 200 wide at x 4, and the text box starts at 206
			' with a width of 788. Both sit just below the menu bar and fill the remaining height.
			trvFiles.SetBounds(4, MainMenu1.Height + 1, CInt(Me.ClientRectangle.Width - 0.8 * Me.ClientRectangle.Width), Me.ClientRectangle.Height - MainMenu1.Height)
			rtbFiles.SetBounds(trvFiles.Width + 6, MainMenu1.Height + 1, Me.ClientRectangle.Width - trvFiles.Width - 12, Me.ClientRectangle.Height - MainMenu1.Height)
		End If
	End Sub
	
	Private Sub frmViewFiles_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Runs on every close, including the one from the Exit menu, which calls Close.
		My.Forms.View.mnuToolsFiles.Enabled = True

    End Sub

    Public Sub mnuAllFilesEditFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAllFilesEditFind.Click
        FRRT_ShowFind(rtbFiles)
    End Sub

    Public Sub mnuAllFilesFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAllFilesFileExit.Click
        Close()
    End Sub

    Public Sub mnuAllFilesFilePrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAllFilesFilePrint.Click
        ' Prints the text box as it stands, so the title block and the current List or Report view
        ' are what get printed.
        objPrinter.Print(rtbFiles, 5, 5, 5, 5)
    End Sub

    Public Sub mnuAllFilesFilePrintSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAllFilesFilePrintSetup.Click
        objPrinter.ShowPrinterDialog()
    End Sub

    ''' <summary>
    ''' Toggles between the current job files and the numbered backup sets, with the menu check
    ''' showing which is active. Turning it off clears the tree and text and rebuilds the
    ''' current-file tree. Turning it on needs TEMP.BAK in the job folder. For each set n, it adds a
    ''' "Backup #n" node with Reports, SDMS Files, EFBP Files and Other Files groups. These hold the
    ''' files whose job name, extension, "." and n exists. Backup file nodes get no image index, and
    ''' there is no Alignment Files group.
    ''' </summary>
    Public Sub mnuAllFilesViewBackup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAllFilesViewBackup.Click

        Dim nodefile As TreeNode
        Dim nodeEFBP As TreeNode
        Dim nodeSDMS As TreeNode
        Dim nodeAlign As TreeNode
        Dim nodeOther As TreeNode
        Dim nodeChild As TreeNode
        Dim first As Integer
        Dim second As Integer
        Dim backupCount As Short
        ' These tables match those in ShowFiles, and the loops below use the same upper bounds.
        reportext(0) = ".GEN"
        reportext(1) = ".SUM"
        reportext(2) = ".1D"
        reportext(3) = ".2D"

        sdmsext(0) = ".PRJ"
        sdmsext(1) = ".EDI"
        sdmsext(2) = ".CAL"
        sdmsext(3) = ".CTL"
        sdmsext(4) = ".PRJ.ORG"
        sdmsext(5) = ".EDI.ORG"
        sdmsext(6) = ".CAL.ORG"
        sdmsext(7) = ".CTL.ORG"
        sdmsext(8) = ".ALI"
        sdmsext(9) = ".PAC"
        sdmsext(10) = ".PAC.ORG"

        efbpext(0) = ".2SD"
        efbpext(1) = ".CCC"
        efbpext(2) = ".COR"
        efbpext(3) = ".GEO"
        efbpext(4) = ".LSA"
        efbpext(5) = ".OBS"
        efbpext(6) = ".RED"
        efbpext(7) = ".SOE"
        efbpext(8) = ".XYZ"
        efbpext(9) = ".CHK"
        efbpext(10) = ".CHL"

        otherext(0) = ".DXF"
        otherext(1) = ".NEZ"

        If mnuAllFilesViewBackup.Checked Then
            mnuAllFilesViewBackup.Checked = False
            ' Clearing first is required because ShowFiles only adds nodes.
            trvFiles.Nodes.Clear()
            rtbFiles.Text = ""
            Call ShowFiles()
        Else
            If Dir(gsJobPath & "TEMP.BAK", FileAttribute.Normal) = "" Then
                MsgBox(" No Backup Files Exist ", MsgBoxStyle.Information)
            Else
                ' The first value in TEMP.BAK is the number of backup sets. Copies are named as
                ' the current file plus "." and the set number, as "JOB.PRJ.3". File number 1 must
                ' not be open elsewhere when this runs.
                FileOpen(1, gsJobPath & "TEMP.BAK", OpenMode.Input)
                ' Input reads the first delimited value into a Short. A count of zero or less adds
                ' no sets but still leaves the menu checked below.
                Input(1, backupCount)
                FileClose(1)
                For first = 1 To backupCount
                    ' The tree is not cleared on this path, so the set nodes are added after
                    ' whatever it already holds.
                    nodefile = trvFiles.Nodes.Add("Backup #" & first)
                    ' nodeAlign is reused here to hold this set's Reports group.
                    nodeAlign = nodefile.Nodes.Add("Reports")
                    For second = 0 To 3
                        ' For example, set 3 of the .GEN report is looked up as gsTempJob plus
                        ' ".GEN.3". The node key carries the same suffix, so clicking the node
                        ' opens that copy, and Header reads the type from the text before the
                        ' suffix.
                        If Dir(gsJobPath & gsTempJob & reportext(second) & "." & first, FileAttribute.Normal) <> "" Then
                            nodeChild = nodeAlign.Nodes.Add(gsTempJob & reportext(second) & "." & first, gsTempJob & reportext(second) & "." & first)
                        End If
                    Next
                    'sdms files
                    nodeSDMS = nodefile.Nodes.Add("SDMS Files")
                    For second = 0 To 10
                        If Dir(gsJobPath & gsTempJob & sdmsext(second) & "." & first, FileAttribute.Normal) <> "" Then
                            nodeChild = nodeSDMS.Nodes.Add(gsTempJob & sdmsext(second) & "." & first, gsTempJob & sdmsext(second) & "." & first)
                        End If
                    Next
                    'efbp
                    nodeEFBP = nodefile.Nodes.Add("EFBP Files")
                    For second = 0 To 10
                        If Dir(gsJobPath & gsTempJob & efbpext(second) & "." & first, FileAttribute.Normal) <> "" Then
                            nodeChild = nodeEFBP.Nodes.Add(gsTempJob & efbpext(second) & "." & first, gsTempJob & efbpext(second) & "." & first)
                        End If
                    Next
                    'other
                    nodeOther = nodefile.Nodes.Add("Other Files")
                    For second = 0 To 1
                        If Dir(gsJobPath & gsTempJob & otherext(second) & "." & first, FileAttribute.Normal) <> "" Then
                            nodeChild = nodeOther.Nodes.Add(gsTempJob & otherext(second) & "." & first, gsTempJob & otherext(second) & "." & first)
                        End If
                    Next
                    ' These are disabled again on each pass. They come back only when a file under
                    ' an SDMS Files or Alignment Files group is clicked.
                    mnuAllFilesViewList.Enabled = False
                    mnuAllFilesViewReport.Enabled = False

                Next first
                mnuAllFilesViewBackup.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the text box to the list form of the selected file. It exits when List is already
    ''' checked. The click handler checks List whenever it loads a file, so this acts only after
    ''' Report has been chosen. SDMS_ListViewLocked receives the full path from the last file click,
    ''' and Header then puts the title block above what the box holds.
    ''' </summary>
    Public Sub mnuAllFilesViewList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAllFilesViewList.Click
        If mnuAllFilesViewList.Checked Then Exit Sub
        mnuAllFilesViewList.Checked = True
        mnuAllFilesViewReport.Checked = False
        Me.Cursor = Cursors.WaitCursor
        SDMS_ListViewLocked(rtbFiles, strFileName)
        Call Header()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reloads the selected file from disk as plain text, which replaces the box contents, and then
    ''' passes the box and path to SDMS_RecordView. No title block is added in this view.
    ''' </summary>
    Public Sub mnuAllFilesViewReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAllFilesViewReport.Click
        If mnuAllFilesViewReport.Checked Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        mnuAllFilesViewList.Checked = False
        mnuAllFilesViewReport.Checked = True
        rtbFiles.LoadFile(strFileName, RichTextBoxStreamType.PlainText)
        SDMS_RecordView(rtbFiles, strFileName)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub rtbFiles_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles rtbFiles.MouseDown
        ' A right click opens the Edit menu's drop-down as a context menu over the text. Any other
        ' button closes it.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            mnuAllFilesEdit.ShowDropDown()
        Else
            mnuAllFilesEdit.HideDropDown()
        End If
    End Sub

    ''' <summary>
    ''' Collapsed nodes show image 0 and expanded nodes show image 1, but a node whose image is 3 is
    ''' left as it is. File nodes have no children and use image 2, so in practice only group nodes
    ''' change here.
    ''' </summary>
    Private Sub trvFiles_AfterCollapse(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles trvFiles.AfterCollapse
        Dim treed As TreeNode
        treed = eventArgs.Node
        If treed.ImageIndex = 3 Then Exit Sub
        treed.ImageIndex = 0
    End Sub

    Private Sub trvFiles_AfterExpand(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles trvFiles.AfterExpand
        Dim treed As TreeNode
        treed = eventArgs.Node
        If treed.ImageIndex = 3 Then Exit Sub
        treed.ImageIndex = 1
    End Sub

    Private Sub trvFiles_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvFiles.NodeMouseClick
        Dim treed As TreeNode
        Dim LineOne As String
        Dim txt As String

        treed = e.Node
        LineOne = ""
        txt = ""


        ' Only file nodes have a Name, so an empty Name marks a group heading.
        If treed.Name <> "" Then
            currentfile = treed.Name
            strFileName = gsJobPath & treed.Name
            ' The whole file is read into memory at once. Null characters are removed, so a file
            ' holding only nulls is reported as containing no data.
            txt = File.ReadAllText(strFileName)
            LineOne = txt.Replace(vbNullChar, "")

            ' The box is cleared before Header runs, so the title block lands at the top and the
            ' file text is appended after it.
            rtbFiles.Clear()
            If LineOne = "" Then
                rtbFiles.Text = treed.Name & " Contains No Data"
            Else
                Call Header()
                rtbFiles.Text = rtbFiles.Text & LineOne
            End If
            ' Every file node is a child of a group, so Parent is always set. The test compares
            ' group text, so it also matches the SDMS Files group inside each backup set.
            If treed.Parent.Text = "SDMS Files" Or treed.Parent.Text = "Alignment Files" Then
                mnuAllFilesViewList.Checked = True
                mnuAllFilesViewReport.Checked = False
                mnuAllFilesViewList.Enabled = True
                mnuAllFilesViewReport.Enabled = True
            Else
                mnuAllFilesViewList.Enabled = False
                mnuAllFilesViewReport.Enabled = False
            End If
        Else
            ' A selected group heading shows the same open or closed image as when it is not
            ' selected.
            treed.SelectedImageIndex = treed.ImageIndex
        End If
    End Sub

    ''' <summary>
    ''' Does the same as Edit &gt; Find, from a second menu item.
    ''' </summary>
    Private Sub mnuFindIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindIt.Click
        FRRT_ShowFind(rtbFiles)
    End Sub
End Class
