''' <summary>
''' Holds HTML Help API command codes for topic, contents, index and search.
''' </summary>
Module modHelpRoutine

    'Source: http://support.microsoft.com/kb/811674

    Public Enum HH_COMMAND
        HH_DISPLAY_TOPIC = &H0
        HH_DISPLAY_TOC = &H1
        HH_DISPLAY_INDEX = &H2
        HH_DISPLAY_SEARCH = &H3
    End Enum

End Module
