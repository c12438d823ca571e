' Dialog that builds a new two-point line chain crossing a selected chain segment at a user-given
' angle, through a reference point. Apply checks the inputs, writes the chosen segment to the
' job's temporary geometry file and calls LineThruPnt to compute the two end coordinates. It then
' adds both points and the chain and redraws. The map view sends picks and digitized positions to
' the form as messages 1025 and 1026, which WndProc routes into whichever input control is active.
' Load takes a snapshot of the initial control values, and Reset puts them back.
Option Strict Off
Option Explicit On

Public Class ChLineAtAngleToChain
    ''' <summary>
    ''' Tag text for the chain about to be created; Edit Tags sets it, and Load, Reset and a
    ''' successful Apply clear it.
    ''' </summary>
    Dim strTagValue As String
    ''' <summary>
    ''' These fields hold the control values captured on Load, so Reset can restore the dialog to
    ''' that starting state.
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
    ''' Three slots are declared, but only index 0 (northing) and index 1 (easting) are stored or
    ''' restored.
    ''' </summary>
    Dim sCoord(2) As String
    Dim lElevNdx As Integer
    ''' <summary>
    ''' Sent back to the calling form in the close message so the caller can tell which entry
    ''' closed.
    ''' </summary>
    Dim nTbNdx As Integer
    Dim frmMyCaller As System.Windows.Forms.Form


    Public Property myCaller() As System.Windows.Forms.Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            frmMyCaller = Value
        End Set
    End Property
    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

    ''' <summary>
    ''' Restores the cursor, notifies the caller unless it is gone or disposed, and switches off map
    ''' digitizing and selection.
    ''' </summary>
    Private Sub ChLineAtAngleToChain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If Not frmMyCaller Is Nothing Then
            If frmMyCaller.IsDisposed = False Then
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    ''' <summary>
    ''' Runs once, so the values captured here are the defaults that Reset returns to, not whatever
    ''' was last applied.
    ''' </summary>
    Private Sub ChLineAtAngleToChain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UsrctlPointID1.lblNewPointID.Text = "First Point ID:"
        UsrctlPointGrp1.gbPointGrp.Text = "Begin Point"
        UsrctlPointGrp2.gbPointGrp.Text = "End Point"
        lFCPntNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lFCChnNdx = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
        lAngleNdx = UsrctlAngle1.cboAngleType.SelectedIndex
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
    ''' Puts back the Load snapshot, returns focus to the chain-segment field and drops any edited
    ''' tag text.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCPntNdx
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCChnNdx
        UsrctlAngle1.cboAngleType.SelectedIndex = lAngleNdx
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
        Me.UsrctlSelectChainSeg1.txtRefChain.Focus()
        strTagValue = ""
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim sRefChain As String
        Dim dRefX1, dRefY1, dRefZ1, dRefX2, dRefY2, dRefZ2 As Double
        Dim dBegDist, dEndDist As Double
        Dim ipx1, ipy1, ipz1, ipx2, ipy2, ipz2 As Double
        Dim lOpt1, lOpt2 As Short
        Dim sAngle As String
        Dim iLenAng As Short
        Dim sCmd As String
        Dim iLenCmd As Short
        Dim iOpt As Short
        Dim sFCCd, sFCCd2 As String
        Dim iRes As Integer
        Dim iLenFil As Short
        Dim sFilegpi, sRefGpi As String
        Dim dXpnt, dYpnt, dZpnt As Double
        Dim iOpt2 As Short
        Dim iChnID As Short
        Dim iChnElm As Short
        Dim nIndex As Integer
        Dim pid, pn As String
        Dim prefix As String = Nothing
        Dim nlastnumberpart As Integer
        Dim nnext As Integer
        Dim varptnfc As String
        Dim bRefIsEntered As Boolean
        Dim ndataid As Integer

        ' Both distance boxes must be non-empty, because each holds either a distance or a point
        ' ID, depending on its input-type combo.
        If Len(UsrctlPointGrp1.txtDistance.Text) <= 0 Then
            MsgBox("Please Enter distance or Enter/Select Point for Begin Point.")
            Return
        End If
        If Len(UsrctlPointGrp2.txtDistance.Text) <= 0 Then
            MsgBox("Please Enter distance or Enter/Select Point for End Point.")
            Return
        End If

        ' A chain ID already in use is not rejected: the numeric part is replaced with the next
        ' free number for the same prefix.
        If FindChainIndex(UsrctlChainID1.txtChainID.Text) >= 0 Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            prefix = ""
            GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, prefix, nlastnumberpart)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", prefix, nlastnumberpart)
        End If
        ' OK keeps the ID so the point is overwritten, and Cancel renumbers it to the next free
        ' point number.
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, ndataid, ipx1, ipy1, ipz1) Then
            If MsgBox("Point " + UsrctlPointID1.txtPointID.Text + " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                prefix = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, prefix, nlastnumberpart)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", prefix, nlastnumberpart)
            End If
        End If
        ' The reference point comes either from an existing point ID or from typed easting and
        ' northing. In the typed case dZpnt stays 0.
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            bRefIsEntered = False
            If FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bRefIsEntered, ndataid, dXpnt, dYpnt, dZpnt) = False Then
                MsgBox("The Reference Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Reference Point have not been set.")
                Exit Sub
            End If
            dXpnt = Val(UsrctlRefPointXY1.txtEasting.Text)
            dYpnt = Val(UsrctlRefPointXY1.txtNorthing.Text)
            ' Rounds to four decimals through a formatted string, e.g. 1234.567891 becomes
            ' "1234.5679" and then 1234.5679.
            dXpnt = CDbl(Format(dXpnt, "0.0000"))
            dYpnt = CDbl(Format(dYpnt, "0.0000"))
        End If
        ' The point ID is checked again, since it may have been renumbered above, and Cancel here
        ' abandons the whole apply.
        If FindPoint(UsrctlPointID1.txtPointID.Text, bRefIsEntered, ndataid, ipx1, ipy1, ipz1) Then
            If MsgBox("Point " + UsrctlPointID1.txtPointID.Text + " has already been defined.  OK to Overwrite?", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
        End If

        dBegDist = 0
        ' lOpt1 stays 999 when a distance is given and becomes 0 when a point ID is given. In the
        ' point case, that point's coordinates are loaded into ipx1/ipy1/ipz1 instead.
        lOpt1 = 999
        If Len(UsrctlPointGrp1.txtDistance.Text) > 0 Then
            If UsrctlPointGrp1.cboInputType.SelectedIndex = 0 Then
                dBegDist = Val(UsrctlPointGrp1.txtDistance.Text)
            Else
                pid = UsrctlPointGrp1.txtDistance.Text
                If FindPoint(pid, False, ndataid, ipx1, ipy1, ipz1) = False Then
                    MsgBox("The Begin Point ID does not exist.")
                    Exit Sub
                End If
                lOpt1 = 0
            End If
        End If
        dEndDist = 0
        ' Same rule for the end point: 999 with a distance, or 0 with the end point's coordinates
        ' in ipx2/ipy2/ipz2.
        lOpt2 = 999
        If Len(UsrctlPointGrp2.txtDistance.Text) > 0 Then
            If UsrctlPointGrp2.cboInputType.SelectedIndex = 0 Then
                dEndDist = Val(UsrctlPointGrp2.txtDistance.Text)
            Else
                pid = UsrctlPointGrp2.txtDistance.Text
                If FindPoint(pid, False, ndataid, ipx2, ipy2, ipz2) = False Then
                    MsgBox("The End Point ID does not exist.")
                    Exit Sub
                End If
                lOpt2 = 0
            End If
        End If
        sAngle = UsrctlAngle1.txtAngle.Text
        sAngle = EliminateSpaces(sAngle, "LeadTrailing")
        iLenAng = Len(sAngle)
        sFCCd = ""
        ' Index 0 means no feature code. Otherwise the code is the item text before its first
        ' space, e.g. "EP Edge" gives "EP".
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            varptnfc = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sFCCd = Mid(varptnfc, 1, InStr(1, varptnfc, " ") - 1)
        End If
        sFCCd2 = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            varptnfc = UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            sFCCd2 = Mid(varptnfc, 1, InStr(1, varptnfc, " ") - 1)
        End If

        sRefChain = UsrctlSelectChainSeg1.txtRefChain.Text
        If Len(sRefChain) <= 0 Then
            MsgBox("Please select the Chain Segment.")
            Exit Sub
        End If
        ' The segment's endpoints come from the labels that WndProc fills when a segment is
        ' picked, read back with Val.
        dRefX1 = Val(UsrctlSelectChainSeg1.lblX1.Text)
        dRefY1 = Val(UsrctlSelectChainSeg1.lblY1.Text)
        dRefZ1 = Val(UsrctlSelectChainSeg1.lblZ1.Text)
        dRefX2 = Val(UsrctlSelectChainSeg1.lblX2.Text)
        dRefY2 = Val(UsrctlSelectChainSeg1.lblY2.Text)
        dRefZ2 = Val(UsrctlSelectChainSeg1.lblZ2.Text)

        sRefGpi = "Output"
        ' The segment is written under the label "Output" to the job's ".~gm" file, whose name and
        ' length go to LineThruPnt.
        sFilegpi = gsJob + ".~gm"
        iLenFil = Len(sFilegpi)
        iRes = WriteChainSegmentGeoFile(sFilegpi, sRefChain, sRefGpi, 1, dRefX1, dRefY1, dRefZ1, dRefX2, dRefY2, dRefZ2)
        iOpt = 1
        iOpt2 = 0
        ' iLenCmd carries the full length of this string, trailing spaces included. If the call
        ' fails, sCmd's contents are shown as the error.
        sCmd = "Calling linethrupt                      42"
        iLenCmd = Len(sCmd)
        iChnID = Len(sFCCd)
        iChnElm = 3
        ' The ip coordinates, together with the begin and end distances or points and the angle
        ' text, go into the computation. A non-negative result means success.
        iRes = LineThruPnt(dXpnt, dYpnt, dZpnt, ipx1, ipy1, ipz1, ipx2, ipy2, ipz2, _
                           dBegDist, dEndDist, lOpt1, lOpt2, iLenAng, sAngle, _
                           iChnElm, iOpt, iOpt2, iLenFil, sFilegpi, iLenCmd, sCmd)
        If iRes >= 0 Then
            ' Any elevation from the computation is replaced by the typed elevation, or by -99999
            ' when the box is blank.
            If UsrctlPointGrp1.txtElevation.Text.Length <= 0 Then
                ipz1 = -99999
            Else
                ipz1 = Val(UsrctlPointGrp1.txtElevation.Text)
            End If
            If UsrctlPointGrp2.txtElevation.Text.Length <= 0 Then
                ipz2 = -99999
            Else
                ipz2 = Val(UsrctlPointGrp2.txtElevation.Text)
            End If

            ipx1 = CDbl(Format(ipx1, "0.0000"))
            ipy1 = CDbl(Format(ipy1, "0.0000"))
            ipz1 = CDbl(Format(ipz1, "0.0000"))
            ipx2 = CDbl(Format(ipx2, "0.0000"))
            ipy2 = CDbl(Format(ipy2, "0.0000"))
            ipz2 = CDbl(Format(ipz2, "0.0000"))
            'Add the points
            pid = UsrctlPointID1.txtPointID.Text
            'Add the first point
            iRes = AddPoint(pid, "P", ipx1, ipy1, ipz1, sFCCd, True, "CM:COGO GENERATED POINT - LINEAR SEGMENT CHAIN AT ANGLE TO CHAIN SEGMENT")
            ' The second point takes the next free number after the first point's prefix and
            ' number.
            prefix = ""
            GetPrefixAndNumber(pid, prefix, nlastnumberpart)
            pn = prefix & Format(FindNextAlphaNumber("Points", prefix, nlastnumberpart), "")
            EliminateSpaces(pn, "EntireString")
            iRes = AddPoint(pn, "P", ipx2, ipy2, ipz2, sFCCd, True, "CM:COGO GENERATED POINT - LINEAR SEGMENT CHAIN AT ANGLE TO CHAIN SEGMENT")
            ' The fixed generated-chain note comes first, joined with "~" to any tags entered
            ' through Edit Tags.
            strTagValue = "CM:COGO GENERATED CHAIN - LINEAR SEGMENT CHAIN AT ANGLE TO CHAIN SEGMENT~" & strTagValue
            nIndex = CreateLineSegmentChain(UsrctlChainID1.txtChainID.Text, sFCCd2, pid, pn, strTagValue)
            ' The new chain's display flag is set before the redraw.
            OBSDisplay(nIndex) = 1
            'Redraw the view
            ReDraw(0)
            ' Moves the chain and point ID fields on to the next free numbers, ready for another
            ' apply.
            nnext = GetNextChainNumber(theCurrentChainPrefix)
            UsrctlChainID1.txtNumeric.Text = Format(nnext, "")
            nnext = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format(nnext, "")
            strTagValue = ""
        Else  'error
            MsgBox(sCmd)
        End If
    End Sub

    ''' <summary>
    ''' The edited tag text is kept only when the dialog returns 1 (DialogResult.OK). Any other
    ''' result leaves strTagValue as it was.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim myTag As New frmEditTags
        Dim QBret As Integer

        myTag.TagType = "Chain"
        myTag.TagElem = Trim(UsrctlChainID1.txtChainID.Text)
        myTag.TagIndex = 0
        myTag.TagValue = strTagValue
        QBret = myTag.ShowDialog()
        If QBret = 1 Then strTagValue = myTag.TagValue
        myTag.Dispose()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim SelectedElem As SelectedElement
        Dim i As Integer

        ' For message 1025, each selected element goes to the first active target: a chain
        ' segment, the reference point ID, the begin point or the end point. Later elements
        ' overwrite earlier ones.
        If m.Msg = 1025 Then
            SelectedElem = SelectedElementOf(m)
            With SelectedElem
                For i = 0 To .Count - 1
                    ' An element fills the segment fields only if its endpoints differ at four
                    ' decimals. A zero-length element falls through to the point targets.
                    If UsrctlSelectChainSeg1.chkEnterActive.Checked = True And (Format(.X1(i), "0.0000") <> Format(.X2(i), "0.0000") Or Format(.Y1(i), "0.0000") <> Format(.Y2(i), "0.0000")) Then
                        UsrctlSelectChainSeg1.txtRefChain.Text = .ChainID(i)
                        UsrctlSelectChainSeg1.lblX1.Text = Str(.X1(i))
                        UsrctlSelectChainSeg1.lblY1.Text = Str(.Y1(i))
                        UsrctlSelectChainSeg1.lblZ1.Text = Str(.Z1(i))
                        UsrctlSelectChainSeg1.lblX2.Text = Str(.X2(i))
                        UsrctlSelectChainSeg1.lblY2.Text = Str(.Y2(i))
                        UsrctlSelectChainSeg1.lblZ2.Text = Str(.Z2(i))
                    ElseIf UsrctlRefPointXY1.chkEnterActive.Checked = True Then
                        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = .Name(i)
                    ElseIf UsrctlPointGrp1.chkEnterActive.Checked = True Then
                        UsrctlPointGrp1.txtDistance.Text = .Name(i)
                    ElseIf UsrctlPointGrp2.chkEnterActive.Checked = True Then
                        UsrctlPointGrp2.txtDistance.Text = .Name(i)
                    End If
                Next
            End With
        ElseIf m.Msg = 1026 Then
            ' For message 1026, a digitized position fills the typed reference coordinates,
            ' formatted with the invariant culture to four decimals.
            SelectedElem = SelectedElementOf(m)
            With SelectedElem
                For i = 0 To .Count - 1
                    If UsrctlRefPointXY1.chkDigitizeActive.Checked = True Then
                        UsrctlRefPointXY1.txtNorthing.Text = Val(.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        UsrctlRefPointXY1.txtEasting.Text = Val(.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Next
            End With
        End If
        ' Every message, handled or not, still goes on to the base form.
        MyBase.WndProc(m)

    End Sub
End Class
