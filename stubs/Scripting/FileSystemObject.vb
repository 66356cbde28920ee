' Stand-in for the Scripting.FileSystemObject COM class: CreateObject finds it by its ProgId.
Namespace Scripting

    <System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject

        Public Function FileExists(ByVal FileSpec As String) As Boolean
            Return File.Exists(FileSpec)
        End Function
    End Class
End Namespace
