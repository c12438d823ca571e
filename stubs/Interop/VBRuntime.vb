' Stands in for two Visual Basic runtime members that fail under Mono: Interaction.CreateObject
' (no COM here) and FileSystem.ChDrive (no drive letters on Linux). Being modules of the program's
' namespace, they take precedence over Microsoft.VisualBasic's for unqualified calls in it.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace SDMSProcessor

    Public Module VBRuntime

        ' Makes the loaded class whose ProgId attribute or full name is progId (ignoring case).
        Public Function CreateObject(ByVal progId As String, Optional ByVal serverName As String = "") As Object
            For Each oAsm In AppDomain.CurrentDomain.GetAssemblies()
                Dim oTypes As Type()
                Try
                    oTypes = oAsm.GetTypes()
                Catch ex As Reflection.ReflectionTypeLoadException
                    oTypes = ex.Types
                End Try
                For Each oType In oTypes
                    If oType Is Nothing Then Continue For
                    Dim oAttr = DirectCast(Attribute.GetCustomAttribute(oType, GetType(ProgIdAttribute)), ProgIdAttribute)
                    If String.Equals(oType.FullName, progId, StringComparison.OrdinalIgnoreCase) OrElse (oAttr IsNot Nothing AndAlso String.Equals(oAttr.Value, progId, StringComparison.OrdinalIgnoreCase)) Then
                        Return Activator.CreateInstance(oType)
                    End If
                Next
            Next
            Err.Raise(429) ' Cannot create ActiveX component.
            Return Nothing
        End Function

        ' Changing drive means nothing where the file system has no drives.
        Public Sub ChDrive(ByVal drive As String)
            If Path.VolumeSeparatorChar <> Path.DirectorySeparatorChar Then FileSystem.ChDrive(drive)
        End Sub

    End Module

End Namespace
