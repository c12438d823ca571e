' Exports a surveying job to a LandXML 1.1 file from a dialog where the user selects an SDMS
' points-and-chains (.pac) file and/or ticks horizontal alignment (.ali) files in a grid. OK_Click
' checks the choices and can regenerate the PAC file first. It then completes the XML path and
' calls ExportXMLData, which opens the output, reads project and unit data from the PAC file, and
' asks for author details. After that it writes the header, the PAC points and chains, then the
' alignments, and finally closes the root element. Both readers clean each line, store it in a
' 1-based array and keep the index of every record header, and the writers walk those indexes to
' slice the lines of each record. The indentation strings are shared by every writer and are set
' only by the header writer, so it must run first.
Option Strict Off
Option Explicit On

Friend Class frmExportXML
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Version text written into the Application element's version attribute; the Load handler
    ''' builds it as major.minor.revision, a space, and the assembly trademark.
    ''' </summary>
    Public sProdVersion As String

    ''' <summary>
    ''' Indentation prefixes, one per nesting depth: sSP1 is four spaces and each higher number adds
    ''' four more, up to 32 spaces for sSP8. All of them are empty when the whitespace option is
    ''' off. They are assigned only in XML_Export_HeaderInfo, so every writer that indents depends
    ''' on that method having run first.
    ''' </summary>
    Public sSP8 As String
    Public sSP6 As String
    Public sSP4 As String
    Public sSP2 As String
    Public sSP1 As String
    Public sSP3 As String
    Public sSP5 As String
    Public sSP7 As String
    ''' <summary>
    ''' Line break text: vbCrLf when the whitespace option is on, empty when it is off. It is set
    ''' together with the indentation strings.
    ''' </summary>
    Public sNLn As String

    ''' <summary>
    ''' Cleaned lines of the PAC file, stored from index 1 with index 0 never filled. lNumPAC is
    ''' both the line count and the last valid index. Get_PACInfo fills these fields and
    ''' XML_Export_PACInfo reads them.
    ''' </summary>
    Dim PACData() As String
    Dim lNumPAC As Integer
    ''' <summary>
    ''' NumPACac counts record headers, which are lines containing AC: or CP:. PACacPtr(1..NumPACac)
    ''' holds the PACData index of each header in file order, so record i ends just before the
    ''' header at PACacPtr(i + 1).
    ''' </summary>
    Dim NumPACac As Integer
    Dim PACacPtr() As Integer
    ''' <summary>
    ''' Same layout for the ALI file being exported, refilled for each file by LoadALItoMemory.
    ''' ALIacPtr gains one final entry that points at the last line, so NumALIac is one more than
    ''' the number of AC: headers.
    ''' </summary>
    Dim ALIData() As String
    Dim lNumALI As Integer
    Dim NumALIac As Integer
    Dim ALIacPtr() As Integer

    ''' <summary>
    ''' Sets the dialog defaults. Assigning txtALIDirectory.Text can fire its TextChanged handler,
    ''' which fills the grid; the explicit PopulateAlignmentGrid call fills it again, and because
    ''' that method clears the grid first no rows are duplicated.
    ''' </summary>
    Private Sub frmExportXML_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim sPACFileName As String

        txtALIDirectory.Text = gsJobPath

        ' If a PAC file named after the job already exists, it is offered as the input and
        ' conversion is left off. Otherwise the box holds the bare job name and conversion is
        ' preset on, so a fresh PAC file is built when OK is pressed.
        sPACFileName = gsJob & ".PAC"
        If Dir(sPACFileName) <> "" Then
            txtPACFile.Text = gsJob & ".PAC"
            Me.chkConvertPAC.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            txtPACFile.Text = gsJob
            Me.chkConvertPAC.CheckState = System.Windows.Forms.CheckState.Checked
        End If

        ' The feature-code INI path is defaulted only when nothing has set it yet.
        ' XML_Export_PACInfo reads this INI to choose the DTMAttribute of coded points and chains.
        If Len(sSDMSFileName) = 0 Then sSDMSFileName = My.Application.Info.DirectoryPath & "\sdmsfeat.ini"

        ' This form appends file patterns such as *.ali and *.xml directly to gsJobPath, so it
        ' relies on gsJobPath ending in a backslash.
        PopulateAlignmentGrid(gsJobPath)

        ' Only Major, Minor and Revision are used; the build number is left out of the version
        ' text.
        sProdVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " " & My.Application.Info.Trademark

        ' Whitespace is on by default. When it is off, the indentation strings are empty and
        ' nearly every line-ending call is skipped, so the document is packed onto very few lines.
        Me.chkWhitespace.CheckState = System.Windows.Forms.CheckState.Checked

    End Sub

    ''' <summary>
    ''' Opens the folder picker at the job folder and adds the trailing backslash that SelectedPath
    ''' lacks, because the folder text is joined directly with *.ali. Changing the text then
    ''' refreshes the grid through txtALIDirectory_TextChanged.
    ''' </summary>
    Private Sub btnALIBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnALIBrowse.Click

        ctlALIFolderBrowse.SelectedPath = gsJobPath
        If ctlALIFolderBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtALIDirectory.Text = ctlALIFolderBrowse.SelectedPath & "\"
        End If

    End Sub

    ''' <summary>
    ''' Lets the user choose the output XML path. OK_Click later fills in a missing folder or
    ''' extension, so the box need not hold a full path.
    ''' </summary>
    Private Sub btnXMLBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnXMLBrowse.Click

        ' Any error while showing the dialog jumps to the label at the end and leaves the current
        ' text unchanged.
        On Error GoTo CatchButton1_Click
        ' The dialog is seeded with the job folder so it opens there.
        ctlXMLFileSave.FileName = gsJobPath & "*.xml"

        If ctlXMLFileSave.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Me.txtXMLFile.Text = ctlXMLFileSave.FileName
CatchButton1_Click:

    End Sub

	''' <summary>
	''' Same pattern as btnXMLBrowse_Click, used to name an existing PAC file when conversion is
	''' off. An error or a cancel leaves the box as it was.
	''' </summary>
	Private Sub btnPACBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPACBrowse.Click

		On Error GoTo CatchButton2_Click
		ctlPACFileSave.FileName = gsJobPath & "*.pac"
		
		If ctlPACFileSave.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
		End If
		
		Me.txtPACFile.Text = ctlPACFileSave.FileName
CatchButton2_Click: 
	End Sub

    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' With conversion off, the user must name an existing PAC file, so the file box and browse
    ''' button are enabled. With conversion on, the file is produced from the job and its path is
    ''' set in OK_Click, so both are disabled.
    ''' </summary>
    Private Sub chkConvertPAC_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkConvertPAC.CheckStateChanged
        Select Case Me.chkConvertPAC.CheckState
            Case System.Windows.Forms.CheckState.Unchecked
                Me.txtPACFile.Enabled = True
                Me.btnPACBrowse.Enabled = True
            Case Else
                Me.txtPACFile.Enabled = False
                Me.btnPACBrowse.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Checked and Indeterminate both count as on, matching the &gt;= Checked tests used throughout
    ''' this form. The folder box, its browse button and the grid are usable only while alignment
    ''' export is on.
    ''' </summary>
    Private Sub chkALI_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkALI.CheckStateChanged
        Select Case Me.chkALI.CheckState
            Case System.Windows.Forms.CheckState.Indeterminate, System.Windows.Forms.CheckState.Checked
                Me.lblALIDirectory.Enabled = True
                Me.txtALIDirectory.Enabled = True
                Me.btnALIBrowse.Enabled = True
                Me.dgvXml.Enabled = True
            Case Else
                Me.lblALIDirectory.Enabled = False
                Me.txtALIDirectory.Enabled = False
                Me.btnALIBrowse.Enabled = False
                Me.dgvXml.Enabled = False

        End Select
    End Sub

    ''' <summary>
    ''' Enables the PAC inputs only while PAC export is on. The file box and browse button are
    ''' enabled here without looking at chkConvertPAC.
    ''' </summary>
    Private Sub chkPAC_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPAC.CheckStateChanged
        Select Case Me.chkPAC.CheckState
            Case System.Windows.Forms.CheckState.Indeterminate, System.Windows.Forms.CheckState.Checked
                Me.lblSDMSFilename.Enabled = True
                Me.txtPACFile.Enabled = True
                Me.chkConvertPAC.Enabled = True
                Me.btnPACBrowse.Enabled = True
            Case Else
                Me.lblSDMSFilename.Enabled = False
                Me.txtPACFile.Enabled = False
                Me.chkConvertPAC.Enabled = False
                Me.btnPACBrowse.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Checks the dialog, prepares the PAC input and the XML path, runs ExportXMLData and reports
    ''' the result. Each failed check shows a message and returns with the form still open. The form
    ''' closes after a successful export or an export error, but stays open after a cancel (status
    ''' -2) so the user can try again.
    ''' </summary>
    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
        Dim bALIChecked As Boolean

        Dim iMsgBoxResult As Integer
        Dim sDrv As String = ""
        Dim sPth As String = ""
        Dim sNam As String = ""
        Dim sEx As String = ""
        Dim sTmpFileName, sTmpName As String
        Dim sMessage As String
        Dim i As Integer
        Dim iStatus As Integer
        Dim arrPACFile As New ArrayList

        ' At least one export part must be on. Here And is applied to two Boolean comparisons,
        ' which gives the same result as a logical And.
        If Me.chkPAC.CheckState = System.Windows.Forms.CheckState.Unchecked And Me.chkALI.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            MsgBox("At least one of the two conversion options (Processed SDMS Job, or Horizontal Alignment) must be selected.")
        ElseIf Len(Me.txtXMLFile.Text) = 0 Then
            MsgBox("Must provide an XML Export Filename")
        Else

            ' CheckState values are Unchecked 0, Checked 1 and Indeterminate 2, so >= Checked
            ' treats both checked and indeterminate as on.
            If Me.chkPAC.CheckState >= System.Windows.Forms.CheckState.Checked Then
                Select Case Me.chkConvertPAC.CheckState
                    Case System.Windows.Forms.CheckState.Unchecked
                        ' Conversion off: the file in the box is exported as it is, so it must be
                        ' named and must exist. Dir returns an empty string when nothing matches.
                        If Len(Me.txtPACFile.Text) = 0 Then
                            MsgBox("Must provide an SDMS Input Filename")
                            Exit Sub
                        ElseIf Dir(Me.txtPACFile.Text) = "" Then
                            MsgBox("The File: '" & Me.txtPACFile.Text & "' Does Not Exist.")
                            Exit Sub
                        End If
                    Case System.Windows.Forms.CheckState.Indeterminate, System.Windows.Forms.CheckState.Checked
                        ' Conversion on: the PAC file is generated from the job's .OBS and .XYZ
                        ' files, so both must sit beside the job under the same base name.
                        ' SplitPath breaks gsJob into drive, folder, name and extension, and the
                        ' extension is dropped here.
                        CWBUtil.SplitPath(gsJob, sDrv, sPth, sNam, sEx)
                        sTmpName = sDrv & sPth & sNam
                        If Dir(sTmpName & ".OBS") = "" Then
                            MsgBox("You must have an Observation (.obs) File in order to export an SDMS Points and Chains file.", MsgBoxStyle.Exclamation)
                            Exit Sub
                        ElseIf Dir(sTmpName & ".XYZ") = "" Then
                            MsgBox("You must process your data to .xyz before exporting an SDMS Points and Chains file.", MsgBoxStyle.Exclamation)
                            Exit Sub
                        ElseIf Dir(sTmpName & ".pac") <> "" Then
                            ' An existing PAC file is never replaced without asking. Yes keeps
                            ' conversion on so the file is regenerated. No turns conversion off,
                            ' so the file already named in the box is exported instead.
                            sTmpFileName = Dir(sTmpName & ".pac")
                            sMessage = "The PAC File: '" & sTmpFileName & "' already exists - Do you want to replace it?"
                            iMsgBoxResult = MsgBox(sMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question)
                            If iMsgBoxResult = MsgBoxResult.Yes Then
                                Me.chkConvertPAC.CheckState = System.Windows.Forms.CheckState.Checked
                            ElseIf iMsgBoxResult = MsgBoxResult.No Then
                                Me.chkConvertPAC.CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                        Else
                            Me.chkConvertPAC.CheckState = System.Windows.Forms.CheckState.Checked
                        End If
                End Select
            End If

            ' Alignment export needs a folder and at least one ticked row. Column 0 of dgvXml
            ' holds the tick boxes filled by PopulateAlignmentGrid.
            If Me.chkALI.CheckState >= System.Windows.Forms.CheckState.Checked Then
                If Len(Me.txtALIDirectory.Text) = 0 Then
                    MsgBox("Must provide a Horizontal Alignment Input Filename")
                    Exit Sub
                Else
                    bALIChecked = False
                    ' The search stops at the first ticked row; an empty grid leaves bALIChecked
                    ' False.
                    If Me.dgvXml.Rows.Count > 0 Then
                        For i = 0 To Me.dgvXml.Rows.Count - 1
                            ' With Option Strict Off, the cell's object value is compared with
                            ' True through late binding.
                            If Me.dgvXml.Item(0, i).Value = True Then
                                bALIChecked = True
                                Exit For
                            End If
                        Next i
                    End If
                    If bALIChecked = False Then
                        MsgBox("The ALI File has been checked - there are no Alignments to transfer.  ")
                        Exit Sub
                    End If
                End If
            End If

            ' Runs only when conversion is still on after the replace prompt. The file box is
            ' reset to the job folder, and RAY_SDMSPAC is called with the application folder, that
            ' folder, and View.GET_xConsole and View.GET_yConsole. The wait cursor is shown for
            ' the length of that call.
            If Me.chkPAC.CheckState >= System.Windows.Forms.CheckState.Checked And Me.chkConvertPAC.CheckState >= System.Windows.Forms.CheckState.Checked Then
                Me.txtPACFile.Text = gsJobPath
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                RAY_SDMSPAC(My.Application.Info.DirectoryPath, txtPACFile.Text, View.GET_xConsole, View.GET_yConsole)
                Me.Cursor = System.Windows.Forms.Cursors.Default

                ' Dir returns only a file name, namely the first .pac file it finds in the job
                ' folder, so the name is appended to the folder to form a full path. If no file is
                ' found, PAC export is switched off, so ExportXMLData neither reads nor writes a
                ' PAC part.
                sTmpFileName = Dir(txtPACFile.Text & "*.pac")
                If sTmpFileName <> "" Then
                    txtPACFile.Text = txtPACFile.Text & sTmpFileName
                Else
                    MsgBox("Unknown Error Occurred creating the PAC file - PAC File is excluded from the XML export.")
                    Me.chkPAC.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            End If

            ' Completes the XML file name the same way ExportXMLData does: a missing folder
            ' becomes the job folder and a missing extension becomes .xml, so typing survey gives
            ' the job folder plus survey.xml. Completing it here lets the overwrite prompt test
            ' the real target file.
            CWBUtil.SplitPath(Me.txtXMLFile.Text, sDrv, sPth, sNam, sEx)
            If sNam = "" Then
                MsgBox("Must provide a Filename for the XML Export File")
                Exit Sub
            End If
            ' The drive is cleared together with the folder because gsJobPath is used as a full
            ' path that already carries its own drive.
            If sPth = "" Then
                sDrv = ""
                sPth = gsJobPath
            End If
            If sEx = "" Then
                sEx = ".xml"
            End If
            Me.txtXMLFile.Text = sDrv & sPth & sNam & sEx
            ' An existing XML file is only replaced after the user answers Yes; No returns with
            ' the form still open.
            sTmpFileName = Dir(Me.txtXMLFile.Text)
            If sTmpFileName <> "" Then
                sMessage = "The XML File: '" & sTmpFileName & "' already exists - Do you want to replace it?"
                iMsgBoxResult = MsgBox(sMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question)
                If iMsgBoxResult = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' iStatus comes back as 0 on success, as -2 when the author dialog was cancelled, and
            ' as a positive value when an alignment file's units did not match the job units.
            ExportXMLData(iStatus)
            If iStatus = 0 Then
                Dim alert As String = "The XML File has been created containing: " & vbCrLf & vbCrLf
                If Me.chkPAC.CheckState >= System.Windows.Forms.CheckState.Checked Then
                    ' The PAC file is listed only if it really exists, and only by its name and
                    ' extension.
                    If Dir(Me.txtPACFile.Text) <> "" Then
                        CWBUtil.SplitPath(Me.txtPACFile.Text, sDrv, sPth, sNam, sEx)
                        alert = alert & "PAC:  " & sNam & sEx & vbCrLf & vbCrLf
                    End If
                End If
                If Me.chkALI.CheckState >= System.Windows.Forms.CheckState.Checked Then
                    alert = alert & "Alignment(s):" & vbCrLf
                    ' Lists each ticked alignment by the base name in column 1, the same name
                    ' XML_Export_ALIInfo matches against the files on disk.
                    For i = 0 To Me.dgvXml.Rows.Count - 1
                        If Me.dgvXml.Item(0, i).Value = True Then
                            alert = alert & "        " & Me.dgvXml.Item(1, i).Value & vbCrLf
                        End If
                    Next i
                    alert = alert & vbCrLf
                End If
                ' The message ends with the full path of the file that was written.
                alert = alert & vbCrLf & Me.txtXMLFile.Text & vbTab & vbCrLf
                MsgBox(alert)
                Me.Close()
            ElseIf iStatus = -2 Then
                MsgBox("The command was cancelled, the XML file was not created.")
            Else
                MsgBox("There was an error creating " & Me.txtXMLFile.Text)
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the grid whenever the folder text changes, including on each keystroke. It adds
    ''' the trailing backslash that PopulateAlignmentGrid needs, because that method appends *.ali
    ''' directly. An empty box leaves the existing rows in place.
    ''' </summary>
    Private Sub txtALIDirectory_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtALIDirectory.TextChanged
        Dim sTmpDirPath As String

        sTmpDirPath = txtALIDirectory.Text
        If Len(sTmpDirPath) > 0 Then
            If Microsoft.VisualBasic.Right(sTmpDirPath, 1) <> "\" Then sTmpDirPath = sTmpDirPath & "\"
            PopulateAlignmentGrid(sTmpDirPath)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds dgvXml with one row per .ali file in strDir: column 0 is a tick box preset to True,
    ''' column 1 the base name, and column 2 the name with its extension. strDir must end in a
    ''' backslash. Dir() with no arguments continues the enumeration begun by Dir(sAliFileSpec), so
    ''' no other Dir call may run inside the loop.
    ''' </summary>
    Private Sub PopulateAlignmentGrid(ByRef strDir As String)

        Dim sAliFileSpec As String
        Dim strFile As String
        Dim i As Integer
        Dim ALIFileName As CFileName

        i = 0
        ALIFileName = New CFileName

        ' Clearing first makes repeated calls replace the rows rather than add to them.
        Me.dgvXml.Rows.Clear()

        sAliFileSpec = strDir & "*.ali"
        strFile = Dir(sAliFileSpec)

        Dim sTmpName As String
        Do While strFile <> ""   ' Start the loop.
            ' Dir yields bare names, so the folder is put back in front before CFileName splits
            ' the path.
            strFile = strDir & strFile
            ALIFileName.SetFileSpec = strFile
            sTmpName = ALIFileName.GetBaseName & "." & ALIFileName.GetExtension
            Me.dgvXml.Rows.Add(True, ALIFileName.GetBaseName, sTmpName)
            i = i + 1
            strFile = Dir()   ' Get next file.
        Loop

        ' Selects the first row when there is one. An empty folder leaves the grid empty, which
        ' OK_Click rejects when alignment export is on.
        If (Me.dgvXml.Rows.Count > 0) Then
            Me.dgvXml.Rows(0).Selected = True
        End If

        ALIFileName = Nothing

    End Sub

    ''' <summary>
    ''' Writes the whole XML file. The only call here passes no optional arguments, so the project
    ''' name, description and units come from the PAC file when PAC export is on, and default to
    ''' empty text and Unknown otherwise. The file is opened for output before the author dialog
    ''' appears, so a cancel closes and deletes it and sets lStatus to -2. Otherwise lStatus is
    ''' whatever the writers leave: 0 unless an ALI unit check fails.
    ''' </summary>
    Private Sub ExportXMLData(ByRef lStatus As Integer, Optional ByVal sPrjNam As String = "", Optional ByVal sPrjDesc As String = "", Optional ByVal sUnits As String = "", Optional ByVal sAngUnit As String = "", Optional ByVal sDirUnit As String = "")
        Dim sDrv As String = ""
        Dim sPth As String = ""
        Dim sNam As String = ""
        Dim sEx As String = ""
        Dim sTmpPrjNam, sTmpPrjDesc, sTmpUnits, sTmpAngUnit, sTmpDirUnit As String
        Dim ExportXMLHdrInfo As frmExportXMLHdrInfo

        lStatus = 0
        ' Repeats OK_Click's name completion. For a name that OK_Click has already completed, this
        ' changes nothing.
        CWBUtil.SplitPath(Me.txtXMLFile.Text, sDrv, sPth, sNam, sEx)
        If sNam = "" Then
            MsgBox("Must provide a Filename for the XML Export File")
            Exit Sub
        Else
            If sPth = "" Then
                sDrv = ""
                sPth = gsJobPath
            End If
            If sEx = "" Then
                sEx = ".xml"
            End If
            Me.txtXMLFile.Text = sDrv & sPth & sNam & sEx

            ' CFileName receives the completed path and the extension xml, and its GetFileSpec
            ' result is the path actually opened and, on cancel, deleted.
            Dim XMLFileName As CFileName = New CFileName
            XMLFileName.SetFileSpec = Me.txtXMLFile.Text
            XMLFileName.SetExtension = "xml"
            Dim sXMLFileSpec As String = XMLFileName.GetFileSpec

            ' FreeFile returns an unused file number. OpenMode.Output creates the file or empties
            ' an existing one, so any earlier content is lost from this point on, even if the user
            ' later cancels.
            Dim fileNum As Short = FreeFile()
            FileClose(fileNum)
            FileOpen(fileNum, sXMLFileSpec, OpenMode.Output)

            ' The optional values decide the source only when all five are empty, which is the
            ' case for the call in OK_Click.
            If sPrjNam = "" And sPrjDesc = "" And sUnits = "" And sAngUnit = "" And sDirUnit = "" Then

                'Load the Project Information
                sTmpPrjNam = ""
                sTmpPrjDesc = ""
                sTmpUnits = ""
                sTmpAngUnit = ""
                sTmpDirUnit = ""
                ' lNumPAC is cleared so that no count from an earlier run remains when PAC export
                ' is off. Get_PACInfo refills PACData, the header pointers and the project fields.
                lNumPAC = 0
                If Me.chkPAC.CheckState >= System.Windows.Forms.CheckState.Checked Then
                    Get_PACInfo(sTmpPrjNam, sTmpPrjDesc, sTmpUnits, sTmpAngUnit, sTmpDirUnit)
                End If
                ' The sXML values are module-level and shared with XML_Export_HeaderInfo and
                ' LoadALItoMemory. Units default to Unknown, which the header writer turns into
                ' the Imperial element because it is not METRIC.
                sXMLProjName = sTmpPrjNam
                sXMLProjDesc = sTmpPrjDesc
                sXMLUnits = "Unknown"
                If Len(sTmpUnits) > 0 Then sXMLUnits = sTmpUnits
                sXMLAngUnit = "Unknown"
                If Len(sTmpAngUnit) > 0 Then sXMLAngUnit = sTmpAngUnit
                sXMLDirUnit = "Unknown"
                If Len(sTmpDirUnit) > 0 Then sXMLDirUnit = sTmpDirUnit
            Else
                sTmpPrjNam = sPrjNam
                sTmpPrjDesc = sPrjDesc
                sTmpUnits = sUnits
                sTmpAngUnit = sAngUnit
                sTmpDirUnit = sDirUnit
            End If

            ' The author fields are pre-filled from the saved settings before the dialog opens.
            ' After it closes, the same shared fields are read back and saved, so any edits made
            ' to them in the dialog persist.
            sXMLCreatedBy = theProcessorSettings.XMLCreatedBy
            sXMLEMail = theProcessorSettings.XMLEmailAddress
            sXMLCompany = theProcessorSettings.XMLCompany
            sXMLCompURL = theProcessorSettings.XMLCompanyURL
            bCmdCancel = False
            ' The dialog signals a cancel through the shared bCmdCancel flag, which is cleared
            ' just before it opens.
            ExportXMLHdrInfo = New frmExportXMLHdrInfo
            ExportXMLHdrInfo.ShowDialog()
            ' Write order matters: the header comes first because it sets the indentation strings,
            ' then the PAC points and chains, then the alignments, and last the root end tag that
            ' the header left open.
            If bCmdCancel = False Then
                theProcessorSettings.XMLCreatedBy = sXMLCreatedBy
                theProcessorSettings.XMLEmailAddress = sXMLEMail
                theProcessorSettings.XMLCompany = sXMLCompany
                theProcessorSettings.XMLCompanyURL = sXMLCompURL
                updateSettingsProfileXML(theProcessorSettings)
                XML_Export_HeaderInfo(fileNum)

                If chkPAC.CheckState >= System.Windows.Forms.CheckState.Checked Then
                    XML_Export_PACInfo(fileNum, lStatus)
                End If

                If chkALI.CheckState >= System.Windows.Forms.CheckState.Checked Then
                    XML_Export_ALIInfo(fileNum, lStatus)
                End If

                ' Closes the LandXML root element that XML_Export_HeaderInfo opened.
                PrintLine(fileNum, "</LandXML>")

                FileClose(fileNum)

            Else
                ' On cancel the file just created is closed and removed, so no empty XML file is
                ' left behind.
                FileClose(fileNum)
                Kill(sXMLFileSpec)
                lStatus = -2
            End If
            XMLFileName = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Sets the indentation and newline strings used by every writer. It then writes the XML
    ''' declaration, the opening LandXML root element (left open), and the Project, Units and
    ''' Application elements. Print writes text with no line end; a line ends only where PrintLine
    ''' writes a space and a line break, which is done only when the whitespace option is on.
    ''' </summary>
    Private Sub XML_Export_HeaderInfo(ByRef XMLNum As Short)
        Dim sQuot, sJobName, sPrjDate, sPrjTime As String

        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
            ' Each level is four spaces deeper than the one before: sSP1 for children of the root,
            ' sSP2 for their children, and so on up to sSP8.
            sSP1 = "    "
            sSP2 = "        "
            sSP3 = "            "
            sSP4 = "                "
            sSP5 = "                    "
            sSP6 = "                        "
            sSP7 = "                            "
            sSP8 = "                                "
            sNLn = vbCrLf
        Else
            sSP1 = ""
            sSP2 = ""
            sSP3 = ""
            sSP4 = ""
            sSP5 = ""
            sSP6 = ""
            sSP7 = ""
            sSP8 = ""
            sNLn = ""
        End If

        ' Chr(34) is the double quote placed around every attribute value.
        sQuot = Chr(34)
        sJobName = gsJob
        ' The date is written as four-digit year, month and day joined by dashes, and the time as
        ' hours, minutes and seconds.
        sPrjDate = Format(Today(), "yyyy-MM-dd")
        sPrjTime = Format(TimeOfDay(), "hh:mm:ss")

        ' The declaration always comes first; the space line after it is written only when
        ' whitespace is on.
        Print(XMLNum, "<?xml version=" & sQuot & "1.0" & sQuot & "?>")
        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
            PrintLine(XMLNum, " ")
        End If
        ' The root start tag is built from several Print calls. The PrintLine after the first
        ' schemaLocation URL puts a line break inside that attribute value, which XML parsers read
        ' as whitespace, so the value reads as two space-separated URLs.
        Print(XMLNum, "<LandXML xmlns=" & sQuot & "http://www.landxml.org/schema/LandXML-1.1" & sQuot & " ")
        Print(XMLNum, "xmlns:xsi=" & sQuot & "http://www.w3.org/2001/XMLSchema-instance" & sQuot & " ")
        PrintLine(XMLNum, "xsi:schemaLocation=" & sQuot & "http://www.landxml.org/schema/LandXML-1.1/LandXML-1.1.xsd")
        Print(XMLNum, "http://www.landxml.org/schema/LandXML-1.1/LandXML-1.1.xsd" & sQuot & " version=" & sQuot & "1.1" & sQuot & " ")
        Print(XMLNum, "date=" & sQuot & sPrjDate & sQuot & " time=" & sQuot & sPrjTime & sQuot & " readOnly=" & sQuot & "false" & sQuot & " ")
        Print(XMLNum, "language=" & sQuot & "English" & sQuot & ">")

        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
            PrintLine(XMLNum, " ")
        End If
        ' The project name and description come from the PR: and ID: lines of the PAC file, or are
        ' empty.
        Print(XMLNum, sSP1 & "<Project name=" & sQuot & sXMLProjName & sQuot & " desc=" & sQuot & sXMLProjDesc & sQuot & "/>")
        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
            PrintLine(XMLNum, " ")
        End If
        Print(XMLNum, sSP1 & "<Units>")
        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
            PrintLine(XMLNum, " ")
        End If
        ' Only the text METRIC, in any case, selects the Metric element; Imperial and Unknown both
        ' fall to the Imperial element.
        If UCase(sXMLUnits) = "METRIC" Then
            Print(XMLNum, sSP2 & "<Metric linearUnit=" & sQuot & "meter" & sQuot & " areaUnit=" & sQuot & "squareMeter" & sQuot & " volumeUnit=" & sQuot & "cubicMeter" & sQuot & " ")
            ' Angle and direction units are written in lower case, so Decimal Degrees becomes
            ' decimal degrees and Unknown becomes unknown.
            Print(XMLNum, "temperatureUnit=" & sQuot & "celsius" & sQuot & " pressureUnit=" & sQuot & "mmHG" & sQuot & " angularUnit=" & sQuot & LCase(sXMLAngUnit) & sQuot & " ")
            Print(XMLNum, "directionUnit=" & sQuot & LCase(sXMLDirUnit) & sQuot & "/>")
            If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                PrintLine(XMLNum, " ")
            End If
        Else
            Print(XMLNum, sSP2 & "<Imperial linearUnit=" & sQuot & "foot" & sQuot & " areaUnit=" & sQuot & "squareFoot" & sQuot & " volumeUnit=" & sQuot & "cubicYard" & sQuot & " ")
            Print(XMLNum, "temperatureUnit=" & sQuot & "fahrenheit" & sQuot & " pressureUnit=" & sQuot & "inHG" & sQuot & " angularUnit=" & sQuot & LCase(sXMLAngUnit) & sQuot & " ")
            Print(XMLNum, "directionUnit=" & sQuot & LCase(sXMLDirUnit) & sQuot & "/>")
            If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                PrintLine(XMLNum, " ")
            End If
        End If
        Print(XMLNum, sSP1 & "</Units>")
        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
            PrintLine(XMLNum, " ")
        End If

        ' The Application element carries the fixed name and the version from sProdVersion, and
        ' the Author element is nested inside it.
        Print(XMLNum, sSP1 & "<Application name=" & sQuot & "SDMS Processor" & sQuot & " manufacturer=" & sQuot & "PUBLIC DOMAIN" _
                  & sQuot & " version=" & sQuot & sProdVersion & sQuot & " manufacturerURL=" & sQuot & " " & sQuot & "> ")
        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
            PrintLine(XMLNum, " ")
        End If
        ' Author values are the ones left in the shared fields by the author dialog and saved to
        ' the settings in ExportXMLData.
        Print(XMLNum, sSP2 & "<Author createdBy=" & sQuot & sXMLCreatedBy & sQuot & " createdByEmail=" & sQuot & sXMLEMail & sQuot)
        Print(XMLNum, " company=" & sQuot & sXMLCompany & sQuot & " companyURL=" & sQuot & sXMLCompURL & sQuot & "/>")
        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
            PrintLine(XMLNum, " ")
        End If
        Print(XMLNum, sSP1 & "</Application>")
        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
            PrintLine(XMLNum, " ")
        End If

    End Sub

    ''' <summary>
    ''' Reads the PAC file named in txtPACFile, with its extension set to pac, into PACData and
    ''' PACacPtr. It returns the project name, description, linear unit and angle units found in the
    ''' file. Every output starts empty, so a file with no PR:, ID:, UL: or UA: lines leaves them
    ''' empty. Tags are found with InStr anywhere in the line and the first matching branch wins, so
    ''' a header line containing AC: or CP: is never read as a value line.
    ''' </summary>
    Private Sub Get_PACInfo(ByRef sPACPrjNam As String, ByRef sPACPrjDesc As String, ByRef sPACUnits As String, ByRef sPACAngUnit As String, ByRef sPACDirUnit As String)
        Dim iFieldSize As Integer
        Dim sTmpStr As String = ""
        Dim sFullAC As String = ""

        sPACPrjNam = ""
        sPACPrjDesc = ""
        sPACUnits = ""
        sPACAngUnit = ""
        sPACDirUnit = ""

        ' Both counters restart at zero, so each call rebuilds the arrays from scratch rather than
        ' adding to an earlier read.
        lNumPAC = 0
        NumPACac = 0

        Dim PACFileName As CFileName = New CFileName
        PACFileName.SetFileSpec = txtPACFile.Text
        PACFileName.SetExtension = "pac"
        Dim sPACFileSpec As String = PACFileName.GetFileSpec

        Dim fileNum As Short = FreeFile()
        FileClose(fileNum)
        ' OK_Click has already checked that this file exists, or has just generated it, before the
        ' export reaches this point.
        FileOpen(fileNum, sPACFileSpec, OpenMode.Input)

        While Not EOF(fileNum)
            sTmpStr = LineInput(fileNum)
            ' Each raw line is cleaned by XMLCheckString before anything else, so the stored lines
            ' and the values taken from them contain no control characters, ampersands or double
            ' quotes.
            XMLCheckString(sTmpStr, sFullAC)

            ' Lines are stored from index 1, and ReDim Preserve grows the array by one slot per
            ' line.
            lNumPAC = lNumPAC + 1
            ReDim Preserve PACData(lNumPAC)
            PACData(lNumPAC) = sFullAC

            'First determine if you are on a new AC Line and save info if you are
            If InStr(sFullAC, "AC:") > 0 Or InStr(sFullAC, "CP:") > 0 Then
                ' A header line starts a new record. Its PACData index is kept so that
                ' XML_Export_PACInfo can slice the file into records.
                NumPACac = NumPACac + 1 'Counter for 'AC:'s
                ReDim Preserve PACacPtr(NumPACac)
                PACacPtr(NumPACac) = lNumPAC
            ElseIf InStr(sFullAC, "PR:") > 0 Then
                ' The value is the text from position 4 on, so PR:Main Street yields Main Street;
                ' Mid with a length past the end simply returns the rest of the line. Repeated PR:
                ' lines are joined with a comma and a space.
                iFieldSize = Len(sFullAC) - 2
                sTmpStr = Mid$(sFullAC, 4, iFieldSize)
                If Len(sPACPrjNam) > 0 Then
                    sPACPrjNam = sPACPrjNam & ", " & sTmpStr
                Else
                    sPACPrjNam = sTmpStr
                End If
            ElseIf InStr(sFullAC, "ID:") > 0 Then
                iFieldSize = Len(sFullAC) - 2
                sTmpStr = Mid$(sFullAC, 4, iFieldSize)
                If Len(sPACPrjDesc) > 0 Then
                    sPACPrjDesc = sPACPrjDesc & ", " & sTmpStr
                Else
                    sPACPrjDesc = sTmpStr
                End If
            ElseIf InStr(sFullAC, "UL:") > 0 Then
                ' Only the first letter of the unit value matters: M gives Metric, F gives
                ' Imperial, and anything else leaves the unit unset.
                iFieldSize = Len(sFullAC) - 2
                sTmpStr = UCase(Mid(sFullAC, 4, iFieldSize))
                If Microsoft.VisualBasic.Left(sTmpStr, 1) = "M" Then
                    sPACUnits = "Metric"
                ElseIf Microsoft.VisualBasic.Left(sTmpStr, 1) = "F" Then
                    sPACUnits = "Imperial"
                End If
            ElseIf InStr(sFullAC, "UA:") > 0 Then
                ' D selects Decimal Degrees and R selects Radians, setting the angle and direction
                ' units together.
                iFieldSize = Len(sFullAC) - 2
                sTmpStr = UCase(Mid(sFullAC, 4, iFieldSize))
                If Microsoft.VisualBasic.Left(sTmpStr, 1) = "D" Then
                    sPACAngUnit = "Decimal Degrees"
                    sPACDirUnit = "Decimal Degrees"
                ElseIf Microsoft.VisualBasic.Left(sTmpStr, 1) = "R" Then
                    sPACAngUnit = "Radians"
                    sPACDirUnit = "Radians"
                End If
            ElseIf InStr(sFullAC, "AC:") > 0 Then
                iFieldSize = Len(sFullAC) - 2
                sTmpStr = UCase(Mid(sFullAC, 4, iFieldSize))
            End If
        End While

        FileClose(fileNum)

        PACFileName = Nothing

    End Sub

    ''' <summary>
    ''' Writes the PAC records as LandXML: a CgPoints element with one CgPoint per AC:PD record,
    ''' then, once a chain name appears, an Alignments element with one Alignment per AC:CH record.
    ''' Records are walked through PACacPtr. Each record's lines run from just after its header to
    ''' the line before the next header, except the first record, which starts at PACData(1). AC:PR
    ''' lines become XML comments. The method ends by closing whichever section is open.
    ''' </summary>
    Private Sub XML_Export_PACInfo(ByRef XMLNum As Short, ByRef lStatus As Integer)
        Dim i, j, iFieldSize As Integer
        Dim iACptr As Integer
        Dim iACptrBeg As Integer
        Dim iACptrEnd As Integer
        Dim sNam, sDesc, sStn, sNor, sEst, sElv As String
        Dim sGeom, sPntGeom, sCode, sFeatCls, sACram, sPLYN As String
        Dim sLongPointCode As String
        Dim iNumXMLOth As Integer
        Dim sXMLOther() As String
        Dim iNumXMLChn As Integer
        Dim sXMLChnOther() As String
        Dim sChnName As String
        Dim sAlgnName As String
        Dim sChnStat As String
        Dim sChnPLYN As String
        Dim sPntStatPlusCode As String
        Dim sChnStatPlusCode As String
        Dim sCgPntTextAttribs As String
        Dim sRadius As String
        Dim sAlgnTextAttribs As String
        Dim sFirstPnt, sLastPnt, sPntList As String
        Dim sDirection As String
        Dim bAlgnOpen As Boolean

        'Write beginning Points and chains code
        Print(XMLNum, sSP1 & "<CgPoints desc=" & Chr(34) & "SDMS Survey Points" & Chr(34) & ">")
        ' CgPoints is opened unconditionally, so it is always the first section this writer
        ' produces.
        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
            PrintLine(XMLNum, " ")
        End If

        ' Erase empties the holding arrays; ReDim Preserve grows them again as unrecognised lines
        ' appear.
        Erase sXMLOther
        Erase sXMLChnOther
        lStatus = 0
        sFirstPnt = ""
        sLastPnt = ""
        sChnName = ""
        sStn = ""
        sDirection = ""

        iNumXMLOth = 0
        iNumXMLChn = 0
        ' iACptrBeg is the first line of the current record. It starts at 1 for the first record
        ' and is moved past each following header at the bottom of the loop.
        iACptrBeg = 1

        'Loop through the PAC() array containing the AC data
        For i = 1 To NumPACac

            iACptr = PACacPtr(i) 'Pointer to the PAC() array for the start of the beginning of an 'AC:' line (an 'AC:' line we are currently working with).
            sGeom = PACData(iACptr) 'Set sGeom equal to the 'AC:' line for easy comparison below.
            If i < NumPACac Then                          'Check to see if i+1 record exists in the PACac array (i.e. there is a next line).
                iACptrEnd = PACacPtr(i + 1) - 1       'Set iACptrEnd which determines the end of the line to 1 line above the next 'AC:' line.  This is critical for making the hierarchical files.
            Else
                ' The last record runs to the final stored line.
                iACptrEnd = lNumPAC
            End If

            If InStr(sGeom, "AC:PR") > 0 Then               'Check to see if the current line is a 'Project Information' line.
                For j = iACptrBeg To iACptrEnd        'Line is a 'Project' line, so check all component lines between the current 'AC:' line and the 'AC:' line above the position we are now.
                    ' Every project line is copied into an XML comment whatever its tag, since all
                    ' the branches write the same text.
                    If InStr(PACData(j), "VR:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "DT:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "TM:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "ID:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "HY:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "CO:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "IT:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "SN:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "NM:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "OB:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "RE:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "I5:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "I6:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "WE:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "TE:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "CM:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "CR:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "CF:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "UT:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    ElseIf InStr(PACData(j), "UP:") > 0 Then
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    Else
                        Print(XMLNum, "<!-- " & PACData(j) & " -->")
                    End If
                Next
            ElseIf InStr(sGeom, "AC:PD") > 0 Then           'Check to see if the current line is a 'Point Information' line.
                ' All point fields are reset for each record so that values never carry over from
                ' one point to the next. sChnName is not reset: once set, it marks that Alignments
                ' has been opened and decides the closing tag at the end.
                sNam = ""
                sCode = ""
                sDesc = ""
                sEst = ""
                sNor = ""
                sElv = ""
                sPntGeom = ""
                sFeatCls = ""
                sRadius = ""
                sChnStat = ""
                sChnStatPlusCode = ""
                sPntStatPlusCode = ""
                sAlgnTextAttribs = ""
                sChnPLYN = ""
                sCgPntTextAttribs = ""

                For j = iACptrBeg To iACptrEnd        'Check all component lines between the current 'AC:' line and the next 'AC:' line.
                    ' Each tag keeps the value of its last line in the record. The exception is
                    ' PD:, whose repeated descriptions are joined with commas.
                    If InStr(PACData(j), "PN:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sNam = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "FE:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sCode = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "PD:") > 0 Then
                        ' For example, PD:Edge and PD:Fence give the description Edge, Fence.
                        iFieldSize = Len(PACData(j)) - 2
                        If Len(sDesc) > 0 Then
                            sDesc = sDesc & ", " & Mid(PACData(j), 4, iFieldSize)
                        Else
                            sDesc = Mid(PACData(j), 4, iFieldSize)
                        End If
                    ElseIf InStr(PACData(j), "XX:") > 0 Then
                        ' XX: is kept as the easting and YY: as the northing, and they are written
                        ' northing first.
                        iFieldSize = Len(PACData(j)) - 2
                        sEst = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "YY:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sNor = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "ZZ:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sElv = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "GM:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sPntGeom = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "BG:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sChnName = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "CL:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sFeatCls = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "CM:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sCgPntTextAttribs = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "DI:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sRadius = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "LN:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sChnStat = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "WD:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sChnPLYN = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "HT:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sChnStatPlusCode = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "TY:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sPntStatPlusCode = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "CN:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sAlgnTextAttribs = Mid(PACData(j), 4, iFieldSize)
                    Else
                        'Hold all other PAC lines; they are written out as comments inside the CgPoint Element.
                        iNumXMLOth = iNumXMLOth + 1
                        ReDim Preserve sXMLOther(iNumXMLOth)
                        sXMLOther(iNumXMLOth) = PACData(j)
                    End If
                Next

                'Write the CgPoints Elements
                Print(XMLNum, sSP2 & "<CgPoint")
                If sNam <> "" Then
                    Print(XMLNum, " name=" & Chr(34) & sNam & Chr(34))
                End If
                If sCode <> "" Then
                    Print(XMLNum, " code=" & Chr(34) & sCode & Chr(34))
                End If
                ' GM:P or no GM: line gives point geometry, GM:C gives curve, and any other value
                ' is kept and written as a comment rather than as an attribute.
                If sPntGeom = "P" Or sPntGeom = "" Then
                    Print(XMLNum, " pointGeometry=" & Chr(34) & "point" & Chr(34))
                ElseIf sPntGeom = "C" Then
                    Print(XMLNum, " pointGeometry=" & Chr(34) & "curve" & Chr(34))
                Else
                    iNumXMLOth = iNumXMLOth + 1
                    ReDim Preserve sXMLOther(iNumXMLOth)
                    sXMLOther(iNumXMLOth) = sPntGeom
                End If

                'Check for Survey Point, or Surveyed Point or Curve Point
                If sCode <> "" And sFeatCls <> "G" And sFeatCls <> "F" Then
                    ' A coded point whose own class is neither G nor F is looked up in the feature
                    ' INI, in a section named by the code plus a space and P; for example, code EP
                    ' uses section EP P. If that section has a LongDescription, its
                    ' FeatureCodeClass decides: G gives ground, F gives feature, and any other
                    ' value gives no DTMAttribute. A code not found in the INI defaults to ground.
                    sLongPointCode = sCode & " P"
                    sACram = ""

                    If Len(CWBUtil.GetIniString(sSDMSFileName, sLongPointCode, "LongDescription")) > 0 Then
                        sACram = Trim(CWBUtil.GetIniString(sSDMSFileName, sLongPointCode, "FeatureCodeClass"))
                    End If

                    If sACram <> "" Then
                        If sACram = "G" Then
                            Print(XMLNum, " DTMAttribute=" & Chr(34) & "ground" & Chr(34))
                        ElseIf sACram = "F" Then
                            Print(XMLNum, " DTMAttribute=" & Chr(34) & "feature" & Chr(34))
                        End If
                    Else
                        Print(XMLNum, " DTMAttribute=" & Chr(34) & "ground" & Chr(34))
                    End If
                ElseIf sFeatCls = "G" Or (sCode = "" And sFeatCls <> "F") Then
                    ' Without the INI lookup, class G, or no code and no F class, gives ground,
                    ' while class F gives feature.
                    Print(XMLNum, " DTMAttribute=" & Chr(34) & "ground" & Chr(34))
                ElseIf sFeatCls = "F" Then
                    Print(XMLNum, " DTMAttribute=" & Chr(34) & "feature" & Chr(34))
                End If

                If sDesc <> "" Then
                    Print(XMLNum, " desc=" & Chr(34) & sDesc & Chr(34))
                End If
                Print(XMLNum, ">")
                ' Extra point fields are carried as comments inside the CgPoint, ahead of the
                ' coordinate text.
                If sCgPntTextAttribs <> "" Then
                    Print(XMLNum, "<!-- CM:" & sCgPntTextAttribs & " -->")
                End If
                If sRadius <> "" Then
                    Print(XMLNum, "<!-- DI:" & sRadius & " -->")
                End If
                If sChnStat <> "" Then
                    Print(XMLNum, "<!-- LN:" & sChnStat & " -->")
                End If
                If sChnPLYN <> "" Then
                    Print(XMLNum, "<!-- WD:" & sChnPLYN & " -->")
                End If
                If sChnStatPlusCode <> "" Then
                    Print(XMLNum, "<!-- HT:" & sChnStatPlusCode & " -->")
                End If
                If sPntStatPlusCode <> "" Then
                    Print(XMLNum, "<!-- TY:" & sPntStatPlusCode & " -->")
                End If

                If sAlgnTextAttribs <> "" Then
                    Print(XMLNum, "<!-- CN:" & sAlgnTextAttribs & " -->")
                End If
                'Print all other PAC lines that were being left out as comments
                For j = 1 To iNumXMLOth
                    Print(XMLNum, "<!-- " & sXMLOther(j) & " -->")
                Next j
                ' The held lines are cleared after each point so each is written only once.
                iNumXMLOth = 0
                Erase sXMLOther

                'Print the CgPoint Northing, Easting and Elevation
                Print(XMLNum, sNor & " " & sEst & " " & sElv)
                Print(XMLNum, "</CgPoint>")
                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                    PrintLine(XMLNum, " ")
                End If
                'Set the End of CgPoints and the Beginning of Chains
                If sChnName <> "" And Not bAlgnOpen Then
                    ' The first point with a BG: line ends the points section: CgPoints is closed
                    ' and Alignments is opened, and bAlgnOpen keeps this from happening a second
                    ' time.
                    bAlgnOpen = True
                    'End CgPoints and Begin Chains Element
                    Print(XMLNum, sSP1 & "</CgPoints>")
                    If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                        PrintLine(XMLNum, " ")
                    End If

                    Print(XMLNum, sSP1 & "<Alignments desc=" & Chr(34) & "SDMS Survey Chains - SDMS Standard Style" & Chr(34) & ">")
                    If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                        PrintLine(XMLNum, " ")
                    End If
                End If
            ElseIf InStr(sGeom, "AC:CH") > 0 Then           'Check to see if the current line is a 'Chain Information' line.
                ' Chain fields are reset for each record. PL: lines are joined end to end with no
                ' separator, so a point list split across several lines becomes a single string.
                sCode = ""
                sAlgnName = ""
                sDesc = ""
                sPLYN = ""
                sStn = ""
                sCgPntTextAttribs = ""
                sFeatCls = ""

                For j = iACptrBeg To iACptrEnd
                    'Loop through the PACData() array for all of the component lines for this AC:CH line & set the Chain Information.
                    If InStr(PACData(j), "FE:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sCode = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "FG:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sAlgnName = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "CD:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        If Len(sDesc) > 0 Then
                            sDesc = sDesc & ", " & Mid(PACData(j), 4, iFieldSize)
                        Else
                            sDesc = Mid(PACData(j), 4, iFieldSize)
                        End If
                    ElseIf InStr(PACData(j), "PL:") > 0 Then
                        ' For example, PL:1-5 followed by PL:,9 gives 1-5,9.
                        iFieldSize = Len(PACData(j)) - 2
                        sPLYN = sPLYN & Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "EG:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sStn = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "CL:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sFeatCls = Mid(PACData(j), 4, iFieldSize)
                    ElseIf InStr(PACData(j), "CM:") > 0 Then
                        iFieldSize = Len(PACData(j)) - 2
                        sCgPntTextAttribs = Mid(PACData(j), 4, iFieldSize)
                    Else
                        iNumXMLChn = iNumXMLChn + 1
                        ReDim Preserve sXMLChnOther(iNumXMLChn)
                        sXMLChnOther(iNumXMLChn) = PACData(j)
                    End If
                Next

                'Write the Alignment / Chain Element Line
                Print(XMLNum, sSP2 & "<Alignment")
                If sAlgnName <> "" Then
                    Print(XMLNum, " name=" & Chr(34) & sAlgnName & Chr(34))
                End If
                If sDesc <> "" Then
                    Print(XMLNum, " desc=" & Chr(34) & sDesc & Chr(34))
                End If
                ' The length is written as the fixed value 99999.99 and staStart as 0. sPntList is
                ' reused here to hold the tag text and later holds the expanded point list.
                sPntList = " length=" & Chr(34) & "99999.99" & Chr(34)
                sPntList = sPntList & " staStart=" & Chr(34) & "0" & Chr(34) & ">"
                Print(XMLNum, sPntList)
                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                    PrintLine(XMLNum, " ")
                End If

                'Print the Chain Data Fields
                If sCode <> "" Or sPLYN <> "" Then
                    Print(XMLNum, sSP3 & " <CoordGeom>")
                    If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                        PrintLine(XMLNum, " ")
                    End If
                    Print(XMLNum, sSP4 & "<Chain")

                    If sCode <> "" Then
                        Print(XMLNum, " code=" & Chr(34) & sCode & Chr(34))
                    End If
                    ' ExtractPointList expands the PL: text into space-separated point names; for
                    ' example, 1-3,5 becomes 1 2 3 5, which becomes the content of the Chain.
                    ExtractPointList(sPLYN, sFirstPnt, sLastPnt, sPntList, "Space Delimiter")

                    If sCode <> "" And sFeatCls <> "G" And sFeatCls <> "F" Then
                        ' Same DTMAttribute rule as for points, except that the INI section is the
                        ' code plus a space and C.
                        sLongPointCode = sCode & " C"
                        sACram = ""

                        If Len(CWBUtil.GetIniString(sSDMSFileName, sLongPointCode, "LongDescription")) > 0 Then
                            sACram = Trim(CWBUtil.GetIniString(sSDMSFileName, sLongPointCode, "FeatureCodeClass"))
                        End If

                        If sACram <> "" Then
                            If sACram = "G" Then
                                Print(XMLNum, " DTMAttribute=" & Chr(34) & "ground" & Chr(34))
                            ElseIf sACram = "F" Then
                                Print(XMLNum, " DTMAttribute=" & Chr(34) & "feature" & Chr(34))
                            End If
                        Else
                            Print(XMLNum, " DTMAttribute=" & Chr(34) & "ground" & Chr(34))
                        End If
                    ElseIf sFeatCls = "G" Or (sCode = "" And sFeatCls <> "F") Then
                        Print(XMLNum, " DTMAttribute=" & Chr(34) & "ground" & Chr(34))
                    ElseIf sFeatCls = "F" Then
                        Print(XMLNum, " DTMAttribute=" & Chr(34) & "feature" & Chr(34))
                    End If

                    Print(XMLNum, ">")

                    ' The expanded point list is the Chain's text content, followed by any CM:
                    ' comment.
                    Print(XMLNum, sPntList)
                    If sCgPntTextAttribs <> "" Then
                        Print(XMLNum, "<!-- CM:" & sCgPntTextAttribs & " -->")
                    End If
                    Print(XMLNum, "</Chain>")
                    If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                        PrintLine(XMLNum, " ")
                    End If

                    Print(XMLNum, sSP3 & " </CoordGeom>")
                    If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                        PrintLine(XMLNum, " ")
                    End If
                End If
                Print(XMLNum, sSP2 & "</Alignment>")
                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                    PrintLine(XMLNum, " ")
                End If
            ElseIf InStr(sGeom, "CP:") > 0 Then
                ' File > Export > PAC writes BG: after the points' CP: line: it closes CgPoints and
                ' opens Alignments, as a BG: in a point record does.
                For j = iACptrBeg To iACptrEnd
                    ' Only the first BG: in the whole file switches sections. Its value is kept in
                    ' sChnName so that the final close tag is Alignments.
                    If InStr(PACData(j), "BG:") > 0 And Not bAlgnOpen Then
                        bAlgnOpen = True
                        iFieldSize = Len(PACData(j)) - 2
                        sChnName = Mid(PACData(j), 4, iFieldSize)
                        Print(XMLNum, sSP1 & "</CgPoints>")
                        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                            PrintLine(XMLNum, " ")
                        End If
                        Print(XMLNum, sSP1 & "<Alignments desc=" & Chr(34) & "SDMS Survey Chains - SDMS Standard Style" & Chr(34) & ">")
                        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                            PrintLine(XMLNum, " ")
                        End If
                    End If
                Next
            Else
                'Hold all other PAC lines which are not recognized above.
                iNumXMLChn = iNumXMLChn + 1
                ReDim Preserve sXMLChnOther(iNumXMLChn)
                sXMLChnOther(iNumXMLChn) = PACData(j)
            End If

            'initialize variables for next array pass
            iACptrBeg = iACptrEnd + 2  'Resets the beginning variable for the next time through the loop
        Next

        'Set the end line if CgPoints, otherwise set the end line of Chains Element before leaving
        If sChnName = "" Then
            ' When sChnName is set, Alignments was opened and CgPoints is already closed, so
            ' exactly one open section is closed here.
            Print(XMLNum, sSP1 & "</CgPoints>")
            If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                PrintLine(XMLNum, " ")
            End If
        Else
            Print(XMLNum, sSP1 & "</Alignments>")
            If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                PrintLine(XMLNum, " ")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads the ALI file that the caller has already opened into ALIData and ALIacPtr, where only
    ''' AC: lines start a record. It also checks any UL: and UA: lines against the job units in
    ''' sXMLUnits, sXMLAngUnit and sXMLDirUnit. lStatus gains 1 for a linear mismatch, 10 for an
    ''' angle mismatch and 100 for a direction mismatch, so a radians file in a decimal-degrees job
    ''' returns 110. The caller treats any positive lStatus as a failure and shows sErrMsg.
    ''' </summary>
    Private Sub LoadALItoMemory(ByRef ALINum As Short, ByRef lStatus As Integer, ByRef sErrMsg As String)
        Dim sTmpStr As String = ""
        Dim iFieldSize As Integer
        Dim sUnits As String = ""
        Dim sTmpUnits As String = ""
        Dim sTmpAngUnit As String = ""
        Dim sTmpDirUnit As String = ""

        lNumALI = 0
        NumALIac = 0
        lStatus = 0
        sErrMsg = ""

        While Not EOF(ALINum)
            sTmpStr = LineInput(ALINum)
            ' sUnits holds the cleaned line, not a unit; the line is stored first and then tested
            ' for tags.
            XMLCheckString(sTmpStr, sUnits)

            lNumALI = lNumALI + 1
            ReDim Preserve ALIData(lNumALI)
            ALIData(lNumALI) = sUnits

            'First determine if you are on a new AC Line and save info if you are
            If InStr(sUnits, "AC:") > 0 Then
                ' The AC: test comes first, so a header line is never also read as a unit line.
                NumALIac = NumALIac + 1
                ReDim Preserve ALIacPtr(NumALIac)
                ALIacPtr(NumALIac) = lNumALI
            ElseIf InStr(sUnits, "UL:") > 0 Then
                iFieldSize = Len(sUnits) - 2
                sTmpStr = UCase(Mid(sUnits, 4, iFieldSize))
                If Microsoft.VisualBasic.Left(sTmpStr, 1) = "M" Then
                    sTmpUnits = "Metric"
                ElseIf Microsoft.VisualBasic.Left(sTmpStr, 1) = "F" Then
                    sTmpUnits = "Imperial"
                End If
                ' The comparison ignores case. When no PAC units were found, sXMLUnits is Unknown,
                ' so any UL: line naming M or F counts as a mismatch.
                If UCase(sTmpUnits) <> UCase(sXMLUnits) Then
                    sErrMsg = "HA Units: " & sTmpUnits
                    lStatus = lStatus + 1
                End If
            ElseIf InStr(sUnits, "UA:") > 0 Then
                iFieldSize = Len(sUnits) - 2
                sTmpStr = UCase(Mid(sUnits, 4, iFieldSize))
                If Microsoft.VisualBasic.Left(sTmpStr, 1) = "D" Then
                    sTmpAngUnit = "Decimal Degrees"
                    sTmpDirUnit = "Decimal Degrees"
                ElseIf Microsoft.VisualBasic.Left(sTmpStr, 1) = "R" Then
                    sTmpAngUnit = "Radians"
                    sTmpDirUnit = "Radians"
                End If
                ' A mismatched angle unit changes the direction unit as well, because UA: sets
                ' both, so such a file usually adds 110.
                If UCase(sTmpAngUnit) <> UCase(sXMLAngUnit) Then
                    If lStatus > 0 Then
                        sErrMsg = sErrMsg & ", HA Angle Unit: " & sTmpAngUnit
                    Else
                        sErrMsg = "HA Angle Unit: " & sXMLAngUnit
                    End If
                    lStatus = lStatus + 10
                End If
                If UCase(sTmpDirUnit) <> UCase(sXMLDirUnit) Then
                    If lStatus > 0 Then
                        sErrMsg = sErrMsg & ", HA Direction Unit: " & sTmpAngUnit
                    Else
                        sErrMsg = "HA Angle Unit: " & sXMLAngUnit
                    End If
                    lStatus = lStatus + 100
                End If
            End If
        End While

        ' A final pointer to the last line is added after the loop so that the last real record
        ' has an end. Callers loop i from 1 to NumALIac - 1 and read ALIacPtr(i + 1) as the end. A
        ' file with no AC: lines leaves NumALIac at 1.
        NumALIac = NumALIac + 1
        ReDim Preserve ALIacPtr(NumALIac)
        ALIacPtr(NumALIac) = lNumALI

    End Sub

    ''' <summary>
    ''' Writes one Alignments element holding an Alignment for each ticked .ali file in the chosen
    ''' folder. For each file it loads the lines and makes three passes over the records. The first
    ''' pass finds the alignment type and the first station. The second writes StaEquation elements
    ''' from AC:EQ records. The third writes an AlignPI for each AC:SS or AC:OS record. Files that
    ''' are unticked, have no AC: records or are not of type PI are skipped, and a unit mismatch
    ''' stops the method.
    ''' </summary>
    Private Sub XML_Export_ALIInfo(ByRef XMLNum As Short, ByRef lStatus As Integer)
        Dim aliFile As Short
        Dim iChecked As Boolean
        Dim ALIFileName As CFileName
        Dim i, iFieldSize, iACPTR, iACPrtBeg, iACPtrEnd, j, k, Nm As Integer
        Dim sPISta, sPICode, sPIStaBack As String
        Dim sPIStaIntEq, sStaEqBack, sStaIntEq As String
        Dim sChnName As String
        Dim sPIXC, sPIYC As String
        Dim sALIGeom, sPntStat, sALILine, sDirection, sDescriptor As String
        Dim sCurve1Length, sCurve1Radius, sCurve2Length, sCurve2Radius As String
        Dim sInSpiralLength, sOutSpiralLength As String
        Dim sConnSpiralLength As String
        Dim sALIFile, sTmpStr, sAlignTypeTY, sMessage As String
        Dim lNumXMLALIHld As Integer
        Dim sXMLCmdsHld() As String

        Dim iNumALIxpa As Integer = 0
        ' Ticked base names are taken from grid column 1 and stored from index 1.
        Dim sXMLExportAlis(100) As String

        ' The grid is read once, before any file is opened, so the set of ticked names is fixed
        ' for the whole export.
        For i = 0 To Me.dgvXml.Rows.Count - 1
            If Me.dgvXml.Item(0, i).Value = True Then
                iNumALIxpa = iNumALIxpa + 1
                sXMLExportAlis(iNumALIxpa) = Me.dgvXml.Item(1, i).Value
            End If
        Next i

        sPICode = ""
        sPntStat = ""
        sDirection = ""
        sStaIntEq = ""
        sPIStaIntEq = ""
        sStaEqBack = ""
        ' Held PI lines are counted across all files. They are flushed into each PI that gets
        ' written, and any left over are reported at the end.
        lNumXMLALIHld = 0

        ALIFileName = New CFileName
        'Loop through all .ALI files
        Print(XMLNum, sSP1 & "<Alignments desc=" & Chr(34) & "SDMS Process - Horizontal Alignments" & Chr(34) & ">")
        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
            PrintLine(XMLNum, " ")
        End If

        ' Dir() at the bottom of the loop continues this enumeration, so no other Dir call may run
        ' between iterations.
        sALIFile = Dir(Me.txtALIDirectory.Text & "*.ali")
        Do While sALIFile <> ""
            sALIFile = Me.txtALIDirectory.Text & sALIFile

            'Getting the alignment info from the Alignment File
            ALIFileName.SetFileSpec = sALIFile
            Dim sALIFileSpec As String = ALIFileName.GetFileSpec

            aliFile = FreeFile()
            FileClose(aliFile)
            FileOpen(aliFile, sALIFileSpec, OpenMode.Input)

            'check to see if selected for processing in dgvXML & set flag
            sChnName = ALIFileName.GetBaseName
            ' The trimmed base name must equal one of the ticked names exactly. Setting i beyond
            ' the end stops the search early.
            sChnName = CWBUtil.EliminateSpaces(ALIFileName.GetBaseName, "LeadTrailing")
            iChecked = False
            For i = 1 To iNumALIxpa
                If sChnName = sXMLExportAlis(i) Then
                    iChecked = True
                    i = iNumALIxpa + 2
                End If
            Next i
            If iChecked = False Then
                GoTo CheckNextFile1
            End If

            'read .ali data into arrays
            Dim sTwoLines As String = ""
            LoadALItoMemory(aliFile, lStatus, sTwoLines)
            ' On a unit mismatch the message is shown and the method returns at once with lStatus
            ' positive, which OK_Click reports as an error.
            If lStatus > 0 Then
                sMessage = "There are Units assigned in the '" & ALIFileName.GetFileSpec & "' file.   " & vbCrLf & vbCrLf
                sMessage = sMessage & "These do not match the assigned units:  Job: " & sXMLUnits & ", Angle Unit: " & sXMLAngUnit & ", Direction Unit: " & sXMLDirUnit & "   " & vbCrLf & vbCrLf
                sMessage = sMessage & "Error with: " & sTwoLines
                MsgBox(sMessage)
                Exit Sub
            End If

            ' NumALIac includes the final extra pointer, so a value of 1 means the file had no AC:
            ' lines at all.
            If NumALIac <= 1 Then
                MsgBox("Alignment: '" & sChnName & "' is not properly defined (Number of 'AC:' Records =" & Format(NumALIac) & ") - Skipping Alignment  ")
            Else
                Dim bFirstEntry As Boolean = True

                'An alignment file with at least one PI.
                sAlignTypeTY = ""
                sALIGeom = ""
                sPISta = ""
                sPIStaBack = ""
                sPIXC = ""
                sPIYC = ""

                iACPrtBeg = 1
                ' First pass: AC:PR supplies the alignment type from TY:, and the first AC:SS or
                ' AC:OS record supplies the starting station. Setting i beyond the limit ends the
                ' loop after that record.
                For i = 1 To NumALIac - 1
                    iACPTR = ALIacPtr(i)
                    sALILine = ALIData(iACPTR)
                    If i < NumALIac - 1 Then           'Check to see if i+1 record exists in the ALIac array (i.e. there is a next line).
                        iACPtrEnd = ALIacPtr(i + 1) - 1       'Set iACPtrEnd variable
                    Else
                        ' The last record's range ends at the final pointer, which is the last
                        ' line itself.
                        iACPtrEnd = ALIacPtr(i + 1)
                    End If

                    If InStr(sALILine, "AC:PR") > 0 Then
                        For j = iACPrtBeg To iACPtrEnd        'Line is a 'Project' line, so check all component lines between the current 'AC:' line and the next 'AC:' line.
                            If InStr(ALIData(j), "TY:") > 0 Then    'Determine the Type of Alignment it is:  PI or POC
                                iFieldSize = Len(ALIData(j)) - 2
                                sAlignTypeTY = Mid(ALIData(j), 4, iFieldSize)
                            End If
                        Next j
                    ElseIf InStr(sALILine, "AC:SS") > 0 Or InStr(sALILine, "AC:OS") > 0 Then
                        For j = iACPrtBeg To iACPtrEnd        'Loop through all of the component lines for this AC:StationLine & Sets Variables for All Stations.
                            If InStr(ALIData(j), "ST:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sPISta = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "XC:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sPIXC = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "YC:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sPIYC = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "TY:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sAlignTypeTY = Mid(ALIData(j), 4, iFieldSize)
                            End If
                        Next j
                        ' A TY: inside this station record also sets the type, overriding one from
                        ' AC:PR.
                        i = NumALIac + 2
                    End If
                    iACPrtBeg = iACPtrEnd + 2  'Resets the beginning variable for the next time through the loop
                Next

                ' Only TY:PI, matched exactly and case-sensitively, is exported. A missing TY: or
                ' any other type skips the file with a message.
                If sAlignTypeTY.Length > 0 Then
                    If sAlignTypeTY <> "PI" Then
                        MsgBox("SDMS HA Is an Undefined Method  'TY:" & sAlignTypeTY & "' Only PI Based Alignments are allowed - Skipping Alignment! ")
                        GoTo CheckNextFile1
                    End If
                Else
                    MsgBox("TY: Record was not found - cannot determine the Alignment type - Skipping Alignment!    ")
                    GoTo CheckNextFile1
                End If

                ' FormatStation strips plus signs and cuts off a trailing code, so 10+00.00
                ' becomes 1000.00, which is written as staStart.
                FormatStation(0, sPISta, sPIStaBack, sPICode)
                ' The length is written as the fixed value 99999.99, and the description is the
                ' same for every alignment.
                sTmpStr = "<Alignment name=" & Chr(34) & sChnName & Chr(34)
                sTmpStr = sTmpStr & " desc=" & Chr(34) & "SDMS Horizontal Alignment" & Chr(34)
                sTmpStr = sTmpStr & " length=" & Chr(34) & "99999.99" & Chr(34) & " staStart=" & Chr(34) & sPIStaBack & Chr(34) & ">"
                Print(XMLNum, sSP2 & sTmpStr)
                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                    PrintLine(XMLNum, " ")
                End If

                'Loop for examining Station Equations
                iACPrtBeg = 1
                ' Second pass: writes one StaEquation per AC:EQ record, with staInternal from EQ:
                ' or SI:, staBack from SB: and staAhead from ST:. The two stations are formatted
                ' like staStart. A record lacking any of them shows a message and writes nothing.
                For i = 1 To NumALIac - 1
                    sAlignTypeTY = "" 'TY - Alignment Command
                    sALIGeom = ""
                    sPISta = ""
                    sPIStaBack = ""
                    sPIXC = ""
                    sPIYC = ""

                    iACPTR = ALIacPtr(i)
                    sALILine = ALIData(iACPTR)
                    If i < NumALIac - 1 Then           'Check to see if i+1 record exists in the ALIac array (i.e. there is a next line).
                        iACPtrEnd = ALIacPtr(i + 1) - 1       'Set iACPtrEnd variable
                    Else
                        iACPtrEnd = ALIacPtr(i + 1)
                    End If

                    If InStr(sALILine, "AC:EQ") > 0 Then
                        For j = iACPrtBeg To iACPtrEnd        'Loop through all of the component lines for this AC:EQ line.
                            If InStr(ALIData(j), "EQ:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sPIStaIntEq = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "SI:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sPIStaIntEq = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "SB:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sStaEqBack = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "ST:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sPISta = Mid(ALIData(j), 4, iFieldSize)
                            End If
                        Next j
                        ' All three values must be present before the element is written.
                        If sPIStaIntEq <> "" And sStaEqBack <> "" And sPISta <> "" Then
                            'Make StaEquation Elements and check for important info
                            sTmpStr = "<StaEquation staInternal=" & Chr(34) & sPIStaIntEq & Chr(34)
                            ' FormatStation fills sPIStaBack each time it is called, so the back
                            ' station is read before the same variable is reused for the ahead
                            ' station.
                            FormatStation(0, sStaEqBack, sPIStaBack, sPICode)
                            sTmpStr = sTmpStr & " staBack=" & Chr(34) & sPIStaBack & Chr(34)
                            FormatStation(0, sPISta, sPIStaBack, sPICode)
                            sTmpStr = sTmpStr & " staAhead=" & Chr(34) & sPIStaBack & Chr(34) & "/>"

                            Print(XMLNum, sSP3 & sTmpStr)
                            If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                PrintLine(XMLNum, " ")
                            End If
                        Else
                            MsgBox("Station Equation not defined correctly")
                        End If
                    End If

                    iACPrtBeg = iACPtrEnd + 2  'Resets the beginning variable for the next time through the loop
                Next

                ' Third pass: writes one AlignPI per AC:SS or AC:OS record, in file order.
                Print(XMLNum, sSP3 & "<AlignPIs>")
                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                    PrintLine(XMLNum, " ")
                End If

                iACPrtBeg = 1
                For i = 1 To NumALIac - 1
                    sAlignTypeTY = "" 'TY - Alignment Command
                    sALIGeom = ""
                    sPISta = ""
                    sPIStaBack = ""
                    sPIXC = ""
                    sPIYC = ""
                    sInSpiralLength = ""
                    sOutSpiralLength = ""
                    sConnSpiralLength = ""
                    sCurve1Radius = ""
                    sCurve2Radius = ""
                    sPntStat = ""
                    sCurve1Length = ""
                    sCurve2Length = ""
                    sDescriptor = ""

                    iACPTR = ALIacPtr(i)
                    sALILine = ALIData(iACPTR)
                    If i < NumALIac - 1 Then           'Check to see if i+1 record exists in the ALIac array (i.e. there is a next line).
                        iACPtrEnd = ALIacPtr(i + 1) - 1       'Set iACPtrEnd variable
                    Else
                        iACPtrEnd = ALIacPtr(i + 1)
                    End If

                    If InStr(sALILine, "AC:PR") > 0 Then
                        For j = iACPrtBeg To iACPtrEnd        'Line is a 'Project' line, so check all component lines between the current 'AC:' line and the next 'AC:' line.
                            If InStr(ALIData(j), "TY:") > 0 Then      'Determine the Type of Alignment it is:  PI or POC
                                iFieldSize = Len(ALIData(j)) - 2
                                sAlignTypeTY = Mid(ALIData(j), 4, iFieldSize)
                            End If
                        Next j
                    ElseIf InStr(sALILine, "AC:SS") > 0 Or InStr(sALILine, "AC:OS") > 0 Then           'Make each PI
                        ' AlignPI is opened as soon as a station record is met; its values are
                        ' then collected from the record's lines.
                        Print(XMLNum, sSP4 & "<AlignPI>")
                        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                            PrintLine(XMLNum, " ")
                        End If
                        For j = iACPrtBeg To iACPtrEnd        'Loop through all of the component lines for this AC:StationLine & Sets Variables for All Stations.
                            If InStr(ALIData(j), "ST:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sPISta = Mid(ALIData(j), 4, iFieldSize)
                                ' The station is formatted as soon as ST: is read, giving
                                ' sPIStaBack for the Station element and sPICode for the PI code;
                                ' for example, ST:12+50,A gives station 1250 and code A.
                                FormatStation(0, sPISta, sPIStaBack, sPICode)
                            ElseIf InStr(ALIData(j), "XC:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sPIXC = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "YC:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sPIYC = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "RA:") > 0 Or InStr(ALIData(j), "R1:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sCurve1Radius = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "R2:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sCurve2Radius = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "S1:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sInSpiralLength = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "S2:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sOutSpiralLength = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "S3:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sConnSpiralLength = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "L1:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sCurve1Length = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "L2:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sCurve2Length = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "PN:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sDescriptor = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "SI:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sPntStat = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "TY:") > 0 Then
                                iFieldSize = Len(ALIData(j)) - 2
                                sAlignTypeTY = Mid(ALIData(j), 4, iFieldSize)
                            ElseIf InStr(ALIData(j), "AC:") > 0 Then
                                ' A header line inside the range, as in the first record, is
                                ' ignored rather than held.
                                iFieldSize = Len(ALIData(j)) - 2
                            Else
                                ' Any other tag is held so it can be written as a comment inside
                                ' the next PI that has coordinates.
                                lNumXMLALIHld = lNumXMLALIHld + 1
                                ReDim Preserve sXMLCmdsHld(lNumXMLALIHld)
                                sXMLCmdsHld(lNumXMLALIHld) = ALIData(j)
                            End If
                        Next j

                        ' The PI code defaults to 1 when the station had no code after a comma.
                        If sPICode = "" Then sPICode = "1"

                        ' The PI and all of its parts are written only when both XC: and YC: were
                        ' found.
                        If sPIXC <> "" And sPIYC <> "" Then
                            sTmpStr = "<PI code=" & Chr(34) & sPICode & Chr(34)
                            If sPntStat <> "" Then
                                sTmpStr = sTmpStr & " desc=" & Chr(34) & sPntStat & Chr(34)
                            End If
                            If sDescriptor <> "" Then
                                sTmpStr = sTmpStr & " name=" & Chr(34) & sDescriptor & Chr(34)
                            End If

                            ' Held lines are emitted as comments at the start of the PI content
                            ' and then cleared, so each is written once.
                            If lNumXMLALIHld > 0 Then
                                sTmpStr = sTmpStr & ">"
                                For k = 1 To lNumXMLALIHld
                                    sTmpStr = sTmpStr & "<!-- " & sXMLCmdsHld(k) & " -->"
                                Next
                                lNumXMLALIHld = 0
                                Erase sXMLCmdsHld
                            Else
                                sTmpStr = sTmpStr & ">"
                            End If
                            ' Coordinates are written YC first, then XC.
                            sTmpStr = sTmpStr & sPIYC & " " & sPIXC & "</PI>"

                            Print(XMLNum, sSP5 & sTmpStr)
                            If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                PrintLine(XMLNum, " ")
                            End If

                            ' Parts always follow in the same order: PI, Station, InSpiral,
                            ' Curve1, ConnSpiral, Curve2, OutSpiral; each appears only when its
                            ' values were read.
                            If sPIStaBack <> "" Then
                                sTmpStr = "<Station>" & sPIStaBack & "</Station>"
                                Print(XMLNum, sSP5 & sTmpStr)
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                            End If

                            If sInSpiralLength <> "" Then
                                Print(XMLNum, sSP5 & "<InSpiral>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                ' The in-spiral runs from radius 0 to the absolute value of the
                                ' first curve radius.
                                sTmpStr = "<Spiral length=" & Chr(34) & sInSpiralLength & Chr(34) & " radiusEnd=" & Chr(34) & Format(Math.Abs(Val(sCurve1Radius)), "")
                                sTmpStr = sTmpStr & Chr(34) & " radiusStart=" & Chr(34) & Format(0, "") & Chr(34)
                                ' Rotation follows the sign of the first radius: positive gives
                                ' cw, while zero, negative or missing gives ccw, since Val of
                                ' empty text is 0.
                                If Val(sCurve1Radius) > 0 Then
                                    sTmpStr = sTmpStr & " rot=" & Chr(34) & "cw" & Chr(34) & " spiType=" & Chr(34) & "clothoid" & Chr(34) & ">"
                                Else
                                    sTmpStr = sTmpStr & " rot=" & Chr(34) & "ccw" & Chr(34) & " spiType=" & Chr(34) & "clothoid" & Chr(34) & ">"
                                End If

                                Print(XMLNum, sSP6 & sTmpStr)

                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                ' Start, PI and End are written as empty elements.
                                Print(XMLNum, sSP7 & "<Start/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP7 & "<PI/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP7 & "<End/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP6 & "</Spiral>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP5 & "</InSpiral>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                            End If

                            If sCurve1Radius <> "" Then
                                Print(XMLNum, sSP5 & "<Curve1>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If

                                ' A positive radius gives rot cw and the absolute value is
                                ' written; for example, R1:-450 gives rot ccw with radius 450. The
                                ' length is added only when L1: was present.
                                If Val(sCurve1Radius) > 0 Then
                                    If sCurve1Length <> "" Then
                                        sTmpStr = "<Curve rot=" & Chr(34) & "cw" & Chr(34) & " radius=" & Chr(34) & Format(Math.Abs(Val(sCurve1Radius)), "") & Chr(34) & " length=" & Chr(34) & sCurve1Length & Chr(34) & ">"
                                    Else
                                        sTmpStr = "<Curve rot=" & Chr(34) & "cw" & Chr(34) & " radius=" & Chr(34) & Format(Math.Abs(Val(sCurve1Radius)), "") & Chr(34) & ">"
                                    End If
                                Else
                                    If sCurve1Length <> "" Then
                                        sTmpStr = "<Curve rot=" & Chr(34) & "ccw" & Chr(34) & " radius=" & Chr(34) & Format(Math.Abs(Val(sCurve1Radius)), "") & Chr(34) & " length=" & Chr(34) & sCurve1Length & Chr(34) & ">"
                                    Else
                                        sTmpStr = "<Curve rot=" & Chr(34) & "ccw" & Chr(34) & " radius=" & Chr(34) & Format(Math.Abs(Val(sCurve1Radius)), "") & Chr(34) & ">"
                                    End If
                                End If

                                Print(XMLNum, sSP6 & sTmpStr)
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If

                                Print(XMLNum, sSP7 & "<Start/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP7 & "<PI/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP7 & "<End/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP6 & "</Curve>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP5 & "</Curve1>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                            End If

                            ' The connecting spiral is written only when S3: was present.
                            If sConnSpiralLength <> "" Then
                                Print(XMLNum, sSP5 & "<ConnSpiral>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If

                                ' The connecting spiral runs from the first curve radius to the
                                ' second and turns with the sign of the first.
                                sTmpStr = "<Spiral length=" & Chr(34) & sConnSpiralLength & Chr(34) & " radiusStart=" & Chr(34) & Format(Math.Abs(Val(sCurve1Radius)), "")
                                sTmpStr = sTmpStr & Chr(34) & " radiusEnd=" & Chr(34) & Format(Math.Abs(Val(sCurve2Radius)), "") & Chr(34)
                                If Val(sCurve1Radius) > 0 Then
                                    sTmpStr = sTmpStr & " rot=" & Chr(34) & "cw" & Chr(34) & " spiType=" & Chr(34) & "clothoid" & Chr(34) & ">"
                                Else
                                    sTmpStr = sTmpStr & " rot=" & Chr(34) & "ccw" & Chr(34) & " spiType=" & Chr(34) & "clothoid" & Chr(34) & ">"
                                End If

                                Print(XMLNum, sSP6 & sTmpStr)
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP7 & "<Start/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP7 & "<PI/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP7 & "<End/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP6 & "</Spiral>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP5 & "</ConnSpiral>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                            End If

                            If sCurve2Radius <> "" Then
                                Print(XMLNum, sSP5 & "<Curve2>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If

                                ' Same rules as Curve1, using R2: and L2:.
                                If Val(sCurve2Radius) > 0 Then
                                    If sCurve2Length <> "" Then
                                        sTmpStr = "<Curve rot=" & Chr(34) & "cw" & Chr(34) & " radius=" & Chr(34) & Format(Math.Abs(Val(sCurve2Radius)), "") & Chr(34) & " length=" & Chr(34) & sCurve2Length & Chr(34) & ">"
                                    Else
                                        sTmpStr = "<Curve rot=" & Chr(34) & "cw" & Chr(34) & " radius=" & Chr(34) & Format(Math.Abs(Val(sCurve2Radius)), "") & Chr(34) & ">"
                                    End If
                                Else
                                    If sCurve2Length <> "" Then
                                        sTmpStr = "<Curve rot=" & Chr(34) & "ccw" & Chr(34) & " radius=" & Chr(34) & Format(Math.Abs(Val(sCurve2Radius)), "") & Chr(34) & " length=" & Chr(34) & sCurve2Length & Chr(34) & ">"
                                    Else
                                        sTmpStr = "<Curve rot=" & Chr(34) & "ccw" & Chr(34) & " radius=" & Chr(34) & Format(Math.Abs(Val(sCurve2Radius)), "") & Chr(34) & ">"
                                    End If
                                End If

                                Print(XMLNum, sSP6 & sTmpStr)
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP7 & "<Start/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP7 & "<PI/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP7 & "<End/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP6 & "</Curve>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP5 & "</Curve2>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                            End If

                            ' The out-spiral is written only when S2: was present.
                            If sOutSpiralLength <> "" Then
                                Print(XMLNum, sSP5 & "<OutSpiral>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If

                                ' The out-spiral starts from the second curve radius when there is
                                ' one, otherwise from the first, and ends at radius 0; its
                                ' rotation follows the sign of that same radius.
                                If sCurve2Radius <> "" Then
                                    sTmpStr = "<Spiral length=" & Chr(34) & sOutSpiralLength & Chr(34) & " radiusStart=" & Chr(34) & Format(Math.Abs(Val(sCurve2Radius)), "")
                                    sTmpStr = sTmpStr & Chr(34) & " radiusEnd=" & Chr(34) & Format(0, "") & Chr(34)
                                    If Val(sCurve2Radius) > 0 Then
                                        sTmpStr = sTmpStr & " rot=" & Chr(34) & "cw" & Chr(34) & " spiType=" & Chr(34) & "clothoid" & Chr(34) & ">"
                                    Else
                                        sTmpStr = sTmpStr & " rot=" & Chr(34) & "ccw" & Chr(34) & " spiType=" & Chr(34) & "clothoid" & Chr(34) & ">"
                                    End If

                                Else
                                    sTmpStr = "<Spiral length=" & Chr(34) & sOutSpiralLength & Chr(34) & " radiusStart=" & Chr(34) & Format(Math.Abs(Val(sCurve1Radius)), "")
                                    sTmpStr = sTmpStr & Chr(34) & " radiusEnd=" & Chr(34) & Format(0, "") & Chr(34)
                                    If Val(sCurve1Radius) > 0 Then
                                        sTmpStr = sTmpStr & " rot=" & Chr(34) & "cw" & Chr(34) & " spiType=" & Chr(34) & "clothoid" & Chr(34) & ">"
                                    Else
                                        sTmpStr = sTmpStr & " rot=" & Chr(34) & "ccw" & Chr(34) & " spiType=" & Chr(34) & "clothoid" & Chr(34) & ">"
                                    End If

                                End If

                                Print(XMLNum, sSP6 & sTmpStr)
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If

                                Print(XMLNum, sSP7 & "<Start/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP7 & "<PI/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP7 & "<End/>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP6 & "</Spiral>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                                Print(XMLNum, sSP5 & "</OutSpiral>")
                                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                    PrintLine(XMLNum, " ")
                                End If
                            End If

                            Print(XMLNum, sSP4 & "</AlignPI>")
                            If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                                PrintLine(XMLNum, " ")
                            End If
                        End If
                    End If

                    iACPrtBeg = iACPtrEnd + 2  'Resets the beginning variable for the next time through the loop
                Next

                ' Closes the PI list and the Alignment of the current file.
                Print(XMLNum, sSP3 & "</AlignPIs>")
                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                    PrintLine(XMLNum, " ")
                End If
                Print(XMLNum, sSP2 & "</Alignment>")
                If Me.chkWhitespace.CheckState >= CheckState.Checked Then
                    PrintLine(XMLNum, " ")
                End If

            End If

' Skipped files and finished files both arrive here, so each opened file number is closed before
' Dir moves on to the next file.
CheckNextFile1:

            FileClose(aliFile)
            sALIFile = Dir()   ' Get next file.
        Loop

        Print(XMLNum, sSP1 & "</Alignments>")
        If Me.chkWhitespace.CheckState >= CheckState.Checked Then
            PrintLine(XMLNum, " ")
        End If

        ' Held lines still present here come from station records without coordinates, because
        ' writing a PI flushes and clears them; they are all listed in one message.
        If lNumXMLALIHld > 0 Then
            sMessage = "The following " & Format(lNumXMLALIHld) & " ALI File Commands were not handled:     " & vbCrLf & vbCrLf
            For Nm = 1 To lNumXMLALIHld
                sMessage = sMessage & sXMLCmdsHld(Nm) & vbCrLf
            Next
            MsgBox(sMessage)
        End If

        ALIFileName = Nothing

    End Sub


    ''' <summary>
    ''' Returns sLine with each tab replaced by sSP1: four spaces when whitespace is on, and nothing
    ''' when it is off or when XML_Export_HeaderInfo has not yet run. For example, a, tab, b becomes
    ''' a, four spaces, b. Each pass replaces the first remaining tab, and iDim, the original
    ''' length, is always long enough for Mid to take the rest of the line.
    ''' </summary>
    Private Function ReplaceTabs(ByVal sLine As String) As String
        'replaces chr(9) (tabs) from text line w/ sSP1 spaces
        Dim sTmpLine As String
        Dim iTabPos As Long, iDim As Long

        sTmpLine = sLine
        iDim = sLine.Length

        While InStr(sTmpLine, Chr(9)) > 0
            iTabPos = InStr(sTmpLine, Chr(9))
            If iTabPos = 1 Then
                sTmpLine = sSP1 & Mid(sTmpLine, iTabPos + 1, iDim)
            Else
                sTmpLine = Mid(sTmpLine, 1, iTabPos - 1) & sSP1 & Mid(sTmpLine, iTabPos + 1, iDim)
            End If
        End While
        ReplaceTabs = sTmpLine
    End Function

    ''' <summary>
    ''' Keeps only printable ASCII characters 32 to 126, so tabs, line breaks and any character
    ''' above 126 are dropped. An ampersand becomes the word and, and a double quote becomes a space
    ''' followed by Inch; for example, Pipe 6" &amp; Tee becomes Pipe 6 Inch and Tee. sOutXMLString
    ''' is rebuilt from empty on each call.
    ''' </summary>
    Private Sub XMLCheckString(ByRef sInXMLString As String, ByRef sOutXMLString As String)
        Dim i As Integer
        Dim sTmpChar As String

        'This routine takes the input string and removes all non-compliant 
        'characters and returns the compliant new string in sOutXMLString

        sOutXMLString = ""
        For i = 1 To Len(sInXMLString)
            sTmpChar = Mid(sInXMLString, i, 1)
            If sTmpChar >= Chr(32) And sTmpChar <= Chr(126) Then
                If sTmpChar = Chr(38) Then 'This one is an ampersand "&"
                    sOutXMLString = sOutXMLString & "and"
                ElseIf sTmpChar = Chr(34) Then 'This one is an double quote "
                    sOutXMLString = sOutXMLString & " Inch"
                Else
                    sOutXMLString = sOutXMLString & sTmpChar
                End If
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Turns a chain point list into the text written inside a Chain element. sValues receives the
    ''' expanded names separated by a space when sDelimiter is Space Delimiter in any case, or by a
    ''' comma otherwise. Dots, colons and semicolons count as separators and spaces are removed, a
    ''' doubled separator becomes a GAP entry, and a dash expands a range in either direction. With
    ''' plain numbers, 1-3,,5 becomes 1 2 3 GAP 5.
    ''' </summary>
    Private Sub ExtractPointList(ByRef sPL As String, ByRef sFirst As String, ByRef sLast As String, ByRef sValues As String, ByVal sDelimiter As String)
        Dim sTmpChar, sNxtChar As String
        Dim lLen, i, j, k, l As Integer
        Dim iStnFirst, iStnLast As Integer
        Dim sCur As String
        Dim sDelim As String
        Dim sDescriptor As String = ""
        Dim sDescLast As String = ""
        Dim sParseList(0) As String
        Dim sTmpStr As String

        sFirst = ""
        sValues = ""
        lLen = Len(sPL)

        sDelim = ","
        If UCase(sDelimiter) = "SPACE DELIMITER" Then
            sDelim = " "
        End If

        'Turn all separators into commas and remove the spaces from the PointList string
        sTmpStr = ""
        ' First pass normalises separators, so 1.3;5 becomes 1,3,5 and 1 - 3 becomes 1-3.
        For i = 1 To lLen
            sTmpChar = Mid(sPL, i, 1)
            If sTmpChar = "." Or sTmpChar = ":" Or sTmpChar = ";" Then
                sTmpChar = ","
            End If
            If sTmpChar <> " " Then
                sTmpStr = sTmpStr & sTmpChar
            End If
        Next

        'Replace all Commas which are not between two numbers with a ",GAP" string
        sValues = ""
        sNxtChar = ""
        ' Second pass marks empty entries: each comma directly followed by another becomes ,GAP,
        ' so 1,,5 becomes 1,GAP,5. The final character is added after the loop because the loop
        ' stops one short.
        For i = 1 To lLen - 1
            sTmpChar = Mid(sTmpStr, i, 1)
            sNxtChar = Mid(sTmpStr, i + 1, 1)
            If sTmpChar = "," And sNxtChar = "," Then
                sValues = sValues & ",GAP"
            Else
                sValues = sValues & sTmpChar
            End If
        Next i
        sValues = sValues & sNxtChar

        'Parse the sValues into an array of number values or "GAP" (gap values)
        Dim lMax As Short = ParseString(sParseList, sValues, ",")

        'Recreate the sValues, one point at a time
        sValues = ""
        ' ParseString splits on commas and returns the count, and entries are read from index 1 up
        ' to that count. A GAP entry is copied through as GAP.
        sDescriptor = ""
        For i = 1 To lMax
            If sParseList(i) = "GAP" Then
                sValues = sValues & sParseList(i) & sDelim
            Else
                ' A dash marks a range. The text before it gives the descriptor and first number,
                ' and the text after it gives the last number, whose own descriptor is not used.
                ' Every number in between is written with the first descriptor.
                j = InStr(1, sParseList(i), "-", CompareMethod.Text)
                If j > 0 Then
                    GetPrefixAndNumber(Mid(sParseList(i), 1, j - 1), sDescriptor, iStnFirst)
                Else
                    GetPrefixAndNumber(Mid(sParseList(i), 1), sDescriptor, iStnFirst)
                End If
                If j > 0 Then
                    sDescLast = ""
                    GetPrefixAndNumber(Mid(sParseList(i), j + 1), sDescLast, iStnLast)
                    k = 1
                    ' A step of -1 handles descending ranges, so with plain numbers 5-3 gives 5 4
                    ' 3.
                    If iStnFirst > iStnLast Then k = -1
                    For l = iStnFirst To iStnLast Step k
                        sValues = sValues & sDescriptor & l & sDelim
                    Next
                Else
                    sValues = sValues & sDescriptor & iStnFirst & sDelim
                End If

            End If
        Next

        'Get rid of the Last delimiter from the String.
        sCur = Mid(sValues, 1, Len(sValues) - 1)
        ' Every entry was followed by the delimiter, so the last character is cut off before outer
        ' spaces are trimmed.
        sValues = CWBUtil.EliminateSpaces(sCur, "LeadTrailing")

    End Sub

    ''' <summary>
    ''' With option 0, 12+34.56,A gives sOutSta 1234.56 and sCode A, and without a comma sCode stays
    ''' empty. An empty station, or one that starts with a comma, gives 0. Any option other than 0
    ''' returns both outputs empty. Both outputs are trimmed of outer spaces at the end.
    ''' </summary>
    Private Sub FormatStation(ByRef lOption As Integer, ByRef sInSta As String, ByRef sOutSta As String, ByRef sCode As String)
        'This sub is used to format all unusual stations from the ALI file
        'The purpose of this Sub is to accept a station, then return it in an understandable format
        Dim i, j As Integer
        Dim sTmpStaString, sTmpStaChar As String

        sOutSta = ""
        sCode = ""
        j = Len(sInSta)

        'Option 0: strip the pluses and return the text after the first comma as the code

        If lOption = 0 Then
            For i = 1 To j
                sTmpStaChar = Mid(sInSta, i, 1)
                If sTmpStaChar <> "+" And sTmpStaChar <> "," Then
                    sOutSta = sOutSta & sTmpStaChar
                End If
                If sTmpStaChar = "," Then
                    ' Right(sInSta, j - i) takes the j - i characters after the comma at position
                    ' i; for 10+00,PC, j is 8 and i is 6, giving PC. Setting i beyond the end then
                    ' stops the copy at this first comma.
                    sCode = Microsoft.VisualBasic.Right(sInSta, j - i)
                    i = j + 2
                End If
            Next i

            ' Applied before trimming, so a station made only of plus signs also becomes 0.
            If sOutSta = "" Then sOutSta = "0"

        End If

        'Strip all leading and trailing spaces out of sOutSta
        sTmpStaString = sOutSta
        sOutSta = CWBUtil.EliminateSpaces(sTmpStaString, "LeadTrailing")
        'Strip all leading and trailing spaces out of sCode
        sTmpStaString = sCode
        sCode = CWBUtil.EliminateSpaces(sTmpStaString, "LeadTrailing")

    End Sub


End Class
