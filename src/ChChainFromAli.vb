' A dialog that builds a new chain of points along a compiled alignment between two stations. On
' load it records the control selections so Reset can restore them. Apply writes a temporary
' geometry file, calls ChainFromAlignment, reads back one X,Y,Z,code line per generated point,
' adds each as a point, then creates one chain from the collected point IDs. WndProc takes
' map-view messages that pick the alignment or turn a digitized location into a begin or end
' station. On close it posts a message back to the calling form so the form can refocus the cell
' at TbNdx.
Imports System.Runtime.InteropServices

Public Class ChChainFromAli

    ''' <summary>
    ''' Tags typed through Edit Tags. The value is cleared on load, on Reset and after each Apply,
    ''' so tags never carry over to a second chain.
    ''' </summary>
    Private strTagValue As String
    ''' <summary>
    ''' Selections and station text captured once in Load; Reset writes them back into the controls.
    ''' </summary>
    Private lFCPntNdx As Integer
    Private lFCChnNdx As Integer
    Private lElvNdx1 As Integer   'NEED FOR INDEX FOR CREST
    Private lAliNdx As Integer
    Private bChk As Boolean
    Private sBegSta As String
    Private sEndSta As String

    Private nTbNdx As Integer  ' Index to the caller's cell - to send focus back to generating control
    Private frmMyCaller As Form

    ''' <summary>
    ''' Set by the opening form before the dialog is shown. FormClosed sends its refocus message to
    ''' this form, using the index held in TbNdx.
    ''' </summary>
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
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

    Private Sub ChChainFromAli_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Cursor.Current = Cursors.Default

        ' Send a message to the parent (calling) form, if any, telling it to activate the textbox cell needing focus.
        ' This is a user defined window message (value = 1000 + 44)
        If Not frmMyCaller Is Nothing Then
            If Not frmMyCaller.IsDisposed Then
                ' The cell index goes in lParam, so the caller can tell which textbox should get
                ' focus again.
                SendMessage(frmMyCaller.Handle, 1000 + 44, 0, nTbNdx)
            End If
        End If

        View.DeactivateDigitize()  'In case the button to begineditcreate was pressed several times.
        View.DeactivateSelect()    'in case button selected but no clicks.
        View.ClearStatusBar()
    End Sub

    Private Sub ChChainFromAli_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' With no alignments there is nothing to run against, so the dialog closes at once and the
        ' toolbar button that opened it is unchecked.
        If UsrctlAlignStaRng1.cboAlignment.Items.Count = 0 Then
            MsgBox("At least one alignment must be compiled and displayed.")
            Me.Close()
            Cursor.Current = Cursors.Default
            View.SetLastCommand("tbrPtIntersectionChainAlign")
            View.tbrTool.Refresh()
            CType(frmCogoPoints.Toolbar.Items("tbrPtIntersectionChainAlign"), ToolStripButton).Checked = False

        Else
            ' These initial values are what btnReset_Click restores.
            lFCChnNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
            lFCPntNdx = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
            lAliNdx = UsrctlAlignStaRng1.cboAlignment.SelectedIndex
            sBegSta = UsrctlAlignStaRng1.txtBegSta.Text
            sEndSta = UsrctlAlignStaRng1.txtEndSta.Text

            UsrctlAlignStaRng1.cboAlignment.Focus()

            strTagValue = ""
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Puts every control back to its state at load and drops any edited tags.
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCChnNdx
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCPntNdx
        UsrctlAlignStaRng1.cboAlignment.SelectedIndex = lAliNdx
        UsrctlAlignStaRng1.txtBegSta.Text = sBegSta
        UsrctlAlignStaRng1.txtEndSta.Text = sEndSta
        UsrctlAlignStaRng1.txtBegSta.SelectionStart = 0
        UsrctlAlignStaRng1.txtBegSta.Focus()

        strTagValue = ""
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim char1, szAliFilename, szOutFilename, pfx, sFeaCode, sRetMsg, sAlignment, sChar, sPtCode As String
        Dim dBuf1, dBuf2, dBuf3, dBufElev1, dBufElev2, dBufElev3 As Double
        Dim i, nIndex, Result, nFileNum, nNewIndex, nElevNdx1 As Integer
        Dim dBegSta, dEndSta, dBegOff, dEndOff As Double
        Dim nID, lLenAliFil, lLenOutFil, lLenMsg, lLenCallMsg As Short
        Dim nTest As Integer
        Dim bBegin As Boolean
        Dim bCrest As Boolean
        Dim sChnID, sPtList As String
        Dim bStatus As Boolean
        Dim s, newpoint As String
        Dim sPrefixNew As String
        Dim nNumericPortionNew As Integer
        Dim ptTOLData() As String

        'See if chainid it unique
        nIndex = FindChainIndex(UsrctlChainID1.txtChainID.Text)
        If nIndex >= 0 Then
            MsgBox("Chain with this number already exists.  Select OK to use the next available number.")
            ' Get the next available ID
            sPrefixNew = ""
            GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sPrefixNew, nNumericPortionNew)

            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sPrefixNew, nNumericPortionNew)
        End If

        ' OK keeps the existing ID, and AddPoint then overwrites that point. Cancel moves the
        ' numeric part on to the next free point number.
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, nElevNdx1, dBuf1, dBuf2, dBuf3) Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", vbOKCancel) = vbCancel Then
                ' Get the next available ID
                sPrefixNew = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefixNew, nNumericPortionNew)

                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefixNew, nNumericPortionNew)

            End If
        End If

        ' Write Alignment File
        szOutFilename = gsJob & ".~gm"
        lLenOutFil = Len(szOutFilename)
        sAlignment = UsrctlAlignStaRng1.cboAlignment.SelectedItem
        sFeaCode = "Output"
        Result = WriteHAGeoFile(szOutFilename, sAlignment, sFeaCode, 1)

        ' A non-zero result from writing the geometry file ends Apply without any message.
        If Result <> 0 Then
            Exit Sub
        End If

        sRetMsg = gsJob & ".~ch"
        lLenMsg = Len(sRetMsg)

        szAliFilename = gsJobPath & UsrctlAlignStaRng1.cboAlignment.SelectedItem
        lLenAliFil = Len(szAliFilename)
        nID = 1

        ' -1 stands for an empty station box. The swap below and the call both rely on that
        ' sentinel.
        dBegSta = -1.0#
        If Len(UsrctlAlignStaRng1.txtBegSta.Text) > 0 Then
            If InStr(UsrctlAlignStaRng1.txtBegSta.Text, "+") > 0 Then
                ' Convert Station string to station number
                char1 = ""
                ' Every "+" is removed before Val, so "12+50.5" becomes "1250.5", which gives
                ' 1250.5. Text without "+" goes straight to Val.
                For i = 1 To Len(UsrctlAlignStaRng1.txtBegSta.Text)
                    sChar = Mid$(UsrctlAlignStaRng1.txtBegSta.Text, i, 1)
                    If sChar <> "+" Then
                        char1 = char1 & sChar
                    End If
                Next i

                dBegSta = Val(char1)
            Else
                dBegSta = Val(UsrctlAlignStaRng1.txtBegSta.Text)
            End If
        End If

        dEndSta = -1.0#
        If Len(UsrctlAlignStaRng1.txtEndSta.Text) > 0 Then
            If InStr(UsrctlAlignStaRng1.txtEndSta.Text, "+") > 0 Then
                ' Convert Station string to station number
                char1 = ""
                For i = 1 To Len(UsrctlAlignStaRng1.txtEndSta.Text)
                    sChar = Mid$(UsrctlAlignStaRng1.txtEndSta.Text, i, 1)
                    If sChar <> "+" Then
                        char1 = char1 & sChar
                    End If

                Next i

                dEndSta = Val(char1)
            Else
                dEndSta = Val(UsrctlAlignStaRng1.txtEndSta.Text)
            End If

        End If

        ' The stations are swapped only when an end station was given. For example, begin "12+50"
        ' (1250) and end "10+00" (1000) are exchanged in both the boxes and the numbers. An empty
        ' end (-1) is never swapped.
        If dEndSta >= 0 And dEndSta < dBegSta Then
            ' Reverse Sta
            char1 = UsrctlAlignStaRng1.txtEndSta.Text
            UsrctlAlignStaRng1.txtEndSta.Text = UsrctlAlignStaRng1.txtBegSta.Text
            UsrctlAlignStaRng1.txtBegSta.Text = char1
            dBuf1 = dEndSta
            dEndSta = dBegSta
            dBegSta = dBuf1
        End If

        ' Feature code applied to all new points
        pfx = ""

        ' Index 0 leaves the code empty. Otherwise the code is the item text up to its first
        ' space. pfx is passed to every AddPoint, and sFeaCode below goes to the chain.
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            s = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            pfx = Mid$(s, 1, InStr(1, s, " ") - 1)
        End If

        sFeaCode = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            s = UsrctlFeatureCode2.cboFeatureCode.Items(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            sFeaCode = Mid$(s, 1, InStr(1, s, " ") - 1)
        End If

        dBegOff = 0.0#   'not -1.0, so it won't go into special mode
        dEndOff = 0.0#   'not -1.0, so it won't go into special mode

        sAlignment = UsrctlAlignStaRng1.cboAlignment.SelectedItem
        sChnID = UsrctlChainID1.txtChainID.Text
        sPtList = UsrctlPointID1.txtPointID.Text

        char1 = "Calling chainfromalignment              42"
        lLenCallMsg = Len(char1)

        ' Each string goes with its length for the DLL. char1 also serves as the message buffer,
        ' and its text is shown when the result is negative.
        Result = ChainFromAlignment(dBegSta, dEndSta, dBegOff, dEndOff, nID, lLenAliFil, _
                                    szAliFilename, lLenMsg, sRetMsg, lLenCallMsg, char1)

        If Result >= 0 Then
            newpoint = UsrctlPointID1.lblNewPointID.Text
            nFileNum = FreeFile()
            ' The result file named in sRetMsg is read line by line.
            FileOpen(nFileNum, sRetMsg, OpenMode.Input)
            'Process the output file

            char1 = ""
            sPtList = ""
            bCrest = False
            bBegin = False
            dBufElev1 = dBufElev1 = dBufElev2 = 0.0#

            Do While Not EOF(nFileNum)
                'EACH point coordinate with ",P" C is crest
                char1 = LineInput(nFileNum)
                ptTOLData = Split(char1, ",")
                ' Each line must have exactly four comma-separated fields: X, Y, Z and a code. A
                ' line with any other count is reported and skipped, and reading goes on.
                If UBound(ptTOLData) <> 3 Then
                    MsgBox("Error Reading Point Data - the following line should have X,Y,Z Coordinates:" & vbCrLf & char1)
                Else
                    ' Coordinates are rounded to four decimals by formatting and then parsing them
                    ' back.
                    dBuf1 = CDbl(Format(Val(ptTOLData(0)), "0.0000"))
                    dBuf2 = CDbl(Format(Val(ptTOLData(1)), "0.0000"))
                    dBuf3 = CDbl(Format(Val(ptTOLData(2)), "0.0000"))
                    sPtCode = ptTOLData(3)

                    ' And binds tighter than Or here. The first point, whatever its code, and any
                    ' "P" point while no crest is open, only record its elevation as the one
                    ' before a crest. So a "C" on the first line never opens a crest.
                    If Len(sPtList) <= 0 Or sPtCode = "P" And bBegin = False Then
                        dBufElev2 = dBuf3
                    Else
                        ' A "C" opens a crest and keeps the elevation of the point before it. Its
                        ' point index is stored after AddPoint.
                        If sPtCode = "C" Then
                            bBegin = True
                            dBufElev3 = dBufElev2
                            nElevNdx1 = -1
                        End If

                        ' The first "P" after an open crest supplies the elevation on the far side
                        ' and triggers the averaging below.
                        If bBegin = True And sPtCode = "P" Then
                            dBufElev1 = dBuf3
                            bCrest = True
                            bBegin = False
                        End If
                    End If

                    ' The point ID comes from the control on each pass. This line and the list
                    ' below therefore depend on what the control shows after the previous pass
                    ' advanced the number.
                    nNewIndex = AddPoint(UsrctlPointID1.txtPointID.Text, sPtCode, dBuf1, dBuf2, dBuf3, pfx, _
                        True, "CM:COGO GENERATED POINT - CHAIN FROM AN ALIGNMENT")

                    If sPtCode = "C" Then nElevNdx1 = nNewIndex

                    If Len(sPtList) <= 0 Then
                        sPtList = UsrctlPointID1.txtPointID.Text
                    Else
                        sPtList = sPtList & "," & UsrctlPointID1.txtPointID.Text
                    End If

                    ' The crest point's elevation is replaced by the mean of its two neighbours.
                    ' For example, P at Z 100, C at Z 105 and P at Z 102 give the crest Z
                    ' (100+102)/2 = 101. Only a positive stored index is updated, and the state is
                    ' reset for the next crest.
                    If bCrest = True Then
                        If nElevNdx1 > 0 Then
                            gfXYZElevation(nElevNdx1) = (dBufElev3 + dBufElev1) / 2
                        End If
                        bCrest = False
                        bBegin = False
                        nElevNdx1 = -1
                    End If

                    ' The numeric box is advanced after each point, so the next line gets a new
                    ' ID.
                    nTest = GetNextPointNumber(theCurrentPointPrefix)
                    UsrctlPointID1.txtNumeric.Text = Format(nTest, "")

                    UsrctlPointID1.lblNewPointID.Text = "Adding Point:"

                    UsrctlPointID1.Refresh()
                End If

            Loop

            ' Puts back the label text that the loop replaced with "Adding Point:".
            UsrctlPointID1.lblNewPointID.Text = newpoint

            FileClose(nFileNum)
            ' A fixed description is joined with "~" ahead of any tags the user entered.
            strTagValue = "CM:COGO GENERATED CHAIN - CHAIN FROM AN ALIGNMENT" & "~" & strTagValue

            ' The chain is built from the comma-separated list of point IDs in file order.
            bStatus = CreateNewChain(UsrctlChainID1.txtChainID.Text, sFeaCode, sPtList, strTagValue, True)

            ' The chain number is advanced only when the chain was created, so a failed attempt
            ' keeps its ID.
            If bStatus = True Then
                nTest = GetNextChainNumber(theCurrentChainPrefix)
                UsrctlChainID1.txtNumeric.Text = Format(nTest, "")
            End If
            ReDraw(0)

            strTagValue = ""

            ' DELETE TEMP FILE
            If Dir(szOutFilename) <> "" Then
                Kill(szOutFilename)
            End If

            If Dir(sRetMsg) <> "" Then
                Kill(sRetMsg)
            End If
        Else
            ' On failure, char1 holds the message from the call.
            MsgBox(char1)

        End If
    End Sub

    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        ' Opens the tag editor for the chain ID now typed in. Edited tags are kept only when the
        ' dialog returns 1, which is DialogResult.OK, and are used at the next Apply.
        Dim fEditTag As New frmEditTags

        Dim Result As Integer

        fEditTag.TagType = "Chain"
        fEditTag.TagElem = Trim(UsrctlChainID1.txtChainID.Text)
        fEditTag.TagIndex = 0
        fEditTag.TagValue = strTagValue
        Result = fEditTag.ShowDialog()
        If Result = 1 Then strTagValue = fEditTag.TagValue
        fEditTag.Dispose()
    End Sub

    ''' <summary>
    ''' 1025-1028 arrive from the map view with lParam carrying a SelectedElement, which
    ''' SelectedElementOf reads back.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim db1, db2, dTestStatNum, dTestOffsetNum As Double
        Dim nResponse As Integer
        Dim i, n As Integer
        Dim SelectedElem As SelectedElement
        Dim szAliFilename, sRetMsg, sMsg As String
        Dim lLenAliFil, lLenHA, lLenMsg As Integer

        ' Select: while either station-entry box is active, the status bar asks to accept a picked
        ' alignment or to select one. The begin box wins when both are checked. Only a FindHAIndex
        ' result above zero counts as found.
        If m.Msg = 1027 Then       'Select
            SelectedElem = CType(SelectedElementOf(m), SelectedElement)
            For i = 0 To SelectedElem.Count - 1
                If UsrctlAlignStaRng1.chkEnterActiveBegin.Checked Then
                    nResponse = FindHAIndex(SelectedElem.ChainID(i))
                    If nResponse > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = SelectedElem.ChainID(i)
                    Else
                        View.StatusBar1.Items(0).Text = "Select Alignment"
                        View.StatusBar1.Items(1).Text = ""
                    End If
                ElseIf UsrctlAlignStaRng1.chkEnterActiveEnd.Checked Then
                    nResponse = FindHAIndex(SelectedElem.ChainID(i))
                    If nResponse > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = SelectedElem.ChainID(i)
                    Else
                        View.StatusBar1.Items(0).Text = "Select Alignment"
                        View.StatusBar1.Items(1).Text = ""
                    End If
                End If
            Next
        ElseIf m.Msg = 1026 Then       'Digitize
            ' Digitize: the picked X,Y is projected onto the selected alignment's file. The
            ' resulting station text goes into the begin or end box, whichever digitize box is
            ' checked.
            SelectedElem = CType(SelectedElementOf(m), SelectedElement)
            For i = 0 To SelectedElem.Count - 1
                ' Call for locator
                If UsrctlAlignStaRng1.chkDigitizeActiveBegin.Checked Then
                    ' Convert point to numbers
                    szAliFilename = gsJobPath + UsrctlAlignStaRng1.cboAlignment.SelectedItem
                    lLenAliFil = Len(szAliFilename)  'get string length for VB passing to C DLL

                    sRetMsg = "                    "
                    lLenMsg = Len(sRetMsg)      'get string length for VB passing to C DLL

                    sMsg = "calling FindStationAtXY                 42"
                    lLenHA = Len(sMsg)          'get string length for VB passing to C DLL


                    dTestStatNum = SelectedElem.X1(i)
                    dTestOffsetNum = SelectedElem.Y1(i)

                    ' A zero return means sMsg now holds the station text. Any other return leaves
                    ' an error text in sMsg, which is shown while the box is cleared so the user
                    ' can pick again.
                    If FindStationAtXY(dTestStatNum, dTestOffsetNum, lLenAliFil, _
                                              szAliFilename, db1, db2, lLenHA, sMsg) = 0 Then
                        UsrctlAlignStaRng1.txtBegSta.Text = EliminateSpaces(sMsg, "LeadTrailing")
                    Else
                        ' ERROR RETURNED User can touch again asking for a new point to be projected to an alignment
                        UsrctlAlignStaRng1.txtBegSta.Text = ""
                        MsgBox(sMsg)

                    End If

                ElseIf UsrctlAlignStaRng1.chkDigitizeActiveEnd.Checked Then
                    ' Convert point to numbers
                    szAliFilename = gsJobPath + UsrctlAlignStaRng1.cboAlignment.SelectedItem
                    lLenAliFil = Len(szAliFilename)  'get string length for VB passing to C DLL

                    sRetMsg = "                    "
                    lLenMsg = Len(sRetMsg)      'get string length for VB passing to C DLL

                    sMsg = "calling FindStationAtXY                 42"
                    lLenHA = Len(sMsg)          'get string length for VB passing to C DLL

                    dTestStatNum = SelectedElem.X1(i)
                    dTestOffsetNum = SelectedElem.Y1(i)

                    If FindStationAtXY(dTestStatNum, dTestOffsetNum, lLenAliFil, _
                                            szAliFilename, db1, db2, lLenHA, sMsg) = 0 Then
                        UsrctlAlignStaRng1.txtEndSta.Text = EliminateSpaces(sMsg, "LeadTrailing")
                    Else
                        ' ERROR RETURNED User can touch again asking for a new point to be projected to an alignment
                        UsrctlAlignStaRng1.txtEndSta.Text = ""
                        MsgBox(sMsg)

                    End If
                End If
            Next
        ElseIf m.Msg = 1025 Then       'Highlight
            ' Highlight: a picked element whose ID matches an alignment name, ignoring case,
            ' becomes the selected alignment. With no entry box active, the status bar is cleared
            ' instead of prompted.
            SelectedElem = CType(SelectedElementOf(m), SelectedElement)
            For i = 0 To SelectedElem.Count - 1
                If UsrctlAlignStaRng1.chkEnterActiveBegin.Checked = True Then
                    For n = 0 To UsrctlAlignStaRng1.cboAlignment.Items.Count - 1
                        If UCase(SelectedElem.ChainID(i)) = UCase(UsrctlAlignStaRng1.cboAlignment.Items(n).ToString) Then
                            UsrctlAlignStaRng1.cboAlignment.SelectedIndex = n
                            View.StatusBar1.Items(0).Text = "Select Alignment"
                            View.StatusBar1.Items(1).Text = ""
                            Exit For
                        End If
                    Next
                ElseIf UsrctlAlignStaRng1.chkEnterActiveEnd.Checked = True Then
                    For n = 0 To UsrctlAlignStaRng1.cboAlignment.Items.Count - 1
                        If UCase(SelectedElem.ChainID(i)) = UCase(UsrctlAlignStaRng1.cboAlignment.Items(n).ToString) Then
                            UsrctlAlignStaRng1.cboAlignment.SelectedIndex = n
                            View.StatusBar1.Items(0).Text = "Select Alignment"
                            View.StatusBar1.Items(1).Text = ""
                            Exit For
                        End If
                    Next
                Else
                    For n = 0 To UsrctlAlignStaRng1.cboAlignment.Items.Count - 1
                        If UCase(SelectedElem.ChainID(i)) = UCase(UsrctlAlignStaRng1.cboAlignment.Items(n).ToString) Then
                            UsrctlAlignStaRng1.cboAlignment.SelectedIndex = n
                            View.ClearStatusBar()
                            Exit For
                        End If
                    Next
                End If
            Next
        ElseIf m.Msg = 1028 Then
            ' Unselect clears the status bar and re-prompts only while a station-entry box is
            ' active. Highlights are always removed.
            View.ClearStatusBar()
            ' UnSelect
            If UsrctlAlignStaRng1.chkEnterActiveBegin.Checked Then
                View.StatusBar1.Items(0).Text = "Select Alignment"
                View.StatusBar1.Items(1).Text = ""
            ElseIf UsrctlAlignStaRng1.chkEnterActiveEnd.Checked Then
                View.StatusBar1.Items(0).Text = "Select Alignment"
                View.StatusBar1.Items(1).Text = ""
            End If
            ' Unhighlight
            View.UnhighlightAll()
        End If


        ' Every message, handled above or not, still goes to the base form so normal window
        ' processing continues.
        MyBase.WndProc(m)
    End Sub


End Class
