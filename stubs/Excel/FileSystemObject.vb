' Stand-in for Scripting.FileSystemObject (Windows Script Runtime), over System.IO: the member the program calls.
Imports System.Runtime.InteropServices

Namespace Scripting

    <ComVisible(True), ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject

        ' Deletes the folder with everything in it.
        Public Sub DeleteFolder(FolderSpec As String, Optional Force As Boolean = False)
            System.IO.Directory.Delete(FolderSpec.Replace("\"c, System.IO.Path.DirectorySeparatorChar), True)
        End Sub

    End Class

End Namespace
