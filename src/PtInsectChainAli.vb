''' <summary>
''' A dialog that creates a COGO point where a chain and a horizontal alignment cross, with the
''' point ID, feature code, GM code and tags taken from its user controls. Load snapshots the
''' initial control values into private fields, and Reset writes them back. Apply validates the
''' inputs, writes the chain and alignment into a temporary job file, calls ptatintersect, adds the
''' resulting point and deletes the temporary file. WndProc takes custom messages from the drawing
''' views and uses them to fill whichever selector is active, and closing the form sends message
''' 1044 carrying TbNdx back to the caller. strTagValue is shared state: Edit Tags fills it, and
''' Apply consumes and clears it.
''' </summary>
Public Class PtInsectChainAli
    ''' <summary>
    ''' Tag text collected by Edit Tags. Apply prefixes a generated-point comment to it before
    ''' adding the point, and it is cleared after a successful add, on Load and on Reset.
    ''' </summary>
    Private strTagValue As String
    ''' <summary>
    ''' Snapshot fields set once in Load and written back by Reset, so Reset returns the form to its
    ''' state when it opened rather than to empty values.
    ''' </summary>
    Private lGMCodeNdx As Integer
    Private lFCNdx As Integer
    Private bEnter As Boolean
    Private sChain1 As String
    Private sOffset1 As String
    Private sRefPt As String
    Private sNorth As String
    Private sEast As String
    ''' <summary>
    ''' Sent as the last argument of message 1044 when the form closes.
    ''' </summary>
    Private nTbNdx As Integer
    ''' <summary>
    ''' Form that receives message 1044 on close; it may be left unset, in which case no message is
    ''' sent.
    ''' </summary>
    Private frmMyCaller As Form



    Public Property myCaller() As Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal value As Form)
            frmMyCaller = value
        End Set
    End Property

    Public Property TbNdx() As Integer
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal value As Integer)
            nTbNdx = value
        End Set
    End Property

    Private Sub PtInsectChainAli_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim retint As Integer

        ' The cursor is restored and the view's digitize and select modes are switched off on
        ' every close, whichever path closed the form.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Reading Handle on a disposed form throws, so the caller is checked for both Nothing and
        ' disposal before the message is sent.
        If Not frmMyCaller Is Nothing AndAlso Not frmMyCaller.IsDisposed Then
            retint = SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
        End If

        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    Private Sub PtInsectChainAli_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' With no alignments there is nothing to intersect, so the form closes itself. The
        ' statements after Close still run: they reset the toolbar button and its checked state,
        ' and Exit Sub skips the snapshot below.
        If UsrctlSelectAlign1.cboAlignment.Items.Count = 0 Then
            MsgBox("At least one alignment must be compiled and displayed.")
            Me.Close()

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            View.SetLastCommand("tbrPtIntersectionChainAlign")
            View.tbrTool.Refresh()
            CType(frmCogoPoints.Toolbar.Items("tbrPtIntersectionChainAlign"), ToolStripButton).Checked = False
            Exit Sub
        End If

        ' These values must be captured after the user controls are populated, because Reset
        ' restores exactly these indexes and texts.
        lGMCodeNdx = UsrctlGMCode1.cboGMCode.SelectedIndex
        lFCNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        bEnter = UsrctlRefPointXY1.rdoEnterPoint.Checked
        sChain1 = UsrctlSelectChainID1.txtRefChain.Text
        sOffset1 = txtOffset1.Text
        sRefPt = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sNorth = UsrctlRefPointXY1.txtNorthing.Text
        sEast = UsrctlRefPointXY1.txtEasting.Text
        strTagValue = ""
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMCodeNdx
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCNdx
        UsrctlRefPointXY1.rdoEnterPoint.Checked = bEnter
        UsrctlSelectChainID1.txtRefChain.Text = sChain1
        txtOffset1.Text = sOffset1
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sRefPt
        UsrctlRefPointXY1.txtNorthing.Text = sNorth
        UsrctlRefPointXY1.txtEasting.Text = sEast
        ' Focus returns to the chain box, the first field Apply checks.
        UsrctlSelectChainID1.txtRefChain.Focus()
        strTagValue = ""
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim iChainIndex As Integer
        Dim dX1 As Double
        Dim dY1 As Double
        Dim dZ1 As Double
        Dim dX2 As Double
        Dim dY2 As Double
        Dim dZ2 As Double
        Dim dX3 As Double
        Dim dY3 As Double
        Dim dZ3 As Double
        Dim lPointIndex As Integer
        Dim lPointNdx As Integer
        Dim lPtNumber As Integer
        Dim iType1 As Integer
        Dim iType2 As Integer
        Dim dOff1 As Double
        Dim dOff2 As Double
        Dim iElemNum1 As Integer
        Dim iElemNum2 As Integer
        Dim iPntNum As Integer
        Dim iShow As Integer
        Dim SDMSRetStr As String
        Dim LenMsg As Short
        Dim LenFC As Short
        Dim sElemName As String
        Dim sElemName2 As String
        Dim szFeature As String
        Dim szRefName As String
        Dim szElevType As String
        Dim lRetVal As Integer
        Dim sTempPref As String
        Dim lTempNum As Integer
        Dim lx As Integer

        ' Checks run in order (chain text, chain existence, target point, reference point), and
        ' each failure shows a message and leaves before any file is written.
        If Len(UsrctlSelectChainID1.txtRefChain.Text) <= 0 Then
            MsgBox("Please Select or Enter the Reference Chain.")
            Exit Sub
        End If

        ' Check that the Reference Chain ID is legitimate.
        iChainIndex = FindChainIndex(UsrctlSelectChainID1.txtRefChain.Text)
        If iChainIndex < 0 Then
            MsgBox("The Reference Chain ID does not exist.")
            Exit Sub
        End If

        ' A nonzero result means the target ID already exists; the Integer converts to True for
        ' any nonzero value. On OK the ID is kept as typed. On Cancel its numeric part is replaced
        ' with the next free number for the same prefix.
        lPtNumber = FindPoint(UsrctlPointID1.txtPointID.Text, False, lPointIndex, dX1, dY1, dZ1)
        If lPtNumber Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sTempPref = ""
                Call GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sTempPref, lTempNum)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sTempPref, lTempNum)
            End If
        End If

        ' The reference point comes either from an existing point ID or from typed coordinates,
        ' depending on the radio button.
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            ' Has a point Id been selected?
            ' Use the ID to get the coordinates for the intersection point.
            iType1 = 0
            ' FindPoint returns 0 when the ID is not found; otherwise dX2, dY2 and dZ2 receive the
            ' stored coordinates.
            lPointNdx = FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, iType1, lPointIndex, dX2, dY2, dZ2)
            If lPointNdx = 0 Then
                MsgBox("The Reference Point ID does not exist.")
                Exit Sub
            End If
        Else
            ' Has a point been entered?
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Reference Point have not been set.")
                Exit Sub
            End If
            ' Use the X and Y as the coordinates for the intersection point.
            dX2 = Val(UsrctlRefPointXY1.txtEasting.Text)
            dY2 = Val(UsrctlRefPointXY1.txtNorthing.Text)
            dZ2 = 0
        End If

        dOff1 = 0.0
        ' An empty offset box means an offset of 0.
        If Len(txtOffset1.Text) > 0 Then
            dOff1 = Val(txtOffset1.Text)
        End If
        dOff2 = 0.0
        ' The chain's element number defaults to 1 and is replaced by the number
        ' GetPrefixAndNumber extracts from the chain ID. The alignment is given the next number,
        ' so a result of 12 makes the alignment element 13.
        iElemNum1 = 1
        If Len(UsrctlSelectChainID1.txtRefChain.Text) > 0 Then
            sTempPref = ""
            Call GetPrefixAndNumber(UsrctlSelectChainID1.txtRefChain.Text, sTempPref, iElemNum1)
        End If
        iElemNum2 = iElemNum1 + 1
        iPntNum = 44
        iType1 = 12
        iType2 = 12
        iShow = 1
        szFeature = ""
        ' Index 0 is skipped, leaving no feature code. Otherwise the code is the text before the
        ' first space, so "EP Edge of pavement" gives "EP".
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sElemName = CStr(UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex))
            szFeature = Mid(sElemName, 1, InStr(1, sElemName, " ") - 1)
        End If

        ' The temporary geometry file is named after the job. The chain is written first with
        ' "Output" and the alignment second with "Append", and this order is kept. Its name length
        ' goes into LenFC because ptatintersect takes string lengths as separate arguments.
        sElemName = gsJob & ".~gm"
        LenFC = CShort(Len(sElemName))
        sElemName2 = UsrctlSelectChainID1.txtRefChain.Text
        szRefName = "Output"
        lRetVal = WriteGeoFile(sElemName, sElemName2, szRefName, 1)
        sElemName2 = UsrctlSelectAlign1.cboAlignment.SelectedItem
        szRefName = "Append"
        lRetVal = WriteHAGeoFile(sElemName, sElemName2, szRefName, 2)
        dZ2 = 0.0
        ' The length of this preset text sets LenMsg. On failure szElevType is shown to the user,
        ' so it carries ptatintersect's message back.
        szElevType = "Calling ptatintersect                   42"
        LenMsg = CShort(Len(szElevType))
        lRetVal = ptatintersect(dX1, dY1, dZ1, dX2, dY2, dZ2, iType1, iElemNum1, dOff1, iType2, iElemNum2, dOff2, iPntNum, iShow, LenFC, sElemName, LenMsg, szElevType)

        ' A negative result means failure and shows the returned message. Zero or more continues
        ' with the coordinates in dX1, dY1, dZ1 and dZ2.
        If lRetVal >= 0 Then
            ' Rounding through Format and CDbl keeps four decimals, so 1234.56789 becomes
            ' 1234.5679. Both calls use the current culture, so the text round-trips.
            dX1 = CDbl(Format(dX1, "0.0000"))
            dY1 = CDbl(Format(dY1, "0.0000"))
            dZ1 = CDbl(Format(dZ1, "0.0000"))
            dZ2 = CDbl(Format(dZ2, "0.0000"))

            ' When both elevations are nonzero the user chooses between them. Both rows show the
            ' same northing and easting and differ only in elevation.
            If Not dZ1 = 0.0 And Not dZ2 = 0.0 Then
                ' display Multiple solution box.
                MultSolutions.lblNorth1.Text = Format(dY1, "########.0000")
                MultSolutions.lblEast1.Text = Format(dX1, "########.0000")
                MultSolutions.lblElev1.Text = Format(dZ1, "########.0000")
                MultSolutions.lblNorth2.Text = Format(dY1, "########.0000")
                MultSolutions.lblEast2.Text = Format(dX1, "########.0000")
                MultSolutions.lblElev2.Text = Format(dZ2, "########.0000")
                MultSolutions.ShowDialog()

                ' lSolution is set by the MultSolutions dialog. At 0 the temporary file is deleted
                ' and no point is added; at 2 the second elevation is used; any other value keeps
                ' the first.
                If lSolution = 0 Then
                    If Dir(sElemName, FileAttribute.Normal) <> "" Then Kill(sElemName)
                    Exit Sub
                ElseIf lSolution = 2 Then
                    dZ1 = dZ2
                End If
            ElseIf dZ1 = 0.0 And Not dZ2 = 0.0 Then
                dZ1 = dZ2
            End If
            ' The generated-point comment is placed before any user tags, with "~" as the
            ' separator.
            strTagValue = "CM:COGO GENERATED POINT - POINT AT INTERSECTION OF CHAIN AND ALIGNMENT~" & strTagValue

            lPointIndex = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, dX1, dY1, dZ1, szFeature, True, strTagValue)

            ' The next free number for the current prefix is shown so that repeated Apply clicks
            ' create new points instead of overwriting.
            lPointNdx = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format(lPointNdx, "")
            strTagValue = ""
        Else
            MsgBox(szElevType)
        End If

        ' The temporary file is deleted after both success and failure; the cancel path above
        ' deletes it itself before leaving.
        If Dir(sElemName, FileAttribute.Normal) <> "" Then Kill(sElemName)
    End Sub

    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim dlgEditTag As New frmEditTags()
        Dim ReturnValue As Integer
        Dim lRet As Integer

        dlgEditTag.TagType = "Point"
        dlgEditTag.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        dlgEditTag.TagIndex = 0
        ' The dialog starts from the current tag text, and strTagValue changes only when the user
        ' confirms with OK.
        dlgEditTag.TagValue = strTagValue

        ReturnValue = dlgEditTag.ShowDialog()
        If ReturnValue = System.Windows.Forms.DialogResult.OK Then
            strTagValue = dlgEditTag.TagValue
        End If
        ' Forms shown with ShowDialog are not disposed on close, so the dialog is disposed here.
        dlgEditTag.Dispose()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim i As Integer
        Dim j As Integer
        Dim s As SelectedElement
        Dim lRetVal As Integer

        ' The active selector is tested in a fixed order (point, then chain, then alignment), so
        ' only the first checked one reacts to each message.
        Select Case m.Msg
            ' For each element decoded from the message, the status bar shows an accept/reject
            ' prompt for the matching point, chain or alignment, or returns to the selection
            ' prompt when no match is found.
            Case 1027
                s = SelectedElementOf(m)
                For i = 0 To s.Count - 1
                    If UsrctlRefPointXY1.chkEnterActive.Checked Then
                        lRetVal = FindPointIndex(s.Name(i))
                        If lRetVal > 0 Then
                            View.StatusBar1.Items(0).Text = "Accept/Reject:"
                            View.StatusBar1.Items(1).Text = "Point # " & gsXYZName(lRetVal)
                            View.StatusBar1.Items(2).Text = "Feature =" & gsXYZFE(lRetVal)
                        Else
                            View.StatusBar1.Items(0).Text = "Select Point"
                            View.StatusBar1.Items(1).Text = ""
                            View.StatusBar1.Items(2).Text = ""
                        End If
                    ElseIf UsrctlSelectChainID1.chkEnterActive.Checked Then
                        lRetVal = FindChainIndex(s.ChainID(i))
                        If lRetVal > 0 Then
                            View.StatusBar1.Items(0).Text = "Accept/Reject:"
                            View.StatusBar1.Items(1).Text = "Chain # " & OBStag(lRetVal, 1)
                            View.StatusBar1.Items(2).Text = "Feature =" & OBStag(lRetVal, 0)
                            ' The chain is highlighted in every open drawing window from 1 to
                            ' MaxDrawWin; empty slots are skipped.
                            For j = 1 To View.MaxDrawWin
                                If Not View.Item(j) Is Nothing Then
                                    View.Item(j).CWBHighlightAllChain(OBStag(lRetVal, 1))
                                End If
                            Next j
                        Else
                            View.StatusBar1.Items(0).Text = "Select Chain"
                            View.StatusBar1.Items(1).Text = ""
                            View.StatusBar1.Items(2).Text = ""
                        End If
                    ElseIf UsrctlSelectAlign1.chkEnterActive.Checked Then
                        lRetVal = FindHAIndex(s.ChainID(i))
                        If lRetVal > 0 Then
                            View.StatusBar1.Items(0).Text = "Accept/Reject:"
                            View.StatusBar1.Items(1).Text = s.ChainID(i)
                        Else
                            View.StatusBar1.Items(0).Text = "Select Alignment"
                            View.StatusBar1.Items(1).Text = ""
                        End If
                    End If
                Next i
            ' Writes the selected element into the active control. With several elements each one
            ' overwrites the last, so the final element wins.
            Case 1025
                s = SelectedElementOf(m)
                For i = 0 To s.Count - 1
                    If UsrctlRefPointXY1.chkEnterActive.Checked Then
                        lRetVal = FindPointIndex(s.Name(i))
                        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = s.Name(i)
                    ElseIf UsrctlSelectChainID1.chkEnterActive.Checked Then
                        UsrctlSelectChainID1.txtRefChain.Text = s.ChainID(i)
                    ElseIf UsrctlSelectAlign1.chkEnterActive.Checked Then
                        ' Alignment names are matched case-insensitively against the combo items.
                        ' If none matches, the selection does not change.
                        For j = 0 To UsrctlSelectAlign1.cboAlignment.Items.Count - 1
                            If UCase(s.ChainID(i)) = UCase(UsrctlSelectAlign1.cboAlignment.Items(j).ToString) Then
                                UsrctlSelectAlign1.cboAlignment.SelectedIndex = j
                                View.StatusBar1.Items(0).Text = "Select Alignment"
                                View.StatusBar1.Items(1).Text = ""
                                Exit For
                            End If
                        Next j
                    End If
                Next i
            Case 1026
                s = SelectedElementOf(m)
                For i = 0 To s.Count - 1
                    ' Digitized coordinates are written with four decimals in the invariant
                    ' culture, so the period decimal separator is one Val in Apply reads back
                    ' correctly.
                    If UsrctlRefPointXY1.chkDigitizeActive.Checked Then
                        UsrctlRefPointXY1.txtNorthing.Text = Val(s.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        UsrctlRefPointXY1.txtEasting.Text = Val(s.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Next i
            ' Clears the status bar and highlights, then restores the prompt for whichever
            ' selector is active.
            Case 1028
                View.ClearStatusBar()
                If UsrctlRefPointXY1.chkEnterActive.Checked Then
                    View.StatusBar1.Items(0).Text = "Select Point"
                ElseIf UsrctlSelectChainID1.chkEnterActive.Checked Then
                    View.StatusBar1.Items(0).Text = "Select Chain"
                ElseIf UsrctlSelectAlign1.chkEnterActive.Checked Then
                    View.StatusBar1.Items(0).Text = "Select Alignment"
                    View.StatusBar1.Items(1).Text = ""
                End If
                View.UnhighlightAll()
        End Select
        ' The base handler runs for every message, including the custom ones, so normal window
        ' processing is never skipped.
        MyBase.WndProc(m)
    End Sub
End Class
