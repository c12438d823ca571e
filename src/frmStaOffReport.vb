' Builds a closed boundary between a left and a right limit along a chosen alignment, finds the
' displayed points inside it, and writes a station/offset report for those points. Each limit is
' either an offset distance, turned into a chain by CreateChainFromAlign, or an existing chain,
' used as it is or shifted sideways by CreateParallelChain; arcs in every generated chain are
' replaced by chords in ReplaceArcsWithChords. BuildTheClosedShape joins the two limits into the
' form-level polygon dPolyX/dPolyY/dPolyZ with Npts vertices. btnApply_Click writes that polygon
' as a temporary annotation file, tests points against it, and filters them by station range and
' offset. WndProc feeds picks and digitized positions from the drawing view back into the
' alignment, station and limit boxes while the matching Enter/Digitize check box is set.
Imports SDMSProcessor.CWBUtil

''' <summary>
''' Holds the last built boundary polygon and point-name list between the steps of one Apply; every
''' array here is used 1-based, with element 0 left unused.
''' </summary>
Public Class frmStaOffReport





    Private strTagValue As String
    ''' <summary>
    ''' Alignment index and begin/end station text captured at load, so Reset can put the range
    ''' control back to its starting state.
    ''' </summary>
    Private lAliNdx As Integer
    Private sBegSta As String
    Private sEndSta As String
    Private nTbNdx As Integer
    ''' <summary>
    ''' Form that opened this one; on close it is sent message 1044 with TbNdx as the last argument,
    ''' but only if it still exists and is not disposed.
    ''' </summary>
    Private frmMyCaller As Form
    ''' <summary>
    ''' Boundary polygon vertices, 1-based, filled by BuildTheClosedShape; the ring is implied
    ''' closed, so the last vertex is joined back to the first when the polygon is written and
    ''' tested.
    ''' </summary>
    Private dPolyX() As Double
    Private dPolyY() As Double
    Private dPolyZ() As Double
    Private dPolyZAvg As Double
    Private sPntTyp() As String
    Private sPntNam() As String
    Private sFeature As String
    ''' <summary>
    ''' Vertex count for dPolyX/dPolyY/dPolyZ. VB names ignore case, so the nPts used in
    ''' BuildTheClosedShape is this same field.
    ''' </summary>
    Private Npts As Integer

    ''' <summary>
    ''' Count of entries in sPntNam; reset to zero, with sPntNam erased, just before each boundary
    ''' is built.
    ''' </summary>
    Private nNames As Integer

    Public Property myCaller() As System.Windows.Forms.Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            frmMyCaller = Value
        End Set
    End Property

    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

    ''' <summary>
    ''' Restores the cursor, notifies the caller, and removes the temporary boundary annotation so
    ''' it does not stay drawn after the form goes, then turns off any pick or digitize mode the
    ''' form started.
    ''' </summary>
    Private Sub frmStaOffReport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Cursor.Current = System.Windows.Forms.Cursors.Default
        If Not frmMyCaller Is Nothing Then
            If Not frmMyCaller.IsDisposed Then
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        Call DeleteTempBoundary()
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    ''' <summary>
    ''' Closes at once when the alignment list is empty; otherwise it records the starting alignment
    ''' and stations for btnReset_Click and puts both limit inputs into chain-selection mode with
    ''' the default tolerance of 0.25.
    ''' </summary>
    Private Sub frmStaOffReport_Load(sender As System.Object, _
                                     e As System.EventArgs) Handles MyBase.Load
        If UsrctlAlignStaRng1.cboAlignment.Items.Count = 0 Then
            MsgBox("At least one alignment must be compiled and displayed.")
            Me.Close()
            Exit Sub
        End If
        lAliNdx = UsrctlAlignStaRng1.cboAlignment.SelectedIndex
        sBegSta = UsrctlAlignStaRng1.txtBegSta.Text
        sEndSta = UsrctlAlignStaRng1.txtEndSta.Text
        UsrctlAlignStaRng1.cboAlignment.Focus()

        strTagValue = ""

        txtNpts.Visible = False
        txtTol.Text = "0.25"
        txtTol.Enabled = True
        chkRevLft.Enabled = False
        chkRevLft.Checked = False
        chkRevRgt.Enabled = False
        chkRevRgt.Checked = False

        cboLftInputType.Items.Clear()
        cboLftInputType.Items.Add("Select Chain")
        cboLftInputType.Items.Add("Distance")
        ' Index 0 means the limit is a chain ID and index 1 means an offset distance;
        ' btnApply_Click and the handlers below read the box with this meaning.
        cboLftInputType.SelectedIndex = 0
        chkLftEnterActive.Checked = False
        chkLftDigitizeActive.Checked = False
        txtLftDistance.Visible = True

        cboRgtInputType.Items.Clear()
        cboRgtInputType.Items.Add("Select Chain")
        cboRgtInputType.Items.Add("Distance")
        cboRgtInputType.SelectedIndex = 0
        chkRgtEnterActive.Checked = False
        chkRgtDigitizeActive.Checked = False
        txtRgtDistance.Visible = True
    End Sub

    ''' <summary>
    ''' A negative tolerance is replaced by its absolute value with three decimals, so -0.5 becomes
    ''' 0.500, and focus is sent back to the box.
    ''' </summary>
    Private Sub txtTol_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTol.Leave
        If Val(txtTol.Text) < 0 Then
            MsgBox("Only Zero or Positive Tolerances are allowed.")
            txtTol.Text = Format(Math.Abs(Val(txtTol.Text)), "0.000")
            txtTol.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Puts the tolerance and reverse boxes back to their defaults before closing; the boundary
    ''' file itself is removed by the FormClosed handler.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        txtNpts.Visible = False
        txtTol.Text = "0.25"
        txtTol.Enabled = True
        chkRevLft.Enabled = False
        chkRevLft.Checked = False
        chkRevRgt.Enabled = False
        chkRevRgt.Checked = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the alignment and station range captured at load, clears both limit boxes and the
    ''' tolerance state, and removes the drawn boundary, so the next Apply starts from scratch.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlAlignStaRng1.cboAlignment.SelectedIndex = lAliNdx
        UsrctlAlignStaRng1.txtBegSta.Text = sBegSta
        UsrctlAlignStaRng1.txtEndSta.Text = sEndSta
        UsrctlAlignStaRng1.txtBegSta.SelectionStart = 0
        UsrctlAlignStaRng1.txtBegSta.Focus()

        strTagValue = ""

        txtNpts.Visible = False
        txtTol.Text = "0.25"
        txtTol.Enabled = True
        chkRevLft.Enabled = False
        chkRevLft.Checked = False
        chkRevRgt.Enabled = False
        chkRevRgt.Checked = False
        txtLftDistance.Text = ""
        txtRgtDistance.Text = ""

        Call DeleteTempBoundary()
    End Sub

    ''' <summary>
    ''' Runs the whole report: parse the station range, read the two limits, build each limit as a
    ''' point list, join them into the polygon, draw it, pick the points inside, then filter them by
    ''' offset and station and write the report file. Each validation failure shows a message and
    ''' leaves the handler early.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Dim sChr As String
        Dim j As Integer
        Dim i As Integer
        Dim Istart As Double
        Dim Istop As Double
        Dim bGood As Boolean

        View.ClearStatusBar()
        View.Update()

        txtNpts.Visible = False

        Dim bFound As Boolean
        Dim dChainVal As Double
        Dim nFil As Integer
        Dim dBegOff As Double
        Dim dEndOff As Double
        Dim dLChainVal As Double
        Dim dRChainVal As Double

        Dim dLX() As Double
        Dim dLY() As Double
        Dim dLZ() As Double
        Dim sLTyp() As String
        Dim dRX() As Double
        Dim dRY() As Double
        Dim dRZ() As Double
        Dim sRTyp() As String

        Dim nLpts As Integer
        Dim nRpts As Integer
        Dim strLCID As String
        Dim strRCID As String
        Dim nLFOBptr As Integer
        Dim nLLOBptr As Integer
        Dim nChainId As Integer
        Dim nStatus As Integer

        Dim sChainIDXY As String
        Dim sRChainIDXY As String
        Dim sSoe As String
        Dim dZval As Double
        Dim sFea As String
        Dim sPntFea As String
        Dim sPntNm As String
        Dim s As String
        Dim X1 As Double
        Dim Y1 As Double
        Dim Sta As String
        Dim Off As String
        Dim Elev As String
        Dim nX As Integer
        Dim dRealrc As Double

        Dim sStn As String

        Dim ndX As Integer
        Dim nFil1 As Integer
        Dim FOBptr As Integer
        Dim LOBptr As Integer
        Dim nSta As Integer
        Dim nPntIdx() As Integer
        Dim dArray() As Double
        Dim iArray() As Integer
        Dim SOE() As String

        Dim strF3 As String

        Dim dXin As Double

        Dim frm As frmDisplayReport
        Dim nReportStatus As Integer

        Dim sBegSta1 As String
        Dim sEndSta1 As String

        'get the import value for the beginsta
        If Len(UsrctlAlignStaRng1.txtBegSta.Text) > 0 Then
            ' Station text may use the plus form, so every '+' is dropped before Val: '12+50.25'
            ' becomes '1250.25' and Istart becomes 1250.25.
            If InStr(UsrctlAlignStaRng1.txtBegSta.Text, "+") > 0 Then
                sBegSta1 = ""
                For j = 1 To Len(UsrctlAlignStaRng1.txtBegSta.Text)
                    sChr = Mid(UsrctlAlignStaRng1.txtBegSta.Text, j, 1)
                    If sChr <> "+" Then
                        sBegSta1 = sBegSta1 & sChr
                    End If
                Next j
                Istart = Val(sBegSta1)
            Else
                Istart = Val(UsrctlAlignStaRng1.txtBegSta.Text)
            End If
        Else
            MsgBox("Please specify the begin station.")
            Exit Sub
        End If

        'Get import Value for the endsta
        Istop = 0.0#
        ' Same parsing for the end station; an empty end station stops the run.
        If Len(UsrctlAlignStaRng1.txtEndSta.Text) > 0 Then
            If InStr(UsrctlAlignStaRng1.txtEndSta.Text, "+") > 0 Then
                sEndSta1 = ""
                For j = 1 To Len(UsrctlAlignStaRng1.txtEndSta.Text)
                    sChr = Mid(UsrctlAlignStaRng1.txtEndSta.Text, j, 1)
                    If sChr <> "+" Then
                        sEndSta1 = sEndSta1 & sChr
                    End If
                Next j
                Istop = Val(sEndSta1)
            Else
                Istop = Val(UsrctlAlignStaRng1.txtEndSta.Text)
            End If
        Else
            MsgBox("Please specify the end station.")
            Exit Sub
        End If

        ' sFea takes the alignment name up to its first '.', so 'ROAD1.H' gives 'ROAD1'; it is the
        ' report heading and the alignment passed to the station/offset and SOE routines.
        sFea = ""
        sStn = CStr(UsrctlAlignStaRng1.cboAlignment.SelectedItem)
        For j = 1 To sStn.Length
            sChr = Mid(sStn, j, 1)
            If sChr <> "." Then
                sFea = sFea + sChr
            Else
                Exit For
            End If
        Next j


        strLCID = ""
        dLChainVal = 0.0#
        ' In Distance mode the box holds a signed offset and the chain ID stays empty; in chain
        ' mode the text is the chain ID and the offset stays 0.
        If cboLftInputType.SelectedIndex = 1 Then
            dLChainVal = Val(txtLftDistance.Text)
        Else
            strLCID = txtLftDistance.Text
        End If

        strRCID = ""
        dRChainVal = 0.0#
        If cboRgtInputType.SelectedIndex = 1 Then
            dRChainVal = Val(txtRgtDistance.Text)
        Else
            strRCID = txtRgtDistance.Text
        End If

        ' A zero offset counts as no limit here, so at least one nonzero offset or one chain ID is
        ' needed.
        If strLCID.Length <= 0 And strRCID.Length <= 0 And dLChainVal = 0 And dRChainVal = 0 Then

            MsgBox("You must specify the Left Limit and/or the Right Limit to create a point boundary.")
            Exit Sub
        End If

        ' Chain IDs are compared without regard to case.
        If strLCID.Length > 0 And UCase(strLCID) = UCase(strRCID) Then
            MsgBox("Cannot specify the same chain for both boundary limits.")
            Exit Sub
        End If

        ' Offsets are compared after rounding to three decimals, so 5.0001 and 5.0004 count as the
        ' same limit.
        If (Format(dLChainVal, "0.000")) <> "0.000" And (Format(dLChainVal, "0.000") = Format(dRChainVal, "0.000")) Then
            MsgBox("Cannot specify the same offset distance for both boundary limits.")
            Exit Sub
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' The tolerance widens the boundary: it is subtracted on the left limit and added on the
        ' right one. With tolerance 0.25, offsets -20 and 15 become -20.25 and 15.25.
        dBegOff = Math.Abs(Val(txtTol.Text)) * -1.0
        dEndOff = Math.Abs(Val(txtTol.Text))
        nLpts = 0
        ' The arrays are cleared and the counts zeroed because CreateChainFromAlign and
        ' CreateParallelChain append to whatever they are given.
        Erase dLX
        Erase dLY
        Erase dLZ
        Erase sLTyp
        nRpts = 0
        Erase dRX
        Erase dRY
        Erase dRZ
        Erase sRTyp
        ' Both limits are offsets: each is built as a chain along the alignment between the two
        ' stations, the left with -tol and the right with +tol. The same offset is passed as both
        ' begin and end offset.
        If (cboLftInputType.SelectedIndex = 1 And cboRgtInputType.SelectedIndex = 1) Then
            dRealrc = dLChainVal
            dChainVal = dLChainVal
            Call CreateChainFromAlign(CStr(UsrctlAlignStaRng1.cboAlignment.SelectedItem), _
                                      UsrctlAlignStaRng1.txtBegSta.Text, _
                                      UsrctlAlignStaRng1.txtEndSta.Text, _
                                      dRealrc, _
                                      dChainVal, _
                                      dLX, _
                                      dLY, _
                                      dLZ, _
                                      sLTyp, _
                                      nLpts, _
                                      dBegOff)
            dRealrc = dRChainVal
            dChainVal = dRChainVal
            Call CreateChainFromAlign(CStr(UsrctlAlignStaRng1.cboAlignment.SelectedItem), _
                                      UsrctlAlignStaRng1.txtBegSta.Text, _
                                      UsrctlAlignStaRng1.txtEndSta.Text, _
                                      dRealrc, _
                                      dChainVal, _
                                      dRX, _
                                      dRY, _
                                      dRZ, _
                                      sRTyp, _
                                      nRpts, _
                                      dEndOff)
        ElseIf cboLftInputType.SelectedIndex = 1 Then
            ' Only the left limit is an offset. If the right box is empty, a right limit is still
            ' generated along the alignment at offset 0 plus the tolerance; a right chain ID is
            ' left for the chain handling further down.
            dRealrc = dLChainVal
            dChainVal = dLChainVal
            Call CreateChainFromAlign(CStr(UsrctlAlignStaRng1.cboAlignment.SelectedItem), _
                                      UsrctlAlignStaRng1.txtBegSta.Text, _
                                      UsrctlAlignStaRng1.txtEndSta.Text, _
                                      dRealrc, _
                                      dChainVal, _
                                      dLX, _
                                      dLY, _
                                      dLZ, _
                                      sLTyp, _
                                      nLpts, _
                                      dBegOff)

            If txtRgtDistance.Text.Length <= 0 Then
                dRealrc = dRChainVal
                dChainVal = dRChainVal
                Call CreateChainFromAlign(CStr(UsrctlAlignStaRng1.cboAlignment.SelectedItem), _
                                          UsrctlAlignStaRng1.txtBegSta.Text, _
                                          UsrctlAlignStaRng1.txtEndSta.Text, _
                                          dRealrc, _
                                          dChainVal, _
                                          dRX, _
                                          dRY, _
                                          dRZ, _
                                          sRTyp, _
                                          nRpts, _
                                          dEndOff)
            End If
        Else
            ' Mirror case: only the right limit is an offset, and an empty left box yields a left
            ' limit at offset 0 minus the tolerance.
            If cboRgtInputType.SelectedIndex = 1 Then
                If txtLftDistance.Text.Length <= 0 Then
                    dRealrc = dLChainVal
                    dChainVal = dLChainVal
                    Call CreateChainFromAlign(CStr(UsrctlAlignStaRng1.cboAlignment.SelectedItem), _
                                              UsrctlAlignStaRng1.txtBegSta.Text, _
                                              UsrctlAlignStaRng1.txtEndSta.Text, _
                                              dRealrc, _
                                              dChainVal, _
                                              dLX, _
                                              dLY, _
                                              dLZ, _
                                              sLTyp, _
                                              nLpts, _
                                              dBegOff)
                End If
                dRealrc = dRChainVal
                dChainVal = dRChainVal
                Call CreateChainFromAlign(CStr(UsrctlAlignStaRng1.cboAlignment.SelectedItem), _
                                          UsrctlAlignStaRng1.txtBegSta.Text, _
                                          UsrctlAlignStaRng1.txtEndSta.Text, _
                                          dRealrc, _
                                          dChainVal, _
                                          dRX, _
                                          dRY, _
                                          dRZ, _
                                          sRTyp, _
                                          nRpts, _
                                          dEndOff)
            End If
        End If

        ' A left chain ID is resolved only when no left points were produced above. Its first
        ' segment's start point and last segment's end point are compared at two decimals to tell
        ' an open chain from a closed one.
        sChainIDXY = ""
        If nLpts <= 0 Then
            sChainIDXY = txtLftDistance.Text

            ' A zero tolerance skips this block, so the ID survives in sChainIDXY and
            ' BuildTheClosedShape reads the chain directly without any shift.
            If sChainIDXY.Length > 0 And _
               Format(dBegOff, "0.000") <> "0.000" Then
                nChainId = FindChainIndex(sChainIDXY)
                If nChainId > 0 Then
                    bGood = FindChainSegments(nChainId, FOBptr, LOBptr)
                    If Not bGood Then
                        MsgBox("Chain segment not found.")
                        Exit Sub
                    End If
                    nLFOBptr = FOBptr
                    ' OBSint(ptr, 1) and OBSint(ptr, 2) give the point indices at the start and
                    ' end of a segment, the same way BuildAChain uses them.
                    nFil = OBSint(nLFOBptr, 1)
                    nLLOBptr = FOBptr + LOBptr - 1
                    nFil1 = OBSint(nLLOBptr, 2)
                    If Not (Format(gfXYZNorthing(nFil), "0.00") = Format(gfXYZNorthing(nFil1), "0.00")) _
                       Or Not (Format(gfXYZEasting(nFil), "0.00") = Format(gfXYZEasting(nFil1), "0.00")) Then
                        ' An open chain is replaced by a copy shifted by the tolerance, -tol by
                        ' default or +tol when chkRevLft is checked; clearing the ID makes
                        ' BuildTheClosedShape use the shifted points in dLX/dLY/dLZ instead.
                        Dim dTol1 As Double = dBegOff
                        If chkRevLft.Checked Then dTol1 = dEndOff
                        Call CreateParallelChain(strLCID, _
                                                dLX, _
                                                dLY, _
                                                dLZ, _
                                                sLTyp, _
                                                nLpts, _
                                                dTol1)
                        sChainIDXY = ""
                    Else
                        ' A closed chain is used unshifted; the tolerance box shows this and stays
                        ' locked until the run ends, when it is reset to 0.25.
                        txtTol.Text = "0.0 CloseShp"
                        txtTol.Enabled = False
                        chkRevLft.Enabled = False
                        chkRevLft.Checked = False
                        chkRevRgt.Enabled = False
                        chkRevRgt.Checked = False
                    End If
                End If
            End If
        End If

        ' Same handling for the right chain, with the shift sign flipped: +tol by default or -tol
        ' when chkRevRgt is checked.
        sRChainIDXY = ""
        If nRpts <= 0 Then
            sRChainIDXY = txtRgtDistance.Text

            If sRChainIDXY.Length > 0 And _
               Format(dEndOff, "0.000") <> "0.000" Then
                nChainId = FindChainIndex(sRChainIDXY)
                If nChainId > 0 Then
                    bGood = FindChainSegments(nChainId, FOBptr, LOBptr)
                    If Not bGood Then
                        MsgBox("Chain segment not found.")
                        Exit Sub
                    End If
                    nLFOBptr = FOBptr
                    nFil = OBSint(nLFOBptr, 1)
                    nLLOBptr = FOBptr + LOBptr - 1
                    nFil1 = OBSint(nLLOBptr, 2)
                    If Not (Format(gfXYZNorthing(nFil), "0.00") = Format(gfXYZNorthing(nFil1), "0.00")) _
                       Or Not (Format(gfXYZEasting(nFil), "0.00") = Format(gfXYZEasting(nFil1), "0.00")) Then
                        Dim dTol1 As Double = dEndOff
                        If chkRevRgt.Checked Then dTol1 = dBegOff
                        Call CreateParallelChain(sRChainIDXY, _
                                                dRX, _
                                                dRY, _
                                                dRZ, _
                                                sRTyp, _
                                                nRpts, _
                                                dTol1)
                        sRChainIDXY = ""
                    Else
                        txtTol.Text = "0.0 CloseShp"
                        txtTol.Enabled = False
                        chkRevLft.Enabled = False
                        chkRevLft.Checked = False
                        chkRevRgt.Enabled = False
                        chkRevRgt.Checked = False
                    End If
                End If
            End If
        End If

        ' Cleared here because BuildAChain adds each chain's point names through
        ' AddUniqueToNameList.
        nNames = 0
        Erase sPntNam
        ' nStatus comes back negative when the limits cannot make a shape; the message has already
        ' been shown there, so only the tolerance box and cursor are restored.
        BuildTheClosedShape(sChainIDXY, sRChainIDXY, dLX, dLY, dLZ, nLpts, dRX, dRY, dRZ, nRpts, nStatus)
        If nStatus < 0 Then
            If txtTol.Enabled = False Then
                txtTol.Text = "0.25"
                txtTol.Enabled = True
            End If
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' The previous boundary file is removed before the new one is written under the same name
        ' in the job folder.
        Call DeleteTempBoundary()
        Dim szPath As String
        szPath = gsJobPath + "STAOFFBoundary.AGE"

        Dim NewFile As Integer
        FileClose(NewFile)
        NewFile = FreeFile()
        FileOpen(NewFile, szPath, OpenMode.Output)
        Dim InpLine As String
        ' One line per polygon edge, with coordinates at four decimals; the last edge runs from
        ' vertex Npts back to vertex 1, closing the ring. With 3 vertices the file holds edges
        ' 1-2, 2-3 and 3-1.
        For nX = 1 To Npts
            If nX < Npts Then
                InpLine = "Annot, Line, " & Format(dPolyX(nX), "0.0000") & ", " & Format(dPolyY(nX), "0.0000") & ", " & Format(dPolyZ(nX), "0.0000") & ", " & Format(dPolyX(nX + 1), "0.0000") & ", " & Format(dPolyY(nX + 1), "0.0000") & ", " & Format(dPolyZ(nX + 1), "0.0000")
            Else
                InpLine = "Annot, Line, " & Format(dPolyX(nX), "0.0000") & ", " & Format(dPolyY(nX), "0.0000") & ", " & Format(dPolyZ(nX), "0.0000") & ", " & Format(dPolyX(1), "0.0000") & ", " & Format(dPolyY(1), "0.0000") & ", " & Format(dPolyZ(1), "0.0000")
            End If
            PrintLine(NewFile, InpLine)
        Next nX
        FileClose(NewFile)
        ' The annotation file is drawn in every open drawing window, then the view is redrawn.
        For nFil = 1 To View.MaxDrawWin
            If Not View.Item(nFil) Is Nothing Then
                AnnotateGeometry(View.Item(nFil), nFil, szPath, False, 0)
            End If
        Next nFil
        ReDraw(0)

        'Populate points within the boundary shape
        sSoe = ""
        nSta = 0
        Erase nPntIdx
        ' Candidate points must have nonzero easting and northing and pass the display tests; each
        ' one inside the polygon, tested on easting and northing only, has its index stored
        ' 1-based in nPntIdx.
        For ndX = 1 To nXYZ
            If (gfXYZEasting(ndX) <> 0 And gfXYZNorthing(ndX) <> 0 And gsXYZDisplay(ndX) > 0) And gsXYZDisplay(ndX) And nDisplayStatus(nActiveWindow - 1) Then
                bFound = PointWithinPolygon(gfXYZEasting(ndX), gfXYZNorthing(ndX), dPolyX, dPolyY, Npts)
                If bFound = True Then
                    sSoe = sSoe & gsXYZName(ndX) & ","
                    nSta = nSta + 1
                    ReDim Preserve nPntIdx(nSta)
                    nPntIdx(nSta) = ndX
                End If
            End If
        Next
        sSoe = sSoe & vbCrLf & vbCrLf & "Found " & Format(nSta, "") & " out of " & Format(nXYZ, "") & " total points."
        ' Shows the count inside the polygon; below, it is replaced by the count that also passes
        ' the offset and station filters.
        txtNpts.Text = "Number of points found:  " & Format(nSta, "")
        txtNpts.Visible = True

        Erase iArray
        Erase SOE
        Erase dArray

        sSoe = ""
        j = 0
        ' The report file is rewritten from scratch on each run.
        If nSta > 0 Then
            strF3 = gsJobPath & "StationOffsetReport.txt"
            If My.Computer.FileSystem.FileExists(strF3) Then
                Kill(strF3)
            End If
            nFil = FreeFile()
            FileOpen(nFil, strF3, OpenMode.Output)
            sChr = "                                   Station/Offset Report"
            PrintLine(nFil, sChr)
            PrintLine(nFil, " ")
            sChr = "                                   Alignment:  " & sFea
            PrintLine(nFil, sChr)
            PrintLine(nFil, " ")
            sChr = "                         From Station " & UsrctlAlignStaRng1.txtBegSta.Text & " to Station " & UsrctlAlignStaRng1.txtEndSta.Text
            PrintLine(nFil, sChr)
            PrintLine(nFil, " ")
            ' Column headers; the widths line up with the FillBlank lengths used for each row
            ' below.
            sChr = "  PointID        Station       Offset    Elevation   Feature    SDMS Tags"
            PrintLine(nFil, sChr)
            sChr = "  --------   --------------   --------   ---------   --------   -------------------------------------------------------------------------------------"
            PrintLine(nFil, sChr)
            For i = 1 To nSta
                X1 = gfXYZEasting(nPntIdx(i))
                Y1 = gfXYZNorthing(nPntIdx(i))
                dZval = gfXYZElevation(nPntIdx(i))
                Sta = ""
                Off = ""
                ' Sta and Off come back as text giving the point's position along sFea.
                Call ComputeStationOffsetFromXY(X1, Y1, sFea, Sta, Off)
                bGood = False
                ' When both limits are nonzero offsets, a point whose offset is below the left
                ' value or above the right value is dropped, even though it fell inside the
                ' widened polygon. With limits -20 and 15, an offset of 15.2 is dropped. The
                ' comparison treats the left value as the lower bound.
                If Format(dLChainVal, "0.00") <> "0.00" And Format(dRChainVal, "0.00") <> "0.00" Then
                    If Val(Off) < dLChainVal Or Val(Off) > dRChainVal Then
                        bGood = True
                    End If
                End If
                ' Kept points must also lie in the station range; dXin returns the station rounded
                ' to two decimals, which becomes the SOE station.
                If Not bGood And WithInStationRange(Sta, Istart, Istop, dXin) Then
                    sPntNm = FillBlank(gsXYZName(nPntIdx(i)), 8, "L")
                    Sta = FillBlank(Sta, 14, "R")
                    Off = FillBlank(Off, 8, "R")
                    Elev = Format(dZval, "0.000")
                    Elev = FillBlank(Elev, 10, "R")
                    sPntFea = gsXYZFE(nPntIdx(i))
                    sPntFea = FillBlank(sPntFea, 8, "L")
                    sChr = gsXYZPD(nPntIdx(i))
                    sChr = FillBlank(sChr, 10, "L")
                    s = "  " & sPntNm & "   " & Sta & "   " & Off & "  " & Elev & "   " & sPntFea & "   " & sChr & "   "
                    PrintLine(nFil, s)
                    j = j + 1
                    ' With chkSOE checked, the point index, station text and numeric offset of
                    ' each reported point are collected in parallel 1-based arrays of length j for
                    ' WriteSOE.
                    If chkSOE.Checked Then
                        ReDim Preserve iArray(j)
                        ReDim Preserve SOE(j)
                        ReDim Preserve dArray(j)
                        iArray(j) = nPntIdx(i)
                        SOE(j) = Format(dXin, "0.00")
                        dArray(j) = Val(Off)
                    End If
                End If
            Next i

            FileClose(nFil)
            If chkSOE.Checked Then
                WriteSOE(sFea, j, iArray, SOE, dArray)
            End If
            txtNpts.Text = "Number of points found:  " & Format(j, "")
            txtNpts.Visible = True
            ' editfile names the file for frmDisplayReport, which is shown modally.
            editfile = strF3
            If Not My.Computer.FileSystem.FileExists(editfile) Then
                MsgBox("The Coordinate Geometry Report File " & editfile & " does not exist.", MsgBoxStyle.Exclamation)
            Else
                frm = New frmDisplayReport
                frm.Text = "Coordinate Geometry Report"
                frm.SetBounds(6, 24, 1235, 540)
                nReportStatus = frm.ShowDialog()
            End If
        Else
            MsgBox("No Points were found within the Boundary Shape.")
        End If
        ' Re-enables the tolerance box if a closed chain locked it during this run.
        If txtTol.Enabled = False Then
            txtTol.Text = "0.25"
            txtTol.Enabled = True
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Pads sInString with spaces to at least nLen characters: 'L' pads on the right
    ''' (left-justified), anything else pads on the left. Nothing is treated as a single space, and
    ''' longer strings come back unchanged. ('P12', 8, 'L') gives 'P12' plus five spaces; ('1.50',
    ''' 8, 'R') gives four spaces then '1.50'.
    ''' </summary>
    Public Function FillBlank(ByVal sInString As String, ByVal nLen As Integer, ByVal sJust As String) As String
        Dim i As Integer
        Dim sOutString As String

        If sInString Is Nothing Then
            sOutString = " "
        Else
            sOutString = sInString
        End If

        ' The loop runs nLen minus the current length times, adding one space each pass; when the
        ' string is already nLen or longer it does not run.
        For i = sOutString.Length To nLen - 1
            If sJust = "L" Then
                sOutString = sOutString & " "
            Else
                sOutString = " " & sOutString
            End If
        Next

        FillBlank = sOutString
    End Function

    ''' <summary>
    ''' Parses a station string the same way as btnApply_Click, dropping any '+', rounds it and both
    ''' limits to two decimals, and returns True when it lies between them inclusive, in either
    ''' order. dStation returns the rounded station, or 0 for empty text. '10+00.004' gives 1000.00,
    ''' which is inside 1200 to 1000.
    ''' </summary>
    Public Function WithInStationRange(ByVal sStation As String, _
                                       ByVal dBegSta As Double, _
                                       ByVal dEndSta As Double, _
                                       ByRef dStation As Double) As Boolean
        Dim i As Integer
        Dim s As String
        Dim sVal As String
        Dim ret As Boolean

        ret = False
        dStation = 0.0#
        If Len(sStation) > 0 Then
            If InStr(sStation, "+") > 0 Then
                sVal = ""
                For i = 1 To Len(sStation)
                    s = Mid(sStation, i, 1)
                    If s <> "+" Then
                        sVal = sVal & s
                    End If
                Next i
                dStation = Val(sVal)
            Else
                dStation = Val(sStation)
            End If

            ' Rounding to two decimals stops a station that equals a limit, once both are rounded,
            ' from being dropped over a tiny difference.
            dStation = CDbl(Format(dStation, "0.00"))

            dBegSta = CDbl(Format(dBegSta, "0.00"))
            dEndSta = CDbl(Format(dEndSta, "0.00"))
            ' Both orders are accepted, so a reversed range such as 1500 to 1200 still matches.
            If (dBegSta <= dStation And dStation <= dEndSta) _
               Or (dEndSta <= dStation And dStation <= dBegSta) Then
                ret = True
            End If
        End If

        WithInStationRange = ret
    End Function
    ''' <summary>
    ''' Joins the left and right limits into the form's polygon. A limit given by chain ID is loaded
    ''' with BuildAChain; otherwise the point arrays passed in are used. Both limits must be open or
    ''' both closed; two limits are joined with the left points first and the right points appended,
    ''' while a single closed limit is used alone. nStatus is set to -1, after a message, when no
    ''' shape can be made.
    ''' </summary>
    Private Sub BuildTheClosedShape(ByVal sLeftChainID As String, _
                                    ByVal sRightChainID As String, _
                                    ByVal dLeftX() As Double, _
                                    ByVal dLeftY() As Double, _
                                    ByVal dLeftZ() As Double, _
                                    ByVal nLeftPts As Integer, _
                                    ByVal dRightX() As Double, _
                                    ByVal dRightY() As Double, _
                                    ByVal dRightZ() As Double, _
                                    ByVal nRightPts As Integer, _
                                    ByRef nStatus As Integer)

        Dim dLX() As Double
        Dim dLY() As Double
        Dim dLZ() As Double
        Dim nLpts As Integer

        Dim dRX() As Double
        Dim dRY() As Double
        Dim dRZ() As Double
        Dim nRpts As Integer

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer

        Dim dchainA As Double
        Dim dChainL As Double
        Dim dChainR As Double

        Dim bLClosed As Boolean
        Dim bRClosed As Boolean

        Dim dCminX(9) As Double
        Dim dCminY(9) As Double
        Dim dCminZ(9) As Double

        nStatus = 0
        dLX = Nothing
        dLY = Nothing
        dLZ = Nothing
        bLClosed = False
        If sLeftChainID.Length > 0 Then
            Call BuildAChain(sLeftChainID, dLX, dLY, dLZ, nLpts)
            If nLpts <= 0 And sLeftChainID.Length > 0 Then
                MsgBox("Chain '" & sLeftChainID & "' does not have any points.")
                nStatus = -1
                Exit Sub
            End If
        Else
            dLX = dLeftX
            dLY = dLeftY
            dLZ = dLeftZ
            nLpts = nLeftPts
        End If
        If nLpts > 0 Then
            ' A limit counts as closed when its first and last points agree to one decimal in both
            ' X and Y.
            If Format(dLX(1), "0.0") = Format(dLX(nLpts), "0.0") And Format(dLY(1), "0.0") = Format(dLY(nLpts), "0.0") Then
                bLClosed = True
            End If
        End If
        dRX = Nothing
        dRY = Nothing
        dRZ = Nothing
        bRClosed = False
        If sRightChainID.Length > 0 Then
            Call BuildAChain(sRightChainID, dRX, dRY, dRZ, nRpts)
            If nRpts <= 0 And sRightChainID.Length > 0 Then
                MsgBox("Chain '" & sRightChainID & "' does not have any points.")
                nStatus = -1
                Exit Sub
            End If
        Else
            dRX = dRightX
            dRY = dRightY
            dRZ = dRightZ
            nRpts = nRightPts
        End If
        If nRpts > 0 Then
            If Format(dRX(1), "0.0") = Format(dRX(nRpts), "0.0") And Format(dRY(1), "0.0") = Format(dRY(nRpts), "0.0") Then
                bRClosed = True
            End If
        End If

        ' Mixing a closed and an open limit is refused; a lone open limit falls through to the
        ' final Else and is reported as undefined.
        If nLpts > 0 And nRpts > 0 And bLClosed <> bRClosed Then
            MsgBox("You cannot have a Closed Shape for one limit and an Open Chain for the other limit.")
            nStatus = -1
            Exit Sub
        ElseIf (nLpts > 0 And nRpts > 0) Or (nLpts > 0 And nRpts <= 0 And bLClosed) Or (nRpts > 0 And nLpts <= 0 And bRClosed) Then
            ' nPts and Npts are the same field, because VB names ignore case; points whose X and Y
            ' are both zero at three decimals are skipped.
            nPts = 0
            For i = 1 To nLpts
                If Format(dLX(i), "0.000") <> "0.000" Or Format(dLY(i), "0.000") <> "0.000" Then
                    nPts = nPts + 1
                    ReDim Preserve dPolyX(nPts)
                    ReDim Preserve dPolyY(nPts)
                    ReDim Preserve dPolyZ(nPts)
                    dPolyX(nPts) = dLX(i)
                    dPolyY(nPts) = dLY(i)
                    dPolyZ(nPts) = dLZ(i)
                End If
            Next

            Npts = nPts

            ' By default the right limit is walked forward; with only a left limit, j=1 and k=0
            ' make the right loop run zero times.
            j = 1
            k = nRpts
            l = 1   'increment count
            If nLpts > 0 And nRpts > 0 Then
                ' The right limit is walked from its end that lies farther from the left limit's
                ' first point, so the ring goes out along the left limit and comes back along the
                ' right one. If the left start is 10 from the right start and 90 from the right
                ' end, the right points are appended from the end back to the start.
                Call ComputeBearingAndDistance(1, dLX(1), dLY(1), dRX(1), dRY(1), dChainL, dchainA)
                Call ComputeBearingAndDistance(1, dLX(1), dLY(1), dRX(nRpts), dRY(nRpts), dChainR, dchainA)
                If dChainL >= dChainR Then
                    j = 1
                    k = nRpts
                    l = 1
                Else
                    j = nRpts
                    k = 1
                    l = -1
                End If
            End If
            nPts = Npts
            For i = j To k Step l
                If Format(dRX(i), "0.000") <> "0.000" Or Format(dRY(i), "0.000") <> "0.000" Then
                    nPts = nPts + 1
                    ReDim Preserve dPolyX(nPts)
                    ReDim Preserve dPolyY(nPts)
                    ReDim Preserve dPolyZ(nPts)
                    dPolyX(nPts) = dRX(i)
                    dPolyY(nPts) = dRY(i)
                    dPolyZ(nPts) = dRZ(i)
                End If
            Next i

            Npts = nPts
        Else
            MsgBox("One of the limit chains is undefined.")
            nStatus = -1
        End If
    End Sub

    ''' <summary>
    ''' Loads a stored chain into 1-based X/Y/Z arrays: the start point of each of its segments plus
    ''' the end point of the last segment, so n segments give n+1 points, and each point name goes
    ''' into the name list. The gsXYZGM value of each point is collected alongside and used as the
    ''' point type by ReplaceArcsWithChords. The parameters dPolyX, dPolyY, dPolyZ and Npts hide the
    ''' form fields with the same names.
    ''' </summary>
    Sub BuildAChain(ByVal sChainName As String, _
                    ByRef dPolyX() As Double, _
                    ByRef dPolyY() As Double, _
                    ByRef dPolyZ() As Double, _
                    ByRef Npts As Integer)
        Dim nFil As Integer
        Dim nFil1 As Integer
        Dim sSoe As String
        Dim bGood As Boolean
        Dim dtot As Double
        Dim dX() As Double
        Dim dY() As Double
        Dim dZ() As Double
        Dim nPtr As Integer
        Dim nTot As Integer
        Dim sGM() As String

        Dim j As Integer
        Dim nFirst As Integer
        Dim nCount As Integer
        Dim FOBptr As Integer
        Dim LOBptr As Integer
        Dim sChainID As String

        ReDim dX(9)
        ReDim dY(9)
        ReDim dZ(9)
        ' The chain ID is upper-cased before lookup.
        sChainID = UCase(sChainName)
        nPtr = FindChainIndex(sChainID)
        Npts = 0
        sSoe = ""
        dtot = 0.0
        Erase sGM

        If nPtr > 0 Then
            sSoe = OBStag(nPtr, 0)
            bGood = FindChainSegments(nPtr, nFirst, nCount)
            If Not bGood Then
                MsgBox("Chain segment not found.")
                Exit Sub
            End If
            FOBptr = nFirst
            nFil = OBSint(FOBptr, 1)
            ' LOBptr is the index of the last segment, taken from the first index and the segment
            ' count.
            LOBptr = nFirst + nCount - 1
            nFil1 = OBSint(LOBptr, 2)
            nTot = 0
            For j = FOBptr To LOBptr
                Npts = Npts + 1
                ReDim Preserve dPolyX(Npts)
                ReDim Preserve dPolyY(Npts)
                ReDim Preserve dPolyZ(Npts)
                ReDim Preserve sGM(Npts)
                If j < LOBptr Then
                    dPolyX(Npts) = gfXYZEasting(OBSint(j, 1))
                    dPolyY(Npts) = gfXYZNorthing(OBSint(j, 1))
                    dPolyZ(Npts) = gfXYZElevation(OBSint(j, 1))
                    sGM(Npts) = gsXYZGM(OBSint(j, 1))
                    ' Elevations equal to -99999 are counted in nTot instead of being summed into
                    ' dtot.
                    If gfXYZElevation(OBSint(j, 1)) = -99999.0# Then
                        nTot = nTot + 1
                    Else
                        dtot = dtot + gfXYZElevation(OBSint(j, 1))
                    End If
                    AddUniqueToNameList(gsXYZName(OBSint(j, 1)))
                Else
                    dPolyX(Npts) = gfXYZEasting(OBSint(j, 1))
                    dPolyY(Npts) = gfXYZNorthing(OBSint(j, 1))
                    dPolyZ(Npts) = gfXYZElevation(OBSint(j, 1))
                    sGM(Npts) = gsXYZGM(OBSint(j, 1))
                    AddUniqueToNameList(gsXYZName(OBSint(j, 1)))
                    dtot = dtot + gfXYZElevation(OBSint(j, 1))
                    Npts = Npts + 1
                    ReDim Preserve dPolyX(Npts)
                    ReDim Preserve dPolyY(Npts)
                    ReDim Preserve dPolyZ(Npts)
                    ReDim Preserve sGM(Npts)
                    dPolyX(Npts) = gfXYZEasting(OBSint(j, 2))
                    dPolyY(Npts) = gfXYZNorthing(OBSint(j, 2))
                    dPolyZ(Npts) = gfXYZElevation(OBSint(j, 2))
                    sGM(Npts) = gsXYZGM(OBSint(j, 2))
                    AddUniqueToNameList(gsXYZName(OBSint(j, 2)))
                    If gfXYZElevation(OBSint(j, 1)) = -99999.0# Then
                        nTot = nTot + 1
                    Else
                        dtot = dtot + gfXYZElevation(OBSint(j, 2))
                    End If
                End If
            Next j
            dtot = dtot / (Npts - nTot)
            Call ReplaceArcsWithChords(dPolyX, dPolyY, dPolyZ, sGM, Npts)
        End If
    End Sub

    ''' <summary>
    ''' Walks the point list and replaces each arc, marked by type 'C' on its middle point, with 17
    ''' points along the curve, so the drawing and the polygon test work on straight edges. A single
    ''' arc is a run of non-C, C, non-C; three C points in a row, with a point on each side, are
    ''' first tried as a reverse curve through five points. Npts grows as points are inserted, and
    ''' the loop limit is re-read on each pass.
    ''' </summary>
    Sub ReplaceArcsWithChords(ByRef dPolyX() As Double, _
                              ByRef dPolyY() As Double, _
                              ByRef dPolyZ() As Double, _
                              ByRef sPntTyp() As String, _
                              ByRef Npts As Integer)
        Dim bGood As Boolean
        Dim radius As Double
        Dim AZCLP As Double
        Dim AZCRP As Double
        Dim CPX As Double
        Dim CPY As Double
        Dim radius2 As Double
        Dim AZCLP2 As Double
        Dim AZCRP2 As Double
        Dim CPX2 As Double
        Dim CPY2 As Double

        Dim dX() As Double
        Dim dY() As Double
        Dim dZ() As Double
        ReDim dX(17)
        ReDim dY(17)
        ReDim dZ(17)
        Dim i As Integer
        Dim BegNdx As Integer
        Dim EndNdx As Integer
        Dim k As Integer
        Dim dX2(17) As Double
        Dim dY2(17) As Double
        Dim dZ2(17) As Double

        'test if it's a list and we are going straight to a reverse curve
        i = 1
        ' i stays at least 2 below the end, so i + 2 is always a valid index.
        Do While i >= 1 And i <= Npts - 2
            If i > 1 And i <= Npts - 3 Then
                ' ComputeReverseCurve gets the five points i-1 to i+3 and returns two centres,
                ' radii, azimuth pairs and direction values; each arc is then chorded with those
                ' values instead of a centre computed from three points.
                If sPntTyp(i) = "C" And sPntTyp(i + 1) = "C" And sPntTyp(i + 2) = "C" Then
                    bGood = ComputeReverseCurve(dPolyX(i - 1), dPolyY(i - 1), dPolyX(i), dPolyY(i), _
                                                dPolyX(i + 1), dPolyY(i + 1), dPolyX(i + 2), dPolyY(i + 2), _
                                                dPolyX(i + 3), dPolyY(i + 3), CPX, CPY, radius, AZCLP, AZCRP, BegNdx, _
                                                CPX2, CPY2, radius2, AZCLP2, AZCRP2, EndNdx)
                    If bGood Then
                        CreateChordsFromArc(dPolyX(i), dPolyY(i), dPolyZ(i), _
                                            dPolyX(i + 1), dPolyY(i + 1), dPolyZ(i + 1), _
                                            dPolyX(i + 1), dPolyY(i + 1), dPolyZ(i + 1), _
                                            dX, dY, dZ, _
                                            CPX, CPY, radius, AZCLP, AZCRP, BegNdx)
                        CreateChordsFromArc(dPolyX(i + 1), dPolyY(i + 1), dPolyZ(i + 1), _
                                            dPolyX(i + 1), dPolyY(i + 1), dPolyZ(i + 1), _
                                            dPolyX(i + 2), dPolyY(i + 2), dPolyZ(i + 2), _
                                            dX2, dY2, dZ2, _
                                            CPX2, CPY2, radius2, AZCLP2, AZCRP2, EndNdx)
                        ' The second arc's 17 points start with the shared point, so its points 2
                        ' to 17 go into slots 18 to 33, giving 33 points for the pair and 30 new
                        ' entries.
                        ReDim Preserve dX(33)
                        ReDim Preserve dY(33)
                        ReDim Preserve dZ(33)
                        For k = 2 To 17
                            dX(k + 16) = dX2(k)
                            dY(k + 16) = dY2(k)
                            dZ(k + 16) = dZ2(k)
                        Next k
                        AddChordedArctoPolyXYZ(i, dX, dY, dZ, _
                                               dPolyX, dPolyY, dPolyZ, sPntTyp, Npts)
                        ReDim dX(17)
                        ReDim dY(17)
                        ReDim dZ(17)
                        ' Together with the +1 below, this moves 32 on, to the second arc's end
                        ' point, which may begin the next arc.
                        i = i + 31
                    Else
                        ' If the reverse curve cannot be solved, only points i, i+1 and i+2 are
                        ' chorded as one arc.
                        bGood = ComputeCenter(dPolyX(i), dPolyY(i), dPolyX(i + 1), dPolyY(i + 1), dPolyX(i + 2), dPolyY(i + 2), _
                                        radius, AZCLP, AZCRP, CPX, CPY, BegNdx)
                        CreateChordsFromArc(dPolyX(i), dPolyY(i), dPolyZ(i), _
                                            dPolyX(i + 1), dPolyY(i + 1), dPolyZ(i + 1), _
                                            dPolyX(i + 2), dPolyY(i + 2), dPolyZ(i + 2), _
                                            dX, dY, dZ)
                        AddChordedArctoPolyXYZ(i, dX, dY, dZ, _
                                               dPolyX, dPolyY, dPolyZ, sPntTyp, Npts)
                        ' Together with the +1 below, this moves 16 on, onto the arc's end point,
                        ' the last of the 17 inserted.
                        i = i + 15
                    End If
                End If
            End If

            ' Plain arc: after insertion the three points are replaced by 17 points of type 'P',
            ' so they are not picked up again.
            If Not (sPntTyp(i) = "C") And sPntTyp(i + 1) = "C" And Not (sPntTyp(i + 2) = "C") Then
                bGood = ComputeCenter(dPolyX(i), dPolyY(i), dPolyX(i + 1), dPolyY(i + 1), dPolyX(i + 2), dPolyY(i + 2), _
                                        radius, AZCLP, AZCRP, CPX, CPY, BegNdx)
                CreateChordsFromArc(dPolyX(i), dPolyY(i), dPolyZ(i), _
                                    dPolyX(i + 1), dPolyY(i + 1), dPolyZ(i + 1), _
                                    dPolyX(i + 2), dPolyY(i + 2), dPolyZ(i + 2), _
                                    dX, dY, dZ)
                AddChordedArctoPolyXYZ(i, dX, dY, dZ, _
                                       dPolyX, dPolyY, dPolyZ, sPntTyp, Npts)
                i = i + 15
            End If
            i = i + 1
        Loop
    End Sub

    ''' <summary>
    ''' Splices the chord points dX(1..nCnt+3) into the polygon arrays at iNdx, replacing the three
    ''' points that start there, and grows nNpt by nCnt = UBound(dX) - 3. With nNpt 5, iNdx 2 and 17
    ''' chord points, nCnt is 14, old points 2 to 5 move to 16 to 19, the chord points fill 2 to 18,
    ''' and nNpt becomes 19.
    ''' </summary>
    Public Sub AddChordedArctoPolyXYZ(ByVal iNdx As Integer, _
                                      ByVal dX() As Double, _
                                      ByVal dY() As Double, _
                                      ByVal dZ() As Double, _
                                      ByRef dPx() As Double, _
                                      ByRef dPy() As Double, _
                                      ByRef dPz() As Double, _
                                      ByRef sTyp() As String, _
                                      ByRef nNpt As Integer)

        Dim i As Integer
        Dim nCnt As Integer
        Dim j As Integer

        nCnt = UBound(dX) - 3
        ' The arrays are first grown by nCnt slots, which are zero-filled and given a blank type.
        For i = nNpt + 1 To nNpt + nCnt
            ReDim Preserve dPx(i)
            ReDim Preserve dPy(i)
            ReDim Preserve dPz(i)
            ReDim Preserve sTyp(i)
            dPx(i) = 0.0
            dPy(i) = 0.0
            dPz(i) = 0.0
            sTyp(i) = " "
        Next

        ' The shift runs from the top down, so no point is overwritten before it is moved. When
        ' the arc ends at the last point, nothing follows it and no shift is done.
        If nNpt > iNdx + 2 Then
            For i = nNpt To iNdx Step -1
                j = i + nCnt
                dPx(j) = dPx(i)
                dPy(j) = dPy(i)
                dPz(j) = dPz(i)
                sTyp(j) = sTyp(i)
            Next
        End If

        j = 1
        For i = 1 To nCnt + 3
            dPx(iNdx + j - 1) = dX(j)
            dPy(iNdx + j - 1) = dY(j)
            dPz(iNdx + j - 1) = dZ(j)
            ' Every inserted point is typed 'P', the arc's start and end included.
            sTyp(iNdx + j - 1) = "P"
            j = j + 1
        Next
        nNpt = nNpt + nCnt
    End Sub

    ''' <summary>
    ''' Fills dX/dY/dZ(1..17) with points along the arc from point 1 through point 2 to point 3:
    ''' slot 1 is the start, slot 9 the arc's middle point, slot 17 the end, with seven points
    ''' between each pair. When centre and radius are not supplied (all three zero), the centre is
    ''' computed from the three points; otherwise the supplied centre, radius, azimuths and
    ''' direction are used. The arrays must hold at least 17 entries above index 0.
    ''' </summary>
    Public Sub CreateChordsFromArc(ByVal dX1 As Double, _
                                   ByVal dY1 As Double, _
                                   ByVal dZ1 As Double, _
                                   ByVal dX2 As Double, _
                                   ByVal dY2 As Double, _
                                   ByVal dZ2 As Double, _
                                   ByVal dX3 As Double, _
                                   ByVal dY3 As Double, _
                                   ByVal dZ3 As Double, _
                                   ByRef dX() As Double, _
                                   ByRef dY() As Double, _
                                   ByRef dZ() As Double, _
                                   Optional dCentX As Double = 0.0#, _
                                   Optional dCentY As Double = 0.0#, _
                                   Optional dRad As Double = 0.0#, _
                                   Optional dBegAZ As Double = 0.0#, _
                                   Optional dEndAZ As Double = 0.0#, _
                                   Optional nNCW As Integer = 0)

        dX(1) = dX1
        dY(1) = dY1
        dZ(1) = dZ1

        Dim dx2a As Double
        Dim dy2a As Double
        Dim dx3a As Double = (dX1 + dX3) / 2
        Dim dy3a As Double = (dY1 + dY3) / 2
        Dim dx5 As Double
        Dim dy5 As Double
        Dim AZ As Double
        Dim dZval As Double = -100.0#
        Dim bGood As Boolean

        Dim radius As Double
        Dim ARCLENGTH As Double
        Dim ans As Double
        Dim AZCLP As Double
        Dim AZCRP As Double
        Dim RDist As Double
        Dim By As Double
        Dim CPX As Double
        Dim CPY As Double
        Dim BegNdx As Integer
        Dim dXperp As Double
        Dim dYperp As Double
        Dim DeltStat As Integer
        Dim i As Integer

        ' Interior points all get the mean of the two end elevations, or -100 when either end
        ' elevation is -99999; the end points keep their own elevations. End elevations 10 and 14
        ' give 12 for slots 2 to 16.
        If dZ1 <> -99999 And dZ3 <> -99999 Then    'Calculate MidZ
            dZval = ((dZ1 + dZ3) / 2)
        End If
        If dCentX = 0 And dCentY = 0 And dRad = 0 Then
            bGood = ComputeCenter(dX1, dY1, dX2, dY2, dX3, dY3, _
                                   radius, AZCLP, AZCRP, CPX, CPY, BegNdx)
        Else
            radius = dRad
            CPX = dCentX
            CPY = dCentY
            AZCLP = dBegAZ
            AZCRP = dEndAZ
            BegNdx = nNCW
        End If

        _3DDraw.CalculateSweep(ARCLENGTH, DeltStat, AZCLP, AZCRP, BegNdx)
        ' The value CalculateSweep leaves in ARCLENGTH is compared with pi: for a sweep above it,
        ' the chord midpoint lies on the far side of the centre from the arc, so the direction is
        ' taken from the midpoint towards the centre instead.
        If ARCLENGTH > 3.14159265358979 Then
            Call ComputeBearingAndDistance(1, dx3a, dy3a, CPX, CPY, AZ, RDist)
        Else
            Call ComputeBearingAndDistance(1, CPX, CPY, dx3a, dy3a, AZ, RDist)
        End If

        ' The arc's middle point dx5, dy5 is placed at the radius from the centre in that
        ' direction.
        Call ComputeBearingAndDistance(2, CPX, CPY, dx5, dy5, radius, RDist)
        ans = dZval
        dXperp = (dx5 - dX1)
        dYperp = (dy5 - dY1)
        ' Seven evenly spaced points on the straight line from the start to the middle point, at
        ' 1/8 to 7/8 of its length, each have their direction from the centre combined with the
        ' radius, giving slots 2 to 8 on the arc.
        For i = 1 To 7
            dx3a = dX1 + (dXperp * (i / 8))
            dy3a = dY1 + (dYperp * (i / 8))
            Call ComputeBearingAndDistance(1, CPX, CPY, dx3a, dy3a, AZ, By)
            Call ComputeBearingAndDistance(2, CPX, CPY, dx2a, dy2a, radius, By)
            ans = dZval
            dX(i + 1) = dx2a
            dY(i + 1) = dy2a
            dZ(i + 1) = ans
        Next i
        dX(9) = dx5
        dY(9) = dy5
        dZ(9) = ans

        dXperp = (dX3 - dx5)
        dYperp = (dY3 - dy5)
        ' The same for the second half, from the middle point to the end, giving slots 10 to 16.
        For i = 1 To 7
            dx3a = dx5 + (dXperp * (i / 8))
            dy3a = dy5 + (dYperp * (i / 8))
            Call ComputeBearingAndDistance(1, CPX, CPY, dx3a, dy3a, AZ, By)
            Call ComputeBearingAndDistance(2, CPX, CPY, dx2a, dy2a, radius, By)
            ans = dZval
            dX(i + 9) = dx2a
            dY(i + 9) = dy2a
            dZ(i + 9) = ans
        Next i
        dX(17) = dX3
        dY(17) = dY3
        dZ(17) = dZ3
    End Sub

    ''' <summary>
    ''' Adds a name to sPntNam only if its trimmed upper-case form is not already there, so 'p1 '
    ''' and 'P1' are stored once; the search is linear over nNames entries.
    ''' </summary>
    Public Sub AddUniqueToNameList(ByVal sPntName As String)
        Dim i As Integer
        Dim bFound As Boolean

        bFound = False
        For i = 1 To nNames
            If Trim(UCase(sPntName)) = sPntNam(i) Then
                bFound = True
                Exit For
            End If
        Next i

        If Not bFound Then
            nNames = nNames + 1
            ReDim Preserve sPntNam(nNames)
            sPntNam(nNames) = Trim(UCase(sPntName))
        End If
    End Sub

    ''' <summary>
    ''' Makes a copy of a stored chain shifted sideways by dOffset, appends its points to the arrays
    ''' given, then chords its arcs. The chain is written to the temporary job file ending '.~gm',
    ''' ChainParallel writes the result to the one ending '.~ch', and both files are deleted after
    ''' reading. An empty ID or an offset that is zero at three decimals shows a message and adds
    ''' nothing.
    ''' </summary>
    Sub CreateParallelChain(ByVal strChain As String, _
                            ByRef dChainX() As Double, _
                            ByRef dChainY() As Double, _
                            ByRef dChainZ() As Double, _
                            ByRef sChainTyp() As String, _
                            ByRef nChainPts As Integer, _
                            ByVal dOffset As Double)
        Dim strF2 As String
        Dim nFil As Integer
        Dim nIdx As Integer
        Dim nStatus As Integer
        Dim strF3 As String
        Dim szLinbufin As String
        Dim tmtm() As String
        Dim strZero As String

        If Len(strChain) <= 0 Then
            MsgBox("Please Select or Enter the Reference Chain.")
        Else
            nIdx = FindChainIndex(strChain)
            If nIdx < 0 Then
                MsgBox("The Reference Chain ID does not exist.")
                Exit Sub
            End If
            If Format(dOffset, "0.000") = "0.000" Then
                MsgBox("The Offset Distance cannot be zero.")
                Exit Sub
            End If
            Dim nInFil As Short
            Dim nRefPt As Short
            Dim nProc As Short
            Dim nOutFil As Short
            Dim nLenOff As Short
            strF2 = "Output"
            strF3 = gsJob & ".~gm"
            ' The external routines take each file name or text buffer together with its length.
            nInFil = CShort(Len(strF3))

            'Create Geometry file of the chain 
            nStatus = WriteGeoFile(strF3, strChain, strF2, 1)

            strZero = gsJob & ".~ch"
            nLenOff = CShort(Len(strZero))
            nRefPt = 1
            nProc = 2
            strF2 = "Calling chainparallel                   42"
            nOutFil = CShort(Len(strF2))
            ' On failure, strF2, passed in as a message buffer, holds the text shown to the user.
            nStatus = ChainParallel(dOffset, nRefPt, nProc, nInFil, strF3, nLenOff, strZero, nOutFil, strF2)
            If nStatus >= 0 Then
                nFil = FreeFile()
                FileOpen(nFil, strZero, OpenMode.Input)
                szLinbufin = ""
                Do While Not EOF(nFil)
                    szLinbufin = LineInput(nFil)
                    tmtm = Split(szLinbufin, ",")
                    ' Each output line must be 'X,Y,Z,type'; values are rounded to four decimals,
                    ' and any other line is reported and skipped.
                    If UBound(tmtm) = 3 Then
                        ' Points are appended after any already in the arrays, which is why
                        ' btnApply_Click erases them first.
                        nChainPts = nChainPts + 1
                        ReDim Preserve dChainX(nChainPts)
                        ReDim Preserve dChainY(nChainPts)
                        ReDim Preserve dChainZ(nChainPts)
                        ReDim Preserve sChainTyp(nChainPts)
                        dChainX(nChainPts) = CDbl(Format(Val(tmtm(0)), "0.0000"))
                        dChainY(nChainPts) = CDbl(Format(Val(tmtm(1)), "0.0000"))
                        dChainZ(nChainPts) = CDbl(Format(Val(tmtm(2)), "0.0000"))
                        sChainTyp(nChainPts) = tmtm(3)
                    Else
                        MsgBox("Error Reading Point Data - the following line should have X,Y,Z Coordinates:" & vbCrLf & szLinbufin)
                    End If
                Loop
                FileClose(nFil)
                If Dir(strF3) <> "" Then
                    Kill(strF3)
                End If
                If Dir(strZero) <> "" Then
                    Kill(strZero)
                End If
                If nChainPts > 0 Then
                    Call ReplaceArcsWithChords(dChainX, dChainY, dChainZ, sChainTyp, nChainPts)
                End If
            Else
                MsgBox(strF2)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Asks ChainFromAlignment for a chain along the named alignment between the two stations at
    ''' the given offsets, each moved by dTol, and appends its points, with arcs chorded, to the
    ''' arrays given. The alignment goes out through WriteHAGeoFile to the '.~gm' file and the
    ''' result is read back from the '.~ch' file; both are deleted afterwards. If writing the
    ''' alignment file returns nonzero, nothing is added and no message is shown here.
    ''' </summary>
    Public Sub CreateChainFromAlign(ByVal sAlignName As String, _
                                 ByVal sBegSta As String, _
                                 ByVal sEndSta As String, _
                                 ByVal dBegOff As Double, _
                                 ByVal dEndOff As Double, _
                                 ByRef dAlignX() As Double, _
                                 ByRef dAlignY() As Double, _
                                 ByRef dAlignZ() As Double, _
                                 ByRef sAlignTyp() As String, _
                                 ByRef nAlignPts As Integer, _
                                 ByVal dTol As Double)
        Dim lAliFil As Short
        Dim lConstruct As Short
        Dim lLenOutFil As Short
        Dim lCommand As Short
        Dim nPts As Short
        Dim nStatus As Integer
        Dim nLinbufin As String
        Dim nID As Integer
        Dim strF1 As String
        Dim strF2 As String
        Dim strF3 As String
        Dim strType As String
        Dim sSta As String
        Dim sMsg As String
        Dim nstring As String
        Dim tmtm() As String
        Dim szAliFileName As String
        Dim dSwap As Double

        strF1 = gsJob & ".~gm"
        lConstruct = CShort(Len(strF1))

        szAliFileName = sAlignName
        strType = "Output"
        nStatus = WriteHAGeoFile(strF1, szAliFileName, strType, 1)
        If nStatus <> 0 Then Exit Sub

        strF2 = gsJob & ".~ch"
        lLenOutFil = CShort(Len(strF2))
        strF3 = gsJobPath & sAlignName
        lAliFil = CShort(Len(strF3))

        nPts = 1

        Dim dStartSta As Double = -1.0
        Dim i1 As Integer

        ' Stations are parsed as in btnApply_Click; a missing station stays -1.
        If Len(sBegSta) > 0 Then

            If InStr(sBegSta, "+") > 0 Then
                sSta = ""
                For i1 = 1 To Len(sBegSta)
                    nstring = Mid(sBegSta, i1, 1)
                    If nstring <> "+" Then
                        sSta = sSta + nstring
                    End If
                Next i1
                dStartSta = Val(sSta)
            Else
                dStartSta = Val(sBegSta)
            End If
        End If
        Dim nEnd As Double = -1.0
        If Len(sEndSta) > 0 Then
            If InStr(sEndSta, "+") > 0 Then
                sSta = ""
                For i1 = 1 To Len(sEndSta)
                    nstring = Mid(sEndSta, i1, 1)
                    If nstring <> "+" Then
                        sSta = sSta + nstring
                    End If
                Next i1
                nEnd = Val(sSta)
            Else
                nEnd = Val(sEndSta)
            End If
        End If

        ' A reversed range is swapped so the start is the smaller: 1500 to 1200 becomes 1200 to
        ' 1500. An end of -1 is never swapped.
        If nEnd >= 0 And nEnd < dStartSta Then
            dSwap = nEnd
            nEnd = dStartSta
            dStartSta = dSwap
        End If

        ' An offset of -20 with dTol -0.25 gives -20.25 at both ends.
        dBegOff = dBegOff + dTol  'add tolerance distance
        dEndOff = dEndOff + dTol  'add tolerance distance

        szAliFileName = sAlignName
        sMsg = "Calling chainfromalignment              42"

        lCommand = CShort(Len(sMsg))
        ' nPts is passed as 1; on failure sMsg holds the text that is shown.
        nStatus = ChainFromAlignment(dStartSta, nEnd, dBegOff, dEndOff, nPts, lAliFil, strF3, lLenOutFil, strF2, lCommand, sMsg)
        If nStatus >= 0 Then
            nID = FreeFile()
            FileOpen(nID, strF2, OpenMode.Input)
            nLinbufin = ""
            Do While Not EOF(nID)
                nLinbufin = LineInput(nID)
                tmtm = Split(nLinbufin, ",")
                If UBound(tmtm) = 3 Then
                    nAlignPts = nAlignPts + 1
                    ReDim Preserve dAlignX(nAlignPts)
                    ReDim Preserve dAlignY(nAlignPts)
                    ReDim Preserve dAlignZ(nAlignPts)
                    ReDim Preserve sAlignTyp(nAlignPts)
                    dAlignX(nAlignPts) = CDbl(Format(Val(tmtm(0)), "0.0000"))
                    dAlignY(nAlignPts) = CDbl(Format(Val(tmtm(1)), "0.0000"))
                    dAlignZ(nAlignPts) = CDbl(Format(Val(tmtm(2)), "0.0000"))
                    sAlignTyp(nAlignPts) = tmtm(3)
                Else
                    MsgBox("Error Reading Point Data - the following line should have X,Y,Z Coordinates:" & vbCrLf & nLinbufin)
                End If
            Loop
            FileClose(nID)
            If Dir(strF1) <> "" Then
                Kill(strF1)
            End If
            If Dir(strF2) <> "" Then
                Kill(strF2)
            End If
            If nAlignPts > 0 Then
                Call ReplaceArcsWithChords(dAlignX, dAlignY, dAlignZ, sAlignTyp, nAlignPts)
            End If
        Else
            MsgBox(sMsg)

        End If
    End Sub

    ''' <summary>
    ''' Handles the view's custom messages: 1027 shows Accept/Reject for a picked element, 1026
    ''' converts a digitized position, 1025 accepts a pick into a box, and 1028 clears the status
    ''' bar and highlighting. The box that receives a result depends on which Enter/Digitize check
    ''' box is set, tested in a fixed order: begin station, end station, left, then right. Every
    ''' message is still passed on to the base form.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim strF1 As String
        Dim nIdx As Integer
        Dim nFil As Integer
        Dim i As Integer
        Dim strF3 As String
        Dim lpnDistance As Integer
        Dim AzofT As Double
        Dim dStaa As Double = 0.0#

        Dim lCommand As Integer
        Dim lAliFil As Integer
        Dim szAliFileName As String
        Dim dXa As Double
        Dim dYa As Double
        Dim ndX As Integer
        If m.Msg = 1027 Then
            'when this routine was called it was passed a pointer to a SelectedElement
            '(declared in globals). So you are casting the pointer into something that
            'VB understands and may access
            Dim nX As SelectedElement = SelectedElementOf(m)
            ' For an alignment pick, the element must be a known alignment; for a limit pick, it
            ' must be a chain, which is then highlighted in every open drawing window.
            For ndX = 0 To nX.Count - 1
                If UsrctlAlignStaRng1.chkEnterActiveBegin.Checked Then
                    nFil = FindHAIndex(nX.ChainID(ndX))
                    If nFil > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = nX.ChainID(ndX)
                    Else
                        View.StatusBar1.Items(0).Text = "Select Alignment"
                        View.StatusBar1.Items(1).Text = ""
                    End If
                ElseIf UsrctlAlignStaRng1.chkEnterActiveEnd.Checked Then
                    nFil = FindHAIndex(nX.ChainID(ndX))
                    If nFil > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = nX.ChainID(ndX)
                    Else
                        View.StatusBar1.Items(0).Text = "Select Alignment"
                        View.StatusBar1.Items(1).Text = ""
                    End If
                ElseIf chkLftEnterActive.Checked Or chkRgtEnterActive.Checked Then
                    nIdx = FindChainIndex(nX.ChainID(ndX))
                    If nIdx > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = "Chain # " & OBStag(nIdx, 1)
                        View.StatusBar1.Items(2).Text = "Feature =" & OBStag(nIdx, 0)
                        For i = 1 To View.MaxDrawWin
                            If Not View.Item(i) Is Nothing Then
                                View.Item(i).CWBHighlightAllChain(OBStag(nIdx, 1))
                            End If
                        Next i
                    Else
                        View.ClearStatusBar()
                        View.StatusBar1.Items(0).Text = "Select Chain"
                    End If
                End If
            Next ndX
        ElseIf m.Msg = 1026 Then
            Dim nX As SelectedElement = SelectedElementOf(m)
            For ndX = 0 To nX.Count - 1
                ' FindStationAtXY locates the digitized position along the selected alignment; on
                ' success strF1 holds the station text, which is trimmed into the begin box, and
                ' on failure it holds the message shown.
                If UsrctlAlignStaRng1.chkDigitizeActiveBegin.Checked Then
                    szAliFileName = gsJobPath + UsrctlAlignStaRng1.cboAlignment.SelectedItem
                    lAliFil = Len(szAliFileName)
                    strF3 = "                    "
                    lpnDistance = Len(strF3) 'length of the Dist buffer
                    strF1 = "calling FindStationAtXY                 42"
                    lCommand = Len(strF1)
                    dXa = nX.X1(ndX)
                    dYa = nX.Y1(ndX)
                    If FindStationAtXY(dXa, dYa, lAliFil, szAliFileName, dStaa, AzofT, lCommand, strF1) = 0 Then
                        UsrctlAlignStaRng1.txtBegSta.Text = CWBUtil.EliminateSpaces(strF1, "LeadTrailing")
                    Else
                        UsrctlAlignStaRng1.txtBegSta.Text = ""
                        MsgBox(strF1)
                    End If
                ElseIf UsrctlAlignStaRng1.chkDigitizeActiveEnd.Checked Then
                    szAliFileName = gsJobPath + UsrctlAlignStaRng1.cboAlignment.SelectedItem
                    lAliFil = Len(szAliFileName)
                    strF3 = "                    "
                    lpnDistance = Len(strF3) 'length of the Dist buffer
                    strF1 = "calling FindStationAtXY                 42"
                    lCommand = Len(strF1)
                    dXa = nX.X1(ndX)
                    dYa = nX.Y1(ndX)
                    If FindStationAtXY(dXa, dYa, lAliFil, szAliFileName, dStaa, AzofT, lCommand, strF1) = 0 Then
                        UsrctlAlignStaRng1.txtEndSta.Text = CWBUtil.EliminateSpaces(strF1, "LeadTrailing")
                    Else
                        UsrctlAlignStaRng1.txtEndSta.Text = ""
                        MsgBox(strF1)
                    End If
                ElseIf (chkLftDigitizeActive.Checked) Then
                    szAliFileName = gsJobPath + UsrctlAlignStaRng1.cboAlignment.SelectedItem
                    lAliFil = Len(szAliFileName)
                    strF3 = "                    "
                    lpnDistance = Len(strF3) 'length of the Dist buffer
                    strF1 = "calling FindStationAtXY                 42"
                    lCommand = Len(strF1)
                    dXa = nX.X1(ndX)
                    dYa = nX.Y1(ndX)
                    If FindStationAtXY(dXa, dYa, lAliFil, szAliFileName, dStaa, AzofT, lCommand, strF1) = 0 Then
                        txtLftDistance.Text = Format(AzofT, "0.000")
                    Else
                        txtLftDistance.Text = ""
                        MsgBox(strF1)
                    End If
                ElseIf (chkRgtDigitizeActive.Checked) Then
                    szAliFileName = gsJobPath + UsrctlAlignStaRng1.cboAlignment.SelectedItem
                    lAliFil = Len(szAliFileName)
                    strF3 = "                    "
                    lpnDistance = Len(strF3) 'length of the Dist buffer
                    strF1 = "calling FindStationAtXY                 42"
                    lCommand = Len(strF1)
                    dXa = nX.X1(ndX)
                    dYa = nX.Y1(ndX)
                    If FindStationAtXY(dXa, dYa, lAliFil, szAliFileName, dStaa, AzofT, lCommand, strF1) = 0 Then
                        txtRgtDistance.Text = Format(AzofT, "0.000")
                    Else
                        txtRgtDistance.Text = ""
                        MsgBox(strF1)
                    End If
                End If
            Next ndX
        ElseIf m.Msg = 1025 Then
            Dim nX As SelectedElement = SelectedElementOf(m)
            For ndX = 0 To nX.Count - 1
                If UsrctlAlignStaRng1.chkEnterActiveBegin.Checked Then
                    ' An accepted alignment pick selects the combo entry whose name matches the
                    ' element's ID, ignoring case.
                    For i = 0 To UsrctlAlignStaRng1.cboAlignment.Items.Count - 1
                        If UCase(nX.ChainID(ndX)) = UCase(UsrctlAlignStaRng1.cboAlignment.Items(i).ToString) Then
                            UsrctlAlignStaRng1.cboAlignment.SelectedIndex = i
                            View.StatusBar1.Items(0).Text = "Select Alignment"
                            View.StatusBar1.Items(1).Text = ""
                            Exit For
                        End If
                    Next i
                ElseIf UsrctlAlignStaRng1.chkEnterActiveEnd.Checked Then
                    For i = 0 To UsrctlAlignStaRng1.cboAlignment.Items.Count - 1
                        If UCase(nX.ChainID(ndX)) = UCase(UsrctlAlignStaRng1.cboAlignment.Items(i).ToString) Then
                            UsrctlAlignStaRng1.cboAlignment.SelectedIndex = i
                            View.StatusBar1.Items(0).Text = "Select Alignment"
                            View.StatusBar1.Items(1).Text = ""
                            Exit For
                        End If
                    Next i
                ElseIf (chkLftEnterActive.Checked) Then
                    ' An accepted chain pick fills the limit box with the chain ID, records its
                    ' index in gnFirstChainIndex and enables the reverse check box, which only
                    ' applies to a chain limit.
                    nIdx = FindChainIndex(nX.ChainID(ndX))
                    If nIdx > 0 Then
                        txtLftDistance.Text = nX.ChainID(ndX)
                        gnFirstChainIndex = nIdx
                        chkRevLft.Enabled = True
                    End If
                ElseIf (chkRgtEnterActive.Checked) Then
                    nIdx = FindChainIndex(nX.ChainID(ndX))
                    If nIdx > 0 Then
                        txtRgtDistance.Text = nX.ChainID(ndX)
                        gnFirstChainIndex = nIdx
                        chkRevRgt.Enabled = True
                    End If
                Else
                    ' With no input mode active, a pick that matches an alignment name still
                    ' selects that alignment.
                    For i = 0 To UsrctlAlignStaRng1.cboAlignment.Items.Count - 1
                        If UCase(nX.ChainID(ndX)) = UCase(UsrctlAlignStaRng1.cboAlignment.Items(i).ToString) Then
                            UsrctlAlignStaRng1.cboAlignment.SelectedIndex = i
                            View.ClearStatusBar()
                            Exit For
                        End If
                    Next i
                End If
            Next ndX
        ElseIf m.Msg = 1028 Then
            ' Clears the status bar, restores the alignment prompt when an alignment pick is
            ' active, and removes all highlighting.
            View.ClearStatusBar()
            If UsrctlAlignStaRng1.chkEnterActiveBegin.Checked Then
                View.StatusBar1.Items(0).Text = "Select Alignment"
                View.StatusBar1.Items(1).Text = ""
            ElseIf UsrctlAlignStaRng1.chkEnterActiveEnd.Checked Then
                View.StatusBar1.Items(0).Text = "Select Alignment"
                View.StatusBar1.Items(1).Text = ""
            End If
            View.UnhighlightAll()
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Switching between chain and distance relabels the box and clears it; the reverse box is
    ''' cleared and disabled because it only applies to a chain ID.
    ''' </summary>
    Private Sub cboLftInputType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLftInputType.SelectedIndexChanged
        If cboLftInputType.SelectedIndex = 0 Then
            lblLftDistance.Text = "Enter/Select Chain:"
            txtLftDistance.Visible = True
        ElseIf cboLftInputType.SelectedIndex = 1 Then
            lblLftDistance.Text = "Distance:"
            txtLftDistance.Visible = True
        End If
        txtLftDistance.Text = ""
        txtLftDistance.Focus()
        chkRevLft.Enabled = False
        chkRevLft.Checked = False
        If cboLftInputType.SelectedIndex = 0 Then
            If txtLftDistance.Text.Length > 0 Then
                chkRevLft.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Entering the box starts the view's pick mode for a chain or its digitize mode for a
    ''' distance, and sets the matching check box that WndProc reads to route the result here.
    ''' </summary>
    Private Sub txtLftDistance_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLftDistance.Enter
        If cboLftInputType.SelectedIndex = 0 Then
            chkLftEnterActive.Checked = True
            View.ClearStatusBar()
            View.StatusBar1.Items(0).Text = "Select Chain"
            View.ActivateSelect(50, 1, txtLftDistance.FindForm(), True)
        ElseIf cboLftInputType.SelectedIndex = 1 Then
            View.ClearStatusBar()
            View.StatusBar1.Items(0).Text = "Digitize Or Enter Distance"
            View.ActivateDigitize(txtLftDistance.FindForm())
            chkLftDigitizeActive.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Leaving the box ends the mode started on Enter and checks the entry: an unknown chain ID
    ''' only produces a message and stays in the box, while non-numeric distance text is cleared and
    ''' focus is sent back. An empty box is left as it is. chkRevLft ends enabled only for a
    ''' non-empty chain ID.
    ''' </summary>
    Private Sub txtLftDistance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLftDistance.Leave
        Dim nIdx As Integer
        Dim bGood As Boolean
        If Len(txtLftDistance.Text) <= 0 Then Exit Sub
        If cboLftInputType.SelectedIndex = 0 Then
            bGood = False

            nIdx = FindChainIndex(txtLftDistance.Text)

            If nIdx <= 0 Then
                MsgBox("Chain does not exist.")
            End If
            chkLftEnterActive.Checked = False
            View.ClearStatusBar()
            View.DeactivateSelect()
        ElseIf cboLftInputType.SelectedIndex = 1 Then
            chkLftDigitizeActive.Checked = False
            If Not IsNumeric(txtLftDistance.Text) Then
                MsgBox("Please enter a numeric value")
                txtLftDistance.Text = ""
                txtLftDistance.Focus()
            End If
        End If
        chkRevLft.Enabled = False
        chkRevLft.Checked = False
        If cboLftInputType.SelectedIndex = 0 Then
            If txtLftDistance.Text.Length > 0 Then
                chkRevLft.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as the left-limit handler, for the right limit.
    ''' </summary>
    Private Sub cboRgtInputType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRgtInputType.SelectedIndexChanged
        If cboRgtInputType.SelectedIndex = 0 Then
            lblRgtDistance.Text = "Enter/Select Chain:"
            txtRgtDistance.Visible = True
        ElseIf cboRgtInputType.SelectedIndex = 1 Then
            lblRgtDistance.Text = "Distance:"
            txtRgtDistance.Visible = True
        End If
        txtRgtDistance.Text = ""
        txtRgtDistance.Focus()
        chkRevRgt.Enabled = False
        chkRevRgt.Checked = False
        If cboRgtInputType.SelectedIndex = 0 Then
            If txtRgtDistance.Text.Length > 0 Then
                chkRevRgt.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Right-limit counterpart of txtLftDistance_Enter.
    ''' </summary>
    Private Sub txtRgtDistance_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRgtDistance.Enter
        If cboRgtInputType.SelectedIndex = 0 Then
            chkRgtEnterActive.Checked = True
            View.ClearStatusBar()
            View.StatusBar1.Items(0).Text = "Select Chain"
            View.ActivateSelect(50, 1, txtRgtDistance.FindForm(), True)
        ElseIf cboRgtInputType.SelectedIndex = 1 Then
            View.ClearStatusBar()
            View.StatusBar1.Items(0).Text = "Digitize Or Enter Distance"
            View.ActivateDigitize(txtRgtDistance.FindForm())
            chkRgtDigitizeActive.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Right-limit counterpart of txtLftDistance_Leave; chkRevRgt ends enabled only for a non-empty
    ''' chain ID.
    ''' </summary>
    Private Sub txtRgtDistance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRgtDistance.Leave
        Dim nIdx As Integer
        Dim bGood As Boolean
        If Len(txtRgtDistance.Text) <= 0 Then Exit Sub
        If cboRgtInputType.SelectedIndex = 0 Then
            bGood = False

            nIdx = FindChainIndex(txtRgtDistance.Text)

            If nIdx <= 0 Then
                MsgBox("Chain does not exist.")
            End If
            chkRgtEnterActive.Checked = False
            View.ClearStatusBar()
            View.DeactivateSelect()
        ElseIf cboRgtInputType.SelectedIndex = 1 Then
            chkRgtDigitizeActive.Checked = False
            If Not IsNumeric(txtRgtDistance.Text) Then
                MsgBox("Please enter a numeric value")
                txtRgtDistance.Text = ""
                txtRgtDistance.Focus()
            End If
        End If
        chkRevRgt.Enabled = False
        chkRevRgt.Checked = False
        If cboRgtInputType.SelectedIndex = 0 Then
            If txtRgtDistance.Text.Length > 0 Then
                chkRevRgt.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the boundary annotation file written by btnApply_Click and redraws the view; nothing
    ''' happens if the file is absent.
    ''' </summary>
    Private Sub DeleteTempBoundary()
        Dim strF3 As String
        strF3 = gsJobPath & "STAOFFBoundary.AGE"
        If My.Computer.FileSystem.FileExists(strF3) Then
            Kill(strF3)
            Call ReDraw(0)
        End If
    End Sub
End Class
