''' <summary>
''' Extracts a zip archive by running 7Z.EXE from the application folder through LANSATROShell. It
''' passes an "x -tzip" command whose -o option names the output folder. That folder is built by
''' joining the drive and path from splitting the destination, the destination's name part, a
''' backslash, and the name part from splitting the zip file path. Extraction therefore goes into a
''' subfolder named after the archive. The command runs in a 740 by 175 window titled "Zip Archive
''' Files", placed at the console position taken from View. If Dir finds no file at the archive
''' path, a message is shown and -1 is returned. Otherwise 0 is returned once the command has been
''' issued.
''' </summary>
Module modUnZipDynazip

    Private Const UNZIP_CountAllZipMembers As Short = 1
    Private Const UNZIP_GetCommentSize As Short = 5
    Private Const UNZIP_GetComment As Short = 6
    Private Const UNZIP_Extract As Short = 8
    Private Const UnZipError_BADCRC As Short = 39
    Private Const UnZipError_BORED As Short = 11
    Private Const UnZipError_CANCEL As Short = 48
    Private Const UnZipError_CMDERR As Short = 47
    Private Const UnZipError_DISKFULL As Short = 50
    Private Const UnZipError_ENCRYPT As Short = 41
    Private Const UnZipError_UNKNOWN As Short = 42
    Private Const UnZipError_EOF As Short = 2
    Private Const UnZipError_INDEX As Short = 25
    Private Const UnZipError_MEM1 As Short = 4
    Private Const UnZipError_MEM2 As Short = 5
    Private Const UnZipError_NOFILE As Short = 9
    Private Const UnZipError_NOVOL As Short = 46
    Private Const UnZipError_OK As Short = 0
    Private Const UnZipError_OPEN As Short = 29
    Private Const UnZipError_OUTPUT As Short = 28
    Private Const UnZipError_SKIP As Short = 49
    Private Const UnZipError_STRUCT As Short = 3
    Public Function UNZIP_ExtractZip(ByVal theZipFileName As String, ByVal theDestination As String) As Short

        Dim lReturn As Short

        If Dir(theZipFileName, FileAttribute.Normal) <> "" Then
            Dim szDestDrive As String = ""
            Dim szDestPath As String = ""
            Dim szNewDir As String = ""
            Dim szDestExt As String = ""
            Dim szDestName As String = ""
            Call SplitPath(theZipFileName, szDestDrive, szDestPath, szDestName, szDestExt)
            Call SplitPath(theDestination, szDestDrive, szDestPath, szNewDir, szDestExt)
            Dim szCurDir As String = szDestDrive & szDestPath & szNewDir & "\" & szDestName
            Dim szExecCommand As String = "x -tzip -o" & Chr(34) & szCurDir & Chr(34) & " " & Chr(34) & theZipFileName & Chr(34)
            Call LANSATROShell(My.Application.Info.DirectoryPath & "\7Z.EXE " & szExecCommand, NS_WindowType.NS_ShowNormal, "Zip Archive Files", View.GET_xConsole, View.GET_yConsole, 740, 175, NS_BackColor.NS_BackWhite)
            lReturn = 0
        Else
            MsgBox("The Zip file: '" & theZipFileName & "' does not exist - the UnArchive Command was aborted.         ")
            lReturn = -1
        End If

        Return lReturn

    End Function

End Module
