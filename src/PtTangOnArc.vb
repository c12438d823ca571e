' Lets the user pick an arc segment on the drawing, a reference point (an existing point or typed
' or digitized coordinates) and a distance (typed, or taken from a named point), then calls
' ptchnTangentOnArc for a new point and either stores it or draws it as a temporary preview. Map
' clicks arrive through WndProc, which fills the picker controls and the arc endpoint labels that
' Apply and Preview later read. Apply and Preview both write the chosen arc segment to a scratch
' file named after gsJob before the calculation, and delete it after a successful result. Load
' snapshots the starting control values into fields that Reset restores, and strTagValue carries
' tag text from the tag editor into the stored point. bTempGraphics records that preview graphics
' are on screen, so Reset, Close and the next preview can erase them with ReDraw(0).
Imports System.io

Partial Public Class PtTangOnArc

    ''' <summary>
    ''' Tag text from the tag editor; Apply prefixes a fixed generated-point tag to it, and it is
    ''' cleared on Load, Reset and after a successful Apply.
    ''' </summary>
    Dim strTagValue As String
    Dim strType As String

    ''' <summary>
    ''' sArc1Nam, sElv1 and the index fields on the next lines hold the control values captured in
    ''' Load, so btnReset_Click can put the form back to its opening state.
    ''' </summary>
    Dim sArc1Nam, sArc2Nam, sOff As String
    Dim sElv1, sElv2 As String
    Dim lGMndx, lFCpt, lFCch, lTOpt As Integer
    Dim lElNdx1, lElNdx2 As Integer



    ''' <summary>
    ''' Chain checkbox state captured in Load and restored by Reset.
    ''' </summary>
    Private bChk As Boolean
    ''' <summary>
    ''' Set only after DisplayPreview has drawn its markers; while it is True, ReDraw(0) is called
    ''' to remove them before anything else is shown or the form goes away.
    ''' </summary>
    Private bTempGraphics As Boolean

    ''' <summary>
    ''' Passed back to the calling form in the close notification, so the caller can tell which of
    ''' its entries this dialog belongs to.
    ''' </summary>
    Private nTbNdx As Integer

    Private frmMyCaller As System.Windows.Forms.Form

    Public Property myCaller() As System.Windows.Forms.Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            frmMyCaller = value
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

    Private Sub PtTangOnArc_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Preview markers are not part of the stored drawing, so a full redraw removes them when
        ' the dialog closes.
        If bTempGraphics Then
            ReDraw(0)
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' The caller is notified only if it still exists, because reading Handle on a disposed
        ' form raises an exception.
        If frmMyCaller IsNot Nothing Then
            If Not frmMyCaller.IsDisposed Then
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        ' Turning off digitize and select mode stops later map clicks from being routed as picks
        ' after the dialog is gone.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    Private Sub PtTangOffArc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UsrctlSelectArcID1.lblSelectArc.Visible = False
        UsrctlRefPointXY1.gbReferencePt.Text = "Reference Point On Arc"
        ' Repeats the chain-control enabling from chkChain_CheckedChanged, because the checkbox's
        ' starting state does not raise that event when the form loads.
        If chkChain.Checked = True Then
            UsrctlChainID1.txtChainID.Enabled = True
            UsrctlChainID1.cboAlpha.Enabled = True
            UsrctlChainID1.txtNumeric.Enabled = True
            UsrctlFeatureCode2.Enabled = True
        Else
            UsrctlChainID1.txtChainID.Enabled = False
            UsrctlChainID1.cboAlpha.Enabled = False
            UsrctlChainID1.txtNumeric.Enabled = False
            UsrctlFeatureCode2.Enabled = False
        End If

        ' Snapshot of the starting selections that Reset restores.
        bChk = chkChain.Checked
        lGMndx = UsrctlGMCode1.cboGMCode.SelectedIndex
        lFCpt = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lFCch = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
        lTOpt = UsrctlDistanceType1.cboDistanceType.SelectedIndex

        sArc1Nam = UsrctlSelectArcID1.txtArcID.Text
        sElv1 = txtElevation.Text

        strTagValue = ""
        bTempGraphics = False
    End Sub

    Private Sub chkChain_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChain.CheckedChanged
        ' The chain ID and the second feature code are only meaningful when a chain is to be
        ' created; Apply reads the chain feature code from UsrctlFeatureCode2.
        If chkChain.Checked = True Then
            UsrctlChainID1.txtChainID.Enabled = True
            UsrctlChainID1.cboAlpha.Enabled = True
            UsrctlChainID1.txtNumeric.Enabled = True
            UsrctlFeatureCode2.Enabled = True
        Else
            UsrctlChainID1.txtChainID.Enabled = False
            UsrctlChainID1.cboAlpha.Enabled = False
            UsrctlChainID1.txtNumeric.Enabled = False
            UsrctlFeatureCode2.Enabled = False
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Setting Checked raises chkChain_CheckedChanged, so the chain controls are re-enabled or
        ' disabled to match the restored state.
        chkChain.Checked = bChk
        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMndx
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCpt
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCch
        UsrctlDistanceType1.cboDistanceType.SelectedIndex = lTOpt
        UsrctlSelectArcID1.txtArcID.Text = sArc1Nam
        txtElevation.Text = sElv1

        UsrctlSelectArcID1.txtArcID.Focus()

        ' Any tags edited since the last apply are discarded, and preview graphics are erased only
        ' if a preview is actually on screen.
        strTagValue = ""
        If bTempGraphics Then
            bTempGraphics = False
            ReDraw(0)
        End If
    End Sub
    ''' <summary>
    ''' Validates the inputs, writes the arc to the scratch file, computes the point with
    ''' ptchnTangentOnArc, then adds it (and optionally a chain from the reference point) to the
    ''' job. Most failed checks show a message and leave without storing anything.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim dbX, dbY, dZ As Double
        Dim dX1, dFrom1, dFrom2 As Double
        Dim dX2, dY2, dZ2 As Double
        Dim dDist As Double
        Dim iFrom1, iFrom2 As Short
        Dim iUnit As Short
        Dim bSetOff1 As Boolean
        Dim name, code As String
        Dim nRet As Integer
        Dim iNum As Short
        Dim iNextNum As Integer
        Dim nFil As Short
        Dim bValue As Boolean
        Dim sName1 As String
        Dim sName2 As String
        Dim sOffDist As String
        Dim sCode As String
        Dim nRes As Integer
        Dim j As Integer
        Dim theRstr As String
        Dim iPrefixNum As Integer
        Dim iPn1, iNum1 As Short
        Dim lenmsg As Short
        Dim sMsg As String
        Dim nOff2 As Double
        Dim np As Short
        Dim nR1 As Integer

        bValue = False

        ' name first holds the new point's ID for the duplicate check; further down it is reused
        ' for the point feature code.
        name = UsrctlPointID1.txtPointID.Text

        nRet = FindPoint(name, bValue, iNum, dbX, dbY, dZ)
        ' OK keeps the typed ID so the later AddPoint reuses it; Cancel splits the ID into prefix
        ' and number and puts the next free number for that prefix into the numeric box.
        If nRet Then
            nRes = MsgBox("Point " & UsrctlPointID1.txtPointID.Text & _
                          " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel)
            If nRes = vbCancel Then
                theRstr = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, theRstr, iPrefixNum)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", theRstr, iPrefixNum)
            End If
        End If

        If chkChain.Checked = True Then
            j = FindChainIndex(UsrctlChainID1.txtChainID.Text)
            ' A non-negative index means the chain ID is taken, and the user can only accept the
            ' next free number.
            If j >= 0 Then
                MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
                theRstr = ""
                GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, theRstr, iPrefixNum)
                UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", theRstr, iPrefixNum)
            End If
        End If

        ' An entered reference point must exist among the points; digitized coordinates need both
        ' easting and northing filled in.
        If UsrctlRefPointXY1.rdoEnterPoint.Checked = True Then
            If Len(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text) <= 0 Then
                MsgBox("Please Enter/Select Reference Point")
                Exit Sub
            Else
                nRet = FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bValue, iNum, dX1, dFrom1, dFrom2)
                If nRet = False Then
                    MsgBox("Please Enter/Select Valid Reference Point")
                    Exit Sub
                End If
            End If
        ElseIf UsrctlRefPointXY1.rdoDigitizeCoords.Checked = True Then
            If UsrctlRefPointXY1.txtEasting.Text.Length <= 0 Or _
               UsrctlRefPointXY1.txtNorthing.Text.Length <= 0 Then
                MsgBox("Please enter value(s) for Coordinates")
                Exit Sub
            End If
        End If

        ' iUnit is 999 for a typed distance and 0 when the distance comes from a named point,
        ' whose coordinates FindPoint places in dbX, dbY and dZ for the calculation call.
        iUnit = 999
        dDist = 0
        If UsrctlDistanceType1.cboDistanceType.SelectedIndex = 0 Then
            If Len(UsrctlDistanceType1.txtDistance.Text) > 0 Then
                ' Val reads the leading number and ignores the rest, e.g. "12.5ft" gives 12.5, and
                ' text with no leading digits gives 0.
                dDist = Val(UsrctlDistanceType1.txtDistance.Text)
            Else
                MsgBox("Please enter a Distance")
                Exit Sub
            End If
        Else
            bValue = False
            nRet = FindPoint(UsrctlDistanceType1.txtDistance.Text, bValue, iNum, dbX, dbY, dZ)
            If nRet = False Then
                MsgBox("The Distance Point " & UsrctlDistanceType1.txtDistance.Text & " does not exist.  ")
                Exit Sub
            Else
                iUnit = 0
            End If
        End If

        nOff2 = 0.0
        iPn1 = 0
        ' Val of the arc ID gives the number passed as iPn1; an ID such as "C7" yields 0, and any
        ' value of 0 or less becomes 1.
        If Len(UsrctlSelectArcID1.txtArcID.Text) > 0 Then
            iPn1 = Val(UsrctlSelectArcID1.txtArcID.Text)
        End If
        If iPn1 <= 0 Then
            iPn1 = 1
        End If
        iNum1 = 0

        ' Takes the feature code as the text before the first space of the selected entry, e.g.
        ' "TREE Deciduous" gives "TREE"; index 0 leaves the code empty.
        name = ""
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sMsg = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            name = Mid(sMsg, 1, InStr(1, sMsg, " ") - 1)
        End If

        code = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sMsg = UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            code = Mid(sMsg, 1, InStr(1, sMsg, " ") - 1)
        End If

        ' The same fixed values are passed to ptchnTangentOnArc by DisplayPreview.
        np = 44
        iFrom1 = 12
        iFrom2 = 12

        ' The scratch geometry file sits next to the job and its name length travels with it, as
        ' the message buffer's length does below.
        sOffDist = gsJob & ".~gm"
        nFil = Len(sOffDist)

        sName1 = UsrctlSelectArcID1.txtArcID.Text
        sName2 = "Output"

        ' The arc endpoints come from the labels WndProc fills on a pick. They must be written to
        ' the scratch file before the reference point values replace dX1, dFrom1 and dFrom2 below.
        dX1 = Val(UsrctlSelectArcID1.lblX1.Text)
        dFrom1 = Val(UsrctlSelectArcID1.lblY1.Text)
        dFrom2 = Val(UsrctlSelectArcID1.lblZ1.Text)

        dX2 = Val(UsrctlSelectArcID1.lblX2.Text)
        dY2 = Val(UsrctlSelectArcID1.lblY2.Text)
        dZ2 = Val(UsrctlSelectArcID1.lblZ2.Text)

        If Len(sName1) <= 0 Then
            MsgBox("Please select the first Arc Segment")
            Exit Sub
        End If

        ' A negative result stops the apply without a message.
        nR1 = WriteChainSegmentGeoFile(sOffDist, sName1, sName2, 1, dX1, dFrom1, dFrom2, dX2, dY2, dZ2)
        If nR1 < 0 Then
            Exit Sub
        End If

        ' The padded text and its length form the message buffer for ptchnTangentOnArc; on failure
        ' the same buffer is shown to the user, so any text the routine leaves there is what they
        ' see.
        sMsg = "Calling ptchnTangentOffArc              42"
        lenmsg = Len(sMsg)
        '
        If UsrctlRefPointXY1.rdoEnterPoint.Checked = True Then
            If Len(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text) <= 0 Then
                MsgBox("Please Select/Enter the Reference Point.  ")
                Exit Sub
            Else
                bValue = False
                nRet = FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bValue, iNum, dX1, dFrom1, dFrom2)
                If nRet = False Then
                    MsgBox("The Reference Point " & UsrctlPointID1.txtPointID.Text & " has not been defined.  ")
                    Exit Sub
                End If
            End If
        ElseIf UsrctlRefPointXY1.rdoDigitizeCoords.Checked = True Then
            dX1 = Val(UsrctlRefPointXY1.txtEasting.Text)
            dFrom1 = Val(UsrctlRefPointXY1.txtNorthing.Text)
            dFrom2 = 0
        End If

        ' A non-negative result means success, and the computed point is then read from dbX, dbY
        ' and dZ.
        nR1 = ptchnTangentOnArc( _
             dbX, dbY, dZ, dX1, dFrom1, dFrom2, iFrom1, iPn1, _
             dDist, iFrom2, iNum1, nOff2, np, iUnit, nFil, sOffDist, lenmsg, sMsg)

        If nR1 >= 0 Then

            ' With no elevation entered, both the new point and the reference point get -99999.
            If txtElevation.Text.Length <= 0 Then
                dZ = -99999
                dFrom2 = -99999
            Else
                dZ = Val(txtElevation.Text)
                dFrom2 = dZ
            End If

            ' Formatting to four decimals and converting back rounds the coordinates, e.g.
            ' 1234.567891 becomes 1234.5679.
            dbX = CDbl(Format(dbX, "0.0000"))
            dbY = CDbl(Format(dbY, "0.0000"))
            dX1 = CDbl(Format(dX1, "0.0000"))
            dFrom1 = CDbl(Format(dFrom1, "0.0000"))

            ' The fixed tag and any user tags are joined with "~".
            strTagValue = "CM:COGO GENERATED POINT - POINT/CHAIN TANGENT TO POINT ON ARC~" & strTagValue
            nRet = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, dbX, dbY, dZ, name, True, strTagValue)

            ' With a chain requested, the user's point ID may go to the reference point, and the
            ' tangent point is then added again under the next free number, so that both chain
            ' ends exist as points.
            If chkChain.Checked = True Then
                sCode = UsrctlPointID1.txtPointID.Text
                If UsrctlRefPointXY1.rdoEnterPoint.Checked = True Then
                    sName1 = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
                    ' The stored reference point is compared with the rounded reference
                    ' coordinates, within a tolerance of 0.3. When that branch is not taken,
                    ' sName1 keeps the reference point's own ID and sCode the new point's ID.
                    bSetOff1 = FindPoint(sName1, False, iNum, dX2, dY2, dZ2)
                    If bSetOff1 And _
                       (Math.Abs(dX2 - dX1) > 0.3) Or (Math.Abs(dY2 - dFrom1) > 0.3) Then
                        sName1 = sCode
                        nRet = AddPoint(sName1, "P", dX1, dFrom1, dFrom2, name, True, strTagValue)
                        theRstr = ""
                        GetPrefixAndNumber(sName1, theRstr, iPrefixNum)
                        ' The new ID is the prefix plus the next free number, with spaces removed.
                        sCode = theRstr & Format(FindNextAlphaNumber("Points", theRstr, iPrefixNum), "")
                        EliminateSpaces(sCode, "EntireString")
                        nRet = AddPoint(sCode, UsrctlGMCode1.lblGMCode.Text, dbX, dbY, dZ, name, True, strTagValue)
                    End If
                Else
                    ' Digitized coordinates have no point of their own, so the reference position
                    ' is always stored under the user's ID and the tangent point gets the next
                    ' number.
                    sName1 = sCode
                    nRet = AddPoint(sName1, "P", dX1, dFrom1, dFrom2, name, True, strTagValue)
                    theRstr = ""
                    GetPrefixAndNumber(sName1, theRstr, iPrefixNum)
                    sCode = theRstr & Format(FindNextAlphaNumber("Points", theRstr, iPrefixNum), "")
                    EliminateSpaces(sCode, "EntireString")
                    nRet = AddPoint(sCode, UsrctlGMCode1.lblGMCode.Text, dbX, dbY, dZ, name, True, strTagValue)
                End If

                ' The chain runs from sName1 to sCode, and the returned index selects the
                ' OBSDisplay entry set before the redraw.
                iNum = CreateLineSegmentChain(UsrctlChainID1.txtChainID.Text, code, sName1, sCode, _
                    "CM:COGO GENERATED CHAIN - POINT/CHAIN TANGENT TO POINT ON ARC")
                OBSDisplay(iNum) = 1

                ReDraw(0)
                ' GetNextChainNumber updates gNextChainNumber, which is then shown as the next
                ' chain ID.
                GetNextChainNumber("")
                UsrctlChainID1.txtChainID.Text = Format(gNextChainNumber, "")
                UsrctlChainID1.txtNumeric.Text = Format(gNextChainNumber, "")
            End If

            ' The point ID box moves on to the next free number for the current prefix, ready for
            ' another apply.
            iNextNum = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format(iNextNum, "")

            strTagValue = ""

            ' Only the success branch removes the scratch file.
            If Dir(sOffDist, FileAttribute.Normal) <> "" Then
                Kill(sOffDist)
            End If
        Else
            ' Shows whatever ptchnTangentOnArc left in the message buffer.
            MsgBox(sMsg)
        End If

    End Sub

    ''' <summary>
    ''' Opens the tag editor on the current point ID and the pending tag text; only OK keeps the
    ''' edits, and the dialog is disposed because ShowDialog does not dispose it on close.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim frmEditTag As New frmEditTags
        Dim nRetVal As Integer
        frmEditTag.TagType = "Point"

        frmEditTag.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        frmEditTag.TagIndex = 0
        frmEditTag.TagValue = strTagValue

        nRetVal = frmEditTag.ShowDialog
        If nRetVal = vbOK Then
            strTagValue = frmEditTag.TagValue
        End If
        frmEditTag.Dispose()

    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        DisplayPreview()
    End Sub

    ''' <summary>
    ''' Runs the same checks and calculation as Apply but stores nothing. It draws the computed
    ''' point and the reference position in aqua in every open view, plus a line between them when a
    ''' chain is requested. Unlike Apply, it does not check for duplicate point or chain IDs.
    ''' </summary>
    Private Sub DisplayPreview()
        Dim dbX, dbY, dZ As Double
        Dim dX1, dFrom1, dFrom2 As Double
        Dim dX2, dY2, dZ2 As Double
        Dim dDist As Double
        Dim iFrom1, iFrom2 As Short
        Dim iUnit As Short
        Dim nRet As Integer
        Dim iNum As Short
        Dim nFil As Short
        Dim bValue As Boolean
        Dim sName1 As String
        Dim sName2 As String
        Dim sOffDist As String
        Dim iPn1, iNum1 As Short
        Dim lenmsg As Short
        Dim sMsg As String
        Dim nOff2 As Double
        Dim np As Short
        Dim nR1 As Integer

        If UsrctlRefPointXY1.rdoEnterPoint.Checked = True Then
            If Len(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text) <= 0 Then
                MsgBox("Please Enter/Select Reference Point")
                Exit Sub
            Else
                bValue = False
                nRet = FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bValue, iNum, dX1, dFrom1, dFrom2)
                If nRet = False Then
                    MsgBox("Please Enter/Select Valid Reference Point")
                    Exit Sub
                End If
            End If
        ElseIf UsrctlRefPointXY1.rdoDigitizeCoords.Checked = True Then
            If UsrctlRefPointXY1.txtEasting.Text.Length <= 0 Or _
               UsrctlRefPointXY1.txtNorthing.Text.Length <= 0 Then
                MsgBox("Please enter value(s) for Coordinates")
                Exit Sub
            End If
        End If
        If Len(UsrctlSelectArcID1.txtArcID.Text) <= 0 Then
            MsgBox("Please select the first Arc Segment")
            Exit Sub
        End If

        ' Clears the previous preview first, so only one set of markers is ever on screen.
        If bTempGraphics = True Then ReDraw(0)

        iUnit = 999
        dDist = 0
        If UsrctlDistanceType1.cboDistanceType.SelectedIndex = 0 Then
            If Len(UsrctlDistanceType1.txtDistance.Text) > 0 Then
                dDist = Val(UsrctlDistanceType1.txtDistance.Text)
            Else
                MsgBox("Please enter a Distance.")
                Exit Sub
            End If
        Else
            bValue = False
            nRet = FindPoint(UsrctlDistanceType1.txtDistance.Text, bValue, iNum, dbX, dbY, dZ)
            If nRet = False Then
                MsgBox("The Distance Point " & UsrctlDistanceType1.txtDistance.Text & " does not exist.  ")
                Exit Sub
            Else
                iUnit = 0
            End If
        End If

        nOff2 = 0.0
        iPn1 = 0
        If Len(UsrctlSelectArcID1.txtArcID.Text) > 0 Then
            iPn1 = Val(UsrctlSelectArcID1.txtArcID.Text)
        End If
        If iPn1 <= 0 Then
            iPn1 = 1
        End If
        iNum1 = 0

        np = 44
        iFrom1 = 12
        iFrom2 = 12

        sOffDist = gsJob & ".~gm"
        nFil = Len(sOffDist)

        sName1 = UsrctlSelectArcID1.txtArcID.Text
        sName2 = "Output"

        dX1 = Val(UsrctlSelectArcID1.lblX1.Text)
        dFrom1 = Val(UsrctlSelectArcID1.lblY1.Text)
        dFrom2 = Val(UsrctlSelectArcID1.lblZ1.Text)

        dX2 = Val(UsrctlSelectArcID1.lblX2.Text)
        dY2 = Val(UsrctlSelectArcID1.lblY2.Text)
        dZ2 = Val(UsrctlSelectArcID1.lblZ2.Text)

        If Len(sName1) <= 0 Then
            MsgBox("Please select the first Arc Segment")
            Exit Sub
        End If

        nR1 = WriteChainSegmentGeoFile(sOffDist, sName1, sName2, 1, dX1, dFrom1, dFrom2, dX2, dY2, dZ2)
        If nR1 < 0 Then
            Exit Sub
        End If

        sMsg = "Calling ptchnTangentOffArc              42"
        lenmsg = Len(sMsg)
        '
        If UsrctlRefPointXY1.rdoEnterPoint.Checked = True Then
            If Len(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text) <= 0 Then
                Exit Sub
            Else
                bValue = False
                nRet = FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bValue, iNum, dX1, dFrom1, dFrom2)
                If nRet = False Then
                    Exit Sub
                End If
            End If
        ElseIf UsrctlRefPointXY1.rdoDigitizeCoords.Checked = True Then
            dX1 = Val(UsrctlRefPointXY1.txtEasting.Text)
            dFrom1 = Val(UsrctlRefPointXY1.txtNorthing.Text)
            dFrom2 = 0
        End If

        nR1 = ptchnTangentOnArc( _
             dbX, dbY, dZ, dX1, dFrom1, dFrom2, iFrom1, iPn1, _
             dDist, iFrom2, iNum1, nOff2, np, iUnit, nFil, sOffDist, lenmsg, sMsg)

        If nR1 >= 0 Then

            ' Elevation handling and rounding match Apply, so the preview shows the same
            ' coordinates Apply would store.
            If txtElevation.Text.Length <= 0 Then
                dZ = -99999
                dFrom2 = -99999
            Else
                dZ = Val(txtElevation.Text)
                dFrom2 = dZ
            End If

            dbX = CDbl(Format(dbX, "0.0000"))
            dbY = CDbl(Format(dbY, "0.0000"))
            dX1 = CDbl(Format(dX1, "0.0000"))
            dFrom1 = CDbl(Format(dFrom1, "0.0000"))

            ' View windows are numbered from 1 to MaxDrawWin; empty slots are skipped.
            For nRet = 1 To View.MaxDrawWin
                If View(nRet) IsNot Nothing Then
                    View(nRet).CWBPoint(dbX, dbY, dZ, 1, 1.0, Color.Aqua, 0, 1, "T", "", "", 1, Color.Aqua, "", 1, False)
                    View(nRet).CWBPoint(dX1, dFrom1, dFrom2, 1, 1.0, Color.Aqua, 0, 1, "T", "", "", 1, Color.Aqua, "", 1, False)

                    If chkChain.Checked Then
                        View(nRet).CWBLine(dbX, dbY, dZ, dX1, dFrom1, dFrom2, Color.Aqua, 0, 1, "", "", 0, False)
                    End If
                    View(nRet).CWBPaint()
                End If
            Next nRet
            ' Marks the markers as temporary so Reset, Close or the next preview erase them.
            bTempGraphics = True

            ' As in Apply, only a successful calculation removes the scratch file.
            If Dir(sOffDist, FileAttribute.Normal) <> "" Then
                Kill(sOffDist)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles the pick messages sent while select or digitize mode is active, filling the picker
    ''' controls from the selected elements, and then always passes the message on to the base
    ''' class.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Dim nRet As Integer
        Dim nIndex As Integer
        Dim myChains As SelectedElement

        Const WM_DOCLICK = 1025
        Const WM_DODBLECLICK = 1026

        If m.Msg = WM_DOCLICK Then
            ' Each element is applied in turn, so with several selected the last matching one
            ' stays in the boxes.
            myChains = SelectedElementOf(m)
            For nRet = 0 To myChains.Count - 1
                ' The active reference point picker takes precedence over the arc picker, and that
                ' over the distance picker. An arc is taken only if its endpoints differ at four
                ' decimals; e.g. X1 10.00001 and X2 10.00004 both give "10.0000", and with equal Y
                ' the element is ignored.
                If UsrctlRefPointXY1.chkEnterActive.Checked = True Then
                    nIndex = FindPointIndex(myChains.Name(nRet))
                    UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = myChains.Name(nRet)
                ElseIf (UsrctlSelectArcID1.chkEnterActive.Checked = True) And _
                       ((Format(myChains.X1(nRet), "0.0000") <> Format(myChains.X2(nRet), "0.0000")) Or _
                        (Format(myChains.Y1(nRet), "0.0000") <> Format(myChains.Y2(nRet), "0.0000"))) Then
                    UsrctlSelectArcID1.txtArcID.Text = myChains.ChainID(nRet)
                    ' Str writes with a "." decimal point and a leading space for positive values,
                    ' e.g. " 12.5", which Val reads back unchanged in Apply and Preview.
                    UsrctlSelectArcID1.lblX1.Text = Str(myChains.X1(nRet))
                    UsrctlSelectArcID1.lblY1.Text = Str(myChains.Y1(nRet))
                    UsrctlSelectArcID1.lblZ1.Text = Str(myChains.Z1(nRet))
                    UsrctlSelectArcID1.lblX2.Text = Str(myChains.X2(nRet))
                    UsrctlSelectArcID1.lblY2.Text = Str(myChains.Y2(nRet))
                    UsrctlSelectArcID1.lblZ2.Text = Str(myChains.Z2(nRet))
                ElseIf (UsrctlDistanceType1.chkEnterActive.Checked = True) Then
                    nIndex = FindPointIndex(myChains.Name(nRet))
                    UsrctlDistanceType1.txtDistance.Text = myChains.Name(nRet)
                End If
            Next
        ElseIf m.Msg = WM_DODBLECLICK Then
            ' A double-click copies the first endpoint into the digitized coordinate boxes when
            ' digitizing is active.
            myChains = SelectedElementOf(m)
            For nRet = 0 To myChains.Count - 1
                If UsrctlRefPointXY1.chkDigitizeActive.Checked = True Then
                    ' Invariant culture keeps "." as the decimal point, which Val needs when Apply
                    ' and Preview read these boxes.
                    UsrctlRefPointXY1.txtNorthing.Text = Val(myChains.Y1(nRet)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXY1.txtEasting.Text = Val(myChains.X1(nRet)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                End If
            Next
        End If
        ' The base handler still runs for every message, including the pick messages handled
        ' above.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' An empty elevation is allowed and means no elevation, which Apply turns into -99999.
    ''' </summary>
    Private Sub txtElevation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.Leave
        If Len(txtElevation.Text) <= 0 Then
            Exit Sub
        End If

        ' Non-numeric text is cleared and focus returned, so Val never silently turns it into 0.
        If (Not IsNumeric(txtElevation.Text)) Then
            MsgBox("Please enter a numeric value")
            txtElevation.Text = ""
            txtElevation.Focus()
            Exit Sub
        End If

    End Sub

End Class
