' Rewrites a job's .XYZ point file from the in-memory point arrays. A number read from TEMP.BAK in
' the job folder names an earlier copy of the file, and that copy's header lines up to its first G
' 00 record are carried over; if no copy exists, a new G 00 line is written instead. Each
' displayed point then gets a fixed-width G 01 attribute line, one G 99 line per note and a G 02
' coordinate line. The active EFBP profile sets the decimal places, and any error goes to a shared
' label that closes the files and rethrows.
Imports Microsoft.VisualBasic.Compatibility
Partial Module Module1
    Public Sub WriteXYZ(ByVal XYZIn As String)

        Dim moeda1 As Short
        Dim numrec As Integer
        Dim Index As Integer
        Dim lenstr As Integer
        Dim iobSearchFile, iobTempJobFile As Short
        Dim iComp, iSum As Short
        Dim sProject, sTemp, sComment As String
        Dim szNS As String
        Dim szEW As String
        Dim szEL As String
        Dim A(0) As String


        On Error GoTo L0
        If Len(Trim(gsXYZAttrib(nXYZ))) = 0 Then gsXYZAttrib(nXYZ) = "+"
        ' The zone written on every G 01 line is always 1.
        gsXYZZone = CStr(1)
        iobTempJobFile = FreeFile()
        FileOpen(iobTempJobFile, gsJobPath & "TEMP.BAK", OpenMode.Input)
        Input(iobTempJobFile, moeda1)
        FileClose(iobTempJobFile)
        iobSearchFile = FreeFile()
        ' Trim removes the leading space that Str gives a positive number, so a value of 3 gives
        ' the name JOB.XYZ.3.
        If My.Computer.FileSystem.FileExists(XYZIn + ".XYZ." & Trim(Str(moeda1))) Then
            FileOpen(iobSearchFile, XYZIn + ".XYZ." & Trim(Str(moeda1)), OpenMode.Input)
        Else
            ' A value of -1 makes the later checks skip reading and closing this file.
            iobSearchFile = -1
        End If
        iComp = FreeFile()
        ' Output mode empties any existing .XYZ file before the new lines are written.
        FileOpen(iComp, XYZIn & ".XYZ", OpenMode.Output)
        Dim Profile As modCydedor.EFBPParameters = modSettings.getEFBPProfile(theProcessorSettings.EFBPProfileName)
        If iobSearchFile > 0 Then
            sComment = LineInput(iobSearchFile)
            Do Until Mid(sComment, 1, 4) = "G 00" Or EOF(iobSearchFile) = True
                PrintLine(iComp, sComment)
                sComment = LineInput(iobSearchFile)
            Loop
            ' This writes the last line read, which is the G 00 line, or the final line if the
            ' file ended first.
            PrintLine(iComp, sComment)
        Else
            sComment = "G 00         " + gsTempJob + ".XYZ"
            PrintLine(iComp, sComment)
        End If
        iSum = nXYZ
        ' The projected count replaces nXYZ only when projXYZ is positive and at least one
        ' override count is nonzero.
        If projXYZ > 0 And (numprojover <> 0 Or numasciiover <> 0) Then iSum = projXYZ
        For Index = 1 To iSum
            'Instrument Name (Easting)  Northing     descript (Elevation)
            'G 01 1 FS  11186.00             13807.70               .45ci BBS



            If gsXYZDisplay(Index) >= 0 Then
                If Len(Trim(gsXYZAttrib(Index))) = 0 Then gsXYZAttrib(Index) = "+"
                sProject = Trim(gsXYZDesc(Index))
                If sProject <> "" Then sProject = "-" & sProject
                If Trim(gsXYZFE(Index)).ToUpper = "DEFAULT" Then
                    ' Each Space() width is a column limit: names over 26 characters, GM over 1,
                    ' FE over 8 or a description over 16 give a negative count, which raises an
                    ' error that ends the write at L0 and is passed on to the caller.
                    sTemp = "G 01 " & gsXYZName(Index) & Space(26 - Len(gsXYZName(Index))) & Space(1 - Len(gsXYZGM(Index))) & gsXYZGM(Index) & " " & gsXYZAttrib(Index) & gsXYZZone & " " & Space(8) & Space(17 - Len(sProject)) & sProject & gsXYZStatePlane & " " & gsXYZHorzDatum & gsXYZCoordUnits & gsXYZVertDatum
                Else
                    sTemp = "G 01 " & gsXYZName(Index) & Space(26 - Len(gsXYZName(Index))) & Space(1 - Len(gsXYZGM(Index))) & gsXYZGM(Index) & " " & gsXYZAttrib(Index) & gsXYZZone & " " & gsXYZFE(Index) & Space(8 - Len(gsXYZFE(Index))) & Space(17 - Len(sProject)) & sProject & gsXYZStatePlane & " " & gsXYZHorzDatum & gsXYZCoordUnits & gsXYZVertDatum
                End If
                PrintLine(iComp, sTemp)
                ' ParseString's return value is used as the count of entries in A, read from index
                ' 1.
                lenstr = ParseString(A, gsXYZPD(Index), "~")
                For numrec = 1 To lenstr
                    ' The first three characters are trimmed and upper-cased, then the trimmed
                    ' rest is joined on directly, so "ab Note" becomes "G 99 ABNote".
                    If A(numrec) <> "" Then PrintLine(iComp, "G 99 " & UCase(Trim(Mid(A(numrec), 1, 3))) & Trim(Mid(A(numrec), 4)))
                Next
                If Profile.NumDecimalPlaces = 4 Then
                    szEW = Trim(Format(gfXYZEasting(Index), "########0.0000"))
                    szNS = Trim(Format(gfXYZNorthing(Index), "########0.0000"))
                    szEL = Trim(Format(gfXYZElevation(Index), "#####0.0000"))
                Else
                    szEW = Trim(Format(gfXYZEasting(Index), "########0.000"))
                    szNS = Trim(Format(gfXYZNorthing(Index), "########0.000"))
                    szEL = Trim(Format(gfXYZElevation(Index), "#####0.000"))
                End If


                ' A zero is written as five spaces, and the padding below still keeps the column's
                ' width.
                If CDbl(szEW) = 0 Then szEW = "     "
                If CDbl(szNS) = 0 Then szNS = "     "
                If CDbl(szEL) = 0 Then szEL = "     "
                sTemp = "G 02"
                If Profile.NumDecimalPlaces = 4 Then
                    ' With four decimals, 11186.0000 has 10 characters and gets 4 leading spaces,
                    ' filling a 14-character field. With three decimals the field is 13 characters
                    ' wide.
                    sTemp = sTemp & Space(14 - Len(szEW)) & szEW
                Else
                    sTemp = sTemp & Space(13 - Len(szEW)) & szEW
                End If
                sTemp = sTemp & Space(13 - Len(szNS)) & szNS
                ' The elevation field is left off entirely for NULL_ELEVATION, while a zero
                ' elevation is written as blanks.
                If gfXYZElevation(Index) <> NULL_ELEVATION Then
                    sTemp = sTemp & Space(11 - Len(szEL)) & szEL
                End If
                PrintLine(iComp, sTemp)
            End If
        Next Index
' Any error comes here, and both files are closed with whatever lines were already written; the
' error is then passed on to the caller.
L0:
        ' Normal completion also reaches this point, and then GetException returns Nothing, so
        ' nothing is rethrown.
        Dim exWrite As Exception = Err.GetException()
        ' If iComp is still 0, the failure happened before the output file was opened, so the
        ' TEMP.BAK handle may still be open.
        If iComp = 0 Then FileClose(iobTempJobFile)
        If iobSearchFile > 0 Then FileClose(iobSearchFile)
        FileClose(iComp)
        If exWrite IsNot Nothing Then Throw exWrite
    End Sub

End Module
