' Computes the station and offset of a reference point along a chosen alignment by calling the
' external FindStationAtXY routine. The point comes either from the project by its ID or from
' typed or map-digitized northing and easting. Load snapshots the starting inputs so Reset can
' restore them, and Apply reads the point, builds the alignment path from gsJobPath and the
' selected name, then shows the result or the routine's message. WndProc takes custom window
' messages carrying map selections and fills the alignment, point ID or coordinates from them. On
' close the form notifies its opener with SendMessage and turns off the view's digitize and select
' modes.
Option Explicit On 
Imports System.Runtime.InteropServices

Public Class CalcStationOffset

    ''' <summary>
    ''' These six fields hold the input values captured once in Load; btnReset_Click writes them
    ''' back, so Reset returns to the form's opening state rather than to the last Apply.
    ''' </summary>
    Private AlNdx As Int32
    Private ElvNdx As Int32
    Private sPntID As String
    Private sNorth As String
    Private sEast As String
    Private sElev As String
    Private rbEnter As Boolean
    Private nTbNdx As Int32
    ''' <summary>
    ''' Set through myCaller by the opening form; it may be Nothing or already disposed by the time
    ''' this form closes, which the close handler checks.
    ''' </summary>
    Private frmMyCaller As System.Windows.Forms.Form

    Public Property myCaller() As Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property

    'Accept the Tag property of the control that opened this form.
    Public Property TbNdx() As Int32
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Int32)
            nTbNdx = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs however the form is closed, including the early Close from Load when no alignment
    ''' exists.
    ''' </summary>
    Private Sub CalcStationOffset_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Cursor.Current = System.Windows.Forms.Cursors.Default

        'Prevent an error if the form that opened this one no longer exists.
        If Not frmMyCaller Is Nothing Then
            ' Handle on a disposed form cannot be used, so the message is sent only while the
            ' opener is still alive.
            If Not frmMyCaller.IsDisposed Then
                'Send the index of the text box back to the form that opened this one.
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If

        ' The map modes are switched off here so they do not stay active after the form that
        ' reacts to their messages is gone.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()

    End Sub

    Private Sub CalcStationOffset_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An empty alignment list leaves nothing to select, so the form closes before any snapshot
        ' is taken.
        If UsrctlSelectAlign1.cboAlignment.Items.Count = 0 Then
            MsgBox("At least one alignment must be compiled and displayed.")
            Me.Close()
            Exit Sub
        End If

        AlNdx = UsrctlSelectAlign1.cboAlignment.SelectedIndex
        sPntID = UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text
        sNorth = UsrctlRefPointXYZ1.txtNorthing.Text
        sEast = UsrctlRefPointXYZ1.txtEasting.Text
        sElev = UsrctlRefPointXYZ1.txtElevation.Text
        rbEnter = UsrctlRefPointXYZ1.rdoEnterPoint.Checked
        txtOutput.Hide()
        txtOutput.Text = ""
        UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Focus()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        UsrctlSelectAlign1.cboAlignment.SelectedIndex = AlNdx
        UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = sPntID
        UsrctlRefPointXYZ1.txtNorthing.Text = sNorth
        UsrctlRefPointXYZ1.txtEasting.Text = sEast
        UsrctlRefPointXYZ1.txtElevation.Text = sElev
        UsrctlRefPointXYZ1.rdoEnterPoint.Checked = rbEnter
        txtOutput.Hide()
        txtOutput.Text = ""
        UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Focus()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim dX As Double
        Dim dY As Double
        Dim dElev As Double
        Dim dStation As Double
        Dim dOffset As Double
        Dim iPntNdx As Int32
        Dim iRet As Int32
        Dim iLen As Int32
        Dim szAli As String
        Dim iLenStr As Int32
        Dim szMsg As String
        Dim szStation As String
        Dim szOffset As String
        Dim szElev As String

        ' A checked rdoEnterPoint means a point ID is looked up; otherwise the typed coordinates
        ' are used, so the same radio decides which inputs are read.
        If UsrctlRefPointXYZ1.rdoEnterPoint.Checked Then
            'Get the Reference Point from the project file.
            If Not FindPoint(UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text, False, iPntNdx, dX, dY, dElev) Then
                MsgBox("The Reference Point ID does not exist.")
                Exit Sub
            End If
        Else
            'Get the Reference Point from the text boxes.
            If Len(UsrctlRefPointXYZ1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXYZ1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Reference Point have not been set.")
                Exit Sub
            End If
            dX = Val(UsrctlRefPointXYZ1.txtEasting.Text)
            dY = Val(UsrctlRefPointXYZ1.txtNorthing.Text)
            dElev = Val(UsrctlRefPointXYZ1.txtElevation.Text)

            'Round off to the Master Database units.
            dX = Val(Format$(dX, "0.0000"))
            dY = Val(Format$(dY, "0.0000"))
            dElev = Val(Format$(dElev, "0.0000"))
        End If

        'Specify the buffers for return values in the dll.
        szAli = gsJobPath + UsrctlSelectAlign1.cboAlignment.SelectedItem
        iLen = Len(szAli)
        ' The padded string's length is passed as iLenStr, giving the routine room to write back
        ' either the station text or an error message into szMsg.
        szMsg = "calling FindStationAtXY                 42"
        iLenStr = Len(szMsg)

        'Call the dll to find the station and offset.
        dElev = 0.0R
        iRet = FindStationAtXY(dX, dY, iLen, szAli, dStation, dOffset, iLenStr, szMsg)
        ' A zero return means success and szMsg holds the station; any other value leaves the
        ' routine's message in szMsg, shown by MsgBox below.
        If iRet = 0 Then
            ' Three decimals, so an offset of -12.3456 displays as -12.346.
            szOffset = Format$(dOffset, "0.000")

            If dElev = 0.0R Then
                'Display station and offset.
                Me.txtOutput.Text = "Station: " + CWBUtil.EliminateSpaces(szMsg, "LeadTrailing") + ", Offset: " + szOffset
            Else
                szElev = Format$(dElev, "0.00")

                'Display station, offset and elevation.
                Me.txtOutput.Text = "Station: " + CWBUtil.EliminateSpaces(szMsg, "LeadTrailing") + ", Offset: " + szOffset + ", Elevation: " + szElev
            End If

            Me.txtOutput.Show()
        Else
            MsgBox(szMsg)
        End If

    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim i As Int32
        Dim k As Int32
        Dim iNdx As Int32
        Dim structSelected As SelectedElement
        Dim dElev As Double

        ' Messages not matched here fall through untouched and still reach MyBase.WndProc at the
        ' end.
        Select Case m.Msg
            Case 1027
                'Get the return value from the map control.
                structSelected = CType(SelectedElementOf(m), SelectedElement)

                'Process every element selected in the AutoCAD map.
                For i = 0 To structSelected.Count - 1

                    If Me.UsrctlSelectAlign1.chkEnterActive.Checked = True Then
                        iNdx = FindHAIndex(structSelected.ChainID(i))
                        ' A result of zero or less is treated as not found, so the status bar
                        ' falls back to the alignment prompt.
                        If iNdx > 0 Then
                            View.StatusBar1.Items(0).Text = "Accept/Reject:"
                            View.StatusBar1.Items(1).Text = structSelected.ChainID(i)
                        Else
                            'Reset the status bar.
                            View.StatusBar1.Items(0).Text = "Select Alignment"
                            View.StatusBar1.Items(1).Text = ""
                        End If
                    End If
                Next i

            Case 1026
                'Get the return value from the map control.
                structSelected = CType(SelectedElementOf(m), SelectedElement)

                'Process every element selected in the AutoCAD map.
                For i = 0 To structSelected.Count - 1
                    ' With several elements selected the boxes are overwritten on each pass, so
                    ' the last element's coordinates remain; the elevation box is emptied because
                    ' the pick supplies none.
                    If Me.UsrctlRefPointXYZ1.chkDigitizeActive.Checked = True Then
                        Me.UsrctlRefPointXYZ1.txtNorthing.Text = Val(structSelected.Y1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        Me.UsrctlRefPointXYZ1.txtEasting.Text = Val(structSelected.X1(i)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        dElev = -99999.0R
                        Me.UsrctlRefPointXYZ1.txtElevation.Text = ""
                    End If
                Next i

            Case 1025
                'Get the return value from the map control.
                structSelected = CType(SelectedElementOf(m), SelectedElement)

                'Process every element selected in the AutoCAD map.
                For i = 0 To structSelected.Count - 1
                    ' The alignment checkbox is tested first, so when both pick modes are checked
                    ' a selection sets the alignment and never the point ID.
                    If Me.UsrctlSelectAlign1.chkEnterActive.Checked = True Then
                        'Set the dropdown to the new alignment.
                        For k = 0 To Me.UsrctlSelectAlign1.cboAlignment.Items.Count - 1
                            ' Names are compared in upper case, so a map ID of cl-1 matches a list
                            ' entry CL-1; only the first match is selected.
                            If UCase(structSelected.ChainID(i)) = UCase(Me.UsrctlSelectAlign1.cboAlignment.Items(k).ToString()) Then
                                Me.UsrctlSelectAlign1.cboAlignment.SelectedIndex = k

                                'Reset the status bar.
                                View.StatusBar1.Items(0).Text = "Select Alignment"
                                View.StatusBar1.Items(1).Text = ""
                                Exit For
                            End If
                        Next k

                    ElseIf Me.UsrctlRefPointXYZ1.UsrctlSelectPointID1.chkEnterActive.Checked = True Then
                        'Set the dropdown to the new reference point.
                        Me.UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Text = structSelected.Name(i)

                        ' Focus passes through btnApply and back to the point ID box before the
                        ' result is computed directly, so a picked point shows its station without
                        ' pressing Apply; with several picks the last one's output remains.
                        Me.btnApply.Focus()
                        Me.UsrctlRefPointXYZ1.UsrctlSelectPointID1.txtPointID.Focus()
                        btnApply_Click(Me.btnApply, New System.EventArgs)
                    End If
                Next i

            Case 1028
                'User clicked the Close Auto button.
                'Reset the status bar.
                View.ClearStatusBar()
                If Me.UsrctlSelectAlign1.chkEnterActive.Checked = True Then
                    'Reset the status bar.
                    View.StatusBar1.Items(0).Text = "Select Alignment"
                    View.StatusBar1.Items(1).Text = ""
                End If
                View.UnhighlightAll()

        End Select

        ' Calling the base keeps normal form processing for every message, including the custom
        ' ones handled above.
        MyBase.WndProc(m)

    End Sub

    ''' <summary>
    ''' Entering either input area hides the old result so output never sits beside inputs it was
    ''' not computed from.
    ''' </summary>
    Private Sub UsrctlSelectAlign1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectAlign1.Enter
        txtOutput.Hide()
        txtOutput.Text = ""
    End Sub

    Private Sub UsrctlRefPointXYZ1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlRefPointXYZ1.Enter
        txtOutput.Hide()
        txtOutput.Text = ""
    End Sub

End Class
