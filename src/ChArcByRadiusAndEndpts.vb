''' <summary>
''' Collects a start point, an end point and a radius, computes the arc's mid point with
''' ArcByRad2Pts, then adds three points and a chain that joins them. Each end comes either from an
''' existing point ID, typed or picked in the view, or from northing, easting and elevation that are
''' typed or digitized; WndProc fills those boxes from the view's messages. Load takes a snapshot of
''' the starting control values, and Reset puts them back. strTagValue holds the chain tags from
''' Edit Tags until Apply uses them. If myCaller is set, closing sends TbNdx back to it and turns
''' off the view's select and digitize modes.
''' </summary>
Public Class ChArcByRadiusAndEndpts

    ''' <summary>
    ''' Reset and Load clear this. Apply puts the CM header in front of it for the new chain and
    ''' clears it afterwards, whether or not the chain was created.
    ''' </summary>
    Private strTagValue As String   'tag value being filled in CM Type form

    'variables for Reset
    Dim lFCPntNdx As Integer
    Dim lFCChnNdx As Integer
    Dim bEnterSP As Boolean
    Dim bEnterEP As Boolean
    Dim sSPID As String
    Dim sSPN As String
    Dim sSPE As String
    Dim sSPEL As String
    Dim sEPID As String
    Dim sEPN As String
    Dim sEPE As String
    Dim sEPEl As String
    Dim sRad As String
    'variable for selected index of the element's table
    Dim lSPElNdx As Integer
    Dim lEPElNdx As Integer



    Dim frmMyCaller As System.Windows.Forms.Form        ' Pointer to form that called this one.
    Public Property myCaller() As System.Windows.Forms.Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property

    'This tablendx is taken from the caller with its name

    Dim nTbNdx As Integer  ' holds table index taken from the caller
    ''' <summary>
    ''' The only use shown is in FormClosed, where the value goes back to the caller as the last
    ''' argument of message 1044.
    ''' </summary>
    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

    Private Sub ChArcByRadiusAndEndpts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'reset default cursor
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' The caller may already be closed, and using the Handle of a disposed form would fail. So
        ' the message is sent only when the caller is still alive.
        If frmMyCaller IsNot Nothing Then
            If Not frmMyCaller.IsDisposed Then
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If

        'Turn off select and digitize modes
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    ''' <summary>
    ''' This runs before the user changes anything, so the snapshot below holds the designer or
    ''' caller defaults.
    ''' </summary>
    Private Sub ChArcByRadiusAndEndpts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Give the pt ids better labels for CM
        UsrctlPointID1.lblNewPointID.Text = "First Point ID:"
        UsrctlRefPointXYZ1.gbReferencePt.Text = "Start Point"
        UsrctlRefPointXYZ2.gbReferencePt.Text = "End Point"

        'set variables for Reset functionality
        lFCPntNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lFCChnNdx = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
        sRad = txtRadius.Text
        bEnterSP = UsrctlRefPointXYZ1.rdoEnterPoint.Checked
        bEnterEP = UsrctlRefPointXYZ2.rdoEnterPoint.Checked
        sSPID = UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text
        sSPN = UsrctlRefPointXYZ1.txtNorthing.Text
        sSPE = UsrctlRefPointXYZ1.txtEasting.Text
        sSPEL = UsrctlRefPointXYZ1.txtElevation.Text
        sEPID = UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text
        sEPN = UsrctlRefPointXYZ2.txtNorthing.Text
        sEPE = UsrctlRefPointXYZ2.txtEasting.Text
        sEPEl = UsrctlRefPointXYZ2.txtElevation.Text

        strTagValue = ""    'init tag value

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
 
    ''' <summary>
    ''' Restores every control that Load recorded. The chain ID and new point ID are not in the
    ''' snapshot, so the numbers Apply moved forward are kept.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        'reset elements
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCPntNdx
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCChnNdx
        txtRadius.Text = sRad
        UsrctlRefPointXYZ1.rdoEnterPoint.Checked = bEnterSP
        UsrctlRefPointXYZ2.rdoEnterPoint.Checked = bEnterEP
        UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = sSPID
        UsrctlRefPointXYZ1.txtNorthing.Text = sSPN
        UsrctlRefPointXYZ1.txtEasting.Text = sSPE
        UsrctlRefPointXYZ1.txtElevation.Text = sSPEL
        UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text = sEPID
        UsrctlRefPointXYZ2.txtNorthing.Text = sEPN
        UsrctlRefPointXYZ2.txtEasting.Text = sEPE
        UsrctlRefPointXYZ2.txtElevation.Text = sEPEl

        txtRadius.Focus()       'set focus
        strTagValue = ""        'init tag value
    End Sub

    '
    '   NAME:   btnApply_Click
    '
    '   DESC:   Apply click creates points and the Chain
    '

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim strNewPointID As String
        Dim strNewPointCode As String
        Dim strNewLabel As String
        Dim strChainCode As String
        Dim strChainLabel As String
        Dim bRetStat As Boolean
        Dim dNorthing As Double
        Dim dEasting As Double
        Dim dElev As Double
        Dim dQ2N As Double
        Dim dQ2E As Double
        Dim dQ2EL As Double
        Dim dQ3N As Double
        Dim dQ3E As Double
        Dim dQ3EL As Double
        Dim dQ4N As Double
        Dim dQ4E As Double
        Dim dQ4EL As Double

        Dim dRadius As Double
        Dim lReturnStatus As Integer
        Dim iLenMsg As Short
        Dim sMsg As String

        Dim sTmpStr As String
        Dim lCurrentNumber As Integer
        Dim FCString As String
        Dim bOverwrite As Boolean
        Dim lPtListNdx As Integer
        Dim sCurPrefix As String
        Dim lCurNumber As Integer
        Dim lNewNumber As Integer
        'fill tmp 2x variables with element 1
        Dim dQ1N As Double
        Dim dQ1E As Double
        Dim dQ1EL As Double

        'check Chain ID and update it if needed
        lCurrentNumber = FindChainIndex(UsrctlChainID1.txtChainID.Text)
        If lCurrentNumber >= 0 Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            sCurPrefix = ""
            Call GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, _
                                  sCurPrefix, lCurNumber)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sCurPrefix, lCurNumber)
        End If

        'check first point ID and update it
        bOverwrite = FindPoint(UsrctlPointID1.txtPointID.Text, False, lPtListNdx, dQ1N, dQ1E, dQ1EL)
        If bOverwrite Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been " & _
                   "defined.  OK to Overwrite, Cancel for Next Available.", _
                      MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sCurPrefix = ""
                Call GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, _
                                      sCurPrefix, lCurNumber)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sCurPrefix, lCurNumber)
            End If
        End If

        'get radius
        dRadius = 0.0#
        ' Val takes the leading number, and Format rounds it to four decimals. For example,
        ' "25.123456" gives 25.1235. Text that is not a number, such as "abc", gives 0 and is
        ' rejected as a zero radius.
        If Len(txtRadius.Text) > 0 Then
            dRadius = CDbl(Format(Val(txtRadius.Text), "0.0000"))
            If dRadius = 0.0# Then
                MsgBox("Please enter a valid non-zero Radius value.")
                Exit Sub
            End If
        Else
            MsgBox("Please enter the Radius value.")
            Exit Sub
        End If

        'Get first point
        If UsrctlRefPointXYZ1.rdoEnterPoint.Checked Then

            bRetStat = False
            bRetStat = FindPoint(UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text, _
                                bRetStat, lPtListNdx, dQ2E, dQ2N, dQ2EL)

            If Not bRetStat Then
                MsgBox("The Starting Point ID does not exist.")
                Exit Sub
            End If

        Else
            ' Only northing and easting are required. A blank elevation reads as -99999, no elevation.
            If Len(UsrctlRefPointXYZ1.txtNorthing.Text) <= 0 Or _
                Len(UsrctlRefPointXYZ1.txtEasting.Text) <= 0 Then

                MsgBox("The Coordinates of the Starting Point have not been set.")
                Exit Sub
            End If

            dQ2E = Val(UsrctlRefPointXYZ1.txtEasting.Text)
            dQ2N = Val(UsrctlRefPointXYZ1.txtNorthing.Text)
            ' Coordinates are rounded to four decimals in the same way as the radius. The -99999
            ' for a blank elevation stays -99999 after rounding.
            If Len(UsrctlRefPointXYZ1.txtElevation.Text) > 0 Then dQ2EL = Val(UsrctlRefPointXYZ1.txtElevation.Text) Else dQ2EL = -99999
            dQ2E = CDbl(Format(dQ2E, "0.0000"))
            dQ2N = CDbl(Format(dQ2N, "0.0000"))
            dQ2EL = CDbl(Format(dQ2EL, "0.0000"))
        End If

        'Get second point
        If UsrctlRefPointXYZ2.rdoEnterPoint.Checked Then

            bRetStat = False
            bRetStat = FindPoint(UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text, _
                                bRetStat, lPtListNdx, dQ3E, dQ3N, dQ3EL)

            If Not bRetStat Then
                MsgBox("The Ending Point ID does not exist.")
                Exit Sub
            End If

        Else
            If Len(UsrctlRefPointXYZ2.txtNorthing.Text) <= 0 Or _
                Len(UsrctlRefPointXYZ2.txtEasting.Text) <= 0 Then

                MsgBox("The Coordinates of the Ending Point have not been set.")
                Exit Sub
            End If

            dQ3E = Val(UsrctlRefPointXYZ2.txtEasting.Text)
            dQ3N = Val(UsrctlRefPointXYZ2.txtNorthing.Text)
            If Len(UsrctlRefPointXYZ2.txtElevation.Text) > 0 Then dQ3EL = Val(UsrctlRefPointXYZ2.txtElevation.Text) Else dQ3EL = -99999
            dQ3E = CDbl(Format(dQ3E, "0.0000"))
            dQ3N = CDbl(Format(dQ3N, "0.0000"))
            dQ3EL = CDbl(Format(dQ3EL, "0.0000"))

        End If

        'get the first point's feature class
        FCString = ""
        ' Index 0, and -1 for no selection, leaves the feature code empty. Otherwise the code is
        ' the item text before its first space; for example, "EP Edge of pavement" gives "EP".
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sTmpStr = CStr(UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex))
            FCString = Mid(sTmpStr, 1, InStr(1, sTmpStr, " ") - 1)

        End If

        'get the chain's feature class
        strChainCode = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sTmpStr = CStr(UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex))
            strChainCode = Mid(sTmpStr, 1, InStr(1, sTmpStr, " ") - 1)

        End If


        'compute the arc's mid point from the end points and the radius
        sMsg = "Calling argbyrad2pts                    42"
        iLenMsg = Len(sMsg)
        lReturnStatus = ArcByRad2Pts(dQ4E, dQ4N, dQ4EL, dQ2E, dQ2N, dQ2EL, _
        dQ3E, dQ3N, dQ3EL, dRadius, iLenMsg, sMsg)

        If lReturnStatus >= 0 Then

            strChainLabel = ""
            strNewPointCode = UsrctlPointID1.lblNewPointID.Text
            'now average the elevations
            If ((dQ2EL <> -99999) And (dQ3EL <> -99999)) Then
                dQ4EL = (dQ2EL + dQ3EL) / 2
            Else
                dQ4EL = -99999
            End If

            'Add Begin Point
            lReturnStatus = AddPoint(UsrctlPointID1.txtPointID.Text, "P", dQ2E, dQ2N, dQ2EL, FCString, True, _
                                "CM:COGO GENERATED POINT -  ARC SEGMENT CHAIN BY RADIUS AND END POINTS")

            If lReturnStatus > 0 Then
                strChainLabel = UsrctlPointID1.txtPointID.Text
                lNewNumber = GetNextPointNumber(theCurrentPointPrefix)
                UsrctlPointID1.txtNumeric.Text = Format(lNewNumber)

                'Add new Mid Point
                lReturnStatus = AddPoint(UsrctlPointID1.txtPointID.Text, "C", dQ4E, dQ4N, dQ4EL, FCString, True, _
                                        "CM:COGO GENERATED POINT -  ARC SEGMENT CHAIN BY RADIUS AND END POINTS")

                If lReturnStatus > 0 Then
                    strChainLabel = strChainLabel & "," & UsrctlPointID1.txtPointID.Text
                    lNewNumber = GetNextPointNumber(theCurrentPointPrefix)
                    UsrctlPointID1.txtNumeric.Text = Format(lNewNumber)

                    'Add End Point
                    lReturnStatus = AddPoint(UsrctlPointID1.txtPointID.Text, "P", dQ3E, dQ3N, dQ3EL, FCString, True, _
                                        "CM:COGO GENERATED POINT -  ARC SEGMENT CHAIN BY RADIUS AND END POINTS")

                    If lReturnStatus > 0 Then
                        strChainLabel = strChainLabel & "," & UsrctlPointID1.txtPointID.Text
                        lNewNumber = GetNextPointNumber(theCurrentPointPrefix)
                        UsrctlPointID1.txtNumeric.Text = Format(lNewNumber)

                    Else
                        ' Exiting here adds no chain. Points already added in this Apply stay in
                        ' place, and strTagValue is not cleared.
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

            'Create Chain
            strTagValue = "CM:COGO GENERATED CHAIN -  ARC SEGMENT CHAIN BY RADIUS AND END POINTS" _
                           & "~" & strTagValue
            bRetStat = CreateNewChain(UsrctlChainID1.txtChainID.Text, strChainCode, strChainLabel, _
                                        strTagValue, True)

            ' The chain number moves forward only when the chain was created. The redraw and the
            ' tag reset below happen in either case.
            If bRetStat Then
                lNewNumber = GetNextChainNumber(theCurrentChainPrefix)
                UsrctlChainID1.txtNumeric.Text = Format(lNewNumber)
            End If

            'Redraw graphic on view
            ReDraw(0)
            strTagValue = ""   'reset tag value

        Else
            MsgBox(sMsg)
        End If

    End Sub

    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        ' ShowDialog does not dispose the form when it closes, so it is disposed here. The edited
        ' value is copied back only when the user confirms with OK.
        Dim frmEditT As New frmEditTags
        Dim nReturn As Integer

        frmEditT.TagType = "Chain"
        frmEditT.TagElem = Trim(UsrctlChainID1.txtChainID.Text)
        ' CM tags are kept per chain ID, which is why TagElem carries the trimmed chain ID and the
        ' index is 0.
        frmEditT.TagIndex = 0                        'Not used for CM Type for Chains
        frmEditT.TagValue = strTagValue
        nReturn = frmEditT.ShowDialog
        If nReturn = Windows.Forms.DialogResult.OK Then
            strTagValue = frmEditT.TagValue
        End If
        frmEditT.Dispose()


    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Listen for operating system messages (will listen for SD Select and Digitize messages)
        ' ********************************************************************************************
        ' *  ByVal lPointer As Object                            Boxed SelectedElement structure     *
        ' *                                                      taken from the message's lParam.    *
        ' *  ByVal structElement As SelectedElement              SelectedElement structure matching  *
        ' *                                                      the one passed into the dll.        *
        ' *  ByVal iCt As Integer                                Loop counter                        *
        ' ********************************************************************************************
        Dim lPointer As Object, iCt As Integer
        Dim structElement As SelectedElement
        Dim dZ As Double

        ' 1025 is handled as a selection: each selected element's Name goes into the point ID box
        ' of whichever reference control has chkEnterActive checked. The start control wins if
        ' both are checked. With several elements the loop keeps overwriting, so the last name
        ' remains.
        If m.Msg = 1025 Then
            lPointer = SelectedElementOf(m)
            structElement = CType(lPointer, SelectedElement)
            For iCt = 0 To structElement.Count - 1

                If (UsrctlRefPointXYZ1.chkEnterActive.Checked = True) Then
                    UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = structElement.Name(iCt)
                ElseIf (UsrctlRefPointXYZ2.chkEnterActive.Checked = True) Then
                    UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text = structElement.Name(iCt)
                End If
            Next

        ElseIf m.Msg = 1026 Then
            lPointer = SelectedElementOf(m)
            structElement = CType(lPointer, SelectedElement)

            For iCt = 0 To structElement.Count - 1
                If (UsrctlRefPointXYZ1.chkDigitizeActive.Checked = True) Then
                    UsrctlRefPointXYZ1.txtNorthing.Text = Val(structElement.Y1(iCt)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXYZ1.txtEasting.Text = Val(structElement.X1(iCt)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    dZ = -99999
                    UsrctlRefPointXYZ1.txtElevation.Text = ""

                ElseIf (UsrctlRefPointXYZ2.chkDigitizeActive.Checked = True) Then
                    UsrctlRefPointXYZ2.txtNorthing.Text = Val(structElement.Y1(iCt)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXYZ2.txtEasting.Text = Val(structElement.X1(iCt)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    dZ = -99999
                    UsrctlRefPointXYZ2.txtElevation.Text = ""
                End If
            Next


        End If

        ' As always, we let the base Form object take care of the message now.
        MyBase.WndProc(m)
    End Sub

End Class
