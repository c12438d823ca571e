Option Strict Off
Option Explicit On

Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' Fast per-pixel access to a Bitmap: Lock copies its pixels into a buffer, SetPixel writes the
''' buffer, and Unlock(True) copies the buffer back. Lock and Unlock may be repeated around GDI+ calls.
''' </summary>
Public Class FastPixel
    Private m_Bitmap As Bitmap
    Private m_Data As BitmapData
    Private m_Pixels() As Integer

    Public Sub New(ByVal bmp As Bitmap)
        m_Bitmap = bmp
    End Sub

    Public Sub Lock()
        If m_Data IsNot Nothing Then Exit Sub
        m_Data = m_Bitmap.LockBits(New Rectangle(0, 0, m_Bitmap.Width, m_Bitmap.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        If m_Pixels Is Nothing OrElse m_Pixels.Length <> m_Bitmap.Width * m_Bitmap.Height Then ReDim m_Pixels(m_Bitmap.Width * m_Bitmap.Height - 1)
        Marshal.Copy(m_Data.Scan0, m_Pixels, 0, m_Pixels.Length)
    End Sub

    Public Sub Unlock(ByVal setPixels As Boolean)
        If m_Data Is Nothing Then Exit Sub
        If setPixels Then Marshal.Copy(m_Pixels, 0, m_Data.Scan0, m_Pixels.Length)
        m_Bitmap.UnlockBits(m_Data)
        m_Data = Nothing
    End Sub

    Public Sub SetPixel(ByVal x As Integer, ByVal y As Integer, ByVal c As Color)
        If m_Data Is Nothing OrElse x < 0 OrElse y < 0 OrElse x >= m_Bitmap.Width OrElse y >= m_Bitmap.Height Then Exit Sub
        m_Pixels(y * m_Bitmap.Width + x) = c.ToArgb()
    End Sub
End Class
