' Provides two drawable elements derived from GraphicsElement: a two-point line and a polygon of
' any number of points. Each keeps its real coordinates and the screen coordinates computed by its
' latest Draw. Draw transforms every point through the supplied Matrix3d and maps it to screen X,
' Y and depth by view mode. It then clips to the window and either plots pixels into the shared
' FastPixel surface with a depth test against zBuffer (render modes 1 to 3) or uses Graphics
' calls. InWin and NearPoint read the screen points and geClipped left by the last Draw, so
' picking reflects the view as last drawn.
Option Strict Off
Option Explicit On

Public Class GraphicsLine
    Inherits GraphicsElement
    ''' <summary>
    ''' Leaves the point arrays and color unset; Draw indexes geRealPoints, so the element needs its
    ''' points before it is drawn.
    ''' </summary>
    Public Sub New()
        geName = ""
        geType = 16
        geUserType = 0
        geNumPoints = 2
        geChainID = ""
        geHighlight = False
        geClipped = False
        gePickable = True
        geMidZ = 0
    End Sub
    Public Sub New(ByVal clr As Color, ByVal nStyle As Integer, ByVal nWidth As Integer, ByVal sName As String, ByVal dX1 As Double, ByVal dY1 As Double, ByVal dZ1 As Double, ByVal dX2 As Double, ByVal dY2 As Double, ByVal dZ2 As Double, ByVal sChainID As String, ByVal nUserType As Integer, ByVal bPickable As Boolean)
        geType = 16
        geUserType = nUserType
        geColor = clr
        geStyle = nStyle
        geWidth = nWidth
        ' A width of 0 is raised to 1 so the pen and the pixel-spreading loop in Draw cover at
        ' least one pixel.
        If geWidth = 0 Then
            geWidth = 1
        End If
        geNumPoints = 2
        ' Each array has upper bound 2, three slots, of which only indexes 0 and 1 are used.
        ReDim geRealPoints(2), geScreenPoints(2), geScreenZ(2)
        geRealPoints(0).X = dX1
        geRealPoints(0).Y = dY1
        geRealPoints(0).Z = dZ1
        geRealPoints(1).X = dX2
        geRealPoints(1).Y = dY2
        geRealPoints(1).Z = dZ2
        geName = sName
        geChainID = sChainID
        geHighlight = False
        geClipped = False
        gePickable = bPickable
        geMidZ = (dZ1 + dZ2) / 2
    End Sub
    ''' <summary>
    ''' GraphicsLine declares no fields of its own, so CopyBase does all the copying.
    ''' </summary>
    Public Sub Copy(ByVal src As GraphicsLine)
        CopyBase(src)
    End Sub
    ''' <summary>
    ''' Projects both endpoints, stores them in geScreenPoints and geScreenZ for picking, clips them
    ''' to the window and draws with the shared pen.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As Graphics, ByRef bmp As Bitmap, ByRef fp As FastPixel, ByRef curPen As Pen, ByRef curBrush As SolidBrush, ByVal mat As Matrix3d, ByVal dSymSize As Double, ByVal nFontSize As Integer, ByVal nViewMode As Integer, ByVal nRenderMode As Integer, ByVal nScrLeft As Integer, ByVal nScrTop As Integer, ByVal nScrWidth As Integer, ByVal nScrHeight As Integer, ByRef zBuffer() As Integer, ByVal hiColor As Color, ByVal elevColor As Color, ByVal dLtNormX As Double, ByVal dLtNormY As Double, ByVal dLtNormZ As Double, ByVal dElevMult As Double)
        Dim b, c, d, X1, X2, X3, X4, X5, X6 As Double
        Dim dx, dy, dz As Double
        Dim nPt1 As Integer
        Dim nScrX1, nScrX2, nScrY1, nScrY2, nZ01, nZ02 As Integer
        Dim i, nBuffCoord, nScrX, nScrY, nZPnt, k As Integer
        X1 = geRealPoints(0).X
        X2 = geRealPoints(0).Y
        X3 = geRealPoints(0).Z
        X4 = geRealPoints(1).X
        X5 = geRealPoints(1).Y
        X6 = geRealPoints(1).Z
        ' View mode 3 mirrors depth by negating both Z values before the transform.
        If nViewMode = 3 Then
            X3 = -X3
            X6 = -X6
        End If
        ' The values left in X1 to X6 after PointMultiply are read as the transformed coordinates
        ' below.
        mat.PointMultiply(X1, X2, X3, dElevMult)
        mat.PointMultiply(X4, X5, X6, dElevMult)
        ' Modes 1 and 2 take screen X, Y and depth from transformed X, Y, Z; modes 3 and 4 use
        ' transformed Z as screen X and transformed X as depth. Any other mode leaves all six at
        ' their default of 0.
        Select Case nViewMode
            Case 1, 2
                nScrX1 = CInt(X1)
                nScrY1 = CInt(X2)
                nZ01 = CInt(X3)
                nScrX2 = CInt(X4)
                nScrY2 = CInt(X5)
                nZ02 = CInt(X6)
            Case 3, 4
                nScrX1 = CInt(X3)
                nScrY1 = CInt(X2)
                nZ01 = CInt(X1)
                nScrX2 = CInt(X6)
                nScrY2 = CInt(X5)
                nZ02 = CInt(X4)
        End Select
        geScreenPoints(0).X = nScrX1
        geScreenPoints(0).Y = nScrY1
        geScreenZ(0) = nZ01
        geScreenPoints(1).X = nScrX2
        geScreenPoints(1).Y = nScrY2
        geScreenZ(1) = nZ02
        ' Drawing happens only when ClipLine returns False, using the clipped ends in nScrX1 to
        ' nScrY2; geScreenPoints keeps the unclipped ends for picking, and nZ01, nZ02 stay the
        ' unclipped depths.
        geClipped = ClipLine(geScreenPoints(0).X, geScreenPoints(0).Y, geScreenPoints(1).X, geScreenPoints(1).Y, nScrLeft, nScrTop, nScrLeft + nScrWidth, nScrTop + nScrHeight, nScrX1, nScrY1, nScrX2, nScrY2)
        If Not geClipped Then
            ' The shared pen is changed only where a property differs, so one Pen serves every
            ' element; the highlight color takes precedence over geColor.
            If geHighlight Then
                If curPen.Color <> hiColor Then
                    curPen.Color = hiColor
                End If
            ElseIf curPen.Color <> geColor Then
                curPen.Color = geColor
            End If
            Dim clr As Color = curPen.Color
            If curPen.Width <> geWidth Then
                curPen.Width = geWidth
            End If
            If curPen.DashStyle <> geStyle Then
                curPen.DashStyle = geStyle
            End If
            ' Modes 1 to 3 rasterize by hand so each pixel can be depth-tested; other modes use
            ' Graphics.DrawLine with no depth test.
            If (nRenderMode = 1) Or (nRenderMode = 2) Or (nRenderMode = 3) Then
                ' nPt1 is the segment's pixel length and b, c, d the per-step increments; from
                ' (0,0) to (3,4), nPt1 = 5, b = 0.6, c = 0.8. A zero-length segment gives nPt1 =
                ' 0, the divisions give non-finite values, and the loop runs no times.
                nPt1 = CInt(Math.Sqrt((nScrX2 - nScrX1) * (nScrX2 - nScrX1) + (nScrY2 - nScrY1) * (nScrY2 - nScrY1)))
                b = (nScrX2 - nScrX1) / nPt1
                c = (nScrY2 - nScrY1) / nPt1
                d = (nZ02 - nZ01) / nPt1
                dx = nScrX1
                dy = nScrY1
                dz = nZ01
                For i = 1 To nPt1
                    nScrX = CInt(dx)
                    nScrY = CInt(dy)
                    nZPnt = CInt(dz)
                    ' zBuffer is addressed row-major with nScrWidth entries per row.
                    nBuffCoord = nScrY * nScrWidth + nScrX
                    If nScrX >= nScrLeft And nScrX < nScrLeft + nScrWidth And nScrY >= nScrTop And nScrY < nScrTop + nScrHeight Then
                        ' A pixel wins when its depth is at least the stored one, so larger values
                        ' count as nearer and equal depths overwrite.
                        If nZPnt >= zBuffer(nBuffCoord) Then
                            ' A steep segment spreads its width horizontally, otherwise
                            ' vertically, centred on the path; width 3 at X = 10 starts at
                            ' CInt(8.5) = 8 and sets 8, 9, 10. Each spread pixel is bounds-checked
                            ' alone and takes the centre pixel's depth.
                            If Math.Abs(c) > Math.Abs(b) Then
                                nScrX1 = CInt(nScrX - geWidth / 2)
                                For k = 1 To geWidth
                                    If nScrX1 >= nScrLeft And nScrX1 < nScrLeft + nScrWidth Then
                                        nBuffCoord = nScrY * nScrWidth + nScrX1
                                        fp.SetPixel(nScrX1, nScrY, clr)
                                        zBuffer(nBuffCoord) = nZPnt
                                    End If
                                    nScrX1 = nScrX1 + 1
                                Next
                            Else
                                nScrY1 = CInt(nScrY - geWidth / 2)
                                For k = 1 To geWidth
                                    If nScrY1 >= nScrTop And nScrY1 < nScrTop + nScrHeight Then
                                        nBuffCoord = nScrY1 * nScrWidth + nScrX
                                        fp.SetPixel(nScrX, nScrY1, clr)
                                        zBuffer(nBuffCoord) = nZPnt
                                    End If
                                    nScrY1 = nScrY1 + 1
                                Next
                            End If
                        End If
                    End If
                    dx = dx + b
                    dy = dy + c
                    dz = dz + d
                Next
            Else 'real quick pathway
                ' Uses the clipped endpoints with the pen's width and dash style.
                g.DrawLine(curPen, nScrX1, nScrY1, nScrX2, nScrY2)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reports a hit when any part of the last-drawn screen segment lies within the rectangle, that
    ''' is when ClipLine does not reject it; hidden or unpickable lines never hit. A hit returns the
    ''' name, chain ID and the real, untransformed endpoints.
    ''' </summary>
    Public Overrides Function InWin(ByVal nScrLeft As Integer, ByVal nScrTop As Integer, ByVal nScrRight As Integer, ByVal nScrBottom As Integer, ByRef sName As String, ByRef sChainID As String, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        Dim nScrX1, nScrY1, nScrX2, nScrY2 As Integer

        InWin = False
        If Not geClipped And gePickable Then
            If Not ClipLine(geScreenPoints(0).X, geScreenPoints(0).Y, geScreenPoints(1).X, geScreenPoints(1).Y, nScrLeft, nScrTop, nScrRight, nScrBottom, nScrX1, nScrY1, nScrX2, nScrY2) Then
                sName = geName
                sChainID = geChainID
                dX1 = geRealPoints(0).X
                dY1 = geRealPoints(0).Y
                dZ1 = geRealPoints(0).Z
                dX2 = geRealPoints(1).X
                dY2 = geRealPoints(1).Y
                dZ2 = geRealPoints(1).Z
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Hit when the point lies under 10 pixels from the screen segment. nInVal is the point's
    ''' projection as a fraction of the segment: 0 to 1 uses the perpendicular distance from the
    ''' cross product, otherwise the distance to the nearer end. For (0,0)-(10,0), point (5,3) gives
    ''' 0.5 and distance 3, a hit; point (-4,3) gives -0.4 and distance 5.
    ''' </summary>
    Public Overrides Function NearPoint(ByVal nScrX As Integer, ByVal nScrY As Integer, ByVal nScrZ As Integer, ByRef sName As String, ByRef sChainID As String, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        Dim nLineLen, nInVal, nAcross As Double

        NearPoint = False
        If Not geClipped And gePickable Then
            nLineLen = Math.Sqrt((geScreenPoints(1).X - geScreenPoints(0).X) * (geScreenPoints(1).X - geScreenPoints(0).X) + (geScreenPoints(1).Y - geScreenPoints(0).Y) * (geScreenPoints(1).Y - geScreenPoints(0).Y))
            ' A zero-length segment makes nInVal NaN, which fails both tests and falls to the
            ' distance from the second endpoint, equal to the first.
            nInVal = ((nScrX - geScreenPoints(0).X) * (geScreenPoints(1).X - geScreenPoints(0).X) + (nScrY - geScreenPoints(0).Y) * (geScreenPoints(1).Y - geScreenPoints(0).Y)) / (nLineLen * nLineLen)
            If nInVal >= 0 And nInVal <= 1 Then
                nAcross = Math.Abs(((geScreenPoints(1).X - geScreenPoints(0).X) * (nScrY - geScreenPoints(0).Y) - (nScrX - geScreenPoints(0).X) * (geScreenPoints(1).Y - geScreenPoints(0).Y)) / nLineLen)
            ElseIf nInVal < 0 Then
                nAcross = Math.Sqrt((nScrX - geScreenPoints(0).X) * (nScrX - geScreenPoints(0).X) + (nScrY - geScreenPoints(0).Y) * (nScrY - geScreenPoints(0).Y))
            Else
                nAcross = Math.Sqrt((nScrX - geScreenPoints(1).X) * (nScrX - geScreenPoints(1).X) + (nScrY - geScreenPoints(1).Y) * (nScrY - geScreenPoints(1).Y))
            End If
            If nAcross < 10 Then
                sName = geName
                sChainID = geChainID
                dX1 = geRealPoints(0).X
                dY1 = geRealPoints(0).Y
                dZ1 = geRealPoints(0).Z
                dX2 = geRealPoints(1).X
                dY2 = geRealPoints(1).Y
                dZ2 = geRealPoints(1).Z
                Return True
            End If
        End If
    End Function
End Class

Public Class GraphicsPolygon
    Inherits GraphicsElement
    ''' <summary>
    ''' Real-space bounding box set by the constructor and carried over by Copy.
    ''' </summary>
    Dim geMinBoundsX, geMinBoundsY, geMinBoundsZ, geMaxBoundsX, geMaxBoundsY, geMaxBoundsZ As Double
    Dim geMinBoundsScrX, geMinBoundsScrY, geMaxBoundsScrX, geMaxBoundsScrY As Integer
    Public Sub New()
        geName = ""
        geType = 64
        geUserType = 0
        geNumPoints = 0
        geChainID = ""
        geMinBoundsX = 0
        geMinBoundsY = 0
        geMinBoundsZ = 0
        geMaxBoundsX = 0
        geMaxBoundsY = 0
        geMaxBoundsZ = 0
        geHighlight = False
        geClipped = False
        gePickable = True
        geMidZ = 0
    End Sub
    ''' <summary>
    ''' The three coordinate arrays must hold at least nPoints entries; the bounds grow from the
    ''' ±1e12 starting values. With nPoints = 0 the arrays are empty and the bounds stay at those
    ''' values. Unlike GraphicsLine, a width of 0 is kept.
    ''' </summary>
    Public Sub New(ByVal clr As Color, ByVal nStyle As Integer, ByVal nWidth As Integer, ByVal nPoints As Integer, ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal sChainID As String, ByVal nUserType As Integer, ByVal bPickable As Boolean)
        geType = 64
        geUserType = nUserType
        geColor = clr
        geStyle = nStyle
        geWidth = nWidth
        geNumPoints = nPoints
        Dim i As Integer
        geMinBoundsX = 1.0E+12
        geMinBoundsY = 1.0E+12
        geMinBoundsZ = 1.0E+12
        geMaxBoundsX = -1.0E+12
        geMaxBoundsY = -1.0E+12
        geMaxBoundsZ = -1.0E+12
        ReDim geRealPoints(nPoints - 1)
        ReDim geScreenPoints(nPoints - 1)
        ReDim geScreenZ(nPoints - 1)
        For i = 0 To nPoints - 1
            geRealPoints(i).X = dX(i)
            geRealPoints(i).Y = dY(i)
            geRealPoints(i).Z = dZ(i)
            If dX(i) > geMaxBoundsX Then
                geMaxBoundsX = dX(i)
            End If
            If dY(i) > geMaxBoundsY Then
                geMaxBoundsY = dY(i)
            End If
            If dZ(i) > geMaxBoundsZ Then
                geMaxBoundsZ = dZ(i)
            End If
            If dX(i) < geMinBoundsX Then
                geMinBoundsX = dX(i)
            End If
            If dY(i) < geMinBoundsY Then
                geMinBoundsY = dY(i)
            End If
            If dZ(i) < geMinBoundsZ Then
                geMinBoundsZ = dZ(i)
            End If
        Next
        geChainID = sChainID
        geHighlight = False
        geClipped = False
        gePickable = bPickable
        geMidZ = (geMinBoundsZ + geMaxBoundsZ) / 2
    End Sub
    ''' <summary>
    ''' Clips the current screen points against the window one edge at a time (top, right, bottom,
    ''' left), each pass feeding the next. ResultPnts must hold the input points plus added
    ''' crossings; callers here size it at twice the point count plus one. Returns True when fewer
    ''' than three points survive, False otherwise, with the points in ResultPnts and their count in
    ''' nResPnts.
    ''' </summary>
    Public Function Clip(ByRef ResultPnts() As Point, ByRef nResPnts As Integer, ByVal nWinMinX As Integer, ByVal nWinMinY As Integer, ByVal nWinMaxX As Integer, ByVal nWinMaxY As Integer) As Boolean
        Dim edge(3) As edgeStruct
        Dim edgeTmp As edgeStruct
        Dim bInsertStart As Double
        Dim nStartX, nStartY, nCurLevel, i, j, nInsertEnd As Integer
        Dim tmpResult() As Point

        ' The window edges run clockwise in screen coordinates so Inside can tell the inner side
        ' from each edge's direction alone.
        edge(0).X1 = nWinMinX
        edge(0).Y1 = nWinMinY
        edge(0).X2 = nWinMaxX
        edge(0).Y2 = nWinMinY
        edge(1).X1 = nWinMaxX
        edge(1).Y1 = nWinMinY
        edge(1).X2 = nWinMaxX
        edge(1).Y2 = nWinMaxY
        edge(2).X1 = nWinMaxX
        edge(2).Y1 = nWinMaxY
        edge(2).X2 = nWinMinX
        edge(2).Y2 = nWinMaxY
        edge(3).X1 = nWinMinX
        edge(3).Y1 = nWinMaxY
        edge(3).X2 = nWinMinX
        edge(3).Y2 = nWinMinY
        nInsertEnd = geNumPoints
        ' Reads geScreenPoints, so Draw must have projected the points first.
        For i = 0 To geNumPoints - 1
            ResultPnts(i) = geScreenPoints(i)
        Next
        For nCurLevel = 0 To 3
            ' Each pass starts with the last point as the previous vertex, so the closing edge is
            ' handled with the others; tmpResult gets two slots per input point, the most one
            ' vertex can emit.
            i = nInsertEnd - 1
            nInsertEnd = 0
            If i < 0 Then i = 0
            edgeTmp.X1 = ResultPnts(i).X
            edgeTmp.Y1 = ResultPnts(i).Y
            ReDim tmpResult(2 * i + 1)
            For j = 0 To i
                edgeTmp.X2 = ResultPnts(j).X
                edgeTmp.Y2 = ResultPnts(j).Y
                ' Per polygon edge: both ends inside keeps the end; entering adds the crossing
                ' then the end; leaving adds only the crossing; both outside adds nothing.
                If Inside(edgeTmp.X2, edgeTmp.Y2, edge(nCurLevel).X1, edge(nCurLevel).Y1, edge(nCurLevel).X2, edge(nCurLevel).Y2) Then
                    If Inside(edgeTmp.X1, edgeTmp.Y1, edge(nCurLevel).X1, edge(nCurLevel).Y1, edge(nCurLevel).X2, edge(nCurLevel).Y2) Then
                        tmpResult(nInsertEnd).X = edgeTmp.X2
                        tmpResult(nInsertEnd).Y = edgeTmp.Y2
                        nInsertEnd = nInsertEnd + 1
                    Else
                        ' On a horizontal window edge Y is fixed and X interpolated, on a vertical
                        ' one the reverse; from (-5,10) to (5,20) across the left edge at X = 0, Y
                        ' = 10 + 5 × 10 / 10 = 15, giving (0,15).
                        If edge(nCurLevel).Y1 = edge(nCurLevel).Y2 Then
                            nStartY = edge(nCurLevel).Y1
                            If edgeTmp.Y2 - edgeTmp.Y1 = 0 Then
                                nStartX = 0
                            Else
                                bInsertStart = edgeTmp.X1 + _
                                    CDbl(edge(nCurLevel).Y1 - edgeTmp.Y1) * (edgeTmp.X2 - edgeTmp.X1) / (edgeTmp.Y2 - edgeTmp.Y1)
                                nStartX = CInt(bInsertStart)
                            End If
                        Else
                            nStartX = edge(nCurLevel).X1
                            If edgeTmp.X2 - edgeTmp.X1 = 0 Then
                                nStartY = 0
                            Else
                                bInsertStart = edgeTmp.Y1 + _
                                    CDbl(edge(nCurLevel).X1 - edgeTmp.X1) * (edgeTmp.Y2 - edgeTmp.Y1) / (edgeTmp.X2 - edgeTmp.X1)
                                nStartY = CInt(bInsertStart)
                            End If
                        End If
                        tmpResult(nInsertEnd).X = nStartX
                        tmpResult(nInsertEnd).Y = nStartY
                        nInsertEnd = nInsertEnd + 1
                        tmpResult(nInsertEnd).X = edgeTmp.X2
                        tmpResult(nInsertEnd).Y = edgeTmp.Y2
                        nInsertEnd = nInsertEnd + 1
                    End If
                Else 'not inside
                    If Inside(edgeTmp.X1, edgeTmp.Y1, edge(nCurLevel).X1, edge(nCurLevel).Y1, edge(nCurLevel).X2, edge(nCurLevel).Y2) Then
                        If edge(nCurLevel).Y1 = edge(nCurLevel).Y2 Then
                            nStartY = edge(nCurLevel).Y1
                            If edgeTmp.Y2 - edgeTmp.Y1 = 0 Then
                                nStartX = 0
                            Else
                                bInsertStart = edgeTmp.X1 + CDbl(edge(nCurLevel).Y1 - edgeTmp.Y1) * (edgeTmp.X2 - edgeTmp.X1) / (edgeTmp.Y2 - edgeTmp.Y1)
                                nStartX = CInt(bInsertStart)
                            End If
                        Else
                            nStartX = edge(nCurLevel).X1
                            If edgeTmp.X2 - edgeTmp.X1 = 0 Then
                                nStartY = 0
                            Else
                                bInsertStart = edgeTmp.Y1 + CDbl(edge(nCurLevel).X1 - edgeTmp.X1) * (edgeTmp.Y2 - edgeTmp.Y1) / (edgeTmp.X2 - edgeTmp.X1)
                                nStartY = CInt(bInsertStart)
                            End If
                        End If
                        tmpResult(nInsertEnd).X = nStartX
                        tmpResult(nInsertEnd).Y = nStartY
                        nInsertEnd = nInsertEnd + 1
                    End If
                End If
                edgeTmp.X1 = edgeTmp.X2
                edgeTmp.Y1 = edgeTmp.Y2
            Next
            ' The pass result becomes the next pass's input.
            For j = 0 To nInsertEnd - 1
                ResultPnts(j) = tmpResult(j)
            Next
            nResPnts = nInsertEnd
        Next

        If nInsertEnd > 2 Then 'A polygon isn't a polygon unless it has at least three points
            Clip = False
        Else
            Clip = True
        End If
    End Function
    ''' <summary>
    ''' Copies the real bounding box, then the shared fields through CopyBase.
    ''' </summary>
    Public Sub Copy(ByVal src As GraphicsPolygon)
        geMinBoundsX = src.geMinBoundsX
        geMinBoundsY = src.geMinBoundsY
        geMinBoundsZ = src.geMinBoundsZ
        geMaxBoundsX = src.geMaxBoundsX
        geMaxBoundsY = src.geMaxBoundsY
        geMaxBoundsZ = src.geMaxBoundsZ
        CopyBase(src)
    End Sub
    ''' <summary>
    ''' Projects every point as the line's Draw does and uses Clip only to decide visibility. It
    ''' then draws from the full geScreenPoints: a depth-tested scanline fill for closed rings in
    ''' modes 1 to 3, a translucent FillPolygon in mode 4, and clipped outline segments otherwise.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As Graphics, ByRef bmp As Bitmap, ByRef fp As FastPixel, ByRef curPen As Pen, ByRef curBrush As SolidBrush, ByVal mat As Matrix3d, ByVal dSymSize As Double, ByVal nFontSize As Integer, ByVal nViewMode As Integer, ByVal nRenderMode As Integer, ByVal nScrLeft As Integer, ByVal nScrTop As Integer, ByVal nScrWidth As Integer, ByVal nScrHeight As Integer, ByRef zBuffer() As Integer, ByVal hiColor As Color, ByVal elevColor As Color, ByVal dLtNormX As Double, ByVal dLtNormY As Double, ByVal dLtNormZ As Double, ByVal dElevMult As Double)
        Dim X1, X2 As Double
        Dim dZ(geNumPoints - 1) As Double
        Dim bIntensity, dY, dYStart, dYEnd, dZStart, dZInc As Double
        Dim inters(5) As Integer
        Dim zinters(5) As Double
        Dim ptA, i, nCurLevel, nTestY As Integer
        Dim nBuffCoord, nStart, nEnd, nZA As Integer
        Dim nEndB, nStartC, nEndC, nEndD As Integer
        Dim minlmt As Integer = 10000
        Dim maxlmt As Integer = -10000
        Dim nTestLn As Integer
        geClipped = True
        For i = 0 To geNumPoints - 1
            X1 = geRealPoints(i).X
            X2 = geRealPoints(i).Y
            dZ(i) = geRealPoints(i).Z
            nTestLn = CInt(geRealPoints(i).Y)
            If i < 3 AndAlso i + 1 < geNumPoints Then
                nTestY = CInt(geRealPoints(i + 1).Y)
                If nTestLn = nTestY And nTestLn = 3534 Then
                    nTestLn = 1
                End If
            End If
            ' In modes 3 and 4 dZ(i) is replaced by the transformed X, so dZ holds each point's
            ' depth for span interpolation.
            If nViewMode = 3 Then
                dZ(i) = -dZ(i)
            End If
            mat.PointMultiply(X1, X2, dZ(i), dElevMult)
            Select Case nViewMode
                Case 1, 2
                    geScreenPoints(i).X = CInt(X1)
                    geScreenPoints(i).Y = CInt(X2)
                    geScreenZ(i) = CInt(dZ(i))
                Case 3, 4
                    geScreenPoints(i).X = CInt(dZ(i))
                    geScreenPoints(i).Y = CInt(X2)
                    geScreenZ(i) = CInt(X1)
                    dZ(i) = X1
            End Select
            ' minlmt and maxlmt track the transformed Y range, which bounds the scanline rows;
            ' they start at 10000 and -10000.
            If X2 > maxlmt Then maxlmt = CInt(X2)
            If X2 < minlmt Then minlmt = CInt(X2)
        Next
        nEndB = geNumPoints * 2
        Dim tmpPoints(nEndB) As Point
        ' Only the True/False result is kept; tmpPoints is discarded.
        geClipped = Clip(tmpPoints, nEndB, nScrLeft, nScrTop, nScrLeft + nScrWidth, nScrTop + nScrHeight)
        If geClipped Then
        Else
            If geHighlight Then
                If curPen.Color <> hiColor Then
                    curPen.Color = hiColor
                End If
            ElseIf curPen.Color <> geColor Then
                curPen.Color = geColor
            End If
            Dim clr As Color = curPen.Color
            If curPen.Width <> geWidth Then
                curPen.Width = geWidth
            End If
            If curPen.DashStyle <> geStyle Then
                curPen.DashStyle = geStyle
            End If
            ' The scanline fill needs a closed ring, its last real point equal to the first; open
            ' polygons in modes 1 to 3 take the outline branch.
            If (nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3) And (geRealPoints(0).X = geRealPoints(geNumPoints - 1).X And geRealPoints(0).Y = geRealPoints(geNumPoints - 1).Y And geRealPoints(0).Z = geRealPoints(geNumPoints - 1).Z) Then
                ' Flat shading: the normal is the cross product of P2-P1 and P2-P0 in screen
                ' space, so at least three points are needed. Its dot with the light direction is
                ' clamped at 0 and mapped by (1 + I) / 2 into 0.5 to 1; I = 0.6 gives 0.8, turning
                ' red 200 into 160. A degenerate triangle yields half brightness.
                If nRenderMode = 2 Then
                    Dim V1x As Integer = geScreenPoints(2).X - geScreenPoints(1).X
                    Dim V1y As Integer = geScreenPoints(2).Y - geScreenPoints(1).Y
                    Dim V1z As Integer = geScreenZ(2) - geScreenZ(1)
                    Dim V2x As Integer = geScreenPoints(2).X - geScreenPoints(0).X
                    Dim V2y As Integer = geScreenPoints(2).Y - geScreenPoints(0).Y
                    Dim V2z As Integer = geScreenZ(2) - geScreenZ(0)
                    Dim N1x As Double = CDbl(V1y) * V2z - CDbl(V1z) * V2y
                    Dim N1y As Double = CDbl(V1z) * V2x - CDbl(V1x) * V2z
                    Dim N1z As Double = CDbl(V1x) * V2y - CDbl(V1y) * V2x
                    Dim N1Len As Double = Math.Sqrt(N1x * N1x + N1y * N1y + N1z * N1z)
                    Dim NormX, NormY, NormZ As Double
                    If N1Len <> 0.0 Then
                        NormX = N1x / N1Len
                        NormY = N1y / N1Len
                        NormZ = N1z / N1Len
                    Else
                        NormX = 0.0
                        NormY = 0.0
                        NormZ = 0.0
                    End If

                    bIntensity = NormX * dLtNormX + NormY * dLtNormY + NormZ * dLtNormZ
                    If bIntensity < 0 Then bIntensity = 0.0
                    bIntensity = (1 + bIntensity) / 2
                    Dim nRed As Integer = CInt(clr.R * bIntensity)
                    Dim nGreen As Integer = CInt(clr.G * bIntensity)
                    Dim nBlue As Integer = CInt(clr.B * bIntensity)
                    ' FromArgb with three components yields an opaque color.
                    clr = Color.FromArgb(nRed, nGreen, nBlue)
                ElseIf nRenderMode = 3 Then
                    clr = elevColor
                End If
                ' dY is the same row as nCurLevel, kept as a Double for the edge fractions.
                nCurLevel = minlmt
                dY = nCurLevel
                Do While nCurLevel <= maxlmt
                    ptA = 0
                    ' Edges are consecutive point pairs; a closed ring covers its last edge
                    ' because its final point repeats the first.
                    For i = 0 To geNumPoints - 2
                        If geScreenPoints(i).Y <> geScreenPoints(i + 1).Y Then 'NOT Horizontal edge
                            dYStart = geScreenPoints(i).Y
                            dYEnd = geScreenPoints(i + 1).Y
                            ' bIntensity is reused as the fraction along the edge; an edge from Y
                            ' = 10 to 20 at row 15 gives 0.5. Accepting (0, 1] counts a shared
                            ' vertex once, on the edge ending there.
                            bIntensity = (dY - dYStart) / (dYEnd - dYStart)
                            If bIntensity > 0 And bIntensity <= 1 Then
                                ' At most five crossings are stored; a horizontal edge lying on
                                ' the row adds both its ends, and only while two slots remain.
                                If ptA < 5 Then
                                    inters(ptA) = CInt(geScreenPoints(i).X + bIntensity * (geScreenPoints(i + 1).X - geScreenPoints(i).X))
                                    zinters(ptA) = dZ(i) + bIntensity * (dZ(i + 1) - dZ(i))
                                    ptA = ptA + 1
                                End If
                            End If
                        Else
                            If geScreenPoints(i).X <> geScreenPoints(i + 1).X And dY = geScreenPoints(i).Y Then
                                If ptA < 4 Then
                                    inters(ptA) = geScreenPoints(i).X
                                    zinters(ptA) = dZ(i)
                                    ptA = ptA + 1
                                    inters(ptA) = geScreenPoints(i + 1).X
                                    zinters(ptA) = dZ(i + 1)
                                    ptA = ptA + 1
                                End If
                            End If
                        End If
                    Next
                    ' Only the first and last crossings are used, so each row fills one span
                    ' between them, swapped into left-to-right order together with their depths.
                    If ptA > 1 Then
                        If ptA > 2 Then
                            inters(1) = inters(ptA - 1)
                            zinters(1) = zinters(ptA - 1)
                        End If
                        If inters(0) > inters(1) Then
                            inters(2) = inters(0)
                            inters(0) = inters(1)
                            inters(1) = inters(2)
                            zinters(2) = zinters(0)
                            zinters(0) = zinters(1)
                            zinters(1) = zinters(2)
                        End If
                        If inters(1) - inters(0) = 0 Then
                            dZInc = 0
                        Else
                            ' Depth is interpolated linearly across the span; from X 10 at depth
                            ' 100 to X 20 at 150, dZInc = 5.
                            dZInc = (zinters(1) - zinters(0)) / (inters(1) - inters(0))
                        End If
                        dZStart = zinters(0)
                        nStart = inters(0)
                        nEnd = inters(1)
                        nZA = CInt(dZStart)
                        nBuffCoord = nCurLevel * nScrWidth + nStart
                        ' Rows outside the window are skipped whole; columns are checked pixel by
                        ' pixel while nBuffCoord advances with nStart.
                        Do While nStart <= nEnd And nCurLevel >= nScrTop And nCurLevel < nScrTop + nScrHeight
                            If nStart >= nScrLeft And nStart < nScrLeft + nScrWidth Then
                                If nZA >= zBuffer(nBuffCoord) Then
                                    fp.SetPixel(nStart, nCurLevel, clr)
                                    zBuffer(nBuffCoord) = nZA
                                End If
                            End If
                            nBuffCoord = nBuffCoord + 1
                            nStart = nStart + 1
                            dZStart = dZStart + dZInc
                            nZA = CInt(dZStart)
                        Loop
                    End If
                    nCurLevel = nCurLevel + 1
                    dY = dY + 1
                Loop
            ElseIf nRenderMode = 4 Then
                ' Mode 4 fills with alpha 150 of geColor; the highlight color keeps its own alpha.
                If geHighlight Then
                    If curBrush.Color <> hiColor Then
                        curBrush.Color = hiColor
                    End If
                ElseIf curBrush.Color <> Color.FromArgb(150, geColor) Then
                    curBrush.Color = Color.FromArgb(150, geColor)
                End If
                If nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3 Then fp.Unlock(True)
                g.FillPolygon(curBrush, geScreenPoints)
                If nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3 Then fp.Lock()
            Else
                ' Modes 1 to 3 reach this branch only for open rings; fp is unlocked before the
                ' Graphics calls and locked again after them.
                If nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3 Then fp.Unlock(True)
                ' Only consecutive points are joined, so an outline shows closed only when its
                ' last point repeats the first. geClipped keeps the result of the outline clip,
                ' which InWin and NearPoint read.
                For i = 0 To geNumPoints - 2
                    nStartC = geScreenPoints(i).X
                    nEndB = geScreenPoints(i).Y
                    nEndC = geScreenPoints(i + 1).X
                    nEndD = geScreenPoints(i + 1).Y
                    ' Each segment is clipped on its own and skipped when ClipLine rejects it;
                    ' nEndB is reused here to receive a clipped Y.
                    If Not ClipLine(geScreenPoints(i).X, geScreenPoints(i).Y, geScreenPoints(i + 1).X, geScreenPoints(i + 1).Y, nScrLeft, nScrTop, nScrLeft + nScrWidth, nScrTop + nScrHeight, nStartC, nEndB, nEndC, nEndD) Then
                        g.DrawLine(curPen, nStartC, nEndB, nEndC, nEndD)
                    End If
                Next
                If nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3 Then fp.Lock()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Decides the inner side from the edge's direction: rightward (top) needs Y at or below the
    ''' edge line in screen terms, leftward (bottom) Y at or above it, downward (right) X at or left
    ''' of it, upward (left) X at or right of it. Points on the edge count as inside; a zero-length
    ''' edge returns False.
    ''' </summary>
    Private Function Inside(ByVal nTestX As Integer, ByVal nTestY As Integer, ByVal nBndX1 As Integer, ByVal nBndY1 As Integer, ByVal nBndX2 As Integer, ByVal nBndY2 As Integer) As Boolean
        If nBndX2 > nBndX1 AndAlso nTestY >= nBndY1 Then
            Return True
        ElseIf nBndX2 < nBndX1 AndAlso nTestY <= nBndY1 Then
            Return True
        ElseIf nBndY2 > nBndY1 AndAlso nTestX <= nBndX2 Then
            Return True
        ElseIf nBndY2 < nBndY1 AndAlso nTestX >= nBndX2 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Hit when the last-drawn screen polygon keeps three or more points after clipping to the
    ''' selection rectangle, so overlapping it is enough. Coordinates come back as zeros; only the
    ''' name and chain ID identify the polygon.
    ''' </summary>
    Public Overrides Function InWin(ByVal nScrLeft As Integer, ByVal nScrTop As Integer, ByVal nScrRight As Integer, ByVal nScrBottom As Integer, ByRef sName As String, ByRef sChainID As String, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        Dim i As Boolean
        Dim nEndA As Integer
        nEndA = geNumPoints * 2
        Dim strmPoints(nEndA) As Point
        If Not geClipped And gePickable Then
            i = Clip(strmPoints, nEndA, nScrLeft, nScrTop, nScrRight, nScrBottom)
            If Not i Then
                sName = geName
                sChainID = geChainID
                dX1 = 0
                dY1 = 0
                dZ1 = 0
                dX2 = 0
                dY2 = 0
                dZ2 = 0
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Even-odd ray test: each edge crossing the point's row to the left of the point toggles
    ''' bInside, and an odd count means inside. Hidden or unpickable polygons return False with the
    ''' outputs untouched.
    ''' </summary>
    Public Overrides Function NearPoint(ByVal nScrX As Integer, ByVal nScrY As Integer, ByVal nScrZ As Integer, ByRef sName As String, ByRef sChainID As String, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        Dim i, j As Integer
        Dim bInside As Boolean
        If Not geClipped And gePickable Then
            i = 0
            j = 0
            bInside = False
            For i = 0 To geNumPoints - 2
                ' j tracks i + 1 but wraps to 0 at the last index, so for n points the edges are
                ' (0,1) through (n-3,n-2), then (n-2,0), which closes the ring when the last point
                ' repeats the first.
                j = j + 1
                If j = geNumPoints - 1 Then j = 0
                ' The half-open Y test counts a vertex on the row once and skips horizontal edges,
                ' which keeps the denominator below nonzero; for edge (0,0)-(0,10) and point
                ' (5,5), the crossing at X = 0 is left of 5 and toggles bInside.
                If (geScreenPoints(i).Y < nScrY And geScreenPoints(j).Y >= nScrY Or _
                    geScreenPoints(j).Y < nScrY And geScreenPoints(i).Y >= nScrY) Then
                    If geScreenPoints(i).X + (nScrY - geScreenPoints(i).Y) / (geScreenPoints(j).Y - geScreenPoints(i).Y) * (geScreenPoints(j).X - geScreenPoints(i).X) < nScrX Then
                        bInside = Not bInside
                    End If
                End If
            Next
        End If
        If bInside Then
            sName = geName
            sChainID = geChainID
            dX1 = 0
            dY1 = 0
            dZ1 = 0
            dX2 = 0
            dY2 = 0
            dZ2 = 0
        End If
        Return bInside
    End Function
End Class
