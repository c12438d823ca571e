' Computes the horizontal distance and bearing between two reference points, and also the slope
' distance and vertical angle when the elevation check passes. Each point comes either from a
' point ID looked up with FindPoint or from northing/easting/elevation text that is typed or
' digitized. btnApply_Click resolves both points, gets distance and azimuth from CWBUtil, formats
' them and shows them in txtOutput. WndProc fills the two point panels from map selections and can
' start the calculation itself. Load snapshots the panels so Reset can restore them, and closing
' notifies the calling form and turns off the view's digitize and select modes.
Option Strict Off
Option Explicit On
Public Class CalcBearDist2Pts
    ''' <summary>
    ''' Sent back to the caller form as the last argument of message 1044 when this form closes; set
    ''' through TbNdx.
    ''' </summary>
    Private nTbNdx As Integer

    ''' <summary>
    ''' Form to notify on close, stored in frmMyCaller; when it is Nothing no message is sent.
    ''' </summary>
    Public Property myCaller() As Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property

    Public Property TbNdx() As Int32
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Int32)
            nTbNdx = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs on every close path, including btnClose. The message goes out only when the caller
    ''' exists and is not disposed, because its Handle is needed. The view's digitize and select
    ''' modes are then turned off and its status bar cleared, so they don't outlast the form.
    ''' </summary>
    Private Sub CalcBearDist2Pts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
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

#Region "Declares"
#End Region

    ''' <summary>
    ''' Snapshot arrays where index 0 is the first reference point and 1 the second; filled once in
    ''' Load and read back by Reset.
    ''' </summary>
    Dim ElvNdx(2) As Int32
    Dim sPntID(2) As String
    Dim sNorth(2) As String
    Dim sEast(2) As String
    Dim sElev(2) As String
    Dim rbEnter(2) As Boolean
    Dim frmMyCaller As Form

    ''' <summary>
    ''' Captures the panels' starting text and radio state before any edit, so Reset returns to
    ''' these values rather than to blanks.
    ''' </summary>
    Private Sub CalcBearDist2Pts_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        UsrctlRefPointXYZ1.gbReferencePt.Text = "First Reference Point"
        UsrctlRefPointXYZ2.gbReferencePt.Text = "Second Reference Point"

        sPntID(0) = UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text
        sNorth(0) = UsrctlRefPointXYZ1.txtNorthing.Text
        sEast(0) = UsrctlRefPointXYZ1.txtEasting.Text
        sElev(0) = UsrctlRefPointXYZ1.txtElevation.Text
        rbEnter(0) = UsrctlRefPointXYZ1.rdoEnterPoint.Checked

        sPntID(1) = UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text
        sNorth(1) = UsrctlRefPointXYZ2.txtNorthing.Text
        sEast(1) = UsrctlRefPointXYZ2.txtEasting.Text
        sElev(1) = UsrctlRefPointXYZ2.txtElevation.Text
        rbEnter(1) = UsrctlRefPointXYZ2.rdoEnterPoint.Checked

        txtOutput.Hide()
        txtOutput.Text = ""

        UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Focus()
    End Sub

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts both panels back to the Load snapshot and hides any previous result.
    ''' </summary>
    Private Sub btnReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnReset.Click

        UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = sPntID(0)
        UsrctlRefPointXYZ1.txtNorthing.Text = sNorth(0)
        UsrctlRefPointXYZ1.txtEasting.Text = sEast(0)
        UsrctlRefPointXYZ1.txtElevation.Text = sElev(0)
        UsrctlRefPointXYZ1.rdoEnterPoint.Checked = rbEnter(0)

        UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text = sPntID(1)
        UsrctlRefPointXYZ2.txtNorthing.Text = sNorth(1)
        UsrctlRefPointXYZ2.txtEasting.Text = sEast(1)
        UsrctlRefPointXYZ2.txtElevation.Text = sElev(1)
        UsrctlRefPointXYZ2.rdoEnterPoint.Checked = rbEnter(1)

        txtOutput.Hide()
        txtOutput.Text = ""

        UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Focus()
    End Sub


    ''' <summary>
    ''' Resolves both points, then derives the bearing and distance, and the slope values when
    ''' elevations allow. Any missing input shows a message and exits before txtOutput is touched.
    ''' </summary>
    Private Sub btnApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnApply.Click

        Dim cBearingAngle As Double
        Dim cBearingDist As Double
        Dim cBearing(3) As Double ' Degrees, Minutes, Seconds
        Dim lRetCode As Int32

        Dim cDelElev As Double
        Dim cSlopeDist As Double
        Dim cVertAngle As Double

        Dim Elev1 As Double
        Dim Elev2 As Double
        Dim East1 As Double
        Dim East2 As Double
        Dim North1 As Double
        Dim North2 As Double
        Dim Index As Int32

        '  Check for existing point ID

        If UsrctlRefPointXYZ1.rdoEnterPoint.Checked Then
            ' In ID mode a failed lookup stops here. Otherwise the values left in East1, North1
            ' and Elev1 feed the computation.
            If FindPoint(UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text, False, Index, East1, North1, Elev1) = False Then
                MsgBox("The First Reference Point ID does not exist.")
                Exit Sub
            End If
        Else
            ' Coordinate mode needs both northing and easting. A blank elevation is allowed, and
            ' Val turns it into 0.
            If Len(UsrctlRefPointXYZ1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXYZ1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the First Reference Point have not been set.")
                Exit Sub
            Else
                East1 = Val(UsrctlRefPointXYZ1.txtEasting.Text)
                North1 = Val(UsrctlRefPointXYZ1.txtNorthing.Text)
                Elev1 = Val(UsrctlRefPointXYZ1.txtElevation.Text)
                ' Rounds to four decimals through text, so 1234.567891 becomes "1234.5679" and
                ' then 1234.5679, the same precision WndProc writes for digitized points.
                East1 = CDbl(Format(East1, "0.0000"))
                North1 = CDbl(Format(North1, "0.0000"))
                Elev1 = CDbl(Format(Elev1, "0.0000"))
            End If
        End If

        If UsrctlRefPointXYZ2.rdoEnterPoint.Checked Then
            If FindPoint(UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text, False, Index, East2, North2, Elev2) = False Then
                MsgBox("The Second Reference Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXYZ2.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXYZ2.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Second Reference Point have not been set.")
                Exit Sub
            Else
                East2 = Val(UsrctlRefPointXYZ2.txtEasting.Text)
                North2 = Val(UsrctlRefPointXYZ2.txtNorthing.Text)
                Elev2 = Val(UsrctlRefPointXYZ2.txtElevation.Text)
                East2 = CDbl(Format(East2, "0.0000"))
                North2 = CDbl(Format(North2, "0.0000"))
                Elev2 = CDbl(Format(Elev2, "0.0000"))
            End If
        End If

        n = 1
        ' Distance and azimuth come from the plan positions only; elevation plays no part here.
        CWBUtil.ComputeBearingAndDistance(n, East1, North1, East2, North2, cBearingDist, cBearingAngle)
        n = 2
        Dim strAngle As String
        Dim strPrefix As String
        Dim strSuffix As String
        strPrefix = ""
        strSuffix = ""
        strAngle = ""
        ' Splits the azimuth into a prefix, degree/minute/second parts in cBearing and a suffix.
        ' For example, parts 45, 30 and 15.5 are assembled as 45°30'15.50" between prefix and
        ' suffix.
        CWBUtil.ConvertAzimuth(n, cBearingAngle, strAngle, strPrefix, cBearing, strSuffix)
        Dim strBearing As String
        strBearing = strPrefix & Format(cBearing(0), "##0") & "°" & Format(cBearing(1), "00") & "'" & Format(cBearing(2), "00.00") & """" & strSuffix

        ' Format and round calculated distance
        Dim myPlaces As String
        Dim tempVal As Double
        ' Rounds the distance to three decimals and keeps the text for display, so 12.34567 gives
        ' "12.346" and then 12.346. The rounded value also feeds the slope calculation.
        myPlaces = Format(cBearingDist, "0.000")
        cBearingDist = Val(myPlaces)
        Dim DistText As String
        Dim strVertAngle As String
        DistText = " "
        strVertAngle = " "
        ' Slope and vertical angle are computed only when neither elevation equals -99999;
        ' otherwise the output holds distance and bearing alone.
        If Elev1 <> -99999 And Elev2 <> -99999 Then
            'Compute slope distance between two points
            cDelElev = System.Math.Abs(Elev2 - Elev1)
            ' For example, a plan distance of 3.000 and an elevation difference of 4 give sqrt(9 +
            ' 16) = 5.000.
            cSlopeDist = System.Math.Sqrt(cBearingDist * cBearingDist + cDelElev * cDelElev)
            DistText = Format(cSlopeDist, "0.000")
            ' Format and round calculated distance
            cSlopeDist = Val(DistText)

            cVertAngle = 0
            ' Coincident plan points leave the angle at 0 instead of dividing by zero. Otherwise
            ' Atan returns radians, so 4/3 gives about 0.9273.
            If cBearingDist <> 0 Then
                'Compute vertical angle between two points
                cVertAngle = System.Math.Atan(cDelElev / cBearingDist)
            End If

            ' Convert and display vertical angle
            n = 7
            strPrefix = ""
            strSuffix = ""
            strAngle = ""
            ' Converts the vertical angle into the strAngle text and reuses cBearing as scratch
            ' space.
            CWBUtil.ConvertAzimuth(n, cVertAngle, strAngle, strPrefix, cBearing, strSuffix)
            ' The angle is shown as negative when the first point is higher than the second.
            If Elev1 > Elev2 Then
                strVertAngle = "-" & strAngle
            Else
                strVertAngle = strAngle
            End If

            txtOutput.Text = "Distance: " & myPlaces & ", Bearing: " & strBearing & ", Slope Dist: " & DistText & ", Vert Angle: " & strVertAngle  'Display the result.

        Else
            txtOutput.Text = "Distance: " & myPlaces & ", Bearing: " & strBearing  'Display the result.
        End If

        ' Shown only after a full run; every early exit leaves it hidden.
        txtOutput.Show()

    End Sub


    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim i As Integer
        Dim ps As SelectedElement
        Dim cElev As Double

        ' Message 1026 carries digitized positions. Each one is written to the first panel whose
        ' digitize box is checked, with panel 1 taking precedence, and when there are several
        ' elements the last one wins. Y goes to northing and X to easting, and the elevation is
        ' cleared. Invariant-culture formatting writes a period decimal that Val reads back
        ' correctly.
        If m.Msg = 1026 Then
            ps = SelectedElementOf(m)
            For i = 0 To ps.Count - 1
                If UsrctlRefPointXYZ1.chkDigitizeActive.Checked Then
                    '    Point
                    UsrctlRefPointXYZ1.txtNorthing.Text = Val(ps.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXYZ1.txtEasting.Text = Val(ps.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    cElev = -99999
                    UsrctlRefPointXYZ1.txtElevation.Text = ""
                ElseIf UsrctlRefPointXYZ2.chkDigitizeActive.Checked Then
                    '    Point
                    UsrctlRefPointXYZ2.txtNorthing.Text = Val(ps.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    UsrctlRefPointXYZ2.txtEasting.Text = Val(ps.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    cElev = -99999
                    UsrctlRefPointXYZ2.txtElevation.Text = ""
                End If
            Next i
        ElseIf m.Msg = 1025 Then
            ps = SelectedElementOf(m)
            For i = 0 To ps.Count - 1
                If UsrctlRefPointXYZ1.UsrctlSelectPointID1.chkEnterActive.Checked Then
                    UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = ps.Name(i)
                    UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Focus()
                ElseIf UsrctlRefPointXYZ2.UsrctlSelectPointID1.chkEnterActive.Checked Then
                    UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text = ps.Name(i)
                    UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Focus()
                    ' Once the second ID is filled and the first is present, Apply runs directly,
                    ' so picking two points gives a result without pressing the button.
                    If (UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text.Length > 0) And (UsrctlRefPointXYZ2.UsrctlSelectPointID1.txtPointID.Text.Length > 0) Then
                        btnApply_Click(btnApply, New System.EventArgs())
                    End If
                End If
            Next i
        End If
        ' The base handler is always called, so these and all other messages still get normal
        ' processing.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Entering either panel hides the previous result so it isn't shown next to edited inputs.
    ''' </summary>
    Private Sub UsrctlRefPointXYZ1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlRefPointXYZ1.Enter
        txtOutput.Hide()
        txtOutput.Text = ""
    End Sub

    Private Sub UsrctlRefPointXYZ2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlRefPointXYZ2.Enter
        txtOutput.Hide()
        txtOutput.Text = ""
    End Sub
End Class
