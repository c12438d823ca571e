' Collects two reference points, each either an existing point ID or a typed northing and easting,
' plus a direction through each, and passes them to ptint2ptangdis to compute where the two
' directions meet. When the solver offers two candidates, the MultSolutions dialog picks one, and
' the result is stored with AddPoint under the ID in UsrctlPointID1. Load snapshots the starting
' control values into private fields so Reset can restore them. Preview draws each direction as a
' temporary aqua line in every open View window. The bTempGraphics flag tells Close, Reset and the
' next preview that ReDraw(0) is needed to remove those lines. WndProc receives selection and
' digitize messages from the views and routes picked point names, line segments or coordinates
' into whichever input control is marked active.
Imports System.Runtime.InteropServices

Public Class PtDirTwoPts

    ''' <summary>
    ''' Tag text handed to AddPoint. The Edit Tags dialog replaces it, Apply puts the
    ''' creation-method entry in front of it and clears it once the point is stored, and Load and
    ''' Reset also clear it.
    ''' </summary>
    Private strTagValue As String
    ''' <summary>
    ''' Selected indexes of the GM code, feature code and two direction-type combos as they stood
    ''' when the form loaded; Reset writes them back.
    ''' </summary>
    Private lGMCodeNdx As Integer
    Private lFeatureNdx As Integer
    Private lDirection1Ndx As Integer
    Private lElevNdx As Integer
    Private lDirection2Ndx As Integer
    ''' <summary>
    ''' Point IDs typed in the two reference-point selectors at load time, restored by Reset.
    ''' </summary>
    Private sRefPnt1 As String
    Private sRefPnt2 As String
    ''' <summary>
    ''' Coordinate text captured at load time for each reference point: index 0 holds the northing
    ''' text and index 1 the easting text, and Reset writes them back.
    ''' </summary>
    Private s1Coord(2) As String
    Private s2Coord(2) As String
    Private sElev As String
    ''' <summary>
    ''' Preview line length as it stood on load, so Reset can restore txtPrvLineLen, while
    ''' sPrvLineLen is updated by Preview and on close.
    ''' </summary>
    Private sPrvLLen As String
    ''' <summary>
    ''' Whether each reference point was set to be taken by ID (rdoEnterPoint) rather than typed as
    ''' coordinates, as captured on load.
    ''' </summary>
    Private bEnterRefPoint1 As Boolean
    Private bEnterRefPoint2 As Boolean
    Private bTempGraphics As Boolean                    ' tell if temporary graphics are showing
    ''' <summary>
    ''' Index handed back to the calling form as the lParam of the message sent on close.
    ''' </summary>
    Private nTbNdx As Integer


#Region "View Preview Properties"
    ''' <summary>
    ''' Form that opened this one; on close it is sent message 1044 unless it is Nothing or already
    ''' disposed.
    ''' </summary>
    Private frmMyCaller As Form
    Public Property myCaller() As Form
        Get
            Return (frmMyCaller)
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property
    ''' <summary>
    ''' Set by the opener before the form is shown; its value travels back unchanged in the close
    ''' message.
    ''' </summary>
    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Cleanup on close runs in a fixed order: remove preview lines, keep the preview length in
    ''' sPrvLineLen so the next Load shows it, notify the caller, then turn off digitize and select
    ''' in the views and clear their status bar.
    ''' </summary>
    Private Sub PtDirTwoPts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If bTempGraphics Then ReDraw(0)                 ' regenerate draw without temporary graphics
        ' An empty preview length box leaves sPrvLineLen as it was rather than blanking it.
        If txtPrvLineLen.Text.Length > 0 Then sPrvLineLen = txtPrvLineLen.Text
        Cursor.Current = Cursors.Default
        If Not frmMyCaller Is Nothing Then
            ' The caller's handle is only read when the form still exists, because reading Handle
            ' on a disposed form throws.
            If Not frmMyCaller.IsDisposed Then SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
        End If
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    ''' <summary>
    ''' Captures the starting value of every input that Reset restores. These snapshot fields are
    ''' written only here, so Reset always returns to the state at load, not to the last applied
    ''' values.
    ''' </summary>
    Private Sub PtDirTwoPts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UsrctlRefPointXY1.gbReferencePt.Text = "First Reference Point"                      ' set label for first reference point
        UsrctlRefPointXY2.gbReferencePt.Text = "Second Reference Point"                     ' set label for second reference point
        UsrctlDirection1.gbDirection.Text = "First Direction"                       ' set label for first direction
        UsrctlDirection2.gbDirection.Text = "Second Direction"                      ' set label for second direction
        ' Preview and FormClosed write sPrvLineLen; here it defaults to "2000" when still empty,
        ' and its value fills the preview length box.
        If sPrvLineLen = vbNullString Then
            sPrvLineLen = "2000"
        End If
        txtPrvLineLen.Text = sPrvLineLen
        sPrvLLen = sPrvLineLen
        lGMCodeNdx = UsrctlGMCode1.cboGMCode.SelectedIndex
        lFeatureNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lDirection1Ndx = UsrctlDirection1.cboDirectionType.SelectedIndex
        lDirection2Ndx = UsrctlDirection2.cboDirectionType.SelectedIndex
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
        bTempGraphics = False                       ' no temporary graphics yet
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the values captured in Load, clears any edited tag text and removes preview lines;
    ''' the new point ID in UsrctlPointID1 is left as it is.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMCodeNdx                      ' reset gm code index
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFeatureNdx                       ' reset feature code index
        ' Setting index 3 first makes the following assignment a real change whenever the saved
        ' index differs from 3, so the ComboBox raises SelectedIndexChanged for the restored
        ' value.
        UsrctlDirection1.cboDirectionType.SelectedIndex = 3                      ' make sure the datalist is visible
        UsrctlDirection2.cboDirectionType.SelectedIndex = 3                      ' make sure the datalist is visible
        UsrctlDirection1.cboDirectionType.SelectedIndex = lDirection1Ndx                        ' reset direction type index
        UsrctlDirection2.cboDirectionType.SelectedIndex = lDirection2Ndx                        ' reset direction type index
        UsrctlRefPointXY1.rdoEnterPoint.Checked = bEnterRefPoint1                    ' reset coordinate option
        UsrctlRefPointXY2.rdoEnterPoint.Checked = bEnterRefPoint2                    ' reset coordinate option
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sRefPnt1                          ' reset point identifier
        UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = sRefPnt2                          ' reset point identifier
        UsrctlRefPointXY1.txtNorthing.Text = s1Coord(0)                         ' reset northing value
        UsrctlRefPointXY1.txtEasting.Text = s1Coord(1)                         ' reset easting value
        UsrctlRefPointXY2.txtNorthing.Text = s2Coord(0)                         ' reset northing value
        UsrctlRefPointXY2.txtEasting.Text = s2Coord(1)                         ' reset easting value
        txtElevation.Text = sElev
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()                                   ' give focus to point identifier
        txtPrvLineLen.Text = sPrvLLen
        strTagValue = ""
        ' The flag is cleared before ReDraw so the form no longer counts preview lines as present
        ' once the views are regenerated.
        If bTempGraphics Then
            bTempGraphics = False
            ReDraw(0)                         ' regenerate draw without temp graphics
        End If
    End Sub

    ''' <summary>
    ''' Validates the IDs and reference points, converts both directions to the text form the solver
    ''' takes, and calls ptint2ptangdis. On success it stores the chosen point and advances the
    ''' point number. A failed check shows a message and returns without adding a point.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim chID As String
        Dim chPntID1 As String
        Dim xRef1 As Double
        Dim yRef1 As Double
        Dim xRef2 As Double
        Dim yRef2 As Double
        Dim dz1 As Double
        Dim dz2 As Double
        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double
        Dim z1 As Double
        Dim z2 As Double
        Dim xOld As Double
        Dim yOld As Double
        Dim zOld As Double
        Dim b1 As Boolean
        Dim lLenAngle1 As Integer
        Dim lLenAngle2 As Integer
        Dim lLenAngArr As Integer
        Dim lLenFeature As Integer
        Dim lLenMsg As Integer
        Dim lReturn As Integer
        Dim sAngle1 As String
        Dim sAngle2 As String
        Dim sFeature As String
        Dim sMsg As String
        Dim lPntNum As Integer
        Dim dAngle As Double
        Dim sAngArr(3) As Double
        Dim sDirection As String
        Dim sCWBDirection As String
        Dim sDistance As Double
        Dim dAzimuth As Double
        Dim lPtIndex As Integer
        Dim nNextPtNum As Integer
        Dim sPrefix As String

        ' An ID already in use prompts the user. OK leaves the typed ID in place. Cancel splits
        ' the ID into prefix and number and writes the next free number for that prefix into
        ' txtNumeric. Either answer continues to the calculation.
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, lPtIndex, xOld, yOld, zOld) = True Then                            ' check if point is defined
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  " & _
               "OK to Overwrite, Cancel for Next Available.", _
               MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sPrefix = ""
                Call GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, lPntNum)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, lPntNum)
            End If
        End If
        ' With rdoEnterPoint checked, the reference point must be an existing ID and FindPoint
        ' supplies its easting, northing and elevation. Otherwise both typed coordinates are
        ' required and the elevation is taken as 0.0.
        If UsrctlRefPointXY1.rdoEnterPoint.Checked = True Then                              ' let know if reference point specified or entered
            b1 = False
            If FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, b1, lPtIndex, xRef1, yRef1, dz1) = False Then
                MsgBox("The First Reference Point ID does not exist.")                     ' check if point is defined
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the First Reference Point have not been set.")
                Exit Sub
            End If
            ' Val reads the leading number and stops at the first character it cannot parse, so
            ' "1250.5ft" gives 1250.5 and "abc" gives 0.
            xRef1 = Val(UsrctlRefPointXY1.txtEasting.Text)                                      ' get easting for the first reference point
            yRef1 = Val(UsrctlRefPointXY1.txtNorthing.Text)                                     ' get northing for the first reference point
            dz1 = 0.0                                                          ' set z to 0.0
        End If
        ' The second reference point follows the same two paths as the first, with its own
        ' messages.
        If UsrctlRefPointXY2.rdoEnterPoint.Checked = True Then                              ' let know if reference point specified or entered
            b1 = False
            If FindPoint(UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text, b1, lPtIndex, xRef2, yRef2, dz2) = False Then
                MsgBox("The Second Reference Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY2.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY2.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Second Reference Point have not been set.")
                Exit Sub
            End If
            xRef2 = Val(UsrctlRefPointXY2.txtEasting.Text)                                      ' get easting for the second reference point
            yRef2 = Val(UsrctlRefPointXY2.txtNorthing.Text)                                     ' get northing for the second reference point
            dz2 = 0.0                                                          ' set z to 0.0
        End If
        ' Val of the whole ID takes its leading digits, so "105" gives 105 while "A105" gives 0;
        ' any result of zero or less is replaced by 44 before it reaches the solver.
        lPntNum = Val(UsrctlPointID1.txtPointID.Text)                                       ' get point number
        If lPntNum <= 0 Then lPntNum = 44                  ' point number must be positive
        sAngle1 = UsrctlDirection1.txtDirection.Text
        ' Direction type index 1 sends the typed text through ConvertAzimuth first. The first call
        ' uses mode 1, and if n does not come back as 2, a second call in mode 2 runs with the
        ' strings cleared. Whatever ends up in sCWBDirection replaces the direction text; other
        ' direction types are passed on as typed.
        If UsrctlDirection1.cboDirectionType.SelectedIndex = 1 Then
            sCWBDirection = sAngle1
            n = 1
            chPntID1 = ""
            chID = ""
            dAngle = 0.0
            Call ConvertAzimuth(n, dAngle, sCWBDirection, chPntID1, sAngArr, chID)
            If n <> 2 Then
                n = 2
                chPntID1 = ""
                chID = ""
                sCWBDirection = ""
                Call ConvertAzimuth(n, dAngle, sCWBDirection, chPntID1, sAngArr, chID)
            End If
            sAngle1 = sCWBDirection                     ' direction
        End If
        ' The solver receives each direction string together with a length, and that length is
        ' measured after EliminateSpaces with the LeadTrailing option.
        chID = "LeadTrailing"
        sDirection = EliminateSpaces(sAngle1, chID)
        lLenAngle1 = Len(sDirection)
        ' The second direction goes through the same conversion and length step as the first.
        sAngle2 = UsrctlDirection2.txtDirection.Text
        If UsrctlDirection2.cboDirectionType.SelectedIndex = 1 Then
            sCWBDirection = sAngle2
            n = 1
            chPntID1 = ""
            chID = ""
            dAngle = 0.0
            Call ConvertAzimuth(n, dAngle, sCWBDirection, chPntID1, sAngArr, chID)
            If n <> 2 Then
                n = 2
                chPntID1 = ""
                chID = ""
                sCWBDirection = ""
                Call ConvertAzimuth(n, dAngle, sCWBDirection, chPntID1, sAngArr, chID)
            End If
            sAngle2 = sCWBDirection                     ' direction
        End If
        chID = "LeadTrailing"
        sDirection = EliminateSpaces(sAngle2, chID)
        lLenAngle2 = Len(sDirection)
        sFeature = ""
        ' Index 0 means no feature code. Otherwise the code is the item text before its first
        ' space, so an item "CURB Back of curb" yields "CURB".
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sFeature = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)          ' get feature code
            sFeature = Mid(sFeature, 1, InStr(1, sFeature, " ") - 1)
        End If
        sDistance = 0.0
        dAzimuth = 0.0
        ' sMsg and its length are passed to the solver together, and the same variable is shown as
        ' the error text when the result is negative.
        sMsg = "Calling ptint2ptsangle                  42"
        lLenMsg = Len(sMsg)                       ' length of sMsg
        lLenFeature = Len(sFeature)                    ' length of sFeature
        ' x1 through z2 start at 0.0 and receive the candidate points. A negative result is an
        ' error, 0 or 1 uses only x1, y1, z1, and anything above 1 also offers the second
        ' candidate in x2, y2, z2.
        lLenAngArr = ptint2ptangdis(x1, y1, z1, x2, y2, z2, xRef1, yRef1, sDistance, xRef2, yRef2, dAzimuth, lLenAngle1, lLenAngle2, lPntNum, lLenFeature, lLenMsg, sAngle1, sAngle2, sFeature, sMsg)                            ' get point at direction from 2 points
        If lLenAngArr >= 0 Then                         ' check if no error
            ' The stored elevation comes from txtElevation, not from the solver. An empty box
            ' stores -99999.0, and both candidates get the same value.
            If txtElevation.Text.Length <= 0 Then
                z1 = -99999.0 : z2 = -99999.0               ' nothing in textbox
            Else
                z1 = Val(txtElevation.Text)
                z2 = Val(txtElevation.Text)
            End If
            ' The Format and CDbl round trip keeps four decimals, for example 1234.567891 becomes
            ' 1234.5679.
            x1 = CDbl(Format(x1, "0.0000"))
            y1 = CDbl(Format(y1, "0.0000"))
            x2 = CDbl(Format(x2, "0.0000"))
            y2 = CDbl(Format(y2, "0.0000"))
            ' With two candidates, both are shown in MultSolutions and its lSolution result
            ' decides: 0 abandons the point, 2 copies the second candidate into x1, y1, z1, and
            ' any other value keeps the first.
            If lLenAngArr > 1 Then
                MultSolutions.lblNorth1.Text = Format(y1, "########.0000")
                MultSolutions.lblEast1.Text = Format(x1, "########.0000")
                MultSolutions.lblElev1.Text = Format(z1, "########.0000")
                MultSolutions.lblNorth2.Text = Format(y2, "########.0000")
                MultSolutions.lblEast2.Text = Format(x2, "########.0000")
                MultSolutions.lblElev2.Text = Format(z2, "########.0000")
                MultSolutions.ShowDialog()              ' display multiple solutions
                If lSolution = 0 Then Exit Sub                          ' no solution selected
                If lSolution = 2 Then
                    x1 = x2
                    y1 = y2
                    z1 = z2
                End If
            End If
            ' The creation-method entry goes in front of any tags entered through Edit Tags, with
            ' "~" separating it from them.
            strTagValue = "CM:COGO GENERATED POINT - POINT AT DIRECTIONS FROM TWO POINTS~" & strTagValue           ' add point creation method to tag
            lReturn = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, x1, y1, z1, _
                               sFeature, True, strTagValue)          ' add point to the database
            ' After storing, the number box moves to the next free number for the current prefix,
            ' so repeated Apply clicks produce new IDs. The tag text is cleared so it does not
            ' carry into the next point.
            nNextPtNum = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format(nNextPtNum, "")                                                                        ' show next available number
            strTagValue = ""
            bTempGraphics = False                   ' no temporary graphics
        Else
            MsgBox(sMsg)                                                           ' show error message
        End If
    End Sub

    ''' <summary>
    ''' Opens the tag editor on the current tag text for the trimmed point ID. Only an OK result
    ''' replaces strTagValue, and the dialog is disposed either way. DialogResult.OK and vbOK share
    ''' the value 1, so the comparison holds.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim frmTD As frmEditTags
        Dim lRet As Integer

        frmTD = New frmEditTags

        frmTD.TagType = "Point"
        frmTD.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        frmTD.TagIndex = 0
        frmTD.TagValue = strTagValue
        lRet = frmTD.ShowDialog()
        If lRet = vbOK Then
            strTagValue = frmTD.TagValue
        End If
        frmTD.Dispose()
    End Sub

#Region "View PreviewPath Commands"

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Call DisplayPreview()
    End Sub

    ''' <summary>
    ''' Draws each direction as a temporary line centred on its reference point in every open View
    ''' window. It then sets bTempGraphics so the next ReDraw(0) from Preview, Reset or close
    ''' removes the lines.
    ''' </summary>
    Private Sub DisplayPreview()
        Dim sAngArr(3) As Double
        Dim sRevLineStr As String
        Dim sRetMes As String
        Dim sDirection As String
        Dim rdStaX(2) As Double
        Dim rdEndX(2) As Double
        Dim rdStaY(2) As Double
        Dim rdEndY(2) As Double
        Dim rdStaZ(2) As Double
        Dim rdEndZ(2) As Double
        Dim dAzimut1 As Double
        Dim dAzimut2 As Double
        Dim dDist As Double
        Dim dXref1 As Double
        Dim dYref1 As Double
        Dim dZref1 As Double
        Dim dXref2 As Double
        Dim dYref2 As Double
        Dim dZref2 As Double
        Dim lIndex As Integer
        Dim lCtr As Integer

        ' Earlier preview lines are removed first, so repeated previews do not pile up on screen.
        If bTempGraphics Then ReDraw(0)            ' regenerate draw without temp graphics, recompute view ranges
        dXref1 = dYref1 = dZref1 = 0.0
        If UsrctlRefPointXY1.rdoEnterPoint.Checked = True Then                              ' check if reference point specified
            If FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, False, lIndex, dXref1, dYref1, dZref1) = False Then
                dXref1 = dYref1 = dZref1 = 0.0                                        ' point not defined
            End If
        Else
            ' Either box being filled is enough to read both. Val of an empty box is 0, so a
            ' half-filled pair leaves one coordinate at zero and no line is drawn for that point.
            If Len(UsrctlRefPointXY1.txtNorthing.Text) > 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) > 0 Then
                dXref1 = Val(UsrctlRefPointXY1.txtEasting.Text)                                      ' get easting for the first reference point
                dYref1 = Val(UsrctlRefPointXY1.txtNorthing.Text)                                     ' get northing for the first reference point
            End If
        End If
        dXref2 = dYref2 = dZref2 = 0.0
        If UsrctlRefPointXY2.rdoEnterPoint.Checked = True Then                              ' check if reference point specified
            If FindPoint(UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text, False, lIndex, dXref2, dYref2, dZref2) = False Then
                dXref2 = dYref2 = dZref2 = 0.0                                           ' point not defined
            End If
        Else
            If Len(UsrctlRefPointXY2.txtNorthing.Text) > 0 Or Len(UsrctlRefPointXY2.txtEasting.Text) > 0 Then
                dXref2 = Val(UsrctlRefPointXY2.txtEasting.Text)                                      ' get easting for the second reference point
                dYref2 = Val(UsrctlRefPointXY2.txtNorthing.Text)                                     ' get northing for the second reference point
                dZref2 = 0.0
            End If
        End If
        ' Both directions go through ConvertAzimuth in mode 1 whatever the direction type, and
        ' dAzimut1 and dAzimut2 are then used as the angles given to Math.Cos and Math.Sin, which
        ' take radians.
        sDirection = UsrctlDirection1.txtDirection.Text
        n = 1
        sRetMes = ""
        sRevLineStr = ""
        dAzimut1 = 0.0
        Call ConvertAzimuth(n, dAzimut1, sDirection, sRetMes, sAngArr, sRevLineStr)
        sDirection = UsrctlDirection2.txtDirection.Text
        n = 1
        sRetMes = ""
        sRevLineStr = ""
        dAzimut2 = 0.0
        Call ConvertAzimuth(n, dAzimut2, sDirection, sRetMes, sAngArr, sRevLineStr)
        ' The typed value is the full line length, so half of it goes each side of the reference
        ' point: 2000 gives 1000 on each side. With the box empty, the half-length is 2000.0.
        dDist = 2000.0
        If txtPrvLineLen.Text.Length > 0 Then
            dDist = Val(txtPrvLineLen.Text) / 2.0
            sPrvLineLen = txtPrvLineLen.Text
        End If
        rdStaX(0) = rdStaY(0) = rdStaZ(0) = rdStaX(1) = rdStaY(1) = rdStaZ(1) = 0.0
        rdEndX(0) = rdEndY(0) = rdEndZ(0) = rdEndX(1) = rdEndY(1) = rdEndZ(1) = 0.0
        ' Start and end lie dDist either side of the reference point along the direction. For a
        ' reference at easting 5000, northing 3000 with angle 0 and dDist 1000, the line runs from
        ' (4000, 3000) to (6000, 3000). A zero easting or northing marks the point as unset, and
        ' that point gets no line.
        If dXref1 <> 0.0 And dYref1 <> 0.0 Then                   ' check for valid point
            rdStaX(0) = -1.0 * (dDist) * (Math.Cos(dAzimut1)) + dXref1             ' compute easting of start of direction line
            rdStaY(0) = -1.0 * (dDist) * (Math.Sin(dAzimut1)) + dYref1             ' compute northing of start of direction line
            rdEndX(0) = (dDist) * (Math.Cos(dAzimut1)) + dXref1             ' compute easting of end of direction line
            rdEndY(0) = (dDist) * (Math.Sin(dAzimut1)) + dYref1             ' compute northing of end of direction line
        End If
        If dXref2 <> 0.0 And dYref2 <> 0.0 Then                   ' check for valid point
            rdStaX(1) = -1.0 * (dDist) * (Math.Cos(dAzimut2)) + dXref2             ' compute easting of start of direction line
            rdStaY(1) = -1.0 * (dDist) * (Math.Sin(dAzimut2)) + dYref2             ' compute northing of start of direction line
            rdEndX(1) = (dDist) * (Math.Cos(dAzimut2)) + dXref2             ' compute easting of end of direction line
            rdEndY(1) = (dDist) * (Math.Sin(dAzimut2)) + dYref2             ' compute northing of end of direction line
        End If
        ' Every View window from 1 to MaxDrawWin that exists gets the same lines, and each is
        ' repainted with CWBPaint after its lines are added.
        For lCtr = 1 To View.MaxDrawWin
            If Not My.Forms.View(lCtr) Is Nothing Then
                If rdStaX(0) <> 0.0 And rdStaY(0) <> 0.0 Then                   ' check for valid point
                    My.Forms.View(lCtr).CWBLine(rdStaX(0), rdStaY(0), rdStaZ(0), rdEndX(0), rdEndY(0), rdEndZ(0), Color.Aqua, 0L, 1L, "", "", 0L, False)
                End If
                If rdStaX(1) <> 0.0 And rdStaY(1) <> 0.0 Then                   ' check for valid point
                    My.Forms.View(lCtr).CWBLine(rdStaX(1), rdStaY(1), rdStaZ(1), rdEndX(1), rdEndY(1), rdEndZ(1), Color.Aqua, 0L, 1L, "", "", 0L, False)
                End If
                My.Forms.View(lCtr).CWBPaint()
            End If
        Next lCtr
        bTempGraphics = True                        ' set flag indicating there are temporary graphics
    End Sub

    ''' <summary>
    ''' Handles two custom messages from the view windows. Every message, these included, is still
    ''' passed on to MyBase.WndProc at the end.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Dim bRet1 As Boolean
        Dim bRet2 As Boolean
        Dim bRet3 As Boolean
        Dim dAzimut As Double
        Dim dDist As Double
        Dim sDistance As Double
        Dim sAngArr(3) As Double
        Dim dXref1 As Double
        Dim dYref1 As Double
        Dim dXref2 As Double
        Dim dYref2 As Double
        Dim lIndex As Integer
        Dim lCtr As Integer
        Dim sMsg As String
        Dim sSelectedID As String
        Dim sCWBDirection As String
        Dim chID As String
        Dim chPntID1 As String
        Dim S As SelectedElement
        Dim S2 As SelectedElement

        ' Windows message constants (WM_USER + 1 and WM_USER + 2)
        Const WIN_UPDATE_SELECTION As Int32 = 1025
        Const WIN_UPDATE_DIGITIZE As Int32 = 1026

        If m.Msg = WIN_UPDATE_SELECTION Then                ' process a select update message
            ' lParam carries a SelectedElement, which SelectedElementOf reads back.
            S2 = CType(SelectedElementOf(m), SelectedElement)
            ' Each selected element goes to the first active target in a fixed order: reference
            ' point 1's chkEnterActive, then reference point 2's, then direction 1's
            ' lblEnterActive state, then direction 2's. With several elements, a reference point
            ' ends up holding the last name, while a direction in state "1" can take its first
            ' point from one element and its second from the next.
            For lCtr = 0 To S2.Count - 1                         ' loop over the selected elements
                lIndex = FindPointIndex(S2.Name(lCtr))                                           ' find the index  for the point
                If UsrctlRefPointXY1.chkEnterActive.Checked = True Then
                    UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = S2.Name(lCtr)                       ' selected ID will go into reference point 1
                ElseIf UsrctlRefPointXY2.chkEnterActive.Checked = True Then
                    UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = S2.Name(lCtr)                       ' selected ID will go into reference point 2
                Else
                    ' lblEnterActive holds a small state. "1" waits for the first point of a
                    ' two-point bearing, "2" for the second, and "3" for a line segment; empty
                    ' means the direction is not taking picks.
                    If Len(UsrctlDirection1.lblEnterActive.Text) > 0 Then
                        UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = S2.Name(lCtr)
                        If UsrctlDirection1.lblEnterActive.Text = "1" Then                                              ' selecting first reference point
                            UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = S2.Name(lCtr)                       ' selected ID will go into reference point 1
                            If UsrctlDirection1.lblEnterActive.Text = "1" Then                                              ' selecting first reference point
                                bRet1 = False
                                ' The first point is only checked for existence here. Its name is
                                ' kept in lbl1stPt and looked up again once the second point
                                ' arrives.
                                bRet2 = FindPoint(S2.Name(lCtr), bRet1, lIndex, dXref1, dYref1, dDist)
                                If bRet2 = False Then
                                    MsgBox("First Reference Point (" & S2.Name(lCtr) & ") is not defined")
                                Else
                                    UsrctlDirection1.lblEnterActive.Text = "2"                   ' selecting second reference point
                                    UsrctlDirection1.lbl1stPt.Text = S2.Name(lCtr)                           ' set first point label
                                    UsrctlDirection1.UsrctlSelectPointID1.lblSelectPoint.Text = "Enter/Select 2nd Point"              ' change select point label
                                    UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = ""                                      ' clear out text box
                                End If
                            End If
                        ElseIf UsrctlDirection1.lblEnterActive.Text = "2" Then                                         ' selecting second reference point
                            UsrctlDirection1.lbl2ndPt.Text = S2.Name(lCtr)                               ' set second point label
                            bRet1 = False                                ' find first point
                            ' Both points are looked up again by the names held in the labels, and
                            ' the bearing from the first to the second becomes the direction text.
                            bRet2 = FindPoint(UsrctlDirection1.lbl1stPt.Text, bRet1, lIndex, dXref1, dYref1, dDist)
                            bRet3 = FindPoint(UsrctlDirection1.lbl2ndPt.Text, bRet1, lIndex, dXref2, dYref2, dDist)
                            If bRet2 = True And bRet3 = True Then
                                n = 1
                                ' ComputeBearingAndDistance runs in mode 1 on the two positions.
                                ' ConvertAzimuth in mode 2 then fills sCWBDirection, sAngArr and
                                ' chID, which are joined into degrees, minutes and seconds text.
                                Call ComputeBearingAndDistance(n, dXref1, dYref1, dXref2, dYref2, dAzimut, sDistance)
                                n = 2
                                sCWBDirection = ""
                                chID = ""
                                chPntID1 = ""
                                Call ConvertAzimuth(n, sDistance, chPntID1, sCWBDirection, sAngArr, chID)
                                sMsg = "Bearing of 2 Points"
                                ' sAngArr holds degrees, minutes and seconds formatted with "##0",
                                ' "00" and "00.00", so 45, 7 and 3.5 give 45°07'03.50" between the
                                ' prefix in sCWBDirection and the suffix in chID.
                                sSelectedID = sCWBDirection & Format(sAngArr(0), "##0") & "°" & Format(sAngArr(1), "00") & _
                                              "'" & Format(sAngArr(2), "00.00") & """" & chID                  ' create angle string
                                UsrctlDirection1.UsrctlSelectPointID1.lblSelectPoint.Text = sMsg
                                UsrctlDirection1.txtDirection.Text = sSelectedID
                                ' The computed text is shown and brought in front of the point
                                ' selector. Clearing the state and point labels ends the pick, so
                                ' later selections are no longer taken by this direction.
                                UsrctlDirection1.txtDirection.Visible = True
                                UsrctlDirection1.txtDirection.BringToFront()
                                UsrctlDirection1.lblEnterActive.Text = ""
                                UsrctlDirection1.lbl1stPt.Text = ""
                                UsrctlDirection1.lbl2ndPt.Text = ""
                                UsrctlDirection1.cboDirectionType.Focus()
                                UsrctlDirection1.lblDirectionType.Focus()                                                           ' set focus for keypad use
                            ElseIf bRet3 = False Then
                                MsgBox("Second Reference Point (" & UsrctlDirection1.lbl2ndPt.Text & ") is not defined")
                            Else
                                UsrctlDirection1.lblEnterActive.Text = ""
                                UsrctlDirection1.lbl1stPt.Text = ""
                                UsrctlDirection1.lbl2ndPt.Text = ""
                            End If
                        ElseIf UsrctlDirection1.lblEnterActive.Text = "3" Then                                         ' selecting line segment
                            ' In line-segment mode the element's own end coordinates are used
                            ' directly, with no point lookup, and the bearing runs from the X1, Y1
                            ' end to the X2, Y2 end.
                            dXref1 = S2.X1(lCtr)
                            dYref1 = S2.Y1(lCtr)
                            dXref2 = S2.X2(lCtr)
                            dYref2 = S2.Y2(lCtr)
                            n = 1
                            Call ComputeBearingAndDistance(n, dXref1, dYref1, dXref2, dYref2, dAzimut, sDistance)
                            n = 2
                            sCWBDirection = ""
                            chID = ""
                            chPntID1 = ""
                            Call ConvertAzimuth(n, sDistance, chPntID1, sCWBDirection, sAngArr, chID)
                            sMsg = "Line Seg Bearing:"
                            sSelectedID = sCWBDirection & Format(sAngArr(0), "##0") & "°" & Format(sAngArr(1), "00") & _
                                          "'" & Format(sAngArr(2), "00.00") & """" & chID                  ' create angle string
                            UsrctlDirection1.UsrctlSelectLineID1.lblSelectLine.Text = sMsg
                            UsrctlDirection1.txtDirection.Text = sSelectedID
                            UsrctlDirection1.txtDirection.Visible = True
                            UsrctlDirection1.txtDirection.BringToFront()
                            UsrctlDirection1.lblEnterActive.Text = ""
                            UsrctlDirection1.lbl1stPt.Text = ""
                            UsrctlDirection1.lbl2ndPt.Text = ""
                            UsrctlDirection1.cboDirectionType.Focus()
                            UsrctlDirection1.lblDirectionType.Focus()                                                           ' set focus for keypad use
                            UsrctlDirection1.UsrctlSelectPointID1.SendToBack()
                        End If
                    ElseIf Len(UsrctlDirection2.lblEnterActive.Text) > 0 Then
                        ' Direction 2 follows the same state steps as direction 1, except that
                        ' state "1" does not first copy the name into its point ID box.
                        If UsrctlDirection2.lblEnterActive.Text = "1" Then                                              ' selecting first reference point
                            bRet1 = False
                            bRet2 = FindPoint(S2.Name(lCtr), bRet1, lIndex, dXref1, dYref1, dDist)
                            If bRet2 = False Then
                                MsgBox("First Reference Point (" & S2.Name(lCtr) & ") is not defined")
                            Else
                                UsrctlDirection2.lblEnterActive.Text = "2"                   ' selecting second reference point
                                UsrctlDirection2.lbl1stPt.Text = S2.Name(lCtr)                           ' set first point label
                                UsrctlDirection2.UsrctlSelectPointID1.lblSelectPoint.Text = "Enter/Select 2nd Point"              ' change select point label
                                UsrctlDirection2.UsrctlSelectPointID1.txtPointID.Text = ""                                      ' clear out text box
                            End If
                        ElseIf UsrctlDirection2.lblEnterActive.Text = "2" Then                                         ' selecting second reference point
                            UsrctlDirection2.lbl2ndPt.Text = S2.Name(lCtr)                               ' set second point label
                            bRet1 = False                                ' find first point
                            bRet2 = FindPoint(UsrctlDirection2.lbl1stPt.Text, bRet1, lIndex, dXref1, dYref1, dDist)
                            bRet3 = FindPoint(UsrctlDirection2.lbl2ndPt.Text, bRet1, lIndex, dXref2, dYref2, dDist)
                            If bRet2 = True And bRet3 = True Then
                                n = 1
                                Call ComputeBearingAndDistance(n, dXref1, dYref1, dXref2, dYref2, dAzimut, sDistance)
                                n = 2
                                sCWBDirection = ""
                                chID = ""
                                chPntID1 = ""
                                Call ConvertAzimuth(n, sDistance, chPntID1, sCWBDirection, sAngArr, chID)
                                sMsg = "Bearing of 2 Points"
                                sSelectedID = sCWBDirection & Format(sAngArr(0), "##0") & "°" & Format(sAngArr(1), "00") & _
                                              "'" & Format(sAngArr(2), "00.00") & """" & chID                  ' create angle string
                                UsrctlDirection2.UsrctlSelectPointID1.lblSelectPoint.Text = sMsg
                                UsrctlDirection2.txtDirection.Text = sSelectedID
                                UsrctlDirection2.txtDirection.Visible = True
                                UsrctlDirection2.txtDirection.BringToFront()
                                UsrctlDirection2.lblEnterActive.Text = ""
                                UsrctlDirection2.lbl1stPt.Text = ""
                                UsrctlDirection2.lbl2ndPt.Text = ""
                                UsrctlDirection2.cboDirectionType.Focus()
                                UsrctlDirection2.lblDirectionType.Focus()                                                           ' set focus for keypad use
                            ElseIf bRet3 = False Then
                                MsgBox("Second Reference Point (" & UsrctlDirection2.lbl2ndPt.Text & ") is not defined")
                            Else
                                UsrctlDirection2.lblEnterActive.Text = ""
                                UsrctlDirection2.lbl1stPt.Text = ""
                                UsrctlDirection2.lbl2ndPt.Text = ""
                            End If
                        ElseIf UsrctlDirection2.lblEnterActive.Text = "3" Then                                         ' selecting line segment
                            dXref1 = S2.X1(lCtr)
                            dYref1 = S2.Y1(lCtr)
                            dXref2 = S2.X2(lCtr)
                            dYref2 = S2.Y2(lCtr)
                            n = 1
                            Call ComputeBearingAndDistance(n, dXref1, dYref1, dXref2, dYref2, dAzimut, sDistance)
                            n = 2
                            sCWBDirection = ""
                            chID = ""
                            chPntID1 = ""
                            Call ConvertAzimuth(n, sDistance, chPntID1, sCWBDirection, sAngArr, chID)
                            sMsg = "Line Seg Bearing:"
                            sSelectedID = sCWBDirection & Format(sAngArr(0), "##0") & "°" & Format(sAngArr(1), "00") & _
                                          "'" & Format(sAngArr(2), "00.00") & """" & chID                  ' create angle string
                            UsrctlDirection2.UsrctlSelectLineID1.lblSelectLine.Text = sMsg
                            UsrctlDirection2.txtDirection.Text = sSelectedID
                            UsrctlDirection2.txtDirection.Visible = True
                            UsrctlDirection2.txtDirection.BringToFront()
                            UsrctlDirection2.lblEnterActive.Text = ""
                            UsrctlDirection2.lbl1stPt.Text = ""
                            UsrctlDirection2.lbl2ndPt.Text = ""
                            UsrctlDirection2.cboDirectionType.Focus()
                            UsrctlDirection2.lblDirectionType.Focus()                                                           ' set focus for keypad use
                            UsrctlDirection2.UsrctlSelectPointID1.SendToBack()
                        End If
                    End If
                End If
            Next lCtr
        ElseIf m.Msg = WIN_UPDATE_DIGITIZE Then
            ' Digitize messages carry picked positions. Y1 goes to the northing box and X1 to the
            ' easting box of whichever reference point has chkDigitizeActive checked, point 1
            ' first. Values are written with four decimals in the invariant culture, so 1234.5
            ' becomes "1234.5000". With several elements, the last one is what remains.
            S = CType(SelectedElementOf(m), SelectedElement)
            For lCtr = 0 To S.Count - 1
                If UsrctlRefPointXY1.chkDigitizeActive.Checked = True Then
                    UsrctlRefPointXY1.txtNorthing.Text = Val(S.Y1(lCtr)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXY1.txtEasting.Text = Val(S.X1(lCtr)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                ElseIf UsrctlRefPointXY2.chkDigitizeActive.Checked = True Then
                    UsrctlRefPointXY2.txtNorthing.Text = Val(S.Y1(lCtr)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXY2.txtEasting.Text = Val(S.X1(lCtr)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                End If
            Next lCtr
        End If                                              ' else just ignore this message
        MyBase.WndProc(m)
    End Sub

#End Region

    ''' <summary>
    ''' An empty elevation is allowed and makes Apply store -99999.0. Any other text must pass
    ''' IsNumeric, or it is cleared and focus returns to the box for re-entry.
    ''' </summary>
    Private Sub txtElevation_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtElevation.Leave
        If Len(txtElevation.Text) <= 0 Then
            Exit Sub
        End If

        If IsNumeric(txtElevation.Text) = False Then
            MsgBox("Please enter a numeric value")
            txtElevation.Text = ""
            txtElevation.Focus()
            Exit Sub
        End If
    End Sub

End Class
