Public Class CalcAngleBetween2Lines
	Inherits System.Windows.Forms.Form

    Private sChn1 As String
    Private sChn2 As String
    Private nTbNdx As Integer
    Private frmMyCaller As System.Windows.Forms.Form

    ''' <summary>
    ''' The caller may be Nothing, in which case no message is sent on close.
    ''' </summary>
    Public Property myCaller() As Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property

    ''' <summary>
    ''' This value is handed back to the caller when the form closes.
    ''' </summary>
    Public Property TbNdx() As Integer
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

    Private Sub CalcAngleBetween2Lines_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Windows.Forms.Cursor.Current = Cursors.Default

        If Not frmMyCaller Is Nothing Then
            If Not frmMyCaller.IsDisposed Then
                ' The handle is only read while the caller is alive, because reading Handle on a
                ' disposed form throws. lParam is declared ByRef, so the call passes the address
                ' of nTbNdx, not its value.
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If

        'Reset view form to standard state.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()

    End Sub


	Private Sub CalcAngleBetween3Pts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		'Save original default settings for usrctlSelectLineID components 
		'(manually reset if changed by user for 2-Point Chain Segment option)
		sChn1 = UsrctlSelectLineID1.txtLineID.Text
		sChn2 = UsrctlSelectLineID2.txtLineID.Text

		'Hide output result control.
		txtOutput.Hide()
		txtOutput.Text = ""

        UsrctlSelectLineID1.txtLineID.Focus()
	End Sub

	'Close the form.
	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	'Reset to original default settings.
	Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

		UsrctlSelectLineID1.txtLineID.Text = sChn1
        UsrctlSelectLineID2.txtLineID.Text = sChn2

        'Hide output result control.
        txtOutput.Hide()
		txtOutput.Text = ""

        UsrctlSelectLineID1.txtLineID.Focus()

    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Dim X1, Y1, Z1, X2, Y2, Z2 As Double
        Dim X3, Y3, Z3, X4, Y4, Z4 As Double
        Dim dAzm12, dAzm34, dAzm, dConjAzm As Double
        Dim dBrg(3) As Double
        Dim dDist As Double
        Dim sAngle, sAngleConj, s3D, sAzm As String
        Dim sSegID As String

        'Check that there's a segment for button to act upon.
        sSegID = UsrctlSelectLineID1.txtLineID.Text
        If Len(sSegID) <= 0 Then
            MsgBox("Please select the first Linear Chain Segment.")
            Exit Sub
        End If
        'Retrieve 1st segment coordinates.
        X1 = Val(UsrctlSelectLineID1.lblX1.Text)
        Y1 = Val(UsrctlSelectLineID1.lblY1.Text)
        Z1 = Val(UsrctlSelectLineID1.lblZ1.Text)
        X2 = Val(UsrctlSelectLineID1.lblX2.Text)
        Y2 = Val(UsrctlSelectLineID1.lblY2.Text)
        Z2 = Val(UsrctlSelectLineID1.lblZ2.Text)


        'Check that there's a segment for button to act upon.
        sSegID = UsrctlSelectLineID2.txtLineID.Text
        If Len(sSegID) <= 0 Then
            MsgBox("Please select the second Linear Chain Segment.")
            Exit Sub
        End If
        'Retrieve 2nd segment coordinates.
        X3 = Val(UsrctlSelectLineID2.lblX1.Text)
        Y3 = Val(UsrctlSelectLineID2.lblY1.Text)
        Z3 = Val(UsrctlSelectLineID2.lblZ1.Text)
        X4 = Val(UsrctlSelectLineID2.lblX2.Text)
        Y4 = Val(UsrctlSelectLineID2.lblY2.Text)
        Z4 = Val(UsrctlSelectLineID2.lblZ2.Text)

        n = 4

        'Calculate azimuths and distances.
        ComputeBearingAndDistance(n, X1, Y1, X2, Y2, dDist, dAzm12)
        ComputeBearingAndDistance(n, X3, Y3, X4, Y4, dDist, dAzm34)

        'Compute azimuths difference and conjugate angle.
        dAzm = dAzm12 - dAzm34
        If dAzm < 0 Then
            ' Two azimuths in 0..2π differ by -2π..2π, so one 2π shift is enough to bring the
            ' difference into range. For example, 30° - 300° = -270° becomes 90°.
            dAzm = 6.28318530717959 + dAzm '2 * PI
        End If
        If dAzm > 6.28318530717959 Then
            dAzm = dAzm - 6.28318530717959
        End If
        ' The angle and its conjugate always add up to one full turn, so 90° gives 270°.
        dConjAzm = 6.28318530717959 - dAzm
        If dConjAzm < 0 Then
            dConjAzm = dConjAzm + 6.28318530717959 '2 * PI
        End If
        If dConjAzm > 6.28318530717959 Then
            dConjAzm = dConjAzm - 6.28318530717959
        End If

        n = 7 'DEGREES
        s3D = ""
        sAzm = ""
        sAngle = ""
        ConvertAzimuth(n, dAzm, sAngle, s3D, dBrg, sAzm)
        n = 7 'DEGREES
        s3D = ""
        sAzm = ""
        sAngleConj = ""
        ConvertAzimuth(n, dConjAzm, sAngleConj, s3D, dBrg, sAzm)


        ' The smaller of the two values is always labelled "Angle", which keeps it at or below
        ' 180°.
        If dAzm <= dConjAzm Then
            txtOutput.Text = "Angle: " + sAngle + ", Conjugate: " + sAngleConj
        Else
            txtOutput.Text = "Angle: " + sAngleConj + ", Conjugate: " + sAngle
        End If

        'Display angle values
        txtOutput.Show()

    End Sub


	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

		Dim myRecord As SelectedElement
        Dim Count As Integer

        'Parent form receives SDMS-generated messages [within form or from Main SDMS Window] and passes them here.

		Select Case m.Msg

			Case 1025

				' A selection from the view arrives as a SelectedElement structure carried by
				' lParam.
				myRecord = CType(SelectedElementOf(m), SelectedElement)

				' Each record goes into whichever selector is active. With several records, later
				' ones overwrite earlier ones unless the active flag changes in between.
				For Count = 0 To myRecord.Count - 1
					'If txtLineID1 has focus
					If UsrctlSelectLineID1.chkEnterActive.Checked = True Then
						UsrctlSelectLineID1.txtLineID.Text = myRecord.ChainID(Count)
						' Str uses a period for decimals whatever the locale, and Val in
						' btnApply_Click reads text the same way, so the coordinates survive the
						' trip through the labels.
						UsrctlSelectLineID1.lblX1.Text = Str(myRecord.X1(Count))
                        UsrctlSelectLineID1.lblY1.Text = Str(myRecord.Y1(Count))
                        UsrctlSelectLineID1.lblZ1.Text = Str(myRecord.Z1(Count))
                        UsrctlSelectLineID1.lblX2.Text = Str(myRecord.X2(Count))
						UsrctlSelectLineID1.lblY2.Text = Str(myRecord.Y2(Count))
                        UsrctlSelectLineID1.lblZ2.Text = Str(myRecord.Z2(Count))
                        ' Focus moves on so that the next pick fills the second selector.
                        UsrctlSelectLineID2.txtLineID.Focus()

                        'If txtLineID2 has focus
					ElseIf UsrctlSelectLineID2.chkEnterActive.Checked = True Then
						UsrctlSelectLineID2.txtLineID.Text = myRecord.ChainID(Count)
						UsrctlSelectLineID2.lblX1.Text = Str(myRecord.X1(Count))
                        UsrctlSelectLineID2.lblY1.Text = Str(myRecord.Y1(Count))
                        UsrctlSelectLineID2.lblZ1.Text = Str(myRecord.Z1(Count))
                        UsrctlSelectLineID2.lblX2.Text = Str(myRecord.X2(Count))
						UsrctlSelectLineID2.lblY2.Text = Str(myRecord.Y2(Count))
                        UsrctlSelectLineID2.lblZ2.Text = Str(myRecord.Z2(Count))
                        If UsrctlSelectLineID1.txtLineID.Text.Length > 0 And UsrctlSelectLineID1.txtLineID.Text.Length > 0 Then
                            ' The Apply button is created hidden, so picking the second segment is
                            ' what computes the result.
                            btnApply_Click(btnApply, New EventArgs())
                        End If
                    End If
				Next

		End Select

		'Let parent class handle the message as well.
		MyBase.WndProc(m)

    End Sub

    'Hide any previous solution (if any) if a point is selected.
	Private Sub UsrctlSelectLineID1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrctlSelectLineID1.Enter
		'Hide output result control.
		txtOutput.Hide()
		txtOutput.Text = ""
	End Sub

	'Hide any previous solution (if any) if a point is selected.
	Private Sub UsrctlSelectLineID2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrctlSelectLineID2.Enter
		'Hide output result control.
		txtOutput.Hide()
		txtOutput.Text = ""
    End Sub

End Class
