''' <summary>
''' Builds an arc from a center point, a radius and start and end points, then stores the start, mid
''' and end points and a chain joining them. Load snapshots the initial control values so Reset can
''' restore them. Apply reads the center, radius, start and end inputs in turn and stops at the
''' first missing or unknown one. WndProc fills whichever input is active from map picks or
''' digitized positions. FormClosed tells the caller form the dialog is gone and turns off the map
''' interaction modes. strTagValue collects chain tags from the tag editor until Apply uses them.
''' </summary>
Public Class ChArcCenterRadPts
#Region " Properties "
    'Receive the caller form
    Private frmMyCaller As Form
    Public Property myCaller() As Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property
    'Receive the index of current pattern in caller
    Private nTbNdx As Integer
    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property
#End Region


#Region " Form Functions and Procedures "
    ''' <summary>
    ''' Chain tag text gathered through btnEditTags; Apply puts a fixed generated-chain note in
    ''' front of it, and Apply and Reset clear it.
    ''' </summary>
    Private strTagValue As String
    ''' <summary>
    ''' The fields from here down hold the control values captured in Load, which btnReset writes
    ''' back.
    ''' </summary>
    Private lFCPntNdx As Integer
    Private lFCChnNdx As Integer
    Private bEnterCP As Boolean
    Private bEnterSP As Boolean
    Private bEnterEP As Boolean
    Private bEnterRad As Boolean
    Private bClockwise As Boolean

    Private sCPID As String, sCPN As String, sCPE As String
    Private sSPID As String, sSPN As String, sSPE As String, sSPEL As String
    Private sEPID As String, sEPN As String, sEPE As String, sEPEl As String
    ''' <summary>
    ''' Slots 0 to 2 hold the typed radius value, the selected arc ID and the radius point ID, in
    ''' that order.
    ''' </summary>
    Private sRad(3) As String, sRadN As String, sRadE As String

    Private lSPElNdx As Integer
    Private lEPElNdx As Integer
    Private lRadNdx As Integer

    Private Sub ChArcCenterRadPts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The message to the caller is sent only while that form still exists, and it carries the
        ' stored pattern index as its last argument.
        Cursor.Current = Cursors.Default
        If (Not frmMyCaller Is Nothing) Then
            If (Not frmMyCaller.IsDisposed) Then
                SendMessage(frmMyCaller.Handle, 1044, 0I, nTbNdx)
            End If
        End If
        ' Digitize and select modes are switched off so later map clicks no longer reach this
        ' closed form.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    Private Sub ChArcCenterRadPts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The group boxes are retitled first, and then every input is snapshotted so Reset can
        ' return to the state the user first saw.
        UsrctlRefPointXY1.gbReferencePt.Text = "Center Point"
        UsrctlRefPointXYZ1.gbReferencePt.Text = "Start Point"
        UsrctlRefPointXYZ2.gbReferencePt.Text = "End Point"
        UsrctlPointID1.lblNewPointID.Text = "First Point ID:"

        lFCPntNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lFCChnNdx = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex

        bClockwise = rbClockwise.Checked

        bEnterCP = UsrctlRefPointXY1.rdoEnterPoint.Checked
        bEnterRad = UsrctlRadiusGrp1.UsrctlRefPointXY1.rdoEnterPoint.Checked

        lRadNdx = UsrctlRadiusGrp1.cboRadiusType.SelectedIndex

        sRad(0) = UsrctlRadiusGrp1.txtRadiusValue.Text
        sRad(1) = UsrctlRadiusGrp1.UsrctlSelectArcID1.txtArcID.Text
        sRad(2) = UsrctlRadiusGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sRadN = UsrctlRadiusGrp1.UsrctlRefPointXY1.txtNorthing.Text
        sRadE = UsrctlRadiusGrp1.UsrctlRefPointXY1.txtEasting.Text

        bEnterSP = UsrctlRefPointXYZ1.rdoEnterPoint.Checked
        bEnterEP = UsrctlRefPointXYZ2.rdoEnterPoint.Checked

        sCPID = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sCPN = UsrctlRefPointXY1.txtNorthing.Text
        sCPE = UsrctlRefPointXY1.txtEasting.Text

        sSPID = UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text
        sSPN = UsrctlRefPointXYZ1.txtNorthing.Text
        sSPE = UsrctlRefPointXYZ1.txtEasting.Text
        sSPEL = UsrctlRefPointXYZ1.txtElevation.Text

        sEPID = UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text
        sEPN = UsrctlRefPointXYZ2.txtNorthing.Text
        sEPE = UsrctlRefPointXYZ2.txtEasting.Text
        sEPEl = UsrctlRefPointXYZ2.txtElevation.Text

        ' The center point ID box gets focus, since the center is the first input Apply checks.
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()

        strTagValue = ""
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCPntNdx
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCChnNdx

        ' Both radio buttons are set so the pair matches the saved direction no matter which one
        ' is checked now.
        rbClockwise.Checked = bClockwise
        rbCounterClockwise.Checked = Not bClockwise

        UsrctlRefPointXY1.rdoEnterPoint.Checked = bEnterCP
        UsrctlRadiusGrp1.UsrctlRefPointXY1.rdoEnterPoint.Checked = bEnterRad

        UsrctlRadiusGrp1.cboRadiusType.SelectedIndex = lRadNdx

        UsrctlRadiusGrp1.txtRadiusValue.Text = sRad(0)
        UsrctlRadiusGrp1.UsrctlSelectArcID1.txtArcID.Text = sRad(1)
        UsrctlRadiusGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sRad(2)
        UsrctlRadiusGrp1.UsrctlRefPointXY1.txtNorthing.Text = sRadN
        UsrctlRadiusGrp1.UsrctlRefPointXY1.txtEasting.Text = sRadE

        UsrctlRefPointXYZ1.rdoEnterPoint.Checked = bEnterSP
        UsrctlRefPointXYZ2.rdoEnterPoint.Checked = bEnterEP

        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sCPID
        UsrctlRefPointXY1.txtNorthing.Text = sCPN
        UsrctlRefPointXY1.txtEasting.Text = sCPE

        UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = sSPID
        UsrctlRefPointXYZ1.txtNorthing.Text = sSPN
        UsrctlRefPointXYZ1.txtEasting.Text = sSPE
        UsrctlRefPointXYZ1.txtElevation.Text = sSPEL

        UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text = sEPID
        UsrctlRefPointXYZ2.txtNorthing.Text = sEPN
        UsrctlRefPointXYZ2.txtEasting.Text = sEPE
        UsrctlRefPointXYZ2.txtElevation.Text = sEPEl

        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()

        ' Clearing the tag text also drops any tags entered since the last Apply.
        strTagValue = ""
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim xCP As Double, yCP As Double, zCP As Double
        Dim xSP As Double, ySP As Double, zSP As Double
        Dim xEP As Double, yEP As Double, zEP As Double
        Dim xRP As Double, yRP As Double, zRP As Double
        Dim bExists As Boolean, bFound As Boolean
        Dim totalLength As Double
        Dim xLengthBt As Double, totalLengthBt As Double
        Dim az3 As Double, az4 As Double
        Dim cenCoordZBt As Double, cenCoordZ As Double, cenCoordX As Double, cenCoordY As Double
        Dim nPtNdx As Integer
        Dim x1 As Double, y1 As Double, z1 As Double
        Dim x2 As Double, y2 As Double, z2 As Double
        Dim radius As Double
        Dim tstr As String, FC1 As String, FeatureCode As String
        Dim str2, fileName, radStr, sTag As String
        Dim cNdx As Integer, ndx As Integer, pNdx As Integer
        Dim cNum As Integer, strPreCH As String, bRet As Boolean, midPtID As String

        'check chain ID for existing ChainID
        cNdx = FindChainIndex(UsrctlChainID1.txtChainID.Text)
        If cNdx >= 0 Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            strPreCH = ""
            GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, strPreCH, cNum)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", strPreCH, cNum)
        End If

        ' Check if the new point ID already exists
        bFound = FindPoint(UsrctlPointID1.txtPointID.Text, False, pNdx, x1, y1, z1)
        ' OK keeps the typed ID so AddPoint overwrites the existing point; Cancel moves the
        ' numeric part to the next free point number.
        If bFound Then
            If MsgBox("Point " + UsrctlPointID1.txtPointID.Text + " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                'Find Next PointID
                strPreCH = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, strPreCH, cNum)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", strPreCH, cNum)
            End If
        End If

        ' Get Center Point Coordinates
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            bExists = False
            If Not FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bExists, pNdx, xCP, yCP, zCP) Then
                MsgBox("The Center Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Center Point have not been set.")
                Exit Sub
            Else
                ' Val stops at the first character it cannot read, so "12.5ab" gives 12.5 and text
                ' with no leading number gives 0.
                xCP = Val(UsrctlRefPointXY1.txtEasting.Text)
                yCP = Val(UsrctlRefPointXY1.txtNorthing.Text)
                xCP = CDbl(Format(xCP, "0.0000"))
                yCP = CDbl(Format(yCP, "0.0000"))
            End If
        End If
        ' Radius starts at zero so that an unlisted radius type leaves it at zero.
        radius = 0

        ' Get Radius Information
        If UsrctlRadiusGrp1.cboRadiusType.SelectedIndex = 0 Then  ' Radius value
            If Len(UsrctlRadiusGrp1.txtRadiusValue.Text) <= 0 Then
                MsgBox("The Radius Value has not been defined.")
                Exit Sub
            Else
                radius = Val(UsrctlRadiusGrp1.txtRadiusValue.Text)
            End If

        ElseIf UsrctlRadiusGrp1.cboRadiusType.SelectedIndex = 1 Then ' Arc segment selected
            'set up variables
            fileName = gsJob + ".~gm"
            radStr = UsrctlRadiusGrp1.UsrctlSelectArcID1.txtArcID.Text
            str2 = "Output"
            ' The segment end coordinates come from the labels WndProc filled when the arc was
            ' picked.
            x1 = Val(UsrctlRadiusGrp1.UsrctlSelectArcID1.lblX1.Text)
            y1 = Val(UsrctlRadiusGrp1.UsrctlSelectArcID1.lblY1.Text)
            z1 = Val(UsrctlRadiusGrp1.UsrctlSelectArcID1.lblZ1.Text)
            x2 = Val(UsrctlRadiusGrp1.UsrctlSelectArcID1.lblX2.Text)
            y2 = Val(UsrctlRadiusGrp1.UsrctlSelectArcID1.lblY2.Text)
            z2 = Val(UsrctlRadiusGrp1.UsrctlSelectArcID1.lblZ2.Text)
            'check arc segment
            If Len(radStr) <= 0 Then
                MsgBox("Please select the Arc Segment")
                Exit Sub
            End If
            'Write Geo File
            ndx = WriteChainSegmentGeoFile(fileName, radStr, str2, 1, x1, y1, z1, x2, y2, z2)
            If ndx < 0 Then
                Exit Sub
            End If
            'Get Radius value
            sTag = CWBUtil.GetIniString(fileName, "Chain1:1", "AZRAD")
            If Len(sTag) > 0 Then
                radius = CDbl(Format(Val(sTag), "0.0000"))
            Else
                MsgBox("The Radius (AZRAD=) was not found in the file: " + fileName)
                Exit Sub
            End If
            'Delete worker file
            Kill(fileName)
        ElseIf UsrctlRadiusGrp1.cboRadiusType.SelectedIndex = 2 Then ' from points picked
            ' Check if Radius Point already exists
            If UsrctlRadiusGrp1.UsrctlRefPointXY1.rdoEnterPoint.Checked Then
                bExists = False
                If Not FindPoint(UsrctlRadiusGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bExists, pNdx, xRP, yRP, zRP) Then
                    MsgBox("The Radius Point ID does not exist.")
                    Exit Sub
                End If
            Else
                If Len(UsrctlRadiusGrp1.UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or _
                    Len(UsrctlRadiusGrp1.UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                    MsgBox("The Coordinates of the Radius Point have not been set.")
                    Exit Sub
                Else
                    xRP = Val(UsrctlRadiusGrp1.UsrctlRefPointXY1.txtEasting.Text)
                    yRP = Val(UsrctlRadiusGrp1.UsrctlRefPointXY1.txtNorthing.Text)
                    xRP = CDbl(Format(xRP, "0.0000"))
                    yRP = CDbl(Format(yRP, "0.0000"))
                End If
            End If

            ' The center and radius point go to the bearing-and-distance helper in mode 1, with
            ' radius given as its distance argument.
            CWBUtil.ComputeBearingAndDistance(1, xCP, yCP, xRP, yRP, radius, cenCoordZBt)
        End If

        ' Get Start Point Coordinates
        If UsrctlRefPointXYZ1.rdoEnterPoint.Checked Then
            bExists = False
            If Not FindPoint(UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text, bExists, pNdx, xSP, ySP, zSP) Then
                MsgBox("The Starting Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXYZ1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXYZ1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Starting Point have not been set.")
                Exit Sub
            Else
                xSP = Val(UsrctlRefPointXYZ1.txtEasting.Text)
                ySP = Val(UsrctlRefPointXYZ1.txtNorthing.Text)
                ' A blank elevation is stored as -99999, which marks a missing elevation for the
                ' mid point below.
                If Len(UsrctlRefPointXYZ1.txtElevation.Text) > 0 Then zSP = Val(UsrctlRefPointXYZ1.txtElevation.Text) Else zSP = -99999
                xSP = CDbl(Format(xSP, "0.0000"))
                ySP = CDbl(Format(ySP, "0.0000"))
                zSP = CDbl(Format(zSP, "0.0000"))
            End If
        End If
        ' The last output of this mode-1 call, center to start, becomes az3, the angle at which
        ' the arc begins.
        CWBUtil.ComputeBearingAndDistance(1, xCP, yCP, xSP, ySP, xLengthBt, totalLengthBt)

        ' Get End Point Coordinates
        If UsrctlRefPointXYZ2.rdoEnterPoint.Checked Then
            bExists = False
            If Not FindPoint(UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text, bExists, pNdx, xEP, yEP, zEP) Then
                MsgBox("The Ending Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXYZ2.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXYZ2.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Ending Point have not been set.")
                Exit Sub
            Else
                xEP = Val(UsrctlRefPointXYZ2.txtEasting.Text)
                yEP = Val(UsrctlRefPointXYZ2.txtNorthing.Text)
                If Len(UsrctlRefPointXYZ2.txtElevation.Text) > 0 Then zEP = Val(UsrctlRefPointXYZ2.txtElevation.Text) Else zEP = -99999
                xEP = CDbl(Format(xEP, "0.0000"))
                yEP = CDbl(Format(yEP, "0.0000"))
                zEP = CDbl(Format(zEP, "0.0000"))
            End If
        End If
        ' The same call from center to end point yields the end angle in totalLength, used with
        ' az3 to get the swept angle.
        CWBUtil.ComputeBearingAndDistance(1, xCP, yCP, xEP, yEP, xLengthBt, totalLength)

        ' Get Feature Codes
        FeatureCode = ""
        ' Index 0 means no feature code; for other items the code is the text before the first
        ' space, so each item needs a space after its code.
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            tstr = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            FeatureCode = Mid(tstr, 1, InStr(1, tstr, " ") - 1)
        End If
        FC1 = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            tstr = UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            FC1 = Mid(tstr, 1, InStr(1, tstr, " ") - 1)
        End If

        az3 = totalLengthBt
        ' az4 is the start angle minus the end angle, brought into the range above 0 and up to 2π
        ' below.
        az4 = totalLengthBt - totalLength

        ' Equal start and end angles are taken as a full circle of 2π rather than an arc of zero
        ' length.
        If az4 = 0 Then
            az4 = 2 * Math.PI
        End If
        While az4 < 0.0#
            az4 = az4 + 2 * Math.PI
        End While
        While az4 > 2 * Math.PI
            az4 = az4 - 2 * Math.PI
        End While
        ' Clockwise turns the sweep negative; counterclockwise uses the other way round, 2π minus
        ' the sweep. Example: start π/2 and end 0 give az4 = π/2, so clockwise gives −π/2 and
        ' counterclockwise gives 3π/2.
        If rbClockwise.Checked Then
            az4 = az4 * -1#
        ElseIf rbCounterClockwise.Checked Then
            az4 = 2 * Math.PI - az4
        End If

        CWBUtil.ComputeBearingAndDistance(2, xCP, yCP, xSP, ySP, radius, totalLengthBt)
        CWBUtil.ComputeBearingAndDistance(2, xCP, yCP, xEP, yEP, radius, totalLength)

        ' The mid point lies halfway along the sweep: for the example above, clockwise gives π/2 −
        ' π/4 = π/4 and counterclockwise gives π/2 + 3π/4 = 5π/4, which wraps to 5π/4.
        cenCoordZBt = az3 + az4 / 2.0#
        ' One correction of 2π is applied in each direction to bring the angle back into range.
        If cenCoordZBt < 0.0# Then
            cenCoordZBt = cenCoordZBt + 2 * Math.PI
        End If
        If cenCoordZBt > 2 * Math.PI Then
            cenCoordZBt = cenCoordZBt - 2 * Math.PI
        End If
        ' Cosine goes to X (easting) and sine to Y (northing), and the absolute value keeps a
        ' negative radius from moving the point to the other side.
        cenCoordX = (xCP + Math.Abs(radius) * Math.Cos(cenCoordZBt))
        cenCoordY = (yCP + Math.Abs(radius) * Math.Sin(cenCoordZBt))
        ' The mid elevation is the average of the end elevations only when both are known;
        ' otherwise it keeps the -99999 marker.
        If zSP <> -99999 And zEP <> -99999 Then 'if both exist, use them, else set to -99999
            cenCoordZ = (zSP + zEP) / 2.0#
        Else
            cenCoordZ = -99999
        End If

        'Create Start Point, Mid Point and End Point
        midPtID = ""
        fileName = UsrctlPointID1.lblNewPointID.Text
        ' Each later point is added only if the one before it returned a positive index, so a
        ' failure leaves only the points added up to that point.
        nPtNdx = AddPoint(UsrctlPointID1.txtPointID.Text, "P", xSP, ySP, zSP, FeatureCode, True, "CM:COGO GENERATED POINT - ARC SEGMENT BY CENTER, RADIUS AND END POINTS")
        If nPtNdx > 0 Then
            midPtID = UsrctlPointID1.txtPointID.Text
            'Increment to the next station or point number.
            ndx = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format(ndx, "")
            ' The mid point is stored with type "C", while the start and end points use "P".
            nPtNdx = AddPoint(UsrctlPointID1.txtPointID.Text, "C", cenCoordX, cenCoordY, cenCoordZ, FeatureCode, True, "CM:COGO GENERATED POINT - ARC SEGMENT BY CENTER, RADIUS AND END POINTS")
            If nPtNdx > 0 Then
                midPtID = midPtID + "," + UsrctlPointID1.txtPointID.Text
                'Increment to the next station or point number.
                ndx = GetNextPointNumber(theCurrentPointPrefix)
                UsrctlPointID1.txtNumeric.Text = Format(ndx, "")
                nPtNdx = AddPoint(UsrctlPointID1.txtPointID.Text, "P", xEP, yEP, zEP, FeatureCode, True, "CM:COGO GENERATED POINT - ARC SEGMENT BY CENTER, RADIUS AND END POINTS")
                If nPtNdx > 0 Then
                    midPtID = midPtID + "," + UsrctlPointID1.txtPointID.Text
                    'Increment to the next station or point number.
                    ndx = GetNextPointNumber(theCurrentPointPrefix)
                    UsrctlPointID1.txtNumeric.Text = Format(ndx, "")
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

        'Create Chain, Add Tag, and Renumber Chain
        strTagValue = "CM:COGO GENERATED CHAIN - ARC SEGMENT BY CENTER, RADIUS AND END POINTS~" + strTagValue
        bRet = CreateNewChain(UsrctlChainID1.txtChainID.Text, FC1, midPtID, strTagValue, True)
        ' The chain number moves on only if CreateNewChain succeeds; the redraw and tag clearing
        ' happen in either case.
        If bRet Then
            'Increment to the next chain number.
            ndx = GetNextChainNumber(theCurrentChainPrefix)
            UsrctlChainID1.txtNumeric.Text = Format(ndx, "")
        End If
        ReDraw(0)
        strTagValue = ""
    End Sub

    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim tagForm As New frmEditTags
        Dim retCode As Integer

        ' The editor is opened on the chain named in the ID box with the tags gathered so far.
        tagForm.TagType = "Chain"
        tagForm.TagElem = Trim(UsrctlChainID1.txtChainID.Text)
        tagForm.TagIndex = 0
        tagForm.TagValue = strTagValue
        retCode = tagForm.ShowDialog
        ' A return of 1 (DialogResult.OK) keeps the edited tags; any other result leaves
        ' strTagValue as it was.
        If retCode = 1 Then
            strTagValue = tagForm.TagValue
        End If
        tagForm.Dispose()
    End Sub

    ''' <summary>
    ''' Map picks (message 1025) and digitized positions (message 1026) are routed to whichever
    ''' input has its active box checked; every message then goes on to the base handler.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim pChain, pNdx As Integer
        Dim sele As SelectedElement = Nothing
        Dim z As Double

        ' The active boxes are checked in a fixed order and only the first checked one is filled;
        ' with several selected elements the last one written stays.
        If m.Msg = 1025 Then
            sele = CType(SelectedElementOf(m), SelectedElement)
            For pChain = 0 To sele.Count - 1
                'Check in Radius Options
                If UsrctlRefPointXY1.chkEnterActive.Checked Then
                    UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sele.Name(pChain)
                ElseIf UsrctlRadiusGrp1.UsrctlRefPointXY1.chkEnterActive.Checked Then
                    UsrctlRadiusGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sele.Name(pChain)
                ElseIf UsrctlRadiusGrp1.UsrctlSelectArcID1.chkEnterActive.Checked And _
                    (Format(sele.X1(pChain), "0.0000") <> Format(sele.X2(pChain), "0.0000") Or _
                     Format(sele.Y1(pChain), "0.0000") <> Format(sele.Y2(pChain), "0.0000")) Then
                    UsrctlRadiusGrp1.UsrctlSelectArcID1.txtArcID.Text = sele.ChainID(pChain)
                    ' The segment end coordinates are kept in labels so Apply can write the
                    ' scratch geometry file from them.
                    UsrctlRadiusGrp1.UsrctlSelectArcID1.lblX1.Text = Str(sele.X1(pChain))
                    UsrctlRadiusGrp1.UsrctlSelectArcID1.lblY1.Text = Str(sele.Y1(pChain))
                    UsrctlRadiusGrp1.UsrctlSelectArcID1.lblZ1.Text = Str(sele.Z1(pChain))
                    UsrctlRadiusGrp1.UsrctlSelectArcID1.lblX2.Text = Str(sele.X2(pChain))
                    UsrctlRadiusGrp1.UsrctlSelectArcID1.lblY2.Text = Str(sele.Y2(pChain))
                    UsrctlRadiusGrp1.UsrctlSelectArcID1.lblZ2.Text = Str(sele.Z2(pChain))
                ElseIf UsrctlRefPointXYZ1.chkEnterActive.Checked Then
                    UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = sele.Name(pChain)
                ElseIf UsrctlRefPointXYZ2.chkEnterActive.Checked Then
                    UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text = sele.Name(pChain)
                End If
            Next
        ElseIf m.Msg = 1026 Then
            sele = CType(SelectedElementOf(m), SelectedElement)
            For pNdx = 0 To sele.Count - 1
                If UsrctlRefPointXY1.chkDigitizeActive.Checked Then
                    ' Digitized coordinates are written with four decimals and invariant culture,
                    ' so the decimal point is always a period, which Val in Apply can read.
                    UsrctlRefPointXY1.txtNorthing.Text = Val(sele.Y1(pNdx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXY1.txtEasting.Text = Val(sele.X1(pNdx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                ElseIf UsrctlRadiusGrp1.UsrctlRefPointXY1.chkDigitizeActive.Checked Then
                    UsrctlRadiusGrp1.UsrctlRefPointXY1.txtNorthing.Text = Val(sele.Y1(pNdx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRadiusGrp1.UsrctlRefPointXY1.txtEasting.Text = Val(sele.X1(pNdx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                ElseIf UsrctlRefPointXYZ1.chkDigitizeActive.Checked Then
                    UsrctlRefPointXYZ1.txtNorthing.Text = Val(sele.Y1(pNdx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXYZ1.txtEasting.Text = Val(sele.X1(pNdx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    ' A digitized start or end point has no elevation, so its elevation box is
                    ' blanked and Apply treats it as -99999.
                    z = -99999
                    UsrctlRefPointXYZ1.txtElevation.Text = ""
                ElseIf UsrctlRefPointXYZ2.chkDigitizeActive.Checked Then
                    UsrctlRefPointXYZ2.txtNorthing.Text = Val(sele.Y1(pNdx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXYZ2.txtEasting.Text = Val(sele.X1(pNdx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    z = -99999
                    UsrctlRefPointXYZ2.txtElevation.Text = ""
                End If
            Next
        End If
        ' The base handler runs for every message, including the two handled above, so normal
        ' window processing keeps working.
        MyBase.WndProc(m)
    End Sub

#End Region

End Class
