Module modAPICalls

   ''' <summary>
   ''' With both Win32 flags set, the position and size arguments are ignored and only the z-order
   ''' changes.
   ''' </summary>
   Public Const SWP_NOMOVE As Short = 2
   Public Const SWP_NOSIZE As Short = 1


   ''' <summary>
   ''' The Win32 insert-after handles: 0 is HWND_TOP and -1 is HWND_TOPMOST.
   ''' </summary>
   Enum WOT_Level
      WOT_Top = 0
      WOT_TopMost = -1
   End Enum

   Public Sub WindowOnTop(ByRef theForm As Form, theLevel As WOT_Level)

      Dim lngRetVal As Integer

      lngRetVal = SetWindowPos(theForm.Handle.ToInt32, theLevel, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)

   End Sub

   Public Function GetDOSName(theFileName As String) As String        'return the dos name of the filename passed in

      Dim lpShortName As String
      Dim lngLen As Short
      Dim lngRetVal As Integer

      lpShortName = Space(255)    'allocate space to receive
      'the short name
      lngLen = Len(lpShortName)   'the VB length of
      'the allocated space
      lngRetVal = GetShortPathName(theFileName, lpShortName, lngLen)
      ' The call returns the copied length, or 0 when the file does not exist or the call fails,
      ' which gives an empty string.
      GetDOSName = Left(lpShortName, lngRetVal)

   End Function

End Module
