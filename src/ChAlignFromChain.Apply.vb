' Turns the points listed in the chain grid into a horizontal alignment file, compiles it, then
' refreshes the station and residual of every listed point. The Apply handler first compares the
' grid with the snapshot arrays kept from the previous Apply to set the shared change flags, then
' rebuilds that snapshot. From the rows not marked "Ignore Point" it builds compact arrays, plus
' two index lists marking where the element type changes, using DetermineElmType and the sStatus
' string carried from pair to pair. After a settings dialog, CreateAlignFromPoints and
' CompileAlignmentFiles run, and only if neither cancels are stations recomputed, the grid
' reloaded and the optional reports shown.
Option Strict Off
Option Explicit On
Partial Public Class ChAlignFromChain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in fixed stages, and each validation failure resets the cursor, shows a message and
    ''' leaves before any file is written.
    ''' </summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Dim sAliFileName As String
        Dim bCancel As Boolean
        Dim bDisplayOnly As Boolean
        Dim sAliName As String
        Dim ptr As Integer, ptr6 As Integer
        Dim sTemp As String
        Dim nCurveIndex As Integer
        Dim nStart6 As Integer, nEnd6 As Integer
        Dim sPrompt6 As String

        ' An empty grid is rejected, with a hint that depends on whether point IDs were typed but
        ' not yet appended.
        If dgvChain.Rows.Count <= 0 Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            If txtPointID.Text.Length > 0 Then
                MsgBox("Use the Append button to load the points into the dialog.     ")
            Else
                MsgBox("Please enter a Chain or select Points in order to create an Alignment.    ")
            End If
            Exit Sub
        End If

        If txtAlignmentID.Text.Length <= 0 Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox("Please enter an Alignment ID.")
            txtAlignmentID.Focus()
            Exit Sub
        End If

        ' The alignment file always goes to the job folder under the typed ID, e.g. ID "Main"
        ' gives gsJobPath & "Main.ali".
        sAliFileName = gsJobPath & txtAlignmentID.Text & ".ali"

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Compares against the previous Apply's snapshot only when one exists. A different row
        ' count alone sets bChanged, while Easting, Northing and Elevation count as changed only
        ' if they differ at three decimals.
        If NoElmsAll > 0 Then
            If NoElmsAll <> dgvChain.Rows.Count Then
                bChanged = True
            Else
                For ptr = 0 To dgvChain.Rows.Count - 1
                    sTemp = Trim(CStr(dgvChain.Rows(ptr).Cells("PointOption").Value))
                    If sPointOptionAll(ptr) <> sTemp Then bChanged = True
                    sTemp = Trim(CStr(dgvChain.Rows(ptr).Cells("PointID").Value))
                    If sPointIDAll(ptr) <> sTemp Then bChanged = True

                    sTemp = Trim(CStr(dgvChain.Rows(ptr).Cells("Feature").Value))
                    If sFeatureCodeAll(ptr) <> sTemp Then bChanged = True

                    sTemp = Trim(CStr(dgvChain.Rows(ptr).Cells("Easting").Value))
                    If Format(dXAll(ptr), "0.000") <> Format(Val(sTemp), "0.000") Then bChanged = True
                    sTemp = Trim(CStr(dgvChain.Rows(ptr).Cells("Northing").Value))
                    If Format(dYAll(ptr), "0.000") <> Format(Val(sTemp), "0.000") Then bChanged = True
                    sTemp = Trim(CStr(dgvChain.Rows(ptr).Cells("Elevation").Value))
                    If Format(dZAll(ptr), "0.000") <> Format(Val(sTemp), "0.000") Then bChanged = True

                    sTemp = Trim(CStr(dgvChain.Rows(ptr).Cells("GM").Value))
                    If sGeomCodeAll(ptr) <> sTemp Then bChanged = True

                    sTemp = Trim(CStr(dgvChain.Rows(ptr).Cells("Station").Value))
                    ' Station and Residual edits set bChgResid rather than bChanged, so they are
                    ' tracked apart from geometry edits.
                    If sStationAll(ptr) <> sTemp Then bChgResid = True
                    sTemp = Trim(CStr(dgvChain.Rows(ptr).Cells("Residual").Value))
                    If sResidualAll(ptr) <> sTemp Then bChgResid = True
                Next
            End If
        End If
        ' The snapshot is discarded and rebuilt from the current grid below, so the next Apply
        ' compares against what is being applied now.
        Erase sPointOptionAll
        Erase sFeatureCodeAll
        Erase sPointIDAll
        Erase sGeomCodeAll
        Erase sStationAll
        Erase sResidualAll
        Erase dXAll
        Erase dYAll
        Erase dZAll
        NoElmsAll = 0
        Dim sPointOptions_Non_Ignore() As String
        Dim sPointIDss() As String
        Dim sCodess() As String
        Dim dXss() As Double, dYss() As Double, dZss() As Double
        Dim nPointss() As Integer, nIPointss() As Integer
        Dim nIndexx As Integer, nNoFixesx As Integer
        Dim sTmpx As String
        Dim sStationsx As String, sResidualsx As String
        Dim sFeatureCodess() As String
        Dim sStationss() As String, sResidualss() As String
        Dim bMetric As Boolean
        Dim frmX As frmHASettings
        Dim nPoInt As Integer
        Dim nRetValue As Integer
        Dim frm1 As frmDisplayReport
        Dim nPoint1 As Integer
        Dim sCurve As String
        Dim frm As frmDisplayReport
        Dim sDrive As String, sDir As String
        Dim sFname As String, sExtension As String
        Dim sStationx As String, sResidualx As String
        Dim sPOO As String, sPO1 As String, sPO2 As String
        Dim sPrevType As String, sCurrType As String, sStatus As String

        ' Each Apply starts these working arrays empty; they grow one slot per kept point with
        ' ReDim Preserve.
        Erase sPointOptions_Non_Ignore
        Erase sPointIDss
        Erase sCodess
        Erase dXss
        Erase dYss
        Erase dZss
        Erase nPointss
        Erase nIPointss
        Erase sFeatureCodess
        Erase sStationss
        Erase sResidualss

        nIndexx = 0
        nNoFixesx = 0
        sStatus = ""

        ' Every row goes into the snapshot arrays, but only rows not marked "Ignore Point" go into
        ' the compact arrays. For example, 5 rows with row 2 ignored give NoElmsAll = 5 and
        ' nIndexx = 4.
        For ptr = 0 To dgvChain.Rows.Count - 1
            ReDim Preserve sPointOptionAll(NoElmsAll)
            ReDim Preserve sPointIDAll(NoElmsAll)
            ReDim Preserve sGeomCodeAll(NoElmsAll)
            ReDim Preserve dXAll(NoElmsAll)
            ReDim Preserve dYAll(NoElmsAll)
            ReDim Preserve dZAll(NoElmsAll)
            ReDim Preserve sFeatureCodeAll(NoElmsAll)
            ReDim Preserve sStationAll(NoElmsAll)
            ReDim Preserve sResidualAll(NoElmsAll)

            sPointOptionAll(NoElmsAll) = Trim(CStr(dgvChain.Rows(ptr).Cells("PointOption").Value))
            sPointIDAll(NoElmsAll) = Trim(CStr(dgvChain.Rows(ptr).Cells("PointID").Value))
            sFeatureCodeAll(NoElmsAll) = Trim(CStr(dgvChain.Rows(ptr).Cells("Feature").Value))
            dXAll(NoElmsAll) = Val(Trim(CStr(dgvChain.Rows(ptr).Cells("Easting").Value)))
            dYAll(NoElmsAll) = Val(Trim(CStr(dgvChain.Rows(ptr).Cells("Northing").Value)))
            dZAll(NoElmsAll) = Val(Trim(CStr(dgvChain.Rows(ptr).Cells("Elevation").Value)))
            sGeomCodeAll(NoElmsAll) = Trim(CStr(dgvChain.Rows(ptr).Cells("GM").Value))

            sStationAll(NoElmsAll) = Trim(CStr(dgvChain.Rows(ptr).Cells("Station").Value))
            sResidualAll(NoElmsAll) = Trim(CStr(dgvChain.Rows(ptr).Cells("Residual").Value))

            NoElmsAll = NoElmsAll + 1

            'If not ignore point
            If Trim(CStr(dgvChain.Rows(ptr).Cells("PointOption").Value)) = "Ignore Point" Then
                ' Do Nothing
            Else

                ' nIndexx is the position among kept points only, so compact indexes differ from
                ' grid row numbers once any row is ignored.
                ReDim Preserve sPointOptions_Non_Ignore(nIndexx)
                ReDim Preserve sPointIDss(nIndexx)
                ReDim Preserve sCodess(nIndexx)
                ReDim Preserve dXss(nIndexx)
                ReDim Preserve dYss(nIndexx)
                ReDim Preserve dZss(nIndexx)
                ReDim Preserve sFeatureCodess(nIndexx)
                ReDim Preserve sStationss(nIndexx)
                ReDim Preserve sResidualss(nIndexx)

                sPointOptions_Non_Ignore(nIndexx) = Trim(CStr(dgvChain.Rows(ptr).Cells("PointOption").Value))
                sPointIDss(nIndexx) = Trim(CStr(dgvChain.Rows(ptr).Cells("PointID").Value))
                sFeatureCodess(nIndexx) = Trim(CStr(dgvChain.Rows(ptr).Cells("Feature").Value))
                dXss(nIndexx) = Val(Trim(CStr(dgvChain.Rows(ptr).Cells("Easting").Value)))
                dYss(nIndexx) = Val(Trim(CStr(dgvChain.Rows(ptr).Cells("Northing").Value)))
                dZss(nIndexx) = Val(Trim(CStr(dgvChain.Rows(ptr).Cells("Elevation").Value)))
                sCodess(nIndexx) = Trim(CStr(dgvChain.Rows(ptr).Cells("GM").Value))
                sStationss(nIndexx) = Trim(CStr(dgvChain.Rows(ptr).Cells("Station").Value))
                sResidualss(nIndexx) = Trim(CStr(dgvChain.Rows(ptr).Cells("Residual").Value))

                ' Each kept point after the first is examined with the one before it (sPO1) and,
                ' when present, the one before that (sPOO).
                If nIndexx > 0 Then
                    sPOO = ""
                    If nIndexx > 1 Then sPOO = sPointOptions_Non_Ignore(nIndexx - 2)
                    sPO1 = sPointOptions_Non_Ignore(nIndexx - 1)
                    sPO2 = sPointOptions_Non_Ignore(nIndexx)

                    ' With Force HA to Chain checked, spirals are refused and each run of curve
                    ' points is counted. nStart6 and nEnd6 record the run's first and last compact
                    ' index so the error can list its point IDs.
                    If chkForceAli.Checked Then
                        If InStr(sPO1, "Spiral") > 0 Or InStr(sPO2, "Spiral") > 0 Then
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            MsgBox("Spirals are not allowed with the Force HA to Chain Option.")
                            Exit Sub
                        Else
                            ' A run is judged when the previous option is not a curve. For
                            ' example, four curve points in a row give nCurveIndex = 4, which is
                            ' refused; otherwise the counter and range are reset for the next run.
                            If InStr(sPO1, "Curve") <= 0 Then
                                If nCurveIndex > 3 Then
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                    sPrompt6 = "Curve Points are limited to 3 per arc with the Force HA to Chain Option."
                                    sPrompt6 = sPrompt6 & vbTab & " " & vbCrLf & vbCrLf
                                    sPrompt6 = sPrompt6 & "This Reference is for the Curve Defined by Point ID's: "

                                    For ptr6 = nStart6 To nEnd6
                                        sPrompt6 = sPrompt6 & sPointIDss(ptr6)

                                        If ptr6 <> nEnd6 Then
                                            sPrompt6 = sPrompt6 & ", "
                                        End If
                                    Next ptr6

                                    sPrompt6 = sPrompt6 & vbTab & " " & vbCrLf & vbCrLf & "The Command was not executed because of errors in the point sequence.    "
                                    MsgBox(sPrompt6)
                                    Exit Sub
                                Else
                                    nCurveIndex = 0
                                    nStart6 = -1 : nEnd6 = -1
                                End If
                            End If

                            ' Counts the current point into the run. If it is not a curve and the
                            ' run just ended with more than 3 points, the same refusal is raised
                            ' here.
                            If InStr(sPO2, "Curve") > 0 Then
                                nCurveIndex = nCurveIndex + 1
                                If nStart6 < 0 Then nStart6 = nIndexx
                                nEnd6 = nIndexx
                            ElseIf nCurveIndex > 3 Then
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                sPrompt6 = "Curve Points are limited to 3 per arc with the Force HA to Chain Option."
                                sPrompt6 = sPrompt6 & vbTab & " " & vbCrLf & vbCrLf
                                sPrompt6 = sPrompt6 & "This Reference is for the Curve Defined by Point ID's: "

                                For ptr6 = nStart6 To nEnd6
                                    sPrompt6 = sPrompt6 & sPointIDss(ptr6)

                                    If ptr6 <> nEnd6 Then
                                        sPrompt6 = sPrompt6 & ", "
                                    End If
                                Next ptr6

                                sPrompt6 = sPrompt6 & vbTab & " " & vbCrLf & vbCrLf & "The Command was not executed because of errors in the point sequence.    "
                                MsgBox(sPrompt6)
                                Exit Sub
                            End If
                        End If
                    End If

                    sPrevType = ""
                    sCurrType = ""
                    ' The caller's sPrevType and sCurrType receive DetermineElmType's third and
                    ' fifth arguments, and sStatus is passed by reference so its state carries to
                    ' the next pair.
                    DetermineElmType(sPOO, sPO1, sPrevType, sPO2, sCurrType, sStatus)
                    ' A type change records a break. nIPointss holds the index where the finished
                    ' element ends, and nPointss (one slot ahead) holds the index where the next
                    ' one starts.
                    If sPrevType <> sCurrType Then
                        ReDim Preserve nIPointss(nNoFixesx)

                        ' And binds tighter than Or and Not applies to the comparison, so this is
                        ' three alternatives. When one holds, the element ends on the current
                        ' point; otherwise it ends on the previous one.
                        If sPO2 = TanCrv And Not sPrevType = "Out-Spiral" Or sPO2 = TanSpr And sStatus = "In-Spiral" Or sPO2 = SprCrv And sStatus = "Out-Spiral" Then
                            nIPointss(nNoFixesx) = nIndexx
                            nPoint1 = nIndexx
                        Else
                            nIPointss(nNoFixesx) = nIndexx - 1
                            ' When either option contains "/", the next element starts on the
                            ' previous point, shared with the element that ended there; otherwise
                            ' it starts on the current point.
                            If InStr(sPO1, "/") > 0 Or InStr(sPO2, "/") > 0 Then
                                nPoint1 = nIndexx - 1
                            Else
                                nPoint1 = nIndexx
                            End If
                        End If

                        nNoFixesx = nNoFixesx + 1

                        ReDim Preserve nPointss(nNoFixesx)
                        nPointss(nNoFixesx) = nPoint1

                        ' Leaving a tangent-to-curve point, or a spiral-to-curve point while the
                        ' status is "In-Spiral", restarts the curve counter.
                        If sPO1 = TanCrv Or sPO1 = SprCrv And sStatus = "In-Spiral" Then
                            nCurveIndex = 0
                            nStart6 = -1 : nEnd6 = -1
                        End If
                    End If
                Else
                    ' The first kept point always opens the first element at index 0, so
                    ' nPointss(0) is 0.
                    If nIndexx = 0 Then
                        ReDim Preserve nPointss(nNoFixesx)
                        nPointss(nNoFixesx) = nIndexx
                    End If
                End If
                nIndexx = nIndexx + 1
            End If

        Next ptr

        ' A grid in which every row is "Ignore Point" stops here.
        If nIndexx <= 0 Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox("There are no Points to convert to an alignment.")
            Exit Sub
        End If

        ' The last kept point closes the final element. Afterwards nIPointss and nPointss both
        ' hold nNoFixesx entries.
        ReDim Preserve nIPointss(nNoFixesx)
        nIPointss(nNoFixesx) = nIndexx - 1
        nNoFixesx = nNoFixesx + 1

        ' Catches a curve run that reaches the last kept point, since no later non-curve point
        ' triggered the check inside the loop.
        If nCurveIndex > 3 Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            sPrompt6 = "Curve Points are limited to 3 per arc with the Force HA to Chain Option."
            sPrompt6 = sPrompt6 & vbTab & " " & vbCrLf & vbCrLf
            sPrompt6 = sPrompt6 & "This Reference is for the Curve Defined by Point ID's: "

            For ptr6 = nStart6 To nEnd6
                sPrompt6 = sPrompt6 & sPointIDss(ptr6)

                If ptr6 <> nEnd6 Then
                    sPrompt6 = sPrompt6 & ", "
                End If
            Next ptr6

            sPrompt6 = sPrompt6 & vbTab & " " & vbCrLf & vbCrLf & "The Command was not executed because of errors in the point sequence.    "
            MsgBox(sPrompt6)
            Exit Sub
        End If

        ' The settings dialog supplies the unit choice and the station format. Its combo values
        ' are read even when it is not confirmed.
        frmX = New frmHASettings()

        nRetValue = frmX.ShowDialog()

        bMetric = False
        ' Index 0 of the unit list selects metric.
        If frmX.cmbMetric.SelectedIndex = 0 Then
            bMetric = True
        End If

        ' The begin station is reformatted in place with the chosen plus-station style and decimal
        ' count before it is used.
        FormatStation(txtBeginStation.Text, frmX.cmbPlusSta.Text, frmX.cmbNumOfDec.Text)
        txtBeginStation.Refresh()

        If nRetValue = vbOK Then
            CreateAlignFromPoints(sAliFileName, bMetric, txtBeginStation.Text, sPointOptions_Non_Ignore, sPointIDss, sCodess, dXss, dYss, dZss, nIndexx, nPointss, nIPointss, nNoFixesx, chkForceAli.Checked, bCancel)

            If bCancel = False Then
                ' Display-only compilation is requested only when both report options are
                ' unchecked.
                If chkDisplayReport.CheckState = 0 And chkResidualRpt.CheckState = 0 Then
                    bDisplayOnly = True
                Else
                    bDisplayOnly = False
                End If

                sAliName = txtAlignmentID.Text & ".ali"
                CompileAlignmentFiles(sAliName, bDisplayOnly, bCancel)

                If bCancel = False Then

                    ' After the alignment list is reloaded from the job folder, the entry matching
                    ' the alignment ID with a .cka extension (compared case-insensitively) is
                    ' marked with 255 in gnHADisplay.
                    ReadHA(gsJobPath)

                    For nPoInt = 1 To nNumHA
                        If UCase(gsHAName(nPoInt)) = UCase(txtAlignmentID.Text & ".cka") Then
                            gnHADisplay(nPoInt) = 255
                            Exit For
                        End If
                    Next

                    sStationsx = frmX.cmbPlusSta.Text
                    sResidualsx = frmX.cmbNumOfDec.Text

                    sTmpx = ""

                    ' Stations and residuals are recomputed against the new alignment for every
                    ' snapshot point, ignored ones included. The point IDs are joined as "A,B,C"
                    ' to reload them afterwards.
                    For nPoint = 0 To NoElmsAll - 1
                        sStationx = ""
                        sResidualx = ""
                        ' The raw station comes back unformatted and is formatted with the same
                        ' dialog settings as the begin station, so comparing it with the stored
                        ' grid text is meaningful.
                        ComputeStationOffsetFromXY(dXAll(nPoint), dYAll(nPoint), sAliFileName, sStationx, sResidualx)
                        FormatStation(sStationx, sStationsx, sResidualsx)

                        'Check for changes
                        If sStationAll(nPoint) <> sStationx Or sResidualAll(nPoint) <> sResidualx Then
                            bChgResid = True
                        End If

                        sStationAll(nPoint) = sStationx
                        sResidualAll(nPoint) = sResidualx

                        If nPoint > 0 Then sTmpx = sTmpx & ","
                        sTmpx = sTmpx & sPointIDAll(nPoint)
                    Next nPoint

                    ' The grid is reloaded from its source: the reference chain for source 0, or
                    ' the collected point ID list for source 1.
                    If cboDataSrc.SelectedIndex = 0 Then
                        LoadChnPoints(UsrctlSelectChainID1.txtRefChain.Text)
                    ElseIf cboDataSrc.SelectedIndex = 1 Then
                        LoadPoints("UpdateStationResidual", sTmpx)
                    End If

                    ' The residual report is built from the full snapshot and is shown only if the
                    ' report file exists in the job folder afterwards.
                    If chkResidualRpt.CheckState Then
                        'Create the Residual Report...
                        CreateResidualRpt(sAliFileName, sPointOptionAll, sPointIDAll, sGeomCodeAll, dXAll, dYAll, dZAll, NoElmsAll, frmX.cmbPlusSta.Text, frmX.cmbNumOfDec.Text)

                        editfile = gsJobPath & "Residual.rpt"
                        If Dir(editfile) = "" Then
                            MsgBox("The Residual Report File " & editfile & " does not exist.", MsgBoxStyle.Exclamation)

                        Else
                            frm1 = New frmDisplayReport()
                            frm1.Text = "Horizontal Alignment Residual Report"
                            nRetValue = frm1.ShowDialog()
                            frm1.Dispose()
                        End If
                    End If

                    If chkDisplayReport.CheckState Then
                        sDrive = "" : sDir = "" : sFname = "" : sExtension = "" : sCurve = ""
                        ' The drive and folder come from the second call, which reads the
                        ' alignment path, and the file name from the first. The report path is
                        ' therefore the job folder plus the alignment ID with a .HAR extension.
                        SplitPath(txtAlignmentID.Text, sDrive, sDir, sFname, sExtension)
                        SplitPath(sAliFileName, sDrive, sDir, sCurve, sExtension)

                        ' COMPHA writes the report as <name>.HAR, the case CompileAlignmentFiles reads.
                        editfile = sDrive & sDir & sFname & ".HAR"
                        If Dir(editfile) = "" Then
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            MsgBox("The File " & editfile & " does not exist.", MsgBoxStyle.Exclamation)
                            frmX.Dispose()
                            Exit Sub
                        End If

                        frm = New frmDisplayReport()

                        ' Add Name To Report Window
                        frm.Text = "Horizontal Alignment Report For - " & editfile
                        nRetValue = frm.ShowDialog()
                        frm.Dispose()
                    End If
                End If
            End If
        End If
        ' Reached on every path that got past the settings dialog except the missing-.HAR exit,
        ' which disposes the dialog itself; the view is then redrawn.
        frmX.Dispose()
        Module1.ReDraw(0)

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Classifies the element between two consecutive kept points from the words "Tangent", "Curve"
    ''' and "Spiral" in their options. The branches are tried in order, so the first whose test
    ''' matches wins. sCurrType is the element ending at sPO1, sNextType the one starting there, and
    ''' sStatus carries "In-Spiral", "Curve" or "Out-Spiral" between calls.
    ''' </summary>
    Public Sub DetermineElmType(sPOO As String, sPO1 As String, ByRef sCurrType As String, sPO2 As String, ByRef sNextType As String, ByRef sStatus As String)
        ' Between two tangent points, a pending status becomes the ending type, so a tangent
        ' following a spiral or curve still differs from "Tangent" and causes a break; the status
        ' is then cleared.
        If (InStr(sPO1, "Tangent") > 0 And InStr(sPO2, "Tangent") > 0) Then
            If sStatus <> "" Then
                sCurrType = sStatus
            Else
                sCurrType = "Tangent"
            End If
            sNextType = "Tangent"
            sStatus = ""
        ElseIf (InStr(sPO1, "Curve") > 0 And InStr(sPO2, "Curve") > 0) Then
            ' When the current option also names a tangent and the point before sPO1 was a curve,
            ' the curve ends here and a tangent begins.
            If (InStr(sPOO, "Curve") > 0) And InStr(sPO2, "Tangent") > 0 Then
                sCurrType = "Curve"
                sNextType = "Tangent"
                sStatus = ""
            Else
                sNextType = "Curve"
                If sPO1 = TanCrv Then
                    sCurrType = "Tangent"
                ElseIf sPO1 = SprCrv Then
                    sCurrType = "Spiral"
                    sStatus = "Curve"
                Else
                    sCurrType = "Curve"
                    sStatus = "Curve"
                End If
            End If
        ElseIf (InStr(sPO1, "Spiral") > 0 And InStr(sPO2, "Spiral") > 0) Then
            ' A tangent-to-spiral point starts an entry spiral, and a spiral after a curve status
            ' starts an exit spiral. Spiral-to-spiral pairs otherwise keep the type and leave the
            ' status unchanged.
            If sPO1 = TanSpr Then
                sCurrType = "Tangent"
                sNextType = "Spiral"
                sStatus = "In-Spiral"
            ElseIf sStatus = "Curve" Then
                sCurrType = "Curve"
                sNextType = "Spiral"
                sStatus = "Out-Spiral"
            Else
                sCurrType = "Spiral"
                sNextType = "Spiral"
            End If
        ElseIf (InStr(sPO1, "Tangent") > 0 And InStr(sPO2, "Curve") > 0) Then
            sCurrType = "Tangent"
            sNextType = "Curve"
            sStatus = ""
        ElseIf (InStr(sPO1, "Curve") > 0 And InStr(sPO2, "Tangent") > 0) Then
            sCurrType = "Curve"
            sNextType = "Tangent"
            sStatus = ""
        Else
            ' Any other pairing yields two different labels, so the caller always records a break
            ' for it.
            sCurrType = "Something"
            sNextType = "Different"
        End If
    End Sub

End Class
