' Represents a 3D polyline that projects its vertices to the screen, draws itself with either a
' z-buffered pixel rasterizer or GDI+, and answers pick queries. The full constructor stores the
' vertices and their bounding box. Draw transforms every vertex into geScreenPoints and geScreenZ,
' then sets geClipped from a per-segment clip test. InWin and NearPoint read only those screen
' arrays and geClipped, so Draw must have run for the current view before picking means anything.
' The pen passed to Draw is shared between elements, and only the properties that differ are
' reassigned.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D

Public Class GraphicsPolyLine
    Inherits GraphicsElement

    ''' <summary>
    ''' World-space extent of the vertices, found by the full constructor and copied by Copy.
    ''' </summary>
    Private geMinBoundsX As Double
    Private geMinBoundsY As Double
    Private geMinBoundsZ As Double
    Private geMaxBoundsX As Double
    Private geMaxBoundsY As Double
    Private geMaxBoundsZ As Double
    Private geMinBoundsScrX As Integer
    Private geMinBoundsScrY As Integer
    Private geMaxBoundsScrX As Integer
    Private geMaxBoundsScrY As Integer

    ''' <summary>
    ''' Builds a polyline with zero points and no point arrays; Draw's loops then run zero times,
    ''' geClipped stays True and Draw returns early.
    ''' </summary>
    Public Sub New()
        geName = ""
        geType = 32
        geUserType = 0
        geNumPoints = 0
        geChainID = ""
        geMinBoundsX = 0.0#
        geMinBoundsY = 0.0#
        geMinBoundsZ = 0.0#
        geMaxBoundsX = 0.0#
        geMaxBoundsY = 0.0#
        geMaxBoundsZ = 0.0#
        geHighlight = False
        geClipped = False
        gePickable = True
        geMidZ = 0.0#
    End Sub

    ''' <summary>
    ''' dX, dY and dZ must each hold at least nPoints values, which are copied one by one into
    ''' geRealPoints.
    ''' </summary>
    Public Sub New(ByVal clr As System.Drawing.Color, ByVal nStyle As Integer, ByVal nWidth As Integer, ByVal nPoints As Integer, ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal sChainID As String, ByVal nUserType As Integer, ByVal bPickable As Boolean)
        Dim i As Integer

        geType = 32
        geUserType = nUserType
        geColor = clr
        geStyle = nStyle
        geWidth = nWidth
        ' A zero width becomes one so that the span loop in Draw plots at least one pixel per
        ' step.
        If geWidth = 0 Then geWidth = 1
        geNumPoints = nPoints
        ' Bounds start at plus or minus 1e12 so the first vertex replaces them. Example: Z values
        ' 10, 30 and 20 give a minimum of 10, a maximum of 30 and geMidZ 20.
        geMinBoundsX = 1000000000000.0#
        geMinBoundsY = 1000000000000.0#
        geMinBoundsZ = 1000000000000.0#
        geMaxBoundsX = -1000000000000.0#
        geMaxBoundsY = -1000000000000.0#
        geMaxBoundsZ = -1000000000000.0#

        ' Upper bound nPoints - 1 gives exactly nPoints slots; nPoints 0 gives empty arrays,
        ' leaves the sentinels in place and makes geMidZ 0.
        ReDim geRealPoints(nPoints - 1)
        ReDim geScreenPoints(nPoints - 1)
        ReDim geScreenZ(nPoints - 1)

        For i = 0 To nPoints - 1
            geRealPoints(i).X = dX(i)
            geRealPoints(i).Y = dY(i)
            geRealPoints(i).Z = dZ(i)
            If (dX(i) > geMaxBoundsX) Then geMaxBoundsX = dX(i)
            If (dY(i) > geMaxBoundsY) Then geMaxBoundsY = dY(i)
            If (dZ(i) > geMaxBoundsZ) Then geMaxBoundsZ = dZ(i)
            If (dX(i) < geMinBoundsX) Then geMinBoundsX = dX(i)
            If (dY(i) < geMinBoundsY) Then geMinBoundsY = dY(i)
            If (dZ(i) < geMinBoundsZ) Then geMinBoundsZ = dZ(i)
        Next i
        geChainID = sChainID
        geHighlight = False
        geClipped = False
        gePickable = bPickable
        geMidZ = (geMinBoundsZ + geMaxBoundsZ) / 2.0#
    End Sub

    ''' <summary>
    ''' Copies the bounding box here and leaves the shared fields to CopyBase.
    ''' </summary>
    Public Sub Copy(ByVal src As GraphicsPolyLine)
        geMinBoundsX = src.geMinBoundsX
        geMinBoundsY = src.geMinBoundsY
        geMinBoundsZ = src.geMinBoundsZ
        geMaxBoundsX = src.geMaxBoundsX
        geMaxBoundsY = src.geMaxBoundsY
        geMaxBoundsZ = src.geMaxBoundsZ

        CopyBase(src)
    End Sub

    Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByRef bmp As System.Drawing.Bitmap, ByRef fp As FastPixel, ByRef curPen As System.Drawing.Pen, ByRef curBrush As SolidBrush, ByVal mat As Matrix3d, ByVal dSymSize As Double, ByVal nFontSize As Integer, ByVal nViewMode As Integer, ByVal nRenderMode As Integer, ByVal nScrLeft As Integer, ByVal nScrTop As Integer, ByVal nScrWidth As Integer, ByVal nScrHeight As Integer, ByRef zBuffer() As Integer, ByVal hiColor As Color, ByVal elevColor As Color, ByVal dLtNormX As Double, ByVal dLtNormY As Double, ByVal dLtNormZ As Double, ByVal dElevMult As Double)
        Dim i As Integer
        Dim j As Integer
        Dim nClipped As Boolean
        Dim nX, nY, nZ As Integer
        Dim nPenWidth As Integer
        Dim dX, dY, dZ As Double
        Dim nDX, nDY, nDZ As Double
        Dim nDaX, nDaY, nDaZ As Double
        Dim nDaMax As Integer
        Dim nDaStep As Integer
        Dim nIndex As Integer
        Dim znX1, znY1 As Integer
        Dim znX2, znY2 As Integer
        Dim nZ1, nZ2 As Integer
        Dim nColor As Color

        geClipped = True

        For i = 0 To geNumPoints - 1

            dX = geRealPoints(i).X
            dY = geRealPoints(i).Y
            dZ = geRealPoints(i).Z

            ' Mode 3 mirrors depth before the transform. Modes 3 and 4 then use the transformed Z
            ' as screen X and the transformed X as depth, while modes 1 and 2 keep X and Y. Any
            ' other mode leaves the screen arrays unchanged.
            If nViewMode = 3 Then dZ = -dZ

            mat.PointMultiply(dX, dY, dZ, dElevMult)

            Select Case nViewMode
            Case 1, 2
                geScreenPoints(i).X = dX
                geScreenPoints(i).Y = dY
                geScreenZ(i) = dZ
            Case 3, 4
                geScreenPoints(i).X = dZ
                geScreenPoints(i).Y = dY
                geScreenZ(i) = dX
            End Select
        Next i

        ' A False result from ClipLine is taken to mean the segment reaches the screen rectangle,
        ' and one such segment is enough to draw the whole polyline. With fewer than two points
        ' geClipped stays True.
        For i = 0 To geNumPoints - 2
            nClipped = ClipLine(geScreenPoints(i).X, geScreenPoints(i).Y, geScreenPoints(i + 1).X, geScreenPoints(i + 1).Y, _
                nScrLeft, nScrTop, nScrLeft + nScrWidth, nScrTop + nScrHeight, znX1, znY1, znX2, znY2)
            If (nClipped = False) Then
                geClipped = False
                Exit For
            End If
        Next i

        If (geClipped = True) Then
            Exit Sub
        End If

        ' Each pen property is compared before it is assigned; nColor records the final colour for
        ' the pixel writes.
        If (geHighlight = True) Then
            If (curPen.Color.Equals(hiColor) = False) Then
                curPen.Color = hiColor
            End If
        Else
            If (curPen.Color.Equals(geColor) = False) Then
                curPen.Color = geColor
            End If
        End If
        nColor = curPen.Color
        If (curPen.Width <> geWidth) Then curPen.Width = geWidth
        If (curPen.DashStyle <> geStyle) Then curPen.DashStyle = geStyle

        ' Render modes 1 to 3 rasterize each segment into fp against the z-buffer; any other mode
        ' draws through GDI+.
        If (nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3) Then

            For i = 0 To geNumPoints - 2
                znX1 = geScreenPoints(i).X
                znY1 = geScreenPoints(i).Y
                nZ1 = geScreenZ(i)
                znX2 = geScreenPoints(i + 1).X
                znY2 = geScreenPoints(i + 1).Y
                nZ2 = geScreenZ(i + 1)

                ' The step count is the segment's pixel length rounded to an Integer, and each
                ' step moves one unit along the segment with Z interpolated linearly. Example:
                ' (0,0) to (3,4) gives 5 steps of (0.6, 0.8), which plot (0,0), (1,1), (1,2),
                ' (2,2) and (2,3). A zero-length segment gives 0 steps, so its NaN increments are
                ' never used.
                nDaMax = Math.Sqrt((znX2 - znX1) * (znX2 - znX1) + (znY2 - znY1) * (znY2 - znY1))

                nDaX = (znX2 - znX1) / nDaMax
                nDaY = (znY2 - znY1) / nDaMax
                nDaZ = (nZ2 - nZ1) / nDaMax

                nDX = znX1
                nDY = znY1
                nDZ = nZ1
                For nDaStep = 1 To nDaMax
                    nX = Math.Round(nDX)
                    nY = Math.Round(nDY)
                    nZ = Math.Round(nDZ)

                    ' The z-buffer holds nScrWidth entries per row, and the index is used only
                    ' after the bounds check passes.
                    nIndex = (nY * nScrWidth) + nX
                    If ((nX >= nScrLeft And nX < (nScrLeft + nScrWidth)) And (nY >= nScrTop And nY < (nScrTop + nScrHeight))) Then
                        ' A sample is drawn when its depth is at least the stored value, so a
                        ' larger Z is nearer and ties go to the later element. Only the centre
                        ' pixel's depth is tested, and every pixel of the span then receives nZ.
                        If (nZ >= zBuffer(nIndex)) Then
                            ' Steep segments are widened horizontally and shallow ones vertically,
                            ' so the span runs across the line. The span starts at the centre
                            ' minus half the width, rounded: width 3 at column 10 gives 8.5, which
                            ' rounds to 8 and covers 8 to 10, while width 2 covers 9 and 10.
                            If (Math.Abs(nDaY) > Math.Abs(nDaX)) Then
                                nPenWidth = nX - (geWidth / 2)
                                For j = 1 To geWidth
                                    If (nPenWidth >= nScrLeft And nPenWidth < (nScrLeft + nScrWidth)) Then
                                        nIndex = (nY * nScrWidth) + nPenWidth
                                        fp.SetPixel(nPenWidth, nY, nColor)
                                        zBuffer(nIndex) = nZ
                                    End If
                                    nPenWidth = nPenWidth + 1
                                Next j
                            Else
                                nPenWidth = nY - (geWidth / 2)
                                For j = 1 To geWidth
                                    If (nPenWidth >= nScrTop And nPenWidth < (nScrTop + nScrHeight)) Then
                                        nIndex = (nPenWidth * nScrWidth) + nX
                                        fp.SetPixel(nX, nPenWidth, nColor)
                                        zBuffer(nIndex) = nZ
                                    End If
                                    nPenWidth = nPenWidth + 1
                                Next j
                            End If
                        End If
                    End If

                    nDX = nDX + nDaX
                    nDY = nDY + nDaY
                    nDZ = nDZ + nDaZ
                Next nDaStep
            Next i
        Else
            If (nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3) Then fp.Unlock(True)
            ' GDI+ draws all projected vertices as one connected line with the current pen.
            g.DrawLines(curPen, geScreenPoints)
            If (nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3) Then fp.Lock()
        End If
    End Sub

    ''' <summary>
    ''' Reports a hit when any segment of the last projection reaches the rectangle. The returned
    ''' coordinates are the world-space first and last vertices of the whole polyline, not the ends
    ''' of the hit segment.
    ''' </summary>
    Overrides Function InWin(ByVal nScrLeft As Integer, ByVal nScrTop As Integer, ByVal nScrRight As Integer, ByVal nScrBottom As Integer, ByRef sName As String, ByRef sChainID As String, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        Dim nClipped As Boolean
        Dim nX1, nY1 As Integer
        Dim nX2, nY2 As Integer
        Dim i As Integer

        InWin = False

        ' Elements clipped in the last Draw, or marked not pickable, never match.
        If (geClipped = True Or gePickable = False) Then Exit Function

        For i = 0 To geNumPoints - 2
            nClipped = ClipLine(geScreenPoints(i).X, geScreenPoints(i).Y, geScreenPoints(i + 1).X, geScreenPoints(i + 1).Y, nScrLeft, nScrTop, nScrRight, nScrBottom, nX1, nY1, nX2, nY2)
            If (nClipped = False) Then
                sName = geName
                sChainID = geChainID
                dX1 = geRealPoints(0).X
                dY1 = geRealPoints(0).Y
                dZ1 = geRealPoints(0).Z
                dX2 = geRealPoints(geNumPoints - 1).X
                dY2 = geRealPoints(geNumPoints - 1).Y
                dZ2 = geRealPoints(geNumPoints - 1).Z
                InWin = True
                Exit For
            End If
        Next i

    End Function

    'Detects whether the polyline passes near the selected screen point.
    Overrides Function NearPoint(ByVal nScrX As Integer, ByVal nScrY As Integer, ByVal nScrZ As Integer, ByRef sName As String, ByRef sChainID As String, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        Dim dC As Double
        Dim dD, dLine As Double
        Dim x1, x2 As Double
        Dim y1, y2 As Double
        Dim px, py As Double
        Dim i As Integer

        NearPoint = False

        If (geClipped = True Or gePickable = False) Then Exit Function

        ' dD is the click's projection onto the segment as a fraction of its length. Between 0 and
        ' 1 the perpendicular distance is used; otherwise the distance to the nearer end is used.
        ' Example: for segment (0,0) to (10,0), a click at (5,3) gives dD 0.5 and a distance of 3,
        ' and a click at (-4,3) gives dD -0.4 and a distance of 5.
        For i = 0 To geNumPoints - 2
            x1 = geScreenPoints(i).X
            x2 = geScreenPoints(i + 1).X
            y1 = geScreenPoints(i).Y
            y2 = geScreenPoints(i + 1).Y
            px = nScrX
            py = nScrY

            dLine = Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))

            dD = ((nScrX - x1) * (x2 - x1) + (py - y1) * (y2 - y1)) / (dLine * dLine)

            ' For a zero-length segment dD is 0/0, which is NaN, so both tests fail and the
            ' distance to the end point is used.
            If (dD >= 0 And dD <= 1 And dLine <> 0) Then
                dC = Math.Abs(((x2 - x1) * (py - y1) - (px - x1) * (y2 - y1)) / dLine)
            ElseIf (dD < 0) Then
                dC = Math.Sqrt((px - x1) * (px - x1) + (py - y1) * (py - y1))
            Else
                dC = Math.Sqrt((px - x2) * (px - x2) + (py - y2) * (py - y2))
            End If
            ' The click must be under 10 pixels from a segment. The first such segment ends the
            ' search and, as in InWin, the end vertices of the whole polyline are returned.
            If (dC < (10)) Then

                sName = geName
                sChainID = geChainID
                dX1 = geRealPoints(0).X
                dY1 = geRealPoints(0).Y
                dZ1 = geRealPoints(0).Z
                dX2 = geRealPoints(geNumPoints - 1).X
                dY2 = geRealPoints(geNumPoints - 1).Y
                dZ2 = geRealPoints(geNumPoints - 1).Z
                NearPoint = True
                Exit For
            End If
        Next i
    End Function
End Class
