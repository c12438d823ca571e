' Stands in for hhctrl.ocx HtmlHelpA: a plain stand-in that hands the help file to the desktop's
' opener (xdg-open), which shows it in the viewer the desktop has for it.
Module HhCtrl

    ''' <summary>
    ''' Returns 0, as HtmlHelp does when no help window opens, if the file is not there or the opener
    ''' cannot be started.
    ''' </summary>
    Public Function HtmlHelp(ByVal hwndCaller As Integer, ByVal pszFile As String, ByVal uCommand As HH_COMMAND, ByRef dwData As Integer) As Integer
        If Not IO.File.Exists(HostPath(pszFile)) Then Return 0
        Try
            Return Process.Start(New ProcessStartInfo("xdg-open", """" & HostPath(pszFile) & """") With {.UseShellExecute = False}).Id
        Catch ex As ComponentModel.Win32Exception
            Return 0
        End Try
    End Function

End Module
