' Reads a LandXML file through the MSXML DOM, detects which kinds of survey data it holds, and
' writes them out as a tagged-line PAC file, as one ALI file per chosen horizontal alignment, or
' both, then can rebuild and redraw the job from them. Choosing or retyping the XML file runs
' XMLOpenValidate, which loads the document, fills the alignment grid and presets the PAC and ALI
' options; OK_Click then checks the inputs, asks before replacing files, calls ImportXML2ALI for
' each checked row and ImportXML2PAC once, and hands off to Import_and_Display. Every method
' shares the single form-level document and the form-level node and element variables. The
' SelectionNamespaces property is switched between the LandXML 1.0 and 1.1 namespaces, so what an
' "lx:" query matches depends on the last setProperty call made before it. OK is only meaningful
' after XMLOpenValidate has loaded the document.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Friend Class frmImportXML
    Inherits System.Windows.Forms.Form
    ' -- XML Document and Nodes Required for XML Input Processing
    ' -----------------------------------------------------------
    Dim oXMLDoc As MSXML2.DOMDocument
    ''' <summary>
    ''' The node lists, nodes and elements below are shared by every method, not declared per call,
    ''' so a method that is iterating oNodeList or oNode must not call another method that reassigns
    ''' them inside that loop; XMLOpenValidate calls PopulateAlignmentGrid before starting its own
    ''' loops for this reason.
    ''' </summary>
    Dim oNodeList2 As MSXML2.IXMLDOMNodeList ' -- Node List Available for All XML Processes
    Dim oNodeList As MSXML2.IXMLDOMNodeList ' -- Node List Available for All XML Processes
    Dim oNodeList3 As MSXML2.IXMLDOMNodeList ' -- Node List Available for All XML Processes
    Dim oNodeList5 As MSXML2.IXMLDOMNodeList ' -- Node List Available for All XML Processes
    Dim oNodeList4 As MSXML2.IXMLDOMNodeList ' -- Node List Available for All XML Processes
    Dim oNodeList6 As MSXML2.IXMLDOMNodeList ' -- Node List Available for All XML Processes
    Dim oNode3 As MSXML2.IXMLDOMNode
    Dim oNode As MSXML2.IXMLDOMNode
    Dim oNode2 As MSXML2.IXMLDOMNode
    Dim oNode4 As MSXML2.IXMLDOMNode
    Dim oNode5 As MSXML2.IXMLDOMNode
    Dim oNode6 As MSXML2.IXMLDOMNode
    ' -- XML Elements Associated with All XML Use
    ' --------------------------------------------------------
    Dim oElem2 As MSXML2.IXMLDOMElement
    ''' <summary>
    ''' Element variables receive nodes from the lists above through late-bound assignment, with
    ''' Option Strict Off allowing the implicit conversion; the numeral in each name matches the
    ''' nesting depth at which the methods use it.
    ''' </summary>
    Dim oElem As MSXML2.IXMLDOMElement
    Dim oElem3 As MSXML2.IXMLDOMElement
    Dim oElem5 As MSXML2.IXMLDOMElement
    Dim oElem4 As MSXML2.IXMLDOMElement
    Dim oElem6 As MSXML2.IXMLDOMElement
    ' <======================================================= Declarations Global to this Form Only ======================================================>
    Dim XMLOpen As Boolean
    ' <======================================================= End of Global Declarations Area ===========================================================>

    Private Sub frmImportXML_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' <=========================================================== frmImportXML_Load ================================================================>

        XMLOpen = False

        ' <======== Setup XML Object Variable as Late Binding since User Can Turn Off Validate on Load ====>

        Try
            ' The parser is created by ProgID at run time, so the form still opens when that
            ' parser version is not registered; the Catch leaves oXMLDoc as Nothing and the check
            ' below turns the import controls off.
            oXMLDoc = CreateObject("MSXML2.DOMDocument.4.0")
        Catch
            oXMLDoc = Nothing
        End Try
        If Not oXMLDoc Is Nothing Then
            ' With async off, Load blocks until parsing finishes and its Boolean result reports
            ' success, which XMLOpenValidate relies on when it tests the return value directly.
            oXMLDoc.async = False
        End If

        ' <-------------------------------------------------------------------------------------------------->

        txtXMLFile.Enabled = True
        chkXMLValidate.Enabled = True
        chkXMLValidate.CheckState = System.Windows.Forms.CheckState.Checked
        btnXMLBrowse.Enabled = True
        ' Until an XML file has loaded, only the file box, the validate option and the XML browse
        ' button are live; the PAC and ALI options are enabled later by XMLOpenValidate according
        ' to what the file contains.
        chkPAC.Enabled = False
        chkALI.Enabled = False
        btnPACBrowse.Enabled = False
        btnALIBrowse.Enabled = False
        txtPACFile.Enabled = False
        chkPACDisplay.Enabled = False
        chkALIDisplay.Enabled = False
        txtALIDirectory.Enabled = False

        XMLValDisp.Text = " "
        XMLValDisp.Enabled = False

        ' Without a parser every path that touches oXMLDoc would fail, so the file entry and
        ' browse button stay disabled and the user can only cancel.
        If oXMLDoc Is Nothing Then
            txtXMLFile.Enabled = False
            chkXMLValidate.Enabled = True
            chkXMLValidate.CheckState = System.Windows.Forms.CheckState.Checked
            btnXMLBrowse.Enabled = False
            MsgBox("MicroSoft XML Parser 4.0 has not been installed.     " & Chr(10) & Chr(10) & "The SDMS Import XML process controls are turned off.    " & Chr(10) & Chr(10) & "Select Cancel to exit.")
        Else
            ' The grid's column order is Import flag, alignment name, file name, the same order
            ' PopulateAlignmentGrid uses when it adds rows and the order OK_Click reads back by
            ' the Alignment and Filename cell names; the two rows are cleared at once, so the grid
            ' is empty after load.
            dgvXML.Rows.Add(True, "TEST1", "FILE1")
            dgvXML.Rows.Add(True, "TEST2", "FILE2")
            dgvXML.Rows.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick the folder that receives the ALI files, starting from the job folder.
    ''' </summary>
    Private Sub btnALIBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnALIBrowse.Click
        ' <=========================================================== btnALIBrowse_Click ================================================================>

        ctlALIFolderBrowse.SelectedPath = gsJobPath

        If ctlALIFolderBrowse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' A backslash is appended because OK_Click joins this directory and each grid file
            ' name by plain concatenation, with no separator of its own.
            txtALIDirectory.Text = ctlALIFolderBrowse.SelectedPath & "\"
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick the LandXML input file, starting in the job folder.
    ''' </summary>
    Private Sub btnXMLBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnXMLBrowse.Click
        '<=========================================================== btnXMLBrowse_Click ================================================================>
        On Error GoTo ErrHandler

        ' Putting a wildcard pattern in FileName makes the dialog open in the job folder showing
        ' only .xml files.
        ctlXMLFileOpen.FileName = gsJobPath & "*.xml"

        If ctlXMLFileOpen.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            GoTo ExitPoint
        Else
            ' Setting the text raises txtXMLFile_TextChanged, which opens and checks the chosen
            ' file, so no separate load call is needed here.
            txtXMLFile.Text = ctlXMLFileOpen.FileName
        End If

        Exit Sub

ErrHandler:



ExitPoint:
    End Sub

    ''' <summary>
    ''' Lets the user choose the PAC output file through a save dialog that starts in the job
    ''' folder.
    ''' </summary>
    Private Sub btnPACBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPACBrowse.Click
        '<=========================================================== btnPACBrowse_Click ================================================================>
        On Error GoTo ErrHandler

        ' The wildcard pattern opens the dialog in the job folder, listing existing .pac files.
        ctlPACFileSave.FileName = gsJobPath & "*.pac"

        If ctlPACFileSave.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            GoTo ExitPoint
        Else
            ' Only the path is stored; nothing is written until OK_Click runs ImportXML2PAC.
            txtPACFile.Text = ctlPACFileSave.FileName
        End If

        Exit Sub

ErrHandler:



ExitPoint:

    End Sub

    ''' <summary>
    ''' Closing here writes nothing; all output is produced only in OK_Click.
    ''' </summary>
    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel.Click
        '<=========================================================== Cancel_Click ================================================================>

        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns the ALI output controls and the alignment grid on or off with the ALI option,
    ''' reloading the XML document first if none is loaded yet.
    ''' </summary>
    Private Sub chkALI_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkALI.CheckStateChanged
        '<=========================================================== chkALI_CheckStateChanged ================================================================>
        Dim lStatus As Integer
        ' XMLOpen is True once a document has loaded, and XMLOpenValidate also sets it True for a
        ' moment while it unchecks this box, so that this handler does not start a second load
        ' from inside the first one.
        If XMLOpen = False Then
            XMLOpenValidate(lStatus)
        End If

        ' lStatus is zero both when the reload succeeded and when no reload was needed, since a
        ' skipped call leaves it at its default of 0.
        If lStatus = 0 Then

            ' CheckState values of 1 or more cover both Checked and Indeterminate, so either
            ' enables the ALI controls.
            If chkALI.CheckState >= 1 Then
                lblALIDirectory.Enabled = True
                txtALIDirectory.Enabled = True
                btnALIBrowse.Enabled = True
                chkALIDisplay.Enabled = True
                dgvXML.Enabled = True
            Else
                lblALIDirectory.Enabled = False
                txtALIDirectory.Enabled = False
                btnALIBrowse.Enabled = False
                chkALIDisplay.Enabled = False
                dgvXML.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Enables the PAC file name, browse button and display option while the PAC option is checked.
    ''' </summary>
    Private Sub chkPAC_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPAC.CheckStateChanged
        '<=========================================================== chkBtnPAC_CheckStateChanged ================================================================>

        If chkPAC.CheckState >= 1 Then
            lblPACFilename.Enabled = True
            txtPACFile.Enabled = True
            btnPACBrowse.Enabled = True
            ' The display option is offered only while gnGraphicEditsSaved is 0; otherwise it
            ' stays disabled and the PAC is written without being displayed.
            If gnGraphicEditsSaved = 0 Then
                chkPACDisplay.Enabled = True
            End If

        Else
            lblPACFilename.Enabled = False
            txtPACFile.Enabled = False
            btnPACBrowse.Enabled = False
            chkPACDisplay.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Checks the form inputs, asks before replacing existing PAC or ALI files, writes the ALI
    ''' files and then the PAC file, and either hands off to Import_and_Display or reports the
    ''' outcome before closing the form.
    ''' </summary>
    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
        '<=========================================================== OK_Click ================================================================>

        Dim sPACFile As String
        Dim sALIFile As String
        Dim sRdwyNM As String
        Dim nRdwy As Integer
        Dim nArray() As String
        Dim bOverwioteFile As Boolean
        Dim i As Integer
        Dim nRow As Integer
        Dim ans As Object
        Dim nNumALI As Integer
        Dim lStatus As Integer
        Dim bALIFileExists As Boolean
        Dim nFound As Integer
        Dim sFileExists As String

        Dim drv As String
        drv = ""
        Dim sDirPart As String
        sDirPart = ""
        Dim nam As String
        nam = ""
        Dim ext As String
        ext = ""
        Dim iFirstALI As Boolean

        ' nArray holds the checked ALI file names from index 1 upward, matching the 1-based loop
        ' in Import_and_Display, so up to 100 names fit.
        ReDim nArray(100)

        iFirstALI = False

        ' Each check ends the click with a message and leaves every option as it was, so the user
        ' can correct the entry and press OK again.
        If Len(txtXMLFile.Text) <= 0 Then
            MsgBox("Must provide an XML Import Filename")
            Exit Sub
        End If

        If chkPAC.CheckState <= 0 And chkALI.CheckState <= 0 Then
            MsgBox("At least one of the two conversion options (Processed SDMS Job, or Horizontal Alignment) must be selected.")
            Exit Sub
        End If

        If chkPAC.CheckState >= 1 And Len(txtPACFile.Text) <= 0 Then
            MsgBox("The PAC File has been checked - please enter the PAC Output Filename.  ")
            Exit Sub
        End If

        If chkALI.CheckState >= 1 And Len(txtALIDirectory.Text) <= 0 Then
            MsgBox("The ALI File has been checked - please enter the ALI Output Directory.  ")
            Exit Sub
        End If

        '<---------- Check for Files already Exists Logic Here ----------->

        bOverwioteFile = False


        ' If the PAC file already exists, answering No unchecks the PAC option and sets
        ' bOverwioteFile, which stops the run below so the user can see which output was dropped
        ' before continuing.
        If chkPAC.CheckState >= 1 Then
            sFileExists = txtPACFile.Text
            If Dir(sFileExists) <> "" Then
                ans = MsgBox("The PAC File: '" & sFileExists & "' already exists - Do you want to replace it?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo)
                If ans = MsgBoxResult.Yes Then
                    chkPAC.CheckState = System.Windows.Forms.CheckState.Checked
                ElseIf ans = MsgBoxResult.No Then
                    ' Unchecking the PAC box raises chkPAC_CheckStateChanged, which disables the
                    ' PAC file controls as well.
                    chkPAC.CheckState = System.Windows.Forms.CheckState.Unchecked
                    bOverwioteFile = True
                End If
            End If
        End If

        nNumALI = 0

        ' nNumALI counts the checked rows, and at least one is required when the ALI option is on.
        If chkALI.CheckState >= 1 Then
            bALIFileExists = False

            ' <------ We have  .PAC and .ALI For XML Processing - We must create at least one ALI ----------------------->

            If dgvXML.Rows.Count > 0 Then
                ' The checked test reads column 0, the check-box column, and keeps each checked
                ' row's file name for the overwrite prompts below and for Import_and_Display.
                For i = 0 To dgvXML.Rows.Count - 1
                    If dgvXML(0, i).Value = True Then
                        bALIFileExists = True
                        nNumALI = nNumALI + 1
                        nArray(nNumALI) = dgvXML.Rows(i).Cells("Filename").Value
                    End If
                Next i
            End If

            If bALIFileExists = False Then
                MsgBox("The ALI File has been checked - please select Alignment(s) to transfer.  ")
                Exit Sub
            End If

            ' Each checked ALI file is tested on disk as directory plus file name, for example
            ' "C:\Job\" and "Main.ali" give "C:\Job\Main.ali".
            For i = 1 To nNumALI

                ' <-------------- Check to See if Any ALI Files Already Existing ------------------------>

                sFileExists = txtALIDirectory.Text & nArray(i)
                If Dir(sFileExists) <> "" Then
                    ans = MsgBox("The ALI File: '" & sFileExists & "' already exists - Do you want to replace it?", _
                    MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo)
                    If ans = MsgBoxResult.Yes Then
                        chkALI.CheckState = System.Windows.Forms.CheckState.Checked
                    ElseIf ans = MsgBoxResult.No Then
                        ' On No, every grid row with that file name is unticked, so duplicate
                        ' names are all dropped together; the name is blanked in nArray so
                        ' Import_and_Display skips it.
                        bALIFileExists = False
                        If dgvXML.Rows.Count > 0 Then
                            For nRow = 0 To dgvXML.Rows.Count - 1
                                If dgvXML.Rows(nRow).Cells("Filename").Value = nArray(i) Then
                                    bALIFileExists = True
                                    dgvXML.Rows(nRow).Cells("Import").Value = False
                                    bOverwioteFile = True
                                End If
                            Next
                            ' Blanking leaves the slot in place, so nNumALI still counts it and
                            ' the later loops must tolerate empty entries.
                            nArray(i) = ""
                        End If
                        chkALI.CheckState = System.Windows.Forms.CheckState.Checked
                    End If
                End If

                ' <----------------------------------------------------------------------------------------->

            Next
        End If

        ' Any No answer ends the click after the message; because the declined outputs are now
        ' unchecked, pressing OK again writes only what remains.
        If bOverwioteFile = True Then
            MsgBox("This process turned off the check boxes for existing data not to be replaced." & Chr(13) & Chr(10) & "You can now change the names of the files or press OK in Import XML to continue as set.")
            Exit Sub
        End If

        ' <------------------------------------------------------------------------------------------------------------------->

        nFound = 0

        ' nFound numbers the alignments actually exported, starting at 1; ImportXML2ALI treats the
        ' value 1 as its first call in this run and only then shows the settings dialog and sets
        ' the unit globals.
        If chkALI.CheckState >= 1 Then
            If dgvXML.Rows.Count > 0 Then
                For i = 0 To dgvXML.Rows.Count - 1
                    If dgvXML.Rows(i).Cells("Import").Value = True Then
                        nFound = nFound + 1
                        sALIFile = txtALIDirectory.Text + dgvXML.Rows(i).Cells("Filename").Value
                        sRdwyNM = dgvXML.Rows(i).Cells("Alignment").Value
                        ' nRdwy receives the ALI status: 0 on success, 1 when the settings dialog
                        ' was cancelled.
                        ImportXML2ALI(sALIFile, sRdwyNM, nFound, nRdwy)
                        ' bCmdCancel is set by the settings dialog opened on the first call;
                        ' cancelling skips the PAC export and leaves this form open.
                        If bCmdCancel = True Then
                            GoTo ExitPoint
                        End If
                        ' When display is requested, each ALI written successfully is passed to
                        ' CompileAlignmentFiles by file name plus extension alone, without its
                        ' folder.
                        If nRdwy = 0 And chkALIDisplay.CheckState >= 1 Then
                            Call SplitPath(sALIFile, drv, sDirPart, nam, ext)
                            sFileExists = nam & ext
                            Call CompileAlignmentFiles(sFileExists, 0, iFirstALI)
                        End If
                    End If
                Next i
            End If
            ' After the per-file calls, one final CompileAlignmentFiles call with "ALL" and mode 1
            ' follows, made even when no row was exported.
            sFileExists = "ALL"
            Call CompileAlignmentFiles(sFileExists, 1, iFirstALI)
        End If


        ' nRdwy is reset so the outcome tests below reflect only the PAC export, not the last ALI
        ' result.
        nRdwy = 0
        If chkPAC.CheckState >= 1 Then
            ' The file name is passed in parentheses, so ImportXML2PAC gets a copy and the ByRef
            ' parameter cannot change the text box.
            Call ImportXML2PAC((txtPACFile.Text), nRdwy)
            If nRdwy = 0 And chkPACDisplay.CheckState >= 1 Then

            End If
        End If

        ' Display is chosen when a requested PAC display succeeded or an ALI display was
        ' requested; for example PAC checked with display off and ALI unchecked falls through to
        ' the success message when nRdwy is 0.
        If ((nRdwy = 0 And chkPAC.CheckState >= 1) And chkPACDisplay.CheckState >= 1) Or ((chkALIDisplay.CheckState >= 1) And chkALI.CheckState >= 1) Then
            Call Import_and_Display(nArray, nNumALI)
        Else
            If ((nRdwy = 0) And chkPAC.CheckState >= 1) Or chkALI.CheckState >= 1 Then
                MsgBox("XML Import process completed successfully   ")
            Else
                If ((nRdwy <> 0) And chkPAC.CheckState >= 1) Or chkALI.CheckState >= 1 Then
                    MsgBox("Error(s) occurred during XML Import process - Please check files for validity   ")
                End If
            End If
        End If

        ' The main view's status bar is cleared and the view refreshed before this form closes.
        My.Forms.View.ClearStatusBar()
        My.Forms.View.Refresh()
        Me.Close()

' Reached only through a cancel in the ALI settings dialog; the form stays open so the user can
' change options and retry.
ExitPoint:
    End Sub
    ''' <summary>
    ''' Opens and checks the XML file as soon as the typed or browsed path names an existing file,
    ''' so typing a partial path does nothing until it resolves.
    ''' </summary>
    Private Sub txtXMLFile_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtXMLFile.TextChanged
        ' <=========================================================== txtXMLFile_TextChanged ================================================================>

        Dim lStatus As Integer
        Dim drv As String
        Dim sDirPart As String
        Dim nam As String
        Dim ext As String
        drv = ""
        sDirPart = ""
        nam = ""
        ext = ""

        ' SplitPath fills drv, sDirPart, nam and ext, and only nam is tested below.
        Call SplitPath(txtXMLFile.Text, drv, sDirPart, nam, ext)

        ' Both tests are needed: Dir must find the file, and the split must produce a base name.
        If Dir(txtXMLFile.Text) <> "" And nam <> "" Then
            txtXMLFile.Refresh()
            XMLValDisp.Enabled = False
            XMLValDisp.Text = " "
            XMLValDisp.Refresh()

            Dim bValDeflt As Boolean
            bValDeflt = False

            ' Checking the validate box here raises chkXMLValidate_CheckStateChanged, which
            ' already calls XMLOpenValidate; bValDeflt then stops the call below, so each newly
            ' found file is loaded exactly once.
            If chkXMLValidate.CheckState <= 0 Then
                chkXMLValidate.CheckState = System.Windows.Forms.CheckState.Checked
                chkXMLValidate.Refresh()
                bValDeflt = True
            End If

            ' With validation already on, this is the only place the new file gets loaded.
            If Len(txtXMLFile.Text) > 0 And bValDeflt = False Then
                XMLOpenValidate(lStatus)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching validation on or off reloads the current file so the displayed status and the
    ''' enabled options match the new setting.
    ''' </summary>
    Private Sub chkXMLValidate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkXMLValidate.CheckStateChanged
        ' <=========================================================== chkXMLValidate_CheckStateChanged ================================================================>
        Dim lStatus As Integer
        If Len(txtXMLFile.Text) > 0 Then
            XMLOpenValidate(lStatus)
        End If

    End Sub

    ''' <summary>
    ''' Loads the XML file into oXMLDoc with or without validation, fills the alignment grid, and
    ''' then presets the PAC and ALI options from what the document contains; lStatus returns 0 only
    ''' when the load succeeded.
    ''' </summary>
    Private Sub XMLOpenValidate(ByRef lStatus As Integer)
        ' <=========================================================== XMLOpenValidate ================================================================>

        Dim bPACExists As Boolean
        Dim bALIExists As Boolean
        Dim bDTMExists As Boolean
        Dim bAllDataExists As Boolean
        Dim i As Integer
        Dim nALI As Integer
        Dim j As Integer
        Dim k As Integer
        Dim arr() As String
        Dim sMsg As String
        Dim iFirstALI As Boolean

        bPACExists = False
        bALIExists = False
        bDTMExists = False
        bAllDataExists = True
        nALI = 0

        Cursor = System.Windows.Forms.Cursors.WaitCursor
        ReDim arr(100)

        ' lStatus starts at failure, so every exit before a successful Load reports 1 to the
        ' caller.
        lStatus = 1

        XMLOpen = False

        ' A missing file stops here, before any control is reset, so the earlier state of the form
        ' remains.
        If Dir(txtXMLFile.Text) = "" Then
            MsgBox("XML File: '" & txtXMLFile.Text & "' Does not Exist.  ")
            GoTo ExitPoint
        End If

        ' All outputs are switched off before loading, so a failed load leaves nothing selectable
        ' from a previously loaded file.
        chkPAC.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkPAC.Enabled = False
        txtPACFile.Text = ""
        txtPACFile.Enabled = False
        btnPACBrowse.Enabled = False
        chkPACDisplay.Enabled = False

        ' XMLOpen is set True just while chkALI is unchecked, so chkALI_CheckStateChanged skips
        ' its own call back into this method, then set False again because no document is loaded
        ' yet.
        XMLOpen = True
        chkALI.CheckState = System.Windows.Forms.CheckState.Unchecked
        XMLOpen = False
        chkALI.Enabled = False
        txtALIDirectory.Text = ""
        txtALIDirectory.Enabled = False
        btnALIBrowse.Enabled = False
        chkALIDisplay.Enabled = False
        dgvXML.Rows.Clear()
        dgvXML.Enabled = False

        ' Refresh repaints the status label at once, since the synchronous Load below holds the UI
        ' thread until parsing ends.
        XMLValDisp.Text = "(Opening and trying to Validate...)"
        XMLValDisp.Refresh()

        ' validateOnParse has to be set before Load; with it on, a document that fails validation
        ' against its schema or DTD makes Load return False.
        If chkXMLValidate.CheckState >= 1 Then
            oXMLDoc.validateOnParse = True
        Else
            oXMLDoc.validateOnParse = False
        End If

        ' Load returns True only when the file parsed, and passed validation when that was
        ' requested.
        If oXMLDoc.Load(txtXMLFile.Text) Then
            If chkXMLValidate.CheckState >= 1 Then
                XMLValDisp.Text = "(Validated)"
            Else
                XMLValDisp.Text = "(Opened - Not Validated)"
            End If
            XMLValDisp.Enabled = False
            XMLOpen = True
            lStatus = 0

            chkPAC.Enabled = True
            chkALI.Enabled = True

            ' The grid is filled before the detection loops below because it reassigns the shared
            ' oNodeList and oNode variables.
            Call PopulateAlignmentGrid()

        Else
            chkPAC.Enabled = False
            chkALI.Enabled = False
            XMLValDisp.Text = " "
            If chkXMLValidate.CheckState >= 1 Then
                sMsg = "The XML Import File with Validation failed to open - "
                sMsg = sMsg & "try turning off the Validate Option.  "
                XMLValDisp.Text = "(Not Opened)"
            Else
                sMsg = "The XML Import File failed to open - "
                sMsg = sMsg & "file is invalid.   "
                XMLValDisp.Text = "(Invalid XML File)"
            End If

            ' A percent sign in the path gets an extra hint in the failure message.
            If InStr(txtXMLFile.Text, "%") > 0 Then
                sMsg = sMsg & " The '%' in the filename may also be a problem.   "
            End If

            XMLValDisp.Enabled = False
            MsgBox(sMsg)

        End If

        ' Everything after this point queries oXMLDoc, so a failed load leaves here with lStatus
        ' 1.
        If lStatus <> 0 Then
            GoTo ExitPoint
        End If

        '<------- Make settings in path and then loop to retrieve ---------->

        oXMLDoc.setProperty("SelectionNamespaces", "xmlns:lx='http://www.landxml.org/schema/LandXML-1.0'")
        ' From here the lx prefix is bound to the LandXML 1.0 namespace; elements of a 1.1 file
        ' lie in another namespace and are not matched by these queries.
        bDTMExists = False

        ' bDTMExists becomes True as soon as any CgPoints element exists under the root in the 1.0
        ' namespace; the loop keeps running but changes nothing after that.
        oNodeList = oXMLDoc.SelectNodes("lx:LandXML/lx:CgPoints")
        For Each oNode In oNodeList
            If Not bDTMExists Then
                oElem = oNode
                If Not oElem Is Nothing Then
                    bDTMExists = True   ' <------------------------------------------------------------CgPoints Node Exists
                End If
            End If
        Next

        bPACExists = False
        If Not bPACExists Then

            ' Each 1.0 alignment whose first child is CoordGeom is counted and named, for the
            ' warning message further down; the first alignment whose first child is anything else
            ' sets bPACExists, and later alignments are not examined.
            oNodeList = oXMLDoc.SelectNodes("lx:LandXML/lx:Alignments/lx:Alignment")
            For Each oNode In oNodeList
                If Not bPACExists Then  ' <---------------------------------------Find First PAC
                    oElem = oNode
                    If Not oElem Is Nothing Then
                        Dim szDTMVal As String
                        ' childNodes(0) is the first child node of any type, so a comment or text
                        ' node placed first is tested instead of the geometry element.
                        szDTMVal = oElem.childNodes(0).baseName
                        If InStr(szDTMVal, "CoordGeom") > 0 Then
                            nALI = nALI + 1
                            szDTMVal = oElem.getAttribute("name").ToString & ""
                            If Len(szDTMVal) > 0 Then
                                arr(nALI) = szDTMVal
                            Else
                                arr(nALI) = "<Undefined>"
                            End If
                        Else
                            ' bPACExists only stops this loop; it is not used afterwards.
                            bPACExists = True
                        End If
                    End If
                End If
            Next
        End If

        ' The remaining checks use the LandXML 1.1 namespace, so a 1.0 file contributes only
        ' bDTMExists and the CoordGeom list above.
        oXMLDoc.setProperty("SelectionNamespaces", "xmlns:lx='http://www.landxml.org/schema/LandXML-1.1'")
        bAllDataExists = False

        ' bAllDataExists becomes True when a CgPoints desc contains the survey-points marker in
        ' any letter case, since desc is upper-cased before the search.
        oNodeList = oXMLDoc.SelectNodes("lx:LandXML/lx:CgPoints")

        For Each oNode In oNodeList
            If Not bAllDataExists Then
                oElem = oNode
                If Not oElem Is Nothing Then
                    Dim szAtrValue As String
                    szAtrValue = UCase(oElem.getAttribute("desc").ToString & "")
                    If InStr(szAtrValue, "SDMS SURVEY POINTS") > 0 Then
                        bAllDataExists = True  ' SDMS Points Exist
                    End If
                End If
            End If
        Next

        If Not bAllDataExists Then

            ' Tested only when no marked CgPoints was found: an Alignments desc with the
            ' survey-chains marker also counts as PAC data.
            oNodeList = oXMLDoc.SelectNodes("lx:LandXML/lx:Alignments")
            For Each oNode In oNodeList
                If Not bAllDataExists Then
                    oElem = oNode
                    If Not oElem Is Nothing Then
                        Dim szAtrValue As String
                        szAtrValue = UCase(oElem.getAttribute("desc").ToString & "")

                        If InStr(szAtrValue, "SDMS SURVEY CHAINS") > 0 Then
                            bAllDataExists = True  ' SDMS Chains Exist
                        End If

                    End If
                End If
            Next
        End If

        chkPAC.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtPACFile.Text = ""

        ' The PAC option is preselected when either kind of point or chain data was found;
        ' checking it raises chkPAC_CheckStateChanged, which enables the file name box.
        If bAllDataExists Or bDTMExists Then
            chkPAC.CheckState = System.Windows.Forms.CheckState.Checked
            ' The default PAC name is the job name plus ".PAC".
            txtPACFile.Text = gsJob & ".PAC"
        Else
            chkPAC.Enabled = False
        End If

        bALIExists = False

        ' ALI output is offered only when some 1.1 Alignments desc contains both the process
        ' marker and the horizontal-alignment marker, the same test PopulateAlignmentGrid and
        ' ImportXML2ALI use.
        oNodeList = oXMLDoc.SelectNodes("lx:LandXML/lx:Alignments")

        For Each oNode In oNodeList
            oElem = oNode
            If Not oElem Is Nothing Then
                Dim szDTMVal As String
                szDTMVal = UCase(oElem.getAttribute("desc").ToString & "")
                ' <--------- Check for New SDMS Descriptor that was CGAssign before 9/18/2007 -------------------------------------
                If InStr(szDTMVal, "SDMS PROCESS") > 0 And InStr(szDTMVal, "HORIZONTAL ALIGNMENT") > 0 Then
                    bALIExists = True   ' <------------------------------------Alignments Exist as Specified by LandXML Specifications
                End If
            End If
        Next

        chkALI.CheckState = System.Windows.Forms.CheckState.Unchecked

        ' XMLOpen is already True here, so checking the box runs chkALI_CheckStateChanged without
        ' a reload and it enables the ALI controls and the grid that PopulateAlignmentGrid left
        ' disabled.
        If bALIExists Then
            chkALI.CheckState = System.Windows.Forms.CheckState.Checked
            txtALIDirectory.Text = gsJobPath
        Else
            chkALI.Enabled = False
        End If

        ' From here to the end of the method any run-time error is skipped and execution continues
        ' with the next statement.
        On Error Resume Next

        oXMLDoc.setProperty("SelectionNamespaces", "xmlns:lx='http://www.landxml.org/schema/LandXML-1.1'")

        ' Lists the CoordGeom alignments counted in the 1.0 pass, one name per line, with
        ' "<Undefined>" where an alignment has no name.
        If nALI > 0 Then
            sMsg = "The following Alignment(s) were created with PCPT Chain Geometry and cannot be Imported into the ALI File:    " & Chr(10) & Chr(10)
            For i = 1 To nALI
                sMsg = sMsg & "Alignment Name:  " & arr(i) & Chr(10)
            Next i
            MsgBox(sMsg)

        End If

        ' <--------------------------- No Important SDMS Tagged Data in .XML File -------------------------------------->
        If nALI = 0 And bAllDataExists = False And bALIExists = False And bDTMExists = False Then
            MsgBox("This XML File doesn't have SDMS PAC, ALI, or DTM Tags defined - unable to interpret the file.    ")
        End If

        ' The tab shown follows this priority: points or chains (0), then horizontal alignments
        ' (1), then 1.0 CgPoints (2); when none applies the tab is left unchanged.
        If bAllDataExists Then
            Me.TabControl1.SelectedIndex = 0
        Else
            If bALIExists Then
                Me.TabControl1.SelectedIndex = 1
            Else
                If bDTMExists Then
                    Me.TabControl1.SelectedIndex = 2
                End If
            End If
        End If

' Reached on both success and failure, so the wait cursor set at the start is always cleared.
ExitPoint:
        Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds one grid row, checked by default, for each named child of every 1.1 Alignments element
    ''' whose desc carries both the process and horizontal-alignment markers, pairing the alignment
    ''' name with the ALI file name derived from it.
    ''' </summary>
    Private Sub PopulateAlignmentGrid()
        '<=========================================================== PopulateAlignmentGrid ================================================================>

        Dim szDTMVal As String
        Dim arr As String
        Dim nALI As Integer
        Dim file As New CFileName
        Dim szFile As String
        Dim sDTMName As String
        Dim szDTMAtrValue As String

        oXMLDoc.setProperty("SelectionNamespaces", "xmlns:lx='http://www.landxml.org/schema/LandXML-1.1'")

        ' XMLOpenValidate clears txtALIDirectory before calling this, so the path is normally
        ' built under "C:\"; only the base name and extension survive into the grid, so the folder
        ' does not matter.
        szFile = "C:\"
        If Len(txtALIDirectory.Text) > 0 Then
            If Strings.Right(txtALIDirectory.Text, 1) <> "\" Then
                txtALIDirectory.Text = txtALIDirectory.Text & "\"
            End If
            szFile = txtALIDirectory.Text
        End If

        ' The Alignments groups are the 1.1 elements; a 1.0 file therefore produces no rows.
        oNodeList = oXMLDoc.SelectNodes("lx:LandXML/lx:Alignments")
        nALI = 0
        For Each oNode In oNodeList
            nALI = nALI + 1
            oElem = oNode
            If Not oElem Is Nothing Then
                szDTMAtrValue = UCase(oElem.getAttribute("desc").ToString & "")
                ' <--------- Check for New SDMS Descriptor that was CGAssign before 9/18/2007 -------------------------------------
                If InStr(szDTMAtrValue, "SDMS PROCESS") > 0 And InStr(szDTMAtrValue, "HORIZONTAL ALIGNMENT") > 0 Then
                    ' <------------------------------------Alignments Exist as Specified by LandXML Specifications
                    oNodeList2 = oNode.childNodes
                    For Each oNode2 In oNodeList2
                        oElem2 = oNode2
                        sDTMName = oElem2.getAttribute("name").ToString & ""
                        szDTMAtrValue = oElem2.getAttribute("desc").ToString & ""

                        If Len(sDTMName) > 0 Then
                            ' Only leading and trailing spaces are removed; for example " Main
                            ' Line " becomes "Main Line" and the spec becomes "C:\Main Line.ali".
                            arr = EliminateSpaces(sDTMName, "LeadTrailing")
                            ' CFileName parses the spec, and the row keeps its base name and
                            ' extension joined by a dot, without the folder.
                            file.SetFileSpec = szFile & arr & ".ali"
                            If Len(arr) > 0 Then
                                arr = file.GetBaseName & "." & file.GetExtension
                                ' The row keeps the untrimmed name for display and matching, while
                                ' ImportXML2ALI trims both sides before comparing; two alignments
                                ' with the same name give two rows with the same file name.
                                dgvXML.Rows.Add(True, sDTMName, arr)
                            End If
                        End If
                    Next
                End If
            End If
        Next

        file = Nothing


        If dgvXML.Rows.Count > 0 Then
            dgvXML.Rows(0).Selected = True
        End If

        ' The grid is left disabled here; it is enabled again only through
        ' chkALI_CheckStateChanged when the ALI option is checked.
        dgvXML.Enabled = False

    End Sub
    ''' <summary>
    ''' Writes the PAC file as one tagged line per value: project and units header lines, a point
    ''' block for each CgPoint, chain blocks from marked alignment groups, and a closing time stamp
    ''' line; lStatus is always 0 here.
    ''' </summary>
    Private Sub ImportXML2PAC(ByRef sPACFile As String, ByRef lStatus As Integer)

        ' <=========================================================== ImportXML2PAC ================================================================>

        Dim file As CFileName
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer
        Dim nNumStringPtr As Integer
        Dim nNumAttributes As Integer
        Dim sFilename As String
        Dim sStrings() As String
        Dim sExtendedStr() As String
        Dim sInputStr As String
        Dim iFileNum As Short
        Dim szDTMVal As String
        Dim sPtCode As String
        Dim sPtAttri As String
        Dim sElev As String
        Dim sExternStr As String
        Dim sProjKindStr As String
        Dim sProjNMStr As String
        Dim sZoneStr As String
        Dim sSubZoneStr As String
        Dim stationStr As String
        Dim sEastings As String
        Dim sNorthings As String
        Dim sPtElev As String
        Dim sFMName As String
        Dim sFMDesc As String
        Dim sName As String
        Dim bSDMS As Boolean
        Dim bFirstTime As Boolean
        Dim sPIXa As String
        Dim sPIYa As String
        Dim sPIName As String
        Dim sPIDesc As String
        Dim sPICode As String
        Dim sStation As String
        Dim sRadius As String
        Dim sLength As String
        Dim sRotate As String
        Dim sEq As String
        Dim sAttrName As String
        Dim sAttrValue As String
        Dim sFileExists As String

        ' FileOpen in Output mode creates the file or truncates an existing one, so a PAC already
        ' on disk is replaced in full.
        lStatus = 0
        file = New CFileName
        file.SetFileSpec = sPACFile
        sFilename = file.GetFileSpec
        iFileNum = FreeFile()
        FileClose(iFileNum)
        FileOpen(iFileNum, sFilename, OpenMode.Output)
        ' The first line is a comment record giving the source XML path.
        PrintLine(iFileNum, "CM:" & "XML Import Created File from '" & txtXMLFile.Text & "'")

        Dim szAtrValue As String
        Dim sDTMName As String
        Dim sDTMAtrValue As String
        Dim sDTMVal As String

        ' At this point the lx prefix is still bound to the 1.1 namespace, the last setting made
        ' by XMLOpenValidate or ImportXML2ALI, so project and units are read only from 1.1
        ' documents.
        oElem = oXMLDoc.SelectSingleNode("/lx:LandXML/lx:Project")
        If Not oElem Is Nothing Then
            szAtrValue = oElem.getAttribute("name").ToString & ""
            If szAtrValue <> "" Then
                PrintLine(iFileNum, "PR:" & szAtrValue)
            End If
            szAtrValue = oElem.getAttribute("desc").ToString & ""
            If szAtrValue <> "" Then
                PrintLine(iFileNum, "ID:" & szAtrValue)
            End If
        End If

        ' AC:PR closes the project header lines before the units lines.
        PrintLine(iFileNum, "AC:PR")

        ' Linear units become UL:M or UL:F, and angular units UA:R or UA:D only for the two
        ' recognised unit names; any other angular unit writes no UA line.
        oElem = oXMLDoc.SelectSingleNode("/lx:LandXML/lx:Units/lx:Metric")
        If Not oElem Is Nothing Then
            PrintLine(iFileNum, "UL:M")
            szAtrValue = oElem.getAttribute("angularUnit").ToString & ""
            If UCase(szAtrValue) = "RADIANS" Then
                PrintLine(iFileNum, "UA:R")
            ElseIf UCase(szAtrValue) = "DECIMAL DEGREES" Then
                PrintLine(iFileNum, "UA:D")
            End If
        Else
            oElem = oXMLDoc.SelectSingleNode("/lx:LandXML/lx:Units/lx:Imperial")
            If Not oElem Is Nothing Then
                PrintLine(iFileNum, "UL:F")
                szAtrValue = oElem.getAttribute("angularUnit").ToString & ""
                If UCase(szAtrValue) = "RADIANS" Then
                    PrintLine(iFileNum, "UA:R")
                ElseIf UCase(szAtrValue) = "DECIMAL DEGREES" Then
                    PrintLine(iFileNum, "UA:D")
                End If
            End If
        End If

        '<-------------------------- Process Points That Exist in CGPoints ------------------------------>

        oXMLDoc.setProperty("SelectionNamespaces", "xmlns:lx='http://www.landxml.org/schema/LandXML-1.0'")

        ' m counts the extra colon-tagged lines collected for the current point; both it and the
        ' array are reset after each point is written.
        m = 0
        Erase sExtendedStr

        ' This pass uses the 1.0 namespace and takes every CgPoints element, whatever its desc;
        ' the 1.1 pass below requires the survey-points marker in desc.
        oNodeList = oXMLDoc.SelectNodes("lx:LandXML/lx:CgPoints")

        For Each oNode In oNodeList

            oElem = oNode
            If Not oElem Is Nothing Then
                szAtrValue = UCase(oElem.getAttribute("desc").ToString & "")
                oNodeList2 = oNode.childNodes

                For Each oNode2 In oNodeList2

                    ' A child with no child nodes is copied out as one trimmed line of its text; a
                    ' child with nested content is written as a full point block.
                    If Not oNode2.hasChildNodes Then
                        sInputStr = oNode2.text()

                        sName = EliminateSpaces(sInputStr, "LeadTrailing")
                        PrintLine(iFileNum, sName)

                    Else

                        sPtCode = ""
                        sPtAttri = ""
                        sElev = ""
                        sDTMVal = ""
                        sExternStr = ""
                        sProjKindStr = ""
                        sProjNMStr = ""
                        sZoneStr = ""
                        sSubZoneStr = ""

                        ' AC:PD opens each point block; the lines after it come from the point's
                        ' attributes, the tagged child lines, and its coordinates.
                        PrintLine(iFileNum, "AC:PD")

                        oNodeList3 = oNode2.childNodes
                        ' The children are counted first because tagged lines are only collected
                        ' when there are at least two of them.
                        j = 0
                        For Each oNode3 In oNodeList3

                            j = j + 1
                        Next

                        ' Each child text is sorted by the first known tag it contains anywhere in
                        ' the text, tested in this order, so a text holding both "CM:" and "DI:"
                        ' is kept as the CM line; unknown tags with a colon as third character go
                        ' to sExtendedStr in order.
                        If j > 1 Then
                            i = 0
                            For Each oNode3 In oNodeList3
                                i = i + 1
                                sInputStr = oNode3.text()
                                sProjNMStr = EliminateSpaces(sInputStr, "LeadTrailing")
                                If InStr(UCase(sProjNMStr), "CM:") > 0 Then
                                    sExternStr = sProjNMStr
                                ElseIf InStr(UCase(sProjNMStr), "DI:") > 0 Then
                                    sPtCode = sProjNMStr
                                ElseIf InStr(UCase(sProjNMStr), "LN:") > 0 Then
                                    sPtAttri = sProjNMStr
                                ElseIf InStr(UCase(sProjNMStr), "WD:") > 0 Then
                                    sProjKindStr = sProjNMStr
                                ElseIf InStr(UCase(sProjNMStr), "HT:") > 0 Then
                                    sElev = sProjNMStr
                                ElseIf InStr(UCase(sProjNMStr), "TY:") > 0 Then
                                    sDTMVal = sProjNMStr
                                ElseIf InStr(UCase(sProjNMStr), "CN:") > 0 Then
                                    sZoneStr = sProjNMStr
                                ElseIf Mid(sProjNMStr, 3, 1) = ":" Then
                                    ReDim Preserve sExtendedStr(m)
                                    sExtendedStr(m) = sProjNMStr
                                    m = m + 1
                                End If
                            Next
                        End If
                        ' Attribute lines are written in a fixed order: PN name, GM:C for curve
                        ' geometry, FE code, CL:F or CL:G for the DTM attribute, PD desc.
                        oElem2 = oNode2
                        If Not oElem2 Is Nothing Then
                            szAtrValue = oElem2.getAttribute("name").ToString & ""
                            If szAtrValue <> "" Then
                                PrintLine(iFileNum, "PN:" & szAtrValue)
                            End If
                            szAtrValue = oElem2.getAttribute("pointGeometry").ToString & ""
                            If UCase(szAtrValue) = "CURVE" Then     ' <----------- Point Geometry
                                PrintLine(iFileNum, "GM:" & "C")
                            End If
                            szAtrValue = oElem2.getAttribute("code").ToString & ""
                            If szAtrValue <> "" Then
                                PrintLine(iFileNum, "FE:" & szAtrValue)
                            End If
                            szAtrValue = oElem2.getAttribute("DTMAttribute").ToString & ""
                            If UCase(szAtrValue) = "FEATURE" Then
                                PrintLine(iFileNum, "CL:" & "F")
                            End If
                            If UCase(szAtrValue) = "GROUND" Then
                                PrintLine(iFileNum, "CL:" & "G")
                            End If
                            szAtrValue = oElem2.getAttribute("desc").ToString & ""
                            If szAtrValue <> "" Then
                                PrintLine(iFileNum, "PD:" & szAtrValue)
                            End If

                            If sExternStr <> "" Then
                                PrintLine(iFileNum, sExternStr)
                            End If
                            If sPtCode <> "" Then
                                PrintLine(iFileNum, sPtCode)
                            End If
                            If sPtAttri <> "" Then
                                PrintLine(iFileNum, sPtAttri)
                            End If
                            If sElev <> "" Then
                                PrintLine(iFileNum, sElev)
                            End If
                            If sProjKindStr <> "" Then
                                PrintLine(iFileNum, sProjKindStr)
                            End If
                            If sDTMVal <> "" Then
                                PrintLine(iFileNum, sDTMVal)
                            End If
                            If sZoneStr <> "" Then
                                PrintLine(iFileNum, sZoneStr)
                            End If
                            ' The HT line has already been written, so ParseXYZ can reuse sElev,
                            ' sProjNMStr and sProjKindStr as outputs for the coordinate fields.
                            szAtrValue = oElem2.text & ""
                            If szAtrValue <> "" Then
                                ' The first space-separated value goes to YY and the second to XX;
                                ' for example "5000.10 2000.20 10.30" writes XX:2000.20,
                                ' YY:5000.10 and ZZ:10.30.
                                ParseXYZ(szAtrValue, sElev, sProjNMStr, sProjKindStr)
                                If sProjNMStr <> "" Then
                                    PrintLine(iFileNum, "XX:" & sProjNMStr)
                                End If
                                If sElev <> "" Then
                                    PrintLine(iFileNum, "YY:" & sElev)
                                End If
                                If sProjKindStr <> "" Then
                                    PrintLine(iFileNum, "ZZ:" & sProjKindStr)
                                End If
                            End If
                            ' The unrecognised tagged lines come last in each point block, in the
                            ' order they appeared.
                            For i = 0 To m - 1
                                PrintLine(iFileNum, sExtendedStr(i))
                            Next
                            m = 0
                            Erase sExtendedStr
                        End If
                    End If
                Next
            End If
        Next

        '<-------------------------- Process Points That Exist in CGPoints ------------------------------>

        oXMLDoc.setProperty("SelectionNamespaces", "xmlns:lx='http://www.landxml.org/schema/LandXML-1.1'")

        ' This second pass over CgPoints runs under the 1.1 namespace and uses the same point
        ' block layout as the 1.0 pass.
        oNodeList = oXMLDoc.SelectNodes("lx:LandXML/lx:CgPoints")

        For Each oNode In oNodeList

            oElem = oNode
            If Not oElem Is Nothing Then
                szAtrValue = UCase(oElem.getAttribute("desc").ToString & "")

                ' Only CgPoints groups whose desc contains the survey-points marker are written,
                ' ignoring letter case.
                If InStr(szAtrValue, "SDMS SURVEY POINTS") > 0 Then
                    oNodeList2 = oNode.childNodes
                    For Each oNode2 In oNodeList2
                        If Not oNode2.hasChildNodes Then
                            sInputStr = oNode2.text()

                            sName = EliminateSpaces(sInputStr, "LeadTrailing")
                            PrintLine(iFileNum, sName)

                        Else

                            sPtCode = ""
                            sPtAttri = ""
                            sElev = ""
                            sDTMVal = ""
                            sExternStr = ""
                            sProjKindStr = ""
                            sProjNMStr = ""
                            sZoneStr = ""
                            sSubZoneStr = ""

                            PrintLine(iFileNum, "AC:PD")

                            oNodeList3 = oNode2.childNodes
                            j = 0
                            For Each oNode3 In oNodeList3

                                j = j + 1
                            Next

                            If j > 1 Then
                                i = 0
                                For Each oNode3 In oNodeList3
                                    i = i + 1
                                    sInputStr = oNode3.text()
                                    sProjNMStr = EliminateSpaces(sInputStr, "LeadTrailing")
                                    If InStr(UCase(sProjNMStr), "CM:") > 0 Then
                                        sExternStr = sProjNMStr
                                    ElseIf InStr(UCase(sProjNMStr), "DI:") > 0 Then
                                        sPtCode = sProjNMStr
                                    ElseIf InStr(UCase(sProjNMStr), "LN:") > 0 Then
                                        sPtAttri = sProjNMStr
                                    ElseIf InStr(UCase(sProjNMStr), "WD:") > 0 Then
                                        sProjKindStr = sProjNMStr
                                    ElseIf InStr(UCase(sProjNMStr), "HT:") > 0 Then
                                        sElev = sProjNMStr
                                    ElseIf InStr(UCase(sProjNMStr), "TY:") > 0 Then
                                        sDTMVal = sProjNMStr
                                    ElseIf InStr(UCase(sProjNMStr), "CN:") > 0 Then
                                        sZoneStr = sProjNMStr
                                    ElseIf Mid(sProjNMStr, 3, 1) = ":" Then
                                        ReDim Preserve sExtendedStr(m)
                                        sExtendedStr(m) = sProjNMStr
                                        m = m + 1
                                    End If
                                Next
                            End If
                            oElem2 = oNode2
                            If Not oElem2 Is Nothing Then
                                szAtrValue = oElem2.getAttribute("name").ToString & ""
                                If szAtrValue <> "" Then
                                    PrintLine(iFileNum, "PN:" & szAtrValue)
                                End If
                                szAtrValue = oElem2.getAttribute("pointGeometry").ToString & ""
                                If UCase(szAtrValue) = "CURVE" Then     ' <----------- Point Geometry
                                    PrintLine(iFileNum, "GM:" & "C")
                                End If
                                szAtrValue = oElem2.getAttribute("code").ToString & ""
                                If szAtrValue <> "" Then
                                    PrintLine(iFileNum, "FE:" & szAtrValue)
                                End If
                                szAtrValue = oElem2.getAttribute("DTMAttribute").ToString & ""
                                If UCase(szAtrValue) = "FEATURE" Then
                                    PrintLine(iFileNum, "CL:" & "F")
                                End If
                                If UCase(szAtrValue) = "GROUND" Then
                                    PrintLine(iFileNum, "CL:" & "G")
                                End If
                                szAtrValue = oElem2.getAttribute("desc").ToString & ""
                                If szAtrValue <> "" Then
                                    PrintLine(iFileNum, "PD:" & szAtrValue)
                                End If

                                If sExternStr <> "" Then
                                    PrintLine(iFileNum, sExternStr)
                                End If
                                If sPtCode <> "" Then
                                    PrintLine(iFileNum, sPtCode)
                                End If
                                If sPtAttri <> "" Then
                                    PrintLine(iFileNum, sPtAttri)
                                End If
                                If sElev <> "" Then
                                    PrintLine(iFileNum, sElev)
                                End If
                                If sProjKindStr <> "" Then
                                    PrintLine(iFileNum, sProjKindStr)
                                End If
                                If sDTMVal <> "" Then
                                    PrintLine(iFileNum, sDTMVal)
                                End If
                                If sZoneStr <> "" Then
                                    PrintLine(iFileNum, sZoneStr)
                                End If
                                szAtrValue = oElem2.text & ""
                                If szAtrValue <> "" Then
                                    ParseXYZ(szAtrValue, sElev, sProjNMStr, sProjKindStr)
                                    If sProjNMStr <> "" Then
                                        PrintLine(iFileNum, "XX:" & sProjNMStr)
                                    End If
                                    If sElev <> "" Then
                                        PrintLine(iFileNum, "YY:" & sElev)
                                    End If
                                    If sProjKindStr <> "" Then
                                        PrintLine(iFileNum, "ZZ:" & sProjKindStr)
                                    End If
                                End If
                                For i = 0 To m - 1
                                    PrintLine(iFileNum, sExtendedStr(i))
                                Next
                                m = 0
                                Erase sExtendedStr
                            End If
                        End If
                    Next
                End If
            End If
        Next
        '<------------------- Create from ALIGNMENTS ---------------------------------->

        bFirstTime = True

        ' Chain output is gated on a desc carrying both the survey-chains and standard-style
        ' markers; the namespace is still 1.1.
        oNodeList = oXMLDoc.SelectNodes("lx:LandXML/lx:Alignments")

        For Each oNode In oNodeList

            oElem = oNode
            If Not oElem Is Nothing Then
                szAtrValue = UCase(oElem.getAttribute("desc").ToString & "")

                ' bFirstTime makes the BG begin line appear once before the first chain item in
                ' the whole file, even when chains come from several Alignments groups.
                If InStr(szAtrValue, "SDMS SURVEY CHAINS") > 0 And InStr(szAtrValue, "SDMS STANDARD STYLE") > 0 Then
                    ' <---------- Process SDMS Survey Chain that was Converted from Outputted PAC from Pre 9/18/2007 SDMS Engine -------------->
                    oNodeList2 = oNode.childNodes
                    k = 0
                    For Each oNode2 In oNodeList2

                        k = k + 1

                        ' A child without children is copied as one trimmed text line, the same
                        ' rule as in the point passes.
                        If Not oNode2.hasChildNodes Then

                            If bFirstTime Then
                                PrintLine(iFileNum, "BG:BEGIN CHAIN LIST")
                                bFirstTime = False
                            End If

                            sInputStr = oNode2.text()
                            sName = EliminateSpaces(sInputStr, "LeadTrailing")
                            PrintLine(iFileNum, sName)

                        Else

                            If bFirstTime Then
                                PrintLine(iFileNum, "BG:BEGIN CHAIN LIST")
                                bFirstTime = False
                            End If

                            ' AC:CH opens each chain; then every element two levels down writes
                            ' its own FE line, the chain's FG name and CD desc lines, and its
                            ' point-list lines.
                            PrintLine(iFileNum, "AC:CH")
                            oElem2 = oNode2

                            If Not oElem2 Is Nothing Then

                                oNodeList3 = oNode2.childNodes
                                j = 0
                                ' For Each works on the list it got at the start, so reassigning
                                ' oNodeList3 inside the loop does not change which nodes the outer
                                ' loop visits.
                                For Each oNode3 In oNodeList3
                                    oNodeList3 = oNode3.childNodes
                                    For Each oNode4 In oNodeList3
                                        oElem3 = oNode4
                                        szAtrValue = oElem3.getAttribute("code").ToString & ""
                                        If szAtrValue <> "" Then
                                            PrintLine(iFileNum, "FE:" & szAtrValue)
                                        End If
                                        j = j + 1
                                        szAtrValue = oElem2.getAttribute("name").ToString & ""
                                        If szAtrValue <> "" Then
                                            PrintLine(iFileNum, "FG:" & szAtrValue)
                                        End If
                                        szAtrValue = oElem2.getAttribute("desc").ToString & ""
                                        If szAtrValue <> "" Then
                                            PrintLine(iFileNum, "CD:" & szAtrValue)
                                        End If
                                        szAtrValue = oElem2.getAttribute("length").ToString & ""
                                        szAtrValue = oElem2.getAttribute("staStart").ToString & ""
                                        szAtrValue = oElem3.text & ""
                                        If szAtrValue <> "" Then
                                            ' The element text becomes one or more "PL:" lines, at
                                            ' most 75 characters after the tag, numbered from
                                            ' index 1.
                                            AssemblePointList(szAtrValue, sStrings, nNumStringPtr)
                                            For i = 1 To nNumStringPtr
                                                PrintLine(iFileNum, sStrings(i))
                                            Next
                                        End If
                                    Next
                                Next
                            End If
                        End If
                    Next
                End If
            End If
        Next

        ' The end line is written only when a begin line was written.
        If Not bFirstTime Then
            PrintLine(iFileNum, "EG:END CHAIN LIST")
        End If

        ' The closing line holds the local date and time as MM/dd/yyyy HH:mm:ss.
        PrintLine(iFileNum, "CP:" & Format(Today, "MM/dd/yyyy") & " " & Format(TimeOfDay, "HH:mm:ss"))
        FileClose(iFileNum)
        file = Nothing

ExitPoint:
    End Sub

    ''' <summary>
    ''' Splits a space-separated string into up to three fields, copied in order into sXX, sYY and
    ''' sZZ, all cleared first.
    ''' </summary>
    Private Sub ParseXYZ(ByRef sInStr As String, ByRef sXX As String, ByRef sYY As String, ByRef sZZ As String)

        ' <=========================================================== bParseXYZ ================================================================>

        Dim i As Integer
        Dim sInput, s As String
        Dim bXX, bYY As Boolean
        Dim bZZ As Boolean
        sXX = ""
        bXX = True
        sYY = ""
        bYY = False
        sZZ = ""
        bZZ = False
        ' A single space moves from the first field to the second and a second space to the third;
        ' after that spaces are ignored, so "1 2 3 4" gives sZZ "34", and a leading or doubled
        ' space skips a field.
        For i = 1 To Len(sInStr)
            sInput = Mid(sInStr, i, 1)
            If sInput <> " " Then
                ' <---- Get Next X-Axis Value------>
                If bXX = True Then
                    sXX = sXX & sInput
                End If

                ' <---- Get Next Y-Axis Value------>
                If bYY = True Then
                    sYY = sYY & sInput
                End If

                ' <---- Get Next Z-Axis Value------>
                If bZZ = True Then
                    sZZ = sZZ & sInput
                End If

            ElseIf sInput = " " Then

                ' Only the space character separates fields; a tab or line break is kept inside
                ' the current field.
                If bXX = True Then
                    bXX = False
                    bYY = True
                ElseIf bYY = True Then
                    bYY = False
                    bZZ = True
                End If
            End If
        Next i
    End Sub


    ''' <summary>
    ''' Reads a flat list of space-separated triples into Points, growing the array by one per
    ''' completed triple, with the first two values of each triple swapped into Y and X.
    ''' </summary>
    Private Sub ParseXYZList(ByVal sInStr As String, ByRef Points() As Point3dF)

        ' <=========================================================== bParseXYZList ================================================================>

        Dim i As Long
        Dim j As Long
        Dim sInput, sXX, sYY, sZZ As String
        Dim bXX, bYY As Boolean
        Dim bZZ As Boolean
        sXX = ""
        bXX = True
        sYY = ""
        bYY = False
        sZZ = ""
        bZZ = False
        j = 0
        For i = 1 To Len(sInStr)
            sInput = Mid(sInStr, i, 1)
            If sInput <> " " Then
                ' <---- Get Next X-Axis Value------>
                If bXX = True Then
                    sXX = sXX & sInput
                End If

                ' <---- Get Next Y-Axis Value------>
                If bYY = True Then
                    sYY = sYY & sInput
                End If

                ' <---- Get Next Z-Axis Value------>
                If bZZ = True Then
                    sZZ = sZZ & sInput
                End If
            ElseIf sInput = " " Then
                If bXX = True Then
                    bXX = False
                    bYY = True
                ElseIf bYY = True Then
                    bYY = False
                    bZZ = True
                ElseIf bZZ = True Then
                    ' A space after the third value completes a point; for example "100 200 5 110
                    ' 210 6" gives (X 200, Y 100, Z 5) and then (X 210, Y 110, Z 6).
                    ReDim Preserve Points(j)
                    ' Val returns 0 for text that does not start with a number, so a bad field
                    ' becomes 0 rather than an error.
                    Points(j).X = Val(sYY)
                    ' <--------- Reversed X-Y Pair for Date Entry ----------->
                    Points(j).Y = Val(sXX)
                    Points(j).Z = Val(sZZ)
                    j = j + 1
                    sXX = ""
                    bXX = True
                    sYY = ""
                    bYY = False
                    sZZ = ""
                    bZZ = False
                End If
            End If
        Next i
        ' The last triple has no trailing space, so it is flushed here; a string that does end
        ' with a space was already flushed and bZZ is False.
        If bZZ = True Then
            ReDim Preserve Points(j)
            Points(j).X = Val(sYY)
            ' <--------- Reversed X-Y Pair for Date Entry ----------->
            Points(j).Y = Val(sXX)
            Points(j).Z = Val(sZZ)
            j = j + 1
        End If

    End Sub

    ''' <summary>
    ''' Same scan as ParseXYZList but for pairs, with every point given the elevation dElev.
    ''' </summary>
    Private Sub ParseXYList(ByVal sInStr As String, ByRef Points() As Point3dF, ByVal dElev As Double)

        ' <=========================================================== bParseXYList ================================================================>

        Dim i As Integer
        Dim j As Integer
        Dim sInput, sXX, sYY As String
        Dim bXX, bYY As Boolean

        sXX = ""
        bXX = True
        sYY = ""
        bYY = False
        j = 0
        For i = 1 To Len(sInStr)
            sInput = Mid(sInStr, i, 1)
            If sInput <> " " Then
                ' <---- Get Next X-Axis Value------>
                If bXX = True Then
                    sXX = sXX & sInput
                End If
                ' <---- Get Next Y-Axis Value------>
                If bYY = True Then
                    sYY = sYY & sInput
                End If
            ElseIf sInput = " " Then
                If bXX = True Then
                    bXX = False
                    bYY = True
                ElseIf bYY = True Then
                    ' A space after the second value completes a pair; "100 200 110 210" with
                    ' dElev 5 gives (200, 100, 5) and (210, 110, 5).
                    ReDim Preserve Points(j)
                    Points(j).X = Val(sYY)
                    ' <--------- Reversed X-Y Pair for Date Entry ----------->
                    Points(j).Y = Val(sXX)
                    Points(j).Z = dElev
                    j = j + 1
                    sXX = ""
                    bXX = True
                    sYY = ""
                    bYY = False
                End If
            End If
        Next i
        ' Flushes the final pair, which has no trailing space.
        If bYY = True Then
            ReDim Preserve Points(j)
            Points(j).X = Val(sYY)
            ' <--------- Reversed X-Y Pair for Date Entry ----------->
            Points(j).Y = Val(sXX)
            Points(j).Z = dElev
            j = j + 1
        End If
    End Sub
    ''' <summary>
    ''' Turns a point-name list into PL: lines: runs of three or more names with the same prefix and
    ''' numbers stepping by 1 or -1 become "first-last", a name whose prefix matches the previous
    ''' one is written as its number alone, and the text is cut into pieces of at most 75
    ''' characters.
    ''' </summary>
    Private Sub AssemblePointList(ByRef sInputStr As String, ByRef sPL() As String, ByRef lNumPL As Integer)


        Dim sChar As String
        Dim sTemp As String
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer
        Dim jj As Integer
        Dim sPrevPrefix As String
        Dim sTmp As String
        Dim L As Integer
        Dim n1 As Integer
        Dim n2 As Integer
        Dim v1 As Integer
        Dim v2 As Integer
        Dim cVal As Short
        Dim m As Integer
        Dim sDelimiter As String
        Dim sTemp1 As String
        Dim sPrefix As String
        Dim sInt1 As String
        Dim sInt2 As String
        Dim lStatus As Integer
        Dim bInSequence As Boolean
        Dim Arr(0) As String
        Dim sTmpVal As String
        Dim lSeparation As Integer
        Dim sTemp2 As String
        Dim sPrevPrefix2 As String
        Dim sTotalVal As String
        Dim nArray(0) As String

        sTotalVal = ""
        sPrevPrefix2 = ""
        sDelimiter = ""

        ' <--------- Make Universal Character for Delimiters ----------------->

        If InStr(sInputStr, ",") > 0 And InStr(sInputStr, " ") > 0 Then

            ' When both commas and spaces occur, every space is turned into a comma so that
            ' ParseString sees only one delimiter.
            sTemp2 = ""
            For i = 1 To Len(sInputStr)
                sChar = Mid(sInputStr, i, 1)
                If sChar = " " Then
                    sChar = ","
                End If
                sTemp2 = sTemp2 & sChar

            Next i

            sInputStr = sTemp2

        End If

        ' A list that has commas is split on commas; otherwise it is split on spaces.
        If InStr(sInputStr, ",") > 0 Then
            sDelimiter = ","
        Else
            sDelimiter = " "
        End If

        ' ParseString fills Arr and returns the token count, and the loop reads tokens from index
        ' 1.
        lStatus = ParseString(Arr, sInputStr, sDelimiter)
        sPrevPrefix = ""
        lNumPL = 0

        For m = 1 To lStatus
            If m > 1 Then
                sTotalVal = sTotalVal & ","
            End If
            ' A "GAP" token adds no text, so it leaves an empty field between two commas and
            ' breaks any run.
            If Arr(m) <> "GAP" Then

                Call GetPrefixAndNumber(Arr(m), sPrevPrefix, j)
                ' Compares with the previous token's prefix, so for tokens A1, A5, B2 the text
                ' becomes "A1,5,B2".
                If sPrevPrefix <> sPrevPrefix2 Then
                    sTotalVal = sTotalVal & Arr(m)
                Else
                    sTotalVal = sTotalVal & CStr(j)
                End If

                ' Runs are looked for only while at least three tokens follow, so a list of
                ' exactly A1, A2, A3 stays "A1,2,3".
                If m < (lStatus - 2) Then

                    sInt1 = ""
                    Call GetPrefixAndNumber(Arr(m + 1), sInt1, n1)
                    sInt2 = ""
                    Call GetPrefixAndNumber(Arr(m + 2), sInt2, n2)

                    ' The next two tokens must share the prefix and continue the step; ascending
                    ' steps use +1 and descending steps -1.
                    If sPrevPrefix = sInt1 And (sPrevPrefix = sInt2) And (j = n1 - 1) And (j = n2 - 2) Then
                        lSeparation = 1
                        bInSequence = True
                    ElseIf ((sPrevPrefix = sInt1) And (sPrevPrefix = sInt2) And (j = (n1 + 1)) And (j = (n2 + 2))) Then
                        lSeparation = -1
                        bInSequence = True
                    Else
                        bInSequence = False
                    End If

                    If bInSequence = True Then

                        ' Moves m forward while the next token continues the run; for A1, A2, A3,
                        ' A4, B7 the text becomes "A1-4" and the outer loop resumes at B7, giving
                        ' "A1-4,B7".
                        Do While sPrevPrefix = sInt1 And n1 = (j + lSeparation)
                            m = m + 1
                            Call GetPrefixAndNumber(Arr(m), sPrevPrefix, j)
                            If Arr(m) = "GAP" Or m >= lStatus Then Exit Do
                            Call GetPrefixAndNumber(Arr(m + 1), sInt1, n1)

                        Loop
                        ' j holds the last number of the run, written after a dash.
                        sTotalVal = sTotalVal & "-" & CStr(j)
                    End If
                End If
            End If
            sPrevPrefix2 = sPrevPrefix
        Next m

        ' Strings of at most 75 characters give one line; longer ones are split below.
        n = Len(sTotalVal)
        If n <= 75 Then
            lNumPL = 1
            ReDim Preserve sPL(1)
            sPL(1) = "PL:" & sTotalVal
        Else
            Do While (n > 75)
                v1 = 75
                Do
                    sChar = Mid(sTotalVal, v1, 1)
                    If sChar = "," Then
                        j = 1
                        v2 = v1
                        L = v2 - j + 1
                        sTemp = Mid(sTotalVal, j, L)
                        lNumPL = lNumPL + 1
                        ReDim Preserve sPL(lNumPL)
                        sPL(lNumPL) = "PL:" & sTemp
                        v1 = 0
                    End If
                    v1 = v1 - 1
                Loop Until v1 < 1
                ' The rest after the cut is processed again until 75 characters or fewer remain,
                ' and that remainder becomes the last line.
                sTotalVal = Mid(sTotalVal, v2 + 1, n)
                n = Len(sTotalVal)
            Loop
            lNumPL = lNumPL + 1
            ReDim Preserve sPL(lNumPL)
            sPL(lNumPL) = "PL:" & sTotalVal
        End If

    End Sub

    ''' <summary>
    ''' Writes the ALI file for one alignment named sRdwyNM, found among the children of marked 1.1
    ''' Alignments groups, as station equations followed by one block per PI; lCount 1 marks the
    ''' first alignment of the run, and lStatus returns 1 only when the settings dialog was
    ''' cancelled.
    ''' </summary>
    Private Sub ImportXML2ALI(ByRef sALIFile As String, ByRef sRdwyNM As String, ByRef lCount As Integer, ByRef lStatus As Integer)

        ' <=========================================================== ImportXML2ALI ================================================================>
        Dim file As CFileName
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer
        Dim nCount As Integer
        Dim sFilename As String
        Dim sInputStr As String
        Dim iFileNum As Short
        Dim sXCoord As String
        Dim sYCoord As String
        Dim sZCoord As String
        Dim szDTMVal As String
        Dim sExternStr As String
        Dim sPIName As String
        Dim sLength As String
        Dim sTemp As String
        Dim sDrop As String
        Dim szAtrValue As String
        Dim sStaEqReadable As String
        Dim nPI As Integer
        Dim sPIDesc As String
        Dim sPICode As String
        Dim sStation As String
        Dim sRadius As String
        Dim sRadius1 As String
        Dim sRadius2 As String
        Dim sEq As String
        Dim sAttrName As String
        Dim sAttrValue As String
        Dim sInitial As String
        Dim sSubType As String
        Dim nArrCount As Integer
        Dim sLen1 As String
        Dim sLen2 As String
        Dim sSpiral1 As String
        Dim sSpiral2 As String
        Dim sSpiral3 As String
        Dim sArr() As String

        lStatus = 0


        ' Alignment queries here use the 1.1 namespace, as XMLOpenValidate and
        ' PopulateAlignmentGrid did when they detected and listed the same alignments.
        oXMLDoc.setProperty("SelectionNamespaces", "xmlns:lx='http://www.landxml.org/schema/LandXML-1.1'")
        ' Unit globals and settings are set up only on the first call of a run, and later
        ' alignments reuse them.
        If lCount = 1 Then
            ' <------------ Get Units for ALI File Parameters ------------------>

            strMetric_Imperial = ""

            ' The defaults are 2 decimals and 2 for plus-stationing, and they change to 3 and 3
            ' only when the document declares metric units.
            strNE_XY = "NE"
            nNumOfDec = 2
            nPlusStationing = 2

            ' strMetric_Imperial becomes "M", "I", or stays empty when the document has no units
            ' element; anything but "M" later writes UL:F.
            oElem = oXMLDoc.SelectSingleNode("/lx:LandXML/lx:Units/lx:Metric")
            If Not oElem Is Nothing Then
                strMetric_Imperial = "M"
                nNumOfDec = 3
                nPlusStationing = 3
            Else
                oElem = oXMLDoc.SelectSingleNode("/lx:LandXML/lx:Units/lx:Imperial")
                If Not oElem Is Nothing Then
                    strMetric_Imperial = "I"
                End If
            End If

            '*** load settings form to get class parms
            bCmdCancel = False
            ' The settings dialog is modal and sets bCmdCancel; cancelling returns status 1 before
            ' any file is opened.
            frmHASettings.ShowDialog()
            If bCmdCancel = True Then
                lStatus = 1
                GoTo ExitPoint
            End If
        End If

        ' The name is trimmed the same way as each alignment's name attribute below, so spacing
        ' differences at either end do not block the match.
        sRdwyNM = EliminateSpaces(sRdwyNM, "LeadTrailing")

        ' An empty file name or alignment name writes nothing and still returns status 0.
        If Len(sALIFile) > 0 And Len(sRdwyNM) > 0 Then
            file = New CFileName
            file.SetFileSpec = sALIFile
            sFilename = file.GetFileSpec
            iFileNum = FreeFile()
            FileClose(iFileNum)
            FileOpen(iFileNum, sFilename, OpenMode.Output)

        Else
            GoTo ExitPoint
        End If

        ' When the namespaced query finds nothing, the search falls back to elements named
        ' Alignments anywhere in the document.
        oNodeList = oXMLDoc.SelectNodes("lx:LandXML/lx:Alignments")
        If oNodeList Is Nothing Or oNodeList.length <= 0 Then
            oNodeList = oXMLDoc.getElementsByTagName("Alignments")
        End If

        nCount = 0
        k = 0

        Erase sArr
        For Each oNode In oNodeList
            nCount = nCount + 1
            oElem = oNode
            If Not oElem Is Nothing Then
                szAtrValue = UCase(oElem.getAttribute("desc").ToString & "")

                ' Only groups marked with both the process and horizontal-alignment descriptors
                ' are searched, matching the test that built the grid.
                If InStr(szAtrValue, "SDMS PROCESS") > 0 And InStr(szAtrValue, "HORIZONTAL ALIGNMENT") > 0 Then
                    oNodeList2 = oNode.childNodes

                    For Each oNode2 In oNodeList2
                        oElem2 = oNode2
                        szAtrValue = oElem2.getAttribute("name").ToString & ""

                        szDTMVal = EliminateSpaces(szAtrValue, "LeadTrailing")

                        ' Every alignment whose trimmed name matches is written to the same file,
                        ' one after another, each starting with its own header lines.
                        If szDTMVal = sRdwyNM Then

                            PrintLine(iFileNum, "AC:PR")
                            PrintLine(iFileNum, "TY:PI")

                            If strMetric_Imperial = "M" Then
                                PrintLine(iFileNum, "UL:M")
                            Else
                                PrintLine(iFileNum, "UL:F")
                            End If

                            oNodeList3 = oNode2.childNodes
                            For Each oNode3 In oNodeList3
                                oElem3 = oNode3

                                sAttrName = oElem3.baseName
                                ' A station equation writes AC:EQ with the internal station, the
                                ' back station and the ahead station.
                                If sAttrName = "StaEquation" Then
                                    PrintLine(iFileNum, "AC:EQ")
                                    sAttrValue = oElem3.getAttribute("staInternal").ToString & ""
                                    PrintLine(iFileNum, "SI:" & sAttrValue)
                                    sAttrValue = oElem3.getAttribute("staBack").ToString & ""
                                    PrintLine(iFileNum, "SB:" & sAttrValue)
                                    sAttrValue = oElem3.getAttribute("staAhead").ToString & ""
                                    PrintLine(iFileNum, "ST:" & sAttrValue)
                                ElseIf sAttrName = "AlignPIs" Then
                                    ' Each child of AlignPIs is one PI group; all its fields are
                                    ' cleared first so that nothing carries over from the previous
                                    ' PI.
                                    oNodeList4 = oNode3.childNodes
                                    nPI = 0
                                    For Each oNode4 In oNodeList4
                                        nPI = nPI + 1
                                        sPICode = ""
                                        sXCoord = ""
                                        sYCoord = ""
                                        sZCoord = ""
                                        sLength = ""
                                        sRadius = ""
                                        sRadius1 = ""
                                        sSpiral1 = ""
                                        sSpiral2 = ""
                                        sSpiral3 = ""
                                        sLen1 = ""
                                        sLen2 = ""
                                        sPIDesc = ""
                                        sPIName = ""

                                        ' <----------- Check for PI Name and Station Node First, then the rest -------------->
                                        oNodeList5 = oNode4.childNodes

                                        ' The PI and Station children give the point and its
                                        ' station, and the curve and spiral children give radius,
                                        ' length and direction; their order inside the group does
                                        ' not affect the output order.
                                        For Each oNode5 In oNodeList5
                                            oElem5 = oNode5
                                            sSubType = oElem5.baseName
                                            If sSubType = "PI" Then
                                                sPICode = oElem5.getAttribute("code").ToString & ""
                                                sPIDesc = oElem5.getAttribute("desc").ToString & ""
                                                sPIName = oElem5.getAttribute("name").ToString & ""

                                                szAtrValue = oElem5.text
                                                ' As in the PAC export, the first coordinate goes to
                                                ' YC and the second to XC.
                                                ParseXYZ(szAtrValue, sYCoord, sXCoord, sZCoord)

                                                ' <------------- Get PI Initial Description -------------->

                                                szAtrValue = oElem5.xml.Substring(0).ToString & ""
                                                ' The PI element's own XML, nested elements
                                                ' included, is scanned for comments; each comment's
                                                ' trimmed text is stored in sArr, so "<!-- A --><!--
                                                ' B -->" yields "A" and "B", written later as lines
                                                ' of their own.
                                                i = InStr(szAtrValue, "<!--")

                                                If i > 0 Then
                                                    For j = i To Len(szAtrValue)
                                                        If Mid(szAtrValue, j, 4) = "<!--" Then
                                                            sInitial = ""
                                                            j = j + 4
                                                            For i = j To Len(szAtrValue)
                                                                If Mid(szAtrValue, i, 3) = ("-->") Then
                                                                    ' k and sArr are shared across PIs, and both are
                                                                    ' reset once the current PI's lines have been
                                                                    ' written.
                                                                    ReDim Preserve sArr(k)
                                                                    sArr(k) = EliminateSpaces(sInitial, "LeadTrailing")
                                                                    k = k + 1
                                                                    j = i + 2
                                                                    Exit For
                                                                Else
                                                                    sInitial = sInitial & Mid(szAtrValue, i, 1)
                                                                End If
                                                            Next
                                                        End If
                                                    Next
                                                End If
                                            ElseIf sSubType = "Station" Then
                                                ' The station text is written as the ST line.
                                                sLength = oElem5.text
                                            ElseIf sSubType = "Curve1" Then
                                                oNodeList6 = oNode5.childNodes
                                                For Each oNode6 In oNodeList6
                                                    oElem6 = oNode6
                                                    ' A CCW rotation makes the radius negative by
                                                    ' prefixing "-", so radius 500 with rot CCW is
                                                    ' written as -500.
                                                    sRadius = oElem6.getAttribute("radius").ToString & ""
                                                    sLen1 = oElem6.getAttribute("length").ToString & ""
                                                    szAtrValue = oElem6.getAttribute("rot").ToString & ""
                                                    If UCase(szAtrValue) = "CCW" Then
                                                        sRadius = "-" & sRadius
                                                    End If
                                                Next
                                            ElseIf sSubType = "InSpiral" Then
                                                oNodeList6 = oNode5.childNodes
                                                For Each oNode6 In oNodeList6
                                                    oElem6 = oNode6
                                                    sSpiral1 = oElem6.getAttribute("length").ToString & ""
                                                Next
                                            ElseIf sSubType = "ConnSpiral" Then
                                                oNodeList6 = oNode5.childNodes
                                                For Each oNode6 In oNodeList6
                                                    oElem6 = oNode6
                                                    sSpiral3 = oElem6.getAttribute("length").ToString & ""
                                                Next
                                            ElseIf sSubType = "OutSpiral" Then
                                                oNodeList6 = oNode5.childNodes
                                                For Each oNode6 In oNodeList6
                                                    oElem6 = oNode6
                                                    sSpiral2 = oElem6.getAttribute("length").ToString & ""
                                                Next
                                            ElseIf sSubType = "Curve2" Then
                                                oNodeList6 = oNode5.childNodes
                                                For Each oNode6 In oNodeList6
                                                    oElem6 = oNode6
                                                    sRadius1 = oElem6.getAttribute("radius").ToString & ""
                                                    sLen2 = oElem6.getAttribute("length").ToString & ""
                                                    szAtrValue = oElem6.getAttribute("rot").ToString & ""
                                                    If UCase(szAtrValue) = "CCW" Then
                                                        sRadius1 = "-" & sRadius1
                                                    End If
                                                Next
                                            Else
                                                MsgBox("Unhandled PI Type: " & sSubType)
                                            End If
                                        Next

                                        ' Each PI block starts with AC:OS and has an SI line,
                                        ' using "PI" when the PI has no desc.
                                        PrintLine(iFileNum, "AC:OS")
                                        If Not sPIName = "" Then
                                            PrintLine(iFileNum, "PN:" & sPIName)
                                        End If

                                        If Not sPIDesc = "" Then
                                            PrintLine(iFileNum, "SI:" & sPIDesc)
                                        Else
                                            PrintLine(iFileNum, "SI:" & "PI")
                                        End If
                                        If Not sLength = "" Then
                                            ' Print leaves the line open so the code can follow on
                                            ' it: station 1234.56 with code 3 gives
                                            ' "ST:1234.56,3", while an empty code or code "1" ends
                                            ' the line with a space.
                                            Print(iFileNum, "ST:" & sLength)
                                            sLength = ""
                                            If Not sPICode = "" And Not sPICode = "1" Then
                                                PrintLine(iFileNum, "," & sPICode)
                                            Else
                                                PrintLine(iFileNum, " ")
                                            End If
                                            sPICode = ""
                                        End If

                                        If Not sXCoord = "" Then
                                            PrintLine(iFileNum, "XC:" & sXCoord)
                                            sXCoord = ""
                                        End If
                                        If Not sYCoord = "" Then
                                            PrintLine(iFileNum, "YC:" & sYCoord)
                                            sYCoord = ""
                                        End If
                                        ' Comment lines from the PI element come after the
                                        ' coordinates and before the curve values.
                                        If k > 0 Then
                                            For i = 0 To k - 1
                                                PrintLine(iFileNum, sArr(i))
                                            Next
                                            k = 0
                                            Erase sArr
                                        End If

                                        If Not sLen1 = "" Then
                                            PrintLine(iFileNum, "L1:" & sLen1)
                                            sLen1 = ""
                                        End If
                                        If Not sLen2 = "" Then
                                            PrintLine(iFileNum, "L2:" & sLen2)
                                            sLen2 = ""
                                        End If
                                        If Not sSpiral1 = "" Then
                                            PrintLine(iFileNum, "S1:" & sSpiral1)
                                            sSpiral1 = ""
                                        End If
                                        If Not sSpiral2 = "" Then
                                            PrintLine(iFileNum, "S2:" & sSpiral2)
                                            sSpiral2 = ""
                                        End If
                                        ' With a second curve present the first radius is written
                                        ' as R1 and the second as R2; a single curve writes RA
                                        ' only.
                                        If Not sRadius = "" Then
                                            If Not sRadius1 = "" Then
                                                PrintLine(iFileNum, "R1:" & sRadius)
                                            Else
                                                PrintLine(iFileNum, "RA:" & sRadius)
                                            End If
                                            sRadius = ""
                                        End If
                                        If Not sRadius1 = "" Then
                                            PrintLine(iFileNum, "R2:" & sRadius1)
                                            sRadius1 = ""
                                        End If
                                        If Not sSpiral3 = "" Then
                                            PrintLine(iFileNum, "S3:" & sSpiral3)
                                            sSpiral3 = ""
                                        End If
                                    Next
                                Else
                                    ' An unrecognised child of the alignment only shows a message
                                    ' naming it; writing continues with the next child.
                                    MsgBox("Logic needed for " & sAttrName)
                                End If
                            Next
                        End If
                    Next
                End If
            End If
        Next

        file = Nothing
        FileClose(iFileNum)

ExitPoint:
    End Sub

    ''' <summary>
    ''' Copies a requested PAC into the job's .EDI file and turns it into point and observation
    ''' data, reloads the job, and marks the imported alignments, all points and all observation
    ''' segments as displayed before redrawing; sALIName and lNumALI are the 1-based list built in
    ''' OK_Click.
    ''' </summary>
    Private Sub Import_and_Display(ByRef sALIName() As String, ByRef lNumALI As Integer)

        ' <=========================================================== Import_and_Display(ByRef sALIFile As String) ================================================================>

        Dim i As Integer
        Dim j As Integer
        Dim X As Double
        Dim Y As Double
        Dim bRotated As Boolean
        Dim bFluidFile As Boolean
        Dim sValue As String
        Dim oMsg As String
        Dim bValueRay As Boolean
        Dim bValueWay As Boolean
        Dim bValueSDMS As Boolean
        Dim bNewBldg As Boolean
        Dim sDrive As String
        sDrive = ""
        Dim sDir As String
        sDir = ""
        Dim sName As String
        sName = ""
        Dim sExt As String
        sExt = ""
        Dim sAliRoot As String
        Dim sHARoot As String
        sHARoot = ""
        Dim sALIFile As String

        bNewBldg = False
        bFluidFile = False
        bValueRay = False

        ' Stops before any backup or copy when the PAC display was requested but the PAC file is
        ' not on disk.
        If chkPAC.CheckState >= 1 And chkPACDisplay.CheckState >= 1 Then
            If Dir(txtPACFile.Text) = "" Then
                MsgBox("The PAC file '" & txtPACFile.Text & "' was not successfully created.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        ' <---------- Create Backup of all .XYZ, .ALI, and .OBS Files before Deletion ---------------------->

        If Dir(gsJob & ".EDI") <> "" Or Dir(gsJob & ".OBS") <> "" Or Dir(gsJob & ".XYZ") <> "" Or Dir(gsJob & ".ALI") <> "" Then
            ' Existing job .EDI, .OBS, .XYZ or .ALI files are backed up before this import
            ' overwrites them; with none present no backup runs.
            Call BACKUP_BackupFiles()
        End If

        ' <--------------- Make a .EDI File from the Original .PAC File -------------------->

        If chkPAC.CheckState >= 1 And chkPACDisplay.CheckState >= 1 Then
            '<------------Copy the .PAC File to .EDI and Convert the .EDI File ONLY--------------->
            FileCopy(txtPACFile.Text, gsJobPath & FILE_GET_Title(txtPACFile.Text) & ".ORG")
            ' The PAC file is kept in the job folder under its own title with .ORG, and that copy
            ' becomes the job's .EDI, so the .EDI is replaced by the imported data.
            FileCopy(gsJobPath & FILE_GET_Title(txtPACFile.Text) & ".ORG", gsJob & ".EDI")
            ' <-----------------------------------------------------------------------------------------------------------------> 10/12/2007

            ' <-------------------------------------- Process XML .PAC Import to .XYZ and .OBS Files for EFBP ---------------------------------->

            ' <------------------------------------- Check to be sure it is a CONTROL_TYPE Post-Cydedor Version for .EDI Control File Creation ------------>

            If bValueRay Then
                ' <-------- Process the .EDI File to Make .XYZ and .OBS Files for EFBP --------------------->
                Call RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, gsJob & ".EDI", gsJob & ".CTL", View.GET_xConsole, View.GET_yConsole)
            Else
                ' With bValueRay False, as set at the top, the call passes an empty control-file
                ' name together with the job folder, the temporary job and the console position.
                Call RAY_SDMSTRAN(My.Application.Info.DirectoryPath, gsJobPath, gsTempJob, gsJob & ".EDI", "", View.GET_xConsole, View.GET_yConsole)
            End If

            ' <-------------------------------- End of XML Input Creation of Files for Processing and Display by EFBP ---------------------------------------->

        End If

        ' Input Project Files From The New Location Into The Roadway Arrays
        ' -----------------------------------------------------------------
        ReadJob()

        ' Entries whose split name is empty, such as those blanked in OK_Click, are skipped.
        For i = 1 To lNumALI
            Call SplitPath(sALIName(i), sDrive, sDir, sName, sExt)

            If Len(sName) > 0 Then

                For j = 1 To nNumHA
                    Call SplitPath(gsHAName(j), sDrive, sDir, sHARoot, sExt)
                    ' The match compares base names without case, so "MAIN.ali" marks an alignment
                    ' loaded as "Main.ali".
                    If UCase(sName) = UCase(sHARoot) Then
                        gnHADisplay(j) = 2
                        ' Setting j past nNumHA ends the inner loop after the first match, so only
                        ' one alignment per name is marked.
                        j = nNumHA + 2
                    End If
                Next
            End If

        Next i

        '<----------------------------Update the Graphics File for the Attribues ----------------------------->

        Call UpdateFeatureAttributes()

        ' <-------------------- Here we set the Display Point Settings Below for Points and Various Graphic Elements ---->

        For i = 1 To nXYZ
            ' Every point loaded by ReadJob gets display setting 2 and every observation segment
            ' gets 1, not only those from this import.
            gsXYZDisplay(i) = 2
        Next i
        ' <-------------------- Here we set the Display Line Settings Below for Obs and Various Graphic Elements ---->
        For i = 1 To total_obs_segments
            OBSDisplay(i) = 1
        Next i

        ' The redraw comes after all the display flags are set, so a single redraw shows the whole
        ' imported job.
        Call ReDraw(0)

        Cursor = System.Windows.Forms.Cursors.Default
        MsgBox("Existing files have been backed up." & Chr(13) & Chr(10) & "You are now ready to process with EFBP", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Returns the input unchanged.
    ''' </summary>
    Public Function ParseSurfaceName(ByVal sInpLongName As String) As String
        Dim sInp As String
        sInp = sInpLongName
        ParseSurfaceName = sInp
    End Function
End Class
