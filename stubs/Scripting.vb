' Stand-in for Scripting.FileSystemObject, which is not on this machine: only what Form3 calls.
' CreateObject finds it by its ProgId in the program's folder.
Namespace Scripting

    <System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")> _
    Public Class FileSystemObject

        Public Function GetFolder(path As String) As Folder
            Return New Folder With {.Files = New List(Of IO.FileInfo)(New IO.DirectoryInfo(path).GetFiles())}
        End Function
    End Class

    Public Class Folder
        ' Every file in the folder, whatever its kind.
        Public Files As List(Of IO.FileInfo)
    End Class
End Namespace
