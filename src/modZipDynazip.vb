''' <summary>
''' Creates a zip archive by running 7Z.EXE from the application folder with an "a -tzip" command.
''' The files to add are read from the list file passed with "@", and "-scsWIN" sets the Windows
''' character set for that list. Any existing archive with the target name is deleted first. If Dir
''' still finds it afterwards, a message is shown, the archiver is not run, and -1 is returned.
''' After the command, if the archive exists, the list file is deleted. If it does not exist, a
''' message points the user to the list file, which is left in place. In both of those cases 0 is
''' returned.
''' </summary>
Module modZipDynazip

    Private Const ZIP_NoAction As Short = 0
    Private Const ZIP_ADD As Short = 4
    Private Const ZipError_MISS As Short = -1
    Private Const ZipError_OK As Short = 0
    Private Const ZipError_EOF As Short = 2
    Private Const ZipError_FORM As Short = 3
    Private Const ZipError_MEM As Short = 4
    Private Const ZipError_LOGIC As Short = 5
    Private Const ZipError_BIG As Short = 6
    Private Const ZipError_NOTE As Short = 7
    Private Const ZipError_TEST As Short = 8
    Private Const ZipError_ABORT As Short = 9
    Private Const ZipError_TEMP As Short = 10
    Private Const ZipError_READ As Short = 11
    Private Const ZipError_NONE As Short = 12
    Private Const ZipError_NAME As Short = 13
    Private Const ZipError_WRITE As Short = 14
    Private Const ZipError_CREAT As Short = 15
    Private Const ZipError_PARMS As Short = 16
    Private Const ZipError_INCOMPLETE As Short = 17
    Private Const ZipError_OPEN As Short = 18
    Private Const ZipError_MEDIA As Short = 19
    Private Const ZipError_MVPARMS As Short = 20
    Private Const ZipError_MVUSAGE As Short = 21
    Public Function ZIP_CreateZip(ByVal theFileList As String, ByVal ziplistFilename As String, ByVal theNewZipFile As String) As Short

        If Dir(theNewZipFile, FileAttribute.Normal) <> "" Then
            Kill(theNewZipFile)
        End If

        Dim nReturn As Short

        If Dir(theNewZipFile, FileAttribute.Normal) = "" Then

            Dim szExecCommand As String = "a -tzip " & Chr(34) & theNewZipFile & Chr(34) & " @" & Chr(34) & ziplistFilename & Chr(34) & " -scsWIN"
            Call LANSATROShell(My.Application.Info.DirectoryPath & "\7Z.EXE " & szExecCommand, NS_WindowType.NS_ShowNormal, "Zip Archive Files", View.GET_xConsole, View.GET_yConsole, 640, 125, NS_BackColor.NS_BackWhite)

            If Dir(theNewZipFile, FileAttribute.Normal) <> "" Then

                Kill(ziplistFilename)

            Else

                MsgBox("An Undetermined Error Occured creating the Archive and the command failed.       " _
                & vbCrLf & vbCrLf & "See '" & ziplistFilename & "' for the list of files to backup.        ")

            End If

            nReturn = 0

        Else

            MsgBox("Error deleting: '" & theNewZipFile & "' the Archive Command was aborted.         ")
            nReturn = -1

        End If

        Return nReturn

    End Function

End Module
