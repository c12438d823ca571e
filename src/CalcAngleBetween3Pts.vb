' Computes the angle at a vertex formed by three points and shows both it and its conjugate (the
' two together make a full turn). Each point is either looked up by ID through FindPoint or taken
' from typed or digitized northing/easting text. Load snapshots the starting field values so Reset
' can restore them. WndProc fills fields from messages 1026 (coordinates) and 1025 (point names)
' into the active panel, and it can start Apply automatically. On close the caller form gets
' message &H414 carrying TbNdx, and the view's digitize and select modes are switched off.
Option Strict Off
Option Explicit On


Public Class CalcAngleBetween3Pts

    ''' <summary>
    ''' Starting values of the three panels, saved by Load and restored by Reset: index 0 is the
    ''' first point, 1 the vertex, 2 the third point.
    ''' </summary>
    Dim sPntID(3) As String
    Dim sNorth(3) As String
    Dim sEast(3) As String
    Dim rbEnter(3) As Boolean
    ''' <summary>
    ''' Form to notify when this one closes; TbNdx goes to it as the message's last argument.
    ''' </summary>
    Private frmMyCaller As Form
    Private nTbNdx As Integer

    Public Property myCaller() As Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal value As Form)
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
    ''' Restores the cursor, notifies the caller, then turns off digitize and select and clears the
    ''' status bar so no mode stays active after the form is gone.
    ''' </summary>
    Private Sub CalcAngleBetween3Pts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Cursor.Current = Cursors.Default

        ' OrElse short-circuits, so IsDisposed is never read when no caller was set, and no
        ' message is sent to a form whose handle is gone.
        If Not (frmMyCaller Is Nothing OrElse frmMyCaller.IsDisposed) Then
            SendMessage(frmMyCaller.Handle, &H414, 0, nTbNdx)
        End If

        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

   
    ''' <summary>
    ''' The snapshot must be taken here, before the user edits anything, or Reset would have nothing
    ''' to go back to.
    ''' </summary>
    Private Sub CalcAngleBetween3Pts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        UsrctlRefPointXY1.gbReferencePt.Text = "First Point"
        UsrctlRefPointXY2.gbReferencePt.Text = "Vertex Point"
        UsrctlRefPointXY3.gbReferencePt.Text = "Third Point"

        'Save starting values and user settings
        sPntID(0) = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sNorth(0) = UsrctlRefPointXY1.txtNorthing.Text
        sEast(0) = UsrctlRefPointXY1.txtEasting.Text
        rbEnter(0) = UsrctlRefPointXY1.rdoEnterPoint.Checked

        sPntID(1) = UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text
        sNorth(1) = UsrctlRefPointXY2.txtNorthing.Text
        sEast(1) = UsrctlRefPointXY2.txtEasting.Text
        rbEnter(1) = UsrctlRefPointXY2.rdoEnterPoint.Checked

        sPntID(2) = UsrctlRefPointXY3.UsrctlSelectPointID1.txtPointID.Text
        sNorth(2) = UsrctlRefPointXY3.txtNorthing.Text
        sEast(2) = UsrctlRefPointXY3.txtEasting.Text
        rbEnter(2) = UsrctlRefPointXY3.rdoEnterPoint.Checked

        ' The result stays hidden until Apply succeeds, so an old answer is never shown beside new
        ' inputs.
        txtOutput.Hide()
        txtOutput.Text = ""
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Puts all three panels back to the Load snapshot, including which entry mode each radio
    ''' button selects, and hides any result.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sPntID(0)
        UsrctlRefPointXY1.txtNorthing.Text = sNorth(0)
        UsrctlRefPointXY1.txtEasting.Text = sEast(0)
        UsrctlRefPointXY1.rdoEnterPoint.Checked = rbEnter(0)

        UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = sPntID(1)
        UsrctlRefPointXY2.txtNorthing.Text = sNorth(1)
        UsrctlRefPointXY2.txtEasting.Text = sEast(1)
        UsrctlRefPointXY2.rdoEnterPoint.Checked = rbEnter(1)

        UsrctlRefPointXY3.UsrctlSelectPointID1.txtPointID.Text = sPntID(2)
        UsrctlRefPointXY3.txtNorthing.Text = sNorth(2)
        UsrctlRefPointXY3.txtEasting.Text = sEast(2)
        UsrctlRefPointXY3.rdoEnterPoint.Checked = rbEnter(2)

        txtOutput.Hide()
        txtOutput.Text = ""
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()
    End Sub
    ''' <summary>
    ''' Resolves the three points in order (first, vertex, third). The first failure shows a message
    ''' and exits before any math is done, so the output stays hidden.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Dim bX As Double
        Dim bY As Double
        Dim eX As Double
        Dim eY As Double
        Dim tX As Double
        Dim tY As Double
        Dim bZ As Double
        Dim eZ As Double
        Dim tZ As Double

        Dim nSearchFCs As Integer
        Dim Azimuth1 As Double
        Dim Azimuth2 As Double
        Dim dDistance As Double
        Dim sFC As String
        Dim sConj As String
        Dim aArray(3) As Double
        Dim sNd As String
        Dim sEd As String
        
        ' When rdoEnterPoint is checked, the point comes from its ID via FindPoint, which also
        ' fills the Z value.
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            If FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, False, nSearchFCs, bX, bY, bZ) = False Then
                MsgBox("The First Point ID does not exist.")
                Exit Sub
            End If
        Else
            ' Or evaluates both lengths, and either empty field rejects the point. Val reads only
            ' the leading number, so "12.5ft" gives 12.5 and text such as "abc" gives 0 with no
            ' error.
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the First Point have not been set.")
                Exit Sub
            Else
                bX = Val(UsrctlRefPointXY1.txtEasting.Text)
                bY = Val(UsrctlRefPointXY1.txtNorthing.Text)
                ' Rounds to four decimals through a formatted string, e.g. 1234.56789 becomes
                ' 1234.5679. Typed points get Z = 0.
                bX = CDbl(Format(bX, "0.0000"))
                bY = CDbl(Format(bY, "0.0000"))
                bZ = 0
            End If
        End If

        If UsrctlRefPointXY2.rdoEnterPoint.Checked Then
            If FindPoint(UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text, False, nSearchFCs, eX, eY, eZ) = False Then
                MsgBox("The Vertex Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY2.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY2.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Vertex Point have not been set.")
                Exit Sub
            Else
                eX = Val(UsrctlRefPointXY2.txtEasting.Text)
                eY = Val(UsrctlRefPointXY2.txtNorthing.Text)
                eX = CDbl(Format(eX, "0.0000"))
                eY = CDbl(Format(eY, "0.0000"))
                eZ = 0
            End If
        End If

        If UsrctlRefPointXY3.rdoEnterPoint.Checked Then
            If FindPoint(UsrctlRefPointXY3.UsrctlSelectPointID1.txtPointID.Text, False, nSearchFCs, tX, tY, tZ) = False Then
                MsgBox("The Third Point ID does not exist.")
                Exit Sub
            End If
        Else
            If Len(UsrctlRefPointXY3.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY3.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Third Point have not been set.")
                Exit Sub
            Else
                tX = Val(UsrctlRefPointXY3.txtEasting.Text)
                tY = Val(UsrctlRefPointXY3.txtNorthing.Text)
                tX = CDbl(Format(tX, "0.0000"))
                tY = CDbl(Format(tY, "0.0000"))
                tZ = 0
            End If
        End If

        ' Both bearings are measured from the vertex (eX, eY) outward, one to the first point and
        ' one to the third. The resulting azimuths are compared against 2π below, so they are
        ' treated as radians.
        n = 4
        CWBUtil.ComputeBearingAndDistance(n, eX, eY, bX, bY, dDistance, Azimuth1)
        CWBUtil.ComputeBearingAndDistance(n, eX, eY, tX, tY, dDistance, Azimuth2)

        ' Find the angle between the two azimuths.
        ' There are always two of these angles to choose from since they don't have an orientation.
        Dim Angle As Double
        ' The absolute difference makes the point order irrelevant. For example, azimuths 0.5 and
        ' 6.0 give Angle 5.5.
        Angle = Math.Abs(Azimuth1 - Azimuth2)
        If Angle < 0# Then Angle = 6.28318530717959 + Angle
        If Angle > 6.28318530717959 Then Angle = Angle - 6.28318530717959

        Dim AngleC As Double
        ' The conjugate fills out the full turn: for Angle 5.5 it is about 6.2832 − 5.5 ≈ 0.7832.
        AngleC = Math.Abs(6.28318530717959 - Angle)
        If AngleC < 0# Then AngleC = AngleC + 6.28318530717959
        If AngleC > 6.28318530717959 Then AngleC = AngleC - 6.28318530717959

       
        ' n and the scratch outputs are set again before each conversion so both calls start from
        ' the same input. Only sFC and sConj are used afterwards.
        n = 7
        sEd = "" : sNd = "" : sFC = ""
        CWBUtil.ConvertAzimuth(n, Angle, sFC, sEd, aArray, sNd)
        n = 7
        sEd = "" : sNd = "" : sConj = ""
        CWBUtil.ConvertAzimuth(n, AngleC, sConj, sEd, aArray, sNd)

        ' Shows both the angle and its conjugate, since the code does not choose between the two.
        txtOutput.Text = "Angle: " & sFC & ", Conjugate: " & sConj
        txtOutput.Show()
    End Sub

    ' -----------------------------------------------------------------------------------------------------------------
    ' Intercept digitized points before any other event is processed and
    ' if a checkbox indicates digitize mode, capture the mouse down coords.
    ' -----------------------------------------------------------------------------------------------------------------
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Listen for operating system messages.
        Dim i As Integer

        ' Only messages 1026 and 1025 are handled here; every message, handled or not, still
        ' reaches the base class below.
        Select Case m.Msg
            ' Copies X1/Y1 into whichever panel has digitize active, checked in panel order 1, 2,
            ' 3. With several elements, each one overwrites the same fields, so the last one wins.
            Case CInt(1026)
                Dim b As SelectedElement = SelectedElementOf(m)

                For i = 0 To (b.Count - 1)
                    If UsrctlRefPointXY1.chkDigitizeActive.Checked Then
                        UsrctlRefPointXY1.txtNorthing.Text = Val(b.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        UsrctlRefPointXY1.txtEasting.Text = Val(b.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    ElseIf UsrctlRefPointXY2.chkDigitizeActive.Checked Then
                        UsrctlRefPointXY2.txtNorthing.Text = Val(b.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        UsrctlRefPointXY2.txtEasting.Text = Val(b.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    ElseIf UsrctlRefPointXY3.chkDigitizeActive.Checked Then
                        UsrctlRefPointXY3.txtNorthing.Text = Val(b.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        UsrctlRefPointXY3.txtEasting.Text = Val(b.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Next i

            ' Copies the element name into the panel whose ID entry is active and moves focus to
            ' the next panel, with the third panel wrapping back to the first.
            Case CInt(1025)
                Dim b As SelectedElement = SelectedElementOf(m)

                For i = 0 To (b.Count - 1)
                    If UsrctlRefPointXY1.UsrctlSelectPointID1.chkEnterActive.Checked Then
                        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = b.Name(i)
                        UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Focus()
                    ElseIf UsrctlRefPointXY2.UsrctlSelectPointID1.chkEnterActive.Checked Then
                        UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = b.Name(i)
                        UsrctlRefPointXY3.UsrctlSelectPointID1.txtPointID.Focus()
                    ElseIf UsrctlRefPointXY3.UsrctlSelectPointID1.chkEnterActive.Checked Then
                        UsrctlRefPointXY3.UsrctlSelectPointID1.txtPointID.Text = b.Name(i)
                        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()

                        ' Once the third ID is filled and all three IDs are non-empty, the angle
                        ' is computed at once with no click on Apply. And evaluates all three
                        ' conditions.
                        If UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text.Length > 0 And UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text.Length > 0 And UsrctlRefPointXY3.UsrctlSelectPointID1.txtPointID.Text.Length > 0 Then
                            btnApply_Click(btnApply, New System.EventArgs)
                        End If
                    End If
                Next

        End Select

        ' Passed on after handling so normal window processing still happens for every message.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Entering any panel hides the previous result, because the inputs may be about to change.
    ''' </summary>
    Private Sub UsrctlRefPointXY1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlRefPointXY1.Enter
        txtOutput.Hide()
        txtOutput.Text = ""
    End Sub
    Private Sub UsrctlRefPointXY2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlRefPointXY2.Enter
        txtOutput.Hide()
        txtOutput.Text = ""
    End Sub
    Private Sub UsrctlRefPointXY3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlRefPointXY3.Enter
        txtOutput.Hide()
        txtOutput.Text = ""
    End Sub
End Class
