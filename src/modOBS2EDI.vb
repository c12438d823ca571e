' Converts a fixed-column observation recording file into a tagged EDI text file in two passes
' over module-level state. OBS2EDI_Convert first calls the reader, which walks the input once and
' fills the header text and the setup, observation, chain, parallel-chain and taping arrays. It
' then calls the writer, which prints those arrays in that order as tag:value lines, and finally
' OBS2EDI_ClearMem. The arrays live in the module and are grown with ReDim Preserve and extended
' by string concatenation, so the clear after each conversion keeps one file's data out of the
' next. Setups point at their observations only through an inclusive index range into
' aObservations, and the writer depends on those ranges being closed correctly.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Module modOBS2EDI

    ''' <summary>
    ''' Text of the R records that follow the H record, concatenated with no separator; reset to
    ''' Nothing by OBS2EDI_ClearMem so a second conversion does not append to the first.
    ''' </summary>
    Private strProjHeader As String
    ''' <summary>
    ''' One entry per S 00 record read outside an offset chain, in file order; index lngSetupNum - 1
    ''' is the setup that S 01, S 99 and setup remarks write into.
    ''' </summary>
    Private aSetups() As Setup
    ''' <summary>
    ''' Holds measured O records only; station-info and remark records borrow the next free slot but
    ''' never advance the counter, so their slot is overwritten.
    ''' </summary>
    Private aObservations() As Observation
    ''' <summary>
    ''' One entry per F 00 record, except chains found to duplicate an offset chain, which the
    ''' reader discards.
    ''' </summary>
    Private aChains() As Chain
    ''' <summary>
    ''' Declared with one element, unlike the other arrays; each offset-chain start marker grows it
    ''' so that index lngParallelChainsNum exists before S 00 and O records write into it.
    ''' </summary>
    Private aParallelChains(0) As ParallelChain
    ''' <summary>
    ''' One entry per taping series opened by the line "R 99 AC:TA"; grown at that marker, not at
    ''' the end marker.
    ''' </summary>
    Private aTapingActivity() As TapingActivity

    ''' <summary>
    ''' Values match the two-digit code in columns 3-4 of an O record, which the reader converts
    ''' with CInt, so "O 01" becomes HVD and "O 99" a free-text remark.
    ''' </summary>
    Private Enum ObservationTypes
        StationInfo = 0
        HVD = 1
        HD = 2
        HV = 3
        H = 4
        VD = 5
        D = 6
        SOR = 7
        SO = 8
        R = 9
        Remark = 99
    End Enum

    ''' <summary>
    ''' Angle split as cut from fixed columns; the writer prints it as degrees, a dot, then
    ''' two-digit minutes and two-digit seconds.
    ''' </summary>
    Private Structure DMSAngle
        Dim intDeg As Integer
        Dim intMin As Integer
        Dim dblSec As Double
    End Structure

    ''' <summary>
    ''' intObsStart and intObsEnd form an inclusive range into aObservations; an end one less than
    ''' the start (for example 5 and 4) means the setup has no observations, and the writer's loop
    ''' then runs zero times.
    ''' </summary>
    Private Structure Setup
        Dim strStation As String
        Dim strGeometry As String
        Dim strAttribute As String
        Dim strZone As String
        Dim strFeature As String
        Dim strTime As String
        Dim strDate As String
        Dim dblHI As Double
        Dim strComments As String
        Dim bDeleted As Boolean
        Dim intObsStart As Integer
        Dim intObsEnd As Integer
        Dim strPRHeader As String
    End Structure

    ''' <summary>
    ''' Station, geometry, feature and comments are not read from the measurement line itself but
    ''' copied from the latest O 00 record and the pending remarks; bIsARep makes the writer add set
    ''' and face lines.
    ''' </summary>
    Private Structure Observation
        Dim obsType As ObservationTypes
        Dim strTime As String
        Dim dblHT As Double
        Dim intSetNum As Integer
        Dim strFace As String
        Dim horAngle As DMSAngle
        Dim zenAngle As DMSAngle
        Dim dblDistance As Double
        Dim strDistType As String
        Dim strStation As String
        Dim dblOffset As Double
        Dim dblUpWire As Double
        Dim dblMidWire As Double
        Dim dblLowWire As Double
        Dim dblEccentricDist As Double
        Dim strEccentricDir As String
        Dim strGeometry As String
        Dim strFeature As String
        Dim strComments As String
        Dim bDeleted As Boolean
        Dim bIsARep As Boolean
    End Structure

    ''' <summary>
    ''' strPointList is the raw concatenation of F 01 text, and strFigureCode comes from an F 99
    ''' FIGURE NUMBER line; the writer outputs only chains that have a figure code.
    ''' </summary>
    Private Structure Chain
        Dim strName As String
        Dim strAttribute As String
        Dim strZone As String
        Dim strFeature As String
        Dim strPointList As String
        Dim strComments As String
        Dim strFigureCode As String
    End Structure

    ''' <summary>
    ''' Filled from one offset-chain series: strPointList from its S 00 stations, strNewPointList
    ''' from the new O 00 points, and the offsets from its first O 01 measurement.
    ''' </summary>
    Private Structure ParallelChain
        Dim strFeature As String
        Dim strPointList As String
        Dim strNewPointList As String
        Dim sngHorOff As Single
        Dim sngVertOff As Single
        Dim intBeginID As Integer
    End Structure

    ''' <summary>
    ''' Filled between "R 99 AC:TA" and the end-of-taping marker; strADObs keeps whole AD lines
    ''' including their tag, while strPointList keeps only the values.
    ''' </summary>
    Private Structure TapingActivity
        Dim strOccupied As String
        Dim strBacksight As String
        Dim intBeginID As Integer
        Dim strFeature As String
        Dim strADObs As String
        Dim strPointList As String
        Dim strNewPointList As String
        Dim strComments As String
    End Structure

    ''' <summary>
    ''' Reads the file line by line with file-number I/O and dispatches on the first character: H,
    ''' R, C, S, O or F, anything else being reported in a message box and skipped. Flags set by R
    ''' marker lines switch S and O handling between ordinary setups, offset chains and taping
    ''' series. Returns False only when the file is missing; numeric columns are converted
    ''' implicitly under Option Strict Off, so a non-numeric value there raises an exception that is
    ''' not caught here.
    ''' </summary>
    Private Function OBS2EDI_READ_OBS(ByRef strOBSFile As String) As Boolean
        Dim intOBSFile As Integer
        ' The file number is reserved before the existence check, so on the early return it is
        ' simply not used.
        intOBSFile = FreeFile()

        Dim strInputLine As String = Nothing
        Dim strSection As String = Nothing
        Dim strPrevInputLine As String = Nothing
        Dim lngSetupNum As Integer = 0
        Dim lngObsNum As Integer = 0
        Dim lngChainNum As Integer = 0
        Dim strTempStation As String = Nothing
        Dim strTempGeometry As String = Nothing
        Dim strTempFeature As String = Nothing
        Dim strTempComments As String = Nothing
        ' True for ordinary records; False while inside an offset-chain or taping series, which
        ' sends O records to the special branches and keeps S records from closing the current
        ' setup's range.
        Dim bNewRep As Boolean = True
        Dim bNotAParallelChain As Boolean = False
        Dim lngParallelChainsNum As Integer = 0
        Dim sngFirstHTForParChain As Single = 0
        ' Toggle that pairs O 00 records inside an offset chain: the first arms it, the next one
        ' is recorded as a new point, and an O 01 disarms it.
        Dim bBeginParChain As Boolean = False
        Dim lngHorParChain As Integer = 0
        Dim bIsAOffsetChain As Boolean = False
        Dim bCLLine As Boolean = False
        Dim lngTapingActNum As Integer = 0
        Dim bBeginTapAct As Boolean = False
        Dim lngOffsetX As Integer = 0
        Dim strPrevStation As String = Nothing
        ' Dir returns an empty string when nothing matches the path; since the function returns
        ' only a Boolean, the number, description and source are left on Err for the caller.
        If Dir(strOBSFile) = vbNullString Then
            Err.Number = 1
            Err.Description = "The file '" & strOBSFile & "' does not exist."
            Err.Source = "OBS2EDI_READ_OBS"
            OBS2EDI_READ_OBS = False
            Exit Function
        Else
            ' Let's open up the recording file and cycle through all of the data
            FileOpen(intOBSFile, strOBSFile, OpenMode.Input)
            Do Until EOF(intOBSFile)
                strInputLine = LineInput(intOBSFile)
                ' Record type is the first character; the sub-code, where used, sits in columns
                ' 3-4 and the deleted marker "D" in column 2.
                Select Case VB.Left(strInputLine, 1)
                    Case "H"
                        strSection = "Header"
                    Case "R"
                        ' strPrevInputLine holds the section left by the previous line, not its
                        ' text; R lines do not change the section, so every R line up to the next
                        ' S, O or F record is appended to the header, starting at column 5 with no
                        ' separator ("ABC" then "DEF" gives "ABCDEF").
                        If strPrevInputLine = "Header" Then
                            strProjHeader = strProjHeader & VB.Mid(strInputLine, 5)
                        ElseIf bCLLine Then
                            Select Case Trim(VB.Mid(strInputLine, 5, 4))
                                Case "OS:"
                                    ' Strore the occupied station ID for the transect
                                    aTapingActivity(lngTapingActNum).strOccupied = Trim(VB.Mid(strInputLine, 9))
                                Case "BS:"
                                    ' Strore the backsight station ID for the transect
                                    aTapingActivity(lngTapingActNum).strBacksight = Trim(VB.Mid(strInputLine, 9))
                                Case "PN:"
                                    ' Strore the begin point ID for the offset chain
                                    aTapingActivity(lngTapingActNum).intBeginID = VB.Mid(strInputLine, 9)
                                Case "AD:"
                                    ' Strore the field observations right after the transect
                                    If IsNothing(aTapingActivity(lngTapingActNum).strADObs) Then
                                        ' Taken from column 5, so the "AD:" tag stays in the
                                        ' stored text; several AD lines are joined with line
                                        ' breaks and the writer prints them unchanged.
                                        aTapingActivity(lngTapingActNum).strADObs = Trim(VB.Mid(strInputLine, 5))
                                    Else
                                        aTapingActivity(lngTapingActNum).strADObs = aTapingActivity(lngTapingActNum).strADObs & vbNewLine & Trim(VB.Mid(strInputLine, 5))
                                    End If
                                Case "PL:"
                                    ' Strore the point list for a transect
                                    If IsNothing(aTapingActivity(lngTapingActNum).strPointList) Then
                                        ' Values only, comma-joined across lines; the writer adds
                                        ' the "PL:" tag back.
                                        aTapingActivity(lngTapingActNum).strPointList = Trim(VB.Mid(strInputLine, 9))
                                    Else
                                        aTapingActivity(lngTapingActNum).strPointList = aTapingActivity(lngTapingActNum).strPointList & "," & Trim(VB.Mid(strInputLine, 9))
                                    End If
                                Case Else
                                    ' Only this exact trimmed marker ends the series; any other R
                                    ' line inside it is ignored. Advancing the index means the
                                    ' next "R 99 AC:TA" grows the array to a fresh slot.
                                    If Trim(strInputLine) = "R 99 END OF SERIES OF TAPING OBSERVATIONS" Then
                                        bCLLine = False
                                        bNewRep = True
                                        lngTapingActNum = lngTapingActNum + 1
                                    End If
                            End Select
                        Else
                            ' Grows the array so the current index exists; bNewRep False stops S
                            ' records closing the setup range and routes O records to the
                            ' offset-chain branch.
                            If Trim(strInputLine) = "R 99 SERIES OF OBSERVATIONS CREATED BY OFFSET CHAIN" Then
                                bNewRep = False
                                bIsAOffsetChain = True
                                ReDim Preserve aParallelChains(lngParallelChainsNum)
                            ElseIf Trim(strInputLine) = "R 99 END OF SERIES OF OBSERVATIONS CREATED BY OFFSET CHAIN" Then
                                bNewRep = True
                                bIsAOffsetChain = False
                                ' The index moves on only at the end marker, so everything between
                                ' start and end lands in one parallel-chain entry.
                                lngParallelChainsNum = lngParallelChainsNum + 1
                            ElseIf Trim(strInputLine) = "R 99 AC:TA" Then
                                bCLLine = True
                                ' Grows the array before any tagged R line writes into index
                                ' lngTapingActNum.
                                ReDim Preserve aTapingActivity(lngTapingActNum)
                                bNewRep = False
                            ElseIf strSection = "Setup" And bNewRep = True Then
                                aSetups(lngSetupNum - 1).strPRHeader = aSetups(lngSetupNum - 1).strPRHeader & Space(1) & VB.Mid(strInputLine, 5)
                            End If
                        End If
                    Case "C"
                        ' Calibration records are only reported; reading continues with the next
                        ' line.
                        MsgBox("This function does not support calibration records.", vbOKOnly + vbExclamation, "Calibration Unsupported")
                    Case "S"
                        ' Every S record closes the last setup's inclusive range at the last
                        ' observation index, also after chain records or an empty setup. Inside an
                        ' offset chain or taping series bNewRep is False and the range is left open.
                        If lngSetupNum > 0 And bNewRep = True Then aSetups(lngSetupNum - 1).intObsEnd = lngObsNum - 1
                        ' Every S record, including S 01 and S 99, puts the reader back into the
                        ' setup section, which the O branch uses to reset intObsStart.
                        strSection = "Setup"
                        Select Case VB.Mid(strInputLine, 3, 2)
                            Case "00"
                                ' Inside an offset chain an S 00 does not create a setup; its
                                ' station (columns 6-13) is appended to the parallel chain's
                                ' comma-separated strPointList instead.
                                If bIsAOffsetChain = False Then
                                    ReDim Preserve aSetups(lngSetupNum)
                                    ' Station from columns 6-13, geometry from column 32 and
                                    ' feature from column 37 onward; intObsStart is provisional
                                    ' and is set again by the first measurement that follows.
                                    aSetups(lngSetupNum).strStation = Trim(VB.Mid(strInputLine, 6, 8))
                                    aSetups(lngSetupNum).strGeometry = VB.Mid(strInputLine, 32, 1)
                                    aSetups(lngSetupNum).strFeature = Trim(VB.Mid(strInputLine, 37))
                                    aSetups(lngSetupNum).intObsStart = lngObsNum
                                    If VB.Mid(strInputLine, 2, 1) = "D" Then aSetups(lngSetupNum).bDeleted = True
                                    lngSetupNum = lngSetupNum + 1
                                ElseIf aParallelChains(lngParallelChainsNum).strPointList = Nothing Then
                                    aParallelChains(lngParallelChainsNum).strPointList = Trim(VB.Mid(strInputLine, 6, 8))
                                Else
                                    aParallelChains(lngParallelChainsNum).strPointList = aParallelChains(lngParallelChainsNum).strPointList & "," & Trim(VB.Mid(strInputLine, 6, 8))
                                End If
                            Case "01"
                                If bIsAOffsetChain = False Then
                                    ' Time from columns 6-13, date from columns 15-22 and
                                    ' instrument height from column 24 onward, the last converted
                                    ' implicitly to Double.
                                    aSetups(lngSetupNum - 1).strTime = VB.Mid(strInputLine, 6, 8)
                                    aSetups(lngSetupNum - 1).strDate = VB.Mid(strInputLine, 15, 8)
                                    aSetups(lngSetupNum - 1).dblHI = VB.Mid(strInputLine, 24)
                                Else
                                    ' Inside an offset chain the same column-24 value is kept only
                                    ' for computing the chain's vertical offset from its first O
                                    ' 01 record.
                                    sngFirstHTForParChain = VB.Mid(strInputLine, 24)
                                End If
                            Case "99"
                                ' S 99 text always goes to the last real setup, even when it
                                ' appears inside an offset chain.
                                If aSetups(lngSetupNum - 1).strComments = Nothing Then
                                    aSetups(lngSetupNum - 1).strComments = Trim(VB.Mid(strInputLine, 5))
                                Else
                                    aSetups(lngSetupNum - 1).strComments = aSetups(lngSetupNum - 1).strComments & Space(1) & Trim(VB.Mid(strInputLine, 5))
                                End If
                            Case Else
                                MsgBox("An unknown record '" & VB.Left(strInputLine, 4) & "' was encountered and will be skipped.", vbOKOnly + vbExclamation, "Unknown Record")
                        End Select
                    Case "O"
                        If bNewRep = True Then
                            ' The range starts at the new setup's S 00, so a setup with no
                            ' observations stays empty, and again at the first O record after a
                            ' setup. A leading O 00 or remark does not advance lngObsNum, so this is
                            ' the index the first measurement gets.
                            If strSection = "Setup" Then aSetups(lngSetupNum - 1).intObsStart = lngObsNum
                            strSection = "Observation"
                            ' A slot is filled for every O record, but only measurements advance
                            ' lngObsNum below, so a station-info or remark record's slot is
                            ' overwritten by the next O record.
                            ReDim Preserve aObservations(lngObsNum)
                            aObservations(lngObsNum).bIsARep = False
                            ' Columns 3-4 converted with CInt; a non-numeric code raises an
                            ' exception rather than reaching the unknown-record message.
                            aObservations(lngObsNum).obsType = CInt(VB.Mid(strInputLine, 3, 2))
                            ' A measurement takes the pending O 00 attributes and remarks; the
                            ' remarks are cleared so they attach to this one measurement only.
                            If aObservations(lngObsNum).obsType <> ObservationTypes.StationInfo And aObservations(lngObsNum).obsType <> ObservationTypes.Remark Then
                                aObservations(lngObsNum).strStation = strTempStation
                                aObservations(lngObsNum).strGeometry = strTempGeometry
                                aObservations(lngObsNum).strFeature = strTempFeature
                                aObservations(lngObsNum).strComments = strTempComments
                                strTempComments = Nothing
                                ' Only codes 1 to 6 carry time (6-13), target height (15-22), set
                                ' number (33-34) and face (36); SOR, SO and R records leave them
                                ' at their defaults, including a height of 0.
                                If aObservations(lngObsNum).obsType > 0 And aObservations(lngObsNum).obsType < 7 Then
                                    aObservations(lngObsNum).strTime = VB.Mid(strInputLine, 6, 8)
                                    aObservations(lngObsNum).dblHT = VB.Mid(strInputLine, 15, 8)
                                    aObservations(lngObsNum).intSetNum = VB.Mid(strInputLine, 33, 2)
                                    aObservations(lngObsNum).strFace = VB.Mid(strInputLine, 36, 1)
                                    ' strPrevStation is the target of the previous measurement and
                                    ' is not reset by S records, so two consecutive shots to
                                    ' station 101 flag both as repetitions even across a setup
                                    ' boundary, and a third shot flags the third as well.
                                    If strPrevStation = strTempStation Then
                                        aObservations(lngObsNum).bIsARep = True
                                        aObservations(lngObsNum - 1).bIsARep = True
                                    End If
                                    ' Blank columns 24-29 trim to "", which equals Nothing, so the
                                    ' eccentric distance and direction are read only when present.
                                    If Trim((VB.Mid(strInputLine, 24, 6))) <> Nothing Then
                                        aObservations(lngObsNum).dblEccentricDist = VB.Mid(strInputLine, 24, 6)
                                        aObservations(lngObsNum).strEccentricDir = VB.Mid(strInputLine, 31, 1)
                                    End If
                                End If
                                If VB.Mid(strInputLine, 2, 1) = "D" Then aObservations(lngObsNum).bDeleted = True
                            End If
                            Select Case (aObservations(lngObsNum).obsType)
                                Case ObservationTypes.StationInfo
                                    ' An O 00 only records the target's station, geometry and
                                    ' feature for the measurements that follow it.
                                    strTempStation = Trim(VB.Mid(strInputLine, 6, 8))
                                    strTempGeometry = VB.Mid(strInputLine, 32, 1)
                                    strTempFeature = Trim(VB.Mid(strInputLine, 37))
                                Case ObservationTypes.HVD
                                    ' Horizontal angle in columns 38-40, 42-43 and 45-48, zenith
                                    ' in 50-52, 54-55 and 57-60, distance in 62-70 and distance
                                    ' type letter in column 72; the other measured types read
                                    ' subsets of these same columns.
                                    aObservations(lngObsNum).horAngle.intDeg = VB.Mid(strInputLine, 38, 3)
                                    aObservations(lngObsNum).horAngle.intMin = VB.Mid(strInputLine, 42, 2)
                                    aObservations(lngObsNum).horAngle.dblSec = VB.Mid(strInputLine, 45, 4)
                                    aObservations(lngObsNum).zenAngle.intDeg = VB.Mid(strInputLine, 50, 3)
                                    aObservations(lngObsNum).zenAngle.intMin = VB.Mid(strInputLine, 54, 2)
                                    aObservations(lngObsNum).zenAngle.dblSec = VB.Mid(strInputLine, 57, 4)
                                    aObservations(lngObsNum).dblDistance = VB.Mid(strInputLine, 62, 9)
                                    aObservations(lngObsNum).strDistType = VB.Mid(strInputLine, 72, 1)
                                Case ObservationTypes.HD
                                    aObservations(lngObsNum).horAngle.intDeg = VB.Mid(strInputLine, 38, 3)
                                    aObservations(lngObsNum).horAngle.intMin = VB.Mid(strInputLine, 42, 2)
                                    aObservations(lngObsNum).horAngle.dblSec = VB.Mid(strInputLine, 45, 4)
                                    aObservations(lngObsNum).dblDistance = VB.Mid(strInputLine, 62, 9)
                                    aObservations(lngObsNum).strDistType = VB.Mid(strInputLine, 72, 1)
                                Case ObservationTypes.HV
                                    aObservations(lngObsNum).horAngle.intDeg = VB.Mid(strInputLine, 38, 3)
                                    aObservations(lngObsNum).horAngle.intMin = VB.Mid(strInputLine, 42, 2)
                                    aObservations(lngObsNum).horAngle.dblSec = VB.Mid(strInputLine, 45, 4)
                                    aObservations(lngObsNum).zenAngle.intDeg = VB.Mid(strInputLine, 50, 3)
                                    aObservations(lngObsNum).zenAngle.intMin = VB.Mid(strInputLine, 54, 2)
                                    aObservations(lngObsNum).zenAngle.dblSec = VB.Mid(strInputLine, 57, 4)
                                Case ObservationTypes.H
                                    aObservations(lngObsNum).horAngle.intDeg = VB.Mid(strInputLine, 38, 3)
                                    aObservations(lngObsNum).horAngle.intMin = VB.Mid(strInputLine, 42, 2)
                                    aObservations(lngObsNum).horAngle.dblSec = VB.Mid(strInputLine, 45, 4)
                                Case ObservationTypes.VD
                                    aObservations(lngObsNum).zenAngle.intDeg = VB.Mid(strInputLine, 50, 3)
                                    aObservations(lngObsNum).zenAngle.intMin = VB.Mid(strInputLine, 54, 2)
                                    aObservations(lngObsNum).zenAngle.dblSec = VB.Mid(strInputLine, 57, 4)
                                    aObservations(lngObsNum).dblDistance = VB.Mid(strInputLine, 62, 9)
                                    aObservations(lngObsNum).strDistType = VB.Mid(strInputLine, 72, 1)
                                Case ObservationTypes.D
                                    aObservations(lngObsNum).dblDistance = VB.Mid(strInputLine, 62, 9)
                                    aObservations(lngObsNum).strDistType = VB.Mid(strInputLine, 72, 1)
                                Case ObservationTypes.SOR
                                    ' SOR and SO replace the station copied from the last O 00
                                    ' with columns 9-18, kept untrimmed.
                                    aObservations(lngObsNum).strStation = VB.Mid(strInputLine, 9, 10)
                                    aObservations(lngObsNum).dblOffset = VB.Mid(strInputLine, 24, 7)
                                    aObservations(lngObsNum).dblMidWire = VB.Mid(strInputLine, 62, 10)
                                Case ObservationTypes.SO
                                    aObservations(lngObsNum).strStation = VB.Mid(strInputLine, 9, 10)
                                    aObservations(lngObsNum).dblOffset = VB.Mid(strInputLine, 24, 7)
                                Case ObservationTypes.R
                                    ' Upper, middle and lower wire readings in columns 60-66,
                                    ' 67-73 and 74-80.
                                    aObservations(lngObsNum).dblUpWire = VB.Mid(strInputLine, 60, 7)
                                    aObservations(lngObsNum).dblMidWire = VB.Mid(strInputLine, 67, 7)
                                    aObservations(lngObsNum).dblLowWire = VB.Mid(strInputLine, 74, 7)
                                Case ObservationTypes.Remark
                                    ' Remarks accumulate space-joined until the next measurement
                                    ' takes them.
                                    If IsNothing(strTempComments) Then
                                        strTempComments = Trim(VB.Mid(strInputLine, 6))
                                    Else
                                        strTempComments = strTempComments & Space(1) & Trim(VB.Mid(strInputLine, 6))
                                    End If
                                Case Else
                                    ' An unknown code is neither 0 nor 99, so the record still
                                    ' keeps its slot and is later written with only the common
                                    ' tags.
                                    MsgBox("An unknown record '" & VB.Left(strInputLine, 4) & "' was encountered and will be skipped.", vbOKOnly + vbExclamation, "Unknown Record")
                            End Select
                            If aObservations(lngObsNum).obsType <> ObservationTypes.StationInfo And aObservations(lngObsNum).obsType <> ObservationTypes.Remark Then
                                strPrevStation = strTempStation
                                lngObsNum = lngObsNum + 1
                            End If
                        ElseIf bIsAOffsetChain = True Then
                            strSection = "Observation"
                            ' Under Option Strict Off the string is compared numerically, so "00"
                            ' equals 0 and "01" equals 1; each new point arrives as O 00, O 00, O
                            ' 01, and only the second O 00 is recorded.
                            If VB.Mid(strInputLine, 3, 2) = 0 Then
                                If bBeginParChain = False Then
                                    bBeginParChain = True
                                Else
                                    If aParallelChains(lngParallelChainsNum).intBeginID = 0 Then
                                        ' Set once per chain from its first new point, as that
                                        ' numeric ID minus one, so point 1050 gives 1049; the
                                        ' feature comes from the same record.
                                        aParallelChains(lngParallelChainsNum).intBeginID = VB.Mid(strInputLine, 6, 8) - 1
                                        aParallelChains(lngParallelChainsNum).strFeature = Trim(VB.Mid(strInputLine, 37))
                                    End If
                                    If aParallelChains(lngParallelChainsNum).strNewPointList = Nothing Then
                                        aParallelChains(lngParallelChainsNum).strNewPointList = Trim(VB.Mid(strInputLine, 6, 8))
                                    Else
                                        aParallelChains(lngParallelChainsNum).strNewPointList = aParallelChains(lngParallelChainsNum).strNewPointList & "," & Trim(VB.Mid(strInputLine, 6, 8))
                                    End If
                                End If
                            ElseIf VB.Mid(strInputLine, 3, 2) = 1 And bBeginParChain = True Then
                                ' Offsets are taken from the first O 01 of the series; a later one
                                ' is used only while the stored horizontal offset is still 0.
                                If aParallelChains(lngParallelChainsNum).sngHorOff = 0 Then
                                    Dim intSide As Integer
                                    ' A horizontal angle of exactly 90 degrees puts the chain on
                                    ' the positive side and any other angle on the negative side,
                                    ' so 270 degrees with a distance of 3.5 gives -3.5.
                                    If CInt(VB.Mid(strInputLine, 38, 3)) = 90 Then
                                        intSide = 1
                                    Else
                                        intSide = -1
                                    End If
                                    aParallelChains(lngParallelChainsNum).sngHorOff = intSide * VB.Mid(strInputLine, 62, 9)
                                    ' Vertical offset is the column-24 value from the chain's S 01
                                    ' minus this target height, so 1.5 and 1.2 give 0.3, stored as
                                    ' Single.
                                    aParallelChains(lngParallelChainsNum).sngVertOff = sngFirstHTForParChain - VB.Mid(strInputLine, 15, 8)
                                End If
                                bBeginParChain = False
                            End If
                        ElseIf bCLLine = True Then
                            strSection = "Observation"
                            ' Taping uses the same O 00 pairing as offset chains; the feature
                            ' comes from the first recorded point only, and O 01 just disarms the
                            ' toggle without storing anything.
                            If VB.Mid(strInputLine, 3, 2) = 0 Then
                                If bBeginTapAct = False Then
                                    bBeginTapAct = True
                                Else
                                    If IsNothing(aTapingActivity(lngTapingActNum).strFeature) Then
                                        aTapingActivity(lngTapingActNum).strFeature = Trim(VB.Mid(strInputLine, 37))
                                    End If
                                    If aTapingActivity(lngTapingActNum).strNewPointList = Nothing Then
                                        aTapingActivity(lngTapingActNum).strNewPointList = Trim(VB.Mid(strInputLine, 6, 8))
                                    Else
                                        aTapingActivity(lngTapingActNum).strNewPointList = aTapingActivity(lngTapingActNum).strNewPointList & "," & Trim(VB.Mid(strInputLine, 6, 8))
                                    End If
                                End If
                            ElseIf VB.Mid(strInputLine, 3, 2) = 1 And bBeginTapAct = True Then
                                bBeginTapAct = False
                            End If
                        End If
                    Case "F"
                        strSection = "Chain"
                        Select Case VB.Mid(strInputLine, 3, 2)
                            Case "00"
                                ' Set when the previous chain's comments contained "OFFSET"; if
                                ' its point list exactly matches a parallel chain's new points it
                                ' is replaced: with three chains, the count drops to 1, ReDim
                                ' keeps indices 0-1, and the new chain is written into a fresh
                                ' index 2. Without a match the flag stays set.
                                If bNotAParallelChain = True Then
                                    Dim i As Integer
                                    For i = 0 To UBound(aParallelChains)
                                        If aChains(lngChainNum - 1).strPointList = aParallelChains(i).strNewPointList Then
                                            lngChainNum = lngChainNum - 2
                                            ReDim Preserve aChains(lngChainNum)
                                            lngChainNum = lngChainNum + 1
                                            bNotAParallelChain = False
                                            Exit For
                                        End If
                                    Next i
                                End If
                                ReDim Preserve aChains(lngChainNum)
                                ' Name from columns 6-13, untrimmed, and feature from column 37
                                ' onward.
                                aChains(lngChainNum).strName = VB.Mid(strInputLine, 6, 8)
                                aChains(lngChainNum).strFeature = Trim(VB.Mid(strInputLine, 37))
                                lngChainNum = lngChainNum + 1
                            Case "01"
                                ' F 01 text is concatenated with no separator, so the comparison
                                ' with a parallel chain's comma-joined points only matches when
                                ' the recorded text is identical.
                                aChains(lngChainNum - 1).strPointList = aChains(lngChainNum - 1).strPointList & Trim(VB.Mid(strInputLine, 6))
                            Case "02"
                                ' Not currently handling this
                            Case "99"
                                ' Columns 6-18 mark a figure-code line whose code starts at column
                                ' 20; any other F 99 text is appended to the comments with a
                                ' trailing space.
                                If VB.Mid(strInputLine, 6, 13) = "FIGURE NUMBER" Then
                                    aChains(lngChainNum - 1).strFigureCode = Trim(VB.Mid(strInputLine, 20))
                                Else
                                    aChains(lngChainNum - 1).strComments = aChains(lngChainNum - 1).strComments & Trim(VB.Mid(strInputLine, 6)) & Space(1)
                                    ' InStr returns a position, and any nonzero position counts as
                                    ' True here.
                                    If InStr(aChains(lngChainNum - 1).strComments, "OFFSET") Then
                                        bNotAParallelChain = True
                                    End If
                                End If
                            Case Else
                                MsgBox("An unknown record '" & VB.Left(strInputLine, 4) & "' was encountered and will be skipped.", vbOKOnly + vbExclamation, "Unknown Record")
                        End Select
                    Case Else
                        MsgBox("An unknown record '" & VB.Left(strInputLine, 4) & "' was encountered and will be skipped.", vbOKOnly + vbExclamation, "Unknown Record")
                End Select
                ' Records the section, not the line, for the header test on the next R record.
                strPrevInputLine = strSection
            Loop

            ' Closes the last setup's range at the final observation; with no setup read at all,
            ' index -1 is out of range.
            aSetups(lngSetupNum - 1).intObsEnd = lngObsNum - 1
            ' Same duplicate test for a chain that ends the file, but here the matched chain is
            ' simply cut: with three chains the count drops to 1 and ReDim keeps only indices 0
            ' and 1.
            If bNotAParallelChain = True Then
                Dim i As Integer
                For i = 0 To UBound(aParallelChains)
                    If aChains(lngChainNum - 1).strPointList = aParallelChains(i).strNewPointList Then
                        lngChainNum = lngChainNum - 2
                        bNotAParallelChain = False
                        Exit For
                    End If
                Next i
            End If
            ' Without a match this adds one empty element past the last chain, which the writer
            ' skips for lacking a figure code; with no chains at all it leaves a single empty
            ' element.
            ReDim Preserve aChains(lngChainNum)
            FileClose(intOBSFile)
            ' True once the file is read to the end, whether or not any record was recognised.
            OBS2EDI_READ_OBS = True
        End If
    End Function

    ''' <summary>
    ''' Opens the output file in Output mode, replacing any existing file, and writes the project
    ''' header block, then each setup followed by its observations, then chains, parallel chains and
    ''' taping series. Free text is doubled in its spaces, passed through SDMS_PARSE_ExpandedDesc
    ''' and collapsed back before printing, and the stored strings are replaced by the result.
    ''' Returns True after closing the file.
    ''' </summary>
    Private Function OBS2EDI_WRITE_EDI(ByVal strEDIFile As String) As Boolean
        Dim intEDIFile As Integer
        intEDIFile = FreeFile()

        Dim i As Integer = 0
        Dim x As Integer = 0
        Dim y As Integer = 0
        ' Let's open up the EDI file, write the records, and close the
        ' file.
        FileOpen(intEDIFile, strEDIFile, OpenMode.Output)

        ' Every output starts with this fixed block, whose last line holds the running
        ' application's product name and version.
        PrintLine(intEDIFile, "AC:PR")
        PrintLine(intEDIFile, "CM:" & "THIS FILE WAS GENERATED FROM AN EFBP OBSERVATION FILE")
        PrintLine(intEDIFile, "VR:" & Application.ProductName & Space(1) & Application.ProductVersion)

        ' Now we can replace single spaces with two spaces.
        If strProjHeader <> vbNullString Then
            strProjHeader = strProjHeader.Replace(Space(1), Space(2))

            ' Now, we can call the SDMS_PARSE_ExpandedDesc to expand all of the
            ' codes that can be expanded. 
            strProjHeader = SDMS_PARSE_ExpandedDesc(strProjHeader)

            ' And now we can replace the two spaces with a single space again
            strProjHeader = strProjHeader.Replace(Space(2), Space(1))
            PrintLine(intEDIFile, strProjHeader)
        End If

        For i = 0 To UBound(aSetups)
            ' A setup's PR header gets its own AC:PR line just before its AC:OS block, with the
            ' same space handling as the project header.
            If aSetups(i).strPRHeader <> vbNullString Then
                aSetups(i).strPRHeader = aSetups(i).strPRHeader.Replace(Space(1), Space(2))
                aSetups(i).strPRHeader = SDMS_PARSE_ExpandedDesc(aSetups(i).strPRHeader)
                aSetups(i).strPRHeader = aSetups(i).strPRHeader.Replace(Space(2), Space(1))
                PrintLine(intEDIFile, "AC:PR")
                PrintLine(intEDIFile, aSetups(i).strPRHeader)
            End If
            PrintLine(intEDIFile, "AC:OS")
            PrintLine(intEDIFile, "PN:" & aSetups(i).strStation)
            ' IsNothing on a Double is always False, so IH is printed for every setup, as 0 when
            ' no S 01 was read; the SH line below behaves the same way.
            If Not IsNothing(aSetups(i).dblHI) Then PrintLine(intEDIFile, "IH:" & CStr(aSetups(i).dblHI))
            ' Geometry is always assigned with Mid when a setup is created, so GM is printed for
            ' every setup, with an empty value when the line is shorter than 32 columns.
            If Not IsNothing(aSetups(i).strGeometry) Then PrintLine(intEDIFile, "GM:" & aSetups(i).strGeometry)
            If aSetups(i).strFeature <> "" Then PrintLine(intEDIFile, "FE:" & aSetups(i).strFeature)
            ' Setup comments are printed without a tag after the space handling.
            If aSetups(i).strComments <> vbNullString Then
                aSetups(i).strComments = aSetups(i).strComments.Replace(Space(1), Space(2))
                aSetups(i).strComments = SDMS_PARSE_ExpandedDesc(aSetups(i).strComments)
                aSetups(i).strComments = aSetups(i).strComments.Replace(Space(2), Space(1))
                PrintLine(intEDIFile, aSetups(i).strComments)
            End If
            ' Time is skipped when missing or "00:00:00"; And evaluates both sides, which is
            ' harmless because comparing Nothing with a string gives no error.
            If Not IsNothing(aSetups(i).strTime) And aSetups(i).strTime <> "00:00:00" Then PrintLine(intEDIFile, "TM:" & aSetups(i).strTime)
            If Not IsNothing(aSetups(i).strDate) Then PrintLine(intEDIFile, "DT:" & aSetups(i).strDate)
            ' The first observation in the range is written as the backsight and the rest as
            ' sideshots.
            For y = aSetups(i).intObsStart To aSetups(i).intObsEnd
                If y = aSetups(i).intObsStart Then
                    PrintLine(intEDIFile, "AC:BS")
                Else
                    PrintLine(intEDIFile, "AC:SS")
                End If
                PrintLine(intEDIFile, "PN:" & aObservations(y).strStation)
                Select Case (aObservations(y).obsType)
                    Case ObservationTypes.HVD
                        ' Degrees as is, then two-digit minutes and seconds rounded to two digits,
                        ' so 45 degrees 7 minutes 30 seconds becomes "HZ:45.0730".
                        PrintLine(intEDIFile, "HZ:" & CStr(aObservations(y).horAngle.intDeg) & "." & Format(aObservations(y).horAngle.intMin, "00") & Format(aObservations(y).horAngle.dblSec, "00"))
                        PrintLine(intEDIFile, "VT:" & CStr(aObservations(y).zenAngle.intDeg) & "." & Format(aObservations(y).zenAngle.intMin, "00") & Format(aObservations(y).zenAngle.dblSec, "00"))
                        ' The distance type letter picks the tag; a letter other than S, H or V
                        ' writes no distance line.
                        Select Case (aObservations(y).strDistType)
                            Case "S"
                                PrintLine(intEDIFile, "DS:" & CStr(aObservations(y).dblDistance))
                            Case "H"
                                PrintLine(intEDIFile, "DH:" & CStr(aObservations(y).dblDistance))
                            Case "V"
                                PrintLine(intEDIFile, "DV:" & CStr(aObservations(y).dblDistance))
                        End Select
                    Case ObservationTypes.HD
                        PrintLine(intEDIFile, "HZ:" & CStr(aObservations(y).horAngle.intDeg) & "." & Format(aObservations(y).horAngle.intMin, "00") & Format(aObservations(y).horAngle.dblSec, "00"))
                        Select Case (aObservations(y).strDistType)
                            Case "S"
                                PrintLine(intEDIFile, "DS:" & CStr(aObservations(y).dblDistance))
                            Case "H"
                                PrintLine(intEDIFile, "DH:" & CStr(aObservations(y).dblDistance))
                            Case "V"
                                PrintLine(intEDIFile, "DV:" & CStr(aObservations(y).dblDistance))
                        End Select
                    Case ObservationTypes.HV
                        PrintLine(intEDIFile, "HZ:" & CStr(aObservations(y).horAngle.intDeg) & "." & Format(aObservations(y).horAngle.intMin, "00") & Format(aObservations(y).horAngle.dblSec, "00"))
                        PrintLine(intEDIFile, "VT:" & CStr(aObservations(y).zenAngle.intDeg) & "." & Format(aObservations(y).zenAngle.intMin, "00") & Format(aObservations(y).zenAngle.dblSec, "00"))
                    Case ObservationTypes.H
                        PrintLine(intEDIFile, "HZ:" & CStr(aObservations(y).horAngle.intDeg) & "." & Format(aObservations(y).horAngle.intMin, "00") & Format(aObservations(y).horAngle.dblSec, "00"))
                    Case ObservationTypes.VD
                        PrintLine(intEDIFile, "VT:" & CStr(aObservations(y).zenAngle.intDeg) & "." & Format(aObservations(y).zenAngle.intMin, "00") & Format(aObservations(y).zenAngle.dblSec, "00"))
                        Select Case (aObservations(y).strDistType)
                            Case "S"
                                PrintLine(intEDIFile, "DS:" & CStr(aObservations(y).dblDistance))
                            Case "H"
                                PrintLine(intEDIFile, "DH:" & CStr(aObservations(y).dblDistance))
                            Case "V"
                                PrintLine(intEDIFile, "DV:" & CStr(aObservations(y).dblDistance))
                        End Select
                    Case ObservationTypes.D
                        Select Case (aObservations(y).strDistType)
                            Case "S"
                                PrintLine(intEDIFile, "DS:" & CStr(aObservations(y).dblDistance))
                            Case "H"
                                PrintLine(intEDIFile, "DH:" & CStr(aObservations(y).dblDistance))
                            Case "V"
                                PrintLine(intEDIFile, "DV:" & CStr(aObservations(y).dblDistance))
                        End Select
                    Case ObservationTypes.SOR
                        ' The embedded line break makes one PrintLine produce two lines, AC:ST
                        ' then ST:.
                        PrintLine(intEDIFile, "AC:ST" & vbNewLine & "ST:" & aObservations(y).strStation)
                        PrintLine(intEDIFile, "AC:SS" & vbNewLine & "OF:" & CStr(aObservations(y).dblOffset))
                        PrintLine(intEDIFile, "RR:" & CStr(aObservations(y).dblMidWire))
                    Case ObservationTypes.SO
                        PrintLine(intEDIFile, "AC:ST" & vbNewLine & "ST:" & aObservations(y).strStation)
                        PrintLine(intEDIFile, "AC:SS" & vbNewLine & "OF:" & CStr(aObservations(y).dblOffset))
                    Case ObservationTypes.R
                        ' With no upper or lower wire only the middle reading is written as RR;
                        ' otherwise each nonzero wire is written, so 1.234, 1.200 and 1.166 give
                        ' R1, R2 and R3.
                        If aObservations(y).dblUpWire = 0 And aObservations(y).dblLowWire = 0 Then
                            PrintLine(intEDIFile, "RR:" & CStr(aObservations(y).dblMidWire))
                        Else
                            If aObservations(y).dblUpWire <> 0 Then PrintLine(intEDIFile, "R1:" & CStr(aObservations(y).dblUpWire))
                            If aObservations(y).dblMidWire <> 0 Then PrintLine(intEDIFile, "R2:" & CStr(aObservations(y).dblMidWire))
                            If aObservations(y).dblLowWire <> 0 Then PrintLine(intEDIFile, "R3:" & CStr(aObservations(y).dblLowWire))
                        End If
                End Select
                ' L and F are negated, so an eccentric distance of 0.5 with direction L gives
                ' "RO:-0.5"; with no direction nothing is written.
                Select Case (aObservations(y).strEccentricDir)
                    Case "L"
                        PrintLine(intEDIFile, "RO:" & CStr(-aObservations(y).dblEccentricDist))
                    Case "R"
                        PrintLine(intEDIFile, "RO:" & CStr(aObservations(y).dblEccentricDist))
                    Case "F"
                        PrintLine(intEDIFile, "LO:" & CStr(-aObservations(y).dblEccentricDist))
                    Case "B"
                        PrintLine(intEDIFile, "LO:" & CStr(aObservations(y).dblEccentricDist))
                End Select
                If Not IsNothing(aObservations(y).dblHT) Then PrintLine(intEDIFile, "SH:" & CStr(aObservations(y).dblHT))
                ' Set and face appear only for repetitions; face D maps to 1, R to 2, and any
                ' other value writes no FC.
                If aObservations(y).bIsARep = True Then
                    PrintLine(intEDIFile, "SE:" & CStr(aObservations(y).intSetNum))
                    If aObservations(y).strFace = "D" Then
                        PrintLine(intEDIFile, "FC:1")
                    ElseIf aObservations(y).strFace = "R" Then
                        PrintLine(intEDIFile, "FC:2")
                    End If
                End If
                ' A measurement's geometry comes from the last O 00, so it is Nothing and skipped
                ' only when no O 00 preceded it.
                If Not IsNothing(aObservations(y).strGeometry) Then PrintLine(intEDIFile, "GM:" & aObservations(y).strGeometry)
                If aObservations(y).strFeature <> "" Then PrintLine(intEDIFile, "FE:" & aObservations(y).strFeature)
                If aObservations(y).strComments <> vbNullString Then
                    aObservations(y).strComments = aObservations(y).strComments.Replace(Space(1), Space(2))
                    aObservations(y).strComments = SDMS_PARSE_ExpandedDesc(aObservations(y).strComments)
                    aObservations(y).strComments = aObservations(y).strComments.Replace(Space(2), Space(1))
                    PrintLine(intEDIFile, aObservations(y).strComments)
                End If
                If Not IsNothing(aObservations(y).strTime) And aObservations(y).strTime <> "00:00:00" Then PrintLine(intEDIFile, "TM:" & aObservations(y).strTime)
                ' The deleted mark follows all other lines of its observation, and a setup's DL:ST
                ' follows all of its observations.
                If aObservations(y).bDeleted = True Then PrintLine(intEDIFile, "DL:SH")
            Next y
            If aSetups(i).bDeleted Then PrintLine(intEDIFile, "DL:ST")
        Next i

        ' The reader always dimensions aChains, so after a read this test is always passed and the
        ' per-chain test below does the filtering.
        If IsNothing(aChains) = False Then
            For i = 0 To UBound(aChains)
                ' Only chains with a figure code are written, which also skips the empty slot the
                ' reader adds at the end.
                If IsNothing(aChains(i).strFigureCode) = False Then
                    PrintLine(intEDIFile, "AC:CH")
                    If aChains(i).strFeature <> "" Then PrintLine(intEDIFile, "FE:" & aChains(i).strFeature)
                    If aChains(i).strComments <> vbNullString Then
                        aChains(i).strComments = aChains(i).strComments.Replace(Space(1), Space(2))
                        aChains(i).strComments = SDMS_PARSE_ExpandedDesc(aChains(i).strComments)
                        aChains(i).strComments = aChains(i).strComments.Replace(Space(2), Space(1))
                        PrintLine(intEDIFile, aChains(i).strComments)
                    End If
                    PrintLine(intEDIFile, "FG:" & aChains(i).strFigureCode)
                    ' The point list is replaced in place by what SDMS_SplitPointList returns and
                    ' printed exactly as returned.
                    aChains(i).strPointList = SDMS_SplitPointList(aChains(i).strPointList)
                    PrintLine(intEDIFile, aChains(i).strPointList)
                End If
            Next i
        End If

        If IsNothing(aParallelChains) = False Then
            For i = 0 To UBound(aParallelChains)
                ' Entries that collected no S 00 stations, such as the initial empty element, are
                ' skipped.
                If IsNothing(aParallelChains(i).strPointList) = False Then
                    PrintLine(intEDIFile, "AC:CH")
                    PrintLine(intEDIFile, "FE:" & aParallelChains(i).strFeature)
                    ' Begin ID is the first new point's ID minus one, followed by the original
                    ' point list and the horizontal and vertical offsets.
                    PrintLine(intEDIFile, "PN:" & CStr(aParallelChains(i).intBeginID))
                    aParallelChains(i).strPointList = SDMS_SplitPointList(aParallelChains(i).strPointList)
                    PrintLine(intEDIFile, aParallelChains(i).strPointList)
                    PrintLine(intEDIFile, "OF:" & CStr(aParallelChains(i).sngHorOff))
                    PrintLine(intEDIFile, "DV:" & CStr(aParallelChains(i).sngVertOff))
                End If
            Next i
        End If

        If IsNothing(aTapingActivity) = False Then
            For i = 0 To UBound(aTapingActivity)
                ' A series is written only if it recorded AD lines, which already carry their tag
                ' and are printed unchanged.
                If IsNothing(aTapingActivity(i).strADObs) = False Then
                    PrintLine(intEDIFile, "AC:TA")
                    PrintLine(intEDIFile, "OS:" & aTapingActivity(i).strOccupied)
                    PrintLine(intEDIFile, "BS:" & aTapingActivity(i).strBacksight)
                    PrintLine(intEDIFile, "PN:" & CStr(aTapingActivity(i).intBeginID))
                    If IsNothing(aTapingActivity(i).strFeature) = False Then PrintLine(intEDIFile, "FE:" & aTapingActivity(i).strFeature)
                    PrintLine(intEDIFile, aTapingActivity(i).strADObs)
                    If IsNothing(aTapingActivity(i).strPointList) = False Then PrintLine(intEDIFile, "PL:" & aTapingActivity(i).strPointList)
                    If IsNothing(aTapingActivity(i).strComments) = False Then PrintLine(intEDIFile, aTapingActivity(i).strComments)
                End If
            Next i
        End If

        FileClose(intEDIFile)

        ' True once the file is closed; no write step reports failure through the return value.
        OBS2EDI_WRITE_EDI = True
    End Function

    ''' <summary>
    ''' Public entry point that runs read, write and clear in that order; when reading fails it
    ''' returns False, creates no output file and still clears the module state.
    ''' </summary>
    Public Function OBS2EDI_Convert(ByVal strOBSFile As String, ByVal strEDIFile As String) As Boolean
        Dim bGoodCheck As Boolean = False
        bGoodCheck = OBS2EDI_READ_OBS(strOBSFile)
        If bGoodCheck = False Then
            OBS2EDI_Convert = bGoodCheck
            OBS2EDI_ClearMem()
            Exit Function
        End If

        bGoodCheck = OBS2EDI_WRITE_EDI(strEDIFile)
        OBS2EDI_Convert = bGoodCheck

        OBS2EDI_ClearMem()
    End Function

    ''' <summary>
    ''' Resets every array to a single empty element rather than Nothing; the next read's ReDim
    ''' Preserve starts at index 0 and overwrites it, and the writer's per-entry checks skip an
    ''' unused empty element.
    ''' </summary>
    Private Sub OBS2EDI_ClearMem()
        strProjHeader = Nothing
        ReDim aSetups(0)
        ReDim aObservations(0)
        ReDim aChains(0)
        ReDim aParallelChains(0)
        ReDim aTapingActivity(0)
    End Sub

End Module
