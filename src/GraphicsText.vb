' Draws a text label anchored at one 3D point. Draw projects the anchor, places the measured text
' box by a justification code, and skips the label when the box is off-screen or the anchor fails
' the z-buffer. It then rotates the Graphics about the anchor and draws the string and an optional
' underline through GDI+. The font size comes from Draw's nFontSize argument, while geFontSize is
' only reported by GetSize.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D

Public Class GraphicsText
    Inherits GraphicsElement

    ''' <summary>
    ''' Label text, font family name, justification code, angle in degrees and stored font size.
    ''' </summary>
    Private geLabel As String
    Private geFont As String
    Private geJust As Integer
    Private geAngle As Double
    Private geFontSize As Integer

    ''' <summary>
    ''' Does not allocate geRealPoints, which Draw and UpdateXYZ index.
    ''' </summary>
    Public Sub New()
        geName = ""
        geLabel = ""
        geType = 128
        geUserType = 0
        geWidth = 0
        geChainID = ""
        geNumPoints = 1
        geFontSize = 10
        geHighlight = False
        geClipped = False
        gePickable = True
        geMidZ = 0.0#
    End Sub

    Public Sub New(ByVal sName As String, ByVal sLabel As String, ByVal clr As System.Drawing.Color, ByVal sFont As String, ByVal nFontSize As Integer, ByVal nJust As Integer, ByVal dAngle As Double, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal nUserType As Integer, ByVal nLeaderWidth As Integer, ByVal bPickable As Boolean)
        geName = sName
        geLabel = sLabel
        geType = 128
        geUserType = nUserType
        geColor = clr
        ' Style 0 is DashStyle.Solid, so any leader line is solid; a leader width of 0 turns the
        ' leader off in Draw.
        geStyle = 0
        geWidth = nLeaderWidth
        geFont = sFont
        geFontSize = nFontSize
        geJust = nJust
        geAngle = dAngle
        geNumPoints = 1
        ReDim geRealPoints(1)
        ReDim geScreenPoints(1)
        ReDim geScreenZ(1)
        geRealPoints(0).X = dX
        geRealPoints(0).Y = dY
        geRealPoints(0).Z = dZ
        geChainID = ""
        geHighlight = False
        geClipped = False
        gePickable = bPickable
        geMidZ = dZ
    End Sub

    Public Sub Copy(ByVal src As GraphicsText)
        geLabel = src.geLabel
        geFont = src.geFont
        geJust = src.geJust
        geAngle = src.geAngle
        geFontSize = src.geFontSize
        CopyBase(src)
    End Sub

    Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByRef bmp As System.Drawing.Bitmap, ByRef fp As FastPixel, ByRef curPen As System.Drawing.Pen, ByRef curBrush As SolidBrush, ByVal mat As Matrix3d, ByVal dSymSize As Double, ByVal nFontSize As Integer, ByVal nViewMode As Integer, ByVal nRenderMode As Integer, ByVal nScrLeft As Integer, ByVal nScrTop As Integer, ByVal nScrWidth As Integer, ByVal nScrHeight As Integer, ByRef zBuffer() As Integer, ByVal hiColor As Color, ByVal elevColor As Color, ByVal dLtNormX As Double, ByVal dLtNormY As Double, ByVal dLtNormZ As Double, ByVal dElevMult As Double)
        ' The font is disposed on both paths that leave Draw after it is created.
        Dim textFont As New Font(geFont, nFontSize, FontStyle.Regular, GraphicsUnit.Point)
        Dim nX2, nY2 As Integer
        Dim dX, dY, dZ As Double
        Dim dX1, dX2, dY1, dY2 As Double
        Dim dWidth, dHeight As Double
        Dim nX1, nY1, nZ1 As Integer
        Dim nIndex As Integer
        Dim dAngle As Double
        Dim dMyAngle As Double
        Dim sf As New StringFormat
        Dim dZ2 As Double

        dX = geRealPoints(0).X
        dY = geRealPoints(0).Y
        dZ = geRealPoints(0).Z

        If (nViewMode = 3) Then dZ = -dZ

        mat.PointMultiply(dX, dY, dZ, dElevMult)

        Select Case nViewMode
        Case 1, 2
            geScreenPoints(0).X = dX
            geScreenPoints(0).Y = dY
            geScreenZ(0) = dZ
        Case 3, 4
            geScreenPoints(0).X = dZ
            geScreenPoints(0).Y = dY
            geScreenZ(0) = dX
        End Select

        nX1 = geScreenPoints(0).X
        nY1 = geScreenPoints(0).Y
        nZ1 = geScreenZ(0)

        sf.Trimming = StringTrimming.None

        dWidth = g.MeasureString(geLabel, textFont).Width
        dHeight = g.MeasureString(geLabel, textFont).Height

        ' Codes 0 to 2 put the anchor on the left edge, 6 to 8 centre the box, and 12 to 14 put
        ' the anchor on the right edge. Within each group the anchor sits at the top, middle or
        ' bottom. Example: a 40 by 12 box anchored at (100, 50) with code 7 starts at (80, 44).
        ' Any other code leaves the box corner at (0, 0).
        Select Case geJust
        Case 0
            dX1 = nX1
            dY1 = nY1
        Case 1
            dX1 = nX1
            dY1 = nY1 - (dHeight / 2)
        Case 2
            dX1 = nX1
            dY1 = nY1 - dHeight
        Case 6
            dX1 = nX1 - (dWidth / 2)
            dY1 = nY1
        Case 7
            dX1 = nX1 - (dWidth / 2)
            dY1 = nY1 - (dHeight / 2)
        Case 8
            dX1 = nX1 - (dWidth / 2)
            dY1 = nY1 - dHeight
        Case 12
            dX1 = nX1 - dWidth
            dY1 = nY1
        Case 13
            dX1 = nX1 - dWidth
            dY1 = nY1 - (dHeight / 2)
        Case 14
            dY1 = nY1 - dHeight
            dX1 = nX1 - dWidth
        End Select

        geClipped = False
        ' The label is clipped only when its unrotated box lies wholly outside the screen
        ' rectangle.
        If (dX1 + dWidth < nScrLeft Or dX1 > (nScrLeft + nScrWidth) Or dY1 + dHeight < nScrTop Or dY1 > (nScrTop + nScrHeight)) Then
            geClipped = True
        Else
            If (nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3) Then
                ' Only the anchor pixel's depth is tested and written, and a hidden anchor drops
                ' the whole label. An off-screen anchor skips the depth test, and the label still
                ' draws.
                If ((nX1 >= nScrLeft And nX1 < (nScrLeft + nScrWidth)) And (nY1 >= nScrTop And nY1 < (nScrTop + nScrHeight))) Then
                    nIndex = nY1 * nScrWidth + nX1
                    If (nZ1 >= zBuffer(nIndex)) Then
                        zBuffer(nIndex) = nZ1
                    Else
                        textFont.Dispose()
                        Exit Sub
                    End If
                End If

                ' fp stays unlocked during the GDI+ calls and is locked again at the end in the
                ' same render modes.
                fp.Unlock(True)
            End If

            ' A second point 20 world units from the anchor, at geAngle minus 180 degrees, is
            ' transformed without the view-mode mirroring or axis swap to find the label's screen
            ' direction.
            dX2 = geRealPoints(0).X + 20.0# * Math.Cos((geAngle / 180.0#) * Math.PI - Math.PI)
            dY2 = geRealPoints(0).Y + 20.0# * Math.Sin((geAngle / 180.0#) * Math.PI - Math.PI)
            dZ2 = geRealPoints(0).Z
            mat.PointMultiply(dX2, dY2, dZ2, dElevMult)
            nX2 = dX2
            nY2 = dY2

            ' Y is negated because screen Y grows downward, and adding pi when the second point
            ' lies left of the anchor keeps the text reading left to right. Example: with geAngle
            ' 0 and a matrix that only scales and translates, Atan2 gives pi, plus pi is 360
            ' degrees, so there is no visible rotation.
            dAngle = Math.Atan2(-nY2 - (-nY1), nX2 - nX1)
            If (nX2 < nX1) Then
                dAngle += Math.PI
            End If
            dMyAngle = dAngle * 180.0# / Math.PI
            ' With Append order the anchor is moved to the origin, rotated and moved back, so the
            ' text turns about its anchor.
            g.TranslateTransform((-nX1), (-nY1), MatrixOrder.Append)
            g.RotateTransform(-dMyAngle, MatrixOrder.Append)
            g.TranslateTransform(nX1, nY1, MatrixOrder.Append)

            If (geHighlight = True) Then
                If (curBrush.Color.Equals(hiColor) = False) Then
                    curBrush.Color = hiColor
                End If
            Else
                If (curBrush.Color.Equals(geColor) = False) Then
                    curBrush.Color = geColor
                End If
            End If
            g.DrawString(geLabel, textFont, curBrush, New RectangleF(dX1, dY1, dWidth, dHeight), sf)

            If (geWidth > 0) Then
                If (geHighlight = True) Then
                    If (curPen.Color.Equals(hiColor) = False) Then
                        curPen.Color = hiColor
                    End If
                Else
                    If (curPen.Color.Equals(geColor) = False) Then
                        curPen.Color = geColor
                    End If
                End If
                If (curPen.Width <> geWidth) Then curPen.Width = geWidth
                If (curPen.DashStyle <> geStyle) Then curPen.DashStyle = geStyle

                ' The leader runs along the top edge of the box for codes 0, 6 and 12 and along
                ' the bottom edge for 2, 8 and 14; middle codes draw none.
                Select Case geJust
                Case 0, 6, 12
                    nX1 = dX1
                    nY1 = dY1
                    nX2 = dX1 + dWidth
                    nY2 = dY1
                    g.DrawLine(curPen, nX1, nY1, nX2, nY2)

                Case 2, 8, 14
                    nX1 = dX1
                    nY1 = dY1 + dHeight
                    nX2 = dX1 + dWidth
                    nY2 = dY1 + dHeight
                    g.DrawLine(curPen, nX1, nY1, nX2, nY2)

                End Select

            End If

            ' This leaves g at the identity transform, so a transform the caller set before Draw
            ' is not restored.
            g.ResetTransform()

            If (nRenderMode = 1 Or nRenderMode = 2 Or nRenderMode = 3) Then fp.Lock()
        End If
        textFont.Dispose()
    End Sub

    Public Overrides Function GetSize() As Double
        GetSize = geFontSize
    End Function

    Overrides Function InWin(ByVal nScrLeft As Integer, ByVal nScrTop As Integer, ByVal nScrRight As Integer, ByVal nScrBottom As Integer, ByRef sName As String, ByRef sChainID As String, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        'Text is not pickable
        InWin = False
        Exit Function
    End Function

    Overrides Function NearPoint(ByVal nScrX As Integer, ByVal nScrY As Integer, ByVal nScrZ As Integer, ByRef sName As String, ByRef sChainID As String, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double) As Boolean
        'Text is not pickable
        NearPoint = False
        Exit Function
    End Function

    ''' <summary>
    ''' Moves the anchor for the next Draw but leaves geMidZ at the constructor's Z.
    ''' </summary>
    Public Sub UpdateXYZ(ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double)
        geRealPoints(0).X = dX
        geRealPoints(0).Y = dY
        geRealPoints(0).Z = dZ
    End Sub

End Class
