' Computes a new point at a distance and offset along an existing chain from a reference point,
' and stores it as a point with tag text. The reference point comes either from a point ID or from
' typed or digitized Northing/Easting. Load takes a snapshot of the control values, and Reset puts
' them back. Apply checks the inputs, writes a scratch file named after gsJob, calls
' SDMSGeom.ptalongchain, adds the resulting point and deletes the scratch file. WndProc fills the
' inputs from map selection and digitize messages, and closing the form notifies the calling form
' and turns off digitize and select in View.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.Control
Imports System.Math

Public Class PtAlongChain
    ''' <summary>
    ''' Tag text waiting for the next Apply. It is set by the Edit Tags dialog, and Load, Reset and
    ''' a successful Apply clear it.
    ''' </summary>
    Private strTagValue As String

    ''' <summary>
    ''' Load records this field and the ones below it so that Reset can restore the form to its
    ''' opening state.
    ''' </summary>
    Private lGMCodeNdx As Integer
    Private lFCNdx As Integer
    Private bEnter As Boolean

    Private sChain As String
    Private sDist As String
    Private sOffset As String
    Private sRefPt As String
    Private sNorth As String
    Private sEast As String

    ''' <summary>
    ''' Sent to the calling form as the last message argument when this form closes.
    ''' </summary>
    Private nTbNdx As Integer
    Private frmMyCaller As System.Windows.Forms.Form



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
    ''' The cursor is reset here in case a long operation left it changed.
    ''' </summary>
    Private Sub PtAlongChain_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If Not frmMyCaller Is Nothing Then
            ' A disposed form's Handle cannot be read, so the message is sent only while the
            ' caller is still alive.
            If Not frmMyCaller.IsDisposed Then
                SendMessage(frmMyCaller.Handle, &H414, 0, nTbNdx)
            End If
        End If
        ' Turns off the map interaction modes this form may have turned on, whichever way it was
        ' closed.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    Private Sub PtAlongChain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lGMCodeNdx = UsrctlGMCode1.cboGMCode.SelectedIndex
        lFCNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex

        bEnter = UsrctlRefPointXY1.rdoEnterPoint.Checked

        sChain = UsrctlSelectChainID1.txtRefChain.Text
        sDist = txtDistance.Text
        sOffset = txtOffset.Text
        sRefPt = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sNorth = UsrctlRefPointXY1.txtNorthing.Text
        sEast = UsrctlRefPointXY1.txtEasting.Text
        strTagValue = ""
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Focus goes back to the chain box so the user can start again, and any pending tags are
    ''' dropped.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMCodeNdx
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCNdx

        UsrctlRefPointXY1.rdoEnterPoint.Checked = bEnter

        UsrctlSelectChainID1.txtRefChain.Text = sChain
        txtDistance.Text = sDist
        txtOffset.Text = sOffset
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sRefPt
        UsrctlRefPointXY1.txtNorthing.Text = sNorth
        UsrctlRefPointXY1.txtEasting.Text = sEast
        UsrctlSelectChainID1.txtRefChain.Focus()
        strTagValue = ""
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim bEnter As Boolean
        Dim dX1 As Double
        Dim dY1 As Double
        Dim dX As Double
        Dim dY As Double
        Dim dZ As Double
        Dim dZ1 As Double
        Dim iRetVal As Integer
        Dim iPCNdx As Integer
        Dim iChainNdx As Integer
        Dim dOff As Double
        Dim dDist As Double
        Dim iPrefLen As Integer
        Dim iNewPtCurPCNo As Integer
        Dim lOptions As Integer
        Dim dOffsetAngle As Double
        Dim iType As Integer
        Dim iElemNum As Integer
        Dim iPntNum As Integer
        Dim iLenFil As Short
        Dim sFileName As String
        Dim sFeatureCode As String
        Dim sRetMsg As String
        Dim iLenMsg As Short
        Dim sTemp As String
        Dim sPrefix As String
        Dim iNumber As Integer

        If Len(UsrctlSelectChainID1.txtRefChain.Text) <= 0 Then
            MsgBox("Please Select or Enter the Reference Chain.")
            Exit Sub
        End If
        iChainNdx = FindChainIndex(UsrctlSelectChainID1.txtRefChain.Text)
        If iChainNdx < 0 Then
            MsgBox("The Reference Chain ID does not exist.")
            Exit Sub
        End If
        ' A point ID that already exists is kept when the user picks OK, so the point is
        ' overwritten. Cancel writes the next free number for that prefix into the numeric box.
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, iPCNdx, dX, dY, dZ) Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                ' Find next unique point id of same type
                sPrefix = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, iNumber)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, iNumber)
            End If
        End If
        ' When the reference is given by ID, its stored coordinates are looked up. Otherwise the
        ' typed Easting becomes X, the Northing becomes Y and the elevation is zero.
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            bEnter = False
            If Not FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bEnter, iPCNdx, dX1, dY1, dZ1) Then
                MsgBox("The Reference Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Reference Point have not been set.")
                Exit Sub
            End If
            ' Val reads the leading number and ignores any trailing text, so "12.5ft" gives 12.5,
            ' and text with no leading number gives 0.
            dX1 = Val(UsrctlRefPointXY1.txtEasting.Text)
            dY1 = Val(UsrctlRefPointXY1.txtNorthing.Text)
            dZ1 = 0.0#
        End If
        ' An empty offset or distance box counts as zero, so a blank offset puts the point on the
        ' chain itself.
        dOff = 0.0#
        If Len(txtOffset.Text) > 0 Then dOff = Val(txtOffset.Text)

        dDist = 0.0#
        If Len(txtDistance.Text) > 0 Then dDist = Val(txtDistance.Text)

        ' iPrefLen starts at 1 and is passed to GetPrefixAndNumber in the same slot that receives
        ' the number part of a point ID in the duplicate check above.
        iPrefLen = 1
        If Len(UsrctlSelectChainID1.txtRefChain.Text) > 0 Then
            sTemp = ""
            GetPrefixAndNumber(UsrctlSelectChainID1.txtRefChain.Text, sTemp, iPrefLen)
        End If

        iType = 44
        iElemNum = 12

        sRetMsg = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sFeatureCode = UsrctlSelectChainID1.txtRefChain.Text
        sTemp = "Output"
        ' The scratch file name is built from the job name, and the same name goes to WriteGeoFile
        ' and ptalongchain.
        sFileName = gsJob & ".~gm"

        iLenFil = Len(sFileName)
        iRetVal = WriteGeoFile(sFileName, sFeatureCode, sTemp, 1)
        sTemp = ""
        ' Index 0 is skipped, so no feature code is stored unless a later item is chosen. For an
        ' item such as "BLD Building", everything before the first space, "BLD", becomes the code.
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sFeatureCode = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sTemp = Mid(sFeatureCode, 1, InStr(1, sFeatureCode, " ") - 1)
        End If
        sRetMsg = "Calling ptalongchain                    42"

        ' The message and file name strings are passed together with their lengths.
        iLenMsg = Len(sRetMsg)
        iRetVal = SDMSGeom.ptalongchain(dX, dY, dZ, dDist, dX1, dY1, dOff, iPrefLen, iType, iElemNum, iLenFil, sFileName, iLenMsg, sRetMsg)
        ' A negative result shows the text returned in sRetMsg. Otherwise the new coordinates are
        ' read back from dX, dY and dZ.
        If iRetVal < 0 Then
            MsgBox(sRetMsg)
        Else
            ' Each coordinate is rounded to four decimals through text, so 1234.567891 becomes
            ' 1234.5679.
            dX = CDbl(Format(dX, "0.0000"))
            dY = CDbl(Format(dY, "0.0000"))
            dZ = CDbl(Format(dZ, "0.0000"))

            ' The fixed description is placed ahead of any user tags, with "~" between them.
            strTagValue = "CM:COGO GENERATED POINT - POINT ALONG CHAIN~" & strTagValue
            iChainNdx = AddPoint(CStr(UsrctlPointID1.txtPointID.Text), UsrctlGMCode1.lblGMCode.Text, dX, dY, dZ, sTemp, True, strTagValue)
            ' The numeric box moves on to the next number for the current point prefix so that
            ' repeated Applies make new IDs.
            iNewPtCurPCNo = GetNextPointNumber(theCurrentPointPrefix)
            UsrctlPointID1.txtNumeric.Text = Format(iNewPtCurPCNo, "")
            strTagValue = ""

            ' Dir returns an empty string when the file is missing, which keeps Kill from being
            ' called on a file that isn't there.
            If Dir(sFileName) <> "" Then Kill(sFileName)

        End If

    End Sub

    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim freTags As New frmEditTags()
        Dim result As Integer

        ' The dialog opens with the point's trimmed ID and the current pending tags. Its edits are
        ' kept only when it closes with OK.
        freTags.TagType = "Point"
        freTags.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        freTags.TagIndex = 0
        freTags.TagValue = strTagValue

        result = freTags.ShowDialog()

        If result = Windows.Forms.DialogResult.OK Then
            strTagValue = freTags.TagValue
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        freTags.Dispose()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim i As Integer
        Dim Index As Integer
        Dim recvStruct As New SelectedElement

        Const WM_POINT_SELECTED As Integer = &H401
        Const WM_POINT_DIGITIZED As Integer = &H402

        Select Case m.Msg
            ' For each selected element, the point ID field is filled when point entry is active.
            ' Otherwise the chain field is filled when chain entry is active. If several elements
            ' arrive, the last one fills the field.
            Case WM_POINT_SELECTED
                recvStruct = SelectedElementOf(m)
                For i = 0 To CInt(recvStruct.Count - 1)
                    If UsrctlRefPointXY1.chkEnterActive.Checked Then
                        Index = FindPointIndex(recvStruct.Name(i))
                        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = recvStruct.Name(i)
                    ElseIf UsrctlSelectChainID1.chkEnterActive.Checked Then
                        UsrctlSelectChainID1.txtRefChain.Text = recvStruct.ChainID(i)
                    End If
                Next i
            Case WM_POINT_DIGITIZED
                recvStruct = SelectedElementOf(m)
                For i = 0 To CInt(recvStruct.Count - 1)
                    If UsrctlRefPointXY1.chkDigitizeActive.Checked Then
                        ' Digitized coordinates are written with four decimals in the invariant
                        ' culture so that Val can read them back whatever the regional settings
                        ' are. Y goes to Northing and X to Easting.
                        UsrctlRefPointXY1.txtNorthing.Text = Val(recvStruct.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        UsrctlRefPointXY1.txtEasting.Text = Val(recvStruct.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Next i
        End Select

        ' All messages, including the two handled above, are still passed to the base form so
        ' normal window processing goes on.
        MyBase.WndProc(m)
    End Sub
End Class
