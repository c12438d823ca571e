' Shows and edits the points of a chain alignment in the dgvChain grid. LoadChnPoints fills the
' grid by walking a chain's OBS segments, and LoadPoints appends points from a comma list. Both
' tag each row with a feature code from the point's GM value, which a matching entry in the
' sPointIDAll arrays overrides along with station and residual. WndProc takes custom messages from
' the drawing views: a select message gathers picked point names into txtPointID or highlights a
' picked chain, an unselect message commits them through LoadPoints or loads the chain, and a
' no-command message resets prompts, text and the fence. FindRadius is a separate three-point
' circle fit.
Partial Public Class ChAlignFromChain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fits the circle through three points, with ox, oy and radius as outputs. All three are
    ''' zeroed first. The result is False, leaving them at 0, when either chord AB or BC is
    ''' horizontal or vertical, because each bisector slope divides by b or c, or when the three
    ''' points lie on one line, whose bisectors never cross.
    ''' </summary>
    Private Function FindRadius(ByVal ax As Double, ByVal ay As Double, ByVal bx As Double, ByVal by As Double, ByVal cx As Double, ByVal cy As Double, ByRef ox As Double, ByRef oy As Double, ByRef radius As Double) As Boolean
        Dim a, b, c, d, e, g As Double
        Dim bFound As Boolean
        Dim xm1, ym1, xm2, ym2 As Double

        ox = 0
        oy = 0
        radius = 0
        bFound = False

        ' The bisector of AB passes through midpoint (xm1, ym1). AB's direction is (e, -b), so the
        ' bisector is y = ym1 + (x - xm1) * e / b; BC's bisector is built the same way from xm2,
        ' ym2, g and c.
        xm1 = (bx + ax) / 2
        ym1 = (by + ay) / 2
        e = (bx - ax)
        b = -(by - ay)
        xm2 = (cx + bx) / 2
        ym2 = (cy + by) / 2
        g = (cx - bx)
        c = -(cy - by)
        'now solve for xo and yo (center of circle)
        If (b <> 0) And (e <> 0) And (c <> 0) And (g <> 0) And (b * g - e * c <> 0) Then
            ' Setting the two bisector lines equal and solving for x gives this. Example: A(0,0),
            ' B(1,1), C(2,0) give b=-1, e=1, c=1, g=1 and a denominator of -2, so ox = -2 / -2 =
            ' 1.
            ox = (ym1 * b * c + xm2 * b * g - xm1 * e * c - ym2 * b * c) / (b * g - e * c)
            ' Puts ox back into AB's bisector. For the example, oy = (1 - 0.5) * 1 / -1 + 0.5 = 0,
            ' so the radius is 1.
            oy = (ox - xm1) * e / b + ym1
            a = (ox - ax)
            d = (oy - ay)
            radius = Math.Sqrt(a * a + d * d)
            bFound = True
        End If
        FindRadius = bFound
    End Function

    ''' <summary>
    ''' Reloads the grid from the trimmed chain number in txtRefChain, not from nNdx.
    ''' </summary>
    Public Sub UpdateChainEditorFields(ByRef nNdx As Integer)
        LoadChnPoints(Trim(UsrctlSelectChainID1.txtRefChain.Text))
    End Sub
    Private Sub ClearPoints()
        dgvChain.Rows.Clear()
    End Sub
    Public Sub LoadChnPoints(ByRef sChainNumber As String)
        ClearPoints()
        Dim i As Integer
        Dim j As Integer = 0
        Dim sFEAT, sSTATION, sRESID As String
        Dim k As Integer
        ' Only the first segment tagged with this chain starts a load, because of the Exit For
        ' below. The segments after it on the same chain are walked by the inner loop.
        For i = 1 To total_obs_segments
            If OBStag(i, 1) = sChainNumber Then
                ' Defaults to TanPnt, becomes CrvPnt for a non-"P" point, and becomes TanCrv for a
                ' "P" point next to a "C" point that has another "P" on its far side.
                sFEAT = TanPnt
                If gsXYZGM(OBSint(i, 1)) <> "P" Then 'for the first point
                    sFEAT = CrvPnt
                ElseIf (gsXYZGM(OBSint(i, 2)) = "C" And gsXYZGM(OBSint(i + 1, 2)) = "P" And (sChainNumber = OBStag(i + 1, 1))) Then
                    sFEAT = TanCrv
                ElseIf i > 2 Then
                    ' Looks back at the start points of the two earlier segments, and only when
                    ' the one two back is on the same chain.
                    If (gsXYZGM(OBSint(i - 1, 1)) = "C" And gsXYZGM(OBSint(i - 2, 1)) = "P" And sChainNumber = OBStag(i - 2, 1)) Then
                        sFEAT = TanCrv
                    End If
                End If
                sSTATION = " "
                sRESID = " "
                ' A stored entry for this point ID replaces the derived feature and supplies the
                ' station and residual. Otherwise those cells stay a single space.
                For k = 0 To NoElmsAll - 1
                    If (sPointIDAll(k) = gsXYZName(OBSint(i, 1))) Then
                        sFEAT = sPointOptionAll(k)
                        sSTATION = sStationAll(k)
                        sRESID = sResidualAll(k)
                        Exit For
                    End If
                Next k
                dgvChain.Rows.Add(sFEAT, gsXYZName(OBSint(i, 1)), gsXYZFE(OBSint(i, 1)), gsXYZGM(OBSint(i, 1)), sSTATION, sRESID, Str(gfXYZNorthing(OBSint(i, 1))), Str(gfXYZEasting(OBSint(i, 1))), Str(gfXYZElevation(OBSint(i, 1))))
                ' j starts at i, so the end point of the first segment is added right after its
                ' start point, and each later segment adds only its end point.
                j = i
                Do While (OBStag(j, 1) = sChainNumber And (j <= total_obs_segments))
                    ' A zero end index means the segment has no end point, so no row is added for
                    ' it.
                    If OBSint(j, 2) <> 0 Then
                        sFEAT = TanPnt
                        If gsXYZGM(OBSint(j, 2)) <> "P" Then 'for the first point
                            sFEAT = CrvPnt
                        ElseIf (gsXYZGM(OBSint(j + 1, 2)) = "C" And gsXYZGM(OBSint(j + 2, 2)) = "P" And sChainNumber = OBStag(j + 2, 1)) Then
                            sFEAT = TanCrv
                        ElseIf j > i Then
                            ' The point before the "C" is the chain's start point when the "C"
                            ' ends the first segment. Otherwise it is the end point of segment
                            ' j-2.
                            If (gsXYZGM(OBSint(j - 1, 2)) = "C" AndAlso ((j - 1 = i AndAlso gsXYZGM(OBSint(i, 1)) = "P") OrElse (j - 1 > i AndAlso gsXYZGM(OBSint(j - 2, 2)) = "P" AndAlso sChainNumber = OBStag(j - 2, 1)))) Then
                                sFEAT = TanCrv
                            End If
                        End If
                        sSTATION = " "
                        sRESID = " "
                        For k = 0 To NoElmsAll - 1
                            If (sPointIDAll(k) = gsXYZName(OBSint(j, 2))) Then
                                sFEAT = sPointOptionAll(k)
                                sSTATION = sStationAll(k)
                                sRESID = sResidualAll(k)
                                Exit For
                            End If
                        Next k
                        dgvChain.Rows.Add(sFEAT, gsXYZName(OBSint(j, 2)), gsXYZFE(OBSint(j, 2)), gsXYZGM(OBSint(j, 2)), sSTATION, sRESID, Str(gfXYZNorthing(OBSint(j, 2))), Str(gfXYZEasting(OBSint(j, 2))), Str(gfXYZElevation(OBSint(j, 2))))
                    End If
                    j = j + 1
                Loop
                ' Selecting row 0 raises RowEnter, which highlights that point in the views.
                dgvChain.Rows(0).Selected = True
                Exit For
            End If
        Next i
    End Sub

    Public Sub CheckForDuplicatePoints(ByRef sPntNames() As String, ByVal nNPnts As Integer)
        Dim sPntOptionL() As String = Nothing
        Dim sPntNameL() As String = Nothing
        Dim sGMNamedL() As String = Nothing
        Dim sXcoord(), sYcoord(), sZcoord() As Double
        Dim sResidual(), sStationList(), sFeature() As String
        Dim nNewNamed As Integer = 0
        Dim i, k, j As Integer
        Dim Pnt1, Pnt2 As String
        Dim dPnt1X, dPnt1Y, dPnt1Z As String
        Dim Answer As String

        ' Copies each grid row into parallel arrays, growing them by one per row with ReDim
        ' Preserve.
        For i = 0 To (dgvChain.Rows.Count - 1)
            ReDim Preserve sPntOptionL(nNewNamed), sPntNameL(nNewNamed), sGMNamedL(nNewNamed), sXcoord(nNewNamed), sYcoord(nNewNamed), sZcoord(nNewNamed), sFeature(nNewNamed), sStationList(nNewNamed), sResidual(nNewNamed)
            sPntOptionL(nNewNamed) = Trim(dgvChain.Rows(i).Cells("PointOption").Value)
            sPntNameL(nNewNamed) = Trim(dgvChain.Rows(i).Cells("PointID").Value)
            sFeature(nNewNamed) = Trim(dgvChain.Rows(i).Cells("Feature").Value)
            dPnt1X = Trim(dgvChain.Rows(i).Cells("Easting").Value)
            sXcoord(nNewNamed) = Val(dPnt1X)
            dPnt1Y = Trim(dgvChain.Rows(i).Cells("Northing").Value)
            sYcoord(nNewNamed) = Val(dPnt1Y)
            dPnt1Z = Trim(dgvChain.Rows(i).Cells("Elevation").Value)
            sZcoord(nNewNamed) = Val(dPnt1Z)
            sGMNamedL(nNewNamed) = Trim(dgvChain.Rows(i).Cells("GM").Value)
            sStationList(nNewNamed) = Trim(dgvChain.Rows(i).Cells("Station").Value)
            sResidual(nNewNamed) = Trim(dgvChain.Rows(i).Cells("Residual").Value)
            nNewNamed = nNewNamed + 1
        Next i
        For i = 0 To (nNewNamed - 1)
            'check for duplicate points
            For k = 0 To (nNPnts - 1)
                Pnt1 = UCase(sPntNameL(i))
                Pnt1 = CWBUtil.EliminateSpaces(Pnt1, "LeadTrailing")
                Pnt2 = UCase(sPntNames(k))
                Pnt2 = CWBUtil.EliminateSpaces(Pnt2, "LeadTrailing")
                If Pnt1 = Pnt2 And Pnt1.Length > 0 Then
                    ' i + 1 is the 1-based grid row of the existing point.
                    Answer = "Point " & sPntNames(k) & " is already defined on line " & Format(i + 1, "") & ".  Do you still want to append this point?    "
                    j = MsgBox(Answer, MsgBoxStyle.YesNo, "Duplicate Point")
                    ' Anything but Yes (6) blanks the candidate in the caller's array, so
                    ' LoadPoints skips it. A candidate that matches several rows is asked about
                    ' once per match.
                    If j <> 6 Then
                        sPntNames(k) = ""
                    End If
                End If
            Next k
        Next i
    End Sub

    Public Sub LoadPoints(ByVal sCmdOption As String, ByVal sPointInput As String)
        ' Any other option keeps the existing rows, so new points are appended.
        If sCmdOption = "UpdateStationResidual" Then
            ClearPoints()
        End If
        Dim i, j, ndx As Integer
        Dim sFeat As String
        Dim sStation, sResidual As String
        Dim aPointList() As String

        ' Input without a comma becomes a one-element list.
        If InStr(sPointInput, ",") > 0 Then
            aPointList = Split(sPointInput, ",")
        Else
            ReDim Preserve aPointList(0)
            aPointList(0) = sPointInput
        End If
        CheckForDuplicatePoints(aPointList, UBound(aPointList) + 1)
        For i = 0 To UBound(aPointList)
            aPointList(i) = CWBUtil.EliminateSpaces(aPointList(i), "LeadTrailing")
            ndx = FindPointIndex(aPointList(i))
            ' Only a positive index counts as found.
            If ndx > 0 Then
                sFeat = TanPnt
                ' Unlike LoadChnPoints, no neighbours are checked here, so a point gets only
                ' TanPnt or CrvPnt unless a stored entry overrides it.
                If gsXYZGM(ndx) <> "P" Then 'for the first point
                    sFeat = CrvPnt
                End If
                sStation = " "
                sResidual = " "
                For j = 0 To NoElmsAll - 1
                    If (sPointIDAll(j) = gsXYZName(ndx)) Then
                        sFeat = sPointOptionAll(j)
                        sStation = sStationAll(j)
                        sResidual = sResidualAll(j)
                        Exit For
                    End If
                Next j
                dgvChain.Rows.Add(sFeat, gsXYZName(ndx), gsXYZFE(ndx), gsXYZGM(ndx), sStation, sResidual, Str(gfXYZNorthing(ndx)), Str(gfXYZEasting(ndx)), Str(gfXYZElevation(ndx)))
                dgvChain.Rows(0).Selected = True
            Else
                ' A blank entry, such as one cleared by the duplicate check, raises no message.
                If aPointList(i).Length > 0 Then
                    MsgBox("Point ID '" + aPointList(i) + "' was not found - this point is excluded from the list.    ")
                End If
            End If
        Next i
    End Sub

    Private Sub dgvChain_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvChain.RowEnter
        Dim sPtid As String
        sPtid = Trim(dgvChain.Rows(e.RowIndex).Cells("PointID").Value)
        HighlightPoint(sPtid)
    End Sub
    Private Sub HighlightPoint(ByVal sPointid As String)
        Dim i As Integer
        If dgvChain.Rows.Count > 0 Then
            ' Views are indexed 1 to MaxDrawWin. Empty slots are skipped, and every other view
            ' drops its old highlights first so that only this point stays lit.
            For i = 1 To View.MaxDrawWin
                If View(i) Is Nothing = False Then
                    View(i).CWBUnhighlightAll()
                    View(i).CWBHighlightByName(sPointid, 1, False)
                End If
            Next i
        End If
    End Sub

    Private Sub RemovePoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemovePoint.Click
        ' Removes a row only when exactly one row is selected, and marks the form as changed.
        If dgvChain.SelectedRows.Count = 1 Then
            dgvChain.Rows.Remove(dgvChain.SelectedRows(0))
            bChanged = True
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        Dim se As SelectedElement
        Dim dRadius, dOx, dOy, t, tol As Double
        Dim i, j As Integer
        Dim nChainNdx As Integer
        Dim ij As Integer = 0
        Const WM_SELECTED = &H403 'WM_USER + 3
        ' WM_USER + 1 and WM_USER + 4 respectively.
        Const WM_UNSELECTED = &H401
        Const WM_NOCOMMAND = &H404

        If m.Msg = WM_SELECTED Then
            se = CType(SelectedElementOf(m), SelectedElement)
            ' In moveable window mode, the first selected element supplies the centre (X1, Y1),
            ' radius (X2) and t (Y2). se is then cleared and passed to CreateMovableFence with the
            ' tolerance from txtTol, and the loop below runs over what se holds afterwards.
            If cboPntSelect.SelectedIndex = 1 Then 'Note that the element has to be selected already
                tol = Val(txtTol.Text)
                dOx = se.X1(0)
                dOy = se.Y1(0)
                dRadius = se.X2(0)
                t = se.Y2(0)
                se = Nothing 'clear values in se
                Me.Cursor = Cursors.WaitCursor
                CreateMovableFence(dOx, dOy, dRadius, t, tol, se)
            End If
            For j = 0 To (se.Count - 1)
                ' In point mode, names collect in txtPointID as a comma list. The status bar shows
                ' the name for one point and a count from two on.
                If chkEnterActive.Checked Then
                    ij = ij + 1
                    View.StatusBar1.Items(0).Text = "Accept/Reject:"
                    If ij > 1 Then
                        View.StatusBar1.Items(1).Text = "Number of Points " & Format(ij, "")
                    Else
                        View.StatusBar1.Items(1).Text = "Point " & se.Name(j)
                    End If
                    If txtPointID.Text.Length > 0 Then txtPointID.Text += ","
                    txtPointID.Text += se.Name(j)
                ElseIf UsrctlSelectChainID1.chkEnterActive.Checked Then
                    ' In chain mode, a known chain is highlighted in every open view, and its
                    ' number and feature are shown. Otherwise the selection prompt is restored.
                    nChainNdx = FindChainIndex(se.ChainID(j))
                    If nChainNdx > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = "Chain # " & OBStag(nChainNdx, 1)
                        View.StatusBar1.Items(2).Text = "Feature =" & OBStag(nChainNdx, 0)
                        For i = 1 To View.MaxDrawWin
                            If View(i) Is Nothing = False Then
                                View(i).CWBHighlightAllChain(OBStag(nChainNdx, 1))
                            End If
                        Next i
                    Else
                        View.ClearStatusBar()
                        If chkEnterActive.Checked = True Then
                            If cboPntSelect.SelectedIndex = 0 Then
                                View.StatusBar1.Items(0).Text = "Select Points"
                            ElseIf cboPntSelect.SelectedIndex = 1 Then
                                View.StatusBar1.Items(0).Text = "Define Moveable Window"
                            End If
                        ElseIf UsrctlSelectChainID1.chkEnterActive.Checked = True Then
                            View.StatusBar1.Items(0).Text = "Select Chain"
                        End If
                    End If
                End If
            Next j
            Me.Cursor = Cursors.Default
        ElseIf m.Msg = WM_UNSELECTED Then
            If chkEnterActive.Checked Then
                ' The unselect message commits the gathered names. "Append" leaves the grid's
                ' existing rows in place. The data source is then locked, and the prompt,
                ' highlights and fence are cleared.
                LoadPoints("Append", txtPointID.Text)
                bChanged = True
                txtPointID.Text = ""
                cboDataSrc.Enabled = False
                View.ClearStatusBar()
                View.UnhighlightAll()
                DeleteMoveableFence()
            Else
                se = CType(SelectedElementOf(m), SelectedElement)
                For j = 0 To (se.Count - 1)
                    If UsrctlSelectChainID1.chkEnterActive.Checked Then
                        'FindChain
                        nChainNdx = FindChainIndex(se.ChainID(j))
                        ' Only a known chain is loaded. The chain box and data source are then
                        ' locked against a second choice.
                        If nChainNdx > 0 Then
                            UsrctlSelectChainID1.txtRefChain.Text = se.ChainID(j)
                            UpdateChainEditorFields(nChainNdx)
                            UsrctlSelectChainID1.txtRefChain.Enabled = False
                            cboDataSrc.Enabled = False
                            View.ClearStatusBar()
                        End If
                    End If
                Next j
            End If
        ElseIf m.Msg = WM_NOCOMMAND Then
            ' Cancels the current pick: restores the prompt for the active mode and clears
            ' highlights, both text boxes and the fence.
            View.ClearStatusBar()
            If chkEnterActive.Checked = True Then
                If cboPntSelect.SelectedIndex = 0 Then
                    View.StatusBar1.Items(0).Text = "Select Points"
                ElseIf cboPntSelect.SelectedIndex = 1 Then
                    View.StatusBar1.Items(0).Text = "Define Moveable Window"
                End If
            ElseIf UsrctlSelectChainID1.chkEnterActive.Checked = True Then
                View.StatusBar1.Items(0).Text = "Select Chain"
            End If
            View.UnhighlightAll()
            txtPointID.Text = ""
            UsrctlSelectChainID1.txtRefChain.Text = ""
            DeleteMoveableFence()
        End If
        ' Always passed on, so the form still handles these and every other message normally.
        MyBase.WndProc(m)
    End Sub

    Private Sub ChAlignFromChain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        UsrctlSelectChainID1.txtRefChain.Focus()
    End Sub
    Private Sub UsrctlSelectChainID1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectChainID1.Leave
        Dim nPtNdx As Integer
        If UsrctlSelectChainID1.txtRefChain.Text.Length > 0 Then
            ' Only non-empty text is checked. An unknown chain shows a message and takes focus
            ' back, so the user cannot leave the control with a bad chain.
            nPtNdx = FindChainIndex(UsrctlSelectChainID1.txtRefChain.Text)
            If nPtNdx > 0 Then
                UpdateChainEditorFields(nPtNdx)
                UsrctlSelectChainID1.txtRefChain.Enabled = False
                cboDataSrc.Enabled = False
            Else
                MsgBox("Chain Number " & UsrctlSelectChainID1.txtRefChain.Text & " is not defined.")
                UsrctlSelectChainID1.txtRefChain.Focus()
            End If
        End If
    End Sub
    Private Sub txtAlignmentID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlignmentID.KeyPress
        ' Backspace (8) is let through before the other tests, so it still works once the ID has 8
        ' characters. A blocked key is cancelled by setting it to Chr(0). Blocked keys are space
        ' and control characters, anything past "~", the listed punctuation, and any key once the
        ' text is 8 characters long.
        If Asc(e.KeyChar) = 8 Then
        ElseIf (e.KeyChar = "<") Or (e.KeyChar = ">") Or (e.KeyChar = "|") Or (e.KeyChar = """") Or (e.KeyChar = "\") Or (e.KeyChar = "/") Or (e.KeyChar = ":") Or (e.KeyChar = "*") Or (e.KeyChar = "'") Or (e.KeyChar = "`") Or (e.KeyChar = ".") _
            Or (e.KeyChar = ",") Or (e.KeyChar = "?") Or (e.KeyChar <= " ") Or (e.KeyChar > "~") Or (e.KeyChar = ";") Or (e.KeyChar = "{") Or (e.KeyChar = "[") Or (e.KeyChar = "}") Or (e.KeyChar = "]") Or (e.KeyChar = "+") Or (e.KeyChar = "=") _
            Or txtAlignmentID.Text.Length >= 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

End Class
