''' <summary>
''' Dialog form that builds a chain of points lying at an offset from a compiled alignment, between
''' a begin and an end station. On Apply it passes temporary geometry and output file names to
''' WriteHAGeoFile and ChainFromAlignment, reads each X,Y,Z,type record from the output file into a
''' new point, and joins the point IDs into a new chain. It then asks whether to keep the chain, and
''' if not it removes the segments and points and resets the point and chain numbering. WndProc
''' handles selection and digitize messages from the view, so the alignment, stations and offsets
''' can be picked on screen. Load snapshots the control values that Reset restores, and closing
''' notifies the calling form and turns off the view's digitize and select modes.
''' </summary>
Public Class ChOffsetToAli
    ''' <summary>
    ''' Chain tag text returned by the Edit Tags dialog. Apply prepends the generated-chain tag to
    ''' it with a "~" separator, and Load, Reset and Apply each clear it to empty.
    ''' </summary>
    Private strTagValue As String
    ''' <summary>
    ''' Load stores the starting combo indexes and text values in these fields so Reset can restore
    ''' them; Apply never refreshes them.
    ''' </summary>
    Private lFCPntNdx As Integer
    Private lFCChnNdx As Integer
    Private lElvNdx1 As Integer
    Private lAliNdx As Integer
    Private bChk As Boolean
    Private sBegSta As String
    Private sBegOff As String
    Private sEndSta As String
    Private sEndOff As String
    ''' <summary>
    ''' Index sent back to the calling form as the message parameter when this form closes.
    ''' </summary>
    Private nTbNdx As Integer
    Private frmMyCaller As Windows.Forms.Form
    ''' <summary>
    ''' Form to notify on close; leaving it Nothing skips the notification.
    ''' </summary>
    Public Property myCaller() As Windows.Forms.Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal Value As Windows.Forms.Form)
            frmMyCaller = Value
        End Set
    End Property
    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal value As Integer)
            nTbNdx = value
        End Set
    End Property

    ''' <summary>
    ''' Restores the default cursor, notifies the caller, then leaves the view's digitize and select
    ''' modes and clears its status bar.
    ''' </summary>
    Private Sub ChOffsetToAli_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Cursor.Current = Cursors.Default
        If Not frmMyCaller Is Nothing Then
            If Not frmMyCaller.IsDisposed Then
                ' Message 1044 carries TbNdx as its lParam. The IsDisposed check is needed because
                ' reading Handle on a disposed form raises an exception.
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub
    Private Sub ChOffsetToAli_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no alignment in the list, nothing can be computed, so the form closes at once and
        ' the tool button on the points toolbar is unchecked.
        If UsrctlAlignStaRng1.cboAlignment.Items.Count = 0 Then
            MsgBox("At least one alignment must be compiled and displayed.")
            Me.Close()
            Cursor.Current = Cursors.Default
            View.SetLastCommand("tbrPtIntersectionChainAlign")
            View.tbrTool.Refresh()
            CType(frmCogoPoints.Toolbar.Items("tbrPtIntersectionChainAlign"), ToolStripButton).Checked = False
            Exit Sub
        End If
        ' Snapshot of the starting selections and texts, used later by btnReset_Click.
        lFCChnNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lFCPntNdx = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
        lAliNdx = UsrctlAlignStaRng1.cboAlignment.SelectedIndex
        sBegSta = UsrctlAlignStaRng1.txtBegSta.Text
        sEndSta = UsrctlAlignStaRng1.txtEndSta.Text
        sBegOff = txtBegOff.Text
        sEndOff = txtEndOff.Text
        ' Puts the caret at the start of the begin station so typing can start there.
        UsrctlAlignStaRng1.txtBegSta.SelectionStart = 0
        UsrctlAlignStaRng1.txtBegSta.Focus()
        strTagValue = ""
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Puts back the values captured in Load and drops any edited tags.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCChnNdx
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCPntNdx
        UsrctlAlignStaRng1.cboAlignment.SelectedIndex = lAliNdx
        UsrctlAlignStaRng1.txtBegSta.Text = sBegSta
        UsrctlAlignStaRng1.txtEndSta.Text = sEndSta
        txtBegOff.Text = sBegOff
        txtEndOff.Text = sEndOff
        UsrctlAlignStaRng1.cboAlignment.Focus()
        strTagValue = ""
    End Sub
    ''' <summary>
    ''' Validates the IDs and stations, runs the alignment offset calculation, turns each output
    ''' record into a point, builds the chain, deletes the temporary files, and then keeps or fully
    ''' rolls back the result based on the user's answer.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim nPntNum As Integer
        Dim nChnNum As Integer
        Dim dX1 As Double
        Dim dY1 As Double
        Dim dZ1 As Double
        Dim sPointID As String
        Dim dTmp As Double
        Dim nTmp As Integer
        Dim asFilePaths() As String
        Dim nNumFiles As Integer
        Dim sPath As String
        Dim nFileNum As Integer
        Dim sRecord As String
        Dim sChainID As String
        Dim sFCCode As String
        Dim sPFCCode As String
        Dim sFCType As String
        Dim nPttn As Integer
        Dim lAliID As String
        Dim dBegSta As Double
        Dim dEndSta As Double
        Dim dBegOff As Double
        Dim dEndOff As Double
        Dim nRet As Integer
        Dim lShowFileDialog As Integer
        Dim lChainIndex As Integer
        Dim lFCIntIndex As Integer
        Dim sBuf As String
        Dim nNdx As Integer
        Dim lCkChangedAlignStaRng As Integer
        Dim dPrevZ1 As Double
        Dim dBegElv As Double
        Dim dEndElv As Double
        Dim sGeomErrorMsg As String
        Dim sGeomFile As String
        Dim lLenGeomFil As Short
        Dim sFCAliFile As String
        Dim lLenAliFil As Short
        Dim sFCOutFile As String
        Dim lLenOutFil As Short
        Dim lLenMsg As Short
        Dim lRetVal As Integer
        Dim lLenHA As Integer
        Dim lLenMsgD As Integer
        Dim lAliNum As Integer
        Dim lLenAlp As Integer
        Dim nGeoType2 As Short
        Dim nNumPts As Integer
        Dim nNumChns As Integer
        Dim ksPrefix As String
        Dim CkOverWrite As Boolean
        Dim dBotElv1 As Double
        Dim dBotElv2 As Double
        Dim dTopElv1 As Double
        Dim dTopElv2 As Double
        Dim bCoverChn As Boolean
        Dim sChar As String
        Dim sNewPointID As String
        Dim sPrevRecord As String
        Dim asCurvePntIDs() As String
        Dim nCurvePntIDs As Integer
        Dim bPrevWasCurve As Boolean
        Dim bWasCurve As Boolean
        Dim asVal() As String
        Dim sFCIType As String
        Dim nPrevCurvePntChnNum As Integer
        Dim nNewChain As Integer
        Dim lSegIndx1 As Integer
        Dim lSegIndx2 As Integer

        ' An existing chain ID is not overwritten; the numeric part of the ID is replaced with the
        ' next free number for the same prefix.
        If FindChainIndex(UsrctlChainID1.txtChainID.Text) >= 0 Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            Dim sPrefix As String = ""
            Dim lPntNum As Integer
            GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sPrefix, lPntNum)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sPrefix, lPntNum)
        End If
        ' For an existing point ID, OK keeps the ID, so later points may overwrite it, while
        ' Cancel switches to the next free number for that prefix.
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, nPntNum, dX1, dY1, dZ1) = True Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", vbOKCancel) = vbCancel Then
                Dim sPrefix As String = ""
                Dim lPntNum As Integer
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, lPntNum)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, lPntNum)
            End If
        End If
        ' The geometry file is named after the job with a ".~gm" extension. Any non-zero result
        ' from WriteHAGeoFile ends Apply with no further message here.
        sGeomFile = gsJob & ".~gm"
        lLenGeomFil = Len(sGeomFile)
        sFCAliFile = UsrctlAlignStaRng1.cboAlignment.SelectedItem
        sFCOutFile = "Output"
        nRet = WriteHAGeoFile(sGeomFile, sFCAliFile, sFCOutFile, 1)
        If nRet <> 0 Then
            Exit Sub
        End If
        ' The output file is named after the job with a ".~ch" extension, and the alignment is
        ' passed with its full job path.
        sFCOutFile = gsJob & ".~ch"
        lLenOutFil = Len(sFCOutFile)
        sFCAliFile = gsJobPath & UsrctlAlignStaRng1.cboAlignment.SelectedItem
        lLenAliFil = Len(sFCAliFile)
        nGeoType2 = 1
        ' -1 marks a blank station. Text such as "12+34.5" has its "+" removed, giving "1234.5"
        ' and so 1234.5. Val returns 0 for text that does not start with a number.
        dBegSta = -1
        If Len(UsrctlAlignStaRng1.txtBegSta.Text) > 0 Then
            If InStr(UsrctlAlignStaRng1.txtBegSta.Text, "+") > 0 Then
                sBuf = ""
                For nNdx = 1 To Len(UsrctlAlignStaRng1.txtBegSta.Text)
                    sChar = Mid(UsrctlAlignStaRng1.txtBegSta.Text, nNdx, 1)
                    If sChar <> "+" Then
                        sBuf = sBuf & sChar
                    End If
                Next nNdx
                dBegSta = Val(sBuf)
            Else
                dBegSta = Val(UsrctlAlignStaRng1.txtBegSta.Text)
            End If
        End If
        dEndSta = -1
        If Len(UsrctlAlignStaRng1.txtEndSta.Text) > 0 Then
            If InStr(UsrctlAlignStaRng1.txtEndSta.Text, "+") > 0 Then
                sBuf = ""
                For nNdx = 1 To Len(UsrctlAlignStaRng1.txtEndSta.Text)
                    sChar = Mid(UsrctlAlignStaRng1.txtEndSta.Text, nNdx, 1)
                    If sChar <> "+" Then
                        sBuf = sBuf & sChar
                    End If
                Next nNdx
                dEndSta = Val(sBuf)
            Else
                dEndSta = Val(UsrctlAlignStaRng1.txtEndSta.Text)
            End If
        End If

        ' Blank offset boxes count as zero offset.
        dBegOff = 0
        If Len(txtBegOff.Text) > 0 Then
            dBegOff = Val(txtBegOff.Text)
        End If
        dEndOff = 0
        If Len(txtEndOff.Text) > 0 Then
            dEndOff = Val(txtEndOff.Text)
        End If
        ' When the end station is below the begin station and both offsets are equal, the two
        ' station boxes and values are swapped. dBegOff is only a temporary during the swap and is
        ' restored from dEndOff. For example, begin 500 and end 200 become 200 and 500. A blank
        ' end station (-1) never triggers the swap.
        If dEndSta >= 0 And dEndSta < dBegSta And dBegOff = dEndOff Then
            sBuf = UsrctlAlignStaRng1.txtEndSta.Text
            UsrctlAlignStaRng1.txtEndSta.Text = UsrctlAlignStaRng1.txtBegSta.Text
            UsrctlAlignStaRng1.txtBegSta.Text = sBuf
            dBegOff = dEndSta
            dEndSta = dBegSta
            dBegSta = dBegOff
            dBegOff = dEndOff
        ElseIf dEndSta >= 0 And dEndSta < dBegSta Then
            MsgBox("The Begin Station is after the End station.  Because different offset values are used they will not be automatically reversed.")
            Exit Sub
        End If
        sFCType = ""
        ' Index 0 of each feature-code list means none. Otherwise only the text before the first
        ' space is kept, so "FENCE Fence line" gives "FENCE".
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sFCCode = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sFCType = Mid(sFCCode, 1, InStr(1, sFCCode, " ") - 1)
        End If
        sPFCCode = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sPFCCode = UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            sPFCCode = Mid(sPFCCode, 1, InStr(1, sPFCCode, " ") - 1)
        End If
        lAliID = UsrctlAlignStaRng1.cboAlignment.SelectedItem
        sChainID = UsrctlChainID1.txtChainID.Text
        sPointID = UsrctlPointID1.txtPointID.Text
        ' The length of this text is passed as the size of the message buffer, and on failure the
        ' error text comes back in the same string.
        sGeomErrorMsg = "Calling chainfromalignment              42" 'Length of sGeomErrorMsg buffer
        lLenMsg = Len(sGeomErrorMsg)
        ' A negative return is an error and is shown from the message buffer; any other value goes
        ' on to read sFCOutFile.
        lRetVal = ChainFromAlignment(dBegSta, dEndSta, dBegOff, dEndOff, nGeoType2, lLenAliFil, sFCAliFile, lLenOutFil, sFCOutFile, lLenMsg, sGeomErrorMsg)
        If lRetVal < 0 Then
            MsgBox(sGeomErrorMsg)
            Exit Sub
        End If
        'Read the .ch file
        sNewPointID = UsrctlPointID1.lblNewPointID.Text
        ' Reads the output file line by line. Each valid line becomes one point, and the elevation
        ' of the last "C" point of each curve run is adjusted.
        nFileNum = FreeFile()
        FileOpen(nFileNum, sFCOutFile, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
        sRecord = ""
        sPrevRecord = ""
        asCurvePntIDs = Nothing
        nCurvePntIDs = 0
        bPrevWasCurve = False
        bWasCurve = False
        dEndElv = dEndElv = dPrevZ1 = 0.0
        While Not EOF(nFileNum)
            sRecord = LineInput(nFileNum)
            asVal = Split(sRecord, ",")
            ' UBound of 3 means exactly four comma-separated fields: X, Y, Z and a type letter.
            ' Any other line is reported and skipped.
            If UBound(asVal) = 3 Then
                ' Formatting to four decimals before CDbl rounds each coordinate, for example
                ' 12.345678 becomes 12.3457.
                dX1 = CDbl(Format(Val(asVal(0)), "0.0000"))
                dY1 = CDbl(Format(Val(asVal(1)), "0.0000"))
                dZ1 = CDbl(Format(Val(asVal(2)), "0.0000"))
                sFCIType = asVal(3)
                ' Every point added is recorded here, not only curve points, so that answering No
                ' can remove all of them.
                ReDim Preserve asCurvePntIDs(0 To nCurvePntIDs)
                asCurvePntIDs(nCurvePntIDs) = UsrctlPointID1.txtPointID.Text
                nCurvePntIDs = nCurvePntIDs + 1
                ' And binds tighter than Or here. The branch runs for the very first record, or
                ' for a "P" record while no curve run is open; it only remembers Z as the
                ' elevation before a later curve.
                If Len(sPrevRecord) <= 0 Or sFCIType = "P" And Not bWasCurve Then
                    dPrevZ1 = dZ1
                Else
                    ' Each "C" record opens or continues a curve run. The run's begin elevation is
                    ' the Z of the last point before it.
                    If sFCIType = "C" Then
                        bWasCurve = True
                        dBegElv = dPrevZ1
                        nPrevCurvePntChnNum = -1
                    End If
                    ' The first "P" after a curve run closes it. Its Z becomes dEndElv, and the
                    ' elevation before a next curve, and marks the run for the elevation fix below.
                    If bWasCurve And sFCIType = "P" Then
                        dEndElv = dZ1
                        dPrevZ1 = dZ1
                        bPrevWasCurve = True
                        bWasCurve = False
                    End If
                End If
                ' AddPoint's return value is kept as the index of the latest "C" point, so the
                ' elevation fix below can address it.
                nNewChain = AddPoint(UsrctlPointID1.txtPointID.Text, sFCIType, dX1, dY1, dZ1, sFCType, True, "CM:COGO GENERATED POINT - CHAIN AT AN OFFSET TO AN ALIGNMENT")
                If sFCIType = "C" Then nPrevCurvePntChnNum = nNewChain
                ' sPrevRecord builds the comma-separated list of point IDs that becomes the
                ' chain's point list. While it is empty it also marks the first record.
                If Len(sPrevRecord) <= 0 Then
                    sPrevRecord = UsrctlPointID1.txtPointID.Text
                Else
                    sPrevRecord = sPrevRecord & "," & UsrctlPointID1.txtPointID.Text
                End If
                ' Runs on the "P" that closed a curve run. It sets the last "C" point's elevation
                ' to the mean of the elevations before and after the run, for example 100 and 104
                ' give 102, and then resets the run state. An index of 0 or less is skipped.
                If bPrevWasCurve Then
                    If nPrevCurvePntChnNum > 0 Then
                        gfXYZElevation(nPrevCurvePntChnNum) = (dBegElv + dEndElv) / 2
                    End If
                    bPrevWasCurve = False
                    bWasCurve = False
                    nPrevCurvePntChnNum = -1
                End If
                ' Moves the numeric part of the point ID to the next number for the current prefix
                ' before the next record is read.
                nPntNum = GetNextPointNumber(theCurrentPointPrefix)
                UsrctlPointID1.txtNumeric.Text = Format(nPntNum)
                UsrctlPointID1.lblNewPointID.Text = "Adding Point:"
                UsrctlPointID1.Refresh()
            Else
                MsgBox("Error Reading Point Data - the following line should have X,Y,Z Coordinates:" & vbCrLf & sRecord)
            End If
        End While
        'Restore the caption of the point controls
        UsrctlPointID1.lblNewPointID.Text = sNewPointID
        ' The file is closed before it is deleted further down.
        FileClose(nFileNum)
        CkOverWrite = False
        ' The generated-chain tag comes first, followed by the tags the user entered through Edit
        ' Tags.
        strTagValue = "CM:COGO GENERATED CHAIN - CHAIN AT AN OFFSET TO AN ALIGNMENT" & "~" & strTagValue
        ' CkOverWrite is False, and the True/False result decides later whether an undo entry and
        ' a new chain number are recorded.
        bCoverChn = CreateNewChain(UsrctlChainID1.txtChainID.Text, sPFCCode, sPrevRecord, strTagValue, CkOverWrite)
        ' Redraws so the user can see the new chain before answering the keep prompt.
        ReDraw(0)
        strTagValue = ""
        'Delete geometry files
        If Dir$(sGeomFile, FileAttribute.Normal) <> "" Then
            Kill(sGeomFile)
        End If
        If Dir$(sFCOutFile, FileAttribute.Normal) <> "" Then
            Kill(sFCOutFile)
        End If
        Dim nRetVal As Integer
        ' Yes keeps everything. No removes the chain segments and every point added, then resets
        ' the numbering so those IDs can be used again.
        nRetVal = MsgBox("Do you want to keep the offset chain?", vbYesNo, "Save the Offset Chain?")
        If nRetVal = vbYes Then
            ' The undo entry and the next chain number are recorded only when CreateNewChain
            ' returned True.
            If bCoverChn = True Then
                lChainIndex = FindChainIndex(UsrctlChainID1.txtChainID.Text)
                Call AddCommandToUndo("CreateChain", lChainIndex)
                nNewChain = GetNextChainNumber(theCurrentChainPrefix)
                UsrctlChainID1.txtNumeric.Text = Format(nNewChain)
            End If
            Exit Sub
        End If
        ' The chain is found by its ID again, and its segment range is removed only if
        ' FindChainSegments finds one.
        lChainIndex = FindChainIndex(UsrctlChainID1.txtChainID.Text)
        If FindChainSegments(lChainIndex, lSegIndx1, lSegIndx2) = True Then
            Call RemoveChainSegments(lSegIndx1, lSegIndx2)
        End If
        ' nNewChain is reused here purely as a loop counter over the recorded point IDs.
        For nNewChain = 0 To nCurvePntIDs - 1
            If RemovePoint(asCurvePntIDs(nNewChain)) = False Then
                MsgBox("Error Removing Point: " & asCurvePntIDs(nNewChain))
            End If
        Next nNewChain
        'Reset the point and chain numbering
        Dim lPntNo As Integer
        Dim kPrefix As String = ""
        ' The next point number goes back to the first removed ID. With no prefix the global
        ' counter is set; otherwise the matching prefix entry is set. With no points added this is
        ' skipped.
        If nCurvePntIDs > 0 Then
        GetPrefixAndNumber(asCurvePntIDs(0), kPrefix, lPntNo)
        UsrctlPointID1.txtNumeric.Text = Format(lPntNo)
        If kPrefix = "" Then
            gNextPointNumber = lPntNo
        Else
            For nNewChain = 0 To theCurrentPointAlphaPrefix.count - 1
                If kPrefix = theCurrentPointAlphaPrefix.Prefix(nNewChain) Then
                    theCurrentPointAlphaPrefix.Number(nNewChain) = lPntNo
                    Exit For
                End If
            Next nNewChain
        End If
        End If
        ' The chain number was not advanced on this path, so the number still shown in the chain
        ' box becomes the next one again, under the global counter or the matching prefix entry.
        If theCurrentChainPrefix = "" Then
            gNextChainNumber = UsrctlChainID1.txtNumeric.Text
        Else
            For nNewChain = 0 To theCurrentChainAlphaPrefix.count - 1
                If theCurrentChainPrefix = theCurrentChainAlphaPrefix.Prefix(nNewChain) Then
                    theCurrentChainAlphaPrefix.Number(nNewChain) = UsrctlChainID1.txtNumeric.Text
                    Exit For
                End If
            Next nNewChain
        End If
        ' Redraws after the removals so the discarded chain disappears.
        ReDraw(0)
    End Sub

    ''' <summary>
    ''' Opens the tag editor for the current chain ID, trimmed, starting from the tags entered so
    ''' far. The result is kept only on OK, and the dialog is disposed either way.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim NEWDLG As New frmEditTags
        Dim rtn As Integer
        NEWDLG.TagType = "Chain"
        NEWDLG.TagElem = Trim(UsrctlChainID1.txtChainID.Text)
        NEWDLG.TagIndex = 0
        NEWDLG.TagValue = strTagValue
        rtn = NEWDLG.ShowDialog
        If rtn = DialogResult.OK Then
            strTagValue = NEWDLG.TagValue
        End If
        NEWDLG.Dispose()
    End Sub

    ''' <summary>
    ''' Handles custom messages from the view. Each branch reads the selection from the message and
    ''' updates the station boxes, the alignment combo or the status bar. Every message, handled or
    ''' not, then goes on to the base handler.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim dX As Double
        Dim dY As Double
        Dim dSta As Double
        Dim dOff As Double
        Dim nNdx As Integer
        Dim nNdx1 As Integer
        Dim ksPath As String
        Dim iLenHA As Integer
        Dim kReturnedVal As String
        Dim iRetVal As Integer
        Dim iLenMsg As Integer
        Dim sAliFileName As String
        Dim lLenAliFil As Integer
        Dim nChainIndex As Integer
        Dim lAliIndex1 As Integer

        ' Message 1027: while an enter-station box is checked, the status bar shows Accept/Reject
        ' with a selected ID that FindHAIndex finds above 0, or else the Select Alignment prompt.
        If m.Msg = 1027 Then
            'Get the SelectedElement structure from the lParam.
            Dim myType As Type = _
            GetType(SelectedElement)
            Dim selection As SelectedElement = _
            CType(SelectedElementOf(m), _
            SelectedElement)
            For nNdx = 0 To selection.Count - 1
                If UsrctlAlignStaRng1.chkEnterActiveBegin.Checked = True Then 'begin station
                    nChainIndex = FindHAIndex(selection.ChainID(nNdx))
                    If nChainIndex > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = selection.ChainID(nNdx)
                    Else
                        View.StatusBar1.Items(0).Text = "Select Alignment"
                        View.StatusBar1.Items(1).Text = ""
                    End If
                ElseIf UsrctlAlignStaRng1.chkEnterActiveEnd.Checked = True Then 'end station
                    nChainIndex = FindHAIndex(selection.ChainID(nNdx))
                    If nChainIndex > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = selection.ChainID(nNdx)
                    Else
                        View.StatusBar1.Items(0).Text = "Select Alignment"
                        View.StatusBar1.Items(1).Text = ""
                    End If
                End If
            Next nNdx
        ElseIf m.Msg = 1026 Then
            'Get the SelectedElement structure from the lParam.
            Dim myType As Type = _
            GetType(SelectedElement)
            Dim selection As SelectedElement = _
            CType(SelectedElementOf(m), _
            SelectedElement)
            ' Message 1026: a digitized X,Y is turned into a station and offset on the selected
            ' alignment, filling the begin or end fields depending on which digitize box is
            ' checked.
            For nNdx = 0 To selection.Count - 1
                'Digitize point
                If UsrctlAlignStaRng1.chkDigitizeActiveBegin.Checked = True Then 'begin sta
                    ksPath = gsJobPath + UsrctlAlignStaRng1.cboAlignment.SelectedItem
                    iLenHA = Len(ksPath)    'expected path max. length
                    kReturnedVal = "                    "
                    lLenAliFil = Len(kReturnedVal)
                    ' The length of this string is the message buffer size. On success the station
                    ' text comes back in this buffer and is trimmed; on failure it holds the error
                    ' text.
                    sAliFileName = "calling FindStationAtXY                 42" 'Length of message buffer
                    iLenMsg = Len(sAliFileName)
                    dX = selection.X1(nNdx)
                    dY = selection.Y1(nNdx)
                    iRetVal = FindStationAtXY(dX, dY, iLenHA, ksPath, dSta, dOff, iLenMsg, sAliFileName)
                    If iRetVal = 0 Then
                        UsrctlAlignStaRng1.txtBegSta.Text = EliminateSpaces(sAliFileName, "LeadTrailing")
                        ' The offset is rounded to four decimals before it is shown.
                        txtBegOff.Text = CDbl(Format(dOff, "0.0000"))
                    Else
                        ' On failure the station box is cleared, so an old station is not kept
                        ' alongside the error.
                        UsrctlAlignStaRng1.txtBegSta.Text = ""
                        MsgBox(sAliFileName)
                    End If
                ElseIf UsrctlAlignStaRng1.chkDigitizeActiveEnd.Checked = True Then  'the end station
                    ksPath = gsJobPath + UsrctlAlignStaRng1.cboAlignment.SelectedItem
                    iLenHA = Len(ksPath)    'expected path max. length
                    kReturnedVal = "                    "
                    lLenAliFil = Len(kReturnedVal)
                    sAliFileName = "calling FindStationAtXY                 42" 'Length of message buffer
                    iLenMsg = Len(sAliFileName)
                    dX = selection.X1(nNdx)
                    dY = selection.Y1(nNdx)
                    iRetVal = FindStationAtXY(dX, dY, iLenHA, ksPath, dSta, dOff, iLenMsg, sAliFileName)
                    If iRetVal = 0 Then
                        UsrctlAlignStaRng1.txtEndSta.Text = EliminateSpaces(sAliFileName, "LeadTrailing")
                        txtEndOff.Text = CDbl(Format(dOff, "0.0000"))
                    Else
                        UsrctlAlignStaRng1.txtEndSta.Text = ""
                        MsgBox(sAliFileName)
                    End If
                End If
            Next nNdx
        ElseIf m.Msg = 1025 Then
            'Get the SelectedElement structure from the lParam.
            Dim myType As Type = _
            GetType(SelectedElement)
            Dim selection As SelectedElement = _
            CType(SelectedElementOf(m), _
            SelectedElement)
            ' Message 1025: the selected ID is matched against the alignment list without regard
            ' to case, and the first match is selected. The status bar then shows the prompt in
            ' enter mode or is cleared otherwise.
            For nNdx = 0 To selection.Count - 1
                If UsrctlAlignStaRng1.chkEnterActiveBegin.Checked = True Or UsrctlAlignStaRng1.chkEnterActiveEnd.Checked = True Then 'begin or end sta
                    For nNdx1 = 0 To UsrctlAlignStaRng1.cboAlignment.Items.Count - 1
                        If UCase(selection.ChainID(nNdx)) = UCase(UsrctlAlignStaRng1.cboAlignment.Items(nNdx1).ToString) Then
                            UsrctlAlignStaRng1.cboAlignment.SelectedIndex = nNdx1
                            View.StatusBar1.Items(0).Text = "Select Alignment"
                            View.StatusBar1.Items(1).Text = ""
                            Exit For
                        End If
                    Next nNdx1
                Else
                    For nNdx1 = 0 To UsrctlAlignStaRng1.cboAlignment.Items.Count - 1
                        If UCase(selection.ChainID(nNdx)) = UCase(UsrctlAlignStaRng1.cboAlignment.Items(nNdx1).ToString) Then
                            UsrctlAlignStaRng1.cboAlignment.SelectedIndex = nNdx1
                            View.ClearStatusBar()
                            Exit For
                        End If
                    Next nNdx1
                End If
            Next nNdx
        ElseIf m.Msg = 1028 Then
            View.ClearStatusBar()
            If UsrctlAlignStaRng1.chkEnterActiveBegin.Checked = True Then
                View.StatusBar1.Items(0).Text = "Select Alignment"
                View.StatusBar1.Items(1).Text = ""
            ElseIf UsrctlAlignStaRng1.chkEnterActiveEnd.Checked = True Then
                View.StatusBar1.Items(0).Text = "Select Alignment"
                View.StatusBar1.Items(1).Text = ""
            End If
            View.UnhighlightAll()
        End If
        ' Always passes the message on so the form's normal message handling continues.
        MyBase.WndProc(m)
    End Sub
End Class
