Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Module modSDMSFileRoutines

    Dim theSDMSFile As String

    Private Structure SDMSData
        Dim Tag As String
        Dim Response As String
    End Structure

    Public Sub SDMS_RecordView(ByRef theRichTextBox As RichTextBox, ByRef strFileName As String)

        'this sub will convert sdms file to a list file type file then convert the list file to a human readable report for viewing
        Dim i As Integer, iOutFile As Short
        Dim sOutput As String
        Dim sHoldString As String, inpLines As String, sString As String, sLine As String, iPL As Short
        Dim iPrevComma As Short
        Dim iRetVal As Integer
        Dim SDMS() As SDMSData = Nothing

        sOutput = ""
        inpLines = ""
        sString = ""

        'first save out the list file
        theRichTextBox.SaveFile(strFileName & ".lst", RichTextBoxStreamType.PlainText)

        'check to see if there is a .lst extension, remove if there is
        If VB.Right(strFileName, 4) = ".lst" Then
            theSDMSFile = Mid(strFileName, 1, Len(strFileName) - 4)
        Else
            theSDMSFile = strFileName
        End If

        i = 0
        'open list file for pulling apart
        Using reader As StreamReader = File.OpenText(strFileName & ".lst")
            inpLines = reader.ReadLine
            Do While inpLines IsNot Nothing
                sLine = inpLines.Replace(vbNullChar, "")
                ' Lines without a colon are dropped. The tag is everything before the first colon,
                ' and the response keeps any later colons.
                iPL = InStr(1, sLine, ":")
                If iPL > 0 Then
                    ReDim Preserve SDMS(i)
                    SDMS(i).Tag = Microsoft.VisualBasic.Mid(sLine, 1, iPL - 1)
                    SDMS(i).Response = Microsoft.VisualBasic.Mid(sLine, iPL + 1)
                    i = i + 1
                End If
                'loop and get the next line of text
                inpLines = reader.ReadLine
            Loop
            reader.Close()
        End Using
        'and kill it
        VB.FileSystem.Kill(strFileName & ".lst")

        iOutFile = VB.FileSystem.FreeFile

        VB.FileSystem.FileOpen(iOutFile, theSDMSFile & ".rec", OpenMode.Output)

        For i = 0 To If(SDMS Is Nothing, -1, UBound(SDMS))
            Select Case SDMS(i).Tag
                Case "AC"
                    ' sOutput is printed with an extra vbCrLf, and PrintLine adds another, so an
                    ' AC:OS record is preceded by a blank line.
                    If SDMS(i).Response = "OS" Then
                        'print the output then set it to "AC:OS" and continue
                        sOutput = sOutput & vbCrLf
                        VB.FileSystem.PrintLine(iOutFile, sOutput)
                        sOutput = SDMS(i).Tag & ":" & SDMS(i).Response
                    Else
                        VB.FileSystem.PrintLine(iOutFile, sOutput)
                        sOutput = SDMS(i).Tag & ":" & SDMS(i).Response
                    End If
                Case "BG"
                    VB.FileSystem.PrintLine(iOutFile, sOutput)
                    sOutput = SDMS(i).Tag & ":" & SDMS(i).Response
                Case "EG"
                    'print out the output
                    'print out sdms(i).tag:sdms(i).response
                    'set output to blank
                    VB.FileSystem.PrintLine(iOutFile, sOutput)
                    VB.FileSystem.PrintLine(iOutFile, SDMS(i).Tag & ":" & SDMS(i).Response)
                    ' Nothing equals "" in VB string comparison, so the empty checks below still
                    ' treat the line as empty.
                    sOutput = Nothing
                Case "PL"
                    'we have a point list so check for previous tag:resp of PL and concatenate if so

                    If sOutput IsNot Nothing AndAlso sOutput.Contains("PL:") AndAlso i > 0 AndAlso SDMS(i - 1).Tag = "PL" Then
                        sOutput = sOutput & "," & SDMS(i).Response
                    Else
                        sOutput = sOutput & "  " & SDMS(i).Tag & ":" & SDMS(i).Response
                    End If

                    If VB.Len(sOutput) > 80 Then
                        Do While VB.Len(sOutput) > 80
                            'pull in the following PL tags
                            iRetVal = i + 1
                            ' All following PL records are folded into this line, and i is
                            ' advanced past them so the outer For loop does not print them again.
                            Do While iRetVal <= UBound(SDMS) AndAlso SDMS(iRetVal).Tag = "PL"
                                If Microsoft.VisualBasic.Right(sOutput, 1) = "," Then
                                    sOutput = sOutput & SDMS(iRetVal).Response
                                Else
                                    sOutput = sOutput & "," & SDMS(iRetVal).Response
                                End If
                                i = iRetVal
                                iRetVal = iRetVal + 1
                            Loop
                            'now find the last comma in the first 79 characters
                            iPrevComma = InStrRev(sOutput, ",", 79)
                            If iPrevComma = 0 Then iPrevComma = InStr(sOutput, ",")
                            If iPrevComma = 0 Then Exit Do
                            'make up the line to print and then print it too it.
                            sHoldString = VB.Mid(sOutput, 1, iPrevComma)
                            VB.FileSystem.PrintLine(iOutFile, sHoldString)
                            ' Continuation lines are indented seven spaces so that "PL:" starts at
                            ' column 8. SDMS_ListView finds continued point lists by testing
                            ' Mid(line, 8, 3) = "PL:", so the two indents must match.
                            sOutput = "       PL:" & VB.Mid(sOutput, iPrevComma + 1)
                        Loop
                    End If
                Case Else
                    'builds up sOutput until it reaches the predescribed length
                    If (Microsoft.VisualBasic.Len(sOutput) + Microsoft.VisualBasic.Len(SDMS(i).Tag) + Microsoft.VisualBasic.Len(SDMS(i).Response) + 3) < 80 Then
                        If sOutput = "" Then
                            sOutput = SDMS(i).Tag & ":" & SDMS(i).Response
                        Else
                            sOutput = sOutput & "  " & SDMS(i).Tag & ":" & SDMS(i).Response
                        End If
                    Else
                        VB.FileSystem.PrintLine(iOutFile, sOutput)
                        sOutput = "       " & SDMS(i).Tag & ":" & SDMS(i).Response
                    End If
            End Select
        Next
        If sOutput <> "" Then
            VB.FileSystem.PrintLine(iOutFile, sOutput)
        End If
        VB.FileSystem.FileClose(CInt(iOutFile))
        ' strFileName is ByRef, so the caller is left holding the .rec path.
        strFileName = theSDMSFile & ".rec"
        inpLines = File.ReadAllText(strFileName)
        sString = inpLines.Replace(vbNullChar, "")
        theRichTextBox.Text = sString

    End Sub
    Private Sub SDMS_ListView(ByRef theRichTextBox As RichTextBox, ByRef strFileName As String)
        Dim i As Short, j As Short, x As Integer
        Dim D As Short
        Dim iIndex As Integer, iComma As Short
        Dim sCollect As String, sPointList As String
        Dim SDMS() As SDMSData = Nothing


        'convert from List to sdms to view
        'first save the file
        theRichTextBox.SaveFile(strFileName, RichTextBoxStreamType.PlainText)
        'second load into an array
        'open listfile.lst for reading
        iIndex = 0
        i = VB.FileSystem.FreeFile
        VB.FileSystem.FileOpen(i, strFileName, OpenMode.Input)
        Do While Not VB.FileSystem.EOF(i)
            sCollect = VB.FileSystem.LineInput(i)
            'set the index to 1 to start over looking for ":".
            D = 1
            Do While D <> 0
                'then set the index to the character after the first occurence of ":" starting at D
                D = InStr(D, sCollect, ":")
                'if there is a ":" then 
                If D <> 0 Then
                    ' Index 0 is never filled. The write loop below starts at 1 to match.
                    iIndex = iIndex + 1
                    ReDim Preserve SDMS(iIndex)
                    'copy the tag from the list file array and put it in the tag array at the same point.
                    SDMS(iIndex).Tag = Mid(sCollect, D - 2, 2)

                    'Find the next double space and put the response between the ":" and the next double space into the Response array at the same point.
                    j = InStr(D, sCollect, Space(2))
                    If j <> 0 Then
                        SDMS(iIndex).Response = Mid(sCollect, D + 1, j - (D + 1))
                        D = j
                    ElseIf SDMS(iIndex).Tag = "PL" And Right(sCollect, 1) = "," Then
                        'this is for find PLs
                        sPointList = Mid(sCollect, D + 1)
                        Do
                            ' This reads one line past the last continuation. D is reset to 1
                            ' below, so the inner loop goes on to scan that line for tags instead
                            ' of losing it.
                            sCollect = VB.FileSystem.LineInput(i)
                            If Mid(sCollect, 8, 3) = "PL:" Then
                                j = InStr(11, sCollect, Space(2))
                                If j <> 0 Then
                                    sPointList = sPointList & Mid(sCollect, 11, j - 11)
                                    Exit Do
                                End If
                                sPointList = sPointList & Mid(sCollect, 11)
                            End If
                        Loop While Mid(sCollect, 8, 3) = "PL:"
                        ' Each point-list record is cut back to at most 76 characters, and the
                        ' comma at the cut is dropped. For example, with the last comma before 77
                        ' at 70, the response is characters 1-69 and the rest starts at 71.
                        Do While VB.Len(sPointList) > 77
                            'iComma = index of last comma before the 77th character
                            iComma = InStrRev(sPointList, ",", 77)
                            'copy sPointList to array starting at begining of sPointList to iComma-1
                            SDMS(iIndex).Response = Mid(sPointList, 1, iComma - 1)
                            'keep sPointList starting at iComma + 1 to the end
                            sPointList = Mid(sPointList, iComma + 1)
                            'increment iIndex
                            iIndex = iIndex + 1
                            'redim Preserve the SDMS array to hold another
                            ReDim Preserve SDMS(iIndex)
                            'set the tag element of array to PL
                            SDMS(iIndex).Tag = "PL"
                        Loop
                        'copy rest of sPointList to array
                        SDMS(iIndex).Response = sPointList
                        If j <> 0 Then D = j Else D = 1
                    Else
                        SDMS(iIndex).Response = Mid(sCollect, D + 1)
                        'stop looking for more than one tag/response pair
                        D = 0
                    End If
                End If
            Loop
        Loop
        VB.FileSystem.FileClose(CInt(i))

        i = VB.FileSystem.FreeFile
        ' The output name comes from theSDMSFile, which only SDMS_RecordView sets. It is cleared
        ' at the end of this sub, so each list view must follow a record view.
        VB.FileSystem.FileOpen(i, theSDMSFile & ".lst", OpenMode.Output)
        For x = 1 To iIndex
            VB.FileSystem.PrintLine(i, SDMS(x).Tag & ":" & SDMS(x).Response)
        Next
        VB.FileSystem.FileClose(CInt(i))
        ' The report file is deleted once the list file has been written from it.
        VB.FileSystem.Kill(strFileName)
        'display the list file
        theRichTextBox.LoadFile(theSDMSFile & ".lst", RichTextBoxStreamType.PlainText)

        strFileName = theSDMSFile & ".lst"
        theSDMSFile = Nothing

    End Sub

    Public Sub SDMS_ListViewUnLocked(ByRef theRichTextBox As RichTextBox, ByRef strFileName As String)
        SDMS_ListView(theRichTextBox, strFileName)
        ' ReadOnly is set only after the list has been loaded into the box.
        theRichTextBox.ReadOnly = False
    End Sub

    Public Sub SDMS_ListViewLocked(ByRef theRichTextBox As RichTextBox, ByRef strFileName As String)
        SDMS_ListView(theRichTextBox, strFileName)
        theRichTextBox.ReadOnly = True
    End Sub

    Public Sub SDMS_Append(ByVal theList As ListBox, ByVal theOutputFile As String)
        'appends all sdms files listed in theList to the named outputfile
        Dim i As Short, iIn As Integer, iOut As Integer
        Dim sHoldString As String
        Dim iFile As Short, iFile1 As Short
        iFile = 0
        iFile1 = 0
        iOut = FreeFile()
        FileOpen(iOut, theOutputFile, OpenMode.Output)
        ' This is taken after iOut is opened so that FreeFile returns a different number. It is
        ' reused for every input file because each one is closed before the next is opened.
        iIn = FreeFile()
        For i = 0 To (theList.Items.Count - 1)
            FileOpen(iIn, theList.Items.Item(i), OpenMode.Input)
            Do While Not EOF(iIn)
                sHoldString = LineInput(iIn)
                ' TK and PR counts run across all listed files, not per file. Only the first TK
                ' and PR lines are kept as they are, and later ones are turned into CM comments.
                If Mid(sHoldString, 1, 3) = "TK:" Then
                    iFile = iFile + 1
                    If iFile > 1 Then
                        PrintLine(iOut, "CM:" & sHoldString)
                    Else
                        PrintLine(iOut, sHoldString)
                    End If
                ElseIf Mid(sHoldString, 1, 3) = "PR:" Then
                    iFile1 = iFile1 + 1
                    If iFile1 > 1 Then
                        ' Each later PR line is also preceded by an AC:PR record.
                        PrintLine(iOut, "AC:" + "PR")
                        PrintLine(iOut, "CM:" & sHoldString)
                    Else
                        PrintLine(iOut, sHoldString)
                    End If
                Else
                    PrintLine(iOut, sHoldString)
                End If
            Loop
            FileClose(CInt(iIn))
        Next
        FileClose(CInt(iOut))
    End Sub

    Public Function SDMS_PARSE_ExpandedDesc(ByVal sExpandedDesc As String) As String
        Dim iString As Short, iColon As Short
        Dim sOutString As String
        iString = 0
        iColon = 0
        sOutString = Nothing

        ' Empty input returns Nothing, not an empty string.
        If sExpandedDesc = "" Then
            SDMS_PARSE_ExpandedDesc = Nothing
            Exit Function
        Else
            'trim initial excess.
            Do
                sExpandedDesc = VB.Trim(sExpandedDesc)
                'find first double space
                iString = InStr(1, sExpandedDesc, Space(2))
                'if there is no more spaces then exit
                If iString = 0 Then
                    If sOutString = "" Then
                        sOutString = sExpandedDesc
                    Else
                        sOutString = sOutString & vbCrLf & sExpandedDesc
                    End If
                    sExpandedDesc = Nothing
                    Exit Do
                End If
                'find first occurence of ":" after the double space
                iColon = InStr(iString + 2, sExpandedDesc, ":")
                'if there is no more colons then we are done too!
                If iColon = 0 Then
                    If sOutString = "" Then
                        sOutString = sExpandedDesc
                    Else
                        sOutString = sOutString & vbCrLf & sExpandedDesc
                    End If
                    sExpandedDesc = Nothing
                    Exit Do
                End If
                'set iString = to index of the last space before the colon
                iString = InStrRev(sExpandedDesc, Space(2), iColon)
                ' For a CP record, the cut moves to three characters past the next colon found at
                ' least five characters after the double space.
                If VB.Mid(VB.LTrim(sExpandedDesc), 1, 3) = "CP:" Then
                    iColon = InStr(iString + 5, sExpandedDesc, ":")
                    iString = iColon + 2
                End If
                'now assign something
                If sOutString = "" Then
                    sOutString = Trim(Left(sExpandedDesc, iString + 1))
                Else
                    sOutString = sOutString & vbCrLf & Trim(Left(sExpandedDesc, iString + 1))
                End If
                'then strip 
                sExpandedDesc = VB.Trim(Mid(sExpandedDesc, iString + 2))
            Loop While sExpandedDesc <> ""
            Return sOutString
        End If
    End Function

    Public Function SDMS_SplitPointList(ByVal strPList As String) As String
        Dim iLineLength As Integer = 0
        Dim iLastComma As Integer = 0

        strPList = "PL:" & strPList
        Dim strOutput As String = Nothing
        Do While strPList.Length > 80
            iLastComma = InStrRev(strPList, ",", 80)
            If iLastComma <> 0 Then
                strOutput = strOutput + Mid(strPList, 1, iLastComma - 1)
                ' The remainder begins with a new line and a fresh "PL:". The comma at the break
                ' is dropped, and the two line-break characters count toward the next 80-character
                ' test.
                strPList = vbNewLine & "PL:" & Mid(strPList, iLastComma + 1)
            Else
                strOutput = strOutput + strPList
                strPList = ""
            End If
        Loop
        strOutput = strOutput + strPList
        Return strOutput

    End Function
End Module
