' Lets the user create a COGO point at a given station and offset along a compiled alignment,
' either typed in or picked from the map through custom window messages. Load snapshots the
' initial control values so Reset can restore them. Apply parses station and offset, writes a
' temporary geometry file, asks ptatStationOffset for coordinates, then stores the point with
' AddPoint and its pending tag text. strTagValue is the tag text shared by Edit Tags, Apply and
' Reset. On close, the form notifies the calling form and turns off the view's digitize and select
' modes.
Imports System.Runtime.InteropServices

Public Class PtStaOff
    ''' <summary>
    ''' Pending tag text for the next point. Edit Tags fills it, Apply prepends its own tag and then
    ''' clears it, and Reset clears it.
    ''' </summary>
    Dim strTagValue As String

    ''' <summary>
    ''' Values captured in Load and written back by btnReset_Click.
    ''' </summary>
    Dim lGMCodeNdx As Integer
    Dim lFCNdx As Integer
    Dim lAliNdx As Integer
    Dim lElvNdx As Integer
    Dim sElev As String
    Dim sOff As String
    Dim sSta As String

    ''' <summary>
    ''' Sent back to myCaller as the last SendMessage argument when this form closes.
    ''' </summary>
    Dim nTbNdx As Integer
    Dim frmMyCaller As System.Windows.Forms.Form


    Public Property myCaller() As System.Windows.Forms.Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            frmMyCaller = value
        End Set
    End Property
    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal value As Integer)
            nTbNdx = value
        End Set
    End Property
    ''' <summary>
    ''' Notifies the caller only if one was assigned and has not been disposed, since its Handle is
    ''' needed for SendMessage. Then it ends the view's interactive modes so map clicks no longer
    ''' reach this form.
    ''' </summary>
    Private Sub PtStaOff_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Cursor.Current = Cursors.Default
        If Not frmMyCaller Is Nothing Then
            If Not frmMyCaller.IsDisposed Then
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub


    Private Sub PtStaOff_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'user control set up

        If UsrctlAlignSta1.cboAlignment.Items.Count = 0 Then
            MsgBox("At least one alignment must be compiled and displayed.")
            Me.Close()
        Else
            lGMCodeNdx = UsrctlGMCode1.cboGMCode.SelectedIndex
            lFCNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
            lAliNdx = UsrctlAlignSta1.cboAlignment.SelectedIndex

            sSta = UsrctlAlignSta1.txtStation.Text
            sElev = txtElevation.Text
            sOff = txtOffset.Text

            strTagValue = ""
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts back the selections and text captured in Load, and also drops any tag text edited since
    ''' then.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMCodeNdx
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCNdx
        UsrctlAlignSta1.cboAlignment.SelectedIndex = lAliNdx
        UsrctlAlignSta1.txtStation.Text = sSta
        txtElevation.Text = sElev
        txtOffset.Text = sOff
        UsrctlAlignSta1.cboAlignment.Focus()
        strTagValue = ""
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Dim lPtNum As Integer
        Dim pX As Double
        Dim pY As Double
        Dim pZ As Double
        Dim lPtIndex As Integer
        Dim sPrefix As String = ""
        Dim lRetVal As Integer

        ' If the ID is already used, OK keeps it so AddPoint overwrites the point. Cancel replaces
        ' the numeric part with the next free number for the same prefix.
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, lPtIndex, pX, pY, pZ) Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                Call GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, lPtNum)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, lPtNum)
            End If
        End If

        Dim dStation As Double
        Dim dOffset As Double
        Dim c As String
        Dim sChar As String
        Dim i As Integer


        dStation = 0
        If Len(UsrctlAlignSta1.txtStation.Text) > 0 Then
            ' Stations may be typed in plus notation. Removing every "+" turns "12+34.56" into
            ' "1234.56", which Val reads as 1234.56. Val stops at the first character it cannot
            ' read, so text it cannot parse gives 0.
            If InStr(UsrctlAlignSta1.txtStation.Text, "+") > 0 Then 'plus sign present
                c = ""
                For i = 1 To Len(UsrctlAlignSta1.txtStation.Text)
                    sChar = Mid(UsrctlAlignSta1.txtStation.Text, i, 1)
                    If sChar <> "+" Then
                        c = c & sChar
                    End If
                Next i
                dStation = Val(c)
            Else
                dStation = Val(UsrctlAlignSta1.txtStation.Text)
            End If
        Else
            ' An empty station aborts before any file is written, so there is nothing to clean up.
            MsgBox("Please specify the station.")
            Exit Sub
        End If

        dOffset = 0
        ' An empty offset means 0, which puts the point on the alignment itself. txtOffset_Leave
        ' has already cleared any text that was not numeric.
        If Len(txtOffset.Text) > 0 Then
            dOffset = Val(txtOffset.Text)
        End If

        Dim sGMCode As String = ""
        Dim sFC As String
        ' An index of 0 or -1 leaves sGMCode empty. Otherwise the first word of the item is used,
        ' so "CL Centerline" gives "CL".
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sFC = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sGMCode = Split(sFC, " ")(0)
        End If

        Dim lStnOff As Short = 1
        Dim sHorizFileName As String
        Dim sGeomFileName As String
        Dim lLenFil As Short
        Dim lLenHorizFil As Short
        Dim lLenMsg As Short
        Dim sMessage As String

        'write output function
        sGeomFileName = gsJob & ".~gm"
        ' The file name and its length are passed as a pair to ptatStationOffset.
        lLenFil = Len(sGeomFileName)

        Dim sTRAFileName As String

        'create the length conversion file that the 98 version calls
        sTRAFileName = "Output"
        ' Builds the temporary geometry file for the chosen alignment that ptatStationOffset
        ' reads. It is deleted at the end of this handler on both success and failure.
        lRetVal = WriteHAGeoFile(sGeomFileName, CStr(UsrctlAlignSta1.cboAlignment.SelectedItem), sTRAFileName, 1)
        Me.Cursor = Cursors.WaitCursor

        sHorizFileName = gsJobPath & UsrctlAlignSta1.cboAlignment.SelectedItem
        lLenHorizFil = Len(sHorizFileName)

        ' The message string is passed together with its length and shown to the user if the call
        ' fails.
        sMessage = "Calling ptatStationOffset               42"
        lLenMsg = Len(sMessage)

        lRetVal = ptatStationOffset(pX, pY, pZ, lStnOff, dStation, dOffset, lLenFil, sGeomFileName, lLenHorizFil, sHorizFileName, lLenMsg, sMessage)

        ' A non-negative return is treated as success. The code then uses pX and pY as the
        ' computed position.
        If lRetVal >= 0 Then
            'check to see if the user put anything in for elevation, if not assume -99999
            If txtElevation.Text.Length <= 0 Then
                ' A blank elevation is stored as -99999. Any value typed in is used in place of
                ' the Z from the calculation.
                pZ = -99999
            Else
                pZ = Val(txtElevation.Text)
            End If

            ' Rounds each coordinate to four decimals through text, so 123.456789 becomes
            ' 123.4568.
            pX = CDbl(Format(pX, "0.0000"))
            pY = CDbl(Format(pY, "0.0000"))
            pZ = CDbl(Format(pZ, "0.0000"))

            ' The fixed generator tag comes first and is joined to any user tags with "~". With no
            ' user tags the value ends in a bare "~".
            strTagValue = "CM:COGO GENERATED POINT - POINT AT STATION AND OFFSET FROM ALIGNMENT" & "~" & strTagValue

            lRetVal = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, pX, pY, pZ, sGMCode, True, strTagValue)

            ' Moves the ID box on to the next number for the current prefix so repeated Apply
            ' clicks make new points.
            lPtNum = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format(lPtNum, "")
            strTagValue = ""
        Else
            MsgBox(sMessage)
        End If

        ' Dir returns an empty string when the file is absent, which guards Kill against a missing
        ' file.
        If Dir(sGeomFileName, vbNormal) <> "" Then
            Kill(sGeomFileName)
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Edits tags for the ID currently typed in. The result is kept only when the dialog returns
    ''' OK.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click

        Dim frmEditTags As New frmEditTags
        frmEditTags.TagType = "Point"
        frmEditTags.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        frmEditTags.TagIndex = 0
        frmEditTags.TagValue = strTagValue

        Select Case frmEditTags.ShowDialog
            Case Windows.Forms.DialogResult.OK
                strTagValue = frmEditTags.TagValue
        End Select
        frmEditTags.Dispose()

    End Sub

    ''' <summary>
    ''' Handles custom messages whose selection data is read with SelectedElementOf. Every message,
    ''' handled or not, is then passed to the base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)

        Select Case m.Msg

            ' In enter mode, each selected chain that FindHAIndex reports above 0 prompts
            ' Accept/Reject with its ID. With several elements, the last one decides what the
            ' status bar shows.
            Case 1027

                Dim s As SelectedElement
                s = SelectedElementOf(m)

                Dim i As Integer
                Dim lHAIndex As Integer

                For i = 0 To s.Count - 1
                    If UsrctlAlignSta1.chkEnterActive.Checked Then
                        lHAIndex = FindHAIndex(s.ChainID(i))
                        If lHAIndex > 0 Then
                            View.StatusBar1.Items(0).Text = "Accept/Reject:"
                            View.StatusBar1.Items(1).Text = s.ChainID(i)
                        Else
                            View.StatusBar1.Items(0).Text = "Select Alignment"
                            View.StatusBar1.Items(1).Text = ""
                        End If
                    End If
                Next
            ' In digitize mode, projects each picked X1/Y1 onto the selected alignment. A return
            ' of 0 means success, and sTmpMsg then holds the station text, which is trimmed into
            ' the station box.
            Case 1026

                Dim s As SelectedElement
                s = SelectedElementOf(m)

                Dim i As Integer
                Dim xStation As Double
                Dim yStation As Double
                Dim sAlignmentFileName As String
                Dim lAlignmentFileNameLength As Integer
                Dim sMsg As String
                Dim lMsgLen As Integer
                Dim lStation As Double                              ' station calculated from FindStationAtXY()
                Dim lOffset As Double

                For i = 0 To s.Count - 1
                    If UsrctlAlignSta1.chkDigitizeActive.Checked Then
                        sAlignmentFileName = gsJobPath + UsrctlAlignSta1.cboAlignment.SelectedItem
                        lAlignmentFileNameLength = Len(sAlignmentFileName)
                        ' Fixed-length strings act as buffers whose lengths are passed along with
                        ' them. sTmpMsg carries either the station text or the error text.
                        sMsg = "                    "
                        lMsgLen = Len(sMsg)
                        Dim sTmpMsg As String
                        Dim lTmpMsgLen As Integer
                        sTmpMsg = "calling FindStationAtXY                 42"
                        lTmpMsgLen = Len(sTmpMsg)
                        xStation = s.X1(i)
                        yStation = s.Y1(i)
                        If FindStationAtXY(xStation, yStation, lAlignmentFileNameLength, sAlignmentFileName, lStation, lOffset, lTmpMsgLen, sTmpMsg) = 0 Then
                            UsrctlAlignSta1.txtStation.Text = EliminateSpaces(sTmpMsg, "LeadTrailing")
                            ' The offset is rounded to four decimals before being shown, the same
                            ' rounding Apply uses for coordinates.
                            txtOffset.Text = CDbl(Format(lOffset, "0.0000"))
                        Else
                            UsrctlAlignSta1.txtStation.Text = ""
                            MsgBox(sTmpMsg)
                        End If
                    End If
                Next
            ' In enter mode, selects the combo item whose text matches the chain ID, ignoring
            ' case. Exit For leaves only the inner loop, after the first match.
            Case 1025

                Dim ss As SelectedElement
                ss = SelectedElementOf(m)

                Dim ii As Integer
                Dim iAl As Integer


                For ii = 0 To ss.Count - 1
                    If UsrctlAlignSta1.chkEnterActive.Checked Then
                        For iAl = 0 To (UsrctlAlignSta1.cboAlignment.Items.Count - 1)
                            If UCase(ss.ChainID(ii)) = UCase(UsrctlAlignSta1.cboAlignment.Items(iAl).ToString) Then
                                UsrctlAlignSta1.cboAlignment.SelectedIndex = iAl
                                View.StatusBar1.Items(0).Text = "Select Alignment"
                                View.StatusBar1.Items(1).Text = ""
                                Exit For
                            End If
                        Next
                    End If
                Next
            ' Resets the status bar and highlights, and shows the alignment prompt again while
            ' enter mode is on.
            Case 1028

                View.ClearStatusBar()
                If UsrctlAlignSta1.chkEnterActive.Checked Then
                    View.StatusBar1.Items(0).Text = "Select Alignment"
                    View.StatusBar1.Items(1).Text = ""
                End If

                View.UnhighlightAll()

        End Select

        MyBase.WndProc(m)

    End Sub

    ''' <summary>
    ''' Blank is allowed here because Apply then stores the -99999 elevation. Text that is not
    ''' numeric is cleared and focus is sent back.
    ''' </summary>
    Private Sub txtElevation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.Leave

        If Len(txtElevation.Text) <= 0 Then
            Exit Sub
        Else
            If Not IsNumeric(txtElevation.Text) Then
                MsgBox("Please enter a numeric value")
                txtElevation.Text = ""
                txtElevation.Focus()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Same check as for elevation. A blank offset becomes 0 in Apply.
    ''' </summary>
    Private Sub txtOffset_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOffset.Leave

        If Len(txtOffset.Text) <= 0 Then
            Exit Sub
        Else
            If Not IsNumeric(txtOffset.Text) Then
                MsgBox("Please enter a numeric value")
                txtOffset.Text = ""
                txtOffset.Focus()
            End If
        End If

    End Sub
End Class
