' Defines a single-point surface-elevation element tagged with grSURFACEELEV; its drawing and
' picking are inherited from GraphicsPoint.
Option Strict Off
Option Explicit On

Public Class GraphicsSurfaceElev
    Inherits GraphicsPoint

    ''' <summary>
    ''' Gives one point and symbol size 5, but leaves the point arrays unallocated.
    ''' </summary>
    Public Sub New()
        geName = ""
        geType = grSURFACEELEV
        geUserType = 0
        geNumPoints = 1
        geSymSize = 5.0#
        geChainID = ""
        geHighlight = False
        geClipped = False
        gePickable = True
        geMidZ = 0.0#
    End Sub

    Public Sub New(ByVal sName As String, ByVal nPtType As Integer, ByVal dSymSize As Double, ByVal clr As System.Drawing.Color, ByVal nStyle As Integer, ByVal nWidth As Integer, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal sChainID As String, ByVal nUserType As Integer, ByVal bPickable As Boolean)
        geName = sName
        geType = grSURFACEELEV
        geUserType = nUserType
        gePointType = nPtType
        geSymSize = dSymSize
        geColor = clr
        geStyle = nStyle
        geWidth = nWidth
        geNumPoints = 1
        ' Upper bound 1 makes two-entry arrays in which only index 0 holds the point, and geMidZ
        ' takes that point's Z.
        ReDim geRealPoints(1)
        ReDim geScreenPoints(1)
        ReDim geScreenZ(1)
        geRealPoints(0).X = dX
        geRealPoints(0).Y = dY
        geRealPoints(0).Z = dZ
        geChainID = sChainID
        geHighlight = False
        geClipped = False
        gePickable = bPickable
        geMidZ = dZ
    End Sub
End Class
