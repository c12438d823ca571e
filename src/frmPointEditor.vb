' Lets the user pick one point, by typing its number or selecting it in the drawing windows, and
' edit its northing, easting, elevation, feature code, GM code and class tag in the shared global
' point arrays. Selections arrive from View as window messages in WndProc, and both WndProc and
' txtPointNumber_Leave hand a found point to UpdateFields, which fills the controls and records
' nprevIndex and nOrigClassTag. btnApply_Click validates the fields, records an undo entry, writes
' the values back through UpdatePointAttributes and gsXYZPD, then redraws. bChanged tracks unsaved
' edits, and every path that switches points or closes the form offers to save them first.
Option Strict Off
Option Explicit On
Friend Class frmPointEditor
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Trimmed point number last loaded; txtPointNumber_Leave compares the field against it to
	''' detect a switch to another point, and puts it back to save or keep the old point.
	''' </summary>
	Dim prevtxtPointNumber As String
	''' <summary>
	''' Array index of the point on display, set by UpdateFields; the Leave handlers compare typed
	''' coordinates with the stored values at this index.
	''' </summary>
	Dim nprevIndex As Integer
    ''' <summary>
    ''' While True the combo change handlers return without marking the point as changed.
    ''' </summary>
    Dim IsInitializing As Boolean

    ''' <summary>
    ''' Unsaved-edit flag, set by field and combo changes, tag edits and digitized coordinates;
    ''' cleared after a successful apply and whenever a point is loaded.
    ''' </summary>
    Private bChanged As Boolean
    ''' <summary>
    ''' Point number given before the form loads; when non-empty, Load locks the number field and
    ''' opens that point directly. Cleared on close.
    ''' </summary>
    Private strPointID As String

    ''' <summary>
    ''' Passed back to the caller as the last argument of message 1044 when the form closes.
    ''' </summary>
    Private nTbNdx As Integer

    ''' <summary>
    ''' Class tag combo index captured when a point loads; -99 until then, so it matches no combo
    ''' index.
    ''' </summary>
    Private nOrigClassTag As Integer

    ''' <summary>
    ''' Form notified when this editor closes; may be Nothing.
    ''' </summary>
    Private frmMyCaller As System.Windows.Forms.Form


    Public Property myCaller() As System.Windows.Forms.Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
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
    ''' Only read in Load, so it must be set before the form is shown.
    ''' </summary>
    Public Property PointID() As String
        Get
            PointID = strPointID
        End Get
        Set(ByVal Value As String)
            strPointID = Value
        End Set
    End Property
	
	''' <summary>
	''' The undo entry is recorded before any array is changed, so it holds the point's state before
	''' this apply.
	''' </summary>
	Private Sub btnApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnApply.Click
		
		Dim dNorthing, dEasting, dElevation As Double
        Dim nNdx, nClipNdx, lenPD As Integer
        Dim strPointNumber, strFeature, strGM, szTemp As String
        Dim myEFBPPrams As EFBPParameters

        ' Northing and easting must be numeric while elevation may be blank; the first bad field
        ' gets focus and nothing is saved.
        If Not IsNumeric(txtNorthing.Text) Then
            MsgBox("Please enter a valid Northing coordinate.")
            txtNorthing.Focus()
            Exit Sub
        ElseIf Not IsNumeric(txtEasting.Text) Then
            MsgBox("Please enter a valid Easting coordinate.")
            txtEasting.Focus()
            Exit Sub
        ElseIf txtElevation.Text.Length > 0 And Not IsNumeric(txtElevation.Text) Then
            MsgBox("Please enter a valid Elevation.")
            txtElevation.Focus()
            Exit Sub
        End If

        ' A blank elevation is stored as -99999, which UpdateFields shows as a blank field again.
        If txtElevation.Text.Length = 0 Then txtElevation.Text = CDbl(-99999)

        szTemp = Trim(txtPointNumber.Text)
        ' FindPointIndex returns a positive index when the point exists; only then is an undo
        ' entry added.
        nNdx = FindPointIndex(szTemp)
        If nNdx > 0 Then
            szTemp = "EditPoint"
            AddCommandToUndo(szTemp, nNdx)
        End If

        strPointNumber = Trim(txtPointNumber.Text)
        ' Index 0 is the "NONE" entry inserted in Load; other items hold the feature code before
        ' the first space, so "AB Road" gives "AB".
        If cmbFeature.SelectedIndex = 0 Then
            strFeature = "NONE"
        Else
            strFeature = Mid(cmbFeature.SelectedItem, 1, InStr(1, cmbFeature.SelectedItem, " ") - 1)
        End If

        ' The profile's decimal places choose four or three decimals. Format returns a string that
        ' Option Strict Off turns back into a Double, so the value is rounded, e.g. 1234.56789
        ' becomes 1234.568 with three places.
        myEFBPPrams = getEFBPProfile(theProcessorSettings.EFBPProfileName)
        If myEFBPPrams.NumDecimalPlaces = 4 Then
            dNorthing = Format(Val(txtNorthing.Text), "########0.0000")
            dEasting = Format(Val(txtEasting.Text), "########0.0000")
            dElevation = Format(Val(txtElevation.Text), "######.0000")
        Else
            dNorthing = Format(Val(txtNorthing.Text), "########0.000")
            dEasting = Format(Val(txtEasting.Text), "########0.000")
            dElevation = Format(Val(txtElevation.Text), "######.000")
        End If

        ' The class tag lives inside gsXYZPD as "CL:" plus a character. An existing tag has its
        ' character overwritten in place; a non-empty PD not starting with "~" gets "CL:x~"
        ' prepended, e.g. "CM:OLD" with "G" becomes "CL:G~CM:OLD"; otherwise "CL:x" is prepended
        ' with no separator.
        If nOrigClassTag <> cmbClassTag.SelectedIndex Then
            'Class tag has changed so lets update it
            nClipNdx = InStr(gsXYZPD(nNdx), "CL:")
            lenPD = Len(gsXYZPD(nNdx))
            szTemp = cmbClassTag.SelectedItem.ToString
            ' An empty or "BLANK" selection is stored as a single space.
            If szTemp.Length <= 0 Or UCase(szTemp) = "BLANK" Then szTemp = " "
            If nClipNdx > 0 Then
                'Already exists so update it
                Mid(gsXYZPD(nNdx), nClipNdx + 3, 1) = szTemp
            ElseIf lenPD > 0 And Mid(gsXYZPD(nNdx), 1, 1) <> "~" Then
                gsXYZPD(nNdx) = "CL:" & szTemp & "~" & gsXYZPD(nNdx)    ' not initialized yet
            Else
                gsXYZPD(nNdx) = "CL:" & szTemp & gsXYZPD(nNdx)        ' already initialized
            End If
            bChanged = True
            ' Recording the new index keeps a repeated Apply from rewriting the tag.
            nOrigClassTag = cmbClassTag.SelectedIndex
        End If

        ' GM code is the first character of the selected item; UpdateFields maps "C" to index 1.
        strGM = Mid(cmbGMCode.SelectedItem, 1, 1)
		' On failure bChanged stays set, so btnClose_Click keeps the form open; the undo entry and
		' any class tag change already made remain.
		If UpdatePointAttributes(strPointNumber, strFeature, dNorthing, dEasting, dElevation, strGM) = False Then
            MsgBox("Unable to find point:  " & strPointNumber)
            Exit Sub
        End If
		' Every successful apply appends another "~CM:COGO EDITED POINT" item to the point's PD
		' text.
		gsXYZPD(nNdx) = gsXYZPD(nNdx) & "~" & "CM:COGO EDITED POINT"

        'Changes have been saved so set bChanged = false
        bChanged = False
        ' Redraws the views and flags the point file as needing to be saved.
        ReDraw(0)
        gbSaveXYZFile = True

    End Sub
	
	Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        ' To Close Edit Form We Must Make Sure That The User Does Not Have
        ' Unsaved Changes So Ask Before Closing

        If bChanged And Not Trim(txtPointNumber.Text) = "" Then
            ' 6 and 2 are the MsgBoxResult values for Yes and Cancel; No falls through and closes
            ' without saving.
            Select Case MsgBox("Changes were made to the point would you like to save?", MsgBoxStyle.YesNoCancel)
                Case 6
                    btnApply_Click(btnApply, New System.EventArgs())
                    ' bChanged still set means the apply was rejected, so the form stays open for
                    ' correction.
                    If bChanged Then Exit Sub
                Case 2
                    Exit Sub
            End Select
        End If

        ' Cleared before Close so FormClosed does not ask a second time.
        bChanged = False
        Close()
    End Sub
	
	Private Sub cmbFeature_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFeature.SelectedIndexChanged
        ' Something Changed So Set bChanged
        If IsInitializing Then Exit Sub
        ' Changes count only once a point number is present.
        If Len(txtPointNumber.Text) > 0 Then bChanged = True
    End Sub
	
	Private Sub cmbGMCode_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbGMCode.SelectedIndexChanged
        ' Something Changed So Set bChanged
        If IsInitializing Then Exit Sub
        If Len(txtPointNumber.Text) > 0 Then bChanged = True
    End Sub

    ''' <summary>
    ''' Opens the tag dialog on the point's index and name; on OK the point's whole PD text is
    ''' replaced with the dialog's TagValue after recording an "EditPointTags" undo entry.
    ''' </summary>
    Private Sub cmdEditTags_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditTags.Click
        Dim dlgEditTags As frmEditTags
        Dim nNdx, nRetVal As Integer
        Dim szTemp As String

        'Edit Tags For Selected Point
        szTemp = Trim(txtPointNumber.Text)
        nNdx = FindPointIndex(szTemp)
        If nNdx > 0 Then
            dlgEditTags = New frmEditTags
            dlgEditTags.TagType = "Point"
            dlgEditTags.TagIndex = nNdx
            dlgEditTags.TagElem = gsXYZName(nNdx)
            dlgEditTags.TagValue = ""

            nRetVal = dlgEditTags.ShowDialog
            If nRetVal = System.Windows.Forms.DialogResult.OK Then
                szTemp = "EditPointTags"
                AddCommandToUndo(szTemp, nNdx)
                'Update Point PD with Users Changes
                gsXYZPD(nNdx) = dlgEditTags.TagValue
                gbSaveXYZFile = True
                bChanged = True

            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            dlgEditTags.Dispose()
        Else
            MsgBox("Unable to find Point to Edit")
        End If
    End Sub
	
	''' <summary>
	''' The feature combo is loaded and "NONE" inserted at index 0, which btnApply_Click and
	''' UpdateFields treat as no feature.
	''' </summary>
	Private Sub frmPointEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        nOrigClassTag = -99
        LoadFeatureCombo(Me, cmbFeature, 1)
        cmbFeature.Items.Insert(0, "NONE")

        If Len(strPointID) > 0 Then
            bChanged = False
            txtPointNumber.Enabled = False
            txtPointNumber.Text = strPointID
            ' Runs the Leave handler directly; prevtxtPointNumber is still empty, so the handler
            ' sees a new point number and loads it.
            txtPointNumber_Leave(txtPointNumber, New System.EventArgs())
        Else
            ' With no point given, the edit fields stay disabled and View waits for the user to
            ' select a single point.
            View.ClearStatusBar()
            View.StatusBar1.Items(0).Text = "Select Point to Edit"
            btnApply.Enabled = False
            txtNorthing.Enabled = False
            txtEasting.Enabled = False
            txtElevation.Enabled = False
            cmbFeature.Enabled = False
            cmbGMCode.Enabled = False

            View.ActivateSelect(1, 1, Me, False)
        End If

        ' Class tag controls are shown only when bViewClassTag is set.
        If bViewClassTag Then
            lblClassTag.Visible = True
            cmbClassTag.Visible = True
        Else
            lblClassTag.Visible = False
            cmbClassTag.Visible = False
        End If

        ' Reset last, since loading a point may have raised the flag.
        bChanged = False
    End Sub

    ''' <summary>
    ''' The form is already closing, so only Yes or No is offered; bChanged is cleared first so no
    ''' later prompt repeats.
    ''' </summary>
    Private Sub frmPointEditor_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim nResp As Integer

        If bChanged And Not Trim(txtPointNumber.Text) = "" Then
            bChanged = False
            nResp = MsgBox("Changes were made to the point would you like to save?", MsgBoxStyle.YesNo)
            If nResp = MsgBoxResult.Yes Then btnApply_Click(btnApply, New System.EventArgs())
        End If

        ' notify the caller that the edit form closed
        If Not frmMyCaller Is Nothing Then
            ' Tells a caller that still exists that the editor closed, passing nTbNdx.
            If Not frmMyCaller.IsDisposed Then SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
        End If

        ' NOTE: form is hidden - disable to prevent re-selection
        prevtxtPointNumber = 0
        gnCurXYZIndex = 0       ' Initialize cur index
        strPointID = ""     ' disable any point id that was passed to edit form

        ' Turns off digitizing, selection and status text that this form started in View.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub
	
	Private Sub txtNorthing_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNorthing.Enter
		
		' Digitizing is active only while a coordinate box has focus; the Leave handlers turn it
		' off.
		View.ActivateDigitize(Me)
	End Sub
	
	Private Sub txtNorthing_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNorthing.Leave
		
		' An invalid entry is reported and focus returned, but the change check still runs; Val
		' reads only the leading number, so text with none counts as 0.
		If Not IsNumeric(txtNorthing.Text) Then
            MsgBox("Please enter a valid Northing coordinate.")
            txtNorthing.Focus()
        End If

		View.DeactivateDigitize()

        ' set 'changed' flag if value different from current value
        If Val(txtNorthing.Text) <> gfXYZNorthing(nprevIndex) Then bChanged = True
    End Sub

    Private Sub txtEasting_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEasting.Enter

        View.ActivateDigitize(Me)
    End Sub

    Private Sub txtEasting_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEasting.Leave

        If Not IsNumeric(txtEasting.Text) Then
            MsgBox("Please enter a valid Easting coordinate.")
            txtEasting.Focus()
        End If

        View.DeactivateDigitize()

        ' set 'changed' flag if value different from current value
        If Val(txtEasting.Text) <> gfXYZEasting(nprevIndex) Then bChanged = True
    End Sub

    Private Sub txtElevation_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtElevation.Leave

        ' A blank elevation is accepted and always counts as a change, even when the stored value
        ' is -99999.
        If txtElevation.Text.Length > 0 And Not IsNumeric(txtElevation.Text) Then
            MsgBox("Please enter a valid Elevation.")
            txtElevation.Focus()
        End If

        View.DeactivateDigitize()

        ' set 'changed' flag if value different from current value
        If Val(txtElevation.Text) <> gfXYZElevation(nprevIndex) Or txtElevation.Text.Length = 0 Then bChanged = True
    End Sub

    ''' <summary>
    ''' Entering and focusing the field both turn on single-point selection in View.
    ''' </summary>
    Private Sub txtPointNumber_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPointNumber.Enter

        View.ActivateSelect(1, 1, Me, False)  ' only allow 1 pnt to be selected at a time
        View.StatusBar1.Items(0).Text = "Select Point to Edit"
    End Sub

    Private Sub txtPointNumber_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPointNumber.GotFocus
        View.ActivateSelect(1, 1, Me, False)  ' only allow 1 point to be selected at a time

        View.StatusBar1.Items(0).Text = "Select Point to Edit"
    End Sub

    ''' <summary>
    ''' Point names are compared case-sensitively with gsXYZName, so typed letters are uppercased.
    ''' </summary>
    Private Sub txtPointNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPointNumber.KeyPress
        ' Capitalize Every Letter Typed In The Point Number Field
        If Char.IsLetter(e.KeyChar) Then e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub
	
	''' <summary>
	''' Acts only when the trimmed number differs from the point last loaded.
	''' </summary>
	Private Sub txtPointNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPointNumber.Leave
        Dim i, nVwNdx As Integer
        Dim bFoundPoint As Boolean
        Dim nResp, nTmax As Short
        Dim szTemp As String

        If prevtxtPointNumber <> Trim(txtPointNumber.Text) Then
            'changes to the point will not be saved so lets ask them if they want to save the changes
            If bChanged Then
                nResp = MsgBox("Changes were made to the point would you like to save?", MsgBoxStyle.YesNoCancel)
                If nResp = MsgBoxResult.Yes Then
                    szTemp = txtPointNumber.Text
                    txtPointNumber.Text = prevtxtPointNumber
                    btnApply_Click(btnApply, New System.EventArgs())
                    txtPointNumber.Text = szTemp
                ElseIf nResp = MsgBoxResult.Cancel Then
                    txtPointNumber.Text = prevtxtPointNumber
                    Exit Sub
                End If
            End If
            bChanged = False

            bFoundPoint = False
            ' Searches names 1 to nXYZ, or to projXYZ when numprojover or numasciiover is
            ' non-zero; UpdateFields loads the first match without prompting because bChanged was
            ' just cleared.
            nTmax = nXYZ : If numprojover <> 0 Or numasciiover <> 0 Then nTmax = projXYZ
            i = 1
            Do Until i > nTmax
                If Trim(txtPointNumber.Text) = gsXYZName(i) Then
                    UpdateFields(i)
                    bFoundPoint = True
                    Exit Do
                End If
                i = i + 1
            Loop
            ' An unknown number clears and disables the edit fields and resets both combos to
            ' index 0.
            If Not bFoundPoint Then
                'Clear Edit Form And Disable Controls
                cmdEditTags.Enabled = False
                btnApply.Enabled = False
                txtNorthing.Enabled = False
                txtEasting.Enabled = False
                txtElevation.Enabled = False
                cmbFeature.Enabled = False
                cmbGMCode.Enabled = False
                txtNorthing.Text = ""
                txtEasting.Text = ""
                txtElevation.Text = ""
                cmbFeature.SelectedIndex = 0
                cmbGMCode.SelectedIndex = 0
            Else
                ' if display still turned off and only one image then redisplay feature
                ' or if display still turned off in multiple images mode (cycle thru windows and display in highlight layer)
                If gsXYZDisplay(i) = 0 Then
                    If gDisplayViewMode = 0 Then
                        gsXYZDisplay(i) = 255  ' Set Display Flag To On
                        For nVwNdx = 1 To View.MaxDrawWin
                            If Not View.Item(nVwNdx) Is Nothing Then
                                Call DisplayXYZ(View.Item(nVwNdx), nVwNdx, i, gsXYZName(i), False, 0)
                                View.Item(nVwNdx).CWBPaint()
                            End If
                        Next
                    Else
                        gsXYZDisplay(i) = nDisplayStatus(nActiveWindow - 1) And nDisplayStatus(nActiveWindow + 3)
                        If Not View.Item(nActiveWindow) Is Nothing Then
                            Call DisplayXYZ(View.Item(nActiveWindow), nActiveWindow, i, gsXYZName(i), False, 0)
                            View.Item(nActiveWindow).CWBPaint()
                        End If
                    End If
                End If
                ' highlight point for each open window
                For nVwNdx = 1 To View.MaxDrawWin
                    If Not View.Item(nVwNdx) Is Nothing Then
                        If nVwNdx = nActiveWindow Then
                            View.Item(nVwNdx).CWBHighlightByName(gsXYZName(i), 1, True)
                        Else
                            View.Item(nVwNdx).CWBHighlightByName(gsXYZName(i), 1, False)
                        End If
                    End If
                Next
            End If
            ' set no current point
            gnCurXYZIndex = 0
            View.ClearStatusBar()
            View.StatusBar1.Items(0).Text = "Select Point to Edit"
            bChanged = False
        End If
        ' Updated on every Leave, and selection in View is switched off until the field is entered
        ' again.
        prevtxtPointNumber = Trim(txtPointNumber.Text)

        View.DeactivateSelect()
    End Sub
	
	''' <summary>
	''' Called from txtPointNumber_Leave and from WndProc message 1025. On Yes the pending edits are
	''' applied while the fields still show the old point; Cancel leaves the old point on display.
	''' </summary>
	Public Sub UpdateFields(ByRef nNdx As Integer)
        ' Changes Edit Form To Reflect Point Chosen By User
        Dim nResp As Short
        Dim i, nNdx2 As Short
        Dim szTempFT, szTempCT As String

        If bChanged Then
            ' prompt and save if changes were made
            nResp = MsgBox("Changes were made to the point would you like to save?", MsgBoxStyle.YesNoCancel)
            If nResp = MsgBoxResult.Yes Then
                btnApply_Click(btnApply, New System.EventArgs())
            ElseIf nResp = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If
        bChanged = False

        'Enable Controls
        cmdEditTags.Enabled = True
        btnApply.Enabled = True
        txtNorthing.Enabled = True
        txtEasting.Enabled = True
        txtElevation.Enabled = True
        cmbFeature.Enabled = True
        cmbGMCode.Enabled = True
        prevtxtPointNumber = gsXYZName(nNdx)
        txtPointNumber.Text = gsXYZName(nNdx)
        ' Invariant culture keeps the decimal point independent of the user's regional settings; a
        ' stored -99999 elevation is shown blank.
        txtNorthing.Text = gfXYZNorthing(nNdx).ToString(System.Globalization.CultureInfo.InvariantCulture)
        txtEasting.Text = gfXYZEasting(nNdx).ToString(System.Globalization.CultureInfo.InvariantCulture)
        txtElevation.Text = gfXYZElevation(nNdx).ToString(System.Globalization.CultureInfo.InvariantCulture)
        If CDbl(txtElevation.Text) = CSng(-99999) Then txtElevation.Text = ""
        If gsXYZGM(nNdx) = "C" Then
            cmbGMCode.SelectedIndex = 1
        Else
            cmbGMCode.SelectedIndex = 0
        End If
        ' Selects the item whose code before the first space equals the point's feature; no match
        ' leaves "NONE".
        cmbFeature.SelectedIndex = 0
        If gsXYZFE(nNdx) <> "" And gsXYZFE(nNdx) <> "NONE" Then
            For i = 1 To cmbFeature.Items.Count - 1
                If gsXYZFE(nNdx) = Mid(cmbFeature.Items(i), 1, InStr(1, cmbFeature.Items(i), " ") - 1) Then
                    cmbFeature.SelectedIndex = i
                    Exit For
                End If
            Next i
        End If
        nprevIndex = nNdx

        ' set default
        cmbClassTag.SelectedIndex = 3
        ' look for tag
        If InStr(gsXYZPD(nNdx), "CL:F") > 0 Then
            cmbClassTag.SelectedIndex = 0
        End If
        If InStr(gsXYZPD(nNdx), "CL:G") > 0 Then
            cmbClassTag.SelectedIndex = 1
        End If
        If InStr(gsXYZPD(nNdx), "CL:U") > 0 Then
            cmbClassTag.SelectedIndex = 2
        End If
        ' With no tag, the selected feature item's text through the first space plus one more
        ' character is looked up in the ini file sSDMSFileName under "FeatureCodeClass"; F, G or U
        ' pick indexes 0 to 2.
        If cmbClassTag.SelectedIndex = 3 Then
            ' no tag for point so if point has feature code, check ini file for default classification
            nNdx2 = InStr(1, cmbFeature.SelectedItem, " ")
            szTempFT = Mid(cmbFeature.SelectedItem, 1, nNdx2 + 1)
            szTempCT = CWBUtil.GetIniString((sSDMSFileName), szTempFT, "FeatureCodeClass")
            If szTempCT = "F" Then
                cmbClassTag.SelectedIndex = 0
            ElseIf szTempCT = "G" Then
                cmbClassTag.SelectedIndex = 1
            ElseIf szTempCT = "U" Then
                cmbClassTag.SelectedIndex = 2
            Else
                cmbClassTag.SelectedIndex = 3
            End If
        End If

        ' Captured on every load, so btnApply_Click compares against the tag shown for this point.
        nOrigClassTag = cmbClassTag.SelectedIndex

        bChanged = False
    End Sub
	
	''' <summary>
	''' Handles View's selection messages, then always passes the message to the base form.
	''' </summary>
	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim selset As SelectedElement
        Dim i, j, nNdx As Integer

        ' Message 1027 previews a selection: a known point's number and feature go to the status
        ' bar, it is unhighlighted in every window and becomes gnCurXYZIndex; an unknown name
        ' resets the status text.
        If m.Msg = 1027 Then
            'Process 1st Point (Only 1 Point Can Be Selected At One Time)
            selset = SelectedElementOf(m)

            For i = 0 To selset.Count - 1
                nNdx = FindPointIndex(selset.Name(i))
                If nNdx > 0 Then
                    View.StatusBar1.Items(0).Text = "Accept to Edit"
                    View.StatusBar1.Items(1).Text = "Point # " & gsXYZName(nNdx)
                    View.StatusBar1.Items(2).Text = "Feature =" & gsXYZFE(nNdx)
                    For j = 1 To View.MaxDrawWin  ' Unhighlight All Windows
                        If Not View.Item(j) Is Nothing Then
                            View.Item(j).CWBHighlightByName(gsXYZName(nNdx), 1, False)
                        End If
                    Next j

                    gnCurXYZIndex = nNdx  ' set currently selected point
                Else
                    View.ClearStatusBar()
                    View.StatusBar1.Items(0).Text = "Select Point to Edit"
                End If
            Next

        ElseIf m.Msg = 1025 Then
            'Change Edit Pad To Reflect Selected Point
            selset = SelectedElementOf(m)
            For i = 0 To selset.Count - 1
                nNdx = FindPointIndex(selset.Name(i))
                If nNdx > 0 Then UpdateFields(nNdx)
            Next
        ElseIf m.Msg = 1026 Then
            ' Message 1026 sets northing from Y1 and easting from X1 of each entry to four
            ' decimals and marks the point changed; the last entry wins.
            selset = SelectedElementOf(m)
            For i = 0 To selset.Count - 1
                txtNorthing.Text = Val(selset.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                txtEasting.Text = Val(selset.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                bChanged = True
            Next
        ElseIf m.Msg = 1028 Then
            ' Message 1028 resets the status bar and removes all highlighting.
            View.ClearStatusBar()
            View.StatusBar1.Items(0).Text = "Select Point to Edit"
            View.UnhighlightAll()
        End If

        MyBase.WndProc(m)
	End Sub
End Class
