Module modHelpRoutine

    'Source: http://support.microsoft.com/kb/811674
    Public Declare Function HtmlHelp Lib "hhctrl.ocx" Alias "HtmlHelpA" (ByVal hwndCaller As Integer, _
    ByVal pszFile As String, _
    ByVal uCommand As HH_COMMAND, ByRef dwData As Integer) As Integer

    ''' <summary>
    ''' Command codes passed as uCommand to the ANSI HtmlHelpA entry point, matching the HtmlHelp
    ''' API values.
    ''' </summary>
    Public Enum HH_COMMAND
        HH_DISPLAY_TOPIC = &H0
        HH_DISPLAY_TOC = &H1
        HH_DISPLAY_INDEX = &H2
        HH_DISPLAY_SEARCH = &H3
    End Enum

End Module
