' Fills the feature-code combo box from a sectioned text file, read one line at a time and
' filtered by the option shown in lblOption. Each bracketed header starts a pending feature, and
' its type is the character after the first space: P for point or C for chain. A following
' LongDescription line completes the feature; a new header or the end of the file flushes it
' without one. Completed features go into two arrays kept separately sorted, and the "Used"
' options keep only codes found in OBStag or gsXYZFE. Points are listed before chains, after an
' optional NONE entry.
Imports ADODB
Public Class usrctlFeatureCode
    Private Sub FeatureCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, j, k, iFeatCnt, iPntCnt As Integer
        Dim sFeatCodes(), sPntCodes() As String
        Dim iFileNum As Short
        Dim iLineCnt As Integer
        Dim sLines, sFeat As String
        Dim iOptionCode As Integer

        ' Both arrays are 1-based with slot 0 left unused, so a count of n means entries 1 to n
        ' are filled.
        iPntCnt = 0
        ReDim sPntCodes(0)
        ReDim sFeatCodes(0)
        ' Any other label text leaves the combo box untouched and the file unopened.
        If lblOption.Text = "Points Used" Or _
            lblOption.Text = "Points All w/None" Or _
            lblOption.Text = "Chains Used" Or _
            lblOption.Text = "Chains All w/None" Or _
            lblOption.Text = "All Points & Chains no None" Then
            ' 0 keeps both types, 1 keeps only point headers and 2 keeps only chain headers.
            iOptionCode = 0
            If lblOption.Text = "Points Used" Or lblOption.Text = "Points All w/None" Then
                iOptionCode = 1
            ElseIf lblOption.Text = "Chains Used" Or lblOption.Text = "Chains All w/None" Then
                iOptionCode = 2
            End If
            iFileNum = FreeFile()
            ' When the path is empty it is set to sdmsfeat.ini beside the executable, and later
            ' loads reuse that stored path.
            If Len(sSDMSFileName) = 0 Then sSDMSFileName = My.Application.Info.DirectoryPath & "\sdmsfeat.ini"
            FileOpen(iFileNum, sSDMSFileName, OpenMode.Input)
            cboFeatureCode.Items.Clear()
            ' NONE is added before the loop, so it stays first, ahead of the sorted point and
            ' chain entries.
            If lblOption.Text = "Points All w/None" Or lblOption.Text = "Chains All w/None" Then cboFeatureCode.Items.Add("NONE")
            ' sFeat holds the pending feature as header text without brackets, or is empty when
            ' nothing is pending.
            sFeat = ""
            Do
                ' At end of file a made-up "[]" header is fed through the header branch, so a
                ' pending feature without a LongDescription still gets inserted before the loop
                ' ends.
                If EOF(iFileNum) Then sLines = "[]" Else sLines = LineInput(iFileNum) 'read a line
                If Mid(sLines, 1, 1) = "[" Then

                    ' A header is handled when a pending feature must be flushed or when the new
                    ' header's type letter matches the option; a non-matching header is skipped
                    ' while nothing is pending.
                    If Not sFeat = "" Or iOptionCode = 0 Or (iOptionCode = 1 And Mid(sLines, InStr(1, sLines, " ") + 1, 1) = "P") Or (iOptionCode = 2 And Mid(sLines, InStr(1, sLines, " ") + 1, 1) = "C") Then
                        If Not sFeat = "" Then
                            ' The Used options add a feature only if the code before its first
                            ' space appears in the matching table, and Exit For adds it at most
                            ' once per header.
                            If InStr(lblOption.Text, "Used") > 0 Then
                                If Mid(sFeat, InStr(1, sFeat, " ") + 1, 1) = "C" Then 'check if the feature is chain, only put in chains used on curves
                                    'make sure the feature code has its obstag application
                                    For i = 1 To total_obs_segments
                                        If Mid(sFeat, 1, InStr(1, sFeat, " ") - 1) = OBStag(i, 0) Then
                                            'do cbo insertion
                                            iFeatCnt = iFeatCnt + 1
                                            ReDim Preserve sFeatCodes(iFeatCnt)
                                            ' Insertion sort: entries greater than sFeat move up
                                            ' one slot from the end. With existing B, D and new C,
                                            ' j=3 moves D to slot 3, then C >= B stops at j=2,
                                            ' giving B, C, D. If the loop runs out, j ends at 1;
                                            ' for the first entry the loop does not run and j is
                                            ' already 1.
                                            For j = iFeatCnt To 2 Step -1 'do a sort
                                                ' Using >= places an equal string after the entries
                                                ' already present, so duplicates are kept in file
                                                ' order.
                                                If sFeat >= sFeatCodes(j - 1) Then
                                                    Exit For
                                                End If
                                                sFeatCodes(j) = sFeatCodes(j - 1)
                                            Next
                                            sFeatCodes(j) = sFeat
                                            Exit For
                                        End If
                                    Next
                                ElseIf Mid(sFeat, InStr(1, sFeat, " ") + 1, 1) = "P" Then 'check if the feature is point, only put in points used on points
                                    For i = 1 To nXYZ
                                        If Mid(sFeat, 1, InStr(1, sFeat, " ") - 1) = gsXYZFE(i) Then
                                            'do cbo insertion
                                            iPntCnt = iPntCnt + 1
                                            ReDim Preserve sPntCodes(iPntCnt)
                                            For j = iPntCnt To 2 Step -1 'do a sort
                                                If sFeat >= sPntCodes(j - 1) Then
                                                    Exit For
                                                End If
                                                sPntCodes(j) = sPntCodes(j - 1)
                                            Next
                                            sPntCodes(j) = sFeat
                                            Exit For
                                        End If
                                    Next
                                End If
                                'check for the point feature code if its the first char after the first space in sfeat

                            Else
                                ' Without a Used option, every P or C feature is inserted; any
                                ' other type letter is dropped.
                                If Mid(sFeat, InStr(1, sFeat, " ") + 1, 1) = "C" Then
                                    'do cbo insertion
                                    iFeatCnt = iFeatCnt + 1
                                    ReDim Preserve sFeatCodes(iFeatCnt)
                                    For j = iFeatCnt To 2 Step -1 'do a sort
                                        If sFeat >= sFeatCodes(j - 1) Then
                                            Exit For
                                        End If
                                        sFeatCodes(j) = sFeatCodes(j - 1)
                                    Next
                                    sFeatCodes(j) = sFeat
                                ElseIf Mid(sFeat, InStr(1, sFeat, " ") + 1, 1) = "P" Then
                                    'do pnt insertion
                                    iPntCnt = iPntCnt + 1
                                    ReDim Preserve sPntCodes(iPntCnt)
                                    For j = iPntCnt To 2 Step -1 'do a sort
                                        If sFeat >= sPntCodes(j - 1) Then
                                            Exit For
                                        End If
                                        sPntCodes(j) = sPntCodes(j - 1)
                                    Next
                                    sPntCodes(j) = sFeat
                                End If
                            End If

                        End If

                        ' The new header becomes the pending feature only if its type matches the
                        ' option. For the "[]" end marker InStr finds no space, so the letter
                        ' checked is "[", and under option 0 sFeat becomes empty.
                        If iOptionCode = 0 Or (iOptionCode = 1 And Mid(sLines, InStr(1, sLines, " ") + 1, 1) = "P") Or (iOptionCode = 2 And Mid(sLines, InStr(1, sLines, " ") + 1, 1) = "C") Then sFeat = Mid(sLines, 2, Len(sLines) - 2) Else sFeat = ""
                    End If
                ElseIf Mid(sLines, 1, 15) = "LongDescription" Then
                    If Not sFeat = "" Then
                        iLineCnt = InStr(1, sLines, "=")
                        ' Text after the first "=" is trimmed and appended, so header "AB P" with
                        ' "LongDescription = Sample" becomes "AB P - Sample". The type letter
                        ' stays right after the first space, so the checks below still work.
                        sFeat = sFeat & " - " & Trim(Mid(sLines, iLineCnt + 1, Len(sLines) - iLineCnt))
                        If Not sFeat = "" Then

                            ' Same filtering and sorted insertion as in the header branch, applied
                            ' once the description is attached.
                            If InStr(lblOption.Text, "Used") > 0 Then
                                If Mid(sFeat, InStr(1, sFeat, " ") + 1, 1) = "C" Then 'check if the feature is chain, only put in chains used on curves
                                    'make sure the feature code has its obstag application
                                    For i = 1 To total_obs_segments
                                        If Mid(sFeat, 1, InStr(1, sFeat, " ") - 1) = OBStag(i, 0) Then
                                            'do cbo insertion
                                            iFeatCnt = iFeatCnt + 1
                                            ReDim Preserve sFeatCodes(iFeatCnt)
                                            For j = iFeatCnt To 2 Step -1 'do a sort
                                                If sFeat >= sFeatCodes(j - 1) Then
                                                    Exit For
                                                End If
                                                sFeatCodes(j) = sFeatCodes(j - 1)
                                            Next
                                            sFeatCodes(j) = sFeat
                                            Exit For
                                        End If
                                    Next
                                ElseIf Mid(sFeat, InStr(1, sFeat, " ") + 1, 1) = "P" Then 'check if the feature is point, only put in points used on points
                                    For i = 1 To nXYZ
                                        If Mid(sFeat, 1, InStr(1, sFeat, " ") - 1) = gsXYZFE(i) Then
                                            'do cbo insertion
                                            iPntCnt = iPntCnt + 1
                                            ReDim Preserve sPntCodes(iPntCnt)
                                            For j = iPntCnt To 2 Step -1 'do a sort
                                                If sFeat >= sPntCodes(j - 1) Then
                                                    Exit For
                                                End If
                                                sPntCodes(j) = sPntCodes(j - 1)
                                            Next
                                            sPntCodes(j) = sFeat
                                            Exit For
                                        End If
                                    Next
                                End If
                                'check for the point feature code if its the first char after the first space in sfeat

                            Else
                                If Mid(sFeat, InStr(1, sFeat, " ") + 1, 1) = "C" Then
                                    'do cbo insertion
                                    iFeatCnt = iFeatCnt + 1
                                    ReDim Preserve sFeatCodes(iFeatCnt)
                                    For j = iFeatCnt To 2 Step -1 'do a sort
                                        If sFeat >= sFeatCodes(j - 1) Then
                                            Exit For
                                        End If
                                        sFeatCodes(j) = sFeatCodes(j - 1)
                                    Next
                                    sFeatCodes(j) = sFeat
                                ElseIf Mid(sFeat, InStr(1, sFeat, " ") + 1, 1) = "P" Then
                                    'do pnt insertion
                                    iPntCnt = iPntCnt + 1
                                    ReDim Preserve sPntCodes(iPntCnt)
                                    For j = iPntCnt To 2 Step -1 'do a sort
                                        If sFeat >= sPntCodes(j - 1) Then
                                            Exit For
                                        End If
                                        sPntCodes(j) = sPntCodes(j - 1)
                                    Next
                                    sPntCodes(j) = sFeat
                                End If
                            End If
                        End If
                        ' Clearing the pending feature stops the next header or the end marker
                        ' from inserting it a second time.
                        sFeat = ""
                    End If

                End If
            Loop Until sLines = "[]" And EOF(iFileNum)

            ' A length above 1 means at least one entry past the unused slot 0; points are added
            ' before chains.
            If sPntCodes.Length > 1 Then
                For k = 1 To iPntCnt
                    Me.cboFeatureCode.Items.Add(sPntCodes(k))
                Next
            End If
            If sFeatCodes.Length > 1 Then
                For k = 1 To iFeatCnt
                    Me.cboFeatureCode.Items.Add(sFeatCodes(k))
                Next
            End If
            ' The first item, either NONE or the first sorted entry, is preselected when the list
            ' is not empty.
            If Me.cboFeatureCode.Items.Count > 0 Then
                Me.cboFeatureCode.SelectedIndex = 0
            End If
            FileClose(iFileNum)
        End If
    End Sub

End Class
