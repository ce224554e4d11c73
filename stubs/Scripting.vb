' Stand-in for the Windows COM scripting runtime (Scripting.FileSystemObject), which no machine
' here has. It holds only the member that the program calls, checking the real file system.
Namespace Global.Scripting
    Public Class FileSystemObject
        Public Function FileExists(ByVal FileSpec As String) As Boolean
            Return System.IO.File.Exists(FileSpec)
        End Function
    End Class
End Namespace
