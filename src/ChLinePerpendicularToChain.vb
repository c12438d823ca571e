''' <summary>
''' A Windows form that builds a two-point line chain perpendicular to a chosen chain segment,
''' passing through a reference point. Load snapshots the starting control values so Reset can
''' restore them. WndProc fills the inputs from map picks and digitizing. Apply validates the
''' inputs, writes a geo file for the segment, has LineThruPnt compute the two endpoints at a 90
''' degree angle, then stores the points and the chain. The tag text built by Edit Tags lives in
''' strTagValue until Apply uses it or Reset clears it.
''' </summary>
Public Class ChLinePerpendicularToChain
    Private strTagValue As String

    ''' <summary>
    ''' Indexes, flags and texts captured at Load, so btnReset_Click can put every input back to its
    ''' opening state.
    ''' </summary>
    Dim lFCPntNdx As Integer
    Dim lFCChnNdx As Integer
    Dim lAngleNdx As Integer
    Dim lBPNdx As Integer
    Dim lElvNdx1 As Integer
    Dim lEPNdx As Integer
    Dim lElvNdx2 As Integer
    Dim bEnterRefPoint As Boolean
    Dim sDist1 As String
    Dim sElev1 As String
    Dim sDist2 As String
    Dim sElev2 As String
    Dim sRefPnt As String
    ''' <summary>
    ''' Only slots 0 (northing) and 1 (easting) are used.
    ''' </summary>
    Dim sCoord(2) As String
    Dim lElevNdx As Integer

    Dim nTbNdx As Integer
    ''' <summary>
    ''' Parent form that is notified when this form closes; it may be Nothing.
    ''' </summary>
    Dim frmMyCaller As Form

    Public Property myCaller() As System.Windows.Forms.Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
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

    ''' <summary>
    ''' Restores the cursor, then turns off the digitize, select and status-bar modes the view was
    ''' using for this tool.
    ''' </summary>
    Private Sub ChPerpendicularToChain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If Not (frmMyCaller Is Nothing) Then
            If Not frmMyCaller.IsDisposed Then
                ' Sends message 1044 with TbNdx to the caller, but only while its window handle is
                ' still valid.
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    ''' <summary>
    ''' Runs before any user input, so the values read here are the designer defaults that Reset
    ''' later restores.
    ''' </summary>
    Private Sub ChPerpendicularToChain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        UsrctlPointID1.lblNewPointID.Text = "First Point ID:"
        UsrctlPointGrp1.gbPointGrp.Text = "Begin Point"
        UsrctlPointGrp2.gbPointGrp.Text = "End Point"

        lFCPntNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lFCChnNdx = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
        bEnterRefPoint = UsrctlRefPointXY1.rdoEnterPoint.Checked
        lBPNdx = UsrctlPointGrp1.cboInputType.SelectedIndex
        sDist1 = UsrctlPointGrp1.txtDistance.Text
        sElev1 = UsrctlPointGrp1.txtElevation.Text
        lEPNdx = UsrctlPointGrp2.cboInputType.SelectedIndex
        sDist2 = UsrctlPointGrp2.txtDistance.Text
        sElev2 = UsrctlPointGrp2.txtElevation.Text
        sRefPnt = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sCoord(0) = UsrctlRefPointXY1.txtNorthing.Text
        sCoord(1) = UsrctlRefPointXY1.txtEasting.Text
        strTagValue = ""
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Clears strTagValue along with the inputs, so tags edited before a reset are not attached to
    ''' the next chain.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        'Reset the form to its "new form" state.
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCPntNdx
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCChnNdx
        UsrctlRefPointXY1.rdoEnterPoint.Checked = bEnterRefPoint
        UsrctlPointGrp1.cboInputType.SelectedIndex = lBPNdx
        UsrctlPointGrp1.txtDistance.Text = sDist1
        UsrctlPointGrp1.txtElevation.Text = sElev1
        UsrctlPointGrp2.cboInputType.SelectedIndex = lEPNdx
        UsrctlPointGrp2.txtDistance.Text = sDist2
        UsrctlPointGrp2.txtElevation.Text = sElev2
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sRefPnt
        UsrctlRefPointXY1.txtNorthing.Text = sCoord(0)
        UsrctlRefPointXY1.txtEasting.Text = sCoord(1)
        UsrctlSelectChainSeg1.txtRefChain.Focus()
        strTagValue = ""
    End Sub

    ''' <summary>
    ''' Any validation failure jumps to FinishUp or exits, so nothing is written to the geo file or
    ''' the database.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        'Apply the data on the form.

        'line endpoints
        Dim x1, x2, y1, y2, z1, z2 As Double
        'reference point
        Dim px, py, pz As Double
        Dim bDist, eDist As Double

        Dim BPntNumber As Integer

        Dim sRefChn As String
        Dim sAngle As String
        Dim sChainName As String

        Dim sTagValue As String
        Dim sPnts As String
        Dim sNextPnt As String

        Dim iChnNum As Integer
        Dim iEndPnt As Integer

        Dim sChainPrefix As String
        Dim lChainNumber As Integer
        Dim lPointNumber As Integer
        Dim lNumber As Integer

        'chain segment end points
        Dim dX1, dY1, dZ1, dX2, dY2, dZ2 As Double
        Dim iOpt1, iOpt2 As Short
        Dim iLenAng As Short
        Dim iCommand, iChnID, iChnElm, iLenFil As Short
        Dim iLenMsg As Short
        Dim szFileName, sRetMsg As String
        Dim retval As Integer

        If Len(UsrctlPointGrp1.txtDistance.Text) <= 0 Then
            MsgBox("Please Enter distance or Enter/Select Point for Begin Point.")
            GoTo FinishUp
        End If

        If Len(UsrctlPointGrp2.txtDistance.Text) <= 0 Then
            MsgBox("Please Enter distance or Enter/Select Point for End Point.")
            GoTo FinishUp
        End If

        ' A non-negative index means the typed chain ID is taken. The numeric part is then
        ' replaced with the next free number, and Apply goes on without asking again.
        iChnNum = FindChainIndex(UsrctlChainID1.txtChainID.Text)

        If iChnNum >= 0 Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            Dim sChainNumber As String = ""
            GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sChainNumber, lNumber)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sChainNumber, lNumber)
        End If

        Dim iBPFound As Boolean
        ' OK keeps the ID so AddPoint overwrites the existing point; Cancel advances only the
        ' numeric box.
        iBPFound = FindPoint(UsrctlPointID1.txtPointID.Text, False, BPntNumber, x1, y1, z1)
        If iBPFound Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                Dim sPointNumber As String = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPointNumber, lNumber)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPointNumber, lNumber)
            End If
        End If

        Dim bRet As Boolean
        ' The reference point is either an existing point, taking its stored X, Y and Z, or typed
        ' coordinates. Typed coordinates leave pz at 0.
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            bRet = False
            iBPFound = FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bRet, BPntNumber, px, py, pz)
            If Not iBPFound Then
                MsgBox("The Reference Point ID does not exist.")
                GoTo FinishUp
            End If
        Else
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Reference Point have not been set.")
                GoTo FinishUp
            Else
                ' Easting feeds X and Northing feeds Y. Val always reads a period as the decimal
                ' mark, matching the invariant-culture text written by WndProc.
                px = Val(UsrctlRefPointXY1.txtEasting.Text)
                py = Val(UsrctlRefPointXY1.txtNorthing.Text)
                ' Rounds to four decimals through text, e.g. 1234.56789 becomes 1234.5679.
                px = CDbl(Format(px, "0.0000"))
                py = CDbl(Format(py, "0.0000"))
            End If
        End If

        'read begin point / distance
        bDist = 0
        ' iOpt1 stays 999 when a distance is typed. It becomes 0 only when an existing point ID is
        ' given, whose coordinates then land in x1, y1, z1.
        iOpt1 = 999
        If Len(UsrctlPointGrp1.txtDistance.Text) > 0 Then
            ' Input type index 0 means the box holds a distance; any other index means it holds a
            ' point ID.
            If UsrctlPointGrp1.cboInputType.SelectedIndex = 0 Then
                bDist = Val(UsrctlPointGrp1.txtDistance.Text)
            Else
                sPnts = UsrctlPointGrp1.txtDistance.Text
                iBPFound = FindPoint(sPnts, False, BPntNumber, x1, y1, z1)
                If Not iBPFound Then
                    MsgBox("The Begin Point ID does not exist.")
                    GoTo FinishUp
                Else
                    iOpt1 = 0
                End If
            End If
        End If

        'read end point / distance
        eDist = 0
        iOpt2 = 999
        If Len(UsrctlPointGrp2.txtDistance.Text) > 0 Then
            If UsrctlPointGrp2.cboInputType.SelectedIndex = 0 Then
                eDist = Val(UsrctlPointGrp2.txtDistance.Text)
            Else
                sPnts = UsrctlPointGrp2.txtDistance.Text
                iBPFound = FindPoint(sPnts, False, BPntNumber, x2, y2, z2)
                If Not iBPFound Then
                    MsgBox("The End Point ID does not exist.")
                    GoTo FinishUp
                Else
                    iOpt2 = 0
                End If
            End If
        End If

        ' The angle is fixed at 90 degrees, given as degree^minute'second text along with its
        ' length.
        sAngle = "90^0'0""" : iLenAng = Len(sAngle) : iCommand = 2

        sRefChn = ""
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sTagValue = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            ' Keeps the text before the first space of the chosen feature-code item, e.g. "EP
            ' Edge" gives "EP". Index 0 leaves the code empty.
            sRefChn = Mid(sTagValue, 1, InStr(1, sTagValue, " ") - 1)
        End If

        sChainPrefix = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sTagValue = UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            sChainPrefix = Mid(sTagValue, 1, InStr(1, sTagValue, " ") - 1)
        End If
        sChainName = UsrctlSelectChainSeg1.txtRefChain.Text

        If Len(sChainName) <= 0 Then
            MsgBox("Please select the Chain Segment.")
            Exit Sub
        Else
            ' The segment endpoints come from the labels that WndProc filled with Str() when the
            ' segment was picked.
            dX1 = Val(UsrctlSelectChainSeg1.lblX1.Text)
            dY1 = Val(UsrctlSelectChainSeg1.lblY1.Text)
            dZ1 = Val(UsrctlSelectChainSeg1.lblZ1.Text)
            dX2 = Val(UsrctlSelectChainSeg1.lblX2.Text)
            dY2 = Val(UsrctlSelectChainSeg1.lblY2.Text)
            dZ2 = Val(UsrctlSelectChainSeg1.lblZ2.Text)
        End If

        'create the cogo geo file to be used to calculate the new points.
        sRetMsg = "Output" : szFileName = gsJob & ".~gm" : iLenFil = Len(szFileName)
        ' The segment is written to a work file named after gsJob, which is also passed to
        ' LineThruPnt.
        retval = WriteChainSegmentGeoFile(szFileName, sChainName, sRetMsg, 1, dX1, dY1, dZ1, dX2, dY2, dZ2)

        iChnID = 1
        iChnElm = 0
        ' The message buffer and its length go to LineThruPnt; on failure its returned text is
        ' shown to the user.
        sRetMsg = "Calling linethrupt                      42" : iLenMsg = Len(sRetMsg)

        ' On a non-negative return the code reads x1, y1, x2, y2 as the computed endpoints of the
        ' perpendicular line.
        retval = LineThruPnt(px, py, pz, x1, y1, z1, x2, y2, z2, bDist, eDist, iOpt1, iOpt2, iLenAng, sAngle, iCommand, iChnID, iChnElm, iLenFil, szFileName, iLenMsg, sRetMsg)

        If retval >= 0 Then

            'write the elevation into the new points
            If UsrctlPointGrp1.txtElevation.Text.Length <= 0 Then
                ' Elevations come only from the boxes, never from the computation. An empty box
                ' stores -99999.
                z1 = -99999
            Else
                z1 = Val(UsrctlPointGrp1.txtElevation.Text)
            End If
            If UsrctlPointGrp2.txtElevation.Text.Length <= 0 Then
                z2 = -99999
            Else
                z2 = Val(UsrctlPointGrp2.txtElevation.Text)
            End If

            x1 = CDbl(Format(x1, "0.0000"))
            y1 = CDbl(Format(y1, "0.0000"))
            z1 = CDbl(Format(z1, "0.0000"))
            x2 = CDbl(Format(x2, "0.0000"))
            y2 = CDbl(Format(y2, "0.0000"))
            z2 = CDbl(Format(z2, "0.0000"))
            '
            'add the two points to the database
            '
            sPnts = UsrctlPointID1.txtPointID.Text
            ' The first point uses the ID text as typed; it gets the begin coordinates and the
            ' reference feature code.
            iEndPnt = AddPoint(sPnts, "P", x1, y1, z1, sRefChn, True, "CM:COGO GENERATED POINT - LINEAR SEGMENT CHAIN PERPENDICULAR TO CHAIN SEGMENT")
            Dim sNumber As String = ""
            GetPrefixAndNumber(sPnts, sNumber, lNumber)
            ' The second point ID is the prefix from GetPrefixAndNumber plus the next free number
            ' for that prefix, with all spaces removed. This keeps it from colliding with the
            ' first point.
            sNextPnt = sNumber & Format(FindNextAlphaNumber("Points", sNumber, lNumber), "")
            CWBUtil.EliminateSpaces(sNextPnt, "EntireString")
            iEndPnt = AddPoint(sNextPnt, "P", x2, y2, z2, sRefChn, True, "CM:COGO GENERATED POINT - LINEAR SEGMENT CHAIN PERPENDICULAR TO CHAIN SEGMENT")
            ' A fixed comment tag is put in front of any tags from Edit Tags. The two are joined
            ' with "~" and attached to the new chain.
            strTagValue = "CM:COGO GENERATED CHAIN - LINEAR SEGMENT CHAIN PERPENDICULAR TO CHAIN SEGMENT~" & strTagValue
            retval = CreateLineSegmentChain(UsrctlChainID1.txtChainID.Text, sChainPrefix, sPnts, sNextPnt, strTagValue)

            ' The value returned by CreateLineSegmentChain indexes OBSDisplay and is set to 1
            ' before the view is redrawn.
            OBSDisplay(retval) = 1
            ReDraw(0)

            ' Both ID boxes advance to the next numbers for the current prefixes, ready for
            ' another chain without retyping.
            lChainNumber = GetNextChainNumber(theCurrentChainPrefix)
            UsrctlChainID1.txtNumeric.Text = Format(lChainNumber, "")

            lPointNumber = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format(lPointNumber, "")

            strTagValue = ""
        Else
            MsgBox(sRetMsg)
        End If

FinishUp:
    End Sub

    ''' <summary>
    ''' The dialog edits tags for the chain ID as currently typed. Its result is kept only when
    ''' ShowDialog returns 1 (DialogResult.OK); otherwise the old tags stay.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim X As frmEditTags
        Dim RetVal As Integer

        X = New frmEditTags
        X.TagType = "Chain"
        X.TagElem = Trim(UsrctlChainID1.txtChainID.Text)
        X.TagIndex = 0
        X.TagValue = strTagValue
        RetVal = X.ShowDialog
        If RetVal = 1 Then
            strTagValue = X.TagValue
        End If
        X.Dispose()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim idx As Integer
        Dim tSelect As SelectedElement
        ' In message 1025 each selected element goes to the first active target in order: chain
        ' segment, reference point, begin point, end point. With several elements, the last one
        ' wins.
        If m.Msg = 1025 Then
            tSelect = SelectedElementOf(m)
            For idx = 0 To tSelect.Count - 1
                ' A segment whose ends match in X and Y to four decimals is refused for the chain
                ' box. That element then falls through to the next active target.
                If UsrctlSelectChainSeg1.chkEnterActive.Checked And _
                                (Format(tSelect.X1(idx), "0.0000") <> Format(tSelect.X2(idx), "0.0000") Or _
                                     Format(tSelect.Y1(idx), "0.0000") <> Format(tSelect.Y2(idx), "0.0000")) Then
                    UsrctlSelectChainSeg1.txtRefChain.Text = tSelect.ChainID(idx)
                    UsrctlSelectChainSeg1.lblX1.Text = Str(tSelect.X1(idx))
                    UsrctlSelectChainSeg1.lblY1.Text = Str(tSelect.Y1(idx))
                    UsrctlSelectChainSeg1.lblZ1.Text = Str(tSelect.Z1(idx))
                    UsrctlSelectChainSeg1.lblX2.Text = Str(tSelect.X2(idx))
                    UsrctlSelectChainSeg1.lblY2.Text = Str(tSelect.Y2(idx))
                    UsrctlSelectChainSeg1.lblZ2.Text = Str(tSelect.Z2(idx))
                ElseIf UsrctlRefPointXY1.chkEnterActive.Checked Then
                    UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = tSelect.Name(idx)
                ElseIf UsrctlPointGrp1.chkEnterActive.Checked Then
                    UsrctlPointGrp1.txtDistance.Text = tSelect.Name(idx)
                ElseIf UsrctlPointGrp2.chkEnterActive.Checked Then
                    UsrctlPointGrp2.txtDistance.Text = tSelect.Name(idx)
                End If
            Next idx
        ElseIf m.Msg = 1026 Then
            tSelect = SelectedElementOf(m)
            For idx = 0 To tSelect.Count - 1
                ' In message 1026 digitized positions fill the reference coordinates only when
                ' digitizing is active. Y goes to northing and X to easting, as four-decimal
                ' invariant text.
                If UsrctlRefPointXY1.chkDigitizeActive.Checked Then
                    UsrctlRefPointXY1.txtNorthing.Text = Val(tSelect.Y1(idx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXY1.txtEasting.Text = Val(tSelect.X1(idx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                End If
            Next idx
        End If
        ' Every message, handled or not, still reaches the base form.
        MyBase.WndProc(m)
    End Sub

End Class
