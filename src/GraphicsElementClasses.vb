' A base class keeps each drawable element's world-space vertices next to their projected screen
' positions and depths, along with styling and selection flags, and supplies 2-D helpers: an
' outcode clip of a segment against a screen window, a segment-to-segment intersection,
' nearest-vertex distance and coordinate extents. Subclass constructors fill the vertex arrays.
' Projection then happens in Draw or GetMinMaxScreenCoords through the matrix's PointMultiply. The
' picking methods (InWin, NearPoint, DistToScreenPt) read the screen arrays that projection wrote,
' so projection must run before picking. The circle keeps one centre vertex plus a radius and
' draws through GDI+, while the break-line and contour classes load vertices on top of a polyline
' class and record world bounds and a mid elevation.
Imports System.Data.OleDb
Imports ADODB
Imports ADOX
Imports System.Math


Public Class GraphicsElement

    ''' <summary>
    ''' Each element type code is a distinct power of two from 1 to 65536, so several types can be
    ''' Or-ed into one mask and tested with And.
    ''' </summary>
    Public Const grPOINT As Integer = 1
    Public Const grARC As Integer = 2
    Public Const grBEZIER As Integer = 4
    Public Const grCIRCLE As Integer = 8
    Public Const grLINE As Integer = 16
    Public Const grPOLYLINE As Integer = 32
    Public Const grPOLYGON As Integer = 64
    Public Const grTEXT As Integer = 128
    Public Const grSPOTFEATURE As Integer = 256
    Public Const grSURFACEELEV As Integer = 512
    Public Const grSPOTELEV As Integer = 1024
    Public Const grBREAKLINE As Integer = 2048
    Public Const grCONTOUR As Integer = 4096
    Public Const grISLAND As Integer = 8192
    Public Const grEXTBOUNDARY As Integer = 16384
    Public Const grINTBOUNDARY As Integer = 32768
    Public Const grTRIANGLE As Integer = 65536

    ''' <summary>
    ''' User-type codes are single bits as well, so they can be combined the same way.
    ''' </summary>
    Public Const usrGEOMETRY As Integer = 1
    Public Const usrALIGNMENT As Integer = 2
    Public Const usrDTM As Integer = 4

    ''' <summary>
    ''' View modes are plain sequential values, not bits; GraphicsCircle.Draw treats VIEWLEFT and
    ''' VIEWRIGHT as side views that put the transformed Z on the screen X axis.
    ''' </summary>
    Public Const VIEWTOP As Integer = 1
    Public Const VIEW3D As Integer = 2
    Public Const VIEWLEFT As Integer = 3
    Public Const VIEWRIGHT As Integer = 4

    ''' <summary>
    ''' Pick radius in screen pixels: GraphicsCircle.NearPoint accepts a click only when it lies
    ''' strictly closer than this to the projected centre.
    ''' </summary>
    Public Const TOLERANCE As Integer = 10

    ''' <summary>
    ''' These bits match the outcodes ComputeMask builds: ABOVE when Y is below the window minimum,
    ''' BELOW when Y is above the maximum, and LEFT and RIGHT for X, so a mask can be tested against
    ''' them.
    ''' </summary>
    Public Const ABOVE As Integer = 1
    Public Const BELOW As Integer = 2
    Public Const LEFT As Integer = 4
    Public Const RIGHT As Integer = 8

    ''' <summary>
    ''' Results of LinesIntersect; the output coordinates are only written when DO_INTERSECT is
    ''' returned.
    ''' </summary>
    Public Const DONT_INTERSECT As Integer = 0
    Public Const DO_INTERSECT As Integer = 1
    Public Const COLLINEAR As Integer = 2

    Protected geName As String = ""                   'name for element, may be null
    Protected geType As Integer = 0                   'enumeration for element type
    Protected geUserType As Integer = 0               'enumeration for type of info user considers the element
    Protected geColor As Color                        'color to use when drawing this element on screen
    Protected geStyle As Integer                      'line style to use when drawing this element on screen, or the data style (ie preserve, increment)
    Protected geWidth As Integer                      'line width to use when drawing this element on screen
    ''' <summary>
    ''' Count of valid vertices; the loops in this class run from 0 to geNumPoints - 1, so each of
    ''' the three arrays below must hold at least that many entries.
    ''' </summary>
    Protected geNumPoints As Integer = 0              'total number of points in vertex array
    Protected geRealPoints() As Point3dF              'actual world coordinates
    ''' <summary>
    ''' Written by projection in Draw or GetMinMaxScreenCoords; picking and DistToScreenPt read
    ''' these, so they hold stale values until the element has been projected.
    ''' </summary>
    Protected geScreenPoints() As Point               'converted coordinate used for drawing
    Protected geScreenZ() As Integer                  'converted Z-coordinate used for handling overlap in perspective view
    Protected geChainID As String = ""      'ID to group points together for smoothing function, -1 is not set, ie open line
    Protected geHighlight As Boolean = False          'flag to signal when element is highlighted?
    ''' <summary>
    ''' Reset and set by Draw on each pass; the picking methods skip an element while this is True.
    ''' </summary>
    Protected geClipped As Boolean = False            'if all points in element are out of current view then it has been clipped from 3-D view
    Protected gePickable As Boolean = True            'flag if element can be picked (not used for select boxes)
    ''' <summary>
    ''' The polyline-based constructors set this to half of the minimum plus maximum vertex Z, and
    ''' the circle sets it to the centre Z.
    ''' </summary>
    Protected geMidZ As Double = 0                    'middle of elevation range for element, for contouring alignments

    ''' <summary>
    ''' Clips segment (nX1,nY1)-(nX2,nY2) to the window using ComputeMask outcodes, plus
    ''' LinesIntersect against the four window edges. Returns True when nothing of the segment
    ''' remains to draw, and False when nClipX1 to nClipY2 hold the visible part. Callers should
    ''' read the clip outputs only after a False result, because some of them may already be written
    ''' before a True exit.
    ''' </summary>
    Public Function ClipLine(ByVal nX1 As Integer, ByVal nY1 As Integer, ByVal nX2 As Integer, ByVal nY2 As Integer, ByVal nWinMinX As Integer, ByVal nWinMinY As Integer, ByVal nWinMaxX As Integer, ByVal nWinMaxY As Integer, ByRef nClipX1 As Integer, ByRef nClipY1 As Integer, ByRef nClipX2 As Integer, ByRef nClipY2 As Integer) As Boolean
        Dim dnumer As Integer
        Dim dX2, dY2 As Integer
        Dim dX1, dY1 As Integer
        Dim newY1, newY2 As Integer
        Dim newX1, newX2 As Integer

        Dim nMask1, nMask2 As Integer

        ' Segments spanning at most one pixel each way skip the outcode work. Such a segment is
        ' kept unchanged only when its first end lies strictly inside the window, so a tiny
        ' segment lying on the border is dropped.
        If (Abs(nX1 - nX2) <= 1 And Abs(nY1 - nY2) <= 1) Then
            'line is too small to be of importance
            If nX1 > nWinMinX And nX1 < nWinMaxX And nY1 > nWinMinY And nY1 < nWinMaxY Then
                nClipX1 = nX1
                nClipY1 = nY1
                nClipX2 = nX2
                nClipY2 = nY2
                ClipLine = False
            Else
                ClipLine = True
            End If
        Else
            'evaluate each point to see if it is inside the window or not
            nMask1 = ComputeMask(nX1, nY1, nWinMinX, nWinMinY, nWinMaxX, nWinMaxY)
            nMask2 = ComputeMask(nX2, nY2, nWinMinX, nWinMinY, nWinMaxX, nWinMaxY)
            ' The Or of the outcodes is zero only when both ends are inside or on the window
            ' edges, which is the trivial accept. In the next test a nonzero And means both ends
            ' share an outside bit, such as both LEFT, so the whole segment is rejected.
            If (nMask1 Or nMask2) = 0 Then
                'both points are in view so we can leave the line alone
                nClipX1 = nX1
                nClipY1 = nY1
                nClipX2 = nX2
                nClipY2 = nY2
                ClipLine = False
            ElseIf nMask1 And nMask2 Then
                'both points out of view on the same side
                ClipLine = True
            Else
                'we will have to clip the line with at least one intersection with the window
                If nMask1 = 0 Then
                    ' The first end is inside, so it is kept and only the second end is replaced
                    ' by the first edge crossing found. Edges are tried in the order Y = nWinMinY,
                    ' Y = nWinMaxY, X = nWinMinX, X = nWinMaxX, and the first DO_INTERSECT ends
                    ' the function.
                    nClipX1 = nX1
                    nClipY1 = nY1
                    'need to check for intersection first on top, then bottom, then right then left
                    dnumer = Me.LinesIntersect(nX1, nY1, nX2, nY2, nWinMinX, nWinMinY, nWinMaxX, nWinMinY, newX2, newY2)
                    If dnumer = DO_INTERSECT Then
                        'found intersection for top line so can now leave clipping function
                        nClipX2 = newX2
                        nClipY2 = newY2
                        ClipLine = False
                        Exit Function
                    Else
                        'check intersection of other three lines
                    End If
                    dnumer = Me.LinesIntersect(nX1, nY1, nX2, nY2, nWinMinX, nWinMaxY, nWinMaxX, nWinMaxY, newX2, newY2)
                    If dnumer = DO_INTERSECT Then
                        'found intersection for top line so can now leave clipping function
                        nClipX2 = newX2
                        nClipY2 = newY2
                        ClipLine = False
                        Exit Function
                    Else
                        'check intersection of other three lines
                    End If
                    ' The third test is against the vertical edge at nWinMinX, and the fourth is
                    ' against the edge at nWinMaxX.
                    dnumer = Me.LinesIntersect(nX1, nY1, nX2, nY2, nWinMinX, nWinMinY, nWinMinX, nWinMaxY, newX2, newY2)
                    If dnumer = DO_INTERSECT Then
                        'found intersection for top line so can now leave clipping function
                        nClipX2 = newX2
                        nClipY2 = newY2
                        ClipLine = False
                        Exit Function
                    Else
                        'check intersection of other three lines
                    End If
                    dnumer = Me.LinesIntersect(nX1, nY1, nX2, nY2, nWinMaxX, nWinMinY, nWinMaxX, nWinMaxY, newX2, newY2)
                    If dnumer = DO_INTERSECT Then
                        'found intersection for top line so can now leave clipping function
                        nClipX2 = newX2
                        nClipY2 = newY2
                        ClipLine = False
                        Exit Function
                    End If
                ElseIf nMask2 = 0 Then
                    ' Mirror of the branch above: the second end is inside and kept, and the first
                    ' end is replaced by the first edge crossing in the same edge order.
                    nClipX2 = nX2
                    nClipY2 = nY2
                    'need to check for intersection first on top, then bottom, then right then left
                    dnumer = Me.LinesIntersect(nX1, nY1, nX2, nY2, nWinMinX, nWinMinY, nWinMaxX, nWinMinY, newX1, newY1)
                    If dnumer = DO_INTERSECT Then
                        'found intersection for top line so can now leave clipping function
                        nClipX1 = newX1
                        nClipY1 = newY1
                        ClipLine = False
                        Exit Function
                    Else
                        'check intersection of other three lines
                    End If
                    dnumer = Me.LinesIntersect(nX1, nY1, nX2, nY2, nWinMinX, nWinMaxY, nWinMaxX, nWinMaxY, newX1, newY1)
                    If dnumer = DO_INTERSECT Then
                        'found intersection for top line so can now leave clipping function
                        nClipX1 = newX1
                        nClipY1 = newY1
                        ClipLine = False
                        Exit Function
                    Else
                        'check intersection of other three lines
                    End If
                    dnumer = Me.LinesIntersect(nX1, nY1, nX2, nY2, nWinMinX, nWinMinY, nWinMinX, nWinMaxY, newX1, newY1)
                    If dnumer = DO_INTERSECT Then
                        'found intersection for top line so can now leave clipping function
                        nClipX1 = newX1
                        nClipY1 = newY1
                        ClipLine = False
                        Exit Function
                    Else
                        'check intersection of other three lines
                    End If
                    dnumer = Me.LinesIntersect(nX1, nY1, nX2, nY2, nWinMaxX, nWinMinY, nWinMaxX, nWinMaxY, newX1, newY1)
                    If dnumer = DO_INTERSECT Then
                        'found intersection for top line so can now leave clipping function
                        nClipX1 = newX1
                        nClipY1 = newY1
                        ClipLine = False
                        Exit Function
                    End If
                Else
                    'need to check for intersection with all four lines to get intersection of line with the window
                    Dim numOfPts As Integer = 0
                    dnumer = Me.LinesIntersect(nX1, nY1, nX2, nY2, nWinMinX, nWinMinY, nWinMaxX, nWinMinY, newX1, newY1)
                    If dnumer = DO_INTERSECT Then
                        'found intersection for top line so can now continue with loop to top
                        nClipX1 = newX1
                        nClipY1 = newY1
                        numOfPts = numOfPts + 1
                    End If
                    dnumer = Me.LinesIntersect(nX1, nY1, nX2, nY2, nWinMinX, nWinMaxY, nWinMaxX, nWinMaxY, newX1, newY1)
                    If dnumer = DO_INTERSECT Then
                        'found intersection for line so have to see if it is the second one
                        If numOfPts = 0 Then
                            'this is first one found
                            nClipX1 = newX1
                            nClipY1 = newY1
                            numOfPts = numOfPts + 1
                        Else
                            'this is second point, so save it and exit this function
                            nClipX2 = newX1
                            nClipY2 = newY1
                            ClipLine = False
                            Exit Function
                        End If
                    End If
                    dnumer = Me.LinesIntersect(nX1, nY1, nX2, nY2, nWinMinX, nWinMinY, nWinMinX, nWinMaxY, newX1, newY1)
                    If dnumer = DO_INTERSECT Then
                        'found intersection for line so have to see if it is the second one
                        If numOfPts = 0 Then
                            'this is first one found
                            nClipX1 = newX1
                            nClipY1 = newY1
                            numOfPts = numOfPts + 1
                        Else
                            'this is second point, so save it and exit this function
                            nClipX2 = newX1
                            nClipY2 = newY1
                            ClipLine = False
                            Exit Function
                        End If
                    End If
                    dnumer = Me.LinesIntersect(nX1, nY1, nX2, nY2, nWinMaxX, nWinMinY, nWinMaxX, nWinMaxY, newX1, newY1)
                    If dnumer = DO_INTERSECT Then
                        'found intersection for line so have to see if it is the second one
                        If numOfPts = 0 Then
                            'this is first one found
                            nClipX1 = newX1
                            nClipY1 = newY1
                            numOfPts = numOfPts + 1
                        Else
                            'this is second point, so save it and exit this function
                            nClipX2 = newX1
                            nClipY2 = newY1
                            ClipLine = False
                            Exit Function
                        End If
                    End If
                End If
                ' Reached when no edge crossing completed a clip, including when LinesIntersect
                ' reports COLLINEAR for the edge that the segment lies along.
                ClipLine = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Builds a Cohen-Sutherland style outcode: add 1 when Y is less than nWinMinY, 2 when Y is
    ''' greater than nWinMaxY, 4 when X is less than nWinMinX and 8 when X is greater than nWinMaxX.
    ''' A point on an edge adds nothing for that axis. Example: window (0,0)-(100,100) and point
    ''' (-5,120) give 2 + 4 = 6.
    ''' </summary>
    Public Function ComputeMask(ByVal nX As Integer, ByVal nY As Integer, ByVal nWinMinX As Integer, _
                ByVal nWinMinY As Integer, ByVal nWinMaxX As Integer, ByVal nWinMaxY As Integer) As Integer

        Dim code As Integer = 0
        If nY < nWinMinY Then
            code = code + 1
        End If

        If nY > nWinMaxY Then
            code = code + 2
        End If

        If nX < nWinMinX Then
            code = code + 4
        End If

        If nX > nWinMaxX Then
            code = code + 8
        End If


        ComputeMask = code
    End Function
    ''' <summary>
    ''' Copies every base field from src. The three point arrays are re-dimensioned to
    ''' src.geNumPoints and filled element by element, so this element gets array objects of its
    ''' own. src must have arrays at least that long; with zero points, ReDim to -1 gives empty
    ''' arrays and the loop does not run.
    ''' </summary>
    Public Sub CopyBase(ByVal src As GraphicsElement)
        geName = src.geName
        geType = src.geType
        geUserType = src.geUserType
        geColor = src.geColor
        geStyle = src.geStyle
        geWidth = src.geWidth
        geNumPoints = src.geNumPoints
        ReDim geRealPoints(geNumPoints - 1)
        ReDim geScreenPoints(geNumPoints - 1)
        ReDim geScreenZ(geNumPoints - 1)
        For nCount As Integer = 0 To geNumPoints - 1
            geRealPoints(nCount) = src.geRealPoints(nCount)
            geScreenPoints(nCount) = src.geScreenPoints(nCount)
            geScreenZ(nCount) = src.geScreenZ(nCount)
        Next nCount
        geChainID = src.geChainID
        geHighlight = src.geHighlight
        geClipped = src.geClipped
        gePickable = src.gePickable
        geMidZ = src.geMidZ
    End Sub
    ''' <summary>
    ''' Returns the pixel distance from (nScreenX,nScreenY) to the nearest projected vertex, and
    ''' passes that vertex's world and screen coordinates back through the ByRef arguments. The
    ''' strict comparison keeps the first of equally near vertices. Example: query (10,14) against
    ''' vertices (10,10) and (13,14) gives distances 4 and 3, so the second vertex wins and 3 is
    ''' returned. With no vertices the 1e9 start value is returned and only sName is written.
    ''' </summary>
    Public Function DistToScreenPt(ByVal nScreenX As Integer, ByVal nScreenY As Integer, ByRef sName As String, ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef nX As Integer, ByRef nY As Integer, ByRef nZ As Integer) As Double
        Dim dist As Double = 1000000000.0
        Dim dx1, dy1, tempdist As Double
        For nCount As Integer = 0 To geNumPoints - 1
            dx1 = geScreenPoints(nCount).X - nScreenX
            dy1 = geScreenPoints(nCount).Y - nScreenY
            tempdist = Math.Sqrt(dx1 * dx1 + dy1 * dy1)
            If tempdist < dist Then
                dist = tempdist
                dX = geRealPoints(nCount).X
                dY = geRealPoints(nCount).Y
                dZ = geRealPoints(nCount).Z
                nX = geScreenPoints(nCount).X
                nY = geScreenPoints(nCount).Y
                nZ = geScreenZ(nCount)
            End If
        Next nCount
        sName = geName
        DistToScreenPt = dist
    End Function
    ''' <summary>
    ''' The base version draws nothing; GraphicsCircle overrides it to project its centre, set
    ''' geClipped and render.
    ''' </summary>
    Public Overridable Sub Draw(ByVal g As Graphics, ByRef bmp As Bitmap, ByRef fp As FastPixel, ByRef curPen As Pen, ByRef curBrush As SolidBrush, ByVal mat As Matrix3d, ByVal dSymSize As Double, ByVal nFontSize As Integer, ByVal nViewMode As Integer, ByVal nRenderMode As Integer, ByVal nScrLeft As Integer, ByVal nScrTop As Integer, ByVal nScrWidth As Integer, ByVal nScrHeight As Integer, ByRef zBuffer() As Integer, ByVal hiColor As Color, ByVal elevColor As Color, ByVal dLtNormX As Double, ByVal dLtNormY As Double, ByVal dLtNormZ As Double, ByVal dElevMult As Double)
    End Sub
    Public Function GetGEChainID() As String
        GetGEChainID = geChainID
    End Function
    Public Function GetGEColor() As Color
        GetGEColor = geColor
    End Function
    Public Function GetGEType() As Integer
        GetGEType = geType
    End Function
    Public Function GetGEMidZ() As Double
        GetGEMidZ = geMidZ
    End Function
    Public Function GetGEName() As String
        GetGEName = geName
    End Function
    Public Function GetGEPickable() As Boolean
        GetGEPickable = gePickable
    End Function
    Public Function GetGEUserType() As Integer
        GetGEUserType = geUserType
    End Function
    ''' <summary>
    ''' Reads the first projected vertex, so the element needs at least one point and an earlier
    ''' projection.
    ''' </summary>
    Public Overridable Sub GetGEXY(ByRef nX As Integer, ByRef nY As Integer)
        nX = geScreenPoints(0).X
        nY = geScreenPoints(0).Y
    End Sub
    ''' <summary>
    ''' Scans the world vertices for X, Y and Z extents. X and Y are reset at the start, but dMinZ
    ''' and dMaxZ are only compared against. The caller's starting Z values therefore seed the
    ''' search, and results accumulate over repeated calls.
    ''' </summary>
    Public Sub GetMinMaxRealCoords(ByRef dMinX As Double, ByRef dMaxX As Double, ByRef dMinY As Double, ByRef dMaxY As Double, ByRef dMinZ As Double, ByRef dMaxZ As Double)
        dMinX = Integer.MaxValue
        dMaxX = -Integer.MaxValue + 1
        dMinY = Integer.MaxValue
        dMaxY = -Integer.MaxValue + 1
        For nCount As Integer = 0 To geNumPoints - 1
            If geRealPoints(nCount).X < dMinX Then
                dMinX = geRealPoints(nCount).X
            End If
            If geRealPoints(nCount).X > dMaxX Then
                dMaxX = geRealPoints(nCount).X
            End If
            ' Example of the negation: world Y values 10 and 30 come back as dMinY = -30 and dMaxY
            ' = -10.
            If -geRealPoints(nCount).Y < dMinY Then         'screen Y and real world Y are reversed in drawing coordinate system, so need to compensate
                dMinY = -geRealPoints(nCount).Y
            End If
            If -geRealPoints(nCount).Y > dMaxY Then
                dMaxY = -geRealPoints(nCount).Y
            End If
            If geRealPoints(nCount).Z < dMinZ Then
                dMinZ = geRealPoints(nCount).Z
            End If
            If geRealPoints(nCount).Z > dMaxZ Then
                dMaxZ = geRealPoints(nCount).Z
            End If
        Next nCount


    End Sub

    ''' <summary>
    ''' Projects every vertex with mat and stores the results in geScreenPoints and geScreenZ as a
    ''' side effect. Returns the screen extents together with the world X or Y of the vertex that
    ''' set each extent. Strict comparisons keep the first vertex on ties.
    ''' </summary>
    Public Sub GetMinMaxScreenCoords(ByRef nMinX As Integer, ByRef nMaxX As Integer, ByRef nMinY As Integer, ByRef nMaxY As Integer, ByRef dMinX As Double, ByRef dMaxX As Double, ByRef dMinY As Double, ByRef dMaxY As Double, ByVal mat As Matrix3d, ByVal dElevMult As Double)
        Dim dX, dY, dZ As Double
        nMinX = Integer.MaxValue
        nMaxX = -Integer.MaxValue + 1
        nMinY = Integer.MaxValue
        nMaxY = -Integer.MaxValue + 1
        ' These world values change only when a vertex sets an extent, so with zero points they
        ' come back as 1 and -1 while the screen extents keep their sentinels.
        dMinX = 1.0
        dMinY = 1.0
        dMaxX = -1.0
        dMaxY = -1.0
        For nCount As Integer = 0 To geNumPoints - 1
            dX = geRealPoints(nCount).X
            dY = geRealPoints(nCount).Y
            dZ = geRealPoints(nCount).Z
            ' The next lines read dX, dY and dZ back as screen X, screen Y and depth, and CInt
            ' rounds each one to a whole pixel.
            mat.PointMultiply(dX, dY, dZ, dElevMult)
            geScreenPoints(nCount).X = CInt(dX)
            geScreenPoints(nCount).Y = CInt(dY)
            geScreenZ(nCount) = CInt(dZ)
            If geScreenPoints(nCount).X < nMinX Then
                nMinX = geScreenPoints(nCount).X
                dMinX = geRealPoints(nCount).X
            End If
            If geScreenPoints(nCount).X > nMaxX Then
                nMaxX = geScreenPoints(nCount).X
                dMaxX = geRealPoints(nCount).X
            End If
            If geScreenPoints(nCount).Y < nMinY Then
                nMinY = geScreenPoints(nCount).Y
                dMinY = geRealPoints(nCount).Y
            End If
            If geScreenPoints(nCount).Y > nMaxY Then
                nMaxY = geScreenPoints(nCount).Y
                dMaxY = geRealPoints(nCount).Y
            End If
        Next nCount

    End Sub
    Public Overridable Function GetSize() As Double
        GetSize = 0.0
    End Function
    ''' <summary>
    ''' This only sets the flag; GraphicsCircle.Draw reads it on the next draw and uses hiColor for
    ''' the pen.
    ''' </summary>
    Public Sub HighlightElement()
        geHighlight = True
    End Sub
    Public Overridable Function InWin(ByVal nScrLeft As Integer, ByVal nScrTop As Integer, ByVal nScrRight As Integer, ByVal nScrBottom As Integer, ByRef sName As String, ByRef sChainID As String, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        MsgBox("need to implement inwin for this type of element - " & GetGEType())
        InWin = False
    End Function
    ''' <summary>
    ''' Tests segment (nX1,nY1)-(nX2,nY2) against segment (nX3,nY3)-(nX4,nY4) using line equations
    ''' of the form a*x + b*y + c = 0. Returns DONT_INTERSECT, COLLINEAR or DO_INTERSECT, and writes
    ''' the rounded crossing into nIntX and nIntY only for DO_INTERSECT.
    ''' </summary>
    Public Function LinesIntersect(ByVal nX1 As Integer, ByVal nY1 As Integer, ByVal nX2 As Integer, ByVal nY2 As Integer, ByVal nX3 As Integer, ByVal nY3 As Integer, ByVal nX4 As Integer, ByVal nY4 As Integer, ByRef nIntX As Integer, ByRef nIntY As Integer) As Integer
        'the 1 and 2 represent the lines while the a and b will be the two end points 
        Dim a1, a2, b1, b2, c1, c2 As Double
        Dim ax1 As Double = nX1
        Dim ay1 As Double = nY1
        Dim ax2 As Double = nX2
        Dim ay2 As Double = nY2
        Dim bx1 As Double = nX3
        Dim by1 As Double = nY3
        Dim bx2 As Double = nX4
        Dim by2 As Double = nY4
        Dim d1, d2 As Double
        Dim d3, d4 As Double
        Dim num1, num2 As Double
        Dim denom As Double
        Dim offset As Double


        ' Line through the first segment: a1 is the Y change, b1 is the negated X change, and c1
        ' makes both of its end points evaluate to zero.
        a1 = ay2 - ay1
        b1 = ax1 - ax2
        c1 = (ax2 * ay1) - (ax1 * ay2)

        ' Signed side values of the second segment's ends relative to the first line. A zero means
        ' that end lies on the line, which lets merely touching segments through as intersecting.
        d3 = a1 * bx1 + b1 * by1 + c1
        d4 = a1 * bx2 + b1 * by2 + c1
        '
        ' if end points of the other line (b) are both on the same side of a then no intersection
        If ((d3 <> 0) And (d4 <> 0) And ((d3 < 0 And d4 < 0) Or (d3 > 0 And d4 > 0))) Then
            LinesIntersect = DONT_INTERSECT
            Exit Function
        End If
        ' The same construction with the roles swapped: the second segment's line, tested against
        ' the first segment's ends.
        a2 = by2 - by1
        b2 = bx1 - bx2
        c2 = (bx2 * by1) - (bx1 * by2)
        '
        ' if end points of line a are both on the same side of line b then no intersection
        '
        d1 = a2 * ax1 + b2 * ay1 + c2
        d2 = a2 * ax2 + b2 * ay2 + c2
        If ((d1 <> 0) And (d2 <> 0) And ((d1 < 0 And d2 < 0) Or (d1 > 0 And d2 > 0))) Then
            LinesIntersect = DONT_INTERSECT
            Exit Function
        End If

        ' Parallel lines that are apart have already failed a side test, so a zero determinant at
        ' this point is reported as COLLINEAR.
        denom = a1 * b2 - a2 * b1
        If denom = 0 Then
            LinesIntersect = COLLINEAR
            Exit Function
        End If
        ' offset is half the determinant's magnitude. Adding it to each numerator with that
        ' numerator's sign moves the quotient half a unit away from zero before CInt rounds it.
        If denom < 0 Then
            offset = -denom / 2
        Else
            offset = denom / 2
        End If

        num1 = b1 * c2 - b2 * c1
        If num1 < 0 Then
            num1 = num1 - offset
        Else
            num1 = num1 + offset
        End If
        ' Example: segments (50,50)-(150,50) and (100,0)-(100,100) give a1 = 0, b1 = -100, c1 =
        ' 5000, a2 = 100, b2 = 0, c2 = -10000, denom = 10000 and offset = 5000. num1 = 1000000 +
        ' 5000 gives 100.5, which CInt rounds half-to-even to 100.
        nIntX = CInt(num1 / denom)

        num2 = a2 * c1 - a1 * c2
        If num2 < 0 Then
            num2 = num2 - offset
        Else
            num2 = num2 + offset
        End If
        ' Continuing the example, num2 = 500000 + 5000 gives 50.5 and CInt returns 50, so the
        ' crossing is (100,50).
        nIntY = CInt(num2 / denom)

        LinesIntersect = DO_INTERSECT
    End Function
    Public Overridable Function NearPoint(ByVal nScrX As Integer, ByVal nScrY As Integer, ByVal nScrZ As Integer, ByRef sName As String, ByRef sChainID As String, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        MsgBox("need to implement nearpoint for this type of element - " & GetGEType())
        NearPoint = False
    End Function
    Public Sub UnhighlightElement()
        geHighlight = False
    End Sub
End Class
''' <summary>
''' Sets type grBREAKLINE, loads the given vertices into the base arrays, and records their
''' world-space bounds and the mid elevation kept in geMidZ.
''' </summary>
Public Class GraphicsBreakLine
    Inherits GraphicsPolyLine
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
    ''' Empty break line: no point arrays are allocated, and colour, style and width keep their
    ''' default values.
    ''' </summary>
    Public Sub New()
        geName = ""
        geType = grBREAKLINE
        geUserType = 0
        geNumPoints = 0
        geChainID = ""
        geMinBoundsX = 0.0
        geMinBoundsY = 0.0
        geMinBoundsZ = 0.0
        geMaxBoundsX = 0.0
        geMaxBoundsY = 0.0
        geMaxBoundsZ = 0.0
        geHighlight = False
        geClipped = False
        gePickable = True
        geMidZ = 0.0
    End Sub

    'constructor that has predefined data for points
    Public Sub New(ByVal sName As String, ByVal clr As Color, ByVal nStyle As Integer, ByVal nWidth As Integer, ByVal nPoints As Integer, ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal sChainID As String, ByVal nUserType As Integer, ByVal bPickable As Boolean)
        ' dX, dY and dZ must each hold at least nPoints entries, and all three point arrays are
        ' sized to nPoints. A width of 0 is stored as 1.
        geName = sName
        geType = grBREAKLINE
        geUserType = nUserType
        geColor = clr
        geStyle = nStyle
        geWidth = nWidth
        If geWidth = 0 Then
            geWidth = 1
        End If
        geNumPoints = nPoints
        ' The bounds start at plus or minus 1e12 so the first vertex replaces them. With nPoints =
        ' 0 they stay there, and geMidZ comes out as (1e12 - 1e12) / 2 = 0.
        geMinBoundsX = 1.0E+12
        geMinBoundsY = 1.0E+12
        geMinBoundsZ = 1.0E+12
        geMaxBoundsX = -1.0E+12
        geMaxBoundsY = -1.0E+12
        geMaxBoundsZ = -1.0E+12
        ReDim geRealPoints(nPoints - 1)
        ReDim geScreenPoints(nPoints - 1)
        ReDim geScreenZ(nPoints - 1)
        For nCount As Integer = 0 To nPoints - 1
            geRealPoints(nCount).X = dX(nCount)
            geRealPoints(nCount).Y = dY(nCount)
            geRealPoints(nCount).Z = dZ(nCount)
            If (dX(nCount) > geMaxBoundsX) Then
                geMaxBoundsX = dX(nCount)
            End If
            If (dY(nCount) > geMaxBoundsY) Then
                geMaxBoundsY = dY(nCount)
            End If
            If (dZ(nCount) > geMaxBoundsZ) Then
                geMaxBoundsZ = dZ(nCount)
            End If
            If (dX(nCount) < geMinBoundsX) Then
                geMinBoundsX = dX(nCount)
            End If
            If (dY(nCount) < geMinBoundsY) Then
                geMinBoundsY = dY(nCount)
            End If
            If (dZ(nCount) < geMinBoundsZ) Then
                geMinBoundsZ = dZ(nCount)
            End If
        Next nCount
        geChainID = sChainID
        geHighlight = False
        geClipped = False
        gePickable = bPickable
        ' Example: vertex Z values 100, 104 and 110 give a minimum of 100, a maximum of 110 and
        ' geMidZ = 105.
        geMidZ = (geMinBoundsZ + geMaxBoundsZ) / 2.0
    End Sub

End Class
''' <summary>
''' A circle held as one centre vertex plus a world-space radius. Draw projects it and draws an
''' ellipse through GDI+, and InWin and NearPoint pick it by its projected centre.
''' </summary>
Public Class GraphicsCircle
    Inherits GraphicsElement

    ''' <summary>
    ''' Radius in world units; Draw turns it into a screen box by projecting the centre minus and
    ''' plus the radius.
    ''' </summary>
    Private geRadius As Double

    ''' <summary>
    ''' Header-only circle: no point arrays are allocated and it is not pickable; Copy can fill it
    ''' from another circle.
    ''' </summary>
    Public Sub New()
        geName = ""
        geType = grCIRCLE
        geUserType = 0
        geNumPoints = 1
        geChainID = ""
        geHighlight = False
        geClipped = False
        gePickable = False
        geMidZ = 0.0
    End Sub

    'constructor that has predefined data for points
    Public Sub New(ByVal clr As Color, ByVal nStyle As Integer, ByVal nWidth As Integer, ByVal dXCenter As Double, ByVal dYCenter As Double, ByVal dZCenter As Double, ByVal dRadius As Double, ByVal sChainID As String, ByVal nUserType As Integer, ByVal bPickable As Boolean)
        ' geName is not assigned here, so it keeps its initial empty string. Only slot 0 of the
        ' arrays holds the centre, and geNumPoints = 1 limits the base-class loops to that slot.
        geType = grCIRCLE
        geUserType = nUserType
        geColor = clr
        geStyle = nStyle
        geWidth = nWidth
        geNumPoints = 1
        ReDim geRealPoints(1)
        ReDim geScreenPoints(1)
        ReDim geScreenZ(1)
        geRealPoints(0).X = dXCenter
        geRealPoints(0).Y = dYCenter
        geRealPoints(0).Z = dZCenter
        geRadius = dRadius
        geChainID = sChainID
        geHighlight = False
        geClipped = False
        gePickable = bPickable
        geMidZ = dZCenter
    End Sub
    ''' <summary>
    ''' The radius is copied here because CopyBase only handles the base fields.
    ''' </summary>
    Public Sub Copy(ByVal src As GraphicsCircle)
        geRadius = src.geRadius
        MyBase.CopyBase(src)
    End Sub
    Public Overrides Sub Draw(ByVal g As Graphics, ByRef bmp As Bitmap, ByRef fp As FastPixel, ByRef curPen As Pen, ByRef curBrush As SolidBrush, ByVal mat As Matrix3d, ByVal dSymSize As Double, ByVal nFontSize As Integer, ByVal nViewMode As Integer, ByVal nRenderMode As Integer, ByVal nScrLeft As Integer, ByVal nScrTop As Integer, ByVal nScrWidth As Integer, ByVal nScrHeight As Integer, ByRef zBuffer() As Integer, ByVal hiColor As Color, ByVal elevColor As Color, ByVal dLtNormX As Double, ByVal dLtNormY As Double, ByVal dLtNormZ As Double, ByVal dElevMult As Double)
        Dim dX1, dY1, dZ1 As Double
        Dim dX2, dY2, dZ2 As Double
        Dim nX1, nY1, nX2, nY2 As Integer

        dX1 = geRealPoints(0).X
        dY1 = geRealPoints(0).Y
        dZ1 = geRealPoints(0).Z
        ' In the left view Z is negated before the transform. Both side views then use the
        ' transformed Z as screen X and the transformed X as depth.
        If nViewMode = VIEWLEFT Then
            dZ1 = -dZ1
        End If
        mat.PointMultiply(dX1, dY1, dZ1, dElevMult)

        Select Case nViewMode
            Case VIEWTOP, VIEW3D
                geScreenPoints(0).X = CInt(dX1)
                geScreenPoints(0).Y = CInt(dY1)
                geScreenZ(0) = CInt(dZ1)
            Case VIEWLEFT, VIEWRIGHT
                geScreenPoints(0).X = CInt(dZ1)
                geScreenPoints(0).Y = CInt(dY1)
                geScreenZ(0) = CInt(dX1)
        End Select

        ' The screen box corners come from projecting (x - r, y - r) and (x + r, y + r) at the
        ' centre's Z, without the left-view negation, and the ellipse is drawn inside that box.
        ' Example: centre (10,20) with radius 5 projects the world points (5,15) and (15,25).
        dX2 = geRealPoints(0).X - geRadius
        dY2 = geRealPoints(0).Y - geRadius
        dZ2 = geRealPoints(0).Z
        mat.PointMultiply(dX2, dY2, dZ2, dElevMult)
        nX1 = CInt(dX2)
        nY1 = CInt(dY2)
        dX2 = geRealPoints(0).X + geRadius
        dY2 = geRealPoints(0).Y + geRadius
        dZ2 = geRealPoints(0).Z
        mat.PointMultiply(dX2, dY2, dZ2, dElevMult)
        nX2 = CInt(dX2)
        nY2 = CInt(dY2)

        ' geClipped is reset on every draw. It is set when the box lies wholly left or right of
        ' the viewport, when nY1 is above the top, or when nY2 is below the bottom. A clipped
        ' circle is neither drawn nor pickable.
        geClipped = False
        If nX2 < nScrLeft Or nX1 > nScrLeft + nScrWidth Or nY1 < nScrTop Or nY2 > nScrTop + nScrHeight Then
            geClipped = True
        Else
            'check highlight flag
            If (geHighlight) Then
                ' Pen properties are only assigned when they differ from the wanted value; a
                ' highlighted circle uses hiColor instead of geColor.
                If (Not curPen.Color = hiColor) Then
                    curPen.Color = hiColor
                End If
            Else
                If (Not curPen.Color = geColor) Then
                    curPen.Color = geColor
                End If
            End If
            If Not curPen.Width = geWidth Then
                curPen.Width = geWidth
            End If
            ' geStyle is converted here to the pen's DashStyle.
            If Not curPen.DashStyle = geStyle Then
                curPen.DashStyle = geStyle
            End If
            ' In render modes 1, 2 and 3 the GDI+ ellipse call is wrapped in fp.Unlock(True) and
            ' fp.Lock(); other modes call DrawEllipse directly.
            If nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3 Then
                fp.Unlock(True)
            End If
            g.DrawEllipse(curPen, New Rectangle(nX1, nY1, nX2 - nX1, nY2 - nY1))
            If nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3 Then
                fp.Lock()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Picks the circle when its projected centre from the last Draw lies inside the rectangle,
    ''' edges included. Only the centre is reported, and the second coordinate set is returned as
    ''' zeros. Clipped or unpickable circles never match.
    ''' </summary>
    Public Overrides Function InWin(ByVal nScrLeft As Integer, ByVal nScrTop As Integer, ByVal nScrRight As Integer, ByVal nScrBottom As Integer, ByRef sName As String, ByRef sChainID As String, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        If Not geClipped And gePickable Then
            If geScreenPoints(0).X >= nScrLeft And geScreenPoints(0).X <= nScrRight And geScreenPoints(0).Y >= nScrTop And geScreenPoints(0).Y <= nScrBottom Then
                sName = geName
                sChainID = geChainID
                dX1 = geRealPoints(0).X
                dY1 = geRealPoints(0).Y
                dZ1 = geRealPoints(0).Z
                dX2 = 0.0
                dY2 = 0.0
                dZ2 = 0.0
                InWin = True
            Else
                InWin = False
            End If
        Else
            InWin = False
        End If
    End Function
    ''' <summary>
    ''' Matches when the projected centre is strictly closer than TOLERANCE pixels to (nScrX,nScrY);
    ''' nScrZ is not read. Example: centre (100,100) and click (106,108) are exactly 10 pixels
    ''' apart, so this returns False.
    ''' </summary>
    Public Overrides Function NearPoint(ByVal nScrX As Integer, ByVal nScrY As Integer, ByVal nScrZ As Integer, ByRef sName As String, ByRef sChainID As String, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        If Not geClipped And gePickable Then
            Dim nDiffX, nDiffY As Double
            nDiffX = geScreenPoints(0).X - nScrX
            nDiffY = geScreenPoints(0).Y - nScrY

            'point is valid so check to see how far it is from the given x & y coordinates
            If Sqrt(nDiffX * nDiffX + nDiffY * nDiffY) < TOLERANCE Then
                sName = geName
                sChainID = geChainID
                dX1 = geRealPoints(0).X
                dY1 = geRealPoints(0).Y
                dZ1 = geRealPoints(0).Z
                dX2 = 0.0
                dY2 = 0.0
                dZ2 = 0.0
                NearPoint = True
                Exit Function
            End If
        End If
        NearPoint = False
    End Function
End Class
''' <summary>
''' Built the same way as GraphicsBreakLine but typed grCONTOUR: vertices go into the base arrays,
''' and their world bounds give geMidZ.
''' </summary>
Public Class GraphicsContour
    Inherits GraphicsPolyLine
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
    ''' Empty contour with no point arrays and default colour, style and width.
    ''' </summary>
    Public Sub New()
        geName = ""
        geType = grCONTOUR
        geUserType = 0
        geNumPoints = 0
        geChainID = ""
        geMinBoundsX = 0.0
        geMinBoundsY = 0.0
        geMinBoundsZ = 0.0
        geMaxBoundsX = 0.0
        geMaxBoundsY = 0.0
        geMaxBoundsZ = 0.0
        geHighlight = False
        geClipped = False
        gePickable = True
        geMidZ = 0.0
    End Sub
    'constructor that has predefined data for points
    Public Sub New(ByVal sName As String, ByVal clr As Color, ByVal nStyle As Integer, ByVal nWidth As Integer, ByVal nPoints As Integer, ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal sChainID As String, ByVal nUserType As Integer, ByVal bPickable As Boolean)
        ' A width of 0 is stored as 1. dX, dY and dZ each need at least nPoints entries, and every
        ' point array is sized to nPoints.
        geName = sName
        geType = grCONTOUR
        geUserType = nUserType
        geColor = clr
        geStyle = nStyle
        geWidth = nWidth
        If geWidth = 0 Then
            geWidth = 1
        End If
        geNumPoints = nPoints
        ' The starting bounds of plus or minus 1e12 are replaced by the first vertex; with no
        ' vertices, geMidZ ends up as 0.
        geMinBoundsX = 1.0E+12
        geMinBoundsY = 1.0E+12
        geMinBoundsZ = 1.0E+12
        geMaxBoundsX = -1.0E+12
        geMaxBoundsY = -1.0E+12
        geMaxBoundsZ = -1.0E+12
        ReDim geRealPoints(nPoints - 1)
        ReDim geScreenPoints(nPoints - 1)
        ReDim geScreenZ(nPoints - 1)
        For nCount As Integer = 0 To nPoints - 1
            geRealPoints(nCount).X = dX(nCount)
            geRealPoints(nCount).Y = dY(nCount)
            geRealPoints(nCount).Z = dZ(nCount)
            If (dX(nCount) > geMaxBoundsX) Then
                geMaxBoundsX = dX(nCount)
            End If
            If (dY(nCount) > geMaxBoundsY) Then
                geMaxBoundsY = dY(nCount)
            End If
            If (dZ(nCount) > geMaxBoundsZ) Then
                geMaxBoundsZ = dZ(nCount)
            End If
            If (dX(nCount) < geMinBoundsX) Then
                geMinBoundsX = dX(nCount)
            End If
            If (dY(nCount) < geMinBoundsY) Then
                geMinBoundsY = dY(nCount)
            End If
            If (dZ(nCount) < geMinBoundsZ) Then
                geMinBoundsZ = dZ(nCount)
            End If
        Next nCount
        geChainID = sChainID
        geHighlight = False
        geClipped = False
        gePickable = bPickable
        ' Example: a contour whose vertices all lie at Z 250 gets equal bounds and geMidZ = 250.
        geMidZ = (geMinBoundsZ + geMaxBoundsZ) / 2.0
    End Sub

End Class
