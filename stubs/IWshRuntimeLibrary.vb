' Stand-in for Windows Script Host (IWshRuntimeLibrary), which this machine does not have.
' It keeps a shortcut's properties and Save writes them as plain lines into the file at its path.
Namespace IWshRuntimeLibrary

    Public Class WshShellClass
        Public Function CreateShortcut(PathLink As String) As Object
            Return New WshShortcut With {.FullName = PathLink}
        End Function
    End Class

    Public Class WshShortcut
        Public Property FullName As String
        Public Property Description As String
        Public Property TargetPath As String
        Public Property IconLocation As String
        Public Property WorkingDirectory As String

        Public Sub Save()
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FullName.Replace("\"c, IO.Path.DirectorySeparatorChar)))
            IO.File.WriteAllLines(FullName, {"TargetPath=" & TargetPath, "WorkingDirectory=" & WorkingDirectory,
                                             "IconLocation=" & IconLocation, "Description=" & Description})
        End Sub
    End Class

End Namespace
