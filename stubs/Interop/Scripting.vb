' Stands in for the Microsoft Scripting Runtime (COM library Scripting, FileSystemObject): the
' folder members Module1.ReadFiles and frmProjectManager call, over System.IO. As FileSystemObject does,
' it takes "\" as a path separator.
Imports System.IO

Namespace Scripting

    Public Class FileSystemObject
        Friend Shared Function LocalPath(ByVal folderSpec As String) As String
            Return folderSpec.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        Public Function FolderExists(ByVal folderSpec As String) As Boolean
            Return Directory.Exists(LocalPath(folderSpec))
        End Function

        Public Function GetFolder(ByVal folderPath As String) As Folder
            Return New Folder(New DirectoryInfo(LocalPath(folderPath)))
        End Function

        ' Deletes the folder with everything in it. force is not needed: only False is passed, and
        ' Directory.Delete, like FileSystemObject then, stops at a read-only file on Windows.
        Public Sub DeleteFolder(ByVal folderSpec As String, Optional ByVal force As Boolean = False)
            Directory.Delete(LocalPath(folderSpec), True)
        End Sub
    End Class

    Public Class Folder
        Private ReadOnly oDir As DirectoryInfo

        Friend Sub New(ByVal dir As DirectoryInfo)
            oDir = dir
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return oDir.Name
            End Get
        End Property

        Public ReadOnly Property SubFolders As Folders
            Get
                Dim oFolders As New Folders
                For Each oSub In oDir.GetDirectories()
                    oFolders.Add(New Folder(oSub))
                Next
                Return oFolders
            End Get
        End Property
    End Class

    Public Class Folders
        Inherits List(Of Folder)
    End Class

End Namespace
