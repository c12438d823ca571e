' Draws survey data into a _3DDraw window and keeps the global point tables it draws from. The
' point routines walk parallel global arrays indexed from 1, skip entries whose easting or
' northing is zero, and show an XYZ entry only when its display code shares a bit with the view's
' slot in nDisplayStatus. DrawHA reads an alignment file line by line and turns each Align or
' Annot record into points, lines, arcs and text. It takes its style from theProcessorSettings,
' where a value of -1 falls back to theCurrentSettings. RemovePoint keeps the XYZ arrays packed,
' so drawing loops can run from 1 to nXYZ.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Imports System.IO
Partial Module Module1

#Region "Class Level Variables - Global"
    '******************************************************
    'Global variables for the Project
    '******************************************************
    'Strings for reading criteria files
    '-- Global variables ---
    '- Global variables for HA control file read -
    '***************************************************************
    'GLOBAL VARIABLES FOR STORING DISPLAY STATUS for the VIEWS
    '***************************************************************
    'Global variable array:
#End Region

#Region "Global Functions"
    '*********************************************************
    ' Name: RemovePoint
    '
    ' Description:  Removes a Point from the nPnts Arrays and
    '               adjusts all values in the nPnts Arrays up
    '               one index
    '*********************************************************
    '
    ' Modifies: Removes a point from arrays
    '
    Public Function RemovePoint(ByVal sPointName As String) As Boolean

        ' Finds the named point, then shifts every later entry of all sixteen XYZ arrays down one
        ' slot so the table stays packed from index 1 to nXYZ. It returns True only when the point
        ' was found.
        Dim i As Integer
        Dim nIndex As Integer
        Dim bRet As Boolean

        bRet = False

        'Find the index to the passed point and
        'get the total # of pts
        nIndex = FindPointIndex(sPointName)

        ' A result of zero or less is treated as not found, so slot 0 is never removed.
        If nIndex > 0 Then
            bRet = True
            ' Example: with nXYZ = 5 and the point at 2, slots 3, 4 and 5 move to 2, 3 and 4. Slot
            ' 5 keeps its old values but falls outside the count once nXYZ becomes 4.
            For i = nIndex To nXYZ - 1
                gsXYZName(i) = gsXYZName(i + 1)
                gfXYZEasting(i) = gfXYZEasting(i + 1)
                gfXYZNorthing(i) = gfXYZNorthing(i + 1)
                gfXYZElevation(i) = gfXYZElevation(i + 1)
                gsXYZFE(i) = gsXYZFE(i + 1)
                gsXYZPD(i) = gsXYZPD(i + 1)
                gsXYZGM(i) = gsXYZGM(i + 1)
                gsXYZDisplay(i) = gsXYZDisplay(i + 1)
                gsXYZPointColor(i) = gsXYZPointColor(i + 1)
                gsXYZSymbol(i) = gsXYZSymbol(i + 1)
                gsXYZSymbolSize(i) = gsXYZSymbolSize(i + 1)
                gsXYZTextColor(i) = gsXYZTextColor(i + 1)
                gsXYZFont(i) = gsXYZFont(i + 1)
                gsXYZFontSize(i) = gsXYZFontSize(i + 1)
                gsXYZUseCurrent(i) = gsXYZUseCurrent(i + 1)
                gsXYZAttrib(i) = gsXYZAttrib(i + 1)
            Next i
            nXYZ = nXYZ - 1
            'Only used when reprocessing in Project and
            'ASCII Import
            If numprojover <> 0 Or numasciiover <> 0 Then
                ' projXYZ is kept in step with nXYZ only while a Project or ASCII reprocess
                ' counter is nonzero.
                projXYZ = projXYZ - 1
            End If
        End If
        Return bRet

    End Function
    '*********************************************************
    ' Name: BubbleSort
    '
    ' Description:  Sorts DValue
    '*********************************************************
    '
    Public Sub BubbleSort(ByRef dValue() As Double, ByVal nIndex() As Integer, ByVal Npts As Integer)

        ' Sorts dValue ascending in place and applies every swap to nIndex as well, so nIndex ends
        ' up listing the original positions in sorted order. Arrays are references, so the swaps
        ' reach the caller even though nIndex is ByVal. Only the first Npts entries are touched,
        ' and an Npts of 0 or 1 does nothing.
        Dim i As Integer
        Dim j As Integer
        Dim x As Double
        Dim nx As Integer

        ' Each pass moves the largest remaining value to the end, so pass i can stop i places
        ' earlier. The strict > leaves equal values in their order. Example: dValue {3, 1, 2} with
        ' nIndex {0, 1, 2} becomes {1, 2, 3} and {1, 2, 0} after the first pass, and the second
        ' pass swaps nothing.
        For i = 0 To Npts - 2
            For j = 0 To Npts - i - 2
                If dValue(j) > dValue(j + 1) Then
                    x = dValue(j)
                    dValue(j) = dValue(j + 1)
                    dValue(j + 1) = x

                    nx = nIndex(j)
                    nIndex(j) = nIndex(j + 1)
                    nIndex(j + 1) = nx

                End If
            Next j
        Next i

    End Sub


    Public Sub DrawCor(ByVal win As _3DDraw)
        'Draw the Station and Offset points
        On Error Resume Next
        Dim i As Short

        If View.mnuViewPoints.Enabled = True Then
            For i = 1 To nPts - 1
                ' A numeric coordinate tests True when nonzero, so points with a zero easting or
                ' northing are skipped. This loop stops at nPts - 1.
                If gfEasting(i) Then
                    If gfNorthing(i) Then
                        'Draw the points, use current point
                        'settings for screen display
                        DisplayCor(win, i, False, False, 0)
                    End If
                End If
            Next i
        End If

    End Sub

    Private Function GetPointAtDistance(ByRef x As Double, ByRef y As Double, ByRef angle As Double, ByVal dX() As Double, ByVal dY() As Double, ByVal nPoints As Integer, ByVal distance As Double) As Object

        Dim i As Integer
        Dim dist As Double
        Dim az As Double
        Dim degmin() As Double
        Dim s As Double
        Dim ret As Object
        Dim dX2 As Double
        Dim dX3 As Double

        ' Walks the polyline dX/dY segment by segment, keeping the running length in ret and the
        ' length before the current segment in s, until the running total reaches distance. It
        ' then places the point on that segment at the remaining offset, returns its azimuth in
        ' decimal degrees through angle, and returns True. If distance is longer than the whole
        ' line, x, y and angle stay 0 and the result is False.
        dX2 = 0
        s = 0
        ret = 0

        ReDim degmin(3)

        x = 0
        y = 0
        angle = 0

        For i = 0 To nPoints - 2
            CWBUtil.ComputeBearingAndDistance(3, dX(i), dY(i), dX(i + 1), dY(i + 1), dist, az)
            ret = ret + dist
            ' Example: for segments of 10 and 20 with distance 15, ret is 10 after the first
            ' segment and s becomes 10. On the second segment ret is 30, so the offset dX3 is 15 -
            ' 10 = 5 along it.
            If distance <= ret Then
                CWBUtil.ComputeBearingAndDistance(1, dX(i), dY(i), dX(i + 1), dY(i + 1), dX2, az)
                If i = 0 Then
                    dX3 = distance
                Else
                    dX3 = distance - s
                End If
                ' The point comes from the mode-2 call, which is given the segment start, the
                ' offset dX3 and the segment azimuth az. The x and y here are this function's
                ' ByRef outputs.
                CWBUtil.ComputeBearingAndDistance(2, dX(i), dY(i), x, y, dX3, az)
                ' Wraps the azimuth into the range 0 to 2π radians before it is converted.
                If az < 0 Then
                    az = 2 * PI + az
                End If
                If az > 2 * PI Then
                    az = az - 2 * PI
                End If
                n = 7
                CWBUtil.ConvertAzimuth(7, az, "", "", degmin, "")
                ' ConvertAzimuth fills degmin with degrees, minutes and seconds, which are folded
                ' into decimal degrees; 45, 30, 0 gives 45.5.
                angle = degmin(0) + degmin(1) / 60 + degmin(2) / 3600
                GetPointAtDistance = True
                Exit Function
            End If
            s = ret
        Next i

        GetPointAtDistance = False
    End Function


    Private Sub DrawBackgroundBox(ByVal viewNumber As Integer, ByVal x As Double, ByVal y As Double, ByVal z As Double)
        'NOT USED

        Dim clr As System.Drawing.Color
        Dim dx(5) As Double
        Dim dy(5) As Double
        Dim dz(5) As Double

        clr = System.Drawing.ColorTranslator.FromOle(CInt(Val(theProcessorSettings.BackColor)))
        clr = System.Drawing.Color.Red

        ' The five vertices trace a 4 by 4 square centred on x, y at height z. The fifth vertex
        ' repeats the first to close the outline passed to CWBPolygon.
        dx(0) = x - 2
        dy(0) = y - 2
        dz(0) = z
        dx(1) = x + 2
        dy(1) = y - 2
        dz(1) = z
        dx(2) = x + 2
        dy(2) = y + 2
        dz(2) = z
        dx(3) = x - 2
        dy(3) = y + 2
        dz(3) = z

        dx(4) = x - 2
        dy(4) = y - 2
        dz(4) = z

        View(viewNumber).CWBPolygon(dx, dy, dz, 5, clr, 0, 1, "", 4, False)
    End Sub

    Private Sub LabelContours(ByVal viewNumber As Integer, ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal nPoints As Integer, ByVal clr As System.Drawing.Color, ByVal sFont As String, ByVal nFontSize As Integer, ByVal smoothContours As Boolean, ByVal labelSpacing As Integer)
        'NOT CURRENTLY USED

        Dim i As Integer
        Dim bearing As Double
        Dim distance As Double
        Dim maxLength As Double
        Dim labels As Integer
        Dim splitLength As Double
        Dim temp As Double
        Dim count As Integer
        Dim stepDistance As Double
        Dim success As Boolean
        Dim z As String
        Dim dLen As Double
        Dim curlen As Double
        Dim alen As Double
        Dim angle As Double
        Dim cX As Double
        Dim cY As Double

        ' A line with a single vertex has no length to label along.
        If nPoints <= 1 Then
            Exit Sub
        End If

        ' The label text is the elevation of the first vertex, so every label on the line shows
        ' that one value.
        z = dZ(0).ToString

        'now find actual distance between confirmed points
        dLen = 0.0#
        ' Sums the segment lengths to get the total length dLen that the label positions are
        ' measured against.
        For i = 0 To nPoints - 2
            CWBUtil.ComputeBearingAndDistance(3, dX(i), dY(i), dX(i + 1), dY(i + 1), distance, bearing)
            dLen = dLen + distance
        Next i
        curlen = 0.0#

        ' Label count is one when the line is shorter than the spacing, otherwise the whole number
        ' of spacings that fit, and none when the spacing is 0. Example: length 250 with spacing
        ' 100 gives 2 labels.
        If dLen < labelSpacing Then
            labels = 1
        Else
            If labelSpacing <> 0 Then
                labels = Floor(dLen / labelSpacing)
            Else
                labels = 0
            End If
        End If


        ' Labels go at equal fractions k/(labels+1) of the length, never at the ends. The two
        ' labels of the 250 example sit at about 83.3 and 166.7.
        splitLength = 1.0# / (labels + 1)
        temp = splitLength

        For count = 1 To labels
            alen = splitLength * dLen
            success = GetPointAtDistance(cX, cY, angle, dX, dY, nPoints, alen)

            If success Then
                ' Each label is rotated to the azimuth of the segment it falls on, as returned by
                ' GetPointAtDistance.
                View(viewNumber).CWBText(cX, cY, dZ(0), "", z, sFont, nFontSize, clr, 7, angle, 4, 0, True)
            End If
            splitLength = splitLength + temp
        Next

    End Sub

    Public Sub DrawXYZ(ByVal win As _3DDraw, ByVal nViewIndex As Integer)

        Dim i As Integer

        On Error Resume Next

        If View.mnuViewPoints.Enabled = True Then
            ' This loop runs to nXYZ inclusive, matching the packed table RemovePoint keeps.
            For i = 1 To nXYZ
                If gfXYZEasting(i) Then
                    ' With Option Strict Off, the test below is a bitwise And. The comparison
                    ' gives -1 or 0, and the display code is then masked with the view's status
                    ' nDisplayStatus(nViewIndex - 1). Example: code 4 with status 6 gives 4 and
                    ' draws, while status 3 gives 0 and skips. Codes of zero or less never draw.
                    If gfXYZNorthing(i) Then
                        'Draw the points, use current point
                        'settings for screen display
                        If ((gsXYZDisplay(i) > 0) And gsXYZDisplay(i) And nDisplayStatus(nViewIndex - 1)) Then
                            'Done this way now so processed/Project points take
                            'their symbols from settings or display code 9/23/02
                            DisplayXYZ(win, nViewIndex, i, "", False, 0)
                        End If
                    End If
                End If
            Next i
        End If

    End Sub
    Public Sub DrawCTRL(ByVal win As _3DDraw)
        On Error Resume Next
        'Draw the ground control points
        Dim i As Short
        ' Control points have fixed styling: red, symbol 8, size 10, with an Arial label of the
        ' point name. The loop ends at nConIndex - 1.
        For i = 1 To nConIndex - 1
            win.CWBPoint(gfconEasting(i), gfconNorthing(i), 0, 8, 10, System.Drawing.Color.Red, 0, 1, gsconName(i), "", "Arial", 1, System.Drawing.Color.Red, "", 0, True)
        Next i

    End Sub

    Public Sub DrawHA(ByVal win As _3DDraw, ByRef nViewIndex As Integer, ByVal strFile As String, ByRef bHighlight As Boolean, Optional ByRef nHighlightColor As Integer = 0)
        'DRAW 3D VERSION-USED FOR PROCESSOR ONLY

        On Error GoTo Errhand

        Dim dEast1 As Double
        Dim dNorth1 As Double
        Dim dEast2 As Double
        Dim dNorth2 As Double
        Dim dCurve As Double
        Dim dCurveNorth As Double
        Dim dStart As Double
        Dim dEnd As Double
        Dim dDeltaAngle As Double
        Dim nDirection As Integer
        Dim nIndex As Integer
        Dim col As System.Drawing.Color
        Dim nFileNum As Short
        Dim dTextAngle As Double
        Dim nAlign As Integer
        Dim dRadius As Double
        Dim sType As String
        Dim sLine As String
        Dim sText As String
        Dim nRet As Short
        Dim snFileCode, PIStartBTV As Short
        Dim snLineColor, snLineStyle, snLineWeight, nSide As Integer
        Dim nSCurve As Integer
        Dim sCommand As String

        Dim sData(0) As String

        ' Highlight mode ignores the settings and draws with weight 3, style 0 and the given OLE
        ' colour. Otherwise style, weight and colour each use the processor setting unless it is
        ' -1, which selects the matching current setting.
        If bHighlight Then
            snLineWeight = 3
            snLineStyle = 0
            snLineColor = nHighlightColor
            col = System.Drawing.ColorTranslator.FromOle(snLineColor)
        Else
            'Always get properties from Processor settings
            'This overrides the regular HA criteria
            'only if the color = -1
            snLineWeight = 1
            If theProcessorSettings.AlignmentLineStyle = -1 Then
                snLineStyle = theCurrentSettings.CurrentLineStyle
            Else
                snLineStyle = theProcessorSettings.AlignmentLineStyle
            End If
            If theProcessorSettings.AlignmentLineWeight = -1 Then
                snLineWeight = theCurrentSettings.CurrentLineWeight
            Else
                snLineWeight = theProcessorSettings.AlignmentLineWeight
            End If
            If Val(theProcessorSettings.AlignmentColor) = -1 Then
                col = System.Drawing.ColorTranslator.FromOle(theCurrentSettings.CurrentChainColor)
            Else
                col = System.Drawing.ColorTranslator.FromOle(theProcessorSettings.AlignmentColor)
            End If
        End If

        'Symbol display will be if the Annotation Color is the same as
        'the background color
        snFileCode = theProcessorSettings.AlignmentPCPTSymbol
        PIStartBTV = theProcessorSettings.AlignmentPISymbol

        Dim font As Short
        Dim sSymbolFont As String
        Dim snSize As Double

        'Font, Scale may come from the Infinity criteria (HA or processor settings)
        If theProcessorSettings.AlignmentAnnotationFont = "" Then
            ' An empty font name selects the current font by its index in the frmCurSetting font
            ' list. Scales of -1 likewise fall back to the current text and point sizes.
            sSymbolFont = frmCurSetting.cmbCurrentFont.Items(theCurrentSettings.CurrentFont)
        Else
            sSymbolFont = theProcessorSettings.AlignmentAnnotationFont
        End If

        If theProcessorSettings.AlignmentAnnotationScale = -1 Then
            font = theCurrentSettings.CurrentTextSize
        Else
            font = theProcessorSettings.AlignmentAnnotationScale
        End If
        If theProcessorSettings.AlignmentSymbolScale = -1 Then
            snSize = theCurrentSettings.CurrentPointSize
        Else
            snSize = theProcessorSettings.AlignmentSymbolScale
        End If

        ' nSide is passed to CWBPoint and follows the same weight rule, so it does not take the
        ' weight 3 in highlight mode.
        nSide = 1
        If theProcessorSettings.AlignmentLineWeight = -1 Then
            nSide = theCurrentSettings.CurrentLineWeight
        Else
            nSide = theProcessorSettings.AlignmentLineWeight
        End If

        ' When the alignment color matches the background, -1 minus the OLE value flips every bit.
        ' FromOle then reads the result with each channel complemented. A white background
        ' (16777215) gives -16777216, black; a black background (0) gives -1, white.
        If col = System.Drawing.ColorTranslator.FromOle(CInt(Val(theProcessorSettings.BackColor))) Then  'if  color is the same as background color
            'subtract one from the text color...
            col = System.Drawing.ColorTranslator.FromOle(-1 - System.Drawing.ColorTranslator.ToOle(col))
        End If

        nIndex = FindHAIndex(strFile)
        ' A missing alignment entry is reported and nothing is drawn. A listed file that is absent
        ' or fails to open ends the sub with no message.
        If nIndex <= 0 Then
            MsgBox("Error retrieving Index for Alignment file: " & strFile)
            Exit Sub
        End If

        'Open the file
        nFileNum = FreeFile()
        Dim strFullPath As String
        ' The stored path is joined directly to the name, so it must already end with a separator.
        strFullPath = gsHAPath(nIndex) & gsHAName(nIndex)
        If Dir(strFullPath, FileAttribute.Normal) <> "" Then
            ' Resume Next is swapped in only around FileOpen so its error can be checked through
            ' Err. The Errhand handler is then restored for the parse loop.
            On Error Resume Next
            FileOpen(nFileNum, strFullPath, OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub
            On Error GoTo Errhand
        Else
            Exit Sub
        End If

        sLine = ""
        sCommand = ""
        Do Until EOF(nFileNum)
            'Parse the line from the file
            sCommand = LineInput(nFileNum)
            ' ParseString splits the line on commas into sData, with fields from index 1, and
            ' returns the field count in nRet. Each record kind below checks nRet before reading
            ' fields, so short lines draw nothing.
            nRet = ParseString(sData, sCommand, ",")
            sData(1) = CWBUtil.EliminateSpaces(sData(1), "LeadTrailing")

            If Left(sData(1), 9) = "Alignment" Then
                sData(1) = CWBUtil.EliminateSpaces(sData(1), "EntireString")
                ' Spaces are removed from the whole field, then everything from its 11th character
                ' on becomes sLine, the label shown beside PI and POT symbols. It keeps that value
                ' for later records until another Alignment line.
                sLine = Mid(sData(1), 11)
            ElseIf sData(1) = "Align" Then
                sData(2) = CWBUtil.EliminateSpaces(sData(2), "LeadTrailing")
                If nRet >= 4 Then
                    dEast1 = Val(sData(3))
                    dNorth1 = Val(sData(4))
                    If sData(2) = "PI" Then
                        ' Fields 3 and 4 are the point's easting and northing. PI and POT symbols
                        ' are always drawn. Their labels need a fifth field and need the HA
                        ' display bits and view slot nViewIndex + 3 to share a bit.
                        win.CWBPoint(dEast1, dNorth1, 0.0#, PIStartBTV, snSize, col, 0, nSide, "PI", "", "", font, col, gsHAName(nIndex), 2, True)
                        If gnHADisplay(nIndex) And nDisplayStatus(nViewIndex + 3) Then
                            'Display Text Portion
                            If nRet >= 5 Then
                                nAlign = 2
                                dTextAngle = 0.0#
                                ' Two labels are placed at the same point: sLine with alignment
                                ' code 2, and the PI text with code 0, each indented by four
                                ' spaces.
                                win.CWBText(dEast1, dNorth1, 0.0#, gsHAName(nIndex), "    " & sLine, sSymbolFont, font, col, nAlign, dTextAngle, 0, 0, True)
                                sText = CWBUtil.EliminateSpaces(sData(5), "LeadTrailing")
                                nAlign = 0
                                win.CWBText(dEast1, dNorth1, 0.0#, gsHAName(nIndex), "    PI " & sText, sSymbolFont, font, col, nAlign, dTextAngle, 0, 0, True)
                            End If
                        End If
                    ElseIf sData(2) = "POT" Then
                        win.CWBPoint(dEast1, dNorth1, 0.0#, PIStartBTV, snSize, col, 0, nSide, "POT", "", "", font, col, gsHAName(nIndex), 2, True)
                        If gnHADisplay(nIndex) And nDisplayStatus(nViewIndex + 3) Then
                            'Display Text Portion
                            If nRet >= 5 Then
                                nAlign = 2
                                dTextAngle = 0.0#
                                win.CWBText(dEast1, dNorth1, 0.0#, gsHAName(nIndex), "    " & sLine, sSymbolFont, font, col, nAlign, dTextAngle, 0, 0, True)
                                sText = CWBUtil.EliminateSpaces(sData(5), "LeadTrailing")
                                nAlign = 0
                                win.CWBText(dEast1, dNorth1, 0.0#, gsHAName(nIndex), "    POT " & sText, sSymbolFont, font, col, nAlign, dTextAngle, 0, 0, True)
                            End If
                        End If
                    ElseIf sData(2) = "Tangent" Then
                        If nRet >= 6 Then
                            ' Fields 5 and 6 give the far end of the straight segment.
                            dEast2 = Val(sData(5))
                            dNorth2 = Val(sData(6))
                            win.CWBLine(dEast1, dNorth1, 0.0#, dEast2, dNorth2, 0.0#, col, snLineStyle, snLineWeight, "", gsHAName(nIndex), 2, True)
                        End If
                    ElseIf sData(2) = "Curve" Then
                        If nRet >= 11 Then
                            ' The curve fields are: 5-6 the end point, 7-8 the point passed first
                            ' to CWBArcChorded, 9 the signed radius, and 10-11 the start and end
                            ' angles.
                            dEast2 = Val(sData(5))
                            dNorth2 = Val(sData(6))
                            dCurve = Val(sData(7))
                            dCurveNorth = Val(sData(8))
                            dRadius = Val(sData(9))
                            dStart = Val(sData(10))
                            dEnd = Val(sData(11))
                            nDirection = 1
                            ' The radius sign sets the direction: a negative radius clears
                            ' nDirection. Abs drops the sign before drawing.
                            If dRadius < 0 Then
                                nDirection = 0
                            End If
                            ' The sweep is end minus start, wrapped to be nonnegative. For a
                            ' nonnegative radius it is then replaced by 2π minus that sweep.
                            dDeltaAngle = dEnd - dStart
                            If dDeltaAngle < 0 Then
                                dDeltaAngle = dDeltaAngle + 2 * PI
                            End If
                            If nDirection Then
                                If dDeltaAngle > 2 * PI Then
                                    dDeltaAngle = dDeltaAngle - 2 * PI
                                Else
                                    dDeltaAngle = 2 * PI - dDeltaAngle
                                End If
                            End If

                            nSCurve = 0
                            ' nSCurve flags sweeps over π. Example: start 0 and end π/2 give a
                            ' sweep of π/2 and flag 0 with radius -100, but 3π/2 and flag 1 with
                            ' radius 100.
                            If (dDeltaAngle > PI) Then
                                nSCurve = 1
                            End If
                            win.CWBArcChorded(dCurve, dCurveNorth, 0.0#, Abs(dRadius), nSCurve, dEast1, dNorth1, 0.0#, dEast2, dNorth2, 0.0#, col, snLineStyle, snLineWeight, gsHAName(nIndex), 2, True)
                        End If
                    End If
                End If
                '1 = Annotation (or Tag as it was called in the Old HA
            ElseIf sData(1) = "Annot" And gnHADisplay(nIndex) And nDisplayStatus(nViewIndex + 3) Then
                ' Annot records draw only when the HA display bits and view slot nViewIndex + 3
                ' share a bit. The string match gives -1, so the And reduces to that mask test.
                sData(2) = CWBUtil.EliminateSpaces(sData(2), "LeadTrailing")
                If nRet >= 4 Then
                    dEast1 = Val(sData(3))
                    dNorth1 = Val(sData(4))
                    If sData(2) = "Symbol" Then
                        ' Annotation symbols use the PC/PT symbol setting at a fixed size of 1
                        ' rather than the symbol scale.
                        win.CWBPoint(dEast1, dNorth1, 0.0#, snFileCode, 1, col, 0, nSide, "", "", sSymbolFont, font, col, "", 2, True)
                    ElseIf sData(2) = "Line" Then
                        If nRet >= 6 Then
                            dEast2 = Val(sData(5))
                            dNorth2 = Val(sData(6))
                            win.CWBLine(dEast1, dNorth1, 0.0#, dEast2, dNorth2, 0.0#, col, snLineStyle, snLineWeight, "", "", 0, True)
                        End If
                    ElseIf sData(2) = "Text" Then
                        If nRet >= 7 Then
                            ' Field 5 is an angle in radians, converted to degrees and pulled back
                            ' by one turn when beyond ±360; 7 radians is about 401.07 degrees and
                            ' becomes about 41.07. Field 6 is the alignment code and field 7 the
                            ' text.
                            dTextAngle = Val(sData(5)) * 180 / PI
                            If dTextAngle > 360 Then
                                dTextAngle = dTextAngle - 360
                            ElseIf dTextAngle < -360 Then
                                dTextAngle = dTextAngle + 360
                            End If
                            nAlign = Val(sData(6))
                            sText = CWBUtil.EliminateSpaces(sData(7), "LeadTrailing")
                            win.CWBText(dEast1, dNorth1, 0.0#, gsHAName(nIndex), sText, sSymbolFont, font, col, nAlign, dTextAngle, 0, 0, True)
                        End If
                    ElseIf sData(2) = "TextwLine" Then
                        If nRet >= 7 Then
                            dTextAngle = Val(sData(5)) * 180 / PI
                            If dTextAngle > 360 Then
                                dTextAngle = dTextAngle - 360
                            ElseIf dTextAngle < -360 Then
                                dTextAngle = dTextAngle + 360
                            End If
                            nAlign = Val(sData(6))
                            sData(7) = CWBUtil.EliminateSpaces(sData(7), "LeadTrailing")
                            sText = ""
                            ' Four spaces of padding go before the text for codes 0 to 5 and after
                            ' it for codes 9 to 14. Any other code leaves the text empty.
                            If nAlign >= 0 And nAlign < 6 Then
                                sText = "    " & sData(7)
                            ElseIf nAlign > 8 And nAlign < 15 Then
                                sText = sData(7) & "    "
                            End If
                            win.CWBText(dEast1, dNorth1, 0.0#, gsHAName(nIndex), sText, sSymbolFont, font, col, nAlign, dTextAngle, 2, snLineWeight, True)
                        End If
                    End If
                End If
            End If
        Loop

        Dim nFiles(0) As Integer
        nFiles(0) = nFileNum
        ' FileClose takes an array of file numbers, so the single handle is wrapped in a
        ' one-element array.
        FileClose(nFiles)
        Exit Sub

Errhand:
        ' A runtime error in the parse loop resumes at the following statement, so a malformed
        ' record is passed over and drawing goes on.
        Resume Next

    End Sub


    '*********************************************************
    ' Name: DrawAllGeometryAnnotation
    '
    ' Description:  Draws geometry annotation for all *.age
    '               files of the current job.
    '*********************************************************
    '
    Private Sub DrawAllGeometryAnnotation(ByVal win As _3DDraw, ByVal nViewIndex As Integer)
        Dim szFile As String
        ' gsJobPath is joined to the pattern directly, so it must end with a path separator. The
        ' pattern has the case frmChainAnnotate writes (<chain>.AGE).
        szFile = Dir$(gsJobPath & "*.AGE", FileAttribute.Normal)
        ' Dir$() with no argument continues the search started above, so nothing called inside the
        ' loop may start another Dir search. Each match is passed with the job path prefixed.
        Do While szFile <> ""
            AnnotateGeometry(win, nViewIndex, gsJobPath & Trim(szFile), False, 0)
            szFile = Dir$()
        Loop
    End Sub

    '*********************************************************
    ' Name: GetViewsToDisplay
    '
    ' Description:  Puts true in the array for each window
    '               open depending on the view mode
    '*********************************************************
    '
    ' References:   gDisplayViewMode
    '               View(i)
    '
    Public Sub GetViewsToDisplay(ByRef views() As Boolean)

        Dim i As Integer

        ' Initialize the array
        For i = 0 To View.MaxDrawWin - 1
            ' views must hold at least MaxDrawWin entries. Every entry is cleared first so that
            ' closed windows and slot 0 stay False.
            views(i) = False
        Next i

        For i = 1 To View.MaxDrawWin - 1
            If View(i) Is Nothing Then Continue For
            ' Single mode shows only the active window, and any other mode shows every open
            ' window. Slot 0 is never set.
            If (gDisplayViewMode = WinMode.Single) Then
                If (i = nActiveWindow) Then       ' only the active window must be displayed
                    views(i) = True
                Else
                    views(i) = False
                End If
            Else
                views(i) = True
            End If
        Next i

        Exit Sub

    End Sub

#End Region

    Public Sub DrawID(ByVal win As _3DDraw)
        On Error Resume Next
        Dim nPntIndex As Short
        Dim pointcolor As System.Drawing.Color
        Dim pointsize As Integer
        Dim nSymbol As Integer
        Dim newfont As String

        'Draw the S/O points
        If View.mnuOptionsRedundant.Checked = True Or View.mnuOptionsControl.Checked = True Then
            ' Runs when either the Redundant or the Control option is checked, over 1 to nPts
            ' inclusive, skipping points with a zero coordinate. It passes True to DisplayCor
            ' where DrawCor passes False.
            For nPntIndex = 1 To nPts
                pointsize = theProcessorSettings.PointSize
                pointcolor = System.Drawing.ColorTranslator.FromOle(theProcessorSettings.PointColor)
                newfont = theProcessorSettings.TextFont
                If gfEasting(nPntIndex) Then
                    If gfNorthing(nPntIndex) Then
                        DisplayCor(win, nPntIndex, False, True, 0)
                    End If
                End If
            Next nPntIndex
        End If
    End Sub

    Public Sub DrawJob()
        ReDraw(0)
    End Sub
    Public Sub DrawLSA(ByVal win As _3DDraw)
        'nLSAIndex variable set in read control file routine
        If nLSAIndex = 0 Then
            Exit Sub
        End If
        Dim i As Short
        Dim lineType As Integer
        Dim thickness As Integer
        Dim lineColor As System.Drawing.Color
        For i = 1 To nLSAIndex
            thickness = theProcessorSettings.LineThickness
            lineType = theProcessorSettings.LineType
            lineColor = System.Drawing.ColorTranslator.FromOle(theProcessorSettings.LineColor)
            ' glsalines(i, 1) and glsalines(i, 2) are point indices into the easting and northing
            ' arrays. A line is drawn only when both end points have a nonzero easting and
            ' northing.
            If gfEasting(glsalines(i, 1)) <> 0 And gfNorthing(glsalines(i, 1)) <> 0 And gfEasting(glsalines(i, 2)) <> 0 And gfNorthing(glsalines(i, 2)) <> 0 Then
                win.CWBLine(gfEasting(glsalines(i, 1)), gfNorthing(glsalines(i, 1)), 0.0#, _
                        gfEasting(glsalines(i, 2)), gfNorthing(glsalines(i, 2)), 0.0#, lineColor, _
                        lineType, thickness, "", "", 1, True)
            End If
        Next i
    End Sub
End Module
