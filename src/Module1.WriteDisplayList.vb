Option Strict Off
Option Explicit On

Imports ADODB

Partial Module Module1

#Region "Private Global Variables"


    Public Sub writeDisplayList()
        Dim lHandle As Short
        Dim c_x As Double
        Dim Scale As Double
        Dim c_y As Double
        Dim c_z As Double
        Dim xoffset As Double
        Dim yoffset As Double
        Dim Rotmat(3, 3) As Double
        Dim zoffset As Integer
        Dim xRot As Integer
        Dim yRot As Integer
        Dim zRot As Integer
        Dim vRotText As String
        Dim i As Integer
        Dim j As Integer
        Dim b As Integer
        Dim lastObsChar As String
        Dim lastObsCount As Integer
        Dim nXYZTemp As Integer
        Dim nNumHATemp As Integer
        Dim nXYZ_Temp As Integer
        Dim nOBS_Temp As Integer

        lastObsChar = ""

        ' With project or ASCII overlays loaded, the segment count comes from the project totals
        ' instead.
        nXYZ_Temp = total_obs_segments
        If numprojover <> 0 Or numasciiover <> 0 Then
            nXYZ_Temp = projOBSsegcnt
        End If

        ' Holds the point count used by the [XYZ] loop, with the project total replacing it when
        ' overlays are loaded.
        nOBS_Temp = nXYZ
        If numprojover <> 0 Or numasciiover <> 0 Then
            nOBS_Temp = projXYZ
        End If

        '
        'list of X Y Z points
        '[XYZ]
        'xxxxx,x
        '++++
        '[OBS]
        'xxxxx,x
        '++++
        '[HA]
        'xxxxx,x
        'xxxxx,x
        '++++
        '[View1]
        '
        '[View2]
        '
        '[View3]
        '
        '[View4]
        '
        'etc....


        lHandle = FreeFile()
        ' Output mode replaces any existing display file for the job.
        FileOpen(lHandle, gsJob & ".DSP", OpenMode.Output)

        PrintLine(lHandle, "[XYZ]")

        For nXYZTemp = 1 To nOBS_Temp
            ' Hidden entries (display value 0 or less) are left out of every section.
            If gsXYZDisplay(nXYZTemp) > 0 Then
                PrintLine(lHandle, gsXYZName(nXYZTemp) & "," & CStr(gsXYZDisplay(nXYZTemp)))
            End If
        Next

        PrintLine(lHandle, "[OBS]")

        For nXYZTemp = 1 To nXYZ_Temp
            ' Only the first segment of each run of equal tags is written, using that segment's
            ' display value, so segments sharing a tag must be adjacent or the tag appears again.
            If OBStag(nXYZTemp, 1) <> lastObsChar Then
                If OBSDisplay(nXYZTemp) > 0 Then
                    PrintLine(lHandle, OBStag(nXYZTemp, 1) & "," & CStr(OBSDisplay(nXYZTemp)))
                End If
                lastObsChar = OBStag(nXYZTemp, 1)
            End If
        Next

        PrintLine(lHandle, "[HA]")

        For nNumHATemp = 1 To nNumHA
            'get the highwall names that belong to the highwall that is displayed in the Highwall window
            'ucase used to ensure that the comparison doesn't give false responses if the case is the same but one is ucase and the other lcase
            If UCase(gsJobPath) = UCase(gsHAPath(nNumHATemp)) Then
                If gnHADisplay(nNumHATemp) > 0 Then PrintLine(lHandle, gsHAName(nNumHATemp) & "," & CStr(gnHADisplay(nNumHATemp)))
            End If
        Next

        'save the view parameters for each open view window
        For b = 1 To View.MaxDrawWin
            If View(b) Is Nothing Then
            Else
                'save view dimensions, state window etc.
                PrintLine(lHandle, "[View" & CStr(b) & "]")
                View(b).CWBViewSave(c_x, Scale, c_y, Rotmat, xRot, yRot, zRot, zoffset)
                ' Each view section has no keys, only a fixed order: seven values, sixteen matrix
                ' values, three rotations and the text, 27 lines in all.
                PrintLine(lHandle, c_x)
                PrintLine(lHandle, Scale)
                PrintLine(lHandle, c_y)
                PrintLine(lHandle, xRot)
                PrintLine(lHandle, yRot)
                PrintLine(lHandle, zRot)
                PrintLine(lHandle, zoffset)
                For i = 0 To 3
                    'write four lines of values or one group of OpenGL matrix rotation values
                    For j = 0 To 3
                        PrintLine(lHandle, Rotmat(i, j))
                    Next j
                Next i
                PrintLine(lHandle, View(b).XRotation)
                PrintLine(lHandle, View(b).YRotation)
                PrintLine(lHandle, View(b).ZRotation)
                PrintLine(lHandle, View(b).RotationText)
                ' The window is closed only after all its values are written.
                View(b).CWBCloseWin()
            End If
        Next

        'save current alpha prefixes
        PrintLine(lHandle, "[AlphaPoints]")
        PrintLine(lHandle, theCurrentPointAlphaProfile)
        ' The profile line is always written; a negative profile means the section ends there with
        ' no prefix lines.
        If theCurrentPointAlphaProfile >= 0 Then
            For i = 0 To theCurrentPointAlphaPrefix.count - 1
                PrintLine(lHandle, theCurrentPointAlphaPrefix.Prefix(i) & "," & CStr(theCurrentPointAlphaPrefix.Number(i)))
            Next
        End If

        PrintLine(lHandle, "[AlphaChains]")
        PrintLine(lHandle, theCurrentChainAlphaProfile)
        If theCurrentChainAlphaProfile >= 0 Then
            For i = 0 To theCurrentChainAlphaPrefix.count - 1
                PrintLine(lHandle, theCurrentChainAlphaPrefix.Prefix(i) & "," & CStr(theCurrentChainAlphaPrefix.Number(i)))
            Next
        End If

        FileClose(lHandle)

    End Sub

#End Region

End Module
