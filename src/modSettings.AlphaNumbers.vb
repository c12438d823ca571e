' Manages alphanumeric ID prefixes for points and chains. It builds the current point or chain
' prefix list from theAlphaRecords entries of the selected profile, then moves each starting
' number past IDs already in use; it can also report the highest number already used with a given
' prefix. Other routines look up alpha profile IDs and names in theAlphaProfiles and hand out the
' next profile ID. Two private routines create the SDMS_Tags and Export_Filters tables through an
' ADOX catalog. LoadCurrentAlphaPrefix needs theAlphaRecords and the current profile variable set
' before it runs, and it calls FindNextAlphaNumber once per loaded prefix.
Option Strict Off
Option Explicit On

Imports ADOX
Imports VB = Microsoft.VisualBasic

Partial Module modSettings

#Region "Settings Data Structures"

#Region "Alpha Prefix Module Level Variables"
  '------------------------------------------------------------
  'Alphanumeric Settings

  'Indicates which current point/chain Alpha prefix is currently selected

  'Concatenation of all Number/Prefix pairs into a usable format

#End Region

#End Region

#Region "Alpha Prefix Functions"
#Region "LoadCurrentAlphaPrefix"
  ''' <summary>
  ''' Both branches first reset the count, selection and prefix for their type, so a type string
  ''' other than "Points" or "Chains" changes nothing.
  ''' </summary>
  Public Sub LoadCurrentAlphaPrefix(ByVal strType As String)
    'strType must be "Points" or "Chains"
    Dim nIndex As Integer
    Dim nNumber As Integer

    'Fill in what we can from the alphaprefix String
    If strType = "Points" Then
      'points
      nNumber = 0
      theCurrentPointAlphaPrefix.count = 0
      theCurrentPointSelection = 0
      theCurrentPointPrefix = ""
      ' ReDim to index zero leaves one-element arrays, so Prefix(0) and Number(0) exist even when
      ' count is zero; count, not the array length, says how many entries are valid.
      ReDim theCurrentPointAlphaPrefix.Prefix(nNumber)
      ReDim theCurrentPointAlphaPrefix.Number(nNumber)

      ' A profile of -1 means none is selected, which is also what GetAlphaProfileID returns on no
      ' match; the lists stay empty.
      If theCurrentPointAlphaProfile = -1 Then Exit Sub

      'Load theCurrentPointAlphaPrefix with the relevant elements from
      'the main AlphaRecords array based on the current alpha profile selection
      For nIndex = 0 To theAlphaRecords.Count - 1
        ' Every record whose ID equals the profile is taken, so one profile can supply several
        ' prefix/begin-number pairs, kept in record order.
        If theCurrentPointAlphaProfile = theAlphaRecords.ID(nIndex) Then
          ' Each match grows both arrays to index count with Preserve, and count then rises by
          ' one, so after each match the array length equals count.
          ReDim Preserve theCurrentPointAlphaPrefix.Prefix(theCurrentPointAlphaPrefix.count)
          ReDim Preserve theCurrentPointAlphaPrefix.Number(theCurrentPointAlphaPrefix.count)
          theCurrentPointAlphaPrefix.Prefix(theCurrentPointAlphaPrefix.count) = theAlphaRecords.Prefix(nIndex)
          theCurrentPointAlphaPrefix.Number(theCurrentPointAlphaPrefix.count) = theAlphaRecords.BeginNumber(nIndex)
          theCurrentPointAlphaPrefix.count += 1
        End If
      Next nIndex

      'Find IDs
      For nIndex = 0 To theCurrentPointAlphaPrefix.count - 1
        ' FindNextAlphaNumber returns the begin number itself when that ID is free, otherwise the
        ' first higher free number; a zero result leaves the stored number as it is.
        nNumber = FindNextAlphaNumber("Points", theCurrentPointAlphaPrefix.Prefix(nIndex), theCurrentPointAlphaPrefix.Number(nIndex))
        If nNumber <> 0 Then
          theCurrentPointAlphaPrefix.Number(nIndex) = nNumber
        End If
      Next nIndex
    ElseIf strType = "Chains" Then
      'Chains
      nNumber = 0
      theCurrentChainAlphaPrefix.count = 0
      theCurrentChainSelection = 0
      theCurrentChainPrefix = ""
      ReDim theCurrentChainAlphaPrefix.Prefix(nNumber)
      ReDim theCurrentChainAlphaPrefix.Number(nNumber)

      ' The chain branch works the same way as the point branch, using the chain variables and
      ' FindChainIndex.
      If theCurrentChainAlphaProfile = -1 Then Exit Sub

      'Load theCurrentChainAlphaPrefix with the relevant elements from
      'the main AlphaRecords array based on the current alpha profile selection
      For nIndex = 0 To theAlphaRecords.Count - 1
        If theCurrentChainAlphaProfile = theAlphaRecords.ID(nIndex) Then
          ReDim Preserve theCurrentChainAlphaPrefix.Prefix(theCurrentChainAlphaPrefix.count)
          ReDim Preserve theCurrentChainAlphaPrefix.Number(theCurrentChainAlphaPrefix.count)
          theCurrentChainAlphaPrefix.Prefix(theCurrentChainAlphaPrefix.count) = theAlphaRecords.Prefix(nIndex)
          theCurrentChainAlphaPrefix.Number(theCurrentChainAlphaPrefix.count) = theAlphaRecords.BeginNumber(nIndex)
          theCurrentChainAlphaPrefix.count += 1
        End If
      Next nIndex

      'Find IDs
      For nIndex = 0 To theCurrentChainAlphaPrefix.count - 1
        nNumber = FindNextAlphaNumber("Chains", theCurrentChainAlphaPrefix.Prefix(nIndex), theCurrentChainAlphaPrefix.Number(nIndex))
        If nNumber <> 0 Then
          theCurrentChainAlphaPrefix.Number(nIndex) = nNumber
        End If
      Next nIndex
    End If
  End Sub
#End Region

#Region "FindNextAlphaNumber"
  ''' <summary>
  ''' Counts upward from nCurrentNum until prefix plus number names no existing point or chain; for
  ''' example, prefix "P" from 5, with P5 and P6 present and P7 absent, returns 7.
  ''' </summary>
  Public Function FindNextAlphaNumber(ByVal strType As String, ByVal strPrefix As String, ByVal nCurrentNum As Integer) As Integer
    'finds out if the ID strPrefix & nCurrentNum exists in the DB
    'if not, finds the next usable ID
    Dim RecordFound As Boolean = False
    Dim nNextNumber As Integer = 0
    Dim nSDMSID As Integer = nCurrentNum
    ' An empty format string gives the plain number text, so "P" and 7 become "P7".
    Dim strUserPrefix As String = strPrefix & VB.Format(nSDMSID, "")

    If strType = "Points" Then
      Do Until RecordFound = True
        ' Only a positive index from the lookup counts as taken, so the loop stops at the first
        ' number whose lookup gives zero or less.
        If FindPointIndex(strUserPrefix) > 0 Then
          nSDMSID += 1
          strUserPrefix = strPrefix & VB.Format(nSDMSID, "")
        Else
          RecordFound = True
        End If
      Loop
    ElseIf strType = "Chains" Then
      Do Until RecordFound = True
        If FindChainIndex(strUserPrefix) > 0 Then
          nSDMSID += 1
          strUserPrefix = strPrefix & VB.Format(nSDMSID, "")
        Else
          RecordFound = True
        End If
      Loop
    End If

    ' For a type other than "Points" or "Chains" neither loop runs and nCurrentNum comes back
    ' unchanged.
    nNextNumber = nSDMSID
    FindNextAlphaNumber = nNextNumber
  End Function
#End Region

#Region "FindCurrentAlpha"
  ''' <summary>
  ''' Returns the highest number used after strPrefix among point names or chain tags, or 0 when
  ''' none match.
  ''' </summary>
  Public Function FindCurrentAlpha(ByVal strType As String, ByVal strPrefix As String) As Integer
    Dim nHighestNumb As Integer = 0
    Dim I As Integer
    Dim j As Integer
    Dim k As Integer
    Dim CurrentNumb As Integer
    Dim strTemp As String

    Dim nNumOBSegs As Integer = total_obs_segments
    ' When either overlay count is non-zero, the project totals replace the base totals for both
    ' the chain and the point loop.
    If numprojover <> 0 Or numasciiover <> 0 Then nNumOBSegs = projOBSsegcnt
    Dim nNumXYZs As Integer = nXYZ
    If numprojover <> 0 Or numasciiover <> 0 Then nNumXYZs = projXYZ

    If strType = "Points" Then
      ' Point names and chain tags are read from index 1 upward.
      For I = 1 To nNumXYZs
        ' Wholly numeric names carry no prefix and are skipped.
        If Not IsNumeric(gsXYZName(I)) Then
          j = 1
          strTemp = gsXYZName(I)
          ' j stops at the first digit; in "STA12B" it stops at 4, and in a name with no digits at
          ' Len+1.
          Do While j <= Len(strTemp) AndAlso Not IsNumeric(VB.Mid(strTemp, j, 1))
            j = j + 1
          Loop
          k = j
          ' k stops after the run of digits, so "STA12B" gives k = 6 and the digits "12"; any text
          ' after the digits is ignored.
          Do While k <= Len(strTemp) AndAlso IsNumeric(VB.Mid(strTemp, k, 1))
            k = k + 1
          Loop
          ' With no digits the Mid is empty and Val gives 0, so such a name adds nothing above the
          ' starting zero.
          CurrentNumb = CInt(Val(VB.Mid(strTemp, j, k - j)))
          ' The prefix is everything before the first digit, "STA" in the example, and must equal
          ' strPrefix exactly, case included.
          strTemp = VB.Left(strTemp, j - 1)
          If strTemp = strPrefix Then
            If CurrentNumb > nHighestNumb Then nHighestNumb = CurrentNumb
          End If
        End If
      Next I

    ElseIf strType = "Chains" Then
      For I = 1 To nNumOBSegs
        If Not IsNumeric(OBStag(I, 1)) Then
          j = 1
          strTemp = OBStag(I, 1)
          Do While j <= Len(strTemp) AndAlso Not IsNumeric(VB.Mid(strTemp, j, 1))
            j = j + 1
          Loop
          k = j
          Do While k <= Len(strTemp) AndAlso IsNumeric(VB.Mid(strTemp, k, 1))
            k = k + 1
          Loop
          CurrentNumb = CInt(Val(VB.Mid(strTemp, j, k - j)))
          strTemp = VB.Left(strTemp, j - 1)
          If strTemp = strPrefix Then
            If CurrentNumb > nHighestNumb Then nHighestNumb = CurrentNumb
          End If
        End If
      Next I

    End If

    FindCurrentAlpha = nHighestNumb
  End Function
#End Region

#End Region

#Region "Alpha Profile Database Functions"
#Region "GetNextAlphaProfileID"
  ''' <summary>
  ''' The result is one more than the largest ID, whatever the order; IDs 0, 3, 1 give 1, then 4,
  ''' then 4. An empty list gives 0.
  ''' </summary>
  Public Function GetNextAlphaProfileID() As Integer

    Dim NextID As Integer = 0
    Dim I As Integer

    For I = 0 To theAlphaProfiles.Count - 1
      ' IDs below NextID are passed over, which is what keeps the result order-independent.
      If theAlphaProfiles.ID(I) = NextID Then
        NextID = NextID + 1
      ElseIf theAlphaProfiles.ID(I) > NextID Then
        NextID = theAlphaProfiles.ID(I) + 1
      End If
    Next I

    GetNextAlphaProfileID = NextID

  End Function

#End Region

#Region "GetAlphaProfileID"
  ''' <summary>
  ''' Returns the ID of the first profile matching both type and name, or -1 when none matches.
  ''' </summary>
  Public Function GetAlphaProfileID(ByVal strType As String, ByVal strProfile As String) As Integer
    Dim nRet As Integer = -1

    Dim nIndex As Integer
    For nIndex = 0 To theAlphaProfiles.Count - 1
      If theAlphaProfiles.Type(nIndex) = strType And strProfile = theAlphaProfiles.Name(nIndex) Then
        nRet = theAlphaProfiles.ID(nIndex)
        Exit For
      End If
    Next nIndex

    GetAlphaProfileID = nRet
  End Function
#End Region

#Region "GetAlphaProfileName"
  ''' <summary>
  ''' Returns the name of the first profile matching both type and ID, or an empty string when none
  ''' matches.
  ''' </summary>
  Public Function GetAlphaProfileName(ByVal strType As String, ByVal nID As Integer) As String
    Dim strRet As String = ""

    Dim nIndex As Integer
    For nIndex = 0 To theAlphaProfiles.Count - 1
      If theAlphaProfiles.Type(nIndex) = strType And nID = theAlphaProfiles.ID(nIndex) Then
        strRet = theAlphaProfiles.Name(nIndex)
        Exit For
      End If
    Next nIndex

    GetAlphaProfileName = strRet

  End Function
#End Region

#End Region

#Region "Import/Export Filter Database Functions"

  ''' <summary>
  ''' Builds the SDMS_Tags table in memory and writes it to the database only at the final
  ''' Tables.Append; an existing table of that name makes that append fail.
  ''' </summary>
  Private Sub createSDMSTagsTable(ByRef theCatalog As ADOX.Catalog)
    Dim theKey As ADOX.Key
    Dim theTable As New ADOX.Table
    theKey = New ADOX.Key

    theTable.Name = "SDMS_Tags"
    ' The parent catalog is set before any Properties access because ADOX exposes provider
    ' properties such as Default and Description only on a column whose table belongs to a
    ' catalog.
    theTable.ParentCatalog = theCatalog
    ' Tags are at most five characters and are stored without their colon.
    theTable.Columns.Append("Tag", ADOX.DataTypeEnum.adVarWChar, 5)
    theTable.Columns("Tag").Properties("Description").Value = "Unique SDMS Data Tag without colon"
    theTable.Columns.Append("Description", ADOX.DataTypeEnum.adVarWChar, 40)
    theTable.Columns("Description").Properties("Description").Value = "SDMS Data Tag Description"
    theTable.Columns.Append("TagFilter", ADOX.DataTypeEnum.adBoolean)
    theTable.Columns("TagFilter").Properties("Default").Value = False
    theTable.Columns("TagFilter").Properties("Description").Value = "Indicates if tag is used for Tag Filters"
    theTable.Columns.Append("PointFilter", ADOX.DataTypeEnum.adBoolean)
    theTable.Columns("PointFilter").Properties("Default").Value = False
    theTable.Columns("PointFilter").Properties("Description").Value = "Indicates if tag is used for Point Filters"
    theTable.Columns.Append("ChainFilter", ADOX.DataTypeEnum.adBoolean)
    theTable.Columns("ChainFilter").Properties("Default").Value = False
    theTable.Columns("ChainFilter").Properties("Description").Value = "Indicates if tag is used for Chain Filters"

    ' Tag is the primary key, so each tag can appear only once.
    theKey.Name = "PKEY_SDMSTags"
    theKey.Type = ADOX.KeyTypeEnum.adKeyPrimary
    theKey.Columns.Append("Tag")
    theTable.Keys.Append(theKey, ADOX.KeyTypeEnum.adKeyPrimary)

    theCatalog.Tables.Append(theTable)
    theTable = Nothing : theKey = Nothing
  End Sub

  ''' <summary>
  ''' Builds Export_Filters, where each row is one filter: its type, the tag, a comparison operator
  ''' and the response text to compare against.
  ''' </summary>
  Private Sub createExportFiltersTable(ByRef theCatalog As ADOX.Catalog)
    Dim theKey As ADOX.Key
    Dim theTable As New ADOX.Table
    theKey = New ADOX.Key

    theTable.Name = "Export_Filters"
    theTable.ParentCatalog = theCatalog
    theTable.Columns.Append("Number", ADOX.DataTypeEnum.adInteger)
    ' Number is filled in automatically by the database and serves as the primary key, so inserts
    ' need not supply it.
    theTable.Columns("Number").Properties("AutoIncrement").Value = True
    theTable.Columns("Number").Properties("Description").Value = "Unique Identifier"
    theTable.Columns.Append("Apply", ADOX.DataTypeEnum.adBoolean)
    theTable.Columns("Apply").Properties("Default").Value = False
    theTable.Columns("Apply").Properties("Description").Value = "Boolean indicating if the filter is applied to the exported file."
    theTable.Columns.Append("Type", ADOX.DataTypeEnum.adVarWChar, 6)
    ' The validation text below is the message the database reports when a Type value fails this
    ' rule.
    theTable.Columns("Type").Properties("Jet OLEDB:Column Validation Rule").Value = "=""Point"" OR ""Tag"" OR ""Chain"""
    theTable.Columns("Type").Properties("Jet OLEDB:Column Validation Text").Value = "Invalid Filter Type. Type must be 'Point', 'Tag', or 'Chain'"
    theTable.Columns("Type").Properties("Description").Value = "The type of filter"
    theTable.Columns.Append("Tag", ADOX.DataTypeEnum.adVarWChar, 5)
    theTable.Columns("Tag").Properties("Description").Value = "The SDMS Data Tag to filter"
    theTable.Columns.Append("Operator", ADOX.DataTypeEnum.adVarWChar, 3)
    ' The column holds three characters, which is enough for the longest operators, "<>", "<=",
    ' ">=" and "ALL".
    theTable.Columns("Operator").Properties("Jet OLEDB:Column Validation Rule").Value = "=""="" OR ""<>"" OR ""<"" OR "">"" OR ""<="" OR "">="" OR ""ALL"""
    theTable.Columns("Operator").Properties("Jet OLEDB:Column Validation Text").Value = "Invalid Filter Operator. Operator must be '=', '<>', '<', '>', '<=', '>=', or 'ALL'"
    theTable.Columns("Operator").Properties("Description").Value = "The type of comparison to perform"
    theTable.Columns.Append("Response", ADOX.DataTypeEnum.adVarWChar, 255)
    ' Response is the only column explicitly marked nullable.
    theTable.Columns("Response").Properties("Nullable").Value = True
    theTable.Columns("Response").Properties("Description").Value = "The SDMS Data Tag Response to filter"

    theKey.Name = "PKEY_Export_Filters"
    theKey.Type = ADOX.KeyTypeEnum.adKeyPrimary
    theKey.Columns.Append("Number")
    theTable.Keys.Append(theKey, ADOX.KeyTypeEnum.adKeyPrimary)

    ' Nothing reaches the database until this append; the references are then released.
    theCatalog.Tables.Append(theTable)
    theTable = Nothing : theKey = Nothing
  End Sub

#End Region

End Module
