''' <summary>
''' Outer boundary outline. It records the real X, Y and Z extent of its points; the screen extent
''' fields are not set here.
''' </summary>
Public Class GraphicsExtBoundary
    Inherits GraphicsPolyLine

    Private geMinBoundsX As Double        'minimum real x value
    Private geMinBoundsY As Double        'minimum real y value
    Private geMinBoundsZ As Double        'minimum real z value
    Private geMaxBoundsX As Double        'maximum real x value
    Private geMaxBoundsY As Double        'maximum real y value
    Private geMaxBoundsZ As Double        'maximum real z value
    Private geMinBoundsScrX As Integer    'minimum screen x value
    Private geMinBoundsScrY As Integer    'minimum screen y value
    Private geMaxBoundsScrX As Integer    'maximum screen x value
    Private geMaxBoundsScrY As Integer    'maximum screen y value

    ''' <summary>
    ''' An empty outline with no points and the coordinate arrays unallocated.
    ''' </summary>
    Public Sub New()
        geName = ""                             'graphic element's name (i.e. point's number)
        geType = grEXTBOUNDARY                  '(3) polyline
        geUserType = 0                          'type specific to a user instead of the system
        geNumPoints = 0                         'number of points in the element
        geChainID = ""                          'three number ID that links the info about an element together
        geMinBoundsX = 0
        geMinBoundsY = 0
        geMinBoundsZ = 0
        geMaxBoundsX = 0
        geMaxBoundsY = 0
        geMaxBoundsZ = 0
        geHighlight = False                     'applies sepecific highlight color to the element
        geClipped = False                       'is the element clipped?
        gePickable = True                       'can the element be picked when using the pick tool in the control panel?
        geMidZ = 0
    End Sub

    Public Sub New(ByVal sName As String, ByVal clr As Color, ByVal nStyle As Integer, _
                   ByVal nWidth As Integer, ByVal nPoints As Integer, ByVal dX() As Double, ByVal dY() As Double, _
                   ByVal dZ() As Double, ByVal sChainID As String, ByVal nUserType As Integer, ByVal bPickable As Boolean)
        geName = sName                          'graphic element's name (i.e. data point's number or contour number)
        geType = grEXTBOUNDARY                  '(3) polyline
        geUserType = nUserType                  'type specific to a user instead of the system
        geColor = clr                           'color of the line (pen color)
        geStyle = nStyle                        'line style (PS_SOLID, PS_DASH, PS_DOT, etc...)
        geWidth = nWidth                        'width of the line (1 unit = 1 pixel)
        ' A width of 0 is raised to 1.
        If geWidth = 0 Then geWidth = 1
        geNumPoints = nPoints                   'number of points in the element
        ' Minimums start very high and maximums very low, so the first point replaces both. With
        ' nPoints 0 the loop never runs and the bounds keep these values.
        geMinBoundsX = 1000000000000.0
        geMinBoundsY = 1000000000000.0
        geMinBoundsZ = 1000000000000.0
        geMaxBoundsX = -1000000000000.0
        geMaxBoundsY = -1000000000000.0
        geMaxBoundsZ = -1000000000000.0
        ' dX, dY and dZ must each hold at least nPoints entries; extra entries are ignored. With
        ' nPoints 0 these become empty arrays.
        ReDim geRealPoints(geNumPoints - 1)     'real coordinates of the element
        ReDim geScreenPoints(geNumPoints - 1)   'screen coordinates of the element
        ReDim geScreenZ(geNumPoints - 1)        'pixel z value of the element
        For i As Integer = 0 To geNumPoints - 1
            geRealPoints(i).X = dX(i)           'assign the position values
            geRealPoints(i).Y = dY(i)
            geRealPoints(i).Z = dZ(i)
            If dX(i) > geMaxBoundsX Then geMaxBoundsX = dX(i)
            If dY(i) > geMaxBoundsY Then geMaxBoundsY = dY(i)
            If dZ(i) > geMaxBoundsZ Then geMaxBoundsZ = dZ(i)
            If dX(i) < geMinBoundsX Then geMinBoundsX = dX(i)
            If dY(i) < geMinBoundsY Then geMinBoundsY = dY(i)
            If dZ(i) < geMinBoundsZ Then geMinBoundsZ = dZ(i)
        Next
        geChainID = sChainID                    'three number ID that links the info about an element together
        geHighlight = False                     'applies sepecific highlight color to the element
        geClipped = False                       'is the element clipped?
        gePickable = bPickable                  'can the element be picked when using the pick tool in the control panel?
        ' Z from 100 to 110 gives 105. With no points the opposite starting limits cancel and this
        ' is 0.
        geMidZ = (geMinBoundsZ + geMaxBoundsZ) / 2    'average of the MinZ and MaxZ
    End Sub
End Class

''' <summary>
''' Inner boundary outline, built the same way as GraphicsExtBoundary.
''' </summary>
Public Class GraphicsIntBoundary
    Inherits GraphicsPolyLine

    Private geMinBoundsX As Double        'minimum real x value
    Private geMinBoundsY As Double        'minimum real y value
    Private geMinBoundsZ As Double        'minimum real z value
    Private geMaxBoundsX As Double        'maximum real x value
    Private geMaxBoundsY As Double        'maximum real y value
    Private geMaxBoundsZ As Double        'maximum real z value
    Private geMinBoundsScrX As Integer    'minimum screen x value
    Private geMinBoundsScrY As Integer    'minimum screen y value
    Private geMaxBoundsScrX As Integer    'maximum screen x value
    Private geMaxBoundsScrY As Integer    'maximum screen y value

    ''' <summary>
    ''' An empty outline with no points and the coordinate arrays unallocated.
    ''' </summary>
    Public Sub New()
        geName = ""                             'graphic element's name (i.e. point's number)
        geType = grINTBOUNDARY                  '(3) polyline
        geUserType = 0                          'type specific to a user instead of the system
        geNumPoints = 0                         'number of points in the element
        geChainID = ""                          'three number ID that links the info about an element together
        geMinBoundsX = 0
        geMinBoundsY = 0
        geMinBoundsZ = 0
        geMaxBoundsX = 0
        geMaxBoundsY = 0
        geMaxBoundsZ = 0
        geHighlight = False                     'applies sepecific highlight color to the element
        geClipped = False                       'is the element clipped?
        gePickable = True                       'can the element be picked when using the pick tool in the control panel?
        geMidZ = 0
    End Sub

    Public Sub New(ByVal sName As String, ByVal clr As Color, ByVal nStyle As Integer, _
                   ByVal nWidth As Integer, ByVal nPoints As Integer, ByVal dX() As Double, ByVal dY() As Double, _
                   ByVal dZ() As Double, ByVal sChainID As String, ByVal nUserType As Integer, ByVal bPickable As Boolean)
        geName = sName                          'graphic element's name (i.e. data point's number or contour number)
        geType = grINTBOUNDARY                  '(3) polyline
        geUserType = nUserType                  'type specific to a user instead of the system
        geColor = clr                           'color of the line (pen color)
        geStyle = nStyle                        'line style (PS_SOLID, PS_DASH, PS_DOT, etc...)
        geWidth = nWidth                        'width of the line (1 unit = 1 pixel)
        ' A width of 0 is raised to 1.
        If geWidth = 0 Then geWidth = 1
        geNumPoints = nPoints                   'number of points in the element
        ' The first point replaces these starting limits. With nPoints 0 they stay as set.
        geMinBoundsX = 1000000000000.0
        geMinBoundsY = 1000000000000.0
        geMinBoundsZ = 1000000000000.0
        geMaxBoundsX = -1000000000000.0
        geMaxBoundsY = -1000000000000.0
        geMaxBoundsZ = -1000000000000.0
        ' The input arrays need at least nPoints entries each.
        ReDim geRealPoints(geNumPoints - 1)     'real coordinates of the element
        ReDim geScreenPoints(geNumPoints - 1)   'screen coordinates of the element
        ReDim geScreenZ(geNumPoints - 1)        'pixel z value of the element
        For i As Integer = 0 To geNumPoints - 1
            geRealPoints(i).X = dX(i)           'assign the position values
            geRealPoints(i).Y = dY(i)
            geRealPoints(i).Z = dZ(i)
            If dX(i) > geMaxBoundsX Then geMaxBoundsX = dX(i)
            If dY(i) > geMaxBoundsY Then geMaxBoundsY = dY(i)
            If dZ(i) > geMaxBoundsZ Then geMaxBoundsZ = dZ(i)
            If dX(i) < geMinBoundsX Then geMinBoundsX = dX(i)
            If dY(i) < geMinBoundsY Then geMinBoundsY = dY(i)
            If dZ(i) < geMinBoundsZ Then geMinBoundsZ = dZ(i)
        Next
        geChainID = sChainID                    'three number ID that links the info about an element together
        geHighlight = False                     'applies sepecific highlight color to the element
        geClipped = False                       'is the element clipped?
        gePickable = bPickable                  'can the element be picked when using the pick tool in the control panel?
        ' With no points the starting limits cancel and this is 0.
        geMidZ = (geMinBoundsZ + geMaxBoundsZ) / 2    'average of the MinZ and MaxZ
    End Sub
End Class

''' <summary>
''' Island outline, built the same way as the boundary classes.
''' </summary>
Public Class GraphicsIsland
    Inherits GraphicsPolyLine

    Private geMinBoundsX As Double        'minimum real x value
    Private geMinBoundsY As Double        'minimum real y value
    Private geMinBoundsZ As Double        'minimum real z value
    Private geMaxBoundsX As Double        'maximum real x value
    Private geMaxBoundsY As Double        'maximum real y value
    Private geMaxBoundsZ As Double        'maximum real z value
    Private geMinBoundsScrX As Integer    'minimum screen x value
    Private geMinBoundsScrY As Integer    'minimum screen y value
    Private geMaxBoundsScrX As Integer    'maximum screen x value
    Private geMaxBoundsScrY As Integer    'maximum screen y value

    ''' <summary>
    ''' An empty outline with no points and the coordinate arrays unallocated.
    ''' </summary>
    Public Sub New()
        geName = ""                             'graphic element's name (i.e. point's number)
        geType = grISLAND                       '(4) polyline
        geUserType = 0                          'type specific to a user instead of the system
        geNumPoints = 0                         'number of points in the element
        geChainID = ""                          'three number ID that links the info about an element together
        geMinBoundsX = 0
        geMinBoundsY = 0
        geMinBoundsZ = 0
        geMaxBoundsX = 0
        geMaxBoundsY = 0
        geMaxBoundsZ = 0
        geHighlight = False                     'applies sepecific highlight color to the element
        geClipped = False                       'is the element clipped?
        gePickable = True                       'can the element be picked when using the pick tool in the control panel?
        geMidZ = 0
    End Sub

    Public Sub New(ByVal sName As String, ByVal clr As Color, ByVal nStyle As Integer, _
                   ByVal nWidth As Integer, ByVal nPoints As Integer, ByVal dX() As Double, ByVal dY() As Double, _
                   ByVal dZ() As Double, ByVal sChainID As String, ByVal nUserType As Integer, ByVal bPickable As Boolean)
        geName = sName                          'graphic element's name (i.e. data point's number or contour number)
        geType = grISLAND                       '(4) polyline
        geUserType = nUserType                  'type specific to a user instead of the system
        geColor = clr                           'color of the line (pen color)
        geStyle = nStyle                        'line style (PS_SOLID, PS_DASH, PS_DOT, etc...)
        geWidth = nWidth                        'width of the line (1 unit = 1 pixel)
        ' A width of 0 is raised to 1.
        If geWidth = 0 Then geWidth = 1
        geNumPoints = nPoints                   'number of points in the element
        ' The first point replaces these starting limits. With nPoints 0 they stay as set.
        geMinBoundsX = 1000000000000.0
        geMinBoundsY = 1000000000000.0
        geMinBoundsZ = 1000000000000.0
        geMaxBoundsX = -1000000000000.0
        geMaxBoundsY = -1000000000000.0
        geMaxBoundsZ = -1000000000000.0
        ' The input arrays need at least nPoints entries each.
        ReDim geRealPoints(geNumPoints - 1)     'real coordinates of the element
        ReDim geScreenPoints(geNumPoints - 1)   'screen coordinates of the element
        ReDim geScreenZ(geNumPoints - 1)        'pixel z value of the element
        For i As Integer = 0 To geNumPoints - 1
            geRealPoints(i).X = dX(i)           'assign the position values
            geRealPoints(i).Y = dY(i)
            geRealPoints(i).Z = dZ(i)
            If dX(i) > geMaxBoundsX Then geMaxBoundsX = dX(i)
            If dY(i) > geMaxBoundsY Then geMaxBoundsY = dY(i)
            If dZ(i) > geMaxBoundsZ Then geMaxBoundsZ = dZ(i)
            If dX(i) < geMinBoundsX Then geMinBoundsX = dX(i)
            If dY(i) < geMinBoundsY Then geMinBoundsY = dY(i)
            If dZ(i) < geMinBoundsZ Then geMinBoundsZ = dZ(i)
        Next
        geChainID = sChainID                    'three number ID that links the info about an element together
        geHighlight = False                     'applies sepecific highlight color to the element
        geClipped = False                       'is the element clipped?
        gePickable = bPickable                  'can the element be picked when using the pick tool in the control panel?
        ' With no points the starting limits cancel and this is 0.
        geMidZ = (geMinBoundsZ + geMaxBoundsZ) / 2    'average of the MinZ and MaxZ
    End Sub
End Class
