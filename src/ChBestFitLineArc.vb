''' <summary>
''' Fits a straight line or a circular arc to a list of job points, shows each point's station and
''' residual against that fit, and can create a new chain of generated points from the fit. Points
''' reach the dgvChain grid as typed IDs, as picks from the drawing views, or through a moveable
''' fence; the views report picks through the window messages handled in WndProc. btnApply_Click
''' copies the grid into the *All snapshot arrays and uses DetermineElmType to split the kept rows
''' into ranges. CreateBestFitChainFromPoints then writes a temporary alignment and adds the points
''' and chain, or only draws the fit in magenta while bPreview is set. Apply then computes
''' residuals, reloads the grid through LoadPoints and writes Residual.rpt. Sessions are saved to
''' and recalled from comma-separated text files; bChanged and bChgResid track unsaved work and
''' drive the save prompts in close, reset and recall.
''' </summary>
Public Class ChBestFitLineArc




    Private madechanges As Boolean
    ''' <summary>
    ''' Full path of the session file last saved or recalled; the save and open dialogs are both set
    ''' to this name so the next dialog starts at the same file.
    ''' </summary>
    Private theEditFile As String
    ''' <summary>
    ''' Chain tag text set by btnEditTags_Click. CreateBestFitChainFromPoints prefixes it with the
    ''' generated-chain comment and a "~" separator, hands it to CreateNewChain and then empties it;
    ''' load and reset also empty it.
    ''' </summary>
    Private strTagValue As String

    ''' <summary>
    ''' Index handed back to the calling window as the lParam of the message sent from
    ''' ChBestFitLineArc_FormClosed.
    ''' </summary>
    Private nTbNdx As Integer
    Private frmMyCaller As Form
    ''' <summary>
    ''' Feature-code selections captured at load, so btnReset_Click can put both feature-code boxes
    ''' back to the state the form opened with.
    ''' </summary>
    Private lFCPntNdx As Integer
    Private lFCChnNdx As Integer
    ''' <summary>
    ''' Fit type last in effect: 0 for Line, 1 for Arc. btnReset_Click reads it to choose how to
    ''' force a fit-type change event.
    ''' </summary>
    Private nLineArc As Integer
    ''' <summary>
    ''' Set to 99 by btnRecallSession_Click so the fit-type change handler keeps the grid and the
    ''' snapshot count. The handler resets it to 0 each time it runs, so the skip covers one event
    ''' only.
    ''' </summary>
    Private skipMsg As Integer
    ''' <summary>
    ''' Reference-chain text captured at load and written back by btnReset_Click.
    ''' </summary>
    Private sChnID As String
    Private sSta As String
    ''' <summary>
    ''' PointOption cell value captured when editing begins; dgvChain_CellEndEdit compares the
    ''' edited value against it to decide whether bChanged must be set.
    ''' </summary>
    Private sOrigValue As String
    Private bChk As Boolean
    ''' <summary>
    ''' Residual-report checkbox state captured at load, after load has unticked the box, and
    ''' restored by btnReset_Click.
    ''' </summary>
    Private bUnits As Boolean
    Private bResidual As Boolean
    ''' <summary>
    ''' bChanged means the point list, an option or a coordinate changed since the last save or
    ''' recall. bChgResid means only stations or residuals changed. The save prompts in close, reset
    ''' and recall check bChanged first, so a single prompt appears. A successful save or recall
    ''' clears both flags.
    ''' </summary>
    Private bChanged As Boolean
    Private bChgResid As Boolean
    ''' <summary>
    ''' True only while btnPreview_Click runs btnApply_Click. While it is set, no points or chain
    ''' are created, the existing-ID prompts are skipped and the fit is drawn in magenta instead.
    ''' </summary>
    Private bPreview As Boolean

    ''' <summary>
    ''' Snapshot of the grid taken by the last btnApply_Click, held as parallel arrays in grid order
    ''' and indexed 0 to NoElmsAll - 1. The next Apply compares the grid with it to set the change
    ''' flags. LoadPoints and LoadChnPoints copy option, station and residual back from it by point
    ''' ID. A recall empties it.
    ''' </summary>
    Private sPointIDAll() As String
    Private sPointOptionAll() As String
    Private sGeomCodeAll() As String
    Private sFeatureCodeAll() As String
    Private sStationAll() As String
    Private sResidualAll() As String
    Private dXAll() As Double
    Private dYAll() As Double
    Private dZAll() As Double
    ''' <summary>
    ''' Number of rows in the snapshot arrays. A value of 0 means there is no snapshot, which also
    ''' turns off the change comparison at the start of btnApply_Click.
    ''' </summary>
    Private NoElmsAll As Integer

    ''' <summary>
    ''' Single annotation form that lives as long as this form. It is shown after a non-preview
    ''' Apply when annotation is ticked, hidden on load and reset, and disposed when this form
    ''' closes.
    ''' </summary>
    Private AnnotChn As New frmChainAnnotate

    ''' <summary>
    ''' Point-option strings used by the range logic. The grid's option column offers only the fit's
    ''' own option and "Ignore Point", but LoadChnPoints can load "Tangent/Curve". The compound and
    ''' spiral values steer DetermineElmType and the range typing in CreateBestFitChainFromPoints.
    ''' </summary>
    Private Const TanPnt As String = "Tangent Point"
    Private Const CrvPnt As String = "Curve Point"
    Private Const SprPnt As String = "Spiral Point"
    Private Const TanTan As String = "Tangent/Tangent"
    Private Const TanSpr As String = "Tangent/Spiral"
    Private Const TanCrv As String = "Tangent/Curve"
    Private Const SprCrv As String = "Spiral/Curve"

    ''' <summary>
    ''' Form that opened this one. It is notified with nTbNdx when this form closes, provided it has
    ''' not been disposed by then.
    ''' </summary>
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
    ''' The close is already under way here, so the save prompt offers only Yes or No. Changes to
    ''' the point list take precedence over residual-only changes. btnClose_Click clears both flags
    ''' before it calls Close, so closing through that button does not prompt a second time here.
    ''' </summary>
    Private Sub ChBestFitLineArc_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim nResponse As Integer
        Dim RetVal As Integer
        ' Highlights and preview graphics are cleared first so the views are left showing plain
        ' job data.
        My.Forms.View.UnhighlightAll()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ReDraw(0)
        bPreview = False

        If bChanged Then
            nResponse = MsgBox("Changes were made - would you like to save the session?   ", _
                                MsgBoxStyle.YesNo)
            If nResponse = MsgBoxResult.Yes Then
                btnSaveSession_Click(sender, e)
            End If
        ElseIf bChgResid Then
            nResponse = MsgBox("Residuals have changed - would you like to save the session?   ", _
                                MsgBoxStyle.YesNo)
            If nResponse = MsgBoxResult.Yes Then
                btnSaveSession_Click(sender, e)
            End If
        End If

        ' Message 1044, with nTbNdx as lParam, goes to the caller only while its form still
        ' exists, because reading Handle on a disposed form raises an exception.
        If Not frmMyCaller Is Nothing Then
            If frmMyCaller.IsDisposed = False Then
                RetVal = SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        ' Removes the fence annotation file and stops the digitize and select modes that
        ' txtPointID_Enter armed, so the views stop routing picks to a form that is gone.
        DeleteMoveableFence()
        My.Forms.View.DeactivateDigitize()
        My.Forms.View.DeactivateSelect()
        My.Forms.View.ClearStatusBar()
        AnnotChn.txtChainNumber.Text = ""
        ' AnnotChn was created together with this form, so it is disposed here instead of being
        ' left open on its own.
        AnnotChn.Dispose()
    End Sub


    ''' <summary>
    ''' Entering the ID box arms picking in every open view. Method 0 selects individual points;
    ''' method 1 picks the two end points of a moveable fence. chkEnterActive tells WndProc that
    ''' picks belong in txtPointID and not in the reference-chain box.
    ''' </summary>
    Private Sub txtPointID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPointID.Enter
        Dim j As Integer
        ' View slots run from 1 to MaxDrawWin; empty slots are skipped.
        For j = 1 To My.Forms.View.MaxDrawWin
            If My.Forms.View(j) Is Nothing Then
            Else
                If cboPntSelect.SelectedIndex = 0 Then
                    My.Forms.View(j).CWBActivateSelect(1, 1, Me.FindForm(), False)
                ElseIf cboPntSelect.SelectedIndex = 1 Then
                    My.Forms.View(j).CWBActivateSelectEndPoints(Me)
                End If
            End If
        Next j

        chkEnterActive.Checked = True

    End Sub
    ''' <summary>
    ''' Letters are turned to upper case as they are typed; digits, commas and other characters pass
    ''' through unchanged.
    ''' </summary>
    Private Sub txtPointID_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPointID.KeyPress
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub
    ''' <summary>
    ''' Leaving the box stops picking, so later clicks in the views no longer add IDs to it.
    ''' </summary>
    Private Sub txtPointID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPointID.Leave
        chkEnterActive.Checked = False
        My.Forms.View.ClearStatusBar()
        My.Forms.View.DeactivateSelect()
    End Sub

    ''' <summary>
    ''' Sets the opening state: Line fit, point-by-point selection, report unticked and tolerance
    ''' hidden. An old Residual.rpt in the job folder is deleted first, so ticking the report box
    ''' cannot show a report left by an earlier run.
    ''' </summary>
    Private Sub ChBestFitLineArc_Load(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles Me.Load
        Dim delfilename As String
        editfile = gsJobPath & "Residual.rpt"
        delfilename = Dir(editfile)
        If delfilename <> "" Then
            Kill(editfile)
        End If

        UsrctlPointID1.lblNewPointID.Text = "First Point ID:"
        sChnID = UsrctlSelectChainID1.txtRefChain.Text
        sSta = "0+00.0000"
        chkResidualRpt.Checked = False
        bResidual = chkResidualRpt.Checked
        lFCPntNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex

        lFCChnNdx = UsrctlFeatureCode2.cboFeatureCode.SelectedIndex
        cboTypeOfFit.Items.Clear()
        cboTypeOfFit.Items.Add("Line")
        cboTypeOfFit.Items.Add("Arc")
        ' Changing the index from -1 to 0 raises cboDataSrc_SelectedIndexChanged, which rebuilds
        ' the PointOption column if it was not built for Line.
        cboTypeOfFit.SelectedIndex = 0
        cboTypeOfFit.Update()
        nLineArc = cboTypeOfFit.SelectedIndex

        cboPntSelect.Items.Clear()
        cboPntSelect.Items.Add("Select/Enter Point IDs")
        cboPntSelect.Items.Add("Moveable Fence")
        cboPntSelect.SelectedIndex = 0
        cboPntSelect.Visible = True
        cboPntSelect.Update()

        lblEnterChn.Text = "Point Selection Method:"
        cboPntSelect.Visible = True
        UsrctlSelectChainID1.Visible = False
        lblSelectPoint.Visible = True
        txtPointID.Visible = True
        btnAppend.Visible = True
        lblTol.Visible = False
        ' Default fence tolerance is 10 for metric jobs and 30 otherwise. It is the half-width
        ' used by CreateMovableFence, so the fence strip is twice this wide.
        If strMetric_Imperial = "M" Then
            txtTol.Text = "10.0"
        Else
            txtTol.Text = "30.0"
        End If

        txtTol.Visible = False
        chkEnterActive.Checked = False
        bChanged = False
        bChgResid = False
        strTagValue = ""

        txtPointID.Text = ""
        txtPointID.Focus()
        bPreview = False

        AnnotChn.txtChainNumber.Text = ""
        AnnotChn.Hide()


    End Sub

    ''' <summary>
    ''' Yes saves and then closes, No closes without saving, and Cancel leaves the form open; by
    ''' then only the highlights and preview graphics have been cleared.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles btnClose.Click
        Dim nResponse As Integer

        My.Forms.View.UnhighlightAll()
        ReDraw(0)
        bPreview = False

        If bChanged Then
            nResponse = MsgBox("Changes were made - would you like to save the session?   ", _
                                MsgBoxStyle.YesNoCancel)
            If nResponse = MsgBoxResult.Yes Then
                btnSaveSession_Click(sender, e)
            ElseIf nResponse = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        ElseIf bChgResid Then
            nResponse = MsgBox("Residuals have changed - would you like to save the session?   ", _
                                MsgBoxStyle.YesNoCancel)
            If nResponse = MsgBoxResult.Yes Then
                btnSaveSession_Click(sender, e)
            ElseIf nResponse = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If
        ' Both flags are cleared before Close so that ChBestFitLineArc_FormClosed, which runs
        ' during Close, finds nothing left to prompt about.
        bChanged = False
        bChgResid = False
        My.Forms.View.ClearStatusBar()
        Me.Close()
        NoElmsAll = 0

    End Sub

    ''' <summary>
    ''' Offers the same save prompt as close, then returns the form to its opening state. The report
    ''' file is deleted; feature codes, reference chain and report checkbox are restored; the fence
    ''' is removed; and the grid is emptied through the fit-type change event.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles btnReset.Click
        Dim nResponse As Integer
        Dim delfilename As String

        My.Forms.View.UnhighlightAll()
        ReDraw(0)
        bPreview = False

        If bChanged Then
            nResponse = MsgBox("Changes were made - would you like to save the session?   ", _
                                MsgBoxStyle.YesNoCancel)
            If nResponse = MsgBoxResult.Yes Then
                btnSaveSession_Click(sender, e)
            ElseIf nResponse = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        ElseIf bChgResid Then
            nResponse = MsgBox("Residuals have changed - would you like to save the session?   ", _
                                MsgBoxStyle.YesNoCancel)
            If nResponse = MsgBoxResult.Yes Then
                btnSaveSession_Click(sender, e)
            ElseIf nResponse = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If
        bChanged = False
        bChgResid = False
        editfile = gsJobPath & "Residual.rpt"
        delfilename = Dir(editfile)
        If delfilename <> "" Then
            Kill(editfile)
        End If
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCPntNdx
        UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = lFCChnNdx

        lblEnterChn.Text = "Select/Enter Ref. Chain:"
        UsrctlSelectChainID1.txtRefChain.Enabled = True
        UsrctlSelectChainID1.txtRefChain.Text = sChnID


        ' A fit-type event must fire for the grid to be cleared and the column rebuilt. When Line
        ' is already selected, setting -1 fires the handler, which forces the index back to 0 and
        ' so fires once more. Otherwise moving from Arc to 0 fires it once. Either way the form
        ' ends on Line with an empty grid.
        If nLineArc = 0 And cboTypeOfFit.SelectedIndex = 0 Then
            cboTypeOfFit.SelectedIndex = -1
        Else
            cboTypeOfFit.SelectedIndex = 0
        End If
        nLineArc = cboTypeOfFit.SelectedIndex
        cboTypeOfFit.Enabled = True

        cboPntSelect.SelectedIndex = 0

        lblEnterChn.Visible = True
        lblEnterChn.Text = "Point Selection Method:"
        cboPntSelect.Visible = True
        UsrctlSelectChainID1.Visible = False
        lblSelectPoint.Visible = True
        txtPointID.Visible = True
        btnAppend.Visible = True
        chkResidualRpt.Checked = bResidual
        DeleteMoveableFence()

        strTagValue = ""
        txtPointID.Text = ""
        txtPointID.Focus()

        AnnotChn.txtChainNumber.Text = ""
        AnnotChn.Hide()

    End Sub

    ''' <summary>
    ''' Runs whenever the fit type changes, including the forced changes made by load, reset and
    ''' recall.
    ''' </summary>
    Private Sub cboDataSrc_SelectedIndexChanged(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles cboTypeOfFit.SelectedIndexChanged
        Dim j As Integer

        Dim lblColomName As String
        Dim cmbcolPOCol As System.Windows.Forms.DataGridViewComboBoxColumn
        Dim lblcolPOCS As String

        ' Only btnReset_Click sets -1. Setting 0 here re-enters this handler, which does the full
        ' work; the outer run then carries on with index 0 as well.
        If cboTypeOfFit.SelectedIndex < 0 Then
            cboTypeOfFit.SelectedIndex = 0
        End If

        ' A fit-type change empties the grid and forgets the snapshot count, because rows loaded
        ' under one fit carry options that the rebuilt column of the other fit does not list.
        ' During recall skipMsg is 99 and the rows are kept; the reset on the next line limits
        ' that to this one event.
        If dgvChain.Rows.Count > 0 And skipMsg <> 99 Then
            ClearPoints()
            NoElmsAll = 0
        End If
        skipMsg = 0


        ' The first column must be the PointOption combo column; its first item tells which fit
        ' type it was built for. It is taken by index: while the form loads no column is displayed yet.
        cmbcolPOCol = dgvChain.Columns(0)
        lblcolPOCS = cmbcolPOCol.Items(0).ToString


        ' A combo cell's value must be one of the column's items, so the column is replaced when
        ' its first item does not belong to the chosen fit. Line gets "Tangent Point" and "Ignore
        ' Point"; Arc gets "Curve Point" and "Ignore Point". Example: switching from Line to Arc
        ' finds "Tangent Point", which is not "Curve Point", so the column is rebuilt.
        If (cboTypeOfFit.SelectedIndex = 0 And lblcolPOCS <> "Tangent Point") _
            Or (cboTypeOfFit.SelectedIndex = 1 And lblcolPOCS <> "Curve Point") Then

            dgvChain.Columns.Remove(dgvChain.Columns(0))

            Dim cbocol As New System.Windows.Forms.DataGridViewComboBoxColumn
            cbocol.HeaderText = "Point Option"
            cbocol.Name = "PointOption"
            cbocol.Width = 200
            If cboTypeOfFit.SelectedIndex = 0 Then
                cbocol.Items.Add("Tangent Point")
            Else
                cbocol.Items.Add("Curve Point")
            End If
            cbocol.Items.Add("Ignore Point")
            ' The new column is inserted at position 0 and named "PointOption", so the
            ' Cells("PointOption") lookups in save, apply and the edit handlers keep finding it.
            dgvChain.Columns.Insert(0, cbocol)
        End If


        ' Clears highlights left over from points loaded under the previous fit.
        For j = 1 To My.Forms.View.MaxDrawWin
            If My.Forms.View(j) Is Nothing Then
            Else
                My.Forms.View(j).CWBUnhighlightAll()
            End If
        Next j

        ' Both fit types set up the same controls; only the status text differs, and it depends on
        ' the selection method.
        If cboTypeOfFit.SelectedIndex = 0 Then

            lblEnterChn.Text = ("Point Selection Method:")
            cboPntSelect.Visible = True
            UsrctlSelectChainID1.Visible = False
            lblSelectPoint.Visible = True
            txtPointID.Visible = True
            btnAppend.Visible = True
            txtPointID.Focus()
            If cboPntSelect.SelectedIndex = 0 Then
                My.Forms.View.StatusBar1.Items(0).Text = "Select Points"
            ElseIf cboPntSelect.SelectedIndex = 1 Then
                My.Forms.View.StatusBar1.Items(0).Text = "Define Moveable Window"
            End If


        ElseIf cboTypeOfFit.SelectedIndex = 1 Then
            lblEnterChn.Text = ("Point Selection Method:")
            cboPntSelect.Visible = True
            UsrctlSelectChainID1.Visible = False
            lblSelectPoint.Visible = True
            txtPointID.Visible = True
            btnAppend.Visible = True

            txtPointID.Focus()
            If cboPntSelect.SelectedIndex = 0 Then
                My.Forms.View.StatusBar1.Items(0).Text = "Select Points"
            ElseIf cboPntSelect.SelectedIndex = 1 Then
                My.Forms.View.StatusBar1.Items(0).Text = "Define Moveable Window"
            End If
        End If
        nLineArc = cboTypeOfFit.SelectedIndex

    End Sub

    ''' <summary>
    ''' Appends every comma-separated ID in the box to the grid. bChanged is set even when the box
    ''' was empty.
    ''' </summary>
    Private Sub btnAppend_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles btnAppend.Click

        If txtPointID.Text.Length > 0 Then
            ' LoadPoints asks about IDs already in the grid, reports IDs it cannot find and sets
            ' each new row's option from the fit type.
            LoadPoints("Append", txtPointID.Text, cboTypeOfFit.SelectedItem.ToString)
        End If
        txtPointID.Text = ""

        bChanged = True
        My.Forms.View.UnhighlightAll()
        ' Highlights and the fence are removed so the next pick starts from a clean view.
        DeleteMoveableFence()

    End Sub

    ''' <summary>
    ''' The tolerance box is shown only for the fence, since CreateMovableFence reads txtTol. Either
    ''' way the ID box is emptied so names picked by the two methods are never mixed.
    ''' </summary>
    Private Sub cboPntSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPntSelect.SelectedIndexChanged

        If cboPntSelect.SelectedIndex = 0 Then
            lblSelectPoint.Visible = True
            txtPointID.Visible = True
            My.Forms.View.StatusBar1.Items(0).Text = "Select Points"

            lblTol.Visible = False
            txtTol.Visible = False
        ElseIf cboPntSelect.SelectedIndex = 1 Then
            lblSelectPoint.Visible = True
            txtPointID.Visible = True
            My.Forms.View.StatusBar1.Items(0).Text = "Define Moveable Window"

            lblTol.Visible = True
            txtTol.Visible = True
        End If

        txtPointID.Text = ""
        txtPointID.Focus()

    End Sub

    ''' <summary>
    ''' Writes a plain-text session that btnRecallSession_Click reads back line by line. The header
    ''' is the fit index, the selection-method text, the point and chain feature-code indexes, the
    ''' report checkbox state and the row count. One record per grid row follows.
    ''' </summary>
    Private Sub btnSaveSession_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles btnSaveSession.Click

        Dim i As Integer
        Dim sRecord As String
        Dim nFileNum As Integer

        With cdlTextEditorSave
            .DefaultExt = ".svc"
            .FilterIndex = 1
            .Title = "Save Session Data"
            .InitialDirectory = gsJobPath
            .Filter = "Session files (*.svc)|*.svc|All files (*.*)|*.*"

            .OverwritePrompt = True
            .CheckPathExists = True
            .CreatePrompt = False
        End With

        If (cdlTextEditorSave.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            ' The open dialog gets the same name, so a later recall starts at the file just
            ' written.
            cdlTextEditorOpen.FileName = cdlTextEditorSave.FileName
            theEditFile = cdlTextEditorOpen.FileName
            nFileNum = FreeFile()

            FileOpen(nFileNum, theEditFile, OpenMode.Output)
            ' The Finally block closes the file even when writing a row throws, so the file number
            ' is not left open.
            Try

            PrintLine(nFileNum, cboTypeOfFit.SelectedIndex)
            PrintLine(nFileNum, cboPntSelect.SelectedItem.ToString)
            PrintLine(nFileNum, UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            PrintLine(nFileNum, UsrctlFeatureCode2.cboFeatureCode.SelectedIndex)
            PrintLine(nFileNum, chkResidualRpt.CheckState)
            PrintLine(nFileNum, dgvChain.Rows.Count)

            ' Each record joins the trimmed PointOption, PointID, Station, Residual, Easting,
            ' Northing and Elevation values with commas. Recall accepts a record only when it
            ' splits into exactly seven fields.
            For i = 0 To dgvChain.Rows.Count - 1
                Dim dgvC As DataGridViewCell
                dgvC = dgvChain.Rows(i).Cells("PointOption")
                sRecord = EliminateSpaces(dgvC.Value, "Leadtrailing")
                sRecord = sRecord & ","
                dgvC = dgvChain.Rows(i).Cells("PointID")
                sRecord = sRecord & EliminateSpaces(dgvC.Value, "Leadtrailing")
                sRecord = sRecord & ","
                dgvC = dgvChain.Rows(i).Cells("Station")
                sRecord = sRecord & EliminateSpaces(dgvC.Value, "Leadtrailing")
                sRecord = sRecord & ","
                dgvC = dgvChain.Rows(i).Cells("Residual")
                sRecord = sRecord & EliminateSpaces(dgvC.Value, "Leadtrailing")
                sRecord = sRecord & ","
                dgvC = dgvChain.Rows(i).Cells("Easting")
                sRecord = sRecord & EliminateSpaces(dgvC.Value, "Leadtrailing")
                sRecord = sRecord & ","
                dgvC = dgvChain.Rows(i).Cells("Northing")
                sRecord = sRecord & EliminateSpaces(dgvC.Value, "Leadtrailing")
                sRecord = sRecord & ","
                dgvC = dgvChain.Rows(i).Cells("Elevation")
                sRecord = sRecord & EliminateSpaces(dgvC.Value, "Leadtrailing")
                PrintLine(nFileNum, sRecord)

            Next i
            Finally
                FileClose(nFileNum)
            End Try

            ' The flags are cleared only after the file was written and closed.
            MsgBox("Best Fit Line/Arc - Session Saved.     ", _
                    , "Save Session Successful")
            bChanged = False
            bChgResid = False
        End If

    End Sub

    ''' <summary>
    ''' Restores a saved session. The save prompt comes first, then the user picks a file. Each
    ''' saved point is checked against the job's current point data, and the user chooses which copy
    ''' wins.
    ''' </summary>
    Private Sub btnRecallSession_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles btnRecallSession.Click
        Dim i As Integer
        Dim j As Integer
        Dim sRecord As String
        Dim sPOpt As String
        Dim sPntID As String
        Dim sStationX As Double
        Dim sResidual As Double
        Dim sElevation As Double
        Dim nFileNum As Integer
        Dim Response As Integer
        Dim nNoElms As Integer
        Dim nFeatureCode As Integer
        Dim sPGeomX As String
        Dim sAnnot As String
        Dim sMB As String
        Dim delfilename As String
        Dim sSplit() As String
        Dim nElemCnt As Integer

        If bChanged Then
            Response = MsgBox("Changes were made - would you like to save the session?   ", _
                                MsgBoxStyle.YesNoCancel)
            If Response = MsgBoxResult.Yes Then
                btnSaveSession_Click(sender, e)
            ElseIf Response = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        ElseIf bChgResid Then
            Response = MsgBox("Residuals have changed - would you like to save the session?   ", _
                                MsgBoxStyle.YesNoCancel)
            If Response = MsgBoxResult.Yes Then
                btnSaveSession_Click(sender, e)
            ElseIf Response = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If
        ' The report is deleted here so the report checkbox cannot show residuals from the session
        ' being replaced.
        editfile = gsJobPath & "Residual.rpt"
        delfilename = Dir(editfile)
        If delfilename <> "" Then
            Kill(editfile)
        End If
        With cdlTextEditorOpen
            .DefaultExt = ".svc"
            .FilterIndex = 1
            .Title = "Recall Session Data"
            .InitialDirectory = gsJobPath
            .FileName = Nothing
            .Filter = "Session files (*.svc)|*.svc|All files (*.*)|*.*"
            .ShowReadOnly = False
            .CheckFileExists = True
            .CheckPathExists = True
        End With
        If (cdlTextEditorOpen.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            theEditFile = cdlTextEditorOpen.FileName
            cdlTextEditorSave.FileName = cdlTextEditorOpen.FileName
            nFileNum = FreeFile()

            FileOpen(nFileNum, theEditFile, OpenMode.Input)
            Try

            ' skipMsg is set before the fit index changes so the change handler leaves the grid
            ' alone; the grid is cleared and refilled further down.
            skipMsg = 99

            ' LineInput returns text, and assigning it to SelectedIndex converts it to Integer, so
            ' the session line must hold a plain number.
            cboTypeOfFit.SelectedIndex = LineInput(nFileNum)
            nLineArc = cboTypeOfFit.SelectedIndex

            ' sMB is the geometry code used when a missing point is re-created from the session:
            ' "P" for a line fit, "C" for an arc fit.
            sMB = "P"
            If nLineArc <> 0 Then
                sMB = "C"
            End If

            sRecord = LineInput(nFileNum)
            cboPntSelect.SelectedIndex = 0
            ' Any saved method text other than the point-ID method, compared without regard to
            ' case, selects the moveable fence.
            If UCase(sRecord) <> "SELECT/ENTER POINT IDS" Then
                cboPntSelect.SelectedIndex = 1
            End If

            UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = LineInput(nFileNum)
            UsrctlFeatureCode2.cboFeatureCode.SelectedIndex = LineInput(nFileNum)

            chkResidualRpt.CheckState = LineInput(nFileNum)

            nNoElms = LineInput(nFileNum)
            dgvChain.Rows.Clear()
            For i = 0 To nNoElms - 1
                sRecord = LineInput(nFileNum)
                ' Field order matches the save: 0 option, 1 ID, 2 station, 3 residual, 4 easting,
                ' 5 northing, 6 elevation. Going by the indexes, sStationX holds the easting and
                ' sResidual the northing.
                sSplit = Split(sRecord, ",")
                nElemCnt = UBound(sSplit)
                If UBound(sSplit) = 6 Then
                    sPntID = sSplit(1)
                    sStationX = Val(sSplit(4))
                    sResidual = Val(sSplit(5))
                    sElevation = Val(sSplit(6))

                    sPGeomX = ""
                    j = FindPointIndex(sPntID)
                    ' A point missing from the job can be re-created from the saved coordinates
                    ' (OK), or the whole recall can be abandoned (Cancel). Abandoning closes the
                    ' file and leaves an empty grid.
                    If j <= 0 Then
                        sRecord = "Point ID: " & sPntID & vbTab & " No Longer Exists." & vbTab & vbCrLf & vbCrLf
                        sRecord = sRecord & "Northing Coord: " & vbTab & _
                                Format(sResidual, "0.0000") & vbTab & vbCrLf
                        sRecord = sRecord & "Easting Coord:  " & vbTab & _
                            Format(sStationX, "0.0000") & vbTab & vbCrLf
                        sRecord = sRecord & "Elevation:      " & vbTab & _
                            Format(sElevation, "0.0000") & vbTab & vbCrLf & vbCrLf
                        sRecord = sRecord & "OK To Add The Point" & vbCrLf
                        sRecord = sRecord & "Cancel to exit the 'Recall Session' command." & _
                            vbTab & " " & vbTab & " "
                        sAnnot = MsgBox(sRecord, MsgBoxStyle.OkCancel, "Recall Session:  Point Not Found")

                        If sAnnot = MsgBoxResult.Ok Then
                            Response = AddPoint(sPntID, sMB, sStationX, sResidual, sElevation, _
                                    sPGeomX, True, "")
                            ' The point is looked up again to confirm that AddPoint really created
                            ' it; if not, the recall stops with an empty grid.
                            j = FindPointIndex(sPntID)
                            If j <= 0 Then
                                MsgBox("Error Adding Point '" & sPntID & _
                                            "', Exiting Recall Session.")
                                FileClose(nFileNum)
                                dgvChain.Rows.Clear()
                                Exit Sub
                            End If
                        ElseIf sAnnot = MsgBoxResult.Cancel Then
                            FileClose(nFileNum)
                            dgvChain.Rows.Clear()
                            Exit Sub
                        End If
                    End If

                    If j > 0 Then

                        ' Builds a list of differences between the saved and current data.
                        ' Coordinates are compared as text rounded to three decimals. Saved
                        ' 100.0004 and current 100.0001 both give "100.000" and count as equal.
                        ' Saved 100.0004 against current 100.0016 gives "100.000" and "100.002"
                        ' and is reported.
                        sRecord = ""
                        If gsXYZName(j) <> sPntID Then
                            sRecord = sRecord & "Point Name      " & vbTab & _
                                "Saved Data: '" & sPntID & "',"
                            sRecord = sRecord & vbTab & vbTab & _
                                "Current: '" & gsXYZName(j) & "'" & vbTab & vbCrLf
                        End If

                        If Format(gfXYZNorthing(j), "0.000") <> _
                            Format(sResidual, "0.000") Then

                            sRecord = sRecord & "Northing Coord  " & vbTab & _
                                        "Saved Data: " & Format(sResidual, "0.000")
                            sRecord = sRecord & "," & vbTab & "Current: " & _
                                    Format(gfXYZNorthing(j), "0.000") & vbTab & vbTab & vbCrLf
                        End If

                        If Format(gfXYZEasting(j), "0.000") <> _
                            Format(sStationX, "0.000") Then
                            sRecord = sRecord & "Easting Coord  " & vbTab & _
                                        "Saved Data: " & Format(sStationX, "0.000")
                            sRecord = sRecord & "," & vbTab & "Current: " & _
                                    Format(gfXYZEasting(j), "0.000") & vbTab & vbTab & vbCrLf

                        End If
                        If Format(gfXYZElevation(j), "0.000") <> _
                            Format(sElevation, "0.000") Then
                            sRecord = sRecord & "Elevation      " & vbTab & _
                                        "Saved Data: " & Format(sElevation, "0.000")
                            sRecord = sRecord & "," & vbTab & "Current: " & _
                                    Format(gfXYZElevation(j), "0.000") & vbTab & vbTab & vbCrLf
                        End If
                        If sRecord.Length > 0 Then
                            sRecord = "Differences found with Point ID: " & sPntID & _
                                        vbCrLf & vbCrLf & sRecord
                            sRecord = sRecord & vbCrLf & "Yes to Update the Point with " & _
                                                        "the Saved Session Data, " & vbCrLf
                            sRecord = sRecord & "No to use the Current Point data" & vbCrLf
                            sRecord = sRecord & "Cancel to exit the 'Recall Session' " & _
                                "command." & vbTab & " " & vbTab & " "
                            sAnnot = MsgBox(sRecord, MsgBoxStyle.YesNoCancel, "Recall Session:  Found Point Differences")
                            ' Yes writes the saved values onto the job point. No keeps the job
                            ' point and rewrites fields 1 and 4 to 6 of the record, so the grid
                            ' shows current data at four decimals. Cancel abandons the recall as
                            ' above.
                            If sAnnot = MsgBoxResult.Yes Then
                                If UpdatePointAttributes(sPntID, sPGeomX, sResidual, sStationX, _
                                        sElevation, sMB) = False Then
                                    MsgBox("Unable to find point:  " & sPntID & ", Exiting Command...")
                                    FileClose(nFileNum)
                                    dgvChain.Rows.Clear()
                                    Exit Sub
                                End If
                            ElseIf sAnnot = MsgBoxResult.No Then
                                sSplit(1) = gsXYZName(j)
                                sSplit(4) = Format(gfXYZEasting(j), "0.0000")
                                sSplit(5) = Format(gfXYZNorthing(j), "0.0000")
                                sSplit(6) = Format(gfXYZElevation(j), "0.0000")
                            Else
                                FileClose(nFileNum)
                                dgvChain.Rows.Clear()
                                Exit Sub
                            End If

                        End If

                        ' The row always keeps the saved option, station and residual; only the ID
                        ' and coordinates can come from the job.
                        dgvChain.Rows.Add(New Object() {sSplit(0), sSplit(1), sSplit(2), _
                                        sSplit(3), sSplit(4), sSplit(5), sSplit(6)})
                    End If

                Else
                    ' A record with a field count other than seven is reported and skipped, and
                    ' reading continues with the next record.
                    MsgBox("Did not read record correctly - should not get here.")
                End If

            Next i
            FileClose(nFileNum)
            Catch
                FileClose(nFileNum)
                skipMsg = 0
                Throw
            End Try
            ' With a line fit, a reference chain and loaded rows, the reference-chain box is
            ' locked, as it is after a chain has been picked.
            If cboTypeOfFit.SelectedIndex = 0 And UsrctlSelectChainID1.txtRefChain.Text.Length > 0 And nNoElms > 0 Then
                UsrctlSelectChainID1.txtRefChain.Enabled = False
            End If

            MsgBox("Best Fit Line/Arc - Session Recalled.     ", _
                    , "Session Recall Successful")
            bChanged = False
            bChgResid = False
            ' The snapshot is dropped so the next Apply does not compare the recalled rows with
            ' the old session and LoadPoints does not bring back stale stations or residuals.
            sPointOptionAll = Nothing
            sFeatureCodeAll = Nothing
            sPointIDAll = Nothing
            sGeomCodeAll = Nothing
            sStationAll = Nothing
            sResidualAll = Nothing
            dXAll = Nothing
            dYAll = Nothing
            dZAll = Nothing
            NoElmsAll = 0
        End If
        skipMsg = 0

    End Sub

    ''' <summary>
    ''' Runs the full apply with bPreview set, which draws the fit without creating points or a
    ''' chain. The chain and point ID texts are saved first and put back afterwards, because apply
    ''' writes new numbers into those controls even in preview.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles btnPreview.Click

        Dim sChnNo, sPntNo As String

        sChnNo = UsrctlChainID1.txtChainID.Text
        sPntNo = UsrctlPointID1.txtPointID.Text

        ReDraw(0)
        bPreview = True
        btnApply_Click(sender, e)
        bPreview = False
        UsrctlChainID1.txtChainID.Text = sChnNo
        UsrctlPointID1.txtPointID.Text = sPntNo

    End Sub


    ''' <summary>
    ''' Main command: checks IDs, snapshots the grid, splits the kept rows into fit ranges and
    ''' builds the fit. It then computes each row's station and residual, reloads the grid with
    ''' them, writes the report and advances the chain number.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles btnApply.Click
        Dim i, j, k As Integer
        Dim n1, n2 As Integer
        Dim AttFCIndex, nRetIndex, nRetIndex2 As Integer
        Dim FileIndex As Integer
        Dim sPONdx, sPGeomX As String
        Dim sPointOption, sPointOptn, sPointOptnT As String
        Dim sMB, sAlreadyExists As String
        Dim sTmp, sMsg, sFName As String
        Dim sPrevPO, sNextPO, sFirstPO As String
        Dim nCurrChn, nNextChn, nFmHary As Integer
        Dim nDrawHere As Integer
        Dim bChkReszOnly As Boolean
        Dim sPONFirst As String
        Dim sPONFirstCk As String
        Dim nFirstPntNdx As Integer
        Dim sChNo As String
        Dim nChnNo As Integer
        Dim nAnnotate As Integer
        Dim nRespose As Integer
        Dim bImp As Boolean
        Dim oBestFit As BestFitObj
        Dim bOKPt As Boolean
        Dim bOK As Boolean
        Dim bClosed As Boolean
        Dim dX1, dY1, dX2, dY2, dXC, dYC, dRad As Double

        ' Nothing to fit. The message depends on whether IDs were typed but not yet appended.
        If dgvChain.Rows.Count <= 0 Then
            Me.Cursor = Cursors.Default
            If txtPointID.Text.Length > 0 Then
                MsgBox("Use the Append button to load the points into the dialog.     ")
            Else
                MsgBox("Please select Points in order to create a best fit chain    ")
            End If
            Exit Sub
        End If

        Dim sPrefx As String
        Dim nNmrc As Integer
        ' An existing chain ID is not overwritten: outside preview its numeric part moves to the
        ' next free number for the same prefix. The temporary file name below is built afterwards,
        ' from the chain ID text as it then stands.
        nChnNo = FindChainIndex(UsrctlChainID1.txtChainID.Text)
        If nChnNo >= 0 And bPreview = False Then
            MsgBox("Chain with this number already exists.  " & _
                    "Select OK to use the next available number.")

            sPrefx = ""
            GetPrefixAndNumber(UsrctlChainID1.txtChainID.Text, sPrefx, nNmrc)
            UsrctlChainID1.txtNumeric.Text = FindNextAlphaNumber("Chains", sPrefx, nNmrc)
        End If

        sFName = gsJobPath & "TMP_" & UsrctlChainID1.txtChainID.Text & ".ali"
        Dim j1 As Integer
        Dim d1, d2, d3 As Double
        ' An existing point ID is overwritten on OK or moved to the next free number on Cancel.
        ' Preview skips the question because it creates nothing.
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, j1, d1, d2, d3) = True And bPreview = False Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sPrefx = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefx, nNmrc)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefx, nNmrc)
            End If
        End If


        Me.Cursor = Cursors.WaitCursor
        Dim lPtNdx As Integer
        Dim sOldValue As String
        ' Compares the grid with the snapshot from the last Apply, row by row by position. A
        ' different row count, or any changed option, ID or coordinate at three decimals, sets
        ' bChanged. A changed station or residual sets only bChgResid. Reordering rows therefore
        ' counts as a change.
        If NoElmsAll > 0 Then
            If NoElmsAll <> dgvChain.Rows.Count Then
                bChanged = True
            Else
                For lPtNdx = 0 To dgvChain.Rows.Count - 1
                    sOldValue = Trim(dgvChain.Rows(lPtNdx).Cells("PointOption").Value)
                    If sPointOptionAll(lPtNdx) <> sOldValue Then bChanged = True
                    sOldValue = Trim(dgvChain.Rows(lPtNdx).Cells("PointID").Value)
                    If sPointIDAll(lPtNdx) <> sOldValue Then bChanged = True
                    sOldValue = Trim(dgvChain.Rows(lPtNdx).Cells("Easting").Value)
                    If Format(dXAll(lPtNdx), "0.000") <> Format(Val(sOldValue), "0.000") Then bChanged = True
                    sOldValue = Trim(dgvChain.Rows(lPtNdx).Cells("Northing").Value)
                    If Format(dYAll(lPtNdx), "0.000") <> Format(Val(sOldValue), "0.000") Then bChanged = True
                    sOldValue = Trim(dgvChain.Rows(lPtNdx).Cells("Elevation").Value)
                    If Format(dZAll(lPtNdx), "0.000") <> Format(Val(sOldValue), "0.000") Then bChanged = True
                    sOldValue = Trim(dgvChain.Rows(lPtNdx).Cells("Station").Value)
                    If sStationAll(lPtNdx) <> sOldValue Then bChgResid = True
                    sOldValue = Trim(dgvChain.Rows(lPtNdx).Cells("Residual").Value)
                    If sResidualAll(lPtNdx) <> sOldValue Then bChgResid = True
                Next lPtNdx
            End If
        End If

        ' The old snapshot is discarded and rebuilt from the current grid in the loop below.
        sPointOptionAll = Nothing
        sFeatureCodeAll = Nothing
        sPointIDAll = Nothing
        sGeomCodeAll = Nothing
        sStationAll = Nothing
        sResidualAll = Nothing
        dXAll = Nothing
        dYAll = Nothing
        dZAll = Nothing
        NoElmsAll = 0
        Dim sPOAllIgnr() As String
        Dim sPtIDAllIgnr() As String
        Dim sPGeomXAllIgnr() As String
        Dim sFCAllIgnr() As String
        Dim dXAllIgnr() As Double
        Dim dYAllIgnr() As Double
        Dim dZAllIgnr() As Double
        Dim sStatAllIgnr() As String
        Dim sResidAllIgnr() As String
        Dim NElmsAllIgnr As Integer
        Dim nPtr() As Integer
        Dim nCnt As Integer
        Dim lType() As Integer
        Dim nPntNdx As Integer
        Dim nAdjnt, nAdjnt2, nAdjntCnt As Integer
        Dim sOldStation, sOldOffset, sNewStation, sNewPos As String
        Dim sChnName As String

        nCnt = 0
        ' A line fit first reorders the rows along the points' overall extent (dgvChainOrder), so
        ' the ranges follow where the points lie rather than the order they were picked in.
        If cboTypeOfFit.SelectedItem.ToString = "Line" Then
            dgvChainOrder()
        End If
        NElmsAllIgnr = 0
        sPrevPO = ""
        sFirstPO = ""

        ' Every row goes into the snapshot. Rows not marked "Ignore Point" also go into the *Ignr
        ' arrays, which are the fit input, so ignored points still get stations and residuals but
        ' never shape the fit.
        For i = 0 To dgvChain.Rows.Count - 1

            ReDim Preserve sPointOptionAll(NoElmsAll)
            ReDim Preserve sPointIDAll(NoElmsAll)
            ReDim Preserve sGeomCodeAll(NoElmsAll)
            ReDim Preserve dXAll(NoElmsAll)
            ReDim Preserve dYAll(NoElmsAll)
            ReDim Preserve dZAll(NoElmsAll)
            ReDim Preserve sFeatureCodeAll(NoElmsAll)
            ReDim Preserve sStationAll(NoElmsAll)
            ReDim Preserve sResidualAll(NoElmsAll)

            sPointOptionAll(NoElmsAll) = Trim(dgvChain.Rows(i).Cells("PointOption").Value)
            sPointIDAll(NoElmsAll) = Trim(dgvChain.Rows(i).Cells("PointID").Value)
            dXAll(NoElmsAll) = Val(Trim(dgvChain.Rows(i).Cells("Easting").Value))
            dYAll(NoElmsAll) = Val(Trim(dgvChain.Rows(i).Cells("Northing").Value))
            dZAll(NoElmsAll) = Val(Trim(dgvChain.Rows(i).Cells("Elevation").Value))
            sStationAll(NoElmsAll) = Trim(dgvChain.Rows(i).Cells("Station").Value)
            sResidualAll(NoElmsAll) = Trim(dgvChain.Rows(i).Cells("Residual").Value)
            NoElmsAll = NoElmsAll + 1

            If Trim(dgvChain.Rows(i).Cells("PointOption").Value) <> "Ignore Point" Then
                ReDim Preserve sPOAllIgnr(NElmsAllIgnr)
                ReDim Preserve sPtIDAllIgnr(NElmsAllIgnr)
                ReDim Preserve sPGeomXAllIgnr(NElmsAllIgnr)
                ReDim Preserve sFCAllIgnr(NElmsAllIgnr)
                ReDim Preserve dXAllIgnr(NElmsAllIgnr)
                ReDim Preserve dYAllIgnr(NElmsAllIgnr)
                ReDim Preserve dZAllIgnr(NElmsAllIgnr)
                ReDim Preserve sStatAllIgnr(NElmsAllIgnr)
                ReDim Preserve sResidAllIgnr(NElmsAllIgnr)
                sPOAllIgnr(NElmsAllIgnr) = Trim(dgvChain.Rows(i).Cells("PointOption").Value)
                sPtIDAllIgnr(NElmsAllIgnr) = Trim(dgvChain.Rows(i).Cells("PointID").Value)
                dXAllIgnr(NElmsAllIgnr) = Val(Trim(dgvChain.Rows(i).Cells("Easting").Value))
                dYAllIgnr(NElmsAllIgnr) = Val(Trim(dgvChain.Rows(i).Cells("Northing").Value))
                dZAllIgnr(NElmsAllIgnr) = Val(Trim(dgvChain.Rows(i).Cells("Elevation").Value))
                sStatAllIgnr(NElmsAllIgnr) = Trim(dgvChain.Rows(i).Cells("Station").Value)
                sResidAllIgnr(NElmsAllIgnr) = Trim(dgvChain.Rows(i).Cells("Residual").Value)

                ' sFirstPO, the first kept option, later decides whether residuals come from the
                ' temporary alignment (Tangent Point) or from a fresh arc fit.
                If sPOAllIgnr(NElmsAllIgnr) <> "Ignore Point" _
                    And sFirstPO = "" Then
                    sFirstPO = sPOAllIgnr(NElmsAllIgnr)
                End If

                ' From the second kept point on, DetermineElmType classifies the step from the
                ' previous kept option (sPONdx) to this one (sPONFirst), with the option before
                ' that as context. sPrevPO carries its state from step to step. A range ends where
                ' the current and next element types differ.
                If NElmsAllIgnr > 0 Then
                    sNextPO = ""
                    If NElmsAllIgnr > 1 Then
                        sNextPO = sPOAllIgnr(NElmsAllIgnr - 2)
                    End If

                    sPONdx = sPOAllIgnr(NElmsAllIgnr - 1)
                    sPONFirst = sPOAllIgnr(NElmsAllIgnr)
                    sTmp = ""
                    sPONFirstCk = ""

                    Call DetermineElmType(sNextPO, sPONdx, sTmp, sPONFirst, sPONFirstCk, _
                            sPrevPO)

                    ' Worked example with kept options T, T, Tangent/Curve, C, C (T = Tangent
                    ' Point, C = Curve Point). The steps into rows 1 and 2 give Tangent to
                    ' Tangent. The step into row 3 gives Tangent to Curve, so nPtr(0) = 2, and
                    ' because "Tangent/Curve" contains "/" the next range also starts at 2. Row 4
                    ' continues the curve. The ranges are 0 to 2 and 2 to 4, sharing the
                    ' Tangent/Curve point.
                    If sTmp <> sPONFirstCk Then

                        ReDim Preserve nPtr(nCnt)

                        ' For these transitions the current row, not the previous one, ends the
                        ' range.
                        If (sPONFirst = "Tangent/Curve" And _
                            sTmp <> "Out-Spiral") Or _
                            (sPONFirst = "Tangent/Spiral" And _
                            sPrevPO = "In-Spiral") Or _
                            (sPONFirst = "Spiral/Curve" And _
                            sPrevPO = "Out-Spiral") Then
                            nPtr(nCnt) = NElmsAllIgnr
                            nPntNdx = NElmsAllIgnr
                        Else
                            nPtr(nCnt) = NElmsAllIgnr - 1
                            If (InStr(sPONdx, "/") > 0) Or (InStr(sPONFirst, "/") > 0) Then
                                nPntNdx = NElmsAllIgnr - 1
                            Else
                                nPntNdx = NElmsAllIgnr
                            End If
                        End If
                        nCnt = nCnt + 1

                        ' lType holds range starts and nPtr range ends; they are passed on as
                        ' BegRng and EndRng. Using only Tangent Point or only Curve Point never
                        ' triggers a break, so a plain line or arc fit is a single range over
                        ' every kept point.
                        ReDim Preserve lType(nCnt)
                        lType(nCnt) = nPntNdx
                        If (sPONdx = "Tangent/Curve" Or _
                            (sPONdx = "Spiral/Curve" And _
                            sPrevPO = "In-Spiral")) Then

                            nAdjntCnt = 0
                            nAdjnt = -1
                            nAdjnt2 = -1
                        End If
                    End If
                ElseIf NElmsAllIgnr = 0 Then
                    ' The first kept point starts the first range.
                    ReDim Preserve lType(nCnt)
                    lType(nCnt) = NElmsAllIgnr
                End If
                NElmsAllIgnr = NElmsAllIgnr + 1
            End If
        Next i

        If NElmsAllIgnr <= 0 Then

            Me.Cursor = Cursors.Default
            MsgBox("There are no Points to convert to a chain.")
        Else
            ' The last range always ends at the last kept point, and nCnt becomes the number of
            ' ranges.
            ReDim Preserve nPtr(nCnt)
            nPtr(nCnt) = NElmsAllIgnr - 1
            nCnt = nCnt + 1

            ' bImp is True unless the job is metric; it selects the unit record written to the
            ' alignment file.
            bImp = True
            If strMetric_Imperial = "M" Then
                bImp = False
            End If

            Call CreateBestFitChainFromPoints(sFName, bImp, "0+00", sPOAllIgnr, sPtIDAllIgnr, _
                                  sPGeomXAllIgnr, dXAllIgnr, dYAllIgnr, dZAllIgnr, NElmsAllIgnr, _
                                  lType, nPtr, nCnt, bOKPt)

            ' CreateBestFitChainFromPoints sets its last argument to True on failure, so this
            ' branch is the success path.
            If bOKPt = False Then
                sNewPos = ""
                sNewStation = ".0000"
                sPointOptn = ""
                ' For a line, every row, ignored or not, is stationed against the temporary
                ' alignment just written, giving a station and an offset. For any other first
                ' option the kept rows are fitted to a circle again with BestFitObj, and each
                ' row's residual is taken from that arc, because an arc range writes no alignment
                ' file.
                If sFirstPO = TanPnt Then

                    For j = 0 To NoElmsAll - 1

                        sOldStation = ""
                        sOldOffset = ""

                        ' ( X,  Y,  File name, OUT station, OUT offset)
                        Call ComputeStationOffsetFromXY(dXAll(j), dYAll(j), sFName, sOldStation, sOldOffset)

                        Call FormatStation(sOldStation, sNewPos, sNewStation)

                        ' Any station or offset that differs from the snapshot marks residuals as
                        ' changed. sPointOptn collects every row ID in order so LoadPoints can
                        ' rebuild the grid in the same sequence.
                        If sStationAll(j) <> sOldStation Or _
                            sResidualAll(j) <> sOldOffset Then
                            bChgResid = True
                        End If

                        sStationAll(j) = sOldStation
                        sResidualAll(j) = sOldOffset
                        If j > 0 Then
                            sPointOptn = sPointOptn & ","
                        End If
                        sPointOptn = sPointOptn & sPointIDAll(j)

                    Next j
                Else
                    oBestFit = New BestFitObj

                    For j = 0 To NoElmsAll - 1
                        If sPointOptionAll(j) <> "Ignore Point" Then
                            bOK = oBestFit.ArcAddXY(dXAll(j), dYAll(j))
                        End If
                    Next j

                    oBestFit.BestFitCircle(dXC, dYC, dRad)

                    For j = 0 To NoElmsAll - 1

                        sOldStation = ""
                        sOldOffset = ""

                        Call oBestFit.ComputeArcResidual(dXAll(j), dYAll(j), sOldStation, sOldOffset)

                        Call FormatStation(sOldStation, sNewPos, sNewStation)

                        If sStationAll(j) <> sOldStation Or _
                            sResidualAll(j) <> sOldOffset Then
                            bChgResid = True
                        End If

                        sStationAll(j) = sOldStation
                        sResidualAll(j) = sOldOffset

                        If j > 0 Then
                            sPointOptn = sPointOptn & ","
                        End If
                        sPointOptn = sPointOptn & sPointIDAll(j)

                    Next j
                    oBestFit = Nothing
                End If

                ' Rebuilds the grid from the IDs, with option, station and residual taken from the
                ' snapshot just updated and coordinates taken fresh from the job. The grid is
                ' emptied first, so the duplicate check inside LoadPoints finds no rows to ask
                ' about.
                Call LoadPoints("UpdateStationResidual", sPointOptn, cboTypeOfFit.SelectedItem.ToString)

                sChnName = UsrctlChainID1.txtChainID.Text

                ' The report is built from the snapshot, so it covers ignored rows too.
                Call CreateResidualRpt(sChnName, sPointOptionAll, _
                                    sPointIDAll, sGeomCodeAll, dXAll, dYAll, dZAll, _
                                    sStationAll, sResidualAll, NoElmsAll)

                Dim spath, sBase, sExt, sAbsPath, sHARPath As String
                Dim ns, nStAt As Integer
                Dim sStatn As String


                ' Delete ALI file created for the PREVIEW
                spath = ""
                sBase = ""
                sExt = ""
                sAbsPath = ""
                ' The temporary alignment files are deleted once stationing is done; nothing later
                ' reads them.
                Call SplitPath(sFName, spath, sBase, sExt, sAbsPath)

                If My.Computer.FileSystem.FileExists(sFName) Then
                    Kill(sFName)
                End If
                sHARPath = spath & sBase & sExt & ".HAR"
                If My.Computer.FileSystem.FileExists(sHARPath) Then
                    Kill(sHARPath)
                End If
                sHARPath = spath & sBase & sExt & ".cka"
                If My.Computer.FileSystem.FileExists(sHARPath) Then
                    Kill(sHARPath)
                End If

                ' A preview keeps its magenta graphics on screen; a real apply redraws so the new
                ' points and chain appear.
                If bPreview = False Then
                    Call ReDraw(0)
                End If


                ' The report is shown only when ticked, and only if CreateResidualRpt managed to
                ' write the file.
                If chkResidualRpt.Checked Then
                    editfile = gsJobPath & "Residual.rpt"
                    If Dir(editfile) = "" Then
                        MsgBox("The Residual Report File " & editfile & " does not exist.", _
                                    MsgBoxStyle.Exclamation)
                    Else
                        Dim oForm As New frmDisplayReport
                        oForm.Text = "Best Fit Line/Arc Residual Report"
                        Dim nRespone As Integer

                        nRespone = oForm.ShowDialog()

                    End If
                End If


                ' After a real apply, the annotation form opens with the new chain's numeric part,
                ' attached to the main view.
                If bPreview = False And chkAnnotate.Checked = True Then
                    AnnotChn.txtChainNumber.Text = UsrctlChainID1.txtNumeric.Text
                    AnnotChn.Refresh()
                    AnnotChn.BringToFront()
                    AnnotChn.Show(My.Forms.View)
                End If

                ' The next chain number for the current prefix goes into the numeric box so a
                ' repeated Apply does not reuse it; preview puts the old text back afterwards.
                nNextChn = GetNextChainNumber(theCurrentChainPrefix)
                UsrctlChainID1.txtNumeric.Text = Format(nNextChn, "")

            End If
            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Classifies the step from option sPO1 to option sPO2, with sPOO as the option before sPO1,
    ''' into the element type of the current stretch (sCurrType) and of the next (sNextType).
    ''' sStatus carries "Curve", "In-Spiral", "Out-Spiral" or empty between calls. The branch order
    ''' matters because compound options contain two words: "Tangent/Curve" followed by "Tangent
    ''' Point" matches the first branch, since both contain "Tangent".
    ''' </summary>
    Sub DetermineElmType(ByVal sPOO As String, _
                            ByVal sPO1 As String, _
                            ByRef sCurrType As String, _
                            ByVal sPO2 As String, _
                            ByRef sNextType As String, _
                            ByRef sStatus As String)

        If InStr(sPO1, "Tangent") > 0 And InStr(sPO2, "Tangent") > 0 Then
            If sStatus <> "" Then
                sCurrType = sStatus
            Else
                sCurrType = "Tangent"
            End If
            sNextType = "Tangent"
            sStatus = ""

        ElseIf InStr(sPO1, "Curve") > 0 And InStr(sPO2, "Curve") > 0 Then
            ' This can hold only when sPO2 contains both "Curve" and "Tangent", that is
            ' "Tangent/Curve", following a curve option: the curve is closing onto a tangent.
            If (InStr(sPOO, "Curve") > 0 And InStr(sPO2, "Tangent") > 0) Then
                sCurrType = "Curve"
                sNextType = "Tangent"
                sStatus = ""
            Else
                sNextType = "Curve"
                ' While a curve continues, status "Curve" records that a curve is open, so a later
                ' spiral step is read as an out-spiral.
                If sPO1 = "Tangent/Curve" Then
                    sCurrType = "Tangent"
                ElseIf sPO1 = "Spiral/Curve" Then
                    sCurrType = "Spiral"
                    sStatus = "Curve"
                Else
                    sCurrType = "Curve"
                    sStatus = "Curve"
                End If
            End If

        ElseIf InStr(sPO1, "Spiral") > 0 And InStr(sPO2, "Spiral") > 0 Then
            ' "Tangent/Spiral" opens an in-spiral; a spiral met while a curve is open becomes an
            ' out-spiral.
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

        ElseIf InStr(sPO1, "Tangent") > 0 And InStr(sPO2, "Curve") > 0 Then
            sCurrType = "Tangent"
            sNextType = "Curve"
            sStatus = ""

        ElseIf InStr(sPO1, "Curve") > 0 And InStr(sPO2, "Tangent") > 0 Then
            sCurrType = "Curve"
            sNextType = "Tangent"
            sStatus = ""

        Else
            ' Any other pairing, such as a spiral option next to a tangent option, gives two
            ' different labels and therefore always forces a range break.
            sCurrType = "Something"
            sNextType = "Different"
        End If

    End Sub
    ''' <summary>
    ''' Works in two passes over the ranges. The first pass fits each range: a degree-1 line through
    ''' its points, trimmed to the projections of its end points, or a best-fit circle reduced to
    ''' start, middle and end points. The second pass writes the temporary alignment for tangent
    ''' ranges, adds the generated points outside preview and finally creates the chain or draws the
    ''' preview. bError stays True on every early exit and on any "Error" range in the second pass.
    ''' </summary>
    Sub CreateBestFitChainFromPoints(ByVal strAliFileName As String, ByVal bImperial As Boolean, _
                                 ByVal sBegSta As String, _
                                 ByVal sPointOpt() As String, _
                                 ByVal sPointID() As String, _
                                 ByVal sGeomCode() As String, _
                                 ByVal dX() As Double, _
                                 ByVal dY() As Double, _
                                 ByVal dZ() As Double, _
                                 ByVal NoElms As Integer, _
                                 ByVal BegRng() As Integer, _
                                 ByVal EndRng() As Integer, _
                                 ByVal NumRng As Integer, _
                                 ByRef bError As Boolean)

        Dim bOK As Boolean
        Dim bRetVal As Boolean
        Dim bCircle As Boolean
        Dim bImp As Boolean
        Dim strt, endx As Integer
        Dim i, j, x5, i5 As Integer
        Dim sPointOption, sMsg, sTmp As String
        Dim nFileNum As Integer
        Dim nAddPoint, NCreatedPts As Integer
        Dim dXtan() As Double
        Dim dXL() As Double
        Dim dYL() As Double
        Dim dXL1() As Double
        Dim dYL1() As Double
        Dim dXC() As Double
        Dim dYC() As Double
        Dim x1, y1, x2, y2 As Double
        Dim xt, yt As Double
        Dim xmid, ymid As Double
        Dim xc, yc, rd As Double
        Dim dep, deptc, dfinbrg As Double
        Dim nMG, nCurve As Integer
        Dim sOffset As Double
        Dim sFirstFC, sChainFC, sPGeom As String
        Dim sBESType As String
        Dim co As System.Drawing.Color
        Dim nDx, nDy As Integer
        Dim sPath4FileName, sBaseName, sExt4Filename, sAbsPath, sAliName, sHADirectory As String

        ' The early exits below (no points, or a range made of one point) leave bError True, which
        ' the caller reads as failure.
        bError = True
        If NoElms <= 0 Then
            Exit Sub
        End If

        sPointOption = ""

        ' Delete any ALI/HA files that exist with the Chain ID in the name --- TMP_57.ali, TMP_57.har, TMP_57.cka
        sPath4FileName = ""
        sBaseName = ""
        sExt4Filename = ""
        sAbsPath = ""
        Call SplitPath(strAliFileName, sPath4FileName, sBaseName, sExt4Filename, sAbsPath)

        ' Old temporary files for this chain are removed so the compile below cannot pick up a
        ' previous run's output.
        If My.Computer.FileSystem.FileExists(strAliFileName) Then
            Kill(strAliFileName)
        End If
        sHADirectory = sPath4FileName & sBaseName & sExt4Filename & ".HAR"
        If My.Computer.FileSystem.FileExists(sHADirectory) Then
            Kill(sHADirectory)
        End If
        sHADirectory = sPath4FileName & sBaseName & sExt4Filename & ".cka"
        If My.Computer.FileSystem.FileExists(sHADirectory) Then
            Kill(sHADirectory)
        End If

        dXtan = Nothing
        xt = 0.0
        yt = 0.0
        dXL = Nothing
        dYL = Nothing
        dXL1 = Nothing
        dYL1 = Nothing
        bCircle = False
        dXC = Nothing
        dYC = Nothing

        For j = 0 To NumRng + 1
            ReDim Preserve dXC(j)
            ReDim Preserve dYC(j)

            'Set the initial values
            dXC(j) = 0.0
            dYC(j) = 0.0
        Next j

        ' Parse thru the data and process each point.
        For j = 0 To NumRng - 1

            ' Range bounds index the kept-point arrays, not grid rows.
            strt = BegRng(j)
            endx = EndRng(j)

            ' Check if this range has only one point ... if so ask the user to fix these points 
            '   and then re-execute this command.
            ' ----------------------------------------------------------------------------------------------------------------------------------
            If strt = endx Then
                sMsg = "Unrecognized Point Option Sequence" & vbCrLf & vbCrLf
                sMsg = sMsg & "Begin Range: " & Format(strt + 1, "") & " <" & sPointOpt(strt) & _
                        ", PointID: " & sPointID(strt) & ">" & vbCrLf

                sMsg = sMsg & "End Range:   " & Format(endx + 1, "") & " <" & sPointOpt(endx) & _
                        ", PointID: " & sPointID(endx) & ">" & vbTab & " " & vbCrLf & vbCrLf
                sMsg = sMsg & "Cannot have a single point define a range." & vbTab & " " & vbCrLf & vbCrLf
                sMsg = sMsg & "The Command was not executed because of errors in the point sequence.    "
                MsgBox(sMsg)
                Exit Sub
            End If

            ' Determine the best fit line type of either Tangent, Curve or unknown.
            ' ------------------------------------------------------------------------------------
            sBESType = "Error"
            For x5 = strt To endx
                If InStr(sPointOpt(x5), "/") = 0 Then
                    sBESType = sPointOpt(x5)
                    Exit For
                End If
            Next x5

            ' If the line/arc fit type was unknown (as when selecting/defining points with a chain)
            '   then look at the point options in this range for 'Tangent/Spiral' or
            '   'Tangent/Tangent'.  Create a flag to indicate if the last point in this range is 
            '   'Tangent/Spiral' or 'Tangent/Tangent' and the first point is NOT 'Tangent/*'.  This
            '   simulates adding a 'Point of Curvature' to the tangent sequence and then a bestfit
            '   arc is created.
            ' --------------------------------------------------------------------------------------
            If sBESType = "Error" Then
                If sPointOpt(strt) = TanSpr And (sPointOpt(endx) = TanSpr Or sPointOpt(endx) = TanCrv) Then
                    sBESType = TanPnt
                ElseIf InStr(sPointOpt(strt), "Spiral") <> 0 Then
                    sBESType = SprPnt
                ElseIf endx - strt + 1 = 2 Then
                    'Handle the case of two points in the string - go with the Tangent
                    sBESType = TanPnt
                End If
            End If

            ' Handle the case of Tangent elements.
            ' -----------------------------------------------------------------------------
            Select Case sBESType
                Case "Tangent Point"
                    bCircle = False
                    bOK = True

                    ' Tangent range: a degree-1 best-fit over the range's points, which is then
                    ' evaluated at X values.
                    Dim od As New BestFitObj

                    od.Degree = 1
                    For i5 = strt To endx
                        bRetVal = od.XYAdd(dX(i5), dY(i5))
                    Next i5

                    ' Determine the points along the line
                    For i5 = strt To endx - 1
                        ReDim Preserve dXL(i5)
                        ReDim Preserve dYL(i5)
                        ReDim Preserve dXL1(i5)
                        ReDim Preserve dYL1(i5)
                        dXL(i5) = dX(i5)
                        dYL(i5) = od.BestFitYVal(dX(i5))
                        dYL(i5) = Trim(Format(dYL(i5), "0.0000"))
                        dXL1(i5) = dX(i5 + 1)
                        dYL1(i5) = od.BestFitYVal(dX(i5 + 1))
                        dYL1(i5) = Trim(Format(dYL1(i5), "0.0000"))

                    Next i5

                    x1 = dXL(strt)
                    y1 = dYL(strt)
                    x2 = dXL1(endx - 1)
                    y2 = dYL1(endx - 1)

                    ' These two points define the best fit line
                    nMG = 1
                    ' The bearing between the two fitted ends, deptc, is the direction of the
                    ' fitted line.
                    Call ComputeBearingAndDistance(nMG, x1, y1, x2, y2, dep, deptc)

                    ' Adding 1.5707963267949 (π/2) gives the perpendicular direction. Intersecting
                    ' the perpendicular through the first measured point with the fitted line
                    ' projects that point onto the line; the same is done for the last point. The
                    ' chain then runs between the feet of the two end points.
                    dfinbrg = deptc + 1.5707963267949
                    Call IntersectLines(dX(strt), dY(strt), dfinbrg, x1, y1, deptc, xt, yt, nCurve)

                    x1 = xt
                    y1 = yt
                    Call IntersectLines(dX(endx), dY(endx), dfinbrg, x2, y2, deptc, xt, yt, nCurve)
                    x2 = xt
                    y2 = yt

                    ' Each end is then pushed 0.05 further out along the line. As used here, mode
                    ' 1 gives the distance from the other end, 0.05 is added, and mode 2 places
                    ' the end at the longer distance. Example: projected ends 100 apart end up
                    ' 100.1 apart, 0.05 beyond each.
                    nMG = 1
                    Call ComputeBearingAndDistance(nMG, x2, y2, x1, y1, dep, deptc)
                    dep = dep + 0.05
                    nMG = 2
                    Call ComputeBearingAndDistance(nMG, x2, y2, x1, y1, dep, deptc)
                    nMG = 1
                    Call ComputeBearingAndDistance(nMG, x1, y1, x2, y2, dep, deptc)
                    dep = dep + 0.05
                    nMG = 2
                    Call ComputeBearingAndDistance(nMG, x1, y1, x2, y2, dep, deptc)

                    ' The extended ends are stored back for the second pass, which writes and adds
                    ' exactly these coordinates.
                    dXL(strt) = x1
                    dYL(strt) = y1
                    dXL1(endx - 1) = x2
                    dYL1(endx - 1) = y2
                    od = Nothing

                Case "Curve Point"
                    bCircle = True
                    bOK = True
                    ' Arc range: every point of the range goes into the circle fit.
                    ' DetermineArc3Pts then gives the start (x1, y1), a middle point and the end
                    ' (x2, y2), which the second pass adds as curve points.
                    Dim ad As New BestFitObj
                    For i5 = strt To endx
                        bRetVal = ad.ArcAddXY(dX(i5), dY(i5))
                    Next i5

                    ad.BestFitCircle(xc, yc, rd)
                    ad.DetermineArc3Pts(x1, y1, xmid, ymid, x2, y2)
                    ad = Nothing

                ' Only a message is shown here; the second pass decides bError for this range.
                Case "Error"
                    sMsg = "Unrecognized Point Option Sequence" & vbCrLf & vbCrLf
                    sMsg = sMsg & "Begin Range: " & Format(strt + 1, "") & " <" & sPointOpt(strt) & _
                            ", PointID: " & sPointID(strt) & ">" & vbCrLf

                    sMsg = sMsg & "End Range:   " & Format(endx + 1, "") & " <" & sPointOpt(endx) & _
                            ", PointID: " & sPointID(endx) & ">" & vbTab & " "

                    If strt = endx Then
                        sMsg = sMsg & vbCrLf & vbCrLf & "Cannot have a single point define a range." & vbTab & " "
                    End If

                    MsgBox(sMsg)
            End Select

        Next j
        bError = False


        ' Write the line alignment records for the Best Fit data
        sFirstFC = ""

        ' Index 0 means no feature code. Otherwise the code is the item text up to its first
        ' space, so an item "EP Edge" gives "EP".
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sTmp = CStr(UsrctlFeatureCode1.cboFeatureCode.Items.Item(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex))
            sFirstFC = Mid(sTmp, 1, InStr(1, sTmp, " ") - 1)
        End If
        sChainFC = ""

        If UsrctlFeatureCode2.cboFeatureCode.SelectedIndex > 0 Then
            sTmp = CStr(UsrctlFeatureCode2.cboFeatureCode.Items.Item(UsrctlFeatureCode2.cboFeatureCode.SelectedIndex))
            sChainFC = Mid(sTmp, 1, InStr(1, sTmp, " ") - 1)
        End If

        ' -99999.0 is passed as the elevation of every generated point and every preview element.
        sOffset = -99999.0
        ' ----------------------------------------------------------------------------------------------------------------------------------
        sBESType = ""
        For j = 0 To NumRng - 1

            strt = BegRng(j)
            endx = EndRng(j)

            ' Determine the best fit line type of either Tangent or Curve.
            ' ------------------------------------------------------------------------------------
            sBESType = "Error"
            ' Unlike the first pass, only plain "Tangent Point" or "Curve Point" counts here. A
            ' range made only of compound options therefore falls to "Error" and stops chain
            ' creation.
            For x5 = strt To endx
                If sPointOpt(x5) = TanPnt Or sPointOpt(x5) = CrvPnt Then
                    sBESType = sPointOpt(x5)
                    Exit For
                End If
            Next x5

            Select Case sBESType

                ' Tangent range: writes a two-PI alignment. The header is AC:PR, a unit line UL:F
                ' or UL:M, and TY:PI; each PI then gets AC:OS, SI:PI, XC and YC, and the start
                ' station appears only before the first PI. Outside preview the two fitted ends
                ' are added as "P" points.
                Case TanPnt

                    ' Open the temporary ALI file.
                    ' ---------------------------------------------------------
                    nFileNum = FreeFile()
                    FileOpen(nFileNum, strAliFileName, OpenMode.Output)

                    PrintLine(nFileNum, "AC:PR")
                    If bImperial = True Then
                        PrintLine(nFileNum, "UL:F")
                    Else
                        PrintLine(nFileNum, "UL:M")
                    End If
                    PrintLine(nFileNum, "TY:PI")
                    ' Each generated point takes the current text of the point-ID control and is
                    ' appended to sPointOption, so CreateNewChain links the points in creation
                    ' order. GetNextPointNumber then supplies the next number, which is written
                    ' back into the control. In preview NCreatedPts stays 0.
                    If Len(sPointOption) <= 0 Then
                        sPointOption = UsrctlPointID1.txtPointID.Text
                    Else
                        sPointOption = sPointOption & "," & UsrctlPointID1.txtPointID.Text
                    End If

                    If bPreview = False Then
                        sPGeom = "P"
                        nAddPoint = AddPoint(UsrctlPointID1.txtPointID.Text, _
                                            sPGeom, _
                                            dXL(strt), dYL(strt), _
                                            sOffset, sFirstFC, _
                                            True, "CM:COGO GENERATED POINT - BEST FIT LINE/ARC")

                        NCreatedPts = GetNextPointNumber(theCurrentPointPrefix)
                    End If
                    UsrctlPointID1.txtNumeric.Text = Format(NCreatedPts, "")
                    UsrctlPointID1.lblNewPointID.Text = "Adding Point:"
                    UsrctlPointID1.Refresh()

                    PrintLine(nFileNum, "AC:OS")
                    PrintLine(nFileNum, "SI:PI")

                    ' Add the beginning station to the alignment file.
                    PrintLine(nFileNum, "ST:" & sBegSta)


                    PrintLine(nFileNum, "XC:" & Trim(Format(dXL(strt), "0.0000")))
                    PrintLine(nFileNum, "YC:" & Trim(Format(dYL(strt), "0.0000")))

                    If Len(sPointOption) <= 0 Then
                        sPointOption = UsrctlPointID1.txtPointID.Text
                    Else
                        sPointOption = sPointOption & "," & UsrctlPointID1.txtPointID.Text
                    End If

                    If bPreview = False Then
                        sPGeom = "P"
                        nAddPoint = AddPoint(UsrctlPointID1.txtPointID.Text, _
                                                sPGeom, _
                                                dXL1(endx - 1), dYL1(endx - 1), _
                                                sOffset, sFirstFC, _
                                                True, "CM:COGO GENERATED POINT - BEST FIT LINE/ARC")
                        NCreatedPts = GetNextPointNumber(theCurrentPointPrefix)
                    End If
                    UsrctlPointID1.txtNumeric.Text = Format(NCreatedPts, "")
                    UsrctlPointID1.lblNewPointID.Text = "Adding Point:"
                    UsrctlPointID1.Refresh()

                    UsrctlPointID1.txtNumeric.Text = Format(NCreatedPts, "")
                    UsrctlPointID1.lblNewPointID.Text = "Adding Point:"
                    UsrctlPointID1.Refresh()

                    PrintLine(nFileNum, "AC:OS")
                    PrintLine(nFileNum, "SI:PI")
                    PrintLine(nFileNum, "XC:" & Trim(Format(dXL1(endx - 1), "0.0000")))
                    PrintLine(nFileNum, "YC:" & Trim(Format(dYL1(endx - 1), "0.0000")))
                    FileClose(nFileNum)

                    sAliName = "TMP_" & UsrctlChainID1.txtChainID.Text & ".ali"
                    ' After a successful compile, ReadHA reloads the job's alignments, and the
                    ' entry whose name matches the compiled TMP_ file is given display value 255.
                    Call CompileAlignmentFiles(sAliName, bImp, bError)

                    If bError = False Then
                        ' The new alignment should be read again.
                        Call ReadHA(gsJobPath)
                        sAliName = "TMP_" & UsrctlChainID1.txtChainID.Text & ".cka"
                        For i = 1 To nNumHA
                            If UCase(gsHAName(i)) = UCase(sAliName) Then
                                gnHADisplay(i) = 255
                                Exit For
                            End If
                        Next i
                    Else
                        MsgBox("ERROR")
                    End If


                    FileClose(nFileNum)

                ' Arc range: no alignment file is written. The start, middle and end of the fitted
                ' arc become three "C" points.
                Case CrvPnt

                    If Len(sPointOption) <= 0 Then
                        sPointOption = UsrctlPointID1.txtPointID.Text
                    Else
                        sPointOption = sPointOption & "," & UsrctlPointID1.txtPointID.Text
                    End If

                    If bPreview = False Then
                        sPGeom = "C"
                        nAddPoint = AddPoint(UsrctlPointID1.txtPointID.Text, _
                                                sPGeom, _
                                                x1, y1, _
                                                sOffset, sFirstFC, _
                                                True, "CM:COGO GENERATED POINT - BEST FIT LINE/ARC")
                        NCreatedPts = GetNextPointNumber(theCurrentPointPrefix)
                    End If
                    UsrctlPointID1.txtNumeric.Text = Format(NCreatedPts, "")
                    UsrctlPointID1.lblNewPointID.Text = "Adding Point:"
                    UsrctlPointID1.Refresh()

                    If Len(sPointOption) <= 0 Then
                        sPointOption = UsrctlPointID1.txtPointID.Text
                    Else
                        sPointOption = sPointOption & "," & UsrctlPointID1.txtPointID.Text
                    End If

                    If bPreview = False Then
                        sPGeom = "C"
                        nAddPoint = AddPoint(UsrctlPointID1.txtPointID.Text, _
                                                sPGeom, _
                                                xmid, ymid, _
                                                sOffset, sFirstFC, _
                                                True, "CM:COGO GENERATED POINT - BEST FIT LINE/ARC")
                        NCreatedPts = GetNextPointNumber(theCurrentPointPrefix)
                    End If
                    UsrctlPointID1.txtNumeric.Text = Format(NCreatedPts, "")
                    UsrctlPointID1.lblNewPointID.Text = "Adding Point:"
                    UsrctlPointID1.Refresh()

                    If Len(sPointOption) <= 0 Then
                        sPointOption = UsrctlPointID1.txtPointID.Text
                    Else
                        sPointOption = sPointOption & "," & UsrctlPointID1.txtPointID.Text
                    End If

                    If bPreview = False Then
                        sPGeom = "C"
                        nAddPoint = AddPoint(UsrctlPointID1.txtPointID.Text, _
                                            sPGeom, _
                                            x2, y2, _
                                            sOffset, sFirstFC, _
                                            True, "CM:COGO GENERATED POINT - BEST FIT LINE/ARC")
                        NCreatedPts = GetNextPointNumber(theCurrentPointPrefix)
                    End If
                    UsrctlPointID1.txtNumeric.Text = Format(NCreatedPts, "")
                    UsrctlPointID1.lblNewPointID.Text = "Adding Point:"
                    UsrctlPointID1.Refresh()

                Case "Error"

                    bError = True

            End Select

        Next j	' Next RANGE of points to convert.

        ' One error message covers every failed range; nothing is drawn and no chain is created.
        If bError = True Then
            sMsg = "The Command was not executed because of errors in the point sequence.    "
            MsgBox(sMsg)
        Else

            ' The chain's tags start with the generated-chain comment, and any tags the user
            ' entered follow after "~".
            strTagValue = "CM:COGO GENERATED CHAIN - BEST FIT LINE/ARC~" & strTagValue
            ' Preview draws the fit in magenta in every open view. The drawing uses sBESType, strt
            ' and endx as the last range left them, so the last range is the one shown.
            If bPreview = True Then
                co = Color.Magenta
                nDx = 0
                nDy = 1
                For i = 1 To My.Forms.View.MaxDrawWin
                    If My.Forms.View(i) Is Nothing Then
                    Else
                        If sBESType = TanPnt Then
                            ' Display the chain on the digitizing screen
                            My.Forms.View(i).CWBPoint(dXL(strt), dYL(strt), sOffset, 1, 1.0R, co, 0, 1, _
                                    "T", "", "", 1, co, "", 1, False)
                            My.Forms.View(i).CWBPoint(dXL1(endx - 1), dYL1(endx - 1), sOffset, 1, 1.0R, co, 0, 1, _
                                    "T", "", "", 1, co, "", 1, False)

                            My.Forms.View(i).CWBLine(dXL(strt), dYL(strt), sOffset, _
                                            dXL1(endx - 1), dYL1(endx - 1), sOffset, _
                                            co, nDx, nDy, "", "", 1, False)

                        ElseIf sBESType = CrvPnt Then
                            ' Display the chain on the digitizing screen
                            My.Forms.View(i).CWBPoint(x1, y1, sOffset, 1, 1.0R, co, 0, 1, _
                                                    "T", "", "", 1, co, "", 1, False)
                            My.Forms.View(i).CWBPoint(xmid, ymid, sOffset, 1, 1.0R, co, 0, 1, _
                                                    "T", "", "", 1, co, "", 1, False)
                            My.Forms.View(i).CWBPoint(x2, y2, sOffset, 1, 1.0R, co, 0, 1, _
                                                    "T", "", "", 1, co, "", 1, False)

                            My.Forms.View(i).CWBArcChorded(xc, yc, sOffset, rd, 0, _
                                            x1, y1, sOffset, x2, y2, sOffset, _
                                            co, nDx, nDy, "", 1, False)

                        End If
                        My.Forms.View(i).CWBPaint()
                    End If

                Next i

            Else
                ' The chain is built from the chain ID, the chain feature code, the
                ' comma-separated IDs of the generated points and the tags.
                bRetVal = CreateNewChain(UsrctlChainID1.txtChainID.Text, _
                                        sChainFC, _
                                        sPointOption, _
                                        strTagValue, True)
            End If

            If bPreview = False Then
                Call ReDraw(0)
            End If
            ' Tags are emptied so the next chain does not inherit them.
            strTagValue = ""
        End If

    End Sub
    ''' <summary>
    ''' Centre and radius of the circle through A, B and C, from the crossing of the perpendicular
    ''' bisectors of AB and BC. ymb and ync are negated Y differences. The result is False, with all
    ''' outputs 0, when either chord is horizontal or vertical or the three points lie on one line.
    ''' For A(0,0), B(2,2), C(4,0): ox = -16 / -8 = 2, oy = 0, radius = 2.
    ''' </summary>
    Private Function FindRadius(ByVal ax As Double, ByVal ayy As Double, ByVal bx As Double, ByVal byy As Double, _
                                ByVal cx As Double, ByVal cy As Double, _
                                ByRef ox As Double, ByRef oy As Double, ByRef radius As Double) As Boolean
        Dim bx2, by2, cx2, cy2, xmb, xnc, ymb, ync As Double
        Dim asq, bsq As Double
        ox = 0
        oy = 0
        radius = 0

        FindRadius = False
        bx2 = (bx + ax) / 2.0
        by2 = (byy + ayy) / 2.0
        xmb = bx - ax
        ymb = -(byy - ayy)
        cx2 = (cx + bx) / 2.0
        cy2 = (cy + byy) / 2.0
        xnc = cx - bx
        ync = -(cy - byy)

        If ymb <> 0 And xmb <> 0 And ync <> 0 And xnc <> 0 And (ymb * xnc - xmb * ync) <> 0 Then
            ' ox comes from setting the two perpendicular bisectors equal, each passing through
            ' its chord's midpoint (bx2, by2) or (cx2, cy2).
            ox = (by2 * ymb * ync + cx2 * ymb * xnc - bx2 * xmb * ync - cy2 * ymb * ync) / (ymb * xnc - xmb * ync)
            ' oy then follows from the AB bisector, y = by2 + (x - bx2) * xmb / ymb; xmb / ymb is
            ' that bisector's slope because ymb is the negated Y difference.
            oy = (ox - bx2) * xmb / ymb + by2
            asq = ox - ax
            bsq = oy - ayy
            ' The radius is the distance from the centre to A; B and C lie at the same distance by
            ' construction.
            radius = Math.Sqrt(asq * asq + bsq * bsq)
            FindRadius = True
        End If

    End Function

    Public Sub UpdateChainEditorFields(ByRef nNdx As Integer)
        ' Fills the grid from the chain whose ID is in the reference-chain box, which WndProc has
        ' just filled from the picked chain.
        LoadChnPoints(Trim(UsrctlSelectChainID1.txtRefChain.Text))
    End Sub

    Private Sub ClearPoints()
        dgvChain.Rows.Clear()

    End Sub
    ''' <summary>
    ''' Loads one chain's points into the grid in chain order and gives each point an option derived
    ''' from the geometry codes, unless the snapshot already holds an option for that point ID.
    ''' </summary>
    Public Sub LoadChnPoints(ByRef sChainNumber As String)
        Dim i As Integer
        Dim pti As Integer
        Dim sFC As String
        Dim sResidual As String
        Dim sStation As String
        Dim j As Integer

        Call ClearPoints()
        pti = 0

        ' Segments are scanned for the first one tagged with the chain. Its from-point (OBSint(i,
        ' 1)) becomes the first row, and the to-point (OBSint(pti, 2)) of each segment in the run
        ' that follows with the same tag adds a row. A chain of n segments therefore gives n + 1
        ' rows.
        For i = 1 To total_obs_segments

            If OBStag(i, 1) = sChainNumber Then
                ' A point whose code is not "P" is a Curve Point. A "P" point followed by a "C"
                ' and then a "P" on the same chain, or preceded by such a pair, is
                ' "Tangent/Curve"; any other "P" is a Tangent Point. Example: codes P, C, P give
                ' Tangent/Curve, Curve Point, Tangent/Curve.
                sFC = "Tangent Point"
                If gsXYZGM(OBSint(i, 1)) <> "P" Then
                    sFC = "Curve Point"
                ElseIf gsXYZGM(OBSint(i, 2)) = "C" And gsXYZGM(OBSint(i + 1, 2)) = "P" And _
                    sChainNumber = OBStag(i + 1, 1) Then
                    sFC = "Tangent/Curve"
                ElseIf i > 2 Then
                    If gsXYZGM(OBSint(i - 1, 1)) = "C" And gsXYZGM(OBSint(i - 2, 1)) = "P" And _
                        sChainNumber = OBStag(i - 2, 1) Then
                        sFC = "Tangent/Curve"
                    End If
                End If

                sStation = " "
                sResidual = " "
                ' If the snapshot from the last Apply holds this point ID, its option, station and
                ' residual replace the derived ones; otherwise station and residual stay blank.
                For j = 0 To NoElmsAll - 1
                    If sPointIDAll(j) = gsXYZName(OBSint(i, 1)) Then
                        sFC = sPointOptionAll(j)
                        sStation = sStationAll(j)
                        sResidual = sResidualAll(j)
                        Exit For
                    End If
                Next j
                dgvChain.Rows.Add(New Object() {sFC, gsXYZName(OBSint(i, 1)), sStation, sResidual, _
                                    Str(gfXYZEasting(OBSint(i, 1))), _
                                    Str(gfXYZNorthing(OBSint(i, 1))), Str(gfXYZElevation(OBSint(i, 1)))})
                pti = i
                Do While OBStag(pti, 1) = sChainNumber And pti <= total_obs_segments
                    ' Segments with a to-point index of 0 add no row.
                    If OBSint(pti, 2) <> 0 Then
                        sFC = "Tangent Point"
                        If gsXYZGM(OBSint(pti, 2)) <> "P" Then
                            sFC = "Curve Point"
                        ElseIf gsXYZGM(OBSint(pti + 1, 2)) = "C" And _
                            gsXYZGM(OBSint(pti + 2, 2)) = "P" And _
                            sChainNumber = OBStag(pti + 2, 1) Then
                            sFC = "Tangent/Curve"
                        ElseIf pti > i Then
                            If gsXYZGM(OBSint(pti - 1, 2)) = "C" AndAlso ((pti - 1 = i AndAlso gsXYZGM(OBSint(i, 1)) = "P") OrElse _
                                    (pti - 1 > i AndAlso gsXYZGM(OBSint(pti - 2, 2)) = "P" AndAlso sChainNumber = OBStag(pti - 2, 1))) Then
                                sFC = "Tangent/Curve"
                            End If
                        End If

                        sStation = " "
                        sResidual = " "
                        For j = 0 To NoElmsAll - 1
                            If sPointIDAll(j) = gsXYZName(OBSint(pti, 2)) Then
                                sFC = sPointOptionAll(j)
                                sStation = sStationAll(j)
                                sResidual = sResidualAll(j)
                                Exit For
                            End If
                        Next j
                        dgvChain.Rows.Add(New Object() {sFC, gsXYZName(OBSint(pti, 2)), sStation, sResidual, _
                                            Str(gfXYZEasting(OBSint(pti, 2))), _
                                            Str(gfXYZNorthing(OBSint(pti, 2))), Str(gfXYZElevation(OBSint(pti, 2)))})
                    End If
                    pti = pti + 1
                Loop
                ' Only the first run of segments with this tag is loaded; the outer loop stops
                ' after it.
                dgvChain.Rows(0).Selected = True

                Exit For

            End If
        Next i

    End Sub

    ''' <summary>
    ''' Asks before appending any incoming name that is already in the grid, and blanks the names
    ''' the user declines in place, since sPntNames is passed ByRef.
    ''' </summary>
    Public Sub CheckForDuplicatePoints(ByRef sPntNames() As String, ByVal nNPnts As Integer)
        Dim i, j As Integer
        Dim retChn As Integer
        Dim lIndx As Integer
        Dim sPOOP(6) As String
        Dim dXOOP(), dYOOP(), dZOOP() As Double
        Dim sPIDOOP(), sPioarcOOP(), sBrngOOP(), sStatOOP(), sResidOOP() As String
        Dim NoElOOP As Integer
        Dim sPointID, sPointGeom As String
        Dim sOldValue As String
        Dim sTmp, sFirst, sSecond As String
        Dim nRet As Integer
        lIndx = 0
        Dim bBeenChecked As Boolean

        bBeenChecked = False
        ' The grid is copied into local arrays first; only the IDs take part in the check.
        For i = 0 To dgvChain.Rows.Count - 1
            ReDim Preserve sPOOP(lIndx)
            ReDim Preserve sPIDOOP(lIndx)
            ReDim Preserve sPioarcOOP(lIndx)
            ReDim Preserve dXOOP(lIndx)
            ReDim Preserve dYOOP(lIndx)
            ReDim Preserve dZOOP(lIndx)
            ReDim Preserve sBrngOOP(lIndx)
            ReDim Preserve sStatOOP(lIndx)
            ReDim Preserve sResidOOP(lIndx)

            sPOOP(lIndx) = Trim(dgvChain.Rows(i).Cells("PointOption").Value)
            sPIDOOP(lIndx) = Trim(dgvChain.Rows(i).Cells("PointID").Value)

            sOldValue = Trim(dgvChain.Rows(i).Cells("Easting").Value)
            dXOOP(lIndx) = Val(sOldValue)

            sOldValue = Trim(dgvChain.Rows(i).Cells("Northing").Value)
            dYOOP(lIndx) = Val(sOldValue)

            sOldValue = Trim(dgvChain.Rows(i).Cells("Elevation").Value)
            dZOOP(lIndx) = Val(sOldValue)

            sStatOOP(lIndx) = Trim(dgvChain.Rows(i).Cells("Station").Value)
            sResidOOP(lIndx) = Trim(dgvChain.Rows(i).Cells("Residual").Value)

            lIndx = lIndx + 1
        Next i

        ' Names are compared without regard to case or surrounding spaces. Answering No blanks the
        ' incoming name, after which it matches no further row. Answering Yes keeps it, and the
        ' question is asked again for any other grid row holding the same ID.
        For i = 0 To lIndx - 1
            For j = 0 To nNPnts - 1
                sFirst = EliminateSpaces(UCase(sPIDOOP(i)), "LeadTrailing")
                sSecond = EliminateSpaces(UCase(sPntNames(j)), "LeadTrailing")
                If sFirst = sSecond And sFirst.Length > 0 Then

                    sTmp = "Point " & sPntNames(j) & _
                        " is already defined on line " & Format(i + 1, "") & _
                        ".  Do you still want to append this point?    "

                    nRet = MsgBox(sTmp, MsgBoxStyle.YesNo, "Duplicate Point")
                    If nRet <> MsgBoxResult.Yes Then
                        sPntNames(j) = ""
                    End If
                End If
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Adds rows for a comma-separated list of point IDs. With "UpdateStationResidual" the grid is
    ''' emptied first and each row takes option, station and residual from the snapshot. Any other
    ''' option appends rows with the fit's default option and blank station and residual.
    ''' </summary>
    Public Sub LoadPoints(ByVal sCmdOption As String, ByVal sPointInput As String, _
                          ByVal sFitType As String)
        Dim i, j, k As Integer
        Dim sStateID, sMB, sLeg, sPGeom As String
        Dim nPntIndex As Integer
        Dim nRet As Integer

        Dim sPoint As String
        Dim sPointOption As String
        Dim sSplit() As String

        If sCmdOption = "UpdateStationResidual" Then
            Call ClearPoints()
        End If

        ' A single ID becomes a one-element array, so both cases share the loop below.
        If InStr(sPointInput, ",") > 0 Then
            sSplit = Split(sPointInput, ",")
        Else
            ReDim Preserve sSplit(0)
            sSplit(0) = sPointInput

        End If

        ' Duplicates are checked against the current grid before anything is added; a name the
        ' user declines comes back blank.
        Call CheckForDuplicatePoints(sSplit, UBound(sSplit) + 1)

        For i = 0 To UBound(sSplit)
            sSplit(i) = EliminateSpaces(sSplit(i), "LeadTrailing")
            nPntIndex = FindPointIndex(sSplit(i))
            If nPntIndex > 0 Then
                sLeg = "Tangent Point"
                ' New rows get "Tangent Point" for a Line fit and "Curve Point" for any other fit
                ' type.
                If sFitType <> "Line" Then
                    sLeg = "Curve Point"
                End If
                sStateID = " "
                sMB = " "
                If sCmdOption = "UpdateStationResidual" Then
                    ' The first snapshot entry with the same ID wins, so repeated IDs all take
                    ' that entry's values.
                    For j = 0 To NoElmsAll - 1
                        If sPointIDAll(j) = gsXYZName(nPntIndex) Then
                            sLeg = sPointOptionAll(j)
                            sStateID = sStationAll(j)
                            sMB = sResidualAll(j)
                            Exit For
                        End If
                    Next j
                End If
                ' Str puts a leading space before positive numbers; every reader trims the cell
                ' before converting it.
                dgvChain.Rows.Add(New Object() {sLeg, gsXYZName(nPntIndex), sStateID, sMB, _
                                    Str(gfXYZEasting(nPntIndex)), _
                                    Str(gfXYZNorthing(nPntIndex)), _
                                    Str(gfXYZElevation(nPntIndex))})
                dgvChain.Rows(0).Selected = True
            Else
                ' IDs not found are reported and left out; an empty piece, such as one from
                ' "101,,102", is passed over without a message.
                If sSplit(i).Length > 0 Then
                    MsgBox("Point ID '" & sSplit(i) & _
                        "' was not found - this point is excluded from the list.    ")
                End If
            End If
        Next i

    End Sub


    ''' <summary>
    ''' Entering a row, by mouse or keyboard, highlights that row's point in the views.
    ''' </summary>
    Private Sub dgvChain_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
        Handles dgvChain.RowEnter
        Dim sPointID As String

        sPointID = Trim(dgvChain.Rows(e.RowIndex).Cells("PointID").Value)
        Call HighlightPoint(sPointID)
    End Sub

    Private Sub HighlightPoint(ByVal sPointid As String)
        Dim j As Integer

        ' Every open view drops its old highlights first, so one point is highlighted at a time.
        If dgvChain.Rows.Count > 0 Then
            For j = 1 To My.Forms.View.MaxDrawWin
                If My.Forms.View(j) Is Nothing Then
                Else
                    My.Forms.View(j).CWBUnhighlightAll()
                    My.Forms.View(j).CWBHighlightByName(sPointid, 1, False)
                End If
            Next j

        End If
    End Sub

    Private Sub RemovePoint_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles RemovePoint.Click
        Dim i As Integer
        ' Only a single selected row is removed; with none or several selected nothing happens.
        If dgvChain.SelectedRows.Count = 1 Then
            dgvChain.Rows.Remove(dgvChain.SelectedRows(0))
            bChanged = True
        End If
    End Sub

    Private Sub btnEditTags_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles btnEditTags.Click
        Dim oForm As New frmEditTags
        Dim nRespone As Integer

        ' The tag editor starts from the pending tag text, and only OK writes its result back.
        oForm.TagType = "Chain"
        oForm.TagElem = Trim(UsrctlChainID1.txtChainID.Text)
        oForm.TagIndex = 0
        oForm.TagValue = strTagValue
        nRespone = oForm.ShowDialog()
        If nRespone = Windows.Forms.DialogResult.OK Then
            strTagValue = oForm.TagValue
        End If
        oForm.Dispose()

    End Sub


    ''' <summary>
    ''' Handles three messages from the drawing views that drive picking, then passes every message
    ''' on to the base class.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim sel1 As SelectedElement
        Dim dX, dY, dFX, dFY, dTol As Double
        Dim j, nIndex As Integer
        Dim i As Integer
        Dim nChnNumbr As Integer
        Dim nCount As Integer = 0

        ' Message 1027 carries a selection. In fence mode the first element's X1/Y1 and X2/Y2 are
        ' the two fence ends, and CreateMovableFence replaces sel1 with the points inside the
        ' fence, ordered along it.
        If m.Msg = 1027 Then

            ' lParam carries the sender's SelectedElement, read back with SelectedElementOf.
            sel1 = CType(SelectedElementOf(m), SelectedElement)

            If cboPntSelect.SelectedIndex = 1 Then
                ' Process Moveable Fence
                dTol = Val(txtTol.Text)
                dX = sel1.X1(0)
                dY = sel1.Y1(0)
                dFX = sel1.X2(0)
                dFY = sel1.Y2(0)

                sel1 = Nothing
                Me.Cursor = Cursors.WaitCursor
                Call CreateMovableFence(dX, dY, dFX, dFY, dTol, sel1)
            End If

            ' With point entry active, each name is added to txtPointID, separated by commas after
            ' the first; the status bar shows the single name or the running count. With chain
            ' entry active, the chain is looked up and highlighted, or the prompt is restored when
            ' it is not found.
            For i = 0 To sel1.Count - 1
                If chkEnterActive.Checked = True Then
                    nCount = nCount + 1
                    My.Forms.View.StatusBar1.Items(0).Text = "Accept/Reject:"
                    If nCount > 1 Then
                        My.Forms.View.StatusBar1.Items(1).Text = "Number of Points " & Format(nCount, "")
                    Else
                        My.Forms.View.StatusBar1.Items(1).Text = "Point " & sel1.Name(i)
                    End If

                    If nCount > 1 Then
                        txtPointID.Text = txtPointID.Text & ","
                        txtPointID.Text = txtPointID.Text & sel1.Name(i)
                    Else
                        txtPointID.Text = sel1.Name(i)
                    End If

                ElseIf UsrctlSelectChainID1.chkEnterActive.Checked = True Then
                    nIndex = FindChainIndex(sel1.ChainID(i))

                    If nIndex > 0 Then
                        ' Update the status bar
                        My.Forms.View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        My.Forms.View.StatusBar1.Items(1).Text = "Chain # " & OBStag(nIndex, 1)
                        My.Forms.View.StatusBar1.Items(2).Text = "Feature =" & OBStag(nIndex, 0)

                        For j = 1 To My.Forms.View.MaxDrawWin
                            If My.Forms.View(j) Is Nothing Then
                            Else
                                My.Forms.View(j).CWBHighlightAllChain(OBStag(nIndex, 1))
                            End If
                        Next j
                    Else
                        My.Forms.View.ClearStatusBar()
                        If chkEnterActive.Checked = True Then

                            If cboPntSelect.SelectedIndex = 0 Then
                                My.Forms.View.StatusBar1.Items(0).Text = "Select Points"
                            ElseIf cboPntSelect.SelectedIndex = 1 Then
                                My.Forms.View.StatusBar1.Items(0).Text = "Define Moveable Window"
                            End If

                        ElseIf UsrctlSelectChainID1.chkEnterActive.Checked = True Then
                            My.Forms.View.StatusBar1.Items(0).Text = "Select Chain"
                        End If
                    End If
                End If
            Next i
            Me.Cursor = Cursors.Default

        ElseIf m.Msg = 1025 Then

            ' Message 1025 with point entry active appends the collected IDs exactly as the Append
            ' button does, then clears the selection state.
            If chkEnterActive.Checked = True Then
                LoadPoints("Append", txtPointID.Text, cboTypeOfFit.SelectedItem.ToString)

                bChanged = True
                txtPointID.Text = ""

                ' Signal the View windows to exit Select mode if active 
                My.Forms.View.ClearStatusBar()
                My.Forms.View.UnhighlightAll()
                DeleteMoveableFence()
            Else
                ' Without point entry, a chain pick loads that chain's points into the grid and
                ' locks the reference-chain box.
                sel1 = CType(SelectedElementOf(m), SelectedElement)
                For i = 0 To sel1.Count - 1
                    If UsrctlSelectChainID1.chkEnterActive.Checked = True Then
                        nChnNumbr = FindChainIndex(sel1.ChainID(i))

                        If nChnNumbr > 0 Then
                            UsrctlSelectChainID1.txtRefChain.Text = sel1.ChainID(i)
                            Call UpdateChainEditorFields(nChnNumbr)
                            UsrctlSelectChainID1.txtRefChain.Enabled = False
                            My.Forms.View.ClearStatusBar()
                        End If
                    End If
                Next i
            End If

        ElseIf m.Msg = 1028 Then

            ' Message 1028 cancels the current pick: the prompt is restored, and highlights, both
            ' ID boxes and the fence are cleared.
            My.Forms.View.ClearStatusBar()
            If chkEnterActive.Checked = True Then
                If cboPntSelect.SelectedIndex = 0 Then
                    My.Forms.View.StatusBar1.Items(0).Text = "Select Points"
                ElseIf cboPntSelect.SelectedIndex = 1 Then
                    My.Forms.View.StatusBar1.Items(0).Text = "Define Moveable Window"
                End If
            ElseIf UsrctlSelectChainID1.chkEnterActive.Checked = True Then
                My.Forms.View.StatusBar1.Items(0).Text = "Select Chain"
            End If

            My.Forms.View.UnhighlightAll()
            txtPointID.Text = ""
            UsrctlSelectChainID1.txtRefChain.Text = ""
            DeleteMoveableFence()
        End If
        ' Base processing always runs, so messages handled above still reach the default window
        ' procedure.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Writes Residual.rpt in the job folder: a title, a header and one fixed-width line per
    ''' snapshot row.
    ''' </summary>
    Private Sub CreateResidualRpt(ByVal sChnName As String, _
                                            ByVal sPointOption() As String, _
                                            ByVal sPointID() As String, _
                                            ByVal sGeomCode() As String, _
                                            ByVal dX() As Double, _
                                            ByVal dY() As Double, _
                                            ByVal dZ() As Double, _
                                            ByVal sStatn() As String, _
                                            ByVal sResidual() As String, _
                                            ByVal NoElms As Integer)

        Dim nFileNum, i, j As Integer
        Dim sString, sSource, s41, s42, s43, s45 As String
        Dim sX, sRes, delfilename As String

        Dim sReportFile As String

        sReportFile = gsJobPath & "Residual.rpt"
        delfilename = Dir(sReportFile)

        ' The old report is deleted and checked again; if it is still there, the method returns
        ' without writing anything.
        If delfilename <> "" Then
            Kill(sReportFile)
            delfilename = Dir(sReportFile)
            If delfilename <> "" Then
                MsgBox("Cannot delete '" & sReportFile & "', Report cannot be created.")
                Exit Sub
            End If
        End If

        nFileNum = FreeFile()
        FileOpen(nFileNum, sReportFile, OpenMode.Output)

        sString = "Residual Report for Chain " & sChnName & vbCrLf
        PrintLine(nFileNum, sString)
        PrintLine(nFileNum, " Index     Point Option     Point ID         Station          Offset")
        PrintLine(nFileNum, " -----   ---------------   ----------   -----------------   ----------")
        For i = 0 To NoElms - 1
            s45 = sStatn(i)
            s42 = sResidual(i)
            sString = ""

            ' Each column is left-padded until it is longer than its limit: index to 6 characters,
            ' option 18, ID 13, station 20, residual 13. This right-aligns values under the
            ' header. Example: index "1" gets five spaces and "12" gets four. Longer values are
            ' not cut and push the later columns right.
            s41 = Format(i + 1, "0")
            j = Len(s41)
            Do Until j > 5
                s41 = " " & s41
                j = j + 1
            Loop

            s43 = sPointOption(i)
            j = Len(s43)
            Do Until j > 17
                s43 = " " & s43
                j = j + 1
            Loop

            sSource = sPointID(i)
            j = Len(sSource)
            Do Until j > 12
                sSource = " " & sSource
                j = j + 1
            Loop

            sX = s45
            j = Len(sX)
            Do Until j > 19
                sX = " " & sX
                j = j + 1
            Loop

            sRes = s42
            j = Len(sRes)
            Do Until j > 12
                sRes = " " & sRes
                j = j + 1
            Loop

            sString = s41 & s43 & sSource & sX & sRes
            PrintLine(nFileNum, sString)

        Next i

        FileClose(nFileNum)

    End Sub


    ''' <summary>
    ''' Builds a rectangular fence around the segment P1 to P2, draws it in every view, collects the
    ''' displayed points inside it into se and orders them along the segment.
    ''' </summary>
    Private Sub CreateMovableFence(ByVal dPT1x As Double, ByVal dPT1y As Double, _
                                    ByVal dPT2x As Double, ByVal dPT2y As Double, _
                                    ByVal dTol As Double, _
                                    ByRef se As SelectedElement)
        Dim dist, bear, ang As Double
        Dim dX(), dY() As Double
        Dim dOffset As Double = -99999.0
        Dim i, j, nIndex As Integer
        Dim nfid As Integer
        Dim sRecord As String
        Dim bHighLighted As Boolean
        Dim bPtInFence As Boolean
        Dim fileName As String
        Dim sPtsWithin As String
        Dim nCount As Integer
        Dim nPtNdx() As Integer
        Dim nSN As Integer

        My.Forms.View.StatusBar1.Items(1).Text = "Creating Moveable Fence..."

        Call ComputeBearingAndDistance(1, dPT1x, dPT1y, dPT2x, dPT2y, dist, bear)

        ' Corners are 1-based: 1 and 4 lie dTol either side of P1 on the perpendicular, 2 and 3
        ' either side of P2, and corner 5 repeats corner 1 to close the ring for
        ' PointWithinPolygon. With tolerance 10 the fence is a strip 20 wide and exactly as long
        ' as P1 to P2.
        nSN = 1
        ReDim Preserve dX(nSN)
        ReDim Preserve dY(nSN)
        ang = bear + 1.5707963267949
        Call ComputeBearingAndDistance(2, dPT1x, dPT1y, dX(nSN), dY(nSN), dTol, ang)
        nSN = 2
        ReDim Preserve dX(nSN)
        ReDim Preserve dY(nSN)
        ang = bear + 1.5707963267949
        Call ComputeBearingAndDistance(2, dPT2x, dPT2y, dX(nSN), dY(nSN), dTol, ang)
        nSN = 3
        ReDim Preserve dX(nSN)
        ReDim Preserve dY(nSN)
        ang = bear - 1.5707963267949
        Call ComputeBearingAndDistance(2, dPT2x, dPT2y, dX(nSN), dY(nSN), dTol, ang)
        nSN = 4
        ReDim Preserve dX(nSN)
        ReDim Preserve dY(nSN)
        ang = bear - 1.5707963267949
        Call ComputeBearingAndDistance(2, dPT1x, dPT1y, dX(nSN), dY(nSN), dTol, ang)
        nSN = 5
        ReDim Preserve dX(nSN)
        ReDim Preserve dY(nSN)
        dX(nSN) = dX(1)
        dY(nSN) = dY(1)

        ' Any earlier fence is removed before the new one is written to the same file.
        Call DeleteMoveableFence()

        ' Open the temporary fence file 
        fileName = gsJobPath & "MOVEABLEFenceBoundary.AGE"

        FileClose(nfid)
        nfid = FreeFile()
        FileOpen(nfid, fileName, OpenMode.Output)

        My.Forms.View.StatusBar1.Items(1).Text = "Drawing Moveable Fence..."
        ' Each record joins corner j to corner j + 1; the record for the last corner wraps back to
        ' corner 1.
        For j = 1 To nSN
            If j < nSN Then
                sRecord = "Annot, Line, " & Format(dX(j), "0.0000") & ", " & _
                            Format(dY(j), "0.0000") & ", " & Format(dOffset, "0.0000") & ", " & _
                            Format(dX(j + 1), "0.0000") & ", " & Format(dY(j + 1), "0.0000") & ", " & _
                            Format(dOffset, "0.0000")
            Else
                sRecord = "Annot, Line, " & Format(dX(j), "0.0000") & ", " & _
                            Format(dY(j), "0.0000") & ", " & Format(dOffset, "0.0000") & ", " & _
                            Format(dX(1), "0.0000") & ", " & Format(dY(1), "0.0000") & ", " & _
                            Format(dOffset, "0.0000")
            End If
            PrintLine(nfid, sRecord)
        Next j

        FileClose(nfid)

        ' Every open view annotates the fence file, so the fence is visible while points are
        ' collected.
        For j = 1 To My.Forms.View.MaxDrawWin
            If My.Forms.View(j) Is Nothing Then
            Else
                Call AnnotateGeometry(My.Forms.View(j), j, fileName, False, 0)
            End If
        Next j
        Call ReDraw(0)

        My.Forms.View.StatusBar1.Items(1).Text = "Finding Points in Moveable Fence..."

        ' Now lets see which points are within the polygon
        se.Count = 0
        sPtsWithin = ""
        nIndex = 0
        nPtNdx = Nothing
        ' A point is tested only if both coordinates are non-zero, it is displayed, and its
        ' display flags share a bit with the active window's status.
        For i = 1 To nXYZ
            If gfXYZEasting(i) <> 0 And gfXYZNorthing(i) <> 0 And gsXYZDisplay(i) > 0 Then
                If (gsXYZDisplay(i) And nDisplayStatus(nActiveWindow - 1)) <> 0 Then
                    bPtInFence = PointWithinPolygon(gfXYZEasting(i), _
                                            gfXYZNorthing(i), _
                                            dX, dY, nSN)
                    ' Points inside are added to se.Name, 0-based, and highlighted at once in
                    ' every view.
                    If bPtInFence = True Then
                        sPtsWithin = sPtsWithin & gsXYZName(i) & ","
                        nIndex = nIndex + 1

                        ReDim Preserve nPtNdx(nIndex)
                        nPtNdx(nIndex) = i

                        ReDim Preserve se.Name(nIndex - 1)
                        se.Name(nIndex - 1) = gsXYZName(i)
                        For j = 1 To My.Forms.View.MaxDrawWin
                            If My.Forms.View(j) Is Nothing Then
                            Else
                                My.Forms.View(j).CWBHighlightByName(se.Name(nIndex - 1), 1, False)
                            End If
                        Next j
                    End If
                End If
            End If
        Next i
        se.Count = nIndex
        sPtsWithin = sPtsWithin & vbCrLf & vbCrLf & "Found " & Format(nIndex, "") & " out of " & _
                    Format(nXYZ, "") & " total points."

        ' Only two or more points need ordering along the fence direction.
        If se.Count > 1 Then
            My.Forms.View.StatusBar1.Items(1).Text = "Ordering the Points in Moveable Fence..."
            Call OrderThePoints(dPT1x, dPT1y, dPT2x, dPT2y, se)
            My.Forms.View.StatusBar1.Items(1).Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Reorders the grid rows by their position along the diagonal of the points' bounding box, so
    ''' a line fit follows the points' layout rather than the order they were picked in.
    ''' </summary>
    Sub dgvChainOrder()
        Dim se As New SelectedElement

        'This section of code is for ordering the points along the chain 
        'this code is written for the points on a tangent element because we 
        'need to order them, not for the arc elements
        'Clear se and reload it
        se.Count = 0

        Dim i, nPntIndex As Integer
        Dim sStateID, sMB, sLeg, sPGeom As String
        Dim sPoint, sPointOption As String
        Dim minx As Double = 999999999.99
        Dim miny As Double = 999999999.99
        Dim maxx As Double = -999999999.99
        Dim maxy As Double = -999999999.99

        ' This for loop is used to load the points, as shown on screen, into the 
        '   Selected Element structure.  This will be used to determine if an order sequence
        '   is not in ascending order.
        ' -----------------------------------------------------------------------------------------
        For i = 0 To dgvChain.Rows.Count - 1

            ReDim Preserve se.Name(se.Count)
            ReDim Preserve se.ChainID(se.Count)
            ReDim Preserve se.X1(se.Count)
            ReDim Preserve se.Y1(se.Count)
            ReDim Preserve se.Z1(se.Count)
            ReDim Preserve se.X2(se.Count)
            ReDim Preserve se.Y2(se.Count)
            ReDim Preserve se.Z2(se.Count)

            ' The option is kept in the ChainID slot so it moves with its point when
            ' OrderThePoints reorders the names.
            se.ChainID(se.Count) = Trim(dgvChain.Rows(i).Cells("PointOption").Value)
            se.Name(se.Count) = Trim(dgvChain.Rows(i).Cells("PointID").Value)

            se.X = Val(Trim(dgvChain.Rows(i).Cells("Easting").Value))
            se.Y = Val(Trim(dgvChain.Rows(i).Cells("Northing").Value))
            se.Z = Val(Trim(dgvChain.Rows(i).Cells("Elevation").Value))

            se.X1(se.Count) = Val(Trim(dgvChain.Rows(i).Cells("Easting").Value))
            se.Y1(se.Count) = Val(Trim(dgvChain.Rows(i).Cells("Northing").Value))
            se.Z1(se.Count) = Val(Trim(dgvChain.Rows(i).Cells("Elevation").Value))

            se.X2(se.Count) = 0.0
            se.Y2(se.Count) = 0.0
            se.Z2(se.Count) = 0.0

            'Find max and min
            If se.X1(se.Count) < minx Then minx = se.X1(se.Count)
            If se.Y1(se.Count) < miny Then miny = se.Y1(se.Count)
            If se.X1(se.Count) > maxx Then maxx = se.X1(se.Count)
            If se.Y1(se.Count) > maxy Then maxy = se.Y1(se.Count)

            se.Count = se.Count + 1
        Next i

        ' The Selected Element is populated, now lets see if there are more than 2 points.
        ' -------------------------------------------------------------------------------
        If se.Count > 2 Then
            minx = minx - 100.0
            miny = miny - 100.0
            maxx = maxx + 100.0
            maxy = maxy + 100.0
            Call OrderThePoints(minx, miny, maxx, maxy, se)
            ' The grid is rebuilt in sorted order with fresh coordinates from the job and blank
            ' station and residual.
            Call ClearPoints()

            For i = 0 To se.Count - 1

                sPoint = EliminateSpaces(se.Name(i), "LeadTrailing")
                sPointOption = EliminateSpaces(se.ChainID(i), "LeadTrailing")

                nPntIndex = FindPointIndex(sPoint)
                If nPntIndex > 0 Then
                    sStateID = " "
                    sMB = " "

                    dgvChain.Rows.Add(New Object() {sPointOption, gsXYZName(nPntIndex), sStateID, sMB, _
                                        Str(gfXYZEasting(nPntIndex)), _
                                        Str(gfXYZNorthing(nPntIndex)), _
                                        Str(gfXYZElevation(nPntIndex))})
                    dgvChain.Rows(0).Selected = True
                Else
                    MsgBox("Point ID '" & se.Name(i) & _
                        "' was not found - this point is excluded from the list.    ")
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Sorts se by station along a temporary alignment from P1 to P2 and rewrites se.Name and
    ''' se.ChainID in that order.
    ''' </summary>
    Private Sub OrderThePoints(ByVal dPT1x As Double, ByVal dPT1y As Double, _
                                    ByVal dPT2x As Double, ByVal dPT2y As Double, _
                                    ByRef se As SelectedElement)
        Dim sFileName As String
        Dim nfid As Integer
        Dim bError, bDirection As Boolean
        Dim sRecord As String
        Dim dDist(), dNPntX, dNPntY As Double
        Dim nPNE(), nTmp() As Integer
        Dim nPntIndex As Integer
        Dim i, j As Integer
        Dim sToken, sStation, sOffset As String
        Dim sPoint() As String
        Dim sChainID() As String

        ' Set the alignment to be the line created from the two end points of the moveable fence.
        ' -------------------------------------------------------------------------------------------------------

        sFileName = gsJobPath & "_TmpAli_.ali"
        ' A two-PI alignment in feet, starting at station 1+00.00, is written from P1 to P2.
        nfid = FreeFile()

        FileOpen(nfid, sFileName, OpenMode.Output)

        PrintLine(nfid, "AC:PR")
        PrintLine(nfid, "UL:F")
        PrintLine(nfid, "TY:PI")
        PrintLine(nfid, "AC:OS")
        PrintLine(nfid, "SI:PI")
        PrintLine(nfid, "ST:1+00.00")

        sRecord = "XC:" & Trim(Format(dPT1x, "0.0000"))
        PrintLine(nfid, sRecord)

        sRecord = "YC:" & Trim(Format(dPT1y, "0.0000"))
        PrintLine(nfid, sRecord)

        PrintLine(nfid, "AC:OS")
        PrintLine(nfid, "SI:PI")
        sRecord = "XC:" & Trim(Format(dPT2x, "0.0000"))
        PrintLine(nfid, sRecord)

        sRecord = "YC:" & Trim(Format(dPT2y, "0.0000"))
        PrintLine(nfid, sRecord)

        FileClose(nfid)

        ' Now compile the ALI file.
        sFileName = "_TmpAli_.ali"
        Call CompileAlignmentFiles(sFileName, False, bError)

        dDist = Nothing
        nTmp = Nothing
        ' If the compile fails, se is left in its original order.
        If bError = False Then
            '   Now the alignment is set up lets compute the station of each point
            '   along the line that the user digitized.
            ' -----------------------------------------------------------------------------------------------------
            For i = 0 To se.Count - 1
                nPntIndex = FindPointIndex(se.Name(i))
                If nPntIndex > 0 Then
                    dNPntX = gfXYZEasting(nPntIndex)
                    dNPntY = gfXYZNorthing(nPntIndex)

                    sStation = ""
                    sOffset = ""
                    Call ComputeStationOffsetFromXY(dNPntX, dNPntY, sFileName, _
                                                sStation, sOffset)

                    ReDim Preserve nTmp(i)
                    ReDim Preserve dDist(i)
                    nTmp(i) = i

                    ' Station text becomes a number by dropping the "+": "1+25.50" becomes
                    ' "125.50", that is 125.5, so sorting on it orders points by distance along
                    ' the line.
                    If InStr(sStation, "+") > 0 Then
                        sToken = ""
                        For j = 1 To Len(sStation)
                            sOffset = Mid(sStation, j, 1)
                            If sOffset <> "+" Then sToken = sToken & sOffset
                        Next j
                        dDist(i) = Val(sToken)
                    Else
                        dDist(i) = Val(sStation)
                    End If
                End If
            Next i
            ' Distances are sorted ascending, carrying the original indexes; Name and ChainID are
            ' then rebuilt in that order.
            Call BubbleSort(dDist, nTmp, se.Count)

            sPoint = Nothing
            sChainID = Nothing
            For i = 0 To se.Count - 1
                ReDim Preserve sPoint(i)
                ReDim Preserve sChainID(i)
                sPoint(i) = se.Name(nTmp(i))
                ' ChainID is reordered only when se has one.
                If Not se.ChainID Is Nothing Then
                    sChainID(i) = se.ChainID(nTmp(i))
                End If
            Next i
            se.Name = sPoint
            se.ChainID = sChainID
        End If

        ' Delete the temporary ALI files
        sFileName = gsJobPath & "_TmpAli_.ali"
        If My.Computer.FileSystem.FileExists(sFileName) Then
            Kill(sFileName)
        End If
        sFileName = gsJobPath & "_TmpAli_.HAR"
        If My.Computer.FileSystem.FileExists(sFileName) Then
            Kill(sFileName)
        End If
        sFileName = gsJobPath & "_TmpAli_.cka"
        If My.Computer.FileSystem.FileExists(sFileName) Then
            Kill(sFileName)
        End If


    End Sub
    ''' <summary>
    ''' Sorts dValue ascending and applies the same swaps to nIndex. Although nIndex is passed
    ''' ByVal, it is an array reference, so the caller sees the swaps. Example: values 3, 1, 2 with
    ''' indexes 0, 1, 2 end as 1, 2, 3 with indexes 1, 2, 0.
    ''' </summary>
    Private Sub BubbleSort(ByRef dValue() As Double, ByVal nIndex() As Integer, _
                            ByVal Npts As Integer)
        Dim i, j As Integer
        Dim hold As Double
        Dim nhold As Integer
        For i = 0 To Npts - 2
            For j = 0 To Npts - i - 2
                If dValue(j) > dValue(j + 1) Then
                    hold = dValue(j)
                    dValue(j) = dValue(j + 1)
                    dValue(j + 1) = hold
                    nhold = nIndex(j)
                    nIndex(j) = nIndex(j + 1)
                    nIndex(j + 1) = nhold
                End If
            Next
        Next i
    End Sub

    Private Sub DeleteMoveableFence()
        Dim sFileName As String

        sFileName = gsJobPath & "MOVEABLEFenceBoundary.AGE"
        ' The views are redrawn only when a fence file existed, so calling this with no fence
        ' costs nothing.
        If My.Computer.FileSystem.FileExists(sFileName) Then
            Kill(sFileName)
            Call ReDraw(0)
        End If
    End Sub

    Private Sub dgvChain_CellBeginEdit( _
                    ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) _
                    Handles dgvChain.CellBeginEdit
        Dim strColName As String
        strColName = dgvChain.Columns(e.ColumnIndex).Name
        ' Only PointOption edits are tracked; other columns can be edited without setting
        ' bChanged.
        If strColName = "PointOption" Then
            sOrigValue = dgvChain.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        End If

    End Sub

    Private Sub dgvChain_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvChain.CellEndEdit
        Dim strColName, sValue As String
        strColName = dgvChain.Columns(e.ColumnIndex).Name
        If strColName = "PointOption" Then
            sValue = dgvChain.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            ' bChanged is set only when the chosen option actually differs; reopening a cell and
            ' keeping its value changes nothing.
            If sValue <> sOrigValue Then
                bChanged = True
            End If
        End If

    End Sub

    Private Sub chkResidualRpt_CheckedChanged( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles chkResidualRpt.CheckedChanged
        Dim nRet As Integer
        ' Ticking the box shows the existing report at once; unticking does nothing. Load, reset
        ' and recall delete the report, so before the first Apply there is nothing to show.
        If chkResidualRpt.Checked Then
            editfile = gsJobPath & "Residual.rpt"
            If Dir(editfile) = "" Then
            Else
                Dim oForm As New frmDisplayReport
                oForm.Text = "Best Fit Line/Arc Residual Report"
                nRet = oForm.ShowDialog()
            End If
        End If
    End Sub

End Class
