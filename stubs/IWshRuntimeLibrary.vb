' Stand-in for the Windows Script Host shortcut objects (IWshRuntimeLibrary) that
' createStartupShortcut uses. Save writes the shortcut's fields as text to its path, and makes
' the shortcut's folder first where it is missing, as Windows always has its Startup folder.
Namespace IWshRuntimeLibrary
    Public Class WshShellClass
        Public Function CreateShortcut(ByVal PathLink As String) As IWshShortcut
            Return New IWshShortcut(PathLink)
        End Function
    End Class

    Public Class IWshShortcut
        Public TargetPath, Arguments, Description, WorkingDirectory, IconLocation As String
        Public WindowStyle As Integer
        Private ReadOnly _PathLink As String

        Public Sub New(ByVal PathLink As String)
            _PathLink = PathLink
        End Sub

        Public Sub Save()
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(_PathLink.Replace("\"c, System.IO.Path.DirectorySeparatorChar)))
            System.IO.File.WriteAllLines(_PathLink, New String() { _
                "TargetPath=" & TargetPath, "Arguments=" & Arguments, "WindowStyle=" & WindowStyle, _
                "Description=" & Description, "WorkingDirectory=" & WorkingDirectory, "IconLocation=" & IconLocation})
        End Sub
    End Class
End Namespace
