''' <summary>
''' Dialog that builds a two-point line segment chain from a reference point and a direction, with a
''' begin and an end point each given by a distance or an existing point ID. Load snapshots the
''' initial control values, and Reset restores them. Apply validates the input and resolves the
''' coordinates, then calls LineThruPnt. On success it adds two points and a chain and redraws.
''' WndProc fills whichever sub-control is active from select and digitize messages sent by the
''' view. strTagValue carries chain tags from the Edit Tags dialog into the next Apply, and closing
''' notifies the calling form using TbNdx.
''' </summary>
Public Class ChLineThruPointAtDirection

    ''' <summary>
    ''' Extra chain tags gathered by the Edit Tags dialog. Apply prefixes its own comment tag to
    ''' this value, and Apply, Reset and Load each clear it.
    ''' </summary>
    Private strTagValue As String

    '''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''
    'For the Reset Button
    Private lFCPntNdx As Integer
    Private lFCChnNdx As Integer
    Private lDirectionNdx As Integer
    Private lBPNdx As Integer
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
    ''' Only slots 0 (northing) and 1 (easting) are filled and restored.
    ''' </summary>
    Private sCoord(2) As String
    '''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''

    Private lElevNdx As Integer
    ''' <summary>
    ''' Index passed back to the caller in the message sent when this form closes.
    ''' </summary>
    Private nTbNdx As Integer
    ''' <summary>
    ''' Form to notify on close. It may be Nothing or already disposed, and FormClosed checks both.
    ''' </summary>
    Private frmMyCaller As Form




    ''' <summary>
    ''' Set by whoever opens this dialog so that the close notification reaches it.
    ''' </summary>
    Public Property myCaller() As Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by the opener. The value is passed unchanged as the last argument of the close message.
    ''' </summary>
    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

    ''' <summary>
    ''' Restores the cursor and tells a still-live caller that the dialog is gone, passing nTbNdx.
    ''' It then switches off digitize and select mode in the view so that later picks are no longer
    ''' routed here.
    ''' </summary>
    Private Sub ChThroughPointAtDirection_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        System.Windows.Forms.Cursor.Current = Cursors.Default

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
    ''' Sets the group captions, then records the starting state of every input that Reset restores.
    ''' The snapshot therefore reflects whatever defaults the controls hold once loading is done.
    ''' </summary>
    Private Sub ChThroughPointAtDirection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        UsrctlPointID1.lblNewPointID.Text = "First Point ID:"
        UsrctlPointGrp1.gbPointGrp.Text = "Begin Point"
        UsrctlPointGrp2.gbPointGrp.Text = "End Point"

        '''''''''''''''''''''''''''''
        'For the Reset Button
        lFCPntNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lFCChnNdx = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
        lDirectionNdx = UsrctlDirection1.cboDirectionType.SelectedIndex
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
        '''''''''''''''''''''''''''''

        strTagValue = ""

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the Load snapshot back into each control, puts focus on the reference point ID box
    ''' and drops any pending tags.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCPntNdx
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCChnNdx
        UsrctlDirection1.cboDirectionType.SelectedIndex = lDirectionNdx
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

        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()

        strTagValue = ""
    End Sub

    ''' <summary>
    ''' Validates the input, resolves the reference, begin and end inputs into coordinates and
    ''' options, and calls LineThruPnt. On success it stores two new points and a chain joining
    ''' them, redraws, and advances the ID boxes. Any validation failure exits before anything is
    ''' added.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Dim bln3D As Boolean
        Dim bRes As Boolean
        Dim iRes As Integer

        Dim Az1 As Double

        Dim Direction As String
        Dim az() As Double = New Double(3) {}
        Dim Dist1 As Double
        Dim Dist2 As Double
        Dim X1, Y1, Z1, X2, Y2, Z2 As Double
        Dim X4, Y4, Z4 As Double
        Dim iOpt1, iOpt2 As Short
        Dim iLenAng As Short
        Dim iCommand As Short
        Dim iChnID, iChnElm As Short
        Dim iLenFil, iLenMsg As Short
        Dim iLenPntFC As Short
        Dim ptNum As Integer
        Dim sRetMsg As String
        Dim sFilename As String
        Dim PntFC As String
        Dim ChnFC As String
        Dim sPID1, sPID2, sDirection As String
        Dim sDirectionType As String
        Dim chnNum, ptIndx, chnNumNdx As Integer

        Dim iNum As Integer
        Dim nNxtPnt As Integer
        Dim strPfx As String
        Dim nNxtChn As Integer
        Dim sTemp As String

        ' Both distance boxes must be non-empty. Each one holds either a numeric distance or a
        ' point ID, depending on its group's input type.
        If Len(UsrctlPointGrp1.txtDistance.Text) <= 0 Then
            MsgBox("Please Enter distance or Enter/Select Point for Begin Point.")
            Exit Sub
        End If

        If Len(UsrctlPointGrp2.txtDistance.Text) <= 0 Then
            MsgBox("Please Enter distance or Enter/Select Point for End Point.")
            Exit Sub
        End If

        ' A non-negative index means the chain ID is taken. The numeric part is then replaced by
        ' the next free number for the same prefix, and no confirmation is asked.
        chnNumNdx = FindChainIndex(UsrctlChainID1.txtChainID.Text)
        If chnNumNdx >= 0 Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            strPfx = ""
            GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, strPfx, iNum)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", strPfx, iNum)
        End If

        ' If the new point ID already exists, OK keeps it so that AddPoint overwrites it. Cancel
        ' swaps in the next free number for that prefix.
        bRes = FindPoint(UsrctlPointID1.txtPointID.Text, False, ptIndx, X2, Y2, Z2)
        If bRes = True Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                strPfx = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, strPfx, iNum)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", strPfx, iNum)
            End If
        End If

        ' The reference point comes either from an existing point ID (2D lookup) or from typed
        ' northing and easting.
        If UsrctlRefPointXY1.rdoEnterPoint.Checked = True Then
            bln3D = False
            bRes = FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bln3D, ptIndx, X1, Y1, Z1)
            If bRes = False Then
                MsgBox("The Reference Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or _
               Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Reference Point have not been set.")
                Exit Sub
            End If
            ' Val reads the leading numeric part of the text. The Format/CDbl pair rounds to four
            ' decimals, e.g. 1234.56789 becomes 1234.5679.
            X1 = Val(UsrctlRefPointXY1.txtEasting.Text)
            Y1 = Val(UsrctlRefPointXY1.txtNorthing.Text)
            X1 = CDbl(Format(X1, "0.0000"))
            Y1 = CDbl(Format(Y1, "0.0000"))
        End If

        'Begin Point
        Dist1 = 0
        ' iOpt1 stays 999 when a distance is typed and becomes 0 when the box names a point. This
        ' is how LineThruPnt is told which form the begin input took.
        iOpt1 = 999
        If Len(UsrctlPointGrp1.txtDistance.Text) > 0 Then
            ' Input type index 0 means the box holds a distance. Any other index means it holds a
            ' point ID, whose coordinates are looked up into X2/Y2/Z2.
            If UsrctlPointGrp1.cboInputType.SelectedIndex = 0 Then
                Dist1 = Val(UsrctlPointGrp1.txtDistance.Text)
            Else
                sPID1 = UsrctlPointGrp1.txtDistance.Text
                bRes = FindPoint(sPID1, False, ptIndx, X2, Y2, Z2)
                If bRes = False Then
                    MsgBox("The Begin Point ID does not exist.")
                    Exit Sub
                End If
                iOpt1 = 0
            End If
        End If

        'End Point
        Dist2 = 0
        ' Same scheme for the end point: 999 for a distance, 0 for a point ID looked up into
        ' X4/Y4/Z4.
        iOpt2 = 999
        If Len(UsrctlPointGrp2.txtDistance.Text) > 0 Then
            If UsrctlPointGrp2.cboInputType.SelectedIndex = 0 Then
                Dist2 = Val(UsrctlPointGrp2.txtDistance.Text)
            Else
                sPID2 = UsrctlPointGrp2.txtDistance.Text
                bRes = FindPoint(sPID2, False, ptIndx, X4, Y4, Z4)
                If bRes = False Then
                    MsgBox("The End Point ID does not exist.")
                    Exit Sub
                End If
                iOpt2 = 0
            End If
        End If

        Direction = UsrctlDirection1.txtDirection.Text
        ' Index 1 means the text is a bearing. It is run through ConvertAzimuth so that a
        ' converted direction string, rather than the raw bearing, is passed on.
        If UsrctlDirection1.cboDirectionType.SelectedIndex = 1 Then
            'Bearing given must convert it to azimuth
            sDirectionType = Direction
            iCommand = 1
            sTemp = ""
            sRetMsg = ""
            Az1 = 0.0#
            ConvertAzimuth(iCommand, Az1, sDirectionType, sTemp, az, sRetMsg)
            ' Unless the first call left iCommand at 2, a second pass with command 2 and cleared
            ' strings is made. Whatever sDirectionType then holds replaces Direction.
            If iCommand <> 2 Then
                'Need to get Azimuth from 1 and 3
                iCommand = 2
                sTemp = ""
                sRetMsg = ""
                sDirectionType = ""
                ConvertAzimuth(iCommand, Az1, sDirectionType, sTemp, az, sRetMsg)
            End If
            Direction = sDirectionType
        End If

        sTemp = "LeadTrailing"
        ' Leading and trailing spaces are stripped. The trimmed length is passed with the string
        ' as iLenAng.
        sDirection = EliminateSpaces(Direction, sTemp)
        iLenAng = Len(sDirection)

        PntFC = ""
        ' Index 0 means no feature code. Otherwise the code is the item text up to its first
        ' space, e.g. "BLDG Building" gives "BLDG", so items are expected to contain a space.
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sTemp = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            PntFC = Mid(sTemp, 1, InStr(1, sTemp, " ") - 1)
        End If

        ChnFC = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sTemp = UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            ChnFC = Mid(sTemp, 1, InStr(1, sTemp, " ") - 1)
        End If

        sFilename = ""
        iLenFil = 0
        ' Preset message text. Its length is passed alongside it as iLenMsg, and the text is shown
        ' to the user when LineThruPnt returns a negative result.
        sRetMsg = "Calling linethrupt                      42"
        iLenMsg = Len(sRetMsg)
        iLenPntFC = Len(PntFC)
        iCommand = 1
        iChnID = 0
        iChnElm = 0

        ' Called with command 1, chain ID and element 0 and an empty filename. A result of zero or
        ' more counts as success.
        iRes = LineThruPnt(X1, Y1, Z1, X2, Y2, Z2, X4, Y4, Z4, Dist1, Dist2, iOpt1, iOpt2, iLenAng, sDirection, iCommand, iChnID, iChnElm, iLenFil, sFilename, iLenMsg, sRetMsg)

        If iRes >= 0 Then
            ' Elevations come from the text boxes, not from any earlier lookup. A blank box gives
            ' -99999.
            If (UsrctlPointGrp1.txtElevation.Text.Length <= 0) Then
                Z2 = -99999.0#
            Else
                Z2 = Val(UsrctlPointGrp1.txtElevation.Text)
            End If

            If (UsrctlPointGrp2.txtElevation.Text.Length <= 0) Then
                Z4 = -99999.0#
            Else
                Z4 = Val(UsrctlPointGrp2.txtElevation.Text)
            End If

            ' Coordinates are rounded to four decimals before storing, matching the rounding of
            ' typed reference coordinates.
            X2 = CDbl(Format(X2, "0.0000"))
            Y2 = CDbl(Format(Y2, "0.0000"))
            X4 = CDbl(Format(X4, "0.0000"))
            Y4 = CDbl(Format(Y4, "0.0000"))

            'Add the first point
            sPID1 = UsrctlPointID1.txtPointID.Text
            ' The first point takes the ID in the point box, which may be an existing ID that the
            ' user chose to overwrite.
            ptNum = AddPoint(sPID1, "P", X2, Y2, Z2, PntFC, True, "CM:COGO GENERATED POINT - LINEAR SEGMENT CHAIN THROUGH POINT AT DIRECTION")

            'Add the second point
            strPfx = ""
            ' The second point ID is built from the first ID's prefix plus the next free number
            ' for that prefix, with spaces removed.
            GetPrefixAndNumber(sPID1, strPfx, iNum)
            sPID2 = strPfx & Format(FindNextAlphaNumber("Points", strPfx, iNum), "")
            sTemp = "EntireString"
            EliminateSpaces(sPID2, sTemp)
            ptNum = AddPoint(sPID2, "P", X4, Y4, Z4, PntFC, True, "CM:COGO GENERATED POINT - LINEAR SEGMENT CHAIN THROUGH POINT AT DIRECTION")


            ' The fixed generated-chain comment goes first, joined by "~" to any tags the user
            ' entered.
            strTagValue = "CM:COGO GENERATED CHAIN - LINEAR SEGMENT CHAIN THROUGH POINT AT DIRECTION" & "~" & strTagValue
            chnNum = CreateLineSegmentChain(UsrctlChainID1.txtChainID.Text, ChnFC, sPID1, sPID2, strTagValue)

            'display the chain
            OBSDisplay(chnNum) = 1
            Call ReDraw(0)

            '////////////////////////////////////////////////////////////////
            'Next Available Chain
            nNxtChn = GetNextChainNumber(theCurrentChainPrefix)
            UsrctlChainID1.txtNumeric.Text = Format(nNxtChn, "")

            'Next Available Point
            nNxtPnt = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format(nNxtPnt, "")
            '////////////////////////////////////////////////////////////////

            strTagValue = ""

        Else
            MsgBox(sRetMsg)
        End If
    End Sub

    ''' <summary>
    ''' Opens the tag editor for the chain ID currently typed, seeded with any pending tags. The
    ''' edited tags are kept only when the dialog returns OK, then the dialog is disposed.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditTags.Click

        Dim ret As Integer
        Dim tagDialog As New frmEditTags

        tagDialog.TagType = "Chain"
        tagDialog.TagElem = Trim(UsrctlChainID1.txtChainID.Text)
        tagDialog.TagIndex = 0
        tagDialog.TagValue = strTagValue

        ret = tagDialog.ShowDialog()

        If ret = MsgBoxResult.Ok Then
            strTagValue = tagDialog.TagValue
        End If
        tagDialog.Dispose()
    End Sub

    ''' <summary>
    ''' Handles pick messages from the view. Each selected element is written to the first active
    ''' target in this order: reference point, begin point, end point, direction. With several
    ''' elements selected, later ones overwrite earlier ones.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        'Define constant values specific to the message handler.
        Const DF_SELECTPOINT As Integer = 1025
        Const DF_DIGITIZE As Integer = 1026

        Select Case m.Msg

            Case DF_SELECTPOINT
                '************************************************************
                'The Select Point event passes a user defined structure

                'get the structure to manipulate
                Dim SelectedGeometry As SelectedElement

                SelectedGeometry = SelectedElementOf(m)

                'loop through all of the selected geometry
                Dim zz As Integer
                ' Looped per element, so a multi-element selection is fed through the same target
                ' logic once per name.
                For zz = 0 To SelectedGeometry.Count - 1
                    Dim pointIndex As Integer = FindPointIndex(SelectedGeometry.Name(zz))

                    If UsrctlRefPointXY1.chkEnterActive.Checked = True Then
                        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = SelectedGeometry.Name(zz)
                    ElseIf UsrctlPointGrp1.chkEnterActive.Checked = True Then
                        UsrctlPointGrp1.txtDistance.Text = SelectedGeometry.Name(zz)
                    ElseIf UsrctlPointGrp2.chkEnterActive.Checked = True Then
                        UsrctlPointGrp2.txtDistance.Text = SelectedGeometry.Name(zz)
                    ElseIf Len(UsrctlDirection1.lblEnterActive.Text) > 0 Then
                        UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = SelectedGeometry.Name(zz)
                        ' The first point is accepted only if it exists. The state then moves to
                        ' "2", the name is held in lbl1stPt, and the prompt asks for the second
                        ' point.
                        If UsrctlDirection1.lblEnterActive.Text = "1" Then
                            'First point
                            Dim bln3D As Boolean = False
                            Dim bResPt As Boolean
                            Dim nPtNdx1 As Integer
                            Dim dX1 As Double
                            Dim dY1 As Double
                            Dim dZ1 As Double

                            bResPt = FindPoint(SelectedGeometry.Name(zz), bln3D, nPtNdx1, dX1, dY1, dZ1)

                            If bResPt = False Then
                                MsgBox("First Reference Point (" & SelectedGeometry.Name(zz) & ") is not defined")
                            Else
                                UsrctlDirection1.lblEnterActive.Text = "2"
                                UsrctlDirection1.lbl1stPt.Text = SelectedGeometry.Name(zz)
                                UsrctlDirection1.UsrctlSelectPointID1.lblSelectPoint.Text = "Enter/Select 2nd Point"
                                UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = ""
                            End If
                        ElseIf UsrctlDirection1.lblEnterActive.Text = "2" Then
                            'Second point
                            Dim bResPt1, bResPt2 As Boolean
                            Dim bln3D As Boolean
                            UsrctlDirection1.lbl2ndPt.Text = SelectedGeometry.Name(zz)
                            Dim nPtNdx1 As Integer
                            Dim dX1 As Double
                            Dim dY1 As Double
                            Dim dZ1 As Double
                            Dim nPtNdx2 As Integer
                            Dim dX2 As Double
                            Dim dY2 As Double
                            Dim dZ2 As Double

                            bln3D = False

                            ' Both stored names are looked up again in 2D, and the bearing is
                            ' computed from their coordinates.
                            bResPt1 = FindPoint(UsrctlDirection1.lbl1stPt.Text, bln3D, nPtNdx1, dX1, dY1, dZ1)
                            bResPt2 = FindPoint(UsrctlDirection1.lbl2ndPt.Text, bln3D, nPtNdx2, dX2, dY2, dZ2)


                            If bResPt1 = True And bResPt2 = True Then
                                Dim nOption As Integer
                                Dim Bearing As Double
                                Dim Dist As Double
                                Dim Azimuth() As Double = New Double(3) {}

                                Dim sAzimuth As String
                                Dim sQuadrant As String
                                Dim sDirection As String
                                Dim sRetMsg As String

                                ' Option 1 computes bearing and distance. Option 2 then fills the
                                ' quadrant text and the degree, minute and second parts used for
                                ' display.
                                nOption = 1     'Compute Bearing and Distance
                                ComputeBearingAndDistance(nOption, dX1, dY1, dX2, dY2, Bearing, Dist)
                                'Show in quadrant format

                                nOption = 2     'Convert Azimuth
                                sQuadrant = ""
                                sRetMsg = ""

                                sAzimuth = ""
                                ConvertAzimuth(nOption, Dist, sAzimuth, sQuadrant, Azimuth, sRetMsg)

                                ' Example: with quadrant text q and parts 45, 7 and 30, the result
                                ' is q followed by 45°07'30.00", followed by any return message.
                                sDirection = sQuadrant & Format(Azimuth(0), "##0") & "°" & Format(Azimuth(1), "00") & "'" & Format(Azimuth(2), "00.00") & """" & sRetMsg
                                UsrctlDirection1.UsrctlSelectPointID1.lblSelectPoint.Text = "Bearing of 2 Points"
                                UsrctlDirection1.txtDirection.Text = sDirection
                                UsrctlDirection1.txtDirection.Visible = True
                                UsrctlDirection1.txtDirection.BringToFront()
                                ' Clears the multi-step state so that later picks fall through to
                                ' the other targets again.
                                UsrctlDirection1.lblEnterActive.Text = ""
                                UsrctlDirection1.lbl1stPt.Text = ""
                                UsrctlDirection1.lbl2ndPt.Text = ""

                                UsrctlDirection1.cboDirectionType.Focus()
                                UsrctlDirection1.lblDirectionType.Focus()

                            Else
                                ' If the second point is unknown, the state stays "2" so that the
                                ' next pick retries it. If only the first point is unknown, the
                                ' state is cleared and the user must start again.
                                If bResPt2 = False Then
                                    MsgBox("Second Reference Point (" & UsrctlDirection1.lbl2ndPt.Text & ") is not defined")
                                Else
                                    UsrctlDirection1.lblEnterActive.Text = ""
                                    UsrctlDirection1.lbl1stPt.Text = ""
                                    UsrctlDirection1.lbl2ndPt.Text = ""
                                End If
                            End If
                        ElseIf UsrctlDirection1.lblEnterActive.Text = "3" Then
                            'Line Segment
                            Dim dX1 As Double
                            Dim dY1 As Double
                            Dim dX2 As Double
                            Dim dY2 As Double

                            dX1 = SelectedGeometry.X1(zz)
                            dY1 = SelectedGeometry.Y1(zz)
                            dX2 = SelectedGeometry.X2(zz)
                            dY2 = SelectedGeometry.Y2(zz)

                            Dim nOption As Integer
                            Dim Bearing As Double
                            Dim Dist As Double
                            Dim Azimuth() As Double = New Double(3) {}

                            Dim sAzimuth As String
                            Dim sQuadrant As String
                            Dim sDirection As String
                            Dim sRetMsg As String

                            nOption = 1     'Compute Bearing and Distance
                            ComputeBearingAndDistance(nOption, dX1, dY1, dX2, dY2, Bearing, Dist)
                            'Show in quadrant format

                            nOption = 2     'Convert Azimuth
                            sQuadrant = ""
                            sRetMsg = ""

                            sAzimuth = ""
                            ConvertAzimuth(nOption, Dist, sAzimuth, sQuadrant, Azimuth, sRetMsg)

                            sDirection = sQuadrant & Format(Azimuth(0), "##0") & "°" & Format(Azimuth(1), "00") & "'" & Format(Azimuth(2), "00.00") & """" & sRetMsg
                            UsrctlDirection1.UsrctlSelectLineID1.lblSelectLine.Text = "Line Seg Bearing:"
                            UsrctlDirection1.txtDirection.Text = sDirection
                            UsrctlDirection1.txtDirection.Visible = True
                            UsrctlDirection1.txtDirection.BringToFront()
                            UsrctlDirection1.lblEnterActive.Text = ""
                            UsrctlDirection1.lbl1stPt.Text = ""
                            UsrctlDirection1.lbl2ndPt.Text = ""

                            UsrctlDirection1.cboDirectionType.Focus()
                            UsrctlDirection1.lblDirectionType.Focus()

                            ' Puts the point-ID selector behind the direction box now showing the
                            ' segment bearing.
                            UsrctlDirection1.UsrctlSelectPointID1.SendToBack()
                        End If
                    End If
                Next
                '************************************************************
            Case DF_DIGITIZE
                '************************************************************
                'The Digitize event passes a user defined structure

                'get the structure to manipulate
                Dim DigitizedGeometry As SelectedElement

                DigitizedGeometry = SelectedElementOf(m)

                'loop through all of the digitize geometry
                Dim zz As Integer
                ' Only the reference point accepts digitized input. Y1 goes to northing and X1 to
                ' easting, written with invariant culture to four decimals, e.g. 5012.34567
                ' becomes "5012.3457".
                For zz = 0 To DigitizedGeometry.Count - 1

                    If UsrctlRefPointXY1.chkDigitizeActive.Checked = True Then
                        UsrctlRefPointXY1.txtNorthing.Text = Val(DigitizedGeometry.Y1(zz)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        UsrctlRefPointXY1.txtEasting.Text = Val(DigitizedGeometry.X1(zz)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Next zz
                '************************************************************
        End Select

        'send all unhandled messages on to VB 
        MyBase.WndProc(m)

    End Sub

End Class
