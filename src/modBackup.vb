Module modBackup
   ''' <summary>
   ''' Indices 16, 18 and 19 are singled out by number below, so reordering or inserting entries
   ''' changes which extensions are matched by wildcard.
   ''' </summary>
   Dim aFileExtensions(19) As String

#Region "Backup Functions"
   ''' <summary>
   ''' Returns the backup count from the first line of TEMP.BAK, or 0 when the file is absent. The
   ''' line converts to Short implicitly, so non-numeric text throws. gsJobPath must end with a path
   ''' separator.
   ''' </summary>
   Private Function BACKUP_READ_TempBak() As Short
      Dim sLineVal As String
      Dim iFileNumber As Short = 0
      Dim sTempString As String = vbNullString

      BACKUP_READ_TempBak = 0

      If Dir(gsJobPath & "TEMP.BAK") = "" Then
         'file is not there
         sLineVal = "0"
      Else
         'get freefile
         iFileNumber = FreeFile()
         FileOpen(iFileNumber, gsJobPath & "TEMP.BAK", OpenMode.Input)
         'read the number of backups
         sTempString = LineInput(iFileNumber)
         sLineVal = sTempString
         FileClose(iFileNumber)
      End If

      BACKUP_READ_TempBak = sLineVal

   End Function
   Public Function BACKUP_WRITE_TempBak(iNumBackups As Short) As Boolean
      'iNumBackups is the number of times a file has been backed up

      'dim varibles
      Dim iFileNumber As Short = 0

      'initilize
      iFileNumber = 0
      BACKUP_WRITE_TempBak = False
      '
      ' get freefile
      '
      iFileNumber = FreeFile()
      ' Output mode truncates TEMP.BAK. The function returns True unless an exception escapes.
      FileOpen(iFileNumber, gsJobPath & "TEMP.BAK", OpenMode.Output)
      PrintLine(iFileNumber, CStr(iNumBackups))
      FileClose(iFileNumber)
      BACKUP_WRITE_TempBak = True

   End Function
   Public Function BACKUP_BackupFiles() As Boolean
      Dim bol As Boolean
      'iNumTimes represents the time of the backup
      Dim iNumTimes As Short = 0
      Dim i As Short = 0
      Dim sFName As String
      Dim diSource As System.IO.DirectoryInfo
      Dim finfo As System.IO.FileInfo
      Dim arrfinfo() As System.IO.FileInfo

      iNumTimes = 0
      i = 0

      aFileExtensions(0) = ".1D"
      aFileExtensions(1) = ".2D"
      aFileExtensions(2) = ".2SD"
      aFileExtensions(3) = ".CCC"
      aFileExtensions(4) = ".COR"
      aFileExtensions(5) = ".GEN"
      aFileExtensions(6) = ".GEO"
      aFileExtensions(7) = ".LSA"
      aFileExtensions(8) = ".OBS"
      aFileExtensions(9) = ".RED"
      aFileExtensions(10) = ".SOE"
      aFileExtensions(11) = ".SUM"
      aFileExtensions(12) = ".XYZ"
      aFileExtensions(13) = ".CTL"
      aFileExtensions(14) = ".EDI"
      aFileExtensions(15) = ".CAL"
      ' Lower case as ReadALI and ReadHA list them ("*.ali", "*.cka"): the wildcard match below
      ' counts the case on Linux.
      aFileExtensions(16) = ".ali"
      aFileExtensions(17) = ".PAC"
      aFileExtensions(18) = ".cka"
      aFileExtensions(19) = ".HAR"

      ' Backups are numbered by generation, so the third backup of JOB.OBS is JOB.OBS.3.
      iNumTimes = BACKUP_READ_TempBak()
      iNumTimes = iNumTimes + 1

      For i = 0 To UBound(aFileExtensions)
         ' gsJob is the stem each extension is appended to. Missing files are skipped.
         If (i <> 16) And (i <> 18) And (i <> 19) And (Dir(gsJob & aFileExtensions(i)) <> "") Then
            FileCopy(gsJob & aFileExtensions(i), gsJob & aFileExtensions(i) & "." & CStr(iNumTimes))
         ElseIf (i = 16) Or (i = 18) Or (i = 19) Then
            ' For .ALI, .CKA and .HAR, every matching file in gsJobPath is copied. Earlier copies
            ' end in a number, so "*.ali" does not pick them up again.
            diSource = New System.IO.DirectoryInfo(gsJobPath)
            arrfinfo = diSource.GetFiles("*" & aFileExtensions(i))
            For Each finfo In arrfinfo
               sFName = finfo.FullName.ToString()
               FileCopy(sFName, sFName & "." & CStr(iNumTimes))
            Next
         End If
      Next i
      ' The counter is saved only after every copy succeeds. If a copy throws, the next run reuses
      ' the same number.
      bol = BACKUP_WRITE_TempBak(iNumTimes)
      BACKUP_BackupFiles = bol

   End Function
   ''' <summary>
   ''' Deletes the newest generation of copies. The originals are not restored from them.
   ''' </summary>
   Public Function BACKUP_UnBackupFiles() As Boolean
      'iNumTimes represents the time of the backup
      Dim iNumTimes As Short = 0
      Dim i As Short = 0
      Dim bTEMPBAKHasntExpired As Boolean = True
      Dim sFName As String
      Dim diSource As System.IO.DirectoryInfo
      Dim finfo As System.IO.FileInfo
      Dim arrfinfo() As System.IO.FileInfo

      iNumTimes = 0
      i = 0
      bTEMPBAKHasntExpired = False

      aFileExtensions(0) = ".1D"
      aFileExtensions(1) = ".2D"
      aFileExtensions(2) = ".2SD"
      aFileExtensions(3) = ".CCC"
      aFileExtensions(4) = ".COR"
      aFileExtensions(5) = ".GEN"
      aFileExtensions(6) = ".GEO"
      aFileExtensions(7) = ".LSA"
      aFileExtensions(8) = ".OBS"
      aFileExtensions(9) = ".RED"
      aFileExtensions(10) = ".SOE"
      aFileExtensions(11) = ".SUM"
      aFileExtensions(12) = ".XYZ"
      aFileExtensions(13) = ".CTL"
      aFileExtensions(14) = ".EDI"
      aFileExtensions(15) = ".CAL"
      aFileExtensions(16) = ".ali"
      aFileExtensions(17) = ".PAC"
      aFileExtensions(18) = ".cka"
      aFileExtensions(19) = ".HAR"

      ' When TEMP.BAK is missing the count is 0, so no ".0" copies exist and no count is written
      ' afterwards.
      iNumTimes = BACKUP_READ_TempBak()

      For i = 0 To UBound(aFileExtensions)
         If (i <> 16) And (i <> 18) And (i <> 19) And (Dir(gsJob & aFileExtensions(i) & "." & CStr(iNumTimes)) <> "") Then
            Kill(gsJob & aFileExtensions(i) & "." & CStr(iNumTimes))
         ElseIf (i = 16) Or (i = 18) Or (i = 19) Then
            diSource = New System.IO.DirectoryInfo(gsJobPath)
            arrfinfo = diSource.GetFiles("*" & aFileExtensions(i))
            For Each finfo In arrfinfo
               sFName = finfo.FullName.ToString()
               If Dir(sFName & "." & CStr(iNumTimes)) <> "" Then
                  Kill(sFName & "." & CStr(iNumTimes))
               End If
            Next
         End If
      Next i

      iNumTimes = iNumTimes - 1
      ' The last undo removes TEMP.BAK instead of storing 0, and BACKUP_READ_TempBak reads a
      ' missing file as 0.
      If iNumTimes <= 0 Then
         If Dir(gsJobPath & "TEMP.BAK") <> "" Then Kill(gsJobPath & "TEMP.BAK")
         bTEMPBAKHasntExpired = True
      Else
         bTEMPBAKHasntExpired = BACKUP_WRITE_TempBak(iNumTimes)
      End If
      BACKUP_UnBackupFiles = bTEMPBAKHasntExpired

   End Function
#End Region

End Module
