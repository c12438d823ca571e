' Builds a text report of bearings and horizontal distances for a list of survey points, and
' optionally slope distances and vertical angles. Tab 0 measures from one reference point to each
' listed point, and tab 1 measures between each pair of consecutive points. btnApply_Click checks
' the input and expands any chains into an ordered point array. It then writes one line per pair
' through PrintReportLine and shows the file in frmDisplayReport. WndProc fills the input boxes
' from picks made on the drawing, and the form's starting values are saved on Load so Reset can
' restore them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Public Class CalcBearDistSeriesPts

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Snapshot of the starting text, tab and checkbox values, taken in Load and written back by
    ''' btnReset_Click.
    ''' </summary>
    Dim sPnt As String
    Dim sPntList1 As String
    Dim sChnList1 As String
    Dim sPntList2 As String
    Dim sChnList2 As String
    Dim nNdx As Integer
    Dim bChk As Boolean
    Dim bPnt1 As Boolean
    Dim bPnt2 As Boolean

    ''' <summary>
    ''' Sent back to the calling form as the last SendMessage argument when this form closes.
    ''' </summary>
    Dim nTbNdx As Integer

    ''' <summary>
    ''' Calling form that is notified on close; it is left alone if it is Nothing or already
    ''' disposed.
    ''' </summary>
    Dim frmMyCaller As System.Windows.Forms.Form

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
    ''' Tells the user that the point control is waiting for the reference point.
    ''' </summary>
    Private Sub UsrctlSelectPointID1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID1.Enter
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Reference Point"
    End Sub

    ''' <summary>
    ''' Checks the reference point as soon as focus leaves its box. If the point exists and has an
    ''' elevation (any value other than -99999), the report option is switched on so slope columns
    ''' are printed. If the point is missing, the box is cleared and focus is returned. If the point
    ''' exists but has no elevation, the checkbox is left as it was.
    ''' </summary>
    Private Sub UsrctlSelectPointID1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsrctlSelectPointID1.Leave
        'Add check for point code
        Dim bOK As Boolean
        Dim i As Integer
        Dim dN, dE, zz As Double

        View.ClearStatusBar()

        If Len(UsrctlSelectPointID1.txtPointID.Text) > 0 Then
            bOK = FindPoint(UsrctlSelectPointID1.txtPointID.Text, False, i, dN, dE, zz)
            If bOK And zz <> -99999 Then
                chkReport.Checked = True
            ElseIf Not bOK Then
                MsgBox("The Reference Point ID does not exist.")
                UsrctlSelectPointID1.txtPointID.Text = ""
                UsrctlSelectPointID1.txtPointID.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends message 1044 with the tab index to the caller, then turns off digitize and select
    ''' modes in the view so picks stop arriving here.
    ''' </summary>
    Private Sub CalcBearDistSeriesPts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Cursor.Current = Windows.Forms.Cursors.Default
        If Not frmMyCaller Is Nothing Then
            If Not frmMyCaller.IsDisposed Then
                Call SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If

        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()

    End Sub


    ''' <summary>
    ''' Hides the select label and saves every value that Reset restores, so Reset returns to the
    ''' state the form opened with, not to blank values.
    ''' </summary>
    Private Sub CalcBearDistSeriesPts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.UsrctlSelectPointID1.lblSelectPoint.Visible = False

        sPnt = Me.UsrctlSelectPointID1.txtPointID.Text
        sPntList1 = Me.UsrctlPointsForCalc1.txtPointList.Text
        sChnList1 = Me.UsrctlPointsForCalc1.txtChainList.Text
        sPntList2 = Me.UsrctlPointsForCalc2.txtPointList.Text
        sChnList2 = Me.UsrctlPointsForCalc2.txtChainList.Text
        nNdx = Me.tabMethod.SelectedIndex
        bChk = chkReport.Checked
        bPnt1 = Me.UsrctlPointsForCalc1.rbEnterPoints.Checked
        bPnt2 = Me.UsrctlPointsForCalc2.rbEnterPoints.Checked

        Me.UsrctlSelectPointID1.txtPointID.Focus()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The point and chain "active" pick toggles are cleared instead of restored, so a WndProc pick
    ''' changes no list until the user turns a toggle on again.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        'return to intial status
        Me.UsrctlSelectPointID1.txtPointID.Text = sPnt
        Me.UsrctlPointsForCalc1.txtPointList.Text = sPntList1
        Me.UsrctlPointsForCalc1.txtChainList.Text = sChnList1
        Me.UsrctlPointsForCalc2.txtPointList.Text = sPntList2
        Me.UsrctlPointsForCalc2.txtChainList.Text = sChnList2
        chkReport.Checked = bChk
        Me.UsrctlPointsForCalc1.rbEnterPoints.Checked = bPnt1
        Me.UsrctlPointsForCalc2.rbEnterPoints.Checked = bPnt2
        Me.UsrctlPointsForCalc1.chkEnterPntActive.Checked = False
        Me.UsrctlPointsForCalc2.chkEnterPntActive.Checked = False
        Me.UsrctlPointsForCalc1.chkEnterChnActive.Checked = False
        Me.UsrctlPointsForCalc2.chkEnterChnActive.Checked = False

        Me.tabMethod.SelectedIndex = nNdx

        Me.UsrctlSelectPointID1.txtPointID.Focus()

    End Sub

    ''' <summary>
    ''' Reads the active tab, checks that the needed input is present, and turns the chosen list
    ''' into saPntList. It then writes the report file and shows it. Every exit before FileOpen
    ''' leaves no file behind. Once the file is open, errors for missing points or chains become
    ''' lines in the report instead of message boxes.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Dim PointIndex As Integer
        Dim bOK As Boolean
        Dim dVert(3) As Double

        Dim nMeth As Integer

        Dim sBearing As String = ""

        Dim dDir, dSD, dVD, dVA As Double
        Dim dHr As Double
        Dim dN0, dE0, dZ0 As Double
        Dim dN1, dE1, dZ1 As Double
        Dim dN2, dE2, dZ2 As Double

        Dim ndx, ksp As Integer
        Dim CSFilNum As Integer
        Dim m, nResult As Integer
        Dim saPntList() As String
        Dim saChnList() As String
        Dim ks As Integer
        Dim ChainStartPnt As Integer
        Dim ChainNumOfSeg As Integer
        Dim sFrom, sTo As String

        Dim sBeg As String
        Dim sSearchString As String

        Dim sPntList As String = ""
        Dim sChnList As String = ""
        Dim sText As String
        Dim sText1 As String 'storage of vert angle
        Dim sDir As String
        Dim sDist As String
        Dim sSlopeDist As String
        Dim sVertAng As String
        Dim RptForm As frmDisplayReport
        Dim filter As String
        Dim Vert As Boolean

        dN0 = dE0 = dZ0 = 0

        ' Tab 0 gives method 1, the reference point to each listed point. Tab 1 gives method 2,
        ' each point to the next one. If neither list radio button is checked, both lists stay
        ' empty and the report has headers only.
        If tabMethod.SelectedIndex = 0 Then
            nMeth = 1
            'Verify that Reference Point has been entered,
            If UsrctlSelectPointID1.txtPointID.Text.Length <= 0 Then
                MsgBox("Please Enter/Select the Reference Point ID. ")
                UsrctlSelectPointID1.txtPointID.Focus()
                Exit Sub
            End If
            sBearing = UsrctlSelectPointID1.txtPointID.Text

            ' Check to be sure it exists
            bOK = FindPoint(sBearing, False, PointIndex, dN0, dE0, dZ0)
            If Not bOK Then
                MsgBox("The Reference Point ID does not exist.  ")
                UsrctlSelectPointID1.txtPointID.Focus()
                Exit Sub
            End If

            ' This is only a warning and processing goes on. The slope and vertical angle columns
            ' are left blank for any line where either end has the -99999 elevation.
            If chkReport.Checked And dZ0 = -99999 Then
                MsgBox("The Reference Point does not have an Elevation, " & vbCrLf & vbCrLf & _
                       "Cannot compute the Slope Distance and Vertical Angle.")
            End If


            If UsrctlPointsForCalc1.rbEnterPoints.Checked Then
                If UsrctlPointsForCalc1.txtPointList.Text.Length <= 0 Then
                    MsgBox("Please Enter/Select the List of Points. ")
                    UsrctlPointsForCalc1.txtPointList.Focus()
                    Exit Sub
                End If
                sSearchString = UsrctlPointsForCalc1.txtPointList.Text
                FormatElementList(sSearchString, sPntList)
            ElseIf Me.UsrctlPointsForCalc1.rbEnterChains.Checked Then
                If UsrctlPointsForCalc1.txtChainList.Text.Length <= 0 Then
                    MsgBox("Please Enter/Select the List of Chains. ")
                    UsrctlPointsForCalc1.txtChainList.Focus()
                    Exit Sub
                End If
                sSearchString = Me.UsrctlPointsForCalc1.txtChainList.Text
                FormatElementList(sSearchString, sChnList)
            End If
        ElseIf tabMethod.SelectedIndex = 1 Then
            nMeth = 2

            If Me.UsrctlPointsForCalc2.rbEnterPoints.Checked Then
                If UsrctlPointsForCalc2.txtPointList.Text.Length <= 0 Then
                    MsgBox("Please Enter/Select the List of Points.  ")
                    UsrctlPointsForCalc2.txtPointList.Focus()
                    Exit Sub
                End If
                sSearchString = UsrctlPointsForCalc2.txtPointList.Text
                FormatElementList(sSearchString, sPntList)
            ElseIf Me.UsrctlPointsForCalc2.rbEnterChains.Checked Then
                If UsrctlPointsForCalc2.txtChainList.Text.Length <= 0 Then
                    MsgBox("Please Enter/Select the List of Chains.  ")
                    UsrctlPointsForCalc2.txtChainList.Focus()
                    Exit Sub
                End If
                sSearchString = UsrctlPointsForCalc2.txtChainList.Text
                FormatElementList(sSearchString, sChnList)
            End If

        End If

        ' Assign the Report file variables
        Dim RptFileName As String
        filter = "Report File (*.TXT)"


        ' The report always has the same name in the job folder, and Output mode overwrites the
        ' result of any earlier run.
        RptFileName = gsJobPath + "Bearing_and_Distance_SeriesOfPoints.txt"

        CSFilNum = FreeFile()
        FileOpen(CSFilNum, RptFileName, OpenMode.Output)

        ks = 0
        saPntList = Nothing

        ' Only one of the two lists is filled, by whichever radio button was checked. A point list
        ' splits straight into saPntList and ks becomes its element count.
        If sPntList.Length > 0 Then
            sSearchString = "EntireString"
            sPntList = EliminateSpaces(sPntList, sSearchString)

            saPntList = Split(sPntList, ",")
            ks = UBound(saPntList) + 1
        ElseIf sChnList.Length > 0 Then

            sSearchString = "EntireString"
            sChnList = EliminateSpaces(sChnList, sSearchString)

            saChnList = Split(sChnList, ",")
            m = UBound(saChnList)
            ' Each chain adds its first segment's start point and then the end point of every
            ' segment. For example, segments A-B, B-C and C-D give A, B, C, D. Chains are appended
            ' one after another, so method 2 also reports a line from the last point of one chain
            ' to the first point of the next.
            For ndx = 0 To m
                'Connect Chains through point list
                PointIndex = FindChainIndex(saChnList(ndx))
                If PointIndex > 0 Then 'Chain Exists
                    bOK = FindChainSegments(PointIndex, ChainStartPnt, ChainNumOfSeg)
                    For ksp = ChainStartPnt To ChainStartPnt + ChainNumOfSeg - 1
                        sFrom = gsXYZName(OBSint(ksp, 1))
                        sTo = gsXYZName(OBSint(ksp, 2))
                        If ksp = ChainStartPnt Then
                            ' The array grows by one element for each point added, so ks always
                            ' equals its length.
                            ReDim Preserve saPntList(ks)
                            saPntList(ks) = sFrom
                            ks = ks + 1
                        End If

                        ReDim Preserve saPntList(ks)
                        saPntList(ks) = sTo
                        ks = ks + 1
                    Next ksp
                Else
                    ' Missing chains are reported here, before the Point List header, because they
                    ' are found while the list is being built.
                    PrintLine(CSFilNum, "Error:  Chain " & saChnList(ndx) & " does not exist.")
                End If

            Next ndx
        End If

        ' Echoes the final expanded point list as one comma-separated line above the table.
        Print(CSFilNum, "Point List: ")
        For ndx = 0 To ks - 1
            Print(CSFilNum, saPntList(ndx))
            If ndx < ks - 1 Then
                Print(CSFilNum, ",")
            End If
        Next ndx
        PrintLine(CSFilNum, " ")
        PrintLine(CSFilNum, " ")
        PrintLine(CSFilNum, " ")
        ' The column headings match what PrintReportLine writes. The two extra columns appear only
        ' when the report option is checked.
        If Me.chkReport.Checked Then
            PrintLine(CSFilNum, "   Point to Point           Bearing        Horiz. Distance    Slope Dist.     Vert. Angle")
            PrintLine(CSFilNum, "--------------------    ---------------    ---------------    -----------    -------------")
        Else
            PrintLine(CSFilNum, "   Point to Point           Bearing        Horiz. Distance")
            PrintLine(CSFilNum, "--------------------    ---------------    ---------------")
        End If
        sDir = ""
        sDist = ""
        sSlopeDist = ""
        sVertAng = ""
        ' Method 1 gives one report line for each listed point, each measured from the reference
        ' point dN0/dE0/dZ0.
        If nMeth = 1 Then
            If ks > 0 Then
                For ndx = 0 To ks - 1
                    bOK = FindPoint(saPntList(ndx), False, PointIndex, dN1, dE1, dZ1)
                    If bOK Then
                        n = 1
                        ' Gives the horizontal distance in dSD and the direction in dDir from the
                        ' reference point to the listed point.
                        Call ComputeBearingAndDistance(n, dN0, dE0, dN1, dE1, dSD, dDir)

                        n = 2
                        sBeg = ""
                        sText = ""
                        sText1 = ""

                        Call ConvertAzimuth(n, dDir, sText1, sBeg, dVert, sText)
                        ' Builds the bearing text from dVert as degrees, minutes and seconds with
                        ' two decimal places, placed between the sBeg prefix and the sText suffix
                        ' returned by ConvertAzimuth.
                        sDir = sBeg & Format(dVert(0), "##0") & "°" & Format(dVert(1), "00") & "'" & Format(dVert(2), "00.00") & """" & sText

                        sDist = Format(dSD, "0.000")
                        ' Rounds dSD to the printed three decimals, so the slope distance is
                        ' worked out from the same horizontal value the report shows.
                        dSD = Val(sDist)

                        sVertAng = " "
                        sSlopeDist = " "
                        Vert = False
                        If chkReport.Checked And Not dZ0 = -99999 And Not dZ1 = -99999 Then
                            ' Slope distance is the hypotenuse of the horizontal distance and the
                            ' absolute height difference. For example, 30.000 horizontal and 4.000
                            ' vertical give sqrt(900 + 16) = 30.265. The angle is atan(4 / 30),
                            ' about 0.1326 radians, and the zero test on dSD avoids dividing by
                            ' zero for a coincident point.
                            dVA = (Math.Abs(dZ0 - dZ1))
                            dVD = Math.Sqrt((dSD * dSD) + (dVA * dVA))
                            sSlopeDist = Format(dVD, "0.000")
                            dVD = Val(sSlopeDist)
                            dHr = 0
                            If Not dSD = 0 Then
                                dHr = Math.Atan(dVA / dSD)
                            End If

                            n = 7
                            sBeg = ""
                            sText = ""
                            sText1 = ""

                            Call ConvertAzimuth(n, dHr, sText1, sBeg, dVert, sText)

                            ' dVA is always positive, so the sign is added here: negative when the
                            ' reference point is higher than the target.
                            If dZ0 > dZ1 Then
                                sVertAng = "-" & sText1
                            Else
                                sVertAng = sText1
                            End If
                            Vert = True
                        End If

                        Call PrintReportLine(CSFilNum, sBearing, saPntList(ndx), sDir, sDist, Vert, sSlopeDist, sVertAng)
                    Else
                        ' An empty entry in the list prints "Gap" instead of a missing-point
                        ' error.
                        If Len(saPntList(ndx)) > 0 Then
                            PrintLine(CSFilNum, "Error:  Point " & saPntList(ndx) & " does not exist.")
                        Else
                            PrintLine(CSFilNum, "Gap")
                        End If

                    End If
                Next
            End If
        ElseIf nMeth = 2 Then
            If ks > 0 Then
                For ndx = 0 To ks - 2
                    bOK = FindPoint(saPntList(ndx), False, PointIndex, dN1, dE1, dZ1)
                    If bOK Then
                        bOK = FindPoint(saPntList(ndx + 1), False, PointIndex, dN2, dE2, dZ2)
                        If bOK Then
                            n = 1
                            Call ComputeBearingAndDistance(n, dN1, dE1, dN2, dE2, dSD, dDir)
                            n = 2
                            sBeg = ""
                            sText = ""
                            sText1 = ""
                            Call ConvertAzimuth(n, dDir, sText1, sBeg, dVert, sText)
                            sDir = sBeg & Format(dVert(0), "##0") & "°" & Format(dVert(1), "00") & "'" & Format(dVert(2), "00.00") & """" & sText
                            sDist = Format(dSD, "0.000")
                            dSD = Val(sDist)

                            sVertAng = " "
                            sSlopeDist = " "
                            Vert = False
                            ' Same slope and angle working as method 1, but between the two
                            ' consecutive points. The angle is negative when the begin point is
                            ' higher than the end point.
                            If chkReport.Checked And Not dZ1 = -99999 And Not dZ2 = -99999 Then
                                dVA = (Math.Abs(dZ2 - dZ1))
                                dVD = Math.Sqrt((dSD * dSD) + (dVA * dVA))
                                sSlopeDist = Format(dVD, "0.000")
                                dVD = Val(sSlopeDist)
                                dHr = 0
                                If Not dSD = 0 Then
                                    dHr = Math.Atan(dVA / dSD)
                                End If
                                n = 7
                                sBeg = ""
                                sText = ""
                                sText1 = ""


                                Call ConvertAzimuth(n, dHr, sText1, sBeg, dVert, sText)
                                If dZ1 > dZ2 Then
                                    sVertAng = "-" & sText1
                                Else
                                    sVertAng = sText1
                                End If
                                Vert = True
                            End If

                            Call PrintReportLine(CSFilNum, saPntList(ndx), saPntList(ndx + 1), sDir, sDist, Vert, sSlopeDist, sVertAng)

                        ElseIf Len(saPntList(ndx + 1)) > 0 Then
                            PrintLine(CSFilNum, "Error:  End Point   " & saPntList(ndx + 1) & " does not exist.")
                        End If
                    Else
                        If Len(saPntList(ndx)) > 0 Then
                            PrintLine(CSFilNum, "Error:  Begin Point " & saPntList(ndx) & " does not exist.")
                        Else
                            PrintLine(CSFilNum, "Gap")
                        End If
                    End If
                Next
            End If
        End If
        ' The file must be closed before the Dir check and before the display form reads it
        ' through the global editfile.
        FileClose(CSFilNum)

        ' A non-empty result from Dir means the report file exists. It is then shown as a modal
        ' portrait report.
        If Dir(RptFileName) <> "" Then
            ' Call process file function
            RptForm = New frmDisplayReport
            editfile = RptFileName
            RptForm.Portrait = True
            RptForm.Name = "Calculate Bearing and Distance for a Series of Points Report"
            RptForm.Text = "Calculate Bearing and Distance for a Series of Points Report"
            nResult = RptForm.ShowDialog()
        Else
            MsgBox("Report File could not be created.  Filename: " & RptFileName)
        End If
    End Sub

    ''' <summary>
    ''' Pads each field with spaces into fixed columns and writes one table row. A loop from the
    ''' current length (or decimal position) to a limit adds one space per step and does nothing
    ''' when the value is already that wide. Values longer than the limit are not cut, so they push
    ''' later columns to the right.
    ''' </summary>
    Private Sub PrintReportLine(ByVal FilNum As Integer, ByVal sFromPt As String, ByVal sToPt As String, ByVal sBearing As String, ByVal sDist As String, ByVal bVert As Boolean, ByVal sSlopeDist As String, ByVal sVertAng As String)

        Dim ndx As Integer
        Dim n As Integer

        ' Point names are padded on the right to 9 characters. For example, "P12" gets 6 spaces.
        ndx = sFromPt.Length
        For n = ndx To 8
            sFromPt = sFromPt & " "
        Next

        ndx = sToPt.Length
        For n = ndx To 8
            sToPt = sToPt & " "
        Next

        ' The bearing is padded on the left to 15 characters, then on the right to 19. A
        ' 10-character bearing gets 5 spaces in front and 4 after.
        ndx = sBearing.Length
        For n = ndx To 14
            sBearing = " " & sBearing
        Next
        ndx = sBearing.Length
        For n = ndx To 18
            sBearing = sBearing & " "
        Next

        ' Lines the decimal point up at character 8 by padding on the left. For example, "123.456"
        ' has its point at 4, gets 4 spaces, and ends at 11 characters, then gets 3 more to reach
        ' 14. With no point, InStr returns 0 and 8 spaces are added.
        ndx = InStr(sDist, ".")
        For n = ndx To 7
            sDist = " " & sDist
        Next
        ndx = sDist.Length
        For n = ndx To 13
            sDist = sDist & " "
        Next
        If bVert Then
            ' The slope distance has its decimal point aligned at character 9 and is padded to 12
            ' characters. The vertical angle is right-aligned in 18 characters.
            ndx = InStr(sSlopeDist, ".")
            For n = ndx To 8
                sSlopeDist = " " & sSlopeDist
            Next
            ndx = sSlopeDist.Length
            For n = ndx To 11
                sSlopeDist = sSlopeDist & " "
            Next

            ndx = sVertAng.Length
            For n = ndx To 17
                sVertAng = " " & sVertAng
            Next

            PrintLine(FilNum, sFromPt & " to " & sToPt & "  " & sBearing & " " & sDist & " " & sSlopeDist & " " & sVertAng)

        Else
            PrintLine(FilNum, sFromPt & " to " & sToPt & "  " & sBearing & " " & sDist)
        End If
    End Sub

    ''' <summary>
    ''' Handles messages that carry selected drawing elements and decodes each one with
    ''' SelectedElementOf. For message 1025, each selected element goes to the first input whose
    ''' "active" toggle is checked, in this order: the reference point, then the points or chains of
    ''' tab 0, then those of tab 1. Every message is still passed on to the base form.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Dim i As Integer
        Dim sSearch As String
        Dim sFind As String
        Dim SElem As SelectedElement

        If m.Msg = 1026 Then
            'Received information from Digitize Form
            SElem = SelectedElementOf(m)

            For i = 0 To SElem.Count - 1

            Next i


        ElseIf m.Msg = 1025 Then
            'Move Digitized information to screen
            SElem = SelectedElementOf(m)
            For i = 0 To SElem.Count - 1
                ' The reference point box holds a single name, so each selected name replaces it
                ' and the last one wins.
                If Me.UsrctlSelectPointID1.chkEnterActive.Checked = True Then
                    Me.UsrctlSelectPointID1.txtPointID.Text = SElem.Name(i)
                ElseIf Me.UsrctlPointsForCalc1.chkEnterPntActive.Checked = True Then
                    'verifier for duplicate
                    If Me.UsrctlPointsForCalc1.txtPointList.Text.Length <= 0 Then
                        'insert the first name into the textbox
                        UsrctlPointsForCalc1.txtPointList.Text = SElem.Name(i)
                    Else
                        ' Commas are added around both the list and the name so that only whole
                        ' entries match. For example, "1" is not found in ",10,11," and is
                        ' appended.
                        sSearch = "," & UsrctlPointsForCalc1.txtPointList.Text & ","
                        sFind = "," & SElem.Name(i) & ","
                        If InStr(sSearch, sFind) <= 0 Then
                            'insert the text into the text box
                            Me.UsrctlPointsForCalc1.txtPointList.Text = Me.UsrctlPointsForCalc1.txtPointList.Text & "," & SElem.Name(i)
                            UsrctlPointsForCalc1.txtPointList.ScrollToCaret()
                        Else
                            ' A duplicate point is added only if the user confirms, because a path
                            ' may pass through the same point more than once.
                            If MsgBox("Point " & SElem.Name(i) & " is already in the list.  Select OK to Add.", MsgBoxStyle.OkCancel, "Duplicate Point") = MsgBoxResult.Ok Then
                                UsrctlPointsForCalc1.txtPointList.Text = UsrctlPointsForCalc1.txtPointList.Text & "," & SElem.Name(i)
                                UsrctlPointsForCalc1.txtPointList.ScrollToCaret()
                            End If


                        End If
                    End If
                ElseIf Me.UsrctlPointsForCalc1.chkEnterChnActive.Checked = True Then
                    'Is the first name put into the textbox
                    If Me.UsrctlPointsForCalc1.txtChainList.Text.Length <= 0 Then
                        UsrctlPointsForCalc1.txtChainList.Text = SElem.ChainID(i)
                    Else
                        ' Chains use the same whole-entry comma match as points, but a duplicate
                        ' chain is always refused and never appended.
                        sSearch = "," & UsrctlPointsForCalc1.txtChainList.Text & ","
                        sFind = "," & SElem.ChainID(i) & ","
                        If InStr(sSearch, sFind) <= 0 Then
                            UsrctlPointsForCalc1.txtChainList.Text = UsrctlPointsForCalc1.txtChainList.Text & "," & SElem.ChainID(i)
                            UsrctlPointsForCalc1.txtChainList.ScrollToCaret()
                        Else
                            MsgBox("Chain " & SElem.ChainID(i) & " is already in the list.")
                        End If
                    End If
                ElseIf Me.UsrctlPointsForCalc2.chkEnterPntActive.Checked = True Then
                    'verifier for duplicate
                    If Me.UsrctlPointsForCalc2.txtPointList.Text.Length <= 0 Then
                        'insert the first name into the textbox
                        UsrctlPointsForCalc2.txtPointList.Text = SElem.Name(i)
                    Else
                        ' Same confirmed-duplicate rule as the tab 0 point list, applied to the
                        ' tab 1 list.
                        sSearch = "," & UsrctlPointsForCalc2.txtPointList.Text & ","
                        sFind = "," & SElem.Name(i) & ","
                        If InStr(sSearch, sFind) <= 0 Then
                            'insert the text into the text box
                            Me.UsrctlPointsForCalc2.txtPointList.Text = Me.UsrctlPointsForCalc2.txtPointList.Text & "," & SElem.Name(i)
                            UsrctlPointsForCalc2.txtPointList.ScrollToCaret()
                        Else
                            If MsgBox("Point " & SElem.Name(i) & " is already in the list.  Select OK to Add.", MsgBoxStyle.OkCancel, "Duplicate Point") = MsgBoxResult.Ok Then
                                UsrctlPointsForCalc2.txtPointList.Text = UsrctlPointsForCalc2.txtPointList.Text & "," & SElem.Name(i)
                                UsrctlPointsForCalc2.txtPointList.ScrollToCaret()
                            End If


                        End If
                    End If
                ElseIf Me.UsrctlPointsForCalc2.chkEnterChnActive.Checked = True Then
                    If Me.UsrctlPointsForCalc2.txtChainList.Text.Length <= 0 Then
                        UsrctlPointsForCalc2.txtChainList.Text = SElem.ChainID(i)
                    Else
                        ' Same rule as the tab 0 chain list: a duplicate chain is reported and
                        ' never appended.
                        sSearch = "," & UsrctlPointsForCalc2.txtChainList.Text & ","
                        sFind = "," & SElem.ChainID(i) & ","
                        If InStr(sSearch, sFind) <= 0 Then
                            UsrctlPointsForCalc2.txtChainList.Text = UsrctlPointsForCalc2.txtChainList.Text & "," & SElem.ChainID(i)
                            UsrctlPointsForCalc2.txtChainList.ScrollToCaret()
                        Else
                            MsgBox("Chain " & SElem.ChainID(i) & " is already in the list.")
                        End If
                    End If
                End If
            Next

        End If
        ' Always passed on to the base form so that normal window messages are still handled.
        MyBase.WndProc(m)
    End Sub

End Class
