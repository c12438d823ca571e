' Declares data structures that group settings as public fields, with no methods and no checks of
' their own. AlphaProfiles, AlphaRecords and the two prefix structures keep parallel arrays beside
' a separate count, so one index picks the same entry in each array. Colors, several sizes and the
' zoom and pan increments are held as strings, while other sizes and styles are numeric, so anyone
' filling or reading these must convert between the two forms.
Option Strict Off
Option Explicit On
Imports System
Imports Microsoft.Win32

Partial Module modSettings
    
    ''' <summary>
    ''' ID, Type and Name are parallel arrays, so entry i is described by ID(i), Type(i) and
    ''' Name(i). Count is a separate field, and nothing here keeps it equal to the arrays' length.
    ''' </summary>
    Public Structure AlphaProfiles
        Dim Count As Integer
        Dim ID() As Integer
        Dim Type() As String
        Dim Name() As String
    End Structure
    
    ''' <summary>
    ''' Prefix(i) and BeginNumber(i) belong to the record with ID(i). As with the other structures,
    ''' Count is not tied to the array bounds by any code here.
    ''' </summary>
    Public Structure AlphaRecords
        Dim Count As Integer
        Dim ID() As Integer
        Dim Prefix() As String
        Dim BeginNumber() As Integer
    End Structure
    
    ''' <summary>
    ''' Prefix(i) is paired with Number(i). The lowercase count field is the same kind of separate
    ''' tally as Count in the structures above.
    ''' </summary>
    Public Structure CurrentChainPrefix
        Dim count As Integer
        Dim Prefix() As String
        Dim Number() As Integer
    End Structure
    
    Public Structure CurrentPointPrefix
        Dim count As Integer
        Dim Prefix() As String
        Dim Number() As Integer
    End Structure
    
    Public Structure CurrentSettings
        Dim CurrentPointColor As String
        Dim CurrentSymbol As Short
        Dim CurrentPointSize As Single
        Dim CurrentChainColor As String
        Dim CurrentLineStyle As Short
        Dim CurrentLineWeight As Short
        Dim CurrentTextColor As String
        Dim CurrentFont As Short
        Dim CurrentTextSize As Single
    End Structure
    
    ''' <summary>
    ''' RangeLow and RangeHigh are Short, so the bounds a range can hold run from -32768 to 32767.
    ''' The color is kept as text, unlike the numeric bounds.
    ''' </summary>
    Public Structure ElevRanges
        Dim RangeID As Short
        Dim RangeLow As Short
        Dim RangeHigh As Short
        Dim RangeColor As String
    End Structure
    
    ''' <summary>
    ''' The members mix strings, Shorts, Singles, Doubles and Booleans. Zoom and pan increments and
    ''' the text and geometry point values are strings. Point and chain sizes and the display
    ''' selections are numeric.
    ''' </summary>
    Public Structure ProcessorSettings
        Dim ProfileName As String
        Dim BackColor As String
        Dim TracerColor As String
        Dim ZoomIncrement As String
        Dim PanIncrement As String
        Dim PointSize As Short
        Dim PointColor As String
        Dim PointSymbol As String
        Dim LineThickness As Short
        Dim LineColor As String
        Dim LineType As String
        Dim UseCurrentSettings As Boolean
        Dim GeomPointSize As String
        Dim GeomPointSymbol As String
        Dim GeomPointColor As String
        Dim TextSize As String
        Dim TextFont As String
        Dim TextColor As String
        Dim ChainThickness As Short
        Dim ChainType As Short
        Dim ChainColor As String
        Dim PointsDisplayPName As Boolean
        Dim PointsDisplaySelection As Short
        Dim ChainsDisplaySelection As Short
        Dim PNamesDisplaySelection As Short
        Dim MinFontZoomLevel As Double
        Dim MaxFontZoomLevel As Double
        Dim MinPointZoomLevel As Double
        Dim MaxPointZoomLevel As Double
        Dim MaxFontSize As Short
        Dim JobsFolder As String
        Dim ImportFolder As String
        Dim ArchiveFolder As String
        Dim ExportFolder As String
        Dim PrewashFile As String
        Dim EFBPProfileName As String
        Dim PrewashOnImport As Boolean
        Dim DisplayFiles As Boolean
        Dim ShowClassTag As Boolean
        Dim TagsHelpFile As String
        Dim AlignmentColor As String
        Dim AlignmentLineStyle As Short
        Dim AlignmentLineWeight As Short
        Dim AlignmentPISymbol As Short
        Dim AlignmentPCPTSymbol As Short
        Dim AlignmentSymbolScale As Single
        Dim AlignmentAnnotationFont As String
        Dim AlignmentAnnotationScale As Short
        Dim AlignmentMajorTicLength As Single
        Dim AlignmentMajorTicSpacing As Single
        Dim AlignmentMinorTicLength As Single
        Dim AlignmentMinorTicSpacing As Single
        Dim XMLCreatedBy As String
        Dim XMLEmailAddress As String
        Dim XMLCompany As String
        Dim XMLCompanyURL As String
        Dim Password As String
        Dim RenderingMethod As Short
        Dim ViewRotationStep As Short
    End Structure
    
End Module
