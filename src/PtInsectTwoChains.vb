''' <summary>
''' A form that computes a point where two chains meet, near a reference point and with an optional
''' offset from each chain, and stores it as a new point. Load snapshots the input controls so that
''' Reset can restore them. Apply checks the inputs, writes both chains to a temporary file named
''' from gsJob, passes that file to ptatintersect, picks the elevation, adds the point and deletes
''' the file. WndProc takes selection messages from the drawing views and fills the reference point,
''' one chain ID or the typed coordinates, depending on which control's active checkbox is ticked.
''' Closing the form notifies the caller with TbNdx and turns off digitizing and selection.
''' </summary>
Public Class PtInsectTwoChains

    ''' <summary>
    ''' Pending tag text for the new point. It is set through Edit Tags, prefixed on Apply, and
    ''' cleared on Load, on Reset and after a point is added.
    ''' </summary>
    Dim strTagValue As String

    ''' <summary>
    ''' These snapshot fields are filled once in Load and read only by Reset.
    ''' </summary>
    Dim lGMCodeNdx, lFCNdx As Integer
    Dim bEnter As Boolean
    Dim sChain1, sChain2, sOffset1, sOffset2, sRefPt, sNorth, sEast As String

    ''' <summary>
    ''' Both fields are set from outside through TbNdx and myCaller and are read when the form
    ''' closes.
    ''' </summary>
    Private nTbNdx As Integer
    Private frmMyCaller As Form



    ''' <summary>
    ''' The caller is notified only if one was set and it has not been disposed, with TbNdx as the
    ''' last message argument. The view modes are reset on every close, whether or not a caller is
    ''' notified.
    ''' </summary>
    Private Sub PtInsectTwoChains_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Cursor.Current = System.Windows.Forms.Cursors.Default
        If (Not (frmMyCaller Is Nothing)) Then
            If (Not (frmMyCaller.IsDisposed)) Then
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If


        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    Private Sub PtInsectTwoChains_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lGMCodeNdx = UsrctlGMCode1.cboGMCode.SelectedIndex
        lFCNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        bEnter = UsrctlRefPointXY1.rdoEnterPoint.Checked
        sChain1 = UsrctlSelectChainID1.txtRefChain.Text
        sChain2 = UsrctlSelectChainID2.txtRefChain.Text
        sOffset1 = txtOffset1.Text
        sOffset2 = txtOffset2.Text
        sRefPt = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sNorth = UsrctlRefPointXY1.txtNorthing.Text
        sEast = UsrctlRefPointXY1.txtEasting.Text
        strTagValue = ""
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores every snapshot value from Load, puts focus back on the first chain ID and discards
    ''' any pending tags.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMCodeNdx
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCNdx
        UsrctlRefPointXY1.rdoEnterPoint.Checked = bEnter
        UsrctlSelectChainID1.txtRefChain.Text = sChain1
        UsrctlSelectChainID2.txtRefChain.Text = sChain2
        txtOffset1.Text = sOffset1
        txtOffset2.Text = sOffset2
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sRefPt
        UsrctlRefPointXY1.txtNorthing.Text = sNorth
        UsrctlRefPointXY1.txtEasting.Text = sEast
        UsrctlSelectChainID1.txtRefChain.Focus()

        strTagValue = ""
    End Sub

    ''' <summary>
    ''' Any failed check jumps to exit1 before the temporary file is written or a point is added.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim bCalcNorthEast As Boolean
        Dim X, Y, Z, X2, Y2, Z2, dF1Offset As Double
        Dim dF2Offset As Double
        Dim lStat, lNdx, iPntNum, iType1, iType2, iElem1, iElem2 As Integer
        Dim sRetMsg As String
        Dim sOutfile As String
        Dim sFeatureCode As String
        Dim lNum, lNumbr As Integer
        Dim sFile As String
        Dim sType, sText As String
        Dim sBaseName As String
        Dim lLenFe As Short
        Dim lLenMs As Short


        If Len(UsrctlSelectChainID1.txtRefChain.Text) <= 0 Then
            MsgBox("Two chains must be selected/entered.")
            GoTo exit1
        ElseIf Len(UsrctlSelectChainID2.txtRefChain.Text) <= 0 Then
            MsgBox("Two chains must be selected/entered.")
            GoTo exit1
        End If

        lNdx = FindChainIndex(UsrctlSelectChainID1.txtRefChain.Text)
        If lNdx < 0 Then
            MsgBox("The First Reference Chain ID does not exist.")
            GoTo exit1
        End If
        lNdx = FindChainIndex(UsrctlSelectChainID2.txtRefChain.Text)
        If lNdx < 0 Then
            MsgBox("The Second Reference Chain ID does not exist.")
            GoTo exit1
        End If
        ' If the target ID already exists, OK keeps the ID unchanged. Cancel replaces the numeric
        ' field with the next free number that FindNextAlphaNumber finds for the ID's prefix. X, Y
        ' and Z from this lookup are passed on to ptatintersect.
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, iPntNum, X, Y, Z) Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sBaseName = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sBaseName, lNumbr)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sBaseName, lNumbr)
            End If
        End If
        ' The reference point comes either from an existing point or from typed coordinates. Typed
        ' coordinates get elevation 0. Val reads the leading number, so "12a" gives 12 and
        ' non-numeric text gives 0.
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            bCalcNorthEast = False
            If Not FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bCalcNorthEast, iPntNum, X2, Y2, Z2) Then
                MsgBox("The Reference Point ID does not exist.")
                GoTo exit1
            End If
        Else
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Reference Point have not been set.")
                GoTo exit1
            End If
            X2 = Val(UsrctlRefPointXY1.txtEasting.Text)
            Y2 = Val(UsrctlRefPointXY1.txtNorthing.Text)
            Z2 = 0.0
        End If

        ' A blank offset counts as 0.
        dF1Offset = 0.0
        If Len(txtOffset1.Text) > 0 Then
            dF1Offset = Val(txtOffset1.Text)
        End If
        dF2Offset = 0.0
        If Len(txtOffset2.Text) > 0 Then
            dF2Offset = Val(txtOffset2.Text)
        End If
        ' The element numbers default to 1 and are replaced by whatever GetPrefixAndNumber takes
        ' from each chain ID.
        iElem1 = 1
        If Len(UsrctlSelectChainID1.txtRefChain.Text) > 0 Then
            sBaseName = ""
            GetPrefixAndNumber(UsrctlSelectChainID1.txtRefChain.Text, sBaseName, iElem1)
        End If
        iElem2 = 1
        If Len(UsrctlSelectChainID2.txtRefChain.Text) > 0 Then
            sBaseName = ""
            GetPrefixAndNumber(UsrctlSelectChainID2.txtRefChain.Text, sBaseName, iElem2)
        End If

        iPntNum = 44
        iType1 = 12
        iType2 = 12
        lNdx = 1
        sFeatureCode = ""
        ' Index 0 never supplies a feature code. Otherwise the code is the item text up to the
        ' first space, so "TREE Oak tree" gives "TREE".
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sText = UsrctlFeatureCode1.cboFeatureCode.Items.Item(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sFeatureCode = sText
            If InStr(1, sText, " ") > 0 Then sFeatureCode = Mid(sText, 1, InStr(1, sText, " ") - 1)
        End If

        ' The first chain creates the file in Output mode and the second is appended to it. The
        ' file name and its length are both passed to ptatintersect.
        sFile = gsJob & ".~gm"
        lLenFe = Len(sFile)
        sOutfile = UsrctlSelectChainID1.txtRefChain.Text
        sType = "Output"
        lStat = WriteGeoFile(sFile, sOutfile, sType, 1)

        sOutfile = UsrctlSelectChainID2.txtRefChain.Text
        sType = "Append"
        lStat = WriteGeoFile(sFile, sOutfile, sType, 2)

        Z2 = 0.0
        ' The message is set to a fixed text so that its length can be sent as lLenMs. When
        ' ptatintersect returns a negative status, this text is shown and nothing is added.
        sRetMsg = "Calling ptatintersect                   42"
        lLenMs = Len(sRetMsg)
        lStat = ptatintersect(X, Y, Z, X2, Y2, Z2, iType1, iElem1, dF1Offset, iType2, iElem2, dF2Offset, iPntNum, lNdx, lLenFe, sFile, lLenMs, sRetMsg)
        If lStat < 0 Then
            MsgBox(sRetMsg)
            GoTo exit1
        End If

        ' Each value is rounded to four decimals by formatting it and parsing it back, so
        ' 1234.567891 becomes 1234.5679.
        X = CDbl(Format(X, "0.0000"))
        Y = CDbl(Format(Y, "0.0000"))
        Z = CDbl(Format(Z, "0.0000"))
        Z2 = CDbl(Format(Z2, "0.0000"))
        ' When both elevations are nonzero, the user picks one. lSolution 0 aborts, 2 takes Z2,
        ' and any other value keeps Z. When only Z2 is nonzero, it is used without asking.
        If Z <> 0.0 And Z2 <> 0.0 Then
            MultSolutions.lblNorth1.Text = Format(Y, "########.0000")
            MultSolutions.lblEast1.Text = Format(X, "########.0000")
            MultSolutions.lblElev1.Text = Format(Z, "########.0000")
            MultSolutions.lblNorth2.Text = Format(Y, "########.0000")
            MultSolutions.lblEast2.Text = Format(X, "########.0000")
            MultSolutions.lblElev2.Text = Format(Z2, "########.0000")
            MultSolutions.ShowDialog()
            If lSolution = 0 Then GoTo exit1
            If lSolution = 2 Then
                Z = Z2
            End If
        ElseIf Z = 0.0 And Z2 <> 0.0 Then
            Z = Z2
        End If

        ' The fixed tag is put first and joined to any user tags with "~".
        strTagValue = "CM:COGO GENERATED POINT - POINT AT INTERSECTION OF TWO CHAINS~" & strTagValue
        lStat = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, X, Y, Z, sFeatureCode, True, strTagValue)
        ' After the point is added, the numeric field moves to the next number for the current
        ' point prefix, ready for the next Apply.
        lNum = GetNextPointNumber(theCurrentPointPrefix)
        UsrctlPointID1.txtNumeric.Text = Format(lNum, "")
        strTagValue = ""

        ' The temporary chain file is deleted only on this successful path.
        If Dir(sFile) <> "" Then
            Kill(sFile)
        End If

exit1:
    End Sub

    ''' <summary>
    ''' Only OK copies the edited tags back. Cancel leaves the pending tags unchanged, and the
    ''' dialog is disposed either way.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim dlg As New frmEditTags
        Dim lStat As Integer

        dlg.TagType = "Point"
        dlg.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        dlg.TagIndex = 0
        dlg.TagValue = strTagValue
        lStat = dlg.ShowDialog()
        If lStat = DialogResult.OK Then
            strTagValue = dlg.TagValue
        End If
        dlg.Dispose()


    End Sub


    Public Property myCaller() As Form

        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal Value As Form)

            frmMyCaller = Value
        End Set
    End Property
    Public Property TbNdx() As Integer

        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal Value As Integer)

            nTbNdx = Value
        End Set
    End Property


    ''' <summary>
    ''' Four view messages are handled: 1027 previews a selection in the status bar, 1025 fills an
    ''' ID field, 1026 fills the typed coordinates, and 1028 resets the status bar and highlights.
    ''' MyBase.WndProc runs afterwards for every message, so normal window handling continues.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)

        Dim lNdx, i, k As Integer
        Dim theSelect As SelectedElement

        If m.Msg = 1027 Then
            theSelect = SelectedElementOf(m)

            ' Every selected element is processed in turn, so when several are selected the status
            ' bar shows the last one. The reference point checkbox takes priority over the chain
            ' checkboxes.
            For lNdx = 0 To theSelect.Count - 1
                If UsrctlRefPointXY1.chkEnterActive.Checked Then

                    k = FindPointIndex(theSelect.Name(lNdx))
                    ' A point index counts as found only when it is above 0, while a chain index
                    ' counts as found from 0 upward.
                    If k > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = "Point # " & gsXYZName(k)
                        View.StatusBar1.Items(2).Text = "Feature =" & gsXYZFE(k)

                    Else
                        View.StatusBar1.Items(0).Text = "Select Point"
                        View.StatusBar1.Items(1).Text = ""
                        View.StatusBar1.Items(2).Text = ""
                    End If

                ElseIf UsrctlSelectChainID1.chkEnterActive.Checked Or UsrctlSelectChainID2.chkEnterActive.Checked Then

                    k = FindChainIndex(theSelect.ChainID(lNdx))
                    If k >= 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = "Chain # " & OBStag(k, 1)
                        View.StatusBar1.Items(2).Text = "Feature =" & OBStag(k, 0)

                        ' The chain is highlighted in each draw window from 1 to MaxDrawWin, and
                        ' empty slots are skipped.
                        For i = 1 To View.MaxDrawWin
                            If View.Item(i) Is Nothing Then GoTo nxt9
                            View.Item(i).CWBHighlightAllChain(OBStag(k, 1))

nxt9:
                        Next i
                    Else
                        View.StatusBar1.Items(0).Text = "Select Chain"
                        View.StatusBar1.Items(1).Text = ""
                        View.StatusBar1.Items(2).Text = ""
                    End If

                End If

            Next lNdx

        ElseIf m.Msg = 1025 Then
            theSelect = SelectedElementOf(m)

            ' The same priority applies here: reference point first, then chain 1, then chain 2.
            ' With several elements selected, the last one fills the field.
            For lNdx = 0 To theSelect.Count - 1
                If UsrctlRefPointXY1.chkEnterActive.Checked Then
                    k = FindPointIndex(theSelect.Name(lNdx))
                    UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = theSelect.Name(lNdx)
                ElseIf UsrctlSelectChainID1.chkEnterActive.Checked Then
                    UsrctlSelectChainID1.txtRefChain.Text = theSelect.ChainID(lNdx)
                ElseIf UsrctlSelectChainID2.chkEnterActive.Checked Then
                    UsrctlSelectChainID2.txtRefChain.Text = theSelect.ChainID(lNdx)
                End If

            Next lNdx

        ElseIf m.Msg = 1026 Then
            theSelect = SelectedElementOf(m)

            For lNdx = 0 To theSelect.Count - 1
                If UsrctlRefPointXY1.chkDigitizeActive.Checked Then
                    ' The coordinates are written with four decimals in the invariant culture, so
                    ' a Y1 of "5012.3" becomes "5012.3000" whatever the machine's locale.
                    UsrctlRefPointXY1.txtNorthing.Text = Val(theSelect.Y1(lNdx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXY1.txtEasting.Text = Val(theSelect.X1(lNdx)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                End If
            Next lNdx

        ElseIf m.Msg = 1028 Then
            ' The status bar prompt is rebuilt from whichever input is active, and all highlights
            ' are cleared.
            View.ClearStatusBar()
            If UsrctlRefPointXY1.chkEnterActive.Checked Then
                View.StatusBar1.Items(0).Text = "Select Point"
            ElseIf UsrctlSelectChainID1.chkEnterActive.Checked Or UsrctlSelectChainID2.chkEnterActive.Checked Then
                View.StatusBar1.Items(0).Text = "Select Chain"
            End If
            View.UnhighlightAll()

        End If
        MyBase.WndProc(m)

    End Sub

End Class
