''' <summary>
''' Lets the user give a direction in one of four modes: a typed quadrant bearing, a typed azimuth,
''' two picked points, or a picked line. The mode combo's change handler shows the inputs for that
''' mode, and the degree, minute and second boxes, plus the N/S and E/W combos, each rebuild
''' txtDirection whenever they change. Three labels act as shared state rather than display:
''' lblEnterActive holds the entry step ("", "1", "2" or "3"), and lbl1stPt and lbl2ndPt hold the
''' picked point IDs. In point mode, the selector's Enter handler advances that step and the group
''' box's Leave handler records each ID, so the two handlers must alternate. Once the second ID is
''' recorded, the Leave handler computes the bearing between the two points.
''' </summary>
Public Class usrctlDirection
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Fills the combos and sets the starting values, leaving the control in Bearing mode with N
    ''' 0°0'0.00" E composed in txtDirection.
    ''' </summary>
    Private Sub usrctlDirection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cboDirectionType.Items.Clear()
        Me.cboDirectionType.Items.Add("Bearing")
        Me.cboDirectionType.Items.Add("Azimuth")
        Me.cboDirectionType.Items.Add("Select 2 Points")
        Me.cboDirectionType.Items.Add("Select Line")
        ' Setting the index raises cboDirectionType_SelectedIndexChanged while cboNS and cboEW are
        ' still empty, which is why the compose code checks both SelectedIndex values for >= 0.
        Me.cboDirectionType.SelectedIndex = 0
        Me.txtDirection.Visible = False
        Me.txtDirection.SendToBack()
        Me.UsrctlSelectPointID1.Visible = False
        Me.UsrctlSelectPointID1.SendToBack()
        Me.UsrctlSelectLineID1.Visible = False
        Me.UsrctlSelectLineID1.SendToBack()

        Me.cboNS.Visible = True
        Me.cboNS.Items.Clear()
        Me.cboNS.Items.Add("N")
        Me.cboNS.Items.Add("S")
        Me.cboNS.SelectedIndex = 0
        Me.cboEW.Visible = True
        Me.cboEW.Items.Clear()
        Me.cboEW.Items.Add("E")
        Me.cboEW.Items.Add("W")
        Me.cboEW.SelectedIndex = 0
        Me.txtDegree.Visible = True
        Me.txtDegree.Text = "0"
        Me.lblDegree.Visible = True
        Me.txtMinute.Visible = True
        Me.txtMinute.Text = "0"
        Me.lblMinute.Visible = True
        Me.txtSecond.Visible = True
        Me.txtSecond.Text = "0.00"
        Me.lblSecond.Visible = True
        ' Typed directions use "^" as the degree mark, for example N12^30'15.00"E; only the
        ' two-point result uses "°".
        Me.txtDirection.Text = Me.cboNS.Items.Item(Me.cboNS.SelectedIndex) + Me.txtDegree.Text + "^" + Me.txtMinute.Text + "'" + Me.txtSecond.Text + """" + Me.cboEW.Items.Item(Me.cboEW.SelectedIndex)
        ' Starts the point-entry state machine at its empty step with no points recorded.
        Me.lblEnterActive.Text = ""
        Me.lbl1stPt.Text = ""
        Me.lbl2ndPt.Text = ""

    End Sub

    ''' <summary>
    ''' Runs each time focus leaves the group box, so in two-point mode the first exit records the
    ''' first ID and the second exit records the second ID and does the computation.
    ''' </summary>
    Private Sub gbDirection_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbDirection.Leave
        Dim bPointFound As Boolean
        Dim bFindFirstPoint As Boolean
        Dim bFindSecondPoint As Boolean
        Dim sngDistance As Double
        Dim sngBearing As Double
        Dim Pt1East As Double
        Dim Pt1North As Double
        Dim Pt1Elev As Double
        Dim Pt2East As Double
        Dim Pt2North As Double
        Dim Pt2Elev As Double
        Dim nPtCnt As Integer
        Dim dms(3) As Double
        Dim sDirn As String
        Dim sDMS As String = ""
        Dim sEW As String = ""
        Dim sNS As String = ""

        If Me.cboDirectionType.SelectedIndex = 2 Then   'Select 2 Points
            ' An empty lbl1stPt means no point has been recorded yet, so the selector's current
            ' text becomes the first point and nothing is computed on this exit.
            If Len(Me.lbl1stPt.Text) <= 0 Then
                Me.lbl1stPt.Text = Me.UsrctlSelectPointID1.txtPointID.Text
            Else
                Me.lbl2ndPt.Text = Me.UsrctlSelectPointID1.txtPointID.Text
                bPointFound = False
                ' Each lookup returns whether the ID exists and fills that point's east, north and
                ' elevation through its output arguments.
                bFindFirstPoint = FindPoint(Me.lbl1stPt.Text, bPointFound, nPtCnt, Pt1East, Pt1North, Pt1Elev)
                bFindSecondPoint = FindPoint(Me.lbl2ndPt.Text, bPointFound, nPtCnt, Pt2East, Pt2North, Pt2Elev)
                If bFindFirstPoint And bFindSecondPoint Then
                    ' Only the east and north coordinates are passed, so the bearing is
                    ' planimetric; sngBearing receives the result.
                    CWBUtil.ComputeBearingAndDistance(1, Pt1East, Pt1North, Pt2East, Pt2North, sngDistance, sngBearing)
                    CWBUtil.ConvertAzimuth(2, sngBearing, sEW, sNS, dms, sDMS)
                    ' Here the degree mark is "°", and each part is formatted: degrees without
                    ' padding, minutes to two digits, seconds to two digits plus two decimals.
                    ' ConvertAzimuth gives the bearing text in its third argument and the E/W letter
                    ' in its sixth, so here sEW holds the text and sDMS the letter.
                    sDirn = sNS + Format(dms(0), "##0") + "°" + Format(dms(1), "00") + "'" + Format(dms(2), "00.00") + """" + sDMS
                    Me.UsrctlSelectPointID1.lblSelectPoint.Text = "Bearing of 2 Points"
                    ' txtDirection is made visible only here; in the typed modes it holds the
                    ' composed text but stays hidden.
                    Me.txtDirection.Text = sDirn
                    Me.txtDirection.Visible = True
                    Me.txtDirection.BringToFront()
                    Me.lblEnterActive.Text = ""
                    ' Clearing both IDs and the step lets a new pair be picked on the next pass.
                    Me.lbl1stPt.Text = ""
                    Me.lbl2ndPt.Text = ""
                    Me.cboDirectionType.Focus()
                    Me.lblDirectionType.Focus()
                Else
                    If Not bFindFirstPoint Then
                        ' The first point is named when it failed, or when both failed; otherwise
                        ' the second point is named. Either way the state is reset, so both points
                        ' must be picked again.
                        MsgBox("First Reference Point (" + Me.lbl1stPt.Text + ") is not defined")
                    Else
                        MsgBox("Second Reference Point (" + Me.lbl2ndPt.Text + ") is not defined")
                    End If
                    Me.lblEnterActive.Text = ""
                    Me.lbl1stPt.Text = ""
                    Me.lbl2ndPt.Text = ""
                End If
            End If
        ElseIf Me.cboDirectionType.SelectedIndex = 3 Then   'Select Line
        End If
        ' Step "2" or "3" still set here means the point or line pass ended without a reset, so it
        ' is cleared now and the next entry starts over from the first prompt.
        If Me.lblEnterActive.Text = "2" Or Me.lblEnterActive.Text = "3" Then
            Me.lblEnterActive.Text = ""
            Me.lbl1stPt.Text = ""
            Me.lbl2ndPt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Each mode change resets the output text, the entry step and both recorded points, then shows
    ''' only the inputs that mode uses and sends the rest to the back.
    ''' </summary>
    Private Sub cboDirectionType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDirectionType.SelectedIndexChanged
        Me.txtDirection.Visible = False
        Me.txtDirection.SendToBack()
        Me.txtDirection.Text = ""
        Me.lblEnterActive.Text = ""
        Me.lbl1stPt.Text = ""
        Me.lbl2ndPt.Text = ""
        Me.UsrctlSelectPointID1.txtPointID.Text = ""
        If Me.cboDirectionType.SelectedIndex = 0 Then   'Bearing
            Me.cboNS.Visible = True
            Me.cboNS.BringToFront()
            Me.cboEW.Visible = True
            Me.cboEW.BringToFront()
            Me.txtDegree.Visible = True
            ' Assigning "0" raises txtDegree_TextChanged only if the text actually changes, so a
            ' recompose is not guaranteed from here.
            Me.txtDegree.Text = "0"
            Me.txtDegree.BringToFront()
            Me.lblDegree.Visible = True
            Me.lblDegree.BringToFront()
            Me.txtMinute.Visible = True
            Me.txtMinute.Text = "0"
            Me.txtMinute.BringToFront()
            Me.lblMinute.Visible = True
            Me.lblMinute.BringToFront()
            Me.txtSecond.Visible = True
            Me.txtSecond.Text = "0.00"
            Me.txtSecond.BringToFront()
            Me.lblSecond.Visible = True
            Me.lblSecond.BringToFront()
            Me.UsrctlSelectPointID1.Visible = False
            Me.UsrctlSelectPointID1.SendToBack()
            Me.UsrctlSelectLineID1.Visible = False
            Me.UsrctlSelectLineID1.SendToBack()
        ElseIf Me.cboDirectionType.SelectedIndex = 1 Then   'Azimuth
            Me.cboNS.Visible = False
            Me.cboEW.Visible = False
            Me.txtDegree.Visible = True
            Me.txtDegree.Text = "0"
            Me.txtDegree.BringToFront()
            Me.lblDegree.Visible = True
            Me.lblDegree.BringToFront()
            Me.txtMinute.Visible = True
            Me.txtMinute.Text = "0"
            Me.txtMinute.BringToFront()
            Me.lblMinute.Visible = True
            Me.lblMinute.BringToFront()
            Me.txtSecond.Visible = True
            Me.txtSecond.Text = "0.00"
            Me.txtSecond.BringToFront()
            Me.lblSecond.Visible = True
            Me.lblSecond.BringToFront()
            Me.UsrctlSelectPointID1.Visible = False
            Me.UsrctlSelectPointID1.SendToBack()
            Me.UsrctlSelectLineID1.Visible = False
            Me.UsrctlSelectLineID1.SendToBack()
        ElseIf Me.cboDirectionType.SelectedIndex = 2 Then   'Select 2 Points
            Me.UsrctlSelectPointID1.lblSelectPoint.Text = "Enter/Select Point ID:"
            Me.UsrctlSelectPointID1.Visible = True
            Me.UsrctlSelectPointID1.txtPointID.Focus()
            Me.UsrctlSelectPointID1.BringToFront()
            Me.cboNS.Visible = False
            Me.cboNS.SendToBack()
            Me.cboEW.Visible = False
            Me.cboEW.SendToBack()
            Me.txtDegree.Visible = False
            Me.txtDegree.SendToBack()
            Me.txtMinute.Visible = False
            Me.txtMinute.SendToBack()
            Me.txtSecond.Visible = False
            Me.txtSecond.SendToBack()
            Me.lblDegree.Visible = False
            Me.lblDegree.SendToBack()
            Me.lblMinute.Visible = False
            Me.lblMinute.SendToBack()
            Me.lblSecond.Visible = False
            Me.lblSecond.SendToBack()
            Me.UsrctlSelectLineID1.Visible = False
            Me.UsrctlSelectLineID1.SendToBack()

        ElseIf Me.cboDirectionType.SelectedIndex = 3 Then   'Select Line
            Me.UsrctlSelectLineID1.lblSelectLine.Text = "Select Line Segment:"
            Me.UsrctlSelectLineID1.Visible = True
            Me.UsrctlSelectLineID1.txtLineID.Focus()
            Me.UsrctlSelectLineID1.BringToFront()
            Me.cboNS.Visible = False
            Me.cboNS.SendToBack()
            Me.cboEW.Visible = False
            Me.cboEW.SendToBack()
            Me.txtDegree.Visible = False
            Me.txtDegree.SendToBack()
            Me.txtMinute.Visible = False
            Me.txtMinute.SendToBack()
            Me.txtSecond.Visible = False
            Me.txtSecond.SendToBack()
            Me.lblDegree.Visible = False
            Me.lblDegree.SendToBack()
            Me.lblMinute.Visible = False
            Me.lblMinute.SendToBack()
            Me.lblSecond.Visible = False
            Me.lblSecond.SendToBack()
            Me.UsrctlSelectPointID1.Visible = False
            Me.UsrctlSelectPointID1.SendToBack()
            ' Line mode starts directly at step "3", skipping the point prompts.
            Me.lblEnterActive.Text = "3"

        End If
        ' txtDirection was blanked above, and the assignments of "0" raise no TextChanged when the
        ' boxes already held "0", so the composer is called directly to rebuild the text for
        ' Bearing and Azimuth.
        If Me.cboDirectionType.SelectedIndex = 0 Or Me.cboDirectionType.SelectedIndex = 1 Then txtDegree_TextChanged(Me.txtDegree, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to the value it already has raises no change event, so the index is
    ''' moved to a neighbour and back, which forces the current mode's reset twice. For example,
    ''' from index 3 it goes to 0 and then back to 3.
    ''' </summary>
    Private Sub txtDirection_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirection.Enter
        Dim N As Integer
        N = Me.cboDirectionType.SelectedIndex
        If N < Me.cboDirectionType.Items.Count - 1 Then
            Me.cboDirectionType.SelectedIndex = N + 1
        Else
            Me.cboDirectionType.SelectedIndex = 0
        End If
        Me.cboDirectionType.SelectedIndex = N
    End Sub

    ''' <summary>
    ''' Advances the two-point state each time the point selector gains focus: empty moves to "1"
    ''' and prompts for the 1st point; "1" moves to "2" and prompts for the 2nd point.
    ''' </summary>
    Private Sub UsrctlSelectPointID1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID1.Enter
        Dim SelElem As SelectedElement
        If Me.cboDirectionType.SelectedIndex = 2 Then
            If Len(Me.lblEnterActive.Text) <= 0 Then
                Me.UsrctlSelectPointID1.lblSelectPoint.Text = "Enter/Select 1st Point"
                Me.lblEnterActive.Text = "1"
            ElseIf Me.lblEnterActive.Text = "1" Then
                ' With a first ID typed, it is wrapped in a one-name SelectedElement and sent to
                ' the parent form's window by SendMessage before the prompt moves on; an empty box
                ' skips the message.
                If Me.UsrctlSelectPointID1.txtPointID.Text.Length > 0 Then
                    SelElem = New SelectedElement
                    SelElem.Count = 1
                    ReDim Preserve SelElem.Name(0)
                    SelElem.Name(0) = Me.UsrctlSelectPointID1.txtPointID.Text
                    SendMessage(Me.ParentForm.Handle, &H401, 0, SelElem)
                End If
                Me.UsrctlSelectPointID1.lblSelectPoint.Text = "Enter/Select 2nd Point"
                Me.lblEnterActive.Text = "2"
            End If
        ElseIf Me.cboDirectionType.SelectedIndex = 3 Then
            ' In line mode, entering the point selector clears its text and keeps the step at "3".
            Me.UsrctlSelectPointID1.txtPointID.Text = ""
            Me.UsrctlSelectPointID1.lblSelectPoint.Text = "Select Line Segment"
            Me.lblEnterActive.Text = "3"
        End If
    End Sub

    ''' <summary>
    ''' This block is repeated in every compose handler, so a change to the direction text format
    ''' must be made in all five places.
    ''' </summary>
    Private Sub cboNS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNS.SelectedIndexChanged
        If Me.cboDirectionType.SelectedIndex = 0 Then   'Bearing
            If Me.cboNS.SelectedIndex >= 0 And Me.cboEW.SelectedIndex >= 0 Then
                Me.txtDirection.Text = Me.cboNS.Items.Item(Me.cboNS.SelectedIndex) + Me.txtDegree.Text + "^" + Me.txtMinute.Text + "'" + Me.txtSecond.Text + """" + Me.cboEW.Items.Item(Me.cboEW.SelectedIndex)
            End If
        ElseIf Me.cboDirectionType.SelectedIndex = 1 Then   'Azimuth
            Me.txtDirection.Text = Me.txtDegree.Text + "^" + Me.txtMinute.Text + "'" + Me.txtSecond.Text + """"
        End If
    End Sub

    ''' <summary>
    ''' Lets through only digits, backspace (character code 8) and "."; setting KeyChar to Chr(0)
    ''' drops any other keystroke, including a space.
    ''' </summary>
    Private Sub txtDegree_TextChanged_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDegree.KeyPress
        If Not IsNumeric(e.KeyChar.ToString) And Not Asc(e.KeyChar) = 8 _
            And Not e.KeyChar.ToString = "." Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Minutes accept no decimal point, only digits and backspace.
    ''' </summary>
    Private Sub txtMinute_TextChanged_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinute.KeyPress
        If Not IsNumeric(e.KeyChar.ToString) And Not Asc(e.KeyChar) = 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtSecond_TextChanged_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSecond.KeyPress
        If Not IsNumeric(e.KeyChar.ToString) And Not Asc(e.KeyChar) = 8 _
            And Not e.KeyChar.ToString = "." Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    ''' <summary>
    ''' Besides composing, this splits two packed forms typed into the degree box across the three
    ''' boxes. Writing the boxes raises this and the other TextChanged handlers again, and the last
    ''' write, the seconds box, leaves txtDirection complete.
    ''' </summary>
    Private Sub txtDegree_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDegree.TextChanged
        Dim DEG As Integer
        Dim MNT As Integer
        Dim DEGDMS As Integer
        Dim MNTDMS As Integer
        Dim NSEC As Integer
        Dim SECDMS As Double
        Dim sDMS As String
        Dim sDMS1 As String
        Dim NoPeriodDMS As Integer
        Dim NoSpaceDMS As Integer

        If Me.txtDegree.Text.Length > 0 Then
            ' Only leading spaces are removed, so an inner space still marks the D MMSS.ss form.
            sDMS = CWBUtil.EliminateSpaces(Me.txtDegree.Text, "Leading")
            NoPeriodDMS = InStr(sDMS, ".")
            NoSpaceDMS = InStr(sDMS, " ")
            ' DEGDMS counts the characters after the first "." (the whole length when there is
            ' none), and the two tests below branch on it.
            DEGDMS = sDMS.Length - NoPeriodDMS
            If DEGDMS < 0 Then DEGDMS = 0
            MNTDMS = sDMS.Length - NoSpaceDMS
            If MNTDMS < 0 Then MNTDMS = 0
            ' Packed D.MMSSss form, exactly six digits after the point, which converts as soon as
            ' the sixth digit is typed.
            If NoPeriodDMS > 0 And DEGDMS = 6 And IsNumeric(Me.txtDegree.Text) Then
                DEG = Int(sDMS)
                ' Example: for "45.123456", DEG is 45 and NSEC is 123456, giving MNT 12, NSEC 3456
                ' and SECDMS 34.56. The + 0.5 rounds away floating error in the fraction.
                NSEC = Int((Val(sDMS) - DEG) * 1000000# + 0.5)
                MNT = NSEC \ 10000
                NSEC = NSEC Mod 10000
                SECDMS = NSEC / 100
                ' Writing "45" back re-enters this handler, but with no "." or space it falls
                ' straight through to composing.
                Me.txtDegree.Text = Format(DEG, "0")
                Me.txtMinute.Text = Format(MNT, "0")
                Me.txtSecond.Text = Format(SECDMS, "0.00")
            ElseIf NoSpaceDMS > 0 And DEGDMS = 2 Then
                DEG = Int(Mid(sDMS, 1, NoSpaceDMS - 1))
                sDMS1 = Mid(sDMS, NoSpaceDMS + 1, 2)
                MNT = Val(sDMS1)
                sDMS1 = Mid(sDMS, NoSpaceDMS + 3, sDMS.Length)
                SECDMS = Val(sDMS1)
                Me.txtDegree.Text = Format(DEG, "0")
                Me.txtMinute.Text = Format(MNT, "0")
                Me.txtSecond.Text = Format(SECDMS, "0.00")
            ElseIf NoPeriodDMS > 0 Or NoSpaceDMS > 0 Then
                Me.txtMinute.Text = ""
                Me.txtSecond.Text = ""
            End If
        End If

        ' Bearing wraps the DMS text in the N/S and E/W letters, while Azimuth uses the bare DMS
        ' text.
        If Me.cboDirectionType.SelectedIndex = 0 Then   'Bearing
            If Me.cboNS.SelectedIndex >= 0 And Me.cboEW.SelectedIndex >= 0 Then
                Me.txtDirection.Text = Me.cboNS.Items.Item(Me.cboNS.SelectedIndex) + Me.txtDegree.Text + "^" + Me.txtMinute.Text + "'" + Me.txtSecond.Text + """" + Me.cboEW.Items.Item(Me.cboEW.SelectedIndex)
            End If
        ElseIf Me.cboDirectionType.SelectedIndex = 1 Then   'Azimuth
            Me.txtDirection.Text = Me.txtDegree.Text + "^" + Me.txtMinute.Text + "'" + Me.txtSecond.Text + """"
        End If
    End Sub

    ''' <summary>
    ''' Recomposes txtDirection after a minute edit, using the same format as the other handlers.
    ''' </summary>
    Private Sub txtMinute_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinute.TextChanged
        If Me.cboDirectionType.SelectedIndex = 0 Then   'Bearing
            If Me.cboNS.SelectedIndex >= 0 And Me.cboEW.SelectedIndex >= 0 Then
                Me.txtDirection.Text = Me.cboNS.Items.Item(Me.cboNS.SelectedIndex) + Me.txtDegree.Text + "^" + Me.txtMinute.Text + "'" + Me.txtSecond.Text + """" + Me.cboEW.Items.Item(Me.cboEW.SelectedIndex)
            End If
        ElseIf Me.cboDirectionType.SelectedIndex = 1 Then   'Azimuth
            Me.txtDirection.Text = Me.txtDegree.Text + "^" + Me.txtMinute.Text + "'" + Me.txtSecond.Text + """"
        End If
    End Sub

    Private Sub txtSecond_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSecond.TextChanged
        If Me.cboDirectionType.SelectedIndex = 0 Then   'Bearing
            If Me.cboNS.SelectedIndex >= 0 And Me.cboEW.SelectedIndex >= 0 Then
                Me.txtDirection.Text = Me.cboNS.Items.Item(Me.cboNS.SelectedIndex) + Me.txtDegree.Text + "^" + Me.txtMinute.Text + "'" + Me.txtSecond.Text + """" + Me.cboEW.Items.Item(Me.cboEW.SelectedIndex)
            End If
        ElseIf Me.cboDirectionType.SelectedIndex = 1 Then   'Azimuth
            Me.txtDirection.Text = Me.txtDegree.Text + "^" + Me.txtMinute.Text + "'" + Me.txtSecond.Text + """"
        End If
    End Sub

    ''' <summary>
    ''' Blank minute or second boxes, including ones blanked by the degree parser, fall back to 0
    ''' and 0.00 before the degree value is checked. Non-numeric degrees are cleared and focus
    ''' returns to the box.
    ''' </summary>
    Private Sub txtDegree_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDegree.Leave
        If Len(Me.txtDegree.Text) <= 0 Then Me.txtDegree.Text = "0"
        If Not IsNumeric(Me.txtMinute.Text) Then Me.txtMinute.Text = "0"
        If Not IsNumeric(Me.txtSecond.Text) Then Me.txtSecond.Text = "0.00"
        If Not IsNumeric(Me.txtDegree.Text) Then
            MsgBox("Please enter a numeric value")
            Me.txtDegree.Text = ""
            Me.txtDegree.Focus()
        End If
    End Sub

    ''' <summary>
    ''' An empty box becomes "0"; any other non-numeric text is rejected, cleared and given focus
    ''' again.
    ''' </summary>
    Private Sub txtMinute_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinute.Leave
        If Len(Me.txtMinute.Text) <= 0 Then Me.txtMinute.Text = "0"
        If Not IsNumeric(Me.txtMinute.Text) Then
            MsgBox("Please enter a numeric value")
            Me.txtMinute.Text = ""
            Me.txtMinute.Focus()
        End If
    End Sub

    ''' <summary>
    ''' An empty box becomes "0.00"; otherwise it works as the minute check does.
    ''' </summary>
    Private Sub txtSecond_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSecond.Leave
        If Len(Me.txtSecond.Text) <= 0 Then Me.txtSecond.Text = "0.00"
        If Not IsNumeric(Me.txtSecond.Text) Then
            MsgBox("Please enter a numeric value")
            Me.txtSecond.Text = ""
            Me.txtSecond.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Keeps txtDirection in step when the E/W letter changes, guarded the same way as for N/S.
    ''' </summary>
    Private Sub cboEW_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEW.SelectedIndexChanged
        If Me.cboDirectionType.SelectedIndex = 0 Then   'Bearing
            If Me.cboNS.SelectedIndex >= 0 And Me.cboEW.SelectedIndex >= 0 Then
                Me.txtDirection.Text = Me.cboNS.Items.Item(Me.cboNS.SelectedIndex) + Me.txtDegree.Text + "^" + Me.txtMinute.Text + "'" + Me.txtSecond.Text + """" + Me.cboEW.Items.Item(Me.cboEW.SelectedIndex)
            End If
        ElseIf Me.cboDirectionType.SelectedIndex = 1 Then   'Azimuth
            Me.txtDirection.Text = Me.txtDegree.Text + "^" + Me.txtMinute.Text + "'" + Me.txtSecond.Text + """"
        End If
    End Sub

End Class
