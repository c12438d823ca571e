Public Class PtInsectTwoAlis

    ''' <summary>
    ''' Holds the tags from Edit Tags until Apply stores them or Reset clears them.
    ''' </summary>
    Private strTagValue As String

    Private lGMCodeNdx As Integer
    Private lFCNdx As Integer
    Private bEnter As Boolean
    Private sRefPt As String
    Private sNorth As String
    Private sEast As String





    'Keeps the reference to the calling form'
    Private frmMyCaller As Form
    Public Property myCaller() As Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property

    'Retained for sending a message to the calling form when the user closes this form'
    Private nTbNdx As Integer
    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

    Private Sub PtInsectTwoAlis_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        '**********************************************
        'Enable the tool bar button on the calling form'
        '**********************************************
        Windows.Forms.Cursor.Current = Cursors.Default
        'Send the message to the calling form'
        If Not (frmMyCaller Is Nothing) Then
            If Not frmMyCaller.IsDisposed Then
                ' The caller is notified only while it still exists. nTbNdx tells it which toolbar
                ' entry to handle.
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If

        'Turn off the digitizing 
        View.DeactivateDigitize()

        'Turn off the selecting
        View.DeactivateSelect()

        'Clear the status bar'
        View.ClearStatusBar()

    End Sub

    Private Sub PtInsectTwoAlis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Select the first alignment in the first group box'
        If (UsrctlSelectAlign1.cboAlignment.Items.Count > 1) Then
            UsrctlSelectAlign1.cboAlignment.SelectedIndex = 0
        Else
            MsgBox("At Least two alignments must be compiled and displayed.")
            Me.Close()
            Cursor.Current = Cursors.Default
            View.SetLastCommand("tbrPtIntersectionTwoAligns")
            View.tbrTool.Refresh()
            CType(frmCogoPoints.Toolbar.Items("tbrPtIntersectionTwoAligns"), ToolStripButton).Checked = False
            Exit Sub
        End If
        UsrctlSelectAlign2.cboAlignment.SelectedIndex = 1

        'FEATURE CODE, DEFAULT GEOMETRY CODE, AND ENTER/DIGITIZE/SELECT POINT NATIVE XY, DEFAULT and LAST REFERENCE POINT SAVED.'


        lGMCodeNdx = UsrctlGMCode1.cboGMCode.SelectedIndex
        ' These values are a snapshot that btnReset_Click restores.
        lFCNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        bEnter = UsrctlRefPointXY1.rdoEnterPoint.Checked
        sRefPt = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sNorth = UsrctlRefPointXY1.txtNorthing.Text
        sEast = UsrctlRefPointXY1.txtEasting.Text

        strTagValue = ""

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click

        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMCodeNdx
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCNdx
        UsrctlRefPointXY1.rdoEnterPoint.Checked = bEnter
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sRefPt
        UsrctlRefPointXY1.txtNorthing.Text = sNorth
        UsrctlRefPointXY1.txtEasting.Text = sEast

        'Set focus back to control #1'
        UsrctlSelectAlign1.cboAlignment.Focus()

        'Reinitialize TagValue'

        strTagValue = ""

    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click

        'Get the Point Identifier and the Feature Code'
        'Validate the Point and the Feature Code'
        'Get the Geometry Code and validate it'
        'Get the Point ID from the Reference Point identifier'
        'If the Reference Point ID exists, get its Northing and Easting. '
        'If the Reference Point ID does not exist, give an error and cancel. '
        'If no Reference Point ID is given, check for X and Y. '
        'If X and Y are given, initialize z as zero. '
        'If they are not given, error --> immediate cancel. '


        Dim lPoint As Integer, dNorth As Double, dEast As Double, dElev As Double, bIsValid As Boolean
        Dim lPointNum As Integer
        Dim dXRef As Double, dYRef As Double, dZRef As Double
        Dim dOff1 As Double, dOff2 As Double
        Dim iType1 As Integer, iType2 As Integer, iElemNum1 As Integer, iElemNum2 As Integer
        Dim lLength1 As Short, lLength2 As Short, lNumErrs As Integer
        Dim sFileName As String, sSpot As String, sRetMsg As String
        Dim sFeature As String
        Dim nDupCount As Integer
        Dim lPointGroupNdx As Integer

        ' Check for Duplicate Point Id. Don't select it if it already exists. 
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, lPoint, dEast, dNorth, dElev) Then
            ' This check runs before any other validation, so on Cancel the point number is
            ' changed even if Apply then stops early. OK keeps the existing ID.
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK" & _
                     " to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) _
                   = MsgBoxResult.Cancel Then
                Dim sPrefix As String = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, nDupCount)
                UsrctlPointID1.txtNumeric.Text = CStr(FindNextAlphaNumber("Points", sPrefix, nDupCount))
            End If
        End If

        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            bIsValid = False
            ' The reference point's coordinates come back as X (easting) and Y (northing), in that
            ' order.
            If Not FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bIsValid, lPoint, dXRef, dYRef, dZRef) Then
                MsgBox("The Reference Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Reference Point have not been set.")
                Exit Sub
            End If

            ' Val reads only a leading number and returns 0 for text that does not start with one,
            ' for example "12abc" gives 12. Easting maps to X and Northing to Y.
            dXRef = Val(UsrctlRefPointXY1.txtEasting.Text)
            dYRef = Val(UsrctlRefPointXY1.txtNorthing.Text)
            dZRef = 0
        End If


        'If validation succeeds, determine if the two alignments are the same. 
        If (UsrctlSelectAlign1.cboAlignment.SelectedIndex = UsrctlSelectAlign2.cboAlignment.SelectedIndex) Then
            MsgBox("The two Alignments cannot be the same")
            Exit Sub
        End If

        ' dOff2 is never assigned, so it stays at its default of 0.
        dOff1 = 0
        iElemNum1 = 1 : iElemNum2 = 2
        lPointNum = 44
        iType1 = 12 : iType2 = 12


        'The feature code'
        sFeature = ""
        ' Index 0 gives no feature code. The code is the text before the first space, for example
        ' "EP Edge" gives "EP". Each item must contain a space.
        If (UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0) Then
            sSpot = CStr(UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex))
            sFeature = Mid(sSpot, 1, InStr(1, sSpot, " ") - 1)
        End If


        'Call ptatintersect'

        'Write the CIF command'
        ' Write CIF geometry to temporary file.
        sFileName = gsJob & ".~gm"
        ' lLength2 goes to ptatintersect together with sFileName.
        lLength2 = Len(sFileName)

        Dim sWriteFileType As String
        ' First alignment.
        sWriteFileType = "Output"
        ' The order matters: "Output" starts the temporary file with the first alignment, and
        ' "Append" then adds the second to it. The last arguments 1 and 2 match iElemNum1 and
        ' iElemNum2.
        lNumErrs = WriteHAGeoFile(sFileName, CStr(UsrctlSelectAlign1.cboAlignment.SelectedItem), _
            sWriteFileType, 1)
        ' Second alignment.
        sWriteFileType = "Append"
        lNumErrs = lNumErrs + WriteHAGeoFile(sFileName, CStr(UsrctlSelectAlign2.cboAlignment.SelectedItem), _
            sWriteFileType, 2)
        If lNumErrs <> 0 Then
            MsgBox("The alignment geometry could not be written.")
            If Dir(sFileName) <> "" Then Kill(sFileName)
            Exit Sub
        End If

        ' The wait cursor is restored at the end on both the success and the failure path.
        Me.Cursor = Cursors.WaitCursor
        sRetMsg = "Calling ptatintersect                   42"
        ' lLength1 is taken after sRetMsg is set, so the length passed always matches the text
        ' passed in; change both together.
        lLength1 = Len(sRetMsg)
        ' dEast, dNorth and dElev are passed ByRef and are read afterwards as the intersection
        ' point; the values FindPoint left in them are replaced here.
        lNumErrs = ptatintersect(dEast, dNorth, dElev, dXRef, dYRef, dZRef, iType1, iElemNum1, _
                        dOff1, iType2, iElemNum2, dOff2, lPointNum, 0, lLength2, sFileName, _
                        lLength1, sRetMsg)

        ' A negative return means failure, and sRetMsg then holds the message to show.
        If lNumErrs >= 0 Then

            ' Elevation defaults to -99999 if no Elevation in Text Box . 
            If txtElevation.Text.Length <= 0 Then
                dElev = -99999
            Else
                ' The elevation is rounded to four decimals, for example 12.345678 becomes
                ' 12.3457.
                dElev = CDbl(Format(Val(txtElevation.Text), "0.0000"))
            End If

            'Format Output of Coords as 4 Digit Decimal
            dEast = CDbl(Format(dEast, "0.0000"))
            dNorth = CDbl(Format(dNorth, "0.0000"))

            'Add point information to tags'
            strTagValue = ("CM:COGO GENERATED POINT - POINT AT INTERSECTION OF TWO ALIGNMENTS" _
                & "~" & strTagValue)

            lPoint = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, _
                    dEast, dNorth, dElev, sFeature, True, strTagValue)

            ' The tags are cleared after the point is added so they do not carry over to the next
            ' point.
            lPointGroupNdx = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format(lPointGroupNdx)
            strTagValue = ""
        Else
            MsgBox(sRetMsg)
        End If

        ' The temporary file is removed whether or not the call succeeded. Dir returns "" when the
        ' file is missing.
        If Dir(sFileName) <> "" Then

            Kill(sFileName)

        End If
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnEditTags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditTags.Click

        'Create a frmEditTags form object
        Dim EditTagsForm As New frmEditTags
        EditTagsForm.TagType = "Point"
        EditTagsForm.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        EditTagsForm.TagIndex = 0
        EditTagsForm.TagValue = strTagValue

        'Show the EditTagForm as a modal dialog. When the user clicks the Apply or Close'
        'button on the EditTagForm, it will be hidden and the ShowDialog will return a 1 if it was closed by the apply button'
        ' or 0 if the close button was clicked.'

        Dim rValue As Integer
        rValue = EditTagsForm.ShowDialog()

        'If the apply button was clicked, then extract the information from the EditTagsForm'
        If rValue = 1 Then

            'Retrieve the values of the Tag'
            strTagValue = EditTagsForm.TagValue

        End If
        EditTagsForm.Dispose()

    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Dim Item As Integer
        Dim Index As SelectedElement
        Dim theTObj As Integer

        Select Case m.Msg

            Case 1027
                ' The lParam carries a SelectedElement, which holds the names and
                ' coordinates of the selected items.
                Index = SelectedElementOf(m)
                ' Shared highlight operation, must test that calling routine is active window.

                For Item = 0 To Index.Count - 1
                    If UsrctlRefPointXY1.chkEnterActive.Checked Then
                        ' Get the point group index of the selected point.
                        theTObj = FindPointIndex(Index.Name(Item))

                        ' Dereference the Point information from the point group. 
                        If theTObj > 0 Then
                            ' If a point was selected, display the point name and its feature code.
                            View.StatusBar1.Items(0).Text = "Accept/Reject:"
                            View.StatusBar1.Items(1).Text = "Point # " & CStr(gsXYZName(theTObj))
                            View.StatusBar1.Items(2).Text = "Feature =" & CStr(gsXYZFE(theTObj))
                        Else
                            View.StatusBar1.Items(0).Text = "Select Point"
                            View.StatusBar1.Items(1).Text = ""
                            View.StatusBar1.Items(2).Text = ""
                        End If
                    End If
                Next

            Case 1025

                Index = SelectedElementOf(m)

                For Item = 0 To Index.Count - 1
                    If UsrctlRefPointXY1.chkEnterActive.Checked Then
                        theTObj = FindPointIndex(Index.Name(Item))
                        ' Each item overwrites the text box, so the last selected name wins.
                        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = Index.Name(Item)
                    End If
                Next

            Case 1026

                Index = SelectedElementOf(m)
                For Item = 0 To (Index.Count - 1)
                    If UsrctlRefPointXY1.chkDigitizeActive.Checked Then
                        ' Use digitized point to set northing and easting textboxes in controlref point xy. 
                        UsrctlRefPointXY1.txtNorthing.Text = Val(Index.Y1(Item)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        UsrctlRefPointXY1.txtEasting.Text = Val(Index.X1(Item)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)

                    End If
                Next

            Case 1028
                View.ClearStatusBar()

                If UsrctlRefPointXY1.chkEnterActive.Checked Then View.StatusBar1.Items(0).Text = "Select Point"
                View.UnhighlightAll()


        End Select


        ' Every message, handled or not, still goes to the base form.
        MyBase.WndProc(m)
        Exit Sub

    End Sub

    Private Sub txtElevation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.Leave
        '****************************
        'Verify that a number was entered in the txtElevation control'
        '****************************
        If Len(txtElevation.Text) <= 0 Then
            Exit Sub
        End If
        ' An empty box is allowed, and Apply then uses -99999 as the elevation.
        If Not (IsNumeric(txtElevation.Text)) Then

            MsgBox("Please enter a numeric value")
            txtElevation.Text = ""
            txtElevation.Focus()
            Exit Sub

        End If
    End Sub

End Class
