Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The module-level arrays and values hold the data of one export at a time. EXPORT_WRITE_File
''' fills them through the readers and clears them when it ends, so two exports must not overlap.
''' </summary>
Public Module modExportFilters
    Private aExportFilters() As EXPORT_Filter
    Private aExportPoints() As EXPORT_Point
    Private aExportChains() As EXPORT_Chain
    Private aExportAzimuths() As EXPORT_Azimuth
    Private strNGSZone As String
    Private strHorDatum As String
    Private strVertDatum As String
    Private strLinearUnits As String
    Private strProjHeader As String
    ''' <summary>
    ''' Divisors for the XYZ error estimates, read from the .1d and .2d files. They are 0 when the
    ''' value is not found and -1 after a reset.
    ''' </summary>
    Private sng1DFMult As Single
    Private sng2DFMult As Single
    ''' <summary>
    ''' Type is "Point", "Tag" or "Chain". Tag is a two-letter code without its colon, operator is
    ''' =, &lt;&gt;, &lt;, &gt;, &lt;=, &gt;= or ALL, and the response may be empty only with ALL.
    ''' </summary>
    Public Structure EXPORT_Filter
        Public strType As String
        Public strTag As String
        Public strOperator As String
        Public strResponse As String
    End Structure
    ''' <summary>
    ''' One station, ordered by point ID for Array.Sort.
    ''' </summary>
    Private Structure EXPORT_Point
        Implements IComparable
        Public strPointID As String
        Public strRefName As String
        Public strGeometry As String
        Public strClassAttribute As String
        Public strFeature As String
        Public strZoneNum As String
        Public strShortDesc As String
        Public strPointDesc As String
        Public dblNorthing As Double
        Public dblEasting As Double
        Public dblElevation As Double
        Public strOptionalTags As String
        Public sngNorthErrEst As Single
        Public sngEastErrEst As Single
        Public sngElevErrEst As Single
        ''' <summary>
        ''' Cleared by filters; writers skip records where it is False.
        ''' </summary>
        Public bWrite2File As Boolean
        Public bIsHorControl As Boolean
        Public bIsVertControl As Boolean
        ''' <summary>
        ''' This function compares a point based on PointID
        ''' </summary>
        ''' <param name="obj">Point to compare to</param>
        ''' <returns>0 - equal, -1 less than parameter, 1 greater</returns>
        ''' <remarks></remarks>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
            If Not TypeOf (obj) Is EXPORT_Point Then
                Throw New Exception("Received object is not an EXPORT_Point.")
            End If

            ' Example: "9" and "10" compare numerically, so 9 sorts first, while "10" sorts
            ' before "9A" because numeric IDs come first. IDs read from the files are at most eight
            ' characters, which fits an Integer.
            Dim othercomparevalue As EXPORT_Point = CType(obj, EXPORT_Point)

            ' See if both are a number
            Dim bNumeric As Boolean = System.Text.RegularExpressions.Regex.Match(strPointID, "^[0-9]{1,}$").Success
            Dim bOtherNumeric As Boolean = System.Text.RegularExpressions.Regex.Match(othercomparevalue.strPointID, "^[0-9]{1,}$").Success
            If bNumeric And bOtherNumeric Then
                ' Compare both as numbers
                If CInt(strPointID) < CInt(othercomparevalue.strPointID) Then
                    Return -1
                ElseIf CInt(strPointID) > CInt(othercomparevalue.strPointID) Then
                    Return 1
                Else
                    Return 0
                End If
            End If

            ' A numeric ID sorts before any other ID
            If bNumeric Then Return -1
            If bOtherNumeric Then Return 1

            ' Compare both as strings
            If strPointID < othercomparevalue.strPointID Then
                Return -1
            ElseIf strPointID > othercomparevalue.strPointID Then
                Return 1
            Else
                Return 0
            End If

        End Function
    End Structure
    ''' <summary>
    ''' Read from the CCC file; the CTL output records only that azimuths exist.
    ''' </summary>
    Private Structure EXPORT_Azimuth
        Public strFromPointID As String
        Public strToPointID As String
        Public strAzimuth As String
        Public sngAzErrEst As Single
        Public strAzType As String
        Public strOptionalTags As String
        Public bWrite2File As Boolean
    End Structure
    ''' <summary>
    ''' One feature chain read from the OBS file.
    ''' </summary>
    Private Structure EXPORT_Chain
        Public strName As String
        Public strClassAttribute As String
        Public strZoneNum As String
        Public strFeature As String
        Public strChainDesc As String
        Public strFigCode As String
        Public strPointList As String
        Public strChainNum As String
        Public strOptionalTags As String
        Public bWrite2File As Boolean
    End Structure
    ''' <summary>
    ''' Selects which files are read and which writer runs.
    ''' </summary>
    Public Enum ExportType
        PACFile
        CTLFile
        DelimitedFile
    End Enum
    ''' <summary>
    ''' Applies the filters, in the order they were added, to the points and chains already read.
    ''' Point filters touch only points, Chain filters only chains, and Tag filters both. Only
    ''' records still marked bWrite2File are examined, so an excluded record stays excluded. An
    ''' invalid filter stops the pass and returns False, leaving the changes of earlier filters in
    ''' place.
    ''' </summary>
    Private Function EXPORT_FILTERS_Apply() As Boolean
        Dim lngFilter As Integer = -1
        Dim lngPoint As Integer = -1
        Dim lngTag As Integer = -1
        Dim aTagList() As String

        If aExportFilters Is Nothing Then
            Return True
        End If

        ' Apply each Filter in the array
        For lngFilter = 0 To aExportFilters.GetUpperBound(0)
            ' Validate the Filter
            If Not EXPORT_FILTER_Validate(aExportFilters(lngFilter).strType, aExportFilters(lngFilter).strTag, _
                    aExportFilters(lngFilter).strOperator, aExportFilters(lngFilter).strResponse) Then
                Return False
            End If

            ' Loop thru the stored points
            If aExportFilters(lngFilter).strType <> "Chain" Then
                If Not aExportPoints Is Nothing Then
                    For lngPoint = 0 To aExportPoints.GetUpperBound(0)
                        ' Do NOT process the X/Y/Z values for control.
                        ' Only add the Control tag to the point
                        If aExportPoints(lngPoint).bWrite2File Then
                            ' For a Point filter a match drops the point. For a Tag filter, a
                            ' match on SX, SY, SZ, GM or FE clears only that value, to zero or
                            ' Nothing, and the writers then omit it. PN and the coordinate tags
                            ' drop the point for either filter type.
                            Select Case aExportFilters(lngFilter).strTag
                                Case "PN"
                                    If EXPORT_FILTER_Compare(aExportPoints(lngPoint).strPointID, aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then aExportPoints(lngPoint).bWrite2File = False
                                Case "XX", "XC"
                                    ' Do NOT process XX if this point is control
                                    ' Do NOT process XC if this point is NOT control.
                                    '                             OR
                                    If (((aExportFilters(lngFilter).strTag = "XX") And (Not aExportPoints(lngPoint).bIsHorControl)) Or _
                                            ((aExportFilters(lngFilter).strTag = "XC") And (aExportPoints(lngPoint).bIsHorControl))) Then

                                        ' Compare
                                        If EXPORT_FILTER_Compare(aExportPoints(lngPoint).dblEasting, aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then aExportPoints(lngPoint).bWrite2File = False
                                    End If
                                Case "YY", "YC"
                                    ' Do NOT process YY if this point is control
                                    ' Do NOT process YC if this point is NOT control.
                                    '                             OR
                                    If (((aExportFilters(lngFilter).strTag = "YY") And (Not aExportPoints(lngPoint).bIsHorControl)) Or _
                                            ((aExportFilters(lngFilter).strTag = "YC") And (aExportPoints(lngPoint).bIsHorControl))) Then

                                        ' Compare
                                        If EXPORT_FILTER_Compare(aExportPoints(lngPoint).dblNorthing, aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then aExportPoints(lngPoint).bWrite2File = False
                                    End If
                                ' ZZ and ZC test the vertical control flag, while XX, YY, XC and
                                ' YC test the horizontal one.
                                Case "ZZ", "ZC"
                                    ' Do NOT process ZZ if this point is control
                                    ' Do NOT process ZC if this point is NOT control.
                                    '                             OR
                                    If (((aExportFilters(lngFilter).strTag = "ZZ") And (Not aExportPoints(lngPoint).bIsVertControl)) Or _
                                            ((aExportFilters(lngFilter).strTag = "ZC") And (aExportPoints(lngPoint).bIsVertControl))) Then

                                        ' Compare
                                        If EXPORT_FILTER_Compare(aExportPoints(lngPoint).dblElevation, aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then aExportPoints(lngPoint).bWrite2File = False
                                    End If
                                Case "SX"
                                    If EXPORT_FILTER_Compare(aExportPoints(lngPoint).sngEastErrEst, aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then
                                        ' Do not write the Point to the PAC file,
                                        ' erase the value from the CTL file.
                                        If aExportFilters(lngFilter).strType = "Point" Then
                                            aExportPoints(lngPoint).bWrite2File = False
                                        Else
                                            ' The PAC and CTL writers omit an estimate of zero, so
                                            ' clearing it removes the SX line.
                                            aExportPoints(lngPoint).sngEastErrEst = 0
                                        End If
                                    End If
                                Case "SY"
                                    If EXPORT_FILTER_Compare(aExportPoints(lngPoint).sngNorthErrEst, aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then
                                        ' Do not write the Point to the PAC file,
                                        ' erase the value from the CTL file.
                                        If aExportFilters(lngFilter).strType = "Point" Then
                                            aExportPoints(lngPoint).bWrite2File = False
                                        Else
                                            aExportPoints(lngPoint).sngNorthErrEst = 0
                                        End If
                                    End If
                                Case "SZ"
                                    If EXPORT_FILTER_Compare(aExportPoints(lngPoint).sngElevErrEst, aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then
                                        ' Do not write the Point to the PAC file,
                                        ' erase the value from the CTL file.
                                        If aExportFilters(lngFilter).strType = "Point" Then
                                            aExportPoints(lngPoint).bWrite2File = False
                                        Else
                                            aExportPoints(lngPoint).sngElevErrEst = 0
                                        End If
                                    End If
                                Case "GM"
                                    If EXPORT_FILTER_Compare(aExportPoints(lngPoint).strGeometry, aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then
                                        ' Do not write the Point to the PAC file,
                                        ' erase the value from the CTL file.
                                        If aExportFilters(lngFilter).strType = "Point" Then
                                            aExportPoints(lngPoint).bWrite2File = False
                                        Else
                                            aExportPoints(lngPoint).strGeometry = Nothing
                                        End If
                                    End If
                                Case "FE"
                                    If EXPORT_FILTER_Compare(aExportPoints(lngPoint).strFeature, aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then
                                        ' Do not write the Point to the PAC file,
                                        ' erase the value from the CTL file.
                                        If aExportFilters(lngFilter).strType = "Point" Then
                                            aExportPoints(lngPoint).bWrite2File = False
                                        Else
                                            aExportPoints(lngPoint).strFeature = Nothing
                                        End If
                                    End If
                                Case "PD"
                                    If Not (aExportPoints(lngPoint).strPointDesc Is Nothing) Then
                                        ' The description is stored without its PD: prefix
                                        If EXPORT_FILTER_Compare(aExportPoints(lngPoint).strPointDesc, _
                                            aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then
                                            aExportPoints(lngPoint).bWrite2File = False
                                        End If
                                    End If
                                ' Any other tag is looked up among the point's optional-tag lines.
                                ' The whole line is compared with "TAG:response", so these
                                ' comparisons are always textual and case-insensitive: a filter HG
                                ' = 12.5 matches "HG:12.5" but not "HG:12.50".
                                Case Else
                                    ' Look for the specific tag in the Optional Tags.
                                    If Not String.IsNullOrEmpty(aExportPoints(lngPoint).strOptionalTags) Then
                                        aTagList = System.Text.RegularExpressions.Regex.Split(aExportPoints(lngPoint).strOptionalTags, Environment.NewLine)

                                        For lngTag = 0 To aTagList.GetUpperBound(0)
                                            ' If the tagID is found, see if we should erase it from the list.
                                            If aTagList(lngTag).StartsWith(aExportFilters(lngFilter).strTag) Then
                                                ' Check to see if we should erase it from the list.
                                                If EXPORT_FILTER_Compare(aTagList(lngTag), aExportFilters(lngFilter).strTag _
                                                        & ":" & aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then
                                                    ' A Tag filter blanks just this line. A Point filter
                                                    ' drops the point, and Exit Select leaves the list
                                                    ' unrebuilt, since the point will not be written.
                                                    If aExportFilters(lngFilter).strType = "Tag" Then
                                                        ' Erase the Optional Tag from the list
                                                        aTagList(lngTag) = Nothing
                                                    Else
                                                        ' Do not write the Point to the PAC file,
                                                        ' erase the value from the CTL file.
                                                        aExportPoints(lngPoint).bWrite2File = False
                                                        Exit Select
                                                    End If
                                                End If
                                            End If
                                        Next

                                        ' Now reconstruct the OptionalTags if a Tag:
                                        ' was being excluded from the list. Erased and empty
                                        ' entries are left out: "A:1", Nothing, "C:3" joins to
                                        ' "A:1" CRLF "C:3".
                                        aExportPoints(lngPoint).strOptionalTags = Join(Array.FindAll(aTagList, Function(s As String) Not String.IsNullOrEmpty(s)), Environment.NewLine)
                                    End If

                            End Select
                        End If
                    Next
                End If
            End If

            ' Loop thru the stored chains
            If (aExportFilters(lngFilter).strType <> "Point") Then
                If Not aExportChains Is Nothing Then
                    For lngPoint = 0 To aExportChains.GetUpperBound(0)
                        If aExportChains(lngPoint).bWrite2File Then
                            Select Case aExportFilters(lngFilter).strTag
                                Case "FE"
                                    If (EXPORT_FILTER_Compare(aExportChains(lngPoint).strFeature, _
                                        aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator)) Then
                                        If aExportFilters(lngFilter).strType = "Chain" Then aExportChains(lngPoint).bWrite2File = False
                                    End If
                                Case "CD"
                                    If (EXPORT_FILTER_Compare(aExportChains(lngPoint).strChainDesc, _
                                        aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator)) Then
                                        ' Do not write the Chain to the CTL file,
                                        ' erase the value from the PAC file.
                                        If aExportFilters(lngFilter).strType = "Tag" Then
                                            aExportChains(lngPoint).strChainDesc = Nothing
                                        Else
                                            aExportChains(lngPoint).bWrite2File = False
                                        End If
                                    End If
                                Case "FG"
                                    If (EXPORT_FILTER_Compare(aExportChains(lngPoint).strFigCode, _
                                        aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator)) Then
                                        ' Do not write the Chain to the CTL file,
                                        ' erase the value from the PAC file.
                                        If aExportFilters(lngFilter).strType = "Tag" Then
                                            aExportChains(lngPoint).strFigCode = Nothing
                                        Else
                                            aExportChains(lngPoint).bWrite2File = False
                                        End If
                                    End If
                                Case "PL"
                                    If EXPORT_FILTER_Compare(aExportChains(lngPoint).strPointList, _
                                        aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then
                                        If aExportFilters(lngFilter).strType = "Chain" Then aExportChains(lngPoint).bWrite2File = False
                                    End If
                                Case "CH"
                                    If (EXPORT_FILTER_Compare(aExportChains(lngPoint).strChainNum, _
                                        aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator)) Then
                                        ' Do not write the Chain to the CTL file,
                                        ' erase the value from the PAC file.
                                        If aExportFilters(lngFilter).strType = "Tag" Then
                                            aExportChains(lngPoint).strChainNum = Nothing
                                        Else
                                            aExportChains(lngPoint).bWrite2File = False
                                        End If
                                    End If

                                ' The same optional-tag handling as for points.
                                Case Else
                                    ' Look for the specific tag in the Optional Tags.
                                    If Not String.IsNullOrEmpty(aExportChains(lngPoint).strOptionalTags) Then
                                        aTagList = System.Text.RegularExpressions.Regex.Split(aExportChains(lngPoint).strOptionalTags, Environment.NewLine)

                                        For lngTag = 0 To aTagList.GetUpperBound(0)
                                            ' If the tagID is found, see if we should erase it from the list.
                                            If aTagList(lngTag).StartsWith(aExportFilters(lngFilter).strTag) Then
                                                ' Check to see if we should erase it from the list.
                                                If EXPORT_FILTER_Compare(aTagList(lngTag), aExportFilters(lngFilter).strTag _
                                                        & ":" & aExportFilters(lngFilter).strResponse, aExportFilters(lngFilter).strOperator) Then
                                                    If aExportFilters(lngFilter).strType = "Tag" Then
                                                        ' Erase the Optional Tag from the list
                                                        aTagList(lngTag) = Nothing
                                                    Else
                                                        ' Do not write the Chain to the PAC file,
                                                        ' erase the value from the CTL file.
                                                        aExportChains(lngPoint).bWrite2File = False
                                                        Exit Select
                                                    End If
                                                End If
                                            End If
                                        Next

                                        ' Now reconstruct the OptionalTags if a Tag:
                                        ' was being excluded from the list.
                                        aExportChains(lngPoint).strOptionalTags = Join(Array.FindAll(aTagList, Function(s As String) Not String.IsNullOrEmpty(s)), Environment.NewLine)
                                    End If
                            End Select
                        End If
                    Next
                End If
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Returns True when the stored value matches the filter. If either value is Nothing the result
    ''' is False, so a record without the field never matches and is kept. When both sides parse as
    ''' Double in the current culture the comparison is numeric; otherwise both are upper-cased and
    ''' compared as text. "ALL" matches any value that is not Nothing, and an unknown operator
    ''' matches nothing. Example: "10" &lt; "9" is False numerically, while "10A" &lt; "9A" is True
    ''' as text.
    ''' </summary>
    Private Function EXPORT_FILTER_Compare(ByVal StoredVal As Object, ByVal FilterVal As Object, ByVal sOperator As String) As Boolean
        Dim dblStoredVal As Double = 0
        Dim dblFilterVal As Double = 0
        Dim StoredString As String = Nothing
        Dim FilterString As String = Nothing
        EXPORT_FILTER_Compare = False

        ' Verify data exists to compare.
        If (StoredVal Is Nothing) Or (FilterVal Is Nothing) Then
            EXPORT_FILTER_Compare = False

        ElseIf (Double.TryParse(StoredVal, dblStoredVal)) And (Double.TryParse(FilterVal, dblFilterVal)) Then
            ' Compare numerically
            dblStoredVal = CType(StoredVal, Double)
            dblFilterVal = CType(FilterVal, Double)

            Select Case sOperator
                Case "="
                    If dblStoredVal = dblFilterVal Then EXPORT_FILTER_Compare = True
                Case "<>"
                    If dblStoredVal <> dblFilterVal Then EXPORT_FILTER_Compare = True
                Case "<"
                    If dblStoredVal < dblFilterVal Then EXPORT_FILTER_Compare = True
                Case ">"
                    If dblStoredVal > dblFilterVal Then EXPORT_FILTER_Compare = True
                Case "<="
                    If dblStoredVal <= dblFilterVal Then EXPORT_FILTER_Compare = True
                Case ">="
                    If dblStoredVal >= dblFilterVal Then EXPORT_FILTER_Compare = True
                Case "ALL"
                    EXPORT_FILTER_Compare = True
            End Select
        Else
            ' Compare alphabetically
            StoredString = CType(StoredVal, String).ToUpper
            FilterString = CType(FilterVal, String).ToUpper

            Select Case sOperator
                Case "="
                    If StoredString = FilterString Then EXPORT_FILTER_Compare = True
                Case "<>"
                    If StoredString <> FilterString Then EXPORT_FILTER_Compare = True
                Case "<"
                    If StoredString < FilterString Then EXPORT_FILTER_Compare = True
                Case ">"
                    If StoredString > FilterString Then EXPORT_FILTER_Compare = True
                Case "<="
                    If StoredString <= FilterString Then EXPORT_FILTER_Compare = True
                Case ">="
                    If StoredString >= FilterString Then EXPORT_FILTER_Compare = True
                Case "ALL"
                    EXPORT_FILTER_Compare = True
            End Select

        End If

        Return EXPORT_FILTER_Compare

    End Function
    ''' <summary>
    ''' Appends one filter if it passes EXPORT_FILTER_Validate. A rejected filter has already shown
    ''' its message and is simply not stored. EXPORT_WRITE_File clears the filters after its export,
    ''' so they must be set before each export.
    ''' </summary>
    Public Sub EXPORT_FILTER_Set(ByVal strType As String, ByVal strTag As String, ByVal strOperator As String, ByVal strResponse As String)
        Dim lngFilter As Integer = -1
        If Not aExportFilters Is Nothing Then
            lngFilter = aExportFilters.GetUpperBound(0)
        End If

        ' Validate the Filter
        If Not EXPORT_FILTER_Validate(strType, strTag, strOperator, strResponse) Then
            Exit Sub
        End If

        ' Store the Filter
        lngFilter = lngFilter + 1
        ReDim Preserve aExportFilters(lngFilter)
        aExportFilters(lngFilter).strType = strType
        aExportFilters(lngFilter).strTag = strTag
        aExportFilters(lngFilter).strOperator = strOperator
        aExportFilters(lngFilter).strResponse = strResponse
    End Sub
    ''' <summary>
    ''' Checks a filter and shows a warning box for the first rule it breaks. A VB = comparison with
    ''' Nothing also treats an empty string as missing, so an empty tag, operator or response is
    ''' rejected just like Nothing.
    ''' </summary>
    Public Function EXPORT_FILTER_Validate(ByVal strType As String, ByVal strTag As String, ByVal strOperator As String, ByVal strResponse As String) As Boolean
        Dim dblResponse As Double

        If (strType <> "Point") And (strType <> "Tag") And (strType <> "Chain") Then
            MessageBox.Show("Invalid Filter. Filter Type must be Tag, Point or Chain.", "Invalid Filter Type", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        ElseIf strTag = Nothing Then
            MessageBox.Show("Invalid Filter. Filter Type must have a Tag.", "Invalid Filter Tag", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        ElseIf strOperator = Nothing Then
            MessageBox.Show("Invalid Filter. Filter Type must have an Operator.", "Invalid Filter Operator", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        ElseIf (Not (strOperator = "ALL")) And (strResponse = Nothing) Then
            MessageBox.Show("Invalid Filter. Filter Response must have a value.", "Invalid Filter Response", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        Else

            ' Do not allow the user to filter out ALL of a specific Tag.
            Select Case strType
                Case "Point"
                    If ((strOperator = "ALL") And ((strTag = "PD") Or (strTag = "XC") Or (strTag = "YC") Or (strTag = "ZC") Or _
                            (strTag = "XX") Or (strTag = "YY") Or (strTag = "ZZ"))) Then
                        MessageBox.Show("Invalid Filter. Excluding ALL '" & strTag & ":' responses will result in no points being exported.", _
                            "Invalid Point Filter", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                Case "Tag"
                    ' Not allow anyone to filter out the coordinate tags or Description.
                    If ((strTag = "PD") Or (strTag = "XC") Or (strTag = "YC") Or (strTag = "ZC") Or _
                            (strTag = "XX") Or (strTag = "YY") Or (strTag = "ZZ")) Then
                        MessageBox.Show("Invalid Filter. You can not exclude the '" & strTag & ":' Tag from the file.", _
                            "Invalid Tag Filter", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                Case "Chain"
                    ' Do not allow the user to filter out ALL of a specific Tag.
                    If ((strOperator = "ALL") And ((strTag = "FE") Or (strTag = "PL"))) Then
                        MessageBox.Show("Invalid Filter. Excluding ALL FE: or PL: responses will result in no chains being exported.", _
                            "Invalid Chain Filter", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
            End Select

            ' Do not allow text values to be inputed on a numeric tag.
            If ((strTag = "XC") Or (strTag = "YC") Or (strTag = "ZC") Or (strTag = "SX") Or (strTag = "SY") Or (strTag = "SZ")) Then
                ' Only these tags get the numeric check; a text response on any other tag leads to
                ' a text comparison.
                If ((strOperator <> "ALL") And (Not Double.TryParse(strResponse, dblResponse))) Then
                    MessageBox.Show("Invalid Filter. The '" & strTag & ":' requires a numeric Response.", _
                        "Invalid Filter", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If

            End If

            Return True
        End If

    End Function
    ''' <summary>
    ''' Reads the fixed-column XYZ file into aExportPoints from index 0. Each line is padded to 80
    ''' characters so the column Substring calls stay inside a short line. Returns False with a
    ''' message at the first bad line, and the points read so far stay in the array.
    ''' </summary>
    Private Function EXPORT_READ_XYZ(ByVal strXYZFile As String) As Boolean
        Dim sline As String = Nothing
        Dim XYZFile As StreamReader
        Dim lngLineNum As Integer = 0
        Dim lngPoint As Integer = -1
        Dim intComma As Integer = -1

        EXPORT_READ_XYZ = False
        If Not File.Exists(strXYZFile) Then
            MessageBox.Show("The EFBP XYZ file '" & strXYZFile & "' does not exist.  Please process your data to XYZ or check for other errors.", _
                "No XYZ file", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        XYZFile = File.OpenText(strXYZFile)

        Try
        Do While XYZFile.Peek <> -1
            sline = XYZFile.ReadLine.PadRight(80)
            lngLineNum += 1

            If sline = Nothing Then
                MessageBox.Show("Invalid EFBP XYZ File: '" & strXYZFile & Environment.NewLine _
                    & "Error on Line: " & lngLineNum.ToString & Environment.NewLine _
                    & "An EFBP XYZ File can not contain blank lines.", "Invalid EFBP XYZ File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                XYZFile.Close()
                Return False
            End If

            ' Every line must start with G. The record type sits in columns 2 and 3, and column 1
            ' carries the D or M flag tested on G02 and G99 lines.
            If sline.Substring(0, 1) <> "G" Then
                MessageBox.Show("Invalid EFBP XYZ file '" & strXYZFile & "'. An unkown record was encountered on Line Number: " & _
                    lngLineNum.ToString & ". Only G records are valid in an EFBP XYZ File.", _
                    "Invalid EFBP XYZ File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                XYZFile.Close()
                Return False
            End If

            Select Case sline.Substring(2, 2)
                ' Ignore G records.
                Case "00"

                Case "01"
                    ' Increment to point counter.
                    lngPoint = lngPoint + 1
                    ReDim Preserve aExportPoints(lngPoint)

                    ' Extract Point Data
                    aExportPoints(lngPoint).strPointID = sline.Substring(5, 8).Trim
                    aExportPoints(lngPoint).strRefName = sline.Substring(14, 8).Trim
                    aExportPoints(lngPoint).strGeometry = sline.Substring(31, 1)
                    aExportPoints(lngPoint).strClassAttribute = sline.Substring(33, 1)
                    aExportPoints(lngPoint).strZoneNum = sline.Substring(34, 1)

                    ' Extract the Short Description on FE Tag.
                    aExportPoints(lngPoint).strFeature = sline.Substring(36, 25).Trim
                    ' The feature is split at its first hyphen, and the hyphen stays with the
                    ' short description: "CURB-NE" gives feature "CURB" and short description
                    ' "-NE".
                    If aExportPoints(lngPoint).strFeature.Contains("-") Then
                        intComma = aExportPoints(lngPoint).strFeature.IndexOf("-")
                        aExportPoints(lngPoint).strShortDesc = aExportPoints(lngPoint).strFeature.Substring(intComma)
                        aExportPoints(lngPoint).strFeature = aExportPoints(lngPoint).strFeature.Substring(0, intComma)
                    End If

                    If lngPoint = 0 Then
                        ' In EFBP data, all points should have the same NGS Zone, Horizontal Datum, and
                        ' Linear Units.  However, the Vertical Datum will be OF for some and blank for others.
                        ' To maintain this, simply store the NGS Zone, Horizontal Datum, and Linear Units of the first point.
                        strNGSZone = sline.Substring(61, 4).Trim
                        ' A zone of "0000" is cleared, so no ZN tag is written and automatic
                        ' conversion is skipped unless the header supplies a zone.
                        If strNGSZone = "0000" Then strNGSZone = Nothing
                        strHorDatum = sline.Substring(66, 2).Trim
                        strLinearUnits = sline.Substring(68, 1).Trim
                        strVertDatum = sline.Substring(69, 2).Trim

                    End If

                    ' Set Default values
                    aExportPoints(lngPoint).dblNorthing = -99999
                    ' -99999 marks a missing coordinate, and EXPORT_VALID_Point and the writers
                    ' rely on it. An error estimate of 0 is omitted from the output files.
                    aExportPoints(lngPoint).dblEasting = -99999
                    aExportPoints(lngPoint).dblElevation = -99999
                    aExportPoints(lngPoint).sngNorthErrEst = 0
                    aExportPoints(lngPoint).sngEastErrEst = 0
                    aExportPoints(lngPoint).sngElevErrEst = 0
                    aExportPoints(lngPoint).bWrite2File = True
                    aExportPoints(lngPoint).bIsHorControl = False
                    aExportPoints(lngPoint).bIsVertControl = False
                    aExportPoints(lngPoint).strOptionalTags = Nothing

                ' A G02 updates the point created by the latest G01, so a G01 must come first.
                ' Zero-based G02 columns: easting 5-17, northing 18-30, elevation 32-41, error
                ' estimates east 43-50, north 52-59, elevation 61-68. A non-numeric field shows
                ' a message and returns False.
                Case "02"
                    ' EFBP stores degree type and direct linear dimensions on the G02
                    ' record since this could have been captured using different 
                    ' measurement types.  So at this point all linear and angular 
                    ' measurements in a point record are the same, it is acceptable
                    ' to also check to see if it is set here.
                    If ((sline.Substring(1, 1) = "D") Or (sline.Substring(1, 1) = "M")) Then
                        ' The tags are still Nothing after the G01, so this assignment loses
                        ' nothing.
                        aExportPoints(lngPoint).strOptionalTags = "DL:SH"
                    End If

                    ' Extract Point Data
                    If sline.Substring(5, 13).Trim <> Nothing Then
                        aExportPoints(lngPoint).dblEasting = CType(sline.Substring(5, 13).Trim, Double)
                    End If
                    If sline.Substring(18, 13).Trim <> Nothing Then
                        aExportPoints(lngPoint).dblNorthing = CType(sline.Substring(18, 13).Trim, Double)
                    End If
                    If sline.Substring(32, 10).Trim <> Nothing Then
                        aExportPoints(lngPoint).dblElevation = CType(sline.Substring(32, 10).Trim, Double)
                    End If

                    ' Divide by the F statistic multiplier.
                    If sline.Substring(43, 8).Trim <> Nothing AndAlso sng2DFMult <> 0 Then
                        ' Example: a raw 0.0250 with a 2D multiplier of 2.5 is stored as 0.0100.
                        ' Horizontal estimates use the 2D multiplier and the elevation estimate
                        ' uses the 1D multiplier.
                        aExportPoints(lngPoint).sngEastErrEst = CType(sline.Substring(43, 8).Trim, Double) / sng2DFMult
                    End If
                    If sline.Substring(52, 8).Trim <> Nothing AndAlso sng2DFMult <> 0 Then
                        aExportPoints(lngPoint).sngNorthErrEst = CType(sline.Substring(52, 8).Trim, Double) / sng2DFMult
                    End If
                    If sline.Substring(61, 8).Trim <> Nothing AndAlso sng1DFMult <> 0 Then
                        aExportPoints(lngPoint).sngElevErrEst = CType(sline.Substring(61, 8).Trim, Double) / sng1DFMult
                    End If

                    ' Checked here because the coordinates are complete only after the G02.
                    If Not EXPORT_VALID_Point(aExportPoints(lngPoint)) Then
                        XYZFile.Close()
                        Return False
                    End If

                Case "99"
                    ' EFBP stores coord mults on the G99 record depending on what type
                    ' of measurement was made at this point since this could have captured 
                    ' using different measurements the coordinate multiplier is defined
                    ' here.  If the measurement was direct linear dimension, then
                    ' the CM:SH remark was placed on the G99 Point Description record.
                    ' SH: indicates a conversion factor is required on the coords
                    ' since they are imperial (US Survey or IFT).
                    If ((sline.Substring(1, 1) = "D") Or (sline.Substring(1, 1) = "M")) Then
                        ' The insert shifts the remark three columns right, so such a remark never
                        ' matches "PD:" below and is kept as a CM: optional tag.
                        sline = sline.Insert(5, "CM:")
                    End If

                    ' The first PD: line is stored without its prefix and later ones keep theirs,
                    ' because the writers add "PD:" only once. "PD:OAK TREE" then "PD:24 IN" are
                    ' stored as "OAK TREE" CRLF "PD:24 IN" and written back as two PD: lines.
                    If sline.Substring(5, 3) = "PD:" Then
                        If String.IsNullOrEmpty(aExportPoints(lngPoint).strPointDesc) Then
                            aExportPoints(lngPoint).strPointDesc = sline.Substring(8).Trim
                        Else
                            aExportPoints(lngPoint).strPointDesc = aExportPoints(lngPoint).strPointDesc & Environment.NewLine & sline.Substring(5).Trim
                        End If
                    Else
                        ' This is a normal Optional tag.
                        If aExportPoints(lngPoint).strOptionalTags = Nothing Then
                            aExportPoints(lngPoint).strOptionalTags = sline.Substring(5).Trim
                        Else
                            aExportPoints(lngPoint).strOptionalTags = aExportPoints(lngPoint).strOptionalTags _
                                & Environment.NewLine & sline.Substring(5).Trim
                        End If
                    End If

                Case Else
                    MessageBox.Show("Invalid EFBP XYZ File" & Environment.NewLine _
                        & "File: " & strXYZFile & Environment.NewLine _
                        & "Line: " & lngLineNum, "Invalid EFBP XYZ File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    XYZFile.Close()
                    Return False
            End Select
        Loop
        Catch ex As InvalidCastException
            MessageBox.Show("Invalid EFBP XYZ File" & Environment.NewLine _
                & "File: " & strXYZFile & Environment.NewLine _
                & "Line: " & lngLineNum, "Invalid EFBP XYZ File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            XYZFile.Close()
            Return False
        End Try
        XYZFile.Close()

        ' A file with no G01 record counts as an error.
        If lngPoint = -1 Then
            MessageBox.Show("The EFBP XYZ file '" & strXYZFile & "' does not contain any points.", "No Points Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' Merges the fixed-column CCC control file into aExportPoints and reads its azimuths. It must
    ''' run after EXPORT_READ_XYZ has filled aExportPoints. Records come in the order G01, then G02,
    ''' then any number of G03.
    ''' </summary>
    Private Function EXPORT_READ_CCC(ByVal strCCCFile As String) As Boolean
        Dim sline As String = Nothing
        Dim CCCFile As StreamReader
        Dim lngLineNum As Integer = 0
        Dim lngUBoundPoints As Integer = UBound(aExportPoints)
        Dim intAzimuth As Integer = -1
        Dim strPrevRec As String = Nothing
        Dim bIsIndirectObs As Boolean = Nothing
        Dim lngPoint As Integer = -1
        Dim strFromPoint As String = Nothing

        EXPORT_READ_CCC = False

        If Not File.Exists(strCCCFile) Then
            MessageBox.Show("The EFBP CCC file '" & strCCCFile & "' does not exist.  Please process your data to CCC or check for other errors.", _
                "No CCC file", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        CCCFile = File.OpenText(strCCCFile)

        Do While CCCFile.Peek <> -1
            sline = CCCFile.ReadLine.PadRight(80)
            lngLineNum += 1

            If sline = Nothing Then
                MessageBox.Show("Invalid EFBP Control File: '" & strCCCFile & Environment.NewLine _
                    & "Error on Line: " & lngLineNum.ToString & Environment.NewLine _
                    & "An EFBP Control File can not contain blank lines.", "Invalid EFBP Control File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CCCFile.Close()
                Return False
            End If

            If sline.Substring(0, 1) <> "G" Then
                MessageBox.Show("Invalid EFBP Control file '" & strCCCFile & "'. An unkown record was encountered on Line Number: " & _
                    lngLineNum.ToString & ". Only G records are valid in an EFBP Control File.", _
                    "Invalid EFBP Control File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CCCFile.Close()
                Return False
            End If

            Select Case sline.Substring(2, 2)
                ' Ignore G records.
                Case "00"

                Case "01"
                    ' If this is a control point in the file, the G 01 records were written
                    ' to the .XYZ file, therefore do not write them to the CTL file.
                    lngPoint = EXPORT_GET_PointIndex(sline.Substring(5, 8).Trim)
                    ' A station already read from the XYZ file keeps its XYZ coordinates, and its
                    ' G02 only marks it as control. Any other station is appended as a new point.
                    If lngPoint <> -1 Then
                        bIsIndirectObs = True

                    Else
                        ' Increment to point counter.
                        lngUBoundPoints = lngUBoundPoints + 1
                        ReDim Preserve aExportPoints(lngUBoundPoints)

                        ' Extract Point Data
                        aExportPoints(lngUBoundPoints).strPointID = sline.Substring(5, 8).Trim
                        aExportPoints(lngUBoundPoints).strRefName = sline.Substring(14, 8).Trim
                        If lngUBoundPoints = 0 Then
                            ' In EFBP data, all points should have the same NGS Zone, Horizontal Datum, and
                            ' Linear Units.  However, the Vertical Datum will be OF for some and blank for others.
                            ' To maintain this, simply store the NGS Zone, Horizontal Datum, and Linear Units of the first point.
                            strNGSZone = sline.Substring(61, 4).Trim
                            If strNGSZone = "0000" Then strNGSZone = Nothing
                            strHorDatum = sline.Substring(66, 2).Trim
                            strLinearUnits = sline.Substring(68, 1).Trim
                            strVertDatum = sline.Substring(69, 2).Trim
                        End If

                        ' Set Default values
                        aExportPoints(lngUBoundPoints).dblNorthing = -99999
                        aExportPoints(lngUBoundPoints).dblEasting = -99999
                        aExportPoints(lngUBoundPoints).dblElevation = -99999
                        ' Points known only from the CCC file default to 0.001 estimates, so SX,
                        ' SY and SZ lines of 0.0010 are written when the file gives none.
                        aExportPoints(lngUBoundPoints).sngNorthErrEst = 0.001
                        aExportPoints(lngUBoundPoints).sngEastErrEst = 0.001
                        aExportPoints(lngUBoundPoints).sngElevErrEst = 0.001
                        aExportPoints(lngUBoundPoints).bWrite2File = True
                        aExportPoints(lngUBoundPoints).bIsHorControl = False
                        aExportPoints(lngUBoundPoints).bIsVertControl = False
                        aExportPoints(lngUBoundPoints).strOptionalTags = Nothing
                    End If

                    ' Save the PointID for later when an 03 record with an azimuth is found.
                    strFromPoint = sline.Substring(5, 8).Trim

                Case "02"
                    ' strPrevRec is not updated for G03, so several G03 records may follow one
                    ' G02.
                    If strPrevRec <> "01" Then
                        MessageBox.Show("Invalid EFBP CCC file '" & strCCCFile & "'. An error occurred on Line Number: " & _
                            lngLineNum.ToString & ". A G 02 record must be preceeded by a G 01 record.", _
                            "Invalid EFBP CCC File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        CCCFile.Close()
                        Return False
                    End If

                    ' EFBP stores degree type and direct linear dimensions on the G02
                    ' record since this could have been captured using different 
                    ' measurement types.  So at this point all linear and angular 
                    ' measurements in a point record are the same, it is acceptable
                    ' to also check to see if it is set here.
                    If ((sline.Substring(1, 1) = "D") Or (sline.Substring(1, 1) = "M")) Then
                        If Not bIsIndirectObs Then
                            aExportPoints(lngUBoundPoints).strOptionalTags = "DL:SH"
                        ElseIf String.IsNullOrEmpty(aExportPoints(lngPoint).strOptionalTags) Then
                            aExportPoints(lngPoint).strOptionalTags = "DL:SH"
                        ElseIf Not aExportPoints(lngPoint).strOptionalTags.Contains("DL:SH") Then
                            aExportPoints(lngPoint).strOptionalTags = aExportPoints(lngPoint).strOptionalTags & Environment.NewLine & "DL:SH"
                        End If
                    End If

                    ' A control point was written into the XYZ file by the G01 record
                    If bIsIndirectObs Then
                        ' Extract Control Point Data
                        If sline.Substring(5, 13).Trim <> Nothing Then
                            aExportPoints(lngPoint).bIsHorControl = True
                        End If
                        If sline.Substring(18, 13).Trim <> Nothing Then
                            aExportPoints(lngPoint).bIsHorControl = True
                        End If
                        If sline.Substring(32, 10).Trim <> Nothing Then
                            aExportPoints(lngPoint).bIsVertControl = True
                        End If
                        bIsIndirectObs = False


                        ' A control point was NOT written into the XYZ file by the G01 record
                    Else
                        ' Extract Control Point Data
                        If sline.Substring(5, 13).Trim <> Nothing Then
                            aExportPoints(lngUBoundPoints).dblEasting = CType(sline.Substring(5, 13).Trim, Double)
                            aExportPoints(lngUBoundPoints).bIsHorControl = True
                        End If
                        If sline.Substring(18, 13).Trim <> Nothing Then
                            aExportPoints(lngUBoundPoints).dblNorthing = CType(sline.Substring(18, 13).Trim, Double)
                            aExportPoints(lngUBoundPoints).bIsHorControl = True
                        End If
                        If sline.Substring(32, 10).Trim <> Nothing Then
                            aExportPoints(lngUBoundPoints).dblElevation = CType(sline.Substring(32, 10).Trim, Double)
                            aExportPoints(lngUBoundPoints).bIsVertControl = True
                        End If
                        ' Note: The Error Estimate was in an incorrect column on the CCC, so fake it out here.
                        If sline.Substring(43, 8).Trim <> Nothing Then
                            ' Unlike the XYZ reader, these estimates are stored without dividing
                            ' by an F multiplier.
                            aExportPoints(lngUBoundPoints).sngEastErrEst = CType(sline.Substring(43, 8).Trim, Double)
                        End If
                        If sline.Substring(52, 8).Trim <> Nothing Then
                            aExportPoints(lngUBoundPoints).sngNorthErrEst = CType(sline.Substring(52, 8).Trim, Double)
                        End If
                        If sline.Substring(61, 8).Trim <> Nothing Then
                            aExportPoints(lngUBoundPoints).sngElevErrEst = CType(sline.Substring(61, 8).Trim, Double)
                        End If

                        If Not EXPORT_VALID_Point(aExportPoints(lngUBoundPoints)) Then
                            CCCFile.Close()
                            Return False
                        End If
                    End If

                ' Each azimuth takes the ID of the latest G01 as its from-point.
                ' EXPORT_VALID_Azimuth requires that point to be horizontal control already, which
                ' its G02 must have set. Zero-based columns: to-point 5-12, azimuth 31-41, error
                ' estimate 43-49, type 52.
                Case "03"
                    If strPrevRec <> "02" Then
                        MessageBox.Show("Invalid EFBP Control file '" & strCCCFile & "'. An error occurred on Line Number: " & _
                            lngLineNum.ToString & ". A G 03 record must be preceeded by a G 02 record.", _
                            "Invalid EFBP CCC File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        CCCFile.Close()
                        Return False
                    End If

                    ' Increment to Azimuth counter.
                    intAzimuth = intAzimuth + 1
                    ReDim Preserve aExportAzimuths(intAzimuth)

                    ' Extract Azimuth Data
                    aExportAzimuths(intAzimuth).strFromPointID = strFromPoint
                    aExportAzimuths(intAzimuth).strToPointID = sline.Substring(5, 8).Trim
                    aExportAzimuths(intAzimuth).strAzimuth = sline.Substring(31, 11).Trim
                    If sline.Substring(43, 7).Trim <> Nothing Then
                        aExportAzimuths(intAzimuth).sngAzErrEst = CType(sline.Substring(43, 7).Trim, Single)
                    End If
                    aExportAzimuths(intAzimuth).strAzType = sline.Substring(52, 1).Trim

                    ' EFBP stores degree type and direct linear dimensions on the G02
                    ' record since this could have been captured using different 
                    ' measurement types.
                    If ((sline.Substring(1, 1) = "D") Or (sline.Substring(1, 1) = "M")) Then
                        aExportAzimuths(intAzimuth).strOptionalTags = "DL:SH"
                    End If

                    ' Validate the Azimuth Data
                    If Not EXPORT_VALID_Azimuth(aExportAzimuths(intAzimuth)) Then
                        CCCFile.Close()
                        Return False
                    End If

                Case Else
                    MessageBox.Show("Invalid EFBP Control File" & Environment.NewLine _
                        & "File: " & strCCCFile & Environment.NewLine _
                        & "Line: " & lngLineNum, "Invalid EFBP Control File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CCCFile.Close()
                    Return False
            End Select
            ' Store the previous record type.
            If sline.Substring(2, 2) <> "03" Then strPrevRec = sline.Substring(2, 2)
        Loop
        CCCFile.Close()

        ' lngUBoundPoints starts at the XYZ count, so this fires only when both files gave no
        ' points.
        If lngUBoundPoints = -1 Then
            MessageBox.Show("The EFBP Control file '" & strCCCFile & "' does not contain any points.", "No Points Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' Reads the OBS file for PAC export. R remarks that follow an H record build strProjHeader, F
    ''' records build aExportChains, and other records are skipped. F01 and F99 records belong to
    ''' the chain of the latest F00, so an F00 must come first.
    ''' </summary>
    Private Function EXPORT_READ_OBS(ByVal strOBSFile As String) As Boolean
        Dim sline As String = Nothing
        Dim OBSFile As StreamReader
        Dim lngLineNum As Integer = 0
        Dim strRecord As String = Nothing
        Dim bChainData As Boolean = False
        Dim intChainNum As Integer = -1

        If Not File.Exists(strOBSFile) Then
            MessageBox.Show("The EFBP Observation file '" & strOBSFile & "' does not exist.", "No EFBP OBS file", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        OBSFile = File.OpenText(strOBSFile)

        Do While OBSFile.Peek <> -1
            sline = OBSFile.ReadLine.PadRight(80)
            lngLineNum += 1

            If sline = Nothing Then
                MessageBox.Show("Invalid EFBP Observation File: '" & strOBSFile & Environment.NewLine _
                    & "Error on Line: " & lngLineNum.ToString & Environment.NewLine _
                    & "An EFBP Observation File can not contain blank lines.", "Invalid EFBP Observation File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                OBSFile.Close()
                Return False
            End If

            ' This allows the next record to set its type.
            Select Case sline.Substring(0, 1)
                Case "H"
                    strRecord = "Header"
                Case "R"
                    ' strRecord changes only on H, F and other record types, so consecutive R
                    ' lines keep counting as header remarks.
                    If strRecord = "Header" Then
                        ' In EFBP OBS, if the project header spans more than one H record, the remarks 
                        ' can span more than one R99 record.  This means that the spaces must also be 
                        ' carried forward.  Therefore, you can not use a concatenation function like the 
                        ' other remark records because it will trim the spaces.  So concatenate these remarks together
                        ' in the Proc Header.
                        If strProjHeader = Nothing Then
                            strProjHeader = strProjHeader & sline.Substring(4)
                        Else
                            strProjHeader = strProjHeader & Space(1) & sline.Substring(4)
                        End If

                    ElseIf sline.Trim = "R 99 CHAIN DATA STARTS HERE" Then
                        bChainData = True
                    ElseIf sline.Trim = "R 99 CHAIN DATA ENDS HERE" Then
                        bChainData = False
                    End If
                Case "F"
                    strRecord = "Chain"

                    ' Read the OBS file into the CTL array.
                    Select Case sline.Substring(2, 2)
                        Case "00"
                            ' Increment to chain counter.
                            intChainNum = intChainNum + 1
                            ReDim Preserve aExportChains(intChainNum)

                            aExportChains(intChainNum).strName = sline.Substring(5, 8).Trim
                            aExportChains(intChainNum).strClassAttribute = sline.Substring(33, 1)
                            aExportChains(intChainNum).strZoneNum = sline.Substring(34, 1)
                            aExportChains(intChainNum).strFeature = sline.Substring(36, 25).Trim

                            ' EFBP stores degree type and direct linear dimensions on the F00
                            ' record since these distance and angle modes must be constant for
                            ' an entire chain.
                            ' SH: indicates a conversion factor is required on the coords
                            ' since they are imperial (US Survey or IFT).
                            If ((sline.Substring(1, 1) = "M") Or (sline.Substring(1, 1) = "D")) Then
                                aExportChains(intChainNum).strOptionalTags = "DL:SH"
                            End If

                            aExportChains(intChainNum).bWrite2File = True

                        Case "01"
                            ' EFBP stores degree type and direct linear dimensions on the F01
                            ' record since they are required for curve measurements and otherwise
                            ' must be constant for an entire chain.
                            ' SH: indicates a conversion factor is required on the coords
                            ' since they are imperial (US Survey or IFT).
                            If ((sline.Substring(1, 1) = "M") Or (sline.Substring(1, 1) = "D")) Then
                                sline = sline.Insert(5, "CM:")
                            End If

                            ' Each F01 becomes one "PL:" line. A chain's point list is these lines
                            ' joined with line breaks, and it is written as one block.
                            If aExportChains(intChainNum).strPointList = Nothing Then
                                aExportChains(intChainNum).strPointList = "PL:" & sline.Substring(5).Trim
                            Else
                                aExportChains(intChainNum).strPointList = aExportChains(intChainNum).strPointList _
                                    & Environment.NewLine & "PL:" & sline.Substring(5).Trim
                            End If

                        Case "99"
                            ' EFBP stores degree type and direct linear dimensions on the F99
                            ' record since these file can include multiple chains and are
                            ' associated with just a single chain.
                            ' SH: indicates a conversion factor is required on the coords
                            ' since they are imperial (US Survey or IFT).
                            If ((sline.Substring(1, 1) = "M") Or (sline.Substring(1, 1) = "D")) Then
                                sline = sline.Insert(5, "CM:")
                            End If

                            ' "FIGURE NUMBER" fills columns 5-17 and the value starts at 19, so "F
                            ' 99 FIGURE NUMBER 12" gives fig code "12". Other F99 remarks become
                            ' chain description lines, which the PAC writer outputs as they are.
                            If sline.Substring(5).StartsWith("FIGURE NUMBER") Then
                                aExportChains(intChainNum).strFigCode = sline.Substring(19).Trim
                            ElseIf aExportChains(intChainNum).strChainDesc = Nothing Then
                                aExportChains(intChainNum).strChainDesc = sline.Substring(5).Trim
                            Else
                                aExportChains(intChainNum).strChainDesc = aExportChains(intChainNum).strChainDesc _
                                    & Environment.NewLine & sline.Substring(5).Trim
                            End If

                    End Select
                Case Else
                    strRecord = "Skipped Record"
            End Select
        Loop
        OBSFile.Close()

        Return True
    End Function
    ''' <summary>
    ''' Reads only the header remarks for CTL and delimited exports. Each "R 99" line is appended to
    ''' strProjHeader. Reading stops at the first line after the fifth that is not an R record, so
    ''' later records are never read.
    ''' </summary>
    Private Function EXPORT_READ_OBSHeader(ByVal strOBSFile As String) As Boolean
        Dim sline As String = Nothing
        Dim OBSFile As StreamReader
        Dim lngLineNum As Integer = 0
        Dim strRecord As String = Nothing

        If Not File.Exists(strOBSFile) Then
            MessageBox.Show("The EFBP Observation file '" & strOBSFile & "' does not exist.", "No EFBP OBS file", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        OBSFile = File.OpenText(strOBSFile)

        Do While OBSFile.Peek <> -1
            sline = OBSFile.ReadLine.PadRight(80)
            lngLineNum += 1

            If sline = Nothing Then
                MessageBox.Show("Invalid EFBP Observation File: '" & strOBSFile & Environment.NewLine _
                    & "Error on Line: " & lngLineNum.ToString & Environment.NewLine _
                    & "An EFBP Observation File can not contain blank lines.", "Invalid EFBP Observation File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                OBSFile.Close()
                Return False
            End If

            ' Break out of the loop once everything has been read from the obs header.
            ' This is done so unecessary records do not need to be read in for 
            ' the export file.

            If sline.Substring(0, 4) = "R 99" Then
                ' In EFBP OBS, if the project header spans more than one H record, the remarks 
                ' can span more than one R99 record.  This means that the spaces must also be 
                ' carried forward.  Therefore, you can not use a concatenation function like the 
                ' other remark records because it will trim the spaces.  So concatenate these remarks together
                ' in the Proc Header.
                If strProjHeader = Nothing Then
                    strProjHeader = strProjHeader & sline.Substring(4)
                Else
                    strProjHeader = strProjHeader & Space(1) & sline.Substring(4)
                End If
            ElseIf (lngLineNum > 5) And (sline.Substring(0, 1) <> "R") Then
                OBSFile.Close()
                Return True
            End If
        Loop
        OBSFile.Close()

        Return True
    End Function
    ''' <summary>
    ''' Returns False with a message at the first failure. Besides the ID, a point needs at least
    ''' one real coordinate, and northing and easting must be both present or both -99999. An
    ''' elevation-only point with N and E at -99999 and Z at 100 passes.
    ''' </summary>
    Private Function EXPORT_VALID_Point(ByVal thePoint As EXPORT_Point) As Boolean
        If thePoint.strPointID = Nothing Then
            MessageBox.Show("Invalid Point. Missing Point ID", "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If Not IsNumeric(thePoint.dblNorthing) Then
            MessageBox.Show("Invalid Point. The northing coordinate for point '" & thePoint.strPointID & "' is invalid.", _
                "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If Not IsNumeric(thePoint.dblEasting) Then
            MessageBox.Show("Invalid Point. The easting coordinate for point '" & thePoint.strPointID & "' is invalid.", _
                "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If Not IsNumeric(thePoint.dblElevation) Then
            MessageBox.Show("Invalid Point. The elevation for point '" & thePoint.strPointID & "' is invalid.", _
                "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If ((thePoint.dblNorthing = -99999) And (thePoint.dblEasting = -99999)) And (thePoint.dblElevation = -99999) Then
            MessageBox.Show("Invalid Point. Point '" & thePoint.strPointID & "' has no valid coordinates.", _
                "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If (thePoint.dblNorthing <> -99999) And (thePoint.dblEasting = -99999) Then
            MessageBox.Show("Invalid Point. Point '" & thePoint.strPointID & "' requires an Easting coordinate.", _
                "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If (thePoint.dblEasting <> -99999) And (thePoint.dblNorthing = -99999) Then
            MessageBox.Show("Invalid Point. Point '" & thePoint.strPointID & "' requires a Northing coordinate.", _
                "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If ((thePoint.sngNorthErrEst.ToString IsNot Nothing) AndAlso Not IsNumeric(thePoint.sngNorthErrEst)) Then
            MessageBox.Show("Invalid Point. The northing error estimate for point '" & thePoint.strPointID & "' is invalid.", _
                "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If ((thePoint.sngEastErrEst.ToString IsNot Nothing) AndAlso Not IsNumeric(thePoint.sngEastErrEst)) Then
            MessageBox.Show("Invalid Point. The easting error estimate for point '" & thePoint.strPointID & "' is invalid.", _
                "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If ((thePoint.sngElevErrEst.ToString IsNot Nothing) AndAlso Not IsNumeric(thePoint.sngElevErrEst)) Then
            MessageBox.Show("Invalid Point. The elevation error estimate for point '" & thePoint.strPointID & "' is invalid.", _
                "Invalid Point", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' If it has made it through all the checks, it must be good.
        Return True

    End Function
    ''' <summary>
    ''' The from-point must be found by EXPORT_ISA_HorControlPoint, so its control G02 must be read
    ''' before the azimuth.
    ''' </summary>
    Private Function EXPORT_VALID_Azimuth(ByVal theAzimuth As EXPORT_Azimuth) As Boolean
        If theAzimuth.strFromPointID = Nothing Then
            MessageBox.Show("Invalid Azimuth. The azimuth requires a From Point ID.", _
                "Invalid Azimuth", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If Not EXPORT_ISA_HorControlPoint(theAzimuth.strFromPointID) Then
            MessageBox.Show("Invalid Azimuth. The from Point ID '" & theAzimuth.strFromPointID & "' is not a valid horizontal control point.", _
                "Invalid Azimuth", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If theAzimuth.strToPointID = Nothing Then
            MessageBox.Show("Invalid Azimuth. The azimuth requires a To Point ID.", _
                "Invalid Azimuth", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If theAzimuth.strAzimuth = Nothing Then
            MessageBox.Show("Invalid Azimuth. An azimuth is required.", _
                "Invalid Azimuth", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If (theAzimuth.sngAzErrEst.ToString IsNot Nothing) AndAlso (Not IsNumeric(theAzimuth.sngAzErrEst)) Then
            MessageBox.Show("Invalid Azimuth. The error estimate is invalid for azimuth '" & theAzimuth.strFromPointID & "-" & theAzimuth.strToPointID & "'.", _
               "Invalid Azimuth", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' If it has made it through all the checks, it must be good.
        Return True

    End Function
    ''' <summary>
    ''' Output order: PR, optional TK, AC:PR, VR, filter remarks, ZN, HD, VD and UL, the remaining
    ''' header, then one AC:PD block per kept point, a CP line, and the chain list between BG and EG
    ''' followed by another CP line. Points go out in array order, which is sorted when bWriteSorted
    ''' was set.
    ''' </summary>
    Private Function EXPORT_WRITE_PAC(ByVal strPACFile As String, ByVal bWriteHor As Boolean, ByVal bWriteVert As Boolean, ByVal bWriteSorted As Boolean) As Boolean
        Dim PACfile As StreamWriter
        Dim lngPoint As Integer
        Dim lngChain As Integer
        Dim intSDMSTagPos As Integer = -1
        Dim intSDMSTagEndPos As Integer = -1
        Dim strPRTag As String = Nothing
        Dim strTKTag As String = Nothing
        Dim strProcHeader As String = Nothing

        EXPORT_WRITE_PAC = False

        ' Strip off and store the PR and TK Tags.
        ' This is done so they will not get converted into optional tags later.
        If Not String.IsNullOrEmpty(strProjHeader) Then

            strProcHeader = strProjHeader.Replace(Space(1), Space(2))
            strProcHeader = SDMS_PARSE_ExpandedDesc(strProcHeader)
            strProcHeader = strProcHeader.Replace(Space(2), Space(1))

            ' Extract the Project Record
            If strProjHeader.Contains("PR:") Then
                ' PR and TK are cut out of the parsed header so each is written once at the top,
                ' and each must be followed by a line break there. The removal length adds the two
                ' CRLF characters: "PR:JOB1" followed by CRLF at position 0 removes nine
                ' characters. SDMS_PARSE_ExpandedDesc breaks lines with vbCrLf, which is searched
                ' for here (Environment.NewLine is a bare LF on Linux).
                intSDMSTagPos = strProcHeader.IndexOf("PR:")
                intSDMSTagEndPos = strProcHeader.IndexOf(vbCrLf, intSDMSTagPos)
                strPRTag = strProcHeader.Substring(intSDMSTagPos, intSDMSTagEndPos - intSDMSTagPos)

                ' Remove the PR tag.
                strProcHeader = strProcHeader.Remove(intSDMSTagPos, (intSDMSTagEndPos - intSDMSTagPos) + 2)
            End If

            ' Extract the Task Record
            If strProjHeader.Contains("TK:") Then
                intSDMSTagPos = strProcHeader.IndexOf("TK:")
                intSDMSTagEndPos = strProcHeader.IndexOf(vbCrLf, intSDMSTagPos)
                strTKTag = strProcHeader.Substring(intSDMSTagPos, intSDMSTagEndPos - intSDMSTagPos)

                ' Remove the TK tag.
                strProcHeader = strProcHeader.Remove(intSDMSTagPos, (intSDMSTagEndPos - intSDMSTagPos) + 2)
            End If
        End If

        PACfile = File.CreateText(strPACFile)

        ' Write the Project and Task tag.
        If String.IsNullOrEmpty(strPRTag) Then
            ' Without a PR tag in the header, gsTempJob is written as the project.
            PACfile.WriteLine("PR:" & gsTempJob)
        Else
            PACfile.WriteLine(strPRTag)
        End If

        ' Write the TK if it was found
        If Not String.IsNullOrEmpty(strTKTag) Then
            PACfile.WriteLine(strTKTag)
        End If

        ' Create a Parent relationship
        PACfile.WriteLine("AC:PR")

        ' Write Processor vers
        PACfile.WriteLine("VR:" & My.Application.Info.Title & Space(1) _
            & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." _
            & My.Application.Info.Version.MajorRevision & "." & My.Application.Info.Version.MinorRevision)

        ' Write all the filter info
        EXPORT_WRITE_FilterMetadata(PACfile, bWriteHor, bWriteVert, bWriteSorted)

        ' Write NGS, HD, VD, UL to file if they were not in Optional Tags
        If Not String.IsNullOrEmpty(strNGSZone) And String.IsNullOrEmpty(EXPORT_GET_SDMSTag("ZN:")) Then
            ' The first-point values are written only when the header carries no such tag, because
            ' the header is written after them and would repeat it. After a manual conversion
            ' these lookups find the translator's values.
            PACfile.WriteLine("ZN:" & strNGSZone)
        End If

        If Not String.IsNullOrEmpty(strHorDatum) And String.IsNullOrEmpty(EXPORT_GET_SDMSTag("HD:")) Then
            PACfile.WriteLine("HD:" & strHorDatum)
        End If

        If Not String.IsNullOrEmpty(strVertDatum) And String.IsNullOrEmpty(EXPORT_GET_SDMSTag("VD:")) Then
            PACfile.WriteLine("VD:" & strVertDatum)
        End If

        If Not String.IsNullOrEmpty(strLinearUnits) And String.IsNullOrEmpty(EXPORT_GET_SDMSTag("UL:")) Then
            PACfile.WriteLine("UL:" & strLinearUnits)
        End If

        ' Write the Project Header, except for the processor version and export parms,
        ' since this data is consider proprietary.
        If Not String.IsNullOrEmpty(strProcHeader) Then
            PACfile.WriteLine(strProcHeader)
        End If

        ' Write the Point Data
        If Not aExportPoints Is Nothing Then
            For lngPoint = 0 To aExportPoints.GetUpperBound(0)

                If aExportPoints(lngPoint).bWrite2File Then
                    PACfile.WriteLine("AC:PD")
                    PACfile.WriteLine("PN:" & aExportPoints(lngPoint).strPointID)

                    ' Write the Northing and Easting coordinates
                    If bWriteHor Then
                        ' With bWriteHor or bWriteVert off, the -99999 marker is written instead,
                        ' so every block keeps its YY, XX and ZZ lines.
                        PACfile.WriteLine("YY:" & aExportPoints(lngPoint).dblNorthing.ToString("F4"))
                        PACfile.WriteLine("XX:" & aExportPoints(lngPoint).dblEasting.ToString("F4"))
                    Else
                        PACfile.WriteLine("YY:-99999")
                        PACfile.WriteLine("XX:-99999")
                    End If

                    ' Write the Elevation coordinate
                    If bWriteVert Then
                        PACfile.WriteLine("ZZ:" & aExportPoints(lngPoint).dblElevation.ToString("F4"))
                    Else
                        PACfile.WriteLine("ZZ:-99999")
                    End If

                    ' Write the Error Estimate tags.
                    If (aExportPoints(lngPoint).sngEastErrEst <> 0) And bWriteHor Then
                        ' An estimate is written only when it is nonzero and its axis is written;
                        ' Tag filters rely on zero to drop it.
                        PACfile.WriteLine("SX:" & aExportPoints(lngPoint).sngEastErrEst.ToString("F4"))
                    End If
                    If (aExportPoints(lngPoint).sngNorthErrEst <> 0) And bWriteHor Then
                        PACfile.WriteLine("SY:" & aExportPoints(lngPoint).sngNorthErrEst.ToString("F4"))
                    End If
                    If (aExportPoints(lngPoint).sngElevErrEst <> 0) And bWriteVert Then
                        PACfile.WriteLine("SZ:" & aExportPoints(lngPoint).sngElevErrEst.ToString("F4"))
                    End If

                    ' Write the Feature
                    If Not String.IsNullOrEmpty(aExportPoints(lngPoint).strFeature) Then
                        PACfile.WriteLine("FE:" & aExportPoints(lngPoint).strFeature)
                    End If

                    ' Write the Geometry
                    If Not String.IsNullOrEmpty(aExportPoints(lngPoint).strGeometry) Then
                        PACfile.WriteLine("GM:" & aExportPoints(lngPoint).strGeometry)
                    End If

                    ' Write the Short Desc
                    If Not String.IsNullOrEmpty(aExportPoints(lngPoint).strShortDesc) Then
                        ' When the feature had a hyphen, both the short and the full description
                        ' go out as separate PD: lines.
                        PACfile.WriteLine("PD:" & aExportPoints(lngPoint).strShortDesc)
                    End If

                    ' Write the Point Desc
                    If Not String.IsNullOrEmpty(aExportPoints(lngPoint).strPointDesc) Then
                        PACfile.WriteLine("PD:" & aExportPoints(lngPoint).strPointDesc)
                    End If

                    ' Write any Optional tags
                    If Not String.IsNullOrEmpty(aExportPoints(lngPoint).strOptionalTags) Then
                        PACfile.WriteLine(aExportPoints(lngPoint).strOptionalTags)
                    End If

                End If
            Next

            ' Write remark which gives the CP: tag context
            PACfile.WriteLine("CP:" & DateTime.Now.ToString("MM/dd/yyyy H:mm:ss"))
        End If

        ' Write the Chain Data.  This is OPTIONAL, no chain data does NOT mean don't write new file.
        If Not aExportChains Is Nothing Then
            PACfile.WriteLine("BG:BEGIN CHAIN LIST")

            For lngChain = 0 To aExportChains.GetUpperBound(0)

                If aExportChains(lngChain).bWrite2File Then
                    ' FE is written for every kept chain, even when empty, since no filter clears
                    ' a chain's feature.
                    PACfile.WriteLine("AC:CH")

                    ' Write the Feature
                    PACfile.WriteLine("FE:" & aExportChains(lngChain).strFeature)

                    ' Write the Chain Description
                    If aExportChains(lngChain).strChainDesc <> Nothing Then
                        PACfile.WriteLine(aExportChains(lngChain).strChainDesc)
                    End If

                    ' Write the Fig Code
                    If aExportChains(lngChain).strFigCode <> Nothing Then
                        PACfile.WriteLine("FG:" & aExportChains(lngChain).strFigCode)
                    End If

                    ' Write the Point List
                    PACfile.WriteLine(aExportChains(lngChain).strPointList)

                End If
            Next

            ' Write remark which gives the CP: tag context
            PACfile.WriteLine("EG:END CHAIN LIST")
            PACfile.WriteLine("CP:" & DateTime.Now.ToString("MM/dd/yyyy H:mm:ss"))
        End If

        PACfile.Close()

        Return True

    End Function
    ''' <summary>
    ''' Writes every kept point, from the XYZ and CCC files alike, as an AC:OS block with YC, XC and
    ''' ZC. Unlike the PAC writer, it keeps PR and TK inside the header and writes the error
    ''' estimates after the optional tags. Azimuths are only noted as present.
    ''' </summary>
    Private Function EXPORT_WRITE_CTL(ByVal strCTLFile As String, ByVal bWriteHor As Boolean, ByVal bWriteVert As Boolean, ByVal bWriteSorted As Boolean) As Boolean
        Dim CTLFile As StreamWriter
        Dim lngPoint As Integer
        Dim strProcHeader As String = Nothing

        EXPORT_WRITE_CTL = False
        CTLFile = File.CreateText(strCTLFile)

        ' Write the Project and Task tag.
        CTLFile.WriteLine("AC:PR")

        ' Write Processor vers
        CTLFile.WriteLine("VR:" & My.Application.Info.Title & Space(1) _
            & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." _
            & My.Application.Info.Version.MajorRevision & "." & My.Application.Info.Version.MinorRevision)

        If Not aExportAzimuths Is Nothing Then
            CTLFile.WriteLine("CM:CONTROL AZIMUTHS EXIST BUT NOT WRITTEN TO FILE")
        End If

        ' Write all the filter info
        EXPORT_WRITE_FilterMetadata(CTLFile, bWriteHor, bWriteVert, bWriteSorted)

        ' Write the Project Header
        If Not String.IsNullOrEmpty(strProjHeader) Then
            strProcHeader = strProjHeader.Replace(Space(1), Space(2))
            strProcHeader = SDMS_PARSE_ExpandedDesc(strProcHeader)
            strProcHeader = strProcHeader.Replace(Space(2), Space(1))
        End If

        ' Write NGS, HD, VD, UL to file if they were not in Optional Tags
        If Not String.IsNullOrEmpty(strNGSZone) And String.IsNullOrEmpty(EXPORT_GET_SDMSTag("ZN:")) Then
            CTLFile.WriteLine("ZN:" & strNGSZone)
        End If

        If Not String.IsNullOrEmpty(strHorDatum) And String.IsNullOrEmpty(EXPORT_GET_SDMSTag("HD:")) Then
            CTLFile.WriteLine("HD:" & strHorDatum)
        End If

        If Not String.IsNullOrEmpty(strVertDatum) And String.IsNullOrEmpty(EXPORT_GET_SDMSTag("VD:")) Then
            CTLFile.WriteLine("VD:" & strVertDatum)
        End If

        If Not String.IsNullOrEmpty(strLinearUnits) And String.IsNullOrEmpty(EXPORT_GET_SDMSTag("UL:")) Then
            CTLFile.WriteLine("UL:" & strLinearUnits)
        End If

        If Not String.IsNullOrEmpty(strProcHeader) Then
            CTLFile.WriteLine(strProcHeader)
        End If

        ' Write the Point Data
        If Not aExportPoints Is Nothing Then
            For lngPoint = 0 To aExportPoints.GetUpperBound(0)
                If aExportPoints(lngPoint).bWrite2File Then
                    CTLFile.WriteLine("AC:OS")
                    CTLFile.WriteLine("PN:" & aExportPoints(lngPoint).strPointID)

                    ' Write the Northing and Easting coordinates
                    If bWriteHor Then
                        CTLFile.WriteLine("YC:" & aExportPoints(lngPoint).dblNorthing.ToString("F4"))
                        CTLFile.WriteLine("XC:" & aExportPoints(lngPoint).dblEasting.ToString("F4"))
                    Else
                        CTLFile.WriteLine("YC:-99999")
                        CTLFile.WriteLine("XC:-99999")
                    End If

                    ' Write the Elevation coordinate
                    If bWriteVert Then
                        CTLFile.WriteLine("ZC:" & aExportPoints(lngPoint).dblElevation.ToString("F4"))
                    Else
                        CTLFile.WriteLine("ZC:-99999")
                    End If

                    ' Write the Short Desc
                    If Not String.IsNullOrEmpty(aExportPoints(lngPoint).strShortDesc) Then
                        CTLFile.WriteLine("PD:" & aExportPoints(lngPoint).strShortDesc)
                    End If

                    ' Write the Point Desc
                    If Not String.IsNullOrEmpty(aExportPoints(lngPoint).strPointDesc) Then
                        CTLFile.WriteLine("PD:" & aExportPoints(lngPoint).strPointDesc)
                    End If

                    ' Write the Feature
                    If Not String.IsNullOrEmpty(aExportPoints(lngPoint).strFeature) Then
                        CTLFile.WriteLine("FE:" & aExportPoints(lngPoint).strFeature)
                    End If

                    ' Write the Geometry
                    If Not String.IsNullOrEmpty(aExportPoints(lngPoint).strGeometry) Then
                        CTLFile.WriteLine("GM:" & aExportPoints(lngPoint).strGeometry)
                    End If

                    ' Write Optional Tags.
                    If Not String.IsNullOrEmpty(aExportPoints(lngPoint).strOptionalTags) Then
                        CTLFile.WriteLine(aExportPoints(lngPoint).strOptionalTags)
                    End If

                    ' Write the Coordinate Error Estimates
                    If (aExportPoints(lngPoint).sngEastErrEst <> 0) And bWriteHor Then
                        CTLFile.WriteLine("SX:" & aExportPoints(lngPoint).sngEastErrEst.ToString("F4"))
                    End If
                    If (aExportPoints(lngPoint).sngNorthErrEst <> 0) And bWriteHor Then
                        CTLFile.WriteLine("SY:" & aExportPoints(lngPoint).sngNorthErrEst.ToString("F4"))
                    End If
                    If (aExportPoints(lngPoint).sngElevErrEst <> 0) And bWriteVert Then
                        CTLFile.WriteLine("SZ:" & aExportPoints(lngPoint).sngElevErrEst.ToString("F4"))
                    End If
                End If
            Next
        End If

        CTLFile.Close()

        Return True

    End Function
    ''' <summary>
    ''' Column settings come from the Export Delimited key under HKLM; without the key nothing is
    ''' written and False is returned. Each line has six columns at positions 0 to 5 with every
    ''' delimiter written, so a disabled field leaves an empty column. A position outside 0 to 5
    ''' throws, and when two fields share a position the later one wins, in the order PN, XX, YY,
    ''' ZZ, FE, PD. With default settings a line reads "101,5000.0000,2000.0000,10.0000,CURB,OAK
    ''' TREE", easting before northing.
    ''' </summary>
    Private Function EXPORT_WRITE_Delimited(ByVal strDelPointsFile As String) As Boolean
        Dim sLineWrite(,) As String
        Dim regkey As RegistryKey = Nothing
        Dim strDelimiter As String = Nothing
        Dim lngPoint As Integer
        Dim bPN As Boolean
        Dim bXX As Boolean
        Dim bYY As Boolean
        Dim bZZ As Boolean
        Dim bFE As Boolean
        Dim bPD As Boolean
        Dim intPNPos As Integer
        Dim intXXPos As Integer
        Dim intYYPos As Integer
        Dim intZZPos As Integer
        Dim intFEPos As Integer
        Dim intPDPos As Integer
        Dim SDMSDelFile As StreamWriter
        Dim lngLine As Integer

        EXPORT_WRITE_Delimited = False

        ' Open the Del settings registry key.
        regkey = Registry.CurrentUser.OpenSubKey("Software\SDMS Processor\Export Delimited", False)
        If regkey Is Nothing Then
            MessageBox.Show("Delimited file settings could not be retrieved.", "Delimite File Settings Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            EXPORT_WRITE_Delimited = False
            Exit Function
        End If

        ' Get the actual settings.
        strDelimiter = CType(regkey.GetValue("Delimiter", ","), String)
        intPNPos = CType(regkey.GetValue("PN Position", "0"), Integer)
        bPN = CType(regkey.GetValue("PN Write", True), Boolean)
        intXXPos = CType(regkey.GetValue("XX Position", "1"), Integer)
        bXX = CType(regkey.GetValue("XX Write", True), Boolean)
        intYYPos = CType(regkey.GetValue("YY Position", "2"), Integer)
        bYY = CType(regkey.GetValue("YY Write", True), Boolean)
        intZZPos = CType(regkey.GetValue("ZZ Position", "3"), Integer)
        bZZ = CType(regkey.GetValue("ZZ Write", True), Boolean)
        intFEPos = CType(regkey.GetValue("FE Position", "4"), Integer)
        bFE = CType(regkey.GetValue("FE Write", True), Boolean)
        intPDPos = CType(regkey.GetValue("PD Position", "5"), Integer)
        bPD = CType(regkey.GetValue("PD Write", True), Boolean)
        regkey.Close()

        ' Store the Delimited array.  The default array dimensions are 6, 1.
        ReDim sLineWrite(5, 0)
        ' The array starts with one empty row, so if every point is filtered out a single line of
        ' five delimiters is written.
        lngLine = -1
        SDMSDelFile = File.CreateText(strDelPointsFile)

        ' Create SDMSDel file
        If Not aExportPoints Is Nothing Then
            For lngPoint = 0 To aExportPoints.GetUpperBound(0)
                If aExportPoints(lngPoint).bWrite2File Then
                    lngLine = lngLine + 1

                    ReDim Preserve sLineWrite(5, lngLine)

                    ' If bWrite is True, write the Point Tag to this Column.
                    If bPN Then sLineWrite(intPNPos, lngLine) = aExportPoints(lngPoint).strPointID
                    If bXX Then sLineWrite(intXXPos, lngLine) = aExportPoints(lngPoint).dblEasting.ToString("F4")
                    If bYY Then sLineWrite(intYYPos, lngLine) = aExportPoints(lngPoint).dblNorthing.ToString("F4")
                    If bZZ Then sLineWrite(intZZPos, lngLine) = aExportPoints(lngPoint).dblElevation.ToString("F4")
                    If bFE Then sLineWrite(intFEPos, lngLine) = aExportPoints(lngPoint).strFeature

                    If bPD Then
                        ' If bPD is True, find the type of Point Description to write to the Array.
                        If aExportPoints(lngPoint).strPointDesc IsNot Nothing Then
                            ' The full description wins. Line breaks become spaces and every "PD:"
                            ' is removed, so "OAK TREE" CRLF "PD:24 IN" gives "OAK TREE 24 IN".
                            sLineWrite(intPDPos, lngLine) = aExportPoints(lngPoint).strPointDesc.Replace(Environment.NewLine, Space(1)).Replace("PD:", Nothing)
                        ElseIf aExportPoints(lngPoint).strShortDesc IsNot Nothing Then
                            sLineWrite(intPDPos, lngLine) = aExportPoints(lngPoint).strShortDesc.Replace(Environment.NewLine, Space(1))
                        End If
                    End If
                End If
            Next

            ' Write the Delimited Array.
            For lngLine = 0 To sLineWrite.GetUpperBound(1)
                SDMSDelFile.WriteLine(sLineWrite(0, lngLine) & strDelimiter _
                                      & sLineWrite(1, lngLine) & strDelimiter _
                                      & sLineWrite(2, lngLine) & strDelimiter _
                                      & sLineWrite(3, lngLine) & strDelimiter _
                                      & sLineWrite(4, lngLine) & strDelimiter _
                                      & sLineWrite(5, lngLine))
            Next
        End If

        SDMSDelFile.Close()

        Return True

    End Function
    ''' <summary>
    ''' Records the export options and each filter as CM: remarks, with the response directly after
    ''' the operator. Example: "CM:POINT FILTER 'FE:=CURB' NOT WRITTEN TO FILE", or "'FE:ALL'" for
    ''' an ALL filter.
    ''' </summary>
    Private Sub EXPORT_WRITE_FilterMetadata(ByRef fileSWrite As TextWriter, ByVal bWriteHor As Boolean, ByVal bWriteVert As Boolean, ByVal bWriteSorted As Boolean)
        Dim lngFilter As Integer

        If Not bWriteHor Then
            fileSWrite.WriteLine("CM:HORIZONTAL COORDINATES NOT WRITTEN TO FILE")
        End If

        If Not bWriteVert Then
            fileSWrite.WriteLine("CM:VERTICAL COORDINATES NOT WRITTEN TO FILE")
        End If

        If bWriteSorted Then
            fileSWrite.WriteLine("CM:POINT WRITTEN IN SORTED ORDER")
        End If

        ' Write all the Filter information
        If Not aExportFilters Is Nothing Then
            For lngFilter = 0 To aExportFilters.GetUpperBound(0)
                Select Case aExportFilters(lngFilter).strType
                    Case "Tag"
                        fileSWrite.WriteLine("CM:TAG FILTER '" & aExportFilters(lngFilter).strTag _
                            & ":" & aExportFilters(lngFilter).strOperator _
                            & aExportFilters(lngFilter).strResponse _
                            & "' NOT WRITTEN TO FILE")
                    Case "Point"
                        fileSWrite.WriteLine("CM:POINT FILTER '" & aExportFilters(lngFilter).strTag _
                            & ":" & aExportFilters(lngFilter).strOperator _
                            & aExportFilters(lngFilter).strResponse _
                            & "' NOT WRITTEN TO FILE")
                    Case "Chain"
                        fileSWrite.WriteLine("CM:CHAIN FILTER '" & aExportFilters(lngFilter).strTag _
                            & ":" & aExportFilters(lngFilter).strOperator _
                            & aExportFilters(lngFilter).strResponse _
                            & "' NOT WRITTEN TO FILE")
                End Select
            Next
        End If

    End Sub
    ''' <summary>
    ''' Case-insensitive ID lookup that returns the first match or -1. aExportPoints must not be
    ''' Nothing.
    ''' </summary>
    Private Function EXPORT_GET_PointIndex(ByVal strPointID As String) As Integer
        Dim lngPoint As Integer
        For lngPoint = 0 To UBound(aExportPoints)
            If aExportPoints(lngPoint).strPointID.ToUpper = strPointID.ToUpper Then
                Return lngPoint
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' The first case-insensitive match decides, and a later point with the same ID is never
    ''' checked.
    ''' </summary>
    Private Function EXPORT_ISA_HorControlPoint(ByVal strPointID As String) As Boolean
        Dim lngPoint As Integer
        For lngPoint = 0 To UBound(aExportPoints)
            If aExportPoints(lngPoint).strPointID.ToUpper = strPointID.ToUpper Then
                If aExportPoints(lngPoint).bIsHorControl Then
                    Return True
                Else
                    Return False
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Reads the 1D F multiplier, the number after the last "IS" on its line: "... MULTIPLIER IS
    ''' 2.45" gives 2.45. The search stops at the adjusted elevation table header. A missing file or
    ''' line leaves 0, since False converts to 0.
    ''' </summary>
    Private Sub EXPORT_READ_1D(ByVal str1DFile As String)
        Dim s1dFile As StreamReader
        Dim sLine As String = Nothing
        Dim intPos As Integer = -1

        If Not File.Exists(str1DFile) Then
            sng1DFMult = False
        Else
            s1dFile = File.OpenText(str1DFile)

            Do While s1dFile.Peek <> -1
                sLine = s1dFile.ReadLine
                ' Get EFBP 1D 95% conf level f stat standerr multiplier
                If sLine.Contains("95% CONFIDENCE F STATISTIC STANDARD ERROR MULTIPLIER") Then
                    intPos = sLine.LastIndexOf("IS")
                    sng1DFMult = CType(sLine.Substring(intPos + 2), Single)
                    Exit Do
                ElseIf sLine.Contains("STATION") And sLine.Contains("ADJUSTED ELEV.") And sLine.Contains("STANDARD ERROR") Then
                    Exit Do
                End If
            Loop
            s1dFile.Close()

            If intPos = -1 Then sng1DFMult = False
        End If

    End Sub
    ''' <summary>
    ''' The same for the 2D multiplier; the search stops at "RESULTS OF ADJUSTMENT".
    ''' </summary>
    Private Sub EXPORT_READ_2D(ByVal str2DFile As String)
        Dim s2dFile As StreamReader
        Dim sLine As String = Nothing
        Dim intPos As Integer = -1

        If Not File.Exists(str2DFile) Then
            sng2DFMult = False
        Else
            s2dFile = File.OpenText(str2DFile)

            Do While s2dFile.Peek <> -1
                sLine = s2dFile.ReadLine
                ' Get EFBP 2D 95% conf level f stat standerr multiplier
                If sLine.Contains("95% CONFIDENCE F STATISTIC STANDARD ERROR MULTIPLIER") Then
                    intPos = sLine.LastIndexOf("IS")
                    sng2DFMult = CType(sLine.Substring(intPos + 2), Single)
                    Exit Do
                ElseIf sLine.Contains("RESULTS OF ADJUSTMENT") Then
                    Exit Do
                End If
            Loop
            s2dFile.Close()

            If intPos = -1 Then sng2DFMult = False
        End If

    End Sub
    ''' <summary>
    ''' Runs one whole export, and the order of steps matters. The 1D and 2D multipliers are read
    ''' before the XYZ file because the XYZ reader divides error estimates by them. The CCC reader
    ''' merges into points the XYZ reader created. The OBS header is read before conversion because
    ''' conversion looks up CS, ZN, HD, VD, UL and GD tags in it and appends its own remark to it.
    ''' Conversion runs before filtering so coordinate filters see the converted values.
    ''' </summary>
    Public Function EXPORT_WRITE_File(ByVal intExportType As ExportType, ByVal strExportFile As String, ByVal bWriteHor As Boolean, ByVal bWriteVert As Boolean, _
            ByVal bWriteSorted As Boolean, ByVal bConvertCoords As Boolean) As Boolean
        'Module scope
        ' aExportFilters, aExportPoints, aExportChains, and aExportAzimuths
        ' strNGSZone, strHorDatum, strVertDatum, strLinearUnits
        ' sng1DFMult and sng2DFMult

        EXPORT_WRITE_File = False

        ' Only the Delimited path skips EXPORT_CONVERT_Coords when bConvertCoords is False. CTL
        ' and PAC always call it, and with False it still runs the translator in Automatic mode
        ' whenever zone, horizontal datum and linear units are known, which can add CA, SF, HG,
        ' LT, LG and HE tags to the points.
        Select Case intExportType

            Case ExportType.CTLFile
                EXPORT_READ_1D(gsJob + ".1D")
                EXPORT_READ_2D(gsJob + ".2D")

                ' Read data into the Export Array
                If Not EXPORT_READ_XYZ(gsJob + ".XYZ") Then Exit Select
                ' The CCC reader must follow the XYZ reader, because it looks up and appends to
                ' the points array that reader filled.
                If Not EXPORT_READ_CCC(gsJob + ".CCC") Then Exit Select
                ' CTL and Delimited need only the header remarks. PAC reads the whole OBS file
                ' with EXPORT_READ_OBS, which also collects the header, so the two readers must
                ' not both run for one export or the header is stored twice.
                If Not EXPORT_READ_OBSHeader(gsJob + ".OBS") Then Exit Select

                ' Convert NGS coords into different zones if desired
                If Not EXPORT_CONVERT_Coords(bConvertCoords) Then Exit Select

                ' Sort the Array if desired
                If bWriteSorted Then Array.Sort(aExportPoints)

                ' Apply the Filters
                If Not EXPORT_FILTERS_Apply() Then Exit Select

                ' Write the data into the CTL file
                If Not EXPORT_WRITE_CTL(strExportFile, bWriteHor, bWriteVert, bWriteSorted) Then Exit Select

                EXPORT_WRITE_File = True

            Case ExportType.DelimitedFile
                ' Read data into the Export Array
                EXPORT_READ_1D(gsJob + ".1D")
                EXPORT_READ_2D(gsJob + ".2D")
                ' No CCC file is read here, so only XYZ points reach the delimited file.
                If Not EXPORT_READ_XYZ(gsJob + ".XYZ") Then Exit Select
                If Not EXPORT_READ_OBSHeader(gsJob + ".OBS") Then Exit Select

                ' Convert NGS coords into different zones if desired
                If bConvertCoords Then
                    If Not EXPORT_CONVERT_Coords(bConvertCoords) Then Exit Select
                End If

                ' Sort the Array if desired
                If bWriteSorted Then Array.Sort(aExportPoints)

                ' Apply the Filters
                If Not EXPORT_FILTERS_Apply() Then Exit Select

                ' Write the data into the Delimited file
                If Not EXPORT_WRITE_Delimited(strExportFile) Then Exit Select

                EXPORT_WRITE_File = True

            ' PAC reads no CCC file either, so stations known only from the CCC file are not
            ' written; chains come from the OBS file.
            Case ExportType.PACFile
                EXPORT_READ_1D(gsJob + ".1D")
                EXPORT_READ_2D(gsJob + ".2D")

                ' Read data into the Export Array
                If Not EXPORT_READ_XYZ(gsJob + ".XYZ") Then Exit Select
                If Not EXPORT_READ_OBS(gsJob + ".OBS") Then Exit Select

                ' Convert NGS coords into different zones if desired
                If Not EXPORT_CONVERT_Coords(bConvertCoords) Then Exit Select

                ' Sort the Array if desired
                If bWriteSorted Then Array.Sort(aExportPoints)

                ' Apply the Filters
                If Not EXPORT_FILTERS_Apply() Then Exit Select

                ' Write the data into the PAC file
                If Not EXPORT_WRITE_PAC(strExportFile, bWriteHor, bWriteVert, bWriteSorted) Then Exit Select

                EXPORT_WRITE_File = True
        End Select

        ' Reset the module data
        aExportFilters = Nothing
        aExportPoints = Nothing
        aExportAzimuths = Nothing
        aExportChains = Nothing
        strProjHeader = Nothing
        strHorDatum = Nothing
        strVertDatum = Nothing
        strNGSZone = Nothing
        strLinearUnits = Nothing
        sng1DFMult = -1
        sng2DFMult = -1

        Return EXPORT_WRITE_File
    End Function
    ''' <summary>
    ''' Sends all points through the external UnivTran program via tccin.tmp and tccout.tmp in the
    ''' translator folder. Returns True when no conversion is needed or it succeeded, and False only
    ''' in manual mode when the translator is missing or gives no output; automatic mode never fails
    ''' the export. Points are sent before filtering, so points that filters later drop are
    ''' converted too.
    ''' </summary>
    Public Function EXPORT_CONVERT_Coords(ByVal bManualConvert As Boolean) As Boolean
        Dim strTranPath As String = Nothing
        Dim strCSTag As String = Nothing
        Dim strNGSZoneTag As String = Nothing
        Dim strHorDatumTag As String = Nothing
        Dim strVertDatumTag As String = Nothing
        Dim strLinUnitTag As String = Nothing
        Dim strGeoidTag As String = Nothing
        Dim TranCTLFileS As StreamWriter
        Dim TranCTLFileR As StreamReader
        Dim lngPoint As Integer = 0
        Dim strLineRead As String = Nothing
        Dim strLineWrite As String = Nothing
        Dim sLine() As String
        Dim bConverted As Boolean = False

        ' The returned path is joined to file names with no separator, so it must end with one.
        strTranPath = TRANSLATOR_GET_Path(False)
        If String.IsNullOrEmpty(strTranPath) Then
            If Not bManualConvert Then
                bConverted = True
            Else
                MessageBox.Show("Changing the output coordinate system requires SDMS Translator.  Please install SDMS Translator.", _
                    "SDMS Translator Required", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bConverted = False
            End If
            Return bConverted
        End If

        ' Gather the SDMS tags
        strCSTag = EXPORT_GET_SDMSTag("CS:")
        strNGSZoneTag = EXPORT_GET_SDMSTag("ZN:")
        strHorDatumTag = EXPORT_GET_SDMSTag("HD:")
        strVertDatumTag = EXPORT_GET_SDMSTag("VD:")
        strLinUnitTag = EXPORT_GET_SDMSTag("UL:")
        strGeoidTag = EXPORT_GET_SDMSTag("GD:")

        ' In EFBP data, all points should have the same NGS Zone, Horizontal Datum, and
        ' Linear Units.  However, the Vertical Datum will be OF for some and blank for others.
        ' To maintain this, simply store the NGS Zone, Horizontal Datum, and Linear Units of the first point.
        If String.IsNullOrEmpty(strNGSZoneTag) And Not String.IsNullOrEmpty(strNGSZone) Then strNGSZoneTag = strNGSZone
        ' Tags found in the project header take precedence; the first-point values fill only the
        ' empty tags, here and on the neighbouring lines.
        If String.IsNullOrEmpty(strHorDatumTag) And Not String.IsNullOrEmpty(strHorDatum) Then strHorDatumTag = strHorDatum
        If String.IsNullOrEmpty(strVertDatumTag) And Not String.IsNullOrEmpty(strVertDatum) Then strVertDatumTag = strVertDatum
        If String.IsNullOrEmpty(strLinUnitTag) And Not String.IsNullOrEmpty(strLinearUnits) Then strLinUnitTag = strLinearUnits

        ' Validate the Minimum coordinate data.
        ' If the user did NOT want to manually convert and these tags
        ' are null, it means they wanted to stay in the original system
        ' so do not convert the file.
        If (Not bManualConvert) AndAlso (String.IsNullOrEmpty(strNGSZoneTag) Or String.IsNullOrEmpty(strHorDatumTag) Or String.IsNullOrEmpty(strLinUnitTag)) Then
            bConverted = True
            Return bConverted
        End If

        ' Write the transfile
        TranCTLFileS = File.CreateText(strTranPath & "tccin.tmp")
        TranCTLFileS.WriteLine(My.Application.Info.Title & Space(1) _
            & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." _
            & My.Application.Info.Version.MajorRevision & "." & My.Application.Info.Version.MinorRevision)
        TranCTLFileS.WriteLine(DateTime.Now.ToString("MM/dd/yyyy H:mm:ss"))
        If bManualConvert Then
            TranCTLFileS.WriteLine("Manual")
        Else
            TranCTLFileS.WriteLine("Automatic")
        End If
        TranCTLFileS.WriteLine("Plane")
        TranCTLFileS.WriteLine(strCSTag)
        TranCTLFileS.WriteLine(strNGSZoneTag)
        TranCTLFileS.WriteLine(strHorDatumTag)
        TranCTLFileS.WriteLine(strVertDatumTag)
        TranCTLFileS.WriteLine(strLinUnitTag)
        TranCTLFileS.WriteLine(strLinUnitTag)
        TranCTLFileS.WriteLine("Orthometric")
        TranCTLFileS.WriteLine(strGeoidTag)
        For lngPoint = 0 To aExportPoints.GetUpperBound(0)
            TranCTLFileS.WriteLine(aExportPoints(lngPoint).strPointID & "," _
                & aExportPoints(lngPoint).dblNorthing.ToString("F4") & "," _
                & aExportPoints(lngPoint).dblEasting.ToString("F4") & "," _
                & aExportPoints(lngPoint).dblElevation.ToString("F4") & "," _
                & aExportPoints(lngPoint).sngNorthErrEst.ToString("F4") & "," _
                & aExportPoints(lngPoint).sngEastErrEst.ToString("F4") & "," _
                & aExportPoints(lngPoint).sngElevErrEst.ToString("F4"))
        Next
        TranCTLFileS.Close()

        ' Deleting any earlier output first means the existence check below reflects this run
        ' only, not a leftover file.
        If File.Exists(strTranPath & "tccout.tmp") Then File.Delete(strTranPath & "tccout.tmp")

        ' LANSATRO Shell the UnivTran since StartProcessInvis does not work on some computers.
        LANSATROShell(strTranPath & "UnivTran.exe -t||tccin.tmp|tccout.tmp", NS_WindowType.NS_ShowNormal, "", 0, 0, 640, 320, NS_BackColor.NS_BackBlack)

        ' Read the TRANSLATOR output file
        If Not File.Exists(strTranPath & "tccout.tmp") Then
            ' With no output file, manual mode reports failure, while automatic mode keeps the
            ' original coordinates and returns True.
            If bManualConvert Then
                MessageBox.Show("Unable to change output coordinate system.", "Coordinate Conversion Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bConverted = False
            Else
                bConverted = True
            End If
            Return bConverted
        End If

        TranCTLFileR = File.OpenText(strTranPath & "tccout.tmp")

        lngPoint = 0
        Do
            strLineRead = TranCTLFileR.ReadLine
            If Not String.IsNullOrEmpty(strLineRead) Then
                Select Case lngPoint
                    ' put all remarks together
                    ' fix the project header.
                    Case 0
                        If bManualConvert Then
                            strLineWrite = "CM:Coordinates Converted Using " & strLineRead
                        Else
                            strLineWrite = "CM:SF CA LT LG Computed Using " & strLineRead
                        End If
                    Case 4
                        If bManualConvert Then strLineWrite = strLineWrite & " CS:" & strLineRead
                    Case 5
                        If bManualConvert Then strLineWrite = strLineWrite & " ZN:" & strLineRead
                    Case 6
                        If bManualConvert Then strLineWrite = strLineWrite & " HD:" & strLineRead
                    Case 7
                        If bManualConvert Then strLineWrite = strLineWrite & " VD:" & strLineRead
                    Case 8
                        If bManualConvert Then strLineWrite = strLineWrite & " UL:" & strLineRead
                    Case 10
                        If bManualConvert Then strLineWrite = strLineWrite & " CM:" & strLineRead
                    Case 11
                        If bManualConvert Then strLineWrite = strLineWrite & " GD:" & strLineRead
                End Select
            End If
            lngPoint = lngPoint + 1
        Loop Until lngPoint > 11
        ' Appending the remark to strProjHeader lets EXPORT_GET_SDMSTag find the new ZN, HD, VD
        ' and UL in manual mode, so the writers skip the first-point values and the output shows
        ' the converted system.
        If String.IsNullOrEmpty(strProjHeader) Then
            strProjHeader = strLineWrite
        Else
            strProjHeader = strProjHeader & Space(1) & strLineWrite
        End If

        ' Start wtih the data in the .ccc file
        Do While Not TranCTLFileR.EndOfStream
            ' Each data line is "ID,N,E,Z,sN,sE,sZ,CA,SF,HG,LT,LG,HE" and must have at least
            ' thirteen comma-separated fields for the indexing below.
            strLineRead = TranCTLFileR.ReadLine
            sLine = strLineRead.Split(CType(",", Char))
            ' Find the correct point record in the ctlarray
            For lngPoint = 0 To aExportPoints.GetUpperBound(0)
                ' This ID match is case-sensitive, unlike EXPORT_GET_PointIndex. The loop does not
                ' stop at the first match, so every point with that ID is updated.
                If aExportPoints(lngPoint).strPointID = sLine(0) Then
                    ' Translate the coords back to the ctlarray
                    ' Snatch all the other data in the remark
                    ' section and place into optional tags
                    If Not String.IsNullOrEmpty(sLine(1)) Then aExportPoints(lngPoint).dblNorthing = CType(sLine(1), Double)
                    If Not String.IsNullOrEmpty(sLine(2)) Then aExportPoints(lngPoint).dblEasting = CType(sLine(2), Double)
                    If Not String.IsNullOrEmpty(sLine(3)) Then aExportPoints(lngPoint).dblElevation = CType(sLine(3), Double)
                    If Not String.IsNullOrEmpty(sLine(4)) Then aExportPoints(lngPoint).sngNorthErrEst = CType(sLine(4), Double)
                    If Not String.IsNullOrEmpty(sLine(5)) Then aExportPoints(lngPoint).sngEastErrEst = CType(sLine(5), Double)
                    If Not String.IsNullOrEmpty(sLine(6)) Then aExportPoints(lngPoint).sngElevErrEst = CType(sLine(6), Double)

                    ' Example: "101,5000.1,2000.2,10.0,0.01,0.01,0.02,-0.5,0.9999,,,," sets the
                    ' coordinates and estimates and appends "CA:-0.5" and "SF:0.9999" as new
                    ' optional-tag lines. These are added before filtering, so Tag filters can
                    ' remove them.
                    If Not String.IsNullOrEmpty(sLine(7)) Then
                        If String.IsNullOrEmpty(aExportPoints(lngPoint).strOptionalTags) Then
                            aExportPoints(lngPoint).strOptionalTags = "CA:" & sLine(7)
                        Else
                            aExportPoints(lngPoint).strOptionalTags = aExportPoints(lngPoint).strOptionalTags & Environment.NewLine & "CA:" & sLine(7)
                        End If
                    End If

                    If Not String.IsNullOrEmpty(sLine(8)) Then
                        If String.IsNullOrEmpty(aExportPoints(lngPoint).strOptionalTags) Then
                            aExportPoints(lngPoint).strOptionalTags = "SF:" & sLine(8)
                        Else
                            aExportPoints(lngPoint).strOptionalTags = aExportPoints(lngPoint).strOptionalTags & Environment.NewLine & "SF:" & sLine(8)
                        End If
                    End If
                    If Not String.IsNullOrEmpty(sLine(9)) Then
                        If String.IsNullOrEmpty(aExportPoints(lngPoint).strOptionalTags) Then
                            aExportPoints(lngPoint).strOptionalTags = "HG:" & sLine(9)
                        Else
                            aExportPoints(lngPoint).strOptionalTags = aExportPoints(lngPoint).strOptionalTags & Environment.NewLine & "HG:" & sLine(9)
                        End If
                    End If
                    If Not String.IsNullOrEmpty(sLine(10)) Then
                        If String.IsNullOrEmpty(aExportPoints(lngPoint).strOptionalTags) Then
                            aExportPoints(lngPoint).strOptionalTags = "LT:" & sLine(10)
                        Else
                            aExportPoints(lngPoint).strOptionalTags = aExportPoints(lngPoint).strOptionalTags & Environment.NewLine & "LT:" & sLine(10)
                        End If
                    End If
                    If Not String.IsNullOrEmpty(sLine(11)) Then
                        If String.IsNullOrEmpty(aExportPoints(lngPoint).strOptionalTags) Then
                            aExportPoints(lngPoint).strOptionalTags = "LG:" & sLine(11)
                        Else
                            aExportPoints(lngPoint).strOptionalTags = aExportPoints(lngPoint).strOptionalTags & Environment.NewLine & "LG:" & sLine(11)
                        End If
                    End If
                    If Not String.IsNullOrEmpty(sLine(12)) Then
                        If String.IsNullOrEmpty(aExportPoints(lngPoint).strOptionalTags) Then
                            aExportPoints(lngPoint).strOptionalTags = "HE:" & sLine(12)
                        Else
                            aExportPoints(lngPoint).strOptionalTags = aExportPoints(lngPoint).strOptionalTags & Environment.NewLine & "HE:" & sLine(12)
                        End If
                    End If
                End If
            Next
        Loop

        TranCTLFileR.Close()
        bConverted = True

        Return bConverted

    End Function
    ''' <summary>
    ''' Returns the value of the last occurrence of strTag, a two-letter code with its colon, in
    ''' strProjHeader. It returns Nothing if the header is empty or holds no delimited occurrence.
    ''' Example with "PR:JOB ZN:3601 HD:83": "ZN:" is found at 7, the next colon is at 17, the
    ''' character at 14 is a space, so the value is characters 10 to 13, "3601". "HD:" has no later
    ''' colon, so the rest of the header, "83", is returned.
    ''' </summary>
    Public Function EXPORT_GET_SDMSTag(ByVal strTag As String) As String
        Dim lngSDMSTagPos As Integer = -3
        Dim lngSDMSTagEndPos As Integer = 0
        Dim strSDMSTagVal As String = Nothing
        EXPORT_GET_SDMSTag = Nothing

        If String.IsNullOrEmpty(strProjHeader) Then Exit Function

        Do
            ' The search starts three characters past the previous hit, and at index 0 on the
            ' first pass.
            lngSDMSTagPos = strProjHeader.IndexOf(strTag, lngSDMSTagPos + 3)
            If lngSDMSTagPos <> -1 Then
                lngSDMSTagEndPos = strProjHeader.IndexOf(":", lngSDMSTagPos + 3)
                If lngSDMSTagEndPos = -1 Then
                    strSDMSTagVal = strProjHeader.Substring(lngSDMSTagPos + 3)
                Else
                    ' Look for a space to ensure this is the end of the tag Value.
                    If strProjHeader.Substring(lngSDMSTagEndPos - 3, 1) = " " Then
                        ' A value ends three characters before the next colon, where the next
                        ' tag's leading space sits. If that character is not a space, this
                        ' occurrence is ignored and any earlier value is kept.
                        strSDMSTagVal = strProjHeader.Substring(lngSDMSTagPos + 3, (lngSDMSTagEndPos - 3) - (lngSDMSTagPos + 3)).Trim
                    End If
                End If
            End If
        Loop Until lngSDMSTagPos = -1

        Return strSDMSTagVal

    End Function

End Module
