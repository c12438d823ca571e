' Collects the inputs for an arc that is tangent to a chosen linear chain segment at a point of
' tangency, calls ArcTan2LineAtPt to compute the arc, and either previews it or stores it as
' points and a chain. Apply and Preview run the same steps in the same order. They validate the
' inputs, get a radius (typed, or read back from a temporary geo file written for a picked arc),
' write the picked line to the same temporary file, and call the solver with it. Apply then adds
' begin, center and end points and builds a chain from them; Preview only draws the arc in aqua on
' every open view window. Picks and digitized coordinates arrive through WndProc and are routed to
' whichever input has its enter or digitize box checked.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

''' <summary>
''' The form lives inside a host window: the caller and TbNdx are set from outside and are used only
''' when the form closes, to notify that caller.
''' </summary>
Public Class ChArcTangentToLineAtPoint
    ''' <summary>
    ''' Extra chain tags gathered through the tag editor; Apply prefixes its own description to
    ''' this, and Apply, Reset and Load each clear it.
    ''' </summary>
    Private strTagValue As String
    ''' <summary>
    ''' Combo indexes captured at Load so Reset can put the combos back to the state the form opened
    ''' in.
    ''' </summary>
    Private lFCPntNdx, lFCChnNdx, lElevNdx, lCurveNdx As Integer
    ''' <summary>
    ''' Snapshot of text inputs taken at Load for Reset; sRefPnt holds the reference point ID and
    ''' sElev1 the end elevation text.
    ''' </summary>
    Private sDist1, sElev1, sRefPnt As String
    ''' <summary>
    ''' Only indexes 0 and 1 are used, holding the northing and easting text of the first reference
    ''' point.
    ''' </summary>
    Private sCoord() As String = New String(2) {}
    Private sRadius, sLine, sLen As String
    ''' <summary>
    ''' Indexes 0 to 2 hold the degree, minute and second text captured at Load.
    ''' </summary>
    Private sAng() As String = New String(3) {}
    Private bEnterRefPoint, bChk1, bChk2, bLen As Boolean
    ''' <summary>
    ''' True while preview graphics are on screen; Preview, Reset and close use it to decide whether
    ''' ReDraw(0) must run to erase them.
    ''' </summary>
    Private bTempGraphics As Boolean
    ''' <summary>
    ''' Window to notify when this form closes; may be Nothing, in which case no message is sent.
    ''' </summary>
    Private frmMyCaller As System.Windows.Forms.Form
    Public Property myCaller() As System.Windows.Forms.Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            frmMyCaller = Value
        End Set
    End Property
    ''' <summary>
    ''' Value passed back to the caller as the last argument of the close message, so the caller can
    ''' tell which entry raised it.
    ''' </summary>
    Private nTbNdx As Integer
    Public Property TbNdx() As Integer
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

    ''' <summary>
    ''' Only one of the two sweep inputs is editable at a time, matching the rbLength/rbAngle choice
    ''' that Apply and Preview read.
    ''' </summary>
    Private Sub rbLength_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLength.CheckedChanged
        If rbLength.Checked Then
            txtLength.Enabled = True
            UsrctlAngleDMS1.Enabled = False
        Else
            UsrctlAngleDMS1.Enabled = True
            txtLength.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Runs for every way the form can close, so it is where shared view state is undone.
    ''' </summary>
    Private Sub ChArcTangentToLineAtPoint_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Erases any preview arc still drawn, since the views would otherwise keep showing an arc
        ' that was never stored.
        If (bTempGraphics) Then ReDraw(0)
        If (Not frmMyCaller Is Nothing) Then
            ' The caller is checked for disposal first because reading Handle on a disposed form
            ' would fail.
            If (Not frmMyCaller.IsDisposed) Then Call SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
        End If
        ' Picking and digitizing modes are turned off so the view stops routing clicks to a form
        ' that no longer exists.
        My.Forms.View.DeactivateDigitize()
        My.Forms.View.DeactivateSelect()
        My.Forms.View.ClearStatusBar()
    End Sub
    ''' <summary>
    ''' Takes a snapshot of the initial control values that btnReset_Click restores, and puts focus
    ''' on the line selector, the first input the user is expected to fill in.
    ''' </summary>
    Private Sub ChArcBetween2Lines_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UsrctlPointID1.lblNewPointID.Text = "First Point ID:"
        UsrctlRefPointXY1.gbReferencePt.Text = "Point of Tangency"
        lFCPntNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lFCChnNdx = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
        sRadius = UsrctlCurvature1.txtRadiusValue.Text
        lCurveNdx = UsrctlCurvature1.cboCurvatureType.SelectedIndex
        sLine = UsrctlSelectLineID1.txtLineID.Text
        bChk1 = UsrctlCurvature1.chkEnterActive.Checked
        bLen = rbLength.Checked
        sLen = txtLength.Text
        sAng(0) = UsrctlAngleDMS1.txtDegree.Text
        sAng(1) = UsrctlAngleDMS1.txtMinute.Text
        sAng(2) = UsrctlAngleDMS1.txtSecond.Text
        sRefPnt = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        bEnterRefPoint = UsrctlRefPointXY1.rdoEnterPoint.Checked
        bChk2 = UsrctlRefPointXY1.chkEnterActive.Checked
        sCoord(0) = UsrctlRefPointXY1.txtNorthing.Text
        sCoord(1) = UsrctlRefPointXY1.txtEasting.Text
        sElev1 = txtEndElev.Text
        ' The line segment is the first thing Apply checks after the points and radius, so the
        ' user starts there.
        UsrctlSelectLineID1.txtLineID.Focus()
        strTagValue = ""
        bTempGraphics = False
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Restores the Load snapshot and turns off every select mode, so no later pick from the view
    ''' lands in a field the user just reset.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCPntNdx
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCChnNdx
        UsrctlCurvature1.txtRadiusValue.Text = sRadius
        UsrctlCurvature1.cboCurvatureType.SelectedIndex = lCurveNdx
        UsrctlSelectLineID1.txtLineID.Text = sLine
        ' The enter boxes are forced off rather than restored, because an enter mode left active
        ' would redirect the next view pick.
        UsrctlCurvature1.chkEnterActive.Checked = False
        rbLength.Checked = bLen
        txtLength.Text = sLen
        UsrctlAngleDMS1.txtDegree.Text = sAng(0)
        UsrctlAngleDMS1.txtMinute.Text = sAng(1)
        UsrctlAngleDMS1.txtSecond.Text = sAng(2)
        UsrctlRefPointXY1.chkEnterActive.Checked = False
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sRefPnt
        UsrctlRefPointXY1.rdoEnterPoint.Checked = bEnterRefPoint
        UsrctlRefPointXY1.txtNorthing.Text = sCoord(0)
        UsrctlRefPointXY1.txtEasting.Text = sCoord(1)
        txtEndElev.Text = sElev1
        UsrctlSelectLineID1.chkEnterActive.Checked = False
        UsrctlCurvature1.UsrctlSelectArcID1.chkEnterActive.Checked = False
        UsrctlRefPointXY2.chkEnterActive.Checked = False
        UsrctlSelectLineID1.txtLineID.Focus()
        strTagValue = ""
        ' The flag is cleared before ReDraw(0) so a later close or Preview does not redraw again.
        If (bTempGraphics) Then
            bTempGraphics = False
            ReDraw(0)
        End If

    End Sub
    ''' <summary>
    ''' Validates every input, solves the tangent arc, then stores three points and one chain. Each
    ''' failed check shows a message and returns before anything is stored. A failed point insert
    ''' stops the method before the chain is created.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim msg As String
        Dim ans As MsgBoxResult
        Dim sValue As String
        Dim sDescription, sFC As String
        Dim sPrevPoint As String
        Dim iPntNum, iRetCode, iChainNum As Integer
        Dim iLength, nNextNumber As Integer
        Dim X1, Y1, Z1 As Double
        Dim X2, Y2, Z2 As Double
        Dim Xc, Yc, Zc As Double
        Dim dX1, dY1, dZ1 As Double
        Dim dX2, dY2, dZ2 As Double
        Dim dRadius As Double
        Dim iChn1, iALAng, iLenAng As Short
        Dim iLenFil, iLenMsg As Short
        Dim bPointExists As Boolean
        Dim bSuccess As Boolean
        Dim strAngle, strInFile, strMsg As String
        Dim sStartPointID1, sStartChainID1 As String
        Dim sDescName As String
        Dim nNdx As Integer
        Dim sPrefix As String
        ' A chain ID that is already taken is not rejected; only its numeric part is replaced with
        ' the next free number for the same prefix.
        If (FindChainIndex(UsrctlChainID1.txtChainID.Text) >= 0) Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            sPrefix = ""
            Call GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sPrefix, nNdx)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sPrefix, nNdx)
        End If
        ' An existing point ID is only a warning: OK keeps the ID, so the AddPoint calls below
        ' overwrite it, while Cancel moves to the next free number.
        bPointExists = FindPoint(UsrctlPointID1.txtPointID.Text, False, iPntNum, dX1, dY1, dZ1)
        If bPointExists Then
            msg = "Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available."
            ans = MsgBox(msg, MsgBoxStyle.OkCancel) '=1 OK =2 Cancel
            If (ans = MsgBoxResult.Cancel) Then
                sPrefix = ""
                Call GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, nNdx)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, nNdx)
            End If
        End If
        ' With the enter option, X1/Y1/Z1 come from the stored point; otherwise they come from the
        ' typed northing and easting, with elevation 0.
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            bPointExists = False
            If (FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bPointExists, iPntNum, X1, Y1, Z1) = False) Then
                MsgBox("The Point of Tangency Point ID does not exist.")
                Exit Sub
            End If
        Else
            ' Both coordinates must be non-empty; Val would quietly turn empty text into 0 and
            ' place the point at the origin.
            If (Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0) Then
                MsgBox("The Coordinates of the Point of Tangency Point have not been set.")
                Exit Sub
            End If
            ' Easting maps to X and northing to Y.
            X1 = Val(UsrctlRefPointXY1.txtEasting.Text)
            Y1 = Val(UsrctlRefPointXY1.txtNorthing.Text)
            Z1 = 0.0
            ' Rounding through a four-decimal string, e.g. 1234.567891 becomes "1234.5679" and
            ' then 1234.5679, keeps typed points at the same precision as digitized ones.
            X1 = CDbl(Format(X1, "0.0000"))
            Y1 = CDbl(Format(Y1, "0.0000"))
        End If
        ' The second point is read the same way as the first and becomes the end point of the arc.
        If UsrctlRefPointXY2.rdoEnterPoint.Checked Then
            bPointExists = False
            If (FindPoint(UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text, bPointExists, iPntNum, X2, Y2, Z2) = False) Then
                MsgBox("The Point of Tangency Point ID does not exist.")
                Exit Sub
            End If
        Else
            If (Len(UsrctlRefPointXY2.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY2.txtEasting.Text) <= 0) Then
                MsgBox("The Coordinates of the Point of Tangency Point have not been set.")
                Exit Sub
            End If
            X2 = Val(UsrctlRefPointXY2.txtEasting.Text)
            Y2 = Val(UsrctlRefPointXY2.txtNorthing.Text)
            Z2 = 0.0
            X2 = CDbl(Format(X2, "0.0000"))
            Y2 = CDbl(Format(Y2, "0.0000"))
        End If
        ' A curvature type other than 0 or 1 leaves the radius at 0 for the solver.
        dRadius = 0
        ' Index 0 uses the typed radius; index 1 takes the radius of an arc picked in the view.
        If UsrctlCurvature1.cboCurvatureType.SelectedIndex = 0 Then
            If Len(UsrctlCurvature1.txtRadiusValue.Text) <= 0 Then
                MsgBox("The Radius Value has not been defined.")
                Exit Sub
            Else
                dRadius = Val(UsrctlCurvature1.txtRadiusValue.Text)
            End If
        ElseIf UsrctlCurvature1.cboCurvatureType.SelectedIndex = 1 Then
            Dim sGeoExportFile As String
            Dim sArcSegment As String
            Dim nRetCode As Integer
            Dim sAZRAD As String
            ' The temporary file name is the job name with the .~gm extension, the same path used
            ' for the line segment below.
            sGeoExportFile = gsJob & ".~gm"
            sArcSegment = UsrctlCurvature1.UsrctlSelectArcID1.txtArcID.Text
            sDescName = "Output"
            dX1 = Val(UsrctlCurvature1.UsrctlSelectArcID1.lblX1.Text)
            dY1 = Val(UsrctlCurvature1.UsrctlSelectArcID1.lblY1.Text)
            dZ1 = Val(UsrctlCurvature1.UsrctlSelectArcID1.lblZ1.Text)
            dX2 = Val(UsrctlCurvature1.UsrctlSelectArcID1.lblX2.Text)
            dY2 = Val(UsrctlCurvature1.UsrctlSelectArcID1.lblY2.Text)
            dZ2 = Val(UsrctlCurvature1.UsrctlSelectArcID1.lblZ2.Text)
            If Len(sArcSegment) <= 0 Then
                MsgBox("Please select the Arc Segment")
                Exit Sub
            End If
            ' A negative return code means the file could not be written; the method stops without
            ' a message.
            nRetCode = WriteChainSegmentGeoFile(sGeoExportFile, sArcSegment, sDescName, 1, dX1, dY1, dZ1, dX2, dY2, dZ2)
            If nRetCode < 0 Then Exit Sub
            ' The radius is read as the AZRAD key under the Chain1:1 section of the file just
            ' written.
            sAZRAD = CWBUtil.GetIniString(sGeoExportFile, "Chain1:1", "AZRAD")
            If Len(sAZRAD) > 0 Then
                ' Rounded to four decimals like the coordinates, e.g. "25.123456" becomes 25.1235.
                dRadius = CDbl(Format(Val(sAZRAD), "0.0000"))
            Else
                MsgBox("The Radius (AZRAD=) was not found in the file: " & sGeoExportFile)
                Exit Sub
            End If
            ' The file is deleted before the line segment is written to the same path, so the
            ' solver never sees the arc data.
            Kill(sGeoExportFile)
        End If
        Dim dArcLen2 As Double
        ' The linear segment the arc must be tangent to is required; without it the solver has no
        ' input file.
        If Len(UsrctlSelectLineID1.txtLineID.Text) <= 0 Then
            MsgBox("Please select the starting chain segment.")
            Exit Sub
        End If
        ' The solver reads the line from this file, so its name and length are both passed to
        ' ArcTan2LineAtPt.
        strInFile = gsJob & ".~gm"
        iLenFil = Len(strInFile)
        iChn1 = 1
        sStartChainID1 = UsrctlSelectLineID1.txtLineID.Text
        sDescName = "Output"
        ' End coordinates of the picked line, as stored in the labels by WndProc when the segment
        ' was selected.
        dX1 = Val(UsrctlSelectLineID1.lblX1.Text)
        dY1 = Val(UsrctlSelectLineID1.lblY1.Text)
        dZ1 = Val(UsrctlSelectLineID1.lblZ1.Text)
        dX2 = Val(UsrctlSelectLineID1.lblX2.Text)
        dY2 = Val(UsrctlSelectLineID1.lblY2.Text)
        dZ2 = Val(UsrctlSelectLineID1.lblZ2.Text)
        ' Writes the line as chain 1 of the temporary file, the same index passed to the solver
        ' through iChn1.
        iRetCode = WriteChainSegmentGeoFile(strInFile, sStartChainID1, sDescName, 1, dX1, dY1, dZ1, dX2, dY2, dZ2)
        If iRetCode < 0 Then Exit Sub
        sFC = ""
        ' Index 0 means no feature code; any other item is taken up to its first space, e.g. "EP
        ' Edge of pavement" gives "EP", so the item text must contain a space.
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sValue = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            iLength = InStr(1, sValue, " ") - 1
            sFC = Mid(sValue, 1, iLength)
        End If
        sStartPointID1 = ""
        ' The second feature-code combo is parsed the same way, and its code is passed as the
        ' second argument of CreateNewChain.
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sValue = UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            iLength = InStr(1, sValue, " ") - 1
            sStartPointID1 = Mid(sValue, 1, iLength)
        End If
        iALAng = 0
        strAngle = ""
        dArcLen2 = 0.0
        ' iALAng tells the solver which sweep input is set: 0 uses dArcLen2 as the arc length, 1
        ' uses strAngle as the sweep angle.
        If rbLength.Checked Then
            iALAng = 0
            If (Len(txtLength.Text) <= 0) Then
                MsgBox("Please define the Length of the Arc (Arc Sweep)")
                Exit Sub
            Else
                dArcLen2 = Val(txtLength.Text)
                ' Val returns 0 for text that is not a number, so this also rejects input such as
                ' "abc".
                If (dArcLen2 = 0.0) Then
                    MsgBox("Please define a valid non-zero Arc Length (Arc Sweep)")
                    Exit Sub
                End If

            End If
        ElseIf rbAngle.Checked Then
            iALAng = 1
            If (Len(UsrctlAngleDMS1.txtAngle.Text) <= 0) Then
                MsgBox("Please define the Angle of the Arc (Arc Sweep)")
                Exit Sub
            Else
                strAngle = UsrctlAngleDMS1.txtAngle.Text
            End If
        End If
        ' Every string goes to the solver with its length beside it, so these lengths must be
        ' taken from the final values.
        iLenAng = CShort(Len(strAngle))
        ' The message string is a buffer with a fixed length; on a negative return its text is
        ' shown to the user.
        strMsg = "Calling arctan2lineatpt                 42"
        iLenMsg = CShort(Len(strMsg))
        ' Xc, Yc and Zc are returned by the solver as the arc center; X1..Z2 are the tangent and
        ' end points it works from.
        iRetCode = ArcTan2LineAtPt(Xc, Yc, Zc, X1, Y1, Z1, X2, Y2, Z2, dRadius, dArcLen2, iChn1, iALAng, iLenAng, strAngle, iLenFil, strInFile, iLenMsg, strMsg)
        If iRetCode >= 0 Then
            ' An empty end elevation is stored as -99999.0, the same value the center calculation
            ' treats as unknown.
            If txtEndElev.Text.Length <= 0 Then
                Z2 = -99999.0
            Else
                Z2 = Val(txtEndElev.Text)
            End If
            ' The center elevation is the mean of the two ends when both are known, e.g. Z1 = 100
            ' and Z2 = 110 give Zc = 105; if either is unknown, the center is unknown too.
            If Z1 <> -99999.0 And Z2 <> -99999.0 Then
                Zc = (Z1 + Z2) / 2.0
            Else
                Zc = -99999.0
            End If
            ' sDescription collects the three new point IDs, comma separated, e.g. "101,102,103",
            ' and is passed to CreateNewChain.
            sDescription = ""
            sPrevPoint = UsrctlPointID1.lblNewPointID.Text
            ' Points are added in arc order (begin "P", center "C", end "P"), and each is added
            ' only if the one before it succeeded.
            iRetCode = AddPoint(UsrctlPointID1.txtPointID.Text & "", "P", X1, Y1, Z1, sFC, True, "CM:COGO GENERATED POINT - ARC SEGMENT CHAIN TANGENT TO LINEAR CHAIN SEG AT POINT")
            If iRetCode > 0 Then
                sDescription = UsrctlPointID1.txtPointID.Text & ""
                ' After each insert the numeric part of the point ID is advanced, so the next
                ' AddPoint gets a new ID and the form shows the next free number.
                nNextNumber = GetNextPointNumber(theCurrentPointPrefix)
                UsrctlPointID1.txtNumeric.Text = Format(nNextNumber, "")
                iRetCode = AddPoint(UsrctlPointID1.txtPointID.Text & "", "C", Xc, Yc, Zc, sFC, True, "CM:COGO GENERATED POINT - ARC SEGMENT CHAIN TANGENT TO LINEAR CHAIN SEG AT POINT")
                If iRetCode > 0 Then
                    sDescription = sDescription & "," & UsrctlPointID1.txtPointID.Text & ""
                    nNextNumber = GetNextPointNumber(theCurrentPointPrefix)
                    UsrctlPointID1.txtNumeric.Text = Format(nNextNumber, "")
                    iRetCode = AddPoint(UsrctlPointID1.txtPointID.Text & "", "P", X2, Y2, Z2, sFC, True, "CM:COGO GENERATED POINT - ARC SEGMENT CHAIN TANGENT TO LINEAR CHAIN SEG AT POINT")
                    If iRetCode > 0 Then
                        sDescription = sDescription & "," & UsrctlPointID1.txtPointID.Text & ""
                        nNextNumber = GetNextPointNumber(theCurrentPointPrefix)
                        UsrctlPointID1.txtNumeric.Text = Format(nNextNumber, "")
                    Else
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

            ' The fixed chain description goes before any user tags, joined with "~"; with no user
            ' tags the value ends in "~".
            strTagValue = "CM:COGO GENERATED CHAIN - ARC SEGMENT CHAIN TANGENT TO LINEAR CHAIN SEG AT POINT" & "~" & strTagValue
            bSuccess = CreateNewChain(UsrctlChainID1.txtChainID.Text, sStartPointID1, sDescription, strTagValue, True)
            ' The chain number is advanced only after a successful create, so a failed create
            ' leaves the same ID for the next try.
            If bSuccess Then
                'Increment the Chain ID number
                iChainNum = GetNextChainNumber(theCurrentChainPrefix)
                UsrctlChainID1.txtNumeric.Text = Format(iChainNum, "")
            End If

            ' Redraws the views so the new chain replaces any preview arc, then clears the tags so
            ' they are not reused for the next chain.
            ReDraw(0)
            strTagValue = ""
        Else
            MsgBox(strMsg)
        End If
    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        DisplayPreview()
    End Sub
    ''' <summary>
    ''' Runs the same checks and solver call as btnApply_Click, but only draws the result as
    ''' temporary graphics. The chain and point ID checks can still renumber those fields when
    ''' Preview is pressed.
    ''' </summary>
    Private Sub DisplayPreview()
        Dim iRetCode As Integer
        ' An earlier preview is erased first, so only one temporary arc is on screen at a time.
        If (bTempGraphics) Then ReDraw(0)
        Dim msg As String
        Dim ans As MsgBoxResult
        Dim sValue As String
        Dim iPntNum As Integer
        Dim iLength As Integer
        Dim X1, Y1, Z1 As Double
        Dim X2, Y2, Z2 As Double
        Dim Xc, Yc, Zc As Double
        Dim dX1, dY1, dZ1 As Double
        Dim dX2, dY2, dZ2 As Double
        Dim dRadius As Double
        Dim iChn1, iALAng, iLenAng As Short
        Dim iLenFil, iLenMsg As Short
        Dim bPointExists As Boolean
        Dim strAngle, strInFile, strMsg As String
        Dim sStartChainID1 As String
        Dim sDescName As String
        Dim nNdx As Integer
        Dim sPrefix As String
        If (FindChainIndex(UsrctlChainID1.txtChainID.Text) >= 0) Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            sPrefix = ""
            Call GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sPrefix, nNdx)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sPrefix, nNdx)
        End If
        bPointExists = FindPoint(UsrctlPointID1.txtPointID.Text, False, iPntNum, dX1, dY1, dZ1)
        If bPointExists Then
            msg = "Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available."
            ans = MsgBox(msg, MsgBoxStyle.OkCancel) '=1 OK =2 Cancel
            If (ans = MsgBoxResult.Cancel) Then
                sPrefix = ""
                Call GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, nNdx)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, nNdx)
            End If
        End If
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            bPointExists = False
            If (FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bPointExists, iPntNum, X1, Y1, Z1) = False) Then
                MsgBox("The Point of Tangency Point ID does not exist.")
                Exit Sub
            End If
        Else
            If (Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0) Then
                MsgBox("The Coordinates of the Point of Tangency Point have not been set.")
                Exit Sub
            End If
            X1 = Val(UsrctlRefPointXY1.txtEasting.Text)
            Y1 = Val(UsrctlRefPointXY1.txtNorthing.Text)
            Z1 = 0.0
            X1 = CDbl(Format(X1, "0.0000"))
            Y1 = CDbl(Format(Y1, "0.0000"))
        End If
        If UsrctlRefPointXY2.rdoEnterPoint.Checked Then
            bPointExists = False
            If (FindPoint(UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text, bPointExists, iPntNum, X2, Y2, Z2) = False) Then
                MsgBox("The Point of Tangency Point ID does not exist.")
                Exit Sub
            End If
        Else
            If (Len(UsrctlRefPointXY2.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY2.txtEasting.Text) <= 0) Then
                MsgBox("The Coordinates of the Point of Tangency Point have not been set.")
                Exit Sub
            End If
            X2 = Val(UsrctlRefPointXY2.txtEasting.Text)
            Y2 = Val(UsrctlRefPointXY2.txtNorthing.Text)
            Z2 = 0.0
            X2 = CDbl(Format(X2, "0.0000"))
            Y2 = CDbl(Format(Y2, "0.0000"))
        End If
        dRadius = 0
        If UsrctlCurvature1.cboCurvatureType.SelectedIndex = 0 Then
            If Len(UsrctlCurvature1.txtRadiusValue.Text) <= 0 Then
                MsgBox("The Radius Value has not been defined.")
                Exit Sub
            Else
                dRadius = Val(UsrctlCurvature1.txtRadiusValue.Text)
            End If
        ElseIf UsrctlCurvature1.cboCurvatureType.SelectedIndex = 1 Then
            Dim sGeoExportFile As String
            Dim sArcSegment As String
            Dim nRetCode As Integer
            Dim sAZRAD As String
            sGeoExportFile = gsJob & ".~gm"
            sArcSegment = UsrctlCurvature1.UsrctlSelectArcID1.txtArcID.Text
            sDescName = "Output"
            dX1 = Val(UsrctlCurvature1.UsrctlSelectArcID1.lblX1.Text)
            dY1 = Val(UsrctlCurvature1.UsrctlSelectArcID1.lblY1.Text)
            dZ1 = Val(UsrctlCurvature1.UsrctlSelectArcID1.lblZ1.Text)
            dX2 = Val(UsrctlCurvature1.UsrctlSelectArcID1.lblX2.Text)
            dY2 = Val(UsrctlCurvature1.UsrctlSelectArcID1.lblY2.Text)
            dZ2 = Val(UsrctlCurvature1.UsrctlSelectArcID1.lblZ2.Text)
            If Len(sArcSegment) <= 0 Then
                MsgBox("Please select the Arc Segment")
                Exit Sub
            End If
            nRetCode = WriteChainSegmentGeoFile(sGeoExportFile, sArcSegment, sDescName, 1, dX1, dY1, dZ1, dX2, dY2, dZ2)
            If nRetCode < 0 Then Exit Sub
            sAZRAD = CWBUtil.GetIniString(sGeoExportFile, "Chain1:1", "AZRAD")
            If Len(sAZRAD) > 0 Then
                dRadius = CDbl(Format(Val(sAZRAD), "0.0000"))
            Else
                MsgBox("The Radius (AZRAD=) was not found in the file: " & sGeoExportFile)
                Exit Sub
            End If
            Kill(sGeoExportFile)
        End If
        Dim dArcLen2 As Double
        If Len(UsrctlSelectLineID1.txtLineID.Text) <= 0 Then
            MsgBox("Please select the starting chain segment.")
            Exit Sub
        End If
        strInFile = gsJob & ".~gm"
        iLenFil = Len(strInFile)
        iChn1 = 1
        sStartChainID1 = UsrctlSelectLineID1.txtLineID.Text
        sDescName = "Output"
        dX1 = Val(UsrctlSelectLineID1.lblX1.Text)
        dY1 = Val(UsrctlSelectLineID1.lblY1.Text)
        dZ1 = Val(UsrctlSelectLineID1.lblZ1.Text)
        dX2 = Val(UsrctlSelectLineID1.lblX2.Text)
        dY2 = Val(UsrctlSelectLineID1.lblY2.Text)
        dZ2 = Val(UsrctlSelectLineID1.lblZ2.Text)
        iRetCode = WriteChainSegmentGeoFile(strInFile, sStartChainID1, sDescName, 1, dX1, dY1, dZ1, dX2, dY2, dZ2)
        If iRetCode < 0 Then Exit Sub
        ' The second feature code is parsed here but only Apply uses it.
        Dim sFC, sEndPointID1 As String
        sFC = ""
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sValue = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            iLength = InStr(1, sValue, " ") - 1
            sFC = Mid(sValue, 1, iLength)
        End If
        sEndPointID1 = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sValue = UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            iLength = InStr(1, sValue, " ") - 1
            sEndPointID1 = Mid(sValue, 1, iLength)
        End If
        iALAng = 0
        strAngle = ""
        dArcLen2 = 0.0
        If rbLength.Checked Then
            iALAng = 0
            If (Len(txtLength.Text) <= 0) Then
                MsgBox("Please define the Length of the Arc (Arc Sweep)")
                Exit Sub
            Else
                dArcLen2 = Val(txtLength.Text)
                If (dArcLen2 = 0.0) Then
                    MsgBox("Please define a valid non-zero Arc Length (Arc Sweep)")
                    Exit Sub
                End If

            End If
        ElseIf rbAngle.Checked Then
            iALAng = 1
            If (Len(UsrctlAngleDMS1.txtAngle.Text) <= 0) Then
                MsgBox("Please define the Angle of the Arc (Arc Sweep)")
                Exit Sub
            Else
                strAngle = UsrctlAngleDMS1.txtAngle.Text
            End If
        End If
        iLenAng = CShort(Len(strAngle))
        strMsg = "Calling arctan2lineatpt                 42"
        iLenMsg = CShort(Len(strMsg))
        ' The solver is given the same arguments as in Apply, so the preview shows the arc that
        ' Apply would store.
        iRetCode = ArcTan2LineAtPt(Xc, Yc, Zc, X1, Y1, Z1, X2, Y2, Z2, dRadius, dArcLen2, iChn1, iALAng, iLenAng, strAngle, iLenFil, strInFile, iLenMsg, strMsg)
        If iRetCode >= 0 Then
            If txtEndElev.Text.Length <= 0 Then
                Z2 = -99999.0
            Else
                Z2 = Val(txtEndElev.Text)
            End If
            If Z1 <> -99999.0 And Z2 <> -99999.0 Then
                Zc = (Z1 + Z2) / 2.0
            Else
                Zc = -99999.0
            End If

            Dim sDescription, sPrevPoint As String
            sDescription = ""
            sPrevPoint = UsrctlPointID1.lblNewPointID.Text
            Dim iArcStartIndex As Integer
            Dim dArcRadius, dLenPerp, dAZSTA, dAZRAD, dAngle, dAZDMS As Double
            Dim iDir As Integer

            'Compute the radius, the start angle, and chord direction.
            Call CWBUtil.ComputeCenter(X1, Y1, Xc, Yc, X2, Y2, dArcRadius, dAZSTA, dLenPerp, dAZDMS, dAZRAD, iArcStartIndex)
            ' The angle returned here sets the arc direction: an absolute value below pi gives
            ' iDir 0, anything larger gives 1.
            Call CWBUtil.dgpcsw_vb(dAZSTA, dLenPerp, iArcStartIndex, dAngle)
            If (Math.Abs(dAngle) < 3.14159265358979) Then
                iDir = 0
            Else
                iDir = 1
            End If
            Dim i As Integer
            ' Draws on every open view window, with indexes 1 to MaxDrawWin; empty slots are
            ' skipped.
            For i = 1 To My.Forms.View.MaxDrawWin
                If (Not My.Forms.View(i) Is Nothing) Then
                    My.Forms.View(i).CWBArc(dAZDMS, dAZRAD, Zc, dArcRadius, iDir, X1, Y1, Z1, X2, Y2, Z2, Color.Aqua, 0, 1, "T", 1, False)
                    My.Forms.View(i).CWBPaint()
                End If
            Next
            ' Records that preview graphics exist, so close, Reset or the next preview will erase
            ' them.
            bTempGraphics = True
            ' The temporary file is removed only if it exists, because Kill fails on a missing
            ' file.
            If Dir(strInFile) <> "" Then Kill(strInFile)
        Else
            MsgBox(strMsg)
        End If
    End Sub
    ''' <summary>
    ''' Opens the tag editor on the chain ID now in the form; the edited text is kept only when the
    ''' dialog returns OK and is applied by the next Apply.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click

        Dim oEditTags As New frmEditTags

        oEditTags.TagType = "Chain"
        oEditTags.TagElem = Trim(UsrctlChainID1.txtChainID.Text)
        oEditTags.TagIndex = 0
        oEditTags.TagValue = strTagValue

        Dim ret As Integer
        ret = oEditTags.ShowDialog
        If (ret = System.Windows.Forms.DialogResult.OK) Then
            strTagValue = oEditTags.TagValue
        End If
        oEditTags.Dispose()

    End Sub
    ''' <summary>
    ''' Receives picks and digitized points sent to the form by the view. Each element is routed to
    ''' the first input whose enter or digitize box is checked, in the order tested below. The
    ''' message is always passed on to the base handler.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim i As Integer
        ' Message 1025 carries selected elements; 1026 carries digitized coordinates.
        If (m.Msg = 1025) Then
            Dim mySelect As SelectedElement = CType(SelectedElementOf(m), SelectedElement)
            ' Each selected element is applied in turn, so with several elements the last one that
            ' matches overwrites the fields.
            For i = 0 To mySelect.Count - 1
                ' A pick counts as a segment only when its ends differ at four decimals; e.g. X1 =
                ' 10.00001 and X2 = 10.00004 both format as "10.0000", so with equal Y values the
                ' element is skipped.
                If (UsrctlSelectLineID1.chkEnterActive.Checked And (Format(mySelect.X1(i), "0.0000") <> Format(mySelect.X2(i), "0.0000") Or Format(mySelect.Y1(i), "0.0000") <> Format(mySelect.Y2(i), "0.0000"))) Then
                    UsrctlSelectLineID1.txtLineID.Text = mySelect.ChainID(i)
                    UsrctlSelectLineID1.lblX1.Text = Str(mySelect.X1(i))
                    UsrctlSelectLineID1.lblY1.Text = Str(mySelect.Y1(i))
                    UsrctlSelectLineID1.lblZ1.Text = Str(mySelect.Z1(i))
                    UsrctlSelectLineID1.lblX2.Text = Str(mySelect.X2(i))
                    UsrctlSelectLineID1.lblY2.Text = Str(mySelect.Y2(i))
                    UsrctlSelectLineID1.lblZ2.Text = Str(mySelect.Z2(i))
                ElseIf (UsrctlCurvature1.UsrctlSelectArcID1.chkEnterActive.Checked And (Format(mySelect.X1(i), "0.0000") <> Format(mySelect.X2(i), "0.0000") Or Format(mySelect.Y1(i), "0.0000") <> Format(mySelect.Y2(i), "0.0000"))) Then
                    UsrctlCurvature1.UsrctlSelectArcID1.txtArcID.Text = mySelect.ChainID(i)
                    UsrctlCurvature1.UsrctlSelectArcID1.lblX1.Text = Str(mySelect.X1(i))
                    UsrctlCurvature1.UsrctlSelectArcID1.lblY1.Text = Str(mySelect.Y1(i))
                    UsrctlCurvature1.UsrctlSelectArcID1.lblZ1.Text = Str(mySelect.Z1(i))
                    UsrctlCurvature1.UsrctlSelectArcID1.lblX2.Text = Str(mySelect.X2(i))
                    UsrctlCurvature1.UsrctlSelectArcID1.lblY2.Text = Str(mySelect.Y2(i))
                    UsrctlCurvature1.UsrctlSelectArcID1.lblZ2.Text = Str(mySelect.Z2(i))
                ElseIf (UsrctlRefPointXY1.chkEnterActive.Checked) Then
                    UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = mySelect.Name(i)
                ElseIf (UsrctlRefPointXY2.chkEnterActive.Checked) Then
                    UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = mySelect.Name(i)
                End If
            Next
        ElseIf (m.Msg = 1026) Then
            Dim myDigitize As SelectedElement = CType(SelectedElementOf(m), SelectedElement)
            For i = 0 To myDigitize.Count - 1
                ' Only the first digitized coordinate of each element is used; it is written with
                ' invariant culture, so the decimal separator is always a period.
                If (UsrctlRefPointXY1.chkDigitizeActive.Checked) Then
                    UsrctlRefPointXY1.txtNorthing.Text = Val(myDigitize.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXY1.txtEasting.Text = Val(myDigitize.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                ElseIf (UsrctlRefPointXY2.chkDigitizeActive.Checked) Then
                    UsrctlRefPointXY2.txtNorthing.Text = Val(myDigitize.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXY2.txtEasting.Text = Val(myDigitize.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                End If
            Next
        End If
        ' The base handler must still run so the form keeps handling all other window messages.
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' An empty elevation is allowed and later means unknown; non-numeric text is cleared and focus
    ''' is returned to the box.
    ''' </summary>
    Private Sub txtEndElev_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndElev.Leave
        If (Len(txtEndElev.Text) <= 0) Then Exit Sub
        If Not IsNumeric(txtEndElev.Text) Then
            MsgBox("Please enter a numeric value")
            txtEndElev.Text = ""
            txtEndElev.Focus()
            Exit Sub
        End If
    End Sub

End Class
