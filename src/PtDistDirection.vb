''' <summary>
''' A form that creates a new point at a given distance and direction from a reference point. Load
''' saves the starting control values and Reset puts them back. Apply checks the reference point,
''' reads the distance, offset and direction, passes them to ptbeardist, settles the elevation and
''' stores the result with AddPoint. WndProc takes selections from the tree or the view and fills
''' the reference point, bearing or coordinates. strTagValue gathers tag text from the tag editor
''' until the next point is stored or the form is reset. On close, the calling form is notified with
''' TbNdx and the view's digitize and select modes are turned off.
''' </summary>
Public Class PtDistDirection

    ''' <summary>
    ''' Pending tag text for the next generated point; Apply puts the generation note in front of it
    ''' with a "~" separator, and Apply and Reset empty it.
    ''' </summary>
    Private strTagValue As String
    Private lGMCodeNdx As Integer
    Private lFeatureNdx As Integer
    Private lDirectionNdx As Integer
    Private bEnterRefPoint As Boolean
    Private sDist As String
    Private sOff As String
    Private sRefPnt As String
    ''' <summary>
    ''' Snapshot of the reference northing, easting and elevation text, in indexes 0, 1 and 2, taken
    ''' at Load for Reset to restore.
    ''' </summary>
    Dim sCoord(3) As String
    Private lElevNdx As Integer
    Private lElevNdx1 As Integer
    Private sElev1 As String
    Private nTbNdx As Integer
    ''' <summary>
    ''' Form that opened this one; it is told about the close only while it still exists and is not
    ''' disposed.
    ''' </summary>
    Private frmMyCaller As Form


    Public Property myCaller() As Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal value As Form)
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

    ''' <summary>
    ''' The cursor is restored before the caller is messaged, and the view modes are cleared last,
    ''' so no digitize or select mode outlives the form.
    ''' </summary>
    Private Sub PtDistDirection_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Cursor.Current = Cursors.Default
        If Not (frmMyCaller Is Nothing) Then
            If Not (frmMyCaller.IsDisposed) Then
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    ''' <summary>
    ''' Records each control's starting value so that Reset can restore exactly what the form opened
    ''' with.
    ''' </summary>
    Private Sub PtDistDirection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lGMCodeNdx = UsrctlGMCode1.cboGMCode.SelectedIndex
        lFeatureNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lDirectionNdx = UsrctlDirection1.cboDirectionType.SelectedIndex
        bEnterRefPoint = UsrctlRefPointXYZ1.rdoEnterPoint.Checked
        sDist = UsrctlDistance1.txtDistance.Text
        sOff = UsrctlOffset1.txtOffset.Text
        sRefPnt = UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text
        sCoord(0) = UsrctlRefPointXYZ1.txtNorthing.Text
        sCoord(1) = UsrctlRefPointXYZ1.txtEasting.Text
        sCoord(2) = UsrctlRefPointXYZ1.txtElevation.Text
        lElevNdx1 = UsrctlElevMethod1.cboElevMethod.SelectedIndex
        sElev1 = txtElevation.Text

        strTagValue = ""

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Restores every snapshot from Load and puts focus back on the reference point ID box.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMCodeNdx
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFeatureNdx
        ' The direction index is first moved one step (wrapping to 0 at the end) before the saved
        ' index is set. With more than one item in the list, the selection therefore changes at
        ' least once, even when the saved index equals the current one.
        If UsrctlDirection1.cboDirectionType.SelectedIndex < (UsrctlDirection1.cboDirectionType.Items.Count - 1) Then
            UsrctlDirection1.cboDirectionType.SelectedIndex = UsrctlDirection1.cboDirectionType.SelectedIndex + 1
        Else
            UsrctlDirection1.cboDirectionType.SelectedIndex = 0
        End If
        UsrctlDirection1.cboDirectionType.SelectedIndex = lDirectionNdx
        UsrctlRefPointXYZ1.rdoEnterPoint.Checked = bEnterRefPoint
        UsrctlDistance1.txtDistance.Text = sDist
        UsrctlOffset1.txtOffset.Text = sOff
        UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = sRefPnt
        UsrctlRefPointXYZ1.txtNorthing.Text = sCoord(0)
        UsrctlRefPointXYZ1.txtEasting.Text = sCoord(1)
        UsrctlRefPointXYZ1.txtElevation.Text = sCoord(2)
        UsrctlElevMethod1.cboElevMethod.SelectedIndex = lElevNdx1
        txtElevation.Text = sElev1
        UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Focus()
        strTagValue = ""
    End Sub

#Region "Module Functions"


    ''' <summary>
    ''' Each step that fails shows a message and exits before any point is stored, so a failed Apply
    ''' leaves the point list unchanged.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim status As Boolean
        Dim iStat As Integer
        Dim dVertAngle As Double
        Dim dAzimuth As Double
        Dim dTemp(3) As Double
        Dim iLenAng As Integer
        Dim iLenFea As Integer
        Dim iLenMsg As Integer
        Dim iPntNum As Integer
        Dim sFeatureCode As String
        Dim sDirection As String
        Dim sFeaPrefix As String
        Dim sMessage As String
        Dim lNextNum As Integer
        Dim dBaseNorthing As Double
        Dim dBaseEasting As Double
        Dim dBaseElevation As Double
        Dim dNewNorthing As Double
        Dim dNewEasting As Double
        Dim dNewElevation As Double
        Dim dDistance As Double
        Dim dOffset As Double
        Dim lRetval As Integer
        Dim i As Integer
        Dim lStatus As Integer
        Dim sAngleUOM As String
        Dim sDistUOM As String
        Dim sFeat As String
        Dim lFeatNdx As Integer
        Dim lNum As Integer
        Dim sPrefix As String

        ' Determine if Generated Point is to be a valid number
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, lRetval, dNewEasting, dNewNorthing, dNewElevation) AndAlso MsgBox("Point " + UsrctlPointID1.txtPointID.Text + " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
            ' On Cancel, the ID is split into a prefix and number, and the next free number for
            ' that prefix replaces the numeric part of the new point's ID.
            sPrefix = ""
            GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, lNum)
            UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, lNum)
        End If

        ' Determine if previously defined point has been entered or selected
        If UsrctlRefPointXYZ1.rdoEnterPoint.Checked Then            ' If user is entering the 2nd point
            status = False
            i = FindPoint(UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text, status, lRetval, dBaseEasting, dBaseNorthing, dBaseElevation)
            If Not i Then
                i = MsgBox("The Reference Point ID does not exist.")
                Exit Sub
            End If
        Else  ' The user selected the 2nd point from the tree
            ' Northing and easting must both have text, while a blank elevation is allowed and
            ' becomes the unknown value -99999.
            If Len(UsrctlRefPointXYZ1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXYZ1.txtEasting.Text) <= 0 Then
                i = MsgBox("The Coordinates of the Reference Point have not been set.")
                Exit Sub
            Else
                dBaseEasting = Val(UsrctlRefPointXYZ1.txtEasting.Text)
                dBaseNorthing = Val(UsrctlRefPointXYZ1.txtNorthing.Text)
                If UsrctlRefPointXYZ1.txtElevation.Text.Length <= 0 Then
                    dBaseElevation = -99999.0#
                Else
                    dBaseElevation = Val(UsrctlRefPointXYZ1.txtElevation.Text)
                End If
                ' Formatting and parsing back rounds each coordinate to four decimals, so
                ' 1234.56789 becomes 1234.5679.
                dBaseEasting = CDbl(Format(dBaseEasting, "0.0000"))
                dBaseNorthing = CDbl(Format(dBaseNorthing, "0.0000"))
                dBaseElevation = CDbl(Format(dBaseElevation, "0.0000"))
            End If
        End If

        ' Val reads only the leading number, so "12A" gives 12 and "A12" gives 0, and anything not
        ' above zero falls back to 44.
        iPntNum = Val(UsrctlPointID1.txtPointID.Text)
        If iPntNum <= 0 Then
            iPntNum = 44
        End If

        dDistance = 0.0#
        ' A blank distance or offset field counts as zero.
        If Len(UsrctlDistance1.txtDistance.Text) > 0 Then
            dDistance = Val(UsrctlDistance1.txtDistance.Text)
        End If
        dOffset = 0.0#
        If Len(UsrctlOffset1.txtOffset.Text) > 0 Then
            dOffset = Val(UsrctlOffset1.txtOffset.Text)
        End If
        ' A fixed vertical angle of 90 is passed to ptbeardist for every point.
        dVertAngle = 90.0#

        ' Obtain the Direction as entered by the user, or selected
        sDirection = UsrctlDirection1.txtDirection.Text

        ' Convert Direction to DEG format if necessary
        If UsrctlDirection1.cboDirectionType.SelectedIndex = 1 Then
            ' sDirection contains DMS and needs to be converted to DEG
            sFeaPrefix = sDirection
            ' Mode 1 reads the direction text into dAzimuth. Unless that call leaves iStat at 2,
            ' mode 2 then writes dAzimuth back out as text into sFeaPrefix, and that text replaces
            ' sDirection.
            iStat = 1
            sDistUOM = ""
            sAngleUOM = ""
            dAzimuth = 0.0#

            ConvertAzimuth(iStat, dAzimuth, sFeaPrefix, sDistUOM, dTemp, sAngleUOM)

            ' Convert to DMS
            If iStat <> 2 Then
                iStat = 2
                sDistUOM = ""
                sAngleUOM = ""
                sFeaPrefix = ""

                ConvertAzimuth(iStat, dAzimuth, sFeaPrefix, sDistUOM, dTemp, sAngleUOM)
            End If

            sDirection = sFeaPrefix
        End If

        ' Obtain length of the direction/azimuth string
        sDirection = EliminateSpaces(sDirection, "LeadTrailing")
        ' The direction is trimmed before its length is taken, because ptbeardist gets the string
        ' together with that length.
        iLenAng = Len(sDirection)
        sFeatureCode = ""
        ' Index 0 means no feature code. Otherwise the code is the text of the selected item up to
        ' its first space.
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sFeat = UsrctlFeatureCode1.cboFeatureCode.Items.Item(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sFeatureCode = Mid(sFeat, 1, InStr(1, sFeat, " ") - 1)
        End If

        lFeatNdx = 0
        ' sMessage is a fixed-width buffer whose length goes along as iLenMsg. When the status is
        ' negative, whatever ptbeardist left in it is shown to the user.
        sMessage = "Calling ptbeardist                      42"
        iLenMsg = Len(sMessage)
        iLenFea = Len(sFeatureCode)
        iStat = ptbeardist(dNewEasting, dNewNorthing, dNewElevation, dBaseEasting, dBaseNorthing, dBaseElevation, dOffset, dVertAngle, dDistance, iPntNum, lFeatNdx, iLenAng, sDirection, iLenFea, sFeatureCode, iLenMsg, sMessage)
        If iStat >= 0 Then
            ' The user has the choice of entering an Elevation, or having the program determine
            ' the interpolated Elevation between the From and To Points if the elevation of the
            ' generated point is an unknown value (-99999).
            dNewElevation = DetermineElevation(txtElevation.Text, dNewEasting, dNewNorthing, dNewElevation, UsrctlElevMethod1)

            ' Easting and northing are rounded to four decimals here, after DetermineElevation has
            ' used the unrounded values.
            dNewEasting = CDbl(Format(dNewEasting, "0.0000"))
            dNewNorthing = CDbl(Format(dNewNorthing, "0.0000"))

            strTagValue = "CM:COGO GENERATED POINT - POINT AT DISTANCE AND DIRECTION" + "~" + strTagValue

            ' The point is stored under the ID in txtPointID, so the next-available number set
            ' earlier applies only if it changed that text.
            lStatus = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, dNewEasting, dNewNorthing, dNewElevation, sFeatureCode, True, strTagValue)

            ' Determine next Point Number to display
            lNextNum = GetNextPointNumber(theCurrentPointPrefix)
            ' Once the point is stored, the ID box moves on to the next number and the tag buffer
            ' is emptied for the next point.
            UsrctlPointID1.txtNumeric.Text = Format(lNextNum, "")
            strTagValue = ""
        Else
            iStat = MsgBox(sMessage)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Opens the tag editor modally on the current tag buffer, keeps its result only when the user
    ''' confirms with OK, and disposes the dialog either way.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim frmTags As New frmEditTags
        Dim iStat As Integer
        frmTags.TagType = "Point"
        frmTags.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        frmTags.TagIndex = 0
        frmTags.TagValue = strTagValue
        iStat = frmTags.ShowDialog
        If iStat = DialogResult.OK Then
            strTagValue = frmTags.TagValue
        End If
        frmTags.Dispose()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'obtain the selected point
        Dim bRetVal1 As Boolean
        Dim bRetVal2 As Boolean
        Dim bRetVal3 As Boolean
        Dim dBearing As Double
        Dim dRefInv(3) As Double
        Dim SelectedPoint As SelectedElement
        Dim dY1 As Double
        Dim dX1 As Double
        Dim dY2 As Double
        Dim dX2 As Double
        Dim dOffset As Double
        Dim lNdx As Integer
        Dim lPntNdx As Integer
        Dim lStat As Integer
        Dim lStat3 As Integer
        Dim sText As String
        Dim dBrg1 As String
        Dim dir1 As String
        Dim sDirUOM As String
        Dim dElev2 As Double
        Dim dElev1 As Double

        ' Message 1025 carries elements picked from the point list. What each one fills depends on
        ' which entry mode is active: the reference point check box, or the direction control's
        ' lblEnterActive value of "1", "2" or "3".
        If m.Msg = 1025 Then
            SelectedPoint = SelectedElementOf(m)

            'trace through one or more selected Pts and enter into appropriate text box if active

            For lNdx = 0 To SelectedPoint.Count - 1
                lPntNdx = FindPointIndex(SelectedPoint.Name(lNdx))
                If UsrctlRefPointXYZ1.chkEnterActive.Checked Then
                    ' Selection is for enter reference point name and elevation
                    UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = SelectedPoint.Name(lNdx)
                ElseIf Len(UsrctlDirection1.lblEnterActive.Text) > 0 Then
                    ' lblEnterActive works as a small state machine. "1" waits for the first point
                    ' of a two-point bearing, "2" waits for the second, "3" waits for a line
                    ' segment, and an empty value means no direction pick is under way.
                    If UsrctlDirection1.lblEnterActive.Text = "1" Then
                        ' This is the selection of the first reference point in the direction/distance box
                        bRetVal1 = False
                        ' The first point must already exist, or the mode stays at "1" so another
                        ' pick can be made.
                        bRetVal2 = FindPoint(SelectedPoint.Name(lNdx), bRetVal1, lStat, dX1, dY1, dElev1)
                        If Not bRetVal2 Then
                            MsgBox("First Reference Point (" + SelectedPoint.Name(lNdx) + ") is not defined")
                        Else
                            UsrctlDirection1.lblEnterActive.Text = "2"
                            UsrctlDirection1.lbl1stPt.Text = SelectedPoint.Name(lNdx)
                            UsrctlDirection1.UsrctlSelectPointID1.lblSelectPoint.Text = "Enter/Select 2nd Point"
                            UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = ""
                        End If
                    ElseIf UsrctlDirection1.lblEnterActive.Text = "2" Then
                        ' This is the selection of the second reference point in the direction/distance box
                        UsrctlDirection1.lbl2ndPt.Text = SelectedPoint.Name(lNdx)

                        ' Compute the direction and distance between the two reference points, and display
                        bRetVal1 = False
                        ' Both points are looked up again by the names kept in the labels, so the
                        ' bearing uses stored coordinates rather than anything carried by the
                        ' message.
                        bRetVal2 = FindPoint(UsrctlDirection1.lbl1stPt.Text, bRetVal1, lStat, dX1, dY1, dElev1)
                        bRetVal3 = FindPoint(UsrctlDirection1.lbl2ndPt.Text, bRetVal1, lStat, dX2, dY2, dElev2)
                        If bRetVal2 And bRetVal3 Then

                            ' Compute the bearing and the distance between Points
                            lStat3 = 1
                            ' Mode 1 computes the bearing from point 1 to point 2. Mode 2 then
                            ' splits it into degrees, minutes and seconds in dRefInv, with prefix
                            ' and suffix text in sDirUOM and dir1.
                            ComputeBearingAndDistance(lStat3, dX1, dY1, dX2, dY2, dOffset, dBearing)
                            lStat3 = 2
                            sDirUOM = ""
                            dir1 = ""
                            dBrg1 = ""
                            ConvertAzimuth(lStat3, dBearing, dBrg1, sDirUOM, dRefInv, dir1)
                            ' For example, dRefInv holding 45, 7 and 3.5 gives the prefix, then
                            ' 45°07'03.50", then the suffix.
                            sText = sDirUOM + Format(dRefInv(0), "##0") + "°" + Format(dRefInv(1), "00") + "'" + Format(dRefInv(2), "00.00") + """" + dir1
                            UsrctlDirection1.UsrctlSelectPointID1.lblSelectPoint.Text = "Bearing of 2 Points"
                            UsrctlDirection1.txtDirection.Text = sText
                            UsrctlDirection1.txtDirection.Visible = True
                            UsrctlDirection1.txtDirection.BringToFront()
                            UsrctlDirection1.lblEnterActive.Text = ""
                            UsrctlDirection1.lbl1stPt.Text = ""
                            UsrctlDirection1.lbl2ndPt.Text = ""
                            UsrctlDirection1.cboDirectionType.Focus()
                            UsrctlDirection1.lblDirectionType.Focus()

                        ElseIf Not bRetVal3 Then  ' Second Reference Point is Not Defined if Second is Not Found
                            MsgBox("Second Reference Point (" + UsrctlDirection1.lbl2ndPt.Text + ") is not defined")
                        Else
                            UsrctlDirection1.lblEnterActive.Text = ""
                            UsrctlDirection1.lbl1stPt.Text = ""
                            UsrctlDirection1.lbl2ndPt.Text = ""
                        End If
                    ElseIf UsrctlDirection1.lblEnterActive.Text = "3" Then
                        ' This is the selection of the line segment from which bearing/azimuth will
                        ' be determined
                        ' Obtain the first and second point from selected segment
                        dX1 = SelectedPoint.X1(lNdx)
                        dY1 = SelectedPoint.Y1(lNdx)
                        dX2 = SelectedPoint.X2(lNdx)
                        dY2 = SelectedPoint.Y2(lNdx)

                        ' Compute the bearing and the distance between Points
                        lStat3 = 1
                        ComputeBearingAndDistance(lStat3, dX1, dY1, dX2, dY2, dOffset, dBearing)
                        lStat3 = 2
                        sDirUOM = ""
                        dir1 = ""
                        dBrg1 = ""
                        ConvertAzimuth(lStat3, dBearing, dBrg1, sDirUOM, dRefInv, dir1)
                        sText = sDirUOM + Format(dRefInv(0), "##0") + "°" + Format(dRefInv(1), "00") + "'" + Format(dRefInv(2), "00.00") + """" + dir1
                        UsrctlDirection1.UsrctlSelectLineID1.lblSelectLine.Text = "Line Seg Bearing:"
                        UsrctlDirection1.txtDirection.Text = sText
                        UsrctlDirection1.txtDirection.Visible = True
                        UsrctlDirection1.txtDirection.BringToFront()
                        UsrctlDirection1.lblEnterActive.Text = ""
                        UsrctlDirection1.lbl1stPt.Text = ""
                        UsrctlDirection1.lbl2ndPt.Text = ""
                        UsrctlDirection1.cboDirectionType.Focus()
                        UsrctlDirection1.lblDirectionType.Focus()
                        UsrctlDirection1.UsrctlSelectPointID1.SendToBack()
                    End If
                End If
            Next lNdx
        ElseIf m.Msg = 1026 Then
            ' Point Selection was from the View rather than the database
            Dim PointSelected As SelectedElement
            PointSelected = SelectedElementOf(m)
            For lNdx = 0 To PointSelected.Count - 1
                If UsrctlRefPointXYZ1.chkDigitizeActive.Checked Then
                    ' Digitization of first reference point
                    UsrctlRefPointXYZ1.txtNorthing.Text = Val(PointSelected.Y1(lNdx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXYZ1.txtEasting.Text = Val(PointSelected.X1(lNdx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    dElev1 = -99999.0#
                    ' A digitized position has no elevation, so the box is cleared, and Apply will
                    ' treat that as the unknown value.
                    UsrctlRefPointXYZ1.txtElevation.Text = ""
                End If
            Next lNdx
        End If
        ' The base handler runs for every message, including the two handled above, so normal form
        ' processing carries on.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' A blank elevation is allowed, so the elevation method can decide it in Apply. Non-numeric
    ''' text is cleared and focus is returned to the box.
    ''' </summary>
    Private Sub txtElevation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.Leave
        If Len(txtElevation.Text) <= 0 Then
            Exit Sub
        ElseIf (IsNumeric(txtElevation.Text) = False) Then
            Dim iStat As Integer
            iStat = MsgBox("Please enter a numeric value")
            txtElevation.Text = ""
            txtElevation.Focus()
        End If

    End Sub
End Class
