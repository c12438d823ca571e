' Runs a dialog that computes a point tangent to a selected arc segment at a given offset,
' measured from a reference point that is either an existing point or typed or digitized
' coordinates, and can also build a chain joining the two points. Selections and digitized
' positions arrive through WndProc and fill the arc and reference controls. Preview and Apply both
' write the arc to a scratch geometry file named after the job and call ptchnTangentOffArc.
' Preview then draws temporary aqua graphics, while Apply stores the point and chain. Load
' snapshots the starting inputs for Reset, and bTempGraphics records whether a redraw is needed to
' erase the preview.
Imports SDMSProcessor.modSettings
Imports SDMSProcessor.Module1
Imports SDMSProcessor.CWBUtil

Public Class PtTangOffArc
    ''' <summary>
    ''' Tag text set through Edit Tags; Apply puts the generated-point line in front of it, joined
    ''' with "~", and clears it after a point is stored.
    ''' </summary>
    Private strTagValue As String
    ''' <summary>
    ''' This field and the other snapshot fields below are captured in Load and written back by
    ''' Reset.
    ''' </summary>
    Private sArc1Nam As String
    Private sArc2Nam As String
    Private sOff As String
    Private sElv1 As String
    Private sElv2 As String
    Private lGMndx As Integer
    Private lFCpt As Integer
    Private lFCch As Integer
    Private lTOpt As Integer
    Private lElNdx1 As Integer
    Private lElNdx2 As Integer
    Private bChk As Boolean
    ''' <summary>
    ''' True while preview graphics are on screen, so that Reset, a new preview or closing the form
    ''' calls ReDraw(0) to erase them.
    ''' </summary>
    Private bTempGraphics As Boolean
    Private frmMyCaller As Form
    Public Property myCaller() As Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal value As Form)
            frmMyCaller = value
        End Set
    End Property
    ''' <summary>
    ''' Index sent back to the calling form in message 1044 when this form closes.
    ''' </summary>
    Private nTbNdx As Integer
    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

    ''' <summary>
    ''' On close the form erases its preview, notifies the caller if the caller still exists, and
    ''' turns off the digitize, select and status-bar modes that the form uses.
    ''' </summary>
    Private Sub PtTangOffArc_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        If bTempGraphics Then ReDraw(0)
        Cursor.Current = Cursors.Default
        If Not frmMyCaller Is Nothing Then
            If Not frmMyCaller.IsDisposed Then
                ' wParam is 0 and lParam carries TbNdx, so the caller can tell which of its
                ' entries this dialog belonged to.
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()

    End Sub

    ''' <summary>
    ''' Fills the tangency choices, sets the chain controls to match the checkbox, and then
    ''' snapshots the starting values that Reset restores.
    ''' </summary>
    Private Sub PtTangOffArc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set tangent option combo box
        cboTangencyOption.Items.Clear()
        cboTangencyOption.Items.Add("Nearest")
        cboTangencyOption.Items.Add("Edge 1")
        cboTangencyOption.Items.Add("Edge 2")
        ' Index 0 ("Nearest") is the default and is also what lTOpt captures below.
        cboTangencyOption.SelectedIndex = 0
        UsrctlSelectArcID1.lblSelectArc.Visible = False
        'Set Reference XYZ Label
        UsrctlRefPointXYZ1.gbReferencePt.Text = "Reference Point Off Arc"
        'Disable Chain ID text boxes and combo box if not checked 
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

        'set checkbox - chain
        bChk = chkChain.Checked
        'set geometry combo box selected index
        lGMndx = UsrctlGMCode1.cboGMCode.SelectedIndex
        'set point feature code combo box selected index
        lFCpt = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        'set chain feature code combo box selected index
        lFCch = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
        'set tangency combo box selected index
        lTOpt = cboTangencyOption.SelectedIndex
        'set textboxes 
        sArc1Nam = UsrctlSelectArcID1.txtArcID.Text
        sOff = txtOffset.Text
        sElv1 = txtElevation.Text
        ' lElNdx1 is never assigned in this code, so Reset always selects elevation method index
        ' 0.
        strTagValue = ""
        bTempGraphics = False
    End Sub

    ''' <summary>
    ''' The chain ID and chain feature code are editable only while a chain is requested.
    ''' </summary>
    Private Sub chkChain_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChain.CheckedChanged
        'Disable Chain ID text boxes and combo box if not checked 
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

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the snapshot taken in Load, discards any edited tag text and erases the preview
    ''' graphics if any are shown.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        chkChain.Checked = bChk
        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMndx
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCpt
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCch
        cboTangencyOption.SelectedIndex = lTOpt
        UsrctlSelectArcID1.txtArcID.Text = sArc1Nam
        txtOffset.Text = sOff
        txtElevation.Text = sElv1
        UsrctlElevMethod1.cboElevMethod.SelectedIndex = lElNdx1
        UsrctlSelectArcID1.txtArcID.Focus()
        strTagValue = ""
        If bTempGraphics Then
            bTempGraphics = False
            ReDraw(0)
        End If
    End Sub

    ''' <summary>
    ''' Validates the IDs and the reference point, computes the tangent point and then stores it,
    ''' and also stores a chain when requested. The numeric ID boxes then advance to the next free
    ''' numbers.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim dX1 As Double
        Dim dY1 As Double
        Dim dZ1 As Double
        Dim dPx As Double
        Dim dPy As Double
        Dim dPz As Double
        Dim dX2 As Double
        Dim dY2 As Double
        Dim dZ2 As Double
        Dim dOff1 As Double
        Dim dOff2 As Double
        Dim iID1 As Short
        Dim iID2 As Short
        Dim iPnt As Short
        Dim sLnStr As String
        Dim iLnFilNum As Short
        Dim gmType As Short
        Dim fcType As Short
        Dim tangOpt As Short
        Dim sFCode, sFCPt, sFCCh As String
        Dim sGMCode As String
        Dim retval As Integer
        Dim iNextPointNumber As Integer
        Dim iPrefNum As Integer
        Dim lPntType As String
        Dim sArcID As String
        Dim sPntID As String
        Dim sPrefix As String
        Dim lResult As Integer
        Dim lPtNdx As Integer

        Dim bExist As Boolean
        Dim iGeoIDX As Short

        Dim sGeoPN As String
        Dim iGeoCNum As Short
        Dim bRes As Boolean

        'Find does not already exist
        sPntID = UsrctlPointID1.txtPointID.Text
        '''''''''''''''''''''''''''''''
        bExist = False
        ' dPx..dPz are only the outputs of this existence check; the computed point later replaces
        ' them.
        bRes = FindPoint(sPntID, bExist, iGeoIDX, dPx, dPy, dPz)
        If bRes Then
            ' OK keeps the ID and overwrites the existing point; Cancel writes the next free
            ' number with the same prefix into the numeric box instead.
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sPrefix = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, iPrefNum)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, iPrefNum)
            End If
        End If

        'Find if chain already exists.  If so, assign new name
        If chkChain.Checked Then
            lResult = FindChainIndex(UsrctlChainID1.txtChainID.Text)
            ' A non-negative index means the chain name is taken, so the next free chain number is
            ' substituted without asking.
            If lResult >= 0 Then
                MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
                sPrefix = ""
                GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sPrefix, iPrefNum)
                UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sPrefix, iPrefNum)
            End If
        End If
        'For EnterPoint option, the Reference Point must be defined
        If UsrctlRefPointXYZ1.rdoEnterPoint.Checked Then
            If Len(UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text) <= 0 Then
                MsgBox("Please Select/Enter the Reference Point.  ", MsgBoxStyle.OkOnly)
                Return
            End If
            sPntID = UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text
            ' This lookup only validates the reference ID; the coordinates it loads into dX1..dZ1
            ' are overwritten below by the arc endpoints and then loaded again.
            bRes = FindPoint(sPntID, bExist, iGeoIDX, dX1, dY1, dZ1)
            If Not bRes Then
                MsgBox("The Reference Point " & sPntID & " has not been defined.  ", MsgBoxStyle.OkOnly)
                Return
            End If
        ElseIf UsrctlRefPointXYZ1.rdoDigitizeCoords.Checked Then
            If UsrctlRefPointXYZ1.txtEasting.Text.Length <= 0 Or UsrctlRefPointXYZ1.txtNorthing.Text.Length <= 0 Then
                MsgBox("Please enter value(s) for Coordinates", MsgBoxStyle.OkOnly)
                Return
            End If
        End If
        'Write first LineSegment to Chain file
        dOff1 = 0.0#
        ' Val reads only the leading numeric part, so an offset such as "12.5m" becomes 12.5, and
        ' text that is not numeric becomes 0.
        If Len(txtOffset.Text) > 0 Then dOff1 = Val(txtOffset.Text)
        dOff2 = 0.0#
        iID1 = 0
        ' A non-numeric ID gives 0 and falls back to 1. Values above 32767 fail the conversion to
        ' Short.
        If Len(UsrctlSelectArcID1.txtArcID.Text) > 0 Then iID1 = Val(UsrctlSelectArcID1.txtArcID.Text)
        If iID1 <= 0 Then iID1 = 1
        iID2 = 0
        ' iID2 is always 0 here, so it always becomes iID1 + 1. For example, arc ID "7" gives IDs
        ' 7 and 8, and an empty ID gives 1 and 2.
        If iID2 <= 0 Or iID2 = iID1 Then iID2 = iID1 + 1

        'Add point to data grid and graphics
        sFCPt = ""
        ' Index 0 stands for no feature code. Any other item must hold the code, then a space,
        ' then a description; "BLD Building" yields "BLD". An item without a space makes the Mid
        ' length -1, which fails.
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sFCode = UsrctlFeatureCode1.cboFeatureCode.Items.Item(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sFCPt = Mid(sFCode, 1, InStr(1, sFCode, " ") - 1)
        End If
        'Add chain to data grid and graphics if requested
        sFCCh = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sFCode = UsrctlFeatureCode2.cboFeatureCode.Items.Item(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            sFCCh = Mid(sFCode, 1, InStr(1, sFCode, " ") - 1)
        End If
        iPnt = 44
        gmType = 12
        fcType = 12
        tangOpt = cboTangencyOption.SelectedIndex
        ' Scratch geometry file that holds the arc segment for ptchnTangentOffArc; its name length
        ' is passed along with it.
        sLnStr = gsJob & ".~gm"
        iLnFilNum = Len(sLnStr)
        sArcID = UsrctlSelectArcID1.txtArcID.Text
        lPntType = "Output"
        ' The arc endpoints go into dX1..dZ1 only long enough to write the segment file. The
        ' reference point then reuses these variables, so the write must come first.
        dX1 = Val(UsrctlSelectArcID1.lblX1.Text)
        dY1 = Val(UsrctlSelectArcID1.lblY1.Text)
        dZ1 = Val(UsrctlSelectArcID1.lblZ1.Text)
        dX2 = Val(UsrctlSelectArcID1.lblX2.Text)
        dY2 = Val(UsrctlSelectArcID1.lblY2.Text)
        dZ2 = Val(UsrctlSelectArcID1.lblZ2.Text)
        'Make sure Arc/Line is defined
        If Len(sArcID) <= 0 Then
            MsgBox("Please select the first Arc Segment")
            Return
        End If
        ' A negative return stops Apply silently, with no point stored.
        retval = WriteChainSegmentGeoFile(sLnStr, sArcID, lPntType, 1, dX1, dY1, dZ1, dX2, dY2, dZ2)
        If retval < 0 Then Return
        ' Message buffer passed with its length; on failure its contents are shown as the error
        ' text.
        sGMCode = "Calling ptchnTangentOffArc              42"
        Dim iMsgLen As Short
        'assign length after value has been assigned
        iMsgLen = Len(sGMCode)

        If UsrctlRefPointXYZ1.rdoEnterPoint.Checked Then
            If Len(UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text) <= 0 Then
                MsgBox("Please Select/Enter the Reference Point.  ", MsgBoxStyle.OkOnly)
                Return
            Else
                'Find the Reference Point location - Base Point
                bExist = False
                sPntID = UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text
                bRes = FindPoint(sPntID, bExist, iGeoIDX, dX1, dY1, dZ1)
                If Not bRes Then
                    MsgBox("The Reference Point " & sPntID & " has not been defined.  ", MsgBoxStyle.OkOnly)
                    Return
                End If
            End If
        ElseIf UsrctlRefPointXYZ1.rdoDigitizeCoords.Checked Then
            dX1 = Val(UsrctlRefPointXYZ1.txtEasting.Text)
            dY1 = Val(UsrctlRefPointXYZ1.txtNorthing.Text)
            dZ1 = Val(UsrctlRefPointXYZ1.txtElevation.Text)
            ' Rounds to four decimals through text, e.g. 512.345678 becomes 512.3457, so the
            ' values match what the form displays.
            dX1 = CDbl(Format(dX1, "0.0000"))
            dY1 = CDbl(Format(dY1, "0.0000"))
            dZ1 = CDbl(Format(dZ1, "0.0000"))
        End If

        ' The first three arguments return the computed tangent point, which is stored below; the
        ' reference point goes in as the next three.
        retval = ptchnTangentOffArc(dPx, dPy, dPz, dX1, dY1, dZ1, gmType, iID1, dOff1, fcType, iID2, dOff2, iPnt, tangOpt, iLnFilNum, sLnStr, iMsgLen, sGMCode)
        If retval >= 0 Then
            ' The elevation text and the elevation-method control decide the stored Z; the
            ' computed Z is passed to DetermineElevation as a starting value.
            dPz = CDbl(DetermineElevation(txtElevation.Text, dPx, dPy, dPz, UsrctlElevMethod1))
            dPx = CDbl(Format(dPx, "0.0000"))
            dPy = CDbl(Format(dPy, "0.0000"))
            dPz = CDbl(Format(dPz, "0.0000"))
            dX1 = CDbl(Format(dX1, "0.0000"))
            dY1 = CDbl(Format(dY1, "0.0000"))
            dZ1 = CDbl(Format(dZ1, "0.0000"))
            strTagValue = "CM:COGO GENERATED POINT - POINT/CHAIN TANGENT TO POINT OFF ARC~" & strTagValue
            ' The point is stored under the ID in the point box, which may have been advanced by
            ' the overwrite prompt above.
            lPtNdx = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, dPx, dPy, dPz, _
                 sFCPt, True, strTagValue)
            '************************************************************
            'If Chain produced, add chain definition to Chain GeoFile
            '************************************************************
            If chkChain.Checked Then
                ' An entered reference point already exists, so the chain uses its ID. Digitized
                ' coordinates have no point yet, so a new point is created under the next free ID
                ' with the new point's prefix.
                If UsrctlRefPointXYZ1.rdoEnterPoint.Checked Then
                    sGeoPN = UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text
                Else
                    sPrefix = ""
                    GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, iPrefNum)
                    sGeoPN = sPrefix & Format(FindNextAlphaNumber("Points", sPrefix, iPrefNum), "")
                    EliminateSpaces(sGeoPN, "EntireString")
                    dX1 = Val(UsrctlRefPointXYZ1.txtEasting.Text)
                    dY1 = Val(UsrctlRefPointXYZ1.txtNorthing.Text)
                    dZ1 = Val(UsrctlRefPointXYZ1.txtElevation.Text)
                    ' These coordinates are read from the text boxes again without rounding, and
                    ' the new point gets GM code "P" and the same feature code and tags as the
                    ' computed point.
                    lPtNdx = AddPoint(sGeoPN, "P", dX1, dY1, dZ1, sFCPt, True, strTagValue)
                End If
                ' The chain runs from the new tangent point to the reference point and uses the
                ' chain feature code.
                iGeoCNum = CreateLineSegmentChain(UsrctlChainID1.txtChainID.Text, sFCCh, UsrctlPointID1.txtPointID.Text, _
                                       sGeoPN, "CM:COGO GENERATED CHAIN - POINT/CHAIN TANGENT TO POINT OFF ARC")
                ' Marks the new chain for display before the redraw so that it appears at once.
                OBSDisplay(iGeoCNum) = 1
                ReDraw(0)
                Call GetNextChainNumber("")
                UsrctlChainID1.txtChainID.Text = Format(gNextChainNumber, "")
                UsrctlChainID1.txtNumeric.Text = Format(gNextChainNumber, "")
            End If
            '''''''''''''''''''''''''''''''''''''''''''''''''''
            iNextPointNumber = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format(iNextPointNumber, "")
            strTagValue = ""
            ' The scratch segment file is deleted only after a successful computation.
            If Dir(sLnStr) <> "" Then Kill(sLnStr)
        Else
            MsgBox(sGMCode)
        End If

    End Sub

    ''' <summary>
    ''' Edits the pending tag text in a modal dialog; only OK keeps the changes, and the dialog is
    ''' disposed either way.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim frmEditTag As New frmEditTags
        Dim rslt As System.Windows.Forms.DialogResult
        frmEditTag.TagType = "Point"
        frmEditTag.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        frmEditTag.TagIndex = 0
        frmEditTag.TagValue = strTagValue
        rslt = frmEditTag.ShowDialog
        If rslt = System.Windows.Forms.DialogResult.OK Then
            strTagValue = frmEditTag.TagValue
        End If
        frmEditTag.Dispose()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Call DisplayPreview()
    End Sub
    ''' <summary>
    ''' Runs the same computation as Apply but draws the result as temporary graphics instead of
    ''' storing anything. The roles of the variable sets are swapped here: dX1..dZ1 receive the
    ''' computed point and dPx..dPz hold the reference.
    ''' </summary>
    Private Sub DisplayPreview()
        Dim dX1 As Double
        Dim dY1 As Double
        Dim dZ1 As Double
        Dim dPx As Double
        Dim dPy As Double
        Dim dPz As Double
        Dim dX2 As Double
        Dim dY2 As Double
        Dim dZ2 As Double
        Dim dOff1 As Double
        Dim dOff2 As Double
        Dim iID1 As Short
        Dim iID2 As Short
        Dim iPnt As Short
        Dim gmType As Short
        Dim fcType As Short
        Dim tangOpt As Short
        Dim retval As Integer
        Dim sArcID As String
        Dim sPntID As String
        Dim bExist As Boolean
        Dim iGeoIDX As Short
        Dim bRes As Boolean
        Dim sLnStr As String
        Dim iLnFilNum As Short
        Dim sGMCode As String
        Dim iMsgLen As Short
        Dim lPntType As String

        If UsrctlRefPointXYZ1.rdoEnterPoint.Checked Then
            If Len(UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text) <= 0 Then
                MsgBox("Please Select/Enter the Reference Point.  ", MsgBoxStyle.OkOnly)
                Return
            End If
            sPntID = UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text
            ' This lookup only validates the reference; dPx..dPz are overwritten by the arc
            ' endpoints and then reloaded.
            bRes = FindPoint(sPntID, bExist, iGeoIDX, dPx, dPy, dPz)
            If Not bRes Then
                MsgBox("The Reference Point " & sPntID & " has not been defined.  ", MsgBoxStyle.OkOnly)
                Return
            End If
        ElseIf UsrctlRefPointXYZ1.rdoDigitizeCoords.Checked Then
            If UsrctlRefPointXYZ1.txtEasting.Text.Length <= 0 Or UsrctlRefPointXYZ1.txtNorthing.Text.Length <= 0 Then
                MsgBox("Please enter value(s) for Coordinates", MsgBoxStyle.OkOnly)
                Return
            End If
        End If
        'Reset graphics
        If bTempGraphics Then ReDraw(0)
        'Write first LineSegment to Chain file
        dOff1 = 0.0#
        If Len(txtOffset.Text) > 0 Then dOff1 = Val(txtOffset.Text)
        dOff2 = 0.0#
        iID1 = 0
        If Len(UsrctlSelectArcID1.txtArcID.Text) > 0 Then iID1 = Val(UsrctlSelectArcID1.txtArcID.Text)
        If iID1 <= 0 Then iID1 = 1
        iID2 = 0
        If iID2 <= 0 Or iID2 = iID1 Then iID2 = iID1 + 1
        iPnt = 44
        gmType = 12
        fcType = 12
        tangOpt = cboTangencyOption.SelectedIndex
        sLnStr = gsJob & ".~gm"
        iLnFilNum = Len(sLnStr)
        sArcID = UsrctlSelectArcID1.txtArcID.Text
        lPntType = "Output"
        dPx = Val(UsrctlSelectArcID1.lblX1.Text)
        dPy = Val(UsrctlSelectArcID1.lblY1.Text)
        dPz = Val(UsrctlSelectArcID1.lblZ1.Text)
        dX2 = Val(UsrctlSelectArcID1.lblX2.Text)
        dY2 = Val(UsrctlSelectArcID1.lblY2.Text)
        dZ2 = Val(UsrctlSelectArcID1.lblZ2.Text)
        'Make sure Arc/Line is defined
        If Len(sArcID) <= 0 Then
            MsgBox("Please select the first Arc Segment")
            Return
        End If
        retval = WriteChainSegmentGeoFile(sLnStr, sArcID, lPntType, 1, dPx, dPy, dPz, dX2, dY2, dZ2)
        If retval < 0 Then Return
        sGMCode = "Calling ptchnTangentOffArc              42"
        'assign length after value has been assigned
        iMsgLen = Len(sGMCode)

        If UsrctlRefPointXYZ1.rdoEnterPoint.Checked Then
            If Len(UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text) <= 0 Then
                ' These exits are silent because the same checks above have already shown their
                ' messages.
                Exit Sub
            Else
                'Find the Reference Point location - Base Point
                bExist = False
                sPntID = UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text
                bRes = FindPoint(sPntID, bExist, iGeoIDX, dPx, dPy, dPz)
                If Not bRes Then
                    Exit Sub
                End If
            End If
        ElseIf UsrctlRefPointXYZ1.rdoDigitizeCoords.Checked Then
            dPx = Val(UsrctlRefPointXYZ1.txtEasting.Text)
            dPy = Val(UsrctlRefPointXYZ1.txtNorthing.Text)
            dPz = Val(UsrctlRefPointXYZ1.txtElevation.Text)
            dPx = CDbl(Format(dPx, "0.0000"))
            dPy = CDbl(Format(dPy, "0.0000"))
            dPz = CDbl(Format(dPz, "0.0000"))
        End If

        ' Same call as in Apply, with the computed point returned in dX1..dZ1.
        retval = ptchnTangentOffArc(dX1, dY1, dZ1, dPx, dPy, dPz, gmType, iID1, dOff1, fcType, iID2, dOff2, iPnt, tangOpt, iLnFilNum, sLnStr, iMsgLen, sGMCode)
        If retval >= 0 Then
            dZ1 = CDbl(DetermineElevation(txtElevation.Text, dX1, dY1, dZ1, UsrctlElevMethod1))
            dX1 = CDbl(Format(dX1, "0.0000"))
            dY1 = CDbl(Format(dY1, "0.0000"))
            dZ1 = CDbl(Format(dZ1, "0.0000"))
            dPx = CDbl(Format(dPx, "0.0000"))
            dPy = CDbl(Format(dPy, "0.0000"))
            dPz = CDbl(Format(dPz, "0.0000"))
            Dim ivwin As Integer
            'Ok, always display the start point
            For ivwin = 1 To View.MaxDrawWin
                If View.Item(ivwin) Is Nothing Then
                Else
                    Call View.Item(ivwin).CWBPoint(dX1, dY1, dZ1, 1, 1.0, Color.Aqua, 0, 1, "T", "", "", 1, Color.Aqua, "", 1, False)
                    Call View.Item(ivwin).CWBPoint(dPx, dPy, dPz, 1, 1.0, Color.Aqua, 0, 1, "T", "", "", 1, Color.Aqua, "", 1, False)
                    If chkChain.Checked Then
                        Call View.Item(ivwin).CWBLine(dX1, dY1, dZ1, dPx, dPy, dPz, Color.Aqua, 0, 1, "", "", 0, False)
                    End If
                    Call View.Item(ivwin).CWBPaint()
                End If
            Next
            ' Set only after drawing, so a failed preview leaves nothing on screen for a later
            ' ReDraw to erase.
            bTempGraphics = True
        Else
            MsgBox(sGMCode)
        End If
        ' Unlike Apply, the preview removes the scratch file whether the computation succeeded or
        ' not.
        If Dir(sLnStr) <> "" Then Kill(sLnStr)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'Overrides WndProc.
        Dim iCnt As Integer
        Dim iPtNdx As Integer
        Dim dZ1 As Double
        ' 1025 delivers selected elements and 1026 delivers digitized positions. The lParam is
        ' read back as a SelectedElement. When several entries arrive, the last one that
        ' qualifies wins.
        If m.Msg = 1025 Then
            Dim theSelected As SelectedElement = SelectedElementOf(m)
            With theSelected
                ' Each entry is routed by which selection mode is active. The reference-point mode
                ' takes priority over the arc mode.
                For iCnt = 0 To .Count - 1
                    If UsrctlRefPointXYZ1.chkEnterActive.Checked Then
                        iPtNdx = FindPointIndex(.Name(iCnt))
                        UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = .Name(iCnt)
                    ElseIf UsrctlSelectArcID1.chkEnterActive.Checked And (Format(.X1(iCnt), "0.0000") <> Format(.X2(iCnt), "0.0000") Or _
                        Format(.Y1(iCnt), "0.0000") <> Format(.Y2(iCnt), "0.0000")) Then
                        UsrctlSelectArcID1.txtArcID.Text = .ChainID(iCnt)
                        ' Str writes the number with "." as the decimal separator and a leading
                        ' space for values that are not negative; Val in Apply and Preview reads
                        ' it back.
                        UsrctlSelectArcID1.lblX1.Text = Str(.X1(iCnt))
                        UsrctlSelectArcID1.lblY1.Text = Str(.Y1(iCnt))
                        UsrctlSelectArcID1.lblZ1.Text = Str(.Z1(iCnt))
                        UsrctlSelectArcID1.lblX2.Text = Str(.X2(iCnt))
                        UsrctlSelectArcID1.lblY2.Text = Str(.Y2(iCnt))
                        UsrctlSelectArcID1.lblZ2.Text = Str(.Z2(iCnt))
                    End If
                Next iCnt
            End With
        ElseIf m.Msg = 1026 Then
            Dim theDigitized As SelectedElement = SelectedElementOf(m)

            With theDigitized
                For iCnt = 0 To .Count - 1
                    If UsrctlRefPointXYZ1.chkDigitizeActive.Checked Then
                        ' Invariant-culture text keeps the "." separator, which Val parses in any
                        ' locale.
                        UsrctlRefPointXYZ1.txtNorthing.Text = Val(.Y1(iCnt)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        UsrctlRefPointXYZ1.txtEasting.Text = Val(.X1(iCnt)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        dZ1 = -99999
                        If dZ1 >= 0 Then
                            UsrctlRefPointXYZ1.txtElevation.Text = Format(Val(dZ1), "0.0000")
                        Else
                            UsrctlRefPointXYZ1.txtElevation.Text = ""
                        End If
                    End If
                Next iCnt
            End With
        End If
        ' Every message, including 1025 and 1026, still reaches the base form's handler after this
        ' processing.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' An empty elevation is allowed. Any other text must be numeric, or else it is cleared and
    ''' focus returns to the box.
    ''' </summary>
    Private Sub txtElevation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.Leave

        If Len(txtElevation.Text) <= 0 Then
            Exit Sub
        End If
        If Not IsNumeric(txtElevation.Text) Then
            MsgBox("Please enter a numeric value", MsgBoxStyle.OkOnly)
            txtElevation.Text = ""
            txtElevation.Focus()
        End If

    End Sub
End Class
