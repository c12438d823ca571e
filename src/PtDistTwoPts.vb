''' <summary>
''' Computes a new point lying at two given distances from two reference points, and stores it as a
''' generated point. Each reference point comes either from an existing point ID looked up with
''' FindPoint or from northing/easting text, which the user can type or fill by digitizing through
''' WndProc. Load saves the starting control values in the snapshot fields, and Reset puts them
''' back. Preview draws one circle around each reference in every open view and sets bTempGraphics;
''' Reset, Close and the next Preview then call ReDraw(0). Apply runs the same reference checks,
''' calls ptint2ptangdis and, when it reports two solutions, lets the user pick one before AddPoint
''' stores it.
''' </summary>
Public Class PtDistTwoPts

    ''' <summary>
    ''' Holds user-edited tags until Apply adds them to the new point with a fixed generated-point
    ''' tag in front, after which the field is cleared.
    ''' </summary>
    Dim strTagValue As String
    Dim lGMCodeNdx As Integer
    Dim lFeatureNdx As Integer
    Dim lElevNdx As Integer
    ''' <summary>
    ''' Fields from here down to sDist are taken once in Load and written back by Reset; only
    ''' elements 0 and 1 of each array are used.
    ''' </summary>
    Dim bEnterRefPoint1, bEnterRefPoint2 As Boolean
    ''' <summary>
    ''' True while Preview circles are on screen, so the next Preview, Reset or Close knows to call
    ''' ReDraw(0) first.
    ''' </summary>
    Dim bTempGraphics As Boolean
    Dim sRefPnt1 As String
    Dim s1Coord(2) As String
    Dim sElev As String
    Dim s2Coord(2) As String
    Dim sRefPnt2 As String
    Dim sDist(2) As String

    ''' <summary>
    ''' Sent back to the caller in the close message so it can tell which of its entries this form
    ''' belonged to.
    ''' </summary>
    Private nTbNdx As Integer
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

    Private Sub PtDistTwoPts_FormClosed(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed


        ' ReDraw(0) runs only when Preview drew circles and nothing has reset the flag since.
        If bTempGraphics Then
            ReDraw(0)
        End If

        Cursor.Current = Cursors.Default

        'tell the calling form that this child form has closed
        If frmMyCaller IsNot Nothing Then
            ' The handle is only read while the caller is alive, because a disposed form's Handle
            ' cannot be used.
            If Not frmMyCaller.IsDisposed Then
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If

        ' Digitizing and selection are turned off on close so that later view messages are not
        ' sent to this closed form.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()

    End Sub

    Private Sub PtDistTwoPts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        UsrctlRefPointXY1.gbReferencePt.Text = "First Reference Point"
        UsrctlRefPointXY2.gbReferencePt.Text = "Second Reference Point"

        ' Snapshot of the starting state; Reset assigns exactly these values back, so a control
        ' added here must also be added in Reset.
        lGMCodeNdx = UsrctlGMCode1.cboGMCode.SelectedIndex
        lFeatureNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        sDist(0) = txtDistance1.Text
        sDist(1) = txtDistance2.Text
        bEnterRefPoint1 = UsrctlRefPointXY1.rdoEnterPoint.Checked
        bEnterRefPoint2 = UsrctlRefPointXY2.rdoEnterPoint.Checked
        sRefPnt1 = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sRefPnt2 = UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text
        s1Coord(0) = UsrctlRefPointXY1.txtNorthing.Text
        s1Coord(1) = UsrctlRefPointXY1.txtEasting.Text
        s2Coord(0) = UsrctlRefPointXY2.txtNorthing.Text
        s2Coord(1) = UsrctlRefPointXY2.txtEasting.Text
        sElev = txtElevation.Text

        strTagValue = ""
        bTempGraphics = False

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMCodeNdx
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFeatureNdx
        txtDistance1.Text = sDist(0)
        txtDistance2.Text = sDist(1)
        UsrctlRefPointXY1.rdoEnterPoint.Checked = bEnterRefPoint1
        UsrctlRefPointXY2.rdoEnterPoint.Checked = bEnterRefPoint2
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sRefPnt1
        UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = sRefPnt2
        UsrctlRefPointXY1.txtNorthing.Text = s1Coord(0)
        UsrctlRefPointXY1.txtEasting.Text = s1Coord(1)
        UsrctlRefPointXY2.txtNorthing.Text = s2Coord(0)
        UsrctlRefPointXY2.txtEasting.Text = s2Coord(1)
        txtElevation.Text = sElev

        ' Focus goes to the first reference ID, the usual place to start entering again.
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()

        strTagValue = ""

        ' The flag is cleared before ReDraw(0), so a later Close does not call ReDraw a second
        ' time.
        If bTempGraphics Then
            bTempGraphics = False
            ReDraw(0)
        End If

    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Dim bFound As Boolean
        Dim lPointNdx As Integer
        Dim dEasting1, dNorthing1, dElev1 As Double
        Dim dEasting2, dNorthing2, dElev2 As Double
        Dim dEast, dNorth, dElev As Double
        Dim dEast1, dNorth1, dElev1New As Double
        Dim dEast2, dNorth2, dElev2New As Double

        Dim lPntNum As Integer
        Dim dDist1, dDist2 As Double
        Dim lret As Integer
        Dim sAng1, sAng2 As String
        Dim iAng1Len, iAng2Len As Integer
        Dim lPrefLen As Integer
        Dim sPref As String
        Dim sItemValue As String
        Dim lSpacePos As Integer
        Dim sPointName As String
        Dim lPreferLen As Integer
        Dim lPtNumeric As Integer

        'does point already exist?
        If FindPoint(UsrctlPointID1.txtPointID.Text, bFound, lPointNdx, dEast, dNorth, dElev) Then
            ' OK keeps the current ID, so AddPoint later reuses it; Cancel writes the next free
            ' number for the same prefix into the numeric box.
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                Dim sPrefix As String = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, lPtNumeric)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, lPtNumeric)
            End If
        End If

        ' When rdoEnterPoint is checked the reference is looked up by ID and its stored elevation
        ' is read. Otherwise both coordinate boxes must be non-empty and the elevation is 0.
        ' Either failure stops Apply before any point is added.
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            bFound = False
            If Not FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bFound, lPointNdx, dEasting1, dNorthing1, dElev1) Then
                MsgBox("The First Reference Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the First Reference Point have not been set.")
                Exit Sub
            End If
            ' Val reads leading digits and ignores the rest, so "12.5m" gives 12.5 and "abc" gives
            ' 0.
            dEasting1 = Val(UsrctlRefPointXY1.txtEasting.Text)
            dNorthing1 = Val(UsrctlRefPointXY1.txtNorthing.Text)
            dElev1 = 0
        End If

        If UsrctlRefPointXY2.rdoEnterPoint.Checked Then
            bFound = False
            If Not FindPoint(UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text, bFound, lPointNdx, dEasting2, dNorthing2, dElev2) Then
                MsgBox("The Second Reference Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY2.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY2.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Second Reference Point have not been set.")
                Exit Sub
            End If
            dEasting2 = Val(UsrctlRefPointXY2.txtEasting.Text)
            dNorthing2 = Val(UsrctlRefPointXY2.txtNorthing.Text)
            dElev2 = 0
        End If

        ' Val gives 0 for an ID with a leading letter, such as "P12", so IDs like that, like
        ' non-positive ones, get the fixed default number.
        lPntNum = Val(UsrctlPointID1.txtPointID.Text)
        If lPntNum <= 0 Then
            lPntNum = &H2C
        End If

        sAng1 = ""
        iAng1Len = Len(sAng1)
        sAng2 = ""
        iAng2Len = Len(sAng2)
        sPref = ""

        'Determine Value from Feature Code Combobox
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sItemValue = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            lSpacePos = InStr(1, sItemValue, " ") - 1
            sPref = Mid(sItemValue, 1, lSpacePos)
        End If

        ' The distances are not checked here; an empty box gives Val 0, and the Leave handlers
        ' only clear text that is not numeric.
        dDist1 = Val(txtDistance1.Text)
        dDist2 = Val(txtDistance2.Text)

        ' The length of this string is passed with it, and it is what the message box shows when
        ' lret comes back negative.
        sPointName = "Calling ptint2ptsangle                  42"
        lPreferLen = Len(sPointName)
        lPrefLen = Len(sPref)

        ' Outputs come first (two candidate east/north/elev sets), then each reference point with
        ' its distance, then the string lengths and strings. A negative lret means failure, and a
        ' value above 1 means both candidates are valid.
        lret = ptint2ptangdis(dEast1, dNorth1, dElev1New, dEast2, dNorth2, dElev2New, dEasting1, _
            dNorthing1, dDist1, dEasting2, dNorthing2, dDist2, iAng1Len, iAng2Len, lPntNum, lPrefLen, _
             lPreferLen, sAng1, sAng2, sPref, sPointName)

        If lret >= 0 Then

            ' Any elevation the call returned is replaced: both candidates get the typed
            ' elevation, or -99999 when the box is empty.
            If txtElevation.Text.Length <= 0 Then
                dElev1New = -99999
                dElev2New = -99999
            Else
                dElev1New = Val(txtElevation.Text)
                dElev2New = Val(txtElevation.Text)
            End If

            'Round values to 4 decimal places
            dEast1 = Val(Format$(dEast1, "0.0000"))
            dNorth1 = Val(Format$(dNorth1, "0.0000"))
            dElev1New = Val(Format$(dElev1New, "0.0000"))
            dEast2 = Val(Format$(dEast2, "0.0000"))
            dNorth2 = Val(Format$(dNorth2, "0.0000"))
            dElev2New = Val(Format$(dElev2New, "0.0000"))

            ' With two solutions the user picks one in MultSolutions. lSolution 0 cancels without
            ' adding a point, 2 copies the second candidate over the first, and any other value
            ' keeps the first.
            If lret > 1 Then
                MultSolutions.lblNorth1.Text = Format$(dNorth1, "########.0000")
                MultSolutions.lblEast1.Text = Format$(dEast1, "########.0000")
                MultSolutions.lblElev1.Text = Format$(dElev1New, "########.0000")
                MultSolutions.lblNorth2.Text = Format$(dNorth2, "########.0000")
                MultSolutions.lblEast2.Text = Format$(dEast2, "########.0000")
                MultSolutions.lblElev2.Text = Format$(dElev2New, "########.0000")
                MultSolutions.ShowDialog()

                If lSolution = 0 Then Exit Sub
                If lSolution = 2 Then
                    dEast1 = dEast2
                    dNorth1 = dNorth2
                    dElev1New = dElev2New
                End If

            End If

            ' The fixed generated-point tag goes in front of any user tags, joined by "~", so an
            ' empty strTagValue leaves a trailing "~".
            strTagValue = "CM:COGO GENERATED POINT - POINT AT DISTANCES FROM TWO POINTS~" & strTagValue

            lPointNdx = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, dEast1, dNorth1, dElev1New, _
                                sPref, True, strTagValue)

            strTagValue = ""  'reset tag values

            'increment point id numeric portion
            Dim lNextPointNo As Integer = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format$(lNextPointNo, "")

            ' The flag is cleared without calling ReDraw, so Reset and Close will not call it
            ' again for the circles already drawn.
            bTempGraphics = False

        Else
            MsgBox(sPointName)
        End If

    End Sub

    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click

        Dim myTagForm As New frmEditTags

        myTagForm.TagType = "Point"
        ' The editor gets the trimmed current point ID and the pending tags. A changed value is
        ' kept only when the dialog returns OK, and the form is disposed afterwards in every case.
        myTagForm.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        myTagForm.TagIndex = 0
        myTagForm.TagValue = strTagValue

        Dim myReturn As Integer = myTagForm.ShowDialog()

        If myReturn = System.Windows.Forms.DialogResult.OK Then

            strTagValue = myTagForm.TagValue

        End If
        myTagForm.Dispose()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        DisplayPreview()
    End Sub

    ''' <summary>
    ''' Follows the same reference-point rules as Apply but returns silently on any missing input.
    ''' The distances are not checked, so an empty box draws a circle of radius 0.
    ''' </summary>
    Private Sub DisplayPreview()

        Dim dEast1, dNorth1, dElev As Double
        Dim dEast2, dNorth2, dElev2 As Double
        Dim bFound As Boolean
        Dim lPointNdx As Integer

        ' Earlier preview circles are handled first, so pressing Preview again only adds one new
        ' pair.
        If bTempGraphics Then
            ReDraw(0)
        End If

        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            bFound = False
            If Not FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bFound, lPointNdx, dEast1, dNorth1, dElev) Then
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                Exit Sub
            End If
            dEast1 = Val(UsrctlRefPointXY1.txtEasting.Text)
            dNorth1 = Val(UsrctlRefPointXY1.txtNorthing.Text)
            dElev = 0
        End If

        If UsrctlRefPointXY2.rdoEnterPoint.Checked Then
            bFound = False
            If Not FindPoint(UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text, bFound, lPointNdx, dEast2, dNorth2, dElev2) Then
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY2.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY2.txtEasting.Text) <= 0 Then
                Exit Sub
            End If
            dEast2 = Val(UsrctlRefPointXY2.txtEasting.Text)
            dNorth2 = Val(UsrctlRefPointXY2.txtNorthing.Text)
            dElev2 = 0
        End If

        Dim dDist1 As Double = Val(txtDistance1.Text)
        Dim dDist2 As Double = Val(txtDistance2.Text)

        ' Views are numbered from 1 to MaxDrawWin, and slots that are Nothing are skipped. Each
        ' view gets both circles, centred on the reference points with the distances as radii, and
        ' is then painted.
        For i As Integer = 1 To View.MaxDrawWin
            If View.Item(i) IsNot Nothing Then
                View.Item(i).CWBCircle(dEast1, dNorth1, 0, dDist1,
                                           System.Drawing.Color.Aqua, 0, 1,
                                           "", 0, False)
                View.Item(i).CWBCircle(dEast2, dNorth2, 0, dDist2,
                       System.Drawing.Color.Aqua, 0, 1,
                       "", 0, False)

                View.Item(i).CWBPaint()

            End If
        Next

        bTempGraphics = True

    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Dim n As Integer
        Dim tSelectedElement As SelectedElement
        Dim lIndex As Integer

        'catch windows messages and handle them.
        Select Case m.Msg
            ' Message 1025 carries selected point names. Each name goes to the first reference if
            ' its Enter Active box is checked, otherwise to the second. With several names, the
            ' last one in the loop stays in the box.
            Case 1025
                tSelectedElement = SelectedElementOf(m)
                With tSelectedElement
                    'both types of points point to names and are processed the same.
                    For n = 0 To .Count - 1
                        lIndex = FindPointIndex(.Name(n))
                        If UsrctlRefPointXY1.chkEnterActive.Checked Then
                            UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = .Name(n)
                        ElseIf UsrctlRefPointXY2.chkEnterActive.Checked Then
                            UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = .Name(n)
                        End If
                    Next
                End With
            ' Message 1026 carries digitized points; Y goes to northing and X to easting. Text is
            ' formatted with four decimals and the invariant culture, so the later Val calls read
            ' it back correctly.
            Case 1026
                tSelectedElement = SelectedElementOf(m)
                With tSelectedElement
                    'digitizer only sends x,y 
                    For n = 0 To .Count - 1
                        If UsrctlRefPointXY1.chkDigitizeActive.Checked Then
                            UsrctlRefPointXY1.txtNorthing.Text = Val(.Y1(n)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                            UsrctlRefPointXY1.txtEasting.Text = Val(.X1(n)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        ElseIf UsrctlRefPointXY2.chkDigitizeActive.Checked Then
                            UsrctlRefPointXY2.txtNorthing.Text = Val(.Y1(n)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                            UsrctlRefPointXY2.txtEasting.Text = Val(.X1(n)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        End If
                    Next
                End With
        End Select

        ' Every message, handled or not, is passed on to the base form so normal window handling
        ' still takes place.
        MyBase.WndProc(m)

    End Sub


    ''' <summary>
    ''' Empty text is allowed, and non-numeric text is cleared with focus kept in the box. The same
    ''' rule is used for txtElevation and txtDistance2 below.
    ''' </summary>
    Private Sub txtDistance1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDistance1.Leave

        If Len(txtDistance1.Text) <= 0 Then Exit Sub
        If Not IsNumeric(txtDistance1.Text) Then
            MsgBox("Please enter a numeric value")
            txtDistance1.Text = ""
            txtDistance1.Focus()
        End If

    End Sub

    Private Sub txtElevation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.Leave

        If Len(txtElevation.Text) <= 0 Then Exit Sub
        If Not IsNumeric(txtElevation.Text) Then
            MsgBox("Please enter a numeric value")
            txtElevation.Text = ""
            txtElevation.Focus()
        End If

    End Sub


    Private Sub txtDistance2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDistance2.Leave

        If Len(txtDistance2.Text) <= 0 Then Exit Sub
        If Not IsNumeric(txtDistance2.Text) Then
            MsgBox("Please enter a numeric value")
            txtDistance2.Text = ""
            txtDistance2.Focus()
        End If

    End Sub

End Class
