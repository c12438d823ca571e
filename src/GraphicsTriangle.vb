' Stores a triangle element derived from GraphicsPolygon. The full constructor copies the
' vertices, computes their bounding box and sets geMidZ to the middle of the Z range, in the same
' way as the polyline constructor. No drawing or picking is defined here, so those members are
' inherited.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D

Public Class GraphicsTriangle
    Inherits GraphicsPolygon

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
    ''' Builds a triangle with no points and no arrays allocated.
    ''' </summary>
    Public Sub New()
        geName = ""
        geType = grTRIANGLE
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
    ''' nPoints is not limited to three, and dX, dY and dZ need at least nPoints entries. Unlike the
    ''' polyline, a zero width is stored unchanged.
    ''' </summary>
    Public Sub New(ByVal sName As String, ByVal clr As System.Drawing.Color, ByVal nStyle As Integer, ByVal nWidth As Integer, ByVal nPoints As Integer, ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal sChainID As String, ByVal nUserType As Integer, ByVal bPickable As Boolean)
        Dim i As Integer

        geName = sName
        geType = grTRIANGLE
        geUserType = nUserType
        geColor = clr
        geStyle = nStyle
        geWidth = nWidth
        geNumPoints = nPoints
        ' The first vertex replaces the plus or minus 1e12 sentinels. Example: Z values 2, 5 and 8
        ' give geMidZ 5.
        geMinBoundsX = 1000000000000.0#
        geMinBoundsY = 1000000000000.0#
        geMinBoundsZ = 1000000000000.0#
        geMaxBoundsX = -1000000000000.0#
        geMaxBoundsY = -1000000000000.0#
        geMaxBoundsZ = -1000000000000.0#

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

End Class
