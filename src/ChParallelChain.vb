' Builds a new chain parallel to an existing reference chain, at a typed distance or at the
' distance implied by a reference point, and adds its points and chain to the job. Load snapshots
' the input controls so Reset can restore them, and Edit Tags fills strTagValue for Apply to
' attach to the chain. Apply checks the inputs and writes the reference chain to a work file. It
' then has ChainParallel write the offset vertices to a second work file and reads that file line
' by line to add points and build the chain's point list. It then asks whether to keep the result,
' either recording an undo step or removing the chain and points and rolling the ID counters back.
' WndProc takes picks and digitized coordinates from the view while the form is open, and closing
' it notifies the caller form.
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Public Class ChParallelChain

#Region "Variables"


    ''' <summary>
    ''' Tag text for the new chain, set by Edit Tags; Apply prefixes its own generated comment with
    ''' a "~" separator and clears it once the chain is created.
    ''' </summary>
    Private strTagValue As String
    ''' <summary>
    ''' Load copies these control states in and Reset writes them back, so Reset returns the form to
    ''' how it looked when it opened rather than to blank values.
    ''' </summary>
    Private lFCPntNdx As Integer
    Private lFCChnNdx As Integer
    Private lDirectionNdx As Integer
    Private lOffNdx As Integer
    Private lElvNdx1 As Integer
    Private lEPNdx As Integer
    Private lElvNdx2 As Integer
    Private bEnterRefPoint As Boolean
    Private sDist1 As String
    Private sElev1 As String
    Private sDist2 As String
    Private sElev2 As String
    Private sRefPnt As String
    ''' <summary>
    ''' Holds the reference northing at index 0 and easting at index 1, as captured on Load.
    ''' </summary>
    Private sCoord(2) As String
    Private lElevNdx As Integer
    ''' <summary>
    ''' Sent back to the caller form as the last SendMessage argument when this form closes.
    ''' </summary>
    Private nTbNdx As Integer
    Private frmMyCaller As Form

    Public Property myCaller() As Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property

    Public Property TbNdx() As Integer
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property


#End Region

#Region "Form Events"

    Private Sub ChParallelChain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Windows.Forms.Cursor.Current = Cursors.Default
        ' The caller may already be gone when this form closes, so the handle is used only for a
        ' live, undisposed form.
        If Not frmMyCaller Is Nothing Then
            If Not frmMyCaller.IsDisposed Then
                ' Custom message 1044, carrying nTbNdx, is sent to the caller before the view's
                ' digitize and select modes are turned off.
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        View.DeactivateDigitize()    'ENABLE DIGITIZING
        View.DeactivateSelect()    'ENABLE SELECTION
        View.ClearStatusBar()    'INITIALIZE DISPLAY

    End Sub

    Private Sub ChParallelChain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' The snapshot below is taken after the user controls have loaded their lists, so the
        ' saved indexes match what Reset can select later.
        Me.UsrctlPointID1.lblNewPointID.Text = "First Point ID:"
        Me.lFCPntNdx = Me.UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        Me.lFCChnNdx = Me.UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
        Me.lOffNdx = Me.UsrctlOffsetGrp1.cboOffsetType.SelectedIndex
        Me.bEnterRefPoint = Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.rdoEnterPoint.Checked
        Me.sRefPnt = Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        Me.sCoord(0) = Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.txtNorthing.Text
        Me.sCoord(1) = Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.txtEasting.Text
        Me.sElev1 = Me.txtDeltaElv.Text
        Me.lElvNdx1 = Me.UsrctlElevMethod1.cboElevMethod.SelectedIndex
        Me.strTagValue = ""

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click

        ' Writes back the Load snapshot, moves focus to the reference chain box and drops any tag
        ' text entered since.
        Me.UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = Me.lFCPntNdx
        Me.UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = Me.lFCChnNdx
        Me.UsrctlOffsetGrp1.cboOffsetType.SelectedIndex = Me.lOffNdx
        Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.rdoEnterPoint.Checked = Me.bEnterRefPoint
        Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = Me.sRefPnt
        Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.txtNorthing.Text = Me.sCoord(0)
        Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.txtEasting.Text = Me.sCoord(1)
        Me.txtDeltaElv.Text = Me.sElev1
        Me.UsrctlElevMethod1.cboElevMethod.SelectedIndex = Me.lElvNdx1
        Me.UsrctlSelectChainID1.txtRefChain.Focus()
        Me.strTagValue = ""

    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click

#Region "Dimension Variables"

        Dim nFreeFile As Integer
        Dim bEndIsClosed, Prev, bAddPoint, bRefPoint As Boolean
        Dim nRet As Integer
        Dim nChnNdx As Integer
        Dim nTempPrefixNumber As Integer
        Dim nTempNewPointNumber As Integer
        Dim nNextChainNumber As Integer
        Dim nRemoveStartCmd As Integer
        Dim nRemoveEndCmd As Integer
        Dim nNewPointNum As Integer
        Dim nNewPointNdex As Integer
        Dim sTempFile(1) As String
        Dim sBefore, sTempPtNum, sFirstPtNum, sNewPtNum, sFCPnt, sFCChn, sPntFlag As String
        Dim sMsg, sElemBuf, sPntList As String
        Dim sElemStr() As String
        Dim sCHnActEndPtList() As String
        Dim nLenInFil, nLenOutFil As Short
        Dim dOffset, dXOffPt, dYOffPt As Double
        Dim dXCoord, dYCoord, dZCoord, dDeltaElev As Double
        Dim nNewPntNdx As Integer
        Dim dBeg1Elev As Double
        Dim dBeg2Elev As Double

#End Region

        'Make sure that user has selected a reference chain
        Dim sRefChn As String = Me.UsrctlSelectChainID1.txtRefChain.Text
        ' Apply stops at the first failed check, before any work file is written or point added.
        If Len(sRefChn) <= 0 Then
            MsgBox("Please Select or Enter the Reference Chain.")
            Exit Sub
        End If

        'Ensure that the chain exists
        Dim nRefChnNdx As Integer = FindChainIndex(sRefChn)
        If nRefChnNdx < 0 Then
            MsgBox("The Reference Chain ID does not exist.")
            Exit Sub
        End If

        'Does the chain id exist?
        If FindChainIndex(Me.UsrctlChainID1.txtChainID.Text) >= 0 Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            sTempPtNum = ""
            GetPrefixAndNumber(Me.UsrctlChainID1.txtChainID.Text, sTempPtNum, nTempPrefixNumber)
            Me.UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sTempPtNum, nTempPrefixNumber)
        End If

        'Does the point id exist?
        If FindPoint(Me.UsrctlPointID1.txtPointID.Text, False, nNewPointNdex, dXOffPt, dYOffPt, dBeg1Elev) Then
            If MsgBox("Point " & Me.UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = vbCancel Then
                sTempPtNum = ""
                GetPrefixAndNumber(Me.UsrctlPointID1.txtPointID.Text, sTempPtNum, nTempPrefixNumber)
                Me.UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sTempPtNum, nTempPrefixNumber)
            End If
        End If

        'The "Ignore" option is selected only if there are no elevations on the reference chain.
        'Right now there is no code in place to check for elevations on the reference chain before packaging the parameters.
        'Therefore, in this code for a message box that will indicate to the user that the elevations for the new chain will all be undefined.

        If Len(Me.txtDeltaElv.Text) > 0 Then
            If Me.UsrctlElevMethod1.cboElevMethod.SelectedItem = "Ignore" Then
                Dim sElevMessageStr As String = "Elevation Method:  Ignore" & vbCrLf & vbCrLf & _
                "The Elevations of the new chain will be undefined - the Elevation field will be cleared." & vbTab & vbCrLf
                MsgBox(sElevMessageStr)
                Me.txtDeltaElv.Text = ""
            End If
        End If

        'Write work file to perform command
        sBefore = "Output"
        ' Both work files are named after the job; their lengths are passed as Short because
        ' ChainParallel takes each string with an explicit length.
        sTempFile(0) = gsJob & ".~gm"
        nLenInFil = CShort(Len(sTempFile(0)))

        nRet = WriteGeoFile(sTempFile(0), sRefChn, sBefore, 1)
        sTempFile(1) = gsJob & ".~ch"
        nLenOutFil = CShort(Len(sTempFile(1)))

        dOffset = 0.0#
        'Setup for offset
        If UsrctlOffsetGrp1.cboOffsetType.SelectedIndex = 0 Then
            If Len(Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text) <= 0 Then
                MsgBox("Please Enter an Offset Distance.")
                Exit Sub
            End If
            dOffset = Val(Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text)
            ' Val returns 0 for text it cannot read, so "abc" is rejected here along with "0",
            ' while "12.5ft" gives 12.5.
            If dOffset = 0 Then
                MsgBox("Please Enter a valid non-zero Offset Distance")
                Exit Sub
            End If
        Else
            ' The reference point is either picked by ID from existing points or typed as northing
            ' and easting.
            If Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.rdoEnterPoint.Checked Then
                bRefPoint = False
                If Not FindPoint(Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bRefPoint, nNewPointNdex, dXCoord, dYCoord, dZCoord) Then
                    MsgBox("The Reference Point ID does not exist.")
                    Exit Sub
                End If
            Else
                If Len(Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                    MsgBox("The Coordinates of the Reference Point have not been set.")
                    Exit Sub
                End If
                dXCoord = Val(Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.txtEasting.Text)
                dYCoord = Val(Me.UsrctlOffsetGrp1.UsrctlRefPointXY1.txtNorthing.Text)
                ' Rounds by formatting and parsing back, e.g. 1234.56789 becomes "1234.5679" and
                ' then 1234.5679.
                dXCoord = CDbl(Format(dXCoord, "0.0000"))
                dYCoord = CDbl(Format(dYCoord, "0.0000"))
                dYCoord = CDbl(Format(dYCoord, "0.0000"))
            End If

            Dim dProjXCoord As Double
            Dim dProjYCoord As Double


            ' dOffset goes in at 0 and is the value later handed to ChainParallel; the error codes
            ' below abort, and any other return carries on.
            nRet = ChainSegmentOffsetDist(sTempFile(0), sRefChn, dXCoord, dYCoord, dOffset, dProjXCoord, dProjYCoord)

            Select Case nRet
                Case Is = -1
                    MsgBox("There were no valid elements written to file: " & sTempFile(0))
                    Exit Sub
                Case Is = -2
                    MsgBox("Could not determine the Chain Segment of the projected point. ")
                    Exit Sub
                Case Is = -99
                    MsgBox("Could not project the Reference Point to the Chain Segment - select another point")
                    Exit Sub
            End Select

        End If


        ' Checked again here because the ID may have been changed above; Cancel now aborts instead
        ' of renumbering.
        If FindPoint(Me.UsrctlPointID1.txtPointID.Text, bRefPoint, nNewPointNdex, dXOffPt, dYOffPt, dBeg1Elev) Then
            If MsgBox("Point " & Me.UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite?", MsgBoxStyle.OkCancel) = vbCancel Then
                Exit Sub
            End If
        End If

        sFCPnt = ""
        ' Index 0 is treated as no feature code; otherwise the code is the text before the first
        ' space, e.g. "CURB Curb line" gives InStr 5 and Mid length 4, so "CURB".
        If Me.UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sElemBuf = Me.UsrctlFeatureCode1.cboFeatureCode.Items(Me.UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sFCPnt = Mid(sElemBuf, 1, InStr(1, sElemBuf, " ") - 1)
        End If

        sFCChn = ""
        If Me.UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sElemBuf = Me.UsrctlFeatureCode2.cboFeatureCode.Items(Me.UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            sFCChn = Mid(sElemBuf, 1, InStr(1, sElemBuf, " ") - 1)
        End If

        Dim short1 As Short = CShort(1)
        Dim short2 As Short = CShort(2)
        ' sMsg goes in with its length and is what is shown as the error text when ChainParallel
        ' returns a negative value.
        sMsg = "Calling chainparallel                   42"
        Dim nLen As Short
        nLen = CShort(Len(sMsg))
        nRet = ChainParallel(dOffset, short1, short2, nLenInFil, sTempFile(0), nLenOutFil, _
            sTempFile(1), nLen, sMsg)

        'Open files, create line commands to undo, then process
        If nRet >= 0 Then
            ' The label is saved because the loop rewrites it to "Adding Point:" and it is
            ' restored after the file is read.
            sNewPtNum = Me.UsrctlPointID1.lblNewPointID.Text
            nFreeFile = FreeFile()
            FileOpen(nFreeFile, sTempFile(1), OpenMode.Input)

            sElemBuf = ""
            sPntList = ""
            sCHnActEndPtList = Nothing
            nNewPntNdx = 0
            sFirstPtNum = ""
            bEndIsClosed = False
            Prev = False

            dBeg2Elev = CDbl(CDbl(dBeg2Elev = dDeltaElev) = 0.0)

            ' Each output line must have exactly four comma-separated fields, X, Y, Z and a flag
            ' such as "100.0,200.0,50.0,P"; any other line is reported and skipped.
            While Not EOF(nFreeFile)
                sElemBuf = LineInput(nFreeFile)
                sElemStr = Split(sElemBuf, ",")

                If UBound(sElemStr) <> 3 Then
                    MsgBox("Error Reading Point Data - the following line should have X,Y,Z Coordinates:" & vbCrLf & sElemBuf)
                    Continue While
                End If

                dXCoord = CDbl(Format(Val(sElemStr(0)), "0.0000"))
                dYCoord = CDbl(Format(Val(sElemStr(1)), "0.0000"))
                dZCoord = CDbl(Format(Val(sElemStr(2)), "0.0000"))

                ' The first line's coordinates and ID are kept so a later vertex landing on the
                ' same spot can close the chain on the existing point instead of adding a
                ' duplicate.
                If nNewPntNdx = 0 Then
                    dXOffPt = dXCoord
                    dYOffPt = dYCoord
                    sFirstPtNum = Me.UsrctlPointID1.txtPointID.Text
                End If
                sPntFlag = sElemStr(3)

                ' A Gap adds no point but appends an empty entry, so the chain's list keeps a
                ' break at that position.
                If sPntFlag = "Gap" Then
                    sPntList = sPntList & "," 'ENSURES THAT WHEN THIS LIST IS PARSED A VALUE EQUAL TO "" IS ASSIGNED TO THAT ARRAY LINK.
                    GoTo SkipToNextArrayElement
                End If

                ' The final Z comes from the elevation difference text and the chosen method,
                ' applied to the vertex's own coordinates and Z.
                dZCoord = DetermineElevation(txtDeltaElv.Text, dXCoord, dYCoord, dZCoord, UsrctlElevMethod1)


                'IF DOES NOT EQUAL THEN

                If (dXCoord <> dXOffPt) Or (dYCoord <> dYOffPt) Or nNewPntNdx = 0 Then

                    ' Each added ID is recorded so that declining the chain later can remove
                    ' exactly these points.
                    ReDim Preserve sCHnActEndPtList(nNewPntNdx)
                    sCHnActEndPtList(nNewPntNdx) = Me.UsrctlPointID1.txtPointID.Text
                    nNewPntNdx = nNewPntNdx + 1

                    ' A "P" flag outside a run, or the very first point, sets the elevation that a
                    ' following run of "C" points starts from.
                    If Len(sPntList) <= 0 Or (sPntFlag = "P" And Not Prev) Then
                        dDeltaElev = dZCoord            ' THIS DEFINES THE VALUE TO MAINTAIN OVER ELEVATION RUN
                    Else

                        ' A "C" opens a run, taking the last "P" elevation as its start; its own
                        ' point number is kept after AddPoint so its elevation can be set when the
                        ' run ends.
                        If sPntFlag = "C" Then

                            Prev = True         'START OF ELEVATION RUN DEFINED
                            dBeg1Elev = dDeltaElev
                            nNewPointNdex = -1
                        End If

                        ' The next "P" ends the run, e.g. a start of 10.0 and an end of 12.0 give
                        ' the kept "C" point an elevation of 11.0.
                        If Prev = True And sPntFlag = "P" Then

                            dBeg2Elev = dZCoord
                            bEndIsClosed = True
                            Prev = False
                        End If

                    End If

                    nNewPointNum = AddPoint(Me.UsrctlPointID1.txtPointID.Text, sPntFlag, dXCoord, dYCoord, dZCoord, sFCPnt, True, "CM:COGO GENERATED POINT - CHAIN PARALLEL TO AN EXISTING CHAIN")

                    If sPntFlag = "C" Then

                        nNewPointNdex = nNewPointNum
                    End If

                    'BUILD A STRING OF THE NEW POINTS FOR THE CHAIN
                    If Len(sPntList) <= 0 Then
                        sPntList = Me.UsrctlPointID1.txtPointID.Text
                    Else
                        sPntList = sPntList & "," & Me.UsrctlPointID1.txtPointID.Text
                    End If

                    If bEndIsClosed = True Then

                        ' Only the last "C" in a run was kept in nNewPointNdex, so that is the
                        ' point whose elevation is set to the average.
                        If nNewPointNdex > 0 Then
                            'set the elev

                            gfXYZElevation(nNewPointNdex) = (dBeg1Elev + dBeg2Elev) / 2.0
                        End If

                        bEndIsClosed = False
                        Prev = False
                        nNewPointNdex = -1
                    End If
                    ' The next point number goes into the numeric box, so the following vertex is
                    ' added under the ID the control then reports.
                    nTempNewPointNumber = GetNextPointNumber(modSettings.theCurrentPointPrefix)
                    Me.UsrctlPointID1.txtNumeric.Text = Format(nTempNewPointNumber, "")
                    Me.UsrctlPointID1.lblNewPointID.Text = "Adding Point:"
                    Me.UsrctlPointID1.Refresh()
                Else
                    ' A vertex on the first point closes the chain by repeating the first ID in
                    ' the list.
                    sPntList = sPntList & "," & sFirstPtNum
                End If
SkipToNextArrayElement:
            End While
            'RESTORE USERCONTROLS

            Me.UsrctlPointID1.lblNewPointID.Text = sNewPtNum  'RESTORES WHATEVER WAS HERE BEFORE

            ' The output file is closed here so it can be deleted below.
            FileClose(nFreeFile)
            Dim bAutoEnd As Boolean = False

            strTagValue = "CM:COGO GENERATED CHAIN - CHAIN PARALLEL TO AN EXISTING CHAIN" & "~" & strTagValue
            ' The comma list, with empty entries for gaps, becomes the chain; the result decides
            ' whether an undo entry is recorded when the chain is kept.
            bAddPoint = CreateNewChain(Me.UsrctlChainID1.txtChainID.Text, sFCChn, sPntList, strTagValue, bAutoEnd)
            ReDraw(0)
            strTagValue = ""

            'Delete Temp files
            If Dir(sTempFile(0)) <> "" Then Kill(sTempFile(0))
            If Dir(sTempFile(1)) <> "" Then Kill(sTempFile(1))

            ' The chain is already drawn when this is asked, so the user can judge it on screen
            ' before keeping it.
            Dim nRetVal As Integer = MsgBox("Do you want to keep the parallel chain?", MsgBoxStyle.YesNo, "Save the Parallel Chain?")
            If nRetVal = MsgBoxResult.Yes Then
                If bAddPoint Then
                    Dim nFndNdx As Integer = FindChainIndex(Me.UsrctlChainID1.txtChainID.Text)
                    ' The undo entry is recorded only when the chain is kept, and the chain ID
                    ' then moves on to the next free number.
                    Call AddCommandToUndo("CreateChain", nFndNdx)
                    'check for next available number
                    nNextChainNumber = GetNextChainNumber(modSettings.theCurrentChainPrefix)
                    Me.UsrctlChainID1.txtNumeric.Text = Format(nNextChainNumber, "")
                End If
            Else
                'Remove the chain 
                nChnNdx = FindChainIndex(Me.UsrctlChainID1.txtChainID.Text)
                ' Declining removes the chain's commands first, then each point recorded during
                ' the loop, reporting any point that cannot be removed.
                If (FindChainSegments(nChnNdx, nRemoveStartCmd, nRemoveEndCmd) = True) Then
                    Call RemoveChainSegments(nRemoveStartCmd, nRemoveEndCmd)
                End If

                For nPntNdx As Integer = 0 To nNewPntNdx - 1
                    'Delete each new point
                    If RemovePoint(sCHnActEndPtList(nPntNdx)) = False Then
                        MsgBox("Error Removing Point: " & sCHnActEndPtList(nPntNdx))
                    End If
                Next
                'check for next available number
                sTempPtNum = ""
                ' Point numbering rolls back to the first generated ID: with no prefix the global
                ' counter is reset, otherwise the matching alpha-prefix entry is.
                If nNewPntNdx > 0 Then
                GetPrefixAndNumber(sCHnActEndPtList(0), sTempPtNum, nTempPrefixNumber)
                Me.UsrctlPointID1.txtNumeric.Text = Format(nTempPrefixNumber, "")

                If sTempPtNum = "" Then
                    gNextPointNumber = nTempPrefixNumber
                Else
                    For nPfxNdx As Integer = 0 To theCurrentPointAlphaPrefix.count - 1
                        If sTempPtNum = theCurrentPointAlphaPrefix.Prefix(nPfxNdx) Then
                            theCurrentPointAlphaPrefix.Number(nPfxNdx) = nTempPrefixNumber
                            Exit For
                        End If
                    Next
                End If
                End If

                ' The chain box was not advanced on this path, so its number is written back as
                ' the next chain number for the current prefix.
                If theCurrentChainPrefix = "" Then
                    gNextChainNumber = CInt(Me.UsrctlChainID1.txtNumeric.Text)
                Else
                    For nPfxNdx As Integer = 0 To theCurrentChainAlphaPrefix.count - 1
                        If theCurrentChainPrefix = theCurrentChainAlphaPrefix.Prefix(nPfxNdx) Then
                            theCurrentChainAlphaPrefix.Number(nPfxNdx) = CInt(Me.UsrctlChainID1.txtNumeric.Text)
                            Exit For
                        End If
                    Next
                End If
                ReDraw(0)
            End If
        Else 'ERROR IN ROUTINE
            ' A negative return from ChainParallel means no output was produced, and its message
            ' text is shown instead.
            MsgBox(sMsg)
            Exit Sub
        End If

    End Sub

    Private Sub btnEditTags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditTags.Click

        Dim myForm As New frmEditTags
        Dim nRetVal As Integer

        myForm.TagType = "Chain"
        ' The tag editor opens modally on the current chain ID and the pending tags, which it
        ' replaces only if the user confirms with OK.
        myForm.TagElem = Trim(Me.UsrctlChainID1.txtChainID.Text)
        myForm.TagIndex = 0
        myForm.TagValue = strTagValue
        nRetVal = myForm.ShowDialog()
        If nRetVal = DialogResult.OK Then
            strTagValue = myForm.TagValue
        End If
        myForm.Dispose()

    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Message 1025 carries picked elements: chain IDs fill the reference chain box or point
        ' names the reference point box, depending on which entry option is checked; with several
        ' picks the last one stays.
        If m.Msg = 1025 Then


            Dim oData As SelectedElement = SelectedElementOf(m)
            Dim i As Integer

            For i = 0 To oData.Count - 1
                If UsrctlSelectChainID1.chkEnterActive.Checked = True Then
                    UsrctlSelectChainID1.txtRefChain.Text = oData.ChainID(i)
                ElseIf UsrctlOffsetGrp1.UsrctlRefPointXY1.chkEnterActive.Checked = True Then
                    UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = oData.Name(i)
                End If
            Next i

        ElseIf m.Msg = 1026 Then

            Dim oData As SelectedElement = SelectedElementOf(m)
            Dim i As Integer

            For i = 0 To oData.Count - 1
                If UsrctlOffsetGrp1.UsrctlRefPointXY1.chkDigitizeActive.Checked = True Then
                    UsrctlOffsetGrp1.UsrctlRefPointXY1.txtNorthing.Text = Val(oData.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlOffsetGrp1.UsrctlRefPointXY1.txtEasting.Text = Val(oData.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)

                End If
            Next i

        End If

        ' Every message, including the two handled above, is still passed to the base form.
        MyBase.WndProc(m)

    End Sub

    Private Sub txtDeltaElv_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeltaElv.Leave

        ' A blank field is allowed and means no elevation difference; non-numeric text is cleared
        ' and focus returned so the user must fix it before moving on.
        If Len(Me.txtDeltaElv.Text) <= 0 Then Exit Sub
        If Not IsNumeric(Me.txtDeltaElv.Text) Then
            MsgBox("Please enter a numeric value")
            Me.txtDeltaElv.Text = ""
            Me.txtDeltaElv.Focus()
            Exit Sub
        End If

    End Sub

#End Region

End Class
