' Finds where the translator is installed by reading the Path value from HKLM. It returns that
' path only when UnivTran.exe exists there. On either failure it returns Nothing, and it explains
' the failure in a message box only when bShowErrors is set.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.IO

Module modTranslator
    Function TRANSLATOR_GET_Path(Optional ByVal bShowErrors As Boolean = False) As String

        Dim strPath As String = Nothing
        Dim hKey As RegistryKey

        'Open the user settings key
        hKey = Registry.LocalMachine.OpenSubKey("Software\SDMS Translator", False)
        If Not hKey Is Nothing Then
            If Not hKey.GetValue("Path") Is Nothing Then
                strPath = hKey.GetValue("Path").ToString
            End If
            hKey.Close()
        End If

        If String.IsNullOrEmpty(strPath) Then
            If bShowErrors Then
                MessageBox.Show("This function requires SDMS Translator 2.0 or greater to be installed.", "SDMS Translator Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            hKey = Nothing
            Return Nothing
        End If
        ' The file name is appended directly to the stored path, so the path works only if it ends
        ' with a directory separator. For example, a value ending in a backslash plus UnivTran.exe
        ' forms a full file path.
        If File.Exists(strPath & "UnivTran.exe") = False Then
            If bShowErrors Then
                MessageBox.Show("Could not find SDMS Translator '" & strPath & "UnivTran.exe'", "SDMS Translator Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            hKey = Nothing
            Return Nothing
        End If
        hKey = Nothing
        Return strPath

    End Function
End Module
