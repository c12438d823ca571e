' Turns picks made in a graphic view into entries on this form. It does this by overriding WndProc
' to catch four private messages that start at WM_USER. Each handler reads the picked elements
' through SelectedElementOf(m) and routes them to whichever sub-control has its Enter or Digitize
' box checked, or, failing that, to the mode in nActiveControl. The WM_USER+3 message records
' names, builds fences and updates the status bar. WM_USER+1 then applies what was recorded, so
' for fence and point-ID picks +3 must arrive before +1. The Enter handlers at the end switch the
' view into selection mode whenever a point-picking control gets focus.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Partial Public Class frmTransformPointsAndAlignments
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every message, handled or not, still goes to MyBase.WndProc at the end, so normal form
    ''' processing is never skipped.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Dim SelectedElement As SelectedElement
        ' The S suffix makes this a Short literal with value 1024, which widens to Int32. The
        ' private messages here are offsets 1 to 4 above it.
        Const WM_USER As Int32 = &H400S
        Const WM_VB_MOUSE_UP As Int32 = WM_USER + 2
        Dim dblXTemp, dblYTemp, dblZTemp, dblXTemp1, dblYTemp1, dblZTemp1 As Double
        Dim i As Integer
        Dim nPointIndex, nXYZIndex As Integer
        Dim dblDistance, nRadius As Double
        ' All these locals are reset on every call, so nothing carries over between messages
        ' except the form-level fields such as strSelectedElementName1 to 4, tempPointsString and
        ' gnCurXYZIndex.
        Dim bFoundPoint As Boolean

        If m.Msg = WM_VB_MOUSE_UP Then
            SelectedElement = SelectedElementOf(m)
            ' The loop overwrites the same text boxes for each element, so when several elements
            ' are picked, the last one's coordinates are what remain.
            For i = 0 To SelectedElement.Count - 1
                If UsrctlRefPointXY1.chkDigitizeActive.Checked = True Then
                    ' Val parses the coordinate's string form and Format pads it to four decimals,
                    ' for example 1234.5 becomes "1234.5000". A non-numeric value would show as
                    ' "0.0000".
                    UsrctlRefPointXY1.txtNorthing.Text = Format(Val(SelectedElement.Y1(i)), "0.0000")
                    UsrctlRefPointXY1.txtEasting.Text = Format(Val(SelectedElement.X1(i)), "0.0000")
                ElseIf UsrctlRefPointXY2.chkDigitizeActive.Checked = True Then
                    UsrctlRefPointXY2.txtNorthing.Text = Format(Val(SelectedElement.Y1(i)), "0.0000")
                    UsrctlRefPointXY2.txtEasting.Text = Format(Val(SelectedElement.X1(i)), "0.0000")
                End If
            Next

            '...then get current selected element and process
        ElseIf m.Msg = WM_USER + 3 Then
            'get current coord clicked on screen...
            Dim lpg As Integer

            SelectedElement = SelectedElementOf(m)

            ' The checks run in a fixed order and the first checked box wins. Only element 0's
            ' name is kept, and it is only stored here; it reaches the text box later, when the
            ' WM_USER+1 message arrives.
            If UsrctlSelectPointID1.chkEnterActive.Checked = True Then
                strSelectedElementName1 = SelectedElement.Name(0)
                UsrctlSelectPointID1.Focus()
            ElseIf UsrctlSelectPointID2.chkEnterActive.Checked = True Then
                strSelectedElementName2 = SelectedElement.Name(0)
                UsrctlSelectPointID2.Focus()
            ElseIf UsrctlSelectPointID3.chkEnterActive.Checked = True Then
                strSelectedElementName3 = SelectedElement.Name(0)
                UsrctlSelectPointID3.Focus()
            ElseIf UsrctlSelectPointID4.chkEnterActive.Checked = True Then
                strSelectedElementName4 = SelectedElement.Name(0)
                UsrctlSelectPointID4.Focus()

            ElseIf UsrctlRefPointXY1.chkEnterActive.Checked = True Then
                UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()
                strSelectedElementName1 = SelectedElement.Name(0)
            ElseIf UsrctlRefPointXY1.chkDigitizeActive.Checked = True Then
                ' Unlike the mouse-up handler, these coordinates are written with ToString and are
                ' not padded to four decimals.
                UsrctlRefPointXY1.txtEasting.Text = SelectedElement.X1(0).ToString
                UsrctlRefPointXY1.txtNorthing.Text = SelectedElement.Y1(0).ToString
                ' Index 0 of strEasting and strNorthing goes with UsrctlRefPointXY1, and index 1
                ' with UsrctlRefPointXY2 below.
                strEasting(0) = ""
                strNorthing(0) = ""

            ElseIf UsrctlRefPointXY2.chkEnterActive.Checked = True Then
                strSelectedElementName2 = SelectedElement.Name(0)
            ElseIf UsrctlRefPointXY2.chkDigitizeActive.Checked = True Then
                UsrctlRefPointXY2.txtEasting.Text = SelectedElement.X1(0).ToString
                UsrctlRefPointXY2.txtNorthing.Text = SelectedElement.Y1(0).ToString
                strEasting(1) = ""
                strNorthing(1) = ""

            ElseIf nActiveControl = 2 Then
                tempPointsString = ""
                ' The fence tolerance comes from txtFenceTol through Val, so empty or non-numeric
                ' text gives a distance of 0.
                dblDistance = Val(txtFenceTol.Text)
                ' The first picked element is read as a segment from (X1, Y1) to (X2, Y2). These
                ' coordinates are copied out before SelectedElement is replaced.
                dblXTemp = SelectedElement.X1(0)
                dblYTemp = SelectedElement.Y1(0)
                dblXTemp1 = SelectedElement.X2(0)
                dblYTemp1 = SelectedElement.Y2(0)
                ' A fresh object is passed to CreateMovableFence, and the loop below reads its
                ' Count and Name, so the names gathered are those filled in by the fence call
                ' rather than the original pick.
                SelectedElement = New SelectedElement
                Me.Cursor = Cursors.WaitCursor 'screenshot not showing.

                CreateMovableFence(dblXTemp, dblYTemp, dblXTemp1, dblYTemp1, dblDistance, SelectedElement)

                For i = 0 To SelectedElement.Count - 1
                    If chkEnterActive.Checked Then
                        ' lpg starts at 0 on each message. The first collected point shows its own
                        ' name, and later ones show a count instead, for example "Number of Points
                        ' 3".
                        lpg = lpg + 1
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"


                        If lpg > 1 Then
                            View.StatusBar1.Items(1).Text = "Number of Points " & Format(lpg, "")
                        Else
                            View.StatusBar1.Items(1).Text = "Point " & SelectedElement.Name(i)
                        End If

                        ' Builds a comma-separated list without a leading comma and without
                        ' doubling a trailing one. For example, "" becomes "P1", then "P1,P2",
                        ' while "P1," becomes "P1,P2". Nothing is collected unless the form's
                        ' chkEnterActive is checked, leaving tempPointsString empty.
                        If Len(tempPointsString) = 0 Then
                            tempPointsString = SelectedElement.Name(i)
                        ElseIf tempPointsString.Substring(Len(tempPointsString) - 1) = "," Then
                            tempPointsString = tempPointsString & SelectedElement.Name(i)
                        Else
                            tempPointsString = tempPointsString & "," & SelectedElement.Name(i)
                        End If

                    End If

                Next
                Me.Cursor = Cursors.Default
            ElseIf nActiveControl = 1 Then
                For i = 0 To SelectedElement.Count - 1
                    ' An index of 0 or less is treated as not found. With several elements, the
                    ' status bar and gnCurXYZIndex end up describing the last element.
                    nXYZIndex = FindPointIndex(SelectedElement.Name(i))
                    If nXYZIndex > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Apply to Erase:"
                        ' gsXYZName and gsXYZFE are read at the same index FindPointIndex
                        ' returned.
                        View.StatusBar1.Items(1).Text = "Point # " & gsXYZName(nXYZIndex)
                        View.StatusBar1.Items(2).Text = "Feature =" & gsXYZFE(nXYZIndex)
                        gnCurXYZIndex = nXYZIndex
                    Else
                        View.StatusBar1.Items(0).Text = "Select points within the graphic area"
                        View.StatusBar1.Items(1).Text = ""
                        View.StatusBar1.Items(2).Text = ""
                    End If
                Next
            ElseIf nActiveControl = 3 Then

                For i = 0 To SelectedElement.Count - 1
                    ' In this mode gnCurXYZIndex holds an index into the alignment arrays such as
                    ' gsHAName, not a point index. It is looked up from each element's ChainID,
                    ' and an index of 0 or less leaves the status bar unchanged.
                    gnCurXYZIndex = FindHAIndex(SelectedElement.ChainID(i))
                    If gnCurXYZIndex > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject"
                        View.StatusBar1.Items(1).Text = gsHAName(gnCurXYZIndex)
                    End If
                Next
            End If
        ElseIf m.Msg = WM_USER + 1 Then
            'pass values back to combo.text ID - may require a change back to numeric id from string.
            SelectedElement = SelectedElementOf(m)

            If UsrctlSelectPointID1.chkEnterActive.Checked = True Then
                ' The name recorded by the +3 message is copied in only when one exists, so a
                ' typed ID stays in place otherwise. Either way the text box content is what gets
                ' checked.
                If strSelectedElementName1 <> "" Then UsrctlSelectPointID1.txtPointID.Text = strSelectedElementName1
                ' Only the found flag is used here. On success focus moves on through the
                ' selectors 1 to 2 to 3 to 4; the fourth has no next control.
                bFoundPoint = FindPoint(UsrctlSelectPointID1.txtPointID.Text, False, nPointIndex, dblXTemp, dblZTemp, dblYTemp)
                If Not bFoundPoint Then
                    MsgBox("Reference Point (" & UsrctlSelectPointID1.txtPointID.Text & ") is not defined")
                Else
                    UsrctlSelectPointID2.Focus()
                End If
            ElseIf UsrctlSelectPointID2.chkEnterActive.Checked = True Then
                If strSelectedElementName2 <> "" Then UsrctlSelectPointID2.txtPointID.Text = strSelectedElementName2
                bFoundPoint = FindPoint(UsrctlSelectPointID2.txtPointID.Text, False, nPointIndex, dblXTemp, dblZTemp, dblYTemp)
                If Not bFoundPoint Then
                    MsgBox("Reference Point (" & UsrctlSelectPointID2.txtPointID.Text & ") is not defined")
                Else
                    UsrctlSelectPointID3.Focus()
                End If
            ElseIf UsrctlSelectPointID3.chkEnterActive.Checked = True Then
                If strSelectedElementName3 <> "" Then UsrctlSelectPointID3.txtPointID.Text = strSelectedElementName3
                bFoundPoint = FindPoint(UsrctlSelectPointID3.txtPointID.Text, False, nPointIndex, dblXTemp, dblZTemp, dblYTemp)
                If Not bFoundPoint Then
                    MsgBox("Reference Point (" & UsrctlSelectPointID3.txtPointID.Text & ") is not defined")
                Else
                    UsrctlSelectPointID4.Focus()
                End If
            ElseIf UsrctlSelectPointID4.chkEnterActive.Checked = True Then
                If strSelectedElementName4 <> "" Then UsrctlSelectPointID4.txtPointID.Text = strSelectedElementName4
                bFoundPoint = FindPoint(UsrctlSelectPointID4.txtPointID.Text, False, nPointIndex, dblXTemp, dblZTemp, dblYTemp)
                If Not bFoundPoint Then
                    MsgBox("Reference Point (" & UsrctlSelectPointID4.txtPointID.Text & ") is not defined")
                End If

            ElseIf UsrctlRefPointXY1.chkEnterActive.Checked = True Then
                'lPointGraphicID now strSelectedElementName1

                UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = strSelectedElementName1


                ' i has not been set in this branch, so it is 0 and the first picked element's
                ' coordinates are used.
                UsrctlRefPointXY1.txtNorthing.Text = Format(Val(SelectedElement.Y1(i)), "0.0000")
                UsrctlRefPointXY1.txtEasting.Text = Format(Val(SelectedElement.X1(i)), "0.0000")

                ' Focus goes to the other reference-point control, so the two XY controls take
                ' turns.
                UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Focus()
            ElseIf UsrctlRefPointXY1.chkDigitizeActive.Checked = True Then
            ElseIf UsrctlRefPointXY2.chkEnterActive.Checked = True Then
                'lPointGraphicID now strSelectedElementName2

                UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = strSelectedElementName2

                UsrctlRefPointXY2.txtNorthing.Text = Format(Val(SelectedElement.Y1(i)), "0.0000")
                UsrctlRefPointXY2.txtEasting.Text = Format(Val(SelectedElement.X1(i)), "0.0000")

                UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Focus()

            ElseIf UsrctlRefPointXY2.chkDigitizeActive.Checked = True Then
            ElseIf Len(UsrctlDirection1.lblEnterActive.Text) > 0 Then
                ' lblEnterActive works as a small state holder: "1" waits for the first point, "2"
                ' waits for the second, "3" uses a picked line segment, and "" means idle. i is
                ' still 0 here, so only the first picked element counts.
                UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = SelectedElement.Name(i)
                If UsrctlDirection1.lblEnterActive.Text = "1" Then
                    UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = SelectedElement.Name(i)
                    If UsrctlDirection1.lblEnterActive.Text = "1" Then
                        bFoundPoint = FindPoint(SelectedElement.Name(i), False, nPointIndex, dblXTemp, dblZTemp, dblYTemp)
                        If Not bFoundPoint Then
                            MsgBox("First Reference Point (" & SelectedElement.Name(i) & ") is not defined")
                        Else
                            ' Only after the first point is found does the state move to "2". A
                            ' failed lookup leaves the state at "1", so the next pick retries the
                            ' first point.
                            UsrctlDirection1.lblEnterActive.Text = "2"
                            UsrctlDirection1.lbl1stPt.Text = SelectedElement.Name(i)
                            UsrctlDirection1.UsrctlSelectPointID1.lblSelectPoint.Text = "Enter/Select 2nd Point"
                            UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = ""

                        End If
                    End If

                ElseIf UsrctlDirection1.lblEnterActive.Text = "2" Then
                    UsrctlDirection1.lbl2ndPt.Text = SelectedElement.Name(i)
                    ' Both points are looked up again by name. The first one's name was kept in
                    ' lbl1stPt when the state moved to "2".
                    bFoundPoint = FindPoint(UsrctlDirection1.lbl1stPt.Text, False, nPointIndex, dblXTemp, dblZTemp, dblYTemp)
                    Dim bFoundPoint2 As Boolean
                    bFoundPoint2 = FindPoint(UsrctlDirection1.lbl2ndPt.Text, False, nPointIndex, dblXTemp1, dblZTemp1, dblYTemp1)


                    If bFoundPoint And bFoundPoint2 Then
                        ' n is a form-level field set to 1 before the bearing call and 2 before
                        ' the conversion. The value returned in nRadius is what ConvertAzimuth
                        ' turns into a direction string, three angle parts and a mode.
                        n = 1
                        CWBUtil.ComputeBearingAndDistance(n, dblXTemp, dblZTemp, dblXTemp1, dblZTemp1, dblDistance, nRadius)
                        n = 2
                        Dim dirString As String = "", quad As String = "", strArray(3) As Double, mode As String = ""
                        CWBUtil.ConvertAzimuth(n, nRadius, quad, dirString, strArray, mode)

                        UsrctlDirection1.UsrctlSelectPointID1.lblSelectPoint.Text = "Bearing of 2 Points"
                        ' The parts are joined as direction string, degrees, minutes, seconds and
                        ' mode. For example, 45, 3 and 7.25 format as 45°03'07.25". strArray has
                        ' four slots, but only 0 to 2 are shown.
                        UsrctlDirection1.txtDirection.Text = dirString & Format(strArray(0), "##0") & "°" & Format(strArray(1), "00") & "'" & Format(strArray(2), "00.00") & """" & mode
                        UsrctlDirection1.txtDirection.Visible = True
                        UsrctlDirection1.txtDirection.BringToFront()

                        ' Clearing the state and both point labels returns the control to idle, so
                        ' the next pick starts a new pair.
                        UsrctlDirection1.lblEnterActive.Text = ""
                        UsrctlDirection1.lbl1stPt.Text = ""
                        UsrctlDirection1.lbl2ndPt.Text = ""
                        UsrctlDirection1.cboDirectionType.Focus()

                        '2/14/05 set the focus to the directiontype combo and to the directiontype label (type=Enter Distance and Type of Bearing). So that it begins calling routines.
                        UsrctlDirection1.lblDirectionType.Focus()
                    Else
                        ' If the second point is missing, the state stays at "2" so another second
                        ' point can be picked. If only the first is missing, the whole pair is
                        ' cleared.
                        If Not bFoundPoint2 Then
                            MsgBox("Second Reference Point (" & UsrctlDirection1.lbl2ndPt.Text & ") is not defined")
                        Else
                            UsrctlDirection1.lblEnterActive.Text = ""
                            UsrctlDirection1.lbl1stPt.Text = ""
                            UsrctlDirection1.lbl2ndPt.Text = ""
                        End If
                    End If
                ElseIf UsrctlDirection1.lblEnterActive.Text = "3" Then
                    'use it for line segment.
                    dblXTemp = SelectedElement.X1(i)
                    ' The segment's start goes into the same argument slots the point-pair case
                    ' fills from FindPoint, and its end into the next two. The bearing runs from
                    ' (X1, Y1) to (X2, Y2) of element 0.
                    dblZTemp = SelectedElement.Y1(i)
                    dblXTemp1 = SelectedElement.X2(i)
                    dblYTemp1 = SelectedElement.Y2(i)

                    ' Just use bearing between two endpoints of the first selected line segment.
                    n = 1
                    CWBUtil.ComputeBearingAndDistance(n, dblXTemp, dblZTemp, dblXTemp1, dblYTemp1, dblDistance, nRadius)
                    n = 2
                    Dim dirString As String = "", quad As String = "", strArray(3) As Double, mode As String = ""
                    CWBUtil.ConvertAzimuth(n, nRadius, quad, dirString, strArray, mode)

                    UsrctlDirection1.UsrctlSelectLineID1.lblSelectLine.Text = "Line Seg Bearing:"
                    UsrctlDirection1.txtDirection.Text = dirString & Format(strArray(0), "##0") & "°" & Format(strArray(1), "00") & "'" & Format(strArray(2), "00.00") & """" & mode
                    UsrctlDirection1.txtDirection.Visible = True
                    UsrctlDirection1.txtDirection.BringToFront()

                    UsrctlDirection1.lblEnterActive.Text = ""
                    UsrctlDirection1.lbl1stPt.Text = ""
                    UsrctlDirection1.lbl2ndPt.Text = ""
                    UsrctlDirection1.cboDirectionType.Focus()

                    '2/14/05 set the focus to the directiontype combo and to the directiontype label (type=Enter Distance and Type of Bearing). So that it begins calling routines.
                    UsrctlDirection1.lblDirectionType.Focus()
                    ' Pushes the point selector behind its siblings after txtDirection has been
                    ' brought to the front.
                    UsrctlDirection1.UsrctlSelectPointID1.SendToBack()
                End If
            ElseIf Len(UsrctlDirection2.lblEnterActive.Text) > 0 Then
                ' This block mirrors the UsrctlDirection1 block with the same states and messages,
                ' applied to the second direction control.
                UsrctlDirection2.UsrctlSelectPointID1.txtPointID.Text = SelectedElement.Name(i)
                If UsrctlDirection2.lblEnterActive.Text = "1" Then
                    UsrctlDirection2.UsrctlSelectPointID1.txtPointID.Text = SelectedElement.Name(i)
                    If UsrctlDirection2.lblEnterActive.Text = "1" Then
                        bFoundPoint = FindPoint(SelectedElement.Name(i), False, nPointIndex, dblXTemp, dblZTemp, dblYTemp)
                        If Not bFoundPoint Then
                            MsgBox("First Reference Point (" & SelectedElement.Name(i) & ") is not defined")
                        Else
                            UsrctlDirection2.lblEnterActive.Text = "2"
                            UsrctlDirection2.lbl1stPt.Text = SelectedElement.Name(i)
                            UsrctlDirection2.UsrctlSelectPointID1.lblSelectPoint.Text = "Enter/Select 2nd Point"
                            UsrctlDirection2.UsrctlSelectPointID1.txtPointID.Text = ""

                        End If
                    End If

                ElseIf UsrctlDirection2.lblEnterActive.Text = "2" Then
                    UsrctlDirection2.lbl2ndPt.Text = SelectedElement.Name(i)
                    bFoundPoint = FindPoint(UsrctlDirection2.lbl1stPt.Text, False, nPointIndex, dblXTemp, dblZTemp, dblYTemp)
                    Dim bFoundPoint2 As Boolean
                    bFoundPoint2 = FindPoint(UsrctlDirection2.lbl2ndPt.Text, False, nPointIndex, dblXTemp1, dblZTemp1, dblYTemp1)


                    If bFoundPoint And bFoundPoint2 Then
                        n = 1
                        CWBUtil.ComputeBearingAndDistance(n, dblXTemp, dblZTemp, dblXTemp1, dblZTemp1, dblDistance, nRadius)
                        n = 2
                        Dim dirString As String = "", quad As String = "", strArray(3) As Double, mode As String = ""
                        CWBUtil.ConvertAzimuth(n, nRadius, quad, dirString, strArray, mode)

                        UsrctlDirection2.UsrctlSelectPointID1.lblSelectPoint.Text = "Bearing of 2 Points"
                        UsrctlDirection2.txtDirection.Text = dirString & Format(strArray(0), "##0") & "°" & Format(strArray(1), "00") & "'" & Format(strArray(2), "00.00") & """" & mode
                        UsrctlDirection2.txtDirection.Visible = True
                        UsrctlDirection2.txtDirection.BringToFront()

                        UsrctlDirection2.lblEnterActive.Text = ""
                        UsrctlDirection2.lbl1stPt.Text = ""
                        UsrctlDirection2.lbl2ndPt.Text = ""
                        UsrctlDirection2.cboDirectionType.Focus()

                        '2/14/05 set the focus to the directiontype combo and to the directiontype label (type=Enter Distance and Type of Bearing). So that it begins calling routines.
                        UsrctlDirection2.lblDirectionType.Focus()
                    Else
                        If Not bFoundPoint2 Then
                            MsgBox("Second Reference Point (" & UsrctlDirection2.lbl2ndPt.Text & ") is not defined")
                        Else
                            UsrctlDirection2.lblEnterActive.Text = ""
                            UsrctlDirection2.lbl1stPt.Text = ""
                            UsrctlDirection2.lbl2ndPt.Text = ""
                        End If
                    End If

                    ' Unlike the first direction control, the point selector here is sent back
                    ' after state "2" whether or not the bearing was computed.
                    UsrctlDirection2.UsrctlSelectPointID1.SendToBack()
                End If
            Else
                ' When no sub-control claims the pick, the form's own mode decides. Mode 1 appends
                ' each point, mode 2 applies the fence list, and mode 3 collects alignment names.
                If nActiveControl = 1 Then
                    SelectedElement = SelectedElementOf(m)
                    For i = 0 To SelectedElement.Count - 1
                        ' The lookup runs only in "By Graphic Selection" mode. Otherwise
                        ' gnCurXYZIndex keeps whatever value it had before, and that earlier value
                        ' decides whether each name is appended.
                        If cmbPoints.Text = "By Graphic Selection" Then
                            gnCurXYZIndex = FindPointIndex(SelectedElement.Name(i))
                        End If
                        If gnCurXYZIndex > 0 Then
                            tempPointsString = SelectedElement.Name(i)
                            ' Points are appended one name at a time. The whole of txtPoints is
                            ' then selected and scrolled to, so the result is visible.
                            LoadPoints("Append", tempPointsString, txtPoints.Text)
                        End If
                    Next
                    txtPoints.SelectionStart = 0
                    txtPoints.SelectionLength = Len(txtPoints.Text)
                    txtPoints.ScrollToCaret()
                ElseIf nActiveControl = 2 Then
                    ' Appends the comma list gathered while handling the earlier +3 message, then
                    ' clears the status bar, the highlighting and the fence. Without that earlier
                    ' message, tempPointsString holds whatever it was last set to.
                    LoadPoints("Append", tempPointsString, txtPoints.Text)
                    View.ClearStatusBar()
                    View.UnhighlightAll()
                    DeleteMoveableFence()
                ElseIf nActiveControl = 3 Then
                    Dim strPt() As String
                    Dim bFound As Boolean
                    Dim i1 As Integer
                    ' The count restarts at 0, so the list is rebuilt from this selection alone.
                    ' gsAlignmentNames is used from index 1, and older entries past the new count
                    ' are simply ignored.
                    nNumPickedALI = 0

                    For i = 0 To SelectedElement.Count - 1
                        ' Only the text before the first "." is kept as the alignment name. For
                        ' example, ChainIDs "A.1", "A.2" and "B.7" give the names A and B.
                        strPt = Split(SelectedElement.ChainID(i), ".")

                        bFound = False
                        ' A linear search over the names collected so far skips duplicates, so the
                        ' example above yields txtAlignments "A,B".
                        For i1 = 1 To nNumPickedALI
                            If strPt(0) = gsAlignmentNames(i1) Then
                                bFound = True
                                Exit For
                            End If
                        Next i1
                        If Not bFound Then
                            nNumPickedALI = nNumPickedALI + 1
                            ' The array grows in steps of 100 once the count reaches its upper
                            ' bound. For example, with UBound 10 the tenth name triggers ReDim to
                            ' 110, and Preserve keeps the names already stored.
                            If nNumPickedALI >= UBound(gsAlignmentNames) Then
                                ReDim Preserve gsAlignmentNames(nNumPickedALI + 100)
                            End If
                            gsAlignmentNames(nNumPickedALI) = strPt(0)

                            ' txtAlignments is replaced when the first name arrives and extended
                            ' afterwards. An empty selection leaves its old text in place even
                            ' though the count is 0.
                            If nNumPickedALI = 1 Then
                                txtAlignments.Text = gsAlignmentNames(nNumPickedALI)
                            Else
                                txtAlignments.Text = txtAlignments.Text & "," & strPt(0)
                            End If
                        End If
                    Next i

                End If
            End If
        ElseIf m.Msg = WM_USER + 4 Then
            ' Resets the status bar fields. The selection prompt is restored only in mode 1, while
            ' items 1 and 2 are cleared in every mode.
            If nActiveControl = 1 Then
                View.StatusBar1.Items(0).Text = "Select points within the graphic area"
            End If
            View.StatusBar1.Items(1).Text = ""
            View.StatusBar1.Items(2).Text = ""
        End If

        MyBase.WndProc(m)

    End Sub


    ''' <summary>
    ''' Clears the status bar, prompts the user and hands this form to the view's selection call
    ''' with fixed arguments 1, 1 and False.
    ''' </summary>
    Private Sub SelectPointsWithinGraphicArea()
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select points within the graphic area"

        View.ActivateSelect(1, 1, Me, False)
    End Sub
    ''' <summary>
    ''' Only clears the status bar and does not call anything on the view's selection.
    ''' </summary>
    Private Sub DontAllowSelectionWithinGraphicArea()
        View.ClearStatusBar()
    End Sub
    ''' <summary>
    ''' Each point-picking control's Enter event runs the same setup, so moving focus into any of
    ''' them turns on graphic selection.
    ''' </summary>
    Private Sub UsrctlRefPointXY1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlRefPointXY1.Enter
        SelectPointsWithinGraphicArea()
    End Sub

    Private Sub UsrctlRefPointXY2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlRefPointXY2.Enter
        SelectPointsWithinGraphicArea()
    End Sub

    Private Sub UsrctlSelectPointID1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID1.Enter
        SelectPointsWithinGraphicArea()
    End Sub

    Private Sub UsrctlSelectPointID2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID2.Enter
        SelectPointsWithinGraphicArea()
    End Sub

    Private Sub UsrctlSelectPointID3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID3.Enter
        SelectPointsWithinGraphicArea()
    End Sub

    Private Sub UsrctlSelectPointID4_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID4.Enter
        SelectPointsWithinGraphicArea()
    End Sub
End Class
