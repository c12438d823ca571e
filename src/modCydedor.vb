Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO

Module modCydedor

    ''''''''''''''''''''''''' ConvertPtCPts BEGIN ''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''' RAY_Convert ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_Convert(ByVal theInputFile As String, _
                            ByVal theOutputFile As String, _
                            ByVal theConfigFile As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'RAY_Convert
        'theInputFile is the name of file (asc or grd) to be processed - MUST INCLUDE PATH
        'theOutputfile is the name of the ctl file that contains the converted file
        'theConfigFile is the speficied Config File or default

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        If Dir(theOutputFile) = "" Then
            'create an empty file
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Replace Filename with DOS 8.3 version
        theInputFile = GetDOSName(theInputFile)
        theOutputFile = GetDOSName(theOutputFile)

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theInputFile)
        PrintLine(psvFileNum, theOutputFile)
        PrintLine(psvFileNum, Mid(theConfigFile, 1, Len(theConfigFile) - 4))

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call CONVERT.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\CONVERT.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "CHANGE", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_Convert END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_Replace ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_Replace(ByVal theInputFile As String, _
                            ByVal theOutputFile As String, _
                            ByVal theConfigFile As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'RAY_Replace
        'theInputFile is the name of file (asc or grd) to be processed
        'theOutputfile is the name of the ctl file that contains the converted file
        'theConfigFile is the speficied Config File or default

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        If Dir(theOutputFile) = "" Then
            'create an empty file
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Replace Filenames with DOS 8.3 version
        theInputFile = GetDOSName(theInputFile)
        theOutputFile = GetDOSName(theOutputFile)
        theConfigFile = GetDOSName(theConfigFile)

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theInputFile)
        PrintLine(psvFileNum, theOutputFile)
        PrintLine(psvFileNum, Mid(theConfigFile, 1, Len(theConfigFile) - 4))

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call REPLACE.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\REPLACE.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "REPLACE", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_Replace END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_PCPT2PI ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_PCPT2PI(ByVal theInputFile As String, _
                            ByVal theOutputFile As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'RAY_PCPT2PI
        'theInputFile is the name of file (asc or grd) to be processed
        'theOutputfile is the name of the ctl file that contains the converted file

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        If Dir(theOutputFile) = "" Then
            'create an empty file
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Replace Filenames with DOS 8.3 version
        theInputFile = GetDOSName(theInputFile)
        theOutputFile = GetDOSName(theOutputFile)

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theInputFile)
        PrintLine(psvFileNum, theOutputFile)

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call PCPT2PI.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\PCPT2PI.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Converting PCPT Alignment", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_PCPT2PI END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_PI2PCPT ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_PI2PCPT(ByVal theInputFile As String, _
                            ByVal theOutputFile As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'RAY_PI2PCPT
        'theInputFile is the name of file (asc or grd) to be processed
        'theOutputfile is the name of the ctl file that contains the converted file

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        If Dir(theOutputFile) = "" Then
            'create an empty file
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Replace Filenames with DOS 8.3 version
        theInputFile = GetDOSName(theInputFile)
        theOutputFile = GetDOSName(theOutputFile)

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theInputFile)
        PrintLine(psvFileNum, theOutputFile)

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call PI2PCPT.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\PI2PCPT.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Converting PI Alignment", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_PI2PCPT END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_Extract ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_Extract(ByVal theInputFile As String, _
                            ByVal theOutputFile As String, _
                            ByVal theConfigFile As String, _
                            ByVal anymatch As Boolean, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'RAY_Extract
        'theInputFile is the name of file (asc or grd) to be processed
        'theOutputfile is the name of the ctl file that contains the converted file
        'theConfigFile is the speficied Config File or default
        'anymatch "Y" uses any match value across ctl files.

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        If Dir(theOutputFile) = "" Then
            'create an empty file
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Replace Filenames with DOS 8.3 version
        theInputFile = GetDOSName(theInputFile)
        theOutputFile = GetDOSName(theOutputFile)
        theConfigFile = GetDOSName(theConfigFile)

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theInputFile)
        PrintLine(psvFileNum, theOutputFile)
        PrintLine(psvFileNum, Mid(theConfigFile, 1, Len(theConfigFile) - 4))

        If anymatch = True Then
            PrintLine(psvFileNum, "Y")
        Else
            PrintLine(psvFileNum, "N")
        End If

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call EXTRACT.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\EXTRACT.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Extracting Data", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_Extract END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_Merge ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_Merge(ByRef theInputList As ListBox, _
                            ByVal theOutputFile As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'RAY_Merge
        'theInputList is the list of files to be merged
        'theOutputfile is the name of the ctl file that contains the converted file

        Dim I As Short
        Dim psvFileNum As Short 'output file
        Dim theFileNum(0 To 0) As Integer

        'Create Output File if it does not exist
        If Dir(theOutputFile) = "" Then
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Replace Filenames with DOS 8.3 version
        theOutputFile = GetDOSName(theOutputFile)

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        For I = 0 To (theInputList.Items.Count - 1) 'Write Input Files
            PrintLine(psvFileNum, GetDOSName(CStr(theInputList.Items.Item(I))))
        Next I
        PrintLine(psvFileNum, theOutputFile)

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call MERGE.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\MERGE.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Merging SDMS Files", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_Merge END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_Prewash ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_Prewash(ByVal theWashFile As String, _
                            ByVal theConfigFile As String, _
                            ByVal theTagsHelpFile As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'RAY_Prewash
        'theWashFile is the filename being washed
        'theConfigFile should be either the name of config file being used on wash, or an empty string
        'theTagsHelpFile is the filename of the rw tags file being used

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        'Replace Filenames with DOS 8.3 version
        theWashFile = GetDOSName(theWashFile)
        theConfigFile = GetDOSName(theConfigFile)
        theTagsHelpFile = GetDOSName(theTagsHelpFile)

        If theConfigFile <> "" Then
            theConfigFile = Mid(theConfigFile, 1, Len(theConfigFile) - 4)
        End If

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theWashFile)
        PrintLine(psvFileNum, theConfigFile)
        PrintLine(psvFileNum, theTagsHelpFile)

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call PREWASH.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\PREWASH.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Verifying SDMS File", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_Prewash END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_SO2XY ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_SO2XY(ByVal theAlignment As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'RAY_SO2XY
        'theAlignment is the wash file to be run on SO2XY

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        'Replace Filename with DOS 8.3 version
        theAlignment = GetDOSName(theAlignment)

        'Create .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theAlignment)

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call SO2XY.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\SO2XY.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_SO2XY END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_XY2SO ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_XY2SO(ByVal theAlignment As String, _
                        ByVal theAppPath As String, _
                        ByVal theJobPath As String, _
                        Optional ByVal xPixel As Integer = 0, _
                        Optional ByVal yPixel As Integer = 0)

        'RAY_XY2SO
        'theAlignment is the wash file to be run on XY2SO

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        'Replace Filename with DOS 8.3 version
        theAlignment = GetDOSName(theAlignment)

        'Create .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theAlignment)

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call XY2SO.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\XY2SO.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_XY2SO END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' ConvertPtCPts END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' Edit (in RVW) BEGIN ''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''' RAY_CHK ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_CHK(ByVal theAppPath As String, _
                        ByVal theJobPath As String, _
                        Optional ByVal xPixel As Integer = 0, _
                        Optional ByVal yPixel As Integer = 0)

        'Plant Node=Edit:C rw chk
        'Defect Code Level=General (5)

        Dim psvFileNum As Integer, theJobLine As String, theDatLine As String
        Dim theJobLine2 As String
        Dim theFileNum(0 To 0) As Integer

        theJobLine = vbNullString
        theJobLine2 = vbNullString
        theDatLine = vbNullString

        psvFileNum = FreeFile()

        'Create Cydedor .job file
        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)
        If Dir("TEMP.JOB") <> "" Then 'Job File Exists, Read it
            FileOpen(psvFileNum, "TEMP.JOB", OpenMode.Input)
            theJobLine = LineInput(psvFileNum)
            If Not EOF(psvFileNum) Then
                theJobLine2 = LineInput(psvFileNum)
            End If

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Create Cydedor .dat file
        If Dir("TEMP.DAT") <> "" Then 'DAT File Exists, Read it
            FileOpen(psvFileNum, "TEMP.DAT", OpenMode.Input)
            theDatLine = LineInput(psvFileNum)

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        On Error Resume Next
        LANSATROShell(theAppPath & "\CHK.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "2-D and 3-D Closure Checks", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        If Not theJobLine Is Nothing Then
            FileOpen(psvFileNum, "TEMP.JOB", OpenMode.Output)
            PrintLine(psvFileNum, theJobLine)
            If Not theJobLine2 = vbNullString Then
                PrintLine(psvFileNum, theJobLine2)
            End If

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        If Not theDatLine Is Nothing Then
            FileOpen(psvFileNum, "TEMP.DAT", OpenMode.Output)
            PrintLine(psvFileNum, theDatLine)

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

    End Sub
    ''''''''''''''''''''''''' RAY_CHK END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_CHKA ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_CHKA(ByVal theAppPath As String, _
                        ByVal theJobPath As String, _
                        Optional ByVal xPixel As Integer = 0, _
                        Optional ByVal yPixel As Integer = 0)

        'Plant Node=Edit:A rw chka
        'Defect Code Level=Equipment (40)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        On Error Resume Next
        LANSATROShell(theAppPath & "\CHKA.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "2-D and 3-D Closure Checks", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

    End Sub
    ''''''''''''''''''''''''' RAY_CHKA END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_CTL ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_CTL(ByVal theAppPath As String, _
                        ByVal theJobPath As String, _
                        Optional ByVal xPixel As Integer = 0, _
                        Optional ByVal yPixel As Integer = 0)

        'Plant Node=Edit:C rw ctl
        'Defect Code=Edit (34)

        Dim psvFileNum As Integer, theJobLine As String, theDatLine As String
        Dim theJobLine2 As String
        Dim theFileNum(0 To 0) As Integer

        theJobLine = vbNullString
        theJobLine2 = vbNullString
        theDatLine = vbNullString

        psvFileNum = FreeFile()

        'Create Cydedor .job file
        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)
        If Dir("TEMP.JOB") <> "" Then 'Job File Exists, Read it
            FileOpen(psvFileNum, "TEMP.JOB", OpenMode.Input)
            theJobLine = LineInput(psvFileNum)
            If Not EOF(psvFileNum) Then
                theJobLine2 = LineInput(psvFileNum)
            End If

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Create Cydedor .dat file
        If Dir("TEMP.DAT") <> "" Then 'DAT File Exists, Read it
            FileOpen(psvFileNum, "TEMP.DAT", OpenMode.Input)
            theDatLine = LineInput(psvFileNum)

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        On Error Resume Next
        LANSATROShell(theAppPath & "\CTL.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Control Point Manager", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)
        Kill(theJobPath & "\trans.job") 'Remove job file

        If Not theJobLine Is Nothing Then
            FileOpen(psvFileNum, "TEMP.JOB", OpenMode.Output)
            PrintLine(psvFileNum, theJobLine)
            If Not theJobLine2 Is Nothing Then
                PrintLine(psvFileNum, theJobLine2)
            End If

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        If Not theDatLine Is Nothing Then
            FileOpen(psvFileNum, "TEMP.DAT", OpenMode.Output)
            PrintLine(psvFileNum, theDatLine)

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

    End Sub
    ''''''''''''''''''''''''' RAY_CTL END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_DXFEFBP ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_DXFEFBP(ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'Plant Node=Edit:B rw dxfefbp
        'Defect Code=Export DXF (36)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        On Error Resume Next
        LANSATROShell(theAppPath & "\DXFEFBP.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Export Drawing Exchange File", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

    End Sub
    ''''''''''''''''''''''''' RAY_DXFEFBP END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_EFBP ''''''''''''''''''''''''''''''''''''''''''''
    Public Structure EFBPParameters
        Dim ProfileName As String
        Dim Process2File As String
        Dim NumDecimalPlaces As Short
        Dim ComputeStdError As Boolean
        Dim ComputeCurvRefrac As Boolean
        Dim Robust As Boolean
        Dim FlagDist As Single
        Dim FlagAngle As Single
        Dim FlagElevDiff As Single
        Dim ErrorEstMethod As String
        Dim SetupError As Single
        Dim AddOnDistConst As Single
        Dim AddOnDistPPM As Single
        Dim AddOnHorizAngle As Single
        Dim AddOnAzimuth As Single
        Dim AddOnDiffLevelConst As Single
        Dim AddOnTrigLevelConst As Single
        Dim AddOnTrigLevelPPM As Single
        Dim UserDefDistConst As Single
        Dim UserDefDistPPM As Single
        Dim UserDefHorizAngle As Single
        Dim UserDefAzimuth As Single
        Dim UserDefDiffLevel As Single
        Dim UserDefTrigLevelConst As Single
    End Structure

    Public Sub RAY_EFBP(ByRef tempEFBPParameters As EFBPParameters, _
                        ByVal theAppPath As String, _
                        ByVal theJobPath As String, _
                        Optional ByVal xPixel As Integer = 0, _
                        Optional ByVal yPixel As Integer = 0)

        'Plant Node=Edit:B rw efbp
        'Defect Code=Electronic Fieldbook Processor (38)

        Dim psvFileNum As String

        'Write Default.con
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\default.con", OpenMode.Output)

        If tempEFBPParameters.ErrorEstMethod = "Add-Ons" Then
            Print(psvFileNum, "Y")
        Else
            Print(psvFileNum, "N")
        End If
        If tempEFBPParameters.ComputeStdError Then
            Print(psvFileNum, "Y")
        Else
            Print(psvFileNum, "N")
        End If
        If tempEFBPParameters.ComputeCurvRefrac Then
            Print(psvFileNum, "Y")
        Else
            Print(psvFileNum, "N")
        End If
        If tempEFBPParameters.Robust Then
            Print(psvFileNum, "Y")
        Else
            Print(psvFileNum, "N")
        End If
        Select Case tempEFBPParameters.Process2File
            Case "GEN"
                Print(psvFileNum, Format(1, "0"))
            Case "1D"
                Print(psvFileNum, Format(2, "0"))
            Case "2D"
                Print(psvFileNum, Format(3, "0"))
            Case "XYZ"
                Print(psvFileNum, Format(" ", "0"))
        End Select
        PrintLine(psvFileNum, Format(tempEFBPParameters.NumDecimalPlaces, "0"))
        Print(psvFileNum, SPC(1), Format(tempEFBPParameters.AddOnDistConst, "00.000"), SPC(1))
        Print(psvFileNum, Format(tempEFBPParameters.AddOnDistPPM, "000.00"), SPC(1))
        Print(psvFileNum, Format(tempEFBPParameters.AddOnHorizAngle, "0000.0"), SPC(1))
        Print(psvFileNum, Format(tempEFBPParameters.AddOnAzimuth, "0000.0"), SPC(1))
        Print(psvFileNum, Format(tempEFBPParameters.AddOnTrigLevelConst, "00.000"), SPC(1))
        Print(psvFileNum, Format(tempEFBPParameters.AddOnTrigLevelPPM, "000.00"), SPC(1))
        PrintLine(psvFileNum, Format(tempEFBPParameters.AddOnDiffLevelConst, "00.000"))
        Print(psvFileNum, SPC(1), Format(tempEFBPParameters.FlagDist, "00.000"), SPC(1))
        Print(psvFileNum, Format(tempEFBPParameters.FlagAngle, "0000.0"), SPC(1))
        PrintLine(psvFileNum, Format(tempEFBPParameters.FlagElevDiff, "00.000"))
        FileClose(CInt(psvFileNum))

        'Write default.sd
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\default.sd", OpenMode.Output)
        Print(psvFileNum, SPC(1), Format(tempEFBPParameters.UserDefDistConst, "00.000"), SPC(1))
        Print(psvFileNum, Format(tempEFBPParameters.UserDefDistPPM, "000.00"), SPC(1))
        Print(psvFileNum, Format(tempEFBPParameters.UserDefHorizAngle, "0000.0"), SPC(1))
        Print(psvFileNum, Format(tempEFBPParameters.UserDefAzimuth, "0000.0"), SPC(1))
        Print(psvFileNum, Format(tempEFBPParameters.UserDefTrigLevelConst, "00.000"), SPC(1))
        Print(psvFileNum, Format(tempEFBPParameters.UserDefDiffLevel, "00.000"), SPC(1))
        PrintLine(psvFileNum, Format(tempEFBPParameters.SetupError, "00.000"))
        FileClose(CInt(psvFileNum))

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        On Error Resume Next
        LANSATROShell(theAppPath & "\EFBP.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Electronic Fieldbook Processor", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\default.con") 'Remove job file

        Kill(theJobPath & "\default.sd") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_EFBP END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_FIXIT ''''''''''''''''''''''''''''''''''''''''''''
    Public Structure FIXITParameters
        Dim SlpDistSclFactr As String
        Dim SlpDistConstant As String
        Dim HgtInstSclFctr As String
        Dim HgtInstConst As String
        Dim HgtTargSclFctr As String
        Dim HgtTargConst As String
        Dim StationSclFctr As String
        Dim StationConstant As String
        Dim OffsetSclFctr As String
        Dim OffsetConstant As String
        Dim LvlRodSclFctr As String
        Dim LvlRodConst As String
    End Structure
    Public Sub RAY_FIXIT(ByRef theParameters As FIXITParameters, _
                         ByVal theAppPath As String, _
                         ByVal theJobPath As String, _
                         ByVal theJobName As String, _
                         Optional ByVal xPixel As Integer = 0, _
                         Optional ByVal yPixel As Integer = 0)

        'Plant Node=Edit:C rw fixit
        'Defect Code=Edit (34)

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\FIXIT.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theJobName)
        PrintLine(psvFileNum, theParameters.SlpDistSclFactr)
        PrintLine(psvFileNum, theParameters.SlpDistConstant)
        PrintLine(psvFileNum, theParameters.HgtInstSclFctr)
        PrintLine(psvFileNum, theParameters.HgtInstConst)
        PrintLine(psvFileNum, theParameters.HgtTargSclFctr)
        PrintLine(psvFileNum, theParameters.HgtTargConst)
        PrintLine(psvFileNum, theParameters.StationSclFctr)
        PrintLine(psvFileNum, theParameters.StationConstant)
        PrintLine(psvFileNum, theParameters.OffsetSclFctr)
        PrintLine(psvFileNum, theParameters.OffsetConstant)
        PrintLine(psvFileNum, theParameters.LvlRodSclFctr)
        PrintLine(psvFileNum, theParameters.LvlRodConst)

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call FIXIT.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\FIXIT.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Systematic Corrections", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\FIXIT.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_FIXIT END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_LCHK ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_LCHK(ByVal theAppPath As String, _
                        ByVal theJobPath As String, _
                        Optional ByVal xPixel As Integer = 0, _
                        Optional ByVal yPixel As Integer = 0)

        'Plant Node=Edit:C rw lchk
        'Defect Code Level=General (5)

        Dim psvFileNum As Integer, theJobLine As String, theDatLine As String
        Dim theJobLine2 As String
        Dim theFileNum(0 To 0) As Integer

        theJobLine = vbNullString
        theJobLine2 = vbNullString
        theDatLine = vbNullString

        psvFileNum = FreeFile()

        'Create Cydedor .job file
        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)
        If Dir("TEMP.JOB") <> "" Then 'Job File Exists, Read it
            FileOpen(psvFileNum, "TEMP.JOB", OpenMode.Input)
            theJobLine = LineInput(psvFileNum)
            If Not EOF(psvFileNum) Then
                theJobLine2 = LineInput(psvFileNum)
            End If

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Create Cydedor .dat file
        If Dir("TEMP.DAT") <> "" Then 'DAT File Exists, Read it
            FileOpen(psvFileNum, "TEMP.DAT", OpenMode.Input)
            theDatLine = LineInput(psvFileNum)

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        On Error Resume Next
        LANSATROShell(theAppPath & "\LCHK.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "1-D Closure Checks", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        If theJobLine <> "" Then
            FileOpen(psvFileNum, "TEMP.JOB", OpenMode.Output)
            PrintLine(psvFileNum, theJobLine)
            If Not theJobLine2 Is Nothing Then
                PrintLine(psvFileNum, theJobLine2)
            End If

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        If Not theDatLine Is Nothing Then
            FileOpen(psvFileNum, "TEMP.DAT", OpenMode.Output)
            PrintLine(psvFileNum, theDatLine)

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

    End Sub
    ''''''''''''''''''''''''' RAY_LCHK END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' Edit/Export Coordinates BEGIN ''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''' RAY_SDMSCTL ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_SDMSCTL(ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'Plant Node=Coordinates:Edit / Export:C rw SDMSCTL
        'Defect Code Level=General (5)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        On Error Resume Next
        LANSATROShell(theAppPath & "\SDMSCTL.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Export SDMS Control File", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

    End Sub
    ''''''''''''''''''''''''' RAY_SDMSCTL END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_SDMSOUT ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_SDMSOUT(ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'Plant Node=Coordinates:Edit / Export:D rw sdmsout
        'Defect Code Level=General (5)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        On Error Resume Next
        LANSATROShell(theAppPath & "\SDMSOUT.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Export SDMS Calculated File", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

    End Sub
    ''''''''''''''''''''''''' RAY_SDMSOUT END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_SDMSPAC ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_SDMSPAC(ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'Plant Node=Coordinates:Edit / Export:B rw sdmspac
        'Defect Code Level=General (5)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        On Error Resume Next
        LANSATROShell(theAppPath & "\SDMSPAC.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Export SDMS Points and Chains File", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

    End Sub
    ''''''''''''''''''''''''' RAY_SDMSPAC END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_SDMSTRAN ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_SDMSTRAN(ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            ByVal theJobName As String, _
                            Optional ByVal theFieldFile As String = "", _
                            Optional ByVal theControlFile As String = "", _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'Plant Node=Coordinates:Edit / Export:A rw sdmstran
        'theJobName is the name used in theJobPath for temporary field files
        'theFieldFile is the name of the Field File to be translated
        'theControlFile is the name of the Control File to be translated
        'Defect Code Level=General (5)

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        If theFieldFile <> "" And theControlFile <> "" Then
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theJobPath & "\TEMP.JOB", OpenMode.Output)

            PrintLine(psvFileNum, theJobName)
            PrintLine(psvFileNum, theFieldFile)

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)

            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theJobPath & "\TEMP.DAT", OpenMode.Output)
            PrintLine(psvFileNum, theControlFile)

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)

        ElseIf theFieldFile <> "" And theControlFile = "" Then
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theJobPath & "\TEMP.JOB", OpenMode.Output)

            PrintLine(psvFileNum, theJobName)
            PrintLine(psvFileNum, theFieldFile)

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)

        ElseIf theFieldFile = "" And theControlFile <> "" Then
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theJobPath & "\TEMP.JOB", OpenMode.Output)

            PrintLine(psvFileNum, theJobName)
            PrintLine(psvFileNum, theControlFile)

            theFileNum(0) = psvFileNum
            FileClose(theFileNum)

        Else
            MsgBox("You must specify which SDMS File(s) to translate.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        On Error Resume Next
        LANSATROShell(theAppPath & "\SDMSTRAN.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Import SDMS Files", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

    End Sub
    ''''''''''''''''''''''''' RAY_SDMSTRAN END ''''''''''''''''''''''''''''''''''''''''''''

    Public Sub RAY_TONEZ(ByVal sOutputFile As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'Plant Node=Coordinates:Edit / Export:F rw tonez
        'Defect Code Level=General (5)
        Dim iFileNum As Short = -1

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        iFileNum = FreeFile()
        FileOpen(iFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(iFileNum, theJobPath & modMisc.FILE_GET_ParentDirectory(theJobPath))
        PrintLine(iFileNum, sOutputFile)

        Dim theFileNum(0 To 0) As Integer
        theFileNum(0) = iFileNum
        FileClose(theFileNum)

        On Error Resume Next
        LANSATROShell(theAppPath & "\TONEZ.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Export Points File - PN,Y,X,Z", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file
    End Sub

    Public Sub RAY_TONEZD(ByVal sOutputFile As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'Plant Node=Coordinates:Edit / Export:F rw tonez
        'Defect Code Level=General (5)
        Dim iFileNum As Short = -1

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        iFileNum = FreeFile()
        FileOpen(iFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(iFileNum, theJobPath & modMisc.FILE_GET_ParentDirectory(theJobPath))
        PrintLine(iFileNum, sOutputFile)

        Dim theFileNum(0 To 0) As Integer
        theFileNum(0) = iFileNum
        FileClose(theFileNum)

        On Error Resume Next
        LANSATROShell(theAppPath & "\TONEZD.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Export Points File - PN,Y,X,Z", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file
    End Sub

    ''''''''''''''''''''''''' Edit/Export Coordinates END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_Change BEGIN ''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''' RAY_Change ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_Change(ByVal theInputFile As String, _
                            ByVal theOutputFile As String, _
                            ByVal theOutHorizontalDatum As String, _
                            ByVal theOutZone As String, _
                            ByVal theOutUnits As String, _
                            ByVal theOutVerticalDatum As String, _
                            ByVal theLasLosDirectory As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        'RAY_Change
        'theInputFile is the name of file (asc or grd) to be processed - MUST INCLUDE PATH
        'theOutputfile is the name of the output asc that contains the converted file
        'theDest... Are the datum, zone, and unit info entered by the user
        'theLasLosDirectory is the path to the las/los/dts file directory

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        If Dir(theOutputFile) = "" Then
            'create an empty file
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Replace Filename with DOS 8.3 version
        theInputFile = GetDOSName(theInputFile)
        theOutputFile = GetDOSName(theOutputFile)
        theLasLosDirectory = GetDOSName(theLasLosDirectory)

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theInputFile)
        PrintLine(psvFileNum, Mid(theOutputFile, 1, Len(theOutputFile) - 4))
        PrintLine(psvFileNum, theOutHorizontalDatum)
        PrintLine(psvFileNum, theOutZone)
        PrintLine(psvFileNum, theOutUnits)
        PrintLine(psvFileNum, theOutVerticalDatum)
        PrintLine(psvFileNum, theLasLosDirectory & "\")


        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call CHANGE.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\Change.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "CHANGE", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub

    ''''''''''''''''''''''''' RAY_Change END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' Transform GRID2LOCAL ''''''''''''''''''''''''''''''''''''''''''''

    Public Enum LOCAL_CF_Type
        G2L_AllXYZ = 1  'Solve for C.F. with all points (X,Y,Z)
        G2L_UserDefinedCF = 2  'Input Comb. Factor 
        G2L_PointNumber = 3  ' Mount CF from Point Number
    End Enum

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Sub is exceedingly complicated. GridLocal is actually a series of three prgs.
    ' Executable = Local.exe with one input file = trans.job
    ' To make Local.exe run properly, need to modify trans.job file.
    ' In trans.job need Input/Output file names, and CF Option
    ' If CF Option = Input Comb. Factor, need theValue after ///
    ' If CF Option = Mount Comb. Factor, need a Point Number after ///
    ' Call Arguments ///
    ' RAY_Grid2Local(theInputFile, theOutPutFile, theAppPath, theJobPath, theCFType, theValue)
    ' theCFType = LOCAL_CF_Type.G2L_AllXYZ
    ' theCFType = LOCAL_CF_Type.G2L_UserDefinedCF
    ' theValue = C.F.
    ' theCFType = LOCAL_CF_Type.G2L_PointNumber
    ' theValue = Point Number
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_Grid2Local(ByVal theInputFile As String, _
                            ByVal theOutputFile As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            ByVal theCFType As LOCAL_CF_Type, _
                            Optional ByVal theValue As String = "", _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)
        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer
        If Dir(theOutputFile) = "" Then
            'create an empty file
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If
        'Replace Filename with DOS 8.3 version
        theInputFile = GetDOSName(theInputFile)
        theOutputFile = GetDOSName(theOutputFile)
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)
        PrintLine(psvFileNum, theInputFile)
        PrintLine(psvFileNum, Mid(theOutputFile, 1, Len(theOutputFile) - 4))
        PrintLine(psvFileNum, theCFType)
        PrintLine(psvFileNum, theValue)
        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        RAY_LOCAL(theAppPath, theJobPath, xPixel, yPixel)

    End Sub

    ''''''''''''''''''''''''' Transform GRID2LOCAL End ''''''''''''''''''''''''

    ''''''''''''''''''''''''' Transform LOCAL2GRID ''''''''''''''''''''''''''''''''''''''''''''
    ' Sub is exceedingly complicated. GridLocal is actually a series of three prgs.
    ' Executable = Local.exe with one input file = trans.job
    ' To make Local.exe run properly, need to modify trans.job file.
    ' In trans.job need Input/Output file names, and CF Option
    ' Call Arguments ///
    ' RAY_Local2grid(theInputFile, theOutputFile, theHD, theZN, theCF, theAppPath, theJobPath)
    ' theHD = Selected Horizontal Datum
    ' theZN = Selected Zone
    ' theCF = Selected Comb. Factor (add the symbol to the end).
    ' Program will try to find the C.F. in the point file. You must hold down the control
    ' key as you start local.exe. This will ask you for the value of the point to use as the start
    ' of each parallel line. 
    ' theHD = WGS-84
    ' theZN = Texas Central
    ' theCF = PN41
    ' Result is trans.job file
    ' _GRD_US_FT
    ' theOutputFile
    ' WGS-84
    ' Texas Central
    ' PN41
    '
    ' Qs - Does Elevation have to be in US ft.? How to get in right file.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Sub RAY_Local2Grid(ByVal theInputFile As String, _
                            ByVal theOutputFile As String, _
                            ByVal theHD As String, _
                            ByVal theZN As String, _
                            ByVal theCF As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer
        If Dir(theOutputFile) = "" Then
            'create an empty file
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If
        'Replace Filename with DOS 8.3 version
        theInputFile = GetDOSName(theInputFile)
        theOutputFile = GetDOSName(theOutputFile)
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)
        PrintLine(psvFileNum, theInputFile)
        PrintLine(psvFileNum, Mid(theOutputFile, 1, Len(theOutputFile) - 4))
        PrintLine(psvFileNum, theHD)
        PrintLine(psvFileNum, theZN)
        PrintLine(psvFileNum, theCF)
        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        RAY_LOCAL(theAppPath, theJobPath, xPixel, yPixel)

    End Sub

    Private Sub RAY_LOCAL(ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call LOCAL.exe 
        On Error Resume Next
        LANSATROShell(theAppPath & "\Local.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "LOCAL", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub

    ''''''''''''''''''''''''' Transform LOCAL2GRID End ''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_IN ''''''''''''''''''''''''''''''''''''''''''''
    Public Enum Geo_Coord_Format
        GEO_NorthEast = 0
        GEO_SpaceDelimited = 1
        GEO_HP = 2
        GEO_DecimalDegrees = 3
    End Enum
    Public Structure InParameters
        Dim PNPosition As Short
        Dim XXPosition As Short
        Dim YYPosition As Short
        Dim ZZPosition As Short
        Dim FEPosition As Short
        Dim PDPosition As Short
        Dim Delimiter As String
        Dim GeoCoordFormat As Geo_Coord_Format
        Dim HorDatum As String
        Dim VertDatum As String
        Dim Zone As String
        Dim Units As String
    End Structure
    Public Sub RAY_IN(ByVal theInputFile As String, _
                        ByVal theOutputFile As String, _
                        ByRef theInSettings As InParameters, _
                        ByVal theAppPath As String, _
                        ByVal theJobPath As String, _
                        Optional ByVal xPixel As Integer = 0, _
                        Optional ByVal yPixel As Integer = 0)

        'RAY_IN
        'theInputFile is the name of file to be converted
        'theOutputfile is the name of the ctl file that will contain the converted file
        'theInsettings contains specs of how the final file will look.

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        If Dir(theOutputFile) = "" Then
            'create an empty file
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Replace Filename with DOS 8.3 version
        theInputFile = GetDOSName(theInputFile)
        theOutputFile = GetDOSName(theOutputFile)

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theInputFile)
        PrintLine(psvFileNum, theOutputFile)

        PrintLine(psvFileNum, Format(theInSettings.PNPosition, "0"), SPC(1), Format(theInSettings.YYPosition, "0"), SPC(1), Format(theInSettings.XXPosition, "0"), SPC(1), Format(theInSettings.ZZPosition, "0"), SPC(1), Format(theInSettings.FEPosition, "0"), SPC(1), Format(theInSettings.PDPosition, "0"), SPC(1), Format(theInSettings.GeoCoordFormat, "0"))
        PrintLine(psvFileNum, theInSettings.Delimiter)
        PrintLine(psvFileNum, theInSettings.HorDatum)
        PrintLine(psvFileNum, theInSettings.Zone)
        PrintLine(psvFileNum, theInSettings.Units)
        PrintLine(psvFileNum, theInSettings.VertDatum)

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call IN.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\IN.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Flexible File Formatter", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_IN END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_OUT ''''''''''''''''''''''''''''''''''''''''''''
    Public Structure OutParameters
        Dim PNPosition As Short
        Dim PNColumn As Short
        Dim XXPosition As Short
        Dim XXColumn As Short
        Dim XXDecimals As Short
        Dim YYPosition As Short
        Dim YYColumn As Short
        Dim YYDecimals As Short
        Dim ZZPosition As Short
        Dim ZZColumn As Short
        Dim ZZDecimals As Short
        Dim FEPosition As Short
        Dim FEColumn As Short
        Dim PDPosition As Short
        Dim PDColumn As Short
        Dim GeoCoordFormat As Geo_Coord_Format
        Dim Delimiter As String
    End Structure
    Public Sub RAY_OUT(ByVal theInputFile As String, _
                        ByVal theOutputFile As String, _
                        ByRef theOutSettings As OutParameters, _
                        ByVal theAppPath As String, _
                        ByVal theJobPath As String, _
                        Optional ByVal xPixel As Integer = 0, _
                        Optional ByVal yPixel As Integer = 0)

        'RAY_OUT
        'theInputFile is the name of file to be converted
        'theOutputfile is the name of the ctl file that will contain the converted file
        'theOutsettings contains specs of how the final file will look.

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        If Dir(theOutputFile) = "" Then
            'create an empty file
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Replace Filename with DOS 8.3 version
        theInputFile = GetDOSName(theInputFile)
        theOutputFile = GetDOSName(theOutputFile)

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theInputFile)
        PrintLine(psvFileNum, theOutputFile)

        PrintLine(psvFileNum, Format(theOutSettings.PNPosition, "0"), SPC(1), Format(theOutSettings.PNColumn, "0"), SPC(1), Format(theOutSettings.YYPosition, "0"), SPC(1), Format(theOutSettings.YYColumn, "0"), SPC(1), Format(theOutSettings.YYDecimals, "0"), SPC(1), Format(theOutSettings.XXPosition, "0"), SPC(1), Format(theOutSettings.XXColumn, "0"), SPC(1), Format(theOutSettings.XXDecimals, "0"), SPC(1), Format(theOutSettings.ZZPosition, "0"), SPC(1), Format(theOutSettings.ZZColumn, "0"), SPC(1), Format(theOutSettings.ZZDecimals, "0"), SPC(1), Format(theOutSettings.FEPosition, "0"), SPC(1), Format(theOutSettings.FEColumn, "0"), SPC(1), Format(theOutSettings.PDPosition, "0"), SPC(1), Format(theOutSettings.PDColumn, "0"), SPC(1), Format(theOutSettings.GeoCoordFormat, "0"), SPC(1))
        PrintLine(psvFileNum, theOutSettings.Delimiter)

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call OUT.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\OUT.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Flexible File Formatter", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_OUT END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_CTL2ARE ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_CTL2ARE(ByVal theInputFile As String, _
                    ByVal theOutputFile As String, _
                    ByVal theAppPath As String, _
                    ByVal theJobPath As String, _
                    Optional ByVal xPixel As Integer = 0, _
                    Optional ByVal yPixel As Integer = 0)

        'RAY_CTL2ARE
        'theInputFile is the name of file (ctl) to be processed - MUST INCLUDE PATH
        'theOutputfile is the name of the ali file that contains the converted file

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        If Dir(theOutputFile) = "" Then
            'create an empty file
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Replace Filename with DOS 8.3 version
        theInputFile = GetDOSName(theInputFile)
        theOutputFile = GetDOSName(theOutputFile)

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theInputFile)
        PrintLine(psvFileNum, theOutputFile)

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call CTL2ARE.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\CTL2ARE.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "SDMS Coordinates to Geodimeter Area", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_CTL2ARE END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_ALI2FLA ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_ALI2FLA(ByVal theInputFile As String, _
                            ByVal theOutputFile As String, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)
        'RAY_ALI2FLA
        'theInputFile is the name of file (sd) to be processed - MUST INCLUDE PATH
        'theOutputfile is the name of the ali file that contains the converted file

        Dim psvFileNum As Short
        Dim theFileNum(0 To 0) As Integer

        If Dir(theOutputFile) = "" Then
            'create an empty file
            psvFileNum = FreeFile()
            FileOpen(psvFileNum, theOutputFile, OpenMode.Output)
            theFileNum(0) = psvFileNum
            FileClose(theFileNum)
        End If

        'Replace Filename with DOS 8.3 version
        theInputFile = GetDOSName(theInputFile)
        theOutputFile = GetDOSName(theOutputFile)

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, theInputFile)
        PrintLine(psvFileNum, theOutputFile)

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call ALI2FLA.exe
        On Error Resume Next
        LANSATROShell(theAppPath & "\ALI2FLA.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "SDMS Alignment to Geodimeter Alignment", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove job file

    End Sub
    ''''''''''''''''''''''''' RAY_ALI2FLA END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''' Leveling BEGIN ''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''' RAY_LLEV ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub RAY_LLEV(ByVal theInputFile As String, _
                            ByVal theOutputFile As String, _
                            ByVal dblPointNum As Double, _
                            ByVal theAppPath As String, _
                            ByVal theJobPath As String, _
                            Optional ByVal xPixel As Integer = 0, _
                            Optional ByVal yPixel As Integer = 0)
        'RAY_LLEV is used to convert a topograhic field file (.RAW) into a SDMS Field File.
        'This process is seperated into two seperate programs executed by one batch file.  The first
        'program converts the .RAW file into a set of .DAT files, one file for each block.  Each .DAT
        'file must be processed through the second program which produces the SDMS field file.

        'theInputFile is the name of the .RAW file to be processed - MUST INCLUDE PATH
        'theOutputfile is the name of the SDMS .SD file produced by LLEV2SD.EXE

        Dim psvFileNum As Short = 0 'control and output file
        Dim theFileNum(0 To 0) As Integer

        Dim sFilePath As String = Nothing

        sFilePath = GetDOSName(theInputFile)

        'Create Cydedor .job file in Job Directory
        psvFileNum = FreeFile()
        FileOpen(psvFileNum, theJobPath & "\TRANS.JOB", OpenMode.Output)

        PrintLine(psvFileNum, sFilePath)
        PrintLine(psvFileNum, CStr(dblPointNum))

        theFileNum(0) = psvFileNum
        FileClose(theFileNum)

        ChDrive(Mid(theJobPath, 1, 1))
        ChDir(theJobPath)

        'Call LLEV.EXE (LLEV1.EXE + LLEV2SD.EXE)
        On Error Resume Next
        LANSATROShell(theAppPath & "\LLEV.EXE", modLANSATROShell.NS_WindowType.NS_ShowNormal, "Convert Leica Leveling File", xPixel, yPixel, 640, 125, modLANSATROShell.NS_BackColor.NS_BackWhite)

        Kill(theJobPath & "\TRANS.JOB") 'Remove Trans.JOb file
        On Error GoTo 0
        'Need to rename the foo.prj file to .SD file and move it to the output directory
        FileCopy(Mid(theInputFile, 1, Len(theInputFile) - 3) & "prj", theOutputFile)
        'Remove PRJ file
        Kill(Mid(theInputFile, 1, Len(theInputFile) - 3) & "prj")
    End Sub
    ''''''''''''''''''''''''' RAY_LLEV END ''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''' Leveling END ''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

End Module
