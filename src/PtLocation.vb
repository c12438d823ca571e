' A Windows form that collects a point identifier, northing, easting, optional elevation, feature
' code and tags, then adds one point through AddPoint when Apply is pressed. Coordinates can also
' be filled from a selection message that arrives in WndProc. Tags edited through frmEditTags are
' held in strTagValue until the next Apply, which clears them. On close, the form notifies the
' caller form with message 1044 carrying TbNdx, then turns off digitize and select modes in View.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class PtLocation
	Inherits System.Windows.Forms.Form
	
	'=========================================================
	'Form for collecting information to define a single point
	'=========================================================
	
	'strings for point file
    Dim strTagValue As String
	
	Private frmMyCaller As Form
    ''' <summary>
    ''' Set by the opener through TbNdx and read only when the form closes, where it is passed back
    ''' to the caller.
    ''' </summary>
    Private nTbNdx As Integer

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
        Set(ByVal value As Integer)
            nTbNdx = value
        End Set
    End Property

    Private Sub PtLocation_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Windows.Forms.Cursor.Current = Cursors.Default
        ' The caller's Handle is read only while that form is still alive.
        If frmMyCaller IsNot Nothing AndAlso Not frmMyCaller.IsDisposed Then
            SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
        End If
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    Private Sub PtLocation_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        strTagValue = ""
    End Sub
    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
    Private Sub btnApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnApply.Click
        Dim nXCoor As Double, nYCoor As Double, nZCoor As Double
        Dim lStatus, lPointPositionNo As Integer
        Dim sPointPrefix, sGMCode, sFeaCode, sTmp As String
        Dim nPointNumber, nNewNumber As Integer
        'point number
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, lPointPositionNo, nXCoor, nYCoor, nZCoor) Then
            ' OK keeps the identifier so AddPoint overwrites the point. Cancel keeps the prefix
            ' and takes a new numeric part from FindNextAlphaNumber.
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sTmp = ""
                GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sTmp, nNewNumber)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sTmp, nNewNumber)
            End If
        End If
        ' This check runs after the duplicate prompt, so the prompt can appear even when
        ' coordinates are missing.
        If UsrctlCoordinates1.txtEasting.Text.Length <= 0 Or UsrctlCoordinates1.txtNorthing.Text.Length <= 0 Then
            MsgBox("Please enter value(s) for Coordinates")
            Exit Sub
        End If
        'feature code
        sFeaCode = ""
        ' Index 0 is skipped, so the first list entry means no feature code. The code is the text
        ' before the first space, so "EP Edge" gives "EP".
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sTmp = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            sFeaCode = Mid(sTmp, 1, InStr(1, sTmp, " ") - 1)
        End If

        'passing coordinates
        nXCoor = CDbl(Format(Val(UsrctlCoordinates1.txtEasting.Text), "0.0000"))
        nYCoor = CDbl(Format(Val(UsrctlCoordinates1.txtNorthing.Text), "0.0000"))
        If UsrctlCoordinates1.txtElevation.Text.Length <= 0 Then
            ' A blank elevation is stored as -99999.
            nZCoor = -99999
        Else
            nZCoor = CDbl(Format(Val(UsrctlCoordinates1.txtElevation.Text), "0.0000"))
        End If
        ' The fixed generated-point tag is put before any user tags, joined by "~".
        strTagValue = ("CM:COGO GENERATED POINT - POINT AT LOCATION" & "~") + strTagValue

        lStatus = AddPoint((UsrctlPointID1.txtPointID.Text), (UsrctlGMCode1.lblGMCode.Text), nXCoor, nYCoor, nZCoor, sFeaCode, True, strTagValue)
        ' The numeric field is refreshed for the next point, and focus goes back to northing for
        ' quick repeated entry.
        nPointNumber = GetNextPointNumber(theCurrentPointPrefix)
        UsrctlPointID1.txtNumeric.Text = VB.Format(nPointNumber, "")
        UsrctlCoordinates1.txtNorthing.Focus()
        strTagValue = ""
    End Sub

    Private Sub btnEditTags_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEditTags.Click
        'Get the users tags

        Dim frmAddTags As New frmEditTags
        frmAddTags.TagType = "Point"

        frmAddTags.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        frmAddTags.TagIndex = 0

        frmAddTags.TagValue = strTagValue
        Dim Res As Integer = frmAddTags.ShowDialog() 'Display the form
        ' A result of 1 is OK; any other result leaves the existing tags unchanged.
        If Res = 1 Then
            strTagValue = frmAddTags.TagValue
        End If
        frmAddTags.Dispose()
    End Sub
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim i As Integer
        Const WM_CLOSE_SELECT As Integer = &H402
        Dim SelectInfo As SelectedElement
        If m.Msg = WM_CLOSE_SELECT Then
            SelectInfo = SelectedElementOf(m)
            With SelectInfo
                ' Each selected element overwrites the fields, so only the last one's coordinates
                ' remain.
                For i = 0 To .Count - 1
                    UsrctlCoordinates1.txtNorthing.Text = Val(.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlCoordinates1.txtEasting.Text = Val(.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                Next
            End With

        End If
        ' Every message, including the handled one, still goes to the base form.
        MyBase.WndProc(m)
    End Sub

End Class
