' Windows stand-in for My.Computer.FileSystem, compiled in only off Windows: under Mono a name
' with a drive letter such as C:\Books\b1 is a relative name that does not exist. Here it stands
' for the folder C:/Books/b1 under the current folder (the one the program is started in), and
' each member Form1 calls hands on to the real one with that path.
Namespace My
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As New WindowsFileSystem
    End Class

    Friend Class WindowsFileSystem
        Private Shared Function MapPath(path As String) As String
            If path.Length < 2 OrElse path(1) <> ":"c Then Return path
            Return IO.Path.Combine(IO.Directory.GetCurrentDirectory(), path.Replace("\", "/"))
        End Function

        Public Function DirectoryExists(directory As String) As Boolean
            Return FileIO.FileSystem.DirectoryExists(MapPath(directory))
        End Function

        Public Function FileExists(file As String) As Boolean
            Return FileIO.FileSystem.FileExists(MapPath(file))
        End Function

        Public Function GetDirectoryInfo(directory As String) As IO.DirectoryInfo
            Return FileIO.FileSystem.GetDirectoryInfo(MapPath(directory))
        End Function

        Public Function ReadAllText(file As String, encoding As Text.Encoding) As String
            Return FileIO.FileSystem.ReadAllText(MapPath(file), encoding)
        End Function

        Public Sub WriteAllText(file As String, text As String, append As Boolean, encoding As Text.Encoding)
            FileIO.FileSystem.WriteAllText(MapPath(file), text, append, encoding)
        End Sub
    End Class
End Namespace
