''' <summary>
''' Names of the drawing control that _3DDraw replaced, still used by some pickers. Their values
''' are what _3DDraw takes in the same places: element-type masks (GraphicsElement.gr*) and user
''' types (1 survey points and chains, 2 alignments).
''' </summary>
Module cwbdrawaway
    Public Enum cwbaction
        amAdd = GraphicsElement.grPOINT
    End Enum
End Module

Public Enum MeasureModeConstants
    msrmPoint = GraphicsElement.grPOINT
    msrmLine = GraphicsElement.grLINE
    ''' <summary>
    ''' The DTM point types, which _3DDraw draws as points.
    ''' </summary>
    msrmStringPoint = GraphicsElement.grSPOTFEATURE Or GraphicsElement.grSURFACEELEV Or GraphicsElement.grSPOTELEV
End Enum

Public Enum ModifierKeyConstants
    CWB_SHIFTKEY = 1
    CWB_CTRLKEY = 2
End Enum
