' Builds a two-point line chain that crosses a chosen alignment at a given station along a given
' direction. Load saves the starting control values, and Reset writes them back. Apply checks the
' inputs, writes a temporary alignment geometry file and gets the station point from
' ptatStationOffset. It then deletes the file, gets the begin and end points from LineThruPnt,
' adds them as points and joins them with a new chain. WndProc takes selection, digitize and name
' messages from the view and fills in whichever alignment, station, point or direction input is
' active. Closing sends a message to the calling form carrying TbNdx.
Imports System.Runtime.InteropServices

Public Class ChLineAtStationAndDirection

    ''' <summary>
    ''' Chain tag text set through Edit Tags. Apply puts a generated comment in front of it and
    ''' clears it after the chain is made; Load and Reset also clear it.
    ''' </summary>
    Private strTagValue As String
    ''' <summary>
    ''' These fields and the ones below hold the control values read in Load, which btnReset_Click
    ''' writes back. lFCChnNdx comes from the first feature-code control and lFCPntNdx from the
    ''' second.
    ''' </summary>
    Private lFCPntNdx, lFCChnNdx, lDirectionNdx As Integer
    Private lBPNdx As Integer, lElvNdx1 As Integer, lEPNdx As Integer, lElvNdx2 As Integer
    Private lAliNdx As Integer
    Private bEnterRefPoint As Boolean
    Private bChk As Boolean
    Private sDist1, sElev1, sDist2, sElev2, sSta, sRefPnt As String
    Private sCoord(2) As String
    Private lDirNdx As Integer
    ''' <summary>
    ''' Set by the caller through TbNdx and sent back as the last argument of the message posted
    ''' when this form closes.
    ''' </summary>
    Private nTbNdx As Integer
    Private frmMyCaller As System.Windows.Forms.Form 'the calling form
    Public Property myCaller() As System.Windows.Forms.Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            frmMyCaller = value
        End Set
    End Property

    Public Property TbNdx As Integer
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal value As Integer)
            nTbNdx = value
        End Set
    End Property

    Private Sub ChLineAtStationAndDirection_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The cursor goes back to default in case Apply ended early, before its own reset at the
        ' end.
        Cursor.Current = Cursors.Default
        'Tell calling form we are done. 
        If Not frmMyCaller Is Nothing Then
            ' The handle is only read when a caller was set and is not disposed, since reading
            ' Handle on a disposed form throws ObjectDisposedException.
            If Not frmMyCaller.IsDisposed Then Call SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
        End If
        ' Turns off the view's digitize and select modes and clears the prompts WndProc wrote to
        ' the status bar.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub ChLineAtStationAndDirection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form needs an alignment to work, so with an empty list it warns the user and closes
        ' from inside Load.
        If Me.UsrctlAlignSta1.cboAlignment.Items.Count = 0 Then
            MsgBox("At least one alignment must be compiled and displayed.")
            Me.Close()
        Else
            Me.UsrctlPointGrp1.gbPointGrp.Text = "Begin Point"
            Me.UsrctlPointGrp2.gbPointGrp.Text = "End Point"
            ' The order of this snapshot matches btnReset_Click, so any control added here must
            ' also be restored there.
            bChk = Me.chkPoint.Checked
            lFCChnNdx = Me.UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
            lFCPntNdx = Me.UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
            lAliNdx = Me.UsrctlAlignSta1.cboAlignment.SelectedIndex
            sSta = Me.UsrctlAlignSta1.txtStation.Text
            lBPNdx = Me.UsrctlPointGrp1.cboInputType.SelectedIndex
            sElev1 = Me.UsrctlPointGrp1.txtElevation.Text
            sDist1 = Me.UsrctlPointGrp1.txtDistance.Text
            lEPNdx = Me.UsrctlPointGrp2.cboInputType.SelectedIndex
            sElev2 = Me.UsrctlPointGrp2.txtElevation.Text
            sDist2 = Me.UsrctlPointGrp2.txtDistance.Text
            lDirNdx = Me.UsrctlDirection1.cboDirectionType.SelectedIndex
            Me.UsrctlAlignSta1.cboAlignment.Focus()
            strTagValue = ""
        End If
    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Setting SelectedIndex raises each combo box's change event, as if the user had picked
        ' the value again.
        Me.chkPoint.Checked = bChk
        Me.UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCChnNdx
        Me.UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCPntNdx
        Me.UsrctlAlignSta1.cboAlignment.SelectedIndex = lAliNdx
        Me.UsrctlAlignSta1.txtStation.Text = sSta
        Me.UsrctlPointGrp1.cboInputType.SelectedIndex = lBPNdx
        Me.UsrctlPointGrp1.txtElevation.Text = sElev1
        Me.UsrctlPointGrp1.txtDistance.Text = sDist1
        Me.UsrctlPointGrp2.cboInputType.SelectedIndex = lEPNdx
        Me.UsrctlPointGrp2.txtElevation.Text = sElev2
        Me.UsrctlPointGrp2.txtDistance.Text = sDist2
        Me.UsrctlDirection1.cboDirectionType.SelectedIndex = lDirNdx
        Me.UsrctlAlignSta1.cboAlignment.Focus()
        ' Clears the tags so the next chain does not carry over tags edited before the reset.
        strTagValue = ""
    End Sub

    ''' <summary>
    ''' Order of work: check inputs, resolve ID clashes, parse the station, resolve begin and end
    ''' inputs, normalise the bearing, and get the station point. Then solve the line, add the
    ''' points and the chain, and move the ID fields on to their next numbers.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Dim c, madSta As Double, iCurChnInx As Integer
        Dim RetVal As Integer
        Dim szFilename, szRetMsg, szAliFilename As String
        Dim iResultsPnt As Integer, iSlpRat As Short
        Dim iStart, iEnd, iChnElm, iLenAng, iLenFtr, iLenFil, iLenMsg, iLenAliFil As Short
        Dim lRetVal As Integer
        Dim sttFeatureCode, sendFeatureCode As String, j, lChnId As Integer
        Dim lLenHa As Integer, dDist1, dDist2, dDistance As Double, iOpt1, iOpt2 As Integer
        Dim dXpnt, dYpnt, dZpnt As Double
        Dim dX1, dY1, dZ1, dX2, dY2, dZ2 As Double, sTemp, sstrnew, BPTID, EPTID As String
        Dim lPntNum, lChnNum As Integer, sBearing, sDistance, szDrty As String
        Dim pvAngle(3) As Double, bResults As Boolean, lHAIndex As Integer
        ' Each point group's Distance box holds either a number or a point ID, depending on its
        ' input type. An empty box means there is nothing to build from, so the checks at 152 and
        ' 168 always pass.
        If Len(Me.UsrctlPointGrp1.txtDistance.Text) <= 0 Then
            MsgBox("Please Enter distance or Enter/Select Point for Begin Point.")
            Exit Sub
        End If
        If Len(Me.UsrctlPointGrp2.txtDistance.Text) <= 0 Then
            MsgBox("Please Enter distance or Enter/Select Point for End Point.")
            Exit Sub
        End If
        With Me.UsrctlChainID1.txtChainID
            ' A result of 0 or more means the chain ID is taken. The ID is then split into prefix
            ' and number, and the numeric field is set to the next free number for that prefix.
            iCurChnInx = FindChainIndex(.Text)
        End With
        If iCurChnInx >= 0 Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            sttFeatureCode = ""
            GetPrefixAndNumber(Me.UsrctlChainID1.txtChainID.Text, sttFeatureCode, lChnId)
            Me.UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sttFeatureCode, lChnId)
        End If
        'See if point already exists.
        bResults = FindPoint(Me.UsrctlPointID1.txtPointID.Text, False, lHAIndex, dX1, dY1, dZ1)
        ' OK keeps the ID, so AddPoint later overwrites that point. Cancel moves the numeric field
        ' to the next free number.
        If bResults Then
            If MsgBox("Point " & Me.UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sttFeatureCode = ""
                GetPrefixAndNumber(Me.UsrctlPointID1.txtPointID.Text, sttFeatureCode, lPntNum)
                Me.UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sttFeatureCode, lPntNum)
            End If
        End If
        madSta = 0
        'Check if station has been specified
        If Len(Me.UsrctlAlignSta1.txtStation.Text) > 0 Then
            ' Plus signs are dropped before Val, so "12+34.5" becomes "1234.5", which gives
            ' 1234.5. Val stops at the first character that is not part of a number.
            If InStr(Me.UsrctlAlignSta1.txtStation.Text, "+") Then
                sTemp = ""
                For j = 1 To Len(Me.UsrctlAlignSta1.txtStation.Text)
                    sstrnew = Mid(Me.UsrctlAlignSta1.txtStation.Text, j, 1)
                    If sstrnew = "+" Then
                    Else
                        sTemp = sTemp & sstrnew
                    End If
                Next
                madSta = Val(sTemp)
            Else
                madSta = Val(Me.UsrctlAlignSta1.txtStation.Text)
            End If
        Else
            MsgBox("Please specify the station.")
            Exit Sub
        End If
        dDist1 = 0
        ' 999 tells LineThruPnt that the begin point is given as the distance dDist1. 0 tells it
        ' to use the looked-up coordinates dX1, dY1 and dZ1 instead.
        iOpt1 = 999
        If Len(Me.UsrctlPointGrp1.txtDistance.Text) > 0 Then
            ' Input type 0 reads the text as a distance. Any other index treats it as a point ID,
            ' which must already exist.
            If Me.UsrctlPointGrp1.cboInputType.SelectedIndex = 0 Then
                dDist1 = Val(Me.UsrctlPointGrp1.txtDistance.Text)
            Else
                BPTID = Me.UsrctlPointGrp1.txtDistance.Text
                bResults = FindPoint(BPTID, False, lHAIndex, dX1, dY1, dZ1)
                If Not bResults Then
                    MsgBox("The Begin Point ID does not exist.")
                    Exit Sub
                Else
                    iOpt1 = 0
                End If
            End If
        End If
        dDist2 = 0
        ' Same rule for the end point: 999 means dDist2, and 0 means the coordinates dX2, dY2 and
        ' dZ2.
        iOpt2 = 999
        If Len(Me.UsrctlPointGrp2.txtDistance.Text) > 0 Then
            If Me.UsrctlPointGrp2.cboInputType.SelectedIndex = 0 Then
                dDist2 = Val(Me.UsrctlPointGrp2.txtDistance.Text)
            Else
                EPTID = Me.UsrctlPointGrp2.txtDistance.Text
                bResults = FindPoint(EPTID, False, lHAIndex, dX2, dY2, dZ2)
                If Not bResults Then
                    MsgBox("The End Point ID does not exist.")
                    Exit Sub
                Else
                    iOpt2 = 0
                End If
            End If
        End If
        sBearing = Me.UsrctlDirection1.txtDirection.Text
        ' For direction type 1, Module1.n is set to 1 and carried into ConvertAzimuth through
        ' RetVal, and the returned value is written back. If that value is not 2, a second call
        ' follows with 2 and an empty input. The bearing sent on is what is left in szDrty, not
        ' the sBearing output.
        If Me.UsrctlDirection1.cboDirectionType.SelectedIndex = 1 Then
            szDrty = sBearing
            Module1.n = 1
            sDistance = ""
            sBearing = ""
            dDistance = 0
            RetVal = Module1.n
            CWBUtil.ConvertAzimuth(RetVal, dDistance, szDrty, sDistance, pvAngle, sBearing)
            Module1.n = RetVal 'Force using direction input in bearings.
            If Module1.n <> 2 Then
                Module1.n = 2
                sDistance = ""
                sBearing = ""
                szDrty = ""
                RetVal = Module1.n
                CWBUtil.ConvertAzimuth(RetVal, dDistance, szDrty, sDistance, pvAngle, sBearing)
                Module1.n = RetVal 'Force using direction input in bearings.
            End If
            sBearing = szDrty
        End If
        ' The bearing is trimmed, so that iLenAng is the length of the text that is sent.
        szDrty = "LeadTrailing"
        sBearing = CWBUtil.EliminateSpaces(sBearing, szDrty)
        iLenAng = Len(sBearing)
        sttFeatureCode = ""
        ' Index 0 means no feature code. Otherwise the code is the item text before its first
        ' space, so "EP Edge of pavement" gives "EP".
        If Me.UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sTemp = Me.UsrctlFeatureCode1.cboFeatureCode.Items.Item(Me.UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sttFeatureCode = Mid(sTemp, 1, InStr(1, sTemp, " ") - 1)
        End If
        sendFeatureCode = ""
        ' This second code goes to the chain through CreateLineSegmentChain, while the first code
        ' is given to the points.
        If Me.UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sTemp = Me.UsrctlFeatureCode2.cboFeatureCode.Items.Item(Me.UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            sendFeatureCode = Mid(sTemp, 1, InStr(1, sTemp, " ") - 1)
        End If
        iSlpRat = 1
        ' The selected alignment is written to a temporary file named after the job. Its name and
        ' length are passed to ptatStationOffset.
        szFilename = Module1.gsJob & ".~gm"
        iLenFil = Len(szFilename)
        szDrty = "Output"
        lLenHa = WriteHAGeoFile(szFilename, Me.UsrctlAlignSta1.cboAlignment.SelectedItem, szDrty, 1)
        szAliFilename = gsJobPath & Me.UsrctlAlignSta1.cboAlignment.SelectedItem
        iLenAliFil = Len(szAliFilename)
        ' The preset text sets the length passed in iLenMsg, and the same variable is shown to the
        ' user if the call fails.
        szRetMsg = "Calling ptatStationOffset               42"
        iLenMsg = Len(szRetMsg)
        ' A return of 0 or more means success, with dXpnt, dYpnt and dZpnt holding the point at
        ' the station.
        lRetVal = ptatStationOffset(dXpnt, dYpnt, dZpnt, iSlpRat, madSta, c, iLenFil, szFilename, iLenAliFil, szAliFilename, iLenMsg, szRetMsg)
        'delete file
        If Dir(szFilename, FileAttribute.Normal) <> "" Then
            ' The temporary file is deleted before the result is checked, so a failed call leaves
            ' no file behind either.
            Kill(szFilename)
        End If
        If lRetVal >= 0 Then
            ' The coordinates are rounded to four decimals: 1234.56789 becomes 1234.5679.
            dXpnt = CDbl(Format(dXpnt, "0.0000"))
            dYpnt = CDbl(Format(dYpnt, "0.0000"))
            dZpnt = CDbl(Format(dZpnt, "0.0000"))
            ' When checked, the station point takes the current Point ID and the numeric field
            ' moves on. The begin point read at 273 then gets the following ID.
            If Me.chkPoint.Checked Then
                iResultsPnt = AddPoint(Me.UsrctlPointID1.txtPointID.Text, "P", dXpnt, dYpnt, dZpnt, _
                    sttFeatureCode, True, "CM:COGO GENERATED POINT - LINEAR SEGMENT CHAIN AT STATION & DIRECTION FROM ALIGN")
                lPntNum = GetNextPointNumber(theCurrentPointPrefix)
                Me.UsrctlPointID1.txtNumeric.Text = Format(lPntNum)
            End If
        Else
            MsgBox(szRetMsg)
            Exit Sub
        End If
        ' An empty name with length 0 means LineThruPnt is given no file.
        szFilename = ""
        iLenFil = 0

        szRetMsg = "Calling linethrupt                      42"
        iLenMsg = Len(szRetMsg)
        iLenFtr = Len(sttFeatureCode)
        iStart = 1
        iEnd = 0
        iChnElm = 0
        ' Gets the station point, the begin and end inputs chosen by iOpt1 and iOpt2, and the
        ' trimmed bearing with its length. On success, dX1 to dZ2 are used as the begin and end
        ' coordinates.
        lRetVal = LineThruPnt(dXpnt, dYpnt, dZpnt, dX1, dY1, dZ1, dX2, dY2, dZ2, dDist1, dDist2, iOpt1, iOpt2, iLenAng, sBearing, iStart, iEnd, iChnElm, iLenFil, szFilename, iLenMsg, szRetMsg)
        If lRetVal >= 0 Then
            ' Elevations come from the Elevation boxes, not from the solved Z values. An empty box
            ' is stored as -99999.
            If Me.UsrctlPointGrp1.txtElevation.Text.Length <= 0 Then
                dZ1 = -99999
            Else
                dZ1 = Val(Me.UsrctlPointGrp1.txtElevation.Text)
            End If
            If Me.UsrctlPointGrp2.txtElevation.Text.Length <= 0 Then
                dZ2 = -99999
            Else
                dZ2 = Val(Me.UsrctlPointGrp2.txtElevation.Text)
            End If
            dX1 = CDbl(Format(dX1, "0.0000"))
            dY1 = CDbl(Format(dY1, "0.0000"))
            dZ1 = CDbl(Format(dZ1, "0.0000"))
            dX2 = CDbl(Format(dX2, "0.0000"))
            dY2 = CDbl(Format(dY2, "0.0000"))
            dZ2 = CDbl(Format(dZ2, "0.0000"))
            ' The begin point takes the ID now in the Point ID box, which may already have moved
            ' on at 240.
            BPTID = Me.UsrctlPointID1.txtPointID.Text
            iResultsPnt = AddPoint(BPTID, "P", dX1, dY1, dZ1, _
            sttFeatureCode, True, "CM:COGO GENERATED POINT - LINEAR SEGMENT CHAIN AT STATION & DIRECTION FROM ALIGN")
            sTemp = ""
            GetPrefixAndNumber(BPTID, sTemp, lPntNum)
            ' The end point ID is the begin point's prefix plus the next free number for that
            ' prefix.
            EPTID = sTemp & Format(FindNextAlphaNumber("Points", sTemp, lPntNum))
            szDrty = "EntireString"
            CWBUtil.EliminateSpaces(EPTID, szDrty)
            iResultsPnt = AddPoint(EPTID, "P", dX2, dY2, dZ2, _
            sttFeatureCode, True, "CM:COGO GENERATED POINT - LINEAR SEGMENT CHAIN AT STATION & DIRECTION FROM ALIGN")
            ' The generated comment goes first and the user's tags follow after "~".
            strTagValue = "CM:COGO GENERATED CHAIN - LINEAR SEGMENT CHAIN AT STATION & DIRECTION FROM ALIGN~" & strTagValue
            'Create chain
            lChnNum = CreateLineSegmentChain(Me.UsrctlChainID1.txtChainID.Text, sendFeatureCode, BPTID, EPTID, strTagValue)
            ' The new chain's OBSDisplay entry is set to 1 before ReDraw(0).
            OBSDisplay(lChnNum) = 1
            ReDraw(0)
            ' Both numeric fields move to their next numbers, so pressing Apply again does not
            ' reuse IDs.
            lChnNum = GetNextChainNumber(theCurrentChainPrefix)
            Me.UsrctlChainID1.txtNumeric.Text = Format$(lChnNum)
            lPntNum = GetNextPointNumber(theCurrentPointPrefix)
            Me.UsrctlPointID1.txtNumeric.Text = Format(lPntNum)
            ' The tags are used up by this chain and are not applied to the next one.
            strTagValue = ""
        Else
            MsgBox(szRetMsg)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnEditTags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        ' Opens a modal editor with the current chain ID and tags. Only OK copies the edited tags
        ' back.
        Dim editTags As New frmEditTags
        Dim iResults As Integer
        editTags.TagType = "Chain"
        editTags.TagElem = Trim(Me.UsrctlChainID1.txtChainID.Text)
        editTags.TagIndex = 0
        editTags.TagValue = strTagValue
        iResults = editTags.ShowDialog()
        If iResults = Windows.Forms.DialogResult.OK Then
            strTagValue = editTags.TagValue
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        editTags.Dispose()
    End Sub
    ''' <summary>
    ''' Handles messages posted by the view while this form has input modes active. Every message,
    ''' handled or not, still goes to the base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Const WM_DRAWPOINTNAME As Int32 = 1025
        Const WM_DIGITIZEPOINT As Int32 = 1026
        Const WM_DRAWSELECTION As Int32 = 1027
        Const WM_UNHIGHLIGHTALL As Int32 = 1028

        Dim pv As SelectedElement, pvAngle(3) As Double
        Dim n, lPId, lHAIndex, iDirType As Integer
        Dim X1, X2, Y1, Y2, Z1, Z2 As Double, sBearingofLine, sDistanceofLine As Double
        Dim j As Integer, sCogoBearing As String, bRetVal, bRetVal1, bRetValbp, bRetValep As Boolean
        Dim sCogoDistance As String, sTmp As String, sTmp1 As String
        Dim sttFeatureCode As String, sPointId1 As String, sPointId2 As String, dDEC, dOffset, dX, dY As Double
        Dim sRetStatement As String
        Dim szAliFileName As String, lLenHA As Integer, lLenMsg As Integer
        Dim lLenHAMax As Integer
        If m.Msg = WM_DRAWSELECTION Then
            'A Point was selected, see if looking for one
            pv = CType(SelectedElementOf(m), SelectedElement)
            For j = 0 To pv.Count - 1
                'An alignment was selected
                If Me.UsrctlAlignSta1.chkEnterActive.Checked Then
                    ' Only an ID that FindHAIndex maps to an index above 0 is offered for accept
                    ' or reject; anything else brings back the Select Alignment prompt.
                    lHAIndex = FindHAIndex(pv.ChainID(j))
                    If lHAIndex > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = pv.ChainID(j)
                    Else
                        View.StatusBar1.Items(0).Text = "Select Alignment"
                        View.StatusBar1.Items(1).Text = ""
                    End If
                End If
            Next
        ElseIf m.Msg = WM_DIGITIZEPOINT Then
            'A Point was Digitized, see if looking for one
            pv = CType(SelectedElementOf(m), SelectedElement)
            For j = 0 To pv.Count - 1
                'An alignment was selected
                If Me.UsrctlAlignSta1.chkDigitizeActive.Checked Then
                    ' The digitized XY is turned into a station on the selected alignment's file.
                    ' sRetStatement's preset text sets its length, and it comes back holding
                    ' either the station text (return 0) or an error message.
                    szAliFileName = gsJobPath + Me.UsrctlAlignSta1.cboAlignment.SelectedItem
                    lLenHA = Len(szAliFileName)
                    sttFeatureCode = "                    "
                    lLenMsg = Len(sttFeatureCode)
                    sRetStatement = "calling FindStationAtXY                 42"
                    lLenHAMax = Len(sRetStatement)
                    dX = pv.X1(j)
                    dY = pv.Y1(j)
                    If FindStationAtXY(dX, dY, lLenHA, szAliFileName, dDEC, dOffset, lLenHAMax, sRetStatement) = 0 Then
                        Me.UsrctlAlignSta1.txtStation.Text = CWBUtil.EliminateSpaces(sRetStatement, "LeadTrailing")
                    Else
                        Me.UsrctlAlignSta1.txtStation.Text = ""
                        MsgBox(sRetStatement)
                    End If
                End If
            Next
        ElseIf m.Msg = WM_DRAWPOINTNAME Then
            'A name was selected, see if looking for one
            pv = CType(SelectedElementOf(m), SelectedElement)
            For j = 0 To pv.Count - 1
                'An alignment was selected
                If Me.UsrctlAlignSta1.chkEnterActive.Checked Then
                    ' The picked name is matched against the alignment list without regard to
                    ' case, and the first match is selected.
                    For n = 0 To Me.UsrctlAlignSta1.cboAlignment.Items.Count - 1
                        If UCase(pv.ChainID(j)) = UCase(Me.UsrctlAlignSta1.cboAlignment.Items.Item(n).ToString) Then
                            Me.UsrctlAlignSta1.cboAlignment.SelectedIndex = n
                            View.StatusBar1.Items(0).Text = "Select Alignment"
                            View.StatusBar1.Items(1).Text = ""
                            Exit For
                        End If
                    Next
                ElseIf Me.UsrctlPointGrp1.chkEnterActive.Checked Then
                    Me.UsrctlPointGrp1.txtDistance.Text = pv.Name(j)
                ElseIf Me.UsrctlPointGrp2.chkEnterActive.Checked Then
                    Me.UsrctlPointGrp2.txtDistance.Text = pv.Name(j)
                ElseIf Len(Me.UsrctlDirection1.lblEnterActive.Text) > 0 Then

                    Me.UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = pv.Name(j)
                    If Me.UsrctlDirection1.lblEnterActive.Text = "1" Then
                        'A point was selected, see if looking for one
                        Me.UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = pv.Name(j)
                        If Me.UsrctlDirection1.lblEnterActive.Text = "1" Then
                            sPointId1 = pv.Name(j)
                            bRetVal1 = False
                            bRetVal = FindPoint(sPointId1, bRetVal1, lPId, X1, Y1, Z1)
                            If bRetVal = True Then
                                ' The first point exists, so the picker moves to step "2" and
                                ' keeps the first ID in lbl1stPt.
                                Me.UsrctlDirection1.lblEnterActive.Text = "2" '"2" to trigger the 2nd point
                                Me.UsrctlDirection1.lbl1stPt.Text = pv.Name(j)
                                Me.UsrctlDirection1.UsrctlSelectPointID1.lblSelectPoint.Text = "Enter/Select 2nd Point"
                                Me.UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = ""
                            Else
                                MsgBox("First Reference Point (" & pv.Name(j) & ") is not defined")
                            End If
                        End If
                    ElseIf Me.UsrctlDirection1.lblEnterActive.Text = "2" Then
                        Me.UsrctlDirection1.lbl2ndPt.Text = pv.Name(j)
                        sPointId1 = Me.UsrctlDirection1.lbl1stPt.Text
                        sPointId2 = Me.UsrctlDirection1.lbl2ndPt.Text
                        bRetVal1 = False
                        bRetValbp = FindPoint(sPointId1, bRetVal1, lPId, X1, Y1, Z1)
                        bRetValep = FindPoint(sPointId2, bRetVal1, lPId, X2, Y2, Z2)
                        If bRetValbp And bRetValep Then
                            iDirType = 1
                            ' The bearing between the two points goes through ConvertAzimuth and
                            ' is built into text. Angles 45, 7 and 3.5 give 45°07'03.50" between
                            ' the prefix and suffix strings.
                            CWBUtil.ComputeBearingAndDistance(iDirType, X1, Y1, X2, Y2, sBearingofLine, sDistanceofLine)
                            iDirType = 2
                            sCogoDistance = ""
                            sCogoBearing = ""
                            sTmp1 = ""
                            CWBUtil.ConvertAzimuth(iDirType, sDistanceofLine, sTmp1, sCogoDistance, pvAngle, sCogoBearing)
                            sTmp = sCogoDistance & Format(pvAngle(0), "##0") & "°" & Format(pvAngle(1), "00") & "'" & Format(pvAngle(2), "00.00") & """" & sCogoBearing
                            Me.UsrctlDirection1.UsrctlSelectPointID1.lblSelectPoint.Text = "Bearing of 2 Points"
                            Me.UsrctlDirection1.txtDirection.Text = sTmp
                            Me.UsrctlDirection1.txtDirection.Visible = True
                            Me.UsrctlDirection1.txtDirection.BringToFront()
                            Me.UsrctlDirection1.lblEnterActive.Text = ""
                            Me.UsrctlDirection1.lbl1stPt.Text = ""
                            Me.UsrctlDirection1.lbl2ndPt.Text = ""
                            Me.UsrctlDirection1.cboDirectionType.Focus()
                            Me.UsrctlDirection1.lblDirectionType.Focus()
                        ElseIf Not bRetValep Then
                            MsgBox("Second Reference Point (" & Me.UsrctlDirection1.lbl2ndPt.Text & ") is not defined")
                        Else
                            Me.UsrctlDirection1.lblEnterActive.Text = ""
                            Me.UsrctlDirection1.lbl1stPt.Text = ""
                            Me.UsrctlDirection1.lbl2ndPt.Text = ""
                        End If
                    ElseIf Me.UsrctlDirection1.lblEnterActive.Text = "3" Then
                        ' Step "3" takes both ends of the picked line segment straight from the
                        ' selection, without looking up any points.
                        X1 = pv.X1(j)
                        Y1 = pv.Y1(j)
                        X2 = pv.X2(j)
                        Y2 = pv.Y2(j)
                        iDirType = 1
                        CWBUtil.ComputeBearingAndDistance(iDirType, X1, Y1, X2, Y2, sBearingofLine, sDistanceofLine)
                        iDirType = 2
                        sCogoDistance = ""
                        sCogoBearing = ""
                        sTmp1 = ""
                        CWBUtil.ConvertAzimuth(iDirType, sDistanceofLine, sTmp1, sCogoDistance, pvAngle, sCogoBearing)
                        sTmp = sCogoDistance & Format(pvAngle(0), "##0") & "°" & Format(pvAngle(1), "00") & "'" & Format(pvAngle(2), "00.00") & """" & sCogoBearing
                        Me.UsrctlDirection1.UsrctlSelectLineID1.lblSelectLine.Text = "Line Seg Bearing:"
                        Me.UsrctlDirection1.txtDirection.Text = sTmp
                        Me.UsrctlDirection1.txtDirection.Visible = True
                        Me.UsrctlDirection1.txtDirection.BringToFront()
                        Me.UsrctlDirection1.lblEnterActive.Text = ""
                        Me.UsrctlDirection1.lbl1stPt.Text = ""
                        Me.UsrctlDirection1.lbl2ndPt.Text = ""
                        Me.UsrctlDirection1.cboDirectionType.Focus()
                        Me.UsrctlDirection1.lblDirectionType.Focus()
                        Me.UsrctlDirection1.UsrctlSelectPointID1.SendToBack()
                    End If
                End If
            Next
        ElseIf m.Msg = WM_UNHIGHLIGHTALL Then
            ' After unhighlighting, the alignment prompt is shown again if alignment entry is
            ' still active.
            View.ClearStatusBar()
            If Me.UsrctlAlignSta1.chkEnterActive.Checked Then
                View.StatusBar1.Items(0).Text = "Select Alignment"
                View.StatusBar1.Items(1).Text = ""
            End If
            View.UnhighlightAll()
        End If
        ' The base call runs for every message, so normal window handling goes on alongside these
        ' custom messages.
        MyBase.WndProc(m)
    End Sub
End Class
