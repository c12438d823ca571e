' Lets the user pick a survey chain, decides whether it is open or closed, and writes distance,
' bearing and curve labels for its segments into an annotation file that each open drawing view
' then reloads. A chain is chosen either by typing its ID or through selection messages handled in
' WndProc. Both paths end in txtChainNumber_Leave, which highlights the chain and copies its
' points into the form-level arrays dPolyX, dPolyY, dPolyZ, sPntTyp, bGap and bRevCurve.
' cmdApply_Click later reads those arrays, gets the area and optional report through CWBUtil,
' rebuilds the .AGE file, redraws and then resets the form. CheckSettings keeps the name and unit
' controls in step with the chain state and the check boxes, and closing the form notifies the
' form that opened it.
Option Strict Off
Option Explicit On

Public Class frmChainAnnotate
    Inherits System.Windows.Forms.Form
    Dim IsInitializing As Boolean
    ''' <summary>
    ''' Chain ID that txtChainNumber_Leave last handled. Only a different, non-empty entry is
    ''' searched, drawn and highlighted again. Reset and close clear it so the same ID can be picked
    ''' again.
    ''' </summary>
    Dim prevtxtChainNumber As String
    Dim sAddInsertAppend As String
    Dim nTbNdx As Integer
    ''' <summary>
    ''' Form that opened this one. When this form closes it is sent a message carrying nTbNdx,
    ''' unless it is Nothing or already disposed.
    ''' </summary>
    Dim frmMyCaller As System.Windows.Forms.Form
    ''' <summary>
    ''' dPolyX, dPolyY and dPolyZ hold the easting, northing and elevation of each chain point,
    ''' indexed from 1 to Npts; slot 0 is never filled. txtChainNumber_Leave fills them and
    ''' cmdApply_Click reads them, so they always describe the chain that was loaded last.
    ''' </summary>
    Dim dPolyX() As Double
    Dim dPolyY() As Double
    Dim dPolyZ() As Double
    ''' <summary>
    ''' Mean elevation of the loaded points whose elevation is not -99999. It is used as the
    ''' elevation of the centroid label on closed shapes.
    ''' </summary>
    Dim dPolyZAvg As Double
    ''' <summary>
    ''' Point code for each point, copied from gsXYZGM. cmdApply_Click treats an upper-cased "C" as
    ''' a curve point, while the reverse-curve scan in the Leave handler compares the code as
    ''' stored.
    ''' </summary>
    Dim sPntTyp() As String
    ''' <summary>
    ''' Feature name taken from OBStag(chain_index, 0) when the chain is loaded; Apply passes it to
    ''' UpdateChainAttributes.
    ''' </summary>
    Dim sFeature As String
    ''' <summary>
    ''' Number of loaded points, which is one more than the chain's segment count because the last
    ''' segment adds both of its ends.
    ''' </summary>
    Dim Npts As Integer
    ''' <summary>
    ''' Set on each of three consecutive "C" points that ComputeReverseCurve accepted during
    ''' loading. Apply checks the flag on the point after the current one to choose reverse-curve
    ''' labels.
    ''' </summary>
    Dim bRevCurve() As Boolean
    ''' <summary>
    ''' True for a point whose X and Y both format to 0.000. No label is written for any segment
    ''' that starts or ends on such a point.
    ''' </summary>
    Dim bGap() As Boolean

    '-----------------------------------------------------------------------------------------
    '
    'Part of software package for
    'SURVEY DOCUMENT AND MANAGEMENT SYSTEM (SDMS)
    '
    '-----------------------------------------------------------------------------------------


    Public Property myCaller() As System.Windows.Forms.Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            frmMyCaller = Value
        End Set
    End Property
    ''' <summary>
    ''' Kept only so it can be sent back to myCaller in the message posted on close.
    ''' </summary>
    Public Property TbNdx() As Integer
        Get
            Return nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs the whole annotation pass for the chain ID in the text box, in a fixed order. First the
    ''' chain attributes are updated and the geometry file named by sError is written. That name is
    ''' then passed to ChainReportAndShapeArea for the area and optional report. Next the .AGE file
    ''' is rebuilt from the point arrays, the views are redrawn, the report is shown, the temporary
    ''' files are deleted, and cmdReset_Click clears the form. The point arrays come from the latest
    ''' txtChainNumber_Leave run, not from this method.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
        Dim success, hascurve As Boolean
        Dim AS_Renamed, area, jazim, AN16, dBearing, bearing As Double
        Dim snewPtnum() As Double
        Dim PA, PB, PC, PD, PE, PF, PG, PH, PI, PJ As Double
        Dim x, y, z, chdist, xx, yy, dDistance, BendAngle, OffsetI, centerrad, StartAzim, eblnbear As Double
        Dim xt, yt, zt, Sx, Sy As Double
        Dim iFile, i1, RevCrvNdx, CircleColor, direct As Integer
        Dim outform, outtype, informat As Short
        Dim nSuccess, maddtoStartAngle As Integer
        Dim SS() As String
        Dim tadirect, datsrc, sdms, Bsn, dmss, degs, annot_file, sError, ptTANA, annot, buf, sOut, sOutput As String
        Dim ArcLengthIndex, chain_index, i, i5, numfeatpts, ndxCA As Integer
        Dim units, azimmeters As Integer
        ' SS uses only slots 1 and 2, for the first and second label lines. snewPtnum is handed to
        ' every ConvertAzimuth call.
        ReDim SS(2)
        ReDim snewPtnum(3)

        ' An empty ID stops the method before any file is written or deleted.
        If Len(txtChainNumber.Text) <= 0 Then
            MsgBox("Please Select or Enter Chain ID")
            txtChainNumber.Focus()
            Exit Sub
        End If

        ' A negative index means no chain matches the typed ID. The ID is reported and focus goes
        ' back to the text box.
        chain_index = FindChainIndex(txtChainNumber.Text)
        If chain_index < 0 Then
            sOut = "Chain '" & txtChainNumber.Text & "' does not exist.  "
            MsgBox(sOut)
            txtChainNumber.Focus()
            Exit Sub
        End If
        datsrc = txtChainNumber.Text
        ptTANA = tbLabelNM.Text
        ' The label name falls back to the chain ID when the name box is empty. For example, chain
        ' "A12" with no name is passed on as "A12".
        If Len(ptTANA) <= 0 Then ptTANA = datsrc
        '4.4.32.1 changes
        '------------------------------------------------------------------------------------
        success = UpdateChainAttributes(datsrc, sFeature)

        '4.4.27.30 changes 
        ' Always create file for stats
        '---------------------------
        sOutput = "Output"
        ' Temporary geometry file whose name is gsJob plus ".~gm". It is written on every Apply,
        ' whatever the check boxes say, and deleted near the end of this method.
        sError = gsJob & ".~gm"
        nSuccess = WriteGeoFile(sError, datsrc, sOutput, 1)

        ' delete CoordGeometry.rpt file if it exists
        buf = gsJobPath & "CoordGeometry.rpt"

        ' The previous report is deleted on every run so an old one is never shown. buf is then
        ' emptied and only gets the report path back when cbReport is checked, so
        ' ChainReportAndShapeArea receives an empty name when no report is wanted.
        If My.Computer.FileSystem.FileExists(buf) Then Kill(buf)
        buf = "" ' set it to null
        If cbReport.Checked = True Then
            buf = gsJobPath & "CoordGeometry.rpt"
            If My.Computer.FileSystem.FileExists(buf) Then Kill(buf)
        End If
        '--------------------------------------------------------------------------

        If tbState.Text = "Closed Shape" Then
            outtype = 0
        Else
            outtype = 1
        End If

        outform = 1  'version 1
        ' CALCULATE AREA ALWAYS
        informat = 1
        ' Maps the selected unit text to informat. "Acres" or "Imperial/US" give 1, "Square Feet"
        ' 2, "Hectares" or "Metric" 3, and "Square Meters" 4. Any other text leaves the default of
        ' 1.
        If cboUnits.SelectedItem = "Acres" Or cboUnits.SelectedItem = "Imperial/US" Then
            informat = 1
        ElseIf cboUnits.SelectedItem = "Square Feet" Then
            informat = 2
        ElseIf cboUnits.SelectedItem = "Hectares" Or cboUnits.SelectedItem = "Metric" Then
            informat = 3
        ElseIf cboUnits.SelectedItem = "Square Meters" Then
            informat = 4
        End If

        ' area starts at 0 and is passed to ChainReportAndShapeArea along with the label name,
        ' geometry file, report path and format codes. Only closed shapes show the result below.
        area = 0
        CWBUtil.ChainReportAndShapeArea(ptTANA, sError, buf, outtype, outform, informat, area)


        If tbState.Text = "Closed Shape" Then
            ' An empty format string prints the value in general form, for example "Area = 2.5
            ' Acres". An open chain clears the output box instead.
            tbOutput.Text = "Area = " + Format(area, "") + " " + cboUnits.SelectedItem
        Else
            tbOutput.Text = ""
        End If

        ' The chain's .AGE file in the job folder is deleted on every run. It is written again
        ' only when at least one of the three labeling options is checked, so clearing all three
        ' removes the chain's annotation.
        annot_file = gsJobPath & Trim(datsrc) & ".AGE"
        If My.Computer.FileSystem.FileExists(annot_file) Then Kill(annot_file)

        '-------------------------------------------------
        ' Add features to the annotation file
        If cbAnnot.Checked Or cbLabelFig.Checked Or cbLabelDir.Checked Then

            ' iFile has not been assigned yet. The output file gets a fresh number from FreeFile,
            ' and the Finally block closes it even if a label computation throws.
            FileClose(iFile)
            iFile = FreeFile()
            FileOpen(iFile, annot_file, OpenMode.Output)
            Try

            ' The centroid label is written only for a closed shape with cbLabelFig checked. Its
            ' text is the name followed by the area line, for example "LOT1: Area = 2.5 Acres". It
            ' uses rotation 0, elevation dPolyZAvg and 6 before the text, and its position comes
            ' from CWBUtil.Centroid over the Npts points.
            If cbLabelFig.Checked = True And tbState.Text = "Closed Shape" Then

                ' Annotate Polygon Text at the centroid
                Call CWBUtil.Centroid(dPolyX, dPolyY, Npts, x, y, nSuccess)
                sOut = Trim(tbLabelNM.Text) & ": " & tbOutput.Text
                annot = "Annot, Text, " & Format(x, "0.000000") & ", " & _
                Format(y, "0.000000")
                annot = annot & ", " & Format(dPolyZAvg, "") & ", 0.000000, 6," & Trim(sOut)
                PrintLine(iFile, annot)
            End If

            ' ArcLengthIndex is 1 only when the first point is a curve point. It adds that point
            ' to the first run count and shifts ndxCA. It is reset to 0 at the end of every pass,
            ' so it only affects i1 = 1.
            If UCase(sPntTyp(1)) = "C" Then
                ArcLengthIndex = 1
            Else
                ArcLengthIndex = 0
            End If

            'This section will annotate a chain's elements.
            ' in a closed polygon the points at the beginning and end of each side of the polygon have a
            ' common point number, ending and beginning.

            If cbAnnot.Checked = True Or cbLabelDir.Checked = True Then

                ' Walks the segments i1 to i1+1. Several branches move i1 forward themselves, so
                ' one pass can handle several segments; the For increment then starts the next
                ' pass at the first point not yet labelled.
                For i1 = 1 To Npts - 1
                    numfeatpts = 0
                    ' numfeatpts counts the consecutive "C" points from i1+1 onward, plus
                    ' ArcLengthIndex. For example, codes L,C,C,C,L with i1 = 1 give 3, and codes
                    ' L,L give 0 because the inner count never starts.
                    If UCase(sPntTyp(i1 + 1)) = "C" Then
                        numfeatpts = ArcLengthIndex
                        For i5 = i1 + 1 To Npts
                            If UCase(sPntTyp(i5)) = "C" Then

                                numfeatpts = numfeatpts + 1
                            Else
                                Exit For
                            End If
                        Next
                    End If
                    tadirect = ""
                    ' This should handle all of the point and line cases

                    If numfeatpts = 2 Or numfeatpts > 3 Or numfeatpts = 1 And i1 = Npts - 1 Then

                        ' Last segment start in the run. For example, i1 = 4, numfeatpts = 5 and
                        ' ArcLengthIndex 0 give ndxCA = 8. Segments 4-5 through 8-9 are labelled,
                        ' i1 is set to 8, and the loop goes on from 9.
                        ndxCA = i1 + numfeatpts - 1 - ArcLengthIndex
                        For i = i1 To ndxCA    ' i is beginning of segment numfeatpts is the length of the segment

                            ' Segments that touch a gap point are skipped. Each label is placed at
                            ' the segment midpoint, with the elevation averaged from both ends.
                            If bGap(i) = False And bGap(i + 1) = False Then

                                x = (dPolyX(i) + dPolyX(i + 1)) / 2
                                y = (dPolyY(i) + dPolyY(i + 1)) / 2
                                z = (dPolyZ(i) + dPolyZ(i + 1)) / 2
                                azimmeters = 1
                                ' The call supplies dDistance. Its bearing output is replaced by
                                ' the angle worked out below, except when the segment has no X
                                ' change.
                                Call CWBUtil.ComputeBearingAndDistance(azimmeters, dPolyX(i), dPolyY(i), _
                                                               dPolyX(i + 1), dPolyY(i + 1), _
                                                               dDistance, dBearing)

                                ' Label rotation from the deltas: atan(dy/dx), plus pi when dx <
                                ' 0, then moved into 0..2pi, measured from the +X axis. For
                                ' example, dx = -1, dy = -1 give 0.785 + pi = 3.927 with "<<". dx
                                ' = 1, dy = -1 give -0.785 + 2pi = 5.498 with ">>". When dx = 0,
                                ' the angle from ComputeBearingAndDistance is kept and "<<" is
                                ' used.
                                xx = dPolyX(i + 1) - dPolyX(i)
                                yy = dPolyY(i + 1) - dPolyY(i)
                                jazim = 0
                                tadirect = ">>" 'initialize auto rotate direction to east always forward
                                If xx <> 0 Then
                                    jazim = Math.Atan(yy / xx)
                                    If xx < 0 Then

                                        jazim = jazim + 3.14159265358979
                                        tadirect = "<<" 'auto rotate backward to the west
                                    End If
                                    If jazim < 0 Then
                                        jazim = jazim + 6.28318530717959
                                    End If
                                    dBearing = jazim
                                Else
                                    tadirect = "<<" 'auto rotate backward to the west
                                End If
                                units = 2
                                degs = ""
                                dmss = ""
                                sdms = ""
                                ' With units 2, ConvertAzimuth fills sdms from the rotation angle;
                                ' that text follows the distance in the label.
                                Call CWBUtil.ConvertAzimuth(units, dBearing, sdms, _
                                                    degs, snewPtnum, dmss)
                                ' Metric labels use three decimals and " M", others two decimals
                                ' and " FT". For example, 12.3456 becomes "12.346 M" or "12.35
                                ' FT".
                                If strMetric_Imperial = "M" Then
                                    SS(1) = Format(dDistance, "0.000") + " M  " + sdms
                                Else
                                    SS(1) = Format(dDistance, "0.00") + " FT  " + sdms
                                End If
                                If cbLabelDir.Checked = True Then
                                    ' With direction labels on, the arrow string is placed on both
                                    ' sides of the text, for example ">>  12.35 FT  ...  >>".
                                    SS(1) = tadirect + "  " + SS(1) + "  " + tadirect
                                End If
                                AS_Renamed = dBearing
                                ' AN16 is the rotation turned a quarter turn and wrapped past 2pi.
                                ' For example, 5.0 + 1.5708 = 6.5708 becomes 0.2876. It is
                                ' converted to text in Bsn by the next ConvertAzimuth call.
                                AN16 = dBearing + 1.5707963267949
                                If AN16 > 6.28318530717959 Then
                                    AN16 = AN16 - 6.28318530717959
                                End If

                                units = 2
                                degs = ""
                                dmss = ""
                                Bsn = ""
                                Call CWBUtil.ConvertAzimuth(units, AN16, Bsn, _
                                                    degs, snewPtnum, dmss)
                                ' Each line is "Annot, Text, X, Y, Z, rotation, 8," followed by
                                ' the text, with Z in general format. cbAnnot writes the distance
                                ' and bearing text; with only cbLabelDir checked, just the arrow
                                ' string is written.
                                If cbAnnot.Checked = True Then
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                    annot = annot & SS(1)
                                    PrintLine(iFile, annot)

                                ElseIf cbLabelDir.Checked = True Then
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                    annot = annot & tadirect
                                    PrintLine(iFile, annot)

                                End If
                            End If

                        Next i
                        i1 = ndxCA
                    ElseIf numfeatpts = 1 Or numfeatpts = 3 Then

                        ' Annotate Polygon Text:
                        ' R = rrr.rr CD = rrr.rr CB = bbbbbb

                        If bRevCurve(i1 + 1) = True And numfeatpts = 3 Then

                            If bGap(i1) = False And bGap(i1 + 1) = False Then

                                x = (dPolyX(i1) + dPolyX(i1 + 1)) / 2
                                y = (dPolyY(i1) + dPolyY(i1 + 1)) / 2
                                z = (dPolyZ(i1) + dPolyZ(i1 + 1)) / 2
                                azimmeters = 1
                                Call CWBUtil.ComputeBearingAndDistance(azimmeters, dPolyX(i1), dPolyY(i1), _
                                                               dPolyX(i1 + 1), dPolyY(i1 + 1), _
                                                               dDistance, dBearing)

                                xx = dPolyX(i1 + 1) - dPolyX(i1)
                                yy = dPolyY(i1 + 1) - dPolyY(i1)
                                jazim = 0
                                tadirect = ">>" 'initialize auto rotate direction to east always forward
                                If xx <> 0 Then
                                    jazim = Math.Atan(yy / xx)
                                    If xx < 0 Then

                                        jazim = jazim + 3.14159265358979
                                        tadirect = "<<" 'auto rotate backward to the west
                                    End If
                                    If jazim < 0 Then
                                        jazim = jazim + 6.28318530717959
                                    End If
                                    dBearing = jazim
                                Else
                                    tadirect = "<<" 'auto rotate backward to the west
                                End If
                                units = 2
                                degs = ""
                                dmss = ""
                                sdms = ""
                                Call CWBUtil.ConvertAzimuth(units, dBearing, sdms, _
                                                    degs, snewPtnum, dmss)
                                If strMetric_Imperial = "M" Then
                                    SS(1) = Format(dDistance, "0.000") + " M  " + sdms
                                Else
                                    SS(1) = Format(dDistance, "0.00") + " FT  " + sdms
                                End If
                                If cbLabelDir.Checked = True Then
                                    SS(1) = tadirect + "  " + SS(1) + "  " + tadirect
                                End If
                                AS_Renamed = dBearing
                                AN16 = dBearing + 1.5707963267949
                                If AN16 > 6.28318530717959 Then
                                    AN16 = AN16 - 6.28318530717959
                                End If

                                units = 2
                                degs = ""
                                dmss = ""
                                Bsn = ""
                                Call CWBUtil.ConvertAzimuth(units, AN16, Bsn, _
                                                    degs, snewPtnum, dmss)
                                If cbAnnot.Checked = True Then
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                    annot = annot & SS(1)
                                    PrintLine(iFile, annot)

                                ElseIf cbLabelDir.Checked = True Then
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                    annot = annot & tadirect
                                    PrintLine(iFile, annot)

                                End If
                            End If
                            i1 = i1 + 1


                            ' ComputeReverseCurve gets five points, i1-1 to i1+3. That is the same
                            ' window the Leave scan tested when it flagged this triple, so the
                            ' flag and the values used here come from the same geometry.
                            hascurve = CWBUtil.ComputeReverseCurve(dPolyX(i1 - 1), dPolyY(i1 - 1), dPolyX(i1), dPolyY(i1), _
                            dPolyX(i1 + 1), dPolyY(i1 + 1), dPolyX(i1 + 2), dPolyY(i1 + 2), _
                            dPolyX(i1 + 3), dPolyY(i1 + 3), _
                            PA, PB, PC, PD, PE, RevCrvNdx, PF, PG, PH, PI, PJ, CircleColor)
                            ' 4.4.27.37 changes
                            ' labels for the first curve of the reverse curve

                            If bGap(i1) = False And bGap(i1 + 1) = False Then

                                ' Label elevation for the first arc chord. It defaults to -100.0
                                ' and becomes the average only when both ends have an elevation
                                ' other than -99999.
                                xt = (dPolyX(i1) + dPolyX(i1 + 1)) / 2
                                yt = (dPolyY(i1) + dPolyY(i1 + 1)) / 2
                                zt = -100.0
                                If dPolyZ(i1) <> -99999 And dPolyZ(i1 + 1) <> -99999 Then
                                    zt = (dPolyZ(i1) + dPolyZ(i1 + 1)) / 2
                                End If
                                azimmeters = 1
                                ' chdist is the chord length between the arc's two points and is
                                ' printed as CD. The bearing of the chord is reworked below and
                                ' printed as CB.
                                Call CWBUtil.ComputeBearingAndDistance(azimmeters, dPolyX(i1), dPolyY(i1), _
                                                               dPolyX(i1 + 1), dPolyY(i1 + 1), _
                                                               chdist, dBearing)

                                xx = dPolyX(i1 + 1) - dPolyX(i1)
                                yy = dPolyY(i1 + 1) - dPolyY(i1)
                                jazim = 0
                                tadirect = ">>" 'initialize auto rotate direction to east always forward
                                If xx <> 0 Then
                                    jazim = Math.Atan(yy / xx)
                                    If xx < 0 Then

                                        jazim = jazim + 3.14159265358979
                                        tadirect = "<<" 'auto rotate backward to the west
                                    End If
                                    If jazim < 0 Then
                                        jazim = jazim + 6.28318530717959
                                    End If
                                    dBearing = jazim
                                Else
                                    tadirect = "<<" 'auto rotate backward to the west
                                End If
                                units = 2
                                degs = ""
                                dmss = ""
                                sdms = ""
                                Call CWBUtil.ConvertAzimuth(units, dBearing, sdms, _
                                                    degs, snewPtnum, dmss)
                                azimmeters = 1
                                ' The radius printed as R is PC as it stands after the azimmeters
                                ' = 2 call, which starts at PA, PB. Three decimals with " M" are
                                ' used for metric, two with " FT" otherwise.
                                Call CWBUtil.ComputeBearingAndDistance(azimmeters, PA, PB, xt, yt, dDistance, bearing)
                                azimmeters = 2
                                Call CWBUtil.ComputeBearingAndDistance(azimmeters, PA, PB, x, y, PC, bearing)
                                z = zt
                                If strMetric_Imperial = "M" Then
                                    SS(1) = "R = " & Format(PC, "0.000") & " M  CD = " & _
                                    Format(chdist, "0.000") & " M"
                                Else
                                    SS(1) = "R = " & Format(PC, "0.00") & " FT  CD = " & _
                                    Format(chdist, "0.00") & " FT"
                                End If
                                ' The second line is "CB = " with the chord bearing text. It is
                                ' written at the same point and rotation as the R/CD line, with 6
                                ' instead of 8.
                                SS(2) = "CB = " + sdms
                                If cbLabelDir.Checked = True Then
                                    SS(1) = tadirect + "  " + SS(1) + "  " + tadirect
                                End If
                                AN16 = dBearing + 1.5707963267949
                                If AN16 > 6.28318530717959 Then
                                    AN16 = AN16 - 6.28318530717959
                                End If

                                units = 2
                                degs = ""
                                dmss = ""
                                Bsn = ""
                                Call CWBUtil.ConvertAzimuth(units, AN16, Bsn, _
                                                    degs, snewPtnum, dmss)
                                If cbAnnot.Checked = True Then
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                    annot = annot & SS(1)
                                    PrintLine(iFile, annot)
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 6,"
                                    annot = annot & SS(2)
                                    PrintLine(iFile, annot)
                                ElseIf cbLabelDir.Checked = True Then
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                    annot = annot & tadirect
                                    PrintLine(iFile, annot)
                                End If
                            End If
                            ' labels for the second curve of the reverse curve
                            If bGap(i1 + 1) = False And bGap(i1 + 2) = False Then

                                xt = (dPolyX(i1 + 1) + dPolyX(i1 + 2)) / 2
                                yt = (dPolyY(i1 + 1) + dPolyY(i1 + 2)) / 2
                                zt = -100.0
                                If dPolyZ(i1 + 1) <> -99999 And dPolyZ(i1 + 2) <> -99999 Then
                                    zt = (dPolyZ(i1 + 1) + dPolyZ(i1 + 2)) / 2
                                End If
                                azimmeters = 1
                                Call CWBUtil.ComputeBearingAndDistance(azimmeters, dPolyX(i1 + 1), dPolyY(i1 + 1), _
                                                               dPolyX(i1 + 2), dPolyY(i1 + 2), _
                                                               chdist, dBearing)

                                xx = dPolyX(i1 + 2) - dPolyX(i1 + 1)
                                yy = dPolyY(i1 + 2) - dPolyY(i1 + 1)
                                jazim = 0
                                tadirect = ">>" 'initialize auto rotate direction to east always forward
                                If xx <> 0 Then
                                    jazim = Math.Atan(yy / xx)
                                    If xx < 0 Then

                                        jazim = jazim + 3.14159265358979
                                        tadirect = "<<" 'auto rotate backward to the west
                                    End If
                                    If jazim < 0 Then
                                        jazim = jazim + 6.28318530717959
                                    End If
                                    dBearing = jazim
                                Else
                                    tadirect = "<<" 'auto rotate backward to the west
                                End If
                                units = 2
                                degs = ""
                                dmss = ""
                                sdms = ""
                                Call CWBUtil.ConvertAzimuth(units, dBearing, sdms, _
                                                    degs, snewPtnum, dmss)
                                azimmeters = 1
                                Call CWBUtil.ComputeBearingAndDistance(azimmeters, PF, PG, xt, yt, dDistance, bearing)
                                azimmeters = 2
                                Call CWBUtil.ComputeBearingAndDistance(azimmeters, PF, PG, x, y, PH, bearing)
                                z = zt
                                If strMetric_Imperial = "M" Then
                                    SS(1) = "R = " & Format(PH, "0.000") & " M  CD = " & _
                                    Format(chdist, "0.000") & " M"
                                Else
                                    SS(1) = "R = " & Format(PH, "0.00") & " FT  CD = " & _
                                    Format(chdist, "0.00") & " FT"
                                End If
                                SS(2) = "CB = " + sdms
                                If cbLabelDir.Checked = True Then
                                    SS(1) = tadirect + "  " + SS(1) + "  " + tadirect
                                End If
                                AN16 = dBearing + 1.5707963267949
                                If AN16 > 6.28318530717959 Then
                                    AN16 = AN16 - 6.28318530717959
                                End If

                                units = 2
                                degs = ""
                                dmss = ""
                                Bsn = ""
                                Call CWBUtil.ConvertAzimuth(units, AN16, Bsn, _
                                                    degs, snewPtnum, dmss)
                                OffsetI = 5.0
                                ' Before the second arc's lines are written at x, y, z,
                                ' PntAtBrngDist is called with the chord midpoint, the
                                ' quarter-turned bearing text Bsn and an offset of 5.0.
                                Call CWBUtil.PntAtBrngDist(xt, yt, zt, x, y, z, Bsn, OffsetI)

                                If cbAnnot.Checked = True Then
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                    annot = annot & SS(1)
                                    PrintLine(iFile, annot)
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 6,"
                                    annot = annot & SS(2)
                                    PrintLine(iFile, annot)
                                ElseIf cbLabelDir.Checked = True Then
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                    annot = annot & tadirect
                                    PrintLine(iFile, annot)
                                End If

                            End If
                            ' This second step leaves i1 on the middle point of the reverse curve,
                            ' so the loop's own increment starts the next pass at the curve's last
                            ' point.
                            i1 = i1 + 1
                        ElseIf bRevCurve(i1) = False Then
                            If numfeatpts = 3 And ArcLengthIndex = 0 Then

                                If bGap(i1) = False And bGap(i1 + 1) = False Then

                                    x = (dPolyX(i1) + dPolyX(i1 + 1)) / 2
                                    y = (dPolyY(i1) + dPolyY(i1 + 1)) / 2
                                    z = (dPolyZ(i1) + dPolyZ(i1 + 1)) / 2

                                    azimmeters = 1
                                    Call CWBUtil.ComputeBearingAndDistance(azimmeters, dPolyX(i1), dPolyY(i1), _
                                                                   dPolyX(i1 + 1), dPolyY(i1 + 1), _
                                                                   dDistance, dBearing)

                                    xx = dPolyX(i1 + 1) - dPolyX(i1)
                                    yy = dPolyY(i1 + 1) - dPolyY(i1)
                                    jazim = 0
                                    tadirect = ">>" 'initialize auto rotate direction to east always forward
                                    If xx <> 0 Then
                                        jazim = Math.Atan(yy / xx)
                                        If xx < 0 Then

                                            jazim = jazim + 3.14159265358979
                                            tadirect = "<<" 'auto rotate backward to the west
                                        End If
                                        If jazim < 0 Then
                                            jazim = jazim + 6.28318530717959
                                        End If
                                        dBearing = jazim
                                    Else
                                        tadirect = "<<" 'auto rotate backward to the west
                                    End If
                                    units = 2
                                    degs = ""
                                    dmss = ""
                                    sdms = ""
                                    Call CWBUtil.ConvertAzimuth(units, dBearing, sdms, _
                                                        degs, snewPtnum, dmss)
                                    If strMetric_Imperial = "M" Then
                                        SS(1) = Format(dDistance, "0.000") + " M  " + sdms
                                    Else
                                        SS(1) = Format(dDistance, "0.00") + " FT  " + sdms
                                    End If
                                    '4.4.24.4 changes

                                    AS_Renamed = dBearing
                                    If cbLabelDir.Checked = True Then
                                        SS(1) = tadirect + "  " + SS(1) + "  " + tadirect
                                    End If
                                    AN16 = dBearing + 1.5707963267949
                                    If AN16 > 6.28318530717959 Then
                                        AN16 = AN16 - 6.28318530717959
                                    End If

                                    units = 2
                                    degs = ""
                                    dmss = ""
                                    Bsn = ""
                                    Call CWBUtil.ConvertAzimuth(units, AN16, Bsn, _
                                                        degs, snewPtnum, dmss)

                                    If cbAnnot.Checked = True Then
                                        annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                        annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                        annot = annot & SS(1)
                                        PrintLine(iFile, annot)

                                    ElseIf cbLabelDir.Checked = True Then
                                        annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                        annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                        annot = annot & tadirect
                                        PrintLine(iFile, annot)

                                    End If

                                End If
                                i1 = i1 + 1

                            End If
                            ' Annotate Polygon Text:
                            ' R = rrr.rr CD = rrr.rr CB = bbbbbb
                            If bGap(i1) = False And bGap(i1 + 2) = False Then

                                xt = (dPolyX(i1) + dPolyX(i1 + 2)) / 2
                                yt = (dPolyY(i1) + dPolyY(i1 + 2)) / 2
                                zt = -100.0
                                If dPolyZ(i1) <> -99999 And dPolyZ(i1 + 2) <> -99999 Then
                                    zt = (dPolyZ(i1) + dPolyZ(i1 + 2)) / 2
                                End If
                                azimmeters = 1
                                Call CWBUtil.ComputeBearingAndDistance(azimmeters, dPolyX(i1), dPolyY(i1), _
                                                               dPolyX(i1 + 2), dPolyY(i1 + 2), _
                                                               chdist, dBearing)

                                xx = dPolyX(i1 + 2) - dPolyX(i1)
                                yy = dPolyY(i1 + 2) - dPolyY(i1)
                                jazim = 0
                                tadirect = ">>" 'initialize auto rotate direction to east always forward
                                If xx <> 0 Then
                                    jazim = Math.Atan(yy / xx)
                                    If xx < 0 Then

                                        jazim = jazim + 3.14159265358979
                                        tadirect = "<<" 'auto rotate backward to the west
                                    End If
                                    If jazim < 0 Then
                                        jazim = jazim + 6.28318530717959
                                    End If
                                    dBearing = jazim
                                Else
                                    tadirect = "<<" 'auto rotate backward to the west
                                End If
                                units = 2
                                degs = ""
                                dmss = ""
                                sdms = ""
                                Call CWBUtil.ConvertAzimuth(units, dBearing, sdms, _
                                                    degs, snewPtnum, dmss)
                                ' ComputeCenter works from the three arc points. centerrad is
                                ' printed as R, and StartAzim, BendAngle and direct go to
                                ' CalculateSweep on the _3DDraw form, which returns eblnbear.
                                success = CWBUtil.ComputeCenter(dPolyX(i1), dPolyY(i1), _
                                        dPolyX(i1 + 1), dPolyY(i1 + 1), dPolyX(i1 + 2), _
                                                        dPolyY(i1 + 2), centerrad, StartAzim, _
                                                        BendAngle, Sx, Sy, direct)

                                ' 7.5.6 changes
                                Call My.Forms._3DDraw.CalculateSweep(eblnbear, maddtoStartAngle, StartAzim, BendAngle, direct)
                                ' When eblnbear is more than pi, the bearing runs from the chord
                                ' midpoint toward Sx, Sy. Otherwise it runs from Sx, Sy toward the
                                ' midpoint.
                                If eblnbear > 3.14159265358979 Then
                                    azimmeters = 1
                                    Call CWBUtil.ComputeBearingAndDistance(azimmeters, xt, yt, Sx, Sy, _
                                                                  dDistance, bearing)
                                Else
                                    azimmeters = 1
                                    Call CWBUtil.ComputeBearingAndDistance(azimmeters, Sx, Sy, xt, yt, _
                                                                   dDistance, bearing)
                                End If

                                azimmeters = 2
                                Call CWBUtil.ComputeBearingAndDistance(azimmeters, Sx, Sy, x, y, _
                                                               centerrad, bearing)
                                z = zt

                                If strMetric_Imperial = "M" Then
                                    SS(1) = "R = " & Format(centerrad, "0.000") & " M  CD = " & _
                                    Format(chdist, "0.000") & " M"
                                Else
                                    SS(1) = "R = " & Format(centerrad, "0.00") & " FT  CD = " & _
                                    Format(chdist, "0.00") & " FT"
                                End If
                                ' CB is the bearing text of the chord from the arc's start point
                                ' to its end point.
                                SS(2) = "CB = " + sdms
                                ' 4.4.24.4 changes

                                If cbLabelDir.Checked = True Then
                                    SS(1) = tadirect + "  " + SS(1) + "  " + tadirect
                                End If
                                AN16 = dBearing + 1.5707963267949
                                If AN16 > 6.28318530717959 Then
                                    AN16 = AN16 - 6.28318530717959
                                End If

                                units = 2
                                degs = ""
                                dmss = ""
                                Bsn = ""
                                Call CWBUtil.ConvertAzimuth(units, AN16, Bsn, _
                                                    degs, snewPtnum, dmss)
                                If cbAnnot.Checked = True Then
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                    annot = annot & SS(1)
                                    PrintLine(iFile, annot)
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 6,"
                                    annot = annot & SS(2)
                                    PrintLine(iFile, annot)
                                ElseIf cbLabelDir.Checked = True Then
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                    annot = annot & tadirect
                                    PrintLine(iFile, annot)
                                End If

                            End If
                            ' This step leaves i1 on the arc's middle point, so the next pass
                            ' starts at the arc's end point.
                            i1 = i1 + 1


                        End If


                    Else

                        ' Plain case (no curve points ahead): one label for segment i1 to i1+1,
                        ' unless either end is a gap point.
                        If bGap(i1) = False And bGap(i1 + 1) = False Then

                            x = (dPolyX(i1) + dPolyX(i1 + 1)) / 2
                            y = (dPolyY(i1) + dPolyY(i1 + 1)) / 2
                            z = (dPolyZ(i1) + dPolyZ(i1 + 1)) / 2
                            azimmeters = 1
                            Call CWBUtil.ComputeBearingAndDistance(azimmeters, dPolyX(i1), dPolyY(i1), _
                                                           dPolyX(i1 + 1), dPolyY(i1 + 1), _
                                                           dDistance, dBearing)

                            xx = dPolyX(i1 + 1) - dPolyX(i1)
                            yy = dPolyY(i1 + 1) - dPolyY(i1)
                            jazim = 0
                            tadirect = ">>" 'initialize auto rotate direction to east always forward
                            If xx <> 0 Then
                                jazim = Math.Atan(yy / xx)
                                If xx < 0 Then

                                    jazim = jazim + 3.14159265358979
                                    tadirect = "<<" 'auto rotate backward to the west
                                End If
                                If jazim < 0 Then
                                    jazim = jazim + 6.28318530717959
                                End If
                                dBearing = jazim
                            Else
                                tadirect = "<<" 'auto rotate backward to the west
                            End If
                            units = 2
                            degs = ""
                            dmss = ""
                            sdms = ""
                            '7.8.8 changes; do not annotate side of 0
                            Call CWBUtil.ConvertAzimuth(units, dBearing, sdms, _
                                                degs, snewPtnum, dmss)
                            ' Zero-length sides are not labelled. Any distance that formats to
                            ' "0.000", for example 0.0004, writes no line for either option.
                            If Format(dDistance, "0.000") <> "0.000" Then

                                If strMetric_Imperial = "M" Then
                                    SS(1) = Format(dDistance, "0.000") + " M  " + sdms
                                Else
                                    SS(1) = Format(dDistance, "0.00") + " FT  " + sdms
                                End If
                                ' 4.4.24.4 changes

                                If cbLabelDir.Checked = True Then
                                    SS(1) = tadirect + "  " + SS(1) + "  " + tadirect
                                End If
                                AS_Renamed = dBearing
                                AN16 = dBearing + 1.5707963267949
                                If AN16 > 6.28318530717959 Then
                                    AN16 = AN16 - 6.28318530717959
                                End If

                                units = 2
                                degs = ""
                                dmss = ""
                                Bsn = ""
                                Call CWBUtil.ConvertAzimuth(units, AN16, Bsn, _
                                                    degs, snewPtnum, dmss)

                                If cbAnnot.Checked = True Then
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                    annot = annot & SS(1)
                                    PrintLine(iFile, annot)

                                ElseIf cbLabelDir.Checked = True Then
                                    annot = "Annot, Text, " & Format(x, "0.000000") & ", " & Format(y, "0.000000")
                                    annot = annot & ", " & Format(z, "") & ", " & Format(dBearing, "0.000000") & ", 8,"
                                    annot = annot & tadirect
                                    PrintLine(iFile, annot)

                                End If
                            End If

                        End If
                        ' end of labeling and annotating

                    End If


                    ' Cleared after the first pass, so only i1 = 1 ever counts a leading curve
                    ' point.
                    ArcLengthIndex = 0
                Next

            End If

            Finally
                FileClose(iFile)
            End Try

            'redraw all annotation
            '4.4.30 changes
            For i1 = 1 To View.MaxDrawWin
                If View(i1) IsNot Nothing Then
                    AnnotateGeometry(View(i1), i1, annot_file, False, 0)
                End If
            Next

        End If

        ' Redraw runs on every Apply, whether or not annotation was written.
        ReDraw(0)
        If cbReport.Checked = True Then
            ' editfile is set to the report path before the check. The report window gets its
            ' title and bounds here, and ShowDialog blocks until the user closes it.
            editfile = buf
            'check that file is there

            If My.Computer.FileSystem.FileExists(editfile) = False Then

                MsgBox("The Coordinate Geometry Report File " & editfile & " does not exist.", MsgBoxStyle.Exclamation)

            Else

                Dim DisplayRpt As New frmDisplayReport

                DisplayRpt.Text = "Coordinate Geometry Report"
                DisplayRpt.SetBounds(6, 24, 1125, 540)
                nSuccess = DisplayRpt.ShowDialog()

                'Report form is displayed, wait for user to close form
            End If
        End If
        ' FORT.19 in the job folder and the temporary geometry file are deleted after the report
        ' closes. cmdReset_Click then clears the chain so another can be picked.
        If My.Computer.FileSystem.FileExists(gsJobPath & "FORT.19") Then Kill(gsJobPath & "FORT.19")
        If My.Computer.FileSystem.FileExists(sError) Then Kill(sError)
        'reset
        cmdReset_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Clears highlights in all views and unchecks the "tbrChAnnot" button on frmCogoChains's
    ''' toolbar. Closing then runs the FormClosed handler, which notifies the caller.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        View.UnhighlightAll()
        CType(My.Forms.frmCogoChains.Toolbar.Items("tbrChAnnot"), System.Windows.Forms.ToolStripButton).Checked = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the form to its starting state and enables chain entry again. Setting
    ''' gnFirstChainIndex to 0 lets WndProc accept a new selection.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        txtChainNumber.Enabled = True

        cbAnnot.Checked = True
        cbLabelDir.Checked = True
        cbReport.Checked = True
        cbLabelFig.Checked = True

        cbAnnot.Visible = True
        cbLabelDir.Visible = True
        cbReport.Visible = True

        cboUnits.Items.Clear()
        cboUnits.Enabled = True

        ' The unit choices follow strMetric_Imperial. "F" gives Acres and Square Feet, "M" gives
        ' Hectares and Square Meters, and any other value gives all four; the first entry is
        ' always selected.
        If strMetric_Imperial = "F" Then
            cboUnits.Items.Add("Acres")
            cboUnits.Items.Add("Square Feet")
        ElseIf strMetric_Imperial = "M" Then
            cboUnits.Items.Add("Hectares")
            cboUnits.Items.Add("Square Meters")
        Else
            cboUnits.Items.Add("Acres")
            cboUnits.Items.Add("Square Feet")
            cboUnits.Items.Add("Hectares")
            cboUnits.Items.Add("Square Meters")
        End If
        cboUnits.SelectedIndex = 0
        lblUnits.Text = "Area Units:"
        View.UnhighlightAll()
        tbState.Text = ""
        tbOutput.Text = ""
        txtChainNumber.Text = ""
        ' When focus actually moves to the text box, its Enter handler runs and turns selection in
        ' the views back on.
        txtChainNumber.Focus()
        prevtxtChainNumber = ""
        gnFirstChainIndex = 0
        View.StatusBar1.Items(0).Text = "Select Chain"
        ' Runs last so visibility matches the cleared state; with tbState empty, the name controls
        ' are hidden.
        CheckSettings()
    End Sub

    ''' <summary>
    ''' Sets the same defaults as reset without clearing the chain text or index, then applies
    ''' CheckSettings.
    ''' </summary>
    Private Sub frmChainAnnotate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        View.StatusBar1.Items(0).Text = "Select Chain"
        tbState.Text = ""
        tbOutput.Text = ""
        cbAnnot.Checked = True
        cbLabelDir.Checked = True
        cbReport.Checked = True
        cbLabelFig.Checked = True
        cbAnnot.Visible = True
        cbLabelDir.Visible = True
        cbReport.Visible = True
        cboUnits.Items.Clear()
        cboUnits.Enabled = True
        If strMetric_Imperial = "F" Then
            cboUnits.Items.Add("Acres")
            cboUnits.Items.Add("Square Feet")
        ElseIf strMetric_Imperial = "M" Then
            cboUnits.Items.Add("Hectares")
            cboUnits.Items.Add("Square Meters")
        Else
            cboUnits.Items.Add("Acres")
            cboUnits.Items.Add("Square Feet")
            cboUnits.Items.Add("Hectares")
            cboUnits.Items.Add("Square Meters")
        End If
        cboUnits.SelectedIndex = 0
        lblUnits.Text = "Area Units:"
        CheckSettings()
    End Sub

    ''' <summary>
    ''' Clears the shared selection indexes gnFirstChainIndex and gnCurXYZIndex, notifies the
    ''' calling form, and turns off the digitize and select modes in View.
    ''' </summary>
    Private Sub frmChainAnnotate_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        prevtxtChainNumber = ""
        gnFirstChainIndex = 0
        gnCurXYZIndex = 0

        If frmMyCaller IsNot Nothing Then
            If Not frmMyCaller.IsDisposed Then
                ' IsDisposed is checked first because reading Handle on a disposed form throws
                ' ObjectDisposedException. nTbNdx goes in the last argument of message &H414.
                SendMessage(frmMyCaller.Handle, &H414, 0, nTbNdx)
            End If
        End If
        View.DeactivateDigitize()

        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    ''' <summary>
    ''' Entering the text box resets the chain index and turns on selection in the views with this
    ''' form as the target, so selection messages arrive in WndProc.
    ''' </summary>
    Private Sub txtChainNumber_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtChainNumber.Enter
        gnFirstChainIndex = 0
        View.StatusBar1.Items(0).Text = "Select Chain"
        View.ActivateSelect(50, 1, Me, True)
    End Sub
    Private Sub txtChainNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChainNumber.KeyPress
        ' Typed letters are upper-cased as they are entered. Backspace (code 8) passes through
        ' ToUpper unchanged, and other keys are left alone.
        If Char.IsLetter(e.KeyChar) Or Asc(e.KeyChar) = 8 Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    ''' <summary>
    ''' Runs in two parts. The first part runs only for a new, non-empty ID: it finds the chain's
    ''' first segment, draws it if needed and highlights it. The second part always runs: it decides
    ''' open or closed, loads the point arrays and flags reverse curves.
    ''' </summary>
    Private Sub txtChainNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtChainNumber.Leave
        Dim success, hascurve, chnumobs As Boolean
        Dim hitindx As Short
        Dim ir, orgnumofpts, ndx, chain_index As Integer
        Dim nPt1, nchcnt, nPt2, i3, i3b, nPt2b, ix, i1 As Integer
        Dim newpointcount As Integer
        Dim RevCrvNdx, CircleColor As Integer
        Dim PA, PB, PC, PD, PE, PF, PG, PH, PI, PJ As Double

        If prevtxtChainNumber <> Trim(txtChainNumber.Text) And Trim(txtChainNumber.Text) <> "" Then

            chnumobs = False
            ' The search normally covers total_obs_segments, and covers projOBSsegcnt instead when
            ' any project or ASCII overlay is open.
            hitindx = total_obs_segments

            ' these represent the open project obstags...4.4.2 changes 
            If numprojover <> 0 Or numasciiover <> 0 Then
                hitindx = projOBSsegcnt
            End If

            ' The first segment whose tag matches wins, and ir keeps that index after Exit For.
            ' When nothing matches, chnumobs stays False and nothing is drawn or highlighted.
            For ir = 1 To hitindx

                ' At this point the feature chain id is being checked
                '
                If Trim(txtChainNumber.Text) = OBStag(ir, 1) Then
                    gnFirstChainIndex = ir
                    chnumobs = True
                    Exit For
                End If
            Next ir
            '---------------------------------------------------------------------------------------------------
            ' Only a chain id that was found is displayed and highlighted
            '
            If chnumobs = True Then
                View.ClearStatusBar()

                txtChainNumber.Enabled = False
                ' Drawing happens only when the first segment's OBSDisplay is 0. Segments from ir
                ' onward are flagged while their tag still matches and the flagging stops at the
                ' first different tag, so a chain's segments are expected to sit next to each
                ' other.
                If OBSDisplay(ir) = 0 Then


                    ' In view mode 0 the flag is 255 and every open view draws the chain.
                    ' Otherwise the flag is the active window's nDisplayStatus value and only the
                    ' active window draws.
                    If gDisplayViewMode = 0 Then
                        For orgnumofpts = ir To total_obs_segments
                            ' At this point we are displaying all of the segments with that same feature code id
                            '
                            If OBStag(orgnumofpts, 1) = OBStag(ir, 1) Then 'Database chain number
                                OBSDisplay(orgnumofpts) = 255 'Notate that segment will be drawn

                            Else
                                Exit For
                            End If
                        Next
                        For ndx = 1 To View.MaxDrawWin
                            If View(ndx) IsNot Nothing Then
                                DrawOBS(View(ndx), OBStag(ir, 1), ndx)
                                View(ndx).CWBPaint()
                            End If
                        Next

                    Else
                        For orgnumofpts = ir To total_obs_segments

                            ' At this point we are displaying all of the segments with that same feature code id
                            '
                            If OBStag(orgnumofpts, 1) = OBStag(ir, 1) Then
                                OBSDisplay(orgnumofpts) = nDisplayStatus(nActiveWindow - 1)
                            Else
                                Exit For
                            End If
                        Next
                        ' Draw this same segment in the active window
                        If View(nActiveWindow) IsNot Nothing Then
                            DrawOBS(View(nActiveWindow), OBStag(ir, 1), nActiveWindow)
                            View(nActiveWindow).CWBPaint()
                        End If
                    End If
                End If
                ' Every open view drops its old highlights and highlights the whole chain.
                For ndx = 1 To View.MaxDrawWin
                    If View(ndx) IsNot Nothing Then
                        View(ndx).CWBUnhighlightAll()
                        View(ndx).CWBHighlightAllChain(OBStag(ir, 1))
                    End If
                Next
            End If
        End If

        ' Runs even when the ID did not change, so leaving the box reloads the point arrays each
        ' time.
        prevtxtChainNumber = Trim(txtChainNumber.Text)
        View.DeactivateSelect()

        chain_index = FindChainIndex(prevtxtChainNumber)
        If chain_index > 0 Then
            ' Only a positive chain index is loaded. FindChainSegments gives nPt1, the first
            ' segment, and nchcnt, the number of segments.
            success = FindChainSegments(chain_index, nPt1, nchcnt)
            If success = False Then
                MsgBox("Chain segment not found.")
            Else
                ' Name of the feature

                sFeature = OBStag(chain_index, 0)

                ' i3b is the start point of the first segment and nPt2b the end point of the last
                ' segment. The chain counts as closed only if their northing, easting and
                ' elevation are exactly equal, with no tolerance.
                i3 = nPt1
                i3b = OBSint(i3, 1) ' first sequence of first segment
                nPt2 = nPt1 + nchcnt - 1

                nPt2b = OBSint(nPt2, 2)

                ' 7.5.0 changes
                If gfXYZNorthing(i3b) = gfXYZNorthing(nPt2b) And gfXYZEasting(i3b) = gfXYZEasting(nPt2b) And gfXYZElevation(i3b) = gfXYZElevation(nPt2b) Then

                    ' Test to see if open or closed
                    '

                    tbState.Text = "Closed Shape"
                    ' A closed shape shows the label-name controls and offers area units, with the
                    ' chain ID as the default name.
                    cbLabelFig.Visible = True
                    lblName.Visible = True
                    tbLabelNM.Visible = True
                    lblUnits.Visible = True
                    cboUnits.Visible = True

                    cboUnits.Items.Clear()
                    cboUnits.Enabled = True
                    If strMetric_Imperial = "F" Then
                        cboUnits.Items.Add("Acres")
                        cboUnits.Items.Add("Square Feet")
                    ElseIf strMetric_Imperial = "M" Then
                        cboUnits.Items.Add("Hectares")
                        cboUnits.Items.Add("Square Meters")
                    Else
                        cboUnits.Items.Add("Acres")
                        cboUnits.Items.Add("Square Feet")
                        cboUnits.Items.Add("Hectares")
                        cboUnits.Items.Add("Square Meters")
                    End If

                    cboUnits.SelectedIndex = 0
                    lblUnits.Text = "Area Units:"
                    tbLabelNM.Text = prevtxtChainNumber
                Else
                    ' An open chain has no area, so only Imperial/US or Metric is offered. With
                    ' "F" or "M" there is a single choice and the combo is disabled.
                    tbState.Text = "Open Chain"
                    cbLabelFig.Visible = False
                    lblName.Visible = False
                    tbLabelNM.Visible = False

                    ' Menu mode "Open Chain"
                    lblUnits.Visible = True
                    cboUnits.Visible = True

                    cboUnits.Items.Clear()
                    cboUnits.Enabled = True
                    If strMetric_Imperial = "F" Then
                        cboUnits.Items.Add("Imperial/US")
                        cboUnits.Enabled = False
                    ElseIf strMetric_Imperial = "M" Then
                        cboUnits.Items.Add("Metric")
                        cboUnits.Enabled = False
                    Else
                        cboUnits.Items.Add("Imperial/US")
                        cboUnits.Items.Add("Metric")
                    End If
                    cboUnits.SelectedIndex = 0
                    lblUnits.Text = "Units:"
                    tbLabelNM.Text = ""
                End If

                newpointcount = 0
                Npts = 0
                dPolyZAvg = 0.0
                ' Each segment adds its start point, and the last segment also adds its end point.
                ' For example, segments p1-p2, p2-p3 and p3-p4 give points p1 to p4 and Npts = 4.
                ' All six arrays are resized together so their indexes stay aligned, and new flags
                ' start as False.
                For ix = i3 To nPt2 'ix is the segment index within the chain

                    Npts = Npts + 1

                    ReDim Preserve dPolyX(Npts), dPolyY(Npts), dPolyZ(Npts), sPntTyp(Npts), bRevCurve(Npts), bGap(Npts)
                    bRevCurve(Npts) = False
                    bGap(Npts) = False

                    If ix < nPt2 Then

                        dPolyX(Npts) = gfXYZEasting(OBSint(ix, 1))
                        dPolyY(Npts) = gfXYZNorthing(OBSint(ix, 1))
                        dPolyZ(Npts) = gfXYZElevation(OBSint(ix, 1))
                        ' Test for a gap in the boundary by comparing the potential closed polygon elements to
                        ' zero.
                        '
                        If Format(dPolyX(Npts), "0.000") = "0.000" And Format(dPolyY(Npts), "0.000") = "0.000" Then
                            bGap(Npts) = True
                        End If
                        ' 4.4.6 changes 6.19.7 changes; use these point codes to generate a type of curved line
                        '
                        sPntTyp(Npts) = gsXYZGM(OBSint(ix, 1)) ' 6.19.2
                        ' Points with elevation -99999 are counted in newpointcount and left out
                        ' of the elevation sum.
                        If gfXYZElevation(OBSint(ix, 1)) = -99999 Then
                            newpointcount = newpointcount + 1
                        Else
                            dPolyZAvg = dPolyZAvg + gfXYZElevation(OBSint(ix, 1))

                        End If

                    Else
                        dPolyX(Npts) = gfXYZEasting(OBSint(ix, 1))
                        dPolyY(Npts) = gfXYZNorthing(OBSint(ix, 1))
                        dPolyZ(Npts) = gfXYZElevation(OBSint(ix, 1))
                        If Format(dPolyX(Npts), "0.000") = "0.000" And Format(dPolyY(Npts), "0.000") = "0.000" Then
                            bGap(Npts) = True
                        End If
                        sPntTyp(Npts) = gsXYZGM(OBSint(ix, 1)) ' 6.19.2
                        If gfXYZElevation(OBSint(ix, 1)) = -99999 Then
                            newpointcount = newpointcount + 1
                        Else
                            dPolyZAvg = dPolyZAvg + gfXYZElevation(OBSint(ix, 1))
                        End If
                        Npts = Npts + 1


                        ReDim Preserve dPolyX(Npts), dPolyY(Npts), dPolyZ(Npts), sPntTyp(Npts), bRevCurve(Npts), bGap(Npts)
                        bRevCurve(Npts) = False
                        bGap(Npts) = False


                        dPolyX(Npts) = gfXYZEasting(OBSint(ix, 2))
                        dPolyY(Npts) = gfXYZNorthing(OBSint(ix, 2))
                        dPolyZ(Npts) = gfXYZElevation(OBSint(ix, 2))
                        If Format(dPolyX(Npts), "0.000") = "0.000" And Format(dPolyY(Npts), "0.000") = "0.000" Then
                            bGap(Npts) = True
                        End If

                        sPntTyp(Npts) = gsXYZGM(OBSint(ix, 2)) ' 6.19.2
                        If gfXYZElevation(OBSint(ix, 2)) = -99999 Then
                            newpointcount = newpointcount + 1
                        Else
                            dPolyZAvg = dPolyZAvg + gfXYZElevation(OBSint(ix, 2))


                        End If
                    End If '7.3.35 changes
                Next ix
                ' Averages over the points that have an elevation. For example, Npts = 4 with one
                ' -99999 and elevations 10, 12 and 14 gives 36 / 3 = 12.
                dPolyZAvg = dPolyZAvg / (Npts - newpointcount) ' 7.4.2 changes
                ' look for reverse curves here

                For i1 = 1 To Npts - 2

                    ' Only i1 from 2 to Npts-3 is tested, because ComputeReverseCurve needs points
                    ' i1-1 through i1+3. For example, Npts = 8 tests i1 = 2 to 5.
                    If i1 > 1 And i1 <= Npts - 3 Then

                        If sPntTyp(i1) = "C" And sPntTyp(i1 + 1) = "C" And sPntTyp(i1 + 2) = "C" Then

                            hascurve = CWBUtil.ComputeReverseCurve(dPolyX(i1 - 1), dPolyY(i1 - 1), dPolyX(i1), _
                                            dPolyY(i1), dPolyX(i1 + 1), dPolyY(i1 + 1), _
                                            dPolyX(i1 + 2), dPolyY(i1 + 2), _
                                            dPolyX(i1 + 3), dPolyY(i1 + 3), PA, _
                                            PB, PC, PD, PE, RevCrvNdx, PF, PG, PH, PI, PJ, CircleColor)

                            If hascurve = True Then
                                bRevCurve(i1) = True
                                bRevCurve(i1 + 1) = True
                                bRevCurve(i1 + 2) = True
                                ' On success the loop skips ahead; with the For increment the next
                                ' test starts at i1+3, so flagged triples never overlap.
                                i1 = i1 + 2
                            End If
                        End If

                    End If

                Next
                ' maintains what has been set
                CheckSettings()

            End If

        End If


    End Sub
    Private Sub UsrctlSelectPointID1_Leave1(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' Toggling the name or report box reapplies the visibility rules right away.
    ''' </summary>
    Private Sub cbLabelFig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLabelFig.CheckedChanged
        CheckSettings()
    End Sub

    Private Sub cbReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbReport.CheckedChanged
        CheckSettings()

    End Sub
    ''' <summary>
    ''' Visibility rules. The name label and box end up visible only for a closed shape with
    ''' cbLabelFig checked; the third block overrides what the first block set for them. The unit
    ''' label and combo are shown only while cbReport is checked.
    ''' </summary>
    Private Sub CheckSettings()

        If tbState.Text = "Closed Shape" Then
            cbLabelFig.Visible = True
            lblName.Visible = True
            tbLabelNM.Visible = True

        Else
            cbLabelFig.Visible = False
            lblName.Visible = False
            tbLabelNM.Visible = False
        End If

        If cbReport.Checked = True Then
            lblUnits.Visible = True
            cboUnits.Visible = True
        Else
            lblUnits.Visible = False
            cboUnits.Visible = False
        End If
        If cbLabelFig.Checked = True And tbState.Text = "Closed Shape" Then
            lblName.Visible = True
            tbLabelNM.Visible = True

        Else
            lblName.Visible = False
            tbLabelNM.Visible = False
        End If

    End Sub

    Private Sub tbLabelNM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbLabelNM.TextChanged

    End Sub

    Private Sub lblName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblName.Click

    End Sub

    Private Sub cboUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUnits.SelectedIndexChanged

    End Sub

    Private Sub lblUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUnits.Click

    End Sub

 
    ' Overridden function for WndProc. This function is the message
    ' handler for this form.
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Handles selection messages from the views. 1027 previews a selection by highlighting the
        ' chain and showing Accept/Reject with the chain and feature. 1025 accepts it, putting the
        ' chain ID into the text box and disabling the box. 1028 clears the status bar and
        ' highlights. Every message is still passed to the base WndProc.
        Dim j, k, chain_index As Integer
        Dim Curr, Prev As SelectedElement
        Select Case m.Msg
            Case 1027

                ' SelectedElementOf gets the selection from the message. When it returns Nothing,
                ' Prev is used in its place.
                Dim tmpCurr = SelectedElementOf(m)

                Curr = If(tmpCurr Is Nothing, Prev, DirectCast(tmpCurr, SelectedElement))

                'In this case a marquee selection
                For j = 0 To Curr.Count - 1
                    'Note that Curr.Count is an array that grabs elements with the Marquee tool
                    'So the elements could be a point an arc or a chain depending on the nature of the
                    'geometry
                    If gnFirstChainIndex = 0 Or txtChainNumber.Focus() Then
                        ' Or does not short-circuit, so txtChainNumber.Focus() runs for every
                        ' element. This moves focus to the text box, and its Boolean result can
                        ' also let the element through when gnFirstChainIndex is set.
                        chain_index = FindChainIndex(Curr.ChainID(j))
                        ' Only a positive index updates the status bar and the highlights;
                        ' otherwise the status bar returns to "Select Chain".
                        If chain_index > 0 Then
                            View.StatusBar1.Items(0).Text = "Accept/Reject:"
                            View.StatusBar1.Items(1).Text = "Chain # " & OBStag(chain_index, 1)
                            View.StatusBar1.Items(2).Text = "Feature =" & OBStag(chain_index, 0)
                            For k = 1 To View.MaxDrawWin
                                If View(k) IsNot Nothing Then
                                    View(k).CWBHighlightAllChain(OBStag(chain_index, 1))
                                End If
                            Next
                        Else
                            View.ClearStatusBar()
                            View.StatusBar1.Items(0).Text = "Select Chain"
                        End If
                    End If
                Next 'j

            Case 1025

                Dim tmpCurr = SelectedElementOf(m)

                Curr = If(tmpCurr Is Nothing, Prev, DirectCast(tmpCurr, SelectedElement))

                For j = 0 To Curr.Count - 1
                    If gnFirstChainIndex = 0 Or txtChainNumber.Focus() Then
                        ' When several elements match, the last matching chain ID is the one left
                        ' in the text box and in gnFirstChainIndex.
                        chain_index = FindChainIndex(Curr.ChainID(j))
                        If chain_index > 0 Then
                            gnFirstChainIndex = chain_index
                            txtChainNumber.Text = Curr.ChainID(j)
                            txtChainNumber.Enabled = False
                        End If
                    End If
                Next
            Case 1028
                View.ClearStatusBar()

                ' The status prompt goes back to "Select Chain" under the same condition used
                ' above, and to "Select Point" otherwise.
                If gnFirstChainIndex = 0 Or txtChainNumber.Focus() Then
                    View.StatusBar1.Items(0).Text = "Select Chain"
                Else
                    View.StatusBar1.Items(0).Text = "Select Point"
                End If
                View.UnhighlightAll()
        End Select
        MyBase.WndProc(m)

    End Sub
End Class
