''' <summary>
''' A single surveyed point drawn as a symbol. Draw sets the screen position, depth and clipped
''' flag, so InWin and NearPoint answer from the most recent draw.
''' </summary>
Public Class GraphicsPoint
    Inherits GraphicsElement

    Protected gePointType As Integer            '0 = filled circle  1 = circle
    Protected geSymSize As Double               'size of the symbol

    ''' <summary>
    ''' Leaves the coordinate arrays unallocated and the point type at 0, a filled circle.
    ''' </summary>
    Public Sub New()
        geName = ""                             'graphic element's name (i.e. point's number)
        geType = 1                              '(1) point
        geUserType = 0                          'type specific to a user instead of the system
        geNumPoints = 1                         'number of points in the element
        geSymSize = 5                           'size of the point symbol
        geChainID = ""                          'three number ID that links the info about an element together
        geHighlight = False                     'applies sepecific highlight color to the element
        geClipped = False                       'is the element clipped?
        gePickable = True                       'can the element be picked when using the pick tool in the control panel?
        geMidZ = 0.0                            'average of the MinZ and MaxZ
    End Sub

    Public Sub New(ByVal sName As String, ByVal nPtType As Integer, ByVal dSymSize As Double, _
                   ByVal clr As Color, ByVal nStyle As Integer, ByVal nWidth As Integer, _
                   ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, _
                   ByVal sChainID As String, ByVal nUserType As Integer, ByVal bPickable As Boolean)
        geName = sName                          'graphic element's name (i.e. data point's number)
        geType = 1                              '(1) point
        geUserType = nUserType                  'type specific to a user instead of the system
        gePointType = nPtType                   '0 = filled circle  1 = circle
        geSymSize = dSymSize                    'diameter of the symbol
        geColor = clr                           'color of the line (pen color)
        geStyle = nStyle                        'line style (PS_SOLID, PS_DASH, PS_DOT, etc...)
        geWidth = nWidth                        'width of the line (1 unit = 1 pixel)
        geNumPoints = 1                         'number of points in the element
        ' ReDim takes an upper bound, so each array gets two entries; only index 0 is used.
        ReDim geRealPoints(geNumPoints)         'real coordinates of the element
        ReDim geScreenPoints(geNumPoints)       'screen coordinates of the element
        ReDim geScreenZ(geNumPoints)            'pixel Z value of the screen pixel
        geRealPoints(0).X = dX                  'assign the position values
        geRealPoints(0).Y = dY
        geRealPoints(0).Z = dZ
        geChainID = sChainID                    'three number ID that links the info about an element together
        geHighlight = False                     'applies sepecific highlight color to the element
        geClipped = False                       'is the element clipped?
        gePickable = bPickable                  'can the element be picked when using the pick tool in the control panel?
        ' With one point the minimum and maximum Z are both dZ, so the middle is dZ too.
        geMidZ = dZ                             'average of the MinZ and MaxZ
    End Sub

    ''' <summary>
    ''' Copies this class's symbol fields, then passes the shared element fields to CopyBase.
    ''' </summary>
    Public Sub Copy(ByVal src As GraphicsPoint)
        gePointType = src.gePointType           '0 = filled circle  1 = circle
        geSymSize = src.geSymSize               'size of the symbol

        Me.CopyBase(src)
    End Sub

    ''' <summary>
    ''' Draws with the dSymSize argument, not geSymSize. It is ByVal, so the size changes made below
    ''' reach neither the caller nor the stored size.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As Graphics, ByRef bmp As Bitmap, ByRef fp As FastPixel, ByRef curPen As Pen, ByRef curBrush As SolidBrush, ByVal mat As Matrix3d, ByVal dSymSize As Double, ByVal nFontSize As Integer, _
                              ByVal nViewMode As Integer, ByVal nRenderMode As Integer, _
                              ByVal nScrLeft As Integer, ByVal nScrTop As Integer, _
                              ByVal nScrWidth As Integer, ByVal nScrHeight As Integer, ByRef zBuffer() As Integer, _
                              ByVal hiColor As Color, ByVal elevColor As Color, _
                              ByVal dLtNormX As Double, ByVal dLtNormY As Double, ByVal dLtNormZ As Double, _
                              ByVal dElevMult As Double)
        Dim i, j As Integer                     'screen coordinates of the data point
        Dim rx, ry, rz As Double                'real coordinates of the data point
        Dim dradius As Integer                  'radius of the symbol
        Dim index As Integer                    'index for the zbuffer
        Dim pixz As Integer                     'pixel z value of the data point


        rx = geRealPoints(0).X
        ry = geRealPoints(0).Y
        rz = geRealPoints(0).Z
        ' Model view flips the elevation sign before the transform.
        If nViewMode = 3 Then rz = -rz          'model view
        mat.PointMultiply(rx, ry, rz, dElevMult)

        If nViewMode = 1 Or nViewMode = 2 Then  'plan and cross-section view
            geScreenPoints(0).X = rx
            geScreenPoints(0).Y = ry
            geScreenZ(0) = rz
        ElseIf nViewMode = 3 Or nViewMode = 4 Then
            ' In views 3 and 4 the transformed Z becomes screen X and the transformed X becomes
            ' the depth. Any other view mode leaves the screen position from the previous draw.
            geScreenPoints(0).X = rz
            geScreenPoints(0).Y = ry
            geScreenZ(0) = rx
        End If
        i = geScreenPoints(0).X                 'screen coordinates of the point
        j = geScreenPoints(0).Y
        pixz = geScreenZ(0)                     'pixel z value

        geClipped = False
        ' Edges are inclusive here. A point exactly at nScrLeft + nScrWidth or nScrTop +
        ' nScrHeight is not clipped, but it fails the stricter check before the depth test, so it
        ' is drawn without touching zBuffer.
        If geScreenPoints(0).X < nScrLeft Or geScreenPoints(0).X > nScrLeft + nScrWidth Or _
            geScreenPoints(0).Y < nScrTop Or geScreenPoints(0).Y > nScrTop + nScrHeight Then
            geClipped = True
            Exit Sub
        End If

        ' The pen is passed in and reused across elements, so each property is set only when it
        ' differs from what this element needs. The pen keeps these settings after the call.
        If geHighlight Then
            If curPen.Color = hiColor Then
            Else : curPen.Color = hiColor
            End If
        ElseIf curPen.Color = geColor Then      'check to see if the current pen is the
        Else : curPen.Color = geColor           'same color as the element to be drawn
        End If                                  'if not, change it

        If curPen.Width = geWidth Then
        Else : curPen.Width = geWidth
        End If

        If curPen.DashStyle = geStyle Then
        Else : curPen.DashStyle = geStyle
        End If

        If nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3 Then
            ' Row-major lookup: with nScrWidth 800, pixel (10, 2) is entry 1610.
            index = j * nScrWidth + i
            'check a square of 1 pixel.  A 2 pixel check seems to allow ragged line
            'segments in nearly flat and steep areas.  A larger check brings in,
            'making obliques close to a plan line show up with hard breaks on screen.
            If i >= nScrLeft And i < nScrLeft + nScrWidth And _
               j >= nScrTop And j < nScrTop + nScrHeight Then
                ' Equal depth wins, so a later point at the same depth draws over an earlier one.
                ' A point behind the stored depth is not drawn and leaves before the unlock, so fp
                ' stays as it came in.
                If pixz >= zBuffer(index) Then zBuffer(index) = pixz Else Exit Sub
            End If
            ' fp is unlocked before drawing through g and locked again at the end, so in render
            ' modes 1 to 3 every path leaves it in the state it came in.
            fp.Unlock(True)
        End If

        If gePointType = 0 Then                 'draw a filled circle
            ' Filled circles are capped at 10 pixels across.
            If dSymSize > 10 Then dSymSize = 10
            ' Moves to the top left of the bounding square. The Double result goes back to Integer
            ' with round-half-to-even, so i = 100 and size 5 gives 97.5, stored as 98.
            i = i - dSymSize / 2
            j = j - dSymSize / 2
            If geHighlight Then
                If curBrush.Color = hiColor Then
                Else : curBrush.Color = hiColor
                End If
            ElseIf curBrush.Color = geColor Then
            Else : curBrush.Color = geColor
            End If
            g.FillEllipse(curBrush, i, j, CLng(dSymSize), CLng(dSymSize))
        ElseIf gePointType = 1 Then             'draw a circle
            ' The Integer radius rounds half to even: size 5 gives 2.5, stored as 2, so the circle
            ' is 4 pixels across.
            dradius = dSymSize / 2
            g.DrawEllipse(curPen, New Rectangle(i - dradius, j - dradius, dradius * 2, dradius * 2))
        ElseIf gePointType = 8 Then             'draw a filled triangle with a dot
            ' This symbol is always 15 pixels, whatever size is passed in.
            dSymSize = 15
            If geHighlight Then                 'always draw in solid color as Point does not
                If curBrush.Color = hiColor Then        'have a fill style
                Else : curBrush.Color = hiColor
                End If
            ElseIf curBrush.Color = geColor Then
            Else : curBrush.Color = geColor
            End If
            ' Four vertices, with the last repeating the first. They sit 0.287 and 0.579 of the
            ' size from the centre. Those sum to about 0.866, the height of an equilateral
            ' triangle of that side, so the triangle is centred on its centroid.
            Dim polypoints(3) As Point
            'draw a filled triangle
            'upper right
            polypoints(0).X = 0.5 * dSymSize + geScreenPoints(0).X
            polypoints(0).Y = 0.287 * dSymSize + geScreenPoints(0).Y
            'left
            polypoints(1).X = -0.5 * dSymSize + geScreenPoints(0).X
            polypoints(1).Y = 0.287 * dSymSize + geScreenPoints(0).Y
            'bottom
            polypoints(2).X = 0 * dSymSize + geScreenPoints(0).X
            polypoints(2).Y = -0.579 * dSymSize + geScreenPoints(0).Y
            'back to upper right
            polypoints(3).X = 0.5 * dSymSize + geScreenPoints(0).X
            polypoints(3).Y = 0.287 * dSymSize + geScreenPoints(0).Y
            g.FillPolygon(curBrush, polypoints)
            ' A 2 by 2 black square just above and right of the point marks its exact position.
            g.FillRectangle(Brushes.Black, New Rectangle(geScreenPoints(0).X, geScreenPoints(0).Y - 2, 2, 2))
        Else
            ' Every type except 0, 1 and 8 goes here. A type DrawPointShape does not handle draws
            ' nothing but has already updated zBuffer.
            DrawPointShape(g, curPen, dSymSize)
        End If

        'For 3D mode the zBuffer stores pixel elevation.  Since elevation may not wind up the same as pixel order, we must set the
        'pixel's elevation if a closer pixel that previously set it is encountered.
        If nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3 Then
            fp.Lock()
        End If
    End Sub

    ''' <summary>
    ''' Outline symbols for point types 2 to 7, centred on the screen position from the last Draw.
    ''' Any other type draws nothing.
    ''' </summary>
    Public Sub DrawPointShape(ByVal g As Graphics, ByVal curPen As Pen, ByVal dSymSize As Double)
        Dim ptsym() As Point

        If gePointType = 2 Then
            ' DrawLines does not close a shape, so the first vertex is repeated as the last.
            ReDim ptsym(3)
            'draw a triangle
            ptsym(0).X = 0.5 * dSymSize + geScreenPoints(0).X
            ptsym(0).Y = 0.287 * dSymSize + geScreenPoints(0).Y
            ptsym(1).X = -0.5 * dSymSize + geScreenPoints(0).X
            ptsym(1).Y = 0.287 * dSymSize + geScreenPoints(0).Y
            ptsym(2).X = 0 * dSymSize + geScreenPoints(0).X
            ptsym(2).Y = -0.579 * dSymSize + geScreenPoints(0).Y
            ptsym(3).X = 0.5 * dSymSize + geScreenPoints(0).X
            ptsym(3).Y = 0.287 * dSymSize + geScreenPoints(0).Y
            g.DrawLines(curPen, ptsym)
        ElseIf gePointType = 3 Then
            ReDim ptsym(4)
            'draw a square
            ptsym(0).X = 0.5 * dSymSize + geScreenPoints(0).X         'upper right corner
            ptsym(0).Y = -0.5 * dSymSize + geScreenPoints(0).Y
            ptsym(1).X = -0.5 * dSymSize + geScreenPoints(0).X        'upper left corner
            ptsym(1).Y = -0.5 * dSymSize + geScreenPoints(0).Y
            ptsym(2).X = -0.5 * dSymSize + geScreenPoints(0).X        'lower left corner
            ptsym(2).Y = 0.5 * dSymSize + geScreenPoints(0).Y
            ptsym(3).X = 0.5 * dSymSize + geScreenPoints(0).X         'lower right corner
            ptsym(3).Y = 0.5 * dSymSize + geScreenPoints(0).Y
            ptsym(4).X = 0.5 * dSymSize + geScreenPoints(0).X         'upper right corner again
            ptsym(4).Y = -0.5 * dSymSize + geScreenPoints(0).Y
            g.DrawLines(curPen, ptsym)
        ElseIf gePointType = 4 Then
            ReDim ptsym(4)
            'draw a diamond
            ptsym(0).X = 0 * dSymSize + geScreenPoints(0).X
            ptsym(0).Y = -0.5 * dSymSize + geScreenPoints(0).Y
            ptsym(1).X = -0.5 * dSymSize + geScreenPoints(0).X
            ptsym(1).Y = 0 * dSymSize + geScreenPoints(0).Y
            ptsym(2).X = 0 * dSymSize + geScreenPoints(0).X
            ptsym(2).Y = 0.5 * dSymSize + geScreenPoints(0).Y
            ptsym(3).X = 0.5 * dSymSize + geScreenPoints(0).X
            ptsym(3).Y = 0 * dSymSize + geScreenPoints(0).Y
            ptsym(4).X = 0 * dSymSize + geScreenPoints(0).X
            ptsym(4).Y = -0.5 * dSymSize + geScreenPoints(0).Y
            g.DrawLines(curPen, ptsym)
        ElseIf gePointType = 5 Then
            ' Same proportions as type 2, flipped vertically.
            ReDim ptsym(3)
            'draw a triangle
            'upper right
            ptsym(0).X = 0 * dSymSize + geScreenPoints(0).X
            ptsym(0).Y = 0.579 * dSymSize + geScreenPoints(0).Y
            'left
            ptsym(1).X = -0.5 * dSymSize + geScreenPoints(0).X
            ptsym(1).Y = -0.287 * dSymSize + geScreenPoints(0).Y
            'bottom
            ptsym(2).X = 0.5 * dSymSize + geScreenPoints(0).X
            ptsym(2).Y = -0.287 * dSymSize + geScreenPoints(0).Y
            'back to upper right
            ptsym(3).X = 0 * dSymSize + geScreenPoints(0).X
            ptsym(3).Y = 0.579 * dSymSize + geScreenPoints(0).Y
            g.DrawLines(curPen, ptsym)
        ElseIf gePointType = 6 Then
            ' Corners sit 0.5 of the size from the centre; 0.433 is half of 0.866. Size 10 gives
            ' corners at (±5, 0) and (±2.5, ±4.33) before rounding to whole pixels.
            ReDim ptsym(6)
            'draw a hexagon
            ptsym(0).X = 0.5 * dSymSize + geScreenPoints(0).X
            ptsym(0).Y = 0 * dSymSize + geScreenPoints(0).Y

            ptsym(1).X = 0.25 * dSymSize + geScreenPoints(0).X
            ptsym(1).Y = -0.433 * dSymSize + geScreenPoints(0).Y

            ptsym(2).X = -0.25 * dSymSize + geScreenPoints(0).X
            ptsym(2).Y = -0.433 * dSymSize + geScreenPoints(0).Y

            ptsym(3).X = -0.5 * dSymSize + geScreenPoints(0).X
            ptsym(3).Y = 0 * dSymSize + geScreenPoints(0).Y

            ptsym(4).X = -0.25 * dSymSize + geScreenPoints(0).X
            ptsym(4).Y = 0.433 * dSymSize + geScreenPoints(0).Y

            ptsym(5).X = 0.25 * dSymSize + geScreenPoints(0).X
            ptsym(5).Y = 0.433 * dSymSize + geScreenPoints(0).Y

            ptsym(6).X = 0.5 * dSymSize + geScreenPoints(0).X
            ptsym(6).Y = 0 * dSymSize + geScreenPoints(0).Y
            g.DrawLines(curPen, ptsym)
        ElseIf gePointType = 7 Then
            ReDim ptsym(2)
            '               draw an x
            'draw a line from the upper right corner to the lower left corner
            ptsym(0).X = 0.5 * dSymSize + geScreenPoints(0).X
            ptsym(0).Y = 0.5 * dSymSize + geScreenPoints(0).Y
            ptsym(1).X = -0.5 * dSymSize + geScreenPoints(0).X
            ptsym(1).Y = -0.5 * dSymSize + geScreenPoints(0).Y
            g.DrawLine(curPen, ptsym(0), ptsym(1))
            'draw line from upper left corner to the lower right corner
            ptsym(0).X = -0.5 * dSymSize + geScreenPoints(0).X
            ptsym(0).Y = 0.5 * dSymSize + geScreenPoints(0).Y
            ptsym(1).X = 0.5 * dSymSize + geScreenPoints(0).X
            ptsym(1).Y = -0.5 * dSymSize + geScreenPoints(0).Y
            g.DrawLine(curPen, ptsym(0), ptsym(1))
        End If
    End Sub

    ''' <summary>
    ''' Returns the stored size, which can differ from the size Draw used.
    ''' </summary>
    Public Overrides Function GetSize() As Double
        Return geSymSize
    End Function

    'returns true if the feature is inside the view window edges
    Public Overrides Function InWin(ByVal nScrLeft As Integer, ByVal nScrTop As Integer, _
                          ByVal nScrRight As Integer, ByVal nScrBottom As Integer, _
                          ByRef sName As String, ByRef sChainID As String, _
                          ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, _
                          ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        ' Clipped or non-pickable points never match. Window edges count as inside.
        If geClipped = True Then Return False
        If gePickable = False Then Return False
        If geScreenPoints(0).X >= nScrLeft And geScreenPoints(0).X <= nScrRight And _
            geScreenPoints(0).Y >= nScrTop And geScreenPoints(0).Y <= nScrBottom Then
            sName = geName
            sChainID = geChainID
            dX1 = geRealPoints(0).X
            dY1 = geRealPoints(0).Y
            dZ1 = geRealPoints(0).Z
            ' A point has one position, so the second set of coordinates is returned as zero.
            dX2 = 0
            dY2 = 0
            dZ2 = 0
            Return True
        Else
            Return False
        End If
    End Function

    'determines if the point distance between an element and a location on screen
    Public Overrides Function NearPoint(ByVal nScrX As Integer, ByVal nScrY As Integer, ByVal nScrZ As Integer, _
                                        ByRef sName As String, ByRef sChainID As String, _
                                        ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, _
                                        ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        ' Uses the position from the last Draw; nScrZ is not used.
        If geClipped = True Then Return False   'the element is not on screen, return false
        If gePickable = False Then Return False
        Dim dX As Double = geScreenPoints(0).X - nScrX 'find the x + y distance
        Dim dY As Double = geScreenPoints(0).Y - nScrY
        ' Must be strictly under 10 pixels. An offset of (6, 8) is exactly 10 and misses; (6, 7)
        ' is about 9.2 and hits.
        If Math.Sqrt(dX * dX + dY * dY) < 10 Then
            sName = geName
            sChainID = geChainID
            dX1 = geRealPoints(0).X
            dY1 = geRealPoints(0).Y
            dZ1 = geRealPoints(0).Z
            dX2 = 0
            dY2 = 0
            dZ2 = 0
            Return True
        Else : Return False
        End If
    End Function

    End Class
