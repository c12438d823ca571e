''' <summary>
''' Computes a new COGO point from an occupied point, a back sight point, a distance, an offset and
''' angle text by calling SDMSGeom.ptdistangle, then stores it with AddPoint. Load snapshots the
''' starting values of every input control into private fields, and Reset writes those snapshots
''' back. WndProc routes picked point IDs and digitized coordinates into whichever reference panel
''' has its active box checked. Tag text edited through frmEditTags builds up in strTagValue until a
''' successful Apply, Reset or Load clears it, and closing the form notifies the caller form and
''' switches off digitize and select modes.
''' </summary>
Public Class PtDistAngle

    ''' <summary>
    ''' Tag text gathered by btnEditTags_Click; Apply prepends the COGO marker to it, and it is
    ''' emptied after a successful Apply, on Reset and on Load.
    ''' </summary>
    Private strTagValue As String
    ''' <summary>
    ''' The fields from here to sElev1 are snapshots taken in PtDistAngle_Load and written back by
    ''' btnReset_Click.
    ''' </summary>
    Private lGMCodeNdx, lFeatureNdx As Integer
    Private lAngleNdx As Integer
    Private bEnterRefPoint As Boolean
    Private sDist, sOff As String
    Private sBRefPnt As String
    ''' <summary>
    ''' Back sight snapshot: index 0 holds northing and index 1 holds easting.
    ''' </summary>
    Private sBCoord(2) As String
    Private lElevNdx As Integer
    ''' <summary>
    ''' Occupied snapshot: indexes 0, 1 and 2 hold northing, easting and elevation.
    ''' </summary>
    Private sOCoord(3) As String
    Private sORefPnt As String
    Private lElevNdx1 As Integer
    Private sElev1 As String
    Private nTbNdx As Integer

    ''' <summary>
    ''' Notified on close only if it was set and has not been disposed.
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
    ''' <summary>
    ''' Sent as the last argument of message &amp;H414 to the caller form when this form closes.
    ''' </summary>
    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property


    Private Sub PtDistAngle_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Cursor.Current = Cursors.Default
        ' A disposed caller has no usable handle, so both checks must pass before the message is
        ' sent.
        If (Not (frmMyCaller Is Nothing)) Then
            If (Not (frmMyCaller.IsDisposed)) Then
                SendMessage(frmMyCaller.Handle, &H414, 0, nTbNdx)
            End If
        End If
        ' Turns off the digitize and select modes so that later picks and digitizing are no longer
        ' routed to this closed form.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub


    Private Sub PtDistAngle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UsrctlRefPointXY1.gbReferencePt.Text = "Back Sight Point"
        UsrctlRefPointXYZ1.gbReferencePt.Text = "Occupied Point"

        With UsrctlGMCode1
            lGMCodeNdx = .cboGMCode.SelectedIndex
        End With

        With UsrctlFeatureCode1
            lFeatureNdx = .cboFeatureCode.SelectedIndex
        End With

        With UsrctlAngle1
            lAngleNdx = .cboAngleType.SelectedIndex
        End With

        With UsrctlRefPointXYZ1
            bEnterRefPoint = .rdoEnterPoint.Checked
        End With

        sDist = UsrctlDistance1.txtDistance.Text
        sOff = UsrctlOffset1.txtOffset.Text

        sBRefPnt = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sORefPnt = UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text

        sBCoord(0) = UsrctlRefPointXY1.txtNorthing.Text
        sBCoord(1) = UsrctlRefPointXY1.txtEasting.Text

        sOCoord(0) = UsrctlRefPointXYZ1.txtNorthing.Text
        sOCoord(1) = UsrctlRefPointXYZ1.txtEasting.Text
        sOCoord(2) = UsrctlRefPointXYZ1.txtElevation.Text

        lElevNdx1 = UsrctlElevMethod1.cboElevMethod.SelectedIndex
        sElev1 = txtElevation.Text

        strTagValue = ""
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        With UsrctlGMCode1
            .cboGMCode.SelectedIndex = lGMCodeNdx
        End With

        With UsrctlFeatureCode1
            .cboFeatureCode.SelectedIndex = lFeatureNdx
        End With

        With UsrctlAngle1
            ' Moving to a different index before restoring lAngleNdx makes the final assignment a
            ' real change whenever the list holds two or more items, so a selection-change handler
            ' still runs even if the saved index equals the current one; for example, with 3 items
            ' at index 2, the index goes 2, then 0, then the saved value.
            If (.cboAngleType.SelectedIndex < (.cboAngleType.Items.Count - 1)) Then
                .cboAngleType.SelectedIndex = .cboAngleType.SelectedIndex + 1
            Else
                .cboAngleType.SelectedIndex = 0
            End If
            .cboAngleType.SelectedIndex = lAngleNdx
        End With

        With UsrctlRefPointXYZ1
            .rdoEnterPoint.Checked = bEnterRefPoint
        End With

        UsrctlDistance1.txtDistance.Text = sDist
        UsrctlOffset1.txtOffset.Text = sOff

        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sBRefPnt
        UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = sORefPnt

        UsrctlRefPointXY1.txtNorthing.Text = sBCoord(0)
        UsrctlRefPointXY1.txtEasting.Text = sBCoord(1)

        UsrctlRefPointXYZ1.txtNorthing.Text = sOCoord(0)
        UsrctlRefPointXYZ1.txtEasting.Text = sOCoord(1)
        UsrctlRefPointXYZ1.txtElevation.Text = sOCoord(2)

        UsrctlElevMethod1.cboElevMethod.SelectedIndex = lElevNdx1
        txtElevation.Text = sElev1

        ' Puts the cursor back in the back sight point ID, the first reference input.
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()
        strTagValue = ""
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim RetCode As Integer
        Dim pt1 As Boolean
        Dim dPtX, dPtY, dPtZ As Double
        Dim dBSPtX, dBSPtY, dBSPtZ As Double
        Dim dOPtX, dOPtY, dOPtZ As Double
        Dim dDist As Double
        Dim dOff As Double
        Dim dAng As Double
        Dim lPtNum As Integer
        Dim lAngLen As Integer
        Dim lFeaLen As Integer
        Dim lMsgLen As Integer
        Dim sFeaCode As String
        Dim sFeaLen As String
        Dim sAngType As String
        Dim sAlpha As String
        Dim sPrefix As String
        Dim lSufix As Integer
        Dim lNextNumber As Integer


        ' If the new ID already exists, OK keeps it and AddPoint later overwrites it; Cancel
        ' replaces the numeric part with the next free number in "Points" for the same prefix.
        If (FindPoint(UsrctlPointID1.txtPointID.Text, False, RetCode, dPtX, dPtY, dPtZ) = True) Then
            If (MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel) Then
                ' set up with next available number
                sPrefix = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, lSufix)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, lSufix)
            End If
        End If

        ' A checked rdoEnterPoint means the back sight comes from an existing point ID; otherwise
        ' it comes from typed coordinates. Only its X and Y reach ptdistangle, so Z is forced to 0
        ' on both paths.
        If (UsrctlRefPointXY1.rdoEnterPoint.Checked = True) Then
            pt1 = False
            If (FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, pt1, RetCode, dBSPtX, dBSPtY, dBSPtZ) = False) Then
                MsgBox("The Back Sight Point ID does not exist.")
                Exit Sub
            Else
                dBSPtZ = 0
            End If
        Else
            ' Both fields must be non-empty; Val turns non-numeric text into 0 without raising an
            ' error. Easting maps to X and northing to Y.
            If ((Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0) Or (Len(UsrctlRefPointXY1.txtEasting.Text) <= 0)) Then
                MsgBox("The Coordinates of the Back Sight Point have not been set.")
                Exit Sub
            End If
            dBSPtX = Val(UsrctlRefPointXY1.txtEasting.Text)
            dBSPtY = Val(UsrctlRefPointXY1.txtNorthing.Text)
            dBSPtZ = 0
        End If

        If (UsrctlRefPointXYZ1.rdoEnterPoint.Checked = True) Then
            pt1 = False
            If (FindPoint(UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text, pt1, RetCode, dOPtX, dOPtY, dOPtZ) = False) Then
                MsgBox("The Occupied Point ID does not exist.")
                Exit Sub
            End If
        Else
            If ((Len(UsrctlRefPointXYZ1.txtNorthing.Text) <= 0) Or (Len(UsrctlRefPointXYZ1.txtEasting.Text) <= 0)) Then
                MsgBox("The Coordinates of the Occupied Point have not been set.")
                Exit Sub
            End If
            dOPtX = Val(UsrctlRefPointXYZ1.txtEasting.Text)
            dOPtY = Val(UsrctlRefPointXYZ1.txtNorthing.Text)
            ' An empty elevation becomes -99999, the same value WndProc assigns when a digitized
            ' occupied point clears its elevation.
            If (UsrctlRefPointXYZ1.txtElevation.Text.Length <= 0) Then
                dOPtZ = -99999
            Else
                dOPtZ = Val(UsrctlRefPointXYZ1.txtElevation.Text)
            End If

            ' Rounds to four decimals through a format and parse round trip, for example
            ' 1234.567891 becomes 1234.5679; only typed occupied coordinates are rounded this way.
            dOPtX = CDbl(Format(dOPtX, "0.0000"))
            dOPtY = CDbl(Format(dOPtY, "0.0000"))
            dOPtZ = CDbl(Format(dOPtZ, "0.0000"))
        End If

        ' Val reads only leading digits, so "12A" gives 12, while "A12" gives 0 and falls back to
        ' 44.
        lPtNum = Val(UsrctlPointID1.txtPointID.Text)
        If (lPtNum <= 0) Then
            lPtNum = 44
        End If

        ' An empty distance or offset is sent as 0.
        dDist = 0.0#
        If (Len(UsrctlDistance1.txtDistance.Text) > 0) Then
            dDist = Val(UsrctlDistance1.txtDistance.Text)
        End If
        dOff = 0.0#
        If (Len(UsrctlOffset1.txtOffset.Text) > 0) Then
            dOff = Val(UsrctlOffset1.txtOffset.Text)
        End If

        ' dAng is always sent as 90; the angle the user typed goes separately as trimmed text
        ' together with its length.
        dAng = 90.0#
        sAngType = EliminateSpaces(UsrctlAngle1.txtAngle.Text, "LeadTrailing")
        lAngLen = Len(sAngType)

        sFeaCode = ""
        ' Index 0 means no feature code. Otherwise the code is the item text before its first
        ' space, so "ABC Road" gives "ABC".
        If (UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0) Then
            sAlpha = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sFeaCode = Mid(sAlpha, 1, InStr(1, sAlpha, " ") - 1)
        End If
        lFeaLen = Len(sFeaCode)
        ' A 42-character message buffer whose length is passed with it; when ptdistangle returns a
        ' negative code, its text is shown to the user.
        sFeaLen = "Calling ptdistangle                     42"
        lMsgLen = Len(sFeaLen)

        ' Every string argument travels with its length: the angle text, the feature code and the
        ' message buffer.
        RetCode = SDMSGeom.ptdistangle(dPtX, dPtY, dPtZ, dDist, dBSPtX, dBSPtY, dOPtX, dOPtY, dOPtZ, dOff, dAng, lPtNum, lAngLen, sAngType, lFeaLen, sFeaCode, lMsgLen, sFeaLen)
        If (RetCode >= 0) Then
            ' get elevation 
            dPtZ = DetermineElevation(txtElevation.Text, dPtX, dPtY, dPtZ, UsrctlElevMethod1)

            ' round
            dPtX = CDbl(Format(dPtX, "0.0000"))
            ' X and Y are rounded to four decimals only after DetermineElevation has used them; Z
            ' is kept exactly as DetermineElevation returned it.
            dPtY = CDbl(Format(dPtY, "0.0000"))

            ' set tags
            strTagValue = "CM:COGO GENERATED POINT - POINT AT DISTANCE AND ANGLE~" & strTagValue
            ' Tag entries are joined with "~", so the COGO marker becomes the first entry ahead of
            ' any tags the user added.
            RetCode = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, dPtX, dPtY, dPtZ, sFeaCode, True, strTagValue)

            ' Advances the ID field to the next number for the current prefix and clears the tags
            ' so they do not carry over to the next point.
            lNextNumber = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format(lNextNumber)
            strTagValue = ""
        Else
            MsgBox(sFeaLen)
        End If
    End Sub

    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim tagform As New frmEditTags
        Dim RetCode As Integer

        ' The dialog gets the trimmed current point ID and the pending tags; only an OK result
        ' replaces strTagValue, and the dialog is disposed on every path.
        With tagform
            .TagType = "Point"
            .TagElem = Trim(UsrctlPointID1.txtPointID.Text)
            .TagIndex = 0
            .TagValue = strTagValue

            RetCode = .ShowDialog()
            If (RetCode = System.Windows.Forms.DialogResult.OK) Then
                strTagValue = .TagValue
            End If
        End With
        tagform.Dispose()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim RetCd, i As Integer

        ' 1025 (WM_USER + 1) carries picked point IDs and 1026 (WM_USER + 2) carries digitized
        ' coordinates. Both are read back as SelectedElement. When several elements arrive, the
        ' last one wins. The back sight panel is checked before the occupied one.
        If (m.Msg = 1025) Then
            Dim Element As SelectedElement
            Element = CType(SelectedElementOf(m), SelectedElement)

            For i = 0 To Element.Count - 1
                RetCd = FindPointIndex(Element.Name(i))
                ' When neither active box is checked, the picked IDs are ignored; the message
                ' still goes to the base class.
                If (Me.UsrctlRefPointXY1.chkEnterActive.Checked = True) Then
                    UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = Element.Name(i)
                ElseIf (Me.UsrctlRefPointXYZ1.chkEnterActive.Checked = True) Then
                    UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = Element.Name(i)
                End If
            Next i

        ElseIf (m.Msg = 1026) Then
            Dim Element As SelectedElement
            Dim dZ As Double
            Element = CType(SelectedElementOf(m), SelectedElement)

            For i = 0 To Element.Count - 1
                If (Me.UsrctlRefPointXY1.chkDigitizeActive.Checked = True) Then
                    ' Invariant culture and four decimals give the same text on any locale;
                    ' northing comes from Y1 and easting from X1.
                    Me.UsrctlRefPointXY1.txtNorthing.Text = Val(Element.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    Me.UsrctlRefPointXY1.txtEasting.Text = Val(Element.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                ElseIf (Me.UsrctlRefPointXYZ1.chkDigitizeActive.Checked = True) Then
                    Me.UsrctlRefPointXYZ1.txtNorthing.Text = Val(Element.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    Me.UsrctlRefPointXYZ1.txtEasting.Text = Val(Element.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    dZ = -99999
                    ' Clearing the elevation text makes Apply use -99999 as the occupied point's
                    ' elevation.
                    Me.UsrctlRefPointXYZ1.txtElevation.Text = ""
                End If
            Next i
        End If

        ' Every message, including the two handled above, continues to the base form processing.
        MyBase.WndProc(m)
    End Sub

    Private Sub txtElevation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.Leave
        ' An empty elevation is allowed; non-numeric text is cleared and focus is sent back so the
        ' user can enter it again.
        If (Len(txtElevation.Text) <= 0) Then
            Exit Sub
        End If

        If (Not (IsNumeric(txtElevation.Text))) Then
            MsgBox("Please enter a numeric value")
            txtElevation.Text = ""
            txtElevation.Focus()
        End If
    End Sub


End Class
