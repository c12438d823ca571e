''' <summary>
''' Collects two linear chain segments, a radius and a reference point, and passes them to
''' ArcBetween2Chns to compute an arc joining the two segments. The result is either drawn as
''' temporary graphics or stored as three new points and a new chain. Load snapshots the starting
''' control values into private fields so Reset can restore them. WndProc fills the segment, arc and
''' point controls from selection and digitizing messages sent by the views. Apply and Preview share
''' one sequence: validate the inputs, optionally read a radius from an arc, write both segments to
''' the job's temporary .~gm file, then compute. bTempGraphics records whether preview graphics are
''' on screen, so Reset, Close and the next Preview can erase them with ReDraw(0).
''' </summary>
Public Class ChArcBetween2Lines


    ''' <summary>
    ''' Tag text for the next chain, edited through the tag dialog. Apply prefixes its own generated
    ''' tag to it. Load, Reset and a completed Apply clear it.
    ''' </summary>
    Private strTagValue As String

    ''' <summary>
    ''' Snapshot of control values taken once in Load and written back by Reset. The fields from
    ''' here through bChk3 are read only by Reset.
    ''' </summary>
    Private lFCPntNdx As Int32
    Private lFCChnNdx As Int32
    Private lCurveNdx As Int32
    Private lElv1Ndx As Int32
    Private lElv2Ndx As Int32

    Private sOff1 As String
    Private sElev1 As String
    Private sOff2 As String
    Private sElev2 As String
    Private sChain1 As String
    Private sChain2 As String
    Private sRadius As String

    ''' <summary>
    ''' Enter-active states of the curvature arc picker and of the first and second segment pickers.
    ''' These checkboxes decide where WndProc routes a selection.
    ''' </summary>
    Private bChk1 As Boolean
    Private bChk2 As Boolean
    Private bChk3 As Boolean

    ''' <summary>
    ''' Set to True by a successful Preview and cleared only by Reset. While it is True, Close and
    ''' the next Preview call ReDraw(0) before going on.
    ''' </summary>
    Private bTempGraphics As Boolean

    ''' <summary>
    ''' Form that opened this one, plus the index handed back to it on close. Both are set from
    ''' outside through the two properties below.
    ''' </summary>
    Private frmMyCaller As Form
    Private nTbNdx As Int32

    Public Property myCaller() As Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal newValue As Form)
            frmMyCaller = newValue
        End Set
    End Property

    Public Property TbNdx() As Int32
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal newValue As Int32)
            nTbNdx = newValue
        End Set
    End Property

    ''' <summary>
    ''' Restores the cursor and erases any preview. It then sends message 1044 with TbNdx as lParam
    ''' to the caller and switches off view digitize and select modes. The caller is checked for
    ''' Nothing and for disposal first, because SendMessage needs a live window handle.
    ''' </summary>
    Private Sub ChArcBetween2Lines_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Cursor.Current = Cursors.Default
        If (bTempGraphics) Then
            ReDraw(0)
        End If
        If Not frmMyCaller Is Nothing Then
            If Not frmMyCaller.IsDisposed Then
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    ''' <summary>
    ''' Sets the group and label captions and loads the elevation method lists for both segments. It
    ''' then snapshots every input that Reset restores. The snapshot comes after the
    ''' usrctlElevMethod_LoadDeltaKeyinIgnore calls, so the stored SelectedIndex belongs to the
    ''' loaded list.
    ''' </summary>
    Private Sub ChArcBetween2Lines_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        UsrctlChainSeg1.gbChainSeg.Text = "First Linear Chain Segment"
        UsrctlChainSeg2.gbChainSeg.Text = "Second Linear Chain Segment"

        UsrctlPointID1.lblNewPointID.Text = "First Point ID:"

        ' Combo indexes are stored rather than item text, so Reset reselects by position.
        lFCPntNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lFCChnNdx = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex

        sRadius = UsrctlCurvature1.txtRadiusValue.Text
        lCurveNdx = UsrctlCurvature1.cboCurvatureType.SelectedIndex

        sChain1 = UsrctlChainSeg1.UsrctlSelectLineID1.txtLineID.Text
        sOff1 = UsrctlChainSeg1.UsrctlOffset1.txtOffset.Text
        sElev1 = UsrctlChainSeg1.txtElevation.Text
        UsrctlChainSeg1.UsrctlElevMethod1.usrctlElevMethod_LoadDeltaKeyinIgnore(True, 0)
        lElv1Ndx = UsrctlChainSeg1.UsrctlElevMethod1.cboElevMethod.SelectedIndex

        sChain2 = UsrctlChainSeg2.UsrctlSelectLineID1.txtLineID.Text
        sOff2 = UsrctlChainSeg2.UsrctlOffset1.txtOffset.Text
        sElev2 = UsrctlChainSeg2.txtElevation.Text
        UsrctlChainSeg2.UsrctlElevMethod1.usrctlElevMethod_LoadDeltaKeyinIgnore(True, 0)
        lElv2Ndx = UsrctlChainSeg2.UsrctlElevMethod1.cboElevMethod.SelectedIndex

        bChk1 = UsrctlCurvature1.chkEnterActive.Checked
        bChk2 = UsrctlChainSeg1.UsrctlSelectLineID1.chkEnterActive.Checked
        bChk3 = UsrctlChainSeg2.UsrctlSelectLineID1.chkEnterActive.Checked

        ' No tags are pending and nothing is drawn when the form opens.
        strTagValue = ""

        bTempGraphics = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes each value captured in Load back into its control and clears any pending tags.
    ''' Preview graphics are erased only when some are drawn.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCPntNdx
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCChnNdx

        UsrctlCurvature1.txtRadiusValue.Text = sRadius
        UsrctlCurvature1.cboCurvatureType.SelectedIndex = lCurveNdx

        UsrctlChainSeg1.UsrctlSelectLineID1.txtLineID.Text = sChain1
        UsrctlChainSeg1.UsrctlOffset1.txtOffset.Text = sOff1
        UsrctlChainSeg1.txtElevation.Text = sElev1
        UsrctlChainSeg1.UsrctlElevMethod1.cboElevMethod.SelectedIndex = lElv1Ndx

        UsrctlChainSeg2.UsrctlSelectLineID1.txtLineID.Text = sChain2
        UsrctlChainSeg2.UsrctlOffset1.txtOffset.Text = sOff2
        UsrctlChainSeg2.txtElevation.Text = sElev2
        UsrctlChainSeg2.UsrctlElevMethod1.cboElevMethod.SelectedIndex = lElv2Ndx

        UsrctlCurvature1.chkEnterActive.Checked = bChk1
        UsrctlChainSeg1.UsrctlSelectLineID1.chkEnterActive.Checked = bChk2
        UsrctlChainSeg2.UsrctlSelectLineID1.chkEnterActive.Checked = bChk3

        ' Focus returns to the radius box, the first value a keyed-radius calculation needs.
        UsrctlCurvature1.txtRadiusValue.Focus()

        strTagValue = ""

        ' The flag is cleared before ReDraw(0), so Close and Preview do not erase the same
        ' graphics again.
        If (bTempGraphics) Then
            bTempGraphics = False
            ReDraw(0)
        End If
    End Sub

    ''' <summary>
    ''' Validates the inputs, writes both chain segments to the temporary geo file and calls
    ''' ArcBetween2Chns. On success it fills elevations, adds the arc start, center and end points,
    ''' and creates a chain through them. Every failed check shows a message, or ends silently on a
    ''' negative geo file status, before anything is added.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim dstartNorth As Double
        Dim dstartEast As Double
        Dim dstartElev As Double

        Dim dCCenterNorth As Double
        Dim dCCenterEast As Double
        Dim dCCenterElev As Double

        Dim dendNorth As Double
        Dim dendEast As Double
        Dim dendElev As Double

        Dim dArcBegNorth As Double
        Dim dArcBegEast As Double
        Dim dArcBegElev As Double

        Dim dArcEndNorth As Double
        Dim dArcEndEast As Double
        Dim dArcEndElev As Double

        Dim dX As Double
        Dim dY As Double
        Dim dZ As Double
        Dim dRadius As Double

        Dim bOK As Boolean

        Dim bCreated As Boolean
        Dim lStatus As Integer
        Dim ipntNdx As Int32
        Dim iChnNdx As Int32

        Dim sPoint As String
        Dim sRetVal As String
        Dim sTemp As String

        Dim iNum As Int32

        Dim dOff1 As Double
        Dim dOff2 As Double

        Dim iLenFil As Short
        Dim iChn1 As Short
        Dim iChn2 As Short
        Dim iLenMsg As Short

        Dim sChnAttr As String
        Dim sPntAttr As String
        Dim sBegPnt As String
        Dim sErr As String
        Dim sLine As String

        Dim sPrefix As String

        Dim iRetVal As Int32

        ' No duplicate CHAIN IDs
        If FindChainIndex(UsrctlChainID1.txtChainID.Text) >= 0 Then
            ' Only the numeric part changes. GetPrefixAndNumber splits the ID, and
            ' FindNextAlphaNumber returns the next free number for that prefix among the Chains.
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.", MsgBoxStyle.OkOnly)
            sPrefix = ""
            GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sPrefix, iNum)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sPrefix, iNum)
        End If

        ' Point does not exist
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, ipntNdx, dstartNorth, dstartEast, dstartElev) Then
            ' OK keeps the ID, so the later AddPoint replaces the existing point. Cancel switches
            ' the numeric part to the next free point number for the same prefix.
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sPrefix = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, iNum)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, iNum)
            End If
        End If

        ' The radius stays zero when the curvature type is neither index 0 nor index 1.
        dRadius = 0.0#

        If UsrctlCurvature1.cboCurvatureType.SelectedIndex = 0 Then
            ' Radius from Keyin
            If Len(UsrctlCurvature1.txtRadiusValue.Text) <= 0 Then ' Curvature is required
                MsgBox("The Radius Value has not been defined.")
                Exit Sub
            End If
            ' Val reads only the leading numeric text, so "12.5 m" gives 12.5 and text with no
            ' leading number gives 0.
            dRadius = val(UsrctlCurvature1.txtRadiusValue.Text)
        ElseIf UsrctlCurvature1.cboCurvatureType.SelectedIndex = 1 Then '-- Radius from Select Arc Segment
            ' Open the geo file for the Arc Segment
            sLine = gsJob & ".~gm"
            ' The chosen arc is written alone to the job's .~gm file as segment 1. The "Output"
            ' string marks this as the first write to that file.
            sChnAttr = UsrctlCurvature1.UsrctlSelectArcID1.txtArcID.Text
            sErr = "Output"
            dstartNorth = val(UsrctlCurvature1.UsrctlSelectArcID1.lblX1.Text)
            dstartEast = val(UsrctlCurvature1.UsrctlSelectArcID1.lblY1.Text)
            dstartElev = val(UsrctlCurvature1.UsrctlSelectArcID1.lblZ1.Text)
            dendNorth = val(UsrctlCurvature1.UsrctlSelectArcID1.lblX2.Text)
            dendEast = val(UsrctlCurvature1.UsrctlSelectArcID1.lblY2.Text)
            dendElev = val(UsrctlCurvature1.UsrctlSelectArcID1.lblZ2.Text)
            ' Check for the chain ID.
            If Len(sChnAttr) <= 0 Then
                MsgBox("Please select the Arc Segment")
                Exit Sub
            End If
            ' Write the geo file for that segment
            lStatus = WriteChainSegmentGeoFile(sLine, sChnAttr, sErr, 1, dstartNorth, dstartEast, dstartElev, dendNorth, dendEast, dendElev)
            If lStatus < 0 Then
                Exit Sub
            End If
            ' The radius is read from key AZRAD in section Chain1:1 of the temporary file and
            ' rounded to four decimals. For example, 25.123456 becomes 25.1235.
            sRetVal = GetIniString(sLine, "Chain1:1", "AZRAD")
            If Len(sRetVal) > 0 Then
                dRadius = val(Format(val(sRetVal), "0.0000"))
            Else
                MsgBox("The Radius (AZRAD=) was not found in the file: " & sLine)
                Exit Sub
            End If

            ' The file is deleted once the radius is read. The segment writes below create it
            ' again.
            Kill(sLine)

            ' This is close enough to the spec.
        End If
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            bOK = False
            ' bOK is passed as False. The found point's coordinates land in dX, dY and dZ for the
            ' calculation.
            If Not FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bOK, ipntNdx, dX, dY, dZ) Then
                MsgBox("The Starting Point ID does not exist.")
                Exit Sub
            End If
        Else ' Keyin
            If (Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0) Or (Len(UsrctlRefPointXY1.txtEasting.Text) <= 0) Then
                MsgBox("The Coordinates of the Starting Point have not been set.")
                Exit Sub
            End If
            ' Keyed coordinates put easting in dX and northing in dY.
            dX = val(UsrctlRefPointXY1.txtEasting.Text)
            dY = val(UsrctlRefPointXY1.txtNorthing.Text)
            ' Rounding through Format keeps four decimals, so 1234.567891 becomes 1234.5679.
            dX = CDbl(Format(dX, "0.0000"))
            dY = CDbl(Format(dY, "0.0000"))
        End If

        ' Both segments are required, because ArcBetween2Chns reads segments 1 and 2 from the geo
        ' file.
        If Len(UsrctlChainSeg1.UsrctlSelectLineID1.txtLineID.Text) <= 0 Then
            MsgBox("Please select the starting chain segment.")
            Exit Sub
        End If

        ' A blank offset means zero. Otherwise Val parses the offset text.
        dOff1 = 0.0#
        If Len(UsrctlChainSeg1.UsrctlOffset1.txtOffset.Text) > 0 Then
            dOff1 = val(UsrctlChainSeg1.UsrctlOffset1.txtOffset.Text)
        End If

        If Len(UsrctlChainSeg2.UsrctlSelectLineID1.txtLineID.Text) <= 0 Then
            MsgBox("Please select the ending chain segment.")
            Exit Sub
        End If

        dOff2 = 0.0#
        If Len(UsrctlChainSeg2.UsrctlOffset1.txtOffset.Text) > 0 Then
            dOff2 = val(UsrctlChainSeg2.UsrctlOffset1.txtOffset.Text)
        End If

        ' Open the geo file with the circle & starting chain & btw 2 chains points.

        sLine = gsJob & ".~gm"
        ' iLenFil and, further down, iLenMsg pass the string lengths of sLine and sErr explicitly
        ' alongside the strings to ArcBetween2Chns.
        iLenFil = Len(sLine)
        iChn1 = 1 'Means a curve Or circle
        sChnAttr = UsrctlChainSeg1.UsrctlSelectLineID1.txtLineID.Text
        sErr = "Output"
        ' Segment endpoints come from label text that WndProc wrote with Str, parsed back here
        ' with Val.
        dstartNorth = val(UsrctlChainSeg1.UsrctlSelectLineID1.lblX1.Text)
        dstartEast = val(UsrctlChainSeg1.UsrctlSelectLineID1.lblY1.Text)
        dstartElev = val(UsrctlChainSeg1.UsrctlSelectLineID1.lblZ1.Text)
        dendNorth = val(UsrctlChainSeg1.UsrctlSelectLineID1.lblX2.Text)
        dendEast = val(UsrctlChainSeg1.UsrctlSelectLineID1.lblY2.Text)
        dendElev = val(UsrctlChainSeg1.UsrctlSelectLineID1.lblZ2.Text)

        ' Write the geo file for that segment
        lStatus = WriteChainSegmentGeoFile(sLine, sChnAttr, sErr, 1, dstartNorth, dstartEast, dstartElev, dendNorth, dendEast, dendElev)
        ' A negative status ends Apply with no message from this form.
        If lStatus < 0 Then
            Exit Sub
        End If

        iChn2 = 2 'Means a linear line
        sChnAttr = UsrctlChainSeg2.UsrctlSelectLineID1.txtLineID.Text
        ' "Append" is passed instead of "Output", and the chain number is 2. The second segment
        ' goes into the same file after the first, giving ArcBetween2Chns both lines.
        sErr = "Append"
        dstartNorth = val(UsrctlChainSeg2.UsrctlSelectLineID1.lblX1.Text)
        dstartEast = val(UsrctlChainSeg2.UsrctlSelectLineID1.lblY1.Text)
        dstartElev = val(UsrctlChainSeg2.UsrctlSelectLineID1.lblZ1.Text)
        dendNorth = val(UsrctlChainSeg2.UsrctlSelectLineID1.lblX2.Text)
        dendEast = val(UsrctlChainSeg2.UsrctlSelectLineID1.lblY2.Text)
        dendElev = val(UsrctlChainSeg2.UsrctlSelectLineID1.lblZ2.Text)
        lStatus = WriteChainSegmentGeoFile(sLine, sChnAttr, sErr, 2, dstartNorth, dstartEast, dstartElev, dendNorth, dendEast, dendElev)
        If lStatus < 0 Then
            Exit Sub
        End If

        sPntAttr = ""
        ' Index 0 leaves the attribute empty. Otherwise the code is the item text before its first
        ' space, so "ABC Some text" gives "ABC".
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sTemp = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sPntAttr = Mid(sTemp, 1, InStr(1, sTemp, " ") - 1)
        End If

        sChnAttr = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sTemp = UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            sChnAttr = Mid(sTemp, 1, InStr(1, sTemp, " ") - 1)
        End If

        ' sErr is preloaded with fixed text, and its length goes in iLenMsg. When the status is
        ' negative, the text left in sErr is what the user sees.
        sErr = "Calling argbetween2chns                 42"
        iLenMsg = Len(sErr)
        ' Inputs are the reference point, radius, segment numbers 1 and 2 with their offsets, and
        ' the temporary file holding both segments. The center and arc end coordinates are then
        ' read back from the variables passed in.
        lStatus = ArcBetween2Chns(dCCenterEast, dCCenterNorth, dCCenterElev, dArcBegEast, dArcBegNorth, dArcBegElev, dArcEndEast, dArcEndNorth, dArcEndElev, dX, dY, dRadius, iChn1, iChn2, dOff1, dOff2, iLenFil, sLine, iLenMsg, sErr)
        If lStatus >= 0 Then
            ' Determine the elevations
            dArcBegElev = DetermineElevation(UsrctlChainSeg1.txtElevation.Text, dArcBegEast, dArcBegNorth, dArcBegElev, UsrctlChainSeg1.UsrctlElevMethod1)
            dArcEndElev = DetermineElevation(UsrctlChainSeg2.txtElevation.Text, dArcEndEast, dArcEndNorth, dArcEndElev, UsrctlChainSeg2.UsrctlElevMethod1)

            ' Make sure both elevations are computed.
            If (dArcBegElev <> -99999.0#) And (dArcEndElev <> -99999.0#) Then
                ' -99999 marks an elevation that could not be computed. With both ends known, the
                ' center takes their mean: 100 and 110 give 105.
                dCCenterElev = (dArcBegElev + dArcEndElev) / 2.0#
            Else
                dCCenterElev = -99999.0#
            End If

            sPoint = ""

            sBegPnt = UsrctlPointID1.lblNewPointID.Text

            ' Points are added in order: arc start as type P, center as type C, arc end as type P.
            ' After each success, the point ID's numeric part moves to GetNextPointNumber for the
            ' current prefix, so the next AddPoint gets a fresh ID.
            iRetVal = AddPoint(UsrctlPointID1.txtPointID.Text, "P", dArcBegEast, dArcBegNorth, dArcBegElev, sPntAttr, True, "CM:COGO GENERATED POINT - ARC SEGMENT CHAIN BETWEEN 2 LINEAR CHAIN SEGMENTS")
            If iRetVal > 0 Then
                ' sPoint collects the added IDs joined by commas, for example "101,102,103".
                ' CreateNewChain takes this list as the chain's points in order.
                sPoint = UsrctlPointID1.txtPointID.Text
                iNum = GetNextPointNumber(theCurrentPointPrefix)
                UsrctlPointID1.txtNumeric.Text = Format(iNum)

                iRetVal = AddPoint(UsrctlPointID1.txtPointID.Text, "C", dCCenterEast, dCCenterNorth, dCCenterElev, sPntAttr, True, "CM:COGO GENERATED POINT - ARC SEGMENT CHAIN BETWEEN 2 LINEAR CHAIN SEGMENTS")
                If iRetVal > 0 Then
                    sPoint = sPoint & "," & UsrctlPointID1.txtPointID.Text
                    iNum = GetNextPointNumber(theCurrentPointPrefix)
                    UsrctlPointID1.txtNumeric.Text = Format(iNum)

                    iRetVal = AddPoint(UsrctlPointID1.txtPointID.Text, "P", dArcEndEast, dArcEndNorth, dArcEndElev, sPntAttr, True, "CM:COGO GENERATED POINT - ARC SEGMENT CHAIN BETWEEN 2 LINEAR CHAIN SEGMENTS")
                    If iRetVal > 0 Then
                        sPoint = sPoint & "," & UsrctlPointID1.txtPointID.Text
                        iNum = GetNextPointNumber(theCurrentPointPrefix)
                        UsrctlPointID1.txtNumeric.Text = Format(iNum)
                    Else
                        ' A failed add stops Apply and no chain is made. Points added before the
                        ' failure stay in place.
                        MsgBox("Error creating the end point of the arc")
                        Exit Sub
                    End If
                Else
                    MsgBox("Error creating the mid point of the arc")
                    Exit Sub
                End If

            Else
                MsgBox("Error creating the begin point of the arc")
                Exit Sub
            End If

            ' The generated tag goes first, then "~", then any tags from the dialog. With no
            ' dialog tags, the text ends in "~".
            strTagValue = "CM:COGO GENERATED CHAIN - ARC SEGMENT CHAIN BETWEEN 2 LINEAR CHAIN SEGMENTS" & "~" & strTagValue
            '
            ' Create the new chain
            bCreated = CreateNewChain(UsrctlChainID1.txtChainID.Text, sChnAttr, sPoint, strTagValue, True)
            If bCreated Then
                ' Only a created chain moves the chain number field to the next free number.
                iChnNdx = GetNextChainNumber(theCurrentChainPrefix)
                UsrctlChainID1.txtNumeric.Text = Format(iChnNdx)
            End If
            ' ReDraw(0) refreshes the views so the new points and chain show. Tags are cleared so
            ' the next chain starts without them.
            ReDraw(0)
            strTagValue = ""
        Else
            MsgBox(sErr)
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        DisplayPreview()
    End Sub

    ''' <summary>
    ''' Repeats Apply's checks, geo file writes and ArcBetween2Chns call, but adds no points or
    ''' chain. ComputeCenter takes the computed start, center and end and fills CCenterRad,
    ''' dAzStartCrd, dAzEndCrd, CCenterEast, CCenterNorth and nCCW for the drawing. The arc is then
    ''' drawn in every open view and bTempGraphics is set.
    ''' </summary>
    Private Sub DisplayPreview()
        Dim dstartNorth As Double
        Dim dstartEast As Double
        Dim dstartElev As Double

        Dim dCCenterNorth As Double
        Dim dCCenterEast As Double
        Dim dCCenterElev As Double

        Dim dendNorth As Double
        Dim dendEast As Double
        Dim dendElev As Double

        Dim dArcBegNorth As Double
        Dim dArcBegEast As Double
        Dim dArcBegElev As Double

        Dim dArcEndNorth As Double
        Dim dArcEndEast As Double
        Dim dArcEndElev As Double

        Dim dX As Double
        Dim dY As Double
        Dim dZ As Double
        Dim dRadius As Double

        Dim CCenterNorth As Double
        Dim CCenterEast As Double
        Dim CCenterRad As Double
        Dim dAzStartCrd As Double
        Dim dAzEndCrd As Double
        Dim nCCW As Int32

        Dim SetStartDeg As Double

        Dim bOK As Boolean

        Dim lStatus As Integer
        Dim ipntNdx As Int32

        Dim dOff1 As Double
        Dim dOff2 As Double

        Dim iLenFil As Short
        Dim iChn1 As Short
        Dim iChn2 As Short
        Dim iLenMsg As Short

        Dim sChnAttr As String
        Dim sPntAttr As String
        Dim sBegPnt As String
        Dim sErr As String
        Dim sLine As String

        Dim sText As String
        Dim sPrefix As String
        Dim iRadMd As Int32

        Dim iWinNum As Int32
        Dim iNum As Int32

        ' Erase if graphics are there
        If bTempGraphics Then
            ' Erases a previous preview first so only the latest one is shown.
            ReDraw(0)
        End If

        ' No duplicate CHAIN IDs
        If FindChainIndex(UsrctlChainID1.txtChainID.Text) >= 0 Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.", MsgBoxStyle.OkOnly)
            sPrefix = ""
            GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sPrefix, iNum)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sPrefix, iNum)
        End If

        ' Point does not exist
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, ipntNdx, dstartNorth, dstartEast, dstartElev) Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sPrefix = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, iNum)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, iNum)
            End If
        End If

        dRadius = 0.0#

        If UsrctlCurvature1.cboCurvatureType.SelectedIndex = 0 Then
            ' Radius from Keyin
            If Len(UsrctlCurvature1.txtRadiusValue.Text) <= 0 Then ' Curvature is required
                MsgBox("The Radius Value has not been defined.")
                Exit Sub
            End If
            dRadius = val(UsrctlCurvature1.txtRadiusValue.Text)
        ElseIf UsrctlCurvature1.cboCurvatureType.SelectedIndex = 1 Then '-- Radius from Select Arc Segment
            ' Open the geo file for the Arc Segment

            sLine = gsJob & ".~gm"
            sChnAttr = UsrctlCurvature1.UsrctlSelectArcID1.txtArcID.Text
            sErr = "Output"
            dstartNorth = val(UsrctlCurvature1.UsrctlSelectArcID1.lblX1.Text)
            dstartEast = val(UsrctlCurvature1.UsrctlSelectArcID1.lblY1.Text)
            dstartElev = val(UsrctlCurvature1.UsrctlSelectArcID1.lblZ1.Text)
            dendNorth = val(UsrctlCurvature1.UsrctlSelectArcID1.lblX2.Text)
            dendEast = val(UsrctlCurvature1.UsrctlSelectArcID1.lblY2.Text)
            dendElev = val(UsrctlCurvature1.UsrctlSelectArcID1.lblZ2.Text)
            ' Check for the chain ID.
            If Len(sChnAttr) <= 0 Then
                MsgBox("Please select the Arc Segment")
                Exit Sub
            End If
            ' Write the geo file for that segment
            lStatus = WriteChainSegmentGeoFile(sLine, sChnAttr, sErr, 1, dstartNorth, dstartEast, dstartElev, dendNorth, dendEast, dendElev)
            If lStatus < 0 Then
                Exit Sub
            End If
            ' Same AZRAD lookup and four-decimal rounding as Apply, so the preview uses the radius
            ' that Apply would.
            sText = GetIniString(sLine, "Chain1:1", "AZRAD")
            If Len(sText) > 0 Then
                dRadius = val(Format(val(sText), "0.0000"))
            Else
                MsgBox("The Radius (AZRAD=) was not found in the file: " & sLine)
                Exit Sub
            End If

            Kill(sLine)

            ' This is close enough to the spec.
        End If
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            bOK = False
            If Not FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bOK, ipntNdx, dX, dY, dZ) Then
                MsgBox("The Starting Point ID does not exist.")
                Exit Sub
            End If
        Else ' Keyin
            If (Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0) Or (Len(UsrctlRefPointXY1.txtEasting.Text) <= 0) Then
                MsgBox("The Coordinates of the Starting Point have not been set.")
                Exit Sub
            End If
            dX = val(UsrctlRefPointXY1.txtEasting.Text)
            dY = val(UsrctlRefPointXY1.txtNorthing.Text)
            dX = CDbl(Format(dX, "0.0000"))
            dY = CDbl(Format(dY, "0.0000"))
        End If

        If Len(UsrctlChainSeg1.UsrctlSelectLineID1.txtLineID.Text) <= 0 Then
            MsgBox("Please select the starting chain segment.")
            Exit Sub
        End If

        dOff1 = 0.0#
        If Len(UsrctlChainSeg1.UsrctlOffset1.txtOffset.Text) > 0 Then
            dOff1 = val(UsrctlChainSeg1.UsrctlOffset1.txtOffset.Text)
        End If

        If Len(UsrctlChainSeg2.UsrctlSelectLineID1.txtLineID.Text) <= 0 Then
            MsgBox("Please select the ending chain segment.")
            Exit Sub
        End If

        dOff2 = 0.0#
        If Len(UsrctlChainSeg2.UsrctlOffset1.txtOffset.Text) > 0 Then
            dOff2 = val(UsrctlChainSeg2.UsrctlOffset1.txtOffset.Text)
        End If

        ' Open the geo file with the circle & starting chain & btw 2 chains points.

        sLine = gsJob & ".~gm"
        iLenFil = Len(sLine)
        iChn1 = 1 'Means a curve Or circle
        sChnAttr = UsrctlChainSeg1.UsrctlSelectLineID1.txtLineID.Text
        sErr = "Output"
        dstartNorth = val(UsrctlChainSeg1.UsrctlSelectLineID1.lblX1.Text)
        dstartEast = val(UsrctlChainSeg1.UsrctlSelectLineID1.lblY1.Text)
        dstartElev = val(UsrctlChainSeg1.UsrctlSelectLineID1.lblZ1.Text)
        dendNorth = val(UsrctlChainSeg1.UsrctlSelectLineID1.lblX2.Text)
        dendEast = val(UsrctlChainSeg1.UsrctlSelectLineID1.lblY2.Text)
        dendElev = val(UsrctlChainSeg1.UsrctlSelectLineID1.lblZ2.Text)

        ' Write the geo file for that segment
        lStatus = WriteChainSegmentGeoFile(sLine, sChnAttr, sErr, 1, dstartNorth, dstartEast, dstartElev, dendNorth, dendEast, dendElev)
        If lStatus < 0 Then
            Exit Sub
        End If

        iChn2 = 2 'Means a linear line
        sChnAttr = UsrctlChainSeg2.UsrctlSelectLineID1.txtLineID.Text
        sErr = "Append"
        dstartNorth = val(UsrctlChainSeg2.UsrctlSelectLineID1.lblX1.Text)
        dstartEast = val(UsrctlChainSeg2.UsrctlSelectLineID1.lblY1.Text)
        dstartElev = val(UsrctlChainSeg2.UsrctlSelectLineID1.lblZ1.Text)
        dendNorth = val(UsrctlChainSeg2.UsrctlSelectLineID1.lblX2.Text)
        dendEast = val(UsrctlChainSeg2.UsrctlSelectLineID1.lblY2.Text)
        dendElev = val(UsrctlChainSeg2.UsrctlSelectLineID1.lblZ2.Text)
        lStatus = WriteChainSegmentGeoFile(sLine, sChnAttr, sErr, 2, dstartNorth, dstartEast, dstartElev, dendNorth, dendEast, dendElev)
        If lStatus < 0 Then
            Exit Sub
        End If

        sPntAttr = ""
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sText = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sPntAttr = Mid(sText, 1, InStr(1, sText, " ") - 1)
        End If

        sChnAttr = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sText = UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            sChnAttr = Mid(sText, 1, InStr(1, sText, " ") - 1)
        End If

        sErr = "Calling argbetween2chns                 42"
        iLenMsg = Len(sErr)
        ' Same call and inputs as Apply, so the previewed arc matches what Apply would store.
        lStatus = ArcBetween2Chns(dCCenterEast, dCCenterNorth, dCCenterElev, dArcBegEast, dArcBegNorth, dArcBegElev, dArcEndEast, dArcEndNorth, dArcEndElev, dX, dY, dRadius, iChn1, iChn2, dOff1, dOff2, iLenFil, sLine, iLenMsg, sErr)
        If lStatus >= 0 Then
            ' Determine the elevations
            dArcBegElev = DetermineElevation(UsrctlChainSeg1.txtElevation.Text, dArcBegEast, dArcBegNorth, dArcBegElev, UsrctlChainSeg1.UsrctlElevMethod1)
            dArcEndElev = DetermineElevation(UsrctlChainSeg2.txtElevation.Text, dArcEndEast, dArcEndNorth, dArcEndElev, UsrctlChainSeg2.UsrctlElevMethod1)

            ' Make sure both elevations are computed.
            If (dArcBegElev <> -99999.0#) And (dArcEndElev <> -99999.0#) Then
                dCCenterElev = (dArcBegElev + dArcEndElev) / 2.0#
            Else
                dCCenterElev = -99999.0#
            End If

            sPntAttr = ""

            sBegPnt = UsrctlPointID1.lblNewPointID.Text

            ' Compute the arc to draw the preview
            Call ComputeCenter(dArcBegEast, dArcBegNorth, dCCenterEast, dCCenterNorth, dArcEndEast, dArcEndNorth, CCenterRad, dAzStartCrd, dAzEndCrd, CCenterEast, CCenterNorth, nCCW)
            ' dgpcsw_vb turns the two azimuths and nCCW into SetStartDeg. A magnitude below pi
            ' selects iRadMd 0, otherwise 1, so 1.5 gives 0 and -4.0 gives 1.
            Call dgpcsw_vb(dAzStartCrd, dAzEndCrd, nCCW, SetStartDeg)
            If Math.Abs(SetStartDeg) < 3.14159265358979 Then
                iRadMd = 0
            Else
                iRadMd = 1
            End If
            ' Window slots 1 through View.MaxDrawWin are tried. Empty slots are skipped, and each
            ' open window draws the arc in aqua and repaints.
            For iWinNum = 1 To View.MaxDrawWin
                If Not View(iWinNum) Is Nothing Then
                    View(iWinNum).CWBArc(CCenterEast, CCenterNorth, dCCenterElev, CCenterRad, iRadMd, dArcBegEast, dArcBegNorth, dArcBegElev, dArcEndEast, dArcEndNorth, dArcEndElev, Color.Aqua, 0, 1, "T", 1, False)
                    View(iWinNum).CWBPaint()
                End If
            Next iWinNum
            ' Recorded so Reset, Close or the next Preview erase these graphics.
            bTempGraphics = True

            'Kill the temporary files.
            If Not (Dir(sLine, FileAttribute.Normal) = "") Then Kill(sLine)
        Else
            ' On a negative status, the text ArcBetween2Chns left in sErr is shown and nothing is
            ' drawn.
            MsgBox(sErr)
        End If

    End Sub

    ''' <summary>
    ''' Opens the tag editor for a chain, with the trimmed chain ID, index 0 and the current pending
    ''' tags. Only OK replaces strTagValue. The dialog is disposed either way.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim iRetVal As Integer

        Dim frmMyTags As New frmEditTags
        frmMyTags.TagType = "Chain"
        frmMyTags.TagElem = Trim(UsrctlChainID1.txtChainID.Text)
        frmMyTags.TagIndex = 0
        frmMyTags.TagValue = strTagValue

        iRetVal = frmMyTags.ShowDialog
        If iRetVal = DialogResult.OK Then
            strTagValue = frmMyTags.TagValue
        End If
        frmMyTags.Dispose()

    End Sub
    ''' <summary>
    ''' Message 1025 carries selected elements and 1026 carries digitized coordinates.
    ''' SelectedElementOf reads the SelectedElement that lParam carries.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim nEnt As Int32
        Dim SelPtr As SelectedElement = Nothing ' Pointer to selected element structure
        ' SelectedElementOf reads the element data that lParam carries.
        If m.Msg = 1025 Then
            SelPtr = CType(SelectedElementOf(m), SelectedElement)
            With SelPtr
                For nEnt = 0 To .Count - 1
                    ' Each selected element goes to the first active target in this order: first
                    ' segment, second segment, arc, then reference point. The segment and arc
                    ' targets accept only elements whose endpoints differ in X or Y at four
                    ' decimals. Later elements in one message overwrite earlier ones.
                    If (UsrctlChainSeg1.UsrctlSelectLineID1.chkEnterActive.Checked) And ((Not Format(.X1(nEnt), "0.0000") = Format(.X2(nEnt), "0.0000")) Or (Not Format(.Y1(nEnt), "0.0000") = Format(.Y2(nEnt), "0.0000"))) Then
                        UsrctlChainSeg1.UsrctlSelectLineID1.txtLineID.Text = .ChainID(nEnt)
                        ' Str leaves a leading space before non-negative numbers. Apply and
                        ' Preview read these labels back with Val.
                        UsrctlChainSeg1.UsrctlSelectLineID1.lblX1.Text = Str(.X1(nEnt))
                        UsrctlChainSeg1.UsrctlSelectLineID1.lblY1.Text = Str(.Y1(nEnt))
                        UsrctlChainSeg1.UsrctlSelectLineID1.lblZ1.Text = Str(.Z1(nEnt))
                        UsrctlChainSeg1.UsrctlSelectLineID1.lblX2.Text = Str(.X2(nEnt))
                        UsrctlChainSeg1.UsrctlSelectLineID1.lblY2.Text = Str(.Y2(nEnt))
                        UsrctlChainSeg1.UsrctlSelectLineID1.lblZ2.Text = Str(.Z2(nEnt))
                    ElseIf (UsrctlChainSeg2.UsrctlSelectLineID1.chkEnterActive.Checked) And ((Not Format(.X1(nEnt), "0.0000") = Format(.X2(nEnt), "0.0000")) Or (Not Format(.Y1(nEnt), "0.0000") = Format(.Y2(nEnt), "0.0000"))) Then
                        UsrctlChainSeg2.UsrctlSelectLineID1.txtLineID.Text = .ChainID(nEnt)
                        UsrctlChainSeg2.UsrctlSelectLineID1.lblX1.Text = Str(.X1(nEnt))
                        UsrctlChainSeg2.UsrctlSelectLineID1.lblY1.Text = Str(.Y1(nEnt))
                        UsrctlChainSeg2.UsrctlSelectLineID1.lblZ1.Text = Str(.Z1(nEnt))
                        UsrctlChainSeg2.UsrctlSelectLineID1.lblX2.Text = Str(.X2(nEnt))
                        UsrctlChainSeg2.UsrctlSelectLineID1.lblY2.Text = Str(.Y2(nEnt))
                        UsrctlChainSeg2.UsrctlSelectLineID1.lblZ2.Text = Str(.Z2(nEnt))
                    ElseIf (UsrctlCurvature1.UsrctlSelectArcID1.chkEnterActive.Checked) And ((Not Format(.X1(nEnt), "0.0000") = Format(.X2(nEnt), "0.0000")) Or (Not Format(.Y1(nEnt), "0.0000") = Format(.Y2(nEnt), "0.0000"))) Then
                        UsrctlCurvature1.UsrctlSelectArcID1.txtArcID.Text = .ChainID(nEnt)
                        UsrctlCurvature1.UsrctlSelectArcID1.lblX1.Text = Str(.X1(nEnt))
                        UsrctlCurvature1.UsrctlSelectArcID1.lblY1.Text = Str(.Y1(nEnt))
                        UsrctlCurvature1.UsrctlSelectArcID1.lblZ1.Text = Str(.Z1(nEnt))
                        UsrctlCurvature1.UsrctlSelectArcID1.lblX2.Text = Str(.X2(nEnt))
                        UsrctlCurvature1.UsrctlSelectArcID1.lblY2.Text = Str(.Y2(nEnt))
                        UsrctlCurvature1.UsrctlSelectArcID1.lblZ2.Text = Str(.Z2(nEnt))
                    ElseIf UsrctlRefPointXY1.chkEnterActive.Checked Then
                        ' The reference point takes the element's Name, with no endpoint test.
                        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = .Name(nEnt)
                    End If

                Next nEnt
            End With
        ElseIf m.Msg = 1026 Then ' Get data returned from point digitizing

            'X,Y,Z returned here
            SelPtr = CType(SelectedElementOf(m), SelectedElement)

            With SelPtr

                For nEnt = 0 To .Count - 1

                    ' Only the reference point accepts digitized input. When a message carries
                    ' several entities, the last one stays in the boxes.
                    If UsrctlRefPointXY1.chkDigitizeActive.Checked Then
                        ' Invariant culture keeps a period as the decimal mark, which Val reads
                        ' back regardless of regional settings. For example, 5012.3 is shown as
                        ' "5012.3000".
                        UsrctlRefPointXY1.txtNorthing.Text = Val(.Y1(nEnt)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        UsrctlRefPointXY1.txtEasting.Text = Val(.X1(nEnt)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    End If

                Next nEnt

            End With

        End If
        ' Base handling runs for every message, including 1025 and 1026.
        MyBase.WndProc(m)
    End Sub

End Class
