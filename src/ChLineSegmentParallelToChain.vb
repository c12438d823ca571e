' Builds a single-segment chain parallel to a picked chain segment. The offset is either a typed
' distance or one measured to a reference point. Window messages 1025 and 1026 fill in the segment
' endpoints, the reference point ID and the reference coordinates from selection and digitizing.
' btnApply writes the segment to a temporary geometry file, runs ChainParallel, reads the
' generated points back, adds them as points and joins them into a new chain, which the user then
' keeps (recorded for undo) or discards (points and segments removed, counters rolled back). Load
' snapshots the input controls so Reset can restore them, and strTagValue carries chain tags from
' Edit Tags into the next Apply.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class ChLineSegmentParallelToChain

    ''' <summary>
    ''' Chain tag text chosen through Edit Tags; Apply prepends the generated-chain tag to it, and
    ''' both Apply and Reset clear it afterwards.
    ''' </summary>
    Private strTagValue As String
    ''' <summary>
    ''' These fields hold the control values captured when the form loads, which btnReset writes
    ''' back into the same controls.
    ''' </summary>
    Private lFCPntNdx As Integer
    Private lFCChnNdx As Integer
    Private lDirectionNdx As Integer
    Private lOffNdx As Integer
    Private lElvNdx1 As Integer
    Private lEPNdx As Integer
    Private lElvNdx2 As Integer
    Private bEnterRefPoint As Boolean
    Private sDist1, sElev1, sDist2, sElev2, sRefPnt As String
    ''' <summary>
    ''' Only elements 0 and 1 are used, holding the reference Northing and Easting text.
    ''' </summary>
    Private sCoord(2) As String
    Private lElevNdx As Integer
    Private nTbNdx As Integer
    ''' <summary>
    ''' Form that opened this one; when this form closes it receives message 1044, but only if it is
    ''' set and not yet disposed.
    ''' </summary>
    Private frmMyCaller As Form

    Public Property myCaller() As Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property

    ''' <summary>
    ''' Value sent back to the caller as the last SendMessage argument when this form closes.
    ''' </summary>
    Public Property TbNdx() As Integer
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal value As Integer)
            nTbNdx = value
        End Set
    End Property
    ''' <summary>
    ''' Restores the default cursor, notifies the caller, then turns off digitizing and selection
    ''' and clears the status bar, so the view is not left in a picking mode.
    ''' </summary>
    Private Sub ChLineSegmentParallelToChain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        If (Not frmMyCaller Is Nothing) Then
            If Not frmMyCaller.IsDisposed Then
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub
    ''' <summary>
    ''' Snapshots the initial feature codes, offset settings, reference point and elevation inputs
    ''' for btnReset, and starts with an empty tag value.
    ''' </summary>
    Private Sub ChSegmentParallel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UsrctlPointID1.lblNewPointID.Text = "First Point ID:"

        lFCPntNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lFCChnNdx = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
        lOffNdx = UsrctlOffsetGrp1.cboOffsetType.SelectedIndex
        bEnterRefPoint = UsrctlOffsetGrp1.UsrctlRefPointXY1.rdoEnterPoint.Checked
        sRefPnt = UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sCoord(0) = UsrctlOffsetGrp1.UsrctlRefPointXY1.txtNorthing.Text
        sCoord(1) = UsrctlOffsetGrp1.UsrctlRefPointXY1.txtEasting.Text
        sElev1 = txtElevation1.Text
        lElvNdx1 = UsrctlElevMethod1.cboElevMethod.SelectedIndex
        sElev2 = txtElevation2.Text
        lElvNdx2 = UsrctlElevMethod2.cboElevMethod.SelectedIndex
        strTagValue = ""
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Puts back the Load snapshot and moves focus to the chain box for the next pick; the picked
    ''' segment, chain ID and point ID are left as they are.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCPntNdx
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCChnNdx
        UsrctlOffsetGrp1.cboOffsetType.SelectedIndex = lOffNdx
        UsrctlOffsetGrp1.UsrctlRefPointXY1.rdoEnterPoint.Checked = bEnterRefPoint
        UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sRefPnt
        UsrctlOffsetGrp1.UsrctlRefPointXY1.txtNorthing.Text = sCoord(0)
        UsrctlOffsetGrp1.UsrctlRefPointXY1.txtEasting.Text = sCoord(1)
        txtElevation1.Text = sElev1
        UsrctlElevMethod1.cboElevMethod.SelectedIndex = lElvNdx1
        txtElevation2.Text = sElev2
        UsrctlElevMethod2.cboElevMethod.SelectedIndex = lElvNdx2
        UsrctlSelectChainSeg1.txtRefChain.Focus()
        strTagValue = ""
    End Sub
    ''' <summary>
    ''' Validates the IDs and inputs, generates the parallel points through ChainParallel, adds them
    ''' as points and a chain, then keeps or undoes the result on the user's answer. Each validation
    ''' failure exits before any point or chain is created.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim bPointExistsFlag, bResultsFlag, bReturnStatus, bTagsToFeatureClass, bCornerFlag, bFirstPoint As Boolean
        Dim sCornerID, sPtID, sPtFC, sSelFC, sPntPrefix, sChnPrefix As String
        Dim sSelChn, sMessage, sNewPtID As String
        Dim sChainName, sPointName, sNewPoint, strPointTag, sElevMethod, sGridFlag As String
        Dim x1, x2, y1, y2, z1, z2, StartNorthing, StartEasting, StartElev, EndEasting, EndNorthing, EndElev, newX, newY, newZ, dOffset As Double
        Dim iStartChainNo, lNewID As Integer
        Dim iRefPt, iNewPt, iback, ioldf, inewf, iLenFile, iLenOutFile, iLenMsg As Short
        Dim lStartPoint, lStartBack, lStartCorner As Integer
        Dim lEndPoint, lEndBack, lEndCorner As Integer
        Dim lFrstNewPt, lLastNewPt, lLastPtSaved, lNewPoint As Integer
        Dim sInFileName, sOutFileName, sTemp, sChnGeoName, sTempFile, sTitle As String
        Dim vPointName As Object
        Dim lNewPointNumber, lNumPtsAdded, lChainIndex, lNewChainNumber, iResults, lRetVal As Integer
        Dim nStartPtIndex, lInFileNum, lOutFileNum, lNewPntNo, lPrevPntNo As Integer
        Dim bZElevExists, bZElevNotExists As Boolean
        Dim sDelim, sElev1, sDirection, theChain, theNewChain, thePrefix As String
        Dim sTemp1, sResult, sRelDirection, theOutFile, theLine, sFTempFile As String
        Dim vPtData, vPnt As String()
        Dim dStartDist, dEndDist, dNewX, dNewY, dNewZ, dTempX, dTempY, dTempZ, sDist, iDist As Double
        Dim nPtr, nPntPtr As Integer
        Dim bNewPointTagList As Boolean

        Dim strTitle As String

        'Verify that the New ChainID does not already exist
        strTitle = UsrctlChainID1.txtChainID.Text
        lChainIndex = FindChainIndex(strTitle)
        UsrctlChainID1.txtChainID.Text = strTitle
        ' A taken chain ID does not stop Apply: the numeric part is replaced with the next free
        ' number for the same prefix and processing goes on.
        If (lChainIndex >= 0) Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            Dim Prefix As String = ""
            Dim Number As Integer
            GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, Prefix, Number)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", Prefix, Number)
        End If
        'Verify that the starting point does not already exist.  If it does, give user option to
        'overwrite, get a new number, or cancel.
        If (FindPoint(UsrctlPointID1.txtPointID.Text, False, lStartPoint, StartEasting, StartNorthing, StartElev)) Then
            ' OK keeps the ID, so the first new point overwrites the existing one; Cancel swaps in
            ' the next free number for that prefix.
            If (MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  " & _
              "OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel) Then
                Dim Prefix As String = ""
                Dim Number As Integer
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, Prefix, Number)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", Prefix, Number)
            End If
        End If
        'Get the information for the chain to project.
        sSelChn = UsrctlSelectChainSeg1.txtRefChain.Text
        ' An empty chain box means no segment was picked through WndProc, so there are no
        ' endpoints to work from.
        If Len(sSelChn) <= 0 Then
            MsgBox("Please select the Chain Segment.")
            Exit Sub
        Else
            ' Endpoints come from the labels that WndProc fills on a chain pick; Val turns blank
            ' or unreadable text into 0.
            StartEasting = Val(UsrctlSelectChainSeg1.lblX1.Text)
            StartNorthing = Val(UsrctlSelectChainSeg1.lblY1.Text)
            StartElev = Val(UsrctlSelectChainSeg1.lblZ1.Text)
            EndEasting = Val(UsrctlSelectChainSeg1.lblX2.Text)
            EndNorthing = Val(UsrctlSelectChainSeg1.lblY2.Text)
            EndElev = Val(UsrctlSelectChainSeg1.lblZ2.Text)
            'Write the Chain to be Projected to a file for ChainParallel
            sInFileName = "Output"
            ' Both temporary files are named after gsJob, the .~gm file holding the segment and
            ' the .~ch file receiving ChainParallel's points; both are deleted after a successful
            ' run.
            sChnGeoName = gsJob & ".~gm"
            iLenFile = Len(sChnGeoName)
            ' Writes the single picked segment, with both endpoints, into the geometry file that
            ' ChainParallel reads.
            iResults = WriteChainSegmentGeoFile(sChnGeoName, sSelChn, sInFileName, 1, StartEasting, StartNorthing, StartElev, EndEasting, EndNorthing, EndElev)
            'Set file path and Variables to call SDMSGeom function ChainParallel
            sOutFileName = gsJob & ".~ch"
            iLenOutFile = Len(sOutFileName)
            dOffset = 0.0
            'Get the offset distance or reference point.
            If UsrctlOffsetGrp1.cboOffsetType.SelectedIndex = 0 Then
                'Offset Distance has been entered.  Get the data from the user control
                If Len(UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text) <= 0 Then
                    MsgBox("Please Enter an Offset Distance.")
                    Exit Sub
                Else
                    ' With offset type 0 the distance is typed into the reference-point ID box and
                    ' read from there; zero, or text Val cannot read as a number, stops Apply.
                    dOffset = Val(UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text)
                    If dOffset = 0 Then
                        MsgBox("Please Enter a valid non-zero Offset Distance")
                        Exit Sub
                    End If
                End If
            Else
                'Calculate Offset Distance from Reference Point 
                If (UsrctlOffsetGrp1.UsrctlRefPointXY1.rdoEnterPoint.Checked = True) Then
                    bPointExistsFlag = False
                    ' An existing point ID gives the reference coordinates through FindPoint; an
                    ' unknown ID stops Apply.
                    If Not (FindPoint(UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bPointExistsFlag, lNewPointNumber, newY, newX, newZ)) Then
                        MsgBox("The Reference Point ID does not exist.")
                        Exit Sub
                    End If
                Else
                    ' Typed coordinates need both boxes filled; each value is rounded to four
                    ' decimals, Easting into newY and Northing into newX.
                    If ((Len(UsrctlOffsetGrp1.UsrctlRefPointXY1.txtNorthing.Text) <= 0) Or (Len(UsrctlOffsetGrp1.UsrctlRefPointXY1.txtEasting.Text) <= 0)) Then
                        MsgBox("The Coordinates of the Reference Point have not been set.")
                        Exit Sub
                    Else
                        newY = Val(UsrctlOffsetGrp1.UsrctlRefPointXY1.txtEasting.Text)
                        newX = Val(UsrctlOffsetGrp1.UsrctlRefPointXY1.txtNorthing.Text)
                        newY = CDbl(Format(newY, "0.0000"))
                        newX = CDbl(Format(newX, "0.0000"))
                        newX = CDbl(Format(newX, "0.0000"))
                    End If
                End If
                'Calculate the offset distance between the two Chain Segments
                'The Previous calls were used to validate the data entered by the user.
                iResults = CWBUtil.ChainSegmentOffsetDist(sChnGeoName, sSelChn, newY, newX, dOffset, 0, 0)
                ' Codes -1, -2 and -99 each stop Apply with their own message; any other result
                ' lets the command go on to ChainParallel.
                If iResults = -1 Then         'Invalid file name
                    MsgBox("There were no valid element written to file: " & sChnGeoName)
                    Exit Sub
                ElseIf iResults = -2 Then
                    MsgBox("Could not determine the Chain Segment of the projected point. ")
                    Exit Sub
                ElseIf iResults = -99 Then
                    MsgBox("Could not project the Reference Point to the Chain Segment - select another point")
                    Exit Sub
                End If
            End If

            sPointName = ""
            ' Index 0 means no feature code, leaving the name empty; otherwise the code is the
            ' item text before its first space, so 'CURB Curb line' gives 'CURB'.
            If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
                sPtFC = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
                sPointName = Mid(sPtFC, 1, InStr(1, sPtFC, " ") - 1)
            End If
            sChainName = ""
            If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
                sSelFC = UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
                sChainName = Mid(sSelFC, 1, InStr(1, sSelFC, " ") - 1)
            End If
            ' The file names and the message buffer are passed to ChainParallel together with
            ' their lengths; on a negative result the buffer text is shown instead of reading
            ' points.
            iRefPt = 1
            iNewPt = 2
            sTemp = "Calling chainparallel                   42"
            iLenMsg = Len(sTemp)

            iResults = ChainParallel(dOffset, iRefPt, iNewPt, iLenFile, sChnGeoName, iLenOutFile, sOutFileName, iLenMsg, sTemp)
            dTempX = dTempY = 0.0
            'Open file to read the points just created and add them to the Point File

            If iResults >= 0 Then
                ' The label text is saved here and restored after the loop, which shows 'Adding
                ' Point:' while points are added.
                sPtID = UsrctlPointID1.lblNewPointID.Text
                lInFileNum = FreeFile()
                FileOpen(lInFileNum, sOutFileName, OpenMode.Input)
                sTemp = ""
                sTemp1 = ""
                vPtData = Nothing
                lNumPtsAdded = 0

                StartElev = EndElev = dTempZ = 0.0
                ' Each line of the output file becomes one new point, in file order, under the
                ' point ID current at that moment.
                Do While Not EOF(lInFileNum)
                    sTemp = LineInput(lInFileNum)
                    vPnt = VB.Split(sTemp, ",")
                    ' Only lines with exactly four comma-separated fields are used: three
                    ' coordinates rounded to four decimals and a direction flag; any other line is
                    ' reported and skipped.
                    If UBound(vPnt) = 3 Then
                        newY = CDbl(Format(Val(vPnt(0)), "0.0000"))         'String Line Offset
                        newX = CDbl(Format(Val(vPnt(1)), "0.0000"))         'String Station Pt 1
                        dNewZ = CDbl(Format(Val(vPnt(2)), "0.0000"))
                        sRelDirection = vPnt(3)
                        ' sTemp1 is still empty only for the first line, so the first point takes
                        ' its elevation from the first elevation box and method, and every later
                        ' point from the second.
                        If Len(sTemp1) <= 0 Then
                            'This is the first point, also calculate the Z value from the chain segment
                            dNewZ = DetermineElevation(txtElevation1.Text, newY, newX, dNewZ, UsrctlElevMethod1)
                            dTempZ = dNewZ
                        Else
                            ' A 'C' point records the first point's elevation as StartElev and
                            ' resets lLastPtSaved, which is then set to the new point's number
                            ' once it is added.
                            If sRelDirection = "C" Then
                                bPointExistsFlag = True
                                StartElev = dTempZ
                                lLastPtSaved = -1
                            End If
                            dNewZ = DetermineElevation(txtElevation2.Text, newY, newX, dNewZ, UsrctlElevMethod2)
                            ' Once a 'C' point is seen, EndElev follows every later point, so
                            ' after the loop it holds the elevation of the last point read.
                            If bPointExistsFlag Then
                                EndElev = dNewZ
                            End If
                        End If
                        ' vPtData collects every added point ID so the discard path can remove
                        ' them one by one.
                        ReDim Preserve vPtData(lNumPtsAdded)
                        vPtData(lNumPtsAdded) = UsrctlPointID1.txtPointID.Text
                        lNumPtsAdded = lNumPtsAdded + 1
                        lNewPointNumber = AddPoint(UsrctlPointID1.txtPointID.Text, sRelDirection, newY, newX, dNewZ, sPointName, _
                            True, "CM:COGO GENERATED POINT - SINGLE SEGMENT CHAIN PARALLEL TO CHAIN SEGMENT")
                        If (sRelDirection = "C") Then
                            lLastPtSaved = lNewPointNumber
                        End If
                        ' sTemp1 builds the comma-separated list of point IDs in file order, which
                        ' CreateNewChain uses to connect the new chain.
                        If Len(sTemp1) <= 0 Then
                            sTemp1 = UsrctlPointID1.txtPointID.Text
                        Else
                            sTemp1 = sTemp1 & "," & UsrctlPointID1.txtPointID.Text
                        End If

                        'NOTE: Special Handling used to increment the PointID when AddPoint is called - most other
                        'commands require UsrctlPointID1.SetPointNumber() to increment the PointID and enable the
                        'Undo button.

                        lNewID = GetNextPointNumber(theCurrentPointPrefix)
                        ' Writing the next number into the numeric box is what gives the next line
                        ' a different txtPointID value.
                        UsrctlPointID1.txtNumeric.Text = Format(lNewID)
                        UsrctlPointID1.lblNewPointID.Text = "Adding Point:"

                        UsrctlPointID1.Refresh()


                    Else
                        MsgBox("Error Reading Point Data - the following line should have X,Y,Z Coordinates:" & vbCrLf & sTemp)
                    End If
                Loop
                ' The saved 'C' point gets the mean of the first and last elevations: with a first
                ' point at 100 and a last point at 110 it is set to 105.
                If bPointExistsFlag And (lLastPtSaved > 0) Then
                    gfXYZElevation(lLastPtSaved) = (StartElev + EndElev) / 2
                End If
                UsrctlPointID1.lblNewPointID.Text = sPtID
                FileClose(lInFileNum)
                bNewPointTagList = False
                ' The generated-chain tag comes first, joined to any user tags with '~'; the tag
                ' value is cleared once the chain is created.
                strTagValue = ("CM:COGO GENERATED CHAIN - SINGLE SEGMENT CHAIN PARALLEL TO CHAIN SEGMENT~" & strTagValue)
                bReturnStatus = CreateNewChain(UsrctlChainID1.txtChainID.Text, sChainName, sTemp1, strTagValue, bNewPointTagList)
                Call ReDraw(0)
                strTagValue = ""
                ' Temporary files are removed before the keep-or-discard question, so neither
                ' answer leaves them on disk.
                If Dir(sChnGeoName) <> vbNullString Then
                    Kill(sChnGeoName)
                End If
                If Dir(sOutFileName) <> vbNullString Then
                    Kill(sOutFileName)
                End If
                ' iLenOutFile is reused here to hold the Yes or No answer.
                iLenOutFile = MsgBox("Do you want to keep the parallel chain segment?", vbYesNo, "Save the Parallel Chain Segment?")
                If (iLenOutFile = vbYes) Then
                    'Add command to undo list and increment the current Chain Number
                    If bReturnStatus Then
                        strTitle = UsrctlChainID1.txtChainID.Text
                        Dim lCIndex As Integer = FindChainIndex(strTitle)
                        UsrctlChainID1.txtChainID.Text = strTitle
                        iStartChainNo = lCIndex
                        sTitle = "CreateChain"
                        AddCommandToUndo(sTitle, iStartChainNo)
                        lNewChainNumber = GetNextChainNumber(theCurrentChainPrefix)
                        UsrctlChainID1.txtNumeric.Text = Format(lNewChainNumber)
                    End If
                Else
                    'User wants to delete the new points created
                    strTitle = UsrctlChainID1.txtChainID.Text
                    ' Discarding looks up the new chain's index again by its ID, then removes its
                    ' segments and each added point.
                    Dim lNewChainIndex As Integer = FindChainIndex(strTitle)
                    UsrctlChainID1.txtChainID.Text = strTitle
                    iStartChainNo = lNewChainIndex
                    If FindChainSegments(iStartChainNo, lEndCorner, lEndBack) Then
                        RemoveChainSegments(lEndCorner, lEndBack)
                    End If
                    For nPtr = 0 To lNumPtsAdded - 1
                        If Not RemovePoint(vPtData(nPtr)) Then
                            MsgBox("Error Removing Point: " & vPtData(nPtr))
                        End If
                    Next nPtr
                    'Reset the next pointID
                    sTemp1 = ""
                    ' The next point number is rolled back to the first added point's number; for
                    ' an ID such as 'P12' the 'P' prefix entry is set back to 12, and an ID
                    ' without a prefix resets gNextPointNumber instead.
                    GetPrefixAndNumber(vPtData(0), sTemp1, iDist)
                    UsrctlPointID1.txtNumeric.Text = Format(iDist)
                    If (sTemp1 = "") Then
                        gNextPointNumber = iDist
                    Else
                        For nPtr = 0 To theCurrentPointAlphaPrefix.count - 1
                            If sTemp1 = theCurrentPointAlphaPrefix.Prefix(nPtr) Then
                                theCurrentPointAlphaPrefix.Number(nPtr) = iDist
                                Exit For
                            End If
                        Next nPtr
                    End If
                    'Get the current chain's number
                    If (theCurrentChainPrefix = "") Then
                        ' The chain counter for the current prefix is reset to the number still
                        ' shown, so the discarded chain's ID is offered again.
                        gNextChainNumber = CType(UsrctlChainID1.txtNumeric.Text, Integer)
                    Else
                        For nPtr = 0 To theCurrentChainAlphaPrefix.count - 1
                            If theCurrentChainPrefix = theCurrentChainAlphaPrefix.Prefix(nPtr) Then
                                theCurrentChainAlphaPrefix.Number(nPtr) = CType(UsrctlChainID1.txtNumeric.Text, Integer)
                                Exit For
                            End If
                        Next nPtr
                    End If
                    ' Redraws so the removed points and segments disappear from the view.
                    ReDraw(0)
                End If

            Else
                MsgBox(sTemp)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Opens the tag editor for the chain ID in the box with the current tags; only an OK result
    ''' replaces strTagValue, and the dialog is disposed either way.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim TagForm As New frmEditTags
        Dim dResult As DialogResult
        TagForm.TagType = "Chain"
        TagForm.TagElem = Trim(UsrctlChainID1.txtChainID.Text)
        TagForm.TagIndex = 0
        TagForm.TagValue = strTagValue
        dResult = TagForm.ShowDialog
        If dResult = Windows.Forms.DialogResult.OK Then
            strTagValue = TagForm.TagValue
        End If
        TagForm.Dispose()
    End Sub
    ''' <summary>
    ''' Message 1025 carries picked elements and 1026 a digitized location; each fills the input
    ''' that is armed through its check box, and every message still goes on to the base handler.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim lCtr As Integer
        Dim sel As SelectedElement
        If m.Msg = 1025 Then
            ' SelectedElementOf reads back the SelectedElement that lParam carries.
            sel = SelectedElementOf(m)
            ' Elements are handled in order, so when several match, the last one overwrites the
            ' fields.
            For lCtr = 0 To sel.Count - 1
                'Note the formatting of numbers to 4 decimal places is necessary to compare to 4 places
                'This is needed when a Chain and Point are digitized at same location
                If UsrctlSelectChainSeg1.chkEnterActive.Checked = True And (Format(sel.X1(lCtr), "0.0000") <> Format(sel.X2(lCtr), "0.0000") Or Format(sel.Y1(lCtr), "0.0000") <> Format(sel.Y2(lCtr), "0.0000")) Then
                    UsrctlSelectChainSeg1.txtRefChain.Text = sel.ChainID(lCtr)
                    UsrctlSelectChainSeg1.lblX1.Text = Str(sel.X1(lCtr))
                    UsrctlSelectChainSeg1.lblY1.Text = Str(sel.Y1(lCtr))
                    UsrctlSelectChainSeg1.lblZ1.Text = Str(sel.Z1(lCtr))
                    UsrctlSelectChainSeg1.lblX2.Text = Str(sel.X2(lCtr))
                    UsrctlSelectChainSeg1.lblY2.Text = Str(sel.Y2(lCtr))
                    UsrctlSelectChainSeg1.lblZ2.Text = Str(sel.Z2(lCtr))
                ElseIf (UsrctlOffsetGrp1.UsrctlRefPointXY1.chkEnterActive.Checked = True) Then
                    UsrctlOffsetGrp1.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sel.Name(lCtr)
                End If
            Next lCtr
        ElseIf m.Msg = 1026 Then
            sel = SelectedElementOf(m)
            For lCtr = 0 To sel.Count - 1
                If (UsrctlOffsetGrp1.UsrctlRefPointXY1.chkDigitizeActive.Checked = True) Then
                    ' Y1 fills Northing and X1 fills Easting, each at four decimal places with a '.', as
                    ' btnApply reads them with Val.
                    UsrctlOffsetGrp1.UsrctlRefPointXY1.txtNorthing.Text = Val(sel.Y1(lCtr)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)    'String Line Offset
                    UsrctlOffsetGrp1.UsrctlRefPointXY1.txtEasting.Text = Val(sel.X1(lCtr)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)       'String Station Pt 1
                End If
            Next lCtr
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Blank text is accepted; non-numeric text is cleared and focus returned, so Apply never reads
    ''' a bad first elevation from this box.
    ''' </summary>
    Private Sub txtElevation1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation1.Leave
        Dim sElev As String
        sElev = txtElevation1.Text
        If Len(sElev) <= 0 Then
            'skip this step
        ElseIf Not IsNumeric(sElev) Then
            MsgBox("Please enter a numeric value")
            txtElevation1.Text = ""
            txtElevation1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same check as the first elevation box, applied to the elevation used for the second and
    ''' later points.
    ''' </summary>
    Private Sub txtElevation2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation2.Leave
        Dim sElev As String
        sElev = txtElevation2.Text
        If Len(sElev) <= 0 Then
            'skip this step
        ElseIf Not IsNumeric(sElev) Then
            MsgBox("Please enter a numeric value")
            txtElevation2.Text = ""
            txtElevation2.Focus()
        End If
    End Sub
End Class
