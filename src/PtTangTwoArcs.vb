' Dialog that computes two new points tangent to two selected arc segments, with an optional chain
' between them. The user picks the arcs from the drawing, and WndProc copies each picked element's
' ID and endpoints into one of the two arc selectors. Preview and Apply follow the same path: they
' write both arcs to a scratch file named after the job, call ptchnTangent2Arc, then apply the
' elevation rules and round X and Y. Preview only draws temporary aqua graphics and sets
' bTempGraphics. Apply stores the points and the chain and advances the ID fields. Load snapshots
' the initial control values so Reset can restore them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Public Class PtTangTwoArcs

    ''' <summary>
    ''' Tag text for the generated points; it is edited through the tag dialog, prefixed on Apply,
    ''' and cleared after Apply or Reset.
    ''' </summary>
    Private strTagValue As String
    Private strType As String
    ''' <summary>
    ''' This field and the ones below it up to lElNdx2 hold the values the controls had at load
    ''' time, and Reset writes them back.
    ''' </summary>
    Private sArc1Nam As String

    Private sArc2Nam As String
    Private sOff1 As String
    Private sOff2 As String
    Private sElv1 As String
    Private sElv2 As String
    Private lGMndx As Integer
    Private lFCpt As Integer
    Private lFCch As Integer
    Private lTOpt As Integer
    Private lElNdx1 As Integer
    Private lElNdx2 As Integer
    ''' <summary>
    ''' Initial state of the chain check box, kept for Reset.
    ''' </summary>
    Private bChk As Boolean
    ''' <summary>
    ''' True while preview graphics are on screen, so Close, Reset and the next Preview know to call
    ''' ReDraw(0) to clear them.
    ''' </summary>
    Private bTempGraphics As Boolean

    ''' <summary>
    ''' Index handed back to the calling form in the message sent when this dialog closes.
    ''' </summary>
    Private nTbNdx As Integer
    Public Property myCaller() As System.Windows.Forms.Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            frmMyCaller = value
        End Set
    End Property

    ''' <summary>
    ''' Form that opened this dialog; it is notified on close only if it is set and not yet
    ''' disposed.
    ''' </summary>
    Private frmMyCaller As System.Windows.Forms.Form

    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property


    ''' <summary>
    ''' Clears any preview graphics, restores the cursor, and tells the caller the dialog is gone.
    ''' It then switches off digitize and select modes and clears the status bar, so picks stop
    ''' reaching this form.
    ''' </summary>
    Private Sub PtTangTwoArcs_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If bTempGraphics = True Then ReDraw(0)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        If frmMyCaller Is Nothing = False Then
            If frmMyCaller.IsDisposed = False Then
                ' Sends message 1044 to the caller's window, with the tab index as the last
                ' argument.
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    ''' <summary>
    ''' Fills in the defaults, then records them in the snapshot fields. The elevation controls must
    ''' be loaded before their indices are read.
    ''' </summary>
    Private Sub PtTangTwoArcs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sNewPtBase As String
        Dim lNewPtNumber As Integer
        UsrctlPointID1.lblNewPointID.Text = "1st Point ID:"
        UsrctlPointID2.lblNewPointID.Text = "2nd Point ID:"
        lNewPtNumber = 0
        sNewPtBase = ""
        ' Splits the first point ID into prefix and number, so the second ID can default to the
        ' next number. For example, if point 1 is number 100, the search for point 2 starts at
        ' 101.
        GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sNewPtBase, lNewPtNumber)
        UsrctlPointID2.txtNumeric.Text = FindNextAlphaNumber("Points", sNewPtBase, lNewPtNumber + 1)
        UsrctlPointID2.cboAlpha.SelectedIndex = UsrctlPointID1.cboAlpha.SelectedIndex

        cboTangencyOption.Items.Clear()
        cboTangencyOption.Items.Add("Nearest")
        cboTangencyOption.Items.Add("Edge 1")
        cboTangencyOption.Items.Add("Edge 2")
        cboTangencyOption.Items.Add("Diagonal 1")
        cboTangencyOption.Items.Add("Diagonal 2")
        cboTangencyOption.SelectedIndex = 0
        UsrctlSelectArcID1.lblSelectArc.Text = "Select 1st Arc Segment"
        UsrctlSelectArcID2.lblSelectArc.Text = "Select 2nd Arc Segment"
        ' Chain ID and chain feature code are editable only while a chain is requested. The same
        ' rule is applied in chkChain_CheckedChanged.
        If chkChain.Checked = True Then
            UsrctlChainID1.txtChainID.Enabled = True
            UsrctlChainID1.cboAlpha.Enabled = True
            UsrctlChainID1.txtNumeric.Enabled = True
            UsrctlFeatureCode2.Enabled = True
        Else
            UsrctlChainID1.txtChainID.Enabled = False
            UsrctlChainID1.cboAlpha.Enabled = False
            UsrctlChainID1.txtNumeric.Enabled = False
            UsrctlFeatureCode2.Enabled = False
        End If
        bChk = chkChain.Checked
        lGMndx = UsrctlGMCode1.cboGMCode.SelectedIndex
        lFCpt = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        lFCch = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
        lTOpt = cboTangencyOption.SelectedIndex
        sArc1Nam = UsrctlSelectArcID1.txtArcID.Text
        sArc2Nam = UsrctlSelectArcID2.txtArcID.Text
        sOff1 = txtOffset1.Text
        sOff2 = txtOffset2.Text
        sElv1 = txtElevation1.Text
        sElv2 = txtElevation2.Text
        UsrctlElevMethod1.usrctlElevMethod_LoadDeltaKeyinIgnore(True, 0)
        UsrctlElevMethod2.usrctlElevMethod_LoadDeltaKeyinIgnore(True, 0)
        lElNdx1 = UsrctlElevMethod1.cboElevMethod.SelectedIndex
        lElNdx2 = UsrctlElevMethod2.cboElevMethod.SelectedIndex
        strTagValue = ""
        bTempGraphics = False
    End Sub

    Private Sub chkChain_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChain.CheckedChanged
        If chkChain.Checked = True Then
            UsrctlChainID1.txtChainID.Enabled = True
            UsrctlChainID1.cboAlpha.Enabled = True
            UsrctlChainID1.txtNumeric.Enabled = True
            UsrctlFeatureCode2.Enabled = True
        Else
            UsrctlChainID1.txtChainID.Enabled = False
            UsrctlChainID1.cboAlpha.Enabled = False
            UsrctlChainID1.txtNumeric.Enabled = False
            UsrctlFeatureCode2.Enabled = False
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts every control back to its load-time value. It also drops any edited tag text and erases
    ''' the preview, if one is shown.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        chkChain.Checked = bChk
        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMndx
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCpt
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCch
        cboTangencyOption.SelectedIndex = lTOpt
        UsrctlSelectArcID1.txtArcID.Text = sArc1Nam
        UsrctlSelectArcID2.txtArcID.Text = sArc2Nam
        txtOffset1.Text = sOff1
        txtOffset2.Text = sOff2
        txtElevation1.Text = sElv1
        txtElevation2.Text = sElv2
        UsrctlElevMethod1.cboElevMethod.SelectedIndex = lElNdx1
        UsrctlElevMethod2.cboElevMethod.SelectedIndex = lElNdx2
        cboTangencyOption.Focus()
        strTagValue = ""
        If bTempGraphics = True Then
            bTempGraphics = False
            ReDraw(0)
        End If
    End Sub

    ''' <summary>
    ''' Validates the IDs, writes both arcs to the scratch file and runs the tangency computation.
    ''' On success it adds both points and the optional chain, then moves the ID fields on to the
    ''' next numbers.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim iRetVal As Integer
        Dim sSegPrompt As String
        Dim nSegPromptLen As Short
        Dim bFound As Boolean
        Dim sNewPtBase As String
        Dim lNewPtNumber As Integer
        Dim nElevPt As Short = 0
        Dim dX1 As Double
        Dim dY1 As Double
        Dim dZ1 As Double
        Dim nIDNdx As Short = 0
        Dim dOffset1 As Double
        Dim dX2 As Double
        Dim dY2 As Double
        Dim dZ2 As Double
        Dim nID2Ndx As Short = 0
        Dim dOffset2 As Double
        Dim nPointNum As Short = 0
        Dim sPrefix As String
        Dim sNewChnBase As String
        Dim iType1 As Short = 0
        Dim iType2 As Short = 0
        Dim nFilLen As Short
        Dim dSDX As Double
        Dim dSDY As Double
        Dim dSDZ As Double
        Dim iIPT As Short
        Dim sFilOut As String
        Dim s1Out As String
        Dim sTmp As String
        Dim nLenStr As Short

        'Create only if the point id does not already exist.  If it does, ask if they wish to overwrite.  If not, then select next available point number
        bFound = False
        ' FindPoint reports whether the ID is already used. OK keeps the ID and overwrites the
        ' point; Cancel replaces the numeric part with the next available number.
        bFound = FindPoint(UsrctlPointID1.txtPointID.Text, bFound, nElevPt, dSDX, dSDY, dSDZ)
        If bFound = True Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sNewPtBase = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sNewPtBase, lNewPtNumber)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sNewPtBase, lNewPtNumber)
                UsrctlPointID1.txtNumeric.Refresh()
                UsrctlPointID1.txtPointID.Refresh()
            End If
        End If
        bFound = False
        bFound = FindPoint(UsrctlPointID2.txtPointID.Text, bFound, nElevPt, dSDX, dSDY, dSDZ)
        If bFound = True Then
            If MsgBox("Point " & UsrctlPointID2.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sNewPtBase = ""
                GetPrefixAndNumber(UsrctlPointID2.txtPointID.Text, sNewPtBase, lNewPtNumber)
                UsrctlPointID2.txtNumeric.Text = FindNextAlphaNumber("Points", sNewPtBase, lNewPtNumber)
                UsrctlPointID2.txtNumeric.Refresh()
                UsrctlPointID2.txtPointID.Refresh()
            End If
        End If
        If chkChain.Checked = True Then
            ' An existing chain ID cannot be overwritten. The only choice offered is to move to
            ' the next available chain number.
            If FindChainIndex(UsrctlChainID1.txtChainID.Text) >= 0 Then
                MsgBox("Chain with this number already exists.  Select OK to use the next available number.", MsgBoxStyle.OkOnly)
                sNewPtBase = ""
                GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sNewPtBase, lNewPtNumber)
                UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sNewPtBase, lNewPtNumber)
                UsrctlChainID1.txtNumeric.Refresh()
                UsrctlChainID1.txtChainID.Refresh()
            End If
        End If
        dOffset1 = 0.0
        ' A blank offset means 0. Otherwise Val reads the leading number, so text such as "2.5ft"
        ' gives 2.5.
        If Len(txtOffset1.Text) > 0 Then dOffset1 = Val(txtOffset1.Text)
        dOffset2 = 0.0
        If Len(txtOffset2.Text) > 0 Then dOffset2 = Val(txtOffset2.Text)
        iType1 = 0

        ' Numeric value of the arc ID, or 1 when it is blank or does not start with a positive
        ' number. For example, "C12" gives Val 0, so 1 is used.
        If Len(UsrctlSelectArcID1.txtArcID.Text) > 0 Then iType1 = CShort(Val(UsrctlSelectArcID1.txtArcID.Text))
        If iType1 <= 0 Then iType1 = 1

        iType2 = 0
        If Len(UsrctlSelectArcID2.txtArcID.Text) > 0 Then iType2 = CShort(Val(UsrctlSelectArcID2.txtArcID.Text))
        ' The second value must differ from the first. For example, arc IDs "5" and "5" give 5 and
        ' 6, and two blank IDs give 1 and 2.
        If iType2 <= 0 Or iType2 = iType1 Then iType2 = iType1 + 1

        sPrefix = ""
        ' Index 0 means no feature code is chosen. Otherwise the code is the text before the first
        ' space, so "EP Edge" gives "EP".
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sTmp = UsrctlFeatureCode1.cboFeatureCode.Items.Item(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sPrefix = Mid(sTmp, 1, InStr(1, sTmp, " ") - 1)
        End If
        sNewChnBase = ""
        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sTmp = UsrctlFeatureCode2.cboFeatureCode.Items.Item(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            sNewChnBase = Mid(sTmp, 1, InStr(1, sTmp, " ") - 1)
        End If

        nPointNum = 44
        nIDNdx = 12
        nID2Ndx = 12

        ' Set the desired tangency; 0 = Nearest; 1 = Edge 1: 2 = Edge 2; 3 = Diagonal 1; 4 = Diagonal 2
        iIPT = cboTangencyOption.SelectedIndex

        ' Scratch geometry file for this job. Its name and length are both passed to the
        ' computation routine.
        sFilOut = gsJob & ".~gm"
        nFilLen = Len(sFilOut)
        s1Out = UsrctlSelectArcID1.txtArcID.Text
        sTmp = "Output"

        ' Coordinates come from the selector labels that WndProc filled in with Str, so Val parses
        ' them back into numbers.
        dX1 = Val(UsrctlSelectArcID1.lblX1.Text)
        dY1 = Val(UsrctlSelectArcID1.lblY1.Text)
        dZ1 = Val(UsrctlSelectArcID1.lblZ1.Text)
        dX2 = Val(UsrctlSelectArcID1.lblX2.Text)
        dY2 = Val(UsrctlSelectArcID1.lblY2.Text)
        dZ2 = Val(UsrctlSelectArcID1.lblZ2.Text)

        If Len(s1Out) <= 0 Then
            MsgBox("Please select the first Arc Segment")
            GoTo LeaveAppy
        End If
        ' The first arc is written with "Output" and index 1, and the second with "Append" and
        ' index 2. The second write adds to the file made by the first.
        iRetVal = WriteChainSegmentGeoFile(sFilOut, s1Out, sTmp, 1, dX1, dY1, dZ1, dX2, dY2, dZ2)
        If iRetVal < 0 Then GoTo LeaveAppy


        ' From here on, dX1 to dZ2 hold the second arc's endpoints. Only dX1, dY1 and dZ1 are
        ' passed on to the computation.
        s1Out = UsrctlSelectArcID2.txtArcID.Text
        sTmp = "Append"

        dX1 = Val(UsrctlSelectArcID2.lblX1.Text)
        dY1 = Val(UsrctlSelectArcID2.lblY1.Text)
        dZ1 = Val(UsrctlSelectArcID2.lblZ1.Text)
        dX2 = Val(UsrctlSelectArcID2.lblX2.Text)
        dY2 = Val(UsrctlSelectArcID2.lblY2.Text)
        dZ2 = Val(UsrctlSelectArcID2.lblZ2.Text)

        If Len(s1Out) <= 0 Then
            MsgBox("Please select the second Arc Segment")
            GoTo LeaveAppy
        End If
        iRetVal = WriteChainSegmentGeoFile(sFilOut, s1Out, sTmp, 2, dX1, dY1, dZ1, dX2, dY2, dZ2)
        If iRetVal < 0 Then GoTo LeaveAppy

        ' The prompt and its length are passed in. On failure, whatever text sPrompt holds after
        ' the call is shown to the user.
        sSegPrompt = "Calling ptchnTangent2Arc                42"
        nSegPromptLen = Len(sSegPrompt)
        ' After a non-negative return, dSDX, dSDY and dSDZ are used as the first new point, and
        ' dX1, dY1 and dZ1 as the second.
        iRetVal = ptchnTangent2Arc(dSDX, dSDY, dSDZ, dX1, dY1, dZ1, nIDNdx, iType1, dOffset1, nID2Ndx, iType2, dOffset2, nPointNum, iIPT, nFilLen, sFilOut, nSegPromptLen, sSegPrompt)
        If iRetVal >= 0 Then
            ' Each point's elevation comes from its own elevation text box and method control,
            ' starting from the computed Z.
            dSDZ = DetermineElevation(txtElevation1.Text, dSDX, dSDY, dSDZ, UsrctlElevMethod1)
            dZ1 = DetermineElevation(txtElevation2.Text, dX1, dY1, dZ1, UsrctlElevMethod2)
            ' Rounds X and Y to four decimals through text, so 123.456789 becomes 123.4568. Z is
            ' left as DetermineElevation returned it.
            dSDX = CDbl(Format(dSDX, "0.0000"))
            dSDY = CDbl(Format(dSDY, "0.0000"))
            dX1 = CDbl(Format(dX1, "0.0000"))
            dY1 = CDbl(Format(dY1, "0.0000"))
            ' Puts the generated-by tag in front of any user tag, separated by "~". Both points
            ' receive the same tag.
            strTagValue = "CM:COGO GENERATED POINT - POINTS/CHAIN TANGENT TO TWO ARC SEGMENTS" & "~" & strTagValue
            ' Both points take the same GM code and the same point feature prefix.
            iRetVal = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, dSDX, dSDY, dSDZ, sPrefix, True, strTagValue)
            iRetVal = AddPoint(UsrctlPointID2.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, dX1, dY1, dZ1, sPrefix, True, strTagValue)

            If chkChain.Checked = True Then
                ' Builds a chain from point 1 to point 2. The value it returns is used as the
                ' index into OBSDisplay, set to 1 before the redraw.
                nLenStr = CreateLineSegmentChain(UsrctlChainID1.txtChainID.Text, sNewChnBase, UsrctlPointID1.txtPointID.Text, UsrctlPointID2.txtPointID.Text, "CM:COGO GENERATED CHAIN - POINTS/CHAIN TANGENT TO TWO ARC SEGMENTS")
                OBSDisplay(nLenStr) = 1
                ReDraw(0)
                sNewPtBase = ""
                GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sNewPtBase, lNewPtNumber)
                UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sNewPtBase, lNewPtNumber)
            End If
            sNewPtBase = ""
            ' After the new points exist, point 1 gets its next available number. Point 2's search
            ' starts one past point 1's number, as in Load.
            GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sNewPtBase, lNewPtNumber)
            UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sNewPtBase, lNewPtNumber)
            sNewPtBase = ""
            GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sNewPtBase, lNewPtNumber)
            UsrctlPointID2.txtNumeric.Text = FindNextAlphaNumber("Points", sNewPtBase, lNewPtNumber + 1)
            strTagValue = ""
            ' Deletes the scratch file only after a successful computation. Adding the points also
            ' makes the previewed shapes real, so the preview flag is cleared without a redraw.
            If Dir(sFilOut, FileAttribute.Normal) <> "" Then Kill(sFilOut)
            bTempGraphics = False
        Else
            MsgBox(sSegPrompt)
            GoTo LeaveAppy
        End If
LeaveAppy:
    End Sub

    ''' <summary>
    ''' Opens the tag editor on the first point's trimmed ID with the current tag text. The text is
    ''' replaced only when the dialog returns OK, and the dialog is always disposed.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim frmTags As New frmEditTags
        Dim btn As Integer

        'Set the current Point Tag value to the form and display it
        frmTags.TagType = "Point"
        frmTags.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        frmTags.TagIndex = 0
        frmTags.TagValue = strTagValue
        btn = frmTags.ShowDialog
        If btn = DialogResult.OK Then
            strTagValue = frmTags.TagValue
            'Replace the Current Point Tag value with the one from the form
        End If
        frmTags.Dispose()
    End Sub

    ''' <summary>
    ''' Message 1025 carries a selection from the drawing. Every other message goes straight on to
    ''' the base handler.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim oSElem As SelectedElement = Nothing
        If m.Msg = 1025 Then
            oSElem = SelectedElementOf(m)
            For j As Integer = 0 To oSElem.Count - 1
                ' Skips elements whose endpoints match in both X and Y at four decimals. For
                ' example, X1 10.00001 and X2 10.00004 both format as 10.0000, so with equal Y the
                ' element is ignored. A usable element goes to the first selector whose enter box
                ' is checked, checking the first selector before the second.
                If UsrctlSelectArcID1.chkEnterActive.Checked = True And (Format(oSElem.X1(j), "0.0000") <> Format(oSElem.X2(j), "0.0000") Or (Format(oSElem.Y1(j), "0.0000") <> Format(oSElem.Y2(j), "0.0000"))) Then
                    UsrctlSelectArcID1.txtArcID.Text = oSElem.ChainID(j)
                    UsrctlSelectArcID1.lblX1.Text = Str(oSElem.X1(j))
                    UsrctlSelectArcID1.lblY1.Text = Str(oSElem.Y1(j))
                    UsrctlSelectArcID1.lblZ1.Text = Str(oSElem.Z1(j))
                    UsrctlSelectArcID1.lblX2.Text = Str(oSElem.X2(j))
                    UsrctlSelectArcID1.lblY2.Text = Str(oSElem.Y2(j))
                    UsrctlSelectArcID1.lblZ2.Text = Str(oSElem.Z2(j))
                ElseIf UsrctlSelectArcID2.chkEnterActive.Checked = True And (Format(oSElem.X1(j), "0.0000") <> Format(oSElem.X2(j), "0.0000") Or (Format(oSElem.Y1(j), "0.0000") <> Format(oSElem.Y2(j), "0.0000"))) Then
                    UsrctlSelectArcID2.txtArcID.Text = oSElem.ChainID(j)
                    UsrctlSelectArcID2.lblX1.Text = Str(oSElem.X1(j))
                    UsrctlSelectArcID2.lblY1.Text = Str(oSElem.Y1(j))
                    UsrctlSelectArcID2.lblZ1.Text = Str(oSElem.Z1(j))
                    UsrctlSelectArcID2.lblX2.Text = Str(oSElem.X2(j))
                    UsrctlSelectArcID2.lblY2.Text = Str(oSElem.Y2(j))
                    UsrctlSelectArcID2.lblZ2.Text = Str(oSElem.Z2(j))
                End If
            Next j
        End If
        MyBase.WndProc(m)

    End Sub

    ''' <summary>
    ''' When the numeric part of point 1 is visible, the second ID follows it: the same alpha
    ''' choice, and the next number after point 1's.
    ''' </summary>
    Private Sub UsrctlPointID1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlPointID1.Leave
        Dim sNewPtBase As String
        Dim lNewPtNumber As Integer

        If UsrctlPointID1.txtNumeric.Visible = False Then
        Else
            sNewPtBase = ""
            GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sNewPtBase, lNewPtNumber)
            UsrctlPointID2.cboAlpha.SelectedIndex = UsrctlPointID1.cboAlpha.SelectedIndex
            UsrctlPointID2.txtNumeric.Text = FindNextAlphaNumber("Points", sNewPtBase, lNewPtNumber + 1)
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        DisplayPreview()
    End Sub
    ''' <summary>
    ''' Runs the same computation as Apply but draws only temporary graphics. Any earlier preview is
    ''' erased first.
    ''' </summary>
    Private Sub DisplayPreview()
        Dim iRetVal As Integer
        Dim sSegPrompt As String
        Dim nSegPromptLen As Short
        Dim dSDX As Double
        Dim dSDY As Double
        Dim dSDZ As Double
        Dim iIPT As Short
        Dim sFilOut As String
        Dim nFilLen As Short
        Dim s1Out As String
        Dim sTmp As String
        Dim iVw As Integer

        ' Clears the last preview so that only one set of temporary shapes is on screen.
        If bTempGraphics = True Then
            ReDraw(0)
        End If
        Dim dOff1 As Double = 0.0
        If Len(txtOffset1.Text) > 0 Then dOff1 = Val(txtOffset1.Text)
        Dim dOff2 As Double = 0.0
        If Len(txtOffset2.Text) > 0 Then dOff2 = Val(txtOffset2.Text)
        Dim dX1 As Double
        Dim dY1 As Double
        Dim dZ1 As Double
        Dim nIDNdx As Short = 0
        Dim dX2 As Double
        Dim dY2 As Double
        Dim dZ2 As Double
        Dim nID2Ndx As Short = 0
        Dim nPointNum As Short = 0
        Dim iType1 As Short = 0
        If Len(UsrctlSelectArcID1.txtArcID.Text) > 0 Then iType1 = CShort(Val(UsrctlSelectArcID1.txtArcID.Text))
        If iType1 <= 0 Then iType1 = 1

        Dim iType2 As Short = 0
        If Len(UsrctlSelectArcID2.txtArcID.Text) > 0 Then iType2 = CShort(Val(UsrctlSelectArcID2.txtArcID.Text))
        If iType2 <= 0 Or iType2 = iType1 Then iType2 = iType1 + 1

        nPointNum = 44
        nIDNdx = 12
        nID2Ndx = 12

        ' Set the desired tangency; 0 = Nearest; 1 = Edge 1: 2 = Edge 2; 3 = Diagonal 1; 4 = Diagonal 2
        iIPT = cboTangencyOption.SelectedIndex


        sFilOut = gsJob & ".~gm"
        nFilLen = Len(sFilOut)
        s1Out = UsrctlSelectArcID1.txtArcID.Text
        sTmp = "Output"

        dX1 = Val(UsrctlSelectArcID1.lblX1.Text)
        dY1 = Val(UsrctlSelectArcID1.lblY1.Text)
        dZ1 = Val(UsrctlSelectArcID1.lblZ1.Text)
        dX2 = Val(UsrctlSelectArcID1.lblX2.Text)
        dY2 = Val(UsrctlSelectArcID1.lblY2.Text)
        dZ2 = Val(UsrctlSelectArcID1.lblZ2.Text)

        ' Exits before any file is written when an arc is missing. LeavePreview is reached only
        ' after a write or computation fails.
        If Len(s1Out) <= 0 Then
            MsgBox("Please select the first Arc Segment")
            Exit Sub
        End If
        iRetVal = WriteChainSegmentGeoFile(sFilOut, s1Out, sTmp, 1, dX1, dY1, dZ1, dX2, dY2, dZ2)
        If iRetVal < 0 Then GoTo LeavePreview


        s1Out = UsrctlSelectArcID2.txtArcID.Text
        sTmp = "Append"
        dX1 = Val(UsrctlSelectArcID2.lblX1.Text)
        dY1 = Val(UsrctlSelectArcID2.lblY1.Text)
        dZ1 = Val(UsrctlSelectArcID2.lblZ1.Text)
        dX2 = Val(UsrctlSelectArcID2.lblX2.Text)
        dY2 = Val(UsrctlSelectArcID2.lblY2.Text)
        dZ2 = Val(UsrctlSelectArcID2.lblZ2.Text)

        If Len(s1Out) <= 0 Then
            MsgBox("Please select the second Arc Segment")
            Exit Sub
        End If
        iRetVal = WriteChainSegmentGeoFile(sFilOut, s1Out, sTmp, 2, dX1, dY1, dZ1, dX2, dY2, dZ2)
        If iRetVal < 0 Then GoTo LeavePreview

        sSegPrompt = "Calling ptchnTangent2Arc                42"
        nSegPromptLen = Len(sSegPrompt)
        iRetVal = ptchnTangent2Arc(dSDX, dSDY, dSDZ, dX1, dY1, dZ1, nIDNdx, iType1, dOff1, nID2Ndx, iType2, dOff2, nPointNum, iIPT, nFilLen, sFilOut, nSegPromptLen, sSegPrompt)
        If iRetVal >= 0 Then
            dSDZ = DetermineElevation(txtElevation1.Text, dSDX, dSDY, dSDZ, UsrctlElevMethod1)
            dZ1 = DetermineElevation(txtElevation2.Text, dX1, dY1, dZ1, UsrctlElevMethod2)
            dSDX = CDbl(Format(dSDX, "0.0000"))
            dSDY = CDbl(Format(dSDY, "0.0000"))
            dX1 = CDbl(Format(dX1, "0.0000"))
            dY1 = CDbl(Format(dY1, "0.0000"))
            ' Draws on each drawing window from 1 to MaxDrawWin that exists. Each window gets both
            ' points, plus the joining line when a chain is requested, and then a repaint.
            For iVw = 1 To View.MaxDrawWin
                If View.Item(iVw) Is Nothing = False Then
                    'Points
                    View.Item(iVw).CWBPoint(dSDX, dSDY, dSDZ, 1, 1.0#, Color.Aqua, 0, 1, "T", "", "", 1, Color.Aqua, "", 1, False)
                    View.Item(iVw).CWBPoint(dX1, dY1, dZ1, 1, 1.0#, Color.Aqua, 0, 1, "T", "", "", 1, Color.Aqua, "", 1, False)

                    'Chains
                    If chkChain.Checked = True Then
                        View.Item(iVw).CWBLine(dSDX, dSDY, dSDZ, dX1, dY1, dZ1, Color.Aqua, 0, 1, "", "", 0, False)
                    End If
                    View.Item(iVw).CWBPaint()
                End If
            Next iVw
            ' Marks the temporary graphics for removal, then deletes the scratch file, which is no
            ' longer needed.
            bTempGraphics = True
            If Dir(sFilOut, FileAttribute.Normal) <> "" Then Kill(sFilOut)

        End If
LeavePreview:
    End Sub

End Class
