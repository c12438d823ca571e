' Stands in for gdi32.dll BitBlt, as clsPrint.CaptureScreen uses it: a plain copy (SRCCOPY) of a
' window's client pixels into a memory bitmap's device context, taken from the screen through
' the framework (Graphics.CopyFromScreen).
Module Gdi32

    ''' <summary>
    ''' A device context does not tell its window here, so the source is the open window whose
    ''' client area has the copied size, the active one first.
    ''' </summary>
    Public Function BitBlt(ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Long
        Dim active As Form = Form.ActiveForm
        If active IsNot Nothing AndAlso active.ActiveMdiChild IsNot Nothing Then active = active.ActiveMdiChild
        Dim source As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.ClientSize = New Size(nWidth, nHeight) AndAlso (source Is Nothing OrElse f Is active) Then source = f
        Next
        If source Is Nothing Then Return 0
        Using g As Graphics = Graphics.FromHdc(hdcDest)
            g.CopyFromScreen(source.PointToScreen(New Point(nXSrc, nYSrc)), New Point(nXDest, nYDest), New Size(nWidth, nHeight))
        End Using
        Return 1
    End Function

End Module
